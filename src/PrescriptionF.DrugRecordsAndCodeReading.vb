' Moves prescription drug data between the consultation grid, the main form and the database, and
' converts dosage text and form codes to and from the radio buttons of the prescription form.
' DrugSyori walks consDGV group by group. It pushes each drug row into mainF's input controls and
' calls mainF's own event handlers, so each entry is registered as if it were typed, then redraws
' mainF.prepareDGV. PubSyori merges the patient's stored public-expense slots with entries from
' Sinsu_data and writes the result back. The Read* helpers work both ways: given text they set the
' buttons and return a code, and given an empty string they read the current buttons.
Imports System
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Imports System.Windows.Forms.DataGridView

Partial Public Class PrescriptionF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows of consDGV form groups: right-aligned numeric rows in column 0 are drugs, and the next
    ''' left-aligned numeric row closes the group. The closing row's column 0 is a 1-based index
    ''' into InsuDataB.Spres_zai, and its columns 2 to 4 supply cons_dr_youhouT, cons_dr_bunT and
    ''' cons_dr_suuT. For example, with drug rows 0 to 2 and a closing row 3, RcvDrug(0) is read
    ''' from row 0 and rows 0 to 2 are replayed at Ikaisu 3. Returns True on completion; after an
    ''' error it returns the default False.
    ''' </summary>
    Private Function DrugSyori(ByRef yr_dsyCON As OleDbConnection, ByRef dr_dsyCON As OleDbConnection, ByRef st_dsyCON As OleDbConnection) As Boolean
        Dim Berr As Boolean
        Dim Bret As Boolean
        Dim Ikaisu As Integer
        Dim myReader As OleDbDataReader = Nothing
        ' First row of the group currently being collected.
        Dim zaiko_suu As Integer
        Dim RcvDrug(6) As String
        Dim As_row As Integer
        Dim total_row As Integer
        Dim infut As Integer
        Dim datagrid As DataGridView

        On Error GoTo ErrorHandler
        '**** INI書込み抑止 ****
        If Bmsgbox = True Then
            ' Berr remembers that Bmsgbox was on, so both the normal exit and the error handler
            ' turn it back on.
            Berr = True
            Bmsgbox = False
        End If

        datagrid = consDGV
        zaiko_suu = 0

        Bret = True
        ' Computed once from the insurance and first public-expense numbers and reused for every
        ' drug row.
        infut = InsuB.KouhiAgedInsu(insuNoT.Text, pub1NoT.Text)

        progressF.Show()
        ' The indicator starts one full baseP width to the left and slides right as rows are
        ' processed.
        progressF.indicateP.Left = 0 - progressF.baseP.Width
        total_row = datagrid.RowCount - 1

        For Ikaisu = 0 To datagrid.RowCount - 1
            '**** 薬剤 ****
            If Bret = True Then
                ' Bret is True only at the start of a group, so the form name is read once per
                ' group from the text after "|" in column 1 of the group's first row.
                RcvDrug(0) = Trim(Usefle.RightStrS(Trim(datagrid.Item(1, zaiko_suu).Value), "|"))
                Bret = False
            End If
            If datagrid.Item(0, Ikaisu).Style.Alignment = DataGridViewContentAlignment.MiddleLeft And IsNumeric(datagrid.Item(0, Ikaisu).Value) = True Then
                ' A numeric stored value becomes the prescription ID for the current IpresNo
                ' directly; otherwise the stored text is passed to AcquDHDsDataInOut with the
                ' hospital and department names and that ID slot.
                If IsNumeric(InsuDataB.Spres_zai(3, 2, Val(datagrid.Item(0, Ikaisu).Value) - 1)) = True Then
                    InsuDataB.Ldhd_pres_ID(InsuDataB.IpresNo) = CInt(Val(InsuDataB.Spres_zai(3, 2, Val(datagrid.Item(0, Ikaisu).Value) - 1)))
                Else
                    '**** データベース検索 ****
                    DBin_outB.AcquDHDsDataInOut(yr_dsyCON, myReader, InsuDataB.Ldhd_pres_ID(InsuDataB.IpresNo), False, Trim(InsuDataB.Spres_zai(3, 2, Val(datagrid.Item(0, Ikaisu).Value) - 1)), Trim(hospNameCO.Text), Trim(depaKamokuCO.Text), 0, 1, 0)
                End If

                RcvDrug(1) = Trim(datagrid.Item(2, Ikaisu).Value)
                RcvDrug(2) = Trim(datagrid.Item(3, Ikaisu).Value)
                RcvDrug(3) = Trim(datagrid.Item(4, Ikaisu).Value)

                ' Replays the rows from the group start up to the row before the closing row, and
                ' among them only right-aligned numeric rows.
                For As_row = zaiko_suu To Ikaisu - 1
                    If datagrid.Item(0, As_row).Style.Alignment = DataGridViewContentAlignment.MiddleRight And IsNumeric(datagrid.Item(0, As_row).Value) = True Then
                        ' Column 6 is converted by ConvFutanKubunInsu with the insurance and
                        ' public numbers, and the result is mirrored onto mainF's futanCH0 to
                        ' futanCH4.
                        RcvDrug(4) = InsuB.ConvFutanKubunInsu(Trim(datagrid.Item(6, As_row).Value), infut, Sinsu_data(3), Sinsu_data(6), "", "", infut, DBin_outB.SpubS1_No, DBin_outB.SpubS2_No, DBin_outB.SpubS3_No, DBin_outB.SpubS4_No)
                        InsuB.FutanKuBox4Insu(mainF.futanCH0, mainF.futanCH1, mainF.futanCH2, mainF.futanCH3, mainF.futanCH4, RcvDrug(4), infut)

                        RcvDrug(5) = Trim(datagrid.Item(2, As_row).Value)
                        ' A name like "A_(B)" is split: "A" goes into the drug combo, and the text
                        ' between "_(" and ")" is converted into Sprescrip_syohou. Names without
                        ' "_" clear that value, so an earlier row's value does not carry over.
                        If InStr(RcvDrug(5), "_") > 0 Then
                            mainF.cons_drugCO0.Text = Usefle.LeftStrS(RcvDrug(5), "_")
                            InsuDataB.Sprescrip_syohou = InsuB.ConvGeneralInsu(dr_dsyCON, Usefle.LeftStrS(Usefle.RightStr(RcvDrug(5), "_("), ")"), 0, False)
                        Else
                            mainF.cons_drugCO0.Text = RcvDrug(5)
                            InsuDataB.Sprescrip_syohou = ""
                        End If
                        ' Called directly so mainF loads the chosen drug before the dependent
                        ' fields below are filled.
                        mainF.cons_drugCO_SelectionChangeCommitted(mainF.cons_drugCO0, New System.EventArgs())

                        mainF.cons_dr_zaiCO.Text = RcvDrug(0)
                        mainF.cons_dr_youhouT.Text = RcvDrug(1)
                        mainF.cons_dr_bunT.Text = CStr(Val(RcvDrug(2)))
                        mainF.cons_dr_suuT.Text = CStr(Val(RcvDrug(3)))
                        ' The amount comes from column 3 of the drug row itself, while division
                        ' and count come from the closing row.
                        RcvDrug(6) = Trim(datagrid.Item(3, As_row).Value)
                        mainF.cons_dr_ryouT.Text = CStr(Val(RcvDrug(6)))
                        ' Bcons_dr_ryouT is set only for the duration of the simulated Enter key
                        ' press in cons_dr_ryouT.
                        Bcons_dr_ryouT = True
                        mainF.cons_dr_ryouT_KeyPress(Nothing, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
                        Bcons_dr_ryouT = False
                    End If
                Next As_row
                ' The next group starts after the closing row, and Bret makes the next iteration
                ' read that group's form name.
                zaiko_suu = Ikaisu + 1
                Bret = True
            End If

            ' Example: with baseP 200 wide and total_row 4, row 2 places the indicator at -200 +
            ' 200*2/4 = -100; the last row brings it to 0.
            progressF.indicateP.Left = (0 - progressF.baseP.Width) + (progressF.baseP.Width * Ikaisu / total_row)

            ' Lets the progress form repaint while the loop runs.
            System.Windows.Forms.Application.DoEvents()
        Next Ikaisu

        If FormLoad("progressF") = True Then
            progressF.Close()
        End If

        datagrid = Nothing

        ' Once every group is replayed, mainF.prepareDGV is redrawn using the form and drug counts
        ' of the current prescription number.
        DataHyouziB.GridShowConsDaHy(yr_dsyCON, dr_dsyCON, st_dsyCON, Me, mainF.prepareDGV, 1, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))

        '**** INI書込み抑止解除 ****
        If Berr = True Then
            Bmsgbox = True
        End If
        Return True

