' Loads one dispensing record's fee points, its prescription groups and their drugs, and doctor,
' hospital and department lookups from an OleDb database into variables shared across the
' DBin_outB module, and clears some of those variables again. DataTyouzaiInOut fills the point
' table Ls_point and the kouhi and hoken flags for a record ID. DataSyohouInOut fills the
' per-group Ss_zai slots and the per-drug Ss_drug slots for the same kind of ID, and
' ClearSyohouInOut blanks slots 0 to 79 of those arrays. AcquDHDsDataInOut builds a WHERE clause
' from doctor, hospital and department inputs, loads matching rows through DataDoctInOut,
' DataHospInOut and DataDepaInOut, and returns a match count or hands an open reader back. Each
' function creates its own commands on a connection the caller supplies and never opens or closes
' that connection.
Imports System.Data.OleDb
Partial Module DBin_outB
#Region "処方関連変数,_____処方入力処方月日(人毎)"
    '                                                                     にShospS_name中にスルー)   
#End Region

#Region "処方関連変数,_____診療科内容"
#End Region

#Region "処方関連変数,_____併用調剤記録内容"
#End Region

#Region "処方関連変数,_____処方等による医療費点数内容"
#End Region

#Region "処方記録データを処方テーブルからinout変数へ読込"
    ' A_applic.Show() 前の処を行う関数(複数薬剤)
    ' 指定併用調剤記録IDに従う、医療費データを読み込む
    Function DataTyouzaiInOut(ByRef yr_dtCON As OleDbConnection, Sco_id As String, Bflug As Boolean) As Boolean
        Dim yr_dtCOM As New OleDbCommand                                    'SQLコマンド作成
        Dim dataCMD As New OleDbCommand                                     'SQLコマンド作成
        Dim yr_dtREA As OleDbDataReader                                     'データリーダーの定義
        Dim dataREA As OleDbDataReader                                      'データリーダーの定義
        ' Ire receives the button chosen in the error dialog at the end, which picks abort, retry
        ' or ignore.
        Dim Ire As Short

        ' Runtime errors jump to that dialog instead of propagating, so the caller only sees the
        ' Boolean result.
        On Error GoTo Err_DataTyouzaiInOut
        ' The ID is kept in the shared Scons_s_ID, which also feeds every kouhi and hoken query
        ' below and stays set after return.
        Scons_s_ID = Sco_id
        'データベースオープン
        yr_dtCOM.Connection = yr_dtCON
        yr_dtCOM.CommandText = "SELECT IC_custTelID,HO_medical,CO_consdate," & _
                               "CO_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai," & _
                               "CO_tyouzai,CO_bas_add,CO_add,CO_point," & _
                               "CO_hutan_wari,CO_gengaku,CO_except,CO_bear,CO_data " & _
                               "FROM considerations INNER JOIN hospitals " & _
                               "ON considerations.HO_telID=hospitals.HO_telID WHERE CO_ID=?"
        ' OleDb binds parameters by position to the single ? placeholder, so the name only labels
        ' it; a Nothing ID is sent as an empty string.
        yr_dtCOM.Parameters.AddWithValue("@CO_ID", If(Scons_s_ID, ""))
        yr_dtREA = yr_dtCOM.ExecuteReader()
        ' If several rows match, each pass overwrites the same shared variables, so the last row's
        ' values remain.
        Do While yr_dtREA.Read = True

            ' HO_medical comes from the joined hospitals table and replaces the shared hospital
            ' name only when Bflug is True.
            If Bflug = True Then
                ShospS_name = StrCheck(yr_dtREA.Item("HO_medical"))
            End If
            Scons_s_date = StrCheck(yr_dtREA.Item("CO_consdate"))
            Is_kubun = StrCheck(yr_dtREA.Item("CO_kubun"))
            Ss_kihon = StrCheck(yr_dtREA.Item("CO_basis"))
            Ss_data = StrCheck(yr_dtREA.Item("CO_data"))
            ' Ls_point is indexed (point kind, payer): kind 0 yakuzai, 1 tyouzai, 2 dr_add, 3 cons
            ' or co add, 4 total point; payer column 0 is this record, 1 to 4 are the kouhi slots
            ' and 5 is hoken, as filled below.
            Ls_point(3, 0) = ValCheck(yr_dtREA.Item("CO_cons_add"))
            Ls_point(2, 0) = ValCheck(yr_dtREA.Item("CO_dr_add"))
            Ls_point(0, 0) = ValCheck(yr_dtREA.Item("CO_yakuzai"))
            Ls_point(1, 0) = ValCheck(yr_dtREA.Item("CO_tyouzai"))
            Ls_point(4, 0) = ValCheck(yr_dtREA.Item("CO_point"))
            Ss_bas_add = StrCheck(yr_dtREA.Item("CO_bas_add"))
            Ss_co_add = StrCheck(yr_dtREA.Item("CO_add"))
            Ls_futankin(0) = ValCheck(yr_dtREA.Item("CO_hutan_wari"))
            Ls_except = ValCheck(yr_dtREA.Item("CO_except"))
            Ls_siharai = ValCheck(yr_dtREA.Item("CO_bear"))
            ' dataCMD is reused for all five follow-up queries, and each reader is closed before
            ' the next ExecuteReader on that command.
            dataCMD.Connection = yr_dtCON
            ' <補助>
            Bs_1kouhi = False
            ' The last KouhiSQL argument selects slot 1 to 4, matching the K1_ to K4_ column
            ' prefixes read in each block.
            dataCMD.CommandText = KouhiSQL("*", Scons_s_ID, 2, 1)
            dataREA = dataCMD.ExecuteReader
            Do While dataREA.Read = True
                Bs_1kouhi = True
                Is_kihon_1kou = ValCheck(dataREA.Item("K1_basis"))
                Ls_point(0, 1) = ValCheck(dataREA.Item("K1_yakuzai"))
                Ls_point(1, 1) = ValCheck(dataREA.Item("K1_tyouzai"))
                Ls_point(3, 1) = ValCheck(dataREA.Item("K1_co_add"))
                Ls_point(2, 1) = ValCheck(dataREA.Item("K1_dr_add"))
                Ls_point(4, 1) = ValCheck(dataREA.Item("K1_point"))
            Loop
            If dataREA.IsClosed = False Then
                dataREA.Close()   'データリーダーを閉じる
            End If
            Bs_2kouhi = False
            dataCMD.CommandText = KouhiSQL("*", Scons_s_ID, 2, 2)
            dataREA = dataCMD.ExecuteReader
            Do While dataREA.Read = True
                Bs_2kouhi = True
                Is_kihon_2kou = ValCheck(dataREA.Item("K2_basis"))
                Ls_point(0, 2) = ValCheck(dataREA.Item("K2_yakuzai"))
                Ls_point(1, 2) = ValCheck(dataREA.Item("K2_tyouzai"))
                Ls_point(3, 2) = ValCheck(dataREA.Item("K2_co_add"))
                Ls_point(2, 2) = ValCheck(dataREA.Item("K2_dr_add"))
                Ls_point(4, 2) = ValCheck(dataREA.Item("K2_point"))
            Loop
            If dataREA.IsClosed = False Then
                dataREA.Close()   'データリーダーを閉じる
            End If
            Bs_3kouhi = False
            dataCMD.CommandText = KouhiSQL("*", Scons_s_ID, 2, 3)
            dataREA = dataCMD.ExecuteReader
            Do While dataREA.Read = True
                Bs_3kouhi = True
                Is_kihon_3kou = ValCheck(dataREA.Item("K3_basis"))
                Ls_point(0, 3) = ValCheck(dataREA.Item("K3_yakuzai"))
                Ls_point(1, 3) = ValCheck(dataREA.Item("K3_tyouzai"))
                Ls_point(3, 3) = ValCheck(dataREA.Item("K3_co_add"))
                Ls_point(2, 3) = ValCheck(dataREA.Item("K3_dr_add"))
                Ls_point(4, 3) = ValCheck(dataREA.Item("K3_point"))
            Loop
            If dataREA.IsClosed = False Then
                dataREA.Close()   'データリーダーを閉じる
            End If
            Bs_4kouhi = False
            dataCMD.CommandText = KouhiSQL("*", Scons_s_ID, 2, 4)
            dataREA = dataCMD.ExecuteReader
            Do While dataREA.Read = True
                Bs_4kouhi = True
                Is_kihon_4kou = ValCheck(dataREA.Item("K4_basis"))
                Ls_point(0, 4) = ValCheck(dataREA.Item("K4_yakuzai"))
                Ls_point(1, 4) = ValCheck(dataREA.Item("K4_tyouzai"))
                Ls_point(3, 4) = ValCheck(dataREA.Item("K4_co_add"))
                Ls_point(2, 4) = ValCheck(dataREA.Item("K4_dr_add"))
                Ls_point(4, 4) = ValCheck(dataREA.Item("K4_point"))
            Loop
            If dataREA.IsClosed = False Then
                dataREA.Close()   'データリーダーを閉じる
            End If
            ' Bs_hoken starts False when any kouhi slot was found and True when none was; the
            ' hoken query below can only switch it to True. Example: kouhi 1 found and no hoken
            ' row gives False; no kouhi and no hoken row gives True.
            If Bs_1kouhi Or Bs_2kouhi Or Bs_3kouhi Or Bs_4kouhi = True Then
                Bs_hoken = False
            Else
                Bs_hoken = True
            End If
            ' <保険>
            dataCMD.CommandText = HokenSQL("*", Scons_s_ID, 2)
            dataREA = dataCMD.ExecuteReader
            Do While dataREA.Read = True
                Bs_hoken = True
                ' Hoken values go to payer column 5, with their basis in Is_kihon_5kou.
                Is_kihon_5kou = ValCheck(dataREA.Item("HK_basis"))
                Ls_point(0, 5) = ValCheck(dataREA.Item("HK_yakuzai"))
                Ls_point(1, 5) = ValCheck(dataREA.Item("HK_tyouzai"))
                Ls_point(3, 5) = ValCheck(dataREA.Item("HK_co_add"))
                Ls_point(2, 5) = ValCheck(dataREA.Item("HK_dr_add"))
                Ls_point(4, 5) = ValCheck(dataREA.Item("HK_point"))
            Loop
            If dataREA.IsClosed = False Then
                dataREA.Close()   'データリーダーを閉じる
            End If
            ' Setting the result inside the loop makes it True only when the considerations query
            ' returned a row and a full pass completed.
            DataTyouzaiInOut = True
        Loop
        ' データリーダーを閉じる
        If yr_dtREA.IsClosed = False Then
            yr_dtREA.Close()   'データリーダーを閉じる
        End If

        'データベースクローズ
        If yr_dtCOM IsNot Nothing Then
            yr_dtCOM.Dispose()   'データコマンドを閉じる
        End If
        If dataCMD IsNot Nothing Then
            dataCMD.Dispose()   'データコマンドを閉じる
        End If
        Exit Function

