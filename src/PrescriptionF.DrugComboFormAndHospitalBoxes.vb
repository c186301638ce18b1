' Drives a prescription entry form for a past record. Picking a row in doDGV loads that record
' through mainF.PRES_DATA into consDGV and enables input groups 3 and 4. The drug combo searches
' and selects drugs, the hospital boxes route Enter and Tab between fields, and ControlResize
' rescales every control when the window size changes. PrescriptionBringToFront saves
' InsuDataB.IpresNo in IpresDummyNo and switches to slot 3, and FormClosing restores it. The Ix/Iy
' size fields are shared by Load, SizeChanged, ResizeEnd and ControlResize.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class PrescriptionF
    Inherits System.Windows.Forms.Form

    'ウィンドウサイズ変更処理で使用

    Private Sub doDGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles doDGV.Click
        ' Three connections are opened, for the consideration, drug and stock databases. Each exit
        ' path below must hand each one back to its matching mainB close method.
        Dim Zcon, Dcon As OleDbConnection
        Dim Zcon2 As OleDbConnection
        Dim ZcmdTyouzai As OleDbCommand
        Dim ZdrTyouzai As OleDbDataReader

        ' The handler closes whatever was opened before the failure, so the objects it checks may
        ' still be Nothing.
        On Error GoTo ERR_PrescriptionF_doDGV_Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Zcon = mainB.OpenNewTyouzaiCON()
        Dcon = mainB.OpenNewDrugCON()
        Zcon2 = mainB.OpenNewStockCON()

        ZcmdTyouzai = New OleDbCommand()

        ZcmdTyouzai.Connection = Zcon
        ZcmdTyouzai.CommandText = "SELECT CO_ID,CO_add,CO_consdate,CO_kind " & "FROM considerations " & "WHERE CO_ID=?"
        ' The record ID comes from DataHyouziB.Srow_ID, indexed by the grid's current row.
        ' Prefixing "" turns it into a string parameter.
        ZcmdTyouzai.Parameters.AddWithValue("@CO_ID", "" & DataHyouziB.Srow_ID(Me.doDGV.CurrentCell.RowIndex))
        ZdrTyouzai = ZcmdTyouzai.ExecuteReader()
        If ZdrTyouzai.HasRows Then
            ' Each consideration record returned runs a full load into the form, including
            ' enabling the controls at the end.
            Do While ZdrTyouzai.Read
                Dim Zcmd3 As OleDbCommand
                Dim Zdr3 As OleDbDataReader
                Zcmd3 = New OleDbCommand()
                Zcmd3.Connection = Zcon
                Zcmd3.CommandText = "SELECT * FROM cons_regis WHERE CO_ID=? ORDER BY CR_ID"
                Zcmd3.Parameters.AddWithValue("@CO_ID", CStr(ZdrTyouzai.Item("CO_ID")))
                Zdr3 = Zcmd3.ExecuteReader()
                If Zdr3.HasRows Then
                    Do While Zdr3.Read
                        ' A CR_bunkatu value containing "T" or "B" (a case-sensitive binary
                        ' search) marks a split dispensing. Both answers leave the loop, so only
                        ' the first such registration row is asked about. On Yes, the prescription
                        ' date is replaced by that row's CR_presdate; on No, the date box keeps
                        ' its text.
                        If InStr(Zdr3.Item("CR_bunkatu"), "T", CompareMethod.Binary) > 0 Or InStr(Zdr3.Item("CR_bunkatu"), "B", CompareMethod.Binary) > 0 Then
                            If MsgBox("分割調剤の２回目以降の処方ですか？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                                Exit Do
                            End If
                            datePresT.Text = Usefle.StrCheck(Zdr3.Item("CR_presdate"))
                            Exit Do
                        End If
                    Loop
                End If
                ' The inner reader and command are released on each pass, before PRES_DATA runs on
                ' the same Zcon connection.
                If Not Zdr3.IsClosed Then Zdr3.Close()
                If Zcmd3 IsNot Nothing Then Zcmd3.Dispose()

                ' Both date boxes are parsed with DateValue and reformatted as yyyy/MM/dd. Text
                ' that cannot be parsed raises a conversion error and goes to the handler. If
                ' PRES_DATA returns False, everything is closed and the sub exits before the grid
                ' is refreshed or the controls are enabled.
                If Not mainF.PRES_DATA(Zcon, Dcon, Zcon2, DataHyouziB.Srow_ID(Me.doDGV.CurrentCell.RowIndex), "", Usefle.StrCheck(ZdrTyouzai.Item("CO_add")),
                Format(DateValue(datePresT.Text), "yyyy/MM/dd"), Format(DateValue(dateConsT.Text), "yyyy/MM/dd"), doctNameCO.Text, False, Icontinue) Then
                    If Not ZdrTyouzai.IsClosed Then ZdrTyouzai.Close()
                    If ZcmdTyouzai IsNot Nothing Then ZcmdTyouzai.Dispose()
                    mainB.CloseNewTyouzaiCON(Zcon)
                    mainB.CloseNewDrugCON(Dcon)
                    mainB.CloseNewStockCON(Zcon2)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                '2008/9/26 関数にした
                DataHyouziB.GridShowConsDaHy(Zcon, Dcon, Zcon2, Me, Me.consDGV, 4, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))

                ' The doctor, hospital and department boxes are filled only when no doctor name is
                ' present yet. The department name is read from DBin_outB.SdepaS_name.
                If Len(doctNameCO.Text) = 0 Then
                    '2008/12/27
                    Call DoctHyouzi()
                    Call HospHyouzi()
                    depaKamokuCO.Text = DBin_outB.SdepaS_name
                End If

                ' AcquKouhi runs only when the patient, hospital and doctor boxes each hold more
                ' than one character. A one-character entry in any of them skips it.
                If (Len(custNameCO.Text) > 1 And Len(custBirthT.Text) > 1) AndAlso (Len(hospTelT.Text) > 1 And Len(hospAddressT.Text) > 1) AndAlso (Len(doctNameCO.Text) > 1 And Len(doctFuriT.Text) > 1) Then
                    Call AcquKouhi(Trim(insuNoT.Text), Trim(custKindCO.Text), Trim(custFtanT.Text), Trim(pub1NoT.Text), Trim(pub1ZyukyuT.Text), Trim(pub2NoT.Text), Trim(pub2ZyukyuT.Text), Sinsu_data)
                End If
                ' These re-enable the groups that PrescriptionBringToFront disabled, so they open
                ' only after a record has loaded.
                ControlEnable(3, True)
                ControlEnable(4, True)

                GuideB7.GuideIndicateGu("PrInPrReCu3", 1)
            Loop
        End If
        If Not ZdrTyouzai.IsClosed Then ZdrTyouzai.Close()
        If ZcmdTyouzai IsNot Nothing Then ZcmdTyouzai.Dispose()

        mainB.CloseNewTyouzaiCON(Zcon)
        mainB.CloseNewDrugCON(Dcon)
        mainB.CloseNewStockCON(Zcon2)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

