' Collects helper routines for insurance charging: they read numbers that follow marker characters
' in codes, work out a monthly self-pay cap and how much of it is due now, compare text length
' with a database column's size, count records that carry given tags, work out ages from two
' dates, and tidy names, category codes and phone IDs. AcquZikoFutanGendoPointInsu is the main
' path. It reads per-hospital month totals, chooses a cap kind from Scust_pres_mode or
' Iinsu_pres_futan, gets the cap from AcquGendoPointInsu, and lets the user confirm or edit the
' amount. Several routines read shared arrays indexed by IpresNo, so IpresNo must point at the
' current entry before they run.
Imports System.Data.OleDb

Partial Module InsuB

    ''' <summary>
    ''' Finds the marker letter for the chosen kind (1 is "a", 2 is "b", 3 is "c") and returns Val
    ''' of the text after its first occurrence. Kind 4 adds up all three, and any other kind gives
    ''' 0. Val stops at the first non-numeric character, so for "X1a120b30" kind 1 gives 120, kind 2
    ''' gives 30 and kind 4 gives 150.
    ''' </summary>
    Public Function AcquKouhiPointInsu(Kouhi_Pcode As String, Isyurui As Integer) As Integer
        '***************************
        '公費負担者番号よりポイント検出処理
        '***************************
        Dim IANS As Integer

        IANS = 0
        ' Exit Function here returns the Integer default of 0 for a blank or whitespace-only code.
        If Trim(Kouhi_Pcode) = "" Then Exit Function

        Select Case Isyurui
            Case 1
                If InStr(Kouhi_Pcode, "a") > 0 Then
                    IANS = IANS + Val(Mid(Kouhi_Pcode, InStr(Kouhi_Pcode, "a") + 1))
                End If
            Case 2
                If InStr(Kouhi_Pcode, "b") > 0 Then
                    IANS = IANS + Val(Mid(Kouhi_Pcode, InStr(Kouhi_Pcode, "b") + 1))
                End If
            Case 3
                If InStr(Kouhi_Pcode, "c") > 0 Then
                    IANS = IANS + Val(Mid(Kouhi_Pcode, InStr(Kouhi_Pcode, "c") + 1))
                End If
            Case 4
                If InStr(Kouhi_Pcode, "a") > 0 Then
                    IANS = IANS + Val(Mid(Kouhi_Pcode, InStr(Kouhi_Pcode, "a") + 1))
                End If
                If InStr(Kouhi_Pcode, "b") > 0 Then
                    IANS = IANS + Val(Mid(Kouhi_Pcode, InStr(Kouhi_Pcode, "b") + 1))
                End If
                If InStr(Kouhi_Pcode, "c") > 0 Then
                    IANS = IANS + Val(Mid(Kouhi_Pcode, InStr(Kouhi_Pcode, "c") + 1))
                End If
        End Select

        Return IANS
    End Function

    ''' <summary>
    ''' Returns the cap for hospital Shosp, or 0 when none applies. Through ByRef it sets
    ''' Ltuki_futan to the running total that includes this visit's Lfuwari, and sets Lgen_fuwari to
    ''' the amount charged now. Lgen_fuwari is written only when a cap applies; otherwise the
    ''' caller's value is kept. The connection must already be open.
    ''' </summary>
    Public Function AcquZikoFutanGendoPointInsu(ByRef yr_azfgpiCON As OleDbConnection, Scust As String, Dmonth As Date, Shosp As String, Lpoi As Long, Lfuwari As Long, ByRef Ltuki_futan As Long, ByRef Lgen_fuwari As Long, Isyurui As Integer) As Long
        '***************************
        '自己負担額限度額ポイント検出処理
        '***************************
        Dim IANS As Long = 0L
        Dim Ir As Integer = 0, Id As Integer = 0
        Dim Ino As Integer
        ' Each array starts with one element, so index 0, the default of Id, can be read when the
        ' arrays keep that size.
        Dim Shos() As String = {""}
        Dim Smag() As String = {""}
        Dim L0() As Long = {0}
        Dim L1() As Long = {0}
        Dim L_2() As Long = {0}

        Dim TC_aGFFCO As OleDbCommand
        Dim Rtc_aGFFin As OleDbDataReader
        TC_aGFFCO = New OleDbCommand
        TC_aGFFCO.Connection = yr_azfgpiCON

        Call SqlB.MonthHospPointArraySQL(yr_azfgpiCON, Scust, Dmonth, Shos, Smag, L0, L1, L_2)
        ' With more than one entry, Id becomes the last index whose name equals Shosp and stays 0
        ' if none matches. With a single entry, Id stays 0 and Smag(0) is overwritten with the
        ' HO_medical value of the last row read for Shosp.
        If UBound(Shos) > 0 Then
            For Ir = 0 To UBound(Shos)
                If Shos(Ir) = Shosp Then
                    Id = Ir
                End If
            Next
        Else
            TC_aGFFCO.CommandText = SqlB.HospSQL("HO_medical", Shosp, 1)
            Rtc_aGFFin = TC_aGFFCO.ExecuteReader
            Do While Rtc_aGFFin.Read
                Smag(Id) = Usefle.StrCheck(Rtc_aGFFin.Item("HO_medical"))
            Loop
            If Not Rtc_aGFFin.IsClosed Then Rtc_aGFFin.Close()
        End If

        ' Example: L1(Id) = 30000 and Lfuwari = 5000 give Ltuki_futan = 35000.
        Ltuki_futan = L1(Id) + Lfuwari


        ' Characters 6 and 7 of Scust_pres_mode hold a two-digit number, and any value above 0 is
        ' used directly as the kind; for example "05" becomes kind 5. Otherwise the kind is chosen
        ' from Iinsu_pres_futan below.
        If Val(Mid(Scust_pres_mode(IpresNo), 6, 2)) > 0 Then
            IANS = AcquGendoPointInsu(L0(Id) + Lpoi, Ltuki_futan, Isyurui)

            ' For kinds 11, 13, 15, 16 and 17 the cap is half that of kinds 1, 3, 5, 6 and 7, so
            ' doubling gives the same figure. For example, kind 16 with a total over 22200 returns
            ' 44400.
            If Isyurui > 10 And Isyurui < 20 Then
                IANS = IANS * 2
            End If

        Else
            ' Iinsu_pres_futan 10 tries kind 5, whose cap is 12000, and 30 tries kind 6, whose cap
            ' is 44400. Any other value leaves IANS at 0, so no cap is applied.
            Select Case Iinsu_pres_futan(IpresNo)
                Case 10
                    IANS = AcquGendoPointInsu(L0(Id) + Lpoi, Ltuki_futan, 5)
                    If IANS > 0 Then
                        ' When the cap would apply, the user is asked whether to store the kind.
                        ' Yes updates Scust_pres_mode through NumStrChangeL and saves it to
                        ' IC_mode for the row whose IC_custTelID is Scust. No sets IANS to 0 so
                        ' the full amount is charged.
                        If MsgBox("高額療養費所得区分が入力されておりませんが、今月の計算上の自己負担額が　" & Ltuki_futan & "円となりました。" & vbCrLf & "高額療養費所得区分を設定し、一か月の一部負担金限度額を　12000円に設定しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Scust_pres_mode(IpresNo) = NumStrChangeL(Scust_pres_mode(IpresNo), "05", 2, 6)
                            ' OleDb binds "?" placeholders by position, so the two AddWithValue
                            ' calls must stay in this order; the parameter names serve only as
                            ' labels.
                            TC_aGFFCO.CommandText = "UPDATE insu_custs SET IC_mode=? WHERE IC_custTelID=?"
                            TC_aGFFCO.Parameters.Clear()
                            TC_aGFFCO.Parameters.AddWithValue("@IC_mode", Scust_pres_mode(IpresNo))
                            TC_aGFFCO.Parameters.AddWithValue("@IC_custTelID", Scust)
                            Ino = TC_aGFFCO.ExecuteNonQuery
                        Else
                            IANS = 0
                        End If
                    End If
                ' Follows the same flow as the Case 10 branch, using kind 6 and "06".
                Case 30
                    IANS = AcquGendoPointInsu(L0(Id) + Lpoi, Ltuki_futan, 6)
                    If IANS > 0 Then
                        If MsgBox("高額療養費所得区分が入力されておりませんが、今月の計算上の自己負担額が　" & Ltuki_futan & "円となりました。" & vbCrLf & "高額療養費所得区分を設定し、一か月の一部負担金限度額を　44400円に設定しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Scust_pres_mode(IpresNo) = NumStrChangeL(Scust_pres_mode(IpresNo), "06", 2, 6)
                            TC_aGFFCO.CommandText = "UPDATE insu_custs SET IC_mode=? WHERE IC_custTelID=?"
                            TC_aGFFCO.Parameters.Clear()
                            TC_aGFFCO.Parameters.AddWithValue("@IC_mode", Scust_pres_mode(IpresNo))
                            TC_aGFFCO.Parameters.AddWithValue("@IC_custTelID", Scust)
                            Ino = TC_aGFFCO.ExecuteNonQuery
                        Else
                            IANS = 0
                        End If
                    End If
            End Select
        End If

        ' The amount due now is the cap minus L_2(Id), floored at 0 and never above this visit's
        ' Lfuwari. Example: a cap of 44400 with L_2 = 40000 and Lfuwari = 8000 gives 4400, and
        ' with L_2 = 50000 it gives 0.
        If IANS > 0 Then
            If IANS > L_2(Id) Then
                Lgen_fuwari = IANS - L_2(Id)
            Else
                Lgen_fuwari = 0
            End If
            If Lgen_fuwari > Lfuwari Then
                Lgen_fuwari = Lfuwari
            End If
            ' The user sees the figures and may change the suggested amount. The reply passes
            ' through ChrCnd, Val and CInt and replaces the computed value.
            Lgen_fuwari = CInt(Val(ChrCnd(InputBox(Smag(Id) & "に関する" & vbCrLf & "今回の自己負担額　" & Lfuwari & "円" & vbCrLf & "今月の計算上の自己負担額が　" & Ltuki_futan & "円" & vbCrLf & vbCrLf & "自己負担限度額　" & IANS & "円" & vbCrLf & "前回までの負担金額が　" & L_2(Id) & "円" & vbCrLf & vbCrLf & "今回の患者負担金は、次の金額とします。" & vbCrLf & "(修正が必要な場合は、修正してください。)", "高額療養費に関わる負担金額(円)", Format(Lgen_fuwari, ""), -1, -1))))
        End If

        If Not TC_aGFFCO Is Nothing Then
            TC_aGFFCO.Dispose()
        End If

        Return IANS
    End Function

    ''' <summary>
    ''' Maps a kind to a cap and returns it only when the running total Lfuwa is above that kind's
    ''' base figure; otherwise, and for any kind not listed, it returns 0. Fixed kinds return the
    ''' base figure itself. Kinds 9, 4, 8, 19 and 18 add 1% of (Lten × 10 − threshold), rounded to
    ''' the nearest 10.
    ''' </summary>
    Public Function AcquGendoPointInsu(Lten As Long, Lfuwa As Long, Isyu As Integer) As Long
        '***************************
        '自己負担額限度額ポイント検出処理
        '***************************
        Dim IANS As Long = 0L
        Select Case Isyu
            Case 9
                If Lfuwa > 252600L Then
                    IANS = CInt(252600L + Int(((Lten * 10) - 842000L) * 0.01 / 10 + 0.5) * 10)
                End If
            Case 4
                If Lfuwa > 167400L Then
                    IANS = CInt(167400L + Int(((Lten * 10) - 558000L) * 0.01 / 10 + 0.5) * 10)
                End If
            Case 8
                If Lfuwa > 80100L Then
                    ' Example: Lten = 30000 gives 300000 − 267000 = 33000, and 1% of that is 330.
                    ' The step /10 + 0.5 gives 33.5, Int gives 33, and × 10 gives 330, so the
                    ' result is 80430.
                    IANS = CInt(80100L + Int(((Lten * 10) - 267000L) * 0.01 / 10 + 0.5) * 10)
                End If
            Case 2
                If Lfuwa > 57600L Then
                    IANS = 57600L
                End If
            Case 7
                If Lfuwa > 35400L Then
                    IANS = 35400L
                End If
            Case 6
                If Lfuwa > 44400L Then
                    IANS = 44400L
                End If
            Case 5
                If Lfuwa > 12000L Then
                    IANS = 12000L
                End If
            ' Kinds 1 and 3, and likewise kinds 11 and 13 below, share the same cap.
            Case 1
                If Lfuwa > 8000L Then
                    IANS = 8000L
                End If
            Case 3
                If Lfuwa > 8000L Then
                    IANS = 8000L
                End If

            Case 19
                If Lfuwa > 75000L Then
                    IANS = CInt(75000L + Int(((Lten * 10) - 250000L) * 0.01 / 10 + 0.5) * 10)
                End If
            Case 18
                If Lfuwa > 40050L Then
                    IANS = CInt(40050L + Int(((Lten * 10) - 133500L) * 0.01 / 10 + 0.5) * 10)
                End If
            Case 17
                If Lfuwa > 17700L Then
                    IANS = 17700L
                End If
            Case 16
                If Lfuwa > 22200L Then
                    IANS = 22200L
                End If
            Case 15
                If Lfuwa > 6000L Then
                    IANS = 6000L
                End If
            Case 11
                If Lfuwa > 4000L Then
                    IANS = 4000L
                End If
            Case 13
                If Lfuwa > 4000L Then
                    IANS = 4000L
                End If

            ' Every kind in the 20s returns a fixed cap, and kinds 22, 26 and 28 share 44400.
            Case 29
                If Lfuwa > 140100L Then
                    IANS = 140100L
                End If
            Case 24
                If Lfuwa > 93000L Then
                    IANS = 93000L
                End If
            Case 28
                If Lfuwa > 44400L Then
                    IANS = 44400L
                End If
            Case 22
                If Lfuwa > 44400L Then
                    IANS = 44400L
                End If
            Case 27
                If Lfuwa > 24600L Then
                    IANS = 24600L
                End If
            Case 26
                If Lfuwa > 44400L Then
                    IANS = 44400L
                End If
        End Select

        Return IANS
    End Function

    ''' <summary>
    ''' Returns Val of the text after the first comma, so "12345678,150" gives 150 and a code with
    ''' no comma gives 0.
    ''' </summary>
    Public Function FU_MAMBER_POINT(MAMBER_Pcode As String) As Integer
        '***************************
        '負担者番号よりポイント検出処理
        '2011/10/04
        '***************************
        If InStr(MAMBER_Pcode, ",") > 0 Then
            FU_MAMBER_POINT = Val(Mid(MAMBER_Pcode, InStr(MAMBER_Pcode, ",") + 1))
        Else
            FU_MAMBER_POINT = 0
        End If
    End Function

    ''' <summary>
    ''' True exactly when the code contains a comma, which is the same test FU_MAMBER_POINT uses,
    ''' even if no number follows the comma.
    ''' </summary>
    Public Function FU_MAMBER(MAMBER_Pcode As String) As Boolean
        '***************************
        '負担者番号よりポイント検出処理
        '2011/10/04
        '***************************
        If InStr(MAMBER_Pcode, ",") > 0 Then
            FU_MAMBER = True
        Else
            FU_MAMBER = False
        End If
    End Function

    ''' <summary>
    ''' Returns True, after warning the user, when Stext has more characters than the size of column
    ''' Sfield in table Stable. The size is read from the reader's schema table, where item 0 is
    ''' ColumnName and item 2 is ColumnSize. A column that isn't found, or whose size is below 1,
    ''' gives False. Sfield and Stable are placed into the SQL text as given, so they must be valid
    ''' names in that database.
    ''' </summary>
    Public Function BoolFieldBytInsu(ByRef yr_bfbiCON As OleDbConnection, Stable As String, Sfield As String, Stext As String) As Boolean
        '***************************
        'フィールドサイズ
        '***************************
        Dim bCom As New OleDbCommand
        Dim TextFlagC As String = ""
        Dim cnt As Integer = 0
        bCom.Connection = yr_bfbiCON
        bCom.CommandText = "SELECT " & Sfield & " FROM " & Stable
        Dim bDr As OleDbDataReader = bCom.ExecuteReader

        Dim dt As DataTable = bDr.GetSchemaTable()
        For Each dr As DataRow In dt.Rows
            TextFlagC = dr.Item(0)
            If TextFlagC = Sfield Then
                cnt = dr.Item(2)
                Exit For
            End If
        Next

        If Not bDr.IsClosed Then bDr.Close()
        If Not bCom Is Nothing Then bCom.Dispose()
        If Not dt Is Nothing Then dt.Dispose()

        If cnt < 1 Then
            Return False
        End If
        If Len(Stext) > cnt Then
            MsgBox(TextFlagC & " フィールドにおいて、文字数がフィールドサイズを超えています。もう一度入力してください。")
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Makes the same check as BoolFieldBytInsu but allows twice the column size: a size of 10
    ''' accepts up to 20 characters and rejects 21.
    ''' </summary>
    Public Function BoolField2BytInsu(ByRef yr_bfbiCON As OleDbConnection, Stable As String, Sfield As String, Stext As String) As Boolean
        '***************************
        'フィールドサイズ
        '***************************
        Dim bCom As New OleDbCommand
        Dim TextFlagC As String = ""
        Dim cnt As Integer = 0
        bCom.Connection = yr_bfbiCON
        bCom.CommandText = "SELECT " & Sfield & " FROM " & Stable
        Dim bDr As OleDbDataReader = bCom.ExecuteReader

        Dim dt As DataTable = bDr.GetSchemaTable()
        For Each dr As DataRow In dt.Rows
            TextFlagC = dr.Item(0)
            If TextFlagC = Sfield Then
                cnt = dr.Item(2)
                Exit For
            End If
        Next

        If Not bDr.IsClosed Then bDr.Close()
        If Not bCom Is Nothing Then bCom.Dispose()
        If Not dt Is Nothing Then dt.Dispose()

        If cnt < 1 Then
            Return False
        End If
        If Len(Stext) > cnt * 2 Then
            MsgBox(TextFlagC & " フィールドにおいて、文字数がフィールドサイズを超えています。もう一度入力してください。")
            Return True
        End If

        Return False
    End Function

    Public Function AcquZyouSuuInsu(Snomikata As String, Sdata As String) As Single
        '***************************
        '処方内容からデータより数量を返す()
        '***************************
        AcquZyouSuuInsu = 0
        Snomikata = ChrCndA(Snomikata)
        Dim IsNo As Integer
        Dim StChar As String

        StChar = Usefle.RightStr(Snomikata, Sdata)
        IsNo = Usefle.SeekVal(StChar)
        ' itan is where the digits of IsNo first appear in StChar. The result comes from Val, so a
        ' decimal part is kept: if StChar is "x3.5" and IsNo is 3, itan is 2 and the result is
        ' 3.5.
        Dim itan As Integer = InStr(StChar, Format(IsNo, ""))

        ' Only a number found within the first four characters counts. Reading starts at the
        ' character where it was found. Otherwise the result is 0.
        If itan >= 1 And itan < 5 Then
            AcquZyouSuuInsu = Val(Mid(StChar, itan))
        End If
    End Function

    ''' <summary>
    ''' Counts the rows returned by SqlB.MonthConsSQL for Scust_pres_tel(IpresNo) whose CO_add
    ''' contains Sdata_1, plus those containing Sdata_2. A row that matches both counts twice, and
    ''' an empty tag is not checked. The date is read from the cons_co_dateT text box on mainF.
    ''' </summary>
    Public Function AcquKanriSuuInsu(ByRef yr_aksiCON As OleDbConnection, Sdata_1 As String, Sdata_2 As String) As Integer
        '***************************
        '今月の提出単位数合計(管理用加算)
        '***************************
        Dim TC_aksiCO As New OleDbCommand
        Dim AksiRtcin As OleDbDataReader
        AcquKanriSuuInsu = 0

        TC_aksiCO.Connection = yr_aksiCON
        TC_aksiCO.CommandText = SqlB.MonthConsSQL(yr_aksiCON, Scust_pres_tel(IpresNo), "", Trim(My.Forms.mainF.cons_co_dateT.Text))
        AksiRtcin = TC_aksiCO.ExecuteReader
        Do While AksiRtcin.Read
            If Len(Sdata_1) > 0 Then
                If InStr(StrCheck(AksiRtcin.Item("CO_add")), Sdata_1) > 0 Then
                    AcquKanriSuuInsu = AcquKanriSuuInsu + 1
                End If
            End If
            If Len(Sdata_2) > 0 Then
                If InStr(StrCheck(AksiRtcin.Item("CO_add")), Sdata_2) > 0 Then
                    AcquKanriSuuInsu = AcquKanriSuuInsu + 1
                End If
            End If
        Loop
        If Not AksiRtcin.IsClosed Then AksiRtcin.Close()

        If Not TC_aksiCO Is Nothing Then
            TC_aksiCO.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Dates are written as numbers and subtracted, and trailing digits are dropped. For Iflug 1,
    ''' 20240315 − 19800316 = 439999, which gives 43, while on 20240316 the result is 44. An invalid
    ''' date is replaced by today, so a missing birth date gives 0.
    ''' </summary>
    Public Function AcquNenreiInsu(Iflug As Integer, Snow As String, Sbirth As String) As Integer
        '***************************
        '年齢を返す
        '2011/06/03
        '***************************
        Dim itoshi As String
        AcquNenreiInsu = 0
        ' Error 13 is passed over silently. Any other error is shown in a message box. Either way
        ' the function returns whatever value was set before the error.
        On Error GoTo Err_Proc
        If Not IsDate(Snow) Then
            Snow = Format(Now, "yyyy/MM/dd")
        End If
        If Not IsDate(Sbirth) Then
            Sbirth = Format(Now, "yyyy/MM/dd")
        End If
        Select Case Iflug
            Case 1
                '年数
                itoshi = Format(CDbl(Format(CDate(Snow), "yyyyMMdd")) - CDbl(Format(CDate(Sbirth), "yyyyMMdd")), "")
                ' A difference of five digits or more means at least one whole year; anything
                ' smaller gives 0.
                If Len(itoshi) > 4 Then
                    Return Int(CDbl(Left(itoshi, Len(itoshi) - 4)))
                Else
                    Return 0
                End If
            ' Uses year and month only, so the birth month counts as reached: 202403 − 198003 =
            ' 4400 gives 44.
            Case 2
                '月数
                itoshi = Format(CDbl(Format(CDate(Snow), "yyyyMM")) - CDbl(Format(CDate(Sbirth), "yyyyMM")), "")
                If Len(itoshi) > 2 Then
                    Return Int(CDbl(Left(itoshi, Len(itoshi) - 2)))
                Else
                    Return 0
                End If

            ' Works like case 2 but takes one off inside the birth month, so March 2024 for a
            ' March 1980 birth gives 43.
            Case 3
                itoshi = Format(CDbl(Format(CDate(Snow), "yyyyMM")) - CDbl(Format(CDate(Sbirth), "yyyyMM")), "")
                If Len(itoshi) > 2 Then
                    AcquNenreiInsu = Int(CDbl(Left(itoshi, Len(itoshi) - 2)))
                    If Format(CDate(Snow), "MM") = Format(CDate(Sbirth), "MM") Then
                        AcquNenreiInsu = AcquNenreiInsu - 1
                    End If
                Else
                    AcquNenreiInsu = 0
                    If Format(CDate(Snow), "MM") = Format(CDate(Sbirth), "MM") Then
                        AcquNenreiInsu = AcquNenreiInsu - 1
                    End If
                End If
            ' Moves the birth date back one day and then forward one month, so a birth on the 1st
            ' counts from its own month and any later day counts from the next month. In April
            ' 2024, a birth on 1980/04/01 gives 44 and one on 1980/04/15 gives 43.
            Case 4
                '次月計算
                itoshi = Format(CDbl(Format(CDate(Snow), "yyyyMM")) - CDbl(Format(DateAdd(DateInterval.Month, 1, DateAdd(DateInterval.Day, -1, CDate(Sbirth))), "yyyyMM")), "")
                If Len(itoshi) > 2 Then
                    Return Int(CDbl(Left(itoshi, Len(itoshi) - 2)))
                Else
                    Return 0
                End If
        End Select

        Exit Function
Err_Proc:
        If Err.Number = 13 Then
        Else
            MsgBox(ErrorToString())
        End If
    End Function

    ''' <summary>
    ''' Keeps the text after the first hyphen and before the first underscore, checking ASCII before
    ''' full-width characters. For example, "12-NAME_2" gives "NAME".
    ''' </summary>
    Public Function AcquNameInsu(Sname As String) As String
        '***************************
        '氏名を返す
        '***************************
        Sname = StrCheck(Sname)
        If InStr(Sname, "-") > 0 Then
            AcquNameInsu = Mid(Trim(Sname), InStr(Trim(Sname), "-") + 1)
        ElseIf InStr(Sname, "－") > 0 Then
            AcquNameInsu = Mid(Trim(Sname), InStr(Trim(Sname), "－") + 1)
        Else
            AcquNameInsu = Trim(Sname)
        End If
        If InStr(AcquNameInsu, "_") > 0 Then
            AcquNameInsu = Left(AcquNameInsu, InStr(AcquNameInsu, "_") - 1)
        ElseIf InStr(AcquNameInsu, "＿") > 0 Then
            AcquNameInsu = Left(AcquNameInsu, InStr(AcquNameInsu, "＿") - 1)
        End If
    End Function

    Public Function AcquSyubetuFutanInsu(Shoken As String, Ssyubetu As String, Sbarth As String, Sdate As String) As String
        '***************************
        '種別の確定
        ' 処方区分を返す                   '①一般 ②精神経験者 ③老人
        '***************************
        AcquSyubetuFutanInsu = ""

        ' Codes of three characters or fewer return an empty result. Every other branch assigns a
        ' number that becomes its text form, such as "20".
        If Len(Shoken) > 3 Then

            If IsDate(Sbarth) Then
                Sbarth = Format(DateValue(Sbarth), "yyyy/MM/dd")
            Else
                Sbarth = Format(Now, "yyyy/MM/dd")
            End If

            If Ssyubetu = AcquGairaiInsu(Sdate, "4") Then
                '"組合"or"組船"
                AcquSyubetuFutanInsu = 20
            ElseIf Ssyubetu = AcquGairaiInsu(Sdate, "8") Then
                '"社保"
                If IsDate(Sbarth) Then
                    ' Sbarth has been normalised to yyyy/MM/dd, so this text comparison follows
                    ' date order: births after the fixed date give 20, and births on or before it
                    ' give 10.
                    If "1944/04/01" < Sbarth Then
                        AcquSyubetuFutanInsu = 20
                    Else
                        AcquSyubetuFutanInsu = 10
                    End If
                Else
                    AcquSyubetuFutanInsu = 10
                End If

            ElseIf Ssyubetu = AcquGairaiInsu(Sdate, "0") Then
                AcquSyubetuFutanInsu = 30

            ElseIf Left(Shoken, 2) = "12" And Len(Shoken) = 8 Then
                AcquSyubetuFutanInsu = AcquKouhiDataInsu(Shoken, 13)

            Else
                AcquSyubetuFutanInsu = 30
            End If

        End If
    End Function

    ''' <summary>
    ''' Converts only 12- and 13-character IDs. It takes the first 6 or 7 characters, adds a hyphen
    ''' and the next four, and drops the last two; "ABCDEFGHIJKL" becomes "ABCDEF-GHIJ". Any other
    ''' length gives an empty result.
    ''' </summary>
    Public Function ConvTelInsu(StelID As String) As String
        '***************************
        '電話番号をハイフン付きに変換
        '***************************
        If Len(StelID) = 12 Then
            Return Left(StelID, 6) & "-" & Mid(StelID, 7, 4)
        ElseIf Len(StelID) = 13 Then
            Return Left(StelID, 7) & "-" & Mid(StelID, 8, 4)
        Else
            Return ""
        End If
    End Function

End Module
