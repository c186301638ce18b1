' Handles the drug-data form. Load fills the pick lists and decides which fields show. Function
' keys F1 to F6 and Home are routed to the matching buttons, and leave and key-press handlers tidy
' typed values and move focus along a fixed chain of combo boxes. The category combos each rewrite
' the coded data string held in drugT4, and IN_DrugText decodes that string back into the same
' combos when a record is read. ENABLED_Control_DR switches the buttons between an idle state and
' an editing state, and the ClearControl routines blank the drug and general-name panels.
' IN_DrugText and IN_GeneralText read through a connection the caller opens, while the adoption
' check box writes its state straight back to DrugDatas.
Imports System.Data.OleDb

Partial Public Class Drug_DataF
    Inherits Form

    Private Sub drugT1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drugT1.Leave

        ' Any runtime error jumps to the handler. Error 13, the VB type mismatch, leaves the text
        ' as typed without a message, and any other error is shown by its text; the next three
        ' leave handlers follow the same pattern.
        On Error GoTo ErrorHandler

        drugT1.Text = ChrCnd(Trim(drugT1.Text))
        Exit Sub

ErrorHandler:
        If Err.Number = 13 Then Exit Sub
        MsgBox(ErrorToString(Err.Number))
    End Sub

    Private Sub drugT11_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drugT11.Leave

        On Error GoTo ErrorHandler

        ' CDate parses the typed text and Format rewrites it as eight digits, year then month then
        ' day. Text CDate cannot parse, an empty box included, raises error 13 and is left
        ' unchanged.
        drugT11.Text = Format(CDate(drugT11.Text), "yyyyMMdd")
        Exit Sub

ErrorHandler:
        If Err.Number = 13 Then Exit Sub
        MsgBox(ErrorToString(Err.Number))
    End Sub

    Private Sub drugT12_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drugT12.Leave

        On Error GoTo ErrorHandler

        drugT12.Text = ChrCnd(Trim(drugT12.Text))
        Exit Sub

ErrorHandler:
        If Err.Number = 13 Then Exit Sub
        MsgBox(ErrorToString(Err.Number))
    End Sub

    Private Sub drugT13_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drugT13.Leave

        On Error GoTo ErrorHandler

        ' Val reads only the leading number, so "45000kg" gives 45000 and is capped to 30000.
        ' Empty or non-numeric text gives 0 and is kept as typed.
        If Val(drugT13.Text) > 30000 Then drugT13.Text = 30000
        Exit Sub

