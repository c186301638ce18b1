' Runs the patient-data editing form: it switches between the mode-selection, add, update and
' delete states and moves the user through the patient fields by keyboard. ENABLED_Control_D sets
' Imode and the button states. addB_Click also sets I_di_continue to 1, and most field handlers
' check that flag before they recolor, validate or move focus. All_resetDI clears the fields and,
' unless told to keep going, returns to mode 3 with the flag at 0. Pressing Enter in a field
' normalizes its value and moves focus along telephone, name, furigana, birth date, sex, kubun,
' kind combo and insurer number. The name combos search for patients and load the chosen one
' through IN_CustText. Two handlers write IC_flugs in insu_custs over OleDb connections opened and
' closed within each call.
Imports System.Data.OleDb
Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Validated handler writes IC_flugs for the patient named in cust_nameCO0: checked writes
    ''' 1, unchecked writes 0.
    ''' </summary>
    Public WithEvents cust_hyouziCH As System.Windows.Forms.CheckBox
    Public WithEvents insu_yuukouT As System.Windows.Forms.TextBox
    Public WithEvents insu_futanT As System.Windows.Forms.TextBox
    Public WithEvents cust_kindCO As System.Windows.Forms.ComboBox
    Public WithEvents cust_kubunT As System.Windows.Forms.TextBox
    Public WithEvents kubunRB0 As System.Windows.Forms.RadioButton
    Public WithEvents kubunRB1 As System.Windows.Forms.RadioButton
    Public WithEvents cust_distiT As System.Windows.Forms.TextBox
    Public WithEvents distiRB1 As System.Windows.Forms.RadioButton
    Public WithEvents distiRB0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Entering this box sets Idrug_form to 2 and opens DrugOutF; data_custT3 does the same with 1.
    ''' </summary>
    Public WithEvents data_custT4 As System.Windows.Forms.TextBox
    Public WithEvents cust_nameCO0 As System.Windows.Forms.ComboBox
    Public WithEvents cust_furiganaT As System.Windows.Forms.TextBox
    Public WithEvents cust_nameT As System.Windows.Forms.TextBox
    Public WithEvents data_custT0 As System.Windows.Forms.TextBox
    Public WithEvents data_custT3 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Iflug1 0, 1 and 2 select update, add and delete: each disables add, update, delete and close
    ''' and enables OK and cancel, so the user must finish or cancel. Value 3 reverses those buttons
    ''' and disables OK. Any other value changes nothing, not even Imode.
    ''' </summary>
    Private Sub ENABLED_Control_D(ByVal Iflug1 As Integer)
        Const para0 As String = "患者データ"
        Select Case Iflug1
            Case 0
                Imode = 0       '訂正モード=0
                Me.Text = para0 & "の更新"
                addB.Enabled = False                      '追加ボタン
                updateB.Enabled = False                   '訂正ボタン
                deleteB.Enabled = False                   '削除ボタン
                okB.Enabled = True                        'OKボタン
                cancelB.Enabled = True                    'キャンセルボタン
                closeB.Enabled = False                    '終了ボタン
            Case 1
                Imode = 1       '追加モード=1
                Me.Text = para0 & "の追加"
                addB.Enabled = False                      '追加ボタン
                updateB.Enabled = False                   '訂正ボタン
                deleteB.Enabled = False                   '削除ボタン
                okB.Enabled = True                        'OKボタン
                cancelB.Enabled = True                    'キャンセルボタン
                closeB.Enabled = False                    '終了ボタン
            Case 2
                Imode = 2       '削除モード=2
                Me.Text = para0 & "の削除"
                addB.Enabled = False                      '追加ボタン
                updateB.Enabled = False                   '訂正ボタン
                deleteB.Enabled = False                   '削除ボタン
                okB.Enabled = True                        'OKボタン
                cancelB.Enabled = True                    'キャンセルボタン
                closeB.Enabled = False                    '終了ボタン
            Case 3
                'モードの選択待ち状態
                Imode = 3
                Me.Text = para0 & "の編集画面"
                addB.Enabled = True                       '追加ボタン
                updateB.Enabled = True                    '訂正ボタン
                deleteB.Enabled = True                    '削除ボタン
                okB.Enabled = False                       'OKボタン
                cancelB.Enabled = True                    'キャンセルボタン
                closeB.Enabled = True                     '終了ボタン
        End Select
    End Sub

    ''' <summary>
    ''' Imode is set to 1 before I_di_continue is raised, so field handlers that test Imode (birth
    ''' date, sex) already see add mode. The name combo is disabled so a search cannot load another
    ''' patient during entry.
    ''' </summary>
    Private Sub addB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addB.Click


        ENABLED_Control_D(1)
        I_di_continue = 1
        cust_nameCO0.Enabled = False
        Call IN_CustClear()
        Call IN_CustColor()
        Sin_data = "00000000000000000000"           '患者データ入力用END用フレッグ
        receRB1.Checked = True                      '領収レセを本レセ「電子レセないチェック」をオン
        Sin_mode = "1000000000"                     'Mode（基本） 0以外は保険関係・全解除
        insu_custL0.Text = "電話番号"               '保険者の名前
        ' Entry starts at the telephone box, the first field of the Enter-key chain.
        If cust_telT.Enabled = True Then cust_telT.Focus()

    End Sub

    ''' <summary>
    ''' With Iflug=1 only the fields are cleared, and mode and I_di_continue stay as they are;
    ''' ClickCustNameCO relies on this before it loads a patient. Any other value also returns to
    ''' mode 3, re-enables the name combo and sets I_di_continue to 0, which stops the field
    ''' handlers from recoloring or validating.
    ''' </summary>
    Private Sub All_resetDI(ByVal Iflug As Integer)
        'すべての項目をクリアーにする
        Call IN_CustClear()
        Call IN_CustColor()
        If Iflug = 1 Then   'Iflug=1 保存してデータを継続入力するとき 
            Exit Sub
        End If
        ENABLED_Control_D(3)
        cust_nameCO0.Enabled = True
        I_di_continue = 0
        Call Focus_Main_DA()    '提供タイトルフレームを前面に表示する
    End Sub

    ''' <summary>
    ''' Any value other than 1 performs a full reset, so cancel always lands back in the
    ''' mode-selection state.
    ''' </summary>
    Private Sub cancelB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cancelB.Click

        Call All_resetDI(0)
        Call GuideIndicateGu("DaMaCu", 1)

    End Sub

    ''' <summary>
    ''' Handles the three required text fields. Each shows its own guide, then takes background
    ''' color index 1 and goes through SelCtlTe.
    ''' </summary>
    Private Sub cust_hissuT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_nameT.Enter, cust_furiganaT.Enter, cust_birthT.Enter
        Dim obj As TextBox = sender
        If I_di_continue > 0 Then
            If obj.Name = "cust_nameT" Then
                Skatakana = ""
                Call GuideIndicateGu("DaMaCuIn2", 1)
                ' Bcust_nameT acts as a one-shot flag: when true it is cleared, the caret is
                ' placed at position 2, and the method returns without recoloring or calling
                ' SelCtlTe.
                If Bcust_nameT = True Then
                    Bcust_nameT = False
                    cust_nameT.SelectionStart = 2
                    Exit Sub
                End If
            ElseIf obj.Name = "cust_furiganaT" Then
                Call GuideIndicateGu("DaMaCuIn2_1", 1)
            ElseIf obj.Name = "cust_birthT" Then
                Call GuideIndicateGu("DaMaCuIn3", 1)
            End If
            obj.BackColor = Ccu_bg_color(1)
            Call SelCtlTe(obj)
        End If
    End Sub

    'cust_birthTボックスから抜ける時、Err.Number=13 が発生するため、ON ERROR 文を
    'このルーチンで設定すると他の同じエラーがチェックされなくなるために
    '個別にルーチンを設ける("Number=13 Type mismatch"のエラーが発生)
    Private Sub cust_birthT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_birthT.KeyPress
        Dim keyascii As Integer

        keyascii = Asc(e.KeyChar)

        ' The handler is armed after Asc so it covers the date conversions below.
        On Error GoTo cust_birthT_KeyPress_Error
        If keyascii = 13 Then
            keyascii = 0
            If I_di_continue > 0 Then
                ' Seven-digit numeric input goes through ConvNengetuMG first; any other text goes
                ' straight to DateValue. For example, "2020/1/5" is rewritten as "2020/01/05".
                If IsNumeric(cust_birthT.Text) = True And Len(cust_birthT.Text) = 7 Then
                    cust_birthT.Text = Format(DateValue(ConvNengetuMG(False, cust_birthT.Text, 2)), "yyyy/MM/dd")
                Else
                    cust_birthT.Text = Format(DateValue(cust_birthT.Text), "yyyy/MM/dd")
                End If
                '生年月日年齢フラグを在獨診療(36)データに渡す 高齢受給者
                If Imode = 0 Or Imode = 1 Then
                    Inenrei_flug = AgeFlugInDa(cust_birthT.Text)
                    ' Flags 1 and 2 select kubunRB1 and set the kind combo through AcquGairaiInsu
                    ' with today's date and codes "4" or "6". Flag 6 selects kubunRB0. Any other
                    ' flag leaves these controls as they were.
                    If Inenrei_flug = 1 Then   '10割
                        kubunRB1.Checked = True
                        cust_kindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "4")   '在宅医療4への変更
                    ElseIf Inenrei_flug = 2 Then   '9-9-7 7割
                        kubunRB1.Checked = True
                        cust_kindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6")   '外来医療6への変更
                    ElseIf Inenrei_flug = 6 Then   '公費優先
                        kubunRB0.Checked = True
                    End If
                End If
                If cust_distiT.Enabled = True Then cust_distiT.Focus()
                Exit Sub
            End If

        ElseIf keyascii = 9 Then    'Tabキー
            keyascii = 0
            If cust_distiT.Enabled = True Then cust_distiT.Focus()
            Exit Sub
        End If

cust_birthT_KeyPress_Exit:
        On Error GoTo 0
        ' The error path resumes here with keyascii already 0, so a rejected Enter key is
        ' discarded. Keys other than Enter and Tab pass through unchanged.
        e.KeyChar = Chr(keyascii)
        If keyascii = 0 Then e.Handled = True    'キー入力を捨てる
        Exit Sub

cust_birthT_KeyPress_Error:

        ' Error 13 is the type mismatch DateValue raises on unreadable text; the box is emptied
        ' and refocused so the user can type again.
        If Err.Number = 13 Then
            MsgBox("生年月日が認識できません。")
            cust_birthT.Text = ""
            cust_birthT.Focus()
        Else
            MsgBox(ErrorToString())
        End If

        Resume cust_birthT_KeyPress_Exit

    End Sub

    ''' <summary>
    ''' Required fields return to color index 3, while the sex and kubun boxes use index 2 and the
    ''' other fields use index 0.
    ''' </summary>
    Private Sub cust_hissuT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_nameT.Leave, cust_furiganaT.Leave, cust_birthT.Leave
        Dim obj As TextBox = sender
        If I_di_continue > 0 Then
            obj.BackColor = Ccu_bg_color(3)
        End If
    End Sub

    Private Sub cust_birthT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cust_birthT.TextChanged
        ' Runs on every text change, even outside entry mode and while the date is half typed; the
        ' age label comes only from AcquNenreiInsu.
        nenreiL.Text = AcquNenreiInsu(1, Now, cust_birthT.Text)
    End Sub

    ''' <summary>
    ''' Shared by the sex and kubun boxes: each shows its own guide, then gets color index 1 and
    ''' SelCtlTe.
    ''' </summary>
    Private Sub cust_grayT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_distiT.Enter, cust_kubunT.Enter
        Dim obj As TextBox = sender
        If I_di_continue > 0 Then
            If obj.Name = "cust_distiT" Then
                Call GuideIndicateGu("DaMaCuIn4", 1)
            ElseIf obj.Name = "cust_kubunT" Then
                Call GuideIndicateGu("DaMaCuIn5", 1)
            End If
            obj.BackColor = Ccu_bg_color(1)
            Call SelCtlTe(obj)
        End If
    End Sub

    Private Sub cust_distiT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_distiT.KeyPress
        Dim keyascii As Integer

        keyascii = Asc(e.KeyChar)

        If keyascii = 13 Then
            keyascii = 0
            If I_di_continue > 0 Then
                ' Val returns 0 for non-numeric text, so anything other than 1 or 2 reaches the
                ' message. A value of 1 selects distiRB0 and 2 selects distiRB1.
                Select Case Val(cust_distiT.Text)
                    Case 1
                        distiRB0.Checked = True
                    Case 2
                        distiRB1.Checked = True
                    Case Else
                        MsgBox("性別を選択してください。")
                        If cust_distiT.Enabled = True Then cust_distiT.Focus()
                        Exit Sub
                End Select
                ' The focus jump happens only in add mode. Flag 4 goes to the kind combo with its
                ' list opened. Flags 1 and 2 skip to the insurer number, because the birth-date
                ' handler has already set kubun and kind. Any other flag goes to the kubun box.
                If Imode = 1 Then
                    If Inenrei_flug = 1 Or Inenrei_flug = 2 Or Inenrei_flug = 4 Then
                        If Inenrei_flug = 4 Then     '外来優先
                            If cust_kindCO.Enabled = True Then cust_kindCO.Focus()
                            ' CB_SHOWDROPDOWN with wParam 1 opens the combo's drop-down list.
                            Call SendMessage(cust_kindCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                            ' Resets the cursor after the drop-down message.
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Else
                            If insu_noCO.Enabled = True Then insu_noCO.Focus()
                        End If
                    Else
                        If cust_kubunT.Enabled = True Then cust_kubunT.Focus()
                    End If
                End If
            End If
        ElseIf keyascii = 9 Then    'Tabキー
            keyascii = 0
            If cust_kubunT.Enabled = True Then cust_kubunT.Focus()
        End If

    End Sub

    Private Sub cust_grayT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles cust_distiT.Leave, cust_kubunT.Leave
        Dim obj As TextBox = sender
        If I_di_continue > 0 Then
            obj.BackColor = Ccu_bg_color(2)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on only while entry is active, Tab always moves on, and both keys are discarded.
    ''' </summary>
    Private Sub cust_furiganaT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_furiganaT.KeyPress
        Dim keyascii As Integer

        keyascii = Asc(e.KeyChar)

        If keyascii = 13 Then
            keyascii = 0
            If I_di_continue <> 0 Then
                If cust_birthT.Enabled = True Then cust_birthT.Focus()
            End If
        ElseIf keyascii = 9 Then
            keyascii = 0
            If cust_birthT.Enabled = True Then cust_birthT.Focus()
        End If
        e.KeyChar = Chr(keyascii)
        If keyascii = 0 Then e.Handled = True    'キー入力を捨てる
    End Sub

    ''' <summary>
    ''' The first dialog chooses between a bulk show/hide by date ("Yes") and making every patient
    ''' visible ("No"). According to the dialog text, IC_flugs 0 means shown and 1 means hidden.
    ''' </summary>
    Private Sub cust_hyouziB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cust_hyouziB.Click
        Const para1 As String = "長期に調剤をしていない患者名を、患者コンボに対して一括して表示または非表示にする=「はい」" & vbCrLf & _
                                "患者名を、患者コンボに対してすべて表示する=「いいえ」"
        Dim Sdate As String
        Dim I_num As Integer
        Dim Ci_response As Integer
        Dim R_con As OleDbConnection
        '接続文字オブジェクト作成 
        Dim R_command As New OleDbCommand
        Dim R_command2 As OleDbCommand
        R_command2 = New OleDbCommand
        '接続文字
        R_con = OpenNewTyouzaiCON()
        R_command.Connection = R_con
        R_command2.Connection = R_con

        ' MIN over the table gives a single row, so the loop below runs at most once. Exit While
        ' abandons it after a bad date.
        R_command.CommandText = "SELECT MIN(CO_consdate) AS min_date FROM considerations"
        Dim R_reader As OleDbDataReader = R_command.ExecuteReader()
        If R_reader.HasRows Then
            While R_reader.Read()
                Ci_response = MsgBox(para1, MsgBoxStyle.YesNo)
                If Ci_response = MsgBoxResult.Yes Then
                    ' The input box offers the earliest consultation date as its default, so
                    ' accepting it unchanged covers every patient who has had no consultation
                    ' since then.
                    Sdate = InputBox((R_reader("min_date") & " 以降、調剤されていない患者名を、患者コンボに対して一括して表示または非表示にできます。" & vbCrLf & _
                                "ボックス内の日付を変更すると、ボックス内の日付以降、調剤されていない患者データを表示または非表示にします。"), "一括・表示or非表示", R_reader("min_date"))
                    ' Only ten-character dates pass, for example "2020/01/05"; "2020/1/5" is
                    ' rejected even though IsDate accepts it.
                    If (IsDate(Sdate) = False) Or (Len(Sdate) <> 10) Then
                        MsgBox("日付を「西暦/月(2桁)/日(2桁)」の形式で入力してください。")
                        Exit While
                    End If
                    Sdate = Format(CDate(Sdate), "yyyy/MM/dd")
                    I_num = MsgBox((Sdate & "以降、調剤されていない患者名を表示するようにする=「はい」" & vbCrLf & _
                                    Sdate & "以降、調剤されていない患者名を非表示にする=「いいえ」" & vbCrLf & _
                                    "キャンセル=「キャンセル」"), MsgBoxStyle.YesNoCancel)
                    ' 6 and 7 are the Yes and No results. Each update touches the patients whose
                    ' IC_custTelID has no considerations row on or after Sdate. Cancel (2) updates
                    ' nothing.
                    If I_num = 6 Then
                        R_command2.CommandText = "UPDATE insu_custs SET IC_flugs=0 WHERE NOT IC_custTelID= ANY (SELECT IC_custTelID FROM considerations WHERE CO_consdate>='" & Sdate & "')"
                        I_num = R_command2.ExecuteNonQuery()
                    ElseIf I_num = 7 Then
                        R_command2.CommandText = "UPDATE insu_custs SET IC_flugs=1 WHERE NOT IC_custTelID= ANY (SELECT IC_custTelID FROM considerations WHERE CO_consdate>='" & Sdate & "')"
                        I_num = R_command2.ExecuteNonQuery()
                    End If
                Else
                    ' Clears the flag on every row, with no date filter.
                    R_command2.CommandText = "UPDATE insu_custs SET IC_flugs=0"
                    I_num = R_command2.ExecuteNonQuery()
                End If
            End While
        End If
        ' The reader is closed before the commands are disposed and the connection is closed,
        ' because an open reader keeps its connection busy.
        If R_reader.IsClosed = False Then R_reader.Close()
        If R_command Is Nothing = False Then
            R_command.Dispose()
        End If

        If R_command2 Is Nothing = False Then
            R_command2.Dispose()
        End If

        Call CloseNewTyouzaiCON(R_con)    'データベースへの接続を閉じる

    End Sub

    ''' <summary>
    ''' Runs when the checkbox loses focus after validation. It updates every insu_custs row whose
    ''' IC_customer equals the trimmed name combo text, even if that text does not name a loaded
    ''' patient.
    ''' </summary>
    Private Sub cust_hyouziCH_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cust_hyouziCH.Validated
        Dim L_num As Integer
        Dim R_con As OleDbConnection
        '接続文字オブジェクト作成
        Dim R_command As New OleDbCommand
        '接続文字
        R_con = OpenNewTyouzaiCON()
        R_command.Connection = R_con
        If cust_hyouziCH.CheckState = System.Windows.Forms.CheckState.Checked Then
            R_command.CommandText = "UPDATE insu_custs SET IC_flugs=1 WHERE IC_customer=?"
            ' OleDb binds "?" placeholders by position, so the parameter name here is not matched
            ' against the SQL.
            R_command.Parameters.AddWithValue("@IC_customer", Trim(cust_nameCO0.Text))
            L_num = R_command.ExecuteNonQuery()
        Else
            R_command.CommandText = "UPDATE insu_custs SET IC_flugs=0 WHERE IC_customer=?"
            R_command.Parameters.AddWithValue("@IC_customer", Trim(cust_nameCO0.Text))
            L_num = R_command.ExecuteNonQuery()
        End If
        If R_command Is Nothing = False Then
            R_command.Dispose()
        End If
        Call CloseNewTyouzaiCON(R_con)    'データベースへの接続を閉じる
    End Sub

    Private Sub cust_kindCO_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cust_kindCO.Enter
        ' SelCtlCo runs even outside entry mode; only the color and guide depend on I_di_continue.
        Call SelCtlCo(cust_kindCO)
        If I_di_continue > 0 Then
            cust_kindCO.BackColor = Ccu_bg_color(1)
            Call GuideIndicateGu("DaMaCuIn6", 1)
        End If
    End Sub

    Private Sub cust_kindCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_kindCO.KeyPress
        Dim keyascii As Integer

        keyascii = Asc(e.KeyChar)

        If keyascii = 13 Then
            keyascii = 0
            If I_di_continue > 0 Then
                ' The typed text is reduced with Val (for example "4" becomes 4) and replaced with
                ' the kind that AcquGairaiInsu gives for today's date.
                cust_kindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), Val(cust_kindCO.Text))
                ' Setting the text from code does not raise SelectionChangeCommitted, so the
                ' handler is called directly whenever the new text matches a list item.
                If cust_kindCO.SelectedIndex > -1 Then Call cust_kindCO_SelectionChangeCommitted(cust_kindCO, New System.EventArgs())
            End If
        ElseIf keyascii = 9 Then
            keyascii = 0
            If insu_noCO.Enabled = True Then insu_noCO.Focus()
        End If
        e.KeyChar = Chr(keyascii)
        If keyascii = 0 Then e.Handled = True    'キー入力を捨てる
    End Sub

    ''' <summary>
    ''' Recomputes the burden rate from insurer number, selected kind, birth date and today. It also
    ''' runs from cust_kindCO_KeyPress, where the sender is always cust_kindCO.
    ''' </summary>
    Private Sub cust_kindCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cust_kindCO.SelectionChangeCommitted
        If I_di_continue > 0 Then
            insu_futanT.Text = AcquSyubetuFutanInsu(insu_noCO.Text, cust_kindCO.Items(cust_kindCO.SelectedIndex), cust_birthT.Text, Format(Now, "yyyy/MM/dd"))
            '公費が月額公費で入力がないときは、負担額から自己負担限度額を設定する
            If Len(kougaku_kuCO.Text) < 1 AndAlso (Inenrei_flug = 5 Or Inenrei_flug = 6) Then
                If insu_futanT.Text = "30" Then
                    Call KougakuCombo(6)    '入力したデータをKougaku_kuTBLテーブルに書き込む
                ElseIf insu_futanT.Text = "10" Then
                    Call KougakuCombo(5)
                End If
            End If
            If insu_noCO.Enabled = True Then
                ' Flag 6 prefills the insurer number with "39" followed by C_ken, except when
                ' IformProp is 11.
                If (Inenrei_flug = 6) And (IformProp <> 11) Then insu_noCO.Text = "39" & C_ken
                insu_noCO.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also recomputes on typed or programmatic text, so a committed selection can recompute the
    ''' burden twice.
    ''' </summary>
    Private Sub cust_kindCO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cust_kindCO.TextChanged
        If I_di_continue > 0 Then
            insu_futanT.Text = AcquSyubetuFutanInsu(insu_noCO.Text, cust_kindCO.Text, cust_birthT.Text, Format(Now, "yyyy/MM/dd"))
        End If
    End Sub

    ''' <summary>
    ''' Shared by the kind, insurer and public-expense combos, which all return to color index 0.
    ''' </summary>
    Private Sub cust_insu_pub_CO_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_kindCO.Leave, insu_noCO.Leave, insu_kigouCO.Leave, pub1_NoCO.Leave, pub2_NoCO.Leave, pub3_NoCO.Leave, pub4_NoCO.Leave
        Dim obj As ComboBox = sender
        If I_di_continue > 0 Then
            obj.BackColor = Ccu_bg_color(0)
        End If
    End Sub

    Private Sub cust_kubunT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_kubunT.KeyPress
        Dim keyascii As Integer

        keyascii = Asc(e.KeyChar)

        If keyascii = 13 Then
            keyascii = 0
            If I_di_continue > 0 Then
                ' A value of 1 selects kubunRB0 and 2 selects kubunRB1, and each runs
                ' kubunRB_Click directly with the KeyPressEventArgs. Any other value keeps focus
                ' here, and the Enter key is still discarded.
                Select Case Val(cust_kubunT.Text)
                    Case 1
                        kubunRB0.Checked = True
                        Call kubunRB_Click(kubunRB0, e)
                    Case 2
                        kubunRB1.Checked = True
                        Call kubunRB_Click(kubunRB1, e)
                    Case Else
                        MsgBox("本人・家族を選択してください。")
                        If cust_kubunT.Enabled = True Then cust_kubunT.Focus()
                End Select
            End If
        ElseIf keyascii = 9 Then
            keyascii = 0
            If cust_kindCO.Enabled = True Then cust_kindCO.Focus()
        End If
        e.KeyChar = Chr(keyascii)
        If keyascii = 0 Then e.Handled = True    'キー入力を捨てる
    End Sub

    ''' <summary>
    ''' Both search combos only go through SelCtlCo on entry; this does not depend on I_di_continue.
    ''' </summary>
    Private Sub cust_nameCO_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_nameCO0.Enter, cust_nameCO1.Enter
        Dim objCO As ComboBox = sender
        Call SelCtlCo(objCO)
    End Sub

    Private Sub cust_nameCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_nameCO0.KeyPress, cust_nameCO1.KeyPress
        Dim keyascii As Integer
        Dim objCO_in As ComboBox = sender
        keyascii = Asc(e.KeyChar)
        If keyascii = 13 Then
            keyascii = 0
            Dim str_datas As String
            ' The input is trimmed and passed through ChrCndA before it is classified. The date
            ' test comes first, so a date made of digits and slashes is never treated as a number.
            str_datas = ChrCndA(Trim(objCO_in.Text))
            If IsDate(str_datas) = True Then   '日付
                Call SetCustComboDaHy(cust_nameCO1, False, True, Bitti_combo, 3, str_datas, 0)
            ElseIf IsNumeric(str_datas) = True Then    '数字
                '                                   ↑検索項目、↑↓フィルターをかけるか
                Call SetCustComboDaHy(cust_nameCO1, False, True, Bitti_combo, 2, str_datas, 0)
            ElseIf Len(KanaChoice(str_datas)) = Len(str_datas) Then   'かな
                str_datas = ChrCndK(str_datas)
                Call SetCustComboDaHy(cust_nameCO1, False, True, Bitti_combo, 4, str_datas, 0)
            Else
                Call SetCustComboDaHy(cust_nameCO1, False, True, Bitti_combo, 5, str_datas, 0)
            End If

            ' Zero hits leave a placeholder text in the main combo. One hit loads that patient at
            ' once. Several hits empty the main combo and raise the list combo over it for the
            ' user to choose from.
            If cust_nameCO1.Items.Count = 0 Then
                cust_nameCO0.Text = "該当者なし"
                cust_nameCO0.Focus()
            ElseIf cust_nameCO1.Items.Count = 1 Then
                cust_nameCO0.Text = cust_nameCO1.Items(0)
                Call ClickCustNameCO(cust_nameCO0)
            ElseIf cust_nameCO1.Items.Count > 1 Then
                cust_nameCO0.Text = ""
                cust_nameCO1.BringToFront()
                cust_nameCO1.Focus()
            End If
        ElseIf keyascii = 9 Then
            keyascii = 0
            If cust_telT.Enabled = True Then cust_telT.Focus()
        End If
        e.KeyChar = Chr(keyascii)
        If keyascii = 0 Then e.Handled = True    'キー入力を捨てる

    End Sub

    Private Sub cust_nameCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cust_nameCO0.SelectionChangeCommitted, cust_nameCO1.SelectionChangeCommitted
        Dim objCO As ComboBox = sender
        Call ClickCustNameCO(objCO)
    End Sub

    ''' <summary>
    ''' Loads the patient selected in objCO. With no selection it returns before anything is
    ''' cleared. Otherwise the fields are cleared with All_resetDI(1) so that the current mode
    ''' survives, and IN_CustText fills them from the two connections.
    ''' </summary>
    Private Sub ClickCustNameCO(ByRef objCO As ComboBox)
        Dim I_num As Short

        On Error GoTo ClickCustNameCO_Error

        Cursor.Current = Cursors.WaitCursor

        cust_nameCO0.BringToFront()
        If objCO.SelectedIndex > -1 Then
            cust_nameCO0.Text = objCO.Items(objCO.SelectedIndex)
            Isubject = 0
        Else
            Exit Sub
        End If

        Call All_resetDI(1)

        Dim sql_con1 As OleDbConnection
        Dim sql_con2 As OleDbConnection
        Dim bolFlag As Boolean

        sql_con1 = OpenNewTyouzaiCON()
        sql_con2 = OpenNewDrugCON()

        bolFlag = IN_CustText(sql_con1, sql_con2, objCO.Items(objCO.SelectedIndex))
        If bolFlag = True Then
            '初回のイベント発生かつ訂正モード=0の時
            If I_di_continue = 1 And Imode = 0 Then
                Call UpdateStart()
            End If
        End If
        CloseNewTyouzaiCON(sql_con1)
        CloseNewDrugCON(sql_con2)
        ' Emptying the hit list ensures the next search starts from nothing.
        If cust_nameCO1.Items.Count > 0 Then
            cust_nameCO1.Items.Clear()
        End If

        Cursor.Current = Cursors.Default


ClickCustNameCO_Exit:
        On Error GoTo 0
        Exit Sub

ClickCustNameCO_Error:

        I_num = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)

        ' Abort closes both connections and leaves. Retry re-executes the failing statement.
        ' Ignore continues with the statement after it.
        Select Case I_num

            Case MsgBoxResult.Abort '操作の中止

                CloseNewTyouzaiCON(sql_con1)
                CloseNewDrugCON(sql_con2)
                Cursor.Current = Cursors.Default
                GoTo ClickCustNameCO_Exit

            Case MsgBoxResult.Retry '操作の再実行

                Resume

            Case MsgBoxResult.Ignore '操作の無視

                Resume Next
        End Select

    End Sub

    Private Sub cust_nameCO1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_nameCO1.Leave
        ' The two name combos overlap, so the main one is brought back on top once the hit list
        ' loses focus.
        cust_nameCO0.BringToFront()
    End Sub

    ''' <summary>
    ''' Shared by the telephone, insurer and public-expense text boxes: color index 1 and SelCtlTe,
    ''' with guides only for the telephone and insurer-number boxes.
    ''' </summary>
    Private Sub cust_T_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insu_futanT.Enter, insu_bangouT.Enter, insu_koufuT.Enter, insu_yuukouT.Enter, pub4_futanT.Enter, pub4_zyukyuT.Enter, pub4_zyouT.Enter, pub3_futanT.Enter, pub3_zyukyuT.Enter, pub3_zyouT.Enter, pub2_futanT.Enter, pub2_zyukyuT.Enter, pub2_zyouT.Enter, pub1_futanT.Enter, pub1_zyukyuT.Enter, pub1_zyouT.Enter, cust_telT.Enter

        Dim obj As TextBox = sender

        If I_di_continue > 0 Then
            obj.BackColor = Ccu_bg_color(1)
            If obj.Name = "cust_telT" Then
                Call GuideIndicateGu("DaMaCuIn1", 1)
            ElseIf obj.Name = "insu_bangouT" Then
                Call GuideIndicateGu("DaMaCuIn9", 1)
            End If
            Call SelCtlTe(obj)
        End If
    End Sub

    Private Sub cust_telT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_telT.KeyPress
        Dim keyascii As Integer

        keyascii = Asc(e.KeyChar)

        On Error GoTo cust_telT_KeyPress_Error
        If keyascii = 13 Then
            keyascii = 0
            If I_di_continue > 0 Then
                Dim L_temp As String
                L_temp = Trim(cust_telT.Text)
                cust_telT.Text = ""
                ' Removes every hyphen by joining the pieces between them, so "03-1234-5678"
                ' becomes "0312345678".
                While L_temp <> ""
                    If InStr(L_temp, "-") > 0 Then
                        cust_telT.Text = cust_telT.Text & Strings.Left(L_temp, InStr(L_temp, "-") - 1)
                        L_temp = Mid(L_temp, InStr(L_temp, "-") + 1)
                    Else
                        cust_telT.Text = cust_telT.Text & L_temp
                        Exit While
                    End If
                End While
                L_temp = Trim(cust_telT.Text)
                If IsNumeric(L_temp) = False Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MsgBox("電話番号は、｢-｣記号と数字のみを使用して下さい。")
                    If cust_telT.Enabled = True Then cust_telT.Focus()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                Else
                    ' Numbers shorter than 12 characters get "01" appended, so "0312345678" (10
                    ' characters) becomes "031234567801"; a 12-character number is left as it is.
                    If Len(cust_telT.Text) < 12 Then
                        cust_telT.Text = cust_telT.Text & "01"
                    End If
                    If cust_nameT.Enabled = True Then cust_nameT.Focus()
                    Exit Sub
                End If
            End If
        ElseIf keyascii = 9 Then
            keyascii = 0
            If cust_nameT.Enabled = True Then cust_nameT.Focus()
            Exit Sub
        End If

