' Adds up fee and drug points for the claim form from comma-separated code lists held in
' ReseB.SKI. Each code is looked up in ReseB.StyouMaster, counted, added to per-code totals and
' split through InsuB.DivaidFutanKuNoInsu into the Icons_add_r, Itime_add_r or Ibasis_r buckets.
' The I_Yakugaku and I_Kkasan arrays are indexed by StyouMaster column, so they must stay as long
' as that master. RECE_ZAI numbers the drug groups in ReseB.SSH in SKI order, merges later groups
' whose detail rows in ReseB.SDR match, rewrites the suffixes in ReseB.SCZ column 7 and compacts
' SSH into number order. Date_Change sets the summary button from whether receipts already exist
' for the chosen month.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing

Imports System.Data.OleDb

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form
    '拡張処理の変数===============================================================
    '拡張処理の変数===============================================================

    Dim x As Integer

#Region "レセコン処理"
    ''' <summary>
    ''' Reads the list in SKI(6, Iarray), counts each code found in StyouMaster into I_Yakugaku_suu
    ''' and I_Yakugaku_ten, and splits its points into Icons_add_r. The reader must be on the
    ''' current row, because CO_ID is read from it. If the list is empty, the method only disposes
    ''' the command.
    ''' </summary>
    Private Sub ReseKihonYakugaku(ByRef yr_rkyCON As OleDbConnection, ByRef yr_rky_REA As OleDbDataReader, ByVal Iarray As Integer)
        '基本診療料読込み
        Dim Scom As OleDbCommand = New OleDbCommand

        Scom.Connection = yr_rkyCON

        Dim Ssyouhin As String
        Dim Iten As Integer
        Dim Imaxdat As Integer

        If ReseB.SKI(6, Iarray) <> "" Then
            ' The latest CR_duringday for this CO_ID becomes the second argument when pricing bare
            ' codes. Imaxdat stays 0 if no row is read.
            Scom.CommandText = "" & _
            "SELECT MAX(CR_duringday) AS max_date FROM cons_regis WHERE CO_ID=?"
            ' OleDb binds "?" placeholders by position, so the parameter name is only a label.
            Scom.Parameters.AddWithValue("@CO_ID", Usefle.StrCheck(yr_rky_REA.Item("CO_ID")))

            Dim WdrR As OleDbDataReader = Scom.ExecuteReader
            Do While WdrR.Read
                Imaxdat = Convert.ToInt32(Usefle.ValCheck(WdrR.Item("max_date")))
            Loop
            If Not WdrR.IsClosed Then
                WdrR.Close()
            End If
            WdrR = Nothing

            Dim Scalc As String = ReseB.SKI(6, Iarray)

            ' This is a plain substring test on the whole list before it is parsed, so a code
            ' embedded in a longer item also sets the flag. The flag is only ever set to True
            ' here, never cleared.
            If InStr(Scalc, "440001170") > 0 Or InStr(Scalc, "440002070") > 0 Or InStr(Scalc, "440002270") > 0 Then
                ReseB.Bmayaku_r = True
            End If

            Iten = 0

            ' The loop takes the text before the first comma as one item and keeps the remainder.
            ' It ends only when RightStr leaves Scalc empty.
            While Scalc <> ""
                Dim Sitem As String = Usefle.LeftStrS(Scalc, ",")

                Scalc = Usefle.RightStr(Scalc, ",")

                ' An item without "x" is a bare code, priced by AcquKasanPointInsu. Otherwise
                ' piece 2 of the split item is the code and piece 3 its points.
                If InStr(Sitem, "x") = 0 Then
                    Ssyouhin = Sitem
                    Iten = InsuB.AcquKasanPointInsu(Ssyouhin, Imaxdat)
                Else
                    Ssyouhin = InsuB.AcquKasanSplitInsu(Sitem, 2)
                    ' CShort throws if piece 3 is not numeric or falls outside -32768 to 32767.
                    Iten = CShort(InsuB.AcquKasanSplitInsu(Sitem, 3))
                End If

                ' The search is linear and stops at the first matching column. A code absent from
                ' the master adds nothing to any count, total or bucket.
                For i_nn As Integer = 0 To UBound(ReseB.StyouMaster, 2)
                    If ReseB.StyouMaster(2, i_nn) = Ssyouhin Then
                        I_Yakugaku_suu(i_nn) += 1
                        ' Piece 1 of the item is handed to the split, even for bare codes.
                        InsuB.DivaidFutanKuNoInsu(Icons_add_r(0), Icons_add_r(1), Icons_add_r(2), Icons_add_r(3), Icons_add_r(4), Icons_add_r(5), Iten, InsuB.AcquKasanSplitInsu(Sitem, 1), 0, 1)

                        I_Yakugaku_ten(i_nn) += Iten

                        Exit For
                    End If
                Next
            End While
        End If

        If Scom IsNot Nothing Then
            Scom.Dispose()
            Scom = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Handles the list in SKI(5, Iarray), the same way as ReseKihonYakugaku. Codes whose master
    ''' column 10 is "5" are priced into Istd and go to Itime_add_r; all others use Iten. Iten goes
    ''' to Itime_add_r only for code 450000870 and to Ibasis_r otherwise. When Bdate is True, each
    ''' type-5 hit also appends a time label to Skasan_time, built from CO_ID.
    ''' </summary>
    Private Sub ReseKihonKasan(ByRef yr_rkk_REA As OleDbDataReader, ByVal Iarray As Integer, _
                               ByVal Bdate As Boolean)
        'レセコン個別
        If ReseB.SKI(5, Iarray) <> "" Then
            Dim Ssyouhin As String

            Dim Iten As Integer
            Dim Istd As Integer
            Dim Stime As String = ""
            Dim Scalc As String = ReseB.SKI(5, Iarray)

            Iten = 0
            Istd = 0

            While Scalc <> ""
                Dim Sitem As String = Usefle.LeftStrS(Scalc, ",")
                Scalc = Usefle.RightStr(Scalc, ",")

                If InStr(Sitem, "x") = 0 Then
                    Ssyouhin = Sitem
                    ' Master column 10 decides which variable the points land in. The same test is
                    ' repeated below to choose the bucket, so the two must agree.
                    If ReseB.AcquTyouMastRese(Ssyouhin, 10) = "5" Then
                        ' A bare type-5 code is priced against a value that AcquKanriPointInsu
                        ' derives from the CO_basis text of the current row.
                        Istd = InsuB.AcquKasanPointInsu(Ssyouhin, InsuB.AcquKanriPointInsu(Format(yr_rkk_REA.Item("CO_basis"), ""), 1))
                    Else
                        Iten = InsuB.AcquKasanPointInsu(Ssyouhin, 0)
                    End If
                Else
                    Ssyouhin = InsuB.AcquKasanSplitInsu(Sitem, 2)
                    If ReseB.AcquTyouMastRese(Ssyouhin, 10) = "5" Then
                        Stime = Microsoft.VisualBasic.Left(Sitem, 1)
                        Istd = CShort(InsuB.AcquKasanSplitInsu(Sitem, 3))
                    Else
                        Iten = CShort(InsuB.AcquKasanSplitInsu(Sitem, 3))
                    End If
                End If

                ' Istd and Iten are not cleared between items, but each item assigns the one that
                ' its type uses.
                For ia As Integer = 0 To UBound(ReseB.StyouMaster, 2)
                    If ReseB.StyouMaster(2, ia) = Ssyouhin Then
                        I_Kkasan_suu(ia) += 1
                        If ReseB.AcquTyouMastRese(Ssyouhin, 10) = "5" Then
                            If Bdate = True Then
                                ' The label uses characters 6-10 of CO_ID passed through a
                                ' month/day format, characters 12-13 as hours and the last two
                                ' characters as minutes. The master's column 5 text and a "-"
                                ' separator follow.
                                Skasan_time &= Format(Mid(Usefle.StrCheck(yr_rkk_REA.Item("CO_ID")), 6, 5), "M月d日") & Mid(Usefle.StrCheck(yr_rkk_REA.Item("CO_ID")), 12, 2) & "時" & Microsoft.VisualBasic.Right(Usefle.StrCheck(yr_rkk_REA.Item("CO_ID")), 2) & "分  " & ReseB.AcquTyouMastRese(Ssyouhin, 5) & "-"
                            End If

                            InsuB.DivaidFutanKuNoInsu(Itime_add_r(0), Itime_add_r(1), Itime_add_r(2), Itime_add_r(3), Itime_add_r(4), Itime_add_r(5), Istd, InsuB.AcquKasanSplitInsu(Sitem, 1), 0, 1)

                            I_Kkasan_ten(ia) += Istd

                            Exit For
                        Else
                            ' This single code is sent to the Itime_add_r buckets even though its
                            ' type is not "5".
                            If ReseB.StyouMaster(2, ia) = "450000870" Then
                                InsuB.DivaidFutanKuNoInsu(Itime_add_r(0), Itime_add_r(1), Itime_add_r(2), Itime_add_r(3), Itime_add_r(4), Itime_add_r(5), Iten, InsuB.AcquKasanSplitInsu(Sitem, 1), 0, 1)
                            Else
                                InsuB.DivaidFutanKuNoInsu(Ibasis_r(0), Ibasis_r(1), Ibasis_r(2), Ibasis_r(3), Ibasis_r(4), Ibasis_r(5), Iten, InsuB.AcquKasanSplitInsu(Sitem, 1), 0, 1)
                            End If

                            I_Kkasan_ten(ia) += Iten

                            Exit For
                        End If
                    End If
                Next
            End While
        End If
    End Sub

    ''' <summary>
    ''' A variant of ReseKihonKasan with no reader. Every item is treated as the split form, so
    ''' piece 3 must always hold the points. No time label is built.
    ''' </summary>
    Private Sub ReseKihonKasanMGrese(ByVal Iarray As Integer)
        'レセコン個別
        If ReseB.SKI(5, Iarray) <> "" Then
            Dim Ssyouhin As String

            Dim Iten As Integer
            Dim Istd As Integer
            Dim Stime As String = ""
            Dim Scalc As String = ReseB.SKI(5, Iarray)

            Iten = 0
            Istd = 0

            While Scalc <> ""
                Dim Sitem As String = Usefle.LeftStrS(Scalc, ",")
                Scalc = Usefle.RightStr(Scalc, ",")

                ' Even an item without "x" goes through AcquKasanSplitInsu here.
                Ssyouhin = InsuB.AcquKasanSplitInsu(Sitem, 2)
                If ReseB.AcquTyouMastRese(Ssyouhin, 10) = "5" Then
                    Stime = Microsoft.VisualBasic.Left(Sitem, 1)
                    Istd = CShort(InsuB.AcquKasanSplitInsu(Sitem, 3))
                Else
                    Iten = CShort(InsuB.AcquKasanSplitInsu(Sitem, 3))
                End If

                For ia As Integer = 0 To UBound(ReseB.StyouMaster, 2)
                    If ReseB.StyouMaster(2, ia) = Ssyouhin Then
                        I_Kkasan_suu(ia) += 1
                        If ReseB.AcquTyouMastRese(Ssyouhin, 10) = "5" Then
                            InsuB.DivaidFutanKuNoInsu(Itime_add_r(0), Itime_add_r(1), Itime_add_r(2), Itime_add_r(3), Itime_add_r(4), Itime_add_r(5), Istd, InsuB.AcquKasanSplitInsu(Sitem, 1), 0, 1)

                            I_Kkasan_ten(ia) += Istd

                            Exit For
                        Else
                            ' The bucket choice matches ReseKihonKasan: code 450000870 goes to
                            ' Itime_add_r, the rest to Ibasis_r.
                            If ReseB.StyouMaster(2, ia) = "450000870" Then

                                InsuB.DivaidFutanKuNoInsu(Itime_add_r(0), Itime_add_r(1), Itime_add_r(2), Itime_add_r(3), Itime_add_r(4), Itime_add_r(5), Iten, InsuB.AcquKasanSplitInsu(Sitem, 1), 0, 1)
                            Else
                                InsuB.DivaidFutanKuNoInsu(Ibasis_r(0), Ibasis_r(1), Ibasis_r(2), Ibasis_r(3), Ibasis_r(4), Ibasis_r(5), Iten, InsuB.AcquKasanSplitInsu(Sitem, 1), 0, 1)
                            End If

                            I_Kkasan_ten(ia) += Iten

                            Exit For
                        End If
                    End If
                Next
            End While
        End If
    End Sub

    ''' <summary>
    ''' Gives each SSH column a sequence number NO, in SKI order, and stores it in SSH(8), SCZ(0)
    ''' and the linked SDR rows. A later column is merged into an earlier group when columns 1-3 of
    ''' SSH match and every one of their SDR rows finds a partner. SCZ column 7 then gets a
    ''' two-digit suffix, and SSH is rebuilt so that its column index equals NO. SCZ and SDR keep
    ''' their positions and stay linked through column 0.
    ''' </summary>
    Private Sub RECE_ZAI()
        '項目チェック
        'SCZ
        Dim Bdel As Boolean
        Dim j As Integer
        Dim h As Integer
        Dim i As Integer
        Dim n As Integer
        Dim k As Integer
        Dim NO As Integer
        Dim Scol As String
        Dim Scol20 As String
        Dim ScolBase As String
        Dim Kdel1 As Integer
        Dim Ssort(,) As String

        ' NO starts at 0. A column whose SSH(0) equals no SKI index is never numbered.
        For j = 0 To UBound(ReseB.SKI, 2)
            'レセコン順番
            For h = 0 To UBound(ReseB.SSH, 2)
                '薬剤区分該当
                If j = Val(ReseB.SSH(0, h)) And Len(ReseB.SSH(8, h)) < 1 Then
                    ' An empty column 8 marks a column not yet numbered or merged.
                    ReseB.SSH(8, h) = CStr(NO)
                    ReseB.SCZ(0, h) = CStr(NO)

                    Scol = Mid(ReseB.SCZ(7, h), 2, 1)

                    If Scol = "1" Or Scol = "2" Then
                        ' A suffix is one more than NO, padded to two digits: NO = 4 gives "05".
                        ' From 100 up, only the last two digits are kept: NO = 99 gives "00".
                        ReseB.SCZ(19, h) = Microsoft.VisualBasic.Right("0" & Format(NO + 1, ""), 2)
                    End If

                    ' SDR column 1 holds the SSH column index that the drug row belongs to.
                    For i = 0 To UBound(ReseB.SDR, 2)
                        '薬剤シール明細更新
                        If h = Val(ReseB.SDR(1, i)) Then
                            ReseB.SDR(0, i) = CStr(NO)
                        End If
                    Next

                    '以降に同一薬剤区分があれば統合
                    If j < UBound(ReseB.SKI, 2) Then
                        ' Only columns with a later SKI index can be merged into h.
                        For k = j + 1 To UBound(ReseB.SKI, 2)
                            For n = 0 To UBound(ReseB.SSH, 2)
                                '薬剤区分該当
                                If k = Val(ReseB.SSH(0, n)) And Len(ReseB.SSH(8, n)) < 1 Then
                                    If ReseB.SSH(1, h) = ReseB.SSH(1, n) And _
                                    ReseB.SSH(2, h) = ReseB.SSH(2, n) And _
                                    ReseB.SSH(3, h) = ReseB.SSH(3, n) Then
                                        '投与量空白 breakレセコンデータ不備につき

                                        Bdel = True

                                        ' The marks are cleared for both groups before each
                                        ' candidate. This makes the Bdel check below reflect only
                                        ' the pairing of h with this n.
                                        For i = 0 To UBound(ReseB.SDR, 2)
                                            '薬剤区分は薬剤振り分け納まっていればここでおしまい
                                            If h = Val(ReseB.SDR(1, i)) Then
                                                ReseB.SDR(7, i) = ""
                                            End If
                                            If n = Val(ReseB.SDR(1, i)) Then
                                                ReseB.SDR(7, i) = ""
                                            End If
                                        Next

                                        For i = 0 To UBound(ReseB.SDR, 2)
                                            '薬剤区分は薬剤振り分け納まっていればここでおしまい
                                            If h = Val(ReseB.SDR(1, i)) Then
                                                For Kdel1 = 0 To UBound(ReseB.SDR, 2)
                                                    If n = Val(ReseB.SDR(1, Kdel1)) Then
                                                        ' Two rows pair when columns 2 and 3 match and
                                                        ' column 6 starts with the same character.
                                                        If ReseB.SDR(2, i) = ReseB.SDR(2, Kdel1) And _
                                                        ReseB.SDR(3, i) = ReseB.SDR(3, Kdel1) And _
                                                        Microsoft.VisualBasic.Left(ReseB.SDR(6, i), 1) = Microsoft.VisualBasic.Left(ReseB.SDR(6, Kdel1), 1) Then

                                                            ReseB.SDR(7, i) = "H"
                                                            ReseB.SDR(7, Kdel1) = "H"

                                                            If Len(ReseB.SDR(6, i)) = 4 And Len(ReseB.SDR(6, Kdel1)) = 4 Then
                                                                ' Both four-character values take the larger
                                                                ' three-character tail, compared as text, and each
                                                                ' keeps its own first character. For example, "1012"
                                                                ' and "1030" become "1030" and "1030".
                                                                If Mid(ReseB.SDR(6, i), 2, 3) > Mid(ReseB.SDR(6, Kdel1), 2, 3) Then
                                                                    ReseB.SDR(6, Kdel1) = Microsoft.VisualBasic.Left(ReseB.SDR(6, Kdel1), 1) & Mid(ReseB.SDR(6, i), 2, 3)
                                                                ElseIf Mid(ReseB.SDR(6, Kdel1), 2, 3) > Mid(ReseB.SDR(6, i), 2, 3) Then
                                                                    ReseB.SDR(6, i) = Microsoft.VisualBasic.Left(ReseB.SDR(6, i), 1) & Mid(ReseB.SDR(6, Kdel1), 2, 3)
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        Next

                                        Bdel = True

                                        ' Bdel stays True only if every SDR row of h and of n is
                                        ' marked. If neither group has any SDR rows, it also stays
                                        ' True and they merge.
                                        For i = 0 To UBound(ReseB.SDR, 2)
                                            '薬剤区分は薬剤振り分け納まっていればここでおしまい
                                            If h = Val(ReseB.SDR(1, i)) Then
                                                If Len(ReseB.SDR(7, i)) < 1 Then
                                                    Bdel = False
                                                End If
                                            End If
                                            If n = Val(ReseB.SDR(1, i)) Then
                                                If Len(ReseB.SDR(7, i)) < 1 Then
                                                    Bdel = False
                                                End If
                                            End If
                                        Next

                                        If Bdel = True Then
                                            ' The merged column shares h's number, so it will not
                                            ' be numbered again when the outer loop reaches k.
                                            ReseB.SSH(8, n) = CStr(NO)
                                            ReseB.SCZ(0, n) = CStr(NO)

                                            Scol = Mid(ReseB.SCZ(7, n), 2, 1)

                                            If Scol = "1" Or Scol = "2" Then
                                                ReseB.SCZ(19, n) = Microsoft.VisualBasic.Right("0" & Format(NO + 1, ""), 2)
                                            End If

                                            For i = 0 To UBound(ReseB.SDR, 2)
                                                '薬剤区分は薬剤振り分け納まっていればここでおしまい
                                                If n = Val(ReseB.SDR(1, i)) Then
                                                    ReseB.SDR(0, i) = CStr(NO)
                                                    ' The "del" mark flags drug rows whose group was
                                                    ' absorbed into an earlier one.
                                                    ReseB.SDR(8, i) = "del"
                                                End If
                                            Next
                                        End If
                                    Else
                                        '統合できない場合残す!!!!
                                    End If
                                End If
                            Next
                        Next
                    End If

                    ' The next group number is used only after h and all of its merges have been
                    ' handled.
                    NO += 1
                End If
            Next
        Next

        '引数あり引数なしソート========================================================
        For i = 0 To UBound(ReseB.SCZ, 2)
            ' Second pass. An SCZ column still without a suffix copies it from the first column of
            ' the same prescription (equal column 1) whose type is 1, 2 or 5 and whose tail
            ' matches its own last two characters.
            If Len(ReseB.SCZ(19, i)) < 1 Then
                For h = 0 To UBound(ReseB.SCZ, 2)
                    If ReseB.SCZ(1, h) = ReseB.SCZ(1, i) Then
                        '同一処方
                        Scol = Mid(ReseB.SCZ(7, h), 2, 1)
                        Scol20 = Mid(ReseB.SCZ(7, h), 3)

                        If Scol = "1" Or Scol = "2" Or Scol = "5" Then
                            If Scol20 = Microsoft.VisualBasic.Right(ReseB.SCZ(7, i), 2) And Len(ReseB.SCZ(19, h)) > 0 Then
                                ReseB.SCZ(19, i) = Microsoft.VisualBasic.Right(ReseB.SCZ(19, h), 2)
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
        Next

        For i = 0 To UBound(ReseB.SCZ, 2)
            ScolBase = Mid(ReseB.SCZ(7, i), 2, 1)

            ' Third pass. A type-3 column still without a suffix takes the first type-4 column of
            ' the same prescription and adds one to its suffix. "05" gives "06", and an empty
            ' suffix counts as 0, giving "01".
            If Len(ReseB.SCZ(19, i)) < 1 Then
                For h = 0 To UBound(ReseB.SCZ, 2)
                    If ReseB.SCZ(1, h) = ReseB.SCZ(1, i) Then
                        '同一処方
                        Scol = Mid(ReseB.SCZ(7, h), 2, 1)
                        Scol20 = Mid(ReseB.SCZ(7, h), 3)

                        If ScolBase = "3" And Scol = "4" Then
                            ReseB.SCZ(19, i) = Microsoft.VisualBasic.Right("0" & Format(Val(ReseB.SCZ(19, h)) + 1, ""), 2)
                            Exit For
                        End If
                    End If
                Next
            End If
        Next

        For i = 0 To UBound(ReseB.SCZ, 2)
            ' Column 7 keeps its first two characters and gets the suffix appended. "0203" with
            ' suffix "05" becomes "0205", and with no suffix it becomes "02". Column 19 is cleared
            ' because it only served as scratch space.
            ReseB.SCZ(7, i) = Microsoft.VisualBasic.Left(ReseB.SCZ(7, i), 2) + ReseB.SCZ(19, i)
            ReseB.SCZ(19, i) = ""
        Next


        'スキャン番号順にソート

        'レセコンデータを薬剤シール番号順にソート
        ReDim Ssort(9, NO - 1)

        ' Only the first SSH column carrying number j is copied. Merged columns share that number,
        ' so they drop out, and so do unnumbered columns.
        For j = 0 To NO - 1
            For h = 0 To UBound(ReseB.SSH, 2)
                If ReseB.SSH(8, h) = j Then
                    For i = 0 To 9
                        Ssort(i, j) = ReseB.SSH(i, h)
                    Next
                    Exit For
                End If
            Next
        Next

        Erase ReseB.SSH
        ' Only rows 0-9 survive the rebuild. When NO is 0, the upper bound is -1, which leaves SSH
        ' with no columns.
        ReDim ReseB.SSH(9, NO - 1)

        For j = 0 To NO - 1
            For i = 0 To 9
                ReseB.SSH(i, j) = Ssort(i, j)
            Next
        Next
    End Sub

#End Region

#Region "補助処理"
    ''' <summary>
    ''' Checks whether any receipt ID already starts with the chosen month, then sets matomeB to
    ''' green "再まとめ(F1)" if one does and to red "まとめ(F1)" if not. The connection must already be
    ''' open.
    ''' </summary>
    Private Sub Date_Change(ByRef yr_dcCON As OleDbConnection)
        'レセ矛盾がある場合の初期検索処理
        Dim errSta As Boolean = False
        Dim Scom As OleDbCommand = New OleDbCommand

        Scom.Connection = yr_dcCON

        Scom.CommandText = "" & _
                    "SELECT RE_ID FROM recepts WHERE left(RE_ID,6)= ?"
        ' The prefix joins characters 1-4 and 6-7 of Schoice_month, so a value shaped like
        ' "yyyy/mm" becomes "yyyymm" and is matched against the first six characters of RE_ID.
        Scom.Parameters.AddWithValue("@RE_ID", _
                    Mid(ReseB.Schoice_month, 1, 4) & _
                    Mid(ReseB.Schoice_month, 6, 2))

        Dim WdrA As OleDbDataReader = Scom.ExecuteReader
        ' A single matching row is enough. The loop only sets the flag and reads no columns.
        Do While WdrA.Read
            errSta = True
        Loop
        If Not WdrA.IsClosed Then
            WdrA.Close()
        End If
        WdrA = Nothing

        If errSta = True Then
            matomeB.ForeColor = Color.FromArgb(255, 0, 255, 0)

            matomeB.Text = "再まとめ(F1)"

        Else
            matomeB.ForeColor = Color.FromArgb(255, 255, 0, 0)

            matomeB.Text = "まとめ(F1)"

        End If

        If Scom IsNot Nothing Then
            Scom.Dispose()
            Scom = Nothing
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Opens a fresh connection from mainB for ClickDetCustLI, passes the clicked list box to it
    ''' and closes the connection afterwards.
    ''' </summary>
    Private Sub det_custLI_Click(sender As Object, e As EventArgs) Handles det_custLI.Click
        Dim yr_dcCON As OleDbConnection = mainB.OpenNewTyouzaiCON()
        ClickDetCustLI(yr_dcCON, CType(sender, ListBox))
        mainB.CloseNewTyouzaiCON(yr_dcCON)
    End Sub
End Class
