' Handles keyboard entry and lookup for the doctor and hospital fields of a maintenance form; the
' department fields are only recoloured or enabled here. Enter (13) and Tab (9) in a box are
' swallowed, and focus moves to the next field, with Enter also checking or converting what was
' typed. State shared across handlers: I_di_continue (an edit is in progress), Imode, Isubject,
' the key values SdoctCD_ID, ShospCD_tel and IdepaCD_ID, Skatakana (a pending reading that name
' boxes add to their furigana box), and Bup_down (set after arrow keys). Load fills the colours
' and lists first, and the hospital search then flows from hospitalCO0 into hospitalCO1 and
' through ClickDoctHospCO.
Option Explicit On 
Imports System.Data.OleDb
'------------------------------------------------------------------------------------------------------------
Partial Public Class DoctDataF
    Inherits System.Windows.Forms.Form

    '変数宣言

    Private Sub doct_nameT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles doct_nameT.KeyPress
        ' Ac carries the key code; setting it to 0 both blanks the character and marks it handled
        ' at the end, so a used Enter or Tab never reaches the text box.
        Dim Ac As Integer = Asc(e.KeyChar)
        ' Enter on an empty name matches no branch, keeps Ac at 13 and passes through unhandled.
        If Ac = 13 And doct_nameT.Text <> "" Then
            Ac = 0
            If I_di_continue <> 0 Then
                ' A non-empty Skatakana is a reading from the last TextChanged that has not been
                ' used yet, so the first Enter only appends it to the furigana and a second Enter
                ' does the check and focus move.
                If Skatakana = "" Then
                    '2009/7/24
                    If Len(Trim(doct_nameT.Text)) > 2 And InStr(doct_nameT.Text, " ") = 0 And InStr(doct_nameT.Text, "　") = 0 Then
                        MsgBox("医師名は、苗字と名前の間にスペースを入れてください。")
                        Bdoct_nameT = True
                        doct_nameT.Focus()
                    ElseIf doct_furiganaT.Enabled Then
                        doct_furiganaT.Focus()
                    End If

                Else
                    ' The reading is appended rather than assigned, so readings from successive
                    ' inputs build up in the furigana box.
                    doct_furiganaT.Text = doct_furiganaT.Text & Skatakana
                    Skatakana = ""
                End If
            End If
        ElseIf Ac = 9 Then
            Ac = 0
            If doct_furiganaT.Enabled Then doct_furiganaT.Focus()
        End If
        e.KeyChar = Chr(Ac)
        If Ac = 0 Then e.Handled = True
    End Sub
    Private Sub doct_nameT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles doct_nameT.TextChanged
        If doct_nameT.Text <> "" Then
            ' Each change asks Usefle.StrKatakana for a reading through the box's window handle;
            ' clearing the name also clears the furigana.
            Skatakana = Usefle.StrKatakana(doct_nameT.Handle.ToInt32)
        Else
            Skatakana = ""
            doct_furiganaT.Text = ""
        End If
    End Sub
    Private Sub DoctDataF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs only when no edit is in progress and Bsinkan_flug is set; the flag is cleared
        ' before the add starts, so later activations do nothing.
        If I_di_continue > 0 Or mainB.Bsinkan_flug = False Then Exit Sub
        mainB.Bsinkan_flug = False
        ' With IformProp 20 the guide for this form is disabled and an add begins as if addB had
        ' been clicked.
        If mainB.IformProp = 20 Then
            GuideB7.FormEnabledGuide("DoctDataF", False)
            addB_Click(addB, New System.EventArgs)
        End If
    End Sub
    Private Sub DoctDataF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Kc As Keys = e.KeyCode
        ' Dividing KeyData by &H10000 moves the modifier bits into the low bits, so Shift+F1 gives
        ' 1.
        Dim Shift As Integer = e.KeyData \ &H10000
        ' F1 to F6 run the add, update, delete, OK, cancel and close handlers only when the
        ' matching button is enabled, so a shortcut keeps the button's state; KeyPreview set in
        ' Load lets the form see these keys first.
        Select Case Kc
            Case Keys.F1
                Kc = Keys.None
                If addB.Enabled = True Then addB_Click(addB, New System.EventArgs)
            Case Keys.F2
                Kc = Keys.None
                If updateB.Enabled = True Then updateB_Click(updateB, New System.EventArgs)
            Case Keys.F3
                Kc = Keys.None
                If deleteB.Enabled = True Then deleteB_Click(deleteB, New System.EventArgs)
            Case Keys.F4
                Kc = Keys.None
                If okB.Enabled = True Then okB_Click(okB, New System.EventArgs)
            Case Keys.F5
                Kc = Keys.None
                If cancelB.Enabled = True Then cancelB_Click(cancelB, New System.EventArgs)
            Case Keys.F6
                Kc = Keys.None
                If closeB.Enabled = True Then closeB_Click(closeB, New System.EventArgs)
            Case Keys.Home
                Kc = Keys.None
                Focus_Main_DA()
        End Select
        ' Mapped keys are swallowed even when their button was disabled and nothing ran.
        If Kc = Keys.None Then e.Handled = True
    End Sub
    Private Sub DoctDataF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo DT_set_Err
        FormInstance = Me
        Dim alls() As Control
        ' WaitOne with a zero timeout tests the named mutex without waiting; if it cannot be
        ' taken, the guides are closed and the application exits.
        Dim mutex As Threading.Mutex = New Threading.Mutex(False, Application.ProductName)
        If mutex.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            mutex.Close()
            Application.Exit()
            Exit Sub
        End If
        mutex.Close()

        Dim i As Integer
        Dim ret As Short

        'フォームセンタリング処理
        Usefle.Frm_Center(Me)
        '文字色設定
        ColorSet()

        Cursor.Current = Cursors.WaitCursor
        ' Combo texts are blanked before filling so no stale selection shows.
        doctorCO0.Text = ""
        hospitalCO0.Text = ""
        departmentCO0.Text = ""
        '医師・医療機関・診療科目設定
        DataHyouziB.SetDoctComboDaHy(doctorCO0, True, True, InsuB.Bitti_combo, False, 1, "", "")
        DataHyouziB.SetHospComboDaHy(hospitalCO0, True, InsuB.Bitti_combo, 1, "")
        DataHyouziB.SetKamokuComboDaHy(departmentCO0, True)

        '医療機関 住所　県名　設定
        With hosp_kenCO
            .Items.Clear()
            ' Prefectures are indices 1 to 47. The default comes from Val of PrivateB7.C_ken, so a
            ' non-numeric setting yields index 0.
            For i = 1 To 47
                .Items.Add(ReseB.Stodoufuken(i))
            Next i
            .Text = ReseB.Stodoufuken(CInt(Val(PrivateB7.C_ken)))
        End With
        '医療機関 点数　設定
        With hosp_tenCO
            .Items.Clear()
            ' Points options are indices 0 to 3, and the first is the default.
            For i = 0 To 3
                .Items.Add(ReseB.Sho_tensuu(i))
            Next i
            .Text = ReseB.Sho_tensuu(0)
        End With

        ' Resetting and enabling happen after the lists are filled, so they act on populated
        ' combos.
        All_resetDI(0)
        ENABLED_Control_D(3)
        Me.KeyPreview = True

        'テキストボックス等のフォント設定
        On Error GoTo DT_set_Err
        Dim tx_ctl As Control
        '関数を使って、ALLのコントロールを取得     'alls 配列  
        alls = mainB.GetAllControls(Me)
        For Each tx_ctl In alls
            tx_ctl.TabStop = False 'タブキーでリストやコンボ、ボタンにカーソルが来た時に、半角モードになったり、文字選択されると困る。
            If TypeOf (tx_ctl) Is System.Windows.Forms.ListBox Then
                ' List boxes, combos and grids get fonts 0, 1 and 2 of DataHyouziB.indicateFont;
                ' other controls keep theirs.
                tx_ctl.Font = DataHyouziB.indicateFont(0)
            ElseIf TypeOf (tx_ctl) Is System.Windows.Forms.ComboBox Then
                tx_ctl.Font = DataHyouziB.indicateFont(1)
            ElseIf TypeOf (tx_ctl) Is System.Windows.Forms.DataGridView Then
                tx_ctl.Font = DataHyouziB.indicateFont(2)
            End If
        Next
        '----------------------------------------
        GuideB7.GuideIndicateGu("DaMaDoHo", 1)
        Cursor.Current = Cursors.Default
        Exit Sub
        ''''------------------------------------------------------------------------------
DT_set_Err:
        ' Errors 438 and 393 skip the failing statement with no prompt. Any other error offers
        ' Retry, which reruns the statement, Ignore, which skips it, or Abort, which leaves Load
        ' with the cursor restored.
        If Err.Number = 438 Or Err.Number = 393 Then Resume Next
        ret = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        If ret = MsgBoxResult.Retry Then
            Resume
        ElseIf ret = MsgBoxResult.Abort Then
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf ret = MsgBoxResult.Ignore Then
            Resume Next
        End If
    End Sub
    Private Sub DoctDataF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Re-enables the guide that Activated disabled before an automatic add, then restores the
        ' guide relation for this screen.
        GuideB7.FormEnabledGuide("DoctDataF", True)
        GuideB7.GuideRelationBackGu("DataMaintenance", "DataMaintenanceCust", "DataMaintenanceDoctorHospital")

    End Sub
    Private Sub Focus_Main_DA()
        ' The doctor combo is preferred, then the doctor ID box; if both are disabled, focus stays
        ' where it is.
        If doctorCO0.Enabled Then
            doctorCO0.Focus()
        ElseIf doct_idT.Enabled Then
            doct_idT.Focus()
        End If
    End Sub
    Private Sub hosp_T_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hosp_nameT.Enter, hosp_furiganaT.Enter, hosp_codeT.Enter, hosp_telIDT.Enter, hosp_addT.Enter
        Dim objT As TextBox
        objT = CType(sender, TextBox)
        ' Only while editing: every group is reset to its colour 0, and then the entered box alone
        ' is highlighted with colour 1.
        If I_di_continue > 0 Then
            IN_DoctColor()
            IN_HospColor()
            IN_DepaColor()
            objT.BackColor = Cho_bg_color(1)
            If objT.Name = "hosp_nameT" Then
                ' In add mode (Imode 1), entering the hospital name enables hospitalCO0. Skatakana
                ' is cleared so that a reading left from another box is not appended here.
                If Imode = 1 Then hospitalCO0.Enabled = True
                GuideB7.GuideIndicateGu("DaMaDoHoIn2", 1)
                Skatakana = ""
            ElseIf objT.Name = "hosp_telIDT" Then
                GuideB7.GuideIndicateGu("DaMaDoHoIn3", 1)
            ElseIf objT.Name = "doct_nameT" Then
                GuideB7.GuideIndicateGu("DaMaDoHoIn4", 1)
                Skatakana = ""
            End If
            ' Usefle.SelCtlTe is applied to the entered box last, after colours and guide are set.
            Usefle.SelCtlTe(objT)
        End If
    End Sub
    Private Sub hosp_furiganaT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles hosp_furiganaT.KeyPress
        Dim Ac As Integer = Asc(e.KeyChar)
        If Ac = 13 Then
            Ac = 0
            ' Any nonzero I_di_continue counts here, while other handlers test for a value above
            ' 0.
            If I_di_continue Then
                If hosp_telIDT.Enabled Then hosp_telIDT.Focus()
            End If
        ElseIf Ac = 9 Then
            Ac = 0
            If hosp_telIDT.Enabled Then hosp_telIDT.Focus()
        End If
        e.KeyChar = Chr(Ac)
        If Ac = 0 Then e.Handled = True
    End Sub
    Private Sub hosp_showB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hosp_showB.Click
        ' hospitalCO0 shares a place in the z-order with hospitalCO1, which the search raises to
        ' show matches; this puts the search combo back on top.
        hospitalCO0.BringToFront()
    End Sub
    Private Sub hosp_telIDT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles hosp_telIDT.KeyPress
        Dim Ac As Integer = Asc(e.KeyChar)
        If Ac = 13 Then
            Ac = 0
            If I_di_continue Then
                Dim Stmp As String = Trim(hosp_telIDT.Text)
                hosp_telIDT.Text = ""
                ' Hyphens are stripped by appending each part before a "-", so "03-1234-5678"
                ' becomes "0312345678".
                Do While Stmp <> ""
                    If InStr(Stmp, "-") > 0 Then
                        hosp_telIDT.Text = hosp_telIDT.Text & Microsoft.VisualBasic.Left(Stmp, InStr(Stmp, "-") - 1)
                        Stmp = Mid(Stmp, InStr(Stmp, "-") + 1)
                    Else
                        hosp_telIDT.Text = hosp_telIDT.Text & Stmp
                        Stmp = ""
                        Exit Do
                    End If
                Loop

                Stmp = Trim(hosp_telIDT.Text)
                ' An empty result also fails IsNumeric, so a blank phone field shows the message
                ' and keeps focus.
                If IsNumeric(Stmp) = False Then
                    Cursor.Current = Cursors.Default
                    MsgBox("電話番号は、｢-｣記号と数字のみを使用して下さい。")
                    If hosp_telIDT.Enabled Then hosp_telIDT.Focus()
                ElseIf hosp_addT.Enabled Then
                    hosp_addT.Focus()
                End If
            End If
        ElseIf Ac = 9 Then
            Ac = 0
            If hosp_addT.Enabled Then hosp_addT.Focus()
        End If
        e.KeyChar = Chr(Ac)
        If Ac = 0 Then e.Handled = True
    End Sub
    Private Sub hospitalCO_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hospitalCO0.Enter, hospitalCO1.Enter
        Dim objCo As ComboBox = CType(sender, ComboBox)
        Usefle.SelCtlCo(objCo)
    End Sub
    Private Sub hospitalCO0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles hospitalCO0.KeyDown, hospitalCO1.KeyDown
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' Arrow keys clear Bup_down, so the SelectionChangeCommitted that browsing fires is
            ' ignored once instead of loading data.
            Bup_down = False
        End If
    End Sub
    Private Sub hospitalCO_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles hospitalCO0.KeyPress, hospitalCO1.KeyPress
        Dim objCo As ComboBox = CType(sender, ComboBox)
        Dim Ac As Integer = Asc(e.KeyChar)
        If Ac = 13 Then
            Ac = 0
            ' The search mode follows the text after ChrCndA: numeric text uses mode 2, text whose
            ' KanaChoice result has the same length uses mode 4 after ChrCndK, and anything else
            ' uses mode 5.
            Dim Ssearch As String = Usefle.ChrCndA(Trim(objCo.Text))
            If IsNumeric(Ssearch) Then
                DataHyouziB.SetHospComboDaHy(hospitalCO1, True, InsuB.Bitti_combo, 2, Ssearch)
            ElseIf Len(Usefle.KanaChoice(Ssearch)) = Len(Ssearch) Then
                Ssearch = Usefle.ChrCndK(Ssearch)
                DataHyouziB.SetHospComboDaHy(hospitalCO1, True, InsuB.Bitti_combo, 4, Ssearch)
            Else
                DataHyouziB.SetHospComboDaHy(hospitalCO1, True, InsuB.Bitti_combo, 5, Ssearch)
            End If
            ' No match writes a not-found text into hospitalCO0. One match is committed at once
            ' through the selection handler, and several raise hospitalCO1 so the user can choose.
            If hospitalCO1.Items.Count = 0 Then
                hospitalCO0.Text = "該当医療機関なし"
                hospitalCO0.Focus()
            ElseIf hospitalCO1.Items.Count = 1 Then
                hospitalCO0.Text = CStr(hospitalCO1.Items.Item(0))
                hospitalCO_SelectionChangeCommitted(hospitalCO0, New System.EventArgs)
            ElseIf hospitalCO1.Items.Count > 1 Then
                hospitalCO0.Text = ""
                hospitalCO1.BringToFront()
                hospitalCO1.Focus()
            End If
        ElseIf Ac = 9 Then
            Ac = 0
            If hosp_nameT.Enabled Then hosp_nameT.Focus()
        End If
        e.KeyChar = Chr(Ac)
        If Ac = 0 Then e.Handled = True
    End Sub
    Private Sub hospitalCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospitalCO0.SelectionChangeCommitted, hospitalCO1.SelectionChangeCommitted
        Dim objCo As ComboBox = CType(sender, ComboBox)

        ' A commit right after an arrow key only resets the flag; otherwise a fresh connection is
        ' opened for ClickDoctHospCO and closed afterwards.
        If Bup_down = True Then
            Dim jo_DH_CON As OleDbConnection
            jo_DH_CON = mainB.OpenNewTyouzaiCON

            ClickDoctHospCO(jo_DH_CON, objCo)
            mainB.CloseNewTyouzaiCON(jo_DH_CON)
        Else
            Bup_down = True
        End If
    End Sub
    Private Sub ClickDoctHospCO(ByRef yr_cdhcCON As OleDbConnection, ByRef objCO As ComboBox)
        On Error GoTo DH_co_syori_Err
        Dim ret As Short
        Cursor.Current = Cursors.WaitCursor
        ' Isubject 2 marks the hospital as the current subject for UpdateStart.
        Isubject = 2
        ' Outside editing, an empty hospitalCO1 means the display is fully reset, and the doctor
        ' and department match lists are cleared and hidden behind their search combos.
        If hospitalCO1.Items.Count < 1 And I_di_continue < 1 Then
            All_resetDI(1)
            doctorCO1.Items.Clear()
            departmentCO1.Items.Clear()
            doctorCO0.BringToFront()
            departmentCO0.BringToFront()
        End If
        If I_di_continue < 1 Then
            ' Outside editing, mode 2 fills the doctor, hospital and department lists for the
            ' chosen hospital name, and the resulting keys are copied into the form state before
            ' display.
            DataHyouziB.SetDHDComboDaHy(yr_cdhcCON, doctorCO1, hospitalCO1, departmentCO1, True, 2, CStr(objCO.Items.Item(objCO.SelectedIndex)))
            SdoctCD_ID = DBin_outB.SdoctS_ID
            ShospCD_tel = DBin_outB.ShospS_tel
            IdepaCD_ID = DBin_outB.IdepaS_ID
            IN_dhdHyouzi(yr_cdhcCON)
        Else
            Dim DH_DR As OleDbDataReader = Nothing
            Dim i As Integer = 0
            ' While editing, only the hospital record is read, so the doctor and department fields
            ' being edited stay untouched.
            DBin_outB.AcquDHDsDataInOut(yr_cdhcCON, DH_DR, i, True, "", CStr(objCO.Items.Item(objCO.SelectedIndex)), "", 2, 0, 0)

            ShospCD_tel = DBin_outB.ShospS_tel
            ' The reader comes back through the ByRef argument and may be Nothing, hence the guard
            ' before closing.
            If DH_DR IsNot Nothing AndAlso Not DH_DR.IsClosed Then DH_DR.Close()
            IN_HospHyouzi()
            hospitalCO0.Text = DBin_outB.ShospS_name
        End If
        ' A second list is raised only when it holds more than one entry; hospitalCO1 is then
        ' emptied, since the choice is done.
        If doctorCO1.Items.Count > 1 Then doctorCO1.BringToFront()
        If departmentCO1.Items.Count > 1 Then departmentCO1.BringToFront()
        hospitalCO1.Items.Clear()
        ' While editing, update mode (Imode 0) sends focus to the current subject's box through
        ' UpdateStart, and add mode moves on to the department combo.
        If I_di_continue = 1 And Imode = 0 Then
            UpdateStart()
        ElseIf I_di_continue = 1 And Imode = 1 Then
            If departmentCO0.Enabled Then departmentCO0.Focus()
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
        ''''---------------------------------------------------------
