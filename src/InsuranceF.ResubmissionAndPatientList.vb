' Part of the InsuranceF form, this code covers several steps. It rebuilds returned-claim data
' from a line-oriented text file, grouping lines into records that each begin with an RE line and
' renumbering every record kept. It sets print flags by comparing per-insurance totals, and loads
' a character table and per-number print settings from data files. It builds Access-style SQL for
' receipt and customer lists from the shared Ipay_kikan, ReseB.Schoice_month and sortRB0 state,
' fills det_custLI on the caller's open connection, and starts a batch print through its own
' connection, which it closes at the end.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that handlers elsewhere in the form can bind to these controls with
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents insuranceL7 As System.Windows.Forms.Label
    Public WithEvents kouhiT6 As System.Windows.Forms.TextBox
    Public WithEvents kouhi2T6 As System.Windows.Forms.TextBox
    Public WithEvents matome_resetB As System.Windows.Forms.Button

    ''' <summary>
    ''' Reads Sfile and returns the kept records joined together, one line per CRLF. Lno, Iken and
    ''' Lkei are ByRef running totals, so a caller can pass them through several files and keep
    ''' numbering and counts continuous. A record is flushed only when the next RE line arrives or
    ''' the file ends, and only if no HR line appeared inside it. On any exception the result is "",
    ''' but counters already advanced for records flushed before the failure stay advanced.
    ''' </summary>
    Private Function HenraiSaiseikyu(ByVal Sfile As String, ByRef Lno As Integer, ByRef Iken As Integer, ByRef Lkei As Integer) As String
        '返戻データ作成
        Dim Strdat As String
        Strdat = ""
        Dim Strrec As String
        Strrec = ""
        Dim Bre_f As Boolean
        Bre_f = False
        Dim Bhen_f As Boolean
        Bhen_f = False
        '===================================================================================
        Dim Fn As Integer
        Fn = 0
        Try
            Fn = FreeFile()
            FileOpen(Fn, Sfile, OpenMode.Input)
            Dim Stxt As String
            Dim Lhen As Integer
            Dim Lkei_rec As Integer
            Lhen = 0
            Lkei_rec = 0
            ' The first line is read and thrown away before the loop, so it never reaches the
            ' output or the counts; a file holding only that line gives "".
            Stxt = LineInput(Fn)
            Do Until EOF(Fn)
                Stxt = LineInput(Fn)
                If Len(Stxt) > 0 Then
                    ' An RE line closes the previous record before starting a new one: the
                    ' previous record's HO/KO count and amount are added to the totals, its
                    ' running number is written in, and only then are the buffers cleared, so the
                    ' RE line itself becomes the first line of the new record.
                    If Microsoft.VisualBasic.Left(Stxt, 2) = "RE" Then
                        If Bhen_f = True Then
                            Lno = Lno + 1
                            Iken = Iken + Lhen
                            Lkei = Lkei + Lkei_rec
                            ' SeekStrChangeL receives the new Lno followed by a comma, with
                            ' position 2. Lno is raised first, so the first kept record gets 1
                            ' when the caller starts Lno at 0.
                            Strrec = SeekStrChangeL(Strrec, ",", Format(Lno, "") & ",", 2)
                            Strdat = Strdat & Strrec
                        End If
                        Bhen_f = True
                        Bre_f = True
                        Strrec = ""
                        Lhen = 0
                        Lkei_rec = 0
                    End If
                    ' HR marks the current record as not to be output; its lines are still
                    ' buffered but are dropped when the next RE resets the buffer or when the
                    ' final check fails.
                    If Microsoft.VisualBasic.Left(Stxt, 2) = "HR" Then
                        Bhen_f = False
                    End If
                    ' GO and HG lines are left out of the record text; every other non-empty line,
                    ' including HR, HO and KO, is kept.
                    If (Microsoft.VisualBasic.Left(Stxt, 2) = "GO") Or (Microsoft.VisualBasic.Left(Stxt, 2) = "HG") Then
                    Else
                        Strrec = Strrec & Stxt & vbCrLf
                    End If
                    ' Every HO or KO line adds one to the record's line count, but only the first
                    ' one after the RE adds its position-5 value, because Bre_f is cleared after
                    ' use. Example: RE, HO with 120, KO with 30 gives Lhen 2 and Lkei_rec 120.
                    If Microsoft.VisualBasic.Left(Stxt, 2) = "HO" Then
                        Lhen = Lhen + 1
                        If Bre_f = True Then
                            Lkei_rec = Lkei_rec + Val(SeekStrRight(Stxt, ",", 5))
                            Bre_f = False
                        End If
                    End If
                    If Microsoft.VisualBasic.Left(Stxt, 2) = "KO" Then
                        Lhen = Lhen + 1
                        If Bre_f = True Then
                            Lkei_rec = Lkei_rec + Val(SeekStrRight(Stxt, ",", 5))
                            Bre_f = False
                        End If
                    End If
                End If
            Loop
            FileClose(Fn)
            Fn = 0
            ' The last record has no following RE to trigger its flush, so it is flushed here with
            ' the same steps, provided it was not marked by HR.
            If Bhen_f And Len(Strrec) > 0 Then
                Lno = Lno + 1
                Iken = Iken + Lhen
                Lkei = Lkei + Lkei_rec
                Strrec = SeekStrChangeL(Strrec, ",", Format(Lno, "") & ",", 2)
                Strdat = Strdat & Strrec
            End If
            HenraiSaiseikyu = Strdat
            Exit Function
        Catch ex As Exception
            HenraiSaiseikyu = ""
            ' Fn is reset to 0 after the normal close, so this close runs only when the failure
            ' happened while the file was still open.
            If Fn <> 0 Then FileClose(Fn)

            MessageBox.Show(ex.ToString)
        Finally
        End Try
        '===================================================================================
    End Function
    ''' <summary>
    ''' Fills Bpub_print(row, column) with True wherever a total differs from the one stored at
    ''' index 1. Row 0 compares the index picked below, row 1 compares index 2. The columns, in
    ''' order, are acceptance, point, futan, basis, cons_add and time_add. All twelve flags are
    ''' cleared first, so a flag left over from an earlier call cannot survive.
    ''' </summary>
    Public Sub PUB_PRE_hikaku()
        Dim Ipub_r, Ig, Ic As Integer
        For Ic = 0 To 1
            For Ig = 0 To 5
                Bpub_print(Ic, Ig) = False
            Next Ig
        Next Ic


        ' The first branch needs Ir_hoken(0) other than 2 and the second needs it equal to 2, so
        ' they cannot both hold; anything else falls to index 5. Example: Ir_hoken(0)=2 and
        ' Ir_hoken(1)=3 picks 3, and if Ipoint_r(3)=500 against Ipoint_r(1)=450, Bpub_print(0,1)
        ' becomes True.
        If Ir_hoken(0) <> 2 And (Ir_hoken(1) = 1 Or IrCo_hoken(1) = 1) Then
            Ipub_r = 0
        ElseIf Ir_hoken(0) = 2 And Ir_hoken(1) = 3 Then
            Ipub_r = 3
        Else
            Ipub_r = 5
        End If
        If ReseB.Iacceptance_r(Ipub_r) <> ReseB.Iacceptance_r(1) Then Bpub_print(0, 0) = True
        If ReseB.Ipoint_r(Ipub_r) <> ReseB.Ipoint_r(1) Then Bpub_print(0, 1) = True
        If Ifutan_r(Ipub_r) <> Ifutan_r(1) Then Bpub_print(0, 2) = True
        If Ibasis_r(Ipub_r) <> Ibasis_r(1) Then Bpub_print(0, 3) = True
        If Icons_add_r(Ipub_r) <> Icons_add_r(1) Then Bpub_print(0, 4) = True
        If Itime_add_r(Ipub_r) <> Itime_add_r(1) Then Bpub_print(0, 5) = True

        ' Row 1 always compares index 2 against index 1, whatever index was picked for row 0.
        If ReseB.Iacceptance_r(2) <> ReseB.Iacceptance_r(1) Then Bpub_print(1, 0) = True
        If ReseB.Ipoint_r(2) <> ReseB.Ipoint_r(1) Then Bpub_print(1, 1) = True
        If Ifutan_r(2) <> Ifutan_r(1) Then Bpub_print(1, 2) = True
        If Ibasis_r(2) <> Ibasis_r(1) Then Bpub_print(1, 3) = True
        If Icons_add_r(2) <> Icons_add_r(1) Then Bpub_print(1, 4) = True
        If Itime_add_r(2) <> Itime_add_r(1) Then Bpub_print(1, 5) = True

    End Sub

    ''' <summary>
    ''' Every non-empty line of the file is appended to SjisX0208 with no separator. The result is
    ''' one continuous string, and line breaks in the file carry no meaning.
    ''' </summary>
    Public Sub ReadJIS()    'JISコードの変換テーブル
        Dim i As Integer
        i = 0
        On Error GoTo READ_ERR
        If My.Computer.FileSystem.FileExists(sApplication & "\Code\JISx0208.dat") Then
            i = FreeFile()
            ' The table is cleared only when the file exists; if it is missing, the message is
            ' shown and any earlier contents of SjisX0208 stay as they were.
            SjisX0208 = ""
            FileOpen(i, sApplication & "\Code\JISx0208.dat", OpenMode.Input)
            Dim Stxt As String
            Do Until EOF(i)
                Stxt = LineInput(i)
                If Len(Stxt) > 0 Then
                    SjisX0208 = SjisX0208 & Stxt
                End If
            Loop
            FileClose(i)
            i = 0
        Else
            MsgBox("漢字データファイル、JISx0208.dat　が見つかりません。")
        End If
        Exit Sub
' Abort restores the cursor and closes the file if i still holds an open handle. Retry re-runs the
' failing statement, which asks again if it fails again. Ignore continues with the statement after
' it.
READ_ERR:
        Dim ret As Short
        ret = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ret
            Case MsgBoxResult.Abort '■［中止］または［キャンセル］ボタンが押された場合の処理を記述
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                If i <> 0 Then FileClose(i)
                Exit Sub
            Case MsgBoxResult.Retry '■［再試行］ボタンが押された場合の処理を記述
                Resume '    処理の再開（問題のある行から）
            Case MsgBoxResult.Ignore '■［無視］ボタンが押された場合の処理を記述
                Resume Next '処理の再開（次の行から）
        End Select
    End Sub
    ''' <summary>
    ''' Scans DXInit.dat for the first BA line that matches the given numbers and takes its print
    ''' settings, while collecting GA lines into Sg_script. Four positional values are compared
    ''' here: SbanH, Sban1, Sban2 and Sban3. The file is read with no handler here, so a failure
    ''' goes to the caller. When no BA line matches, BDX_sitei_nasi, BDX_print and SDX_print keep
    ''' whatever values they already had.
    ''' </summary>
    Private Sub DX_SYOKI_DATA_READ_IN(ByRef SbanH As String, ByRef Sban1 As String, ByRef Sban2 As String, ByRef Sban3 As String)
        Dim Iup_dat(3) As Integer
        Dim Bdat As Boolean
        Dim Isi1, Isi2, Isi3 As Integer
        Dim IFn As Integer
        IFn = FreeFile()
        FileOpen(IFn, SinfoDir & "\TaData\Initial\DXInit.dat", OpenMode.Input)
        Dim Stxt As String
        Do Until EOF(IFn)
            Stxt = LineInput(IFn)

            ' Position 1 selects which number to test. Kind 5 is matched only while Ipay_kikan is
            ' 4; under any other Ipay_kikan it falls through to the else branch, where no case
            ' handles 5, so it never matches.
            If Microsoft.VisualBasic.Left(Stxt, 2) = "BA" Then
                Iup_dat(0) = Val(SeekStrRight(Stxt, ",", 1))
                Bdat = False


                If Iup_dat(0) = 5 And Ipay_kikan = 4 Then
                    If DBin_outB.SloS_kigou = SeekStrRight(Stxt, ",", 4) Then Bdat = True
                Else
                    ' Position 2 is the required total length, position 3 the prefix length, and
                    ' position 7 must be 1 for the line to apply at all.
                    Iup_dat(1) = Val(SeekStrRight(Stxt, ",", 2))
                    Iup_dat(2) = Val(SeekStrRight(Stxt, ",", 3))
                    Iup_dat(3) = Val(SeekStrRight(Stxt, ",", 7))

                    ' Example: position 2 = 8, position 3 = 2, position 4 = "12" and position 7 =
                    ' 1 match an SbanH of exactly 8 characters that starts with "12".
                    If Iup_dat(0) = 4 And Iup_dat(3) = 1 Then
                        If Len(SbanH) = Iup_dat(1) And Microsoft.VisualBasic.Left(SbanH, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then Bdat = True
                    ElseIf Iup_dat(0) = 1 And Iup_dat(3) = 1 Then
                        If Len(Sban1) = Iup_dat(1) And Microsoft.VisualBasic.Left(Sban1, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then Bdat = True
                    ElseIf Iup_dat(0) = 2 And Iup_dat(3) = 1 Then
                        If Len(Sban2) = Iup_dat(1) And Microsoft.VisualBasic.Left(Sban2, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then Bdat = True
                    ElseIf Iup_dat(0) = 3 And Iup_dat(3) = 1 Then
                        If Len(Sban3) = Iup_dat(1) And Microsoft.VisualBasic.Left(Sban3, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then Bdat = True
                    ElseIf Iup_dat(0) = 0 And Iup_dat(3) = 1 Then
                        ' Kind 0 accepts the line if any one of the four numbers passes the same
                        ' length and prefix test, checked in the order SbanH, Sban1, Sban2, Sban3.
                        If Len(SbanH) = Iup_dat(1) And Microsoft.VisualBasic.Left(SbanH, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then
                            Bdat = True
                        ElseIf Len(Sban1) = Iup_dat(1) And Microsoft.VisualBasic.Left(Sban1, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then
                            Bdat = True
                        ElseIf Len(Sban2) = Iup_dat(1) And Microsoft.VisualBasic.Left(Sban2, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then
                            Bdat = True
                        ElseIf Len(Sban3) = Iup_dat(1) And Microsoft.VisualBasic.Left(Sban3, Iup_dat(2)) = SeekStrRight(Stxt, ",", 4) Then
                            Bdat = True
                        End If
                    End If
                End If

                If Bdat = True Then
                    BDX_sitei_nasi = False

                    For Isi1 = 0 To 15
                        ' Positions 8 to 23 fill the sixteen BDX_print slots, with "1" turning
                        ' printing off and any other value, including empty, turning it on.
                        If SeekStrRight(Stxt, ",", 8 + Isi1) = "1" Then
                            BDX_print(Isi1) = False
                        Else
                            BDX_print(Isi1) = True
                        End If
                    Next Isi1
                    SDX_print = SeekStrRight(Stxt, ",", 24)
                    ' Reading stops at the first match, so an earlier BA line wins over later
                    ' ones, and GA lines after the match are not collected.
                    Exit Do
                End If
            End If


            ' Each GA line fills one row of Sg_script with its positions 1 to 3. Isi3 is a local
            ' that starts at 0 on every call, so rows are refilled from 0 each time.
            If Microsoft.VisualBasic.Left(Stxt, 2) = "GA" Then
                For Isi2 = 0 To 2
                    Sg_script(Isi2, Isi3) = SeekStrRight(Stxt, ",", Isi2 + 1)
                Next Isi2
                Isi3 = Isi3 + 1
            End If

        Loop
        FileClose(IFn)
    End Sub
    ''' <summary>
    ''' det_mediLI takes priority: if it has items, det_custLI is not considered even when
    ''' det_mediLI is disabled and gets no focus.
    ''' </summary>
    Private Sub Focus_List()
        If det_mediLI.Items.Count > 0 Then
            If det_mediLI.Enabled = True Then det_mediLI.Focus()
        Else
            If det_custLI.Items.Count > 0 Then
                If det_custLI.Enabled = True Then det_custLI.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns SQL listing distinct receipt IDs for the chosen month, excluding rows whose
    ''' RE_recerve is '1'. Ipay_kikan 1 keeps IDs containing 'S' and 2 keeps IDs containing 'K'. For
    ''' 3, 4 or any other value nothing is assigned, so the result is Nothing.
    ''' </summary>
    Private Function RECEIPT_REC() As String
        Dim sqlstr As String
        sqlstr = Nothing
        Try
            Dim Slastkey As String
            ' The key joins the first four and last two characters of Schoice_month, so a value
            ' shaped yyyy/mm becomes yyyymm, which is compared with the first six characters of
            ' RE_ID.
            Slastkey = Microsoft.VisualBasic.Left(ReseB.Schoice_month, 4) & Microsoft.VisualBasic.Right(ReseB.Schoice_month, 2)
            If Ipay_kikan = 0 Then
                RECEIPT_REC = "SELECT DISTINCT recepts.RE_ID,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND RE_recerve<>'1' AND left(recepts.RE_ID,6)='" & Slastkey & "' ORDER BY IC_furigana ASC"
            ElseIf Ipay_kikan = 1 Then
                If sortRB0.Checked = True Then
                    RECEIPT_REC = "SELECT DISTINCT recepts.RE_ID,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND RE_recerve<>'1' AND instr(recepts.RE_ID,'S') AND left(recepts.RE_ID,6)='" & Slastkey & "' ORDER BY IC_furigana ASC"
                Else
                    RECEIPT_REC = "SELECT DISTINCT recepts.RE_ID,RE_NO,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND RE_recerve<>'1' AND instr(recepts.RE_ID,'S') AND left(recepts.RE_ID,6)='" & Slastkey & "' ORDER BY RE_NO ASC,IC_furigana ASC"
                End If
            ElseIf Ipay_kikan = 2 Then
                If sortRB0.Checked = True Then
                    RECEIPT_REC = "SELECT DISTINCT recepts.RE_ID,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND RE_recerve<>'1' AND instr(recepts.RE_ID,'K') AND left(recepts.RE_ID,6)='" & Slastkey & "' ORDER BY IC_furigana ASC"
                Else
                    ' Every ORDER BY expression also appears in the DISTINCT select list, because
                    ' Access rejects a DISTINCT query that sorts on anything it does not select.
                    ' Here the sort is mid(RE_hoken,5), then RE_NO, then left(RE_hoken,3), then
                    ' furigana.
                    RECEIPT_REC = "SELECT DISTINCT recepts.RE_ID,RE_NO,mid(RE_hoken,5),left(RE_hoken,3),IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND RE_recerve<>'1' AND instr(recepts.RE_ID,'K') AND left(recepts.RE_ID,6)='" & Slastkey & "' ORDER BY mid(RE_hoken,5) ASC,RE_NO ASC,left(RE_hoken,3) ASC,IC_furigana ASC"
                End If
            ElseIf Ipay_kikan = 3 Then
            ElseIf Ipay_kikan = 4 Then

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try
        Exit Function
    End Function
    ''' <summary>
    ''' Returns SQL listing customers with a consideration dated in the chosen month, matching the
    ''' first seven characters of CO_consdate with Schoice_month exactly. Unlike RECEIPT_REC,
    ''' RE_recerve is not filtered, kind 3 keeps IDs containing 'Z', and kind 4 skips the recepts
    ''' join. Values outside 0 to 4 leave the result Nothing.
    ''' </summary>
    Private Function RECEIPT_REC_LIST() As String
        Dim sqlstr As String
        sqlstr = Nothing
        Try
            If Ipay_kikan = 0 Then
                RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
            ElseIf Ipay_kikan = 1 Then
                If sortRB0.Checked = True Then
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'S') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
                Else
                    ' Because RE_NO is part of the DISTINCT list, a customer whose receipts carry
                    ' different RE_NO values is listed once per value.
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,RE_NO,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'S') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY RE_NO ASC,IC_furigana ASC"
                End If
            ElseIf Ipay_kikan = 2 Then
                If sortRB0.Checked = True Then
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'K') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
                Else
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,RE_NO,mid(RE_hoken,5),left(RE_hoken,3),IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'K') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY mid(RE_hoken,5) ASC,left(RE_hoken,3) ASC,RE_NO ASC,IC_furigana ASC"
                End If
            ElseIf Ipay_kikan = 3 Then
                RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'Z') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
            ElseIf Ipay_kikan = 4 Then
                ' Only this form selects IC_custTelID, which MAKE_det_custLI needs for its
                ' per-customer check when Ipay_kikan is 4.
                RECEIPT_REC_LIST = "SELECT DISTINCT insu_custs.IC_custTelID,IC_customer,IC_furigana FROM considerations,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
            End If


            If Ipay_kikan = 0 Then
                RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
            ElseIf Ipay_kikan = 1 Then
                If sortRB0.Checked = True Then
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'S') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
                Else
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,RE_NO,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'S') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY RE_NO ASC,IC_furigana ASC"
                End If
            ElseIf Ipay_kikan = 2 Then
                If sortRB0.Checked = True Then
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'K') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
                Else
                    RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,RE_NO,mid(RE_hoken,5),left(RE_hoken,3),IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'K') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY mid(RE_hoken,5) ASC,left(RE_hoken,3) ASC,RE_NO ASC,IC_furigana ASC"
                End If
            ElseIf Ipay_kikan = 3 Then
                RECEIPT_REC_LIST = "SELECT DISTINCT IC_customer,IC_furigana FROM considerations,recepts,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'Z') AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
            ElseIf Ipay_kikan = 4 Then
                RECEIPT_REC_LIST = "SELECT DISTINCT insu_custs.IC_custTelID,IC_customer,IC_furigana FROM considerations,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND left(CO_consdate,7)='" & ReseB.Schoice_month & "' ORDER BY IC_furigana ASC"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try
        Exit Function
    End Function
    ''' <summary>
    ''' Fills det_custLI from RECEIPT_REC_LIST on the caller's connection, which stays open here.
    ''' Readers are closed and commands disposed in Finally on every path, including the early Exit
    ''' Sub.
    ''' </summary>
    Private Sub MAKE_det_custLI(ByRef yr_mdcCON As OleDbConnection)
        Dim yr_mdcCM1 As New OleDbCommand
        Dim yr_mdcCM2 As OleDbCommand
        Dim yr_mdcDR2 As OleDbDataReader = Nothing
        Dim yr_mdcDR1 As OleDbDataReader = Nothing
        Dim bdat As Boolean
        Dim Iken_bui As Integer
        yr_mdcCM2 = New OleDbCommand
        Dim Isityou_futan(1) As String
        Dim ISiryou_nissuu(1) As String
        Dim Igenkin_gaku(1) As String
        Dim Isyouhyou_no(1) As String
        Dim Iseikyu_key(1) As String
        Try
            yr_mdcCM1.Connection = yr_mdcCON
            yr_mdcCM2.Connection = yr_mdcCON
            yr_mdcCM1.CommandText = RECEIPT_REC_LIST()
            det_custLI.Items.Clear()
            ' BeginUpdate is matched by EndUpdate in both the normal path and Catch, so the list
            ' never stays frozen.
            det_custLI.BeginUpdate()
            ' For kind 4, a customer is listed only if at least one of their considerations in the
            ' month passes InsuB.BoolConsLoPubInsu. Checking stops at the first pass, and the
            ' arrays filled by that call are not used here.
            If Ipay_kikan = 4 Then
                yr_mdcDR1 = yr_mdcCM1.ExecuteReader

                While yr_mdcDR1.Read = True
                    bdat = False
                    ' The ? placeholders are bound by position, so the month must be added before
                    ' the customer ID; the command is reused per customer, which is why its
                    ' parameters are cleared each time.
                    yr_mdcCM2.CommandText = "SELECT CO_ID FROM considerations WHERE left(CO_consdate,7)=? AND IC_custTelID=?"
                    yr_mdcCM2.Parameters.Clear()
                    yr_mdcCM2.Parameters.AddWithValue("@month", ReseB.Schoice_month)
                    yr_mdcCM2.Parameters.AddWithValue("@custTelID", StrCheck(yr_mdcDR1.Item("IC_custTelID")))
                    yr_mdcDR2 = yr_mdcCM2.ExecuteReader
                    While yr_mdcDR2.Read = True
                        If InsuB.BoolConsLoPubInsu(yr_mdcCON, CStr(yr_mdcDR2.Item("CO_ID")), _
                               Iken_bui, Isityou_futan, _
                               ISiryou_nissuu, Igenkin_gaku, _
                               Isyouhyou_no, Iseikyu_key) = True Then
                            bdat = True
                            Exit While
                        End If
                    End While
                    ' The inner reader is closed before yr_mdcCM2 runs again for the next
                    ' customer.
                    If yr_mdcDR2.IsClosed = False Then yr_mdcDR2.Close()
                    If bdat = True Then
                        det_custLI.Items.Add(StrCheck(yr_mdcDR1.Item("IC_customer")))
                    End If

                End While
                If yr_mdcDR1.IsClosed = False Then yr_mdcDR1.Close()
            Else
                yr_mdcDR1 = yr_mdcCM1.ExecuteReader
                While yr_mdcDR1.Read = True
                    det_custLI.Items.Add(StrCheck(yr_mdcDR1.Item("IC_customer")))
                End While
                If yr_mdcDR1.IsClosed = False Then yr_mdcDR1.Close()
            End If
            If det_custLI.Items.Count > 0 Then
                detailsPA.BringToFront()
                If det_custLI.Enabled = True Then
                    det_custLI.Focus()
                    det_custLI.SetSelected(0, True)
                End If
                B_all_print = False
                ' After a successful fill, B_all_print is reset and the print buttons are
                ' disabled. inspectB is disabled and controlPA sent back only when Brece_tuika_1
                ' is False.
                If Brece_tuika_1 = False Then inspectB.Enabled = False : controlPA.SendToBack()
                all_printB.Enabled = False

                printB.Enabled = False
            Else
                MsgBox(ReseB.Schoice_month & "月分の調剤は見つかりませんでした。")
            End If
            det_custLI.EndUpdate()
            Exit Sub
        Catch ex As Exception
            det_custLI.EndUpdate()
            MessageBox.Show(ex.ToString)
        Finally
            If Not yr_mdcDR2 Is Nothing AndAlso yr_mdcDR2.IsClosed = False Then yr_mdcDR2.Close()
            If Not yr_mdcDR1 Is Nothing AndAlso yr_mdcDR1.IsClosed = False Then yr_mdcDR1.Close()
            If Not yr_mdcCM1 Is Nothing Then yr_mdcCM1.Dispose()
            If Not yr_mdcCM2 Is Nothing Then yr_mdcCM2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Resets the inspect, cancel and basis flags and the receipt counter, then prints either the
    ''' returned-claim batch or the monthly batch on a connection opened here and closed before
    ''' returning.
    ''' </summary>
    Private Sub all_printB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles all_printB.Click
        Binspect = False
        Bcancel = False
        Bkihon = False
        Lrece_no = 0
        Dim Ntyou_ALLPR_CON As OleDbConnection
        Ntyou_ALLPR_CON = OpenNewTyouzaiCON()
        ' With Ihen_flug 1, the month check and the radio read are skipped, and ALL_PRINT_HEN is
        ' called without the connection.
        If Ihen_flug = 1 Then
            ALL_PRINT_HEN()
        Else
            ' The check is a plain string compare, so the combo texts must produce the same form
            ' as Schoice_month. For example, a month of "5" against a loaded "05" counts as
            ' different and triggers the prompt.
            If ReseB.Schoice_month <> yearCO.Text & "/" & monthCO.Text Then
                If MsgBox("コンボボックスの処理年月と、読み込んでいる処理年月が異なります。" & vbCrLf & "このまま続けますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    ' Answering No closes the connection here because Exit Sub skips the close at
                    ' the end.
                    CloseNewTyouzaiCON(Ntyou_ALLPR_CON)
                    Exit Sub
                End If
            End If
            ' FU_Read_Radio runs before Bmg_rese is read, which then chooses between ALL_PRINT_MG
            ' and ALL_PRINT_PAPER.
            Call FU_Read_Radio()
            If Bmg_rese Then
                ALL_PRINT_MG(Ntyou_ALLPR_CON)
            Else
                ALL_PRINT_PAPER(Ntyou_ALLPR_CON)
            End If
        End If
        CloseNewTyouzaiCON(Ntyou_ALLPR_CON)
    End Sub
End Class
