' Event handlers for the customer data form. Most handlers move the keyboard through a fixed chain
' of fields: Enter or Tab is swallowed by turning the key into Chr(0) with Handled set, and focus
' goes to the next enabled control. Enter and Leave handlers switch a field's background between
' Ccu_bg_color(1) and Ccu_bg_color(4), but only while I_di_continue is positive. Load records the
' form's starting size in the Ix_/Iy_ fields, which SizeChanged, ResizeEnd and ControlResize then
' use to scale every control in proportion. Each database step opens its own OleDb connection and
' closes it again before the handler continues.
Imports System.Data.OleDb
Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles Enter and Tab for data_custT0 to data_custT7. Any key it turns into 0 is swallowed
    ''' at EventExitSub; any other key reaches the box unchanged.
    ''' </summary>
    Private Sub data_custT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles data_custT0.KeyPress, data_custT1.KeyPress, data_custT2.KeyPress, data_custT3.KeyPress, data_custT4.KeyPress, data_custT5.KeyPress, data_custT6.KeyPress, data_custT7.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)
        Dim ctl As TextBox = CType(sender, TextBox)
        ' "data_custT" is 10 characters, so the name must end in the field number, as in
        ' data_custT3 giving 3. This runs before On Error, so a name without a numeric suffix is
        ' not caught by ErrHand.
        Dim index As Short = CShort(Mid(ctl.Name, 11))

        On Error GoTo ErrHand
        ' Enter is acted on only while I_di_continue is non-zero. Box 6 and boxes 1 to 7 leave the
        ' Enter key alone, so only box 0 gets special handling.
        If i_syori = 13 Then
            If I_di_continue <> 0 Then
                If index <> 6 Then
                    If index <> 0 Then GoTo EventExitSub
                    ' Before the numeric test, the text goes through ChrCndA and StrPartCrea with
                    ' "-". A value such as a hyphenated number can therefore count as numeric and
                    ' trigger the lookup in address.mdb.
                    If IsNumeric(StrPartCrea(ChrCndA(ctl.Text), "-")) = True Then  'ノイズ考慮
                        i_syori = 0
                        Dim sAddress As String
                        sAddress = InsuB.ConvAddYubinInsu(SinfoDir & "\TaData\address.mdb", Trim(ctl.Text))
                        ' An empty lookup result clears box 0. Exit Sub here bypasses
                        ' EventExitSub, so this Enter key is not marked handled.
                        If Len(sAddress) < 1 Then
                            ctl.Text = ""
                            Exit Sub
                        End If
                        ctl.Text = sAddress
                        ' Puts the caret after the inserted text so typing continues at the end.
                        ctl.SelectionStart = Len(ctl.Text)
                    Else
                        ' Non-numeric text in box 0 just moves focus to data_custT1. The next box
                        ' is found by name in customerPA, so every data_custT control must sit
                        ' directly in that panel.
                        i_syori = 0
                        If CType(customerPA.Controls("data_custT" & (index + 1).ToString), TextBox).Enabled Then
                            CType(customerPA.Controls("data_custT" & (index + 1).ToString), TextBox).Focus()
                        End If
                    End If
                End If
            End If
        ElseIf i_syori = 9 Then
            ' Tab is always swallowed. From box 7 it goes nowhere, which ends the Tab chain at the
            ' last box.
            i_syori = 0
            If index <> 7 Then
                If CType(customerPA.Controls("data_custT" & (index + 1).ToString), TextBox).Enabled Then
                    CType(customerPA.Controls("data_custT" & (index + 1).ToString), TextBox).Focus()
                End If
            End If
        End If

        GoTo EventExitSub
ErrHand:
        ' Shows the error text and resets the cursor, then falls through to EventExitSub, which
        ' still applies i_syori.
        MsgBox(ErrorToString)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
