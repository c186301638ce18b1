' Loads a patient's medication-history (薬歴) data into one of ten tabs of the form and sets which
' buttons and controls can be used. DATA_YOMI picks the first free tab. FU_DATA_YOMIKOMI fills row
' 1 of the shared Scust_data array for that tab, either from the current prescription in InsuDataB
' or from the database through DBin_outB; FU_DB_YOMIKOMI then overlays any saved yakurekis row,
' and DRUG_YOMIKOMI loads the per-tab drug arrays. DATA_YOMI then copies row 1 to row 0, picks a
' screen mode with ENABLED_Control_Y and records that mode in Ienabled. REKI_ControleLoad builds
' the tab labels and entry controls by cloning design-time templates, and ClearBox empties those
' controls.
Imports System.Data.OleDb 'System.Data.OleDbのOleDb
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form
#Region "DATA_YOMIKOMI"
    ''' <summary>
    ''' Fills row 1 of Scust_data for tab Ino, slot by slot, with Sid stored in slot 0. Iflug 1
    ''' takes patient and bill values from the current prescription InsuDataB.IpresNo; any other
    ''' flag reads them through DBin_outB on yr_fdyoCON. Returns False when every step finishes, and
    ''' True as soon as any step raises an error, including an exception rethrown by FU_DB_YOMIKOMI;
    ''' DATA_YOMI then clears the tab with ALL_RESET.
    ''' </summary>
    Private Function FU_DATA_YOMIKOMI(ByRef yr_fdyoCON As OleDbConnection, ByRef dr_fdyoCON As OleDbConnection, ByRef re_fdyoCON As OleDbConnection, ByRef Ino As Integer, ByVal Sid As String, ByVal Iflug As Integer) As Boolean
        ' Any error jumps to L1, so a partly filled tab is reported to the caller as a failure
        ' rather than thrown.
        On Error GoTo L1
        Scust_data(1, Ino, 0) = Sid         '薬歴ID
        If Iflug = 1 Then
            Scust_data(1, Ino, 31) = InsuDataB.Scust_pres_tel(InsuDataB.IpresNo)    '電話ID
            Scust_data(1, Ino, 1) = InsuDataB.Scust_pres_name(InsuDataB.IpresNo)    '氏名
            Scust_data(1, Ino, 26) = InsuDataB.Scust_pres_furigana(InsuDataB.IpresNo)    'ふりがな
            Scust_data(1, Ino, 27) = InsuDataB.Scust_pres_birth(InsuDataB.IpresNo)    '生年月日
            ' Slot 2 starts as one entry of Spres_zai. When drug rows are loaded further down, it
            ' is replaced by column 2 of the first drug row.
            Scust_data(1, Ino, 2) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 3, InsuDataB.Izai_array_suu(InsuDataB.IpresNo))    '薬品
            Scust_data(1, Ino, 3) = InsuDataB.Scons_pres_date(InsuDataB.IpresNo)    '調剤日付
            Scust_data(1, Ino, 4) = InsuDataB.Shosp_pres_name(InsuDataB.IpresNo)    '医療機関
            Scust_data(1, Ino, 5) = InsuDataB.Scust_insu_kind(InsuDataB.IpresNo) & "," & InsuDataB.Scust_pres_kind(InsuDataB.IpresNo) '保険,公費
            Scust_data(1, Ino, 6) = CStr(InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo))             '負担額
            Scust_data(1, Ino, 7) = CStr(InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0))             'ポイント額
            Scust_data(1, Ino, 8) = CStr(InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0))             '負担額
            ' For Iflug 1 the consultation fee comes from the main form's text box; the database
            ' branch takes it from DBin_outB.Ls_siharai instead.
            Scust_data(1, Ino, 9) = mainF.considerationT8.Text      '相談料
            Scust_data(1, Ino, 10) = InsuDataB.Spres_co_add(InsuDataB.IpresNo)       '通信付加記号
            Scust_data(1, Ino, 28) = InsuDataB.Spres_bas_add(InsuDataB.IpresNo)     '基本記号
        Else
            ' Slot 31 is set from ScustY_ID first. A saved yakurekis row read by FU_DB_YOMIKOMI
            ' overwrites it with YA_custTelID.
            Scust_data(1, Ino, 31) = ScustY_ID          '電話ID
            ' Clears the shared DBin_outB customer and hospital fields before the reads that fill
            ' them.
            DBin_outB.ClearCustInOut(3)
            DBin_outB.ClearHospInOut()
            DBin_outB.DataCustInOut(yr_fdyoCON, ScustY_ID, "", Now, 2)    'お客様DBのデータ読込
            ' The dispensing record is looked up with Sid cut at "_" by Usefle.LeftStrS, not with
            ' the whole Sid.
            DBin_outB.DataTyouzaiInOut(yr_fdyoCON, Usefle.LeftStrS(Sid, "_"), True)              '処方箋IDのデータ取得
            Scust_data(1, Ino, 1) = DBin_outB.ScustS_name      '氏名
            Scust_data(1, Ino, 26) = DBin_outB.ScustS_furigana      'ふりがな
            Scust_data(1, Ino, 27) = DBin_outB.ScustS_birth      '生年月日
            Scust_data(1, Ino, 3) = DBin_outB.Scons_s_date      '受付年月日
            Scust_data(1, Ino, 4) = DBin_outB.ShospS_name      '医療機関
            ' When no insurance kind is stored, DX_BasB.KindInsuChackDX derives one from the
            ' insurance number and the two public-funding numbers. Either way the result is joined
            ' to ScustS_kind with a comma, as in the Iflug 1 branch.
            If Len(DBin_outB.ScustI_kind) > 0 Then
                Scust_data(1, Ino, 5) = DBin_outB.ScustI_kind & "," & DBin_outB.ScustS_kind '保険、公費
            Else
                Scust_data(1, Ino, 5) = DX_BasB.KindInsuChackDX(DBin_outB.SinsuS_no, DBin_outB.SpubS1_No, DBin_outB.SpubS2_No) & "," & DBin_outB.ScustS_kind '保険、公費
            End If
            ' Format with an empty pattern gives the general text form of the value.
            Scust_data(1, Ino, 6) = Format(DBin_outB.IinsuS_futan, "") '負担額
            Scust_data(1, Ino, 7) = CStr(DBin_outB.Ls_point(4, 0)) 'ポイント額
            Scust_data(1, Ino, 8) = CStr(DBin_outB.Ls_futankin(0)) '負担額
            Scust_data(1, Ino, 9) = Format(DBin_outB.Ls_siharai, "") '相談料
            Scust_data(1, Ino, 10) = DBin_outB.Ss_co_add      '通信付加記号
            Scust_data(1, Ino, 28) = DBin_outB.Ss_bas_add      '基本記号
            ' The DBin_outB fields are cleared again once they have been copied into Scust_data.
            DBin_outB.ClearCustInOut(2)
            DBin_outB.ClearTyouzaiInOut()
        End If
        ' False means no saved row exists, so the tab gets defaults and slot 37 is marked New. A
        ' found row is marked Record; DATA_YOMI uses this mark to choose the screen mode.
        If FU_DB_YOMIKOMI(re_fdyoCON, Ino) = False Then
            ' Defaults for slots 11-19, 33, 35 and 36 are set only for Iflug 1; other flags leave
            ' those slots untouched. The values equal the first items of yakuCO(0)-(8) and
            ' yakuCO(9)-(10) as built in REKI_ControleLoad, except slot 13.
            If Iflug = 1 Then
                Scust_data(1, Ino, 11) = "良好"
                Scust_data(1, Ino, 12) = "無"
                ' Slot 13 becomes 有 when the 3rd or 4th character of Scust_pres_data is "1". For
                ' example, "0010" gives 有 and "0000" gives 無. Mid returns an empty string when the
                ' text is shorter, and that counts as not "1".
                If Mid(InsuDataB.Scust_pres_data(InsuDataB.IpresNo), 3, 1) = "1" Or Mid(InsuDataB.Scust_pres_data(InsuDataB.IpresNo), 4, 1) = "1" Then
                    Scust_data(1, Ino, 13) = "有"
                Else
                    Scust_data(1, Ino, 13) = "無"
                End If
                Scust_data(1, Ino, 14) = "無"
                Scust_data(1, Ino, 15) = "無"
                Scust_data(1, Ino, 16) = "無"
                Scust_data(1, Ino, 17) = "無"
                Scust_data(1, Ino, 18) = ""
                Scust_data(1, Ino, 19) = ""
                Scust_data(1, Ino, 35) = "希望"
                Scust_data(1, Ino, 36) = "無"
                Scust_data(1, Ino, 33) = "調剤"
            End If
            ' The free-text slots 20-24, 29 and 30 are always emptied for a new record, whatever
            ' the flag.
            Scust_data(1, Ino, 20) = ""
            Scust_data(1, Ino, 21) = ""
            Scust_data(1, Ino, 22) = ""
            Scust_data(1, Ino, 23) = ""
            Scust_data(1, Ino, 24) = ""
            Scust_data(1, Ino, 29) = ""
            Scust_data(1, Ino, 30) = ""
            Scust_data(1, Ino, 37) = "New"
        Else
            Scust_data(1, Ino, 37) = "Record"
        End If
        ' This runs after the database read, so a pharmacist name stored in YA_yakuzaisi is kept.
        ' The combo's current text fills slot 25 only when the slot is empty and
        ' IniB.Breki_electron is False.
        If IniB.Breki_electron = False And Len(Scust_data(1, Ino, 25)) < 1 Then Scust_data(1, Ino, 25) = yakuzaisiCO.Text
        ' Flags 1 and 2 load drugs into the arrays owned by tab Ino (Szai_data_0 to Szai_data_9).
        ' An Ino outside 0-9 matches no case and loads nothing.
        If Iflug = 1 Or Iflug = 2 Then
            Select Case Ino
                Case 0
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_0, Sdrug_data_0, Sid, Iflug)
                    ' GetUpperBound(0) is -1 when no drug row was loaded, and in that case slot 2
                    ' keeps its earlier value.
                    If Szai_data_0.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_0(0, 2)
                    End If
                Case 1
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_1, Sdrug_data_1, Sid, Iflug)
                    If Szai_data_1.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_1(0, 2)
                    End If
                Case 2
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_2, Sdrug_data_2, Sid, Iflug)
                    If Szai_data_2.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_2(0, 2)
                    End If
                Case 3
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_3, Sdrug_data_3, Sid, Iflug)
                    If Szai_data_3.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_3(0, 2)
                    End If
                Case 4
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_4, Sdrug_data_4, Sid, Iflug)
                    If Szai_data_4.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_4(0, 2)
                    End If
                Case 5
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_5, Sdrug_data_5, Sid, Iflug)
                    If Szai_data_5.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_5(0, 2)
                    End If
                Case 6
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_6, Sdrug_data_6, Sid, Iflug)
                    If Szai_data_6.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_6(0, 2)
                    End If
                Case 7
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_7, Sdrug_data_7, Sid, Iflug)
                    If Szai_data_7.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_7(0, 2)
                    End If
                Case 8
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_8, Sdrug_data_8, Sid, Iflug)
                    If Szai_data_8.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_8(0, 2)
                    End If
                Case 9
                    DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_9, Sdrug_data_9, Sid, Iflug)
                    If Szai_data_9.GetUpperBound(0) > -1 Then
                        Scust_data(1, Ino, 2) = Szai_data_9(0, 2)
                    End If
            End Select
        ElseIf Iflug = 3 Then
            ' Flag 3 fills the separate pair Szai_data_10 and Sdrug_data_10 and leaves slot 2 and
            ' every tab's drug arrays unchanged.
            DRUG_YOMIKOMI(yr_fdyoCON, dr_fdyoCON, Szai_data_10, Sdrug_data_10, Sid, Iflug)
        End If
' Normal exit: the function value was never set, so the function returns False.
L0:     Exit Function
' Error exit: True tells DATA_YOMI that the load failed.
L1:     Return True
    End Function
    ''' <summary>
    ''' Reads the yakurekis row whose YA_ID equals slot 0 of tab Ino into slots 11-25 and 29-36.
    ''' Returns True when at least one row was read. No row returns False, and the caller then
    ''' treats the tab as a new record. An error is passed on to the caller.
    ''' </summary>
    Private Function FU_DB_YOMIKOMI(ByRef re_fdyCON As OleDbConnection, ByRef Ino As Integer) As Boolean
        ' Errors go to L0, which closes the reader and disposes the command before rethrowing, so
        ' the caller's handler sees the original exception.
        On Error GoTo L0
        Dim DereCMD As New OleDbCommand
        Dim DerePRM As OleDbParameter
        Dim dereread As OleDbDataReader
        Dim Serch_Column As String
        'DB COMANDの作成
        DereCMD.Connection = re_fdyCON
        ' OleDb binds parameters by position, so the "?" placeholder takes the single parameter
        ' added below; the parameter's name is not matched.
        Serch_Column = "YA_ID=?"
        DereCMD.CommandText = "SELECT * FROM yakurekis WHERE " & Serch_Column
        DerePRM = DereCMD.Parameters.Add("@YA_ID", OleDbType.VarWChar)
        ' A Nothing in slot 0 is sent as an empty string and compared like any other ID.
        DerePRM.Value = If(Scust_data(1, Ino, 0), "")
        dereread = DereCMD.ExecuteReader()
        If dereread.HasRows Then '読み込めたら
            ' Each matching row is copied in turn, so when several rows share the YA_ID, the last
            ' row read wins.
            While dereread.Read
                Scust_data(1, Ino, 11) = Usefle.StrCheck(dereread("YA_hukuzyou"))    'YA_hukuzyou		boolean
                Scust_data(1, Ino, 12) = Usefle.StrCheck(dereread("YA_hukutai"))    'YA_hukutai		boolean
                Scust_data(1, Ino, 13) = Usefle.StrCheck(dereread("YA_heiyou"))     'YA_heiyou		boolean
                Scust_data(1, Ino, 14) = Usefle.StrCheck(dereread("YA_gappei"))     'YA_gappei		boolean
                Scust_data(1, Ino, 15) = Usefle.StrCheck(dereread("YA_taka"))       'YA_taka			boolean
                Scust_data(1, Ino, 16) = Usefle.StrCheck(dereread("YA_hukusayou"))  'YA_hukusayou		boolean
                Scust_data(1, Ino, 17) = Usefle.StrCheck(dereread("YA_syoku"))      'YA_syoku		boolean
                Scust_data(1, Ino, 18) = Usefle.StrCheck(dereread("YA_hukuhou"))    'YA_hukuhou		boolean
                Scust_data(1, Ino, 19) = Usefle.StrCheck(dereread("YA_hokan"))      'YA_hokan		boolean
                Scust_data(1, Ino, 20) = Usefle.StrCheck(dereread("YA_zyouhou"))     'YA_zyouhou		boolean
                Scust_data(1, Ino, 21) = Usefle.StrCheck(dereread("YA_gikou"))      'YA_gikou		boolean
                Scust_data(1, Ino, 22) = Usefle.StrCheck(dereread("YA_sougo"))      'YA_sougo		boolean
                Scust_data(1, Ino, 23) = Usefle.StrCheck(dereread("YA_tyuui"))      'YA_tyuui		boolean
                Scust_data(1, Ino, 24) = Usefle.StrCheck(dereread("YA_tokki"))      'YA_tokki		boolean
                Scust_data(1, Ino, 25) = Usefle.StrCheck(dereread("YA_yakuzaisi"))  'YA_yakuzaisi	文字(30)
                Scust_data(1, Ino, 29) = Usefle.StrCheck(dereread("YA_free_title"))  'YA_free_title	文字(100)
                Scust_data(1, Ino, 30) = Usefle.StrCheck(dereread("YA_free_contents")) 'YA_free_contents	文字(100) 
                ' Overwrites the telephone ID that FU_DATA_YOMIKOMI set from ScustY_ID.
                Scust_data(1, Ino, 31) = Usefle.StrCheck(dereread("YA_custTelID"))     'YA_custTelID	文字(20)
                Scust_data(1, Ino, 32) = Usefle.StrCheck(dereread("YA_record_time"))  'YA_record_time    文字(20)
                Scust_data(1, Ino, 33) = Usefle.StrCheck(dereread("YA_head"))  'YA_head    文字(4)
                Scust_data(1, Ino, 34) = Usefle.StrCheck(dereread("YA_changes"))  'YA_changes    文字(50)
                Scust_data(1, Ino, 35) = Usefle.StrCheck(dereread("YA_kouhatu")) '後発品
                Scust_data(1, Ino, 36) = Usefle.StrCheck(dereread("YA_zanyaku")) '残薬
                FU_DB_YOMIKOMI = True
            End While
        Else
            FU_DB_YOMIKOMI = False
        End If
        '後処理
        If dereread.IsClosed = False Then
            dereread.Close()
        End If
        If Not DereCMD Is Nothing Then DereCMD.Dispose()
        Exit Function