ErrorHandler:
        ' The error path mirrors the normal exit: it closes the progress form, resets the cursor,
        ' reports the error text and restores Bmsgbox.
        If FormLoad("progressF") = True Then
            progressF.Close()
        End If
        Cursor.Current = Cursors.Default
        MsgBox(ErrorToString(Err.Number))
        If Berr = True Then
            Bmsgbox = True
        End If
    End Function

    ''' <summary>
    ''' Copies the hospital name, reading, telephone and address held in DBin_outB into the form's
    ''' hospital fields.
    ''' </summary>
    Private Sub HospHyouzi()
        hospNameCO.Text = DBin_outB.ShospS_name
        hospFuriT.Text = DBin_outB.ShospS_furigana
        hospTelT.Text = DBin_outB.ShospS_tel
        hospAddressT.Text = DBin_outB.ShospS_address
    End Sub

    ''' <summary>
    ''' Each of the four rows of Spub_datas is one public-expense slot, with columns 0 to 4 taking
    ''' the _No, _zyukyu, _futan, _nini and _zyou values.
    ''' </summary>
    Private Sub PubSyori(ByRef yr_psCON As OleDbConnection)
        Dim Bpuhd As Boolean
        Dim Imode As Integer
        Dim Spub_datas(3, 4) As String
        Dim Inum_array(5) As Integer

        ' Slots 1 to 3 are copied only when their number is not empty. A fourth stored slot is not
        ' copied; the user is asked to edit it on the patient data screen instead.
        If Len(DBin_outB.SpubS1_No) > 0 Then
            Spub_datas(0, 0) = DBin_outB.SpubS1_No
            Spub_datas(0, 1) = DBin_outB.SpubS1_zyukyu
            Spub_datas(0, 2) = Format(DBin_outB.IpubS1_futan, "")
            Spub_datas(0, 3) = DBin_outB.SpubS1_nini
            Spub_datas(0, 4) = Format(DBin_outB.LpubS1_zyou, "")
        End If

        If Len(DBin_outB.SpubS2_No) > 0 Then
            Spub_datas(1, 0) = DBin_outB.SpubS2_No
            Spub_datas(1, 1) = DBin_outB.SpubS2_zyukyu
            Spub_datas(1, 2) = Format(DBin_outB.IpubS2_futan, "")
            Spub_datas(1, 3) = DBin_outB.SpubS2_nini
            Spub_datas(1, 4) = Format(DBin_outB.LpubS2_zyou, "")
        End If

        If Len(DBin_outB.SpubS3_No) > 0 Then
            Spub_datas(2, 0) = DBin_outB.SpubS3_No
            Spub_datas(2, 1) = DBin_outB.SpubS3_zyukyu
            Spub_datas(2, 2) = Format(DBin_outB.IpubS3_futan, "")
            Spub_datas(2, 3) = DBin_outB.SpubS3_nini
            Spub_datas(2, 4) = Format(DBin_outB.LpubS3_zyou, "")
        End If

        If Len(DBin_outB.SpubS4_No) > 0 Then
            MsgBox("患者の公費に関するデータを「患者データ処理」画面で編集してください。")
        End If

        ' Sinsu_data(3), with (4) and (5), goes into the first empty slot unless its number
        ' already appears. This search checks slots 0 to 2, while the fill may use slot 3. If all
        ' slots are filled, nothing is added.
        Bpuhd = False
        For Imode = 0 To 2
            If Spub_datas(Imode, 0) = Sinsu_data(3) Then
                Bpuhd = True
            End If
        Next Imode
        If Bpuhd = False Then
            For Imode = 0 To 3
                If Len(Spub_datas(Imode, 0)) = 0 Then
                    Spub_datas(Imode, 0) = Sinsu_data(3)
                    Spub_datas(Imode, 1) = Sinsu_data(4)
                    Spub_datas(Imode, 2) = Sinsu_data(5)
                    Exit For
                End If
            Next Imode
        End If

        ' The same merge runs for Sinsu_data(6) with (7) and (8), this time checking all four
        ' slots. For example, with slots 0 and 1 filled and neither number present, (3) goes to
        ' slot 2 and (6) goes to slot 3.
        Bpuhd = False
        For Imode = 0 To 3
            If Spub_datas(Imode, 0) = Sinsu_data(6) Then
                Bpuhd = True
            End If
        Next Imode
        If Bpuhd = False Then
            For Imode = 0 To 3
                If Len(Spub_datas(Imode, 0)) = 0 Then
                    Spub_datas(Imode, 0) = Sinsu_data(6)
                    Spub_datas(Imode, 1) = Sinsu_data(7)
                    Spub_datas(Imode, 2) = Sinsu_data(8)
                    Exit For
                End If
            Next Imode
        End If
        ' The command uses the caller's connection for both UpdateCustPubInOut and the ID update
        ' below, and the connection is left open for the caller.
        Dim file_cmd As OleDbCommand = New OleDbCommand
        file_cmd.Connection = yr_psCON

        '**** データベース加筆 ****
        DBin_outB.UpdateCustPubInOut(file_cmd, DBin_outB.SinsuS_no, "", _
        Spub_datas(0, 0), Spub_datas(0, 1), Spub_datas(0, 2), Spub_datas(0, 3), Spub_datas(0, 4), _
        Spub_datas(1, 0), Spub_datas(1, 1), Spub_datas(1, 2), Spub_datas(1, 3), Spub_datas(1, 4), _
        Spub_datas(2, 0), Spub_datas(2, 1), Spub_datas(2, 2), Spub_datas(2, 3), Spub_datas(2, 4), _
        Spub_datas(3, 0), Spub_datas(3, 1), Spub_datas(3, 2), Spub_datas(3, 3), Spub_datas(3, 4), _
        Inum_array(1), Inum_array(2), Inum_array(3), Inum_array(4), Inum_array(5))

        ' Entries 1 to 5 of Inum_array are passed to UpdateCustPubInOut, and their values are then
        ' written to PU_1ID to PU_4ID and LO_ID of the patient row matched by telephone ID; entry
        ' 0 is not used.
        file_cmd.CommandText = "UPDATE insu_custs SET PU_1ID=" & CStr(Inum_array(1)) & _
            ",PU_2ID=" & CStr(Inum_array(2)) & ",PU_3ID=" & CStr(Inum_array(3)) & _
            ",PU_4ID=" & CStr(Inum_array(4)) & ",LO_ID=" & CStr(Inum_array(5)) & _
            " WHERE IC_custTelID=?"
        ' OleDb binds "?" placeholders by position, so the parameter name is only a label; a
        ' missing telephone value is sent as an empty string.
        file_cmd.Parameters.Clear()
        file_cmd.Parameters.AddWithValue("@IC_custTelID", If(DBin_outB.ScustS_tel, ""))

        Dim iret As Integer
        iret = file_cmd.ExecuteNonQuery()
        If Not file_cmd Is Nothing Then file_cmd.Dispose()

    End Sub

    ''' <summary>
    ''' With non-empty Sdata, clears drBunRB0 to drBunRB3, checks the button for the first phrase
    ''' found, and returns 1 to 4, counting "起床時" as once. If nothing matches, all buttons stay
    ''' cleared and it returns 0. With empty Sdata, returns the checked button's index plus one, or
    ''' 0. For example, "１日２回毎食後" checks drBunRB1 and returns 2.
    ''' </summary>
    Private Function ReadBun(ByVal Sdata As String) As Integer
        Dim Ibun As Integer
        Dim Iread As Integer

        If Len(Sdata) > 0 Then
            For Ibun = 0 To 3
                CType(bunGB.Controls("drBunRB" & Ibun.ToString), RadioButton).Checked = False
            Next Ibun
            If InStr(Sdata, "１日１回") > 0 Or InStr(Sdata, "起床時") > 0 Then
                drBunRB0.Checked = True
                Iread = 1
            ElseIf InStr(Sdata, "１日２回") > 0 Then
                drBunRB1.Checked = True
                Iread = 2
            ElseIf InStr(Sdata, "１日３回") > 0 Then
                drBunRB2.Checked = True
                Iread = 3
            ElseIf InStr(Sdata, "１日４回") > 0 Then
                drBunRB3.Checked = True
                Iread = 4
            End If
        Else
            '**** データレコード読込み ****
            For Ibun = 0 To 3
                If CType(bunGB.Controls("drBunRB" & Ibun.ToString), RadioButton).Checked = True Then
                    Iread = Ibun + 1
                    Exit For
                End If
            Next Ibun
        End If

        Return Iread
    End Function

    ''' <summary>
    ''' Empty input returns the name for the first checked drZaiRB button, and numeric input returns
    ''' the name for that code. A name returns its code as text and checks the matching button.
    ''' Unknown names and numbers without a case return an empty string. For example, "外用" gives
    ''' "5", and "5" gives back "外用".
    ''' </summary>
    Private Function ReadZai(ByVal Sdata As String) As String
        Dim Izai As Integer
        Dim Sread As String = ""

        If Len(Sdata) < 1 Then
            For Izai = 0 To 9
                If CType(zaiGB.Controls("drZaiRB" & Izai.ToString), RadioButton).Checked = True Then
                    Select Case Izai
                        Case 1
                            Sread = "内服"
                        Case 2
                            Sread = "内滴"
                        Case 3
                            Sread = "屯服"
                        Case 4
                            Sread = "注射"
                        Case 5
                            Sread = "外用"
                        Case 6
                            Sread = "浸煎"
                        Case 7
                            Sread = "湯"
                        Case 8
                            Sread = "一包"
                        Case 9
                            Sread = "材料"
                        Case 0
                            Sread = "内服_1"
                    End Select
                    Exit For
                End If
            Next Izai
        ElseIf IsNumeric(Sdata) = True Then
            Select Case Val(Sdata)
                Case 1
                    Sread = "内服"
                Case 2
                    Sread = "内滴"
                Case 3
                    Sread = "屯服"
                Case 4
                    Sread = "注射"
                Case 5
                    Sread = "外用"
                Case 6
                    Sread = "浸煎"
                Case 7
                    Sread = "湯"
                Case 8
                    Sread = "一包"
                Case 9
                    Sread = "材料"
                Case 0
                    Sread = "内服_1"
            End Select
        Else
            Select Case Sdata
                Case "内服"
                    drZaiRB1.Checked = True
                    Sread = "1"
                Case "内滴"
                    drZaiRB2.Checked = True
                    Sread = "2"
                Case "屯服"
                    drZaiRB3.Checked = True
                    Sread = "3"
                Case "注射"
                    drZaiRB4.Checked = True
                    Sread = "4"
                Case "外用"
                    drZaiRB5.Checked = True
                    Sread = "5"
                Case "浸煎"
                    drZaiRB6.Checked = True
                    Sread = "6"
                Case "湯"
                    drZaiRB7.Checked = True
                    Sread = "7"
                Case "一包"
                    drZaiRB8.Checked = True
                    Sread = "8"
                Case "材料"
                    drZaiRB9.Checked = True
                    Sread = "9"
                Case "内服_1"
                    drZaiRB0.Checked = True
                    Sread = "0"
            End Select
        End If
        Return Sread
    End Function

    ''' <summary>
    ''' Follows the same two-way pattern as ReadBun: "食前", "食後" and "食間" give 1, 2 and 3, tested in
    ''' that order, and an empty Sdata reads back the checked drZiRB button.
    ''' </summary>
    Private Function ReadZi(ByVal Sdata As String) As Integer
        Dim Izi As Integer
        Dim Iread As Integer

        If Len(Sdata) > 0 Then
            For Izi = 0 To 2
                CType(ziGB.Controls("drZiRB" & Izi.ToString), RadioButton).Checked = False
            Next Izi
            If InStr(Sdata, "食前") > 0 Then
                drZiRB0.Checked = True
                Iread = 1
            ElseIf InStr(Sdata, "食後") > 0 Then
                drZiRB1.Checked = True
                Iread = 2
            ElseIf InStr(Sdata, "食間") > 0 Then
                drZiRB2.Checked = True
                Iread = 3
            End If
        Else
            For Izi = 0 To 2
                If CType(ziGB.Controls("drZiRB" & Izi.ToString), RadioButton).Checked = True Then
                    Iread = Izi + 1
                    Exit For
                End If
            Next Izi
        End If

        Return Iread
    End Function

    ''' <summary>
    ''' Each non-empty argument enables and checks its box among futanCH0 to futanCH2; boxes for
    ''' empty arguments stay disabled but keep their previous check state.
    ''' </summary>
    Private Sub SetKouhiCheckBox(ByVal Smozi1 As String, ByVal Smozi2 As String, ByVal Smozi3 As String)
        Dim Icheck As Integer

        For Icheck = 0 To 2
            CType(futanGB.Controls("futanCH" & Icheck.ToString), CheckBox).Enabled = False
        Next Icheck

        If Len(Smozi1) > 0 Then
            futanCH0.Enabled = True
            futanCH0.CheckState = CheckState.Checked
        End If
        If Len(Smozi2) > 0 Then
            futanCH1.Enabled = True
            futanCH1.CheckState = CheckState.Checked
        End If
        If Len(Smozi3) > 0 Then
            futanCH2.Enabled = True
            futanCH2.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' With no candidates, the combo shows a not-found text and keeps focus. A single candidate is
    ''' taken at once and its selection handler is run. Several candidates open the drop-down
    ''' through the Win32 CB_SHOWDROPDOWN message with wParam 1.
    ''' </summary>
    Private Sub ShowDrugCO()

        If drugCO.Items.Count = 0 Then
            drugCO.Text = "該当医薬品なし"
            drugCO.Focus()
        ElseIf drugCO.Items.Count = 1 Then
            drugCO.Text = CStr(drugCO.Items(0))
            drugCO_SelectedIndexChanged(drugCO, New System.EventArgs())
        ElseIf drugCO.Items.Count > 1 Then
            Call SendMessage(drugCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Codes with no case, such as 0, leave the youhou buttons unchanged.
    ''' </summary>
    Private Sub YouhouChangeCode(ByVal Izai As Integer)
        Select Case Izai
            Case 1, 2, 6, 7, 8
                youhouRB0.Checked = True
            Case 3, 4, 9
                youhouRB1.Checked = True
            Case 5
                youhouRB2.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Sets labels and defaults by form code. Codes 1, 2, 6, 7 and 8 ask for days and daily dose,
    ''' with bunGB and ziGB enabled. Code 3 asks for a count and per-dose amount, with division
    ''' fixed at 1. Codes 4, 5 and 9 ask for a dispensing quantity and total amount, with count and
    ''' division fixed at 1. Other codes change nothing.
    ''' </summary>
    Private Sub ZaikeiChangeCode(ByVal Izai As Integer)

        Select Case Izai
            Case 1, 2, 6, 7, 8
                suuL.Font = New Font(suuL.Font.Name, suuL.Font.Size, FontStyle.Bold)
                ryouL.Font = New Font(ryouL.Font.Name, ryouL.Font.Size, FontStyle.Bold)
                suuL.Text = "処方日数"
                ryouL.Text = "１日の用量"
                drYouhouT.Text = ""
                drBunT.Text = ""
                youhouRB0.Checked = True
                bunGB.Enabled = True
                ziGB.Enabled = True
                ' Focus moves only when the box is enabled.
                If drSuuT.Enabled = True Then drSuuT.Focus()
            Case 3
                suuL.Font = New Font(suuL.Font.Name, suuL.Font.Size, FontStyle.Bold)
                ryouL.Font = New Font(ryouL.Font.Name, ryouL.Font.Size, FontStyle.Bold)
                suuL.Text = "回数"
                ryouL.Text = "１回用量"
                drSuuT.Text = ""
                drYouhouT.Text = ""
                drBunT.Text = "1"
                youhouRB1.Checked = True
                bunGB.Enabled = False
                ziGB.Enabled = False
                If drSuuT.Enabled = True Then drSuuT.Focus()
            Case 4, 5, 9
                suuL.Font = New Font(suuL.Font.Name, suuL.Font.Size)
                ryouL.Font = New Font(ryouL.Font.Name, ryouL.Font.Size, FontStyle.Bold)
                suuL.Text = "調剤数量"
                ryouL.Text = "全用量"
                drSuuT.Text = "1"
                drYouhouT.Text = ""
                drBunT.Text = "1"
                bunGB.Enabled = False
                ziGB.Enabled = False
                youhouRB2.Checked = True
                If drYouhouT.Enabled = True Then drYouhouT.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Does nothing for a blank combo; otherwise the text goes through ChrCndA, the drug combo is
    ''' refilled from it, and ShowDrugCO decides what to display.
    ''' </summary>
    Private Sub ambiguousB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ambiguousB.Click
        Dim Stext As String

        If Len(Trim(drugCO.Text)) > 0 Then
            Stext = ChrCndA(Trim(drugCO.Text))
            SetDrugComboDaHy(drugCO, False, False, True, True, 5, False, False, False, Stext)
            ShowDrugCO()
        End If
    End Sub

    Private Sub consDGV_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles consDGV.CellClick
        Iclick_col = consDGV.CurrentCell.ColumnIndex     'クリックした列位置を格納
        Iclick_row = consDGV.CurrentCell.RowIndex        'クリックした行位置を格納
        deleteB.Enabled = True
    End Sub

    Private Sub consDGV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles consDGV.DoubleClick
    End Sub

    Private Sub consDGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles consDGV.Enter
    End Sub

    Private Sub consDGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles consDGV.KeyDown
    End Sub

    Private Sub custAllB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles custAllB.Click

        ' Refills the patient combo, then clears the patient inputs with mode 3.
        SetCustComboDaHy(custNameCO, False, False, Bitti_combo, 1, "", 0)
        ClearCustInOut(3)

    End Sub

    ''' <summary>
    ''' On entry, the text is selected, the background takes the focus colour and the field's guide
    ''' is shown.
    ''' </summary>
    Private Sub custKindCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles custKindCO.Enter
        SelCtlCo(custKindCO)
        custKindCO.BackColor = Cbg_color(3)

        GuideB7.GuideIndicateGu("PrInPrNeCu5", 1)
    End Sub

    Private Sub custKindCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles custKindCO.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0

            ' Enter replaces the text with AcquGairaiInsu's result for today's date and the
            ' numeric part of the text (for example, "12abc" is passed as "12"). The selection
            ' handler is then run directly.
            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), CStr(Val(custKindCO.Text)))

            custKindCO_SelectedIndexChanged(custKindCO, New System.EventArgs())

        End If

        ' A KeyAscii of 0 marks the key as consumed, so the Enter key does not reach the combo.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub custNameCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles custNameCO.Enter
        SelCtlCo(custNameCO)
        ' Cleared on entry so a reading collected earlier is not appended to custFuriT.
        Skatakana = ""
        custNameCO.BackColor = Cbg_color(3)

        ' An empty Tag falls back to the default guide key, which is then kept in the Tag.
        If CStr(custNameCO.Tag) = "" Then
            custNameCO.Tag = "PrInPrCu"
        End If

        GuideB7.GuideIndicateGu(CStr(custNameCO.Tag), 1)
    End Sub

    Private Sub custNameCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles custNameCO.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter with a name and no pending katakana moves on to the reading or birth date. When
        ' the insurance number and birth date are both empty, a trimmed name longer than two
        ' characters must contain a half-width or full-width space, so "山田太郎" is rejected and "山田
        ' 太郎" passes.
        If KeyAscii = 13 Then
            KeyAscii = 0

            If Len(Skatakana) < 1 And Len(custNameCO.Text) > 0 Then
                If Len(insuBangouT.Text) < 1 And Len(custBirthT.Text) < 1 Then
                    If Len(Trim(custNameCO.Text)) > 2 And InStr(custNameCO.Text, " ") = 0 And InStr(custNameCO.Text, "　") = 0 Then
                        MsgBox("患者名は、苗字と名前の間にスペースを入れてください。")
                        custNameCO.Focus()
                    ElseIf Len(custFuriT.Text) > 0 Then
                        custBirthT.Focus()
                    Else
                        custFuriT.Focus()
                    End If
                ElseIf Len(custFuriT.Text) > 0 Then
                    custBirthT.Focus()
                Else
                    custFuriT.Focus()
                End If
            Else
                ' Otherwise, any pending katakana is appended to the reading and cleared, and
                ' focus moves to the reading only when the name is empty.
                custFuriT.Text = custFuriT.Text & Skatakana
                Skatakana = ""

                If Len(custNameCO.Text) < 1 Then
                    custFuriT.Focus()
                End If
            End If

        ElseIf KeyAscii = 9 Then
            ' Tab is consumed and sends focus to the reading field.
            KeyAscii = 0
            custFuriT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
