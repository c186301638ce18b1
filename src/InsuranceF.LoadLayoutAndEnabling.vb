' Sets up and rescales the insurance-claim form and switches its controls between numbered screen
' states. On load, a named mutex blocks a second running copy, the combo boxes are filled, tab
' stops are turned off and the starting window size is recorded. SizeChanged and ResizeEnd both
' lead to ControlResize, which scales every control by the change since the last scaling and folds
' the height change into SIform_ratio. PaperShow and paperP_Paint then use SIform_ratio to size
' and draw the page pictures. ENABLED_Control_I sets the state, title and buttons for each screen,
' and the Visible* and clear helpers find text boxes on detailsPA by name prefix plus index.
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the page picture box for slot SHcount of paperP, which Load sizes to slots 0 to 4
    ''' before any call. With Resume Next, any failing statement, such as an index past the array,
    ''' is skipped and the rest still runs.
    ''' </summary>
    Sub PaperShow(ByVal SHcount As Integer)
        On Error Resume Next

        Me.SuspendLayout()

        paperP(SHcount) = New System.Windows.Forms.PictureBox
        ' The box is named "P" plus the index, for example "P2", so that paperP_Paint can read the
        ' slot number back from the sender.
        paperP(SHcount).Name = "P" & Format$(SHcount, "")
        paperP(SHcount).Top = 0
        paperP(SHcount).Left = 0

        ' Base size is 780 by 1100, scaled by SIform_ratio and by bairituCO read as a percentage.
        ' With ratio 1 and "100.0" that gives 780 by 1100, and with "95.0" it gives 741 by 1045.
        paperP(SHcount).Width = CInt(780 * SIform_ratio * Val(bairituCO.Text) / 100)
        paperP(SHcount).Height = CInt(1100 * SIform_ratio * Val(bairituCO.Text) / 100)

        ' Red and blue drop by 20 for each index, so slot 0 is white, slot 2 is (215,255,215) and
        ' slot 4 is (175,255,175).
        paperP(SHcount).BackColor = System.Drawing.Color.FromArgb(255, 255 - (SHcount * 20), 255, 255 - (SHcount * 20))

        AddHandler paperP(SHcount).MouseDown, AddressOf paperP_MouseDown
        AddHandler paperP(SHcount).MouseMove, AddressOf paperP_MouseMove

        AddHandler paperP(SHcount).Paint, AddressOf paperP_Paint

        base2PA.Controls.Add(paperP(SHcount))
        ' Each new box goes behind the boxes already in base2PA, so boxes created earlier stay in
        ' front.
        paperP(SHcount).SendToBack()

        Me.ResumeLayout(False)
    End Sub
    Private Sub paperP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim SHcount As Integer

        ' Takes everything after the leading "P" of the name built in PaperShow, so "P3" yields 3.
        SHcount = Val(Mid$(CType(sender, Windows.Forms.PictureBox).Name, 2))

        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' Drawing is in millimetres, scaled by percent times form ratio over 100. For example,
        ' "100.0" with ratio 1.25 passes 1.25.
        MeisaiPrintPic(e, (Val(bairituCO.Text) * SIform_ratio / 100), SHcount)

    End Sub

    Private Sub InsuranceF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo L0

        Dim errorflug As Short
        Dim i As Integer

        Dim Mut As System.Threading.Mutex
        ' The mutex is named after the product name, so any other running copy holds the same
        ' name. WaitOne(0) returns at once instead of blocking.
        Mut = New System.Threading.Mutex(False, Application.ProductName)
        If Not Mut.WaitOne(0, False) Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Mut.Close()
            Application.Exit()
            Exit Sub
        End If
        Mut.Close()


        Cursor.Current = Cursors.WaitCursor

        SIpic_bai = 1

        ' bairituCO holds the zoom percentage that PaperShow and paperP_Paint read with Val, so
        ' "100.0" means unscaled pages.
        ComboSet(bairituCO, 95, 105, 0.1, "###.0")
        bairituCO.Text = "100.0"

        ComboSet(ocr_offsetCO, -10, 10, 0.1, "##0.0")
        ocr_offsetCO.Text = "0.0"

        mgRB0.Checked = True


        controlPA.BringToFront()

        payRB0.Enabled = True
        payRB0.Checked = True
        ' Pay period 0 is below 3, so the initial ENABLED_Control_I(0) enables all_printB.
        Ipay_kikan = 0

        henRB0.Enabled = True
        henRB1.Enabled = True
        henRB2.Enabled = True
        henRB0.Checked = False
        henRB1.Checked = False
        henRB2.Checked = False
        ' Kind 0 matches none of the 1 to 3 title branches in states 8 to 10, so those states keep
        ' the current title until a kind is chosen.
        Ihen_kind = 0
        henFileImportB.Text = "ファイルの読み込み"

        tuika_endB.Visible = False
        hen_hoken_changeB.Visible = False

        ReadJIS()

        Dim Iwork As Integer

        yearCO.Items.Clear()
        yearCO.BeginUpdate()
        ' The year list runs from 1997 to 2100, and the current year is then selected as text.
        For Iwork = 1997 To 2100
            yearCO.Items.Add(Iwork)
        Next
        yearCO.EndUpdate()

        yearCO.Text = Format$(Now, "yyyy")

        monthCO.Items.Clear()
        monthCO.BeginUpdate()
        For Iwork = 1 To 12
            ' Months are zero-padded to two digits, so 3 becomes "03", matching the "MM" format
            ' used to select the current month.
            monthCO.Items.Add(Strings.Right("00" & Format$(Iwork, ""), 2))
        Next
        monthCO.EndUpdate()

        monthCO.Text = Format$(Now, "MM")

        ' Five picture box slots, 0 to 4, must exist before PaperShow stores into them.
        ReDim paperP(4)

        ' Must come after Ipay_kikan is set above, because state 0 reads it to decide all_printB.
        ENABLED_Control_I(0)

        Dim ControlsColl() As System.Windows.Forms.Control
        Dim Contloop As Control


        Me.KeyPreview = True

        ' Every control mainB.GetAllControls returns loses its tab stop. List boxes, combo boxes
        ' and grids take fonts 0, 1 and 2 from DataHyouziB.indicateFont.
        ControlsColl = mainB.GetAllControls(Me)

        For Each Contloop In ControlsColl
            Contloop.TabStop = False

            If TypeOf Contloop Is System.Windows.Forms.ListBox Then
                Contloop.Font = DataHyouziB.indicateFont(0)
            ElseIf TypeOf Contloop Is System.Windows.Forms.ComboBox Then
                Contloop.Font = DataHyouziB.indicateFont(1)
            ElseIf TypeOf Contloop Is System.Windows.Forms.DataGridView Then
                Contloop.Font = DataHyouziB.indicateFont(2)
            End If
        Next Contloop

        Binsufrm_act = False

        ' Original size is the minimum ControlResize enforces. The change size is the size last
        ' accepted at ResizeEnd. The form size is the size controls were last scaled to, and it is
        ' the divisor in ControlResize.
        Ix_original_form = Me.Width
        Iy_original_form = Me.Height

        Ix_change_form = Me.Width
        Iy_change_form = Me.Height

        Ix_form = Me.Width
        Iy_form = Me.Height

        detailsDGV.ColumnHeadersHeight = 25
        detailsDGV.RowTemplate.Height = 18
        detailsDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        ' In fixed-size mode the border cannot be dragged and both resize handlers exit at once,
        ' so ControlResize never runs.
        If IniB.Bmain_winsize = True Then
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

            MaximizeBox = False
        End If

        Cursor.Current = Cursors.Default

        Exit Sub
L0:
        ' Errors 438 and 393 are skipped silently. For any other error the user chooses: Abort
        ' restores the cursor and ends loading, Retry reruns the failing statement, and Ignore
        ' continues after it.
        If Err().Number = 438 Or Err.Number = 393 Then Resume Next

        errorflug = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))

        Select Case errorflug
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case Else
        End Select

    End Sub

    Private Sub InsuranceF_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        ' These statics keep the last handled size between events and start at 0, so the first
        ' event always passes the 2-pixel change test.
        Static x As Integer
        Static y As Integer

        If IniB.Bmain_winsize = True Then Exit Sub

        If x > Me.Width + 2 Or x < Me.Width - 2 Or y > Me.Height + 2 Or y < Me.Height - 2 Then

            x = Me.Width
            y = Me.Height

            ' Rescales only when maximized, back at the original size, or within 2 pixels of the
            ' size recorded at the last ResizeEnd. Sizes passed through during a drag are skipped
            ' and left to ResizeEnd.
            If IniB.Bmain_winsize = False AndAlso (Me.WindowState = FormWindowState.Maximized Or
                    ((Ix_original_form = Me.Width) And (Iy_original_form = Me.Height)) Or
                    (Ix_change_form < Me.Width + 3) And (Ix_change_form > Me.Width - 3) And
                    (Iy_change_form < Me.Height + 3) And (Iy_change_form > Me.Height - 3)) Then
                ControlResize()

            End If

        End If
    End Sub

    Private Sub InsuranceF_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        If IniB.Bmain_winsize = True Then Exit Sub

        ' Rescales when the finished drag differs from the last recorded size by more than 2
        ' pixels in either direction. It records the new size first, so SizeChanged treats it as
        ' the current change size.
        If (((Ix_change_form > Me.Width + 2) Or (Iy_change_form < Me.Height - 2) Or (Ix_change_form < Me.Width - 2) Or (Iy_change_form > Me.Height + 2))) Then

            Ix_change_form = Me.Width
            Iy_change_form = Me.Height
            ControlResize()
        End If

    End Sub

    ''' <summary>
    ''' Scales by the ratio of the current size to the size last scaled to. For example, if Ix_form
    ''' is 800 and the width is now 1000, Con_x is 1.25, so a control at Left 40 and Width 200 moves
    ''' to 50 and 250. Storing the new size makes the next call relative to this one.
    ''' </summary>
    Private Sub ControlResize()

        Dim Con_x As Single
        Dim Con_y As Single
        Dim ControlsCOLL() As System.Windows.Forms.Control

        Dim ControlsCOLL2() As System.Windows.Forms.Control

        Dim Contloop As Control
        Dim Contloop2 As Control
        Dim Indexcont As Integer
        Dim MaxIndex As Integer

        On Error GoTo L0

        Dim errorflug As Short

        Cursor.Current = Cursors.WaitCursor

        With Me
            ' A form smaller than its original size in either direction is set back to the
            ' original and nothing is scaled. This happens before the form is hidden.
            If (.Width < Ix_original_form) Or (.Height < Iy_original_form) Then
                .Width = Ix_original_form
                .Height = Iy_original_form
                Exit Sub
            End If

            Con_x = CSng(.Width / Ix_form)
            Ix_form = .Width

            Con_y = CSng(.Height / Iy_form)
            Iy_form = .Height

            ' Only the height ratio feeds the page scale. A height change from 600 to 750 turns a
            ' ratio of 1.0 into 1.25, which PaperShow and paperP_Paint then apply.
            SIform_ratio = SIform_ratio * Con_y

            If IniB.Bmain_winsize = False Then

                progressF.Show()
                progressF.indicateP.Left = -progressF.baseP.Width

                progressF.memoL.Text = "ウィンドウサイズ変更中、しばらくお待ちください。"

                ControlsCOLL = mainB.GetAllControls(Me)

                ' This first pass only counts controls, giving the progress bar its denominator.
                For Each Contloop2 In ControlsCOLL
                    MaxIndex = MaxIndex + 1
                Next Contloop2

                ' The form stays hidden while controls move and is shown again after the loop or
                ' in the error handler.
                Me.Visible = False

                ControlsCOLL2 = mainB.GetAllControls(Me)

                For Each Contloop In ControlsCOLL2

                    Contloop.Left = CInt(Contloop.Left * Con_x)
                    Contloop.Top = CInt(Contloop.Top * Con_y)
                    Contloop.Width = CInt(Contloop.Width * Con_x)
                    Contloop.Height = CInt(Contloop.Height * Con_y)

                    ' Panels and group boxes keep their fonts. Other controls get a size of the
                    ' old size times Con_y rounded by CInt, so 9 pt times 1.25 becomes 11 pt. Bold
                    ' is kept, and any other style is rebuilt as regular.
                    If Not TypeOf Contloop Is System.Windows.Forms.Panel And
                            Not TypeOf Contloop Is System.Windows.Forms.GroupBox Then
                        If Contloop.Font.Style = FontStyle.Bold Then
                            Contloop.Font = New System.Drawing.Font(Contloop.Font.Name, (CInt(Contloop.Font.Size * Con_y)), FontStyle.Bold)
                        Else
                            Contloop.Font = New System.Drawing.Font(Contloop.Font.Name, (CInt(Contloop.Font.Size * Con_y)))
                        End If
                    End If
                    Indexcont = Indexcont + 1

                    ' The bar slides from minus its base width toward 0. After 50 of 200 controls
                    ' with a base width of 400, Left is -300. DoEvents lets the progress form
                    ' repaint during the loop.
                    progressF.indicateP.Left = CInt(-progressF.baseP.Width + (progressF.baseP.Width * Indexcont / MaxIndex))
                    Application.DoEvents()

                Next Contloop

                If Not My.Forms.m_progressF Is Nothing Then progressF.Close()

                ' The list's column width is not covered by the bounds scaling in the loop, so it
                ' is scaled horizontally here.
                det_custLI.ColumnWidth = CInt(det_custLI.ColumnWidth * Con_x)

            End If
        End With

        Cursor.Current = Cursors.Default
        Me.Visible = True

        Exit Sub
