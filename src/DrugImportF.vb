Imports System.IO
Imports System.Net
Imports System.Data.OleDb
Imports System.Threading

Public Class DrugImportF
    ''' <summary>
    ''' Holds each downloaded file's text; INET_READ fills it through its ByRef parameter before the
    ''' auto-import loop tests it.
    ''' </summary>
    Dim LInetHnd As Integer
    Dim Sdrug_data As String
    ''' <summary>
    ''' Log of rows added by DrugDB_Change or DrugDB2_Change, one line per new D_ID. Each of those
    ''' functions resets it, so callers must read it right after each call.
    ''' </summary>
    Dim Skekka As String
    ''' <summary>
    ''' Downloads drug1.txt, drug2.txt and so on up to drug300.txt (Format(LLF, "") turns 7 into
    ''' "7"), imports each into the drug database, and shows the combined log in dataRT. The loop
    ''' stops at the first file that fails to download, so a gap in the numbering ends the import
    ''' early.
    ''' </summary>
    Private Sub auto_hensyuB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles auto_hensyuB.Click
        Dim SdrugDB As OleDbConnection
        Dim LLF As Integer
        Dim Sall_kekka As String = ""

        SdrugDB = mainB.OpenNewDrugCON
        '医薬品データベースオープン

        Cursor.Current = Cursors.WaitCursor
        ' Files are fetched in numeric order. With files 1 to 12 on the server, the 13th request
        ' fails and the loop exits after 12 imports.
        For LLF = 1 To 300
            Dim Sgazou_URL As String = "http://drugdata.example/cgi-bin/ReseDown/drug/drug" & Format(LLF, "") & ".txt"
            If INET_READ(Sgazou_URL, Sdrug_data) = False Then Exit For

            ' A file is imported only if it has a record marker and no "<HEAD>", so an HTML page
            ' returned in place of the data file is skipped. The "TADR," test comes first, so a
            ' file with both markers takes the first layout.
            If (InStr(Sdrug_data, "TADR,") > 0) And (InStr(Sdrug_data, "<HEAD>") = 0) Then
                commentoL.Text = CStr(LenB(Sdrug_data)) & " バイト"
                ' On failure the error is only reported and the loop moves on. Skekka still holds
                ' the rows that were added before the error, and they are kept in the log.
                If DrugDB_Change(SdrugDB, Sdrug_data) = False Then MsgBox("ファイルの書き換えに失敗しました。")
                Sall_kekka = Sall_kekka & Skekka
            ElseIf (InStr(Sdrug_data, "TADR2,") > 0) And (InStr(Sdrug_data, "<HEAD>") = 0) Then
                commentoL.Text = "drug" & Format(LLF, "") & "  " & CStr(LenB(Sdrug_data)) & " バイト"
                If DrugDB2_Change(SdrugDB, Sdrug_data) = False Then MsgBox("ファイルの書き換えに失敗しました。")
                Sall_kekka = Sall_kekka & Skekka
            End If

        Next
        'コンボボックスへのデータの反映
        DataHyouziB.SetDrugComboDaHy(mainF.cons_drugCO0, False, False, True, InsuB.Bitti_combo, 1, False, False, False, "")

        mainB.CloseNewDrugCON(SdrugDB)
        'データベースをクローズする

        Cursor.Current = Cursors.Default
        MsgBox("新規医薬品のインポートが終了しました。")
        dataRT.Text = Sall_kekka

    End Sub

    ''' <summary>
    ''' Downloads S_URL as Shift_JIS text into S_text and returns True only if the download
    ''' finished. HTTP error statuses such as 404 return False silently, which is how the
    ''' auto-import loop finds its end. Other WebExceptions are shown and also return False.
    ''' Exceptions of other types are not caught here.
    ''' </summary>
    Private Function INET_READ(ByVal S_URL As String, ByRef S_text As String) As Boolean

        Dim res As Boolean = False

        Try

            ' Cleared first, so a failed download leaves an empty string rather than the previous
            ' file's text.
            S_text = ""

            Using wc As New System.Net.WebClient
                wc.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

                S_text = wc.DownloadString(S_URL)
            End Using

            res = True

        Catch ex As System.Net.WebException

            ' A protocol error means the server answered with an error status. Staying silent here
            ' keeps the usual "no more files" end from showing a message box.
            If ex.Status = System.Net.WebExceptionStatus.ProtocolError Then
            Else
                MsgBox(ex.ToString())
            End If

        End Try

        Return res

    End Function

    Private Sub DrugImportF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        GuideB7.GuideIndicateGu("DaMaDrIm1", 1)

    End Sub

    Private Sub DrugImportF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Reverses the FormEnabledGuide(..., False) call made in Load when the form closes.
        GuideB7.FormEnabledGuide("DrugImportF", True)
        GuideB7.GuideRelationBackGu("DataMaintenanceDrugUpdate", "", "")

    End Sub

    Private Sub DrugImportF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A named mutex keyed on Application.ProductName. WaitOne(0, False) returns at once, and
        ' False means another holder owns it, so the application exits.
        Dim SiniFile As New Mutex(False, Application.ProductName)
        If SiniFile.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Application.Exit()
            SiniFile.Close()
            Exit Sub
        End If
        SiniFile.Close()

        Usefle.Frm_Center(Me)
        GuideB7.FormEnabledGuide("DrugImportF", False)

    End Sub

    ''' <summary>
    ''' Imports whatever text is in dataRT, whether pasted or loaded with read_textB. The text is
    ''' then replaced by the log of added rows. If neither marker is found, nothing is written and
    ''' the text stays as it was.
    ''' </summary>
    Private Sub hensyuB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hensyuB.Click

        Dim SdrugDB As OleDbConnection

        Cursor.Current = Cursors.WaitCursor
        SdrugDB = mainB.OpenNewDrugCON
        '医薬品データベースオープン

        Skekka = ""
        ' As in the download loop, "TADR," is tested before "TADR2,".
        If InStr(dataRT.Text, "TADR,") > 0 Then

            commentoL.Text = CStr(LenB(dataRT.Text)) & " バイト"
            If DrugDB_Change(SdrugDB, dataRT.Text) = False Then MsgBox("ファイルの書き換えに失敗しました。")
            dataRT.Text = Skekka

        ElseIf InStr(dataRT.Text, "TADR2,") > 0 Then

            commentoL.Text = CStr(LenB(dataRT.Text)) & " バイト"
            If DrugDB2_Change(SdrugDB, dataRT.Text) = False Then MsgBox("ファイルの書き換えに失敗しました。")
            dataRT.Text = Skekka
        End If

        mainB.CloseNewDrugCON(SdrugDB)
        'データベースをクローズする

        Cursor.Current = Cursors.Default


    End Sub

    Private Sub I_owariB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_owariB.Click
        If Not Me Is Nothing Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads a text file into dataRT for a manual import. Blank lines are dropped, and each other
    ''' line is rejoined with CRLF.
    ''' </summary>
    Private Sub read_textB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles read_textB.Click

        Dim CLinputFilenum As Integer
        Dim MHfileName As String
        Dim MHallstr As String

        Dim MHSstr As String = ""
        On Error GoTo errorE

        fileOpenOFD.Title = "新薬価品インポート用、医薬品ファイルのオープン"
        fileOpenOFD.Filter = _
        "医薬品ファイル (*.txt)|*.txt|すべてのファイル (*.*)|*.*"
        fileOpenOFD.FilterIndex = 1
        If fileOpenOFD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        MHfileName = fileOpenOFD.FileName

        CLinputFilenum = FreeFile()
        FileOpen(CLinputFilenum, MHfileName, OpenMode.Input)
        Do While (Not EOF(CLinputFilenum))
            MHallstr = LineInput(CLinputFilenum)
            If MHallstr <> "" Then
                MHSstr = MHSstr & MHallstr & vbCrLf
            End If
        Loop
        FileClose(CLinputFilenum)
        dataRT.Text = MHSstr
        Exit Sub

errorE:
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        ' CLinputFilenum is nonzero only if FreeFile ran, so this closes the file only when it was
        ' opened.
        If CLinputFilenum <> 0 Then FileClose(CLinputFilenum)

    End Sub

    ''' <summary>
    ''' Saves the trimmed contents of dataRT, usually the import log, to a file the user chooses.
    ''' </summary>
    Private Sub writeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles writeB.Click

        Dim CLwriteFileNum As Integer
        Dim CLSfilename As String

        On Error GoTo errorE

        fileSaveSFD.Title = "更新内容の保存先"
        fileSaveSFD.Filter = _
        "テキスト ファイル (*.txt)|*.txt|すべてのファイル (*.*)|*.*"
        fileSaveSFD.FilterIndex = 1
        fileSaveSFD.FileName = "InportLog.txt"
        If fileSaveSFD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        CLSfilename = fileSaveSFD.FileName

        CLwriteFileNum = FreeFile()
        FileOpen(CLwriteFileNum, CLSfilename, OpenMode.Output)
        PrintLine(CLwriteFileNum, Trim(dataRT.Text))
        FileClose(CLwriteFileNum)
        Exit Sub
errorE:
        ' Runtime errors 58 and 75 resume at the statement after the failing one. Any other error
        ' is shown and the file number is closed.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
            FileClose(CLwriteFileNum)
        End If

    End Sub

    ''' <summary>
    ''' Returns the HTTP status of url, including error statuses: a WebException's attached response
    ''' still gives its StatusCode. The exception is rethrown only when there is no response at all.
    ''' The Finally block closes whichever response was obtained.
    ''' </summary>
    Public Shared Function GetStatusCode(ByVal url As String) As HttpStatusCode
        Dim response As HttpWebResponse = Nothing

        Dim request As HttpWebRequest = DirectCast( _
                WebRequest.Create(url), HttpWebRequest)

        Try
            response = DirectCast(request.GetResponse(), HttpWebResponse)

            Return response.StatusCode

        Catch ex As WebException
            response = DirectCast(ex.Response, HttpWebResponse)
            If (response IsNot Nothing) Then
                Return response.StatusCode
            Else
                Throw
            End If
        Finally
            If (response IsNot Nothing) Then
                response.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Parses "TADR" records from SdrugData and inserts each one whose D_ID is not yet in
    ''' DrugDatas. Existing IDs are skipped without any update. Returns True after all records are
    ''' handled, or False on the first error. The lines of new IDs are left in Skekka.
    ''' </summary>
    Private Function DrugDB_Change(ByRef dr_dcCON As OleDbConnection, _
    ByRef SdrugData As String) As Boolean
        Dim SQL1_command As OleDbCommand
        Dim SQL2_command As OleDbCommand
        Dim SQL1_Dr As OleDbDataReader
        Dim Stadr(6) As String
        Dim SDncnt As Integer
        Dim iKen As Integer
        Dim iRec As Integer
        Dim S_haihan As String
        Dim MHcCount As Integer
        Dim MHziStr As String
        On Error GoTo errorE

        SQL1_command = New OleDbCommand
        SQL2_command = New OleDbCommand
        SQL1_command.Connection = dr_dcCON
        SQL2_command.Connection = dr_dcCON

        Skekka = ""

        ' Mid(..., 5) drops the first four characters before the loop starts cutting records.
        S_haihan = Mid(SdrugData, 5)
        While S_haihan <> ""

            ' Each pass takes one record with LeftStrS and keeps the remainder with RightStr,
            ' using the "TADR" marker. The loop ends only when the remainder becomes empty.
            MHziStr = LeftStrS(S_haihan, "TADR")


            S_haihan = RightStr(S_haihan, "TADR")
            ' Fields 1 to 7 after the commas go into Stadr(0) to Stadr(6). If a record has fewer
            ' fields, the missing entries hold whatever SeekStrRight returns.
            For MHcCount = 0 To 6
                Stadr(MHcCount) = SeekStrRight(MHziStr, ",", MHcCount + 1)
            Next

            ' Only the name field goes through ChrCndA before it is stored.
            Stadr(6) = ChrCndA(Stadr(6))
            SQL1_command.CommandText = "SELECT * FROM DrugDatas WHERE " & _
            "D_ID=?"
            SQL1_command.Parameters.Clear()
            SQL1_command.Parameters.AddWithValue("@p1", Stadr(0))
            SQL1_Dr = SQL1_command.ExecuteReader()

            ' Only absent IDs are inserted. Every column not taken from the record gets a fixed
            ' default: '' for text, 0 for numbers, and 100 for D_taiRevise.
            If SQL1_Dr.HasRows = False Then
                'データが未登録の場合は追加する
                SQL2_command.CommandText = _
                "INSERT INTO DrugDatas (D_ID,D_kounou,D_name," & _
                "D_kana,D_tani,D_yakka," & _
                "D_tyusya,D_syouhinCode," & _
                "D_oldYakka,D_company,I_name,D_henkouDate," & _
                "D_haisiDate,D_kizyunCode," & _
                "D_data,D_kouhyouNo,D_keikaDate," & _
                "D_picture,D_youhou," & _
                "I_cust_sayou,I_cust_tyuui," & _
                "I_cust_sougo,D_color,D_flug,D_kikaku_tani," & _
                "D_kihon_name,D_rese_code,D_yobi," & _
                "D_touyo_suu,D_taiRevise,D_saiyou,DataFlug," & _
                "D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui," & _
                "I_engl_sougo,D_engl_color,D_engl_tani," & _
                "D_text1,D_text2,D_text3,D_text4,D_text5," & _
                "D_double1,D_double2,D_double3,D_double4,D_double5) " & _
                "VALUES (?,0,?,'',?,?,'','',0," & _
                "'','','','','',?,'',?," & _
                "'','','','',''," & _
                "'','','','','',''," & _
                "0,100,0,0," & _
                "'','','','','',''," & _
                "'','','','','',''," & _
                "0,0,0,0,0)"
                ' OleDb binds ? markers by position, so the order of these Add calls decides the
                ' columns, and the "@p" names do not. The mapping is D_ID=Stadr(0),
                ' D_name=Stadr(6), D_tani=Stadr(2), D_yakka=Stadr(5), D_data=Stadr(1),
                ' D_keikaDate=Stadr(4).
                SQL2_command.Parameters.Clear()
                SQL2_command.Parameters.AddWithValue("@p1", Stadr(0))
                SQL2_command.Parameters.AddWithValue("@p2", Stadr(6))
                ' Val keeps the leading number, so "12.5abc" becomes 12.5, and "" or non-numeric
                ' text becomes 0. Format then stores that number as text.
                SQL2_command.Parameters.AddWithValue("@p3", Format(Val(Stadr(2)), ""))
                SQL2_command.Parameters.AddWithValue("@p4", Val(Stadr(5)))
                SQL2_command.Parameters.AddWithValue("@p5", Stadr(1))
                SQL2_command.Parameters.AddWithValue("@p6", Stadr(4))
                SDncnt = SQL2_command.ExecuteNonQuery()
                Skekka = Skekka & "追加 　" & Stadr(0) & " " & Stadr(6) & vbCrLf


            End If    'データがない場合End If
            ' The reader is closed each pass because the next pass runs ExecuteReader again on the
            ' same command and connection.
            If SQL1_Dr.IsClosed = False Then SQL1_Dr.Close()

            ' Lets the form repaint between records during long imports.
            System.Windows.Forms.Application.DoEvents()

        End While

        If SQL1_command IsNot Nothing Then
            SQL1_command.Dispose()
        End If
        If SQL2_command IsNot Nothing Then
            SQL2_command.Dispose()
        End If
        Return True
' Any error jumps here. Open objects are released and False is returned, while Skekka keeps the
' rows added so far.
errorE:
        If SQL1_Dr IsNot Nothing AndAlso SQL1_Dr.IsClosed = False Then SQL1_Dr.Close()
        If SQL1_command IsNot Nothing Then SQL1_command.Dispose()
        If SQL2_command IsNot Nothing Then SQL2_command.Dispose()

        Return False
    End Function

    ''' <summary>
    ''' Same flow as DrugDB_Change, but for "TADR2" records with eight fields and a different
    ''' layout. Name, kana and D_kizyunCode come from the record too, so fewer columns take
    ''' defaults.
    ''' </summary>
    Private Function DrugDB2_Change(ByRef dr_dcCON As OleDbConnection, _
    ByRef SdrugData As String) As Boolean
        Dim SQL1_command As OleDbCommand
        Dim SQL2_command As OleDbCommand
        Dim SQL1_Dr As OleDbDataReader
        Dim Stadr(7) As String
        Dim SDncnt As Integer
        Dim iKen As Integer
        Dim iRec As Integer
        Dim S_haihan As String
        Dim MHcCount As Integer
        Dim MHziStr As String
        On Error GoTo errorE

        SQL1_command = New OleDbCommand
        SQL2_command = New OleDbCommand
        SQL1_command.Connection = dr_dcCON
        SQL2_command.Connection = dr_dcCON

        Skekka = ""

        ' Like the TADR version, this drops only four characters before splitting on "TADR2".
        S_haihan = Mid(SdrugData, 5)
        While S_haihan <> ""

            MHziStr = LeftStrS(S_haihan, "TADR2")
            S_haihan = RightStr(S_haihan, "TADR2")
            For MHcCount = 0 To 7
                Stadr(MHcCount) = SeekStrRight(MHziStr, ",", MHcCount + 1)
            Next

            SQL1_command.CommandText = "SELECT * FROM DrugDatas WHERE " & _
            "D_ID=?"
            SQL1_command.Parameters.Clear()
            SQL1_command.Parameters.AddWithValue("@p1", Stadr(0))
            SQL1_Dr = SQL1_command.ExecuteReader()

            If SQL1_Dr.HasRows = False Then
                'データが未登録の場合は追加する
                SQL2_command.CommandText = _
                "INSERT INTO DrugDatas (D_ID,D_kounou,D_name," & _
                "D_kana,D_tani,D_yakka," & _
                "D_tyusya,D_syouhinCode," & _
                "D_oldYakka,D_company,I_name,D_henkouDate," & _
                "D_haisiDate,D_kizyunCode," & _
                "D_data,D_kouhyouNo,D_keikaDate," & _
                "D_picture,D_youhou," & _
                "I_cust_sayou,I_cust_tyuui," & _
                "I_cust_sougo,D_color,D_flug,D_kikaku_tani," & _
                "D_kihon_name,D_rese_code,D_yobi," & _
                "D_touyo_suu,D_taiRevise,D_saiyou,DataFlug," & _
                "D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui," & _
                "I_engl_sougo,D_engl_color,D_engl_tani," & _
                "D_text1,D_text2,D_text3,D_text4,D_text5,D_double1,D_double2,D_double3,D_double4,D_double5) " & _
                "VALUES (?,0,?,?,?,?,'','',0," & _
                "'','','','',?,?,'',?," & _
                "'','','','',''," & _
                "'','','','','',''," & _
                "0,100,0,0," & _
                "'','','','','',''," & _
                "'','','','','',''," & _
                "0,0,0,0,0)"
                ' The positional mapping is D_ID=Stadr(0), D_name=Stadr(1), D_kana=Stadr(2),
                ' D_tani=Format(Val(Stadr(3))), D_yakka=Val(Stadr(4)), D_kizyunCode=Stadr(5),
                ' D_data=Stadr(6), D_keikaDate=Stadr(7).
                SQL2_command.Parameters.Clear()
                SQL2_command.Parameters.AddWithValue("@p1", Stadr(0))
                SQL2_command.Parameters.AddWithValue("@p2", Stadr(1))
                SQL2_command.Parameters.AddWithValue("@p3", Stadr(2))
                SQL2_command.Parameters.AddWithValue("@p4", Format(Val(Stadr(3)), ""))
                SQL2_command.Parameters.AddWithValue("@p5", Val(Stadr(4)))
                SQL2_command.Parameters.AddWithValue("@p6", Stadr(5))
                SQL2_command.Parameters.AddWithValue("@p7", Stadr(6))
                SQL2_command.Parameters.AddWithValue("@p8", Stadr(7))
                SDncnt = SQL2_command.ExecuteNonQuery()

                Skekka = Skekka & "追加 　" & Stadr(0) & " " & Stadr(1) & vbCrLf


            End If    'データがない場合End If
            If SQL1_Dr.IsClosed = False Then SQL1_Dr.Close()

            System.Windows.Forms.Application.DoEvents()

        End While

        If SQL1_command IsNot Nothing Then
            SQL1_command.Dispose()
        End If
        If SQL2_command IsNot Nothing Then
            SQL2_command.Dispose()
        End If
        ' Setting the function name and then Exit Function returns the result. This exit also
        ' keeps the success path from falling into the error handler below.
        DrugDB2_Change = True
        Exit Function
errorE:
        If SQL1_Dr IsNot Nothing AndAlso SQL1_Dr.IsClosed = False Then SQL1_Dr.Close()
        If SQL1_command IsNot Nothing Then SQL1_command.Dispose()
        If SQL2_command IsNot Nothing Then SQL2_command.Dispose()
        DrugDB2_Change = False
    End Function

End Class