EventExitSub:
        ' Setting KeyChar to Chr(0) and Handled to True together suppress the key. A key left
        ' unchanged reaches the control as typed.
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Highlights kakari_yaCO while it has focus. The Leave handler below restores colour 4,
    ''' following the same I_di_continue test as the text boxes.
    ''' </summary>
    Private Sub kakari_yaCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles kakari_yaCO.Enter
        If I_di_continue > 0 Then
            kakari_yaCO.BackColor = Ccu_bg_color(1)
        End If
    End Sub

    Private Sub kakari_yaCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles kakari_yaCO.Leave
        If I_di_continue > 0 Then
            kakari_yaCO.BackColor = Ccu_bg_color(4)
        End If
    End Sub

    ''' <summary>
    ''' Enter and Tab both jump from yakkyokuT to kakari_yaCO. Unlike the other chains, this ignores
    ''' I_di_continue.
    ''' </summary>
    Private Sub yakkyokuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles yakkyokuT.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)

        If i_syori = 13 Then    'ENTER
            i_syori = 0
            If kakari_yaCO.Enabled Then
                kakari_yaCO.Focus()
            End If
        ElseIf i_syori = 9 Then    'TAB
            i_syori = 0
            If kakari_yaCO.Enabled Then
                kakari_yaCO.Focus()
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Also handles yakkyokuT. It restores colour 4 when focus leaves any of these boxes, pairing
    ''' with the highlight given on entry.
    ''' </summary>
    Private Sub data_custT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles yakkyokuT.Leave, data_custT0.Leave, data_custT1.Leave, data_custT2.Leave, data_custT3.Leave, data_custT4.Leave, data_custT5.Leave, data_custT6.Leave, data_custT7.Leave
        Dim ctl As TextBox = CType(sender, TextBox)
        If I_di_continue > 0 Then
            ctl.BackColor = Ccu_bg_color(4)
        End If
    End Sub

    ''' <summary>
    ''' Puts the form into the state that ENABLED_Control_D(2) sets up (Load uses 3), locks the
    ''' customer combo so the chosen record cannot change, and shows the DaMaCuDe1 guide.
    ''' </summary>
    Private Sub deleteB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles deleteB.Click
        ENABLED_Control_D(2)
        cust_nameCO0.Enabled = False
        GuideB7.GuideIndicateGu("DaMaCuDe1", 1)
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. cust_distiT gets "1" when distiRB0 is checked and "2"
    ''' otherwise, so unchecking distiRB0 alone already writes "2".
    ''' </summary>
    Private Sub distiRB0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles distiRB0.CheckedChanged, distiRB1.CheckedChanged
        If distiRB0.Checked = True Then
            cust_distiT.Text = "1"
        Else
            cust_distiT.Text = "2"
        End If
    End Sub

    Private Sub distiRB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles distiRB0.Click, distiRB1.Click
        ' Only in Imode 1 with I_di_continue positive does a click move the cursor. It goes to
        ' insu_noCO when Inenrei_flug is 1 or 2, and to cust_kubunT otherwise.
        If I_di_continue > 0 And Imode = 1 Then
            If Inenrei_flug = 1 Or Inenrei_flug = 2 Then
                If insu_noCO.Enabled Then insu_noCO.Focus()
            ElseIf cust_kubunT.Enabled Then
                cust_kubunT.Focus()
            End If
        End If
    End Sub

    Private Sub CustDataF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '顧客選択項目を開く
        If I_di_continue > 0 Or Bsinkan_flug = False Then Exit Sub
        ' Clearing Bsinkan_flug makes this a one-shot action. Later activations return at the line
        ' above until something sets the flag again.
        Bsinkan_flug = False
        ' IformProp 10 opens the form straight into adding a customer. IformProp 11 opens it into
        ' correcting an existing one.
        If IformProp = 10 Then  '顧客追加
            GuideB7.FormEnabledGuide("CustDataF", False)
            addB_Click(addB, New System.EventArgs())
        ElseIf IformProp = 11 Then
            Dim sBack As String
            ' The patient to correct is the one the main window has in its patient combo.
            sBack = mainF.cons_custCO0.Text
            ' The name is saved in sBack before All_resetDI(1) runs. IN_CustText then loads that
            ' customer through both connections, and both are closed before the update mode
            ' starts.
            All_resetDI(1)
            Dim CNTyouzai As OleDbConnection
            Dim CNDrug As OleDbConnection
            CNTyouzai = OpenNewTyouzaiCON()
            CNDrug = OpenNewDrugCON()
            IN_CustText(CNTyouzai, CNDrug, sBack)
            CloseNewTyouzaiCON(CNTyouzai)
            CloseNewDrugCON(CNDrug)
            GuideB7.FormEnabledGuide("CustDataF", False)
            updateB_Click(addB, New System.EventArgs())
        End If
    End Sub

    Private Sub CustDataF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Keys = e.KeyCode
        ' Dividing KeyData by &H10000 moves the modifier-key bits down into a small integer.
        Dim Shift As Integer = e.KeyData \ &H10000
        ' Bform_key is reset on every key and set to True only on Home.
        Bform_key = False
        Select Case KeyCode
            Case Keys.F1
                KeyCode = 0
                If addB.Enabled Then addB_Click(addB, New System.EventArgs()) '顧客追加
            Case Keys.F2
                KeyCode = 0
                If updateB.Enabled Then updateB_Click(updateB, New System.EventArgs()) '顧客更新
            Case Keys.F3
                KeyCode = 0
                If deleteB.Enabled Then deleteB_Click(deleteB, New System.EventArgs()) '顧客削除 
            Case Keys.F4
                KeyCode = 0
                If okB.Enabled Then okB_Click(okB, New System.EventArgs())
            Case Keys.F5
                KeyCode = 0
                If cancelB.Enabled Then cancelB_Click(cancelB, New System.EventArgs())
            Case Keys.F6
                KeyCode = 0
                If closeB.Enabled Then closeB_Click(closeB, New System.EventArgs())
            Case Keys.Home
                KeyCode = 0
                Bform_key = True
                Focus_Main_DA()
        End Select
        If KeyCode = 0 Then e.Handled = True
    End Sub

    Private Sub CustDataF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHand
        FormInstance = Me

        ' The mutex is named after Application.ProductName. WaitOne(0, False) tries to take it
        ' without waiting, and failure is treated as a second running copy.
        Dim m As New System.Threading.Mutex(False, Application.ProductName)
        If m.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。", MsgBoxStyle.OkOnly)
            GuideB7.FormZolder()
            ' Application.Exit does not end this method, so Load is left here.
            Application.Exit()
            m.Close()
            Exit Sub
        End If
        m.Close()

        Call Frm_Center(Me)

        ColorSet()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Bsize_flug = False
        ' Both customer combos are cleared before SetCustComboDaHy and IN_CustCOSet fill them
        ' through the connection opened next.
        cust_nameCO0.Text = ""  '初期化
        cust_nameCO1.Text = ""  '初期化
        Dim CNTyouzai As OleDbConnection
        CNTyouzai = OpenNewTyouzaiCON()
        SetCustComboDaHy(cust_nameCO0, False, True, Bitti_combo, 1, "", 0)
        RekiHyousiRead()
        IN_CustCOSet(CNTyouzai)
        CloseNewTyouzaiCON(CNTyouzai)

        '履歴表示等の印刷
        If Igrade > 1 Then
            reki_printCH.Visible = True
            reki_printB.Visible = True
            reki_previewB.Visible = True
            localFR.Visible = True
            If Igrade > 3 Then
                tokkiL.Visible = True
                tokkiT.Visible = True
            Else
                tokkiL.Visible = False
                tokkiT.Visible = False
            End If
        Else
            reki_printCH.Visible = False
            reki_printB.Visible = False
            reki_previewB.Visible = False
            localFR.Visible = False
            tokkiL.Visible = False
            tokkiT.Visible = False
        End If

        ' KeyPreview sends keys to the form first, so CustDataF_KeyDown can act on F1 to F6 and
        ' Home whichever control has focus.
        Me.KeyPreview = True

        ' In correction mode (11), the clear and colour reset are skipped, because Activated loads
        ' the chosen customer and switches to update mode.
        If IformProp <> 11 Then
            ENABLED_Control_D(3)
            IN_CustClear()  '患者情報クリア
            IN_CustColor()
        End If

        Dim Crl As Control
        Dim cCol() As Control
        cCol = GetAllControls(Me) '配列に全てのコントロールを格納する関数
        ' Every control loses its TabStop, which leaves field-to-field movement entirely to the
        ' KeyPress handlers. List boxes, combos and grids also get the shared fonts from
        ' indicateFont.
        For Each Crl In cCol
            Crl.TabStop = False
            If TypeOf Crl Is ListBox = True Then
                Crl.Font = indicateFont(int_font.List) '共通コントロールフォント
            ElseIf TypeOf Crl Is ComboBox = True Then
                Crl.Font = indicateFont(int_font.Combo) '共通コントロールフォント
            ElseIf TypeOf Crl Is DataGridView = True Then
                Crl.Font = indicateFont(int_font.DG) '共通コントロールフォント
            End If
        Next Crl
        ' All three size pairs start at the loaded size. Ix/Iy_original_form is the minimum size
        ' ControlResize enforces, Ix/Iy_change_form is the last size accepted at ResizeEnd, and
        ' Ix/Iy_form is the base for the next scale ratio.
        Ix_original_form = Me.Width
        Iy_original_form = Me.Height
        Ix_change_form = Me.Width
        Iy_change_form = Me.Height
        Ix_form = Me.Width
        Iy_form = Me.Height

        ' When Bmain_winsize is set, the form cannot be resized, and the size handlers return at
        ' once.
        If Bmain_winsize = True Then
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
        End If
        GuideB7.GuideIndicateGu("DaMaCu", 1)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ErrHand:
        ' Errors 438 and 393 are skipped silently. Any other error asks the user: Abort closes the
        ' connection and leaves, Retry reruns the failing line, and Ignore continues with the next
        ' line.
        If Err.Number = 438 Or Err.Number = 393 Then
            Resume Next
        End If
        Dim ret As Short = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case ret
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                CloseNewTyouzaiCON(CNTyouzai)
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    Private Sub CustDataF_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Bmain_winsize = True Then Exit Sub
        ' a and b are Static, so they keep the last size acted on between events. Each starts at
        ' 0, so the first event always passes the test below.
        Static a, b As Integer

        ' Changes of 2 pixels or less in both dimensions are ignored.
        If a > Me.Width + 2 Or a < Me.Width - 2 Or b > Me.Height + 2 Or b < Me.Height - 2 Then
            a = Me.Width
            b = Me.Height

            ' And binds tighter than Or, so this is three alternatives: the window is maximized,
            ' it is back at exactly the original size, or it is within 2 pixels of the size
            ' accepted at the last ResizeEnd. For example, with an original size of 800x600,
            ' restoring from maximized to 800x600 matches the second case and rescales.
            If Bmain_winsize = False And Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Or Ix_original_form = Me.Width And Iy_original_form = Me.Height Or Ix_change_form < Me.Width + 3 And Ix_change_form > Me.Width - 3 And Iy_change_form < Me.Height + 3 And Iy_change_form > Me.Height - 3 Then
                ControlResize()
            End If
        End If
    End Sub
    Private Sub CustDataF_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If Bmain_winsize = True Then Exit Sub
        ' This fires when either dimension changed by more than 2 since the last handled size.
        If Ix_change_form > Me.Width + 2 Or Ix_change_form < Me.Width - 2 Or Iy_change_form > Me.Height + 2 Or Iy_change_form < Me.Height - 2 Then
            Ix_change_form = Me.Width
            Iy_change_form = Me.Height
            ControlResize()
        End If
    End Sub

    ''' <summary>
    ''' Scales every control on the form by the ratio between its current size and the size at the
    ''' previous scaling.
    ''' </summary>
    Private Sub ControlResize()
        Dim Ic As Integer
        Dim Ict As Integer
        Dim Ires As Short
        Ires = 0

        On Error GoTo ErrHand
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim Crl As Control
        Dim Ix As Single
        Dim Iy As Single
        With Me
            '拡大時と縮小時とで処理を変える
            If .Width < Ix_original_form Or .Height < Iy_original_form Then  '最小化時の処理
                .Width = Ix_original_form
                .Height = Iy_original_form
                Exit Sub
            End If
            ' Each ratio is measured against the size at the last scaling, and the base is moved
            ' on right away. For example, with Ix_form at 800 and a new width of 1000, Ix is 1.25,
            ' a control at Left 40 moves to 50, and Ix_form becomes 1000.
            Ix = CSng(.Width / Ix_form)
            Ix_form = .Width
            Iy = CSng(.Height / Iy_form)
            Iy_form = .Height

            If Bmain_winsize = False Then
                progressF.Show()
                progressF.indicateP.Left = -progressF.baseP.Width
                progressF.memoL.Text = "ウィンドウサイズ変更中、しばらくお待ちください。"
                Dim cCol1() As Control
                cCol1 = GetAllControls(Me) '配列に全てのコントロールを格納する関数
                ' The first pass only counts the controls, so Ict holds the total that the
                ' progress bar divides by.
                For Each Crl In cCol1
                    Ict += 1
                Next Crl
                ' The form is hidden while controls move, so the user does not watch each step.
                Me.Visible = False
                Dim cCol2() As Control
                cCol2 = GetAllControls(Me) '配列に全てのコントロールを格納する関数
                For Each Crl In cCol2
                    Crl.Left = CInt(Crl.Left * Ix)
                    Crl.Top = CInt(Crl.Top * Iy)
                    Crl.Width = CInt(Crl.Width * Ix)
                    Crl.Height = CInt(Crl.Height * Iy)
                    ' Panels and GroupBoxes keep their font. Other controls get a new font scaled
                    ' by the height ratio and rounded by CInt: size 12 with Iy 1.2 becomes 14.
                    ' Bold text keeps bold; any other style is replaced by the default.
                    If TypeOf Crl Is Panel = False And TypeOf Crl Is GroupBox = False Then
                        If Crl.Font.Style = FontStyle.Bold Then
                            Crl.Font = New System.Drawing.Font(Crl.Font.Name, CInt(Crl.Font.Size * Iy), FontStyle.Bold)
                        Else
                            Crl.Font = New System.Drawing.Font(Crl.Font.Name, CInt(Crl.Font.Size * Iy))
                        End If
                    End If
                    Ic += 1
                    ' indicateP slides from -baseP.Width toward 0 as Ic reaches Ict. With baseP
                    ' 200 wide and 25 of 50 controls done, Left is -100.
                    progressF.indicateP.Left = CInt(-progressF.baseP.Width + progressF.baseP.Width * Ic / Ict)
                    ' DoEvents lets the progress form repaint during the loop.
                    System.Windows.Forms.Application.DoEvents()
                Next Crl
                If My.Forms.m_progressF IsNot Nothing Then
                    progressF.Close()
                End If
            End If
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Visible = True
        Exit Sub

