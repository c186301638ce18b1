' Rescales the form's controls when the window is resized, opens settings and billing forms from
' the menu, and starts a new prescription entry from the input button. ControlResize divides the
' new width and height by the sizes stored in Ix_form and Iy_form, stores the new sizes for the
' next call, then scales every control's position, size and font. Each menu handler sets IformShow
' before opening its form, then raises the form if FormLoad returns True and otherwise shows it.
' cons_nyuB_Click branches on TaTo: one branch asks for a password, the other resets the entry
' area, builds a unique prescription ID and prepares the input fields.
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    Private Sub ControlResize()
        On Error GoTo ErrorHandle
        Dim resize As Single
        Dim resizeH As Single
        Dim Control As Control
        Dim I_i As Integer
        Dim I_count As Integer
        Dim ReturnStr As Short = 0
        Dim allControls() As Control

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        With Me
            ' A window smaller than the stored original size is snapped back to that size, and the
            ' method returns before any ratio or stored size is updated.
            If .Width < Ix_original_form Or .Height < Iy_original_form Then
                .Width = Ix_original_form
                .Height = Iy_original_form
                Exit Sub
            End If

            ' The ratio is relative to the previous resize, not the original size. For example, a
            ' width going from 800 to 1000 gives 1.25, so a control at Left 40 moves to 50.
            resize = .Width / Ix_form    '変更後のｻｲｽﾞを変更前のｻｲｽﾞで割る

            Ix_form = .Width
            resizeH = .Height / Iy_form
            Iy_form = .Height

            ' When this setting is True, the ratios and stored sizes are still updated, but no
            ' control is scaled.
            If IniB.Bmain_winsize = False Then

                progressF.Show()
                progressF.indicateP.Left = -progressF.baseP.Width
                progressF.memoL.Text = "ウィンドウサイズ変更中、しばらくお待ちください。"

                ' The controls are enumerated once here only to count them. This gives the
                ' progress bar its denominator before the scaling pass enumerates them again.
                allControls = mainB.GetAllControls(Me)
                For Each Control In allControls
                    I_count = I_count + 1
                Next

                ' The form stays hidden while the controls are scaled and is shown again after the
                ' End With.
                Me.Visible = False
                For Each Control In mainB.GetAllControls(Me)
                    Control.Left = CInt(Control.Left * resize)         '位置変更
                    Control.Top = CInt(Control.Top * resizeH)
                    Control.Width = CInt(Control.Width * resize)       'ｻｲｽﾞ変更
                    Control.Height = CInt(Control.Height * resizeH)

                    ' Panels and group boxes keep their font. Every other control gets a font
                    ' scaled by the height ratio. For example, 9pt times 1.25 is 11.25, which CInt
                    ' rounds to 11. Bold is kept; any other style falls back to regular.
                    If TypeOf Control Is Panel = False And TypeOf Control Is GroupBox = False Then
                        If Control.Font.Style = FontStyle.Bold Then
                            Control.Font = New Font(Control.Font.Name, CInt(Control.Font.Size * resizeH), FontStyle.Bold)
                        Else
                            Control.Font = New Font(Control.Font.Name, CInt(Control.Font.Size * resizeH))
                        End If
                    End If

                    I_i = I_i + 1

                    ' The bar starts hidden to the left at -width and slides right until Left
                    ' reaches 0 on the last control. For example, with a width of 200 and 50
                    ' controls, Left is -100 after 25 controls.
                    progressF.indicateP.Left = CInt(-progressF.baseP.Width + (progressF.baseP.Width * I_i) / I_count)

                    ' DoEvents lets the progress form repaint during the loop.
                    Application.DoEvents()
                Next

                If progressF IsNot Nothing Then progressF.Close()

                ' The five list boxes also get their column widths scaled by the width ratio,
                ' since column width is not a control bound and the loop above does not change it.
                cons_nomikataLI1.ColumnWidth = CInt(cons_nomikataLI1.ColumnWidth * resize)
                cons_nomikataLI2.ColumnWidth = CInt(cons_nomikataLI2.ColumnWidth * resize)
                cons_nomikataLI3.ColumnWidth = CInt(cons_nomikataLI3.ColumnWidth * resize)
                cons_nomikataLI4.ColumnWidth = CInt(cons_nomikataLI4.ColumnWidth * resize)
                cons_nomikataLI5.ColumnWidth = CInt(cons_nomikataLI5.ColumnWidth * resize)

            End If
        End With

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Visible = True
        Exit Sub

