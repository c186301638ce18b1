' Draws a patient's medication list, grouped by the values in Szai_data, either onto a printed
' page (DRUG_PRINT_Pri) or onto a paint surface (DRUG_PRINT_Pic). Both routines share one layout
' and differ only in the text-wrapping helper they call and a few brush colors. Each walks
' Szai_data row by row and draws the matching Sdrug_data rows beside it. A running vertical offset
' relative to SIy makes every block start where the previous one ended, and all x positions are
' fixed multiples of SIbairitu added to SIx on a grid 105 units wide. The return value is the
' absolute y of the closing rule, so a caller can place the next section below it; it stays 0 when
' either array is Nothing or a subscript error cuts the drawing short.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form


    '**********************************************************
    '                   薬面作成
    '**********************************************************
    Private Function DRUG_PRINT_Pri(ByRef yr_dppCON As OleDb.OleDbConnection, _
                                    ByRef dr_dppCON As OleDb.OleDbConnection, _
                                    ByRef e As System.Drawing.Printing.PrintPageEventArgs, _
                                    ByRef Szai_data(,) As String, ByRef Sdrug_data(,) As String, _
                                    ByVal SIx As Single, ByVal SIy As Single, _
                                    ByVal SIbairitu As Single, ByVal Bsize As Boolean) As Single

        ' Szai_data columns as used here: 0 links to Sdrug_data column 0, 1 opens a left-column
        ' block when it changes, 2 opens a margin header when it changes, 3 is the count shown
        ' with a suffix, 4 is the dosage form, 5 follows the form, and 6 is drawn at x 90.
        ' Sdrug_data columns: 0 is the key, 1 is the wrapped name, 2 and 3 are short fields, and 4
        ' is a code for an optional second line. SCX2 is the running offset below SIy, SXX2 tracks
        ' the left block and SXX3 tracks the drug text.
        Dim SC3 As System.Drawing.Color
        Dim BRI(9) As System.Drawing.Color
        Dim TKB As System.Drawing.SolidBrush
        Dim TKF As System.Drawing.Font
        Dim PKP As System.Drawing.Pen
        ' SCX1 is a Single used as a Boolean under Option Strict Off. It starts at 0, which
        ' compares unequal to True, and becomes -1 after the first header, so the separator above
        ' a header is skipped only for the first one.
        Dim SC1, SCX, SCX1, SCX2 As Single
        Dim siz As Integer
        Dim TKS1 As String
        Dim SCX3, SCX4 As Single
        Dim STR1, STR2 As String
        Dim SXX1, SXX2 As Single
        Dim SXX3, SXX4 As Single
        Dim STR3, STR4 As String
        Dim str5 As String = ""
        Dim STR6 As String
        Dim Sdrug As Single = 0
        Dim str3future As Boolean

        Dim S6 As String = "" '前回剤型
        Dim S7 As String = "" '前回薬剤名
        Dim S8 As String = ""  '日付表示欄

        TKS1 = IniB.Spr_font(4)

        TKB = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 200))
        PKP = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 0.1!)

        ReDim BRI(9)

        ' Error 9 (subscript out of range) jumps to Ret_exit so the brush, pen and font are still
        ' disposed. Any other error resumes at the next statement and drawing continues.
        On Error GoTo Err_exit

        ' The early return happens before the With block, so TKF has not been created yet on this
        ' path and needs no disposal.
        If Szai_data Is Nothing Or Sdrug_data Is Nothing Then
            TKB.Dispose()
            PKP.Dispose()
            Return (Sdrug)
        End If


        ' With the Breki_pr(1) setting on, each role in the layout gets its own color from BRI.
        ' Otherwise all ten entries are black, giving a monochrome list while the code below keeps
        ' indexing by role.
        If IniB.Breki_pr(1) = True Then
            BRI(0) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            BRI(1) = System.Drawing.Color.FromArgb(255, 200, 0, 0)
            BRI(2) = System.Drawing.Color.FromArgb(255, 0, 155, 0)
            BRI(3) = System.Drawing.Color.FromArgb(255, 0, 0, 200)
            BRI(4) = System.Drawing.Color.FromArgb(255, 140, 140, 0)
            BRI(5) = System.Drawing.Color.FromArgb(255, 0, 100, 80)
            BRI(6) = System.Drawing.Color.FromArgb(255, 0, 150, 80)
            BRI(7) = System.Drawing.Color.FromArgb(255, 100, 0, 50)
            BRI(8) = System.Drawing.Color.FromArgb(255, 150, 0, 100)
            BRI(9) = System.Drawing.Color.FromArgb(255, 100, 0, 150)
        Else
            For siz = 0 To 9
                BRI(siz) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Next
        End If

        SC3 = System.Drawing.Color.FromArgb(255, 0, 0, 0)

        With e.Graphics
            ' SC1 is the height of one left-column line, e.g. 4.0 when SIbairitu = 1 or 8.0 when
            ' it is 2.
            SC1 = 4.0 * SIbairitu

            ' The top rule starts at x 30 rather than at SIx, leaving most of the left column open
            ' above. With SIx = 10 and SIbairitu = 2 it runs from 70 to 220.
            .DrawLine(PKP, CSng(30.0 * SIbairitu + SIx), SIy, CSng(105.0 * SIbairitu + SIx), SIy)

            For siz = 0 To UBound(Szai_data)
                ' A change in column 2 opens a header in the margin left of SIx. Bsize = True
                ' suppresses headers entirely, so str5 never changes and SCX1 stays 0.
                If Szai_data(siz, 2) <> str5 And Bsize = False Then

                    str5 = Szai_data(siz, 2)

                    SXX2 = SCX2

                    If SCX1 = True Then
                        .DrawLine(PKP, CSng(SIx - 15.0 * SIbairitu), SXX2 + SIy, SIx, SXX2 + SIy)
                    End If

                    If TKF IsNot Nothing Then TKF.Dispose()
                    TKF = New System.Drawing.Font(TKS1, CSng(9.0 * SIbairitu))

                    TKB.Color = BRI(2)

                    ' Only the last 8 characters of column 2 are shown, in a 9-point font scaled
                    ' by SIbairitu, placed 14 units left of SIx.
                    STR6 = Strings.Right(Szai_data(siz, 2), 8)
                    SCX3 = 1.0 * SIbairitu + SIx - 15.0 * SIbairitu
                    ' The first header sits lower than later ones: 8.1 units down when BtimeFlug
                    ' is set and 4.5 otherwise, while later headers sit 0.5 below their separator.
                    ' For example, with SIbairitu = 1 and SXX2 = 0, the first header is drawn at
                    ' SIy + 8.1 when BtimeFlug is set.
                    If SCX1 = True Then
                        SCX4 = SXX2 + 0.5 * SIbairitu + SIy
                    Else
                        If BtimeFlug Then
                            SCX4 = SXX2 + 8.1 * SIbairitu + SIy
                        Else
                            SCX4 = SXX2 + 4.5 * SIbairitu + SIy
                        End If
                    End If

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                    SCX1 = True

                End If

                ' The font is rebuilt at 8 points (scaled) for every row, disposing the previous
                ' one first, which may be the 9-point header font.
                If TKF IsNot Nothing Then TKF.Dispose()
                TKF = New System.Drawing.Font(TKS1, CSng(8.0 * SIbairitu))

                Dim S6begin As Boolean = False

                ' A new column-1 value starts a left-column block. It draws a rule from SIx to x
                ' 34, the patient name on the first block only, and then two lines derived from
                ' the value through ConvDHDInsu.
                If Szai_data(siz, 1) <> S7 Then

                    S6begin = True

                    S7 = Szai_data(siz, 1)

                    SXX2 = SCX2

                    .DrawLine(PKP, SIx, SXX2 + SIy, CSng(34.0 * SIbairitu + SIx), SXX2 + SIy)

                    TKB.Color = BRI(7)

                    ' str3future makes the patient name print once per call. PrintTextYmm wraps it
                    ' within x 0.6 to 25 and returns the absolute y below it, which is turned back
                    ' into an offset by subtracting SIy.
                    If str3future = False Then
                        STR6 = InsuB.SharpRemoveInsu(Scust_data(1, Icust_No, 4))
                        SXX2 = 調剤支援v12.PrintB.PrintTextYmm(e, STR6, TKF, TKB, 0.6 * SIbairitu + SIx, SXX2 + 0.6 * SIbairitu + SIy, 25.0 * SIbairitu + SIx, 0.4 * SIbairitu, 0, 300.0 * SIbairitu)
                        SXX2 = SXX2 - SIy

                        str3future = True
                    End If

                    STR6 = InsuB.ConvDHDInsu(yr_dppCON, S7, 2)

                    SCX3 = 1.5 * SIbairitu + SIx

                    SCX4 = SXX2 + SIy

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                    ' SXX2 now points at the top of the second line, not its bottom; the
                    ' end-of-row check adds SC1 again to get the block's real bottom.
                    SXX2 = SXX2 + SC1

                    STR6 = InsuB.AcquNameInsu(InsuB.ConvDHDInsu(yr_dppCON, S7))

                    SCX3 = 1.5 * SIbairitu + SIx

                    SCX4 = SXX2 + SIy

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                End If

                ' The count is redrawn whenever column 3 or the form changes, or when a new left
                ' block has begun, so each block shows its own count even if it equals the
                ' previous one.
                If Szai_data(siz, 3) <> S8 Or Szai_data(siz, 4) <> S6 Or S6begin Then

                    S8 = Szai_data(siz, 3)
                    S6 = Szai_data(siz, 4)

                    SXX4 = SCX2

                    .DrawLine(PKP, CSng(25.0 * SIbairitu + SIx), SXX4 + SIy, CSng(34.0 * SIbairitu + SIx), SXX4 + SIy)

                    TKB.Color = BRI(1)

                    ' Suffix by form, with column 3 = "7": 内服, 湯, 浸煎, 一包 or 内服_1 give "7日", 屯服
                    ' gives "7回", and any other form shows "7" alone.
                    If Szai_data(siz, 4) = "内服" Or Szai_data(siz, 4) = "湯" Or Szai_data(siz, 4) = "浸煎" Or Szai_data(siz, 4) = "一包" Or Szai_data(siz, 4) = "内服_1" Then
                        STR6 = S8 & "日"
                    ElseIf Szai_data(siz, 4) = "屯服" Then
                        STR6 = S8 & "回"
                    Else
                        STR6 = S8
                    End If

                    SCX3 = 26.0 * SIbairitu + SIx

                    SCX4 = SXX4 + 0.6 * SIbairitu + SIy

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                End If

                ' Every Sdrug_data row whose column 0 equals this row's column 0 is drawn, in
                ' Sdrug_data order. A row with no match draws nothing here and leaves SCX2
                ' unchanged.
                For siz2 As Integer = 0 To UBound(Sdrug_data)

                    If Szai_data(siz, 0) = Sdrug_data(siz2, 0) Then

                        ' The name color follows the form. 内服_1 is not in this list, so it takes
                        ' BRI(1) along with every other unlisted form.
                        If Szai_data(siz, 4) = "内服" Or Szai_data(siz, 4) = "浸煎" Or Szai_data(siz, 4) = "湯" Or Szai_data(siz, 4) = "一包" Then
                            TKB.Color = BRI(3)
                        ElseIf Szai_data(siz, 4) = "屯服" Then
                            TKB.Color = BRI(2)
                        Else
                            TKB.Color = BRI(1)
                        End If

                        STR6 = Sdrug_data(siz2, 1)
                        ' The name wraps between x 35 and 80, starting at the row top SCX2; SXX3
                        ' receives the absolute y below the text.
                        SXX3 = 調剤支援v12.PrintB.PrintTextYmm(e, STR6, TKF, TKB, 35.0 * SIbairitu + SIx, SCX2 + 0.6 * SIbairitu + SIy, 80.0 * SIbairitu + SIx, 0.2 * SIbairitu, 0, 300.0 * SIbairitu)

                        ' With Breki_syohou set, a second line goes under the name based on the
                        ' column-4 code. Codes ending in ZZZ go through ConvGeneralInsu,
                        ' nine-character codes get 【処】 plus the ConvDrugInsu result, and any other
                        ' code adds nothing.
                        If IniB.Breki_syohou Then

                            If Strings.Right(Sdrug_data(siz2, 4), 3) = "ZZZ" Then
                                TKB.Color = BRI(8)
                                STR6 = InsuB.ConvGeneralInsu(dr_dppCON, Sdrug_data(siz2, 4), 2)
                                SXX3 = 調剤支援v12.PrintB.PrintTextYmm(e, STR6, TKF, TKB, 35.0 * SIbairitu + SIx, CSng(SXX3 + 0.4 * SIbairitu), 80.0 * SIbairitu + SIx, 0.2 * SIbairitu, 0, 300.0 * SIbairitu)
                            ElseIf Len(Sdrug_data(siz2, 4)) = 9 Then
                                TKB.Color = BRI(9)
                                STR6 = "【処】" & InsuB.ConvDrugInsu(dr_dppCON, Sdrug_data(siz2, 4), 1)
                                SXX3 = 調剤支援v12.PrintB.PrintTextYmm(e, STR6, TKF, TKB, 35.0 * SIbairitu + SIx, SXX3 + 0.4 * SIbairitu, 80.0 * SIbairitu + SIx, 0.2 * SIbairitu, 0, 300.0 * SIbairitu)
                            End If
                        End If

                        ' Converted back to an offset so it can serve as the next drug's top.
                        SXX3 = SXX3 - SIy

                        TKB.Color = BRI(6)

                        STR6 = Sdrug_data(siz2, 2)

                        ' Columns 2 and 3 sit on the first line of the drug row, because SCX2 is
                        ' still its top here. Column 3 is left blank when it is "0" or "1".
                        SCX3 = 81.0 * SIbairitu + SIx

                        SCX4 = SCX2 + 0.6 * SIbairitu + SIy

                        .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                        If Sdrug_data(siz2, 3) <> "0" And Sdrug_data(siz2, 3) <> "1" Then

                            STR6 = Sdrug_data(siz2, 3)

                            SCX3 = 102.0 * SIbairitu + SIx

                            SCX4 = SCX2 + 0.6 * SIbairitu + SIy

                            .DrawString(STR6, TKF, TKB, SCX3, SCX4)
                        End If

                        ' The next matching drug starts below this one's wrapped text.
                        SCX2 = SXX3

                    End If
                Next siz2

                ' After the drugs, column 6 is drawn at x 90, and the form plus column 5 wraps
                ' from x 41 to 89; both start at the offset below the last drug. The last three
                ' arguments of this wrap call are passed without SIbairitu.
                TKB.Color = BRI(0)
                STR6 = Szai_data(siz, 6)

                SCX3 = 90.0 * SIbairitu + SIx

                SCX4 = SCX2 + 0.6 * SIbairitu + SIy

                .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                TKB.Color = BRI(4)
                STR1 = Szai_data(siz, 4) & "　" & Szai_data(siz, 5)
                SXX3 = 調剤支援v12.PrintB.PrintTextYmm(e, STR1, TKF, TKB, 41.0 * SIbairitu + SIx, SXX3 + SIy, 89.0 * SIbairitu + SIx, 0.2, 0, 300)
                ' If the next row opens a new left block and the current left block bottom (SXX2 +
                ' SC1) lies below the drug text, the offset is pushed down to that bottom so the
                ' blocks do not overlap. For example, with SIbairitu = 1, SXX2 = 30 and drug text
                ' ending at 28, SXX3 becomes 34.
                If siz < UBound(Szai_data) Then
                    If Szai_data(siz + 1, 1) <> S7 And SXX2 + SC1 > SXX3 - SIy Then
                        SXX3 = SXX2 + SC1
                    Else
                        SXX3 = SXX3 - SIy
                    End If
                Else
                    SXX3 = SXX3 - SIy
                End If

                ' A rule across the drug area (x 34 to 105) separates rows; the last row gets the
                ' full-width closing rule below instead.
                If siz < UBound(Szai_data) Then
                    .DrawLine(PKP, CSng(34.0 * SIbairitu + SIx), SXX3 + SIy, CSng(105.0 * SIbairitu + SIx), SXX3 + SIy)
                End If

                SCX2 = SXX3

            Next siz

            ' The closing position is the lower of the drug text and the left block's bottom, now
            ' made absolute. For example, with SIbairitu = 2, SIy = 100, SXX3 = 50 and SXX2 = 40,
            ' 50 beats 48, so SCX2 = 150.
            If SXX3 + SIy > SXX2 + 4.0 * SIbairitu + SIy Then
                SCX2 = SXX3 + SIy
            Else
                SCX2 = SXX2 + 4.0 * SIbairitu + SIy
            End If


            .DrawLine(PKP, SIx, SCX2, CSng(105.0 * SIbairitu + SIx), SCX2)

            ' Sdrug is set only here, so any jump to Ret_exit before this point returns 0.
            Sdrug = SCX2

        End With