L0:
        Dim ex As Exception = Err.GetException()
        ' dereread is still Nothing when the error happened before ExecuteReader returned, hence
        ' the check.
        If Not dereread Is Nothing AndAlso dereread.IsClosed = False Then dereread.Close()
        If Not DereCMD Is Nothing Then DereCMD.Dispose()
        Throw ex
    End Function
#End Region
    ''' <summary>
    ''' Opens a patient in the first free tab of ten and shows it. A tab is free when its slot 0 is
    ''' empty; Nothing also compares equal to "". The ID actually stored depends on Iflug: the
    ''' prescription ID for 1, Syaku_ID for 2, and Sadd_id for any other value.
    ''' </summary>
    Public Sub DATA_YOMI(ByRef yr_dcCON As OleDbConnection, ByRef dr_dcCON As OleDbConnection, ByRef re_dcCON As OleDbConnection, ByVal Spres_ID As String, ByVal Scust_name As String, ByVal Iflug As Integer)
        ' An empty name means there is nothing to load.
        If Scust_name = "" Then Exit Sub
        Dim BID As Boolean
        Dim Ino, i As Integer
        For Ino = 0 To 9
            If Scust_data(1, Ino, 0) = "" Then
                ' Spres_ID is checked against slot 0 of every tab. BID is never reset, so once a
                ' duplicate is found no later tab is taken either, and the code after the loop
                ' acts on the Icust_No left from earlier. The same happens when no tab is free.
                For i = 0 To 9
                    If Scust_data(1, i, 0) = Spres_ID Then
                        BID = True
                        Exit For
                    End If
                Next i
                If BID = False Then
                    ' Icust_No is set before loading so that the rest of the method acts on this
                    ' tab.
                    Icust_No = Ino
                    nameL(Ino).Text = Scust_name
                    If Iflug = 1 Then
                        ' True means the load raised an error. The tab is cleared with ALL_RESET
                        ' and the method ends without setting a mode or showing the tab.
                        If FU_DATA_YOMIKOMI(yr_dcCON, dr_dcCON, re_dcCON, Ino, InsuDataB.Scons_pres_ID(InsuDataB.IpresNo), Iflug) = True Then
                            'データ消去
                            ALL_RESET(Ino)
                            Exit Sub
                        End If
                    ElseIf Iflug = 2 Then
                        If FU_DATA_YOMIKOMI(yr_dcCON, dr_dcCON, re_dcCON, Ino, Syaku_ID, Iflug) = True Then
                            'データ消去
                            ALL_RESET(Ino)
                            Exit Sub
                        End If
                    Else
                        ' Other flags load nothing from the database. The tab gets Sadd_id,
                        ' ScustY_ID and the current head text, and slot 37 is not set here.
                        Scust_data(1, Ino, 0) = Sadd_id
                        Scust_data(1, Ino, 31) = ScustY_ID
                        Scust_data(1, Ino, 33) = headCO.Text
                    End If
                    Exit For
                End If
            End If
        Next
        ' With mainB.Igrade above 3, a loaded tab opens in mode 1 when marked New and mode 2 when
        ' marked Record, and Iflug 0 or below opens in mode 4. At grade 3 or below every tab opens
        ' in mode 1. For example, grade 5, Iflug 2 and a saved row give mode 2, which enables
        ' update and delete. If slot 37 holds neither mark, no mode is applied.
        If mainB.Igrade > 3 Then
            If Iflug > 0 Then
                If Scust_data(1, Icust_No, 37) = "New" Then
                    ENABLED_Control_Y(1)
                    Ienabled(1, Icust_No) = 1
                ElseIf Scust_data(1, Icust_No, 37) = "Record" Then
                    ENABLED_Control_Y(2)
                    Ienabled(1, Icust_No) = 2
                End If
            Else
                ENABLED_Control_Y(4)
                Ienabled(1, Icust_No) = 4
            End If
        Else
            ENABLED_Control_Y(1)
            Ienabled(1, Icust_No) = 1
        End If
        ' Row 0 of this tab receives a copy of all 38 slots (0-37) of row 1.
        For i = 0 To 37
            Scust_data(0, Icust_No, i) = Scust_data(1, Icust_No, i)
        Next
        ' Calls the tab label's click handler directly, so the tab is displayed the same way as
        ' when the user clicks it.
        nameL_Click(nameL(Icust_No), New System.EventArgs)
        yakurekiPA.BringToFront()
        ByakurekiPanel = True
    End Sub
    ''' <summary>
    ''' Sets the form title and the eight action buttons for screen mode Iflug1 (0-9); any other
    ''' value changes nothing. returnB is enabled in every mode, addB only in 7, updateB and deleteB
    ''' only in 2, cancelB in 3-5, save_clearB in 1 and 3-5, printB in 1-5 and 8, and clearB in 2
    ''' and 6-9. Modes 3, 4 and 5 differ only in the title.
    ''' </summary>
    Public Sub ENABLED_Control_Y(ByVal Iflug1 As Integer)
        Dim S_mess1 As String = "薬歴データ"
        Select Case Iflug1
            Case 0
                Me.Text = "薬歴画面"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = False
                save_clearB.Enabled = False
                clearB.Enabled = False
                printB.Enabled = False
                returnB.Enabled = True
            Case 1      '新規追加(調剤から)
                Me.Text = "調剤からの編集画面"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = False
                save_clearB.Enabled = True
                clearB.Enabled = False
                printB.Enabled = True
                returnB.Enabled = True
            Case 2      '閲覧
                Me.Text = "閲覧画面"
                addB.Enabled = False
                updateB.Enabled = True
                deleteB.Enabled = True
                cancelB.Enabled = False
                save_clearB.Enabled = False
                clearB.Enabled = True
                printB.Enabled = True
                returnB.Enabled = True
            Case 3      '更新
                Me.Text = S_mess1 & "の更新"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = True
                save_clearB.Enabled = True
                clearB.Enabled = False
                printB.Enabled = True
                returnB.Enabled = True
            Case 4      '新規追加
                Me.Text = S_mess1 & "の追加"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = True
                save_clearB.Enabled = True
                clearB.Enabled = False
                printB.Enabled = True
                returnB.Enabled = True
            Case 5      '削除
                Me.Text = S_mess1 & "の削除"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = True
                save_clearB.Enabled = True
                clearB.Enabled = False
                printB.Enabled = True
                returnB.Enabled = True
            Case 6      '患者選択
                Me.Text = "患者選択画面"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = False
                save_clearB.Enabled = False
                clearB.Enabled = True
                printB.Enabled = False
                returnB.Enabled = True
            Case 7      '履歴閲覧
                Me.Text = "履歴閲覧画面"
                addB.Enabled = True
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = False
                save_clearB.Enabled = False
                clearB.Enabled = True
                printB.Enabled = False
                returnB.Enabled = True
            Case 8      '履歴編集
                Me.Text = "履歴編集画面"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = False
                save_clearB.Enabled = False
                clearB.Enabled = True
                printB.Enabled = True
                returnB.Enabled = True
            Case 9      '履歴
                Me.Text = "履歴画面"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = False
                save_clearB.Enabled = False
                clearB.Enabled = True
                printB.Enabled = False
                returnB.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enables the history search and inspection controls for step Iflug1 (0-3); any other value
    ''' changes nothing. Step 0 disables all ten controls. Step 1 enables only the date range, the
    ''' order and change panels and insp_showB, and also clears Syaku_ID. Step 2 enables
    ''' insp_numberCO, inspectB and insp_printB, and step 3 adds insp_choiceB to those.
    ''' </summary>
    Public Sub ENABLED_Control_SQL(ByVal Iflug1 As Integer)
        Dim S_mess1 As String = "薬歴データ"
        Select Case Iflug1
            Case 0      '最初の設定
                inspDateFrontDTP.Enabled = False
                inspDateBackDTP.Enabled = False
                orderPA.Enabled = False
                changePA.Enabled = False
                insp_showB.Enabled = False
                insp_choiceB.Enabled = False
                insp_log_updateB.Enabled = False
                insp_numberCO.Enabled = False
                inspectB.Enabled = False
                insp_printB.Enabled = False
            Case 1      '患者選択
                inspDateFrontDTP.Enabled = True
                inspDateBackDTP.Enabled = True
                orderPA.Enabled = True
                changePA.Enabled = True
                insp_showB.Enabled = True
                insp_choiceB.Enabled = False
                insp_log_updateB.Enabled = False
                insp_numberCO.Enabled = False
                inspectB.Enabled = False
                insp_printB.Enabled = False
                Syaku_ID = ""
            Case 2      '履歴閲覧編集
                inspDateFrontDTP.Enabled = False
                inspDateBackDTP.Enabled = False
                orderPA.Enabled = False
                changePA.Enabled = False
                insp_showB.Enabled = False
                insp_choiceB.Enabled = False
                insp_log_updateB.Enabled = False
                insp_numberCO.Enabled = True
                inspectB.Enabled = True
                insp_printB.Enabled = True
            Case 3      '閲覧
                inspDateFrontDTP.Enabled = False
                inspDateBackDTP.Enabled = False
                orderPA.Enabled = False
                changePA.Enabled = False
                insp_showB.Enabled = False
                insp_choiceB.Enabled = True
                insp_log_updateB.Enabled = False
                insp_numberCO.Enabled = True
                inspectB.Enabled = True
                insp_printB.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' Empties both inspection grids: every column is dropped, then the row count is set to 1.
    ''' </summary>
    Public Sub ClearDVG()
        insp_recordDGV.Refresh()
        insp_recordDGV.ClearSelection()
        insp_recordDGV.ColumnCount = 0
        insp_recordDGV.RowCount = 1
        insp_logDGV.Refresh()
        insp_logDGV.ClearSelection()
        insp_logDGV.ColumnCount = 0
        insp_logDGV.RowCount = 1
    End Sub
    ''' <summary>
    ''' Empties every entry control on the page and resets the print preview panel paperP to a blank
    ''' white 500 by 800 area at the origin.
    ''' </summary>
    Private Sub ClearBox()
        Dim i As Integer
        '１Page目
        For i = 0 To 10
            yakuT(i).Text = ""
        Next i
        For i = 0 To 10
            yakuCO(i).Text = ""
        Next i
        'コンボと同じ
        Bclear = True
        For i = 0 To 4
            sidouT(i).Text = ""
        Next i
        Bclear = False
        'TextChaged
        SidouTitleT.Text = ""
        SidouContentsT.Text = ""
        headCO.Text = ""
        changeL.Text = ""
        record_dateL.Text = ""
        writerL.Text = ""

        '印刷関数に初期設定を指示
        paperP.Top = 0
        paperP.Left = 0
        paperP.Width = 500 'A4縦
        paperP.Height = 800 'A4縦
        ' Alpha 255 makes the white background opaque.
        paperP.BackColor = Color.FromArgb(255, 255, 255, 255)
        ' Bpic_print_flug is raised before Refresh, so the repaint that Refresh forces runs with
        ' the flag set.
        Bpic_print_flug = True
        paperP.Refresh()
    End Sub
