' Builds, edits and prints a dosing calendar for a block of drug rows read from mainF's row
' controls, starting at index Itouyo_zai_no and covering Itouyo_zai_suu rows. Load runs a fixed
' chain: SyohouCheck decides whether the rows are all kind z, all k or all n; TOUYO_ControleLoad
' clones the template text boxes into one on-form row per drug; the DATA_ function for that kind
' fills the per-slot amount arrays; TO_DateYomi derives the dosing dates and a Sunday-aligned
' display window; TO_GRIDSHOW lays out touyoDGV and GRID_Data writes the amounts into it. Each
' step reads fields set by the one before, so the order cannot change. After that the grid cells
' themselves are the shared state: clearing, the extract/overwrite edit mode and printing all read
' or write the cells, and the arrays are not consulted again.
Option Strict Off
Option Explicit On

Imports System.Threading.Mutex
Imports vb = Microsoft.VisualBasic

''' <summary>
''' Fields are filled in load order and kept between steps: Ssyohou by SyohouCheck, the amount
''' arrays and Isyohou_suu by the DATA_ functions, and the date arrays and the Idate_col/Icicle_row
''' layout by TO_DateYomi, which the grid, clear and print code read later.
''' </summary>
Public Class DX_touyohyouF

    '処方内容が全快か禁忌か服用中か
    Dim Ssyohou As String
    '処方の数
    Dim Isyohou_suu As Integer

    '投与開始日付
    Dim Dtouyo_start_d As Date
    '服用時間
    Dim Itouyo_time_d As Integer
    ' 起床の量
    Dim Soki_ryou() As String
    ' 朝の量
    Dim Sasa_ryou() As String
    ' 昼の量
    Dim Shiru_ryou() As String
    ' 夕の量
    Dim Syuu_ryou() As String
    ' 寝の量
    Dim Sneru_ryou() As String

    ' 日数
    Dim Inissuu As Integer
    ' 投与日付
    Dim DAdate() As Date

    '表示する数
    Dim Ihyouzi_nissuu As Integer
    '表示日付
    Dim DAhyouzi_date() As Date
    '開始日付が日曜かを判別するために使用
    Dim Idate_diff As Integer

    '表示カレンダーの種類
    Dim IcalendarNo As Integer
    '表示するカラム数
    Dim Idate_col As Integer = 0
    '表示する行数
    Dim Icicle_row As Integer = 0
    '処方をクリックした時のカラム
    Dim Iclick_col As Integer = 0
    '処方をクリックした時の列　ＧＲＩＤの列
    Dim Iclick_row As Integer = 0

    ''' <summary>
    ''' True while edit mode is on: clicks on a dose cell then overwrite it with hensyuT's text
    ''' instead of recording the click position.
    ''' </summary>
    Dim Bhensyu As Boolean

    ''' <summary>
    ''' Eight parallel arrays of runtime text boxes, one element per drug row, cloned from the
    ''' designer templates named with a trailing 0; the same index refers to the same drug in every
    ''' array.
    ''' </summary>
    Dim t_suuT() As System.Windows.Forms.TextBox
    Dim t_drugT() As System.Windows.Forms.TextBox
    Dim t_youhouT() As System.Windows.Forms.TextBox
    Dim t_okiT() As System.Windows.Forms.TextBox
    Dim t_asaT() As System.Windows.Forms.TextBox
    Dim t_hiruT() As System.Windows.Forms.TextBox
    Dim t_yuuT() As System.Windows.Forms.TextBox
    Dim t_neruT() As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Undoes TOUYO_ControleLoad: takes the cloned boxes off the form, drops the arrays and blanks
    ''' the template boxes, which stay on the form.
    ''' </summary>
    Private Sub TOUYO_ControleClear()
        ' コントロールのクリア
        Dim Ictr As Integer

        ' The arrays are Nothing before the first load and after Erase, and UBound on Nothing
        ' would raise, so removal only runs when the arrays exist.
        If IsNothing(t_suuT) = False Then
            '配列作成されているならば
            For Ictr = UBound(t_suuT) To 0 Step -1
                ' Runs from the highest index down to 0, taking one box of each kind off the form
                ' per index.
                Controls.Remove(t_suuT(Ictr))
                Controls.Remove(t_drugT(Ictr))
                Controls.Remove(t_youhouT(Ictr))
                Controls.Remove(t_okiT(Ictr))
                Controls.Remove(t_asaT(Ictr))
                Controls.Remove(t_hiruT(Ictr))
                Controls.Remove(t_yuuT(Ictr))
                Controls.Remove(t_neruT(Ictr))
            Next
        End If

        ' Erase leaves the arrays as Nothing, so a second clear skips the removal loop above.
        Erase t_suuT
        Erase t_drugT
        Erase t_youhouT
        Erase t_okiT
        Erase t_asaT
        Erase t_hiruT
        Erase t_yuuT
        Erase t_neruT

        ' The templates are designer controls and are not removed; only their text is reset.
        t_suuT0.Text = ""
        t_drugT0.Text = ""
        t_youhouT0.Text = ""
        t_okiT0.Text = ""
        t_asaT0.Text = ""
        t_hiruT0.Text = ""
        t_yuuT0.Text = ""
        t_neruT0.Text = ""


    End Sub
    '表示するコントロールの設定
    Private Sub TOUYO_ControleLoad(ByVal Ictr_min As Integer, ByVal Ictr_max As Integer)

        '閾に配列を作成する
        Dim Hhikazu As Integer
        ' Hhikazu is the vertical pitch between drug rows and Iwake the offset of the current row
        ' from the template row.
        Dim Ictr As Integer
        Dim Iwake As Integer

        ' One pixel of gap between rows; it is also tripled below as the space above the grid and
        ' below the grid.
        Dim Ihoukan As Integer = 1

        ' Layout is suspended while up to eight boxes per row are added and resumed at the end of
        ' the method.
        SuspendLayout()

        ' Load calls this with 0, so the boxes left by an earlier build are removed before the
        ' arrays are re-created.
        If Ictr_min < 1 Then TOUYO_ControleClear()

        '0から始まる配列を設定する
        ReDim t_suuT(Ictr_max)
        ' ReDim with Ictr_max gives Ictr_max + 1 slots, but the loop below fills only 0 to
        ' Ictr_max - 1, so the last slot of each array stays Nothing.
        ReDim t_drugT(Ictr_max)
        ReDim t_youhouT(Ictr_max)
        ReDim t_okiT(Ictr_max)
        ReDim t_asaT(Ictr_max)
        ReDim t_hiruT(Ictr_max)
        ReDim t_yuuT(Ictr_max)
        ReDim t_neruT(Ictr_max)

        '表示するコントロールの間隔
        Hhikazu = t_youhouT0.Height + Ihoukan

        ' One row per drug; with Ictr_max = 3 the rows are indices 0, 1 and 2.
        For Ictr = Ictr_min To Ictr_max - 1 Step 1
            ' Example: a 20-pixel template height gives Hhikazu 21, so row 0 sits exactly on the
            ' template (offset 0), row 1 at +21 and row 2 at +42.
            Iwake = Hhikazu * Ictr

            t_suuT(Ictr) = New TextBox
            ' The clone is placed at the template's Left, with its Top pushed down by this row's
            ' offset.
            CtlCopyArrayTxt(t_suuT0, t_suuT(Ictr), t_suuT0.Left, t_suuT0.Top + Iwake)
            Controls.Add(t_suuT(Ictr))

            t_drugT(Ictr) = New TextBox
            CtlCopyArrayTxt(t_drugT0, t_drugT(Ictr), t_drugT0.Left, t_drugT0.Top + Iwake)
            Controls.Add(t_drugT(Ictr))

            t_youhouT(Ictr) = New TextBox
            CtlCopyArrayTxt(t_youhouT0, t_youhouT(Ictr), t_youhouT0.Left, t_youhouT0.Top + Iwake)
            Controls.Add(t_youhouT(Ictr))

            t_okiT(Ictr) = New TextBox
            CtlCopyArrayTxt(t_okiT0, t_okiT(Ictr), t_okiT0.Left, t_okiT0.Top + Iwake)
            Controls.Add(t_okiT(Ictr))

            t_asaT(Ictr) = New TextBox
            CtlCopyArrayTxt(t_asaT0, t_asaT(Ictr), t_asaT0.Left, t_asaT0.Top + Iwake)
            Controls.Add(t_asaT(Ictr))

            t_hiruT(Ictr) = New TextBox
            CtlCopyArrayTxt(t_hiruT0, t_hiruT(Ictr), t_hiruT0.Left, t_hiruT0.Top + Iwake)
            Controls.Add(t_hiruT(Ictr))

            t_yuuT(Ictr) = New TextBox
            CtlCopyArrayTxt(t_yuuT0, t_yuuT(Ictr), t_yuuT0.Left, t_yuuT0.Top + Iwake)
            Controls.Add(t_yuuT(Ictr))

            t_neruT(Ictr) = New TextBox
            CtlCopyArrayTxt(t_neruT0, t_neruT(Ictr), t_neruT0.Left, t_neruT0.Top + Iwake)
            Controls.Add(t_neruT(Ictr))
        Next Ictr

        ' Row 0 occupies the same place as the templates, so its boxes are raised above them to
        ' stay visible.
        t_suuT(0).BringToFront()
        t_drugT(0).BringToFront()
        t_youhouT(0).BringToFront()
        t_okiT(0).BringToFront()
        t_asaT(0).BringToFront()
        t_hiruT(0).BringToFront()
        t_yuuT(0).BringToFront()
        t_neruT(0).BringToFront()
        Dim Iheight As Integer
        Dim Idatetop As Integer
        '最大数の位置にてフォームの長さ変更
        Iheight = SystemInformation.CaptionHeight + t_youhouT0.Top + t_youhouT0.Height * 2 + Hhikazu * Ictr_max
        ' First height estimate, from the template position and the pitch times the row count; it
        ' is replaced below whenever rows exist.
        Me.Height = Iheight
        If Ictr_max > 0 Then
            ' The grid is placed under the last drug row. Example: last row Top 120 and box height
            ' 20 give Idatetop 140, so the grid Top is 143 and the form height becomes title
            ' height + 143 + grid height + 3.
            Idatetop = t_suuT(Ictr_max - 1).Top + t_suuT(0).Height
            touyoDGV.Top = Idatetop + (Ihoukan * 3)
            Iheight = mainB.SItitle_height + touyoDGV.Top + touyoDGV.Height
            Me.Height = Iheight + (Ihoukan * 3)
        End If


        ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Fills DAdate with one date per dosing entry from the start date, then DAhyouzi_date with the
    ''' whole display window. The window begins on the Sunday on or before the first dose and is
    ''' sized to a whole number of grid bands.
    ''' </summary>
    Private Sub TO_DateYomi()
        Dim Ictr As Integer

        ' Errors from erasing are ignored only for these two statements; normal error handling
        ' returns right after.
        On Error Resume Next
        Erase DAdate
        Erase DAhyouzi_date
        On Error GoTo 0

        '投与日数分の日付を読み込む
        Inissuu = Isyohou_suu + DX_BasB.Ityouka_date(InsuDataB.IpresNo)
        ' The number of dates is the entry count from the DATA_ function plus an extra day count
        ' from DX_BasB for the current prescription; ReDim Preserve on an erased array simply
        ' creates it.
        ReDim Preserve DAdate(Inissuu - 1)
        For Ictr = 0 To Inissuu - 1
            ' DateSerial lets the day overflow into the next month, so the 30th plus 3 in a 31-day
            ' month gives the 2nd of the next month. j_kaisibiT holds "M月 d日" only, which reads
            ' as this year, so the year is that of the start date picked in DX_calendarF.
            DAdate(Ictr) = DateSerial(Format(DX_BasB.Dcalendar(InsuDataB.IpresNo), "yyyy"), Format(Dtouyo_start_d, "MM"), Format(Dtouyo_start_d, "dd") + Ictr)
        Next

        '表示すべき日付を読み込む
        Dim Ddate_start As Date '　カレンダーの表示開始日
        Dim Ddate_datsu As Integer

        '投与開始日が日曜以外なら，最初にカレンダー表示をスタートさせる日を求める
        Ddate_start = DAdate(0)
        ' Weekday counted from Sunday returns 1 for Sunday, so a Sunday start needs no padding.
        If Weekday(Ddate_start, FirstDayOfWeek.Sunday) = 1 Then
            Idate_diff = 0
        Else
            For Ictr = 1 To 7 Step 1
                Ddate_start = DateAdd(DateInterval.Day, -1, Ddate_start)
                If Weekday(Ddate_start, FirstDayOfWeek.Sunday) = 1 Then
                    ' 不足日数
                    Idate_diff = Ictr
                    Exit For
                End If
            Next Ictr
        End If
        ' カレンダーでの使用日数により表示するカレンダー数を決定
        IcalendarNo = 0
        ' Cells needed = dosing days + leading padding. Example: 10 days from a Wednesday need 13
        ' cells, so the second case applies: 7 columns by 2 bands, 14 cells.
        Ddate_datsu = Inissuu + Idate_diff
        If Ddate_datsu <= 7 Then
            IcalendarNo = 1
            Idate_col = 7
            Icicle_row = 1
        ElseIf Ddate_datsu > 7 And Ddate_datsu <= 14 Then
            IcalendarNo = 2
            Idate_col = 7
            Icicle_row = 2
        ElseIf Ddate_datsu > 14 And Ddate_datsu <= 21 Then
            IcalendarNo = 3
            Idate_col = 7
            Icicle_row = 3
        ElseIf Ddate_datsu > 21 And Ddate_datsu <= 28 Then
            IcalendarNo = 4
            Idate_col = 14
            Icicle_row = 2
        ElseIf Ddate_datsu > 28 And Ddate_datsu <= 42 Then
            IcalendarNo = 5
            Idate_col = 14
            Icicle_row = 3
        ElseIf Ddate_datsu > 42 And Ddate_datsu <= 56 Then
            IcalendarNo = 6
            Idate_col = 14
            Icicle_row = 4
        End If
        ' The window holds exactly columns × bands dates: 14 for the 7×2 case, 56 for the 14×4
        ' case.
        ReDim Preserve DAhyouzi_date(Idate_col * Icicle_row - 1)
        For Ictr = 0 To (Idate_col * Icicle_row - 1)
            ' Consecutive days from the Sunday found above; DateSerial rolls the day over into
            ' later months.
            DAhyouzi_date(Ictr) = DateSerial(Format(Ddate_start, "yyyy"), Format(Ddate_start, "MM"), Format(Ddate_start, "dd") + Ictr)
        Next


    End Sub

    ''' <summary>
    ''' Rebuilds touyoDGV for the layout chosen in TO_DateYomi. There is one label column plus
    ''' Idate_col date columns, and each band takes six rows: a date header row followed by one row
    ''' per time slot (wake, morning, noon, evening, bedtime).
    ''' </summary>
    Sub TO_GRIDSHOW()
        '   '表示データをセットする

        Dim Ix, Iy As Integer
        Dim Idate_data As Integer
        Dim Hyoji_mae, Hyoji_ushiro As String
        Dim Shizi As String = ""

        With touyoDGV
            ' The grid is hidden while its columns and rows are rebuilt and shown again at the
            ' end.
            .Refresh()
            .ClearSelection()
            ' Setting ColumnCount to 0 discards the old columns and their cells, so a rebuild does
            ' not keep values from an earlier layout.
            .ColumnCount = 0
            .RowCount = 1
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .Visible = False
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = False    'カラムヘッダの表示を無し
            .RowHeadersVisible = False       'ローヘッダの表示を無し

            .ColumnCount = Idate_col + 1
            ' Six rows per band: row 0 of each band carries the dates and rows 1 to 5 the time
            ' slots that GRID_Data and clearB address as band * 6 + slot.
            .RowCount = 6 * Icicle_row

            ' The label column gets a weight of 11.5 and each date column 9.5 out of 10 per
            ' column. Example: 7 date columns and grid width 800 give 115 for the label and 95 for
            ' each date column, 780 in all.
            .Columns(0).Width = .Width * (11.5F / (10 * (Idate_col + 1)))
            For Ix = 1 To .ColumnCount - 1 Step 1
                .Columns(Ix).Width = .Width * (9.5F / (10 * (Idate_col + 1)))
            Next Ix

            For Iy = 0 To Icicle_row - 1 Step 1
                For Ix = 0 To 5 Step 1
                    If Ix = 0 Then
                        ' Header rows take 12/160 of the grid height and slot rows 8/160, so one
                        ' band uses 52/160. Three bands use 156/160, while four bands need
                        ' 208/160.
                        .Rows(Iy * 6 + Ix).Height = .Height * 12 / 160
                    Else
                        .Rows(Iy * 6 + Ix).Height = .Height * 8 / 160
                    End If
                Next Ix
            Next Iy

            ' Idate_data advances only on date columns, so DAhyouzi_date is read across each band
            ' and then on into the next band; band 1, column 1 reads index Idate_col.
            For Iy = 0 To Icicle_row - 1 Step 1
                For Ix = 0 To Idate_col Step 1
                    If Ix > 0 Then

                        ' Only the first character of the weekday name is shown; the colour test
                        ' below looks for 日 and 土 in the cell text, so it relies on weekday names
                        ' that start with those characters.
                        Hyoji_ushiro = WeekdayName(Weekday(DAhyouzi_date(Idate_data), FirstDayOfWeek.Sunday))

                        ' Shizi remembers the last month shown. The first cell, and any cell where
                        ' the month changes, gets a three-part label (month, day, weekday); all
                        ' other cells get two parts (day, weekday). Example: a window from the
                        ' 28th of one month shows the month on the 28th and again on the 1st of
                        ' the next month.
                        If Shizi <> Format(DAhyouzi_date(Idate_data), "%M") Then
                            Hyoji_mae = Format(DAhyouzi_date(Idate_data), "M月") & vbCrLf & Format(DAhyouzi_date(Idate_data), "%d") & vbCrLf & Microsoft.VisualBasic.Left(Hyoji_ushiro, 1)
                            Shizi = Format(DAhyouzi_date(Idate_data), "%M")
                        Else
                            Hyoji_mae = Format(DAhyouzi_date(Idate_data), "%d") & vbCrLf & Microsoft.VisualBasic.Left(Hyoji_ushiro, 1)
                        End If


                        .Item(Ix, 6 * Iy).Value = Hyoji_mae
                        .Item(Ix, 6 * Iy).Style.Font = DataHyouziB.FontBold10

                        If InStr(Hyoji_mae, "日") > 0 Then
                            ' Sunday cells are tinted red, Saturday cells blue and other days
                            ' green; TOUYO_PRINT applies the same 日/土 test to choose its print
                            ' colours.
                            .Item(Ix, 6 * Iy).Style.BackColor = Color.FromArgb(255, 255, 200, 200)
                        ElseIf InStr(Hyoji_mae, "土") > 0 Then
                            .Item(Ix, 6 * Iy).Style.BackColor = Color.FromArgb(255, 200, 200, 255)
                        Else
                            .Item(Ix, 6 * Iy).Style.BackColor = Color.FromArgb(255, 230, 255, 230)
                        End If

                        ' Wrapping is on so the CrLf-separated parts stack vertically in the
                        ' header cell.
                        .Item(Ix, 6 * Iy).Style.WrapMode = DataGridViewTriState.True
                        .Item(Ix, 6 * Iy).Style.Alignment = DataGridViewContentAlignment.BottomCenter
                        Idate_data = Idate_data + 1
                    End If
                Next Ix
                ' Labels for the five slot rows of this band, in the same order as the amount
                ' arrays.
                .Item(0, Iy * 6 + 1).Value = "起"
                .Item(0, Iy * 6 + 2).Value = "朝"
                .Item(0, Iy * 6 + 3).Value = "昼"
                .Item(0, Iy * 6 + 4).Value = "夕"
                .Item(0, Iy * 6 + 5).Value = "寝"
            Next Iy

            .Visible = True

        End With

    End Sub

    ''' <summary>
    ''' Writes the amounts into the slot rows. Known(k) is the next unused entry for slot k; while
    ''' it is below Isyohou_suu, a display date that matches that entry's dosing date gets the
    ''' amount and the slot moves on. Because both date lists are consecutive days, every matched
    ''' entry lands on the next day. A slot earlier than the starting slot Itouyo_time_d is matched
    ''' against the following day, so the first day shows only the starting slot onward.
    ''' </summary>
    Sub GRID_Data()
        '   表示データをセットする

        Dim Ix, Iy As Integer
        Dim Idate_data As Integer
        ' One counter per slot: 0 wake, 1 morning, 2 noon, 3 evening, 4 bedtime.
        Dim Known(4) As Integer


        With touyoDGV

            For Iy = 0 To Icicle_row - 1 Step 1
                For Ix = 0 To Idate_col Step 1
                    ' Column 0 holds the slot labels; only date columns take amounts. Example:
                    ' with Itouyo_time_d = 2 (start at noon), wake and morning begin one day after
                    ' DAdate(0), while noon, evening and bedtime begin on DAdate(0).
                    If Ix > 0 Then
                        ' 起床
                        If (Known(0) < Isyohou_suu) _
                            AndAlso (((Itouyo_time_d = 0) And (DAhyouzi_date(Idate_data) = DAdate(Known(0)))) _
                            Or ((Itouyo_time_d > 0) And (DAhyouzi_date(Idate_data) = DateAdd(DateInterval.Day, 1, DAdate(Known(0)))))) Then

                            ' Amounts are copied as the stored text, including ○ marks and blanks,
                            ' and right-aligned in the cell.
                            .Item(Ix, Iy * 6 + 1).Value = Soki_ryou(Known(0))
                            .Item(Ix, Iy * 6 + 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Known(0) += 1
                        End If

                        ' 朝
                        If (Known(1) < Isyohou_suu) _
                            AndAlso (((Itouyo_time_d <= 1) And (DAhyouzi_date(Idate_data) = DAdate(Known(1)))) _
                            Or ((Itouyo_time_d > 1) And (DAhyouzi_date(Idate_data) = DateAdd(DateInterval.Day, 1, DAdate(Known(1)))))) Then

                            .Item(Ix, Iy * 6 + 2).Value = Sasa_ryou(Known(1))
                            .Item(Ix, Iy * 6 + 2).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Known(1) += 1

                        End If

                        ' 昼
                        If (Known(2) < Isyohou_suu) _
                            AndAlso (((Itouyo_time_d <= 2) And (DAhyouzi_date(Idate_data) = DAdate(Known(2)))) _
                            Or ((Itouyo_time_d > 2) And (DAhyouzi_date(Idate_data) = DateAdd(DateInterval.Day, 1, DAdate(Known(2)))))) Then

                            .Item(Ix, Iy * 6 + 3).Value = Shiru_ryou(Known(2))
                            .Item(Ix, Iy * 6 + 3).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Known(2) += 1

                        End If

                        ' 夕
                        If (Known(3) < Isyohou_suu) _
                            AndAlso ((((Itouyo_time_d <= 3) And (DAhyouzi_date(Idate_data) = DAdate(Known(3)))) _
                            Or ((Itouyo_time_d > 3) And (DAhyouzi_date(Idate_data) = DateAdd(DateInterval.Day, 1, DAdate(Known(3))))))) Then

                            .Item(Ix, Iy * 6 + 4).Value = Syuu_ryou(Known(3))
                            .Item(Ix, Iy * 6 + 4).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Known(3) += 1

                        End If


                        ' 寝
                        If (Known(4) < Isyohou_suu) _
                            AndAlso ((DAhyouzi_date(Idate_data) = DAdate(Known(4)))) Then

                            ' Bedtime is the last slot and Itouyo_time_d is at most 4, so no slot
                            ' starts after it; it always starts on the dosing date itself.
                            .Item(Ix, Iy * 6 + 5).Value = Sneru_ryou(Known(4))
                            .Item(Ix, Iy * 6 + 5).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Known(4) += 1

                        End If

                        ' Only date columns consume a display date, matching the order used in
                        ' TO_GRIDSHOW.
                        Idate_data = Idate_data + 1
                    End If
                Next Ix
            Next Iy

        End With
    End Sub

    ''' <summary>
    ''' Runs the fill routine for the kind found by SyohouCheck and returns its success. Any other
    ''' Ssyohou value, such as the empty string when there are no rows, returns True without filling
    ''' the arrays.
    ''' </summary>
    Private Function TO_DATA_HYOUZI() As Boolean
        '処方内容が全快か禁忌か服用中か

        If Ssyohou = "z" Then
            If DATA_Zengen() Then TO_DATA_HYOUZI = True
        ElseIf Ssyohou = "k" Then
            If DATA_Kakuzitu() Then TO_DATA_HYOUZI = True
        ElseIf Ssyohou = "n" Then
            If DATA_Futuu() Then TO_DATA_HYOUZI = True
        Else
            TO_DATA_HYOUZI = True
        End If

    End Function
    ''' <summary>
    ''' Classifies the rows by the Tag of each start-date box: a Tag containing z means z, otherwise
    ''' one containing k means k, otherwise n. The first row sets the kind and any later row of
    ''' another kind stops the check. Because z is tested first, a Tag containing both letters
    ''' counts as z. On an early exit the function value is never assigned and stays False.
    ''' </summary>
    Private Function SyohouCheck() As Boolean
        Dim Ictr As Integer
        Dim Bhantei As Boolean = False   ' 処方の内容判定でエラーならFalseのまま

        ' Cleared so that the first row always sets the kind.
        Ssyohou = ""

        ' 処方の内容は 　ｚ…すべてが全快  ｋ…すべてが禁忌　ｎ…普通の処方
        For Ictr = 0 To Itouyo_zai_suu - 1 Step 1
            ' 処方内容が全快か禁忌か服用中か

            If InStr(mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Tag, "z") > 0 Then
                If Ssyohou = "k" Or Ssyohou = "n" Then
                    MsgBox("特殊な処方と普通の処方の混在があります。")
                    Exit Function
                Else
                    Ssyohou = "z"
                End If
            ElseIf InStr(mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Tag, "k") > 0 Then
                If Ssyohou = "z" Or Ssyohou = "n" Then
                    MsgBox("特殊な処方と普通の処方の混在があります。")
                    Exit Function
                Else
                    Ssyohou = "k"
                End If
            Else
                If Ssyohou = "k" Or Ssyohou = "z" Then
                    MsgBox("特殊な処方と普通の処方の混在があります。")
                    Exit Function
                Else
                    Ssyohou = "n"
                End If
            End If

        Next Ictr

        ' Reached only when every row matched the kind of the first one, including when there are
        ' no rows.
        Bhantei = True

        SyohouCheck = Bhantei

    End Function
    ''' <summary>
    ''' Fills the amount arrays for kind z. Consecutive rows with the same start-date text form one
    ''' group: only the first row of each group adds its count and amounts, while later rows in the
    ''' group only fill their display boxes. Example: counts 7 and 7 on one date, then 14 on another
    ''' date, give Isyohou_suu 21, with entries 0 to 6 from the first row and 7 to 20 from the
    ''' third. Only the first row's date becomes the start date.
    ''' </summary>
    Private Function DATA_Zengen() As Boolean
        '処方が全快の場合

        '変数定義など
        Dim Ictr As Integer
        Dim Ictr_2 As Integer
        Dim Ddelete As String
        Dim Ihyouji_row_count As Integer

        Ddelete = ""

        '各配列を初期化する
        On Error Resume Next
        ' Errors from erasing are ignored here only; normal handling resumes right after.
        Erase Soki_ryou
        Erase Sasa_ryou
        Erase Shiru_ryou
        Erase Syuu_ryou
        Erase Sneru_ryou
        On Error GoTo 0

        '処方数を読み込む
        Ihyouji_row_count = 0
        Isyohou_suu = 0

        ' Load has already rejected rows whose start text is not a date, so from Load the message
        ' branch is not reached.
        If IsDate(mainF.j_kaisibiT(Itouyo_zai_no).Text) Then
            Dtouyo_start_d = mainF.j_kaisibiT(Itouyo_zai_no).Text
        Else
            MsgBox("開始年月日が認識できません")
        End If

        For Ictr = 0 To Itouyo_zai_suu - 1 Step 1

            ' 投与時間の設定
            ' 全て起床に服用
            If RGB(100, 255, 255) = ColorTranslator.ToOle(mainF.j_okiT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 0
                ' 全て朝に服用
            ElseIf RGB(100, 255, 100) = ColorTranslator.ToOle(mainF.j_asaT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 1
                ' 全て昼に服用
            ElseIf RGB(255, 255, 100) = ColorTranslator.ToOle(mainF.j_hiruT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 2
                ' 全て夕に服用
            ElseIf RGB(255, 185, 100) = ColorTranslator.ToOle(mainF.j_yuuT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 3
                ' 全て寝に服用
            ElseIf RGB(255, 100, 100) = ColorTranslator.ToOle(mainF.j_neruT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 4
            Else
                Itouyo_time_d = 0
            End If

            ' データをコントロールにセット
            t_suuT(Ictr).Text = mainF.j_suuT(Ictr + Itouyo_zai_no).Text
            t_drugT(Ictr).Text = mainF.j_drugT(Ictr + Itouyo_zai_no).Text
            t_youhouT(Ictr).Text = mainF.j_youhouT(Ictr + Itouyo_zai_no).Text
            t_okiT(Ictr).Text = mainF.j_okiT(Ictr + Itouyo_zai_no).Text
            t_asaT(Ictr).Text = mainF.j_asaT(Ictr + Itouyo_zai_no).Text
            t_hiruT(Ictr).Text = mainF.j_hiruT(Ictr + Itouyo_zai_no).Text
            t_yuuT(Ictr).Text = mainF.j_yuuT(Ictr + Itouyo_zai_no).Text
            t_neruT(Ictr).Text = mainF.j_neruT(Ictr + Itouyo_zai_no).Text



            ' Compares with the previous row's start text only, so the same date appearing again
            ' after a different one starts a new group and adds its count again.
            If Ddelete <> mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text Then
                ' 開始日付が前と異なっている時
                Ddelete = mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text

                ' 処方数を処理
                Isyohou_suu = Isyohou_suu + CShort(mainF.j_suuT(Ictr + Itouyo_zai_no).Text)

                ' ReDim Preserve grows the arrays and keeps the entries of earlier groups.
                ReDim Preserve Soki_ryou(Isyohou_suu - 1)
                ReDim Preserve Sasa_ryou(Isyohou_suu - 1)
                ReDim Preserve Shiru_ryou(Isyohou_suu - 1)
                ReDim Preserve Syuu_ryou(Isyohou_suu - 1)
                ReDim Preserve Sneru_ryou(Isyohou_suu - 1)
                ' 各服用量を配列にセット

                For Ictr_2 = Ihyouji_row_count To Isyohou_suu - 1 Step 1
                    Soki_ryou(Ictr_2) = mainF.j_okiT(Ictr + Itouyo_zai_no).Text
                    Sasa_ryou(Ictr_2) = mainF.j_asaT(Ictr + Itouyo_zai_no).Text
                    Shiru_ryou(Ictr_2) = mainF.j_hiruT(Ictr + Itouyo_zai_no).Text
                    Syuu_ryou(Ictr_2) = mainF.j_yuuT(Ictr + Itouyo_zai_no).Text
                    Sneru_ryou(Ictr_2) = mainF.j_neruT(Ictr + Itouyo_zai_no).Text
                Next

                ' カウンタ設定
                Ihyouji_row_count = Ihyouji_row_count + CShort(mainF.j_suuT(Ictr + Itouyo_zai_no).Text)

            End If
        Next Ictr

        DATA_Zengen = True

    End Function
    ''' <summary>
    ''' Fills the amount arrays for kind k by adding up the numeric amounts of all rows per entry.
    ''' Each row is shifted by its start date's distance in days from the first row's start.
    ''' Example: row 0 starts on the 1st with count 7 and row 1 starts on the 4th with count 7, so
    ''' Idatesa = 3, the arrays grow to 10 and row 1 adds into entries 3 to 9. Sums are stored as
    ''' text and zero sums are blanked at the end.
    ''' </summary>
    Private Function DATA_Kakuzitu() As Boolean

        '確実な禁忌
        Dim Ictr As Integer
        Dim Ictr_2 As Integer
        Dim Dstart As Date
        Dim Bkaibiki As Boolean

        Dim Iyouryou As Integer ' 1日分の量
        Dim Ikakuyakusuu As Integer '各処方の数
        Dim Ijikanbetu_no As Integer ' 処方の時間別番号
        Dim Idatesa As Integer ' 日付の差
        Dim Itouyobi As Integer ' 服用期間の日数
        Dim Icicleday As Integer '毎〜日数に飲む為の日数計算

        '各配列を初期化する
        On Error Resume Next
        Erase Soki_ryou
        Erase Sasa_ryou
        Erase Shiru_ryou
        Erase Syuu_ryou
        Erase Sneru_ryou
        On Error GoTo 0

        ' 処方数のリセット
        Isyohou_suu = 0

        For Ictr = 0 To Itouyo_zai_suu - 1 Step 1

            ' 処方の薬剤の投与日付に間違いがないか確認
            '開始日付設定
            If IsDate(mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text) Then
                ' Only the first row sets the calendar start date; later rows are measured against
                ' it.
                If Ictr = 0 Then Dtouyo_start_d = mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text
                Dstart = mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text
            Else
                MsgBox("開始年月日が認識できません")
            End If

            ' Bkaibiki is False on the first row only, so the first row's offset is 0 and every
            ' later row gets its day difference from the first row's start.
            If Dstart <> Dtouyo_start_d And Bkaibiki = True Then
                Idatesa = CShort(DateDiff(DateInterval.Day, Dtouyo_start_d, Dstart))
            Else
                Idatesa = 0
            End If

            Bkaibiki = True



            ' 全て起床に服用
            If RGB(100, 255, 255) = ColorTranslator.ToOle(mainF.j_okiT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 0
                ' 全て朝に服用
            ElseIf RGB(100, 255, 100) = ColorTranslator.ToOle(mainF.j_asaT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 1
                ' 全て昼に服用
            ElseIf RGB(255, 255, 100) = ColorTranslator.ToOle(mainF.j_hiruT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 2
                ' 全て夕に服用
            ElseIf RGB(255, 185, 100) = ColorTranslator.ToOle(mainF.j_yuuT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 3
                ' 全て寝に服用
            ElseIf RGB(255, 100, 100) = ColorTranslator.ToOle(mainF.j_neruT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 4
            Else
                Itouyo_time_d = 0
            End If

            ' 時間別服用区分の比較により 開始日にずれが生じた場合
            If Ictr > 0 _
                And (Ijikanbetu_no <> Itouyo_time_d _
                Or Dstart <> Dtouyo_start_d) _
                And Len(InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 9, Ictr + Itouyo_zai_no)) = 0 Then
                MsgBox("薬袋の投与開始日時が異なっています。")
                Exit Function
            End If

            ' Kept for the comparison with the next row.
            Ijikanbetu_no = Itouyo_time_d

            t_suuT(Ictr).Text = mainF.j_suuT(Ictr + Itouyo_zai_no).Text
            t_drugT(Ictr).Text = mainF.j_drugT(Ictr + Itouyo_zai_no).Text
            t_youhouT(Ictr).Text = mainF.j_youhouT(Ictr + Itouyo_zai_no).Text
            t_okiT(Ictr).Text = mainF.j_okiT(Ictr + Itouyo_zai_no).Text
            t_asaT(Ictr).Text = mainF.j_asaT(Ictr + Itouyo_zai_no).Text
            t_hiruT(Ictr).Text = mainF.j_hiruT(Ictr + Itouyo_zai_no).Text
            t_yuuT(Ictr).Text = mainF.j_yuuT(Ictr + Itouyo_zai_no).Text
            t_neruT(Ictr).Text = mainF.j_neruT(Ictr + Itouyo_zai_no).Text


            ' 処方記号などの設定 ****************************************************************
            Ikakuyakusuu = mainF.j_suuT(Ictr + Itouyo_zai_no).Text
            ' Icicleday is read from j_touyobiT and Itouyobi from j_cicleT; when both are positive
            ' the row is dosed Icicleday entries out of every Itouyobi. Example: 3 and 7 dose
            ' entries 0, 1, 2, 7, 8, 9 and skip entries 3 to 6.
            Icicleday = Val(mainF.j_touyobiT(Ictr + Itouyo_zai_no).Text)
            Itouyobi = Val(mainF.j_cicleT(Ictr + Itouyo_zai_no).Text)

            ' The arrays grow only when this row reaches past the current end, so a shorter row
            ' lands inside the existing range and adds to it.
            If Ikakuyakusuu + Idatesa > Isyohou_suu Then
                Isyohou_suu = Ikakuyakusuu + Idatesa

                ReDim Preserve Soki_ryou(Isyohou_suu - 1)
                ReDim Preserve Sasa_ryou(Isyohou_suu - 1)
                ReDim Preserve Shiru_ryou(Isyohou_suu - 1)
                ReDim Preserve Syuu_ryou(Isyohou_suu - 1)
                ReDim Preserve Sneru_ryou(Isyohou_suu - 1)

            End If

            ' 処理
            Iyouryou = 0
            ' Iyouryou is the position inside the current cycle and is reset to 0 at the start of
            ' each row.
            For Ictr_2 = 0 To Ikakuyakusuu - 1 Step 1
                If (Icicleday > 0) And (Itouyobi > 0) Then
                    If Iyouryou < Icicleday Then
                        ' ○日投与する場合の処理
                        Soki_ryou(Ictr_2 + Idatesa) = Val(Soki_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_okiT(Ictr + Itouyo_zai_no).Text)
                        Sasa_ryou(Ictr_2 + Idatesa) = Val(Sasa_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_asaT(Ictr + Itouyo_zai_no).Text)
                        Shiru_ryou(Ictr_2 + Idatesa) = Val(Shiru_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_hiruT(Ictr + Itouyo_zai_no).Text)
                        Syuu_ryou(Ictr_2 + Idatesa) = Val(Syuu_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_yuuT(Ictr + Itouyo_zai_no).Text)
                        Sneru_ryou(Ictr_2 + Idatesa) = Val(Sneru_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_neruT(Ictr + Itouyo_zai_no).Text)
                    End If
                    Iyouryou = Iyouryou + 1
                    ' When the cycle length is reached the position wraps to 0, which opens the
                    ' next dosing run.
                    If Iyouryou >= Itouyobi Then Iyouryou = 0
                Else
                    ' 毎日投与の場合 Idatesa分ずらして設定する
                    Soki_ryou(Ictr_2 + Idatesa) = Val(Soki_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_okiT(Ictr + Itouyo_zai_no).Text)
                    Sasa_ryou(Ictr_2 + Idatesa) = Val(Sasa_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_asaT(Ictr + Itouyo_zai_no).Text)
                    Shiru_ryou(Ictr_2 + Idatesa) = Val(Shiru_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_hiruT(Ictr + Itouyo_zai_no).Text)
                    Syuu_ryou(Ictr_2 + Idatesa) = Val(Syuu_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_yuuT(Ictr + Itouyo_zai_no).Text)
                    Sneru_ryou(Ictr_2 + Idatesa) = Val(Sneru_ryou(Ictr_2 + Idatesa)) + Val(mainF.j_neruT(Ictr + Itouyo_zai_no).Text)

                End If
            Next Ictr_2

        Next Ictr

        ' 0の時は「」にする
        For Ictr = 0 To UBound(Soki_ryou)
            ' Val on empty text gives 0, so a slot no row used sums to "0"; blanking it keeps the
            ' grid cell empty. Entries never written remain Nothing and are left as they are.
            If Soki_ryou(Ictr) = "0" Then Soki_ryou(Ictr) = ""
            If Sasa_ryou(Ictr) = "0" Then Sasa_ryou(Ictr) = ""
            If Shiru_ryou(Ictr) = "0" Then Shiru_ryou(Ictr) = ""
            If Syuu_ryou(Ictr) = "0" Then Syuu_ryou(Ictr) = ""
            If Sneru_ryou(Ictr) = "0" Then Sneru_ryou(Ictr) = ""
        Next

        DATA_Kakuzitu = True

    End Function
    ''' <summary>
    ''' Fills the amount arrays for kind n. Every row must share one time slot and one start date,
    ''' and the entry count is taken from the first row only. With a single row the amounts are
    ''' copied as text; with several rows every entry gets ○ in each slot that any row fills.
    ''' Example: one morning-only row and one bedtime-only row give ○ for morning and for bedtime on
    ''' every entry.
    ''' </summary>
    Private Function DATA_Futuu() As Boolean
        '服用中の薬の場合

        '変数定義など
        Dim Ictr As Integer
        Dim Ictr_2 As Integer
        Dim Ddata_set As Date
        Dim Ijikan_no As Integer

        '処方数を読み込む
        Isyohou_suu = CShort(mainF.j_suuT(Itouyo_zai_no).Text)

        '各配列を初期化する
        On Error Resume Next
        Erase Soki_ryou
        Erase Sasa_ryou
        Erase Shiru_ryou
        Erase Syuu_ryou
        Erase Sneru_ryou
        On Error GoTo 0

        ' Entries start as Nothing; in the multi-row case a slot that no row uses stays that way
        ' and shows as an empty cell.
        ReDim Soki_ryou(Isyohou_suu - 1)
        ReDim Sasa_ryou(Isyohou_suu - 1)
        ReDim Shiru_ryou(Isyohou_suu - 1)
        ReDim Syuu_ryou(Isyohou_suu - 1)
        ReDim Sneru_ryou(Isyohou_suu - 1)

        For Ictr = 0 To Itouyo_zai_suu - 1 Step 1

            ' 開始日付設定
            If IsDate(mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text) Then
                ' Each row overwrites the start date; the check below stops the build if two rows
                ' disagree.
                Dtouyo_start_d = mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text
            Else
                MsgBox("開始年月日が認識できません")
            End If

            ' 投与時間の設定
            ' 全て起床に服用
            If RGB(100, 255, 255) = ColorTranslator.ToOle(mainF.j_okiT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 0
                ' 全て朝に服用
            ElseIf RGB(100, 255, 100) = ColorTranslator.ToOle(mainF.j_asaT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 1
                ' 全て昼に服用
            ElseIf RGB(255, 255, 100) = ColorTranslator.ToOle(mainF.j_hiruT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 2
                ' 全て夕に服用
            ElseIf RGB(255, 185, 100) = ColorTranslator.ToOle(mainF.j_yuuT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 3
                ' 全て寝に服用
            ElseIf RGB(255, 100, 100) = ColorTranslator.ToOle(mainF.j_neruT(Ictr + Itouyo_zai_no).BackColor) Then
                Itouyo_time_d = 4
            Else
                Itouyo_time_d = 0
            End If


            ' 時間別服用区分の比較により 開始日にずれが生じた場合
            If Ictr > 0 Then
                ' The second and later rows are compared with the previous row, so a mismatch
                ' anywhere stops the build before its rows are written.
                If Ijikan_no <> Itouyo_time_d Or Ddata_set <> Dtouyo_start_d Then
                    MsgBox("薬袋の投与開始日時が異なっています。")
                    Exit Function
                End If
            End If

            ' Remembered for the comparison on the next row.
            Ijikan_no = Itouyo_time_d
            Ddata_set = Dtouyo_start_d

            ' データをコントロールにセット
            t_suuT(Ictr).Text = mainF.j_suuT(Ictr + Itouyo_zai_no).Text
            t_drugT(Ictr).Text = mainF.j_drugT(Ictr + Itouyo_zai_no).Text
            t_youhouT(Ictr).Text = mainF.j_youhouT(Ictr + Itouyo_zai_no).Text
            t_okiT(Ictr).Text = mainF.j_okiT(Ictr + Itouyo_zai_no).Text
            t_asaT(Ictr).Text = mainF.j_asaT(Ictr + Itouyo_zai_no).Text
            t_hiruT(Ictr).Text = mainF.j_hiruT(Ictr + Itouyo_zai_no).Text
            t_yuuT(Ictr).Text = mainF.j_yuuT(Ictr + Itouyo_zai_no).Text
            t_neruT(Ictr).Text = mainF.j_neruT(Ictr + Itouyo_zai_no).Text

            For Ictr_2 = 0 To Isyohou_suu - 1 Step 1
                ' The same single-row test gives the same answer on every pass of the entry loop.
                If Itouyo_zai_suu = 1 Then
                    '保留の〇を出さない
                    Soki_ryou(Ictr_2) = mainF.j_okiT(Ictr + Itouyo_zai_no).Text
                    Sasa_ryou(Ictr_2) = mainF.j_asaT(Ictr + Itouyo_zai_no).Text
                    Shiru_ryou(Ictr_2) = mainF.j_hiruT(Ictr + Itouyo_zai_no).Text
                    Syuu_ryou(Ictr_2) = mainF.j_yuuT(Ictr + Itouyo_zai_no).Text
                    Sneru_ryou(Ictr_2) = mainF.j_neruT(Ictr + Itouyo_zai_no).Text
                Else
                    ' 保留の〇を出す
                    If Len(Trim(mainF.j_okiT(Ictr + Itouyo_zai_no).Text)) > 0 Then Soki_ryou(Ictr_2) = "○"
                    If Len(Trim(mainF.j_asaT(Ictr + Itouyo_zai_no).Text)) > 0 Then Sasa_ryou(Ictr_2) = "○"
                    If Len(Trim(mainF.j_hiruT(Ictr + Itouyo_zai_no).Text)) > 0 Then Shiru_ryou(Ictr_2) = "○"
                    If Len(Trim(mainF.j_yuuT(Ictr + Itouyo_zai_no).Text)) > 0 Then Syuu_ryou(Ictr_2) = "○"
                    If Len(Trim(mainF.j_neruT(Ictr + Itouyo_zai_no).Text)) > 0 Then Sneru_ryou(Ictr_2) = "○"

                End If
            Next Ictr_2

        Next Ictr

        DATA_Futuu = True

    End Function

    ''' <summary>
    ''' Closing raises FormClosing, which shows DX_yakutaiF again.
    ''' </summary>
    Private Sub cancelC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        Dim PForm As Windows.Forms.Form
        PForm = Me
        If PForm IsNot Nothing Then Me.Close()
    End Sub
    ''' <summary>
    ''' Blanks slot rows 1 to 5 of every band across the date columns. Date header rows, the label
    ''' column and the amount arrays are left unchanged, so a print afterwards shows the emptied
    ''' cells.
    ''' </summary>
    Private Sub clearB_Click(sender As System.Object, e As System.EventArgs) Handles clearB.Click

        If MsgBox("服用データをクリアしますか。", vb.MsgBoxStyle.YesNo) = vb.MsgBoxResult.No Then Exit Sub

        Dim row, col, Ix As Integer


        For row = 0 To Icicle_row - 1 Step 1
            For col = 1 To 5 Step 1
                For Ix = 1 To Idate_col Step 1
                    touyoDGV.Item(Ix, (row * 6) + col).Value = ""
                Next Ix
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' The button caption is the toggle state, so both captions must match these literals exactly.
    ''' The first press enters edit mode and copies the last clicked dose cell into hensyuT; before
    ''' any click that is cell (0, 0). The second press leaves edit mode and resets the click
    ''' position.
    ''' </summary>
    Private Sub changeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles changeB.Click

        If changeB.Text = "投与表からの抽出" Then
            Bhensyu = True
            hensyuT.Text = touyoDGV.Item(Iclick_col, Iclick_row).Value
            changeB.Text = "書き換え終了"
        ElseIf changeB.Text = "書き換え終了" Then
            Bhensyu = False
            hensyuT.Text = ""
            Iclick_col = 0
            Iclick_row = 0
            changeB.Text = "投与表からの抽出"
        End If
    End Sub

    ''' <summary>
    ''' F3 and F4 trigger print and cancel only while those buttons are enabled. Zeroing KeyCode
    ''' marks the key as handled, and KeyPreview, set in Load, lets the form see the keys before the
    ''' focused control does.
    ''' </summary>
    Private Sub DX_touyohyouF_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Iwakare As Short
        Dim kFunction As Short
        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
        Dim shift As Integer = e.KeyData \ &H10000

        Select Case KeyCode
            Case System.Windows.Forms.Keys.F3
                KeyCode = 0
                If printB.Enabled = True Then printC_Click(printB, New System.EventArgs())
            Case System.Windows.Forms.Keys.F4
                KeyCode = 0
                If cancelB.Enabled = True Then cancelC_Click(cancelB, New System.EventArgs())
        End Select
        If KeyCode = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Builds the whole calendar in the order given by the overview. Any failure along the way
    ''' returns control through FormLoad or leaves printing disabled.
    ''' </summary>
    Private Sub DX_touyohyouF_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim Ictr As Integer
        On Error GoTo err_exit

        ' The mutex is named after the application's product name. WaitOne with timeout 0 returns
        ' at once, and False means another holder already owns it, which leads to the message and
        ' Application.Exit.
        Dim myMutex As System.Threading.Mutex = New System.Threading.Mutex(False, Application.ProductName)
        If myMutex.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Application.Exit()
        End If
        myMutex.Close()

        ' 本日の日付を設定する
        Dim Dtoday As Date
        Dtoday = Today

        '処方の順番の判別をする
        If SyohouCheck() = False Then
            FormLoad("DX_touyohyouF")
            Exit Sub
        End If


        '投与開始日付のチェックを行う
        For Ictr = 0 To Itouyo_zai_suu - 1 Step 1
            ' Every row's start text must parse as a date before any filler runs. The form closes
            ' only when FormLoad returns True.
            If IsDate(mainF.j_kaisibiT(Ictr + Itouyo_zai_no).Text) = False Then
                MsgBox("投与開始日が設定されておりません。")
                If FormLoad("DX_touyohyouF") = True Then Me.Close()
                Exit Sub
            End If
        Next Ictr

        ' コントロールの設定
        TOUYO_ControleLoad(0, Itouyo_zai_suu)

        ' データを読み出す
        If TO_DATA_HYOUZI() = False Then
            ' Reached when a fill routine stopped on mismatched rows. The box rows were created
            ' just before the fill because the DATA_ functions write into them, and TO_DateYomi,
            ' which runs next, depends on the Isyohou_suu they set.
            FormLoad("DX_touyohyouF")
            Exit Sub
        End If

        ' 投与日付を読み込む
        TO_DateYomi()

        ' 現在の配列は表示限界以上のサイズの場合
        If IcalendarNo = 0 Then
            ' More than 56 calendar cells are needed, so no grid is built and printing is
            ' disabled; centring and the edit-mode setup below are skipped as well.
            MsgBox("投与日数が長く、投与表を作成することが出来ません。")
            printB.Enabled = False
            Exit Sub
        Else
            ' TO_GRIDSHOW must run first because it creates the cells that GRID_Data fills, and
            ' both read the display dates in the same order.
            TO_GRIDSHOW()
            ' 表示
            GRID_Data()
        End If

        Call Frm_Center(Me)

        '編集関連の設定
        Bhensyu = False
        hensyuT.Text = ""
        ' Must equal the literal that changeB_Click tests to enter edit mode.
        changeB.Text = "投与表からの抽出"

        KeyPreview = True


        Exit Sub


' The two error numbers listed are resumed at the next statement without a message. Any other
' error offers Abort (leave Load), Retry (run the failing statement again) or Ignore (continue
' with the next statement).
err_exit: '//エラー時の処理
        If Err.Number = 438 Or Err.Number = 393 Then Resume Next
        Ictr = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        If Ictr = MsgBoxResult.Abort Then
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf Ictr = MsgBoxResult.Retry Then
            Resume
        ElseIf Ictr = MsgBoxResult.Ignore Then
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Runs on every close, including the cancel button and F4.
    ''' </summary>
    Private Sub DX_touyohyouF_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        ' DX_yakutaiF を表示する
        DX_yakutaiF.Show()
    End Sub
    ''' <summary>
    ''' Header rows (row index a multiple of 6) and the label column are ignored. In edit mode the
    ''' clicked cell takes hensyuT's text; otherwise its position is stored for the next extract
    ''' press. The current cell is then moved back to the top-left cell.
    ''' </summary>
    Private Sub touyoDGV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles touyoDGV.Click

        If touyoDGV.CurrentCell.RowIndex Mod 6 = 0 Or touyoDGV.CurrentCell.ColumnIndex = 0 Then Exit Sub

        If Bhensyu = True Then
            'データを上書きコピー
            touyoDGV.CurrentCell.Value = hensyuT.Text
        Else
            Iclick_col = touyoDGV.CurrentCell.ColumnIndex
            Iclick_row = touyoDGV.CurrentCell.RowIndex
        End If

        touyoDGV.CurrentCell = touyoDGV.Item(0, 0)

    End Sub
    ''' <summary>
    ''' Prints straight to the printer without a preview.
    ''' </summary>
    Private Sub printC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printB.Click
        TouyoHandlerPrint(mainB.PrinDocu, False)
    End Sub
    ''' <summary>
    ''' Selects the printer from IniB.Spr_name_ta, indexed by DX_yakutaiF's size text minus one, so
    ''' the size text is 1-based. TouyoSparePrint is attached to the shared mainB.PrinDocu only for
    ''' this job and detached afterwards, so later jobs on that document do not draw the calendar.
    ''' Any exception is shown in a message box.
    ''' </summary>
    Private Sub TouyoHandlerPrint(ByRef P_obj As Printing.PrintDocument, ByVal Bpreview As Boolean)
        Try

            'プリンタのセット
            調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_name_ta(CShort(DX_yakutaiF.y_sizeT(Itouyo_zai_no).Text) - 1))


            '用紙サイズのセット
            If TypeOf P_obj Is Printing.PrintDocument Then
                ' 投与表の用紙サイズは伝票に合わせた
                調剤支援v12.PrintB.PapersSizePrint(1, False)

                ' The preview dialog renders the document, so the handler has to stay attached
                ' until ShowDialog returns.
                If Bpreview = True Then
                    'プレビュー画面を出す

                    Dim PreviewWindow As New System.Windows.Forms.PrintPreviewDialog()

                    AddHandler mainB.PrinDocu.PrintPage, AddressOf TouyoSparePrint

                    PreviewWindow.Top = 5
                    PreviewWindow.Left = 5
                    PreviewWindow.Height = 800
                    PreviewWindow.Width = 900
                    PreviewWindow.BackColor = Color.FromArgb(255, 200, 200, 255)
                    PreviewWindow.Document = mainB.PrinDocu
                    Me.BringToFront()

                    PreviewWindow.ShowDialog()

                    ' Detached after the dialog closes.
                    RemoveHandler mainB.PrinDocu.PrintPage, AddressOf TouyoSparePrint

                Else
                    AddHandler mainB.PrinDocu.PrintPage, AddressOf TouyoSparePrint

                    Try
                        mainB.PrinDocu.Print()
                    Finally
                        ' Finally detaches the handler even when Print throws; the outer Catch
                        ' then reports the exception.
                        RemoveHandler mainB.PrinDocu.PrintPage, AddressOf TouyoSparePrint
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Page handler for the calendar: it reads the scale for the selected size and draws the
    ''' calendar at a fixed origin in millimetres.
    ''' </summary>
    Private Sub TouyoSparePrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim ixx, iyy, Iitem_height, Iitem_width As Single
        Dim Ibairitu As Single

        ' The percentage is turned into a factor; for example 80 gives 0.8, which multiplies every
        ' size and position in TOUYO_PRINT.
        Ibairitu = IniB.Ibairitu(CShort(DX_yakutaiF.y_sizeT(Itouyo_zai_no).Text) - 1) / 100

        '印字単位をｍｍにする
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' TOUYO_PRINT applies the scale to the origin itself, so the origin is passed unscaled.
        If TOUYO_PRINT(e, 9, 27, Ibairitu) = False Then
            MsgBox("投与表の印刷に失敗しました。")
        End If

    End Sub

    ''' <summary>
    ''' Draws the title, the cell grid and the text of touyoDGV's cells, so what prints is the grid
    ''' as currently edited. It returns False only on the early exit for a small grid. On Error
    ''' Resume Next skips any statement that fails while drawing.
    ''' </summary>
    Private Function TOUYO_PRINT(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single) As Boolean

        Dim Ixhanni(1) As Integer
        Dim Icolor(3) As Color
        Dim Ishizi As System.Drawing.SolidBrush
        Dim Sfont As System.Drawing.Font
        Dim PrintPen As System.Drawing.Pen
        Dim Sfont_name As String = "ＭＳ Ｐゴシック"
        Ishizi = New System.Drawing.SolidBrush(Color.FromArgb(255, 0, 0, 0)) ' 筆の色
        PrintPen = New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 0), 0.1) ' ペンの太さ
        Dim Ictr, Ictr_1, Ictr_2, Iseigyo_a, Iseigyo_b, Ictr_jazan As Integer
        Dim Fkankaku As Single
        Dim Ix_kankaku(), Iy_kankaku() As Single
        Dim Fline_kankaku As Single

        Dim Sc As New PrintFontLen
        On Error Resume Next

        ' 処理を行うデータがあるかどうか調べる
        If touyoDGV.ColumnCount < 5 Or touyoDGV.RowCount < 5 Then
            Ishizi.Dispose()
            PrintPen.Dispose()
            Exit Function
        End If
        Dim Soutaisa_x As Single
        Dim Hhindo As Single  ' 行の高さ
        Dim Sdata As String
        Dim Swork As String
        Dim mojifow As String
        Soutaisa_x = 56.7

        ' Black is used for weekdays and the title, red for Sunday, blue for Saturday and green
        ' for dose amounts.
        Icolor(0) = Color.FromArgb(255, 0, 0, 0)      '黒
        Icolor(1) = Color.FromArgb(255, 255, 0, 0)     '赤
        Icolor(2) = Color.FromArgb(255, 0, 0, 255)     '青
        Icolor(3) = Color.FromArgb(255, 0, 150, 0)      '緑


        With e.Graphics

            'タイトル印字
            Ishizi.Color = Icolor(0)
            ' CShort rounds the scaled size; for example 16 × 0.8 = 12.8 becomes 13.
            Sfont = New System.Drawing.Font(Sfont_name, CShort(16 * SIbairitu), System.Drawing.FontStyle.Bold)
            Sdata = "服用カレンダー"
            ' The title is centred between the scaled positions 20 and 160 millimetres right of
            ' the origin.
            Dim middle As Single = 調剤支援v12.PrintB.CenterX(e, Sdata, Sfont, (Ix_iti + 20) * SIbairitu, (Ix_iti + 160) * SIbairitu)
            Dim upper As Single = (Iy_iti + 0) * SIbairitu
            .DrawString(Sdata, Sfont, Ishizi, middle, upper)

            ' 日付などの印字
            If Idate_col = 7 Then
                ' 日付などの印字
                Ix_iti = Ix_iti + 20 * SIbairitu
                ' 文字列間の幅設定
                Fkankaku = 20.0
            ElseIf Idate_col = 14 Then
                ' 文字列間の幅設定
                Fkankaku = 12.5
            End If

            ' Fewer than three bands get taller rows (13 mm) and larger fonts. For the 7-column
            ' layout the origin has already moved 20 mm right with cell width 20; the 14-column
            ' layout keeps the origin and uses width 12.5. Ix_iti and Iy_iti are Integers, so the
            ' shifted origins are rounded.
            If Icicle_row < 3 Then
                Iy_iti = Iy_iti + 20 * SIbairitu
                Hhindo = 13.0
                ' Index 0 is the font size for dates and labels; index 1 is the font size for dose
                ' amounts.
                Ixhanni(0) = CShort(13 * SIbairitu) : Ixhanni(1) = CShort(15 * SIbairitu)
                Fline_kankaku = 6.0

            Else
                Iy_iti = Iy_iti + 10 * SIbairitu
                Hhindo = 9.3
                Ixhanni(0) = CShort(11 * SIbairitu) : Ixhanni(1) = CShort(12 * SIbairitu)
                Fline_kankaku = 4.4
            End If

            'セルの間隔設定
            Iseigyo_a = Idate_col + 1 : Iseigyo_b = Icicle_row * 6
            ' There is one boundary more than there are columns or rows; boundary k is the left or
            ' top edge of cell k, and the last one is the closing edge.
            ReDim Ix_kankaku(Iseigyo_a)
            ReDim Iy_kankaku(Iseigyo_b)

            For Ictr_1 = 0 To Iseigyo_a Step 1
                If Ictr_1 < 2 Then
                    ' The label column is 1.2 cell widths wide. Example: origin 29, width 20 and
                    ' scale 1 give boundaries 29, 53, 73, and so on up to 193 for 7 date columns.
                    Ix_kankaku(Ictr_1) = (Ix_iti + 1.2F * Fkankaku * Ictr_1) * SIbairitu
                Else
                    Ix_kankaku(Ictr_1) = (Ix_iti + 1.2F * Fkankaku + Fkankaku * (Ictr_1 - 1)) * SIbairitu
                End If
            Next

            For Ictr_1 = 0 To Icicle_row - 1 Step 1
                For Ictr_2 = 0 To 5 Step 1
                    If Ictr_2 = 0 Then
                        ' Each band is a 1.4-row header followed by five 1-row slots, 6.4 rows in
                        ' all. Example: Iy_iti 47 and Hhindo 13 put band 0's header at 47, its
                        ' first slot at 65.2 and band 1's header at 130.2.
                        Iy_kankaku(Ictr_1 * 6 + Ictr_2) = (Iy_iti + 1.4F * Hhindo * Ictr_1 + Hhindo * (Ictr_1 * 5 + Ictr_2)) * SIbairitu
                    ElseIf Ictr_2 = 1 Then
                        Iy_kankaku(Ictr_1 * 6 + Ictr_2) = (Iy_iti + 1.4F * Hhindo * (Ictr_1 + 1) + Hhindo * (Ictr_1 * 5 + Ictr_2 - 1)) * SIbairitu
                    Else
                        Iy_kankaku(Ictr_1 * 6 + Ictr_2) = (Iy_iti + 1.4F * Hhindo * (Ictr_1 + 1) + Hhindo * (Ictr_1 * 5 + Ictr_2 - 1)) * SIbairitu
                    End If
                Next
            Next
            ' Bottom edge after the last band; for two bands in the example above it is 47 + 36.4
            ' + 130 = 213.4.
            Iy_kankaku(Icicle_row * 6) = (Iy_iti + 1.4F * Hhindo * Icicle_row + Hhindo * ((Icicle_row - 1) * 5 + 5)) * SIbairitu

            ' 枠の印字
            PrintPen.Color = Icolor(0) : Ictr_jazan = 0
            '縦線
            For Ictr_1 = 0 To Iseigyo_a Step 1
                ' The outer edges and the line after the label column are drawn at 0.3 mm, and
                ' lines between dates at 0.1 mm.
                If Ictr_1 < 2 Or Ictr_1 = Iseigyo_a Then
                    PrintPen.Width = 0.3 : .DrawLine(PrintPen, Ix_kankaku(Ictr_1), Iy_kankaku(0), Ix_kankaku(Ictr_1), Iy_kankaku(Icicle_row * 6))
                Else
                    PrintPen.Width = 0.1 : .DrawLine(PrintPen, Ix_kankaku(Ictr_1), Iy_kankaku(0), Ix_kankaku(Ictr_1), Iy_kankaku(Icicle_row * 6))
                End If
            Next
            For Ictr_1 = 0 To Icicle_row - 1 Step 1
                For Ictr_2 = 0 To 5 Step 1
                    If Ictr_2 = 0 Then
                        ' The top of each band's header row is drawn thick, separating bands; slot
                        ' separators are thin.
                        PrintPen.Width = 0.3 : .DrawLine(PrintPen, Ix_kankaku(0), Iy_kankaku(Ictr_1 * 6 + Ictr_2), Ix_kankaku(Iseigyo_a), Iy_kankaku(Ictr_1 * 6 + Ictr_2))
                    Else
                        PrintPen.Width = 0.1 : .DrawLine(PrintPen, Ix_kankaku(0), Iy_kankaku(Ictr_1 * 6 + Ictr_2), Ix_kankaku(Iseigyo_a), Iy_kankaku(Ictr_1 * 6 + Ictr_2))
                    End If
                Next
            Next
            PrintPen.Width = 0.3 : .DrawLine(PrintPen, Ix_kankaku(0), Iy_kankaku(Icicle_row * 6), Ix_kankaku(Iseigyo_a), Iy_kankaku(Icicle_row * 6))

            '　日付用
            For Ictr_1 = 0 To Icicle_row - 1 Step 1
                For Ictr_2 = 0 To 5 Step 1
                    For Ctr As Integer = 0 To (Iseigyo_a - 1) Step 1
                        ' Text comes from the grid cells, so the results of clear and overwrite
                        ' are printed, not the original amounts.
                        Sdata = Trim(touyoDGV.Item(Ctr, 6 * Ictr_1 + Ictr_2).Value)
                        If Sdata <> "" Then
                            ' Date header cells and slot labels use the weekday colour and the
                            ' smaller font; all other cells are amounts, in green with the larger
                            ' font.
                            If Ictr_2 = 0 Or Ctr = 0 Then
                                If InStr(Sdata, "日") > 0 Then
                                    Ishizi.Color = Icolor(1)
                                ElseIf InStr(Sdata, "土") > 0 Then
                                    Ishizi.Color = Icolor(2)
                                Else
                                    Ishizi.Color = Icolor(0)
                                End If
                                If Sfont IsNot Nothing Then Sfont.Dispose()
                                Sfont = New System.Drawing.Font(Sfont_name, Ixhanni(0), System.Drawing.FontStyle.Bold)

                                ' 行数を数える
                                Ictr = 0
                                ' Counts how many passes RightStr needs to empty the text; that
                                ' count picks the vertical layout of the cell below.
                                Swork = Sdata
                                Do While Swork <> ""
                                    Swork = RightStr(Swork, vbCrLf)
                                    mojifow = LeftStrS(Swork, vbCrLf)
                                    Ictr = Ictr + 1
                                Loop

                                ' 以前は日付を3つにしたが2つになった。
                                If Ictr = 3 Then
                                    Ictr = 0
                                    Swork = Sdata
                                    Do While Swork <> ""
                                        mojifow = LeftStrS(Swork, vbCrLf)
                                        Swork = RightStr(Swork, vbCrLf)
                                        ' Cell edges are rounded to whole units by CShort before
                                        ' centring.
                                        middle = 調剤支援v12.PrintB.CenterX(e, mojifow, Sfont, CShort(Ix_kankaku(Ctr)), CShort(Ix_kankaku(Ctr + 1)))
                                        upper = CShort(Iy_kankaku(Ictr_1 * 6 + Ictr_2) + Fline_kankaku * Ictr * SIbairitu + 0.3 * SIbairitu)
                                        .DrawString(mojifow, Sfont, Ishizi, middle, upper)
                                        Ictr = Ictr + 1
                                    Loop

                                ElseIf Ictr = 2 Then
                                    ' もし改行が１つだったとき
                                    Ictr = 0
                                    Swork = Sdata
                                    Do While Swork <> ""
                                        mojifow = LeftStrS(Swork, vbCrLf)
                                        Swork = RightStr(Swork, vbCrLf)
                                        middle = 調剤支援v12.PrintB.CenterX(e, mojifow, Sfont, CShort(Ix_kankaku(Ctr)), CShort(Ix_kankaku(Ctr + 1)))
                                        upper = CShort(Iy_kankaku(Ictr_1 * 6 + Ictr_2) + Fline_kankaku * Ictr * SIbairitu + (Fline_kankaku + 0.3) * SIbairitu)
                                        .DrawString(mojifow, Sfont, Ishizi, middle, upper)
                                        Ictr = Ictr + 1
                                    Loop
                                Else
                                    ' Single-part text, such as the slot labels, is drawn 3 mm
                                    ' (scaled) below the cell top.
                                    middle = 調剤支援v12.PrintB.CenterX(e, Sdata, Sfont, CShort(Ix_kankaku(Ctr)), CShort(Ix_kankaku(Ctr + 1)))
                                    upper = CShort(Iy_kankaku(Ictr_1 * 6 + Ictr_2) + 3 * SIbairitu)
                                    .DrawString(Sdata, Sfont, Ishizi, middle, upper)
                                End If
                            Else
                                ' Amount text is centred in its cell at the same 3 mm offset as
                                ' single-part labels.
                                Ishizi.Color = Icolor(3)
                                If Sfont IsNot Nothing Then Sfont.Dispose()
                                Sfont = New System.Drawing.Font(Sfont_name, Ixhanni(1), System.Drawing.FontStyle.Bold)

                                middle = 調剤支援v12.PrintB.CenterX(e, Sdata, Sfont, CShort(Ix_kankaku(Ctr)), CShort(Ix_kankaku(Ctr + 1)))
                                upper = CShort(Iy_kankaku(Ictr_1 * 6 + Ictr_2) + 3 * SIbairitu)
                                .DrawString(Sdata, Sfont, Ishizi, middle, upper)
                            End If
                        End If
                    Next Ctr
                Next Ictr_2
            Next Ictr_1


            '見本の印字
            If mainB.NoPrivate = True Then
                ' The sample text is drawn three times, stepping 20 mm right and 40 mm down, at a
                ' fixed unscaled size and in whatever colour the brush last held.
                Sdata = "見本です"
                If Sfont IsNot Nothing Then Sfont.Dispose()
                Sfont = New System.Drawing.Font(Sfont_name, 30, System.Drawing.FontStyle.Bold)
                middle = 10 : upper = 20
                .DrawString(Sdata, Sfont, Ishizi, middle, upper)
                middle = 30 : upper = 60
                .DrawString(Sdata, Sfont, Ishizi, middle, upper)
                middle = 50 : upper = 100
                .DrawString(Sdata, Sfont, Ishizi, middle, upper)
            End If
        End With

        ' The font, brush and pen are created on every page call and released here.
        If Sfont IsNot Nothing Then Sfont.Dispose()
        Ishizi.Dispose()
        PrintPen.Dispose()
        ' The calendar always fits on one page, so no further page is requested.
        e.HasMorePages = False
        TOUYO_PRINT = True

    End Function
End Class