ERR_PrescriptionF_doDGV_Click:
        ' Error 13 is a type mismatch and is reported with the date message; any other
        ' error shows its own text.
        If Err.Number = 13 Then
            MsgBox("日付が認識できません。")
        Else
            MsgBox(ErrorToString())
        End If
        ' The IsNot Nothing guards matter because the error can occur before the reader, command
        ' or any connection was assigned.
        If ZdrTyouzai IsNot Nothing AndAlso Not ZdrTyouzai.IsClosed Then ZdrTyouzai.Close()
        If ZcmdTyouzai IsNot Nothing Then ZcmdTyouzai.Dispose()
        If Zcon IsNot Nothing Then mainB.CloseNewTyouzaiCON(Zcon)
        If Dcon IsNot Nothing Then mainB.CloseNewDrugCON(Dcon)
        If Zcon2 IsNot Nothing Then mainB.CloseNewStockCON(Zcon2)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub drugAllB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drugAllB.Click
        ' Refills drugCO in mode 1 with an empty search string, then shows it.
        DataHyouziB.SetDrugComboDaHy(Me.drugCO, False, False, True, True, 1, False, False, False, "")
        Call ShowDrugCO()
    End Sub

    Private Sub drugCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles drugCO.Enter
        Usefle.SelCtlCo(Me.drugCO)
        Me.drugCO.BackColor = Cbg_color(3)
        GuideB7.GuideIndicateGu("PrInPrDr1", 1)
    End Sub

    Private Sub drugCO_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles drugCO.KeyPress
        ' On Enter, the typed text picks the search mode. Numeric text uses mode 2. When
        ' Usefle.KanaChoice leaves the length unchanged, the text is converted with ChrCndK and
        ' uses mode 4. Anything else uses mode 5.
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim Idata As String

        ' Errors raised during the search are skipped silently rather than reported.
        On Error Resume Next

        If KeyAscii = 13 Then
            KeyAscii = 0
            Idata = Usefle.ChrCndA(Trim(Me.drugCO.Text))
            If IsNumeric(Idata) Then
                DataHyouziB.SetDrugComboDaHy(Me.drugCO, False, False, True, False, 2, False, False, False, Idata)
            ElseIf Len(Usefle.KanaChoice(Idata)) = Len(Idata) Then
                Idata = Usefle.ChrCndK(Idata)
                DataHyouziB.SetDrugComboDaHy(Me.drugCO, False, False, True, False, 4, False, False, False, Idata)
            Else
                DataHyouziB.SetDrugComboDaHy(Me.drugCO, False, False, True, False, 5, False, False, False, Idata)
            End If
            Call ShowDrugCO()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
        End If
        ' Setting KeyAscii to 0 turns the key into Chr(0) and marks it handled, so Enter and Tab
        ' never reach the combo itself.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub drugCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drugCO.Leave
        Me.drugCO.BackColor = Cbg_color(0)
    End Sub

    Private Sub drugCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drugCO.SelectedIndexChanged
        Dim Zcmd As OleDbCommand
        Dim Zdr As OleDbDataReader
        Dim Zcon As OleDbConnection
        Dim Diz As String = ""

        ' Clearing the selection gives an index of -1, which ends the sub before any database is
        ' opened.
        If Me.drugCO.SelectedIndex < 0 Then Exit Sub

        Zcon = mainB.OpenNewDrugCON()

        Zcmd = New OleDbCommand()
        Zcmd.Connection = Zcon
        ' The drug is found by its displayed name, so two drugs with the same name both pass
        ' through the loop below, and the last one sets the unit label.
        Zcmd.CommandText = "SELECT D_tani,D_data,D_keikaDate " & "FROM DrugDatas " & "WHERE D_name=?"
        Zcmd.Parameters.AddWithValue("@D_name", Me.drugCO.Text)
        Zdr = Zcmd.ExecuteReader()

        If Not Zdr.HasRows Then
            If Zcmd IsNot Nothing Then Zcmd.Dispose()
            mainB.CloseNewDrugCON(Zcon)
            MsgBox("医薬品が見つかりません。", MsgBoxStyle.OkOnly)
            Me.drugCO.Focus()
            Exit Sub
        End If

        ' Diz starts from ReadZai(""). When InsuB.AcquDrugZaikeiInsu gives a different value for
        ' this drug's D_data, Diz takes that value and ZaikeiChangeCode receives its numeric
        ' ReadZai. Otherwise YouhouChangeCode receives the unchanged one.
        Do While Zdr.Read
            Diz = ReadZai("")
            If Diz <> InsuB.AcquDrugZaikeiInsu(Diz, Zdr.Item("D_data")) Then
                Diz = InsuB.AcquDrugZaikeiInsu(Diz, Zdr.Item("D_data"))
                Call ZaikeiChangeCode(Val(ReadZai(Diz)))
            Else
                Call YouhouChangeCode(Val(ReadZai(Diz)))
            End If
            Me.unitL.Text = ReseB.ConvTaniRese(Zdr.Item("D_tani"))
        Loop

        If Not Zdr.IsClosed Then Zdr.Close()
        If Zcmd IsNot Nothing Then Zcmd.Dispose()
        mainB.CloseNewDrugCON(Zcon)

        ' The code chooses where focus goes. Codes 1, 2, 3, 6, 7 and 8 go to the quantity box, and
        ' 4, 5 and 9 go to the usage box. Any other value, including the 0 that Val gives for
        ' non-numeric text, leaves focus where it is.
        Select Case Val(ReadZai(Diz))
            Case 1, 2, 3, 6, 7, 8
                If drSuuT.Enabled Then drSuuT.Focus()
            Case 4, 5, 9
                If drYouhouT.Enabled Then drYouhouT.Focus()
        End Select
    End Sub

    Private Sub PrescriptionF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Outside QR mode, only the first activation moves focus to the prescription date, because
        ' BguideFlug is then set. PrescriptionBringToFront clears it again. In QR mode the flag is
        ' not set, so every activation brings the QR panel forward.
        If InsuDataB.Bqr_code = False And BguideFlug = False Then
            If datePresT.Enabled Then datePresT.Focus()
            BguideFlug = True
        ElseIf InsuDataB.Bqr_code = True And BqrPAflug = True And BguideFlug = False Then
            Me.qrPA.BringToFront()
            Me.qrT.Focus()
        End If
    End Sub

    Private Sub PrescriptionF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GuideB7.FormEnabledGuide("PrescriptionF", True)

        InsuDataB.Bprescrip_show = False
        ' Restores the slot number that PrescriptionBringToFront saved before it switched to slot
        ' 3.
        If InsuDataB.IpresNo <> IpresDummyNo Then
            InsuDataB.IpresNo = IpresDummyNo
        End If
        ' When the restored slot is not marked as continuing, mainF.cons_nyuB_Click runs with
        ' Bprescription set to True only around the call. The slot is then marked, so a later
        ' close skips this step.
        If Not InsuDataB.Bprescrip_conti(InsuDataB.IpresNo) Then
            InsuDataB.Bprescription = True
            mainF.cons_nyuB_Click(Nothing, New System.EventArgs())
            InsuDataB.Bprescription = False
            InsuDataB.Bprescrip_conti(InsuDataB.IpresNo) = True
        End If

        ' The QR panel is pushed back and QR mode is cleared, so the next opening starts in normal
        ' mode unless the flag is set again.
        If InsuDataB.Bqr_code = True Then
            Me.qrPA.SendToBack()
            InsuDataB.Bqr_code = False
        End If

    End Sub

    Private Sub PrescriptionF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        ' FormInstance is pointed at this form before PrescriptionBringToFront runs.
        FormInstance = Me

        Call PrescriptionBringToFront()

        ' ウィンドウサイズ処理（ｸﾞﾘｯﾄﾞより上に存在）
        Ix_original_form = Me.Width
        Iy_original_form = Me.Height
        ' The original size is the lower bound that ControlResize snaps back to. Ix_form/Iy_form
        ' hold the base for the next scale factor, and Ix_change_form/Iy_change_form hold the last
        ' size ResizeEnd acted on.
        Ix_change_form = Me.Width
        Iy_change_form = Me.Height
        Ix_form = Me.Width
        Iy_form = Me.Height

        Me.consDGV.ColumnHeadersHeight = 30
        Me.consDGV.ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font12
        Me.consDGV.RowTemplate.Height = 18
        Me.doDGV.ColumnHeadersHeight = 25
        Me.doDGV.ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font9
        Me.doDGV.RowTemplate.Height = 18

        ' With Bmain_winsize set, the window is fixed and SizeChanged and ResizeEnd return at
        ' once. Otherwise grid rows grow to fit their cells.
        If IniB.Bmain_winsize Then
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
        Else
            Me.consDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            Me.doDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        End If

        If InsuDataB.Bqr_code = True Then BqrPAflug = True

        Me.qrT.Text = ""
        Me.qrReadB.Enabled = False
        ' KeyPreview lets the form's KeyDown see F1 before the focused control does.
        Me.KeyPreview = True

        ' The guide is disabled while this form is open; FormClosing turns it back on.
        GuideB7.FormEnabledGuide("PrescriptionF", False)
    End Sub

    Private Sub PrescriptionF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
        Dim Shift As Integer = e.KeyData \ &H10000

        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                KeyCode = 0
                ' F1 runs the QR read button's handler, but only while that button is enabled.
                If Me.qrReadB.Enabled Then Call Me.qrReadB_Click(Me.qrReadB, New System.EventArgs())
        End Select
        If KeyCode = 0 Then e.Handled = True
    End Sub

    Public Sub PrescriptionBringToFront()
        Icontinue = 1
        Bnew_click = False
        IpresDummyNo = InsuDataB.IpresNo
        ' The switch to slot 3 must come before the clears, because Idrug_array_suu is indexed by
        ' the current IpresNo.
        InsuDataB.IpresNo = 3
        ColorSet()
        BoxClear(0)
        BoxDrClear()
        InsuDataB.ClearCustPresDataInDa(3)
        InsuDataB.ClearDoctPresDataInDa(3)
        InsuDataB.ClearHospPresDataInDa(3)
        InsuDataB.ClearDepaPresDataInDa(3)
        InsuDataB.ClearSyohouPresDataInDa(3, 3)
        InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) = 0
        ComboKindSet()
        custAllB_Click(custAllB, New System.EventArgs())
        doctAllB_Click(doctAllB, New System.EventArgs())
        hospAllB_Click(hospAllB, New System.EventArgs())
        DataHyouziB.SetKamokuComboDaHy(Me.depaKamokuCO, True)
        DBin_outB.ClearDepaInOut()
        ' Both dates start as today's date in the Japanese year/month/day format, with a trailing
        ' space. DateValue in doDGV_Click must parse this text later.
        Me.datePresT.Text = Format(Now, "yyyy年M月d日 ")
        Me.dateConsT.Text = Format(Now, "yyyy年M月d日 ")
        InsuDataB.Bprescrip_show = True
        BguideFlug = False

        ControlEnable(3, False)
        ControlEnable(4, False)
        GuideB7.FormEnabledGuide("PrescriptionF", False)
    End Sub

    Private Sub PrescriptionF_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Static values keep the last handled size between events. They start at 0, so the first
        ' event always passes the test below.
        Static Ix_change, Iy_change As Integer

        If IniB.Bmain_winsize Then Exit Sub
        ' Changes of 2 pixels or less in both directions are ignored.
        If Ix_change > (Me.Width + 2) Or Ix_change < (Me.Width - 2) _
                Or Iy_change > (Me.Height + 2) Or Iy_change < (Me.Height - 2) Then

            Ix_change = Me.Width
            Iy_change = Me.Height
            ' During a drag, the size moves away from the last ResizeEnd size and this test fails,
            ' so ResizeEnd does the single rescale. Maximizing, returning to the original size, or
            ' restoring to within 2 pixels of the last handled size rescales here instead. For
            ' example, dragging from 800 to 900 wide skips every intermediate event, and ResizeEnd
            ' then resizes once.
            If Not IniB.Bmain_winsize AndAlso (Me.WindowState = System.Windows.Forms.FormWindowState.Maximized _
                    Or (Ix_original_form = Me.Width And Iy_original_form = Me.Height) _
                    Or (Ix_change_form < Me.Width + 3 And Ix_change_form > Me.Width - 3 And Iy_change_form < Me.Height + 3 And Iy_change_form > Me.Height - 3)) Then
                ControlResize()
            End If

        End If
    End Sub

    Private Sub PrescriptionF_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If IniB.Bmain_winsize Then Exit Sub
        ' ResizeEnd rescales only when the final size differs by more than 2 pixels from the size
        ' it last handled.
        If Ix_change_form > (Me.Width + 2) Or Ix_change_form < (Me.Width - 2) _
        Or Iy_change_form > (Me.Height + 2) Or Iy_change_form < (Me.Height - 2) Then

            Ix_change_form = Me.Width
            Iy_change_form = Me.Height

            ControlResize()

        End If
    End Sub

    Private Sub ControlResize()
        Dim IcntAll, Icnt As Integer
        Dim Fx, Fy As Single
        Dim Yctrl(), Myctrl As System.Windows.Forms.Control
        Dim Yctrl2(), Myctrl2 As System.Windows.Forms.Control
        Dim Igoto As Short = 0

        On Error GoTo ERR_PrescriptionF_WindowResize

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        With Me
            ' A window smaller than its original size is set back to that size and nothing is
            ' scaled. Setting Width and Height raises SizeChanged again.
            If .Width < Ix_original_form Or .Height < Iy_original_form Then
                .Width = Ix_original_form
                .Height = Iy_original_form
                Exit Sub
            End If

            ' The factor is relative to the last scaled size, which is updated at once. For
            ' example, widening from 800 to 1000 gives Fx = 1.25, and the next change is measured
            ' from 1000.
            Fx = .Width / Ix_form
            Ix_form = .Width
            Fy = .Height / Iy_form
            Iy_form = .Height

            If IniB.Bmain_winsize = False Then
                progressF.Show() : progressF.indicateP.Left = 0 - progressF.baseP.Width
                progressF.memoL.Text = "ウィンドウサイズ変更中、しばらくお待ちください。"

                ' A first pass over the controls only counts them, to give the progress bar its
                ' total.
                Yctrl = mainB.GetAllControls(Me)
                For Each Myctrl2 In Yctrl
                    IcntAll = IcntAll + 1
                Next Myctrl2

                ' The form stays hidden while every control is moved, which avoids repainting
                ' after each change.
                Me.Visible = False

                Yctrl2 = mainB.GetAllControls(Me)
                For Each Myctrl In Yctrl2
                    Myctrl.Left = Myctrl.Left * Fx
                    Myctrl.Top = Myctrl.Top * Fy
                    Myctrl.Width = Myctrl.Width * Fx
                    Myctrl.Height = Myctrl.Height * Fy
                    ' Panels and group boxes keep their font. Other fonts scale with Fy and are
                    ' rounded to whole points by CInt, so repeated resizes can drift. A font whose
                    ' style is exactly Bold is rebuilt as bold, and any other style is rebuilt as
                    ' regular.
                    If Not TypeOf Myctrl Is Panel And Not TypeOf Myctrl Is GroupBox Then
                        If Myctrl.Font.Style = FontStyle.Bold Then
                            Myctrl.Font = New System.Drawing.Font(Myctrl.Font.Name, CInt(Myctrl.Font.Size * Fy), FontStyle.Bold)
                        Else
                            Myctrl.Font = New System.Drawing.Font(Myctrl.Font.Name, CInt(Myctrl.Font.Size * Fy))
                        End If
                    End If
                    Icnt = Icnt + 1
                    ' The bar slides from -baseP.Width toward 0. For example, with baseP 200 wide
                    ' and 50 of 100 controls done, Left is -200 + 200*50/100 = -100.
                    progressF.indicateP.Left = (0 - progressF.baseP.Width) + (progressF.baseP.Width * Icnt) / IcntAll
                    ' DoEvents lets the progress form repaint inside the loop.
                    System.Windows.Forms.Application.DoEvents()
                Next Myctrl

                If progressF IsNot Nothing Then progressF.Close()

            End If
        End With
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.Visible = True
        Exit Sub