ErrorHandle:
        ' These four error numbers are skipped silently so the loop carries on with the next
        ' statement. Any other error shows the Abort/Retry/Ignore box.
        If Err.Number = 438 Or Err.Number = 393 Then Resume Next
        If Err.Number = 383 Then Resume Next
        If Err.Number = 384 Then Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ReturnStr = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        ' Retry runs the failing statement again.
        Select Case ReturnStr
            Case MsgBoxResult.Abort
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            ' Restores the progress form and visibility on any result other than the three handled
            ' above.
            Case Else
                If progressF IsNot Nothing Then progressF.Close()
                Me.Visible = True
                Exit Sub
        End Select
    End Sub

    Public Sub rece_mainteM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rece_mainteM.Click
        IformShow = 22
        ' Repeated clicks reuse the form: it is brought to the front if FormLoad reports it
        ' loaded, otherwise it is shown.
        If FormLoad("ReseMainteF") Then
            ReseMainteF.BringToFront()
        Else
            ReseMainteF.Show()
        End If
    End Sub

    Public Sub rece_meisaiM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rece_meisaiM.Click

        ShowInsuranceDaHy()

    End Sub

    Public Sub rece_seikyuM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rece_seikyuM.Click

        IformShow = 23
        If FormLoad("DX_seikyuF") Then
            DX_seikyuF.BringToFront()
        Else
            Cursor.Current = Cursors.WaitCursor

            DX_seikyuF.Show()


            Cursor.Current = Cursors.Default
        End If

    End Sub

    Public Sub set_dxM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_dxM.Click
        IformShow = 43

        If FormLoad("DX_iniF") Then
            DX_iniF.BringToFront()
        Else
            Cursor.Current = Cursors.WaitCursor
            DX_iniF.Show()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' With TaTo set, this opens TT_initialF without setting IformShow. Otherwise it sets IformShow
    ''' and opens InitialF.
    ''' </summary>
    Public Sub set_initialM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_initialM.Click

        If TaTo Then
            If FormLoad("TT_initialF") Then
                ' Visible is set before BringToFront, so a hidden but loaded form reappears.
                TT_initialF.Visible = True
                TT_initialF.BringToFront()
            Else
                TT_initialF.Show()
            End If
        Else

            IformShow = 41
            If FormLoad("InitialF") Then
                InitialF.BringToFront()
            Else
                Cursor.Current = Cursors.WaitCursor
                InitialF.Show()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Public Sub set_netM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_netM.Click
        IformShow = 45

        If FormLoad("NET_iniF") Then
            NET_iniF.BringToFront()
        Else
            Cursor.Current = Cursors.WaitCursor
            NET_iniF.Show()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Public Sub set_taiM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_taiM.Click

        IformShow = 44

        If FormLoad("DX_taisetF") Then
            DX_taisetF.BringToFront()
        Else
            Cursor.Current = Cursors.WaitCursor
            DX_taisetF.Show()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub set_vdM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_vdM.Click

        IformShow = 46

        If FormLoad("VDiniF") Then
            VDiniF.BringToFront()
        Else
            Cursor.Current = Cursors.WaitCursor
            VDiniF.Show()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub set_engM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_engM.Click

        IformShow = 47
        If FormLoad("EnglishIniF") Then
            EnglishIniF.BringToFront()
        Else
            Cursor.Current = Cursors.WaitCursor
            EnglishIniF.Show()
            Cursor.Current = Cursors.Default
        End If


    End Sub


    Public Sub set_youM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_youM.Click
        IformShow = 42

        If FormLoad("sentenceF") Then
            sentenceF.BringToFront()
        Else
            sentenceF.Show()
        End If
    End Sub



    Public Sub cons_nyuB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cons_nyuB.Click

        If TaTo Then
            cons_nyuB_ClickTato()
        Else
            cons_nyuB_ClickTyou()
        End If

    End Sub

    Private Sub cons_nyuB_ClickTyou()
        Dim list As DictionaryEntry
        Dim I_i As Integer
        Dim ReturnStr As Short = 0
        On Error GoTo ErrorHandle

        ' The message tells the user the usage period has expired and that Private.dat must be
        ' replaced. No entry is started.
        If Bnot_use Then
            MsgBox("使用期限が過ぎました。新しいPrivate.datを入手して、ファイルを書き換えてください。")
            Exit Sub
        End If


        Cancel_insu()

        historyPA.SendToBack()

        ' When Bprescription is False and the input-style option is on, the entry is handed to
        ' PrescriptionF instead. The method returns before the wait cursor or any reset.
        If Bprescription = False And IniB.Binput_style Then
            Call ClearListChoiceDaHy(co_addLI)
            PrescriptionF.Show()
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Bcons_dr_syu = False
        santei_baseCH.CheckState = System.Windows.Forms.CheckState.Checked

        santei_consCH.CheckState = System.Windows.Forms.CheckState.Checked
        santei_yakuCH.CheckState = System.Windows.Forms.CheckState.Checked


        ' BLANK_SELECT must find a free prescription slot. It returns False when all slots are in
        ' use, and the user is told to finish one first.
        If BLANK_SELECT() = False Then
            MsgBox("処方入力枠がいっぱいです。いずれかの処方を終了してから、入力してください。")
            Exit Sub
        End If

        ' The second argument to ResetAllDaHy is the opposite of Bprescription.
        If Bprescription Then
            Call ResetAllDaHy(False, False)
        Else
            Call ResetAllDaHy(False, True)
        End If

        Call ClearConsBoxFgDaHy(prepareDGV)

        dateT.Text = Format(Now, "yyyy年 M月 d日")


        ' The "yyyy/MM/dd/HH/mm" format is 16 characters long. The loop below keeps those 16 and
        ' appends a two-character counter suffix.
        Scons_pres_ID(IpresNo) = Format(Now, "yyyy/MM/dd/HH/mm")
        Dpr_Date(IpresNo) = Now
        Dco_Date(IpresNo) = Now

        cons_pr_dateT.Text = Format(Now, "yyyy/MM/dd")
        cons_co_dateT.Text = Format(Now, "yyyy/MM/dd")

        If Igrade > 1 Then IniB.S_yakuzai = Trim(yakuzaisiCO.Text)

        Dim SelectCON As OleDb.OleDbConnection
        SelectCON = OpenNewTyouzaiCON()

        ' Tries suffixes 0 to 99 in order and keeps the first ID not yet present in the CO_ID
        ' column of considerations. If all 100 exist, the ID ends with the suffix for 99.
        For I_i = 0 To 99
            Scons_pres_ID(IpresNo) = Strings.Left(Scons_pres_ID(IpresNo), 16) & FullStrLeft(Format(I_i), "0", 2)
            If SameData(SelectCON, "considerations", "CO_ID", Scons_pres_ID(IpresNo)) = False Then
                Exit For
            End If
        Next

        Call CloseNewTyouzaiCON(SelectCON)

        ' Also checks the IDs held in the other slots. If one matches, the suffix becomes the
        ' current seconds, so two entries started in the same minute can still get different IDs.
        For I_i = 0 To Scons_pres_ID.GetUpperBound(0)
            If IpresNo <> I_i Then
                If Scons_pres_ID(IpresNo) = Scons_pres_ID(I_i) Then
                    Scons_pres_ID(IpresNo) = Strings.Left(Scons_pres_ID(IpresNo), 16) & Format(Now, "ss")
                End If
            End If
        Next

        ' Only grades above 2 refill the customer and doctor combos. Grades above 1 also store the
        ' pharmacist combo text in IniB.S_yakuzai just before this.
        If Igrade > 2 Then
            Call SetCustComboDaHy(cons_custCO0, False, False, Bitti_combo, 1, "", 0)
            Call SetDoctComboDaHy(cons_doctCO0, False, False, Bitti_combo, IniB.Bdoct_sort, 1, "", "")
        End If

        cons_idT.Text = Scons_pres_ID(IpresNo)

        I_ii_continue(IpresNo) = 1

        Call ENABLED_Control(IpresNo, 1)
        ' Clicks the patient button through code, so the entry starts on patient selection.
        pre_custB.PerformClick() ''患者

        Bpic_zorder(IpresNo) = False
        BdrP_zorder(IpresNo) = False

        ' Fills the base addition list from IniB.Sbase_add split on "|" (mode 1).
        Call Bas_Co_Hensyuu(bas_addLI, IniB.Sbase_add, 1, "|")

        If BoolYakanKyuuzituInsu() Then
            If MsgBox("夜間・休日等加算を算定しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For I_i = 0 To bas_addLI.Items.Count - 1
                    list = bas_addLI.Items(I_i)
                    ' Only the list item whose value equals this code is selected, and only if the
                    ' user answers Yes to the night/holiday addition question.
                    If CStr(list.Value) = "450000870" Then
                        bas_addLI.SetSelected(I_i, True)
                    End If
                Next
            End If
        End If


        basCO.Text = ComboKey(basCO, IniB.Sbase_code)
        ' Stores the current selection for this slot in Sbas_add_keep, as returned by
        ' Bas_Co_Hensyuu in mode 2 with "," as separator.
        Sbas_add_keep(IpresNo) = Bas_Co_Hensyuu(bas_addLI, "", 2, ",")

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If cons_pr_dateT.Enabled Then cons_pr_dateT.Focus()

        Exit Sub

ErrorHandle:
        ' Abort resets the cursor and ends the whole application through End. Retry runs the
        ' failing statement again, and Ignore continues after it.
        ReturnStr = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ReturnStr
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    Private Sub cons_nyuB_ClickTato()


        Dim ReturnStr As Short = 0
        On Error GoTo ErrorHandle


        ' In this branch a new entry begins with the modal password dialog. The method returns
        ' when the dialog closes.
        PassWordF.ShowDialog()

        Exit Sub


ErrorHandle:
        ReturnStr = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ReturnStr
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub
End Class
