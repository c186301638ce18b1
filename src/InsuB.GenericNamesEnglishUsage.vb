' Looks up drug, warning and stock data through a caller-supplied OleDb connection and turns
' Japanese dosage instructions into English phrases. Each function that runs a query creates its
' own OleDbCommand, reads rows forward only and disposes the command in a Finally block. The
' connection must already be open, and it is left open afterwards. Most English conversions scan a
' master table in its sort-column order, take the first row whose Japanese text is contained in
' the input, and join the pieces they find with spaces. Failures give an empty string or False,
' and a message box appears only when the caller passes the flag asking for one.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' The module has no fields, so results depend only on the arguments, the database contents and the
''' BdbStock flag that AcquStockInsu reads.
''' </summary>
Module InsuB
    ''' <summary>
    ''' Returns one column of the generic-name row matched by Sdata, chosen by Imode. It returns an
    ''' empty string when nothing matches, the mode is out of range or the query fails. For example,
    ''' Imode 4 with a 12-character Sdata returns G_standard, while Imode 4 with an 11-character
    ''' Sdata runs no query and returns an empty string.
    ''' </summary>
    Public Function ConvGeneralInsu(ByRef dr_cgiCON As OleDbConnection, ByVal Sdata As String, ByVal Imode As Integer, Optional ByVal Bflug As Boolean = False) As String
        '*****************************************************************************************************
        '総称名から一般名を取得する（Imode = 0）外、総称名から一般名、成分、規格、薬価、処方医、区分を取得する（Imode >= 1）
        ' dr_cgiCON:データベースコンエクション
        '    Sdata :検索する内容
        '   Imode :0 (一般名)、 : 1 (区分)、: 2(商品名)、: 3(成分)、: 4(規格)
        '               5(薬価)、: 6(処方医)
        '   Bflug : true:エラーメッセージ表示、false:表示しない
        ' 返り値   :コード
        '************************************************************************************************
        Dim dbataRecord As Boolean
        Dim dr_cgiCMD As New OleDbCommand
        Dim sCode As String
        Dim Readobj As OleDbDataReader = Nothing

        dbataRecord = False
        dr_cgiCMD.Connection = dr_cgiCON
        sCode = ""
        Try
            ' Both conditions must hold. An Imode of 2 or more with an Sdata of any other length
            ' falls through both branches, with no query and no message.
            If Imode > 1 And Len(Sdata) = 12 Then
                ' Single quotes are doubled so Sdata can be embedded as a quoted SQL literal, and
                ' the value is passed to SqlB.GeneralSQL already wrapped in quotes, with query
                ' variant 1.
                dr_cgiCMD.CommandText = SqlB.GeneralSQL("G_name,G_ingredient,G_standard,G_Lowyakka,G_choiceDr", "'" & Replace(Sdata, "'", "''") & "'", 1)

                Readobj = dr_cgiCMD.ExecuteReader
                ' Every row overwrites sCode, so with several matches the last row read wins.
                ' dbataRecord only records that at least one row came back; it is set even when
                ' Imode is above 6 and sCode stays empty.
                Do While Readobj.Read
                    If Imode = 2 Then
                        sCode = StrCheck(Readobj("G_name"))
                    ElseIf Imode = 3 Then
                        sCode = StrCheck(Readobj("G_ingredient"))
                    ElseIf Imode = 4 Then
                        sCode = StrCheck(Readobj("G_standard"))
                    ElseIf Imode = 5 Then
                        ' The price goes through ValCheck and is formatted with an empty format
                        ' string, which gives the plain general text of the number.
                        sCode = Format(ValCheck(Readobj("G_Lowyakka")), "")
                    ElseIf Imode = 6 Then
                        sCode = CStr(Readobj("G_choiceDr"))
                    End If
                    dbataRecord = True
                Loop
                ' The reader is closed before any message box is shown. The Finally block checks
                ' IsClosed, so it does not close the reader a second time.
                If Readobj.IsClosed = False Then Readobj.Close()
                If dbataRecord = False And Bflug = True Then
                    MsgBox(Sdata & "は、見つかりませんでした。" & _
                  "データベースに登録されていません。")
                End If
            ElseIf Imode < 2 Then
                ' Modes 0 and 1, and any negative mode, use query variant 2 with no length rule on
                ' Sdata.
                dr_cgiCMD.CommandText = SqlB.GeneralSQL("G_ID,G_choiceDr", "'" & Replace(Sdata, "'", "''") & "'", 2)
                Readobj = dr_cgiCMD.ExecuteReader
                Do While Readobj.Read
                    If Imode = 0 Then
                        sCode = CStr(Readobj("G_ID"))
                    ElseIf Imode = 1 Then
                        ' Mode 1 returns G_choiceDr from this query, so modes 1 and 6 read the
                        ' same column through different query variants.
                        sCode = CStr(Readobj("G_choiceDr"))
                    End If
                    dbataRecord = True
                Loop
                If Readobj.IsClosed = False Then Readobj.Close()
                If dbataRecord = False Then
                    If Bflug = True Then
                        MsgBox(Sdata & "は、見つかりませんでした。" & _
                      "データベースに登録されていません。")
                    End If
                End If
            End If
        Catch exc As Exception
            ' Errors are not rethrown. The caller receives whatever sCode held when the exception
            ' occurred, usually an empty string.
            If Bflug = True Then
                MsgBox(exc.Message)
            End If
        Finally
            ' Runs on success and failure alike, so an exception in the middle of a read still
            ' releases the reader and the command. The connection stays open for the caller.
            If Not (Readobj Is Nothing) AndAlso Readobj.IsClosed = False Then Readobj.Close()
            If Not (dr_cgiCMD Is Nothing) Then
                dr_cgiCMD.Dispose()
            End If
        End Try
        ConvGeneralInsu = sCode
    End Function

    ''' <summary>
    ''' Finds warning outline and contents for a dosage form and ingredient text, writes them into
    ''' the ByRef arguments, and returns True when at least one row matched. When nothing matches,
    ''' the outputs keep whatever values the caller passed in. Exceptions are swallowed without a
    ''' message, and the return value is then whatever dbataRecord held.
    ''' </summary>
    Public Function ConvWarningInsu(ByRef dr_cwiCON As OleDbConnection, ByVal Ssei As String, ByVal Szai As String, ByRef Soutline As String, ByRef Scontents As String) As Boolean
        '*****************************************************************************************************
        '内・外注意、警告事項を取得する
        ' dr_cwiCON:データベースコンエクション
        '   Ssei:薬品の成分
        '   Szai:内、外、一包、屯を示す文字
        '   Soutline:注意事項の概要
        '   Scontents:注意事項の内容
        ' 返り値   :見つかった時、True
        '************************************************************************************************
        Dim dr_cwiCMD As New OleDbCommand
        Dim dbataRecord As Boolean
        Dim Readobj As OleDbDataReader

        dbataRecord = False
        Try
            dr_cwiCMD.Connection = dr_cwiCON

            ' Several oral dosage-form labels collapse into one internal-use category, and the
            ' external label maps to the external category, before the value is compared with
            ' WI_zai. Any other label is passed through unchanged.
            If Szai = "内服" Or Szai = "内服_1" Or Szai = "湯" Or Szai = "浸煎" Or Szai = "一包" Or Szai = "屯服" Then
                Szai = "内用薬"
            ElseIf Szai = "外用" Then
                Szai = "外用薬"
            End If
            ' The INSTR test is reversed from a usual search: a row matches when its WI_ingredient
            ' appears inside the supplied ingredient text. So one Ssei string holding several
            ' ingredients can match several warning rows.
            dr_cwiCMD.CommandText = "SELECT W_outline,W_contents FROM Warnings,WarnIngres WHERE " & _
                                    "W_ID=WI_wID AND WI_zai=? AND INSTR(?," & _
                                    "WI_ingredient)>0"
            ' OleDb binds parameters by position, not by name, so these must be added in the order
            ' of the question marks: dosage form first, ingredient text second. The If(..., "")
            ' form binds an empty string when the argument is Nothing.
            dr_cwiCMD.Parameters.AddWithValue("@zai", If(Szai, ""))
            dr_cwiCMD.Parameters.AddWithValue("@sei", If(Ssei, ""))

            Readobj = dr_cwiCMD.ExecuteReader
            ' When several warnings match, each row overwrites both outputs, and the last row read
            ' is what the caller gets.
            Do While Readobj.Read
                Soutline = CStr(Readobj("W_outline"))
                Scontents = CStr(Readobj("W_contents"))
                dbataRecord = True
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
        Catch exc As Exception
        Finally
            If Not (dr_cwiCMD Is Nothing) Then
                dr_cwiCMD.Dispose()
            End If
        End Try
        ConvWarningInsu = dbataRecord
    End Function

    ''' <summary>
    ''' Translates a Japanese internal-medicine dosage instruction into English. If a naifukus
    ''' phrase is contained in Sdata, its English text is used as-is; otherwise the result is built
    ''' from a frequency sentence followed by a timing sentence. Empty input returns an empty string
    ''' without touching the database or showing a message.
    ''' </summary>
    Public Function ConvNaiYouhouEnglishInsu(ByRef you_cnyeiCON As OleDbConnection, ByVal Sdata As String, ByVal Bflug As Boolean) As String
        '*****************************************************************************************************
        '内服用の用法をすべて取得する
        ' you_cnyeiCON:データベースコンエクション
        '        Sdata:検索する内容
        ' 返り値       : 用法
        '*************************************************************************************************
        Dim you_cnyeiCMD As New OleDbCommand
        Dim Readobj As OleDbDataReader
        Dim Stext As String
        Dim Stext_sansai As String
        Dim Scombin As String

        Stext = ""
        Stext_sansai = ""
        Scombin = ""
        ConvNaiYouhouEnglishInsu = ""
        If Len(Sdata) <= 0 Then
            Exit Function
        End If
        Try
            you_cnyeiCMD.Connection = you_cnyeiCON

            'まず、すべてのマスターから調べる
            you_cnyeiCMD.CommandText = "SELECT * FROM naifukus ORDER BY NA_sort ASC"
            Readobj = you_cnyeiCMD.ExecuteReader
            ' Rows are read in NA_sort order, and the first whose NA_naiyou is contained in Sdata
            ' ends the scan. So when more than one phrase would match, the row with the lower
            ' NA_sort value wins.
            Do While Readobj.Read
                If InStr(Sdata, StrCheck(Readobj("NA_naiyou"))) > 0 Then
                    Scombin = StrCheck(Readobj("NA_english"))
                    Exit Do
                End If
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()

            ' A master-table hit skips all the composed logic by jumping to Label3, which is still
            ' inside the Try. The Finally block and the final result check therefore still run.
            If Len(Scombin) >= 1 Then
                GoTo Label3
            End If

            '分1、分2、分3、分4　がない場合
            Sdata = StrConv(Sdata, VbStrConv.Wide)

            ' Sdata has just been converted to full-width characters, so input written with
            ' half-width digits is matched by the full-width patterns. The widened text is also
            ' what appears in the not-found message.
            Stext = ""
            ' Only the first matching count is used. For example, Sdata containing 分3 is widened
            ' to 分３, which selects 3 times a day, and Scombin becomes that text followed by a
            ' period.
            If InStr(Sdata, "分１") > 0 Or InStr(Sdata, "分1") > 0 Or InStr(Sdata, "１日１回") > 0 Or InStr(Sdata, "1日1回") > 0 Then
                Stext = "Once a day"
            ElseIf InStr(Sdata, "分２") > 0 Or InStr(Sdata, "分2") > 0 Or InStr(Sdata, "１日２回") > 0 Or InStr(Sdata, "1日2回") > 0 Then
                Stext = "Twice a day"
            ElseIf InStr(Sdata, "分３") > 0 Or InStr(Sdata, "分3") > 0 Or InStr(Sdata, "１日３回") > 0 Or InStr(Sdata, "1日3回") > 0 Then
                Stext = "3 times a day"
            ElseIf InStr(Sdata, "分４") > 0 Or InStr(Sdata, "分4") > 0 Or InStr(Sdata, "１日４回") > 0 Or InStr(Sdata, "1日4回") > 0 Then
                Stext = "4 times a day"
            End If

            If Len(Stext) > 0 Then
                Scombin = Stext & "."
            End If

            Stext = ""
            ' The timing checks run in this order and stop at the first hit, and AsaHiruBanF mode
            ' 0 is tested before any meal phrase.
            If AsaHiruBanF(Sdata, 0) = True Then
                Stext = "Take when Awakening"
            ElseIf InStr(Sdata, "食間") > 0 Then
                Stext = "Take between meals"
            ElseIf InStr(Sdata, "毎食前") > 0 Then
                Stext = "Take before meals"
            ElseIf InStr(Sdata, "毎食後") > 0 Then
                Stext = "Take after meals"
            ElseIf InStr(Sdata, "毎食直前") > 0 Then
                Stext = "Take before just meals"
            ElseIf InStr(Sdata, "毎食直後") > 0 Then
                Stext = "Take after just meals"
            Else
                Stext = ""
                ' With no whole-day timing phrase, a prefix is chosen from ZenGoF modes 0 to 3 and
                ' a list of meals from AsaHiruBanF modes 1 to 4. The prefix and the list are then
                ' joined with one space.
                If ZenGoF(Sdata, 0) = True Then
                    Stext = "Take before"
                ElseIf ZenGoF(Sdata, 1) = True Then
                    Stext = "Take after"
                ElseIf ZenGoF(Sdata, 2) = True Then
                    Stext = "Take before just"
                ElseIf ZenGoF(Sdata, 3) = True Then
                    Stext = "Take after just"
                End If
                Stext_sansai = ""

                ' Meal names are appended in breakfast, lunch, dinner order, separated by commas
                ' without spaces. For example, modes 1 and 3 true, with ZenGoF mode 1 true, give
                ' Take after breakfast,dinner.
                If AsaHiruBanF(Sdata, 1) = True Then
                    Stext_sansai = "breakfast"
                End If
                If AsaHiruBanF(Sdata, 2) = True Then
                    If Len(Stext_sansai) > 0 Then
                        Stext_sansai = Stext_sansai & ",lunch"
                    Else
                        Stext_sansai = "lunch"
                    End If
                End If
                If AsaHiruBanF(Sdata, 3) = True Then
                    If Len(Stext_sansai) > 0 Then
                        Stext_sansai = Stext_sansai & ",dinner"
                    Else
                        Stext_sansai = "dinner"
                    End If
                End If
                ' If a meal list already exists, the sleep part is attached with and. Otherwise it
                ' becomes the whole phrase Take before sleep.
                If AsaHiruBanF(Sdata, 4) = True Then
                    If Len(Stext_sansai) > 0 Then
                        Stext_sansai = Stext_sansai & " and before sleep"
                    Else
                        Stext_sansai = "Take before sleep"
                    End If
                End If
                If Len(Stext) > 0 Or Len(Stext_sansai) > 0 Then
                    Stext = Stext & " " & Stext_sansai
                End If
            End If

            ' Worked example: Sdata containing 分3 and 毎食後, with no naifukus hit, has Scombin 3
            ' times a day. before this join and 3 times a day. Take after meals. after it.
            If Len(Stext) > 0 Then
                Scombin = Scombin & " " & Stext & "."
            End If