ErrorHandler:
        If Err.Number = 13 Then Exit Sub
        MsgBox(ErrorToString(Err.Number))
    End Sub

    Private Sub Drug_DataF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' The guide call runs only while mainB.IformShow holds 33; otherwise activation does
        ' nothing.
        If mainB.IformShow = 33 Then
            GuideB7.GuideIndicateGu("DaMaDr", 1)
        End If
    End Sub

    Private Sub Drug_DataF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Keys = e.KeyCode
        ' Modifier flags sit in the high word of KeyData, so integer division by &H10000 leaves
        ' just those flags: Ctrl+F1 is &H20070, which gives 2.
        Dim Shift As Integer = e.KeyData \ &H10000

        ' Each shortcut calls the button's click handler directly, but only while that button is
        ' enabled, so the keys obey the same idle or editing state that ENABLED_Control_DR sets.
        Select Case KeyCode

            Case Keys.F1        ''新規登録

                KeyCode = 0
                If addB.Enabled Then Call addB_Click(addB, New System.EventArgs())

            Case Keys.F2        ''変更

                KeyCode = 0
                If updateB.Enabled Then Call updateB_Click(updateB, New System.EventArgs())

            Case Keys.F3        ''削除

                KeyCode = 0
                If deleteB.Enabled Then Call deleteB_Click(deleteB, New System.EventArgs())

            Case Keys.F4       ''登録

                KeyCode = 0
                If okB.Enabled Then Call okB_Click(okB, New System.EventArgs())

            Case Keys.F5        ''キャンセル

                KeyCode = 0
                If cancelB.Enabled Then Call cancelB_Click(cancelB, New System.EventArgs())

            Case Keys.F6        ''閉じる

                KeyCode = 0
                If closeB.Enabled Then Call closeB_Click(closeB, New System.EventArgs())

            Case Keys.Home

                KeyCode = 0
                If drugnameCO0.Enabled Then
                    drugnameCO0.Focus()
                End If
        End Select
        ' Setting KeyCode to 0 marks the key as consumed, and Handled stops it reaching the
        ' focused control. This works because Load turns on KeyPreview, so the form sees keys
        ' first.
        If KeyCode = 0 Then e.Handled = True
    End Sub

    Private Sub Drug_DataF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrorHandler

        FormInstance = Me
        '多重起動をチェック
        Dim m As Threading.Mutex = New Threading.Mutex(False, Application.ProductName)

        ' WaitOne with a zero timeout returns at once. False means another holder already owns the
        ' mutex named after the product, so the form reports it, calls GuideB7.FormZolder and ends
        ' the application.
        If Not m.WaitOne(0, False) Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Application.Exit()
            Exit Sub
        End If

        'ミューテックスを解放する
        m.Close()

        Dim i As Integer

        '画面位置をセンタリング
        Frm_Center(Me)

        ' The wait cursor covers the list filling and is reset at the end or when Abort is chosen
        ' in the handler.
        Cursor.Current = Cursors.WaitCursor

        ' The combo is hidden while SetDrugComboDaHy fills it, then shown and brought in front of
        ' overlapping controls.
        drugnameCO0.Visible = False
        Call SetDrugComboDaHy(drugnameCO0, True, True, True, Bitti_combo, 1, False, False, False, "")
        drugnameCO0.Visible = True
        drugnameCO0.BringToFront()

        '単位
        taniCO.Items.Clear()
        ' Each entry of Stani, and likewise of Szaigata_D and SkiseiDrug_D below, is passed
        ' through RightStr with a comma, and only that result is listed.
        For i = 0 To UBound(Stani)
            taniCO.Items.Add(RightStr(Stani(i), ","))
        Next i

        '剤型
        zaigataCO.Items.Clear()
        For i = 0 To UBound(Szaigata_D)
            zaigataCO.Items.Add(RightStr(Szaigata_D(i), ","))
        Next i

        '規制
        kiseiCO.Items.Clear()
        For i = 0 To UBound(SkiseiDrug_D)
            kiseiCO.Items.Add(RightStr(SkiseiDrug_D(i), ","))
        Next i

        '後発品
        kouhatuCO.Items.Clear()
        ' The empty first item lets these combos show no choice at all.
        kouhatuCO.Items.Add("")
        kouhatuCO.Items.Add("後発品")
        '安全性
        anzenCO.Items.Clear()
        anzenCO.Items.Add("")
        anzenCO.Items.Add("安全管理対象")
        '一般
        geneDividCO.Items.Clear()
        geneDividCO.Items.Add("内用薬")
        geneDividCO.Items.Add("外用薬")
        '区分
        divisionCO.Items.Clear()
        divisionCO.Items.Add("")
        divisionCO.Items.Add("1-後発医薬品がない先発医薬品")
        divisionCO.Items.Add("2-後発医薬品がある先発医薬品")
        divisionCO.Items.Add("3-後発医薬品")

        '後発編集非表示
        kouEditB.Visible = False
        kouEditB.Text = "登録後発品編集"

        '各項目の顔を見せる
        If mainB.Igrade < 4 Then
            drugT14.Visible = False
            drugL21.Visible = False
            drugT15.Visible = False
            drugL23.Visible = False
            drugT16.Visible = False
            drugL24.Visible = False
            DrugGeneB.Visible = False
        End If

        drugPA.BringToFront()

        '処理区分
        Idisposal = 1
        SdispoTitle = "医薬品データ"
        ' A drug ID longer than one character already in drugT0 means a record is on screen. That
        ' record is kept, and its ID and name are copied to Sindex and S_d_name; otherwise the
        ' drug panel is blanked. The general panel is blanked in both cases.
        If Len(Trim(drugT0.Text)) > 1 Then
            Sindex = Trim(drugT0.Text)
            S_d_name = Trim(drugnameCO0.Text)
            Bmemo = True
        Else
            Call ClearControl_DR()
        End If
        Call ClearControl_GE()
        ' The form starts in idle mode, with add, update, delete and close active and confirm and
        ' cancel off.
        Call ENABLED_Control_DR(0)
        KeyPreview = True   'ファンクションキー処理

        ' From here on a failing statement is skipped instead of reaching the handler, so a
        ' control that rejects TabStop or Font is simply passed over.
        On Error Resume Next
        Dim objControl As System.Windows.Forms.Control
        For Each objControl In mainB.GetAllControls(Me)
            ' Tab stops are switched off for every control, so focus moves only through the
            ' key-press handlers below and the Home key.
            objControl.TabStop = False

            If TypeOf objControl Is ListBox Then

                objControl.Font = indicateFont(0)

            ElseIf TypeOf objControl Is ComboBox Then

                objControl.Font = indicateFont(1)

            ElseIf TypeOf objControl Is DataGridView Then

                objControl.Font = indicateFont(2)

            End If
        Next

        Cursor.Current = Cursors.Default
        Exit Sub

