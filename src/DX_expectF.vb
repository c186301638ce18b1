''' <summary>
''' Shows a schedule panel listing, for each day around today, the customers whose consultation date
''' plus their longest CR_duringday falls on that day, and a stock panel filled by shared helpers.
''' On load, PL_ReadPlanData queries one day at a time into SplanData, PL_DateYomi builds DAdate and
''' the dateCO list, and PL_GridShow renders both into planDGV. As a result, SplanData's day index,
''' the DAdate index, the dateCO item index and the grid column all refer to the same day offset. A
''' schedule cell click, a pick in planCustCO or todayDrugB fills consDGV, and only the cell click
''' also swaps panels. Each handler opens its own database connections and closes them before
''' returning.
''' </summary>
Public Class DX_expectF

    ''' <summary>
    ''' Indexed as (field, day, record). Fields 0 to 7 hold CO_ID, customer name, HO_medical,
    ''' DE_name, customer tel ID, HO_telID, DE_ID and CR_consdate. Day runs from 0 to
    ''' 2×SHexpect_suu, and index SHexpect_suu is today. The record dimension is shared by all days,
    ''' so days with fewer rows leave trailing slots unset.
    ''' </summary>
    Private SplanData(,,) As String
    ''' <summary>
    ''' Holds one date per day index of SplanData, from today minus SHexpect_suu to today plus
    ''' SHexpect_suu.
    ''' </summary>
    Private DAdate() As Date
    ''' <summary>
    ''' Counts progress steps done so far; each step moves progressF.indicateP right by baseP.Width
    ''' / Lrec_suu.
    ''' </summary>
    Private Lrec_count As Integer
    ''' <summary>
    ''' Total progress steps: one per day queried plus the two steps Load adds. It is set inside
    ''' PL_ReadPlanData, not in Load.
    ''' </summary>
    Private Lrec_suu As Integer
    ''' <summary>
    ''' Cleared at the end of Load and set to True on activation.
    ''' </summary>
    Private BguideFlug As Boolean

    Private Sub changeViewB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles changeViewB.Click

        ' The button caption names the panel it will show next, so its text decides the direction.
        ' Both branches swap caption and title together so they stay paired.
        If changeViewB.Text = "在庫確認表" Then
            consPA.BringToFront()
            titleL.Text = "在庫確認表"
            changeViewB.Text = "来局予定表"
            GuideB7.GuideIndicateGu("Exp2", 1)
        Else
            planPA.BringToFront()
            titleL.Text = "来局予定表"
            changeViewB.Text = "在庫確認表"
            GuideB7.GuideIndicateGu("Exp1", 1)
        End If


    End Sub

    Private Sub CloseB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseB.Click
        If Not Me Is Nothing Then Me.Close()
    End Sub

    Private Sub DX_expectF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If BguideFlug = False Then

            BguideFlug = True
        End If
    End Sub

    Private Sub DX_expectF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        With e
            ' Re-enables guidance for this form, which Load switched off with False, whatever the
            ' close reason.
            GuideB7.FormEnabledGuide("DX_expectF", True)
            GuideB7.GuideIndicateGu("WoCh", 1)
        End With
    End Sub

    Private Sub DX_expectF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Form_Load_Err

        Cursor.Current = Cursors.WaitCursor
        ' A mutex named after Application.ProductName is tried without waiting. If another holder
        ' has it, the form shows a message and closes itself instead of loading.
        Dim hMutex As New Threading.Mutex(False, Application.ProductName)
        If hMutex.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            Cursor.Current = Cursors.Default
            Close()
            hMutex.Close()
            Exit Sub
        End If
        hMutex.Close()

        Dim Ltentry As Boolean = TaTo
        Dim Lyobo_i As Integer
        Dim Lyobi_rtn As Short
        Dim Lp_Connection As OleDb.OleDbConnection

        Call Frm_Center(Me)

        ' Fills the month combo with 1 to 12 and preselects 3. cons_monthCO.Text is later read as
        ' the month count passed to HyouziStockRekiDaHy.
        For Lyobo_i = 1 To 12
            cons_monthCO.Items.Add(CStr(Lyobo_i))
        Next
        cons_monthCO.Text = "3"

        progressF.Show()
        ' Starts the indicator one full base width to the left, which means zero progress. Each
        ' later step sets Left = -W + W × Lrec_count / Lrec_suu.
        progressF.indicateP.Left = 0 - progressF.baseP.Width
        ' Must be zeroed before PL_ReadPlanData, which adds one per day queried.
        Lrec_count = 0

        ' One connection serves both PL_ReadPlanData and PL_GridShow and is closed only after the
        ' grid is built.
        Lp_Connection = mainB.OpenNewTyouzaiCON

        ' Loads the customer combo with 12 as the last argument, the same call indicateB_Click
        ' makes with the monthT value.
        Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 1, "", 12)

        ' Order matters: PL_ReadPlanData sets Lrec_suu and fills SplanData, and PL_DateYomi builds
        ' DAdate. PL_GridShow needs both to size and label the grid.
        Call PL_ReadPlanData(Lp_Connection)
        Call PL_DateYomi()

        Lrec_count = Lrec_count + 1
        ' Example with SHexpect_suu = 7: Lrec_suu is 17 and the day loop leaves Lrec_count at 15.
        ' This step makes it 16, and the step after the grid makes it 17, putting Left at 0 so the
        ' bar covers the base.
        progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * Lrec_count / Lrec_suu)
        Application.DoEvents()

        Call PL_GridShow(Lp_Connection)

        Call mainB.CloseNewTyouzaiCON(Lp_Connection)

        Lrec_count = Lrec_count + 1
        progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * Lrec_count / Lrec_suu)
        Application.DoEvents()

        planPA.BringToFront()
        titleL.Text = "来局予定表"
        changeViewB.Text = "在庫確認表"
        GuideB7.GuideIndicateGu("Exp1", 1)
        BguideFlug = False
        GuideB7.FormEnabledGuide("DX_expectF", False)
        ' FormLoad is checked so progressF is closed only if it is still open.
        If FormLoad("progressF") Then progressF.Close()
        Cursor.Current = Cursors.Default
        Exit Sub

Form_Load_Err:
        If FormLoad("progressF") Then progressF.Close()

        ' Errors 438 and 393 skip the failing statement and continue. Any other error asks the
        ' user to abort, retry the same statement, or skip it.
        If Err.Number = 438 Or Err.Number = 393 Then
            '438-ﾌﾟﾛﾊﾟﾃｨまたはﾒｿｯﾄﾞがない
            '393-ﾌﾟﾛﾊﾟﾃｨの代入ができない
            Resume Next
        End If
        Lyobi_rtn = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)
        Select Case Lyobi_rtn
            Case vbAbort
                Cursor.Current = Cursors.Default
                ' On abort, only the Tyouzai connection is closed, and only when still open. The
                ' progress form was already closed on entry to the handler, and the sub then ends.
                If Not Lp_Connection Is Nothing AndAlso Lp_Connection.State <> System.Data.ConnectionState.Closed Then
                    Call mainB.CloseNewTyouzaiCON(Lp_Connection)
                End If
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
        End Select


    End Sub
    Private Sub PL_DateYomi()

        Dim Llp_i As Integer
        Dim recCnt As Integer = 0


        On Error Resume Next
        ' Clears any earlier DAdate so the ReDim Preserve below rebuilds it from index 0.
        DAdate = Nothing
        On Error GoTo 0

        dateCO.Items.Clear()

        ' Builds 2×SHexpect_suu+1 dates in the same order as SplanData's day index, so DAdate(i)
        ' is the date of grid column i.
        For Llp_i = -SHexpect_suu To SHexpect_suu
            ReDim Preserve DAdate(recCnt)
            ' DateSerial rolls an out-of-range day into the adjacent month. On the 3rd with offset
            ' -5 the day argument is -2, which lands two days before the last day of the previous
            ' month, the same as subtracting five days.
            DAdate(recCnt) = DateSerial(Format(Now, "yyyy"), Format(Now, "MM"), Format(Now, "dd") + Llp_i)
            dateCO.Items.Add(Format(DAdate(recCnt), "yyyy/MM/dd"))
            ' Today's entry becomes the selected text, which todayDrugB_Click later maps back to a
            ' day index.
            If Llp_i = 0 Then
                dateCO.Text = Format(DAdate(recCnt), "yyyy/MM/dd")
            End If
            recCnt = recCnt + 1
        Next

    End Sub

    Public Sub PL_ReadPlanData(ByRef yr_plrpdCON As OleDb.OleDbConnection)

        Dim Llp_i As Integer
        Dim Llp_j As Integer
        Dim Lp_cmd As New OleDb.OleDbCommand
        Dim Lplan_data As OleDb.OleDbDataReader
        Dim workdate As Date

        Lp_cmd.Connection = yr_plrpdCON

        On Error Resume Next
        SplanData = Nothing
        On Error GoTo 0

        ' ReDim Preserve can only change the last dimension of a multi-dimensional array. So
        ' fields and days are fixed here, and records grow one slot at a time below.
        ReDim Preserve SplanData(7, SHexpect_suu * 2, 0)
        ' One progress step per day, plus two more taken in Load.
        Lrec_suu = (SHexpect_suu * 2) + 1 + 2
        For Llp_i = -SHexpect_suu To SHexpect_suu

            Llp_j = 0
            ' Uses the same day offsets as PL_DateYomi, taken from Now with DateAdd, so day index
            ' Llp_i + SHexpect_suu matches DAdate.
            workdate = DateAdd(DateInterval.Day, Llp_i, Now)
            ' The innermost subquery keeps (CO_ID, CR_consdate, CR_dhdID) groups with CR_duringday
            ' over 1 whose CR_consdate equals workdate minus the longest duration. For example,
            ' workdate the 20th and a MAX of 14 match a CR_consdate of the 6th. The comparison is
            ' against text in yyyy/MM/dd form. The outer joins add customer, hospital and
            ' department names and sort by IC_furigana.
            Lp_cmd.CommandText = "SELECT SubQuery3.HO_medical,SubQuery3.HO_telID," & _
                        "DE_name,DE_ID,SubQuery3.CO_ID,SubQuery3.IC_customer,SubQuery3.IC_custTelID," & _
                        "SubQuery3.CR_consdate FROM departments INNER JOIN " & _
                        "(SELECT HO_medical,HO_telID,DE_kID,SubQuery2.CO_ID,SubQuery2.IC_customer,SubQuery2.IC_custTelID,SubQuery2.IC_furigana," & _
                        "SubQuery2.CR_consdate FROM (hospitals INNER JOIN DHDs ON hospitals.HO_telID=DHDs.HO_kID)" & _
                        " INNER JOIN (SELECT considerations.CO_ID,IC_customer,insu_custs.IC_custTelID," & _
                        "IC_furigana,SubQuery.CR_dhdID,SubQuery.CR_consdate FROM (insu_custs INNER JOIN considerations" & _
                        " ON insu_custs.IC_custTelID=considerations.IC_custTelID)" & _
                        " INNER JOIN (SELECT DISTINCT CO_ID,CR_consdate,CR_dhdID,MAX(CR_duringday) AS MaxDay" & _
                        " FROM cons_regis WHERE CR_duringday>1 GROUP BY CO_ID,CR_consdate,CR_dhdID HAVING CR_consdate=" & _
                        "FORMAT(DATEADD('d',-MAX(CR_duringday),#" & workdate & "#),'yyyy/MM/dd')) AS SubQuery" & _
                        " ON considerations.CO_ID=SubQuery.CO_ID) AS SubQuery2" & _
                        " ON DHDs.DHD_ID=SubQuery2.CR_dhdID) AS SubQuery3" & _
                        " ON departments.DE_ID=SubQuery3.DE_kID ORDER BY IC_furigana ASC"

            Lplan_data = Lp_cmd.ExecuteReader()

            If Lplan_data.HasRows Then
                Do While Lplan_data.Read()
                    ' The record dimension grows to the largest row count of any single day. Each
                    ' column value passes through StrCheck before it is stored.
                    If Llp_j > UBound(SplanData, 3) Then
                        ReDim Preserve SplanData(7, SHexpect_suu * 2, Llp_j)
                    End If
                    SplanData(0, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!CO_ID)
                    SplanData(1, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!IC_customer)
                    SplanData(2, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!HO_medical)
                    SplanData(3, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!DE_name)
                    SplanData(4, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!IC_custTelID)
                    SplanData(5, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!HO_telID)
                    SplanData(6, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!DE_ID)
                    SplanData(7, Llp_i + SHexpect_suu, Llp_j) = StrCheck(Lplan_data!CR_consdate)
                    Llp_j += 1
                Loop
            End If
            If Lplan_data.IsClosed = False Then
                Lplan_data.Close()
            End If
            ' Advances the progress bar once per day and lets it repaint through DoEvents.
            Lrec_count = Lrec_count + 1
            progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * Lrec_count / Lrec_suu)
            Application.DoEvents()
        Next


        If Not Lp_cmd Is Nothing Then Lp_cmd.Dispose()

    End Sub

    ''' <summary>
    ''' Renders SplanData into planDGV with one column per day and, below a date header row, one row
    ''' per record index. Each filled cell also gets a query for a later visit by the same customer.
    ''' </summary>
    Public Sub PL_GridShow(ByRef yr_dcCON As OleDb.OleDbConnection)

        Dim Llp_i As Integer
        Dim Llp_j As Integer
        Dim Ldate_w As String = ""
        Dim Llp_w As String = ""
        Dim LlplanCmmd As OleDb.OleDbCommand
        Dim LlplanData As OleDb.OleDbDataReader


        With planDGV
            .Refresh()
            .ClearSelection()

            .ColumnCount = 0
            .RowCount = 1
            .AutoGenerateColumns = False

            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            ' The grid stays hidden while cells are styled and queried, and is shown again at the
            ' end.
            .Visible = False
            .EnableHeadersVisualStyles = False

            .RowHeadersVisible = False  ''行ヘッダを表示しない 
            .ColumnHeadersVisible = False



            ' Columns equal the day count, and rows equal the largest record count plus the header
            ' row, so grid row j shows record j-1.
            .ColumnCount = UBound(SplanData, 2) + 1
            .RowCount = UBound(SplanData, 3) + 2

            LlplanCmmd = New OleDb.OleDbCommand
            LlplanCmmd.Connection = yr_dcCON

            For Llp_i = 0 To .ColumnCount - 1
                ''ヘッダー日付

                Ldate_w = Format(DAdate(Llp_i), "M月 d日 ") & vbCrLf & WeekdayName(Weekday(DAdate(Llp_i), vbSunday))
                ' Header text is the month and day, a line break, then the weekday name from a
                ' week starting on Sunday.
                planDGV(Llp_i, 0).Value = Ldate_w
                planDGV(Llp_i, 0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Column SHexpect_suu is today and gets its own color and the larger bold font.
                If Llp_i = SHexpect_suu Then
                    planDGV(Llp_i, 0).Style.ForeColor = Color.FromArgb(255, 255, 55, 255)
                    planDGV(Llp_i, 0).Style.Font = FontBold14
                Else
                    planDGV(Llp_i, 0).Style.ForeColor = Color.FromArgb(255, 55, 55, 255)
                    planDGV(Llp_i, 0).Style.Font = FontBold12
                End If

                ' Weekend tinting searches the name returned by WeekdayName, so it relies on names
                ' that contain these strings. Every other day gets the third color.
                If InStr(Ldate_w, "日曜") > 0 Then
                    planDGV(Llp_i, 0).Style.BackColor = Color.FromArgb(255, 255, 200, 200)
                ElseIf InStr(Ldate_w, "土曜") > 0 Then
                    planDGV(Llp_i, 0).Style.BackColor = Color.FromArgb(255, 200, 200, 255)
                Else
                    planDGV(Llp_i, 0).Style.BackColor = Color.FromArgb(255, 230, 255, 230)
                End If

                For Llp_j = 1 To planDGV.RowCount - 1
                    If Llp_i = SHexpect_suu Then
                        planDGV(Llp_i, Llp_j).Style.BackColor = Color.FromArgb(255, 255, 255, 200)
                        planDGV(Llp_i, Llp_j).Style.ForeColor = Color.FromArgb(255, 50, 80, 0)
                        planDGV(Llp_i, Llp_j).Style.Font = FontBold12

                    Else
                        planDGV(Llp_i, Llp_j).Style.Font = Font12
                        planDGV(Llp_i, Llp_j).Style.ForeColor = Color.FromArgb(255, 50, 80, 50)
                    End If

                    ' Len of an unset slot is 0, so record slots beyond a day's row count stay
                    ' blank.
                    If Len(SplanData(1, Llp_i, Llp_j - 1)) > 0 Then
                        ' Looks for any later consultation of the same customer at the same
                        ' hospital and department. DE_kID is inlined as a number via Val, while
                        ' the other three values fill the ? markers in the order they are added.
                        LlplanCmmd.CommandText = "SELECT DISTINCT CR_consdate FROM considerations,cons_regis,DHDs " & _
                                    "WHERE considerations.CO_ID=cons_regis.CO_ID AND CR_dhdID=DHD_ID AND IC_custTelID=?" & _
                                    " AND HO_kID=? AND DE_kID=" & _
                                    CStr(Val(SplanData(6, Llp_i, Llp_j - 1))) & _
                                    " AND CR_consdate>?"
                        LlplanCmmd.Parameters.Clear()
                        LlplanCmmd.Parameters.AddWithValue("?", SplanData(4, Llp_i, Llp_j - 1))
                        LlplanCmmd.Parameters.AddWithValue("?", SplanData(5, Llp_i, Llp_j - 1))
                        LlplanCmmd.Parameters.AddWithValue("?", SplanData(7, Llp_i, Llp_j - 1))
                        Llp_w = ""
                        LlplanData = LlplanCmmd.ExecuteReader()

                        '該当データがある場合

                        If LlplanData.HasRows Then
                            ' Every returned date overwrites Llp_w, so the text comes from the
                            ' last row read, from its fourth character on. A match greys the cell,
                            ' and no later visit gives a light cyan background.
                            Do While LlplanData.Read()
                                Llp_w = "(" & Mid(LlplanData!CR_consdate, 4) & ")"
                            Loop
                            planDGV(Llp_i, Llp_j).Style.BackColor = Color.FromArgb(255, 200, 200, 200)
                        Else
                            planDGV(Llp_i, Llp_j).Style.BackColor = Color.FromArgb(255, 200, 255, 255)
                        End If

                        If LlplanData.IsClosed = False Then
                            LlplanData.Close()
                        End If

                        ''gridに該当する処方があるデータを写していく
                        ''レセプト番号は表示しない
                        Ldate_w = SplanData(1, Llp_i, Llp_j - 1) & " 様" & vbCrLf & _
                                 SplanData(2, Llp_i, Llp_j - 1) & vbCrLf & _
                                 SplanData(3, Llp_i, Llp_j - 1) & Llp_w

                        ' Cell text is the customer name with honorific, then hospital, then
                        ' department plus any later-visit date, wrapped over lines.
                        planDGV(Llp_i, Llp_j).Value = Ldate_w
                        planDGV(Llp_i, Llp_j).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        planDGV(Llp_i, Llp_j).Style.WrapMode = DataGridViewTriState.True

                    End If
                Next
                '幅の広さを均等にする

                .Columns(Llp_i).Width = CInt(.Width * 1 / 7)
            Next

            If Not LlplanCmmd Is Nothing Then LlplanCmmd.Dispose()

            ''行の高さ即す

            .Rows(0).Height = CInt(.Height * 1 / 20)
            ' The header row gets 1/20 of the grid height and each record row 1/13. Each column
            ' already got a seventh of the width, so seven days show at once.
            For Llp_i = 1 To .RowCount - 1
                .Rows(Llp_i).Height = CInt(.Height * 1 / 13)
            Next

            ' Scrolls so today's column is the fourth of the seven visible, with three days on
            ' each side. This requires SHexpect_suu to be at least 3.
            .FirstDisplayedScrollingColumnIndex = SHexpect_suu - 3
            .Visible = True

        End With
    End Sub

    Private Sub indicateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles indicateB.Click
        ' A non-positive or non-numeric monthT falls back to 0 as the last argument.
        If Val(monthT.Text) > 0 Then
            Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 1, "", Val(monthT.Text))
        Else
            Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 1, "", 0)

        End If

    End Sub

    ''' <summary>
    ''' Enter reloads the customer list using monthT when its value is positive, and the key is then
    ''' swallowed. Other keys pass through unchanged.
    ''' </summary>
    Private Sub monthT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles monthT.KeyPress
        Dim vkey As Integer
        vkey = Asc(e.KeyChar)
        If vkey = Keys.Enter Then
            vkey = 0
            If Val(monthT.Text) > 0 Then

                Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 1, "", Val(monthT.Text))

            End If
        End If

        ' Chr(0) together with Handled stops Enter from reaching the text box.
        e.KeyChar = Chr(vkey)
        If vkey = 0 Then
            e.Handled() = True
        End If
    End Sub

    Private Sub planCustCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles planCustCO.KeyPress
        Dim vkey As Integer
        vkey = Asc(e.KeyChar)
        On Error GoTo Form_Load_Err

        If vkey = Keys.Enter Then
            vkey = 0
            Dim Syobun As String

            ' Input is normalized by ChrCndA, then classified in this order: date, number,
            ' all-kana text (converted again by ChrCndK), anything else. Each class is sent to
            ' SetCustComboDaHy as a different mode value.
            Syobun = ChrCndA(Trim(planCustCO.Text))
            If IsDate(Syobun) Then
                Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 3, Syobun, 0)
            ElseIf IsNumeric(Syobun) Then
                Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 2, Syobun, 0)
            ElseIf Len(KanaChoice(Syobun)) = Len(Syobun) Then
                Syobun = ChrCndK(Syobun)
                Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 4, Syobun, 0)
            Else
                Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 5, Syobun, 0)
            End If

            ' No match shows a placeholder text and restores the default list. A single match is
            ' put straight into the box, and several open the drop-down.
            If planCustCO.Items.Count = 0 Then
                planCustCO.Text = "該当者なし"
                If Val(monthT.Text) > 0 Then

                    Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 1, "", Val(monthT.Text))
                Else
                    Call SetCustComboDaHy(planCustCO, False, False, Bitti_combo, 1, "", 0)
                End If
                planCustCO.Focus()
            ElseIf planCustCO.Items.Count = 1 Then
                planCustCO.Text = CStr(planCustCO.Items.Item(0))
            ElseIf planCustCO.Items.Count > 1 Then
                ' CB_SHOWDROPDOWN with wParam 1 opens the list.
                SendMessage(planCustCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                Cursor.Current = Cursors.Default
            End If

        End If
        GoTo KeyPress_End
Form_Load_Err:
        ' Error 13 is ignored silently. Either way the handler falls through to KeyPress_End, so
        ' Enter is still swallowed.
        If Err.Number = 13 Then
            'デフォの文字型じゃない入力
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
KeyPress_End:
        e.KeyChar = Chr(vkey)
        If vkey = 0 Then
            e.Handled() = True
        End If
    End Sub

    ''' <summary>
    ''' Resolves the selected name to a customer tel ID by exact name match. It shows that
    ''' customer's history only when the name is unique.
    ''' </summary>
    Private Sub planCustCO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles planCustCO.SelectedIndexChanged
        Dim Llp_i As Integer
        Dim LlpatientS As String
        Dim Llp_tel_conn As OleDb.OleDbConnection
        Dim Llp_tel_cmd As OleDb.OleDbCommand
        Dim Llp_tel_data As OleDb.OleDbDataReader
        Dim zaikoB As Boolean
        Dim Lp_Drug_conn As OleDb.OleDbConnection
        Dim Lp_stock_conn As OleDb.OleDbConnection


        Llp_tel_conn = mainB.OpenNewTyouzaiCON()

        Llp_tel_cmd = New OleDb.OleDbCommand
        Llp_tel_cmd.Connection = Llp_tel_conn
        Llp_tel_cmd.CommandText = "SELECT IC_custTelID FROM " & _
                                            "insu_custs WHERE " & _
                                            "IC_customer =?"
        Llp_tel_cmd.Parameters.AddWithValue("?", planCustCO.Text)
        Llp_i = 0
        LlpatientS = ""
        Llp_tel_data = Llp_tel_cmd.ExecuteReader()
        If Llp_tel_data.HasRows Then
            Do While Llp_tel_data.Read()
                ' Counts matches, while LlpatientS keeps the last ID read; that ID is used only
                ' when the count is 1.
                LlpatientS = StrCheck(Llp_tel_data!IC_custTelID)
                Llp_i += 1
            Loop
        End If
        If Llp_tel_data.IsClosed = False Then
            Llp_tel_data.Close()
        End If
        If Not Llp_tel_cmd Is Nothing Then Llp_tel_cmd.Dispose()

        If Llp_i = 1 Then

            Lp_Drug_conn = mainB.OpenNewDrugCON()
            Lp_stock_conn = mainB.OpenNewStockCON()


            ' Passes 500, the month count from cons_monthCO and mode 2 with the tel ID. The
            ' Tyouzai connection opened above is reused here and closed after the branch.
            zaikoB = HyouziStockRekiDaHy(Llp_tel_conn, Lp_Drug_conn, Lp_stock_conn, consDGV, 500, Val(cons_monthCO.Text), 2, LlpatientS, "")
            Call mainB.CloseNewStockCON(Lp_stock_conn)

            Call mainB.CloseNewDrugCON(Lp_Drug_conn)

        ElseIf Llp_i > 1 Then
            MsgBox("同名の患者データが存在します。")
        Else
            MsgBox("患者データが見つかりません。")
        End If
        Call mainB.CloseNewTyouzaiCON(Llp_tel_conn)


        '来局予定表示の自動展開が邪魔
        changeViewB.Focus()
    End Sub

    ''' <summary>
    ''' Shows the stock view for the clicked plan record. The grid column is the day index and the
    ''' row minus one is the record index, matching PL_GridShow's layout.
    ''' </summary>
    Private Sub planDGV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles planDGV.Click
        Dim Lconsider_conn As OleDb.OleDbConnection
        Dim Lp_Drug_conn As OleDb.OleDbConnection
        Dim Lp_stock_conn As OleDb.OleDbConnection


        ' All three connections are opened before the header-row check and closed afterwards,
        ' whether or not anything is shown.
        Lconsider_conn = mainB.OpenNewTyouzaiCON()
        Lp_Drug_conn = mainB.OpenNewDrugCON()
        Lp_stock_conn = mainB.OpenNewStockCON()
        If planDGV.CurrentCell.RowIndex > 0 Then
            ' The panel switches only when HyouziStockRekiDaHy returns True.
            If HyouziStockRekiDaHy(Lconsider_conn, Lp_Drug_conn, Lp_stock_conn, consDGV, 1, 0, 0, SplanData(0, planDGV.CurrentCell.ColumnIndex, planDGV.CurrentCell.RowIndex - 1), "") Then

                consPA.BringToFront()
                titleL.Text = "在庫確認表"
                changeViewB.Text = "来局予定表"
                GuideB7.GuideIndicateGu("Exp2", 1)
            End If
        End If
        Call mainB.CloseNewTyouzaiCON(Lconsider_conn)
        Call mainB.CloseNewDrugCON(Lp_Drug_conn)
        Call mainB.CloseNewStockCON(Lp_stock_conn)
    End Sub



    ''' <summary>
    ''' Totals the drugs of every plan record on the date chosen in dateCO. It passes them, sorted
    ''' by kana, to GridShowStockTodayDaHy for consDGV.
    ''' </summary>
    Private Sub todayDrugB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles todayDrugB.Click
        Dim Llp_i As Integer
        Dim Zselect As Integer
        Dim Zkousa As Boolean
        Dim Zradd As Boolean = False
        Dim ZMIN As Integer
        Dim Socd(,) As String
        Dim Sodays(,) As Single
        Dim Hikaku1 As String
        Dim Zused() As Boolean
        ' Per distinct drug, WkStoc holds D_ID, name, kana and unit, and WkDays holds price and
        ' total quantity. Both share the drug's index.
        Dim WkStoc(,) As String = {{""}, {""}}
        Dim WkDays(,) As Single = {{0}, {0}}
        ' This local Lrec_count hides the form field, so the progress counter is untouched. Here
        ' it counts distinct drugs and also gives the next free index.
        Dim Lrec_count As Integer = 0
        Dim Lconsider_conn As OleDb.OleDbConnection
        Dim Lconsider_cmd As OleDb.OleDbCommand
        Dim Lconsider_data As OleDb.OleDbDataReader
        Dim Lp_Drug_conn As OleDb.OleDbConnection
        Dim Lp_Drug_cmd As OleDb.OleDbCommand
        Dim Lp_Drug_data As OleDb.OleDbDataReader
        Dim Lp_stock_conn As OleDb.OleDbConnection

        Dim Ldate_i As Integer

        On Error Resume Next
        WkStoc = Nothing
        WkDays = Nothing
        On Error GoTo 0

        ' Each array starts with one blank slot, which the first drug row fills without searching.
        ReDim Preserve WkStoc(3, 0)
        ReDim Preserve WkDays(1, 0)
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo Form_Click_Err

        ' PL_DateYomi added the dateCO items in day-index order, so the matching item index is the
        ' SplanData day index. If nothing matches, Zselect stays 0, the earliest day.
        For Ldate_i = 0 To dateCO.Items.Count - 1
            If CStr(dateCO.Items.Item(Ldate_i)) = dateCO.Text Then
                Zselect = Ldate_i
                Exit For
            End If
        Next

        Lconsider_conn = mainB.OpenNewTyouzaiCON

        Lp_Drug_conn = mainB.OpenNewDrugCON

        Lconsider_cmd = New OleDb.OleDbCommand
        Lconsider_cmd.Connection = Lconsider_conn
        Lp_Drug_cmd = New OleDb.OleDbCommand
        Lp_Drug_cmd.Connection = Lp_Drug_conn
        ' Walks every record slot, skipping slots that have no CO_ID for the chosen day.
        For Llp_i = 0 To UBound(SplanData, 3)


            If Len(SplanData(0, Zselect, Llp_i)) > 0 Then
                Lconsider_cmd.CommandText = "SELECT CR_duringday,CR_kata,CR_kaisuu,D_ID,DR_yakka,DR_kosuu FROM cons_regis" & _
                    " INNER JOIN drug_regis ON drug_regis.CR_ID=cons_regis.CR_ID" & _
                    " WHERE CO_ID=?"
                Lconsider_cmd.Parameters.Clear()
                Lconsider_cmd.Parameters.AddWithValue("?", SplanData(0, Zselect, Llp_i))
                Lconsider_data = Lconsider_cmd.ExecuteReader()


                If Lconsider_data.HasRows Then
                    Do While Lconsider_data.Read()

                        Zradd = False
                        ' Zkousa records that the first drug has been placed; until then there is
                        ' nothing to search.
                        If Zkousa = False Then
                            ReDim Preserve WkStoc(3, Lrec_count)
                            ReDim Preserve WkDays(1, Lrec_count)
                            Zkousa = True
                        Else
                            ' A D_ID already listed only adds to its quantity. Otherwise the
                            ' arrays grow by one slot at index Lrec_count.
                            For Ldate_i = 0 To UBound(WkStoc, 2)
                                If WkStoc(0, Ldate_i) = CStr(Lconsider_data!D_ID) Then
                                    ' For the four listed dosage types the quantity is DR_kosuu
                                    ' alone. For any other type it is duration times DR_kosuu, for
                                    ' example 14 days × 3 = 42.
                                    If StrCheck(Lconsider_data!CR_kata) = "外用" Or StrCheck(Lconsider_data!CR_kata) = "内滴" Or StrCheck(Lconsider_data!CR_kata) = "注射" Or StrCheck(Lconsider_data!CR_kata) = "材料" Then
                                        WkDays(1, Ldate_i) = WkDays(1, Ldate_i) + ValCheck(Lconsider_data!DR_kosuu)

                                    Else
                                        WkDays(1, Ldate_i) = WkDays(1, Ldate_i) + ValCheck(Lconsider_data!CR_duringday) * ValCheck(Lconsider_data!DR_kosuu)

                                    End If

                                    Zradd = True
                                    Exit For
                                End If
                            Next

                            If Zradd = False Then
                                ReDim Preserve WkStoc(3, Lrec_count)
                                ReDim Preserve WkDays(1, Lrec_count)
                            End If

                        End If

                        If Zradd = False Then
                            WkStoc(0, Lrec_count) = CStr(Lconsider_data!D_ID)
                            If StrCheck(Lconsider_data!CR_kata) = "外用" Or StrCheck(Lconsider_data!CR_kata) = "内滴" Or StrCheck(Lconsider_data!CR_kata) = "注射" Or StrCheck(Lconsider_data!CR_kata) = "材料" Then
                                WkDays(1, Lrec_count) = ValCheck(Lconsider_data!DR_kosuu)
                            Else
                                WkDays(1, Lrec_count) = ValCheck(Lconsider_data!CR_duringday) * ValCheck(Lconsider_data!DR_kosuu)
                            End If

                            ' Name, kana, unit (through ConvTaniRese) and price come from
                            ' DrugDatas on the drug connection. With several rows the last one
                            ' wins; with none, those slots stay empty and the price stays 0.
                            Lp_Drug_cmd.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
                            Lp_Drug_cmd.Parameters.Clear()
                            Lp_Drug_cmd.Parameters.AddWithValue("?", CStr(Lconsider_data!D_ID))

                            Lp_Drug_data = Lp_Drug_cmd.ExecuteReader()

                            If Lp_Drug_data.HasRows Then
                                Do While Lp_Drug_data.Read()

                                    WkStoc(1, Lrec_count) = CStr(Lp_Drug_data!D_name)

                                    WkStoc(2, Lrec_count) = StrCheck(Lp_Drug_data!D_kana)

                                    WkStoc(3, Lrec_count) = ConvTaniRese(StrCheck(Lp_Drug_data!D_tani))

                                    WkDays(0, Lrec_count) = CSng(Lp_Drug_data!D_yakka)

                                Loop

                            End If

                            If Lp_Drug_data.IsClosed = False Then
                                Lp_Drug_data.Close()
                            End If

                            ' Only a new drug advances the count, so Lrec_count ends as the number
                            ' of distinct drugs.
                            Lrec_count = Lrec_count + 1

                        End If

                    Loop

                End If
                If Lconsider_data.IsClosed = False Then
                    Lconsider_data.Close()
                End If
            End If


        Next

        ' With no drugs, consDGV is cut to a single cell and both connections are closed before
        ' leaving.
        If Lrec_count < 1 Then
            MsgBox("表示する医薬品がありません。")
            consDGV.ColumnCount = 1
            consDGV.RowCount = 1

            consDGV.ClearSelection()
            If Not Lconsider_cmd Is Nothing Then Lconsider_cmd.Dispose()
            If Not Lp_Drug_cmd Is Nothing Then Lp_Drug_cmd.Dispose()
            Call mainB.CloseNewTyouzaiCON(Lconsider_conn)
            Call mainB.CloseNewDrugCON(Lp_Drug_conn)
            Cursor.Current = Cursors.Default
            Exit Sub
        Else

            ' Output arrays are sized exactly to the distinct drug count, and Zused marks entries
            ' already moved.
            ReDim Socd(3, Lrec_count - 1)
            ReDim Sodays(1, Lrec_count - 1)
            ReDim Zused(Lrec_count - 1)
        End If


        ''用法 dmに 与える  WkStoc(3, Llp_i)  //yakkaに与える WkStoc(1, Llp_i)

        For Ldate_i = 0 To UBound(Socd, 2)
            ' Selection sort by kana. Each pass takes the lowest remaining kana, then marks it used
            ' so the next pass finds the following one.
            Hikaku1 = "ﾝﾝﾝﾝﾝ"
            ZMIN = -1
            For Llp_i = 0 To UBound(Socd, 2)
                ' ZMIN < 0 takes the first unused entry whatever the sentinel holds. The strict >
                ' keeps the earlier index when kana are equal. Example: kana B, A, C are emitted
                ' as indexes 1, 0, 2.
                If Zused(Llp_i) = False AndAlso (ZMIN < 0 OrElse Hikaku1 > WkStoc(2, Llp_i)) Then

                    Hikaku1 = WkStoc(2, Llp_i)

                    ZMIN = Llp_i
                End If
            Next

            Socd(0, Ldate_i) = WkStoc(0, ZMIN)
            Socd(1, Ldate_i) = WkStoc(1, ZMIN)
            Socd(2, Ldate_i) = WkStoc(2, ZMIN)
            Socd(3, Ldate_i) = WkStoc(3, ZMIN)
            Sodays(0, Ldate_i) = WkDays(0, ZMIN)
            Sodays(1, Ldate_i) = WkDays(1, ZMIN)

            ' Clearing the kana of a taken entry, together with Zused, keeps it out of later
            ' passes.
            WkStoc(2, ZMIN) = ""
            Zused(ZMIN) = True

        Next


        ' The stock connection opens only here, after sorting, and closes right after the grid
        ' call.
        Lp_stock_conn = mainB.OpenNewStockCON
        DataHyouziB.GridShowStockTodayDaHy(Lp_stock_conn, consDGV, Socd, Sodays)
        Call mainB.CloseNewStockCON(Lp_stock_conn)

        If Not Lconsider_cmd Is Nothing Then Lconsider_cmd.Dispose()
        If Not Lp_Drug_cmd Is Nothing Then Lp_Drug_cmd.Dispose()
        Call mainB.CloseNewTyouzaiCON(Lconsider_conn)

        Call mainB.CloseNewDrugCON(Lp_Drug_conn)

        Cursor.Current = Cursors.Default
        Exit Sub

        ''エラーが発生した時にジャンプ

Form_Click_Err:
        Dim intBtn As Short

        ' Retry runs the failing statement again, and Ignore continues after it. Abort disposes
        ' both commands and closes the Tyouzai and drug connections when still open.
        intBtn = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)
        Select Case intBtn
            Case vbAbort
                Cursor.Current = Cursors.Default
                If Not Lconsider_cmd Is Nothing Then Lconsider_cmd.Dispose()
                If Not Lp_Drug_cmd Is Nothing Then Lp_Drug_cmd.Dispose()
                If Not Lconsider_conn Is Nothing AndAlso Lconsider_conn.State <> System.Data.ConnectionState.Closed Then
                    Call mainB.CloseNewTyouzaiCON(Lconsider_conn)
                End If
                If Not Lp_Drug_conn Is Nothing AndAlso Lp_Drug_conn.State <> System.Data.ConnectionState.Closed Then
                    Call mainB.CloseNewDrugCON(Lp_Drug_conn)
                End If
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
        End Select

    End Sub

End Class
