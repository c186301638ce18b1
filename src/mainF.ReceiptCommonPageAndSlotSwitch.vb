' Part of the main form that prints a shared receipt section and switches the form between
' prescription slots. ReceiveCommonPrint first draws the base layout through ReceiveCommon2Print,
' then adds a contact notice, optional images and one randomly chosen food entry read from an
' Access database. cust_selectL_Click saves the current slot's dispensing fields into Idispe_Keep,
' selects the new slot, and calls CUST_CHENGE to reload that slot's controls, grids, totals, focus
' and page button. The remaining handlers open the new doctor and patient forms, manage the
' comment box, and recompute the payment total when Enter is pressed in the payment boxes.
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "FormView関連／共通プリント"
    ''' <summary>
    ''' Draws at origin (SIx, SIy) with scale SIbairitu; each coordinate is (offset + origin) *
    ''' SIbairitu, so the origin is scaled too. For example, SIx = 10 and SIbairitu = 2 put the
    ''' notice text at x = (15 + 10) * 2 = 50. Returns True after drawing, or False if the base
    ''' print fails.
    ''' </summary>
    Public Function ReceiveCommonPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean
        'BdotPcm               :１／１００ｃｍ⇒ドットに換算する。
        'PrintFontLen.PrintTextLen          :全角×SIkakudazi文字の幅を上のx,yから出力

        Dim ImageBuf As Image
        Dim ItmpB As Integer
        Dim SBrush1 As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 0))   '黒
        Dim SfontS As Font
        Dim SpenB As New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 1) '黒
        Dim psp As Single
        Dim JJsde As New PrintFontLen

        ' Any runtime error jumps to ReceiveBasicErr, which lets the user retry the failing
        ' statement, skip it or abort.
        On Error GoTo ReceiveBasicErr


        '基本プリント
        If ReceiveCommon2Print(e, SIx, SIy, 0.93 * SIbairitu) = False Then ReceiveCommonPrint = False : Exit Function

        Dim SmojiX As Single, SmojiY As Single
        Dim StringX As String
        Dim RecF As RectangleF
        Dim SIorg_x As Single, SIorg_y As Single
        Dim com As OleDbCommand
        Dim con As OleDbConnection
        Dim reader As OleDbDataReader

        With e.Graphics
            ' The font size scales with SIbairitu, like the coordinates, so text keeps its size
            ' relative to the layout.
            SfontS = New Font(IniB.Spr_font(3), 9 * SIbairitu)
            SIorg_x = SIx + 0
            SIorg_y = SIy + 90

            StringX = "お薬に関する相談は、" : SmojiX = (15 + SIorg_x) * SIbairitu : SmojiY = (8 + SIorg_y) * SIbairitu
            .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)
            StringX = "メールでもお受けいたします。" : SmojiX = (15 + SIorg_x) * SIbairitu : SmojiY = (12 + SIorg_y) * SIbairitu
            .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)
            StringX = "info@pharmacy.example" : SmojiX = (15 + SIorg_x) * SIbairitu : SmojiY = (16 + SIorg_y) * SIbairitu
            .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)

            ' Each picture is drawn only when its file exists; a missing file just leaves that
            ' area empty.
            If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\img\matmsg.jpg") Then
                '   "x:\DS\sinfo\img\matmsg.jpg"は利用可能です
                ImageBuf = Image.FromFile(mainB.SinfoDir & "\img\matmsg.jpg")
                RecF = New RectangleF((0 + SIorg_x) * SIbairitu, (0 + SIorg_y) * SIbairitu, 15 * SIbairitu, 20 * SIbairitu)
                .DrawImage(ImageBuf, RecF)
            End If

            SIorg_x = SIx + 105
            SIorg_y = SIy + 115
            '画面への張り付け
            If My.Computer.FileSystem.FileExists(mainB.sRoot & "YRAT\img\odaizi.jpg") Then
                '   "x:\DS\YRAT\img\odaizi.jpg"は利用可能です
                ImageBuf = Image.FromFile(mainB.sRoot & "YRAT\img\odaizi.jpg")
                RecF = New RectangleF(SIorg_x * SIbairitu, SIorg_y * SIbairitu, 47 * SIbairitu, 40 * SIbairitu)
                .DrawImage(ImageBuf, RecF)
            End If

            'データベースからのセレクト
            If My.Computer.FileSystem.FileExists(mainB.sRoot & "YRAT\sozai\ReseSozai.mdb") Then
                'ドライブは存在します
                con = New OleDbConnection
                com = New OleDbCommand
                con.ConnectionString = mainB.ReadConnectDbMain(mainB.sRoot & "YRAT\sozai\ReseSozai.mdb", "")
                com.Connection = con
                con.Open()

                ' Int(Rnd() * 110) gives an ID from 0 to 109; if no row has that ID, HasRows is
                ' False and the whole food section is skipped.
                com.CommandText = "SELECT * FROM sozaies WHERE ID=" & Int(Rnd() * 110)
                reader = com.ExecuteReader()
                If reader.HasRows Then
                    ' Only the first row is drawn, because the loop ends with Exit While.
                    While reader.Read()
                        ' Wrap limits of SIorg_x + 100 and SIorg_x + 105 work out to SIx + 95 and SIx
                        ' + 100. Both end before the picture drawn from SIx + 105, so the upper
                        ' text stays left of it. The memo is allowed to run to SIx + 165.
                        SIorg_x = SIx - 5 : SIorg_y = SIy + 115
                        ' The dashed separator's x ends are 12 and 165 times the scale, not offset
                        ' by SIx, and it sits 1.5 units above the section top.
                        SpenB.Width = 0.1
                        SpenB.DashStyle = Drawing2D.DashStyle.Dash
                        .DrawLine(SpenB, 12 * SIbairitu, (SIorg_y - 1.5F) * SIbairitu, 165 * SIbairitu, (SIorg_y - 1.5F) * SIbairitu)
                        ' The pen goes back to solid so the dashed style does not carry over.
                        SpenB.DashStyle = Drawing2D.DashStyle.Solid


                        ' SBrush1 is one shared brush, so each block sets its color before
                        ' drawing; otherwise the previous block's color would carry over.
                        SBrush1.Color = Color.FromArgb(255, 0, 0, 255) : SfontS = New Font(IniB.Spr_font(3), 12 * SIbairitu)
                        StringX = "気になる食材" : SmojiX = (2 + SIorg_x) * SIbairitu : SmojiY = SIorg_y * SIbairitu
                        .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)

                        SBrush1.Color = Color.FromArgb(255, 255, 0, 0) : SfontS = New Font(IniB.Spr_font(3), 15 * SIbairitu)
                        StringX = Usefle.StrCheck(reader("SO_name")) : SmojiX = (40 + SIorg_x) * SIbairitu : SmojiY = (0 + SIorg_y) * SIbairitu
                        .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)
                        SBrush1.Color = Color.FromArgb(255, 0, 100, 0)
                        StringX = Usefle.ClearKaigyou(Usefle.StrCheck(reader("SO_gaiyou")))
                        SfontS = New Font(IniB.Spr_font(3), 12 * SIbairitu)
                        ' PrintTextYmm is given already scaled coordinates, and its return value
                        ' is kept in psp as the y for the next heading. Each heading is drawn at
                        ' psp + 1.5 * scale and its body starts at psp + 7.5 * scale. With psp =
                        ' 300 and scale 1, the next heading lands at 301.5 and its text starts at
                        ' 307.5.
                        psp = 調剤支援v12.PrintB.PrintTextYmm(e, StringX, SfontS, SBrush1, (2 + SIorg_x) * SIbairitu, (SIorg_y + 8) * SIbairitu, (SIorg_x + 100) * SIbairitu, 0.6, 0, 300)

                        SBrush1.Color = Color.FromArgb(255, 0, 0, 150) : SfontS = New Font(IniB.Spr_font(3), 12 * SIbairitu)
                        ' The heading follows the end of the overview text, so a longer overview
                        ' pushes every later block down.
                        StringX = "主な栄養素" : SmojiX = (2 + SIorg_x) * SIbairitu : SmojiY = psp + 1.5 * SIbairitu
                        .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)
                        SBrush1.Color = Color.FromArgb(255, 0, 0, 0)
                        StringX = Usefle.ClearKaigyou(Usefle.StrCheck(reader("SO_eiyou")))
                        SfontS = New Font(IniB.Spr_font(3), 10 * SIbairitu)
                        psp = 調剤支援v12.PrintB.PrintTextYmm(e, StringX, SfontS, SBrush1, (2 + SIorg_x) * SIbairitu, psp + 7.5 * SIbairitu, (SIorg_x + 105) * SIbairitu, 0.6, 0, 300)

                        SBrush1.Color = Color.FromArgb(255, 0, 0, 150) : SfontS = New Font(IniB.Spr_font(3), 12 * SIbairitu)
                        StringX = "主な効能" : SmojiX = (2 + SIorg_x) * SIbairitu : SmojiY = psp + 1.5 * SIbairitu
                        .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)
                        SBrush1.Color = Color.FromArgb(255, 0, 0, 0)
                        StringX = Usefle.ClearKaigyou(Usefle.StrCheck(reader("SO_kounou")))
                        SfontS = New Font(IniB.Spr_font(3), 10 * SIbairitu)
                        psp = 調剤支援v12.PrintB.PrintTextYmm(e, StringX, SfontS, SBrush1, (2 + SIorg_x) * SIbairitu, psp + 7.5 * SIbairitu, (SIorg_x + 105) * SIbairitu, 0.6, 0, 300)

                        SBrush1.Color = Color.FromArgb(255, 0, 0, 150) : SfontS = New Font(IniB.Spr_font(3), 12 * SIbairitu)
                        ' The closing heading repeats the food name before the memo text; the memo
                        ' wraps at the widest limit.
                        StringX = Usefle.StrCheck(reader("SO_name")) & "は、こんなにすばらしい" : SmojiX = (2 + SIorg_x) * SIbairitu : SmojiY = psp + 1.5 * SIbairitu
                        .DrawString(StringX, SfontS, SBrush1, SmojiX, SmojiY)
                        SBrush1.Color = Color.FromArgb(255, 0, 0, 0)
                        StringX = Usefle.ClearKaigyou(Usefle.StrCheck(reader("SO_memo")))
                        SfontS = New Font(IniB.Spr_font(3), 10 * SIbairitu)
                        psp = 調剤支援v12.PrintB.PrintTextYmm(e, StringX, SfontS, SBrush1, (2 + SIorg_x) * SIbairitu, psp + 7.5 * SIbairitu, (SIorg_x + 170) * SIbairitu, 0.6, 0, 300)

                        Exit While
                    End While
                End If
                ' The reader, command and connection are released only after the food section has
                ' been drawn or skipped.
                If reader.IsClosed = False Then
                    reader.Close()
                End If
                If com IsNot Nothing Then
                    com.Dispose()
                End If
                If con IsNot Nothing Then
                    con.Close()
                End If
            End If

        End With
        Return True

        '---------------------------------

