' Holds module-wide patient, insurance, prescription and facility fields for other code to fill
' and read, plus one routine that keeps the per-lot remaining amounts (END_gross) in the enterDrs
' table in step with a stock change. StockEnterAddDeductInOut first calls StockRenewAddDeductInOut
' and passes its return value back unchanged. Then, depending on SHflug, it walks the drug's
' enterDrs rows and either takes a quantity out of END_gross or puts it back up to each row's full
' size. Optional END_ID, END_state and EN_co_ID filters narrow the first pass, and in modes 2 and
' 3 any quantity still left spills over to the drug's other rows.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module DBin_outB
    '
    '                            DB関連のプログラム集      入出庫専用（エントリー分）
    '
    '****************************  ＤＢ操作プログラム　****************************************
    '
    Public ScustS_tel As String                                'テレフォン
    Public ScustS_name As String                               '，名前
    Public ScustS_furigana As String                           '，フリガナ
    Public ScustS_disti As String        '名前と振り仮名を区別した時の区別区分
    Public ScustS_birth As String                              '，生年月日
    Public ScustS_kind As String                               '，区分
    Public ScustS_kubun As String                              '，性別
    Public LcustS_in_id As Integer                             '，診療科ID
    Public LcustS_pu_1id As Integer   '1番目の公費ID
    Public LcustS_pu_2id As Integer   '2番目の公費ID
    Public LcustS_pu_3id As Integer   '3番目の公費ID
    Public LcustS_pu_4id As Integer   '4番目の公費ID
    Public LcustS_lo_id As Integer       '老人保健ID

    Public ScustS_address As String                            '，住所
    Public ScustS_allergy As String                            '，アレルギー
    Public ScustS_dr_allergy As String            '医師による禁止薬
    Public ScustS_heiyou As String                             '，併用禁忌薬品(整理番号)
    Public ScustS_otc_heiyou As String                         '         ＯＴＣ薬品名
    Public ScustS_fukusayou As String                          '，副作用
    Public ScustS_taisitu As String                            '，体質
    Public ScustS_comment As String         'コメント
    Public ScustS_data As String                               '，自由記載データ
    Public ScustS_mode As String                               '，モード
    Public ScustS_memo As String                               '患者メモ
    Public ScustS_yakkyoku As String        '所属薬局
    Public ScustS_kakari_ya As String       '優先薬局
    Public IcustS_hyouzi As Integer         '表示枚数

    Public ScustI_kind As String                              '，診察区分

    Public SinsuS_no As String                                '，保険者番号
    Public SinsuS_kigou As String                             '，被保険者記号
    Public SinsuS_bangou As String                          '，被保険者番号
    Public SinsuS_koufu As String                             '，交付年月日
    Public SinsuS_yuukou As String                             '，有効期限
    Public IinsuS_futan As Integer                             '，本人負担率
    Public SinsuS_syoku As String                              '，職業

    Public SgenS_No As String                                 '，整理番号
    Public SgenS_kubun As String                              '，後発品不許可時レ点
    Public IgenS_wari As Integer                               '，後発品使用時減額
    Public LgenS_kin As Integer                                '          １包当り減額単価

    Public SpubS1_No As String                                '，受給者番号
    Public SpubS1_zyukyu As String                            '，負担番号
    Public IpubS1_futan As Integer                             '，公費負担率
    Public SpubS1_nini As String                               '公費の別  5/19
    Public LpubS1_zyou As Integer               '          '自己負担上限金額 5/19
    Public SpubS2_No As String
    Public SpubS2_zyukyu As String
    Public IpubS2_futan As Integer
    Public SpubS2_nini As String
    Public LpubS2_zyou As Integer
    Public SpubS3_No As String
    Public SpubS3_zyukyu As String
    Public IpubS3_futan As Integer
    Public SpubS3_nini As String
    Public LpubS3_zyou As Integer
    Public SpubS4_No As String
    Public SpubS4_zyukyu As String
    Public IpubS4_futan As Integer
    Public SpubS4_nini As String
    Public LpubS4_zyou As Integer

    Public SloS_kigou As String                               '，証記号
    Public SloS_No As String                                  '，証番号
    Public SloS_zyukyu As String                              '，受給者番号
    Public IloS_futan As Integer                               '，負担割合
    Public LloS_zyougen As Integer                             '          　老人上限単価
    Public SloS_mozi As String                                '，表示文字

    Public ShospS_tel As String                               '，テレフォン
    Public ShospS_name As String                              '，名前
    Public ShospS_furigana As String          'フリガナ
    Public ShospS_address As String                           '，住所
    Public ShospS_ken As String                               '          　県
    Public ShospS_ten As String                               '          　点
    Public ShospS_code As String                              '，薬局コード

    Public SdoctS_ID As String                                '，医師ID
    Public SdoctS_name As String                              '，名前
    Public SdoctS_furigana As String                          '，フリガナ
    Public IdoctS_hyouzi As Integer                            '，表示順

    Public IdepaS_ID As Integer                                '，診療科ID
    Public SdepaS_name As String                              '，名前
    Public SdepaS_furigana As String           'フリガナ

    Public LdhdS_ID As Integer

    Public Scons_s_ID As String                              '相手のカスタマーID
    Public Scons_s_date As String                             '日付  (YYYY/MM/DD)
    Public Is_kubun As Integer                                 '入力区分
    Public Ss_kihon As String                                 '基本量
    Public Ss_data As String                                  '分子数
    Public Is_kihon_1kou As Integer                            '1行目基本量（換算された数値）
    Public Is_kihon_2kou As Integer                            '2行目基本量（換算された数値）
    Public Is_kihon_3kou As Integer                            '3行目基本量（換算された数値）
    Public Is_kihon_4kou As Integer                            '4行目基本量（換算された数値）
    Public Is_kihon_5kou As Integer                            '5行目基本量（換算された数値）
    Public Bs_kouhi As Boolean                       '公費を使用しているか
    Public Bs_hoken As Boolean                       '保険を使用しているか
    Public Bs_1kouhi As Boolean                       '1番目の公費が使われているか
    Public Bs_2kouhi As Boolean                       '2番目の公費が使われているか
    Public Bs_3kouhi As Boolean                       '3番目の公費が使われているか
    Public Bs_4kouhi As Boolean                            '4番目の公費が使われているか
    Public Ss_bas_add As String                       '薬品の基本単位コード
    Public Ss_co_add As String                     '薬品の換算単位コード
    Public Ls_except As Integer                            '対象外薬剤数
    Public Ls_siharai As Integer                             '算定基礎支払額
    Public Idrug_s_suu As Integer                          '処方されている薬品数
    Public Izai_s_suu As Integer                                '処方されている材料数
    ''' <summary>
    ''' VB bounds are upper indices, so the first index runs 0 to 4 and the second 0 to 5; the six
    ''' codes 0 to 5 listed below therefore fit the second index.
    ''' </summary>
    Public Ls_point(4, 5) As Integer       '3次元目　１患者の番号
    ' ０：保険点数       １：公費点数     ２：総合計点数
    ' ３：保険・記録後計  ４最終計点数   ５：患者負担金額
    ' ２次元目　０：１割算定分       １：１割以外の算定分

    Public Ls_futankin(5) As Integer                    '5/19
    ''' <summary>
    ''' These prescription arrays all end their second index at 79, giving 80 slots numbered 0 to
    ''' 79, and the 同上 comments mark them as sharing one layout by that index.
    ''' </summary>
    Public Ss_zai(18, 79) As String                         '材料の配列
    Public Ls_yakuzairyou(5, 79) As Integer               '薬剤料の配列（同上）
    Public Ls_tyouzairyou(5, 79) As Integer                '調剤料の配列（同上）
    Public Sdrug_s_bunkatu(79) As String                '処方されている頓服分割回数
    Public Ss_drug(13, 79) As String                         '処方されている薬品（コード記入）
    Public Ldrug_s_kosuu(79) As Integer                 '処方されている個数
    Public SIdrug_s_yakka(79) As Single                  '処方されている薬品の薬価
    Public Sdrug_s_Data(4, 79) As String      '処方データ

    ''' <summary>
    ''' Idata, Idata1 and Idata2 filter on END_ID, END_state and EN_co_ID, and zero means no filter
    ''' for that column. SIsuu is the quantity to move, while Ddate and SIregulations are only
    ''' handed on to StockRenewAddDeductInOut. The return value is that call's result, not anything
    ''' computed here. SHflug values other than 1, 2 and 3 leave enterDrs untouched after the first
    ''' call.
    ''' </summary>
    Public Function StockEnterAddDeductInOut(ByRef stock1CON As OleDbConnection, ByVal Idr_ID As Integer, ByVal Ddate As Date, ByVal SHflug As Integer, ByVal SIregulations As Single, ByVal SIsuu As Single, ByVal Idata As Integer, ByVal Idata1 As Integer, ByVal Idata2 As Integer) As Single
        Dim count As Integer
        Dim total, rest, stock, gross As Single
        Dim conds() As String
        Dim whereText As String
        Dim cmd As New OleDbCommand
        ' readers(0) walks the lot rows and readers(1) briefly reads the pack row for a lot whose
        ' END_state is 1.
        Dim readers(1) As OleDbDataReader
        Dim updateCmd As New OleDbCommand
        ReDim conds(2)
        whereText = ""
        ' rest is the quantity still to be placed; mode 1 replaces it and mode 2 may shrink it
        ' before their loops run.
        rest = SIsuu
        ' stock is read further down but is set nowhere else here, so it differs from zero only if
        ' StockRenewAddDeductInOut sets it through its parameter; modes 1 and 2 act on its sign.
        Dim result As Single = StockRenewAddDeductInOut(stock1CON, Idr_ID, Ddate, SHflug, SIregulations, SIsuu, stock)
        cmd.Connection = stock1CON
        updateCmd.Connection = stock1CON
        ' Each condition carries its own leading space, so it can follow " AND" directly or stand
        ' as the first condition.
        If Idata = 0 Then
            conds(2) = ""
        Else
            conds(2) = " END_ID=" & CStr(Idata)
        End If
        If Idata1 = 0 Then
            conds(1) = ""
        Else
            conds(1) = " END_state=" & CStr(Idata1)
        End If
        If Idata2 = 0 Then
            conds(0) = ""
        Else
            conds(0) = " EN_co_ID=" & CStr(Idata2)
        End If
        ' The conditions are joined in the order END_ID, END_state, EN_co_ID; for example Idata=5,
        ' Idata1=0 and Idata2=3 give " END_ID=5 AND EN_co_ID=3", and with all three zero whereText
        ' stays empty.
        If Len(whereText) > 0 And Len(conds(2)) > 0 Then
            whereText = whereText & " AND" & conds(2)
        Else
            whereText &= conds(2)
        End If
        If Len(whereText) > 0 And Len(conds(1)) > 0 Then
            whereText = whereText & " AND" & conds(1)
        Else
            whereText &= conds(1)
        End If
        If Len(whereText) > 0 And Len(conds(0)) > 0 Then
            whereText = whereText & " AND" & conds(0)
        Else
            whereText &= conds(0)
        End If
        ' Mode 1 acts only on a negative stock and deducts the size of that shortfall rather than
        ' SIsuu; for example, stock -7 against rows of 4 and 5 sets the first row to 0 (rest 3)
        ' and the second to 2 (rest 0).
        If SHflug = 1 And 0 > stock Then
            rest = -stock
            If Len(whereText) > 0 Then
                ' The text after the drug ID is appended into the query's own condition, so only
                ' rows that still have some END_gross left are read.
                cmd.CommandText = SqlB.StockEnterSQL("END_ID,END_gross", CStr(Idr_ID) & " AND END_gross>0 AND" & whereText, 1)
            Else
                cmd.CommandText = SqlB.StockEnterSQL("END_ID,END_gross", CStr(Idr_ID) & " AND END_gross>0", 1)
            End If
            readers(0) = cmd.ExecuteReader()
            While readers(0).Read()
                gross = Convert.ToSingle(Usefle.ValCheck(readers(0)("END_gross")))
                ' A row that the remaining amount covers is emptied entirely; otherwise only part
                ' of it is taken, and the whole amount is then placed.
                If rest >= gross Then
                    updateCmd.CommandText = "UPDATE enterDrs SET END_gross=0 WHERE END_ID=" & CStr(readers(0)("END_ID"))
                    count = updateCmd.ExecuteNonQuery()
                    rest -= gross
                Else
                    updateCmd.CommandText = "UPDATE enterDrs SET END_gross=" & CStr(gross - rest) & " WHERE END_ID=" & CStr(readers(0)("END_ID"))
                    count = updateCmd.ExecuteNonQuery()
                    rest = 0
                End If
                ' The loop stops as soon as nothing is left to place, so later rows keep their
                ' END_gross unchanged.
                If rest <= 0 Then
                    Exit While
                End If
            End While
            If Not readers(0).IsClosed Then
                readers(0).Close()
            End If
        ElseIf SHflug = 2 Then
            ' A negative stock shrinks the amount put back; for example, SIsuu 10 with stock -3
            ' leaves rest at 7.
            If 0 > stock Then
                rest += stock
            End If
            If Len(whereText) > 0 Then
                ' An END_ID or EN_co_ID filter selects StockEnterEnDrSQL; a filter on END_state
                ' alone goes through StockEnterSQL.
                If Len(conds(0)) > 0 Or Len(conds(2)) > 0 Then
                    cmd.CommandText = SqlB.StockEnterEnDrSQL("*", CStr(Idr_ID) & " AND" & whereText, 2)
                Else
                    cmd.CommandText = SqlB.StockEnterSQL("*", CStr(Idr_ID) & " AND" & whereText, 2)
                End If
                readers(0) = cmd.ExecuteReader()
                While readers(0).Read()
                    ' END_state 1 marks a lot counted in packs, so its full size is END_number
                    ' times PA_sum_number, for example 3 packs of 100 give 300. If the pack query
                    ' returns no row, total keeps the value it had from the previous lot, or zero
                    ' on the first.
                    If CInt(readers(0)("END_state")) = 1 Then
                        updateCmd.CommandText = SqlB.StockPackSQL("*", CStr(readers(0)("END_pa_ID")), 1)
                        readers(1) = updateCmd.ExecuteReader()
                        While readers(1).Read()
                            total = CSng(readers(0)("END_number")) * CSng(readers(1)("PA_sum_number"))
                        End While
                        If Not readers(1).IsClosed Then
                            readers(1).Close()
                        End If
                    Else
                        total = CSng(readers(0)("END_number"))
                    End If
                    gross = Convert.ToSingle(Usefle.ValCheck(readers(0)("END_gross")))
                    ' Each row is refilled only up to its full size. With total 10, gross 6 and
                    ' rest 7, the row is set to 10 and rest drops to 3. A next row with total 5
                    ' and gross 4 becomes 5, leaving rest 2. A row with total 20 and gross 0 then
                    ' becomes 2, and rest reaches 0.
                    If rest >= total - gross Then
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross=" & CStr(total) & " WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest -= total - gross
                    Else
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross='" & CStr(gross + rest) & "' WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest = 0
                    End If
                    If rest <= 0 Then
                        Exit While
                    End If
                End While
                If Not readers(0).IsClosed Then
                    readers(0).Close()
                End If
            End If
            ' Whatever the filtered pass could not place, or the whole amount when no filter was
            ' given, goes to any row of the drug. Rows already filled in the first pass have a gap
            ' of 0, so they are written back at full size and rest does not change.
            If rest > 0 Then
                cmd.CommandText = SqlB.StockEnterSQL("*", CStr(Idr_ID), 2)
                readers(0) = cmd.ExecuteReader()
                While readers(0).Read()
                    ' Same full-size rule as the filtered pass: pack-counted lots multiply
                    ' END_number by the pack's PA_sum_number.
                    If CInt(readers(0)("END_state")) = 1 Then
                        updateCmd.CommandText = SqlB.StockPackSQL("*", CStr(readers(0)("END_pa_ID")), 1)
                        readers(1) = updateCmd.ExecuteReader()
                        While readers(1).Read()
                            total = CSng(readers(0)("END_number")) * CSng(readers(1)("PA_sum_number"))
                        End While
                        If Not readers(1).IsClosed Then
                            readers(1).Close()
                        End If
                    Else
                        total = CSng(readers(0)("END_number"))
                    End If
                    gross = Convert.ToSingle(Usefle.ValCheck(readers(0)("END_gross")))
                    ' The gap is the row's full size minus its current END_gross, the same
                    ' quantity that gross holds.
                    If rest >= total - Convert.ToSingle(Usefle.ValCheck(readers(0)("END_gross"))) Then
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross=" & CStr(total) & " WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest -= total - gross
                    Else
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross=" & CStr(gross + rest) & " WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest = 0
                    End If
                    If rest <= 0 Then
                        Exit While
                    End If
                End While
                If Not readers(0).IsClosed Then
                    readers(0).Close()
                End If
            End If
        ElseIf SHflug = 3 Then
            ' Mode 3 deducts SIsuu itself whatever the stock is, and a filtered first pass runs
            ' only when at least one filter is set.
            If Len(whereText) > 0 Then
                ' Without an EN_co_ID filter, the query adds the filter text to the drug ID and the
                ' END_gross>0 condition.
                If Len(whereText) > 0 And Len(conds(0)) = 0 Then
                    cmd.CommandText = SqlB.StockEnterSQL("END_ID,END_gross", CStr(Idr_ID) & " AND END_gross>0 AND" & whereText, 1)
                ElseIf Len(whereText) > 0 Then
                    cmd.CommandText = SqlB.StockEnterEnDrSQL("END_ID,END_gross", CStr(Idr_ID) & " AND END_gross>0 AND" & whereText, 1)
                Else
                    cmd.CommandText = SqlB.StockEnterSQL("END_ID,END_gross", CStr(Idr_ID) & " AND END_gross>0 AND" & whereText, 1)
                End If
                readers(0) = cmd.ExecuteReader()
                While readers(0).Read()
                    gross = Convert.ToSingle(Usefle.ValCheck(readers(0)("END_gross")))
                    ' As in mode 1, a covered row is zeroed and a larger row only has the
                    ' remainder taken off.
                    If rest >= gross Then
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross=0 WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest -= gross
                    Else
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross=" & CStr(gross - rest) & " WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest = 0
                    End If
                    If rest <= 0 Then
                        Exit While
                    End If
                End While
                If Not readers(0).IsClosed Then
                    readers(0).Close()
                End If
            End If
            ' Any amount still left is taken from every row of the drug that has END_gross above
            ' zero, in the order the query returns them. Rows emptied in the first pass no longer
            ' qualify, and an amount left after the last row is not recorded anywhere.
            If rest > 0 Then
                cmd.CommandText = SqlB.StockEnterSQL("END_ID,END_gross", CStr(Idr_ID) & " AND END_gross>0", 1)
                readers(0) = cmd.ExecuteReader()
                While readers(0).Read()
                    gross = Convert.ToSingle(Usefle.ValCheck(readers(0)("END_gross")))
                    If rest >= gross Then
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross=0 WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest -= gross
                    Else
                        updateCmd.CommandText = "UPDATE enterDrs SET END_gross=" & CStr(gross - rest) & " WHERE END_ID=" & CStr(readers(0)("END_ID"))
                        count = updateCmd.ExecuteNonQuery()
                        rest = 0
                    End If
                    If rest <= 0 Then
                        Exit While
                    End If
                End While
                If Not readers(0).IsClosed Then
                    readers(0).Close()
                End If
            End If
        End If
        ' Each branch has already closed its readers, so only the two commands are left to release
        ' here.
        If cmd IsNot Nothing Then
            cmd.Dispose()
        End If
        If updateCmd IsNot Nothing Then
            updateCmd.Dispose()
        End If
        ' The value comes from StockRenewAddDeductInOut; the enterDrs updates above do not change
        ' it.
        Return result
    End Function

End Module