Err_DataTyouzaiInOut:
        ' The dialog shows the error number and its text, and the chosen button decides how
        ' execution continues.
        Ire = MsgBox(Err().Number & " - " & ErrorToString(Err().Number), _
                   MsgBoxStyle.AbortRetryIgnore)

        Select Case Ire
            ' Abort releases readers and commands and leaves the function with its current result,
            ' True only if a row had already been fully processed.
            Case MsgBoxResult.Abort
                If dataREA IsNot Nothing AndAlso dataREA.IsClosed = False Then
                    dataREA.Close()   'データリーダーを閉じる
                End If
                If yr_dtREA IsNot Nothing AndAlso yr_dtREA.IsClosed = False Then
                    yr_dtREA.Close()   'データリーダーを閉じる
                End If
                If yr_dtCOM IsNot Nothing Then
                    yr_dtCOM.Dispose()   'データコマンドを閉じる
                End If
                If dataCMD IsNot Nothing Then
                    dataCMD.Dispose()   'データコマンドを閉じる
                End If
            Case MsgBoxResult.Retry
                ' Retry re-executes the statement that failed, so a persistent error brings the
                ' dialog back each time.
                Resume
            Case MsgBoxResult.Ignore
                ' Ignore continues after the failing statement, so whatever it would have set
                ' stays unchanged.
                Resume Next
        End Select
    End Function

    ' A_applic.Show() 前の処を行う関数(複数薬剤)
    ' 指定併用調剤記録IDに従う、処方データを読み込む
    ' A_ID, A_nオプションは集約処方sub用
    Function DataSyohouInOut(ByRef yr_dsCON As OleDbConnection, Sco_id As String, ByRef I_A_id As Integer, _
                             B_flug As Boolean) As Boolean

        Dim dataCMD As New OleDbCommand                                    'SQLコマンド作成
        Dim dataCMD2 As New OleDbCommand                                   'SQLコマンド作成
        Dim yr_dsREA As OleDbDataReader                                    'データリーダーの定義
        Dim drugREA As OleDbDataReader                                     'データリーダーの定義
        ' Iarai holds the numeric first character of the previous drug's DR_data across all groups
        ' of one call; it starts at 0, so the first drug of each call always advances I_A_id.
        Dim Iarai As Integer                                               ' 直前処方ID

        Try
            ' Both counters are shared and reset here, so each call refills slots from 0 and
            ' leaves them equal to the number of groups and drugs read.
            Izai_s_suu = 0
            Idrug_s_suu = 0

            'データベースオープン
            dataCMD.Connection = yr_dsCON
            ' Each returned row becomes one zai slot, numbered in reader order.
            dataCMD.CommandText = ConsRegiSQL("*", Sco_id, 1)
            yr_dsREA = dataCMD.ExecuteReader
            Do While yr_dsREA.Read = True
                ' The column index of Ss_zai is the zai slot; row 0 stores the slot's own number
                ' and row 1 is not written here.
                Ss_zai(0, Izai_s_suu) = Izai_s_suu
                Ss_zai(2, Izai_s_suu) = ValCheck(yr_dsREA.Item("CR_dhdID"))
                Ss_zai(3, Izai_s_suu) = StrCheck(yr_dsREA.Item("CR_presdate"))
                Ss_zai(4, Izai_s_suu) = StrCheck(yr_dsREA.Item("CR_consdate"))
                ' The "#######" format has no zero placeholder, so 0 days becomes an empty string
                ' while 14 becomes "14".
                Ss_zai(5, Izai_s_suu) = Format(ValCheck(yr_dsREA.Item("CR_duringday")), "#######")
                Ss_zai(6, Izai_s_suu) = StrCheck(yr_dsREA.Item("CR_kata"))
                Ss_zai(7, Izai_s_suu) = StrCheck(yr_dsREA.Item("CR_nomikata"))
                Ss_zai(8, Izai_s_suu) = Format(ValCheck(yr_dsREA.Item("CR_kaisuu")), "#######")
                Ss_zai(9, Izai_s_suu) = StrCheck(yr_dsREA.Item("CR_add"))
                If B_flug = True Then
                    ' CR_C_kubun is split into its first character, second character and
                    ' characters 3 and 4, so "1203" gives "1", "2" and "03"; these rows are only
                    ' refreshed when B_flug is True.
                    Ss_zai(10, Izai_s_suu) = Mid(StrCheck(yr_dsREA.Item("CR_C_kubun")), 1, 1)
                    Ss_zai(11, Izai_s_suu) = Mid(StrCheck(yr_dsREA.Item("CR_C_kubun")), 2, 1)
                    Ss_zai(12, Izai_s_suu) = Mid(StrCheck(yr_dsREA.Item("CR_C_kubun")), 3, 2)
                End If
                Sdrug_s_bunkatu(Izai_s_suu) = StrCheck(yr_dsREA.Item("CR_bunkatu"))
                ' Row 0 of both charge arrays holds the base charges; rows 1 to 3 come from
                ' AcquKouhiPointInsu for kouhi 1 to 3, with second argument 2 for the tyouzai
                ' array and 1 for the yakuzai array.
                Ls_tyouzairyou(0, Izai_s_suu) = ValCheck(yr_dsREA.Item("CR_C_charge"))
                Ls_yakuzairyou(0, Izai_s_suu) = ValCheck(yr_dsREA.Item("CR_D_charge"))
                Ls_tyouzairyou(1, Izai_s_suu) = AcquKouhiPointInsu(StrCheck(yr_dsREA.Item("CR_kouhi1")), 2)
                Ls_yakuzairyou(1, Izai_s_suu) = AcquKouhiPointInsu(StrCheck(yr_dsREA.Item("CR_kouhi1")), 1)
                Ls_tyouzairyou(2, Izai_s_suu) = AcquKouhiPointInsu(StrCheck(yr_dsREA.Item("CR_kouhi2")), 2)
                Ls_yakuzairyou(2, Izai_s_suu) = AcquKouhiPointInsu(StrCheck(yr_dsREA.Item("CR_kouhi2")), 1)
                Ls_tyouzairyou(3, Izai_s_suu) = AcquKouhiPointInsu(StrCheck(yr_dsREA.Item("CR_kouhi3")), 2)
                Ls_yakuzairyou(3, Izai_s_suu) = AcquKouhiPointInsu(StrCheck(yr_dsREA.Item("CR_kouhi3")), 1)
                dataCMD2.Connection = yr_dsCON
                ' Drugs are fetched per group by that group's CR_ID through a second command while
                ' the group reader is still open.
                dataCMD2.CommandText = DrugRegiSQL("*", CStr(yr_dsREA.Item("CR_ID")), 1)
                drugREA = dataCMD2.ExecuteReader
                Do While drugREA.Read = True
                    ' Row 0 links each drug to its zai slot, so drugs of slot 2 carry 2 here.
                    Ss_drug(0, Idrug_s_suu) = Izai_s_suu
                    Ss_drug(1, Idrug_s_suu) = CStr(drugREA.Item("D_ID"))
                    ' The 0 placeholder keeps zero as "0", and decimals appear only when present:
                    ' 1.5 gives "1.5", 2 gives "2".
                    Ss_drug(2, Idrug_s_suu) = Format(ValCheck(drugREA.Item("DR_kosuu")), "#########0.####")
                    Ss_drug(4, Idrug_s_suu) = StrCheck(drugREA.Item("DR_futan"))
                    ' I_A_id is passed by reference, so the serial continues across calls. It
                    ' advances when the previous drug's DR_data began with 0 (or a non-digit,
                    ' which Val reads as 0) or this drug's begins with "0". Example, first
                    ' characters 1, 2, 0, 3 with I_A_id starting at 0: serials 1, 1, 2, 3.
                    If Iarai = 0 Or Left(CStr(drugREA.Item("DR_data")), 1) = "0" Then
                        I_A_id = I_A_id + 1
                    End If
                    Iarai = Val(Left(CStr(drugREA.Item("DR_data")), 1))
                    Ss_drug(5, Idrug_s_suu) = Format(I_A_id, "") '通し番号.2008.12.17
                    Ss_drug(8, Idrug_s_suu) = StrCheck(drugREA.Item("DR_data"))
                    Ss_drug(11, Idrug_s_suu) = StrCheck(drugREA.Item("DR_asa"))
                    Ss_drug(12, Idrug_s_suu) = StrCheck(drugREA.Item("DR_syohou"))
                    Idrug_s_suu = Idrug_s_suu + 1
                Loop
                If drugREA.IsClosed = False Then
                    drugREA.Close()   'データリーダーを閉じる
                End If
                Izai_s_suu = Izai_s_suu + 1
            Loop
            ' データリーダーを閉じる
            If yr_dsREA.IsClosed = False Then
                yr_dsREA.Close()   'データリーダーを閉じる
            End If

            ' Reached only without an exception; the empty Catch makes any error return False with
            ' no message, after Finally releases readers and commands.
            DataSyohouInOut = True
        Catch ex As Exception
        Finally
            'データベースクローズ
            If drugREA IsNot Nothing AndAlso drugREA.IsClosed = False Then
                drugREA.Close()   'データリーダーを閉じる
            End If
            If yr_dsREA IsNot Nothing AndAlso yr_dsREA.IsClosed = False Then
                yr_dsREA.Close()   'データリーダーを閉じる
            End If
            If dataCMD IsNot Nothing Then
                dataCMD.Dispose()   'データコマンドを閉じる
            End If
            If dataCMD2 IsNot Nothing Then
                dataCMD2.Dispose()   'データコマンドを閉じる
            End If
        End Try

    End Function

    ' ClearSyohouInOut() 前の処を行う関数
    ' inout変数内容を全て消去する
    ' Step 8(2)
    Sub ClearSyohouInOut()
        Dim i_step, i_step2 As Integer                                      'ステップ数格納
        'ClearZaiInOut()の後*******
        For i_step = 0 To 79
            ' Ss_zai and Ss_drug are cleared across every row of their first dimension via UBound,
            ' while the other arrays use fixed row ranges 0 to 4 and 0 to 5 tied to how they are
            ' declared.
            For i_step2 = 0 To UBound(Ss_zai, 1) 'Part.2008.12.21
                Ss_zai(i_step2, i_step) = ""
            Next
            For i_step2 = 0 To UBound(Ss_drug, 1)
                Ss_drug(i_step2, i_step) = ""
            Next
            Sdrug_s_bunkatu(i_step) = ""
            ' Assigning Nothing sets each element to its type's default, such as 0 for numbers.
            Ldrug_s_kosuu(i_step) = Nothing
            SIdrug_s_yakka(i_step) = Nothing
            For i_step2 = 0 To 4
                Sdrug_s_Data(i_step2, i_step) = ""
            Next
            For i_step2 = 0 To 5
                Ls_yakuzairyou(i_step2, i_step) = Nothing 'Part.2008.09.05
                Ls_tyouzairyou(i_step2, i_step) = Nothing 'Part.2008.09.05
            Next
        Next
    End Sub

    ' ManChangeButtn_Click()の処
    ' ブロックIDにより、医師、病院、診療科、DHD情報を読み込む
    ' A_applic.Enable = True 前で行う
    Function AcquDHDsDataInOut(ByRef yr_addioCON As OleDbConnection, ByRef dhdREA As OleDbDataReader, _
                               ByRef Ldhd As Integer, Bflug As Boolean, _
                               Sdoct As String, Shosp As String, Sdepa As String, _
                               Imode As Integer, Imode2 As Integer, Iflug As Integer) As Integer
        Dim addioCMD As New OleDbCommand                                  'SQLコマンド作成   
        Dim adtable, adSQLS As String                                     'テーブル名一覧
        Dim Ssele(3) As String                                            'WHERE条件
        Dim SdataSQL As String                                            'SQL条件
        Dim yr_addioREA As OleDbDataReader                                'データリーダーの定義

        adtable = ""
        adSQLS = ""
        SdataSQL = ""
        ' Stays 0 when no criteria are built, or when an exception occurs before any row is
        ' counted.
        AcquDHDsDataInOut = 0

        Try
            addioCMD.Connection = yr_addioCON
            adtable = "doctors,hospitals,departments,DHDs"
            ' These join conditions link doctors, hospitals and departments to DHDs through their
            ' kID columns.
            adSQLS = "DO_kID=DO_doctID AND HO_kID=HO_telID AND DE_kID=DE_ID "
            ' Iflug 2 selects by DHD_ID alone and ignores the three text inputs; Ssele(0) to
            ' Ssele(2) stay empty, so Imode 1 to 3 then query nothing.
            If Iflug = 2 Then
                Ssele(3) = " DO_kID=DO_doctID AND HO_kID=HO_telID AND DE_kID=DE_ID AND DHD_ID =" & Ldhd
            Else
                ' Iflug 0 matches doctor, hospital and department by name, Iflug 1 by doctor ID,
                ' hospital tel ID and numeric department ID; single quotes are doubled so a name
                ' containing ' stays inside its literal.
                If Iflug = 0 Then 'A_doctS_name.Text内容がある時や、B_doctS.Textがある時(他処にてA_改医師名=B
                    Ssele(0) = " DO_name ='" & Replace(Sdoct, "'", "''") & "'" 'A_doctS_name.Text
                ElseIf Iflug = 1 Then
                    Ssele(0) = " DO_doctID ='" & Replace(Sdoct, "'", "''") & "'" 'A_doctS_name.Text
                End If
                If Iflug = 0 Then
                    Ssele(1) = " HO_medical ='" & Replace(Shosp, "'", "''") & "'" 'A_hospsS_name.Text
                ElseIf Iflug = 1 Then
                    Ssele(1) = " HO_telID ='" & Replace(Shosp, "'", "''") & "'" 'A_hospsS_name.Text
                End If
                If Iflug = 0 Then
                    Ssele(2) = " DE_name ='" & Replace(Sdepa, "'", "''") & "'" 'A_depaS_name.Text
                ElseIf Iflug = 1 Then
                    ' Val turns the department text into a number, so non-numeric text becomes 0.
                    Ssele(2) = " DE_ID =" & Val(Sdepa) 'A_depaS_name.Text
                End If
                ' Only non-empty inputs are ANDed, except that Imode2 = 1 joins all three
                ' fragments even if some are empty. Example: Iflug 1, Sdoct "D1", Shosp "", Sdepa
                ' "5" gives " DO_doctID ='D1' AND  DE_ID =5". With all three empty and Imode2 not
                ' 1, Ssele(3) stays empty.
                If Len(Sdoct) > 0 And Len(Shosp) > 0 And Len(Sdepa) > 0 Or Imode2 = 1 Then
                    Ssele(3) = Ssele(0) & " AND " & Ssele(1) & " AND " & Ssele(2)
                ElseIf Len(Sdoct) > 0 And Len(Shosp) > 0 And Len(Sdepa) <= 0 Then
                    Ssele(3) = Ssele(0) & " AND " & Ssele(1)
                ElseIf Len(Sdoct) > 0 And Len(Shosp) = 0 And Len(Sdepa) > 0 Then
                    Ssele(3) = Ssele(0) & " AND " & Ssele(2)
                ElseIf Len(Sdoct) = 0 And Len(Shosp) > 0 And Len(Sdepa) > 0 Then
                    Ssele(3) = Ssele(1) & " AND " & Ssele(2)
                ElseIf Len(Sdoct) > 0 And Len(Shosp) = 0 And Len(Sdepa) <= 0 Then
                    Ssele(3) = Ssele(0)
                ElseIf Len(Sdoct) = 0 And Len(Shosp) > 0 And Len(Sdepa) <= 0 Then
                    Ssele(3) = Ssele(1)
                ElseIf Len(Sdoct) = 0 And Len(Shosp) = 0 And Len(Sdepa) > 0 Then
                    Ssele(3) = Ssele(2)
                End If
            End If

            ' With Bflug False, DHD rows whose DHD_flugs is 1 are excluded, and this condition
            ' stands alone when no other criteria exist.
            If Bflug = False Then
                If Len(Ssele(3)) > 0 Then
                    Ssele(3) = "DHD_flugs<>1 AND " & Ssele(3)
                Else
                    Ssele(3) = "DHD_flugs<>1"
                End If
            End If

            'データベースオープン
            Select Case Imode 'wベース時の処を記述する様。
                ' Imode 1 to 3 load only the doctor, hospital or department matching its own
                ' fragment, calling the matching loader once per row returned; Imode 4 runs the
                ' full join and loads all three per row.
                Case 1
                    ' The length test skips the query when no criterion exists for that table, as
                    ' under Iflug 2.
                    If Len(Ssele(0)) > 0 Then
                        addioCMD.CommandText = DoctSQL("*", Ssele(0), 3)
                        yr_addioREA = addioCMD.ExecuteReader
                        Do While yr_addioREA.Read = True
                            DataDoctInOut(yr_addioREA)
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                    End If
                Case 2
                    If Len(Ssele(1)) > 0 Then
                        addioCMD.CommandText = HospSQL("*", Ssele(1), 3)
                        yr_addioREA = addioCMD.ExecuteReader
                        Do While yr_addioREA.Read = True
                            DataHospInOut(yr_addioREA)
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                    End If
                Case 3
                    If Len(Ssele(2)) > 0 Then
                        addioCMD.CommandText = DepaSQL("*", Ssele(2), 3)
                        yr_addioREA = addioCMD.ExecuteReader
                        Do While yr_addioREA.Read = True
                            DataDepaInOut(yr_addioREA)
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                    End If
                Case 4
                    If Len(Ssele(3)) > 0 Then
                        ' adSQLS is prepended so the four tables are always joined.
                        addioCMD.CommandText = "SELECT * FROM " & adtable & " WHERE " & adSQLS & "AND " & Ssele(3)
                        yr_addioREA = addioCMD.ExecuteReader
                        Do While yr_addioREA.Read = True
                            '医師表示
                            DataDoctInOut(yr_addioREA)
                            '病院表示(
                            DataHospInOut(yr_addioREA)
                            '診療科（部署
                            DataDepaInOut(yr_addioREA)
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                    End If
                Case Else
            End Select

            ' adSQLS is always set above, so SdataSQL exists whenever Ssele(3) is non-empty.
            If Len(adSQLS) > 0 And Len(Ssele(3)) > 0 Then
                SdataSQL = adSQLS & "AND " & Ssele(3)
            End If

            If Len(SdataSQL) > 0 Then
                Select Case Imode2 'ベース時の処を記述する様。
                    ' Imode2 1 counts matching DHD rows and leaves Ldhd, passed by reference,
                    ' holding the last DHD_ID read; two matches return 2 with the second row's ID.
                    Case 1
                        addioCMD.CommandText = "SELECT DHD_ID FROM " & adtable & " WHERE " & SdataSQL
                        yr_addioREA = addioCMD.ExecuteReader 'オーエルリーダー開く
                        Do While yr_addioREA.Read = True
                            AcquDHDsDataInOut = AcquDHDsDataInOut + 1 '番号=番号+1
                            Ldhd = CInt(yr_addioREA.Item("DHD_ID"))
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                    ' Cases 2 to 4 first count the distinct doctors, hospitals or departments,
                    ' then rerun the same query into dhdREA, which is left open for the caller to
                    ' read and close; the returned count tells the caller how many rows to expect.
                    Case 2   'AS　医師
                        addioCMD.CommandText = "SELECT DISTINCT DO_doctID,DO_name,DO_furigana,DO_flugs," & _
                                              "DO_reserve FROM " & adtable & " WHERE " & SdataSQL & " ORDER BY DO_furigana ASC"
                        yr_addioREA = addioCMD.ExecuteReader
                        Do While yr_addioREA.Read = True '2008.11.15改
                            AcquDHDsDataInOut = AcquDHDsDataInOut + 1
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                        ' データリーダーにデータを読み込む(重複をしないで条件にあうコードの検索)
                        dhdREA = addioCMD.ExecuteReader   'オーエルリーダー開く
                    Case 3
                        addioCMD.CommandText = "SELECT DISTINCT HO_telID,HO_medical,HO_furigana,HO_address," & _
                                               "HO_ken,HO_tensuu,HO_code,HO_division,HO_flugs,HO_reserve FROM " & adtable & _
                                               " WHERE " & SdataSQL & " ORDER BY HO_furigana ASC"
                        yr_addioREA = addioCMD.ExecuteReader
                        Do While yr_addioREA.Read = True
                            AcquDHDsDataInOut = AcquDHDsDataInOut + 1
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                        ' データリーダーにデータを読み込む(重複をしないで条件にあうコードの検索)
                        dhdREA = addioCMD.ExecuteReader   'オーエルリーダー開く
                    Case 4
                        addioCMD.CommandText = "SELECT DISTINCT DE_ID,DE_name,DE_furigana," & _
                                               "DE_reserve FROM " & adtable & _
                                               " WHERE " & SdataSQL & " ORDER BY DE_ID ASC"
                        yr_addioREA = addioCMD.ExecuteReader
                        Do While yr_addioREA.Read = True
                            AcquDHDsDataInOut = AcquDHDsDataInOut + 1
                        Loop
                        If yr_addioREA.IsClosed = False Then
                            yr_addioREA.Close()
                        End If
                        ' データリーダーにデータを読み込む(重複をしないで条件にあうコードの検索)
                        dhdREA = addioCMD.ExecuteReader
                End Select
            End If
        Catch ex As Exception
            ' On error the message is shown and the function returns whatever count was reached.
            MsgBox(ex.Message)
        Finally
            'データベースクローズ
            If yr_addioREA IsNot Nothing AndAlso yr_addioREA.IsClosed = False Then
                yr_addioREA.Close()
            End If
            If addioCMD IsNot Nothing Then
                addioCMD.Dispose()
            End If
        End Try

    End Function

    ' 診療科コードを、空白にする
    ' DataVaceset()のCdepaid_reset()ub内と
    ' chack_code_reset()ub内と
    ' DataAmend()の関数内＆sub内
    Sub ClearDepaInOut()
        ' Nothing resets the department ID to its type's default, while the name fields become
        ' empty strings.
        IdepaS_ID = Nothing
        SdepaS_name = ""
        SdepaS_furigana = ""
    End Sub

    '医師変数を空白にする。
    Sub ClearDoctInOut()
        ' Unlike the department clear, the doctor ID is reset to an empty string along with name
        ' and furigana.
        SdoctS_ID = ""
        SdoctS_name = ""
        SdoctS_furigana = ""
    End Sub
#End Region
End Module
