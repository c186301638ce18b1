' Fills a ComboBox or ListBox with drug rows from the DrugDatas table, and custom-draws one
' combo's items in colors. Both fill routines build a WHERE clause from four pieces held in sSQL:
' the search condition, the adopted-only filter, the past-date exclusion and the ORDER BY. They
' run it on a connection from OpenNewDrugCON and add one display string per row, or two rows of
' text for Iflug 6 and 9. Extra lookups can append the markers "_在", "_経", "_基" and "_登" to an
' item's text. ComboBox_DrawItem reads those markers back to choose a text color, so the marker
' strings must stay the same in the fill and draw code.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module DataHyouziB
    ''' <summary>
    ''' Iflug chooses either the column to search (2 to 5) or a reference-code match (6 to 11).
    ''' Bflug7 makes every item a DictionaryEntry of display text and D_ID, so callers can read the
    ''' ID through ValueMember. Otherwise items are plain strings. Any exception is swallowed by the
    ''' Catch, and the combo is shown again with whatever items were added before the failure.
    ''' </summary>
    Public Sub SetDrugComboDaHy(ByVal obj As ComboBox, ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, _
                                ByVal Bflug3 As Boolean, ByVal Bflug4 As Boolean, Optional ByVal Iflug As Integer = 1, Optional ByVal Bflug5 As Boolean = False, _
                                Optional ByVal Bflug6 As Boolean = False, Optional ByVal Bflug7 As Boolean = False, Optional ByVal Sdata As String = "")
        '　Bflug:漢字名表示 Bflug2:経過処方も表示 Bflug3:採用薬のみ表示 Bflug4:文字列を含む 
        '　Iflug　1:ALL 2:ID 3:一般名　4:漢字名 5:カナ 6:商品名  7:後発を含む 　8:商品名 i前　9:後発を含む i前 
        '　Bflug5:病院の時に在庫と経過を表示するか
        '　10:後発を含む p前　11:後発を含む p前
        '　Bflug6:DrugCo3.Tagがかわる　True:D_ID False:　D_name
        '　Bflug7:proOpen2=trueの時　Falseがカナ順
        Dim sSQL(3) As String
        ' When Bflug6 is set, this connection is also used for the per-row SKs lookups while the
        ' main reader is still open.
        Dim OraDB As System.Data.OleDb.OleDbConnection = OpenNewDrugCON()
        Dim OraDR As System.Data.OleDb.OleDbDataReader
        Dim OraCom As New System.Data.OleDb.OleDbCommand
        Dim Ilen As Integer
        Dim bUpd As Boolean = False
        Try
            OraCom.Connection = OraDB

            ' Every reference-code mode (Iflug above 5) sorts by price, highest first, then by
            ' kana. For example, Iflug 7 lists the most expensive matching drug first. Lower modes
            ' sort by D_name when Bflug is set and by D_kana otherwise.
            If Iflug > 5 Then
                sSQL(0) = " ORDER BY D_yakka DESC,D_kana ASC"
            ElseIf Bflug Then
                sSQL(0) = " ORDER BY D_name ASC"
            Else
                sSQL(0) = " ORDER BY D_kana ASC"
            End If

            If Not Bflug2 Then
                ' Compares text against today's date formatted as yyyyMMdd. This works because a
                ' fixed 8-character yyyyMMdd string sorts the same way as the date. Only
                ' 8-character values earlier than today are dropped; a D_keikaDate of any other
                ' length, including empty, is kept.
                sSQL(1) = " NOT (LEN(D_keikaDate)=8 AND D_keikaDate <'" & Format(Now, "yyyyMMdd") & "')"
            End If

            ' The piece is left empty when Bflug3 is True, so the adopted-only filter then
            ' disappears from the WHERE clause.
            If Not Bflug3 Then sSQL(2) = " D_saiyou = 1"

            '2:ID 3:一般名　4:漢字名 5:カナ 6:商品名
            'KSKdrugNameSearch_Click() 検索ボタンのみ bflug3=false
            Select Case Iflug
                ' Mode 1 adds no search condition. Any Iflug outside 1 to 11 also leaves sSQL(3)
                ' empty, and no parameter is added.
                Case 1
                    sSQL(3) = ""
                Case 2
                    If Bflug4 Then
                        ' Bflug4 gives a contains-match. Otherwise the prefix length is taken from
                        ' Sdata, so Sdata "ABC" gives left(D_ID,3)=?. OleDb binds ? markers by
                        ' position, so this single parameter fills the only marker, and appending
                        ' "" turns Nothing into an empty string.
                        sSQL(3) = " instr(D_ID,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(D_ID," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 3
                    If Bflug4 Then
                        sSQL(3) = " instr(I_name,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(I_name," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 4
                    If Bflug4 Then
                        ' Mode 4 searches D_kana and mode 5 searches D_name, as the code shows.
                        sSQL(3) = " instr(D_kana,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(D_kana," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 5
                    If Bflug4 Then
                        sSQL(3) = " instr(D_name,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(D_name," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 6, 8     '基準番号前方一致
                    ' Only the first 9 characters of Sdata are compared against the first 9
                    ' characters of D_kizyunCode, so a longer code is truncated before binding.
                    sSQL(3) = " left(D_kizyunCode,9)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 9))
                Case 7	'後発△基準番号検索
                    ' The 6th character of D_data being '1' is the same flag the row loop later
                    ' checks to add the 後 tag. So mode 7 lists only rows carrying that flag.
                    sSQL(3) = " mid(D_data,6,1)='1' AND left(D_kizyunCode,9)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 9))
                Case 9, 11    '基準番号(1_4規制除く）検索
                    ' Compares only 7 characters, which widens the match compared with modes 6, 7
                    ' and 8.
                    sSQL(3) = " left(D_kizyunCode,7)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 7))
                Case 10     '後発△基準番号(1_4規制除く）検索
                    sSQL(3) = " mid(D_data,6,1)='1' AND left(D_kizyunCode,7)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 7))
            End Select

            ' The pieces are concatenated in the order 3, 2, 1, and each gets " AND" only when a
            ' later piece is non-empty. For a search, adopted-only and exclusion together this
            ' gives "WHERE left(...)=? AND D_saiyou = 1 AND NOT (...)". With only pieces 3 and 1
            ' it gives "... =? AND NOT (...)".
            If Len(sSQL(3)) > 0 And (Len(sSQL(1)) > 0 Or Len(sSQL(2)) > 0) Then
                sSQL(3) = sSQL(3) & " AND"
            End If

            If Len(sSQL(1)) > 0 And Len(sSQL(2)) > 0 Then
                sSQL(2) = sSQL(2) & " AND"
            End If

            ' With no condition at all, the query drops the WHERE and selects only D_ID and
            ' D_name. Bflug5 is therefore forced off, because its decoration reads D_keikaDate.
            ' Iflug above 5 always produces a condition, so the price and D_data columns are
            ' present whenever the loop reads them.
            If Len(sSQL(3) & sSQL(2) & sSQL(1)) > 0 Then
                OraCom.CommandText = "SELECT D_ID,D_name,D_yakka,D_company,D_data,D_keikaDate FROM DrugDatas WHERE" & _
                                sSQL(3) & sSQL(2) & sSQL(1) & sSQL(0)
            Else
                OraCom.CommandText = "SELECT D_ID,D_name FROM DrugDatas " & sSQL(0)
                Bflug5 = False
            End If
            Dim DBKEy As String
            ' The control is hidden, and DoEvents lets pending paints run before the reload. bUpd
            ' records that an EndUpdate is owed, so the Catch can balance BeginUpdate.
            obj.Visible = False
            System.Windows.Forms.Application.DoEvents()
            obj.Items.Clear()
            obj.Text = ""
            obj.BeginUpdate()
            bUpd = True
            ' DisplayMember and ValueMember are set only here. Without Bflug7, whatever the caller
            ' set earlier stays in place.
            If Bflug7 Then
                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"
            End If
            OraDR = OraCom.ExecuteReader()

            While OraDR.Read()
                DBKEy = ""
                ' Modes 6 and 9 add two items per drug: the name, then an indented line with the
                ' price padded by StrR to 10 and the company. When Bflug7 is set, both items carry
                ' the same D_ID.
                If Iflug = 6 Or Iflug = 9 Then       '商品名処方
                    '後発医薬品は最後に
                    If Bflug7 Then
                        obj.Items.Add(New System.Collections.DictionaryEntry(StrCheck(OraDR("D_name")), OraDR("D_ID")))
                    Else
                        obj.Items.Add(StrCheck(OraDR("D_name")))
                    End If

                    If Val(Mid$(OraDR("D_data"), 6, 1)) = 1 Then                     '後発医薬品は最後に
                        DBKEy = "　　" & StrR(OraDR("D_yakka"), 10) & "　後　" & StrCheck(OraDR("D_company"))
                    Else
                        DBKEy = "　　" & StrR(OraDR("D_yakka"), 10) & "　　　" & StrCheck(OraDR("D_company"))
                    End If
                    If Bflug7 Then
                        obj.Items.Add(New System.Collections.DictionaryEntry(DBKEy, OraDR("D_ID")))
                    Else
                        obj.Items.Add(DBKEy)
                    End If
                Else
                    ' Modes 7 and 10 append the price in parentheses, so a price of 12.5 gives
                    ' "name_(12.5)". Modes 8 and 11 also add 後 when the 6th character of D_data is
                    ' 1.
                    If Iflug = 7 Or Iflug = 10 Then
                        DBKEy = StrCheck(OraDR("D_name")) & "_(" & Format(OraDR("D_yakka"), "#######.##") & ")"          '後発の検索
                    ElseIf Iflug = 8 Or Iflug = 11 Then
                        If Val(Mid$(OraDR("D_data"), 6, 1)) = 1 Then
                            DBKEy = StrCheck(OraDR("D_name")) & "_(" & Format(OraDR("D_yakka"), "#######.##") & ")　後　"       '後発の検索
                        Else
                            DBKEy = StrCheck(OraDR("D_name")) & "_(" & Format(OraDR("D_yakka"), "#######.##") & ")"          '後発の検索
                        End If
                    Else
                        DBKEy = StrCheck(OraDR("D_name"))
                    End If
                    ' This decoration runs only when Igrade is above 3. If BdbStock is set, a
                    ' separate stock connection is opened and closed for every row. Each stock row
                    ' matching D_ID appends "_在" and the last 5 characters of each ST_number. It
                    ' then appends "_経" and the last 4 characters of a date, preferring the stock
                    ' date over the drug's own D_keikaDate.
                    If Bflug5 Then            '選択時に在庫検索及び経過検索も行う(病院の時)通常は推し事
                        If Igrade > 3 Then
                            If BdbStock Then
                                Dim OraDB2 As System.Data.OleDb.OleDbConnection = OpenNewStockCON()
                                Dim OraDR2 As System.Data.OleDb.OleDbDataReader = Nothing
                                Dim OraCom2 As New System.Data.OleDb.OleDbCommand
                                Dim OraDR3 As System.Data.OleDb.OleDbDataReader = Nothing
                                Dim OraCom3 As System.Data.OleDb.OleDbCommand = Nothing
                                Try
                                OraCom2.Connection = OraDB2
                                OraCom2.CommandText = StockDrugSQL("DR_ID,DR_keikaDate", "DR_resecode='" & StrCheck(OraDR("D_ID")) & "'", 3)
                                OraDR2 = OraCom2.ExecuteReader()
                                While OraDR2.Read()
                                    DBKEy = DBKEy & "_在"
                                    OraCom3 = New System.Data.OleDb.OleDbCommand
                                    OraCom3.Connection = OraDB2
                                    OraCom3.CommandText = StockSQL("ST_number", OraDR2("DR_ID"), 1)
                                    OraDR3 = OraCom3.ExecuteReader()
                                    While OraDR3.Read()
                                        DBKEy = DBKEy & Microsoft.VisualBasic.Right(OraDR3("ST_number"), 5)
                                    End While
                                    If Not OraDR3.IsClosed Then OraDR3.Close()
                                    If Not OraCom3 Is Nothing Then OraCom3.Dispose()
                                    ' Val of an empty or non-numeric value is 0, so only values
                                    ' above 20000000, such as an 8-digit yyyyMMdd, add the "_経"
                                    ' tag with their last 4 digits.
                                    If Val(StrCheck(OraDR2("DR_keikaDate"))) > 20000000 Then
                                        DBKEy = DBKEy & "_経" & Microsoft.VisualBasic.Right(StrCheck(OraDR2("DR_keikaDate")), 4)
                                    ElseIf Val(StrCheck(OraDR("D_keikaDate"))) > 20000000 Then
                                        DBKEy = DBKEy & "_経" & Microsoft.VisualBasic.Right(StrCheck(OraDR("D_keikaDate")), 4)
                                    End If
                                End While
                                Finally
                                    If Not OraDR3 Is Nothing AndAlso Not OraDR3.IsClosed Then OraDR3.Close()
                                    If Not OraCom3 Is Nothing Then OraCom3.Dispose()
                                    If Not OraDR2 Is Nothing AndAlso Not OraDR2.IsClosed Then OraDR2.Close()
                                    If Not OraCom2 Is Nothing Then OraCom2.Dispose()
                                    CloseNewStockCON(OraDB2)
                                End Try

                            Else
                                ' Without the stock database, only the drug's own D_keikaDate can
                                ' add the "_経" tag.
                                If Val(StrCheck(OraDR("D_keikaDate"))) > 20000000 Then
                                    DBKEy = DBKEy & "_経" & Microsoft.VisualBasic.Right(StrCheck(OraDR("D_keikaDate")), 4)
                                End If
                            End If
                        End If
                    End If
                    ' Adds "_基" if any SKs row has SK_sID equal to D_ID, and "_登" if any has
                    ' SK_kID equal to it. Exit While limits each marker to one occurrence. The
                    ' same command is reused with its single parameter, and only CommandText
                    ' changes.
                    If Bflug6 Then
                        If Igrade > 3 Then
                            Dim OraDR4 As System.Data.OleDb.OleDbDataReader
                            Dim OraCom4 As New System.Data.OleDb.OleDbCommand
                            OraCom4.Connection = OraDB
                            OraCom4.CommandText = "SELECT * FROM SKs WHERE SK_sID=?"
                            OraCom4.Parameters.AddWithValue("@ID", StrCheck(OraDR("D_ID")))
                            OraDR4 = OraCom4.ExecuteReader()
                            While OraDR4.Read()
                                DBKEy = DBKEy & "_基"
                                Exit While
                            End While
                            If Not OraDR4.IsClosed Then OraDR4.Close()
                            OraCom4.CommandText = "SELECT * FROM SKs WHERE SK_kID=?"
                            OraDR4 = OraCom4.ExecuteReader()
                            While OraDR4.Read()
                                DBKEy = DBKEy & "_登"
                                Exit While
                            End While
                            If Not OraDR4.IsClosed Then OraDR4.Close()
                            If Not OraCom4 Is Nothing Then OraCom4.Dispose()
                        End If
                    End If

                    If Bflug7 Then
                        obj.Items.Add(New System.Collections.DictionaryEntry(DBKEy, OraDR("D_ID")))
                    Else
                        obj.Items.Add(DBKEy)
                    End If
                End If
            End While

            ' The main reader is closed here before the control is redrawn.
            If Not OraDR.IsClosed Then OraDR.Close()

            ' bUpd is cleared right after EndUpdate, so a later exception does not call EndUpdate
            ' a second time.
            obj.EndUpdate()
            bUpd = False
            obj.Visible = True
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ' EndUpdate is called only if BeginUpdate actually ran, and the control is always made
            ' visible again.
            If bUpd Then obj.EndUpdate()
            obj.Visible = True
        Finally
            ' Runs on success and on failure alike, so the drug connection is always handed to
            ' CloseNewDrugCON.
            If Not OraCom Is Nothing Then OraCom.Dispose()
            CloseNewDrugCON(OraDB)
        End Try
    End Sub
    '----------------------------------------------
    Public Sub ComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' The handler only has an effect on combos set to owner-draw. Its color rule depends on
        ' the marker strings the fill routines append.
        Dim sTmp As String
        Dim imojifrag As Integer = 0
        Dim myBrush As System.Drawing.SolidBrush
        Dim myFont As System.Drawing.Font

        '背景を描く
        e.DrawBackground()
        Dim cmb As ComboBox = DirectCast(sender, System.Windows.Forms.ComboBox)
        ' Every other combo wired to this handler exits after the background is drawn, so no text
        ' is painted for it.
        If cmb.Name <> "cons_drugCO1" Then Exit Sub

        ' An index of -1 means the edit portion is being drawn, so the combo's current text is
        ' used instead of an item.
        If e.Index > -1 Then
            sTmp = cmb.Items(e.Index).ToString
        Else
            sTmp = cmb.Text
        End If

        myFont = New System.Drawing.Font(cmb.Font.Name, cmb.Font.Size)
        myBrush = New System.Drawing.SolidBrush( _
            System.Drawing.Color.FromArgb(255, 0, 0, 200))

        ' The markers add to a code: "_在" counts 1, "_基" and "_登" count 2 each, and "_経" counts 4.
        ' "_在" plus "_経" gives 5 and a blue-green color. "_基" plus "_登" gives 4, the same green as
        ' "_経" alone. Any sum above 5 falls to Case Else.
        If Strings.InStr(sTmp, "_在") > 0 Then imojifrag = imojifrag + 1
        If Strings.InStr(sTmp, "_基") > 0 Then imojifrag = imojifrag + 2
        If Strings.InStr(sTmp, "_登") > 0 Then imojifrag = imojifrag + 2
        If Strings.InStr(sTmp, "_経") > 0 Then imojifrag = imojifrag + 4

        ' Selected items always use the system foreground color, whatever markers they carry. The
        ' initial dark blue of the brush is always overwritten.
        If (e.State And System.Windows.Forms.DrawItemState.Selected) _
            <> System.Windows.Forms.DrawItemState.Selected Then
            Select Case imojifrag
                Case 0
                    myBrush.Color = e.ForeColor
                Case 1
                    myBrush.Color = System.Drawing.Color.FromArgb(255, 255, 0, 0)
                Case 2
                    myBrush.Color = System.Drawing.Color.FromArgb(255, 0, 0, 255)
                Case 3
                    myBrush.Color = System.Drawing.Color.FromArgb(255, 255, 0, 255)
                Case 4
                    myBrush.Color = System.Drawing.Color.FromArgb(255, 0, 200, 0)
                Case 5
                    myBrush.Color = System.Drawing.Color.FromArgb(255, 0, 200, 100)
                Case Else
                    myBrush.Color = System.Drawing.Color.FromArgb(255, 100, 200, 0)
            End Select
        Else
            myBrush.Color = e.ForeColor
        End If

        ' Centers the text vertically: a 20-pixel row with 14-pixel text gives an offset of 3.
        Dim fH As Single = (e.Bounds.Height - e.Graphics.MeasureString(sTmp, myFont).Height) / 2
        e.Graphics.DrawString(sTmp, myFont, _
            myBrush, e.Bounds.X, e.Bounds.Y + fH)

        ' The font and brush are created on every draw call and released here.
        myFont.Dispose()
        myBrush.Dispose()

        'フォーカスを示す四角を描く
        e.DrawFocusRectangle()
    End Sub

    '***********************************************************************
    Public Sub SetDrugListDaHy(ByVal obj As ListBox, ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, _
                                    ByVal Bflug3 As Boolean, ByVal Bflug4 As Boolean, ByVal Iflug As Integer, ByVal Bflug5 As Boolean, _
                                    ByVal Bflug6 As Boolean, ByVal Sdata As String)
        '　Bflug:漢字名表示 Bflug2:経過処方も表示 Bflug3:採用薬のみ表示 Bflug4:文字列を含む 
        '　Iflug　1:ALL 2:ID 3:一般名　4:漢字名 5:カナ 6:商品名  7:後発を含む 　8:商品名 i前　9:後発を含む i前 
        '　Bflug5:病院の時に在庫と経過を表示するか
        '　10:後発を含む p前　11:後発を含む p前
        '　Bflug6:DrugCo3.Tagがかわる　True:D_ID False:　D_name
        Dim sSQL(3) As String
        ' Fills a ListBox with the same query and text rules as SetDrugComboDaHy. Here Bflug6
        ' plays the DictionaryEntry role that Bflug7 has in the combo fill, no SKs markers are
        ' added, and every parameter is required.
        Dim OraDB As System.Data.OleDb.OleDbConnection = OpenNewDrugCON()
        Dim OraDR As System.Data.OleDb.OleDbDataReader
        Dim OraCom As New System.Data.OleDb.OleDbCommand
        Dim Ilen As Integer
        Dim bUpd As Boolean = False
        Try
            OraCom.Connection = OraDB

            ' The ordering, date exclusion and adopted-only rules match the combo fill exactly, so
            ' changes must be made in both places.
            If Iflug > 5 Then
                sSQL(0) = " ORDER BY D_yakka DESC,D_kana ASC"
            ElseIf Bflug Then
                sSQL(0) = " ORDER BY D_name ASC"
            Else
                sSQL(0) = " ORDER BY D_kana ASC"
            End If

            If Not Bflug2 Then
                sSQL(1) = " NOT (LEN(D_keikaDate)=8 AND D_keikaDate <'" & Format(Now, "yyyyMMdd") & "')"
            End If

            If Not Bflug3 Then sSQL(2) = " D_saiyou = 1"

            '2:ID 3:一般名　4:漢字名 5:カナ 6:商品名
            'KSKdrugNameSearch_Click() 検索ボタンのみ bflug3=false
            Select Case Iflug
                Case 1
                    sSQL(3) = ""
                Case 2
                    If Bflug4 Then
                        sSQL(3) = " instr(D_ID,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(D_ID," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 3
                    If Bflug4 Then
                        sSQL(3) = " instr(I_name,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(I_name," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 4
                    If Bflug4 Then
                        sSQL(3) = " instr(D_kana,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(D_kana," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 5
                    If Bflug4 Then
                        sSQL(3) = " instr(D_name,?)>0"
                    Else
                        Ilen = Len(Sdata)
                        sSQL(3) = " left(D_name," & CStr(Ilen) & ")=?"
                    End If
                    OraCom.Parameters.AddWithValue("@Sdata", Sdata & "")
                Case 6, 8     '基準番号前方一致
                    sSQL(3) = " left(D_kizyunCode,9)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 9))
                Case 7	'後発△基準番号検索
                    sSQL(3) = " mid(D_data,6,1)='1' AND left(D_kizyunCode,9)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 9))
                Case 9, 11    '基準番号(1_4規制除く）検索
                    sSQL(3) = " left(D_kizyunCode,7)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 7))
                Case 10     '後発△基準番号(1_4規制除く）検索
                    sSQL(3) = " mid(D_data,6,1)='1' AND left(D_kizyunCode,7)=?"
                    OraCom.Parameters.AddWithValue("@Sdata", Left(Sdata, 7))
            End Select

            If Len(sSQL(3)) > 0 And (Len(sSQL(1)) > 0 Or Len(sSQL(2)) > 0) Then
                sSQL(3) = sSQL(3) & " AND"
            End If

            If Len(sSQL(1)) > 0 And Len(sSQL(2)) > 0 Then
                sSQL(2) = sSQL(2) & " AND"
            End If

            ' As in the combo fill, the no-condition query selects only D_ID and D_name and forces
            ' Bflug5 off.
            If Len(sSQL(3) & sSQL(2) & sSQL(1)) > 0 Then
                OraCom.CommandText = "SELECT D_ID,D_name,D_yakka,D_company,D_data,D_keikaDate FROM DrugDatas WHERE" & _
                                sSQL(3) & sSQL(2) & sSQL(1) & sSQL(0)
            Else
                OraCom.CommandText = "SELECT D_ID,D_name FROM DrugDatas " & sSQL(0)
                Bflug5 = False
            End If
            Dim DBKEy As String
            obj.Visible = False
            System.Windows.Forms.Application.DoEvents()
            obj.Items.Clear()
            obj.Text = ""
            obj.BeginUpdate()
            bUpd = True
            ' Key and Value are the property names of DictionaryEntry, so the list shows the text
            ' and returns D_ID.
            If Bflug6 Then
                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"
            End If
            OraDR = OraCom.ExecuteReader()

            While OraDR.Read()
                DBKEy = ""
                ' Modes 6 and 9 add a name line and a price-and-company line per drug, as in the
                ' combo fill.
                If Iflug = 6 Or Iflug = 9 Then       '商品名処方
                    '後発医薬品は最後に
                    If Bflug6 Then
                        obj.Items.Add(New System.Collections.DictionaryEntry(StrCheck(OraDR("D_name")), OraDR("D_ID")))
                    Else
                        obj.Items.Add(StrCheck(OraDR("D_name")))
                    End If

                    If Val(Mid$(OraDR("D_data"), 6, 1)) = 1 Then                     '後発医薬品は最後に
                        DBKEy = "　　" & StrR(OraDR("D_yakka"), 10) & "　後　" & StrCheck(OraDR("D_company"))
                    Else
                        DBKEy = "　　" & StrR(OraDR("D_yakka"), 10) & "　　　" & StrCheck(OraDR("D_company"))
                    End If
                    If Bflug6 Then
                        obj.Items.Add(New System.Collections.DictionaryEntry(DBKEy, OraDR("D_ID")))
                    Else
                        obj.Items.Add(DBKEy)
                    End If
                Else
                    If Iflug = 7 Or Iflug = 10 Then
                        DBKEy = StrCheck(OraDR("D_name")) & "_(" & Format(OraDR("D_yakka"), "#######.##") & ")"          '後発の検索
                    ElseIf Iflug = 8 Or Iflug = 11 Then
                        If Val(Mid$(OraDR("D_data"), 6, 1)) = 1 Then
                            DBKEy = StrCheck(OraDR("D_name")) & "_(" & Format(OraDR("D_yakka"), "#######.##") & ")　後　"       '後発の検索
                        Else
                            DBKEy = StrCheck(OraDR("D_name")) & "_(" & Format(OraDR("D_yakka"), "#######.##") & ")"          '後発の検索
                        End If
                    Else
                        DBKEy = StrCheck(OraDR("D_name"))
                    End If

                    ' The stock and date markers are built exactly as in the combo fill, so
                    ' ComboBox_DrawItem's rules would also apply to this text.
                    If Bflug5 Then            '選択時に在庫検索及び経過検索も行う(病院の時)通常は推し事
                        If Igrade > 3 Then
                            If BdbStock Then
                                Dim OraDB2 As System.Data.OleDb.OleDbConnection = OpenNewStockCON()
                                Dim OraDR2 As System.Data.OleDb.OleDbDataReader = Nothing
                                Dim OraCom2 As New System.Data.OleDb.OleDbCommand
                                Dim OraDR3 As System.Data.OleDb.OleDbDataReader = Nothing
                                Dim OraCom3 As System.Data.OleDb.OleDbCommand = Nothing
                                Try
                                OraCom2.Connection = OraDB2
                                OraCom2.CommandText = StockDrugSQL("DR_ID,DR_keikaDate", "DR_resecode='" & StrCheck(OraDR("D_ID")) & "'", 3)
                                OraDR2 = OraCom2.ExecuteReader()
                                While OraDR2.Read()
                                    DBKEy = DBKEy & "_在"
                                    OraCom3 = New System.Data.OleDb.OleDbCommand
                                    OraCom3.Connection = OraDB2
                                    OraCom3.CommandText = StockSQL("ST_number", OraDR2("DR_ID"), 1)
                                    OraDR3 = OraCom3.ExecuteReader()
                                    While OraDR3.Read()
                                        DBKEy = DBKEy & Microsoft.VisualBasic.Right(OraDR3("ST_number"), 5)
                                    End While
                                    If Not OraDR3.IsClosed Then OraDR3.Close()
                                    If Not OraCom3 Is Nothing Then OraCom3.Dispose()
                                    ' The stock row's own date takes priority. The drug's
                                    ' D_keikaDate is used only when the stock date is not above
                                    ' 20000000.
                                    If Val(StrCheck(OraDR2("DR_keikaDate"))) > 20000000 Then
                                        DBKEy = DBKEy & "_経" & Microsoft.VisualBasic.Right(StrCheck(OraDR2("DR_keikaDate")), 4)
                                    ElseIf Val(StrCheck(OraDR("D_keikaDate"))) > 20000000 Then
                                        DBKEy = DBKEy & "_経" & Microsoft.VisualBasic.Right(StrCheck(OraDR("D_keikaDate")), 4)
                                    End If
                                End While
                                Finally
                                    If Not OraDR3 Is Nothing AndAlso Not OraDR3.IsClosed Then OraDR3.Close()
                                    If Not OraCom3 Is Nothing Then OraCom3.Dispose()
                                    If Not OraDR2 Is Nothing AndAlso Not OraDR2.IsClosed Then OraDR2.Close()
                                    If Not OraCom2 Is Nothing Then OraCom2.Dispose()
                                    CloseNewStockCON(OraDB2)
                                End Try

                            Else
                                If Val(StrCheck(OraDR("D_keikaDate"))) > 20000000 Then
                                    DBKEy = DBKEy & "_経" & Microsoft.VisualBasic.Right(StrCheck(OraDR("D_keikaDate")), 4)
                                End If
                            End If
                        End If
                    End If

                    ' The same DictionaryEntry-or-string choice is made per item, so it must match
                    ' the DisplayMember setup above.
                    If Bflug6 Then
                        obj.Items.Add(New System.Collections.DictionaryEntry(DBKEy, OraDR("D_ID")))
                    Else
                        obj.Items.Add(DBKEy)
                    End If
                End If
            End While

            ' bUpd is cleared after EndUpdate so the Catch does not call it again.
            obj.EndUpdate()
            bUpd = False
            obj.Visible = True
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ' On failure the list is shown again with the items added so far.
            If bUpd Then obj.EndUpdate()
            obj.Visible = True
        Finally
            ' Runs on every path, so the drug connection is always passed to CloseNewDrugCON.
            If Not OraCom Is Nothing Then OraCom.Dispose()
            CloseNewDrugCON(OraDB)
        End Try
    End Sub
End Module