L0:

        ' Errors 438, 393, 383 and 384 are skipped silently. For other errors, Abort and unmatched
        ' results close the progress form and show the main form again before leaving.
        If Err().Number = 438 Or Err.Number = 393 Then Resume Next
        If Err.Number = 383 Then Resume Next
        If Err.Number = 384 Then Resume Next

        Cursor.Current = Cursors.Default
        errorflug = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))

        Select Case errorflug
            Case MsgBoxResult.Abort
                If Not My.Forms.m_progressF Is Nothing Then progressF.Close()
                Me.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case Else
                If Not My.Forms.m_progressF Is Nothing Then progressF.Close()
                Me.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Blanks detail text boxes found on detailsPA by prefix plus index, for example "kouhi_1T0"
    ''' and "kouhi_1T1". The index ranges are 0–1, 0–8, 0–5 and 0–6. Each name must exist directly
    ''' in detailsPA or its assignment fails, and there is no handler here.
    ''' </summary>
    Private Sub ControleClear()

        Dim Iconlo As Integer

        For Iconlo = 0 To 1

            CType(detailsPA.Controls("kouhi_1T" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""

            CType(detailsPA.Controls("kouhi_2T" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""

            CType(detailsPA.Controls("kouhi_3T" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(detailsPA.Controls("kouhi_4T" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""

        Next Iconlo

        For Iconlo = 0 To 8
            CType(detailsPA.Controls("detailsT" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(detailsPA.Controls("doctorT" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
        Next Iconlo

        For Iconlo = 0 To 5
            CType(detailsPA.Controls("insuranceT" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(detailsPA.Controls("kouhi3T" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(detailsPA.Controls("kouhi4T" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(detailsPA.Controls("ihoT" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""

        Next Iconlo

        For Iconlo = 0 To 6
            CType(detailsPA.Controls("kouhiT" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(detailsPA.Controls("kouhi2T" & Iconlo.ToString), System.Windows.Forms.TextBox).Text = ""
        Next Iconlo

    End Sub

    ''' <summary>
    ''' Maps a screen number to Istate_i, the window title and which buttons are enabled. Cases 6, 9
    ''' and 10 store 3, so code testing Istate_i treats the error, viewing and editing screens like
    ''' state 3. Unlisted numbers change nothing.
    ''' </summary>
    Private Sub ENABLED_Control_I(ByVal Iflug As Integer)

        Select Case Iflug
            Case 0

                ' State 0 resets the return-file flags and clears Sfile_name, so the extension
                ' test in states 8 and 9 cannot match until a file name is set again.
                Istate_i = 0

                Ihen_flug = 0
                Ihen_kikan = 0
                Bhen_LI_flug = False

                Text = "保険請求画面"

                Sfile_name = ""

                matomeB.Enabled = True

                inspectB.Enabled = True
                cancelB.Enabled = False
                printB.Enabled = False

                ' all_printB is enabled only for pay periods 0 to 2. A value of 3 or more disables
                ' it, and the same test appears in states 5 and 9.
                If Ipay_kikan < 3 Then
                    all_printB.Enabled = True
                Else
                    all_printB.Enabled = False
                End If

                insu_inpB.Enabled = True
                yearCO.Enabled = True
                monthCO.Enabled = True

                henFileImportB.Enabled = True
                henFileInspectB.Enabled = False
                henFileResetB.Enabled = False
                henFileMakeB.Enabled = False
                henFileAllMakeB.Enabled = False
                henFileWriteB.Enabled = False

                hen_choiceB.Visible = False
                hen_takeB.Visible = False
                hen_listB.Visible = False

                henRB0.Enabled = True
                henRB1.Enabled = True
                henRB2.Enabled = True

                detailsPA.BringToFront()
                controlPA.BringToFront()
                GuideB7.GuideIndicateGu("ReDi1_1", 1)

            Case 1
                Istate_i = 1
                Text = "明細書印刷画面"
                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = True
                printB.Enabled = False
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False
                controlPA.SendToBack()
            Case 2
                Istate_i = 2
                Text = "明細書印刷画面"
                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = True
                printB.Enabled = True
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False
            Case 3
                Istate_i = 3
                Text = "閲覧画面"
                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = True
                printB.Enabled = True
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False
                ' Any positive return flag disables tekiyouB, tokkiB and syuturyokuB on the view
                ' screen.
                If Ihen_flug > 0 Then
                    tekiyouB.Enabled = False
                    tokkiB.Enabled = False
                    syuturyokuB.Enabled = False

                Else
                    tekiyouB.Enabled = True
                    tokkiB.Enabled = True
                    syuturyokuB.Enabled = True

                End If

            Case 4
                Istate_i = 4
                Text = "処理中"
                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = False
                printB.Enabled = False
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False
                detailsPA.BringToFront()
                controlPA.SendToBack()

            Case 5

                Istate_i = 5
                Text = "まとめ終了"
                matomeB.Enabled = False
                inspectB.Enabled = True
                cancelB.Enabled = True
                printB.Enabled = False

                If Ipay_kikan < 3 Then
                    all_printB.Enabled = True
                Else
                    all_printB.Enabled = False
                End If

                insu_inpB.Enabled = True
                yearCO.Enabled = False
                monthCO.Enabled = False
                detailsPA.BringToFront()
                controlPA.BringToFront()
            Case 6

                Istate_i = 3
                Text = "エラー"
                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = True
                printB.Enabled = False
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False


            Case 7

                Istate_i = 7
                Text = "磁気レセプト追加"
                matomeB.Enabled = False
                inspectB.Enabled = True
                cancelB.Enabled = True
                printB.Enabled = False
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = True
                monthCO.Enabled = True

                controlPA.BringToFront()
            Case 8

                Istate_i = 8
                ' Kinds 1, 2 and 3 pick the title. Any other value leaves the previous title in
                ' place.
                If Ihen_kind = 1 Then
                    Text = "一次請求返戻ファイル読み込み"
                ElseIf Ihen_kind = 2 Then
                    Text = "再審査等返戻ファイル読み込み"
                ElseIf Ihen_kind = 3 Then
                    Text = "請求ファイル読み込み"
                End If

                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = True
                printB.Enabled = False
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False

                tokkiB.Enabled = False
                tekiyouB.Enabled = False
                syuturyokuB.Enabled = False

                ' When the last three characters of Sfile_name equal Skakutyou, processing buttons
                ' open up. Flag 2 enables reset and write, and other flags enable make and
                ' make-all. Otherwise only inspection is allowed.
                If Strings.Right(Sfile_name, 3) = Skakutyou Then

                    If Ihen_flug = 2 Then
                        henFileImportB.Enabled = False
                        henFileInspectB.Enabled = True
                        henFileResetB.Enabled = True
                        henFileMakeB.Enabled = False
                        henFileAllMakeB.Enabled = False
                        henFileWriteB.Enabled = True

                    Else
                        henFileImportB.Enabled = False
                        henFileInspectB.Enabled = True
                        henFileResetB.Enabled = False
                        henFileMakeB.Enabled = True
                        henFileAllMakeB.Enabled = True
                        henFileWriteB.Enabled = False


                    End If

                Else

                    henFileImportB.Enabled = False
                    henFileInspectB.Enabled = True

                    henFileResetB.Enabled = False
                    henFileMakeB.Enabled = False
                    henFileAllMakeB.Enabled = False
                    henFileWriteB.Enabled = False

                End If

                hen_choiceB.Visible = False
                hen_takeB.Visible = False
                hen_listB.Visible = False
                henRB0.Enabled = False
                henRB1.Enabled = False
                henRB2.Enabled = False

                controlPA.BringToFront()

            Case 9

                Istate_i = 3

                If Ihen_kind = 1 Then
                    Text = "一次請求返戻ファイル閲覧画面"
                ElseIf Ihen_kind = 2 Then
                    Text = "再審査等返戻ファイル閲覧画面"
                ElseIf Ihen_kind = 3 Then
                    Text = "請求ファイル閲覧画面"
                End If


                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = True
                printB.Enabled = True

                If Ipay_kikan < 3 Then
                    all_printB.Enabled = True
                Else
                    all_printB.Enabled = False
                End If

                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False
                tokkiB.Enabled = False
                tekiyouB.Enabled = False
                syuturyokuB.Enabled = False

                If Strings.Right(Sfile_name, 3) = Skakutyou Then

                    ' Unlike state 8, a flag other than 2 here enables every file button except
                    ' import.
                    If Ihen_flug = 2 Then
                        henFileImportB.Enabled = False
                        henFileInspectB.Enabled = True
                        henFileResetB.Enabled = True
                        henFileMakeB.Enabled = False
                        henFileAllMakeB.Enabled = False
                        henFileWriteB.Enabled = True
                    Else
                        henFileImportB.Enabled = False
                        henFileInspectB.Enabled = True
                        henFileResetB.Enabled = True
                        henFileMakeB.Enabled = True
                        henFileAllMakeB.Enabled = True
                        henFileWriteB.Enabled = True
                    End If

                Else

                    henFileImportB.Enabled = False
                    henFileInspectB.Enabled = True

                    henFileResetB.Enabled = False
                    henFileMakeB.Enabled = False
                    henFileAllMakeB.Enabled = False
                    henFileWriteB.Enabled = False

                End If

                controlPA.SendToBack()
                henreiPA.BringToFront()

            Case 10

                Istate_i = 3

                If Ihen_kind = 1 Then
                    Text = "一次請求返戻ファイル編集画面"
                ElseIf Ihen_kind = 2 Then
                    Text = "再審査等返戻ファイル編集画面"
                ElseIf Ihen_kind = 3 Then
                    Text = "請求ファイル編集画面"
                End If


                matomeB.Enabled = False
                inspectB.Enabled = False
                cancelB.Enabled = True
                printB.Enabled = False
                all_printB.Enabled = False
                insu_inpB.Enabled = False
                yearCO.Enabled = False
                monthCO.Enabled = False
                tokkiB.Enabled = False
                tekiyouB.Enabled = False
                syuturyokuB.Enabled = False

                controlPA.SendToBack()
                henreiPA.BringToFront()

                henFileImportB.Enabled = False
                henFileInspectB.Enabled = True

                henFileResetB.Enabled = True
                henFileMakeB.Enabled = False
                henFileAllMakeB.Enabled = False
                henFileWriteB.Enabled = True

            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' Shows or hides the first public-expense row: text boxes kouhiT0–5 paired with check boxes
    ''' PrintCH19–24, plus kouhiT6, which has no check box.
    ''' </summary>
    Private Sub VisibleKouhi1(ByVal Bflug As Boolean)

        Dim loopcount As Integer

        insuranceL7.Visible = Bflug
        kouhi_2L3.Visible = Bflug

        For loopcount = 0 To 5
            CType(detailsPA.Controls("kouhiT" & loopcount.ToString), System.Windows.Forms.TextBox).Visible = Bflug
            CType(detailsPA.Controls("PrintCH" & (19 + loopcount).ToString), System.Windows.Forms.CheckBox).Visible = Bflug

        Next loopcount
        kouhiT6.Visible = Bflug

    End Sub
    ''' <summary>
    ''' Same pattern for kouhi2T0–5 with PrintCH28–33, plus kouhi2T6.
    ''' </summary>
    Private Sub VisibleKouhi2(ByVal Bflug As Boolean)

        Dim loopcount As Integer

        kouhi_2L4.Visible = Bflug
        For loopcount = 0 To 5
            CType(detailsPA.Controls("kouhi2T" & loopcount.ToString), System.Windows.Forms.TextBox).Visible = Bflug
            CType(detailsPA.Controls("PrintCH" & (28 + loopcount).ToString), System.Windows.Forms.CheckBox).Visible = Bflug

        Next loopcount
        kouhi2T6.Visible = Bflug

    End Sub
    ''' <summary>
    ''' Toggles only text boxes kouhi3T0–5 and their label, with no print check boxes.
    ''' </summary>
    Private Sub VisibleKouhi3(ByVal Bflug As Boolean)

        Dim loopcount As Integer

        kouhi_2L5.Visible = Bflug
        For loopcount = 0 To 5
            CType(detailsPA.Controls("kouhi3T" & loopcount.ToString), System.Windows.Forms.TextBox).Visible = Bflug
        Next loopcount

    End Sub
    Private Sub VisibleKouhi4(ByVal Bflug As Boolean)

        Dim loopcount As Integer

        kouhi_2L6.Visible = Bflug

        For loopcount = 0 To 5
            CType(detailsPA.Controls("kouhi4T" & loopcount.ToString), System.Windows.Forms.TextBox).Visible = Bflug
        Next loopcount

    End Sub

    ''' <summary>
    ''' Toggles ihoT0–5 together with check boxes PrintCH34–39.
    ''' </summary>
    Private Sub VisibleIho(ByVal Bflug As Boolean)

        Dim loopcount As Integer

        kouhi_2L7.Visible = Bflug

        For loopcount = 0 To 5
            CType(detailsPA.Controls("ihoT" & loopcount.ToString), System.Windows.Forms.TextBox).Visible = Bflug
            CType(detailsPA.Controls("PrintCH" & (34 + loopcount).ToString), System.Windows.Forms.CheckBox).Visible = Bflug

        Next loopcount

    End Sub


End Class
