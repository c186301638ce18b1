' Prints the drug information sheet in two steps: JyouhouHandlerPrint chooses the printer, paper
' and scale, counts the pages and the lines on the last page, resets the shared page-state fields,
' then runs PrinDocu either through a preview dialog or straight to the printer. JyouhouSparePrint
' handles each PrintPage event. It draws drug rows until Bj_last_page is set, then adds the
' public-expense block and the attached-text block beneath them, each on a following page if it
' does not fit. The two methods communicate through class fields such as Ij_page_dr_suu,
' Bkouhatu_page_change, Bj_last_page and the *_J cursors.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '1810 薬剤情報方式の場合
    '　基本思想:項目別に印刷する

    '社会公費コンボのデータをそのままコピーするコンボの配列

    '1810　薬剤情報の印刷用変数
    '--------------------------------------------------------------------------------

    '1810 jyouInfoPriをベースとする

    Public Sub JyouhouHandlerPrint(ByRef P_obj As Printing.PrintDocument, ByVal Bpreview As Boolean)
        '*********************************************************
        Dim Ikou_suu As Integer
        Dim Idr_kou As Integer
        Dim Isuu As Integer
        Dim Stmp As String = ""

        'y2101
        If Igrade > 1 Then SetPrinterPrint(Spr_name(0))
        ' The paper source is only set for grade 4, after the printer for grades above 1 has been
        ' selected.
        If Igrade = 4 Then SetPaperSourcePrint(Ipr_PaperSource(0))
        Select Case Izyouhou
            Case 1 'A4
                ' The scale is the stored percentage divided by 100, so a stored value of 100
                ' gives 1.0 here and 1.15 in case 2.
                SIratio = 1.0! * SIpr_bairitu(0) / 100.0!
                PapersSizePrint(2, True)
            Case 2
                SIratio = 1.15 * SIpr_bairitu(0) / 100
                PapersSizePrint(1, True)
        End Select

        If Bzyou_divide Then
            'コンボは事前に読んであるため比較的簡単
            Ij_page_suu = 1
            ' Grouped mode needs a database connection for the drug name lookup, and it is closed
            ' once counting is done.
            Dim DB_Tyouzai As OleDbConnection = OpenNewTyouzaiCON()

            For Iyakuzai As Integer = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Iyakuzai = 0 Then
                    '薬剤コードをコメントに使用した場合
                    Dim Sname As String
                    ' Stmp starts as the comment of group 0, so a page break can be detected when
                    ' a later drug's group comment differs from it.
                    Stmp = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iyakuzai)
                    Sname = InsuB.AcquNameInsu( _
                    InsuB.ConvDHDInsu(DB_Tyouzai, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iyakuzai), 0, False))
                End If

                '薬剤種類分間数
                For Idrug As Integer = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)

                    ' Only drugs whose column 0 equals this group's column 0 are counted as
                    ' belonging to the group.
                    If InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Iyakuzai) Then
                        Isuu += 1
                        Ikou_suu += 1
                        ' Isuu is a multiple of the page capacity and Ikou_suu is still below the
                        ' total drug count, so the page is full and rows remain; a new page is
                        ' started and Stmp takes the comment of the next drug's group.
                        If Isuu Mod Ij_page_dr_suu = 0 And Ikou_suu < InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1 Then
                            '行数がページ内最下部に来て、次にまだ処方行があるならばコメント
                            Stmp = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, CInt(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug + 1)))
                            Ij_page_suu += 1
                        Else
                            '次の行
                            Dim Scomment As String

                            '現在　処理中の薬剤
                            Scomment = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug)))

                            ' A change of group comment in the middle of a page also forces a new
                            ' page, and the row count restarts at 1 on that page.
                            If Isuu Mod Ij_page_dr_suu <> 0 _
                            And Stmp <> InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug))) Then
                                Stmp = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug)))
                                Ij_page_suu += 1
                                Isuu = 1
                            Else
                                '薬剤　変わらない場合
                                Stmp = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iyakuzai)

                            End If
                        End If

                    End If
                Next Idrug
            Next Iyakuzai
            CloseNewTyouzaiCON(DB_Tyouzai)
            Idr_kou = Isuu Mod Ij_page_dr_suu

        Else
            ' Idrug_array_suu is the last index, so the count is one more. Example: index 9 with 4
            ' rows per page gives 9\4+1 = 3 pages, and 10 Mod 4 = 2 rows on the last page.
            Ij_page_suu = (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) \ Ij_page_dr_suu) + 1
            Idr_kou = (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1) Mod Ij_page_dr_suu
        End If
        ' With 8 drugs and 4 rows per page, the remainder is 0 but the last page is full, so it
        ' becomes 4.
        If Idr_kou = 0 And InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) > 0 Then Idr_kou = Ij_page_dr_suu

        '公費行数の計算
        Ij_kouhatu_suu = 0
        If Not (j_kouhatuCO Is Nothing) Then
            For m As Integer = 0 To UBound(j_kouhatuCO)
                ' Only entries whose trimmed text is longer than one character count as
                ' public-expense lines.
                If Len(Trim(j_kouhatuCO(m).Text)) > 1 Then Ij_kouhatu_suu += 1
            Next m
        End If
        '公費の印刷は、ページ変更と共に、それによる薬剤カラム増減があるとページ変更とする
        Bkouhatu_page_change = False
        If j_kouJyouPriCB.Checked = True Then
            If Ij_kouhatu_suu > 0 Then
                Dim Ihokou_dr As Integer
                Dim Ihokou_kou As Integer

                ' The used height is compared with the page capacity. With 4 rows per page the
                ' capacity is 42+104 = 146. Two rows plus one public-expense line give 94+20 = 114
                ' and fit on the page, while four rows plus one line give 166, which does not fit.
                Ihokou_dr = 42 + 26 * Idr_kou
                Ihokou_kou = 14 + 6 * Ij_kouhatu_suu
                If Ihokou_dr + Ihokou_kou > 42 + 26 * Ij_page_dr_suu Then Bkouhatu_page_change = True
            End If
        End If


        Bj_last_page = False
        '添付文書印刷
        With P_obj
            Try
                ' TypeOf returns False when P_obj is Nothing, and nothing is printed in that case.
                If TypeOf P_obj Is PrintDocument Then
                    '薬剤情報方式の印刷
                    Izai_J = 0
                    Idrug_J = 0
                    Ipage_J = 0
                    Idoc_dr_J = 0
                    Sdhd_J = ""
                    Sdoc_J = ""
                    Skamoku_J = ""
                    Bj_kouhatu_pri = False
                    Bj_info_pri = False

                    If Bpreview Then
                        Dim P As New PrintPreviewDialog
                        AddHandler PrinDocu.PrintPage, AddressOf JyouhouSparePrint
                        P.Top = 5
                        P.Left = 5
                        ' The preview window is scaled with the print scale; a ratio of 1.15 gives
                        ' 690 by 1150.
                        P.Height = 600 * SIratio
                        P.Width = 1000 * SIratio
                        P.BackColor = Color.FromArgb(255, 200, 200, 255)
                        P.Document = PrinDocu
                        P.ShowDialog()
                        ' The handler is removed after every run, including the failure path, so
                        ' repeated prints do not attach duplicate handlers.
                        RemoveHandler PrinDocu.PrintPage, AddressOf JyouhouSparePrint
                    Else
                        AddHandler PrinDocu.PrintPage, AddressOf JyouhouSparePrint
                        PrinDocu.Print()
                        RemoveHandler PrinDocu.PrintPage, AddressOf JyouhouSparePrint
                    End If

                End If
            Catch e As Exception
                RemoveHandler PrinDocu.PrintPage, AddressOf JyouhouSparePrint
                MessageBox.Show(e.Message)
            End Try
        End With
    End Sub


    Private Sub JyouhouSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '*********************************************************

        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Dim SIy_end As Single
        If Bj_last_page = False Then

            If Bzyou_divide Then

                ' The grouped and ungrouped layouts use separate drawing routines, and both
                ' continue from the shared *_J cursors.
                If JyouhouDoctPrint(e, Izai_J, Idrug_J, Ipage_J, Idoc_dr_J, Sdhd_J, Sdoc_J, Skamoku_J, _
                    10, 4, 26, SIratio, SIy_end) = False Then
                    MsgBox("薬剤情報の印刷に失敗しました。")
                End If

            Else

                If JyouhouPrint(e, Izai_J, Idrug_J, Ipage_J, 10, 4, 26, SIratio, SIy_end) = False Then
                    MsgBox("薬剤情報の印刷に失敗しました。")
                End If

            End If


        End If

        '１０式などの複写式印刷時に、１とみなされた公費情報またはそれ以上を印刷する
        'コメントを真下にもってくる
        If Igrade > 1 Then
            If j_kouJyouPriCB.Checked = True Then
                If Ij_kouhatu_suu > 0 Then
                    ' The public-expense block is only drawn once the drug rows are finished, and
                    ' only if it has not been printed and the attached text has not already been
                    ' printed.
                    If Bj_last_page = True Then
                        If Not Bj_kouhatu_pri Then
                            If Bj_info_pri Then
                            Else '公費優先
                                ' When the block was predicted not to fit, another page is
                                ' requested and the flag is cleared, so the next call prints the
                                ' block at the top.
                                If Bkouhatu_page_change Then
                                    'ページ変更と共に公費が変わる
                                    e.HasMorePages = True
                                    Bkouhatu_page_change = False
                                    Exit Sub
                                Else
                                    ' Drawing starts no higher than 10 mm, even on a fresh page
                                    ' where SIy_end is 0.
                                    If SIy_end < 10 Then SIy_end = 10
                                    SIy_end = JyouhouKouhatuPrint(e, 10, SIy_end, SIratio)
                                    Bj_kouhatu_pri = True
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        End If

        '添付文書情報かコメント情報があれば
        If Len(Sj_info) > 0 Then
            If Bj_last_page = True Then
                If Bj_info_pri = False Then
                    '行数数え
                    Dim Stmp As String

                    ' Lines are counted by repeatedly taking Usefle.RightStr of the remainder at
                    ' vbCrLf until nothing is left, adding one per pass.
                    Stmp = Sj_info
                    Dim Ilen As Integer = 1
                    Do
                        Stmp = Usefle.RightStr(Stmp, vbCrLf)
                        Ilen += 1
                    Loop Until Stmp = ""
                    Dim Font As System.Drawing.Font
                    Font = New System.Drawing.Font(Spr_font(0), 12)
                    Dim drawFontHeight As Single
                    ' The height of one line is measured with a 12-point sample in the printer
                    ' font, plus 0.5 mm, then multiplied by the line count.
                    drawFontHeight = (e.Graphics.MeasureString("あ", Font).Height + 0.5) * Ilen
                    Font.Dispose()
                    ' Coordinates are in millimetres here. 175 is the lowest printable line, with
                    ' a 1 mm gap. With a 4.5 mm line height and 6 lines, (4.5 + 0.5) * 6 = 30, so
                    ' a block starting at 150 ends at 181 and moves to a new page. On a page of its
                    ' own (0) the block is printed whatever its height.
                    If SIy_end > 0 AndAlso SIy_end + 1 + drawFontHeight > 175 Then
                        Binfo_page_change = True
                        SIy_end = 0
                    End If

                    ' Exiting with HasMorePages set makes the next call start with SIy_end at 0,
                    ' so the block is printed on its own page.
                    If Binfo_page_change Then
                        e.HasMorePages = True
                        Binfo_page_change = False
                        Exit Sub
                    Else

                        If SIy_end < 10 Then SIy_end = 10
                        SIy_end = JyouhouInfomationPrint(e, 10, SIy_end, SIratio)
                        Bj_info_pri = True
                    End If
                End If


            End If
        End If


        ' The job ends only when the last drug page has been reached and no block deferred to a
        ' new page by an earlier Exit Sub.
        If Bj_last_page Then
            e.HasMorePages = False
        End If

    End Sub


End Class
