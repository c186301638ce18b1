' Lets the user pick a year and month plus one filter, then lists the matching receipts in
' mainteDGV in one of four layouts held in Isubject. Layout 1 shows insurance and public-expense
' numbers, layout 2 the tekiyou text, and layouts 3 and 4 the addition entries from CO_add or
' CR_add. practiceB_Click builds a SELECT with Mainte1_Yomi, Mainte2_Yomi or Mainte3_Yomi and
' passes it to the matching FG_mainte*_GRIDSHOW. Every query is limited by Schoice_month. In
' layout 1, a double-click records the cell and its text, and CellValueChanged then writes the
' edited group back to insurances or publics, using the record IDs that the grid fill stored in
' Lid.
Imports System.Data.OleDb

Public Class ReseMainteF
    ''' <summary>
    ''' Year text followed by the two-digit month text, six characters in all. Every query compares
    ''' it with left(recepts.RE_ID,6), so only receipts whose ID starts with the chosen year and
    ''' month are listed.
    ''' </summary>
    Dim Schoice_month As String
    ''' <summary>
    ''' Record IDs for each layout-1 grid row. Index 0 holds IN_ID, index 1 the kouhi1s PU_ID and
    ''' index 2 the kouhi2s PU_ID, and the second index is the grid row. It is resized in
    ''' FG_mainte1_GRIDSHOW, and a row with no linked record keeps 0 there.
    ''' </summary>
    Dim Lid(,) As Integer
    ''' <summary>
    ''' Cell text captured on double-click in layout 1. CellValueChanged compares the new value
    ''' against it, so an edit that leaves the text unchanged asks nothing and saves nothing.
    ''' </summary>
    Dim Stext As String = ""
    ''' <summary>
    ''' Current grid layout: 1 insurance numbers, 2 tekiyou, 3 CO_add additions, 4 CR_add additions.
    ''' The radio-button handlers set it, and practiceB_Click, the double-click and the change
    ''' handler branch on it.
    ''' </summary>
    Dim Isubject As Integer
    ''' <summary>
    ''' Set by a double-click and reset to 0 after each save attempt and when the mode 1 grid is
    ''' rebuilt. While Iclick_col is below 3, CellValueChanged does nothing, so filling the grid
    ''' from code cannot trigger a save.
    ''' </summary>
    Dim Iclick_col As Integer
    ''' <summary>
    ''' Grid row of the last double-click. Together with Iclick_col it picks the edited cell, the
    ''' patient name in column 1 and the Lid entries for the UPDATE.
    ''' </summary>
    Dim Iclick_row As Integer
    Dim Ix_original_form As Integer
    Dim Iy_original_form As Integer

    Private Sub ReseMainteF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Two specific error numbers resume silently at the next statement. Any other error shows
        ' its number and text with Abort (leave the Sub), Retry (run the failing statement again)
        ' or Ignore (continue after it).
        On Error GoTo Err_chk

        Dim Iyear As Integer
        Dim Imonth As Integer
        Dim ButtanCON As OleDbConnection
        ' The mutex is named after Application.ProductName, so every running copy of the program
        ' shares it. WaitOne(0) does not block: it fails at once when another instance holds the
        ' mutex, and this instance then shows the message and exits.
        Dim Dmutex As System.Threading.Mutex = New System.Threading.Mutex(False, Application.ProductName)


        If Not Dmutex.WaitOne(0, False) Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Application.Exit()
        End If
        Dmutex.Close()

        Call Usefle.Frm_Center(Me)


        ' *** 年・月コンボボックスのセット ***
        yearCO.Items.Clear()

        ' The year list is fixed from 1997 to 2100. Setting yearCO.Text to the current year raises
        ' yearCO_TextChanged, which updates Schoice_month.
        For Iyear = 1997 To 2100
            yearCO.Items.Add(CStr(Iyear))
        Next

        ' The year is set before the month so that the monthCO_TextChanged raised on the next step
        ' already sees the right year when it reloads noCO0.
        yearCO.Text = Format(Now, "yyyy")

        monthCO.Items.Clear()

        For Imonth = 1 To 12
            ' Pads the month to two digits, for example 3 becomes "003" and then "03". This keeps
            ' Schoice_month at six characters to match left(RE_ID,6).
            monthCO.Items.Add(Strings.Right("00" & Format(Imonth, ""), 2))
        Next

        monthCO.Text = Format(Now, "MM")


        ' Loads the insurer prefixes for the current month into noCO0. The fixed public-expense
        ' codes for noCO1 and noCO2 need no database.
        ButtanCON = mainB.OpenNewTyouzaiCON()
        Call Combo_maintiSet(ButtanCON)
        Call mainB.CloseNewTyouzaiCON(ButtanCON)
        Call ComboK_maintiSet()


        ' Starting state is the insurance panel with layout 1. Checking modeRB0 and showRB0 also
        ' raises their handlers, which set Isubject to 1 too.
        hokenPA.BringToFront()
        bottomPA1.Visible = True
        modeRB0.Checked = True
        showRB0.Checked = True
        Isubject = 1

        ' Every control returned by GetAllControls loses its tab stop. List boxes, combo boxes and
        ' grids get fonts 0, 1 and 2 from DataHyouziB.indicateFont.
        Dim cc As Control() = mainB.GetAllControls(Me)
        Dim ww As Control

        For Each ww In cc
            ww.TabStop = False
            If TypeOf ww Is ListBox Then
                ww.Font = DataHyouziB.indicateFont(0)
            ElseIf TypeOf ww Is ComboBox Then
                ww.Font = DataHyouziB.indicateFont(1)
            ElseIf TypeOf ww Is DataGridView Then
                ww.Font = DataHyouziB.indicateFont(2)
            End If
        Next ww

        Cursor.Current = Cursors.Default
        ' Disables this form's guide entry while the form is open. FormClosing passes True to undo
        ' it.
        GuideB7.FormEnabledGuide("ReseMainteF", False)
        Exit Sub


