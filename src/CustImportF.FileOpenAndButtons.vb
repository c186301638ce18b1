' Handles the form's buttons and labels for importing data. The user picks an import file, either
' a receipt file read through a stream or a delimited or fixed-width text file whose split mode is
' detected and previewed. The user also picks the target database, sets the field positions, loads
' and pages through the records, and inserts them over OleDb. The handlers share state through
' form fields: the two file paths, Ikind for the import type, Iseparate for the split mode, Iiti
' for the positions, SrowData for the rows and Irec_no for the current row. Choosing both files
' enables control state 4, and loading the data enables state 6.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class CustImportF
    Inherits System.Windows.Forms.Form

    'NEW

    'READ
    'NEW

#Region "ファイルを開く"

    ''' <summary>
    ''' When Ikind is 1, this handler only opens a code page 932 reader into receiptSR and moves to
    ''' state 3. Every other kind detects the separator from the file and previews its first lines
    ''' in impDataT.
    ''' </summary>
    Private Sub imp_dbL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imp_dbL.Click
        On Error GoTo ERROR_HANDLER
        Dim Svbar As String
        If Ikind = 1 Then
            With fileOFD
                .Title = "インポート用ファイルのオープン"
                .Filter = "すべてのファイル (*.*)|*.*|レセプト ファイル (*.CYO)|*.CYO"
                .FilterIndex = 2
                .InitialDirectory = "C:"
                .FileName = "RECEIPTY.CYO"
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    imp_dbL.Text = ""
                    SimportDB = ""
                    Exit Sub
                End If
                SimportDB = .FileName
                imp_dbL.Text = SimportDB
            End With
            ' If CheckData rejects the file, the handler stops before a reader is created, so the
            ' control state stays the same.
            If Usefle.CheckData(SimportDB) = False Then Exit Sub
            receiptSR = New StreamReader(SimportDB, System.Text.Encoding.GetEncoding(932))
            EnabledConcrol(3)
            Exit Sub
        End If
        With fileOFD
            .Title = "インポート用ファイルのオープン"
            .Filter = "すべてのファイル (*.*)|*.*|データ ファイル (*.csv)|*.csv"
            .FilterIndex = 2
            .InitialDirectory = "C:"
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                imp_dbL.Text = ""
                SimportDB = ""
                Exit Sub
            End If
            SimportDB = .FileName
            imp_dbL.Text = SimportDB
        End With
        Dim test_SR As StreamReader
        test_SR = New StreamReader(SimportDB, System.Text.Encoding.GetEncoding(932))
        Dim Ino As Integer
        Dim Sbuf As String
        Ino = 0
        Svbar = String.Empty
        Dim Imax_part1, Imax_part2 As Integer, Scomma As String = ""
        Imax_part1 = 0
        Imax_part2 = 0
        Do Until test_SR.EndOfStream
            Ino = Ino + 1
            Sbuf = test_SR.ReadLine()
            If Ino < 10 Then
                If Imax_part1 < Usefle.StrPartCount(Sbuf, ",") Then Imax_part1 = Usefle.StrPartCount(Sbuf, ",")
                If Imax_part2 < Usefle.StrPartCount(Sbuf, Chr(&H9)) Then Imax_part2 = Usefle.StrPartCount(Sbuf, Chr(&H9))
            End If
        Loop
        If test_SR IsNot Nothing Then test_SR.Close()
        divideOP0.Checked = False : divideOP1.Checked = False : divideOP2.Checked = False
        ' A separator wins only with more than 2 parts and strictly more parts than the other. For
        ' example, 5 comma parts and 1 tab part gives comma with Iseparate 1. Equal counts, or
        ' both at 2 or fewer, fall back to fixed width with Iseparate 3.
        If Imax_part1 > 2 And Imax_part1 > Imax_part2 Then
            Scomma = Chr(&H2C) : Iseparate = 1
        ElseIf Imax_part2 > 2 And Imax_part2 > Imax_part1 Then
            Scomma = Chr(&H9) : Iseparate = 2
        Else
            Iseparate = 3
        End If
        Dim fastData() As String, Sline As String
        Dim Field_cnt As Integer
        Dim Stemp, Snew As String
        ' The file is reopened to build the preview. Ino now starts at 0 and is incremented after
        ' the test, so ten lines are previewed.
        test_SR = New StreamReader(SimportDB, System.Text.Encoding.GetEncoding(932))
        Ino = 0
        If Iseparate < 3 Then
            Do Until test_SR.EndOfStream
                Sline = test_SR.ReadLine()
                fastData = Split(Sline, Scomma)
                If Ino < 10 Then
                    Snew = ""
                    For Field_cnt = 0 To UBound(fastData)
                        If Len(Trim(fastData(Field_cnt))) > 0 Then
                            ' Each non-blank field is labelled with its 1-based position and blank
                            ' fields keep only the separator. For example, "a,,b" becomes
                            ' "(1番目のデータ)=a,,(3番目のデータ)=b,".
                            Snew &=
                                 "(" & Format(Field_cnt + 1, "") & "番目のデータ)=" & fastData(Field_cnt) & Scomma
                        Else
                            Snew &= Scomma
                        End If
                    Next
                    Svbar &=
                            Snew & vbCrLf
                End If
                Ino = Ino + 1
            Loop
        Else
            Snew = ""
            ' A ruler for fixed-width files puts 1, 11, 21 and so on up to 291 at the start of
            ' each 10-character column. Padding with spaces and cutting at 10 keeps every column
            ' the same width for numbers of up to three digits.
            For Field_cnt = 1 To 300 Step 10
                Stemp = Format(Field_cnt, "") & "           "
                Snew &= Stemp.Substring(0, 10)
            Next
            Svbar &=
                     Snew & vbCrLf
            Do Until test_SR.EndOfStream
                Sline = test_SR.ReadLine()
                If Ino < 10 Then
                    Svbar &=
                           Sline & vbCrLf
                End If
                Ino = Ino + 1
            Loop
        End If
        If test_SR IsNot Nothing Then test_SR.Close()
        impDataT.Text = Svbar
        ' tyou_dbL_Click makes the same check, so the two files can be chosen in either order.
        If My.Computer.FileSystem.FileExists(StyouDB) = True And My.Computer.FileSystem.FileExists(SimportDB) = True Then
            EnabledConcrol(4)
        End If
        Exit Sub
ERROR_HANDLER:
        ' Error number &H7FF3 is passed over silently. Any other error is shown in a message box.
        If Err.Number <> &H7FF3 Then
            MsgBox("Error " & Err.Number & ": " & ErrorToString)
        End If
    End Sub
#End Region

#Region "インポート処理"

    ''' <summary>
    ''' Opens a fresh connection, inserts the current record for kind 2 or kind 3, and closes the
    ''' connection. Because of On Error Resume Next, a failed insert still reaches the close, and
    ''' kind 1 does nothing here.
    ''' </summary>
    Private Sub importB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles importB.Click
        On Error Resume Next

        Dim yr_dcCON As OleDbConnection
        yr_dcCON = mainB.OpenNewTyouzaiCON
        If Ikind = 2 Then
            DATA_ADD_CAST(yr_dcCON)
        ElseIf Ikind = 3 Then
            DATA_ADD_HOSP(yr_dcCON)
        End If

        mainB.CloseNewTyouzaiCON(yr_dcCON)
    End Sub
