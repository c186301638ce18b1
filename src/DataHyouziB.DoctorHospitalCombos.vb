' Fills Windows Forms combo boxes and one list box with doctor, hospital, department and
' usage-name entries read through OleDb. Most methods open their own connection through mainB and
' build a SELECT from fragments held in a MySelect array: an ORDER BY, a flag test and a search
' test. They bind the search text as positional ? parameters, then hide and clear the control, add
' each row's name between BeginUpdate and EndUpdate, and show it again. The connection is closed
' in Finally. SetDoctComboDaHy and SetDHDComboDaHy can also work from readers prepared by
' DBin_outB.AcquDHDsDataInOut. SetDHDComboDaHy passes them to SetDHDObjDaHy and, in between, reads
' the name fields that DBin_outB keeps.
Partial Module DataHyouziB
    '/// <summary>
    '/// 医師名をコンボに設定
    '/// </summary>
    '/// <param name="obj"></param>
    '/// <param name="Bflug"></param>
    '/// <param name="Bflug2"></param>
    '/// <param name="Bflug3"></param>
    '/// <param name="Iflug">1=全件,2=漢字名(前方),3=フリ(前方),
    '///   4,6=フリ,5,7=漢字名(6,7=医療機関内)</param>
    '/// <param name="Sdata"></param>
    '/// <param name="Shosp">医療機関名</param>
    Public Sub SetDoctComboDaHy(ByVal obj As System.Windows.Forms.ComboBox, _
        ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, ByVal Bflug3 As Boolean _
        , ByVal Bflug4 As Boolean, ByVal Iflug As Integer, ByVal Sdata As String _
        , ByVal Shosp As String)
        ' Builds the doctor-name list. Iflug 2 and 3 take a reader already prepared by
        ' DBin_outB.AcquDHDsDataInOut on this method's connection. Every other Iflug assembles SQL
        ' here from four slots: MySelect(0) holds the ORDER BY, (1) the flag test, (2) the search
        ' test and (3) the FROM/WHERE tail.
        Dim MySelect(), Sitem As String
        Dim Dami2, Leng, Rnum As Integer
        ' Bupd records whether BeginUpdate ran, so the Catch calls EndUpdate and shows the box
        ' again only when an update was actually started.
        Dim Bupd As Boolean = False
        Dim MyCommand As OleDb.OleDbCommand

        Dim yr_sdobjCON As OleDb.OleDbConnection = Nothing    'コンボ用Doct-Hosp
        ' The connection is opened before Try, and CloseNewTyouzaiCON in Finally runs on every
        ' exit after that, including the Exit Sub paths in Catch.
        yr_sdobjCON = mainB.OpenNewTyouzaiCON()

        MyCommand = New OleDb.OleDbCommand
        ' dhdREA stays Nothing unless the Iflug 2 or 3 branch fills it; the read step below uses
        ' this to decide whether MyCommand must be executed.
        Dim dhdREA As OleDb.OleDbDataReader = Nothing
        ReDim MySelect(3)
        Try
            With MyCommand
                .Connection = yr_sdobjCON                '医師名
                If Iflug = 2 Then                        '前方一致
                    Dami2 = 0
                    ' The Iflug 2 and Iflug 3 calls differ only in which argument slot carries
                    ' Sdata: here the seventh slot has it and the sixth is empty, while the Iflug
                    ' 3 call swaps them.
                    Rnum = DBin_outB.AcquDHDsDataInOut(yr_sdobjCON, dhdREA, Dami2, Bflug, "", "" _
                    , Sdata, 0, 2, 0)
                    '2,ﾌﾘｶﾞﾅで前方一致
                ElseIf Iflug = 3 Then
                    Dami2 = 0
                    Rnum = DBin_outB.AcquDHDsDataInOut(yr_sdobjCON, dhdREA, Dami2, Bflug, "", _
                    Sdata, "", 0, 2, 0)

                Else
                    ' Every list built from SQL here is sorted by DO_furigana, except the Bflug4
                    ' count queries, which carry their own ORDER BY and ignore MySelect(0).
                    MySelect(0) = " ORDER BY DO_furigana ASC"
                    '4,5=フリ(部分)/並び 1=ALL,4,6はﾌﾘｶﾞﾅ次
                    If Bflug = True Then
                        If Bflug2 = True Then                '新・旧検索
                            MySelect(1) = ""
                        Else
                            MySelect(1) = " DHD_flugs=0"
                        End If
                    ElseIf Bflug2 = True Then
                        MySelect(1) = " DO_flugs=0"
                    Else
                        MySelect(1) = " DO_flugs=0 AND DHD_flugs=0"
                    End If
                    ' Iflug 1 adds no search test. 4 and 6 search DO_furigana, and 5 and 7 search
                    ' DO_name. Bflug3 True gives a substring test through instr; False gives a
                    ' prefix test through left() cut to Sdata's length, so a 3-character Sdata
                    ' yields " left(DO_name,3)=?". Any other Iflug value leaves MySelect(2) empty,
                    ' just like Iflug 1.
                    Select Case Iflug
                        Case 1
                            MySelect(2) = ""
                        Case 4, 6
                            '4,6=フリガナ一致
                            If Bflug3 = True Then
                                MySelect(2) = " instr(DO_furigana,?)>0"

                            Else
                                Leng = Len(Sdata)
                                MySelect(2) = " left(DO_furigana," & Leng & ")=?"

                            End If
                            ' OleDb parameters bind by position, so @Sdata must be added before
                            ' @Shosp to match the order of the ? markers; If(...) turns a Nothing
                            ' argument into an empty string.
                            .Parameters.AddWithValue("@Sdata", If(Sdata, ""))
                            If Iflug = 6 Then
                                ' Iflug 6 and 7 also require DHD_ID to be among those returned by
                                ' a subquery whose HO_medical equals Shosp, and that subquery
                                ' supplies the second ? marker.
                                MySelect(2) = MySelect(2) & " AND DHD_ID= " & _
                                "ANY (SELECT DISTINCT DHD_ID FROM hospitals,DHDs" _
                                & " WHERE HO_kID=HO_telID AND HO_medical =?)"
                                .Parameters.AddWithValue("@Shosp", If(Shosp, ""))

                            End If
                        Case 5, 7
                            '5,7=漢字名一致
                            If Bflug3 = True Then
                                MySelect(2) = " instr(DO_name,?)>0"
                            Else
                                Leng = Len(Sdata)
                                MySelect(2) = " left(DO_name," & Leng & ")=?"

                            End If
                            .Parameters.AddWithValue("@Sdata", If(Sdata, ""))
                            If Iflug = 7 Then
                                MySelect(2) = MySelect(2) & " AND DHD_ID= " & _
                                "ANY (SELECT DISTINCT DHD_ID FROM hospitals,DHDs" _
                                & " WHERE HO_kID=HO_telID AND HO_medical =?)"
                                .Parameters.AddWithValue("@Shosp", If(Shosp, ""))

                            End If

                    End Select

                    ' The AND joiner goes at the end of the search test because MySelect(2) is
                    ' placed before MySelect(1), giving for example " left(DO_name,2)=? AND
                    ' DO_flugs=0".
                    If Len(MySelect(1)) > 0 And Len(MySelect(2)) > 0 Then
                        MySelect(2) = MySelect(2) & " AND"
                    End If
                    ' The text before the conditions always ends in AND or WHERE, so this branch
                    ' relies on at least one of MySelect(2) and MySelect(1) being non-empty.
                    If Len(MySelect(2) & MySelect(1)) > 0 Then
                        ' With Bflug4, names are ranked by how many cons_regis rows link to them
                        ' through DHDs, highest count first; the loop below still reads only
                        ' DO_name.
                        If Bflug4 = True Then    '回数
                            .CommandText = "SELECT DISTINCT DO_name,COUNT" & _
                            "(CR_dhdID) FROM doctors,DHDs,cons_regis WHERE doctors." _
                            & "DO_doctID=DO_kID AND CR_dhdID=DHD_ID AND " & _
                            MySelect(2) & MySelect(1) & " GROUP BY" & _
                            " DO_name ORDER BY COUNT(CR_dhdID) DESC"
                        Else
                            ' With Bflug2 set, MySelect(1) holds only a DO_flugs test or nothing,
                            ' so doctors is queried without the DHDs join, except for Iflug 6 and
                            ' 7, whose hospital test reads DHD_ID.
                            If Bflug2 AndAlso Iflug <> 6 AndAlso Iflug <> 7 Then  '旧のみ
                                MySelect(3) = " WHERE"
                            Else
                                MySelect(3) = _
                                ",DHDs WHERE doctors.DO_doctID=DO_kID AND"

                            End If
                            .CommandText = "SELECT DISTINCTROW DO_name FROM doctors" _
                            & MySelect(3) & MySelect(2) & MySelect(1) & MySelect(0)
                        End If

                    Else
                        ' With no conditions, the count query keeps just its join tests. The plain
                        ' list reads doctors alone when Bflug2 is set, or otherwise joins DHDs on
                        ' doctors.DO_doctID=DO_kID.
                        If Bflug4 = True Then
                            .CommandText = "SELECT DISTINCT DO_name,COUNT" & _
                            "(CR_dhdID) FROM doctors,DHDs,cons_regis WHERE" _
                            & " doctors." & "DO_doctID=DO_kID AND CR_dhdID=DHD_ID" _
                            & " GROUP BY DO_name ORDER BY COUNT(CR_dhdID) DESC"
                        Else
                            If Bflug2 = True Then  '旧のみ
                                '旧=旧・新 の dflugs=0
                                .CommandText = "SELECT DISTINCTROW DO_name FROM" _
                                & " doctors " & MySelect(0)
                            Else '新
                                MySelect(3) = ",DHDs WHERE" _
                                & " doctors.DO_doctID=DO_kID"
                                .CommandText = "SELECT DISTINCTROW DO_name FROM" _
                                & " doctors" & MySelect(3) & MySelect(0)
                            End If

                        End If

                    End If

                End If

                ' The box is hidden and its current text saved before Items.Clear, then written
                ' back, so the entry shown before the refill is kept while the items change.
                obj.Visible = False
                Sitem = obj.Text
                obj.Items.Clear()
                obj.BeginUpdate()
                Bupd = True
                obj.Text = Sitem
                ' A reader handed over by the Iflug 2 or 3 path is consumed as it is; otherwise
                ' MyCommand runs now with the parameters added above.
                If dhdREA Is Nothing Then
                    dhdREA = MyCommand.ExecuteReader()
                End If
                Do While dhdREA.Read()
                    obj.Items.Add(StrCheck(dhdREA("DO_name")))
                Loop
                If dhdREA.IsClosed = False Then dhdREA.Close()
                obj.EndUpdate()
                obj.Visible = True
            End With

        Catch ex As Exception
            ' Error 13 is the Visual Basic runtime's type-mismatch code and gets a fixed date
            ' message; every other error shows the runtime's text for its number.
            If Bupd Then
                obj.EndUpdate()
                obj.Visible = True
            End If
            If Err.Number = 13 Then
                MsgBox("年月日が認識できません。", MsgBoxStyle.OkOnly)
                Exit Sub

            Else
                MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
                Exit Sub

            End If

        Finally
            ' Runs after success and after either Exit Sub in Catch, releasing the command and the
            ' connection opened before Try.
            If MyCommand IsNot Nothing Then MyCommand.Dispose()

            mainB.CloseNewTyouzaiCON(yr_sdobjCON)

        End Try

    End Sub

    '/// <summary>
    '/// DHD選択コンボに値設定
    '/// </summary>
    '/// <param name="obj"></param>
    '/// <param name="dhdREA">DHD選択Read</param>
    '/// <param name="Lcunt">読込レコード数</param>
    '/// <param name="Iflug">1=Doct,2=Hosp,3=Depa</param>
    Public Sub SetDHDObjDaHy(ByVal obj As System.Windows.Forms.ComboBox, _
    ByRef dhdREA As OleDb.OleDbDataReader, ByVal Lcunt As Integer _
    , ByVal Iflug As Integer)

        ' Lcunt is the row count the caller obtained with the reader. With exactly one row, the
        ' matching DBin_outB Data...InOut routine consumes the rows and its name field becomes the
        ' box text, leaving Items as they were. With more rows, the box is refilled from the
        ' matching column. Zero or a negative count does nothing and leaves the reader unread.
        If Lcunt = 1 Then
            ' Iflug 1, 2 and 3 select the doctor, hospital or department routine; any other value
            ' reads nothing here, while in the list branch it reads every row but adds none.
            Select Case Iflug
                Case 1
                    Do While dhdREA.Read()
                        Call DBin_outB.DataDoctInOut(dhdREA)
                    Loop
                    obj.Text = DBin_outB.SdoctS_name
                Case 2
                    Do While dhdREA.Read()
                        Call DBin_outB.DataHospInOut(dhdREA)
                    Loop
                    obj.Text = DBin_outB.ShospS_name
                Case 3
                    Do While dhdREA.Read()
                        Call DBin_outB.DataDepaInOut(dhdREA)
                    Loop
                    obj.Text = DBin_outB.SdepaS_name
            End Select
        ElseIf Lcunt > 1 Then
            ' Unlike the other fillers, this branch neither hides the box nor saves and restores
            ' its text around Items.Clear.
            obj.Items.Clear()
            obj.BeginUpdate()
            Do While dhdREA.Read()
                Select Case Iflug
                    Case 1
                        obj.Items.Add(StrCheck(dhdREA("DO_name")))
                    Case 2
                        obj.Items.Add(StrCheck(dhdREA("HO_medical")))
                    Case 3
                        obj.Items.Add(StrCheck(dhdREA("DE_name")))
                End Select
            Loop
            obj.EndUpdate()
        End If

    End Sub

    '/// <summary>
    '/// 科コンボに値セット
    '/// </summary>
    '/// <param name="obj"></param>
    '/// <param name="Bflug">Iflug=True=科IDorderbyでセット,False=カナ</param>
    Public Sub SetKamokuComboDaHy(ByVal obj As System.Windows.Forms.ComboBox _
    , ByVal Bflug As Boolean)
        ' Lists every department name with no filter and no parameter, ordered by DE_ID when Bflug
        ' is True and by DE_furigana otherwise.
        Dim MyCommand As OleDb.OleDbCommand
        Dim MySelect() As String
        Dim yr_sdededCON As OleDb.OleDbConnection   'Proviif.connection
        Dim DEREader As OleDb.OleDbDataReader

        yr_sdededCON = mainB.OpenNewTyouzaiCON()

        MyCommand = New OleDb.OleDbCommand
        ReDim MySelect(2)
        Try
            With MyCommand
                .Connection = yr_sdededCON
                If Bflug = True Then    '科IDの場合
                    MySelect(0) = " ORDER BY DE_ID ASC"
                Else
                    MySelect(0) = " ORDER BY DE_furigana ASC"
                End If
                .CommandText = "SELECT DE_name FROM departments" & MySelect(0)
                obj.Visible = False
                obj.Items.Clear()
                obj.BeginUpdate()
                DEReader = .ExecuteReader()
                Do While DEReader.Read()
                    obj.Items.Add(StrCheck(DEReader("DE_name")))
                Loop
                If DEReader.IsClosed = False Then DEReader.Close()

                obj.EndUpdate()
                obj.Visible = True

            End With

        Catch ex As Exception
            ' Shows the box again before reporting, using the same error-13 split as
            ' SetDoctComboDaHy.
            obj.EndUpdate()
            obj.Visible = True
            If Err.Number = 13 Then
                MsgBox("年月日が認識できません。", MsgBoxStyle.OkOnly)
                Exit Sub

            Else
                MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
                Exit Sub

            End If

        Finally
            If MyCommand IsNot Nothing Then MyCommand.Dispose()

            mainB.CloseNewTyouzaiCON(yr_sdededCON)

        End Try

    End Sub

    '/// <summary>
    '/// 病院コンボに名称設定
    '/// </summary>
    '/// <param name="obj"></param>
    '/// <param name="Bflug">フリガナの最初から全てを並べる</param>
    '/// <param name="Bflug2">T=部分,=前方一致</param>
    '/// <param name="Iflug">1=全件,2=TEL,3=FAX,
    '///   4=カナ,5=漢字名</param>
    '/// <param name="Sdata">検索データ</param>
    Public Sub SetHospComboDaHy(ByVal obj As System.Windows.Forms.ComboBox, _
        ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, ByVal Iflug As Integer _
        , ByVal Sdata As String)
        ' Lists hospital names. Bflug True drops the HO_flugs=0 test. Iflug 2, 4 and 5 search
        ' HO_telID, HO_furigana and HO_medical, with Bflug2 choosing a substring test over a
        ' prefix test. Iflug 3 and any unlisted value add no search test, so they give the same
        ' result as Iflug 1.
        Dim MyCommand As OleDb.OleDbCommand
        Dim MySelect() As String
        Dim Sitem As String
        Dim Leng As Integer

        Dim yr_sdhospdCON As OleDb.OleDbConnection   'Proviif.connection
        yr_sdhospdCON = mainB.OpenNewTyouzaiCON()

        MyCommand = New OleDb.OleDbCommand
        ReDim MySelect(2)
        Try
            Dim HOREader As OleDb.OleDbDataReader
            With MyCommand
                .Connection = yr_sdhospdCON
                MySelect(0) = " ORDER BY HO_furigana ASC"
                If Bflug = True Then          '並び
                    MySelect(1) = ""
                Else                          '並び(新・旧)
                    MySelect(1) = " HO_flugs=0"
                End If
                Select Case Iflug
                    Case 1           '全件
                        MySelect(2) = ""
                    Case 2           'TEL
                        If Bflug2 = True Then       '部分一致
                            MySelect(2) = " instr(HO_telID,?)>0"
                        Else
                            Leng = Len(Sdata)     '前方一致
                            MySelect(2) = " left(HO_telID," & Leng & ")=?"
                        End If
                    Case 3           'FAX
                    Case 4           'カナ
                        If Bflug2 = True Then       '部分一致
                            MySelect(2) = " instr(HO_furigana,?)>0"
                        Else
                            Leng = Len(Sdata)     '前方一致
                            MySelect(2) = " left(HO_furigana," & Leng & ")=?"
                        End If
                    Case 5           '全角・縮小（医療機関）
                        If Bflug2 = True Then       '部分一致
                            MySelect(2) = " instr(HO_medical,?)>0"
                        Else
                            Leng = Len(Sdata)     '前方一致
                            MySelect(2) = " left(HO_medical," & Leng & ")=?"
                        End If
                End Select
                ' @Sdata is added only when a search test, and so its ? marker, exists, keeping
                ' the parameter count equal to the marker count.
                If Len(MySelect(2)) > 0 Then
                    .Parameters.AddWithValue("@Sdata", If(Sdata, ""))
                End If
                If Len(MySelect(1)) > 0 And Len(MySelect(2)) > 0 Then
                    MySelect(2) = MySelect(2) & " AND"
                End If
                ' The conditions and the ORDER BY reach HospSQL as one string, so the AND joiner
                ' must already be in place. For example, Bflug False, Iflug 4 and Bflug2 False
                ' with a 2-character Sdata pass " left(HO_furigana,2)=? AND HO_flugs=0 ORDER BY
                ' HO_furigana ASC".
                If Len(MySelect(2) & MySelect(1)) > 0 Then
                    .CommandText = HospSQL("HO_medical", MySelect(2) & MySelect(1) _
                    & MySelect(0), 3)

                Else
                    .CommandText = "SELECT HO_medical FROM hospitals " & MySelect(0)
                End If
                obj.Visible = False
                ' Same hide, save, clear and restore sequence as the doctor list, so the shown
                ' text survives the refill.
                Sitem = obj.Text
                obj.Items.Clear()
                obj.BeginUpdate()
                obj.Text = Sitem
                HOREader = .ExecuteReader()
                Do While HOREader.Read()
                    obj.Items.Add(StrCheck(HOREader("HO_medical")))

                Loop
                If HOREader.IsClosed = False Then HOREader.Close()
                obj.EndUpdate()
                obj.Visible = True
            End With

        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            If Err.Number = 13 Then
                MsgBox("年月日が認識できません。", MsgBoxStyle.OkOnly)
                Exit Sub

            Else
                MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
                Exit Sub

            End If

        Finally
            If MyCommand IsNot Nothing Then MyCommand.Dispose()

            mainB.CloseNewTyouzaiCON(yr_sdhospdCON)

        End Try


    End Sub

    '/// <summary>
    '/// 科コンボに名称設定
    '/// </summary>
    '/// <param name="obj"></param>
    '/// <param name="Bflug">T=部分,=前方一致</param>
    '/// <param name="Iflug">1=全件,2=科ID,4=カナ,5=科名</param>
    '/// <param name="Sdata"></param>
    Public Sub SetDepaComboDaHy(ByRef obj As Windows.Forms.ComboBox, _
    ByVal Bflug As Boolean, ByVal Iflug As Integer, ByVal Sdata As String)
        ' Lists department names, always ordered by DE_ID. Iflug 2, 4 and 5 search DE_ID,
        ' DE_furigana and DE_name, with Bflug choosing a substring test over a prefix test. There
        ' is no flag test, so MySelect has only two slots and no AND joiner is needed.
        Dim MyCommand As OleDb.OleDbCommand
        Dim MySelect() As String
        Dim Sitem As String
        Dim Leng As Integer

        Dim yr_sddepaCON As OleDb.OleDbConnection   'コンボ用Doct-Hosp
        yr_sddepaCON = mainB.OpenNewTyouzaiCON()

        MyCommand = New OleDb.OleDbCommand
        ReDim MySelect(1)
        Try
            Dim DEPAReader As OleDb.OleDbDataReader
            With MyCommand
                .Connection = yr_sddepaCON
                MySelect(0) = " ORDER BY DE_ID ASC"
                Select Case Iflug
                    Case 1           '全件
                        MySelect(1) = ""
                    Case 2           '科ID
                        If Bflug = True Then        '部分一致
                            MySelect(1) = " instr(DE_ID,?)>0"
                        Else
                            Leng = Len(Sdata)       '前方一致
                            MySelect(1) = " left(DE_ID," & Leng & ")=?"
                        End If
                    Case 3           'TEL
                    Case 4           'カナ
                        If Bflug = True Then        '部分一致
                            MySelect(1) = " instr(DE_furigana,?)>0"
                        Else
                            Leng = Len(Sdata)       '前方一致
                            MySelect(1) = " left(DE_furigana," & Leng & ")=?"
                        End If
                    Case 5           '全角・縮小（科名）
                        If Bflug = True Then        '部分一致
                            MySelect(1) = " instr(DE_name,?)>0"
                        Else
                            Leng = Len(Sdata)       '前方一致
                            MySelect(1) = " left(DE_name," & Leng & ")=?"
                        End If
                End Select
                ' The parameter is bound and DepaSQL is used only when a search test exists;
                ' otherwise a plain ordered select over departments runs with no parameters.
                If Len(MySelect(1)) > 0 Then
                    .Parameters.AddWithValue("@Sdata", If(Sdata, ""))
                    .CommandText = DepaSQL("DE_name", MySelect(1) & MySelect(0), 3)

                Else
                    .CommandText = "SELECT DE_name FROM departments " & MySelect(0)
                End If
                obj.Visible = False
                Sitem = obj.Text
                obj.Items.Clear()
                obj.BeginUpdate()
                obj.Text = Sitem
                DEPAReader = .ExecuteReader()

                Do While DEPAReader.Read()
                    obj.Items.Add(StrCheck(DEPAReader("DE_name")))

                Loop
                If DEPAReader.IsClosed = False Then DEPAReader.Close()
                obj.EndUpdate()
                obj.Visible = True
            End With

        Catch ex As Exception
            ' Errors here are shown as the full exception text through MessageBox, with no
            ' error-13 split.
            obj.EndUpdate()
            obj.Visible = True
            MessageBox.Show(ex.ToString)
            Exit Sub

        Finally
            If MyCommand IsNot Nothing Then MyCommand.Dispose()

            mainB.CloseNewTyouzaiCON(yr_sddepaCON)
        End Try

    End Sub

    '/// <summary>
    '/// DHD選択
    '/// </summary>
    '/// <param name="yr_sdhdcCON"></param>
    '/// <param name="dataSTA">指定データフラグ 0=無,1=医師ID,2=医療機関ID
    '/// ,3=科ID</param>
    '/// <remarks>医師ID,医療機関ID,科IDより全てのID,名称を取得しコンボに設定
    '/// </remarks>
    Public Sub SetDHDComboDaHy(ByRef yr_sdhdcCON As OleDb.OleDbConnection, _
    ByVal Obj1 As System.Windows.Forms.ComboBox, ByVal Obj2 As _
    System.Windows.Forms.ComboBox, ByVal Obj3 As System.Windows.Forms.ComboBox _
    , ByVal Bflug As Boolean, ByVal Iflug As Integer, ByVal Sdata As String)
        ' Works on the caller's connection, which it neither opens nor closes. Iflug states what
        ' Sdata holds: 1 a doctor ID, 2 a hospital ID, 3 a department ID. Each AcquDHDsDataInOut
        ' call returns a row count and leaves name and ID fields in DBin_outB, which the following
        ' tests read.
        Dim DHD_READERex2, DHD_READERex1, DHD_READER As OleDb.OleDbDataReader
        Dim Lcunt, Lcunt1, Lcunt2 As Integer   '読込レコード数

        DHD_READER = Nothing
        DHD_READERex1 = Nothing
        DHD_READERex2 = Nothing
        Try
            Select Case Iflug
                Case 1
                    ' After the lookup by doctor, Obj2 receives the hospital result only while
                    ' DBin_outB.ShospS_tel is still empty.
                    Lcunt = DBin_outB.AcquDHDsDataInOut(yr_sdhdcCON, DHD_READERex2 _
                    , 0, Bflug, Sdata, "", "", 1, 3, 0)
                    '指定データフラグ 1=医師ID,名
                    If Len(DBin_outB.ShospS_tel) < 1 Then
                        Call SetDHDObjDaHy(Obj2, DHD_READERex2, Lcunt, 2)
                    End If
                Case 2
                    ' After the lookup by hospital (and likewise by department for Iflug 3), Obj1
                    ' receives the doctor result only while DBin_outB.SdoctS_ID is still empty.
                    Lcunt1 = DBin_outB.AcquDHDsDataInOut(yr_sdhdcCON, DHD_READERex1 _
                    , 0, Bflug, "", Sdata, "", 2, 2, 0)
                    '指定データフラグ 2=医療機関ID,名
                    If Len(DBin_outB.SdoctS_ID) < 1 Then
                        Call SetDHDObjDaHy(Obj1, DHD_READERex1, Lcunt1, 1)
                    End If
                Case 3
                    Lcunt1 = DBin_outB.AcquDHDsDataInOut(yr_sdhdcCON, DHD_READERex1 _
                    , 0, Bflug, "", "", Sdata, 3, 2, 0)
                    '指定データフラグ 3=科ID,名
                    If Len(DBin_outB.SdoctS_ID) < 1 Then
                        Call SetDHDObjDaHy(Obj1, DHD_READERex1, Lcunt1, 1)
                    End If
            End Select
            ' When a doctor or hospital lookup has left both SdoctS_name and ShospS_name
            ' non-empty, the rows for that pair are fetched and passed to Obj3 as departments;
            ' Iflug 3 never reaches this step. For example, after an Iflug 1 lookup with both
            ' names set, one returned row sets Obj3's text, and several rows list their DE_name
            ' values.
            If (Iflug = 1 Or Iflug = 2) AndAlso Len(DBin_outB.SdoctS_name) > 0 And _
            Len(DBin_outB.ShospS_name) > 0 Then
                Lcunt2 = DBin_outB.AcquDHDsDataInOut(yr_sdhdcCON, DHD_READER _
                , 0, Bflug, DBin_outB.SdoctS_name, DBin_outB.ShospS_name, "", 0 _
                , 4, 0)
                Call SetDHDObjDaHy(Obj3, DHD_READER, Lcunt2, 3)
            End If

        Catch ex As Exception

        Finally
            ' Closes each reader that was assigned, whether or not an exception occurred; Catch
            ' shows nothing, and the connection stays open for the caller.
            If DHD_READERex1 IsNot Nothing Then DHD_READERex1.Close()
            If DHD_READERex2 IsNot Nothing Then DHD_READERex2.Close()
            If DHD_READER IsNot Nothing Then DHD_READER.Close()

        End Try

    End Sub

    '/// <summary>
    '/// 用法名リストに値を設定
    '/// </summary>
    '/// <param name="obj"></param>
    '/// <param name="Bflug">True=内容のみ,False=並び順|内容</param>
    Public Sub SetYouhouHouComboDaHy(ByVal obj As System.Windows.Forms.ListBox, _
    ByVal Bflug As Boolean)
        ' Fills a ListBox from the hous table, opened through OpenNewYouhouCON and ordered by
        ' HO_sort. Each item is a DictionaryEntry whose Key is the display text and whose Value is
        ' HO_ID, matching the DisplayMember "Key" and ValueMember "Value" set before reading.
        Dim MyCommand As OleDb.OleDbCommand
        Dim Sitem As String

        Dim yr_sdyhoCON As OleDb.OleDbConnection
        Dim Bupd As Boolean = False
        yr_sdyhoCON = mainB.OpenNewYouhouCON()     '薬歴DBへOPEN
        MyCommand = New OleDb.OleDbCommand
        Sitem = ""

        Try
            Dim HOReader As OleDb.OleDbDataReader
            With MyCommand
                .Connection = yr_sdyhoCON
                .CommandText = "SELECT * FROM hous ORDER BY" _
                & " HO_sort ASC"
                obj.Visible = False
                obj.Items.Clear()
                Dim ite As DictionaryEntry
                obj.BeginUpdate()
                Bupd = True
                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"
                HOReader = .ExecuteReader()
                Do While HOReader.Read()
                    If Bflug = True Then
                        Sitem = StrCheck(HOReader("HO_naiyou"))
                        ite = New DictionaryEntry(Sitem, HOReader("HO_ID"))
                        obj.Items.Add(ite)
                    Else
                        ' With Bflug False, the text is StrR applied to HO_sort with 5, then "|",
                        ' then HO_naiyou, which here goes through CStr rather than StrCheck.
                        Sitem = StrR(StrCheck(HOReader("HO_sort")), 5) & "|" _
                            & CStr(HOReader("HO_naiyou"))
                        ite = New DictionaryEntry(Sitem, HOReader("HO_ID"))
                        obj.Items.Add(ite)

                    End If

                Loop
                If HOReader.IsClosed = False Then HOReader.Close()

                obj.EndUpdate()
                obj.Visible = True
            End With

        Catch ex As Exception
            ' Restores the box only if BeginUpdate ran; any error is reported as the runtime text
            ' for Err.Number, with no error-13 split.
            If Bupd Then
                obj.EndUpdate()
                obj.Visible = True
            End If
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If MyCommand IsNot Nothing Then MyCommand.Dispose()

            mainB.CloseNewYouhouCON(yr_sdyhoCON)

        End Try

    End Sub
End Module
