' Fills Windows Forms combo boxes and DataGridView combo cells with drug entries read from the
' drug database over OLE DB. Each routine opens its own drug connection, builds a WHERE clause
' from its flag arguments, binds the search text to at most one positional parameter, clears the
' target's Items and refills it row by row. Connections are closed in Finally. When stock or SK
' flags are set and the module-level Igrade is above 3, each drug row also triggers extra queries.
' Any exception ends the fill early and keeps the items already added.
Partial Module DataHyouziB
    ''' <summary>
    ''' Fills a grid combo cell from DrugDatas. Filter clauses are gathered in WC, then one reader
    ''' drives optional stock and SK lookups for each row. Iflug 6 and 7 add two items per drug.
    ''' Every other mode adds one.
    ''' </summary>
    Public Sub SetDrugDGVComboDaHy(ByVal obj As DataGridViewComboBoxCell, ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, ByVal Bflug3 As Boolean, ByVal Bflug4 As Boolean, ByVal Iflug As Integer, ByVal Bflug5 As Boolean, ByVal Bflug6 As Boolean, ByVal Sdata As String)

        '　Bflug:カナ・名称
        '　Bflug2:廃止していない
        '　Bflug3:採用のみ
        '　Bflug4:全検索
        '　Iflug:1=名称（前方）2=ID3=商品名4=カナ5=名称6=基準単位コード7=薬効8=成分9=JANコード10=YJコード11=レセ電算コード

        '   Bflug5:在庫戻し文字あり
        '   Bflug6:SK患者生データフラグ
        Dim cma As New OleDb.OleDbCommand
        Dim strDrug As String = ""
        Dim strStock As String = ""
        ' WC slots hold 0 = ORDER BY, 1 = expiry filter, 2 = adoption filter and 3 = search-field
        ' filter. They are joined in the order 3, 2, 1, 0, so every non-empty clause that has
        ' another non-empty clause after it needs a trailing " AND".
        Dim WC(3) As String
        Dim con As OleDb.OleDbConnection = OpenNewDrugCON()
        Try
            cma.Connection = con
            ' Iflug 6 sorts by D_yakka, highest first. Every other mode sorts by D_name when Bflug
            ' is true and by D_kana otherwise.
            If Iflug = 6 Then
                WC(0) = " ORDER BY D_yakka DESC"
            Else
                If Bflug Then
                    WC(0) = " ORDER BY D_name ASC"
                Else
                    WC(0) = " ORDER BY D_kana ASC"
                End If
            End If

            If Bflug2 Then  '廃止含む
                WC(1) = ""
            Else
                ' Drops a row only when D_keikaDate is exactly 8 characters and compares lower
                ' than today's yyyyMMdd text. Shorter, longer or empty values always pass.
                WC(1) = " NOT (LEN(D_keikaDate)=8 AND D_keikaDate <'" & Format(Now, "yyyyMMdd") & "')"
            End If

            If Bflug3 Then
                WC(2) = ""
            Else
                ' When Bflug3 is true there is no adoption filter. When it is false, only rows
                ' with D_saiyou = 1 are kept.
                WC(2) = " D_saiyou = 1"
            End If
            Dim Ilen As Integer
            ' Defaults to "" when Sdata is Nothing, so the bound value is never null. Cases 6 and
            ' 7 replace it with a truncated copy.
            Dim Sparam As String = If(Sdata, "")
            ' Iflug 1 sets WC(3) to "". Any value outside 1 to 7 leaves it Nothing. Both have
            ' length 0, so neither adds a search clause or a parameter.
            Select Case Iflug
                Case 1
                    WC(3) = ""
                Case 2
                    If Bflug4 Then
                        WC(3) = " instr(D_ID,?)>0"
                    Else
                        ' In prefix mode the column's leftmost Len(Sdata) characters are compared
                        ' with the whole parameter. For example, Sdata "AB1" yields
                        ' left(D_ID,3)=?. Len of Nothing is 0.
                        Ilen = Len(Sdata)
                        WC(3) = " left(D_ID," & CStr(Ilen) & ")=?"
                    End If
                Case 3
                    If Bflug4 Then
                        WC(3) = " instr(I_name,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        WC(3) = " left(I_name," & CStr(Ilen) & ")=?"
                    End If
                Case 4
                    If Bflug4 Then
                        WC(3) = " instr(D_kana,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        WC(3) = " left(D_kana," & CStr(Ilen) & ")=?"
                    End If
                Case 5
                    If Bflug4 Then
                        WC(3) = " instr(D_name,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        WC(3) = " left(D_name," & CStr(Ilen) & ")=?"
                    End If
                Case 6
                    ' Case 6 compares the first 9 characters of D_kizyunCode and case 7 the first
                    ' 7. The parameter is cut the same way, so Sdata "1234567890" binds
                    ' "123456789" for case 6.
                    WC(3) = " left(D_kizyunCode,9)=?"
                    Sparam = Left(Sdata, 9)
                Case 7
                    WC(3) = " left(D_kizyunCode,7)=?"
                    Sparam = Left(Sdata, 7)
            End Select
            ' A ? placeholder only ever appears in WC(3), so exactly one parameter is needed
            ' whenever WC(3) has text. OLE DB binds by position, so the name is not used for
            ' matching.
            If Len(WC(3)) > 0 Then
                cma.Parameters.AddWithValue("@Sdata", Sparam)
            End If

            ' Example: case 5 prefix search with the expiry filter on and Bflug3 true gives "
            ' left(D_name,n)=? AND NOT (...) ORDER BY D_name ASC".
            If Len(WC(3)) > 0 And (Len(WC(1)) > 0 Or Len(WC(2)) > 0) Then
                WC(3) = WC(3) & " AND"
            End If
            ' WC(2) needs " AND" only when the expiry clause follows it.
            If Len(WC(1)) > 0 And Len(WC(2)) > 0 Then
                WC(2) = WC(2) & " AND"
            End If
            If Len(WC(3) & WC(2) & WC(1)) > 0 Then
                cma.CommandText = "SELECT D_ID,D_name,D_yakka,D_company,D_data,D_keikaDate FROM DrugDatas WHERE" & WC(3) & WC(2) & WC(1) & WC(0)
            Else
                ' Only D_ID and D_name are read in this branch, and the stock lookup is switched
                ' off.
                cma.CommandText = "SELECT D_ID,D_name FROM DrugDatas " & WC(0)
                ' Iflug 6 and 7 always fill WC(3), so this reduced column list never reaches the
                ' two-line formatting below, which reads D_yakka, D_company and D_data. Bflug6
                ' still works here because D_ID is selected.
                Bflug5 = False
            End If

            obj.Items.Clear()
            obj.Style.Font = New Font("ＭＳ ゴシック", 9) 'フォント変更
            Dim DR As OleDb.OleDbDataReader = cma.ExecuteReader
            While DR.Read
                ' For Iflug 6 and 7, both prefixes start out as blank padding, so the detail line
                ' keeps its layout when no lookup matches. In all other modes they start empty.
                If Iflug = 6 Or Iflug = 7 Then
                    strDrug = "　    "
                    strStock = "   "
                Else
                    strDrug = ""
                    strStock = ""
                End If

                ' Opens a separate stock connection for each drug row. StockDrugSQL matches
                ' DR_resecode to this D_ID. Each matching stock drug appends "_在" and then every
                ' ST_number returned by StockSQL for its DR_ID, each formatted by StrR with width
                ' 4.
                If Bflug5 AndAlso Igrade > 3 AndAlso BdbStock Then
                    '在庫
                    Dim constock As OleDb.OleDbConnection = OpenNewStockCON()
                    Dim cmaStock As New OleDb.OleDbCommand
                    cmaStock.Connection = constock
                    cmaStock.CommandText = StockDrugSQL("DR_ID,DR_keikaDate", "DR_resecode='" & StrCheck(DR("D_ID")) & "'", 3)
                    Dim DR2 As OleDb.OleDbDataReader = cmaStock.ExecuteReader
                    While DR2.Read
                        strDrug = strDrug & "_在"
                        Dim cmaS As New OleDb.OleDbCommand
                        cmaS.Connection = constock
                        cmaS.CommandText = StockSQL("ST_number", CStr(DR2("DR_ID")), 1)
                        Dim DR3 As OleDb.OleDbDataReader = cmaS.ExecuteReader
                        While DR3.Read
                            strDrug = strDrug & StrR(CStr(DR3("ST_number")), 4)
                        End While
                        ' The inner reader and command are closed for each stock drug, before the
                        ' next DR2 row is read.
                        If DR3.IsClosed = False Then DR3.Close()
                        If cmaS IsNot Nothing Then cmaS.Dispose()
                    End While
                    If DR2.IsClosed = False Then DR2.Close()
                    If cmaStock IsNot Nothing Then cmaStock.Dispose()
                    ' The stock connection lives only for this one drug row. It is reopened on the
                    ' next row.
                    CloseNewStockCON(constock)
                End If

                ' Runs two SKs queries on the main connection. Any row with SK_sID equal to the
                ' drug sets "基 ". Any row with SK_kID equal to it then sets "登 ", which overwrites
                ' the first, so a drug found in both columns shows "登 ".
                If Bflug6 AndAlso Igrade > 3 Then
                    Dim cma2 As New OleDb.OleDbCommand
                    cma2.Connection = con
                    cma2.CommandText = "SELECT * FROM SKs WHERE SK_sID='" & StrCheck(DR("D_ID")) & "'"
                    Dim DR2 As OleDb.OleDbDataReader = cma2.ExecuteReader
                    Do While DR2.Read
                        strStock = "基 "
                    Loop
                    If DR2.IsClosed = False Then DR2.Close()
                    cma2.CommandText = "SELECT * FROM SKs WHERE SK_kID='" & StrCheck(DR("D_ID")) & "'"
                    DR2 = cma2.ExecuteReader
                    Do While DR2.Read
                        strStock = "登 "
                    Loop
                    If DR2.IsClosed = False Then DR2.Close()
                    If cma2 IsNot Nothing Then cma2.Dispose()
                End If

                ' For modes 6 and 7, the first item is D_name and the second is a detail line. The
                ' detail line holds a leading space, the marks, D_yakka through StrR with width 7,
                ' a marker and D_company. The marker is "後 " when the sixth character of D_data is
                ' 1; for example, D_data "00000100" gives Mid = "1". Otherwise the marker is a
                ' full-width space.
                If Iflug = 6 Or Iflug = 7 Then
                    ' This test omits BdbStock, so strDrug can hold only its initial padding here.
                    If Bflug5 AndAlso Igrade > 3 Then
                        obj.Items.Add(StrCheck(DR("D_name")))
                        If Val(Mid(DR("D_data"), 6, 1)) = 1 Then
                            obj.Items.Add(" " & strStock & strDrug & StrR(DR("D_yakka"), 7) & "後 " & StrCheck(DR("D_company")))
                        Else
                            obj.Items.Add(" " & strStock & strDrug & StrR(DR("D_yakka"), 7) & "　 " & StrCheck(DR("D_company")))
                        End If
                    Else
                        obj.Items.Add(StrCheck(DR("D_name")))
                        If Val(Mid(DR("D_data"), 6, 1)) = 1 Then
                            obj.Items.Add(" " & StrR(DR("D_yakka"), 7) & "後 " & StrCheck(DR("D_company")))
                        Else
                            obj.Items.Add(" " & StrR(DR("D_yakka"), 7) & "　 " & StrCheck(DR("D_company")))
                        End If
                    End If
                Else
                    ' Appends strStock and strDrug to the name. Both are empty unless a lookup
                    ' matched.
                    obj.Items.Add(StrCheck(DR("D_name")) & strStock & strDrug)
                End If
            End While
            If DR.IsClosed = False Then
                DR.Close()
            End If
        Catch ex As Exception
            ' The fill stops at the first error. Items already added stay in the cell, and Finally
            ' still disposes the command and closes the connection.
            Exit Sub
        Finally
            If cma IsNot Nothing Then cma.Dispose()
            CloseNewDrugCON(con)
        End Try
    End Sub
    ''' <summary>
    ''' Lists distinct I_name values from DrugDatas in a combo box. Iflug 2 filters by Sdata, with
    ''' Bflug choosing substring or prefix matching. Iflug 1 or any other value lists all names.
    ''' </summary>
    Public Sub SetDrugSeibunComboDaHy(ByVal obj As System.Windows.Forms.ComboBox, ByVal Bflug As Boolean, ByVal Iflug As Integer, Optional ByVal Sdata As String = "")

        '　Bflug:部分一致検索
        '　Iflug:1=全件　2=成分

        Dim cma As New OleDb.OleDbCommand
        Dim psql As String = ""
        Dim con As OleDb.OleDbConnection = OpenNewDrugCON()
        Try
            cma.Connection = con
            Select Case Iflug
                Case 1
                    psql = ""
                Case 2
                    If Bflug Then
                        psql = " instr(I_name,?)>0"
                    Else
                        ' The prefix width comes from Sdata. The default "" gives width 0.
                        Dim Ilen As Integer = Len(Sdata)
                        psql = " left(I_name," & CStr(Ilen) & ")=?"
                    End If
            End Select

            If Len(psql) > 0 Then
                cma.Parameters.AddWithValue("@Sdata", If(Sdata, ""))
                cma.CommandText = "SELECT DISTINCT I_name FROM DrugDatas WHERE" & psql & " ORDER BY I_name"
            Else
                cma.CommandText = "SELECT DISTINCT I_name FROM DrugDatas ORDER BY I_name"
            End If

            obj.Items.Clear()
            obj.Text = ""
            ' BeginUpdate is matched by EndUpdate on both the success path and the Catch path, so
            ' the box resumes painting even after a failed query.
            obj.BeginUpdate()
            Dim DR As OleDb.OleDbDataReader = cma.ExecuteReader
            While DR.Read
                obj.Items.Add(StrCheck(DR("I_name")))
            End While
            If DR.IsClosed = False Then
                DR.Close()
            End If
            obj.EndUpdate()
        Catch ex As Exception
            obj.EndUpdate()
            Exit Sub
        Finally
            If cma IsNot Nothing Then cma.Dispose()
            CloseNewDrugCON(con)
        End Try

    End Sub
	''' <summary>
	''' Fills a combo box with G_name from DrugGenerals. Iflug 2 searches G_name and Iflug 3
	''' searches G_kana, with Bflug choosing substring or prefix matching. Results are always sorted
	''' by G_name.
	''' </summary>
	Public Sub SetDrugGeneralComboDaHy(ByVal obj As System.Windows.Forms.ComboBox, ByVal Bflug As Boolean, ByVal Iflug As Integer, ByVal Sdata As String)

		'　Bflug:部分一致検索
		'　Iflug:1=全件　2=名称　3=カナ


		Dim cma As New OleDb.OleDbCommand
		Dim psql As String = ""
		Dim con As OleDb.OleDbConnection = OpenNewDrugCON()
		Try
			cma.Connection = con
			Select Case Iflug
				Case 1
					psql = ""
				Case 2
					If Bflug Then
						psql = " instr(G_name,?)>0"
					Else
						Dim Ilen As Integer = Len(Sdata)
						psql = " left(G_name," & CStr(Ilen) & ")=?"
					End If
				Case 3
					If Bflug Then
						psql = " instr(G_kana,?)>0"
					Else
						Dim Ilen As Integer = Len(Sdata)
						psql = " left(G_kana," & CStr(Ilen) & ")=?"
					End If
			End Select

			If Len(psql) > 0 Then
				cma.Parameters.AddWithValue("@Sdata", If(Sdata, ""))
				' All columns are selected, but only G_name is read from each row.
				cma.CommandText = "SELECT * FROM DrugGenerals WHERE" & psql & " ORDER BY G_name"
			Else
				cma.CommandText = "SELECT * FROM DrugGenerals ORDER BY G_name"
			End If

			obj.Items.Clear()
			obj.Text = ""
			obj.BeginUpdate()
			Dim DR As OleDb.OleDbDataReader = cma.ExecuteReader
			While DR.Read
				obj.Items.Add(StrCheck(DR("G_name")))
			End While

			If DR.IsClosed = False Then
				DR.Close()
			End If
			obj.EndUpdate()
		Catch ex As Exception
			obj.EndUpdate()
			Exit Sub
		Finally
			If cma IsNot Nothing Then cma.Dispose()
			CloseNewDrugCON(con)
		End Try

	End Sub
    ''' <summary>
    ''' Lists drugs linked through SKs to the key in Sdata. Rows are joined on SK_kID = D_ID and
    ''' filtered on SK_sID = Sdata. Each entry's text is built from optional kNo, price and stock
    ''' parts, and Iflug decides whether it is added as plain text or as a key/value pair.
    ''' </summary>
    Public Sub SetDrugTouKouhatuComboDaHy(ByVal obj As ComboBox, ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, ByVal Bflug3 As Boolean, ByVal Bflug4 As Boolean, ByVal Istock_mozi As Integer, ByVal Iflug As Integer, ByVal Sdata As String)

        '　Bflug:kouNo順
        '　Bflug2:廃止していない
        '　Bflug3:kouNo表示
        '　Bflug4:薬価表示
        '　Istock_mozi:在庫の表示文字数（0表示無し）
        '　Iflug:0=文字列のみ、名称を入れる　1=DataCollectionで、D_IDを入れる　　2=DataCollectionで、SK_IDを入れる
        ' 薬品マスター

        Dim cma As New OleDb.OleDbCommand
        Dim st As String
        Dim WC(2) As String
        Dim con As OleDb.OleDbConnection = OpenNewDrugCON()
        Try
            cma.Connection = con

            If Bflug Then   'k_No
                WC(0) = " ORDER BY SK_kNo ASC"
            Else
                WC(0) = " ORDER BY D_kana ASC"
            End If

            If Bflug2 Then  '廃止含む
                WC(1) = ""
            Else
                ' Uses the same 8-character expiry test as the grid-cell routine.
                WC(1) = " NOT (LEN(D_keikaDate)=8 AND D_keikaDate <'" & Format(Now, "yyyyMMdd") & "')"
            End If

            If Len(WC(1)) > 0 Then
                ' Both column lists include SK_ID, SK_kNo, D_ID, D_name and D_yakka, which are all
                ' the fields the loop reads.
                cma.CommandText = "SELECT SK_ID,SK_kNo,D_ID,D_name,D_yakka,D_company,D_data,D_keikaDate FROM DrugDatas,SKs WHERE SK_kID=D_ID AND SK_sID=? AND" & WC(1) & WC(0)
            Else
                cma.CommandText = "SELECT SK_ID,SK_kNo,D_ID,D_name,D_yakka FROM DrugDatas,SKs WHERE SK_kID=D_ID AND SK_sID=? " & WC(0)
            End If
            ' This single positional parameter fills SK_sID=? and is always bound.
            cma.Parameters.AddWithValue("@Sdata", If(Sdata, ""))

            ' The box is hidden and pending messages are processed before refilling. Both the
            ' success path and the error path make it visible again.
            obj.Visible = False
            Application.DoEvents()
            obj.Items.Clear()
            obj.Text = ""
            obj.BeginUpdate()
            ' Iflug 1 and 2 add DictionaryEntry items, showing Key and using Value. Values above 2
            ' set these members but fall to the plain-string branch below.
            If Iflug > 0 Then
                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"
            End If
            Dim DRs As OleDb.OleDbDataReader = cma.ExecuteReader
            While DRs.Read
                st = ""
                If Bflug3 Then
                    ' Example: SK_kNo 12 and D_name "X" give "12_X".
                    st = Format(DRs("SK_kNo"), "#######") & "_" & StrCheck(DRs("D_name"))
                Else
                    st = StrCheck(DRs("D_name"))
                End If

                If Bflug4 Then
                    ' Example: D_yakka 15.5 appends "_(15.5)".
                    st = st & "_(" & Format(DRs("D_yakka"), "#######.##") & ")"
                Else
                    st = st
                End If
                ' Istock_mozi 1 appends only "_在" per matching stock drug. Values above 1 also
                ' append the last 5 characters of each ST_number; for example, "000123" gives
                ' "00123".
                If Istock_mozi > 0 AndAlso Igrade > 3 AndAlso BdbStock Then
                    '在庫
                    Dim constock As OleDb.OleDbConnection = OpenNewStockCON()
                    Dim cmaStock As New OleDb.OleDbCommand
                    cmaStock.Connection = constock
                    cmaStock.CommandText = StockDrugSQL("DR_ID,DR_keikaDate", "DR_resecode='" & StrCheck(DRs("D_ID")) & "'", 3)
                    Dim DR2 As OleDb.OleDbDataReader = cmaStock.ExecuteReader
                    Do While DR2.Read
                        st = st & "_在"
                        If Istock_mozi > 1 Then

                            Dim cmaS As New OleDb.OleDbCommand
                            cmaS.Connection = constock
                            cmaS.CommandText = StockSQL("ST_number", DR2("DR_ID"), 1)
                            Dim DR3 As OleDb.OleDbDataReader = cmaS.ExecuteReader
                            While DR3.Read
                                st = st & Microsoft.VisualBasic.Right(DR3("ST_number"), 5)
                            End While
                            If DR3.IsClosed = False Then DR3.Close()
                            If cmaS IsNot Nothing Then cmaS.Dispose()
                        End If
                    Loop
                    If DR2.IsClosed = False Then
                        DR2.Close()
                    End If
                    If cmaStock IsNot Nothing Then cmaStock.Dispose()
                    CloseNewStockCON(constock)
                End If

                ' The value is D_ID for Iflug 1 and SK_ID for Iflug 2. Any other Iflug adds the
                ' text alone.
                If Iflug = 1 Then
                    obj.Items.Add(New DictionaryEntry(st, DRs("D_ID")))
                ElseIf Iflug = 2 Then
                    obj.Items.Add(New DictionaryEntry(st, DRs("SK_ID")))
                Else
                    obj.Items.Add(st)
                End If
            End While
            obj.EndUpdate()
            obj.Visible = True
            Application.DoEvents()
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            Exit Sub
        Finally
            If cma IsNot Nothing Then cma.Dispose()
            CloseNewDrugCON(con)
        End Try

    End Sub
    ''' <summary>
    ''' Fills a grid combo cell the same way as the combo-box version. It skips the Text reset,
    ''' BeginUpdate and visibility toggle, and instead processes pending messages before and after
    ''' the load.
    ''' </summary>
    Public Sub SetDrugTouKouhatuDGVComboDaHy(ByVal obj As DataGridViewComboBoxCell, ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, ByVal Bflug3 As Boolean, ByVal Bflug4 As Boolean, ByVal Istock_mozi As Integer, ByVal Iflug As Integer, ByVal Sdata As String)

        '　Bflug:kouNo順
        '　Bflug2:廃止していない
        '　Bflug3:kouNo表示
        '　Bflug4:薬価表示
        '　Istock_mozi:在庫の表示文字数（0表示無し）
        '　Iflug:0=文字列のみ、名称を入れる　1=DataCollectionで、D_IDを入れる　　2=DataCollectionで、SK_IDを入れる
        ' 薬品マスター
        Dim cma As New OleDb.OleDbCommand
        Dim st As String
        Dim WC(2) As String
        Dim con As OleDb.OleDbConnection = OpenNewDrugCON()
        Try
            cma.Connection = con
            If Bflug Then   'k_No
                WC(0) = " ORDER BY SK_kNo ASC"
            Else
                WC(0) = " ORDER BY D_kana ASC"
            End If

            If Bflug2 Then  '廃止含む
                WC(1) = ""
            Else
                WC(1) = " NOT (LEN(D_keikaDate)=8 AND D_keikaDate <'" & Format(Now, "yyyyMMdd") & "')"
            End If

            If Len(WC(1)) > 0 Then
                cma.CommandText = "SELECT SK_ID,SK_kNo,D_ID,D_name,D_yakka,D_company,D_data,D_keikaDate FROM DrugDatas,SKs WHERE SK_kID=D_ID AND SK_sID=? AND" & WC(1) & WC(0)
            Else
                cma.CommandText = "SELECT SK_ID,SK_kNo,D_ID,D_name,D_yakka FROM DrugDatas,SKs WHERE SK_kID=D_ID AND SK_sID=? " & WC(0)
            End If
            ' Binds Sdata, or "" when it is Nothing, to the SK_sID placeholder.
            cma.Parameters.AddWithValue("@Sdata", If(Sdata, ""))
            Application.DoEvents()
            obj.Items.Clear()
            If Iflug > 0 Then
                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"
            End If
            Dim DRs As OleDb.OleDbDataReader = cma.ExecuteReader
            While DRs.Read
                st = ""
                If Bflug3 Then
                    st = Format(DRs("SK_kNo"), "#######") & "_" & StrCheck(DRs("D_name"))
                Else
                    st = StrCheck(DRs("D_name"))
                End If

                If Bflug4 Then
                    st = st & "_(" & Format(DRs("D_yakka"), "#######.##") & ")"
                Else
                    st = st
                End If
                If Istock_mozi > 0 AndAlso Igrade > 3 AndAlso BdbStock Then
                    '在庫
                    Dim constock As OleDb.OleDbConnection = OpenNewStockCON()
                    Dim cmaStock As New OleDb.OleDbCommand
                    cmaStock.Connection = constock
                    cmaStock.CommandText = StockDrugSQL("DR_ID,DR_keikaDate", "DR_resecode='" & StrCheck(DRs("D_ID")) & "'", 3)
                    Dim DR2 As OleDb.OleDbDataReader = cmaStock.ExecuteReader
                    Do While DR2.Read
                        st = st & "_在"
                        If Istock_mozi > 1 Then

                            Dim cmaS As New OleDb.OleDbCommand
                            cmaS.Connection = constock
                            cmaS.CommandText = StockSQL("ST_number", DR2("DR_ID"), 1)
                            Dim DR3 As OleDb.OleDbDataReader = cmaS.ExecuteReader
                            While DR3.Read
                                st = st & Microsoft.VisualBasic.Right(DR3("ST_number"), 5)
                            End While
                            If DR3.IsClosed = False Then DR3.Close()
                            If cmaS IsNot Nothing Then cmaS.Dispose()
                        End If
                    Loop
                    If DR2.IsClosed = False Then
                        DR2.Close()
                    End If
                    If cmaStock IsNot Nothing Then cmaStock.Dispose()
                    CloseNewStockCON(constock)
                End If

                If Iflug = 1 Then
                    obj.Items.Add(New DictionaryEntry(st, DRs("D_ID")))
                ElseIf Iflug = 2 Then
                    obj.Items.Add(New DictionaryEntry(st, DRs("SK_ID")))
                Else
                    obj.Items.Add(st)
                End If
            End While
            Application.DoEvents()
        Catch ex As Exception
            ' On error the routine returns with the items added so far. Finally still closes the
            ' drug connection.
            Exit Sub
        Finally
            If cma IsNot Nothing Then cma.Dispose()
            CloseNewDrugCON(con)
        End Try

    End Sub

End Module
