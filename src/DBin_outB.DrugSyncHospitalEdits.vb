' Updates and deletes department rows, adds and deletes hospital rows, and merges one drug record
' into another in an OleDb database, asking the user at each step through message boxes. The two
' synchronization routines share module-level state with the dialog synchroF: the open reader is
' placed in synchroREA, a mode value in IsynchroFlug, and the chosen ID is read back from
' SsynchroID once the dialog closes. Candidate drugs are found first by a name fragment plus the
' first 9 characters of D_kizyunCode, and if that yields no choice, by the code prefix alone.
' Because OleDb placeholders are positional, every parameter list here is filled in the same order
' as the question marks in its SQL text. Each routine reports errors in a message box instead of
' raising them to the caller.
Partial Module DBin_outB
    ''' <summary>
    ''' Changes a department's ID, name and furigana, locating the row by its current ID Ide_ID.
    ''' Returns False when the name check rejects the input or the update throws, and True
    ''' otherwise.
    ''' </summary>
    Public Function UpdateDepaInOut(ByRef yr_udioCON As System.Data.OleDb.OleDbConnection, ByVal Idepa_id As Integer, _
              ByVal Sdepa_name As String, ByVal Sdepa_furigana As String, ByVal Ide_ID As Integer) As Boolean

        Dim Irec_cnt As Integer

        UpdateDepaInOut = False

        ' When this check on the new name returns True, the function restores the default pointer
        ' and returns False without touching the database.
        If InsuB.BoolField2BytInsu(yr_udioCON, "departments", "DE_name", Sdepa_name) = True Then
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        Dim yr_udioCMD As New OleDb.OleDbCommand

        yr_udioCMD.Connection = yr_udioCON
        ' The key can change here, from Ide_ID to Idepa_id. Both integers are placed directly in
        ' the text, so only the name and furigana are bound to the two placeholders, in that
        ' order.
        yr_udioCMD.CommandText = "UPDATE departments SET DE_ID=" & Idepa_id & ",DE_name=?,DE_furigana=? WHERE DE_ID=" & Ide_ID
        yr_udioCMD.Parameters.AddWithValue("@DE_name", Sdepa_name)
        yr_udioCMD.Parameters.AddWithValue("@DE_furigana", Sdepa_furigana)
        Try
            Irec_cnt = yr_udioCMD.ExecuteNonQuery()
        Catch ex As Exception
            yr_udioCMD.Dispose()
            Windows.Forms.MessageBox.Show(ex.ToString())
            Exit Function
        End Try

        If Not yr_udioCMD Is Nothing Then

            yr_udioCMD.Dispose()
        End If

        ' True means the statement ran, even if no row had DE_ID equal to Ide_ID, because Irec_cnt
        ' is never checked.
        UpdateDepaInOut = True

    End Function
    ''' <summary>
    ''' Lets the user pick a replacement for drug Sdr_id. After confirmation it repoints dispensing
    ''' records and customer allergy and concomitant-drug fields to the new ID, and can copy drug
    ''' info from the old record to the new one. On success the ByRef Sdr_id holds the chosen ID; if
    ''' nothing is chosen, nothing changes.
    ''' </summary>
    Public Sub SynchroDrugDoInOut(ByRef yr_sddoCON As System.Data.OleDb.OleDbConnection, ByRef dr_sddoCON As System.Data.OleDb.OleDbConnection, _
            ByRef Sdr_id As String, ByVal Sdr_name As String, ByVal Sdr_kizyun As String)

        Dim yCMD As New OleDb.OleDbCommand
        Dim dbREA As OleDb.OleDbDataReader
        Dim dCMD As New OleDb.OleDbCommand
        Dim dCMD1 As New OleDb.OleDbCommand
        Dim dCMD2 As New OleDb.OleDbCommand
        Dim dREA As OleDb.OleDbDataReader

        Dim Irec_cnt As Integer
        Dim SynchroID As String
        Dim Sdr_kana As String
        Dim Skeikadate As String
        Dim Jkigou As String

        Dim uCMD As OleDb.OleDbCommand

        Try

            yCMD.Connection = yr_sddoCON
            uCMD = New OleDb.OleDbCommand

            uCMD.Connection = yr_sddoCON

            dCMD.Connection = dr_sddoCON
            dCMD1.Connection = dr_sddoCON
            dCMD2.Connection = dr_sddoCON
            SynchroID = ""
            Sdr_kana = ""
            Skeikadate = ""

            ' Jkigou is a fragment derived from the drug name and is used as an INSTR search term
            ' on D_name.
            Jkigou = KanaChoice(Sdr_name)

            ' The name-based search runs only if the fragment is longer than 4 characters and
            ' longer than 40% of the full name. For example, with a 20-character name, a
            ' 6-character fragment fails (6 is not greater than 8), while a 9-character fragment
            ' passes.
            If Len(Jkigou) > 4 And Len(Jkigou) > (Len(Sdr_name) * 0.4) Then
                ' Candidates must contain the fragment in D_name and share the first 9 characters
                ' of D_kizyunCode with Sdr_kizyun. They are ordered by D_kana; the first
                ' placeholder is bound to Sdr_id.
                dCMD1.CommandText = DrugSQL("*", "? AND INSTR(D_name,?) AND Left(D_kizyunCode,9)=Left(?, 9) ORDER BY D_kana", 4)
                dCMD1.Parameters.Clear()
                dCMD1.Parameters.AddWithValue("@D_ID", Sdr_id)
                dCMD1.Parameters.AddWithValue("@D_name", Jkigou)
                dCMD1.Parameters.AddWithValue("@D_kizyunCode", Sdr_kizyun)

                dbREA = dCMD1.ExecuteReader

                If dbREA.HasRows Then

                    ' The reader is handed to the dialog through module-level state, and
                    ' SsynchroID is cleared first so that an empty value afterwards means no drug
                    ' was picked.
                    synchroREA = dbREA

                    If Not synchroREA Is Nothing Then
                        IsynchroFlug = 3
                        SsynchroID = ""
                        synchroF.ShowDialog()
                    End If
                    ' The shared reference is dropped once the dialog returns, but this routine
                    ' still owns closing dbREA.
                    synchroREA = Nothing

                    If Len(SsynchroID) > 0 Then
                        SynchroID = SsynchroID
                    End If

                End If

                If Not dbREA.IsClosed Then
                    dbREA.Close()
                End If

            End If

            ' This wider search, by code prefix only, runs when the name search was skipped, found
            ' no rows, or the user picked nothing.
            If Len(SynchroID) = 0 Then
                dCMD1.CommandText = DrugSQL("*", "? AND Left(D_kizyunCode,9)=Left(?, 9) ORDER BY D_kana", 4)
                dCMD1.Parameters.Clear()
                dCMD1.Parameters.AddWithValue("@D_ID", Sdr_id)
                dCMD1.Parameters.AddWithValue("@D_kizyunCode", Sdr_kizyun)

                dbREA = dCMD1.ExecuteReader

                If dbREA.HasRows Then

                    synchroREA = dbREA

                    If Not synchroREA Is Nothing And synchroREA.HasRows Then
                        IsynchroFlug = 3
                        SsynchroID = ""
                        synchroF.ShowDialog()
                    End If
                    synchroREA = Nothing

                    If Len(SsynchroID) > 0 Then
                        ' Here the chosen ID goes through Val, so only its leading number is kept;
                        ' for example, "00123" becomes "123". The first search assigns the string
                        ' exactly as returned.
                        SynchroID = Val(SsynchroID)
                    End If

                End If

                If Not dbREA.IsClosed Then
                    dbREA.Close()
                End If

            End If


            If Len(SynchroID) > 0 Then

                dCMD1.CommandText = DrugSQL("*", "?", 1)
                dCMD1.Parameters.Clear()
                dCMD1.Parameters.AddWithValue("@D_ID", Sdr_id)

                dbREA = dCMD1.ExecuteReader

                If dbREA.HasRows Then

                    ' If several rows come back, the kana and transition date of the last row read
                    ' are kept. Only Skeikadate is used afterwards, in the confirmation text.
                    While dbREA.Read()
                        Sdr_kana = StrCheck(dbREA.Item("D_kana"))
                        Skeikadate = StrCheck(dbREA.Item("D_keikaDate"))
                    End While
                End If
                If Not dbREA.IsClosed Then
                    dbREA.Close()
                End If

                dCMD1.CommandText = DrugSQL("*", "?", 1)
                dCMD1.Parameters.Clear()
                dCMD1.Parameters.AddWithValue("@D_ID", SynchroID)

                ' The chosen record is read. Each row produces its own confirmation, followed by
                ' the optional info copy below.
                dbREA = dCMD1.ExecuteReader

                If dbREA.HasRows Then

                    While dbREA.Read()

                        ' Yes/No confirmation that shows the old name and transition date next to
                        ' the new ones, and asks whether to replace all past registrations.
                        Select Case MsgBox("現在まで調剤データベースに登録している [ " & Sdr_name & "　経過措置" & Skeikadate & " ] " & _
                                   "を過去にさかのぼって、すべて [ " & dbREA.Item("D_name") & "　経過措置" & dbREA.Item("D_keikaDate") & " ] に変更します。" & vbCrLf & "宜しいですか?", MsgBoxStyle.YesNo)

                            Case MsgBoxResult.Yes

                                ' Dispensing records move from the old ID to the new one before
                                ' the customer fields are rewritten. A No answer skips all three
                                ' rewrites.
                                uCMD.CommandText = "UPDATE drug_regis SET D_ID=? WHERE D_ID=?"
                                uCMD.Parameters.Clear()
                                uCMD.Parameters.AddWithValue("@NewD_ID", SynchroID)
                                uCMD.Parameters.AddWithValue("@D_ID", Sdr_id)
                                Irec_cnt = uCMD.ExecuteNonQuery()

                                ' Finds customers whose allergy text contains the old ID anywhere.
                                ' StrChangeAll is given the old and new IDs, and each customer row
                                ' is updated by IC_custTelID.
                                yCMD.CommandText = SdataCustSQL("IC_custTelID,IC_dr_allergy", "INSTR(IC_dr_allergy,?)>0", 3)
                                yCMD.Parameters.Clear()
                                yCMD.Parameters.AddWithValue("@IC_dr_allergy", Sdr_id)

                                dREA = yCMD.ExecuteReader

                                If dREA.HasRows Then

                                    While dREA.Read()
                                        uCMD.CommandText = "UPDATE insu_custs SET IC_dr_allergy=? WHERE IC_custTelID=?"
                                        uCMD.Parameters.Clear()
                                        uCMD.Parameters.AddWithValue("@IC_dr_allergy", StrChangeAll(dREA.Item("IC_dr_allergy"), Sdr_id, SynchroID))
                                        uCMD.Parameters.AddWithValue("@IC_custTelID", CStr(dREA.Item("IC_custTelID")))
                                        Irec_cnt = uCMD.ExecuteNonQuery()
                                    End While

                                End If
                                If Not dREA.IsClosed Then
                                    dREA.Close()
                                End If

                                ' The same rewrite is repeated for the IC_heiyou field, using a
                                ' separate reader pass.
                                yCMD.CommandText = SdataCustSQL("IC_custTelID,IC_heiyou", "INSTR(IC_heiyou,?)>0", 3)
                                yCMD.Parameters.Clear()
                                yCMD.Parameters.AddWithValue("@IC_heiyou", Sdr_id)

                                dREA = yCMD.ExecuteReader

                                If dREA.HasRows Then

                                    While dREA.Read()
                                        uCMD.CommandText = "UPDATE insu_custs SET IC_heiyou=? WHERE IC_custTelID=?"
                                        uCMD.Parameters.Clear()
                                        uCMD.Parameters.AddWithValue("@IC_heiyou", StrChangeAll(dREA.Item("IC_heiyou"), Sdr_id, SynchroID))
                                        uCMD.Parameters.AddWithValue("@IC_custTelID", CStr(dREA.Item("IC_custTelID")))
                                        Irec_cnt = uCMD.ExecuteNonQuery()
                                    End While

                                End If
                                If Not dREA.IsClosed Then
                                    dREA.Close()
                                End If

                        End Select

                        ' Only when Bsyn_zyou is on, the new drug is checked for missing info:
                        ' both I_cust_sayou and I_cust_tyuui empty, or pictures enabled (Bpicture)
                        ' and its named .jpg missing under Spic_dir.
                        If Bsyn_zyou = True Then
                            If (Len(StrCheck(dbREA.Item("I_cust_sayou"))) < 1 And Len(StrCheck(dbREA.Item("I_cust_tyuui"))) < 1) Or (Bpicture = True And _
                                My.Computer.FileSystem.FileExists(Spic_dir & StrCheck(dbREA.Item("D_picture")) & ".jpg") = False And Len(StrCheck(dbREA.Item("D_picture"))) > 0) Then

                                dCMD.CommandText = DrugSQL("*", "?", 1)
                                dCMD.Parameters.Clear()
                                dCMD.Parameters.AddWithValue("@D_ID", Sdr_id)
                                dREA = dCMD.ExecuteReader

                                If dREA.HasRows Then
                                    While dREA.Read()
                                        ' The old record qualifies as a source if it has either
                                        ' text field filled, or, with pictures enabled, its .jpg
                                        ' exists.
                                        If (Len(StrCheck(dREA.Item("I_cust_sayou"))) > 0 Or Len(StrCheck(dREA.Item("I_cust_tyuui"))) > 0) Or (Bpicture = True And _
                                            My.Computer.FileSystem.FileExists(Spic_dir & StrCheck(dREA.Item("D_picture")) & ".jpg") = True) Then
                                            Select Case MsgBox("旧医薬品の薬剤情報データを新医薬品にコピーしますか?", MsgBoxStyle.YesNo)

                                                Case MsgBoxResult.Yes

                                                    ' Copies the name, kana, three info fields and
                                                    ' picture name from the old record onto the new ID.
                                                    ' D_saiyou is placed in the text through ValCheck
                                                    ' rather than bound.
                                                    dCMD2.CommandText = "UPDATE DrugDatas SET I_name=?,D_kana=?,I_cust_sayou=?,I_cust_tyuui=?,I_cust_sougo=?,D_picture=?,D_saiyou=" & _
                                                                        ValCheck(dREA.Item("D_saiyou")) & " WHERE D_ID=?"
                                                    dCMD2.Parameters.Clear()
                                                    dCMD2.Parameters.AddWithValue("@I_name", StrCheck(dREA.Item("I_name")))
                                                    dCMD2.Parameters.AddWithValue("@D_kana", StrCheck(dREA.Item("D_kana")))
                                                    dCMD2.Parameters.AddWithValue("@I_cust_sayou", StrCheck(dREA.Item("I_cust_sayou")))
                                                    dCMD2.Parameters.AddWithValue("@I_cust_tyuui", StrCheck(dREA.Item("I_cust_tyuui")))
                                                    dCMD2.Parameters.AddWithValue("@I_cust_sougo", StrCheck(dREA.Item("I_cust_sougo")))
                                                    dCMD2.Parameters.AddWithValue("@D_picture", StrCheck(dREA.Item("D_picture")))
                                                    dCMD2.Parameters.AddWithValue("@D_ID", SynchroID)
                                                    Irec_cnt = dCMD2.ExecuteNonQuery()

                                            End Select
                                        End If
                                    End While

                                End If
                                If Not dREA.IsClosed Then
                                    dREA.Close()
                                End If


                            End If
                        End If

                    End While

                End If

                If Not dbREA.IsClosed Then
                    dbREA.Close()
                End If

                ' Written back through ByRef, so the caller continues with the replacement ID.
                Sdr_id = SynchroID

            End If

        Catch ex As Exception
            ' Any exception shows the error and ends the sub.
            Windows.Forms.MessageBox.Show(ex.ToString())
            Exit Sub
        Finally
            ' On both paths the readers still open are closed and the commands disposed.
            If Not dREA Is Nothing AndAlso Not dREA.IsClosed Then
                dREA.Close()
            End If
            If Not dbREA Is Nothing AndAlso Not dbREA.IsClosed Then
                dbREA.Close()
            End If
            If Not yCMD Is Nothing Then
                yCMD.Dispose()
            End If
            If Not uCMD Is Nothing Then
                uCMD.Dispose()
            End If

            If Not dCMD1 Is Nothing Then

                dCMD1.Dispose()
            End If
            If Not dCMD Is Nothing Then

                dCMD.Dispose()
            End If
            If Not dCMD2 Is Nothing Then

                dCMD2.Dispose()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Merges in the other direction from SynchroDrugDoInOut: after the user picks a candidate,
    ''' that candidate's info is copied onto Sdr_id, and its picture may be copied to Sdr_picture.
    ''' If no copy happens, the user may flag Sdr_id so that it is not offered again.
    ''' </summary>
    Public Sub SynchroDrugDataInOut(ByRef dr_sddioCON As System.Data.OleDb.OleDbConnection, _
                    ByVal Sdr_id As String, ByVal Sdr_name As String, ByVal Sdr_kizyun As String, ByVal Sdr_picture As String)

        ' Errors jump to ErrorP, where the user chooses to abort, retry the failing statement, or
        ' skip it.
        On Error GoTo ErrorP

        Dim gCMD As New OleDb.OleDbCommand
        gCMD.Connection = dr_sddioCON

        Dim uCMD As New OleDb.OleDbCommand
        uCMD.Connection = dr_sddioCON

        Dim gREA As OleDb.OleDbDataReader

        Dim Irec_cnt As Integer
        Dim Ierror As Short
        Dim SynchroID As String
        Dim Jkigou As String

        Dim comFlug As Boolean

        SynchroID = ""
        Jkigou = KanaChoice(Sdr_name)

        ' Same 40% and longer-than-4 threshold as in SynchroDrugDoInOut.
        If Len(Jkigou) > 4 And Len(Jkigou) > (Len(Sdr_name) * 0.4) Then
            gCMD.CommandText = DrugSQL("*", "? AND INSTR(D_name,?) AND Left(D_kizyunCode,9)=Left(?, 9) ORDER BY D_kana", 4)
            gCMD.Parameters.Clear()
            gCMD.Parameters.AddWithValue("@D_ID", Sdr_id)
            gCMD.Parameters.AddWithValue("@D_name", Jkigou)
            gCMD.Parameters.AddWithValue("@D_kizyunCode", Sdr_kizyun)

            gREA = gCMD.ExecuteReader

            If gREA.HasRows Then

                synchroREA = gREA

                If Not synchroREA Is Nothing Then
                    ' Mode 1 is set for the dialog here, while SynchroDrugDoInOut sets 3 before
                    ' showing the same dialog.
                    IsynchroFlug = 1
                    SsynchroID = ""
                    synchroF.ShowDialog()
                End If

                ' The shared reader is closed right after the dialog, so the later IsClosed check
                ' on gREA finds it already closed.
                If Not synchroREA.IsClosed Then
                    synchroREA.Close()
                End If

                If Len(SsynchroID) > 0 Then
                    SynchroID = SsynchroID
                End If

            End If

            If Not gREA.IsClosed Then
                gREA.Close()
            End If

        End If

        If Len(SynchroID) = 0 Then
            gCMD.CommandText = DrugSQL("*", "? AND Left(D_kizyunCode,9)=Left(?, 9) ORDER BY D_kana", 4)
            gCMD.Parameters.Clear()
            gCMD.Parameters.AddWithValue("@D_ID", Sdr_id)
            gCMD.Parameters.AddWithValue("@D_kizyunCode", Sdr_kizyun)

            gREA = gCMD.ExecuteReader

            If gREA.HasRows Then

                synchroREA = gREA

                If Not synchroREA Is Nothing Then
                    IsynchroFlug = 1
                    SsynchroID = ""
                    synchroF.ShowDialog()
                End If

                If Not synchroREA.IsClosed Then
                    synchroREA.Close()
                End If

                If Len(SsynchroID) > 0 Then
                    ' As in SynchroDrugDoInOut, the fallback search passes the choice through Val
                    ' and keeps only its leading number.
                    SynchroID = Val(SsynchroID)
                End If

            End If

            If Not gREA.IsClosed Then
                gREA.Close()
            End If

        End If

        If Len(SynchroID) > 0 Then

            gCMD.CommandText = DrugSQL("*", "?", 1)
            gCMD.Parameters.Clear()
            gCMD.Parameters.AddWithValue("@D_ID", SynchroID)

            gREA = gCMD.ExecuteReader

            If gREA.HasRows Then

                While gREA.Read()
                    ' Data flows from the chosen record (SynchroID) into Sdr_id. D_picture is not
                    ' copied; the picture is handled as a file below.
                    uCMD.CommandText = "UPDATE DrugDatas SET I_name=?,D_kana=?,I_cust_sayou=?,I_cust_tyuui=?,I_cust_sougo=?,D_saiyou=" & _
                                        ValCheck(gREA.Item("D_saiyou")) & " WHERE D_ID=?"
                    uCMD.Parameters.Clear()
                    uCMD.Parameters.AddWithValue("@I_name", StrCheck(gREA.Item("I_name")))
                    uCMD.Parameters.AddWithValue("@D_kana", StrCheck(gREA.Item("D_kana")))
                    uCMD.Parameters.AddWithValue("@I_cust_sayou", StrCheck(gREA.Item("I_cust_sayou")))
                    uCMD.Parameters.AddWithValue("@I_cust_tyuui", StrCheck(gREA.Item("I_cust_tyuui")))
                    uCMD.Parameters.AddWithValue("@I_cust_sougo", StrCheck(gREA.Item("I_cust_sougo")))
                    uCMD.Parameters.AddWithValue("@D_ID", Sdr_id)

                    Irec_cnt = uCMD.ExecuteNonQuery()

                    ' The copy is offered only if the chosen drug's .jpg exists and the target
                    ' file does not. Sdr_picture is used as a complete file name, with no ".jpg"
                    ' added.
                    If My.Computer.FileSystem.FileExists(Spic_dir & StrCheck(gREA.Item("D_picture")) & ".jpg") = True And My.Computer.FileSystem.FileExists(Spic_dir & Sdr_picture) = False Then
                        Select Case MsgBox("現在の医薬品写真を新しい医薬品写真として登録しますか?", MsgBoxStyle.YesNo)

                            Case MsgBoxResult.Yes
                                ' AllDialogs shows the system progress and error dialogs, and
                                ' UICancelOption.DoNothing means a cancel by the user returns
                                ' without raising an error.
                                My.Computer.FileSystem.CopyFile(Spic_dir & StrCheck(gREA.Item("D_picture")) & ".jpg", _
                                    Spic_dir & Sdr_picture, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                            Case Else
                                ' Declining the picture copy, or having no picture to copy, leads
                                ' to the do-not-show-again prompt.
                                comFlug = True
                        End Select
                    Else
                        comFlug = True

                    End If

                End While

            End If

            If Not gREA.IsClosed Then
                gREA.Close()
            End If


        Else
            ' No candidate was chosen, so the flag prompt follows directly.
            comFlug = True
        End If

        If comFlug = True Then
            ' The default button is No, so pressing Enter leaves the record unflagged.
            Select Case MsgBox("医薬品の写真が存在しません。医薬品情報に関して、今後この医薬品に関するシンクロボックスを表示しないようにしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                Case MsgBoxResult.Yes
                    ' DataFlug 1000 is written to the original drug only.
                    uCMD.CommandText = "UPDATE DrugDatas SET DataFlug=1000 WHERE D_ID=?"
                    uCMD.Parameters.Clear()
                    uCMD.Parameters.AddWithValue("@D_ID", Sdr_id)
                    Irec_cnt = uCMD.ExecuteNonQuery()
                Case Else
            End Select
        End If

        If Not uCMD Is Nothing Then
            uCMD.Dispose()
        End If

        If Not gCMD Is Nothing Then
            gCMD.Dispose()
        End If

        ' Exit Sub keeps the normal path from running into the error handler.
        Exit Sub

ErrorP:
        ' MsgBox returns 3, 4 or 5 for Abort, Retry and Ignore, which the cases below test.
        Ierror = (MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))

        Select Case Ierror

            ' Abort disposes both commands and leaves without further work.
            Case 3 : If Not uCMD Is Nothing Then
                    uCMD.Dispose()
                End If

                If Not gCMD Is Nothing Then
                    gCMD.Dispose()
                End If

                Exit Sub

            ' Retry runs the failing statement again; Ignore resumes at the statement after it.
            Case 4 : Resume
            Case 5 : Resume Next

        End Select

    End Sub
    ''' <summary>
    ''' Deletes a hospital and every record linked to it by CO_ID, all within one ReadCommitted
    ''' transaction that is committed only after the hospital row itself is deleted. Returns True
    ''' only after the commit.
    ''' </summary>
    Public Function DeleteHospInOut(ByRef yr_dhioCON As System.Data.OleDb.OleDbConnection, ByRef st_dhioCON As System.Data.OleDb.OleDbConnection, _
             ByVal Sho_ID As String, ByVal Sho_name As String) As Boolean

        Dim yTRA As OleDb.OleDbTransaction = Nothing


        DeleteHospInOut = False

        Try
            ' The first confirmation appears only when Bmsgbox is set; a No answer returns before
            ' the transaction starts.
            If Bmsgbox = True Then
                If MsgBox("データを削除します。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Function
            End If

            Dim yCMD As New OleDb.OleDbCommand

            Dim YREA As OleDb.OleDbDataReader

            Dim Irec_cnt As Integer

            yCMD.Connection = yr_dhioCON

            ' Because a transaction is pending on the connection, OleDb requires each command on
            ' it to carry this transaction, hence the assignment on the next line.
            yTRA = yr_dhioCON.BeginTransaction(IsolationLevel.ReadCommitted)

            yCMD.Transaction = yTRA

            ' Collects the linked CO_ID values for this hospital. A second warning is shown only
            ' if at least one exists.
            yCMD.CommandText = ConsSQL("CO_ID", "HO_telID=?", 3)
            yCMD.Parameters.Clear()
            yCMD.Parameters.AddWithValue("@HO_telID", Sho_ID)
            YREA = yCMD.ExecuteReader

            If YREA.HasRows Then

                ' Declining closes the reader, disposes the command, and rolls back, so nothing is
                ' deleted and the result stays False.
                If MsgBox("このデータを削除すると、過去の「" & Sho_name & _
                            "」病院によるデータがすべて削除されます。それでもよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then

                    If Not YREA.IsClosed Then
                        YREA.Close()
                    End If

                    If Not yCMD Is Nothing Then
                        yCMD.Dispose()
                    End If

                    yTRA.Rollback()

                    Exit Function
                End If

                While YREA.Read

                    ' Each linked record is passed to DeleteConsInOut together with both
                    ' connections and the same transaction object.
                    DeleteConsInOut(yr_dhioCON, st_dhioCON, yTRA, CStr(YREA.Item("CO_ID")), False, True, False)

                End While

            End If

            If Not YREA.IsClosed Then
                YREA.Close()
            End If

            ' The hospital row is deleted last, after its linked records have been handled.
            yCMD.CommandText = "DELETE FROM hospitals WHERE HO_telID=?"
            yCMD.Parameters.Clear()
            yCMD.Parameters.AddWithValue("@HO_telID", Sho_ID)

            Irec_cnt = yCMD.ExecuteNonQuery()

            If Not yCMD Is Nothing Then
                yCMD.Dispose()
            End If

            yTRA.Commit()

            DeleteHospInOut = True

        Catch ex As Exception
            ' After a commit or rollback an OleDb transaction's Connection becomes Nothing, so
            ' this test stops a second rollback.
            If Not yTRA Is Nothing AndAlso Not yTRA.Connection Is Nothing Then
                yTRA.Rollback()
            End If

            Windows.Forms.MessageBox.Show(ex.ToString())

        End Try


    End Function
    ''' <summary>
    ''' Deletes one department by ID, after an optional confirmation when Bmsgbox is set. Returns
    ''' False when the user declines or the delete throws.
    ''' </summary>
    Public Function DeleteDepaInOut(ByRef yr_dcCON As System.Data.OleDb.OleDbConnection, ByVal Ide_ID As Integer) As Boolean

        Dim Irec_cnt As Integer

        DeleteDepaInOut = False

        If Bmsgbox = True Then
            If MsgBox("データを削除します。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Function
        End If

        Try

            Dim uCMD As New OleDb.OleDbCommand

            uCMD.Connection = yr_dcCON

            uCMD.CommandText = "DELETE FROM departments WHERE DE_ID=" & Ide_ID
            Irec_cnt = uCMD.ExecuteNonQuery()

            If Not uCMD Is Nothing Then
                uCMD.Dispose()
            End If

            ' True once the delete runs, even if no row matched Ide_ID.
            DeleteDepaInOut = True

        Catch ex As Exception

            Windows.Forms.MessageBox.Show(ex.ToString())

        End Try


    End Function

    ''' <summary>
    ''' Adds a hospital row after a series of checks; any failing check shows a message or resets
    ''' the pointer and returns False. Returns True once the insert has run.
    ''' </summary>
    Public Function AddHospInOut(ByRef yr_ahioCON As System.Data.OleDb.OleDbConnection, ByVal Shosp_id As String, _
            ByVal Shosp_name As String, ByVal Shosp_furigana As String, ByVal Shosp_addr As String, ByVal Shosp_ken As String, _
            ByVal Shosp_ten As String, ByVal Shosp_code As String) As Boolean

        AddHospInOut = False

        ' Empty name is checked before empty ID, so when both are empty only the name message is
        ' shown.
        If Shosp_name = "" Then
            MsgBox("医療機関名が入力されていません。")
            Exit Function
        End If

        If Shosp_id = "" Then
            MsgBox("医療機関IDが入力されていません。")
            Exit Function
        End If


        ' The name and address each go through the same field check, and the ID through a
        ' different one. A True result from any of them ends the function.
        If BoolField2BytInsu(yr_ahioCON, "hospitals", "HO_medical", Shosp_name) = True Then
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        If BoolField2BytInsu(yr_ahioCON, "hospitals", "HO_address", Shosp_addr) = True Then
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        If BoolFieldBytInsu(yr_ahioCON, "hospitals", "HO_telID", Shosp_id) = True Then
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        ' Duplicates are tested by phone ID first and then by name; either match stops the insert
        ' with a message.
        If SameData(yr_ahioCON, "hospitals", "HO_telID", Shosp_id) Then
            MsgBox("同じ医療機関の電話番号IDがすでに登録されています。_等の後ろに判別する文字を入れてください。")
            Exit Function
        End If

        If SameData(yr_ahioCON, "hospitals", "HO_medical", Shosp_name) Then
            MsgBox("「hospitals」テーブルに同名の病院がありました。_等の後ろに地区などの最初の文字を入れてください。")
            Exit Function
        End If

        Dim Irec_cnt As Integer

        Try
            Dim yr_ahCMD As New OleDb.OleDbCommand


            yr_ahCMD.Connection = yr_ahioCON
            ' HO_division is always inserted as '1' and HO_flugs as 0. The other seven values are
            ' bound in the order of the column list.
            yr_ahCMD.CommandText = "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_address,HO_ken,HO_tensuu,HO_code,HO_division,HO_flugs) VALUES (" _
                                & "?,?,?,?,?,?,?,'1',0)"
            yr_ahCMD.Parameters.AddWithValue("@HO_telID", Shosp_id)
            yr_ahCMD.Parameters.AddWithValue("@HO_medical", Shosp_name)
            yr_ahCMD.Parameters.AddWithValue("@HO_furigana", Shosp_furigana)
            yr_ahCMD.Parameters.AddWithValue("@HO_address", Shosp_addr)
            yr_ahCMD.Parameters.AddWithValue("@HO_ken", Shosp_ken)
            yr_ahCMD.Parameters.AddWithValue("@HO_tensuu", Shosp_ten)
            yr_ahCMD.Parameters.AddWithValue("@HO_code", Shosp_code)
            Irec_cnt = yr_ahCMD.ExecuteNonQuery()

            If Not yr_ahCMD Is Nothing Then
                yr_ahCMD.Dispose()
            End If

            AddHospInOut = True

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.ToString())

        End Try

    End Function
End Module