DH_co_syori_Err:
        ' Unlike Load, no error code is skipped silently here; every error prompts.
        ret = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        If ret = MsgBoxResult.Retry Then
            Resume
        ElseIf ret = MsgBoxResult.Abort Then
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf ret = MsgBoxResult.Ignore Then
            Resume Next
        End If
    End Sub
    Private Sub hosp_nameT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles hosp_nameT.KeyPress
        Dim Ac As Integer = Asc(e.KeyChar)
        On Error GoTo Hi_syoho_Err
        If Ac = 13 Then
            Ac = 0
            If I_di_continue Then
                If hosp_nameT.Text <> "" Then
                    If Skatakana = "" Then
                        Dim R_CON As OleDbConnection
                        R_CON = mainB.OpenNewTyouzaiCON
                        If Imode = 1 Then
                            ' Only in add mode is the trimmed name checked against HO_medical in
                            ' the hospitals table; on a duplicate the connection is closed first
                            ' and focus stays in the name box.
                            If UsefulDB.SameData(R_CON, "hospitals", "HO_medical", Trim(hosp_nameT.Text)) Then
                                mainB.CloseNewTyouzaiCON(R_CON)
                                MsgBox("「hospitals」テーブルに同名の病院がありました。_の後ろに地区などの最初の文字を入れてください。")
                                If hosp_nameT.Enabled Then hosp_nameT.Focus()
                                GoTo Hi_syoho_End
                            End If
                        End If
                        ' The connection is opened in every mode but checked only in add mode, so
                        ' it is closed here on the normal path.
                        mainB.CloseNewTyouzaiCON(R_CON)
                        If hosp_furiganaT.Enabled Then hosp_furiganaT.Focus()
                    Else
                        hosp_furiganaT.Text = hosp_furiganaT.Text & Skatakana
                        Skatakana = ""
                    End If
                End If
            End If
        ElseIf Ac = 9 Then
            Ac = 0
            If hosp_furiganaT.Enabled Then hosp_furiganaT.Focus()
        End If
        ' Jumps over the error handler. The handler itself falls into the end block, so Ac is
        ' still applied after an error.
        GoTo Hi_syoho_End
