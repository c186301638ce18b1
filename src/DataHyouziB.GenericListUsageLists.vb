' Fills Windows Forms ListBox and ComboBox controls from OleDb queries. One method lists the drugs
' linked to a given SKs key, using connections the caller supplies, and can also look up stock
' rows for each drug. The other methods read the naifukus, youtais, buis, symptoms and prefixs
' tables through a connection opened by mainB.OpenNewYouhouCON, which their Finally block hands
' back to mainB.CloseNewYouhouCON. Every method follows the same order: build the SQL, hide and
' clear the control, call BeginUpdate, add one item per row, then call EndUpdate and show the
' control again. Most items are DictionaryEntry pairs with the label in Key and the row ID in
' Value. On an exception the control is shown again and a message box reports the error.
Imports System.Data.OleDb
Partial Module DataHyouziB

    ''' <summary>
    ''' Lists the DrugDatas rows joined to SKs rows whose SK_sID equals Sdata. Bflug sorts by SK_kNo
    ''' instead of D_kana. Bflug2 True keeps expired rows. Bflug3 puts SK_kNo in front of the name,
    ''' and Bflug4 adds D_yakka after it. Istock_mozi turns on stock suffixes, and Iflug chooses
    ''' what each item's value holds. drugCON and StockCON must already be open, and this method
    ''' never closes them.
    ''' </summary>
    Public Sub SetDrugTouKouhatuListDaHy(ByRef drugCON As OleDbConnection, ByRef StockCON As OleDbConnection, ByVal obj As ListBox, ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, ByVal Bflug3 As Boolean, ByVal Bflug4 As Boolean, ByVal Istock_mozi As Integer, ByVal Iflug As Integer, ByVal Sdata As String)
        Dim cmd As New OleDbCommand
        Dim Sname As String
        Dim reader As OleDbDataReader = Nothing
        Dim s_cmd As OleDbCommand = Nothing
        Dim s_reader As OleDbDataReader = Nothing
        Dim cmd_num As OleDbCommand = Nothing
        Dim reader_num As OleDbDataReader = Nothing
        Dim tmp(2) As String

        Try
            ' tmp(0) holds the ORDER BY clause and tmp(1) the optional expiry condition; both are
            ' added to the end of the SELECT.
            cmd.Connection = drugCON
            'ならび順
            If Bflug = True Then
                tmp(0) = " ORDER BY SK_kNo ASC"
            Else
                tmp(0) = " ORDER BY D_kana ASC"
            End If
            'flug2(有効期間中のみ)
            If Bflug2 = True Then
                tmp(1) = ""
            Else
                ' D_keikaDate is compared as text with today's date in yyyyMMdd form, so an
                ' eight-digit date sorts in time order. Only eight-character values earlier than
                ' today are dropped. Empty or shorter values stay in the list.
                tmp(1) = " NOT (LEN(D_keikaDate)=8 AND D_keikaDate <'" + Format(Now, "yyyyMMdd") + "')"
            End If
            ' With the expiry condition the WHERE clause needs an extra AND and the select list is
            ' wider. Both forms contain every column the read loop uses: SK_ID, SK_kNo, D_ID,
            ' D_name and D_yakka.
            If Len(tmp(1)) > 0 Then
                cmd.CommandText = "SELECT SK_ID,SK_kNo,D_ID,D_name,D_yakka,D_company,D_data,D_keikaDate FROM DrugDatas,SKs WHERE SK_kID=D_ID AND SK_sID=? AND" + tmp(1) + tmp(0)
            Else
                cmd.CommandText = "SELECT SK_ID,SK_kNo,D_ID,D_name,D_yakka FROM DrugDatas,SKs WHERE SK_kID=D_ID AND SK_sID=? " + tmp(0)
            End If
            ' OleDb binds parameters by position, so this value fills the single ? placeholder. A
            ' Nothing Sdata is sent as an empty string instead.
            cmd.Parameters.AddWithValue("@SK_sID", If(Sdata, ""))
            ' The control is hidden and DoEvents runs so that the hide is painted before the query
            ' and the per-row stock lookups start.
            obj.Visible = False
            Application.DoEvents()
            obj.Items.Clear()
            obj.Text = ""
            obj.BeginUpdate()
            ' For Iflug 1 and 2 the items are DictionaryEntry pairs: the label is shown from Key,
            ' and SelectedValue reads Value.
            If Iflug > 0 Then
                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"
            End If
            reader = cmd.ExecuteReader()
            While reader.Read
                Sname = ""
                If Bflug3 = True Then
                    ' Example: SK_kNo 12, D_name "X" and D_yakka 15.3, with Bflug3 and Bflug4 both
                    ' True, give "12_X_(15.3)". With both False the label is just the StrCheck
                    ' result for D_name.
                    Sname = Format(reader.Item("SK_kNo"), "#######") + "_" + StrCheck(reader.Item("D_name"))
                Else
                    Sname = StrCheck(reader.Item("D_name"))
                End If
                If Bflug4 = True Then
                    Sname = Sname + "_(" + Format(reader.Item("D_yakka"), "#######.##") + ")"
                Else
                    Sname = Sname
                End If
                ' The stock lookup runs only when Istock_mozi is above zero, mainB.Igrade is above
                ' 3 and mainB.BdbStock is True. A fresh command and reader are made for each drug
                ' row on StockCON.
                If Istock_mozi > 0 AndAlso (mainB.Igrade > 3 AndAlso mainB.BdbStock) Then
                    s_cmd = New OleDbCommand
                    s_cmd.Connection = StockCON
                    ' The drug's D_ID is inserted into the condition as the DR_resecode value.
                    ' Each stock row returned adds one "_在", so two matching rows give "_在_在".
                    s_cmd.CommandText = SqlB.StockDrugSQL("DR_ID,DR_keikaDate", "DR_resecode='" + (StrCheck(reader.Item("D_ID"))) + "'", 3)
                    s_reader = s_cmd.ExecuteReader()
                    While s_reader.Read
                        Sname = Sname + "_在"
                        ' When Istock_mozi is 2 or more, each stock row's ID is also used to query
                        ' ST_number. The result is appended straight after that row's "_在".
                        If Istock_mozi > 1 Then
                            cmd_num = New OleDbCommand
                            cmd_num.Connection = StockCON
                            cmd_num.CommandText = SqlB.StockSQL("ST_number", CStr(s_reader.Item("DR_ID")), 1)
                            reader_num = cmd_num.ExecuteReader()
                            While reader_num.Read
                                ' Right keeps the last five characters: "0001234567" becomes
                                ' "34567", and shorter values are kept whole.
                                Sname = Sname + Right(CStr(reader_num.Item("ST_number")), 5)
                            End While
                            ' The inner reader and command are closed each time, before the next
                            ' stock row creates new ones.
                            If Not reader_num.IsClosed Then reader_num.Close()
                            If Not cmd_num Is Nothing Then cmd_num.Dispose()
                        End If
                    End While
                    If Not s_reader.IsClosed Then s_reader.Close()
                    If Not s_cmd Is Nothing Then s_cmd.Dispose()
                End If
                ' Iflug 1 stores D_ID as the value and Iflug 2 stores the SKs row's SK_ID. Any
                ' other value adds the bare label string.
                If (Iflug = 1) Then
                    obj.Items.Add(New System.Collections.DictionaryEntry(Sname, reader.Item("D_ID")))
                ElseIf (Iflug = 2) Then
                    obj.Items.Add(New System.Collections.DictionaryEntry(Sname, reader.Item("SK_ID")))
                Else
                    obj.Items.Add(Sname)
                End If
            End While
            If Not reader.IsClosed Then reader.Close()
            obj.EndUpdate()
            obj.Visible = True
            Application.DoEvents()
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            ' These checks close whatever an exception left open partway through the loops.
            ' Objects already closed inside the loops are skipped by the IsClosed tests.
            If Not reader_num Is Nothing AndAlso Not reader_num.IsClosed Then reader_num.Close()
            If Not cmd_num Is Nothing Then cmd_num.Dispose()
            If Not s_reader Is Nothing AndAlso Not s_reader.IsClosed Then s_reader.Close()
            If Not s_cmd Is Nothing Then s_cmd.Dispose()
            If Not reader Is Nothing AndAlso Not reader.IsClosed Then reader.Close()
            If Not cmd Is Nothing Then cmd.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills a ComboBox from naifukus with its own connection. Iflug2 1 to 4 keeps text that
    ''' contains "once a day" through "four times a day", and Iflug3 1 to 3 keeps before, after or
    ''' between meals. Other values add no filter. Bflug sorts by NA_sort instead of NA_code.
    ''' </summary>
    Public Sub SetYouhouNaifukuComboDaHy(ByVal obj As ComboBox, ByVal Iflug As Integer, ByVal Iflug2 As Integer, ByVal Iflug3 As Integer, ByVal Bflug As Boolean)
        Dim ocn As OleDbConnection
        ocn = mainB.OpenNewYouhouCON()
        Dim cmd As New OleDbCommand
        Dim tmp(2) As String
        Dim wd As String = ""
        Try
            cmd.Connection = ocn
            If Bflug = True Then
                tmp(0) = " ORDER BY NA_sort ASC"
            Else
                tmp(0) = " ORDER BY NA_code ASC"
            End If
            Select Case Iflug2
                Case 1
                    tmp(1) = " instr(NA_naiyou,'１日１回')>0"
                Case 2
                    tmp(1) = " instr(NA_naiyou,'１日２回')>0"
                Case 3
                    tmp(1) = " instr(NA_naiyou,'１日３回')>0"
                Case 4
                    tmp(1) = " instr(NA_naiyou,'１日４回')>0"
            End Select
            Select Case Iflug3
                Case 1
                    tmp(2) = " instr(NA_naiyou,'食前')>0"
                Case 2
                    tmp(2) = " instr(NA_naiyou,'食後')>0"
                Case 3
                    tmp(2) = " instr(NA_naiyou,'食間')>0"
            End Select
            ' When both filters are set they are joined by AND. Example: Iflug2 3 with Iflug3 2
            ' gives "WHERE instr(NA_naiyou,'１日３回')>0 AND instr(NA_naiyou,'食後')>0" followed by the
            ' ORDER BY. An unset tmp entry is Nothing, and Len of Nothing is 0.
            If Len(tmp(1)) > 0 And Len(tmp(2)) > 0 Then tmp(1) = tmp(1) + " AND"
            If Len(tmp(1) + tmp(2)) > 0 Then
                cmd.CommandText = "SELECT * FROM naifukus WHERE" + tmp(1) + tmp(2) + tmp(0)
            Else
                cmd.CommandText = "SELECT * FROM naifukus" + tmp(0)
            End If
            obj.Visible = False
            obj.Items.Clear()
            obj.BeginUpdate()
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read
                ' Iflug 1 shows only NA_naiyou. Iflug 2 adds the code before it with a comma, so
                ' code "A1" with text "X" gives "A1,X", while an empty code shows just "X". Any
                ' other Iflug shows sort, code and text, each padded to width 5 by StrR and joined
                ' with "|". Every form stores NA_ID as the value.
                If Iflug = 1 Then
                    wd = StrCheck(reader.Item("NA_naiyou"))
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("NA_ID")))
                ElseIf Iflug = 2 Then
                    wd = IIf(Len(StrCheck(reader.Item("NA_code"))) > 0, StrCheck(reader.Item("NA_code")) & "," & reader.Item("NA_naiyou"), reader.Item("NA_naiyou"))
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("NA_ID")))
                Else
                    wd = StrR(StrCheck(reader.Item("NA_sort")), 5) & "|" & StrR(StrCheck(reader.Item("NA_code")), 5) & "|" & reader.Item("NA_naiyou")
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("NA_ID")))
                End If
            End While
            If Not reader.IsClosed Then reader.Close()
            obj.EndUpdate()
            obj.Visible = True
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            ' The connection from OpenNewYouhouCON is returned here whether the load succeeded or
            ' failed.
            mainB.CloseNewYouhouCON(ocn)
        End Try
    End Sub

    ''' <summary>
    ''' ListBox twin of the ComboBox loader above, with the same filters, ordering and item formats
    ''' for each flag value.
    ''' </summary>
    Public Sub SetYouhouNaifukuListDaHy(ByVal obj As ListBox, ByVal Iflug As Integer, ByVal Iflug2 As Integer, ByVal Iflug3 As Integer, ByVal Bflug As Boolean)
        Dim ocn As OleDbConnection
        ocn = mainB.OpenNewYouhouCON()
        Dim cmd As New OleDbCommand
        Dim tmp(2) As String
        Dim wd As String = ""
        Try
            cmd.Connection = ocn
            If Bflug = True Then
                tmp(0) = " ORDER BY NA_sort ASC"
            Else
                tmp(0) = " ORDER BY NA_code ASC"
            End If
            Select Case Iflug2
                Case 1
                    tmp(1) = " instr(NA_naiyou,'１日１回')>0"
                Case 2
                    tmp(1) = " instr(NA_naiyou,'１日２回')>0"
                Case 3
                    tmp(1) = " instr(NA_naiyou,'１日３回')>0"
                Case 4
                    tmp(1) = " instr(NA_naiyou,'１日４回')>0"
            End Select
            Select Case Iflug3
                Case 1
                    tmp(2) = " instr(NA_naiyou,'食前')>0"
                Case 2
                    tmp(2) = " instr(NA_naiyou,'食後')>0"
                Case 3
                    tmp(2) = " instr(NA_naiyou,'食間')>0"
            End Select
            ' Same AND join as in the ComboBox version: the connector is added only when both the
            ' frequency and the meal-timing conditions are present.
            If Len(tmp(1)) > 0 And Len(tmp(2)) > 0 Then tmp(1) = tmp(1) + " AND"
            If Len(tmp(1) + tmp(2)) > 0 Then
                cmd.CommandText = "SELECT * FROM naifukus WHERE" + tmp(1) + tmp(2) + tmp(0)
            Else
                cmd.CommandText = "SELECT * FROM naifukus" + tmp(0)
            End If
            obj.Visible = False
            obj.Items.Clear()
            obj.BeginUpdate()
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read
                If Iflug = 1 Then
                    wd = StrCheck(reader.Item("NA_naiyou"))
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("NA_ID")))
                ElseIf Iflug = 2 Then
                    wd = IIf(Len(StrCheck(reader.Item("NA_code"))) > 0, StrCheck(reader.Item("NA_code")) & "," & reader.Item("NA_naiyou"), reader.Item("NA_naiyou"))
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("NA_ID")))
                Else
                    wd = StrR(StrCheck(reader.Item("NA_sort")), 5) & "|" & StrR(StrCheck(reader.Item("NA_code")), 5) & "|" & reader.Item("NA_naiyou")
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("NA_ID")))
                End If
            End While
            If Not reader.IsClosed Then reader.Close()
            obj.EndUpdate()
            obj.Visible = True
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            mainB.CloseNewYouhouCON(ocn)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list from youtais in YO_sort order. Bflug True shows only YO_naiyou; otherwise the
    ''' label is the padded YO_sort, then "|", then the text. YO_ID is the value.
    ''' </summary>
    Public Sub SetYouhouYoutaiListDaHy(ByVal obj As ListBox, ByVal Bflug As Boolean)
        Dim ocn As OleDbConnection
        ocn = mainB.OpenNewYouhouCON()
        Dim cmd As New OleDbCommand
        Dim wd As String = ""
        Try
            cmd.Connection = ocn
            cmd.CommandText = "SELECT * FROM youtais ORDER BY YO_sort ASC"
            obj.Visible = False
            obj.Items.Clear()
            obj.BeginUpdate()
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read
                If Bflug = True Then
                    wd = StrCheck(reader.Item("YO_naiyou"))
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("YO_ID")))
                Else
                    wd = StrR(StrCheck(reader.Item("YO_sort")), 5) & "|" & reader.Item("YO_naiyou")
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("YO_ID")))
                End If
            End While
            If Not reader.IsClosed Then reader.Close()
            obj.Visible = True
            obj.EndUpdate()
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            mainB.CloseNewYouhouCON(ocn)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the youtais loader, using buis and its BU_ columns, sorted by BU_sort.
    ''' </summary>
    Public Sub SetYouhouBuiListDaHy(ByVal obj As ListBox, ByVal Bflug As Boolean)
        Dim ocn As OleDbConnection
        ocn = mainB.OpenNewYouhouCON()
        Dim cmd As New OleDbCommand
        Dim wd As String = ""
        Try
            cmd.Connection = ocn
            cmd.CommandText = "SELECT * FROM buis ORDER BY BU_sort ASC"
            obj.Visible = False
            obj.Items.Clear()
            obj.BeginUpdate()
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read
                If Bflug = True Then
                    wd = StrCheck(reader.Item("BU_naiyou"))
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("BU_ID")))
                Else
                    wd = StrR(StrCheck(reader.Item("BU_sort")), 5) & "|" & reader.Item("BU_naiyou")
                    obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("BU_ID")))
                End If
            End While
            If Not reader.IsClosed Then reader.Close()
            obj.EndUpdate()
            obj.Visible = True
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            mainB.CloseNewYouhouCON(ocn)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list from symptoms in SY_sort order. Iindicate 1 keeps rows whose SY_flug is 1 or
    ''' 3, and 2 keeps 2 or 3, so flag 3 rows appear under both. Any other Iindicate leaves the
    ''' command text empty, so ExecuteReader throws and the error message path runs.
    ''' </summary>
    Public Sub SetYouhouSymListDaHy(ByVal obj As ListBox, ByVal Iflug As Integer, ByVal Iindicate As Integer)
        '0:SY_naiyou, 1:SY_sort, 2:SY_sort,SY_flug
        Dim ocn As OleDbConnection
        ocn = mainB.OpenNewYouhouCON()
        Dim cmd As New OleDbCommand
        Dim wd As String = ""
        Try
            cmd.Connection = ocn
            Select Case Iindicate
                Case 0
                    cmd.CommandText = "SELECT * FROM symptoms ORDER BY SY_sort ASC"
                Case 1
                    cmd.CommandText = "SELECT * FROM symptoms WHERE SY_flug=1 OR SY_flug=3 ORDER BY SY_sort ASC"
                Case 2
                    cmd.CommandText = "SELECT * FROM symptoms WHERE SY_flug=2 OR SY_flug=3 ORDER BY SY_sort ASC"
            End Select
            obj.Visible = False
            obj.Items.Clear()
            obj.BeginUpdate()
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read
                ' An Iflug outside 0 to 2 still reads every row but adds no items, which leaves
                ' the list empty.
                Select Case Iflug
                    Case 0
                        wd = StrCheck(reader.Item("SY_naiyou"))
                        obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("SY_ID")))
                    Case 1
                        wd = StrR(StrCheck(reader.Item("SY_sort")), 5) & "|" & reader.Item("SY_naiyou")
                        obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("SY_ID")))
                    Case 2
                        wd = StrR(StrCheck(reader.Item("SY_sort")), 5) & "|" & StrR(StrCheck(reader.Item("SY_flug")), 5) & "|" & reader.Item("SY_naiyou")
                        obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("SY_ID")))
                End Select
            End While
            If Not reader.IsClosed Then reader.Close()
            obj.EndUpdate()
            obj.Visible = True
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            mainB.CloseNewYouhouCON(ocn)
        End Try
    End Sub

    ''' <summary>
    ''' Same filtering and label rules as the symptoms loader, applied to prefixs and its PR_
    ''' columns. PR_flug 3 rows are shown for both Iindicate 1 and 2.
    ''' </summary>
    Public Sub SetYouhouPreListDaHy(ByVal obj As ListBox, ByRef Iflug As Integer, ByVal Iindicate As Integer)
        Dim ocn As OleDbConnection
        ocn = mainB.OpenNewYouhouCON()
        Dim cmd As New OleDbCommand
        Dim wd As String = ""
        Try
            cmd.Connection = ocn
            Select Case Iindicate
                Case 0
                    cmd.CommandText = "SELECT * FROM prefixs ORDER BY PR_sort ASC"
                Case 1
                    cmd.CommandText = "SELECT * FROM prefixs WHERE PR_flug=1 OR PR_flug=3 ORDER BY PR_sort ASC"
                Case 2
                    cmd.CommandText = "SELECT * FROM prefixs WHERE PR_flug=2 OR PR_flug=3 ORDER BY PR_sort ASC"
            End Select
            obj.Visible = False
            obj.Items.Clear()
            obj.BeginUpdate()
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read
                ' Labels follow the symptoms loader. Case 2 adds the padded PR_flug between sort
                ' and text, for example sort, "|", flag, "|", text.
                Select Case Iflug
                    Case 0
                        wd = StrCheck(reader.Item("PR_naiyou"))
                        obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("PR_ID")))
                    Case 1
                        wd = StrR(StrCheck(reader.Item("PR_sort")), 5) & "|" & reader.Item("PR_naiyou")
                        obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("PR_ID")))
                    Case 2
                        wd = StrR(StrCheck(reader.Item("PR_sort")), 5) & "|" & StrR(StrCheck(reader.Item("PR_flug")), 5) & "|" & reader.Item("PR_naiyou")
                        obj.Items.Add(New System.Collections.DictionaryEntry(wd, reader.Item("PR_ID")))
                End Select
            End While
            If Not reader.IsClosed Then reader.Close()
            obj.EndUpdate()
            obj.Visible = True
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            ' The connection is handed back even when the query or the read loop threw.
            mainB.CloseNewYouhouCON(ocn)
        End Try
    End Sub

End Module
