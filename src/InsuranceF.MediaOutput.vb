' Builds a block of text records for one entry from state held on the form, and puts the result in
' a TextBox. MG_OUT appends records in a fixed order: an Out_RE header, an Out_HO line, one Out_KO
' line per active Bcu_kouhi slot from 1 to 4, then prescription, drug and comment lines, Out_TK
' lines, Out_KI lines and optional Out_ST lines. Drug codes come from ConvDrugInsu and from
' lookups in the DrugDatas table. Besides producing text, it raises the shared counters
' Irece_kensuu and Lrece_goukei and can append a message to Serror.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' drug_moCON must already be open, because ConvDrugInsu and the DrugDatas queries run on it.
    ''' Each record ends with vbNewLine, so the records come out one per line in the order they are
    ''' appended.
    ''' </summary>
    Private Sub MG_OUT(ByRef drug_moCON As OleDb.OleDbConnection, ByRef T_obj As System.Windows.Forms.TextBox, ByVal Lrese As Integer, ByVal Sre_mark As String, ByVal Sre_kensaku As String)

        ' Starts False on every call, so Lrece_goukei gains at most one amount per call even when
        ' Irece_kensuu is raised several times.
        Dim Lrese_point_only As Boolean
        Dim Sname As String
        Dim drug_rSQL As String = ""
        ' Reused for each of the four Bcu_kouhi slots: the number, the zyukyu value, the formatted
        ' Ifutan_r amount and the Izikogen_futa_r amount.
        Dim Sresult(3) As String
        Dim i, k, ll As Integer
        Dim dose_a As Integer
        Dim dbcmd As OleDb.OleDbCommand
        Dim dbrd As OleDb.OleDbDataReader
        Dim LineText As String
        Dim IangouCON As OleDb.OleDbConnection
        Dim Tanni As String = ""

        Dim STTanni As String

        Dim Stekiyou_all As String
        Dim Stekiyou_w As String

        ' Set when any SCZ row of a prescription written below has column 9 above zero; it later
        ' decides how SKI rows are passed to Out_KI.
        Dim Bdrug As Boolean

        ' One command object serves every DrugDatas lookup below. Its parameters are cleared
        ' before each reuse so that only one value is bound to the single ?.
        dbcmd = New OleDb.OleDbCommand
        dbcmd.Connection = drug_moCON
        LineText = Out_RE(Lrese, Sre_mark, Sre_kensaku) & vbNewLine

        ' Only an Ir_hoken(0) of 1, 3 or 4 adds the Out_HO line and counts toward the totals here.
        If Ir_hoken(0) = 1 Or Ir_hoken(0) = 3 Or Ir_hoken(0) = 4 Then

            LineText = LineText & Out_HO() & vbNewLine

            Irece_kensuu = Irece_kensuu + 1
            If Lrese_point_only = False Then
                ' Within this branch Ir_hoken(0) is never 2, so the choice rests on the other two
                ' tests. For example, Ir_hoken(1)=2 with IrCo_hoken(1)=2 adds Ipoint_r(5), while
                ' either one being 1 adds Ipoint_r(0).
                If Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then
                    Lrece_goukei = Lrece_goukei + Ipoint_r(5)
                Else
                    Lrece_goukei = Lrece_goukei + Ipoint_r(0)
                End If
                Lrese_point_only = True
            End If

        End If

        ' Slot 1 reads SpubS1_*, LpubS1_zyou and index 1 of the _r arrays, but Skounini_r(0),
        ' because Skounini_r is zero-based.
        If Bcu_kouhi(1) = True Then
            ' Clearing matters because Sresult is shared by all slots; without it, a Sresult(2) or
            ' (3) left by an earlier slot would be written out when this slot's test fails.
            For k = 0 To 3
                Sresult(k) = ""
            Next
            Sresult(0) = SpubS1_No
            Sresult(1) = SpubS1_zyukyu
            ' Field 11 from AcquKouhiDataInsu decides when the amount is written: 0 always, 2 only
            ' if it is positive, 3 only if LpubS1_zyou is positive, 4 only if LpubS1_zyou is
            ' positive and above the amount; 1 or any other value leaves it empty. For case 4,
            ' zyou 1000 with Ifutan_r(1) 800 gives "800", while Ifutan_r(1) 1200 gives "".
            Select Case Val(AcquKouhiDataInsu(SpubS1_No, 11))
                Case 0
                    Sresult(2) = Format(Ifutan_r(1), "")
                Case 2
                    If Ifutan_r(1) > 0 Then
                        Sresult(2) = Format(Ifutan_r(1), "")
                    End If
                Case 3
                    If LpubS1_zyou > 0 Then
                        Sresult(2) = Format(Ifutan_r(1), "")
                    End If
                Case 4
                    If LpubS1_zyou > 0 And LpubS1_zyou > Ifutan_r(1) Then
                        Sresult(2) = Format(Ifutan_r(1), "")
                    End If
                Case Else
                    Sresult(2) = ""
            End Select
            If Izikogen_futa_r(1) > 0 Then
                Sresult(3) = Format(Izikogen_futa_r(1), "")
            End If
            LineText = LineText & Out_KO(Sresult(0), Sresult(1), Skounini_r(0), Format(Iacceptance_r(1), ""), Format(Ipoint_r(1), ""), Sresult(2), Sresult(3)) & vbNewLine
            ' And binds tighter than Or, so the empty branch is taken whenever Ir_hoken(1) is 1
            ' and Ir_hoken(0) is 1, 3 or 4. Only otherwise can this slot raise the count and, if
            ' nothing was added yet, Lrece_goukei.
            If Ir_hoken(0) = 1 And Ir_hoken(1) = 1 Or (Ir_hoken(0) = 3 And Ir_hoken(1) = 1) Or (Ir_hoken(0) = 4 And Ir_hoken(1) = 1) Then
            Else
                If Ipoint_r(1) > 0 Then
                    Irece_kensuu = Irece_kensuu + 1
                    If Lrese_point_only = False Then
                        Lrece_goukei = Lrece_goukei + Ipoint_r(1)
                        Lrese_point_only = True
                    End If
                End If
            End If
        End If
        ' Same steps as slot 1, using SpubS2_*, LpubS2_zyou, index 2 and Skounini_r(1).
        If Bcu_kouhi(2) = True Then
            For k = 0 To 3
                Sresult(k) = ""
            Next
            Sresult(0) = SpubS2_No
            Sresult(1) = SpubS2_zyukyu
            Select Case Val(AcquKouhiDataInsu(SpubS2_No, 11))
                Case 0
                    Sresult(2) = Format(Ifutan_r(2), "")
                Case 2
                    If Ifutan_r(2) > 0 Then
                        Sresult(2) = Format(Ifutan_r(2), "")
                    End If
                Case 3
                    If LpubS2_zyou > 0 Then
                        Sresult(2) = Format(Ifutan_r(2), "")
                    End If
                Case 4
                    If LpubS2_zyou > 0 And LpubS2_zyou > Ifutan_r(2) Then
                        Sresult(2) = Format(Ifutan_r(2), "")
                    End If
                Case Else
                    Sresult(2) = ""
            End Select
            If Izikogen_futa_r(2) > 0 Then
                Sresult(3) = Format(Izikogen_futa_r(2), "")
            End If
            LineText = LineText & Out_KO(Sresult(0), Sresult(1), Skounini_r(1), Format(Iacceptance_r(2), ""), Format(Ipoint_r(2), ""), Sresult(2), Sresult(3)) & vbNewLine
            If Ir_hoken(0) = 1 And Ir_hoken(1) = 1 Or (Ir_hoken(0) = 3 And Ir_hoken(1) = 1) Or (Ir_hoken(0) = 4 And Ir_hoken(1) = 1) Then
            Else
                If Ipoint_r(2) > 0 Then
                    Irece_kensuu = Irece_kensuu + 1
                    If Lrese_point_only = False Then
                        Lrece_goukei = Lrece_goukei + Ipoint_r(2)
                        Lrese_point_only = True
                    End If
                End If
            End If
        End If
        ' Same steps as slot 1, using SpubS3_*, LpubS3_zyou, index 3 and Skounini_r(2).
        If Bcu_kouhi(3) = True Then
            For k = 0 To 3
                Sresult(k) = ""
            Next
            Sresult(0) = SpubS3_No
            Sresult(1) = SpubS3_zyukyu
            Select Case Val(AcquKouhiDataInsu(SpubS3_No, 11))
                Case 0
                    Sresult(2) = Format(Ifutan_r(3), "")
                Case 2
                    If Ifutan_r(3) > 0 Then
                        Sresult(2) = Format(Ifutan_r(3), "")
                    End If
                Case 3
                    If LpubS3_zyou > 0 Then
                        Sresult(2) = Format(Ifutan_r(3), "")
                    End If
                Case 4
                    If LpubS3_zyou > 0 And LpubS3_zyou > Ifutan_r(3) Then
                        Sresult(2) = Format(Ifutan_r(3), "")
                    End If
                Case Else
                    Sresult(2) = ""
            End Select
            If Izikogen_futa_r(3) > 0 Then
                Sresult(3) = Format(Izikogen_futa_r(3), "")
            End If
            LineText = LineText & Out_KO(Sresult(0), Sresult(1), Skounini_r(2), Format(Iacceptance_r(3), ""), Format(Ipoint_r(3), ""), Sresult(2), Sresult(3)) & vbNewLine
            If Ir_hoken(0) = 1 And Ir_hoken(1) = 1 Or (Ir_hoken(0) = 3 And Ir_hoken(1) = 1) Or (Ir_hoken(0) = 4 And Ir_hoken(1) = 1) Then
            Else
                If Ipoint_r(3) > 0 Then
                    Irece_kensuu = Irece_kensuu + 1
                    If Lrese_point_only = False Then
                        Lrece_goukei = Lrece_goukei + Ipoint_r(3)
                        Lrese_point_only = True
                    End If
                End If
            End If
        End If
        ' Same steps as slot 1, using SpubS4_*, LpubS4_zyou, index 4 and Skounini_r(3).
        If Bcu_kouhi(4) = True Then
            For k = 0 To 3
                Sresult(k) = ""
            Next
            Sresult(0) = SpubS4_No
            Sresult(1) = SpubS4_zyukyu
            Select Case Val(AcquKouhiDataInsu(SpubS4_No, 11))
                Case 0
                    Sresult(2) = Format(Ifutan_r(4), "")
                Case 2
                    If Ifutan_r(4) > 0 Then
                        Sresult(2) = Format(Ifutan_r(4), "")
                    End If
                Case 3
                    If LpubS4_zyou > 0 Then
                        Sresult(2) = Format(Ifutan_r(4), "")
                    End If
                Case 4
                    If LpubS4_zyou > 0 And LpubS4_zyou > Ifutan_r(4) Then
                        Sresult(2) = Format(Ifutan_r(4), "")
                    End If
                Case Else
                    Sresult(2) = ""
            End Select
            If Izikogen_futa_r(4) > 0 Then
                Sresult(3) = Format(Izikogen_futa_r(4), "")
            End If
            LineText = LineText & Out_KO(Sresult(0), Sresult(1), Skounini_r(3), Format(Iacceptance_r(4), ""), Format(Ipoint_r(4), ""), Sresult(2), Sresult(3)) & vbNewLine
            If Ir_hoken(0) = 1 And Ir_hoken(1) = 1 Or (Ir_hoken(0) = 3 And Ir_hoken(1) = 1) Or (Ir_hoken(0) = 4 And Ir_hoken(1) = 1) Then
            Else
                If Ipoint_r(4) > 0 Then
                    Irece_kensuu = Irece_kensuu + 1
                    If Lrese_point_only = False Then
                        Lrece_goukei = Lrece_goukei + Ipoint_r(4)
                        Lrese_point_only = True
                    End If
                End If
            End If
        End If

        ' Prescription lines are produced only when Bsyohou is True and Irese_tairyou is not 2;
        ' otherwise Bdrug stays False.
        If Bsyohou = True Then
            If Irese_tairyou <> 2 Then
                ' Each column i of SSH is one prescription, and rows of SCZ and SDR are tied to it
                ' through their column 0. Out_SH receives i + 1 as a one-based number.
                For i = 0 To UBound(SSH, 2)
                    LineText = LineText & Out_SH(i, i + 1) & vbNewLine
                    For k = 0 To UBound(SCZ, 2)
                        If i = Val(SCZ(0, k)) Then
                            If Val(SCZ(9, k)) > 0 Then
                                Bdrug = True
                            End If
                            LineText = LineText & Out_CZ(i, k, i + 1, dose_a) & vbNewLine
                        End If
                    Next
                    For k = 0 To UBound(SDR, 2)
                        ' Only SDR rows of this prescription whose column 8 is empty are written
                        ' here.
                        If i = Val(SDR(0, k)) And Len((SDR(8, k))) < 1 Then
                            drug_rSQL = ConvDrugInsu(drug_moCON, SDR(2, k), 0, False)
                            ' And binds tighter than Or, so a code starting with "6" always goes
                            ' to Out_IY. A code starting with "8" does too, unless SSH(1, i) is
                            ' "材料"; that case is handled by a branch further down.
                            If Strings.Left(drug_rSQL, 1) = "6" Or Strings.Left(drug_rSQL, 1) = "8" And SSH(1, i) <> "材料" Then
                                LineText = LineText & Out_IY(i, k, drug_rSQL) & vbNewLine
                            ElseIf Strings.Left(drug_rSQL, 1) = "7" And drug_rSQL <> "" Then

                                dbcmd.CommandText = "SELECT D_tani FROM DrugDatas WHERE D_ID=?"
                                dbcmd.Parameters.Clear()
                                dbcmd.Parameters.AddWithValue("?", drug_rSQL)

                                ' The While loop keeps the last row read; if no row matches, Tanni
                                ' keeps its value from an earlier drug, or "".
                                dbrd = dbcmd.ExecuteReader
                                While dbrd.Read
                                    Tanni = StrCheck(dbrd.Item("D_tani"))
                                End While
                                ' The reader is closed before the shared command is executed
                                ' again.
                                If dbrd.IsClosed = False Then
                                    dbrd.Close()
                                End If
                                LineText = LineText & Out_TO(k, drug_rSQL, Tanni, "") & vbNewLine
                            ElseIf Strings.Left(drug_rSQL, 1) = "8" And SSH(1, i) = "材料" Then
                                dbcmd.CommandText = "SELECT D_name,D_tani,D_rese_code FROM DrugDatas WHERE D_ID=?"
                                dbcmd.Parameters.Clear()
                                dbcmd.Parameters.AddWithValue("?", drug_rSQL)
                                ' Each matching row yields its own Out_TO line. D_rese_code is
                                ' used when it is nine characters long and starts with "7";
                                ' otherwise the fixed code "777770000" is sent together with
                                ' D_name.
                                dbrd = dbcmd.ExecuteReader
                                While dbrd.Read
                                    Tanni = StrCheck(dbrd.Item("D_tani"))
                                    STTanni = StrCheck(dbrd.Item("D_rese_code"))
                                    If Len(STTanni) = 9 And Strings.Left(STTanni, 1) = "7" Then
                                        LineText = LineText & Out_TO(k, STTanni, Tanni, "") & vbNewLine
                                    Else
                                        Sname = StrCheck(dbrd.Item("D_name"))
                                        LineText = LineText & Out_TO(k, "777770000", Tanni, Sname) & vbNewLine
                                    End If
                                End While
                                If dbrd.IsClosed = False Then
                                    dbrd.Close()
                                End If
                            Else
                                ' Also reached for an empty code, because Left of "" matches none
                                ' of the tests. No record is written, and a message naming
                                ' DBin_outB.ScustS_name, the det_mediLI text and the code is
                                ' appended to Serror.
                                Serror = Serror & DBin_outB.ScustS_name & " 様の " & Me.det_mediLI.Text & " において、医薬品コード (" & drug_rSQL & ") が見つかりませんでした。手修正の必要があります。" & vbNewLine
                            End If
                        End If
                    Next
                    ' A second pass over the same SCZ rows appends Out_CO lines after the drug
                    ' lines.
                    For k = 0 To UBound(SCZ, 2)
                        If i = Val(SCZ(0, k)) Then
                            If SSH(1, i) = "浸煎" And Len(SCZ(6, k)) > 0 Then
                                ' A line is written only at the last of consecutive rows that
                                ' share columns 11, 4 and 6, or at the final row. For example,
                                ' rows 3 and 4 with equal values give a single line at row 4.
                                If k < UBound(SCZ, 2) Then
                                    If SCZ(11, k) <> SCZ(11, k + 1) Or SCZ(4, k) <> SCZ(4, k + 1) Or SCZ(6, k) <> SCZ(6, k + 1) Then
                                        ' The count in SCZ(6, k) is run through Format with "###"
                                        ' and then through FullStrLeft with "0" and 3 before being
                                        ' sent with "840000094".
                                        LineText = LineText & Out_CO("840000094", FullStrLeft(Format(Val(SCZ(6, k)), "###"), "0", 3)) & vbNewLine
                                    End If
                                Else
                                    LineText = LineText & Out_CO("840000094", FullStrLeft(Format(Val(SCZ(6, k)), "###"), "0", 3)) & vbNewLine
                                End If
                            ElseIf SSH(1, i) = "外用" And Len(SCZ(6, k)) > 1 Then
                                ' A separate connection from mainB is used for ConvDrugInsu in
                                ' mode 1, and it is closed after the loop.
                                IangouCON = mainB.OpenNewDrugCON
                                For ll = 0 To UBound(SDR, 2)
                                    ' Here the drug's column 0 is matched against the
                                    ' prescription index i.
                                    If i = Val(SDR(0, ll)) Then
                                        ' Written once per passing SCZ row of this prescription,
                                        ' so every drug of prescription i is repeated for each
                                        ' such row. The text is the part LeftStrS takes before " "
                                        ' from the ConvDrugInsu result, then a space, SCZ(6, k)
                                        ' and "日分".
                                        LineText = LineText & Out_CO("810000001", LeftStrS(ConvDrugInsu(IangouCON, SDR(2, ll), 1, False), " ") & " " & SCZ(6, k) & "日分") & vbNewLine
                                    End If
                                Next
                                mainB.CloseNewDrugCON(IangouCON)
                            End If
                            ' SCO is read with the same index k as SCZ, so the two arrays must be
                            ' row-aligned. The grouping here compares column 5 instead of column
                            ' 6.
                            If SCO(1, k) <> "" Then
                                If k < UBound(SCZ, 2) Then
                                    If SCZ(11, k) <> SCZ(11, k + 1) Or SCZ(4, k) <> SCZ(4, k + 1) Or SCZ(5, k) <> SCZ(5, k + 1) Then
                                        LineText = LineText & Out_CO(SCO(1, k), SCO(2, k)) & vbNewLine
                                    End If
                                Else
                                    LineText = LineText & Out_CO(SCO(1, k), SCO(2, k)) & vbNewLine
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        End If
        ' Stekiyou_r is split at commas, and each piece becomes one Out_TK line. The loop ends
        ' only once RightStr returns "", so it relies on RightStr shortening the text on each
        ' pass.
        If Stekiyou_r <> "" Then
            Stekiyou_all = Stekiyou_r
            Do While Stekiyou_all <> ""
                Stekiyou_w = LeftStrS(Stekiyou_all, ",")
                Stekiyou_all = RightStr(Stekiyou_all, ",")
                LineText = LineText & Out_TK(Stekiyou_w) & vbNewLine
            Loop
        End If

        ' With Bdrug set, every SKI row passes its column 6 as the second argument.
        If Bdrug = True Then

            For i = 0 To UBound(ReseB.SKI, 2)
                LineText = LineText & Out_KI(i, ReseB.SKI(6, i), "", ReseB.SKI(5, i)) & vbNewLine
            Next

        Else
            For i = 0 To UBound(ReseB.SKI, 2)
                ' Without Bdrug, rows whose column 6 contains any of these three codes pass it as
                ' the third argument instead, leaving the second empty.
                If InStr(ReseB.SKI(6, i), "440000810") > 0 Or InStr(ReseB.SKI(6, i), "440001510") > 0 Or InStr(ReseB.SKI(6, i), "440001910") > 0 Then
                    LineText = LineText & Out_KI(i, "", ReseB.SKI(6, i), ReseB.SKI(5, i)) & vbNewLine
                Else
                    LineText = LineText & Out_KI(i, ReseB.SKI(6, i), "", ReseB.SKI(5, i)) & vbNewLine
                End If
            Next

        End If

        ' Out_ST lines are added only when Irese_bunkatu is 1, one for each column of ReseB.SST.
        If Irese_bunkatu = 1 Then
            For i = 0 To ReseB.SST.GetUpperBound(1)
                LineText = LineText & Out_ST(i) & vbNewLine
            Next
        End If
        ' The whole text replaces the TextBox content in one assignment rather than being
        ' appended.
        T_obj.Text = LineText

    End Sub
End Class