ReceiveBasicQUIT: '抜け用
        If ReceiveCommon2Print(e, SIx + 5, SIy + 5, SIbairitu / 0.83) = False Then ReceiveCommonPrint = False : Exit Function

        e.HasMorePages = False
        ReceiveCommonPrint = True
        Exit Function

ReceiveBasicErr: '  特殊エラー時
        ' Error number 450 is ignored by continuing with the next statement, with no message
        ' shown.
        If Err.Number = 450 Then
            Resume Next
        End If
        ' Abort returns the function's default value, False, with the cursor reset. Retry re-runs
        ' the statement that failed, and Ignore continues after it.
        ItmpB = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case ItmpB
            Case MsgBoxResult.Abort     'アボートがクリックされた場合
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function

            Case MsgBoxResult.Retry     'リトライがクリックされた場合
                Resume
            Case MsgBoxResult.Ignore    '無視がクリックされた場合
                Resume Next

        End Select
        Exit Function
    End Function

    '項目が選択されたとき、それを知らせる
    Private Sub no_positionL_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer

        ' Scans the whole no_positionL array so that only the sender turns blue and all other
        ' entries turn white. A sender not in the array leaves every entry white.
        For i = 0 To UBound(no_positionL)
            If Sender Is no_positionL(i) Then
                no_positionL(i).BackColor = System.Drawing.Color.FromArgb(255, 0, 0, 255)
            Else
                no_positionL(i).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
            End If
        Next

    End Sub

    Private Sub futanCH_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles futanCH0.CheckStateChanged, futanCH1.CheckStateChanged, futanCH2.CheckStateChanged, futanCH3.CheckStateChanged, futanCH4.CheckStateChanged
        ' A change in any of the five checkboxes sends focus back to the control recorded in
        ' Ifocus_flug.
        Return_Focus(Ifocus_flug)

    End Sub

    Public Sub cust_selectL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_selectL0.Click, cust_selectL1.Click, cust_selectL2.Click
        '患者選択
        Dim SenderObj As Label = CType(sender, Label)
        Dim Ino As Short

        ' The slot number is the label name from its 13th character on; "cust_selectL" is 12
        ' characters, so "cust_selectL1" gives 1.
        Ino = CShort(Mid(SenderObj.Name, 13))
        ' The slot is not switched when Igrade is below 3, when Bpres_change is False, or when the
        ' clicked label is already the current slot and has text.
        If Igrade < 3 Then Exit Sub
        If InsuDataB.Bpres_change = False Then Exit Sub '伝票変更中かどうか。
        If InsuDataB.IpresNo = Ino And Len(SenderObj.Text) > 0 Then Exit Sub
        ' The six dispensing fields are stored under the slot that is current before CUST_SELECT
        ' runs; CUST_CHENGE copies the same Idispe_Keep row back into these fields.
        Idispe_Keep(InsuDataB.IpresNo, 0) = Val(dispeT0.Text)
        Idispe_Keep(InsuDataB.IpresNo, 1) = Val(dispeT1.Text)
        Idispe_Keep(InsuDataB.IpresNo, 2) = Val(dispeT2.Text)
        Idispe_Keep(InsuDataB.IpresNo, 3) = Val(dispeT3.Text)
        Idispe_Keep(InsuDataB.IpresNo, 4) = Val(dispeCO0.Text)
        Idispe_Keep(InsuDataB.IpresNo, 5) = Val(dispeCO1.Text)

        Cursor.Current = Cursors.WaitCursor
        CUST_SELECT(Ino)

        ' A label with text reloads its slot into the form. If the DX_yakutaiF form is loaded and
        ' shows a different name, its refresh is triggered by simulating a click on yakutaiB.
        If Strings.Len(SenderObj.Text) > 0 Then
            CUST_CHENGE(InsuDataB.IpresNo, 0)
            If Usefle.FormLoad("DX_yakutaiF") Then
                If yakutaiB.Enabled = True Then
                    If DX_yakutaiF.kihonT0.Text <> InsuDataB.Scust_pres_name(InsuDataB.IpresNo) Then
                        yakutaiB_Click(yakutaiB, New System.EventArgs)
                    End If
                End If
            End If
        Else
            '   空の場合の情報消去。
            I_ii_continue(InsuDataB.IpresNo) = 0
            BautoPrint(InsuDataB.IpresNo) = False
            ENABLED_Control(InsuDataB.IpresNo, 0)
            DataHyouziB.ResetAllDaHy(False, True)
        End If

        ' ToOle and RGB both produce the same packed integer, so this test means the label is
        ' yellow. Only yellow labels with text set Scust_cu_ID and then open and at once close
        ' DX_custF.
        If System.Drawing.ColorTranslator.ToOle(SenderObj.BackColor) = RGB(255, 255, 0) And Len(SenderObj.Text) > 0 Then
            If (Igrade > 1 And Dx_BasB.Icu_data_iti < 3) Then '   【状態】孫のとき表示。段階確認保留
                Dx_BasB.Scust_cu_ID = InsuDataB.Scust_pres_tel(InsuDataB.IpresNo)
                DX_custF.Show() '   【状態】本番使用時外す。
                DX_custF.closeB_Click(Nothing, New System.EventArgs)
            End If
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub CUST_CHENGE(ByVal Ino As Integer, ByVal Iflug As Integer)
        Dim concus, condrug, constockB As OleDbConnection
        Dim SdrugI As String

        ' Control enabling follows the slot's input and output states. Input state 0 means nothing
        ' has been entered, so every display is blanked.
        ENABLED_Control(Ino, InsuDataB.IpresINstate(Ino))
        ENABLED_InCmmand(Ino, InsuDataB.IpresOUTstate(Ino))
        If InsuDataB.IpresINstate(Ino) = 0 Then
            DataHyouziB.ResetAllDaHy(False, True) '   全てのオブジェクトを白紙にする
        End If

        ' Three connections are opened here, passed to the display routines below, and closed
        ' together before the public-expense recalculation.
        concus = mainB.OpenNewTyouzaiCON : condrug = mainB.OpenNewDrugCON : constockB = mainB.OpenNewStockCON

        If InsuDataB.IpresINstate(Ino) > 0 Then
            DataHyouziB.ClearConsBoxDaHy()
            cons_idT.Text = InsuDataB.Scons_pres_ID(Ino)
            cons_pr_dateT.Text = InsuDataB.Scons_pres_date(Ino)
            If InsuDataB.Bpres_kihon(Ino) = True Then     '基本情報入力済かどうか？(True=入力済）
                santei_baseCH.CheckState = CheckState.Checked
            Else
                santei_baseCH.CheckState = CheckState.Unchecked
            End If
            If InsuDataB.Bpres_tyouzai(Ino) = True Then   '調剤情報入力済かどうか？(True=入力済）
                santei_consCH.CheckState = CheckState.Checked
            Else
                santei_consCH.CheckState = CheckState.Unchecked
            End If
            If InsuDataB.Bpres_yakuzai(Ino) = True Then     '薬監情報入力済かどうか？(True=入力済）
                santei_yakuCH.CheckState = CheckState.Checked
            Else
                santei_yakuCH.CheckState = CheckState.Unchecked
            End If

            ' The radio button is found by name, so Ipres_tairyou = 2 selects "otherMediRB2". A
            ' value with no matching button gives Nothing, and setting Checked on it raises an
            ' exception.
            CType(OtherMedicalGB.Controls("otherMediRB" & InsuDataB.Ipres_tairyou(Ino).ToString), RadioButton).Checked = True

            CType(DispensingGB.Controls("DispensRB" & InsuDataB.Ipres_bunkatu(Ino).ToString), RadioButton).Checked = True


            ' Format with an empty format string writes the stored number in general form,
            ' restoring what cust_selectL_Click saved for this slot.
            dispeT0.Text = Format(Idispe_Keep(Ino, 0), "")
            dispeT1.Text = Format(Idispe_Keep(Ino, 1), "")
            dispeT2.Text = Format(Idispe_Keep(Ino, 2), "")
            dispeT3.Text = Format(Idispe_Keep(Ino, 3), "")
            dispeCO0.Text = Format(Idispe_Keep(Ino, 4), "")
            dispeCO1.Text = Format(Idispe_Keep(Ino, 5), "")

            DataHyouziB.HyouziCustDaHy(condrug, Ino)
            HyouziDHD(concus, condrug, constockB, Ino, False)
            Call Bas_Co_Hensyuu(bas_addLI, Sbas_add_keep(Ino), 1, ",")
            Call Bas_Co_Hensyuu(co_addLI, Sco_add_keep(Ino), 1, ",")
        End If

        ' The input state decides the display. State 1 fills both date boxes with today's date,
        ' state 2 shows the grid in mode 4, and states above 2 use mode 2. The z-order flags are
        ' indexed by the current IpresNo, not by Ino.
        If InsuDataB.IpresINstate(Ino) = 0 Then
            Bpic_zorder(InsuDataB.IpresNo) = True : BdrP_zorder(InsuDataB.IpresNo) = True
            DataHyouziB.ClearConsBoxDgvDaHy()
        ElseIf InsuDataB.IpresINstate(Ino) > 0 And InsuDataB.IpresINstate(Ino) < 2 Then
            Bpic_zorder(InsuDataB.IpresNo) = False : BdrP_zorder(InsuDataB.IpresNo) = False
            cons_pr_dateT.Text = Format(Now, "yyyy/MM/dd")
            cons_co_dateT.Text = Format(Now, "yyyy/MM/dd")
            DataHyouziB.ClearConsBoxDgvDaHy()
        ElseIf InsuDataB.IpresINstate(Ino) = 2 Then
            Bpic_zorder(InsuDataB.IpresNo) = True : BdrP_zorder(InsuDataB.IpresNo) = True
            SdrugI = InsuDataB.Spres_zai(Ino, 3, InsuDataB.Izai_array_suu(Ino))
            cons_pr_dateT.Text = Format(Dpr_Date(Ino), "yyyy/MM/dd")
            cons_co_dateT.Text = Format(Dco_Date(Ino), "yyyy/MM/dd")
            DataHyouziB.GridShowConsDaHy(concus, condrug, constockB, Me, prepareDGV, 4, InsuDataB.Izai_array_suu(Ino), InsuDataB.Idrug_array_suu(Ino))
        ElseIf InsuDataB.IpresINstate(Ino) > 2 Then
            BdrP_zorder(InsuDataB.IpresNo) = False
            cons_pr_dateT.Text = Format(Dpr_Date(Ino), "yyyy/MM/dd")
            cons_co_dateT.Text = Format(Dco_Date(Ino), "yyyy/MM/dd")
            DataHyouziB.GridShowConsDaHy(concus, condrug, constockB, Me, prepareDGV, 2, InsuDataB.Izai_array_suu(Ino), InsuDataB.Idrug_array_suu(Ino))
        End If

        Call CloseNewTyouzaiCON(concus) : CloseNewDrugCON(condrug) : CloseNewStockCON(constockB)
        ' The public-expense boxes are rebuilt only from state 2 on, after the connections have
        ' been closed.
        If InsuDataB.IpresINstate(Ino) > 1 Then
            DataHyouziB.ClearKouhiBoxDaHy()
            FU_KOUHI()
        End If

        ' Totals are shown only from state 3 on. considerationT7 is the extra amount,
        ' considerationT8 is the amount paid, and enoughT is the paid amount minus (charge +
        ' extra), left blank when they match. For example, a charge of 1200, an extra of 300 and a
        ' payment of 2000 show 500.
        If InsuDataB.IpresINstate(Ino) > 2 Then
            basis_addT.Text = InsuB.ConvKanriReseInsu(InsuDataB.Spres_bas_add(Ino), True)   '   加算の表示
            cons_sidouT.Text = InsuB.ConvKanriReseInsu(InsuDataB.Spres_co_add(Ino), True)   '　　指導管理の表示

            considerationT0.Text = InsuDataB.Ipres_kihon(Ino)           '   初診料や再診料
            considerationT1.Text = InsuDataB.Lpres_point(Ino, 3, 0)     '   薬剤合計金額(窓口算出)
            considerationT2.Text = InsuDataB.Lpres_point(Ino, 2, 0)     '   調剤合計金額(窓口算出)
            considerationT3.Text = InsuDataB.Lpres_point(Ino, 0, 0)     '   指導管理料合計金額(窓口算出)
            considerationT4.Text = InsuDataB.Lpres_point(Ino, 1, 0)     '   加算料合計金額(窓口算出)
            considerationT5.Text = InsuDataB.Lpres_point(Ino, 4, 0)
            considerationT6.Text = InsuDataB.Lpres_futankin(Ino, 0)
            'ここで、それに基づく計算
            considerationT7.Text = InsuDataB.Lpres_except(Ino)
            considerationT8.Text = InsuDataB.Lpres_siharai(Ino)
            If InsuDataB.Lpres_futankin(Ino, 0) + InsuDataB.Lpres_except(Ino) = InsuDataB.Lpres_siharai(Ino) Then
                enoughT.Text = ""
            Else
                enoughT.Text = CStr(InsuDataB.Lpres_siharai(Ino) - (InsuDataB.Lpres_futankin(Ino, 0) + InsuDataB.Lpres_except(Ino)))
            End If
            ' Each public-expense index k from 1 to 5 fills four boxes in turn: points (row 4),
            ' limit (row 5), burden rate and charge Lpres_futankin(Ino, k). Index 5 takes its rate
            ' from Iinsu_pres_futan.
            kouhiT0.Text = InsuDataB.Lpres_point(Ino, 4, 1)          '   今回点数（1）
            kouhiT1.Text = InsuDataB.Lpres_point(Ino, 5, 1)          '   上限(1)
            kouhiT2.Text = InsuDataB.Ipub1_pres_futan(Ino)           '   負担
            kouhiT3.Text = InsuDataB.Lpres_futankin(Ino, 1)          '   金額
            kouhiT4.Text = InsuDataB.Lpres_point(Ino, 4, 2)          '   今回点数(2)
            kouhiT5.Text = InsuDataB.Lpres_point(Ino, 5, 2)          '   上限(2)
            kouhiT6.Text = InsuDataB.Ipub2_pres_futan(Ino)           '   負担
            kouhiT7.Text = InsuDataB.Lpres_futankin(Ino, 2)          '   金額
            kouhiT8.Text = InsuDataB.Lpres_point(Ino, 4, 3)
            kouhiT9.Text = InsuDataB.Lpres_point(Ino, 5, 3)
            kouhiT10.Text = InsuDataB.Ipub3_pres_futan(Ino)
            kouhiT11.Text = InsuDataB.Lpres_futankin(Ino, 3)
            kouhiT12.Text = InsuDataB.Lpres_point(Ino, 4, 4)
            kouhiT13.Text = InsuDataB.Lpres_point(Ino, 5, 4)
            kouhiT14.Text = InsuDataB.Ipub4_pres_futan(Ino)
            kouhiT15.Text = InsuDataB.Lpres_futankin(Ino, 4)
            kouhiT16.Text = InsuDataB.Lpres_point(Ino, 4, 5)
            kouhiT17.Text = InsuDataB.Lpres_point(Ino, 5, 5)
            kouhiT18.Text = InsuDataB.Iinsu_pres_futan(Ino)
            kouhiT19.Text = InsuDataB.Lpres_futankin(Ino, 5)

        End If
        ' Focus goes to the next input for the slot's state. States 4 and 5 show a guide message
        ' instead, and states 6 and 7 do nothing.
        Select Case InsuDataB.IpresINstate(Ino)
            Case 1
                If InsuDataB.IpresINstate(InsuDataB.IpresNo) = 1 And cons_pr_dateT.Enabled = True Then
                    cons_pr_dateT.Focus()
                End If
            Case 2 : If cons_drugCO0.Enabled = True Then cons_drugCO0.Focus()
            Case 3 : If considerationT7.Enabled = True Then considerationT7.Focus()
            Case 4 : GuideB7.GuideIndicateGu("PaDiRe1", 1)
            Case 5 : GuideB7.GuideIndicateGu("PrInEdCh1", 1)
            Case 6
            Case 7
        End Select
        ' The slot's saved page button is clicked again in code, so the form reopens on the same
        ' page it was left on.
        Select Case InsuDataB.IpresBUTTONstate(Ino)
            Case 0 : pre_custB_Click(pre_custB, New System.EventArgs)
            Case 1 : pre_drugB_Click(pre_drugB, New System.EventArgs)
            Case 2 : pre_jyouB_Click(pre_jyouB, New System.EventArgs)
            Case 3 : pre_noteB_Click(pre_noteB, New System.EventArgs)
            Case 4 : pre_accoB_Click(pre_accoB, New System.EventArgs)
        End Select


    End Sub
    Private Sub KOUNOU_HYOUZI()
    End Sub

    Private Sub doct_newB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doct_newB.Click
        ' The form code and property values and Bsinkan_flug are set before the form is shown. An
        ' already loaded form is made visible and brought to the front rather than shown again.
        IformShow = 32 : IformProp = 20
        Bsinkan_flug = True

        If Usefle.FormLoad("DoctDataF") Then
            DoctDataF.Visible = True
            DoctDataF.BringToFront()
        Else
            DoctDataF.Show()
        End If
    End Sub

    Private Sub cust_newB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cust_newB.Click
        '   新規ユーザ★
        IformShow = 31 : IformProp = 10
        Bsinkan_flug = True

        If Usefle.FormLoad("CustDataF") Then
            CustDataF.Visible = True
            CustDataF.BringToFront()
        Else
            CustDataF.Show()
        End If
    End Sub

    Private Sub no_assistantB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles no_assistantB.Click
        DX_zyouhouF.Show()  '   状況の説明フォームが変化する
        Dim conDrug As OleDb.OleDbConnection
        ' The drug connection is used only by ZYOUHOU_HYOUZI_SA and is closed right after.
        conDrug = OpenNewDrugCON()    '   薬剤調剤データベース
        DX_zyouhouF.ZYOUHOU_HYOUZI_SA(conDrug)
        CloseNewDrugCON(conDrug)
        ' no_commentT is recorded as the target text box, with its current length as the start
        ' position and a selection length of 0.
        OBtext = no_commentT
        ItextStart = Len(no_commentT.Text)
        ItextSel = 0

    End Sub

    Private Sub no_clearB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles no_clearB.Click

        no_commentT.Text = ""

    End Sub

    Private Sub no_commentT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles no_commentT.DoubleClick
        ' The buffered text is appended only when it is shorter than 500 characters, and it is
        ' then emptied so another double-click does not add it twice. Longer text stays in the
        ' buffer and a message is shown.
        If Len(Sreki_zyouhou) < 500 Then
            no_commentT.Text = no_commentT.Text & Sreki_zyouhou
            Sreki_zyouhou = ""
        Else
            MsgBox("選択した文字が、長すぎます。")
        End If
    End Sub

    Private Sub no_commentT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles no_commentT.TextChanged
        ' Setting Bpaint before Refresh makes the paper preview redraw with the new comment text.
        Bpaint = True : no_paperP.Refresh()

    End Sub