#Region "コントロール作成関係"
    ''' <summary>
    ''' Builds the tab labels and entry controls inside yakurekiPA by cloning the design-time
    ''' templates, after calling REKI_ControleClear. Each clone sits one step further from its
    ''' template; the step is the template's size plus a gap W, so clone 0 lies exactly on top of
    ''' its template.
    ''' </summary>
    Private Sub REKI_ControleLoad()
        Me.SuspendLayout()
        Dim i As Integer
        Dim L, W As Integer
        REKI_ControleClear()
        '次のコードは、データ整理用の配列を必要なだけ作成します
        ReDim nameL(9)
        ' Tab labels run left to right. For example, with nameL0.Width 80, L is 81 and nameL(3)
        ' sits 243 pixels to the right of nameL0.
        W = 1 : L = nameL0.Width + W
        For i = 0 To 9          ' --- コントロールを作成する数。
            Dim pos As Integer = L * i    ' --- コントロールの位置。
            ' --- コントロールを複製する。
            nameL(i) = New Label
            Usefle.CtlCopyArrayLbl(nameL0, nameL(i), nameL0.Left + pos, nameL0.Top)
            AddHandler nameL(i).Click, AddressOf nameL_Click
            yakurekiPA.Controls.Add(nameL(i))
        Next i
        ' Clone 0 shares its template's position, so it is brought to the front to cover the
        ' template; the same is done for each group below.
        nameL(0).BringToFront()

        '次のコードは、データ整理用の配列を必要なだけ作成します
        ReDim koumokuL(10)
        ReDim yakuT(10)
        ' Rows step by yakuT0's height plus 1. The koumokuL labels use the same step, so each
        ' label stays level with its text box. Label texts are Sc_kumoku(0)-(10).
        W = 1 : L = yakuT0.Height + W
        For i = 0 To 10          ' --- コントロールを作成する数。
            Dim pos As Integer = L * i    ' --- コントロールの位置。
            ' --- コントロールを複製する。
            koumokuL(i) = New Label
            Usefle.CtlCopyArrayLbl(koumokuL0, koumokuL(i), koumokuL0.Left, koumokuL0.Top + pos)
            yakurekiPA.Controls.Add(koumokuL(i))
            koumokuL(i).Text = Sc_kumoku(i)
            yakuT(i) = New TextBox
            Usefle.CtlCopyArrayTxt(yakuT0, yakuT(i), yakuT0.Left, yakuT0.Top + pos)
            AddHandler yakuT(i).TextChanged, AddressOf yakuT_TextChanged
            yakurekiPA.Controls.Add(yakuT(i))
        Next i
        koumokuL(0).BringToFront()
        yakuT(0).BringToFront()

        '次のコードは、データ整理用の配列を必要なだけ作成します
        ReDim koumoku2L(10)
        ReDim yakuCO(10)
        W = 2 : L = yakuCO0.Height + W
        For i = 0 To 10          ' --- コントロールを作成する数。
            Dim pos As Integer = L * i    ' --- コントロールの位置。
            ' --- コントロールを複製する。
            koumoku2L(i) = New Label
            Usefle.CtlCopyArrayLbl(koumoku2L0, koumoku2L(i), koumoku2L0.Left, koumoku2L0.Top + pos)
            yakurekiPA.Controls.Add(koumoku2L(i))
            ' Labels 0-8 take Sc_kumoku(11)-(19). Labels 9 and 10 take 17+i, that is Sc_kumoku(26)
            ' and (27), skipping entries 20-25; entries 20-24 label the sidouT boxes below.
            If i < 9 Then
                koumoku2L(i).Text = Sc_kumoku(11 + i)
            Else
                koumoku2L(i).Text = Sc_kumoku(17 + i)
            End If
            yakuCO(i) = New ComboBox
            Usefle.CtlCopyArrayCmb(yakuCO0, yakuCO(i), yakuCO0.Left, yakuCO0.Top + pos)
            AddHandler yakuCO(i).SelectedIndexChanged, AddressOf yakuCO_SelectedIndexChanged
            AddHandler yakuCO(i).Click, AddressOf yakuCO_Click
            yakurekiPA.Controls.Add(yakuCO(i))
            With yakuCO(i)
                ' Each combo's item list depends on its row. Rows 7 and 8 start with an empty
                ' item, so their initial text is empty.
                Select Case i
                    Case 0
                        .Items.Clear()
                        .Items.Add("良好")
                        .Items.Add("悪")
                        .Items.Add("該当せず")
                    Case 1, 5, 6, 10
                        .Items.Clear()
                        .Items.Add("無")
                        .Items.Add("有")
                        .Items.Add("該当せず")
                    Case 2, 3, 4
                        .Items.Clear()
                        .Items.Add("無")
                        .Items.Add("有")
                    Case 7, 8
                        .Items.Clear()
                        .Items.Add("")
                        .Items.Add("説明")
                    Case 9
                        .Items.Clear()
                        .Items.Add("希望")
                        .Items.Add("希望せず")
                End Select
                ' Every combo starts out showing its first item.
                .Text = .Items(0)
            End With
        Next i
        koumoku2L(0).BringToFront()
        yakuCO(0).BringToFront()

        '次のコードは、データ整理用の配列を必要なだけ作成します
        ReDim koumoku3L(4)
        ReDim sidouT(4)
        ' The step is the label height plus the text box height plus 5. The labels take
        ' Sc_kumoku(20)-(24).
        W = 5 : L = koumoku3L0.Height + sidouT0.Height + W
        For i = 0 To 4          ' --- コントロールを作成する数。
            Dim pos As Integer = L * i    ' --- コントロールの位置。
            ' --- コントロールを複製する。
            koumoku3L(i) = New Label
            Usefle.CtlCopyArrayLbl(koumoku3L0, koumoku3L(i), koumoku3L0.Left, koumoku3L0.Top + pos)
            yakurekiPA.Controls.Add(koumoku3L(i))
            koumoku3L(i).Text = Sc_kumoku(20 + i)
            sidouT(i) = New TextBox
            Usefle.CtlCopyArrayTxt(sidouT0, sidouT(i), sidouT0.Left, sidouT0.Top + pos)
            AddHandler sidouT(i).TextChanged, AddressOf sidouT_TextChanged
            AddHandler sidouT(i).DoubleClick, AddressOf sidouT_DoubleClick
            AddHandler sidouT(i).Enter, AddressOf sidouT_Enter
            AddHandler sidouT(i).MouseUp, AddressOf sidouT_MouseUp
            yakurekiPA.Controls.Add(sidouT(i))
            ' Each of these text boxes starts in Hiragana input mode.
            sidouT(i).ImeMode = ImeMode.Hiragana
        Next i
        koumoku3L(0).BringToFront()
        sidouT(0).BringToFront()
    End Sub

#End Region
End Class