Hi_syoho_Err:
        MsgBox(ErrorToString())
        Cursor.Current = Cursors.Default
Hi_syoho_End:
        e.KeyChar = Chr(Ac)
        If Ac = 0 Then e.Handled = True
    End Sub
    Private Sub hosp_nameT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hosp_nameT.TextChanged
        If hosp_nameT.Text <> "" Then
            ' Works like doct_nameT_TextChanged, feeding the hospital furigana.
            Skatakana = Usefle.StrKatakana(hosp_nameT.Handle.ToInt32)
        Else
            Skatakana = ""
            hosp_furiganaT.Text = ""
        End If
    End Sub
    Private Sub hosp_addT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles hosp_addT.KeyPress
        Dim AC As Integer = Asc(e.KeyChar)
        On Error GoTo Hi_syoho_Err
        If AC = 13 Then
            AC = 0
            If I_di_continue Then
                ' Text that is numeric after ChrCndA and StrPartCrea with "-" is replaced by the
                ' result of InsuB.ConvAddYubinInsu from address.mdb. The caret goes to the end so
                ' typing can continue, and an empty result keeps focus here.
                If IsNumeric(Usefle.StrPartCrea(Usefle.ChrCndA(hosp_addT.Text), "-")) = True Then
                    hosp_addT.Text = InsuB.ConvAddYubinInsu(mainB.SinfoDir & "\TaData\address.mdb", Trim(hosp_addT.Text))
                    If Len(hosp_addT.Text) > 0 Then
                        hosp_addT.SelectionStart = Len(hosp_addT.Text)
                    Else
                        hosp_addT.Focus()
                    End If
                Else
                    ' Non-numeric text leaves the address as typed and moves on to the hospital
                    ' code.
                    If hosp_codeT.Enabled Then hosp_codeT.Focus()
                End If
            End If
        ElseIf AC = 9 Then
            AC = 0
            If hosp_codeT.Enabled Then hosp_codeT.Focus()
        End If
        GoTo Hi_syoho_End