' Jump target for a master-table hit; at this point Scombin already holds the English phrase from
' naifukus.
Label3:
        Catch exc As Exception
            ' Exceptions are shown only when Bflug is True. Whatever Scombin held before the
            ' failure is still returned below.
            If Bflug = True Then
                MessageBox.Show(exc.ToString)
            End If
        Finally
            If Not (you_cnyeiCMD Is Nothing) Then
                you_cnyeiCMD.Dispose()
            End If
        End Try

        ' This check sits after the Try block, so it covers the master-hit path and failures as
        ' well. An empty Scombin leaves the return value as an empty string.
        If Len(Scombin) > 0 Then
            ConvNaiYouhouEnglishInsu = Scombin
        Else
            If Bflug = True Then
                MsgBox(Sdata & "は、見つかりませんでした。" & _
                  "データベースに登録されていないか、複数登録されています。")
            End If
        End If
    End Function

    '######################################################################
    '外用の用法を国語から英語へ変換する
    Public Function ConvGaiYouhouEnglishInsu(ByRef you_cgyeiCON As OleDbConnection, _
                            ByVal Sdata As String, ByVal Bflug As Boolean) As String
        '*****************************************************************************************************
        'この関数は、外用の用法をすべて取得する
        '       you_cgyeiCON:データベースコンエクション
        '       Sdata:検索する内容
        '返り値：用法
        '******************************************************************************************************
        Dim you_cgyeiCMD As New OleDbCommand
        Dim Readobj As OleDbDataReader
        Dim Sanswer As String
        Dim Scombin As String

        Sanswer = ""
        Scombin = ""
        ConvGaiYouhouEnglishInsu = ""
        ' Builds the external-use instruction from three master tables in turn: site from hous,
        ' count from kaisuus, body part from buis. Each table contributes at most the first row,
        ' in its sort order, whose Japanese text is contained in Sdata. The pieces are joined with
        ' single spaces.
        If Len(Sdata) <= 0 Then
            Exit Function
        End If
        Try
            you_cgyeiCMD.Connection = you_cgyeiCON

            '###############　貼付場所　###############
            Sanswer = ""
            you_cgyeiCMD.CommandText = "SELECT * FROM hous ORDER BY " & _
                                     "HO_sort ASC"
            Readobj = you_cgyeiCMD.ExecuteReader

            ' The scan stops at the first contained match, so later rows in HO_sort order are
            ' never considered, even when they hold a longer phrase that also matches.
            Do While Readobj.Read
                If InStr(Sdata, StrCheck(Readobj("HO_naiyou"))) > 0 Then
                    Sanswer = StrCheck(Readobj("HO_english"))
                    Exit Do
                End If
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
            If Len(Sanswer) > 0 Then
                Scombin = Scombin & "" & Sanswer
            End If

            '################　回数　#################
            Sanswer = ""
            you_cgyeiCMD.CommandText = "SELECT * FROM kaisuus ORDER BY " & _
                                     "KA_sort ASC"
            Readobj = you_cgyeiCMD.ExecuteReader
            Do While Readobj.Read
                If InStr(Sdata, StrCheck(Readobj("KA_naiyou"))) > 0 Then
                    Sanswer = StrCheck(Readobj("KA_english"))
                    Exit Do
                End If
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
            If Len(Sanswer) > 0 Then
                ' Later pieces are always preceded by a space, so when hous found nothing but
                ' kaisuus did, the result starts with a space.
                Scombin = Scombin & " " & Sanswer
            End If

            '################　部位　#################
            Sanswer = ""
            you_cgyeiCMD.CommandText = "SELECT * FROM buis ORDER BY " & _
                                     "BU_sort ASC"
            Readobj = you_cgyeiCMD.ExecuteReader
            Do While Readobj.Read
                If InStr(Sdata, StrCheck(Readobj("BU_naiyou"))) > 0 Then
                    Sanswer = StrCheck(Readobj("BU_english"))
                    Exit Do
                End If
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
            If Len(Sanswer) > 0 Then
                Scombin = Scombin & " " & Sanswer
            End If

            ' Here the result and the not-found message are handled inside the Try. An exception
            ' therefore skips both, and the function returns an empty string.
            If Len(Scombin) > 0 Then
                ConvGaiYouhouEnglishInsu = Scombin
            Else
                If Bflug = True Then
                    MsgBox(Sdata & "は、見つかりませんでした。" & _
                      "データベースに登録されていないか、複数登録されています。")
                End If
            End If

        Catch exc As Exception
            If Bflug = True Then
                MessageBox.Show(exc.ToString)
            End If
        Finally
            If Not (you_cgyeiCMD Is Nothing) Then
                you_cgyeiCMD.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Translates an as-needed dosage instruction into English. When Sdata holds a limit or
    ''' interval phrase, that phrase and the word before it are first looked up by exact match, and
    ''' Sdata is then shortened with LeftStr. The remaining text is matched by containment against
    ''' hous, ryous and youtais, in that order.
    ''' </summary>
    Public Function ConvTonYouhouEnglishInsu(ByRef you_ctyeiCON As OleDbConnection, _
                            ByVal Sdata As String, ByVal Bflug As Boolean) As String
        '*****************************************************************************************************
        '屯服の用法をすべて取得する
        'you_ctyeiCON:データベースコンエクション
        '       Sdata:検索する内容
        '   Bflug:true:データベースに登録されていないか、複数登録されています。、false:表示しない
        '返り値     :用法
        '*****************************************************************************************************
        Dim you_ctyeiCMD As New OleDbCommand
        Dim Readobj As OleDbDataReader
        Dim Sanswer As String
        Dim Scombin As String

        Sanswer = ""
        Scombin = ""
        ConvTonYouhouEnglishInsu = ""
        If Len(Sdata) <= 0 Then
            Exit Function
        End If
        Try
            you_ctyeiCMD.Connection = you_ctyeiCON

            ' The outer test looks for the phrases anywhere, but the inner branches need a
            ' full-width space right before them. Without that space, Sword1 and Sword2 stay empty
            ' strings.
            If InStr(Sdata, "限度") > 0 Or InStr(Sdata, "間隔をあける") > 0 Or _
               InStr(Sdata, "以上間隔をあける") > 0 Then
                Dim Sword1 As String
                Dim Sword2 As String
                Sword1 = ""
                Sword2 = ""
                If InStr(Sdata, "　限度") > 0 Then
                    Sword1 = "限度"
                    Sword2 = RightRight(Sdata.Substring(0, (InStr(Sdata, "　限度")) - 1), "　")
                ElseIf InStr(Sdata, "　間隔をあける") > 0 Then
                    Sword1 = "間隔をあける"
                    Sword2 = RightRight(Sdata.Substring(0, (InStr(Sdata, _
                                             "　間隔をあける")) - 1), "　")
                ElseIf InStr(Sdata, "　以上間隔をあける") > 0 Then
                    Sword1 = "以上間隔をあける"
                    Sword2 = RightRight(Sdata.Substring(0, (InStr(Sdata, _
                                           "　以上間隔をあける")) - 1), "　")
                End If

                'まず貼付場所を調べる
                Sanswer = ""
                you_ctyeiCMD.CommandText = "SELECT * FROM hous ORDER BY " & _
                                              "HO_sort ASC"
                Readobj = you_ctyeiCMD.ExecuteReader
                Do While Readobj.Read
                    ' Here the match is exact equality with Sword1, not containment, so only a
                    ' hous row whose HO_naiyou equals the phrase is used.
                    If StrCheck(Readobj("HO_naiyou")) = Sword1 Then
                        Sanswer = StrCheck(Readobj("HO_english"))
                        Exit Do
                    End If
                Loop
                If Readobj.IsClosed = False Then Readobj.Close()
                If Len(Sanswer) > 0 Then
                    Scombin = Sanswer
                End If
                Sanswer = ""
                you_ctyeiCMD.CommandText = "SELECT * FROM kaisuus ORDER BY " & _
                                                      "KA_sort ASC"
                Readobj = you_ctyeiCMD.ExecuteReader
                Do While Readobj.Read
                    ' Sword2 must equal a KA_naiyou value exactly. When it does, the English text
                    ' is appended after a space and the sentence is closed with a period.
                    If StrCheck(Readobj("KA_naiyou")) = Sword2 Then
                        Sanswer = StrCheck(Readobj("KA_english"))
                        Exit Do
                    End If
                Loop
                If Readobj.IsClosed = False Then Readobj.Close()
                If Len(Sanswer) > 0 Then
                    Scombin = Scombin & " " & Sanswer & "."
                End If

                ' Sdata is replaced by LeftStr of Sword2 before the general scans, so those scans
                ' see the shortened text rather than the full instruction.
                Sdata = LeftStr(Sdata, Sword2)
            End If

            '################　貼付場所　#################
            Sanswer = ""
            ' This second hous scan uses containment, so it can append another site phrase after
            ' the one found through Sword1.
            you_ctyeiCMD.CommandText = "SELECT * FROM hous ORDER BY " & _
                                               "HO_sort ASC"
            Readobj = you_ctyeiCMD.ExecuteReader
            Do While Readobj.Read
                If InStr(Sdata, StrCheck(Readobj("HO_naiyou"))) > 0 Then
                    Sanswer = StrCheck(Readobj("HO_english"))
                    Exit Do
                End If
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
            ' A space is added only when Scombin already has text, so this piece never starts the
            ' result with a space.
            If Len(Sanswer) > 0 And Len(Scombin) > 0 Then
                Scombin = Scombin & " " & Sanswer
            ElseIf Len(Sanswer) > 0 And Len(Scombin) <= 0 Then
                Scombin = Sanswer
            End If

            '################　量　#################
            Sanswer = ""
            you_ctyeiCMD.CommandText = "SELECT * FROM ryous ORDER BY " & _
                                               "RY_sort ASC"
            Readobj = you_ctyeiCMD.ExecuteReader
            Do While Readobj.Read
                If InStr(Sdata, StrCheck(Readobj("RY_naiyou"))) > 0 Then
                    Sanswer = StrCheck(Readobj("RY_english"))
                    Exit Do
                End If
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
            ' The ryous and youtais pieces are always prefixed with a space, and kaisuus is not
            ' scanned in this general part.
            If Len(Sanswer) > 0 Then
                Scombin = Scombin & " " & Sanswer
            End If

            Sanswer = ""
            you_ctyeiCMD.CommandText = "SELECT * FROM youtais ORDER BY " & _
                                               "YO_sort ASC"
            Readobj = you_ctyeiCMD.ExecuteReader
            Do While Readobj.Read
                If InStr(Sdata, StrCheck(Readobj("YO_naiyou"))) > 0 Then
                    Sanswer = StrCheck(Readobj("YO_english"))
                    Exit Do
                End If
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
            If Len(Sanswer) > 0 Then
                Scombin = Scombin & " " & Sanswer
            End If

            ' The result is assigned inside the Try, so an exception returns an empty string even
            ' when some pieces were already found.
            If Len(Scombin) > 0 Then
                ConvTonYouhouEnglishInsu = Scombin
            Else
                If Bflug = True Then
                    MsgBox(Sdata & "は、見つかりませんでした。" & _
                      "データベースに登録されていないか、複数登録されています。")
                End If
            End If
        Catch exc As Exception
            If Bflug = True Then
                MessageBox.Show(exc.ToString)
            End If
        Finally
            If Not (you_ctyeiCMD Is Nothing) Then
                you_ctyeiCMD.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Looks up one English fragment by exact match in the master table chosen by Imode: 0
    ''' naifukus, 1 youtais, 2 buis, 3 ryous, 4 kaisuus, 5 hous. Any other Imode leaves the result
    ''' empty and, with Bflug True, shows the not-found message. Empty Sdata returns at once, with
    ''' no message.
    ''' </summary>
    Public Function ConvBuBunYouhouEnglishInsu(ByRef you_cbyeiCON As OleDbConnection, ByVal Sdata As String, _
                            ByVal Imode As Integer, ByVal Bflug As Boolean) As String
        '*****************************************************************************************************
        '各部分の用法を取得する
        ' you_cbyeiCON:データベースコンエクション
        '  Sdata:検索する内容
        '  Imode:部分別の種類
        ' Bflug:true:データベースに登録されていないか、複数登録されています。、false:表示しない
        '返り値     :用法
        '******************************************************************************************************

        ConvBuBunYouhouEnglishInsu = ""
        If Len(Sdata) > 0 Then
            Select Case Imode
                Case 0
                    ConvBuBunYouhouEnglishInsu = AcquYouhouInsu(you_cbyeiCON, Sdata, "naifukus", _
                                       "NA_naiyou", "NA_english")
                Case 1
                    ConvBuBunYouhouEnglishInsu = AcquYouhouInsu(you_cbyeiCON, Sdata, "youtais", _
                                       "YO_naiyou", "YO_english")
                Case 2
                    ConvBuBunYouhouEnglishInsu = AcquYouhouInsu(you_cbyeiCON, Sdata, "buis", _
                                       "BU_naiyou", "BU_english")
                Case 3
                    ConvBuBunYouhouEnglishInsu = AcquYouhouInsu(you_cbyeiCON, Sdata, "ryous", _
                                                         "RY_naiyou", "RY_english")
                Case 4
                    ConvBuBunYouhouEnglishInsu = AcquYouhouInsu(you_cbyeiCON, Sdata, "kaisuus", _
                                                   "KA_naiyou", "KA_english")
                Case 5
                    ConvBuBunYouhouEnglishInsu = AcquYouhouInsu(you_cbyeiCON, Sdata, "hous", _
                                           "HO_naiyou", "HO_english")
            End Select
            If Len(ConvBuBunYouhouEnglishInsu) < 1 Then
                If Bflug = True Then
                    MsgBox(Sdata & "は、見つかりませんでした。" & _
                      "データベースに登録されていないか、複数登録されています。")
                End If
            End If
        End If
    End Function

    '*******************************************************************************************
    Public Function ConvNaiSuuryouEngInsu(ByVal SIdata As Single, ByVal Beng As Boolean) As String
        '****************************************
        '内用日数（日分）の数量の日本語を英語にする
        '   SIdata:日数
        '   Beng :true:日本語から英語、false:英語から日本語
        '****************************************
        ConvNaiSuuryouEngInsu = ""

        ' Only the exact value 1 takes the singular. For example, 1 gives For 1 day, 7 gives For 7
        ' days and 1.5 gives For 1.5 days. With Beng False, the number is followed by the Japanese
        ' day-supply suffix instead.
        If Beng = True Then
            If SIdata = 1 Then
                ConvNaiSuuryouEngInsu = "For " & Format(SIdata, "") & " day"
            Else
                ConvNaiSuuryouEngInsu = "For " & Format(SIdata, "") & " days"
            End If
        Else
            ConvNaiSuuryouEngInsu = Format(SIdata, "") & " 日分"
        End If
    End Function

    Public Function ConvTonSuuryouEngInsu(ByVal SIdata As Single, ByVal Beng As Boolean) As String
        '*******************************************
        '屯服回数(回分）の数量の日本語を英語にする
        '  sIdata:数量
        '  Beng:      true:日本語から英語、false:英語から日本語
        '*******************************************
        ConvTonSuuryouEngInsu = ""

        ' Dose counts follow the same pattern: 1 gives 1 time, while 2 gives 2 times and 0 also
        ' takes the plural.
        If Beng = True Then
            If SIdata = 1 Then
                ConvTonSuuryouEngInsu = Format(SIdata, "") & " time"
            Else
                ConvTonSuuryouEngInsu = Format(SIdata, "") & " times"
            End If
        Else
            ConvTonSuuryouEngInsu = Format(SIdata, "") & " 回分"
        End If
    End Function

    ''' <summary>
    ''' Returns the Sanswer column of the Stabl row whose Squestion column equals SquesData exactly;
    ''' with several matches, the last row read wins. Table and column names are concatenated into
    ''' the SQL text and only the searched value is a parameter, so the three names must be known
    ''' identifiers like those ConvBuBunYouhouEnglishInsu passes. Errors are swallowed and give an
    ''' empty string or the value already read.
    ''' </summary>
    Public Function AcquYouhouInsu(ByRef you_ayiCON As OleDbConnection, ByVal SquesData As String, _
                            ByVal Stabl As String, ByVal Squestion As String, _
                            ByVal Sanswer As String) As String
        '************************************************
        'マスターから、質問を検索した時、その時の答えを返す
        'you_ayiCON:データベースコンエクション
        '  SquesData:質問の内容
        '       Stabl:検索するテーブル
        'Squestion: 質問の内容
        '   Sanswer: 答えの内容 
        '返り値 :その時の答え
        '***********************************************
        Dim Readobj As OleDbDataReader
        Dim you_ayiCMD As New OleDbCommand

        AcquYouhouInsu = ""
        Try
            you_ayiCMD.Connection = you_ayiCON

            you_ayiCMD.CommandText = "SELECT " & Sanswer & " FROM " & _
                     Stabl & " WHERE " & Squestion & _
                     "=?"
            ' Binds an empty string when SquesData is Nothing, so the single positional parameter
            ' always has a value.
            you_ayiCMD.Parameters.AddWithValue("@ques", If(SquesData, ""))
            Readobj = you_ayiCMD.ExecuteReader
            Do While Readobj.Read
                AcquYouhouInsu = StrCheck(Readobj(Sanswer))
            Loop
            If Readobj.IsClosed = False Then Readobj.Close()
        Catch exc As Exception
        Finally
            If Not (you_ayiCMD Is Nothing) Then
                you_ayiCMD.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns one field of the stock row for Sdata: 1 gives ST_number, 2 gives ST_regulations, 3
    ''' gives ST_date as yyyy/MM/dd. Any other Imode returns an empty string. With Bflug True, that
    ''' also raises the not-found message even when rows exist.
    ''' </summary>
    Public Function AcquStockInsu(ByRef st_asiCON As OleDbConnection, ByVal Sdata As String, ByVal Imode As Integer, ByVal Bflug As Boolean) As String
        '*********************************************************************************************
        '医薬品の在庫の情報を取得する
        '       st_asiCON:データベースコンエクション
        '       Sdata:検索するデータ
        '  Imode:         1:ST_number、2:基準量(ST_regulations)、3:日付(ST_date)
        '   Bflug:true:データがない時は、メッセージを表示する
        ' 返り値   :取得する値
        '********************************************************************************************
        Dim RecordObj As OleDbDataReader = Nothing
        Dim st_asiCMD As New OleDbCommand

        AcquStockInsu = ""
        Try
            ' When BdbStock is False, the function returns an empty string without querying or
            ' showing a message. Exit Function inside the Try still runs Finally, which disposes
            ' the command.
            If BdbStock = False Then
                Exit Function
            End If
            st_asiCMD.Connection = st_asiCON
            st_asiCMD.CommandText = SqlB.StockStockDrugSQL("*", Sdata, 1)
            RecordObj = st_asiCMD.ExecuteReader
            ' Each row overwrites the result, so the last row read wins when Sdata matches more
            ' than one.
            Do While RecordObj.Read
                If Imode = 1 Then
                    AcquStockInsu = CStr(RecordObj("ST_number"))
                ElseIf Imode = 2 Then
                    AcquStockInsu = CStr(RecordObj("ST_regulations"))
                ElseIf Imode = 3 Then
                    ' CDate converts the stored value, and Format writes a four-digit year, then a
                    ' two-digit month and day, separated by slashes.
                    AcquStockInsu = Format(CDate(RecordObj("ST_date")), "yyyy/MM/dd")
                End If
            Loop
            If RecordObj.IsClosed = False Then RecordObj.Close()
            If Bflug = True Then
                If Len(AcquStockInsu) < 1 Then
                    MsgBox(Sdata & "は、見つかりませんでした。データベースに登録されていません。")
                End If
            End If
        Catch exc As Exception
            If Bflug = True Then
                MsgBox(exc.Message)
            End If
        Finally
            ' Covers the path where an exception left the reader open; on the normal path it was
            ' already closed above.
            If Not (RecordObj Is Nothing) AndAlso RecordObj.IsClosed = False Then RecordObj.Close()
            If Not (st_asiCMD Is Nothing) Then
                st_asiCMD.Dispose()
            End If
        End Try
    End Function
End Module