cust_telT_KeyPress_Exit:
        On Error GoTo 0
        Exit Sub

cust_telT_KeyPress_Error:

        MsgBox(ErrorToString())
    End Sub


    ''' <summary>
    ''' Shared Leave handler for the Enter group above: color index 0. Only the two date boxes are
    ''' reformatted to yyyy/MM/dd, and an empty box is skipped.
    ''' </summary>
    Private Sub cust_telT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insu_futanT.Leave, insu_bangouT.Leave, insu_koufuT.Leave, insu_yuukouT.Leave, pub4_futanT.Leave, pub4_zyukyuT.Leave, pub4_zyouT.Leave, pub3_futanT.Leave, pub3_zyukyuT.Leave, pub3_zyouT.Leave, pub2_futanT.Leave, pub2_zyukyuT.Leave, pub2_zyouT.Leave, pub1_futanT.Leave, pub1_zyukyuT.Leave, pub1_zyouT.Leave, cust_telT.Leave
        Dim obj As TextBox = sender
        On Error GoTo TextBoxT_Leave_Error
        If I_di_continue > 0 Then
            obj.BackColor = Ccu_bg_color(0)
            If (obj.Name = "insu_koufuT") Or (obj.Name = "insu_yuukouT") Then
                If Len(obj.Text) > 0 Then
                    obj.Text = Format(DateValue(obj.Text), "yyyy/MM/dd")
                End If
            End If
        End If

