' Prints every claim for the month in Schoice_month and holds the checks and code rewrites that go
' with it. ALL_PRINT_PAPER runs RECEIPT_REC() twice: once to count the rows, then to walk them.
' For each row it loads the hospital fields into form-level *_r variables, calls RECEIPT,
' SCREEN_HENKAN and SCREEN_OUT, and prints through MeisaiHandlerPrintPri. That method resets the
' shared print state (Iprint_iti, Iprint_dr_iti, Bprint_paper, SHpage_array) and attaches
' MeisaiSparePrint to PrinDocu only for that one print. The other routines validate field text,
' rewrite burden-category codes, build a category number from the related tables, and look up sort
' order in CSV files.
Imports System.Data.OleDb
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

#Region "元Form1_2"

    ''' <summary>
    ''' レセプト各種すべてを印刷
    ''' </summary>
    Private Sub ALL_PRINT_PAPER(ByRef yr_dcCON As System.Data.OleDb.OleDbConnection)
        Dim i_gcmd As New OleDb.OleDbCommand
        Dim m_gcmd As New OleDb.OleDbCommand

        Dim dr_gc As OleDb.OleDbDataReader
        Dim dr_m As OleDb.OleDbDataReader

        Dim i_cnt As Integer

        Dim i_max As Integer

        ' With On Error Resume Next in effect, a statement that raises an error is skipped and
        ' execution goes on with the next one, so no exception leaves this method.
        On Error Resume Next

        ' Only a Yes answer runs the batch; on No the method goes straight to disposing both
        ' commands.
        If (MsgBox(Schoice_month + "　分のレセプトをすべて印刷します。「途中で止めることは出来ません」     よろしいですか？", MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then

            ' Igrade above 1 selects the printer named in Spr_nameM, and Igrade 4 also sets paper
            ' source 0; MeisaiHandlerPrintPri repeats the same selection before each record.
            If Igrade > 1 Then
                SetPrinterPrint(Spr_nameM)
            End If
            If Igrade = 4 Then
                SetPaperSourcePrint(0)
            End If


            i_gcmd.Connection = yr_dcCON
            m_gcmd.Connection = yr_dcCON

            i_gcmd.CommandText = RECEIPT_REC()

            ' This first pass only counts rows into i_max, for the empty check and the progress
            ' bar; the reader is closed before the same command is executed again for the real
            ' pass.
            dr_gc = i_gcmd.ExecuteReader

            While dr_gc.Read
                i_max = i_max + 1
            End While

            If dr_gc.IsClosed = False Then
                dr_gc.Close()
            End If

            ' With no rows for the month the method reports it and returns before any printing or
            ' control changes.
            If i_max < 1 Then
                MsgBox(Schoice_month + "　分のデータがありません。")
                If Not IsNothing(i_gcmd) Then
                    i_gcmd.Dispose()
                End If
                Exit Sub
            End If


            '********************************************
            B_all_print = True
            ' B_all_print and ENABLED_Control_I(4) mark the batch as running; after the normal end
            ' of the loop they are set back by B_all_print = False and ENABLED_Control_I(0).
            Call ENABLED_Control_I(4) '全て表示
            '*********************************************

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            '順番に印刷していく
            progressF.indicateP.Left = -progressF.baseP.Width
            progressF.Show()
            dr_gc = i_gcmd.ExecuteReader
            While dr_gc.Read

                ' The join can return several rows for one RE_ID; each read overwrites the *_r
                ' variables, so the last row supplies the values used for this claim.
                m_gcmd.CommandText = "SELECT hospitals.HO_telID,HO_medical,HO_address,HO_ken,HO_tensuu,HO_code,IC_custTelID FROM hospitals INNER JOIN considerations ON considerations.HO_telID=hospitals.HO_telID WHERE RE_ID=?"
                m_gcmd.Parameters.Clear()
                m_gcmd.Parameters.AddWithValue("?", CStr(dr_gc.Item("RE_ID")))

                dr_m = m_gcmd.ExecuteReader
                While dr_m.Read
                    ScustID_r = dr_m.Item("IC_custTelID")

                    ' SharpRemoveInsu is applied only to the telephone ID and the medical name;
                    ' the other hospital fields pass through StrCheck alone.
                    SmediID_r = SharpRemoveInsu(StrCheck(dr_m.Item("HO_telID")))
                    Smedical_r = SharpRemoveInsu(StrCheck(dr_m.Item("HO_medical")))
                    Saddress_r = StrCheck(dr_m.Item("HO_address"))
                    SkenCode_r = StrCheck(dr_m.Item("HO_ken"))
                    SmediTensuu_r = StrCheck(dr_m.Item("HO_tensuu"))
                    SmediCode_r = StrCheck(dr_m.Item("HO_code"))

                End While

                If dr_m.IsClosed = False Then
                    dr_m.Close()
                End If

                ' A True result from RECEIPT stops the whole batch: Bcancel is set, the cursor is
                ' restored and the method returns at once.
                If RECEIPT(yr_dcCON, dr_gc("RE_ID")) Then
                    Bcancel = True
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If


                '************************************
                Call GaiDoctHospClear()

                ' Lrece_no counts records printed in this run and is advanced before the screen
                ' arrays are rebuilt.
                Lrece_no = Lrece_no + 1
                Call SCREEN_HENKAN() '使いやすい配列に変換

                Call ControleClear()
                Call SCREEN_OUT()
                '**************************************

                'プリンターに印刷
                Call MeisaiHandlerPrintPri(PrinDocu, False)

                ' Bcancel can be set while the record is being printed; it is checked after each
                ' record so the batch stops before the next one.
                If Bcancel Then Exit Sub
                Application.DoEvents()

                i_cnt = i_cnt + 1
                ' Left = -W + W*i_cnt/i_max; with a base width of 300 and 4 records, one record
                ' gives -225, and all four give 0, which is fully shown.
                progressF.indicateP.Left = -progressF.baseP.Width + ((progressF.baseP.Width * i_cnt) / i_max)
                Application.DoEvents()
            End While

            If dr_gc.IsClosed = False Then
                dr_gc.Close()
            End If

            ' The progress form is closed only if FormLoad reports it open.
            If FormLoad("progressF") Then
                progressF.Close()
            End If

            Cursor.Current = System.Windows.Forms.Cursors.Default

            MsgBox("プリンターへの出力が終了しました。")


            ' Ipay_kikan comes from FU_Read_Radio; values 0–2 re-enable the print-all button, and
            ' 3 or 4 leave it disabled.
            If Ipay_kikan < 3 Then
                all_printB.Enabled = True
            Else
                all_printB.Enabled = False
            End If

            B_all_print = False

            Call ENABLED_Control_I(0)

        End If

        If Not IsNothing(i_gcmd) Then
            i_gcmd.Dispose()
        End If
        If Not IsNothing(m_gcmd) Then
            m_gcmd.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' 印刷メイン
    ''' </summary>
    Private Sub MeisaiHandlerPrintPri(ByVal P_obj As System.Drawing.Printing.PrintDocument, ByVal Bpreview As Boolean)
        Dim i As Integer
        Dim Pview As System.Windows.Forms.PrintPreviewDialog

        Try

            If Igrade > 1 Then
                SetPrinterPrint(Spr_nameM)
            End If
            If Igrade = 4 Then
                SetPaperSourcePrint(0)
            End If

            ' The five position slots, the paper flags and the page index are the state
            ' MeisaiSparePrint passes to MeisaiPrintPri through SHpage_array; clearing them makes
            ' each document start from page 0.
            Btekiyou_print = False
            For i = 0 To 4
                Iprint_iti(i) = 0
                Iprint_dr_iti(i) = 0
                Bprint_paper(i) = False
            Next
            SHpage_array = 0

            Call PapersSizePrint(1, False)

            If Bpreview Then
                Pview = New PrintPreviewDialog
                ' The PrintPage handler is attached just before the preview and removed right
                ' after. Without the removal, the next call would attach it twice and each page
                ' would be drawn twice.
                AddHandler PrinDocu.PrintPage, AddressOf Me.MeisaiSparePrint

                Pview.Top = 5
                Pview.Left = 5
                Pview.Height = 800
                Pview.Width = 900
                Pview.BackColor = Color.FromArgb(255, 200, 200, 255)
                Pview.Document = PrinDocu
                Pview.ShowDialog()

                RemoveHandler PrinDocu.PrintPage, AddressOf Me.MeisaiSparePrint
            Else

                AddHandler PrinDocu.PrintPage, AddressOf Me.MeisaiSparePrint

                PrinDocu.Print()

                RemoveHandler PrinDocu.PrintPage, AddressOf Me.MeisaiSparePrint

            End If

        Catch ex As Exception
            ' The handler is also removed when printing fails, so an error does not leave it
            ' attached for the next call; removing a handler that is not attached does nothing.
            RemoveHandler PrinDocu.PrintPage, AddressOf Me.MeisaiSparePrint
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MeisaiHandlerPrintPic(ByVal P_obj As System.Windows.Forms.PictureBox)
        Dim i As Integer

        Try

            ' Same reset as the printer path; Refresh then makes the PictureBox repaint from page
            ' 0.
            Btekiyou_print = False
            For i = 0 To 4
                Iprint_iti(i) = 0
                Iprint_dr_iti(i) = 0
                Bprint_paper(i) = False
            Next
            SHpage_array = 0
            P_obj.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub MeisaiSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Drawing works in millimetres; bairituCO holds a percentage, so "100" gives a scale of
        ' 1.0 and "85" gives 0.85, while non-numeric text gives 0 through Val.
        e.Graphics.PageUnit = System.Drawing.GraphicsUnit.Millimeter
        Call MeisaiPrintPri(e, Val(bairituCO.Text) / 100, SHpage_array)

    End Sub

    '************************************************ 
    'チェック*************************************
    '************************************************
    'チェック関数
    Private Function FU_Check_Field(ByRef Scode As String, ByRef Iflug As Integer, ByRef Ibyte As Integer, ByRef Bempty As Boolean, ByRef Srec As String, ByRef Sfield As String) As String
        Dim Sstr As String
        Dim Imode As Integer
        Dim Sji As String

        ' Returns "" when the value passes and otherwise one message line. Later checks overwrite
        ' Sstr, so only the last failure found is reported: a value that has a comma and is also
        ' too long reports only the length.
        Sstr = ""

        ' An empty value fails unless Bempty allows it; an allowed empty value skips every other
        ' check.
        If Scode = "" And Bempty = False Then
            '中身がないとき
            Sstr = DBin_outB.ScustS_name + "様の" + det_mediLI.Text + "、" + Srec + "レコード、" + Sfield + "が空白になっています。" + vbCrLf
            Return Sstr
        ElseIf (Scode = "" And Bempty = True) Then
            '中身がないときOK
            Return Sstr
        End If


        If InStr(Scode, ",") > 0 Or InStr(Scode, "，") > 0 Then
            Sstr = DBin_outB.ScustS_name + "様の" + det_mediLI.Text + "、" + Srec + "レコード、" + Sfield + "にフィールドの区切りである「,」が使用されています。" + vbCrLf
        End If

        '最大バイト数を超える場合
        If LenMozi(Scode) > Ibyte Then
            Sstr = DBin_outB.ScustS_name + "様の" + det_mediLI.Text + "、" + Srec + "レコード、" + Sfield + "が最大バイト数を超えています。" + vbCrLf
        End If

        ' Iflug 1 needs every character to have CheckZenHan mode 1, and Iflug 2 needs the whole
        ' value to pass IsNumeric. Iflug 4 and 5 need mode 2 and membership in SjisX0208. Any
        ' other Iflug gets only the empty, comma and length checks.
        Select Case Iflug
            Case 1 '英数
                ' Returns at the first offending character and quotes it in the message.
                For i = 1 To Len(Scode)
                    '半角
                    Imode = CheckZenHan(Mid(Scode, i, 1))
                    If Imode <> 1 Then
                        Sstr = DBin_outB.ScustS_name + "様の" + det_mediLI.Text + "、" + Srec + "レコード、" + Sfield + "において、英数モード以外の文字が含まれています。(" + Mid(Scode, i, 1) + ")" + vbCrLf
                        Return Sstr
                    End If
                Next

            Case 2 '数字
                If Not IsNumeric(Scode) Then
                    Sstr = DBin_outB.ScustS_name + "様の" + det_mediLI.Text + "、" + Srec + "レコード、" + Sfield + "において、数字モード以外の文字が含まれています。" + vbCrLf
                End If
            Case 4, 5 '漢字モード
                '全角かつ漢字
                For i = 1 To Len(Scode)
                    Sji = Mid(Scode, i, 1)

                    Imode = CheckZenHan(Sji)

                    If Imode <> 2 Or InStr(SjisX0208, Sji) = 0 Then
                        Sstr = DBin_outB.ScustS_name + "様の" + det_mediLI.Text + "、" + Srec + "レコード、" + Sfield + "において、漢字モード以外の文字が含まれています。(" + Sji + ")" + vbCrLf
                        Return Sstr
                    End If
                Next
                '苗字と名前の間のスペースの確認

                If Iflug = 4 And InStr(Scode, "　") = 0 Then
                    Sstr = DBin_outB.ScustS_name + "様の" + det_mediLI.Text + "、" + Srec + "レコード、" + Sfield + "において、苗字と名前の間にスペースが入っていません。" + vbCrLf
                End If

        End Select

        Return Sstr

    End Function
    '負担区分アレンジ
    Private Function ArrangeAddFutanKu(ByVal Sdata As String) As String
        Dim Skouhi As String
        Dim Sfutan As String

        Dim Sdsdata As String '残りのデータ

        Dim Strec As String

        ' If no piece can be rewritten, the input string comes back unchanged.
        Skouhi = Sdata '変換できなかったときは元のデータ

        Strec = ""

        If Sdata = "" Then
            Return Skouhi
        End If

        Sdsdata = Sdata
        ' The loop ends only once RightStr yields an empty remainder after the last comma.
        While Sdsdata <> ""
            If InStr(Sdsdata, ",") > 0 Then
                Sfutan = LeftStrSC(Sdsdata, ",")
            Else
                Sfutan = Sdsdata
            End If

            Sdsdata = RightStr(Sdsdata, ",")

            '負担とレセプトの記号のチェック

            If InStr(Sfutan, "x") > 0 Then
                Dim Scode As String
                Dim Ssign As String
                Scode = LeftStr(Sfutan, "x")
                '負担
                Scode = ArrangeFutanKu(Scode)

                '記号xを加える
                Ssign = RightStr(Sfutan, "x")

                Strec = Strec + Scode + "x" + Ssign

            End If
        End While

        If Len(Strec) > 0 Then
            Skouhi = Strec
        End If

        Return Skouhi

    End Function
    Private Function ArrangeFutanKu(ByVal Scode As String) As String
        Dim B_hoken(4) As Boolean
        Dim B_temp(4) As Boolean

        '負担区分をデータから入手

        ArrangeFutanKu = Scode

        ' AcquFutanSiharaiInsu decodes the code into five flags; when it returns False the
        ' function keeps the input code. Slot 0 is copied as is.
        If AcquFutanSiharaiInsu(Scode, 2, B_hoken(0), B_hoken(1), B_hoken(2), B_hoken(3), B_hoken(4)) Then

            B_temp(0) = B_hoken(0)

            '2 ’公費負担 公費負担
            '3 ’"公費負担,国民健康保険 国保が先
            '3 ’"国民健康保険,公費負担 公費負担
            '4 ’"公費負担,後期高齢者医療 公費負担
            '4 ’"後期高齢者医療,公費負担  
            '4 ’"公費負担,国民健康保険+公費負担
            '5 ’"公費負担,後期高齢者医療
            '5 ’"後期高齢者医療,公費負担
            '5 ’"国民健康保険+公費負担,後期高齢者医療
            '5 ’"後期高齢者医療,国民健康保険+公費負担
            '6 ’"公費負担,国民健康保険+公費負担         

            '公費１
            If Bcu_kouhi(1) Then
                If Iarrange(0) = 0 And B_hoken(1) Then                    '第一効力が先
                    B_temp(1) = True
                ElseIf Iarrange(0) = 1 And B_hoken(2) Then                '第二効力が先
                    B_temp(1) = True
                ElseIf Iarrange(0) = 2 And B_hoken(3) Then                '第三効力が先
                    B_temp(1) = True
                ElseIf Iarrange(0) = 3 And B_hoken(4) Then                '第四効力が先
                    B_temp(1) = True
                End If
            End If

            If Bcu_kouhi(2) Then

                If Iarrange(1) = 0 And B_hoken(2) Then                    '第二効力が先
                    B_temp(2) = True
                ElseIf Iarrange(1) = 1 And B_hoken(3) Then                '第三効力が先
                    B_temp(2) = True
                ElseIf Iarrange(1) = 2 And B_hoken(4) Then                '第四効力が先
                    B_temp(2) = True
                End If

            End If

            If Bcu_kouhi(3) Then

                If Iarrange(2) = 0 And B_hoken(3) Then                    '第三効力が先
                    B_temp(3) = True
                ElseIf Iarrange(2) = 1 And B_hoken(4) Then                '第四効力が先
                    B_temp(3) = True
                End If
            End If

            ' Slot 4 depends only on Bcu_kouhi(4), whatever was decoded.
            If Bcu_kouhi(4) Then
                B_temp(4) = True
            End If


            '新しく採番

            ArrangeFutanKu = AcquFutanKuBoolInsu(B_temp(0), B_temp(1), B_temp(2), B_temp(3), B_temp(4))

        End If

    End Function

    Public Function FU_Sflug2_SPLIT(ByRef Scode As String, ByRef Iflug As Integer) As String

        Dim Stemp As String

        ' An empty code or an Iflug other than 1, 2 or 3 returns "".
        FU_Sflug2_SPLIT = ""

        If Scode = "" Then Exit Function

        ' Case 1 uses LeftStrS on "-". Case 2 takes LeftStrS on ":" and then RightStr on "-" of
        ' that result. Case 3 uses RightStrS on ":".
        Select Case Iflug
            Case 1
                '1-1-1 開始-開始-開始の、際の開始
                FU_Sflug2_SPLIT = LeftStrS(Scode, "-")
            Case 2
                '1-1-1 開始-開始-開始の、際の開始
                Stemp = LeftStrS(Scode, ":")
                FU_Sflug2_SPLIT = RightStr(Stemp, "-")
            Case 3
                '1-1-1 開始-開始-開始の、際の開始
                FU_Sflug2_SPLIT = RightStrS(Scode, ":")

        End Select

    End Function

    ''' <summary>
    ''' 二ヶ月前や６ヶ月前などをラジオボタンから読み込む
    ''' </summary>
    Public Sub FU_Read_Radio()

        ' The five radio buttons map to 0–4; with none checked, Ipay_kikan keeps its previous
        ' value.
        If payRB0.Checked = True Then
            Ipay_kikan = 0
        ElseIf payRB1.Checked = True Then
            Ipay_kikan = 1
        ElseIf payRB2.Checked = True Then
            Ipay_kikan = 2
        ElseIf payRB3.Checked = True Then
            Ipay_kikan = 3
        ElseIf payRB4.Checked = True Then
            Ipay_kikan = 4
        End If

    End Sub


    '種別の取得(新しく)
    Private Function GetSyubetuHeiyou(ByRef yr_gshCON As System.Data.OleDb.OleDbConnection, ByRef Smozi As String, _
        ByVal Sdate As String, ByVal Skind As String, ByVal Smemo As String, ByVal SmediID As String, ByVal ScustID As String) As Integer
        Dim Iseikyu As Integer

        Dim B_kouhi1 As Boolean
        Dim B_kouhi2 As Boolean
        Dim B_kouhi3 As Boolean
        Dim B_kouhi4 As Boolean
        Dim B_hoken As Boolean

        Dim Iscnt As Integer

        Dim S_reki As String

        Dim sCom1 As New System.Data.OleDb.OleDbCommand
        Dim sCom2 As New System.Data.OleDb.OleDbCommand
        Dim DS1 As System.Data.OleDb.OleDbDataReader
        Dim DS2 As System.Data.OleDb.OleDbDataReader


        Try

            sCom1.Connection = yr_gshCON '自分のcon
            sCom2.Connection = yr_gshCON

            ' Smozi is an output: it is cleared first and becomes "s" if any matched row's CO_memo
            ' contains "s".
            Smozi = ""


            ' The first character of Skind is the base claim digit and the second is carried
            ' through unchanged into the result.
            Iseikyu = Val(Strings.Left(Skind, 1))
            S_reki = Mid(Skind, 2, 1)

            'sCom1の生成


            sCom1.CommandText = "SELECT * FROM considerations WHERE left(CO_consdate,7)=? AND left(CO_kind,2)=? AND (IsNull(CO_memo) OR CO_memo=?) AND HO_telID=? AND IC_custTelID=? ORDER BY CO_consdate,CO_basis"
            sCom1.Parameters.AddWithValue("?", If(Sdate, ""))
            sCom1.Parameters.AddWithValue("?", Strings.Left(Skind, 2))
            sCom1.Parameters.AddWithValue("?", If(Smemo, ""))
            sCom1.Parameters.AddWithValue("?", If(SmediID, ""))
            sCom1.Parameters.AddWithValue("?", If(ScustID, ""))


            DS1 = sCom1.ExecuteReader

            ' For each matched row, a CO_ID found in kouhi1s–kouhi4s or hokens sets that flag. The
            ' flags accumulate over all rows and are never cleared.
            While DS1.Read

                ' sCom2 keeps the one CO_ID parameter while its CommandText is switched between
                ' the five tables.
                sCom2.Parameters.Clear()
                sCom2.Parameters.AddWithValue("?", StrCheck(DS1.Item("CO_ID")))

                sCom2.CommandText = "SELECT * FROM kouhi1s WHERE CO_ID=?"
                DS2 = sCom2.ExecuteReader
                While DS2.Read
                    B_kouhi1 = True
                End While
                If DS2.IsClosed = False Then
                    DS2.Close()
                End If

                sCom2.CommandText = "SELECT * FROM kouhi2s WHERE CO_ID=?"
                DS2 = sCom2.ExecuteReader
                While DS2.Read
                    B_kouhi2 = True
                End While
                If DS2.IsClosed = False Then
                    DS2.Close()
                End If


                sCom2.CommandText = "SELECT * FROM kouhi3s WHERE CO_ID=?"
                DS2 = sCom2.ExecuteReader
                While DS2.Read
                    B_kouhi3 = True
                End While
                If DS2.IsClosed = False Then
                    DS2.Close()
                End If

                sCom2.CommandText = "SELECT * FROM kouhi4s WHERE CO_ID=?"
                DS2 = sCom2.ExecuteReader
                While DS2.Read
                    B_kouhi4 = True
                End While
                If DS2.IsClosed = False Then
                    DS2.Close()
                End If


                sCom2.CommandText = "SELECT * FROM hokens WHERE CO_ID=?"
                DS2 = sCom2.ExecuteReader
                While DS2.Read
                    B_hoken = True
                End While
                If DS2.IsClosed = False Then
                    DS2.Close()
                End If

                'memoにsがあるか調べる
                If InStr(StrCheck(DS1.Item("CO_memo")), "s") > 0 Then
                    Smozi = "s"
                End If



            End While

            If DS1.IsClosed = False Then
                DS1.Close()
            End If

            '全ての数を調べる

            If B_kouhi1 Then
                Iscnt = Iscnt + 1
            End If
            If B_kouhi2 Then
                Iscnt = Iscnt + 1
            End If
            If B_kouhi3 Then
                Iscnt = Iscnt + 1
            End If
            If B_kouhi4 Then
                Iscnt = Iscnt + 1
            End If
            If B_hoken Then
                Iscnt = Iscnt + 1
            End If

            '往診扱いのもの
            If Iscnt > 0 And B_hoken = False Then
                Iseikyu = 2
            End If

            ' The count is at least 1 even when no table had a row.
            If Iscnt = 0 Then
                Iscnt = 1
            End If


            ' The digits are joined as text and converted. Skind "13" with hokens and kouhi1 rows
            ' gives "1"+"2"+"3" = 123, only a kouhi1 row gives 213, and no rows gives 113. After
            ' an exception the function returns 0.
            GetSyubetuHeiyou = CShort(Format(Iseikyu, "") + Format(Iscnt, "") + S_reki)


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            If Not IsNothing(sCom1) Then
                sCom1.Dispose()
            End If
            If Not IsNothing(sCom2) Then
                sCom2.Dispose()
            End If
        End Try


    End Function

    Private Function NARABI_Syaho(ByVal S_syu As String, ByVal S_no As String, ByVal Ssyoku As String) As Integer
        Dim Iunit As Integer
        Const A_path As String = "\Code\syaho.dat"
        Dim S_line As String

        Dim S_2 As String() = New String(2) {}
        Dim Ifind As Integer

        ' With errors skipped, an unreadable line or file leaves Ifind at 10000.
        On Error Resume Next
        ' 10000 is returned when the file is missing or no line matches.
        Ifind = 10000

        'CSVファイルがあるかを調べる
        If My.Computer.FileSystem.FileExists(sApplication + A_path) Then

            ' ファイルオープン
            Iunit = FreeFile()
            FileOpen(Iunit, sApplication & A_path, OpenMode.Input)

            While Not EOF(Iunit)

                S_line = LineInput(Iunit)
                ' The key joins SeekStrRight positions 2, 3 and 4 and must equal S_syu. Position 5
                ' is compared with S_no and position 6 with Ssyoku.
                S_2(0) = SeekStrRight(S_line, ",", 2) & SeekStrRight(S_line, ",", 3) & SeekStrRight(S_line, ",", 4)
                S_2(1) = SeekStrRight(S_line, ",", 5)
                S_2(2) = SeekStrRight(S_line, ",", 6)


                '急病の場合（番号なし）
                If S_2(1) = "" Then
                    If S_2(0) = S_syu And S_2(2) = Ssyoku Then
                        '想定データあり
                        Ifind = Val(SeekStrRight(S_line, ",", 1))
                        Exit While
                    End If
                Else
                    If S_2(0) = S_syu And S_2(1) = S_no And S_2(2) = Ssyoku Then
                        '想定データあり
                        Ifind = Val(SeekStrRight(S_line, ",", 1))
                        Exit While
                    End If
                End If
            End While

            FileClose(Iunit)
        End If
        Return Ifind
    End Function

    Private Function NARABI_Kokuho(ByVal S_syu As String, ByVal S_no As String, ByVal Ssyoku As String) As Integer
        Dim Iunit As Integer
        Const A_path As String = "\Code\kokuho.dat"
        Dim S_line As String

        Dim S_2 As String() = New String(2) {}
        Dim Ifind As Integer

        On Error Resume Next
        Ifind = 10000

        'CSVファイルがあるかを調べる
        If My.Computer.FileSystem.FileExists(sApplication + A_path) Then

            ' ファイルオープン
            Iunit = FreeFile()
            FileOpen(Iunit, sApplication & A_path, OpenMode.Input)

            While Not EOF(Iunit)

                S_line = LineInput(Iunit)
                ' Unlike the syaho lookup, S_no and position 5 are never compared; the key and
                ' position 6 decide the match.
                S_2(0) = SeekStrRight(S_line, ",", 2) & SeekStrRight(S_line, ",", 3) & SeekStrRight(S_line, ",", 4)
                S_2(2) = SeekStrRight(S_line, ",", 6)


                If S_2(0) = S_syu And S_2(2) = Ssyoku Then
                    '想定データあり
                    Ifind = Val(SeekStrRight(S_line, ",", 1))
                    Exit While
                End If
            End While

            FileClose(Iunit)
        End If
        Return Ifind
    End Function

#End Region

End Class
