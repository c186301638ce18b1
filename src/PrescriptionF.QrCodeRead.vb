' Fills the prescription form from the text of a scanned prescription QR code pasted into qrT.
' qrReadB_Click splits that text into lines in Sqr_data, opens three database connections, passes
' them to QRcodeText starting at index 1, and closes them afterwards. QRcodeText walks the lines
' and picks a branch by each line's first comma field. Each branch either fills form controls
' directly or stores dosage form, count and usage in Sqr_zai, Sqr_suu and Sqr_youhou until a "201"
' line uses them to add a drug row. Later lines depend on state left by earlier ones, such as
' Inenrei_flug from "13" and the insurance numbers from "22", "27" and "30".
Imports System.Data.OleDb

Partial Public Class PrescriptionF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Processes Sqr_data from Istart to its last index, so a run stopped at a doctor lookup can
    ''' resume from Iqr_start. Shead is not read in the body.
    ''' </summary>
    Private Sub QRcodeText(ByRef yr_qrtCON As OleDbConnection, _
                            ByRef dr_qrtCON As OleDbConnection, _
                            ByRef st_qrtCON As OleDbConnection, _
                            ByVal Istart As Integer, ByVal Shead As String)

        Dim comyrqr As New OleDbCommand
        Dim comdrqr As New OleDbCommand

        Dim i As Integer
        Dim s As Integer

        comyrqr.Connection = yr_qrtCON
        comdrqr.Connection = dr_qrtCON

        ' The final-index block inside this loop refreshes the grid and clears the QR panel state,
        ' so it runs only when the loop reaches the last line without an early Exit For.
        For i = Istart To UBound(Sqr_data)
            Dim s1qr As String = Sqr_data(i)
            Dim s2qr As String = Usefle.SeekStrLeft(s1qr, ",", 1)
            Select Case s2qr
                Case "1"
                    Dim scode As String = Usefle.SeekStrLeft(s1qr, ",", 4)
                    ' Pads a one-digit value to two digits before the lookup: "1" becomes "01",
                    ' while "13" stays "13".
                    If Len(Format(Val(scode), "")) = 1 Then
                        scode = "0" & Format(Val(scode), "")
                    End If
                    comyrqr.CommandText = SqlB.HospSQL("*", "HO_ken='" & Replace(scode, "'", "''") & "' AND HO_code='" & Replace(Usefle.SeekStrLeft(s1qr, ",", 3), "'", "''") & "'", 3)
                    Dim hospcord As OleDbDataReader
                    Dim h_coquant As Integer = 0
                    ' The first reader only counts matches. The record is loaded only when exactly
                    ' one row matches; zero or several matches fall through to the message.
                    hospcord = comyrqr.ExecuteReader
                    If hospcord.HasRows Then
                        While hospcord.Read
                            h_coquant += 1
                        End While
                    End If
                    If hospcord.IsClosed = False Then hospcord.Close()
                    If h_coquant = 1 Then
                        hospcord = comyrqr.ExecuteReader
                        While hospcord.Read
                            DBin_outB.DataHospInOut(hospcord)
                            HospHyouzi()
                        End While
                        If hospcord.IsClosed = False Then hospcord.Close()
                    Else
                        MsgBox("医療機関のデータが得られませんでした。")
                    End If
                Case "5"
                    ' Half-width spaces become full-width before the lookup and before the name is
                    ' shown in doctNameCO.
                    Dim sdoct As String = Usefle.SeekStrRight(s1qr, ",", 3).Replace(" ", "　")
                    comyrqr.CommandText = SqlB.DoctSQL("*", sdoct, 2)
                    comyrqr.Parameters.Clear()
                    comyrqr.Parameters.AddWithValue("?", sdoct)
                    Dim doctcord As OleDbDataReader

                    Dim d_coquant As Integer = 0
                    doctcord = comyrqr.ExecuteReader
                    If doctcord.HasRows Then
                        While doctcord.Read
                            d_coquant += 1
                        End While
                    End If
                    If doctcord.IsClosed = False Then doctcord.Close()

                    ' As with the hospital lookup, a second reader loads the doctor only when the
                    ' count is exactly one.
                    If d_coquant = 1 Then
                        doctcord = comyrqr.ExecuteReader
                        While doctcord.Read
                            DBin_outB.DataDoctInOut(doctcord)
                            DoctHyouzi()
                            ' DepaSet runs only when both a doctor ID and a hospital telephone
                            ' number have been loaded.
                            If Len(DBin_outB.SdoctS_ID) > 0 And Len(DBin_outB.ShospS_tel) > 0 Then
                                DepaSet(yr_qrtCON)
                            End If
                        End While
                        If doctcord.IsClosed = False Then doctcord.Close()
                    Else
                        MsgBox("医師のデータが得られませんでした。フリガナと診療科名を入力してください。")
                        doctNameCO.Text = sdoct
                        ' Stores the next index and leaves the loop, so the remaining lines wait
                        ' until processing restarts from Iqr_start. The grid refresh and panel
                        ' reset at the end of the loop are skipped.
                        Iqr_start = i + 1
                        If doctFuriT.Enabled = True Then doctFuriT.Focus()
                        Exit For
                    End If
                Case "11"
                    Dim sname As String = Usefle.SeekStrRight(s1qr, ",", 2).Replace(" ", "　")
                    custNameCO.Text = sname
                    custFuriT.Text = Usefle.ChrCnd(Usefle.SeekStrRight(s1qr, ",", 3))
                Case "12"
                    custDistiT.Text = Usefle.SeekStrRight(s1qr, ",", 1)
                    ' Only values 1 and 2 select a radio button; any other value leaves both
                    ' buttons as they were.
                    Select Case Val(custDistiT.Text)
                        Case 1
                            custDistiRB0.Checked = True
                        Case 2
                            custDistiRB1.Checked = True
                    End Select
                Case "13"
                    Dim sbirth As String = Usefle.SeekStrRight(s1qr, ",", 1)
                    ' A seven-character value goes through ConvNengetuMG. An eight-character value
                    ' is split as digits 0–3, 4–5 and 6–7 into year, month and day. Other lengths
                    ' leave custBirthT unchanged, but Inenrei_flug is still recomputed from its
                    ' current text.
                    If Len(sbirth) = 7 Then
                        custBirthT.Text = ConvNengetuMG(False, sbirth, 2)
                    ElseIf Len(sbirth) = 8 Then
                        custBirthT.Text = sbirth.Substring(0, 4) & "年" & sbirth.Substring(4, 2) & "月" & sbirth.Substring(6, 2) & "日"
                    End If
                    Inenrei_flug = AgeFlugInDa(custBirthT.Text)
                Case "14"
                    Dim sgennmen As Integer = Val(Usefle.SeekStrRight(s1qr, ",", 1))
                    ' Inenrei_flug from the "13" line chooses the code passed to AcquGairaiInsu
                    ' with today's date. Flags 1 and 2 also set kubun 2, and flag 6 sets kubun 1.
                    ' For flags 5 and 6, a field value of 1 or 4 selects "8", otherwise "0". Other
                    ' flag values change nothing.
                    If Inenrei_flug = 1 Then
                        custKubunRB1.Checked = True
                        custKubunT.Text = 2
                        custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "4")
                    ElseIf Inenrei_flug = 2 Then
                        custKubunRB1.Checked = True
                        custKubunT.Text = 2
                        custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6")
                    ElseIf Inenrei_flug = 6 Then
                        If sgennmen = 1 Or sgennmen = 4 Then
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "8")
                        Else
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "0")
                        End If
                        custKubunRB0.Checked = True
                        custKubunT.Text = 1
                    ElseIf Inenrei_flug = 5 Then
                        If sgennmen = 1 Or sgennmen = 4 Then
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "8")
                        Else
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "0")
                        End If
                    End If
                Case "22"
                    insuNoT.Text = Usefle.SeekStrRight(s1qr, ",", 1)
                Case "23"
                    insuKigouT.Text = Usefle.SeekStrRight(s1qr, ",", 1)
                    insuBangouT.Text = Usefle.SeekStrRight(s1qr, ",", 2)
                    custKubunT.Text = Usefle.SeekStrRight(s1qr, ",", 3)
                    ' Re-writes custKubunT as a bare 1 or 2 so its text matches the radio button
                    ' chosen.
                    Select Case Val(custKubunT.Text)
                        Case 1
                            custKubunRB0.Checked = True
                            custKubunT.Text = 1
                        Case 2
                            custKubunRB1.Checked = True
                            custKubunT.Text = 2
                    End Select
                    ' Flags 3 and 4 always pick the kind from kubun. For other flags, the kind is
                    ' filled only if the "14" line left it empty.
                    If Inenrei_flug = 3 Or Inenrei_flug = 4 Then
                        If custKubunRB0.Checked = True Then
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "2")
                        Else
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6")
                        End If
                    ElseIf Len(custKindCO.Text) < 1 Then
                        If Inenrei_flug = 1 Then
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "4")
                        ElseIf Inenrei_flug = 2 Then
                            custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6")
                        End If
                    End If
                    ' Uses the insurer number, kind and birth date set by earlier lines, so it
                    ' depends on "22", "13" and "14" having come before this line.
                    custFtanT.Text = AcquSyubetuFutanInsu(insuNoT.Text, custKindCO.Text, custBirthT.Text, Format(Now, "yyyy/MM/dd"))
                Case "27"   '保険の設定第一公費
                    pub1NoT.Text = Usefle.SeekStrRight(s1qr, ",", 1)
                    pub1ZyukyuT.Text = Usefle.SeekStrRight(s1qr, ",", 2)
                Case "30"   '保険の設定第一公費
                    ' The first such line goes to the first public slot if a "27" line has not
                    ' already filled it. A later one goes to the second slot, overwriting any
                    ' earlier second entry.
                    If Len(pub1NoT.Text) < 1 Then
                        pub1NoT.Text = Usefle.SeekStrRight(s1qr, ",", 1)
                        pub1ZyukyuT.Text = Usefle.SeekStrRight(s1qr, ",", 2)
                    Else
                        pub2NoT.Text = Usefle.SeekStrRight(s1qr, ",", 1)
                        pub2ZyukyuT.Text = Usefle.SeekStrRight(s1qr, ",", 2)
                    End If
                Case "51"
                    Dim sdate As String = Usefle.SeekStrRight(s1qr, ",", 1)
                    If Len(sdate) = 7 Then
                        datePresT.Text = ConvNengetuMG(False, sdate, 2)
                    ElseIf Len(sdate) = 8 Then
                        datePresT.Text = sdate.Substring(0, 4) & "年" & sdate.Substring(4, 2) & "月" & sdate.Substring(6, 2) & "日"
                    End If
                    ' Invokes the new-record handler directly, passing drAddB as the sender.
                    Call newB_Click(drAddB, New System.EventArgs)
                Case "61"
                    Sqr_address = Usefle.SeekStrRight(s1qr, ",", 2)
                    Sqr_tel = Usefle.SeekStrRight(s1qr, ",", 3)
                Case "101"
                    ' Runs before each drug group, using the insurance numbers read so far.
                    Call SetKouhiCheckBox(insuNoT.Text, pub1NoT.Text, pub2NoT.Text)

                    ' Codes 1 and 2 take the count from field 4; codes 3 to 6 fix it at "1". An
                    ' unknown code leaves Sqr_zai and Sqr_suu from the previous group.
                    Select Case Usefle.SeekStrRight(s1qr, ",", 2)
                        Case "1"    '内服
                            drZaiRB1.Checked = True
                            Sqr_zai = "内服"
                            Sqr_suu = Usefle.SeekStrRight(s1qr, ",", 4)
                        Case "2"    '頓服
                            drZaiRB3.Checked = True
                            Sqr_zai = "屯服"
                            Sqr_suu = Usefle.SeekStrRight(s1qr, ",", 4)
                        Case "3"    '外用
                            drZaiRB5.Checked = True
                            Sqr_zai = "外用"
                            Sqr_suu = "1"
                        Case "4"    '内滴
                            drZaiRB2.Checked = True
                            Sqr_zai = "内滴"
                            Sqr_suu = "1"
                        Case "5"    '注射
                            drZaiRB4.Checked = True
                            Sqr_zai = "注射"
                            Sqr_suu = "1"
                        Case "6"    '材料
                            drZaiRB9.Checked = True
                            Sqr_zai = "材料"
                            Sqr_suu = "1"
                    End Select
                Case "111"  '内服用法
                    Sqr_youhou = Usefle.SeekStrRight(s1qr, ",", 4)

                    ' Matching only applies to the oral dosage form. For other forms the raw usage
                    ' text is kept.
                    If Sqr_zai = "内服" Then
                        Dim a_tele(4) As Boolean
                        Dim az_tele(3) As Boolean

                        ' Flags for the read usage text: five from AsaHiruBanF and four from
                        ' ZenGoF. Each list key is compared against the same nine flags.
                        For s = 0 To 4
                            a_tele(s) = AsaHiruBanF(Sqr_youhou, s)
                        Next

                        For s = 0 To 3
                            az_tele(s) = ZenGoF(Sqr_youhou, s)
                        Next
                        '現状のシステムでは部分一致なら採用ということに。
                        For s = 0 To drYouhouLI.Items.Count - 1
                            Dim tele_flugq As Boolean = False
                            Dim moziqcode As System.Collections.DictionaryEntry = drYouhouLI.Items(s)
                            ' A key containing the read text matches outright. Otherwise the key
                            ' must agree on all nine flags, and at least one AsaHiruBanF flag of
                            ' the read text must be true. The first matching item replaces
                            ' Sqr_youhou with its key.
                            If InStr(moziqcode.Key, Sqr_youhou) > 0 Then tele_flugq = True
                            If tele_flugq = True OrElse ( _
                                     (a_tele(0) = True Or a_tele(1) = True Or a_tele(2) = True Or a_tele(3) = True Or a_tele(4) = True) AndAlso ( _
                                     a_tele(0) = AsaHiruBanF(moziqcode.Key, 0) And _
                                     a_tele(1) = AsaHiruBanF(moziqcode.Key, 1) And _
                                     a_tele(2) = AsaHiruBanF(moziqcode.Key, 2) And _
                                     a_tele(3) = AsaHiruBanF(moziqcode.Key, 3) And _
                                     a_tele(4) = AsaHiruBanF(moziqcode.Key, 4) And _
                                     az_tele(0) = ZenGoF(moziqcode.Key, 0) And _
                                     az_tele(1) = ZenGoF(moziqcode.Key, 1) And _
                                     az_tele(2) = ZenGoF(moziqcode.Key, 2) And _
                                     az_tele(3) = ZenGoF(moziqcode.Key, 3))) Then

                                tele_flugq = True
                            End If
                            If tele_flugq = True Then
                                Sqr_youhou = Format(moziqcode.Key)
                                Exit For
                            End If
                        Next
                    End If

                Case "181"  '用法の特殊指示子
                    ' Field 3 chooses the action. 0 sets the usage only if none is set yet, 2
                    ' switches the dosage form, and 5 or 6 append field 4 after a full-width
                    ' space. Any other value is ignored.
                    Select Case CInt(Val(Usefle.SeekStrRight(s1qr, ",", 3)))
                        Case 0
                            If Len(Sqr_youhou) < 1 Then Sqr_youhou = Usefle.SeekStrRight(s1qr, ",", 4)
                        Case 2
                            drZaiRB8.Checked = True
                            Sqr_zai = "一包"
                        Case 5
                            Sqr_youhou &= "　" & Usefle.SeekStrRight(s1qr, ",", 4)
                        Case 6
                            Sqr_youhou &= "　" & Usefle.SeekStrRight(s1qr, ",", 4)
                    End Select

                Case "201"
                    ' Pushes the count and usage accumulated by the "101", "111" and "181" lines
                    ' into the entry boxes before the drug is added.
                    drSuuT.Text = Sqr_suu
                    drYouhouT.Text = Sqr_youhou
                    Dim scat As Integer = Val(Usefle.SeekStrRight(s1qr, ",", 4))
                    Dim scode As String = Usefle.SeekStrRight(s1qr, ",", 5)

                    PD.pdSyhou = ""
                    ' A code ending in "ZZZ" goes through ConvGeneralInsu. kumiawaq is set when
                    ' mode 2 returns more than one character. Mode 6 gives the code used below.
                    If Strings.Right(scode, 3) = "ZZZ" Then
                        If Igrade > 3 Then
                            PD.pdSyhou = scode
                        End If
                        Dim kumiawaq As Boolean = False
                        If Len(ConvGeneralInsu(dr_qrtCON, scode, 2, False)) > 1 Then
                            kumiawaq = True
                        End If
                        scode = ConvGeneralInsu(dr_qrtCON, scode, 6, False)
                        If Len(scode) < 1 Then
                            ' If no code was found, any open DrugOutF is closed and reopened
                            ' modally. Idrug_form = 3 and Sdrug_form carry the original code in,
                            ' and the choice is read back from Sdrug_form.
                            If Usefle.FormLoad("DrugOutF") = True Then
                                DrugOutF.Close()
                            End If
                            Application.DoEvents()
                            Idrug_form = 3
                            Sdrug_form = Usefle.SeekStrRight(s1qr, ",", 5)
                            DrugOutF.ShowDialog()
                            Application.DoEvents()
                            scode = LeftStrS(Sdrug_form, "_")
                            If kumiawaq = True And Len(scode) > 0 Then
                                If MsgBox("一般名の登録医薬品として登録しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    ' OleDb binds "?" placeholders by position, so the order of
                                    ' the two AddWithValue calls must match the order in the SQL
                                    ' text.
                                    comdrqr.CommandText = "UPDATE DrugGenerals SET G_choiceDr=? WHERE G_ID=?"
                                    comdrqr.Parameters.Clear()
                                    comdrqr.Parameters.AddWithValue("@G_choiceDr", ConvDrugInsu(dr_qrtCON, scode, 0, False) & "")
                                    comdrqr.Parameters.AddWithValue("@G_ID", Usefle.SeekStrRight(s1qr, ",", 5) & "")

                                    Dim kensuq As Integer
                                    kensuq = comdrqr.ExecuteNonQuery()
                                End If
                            End If
                            ' Resets the shared values so later openings of DrugOutF do not see
                            ' this request.
                            Idrug_form = 0
                            Sdrug_form = ""
                        End If
                    End If
                    ' Field 4 chooses the ConvDrugInsu mode: 3 uses mode 10, 4 uses mode 11, and
                    ' anything else uses mode 1.
                    Select Case scat
                        Case 3
                            drugCO.Text = ConvDrugInsu(dr_qrtCON, scode, 10, False)
                        Case 4
                            drugCO.Text = ConvDrugInsu(dr_qrtCON, scode, 11, False)
                        Case Else
                            drugCO.Text = ConvDrugInsu(dr_qrtCON, scode, 1, False)
                    End Select
                    If Usefle.SeekStrRight(s1qr, ",", 8) = "2" And Bmsgbox = True Then
                        MsgBox(drugCO.Text & "が力価で入力されています。メイン画面で用量を修正してください。")
                    End If
                    unitL.Text = Usefle.SeekStrRight(s1qr, ",", 9)
                    ' An amount in half-width or full-width mg is divided by 1000, so 500 is shown
                    ' as 0.5, while unitL still shows the unit text from field 9.
                    If Usefle.SeekStrRight(s1qr, ",", 9) = "mg" Or _
                     Usefle.SeekStrRight(s1qr, ",", 9) = "ｍｇ" Then
                        drRyouT.Text = Format(Val(Usefle.SeekStrRight(s1qr, ",", 7)) / 1000, "#####0.#####")
                    Else
                        drRyouT.Text = Usefle.SeekStrRight(s1qr, ",", 7)
                    End If
                    ' Adds the row using the values just placed in drugCO, drRyouT, drSuuT and
                    ' drYouhouT.
                    Call drAddB_Click(drAddB, New System.EventArgs)
            End Select
            If i = UBound(Sqr_data) Then
                ' Reached only on the last line. It refreshes consDGV for the current IpresNo and
                ' then clears the QR panel state.
                Call DataHyouziB.GridShowConsDaHy(yr_qrtCON, dr_qrtCON, st_qrtCON, Me, consDGV, 4, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

                BqrPAflug = False
                Iqr_start = 0
                qrT.Text = ""
                qrPA.SendToBack()
            End If
        Next
        ' Both commands are disposed here after the loop, whether it finished normally or stopped
        ' early at a doctor lookup.
        If Not comyrqr Is Nothing Then
            comyrqr.Dispose()
        End If
        If Not comdrqr Is Nothing Then
            comdrqr.Dispose()
        End If
    End Sub

    Private Sub qrReadB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qrReadB.Click
        Dim sq As String
        Dim iqr As Integer

        ' Resets Iqr_start so each new read starts from scratch.
        sq = Trim(qrT.Text)
        Iqr_start = 0

        ' This check also ensures the text has at least five characters, so the Substring(0, 5)
        ' call below cannot throw.
        If InStr(sq, "JAHIS") <= 0 Then
            MsgBox("QRコードが読み込めませんでした。")
            Exit Sub
        End If

        ' BqrReading stays true while the lines are applied, so other code on the form can tell
        ' the changes come from the QR read.
        BqrReading = True

        ' Text that contains "JAHIS" but does not start with it is skipped without any message.
        If sq.Substring(0, 5) = "JAHIS" Then
            ' Takes one CRLF-separated line at a time off sq, growing Sqr_data by one slot per
            ' line until sq is empty.
            Do While sq <> ""
                ReDim Preserve Sqr_data(iqr)
                Sqr_data(iqr) = LeftStrS(sq, vbCrLf)
                sq = RightStr(sq, vbCrLf)
                iqr += 1
            Loop

            Dim dr_coqr As OleDbConnection
            Dim yr_coqr As OleDbConnection
            Dim stock_coqr As OleDbConnection

            yr_coqr = OpenNewTyouzaiCON()
            dr_coqr = OpenNewDrugCON()
            stock_coqr = OpenNewStockCON()
            ' Index 0 holds the first line and is passed as Shead; processing starts at index 1.
            Call QRcodeText(yr_coqr, dr_coqr, stock_coqr, 1, Sqr_data(0))
            Call CloseNewDrugCON(dr_coqr)
            Call CloseNewTyouzaiCON(yr_coqr)
            Call CloseNewStockCON(stock_coqr)
            qrT.Text = ""
            ' The button stays disabled until qrT_TextChanged sees "JAHIS" in new text.
            qrReadB.Enabled = False

        End If

        BqrReading = False
    End Sub

    Private Sub qrT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qrT.TextChanged
        ' Only re-enables the button; it never disables it.
        If qrReadB.Enabled = False Then
            If InStr(qrT.Text, "JAHIS") > 0 Then
                qrReadB.Enabled = True
            End If
        End If
    End Sub


End Class
