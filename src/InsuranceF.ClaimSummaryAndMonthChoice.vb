' Builds the monthly claim rows for the chosen month and handles the controls that pick the month,
' the claim mode and the returned-claim inspection step. The month handlers store the year and
' month in Schoice_month and call Date_Change. matomeB_Click then reads that value by position to
' find the month's consideration records, deletes and rebuilds the month's recepts rows, and
' writes each group's new claim ID back onto its considerations. Remarks from an earlier build are
' read before the delete and reused for claims whose old ID matches. mgRB_CheckedChanged and
' henFileInspectB_Click share Ihen_flug: switching mode sets it to 0, and inspecting raises it to
' at least 1.
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole build on one connection. It confirms with the user, keeps the remarks of an
    ''' earlier build, and deletes the month's recepts rows. Then, for each distinct group of
    ''' considerations (customer, institution, insurance, kind and memo), it numbers the group,
    ''' stamps that ID on the group's considerations and inserts one recepts row. Errors raised
    ''' after the On Error line go to Err1.
    ''' </summary>
    Private Sub matomeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles matomeB.Click
        ' T_cou, s_cou and h_cou number the social, national and category 4 series separately, so
        ' each series starts at 1. st_co counts processed groups for the progress bar.
        Dim T_cou, s_cou, st_co, h_cou As Integer
        Dim Brecum_id As Boolean
        Dim Bkubun_tekiyou As Boolean
        Dim k, Ipay_kubun, Irese_cnt, Ireturn, Isaved As Integer
        Dim Rese_a(,) As String
        Dim Tekiyou_a, tokki_a, tokki_b, tok_c, RE_ID_W, hoken_b, hoken_c, c_hoken, tokki_d As String
        Dim RE_hoken_W, RE_memo_W As String
        Dim houbetu_c As String
        Dim ben_C As String
        Dim DA_ORD As String
        Dim TokkiTekiCom As OleDb.OleDbCommand
        Dim TokkiTekiRe As OleDb.OleDbDataReader
        Dim SetReCom1 As OleDb.OleDbCommand
        Dim SetReCom3 As OleDb.OleDbCommand
        Dim RereadCom, ReadReCom As OleDb.OleDbDataReader
        Dim row_cou As Integer
        Dim Ken_cou As Integer
        Dim Im_DAORD_GENMEN As Integer

        '使用するコネクション。基本的にはすべてこのコネクションを用いる。
        Dim cn As OleDb.OleDbConnection

        cn = mainB.OpenNewTyouzaiCON()

        SetReCom1 = New OleDb.OleDbCommand
        TokkiTekiCom = New OleDb.OleDbCommand
        SetReCom3 = New OleDb.OleDbCommand

        tokki_b = ""
        tokki_a = ""
        tokki_d = ""
        hoken_b = ""
        tok_c = ""
        ben_C = ""
        Tekiyou_a = ""
        Bkubun_tekiyou = False
        hoken_c = ""
        c_hoken = ""
        houbetu_c = ""
        RE_hoken_W = ""
        RE_memo_W = ""

        Dim Srese_empty(1, 0) As String

        Srese_empty(0, 0) = ""
        Srese_empty(1, 0) = ""

        Rese_a = Srese_empty

        DA_ORD = "0000000000"

        On Error GoTo Err1

        ' Rese_a starts as Nothing and gains one column per kept claim, and Ken_cou holds the
        ' column count. With no kept claims, the lookup loop further down runs zero times.
        Rese_a = Nothing

        If MsgBox(Schoice_month & "　分のレセプトをまとめます。" & vbCrLf & "     よろしいですか？", _
                    MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            'もし前回出力していたらいったん消去する

            TokkiTekiCom.Connection = cn
            ' RE_ID begins with six digits taken from positions 1-4 and 6-7 of Schoice_month,
            ' which drops the slash from a YYYY/MM value.
            TokkiTekiCom.CommandText = "SELECT RE_ID,RE_tokki,RE_tekiyou FROM recepts" & _
                              " WHERE left(RE_ID,6)= ?"
            TokkiTekiCom.Parameters.Clear()
            TokkiTekiCom.Parameters.AddWithValue("?", Mid(Schoice_month, 1, 4) & Mid(Schoice_month, 6, 2))

            TokkiTekiRe = TokkiTekiCom.ExecuteReader

            ' Rows found here mean an earlier build. Answering No closes the reader, the command
            ' and the connection and leaves without changing anything.
            If TokkiTekiRe.HasRows = True Then
                GuideIndicateGu("ReDi1_2", 1)
                If MsgBox(Schoice_month & "　分のレセプトをまとめをすでに行っています。" & vbCrLf & _
                          "前回のまとめで行った出力フラグなどはもう一度入力する必要があります。" & vbCrLf & _
                          "実行してよろしいですか？", _
                        MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    If TokkiTekiRe.IsClosed = False Then
                        TokkiTekiRe.Close()
                    End If

                    If Not TokkiTekiCom Is Nothing Then
                        TokkiTekiCom.Dispose()
                    End If

                    mainB.CloseNewTyouzaiCON(cn)
                    Exit Sub
                End If
            End If

            ' The loop peels pieces off RE_tekiyou with LeftStrS and RightStr until nothing is
            ' left, and rebuilds the text with a comma after every piece. A row with neither
            ' RE_tokki nor any rebuilt remark is not kept.
            Do Until TokkiTekiRe.Read = False
                tokki_d = ""
                tokki_b = StrCheck(TokkiTekiRe.Item("RE_tekiyou"))
                Do While Not tokki_b = ""
                    tokki_a = LeftStrS(tokki_b, ",")
                    tokki_b = RightStr(tokki_b, ",")
                    tokki_d = tokki_d & tokki_a & ","
                Loop
                If StrCheck(TokkiTekiRe.Item("RE_tokki")) = "" And tokki_d = "" Then
                Else
                    ' ReDim Preserve can resize only the last dimension, so the three fields (old
                    ' ID, RE_tokki, remarks) are on the first dimension and the claims are on the
                    ' second.
                    ReDim Preserve Rese_a(2, Ken_cou)
                    Rese_a(0, Ken_cou) = StrCheck(TokkiTekiRe.Item("RE_ID"))
                    Rese_a(1, Ken_cou) = StrCheck(TokkiTekiRe.Item("RE_tokki"))
                    Rese_a(2, Ken_cou) = tokki_d
                    Ken_cou = Ken_cou + 1
                End If
            Loop

            If TokkiTekiRe.IsClosed = False Then
                TokkiTekiRe.Close()
            End If

            Cursor.Current = Cursors.WaitCursor

            ENABLED_Control_I(4)

            ' A Left of minus the base width places the bar fully to the left of the base, so it
            ' starts hidden.
            progressF.indicateP.Left = -progressF.baseP.Width
            progressF.Show()

            SetReCom1.Connection = cn
            SetReCom3.Connection = cn

            ' The delete runs only after the old remarks were copied into Rese_a. Doing it earlier
            ' would lose them.
            SetReCom1.CommandText = "DELETE * FROM recepts" & _
                                " WHERE left(RE_ID,6)= ?"
            SetReCom1.Parameters.Clear()
            SetReCom1.Parameters.AddWithValue("?", Mid(Schoice_month, 1, 4) & Mid(Schoice_month, 6, 2))

            Irese_cnt = SetReCom1.ExecuteNonQuery

            '全データ確認
            SetReCom1.CommandText = "SELECT DISTINCT insu_custs.IC_custTelID,insu_custs.IC_furigana,IC_customer,IC_birthdate,IC_mode,HO_telID,CO_insu,CO_kind,CO_kubun,CO_memo,RE_ID FROM considerations,insu_custs" & _
                " WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND NOT left(CO_ID,1)='C' AND left(CO_consdate,7)=? ORDER BY IC_furigana ASC"
            ' The query above gives one row per distinct group of the month, skips records whose
            ' CO_ID starts with C, and sorts by furigana, so the claim numbers follow reading
            ' order.
            SetReCom1.Parameters.Clear()
            SetReCom1.Parameters.AddWithValue("?", Schoice_month)

            ' The first pass only counts rows for the progress bar. A data reader moves forward
            ' only, so the same command is run again for the real pass.
            ReadReCom = SetReCom1.ExecuteReader

            Do Until ReadReCom.Read = False
                row_cou = row_cou + 1
            Loop

            If ReadReCom.IsClosed = False Then
                ReadReCom.Close()
            End If

            ReadReCom = SetReCom1.ExecuteReader

            Do Until ReadReCom.Read = False
                ' RE_ID_W restarts as YYYYMM for each group and then gets a series tag and number.
                ' For example, the third group that takes the social branch gets YYYYMM_S_3.
                RE_ID_W = Mid(Schoice_month, 1, 4) & Mid(Schoice_month, 6, 2)

                RE_hoken_W = ""
                c_hoken = ""
                RE_memo_W = ""
                DA_ORD = "0000000000"
                c_hoken = ""

                ' c_hoken receives IN_insurance for the group's insurance. If several rows match,
                ' the last one read wins; if none match, c_hoken stays empty.
                SetReCom3.CommandText = "SELECT IN_insurance FROM insurances WHERE IN_ID=?"
                SetReCom3.Parameters.Clear()
                SetReCom3.Parameters.AddWithValue("?", ReadReCom.Item("CO_insu"))
                RereadCom = SetReCom3.ExecuteReader

                Do Until RereadCom.Read = False
                    c_hoken = StrCheck(RereadCom.Item("IN_insurance"))
                Loop

                If RereadCom.IsClosed = False Then
                    RereadCom.Close()
                End If

                Ireturn = 0

                ' Category 4 groups take the _Z_ series with type 0__, and Ireturn stays 0, so
                ' their RE_No is 0.
                If ValCheck(ReadReCom.Item("CO_kubun")) = 4 Then
                    h_cou = h_cou + 1
                    RE_ID_W = RE_ID_W & "_Z_" & Format(h_cou)
                    RE_hoken_W = "0__"

                Else

                    RE_hoken_W = GetSyubetuHeiyou(cn, hoken_c, Schoice_month, Strings.Left(StrCheck(ReadReCom.Item("CO_kind")), 2), StrCheck(ReadReCom.Item("CO_memo")), ReadReCom.Item("HO_telID"), ReadReCom.Item("IC_custTelID"))

                    ' A group takes the national branch when AcquHokenInsu of c_hoken is 1, 3 or
                    ' 5, unless its type from GetSyubetuHeiyou starts with 2. Such a group always
                    ' joins the _S_ series. The national type then becomes type_, the last six
                    ' characters of c_hoken, _ and hoken_c.
                    If (AcquHokenInsu(c_hoken) = 1 Or AcquHokenInsu(c_hoken) = 3 Or AcquHokenInsu(c_hoken) = 5) And Not Val(Strings.Left(RE_hoken_W, 1)) = 2 Then

                        'State保健分
                        s_cou = s_cou + 1
                        RE_ID_W = RE_ID_W & "_K_" & Format(s_cou)
                        Ireturn = NARABI_Kokuho(RE_hoken_W, houbetu_c, hoken_c)
                        RE_hoken_W = RE_hoken_W & "_" & Strings.Right(c_hoken, 6) & "_" & hoken_c
                    Else

                        'State社保分
                        T_cou = T_cou + 1
                        RE_ID_W = RE_ID_W & "_S_" & Format(T_cou)
                        ' houbetu_c is 01 for a four-character insurance text and the first two
                        ' characters otherwise. For example, a text starting with 31 gives 31.
                        If Len(c_hoken) = 4 Then
                            houbetu_c = "01"
                        Else
                            houbetu_c = Strings.Left(c_hoken, 2)
                        End If

                        Ireturn = NARABI_Syaho(RE_hoken_W, houbetu_c, hoken_c)

                        RE_hoken_W = RE_hoken_W & "_" & houbetu_c & "_" & hoken_c
                    End If
                End If

                'ord Pay_kubun
                If Val(Mid(ReadReCom.Item("IC_mode"), 6, 2)) > 0 Then
                    ' Positions 6-7 of IC_mode give the pay category. When it is above zero, the
                    ' month's totals for this customer and institution go to AcquGendoPointInsu. A
                    ' positive result passes DA_ORD to NumStrChangeL with 1 at 1,1. DA_ORD is
                    ' reset to ten zeros for every group, so the flag never carries over to the
                    ' next one.
                    Ipay_kubun = Val(Mid(ReadReCom.Item("IC_mode"), 6, 2))

                    Dim Lm_point_c As Long
                    Dim Lm_futanwari_c As Long
                    Dim Lm_futan_c As Long

                    Lm_point_c = 0
                    Lm_futanwari_c = 0
                    Lm_futan_c = 0

                    MonthHospPointSQL(cn, ReadReCom.Item("IC_custTelID"), Schoice_month, ReadReCom.Item("HO_telID"), Lm_point_c, Lm_futanwari_c, Lm_futan_c)

                    If AcquGendoPointInsu(Lm_point_c, Lm_futanwari_c, Ipay_kubun) > 0 Then
                        DA_ORD = NumStrChangeL(DA_ORD, "1", 1, 1)

                    End If

                End If

                ' Saved remarks are kept for a claim whose RE_ID is among the saved ones. Any other
                ' claim, including one that is new since the earlier run, has its remarks rebuilt.
                ' ReadReCom still holds the RE_ID from the earlier run, because the UPDATE below runs
                ' only after this lookup. Saved remarks therefore follow the old numbering.
                Isaved = -1
                ' A linear search of the kept claims by old RE_ID; the first match is used.
                For k = 0 To Ken_cou - 1
                    If Rese_a(0, k) = StrCheck(ReadReCom.Item("RE_ID")) Then Isaved = k : Exit For
                Next
                If Isaved < 0 Then
                    ' Like the UPDATE below, this query also matches a null CO_memo.
                    TokkiTekiCom.CommandText = "SELECT CO_ID,CO_consdate,CO_bas_add,CO_add,CO_data FROM considerations" & _
                                     " WHERE IC_custTelID=? AND HO_telID=? AND CO_insu=? AND CO_kind=? AND (CO_memo=? OR IsNull(CO_memo)) AND left(CO_consdate,7)=?"
                    TokkiTekiCom.Parameters.Clear()
                    TokkiTekiCom.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("IC_custTelID")))
                    TokkiTekiCom.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("HO_telID")))
                    TokkiTekiCom.Parameters.AddWithValue("?", ValCheck(ReadReCom.Item("CO_insu")))
                    TokkiTekiCom.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("CO_kind")))
                    TokkiTekiCom.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("CO_memo")))
                    TokkiTekiCom.Parameters.AddWithValue("?", Schoice_month)

                    ' These values accumulate across the group's records, so they are reset for
                    ' every group that rebuilds its remarks.
                    Tekiyou_a = ""
                    Bkubun_tekiyou = False
                    ben_C = ""

                    Im_DAORD_GENMEN = 0
                    Brecum_id = False

                    TokkiTekiRe = TokkiTekiCom.ExecuteReader

                    ' For each record, one remark code chosen by CO_bas_add is added, followed by
                    ' digit pairs cut from CO_ID. Three branches take positions 6-7, 9-10, 12-13
                    ' and 15-16; the 450000570 branch takes only the first two pairs. Only the
                    ' first code that matches in this order applies, and each remark ends with a
                    ' comma.
                    Do Until TokkiTekiRe.Read = False
                        If InStr(TokkiTekiRe.Item("CO_bas_add"), "450000470") > 0 Then
                            Tekiyou_a = Tekiyou_a & "840000028;" & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 6, 2) _
                                        & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 9, 2) & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 12, 2) & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 15, 2) & ","
                        ElseIf InStr(TokkiTekiRe.Item("CO_bas_add"), "450000570") > 0 Then
                            Tekiyou_a = Tekiyou_a & "840000030;" & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 6, 2) _
                                        & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 9, 2) & ","
                        ElseIf InStr(TokkiTekiRe.Item("CO_bas_add"), "450000670") > 0 Then
                            Tekiyou_a = Tekiyou_a & "840000031;" & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 6, 2) _
                                        & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 9, 2) & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 12, 2) & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 15, 2) & ","
                        ElseIf InStr(TokkiTekiRe.Item("CO_bas_add"), "450000770") > 0 Then
                            Tekiyou_a = Tekiyou_a & "840000029" & ";" & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 6, 2) _
                                        & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 9, 2) & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 12, 2) & Mid(StrCheck(TokkiTekiRe.Item("CO_ID")), 15, 2) & ","

                        End If

                        ' Only the first record whose category is 1 to 4 adds its remark.
                        ' Bkubun_tekiyou keeps later records of the same claim from adding another.
                        If Bkubun_tekiyou = False And ConvPresDataInsu(StrCheck(TokkiTekiRe.Item("CO_data")), 1, 1, "", 1) = "1" Then
                            Tekiyou_a = Tekiyou_a & "820000167;,"
                            Bkubun_tekiyou = True
                        ElseIf Bkubun_tekiyou = False And ConvPresDataInsu(StrCheck(TokkiTekiRe.Item("CO_data")), 1, 1, "", 1) = "2" Then
                            Tekiyou_a = Tekiyou_a & "820000168;,"
                            Bkubun_tekiyou = True
                        ElseIf Bkubun_tekiyou = False And ConvPresDataInsu(StrCheck(TokkiTekiRe.Item("CO_data")), 1, 1, "", 1) = "3" Then
                            Tekiyou_a = Tekiyou_a & "820000169;,"
                            Bkubun_tekiyou = True
                        ElseIf Bkubun_tekiyou = False And ConvPresDataInsu(StrCheck(TokkiTekiRe.Item("CO_data")), 1, 1, "", 1) = "4" Then
                            Tekiyou_a = Tekiyou_a & "820000170;,"
                            Bkubun_tekiyou = True
                        End If

                        'DAORD
                        If InStr(TokkiTekiRe.Item("CO_add"), "440000810") > 0 Or InStr(TokkiTekiRe.Item("CO_add"), "440001510") > 0 Then
                            ' Im_DAORD_GENMEN counts the records whose CO_add holds either code.
                            ' Brecum_id records that the group has at least one record.
                            Im_DAORD_GENMEN = Im_DAORD_GENMEN + 1
                        End If

                        Brecum_id = True
                    Loop

                    If TokkiTekiRe.IsClosed = False Then
                        TokkiTekiRe.Close()
                    End If

                    If Brecum_id = True Then

                        ' These dated remarks are added only when two or more records carry the
                        ' codes. With exactly one, none is added. The query runs again with the
                        ' same parameters because the first reader was used up. Each matching
                        ' record adds 840000102; and the last two characters of CO_consdate.
                        If Im_DAORD_GENMEN > 1 Then
                            TokkiTekiRe = TokkiTekiCom.ExecuteReader
                            Do Until TokkiTekiRe.Read = False
                                If InStr(TokkiTekiRe.Item("CO_add"), "440000810") > 0 Or InStr(TokkiTekiRe.Item("CO_add"), "440001510") > 0 Then
                                    Tekiyou_a = Tekiyou_a & "840000102;" & Strings.Right(StrCheck(TokkiTekiRe.Item("CO_consdate")), 2) & ","
                                End If
                            Loop

                            If TokkiTekiRe.IsClosed = False Then
                                TokkiTekiRe.Close()
                            End If

                        End If

                        tok_c = ""

                        ' Only when mainB.Igrade is above 3, tok_c takes the pieces at IC_mode
                        ' positions 2-3 and 4-5, each only if its value is above zero. For
                        ' example, pieces 12 and 00 give 12.
                        If mainB.Igrade > 3 Then
                            If Val(Mid(ReadReCom.Item("IC_mode"), 2, 2)) > 0 Then
                                tok_c = Mid(ReadReCom.Item("IC_mode"), 2, 2)
                            End If
                            If Val(Mid(ReadReCom.Item("IC_mode"), 4, 2)) > 0 Then
                                tok_c = tok_c & Mid(ReadReCom.Item("IC_mode"), 4, 2)
                            End If
                        End If

                        ' tok_c wins when it is set. Otherwise ben_C becomes 04 only if
                        ' AgeFlugInDa returns 6 and the type starts with 2. In every other case it
                        ' stays empty from the reset.
                        If Len(tok_c) > 0 Then
                            ben_C = tok_c
                        ElseIf AgeFlugInDa(ReadReCom.Item("IC_birthdate")) = 6 And _
                            Val(Strings.Left(RE_hoken_W, 1)) = 2 Then

                            ben_C = "04"
                        End If
                    End If
                Else
                    ' A kept claim reuses both its RE_tokki and its remarks unchanged, instead of
                    ' the rebuilt values.
                    ben_C = Rese_a(1, Isaved)
                    Tekiyou_a = Rese_a(2, Isaved)
                End If

                ' The WHERE clause matches the remarks query, so the same records that fed the
                ' remarks receive the new ID, which links them to the row inserted next.
                SetReCom3.CommandText = "UPDATE considerations SET RE_ID=?" & _
                                    " WHERE IC_custTelID=? AND HO_telID=? AND CO_insu=? AND CO_kind=?" & _
                                    " AND (CO_memo=? OR IsNull(CO_memo)) AND left(CO_consdate,7)=?"
                SetReCom3.Parameters.Clear()
                SetReCom3.Parameters.AddWithValue("?", RE_ID_W)
                SetReCom3.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("IC_custTelID")))
                SetReCom3.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("HO_telID")))
                SetReCom3.Parameters.AddWithValue("?", ValCheck(ReadReCom.Item("CO_insu")))
                SetReCom3.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("CO_kind")))
                SetReCom3.Parameters.AddWithValue("?", StrCheck(ReadReCom.Item("CO_memo")))
                SetReCom3.Parameters.AddWithValue("?", Schoice_month)

                Irese_cnt = SetReCom3.ExecuteNonQuery

                ' RE_No receives the value that the NARABI call returned, RE_recerve is always
                ' empty, RE_data receives DA_ORD, and RE_memo_W is empty at this point.
                SetReCom3.CommandText = "INSERT INTO recepts (RE_ID,RE_hoken,RE_tokki,RE_tekiyou,RE_memo,RE_No,RE_recerve,RE_data)" & _
                                            " VALUES (?,?,?,?,?,?,'',?)"
                SetReCom3.Parameters.Clear()
                SetReCom3.Parameters.AddWithValue("?", RE_ID_W)
                SetReCom3.Parameters.AddWithValue("?", RE_hoken_W)
                SetReCom3.Parameters.AddWithValue("?", ben_C)
                SetReCom3.Parameters.AddWithValue("?", Tekiyou_a)
                SetReCom3.Parameters.AddWithValue("?", RE_memo_W)
                SetReCom3.Parameters.AddWithValue("?", Ireturn)
                SetReCom3.Parameters.AddWithValue("?", DA_ORD)

                Irese_cnt = SetReCom3.ExecuteNonQuery

                st_co = st_co + 1
                ' The bar slides from fully hidden to a left edge of zero. With row_cou 200 and st_co
                ' 50, its left edge is at minus three quarters of the width. row_cou is at least 1
                ' here because this loop runs only when rows exist.
                progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * st_co) / row_cou
                ' DoEvents lets the form repaint the progress bar during this long loop.
                Application.DoEvents()

            Loop

            If ReadReCom.IsClosed = False Then
                ReadReCom.Close()
            End If

            Cursor.Current = Cursors.Default

            ' Control state 5 follows a finished build. State 4 was set before the loop and state
            ' 6 is set on error.
            ENABLED_Control_I(5)
            If progressF Is Nothing Then
            Else
                progressF.Close()
            End If

        End If

        ' This guide message is shown after a finished build and also after a No at the first
        ' prompt.
        GuideIndicateGu("ReDi1_1", 1)

        If Not TokkiTekiCom Is Nothing Then
            TokkiTekiCom.Dispose()
        End If

        If Not SetReCom3 Is Nothing Then
            SetReCom3.Dispose()
        End If

        If Not SetReCom1 Is Nothing Then
            SetReCom1.Dispose()
        End If

        mainB.CloseNewTyouzaiCON(cn)

        Exit Sub
' The handler restores the cursor and closes the progress form, if it is loaded, before asking the
' user what to do.
Err1:
        Cursor.Current = Cursors.Default
        If FormLoad("progressF") = True Then
            progressF.Close()
        End If
        ENABLED_Control_I(6)
        ' Abort closes the readers, the commands and the connection, and the sub then ends. Retry
        ' runs the failing statement again. Ignore continues with the statement after it, so a
        ' failed write can leave one group without its row while the loop goes on.
        Dim button As Short = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), _
                                MsgBoxStyle.AbortRetryIgnore)
        Select Case button
            Case MsgBoxResult.Abort
                If Not TokkiTekiRe Is Nothing AndAlso Not TokkiTekiRe.IsClosed Then TokkiTekiRe.Close()
                If Not RereadCom Is Nothing AndAlso Not RereadCom.IsClosed Then RereadCom.Close()
                If Not ReadReCom Is Nothing AndAlso Not ReadReCom.IsClosed Then ReadReCom.Close()
                If Not TokkiTekiCom Is Nothing Then TokkiTekiCom.Dispose()
                If Not SetReCom3 Is Nothing Then SetReCom3.Dispose()
                If Not SetReCom1 Is Nothing Then SetReCom1.Dispose()
                mainB.CloseNewTyouzaiCON(cn)
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

    ''' <summary>
    ''' Both buttons share this handler, and each switch raises it once for the button turning off.
    ''' The Checked test makes only the button turning on act.
    ''' </summary>
    Private Sub mgRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mgRB1.CheckedChanged, mgRB0.CheckedChanged

        If CType(sender, RadioButton).Checked Then
            Dim rb As RadioButton = CType(sender, RadioButton)

            ' mgRB0 enables every pay choice, selects payRB0 and sets Ipay_kikan to 0. The other
            ' mode disables payRB0, payRB3 and payRB4, selects payRB1 and sets Ipay_kikan to 1.
            If rb.Name = "mgRB0" Then
                Bmg_rese = False
                payRB0.Enabled = True

                payRB0.Checked = True

                payRB1.Enabled = True
                payRB2.Enabled = True
                payRB3.Enabled = True
                payRB4.Enabled = True
                Ipay_kikan = 0
            Else
                Bmg_rese = True
                payRB0.Enabled = False

                payRB1.Enabled = True
                payRB1.Checked = True
                payRB2.Enabled = True
                payRB3.Enabled = False
                payRB4.Enabled = False
                Ipay_kikan = 1
            End If

            ' Switching mode sets Ihen_flug to 0, so the inspection state has to be rebuilt for
            ' the new mode.
            Ihen_flug = 0
            Bhen_LI_flug = False
        End If

    End Sub

    Private Sub monthCO_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles monthCO.TextChanged

        ' matomeB_Click reads Schoice_month by position (characters 1-4 and 6-7), so this
        ' year/month join has to keep that layout.
        Schoice_month = yearCO.Text & "/" & monthCO.Text

        Dim cn As OleDb.OleDbConnection
        cn = mainB.OpenNewTyouzaiCON()

        Date_Change(cn)

        mainB.CloseNewTyouzaiCON(cn)

    End Sub

    ''' <summary>
    ''' This does the same work as the TextChanged handler. Picking from the list can raise both
    ''' events, so Date_Change may run twice, each time on its own connection.
    ''' </summary>
    Private Sub monthCO_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles monthCO.SelectedIndexChanged
        Schoice_month = yearCO.Text & "/" & monthCO.Text

        Dim cn As OleDb.OleDbConnection
        cn = mainB.OpenNewTyouzaiCON()

        Date_Change(cn)

        mainB.CloseNewTyouzaiCON(cn)
    End Sub

    ''' <summary>
    ''' After HenreiOpenList runs, the file buttons are set up for inspection only when Ihen_flug is
    ''' 2. Any other value sets control state 9 instead.
    ''' </summary>
    Private Sub henFileInspectB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles henFileInspectB.Click

        GuideIndicateGu("ReDiHen2", 1)
        Call HenreiOpenList()

        ' A value below 1, such as the 0 set by a mode switch, is raised to 1, so it can never
        ' stay below 1 past this point.
        If Ihen_flug < 1 Then Ihen_flug = 1
        If Ihen_flug = 2 Then
            henFileImportB.Enabled = False

            henFileInspectB.Enabled = True
            henFileResetB.Enabled = True
            henFileMakeB.Enabled = True
            henFileAllMakeB.Enabled = False
            henFileWriteB.Enabled = True
        Else
            ENABLED_Control_I(9)
            Exit Sub
        End If

    End Sub
End Class
