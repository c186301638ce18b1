' Imports a prescription from a linked file in the folder TT_insu.SconnectName and then runs the
' same steps a user would run by pressing buttons. The TaToReadB click handler skips a file it has
' already seen, clears any loaded prescription and stops the TaToReadTI timer. It then calls
' TaTo_ReadFile, which picks a reader by TT_insu.SHconnectData, drives the print and output
' handlers, and finally copies or deletes the file. The parsed data lands in the InsuDataB arrays
' at index IpresNo and in the form's consideration controls, which later handlers read.
' TaTo_CUST_YOMIKOMI loads one customer's rows into the same InsuDataB slots.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.IO.Path
Imports System.Threading
Imports System.IO
Partial Friend Class mainF

    Inherits System.Windows.Forms.Form

#Region "*** タイムスタンプ同期処理-700番代 ***"
    ''' <summary>
    ''' Copies each insu_custs row whose IC_customer equals Scu_name into the customer slots at
    ''' InsuDataB.IpresNo. With several matches the last row read wins, and with no match the slots
    ''' keep their old values.
    ''' </summary>
    Public Function TaTo_CUST_YOMIKOMI(ByRef yr_tcyCON As OleDbConnection, ByRef Scu_name As String) As Boolean
        Dim yr_tcyCOMMAND As New OleDbCommand
        Dim yr_tcyREADER As OleDb.OleDbDataReader = Nothing
        TaTo_CUST_YOMIKOMI = False
        Try
        yr_tcyCOMMAND.Connection = yr_tcyCON
        yr_tcyCOMMAND.CommandText = "SELECT * FROM insu_custs WHERE IC_customer=?"
        ' A Nothing name becomes an empty string. OleDb binds ? placeholders by position, so the
        ' parameter name is only a label.
        yr_tcyCOMMAND.Parameters.AddWithValue("@IC_customer", If(Scu_name, ""))
        yr_tcyREADER = yr_tcyCOMMAND.ExecuteReader
        Do Until Not yr_tcyREADER.Read
            InsuDataB.Scust_pres_tel(InsuDataB.IpresNo) = StrCheck(yr_tcyREADER("IC_custTelID"))
            InsuDataB.Scust_pres_name(InsuDataB.IpresNo) = StrCheck(yr_tcyREADER("IC_customer"))
            InsuDataB.Scust_pres_furigana(InsuDataB.IpresNo) = StrCheck(yr_tcyREADER("IC_furigana"))
            InsuDataB.Scust_pres_disti(InsuDataB.IpresNo) = StrCheck(yr_tcyREADER("IC_distinction"))
            InsuDataB.Scust_pres_birth(InsuDataB.IpresNo) = StrCheck(yr_tcyREADER("IC_birthdate"))
        Loop
        Finally
            ' The reader is closed even if Read or StrCheck throws, but the connection belongs to
            ' the caller and stays open.
            If yr_tcyREADER IsNot Nothing AndAlso yr_tcyREADER.IsClosed = False Then yr_tcyREADER.Close()
            yr_tcyCOMMAND.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Works on the file name that GetOneFileName returns for the watched folder, and exits quietly
    ''' if the folder is missing or no name comes back.
    ''' </summary>
    Private Sub TaTo_ReadTI_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TaToReadB.Click
        Dim Sfile_text As String = ""

        If My.Computer.FileSystem.DirectoryExists(TT_insu.SconnectName) = False Then
            Exit Sub
        End If
        If Len(GetOneFileName(TT_insu.SconnectName)) < 1 Then
            Exit Sub
        End If

        ' The whole file is read in the system default encoding so its text can be compared with
        ' the last import.
        Dim sr As New StreamReader(GetOneFileName(TT_insu.SconnectName), System.Text.Encoding.Default)
        Sfile_text = sr.ReadToEnd()
        sr.Close()

        ' In auto mode a file counts as already imported if its last-write time or its text
        ' matches the stored one, and such a repeat is only deleted when BconnectDelete is set.
        ' Outside auto mode every click imports again.
        If TT_insu.BconnectAuto = True AndAlso (DateTime.Compare(TT_insu.DcreaationTime, File.GetLastWriteTime(GetOneFileName(TT_insu.SconnectName))) = 0 Or TT_insu.SreadText = Sfile_text) Then
            If TT_insu.BconnectDelete = True Then
                Kill(GetOneFileName(TT_insu.SconnectName))
            End If
            Exit Sub
        Else
            ' The time and text are stored before importing, so the file is treated as a repeat
            ' next time even if this import fails.
            TT_insu.DcreaationTime = File.GetLastWriteTime(GetOneFileName(TT_insu.SconnectName))
            TT_insu.SreadText = Sfile_text
            ' If a drug is already in the first slot, cancel is pressed to clear that
            ' prescription, and DoEvents lets the form process the cancel first.
            If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 Then
                If Me.cancelB.Enabled = True Then Call Me.cancelB_Click(cancelB, New System.EventArgs)
                Application.DoEvents()
            End If
            TT_insu.Btimer = True   'データ連動による自動更新の実行中です
            ' The timer is stopped while the import runs its many DoEvents calls. The Finally
            ' block restarts it only if auto mode is still on and stops it otherwise.
            If TaToReadTI.Enabled = True Then TaToReadTI.Enabled = False
            Dim yr_ttritCON As OleDbConnection = OpenNewTyouzaiCON()
            Try
                TaTo_ReadFile(yr_ttritCON)
            Finally
                CloseNewTyouzaiCON(yr_ttritCON)
                TT_insu.Btimer = False
                If TT_insu.BconnectAuto AndAlso Not TaToReadTI.Enabled Then TaToReadTI.Enabled = True Else If TT_insu.BconnectAuto = False AndAlso TaToReadTI.Enabled Then TaToReadTI.Enabled = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Steps progressF.indicateP from fully hidden (Left = -baseP.Width) toward 0. With a baseP
    ''' width of 500, the 2/10 step sets Left to -500 + 100 = -400, and the 10/10 step sets it to 0.
    ''' </summary>
    Private Sub TaTo_ReadFile(ByRef yr_ttrfCON As OleDbConnection)
        Dim dr_ttrfCON As OleDbConnection, st_ttrfCON As OleDbConnection
        If FormLoad("progressF") = False Then progressF.Show()
        progressF.indicateP.Left = 0 - progressF.baseP.Width
        progressF.memoL.Text = "処理中、しばらくお待ちください。"
        Dim yr_ttrfCON1 As OleDbConnection
        yr_ttrfCON1 = OpenNewTyouzaiCON()
        dr_ttrfCON = OpenNewDrugCON()
        st_ttrfCON = OpenNewStockCON()
        ' Value 1 reads with TaTo_ReadGaibu on the caller's connection, and value 2 reads the
        ' tab-separated file with three new connections. Any other value parses nothing and goes
        ' on with whatever prescription is present.
        Select Case TT_insu.SHconnectData
            Case 1
                ' A read also fails when it returns True but leaves the first drug slot empty. On
                ' failure the connections and the progress form are closed, and the file is
                ' neither copied nor deleted.
                If TaTo_ReadGaibu(yr_ttrfCON) = False OrElse Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) < 1 Then
                    If IniB.Bmsgbox Then MsgBox("連動ファイル読込に失敗しました。")
                    CloseNewTyouzaiCON(yr_ttrfCON1)
                    CloseNewDrugCON(dr_ttrfCON)
                    CloseNewStockCON(st_ttrfCON)
                    If FormLoad("progressF") = False Then GoTo L0
                    progressF.Close()
                    Exit Sub
                End If
            Case 2
                If TaTo_ReadRendou(yr_ttrfCON1, dr_ttrfCON, st_ttrfCON, GetOneFileName(TT_insu.SconnectName)) = False OrElse Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) < 1 Then
                    If IniB.Bmsgbox Then MsgBox("連動ファイル読込に失敗しました。")
                    CloseNewTyouzaiCON(yr_ttrfCON1)
                    CloseNewDrugCON(dr_ttrfCON)
                    CloseNewStockCON(st_ttrfCON)
                    If FormLoad("progressF") = False Then GoTo L0
                    progressF.Close()
                    Exit Sub
                End If
        End Select


        CloseNewTyouzaiCON(yr_ttrfCON1)
        CloseNewDrugCON(dr_ttrfCON)
        CloseNewStockCON(st_ttrfCON)

        Application.DoEvents()
        progressF.indicateP.Left = 0 - progressF.baseP.Width + progressF.baseP.Width * 2 / 10
        Application.DoEvents()
        If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 Then
            ' Each automatic option presses the same buttons a user would: pre_jyouB then print
            ' for Bauto_yaku, and pre_noteB then print for Bauto_note.
            If TT_insu.Bauto_yaku = True Then
                Application.DoEvents()
                Call pre_jyouB_Click(pre_jyouB, New System.EventArgs)
                Application.DoEvents()
                Call printB_Click(printB, New System.EventArgs)
            End If
            Application.DoEvents()
            progressF.indicateP.Left = 0 - progressF.baseP.Width + progressF.baseP.Width * 4 / 10
            Application.DoEvents()
            If TT_insu.Bauto_note = True Then
                Application.DoEvents()
                Call pre_noteB_Click(pre_noteB, New System.EventArgs)
                Application.DoEvents()
                Call printB_Click(printB, New System.EventArgs)
            End If
            Application.DoEvents()
            progressF.indicateP.Left = 0 - progressF.baseP.Width + progressF.baseP.Width * 5 / 10
            Application.DoEvents()
            ' The DX_yakutaiF steps run only once the button state is 2, and its print and output
            ' buttons are pressed only when Iihhou_date is 0 and the button is enabled.
            If TT_insu.Bauto_pri_tai Or TT_insu.Bauto_out_tai Then
                If InsuDataB.IpresBUTTONstate(InsuDataB.IpresNo) <> 2 Then
                    Call pre_jyouB_Click(pre_jyouB, New System.EventArgs)
                End If
                Application.DoEvents()
                progressF.indicateP.Left = 0 - progressF.baseP.Width + progressF.baseP.Width * 6 / 10
                Application.DoEvents()
                If InsuDataB.IpresBUTTONstate(InsuDataB.IpresNo) = 2 Then
                    If TT_insu.Bauto_pri_tai Or TT_insu.Bauto_out_tai Then
                        Call yakutaiB_Click(yakutaiB, New System.EventArgs)
                        Application.DoEvents()
                        progressF.indicateP.Left = 0 - progressF.baseP.Width + progressF.baseP.Width * 7 / 10
                        Application.DoEvents()
                        If InsuDataB.Iihhou_date(InsuDataB.IpresNo) = 0 Then
                            If TT_insu.Bauto_pri_tai AndAlso DX_yakutaiF.print_allB.Enabled = True Then
                                Call DX_yakutaiF.print_allB_Click(DX_yakutaiF.print_allB, New System.EventArgs)
                            End If
                            Application.DoEvents()
                            If TT_insu.Bauto_out_tai AndAlso DX_yakutaiF.outB.Enabled = True Then
                                Call DX_yakutaiF.outB_Click(DX_yakutaiF.outB, New System.EventArgs)
                            End If
                            Application.DoEvents()
                        End If
                    End If
                End If
            End If
        End If
        progressF.indicateP.Left = 0 - progressF.baseP.Width + progressF.baseP.Width * 10 / 10
        Application.DoEvents()
        ' The file is copied into SconnectOutFolder under the name part that RightRight takes
        ' after "\", overwriting any existing copy. Deletion comes after the copy, so both options
        ' can be combined.
        If TT_insu.BconnectOut = True Then
            My.Computer.FileSystem.CopyFile(GetOneFileName(TT_insu.SconnectName), TT_insu.SconnectOutFolder & "\" & RightRight(GetOneFileName(TT_insu.SconnectName), "\"), True)
        End If
        If TT_insu.BconnectDelete Then Kill(GetOneFileName(TT_insu.SconnectName))
        If FormLoad("progressF") Then progressF.Close()

        Application.DoEvents()
L0:
    End Sub

    ''' <summary>
    ''' Builds a new consideration entry from the tab-separated file by dispatching on each line's
    ''' two-letter prefix. It returns True when the whole file is read or the file does not exist.
    ''' </summary>
    Private Function TaTo_ReadRendou(ByRef yr_ttrrCON As OleDbConnection, ByRef dr_ttrrCON As OleDbConnection, ByRef st_ttrrCON As OleDbConnection, ByVal Sfile As String) As Boolean
        Dim Iread_data As Integer, I_DATA_RES As Integer
        Dim Sline As String = ""
        Dim Syouhou_code As String = ""

        ' Error 53 (file not found) ends reading and returns True. Any other error ends reading
        ' and returns False, so the caller reports the failure.
        On Error GoTo L4

        I_ii_continue(InsuDataB.IpresNo) = 1

        dateT.Text = VB.Format(Now, "yyyy年 M月 d日")
        ' The ID starts as 16 characters, and the loop appends a suffix from a counter running
        ' from 0 to 99, keeping the first ID not already in considerations.CO_ID. If all 100
        ' exist, the ID built from 99 is kept anyway.
        InsuDataB.Scons_pres_ID(InsuDataB.IpresNo) = VB.Format(Now, "yyyy/MM/dd/HH/mm")
        cons_pr_dateT.Text = VB.Format(Now, "yyyy/MM/dd")
        cons_co_dateT.Text = VB.Format(Now, "yyyy/MM/dd")
        For I_DATA_RES = 0 To 99
            InsuDataB.Scons_pres_ID(InsuDataB.IpresNo) = VB.Left(InsuDataB.Scons_pres_ID(InsuDataB.IpresNo), 16) & FullStrLeft(VB.Format(I_DATA_RES, ""), "0", 2)
            If SameData(yr_ttrrCON, "considerations", "CO_ID", InsuDataB.Scons_pres_ID(InsuDataB.IpresNo)) = False Then Exit For
        Next
        cons_idT.Text = InsuDataB.Scons_pres_ID(InsuDataB.IpresNo)
        ENABLED_cons_drugCO(True)
        ' Displays the grid in mode 4 before the lines are read. Mode 1 is used after the last
        ' line.
        GridShowConsDaHy(yr_ttrrCON, dr_ttrrCON, st_ttrrCON, Me, prepareDGV, 4, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))

        ' picture表示のために処方を実行
        ENABLED_Control(InsuDataB.IpresNo, 2)
        Bpic_zorder(InsuDataB.IpresNo) = True
        pre_drugB.PerformClick()

        ' If the file is missing, FileOpen raises error 53, which the handler below treats as
        ' success with nothing read.
        Iread_data = FreeFile()
        FileOpen(Iread_data, Sfile, OpenMode.Input)
        Do Until EOF(Iread_data)
            Sline = LineInput(Iread_data)
            ' Bauto_PT, set by the last patient record, decides which fields later DR lines use
            ' for the usage text. ME lines and unknown prefixes are ignored.
            Select Case VB.Left(Sline, 2)
                Case "ER", "CR", "RT", "QT" '患者明細レコード、中止患者情報レコード
                    Call TaTo_REN_CUST_YOMI(Sline)
                    TT_insu.Bauto_PT = False
                Case "PT", "NP", "EG", "BR" '患者情報レコード
                    Call TaTo_REN_CUST_YOMI(Sline)
                    TT_insu.Bauto_PT = True
                Case "DR" '医療行為情報レコード
                    Dim dr_ttrrCOMMAND As OleDbCommand, dr_ttrrREADER As OleDbDataReader
                    '■薬品名取得
                    dr_ttrrCOMMAND = New OleDbCommand
                    dr_ttrrCOMMAND.Connection = dr_ttrrCON
                    dr_ttrrCOMMAND.CommandText = "SELECT * FROM DrugDatas WHERE D_picture=?"
                    ' Field 1 is the drug code looked up in DrugDatas.D_picture. It is accepted
                    ' only when rows exist and the code is exactly 12 characters long; otherwise a
                    ' message names the code and the line is skipped.
                    dr_ttrrCOMMAND.Parameters.AddWithValue("@D_picture", If(SeekStrRight(Sline, vbTab, 1), ""))
                    dr_ttrrREADER = dr_ttrrCOMMAND.ExecuteReader
                    If dr_ttrrREADER.HasRows AndAlso Len(SeekStrRight(Sline, vbTab, 1)) = 12 Then
                        Do Until Not dr_ttrrREADER.Read
                            cons_dr_zaiCO.Text = ZAIGATA_DrData("内服", StrCheck(dr_ttrrREADER("D_data")))
                            cons_drugCO0.Text = StrCheck(dr_ttrrREADER("D_name"))
                            ' Field 2 goes through Val, so a non-numeric amount becomes 0.
                            cons_dr_ryouT.Text = Val(SeekStrRight(Sline, vbTab, 2))

                            If TT_insu.Bauto_PT = True Then
                                ' Field 4 is a usage code matched against row 0 of Syouhou_Ren,
                                ' whose row 2 holds the usage text, and field 5 is the count. With
                                ' no match dr_tai stays -1, the usage is left blank and the form
                                ' stays as found.
                                Syouhou_code = SeekStrRight(Sline, vbTab, 4)
                                Dim dr_syo As Integer, dr_tai As Integer = -1
                                For dr_syo = 0 To UBound(TT_insu.Syouhou_Ren, 2)
                                    If Syouhou_code = TT_insu.Syouhou_Ren(0, dr_syo) Then
                                        dr_tai = dr_syo
                                        Exit For
                                    End If
                                Next
                                '屯服にする
                                If dr_tai >= 0 Then If cons_dr_zaiCO.Text = "内服" And InStr(TT_insu.Syouhou_Ren(2, dr_tai), "時間") < 1 And InStr(TT_insu.Syouhou_Ren(2, dr_tai), "起床時") < 1 And (InStr(TT_insu.Syouhou_Ren(2, dr_tai), "時") > 0 Or InStr(TT_insu.Syouhou_Ren(2, dr_tai), "とき") > 0) Then cons_dr_zaiCO.Text = "屯服"
                                cons_dr_suuT.Text = SeekStrRight(Sline, vbTab, 5)
                                cons_dr_youhouT.Text = If(dr_tai >= 0, TT_insu.Syouhou_Ren(2, dr_tai), "")
                            Else
                                '屯服にする
                                If cons_dr_zaiCO.Text = "内服" And InStr(SeekStrRight(Sline, vbTab, 8), "時間") < 1 And InStr(SeekStrRight(Sline, vbTab, 8), "起床時") < 1 And (InStr(SeekStrRight(Sline, vbTab, 8), "時") > 0 Or InStr(SeekStrRight(Sline, vbTab, 8), "とき") > 0) Then cons_dr_zaiCO.Text = "屯服"
                                cons_dr_suuT.Text = (SeekStrRight(Sline, vbTab, 9))
                                cons_dr_youhouT.Text = SeekStrRight(Sline, vbTab, 8)

                            End If
                            cons_dr_bunT.Text = 1
                            ' For 内服 the division count comes from the usage text: RightStrS on 日,
                            ' then LeftStrS on 回, then ChrCnd. Other forms keep 1.
                            If cons_dr_zaiCO.Text = "内服" Then cons_dr_bunT.Text = ChrCnd(LeftStrS(RightStrS(cons_dr_youhouT.Text, "日"), "回"))
                            ' A simulated Enter on the amount box commits the drug line through
                            ' that handler, so every field must be set before it runs.
                            cons_dr_ryouT_KeyPress(cons_dr_ryouT, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(Keys.Return)))
                        Loop
                    Else
                        MsgBox("コード " & SeekStrRight(Sline, vbTab, 1) & "は、医薬品データベースに見つかりませんでした。")
                    End If
                    ' The reader is closed after each DR line so the next lookup can run on the
                    ' same drug connection.
                    If dr_ttrrREADER.IsClosed = False Then dr_ttrrREADER.Close()
                    If Not dr_ttrrCOMMAND Is Nothing Then
                        dr_ttrrCOMMAND.Dispose()
                    End If
                Case "ME"
            End Select
        Loop

        GridShowConsDaHy(yr_ttrrCON, dr_ttrrCON, st_ttrrCON, Me, prepareDGV, 1, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))

        FileClose(Iread_data)
        TaTo_ReadRendou = True
        Exit Function
L4:
        ' Closing here matters because an error stops reading partway through the file. For other
        ' errors the function returns its default False.
        If Err.Number = 53 Then
            FileClose(Iread_data)
            TaTo_ReadRendou = True
            Exit Function
        End If
        FileClose(Iread_data)
    End Function
#End Region


End Class