Hi_syoho_Err:
        MsgBox(ErrorToString())
        Cursor.Current = Cursors.Default
Hi_syoho_End:
        e.KeyChar = Chr(AC)
        If AC = 0 Then e.Handled = True
    End Sub
    Private Sub IN_DoctColor()
        ' Colour 0 is each group's resting background; colour 1 marks the box being edited.
        doct_idT.BackColor = Cdo_bg_color(0)
        doct_nameT.BackColor = Cdo_bg_color(0)
        doct_furiganaT.BackColor = Cdo_bg_color(0)
    End Sub
    Private Sub IN_HospColor()
        hosp_telIDT.BackColor = Cho_bg_color(0)
        hosp_nameT.BackColor = Cho_bg_color(0)
        hosp_furiganaT.BackColor = Cho_bg_color(0)
        hosp_addT.BackColor = Cho_bg_color(0)
        hosp_kenCO.BackColor = Cho_bg_color(0)
        hosp_tenCO.BackColor = Cho_bg_color(0)
        hosp_codeT.BackColor = Cho_bg_color(0)
    End Sub
    Private Sub IN_DepaColor()
        depa_nameT.BackColor = Cde_bg_color(0)
        depa_furiganaT.BackColor = Cde_bg_color(0)
        depa_noT.BackColor = Cde_bg_color(0)
    End Sub
    Private Sub ENABLED_Doct(ByVal Bflug As Boolean)
        ' The three group toggles each switch only the text boxes and combos of their own group.
        doct_idT.Enabled = Bflug
        doct_nameT.Enabled = Bflug
        doct_furiganaT.Enabled = Bflug
    End Sub
    Private Sub ENABLED_Hosp(ByVal Bflug As Boolean)
        hosp_telIDT.Enabled = Bflug
        hosp_nameT.Enabled = Bflug
        hosp_furiganaT.Enabled = Bflug
        hosp_addT.Enabled = Bflug
        hosp_kenCO.Enabled = Bflug
        hosp_tenCO.Enabled = Bflug
        hosp_codeT.Enabled = Bflug
    End Sub
    Private Sub ENABLED_Depa(ByVal Bflug As Boolean)
        depa_nameT.Enabled = Bflug
        depa_furiganaT.Enabled = Bflug
        depa_noT.Enabled = Bflug
    End Sub
    Private Sub ColorSet()
        ' Index 0 of each group is its own tint: pale green for the doctor, pale pink for the
        ' hospital, pale cyan for the department. Index 1 is the same yellow in all three groups,
        ' and index 2 the same grey. Load runs this before any colour is applied.
        Cdo_bg_color(0) = Color.FromArgb(255, 230, 255, 230)
        Cdo_bg_color(1) = Color.FromArgb(255, 255, 255, 100)
        Cdo_bg_color(2) = Color.FromArgb(255, 220, 220, 220)
        Cho_bg_color(0) = Color.FromArgb(255, 255, 230, 230)
        Cho_bg_color(1) = Color.FromArgb(255, 255, 255, 100)
        Cho_bg_color(2) = Color.FromArgb(255, 220, 220, 220)
        Cde_bg_color(0) = Color.FromArgb(255, 230, 255, 255)
        Cde_bg_color(1) = Color.FromArgb(255, 255, 255, 100)
        Cde_bg_color(2) = Color.FromArgb(255, 220, 220, 220)
    End Sub
    Private Sub UpdateStart()
        ' The edit box gets focus when the subject's key is set, otherwise its search combo; for
        ' example, Isubject 2 with ShospCD_tel empty focuses hospitalCO0. Any other Isubject does
        ' nothing.
        Select Case Isubject
            Case 1
                If Len(SdoctCD_ID) > 0 Then
                    doct_nameT.Focus()
                Else
                    doctorCO0.Focus()
                End If
            Case 2
                If Len(ShospCD_tel) > 0 Then
                    hosp_nameT.Focus()
                Else
                    hospitalCO0.Focus()
                End If
            Case 3
                If IdepaCD_ID > 0 Then
                    depa_nameT.Focus()
                Else
                    departmentCO0.Focus()
                End If
        End Select
    End Sub
    Private Function IN_DoctText(ByRef yr_idtCON As OleDbConnection, ByRef Sdata As String) As Boolean
        Dim DH_DR As OleDbDataReader = Nothing
        Dim DE_DR As OleDbDataReader
        Dim Isuu, I_de, I_ho As Integer
        DE_DR = Nothing
        DBin_outB.ClearDoctInOut()
        SdoctCD_ID = ""
        I_de = 0
        ' Doctor data is cleared first, then looked up by the name in Sdata; the return value is
        ' used as the number of matching hospitals.
        I_ho = DBin_outB.AcquDHDsDataInOut(yr_idtCON, DH_DR, I_de, True, Sdata, "", "", 1, 3, 0)

        SdoctCD_ID = DBin_outB.SdoctS_ID
        IN_DoctHyouzi()
        ' While editing, only the doctor fields are refreshed and the function returns True.
        If I_di_continue < 1 Then
            ' Zero hospitals shows a message and returns False, which is the only False result.
            If I_ho = 0 Then
                MsgBox(Sdata & " 様に関する、医療機関データが存在しません。")
                If DH_DR IsNot Nothing AndAlso Not DH_DR.IsClosed Then DH_DR.Close()
                Return False
            ElseIf I_ho = 1 Then
                DBin_outB.DataHospInOut(DH_DR)
                If DH_DR IsNot Nothing AndAlso Not DH_DR.IsClosed Then DH_DR.Close()
                ShospCD_tel = DBin_outB.ShospS_tel
                IN_HospHyouzi()
                hospitalCO1.Items.Clear()
                hospitalCO1.BringToFront()
                hospitalCO1.Text = DBin_outB.ShospS_name
                ' With one hospital and no department chosen yet, departments are looked up for
                ' this doctor and hospital. One match is loaded, and any other count lists DE_name
                ' values in departmentCO1.
                If IdepaCD_ID = 0 Then
                    I_de = 0
                    Isuu = DBin_outB.AcquDHDsDataInOut(yr_idtCON, DE_DR, I_de, True, Sdata, _
                                DBin_outB.ShospS_name, "", 0, 4, 0)
                    If Isuu = 1 Then
                        DBin_outB.DataDepaInOut(DE_DR)
                        IdepaCD_ID = DBin_outB.IdepaS_ID
                        IN_DepaHyouzi()
                        departmentCO1.Items.Clear()
                        departmentCO1.BringToFront()
                        departmentCO1.Text = DBin_outB.SdepaS_name
                    Else
                        departmentCO1.Items.Clear()
                        departmentCO1.BringToFront()
                        Do While DE_DR.Read
                            departmentCO1.Items.Add(DE_DR("DE_name"))
                        Loop
                    End If
                    If DE_DR IsNot Nothing AndAlso Not DE_DR.IsClosed Then DE_DR.Close()
                End If
            Else
                ' Several hospitals fill hospitalCO1 with their HO_medical names and leave the
                ' choice to the user.
                hospitalCO1.Items.Clear()
                hospitalCO1.BringToFront()
                With DH_DR
                    Do While .Read
                        hospitalCO1.Items.Add(DH_DR("HO_medical"))
                    Loop
                End With
            End If
        End If
        If DH_DR IsNot Nothing AndAlso Not DH_DR.IsClosed Then DH_DR.Close()
        Return True
    End Function
    Private Sub IN_DoctHyouzi()
        doct_idT.Text = SdoctCD_ID
        doct_nameT.Text = DBin_outB.SdoctS_name
        doct_furiganaT.Text = DBin_outB.SdoctS_furigana
        ' The integer is used directly as a CheckState, so 0 means unchecked, 1 checked and 2
        ' indeterminate.
        doct_hyouziCH.CheckState = DBin_outB.IdoctS_hyouzi
    End Sub

End Class
