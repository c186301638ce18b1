' Helpers for receipt building that turn stored codes into display labels, classify insurance and
' public-expense combinations, work out fee points from master lookups, and check drugs against
' the database or module-level arrays. AcquTyouzaiPointInsu picks a code and hands it to
' AcquKanriPointInsu. BoolConsLoPubInsu calls BoolReceptHyouziInsu once per public-expense row.
' That call goes through AcquKouhiDataInsu, which uses BoolKouhiDataInsu to match against the
' SKouhiData table. Several functions read shared prescription state (IpresNo, Spres_zai,
' Ipres_bunkatu, InsuDataB, Shi_risk), so that state must be filled before they are called.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb



Partial Module InsuB

    '''<summary>
    '''管理料・再診料種類変換
    '''</summary>
    '''<param name="Sdata">種類データ</param>
    '''<returns></returns>
    Public Function ConvKanriReseInsu(ByVal Sdata_1 As String, ByVal Bflug As Boolean) As String
        ' Walks a comma-separated list one element at a time and builds a space-separated label
        ' string. Each element adds the symbol that AcquKigouRese returns for its
        ' AcquKasanSplitInsu part 2. When Bflug is set, any element containing 440000110 is also
        ' preceded by an extra 薬歴 label.
        Dim Scode As String
        Dim Sdata As String
        Scode = ""
        Sdata = ""

        ' The loop ends only when RightStr returns an empty remainder, so it relies on RightStr
        ' shrinking the list on every pass.
        Do While Sdata_1 <> ""
            '先頭を取得
            Sdata = LeftStrS(Sdata_1, ",")
            Sdata_1 = RightStr(Sdata_1, ",")
            If (InStr(Sdata, "440000110") > 0 And Bflug = True) Then Scode = Scode & "薬歴 "
            Scode = Scode & AcquKigouRese(AcquKasanSplitInsu(Sdata, 2)) & " "
        Loop
        Return Scode
    End Function
    ''' <summary>
    ''' 本人家族区分の変換・レセ電用
    ''' </summary>
    ''' <param name="Sdata"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConvHonninKazokuInsu(ByVal Sdata As String) As String
        ' Converts in both directions. The numeric 0 gives 本人 and any other number gives 家族 (for
        ' example "2" gives 家族). The labels 本人 and 家族 give "0" and "1", and any other text gives
        ' an empty string.
        ConvHonninKazokuInsu = ""
        If IsNumeric(Sdata) Then
            If Val(Sdata) = 0 Then
                ConvHonninKazokuInsu = "本人"
            Else
                ConvHonninKazokuInsu = "家族"
            End If
        Else
            If Sdata = "本人" Then ConvHonninKazokuInsu = "0" : Exit Function
            If Sdata = "家族" Then ConvHonninKazokuInsu = "1" : Exit Function
        End If
    End Function

    ''' <summary>
    ''' Cuts the ID before the first half-width or full-width #, and otherwise returns it unchanged.
    ''' </summary>
    Public Function SharpRemoveInsu(ByVal StelID As String) As String
        If InStr(StelID, "#") > 0 Then
            SharpRemoveInsu = Left(StelID, InStr(StelID, "#") - 1)
        ElseIf InStr(StelID, "＃") > 0 Then
            SharpRemoveInsu = Left(StelID, InStr(StelID, "＃") - 1)
        Else
            SharpRemoveInsu = StelID
        End If
        ' The underscore check runs on the original StelID, not on the #-trimmed result, so when
        ' both marks are present the underscore cut wins. For example, "A#B_C" returns "A#B".
        If InStr(StelID, "_") > 0 Then
            SharpRemoveInsu = Left(StelID, InStr(StelID, "_") - 1)
        ElseIf InStr(StelID, "＿") > 0 Then
            SharpRemoveInsu = Left(StelID, InStr(StelID, "＿") - 1)
        End If
    End Function


    '''<summary>
    '''レセプト電計、種類データ設定
    '''</summary>
    '''<param name="Smozi">メモデータ</param>
    '''<returns>種類データ</returns>
    Public Function AcquSyubetuNoReseInsu(ByRef Smozi As String) As Integer
        '３０種に対応というより一覧の項目１ずらしに対応
        Dim Idata_1 As Integer
        ' Two digits, each 1 to 3 or 1 to 4, are folded into one number, (first−1)×3+second. Any
        ' pair outside that grid returns 0.
        Dim Idata_2 As Integer

        ' Accepts both "2,3" and "23". With a comma, Val stops at the comma for the first digit
        ' and the text after the comma gives the second. Without one, the first two characters are
        ' used. Both forms give 6.
        If InStr(Smozi, ",") > 0 Then
            Idata_1 = Val(Smozi)
            Idata_2 = Val(Mid(Smozi, InStr(Smozi, ",") + 1))
        Else
            Idata_1 = Val(Left(Smozi, 1))
            Idata_2 = Val(Mid(Smozi, 2, 1))
        End If

        If (Idata_1 = 1) And (Idata_2 = 1) Then
            AcquSyubetuNoReseInsu = 1
        ElseIf (Idata_1 = 1) And (Idata_2 = 2) Then
            AcquSyubetuNoReseInsu = 2
        ElseIf (Idata_1 = 1) And (Idata_2 = 3) Then
            AcquSyubetuNoReseInsu = 3
        ElseIf (Idata_1 = 2) And (Idata_2 = 1) Then
            AcquSyubetuNoReseInsu = 4
        ElseIf (Idata_1 = 2) And (Idata_2 = 2) Then
            AcquSyubetuNoReseInsu = 5
        ElseIf (Idata_1 = 2) And (Idata_2 = 3) Then
            AcquSyubetuNoReseInsu = 6
        ElseIf (Idata_1 = 3) And (Idata_2 = 1) Then
            AcquSyubetuNoReseInsu = 7
        ElseIf (Idata_1 = 3) And (Idata_2 = 2) Then
            AcquSyubetuNoReseInsu = 8
        ElseIf (Idata_1 = 3) And (Idata_2 = 3) Then
            AcquSyubetuNoReseInsu = 9
        ElseIf (Idata_1 = 4) And (Idata_2 = 1) Then
            AcquSyubetuNoReseInsu = 10
        ElseIf (Idata_1 = 4) And (Idata_2 = 2) Then
            AcquSyubetuNoReseInsu = 11
        ElseIf (Idata_1 = 4) And (Idata_2 = 3) Then
            AcquSyubetuNoReseInsu = 12
        Else
            AcquSyubetuNoReseInsu = 0
        End If
    End Function

    '''<summary>
    '''種類データ設定
    '''</summary>
    '''<param name="Smozi">メモデータ</param>
    '''<returns>種類データ</returns>
    Public Function AcquSyubetuNoInsu(ByVal Smozi_a As String, ByVal Smozi_b As String, ByVal Smozi_c As String, ByVal Smozi_d As String, ByVal Smozi_e As String, ByVal Smozi_f As String, ByVal Idata As Integer) As Integer

        ' Mode 0 classifies by the AcquHokenInsu result for Smozi_a. If none of the branches
        ' match, the function returns the Integer default 0.
        If Idata = 0 Then
            Dim Hoken As Integer
            '保険
            Hoken = AcquHokenInsu(Smozi_a)
            If Hoken > 0 And Hoken <> 3 And Hoken <> 5 And Len(Smozi_a) > 0 Then
                AcquSyubetuNoInsu = 1
            ElseIf Hoken = 0 And (Len(Smozi_c) > 0 Or Len(Smozi_d) > 0 Or Len(Smozi_e) > 0 Or Len(Smozi_f) > 0) Then
                AcquSyubetuNoInsu = 2
            ElseIf Hoken = 5 And Len(Smozi_a) > 0 Then
                AcquSyubetuNoInsu = 3
            ElseIf Hoken = 3 And Len(Smozi_a) > 0 Then
                AcquSyubetuNoInsu = 4
            End If

        Else
            ' Any other mode counts filled slots, where Smozi_a and Smozi_b together count once,
            ' so the result ranges from 0 to 5.
            Dim I As Integer
            I = 0

            If Len(Smozi_a) > 0 Or Len(Smozi_b) > 0 Then
                I = I + 1
            End If

            If Len(Smozi_c) > 0 Then
                I = I + 1
            End If

            If Len(Smozi_d) > 0 Then
                I = I + 1
            End If


            If Len(Smozi_e) > 0 Then
                I = I + 1
            End If

            If Len(Smozi_f) > 0 Then
                I = I + 1
            End If

            AcquSyubetuNoInsu = CShort(Format(I))

        End If

    End Function


    ''' <summary>
    ''' 患者が７０歳以上かどうか判断
    ''' </summary>
    ''' <param name="Smozi_a"></param>
    ''' <param name="Smozi_b"></param>
    ''' <returns>0：該当なし、1：高３適用、2：記録なし、3：マル公適用</returns>
    ''' <remarks></remarks>
    Public Function KouhiAgedInsu(ByRef Smozi_a As String, ByRef Smozi_b As String) As Integer
        ' The two tests cannot both hold, because the second needs Smozi_a to be empty. The code
        ' therefore returns only 0, 1 or 3.
        KouhiAgedInsu = 0
        '高３
        If Len(Smozi_a) = 8 And Left(Smozi_a, 2) = "39" Then
            KouhiAgedInsu = 1
        End If
        If Smozi_a = "" And Len(Smozi_b) = 8 Then
            KouhiAgedInsu = 3
        End If
    End Function

    ''' <summary>
    ''' 形態の設定
    ''' </summary>
    ''' <param name="Smozi_a"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquKeizyouInsu(ByRef Smozi As String) As String
        ' The first keyword found decides the result, so order matters. ドライシロップ is tested before
        ' シロップ so that a dry syrup is not reported as シロップ, and a name containing both 錠 and 液
        ' reports 錠. If no keyword is found, the result is an empty string.
        AcquKeizyouInsu = ""
        '形態を作る
        If InStr(Smozi, "錠") > 0 Then
            AcquKeizyouInsu = "錠"
        ElseIf InStr(Smozi, "カプセル") > 0 Then
            AcquKeizyouInsu = "カプセル"
        ElseIf InStr(Smozi, "ドライシロップ") > 0 Then
            AcquKeizyouInsu = "ドライシロップ"
        ElseIf InStr(Smozi, "シロップ") > 0 Then
            AcquKeizyouInsu = "シロップ"
        ElseIf InStr(Smozi, "顆粒") > 0 Then
            AcquKeizyouInsu = "顆粒"
        ElseIf InStr(Smozi, "液") > 0 Then
            AcquKeizyouInsu = "液"
        ElseIf InStr(Smozi, "軟膏") > 0 Then
            AcquKeizyouInsu = "軟膏"
        ElseIf InStr(Smozi, "クリーム") > 0 Then
            AcquKeizyouInsu = "クリーム"
        ElseIf InStr(Smozi, "散") > 0 Then
            AcquKeizyouInsu = "散"
        ElseIf InStr(Smozi, "坐剤") > 0 Then
            AcquKeizyouInsu = "坐剤"
        ElseIf InStr(Smozi, "点眼") > 0 Then
            AcquKeizyouInsu = "点眼"
        ElseIf InStr(Smozi, "吸入") > 0 Then
            AcquKeizyouInsu = "吸入"
        ElseIf InStr(Smozi, "注") > 0 Then
            AcquKeizyouInsu = "注"
        End If
    End Function
    '''<summary>
    '''特殊指導料の薬の数量を取得
    '''</summary>
    '''<param name="Stokusyu">特殊指導料文字列</param>
    '''<returns></returns>
    Public Function AcquTokusyuDrugSuuInsu(ByVal Stokusyu As String) As Single
        ' Sums count × amount over segments separated by "S". Each segment's leading number is
        ' multiplied by the number after its "c". For example, "2c1.5S3c2" gives 2×1.5 + 3×2 = 9.
        ' An empty input skips the loop and returns 0.
        Dim Stemp As String
        Dim Idata As Integer
        Dim Sdata As Single
        Stemp = Stokusyu
        AcquTokusyuDrugSuuInsu = 0
        Do While Stokusyu <> ""
            Idata = Val(Stemp)
            ' If a segment has no "c", InStr returns 0 and Mid starts at the first character, so
            ' the leading number is multiplied by itself. For example, "4" gives 16.
            Sdata = Val(Mid(Stemp, InStr(Stemp, "c") + 1))
            AcquTokusyuDrugSuuInsu = AcquTokusyuDrugSuuInsu + Idata * Sdata
            ' The loop condition tests the unchanged Stokusyu, so the loop ends only through this
            ' Exit Do, once no "S" is left.
            If InStr(Stemp, "S") > 0 Then
                Stemp = Mid(Stemp, InStr(Stemp, "S") + 1)
            Else
                Exit Do
            End If
        Loop
        Return AcquTokusyuDrugSuuInsu
    End Function


    Public Function AcquDrugZaikeiInsu(ByVal Stext As String, ByVal Sdata As String) As String
        Dim Sbuf As String
        ' Codes of 9 characters or fewer are reported as 材料. For longer codes the 14th character
        ' picks the category, so a code of 10 to 13 characters has no 14th character and returns
        ' an empty string.
        If Len(Sdata) > 9 Then
            Sbuf = Mid(Sdata, 14, 1)
            If Sbuf = "1" Then
                ' For category 1 the decoction and single-pack forms keep their own label, and
                ' every other text becomes 内服.
                If Stext = "浸煎" Or Stext = "湯" Or Stext = "一包" Then
                    AcquDrugZaikeiInsu = Stext
                Else
                    AcquDrugZaikeiInsu = "内服"
                End If
            ElseIf Sbuf = "4" Then
                AcquDrugZaikeiInsu = "注射"
            ElseIf Sbuf = "6" Then
                AcquDrugZaikeiInsu = "外用"
            Else
                AcquDrugZaikeiInsu = ""
            End If
        Else
            AcquDrugZaikeiInsu = "材料"
        End If
    End Function

    '''<summary>
    '''管理料点数取得
    '''</summary>
    '''<param name="Styou_code">管理料レセ電コード</param>
    '''<param name="Isuu">管理料算定日数</param>
    '''<returns></returns>
    Public Function AcquKanriPointInsu(ByVal Styou_code As String, ByVal Isuu As Integer) As Integer
        On Error GoTo ERR_

        ' Master column 11 chooses between a formula-based point count and a fixed one.
        AcquKanriPointInsu = 0
        If Val(AcquTyouMastRese(Styou_code, 11)) = 1 Then
            Dim Idata_1 As Integer
            ' Column 16 is the divisor for days, and a zero or negative value is replaced by 1 so
            ' the division has a valid divisor.
            If AcquTyouMastRese(Styou_code, 16) > 0 Then
                Idata_1 = AcquTyouMastRese(Styou_code, 16)
            Else
                Idata_1 = 1
            End If
            ' Points are column 12 plus column 13 × units × column 17. Units are (days − column
            ' 14) divided by the divisor, with a fractional result rounded up by adding 0.4999999
            ' before CInt. For example, with columns 12, 13, 14, 16 and 17 set to 50, 10, 2, 7 and
            ' 1 and 10 days: 8/7 + 0.4999999 ≈ 1.64, which gives 2 units, so the result is 50 + 20
            ' = 70.
            AcquKanriPointInsu = AcquTyouMastRese(Styou_code, 12) + AcquTyouMastRese(Styou_code, 13) * CInt(CInt(Isuu - AcquTyouMastRese(Styou_code, 14)) / Idata_1 + 0.4999999) * AcquTyouMastRese(Styou_code, 17)
            Exit Function
        End If
        ' This code is charged per started block of 7 days. For example, 10 days gives 10\7 + 1 =
        ' 2 blocks, 14 days gives 2 blocks and 0 days gives 0.
        If Styou_code = "420001310" Then
            If Isuu Mod 7 = 0 Then
                AcquKanriPointInsu = (Isuu \ 7) * CInt(AcquTyouMastRese(Styou_code, 12))
            Else
                AcquKanriPointInsu = (Isuu \ 7 + 1) * CInt(AcquTyouMastRese(Styou_code, 12))
            End If
        Else
            ' Any other code with column 11 not equal to 1 takes column 12 as a flat point value,
            ' whatever the day count.
            AcquKanriPointInsu = Val(AcquTyouMastRese(Styou_code, 12))
        End If

        Exit Function