#End Region

    Private Sub previousDataB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles previousDataB.Click
        ' At the first index the button is disabled instead of moving, so reaching the edge takes
        ' one extra press. The opposite button is always re-enabled.
        If Irec_no > LBound(SrowData) Then
            Irec_no = Irec_no - 1
            DATA_Show(Irec_no)
        Else
            previousDataB.Enabled = False
        End If
        nextDataB.Enabled = True
    End Sub

    Private Sub nextDataB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nextDataB.Click
        ' This mirrors previousDataB_Click at the upper bound of SrowData.
        If Irec_no < UBound(SrowData) Then
            Irec_no = Irec_no + 1
            DATA_Show(Irec_no)
        Else
            nextDataB.Enabled = False
        End If
        previousDataB.Enabled = True
    End Sub


    Private Sub dataShowB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataShowB.Click
        Dim fastData() As String
        Dim Itemp As Integer
        ' Row 0 of Iiti gets the field number, or the start byte for fixed width, and row 1 gets
        ' the second byte value. Val turns non-numeric text into 0.
        For Itemp = 0 To Ititle_end
            If Iseparate < 3 Then
                Iiti(0, Itemp) = CInt(Val(divideT(Itemp).Text))
            Else
                Iiti(0, Itemp) = CInt(Val(byte1T(Itemp).Text))
                Iiti(1, Itemp) = CInt(Val(byte2T(Itemp).Text))
            End If
        Next
        ' Only the first line of the file is parsed as a sample. An empty file leaves the display
        ' unchanged.
        fastData = System.IO.File.ReadAllLines(SimportDB, System.Text.Encoding.GetEncoding("shift_jis"))
        If fastData.Length = 0 Then Exit Sub
        DATA_YOMI(fastData(0), Iseparate)
        dataT.Text = DATA_HYOUZI()
    End Sub

    Private Sub setB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles setB.Click
        On Error Resume Next
        Irec_suu = 0 : Irec_no = 0
        Serr_mozi = ""
        Cursor.Current = Cursors.WaitCursor
        Dim Itemp As Integer
        For Itemp = 0 To Ititle_end
            If Iseparate < 3 Then
                Iiti(0, Itemp) = CInt(Val(divideT(Itemp).Text))
            Else
                Iiti(0, Itemp) = CInt(Val(byte1T(Itemp).Text))
                Iiti(1, Itemp) = CInt(Val(byte2T(Itemp).Text))
            End If
        Next
        ReadAllData()
        ' Irec_suu holds the upper bound, not the count. For example, UBound 4 shows "データ数 5" and
        ' sets the progress bar maximum to 5, but the maximum is only set when there are at least
        ' two records.
        Irec_suu = UBound(SrowData)
        If Irec_suu >= 1 Then copyPB.Maximum = Irec_suu + 1
        rec_suuL.Text = "データ数　" & Format(Irec_suu + 1, "")
        Irec_no = 0
        DATA_Show(Irec_no)
        EnabledConcrol(6)
        previousDataB.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub originalB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles originalB.Click
        Dim yr_dcCON As OleDbConnection
        yr_dcCON = mainB.OpenNewTyouzaiCON
        ' ORIGINAL_3 runs on its own connection, which is closed afterwards.
        ORIGINAL_3(yr_dcCON)
        mainB.CloseNewTyouzaiCON(yr_dcCON)
    End Sub
    ''キャンセルボタンクリック
    Private Sub cancelB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cancelB.Click
        On Error Resume Next

        ' Returns the form to state 1, clears it and restores the default target database path
        ' from IniB.
        EnabledConcrol(1)
        AllClear(True)
        StyouDB = IniB.StyouDB_Sien
        tyou_dbL.Text = StyouDB
    End Sub

    Private Sub tyou_dbL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tyou_dbL.Click
        On Error GoTo ERROR_HANDLER
        Dim VdcCON As OleDbConnection = Nothing
        Dim Vcommand As OleDbCommand = Nothing, VdcREAD As OleDbDataReader = Nothing
        With fileOFD
            .Title = "「調剤支援」データベースファイル(Prepare12.mdb)"
            .Filter = "すべてのファイル (*.*)|*.*|データベース ファイル (*.mdb)|*.mdb"
            .FilterIndex = 2
            .InitialDirectory = mainB.SinfoDir & "\TaData"
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                tyou_dbL.Text = ""
                StyouDB = ""
                Exit Sub
            End If
            StyouDB = .FileName
            ' The chosen path must contain "Prepare", or both the path and the label are reset.
            If InStr(StyouDB, "Prepare") = 0 Then
                MsgBox("「調剤支援」データベースファイル(Prepare)を選択して下さい。")
                tyou_dbL.Text = ""
                StyouDB = ""
                Exit Sub
            End If
            tyou_dbL.Text = StyouDB
            VdcCON = mainB.OpenNewTyouzaiCON
            Vcommand = New OleDbCommand
            Vcommand.Connection = VdcCON
            Vcommand.CommandText = "SELECT * FROM departments"
            VdcREAD = Vcommand.ExecuteReader()
            ' If departments is empty, one row is inserted with 0 and three empty strings. The
            ' reader is closed first because an OleDb connection cannot run another command while
            ' a reader is open on it.
            If VdcREAD.HasRows = False Then
                VdcREAD.Close()
                Vcommand.CommandText = "INSERT INTO departments VALUES (" & CStr(0) & ",'','','')"
                Dim Iins As Integer = Vcommand.ExecuteNonQuery
            End If
            ' The reader is only closed when the empty-table branch did not already close it.
            If VdcREAD.IsClosed = False Then VdcREAD.Close()
            If Vcommand IsNot Nothing Then Vcommand.Dispose()
            mainB.CloseNewTyouzaiCON(VdcCON)
        End With
        If My.Computer.FileSystem.FileExists(StyouDB) = True And My.Computer.FileSystem.FileExists(SimportDB) = True Then
            EnabledConcrol(4)
        End If
        Exit Sub