TextBoxT_Leave_Exit:
        On Error GoTo 0
        Exit Sub

TextBoxT_Leave_Error:

        ' An unreadable date shows a message and returns focus to the same box, leaving its text
        ' as typed.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            obj.Focus()
        Else
            MsgBox(ErrorToString(Err.Number))
        End If

        Resume TextBoxT_Leave_Exit

    End Sub


    ''' <summary>
    ''' Entering data_custT3 or data_custT4 sets Idrug_form to 1 or 2 and then shows DrugOutF, or
    ''' makes it visible again if FormLoad reports it already loaded. data_custT0 gets its own
    ''' guide; the other boxes share one.
    ''' </summary>
    Private Sub data_custT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles data_custT4.Enter, data_custT3.Enter, data_custT5.Enter, data_custT2.Enter, data_custT1.Enter, data_custT0.Enter, data_custT6.Enter, data_custT7.Enter, yakkyokuT.Enter
        Dim obj As TextBox = sender
        If I_di_continue > 0 Then
            obj.BackColor = Ccu_bg_color(1)
            If obj.Name = "data_custT3" Or obj.Name = "data_custT4" Then
                If obj.Name = "data_custT3" Then
                    Idrug_form = 1
                Else
                    Idrug_form = 2
                End If
                If FormLoad("DrugOutF") = True Then
                    My.Forms.DrugOutF.Visible = True
                Else
                    My.Forms.DrugOutF.Show()
                End If
            End If
            If obj.Name = "data_custT0" Then
                Call GuideIndicateGu("DaMaCuIn12", 1)
            Else
                Call GuideIndicateGu("DaMaCuIn11", 1)
            End If
            Call SelCtlTe(obj)
        End If
    End Sub

End Class