ErrorHandler:
        ' Errors 438 and 393 resume at the next statement with no prompt. For any other error the
        ' user picks Abort to stop loading, Retry to run the failing statement again, or Ignore to
        ' skip it.
        If Err.Number = 438 Or Err.Number = 393 Then Resume Next
        Select Case MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Exit Sub

            Case MsgBoxResult.Retry
                Resume

            Case MsgBoxResult.Ignore
                Resume Next

        End Select
    End Sub

    Private Sub zaigataCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles zaigataCO.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Enter is swallowed here without moving focus, while Tab moves on to kiseiCO.
        If KeyAscii = 13 Then
            KeyAscii = 0
        ElseIf KeyAscii = 9 Then
            If kiseiCO.Enabled Then kiseiCO.Focus()
        End If

        ' Writing Chr(0) back and setting Handled means the combo never receives the Enter key.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub zaigataCO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zaigataCO.SelectedIndexChanged

        ' A 特定器材 form has no category codes. drugT4 is fixed at nine zeros, and the category
        ' combos and drugT4 are locked. IN_DrugText applies the same rule in reverse and treats
        ' stored data of nine characters or fewer as 特定器材.
        If zaigataCO.Text = "特定器材" Then
            drugT4.Text = "000000000"
            kiseiCO.Enabled = False
            kouhatuCO.Enabled = False
            anzenCO.Enabled = False
            divisionCO.Enabled = False
            drugT4.Enabled = False
        Else
            kiseiCO.Enabled = True
            kouhatuCO.Enabled = True
            anzenCO.Enabled = True
            divisionCO.Enabled = True
            drugT4.Enabled = True
            ' Any other form re-enables the fields, and AcquZaikeiRese rewrites the existing code
            ' in drugT4 for the chosen form.
            drugT4.Text = AcquZaikeiRese(zaigataCO.Text, drugT4.Text)
            If kiseiCO.Enabled Then kiseiCO.Focus()
        End If
    End Sub

    Private Sub kiseiCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kiseiCO.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Enter and Tab both move focus to kouhatuCO; Enter is also consumed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If kouhatuCO.Enabled Then kouhatuCO.Focus()
        ElseIf KeyAscii = 9 Then
            If kouhatuCO.Enabled Then kouhatuCO.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub kiseiCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles kiseiCO.SelectionChangeCommitted

        ' The committed category text is folded into the current code in drugT4, and the result
        ' replaces that code. Choices made in the other combos are therefore carried along inside
        ' the one string.
        drugT4.Text = AcquKiseiDrugRese(CStr(kiseiCO.Items.Item(kiseiCO.SelectedIndex)), drugT4.Text)
        If kouhatuCO.Enabled Then kouhatuCO.Focus()

    End Sub

    Private Sub kouhatuCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhatuCO.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If anzenCO.Enabled Then anzenCO.Focus()
        ElseIf KeyAscii = 9 Then
            If anzenCO.Enabled Then anzenCO.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub kouhatuCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles kouhatuCO.SelectionChangeCommitted

        ' kouhatuCO and anzenCO use the same AcquDataDrugRese call with a different third
        ' argument, 6 here and 8 for anzenCO. IN_DrugText passes the same pair when it decodes the
        ' string.
        drugT4.Text = AcquDataDrugRese(CStr(kouhatuCO.Items.Item(kouhatuCO.SelectedIndex)), drugT4.Text, 6)
        If anzenCO.Enabled Then anzenCO.Focus()
    End Sub

    Private Sub anzenCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles anzenCO.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' The chain continues from kouhatuCO to anzenCO to drugT2. A disabled target leaves focus
        ' where it is.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If drugT2.Enabled Then drugT2.Focus()
        ElseIf KeyAscii = 9 Then
            If drugT2.Enabled Then drugT2.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub anzenCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles anzenCO.SelectionChangeCommitted

        drugT4.Text = AcquDataDrugRese(CStr(anzenCO.Items.Item(anzenCO.SelectedIndex)), drugT4.Text, 8)
        If drugT2.Enabled Then drugT2.Focus()
    End Sub

    Private Sub saiyouCH_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles saiyouCH.CheckStateChanged

        Dim DrCommand As OleDbCommand

        ' Each toggle opens its own connection from mainB. Finally disposes the command and
        ' returns the connection through CloseNewDrugCON even when the update fails.
        Dim drCON As OleDbConnection = mainB.OpenNewDrugCON

        DrCommand = New OleDbCommand

        Try
            DrCommand.Connection = drCON
            ' Unchecked stores 0, and any other state, Indeterminate included, stores 1. The
            ' update covers every DrugDatas row whose D_name equals the trimmed drug name.
            ' IN_DrugText sets CheckState while loading a record, so this handler also runs then
            ' whenever the state changes.
            If saiyouCH.CheckState = CheckState.Unchecked Then
                DrCommand.CommandText = "UPDATE DrugDatas SET D_saiyou=0 WHERE D_name=?"
            Else
                DrCommand.CommandText = "UPDATE DrugDatas SET D_saiyou=1 WHERE D_name=?"
            End If
            DrCommand.Parameters.AddWithValue("@D_name", Trim(drugnameCO0.Text))
            Dim hCount As Integer = DrCommand.ExecuteNonQuery()

        Catch ex As Exception
            ' Failures are shown only when Bmsgbox is set; otherwise they pass silently.
            If Bmsgbox Then MessageBox.Show(ex.Message)
        Finally
            If DrCommand IsNot Nothing Then
                DrCommand.Dispose()
            End If
            mainB.CloseNewDrugCON(drCON)
        End Try
    End Sub

    Private Sub taniCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles taniCO.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter moves to drugT1 only while I_dd_continue is positive, while Tab moves there
            ' regardless.
            If I_dd_continue > 0 Then
                If drugT1.Enabled Then drugT1.Focus()
            End If
        ElseIf KeyAscii = 9 Then
            If drugT1.Enabled Then drugT1.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub taniCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles taniCO.SelectionChangeCommitted

        If drugT1.Enabled Then drugT1.Focus()
    End Sub

