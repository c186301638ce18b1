' Rebuilds an imported returned-receipt file for resubmission, and lets the user switch the
' insurance record behind a returned receipt. The rebuild reads RECEIPTY.<Skakutyou> in the HenOpe
' folder twice. The first pass pairs each RE line with exactly one RE_ID in considerations. The
' second pass regenerates text for each pair through RECEIPT and MG_OUT, keeps selected original
' lines, and then overwrites the same file with the result. The insurance change works from
' ReseB.Scons_reserve and ReseB.ScustID_r, which the rebuild loop sets: it finds or inserts an
' insurances row and repoints considerations, hokens and, if the user agrees, insu_custs to it.
Option Strict Off
Option Explicit On
Imports System.data.oledb
Imports VB = Microsoft.VisualBasic
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lookup and output are kept in separate passes over the same file. Pass one collects
    ''' reserve/RE_ID pairs in ShenreiReID and counts them in Ihenrei_suu. Pass two builds the whole
    ''' output in Sprint, and the file is replaced only after both passes finish. Problems found in
    ''' pass one are gathered in Skanzitu and shown at the end instead of stopping the run.
    ''' </summary>
    Private Sub henFileAllMakeB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles henFileAllMakeB.Click
        Dim L_number As Integer
        Dim S3kumi As String
        Dim Sdoctor As String
        Dim ShenreiReID(,) As String
        Dim Ihen_count As Integer
        Dim mycn As System.data.oledb.OleDbConnection
        Dim Drec As OleDbDataReader
        Dim Drec3 As OleDbDataReader
        Dim Dcom As New OleDbCommand
        Dim Sprint As String
        Dim Line As String
        Dim Nnyuu_did_flug As Boolean
        Dim Bcancel_hantei As Boolean
        Dim Skanzitu As String
        Dim fileNo As Integer

        S3kumi = ""
        Sdoctor = ""
        Sprint = ""
        ' Starts as a 2×1 array because ReDim Preserve below may only change the last dimension.
        ' Row 0 holds the reserve value and row 1 the RE_ID, and each accepted receipt adds one
        ' column.
        ShenreiReID = New String(,) {{""}, {""}}
        Skanzitu = ""

        ' Only a file already imported under exactly this path is processed; any other Sfile_name,
        ' empty included, ends the handler before any connection is opened.
        If Sfile_name <> mainB.SinfoDir & "\HenOpe\" & "RECEIPTY." & Skakutyou Then
            MsgBox("返戻ファイルが取り込まれていません。")
            Exit Sub
        End If

        Call GuideB7.GuideIndicateGu("ReDiHen3", 1)
        ' From here runtime errors jump to ERR_HANDLER rather than propagating.
        On Error GoTo ERR_HANDLER
        ' Form-level returned-receipt state is reset so values from an earlier run are not carried
        ' into this one.
        Shen_rece_data = Nothing
        Ihen_list_id = 0
        Ihen_flug = 2

        'NEWのコネクション
        mycn = mainB.OpenNewTyouzaiCON()

        Dcom.Connection = mycn
        'NEWのコネクション
        Dim mycndrug As System.Data.OleDb.OleDbConnection = mainB.OpenNewDrugCON()

        ' Cleared so no search number from an earlier receipt lingers during pass one; pass two
        ' sets it again from each RE line.
        ReseB.SkensakuNo = ""
        Ihenrei_suu = 0

        ' The first line is a header kept in Shen_yakkyoku; after it, each line starting with RE
        ' begins one receipt.
        fileNo = FreeFile()
        FileOpen(fileNo, mainB.SinfoDir & "\HenOpe\" & "RECEIPTY." & Skakutyou, OpenMode.Input)
        Shen_yakkyoku = LineInput(fileNo)
        Do Until EOF(fileNo)
            Line = LineInput(fileNo)
            If VB.Left(Line, 2) = "RE" Then ' レセプト単位
                ReseB.Scons_reserve = Usefle.SeekStrRight(Line, ",", 35)
                Dcom.CommandText = "SELECT DISTINCT RE_ID FROM considerations WHERE " & _
                "CO_reserve=?"
                Dcom.Parameters.Clear()
                Dcom.Parameters.AddWithValue("@CO_reserve", If(ReseB.Scons_reserve, ""))
                ' The reader runs once only to count distinct RE_IDs. Exactly one is accepted;
                ' zero matches or a reserve shared by several RE_IDs both fall to the Else branch.
                Ihen_count = 0
                Drec = Dcom.ExecuteReader()
                Do Until Drec.Read <> True
                    Ihen_count = Ihen_count + 1
                Loop
                If Not Drec.IsClosed Then Drec.Close()
                If Ihen_count = 1 Then
                    ' The same command and parameter are executed again to read the single RE_ID;
                    ' the counting reader has to be closed first.
                    Drec = Dcom.ExecuteReader()
                    Do Until Drec.Read <> True
                        '返戻分のレコードをセット
                        ReDim Preserve ShenreiReID(1, Ihenrei_suu)
                        ShenreiReID(0, Ihenrei_suu) = ReseB.Scons_reserve
                        ShenreiReID(1, Ihenrei_suu) = Usefle.StrCheck(Drec.Item("RE_ID"))
                        ' An empty RE_ID aborts the whole run, so the file, reader, command and
                        ' both connections are closed here, before leaving without reaching the
                        ' common cleanup.
                        If Len(Usefle.StrCheck(Drec.Item("RE_ID"))) < 1 Then
                            MsgBox("再請求レセプトに関する、まとめが不完全です。")
                            FileClose(fileNo)
                            If Not Drec.IsClosed Then Drec.Close()
                            If Not Dcom Is Nothing Then Dcom.Dispose()
                            mainB.CloseNewTyouzaiCON(mycn)
                            mainB.CloseNewDrugCON(mycndrug)
                            Exit Sub
                        End If
                        Ihenrei_suu = Ihenrei_suu + 1
                    Loop
                    If Not Drec.IsClosed Then Drec.Close()
                Else
                    ' The rejected receipt is reported using fields 4 and 12 of the RE line, is
                    ' left for manual work, and pass one continues with the next line.
                    Skanzitu = Skanzitu & Usefle.SeekStrRight(Line, ",", 4) & " 様の、" & Usefle.SeekStrRight(Line, ",", 12) & " におけるレセプトが作成できませんでした。手動で作成してください。" & vbCrLf
                End If
            End If
        Loop
        FileClose(fileNo)
        Irece_kensuu = 0
        Lrece_goukei = 0
        fileNo = FreeFile()
        ' Pass two reopens the file from the start and writes the header into Sprint first, so the
        ' output keeps it as its first line.
        FileOpen(fileNo, mainB.SinfoDir & "\HenOpe\" & "RECEIPTY." & Skakutyou, OpenMode.Input)
        Shen_yakkyoku = LineInput(fileNo)
        Sprint = Sprint & Shen_yakkyoku & vbCrLf
        Do Until EOF(fileNo)
            Line = LineInput(fileNo)
            If VB.Left(Line, 2) = "RE" Then ' レセプト単位
                ' Cancel state is per receipt: each RE line clears it, and only a failed hospital
                ' lookup below sets it again.
                Bcancel_hantei = False
                ' Receipt number, month, reserve and search number are placed on the shared
                ' objects before RECEIPT and MG_OUT are called. The month comes from field 3
                ' converted by ConvNengetuMG and formatted as yyyy/MM.
                mainB.Lrece_no = Val(Usefle.SeekStrRight(Line, ",", 1))
                ReseB.Schoice_month = Format(CDate(MG_reseB7.ConvNengetuMG(False, Usefle.SeekStrRight(Line, ",", 3), 1)), "yyyy/MM")
                ReseB.Scons_reserve = Usefle.SeekStrRight(Line, ",", 35)
                ReseB.SkensakuNo = Usefle.SeekStrRight(Line, ",", 37)
                ' Every stored pair is compared, so an RE line whose reserve was rejected in pass
                ' one matches nothing and gets no regenerated text.
                For L_number = 0 To Ihenrei_suu - 1
                    If ShenreiReID(0, L_number) = ReseB.Scons_reserve Then
                        '返戻された処方せんを抽出
                        '病院データの抽出とコピー
                        Dcom.CommandText = "SELECT hospitals.HO_telID,HO_medical,HO_address,HO_ken,HO_tensuu,HO_code,IC_custTelID " & _
                            "FROM hospitals INNER JOIN considerations ON considerations.HO_telID=hospitals.HO_telID WHERE " & _
                        "RE_ID=?"
                        Dcom.Parameters.Clear()
                        Dcom.Parameters.AddWithValue("@RE_ID", If(ShenreiReID(1, L_number), ""))
                        Nnyuu_did_flug = False
                        Drec3 = Dcom.ExecuteReader
                        Do Until Drec3.Read <> True
                            ' Hospital data for the receipt is copied into the ReseB _r fields,
                            ' with HO_telID and HO_medical passed through SharpRemoveInsu.
                            ReseB.ScustID_r = Drec3.Item("IC_custTelID")
                            ReseB.SmediID_r = InsuB.SharpRemoveInsu(Usefle.StrCheck((Drec3.Item("HO_telID"))))
                            ReseB.Smedical_r = InsuB.SharpRemoveInsu(Usefle.StrCheck(Drec3.Item("HO_medical")))
                            ReseB.Saddress_r = Usefle.StrCheck(Drec3.Item("HO_address"))
                            ReseB.SkenCode_r = Usefle.StrCheck(Drec3.Item("HO_ken"))
                            ReseB.SmediTensuu_r = Usefle.StrCheck(Drec3.Item("HO_tensuu"))
                            ReseB.SmediCode_r = Usefle.StrCheck(Drec3.Item("HO_code"))
                            ' A True result ends the handler at once with the default cursor,
                            ' leaving the rest of the file unprocessed and the output unwritten.
                            If RECEIPT(mycn, ShenreiReID(1, L_number)) Then
                                Cursor.Current = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If

                            ' MGreseF is shown so MG_OUT has its mgT box to write into; that text
                            ' is appended to Sprint, and the form is closed before the next row.
                            Call GaiDoctHospClear()
                            MGreseF.Show()
                            MG_OUT(mycndrug, MGreseF.mgT, mainB.Lrece_no, ShenreiReID(0, L_number), ReseB.SkensakuNo)
                            Sprint = Sprint & MGreseF.mgT.Text
                            MGreseF.Close()
                            Nnyuu_did_flug = True
                        Loop
                        If Not Drec3.IsClosed Then Drec3.Close()
                        ' When no hospital row joins to the record, Bcancel_hantei stays True until
                        ' the next RE line. That makes the original RE line and its following
                        ' lines be copied as they are.
                        If Nnyuu_did_flug = False Then
                            Bcancel_hantei = True
                            MsgBox(Usefle.SeekStrRight(Line, ",", 4) & " 様の " & Usefle.SeekStrRight(Line, ",", 12) & " におけるレセプトが作成できませんでした。手動で処理してください。")
                        End If
                    End If
                Next
            End If
            ' Which original lines survive depends on Ihen_kind. Kind 1 keeps lines whose leading
            ' field, as SeekStrLeft returns it, has value 8. Kind 2 keeps values 1 to 4 and 11 to
            ' 14. Both kinds keep HG lines and every line while Bcancel_hantei is set; any other
            ' Ihen_kind keeps none. Under kind 2, a line led by 11 is kept and one led by 8 is
            ' dropped. An RE line gives Val 0, so it is kept only when cancelled.
            If Ihen_kind = 1 Then
                If Val(Usefle.SeekStrLeft(Line, ",", 1)) = 8 Or Bcancel_hantei <> False Or VB.Left(Line, 2) = "HG" Then
                    Sprint = Sprint & Line & vbCrLf
                End If
            ElseIf Ihen_kind = 2 Then
                If Val(Usefle.SeekStrLeft(Line, ",", 1)) = 1 Or Val(Usefle.SeekStrLeft(Line, ",", 1)) = 2 Or Val(Usefle.SeekStrLeft(Line, ",", 1)) = 3 Or _
                Val(Usefle.SeekStrLeft(Line, ",", 1)) = 4 Or Val(Usefle.SeekStrLeft(Line, ",", 1)) = 11 Or Val(Usefle.SeekStrLeft(Line, ",", 1)) = 12 Or _
                Val(Usefle.SeekStrLeft(Line, ",", 1)) = 13 Or Val(Usefle.SeekStrLeft(Line, ",", 1)) = 14 Or Bcancel_hantei <> False Or VB.Left(Line, 2) = "HG" Then
                    Sprint = Sprint & Line & vbCrLf
                End If
            End If
        Loop
        FileClose(fileNo)
        ' The imported file is deleted and rewritten from Sprint, so the regenerated content takes
        ' its place under the same name.
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\HenOpe\" & "RECEIPTY." & Skakutyou) Then
            Kill(mainB.SinfoDir & "\HenOpe\" & "RECEIPTY." & Skakutyou)
        End If
        fileNo = FreeFile()
        FileOpen(fileNo, mainB.SinfoDir & "\HenOpe\" & "RECEIPTY." & Skakutyou, OpenMode.Output)
        ' PrintLine adds its own line end after Sprint, which already ends with vbCrLf.
        PrintLine(fileNo, Sprint)
        FileClose(fileNo)
        ' After a rebuild, import and all-make are disabled, and inspect, reset, make and write
        ' are enabled.
        Me.henFileImportB.Enabled = False
        Me.henFileInspectB.Enabled = True
        Me.henFileResetB.Enabled = True
        Me.henFileMakeB.Enabled = True
        Me.henFileAllMakeB.Enabled = False
        Me.henFileWriteB.Enabled = True

        Call MGreseF.Show()
        ' An empty Skanzitu means every RE line was paired; otherwise the collected messages are
        ' shown and file_writeB is relabelled so they can be saved.
        If Len(Skanzitu) < 1 Then
            MGreseF.mgT.Text = "^再提出ファイルの作成が終了しました。"
        Else
            MGreseF.mgT.Text = Skanzitu
        End If
        MGreseF.mgT.Enabled = True
        MGreseF.file_writeB.Visible = True
        MGreseF.file_writeB.Text = "エラー内容の保存"

        Call GuideB7.GuideIndicateGu("ReDiHen", 1)

        If Not Dcom Is Nothing Then Dcom.Dispose()
        mainB.CloseNewTyouzaiCON(mycn)
        mainB.CloseNewDrugCON(mycndrug)
        Exit Sub
'----------------ERROR----------------'
ERR_HANDLER:
        ' Errors 58 (file already exists) and 75 (path/file access) resume at the next statement,
        ' and the run continues. Error 13 (type mismatch) ends the handler without a message; any
        ' other error is shown by number and text before the cleanup.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        End If
        If Err.Number <> 13 Then
            MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        End If
        If Not Dcom Is Nothing Then Dcom.Dispose()
        mainB.CloseNewTyouzaiCON(mycn)
        mainB.CloseNewDrugCON(mycndrug)
        ' Closes whichever file number was open when the error arose.
        FileClose(fileNo)
    End Sub


    ''' <summary>
    ''' Reads the single CO_insu behind ReseB.Scons_reserve and builds the wanted insurance from the
    ''' edited text boxes plus the rate, syokumu and date fields of the current row. It reuses an
    ''' identical existing row or inserts a new one, then points the receipt's records at that
    ''' IN_ID.
    ''' </summary>
    Private Sub hen_hoken_changeC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hen_hoken_changeB.Click
        '保険事項を変更して保存します
        Dim Yret As Integer
        Dim INID As Integer
        Dim INIDnew As Integer
        Dim mycn As System.data.oledb.OleDbConnection
        mycn = mainB.OpenNewTyouzaiCON()
        Dim Dcom As New OleDbCommand
        Dim Drec As OleDbDataReader
        Dim Dcom2 As New OleDbCommand
        Dim Drec2 As OleDbDataReader
        Try
            Dcom.Connection = mycn
            Dcom2.Connection = mycn
            Dcom.CommandText = "SELECT DISTINCT CO_insu FROM considerations WHERE " & _
            "CO_reserve=?"
            Dcom.Parameters.AddWithValue("@CO_reserve", If(ReseB.Scons_reserve, ""))
            Dim count As Integer
            count = 0
            Drec = Dcom.ExecuteReader()
            Do Until Drec.Read <> True
                count = count + 1
            Loop
            If Not Drec.IsClosed Then Drec.Close()

            ' As in the rebuild, only one distinct CO_insu is accepted. None or several means this
            ' screen cannot change the receipt, so the button is hidden and the handler leaves.
            If count = 1 Then
                Drec = Dcom.ExecuteReader()
                Do Until Drec.Read <> True
                    INID = Drec.Item("CO_insu")
                Loop
                If Not Drec.IsClosed Then Drec.Close()
            Else
                MsgBox("対象となる調剤データが存在しないため、保険請求画面での保険変更が出来ません。" & vbCrLf & _
                    "患者データ画面で修正後、対象となる調剤データを再入力してください。")
                hen_hoken_changeB.Visible = False
                If Not Dcom Is Nothing Then Dcom.Dispose()
                If Not Dcom2 Is Nothing Then Dcom2.Dispose()
                mainB.CloseNewTyouzaiCON(mycn)
                Exit Sub
            End If

            Dcom.Parameters.Clear()
            ' Parameters is cleared first because this query takes none; INID is an Integer read
            ' from the database and is concatenated into the text.
            Dcom.CommandText = "SELECT * FROM insurances WHERE IN_ID=" & INID
            Drec = Dcom.ExecuteReader()
            Do Until Drec.Read <> True

                ' The search matches all seven columns; if several rows match, INIDnew ends with
                ' the last one read.
                Dcom2.CommandText = "SELECT * FROM insurances WHERE IN_insurance=? AND IN_kigou=? AND IN_bangou=? AND IN_rate=?" & _
                " AND IN_syokumu=? AND IN_koufu_date=?" & _
                " AND IN_yuukou_date=?"
                Dcom2.Parameters.Clear()
                Dcom2.Parameters.AddWithValue("@IN_insurance", Usefle.ChrCnd(VB.Trim(Me.detailsT3.Text)))
                Dcom2.Parameters.AddWithValue("@IN_kigou", Trim(Me.detailsT4.Text))
                Dcom2.Parameters.AddWithValue("@IN_bangou", Usefle.ChrCnd(VB.Trim(Me.detailsT5.Text)))
                Dcom2.Parameters.AddWithValue("@IN_rate", Drec.Item("IN_rate"))
                Dcom2.Parameters.AddWithValue("@IN_syokumu", Drec.Item("IN_syokumu") & "")
                Dcom2.Parameters.AddWithValue("@IN_koufu_date", Drec.Item("IN_koufu_date") & "")
                Dcom2.Parameters.AddWithValue("@IN_yuukou_date", Drec.Item("IN_yuukou_date") & "")
                Dim henkou_on As Boolean
                Dim Yret2 As Integer
                henkou_on = False
                Drec2 = Dcom2.ExecuteReader
                Do Until Drec2.Read = False
                    INIDnew = Usefle.ValCheck(Drec2.Item("IN_ID"))
                    henkou_on = True
                Loop
                If Not Drec2.IsClosed Then Drec2.Close()
                Dcom2.Parameters.Clear()
                ' The user is asked only when no identical row exists; declining hides the button
                ' and changes nothing.
                If henkou_on = False Then
                    If MsgBox("保険の変更を保存しますか ?", vbYesNo) = vbNo Then
                        Me.hen_hoken_changeB.Visible = False
                        If Not Dcom Is Nothing Then Dcom.Dispose()
                        If Not Dcom2 Is Nothing Then Dcom2.Dispose()
                        mainB.CloseNewTyouzaiCON(mycn)
                        Exit Sub
                    End If
                    Dcom2.CommandText = "INSERT INTO insurances (IN_insurance,IN_kigou,IN_bangou,IN_rate,IN_syokumu,IN_koufu_date,IN_yuukou_date,IN_recerve) VALUES (?,?,?," & _
                    "?,?,?,?,'')"
                    Dcom2.Parameters.AddWithValue("@IN_insurance", VB.Trim(Me.detailsT3.Text))
                    Dcom2.Parameters.AddWithValue("@IN_kigou", VB.Trim(Me.detailsT4.Text))
                    Dcom2.Parameters.AddWithValue("@IN_bangou", VB.Trim(Me.detailsT5.Text))
                    Dcom2.Parameters.AddWithValue("@IN_rate", Drec.Item("IN_rate"))
                    Dcom2.Parameters.AddWithValue("@IN_syokumu", Drec.Item("IN_syokumu") & "")
                    Dcom2.Parameters.AddWithValue("@IN_koufu_date", Drec.Item("IN_koufu_date") & "")
                    Dcom2.Parameters.AddWithValue("@IN_yuukou_date", Drec.Item("IN_yuukou_date") & "")
                    Yret2 = Dcom2.ExecuteNonQuery
                    Dcom2.Parameters.Clear()
                    ' The inserted row's IN_ID is taken as the largest IN_ID in the table after
                    ' the insert.
                    Dcom2.CommandText = "SELECT MAX(IN_ID) AS max_ID FROM insurances"
                    Drec2 = Dcom2.ExecuteReader
                    Do Until Drec2.Read = False
                        INIDnew = Drec2.Item("max_ID")
                    Loop
                    If Not Drec2.IsClosed Then Drec2.Close()
                End If
            Loop
            If Not Drec.IsClosed Then Drec.Close()

            ' INIDnew stays 0 when no insurances row has IN_ID = INID; then nothing is updated,
            ' though the button is still hidden.
            If INIDnew > 0 Then
                Dcom.CommandText = "UPDATE considerations SET CO_insu=" & INIDnew & " WHERE CO_reserve=?"
                ' Since Parameters was cleared before the IN_ID query, this is the only parameter.
                ' It stays on Dcom and also serves the CO_ID select that follows.
                Dcom.Parameters.AddWithValue("@CO_reserve", If(ReseB.Scons_reserve, ""))
                Yret = Dcom.ExecuteNonQuery
                Dcom.CommandText = "SELECT CO_ID FROM considerations WHERE CO_reserve=?"
                Drec = Dcom.ExecuteReader
                ' For each considerations row of the reserve, its hokens rows are repointed
                ' through Dcom2 while the reader on Dcom stays open.
                Do Until Drec.Read = False
                    Dcom2.CommandText = "UPDATE hokens SET IH_ID=" & INIDnew & " WHERE CO_ID=?"
                    Dcom2.Parameters.Clear()
                    Dcom2.Parameters.AddWithValue("@CO_ID", Drec.Item("CO_ID") & "")
                    Yret = Dcom2.ExecuteNonQuery
                Loop
                If Not Drec.IsClosed Then Drec.Close()
                Call GuideB7.GuideIndicateGu("ReDiHen2_1", 1)
                ' The patient's own link in insu_custs changes only on Yes, keyed by
                ' ReseB.ScustID_r as last set when hospital rows were read.
                If MsgBox("保険の変更を患者データにも反映させますか ?", vbYesNo) = vbYes Then
                    Dcom.CommandText = "UPDATE insu_custs SET IN_ID=" & INIDnew & " WHERE IC_custTelID=?"
                    Dcom.Parameters.Clear()
                    Dcom.Parameters.AddWithValue("@IC_custTelID", If(ReseB.ScustID_r, ""))
                    Yret = Dcom.ExecuteNonQuery
                End If
                Call GuideB7.GuideIndicateGu("ReDiHen2", 1)
            End If

            Me.hen_hoken_changeB.Visible = False
        Catch ex As Exception
            MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        Finally
            If Not Dcom Is Nothing Then Dcom.Dispose()
            If Not Dcom2 Is Nothing Then Dcom2.Dispose()
            mainB.CloseNewTyouzaiCON(mycn)
        End Try

    End Sub

    Private Sub hen_listB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hen_listB.Click
        ' Hides the list button and raises henreiPA above the other controls.
        hen_listB.Visible = False
        henreiPA.BringToFront()
    End Sub
End Class