ERR_:
        ' Resume Next continues after the failing statement, so the result keeps whatever was
        ' assigned before it, usually 0. Any other error is shown, and the function returns the
        ' value set so far.
        If Err.Number = 11 Then
            'ゼロ除算の時、発生事情不明
            Resume Next
        End If
        MsgBox(ErrorToString())
    End Function

    '''<summary>
    '''同じ薬品がないかチェック
    '''</summary>
    '''<param name="Sdata">薬コード</param>
    '''<returns>薬品有りの時、TRUE、無しの時、FALSE</returns>
    Public Function BoolSameDrugInsu(ByVal Sdata As String) As Boolean
        ' Looks only at the current prescription IpresNo. The upper bound is included, so entry
        ' Idrug_array_suu is also checked. A match needs exact string equality with the code in
        ' slot 1.
        Dim Ilooprec As Integer
        For Ilooprec = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
            If InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, Ilooprec) = Sdata Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' 公費DataAcquire
    ''' </summary>
    ''' <param name="Sno">公費データ</param>
    ''' <param name="Iflug">1:法別番号,2:負担者番号,3:受給者番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquKouhiDataInsu(ByVal Sno As String, ByVal Iflug As Integer) As String
        'Sno+Bの89をみて第一公費を決定する!!!!!!
        On Error GoTo ERR_
        ' Returns row Iflug of the first SKouhiData column whose pattern (row 1) matches Sno under
        ' the mode in row 16. Column order therefore decides the result when several columns
        ' match. With no match, or on any error, the result is an empty string.
        AcquKouhiDataInsu = ""
        Dim Icnt As Integer
        For Icnt = 0 To UBound(SKouhiData, 2)

            If BoolKouhiDataInsu(Sno, SKouhiData(1, Icnt), SKouhiData(16, Icnt)) Then
                Return SKouhiData(Iflug, Icnt)
            End If

        Next
        Exit Function