ERROR_HANDLER:
        If Err.Number <> &H7FF3 Then
            MsgBox("Error " & Err.Number & ": " & ErrorToString)
        End If
        ' The error path closes whatever was opened before the failure, so the connection is not
        ' left open.
        If VdcREAD IsNot Nothing AndAlso VdcREAD.IsClosed = False Then VdcREAD.Close()
        If Vcommand IsNot Nothing Then Vcommand.Dispose()
        If VdcCON IsNot Nothing Then mainB.CloseNewTyouzaiCON(VdcCON)
    End Sub

    ''' <summary>
    ''' Builds one entry per field up to Ititle_end: the label from row 1 of Scust or Shosp
    ''' formatted by StrBR with 20, then the value wrapped in underscores so edge spaces can be
    ''' seen, then a blank line. Any other Ikind returns an empty string.
    ''' </summary>
    Private Function DATA_HYOUZI() As String
        Dim Ino As Integer, RTN As String
        RTN = ""
        If Ikind = 2 Then
            For Ino = 0 To Ititle_end
                RTN &= Usefle.StrBR(Scust(1, Ino), 20) & "   _" & Scust_data(Ino) & "_" & vbCrLf & vbCrLf
            Next
        ElseIf Ikind = 3 Then
            For Ino = 0 To Ititle_end
                RTN &= Usefle.StrBR(Shosp(1, Ino), 20) & "   _" & Shosp_data(Ino) & "_" & vbCrLf & vbCrLf
            Next
        End If
        Return RTN
    End Function

    Private Sub DATA_ADD_HOSP(ByRef yr_dcCON As OleDbConnection)
        On Error GoTo ERROR_HANDLER
        ' Element 1 is required and is also the name used in the error messages. An empty one
        ' skips the record without a message.
        If Len(Shosp_data(1)) = 0 Then
            Exit Sub
        End If
        If Len(Shosp_data(0)) = 0 Then
            ' A missing ID is generated from a random value below 10,000,000.
            Shosp_data(0) = Usefle.LeftStrS(Format(Rnd() * 10000000, ""), ".")
        End If
        Shosp_data(0) = Usefle.ChrCndA(Shosp_data(0))
        ' A duplicate ID or name adds a line to Serr_mozi and skips the insert, so the rejects can
        ' be reported together later.
        If UsefulDB.SameData(yr_dcCON, "hospitals", "HO_telID", Shosp_data(0)) = True Then
            Serr_mozi &= Shosp_data(1) & " の医療機関IDが、すでに登録されています。データベースに保存されませんでした。" & vbCrLf
            Exit Sub
        End If
        If UsefulDB.SameData(yr_dcCON, "hospitals", "HO_medical", Shosp_data(1)) = True Then
            Serr_mozi &= Shosp_data(1) & " と同様な医療機関名が、すでに登録されています。データベースに保存されませんでした。" & vbCrLf
            Exit Sub
        End If
        Dim Vcommand As OleDbCommand, Ires As Integer, Ipar As Integer
        Vcommand = New OleDbCommand
        Vcommand.Connection = yr_dcCON
        Vcommand.CommandText = "INSERT INTO hospitals " _
                                  & "(HO_telID,HO_medical,HO_furigana,HO_address,HO_ken,HO_tensuu,HO_code) " _
                                  & "VALUES (?,?,?,?,?,?,?)"
        ' OleDb binds "?" placeholders by position, so elements 0 to 6 must follow the column
        ' order above. Nothing becomes an empty string.
        For Ipar = 0 To 6
            Vcommand.Parameters.AddWithValue("@p" & Ipar, If(Shosp_data(Ipar), ""))
        Next
        Ires = Vcommand.ExecuteNonQuery
        If Vcommand IsNot Nothing Then Vcommand.Dispose()
        Exit Sub
ERROR_HANDLER:
        MsgBox("Error " & Err.Number & ": " & ErrorToString)
    End Sub

End Class