ERR_PrescriptionF_WindowResize:
        ' These error numbers continue with the next statement without a message, so the control
        ' that raised one keeps its old value.
        If Err.Number = 438 Or Err.Number = 393 Then Resume Next
        If Err.Number = 383 Then Resume Next
        If Err.Number = 384 Then Resume Next

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' For any other error, the user chooses. Abort closes the progress form and shows this
        ' form. Retry reruns the failing statement. Ignore continues with the next one.
        Igoto = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Igoto
            Case MsgBoxResult.Abort
                If progressF IsNot Nothing Then progressF.Close()
                Me.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case Else
                If progressF IsNot Nothing Then progressF.Close()
                Me.Visible = True
        End Select
    End Sub

    Private Sub hospAddressT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospAddressT.Enter
        Usefle.SelCtlTe(Me.hospAddressT)
        Me.hospAddressT.BackColor = Cbg_color(3)
        GuideB7.GuideIndicateGu("PrInPrNeHo2", 1)
    End Sub

    Private Sub hospAddressT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles hospAddressT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter with text that is numeric after ChrCndA and StrPartCrea with "-" replaces the
            ' text with InsuB.ConvAddYubinInsu's result from address.mdb. The caret then moves to
            ' the end so typing can continue. Other text moves focus to the phone box.
            If IsNumeric(Usefle.StrPartCrea(Usefle.ChrCndA(Me.hospAddressT.Text), "-")) Then
                Me.hospAddressT.Text = InsuB.ConvAddYubinInsu(mainB.SinfoDir & "\TaData\address.mdb", Trim(hospAddressT.Text))
                Me.hospAddressT.SelectionStart = Len(Me.hospAddressT.Text)
            Else
                Me.hospTelT.Focus()
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            Me.hospTelT.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub hospAddressT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospAddressT.Leave
        Me.hospAddressT.BackColor = Cbg_color(0)
    End Sub

    Private Sub hospAllB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hospAllB.Click
        ' Refills hospNameCO in mode 1 with an empty search string and clears DBin_outB's hospital
        ' state.
        DataHyouziB.SetHospComboDaHy(Me.hospNameCO, False, InsuB.Bitti_combo, 1, "")
        DBin_outB.ClearHospInOut()
    End Sub

    Private Sub hospClearB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hospClearB.Click
        BoxClear(2)
        DBin_outB.ClearDoctInOut()
        DBin_outB.ClearHospInOut()
        DBin_outB.ClearDepaInOut()
        ' Blank tags make hospNameCO_Enter restore its default guide key "PrInPrHo" on the next
        ' visit.
        Me.doctNameCO.Tag = ""
        Me.hospNameCO.Tag = ""
        Me.doctNameCO.Focus()
    End Sub

    Private Sub hospFuriT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospFuriT.Enter
        Usefle.SelCtlTe(Me.hospFuriT)
        Me.hospFuriT.BackColor = Cbg_color(3)
    End Sub

    Private Sub hospFuriT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles hospFuriT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' The length thresholds differ: the search needs empty boxes, but the next branch
            ' needs more than one character. A one-character phone entry therefore falls through
            ' to the address test below.
            If Len(Me.hospTelT.Text) < 1 And Len(Me.hospNameCO.Text) < 1 Then ''電話番号の入力がまだの場合、及び検索用コンボボックスにデータがまだ入っていない場合のみ名前検索可能にする
                Call hospSeekB_Click(Me.hospSeekB, New System.EventArgs()) ''処方せん発行者検索ボタンが押されたときと同じようにする
                If Me.hospNameCO.Items.Count = 0 Then '検索してもひとつも該当なしの場合は分岐
                    If Len(Me.hospAddressT.Text) > 0 Then '住所欄にすでに入力されていたら
                        Me.hospTelT.Focus()
                    Else
                        Me.hospAddressT.Focus()
                    End If
                End If
            ElseIf Len(Me.hospTelT.Text) > 1 And Len(Me.hospAddressT.Text) > 1 Then
                If Len(Me.doctNameCO.Text) > 1 And Len(Me.doctFuriT.Text) > 1 And Not Bcons_past Then   '処方せん入力から呼ばれていたら2007.1.7
                    Call newB_Click(Me.newB, New System.EventArgs()) '2009/1/9
                Else
                    If Me.drugCO.Enabled Then Me.drugCO.Focus()
                End If
            ElseIf Len(Me.hospAddressT.Text) > 0 Then
                Me.hospTelT.Focus()
            Else
                Me.hospAddressT.Focus()
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            Me.hospAddressT.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub hospFuriT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospFuriT.Leave
        ' Leaving restores colour index 1, where the drug and address boxes use 0.
        Me.hospFuriT.BackColor = Cbg_color(1)
    End Sub

    Private Sub hospNameCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospNameCO.Enter
        Usefle.SelCtlCo(Me.hospNameCO)
        Me.Skatakana = ""
        Me.hospNameCO.BackColor = Cbg_color(3)
        ' A blank tag falls back to "PrInPrHo" as the guide key shown for this box.
        If CStr(Me.hospNameCO.Tag) = "" Then Me.hospNameCO.Tag = "PrInPrHo"
        GuideB7.GuideIndicateGu(CStr(Me.hospNameCO.Tag), 1)
    End Sub

    Private Sub hospNameCO_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles hospNameCO.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter with no pending Skatakana and some name text follows the same routing as the
            ' furigana box. When both the phone and address boxes are empty, focus goes to the
            ' address box.
            If Len(Me.Skatakana) < 1 And Len(Me.hospNameCO.Text) > 0 Then '2009/10/20
                If Len(Me.hospTelT.Text) < 1 And Len(Me.hospAddressT.Text) < 1 Then
                    If Len(Me.hospAddressT.Text) > 0 Then
                        Me.hospFuriT.Focus()
                    Else
                        Me.hospAddressT.Focus()
                    End If
                ElseIf Len(Me.hospTelT.Text) > 1 And Len(Me.hospAddressT.Text) > 1 Then
                    If Len(Me.doctNameCO.Text) > 1 And Len(Me.doctFuriT.Text) > 1 And Not Bcons_past Then    '処方せん入力から呼ばれていたら2007.1.7
                        Call newB_Click(Me.newB, New System.EventArgs()) '2009/1/9
                    Else
                        If Me.drugCO.Enabled Then Me.drugCO.Focus()
                    End If
                ElseIf Len(Me.hospAddressT.Text) > 0 Then
                    Me.hospFuriT.Focus()
                Else
                    Me.hospAddressT.Focus()
                End If
            Else
                ' Otherwise the pending Skatakana text is appended to the furigana box and
                ' cleared. Focus moves there only if the name combo is empty.
                Me.hospFuriT.Text = Me.hospFuriT.Text & Me.Skatakana
                Me.Skatakana = ""
                If Len(Me.hospNameCO.Text) < 1 Then
                    Me.hospFuriT.Focus()
                End If
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            Me.hospFuriT.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub hospNameCO_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles hospNameCO.KeyUp
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Shift is KeyData divided by &H10000. Control alone (&H20000) gives 2, so Ctrl+F with
        ' some name text runs the search, while Ctrl+Shift+F gives 3 and does nothing.
        If KeyCode = System.Windows.Forms.Keys.F And Shift = 2 Then
            If Len(Me.hospNameCO.Text) > 0 Then
                Call hospSeekB_Click(Me.hospSeekB, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub hospNameCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospNameCO.Leave
        Me.hospNameCO.BackColor = Cbg_color(1)
        Me.Skatakana = ""
        ' Leaving also clears pending Skatakana and calls BoxInputEnabl, so the enabled state of
        ' the boxes follows the hospital name.
        Call BoxInputEnabl()
    End Sub

    Private Sub hospNameCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospNameCO.SelectionChangeCommitted
        Dim Zcon As OleDbConnection
        ' SelectionChangeCommitted fires on a user's choice. The selected item text is passed to
        ' ClickPresHospCO on a connection that is opened and closed around the call.
        If Me.hospNameCO.SelectedIndex < 0 Then Exit Sub
        Zcon = mainB.OpenNewTyouzaiCON()
        Call ClickPresHospCO(Zcon, CType(sender, ComboBox), CStr(Me.hospNameCO.Items.Item(Me.hospNameCO.SelectedIndex)))
        mainB.CloseNewTyouzaiCON(Zcon)
    End Sub

End Class
