' Builds, fills, clears and tears down the rows of the information sheet panel j_hyouziPA inside
' j_basePA. J_ControleLoad clones one set of template controls (the names ending in 0) into twenty
' parallel arrays, one row per index. J_ControleClear removes and disposes those clones again, and
' every row method relies on all twenty arrays having the same length. JyouhouShow is the entry
' point for a prescription: it repairs the calendar date, then either fills the rows or runs
' J_Data_Update on the open connection and an optional mirror .mdb, and finally sizes the vertical
' scroll bar to the drug count. J_Clear blanks and hides rows, J_Visible toggles one row, and
' j_seibunT_Click shows a warning for a row whose text is red.
Imports System.Data.OleDb
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the sheet for the prescription at InsuDataB.IpresNo, using the caller's open
    ''' connection. The order matters: the calendar date is fixed first, and the rows are cleared
    ''' before J_DATA_HYOUZI and J_YOUHOU_DATA_HYOUZI fill them. The scroll bar is resized last from
    ''' Idrug_array_suu, so it follows the row count whichever branch ran.
    ''' </summary>
    Private Sub JyouhouShow(ByRef dr_jsCON As OleDbConnection)
        Dim Li As Integer

        ' A calendar value earlier than the cutoff literal is treated as not set. It is replaced
        ' by the stored prescription date when that text parses as a date, otherwise by the
        ' current date and time.
        If DX_BasB.Dcalendar(InsuDataB.IpresNo) < #1/1/2005# Then
            If IsDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)) Then
                DX_BasB.Dcalendar(InsuDataB.IpresNo) = CDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo))
            Else
                DX_BasB.Dcalendar(InsuDataB.IpresNo) = Now
            End If
        End If
        If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 Then  '3ファイルデータがある時 （1から）
            Lheight = 10
            ' J_Clear blanks and hides rows 0 to 79 first, so nothing from the previous
            ' prescription survives into this one.
            J_Clear(False)
            J_DATA_HYOUZI(dr_jsCON)
            J_YOUHOU_DATA_HYOUZI()
            ' Bookkeeping after a fill: the counter grows by one per call on this path, and the
            ' per-prescription flag records that this prescription's sheet was built.
            InsuB.Lprpare_count = InsuB.Lprpare_count + 1
            InsuDataB.Bjyouhou(InsuDataB.IpresNo) = True
            Iprint_mode = 2
            GuideB7.GuideIndicateGu("PrDiIn3_2", 1)
        Else
            ' No drug in slot 1. The data is updated on the main connection and, when mirroring is
            ' enabled, on the mirror database too, before the empty sheet and a notice are shown.
            J_Data_Update(dr_jsCON)
            If IniB.Bmirror Then
                ' The mirror path is the folder setting concatenated directly with the file name,
                ' so Smirror_folder must already end with a path separator.
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                    Dim dr_jsCON2 As OleDbConnection
                    ' A separate connection is opened just for the mirror file, leaving the
                    ' caller's connection untouched, and it is closed after the update.
                    dr_jsCON2 = New OleDbConnection

                    dr_jsCON2.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)

                    dr_jsCON2.Open()
                    J_Data_Update(dr_jsCON2)
                    If Not dr_jsCON2 Is Nothing Then
                        dr_jsCON2.Close()
                    End If
                Else
                    ' The warning appears on each call while the mirror file is missing, until the
                    ' user answers Yes once; that sets Bmirror_msg and silences it while the flag
                    ' stays True. DefaultButton2 makes No the default answer, so pressing Enter
                    ' keeps the warning on.
                    If mainB.Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Nothing) = MsgBoxResult.Yes Then
                            mainB.Bmirror_msg = True
                        End If
                    End If
                End If
            End If

            ' Both outcomes of the update end with the rows blanked and hidden, followed by a
            ' message that there is no drug to show.
            J_Clear(False)
            MsgBox("表示できる医薬品がありません。", MsgBoxStyle.OkOnly, Nothing)
        End If

        ' Li is the full content height: one row height per drug plus one extra row. Example:
        ' Itani_height 111 and 4 drugs give 111 * 5 = 555.
        Li = Itani_height * (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1)
        ' When the content fits in the visible panel, scrolling is switched off. Otherwise the
        ' overflow is split into hundredths to size the scroll steps.
        If j_basePA.Height >= Li Then
            jyouhouSB.Enabled = False
        Else
            ' Worked example: Li 555 and panel height 355 give an overflow of 200 and SIscroll 2,
            ' so LargeChange is 40, SmallChange 10 and Maximum 200 + 40 - 1 = 239. A scroll bar's
            ' reachable value tops out at Maximum - LargeChange + 1, here 200, which equals the
            ' overflow, so the last row can be scrolled fully into view.
            SIscroll = (Li - j_basePA.Height) / 100
            jyouhouSB.Enabled = True
            jyouhouSB.LargeChange = CInt(SIscroll * 20)
            jyouhouSB.SmallChange = CInt(SIscroll * 5)
            jyouhouSB.Minimum = 0
            jyouhouSB.Maximum = Li - j_basePA.Height + jyouhouSB.LargeChange - 1

        End If

        ' The row panel goes back to the top for each newly shown prescription.
        j_hyouziPA.Top = 0

    End Sub

    Private Sub j_sikibetuT_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        If My.Computer.Keyboard.ShiftKeyDown Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Clicking a row's name box shows a warning only when that box's text is pure opaque red; any
    ''' other color does nothing. The row index comes from Usefle.GetIndex against the j_seibunT
    ''' array. It selects the drug code that is passed to InsuDataB.PD_PZdataInDa together with item
    ''' 6.
    ''' </summary>
    Private Sub j_seibunT_Click(ByVal Sender As Object, ByVal e As System.EventArgs)                       '製品名クリック
        Dim Ti1, Litem As Integer, Tscb, Tmsg2 As String
        Dim BCN As OleDbConnection

        Ti1 = Usefle.GetIndex(Sender, j_seibunT)
        With CType(Sender, TextBox)
            If .ForeColor = Color.FromArgb(255, 255, 0, 0) Then
                Tscb = "" : Tmsg2 = ""
                ' The connection is opened before the grade check and closed on every branch. That
                ' covers the early exit when mainB.Igrade is 3 or lower, and both results of the
                ' check, each of which closes it before anything is shown.
                BCN = mainB.OpenNewDrugCON()
                Litem = 6
                If mainB.Igrade <= 3 Then mainB.CloseNewDrugCON(BCN) : Exit Sub
                ' When the check returns True, the text held in Tmsg2 after the call is what gets
                ' displayed.
                If InsuB.ConvWarningInsu(BCN, .Text, InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Ti1), Litem), Tscb, Tmsg2) Then
                    mainB.CloseNewDrugCON(BCN)
                    ' MessageF is shown before its caption and text are set. The whole text is
                    ' then selected, so the red color and the bold 14 point font apply to all of
                    ' it.
                    MessageF.Show()
                    MessageF.Text = "警告"    'Caption変更
                    With MessageF.messageRT
                        .Text = Tmsg2
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .SelectionColor = Color.FromArgb(255, 255, 0, 0)
                        .SelectionFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 14, Drawing.FontStyle.Bold)
                    End With
                Else
                    mainB.CloseNewDrugCON(BCN)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds Ictr_max + 1 rows by cloning each template control into parallel arrays with indexes
    ''' 0 to Ictr_max, stacking the rows by Itani_height inside j_hyouziPA. Any earlier rows are
    ''' removed first by J_ControleClear. Layout is suspended for the whole build and resumed with
    ''' False, so no layout pass is forced at the end. Ictr_max must be at least 79, because J_Clear
    ''' walks indexes 0 to 79 of every array.
    ''' </summary>
    Private Sub J_ControleLoad(ByRef Ictr_max As Integer)

        Dim Ctr_max As Integer
        Dim Li_height, Ltani_top As Integer

        ' Li_height is a three pixel gap added below each row.
        Li_height = 3
        Me.SuspendLayout()
        J_ControleClear()
        Application.DoEvents()
        ' The template combo's left and width are recorded before any clones exist.
        Me.Ij_kouCmbLeft = j_kouhatuCO0.Left
        Me.Ij_kouCmbWidth = j_kouhatuCO0.Width

        ReDim Me.j_noL(Ictr_max)
        ReDim Me.j_pictureP(Ictr_max)
        ReDim Me.j_sikibetuT(Ictr_max)
        ReDim Me.j_youL(Ictr_max)
        ReDim Me.j_kaisibiT(Ictr_max)
        ReDim Me.j_touyobiT(Ictr_max)
        ReDim Me.j_cicleT(Ictr_max)
        ReDim Me.j_suuT(Ictr_max)
        ReDim Me.j_drugT(Ictr_max)
        ReDim Me.j_seibunT(Ictr_max)
        ReDim Me.j_kikimeT(Ictr_max)
        ReDim Me.j_okiT(Ictr_max)
        ReDim Me.j_asaT(Ictr_max)
        ReDim Me.j_hiruT(Ictr_max)
        ReDim Me.j_yuuT(Ictr_max)
        ReDim Me.j_neruT(Ictr_max)
        ReDim Me.j_youhouT(Ictr_max)
        ReDim Me.j_kouhatuCO(Ictr_max)
        ReDim Me.j_sayouT(Ictr_max)
        ReDim Me.j_tyuuiT(Ictr_max)
        ' Row height runs from the top of j_noL0 to the bottom of j_sayouT0, plus the gap.
        ' Example: j_noL0.Top 2, j_sayouT0.Top 90 and height 20 give 90 + 20 - 2 + 3 = 111.
        Me.Itani_height = Me.j_sayouT0.Top + Me.j_sayouT0.Height - Me.j_noL0.Top + Li_height

        ' The inner panel is made tall enough to hold every row. JyouhouShow later compares the
        ' content height against j_basePA's height.
        Me.j_hyouziPA.Height = Me.Itani_height * (Ictr_max + 1)

        For Ctr_max = 0 To Ictr_max

            ' Each clone keeps its template's left and gets the template's top shifted down by
            ' this offset, so row 0 lands exactly on the template's position.
            Ltani_top = Me.Itani_height * Ctr_max

            Me.j_noL(Ctr_max) = New Label : Usefle.CtlCopyArrayLbl(Me.j_noL0, Me.j_noL(Ctr_max), Me.j_noL0.Left, Me.j_noL0.Top + Ltani_top)
            Me.j_hyouziPA.Controls.Add(Me.j_noL(Ctr_max))

            Me.j_pictureP(Ctr_max) = New PictureBox : Usefle.CtlCopyArrayPic(Me.j_pictureP0, Me.j_pictureP(Ctr_max), Me.j_pictureP0.Left, Me.j_pictureP0.Top + Ltani_top)
            Me.j_hyouziPA.Controls.Add(Me.j_pictureP(Ctr_max))
            Me.j_pictureP(Ctr_max).SizeMode = PictureBoxSizeMode.StretchImage

            Me.j_sikibetuT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_sikibetuT0, Me.j_sikibetuT(Ctr_max), Me.j_sikibetuT0.Left, Me.j_sikibetuT0.Top + Ltani_top)
            ' Every row's clone is wired to the same handler methods; j_seibunT_Click, for one,
            ' recovers the row index from the sender.
            AddHandler Me.j_sikibetuT(Ctr_max).Click, AddressOf Me.j_sikibetuT_Click
            Me.j_hyouziPA.Controls.Add(Me.j_sikibetuT(Ctr_max))

            Me.j_youL(Ctr_max) = New Label : Usefle.CtlCopyArrayLbl(Me.j_youL0, Me.j_youL(Ctr_max), Me.j_youL0.Left, Me.j_youL0.Top + Ltani_top)
            Me.j_hyouziPA.Controls.Add(Me.j_youL(Ctr_max))

            Me.j_kaisibiT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_kaisibiT0, Me.j_kaisibiT(Ctr_max), Me.j_kaisibiT0.Left, Me.j_kaisibiT0.Top + Ltani_top)
            AddHandler Me.j_kaisibiT(Ctr_max).TextChanged, AddressOf Me.j_kaisibiT_TextChanged
            AddHandler Me.j_kaisibiT(Ctr_max).DoubleClick, AddressOf Me.j_kaisibiT_DoubleClick
            Me.j_hyouziPA.Controls.Add(Me.j_kaisibiT(Ctr_max))

            Me.j_touyobiT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_touyobiT0, Me.j_touyobiT(Ctr_max), Me.j_touyobiT0.Left, Me.j_touyobiT0.Top + Ltani_top)
            AddHandler Me.j_touyobiT(Ctr_max).TextChanged, AddressOf Me.j_touyobiT_TextChanged
            Me.j_hyouziPA.Controls.Add(Me.j_touyobiT(Ctr_max))

            Me.j_cicleT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_cicleT0, Me.j_cicleT(Ctr_max), Me.j_cicleT0.Left, Me.j_cicleT0.Top + Ltani_top)
            AddHandler Me.j_cicleT(Ctr_max).TextChanged, AddressOf Me.j_cicleT_TextChanged
            Me.j_hyouziPA.Controls.Add(Me.j_cicleT(Ctr_max))

            Me.j_suuT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_suuT0, Me.j_suuT(Ctr_max), Me.j_suuT0.Left, Me.j_suuT0.Top + Ltani_top)
            Me.j_hyouziPA.Controls.Add(Me.j_suuT(Ctr_max))

            Me.j_drugT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_drugT0, Me.j_drugT(Ctr_max), Me.j_drugT0.Left, Me.j_drugT0.Top + Ltani_top)
            Me.j_hyouziPA.Controls.Add(Me.j_drugT(Ctr_max))

            Me.j_seibunT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_seibunT0, Me.j_seibunT(Ctr_max), Me.j_seibunT0.Left, Me.j_seibunT0.Top + Ltani_top)
            AddHandler Me.j_seibunT(Ctr_max).Click, AddressOf Me.j_seibunT_Click
            Me.j_hyouziPA.Controls.Add(Me.j_seibunT(Ctr_max))

            Me.j_kikimeT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_kikimeT0, Me.j_kikimeT(Ctr_max), Me.j_kikimeT0.Left, Me.j_kikimeT0.Top + Ltani_top)
            Me.j_hyouziPA.Controls.Add(Me.j_kikimeT(Ctr_max))

            Me.j_okiT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_okiT0, Me.j_okiT(Ctr_max), Me.j_okiT0.Left, Me.j_okiT0.Top + Ltani_top)
            AddHandler Me.j_okiT(Ctr_max).KeyPress, AddressOf Me.j_okiT_KeyPress
            Me.j_hyouziPA.Controls.Add(Me.j_okiT(Ctr_max))

            Me.j_asaT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_asaT0, Me.j_asaT(Ctr_max), Me.j_asaT0.Left, Me.j_asaT0.Top + Ltani_top)
            AddHandler Me.j_asaT(Ctr_max).KeyPress, AddressOf Me.j_asaT_KeyPress
            Me.j_hyouziPA.Controls.Add(Me.j_asaT(Ctr_max))

            Me.j_hiruT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_hiruT0, Me.j_hiruT(Ctr_max), Me.j_hiruT0.Left, Me.j_hiruT0.Top + Ltani_top)
            AddHandler Me.j_hiruT(Ctr_max).KeyPress, AddressOf Me.j_hiruT_KeyPress
            Me.j_hyouziPA.Controls.Add(Me.j_hiruT(Ctr_max))

            Me.j_yuuT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_yuuT0, Me.j_yuuT(Ctr_max), Me.j_yuuT0.Left, Me.j_yuuT0.Top + Ltani_top)
            AddHandler Me.j_yuuT(Ctr_max).KeyPress, AddressOf Me.j_yuuT_KeyPress
            Me.j_hyouziPA.Controls.Add(Me.j_yuuT(Ctr_max))

            Me.j_neruT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_neruT0, Me.j_neruT(Ctr_max), Me.j_neruT0.Left, Me.j_neruT0.Top + Ltani_top)
            AddHandler Me.j_neruT(Ctr_max).KeyPress, AddressOf Me.j_neruT_KeyPress
            Me.j_hyouziPA.Controls.Add(Me.j_neruT(Ctr_max))

            Me.j_youhouT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_youhouT0, Me.j_youhouT(Ctr_max), Me.j_youhouT0.Left, Me.j_youhouT0.Top + Ltani_top)
            Me.j_hyouziPA.Controls.Add(Me.j_youhouT(Ctr_max))


            Me.j_kouhatuCO(Ctr_max) = New ComboBox : Usefle.CtlCopyArrayCmb(Me.j_kouhatuCO0, Me.j_kouhatuCO(Ctr_max), Me.j_kouhatuCO0.Left, Me.j_kouhatuCO0.Top + Ltani_top)
            AddHandler Me.j_kouhatuCO(Ctr_max).SelectedIndexChanged, AddressOf Me.j_kouhatuCO_SelectedIndexChanged
            AddHandler Me.j_kouhatuCO(Ctr_max).KeyPress, AddressOf Me.j_kouhatuCO_KeyPress
            AddHandler Me.j_kouhatuCO(Ctr_max).DropDown, AddressOf Me.j_kouhatuCO_DropDown
            AddHandler Me.j_kouhatuCO(Ctr_max).DropDownClosed, AddressOf Me.j_kouhatuCO_DropDownClosed
            Me.j_hyouziPA.Controls.Add(Me.j_kouhatuCO(Ctr_max))
            ' Each new combo is raised above the controls already in the panel at that moment.
            Me.j_kouhatuCO(Ctr_max).BringToFront()

            Me.j_sayouT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_sayouT0, Me.j_sayouT(Ctr_max), Me.j_sayouT0.Left, Me.j_sayouT0.Top + Ltani_top)
            AddHandler Me.j_sayouT(Ctr_max).KeyPress, AddressOf Me.j_sayouT_KeyPress
            Me.j_hyouziPA.Controls.Add(Me.j_sayouT(Ctr_max))

            Me.j_tyuuiT(Ctr_max) = New TextBox : Usefle.CtlCopyArrayTxt(Me.j_tyuuiT0, Me.j_tyuuiT(Ctr_max), Me.j_tyuuiT0.Left, Me.j_tyuuiT0.Top + Ltani_top)
            AddHandler Me.j_tyuuiT(Ctr_max).KeyPress, AddressOf Me.j_tyuuiT_KeyPress
            Me.j_hyouziPA.Controls.Add(Me.j_tyuuiT(Ctr_max))
            ' DoEvents after each row lets pending window messages run during a long build.
            Application.DoEvents()

        Next

        ' Row 0 clones sit exactly on their templates' positions, so each one is brought to the
        ' front to stay above anything else at that spot.
        Me.j_noL(0).BringToFront()
        Me.j_pictureP(0).BringToFront()
        Me.j_sikibetuT(0).BringToFront()
        Me.j_youL(0).BringToFront()
        Me.j_kaisibiT(0).BringToFront()
        Me.j_touyobiT(0).BringToFront()
        Me.j_cicleT(0).BringToFront()
        Me.j_suuT(0).BringToFront()
        Me.j_drugT(0).BringToFront()
        Me.j_seibunT(0).BringToFront()
        Me.j_kikimeT(0).BringToFront()
        Me.j_okiT(0).BringToFront()
        Me.j_asaT(0).BringToFront()
        Me.j_hiruT(0).BringToFront()
        Me.j_yuuT(0).BringToFront()
        Me.j_neruT(0).BringToFront()
        Me.j_youhouT(0).BringToFront()
        Me.j_kouhatuCO(0).BringToFront()
        Me.j_sayouT(0).BringToFront()
        Me.j_tyuuiT(0).BringToFront()
        Me.j_hyouziPA.Top = 0
        ' The scroll bar stays off until JyouhouShow sizes it for real content.
        Me.jyouhouSB.Enabled = False


        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Removes every cloned row from j_hyouziPA in reverse index order, disposes each control,
    ''' drops the arrays and blanks the templates. The loop's bound comes from j_noL alone, relying
    ''' on J_ControleLoad having sized all twenty arrays alike. Afterwards the arrays are Nothing,
    ''' so J_Clear and J_Visible cannot run until J_ControleLoad rebuilds them.
    ''' </summary>
    Private Sub J_ControleClear()
        Dim Ti As Integer


        ' The outer panel is placed directly under the title panel, and the scroll bar value is
        ' reset to 0 before the rows go.
        Me.j_basePA.Top = Me.j_titleP.Height
        Me.jyouhouSB.Value = 0
        ' On the first call the arrays are still Nothing, so only the template reset below runs.
        If Me.j_noL Is Nothing = False Then
            For Ti = UBound(Me.j_noL) To 0 Step -1
                Me.j_hyouziPA.Controls.Remove(Me.j_noL(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_pictureP(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_sikibetuT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_youL(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_kaisibiT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_touyobiT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_cicleT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_suuT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_drugT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_seibunT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_kikimeT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_okiT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_asaT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_hiruT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_yuuT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_neruT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_youhouT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_kouhatuCO(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_sayouT(Ti))
                Me.j_hyouziPA.Controls.Remove(Me.j_tyuuiT(Ti))
                Me.j_noL(Ti).Dispose()
                Me.j_pictureP(Ti).Dispose()
                Me.j_sikibetuT(Ti).Dispose()
                Me.j_youL(Ti).Dispose()
                Me.j_kaisibiT(Ti).Dispose()
                Me.j_touyobiT(Ti).Dispose()
                Me.j_cicleT(Ti).Dispose()
                Me.j_suuT(Ti).Dispose()
                Me.j_drugT(Ti).Dispose()
                Me.j_seibunT(Ti).Dispose()
                Me.j_kikimeT(Ti).Dispose()
                Me.j_okiT(Ti).Dispose()
                Me.j_asaT(Ti).Dispose()
                Me.j_hiruT(Ti).Dispose()
                Me.j_yuuT(Ti).Dispose()
                Me.j_neruT(Ti).Dispose()
                Me.j_youhouT(Ti).Dispose()
                Me.j_kouhatuCO(Ti).Dispose()
                Me.j_sayouT(Ti).Dispose()
                Me.j_tyuuiT(Ti).Dispose()
            Next
        End If

        Me.j_noL = Nothing
        Me.j_pictureP = Nothing
        Me.j_sikibetuT = Nothing
        Me.j_youL = Nothing
        Me.j_kaisibiT = Nothing
        Me.j_touyobiT = Nothing
        Me.j_cicleT = Nothing
        Me.j_suuT = Nothing
        Me.j_drugT = Nothing
        Me.j_seibunT = Nothing
        Me.j_kikimeT = Nothing
        Me.j_okiT = Nothing
        Me.j_asaT = Nothing
        Me.j_hiruT = Nothing
        Me.j_yuuT = Nothing
        Me.j_neruT = Nothing
        Me.j_youhouT = Nothing
        Me.j_kouhatuCO = Nothing
        Me.j_sayouT = Nothing
        Me.j_tyuuiT = Nothing

        ' The templates get the same blank text, Tags and background colors that J_Clear gives
        ' each clone, so they match a cleared row.
        Me.j_noL0.Text = ""
        Me.j_pictureP0.Image = Nothing
        Me.j_sikibetuT0.Text = ""
        Me.j_kaisibiT0.Tag = ""
        Me.j_kaisibiT0.Text = ""
        Me.j_touyobiT0.Text = ""
        Me.j_cicleT0.Text = ""
        Me.j_suuT0.Text = ""
        Me.j_drugT0.Text = ""
        Me.j_seibunT0.Text = ""
        Me.j_kikimeT0.Text = ""
        Me.j_okiT0.Text = ""
        Me.j_okiT0.BackColor = Color.FromArgb(255, 230, 255, 255)
        Me.j_asaT0.Text = ""
        Me.j_asaT0.BackColor = Color.FromArgb(255, 230, 255, 230)
        Me.j_hiruT0.Text = ""
        Me.j_hiruT0.BackColor = Color.FromArgb(255, 255, 255, 230)
        Me.j_yuuT0.Text = ""
        Me.j_yuuT0.BackColor = Color.FromArgb(255, 255, 245, 230)
        Me.j_neruT0.Text = ""
        Me.j_neruT0.BackColor = Color.FromArgb(255, 255, 230, 230)
        Me.j_youhouT0.Text = ""
        Me.j_youhouT0.Tag = ""
        Me.j_kouhatuCO0.Text = ""
        Me.j_sayouT0.Text = ""
        Me.j_tyuuiT0.Text = ""

    End Sub

    ''' <summary>
    ''' Blanks and hides rows 0 to 79, so each of the twenty arrays must have at least 80 entries. A
    ''' row is blanked only when its number label or combo has text, which skips rows that were
    ''' never filled. Every row is hidden either way.
    ''' </summary>
    Public Sub J_Clear(ByVal Bflug As Boolean)
        Dim Ti As Integer

        For Ti = 0 To 79
            If Len(Me.j_noL(Ti).Text) > 0 Or Len(Me.j_kouhatuCO(Ti).Text) > 0 Then
                Me.j_noL(Ti).Text = ""
                ' The old image is disposed before the reference is dropped, releasing its
                ' resources at once instead of waiting for collection.
                If Me.j_pictureP(Ti).Image IsNot Nothing Then Me.j_pictureP(Ti).Image.Dispose()
                Me.j_pictureP(Ti).Image = Nothing
                Me.j_sikibetuT(Ti).Text = ""
                Me.j_kaisibiT(Ti).Tag = ""
                Me.j_kaisibiT(Ti).Text = ""
                Me.j_touyobiT(Ti).Text = ""
                Me.j_cicleT(Ti).Text = ""
                Me.j_suuT(Ti).Text = ""
                Me.j_drugT(Ti).Text = ""
                Me.j_seibunT(Ti).Text = ""
                ' The name box color is restored from the template, which resets the red state
                ' that j_seibunT_Click checks before showing a warning.
                Me.j_seibunT(Ti).ForeColor = Me.j_seibunT0.ForeColor
                Me.j_kikimeT(Ti).Text = ""
                Me.j_okiT(Ti).Text = ""
                ' Each of the five colored boxes gets back the same background color its template
                ' gets in J_ControleClear.
                Me.j_okiT(Ti).BackColor = Color.FromArgb(255, 230, 255, 255)
                Me.j_asaT(Ti).Text = ""
                Me.j_asaT(Ti).BackColor = Color.FromArgb(255, 230, 255, 230)
                Me.j_hiruT(Ti).Text = ""
                Me.j_hiruT(Ti).BackColor = Color.FromArgb(255, 255, 255, 230)
                Me.j_yuuT(Ti).Text = ""
                Me.j_yuuT(Ti).BackColor = Color.FromArgb(255, 255, 245, 230)
                Me.j_neruT(Ti).Text = ""
                Me.j_neruT(Ti).BackColor = Color.FromArgb(255, 255, 230, 230)
                Me.j_youhouT(Ti).Text = ""
                Me.j_youhouT(Ti).Tag = ""
                ' Combo items are cleared as well as the text, so no choices from the previous
                ' prescription remain.
                Me.j_kouhatuCO(Ti).Items.Clear()
                Me.j_kouhatuCO(Ti).Text = ""
                Me.j_sayouT(Ti).Text = ""
                Me.j_tyuuiT(Ti).Text = ""
            End If
            J_Visible(Ti, False)
        Next
    End Sub

    ''' <summary>
    ''' Sets the Visible flag of all twenty controls in row SHid at once. SHid must lie within the
    ''' bounds of the arrays.
    ''' </summary>
    Private Sub J_Visible(ByVal SHid As Integer, ByVal Bflug As Boolean)

        Me.j_noL(SHid).Visible = Bflug
        Me.j_pictureP(SHid).Visible = Bflug
        Me.j_sikibetuT(SHid).Visible = Bflug
        Me.j_youL(SHid).Visible = Bflug
        Me.j_kaisibiT(SHid).Visible = Bflug
        Me.j_touyobiT(SHid).Visible = Bflug
        Me.j_cicleT(SHid).Visible = Bflug
        Me.j_suuT(SHid).Visible = Bflug
        Me.j_drugT(SHid).Visible = Bflug
        Me.j_seibunT(SHid).Visible = Bflug
        Me.j_kikimeT(SHid).Visible = Bflug
        Me.j_okiT(SHid).Visible = Bflug
        Me.j_asaT(SHid).Visible = Bflug
        Me.j_hiruT(SHid).Visible = Bflug
        Me.j_yuuT(SHid).Visible = Bflug
        Me.j_neruT(SHid).Visible = Bflug
        Me.j_youhouT(SHid).Visible = Bflug
        Me.j_kouhatuCO(SHid).Visible = Bflug
        Me.j_sayouT(SHid).Visible = Bflug
        Me.j_tyuuiT(SHid).Visible = Bflug
    End Sub
End Class
