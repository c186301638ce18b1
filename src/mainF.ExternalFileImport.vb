' Imports an external text file of prescription lines into the form's current consultation, and
' also handles saving a customer comment and one print button. TaTo_ReadGaibu picks a free
' consultation ID and reads the file as Shift_JIS. It keeps the lines whose first field matches a
' configured sign and groups them into records in an 11-row string array. It passes each finished
' record to TaTo_REN_Drug_Out, which looks the drug up in DrugDatas, fills the form's drug entry
' boxes and then raises Enter on the amount box. ZAIGATA_DrData turns one character of a drug's
' D_data into a dosage-form word. Everything works on form state indexed by IpresNo and on the
' SHconnect* and Sconnect* settings.
Imports System
Imports System.IO
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Windows.Forms.PaintEventArgs
Imports System.Windows.Forms.MouseEventArgs
Imports System.Windows.Forms.PreviewKeyDownEventArgs
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Partial Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True after the grid is redrawn, or False after showing the exception text.
    ''' yr_ttrgCON is used only for the ID check; the three connections it needs itself are opened
    ''' here and closed on both paths.
    ''' </summary>
    Function TaTo_ReadGaibu(ByRef yr_ttrgCON As OleDbConnection) As Boolean

        '//=== 概要  =================================================================================
        '//機能説明補足：
        '//          外部データを読み込む
        '//=== 履歴  =================================================================================
        '//           2013/01/21 (ver2)
        '//=== 本処理 ===============================================================================
        Dim Iconnected As Integer
        ' One column per drug line of the group being built. Rows: 0 field SHconnectZaiIti, 1
        ' count, 2 usage text, 3 usage code, 4 drug code, 5 amount, and 6 to 10 the five
        ' SHconnectBun* fields.
        Dim Sconnected(,) As String
        ' Starts with one empty element, so with no matching line the upper bound is still 0.
        Dim Sline() As String = {""}
        Dim Sdatas() As String = {""}
        Dim Sdivide As String = ""
        Dim Ivar As Integer
        ' Elements 0 to 2 hold the sequence number at which the latest sign 0, 1 or 2 line of the
        ' current group was read. A value of 0 means not seen yet; element 3 is only ever reset.
        Dim Iarray(3) As Integer
        Dim Iarray_next As Integer
        Dim Sdatai As String
        ' Only row 0 is used; it marks collected lines that have already been handled.
        Dim SLine_q(,) As Boolean
        Dim drCON As OleDbConnection
        Dim stCON As OleDbConnection
        Dim dCON As OleDbConnection
        Dim Iloopcount As Integer
        '//-----------宣言
        Dim ERmessage As String

        Dim Ire As Integer
        Dim Iky As Integer
        Dim Iza As Integer
        Dim Isu As Integer
        Dim Icu As Integer

        Dim Ikensaku As Integer
        Dim IsiteiR As Integer
        Dim Sdata As String
        Dim Icount As Integer
        Dim Ive As Integer
        Dim NumArr As Integer

        '//===========================================
        ERmessage = ""
        Iarray_next = 0
        Ikensaku = 0
        Sdata = ""
        IsiteiR = 0
        '//-----------コネクションIN
        Try
            ' The ID check uses yr_ttrgCON; the drug lookups use drCON, as DrugDatas is in the
            ' drug database.
            dCON = OpenNewTyouzaiCON()
            drCON = OpenNewDrugCON()
            stCON = OpenNewStockCON()

            '//--- 顧客情報セット
            I_ii_continue(IpresNo) = 1

            dateT.Text = Format(Now, "yyyy年 M月 d日")
            ' The minute stamp is exactly 16 characters, so Left(..., 16) below keeps the stamp
            ' and swaps only the two-character counter suffix.
            Scons_pres_ID(IpresNo) = Format(Now, "yyyy/MM/dd/HH/mm")
            cons_pr_dateT.Text = Format(Now, "yyyy/MM/dd")
            cons_co_dateT.Text = Format(Now, "yyyy/MM/dd")

            ' Tries counters 0 to 99 and keeps the first ID that SameData does not find in
            ' considerations.CO_ID. If the ID with counter 0 exists, counter 1 is tried next. If
            ' all 100 exist, the ID keeps the last suffix tried.
            For Icount = 0 To 99
                Scons_pres_ID(IpresNo) = Microsoft.VisualBasic.Left(Scons_pres_ID(IpresNo), 16) & FullStrLeft(Format(Icount, ""), "0", 2)
                If SameData(yr_ttrgCON, "considerations", "CO_ID", Scons_pres_ID(IpresNo)) = False Then Exit For
            Next

            cons_idT.Text = Scons_pres_ID(IpresNo)

            ENABLED_cons_drugCO(True)
            Call GridShowConsDaHy(dCON, drCON, stCON, Me, prepareDGV, 4, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
            Call ENABLED_Control(IpresNo, 2)
            Bpic_zorder(IpresNo) = True
            pre_drugB.PerformClick()

            ' Any other SHconnectDivide value leaves Sdivide empty.
            If SHconnectDivide = 1 Then Sdivide = "," Else If SHconnectDivide = 2 Then Sdivide = vbTab
            '//--------接続文字指定
            Sdatas = System.IO.File.ReadAllLines(GetOneFileName(SconnectName), System.Text.Encoding.GetEncoding("shift_jis"))

            Ikensaku = 0
            Sdatai = ""
            ' Keeps, in file order, each nonempty line whose first field equals the customer sign
            ' or one of the four signs; an empty sign never matches. Other lines are dropped.
            For Each Sdatai In Sdatas
                If Len(Sdatai) > 0 Then
                    If Len(SconnectCuSign) > 0 AndAlso LeftStr(Sdatai, Sdivide) = SconnectCuSign Then
                        Ire = 1
                    Else
                        Ire = 0
                    End If

                    If Len(SconnectSign(0)) > 0 AndAlso LeftStr(Sdatai, Sdivide) = SconnectSign(0) Then
                        Iky = 1
                    Else
                        Iky = 0
                    End If
                    If Len(SconnectSign(1)) > 0 AndAlso LeftStr(Sdatai, Sdivide) = SconnectSign(1) Then
                        Iza = 1
                    Else
                        Iza = 0
                    End If
                    If Len(SconnectSign(2)) > 0 AndAlso LeftStr(Sdatai, Sdivide) = SconnectSign(2) Then
                        Isu = 1
                    Else
                        Isu = 0
                    End If
                    If Len(SconnectSign(3)) > 0 AndAlso LeftStr(Sdatai, Sdivide) = SconnectSign(3) Then
                        Icu = 1
                    Else
                        Icu = 0
                    End If

                    ' Integer Or: any flag of 1 makes the result nonzero and so True.
                    If Ire Or Iky Or Iza Or Isu Or Icu Then
                        ReDim Preserve Sline(Ikensaku)
                        Sline(Ikensaku) = Sdatai
                        Ikensaku = Ikensaku + 1
                    End If
                End If
            Next
            IsiteiR = Sline.GetUpperBound(0)
            ReDim SLine_q(1, IsiteiR)

            ' Signs 0, 1 and 2 are required; sign 3 and the customer sign are optional.
            If Len(SconnectSign(0)) > 0 AndAlso Len(SconnectSign(1)) > 0 AndAlso Len(SconnectSign(2)) > 0 Then
                '//----------
                ReDim Preserve Sconnected(10, Iconnected)
                ' The inner pass runs only while the last collected line is unflagged. Each
                ' collected line gets flagged when it is handled, so the first outer step handles
                ' every line once, in order, and later steps find their lines flagged.
                For Ive = 0 To IsiteiR
                    If SLine_q(0, Ive) = False Then
                        For Ivar = 0 To IsiteiR
                            If SLine_q(0, IsiteiR) = False Then
                                ' The customer line only sets custT0 from field
                                ' SHconnectCuCodeIti; nothing from it goes into Sconnected.
                                If LeftStr(Sline(Ivar), Sdivide) = SconnectCuSign Then
                                    '//--- 顧客情報セット
                                    custT0.Text = SeekStrRight(Sline(Ivar), Sdivide, SHconnectCuCodeIti)
                                    SLine_q(0, Ivar) = True
                                End If

                                '//--- コース情報セット
                                If Len(SconnectSign(0)) > 0 AndAlso LeftStr(Sline(Ivar), Sdivide) = SconnectSign(0) Then
                                    ' A new sign 0 line ends the group only if the group is
                                    ' complete and began with a sign 0 line. Example: signs 0, 1,
                                    ' 2, 2, then 0 give Iarray 1, 2, 4. Since 1 is smallest, both
                                    ' drug columns are output and the arrays are reset before this
                                    ' line is stored.
                                    If Iarray(0) > 0 AndAlso Iarray(1) > 0 AndAlso Iarray(2) > 0 Then
                                        If Iarray(0) < Iarray(1) And Iarray(0) < Iarray(2) Then
                                            For Iloopcount = 0 To Sconnected.GetUpperBound(1)
                                                Call TaTo_REN_Drug_Out(drCON, Sconnected, Iloopcount)
                                            Next
                                            For Ire = 0 To 3
                                                Iarray(Ire) = 0
                                            Next
                                            '-----クリア
                                            Erase Sconnected
                                            Iconnected = 0
                                            ReDim Preserve Sconnected(10, Iconnected)
                                            Iarray_next = 0
                                        End If
                                    End If

                                    ' Writes to every column, so drug columns opened before this
                                    ' line also receive the group value.
                                    If SHconnectZaiIti > 0 Then
                                        For NumArr = 0 To Iconnected
                                            Sconnected(0, NumArr) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectZaiIti)
                                        Next
                                    End If

                                    '//--- 数をセット
                                    If SHconnectSuuIti > 0 Then
                                        For NumArr = 0 To Iconnected
                                            Sconnected(1, NumArr) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectSuuIti)
                                        Next
                                    End If

                                    SLine_q(0, Ivar) = True
                                    Iarray_next = Iarray_next + 1
                                    Iarray(0) = Iarray_next
                                End If

                                '//--- コース情報セット
                                If Len(SconnectSign(1)) > 0 AndAlso LeftStr(Sline(Ivar), Sdivide) = SconnectSign(1) Then
                                    ' Same rule as for sign 0: the group ends here only if it is
                                    ' complete and began with a sign 1 line.
                                    If Iarray(0) > 0 AndAlso Iarray(1) > 0 AndAlso Iarray(2) > 0 Then
                                        If Iarray(1) < Iarray(0) And Iarray(1) < Iarray(2) Then
                                            For Iloopcount = 0 To Sconnected.GetUpperBound(1)
                                                Call TaTo_REN_Drug_Out(drCON, Sconnected, Iloopcount)
                                            Next
                                            For Ire = 0 To 3
                                                Iarray(Ire) = 0
                                            Next
                                            '-----クリア
                                            Erase Sconnected
                                            Iconnected = 0
                                            ReDim Preserve Sconnected(10, Iconnected)
                                            Iarray_next = 0
                                        End If
                                    End If

                                    ' Usage text and usage code also go to every column of the
                                    ' group.
                                    If SHconnectYouIti > 0 Then
                                        For NumArr = 0 To Iconnected
                                            Sconnected(2, NumArr) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectYouIti)
                                        Next
                                    End If

                                    If SHconnectYouCodeIti > 0 Then
                                        For NumArr = 0 To Iconnected
                                            Sconnected(3, NumArr) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectYouCodeIti)
                                        Next
                                    End If
                                    SLine_q(0, Ivar) = True
                                    Iarray_next = Iarray_next + 1
                                    Iarray(1) = Iarray_next
                                End If

                                '//-------
                                If Len(SconnectSign(2)) > 0 AndAlso LeftStr(Sline(Ivar), Sdivide) = SconnectSign(2) Then
                                    '//---------他の検索と同一でない時
                                    If SconnectSign(2) <> SconnectSign(0) OrElse SconnectSign(2) <> SconnectSign(1) Then
                                        ' A drug line right after another drug line or a sign 3
                                        ' line opens a new column for the same group. Group fields
                                        ' 0 to 3 are copied from the previous column only once
                                        ' signs 0 to 2 have all been seen; otherwise later sign 0
                                        ' or 1 lines fill them.
                                        If Ivar > 0 AndAlso (LeftStr(Sline(Ivar - 1), Sdivide) = SconnectSign(2) Or _
                                           LeftStr(Sline(Ivar - 1), Sdivide) = SconnectSign(3)) Then
                                            Iconnected = Iconnected + 1
                                            ReDim Preserve Sconnected(10, Iconnected)
                                            If Iarray(0) > 0 AndAlso Iarray(1) > 0 AndAlso Iarray(2) > 0 Then
                                                For Ire = 0 To 3
                                                    Sconnected(Ire, Iconnected) = Sconnected(Ire, Iconnected - 1)
                                                Next
                                            End If
                                        Else
                                            ' A drug line that follows any other line ends the
                                            ' current group, but only if the group is complete and
                                            ' began with a drug line.
                                            If Iarray(0) > 0 AndAlso Iarray(1) > 0 AndAlso Iarray(2) > 0 Then
                                                If Iarray(2) < Iarray(0) And Iarray(2) < Iarray(1) Then
                                                    For Iloopcount = 0 To Sconnected.GetUpperBound(1)
                                                        Call TaTo_REN_Drug_Out(drCON, Sconnected, Iloopcount)
                                                    Next
                                                    For Ire = 0 To 3
                                                        Iarray(Ire) = 0
                                                    Next
                                                    '-----クリア
                                                    Erase Sconnected
                                                    Iconnected = 0
                                                    ReDim Preserve Sconnected(10, Iconnected)
                                                    Iarray_next = 0
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' Drug code and amount go only to the current column.
                                    If SHconnectDrCodeIti > 0 Then
                                        Sconnected(4, Iconnected) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectDrCodeIti)
                                    End If

                                    If SHconnectDrRyouIti > 0 Then
                                        Sconnected(5, Iconnected) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectDrRyouIti)
                                    End If
                                    SLine_q(0, Ivar) = True
                                    Iarray_next = Iarray_next + 1
                                    Iarray(2) = Iarray_next
                                End If

                                '//--- コース情報セット
                                If Len(SconnectSign(3)) > 0 AndAlso LeftStr(Sline(Ivar), Sdivide) = SconnectSign(3) Then
                                    ' Sign 3 lines fill rows 6 to 10 of the current column; they
                                    ' never move Iarray and never end a group.
                                    If SHconnectBunOkiIti > 0 Then
                                        Sconnected(6, Iconnected) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectBunOkiIti)
                                    End If

                                    If SHconnectBunAsaIti > 0 Then
                                        Sconnected(7, Iconnected) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectBunAsaIti)
                                    End If
                                    If SHconnectBunHiruIti > 0 Then
                                        Sconnected(8, Iconnected) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectBunHiruIti)
                                    End If
                                    If SHconnectBunYuuIti > 0 Then
                                        Sconnected(9, Iconnected) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectBunYuuIti)
                                    End If
                                    If SHconnectBunNeruIti > 0 Then
                                        Sconnected(10, Iconnected) = SeekStrRight(Sline(Ivar), Sdivide, SHconnectBunNeruIti)
                                    End If
                                    SLine_q(0, Ivar) = True
                                End If
                            End If
                        Next
                    End If
                Next
                ' Outputs the last group only if signs 0 to 2 were all seen; an incomplete final
                ' group is dropped.
                If Iarray(0) > 0 AndAlso Iarray(1) > 0 AndAlso Iarray(2) > 0 Then
                    For Ire = 0 To Sconnected.GetUpperBound(1)
                        Call TaTo_REN_Drug_Out(drCON, Sconnected, Ire)
                    Next
                End If
            Else
                MsgBox("識別文字を入力してください。")
            End If


            '//--- 情報Grid表示
            Call GridShowConsDaHy(dCON, drCON, stCON, Me, prepareDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

            CloseNewTyouzaiCON(dCON)
            CloseNewDrugCON(drCON)
            CloseNewStockCON(stCON)

            Return True

        Catch ex As Exception
            ' On failure the grid is not redrawn, and records already output stay in the form.
            MessageBox.Show(ex.Message)
            CloseNewTyouzaiCON(dCON)
            CloseNewDrugCON(drCON)
            CloseNewStockCON(stCON)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Reads a tab-separated customer line into the prescription arrays for IpresNo and into
    ''' custT0.
    ''' </summary>
    Public Sub TaTo_REN_CUST_YOMI(ByVal Sdata As String)
        Dim Sdate As String

        '//--- 処方日
        Sdate = SeekStrRight(Sdata, vbTab, 1)
        ' An eight-digit yyyymmdd value becomes yyyy/mm/dd: the first four characters, characters
        ' 5 and 6, then the last two.
        Scons_pres_date(IpresNo) = Microsoft.VisualBasic.Left(Sdate, 4) & "/" & Mid(Sdate, 5, 2) & "/" & Microsoft.VisualBasic.Right(Sdate, 2)

        '//--- 氏名
        Scust_pres_name(IpresNo) = SeekStrRight(Sdata, vbTab, 5)
        custT0.Text = Scust_pres_name(IpresNo)

        '//--- 生年月日
        Sdate = SeekStrRight(Sdata, vbTab, 6)
        Scust_pres_birth(IpresNo) = Microsoft.VisualBasic.Left(Sdate, 4) & "/" & Mid(Sdate, 5, 2) & "/" & Microsoft.VisualBasic.Right(Sdate, 2)

        '//--- 性別
        If SeekStrRight(Sdata, vbTab, 7) = "M" Then
            Scust_pres_disti(IpresNo) = "男"
        Else
            ' Any value other than "M", including an empty field, is stored as 女.
            Scust_pres_disti(IpresNo) = "女"
        End If
    End Sub

    ''' <summary>
    ''' Enters the drug held in column Iarray of Sdata into the form. dr_ttrdCON belongs to the
    ''' caller and is not closed here.
    ''' </summary>
    Public Sub TaTo_REN_Drug_Out(ByRef dr_ttrdCON As OleDbConnection, ByVal Sdata(,) As String, ByVal Iarray As Integer)
        Dim dr_ttrdCMD As OleDbCommand = Nothing
        Dim dr_ttrdDR As OleDbDataReader = Nothing
        Try
            Dim Sbun As String, Syou As String
            Dim Icount As Integer

            ' A column without a drug code (row 4) is skipped.
            If Len(Sdata(4, Iarray)) < 1 Then Exit Sub

            dr_ttrdCMD = New OleDbCommand
            dr_ttrdCMD.Connection = dr_ttrdCON
            ' OleDb binds by position, so this one parameter serves whichever single-? query is
            ' run below, including the requery in case 3.
            dr_ttrdCMD.Parameters.AddWithValue("@code", Sdata(4, Iarray))
            Select Case SHconnectCode
                Case 1
                    dr_ttrdCMD.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
                Case 2
                    dr_ttrdCMD.CommandText = "SELECT * FROM DrugDatas WHERE D_kizyunCode=?"
                ' With 3 the value is first tried against D_picture. If that finds no rows, the final
                ' query matches D_kizyunCode with the same value; otherwise D_picture is queried
                ' again.
                Case 3
                    dr_ttrdCMD.CommandText = "SELECT * FROM DrugDatas WHERE D_picture=?"
                    dr_ttrdDR = dr_ttrdCMD.ExecuteReader
                    If Not dr_ttrdDR.HasRows Then
                        dr_ttrdCMD.CommandText = "SELECT * FROM DrugDatas WHERE D_kizyunCode=?"
                    End If
                    If Not dr_ttrdDR.IsClosed Then dr_ttrdDR.Close()
            End Select

            ' Each matching row refills the same boxes and raises Enter once, so several matching
            ' rows repeat the whole entry.
            dr_ttrdDR = dr_ttrdCMD.ExecuteReader
            If dr_ttrdDR.HasRows Then
                Do While dr_ttrdDR.Read
                    cons_dr_zaiCO.Text = ZAIGATA_DrData("内服", StrCheck(dr_ttrdDR("D_data")))
                    cons_drugCO0.Text = StrCheck(dr_ttrdDR("D_name"))

                    '//--- 用法をセット
                    If Len(Sdata(3, Iarray)) > 0 AndAlso SHconnectYouhou = 2 Then
                        cons_dr_youhouT.Text = ""
                        For Icount = 0 To UBound(Syouhou_Ren, 2)
                            If Sdata(3, Iarray) = Syouhou_Ren(0, Icount) Then
                                cons_dr_youhouT.Text = Syouhou_Ren(2, Icount)
                                Exit For
                            End If
                        Next
                    Else
                        ' With no usage text the count, amount and Enter steps are skipped;
                        ' Finally still closes the reader.
                        If Len(Sdata(2, Iarray)) < 1 Then Exit Sub
                        cons_dr_youhouT.Text = Sdata(2, Iarray)
                    End If

                    '//--- 屯服の判定
                    If cons_dr_zaiCO.Text = "内服" And InStr(cons_dr_youhouT.Text, "時間") < 1 And InStr(cons_dr_youhouT.Text, "起床時") < 1 And _
                       (InStr(cons_dr_youhouT.Text, "時") > 0 Or InStr(cons_dr_youhouT.Text, "とき") > 0) Then
                        ' The form's change empties the usage and count boxes, so the usage is put back.
                        Syou = cons_dr_youhouT.Text
                        ' Reached only for 内服 when the usage contains 時 or とき but neither 時間 nor
                        ' 起床時.
                        cons_dr_zaiCO.Text = "屯服"
                        cons_dr_youhouT.Text = Syou
                    End If

                    '//--- 数をセット
                    If Val(Sdata(1, Iarray)) > 0 Then
                        ' Val gives 0 for empty or non-numeric text, and the count then falls back
                        ' to "1".
                        cons_dr_suuT.Text = Format(Val(Sdata(1, Iarray)), "")
                    Else
                        cons_dr_suuT.Text = "1"
                    End If

                    ' Defaults to 1 and is derived from the usage only for 内服.
                    cons_dr_bunT.Text = "1"
                    If cons_dr_zaiCO.Text = "内服" Then
                        If InStr(cons_dr_youhouT.Text, "日") > 0 AndAlso InStr(cons_dr_youhouT.Text, "回") > 0 Then
                            ' For usage such as 1日3回, the text between 日 and 回, here 3, as cut by
                            ' RightStrS and LeftStrS, goes through ChrCnd.
                            cons_dr_bunT.Text = ChrCnd(LeftStrS(RightStrS(cons_dr_youhouT.Text, "日"), "回"))
                        ElseIf InStr(cons_dr_youhouT.Text, "分") > 0 Then
                            ' Narrowing turns full-width digits half-width so Val can read them:
                            ' 分３ gives 3. Text after 分 that starts with no digit gives 0.
                            Sbun = StrConv(RightStr(cons_dr_youhouT.Text, "分"), VbStrConv.Narrow)
                            cons_dr_bunT.Text = Format(Val(Sbun), "")
                        End If
                    End If

                    '//--- 量をセット
                    If Len(Sdata(5, Iarray)) < 1 Then Exit Sub
                    cons_dr_ryouT.Text = Format(Val(Sdata(5, Iarray)), "")
                    ' Runs the amount box's own KeyPress handler with a carriage return, as if
                    ' Enter were pressed, after all the other boxes are filled.
                    cons_dr_ryouT_KeyPress(cons_dr_ryouT, New System.Windows.Forms.KeyPressEventArgs(ControlChars.Cr))

                    '//--- 分量をセット
                    If TaTo Then
                        If Len(Sdata(6, Iarray)) > 0 OrElse Len(Sdata(7, Iarray)) > 0 OrElse Len(Sdata(8, Iarray)) > 0 OrElse _
                           Len(Sdata(9, Iarray)) > 0 OrElse Len(Sdata(10, Iarray)) > 0 Then
                            ' Each of the five fields is padded with spaces or cut to four
                            ' characters, giving 20 characters. Example: "1", "", "2", "", ""
                            ' gives "1" plus three spaces, four spaces, "2" plus three spaces,
                            ' then eight spaces.
                            Spres_drug(IpresNo, 11, Idrug_array_suu(IpresNo)) = Microsoft.VisualBasic.Left(Sdata(6, Iarray) & "    ", 4) & _
                                                                               Microsoft.VisualBasic.Left(Sdata(7, Iarray) & "    ", 4) & _
                                                                               Microsoft.VisualBasic.Left(Sdata(8, Iarray) & "    ", 4) & _
                                                                               Microsoft.VisualBasic.Left(Sdata(9, Iarray) & "    ", 4) & _
                                                                               Microsoft.VisualBasic.Left(Sdata(10, Iarray) & "    ", 4)
                        End If
                    End If
                Loop
            End If

        Catch ex As Exception
            ' The error is shown and not rethrown, so the caller's loop goes on to the next
            ' column.
            MessageBox.Show(ex.Message)
        Finally
            If Not dr_ttrdDR Is Nothing AndAlso Not dr_ttrdDR.IsClosed Then dr_ttrdDR.Close()
            If Not dr_ttrdCMD Is Nothing Then dr_ttrdCMD.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns 材料 when Sdata has at most 9 characters, empty included. Otherwise it reads character
    ''' 14: "1" gives 内服 unless Stext is 浸煎, 湯 or 一包, "4" gives 注射, "6" gives 外用, and anything else
    ''' gives "".
    ''' </summary>
    Public Function ZAIGATA_DrData(ByVal Stext As String, ByVal Sdata As String) As String
        Dim Skubun As String
        Dim Szai As String

        If Len(Sdata) > 9 Then
            ' Lengths 10 to 13 have no character 14, so Mid returns "" and the result is "".
            Skubun = Mid(Sdata, 14, 1)
            If Skubun = "1" Then
                If Stext = "浸煎" Or Stext = "湯" Or Stext = "一包" Then
                    Szai = Stext
                Else
                    Szai = "内服"
                End If
            ElseIf Skubun = "4" Then
                Szai = "注射"
            ElseIf Skubun = "6" Then
                Szai = "外用"
            Else
                Szai = ""
            End If
        Else
            Szai = "材料"
        End If

        Return Szai
    End Function

    Private Sub commentT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles commentT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Only Enter saves, and only after the user confirms the prompt that shows the customer
        ' name.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If MsgBox(Scust_pres_name(IpresNo) & "様の、コメントの内容を書き換えますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim Iresult As Integer
                Dim cmCON As OleDbConnection = OpenNewTyouzaiCON()
                Dim cmCMD As New OleDbCommand

                Try
                    cmCMD.Connection = cmCON
                    With cmCMD
                        .CommandText = "UPDATE insu_custs SET IC_comment=? WHERE IC_custTelID=?"
                        .Parameters.AddWithValue("@comment", Trim(commentT.Text))
                        ' A Nothing phone ID is sent as "". Parameter order matches the ? order:
                        ' comment first, then phone ID.
                        .Parameters.AddWithValue("@tel", If(Scust_pres_tel(IpresNo), ""))
                    End With
                    Iresult = cmCMD.ExecuteNonQuery()
                Finally
                    ' Runs whether or not the update throws. With no Catch, an error leaves the
                    ' handler and the cached comment is not changed.
                    cmCMD.Dispose()
                    CloseNewTyouzaiCON(cmCON)
                End Try

                ' The cached comment is updated even when no insu_custs row matched the phone ID.
                Scust_pres_comment(IpresNo) = Trim(commentT.Text)
            End If
        End If
    End Sub

    Private Sub kouhatuPrintB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles kouhatuPrintB.Click
        KouhatuHandlerPrint(PrinDocu, False)
    End Sub
End Class