#Region "医薬品処理関係"
    ''---- 薬品・一般 登録・変更共通サブルーチン -----------------------------------------------------------

    '処理モードによりコントロールの操作可否設定 
    '処理ｺｰﾄﾞ：0=入力開始, 1=入力中 (2009/02/19)
    Private Sub ENABLED_Control_DR(ByVal Iflug As Integer)

        ' Only 0 and 1 are handled, and any other value leaves the buttons unchanged. Mode 0 also
        ' restores the window title from SdispoTitle.
        Select Case Iflug
            Case 0
                Text = SdispoTitle
                addB.Enabled = True
                updateB.Enabled = True
                deleteB.Enabled = True
                okB.Enabled = False
                cancelB.Enabled = False
                ieB.Enabled = True
                closeB.Enabled = True
            Case 1
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                okB.Enabled = True
                cancelB.Enabled = True
                ieB.Enabled = False
                closeB.Enabled = False
        End Select
    End Sub

    '薬品データ変数初期化
    Private Sub ClearControl_DR()

        Dim ictl As Integer

        ' drugT0 to drugT16 are looked up by name among drugPA's direct children. Each must exist
        ' there as a TextBox, or the CType line fails.
        For ictl = 0 To 16
            CType(drugPA.Controls("drugT" + ictl.ToString), TextBox).Text = ""
        Next

        furiganaT.Text = ""
        engDnameT.Text = ""
        engInameT.Text = ""
        engColorT.Text = ""
        engTaniT.Text = ""
        engSayouT.Text = ""
        engTyuuiT.Text = ""
        engSougoT.Text = ""
        drugnameCO0.Text = ""
        drugnameCO1.Text = ""
        taniCO.Text = ""
        zaigataCO.Text = ""
        kiseiCO.Text = ""
        kouhatuCO.Text = ""
        anzenCO.Text = ""
        divisionCO.Text = ""

        IMdrug.Image = Nothing    ''ピクチャーの初期化

    End Sub

    ''' <summary>
    ''' DrugDatasテーブルより引数の抽出条件を満たすレコードを読み込み、指定のコントロールに値をセットする
    ''' </summary>
    ''' <param name="dr_idtCON">Sconの接続文字</param>
    ''' <param name="Sdata">抽出条件データ</param>
    ''' <value>Sdata = 医薬品ID</value>
    Function IN_DrugText(ByRef dr_idtCON As OleDbConnection, ByVal Sdata As String) As Boolean

        Dim dr_idtCommand As New OleDbCommand
        Dim drDataReader As OleDbDataReader = Nothing
        Dim spicture As String

        Try
            dr_idtCommand.Connection = dr_idtCON
            ' The ID is written into the SQL as a quoted literal with each single quote doubled,
            ' so a'b becomes 'a''b'. DrugSQL builds the statement from these parts.
            dr_idtCommand.CommandText = DrugSQL("*", "'" & Replace(Sdata, "'", "''") & "'", 2)
            drDataReader = dr_idtCommand.ExecuteReader()

            ' Every returned row overwrites the same controls and Sdrug_val slots, so with several
            ' matches the last row stays shown. The result becomes True as soon as one row is
            ' read.
            While drDataReader.Read()
                drugT0.Text = StrCheck(drDataReader.Item("D_ID"))           ''医薬品ID
                Sdrug_val(0) = StrCheck(drDataReader.Item("D_kounou"))    ''効能ID
                drugnameCO0.Text = StrCheck(drDataReader.Item("D_name"))    ''医薬品名
                furiganaT.Text = StrCheck(drDataReader.Item("D_kana"))      ''よみがな
                taniCO.Text = ConvTaniRese(StrCheck(drDataReader.Item("D_tani"))) ''単位
                drugT1.Text = StrCheck(drDataReader.Item("D_yakka"))        ''薬価
                Sdrug_val(2) = StrCheck(drDataReader.Item("D_tyusya"))    ''注射(整数値)
                Sdrug_val(3) = StrCheck(drDataReader.Item("D_syouhinCode")) ''商品コード
                Sdrug_val(4) = StrCheck(drDataReader.Item("D_oldYakka"))    ''旧薬価
                ' Stored data longer than nine characters is decoded into the form, category,
                ' generic and safety combos. Shorter data is treated as 特定器材 and those combos are
                ' cleared, which matches the nine-zero code zaigataCO writes.
                If Len(drDataReader.Item("D_data")) > 9 Then
                    drugT4.Text = StrCheck(drDataReader.Item("D_data"))       ''データ
                    zaigataCO.Text = AcquZaikeiRese(drugT4.Text, "")
                    kiseiCO.Text = AcquKiseiDrugRese(drugT4.Text, "")
                    kouhatuCO.Text = AcquDataDrugRese(drugT4.Text, "", 6)
                    anzenCO.Text = AcquDataDrugRese(drugT4.Text, "", 8)
                Else
                    drugT4.Text = StrCheck(drDataReader.Item("D_data"))       ''データ
                    zaigataCO.Text = "特定器材"
                    kiseiCO.Text = ""
                    kouhatuCO.Text = ""
                    anzenCO.Text = ""
                End If
                drugT2.Text = StrCheck(drDataReader.Item("D_company"))      ''メーカー
                drugT3.Text = StrCheck(drDataReader.Item("I_name"))         ''薬効分類名
                Sdrug_val(5) = StrCheck(drDataReader.Item("D_henkouDate"))''告示日
                Sdrug_val(6) = StrCheck(drDataReader.Item("D_haisiDate")) ''廃止日
                Sdrug_val(8) = StrCheck(drDataReader.Item("D_kouhyouNo")) ''告示Ｎo.
                Sdrug_val(9) = StrCheck(drDataReader.Item("D_keikaDate")) ''経過措置
                drugT5.Text = StrCheck(drDataReader.Item("D_picture"))      ''写真
                drugT6.Text = StrCheck(drDataReader.Item("I_cust_sayou"))   ''効能
                Sdrug_val(10) = StrCheck(drDataReader.Item("D_youhou"))   ''用法
                drugT7.Text = StrCheck(drDataReader.Item("I_cust_tyuui"))   ''注意
                drugT8.Text = StrCheck(drDataReader.Item("I_cust_sougo"))   ''相互作用

                ' The old picture is disposed before it is replaced. A new picture is loaded only
                ' when D_picture is longer than one character and Spic_dir plus that trimmed name
                ' plus .jpg exists; otherwise the box stays empty.
                If IMdrug.Image IsNot Nothing Then IMdrug.Image.Dispose()
                IMdrug.Image = Nothing    ''ピクチャーの初期化
                If Len(StrCheck(drDataReader.Item("D_picture"))) > 1 Then
                    spicture = Trim(StrCheck(drDataReader.Item("D_picture"))) & ".jpg"
                    If My.Computer.FileSystem.FileExists(Spic_dir & spicture) Then
                        IMdrug.Image = Image.FromFile(Spic_dir & spicture)
                    End If
                End If
                drugT9.Text = StrCheck(drDataReader.Item("D_color"))        ''色・性状
                drugT10.Text = StrCheck(drDataReader.Item("D_flug"))      ''区分
                ' D_keikaDate fills both Sdrug_val(9) and drugT11.
                drugT11.Text = StrCheck(drDataReader.Item("D_keikaDate")) ''経過日
                drugT12.Text = StrCheck(drDataReader.Item("D_kizyunCode"))  ''基準コード
                drugT13.Text = StrCheck(ValCheck(drDataReader.Item("D_taiRevise"))) ''対象外
                drugT14.Text = StrCheck(drDataReader.Item("D_kikaku_tani")) ''規格単位
                drugT15.Text = StrCheck(drDataReader.Item("D_touyo_suu")) ''投与日数
                drugT16.Text = StrCheck(drDataReader.Item("D_rese_code")) ''レセプトコード
                divisionCO.Text = AgreementCombo(divisionCO, ChrCndA(StrCheck(drDataReader.Item("D_division"))), "-", True)  '区分
                engDnameT.Text = StrCheck(drDataReader.Item("D_engl_name")) ''英文医薬品名
                engInameT.Text = StrCheck(drDataReader.Item("I_engl_name")) ''英文薬効分類名
                engSayouT.Text = StrCheck(drDataReader.Item("I_engl_sayou")) ''用法・効能
                engTyuuiT.Text = StrCheck(drDataReader.Item("I_engl_tyuui")) ''使用上の注意
                engSougoT.Text = StrCheck(drDataReader.Item("I_engl_sougo")) ''相互作用
                engColorT.Text = StrCheck(drDataReader.Item("D_engl_color")) ''性状/色
                engTaniT.Text = StrCheck(drDataReader.Item("D_engl_tani")) ''単位（英語表記）
                ' Only a value of 1 after ValCheck checks saiyouCH; any other value unchecks it.
                If ValCheck(drDataReader.Item("D_saiyou")) = 1 Then saiyouCH.CheckState = CheckState.Checked Else saiyouCH.CheckState = CheckState.Unchecked
                ' kouEditB is shown only at grade 4, and only when BoolKouhatuInsu reports True
                ' for this drug ID. That check runs on the same connection while this reader is
                ' still open.
                If mainB.Igrade = 4 AndAlso BoolKouhatuInsu(dr_idtCON, StrCheck(drDataReader.Item("D_ID")), 1) = True Then ''後発品保険がある
                    kouEditB.Visible = True
                    kouEditB.Text = "登録後発品編集"
                Else
                    kouEditB.Visible = False
                End If
                IN_DrugText = True    'データあり
            End While

            If Not drDataReader.IsClosed Then drDataReader.Close()
            ' With Bmsgbox off, a missing record shows no message and the result stays False. An
            ' exception ends reading at that point and the result is False.
            If Bmsgbox AndAlso Len(drugT0.Text) < 1 Then
                MsgBox(Sdata & "が、データベースに見あたりません。")
                IN_DrugText = False    '該当なし
            End If

        Catch ex As Exception
            If Bmsgbox Then MessageBox.Show(ex.Message)
            IN_DrugText = False
        Finally
            ' Finally closes the reader and disposes the command on every path. The connection
            ' belongs to the caller and stays open.
            If drDataReader IsNot Nothing AndAlso Not drDataReader.IsClosed Then drDataReader.Close()
            If dr_idtCommand IsNot Nothing Then
                dr_idtCommand.Dispose()
            End If
        End Try
    End Function


    '一般データ変数初期化
    Private Sub ClearControl_GE()
        Dim ictl As Integer

        ' generalT0 to generalT7 must be direct TextBox children of generalPA. The doctor list and
        ' its two labels are emptied as well.
        For ictl = 0 To 7
            CType(generalPA.Controls("generalT" + ictl.ToString), TextBox).Text = ""
        Next

        geneDividCO.Text = ""
        generalCO.Text = ""
        geneDrLI.Items.Clear()
        geneDrIdL.Text = ""
        geneDrNameL.Text = ""
    End Sub

    '一般データTextBox,ListBox等へ表示
    Function IN_GeneralText(ByRef dr_igtCON As OleDbConnection, ByRef Sdata As String) As Boolean

        ' This fills the general-name fields from the matching rows, and the last row read wins.
        ' It returns True if any row was read without error.
        Dim dr_igtCommand As New OleDbCommand
        Dim drDataReader As OleDbDataReader = Nothing

        Try
            dr_igtCommand.Connection = dr_igtCON
            ' The quoting matches IN_DrugText: single quotes in Sdata are doubled before it is
            ' wrapped in quotes and passed to GeneralSQL.
            dr_igtCommand.CommandText = GeneralSQL("*", "'" & Replace(Sdata, "'", "''") & "'", 2)
            drDataReader = dr_igtCommand.ExecuteReader()

            ''表示
            While drDataReader.Read()
                generalT0.Text = StrCheck(drDataReader.Item("G_ID"))        ''一般名ID(Double型)
                generalT1.Text = StrCheck(drDataReader.Item("G_name"))      ''一般名
                generalT2.Text = StrCheck(drDataReader.Item("G_kana"))      ''よみがな
                generalT3.Text = StrCheck(drDataReader.Item("G_ingredient"))    ''成分名
                generalT4.Text = StrCheck(drDataReader.Item("G_standard"))      ''規格
                generalT5.Text = StrCheck(drDataReader.Item("G_Lowyakka"))  ''薬価/乗数
                geneDividCO.Text = StrCheck(drDataReader.Item("G_divide"))  ''区分
                generalT6.Text = StrCheck(drDataReader.Item("G_haisiDate")) ''廃止日付
                generalT7.Text = StrCheck(drDataReader.Item("G_choiceDr"))  ''採用医師ID
                IN_GeneralText = True
            End While

            If Not drDataReader.IsClosed Then drDataReader.Close()

            ' The not-found check reads generalT0 after the loop, so it relies on ClearControl_GE
            ' having run first. A value left over from an earlier record would hide a miss.
            If Bmsgbox AndAlso Len(generalT0.Text) < 1 Then
                MsgBox(Sdata & "が、データベースに見あたりません。")
                IN_GeneralText = False    '該当なし
            End If

        Catch ex As Exception
            ' Any failure, including one partway through the rows, returns False and shows its
            ' message only when Bmsgbox is set.
            If Bmsgbox Then MessageBox.Show(ex.Message)
            IN_GeneralText = False
        Finally
            If drDataReader IsNot Nothing AndAlso Not drDataReader.IsClosed Then drDataReader.Close()
            If dr_igtCommand IsNot Nothing Then
                dr_igtCommand.Dispose()
            End If
        End Try

    End Function

#End Region

End Class