Err_chk:
        If Err.Number = 438 Or Err.Number = 393 Then
            Resume Next
        End If

        Dim Ibuttan As Short

        Ibuttan = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)

        Select Case Ibuttan
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

    ''' <summary>
    ''' Repeats the guide indication each time the form regains focus.
    ''' </summary>
    Private Sub ReseMainteF_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Call GuideB7.GuideIndicateGu("ReDiMa", 1)

    End Sub

    ''' <summary>
    ''' Undoes the FormEnabledGuide(False) call made in Load, then calls GuideRelationBackGu with
    ''' empty arguments.
    ''' </summary>
    Private Sub ReseMainteF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Call GuideB7.FormEnabledGuide("ReseMainteF", True)
        Call GuideB7.GuideRelationBackGu("", "", "")
    End Sub

    Private Sub practiceB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles practiceB.Click
        On Error GoTo Err_chk

        Dim OpenCON As OleDbConnection
        Dim Ibuttan As Short

        OpenCON = mainB.OpenNewTyouzaiCON()

        ' Layouts 1 and 2 share the noCO filter of Mainte1_Yomi. Layout 3 filters on CO_add
        ' through Mainte2_Yomi, and layout 4 on CR_add through Mainte3_Yomi. An empty string means
        ' no filter is chosen, so the grid keeps what it showed. Each builder reads only control
        ' state, so calling it twice yields the same SQL.
        Select Case Isubject
            Case 1
                If Len(Mainte1_Yomi()) > 0 Then
                    Call FG_mainte1_GRIDSHOW(OpenCON, Mainte1_Yomi())
                End If
            Case 2
                If Len(Mainte1_Yomi()) > 0 Then
                    Call FG_mainte2_GRIDSHOW(OpenCON, Mainte1_Yomi())
                End If
            Case 3
                If Len(Mainte2_Yomi()) > 0 Then
                    Call FG_mainte3_GRIDSHOW(OpenCON, Mainte2_Yomi(), 1)
                End If
            Case 4
                If Len(Mainte3_Yomi()) > 0 Then
                    Call FG_mainte3_GRIDSHOW(OpenCON, Mainte3_Yomi(), 2)
                End If
        End Select

        Call mainB.CloseNewTyouzaiCON(OpenCON)
        Exit Sub

' Abort also closes the connection opened above. Ignore continues after the failing statement, so
' the normal path closes it.
Err_chk:
        Ibuttan = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)

        Select Case Ibuttan
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Call mainB.CloseNewTyouzaiCON(OpenCON)
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' The insurer list depends on the month, so a month change rebuilds Schoice_month and
    ''' requeries noCO0. A year change alone only rebuilds Schoice_month.
    ''' </summary>
    Private Sub monthCO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles monthCO.TextChanged

        Dim ButtanCON As OleDbConnection

        Schoice_month = yearCO.Text & monthCO.Text
        ButtanCON = mainB.OpenNewTyouzaiCON()
        Call Combo_maintiSet(ButtanCON)
        Call mainB.CloseNewTyouzaiCON(ButtanCON)

    End Sub

    ''' <summary>
    ''' Same work as monthCO_TextChanged, for a choice made from the list.
    ''' </summary>
    Private Sub monthCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles monthCO.SelectedIndexChanged

        Dim ButtanCON As OleDbConnection

        Schoice_month = yearCO.Text & monthCO.Text
        ButtanCON = mainB.OpenNewTyouzaiCON()
        Call Combo_maintiSet(ButtanCON)
        Call mainB.CloseNewTyouzaiCON(ButtanCON)

    End Sub

    ''' <summary>
    ''' Only the month handlers reload noCO0, so after a year change the prefix list reflects the
    ''' new year once the month is touched.
    ''' </summary>
    Private Sub yearCO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yearCO.TextChanged

        Schoice_month = yearCO.Text & monthCO.Text

    End Sub

    Private Sub yearCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yearCO.SelectedIndexChanged

        Schoice_month = yearCO.Text & monthCO.Text

    End Sub

    ''' <summary>
    ''' Keeps at most one of the three filter combos non-empty. Mainte1_Yomi reads noCO0, then
    ''' noCO1, then noCO2, and uses only the first filled one.
    ''' </summary>
    Private Sub noCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles noCO0.SelectedIndexChanged, noCO1.SelectedIndexChanged, noCO2.SelectedIndexChanged

        Dim Icode As Short

        ' The combo index is the character after "noCO", for example "noCO2" gives 2.
        Icode = CShort(Mid(DirectCast(sender, ComboBox).Name, 5))
        ' Clearing the other two combos can raise their own SelectedIndexChanged. Their text is
        ' then empty, so this check stops that from clearing anything further.
        If Len(DirectCast(sender, ComboBox).Text) > 0 Then
            Select Case Icode
                Case 0
                    noCO1.Text = ""
                    noCO2.Text = ""
                Case 1
                    noCO0.Text = ""
                    noCO2.Text = ""
                Case 2
                    noCO0.Text = ""
                    noCO1.Text = ""
            End Select
        End If

    End Sub

    Private Sub noCO_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles noCO0.Enter, noCO1.Enter, noCO2.Enter

        Call Usefle.SelCtlCo(DirectCast(sender, ComboBox))

    End Sub

    ''' <summary>
    ''' The digit after "kasanRB" picks the source. 0 fills kasanCO with list 4 and selects layout 3
    ''' (CO_add), and 1 fills it with list 3 and selects layout 4 (CR_add).
    ''' </summary>
    Private Sub kasanRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kasanRB1.CheckedChanged, kasanRB0.CheckedChanged

        Dim Iflug As Short

        If DirectCast(sender, RadioButton).Checked = True Then
            Iflug = CShort(Mid(DirectCast(sender, RadioButton).Name, 8))
            If Iflug = 0 Then
                bottomPA1.Visible = True
                Call DataHyouziB.SetTyouComboDaHy(kasanCO, 4, 2, True, "", "")
                Isubject = 3
            Else

                bottomPA1.Visible = True
                Call DataHyouziB.SetTyouComboDaHy(kasanCO, 3, 2, True, "", "")
                Isubject = 4
            End If
        End If

    End Sub

    ''' <summary>
    ''' The digit after "modeRB" picks the panel. 0 is the insurance panel with layout 1, and 1 is
    ''' the addition panel.
    ''' </summary>
    Private Sub modeRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles modeRB0.CheckedChanged, modeRB1.CheckedChanged

        Dim Iflug As Short

        If DirectCast(sender, RadioButton).Checked = True Then
            Iflug = CShort(Mid(DirectCast(sender, RadioButton).Name, 7))

            If Iflug = 0 Then
                hokenPA.BringToFront()
                bottomPA1.Visible = True
                showRB0.Checked = True
                Isubject = 1
            Else
                kasanPA.BringToFront()
                kasanRB0.Checked = True
                Call DataHyouziB.SetTyouComboDaHy(kasanCO, 4, 2, True, "", "")
                bottomPA1.Visible = False
                Isubject = 3
            End If
        End If

    End Sub

    ''' <summary>
    ''' Isubject becomes 2 only when showRB1 is checked while in layout 1; every other case gives 1.
    ''' For example, 1 with showRB1 gives 2, and then checking showRB0 gives 1 again.
    ''' </summary>
    Private Sub showRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles showRB0.CheckedChanged, showRB1.CheckedChanged

        Dim Iflug As Short

        If DirectCast(sender, RadioButton).Checked = True Then
            Iflug = CShort(Mid(DirectCast(sender, RadioButton).Name, 7))
            If Isubject = 1 And Iflug = 1 Then
                Isubject = 2
            Else
                Isubject = 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Columns 0 to 2 (receipt ID, patient, hospital) are read-only and ignored here. Layout 1
    ''' keeps the current text for CellValueChanged. The other layouts pass the row's receipt ID
    ''' from column 0 to InsuB.TekiyouWriteInsu and then rebuild the grid with the same query, so
    ''' the display follows what was written.
    ''' </summary>
    Private Sub mainteDGV_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainteDGV.CellDoubleClick

        Dim OpenCON As OleDbConnection
        Dim Scode As String

        Iclick_col = mainteDGV.CurrentCell.ColumnIndex
        Iclick_row = mainteDGV.CurrentCell.RowIndex

        ' Iclick_col is already stored when this exits, so a double-click on columns 0 to 2 leaves
        ' a value below 3, which keeps CellValueChanged inactive.
        If Iclick_col < 3 Then Exit Sub

        If Isubject = 1 Then
            Stext = mainteDGV(Iclick_col, Iclick_row).Value
        Else
            OpenCON = mainB.OpenNewTyouzaiCON()
            ' Uses the receipt ID in column 0 of the clicked row.
            Scode = InsuB.TekiyouWriteInsu(OpenCON, mainteDGV(0, Iclick_row).Value)

            Select Case Isubject
                Case 2
                    If Len(Mainte1_Yomi()) > 0 Then
                        Call FG_mainte2_GRIDSHOW(OpenCON, Mainte1_Yomi())
                    End If
                Case 3
                    If Len(Mainte2_Yomi()) > 0 Then
                        Call FG_mainte3_GRIDSHOW(OpenCON, Mainte2_Yomi(), 1)
                    End If
                Case 4
                    If Len(Mainte3_Yomi()) > 0 Then
                        Call FG_mainte3_GRIDSHOW(OpenCON, Mainte3_Yomi(), 2)
                    End If
            End Select

            Call mainB.CloseNewTyouzaiCON(OpenCON)
        End If
    End Sub

    ''' <summary>
    ''' Saves a layout-1 edit made after a double-click. Programmatic fills are ignored because the
    ''' grid builders reset Iclick_col to 0 first, and the reset at the end returns it to 0 after
    ''' each attempt.
    ''' </summary>
    Private Sub mainteDGV_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles mainteDGV.CellValueChanged

        Dim Ichk As Integer
        Dim Ibnago As Integer = -1
        Dim Ssetdata(1) As String
        Dim Sbangou(11) As String
        Dim OpenCON As OleDbConnection
        Dim UpCOM As OleDbCommand
        Dim Iupret As Integer

        If Iclick_col < 3 Or Isubject <> 1 Then Exit Sub

        With mainteDGV
            ' CStr turns an empty cell into "", so clearing a cell whose captured text was
            ' non-empty counts as a change.
            If Stext <> CStr(mainteDGV(Iclick_col, Iclick_row).Value) Then
                ' Column 1 holds the patient name, used in every message below.
                Ssetdata(0) = mainteDGV(1, Iclick_row).Value

                ' Columns 3, 9, 10, 12 and 13 hold insurer, public-expense and recipient numbers.
                ' InsuB.AcquKensyouBangouInsu returns a check number for the new value, or -1 when
                ' there is none to show.
                Select Case Iclick_col
                    Case 3, 9, 10, 12, 13
                        Ibnago = -1
                        Ibnago = InsuB.AcquKensyouBangouInsu(mainteDGV(Iclick_col, Iclick_row).Value)
                        If Ibnago > -1 Then
                            ' Answering No leaves before the reset at the end, so Stext and the
                            ' click position stay as they were.
                            If MsgBox("検証番号が " & Format(Ibnago, "") & " になりました。このまま続けますか ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                End Select

                ' Maps the edited column to the field label used in the confirmation and failure
                ' messages.
                Select Case Iclick_col
                    Case 3
                        Ssetdata(1) = "保険者番号"
                    Case 4
                        Ssetdata(1) = "記号"
                    Case 5
                        Ssetdata(1) = "番号"
                    Case 6
                        Ssetdata(1) = "交付年月日"
                    Case 7
                        Ssetdata(1) = "有効期限"
                    Case 8
                        Ssetdata(1) = "保険負担割"
                    Case 9
                        Ssetdata(1) = "公費①番号"
                    Case 10
                        Ssetdata(1) = "公費①受給者"
                    Case 11
                        Ssetdata(1) = "公費①負担割"
                    Case 12
                        Ssetdata(1) = "公費②番号"
                    Case 13
                        Ssetdata(1) = "公費②受給者"
                    Case 14
                        Ssetdata(1) = "公費②負担割"
                End Select

                If MsgBox(Ssetdata(0) & " 様の " & Ssetdata(1) & " が変更されています。変更を保存しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    ' Copies columns 3 to 14 into Sbangou 0 to 11, so Sbangou index = column - 3.
                    ' For example, column 9 (first public number) lands in Sbangou(6).
                    For Ichk = 0 To 11
                        Sbangou(Ichk) = ""
                        Sbangou(Ichk) = mainteDGV(Ichk + 3, Iclick_row).Value
                    Next

                    OpenCON = mainB.OpenNewTyouzaiCON()
                    UpCOM = New OleDbCommand()
                    UpCOM.Connection = OpenCON

                    ' The whole group that owns the edited cell is written, not just that cell.
                    ' Columns 3 to 8 update the insurance record in Lid(0,row), 9 to 11 the first
                    ' public record in Lid(1,row), and 12 to 14 the second in Lid(2,row).
                    Select Case Iclick_col
                        Case 3 To 8
                            ' Single quotes are doubled to stay inside the SQL string literals.
                            ' Val turns the rate text into a number, for example "3" gives 3 and
                            ' "" gives 0.
                            UpCOM.CommandText = "UPDATE insurances SET IN_insurance='" & Replace(Sbangou(0), "'", "''") & "',IN_kigou='" & Replace(Sbangou(1), "'", "''") & "',IN_bangou='" & Replace(Sbangou(2), "'", "''") & "',IN_rate=" & Val(Sbangou(5)) & ",IN_koufu_date='" & Replace(Sbangou(3), "'", "''") & "',IN_yuukou_date='" & Replace(Sbangou(4), "'", "''") & "' WHERE IN_ID=" & Lid(0, Iclick_row)
                            Iupret = UpCOM.ExecuteNonQuery()
                        Case 9 To 11
                            UpCOM.CommandText = "UPDATE publics SET PU_No='" & Replace(Sbangou(6), "'", "''") & "',PU_bangou='" & Replace(Sbangou(7), "'", "''") & "',PU_rate=" & Val(Sbangou(8)) & " WHERE PU_ID=" & Lid(1, Iclick_row)
                            Iupret = UpCOM.ExecuteNonQuery()
                        Case 12 To 14
                            UpCOM.CommandText = "UPDATE publics SET PU_No='" & Replace(Sbangou(9), "'", "''") & "',PU_bangou='" & Replace(Sbangou(10), "'", "''") & "',PU_rate=" & Val(Sbangou(11)) & " WHERE PU_ID=" & Lid(2, Iclick_row)
                            Iupret = UpCOM.ExecuteNonQuery()
                    End Select

                    ' ExecuteNonQuery returns the number of updated rows, so 0 means the WHERE
                    ' matched no record and the user is told nothing was saved.
                    If Iupret = 0 Then
                        MsgBox(Ssetdata(0) & " 様の " & Ssetdata(1) & " は保存されませんでした。")
                    End If

                    If Not UpCOM Is Nothing Then UpCOM.Dispose()

                    Call mainB.CloseNewTyouzaiCON(OpenCON)
                End If
            End If
        End With

        ' Clearing the click state means later value changes are ignored until the next
        ' double-click.
        Stext = ""
        Iclick_col = 0
        Iclick_row = 0

    End Sub

    ''' <summary>
    ''' noCO0 starts with a blank item meaning no filter. It then lists the first two characters of
    ''' the eight-character insurer numbers, and after them the full six-character numbers. Both
    ''' groups count only receipts in Schoice_month and are ordered from the most used down.
    ''' </summary>
    Private Sub Combo_maintiSet(ByRef yr_cmsCON As OleDbConnection)

        Dim MyCmd As New OleDbCommand
        Dim MDR As OleDbDataReader

        noCO0.Items.Clear()
        noCO0.Items.Add("")

        MyCmd.Connection = yr_cmsCON

        ' Groups eight-character insurer numbers by their two-character prefix and counts the
        ' considerations rows for each.
        MyCmd.CommandText = "SELECT DISTINCT left(IN_insurance,2) AS IN_insu,COUNT(CO_insu) AS IN_count FROM considerations,recepts,insurances WHERE considerations.CO_insu=insurances.IN_ID AND considerations.RE_ID=recepts.RE_ID AND len(IN_insurance)=8 AND left(recepts.RE_ID,6)='" & Replace(Schoice_month, "'", "''") & "' GROUP BY left(IN_insurance,2) ORDER BY COUNT(CO_insu) DESC"
        MDR = MyCmd.ExecuteReader()
        If MDR.HasRows Then
            While MDR.Read()
                noCO0.Items.Add(Usefle.StrCheck(MDR.Item("IN_insu")))
            End While
        End If
        If Not MDR.IsClosed Then MDR.Close()

        ' Six-character insurer numbers are listed whole. The reader is closed above before this
        ' second query reuses the same command.
        MyCmd.CommandText = "SELECT DISTINCT IN_insurance,COUNT(CO_insu) AS IN_count FROM considerations,recepts,insurances WHERE considerations.CO_insu=insurances.IN_ID AND considerations.RE_ID=recepts.RE_ID AND len(IN_insurance)=6 AND left(recepts.RE_ID,6)='" & Replace(Schoice_month, "'", "''") & "' GROUP BY IN_insurance ORDER BY COUNT(CO_insu) DESC"
        MDR = MyCmd.ExecuteReader()
        If MDR.HasRows Then
            While MDR.Read()
                noCO0.Items.Add(Usefle.StrCheck(MDR.Item("IN_insurance")))
            End While
        End If
        If Not MDR.IsClosed Then MDR.Close()

        If Not MyCmd Is Nothing Then MyCmd.Dispose()

    End Sub

    ''' <summary>
    ''' Fixed two-digit codes for the first and second public-expense filters, each list led by a
    ''' blank item. Mainte1_Yomi matches them against the start of PU_No.
    ''' </summary>
    Private Sub ComboK_maintiSet()

        noCO1.Items.Clear()
        noCO1.Items.Add("")
        noCO1.Items.Add("10")
        noCO1.Items.Add("12")
        noCO1.Items.Add("13")
        noCO1.Items.Add("14")
        noCO1.Items.Add("15")
        noCO1.Items.Add("16")
        noCO1.Items.Add("18")
        noCO1.Items.Add("19")
        noCO1.Items.Add("21")
        noCO1.Items.Add("52")
        noCO1.Items.Add("53")

        noCO2.Items.Clear()
        noCO2.Items.Add("")
        noCO2.Items.Add("10")
        noCO2.Items.Add("12")
        noCO2.Items.Add("13")
        noCO2.Items.Add("14")
        noCO2.Items.Add("15")
        noCO2.Items.Add("16")
        noCO2.Items.Add("18")
        noCO2.Items.Add("19")
        noCO2.Items.Add("21")
        noCO2.Items.Add("52")
        noCO2.Items.Add("53")

    End Sub

    ''' <summary>
    ''' Returns a SELECT of receipt ID, patient and hospital for layout 1 or 2, or "" when all three
    ''' filter combos are blank. Only the first non-empty combo is used, in the order noCO0, noCO1,
    ''' noCO2.
    ''' </summary>
    Private Function Mainte1_Yomi() As String

        Dim Sreturn As String = ""
        Dim Scmd As String
        Dim Shcmd As String

        Scmd = ""

        ' The insurer filter matches by prefix of the selected length and only on numbers longer
        ' than four characters. For example, "06" matches every six- or eight-character number
        ' that starts with "06", and a six-character item matches only itself.
        If Len(noCO0.Text) > 0 Then
            ' For "01", every four-character insurer number is also included, whatever it starts
            ' with. The parentheses keep the OR inside one condition before the month test.
            If noCO0.Text = "01" Then
                Scmd = "(len(IN_insurance)=4 OR len(IN_insurance)>4 AND left(IN_insurance," & Len(noCO0.Text) & ")='" & Replace(noCO0.Text, "'", "''") & "') AND "
            Else
                Scmd = "len(IN_insurance)>4 AND left(IN_insurance," & Len(noCO0.Text) & ")='" & Replace(noCO0.Text, "'", "''") & "' AND "
            End If

            Shcmd = "SELECT DISTINCTROW recepts.RE_ID,IC_customer,HO_medical "
            Shcmd = Shcmd & "FROM considerations,insu_custs,hospitals,recepts,insurances "
            Shcmd = Shcmd & "WHERE considerations.RE_ID=recepts.RE_ID AND considerations.HO_telID=hospitals.HO_telID "
            Shcmd = Shcmd & "AND considerations.IC_custTelID=insu_custs.IC_custTelID "
            Shcmd = Shcmd & "AND considerations.CO_insu=insurances.IN_ID AND " & Scmd & "left(recepts.RE_ID,6)='" & Replace(Schoice_month, "'", "''") & "' ORDER BY IN_insurance ASC"
            Sreturn = Shcmd

        ElseIf Len(noCO1.Text) > 0 Then
            ' noCO1 filters through kouhi1s, the first public expense, and noCO2 below uses
            ' kouhi2s, the second. Both match on the start of PU_No and sort by it.
            Scmd = "left(PU_No," & Len(noCO1.Text) & ")='" & Replace(noCO1.Text, "'", "''") & "' AND "

            Shcmd = "SELECT DISTINCTROW recepts.RE_ID,IC_customer,HO_medical "
            Shcmd = Shcmd & "FROM considerations,insu_custs,hospitals,recepts,kouhi1s,publics "
            Shcmd = Shcmd & "WHERE considerations.RE_ID=recepts.RE_ID AND considerations.HO_telID=hospitals.HO_telID "
            Shcmd = Shcmd & "AND considerations.IC_custTelID=insu_custs.IC_custTelID "
            Shcmd = Shcmd & "AND considerations.CO_ID=kouhi1s.CO_ID AND kouhi1s.PU_ID= publics.PU_ID AND " & Scmd & "left(recepts.RE_ID,6)='" & Replace(Schoice_month, "'", "''") & "' ORDER BY PU_No ASC"
            Sreturn = Shcmd
        ElseIf Len(noCO2.Text) > 0 Then
            Scmd = "left(PU_No," & Len(noCO2.Text) & ")='" & Replace(noCO2.Text, "'", "''") & "' AND "

            Shcmd = "SELECT DISTINCTROW recepts.RE_ID,IC_customer,HO_medical "
            Shcmd = Shcmd & "FROM considerations,insu_custs,hospitals,recepts,kouhi2s,publics "
            Shcmd = Shcmd & "WHERE considerations.RE_ID=recepts.RE_ID AND considerations.HO_telID=hospitals.HO_telID "
            Shcmd = Shcmd & "AND considerations.IC_custTelID=insu_custs.IC_custTelID "
            Shcmd = Shcmd & "AND considerations.CO_ID=kouhi2s.CO_ID AND kouhi2s.PU_ID= publics.PU_ID AND " & Scmd & "left(recepts.RE_ID,6)='" & Replace(Schoice_month, "'", "''") & "' ORDER BY PU_No ASC"
            Sreturn = Shcmd
        End If

        Return Sreturn

    End Function

    ''' <summary>
    ''' Returns a SELECT for layout 3, or "" when no kasanCO item is selected.
    ''' </summary>
    Private Function Mainte2_Yomi() As String

        Dim Sreturn As String = ""
        Dim Shcmd As String

        If Len(kasanCO.Text) > 0 AndAlso kasanCO.SelectedIndex >= 0 Then
            ' kasanCO items are DictionaryEntry objects. Their Value is the text searched for.
            Dim item As DictionaryEntry = CType(kasanCO.Items.Item(kasanCO.SelectedIndex), DictionaryEntry)
            Shcmd = "SELECT DISTINCTROW recepts.RE_ID,IC_customer,HO_medical "
            Shcmd = Shcmd & "FROM considerations,insu_custs,hospitals,recepts "
            Shcmd = Shcmd & "WHERE considerations.RE_ID=recepts.RE_ID AND considerations.HO_telID=hospitals.HO_telID "
            Shcmd = Shcmd & "AND considerations.IC_custTelID=insu_custs.IC_custTelID "
            ' A nonzero instr result counts as true in the WHERE, so a receipt qualifies when any
            ' of its considerations rows has CO_add containing the selected value.
            Shcmd = Shcmd & "AND instr(CO_add,'" & Replace(CStr(item.Value), "'", "''") & "') AND left(recepts.RE_ID,6)='" & Replace(Schoice_month, "'", "''") & "' ORDER BY IC_furigana ASC"
            Sreturn = Shcmd
        End If

        Return Sreturn

    End Function

    ''' <summary>
    ''' Builds the fifteen-column layout-1 grid for the query in Scmd and stores the matching record
    ''' IDs in Lid. The query runs twice: first to count rows for sizing Lid and the grid, then to
    ''' fill them. When the query finds nothing, a message is shown and the grid stays cleared.
    ''' </summary>
    Private Sub FG_mainte1_GRIDSHOW(ByRef yr_fm1gCON As OleDbConnection, ByVal Scmd As String)

        Dim Ichk As Integer
        Dim Irow As Integer
        Dim Imax As Integer = 0
        Dim MyCmd As OleDbCommand = New OleDbCommand()
        Dim MDR(2) As OleDbDataReader
        Dim MyCmd_A As OleDbCommand
        Dim MDR_A() As OleDbDataReader = New OleDbDataReader(2) {}

        ' Resetting the click state before cells are filled makes each CellValueChanged raised by
        ' the fill return at once.
        Iclick_col = 0
        Iclick_row = 0
        Stext = ""

        With mainteDGV
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            MyCmd.Connection = yr_fm1gCON
            MyCmd.CommandText = Scmd
            MDR(0) = MyCmd.ExecuteReader()

            If MDR(0).HasRows Then
                While MDR(0).Read()
                    Imax = Imax + 1
                End While
            Else
                MsgBox("表示するデータは見つかりませんでした。")
                If Not MDR(0).IsClosed Then MDR(0).Close()
                Exit Sub
            End If
            If Not MDR(0).IsClosed Then MDR(0).Close()

            ' Hiding the grid while it is filled avoids repainting after every cell assignment.
            .Visible = False

            ' Lid is resized to 3 by the row count. For example, 25 receipts give Lid(2, 24).
            Erase Lid
            ReDim Lid(2, Imax - 1)

            ' Widths are fractions of the grid width that add up to 117/120, for example 9.5 + 10
            ' + 17.5 for the first three columns.
            .ColumnCount = 15
            .RowCount = Imax
            .Columns(0).Width = .Width * 9.5 / 120
            .Columns(1).Width = .Width * 10 / 120
            .Columns(2).Width = .Width * 17.5 / 120
            .Columns(3).Width = .Width * 8 / 120
            .Columns(4).Width = .Width * 7 / 120
            .Columns(5).Width = .Width * 8 / 120
            .Columns(6).Width = .Width * 8 / 120
            .Columns(7).Width = .Width * 8 / 120
            .Columns(8).Width = .Width * 3 / 120
            .Columns(9).Width = .Width * 8 / 120
            .Columns(10).Width = .Width * 8 / 120
            .Columns(11).Width = .Width * 3 / 120
            .Columns(12).Width = .Width * 8 / 120
            .Columns(13).Width = .Width * 8 / 120
            .Columns(14).Width = .Width * 3 / 120

            ' The rate columns 8, 11 and 14 are right-aligned; all the others are left-aligned.
            For Ichk = 0 To 14
                Select Case Ichk
                    Case 8, 11, 14
                        .Columns(Ichk).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 9, 10, 12, 13
                        .Columns(Ichk).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case Else
                        .Columns(Ichk).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Next

            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "患者名"
            .Columns(2).HeaderText = "医療機関名"
            .Columns(3).HeaderText = "保険者番号"
            .Columns(4).HeaderText = "記号"
            .Columns(5).HeaderText = "番号"
            .Columns(6).HeaderText = "交付年月日"
            .Columns(7).HeaderText = "有効期限"
            .Columns(8).HeaderText = "負"
            .Columns(9).HeaderText = "公費①番号"
            .Columns(10).HeaderText = "受給者"
            .Columns(11).HeaderText = "負"
            .Columns(12).HeaderText = "公費②番号"
            .Columns(13).HeaderText = "受給者"
            .Columns(14).HeaderText = "負"

            ' Columns 0 to 2 come from the receipt query and cannot be edited, which matches the
            ' column-below-3 checks in the click and change handlers.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True

            Irow = 0

            MyCmd_A = New OleDbCommand()
            MyCmd_A.Connection = yr_fm1gCON

            ' Second pass over the same query, now filling rows. MyCmd_A runs three lookups per
            ' receipt while this reader stays open.
            MDR(0) = MyCmd.ExecuteReader()

            If MDR(0).HasRows Then
                While MDR(0).Read()
                    mainteDGV(0, Irow).Value = MDR(0).Item("RE_ID")
                    mainteDGV(1, Irow).Value = MDR(0).Item("IC_customer")
                    mainteDGV(2, Irow).Value = MDR(0).Item("HO_medical")

                    ' Insurance lookup for this receipt. If several rows match, each one
                    ' overwrites the row, so the last one read is what the grid and Lid(0,row)
                    ' keep.
                    MyCmd_A.CommandText = "SELECT insurances.IN_ID,IN_insurance,IN_kigou,IN_bangou,IN_koufu_date,IN_yuukou_date,IN_rate FROM considerations,recepts,insurances WHERE considerations.RE_ID=recepts.RE_ID AND considerations.CO_insu=insurances.IN_ID AND considerations.RE_ID='" & Replace(CStr(MDR(0).Item("RE_ID")), "'", "''") & "'"

                    MDR_A(0) = MyCmd_A.ExecuteReader()
                    If MDR_A(0).HasRows Then
                        While MDR_A(0).Read()
                            ' ValCheck gives the value used as the ID, and Convert.ToInt32 stores
                            ' it in Lid for the UPDATE in CellValueChanged.
                            Lid(0, Irow) = Convert.ToInt32(Usefle.ValCheck(MDR_A(0).Item("IN_ID")))
                            mainteDGV(3, Irow).Value = Usefle.StrCheck(MDR_A(0).Item("IN_insurance"))
                            mainteDGV(4, Irow).Value = Usefle.StrCheck(MDR_A(0).Item("IN_kigou"))
                            mainteDGV(5, Irow).Value = Usefle.StrCheck(MDR_A(0).Item("IN_bangou"))
                            mainteDGV(6, Irow).Value = Usefle.StrCheck(MDR_A(0).Item("IN_koufu_date"))
                            mainteDGV(7, Irow).Value = Usefle.StrCheck(MDR_A(0).Item("IN_yuukou_date"))
                            mainteDGV(8, Irow).Value = Usefle.ValCheck(MDR_A(0).Item("IN_rate"))
                        End While
                    End If
                    If Not MDR_A(0).IsClosed Then MDR_A(0).Close()

                    ' First public expense via kouhi1s. Its ID goes into Lid(1,row) and the fields
                    ' into columns 9 to 11.
                    MyCmd_A.CommandText = "SELECT publics.PU_ID,PU_No,PU_bangou,PU_rate FROM considerations,recepts,kouhi1s,publics WHERE considerations.RE_ID=recepts.RE_ID AND considerations.CO_ID=kouhi1s.CO_ID AND kouhi1s.PU_ID= publics.PU_ID AND considerations.RE_ID='" & Replace(CStr(MDR(0).Item("RE_ID")), "'", "''") & "'"

                    MDR_A(1) = MyCmd_A.ExecuteReader()
                    If MDR_A(1).HasRows Then
                        While MDR_A(1).Read()
                            Lid(1, Irow) = Convert.ToInt32(Usefle.ValCheck(MDR_A(1).Item("PU_ID")))
                            mainteDGV(9, Irow).Value = Usefle.StrCheck(MDR_A(1).Item("PU_No"))
                            mainteDGV(10, Irow).Value = Usefle.StrCheck(MDR_A(1).Item("PU_bangou"))
                            mainteDGV(11, Irow).Value = Usefle.ValCheck(MDR_A(1).Item("PU_rate"))
                        End While
                    End If
                    If Not MDR_A(1).IsClosed Then MDR_A(1).Close()

                    ' Second public expense via kouhi2s. Its ID goes into Lid(2,row) and the
                    ' fields into columns 12 to 14.
                    MyCmd_A.CommandText = "SELECT publics.PU_ID,PU_No,PU_bangou,PU_rate FROM considerations,recepts,kouhi2s,publics WHERE considerations.RE_ID=recepts.RE_ID AND considerations.CO_ID=kouhi2s.CO_ID AND kouhi2s.PU_ID= publics.PU_ID AND considerations.RE_ID='" & Replace(CStr(MDR(0).Item("RE_ID")), "'", "''") & "'"

                    MDR_A(2) = MyCmd_A.ExecuteReader()
                    If MDR_A(2).HasRows Then
                        While MDR_A(2).Read()
                            Lid(2, Irow) = Convert.ToInt32(Usefle.ValCheck(MDR_A(2).Item("PU_ID")))
                            mainteDGV(12, Irow).Value = Usefle.StrCheck(MDR_A(2).Item("PU_No"))
                            mainteDGV(13, Irow).Value = Usefle.StrCheck(MDR_A(2).Item("PU_bangou"))
                            mainteDGV(14, Irow).Value = Usefle.ValCheck(MDR_A(2).Item("PU_rate"))
                        End While
                    End If
                    If Not MDR_A(2).IsClosed Then MDR_A(2).Close()

                    Irow += 1
                End While
            End If
            If Not MDR(0).IsClosed Then MDR(0).Close()

            If Not MyCmd Is Nothing Then MyCmd.Dispose()
            If Not MyCmd_A Is Nothing Then MyCmd_A.Dispose()

            ' Trims the grid to the rows actually filled in the second pass.
            .RowCount = Irow

            ' Pale green marks the three read-only columns.
            For Irow = 0 To .RowCount - 1
                mainteDGV(0, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(1, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(2, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
            Next

            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Returns a SELECT for layout 4, or "" when no kasanCO item is selected. It matches the
    ''' selected value inside CR_add of cons_regis rather than CO_add.
    ''' </summary>
    Private Function Mainte3_Yomi() As String

        Dim Sreturn As String = ""
        Dim Shcmd As String


        If Len(kasanCO.Text) > 0 AndAlso kasanCO.SelectedIndex >= 0 Then
            Dim item As DictionaryEntry = CType(kasanCO.Items.Item(kasanCO.SelectedIndex), DictionaryEntry)
            Shcmd = "SELECT DISTINCTROW recepts.RE_ID,IC_customer,HO_medical "
            Shcmd = Shcmd & "FROM considerations,cons_regis,insu_custs,hospitals,recepts "
            Shcmd = Shcmd & "WHERE considerations.RE_ID=recepts.RE_ID AND considerations.HO_telID=hospitals.HO_telID "
            Shcmd = Shcmd & "AND considerations.IC_custTelID=insu_custs.IC_custTelID "
            ' cons_regis is joined on CO_ID, so a receipt qualifies when any of its registered
            ' rows contains the value.
            Shcmd = Shcmd & "AND considerations.CO_ID=cons_regis.CO_ID AND instr(CR_add,'" & Replace(CStr(item.Value), "'", "''") & "') AND left(recepts.RE_ID,6)='" & Replace(Schoice_month, "'", "''") & "' ORDER BY IC_furigana ASC"
            Sreturn = Shcmd
        End If

        Return Sreturn

    End Function

    ''' <summary>
    ''' Repaints the whole form after each size change.
    ''' </summary>
    Private Sub ReseMainteF_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Builds the four-column layout-2 grid from the query in Scmd, with the receipt's tekiyou text
    ''' in column 3. Like layout 1, it runs the query once to count and again to fill, and leaves
    ''' the grid cleared with a message when nothing is found.
    ''' </summary>
    Private Sub FG_mainte2_GRIDSHOW(ByRef yr_fm2gCON As OleDbConnection, ByVal Scmd As String)

        Dim Irow As Integer
        Dim Imax As Integer = 0
        Dim Sbuff As String
        Dim Sopt As String
        Dim Sotmp As String
        Dim MyCmd As OleDbCommand = New OleDbCommand()
        Dim MDR As OleDbDataReader
        Dim MyCmd_A As OleDbCommand
        Dim MDR_A As OleDbDataReader

        With mainteDGV
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = True
            MyCmd.Connection = yr_fm2gCON
            MyCmd.CommandText = Scmd
            MDR = MyCmd.ExecuteReader()

            If MDR.HasRows Then
                While MDR.Read()
                    Imax = Imax + 1
                End While
            Else
                MsgBox("表示するデータは見つかりませんでした。")
                If Not MDR.IsClosed Then MDR.Close()
                Exit Sub
            End If
            If Not MDR.IsClosed Then MDR.Close()

            .Visible = False

            ' The widths add up to 117/120 of the grid width, with 80/120 for the tekiyou column.
            .ColumnCount = 4
            .RowCount = Imax
            .Columns(0).Width = .Width * 9.5 / 120
            .Columns(1).Width = .Width * 10 / 120
            .Columns(2).Width = .Width * 17.5 / 120
            .Columns(3).Width = .Width * 80 / 120

            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "患者名"
            .Columns(2).HeaderText = "医療機関名"
            .Columns(3).HeaderText = "摘要"

            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True

            ' Wrapping lets the one-per-line tekiyou entries show on several lines.
            .Columns(3).DefaultCellStyle.WrapMode = DataGridViewTriState.True

            Irow = 0

            MyCmd_A = New OleDbCommand()
            MyCmd_A.Connection = yr_fm2gCON

            MDR = MyCmd.ExecuteReader()

            If MDR.HasRows Then
                While MDR.Read()
                    mainteDGV(0, Irow).Value = MDR.Item("RE_ID")
                    mainteDGV(1, Irow).Value = MDR.Item("IC_customer")
                    mainteDGV(2, Irow).Value = MDR.Item("HO_medical")

                    ' RE_tekiyou is read for the receipt in the current row.
                    MyCmd_A.CommandText = "SELECT RE_tekiyou FROM recepts WHERE RE_ID='" & Replace(CStr(MDR.Item("RE_ID")), "'", "''") & "'"
                    MDR_A = MyCmd_A.ExecuteReader()
                    If MDR_A.HasRows Then
                        While MDR_A.Read()
                            Sopt = ""
                            Sbuff = StrCheck(MDR_A.Item("RE_tekiyou"))
                            ' Takes the part of the remaining text before a comma and passes it to
                            ' ReseB.AcquTekiyouRese, adding a line break after each result. The
                            ' loop stops once RightStr leaves an empty remainder.
                            While Sbuff <> ""
                                Sotmp = LeftStrS(Sbuff, ",")
                                Sbuff = RightStr(Sbuff, ",")
                                Sopt = Sopt & ReseB.AcquTekiyouRese(Sotmp) & vbCrLf
                            End While
                            mainteDGV(3, Irow).Value = Sopt
                        End While
                    End If
                    If Not MDR_A.IsClosed Then MDR_A.Close()

                    ' Each row is set to 10/120 of the grid height so several tekiyou lines fit.
                    .Rows(Irow).Height = .Height * 10 / 120
                    Irow += 1
                End While
            End If
            If Not MDR.IsClosed Then MDR.Close()

            If Not MyCmd_A Is Nothing Then MyCmd_A.Dispose()
            If Not MyCmd Is Nothing Then MyCmd.Dispose()

            ' Columns 0 to 2 get the read-only pale green and left alignment. Tekiyou text starts
            ' at the top of its cell.
            For Irow = 0 To .RowCount - 1
                mainteDGV(0, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(0, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                mainteDGV(1, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(1, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                mainteDGV(2, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(2, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                mainteDGV(3, Irow).Style.Alignment = DataGridViewContentAlignment.TopLeft
            Next

            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Builds the five-column grid for layouts 3 and 4. Iflug 1 lists CO_add entries from
    ''' considerations and 2 lists CR_add entries from cons_regis, both filtered by the selected
    ''' kasanCO value. Column 4 holds the tekiyou text built as in layout 2. It counts first and
    ''' fills second, as the other builders do.
    ''' </summary>
    Private Sub FG_mainte3_GRIDSHOW(ByRef yr_fm3gCON As OleDbConnection, ByVal Scmd As String, ByVal Iflug As Integer)

        Dim item2 As DictionaryEntry
        Dim Irow As Integer
        Dim Imax As Integer = 0
        Dim Sopt1 As String
        Dim Sbuff As String
        Dim Sopt2 As String
        Dim Sotmp As String
        Dim MyCmd As OleDbCommand = New OleDbCommand()
        Dim MDR As OleDbDataReader
        Dim MyCmd_A As OleDbCommand
        Dim MDR_A As OleDbDataReader


        With mainteDGV
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = True
            MyCmd.Connection = yr_fm3gCON
            MyCmd.CommandText = Scmd
            MDR = MyCmd.ExecuteReader()

            If MDR.HasRows Then
                While MDR.Read()
                    Imax = Imax + 1
                End While
            Else
                MsgBox("表示するデータは見つかりませんでした。")
                If Not MDR.IsClosed Then MDR.Close()
                Exit Sub
            End If
            If Not MDR.IsClosed Then MDR.Close()

            .Visible = False

            ' The widths add up to 117/120: 9.5, 10, 17.5, then 30 for the additions and 50 for
            ' the tekiyou.
            .ColumnCount = 5
            .RowCount = Imax
            .Columns(0).Width = .Width * 9.5 / 120
            .Columns(1).Width = .Width * 10 / 120
            .Columns(2).Width = .Width * 17.5 / 120
            .Columns(3).Width = .Width * 30 / 120
            .Columns(4).Width = .Width * 50 / 120

            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "患者名"
            .Columns(2).HeaderText = "医療機関名"
            .Columns(3).HeaderText = "管理・加算"
            .Columns(4).HeaderText = "摘要"

            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            ' The addition list in column 3 is read-only, and only the tekiyou column 4 is left
            ' editable.
            .Columns(3).ReadOnly = True

            .Columns(3).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Columns(4).DefaultCellStyle.WrapMode = DataGridViewTriState.True

            Irow = 0

            MyCmd_A = New OleDbCommand()
            MyCmd_A.Connection = yr_fm3gCON

            MDR = MyCmd.ExecuteReader()

            If MDR.HasRows Then
                While MDR.Read()
                    mainteDGV(0, Irow).Value = MDR.Item("RE_ID")
                    mainteDGV(1, Irow).Value = MDR.Item("IC_customer")
                    mainteDGV(2, Irow).Value = MDR.Item("HO_medical")

                    ' The selected kasanCO item is read on every row. Mainte2_Yomi and
                    ' Mainte3_Yomi already required SelectedIndex to be 0 or more before this was
                    ' called.
                    If Iflug = 1 Then
                        Dim item As DictionaryEntry = CType(kasanCO.Items.Item(kasanCO.SelectedIndex), DictionaryEntry)
                        item2 = item
                        ' Distinct consultation dates and CO_add values for this receipt that
                        ' contain the selected value, oldest date first.
                        MyCmd_A.CommandText = "SELECT DISTINCT CO_consdate,CO_add FROM considerations WHERE RE_ID='" & Replace(CStr(MDR.Item("RE_ID")), "'", "''") & "' AND instr(CO_add,'" & Replace(CStr(item2.Value), "'", "''") & "') ORDER BY CO_consdate ASC"
                        Sopt1 = ""
                        MDR_A = MyCmd_A.ExecuteReader()
                        If MDR_A.HasRows Then
                            While MDR_A.Read()
                                ' Each line is the last two characters of the consultation date
                                ' plus 日, an ideographic space (U+3000) and the converted addition
                                ' text. For example, a date ending in "15" gives a line starting
                                ' "15日".
                                Sopt1 = Sopt1 & Strings.Right(StrCheck(MDR_A.Item("CO_consdate")), 2) & "日" & ChrW(12288) & InsuB.ConvKanriReseInsu(StrCheck(MDR_A.Item("CO_add")), True) & vbCrLf
                            End While
                        End If
                        If Not MDR_A.IsClosed Then MDR_A.Close()
                        mainteDGV(3, Irow).Value = Sopt1
                    Else
                        ' Same listing taken from CR_add of cons_regis, joined to considerations
                        ' on CO_ID.
                        Dim item As DictionaryEntry = CType(kasanCO.Items.Item(kasanCO.SelectedIndex), DictionaryEntry)
                        item2 = item
                        MyCmd_A.CommandText = "SELECT DISTINCT CO_consdate,CR_add FROM considerations,cons_regis WHERE considerations.CO_ID=cons_regis.CO_ID AND instr(CR_add,'" & Replace(CStr(item2.Value), "'", "''") & "') AND RE_ID='" & Replace(CStr(MDR.Item("RE_ID")), "'", "''") & "' ORDER BY CO_consdate ASC"
                        Sopt1 = ""
                        MDR_A = MyCmd_A.ExecuteReader()
                        If MDR_A.HasRows Then
                            While MDR_A.Read()
                                Sopt1 = Sopt1 & Strings.Right(StrCheck(MDR_A.Item("CO_consdate")), 2) & "日" & ChrW(12288) & InsuB.ConvKanriReseInsu(StrCheck(MDR_A.Item("CR_add")), True) & vbCrLf
                            End While
                        End If
                        If Not MDR_A.IsClosed Then MDR_A.Close()
                        mainteDGV(3, Irow).Value = Sopt1
                    End If

                    ' The tekiyou column is built exactly as in FG_mainte2_GRIDSHOW.
                    MyCmd_A.CommandText = "SELECT RE_tekiyou FROM recepts WHERE RE_ID='" & Replace(CStr(MDR.Item("RE_ID")), "'", "''") & "'"
                    MDR_A = MyCmd_A.ExecuteReader()
                    If MDR_A.HasRows Then
                        While MDR_A.Read()
                            Sopt2 = ""
                            Sbuff = StrCheck(MDR_A.Item("RE_tekiyou"))
                            While Sbuff <> ""
                                Sotmp = LeftStrS(Sbuff, ",")
                                Sbuff = RightStr(Sbuff, ",")
                                Sopt2 = Sopt2 & ReseB.AcquTekiyouRese(Sotmp) & vbCrLf
                            End While
                            mainteDGV(4, Irow).Value = Sopt2
                        End While
                    End If
                    If Not MDR_A.IsClosed Then MDR_A.Close()

                    .Rows(Irow).Height = .Height * 10 / 120
                    Irow += 1
                End While
            End If
            If Not MDR.IsClosed Then MDR.Close()

            If Not MyCmd Is Nothing Then MyCmd.Dispose()
            If Not MyCmd_A Is Nothing Then MyCmd_A.Dispose()

            ' Column 3 also gets pale green because it is read-only here, and both text columns
            ' align to the top.
            For Irow = 0 To .RowCount - 1
                mainteDGV(0, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(0, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                mainteDGV(1, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(1, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                mainteDGV(2, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(2, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                mainteDGV(3, Irow).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                mainteDGV(3, Irow).Style.Alignment = DataGridViewContentAlignment.TopLeft
                mainteDGV(4, Irow).Style.Alignment = DataGridViewContentAlignment.TopLeft
            Next

            .Visible = True
        End With
    End Sub

End Class
