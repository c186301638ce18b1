' Fills the per-drug rows of an information sheet for the current prescription (IpresNo) from the
' DrugDatas table and module-level prescription arrays. J_DATA_HYOUZI walks drug indexes 0 to
' Idrug_array_suu(IpresNo), reads each drug's DrugDatas row through the caller's open connection,
' and fills that row's controls. It also caches four text values per drug in Sdr_data and, under
' some conditions, syncs drug data into the main database and an optional mirror file. When
' Itokusyu_suu(IpresNo, 0) is above zero it then calls J_Tokusy_Youhou, which stamps start dates
' and "z_" tags on tapering courses. J_YOUHOU_DATA_HYOUZI fills the usage text and five timing
' boxes on a connection it opens and closes itself. Igrade thresholds (above 1, above 3) decide
' which optional controls and lookups are active.
Imports System.Runtime.InteropServices
Imports DotNetBarcode
Imports System.Data.OleDb

Partial Class mainF
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The connection must already be open, and this method never closes it. Rows are filled by
    ''' index, so j_noL, j_drugT and the other row control arrays need at least
    ''' Idrug_array_suu(IpresNo)+1 entries.
    ''' </summary>
    Private Sub J_DATA_HYOUZI(ByRef dr_jdhCON As OleDb.OleDbConnection)
        Dim jdhCmd As OleDb.OleDbCommand
        Dim jdhDR As OleDbDataReader

        Dim i As Integer
        Dim Scls As String
        Dim selectSdr_field As String

        Dim scol(4) As String


        ' Errors from Erase and ReDim are ignored, and On Error GoTo 0 below switches that off
        ' again, so later failures raise normally.
        On Error Resume Next

        Erase Sdr_data

        ' Four slots per drug (0 ID, 1 identification text, 2 usage, 3 caution) and one column per
        ' index up to and including the upper bound, so Idrug_array_suu = 2 gives three columns.
        ReDim Sdr_data(3, Idrug_array_suu(IpresNo))


        On Error GoTo 0

        ' Above 1 both price checkboxes are shown and ticked; otherwise they are hidden and
        ' unticked, so every call resets the user's choice.
        If Igrade > 1 Then
            j_kouhatuPriCB.Visible = True
            j_kouhatuPriCB.Checked = True
            j_kouJyouPriCB.Visible = True
            j_kouJyouPriCB.Checked = True
        Else
            j_kouhatuPriCB.Visible = False
            j_kouhatuPriCB.Checked = False
            j_kouJyouPriCB.Visible = False
            j_kouJyouPriCB.Checked = False
        End If

        ' When the English box stays hidden, its Checked value is left as it was.
        If Igrade > 3 Then
            j_EnglishCB.Visible = True
            If Benglish(IpresNo) = True Then
                j_EnglishCB.Checked = True
            Else
                j_EnglishCB.Checked = False
            End If
        Else
            j_EnglishCB.Visible = False
        End If

        ' One command serves every drug, and clearing the parameters each pass keeps exactly one
        ' value bound to the single placeholder.
        jdhCmd = New OleDb.OleDbCommand
        jdhCmd.Connection = dr_jdhCON

        For i = 0 To Idrug_array_suu(IpresNo)

            j_noL(i).Text = i + 1

            jdhCmd.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
            jdhCmd.Parameters.Clear()
            ' Appending "" turns a Nothing entry into an empty string, so the parameter is never
            ' null.
            jdhCmd.Parameters.AddWithValue("@D_ID", Spres_drug(IpresNo, 1, i) & "")
            jdhDR = jdhCmd.ExecuteReader()

            If jdhDR.HasRows Then
                Do While jdhDR.Read
                    ' Syncing needs Bsyn_zyou on, Bjyouhou off for this prescription and a
                    ' DataFlug below 1000. The inner test then needs either both custom usage and
                    ' caution empty, or pictures enabled with a named picture file that is
                    ' missing.
                    If Bsyn_zyou And Not (Bjyouhou(IpresNo)) And Val(StrCheck(jdhDR.Item("DataFlug"))) < 1000 Then
                        If (((Len(StrCheck(jdhDR.Item("I_cust_sayou"))) < 1) And (Len(StrCheck(jdhDR.Item("I_cust_tyuui"))) < 1)) Or (Bpicture And Not (My.Computer.FileSystem.FileExists(Spic_dir & Sdrug_pres_Data(IpresNo, 4, i))) And Len(Sdrug_pres_Data(IpresNo, 4, i)) > 0)) And Not (ValCheck(jdhDR.Item("DataFlug")) = 1000) Then
                            If Len(Sdrug_pres_Data(IpresNo, 2, i)) > 0 Then
                                ' Five fields are joined with "|", padded by StrBL/StrBR to widths
                                ' 40, 10, 12, 15 and 20. The price uses two decimals, so 1234.5
                                ' becomes "1234.50".
                                SsynchroMozi = StrBL(Sdrug_pres_Data(IpresNo, 1, i), 40) & "|" & StrBR(Format(SIdrug_pres_yakka(IpresNo, i), "#######.00"), 10) & "|" & StrBL(Sdrug_pres_Data(IpresNo, 0, i), 12) & "|" & StrBL(Sdrug_pres_Data(IpresNo, 2, i), 15) & "|" & StrBL(Sdrug_pres_Data(IpresNo, 4, i), 20)
                                GuideIndicateGu("PrDiIn3_1", 1)
                                ' The main connection is synced first and the mirror second, and
                                ' GuideIndicateGu brackets both steps with "PrDiIn3_1" before and
                                ' "PrDiIn4" after.
                                SynchroDrugDataInOut(dr_jdhCON, Sdrug_pres_Data(IpresNo, 0, i), Sdrug_pres_Data(IpresNo, 1, i), Sdrug_pres_Data(IpresNo, 2, i), Sdrug_pres_Data(IpresNo, 4, i))

                                If Bmirror Then
                                    If My.Computer.FileSystem.FileExists(Smirror_folder & "drugDB12.mdb") Then
                                        ' A mirror connection is opened and closed on each pass
                                        ' for each drug that needs a sync, not kept across drugs.
                                        Dim cmir_DB As New OleDb.OleDbConnection

                                        cmir_DB.ConnectionString = ReadConnectDbMain(Smirror_folder & "drugDB12.mdb", C_drug_pass)
                                        cmir_DB.Open()
                                        SynchroDrugDataInOut(cmir_DB, Sdrug_pres_Data(IpresNo, 0, i), Sdrug_pres_Data(IpresNo, 1, i), Sdrug_pres_Data(IpresNo, 2, i), Sdrug_pres_Data(IpresNo, 4, i))

                                        If Not (cmir_DB Is Nothing) Then
                                            cmir_DB.Close()
                                        End If
                                    Else
                                        ' Answering Yes sets Bmirror_msg, which suppresses this
                                        ' warning on every later pass.
                                        If Not (Bmirror_msg) Then
                                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。" & "ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = vbYes Then
                                                Bmirror_msg = True
                                            End If
                                        End If
                                    End If
                                End If
                                GuideIndicateGu("PrDiIn4", 1)
                            End If
                        End If
                    End If

                    ' A picture loads only when its name is longer than four characters and the
                    ' file exists in Spic_dir; otherwise the box keeps whatever image it had.
                    If Bpicture And Len(Sdrug_pres_Data(IpresNo, 4, i)) > 4 And My.Computer.FileSystem.FileExists(Spic_dir & Sdrug_pres_Data(IpresNo, 4, i)) Then
                        j_pictureP(i).Image = Image.FromFile(Spic_dir & Sdrug_pres_Data(IpresNo, 4, i))
                    End If

                    If Benglish(IpresNo) = True Then
                        j_drugT(i).Text = StrCheck(jdhDR.Item("D_engl_name"))
                    Else
                        j_drugT(i).Text = StrCheck(jdhDR.Item("D_name"))
                    End If

                    ' The first three characters of data column 2 are looked up in Skikime column
                    ' 0. A hit takes column 2 in English mode or column 1 otherwise; a shorter
                    ' code or a miss gives an empty label.
                    Scls = Strings.Left(Sdrug_pres_Data(IpresNo, 2, i), 3)
                    If Len(Scls) = 3 And ArraySeekKikimeDX(0, Scls) >= 0 Then
                        If Benglish(IpresNo) = True Then
                            Scls = Skikime(2, ArraySeekKikimeDX(0, Scls))
                        Else
                            Scls = Skikime(1, ArraySeekKikimeDX(0, Scls))
                        End If
                    Else
                        Scls = ""
                    End If
                    j_kikimeT(i).Text = Scls

                    If Benglish(IpresNo) = True Then
                        j_seibunT(i).Text = StrCheck(jdhDR.Item("I_engl_name"))
                        ' The identification text is replaced only when the colour field is not
                        ' empty, so otherwise the control keeps its earlier text.
                        If Len(StrCheck(jdhDR.Item("D_engl_color"))) > 0 Then
                            j_sikibetuT(i).Text = StrCheck(jdhDR.Item("D_engl_color"))
                        End If
                    Else
                        j_seibunT(i).Text = StrCheck(jdhDR.Item("I_name"))

                        If Igrade > 3 Then
                            ' When ConvWarningInsu flags the ingredient name against course column
                            ' 6, the text turns red; nothing here sets the colour back for a later
                            ' row.
                            If ConvWarningInsu(dr_jdhCON, StrCheck(jdhDR.Item("I_name")), PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, i), 6), "", "") = True Then
                                j_seibunT(i).ForeColor = Color.FromArgb(255, 255, 0, 0)
                            End If
                        End If

                        If Len(StrCheck(jdhDR.Item("D_color"))) > 0 Then
                            j_sikibetuT(i).Text = StrCheck(jdhDR.Item("D_color"))
                        End If
                    End If

                    ' A flag other than empty or "_" goes on a new line in brackets, so colour "白"
                    ' with flag "A" shows as "白", then "(A)".
                    If (Len(StrCheck(jdhDR.Item("D_flug"))) > 0) And Not (StrCheck(jdhDR.Item("D_flug")) = "_") Then
                        j_sikibetuT(i).Text = j_sikibetuT(i).Text & vbCrLf & "(" & StrCheck(jdhDR.Item("D_flug")) & ")"
                    End If

                    selectSdr_field = PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, i), 6)
                    ' The quantity comes from the course index in Spres_drug column 0, converted
                    ' to Short.
                    j_suuT(i).Text = AcquTyouzaiSuuInsu(CShort(Spres_drug(IpresNo, 0, i)), 1)


                    ' Column 9 values "1", "2" and "3" tint the combo blue, red and green. Only
                    ' "2" and "3" fill it, and then only above grade 3, with the first item
                    ' preselected; any other value keeps the previous BackColor.
                    j_kouhatuCO(i).Items.Clear()
                    If Sdrug_pres_Data(IpresNo, 9, i) = "1" Then
                        j_kouhatuCO(i).BackColor = Color.FromArgb(255, 230, 230, 255)
                    ElseIf Sdrug_pres_Data(IpresNo, 9, i) = "2" Then
                        j_kouhatuCO(i).BackColor = Color.FromArgb(255, 255, 230, 230)
                        If Igrade > 3 Then
                            SetDrugTouKouhatuComboDaHy(j_kouhatuCO(i), True, False, False, True, 1, 0, Sdrug_pres_Data(IpresNo, 0, i))
                            If j_kouhatuCO(i).Items.Count > 0 Then
                                j_kouhatuCO(i).Text = j_kouhatuCO(i).Items(0)
                            End If
                        End If
                    ElseIf Sdrug_pres_Data(IpresNo, 9, i) = "3" Then
                        j_kouhatuCO(i).BackColor = Color.FromArgb(255, 230, 255, 230)
                        If Igrade > 3 Then
                            SetDrugTouKouhatuComboDaHy(j_kouhatuCO(i), True, False, False, True, 1, 0, Sdrug_pres_Data(IpresNo, 0, i))
                            If j_kouhatuCO(i).Items.Count > 0 Then
                                j_kouhatuCO(i).Text = j_kouhatuCO(i).Items(0)
                            End If
                        End If
                    End If

                    If Benglish(IpresNo) = True Then
                        j_sayouT(i).Text = StrCheck(jdhDR.Item("I_engl_sayou"))
                        j_tyuuiT(i).Text = StrCheck(jdhDR.Item("I_engl_tyuui"))
                    Else
                        j_sayouT(i).Text = StrCheck(jdhDR.Item("I_cust_sayou"))
                        j_tyuuiT(i).Text = StrCheck(jdhDR.Item("I_cust_tyuui"))
                    End If

                    ' If DrugDatas returns several rows for one ID, the last row read wins here
                    ' and on every control. With no row, the column stays unset from the ReDim.
                    Sdr_data(0, i) = CStr(jdhDR.Item("D_ID"))
                    Sdr_data(1, i) = j_sikibetuT(i).Text
                    Sdr_data(2, i) = j_sayouT(i).Text
                    Sdr_data(3, i) = j_tyuuiT(i).Text
                Loop
            End If
            ' The reader is closed on each pass before the shared command runs ExecuteReader
            ' again.
            If Not (jdhDR.IsClosed) Then
                jdhDR.Close()
            End If

            ' The row is made visible even when no DrugDatas row matched.
            J_Visible(i, True)

        Next

        If Not (jdhCmd Is Nothing) Then
            jdhCmd.Dispose()
        End If

        ' The tapering pass runs only after all rows are filled, because it writes into j_kaisibiT
        ' for rows already set up.
        If Itokusyu_suu(IpresNo, 0) > 0 Then
            J_Tokusy_Youhou(dr_jdhCON)

        End If

        Exit Sub
        Resume Next

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' The caller's open connection is used only for the drug-name lookup in the prompt. Column 9
    ''' of Spres_drug is cleared for every drug first, so only drugs tagged in this pass carry "z_".
    ''' </summary>
    Private Sub J_Tokusy_Youhou(ByRef dr_jtyCON As OleDb.OleDbConnection)
        Dim i As Integer
        Dim A_zl As Integer = 0
        Dim t_w As Integer
        Dim t_w_Suu As Integer
        Dim Stz_youhou As String = ""
        Dim Schi_zi_zi As String = ""
        Dim Skaisi_hi As String = ""
        Dim Schi_zi As String = ""
        Dim Ssai_d As String = ""

        Dim Schi_syach As Boolean = False

        Dim Bchi_zi_flug As Boolean = False

        For i = 0 To Idrug_array_suu(IpresNo)
            Spres_drug(IpresNo, 9, i) = ""
        Next

        For i = 0 To Idrug_array_suu(IpresNo)
            ' The source is fixed, for each course, at the first drug whose current (Spres_zai
            ' column 11) or backup (Sback_zai_data column 8) instruction holds "3t". The current
            ' one wins when both match.
            If Bchi_zi_flug = False Then

                If InStr(Spres_zai(IpresNo, 11, CInt(Spres_drug(IpresNo, 0, i))), "3t") > 0 Then
                    Schi_syach = False
                    Bchi_zi_flug = True

                ElseIf (InStr(Sback_zai_data(IpresNo, 8, CInt(Spres_drug(IpresNo, 0, i))), "3t") > 0) Then
                    Schi_syach = True
                    Bchi_zi_flug = True
                End If
            End If

            ' Once a source is chosen, it stays in force for the following drugs until the inner
            ' scan clears Bchi_zi_flug.
            If Schi_syach Then
                Schi_zi = Sback_zai_data(IpresNo, 8, CInt(Spres_drug(IpresNo, 0, i)))
            Else
                Schi_zi = Spres_zai(IpresNo, 11, CInt(Spres_drug(IpresNo, 0, i)))
            End If

            ' Each drug whose instruction holds "3t" prompts the user. On Yes, RightStr(Schi_zi,
            ' "_") gives the key, and every drug whose instruction contains that key joins the
            ' group.
            If InStr(Schi_zi, "3t") > 0 Then
                If MsgBox(ConvDrugInsu(dr_jtyCON, Spres_drug(IpresNo, 1, i), 1, False) & " は漸減療法ですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Schi_zi_zi = RightStr(Schi_zi, "_")
                    For t_w = 0 To Idrug_array_suu(IpresNo)
                        If Schi_syach Then
                            Ssai_d = Sback_zai_data(IpresNo, 8, CInt(Spres_drug(IpresNo, 0, t_w)))
                        Else
                            Ssai_d = Spres_zai(IpresNo, 11, CInt(Spres_drug(IpresNo, 0, t_w)))
                        End If
                        If InStr(Ssai_d, Schi_zi_zi) > 0 Then
                            ' An instruction containing "t" starts the group on the calendar date.
                            ' Its days, the number after "|" in course column 5, seed t_w_Suu.
                            ' Following courses start that many days later and add their own days;
                            ' with 7 and then 5, the second course starts on day +7 and a third on
                            ' day +12.
                            If InStr(Ssai_d, "t") > 0 Then
                                ' A change of course index in Spres_drug column 0 opens a new step
                                ' and increments A_zl, so tags run "z_1", "z_2" and so on. Later
                                ' drugs of the same course reuse the step's date and tag.
                                If Stz_youhou <> Spres_drug(IpresNo, 0, t_w) Then
                                    Stz_youhou = Spres_drug(IpresNo, 0, t_w)
                                    A_zl = A_zl + 1
                                    j_kaisibiT(t_w).Text = Format(Dcalendar(IpresNo), "M月 d日")
                                    j_kaisibiT(t_w).Tag = "z_" & Format(A_zl, "")
                                    Spres_drug(IpresNo, 9, t_w) = "z_"
                                    t_w_Suu = CInt(Val(RightStrS(Spres_zai(IpresNo, 5, CInt(Spres_drug(IpresNo, 0, t_w))), "|")))
                                Else
                                    j_kaisibiT(t_w).Text = Format(Dcalendar(IpresNo), "M月 d日")
                                    j_kaisibiT(t_w).Tag = "z_" & Format(A_zl, "")
                                    Spres_drug(IpresNo, 9, t_w) = "z_"
                                End If
                            Else
                                If Stz_youhou <> Spres_drug(IpresNo, 0, t_w) Then
                                    Stz_youhou = Spres_drug(IpresNo, 0, t_w)
                                    A_zl = A_zl + 1
                                    Skaisi_hi = Format(DateAdd(DateInterval.Day, t_w_Suu, Dcalendar(IpresNo)), "M月 d日")
                                    j_kaisibiT(t_w).Text = Skaisi_hi
                                    j_kaisibiT(t_w).Tag = "z_" & Format(A_zl, "")
                                    Spres_drug(IpresNo, 9, t_w) = "z_"
                                    t_w_Suu = CInt(t_w_Suu + Val(RightStrS(Spres_zai(IpresNo, 5, CInt(Spres_drug(IpresNo, 0, t_w))), "|")))
                                Else
                                    j_kaisibiT(t_w).Text = Skaisi_hi
                                    j_kaisibiT(t_w).Tag = "z_" & Format(A_zl, "")
                                    Spres_drug(IpresNo, 9, t_w) = "z_"
                                End If
                            End If
                            ' Moving the outer index to the last matching drug means the outer
                            ' loop resumes after the group instead of prompting again for its
                            ' members.
                            i = t_w
                        End If
                        ' Any drug without the key clears the source flag, so the next outer pass
                        ' can choose a source afresh. A_zl and t_w_Suu are not reset, so a second
                        ' group continues the numbering.
                        If InStr(Ssai_d, Schi_zi_zi) = 0 And Bchi_zi_flug Then
                            Bchi_zi_flug = False
                        End If
                    Next
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' A connection is opened at the start and closed at the end, and is used only for the English
    ''' usage conversions.
    ''' </summary>
    Private Sub J_YOUHOU_DATA_HYOUZI()
        Dim A_curso As Integer
        Dim A_lbl_i As Integer

        Dim w_sbk As Single

        Dim A_kikata As String = ""

        Dim scol(4) As String

        Dim WyouhouCON As OleDb.OleDbConnection

        WyouhouCON = OpenNewYouhouCON()

        For A_curso = 0 To Idrug_array_suu(IpresNo)
            ' Course column 6 holds the kind, column 5 the days and column 7 the usage text, which
            ' is cut by RightStrS at ",". An external course of, say, 5 days gets "(5日分)"
            ' appended.
            A_kikata = PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, A_curso), 6)
            If A_kikata = "外用" AndAlso Val(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, A_curso), 5)) > 1 Then
                j_youhouT(A_curso).Text = RightStrS(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, A_curso), 7), ",") & "(" & PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, A_curso), 5) & "日分)"
            Else
                j_youhouT(A_curso).Text = RightStrS(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, A_curso), 7), ",")
            End If

            ' The five timing boxes and their scol slots are blanked for every row, so kinds that
            ' fill none of them show empty boxes.
            j_okiT(A_curso).Text = ""
            j_asaT(A_curso).Text = ""
            j_hiruT(A_curso).Text = ""
            j_yuuT(A_curso).Text = ""
            j_neruT(A_curso).Text = ""

            For A_lbl_i = 0 To 4
                scol(A_lbl_i) = ""
            Next

            If A_kikata = "内服" Or A_kikata = "内服_1" Or A_kikata = "一包" Or A_kikata = "浸煎" Or A_kikata = "湯" Or A_kikata = "内滴" Then
                ' For internal kinds, when AsaHiruYomi returns False, AsaHiruBanDX receives the
                ' unit, usage, column 8 and amount along with the five scol slots. The boxes then
                ' show those slots in order 0 to 4.
                If Not (AsaHiruYomi(A_curso)) Then
                    AsaHiruBanDX(Sdrug_pres_Data(IpresNo, 3, A_curso), PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, A_curso), 7), PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, A_curso), 8), Spres_drug(IpresNo, 2, A_curso), scol(0), scol(1), scol(2), scol(3), scol(4))
                    j_okiT(A_curso).Text = scol(0)
                    j_asaT(A_curso).Text = scol(1)
                    j_hiruT(A_curso).Text = scol(2)
                    j_yuuT(A_curso).Text = scol(3)
                    j_neruT(A_curso).Text = scol(4)
                End If

                If Benglish(IpresNo) = True Then
                    j_youhouT(A_curso).Text = ConvNaiYouhouEnglishInsu(WyouhouCON, j_youhouT(A_curso).Text, False)
                End If

            ElseIf A_kikata = "屯服" Then

                ' For as-needed courses, the BoolKeizyouKosuuInsu test comes before the unit
                ' checks. That case and a full-width "Ｌ" unit show the amount passed through
                ' NumZT(…, 2) plus up to six unit characters. A full-width "ｇ" shows "1包", and
                ' anything else shows "1".
                If BoolKeizyouKosuuInsu(Sdrug_pres_Data(IpresNo, 3, A_curso)) = True Then
                    w_sbk = Val(NumZT(CStr(Val(Spres_drug(IpresNo, 2, A_curso))), 2))
                    j_okiT(A_curso).Text = Format(CStr(w_sbk) & Strings.Left(Sdrug_pres_Data(IpresNo, 3, A_curso), 6))
                ElseIf InStr(Sdrug_pres_Data(IpresNo, 3, A_curso), "ｇ") > 0 Then
                    j_okiT(A_curso).Text = "1包"
                ElseIf InStr(Sdrug_pres_Data(IpresNo, 3, A_curso), "Ｌ") > 0 Then
                    w_sbk = Val(NumZT(CStr(Val(Spres_drug(IpresNo, 2, A_curso))), 2))
                    j_okiT(A_curso).Text = Format(CStr(w_sbk) & Strings.Left(Sdrug_pres_Data(IpresNo, 3, A_curso), 6))
                Else
                    j_okiT(A_curso).Text = "1"
                End If

                If Benglish(IpresNo) = True Then
                    j_youhouT(A_curso).Text = ConvTonYouhouEnglishInsu(WyouhouCON, j_youhouT(A_curso).Text, False)
                End If

            Else
                ' Other kinds show the amount and up to six unit characters in the first box, so 2
                ' with unit "枚" gives "2枚".
                j_okiT(A_curso).Text = CStr(Val(Spres_drug(IpresNo, 2, A_curso))) & Strings.Left(Sdrug_pres_Data(IpresNo, 3, A_curso), 6)
                If Benglish(IpresNo) = True Then
                    j_youhouT(A_curso).Text = ConvGaiYouhouEnglishInsu(WyouhouCON, j_youhouT(A_curso).Text, False)
                End If
            End If

            ' Non-empty Syouhou_data entries override the usage, start date, days and cycle boxes.
            ' This includes English text built above and any date J_Tokusy_Youhou wrote into
            ' j_kaisibiT before this method ran.
            If Len(Syouhou_data(IpresNo, 0, A_curso)) > 0 Then
                j_youhouT(A_curso).Text = Syouhou_data(IpresNo, 0, A_curso)
            End If
            If Len(Syouhou_data(IpresNo, 1, A_curso)) > 0 Then
                j_kaisibiT(A_curso).Text = Syouhou_data(IpresNo, 1, A_curso)
            End If
            If Len(Syouhou_data(IpresNo, 2, A_curso)) > 0 Then
                j_touyobiT(A_curso).Text = Syouhou_data(IpresNo, 2, A_curso)
            End If
            If Len(Syouhou_data(IpresNo, 3, A_curso)) > 0 Then
                j_cicleT(A_curso).Text = Syouhou_data(IpresNo, 3, A_curso)
            End If

            ' AsaHiruColor is applied only when Itouyo_time for this prescription is below 10.
            If Itouyo_time(IpresNo) < 10 Then
                AsaHiruColor(A_curso)
            End If

        Next

        CloseNewYouhouCON(WyouhouCON)

    End Sub

End Class