' This is the shared exit for normal completion and for error 9. TKF is still Nothing when
' Szai_data had no rows.
Ret_exit:
        If TKF IsNot Nothing Then TKF.Dispose()
        TKB.Dispose()
        PKP.Dispose()
        Return Sdrug
Err_exit:
        ' Resume Next continues after the failing statement, so a failed lookup or draw drops that
        ' item and the rest of the layout is still drawn.
        If Err.Number = 9 Then Resume Ret_exit
        Resume Next

    End Function
    '**********************************************************
    '                   薬面作成
    '**********************************************************
    Private Function DRUG_PRINT_Pic(ByRef yr_dppCON As OleDb.OleDbConnection, _
                                    ByRef dr_dppCON As OleDb.OleDbConnection, _
                                    ByRef e As System.Windows.Forms.PaintEventArgs, _
                                    ByRef Szai_data(,) As String, ByRef Sdrug_data(,) As String, _
                                    ByVal SIx As Single, ByVal SIy As Single, _
                                    ByVal SIbairitu As Single, ByVal Bsize As Boolean) As Single

        ' Renders the same layout as DRUG_PRINT_Pri through PaintEventArgs, with wrapping done by
        ' PrintTextYmmPic. The return value is again the absolute y of the closing rule, or 0 on
        ' Nothing input or a subscript error.
        Dim SC3 As System.Drawing.Color
        Dim BRI(9) As System.Drawing.Color
        Dim TKB As System.Drawing.SolidBrush
        Dim TKF As System.Drawing.Font
        Dim PKP As System.Drawing.Pen
        Dim SC1, SCX, SCX1, SCX2 As Single
        Dim siz As Integer
        Dim TKS1 As String
        Dim SCX3, SCX4 As Single
        Dim STR1, STR2 As String
        Dim SXX1, SXX2 As Single
        Dim SXX3, SXX4 As Single
        Dim STR3, STR4 As String
        Dim str5 As String = ""
        Dim STR6 As String
        Dim Sdrug As Single = 0
        Dim str3future As Boolean

        Dim S6 As String = "" '前回剤型
        Dim S7 As String = "" '前回薬剤名
        Dim S8 As String = ""  '日付表示欄

        TKS1 = IniB.Spr_font(4)

        TKB = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 200))
        PKP = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 0.1!)

        ReDim BRI(9)

        ' Errors are handled as in the printer routine: subscript errors end drawing early via
        ' Ret_exit, and others resume at the next statement.
        On Error GoTo Err_exit

        If Szai_data Is Nothing Or Sdrug_data Is Nothing Then
            TKB.Dispose()
            PKP.Dispose()
            Return (Sdrug)
        End If


        If IniB.Breki_pr(1) = True Then
            BRI(0) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            BRI(1) = System.Drawing.Color.FromArgb(255, 200, 0, 0)
            BRI(2) = System.Drawing.Color.FromArgb(255, 0, 155, 0)
            BRI(3) = System.Drawing.Color.FromArgb(255, 0, 0, 200)
            BRI(4) = System.Drawing.Color.FromArgb(255, 140, 140, 0)
            BRI(5) = System.Drawing.Color.FromArgb(255, 0, 100, 80)
            BRI(6) = System.Drawing.Color.FromArgb(255, 0, 150, 80)
            BRI(7) = System.Drawing.Color.FromArgb(255, 100, 0, 50)
            BRI(8) = System.Drawing.Color.FromArgb(255, 150, 0, 100)
            BRI(9) = System.Drawing.Color.FromArgb(255, 100, 0, 150)
        Else
            For siz = 0 To 9
                BRI(siz) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Next
        End If

        SC3 = System.Drawing.Color.FromArgb(255, 0, 0, 0)

        With e.Graphics
            SC1 = 4.0 * SIbairitu

            .DrawLine(PKP, CSng(30.0 * SIbairitu + SIx), SIy, CSng(105.0 * SIbairitu + SIx), SIy)

            For siz = 0 To UBound(Szai_data)
                ' Bsize = True hides the column-2 headers in the left margin; otherwise each
                ' change draws the value's last eight characters there.
                If Szai_data(siz, 2) <> str5 And Bsize = False Then

                    str5 = Szai_data(siz, 2)

                    SXX2 = SCX2

                    If SCX1 = True Then
                        .DrawLine(PKP, CSng(SIx - 15.0 * SIbairitu), SXX2 + SIy, SIx, SXX2 + SIy)
                    End If

                    If TKF IsNot Nothing Then TKF.Dispose()
                    TKF = New System.Drawing.Font(TKS1, CSng(9.0 * SIbairitu))

                    TKB.Color = BRI(2)

                    STR6 = Strings.Right(Szai_data(siz, 2), 8)
                    SCX3 = 1.0 * SIbairitu + SIx - 15.0 * SIbairitu
                    If SCX1 = True Then
                        SCX4 = SXX2 + 0.5 * SIbairitu + SIy
                    Else
                        If BtimeFlug Then
                            SCX4 = SXX2 + 8.1 * SIbairitu + SIy
                        Else
                            SCX4 = SXX2 + 4.5 * SIbairitu + SIy
                        End If
                    End If

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                    SCX1 = True

                End If

                If TKF IsNot Nothing Then TKF.Dispose()
                TKF = New System.Drawing.Font(TKS1, CSng(8.0 * SIbairitu))

                Dim S6begin As Boolean = False

                If Szai_data(siz, 1) <> S7 Then

                    S6begin = True

                    S7 = Szai_data(siz, 1)

                    SXX2 = SCX2

                    .DrawLine(PKP, SIx, SXX2 + SIy, CSng(34.0 * SIbairitu + SIx), SXX2 + SIy)

                    TKB.Color = BRI(7)

                    ' The patient name comes from Scust_data for the current Icust_No and appears
                    ' only in the first left block.
                    If str3future = False Then
                        STR6 = InsuB.SharpRemoveInsu(Scust_data(1, Icust_No, 4))
                        SXX2 = 調剤支援v12.PrintB.PrintTextYmmPic(e, STR6, TKF, TKB, 0.6 * SIbairitu + SIx, SXX2 + 0.6 * SIbairitu + SIy, 25.0 * SIbairitu + SIx, 0.4 * SIbairitu, 0, 300.0 * SIbairitu)
                        SXX2 = SXX2 - SIy

                        str3future = True
                    End If

                    STR6 = InsuB.ConvDHDInsu(yr_dppCON, S7, 2)

                    SCX3 = 1.5 * SIbairitu + SIx

                    SCX4 = SXX2 + SIy

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                    SXX2 = SXX2 + SC1

                    STR6 = InsuB.AcquNameInsu(InsuB.ConvDHDInsu(yr_dppCON, S7))

                    SCX3 = 1.5 * SIbairitu + SIx

                    SCX4 = SXX2 + SIy

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                End If

                If Szai_data(siz, 3) <> S8 Or Szai_data(siz, 4) <> S6 Or S6begin Then

                    S8 = Szai_data(siz, 3)
                    S6 = Szai_data(siz, 4)

                    SXX4 = SCX2

                    .DrawLine(PKP, CSng(25.0 * SIbairitu + SIx), SXX4 + SIy, CSng(34.0 * SIbairitu + SIx), SXX4 + SIy)

                    TKB.Color = BRI(1)

                    If Szai_data(siz, 4) = "内服" Or Szai_data(siz, 4) = "湯" Or Szai_data(siz, 4) = "浸煎" Or Szai_data(siz, 4) = "一包" Or Szai_data(siz, 4) = "内服_1" Then
                        STR6 = S8 & "日"
                    ElseIf Szai_data(siz, 4) = "屯服" Then
                        STR6 = S8 & "回"
                    Else
                        STR6 = S8
                    End If

                    SCX3 = 26.0 * SIbairitu + SIx

                    SCX4 = SXX4 + 0.6 * SIbairitu + SIy

                    .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                End If

                ' Matching drug rows stack downward, each starting at SCX2 and leaving it at the
                ' bottom of its wrapped text.
                For siz2 As Integer = 0 To UBound(Sdrug_data)

                    If Szai_data(siz, 0) = Sdrug_data(siz2, 0) Then

                        If Szai_data(siz, 4) = "内服" Or Szai_data(siz, 4) = "浸煎" Or Szai_data(siz, 4) = "湯" Or Szai_data(siz, 4) = "一包" Then
                            TKB.Color = BRI(3)
                        ElseIf Szai_data(siz, 4) = "屯服" Then
                            TKB.Color = BRI(2)
                        Else
                            TKB.Color = BRI(1)
                        End If

                        STR6 = Sdrug_data(siz2, 1)
                        SXX3 = 調剤支援v12.PrintB.PrintTextYmmPic(e, STR6, TKF, TKB, 35.0 * SIbairitu + SIx, SCX2 + 0.6 * SIbairitu + SIy, 80.0 * SIbairitu + SIx, 0.2 * SIbairitu, 0, 300.0 * SIbairitu)

                        If IniB.Breki_syohou Then

                            If Strings.Right(Sdrug_data(siz2, 4), 3) = "ZZZ" Then
                                TKB.Color = BRI(8)
                                STR6 = InsuB.ConvGeneralInsu(dr_dppCON, Sdrug_data(siz2, 4), 2)
                                SXX3 = 調剤支援v12.PrintB.PrintTextYmmPic(e, STR6, TKF, TKB, 35.0 * SIbairitu + SIx, CSng(SXX3 + 0.4 * SIbairitu), 80.0 * SIbairitu + SIx, 0.2 * SIbairitu, 0, 300.0 * SIbairitu)
                            ElseIf Len(Sdrug_data(siz2, 4)) = 9 Then
                                TKB.Color = BRI(9)
                                STR6 = "【処】" & InsuB.ConvDrugInsu(dr_dppCON, Sdrug_data(siz2, 4), 1)
                                SXX3 = 調剤支援v12.PrintB.PrintTextYmmPic(e, STR6, TKF, TKB, 35.0 * SIbairitu + SIx, SXX3 + 0.4 * SIbairitu, 80.0 * SIbairitu + SIx, 0.2 * SIbairitu, 0, 300.0 * SIbairitu)
                            End If
                        End If

                        SXX3 = SXX3 - SIy

                        ' Column 2 uses BRI(5) here where the printer routine uses BRI(6). The
                        ' column-6 and form text below likewise use BRI(4) and BRI(6) instead of
                        ' BRI(0) and BRI(4).
                        TKB.Color = BRI(5)

                        STR6 = Sdrug_data(siz2, 2)

                        SCX3 = 81.0 * SIbairitu + SIx

                        SCX4 = SCX2 + 0.6 * SIbairitu + SIy

                        .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                        If Sdrug_data(siz2, 3) <> "0" And Sdrug_data(siz2, 3) <> "1" Then

                            STR6 = Sdrug_data(siz2, 3)

                            SCX3 = 102.0 * SIbairitu + SIx

                            SCX4 = SCX2 + 0.6 * SIbairitu + SIy

                            .DrawString(STR6, TKF, TKB, SCX3, SCX4)
                        End If

                        SCX2 = SXX3

                    End If
                Next siz2

                TKB.Color = BRI(4)
                STR6 = Szai_data(siz, 6)

                SCX3 = 90.0 * SIbairitu + SIx

                SCX4 = SCX2 + 0.6 * SIbairitu + SIy

                .DrawString(STR6, TKF, TKB, SCX3, SCX4)

                TKB.Color = BRI(6)

                STR1 = Szai_data(siz, 4) & "　" & Szai_data(siz, 5)

                SXX3 = 調剤支援v12.PrintB.PrintTextYmmPic(e, STR1, TKF, TKB, 41.0 * SIbairitu + SIx, SXX3 + SIy, 89.0 * SIbairitu + SIx, 0.2, 0, 300)

                ' Same push-down rule: when the following row opens a new column-1 block, it
                ' starts below whichever is lower, the drug text or the left block.
                If siz < UBound(Szai_data) Then
                    If Szai_data(siz + 1, 1) <> S7 And SXX2 + SC1 > SXX3 - SIy Then
                        SXX3 = SXX2 + SC1
                    Else
                        SXX3 = SXX3 - SIy
                    End If
                Else
                    SXX3 = SXX3 - SIy
                End If

                If siz < UBound(Szai_data) Then
                    .DrawLine(PKP, CSng(34.0 * SIbairitu + SIx), SXX3 + SIy, CSng(105.0 * SIbairitu + SIx), SXX3 + SIy)
                End If

                SCX2 = SXX3

            Next siz

            ' The final y is made absolute by adding SIy, which is why the closing rule is drawn
            ' directly at SCX2.
            If SXX3 + SIy > SXX2 + 4.0 * SIbairitu + SIy Then
                SCX2 = SXX3 + SIy
            Else
                SCX2 = SXX2 + 4.0 * SIbairitu + SIy
            End If


            .DrawLine(PKP, SIx, SCX2, CSng(105.0 * SIbairitu + SIx), SCX2)

            Sdrug = SCX2


        End With

' Disposes the brush, the pen and any font on every exit that reaches here.
Ret_exit:
        If TKF IsNot Nothing Then TKF.Dispose()
        TKB.Dispose()
        PKP.Dispose()
        Return Sdrug
Err_exit:
        If Err.Number = 9 Then Resume Ret_exit
        Resume Next

    End Function
End Class