ERR_:
    End Function
    ''' <summary>
    ''' 同じレセプトの場合表示をしない
    ''' </summary>
    ''' <param name="yr_brhiCON"></param>
    ''' <param name="L_ID"></param>
    ''' <param name="Bkoku"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BoolReceptHyouziInsu(ByRef yr_brhiCON As OleDb.OleDbConnection, ByVal L_ID As Integer, ByVal Bkoku As Boolean) As Boolean
        '同じレセならFALSEを返す
        Dim yr_brhiCOM As OleDb.OleDbCommand
        ' Returns True (show) by default. It returns False when the matched public-expense entry's
        ' row 9 is "3", is "2" while Bkoku is False, or is "1" while Bkoku is True.
        Dim yr_brhiREAD As OleDb.OleDbDataReader

        Dim Spu_no As String

        BoolReceptHyouziInsu = True

        yr_brhiCOM = New OleDb.OleDbCommand

        '同じ公費負担者がないか調べる
        Spu_no = ""
        yr_brhiCOM.Connection = yr_brhiCON
        yr_brhiCOM.CommandText = PublicSQL("PU_No", Format(L_ID), 1)
        yr_brhiREAD = yr_brhiCOM.ExecuteReader
        ' If several rows come back, the last PU_No read is kept. An empty PU_No skips the check
        ' and leaves the result True.
        Do While yr_brhiREAD.Read
            Spu_no = StrCheck(yr_brhiREAD("PU_No"))
        Loop
        If yr_brhiREAD.IsClosed = False Then yr_brhiREAD.Close()
        If Not (yr_brhiCOM Is Nothing) Then yr_brhiCOM.Dispose()
        If Len(Spu_no) > 0 Then
            If AcquKouhiDataInsu(Spu_no, 9) = "3" Or (AcquKouhiDataInsu(Spu_no, 9) = "2" And Bkoku = False) Or (AcquKouhiDataInsu(Spu_no, 9) = "1" And Bkoku = True) Then
                BoolReceptHyouziInsu = False
            End If
        End If

    End Function

    Public Function BoolKouhatuInsu(ByRef dr_bkiCON As OleDb.OleDbConnection, ByVal S_ID As String, ByVal Iflug As Integer) As Boolean
        ' True when at least one drug whose D_data has '1' as its 6th character shares the first
        ' nine characters of D_kizyunCode with a 12-character code of the given drug. Iflug 1
        ' looks up the given drug by D_ID and Iflug 2 by D_name.
        BoolKouhatuInsu = False
        Dim dr_bkiCOM As OleDb.OleDbCommand
        Dim dr_bkiREAD As OleDb.OleDbDataReader
        dr_bkiCOM = New OleDb.OleDbCommand
        Dim Sbuf As String
        Sbuf = ""
        dr_bkiCOM.Connection = dr_bkiCON
        Select Case Iflug
            Case 1
                dr_bkiCOM.CommandText = "SELECT D_ID FROM DrugDatas WHERE mid(D_data,6,1)='1' AND left(D_kizyunCode,9) IN (SELECT left(D_kizyunCode,9) " & _
                                        "FROM DrugDatas WHERE len(D_kizyunCode)=12 AND D_ID=?)"
            Case 2
                dr_bkiCOM.CommandText = "SELECT D_ID FROM DrugDatas WHERE mid(D_data,6,1)='1' AND left(D_kizyunCode,9) IN (SELECT left(D_kizyunCode,9) " & _
                                        "FROM DrugDatas WHERE len(D_kizyunCode)=12 AND D_name=?)"
        End Select
        dr_bkiCOM.Parameters.AddWithValue("?", S_ID)
        dr_bkiREAD = dr_bkiCOM.ExecuteReader
        Do While dr_bkiREAD.Read
            BoolKouhatuInsu = True
        Loop
        If dr_bkiREAD.IsClosed = False Then dr_bkiREAD.Close()
        If Not (dr_bkiCOM Is Nothing) Then dr_bkiCOM.Dispose()
    End Function
    ''' <summary>
    ''' 公費のチェック
    ''' </summary>
    ''' <param name="Sno"></param>
    ''' <param name="Shou"></param>
    ''' <param name="Sflug"></param>
    ''' <returns></returns>
    ''' <remarks>Sflug 0:先頭一致 1:後方一致 2:完全一致 3:どこかに入っている</remarks>
    Public Function BoolKouhiDataInsu(ByVal Sno As String, ByVal Shou As String, ByVal Sflug As String) As Boolean
        ' Compares Shou against Sno by the mode in Sflug. For example, with Sno "12345678" and
        ' Shou "12", mode 0 (prefix) is True and mode 1 (suffix) is False. Any mode other than 0
        ' to 3 leaves the result False.
        BoolKouhiDataInsu = False
        Select Case CShort(Sflug)
            Case 0
                If Shou = Left(Sno, Len(Shou)) Then BoolKouhiDataInsu = True
            Case 1
                If Shou = Right(Sno, Len(Shou)) Then BoolKouhiDataInsu = True
            Case 2
                If Shou = Sno Then BoolKouhiDataInsu = True
            Case 3
                If InStr(Sno, Shou) > 0 Then BoolKouhiDataInsu = True
        End Select
    End Function
    ''' <summary>
    ''' 検診時医学管理チェック
    ''' </summary>
    ''' <param name="yr_bclpiCON"></param>
    ''' <param name="Sco_id"></param>
    ''' <param name="SHlo_suu"></param>
    ''' <param name="Slo0_no"></param>
    ''' <param name="Slo1_no"></param>
    ''' <param name="Slo2_no"></param>
    ''' <param name="Slo3_no"></param>
    ''' <param name="Slo4_no"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BoolConsLoPubInsu(ByRef yr_bclpiCON As OleDb.OleDbConnection, ByVal Sco_id As String, ByRef SHlo_suu As Integer, ByRef Slo0_no() As String, ByRef Slo1_no() As String, ByRef Slo2_no() As String, ByRef Slo3_no() As String, ByRef Slo4_no() As String) As Boolean
        '同じレセなら重複して書かない
        Dim yr_bclpiCOM As OleDb.OleDbCommand
        ' Fills the five output arrays with up to two values each: a number and, for the four
        ' public-expense groups, its companion bangou. SHlo_suu counts every row found. The
        ' function returns True when that count is above zero.
        Dim yr_bclpiREAD As OleDb.OleDbDataReader
        Dim yr_bclpiCOM_2 As OleDb.OleDbCommand
        Dim yr_bclpiREAD_2 As OleDb.OleDbDataReader
        Dim Bflug As Boolean

        yr_bclpiCOM = New OleDb.OleDbCommand
        yr_bclpiCOM_2 = New OleDb.OleDbCommand
        Bflug = False
        SHlo_suu = 0
        Dim Ilooprec As Integer
        ' Indexes 0 and 1 are cleared, so every array passed in must have at least two elements.
        For Ilooprec = 0 To 1
            Slo0_no(Ilooprec) = ""
            Slo1_no(Ilooprec) = ""
            Slo2_no(Ilooprec) = ""
            Slo3_no(Ilooprec) = ""
            Slo4_no(Ilooprec) = ""
        Next
        '薬の中に処方別があるかどうか調べる
        Dim Bekkei As Boolean = False
        yr_bclpiCOM.Connection = yr_bclpiCON
        yr_bclpiCOM_2.Connection = yr_bclpiCON
        ' Bekkei becomes True when any receipt whose RE_ID contains K is linked to this
        ' consideration. It is then passed as Bkoku to each BoolReceptHyouziInsu call below.
        yr_bclpiCOM.CommandText = "SELECT DISTINCT CO_ID FROM considerations,recepts WHERE considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'K') AND CO_ID=?"
        yr_bclpiCOM.Parameters.AddWithValue("?", Sco_id)
        yr_bclpiREAD = yr_bclpiCOM.ExecuteReader
        Do While yr_bclpiREAD.Read
            Bekkei = True
        Loop
        If yr_bclpiREAD.IsClosed = False Then yr_bclpiREAD.Close()
        '基本
        yr_bclpiCOM.CommandText = "SELECT LO_No FROM considerations,lo_publics WHERE  CO_lo_pub=LO_ID AND CO_lo_pub>0 AND CO_ID=?"
        yr_bclpiREAD = yr_bclpiCOM.ExecuteReader
        ' Each row adds to the count, but only the last LO_No read is kept in Slo0_no(0).
        Do While yr_bclpiREAD.Read
            SHlo_suu = SHlo_suu + 1
            Slo0_no(0) = Format(yr_bclpiREAD("LO_No"))
        Loop
        If yr_bclpiREAD.IsClosed = False Then yr_bclpiREAD.Close()
        ' The parameter is cleared here because the same command object is reused for the KouhiSQL
        ' text that follows.
        yr_bclpiCOM.Parameters.Clear()
        '一般
        yr_bclpiCOM.CommandText = KouhiSQL("*", Sco_id, 2, 1)
        yr_bclpiREAD = yr_bclpiCOM.ExecuteReader
        Do While yr_bclpiREAD.Read
            ' Only entries for which BoolReceptHyouziInsu returns False are read into the outputs.
            ' Within each group, later rows overwrite earlier ones, so the last one read is kept.
            If BoolReceptHyouziInsu(yr_bclpiCON, ValCheck(yr_bclpiREAD("PU_ID")), Bekkei) = False Then
                yr_bclpiCOM_2.CommandText = PublicSQL("PU_No,PU_bangou", Format(ValCheck(yr_bclpiREAD("PU_ID"))), 1)
                yr_bclpiREAD_2 = yr_bclpiCOM_2.ExecuteReader
                Do While yr_bclpiREAD_2.Read
                    SHlo_suu = SHlo_suu + 1
                    Slo1_no(0) = StrCheck(yr_bclpiREAD_2("PU_No"))
                    Slo1_no(1) = StrCheck(yr_bclpiREAD_2("PU_bangou"))
                Loop
                If yr_bclpiREAD_2.IsClosed = False Then yr_bclpiREAD_2.Close()
            End If
        Loop
        If yr_bclpiREAD.IsClosed = False Then yr_bclpiREAD.Close()
        '感染症
        yr_bclpiCOM.CommandText = KouhiSQL("*", Sco_id, 2, 2)
        yr_bclpiREAD = yr_bclpiCOM.ExecuteReader
        Do While yr_bclpiREAD.Read
            If BoolReceptHyouziInsu(yr_bclpiCON, ValCheck(yr_bclpiREAD("PU_ID")), Bekkei) = False Then
                yr_bclpiCOM_2.CommandText = PublicSQL("PU_No,PU_bangou", Format(ValCheck(yr_bclpiREAD("PU_ID"))), 1)
                yr_bclpiREAD_2 = yr_bclpiCOM_2.ExecuteReader
                Do While yr_bclpiREAD_2.Read
                    SHlo_suu = SHlo_suu + 1
                    Slo2_no(0) = StrCheck(yr_bclpiREAD_2("PU_No"))
                    Slo2_no(1) = StrCheck(yr_bclpiREAD_2("PU_bangou"))
                Loop
                If yr_bclpiREAD_2.IsClosed = False Then yr_bclpiREAD_2.Close()
            End If
        Loop
        If yr_bclpiREAD.IsClosed = False Then yr_bclpiREAD.Close()
        '原因
        yr_bclpiCOM.CommandText = KouhiSQL("*", Sco_id, 2, 3)
        yr_bclpiREAD = yr_bclpiCOM.ExecuteReader
        Do While yr_bclpiREAD.Read
            If BoolReceptHyouziInsu(yr_bclpiCON, ValCheck(yr_bclpiREAD("PU_ID")), Bekkei) = False Then
                yr_bclpiCOM_2.CommandText = PublicSQL("PU_No,PU_bangou", Format(ValCheck(yr_bclpiREAD("PU_ID"))), 1)
                yr_bclpiREAD_2 = yr_bclpiCOM_2.ExecuteReader
                Do While yr_bclpiREAD_2.Read
                    SHlo_suu = SHlo_suu + 1
                    Slo3_no(0) = StrCheck(yr_bclpiREAD_2("PU_No"))
                    Slo3_no(1) = StrCheck(yr_bclpiREAD_2("PU_bangou"))
                Loop
                If yr_bclpiREAD_2.IsClosed = False Then yr_bclpiREAD_2.Close()
            End If
        Loop
        If yr_bclpiREAD.IsClosed = False Then yr_bclpiREAD.Close()
        '労災
        yr_bclpiCOM.CommandText = KouhiSQL("*", Sco_id, 2, 4)
        yr_bclpiREAD = yr_bclpiCOM.ExecuteReader
        Do While yr_bclpiREAD.Read
            If BoolReceptHyouziInsu(yr_bclpiCON, ValCheck(yr_bclpiREAD("PU_ID")), Bekkei) = False Then
                yr_bclpiCOM_2.CommandText = PublicSQL("PU_No,PU_bangou", Format(ValCheck(yr_bclpiREAD("PU_ID"))), 1)
                yr_bclpiREAD_2 = yr_bclpiCOM_2.ExecuteReader
                Do While yr_bclpiREAD_2.Read
                    SHlo_suu = SHlo_suu + 1
                    Slo4_no(0) = StrCheck(yr_bclpiREAD_2("PU_No"))
                    Slo4_no(1) = StrCheck(yr_bclpiREAD_2("PU_bangou"))
                Loop
                If yr_bclpiREAD_2.IsClosed = False Then yr_bclpiREAD_2.Close()
            End If
        Loop
        If yr_bclpiREAD.IsClosed = False Then yr_bclpiREAD.Close()
        If SHlo_suu > 0 Then Bflug = True
        BoolConsLoPubInsu = Bflug
    End Function

    '''<summary>
    '''ハイリスク薬　クロザピン　フェノバルビタール　フェニトイン　カルバマゼピン　ミオブロック
    '''ランドセン　トランコロン　インテバン　パナルジン　抗がん剤など</summary>
    '''<returns></returns>
    Public Function BoolHiRiskDrugInsu(ByRef dr_bhrdiCON As OleDb.OleDbConnection, ByVal S_ID As String) As Boolean
        Dim Sdata As String
        Dim Ilooprec As Integer


        'ハイリスクチェックの場合一番最初に行われるためHrisk_Codeは0の状態のはず
        'ハイリスク法
        BoolHiRiskDrugInsu = False

        ' ConvDrugInsu mode 2 gives the code that is compared. A purely numeric code is never
        ' tested against the list.
        Sdata = ConvDrugInsu(dr_bhrdiCON, S_ID, 2, False)

        If IsNumeric(Sdata) = False Then
            'ハイリスクコードにある場合
            For Ilooprec = 0 To UBound(Shi_risk)
                If Shi_risk(Ilooprec) = Left(Sdata, Len(Shi_risk(Ilooprec))) Then
                    BoolHiRiskDrugInsu = True
                    Exit For
                End If
            Next
        End If

        'フェニトインは院内のコード体系のため対象外、、代わりに一般名コードがある
    End Function

    Public Function AcquTyouzaiSuuInsu(ByVal Irow As Integer, Iflug As Integer) As Integer
        Dim Sbuf As String
        ' Reads the dosage category from column 6 of the current prescription row. Every category
        ' outside the internal-use group counts as 1.
        AcquTyouzaiSuuInsu = 0
        Sbuf = Spres_zai(IpresNo, 6, Irow)
        If Sbuf = "内服" Or Sbuf = "内服_1" Or Sbuf = "一包" Or Sbuf = "屯服" Or Sbuf = "浸煎" Or Sbuf = "湯" Then
            If Iflug = 1 Then
                ' Mode 1 takes the number before "/" (for example, "7/14" gives 7) or the
                ' remainder after "|" as RightStr returns it. Any mode other than 1 or 2 leaves 0
                ' for internal-use rows.
                If InStr(Spres_zai(IpresNo, 5, Irow), "/") > 0 Then
                    AcquTyouzaiSuuInsu = Val(Spres_zai(IpresNo, 5, Irow))
                ElseIf InStr(Spres_zai(IpresNo, 5, Irow), "|") > 0 Then
                    AcquTyouzaiSuuInsu = Val(RightStr(Spres_zai(IpresNo, 5, Irow), "|"))
                Else
                    AcquTyouzaiSuuInsu = Val(Spres_zai(IpresNo, 5, Irow))
                End If
            ElseIf Iflug = 2 Then
                If InStr(Spres_zai(IpresNo, 5, Irow), "/") > 0 Then
                    ' In mode 2 the part after "/" is used only when the current prescription's
                    ' Ipres_bunkatu is 1. Otherwise the leading number is used, and text with "|"
                    ' also uses its leading number.
                    If Ipres_bunkatu(IpresNo) = 1 Then
                        AcquTyouzaiSuuInsu = Val(RightStr(Spres_zai(IpresNo, 5, Irow), "/"))
                    Else
                        AcquTyouzaiSuuInsu = Val(Spres_zai(IpresNo, 5, Irow))
                    End If
                ElseIf InStr(Spres_zai(IpresNo, 5, Irow), "|") > 0 Then
                    AcquTyouzaiSuuInsu = Val(Spres_zai(IpresNo, 5, Irow))
                Else
                    AcquTyouzaiSuuInsu = Val(Spres_zai(IpresNo, 5, Irow))
                End If
            End If
        Else
            AcquTyouzaiSuuInsu = 1
        End If
    End Function
    ''' <summary>
    ''' 投約剤の点数を返す
    ''' </summary>
    ''' <param name="Szai">薬材種</param>
    ''' <param name="Iday">期日</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquTyouzaiPointInsu(ByVal Szai As String, ByVal Iday As Integer) As Integer
        Dim Scode As String
        ' Iday is used twice: AcquTyouzaiCoodInsu uses it to choose the code, and
        ' AcquKanriPointInsu uses it as the day count, so a code charged per 7 days scales with
        ' it.
        AcquTyouzaiPointInsu = 0
        Scode = AcquTyouzaiCoodInsu(Szai, Iday)
        AcquTyouzaiPointInsu = AcquKanriPointInsu(Scode, Iday)
    End Function
End Module