ErrHand:
        If Err.Number = 438 Or Err.Number = 393 Then
            Resume Next
        End If
        ' Errors 383 and 384, like 438 and 393, are passed over so that one control that refuses a
        ' new size or font does not stop the loop.
        If Err.Number = 383 Then    'プロパティを設定できません。これは読み取り専用プロパティです。 でも止まる問題。
            Resume Next
        End If
        If Err.Number = 384 Then    'プロパティを設定できません。これは読み取り専用プロパティです。 でも止まる問題。
            Resume Next
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Ires = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case Ires
            Case MsgBoxResult.Abort
                If My.Forms.m_progressF IsNot Nothing Then
                    progressF.Close()
                End If
                Me.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            ' Any other dialog result, such as closing the box, is treated like Abort, except that
            ' the cursor and form are restored without Exit Sub.
            Case Else
                If My.Forms.m_progressF IsNot Nothing Then
                    progressF.Close()
                End If
                Me.Visible = True
        End Select
    End Sub

    Private Sub CustDataF_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Re-enables the CustDataF guide entry, which Activated disables, and runs
        ' GuideRelationBackGu for the DataMaintenance entries.
        GuideB7.FormEnabledGuide("CustDataF", True)
        GuideB7.GuideRelationBackGu("DataMaintenance", "DataMaintenanceCust", "DataMaintenanceDoctorHospital")


    End Sub

    ''' <summary>
    ''' Home (through KeyDown) sends focus to cust_nameCO0 if it is enabled, and otherwise to
    ''' cust_telT.
    ''' </summary>
    Private Sub Focus_Main_DA()
        If cust_nameCO0.Enabled Then
            cust_nameCO0.Focus()
        ElseIf cust_telT.Enabled Then
            cust_telT.Focus()
        End If
    End Sub


    ''' <summary>
    ''' The highlight and SelCtlTe on entry apply only while I_di_continue is positive.
    ''' lo_gen_T_Leave restores colour 4 under the same condition.
    ''' </summary>
    Private Sub lo_gen_T_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lo_zyukyuT.Enter, lo_futanT.Enter, lo_zyougenT.Enter, gen_NoT.Enter, gen_kinT.Enter, gen_wariT.Enter, lo_moziT.Enter
        Dim ctl As TextBox = CType(sender, TextBox)
        If I_di_continue > 0 Then
            ctl.BackColor = Ccu_bg_color(1)
            SelCtlTe(ctl)
        End If
    End Sub

    Private Sub gen_kinT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gen_kinT.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)

        ' Enter moves from gen_kinT to okB only while I_di_continue is positive; otherwise the
        ' Enter key passes through. Tab wraps back to cust_nameCO0.
        If i_syori = 13 And I_di_continue > 0 Then    'ENTER
            i_syori = 0
            If okB.Enabled Then
                okB.Focus()
            End If
        ElseIf i_syori = 9 Then    'TAB
            i_syori = 0
            If cust_nameCO0.Enabled Then
                cust_nameCO0.Focus()
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub lo_gen_T_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lo_moziT.Leave, lo_zyukyuT.Leave, lo_futanT.Leave, lo_zyougenT.Leave, gen_wariT.Leave, gen_NoT.Leave, gen_kinT.Leave
        Dim ctl As TextBox = CType(sender, TextBox)
        If I_di_continue > 0 Then
            ctl.BackColor = Ccu_bg_color(4)
        End If
    End Sub

    ''' <summary>
    ''' These combos get the entry colour without a selection call, unlike the text boxes above.
    ''' </summary>
    Private Sub lo_gen_CO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lo_NoCO.Enter, lo_kigouCO.Enter, gen_kubunCO.Enter
        Dim ctl As ComboBox = CType(sender, ComboBox)
        If I_di_continue > 0 Then
            ctl.BackColor = Ccu_bg_color(1)
        End If
    End Sub

    Private Sub gen_kubunCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gen_kubunCO.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)

        ' The chain here runs gen_NoT, gen_kubunCO, gen_wariT, gen_kinT, then okB. This handler
        ' covers the gen_kubunCO step.
        If i_syori = 13 And I_di_continue > 0 Then    'ENTER
            i_syori = 0
            If gen_wariT.Enabled Then
                gen_wariT.Focus()
            End If
        ElseIf i_syori = 9 Then    'TAB
            i_syori = 0
            If gen_wariT.Enabled Then
                gen_wariT.Focus()
            End If
        End If

        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub lo_gen_CO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lo_kigouCO.Leave, lo_NoCO.Leave, gen_kubunCO.Leave
        Dim ctl As ComboBox = CType(sender, ComboBox)
        If I_di_continue > 0 Then
            ctl.BackColor = Ccu_bg_color(4)
        End If
    End Sub

    ''' <summary>
    ''' Choosing an item also moves on to gen_wariT, so a mouse choice continues the same chain as
    ''' Enter.
    ''' </summary>
    Private Sub gen_kubunCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gen_kubunCO.SelectionChangeCommitted
        If I_di_continue > 0 Then
            If gen_wariT.Enabled Then
                gen_wariT.Focus()
            End If
        End If
    End Sub

    Private Sub gen_NoT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gen_NoT.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)

        If i_syori = 13 And I_di_continue > 0 Then    'ENTER
            i_syori = 0
            If gen_kubunCO.Enabled Then
                gen_kubunCO.Focus()
            End If
        ElseIf i_syori = 9 Then    'TAB
            i_syori = 0
            If gen_kubunCO.Enabled Then
                gen_kubunCO.Focus()
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub gen_wariT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gen_wariT.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)

        If i_syori = 13 And I_di_continue > 0 Then    'ENTER
            i_syori = 0
            If gen_kinT.Enabled Then
                gen_kinT.Focus()
            End If
        ElseIf i_syori = 9 Then    'TAB
            i_syori = 0
            If gen_kinT.Enabled Then
                gen_kinT.Focus()
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub genmenB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles genmenB.Click
        ' custFR6 is made visible before GENMEN_Change is called.
        custFR6.Visible = True 'GENMEN_Change()内で制御
        GENMEN_Change()
    End Sub

    ''' <summary>
    ''' An empty combo opens its list as soon as it gains focus. A combo that already has text stays
    ''' closed.
    ''' </summary>
    Private Sub INdata1CO0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles INdata3CO1.GotFocus, INdata1CO4.GotFocus, INdata2CO1.GotFocus, INdata1CO2.GotFocus, INdata1CO1.GotFocus, INdata1CO0.GotFocus, INdata3CO0.GotFocus, INdata2CO0.GotFocus, INdata1CO3.GotFocus, INdata9CO.GotFocus, INdata8CO.GotFocus, INdata7CO.GotFocus, INdata6CO.GotFocus, INdata5CO.GotFocus, INdata4CO.GotFocus
        Dim ctl As ComboBox = CType(sender, ComboBox)
        If Len(ctl.Text) > 0 Then Exit Sub
        ctl.DroppedDown = True
    End Sub

    Private Sub INdata1CO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles INdata1CO0.KeyPress, INdata1CO1.KeyPress, INdata1CO2.KeyPress, INdata1CO3.KeyPress, INdata1CO4.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)
        Dim ctl As ComboBox = CType(sender, ComboBox)
        ' "INdata1CO" is 9 characters, so the index is taken from the 10th character on:
        ' INdata1CO3 gives 3.
        Dim index As Short = CShort(Mid(ctl.Name, 10))
        ' Enter is swallowed and focus does not move. Tab moves focus but is not marked handled,
        ' since i_syori stays 9.
        If i_syori = 13 Then
            i_syori = 0
        ElseIf i_syori = 9 Then
            ' Tab from the last combo of this group continues to INdata2CO0. Any other index goes
            ' to the next INdata1CO in customerPA.
            If index = 4 Then
                If INdata2CO0.Enabled Then
                    INdata2CO0.Focus()
                End If
            Else
                If CType(customerPA.Controls("INdata1CO" & (index + 1).ToString), ComboBox).Enabled Then
                    CType(customerPA.Controls("INdata1CO" & (index + 1).ToString), ComboBox).Focus()
                End If
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub INdata1CO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles INdata1CO0.SelectionChangeCommitted, INdata1CO1.SelectionChangeCommitted, INdata1CO2.SelectionChangeCommitted, INdata1CO3.SelectionChangeCommitted, INdata1CO4.SelectionChangeCommitted
        Dim CO As ComboBox = CType(sender, ComboBox)
        Dim index As Short = CShort(Mid(CO.Name, 10))
        If CO.SelectedIndex < 0 Then Exit Sub
        ' Sin_data is replaced by ConvCustDataInsu's return value. The second argument is index +
        ' 1, so this group passes positions 1 to 5 with group number 1.
        Sin_data = InsuB.ConvCustDataInsu(CO.Items(CO.SelectedIndex), index + 1, 1, 1, Sin_data)
        If index = 4 Then
            If INdata2CO0.Enabled Then
                INdata2CO0.Focus()
            End If
        Else
            If CType(customerPA.Controls("INdata1CO" & (index + 1).ToString), ComboBox).Enabled Then
                CType(customerPA.Controls("INdata1CO" & (index + 1).ToString), ComboBox).Focus()
            End If
        End If
    End Sub

    Private Sub INdata2CO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles INdata2CO0.KeyPress, INdata2CO1.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)
        Dim CO As ComboBox = CType(sender, ComboBox)
        If i_syori = 13 Then
            i_syori = 0
        ElseIf i_syori = 9 Then
            ' Tab goes from INdata2CO0 to INdata2CO1 and then to INdata3CO0. Enter is swallowed
            ' with no move.
            If CO.Name = "INdata2CO0" Then
                If INdata2CO1.Enabled Then
                    INdata2CO1.Focus()
                End If
            Else
                If INdata3CO0.Enabled Then
                    INdata3CO0.Focus()
                End If
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub INdata2CO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles INdata2CO0.SelectionChangeCommitted, INdata2CO1.SelectionChangeCommitted
        Dim CO As ComboBox = CType(sender, ComboBox)
        Dim index As Short = CShort(Mid(CO.Name, 10))
        If CO.SelectedIndex < 0 Then Exit Sub
        ' Offsetting by 6 gives positions 6 and 7 for group 2, following group 1's 1 to 5. For
        ' example, INdata2CO1 passes 7.
        Sin_data = InsuB.ConvCustDataInsu(CO.Items(CO.SelectedIndex), index + 6, 1, 2, Sin_data)
        If CO.Name = "INdata2CO0" Then
            If INdata2CO1.Enabled Then
                INdata2CO1.Focus()
            End If
        Else
            If INdata3CO0.Enabled Then
                INdata3CO0.Focus()
            End If
        End If
    End Sub

    Private Sub INdata3CO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles INdata3CO0.KeyPress, INdata3CO1.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)
        Dim CO As ComboBox = CType(sender, ComboBox)
        If i_syori = 13 Then
            i_syori = 0
        ElseIf i_syori = 9 Then
            ' Tab goes from INdata3CO0 to INdata3CO1 and then on to INdata4CO.
            If CO.Name = "INdata3CO0" Then
                If INdata3CO1.Enabled Then
                    INdata3CO1.Focus()
                End If
            Else
                If INdata4CO.Enabled Then
                    INdata4CO.Focus()
                End If
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub INdata3CO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles INdata3CO0.SelectionChangeCommitted, INdata3CO1.SelectionChangeCommitted
        Dim CO As ComboBox = CType(sender, ComboBox)
        Dim index As Short = CShort(Mid(CO.Name, 10))
        If CO.SelectedIndex < 0 Then Exit Sub
        ' Offsetting by 8 gives positions 8 and 9 for group 3, so the three groups together cover
        ' 1 to 9.
        Sin_data = InsuB.ConvCustDataInsu(CO.Items(CO.SelectedIndex), index + 8, 1, 3, Sin_data)
        If CO.Name = "INdata3CO0" Then
            If INdata3CO1.Enabled Then
                INdata3CO1.Focus()
            End If
        Else
            If INdata4CO.Enabled Then
                INdata4CO.Focus()
            End If
        End If
    End Sub

    Private Sub insu_futanT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insu_futanT.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)

        ' Enter (only while I_di_continue is positive) and Tab both move from insu_futanT to
        ' pub1_NoCO.
        If i_syori = 13 And I_di_continue > 0 Then    'ENTER
            i_syori = 0
            If pub1_NoCO.Enabled Then
                pub1_NoCO.Focus()
            End If
        ElseIf i_syori = 9 Then    'TAB
            i_syori = 0
            If pub1_NoCO.Enabled Then
                pub1_NoCO.Focus()
            End If
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On entry, these combos get the highlight colour and SelCtlCo, only while I_di_continue is
    ''' positive.
    ''' </summary>
    Private Sub insu_pub_CO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub2_NoCO.Enter, insu_kigouCO.Enter, pub3_NoCO.Enter, pub4_NoCO.Enter, pub1_NoCO.Enter
        Dim ctl As ComboBox = CType(sender, ComboBox)
        If I_di_continue > 0 Then
            ctl.BackColor = Ccu_bg_color(1)
            SelCtlCo(ctl)
        End If
    End Sub

    Private Sub insu_kigouCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insu_kigouCO.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)

        ' Enter is always swallowed here, but it moves to insu_bangouT only when I_di_continue is
        ' positive. Tab moves there regardless.
        If i_syori = 13 Then    'ENTER
            i_syori = 0
            If insu_bangouT.Enabled And I_di_continue > 0 Then
                insu_bangouT.Focus()
            End If
        ElseIf i_syori = 9 Then    'TAB
            i_syori = 0
            If insu_bangouT.Enabled Then
                insu_bangouT.Focus()
            End If
        End If

        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub insu_kigouCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles insu_kigouCO.SelectionChangeCommitted
        ' A committed choice moves on to insu_bangouT and shows the DaMaCuIn8 guide, only while
        ' I_di_continue is positive.
        If insu_bangouT.Enabled And I_di_continue > 0 Then
            insu_bangouT.Focus()
            GuideB7.GuideIndicateGu("DaMaCuIn8", 1)
        End If
    End Sub

    Private Sub insu_noCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles insu_noCO.Enter
        If I_di_continue > 0 Then
            insu_noCO.BackColor = Ccu_bg_color(1)
            GuideB7.GuideIndicateGu("DaMaCuIn7", 1)
        End If
        ' A 4-character value starting with "39" gets the caret at its end with nothing selected,
        ' so typing adds to it. A 6- or 8-character value is handed to SelCtlCo. Other lengths are
        ' left as they are.
        If Len(insu_noCO.Text) = 4 And Strings.Left(insu_noCO.Text, 2) = "39" Then
            insu_noCO.SelectionStart = 4
            insu_noCO.SelectionLength = 0
        ElseIf Len(insu_noCO.Text) = 6 Or Len(insu_noCO.Text) = 8 Then
            SelCtlCo(insu_noCO)
        End If
        insu_noCO.Focus()
    End Sub

    Private Sub insu_noCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insu_noCO.KeyPress
        Dim i_syori As Integer = Asc(e.KeyChar)
        ' Enter looks up the typed text through ClickInsuNoCO on a connection opened and closed
        ' just for this call. Tab jumps to insu_kigouCO without checking Enabled.
        If i_syori = 13 Then
            i_syori = 0
            Dim CNTyouzai As System.Data.OleDb.OleDbConnection
            CNTyouzai = OpenNewTyouzaiCON()
            ClickInsuNoCO(CNTyouzai, insu_noCO.Text)
            CloseNewTyouzaiCON(CNTyouzai)
        ElseIf i_syori = 9 Then
            i_syori = 0
            insu_kigouCO.Focus()
        End If
        e.KeyChar = Chr(i_syori)
        If i_syori = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub insu_noCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles insu_noCO.SelectionChangeCommitted
        Dim CNTyouzai As System.Data.OleDb.OleDbConnection
        CNTyouzai = OpenNewTyouzaiCON()
        ' A committed selection does the same lookup as Enter, but passes the selected list item
        ' instead of the typed text.
        ClickInsuNoCO(CNTyouzai, insu_noCO.Items(insu_noCO.SelectedIndex))
        CloseNewTyouzaiCON(CNTyouzai)
    End Sub


End Class