#End Region

#Region "初期調剤⇒状況"

    Private Sub pointB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pointB0.Click, pointB1.Click, pointB2.Click
    End Sub

    Private Sub considerationT7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles considerationT7.KeyPress
        Dim keyCode As Integer = Strings.Asc(e.KeyChar)
        ' Enter (code 13) stores the extra amount, read with Val so non-numeric text counts as 0,
        ' and rebuilds the paid amount as extra + charge + any nonzero enoughT value. For example,
        ' 300 + 1200 + 500 gives 2000. Focus then moves to cons_syuB.
        If keyCode = 13 Then
            keyCode = 0

            GuideB7.GuideIndicateGu("PrIn11", 1)
            InsuDataB.Lpres_except(InsuDataB.IpresNo) = Val(considerationT7.Text)
            If CInt(Val(enoughT.Text)) = 0 Then
                InsuDataB.Lpres_siharai(InsuDataB.IpresNo) = InsuDataB.Lpres_except(InsuDataB.IpresNo) + InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0)
            Else
                InsuDataB.Lpres_siharai(InsuDataB.IpresNo) = InsuDataB.Lpres_except(InsuDataB.IpresNo) + InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) + CInt(Val(enoughT.Text))
            End If
            considerationT8.Text = InsuDataB.Lpres_siharai(InsuDataB.IpresNo)
            If cons_syuB.Enabled = True Then cons_syuB.Focus()
        End If

    End Sub

    Private Sub enoughT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles enoughT.KeyPress
        Dim keyCode As Integer = Strings.Asc(e.KeyChar)
        If keyCode = 13 Then
            keyCode = 0
            ' A zero or blank enoughT leaves the stored payment unchanged; any other value gives a
            ' payment of extra + charge + that value.
            If CInt(Val(enoughT.Text)) <> 0 Then
                InsuDataB.Lpres_siharai(InsuDataB.IpresNo) = InsuDataB.Lpres_except(InsuDataB.IpresNo) + InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) + CInt(Val(enoughT.Text))
                considerationT8.Text = InsuDataB.Lpres_siharai(InsuDataB.IpresNo)
            End If
        End If
    End Sub

#End Region

End Class
