' Fills WinForms lists from four lookup tables (suffixs, actions, ryous, kaisuus) and a pharmacist
' combo from the Szaisi_name array, and hides or shows tab pages. Each list loader takes a
' connection from OpenNewYouhouCON, picks a query, then hides and clears the list and adds one
' DictionaryEntry per row. Each entry holds display text as Key and the row ID as Value, and the
' list is shown again afterwards. Any error shows a message box, and Finally always returns the
' connection through CloseNewYouhouCON. TabPageManager records the control's pages once and
' rebuilds TabPages from that record on each visibility change.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module DataHyouziB

    ''
    '' 用法関連
    ''
    Public Sub SetYouhouSufListDaHy(ByVal obj As ListBox, ByVal Iflug As Integer, ByVal Iindicate As Integer)
        Dim Ccode As String
        Dim IDd As DictionaryEntry

        ' The connection is handed back to mainB.CloseNewYouhouCON in Finally, so it is released
        ' on success and on error alike.
        Dim Cn As OleDb.OleDbConnection = mainB.OpenNewYouhouCON
        Dim Cm As New OleDb.OleDbCommand
        Ccode = ""
        Try
            With Cm
                .Connection = Cn
                ' Iindicate filters rows by SU_flug: 0 gives all rows, 1 gives flug 1 or 3, and 2
                ' gives flug 2 or 3, so a flug-3 row appears in both filtered views. Any other
                ' value leaves CommandText empty; ExecuteReader then throws, and the Catch reports
                ' it.
                Select Case Iindicate
                    Case 0
                        Cm.CommandText = "SELECT * FROM suffixs ORDER BY SU_sort ASC"
                    Case 1
                        Cm.CommandText = "SELECT * FROM suffixs WHERE SU_flug=1 OR SU_flug=3 ORDER BY SU_sort ASC"
                    Case 2
                        Cm.CommandText = "SELECT * FROM suffixs WHERE SU_flug=2 OR SU_flug=3 ORDER BY SU_sort ASC"
                End Select

                ' If anything below throws, the Catch ends the update, shows the list again and
                ' reports the error.
                obj.Visible = False
                obj.Items.Clear()

                obj.BeginUpdate()

                ' Items are DictionaryEntry structures, so the list shows each entry's Key text,
                ' and SelectedValue returns its Value, the SU_ID.
                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"

                Dim rd As OleDb.OleDbDataReader
                rd = Cm.ExecuteReader
                While rd.Read
                    ' Iflug picks the display text. With any value other than 0 to 2, rows are
                    ' read but nothing is added, so the list ends up empty.
                    Select Case Iflug
                        Case 0
                            Ccode = Usefle.StrCheck(rd("SU_naiyou"))
                            IDd = New DictionaryEntry(Ccode, rd("SU_ID"))
                            obj.Items.Add(IDd)
                        Case 1
                            ' The Key becomes "<sort>|<naiyou>", with the sort value passed
                            ' through Usefle.StrR with 5. CStr on a DBNull SU_naiyou throws, which
                            ' ends the load through the Catch.
                            Ccode = Usefle.StrR(Usefle.StrCheck(rd("SU_sort")), 5) & "|" & CStr(rd("SU_naiyou"))
                            IDd = New DictionaryEntry(Ccode, rd("SU_ID"))
                            obj.Items.Add(IDd)
                        Case 2
                            ' This is like case 1 with SU_flug inserted as a middle field, giving
                            ' "<sort>|<flug>|<naiyou>".
                            Ccode = Usefle.StrR(Usefle.StrCheck(rd("SU_sort")), 5) & "|" & Usefle.StrR(Usefle.StrCheck(rd("SU_flug")), 5) & "|" & CStr(rd("SU_naiyou"))
                            IDd = New DictionaryEntry(Ccode, rd("SU_ID"))
                            obj.Items.Add(IDd)  '' ListのValueとして、SU_IDを追加
                    End Select
                End While

                ' The reader is closed before the connection is handed back in Finally.
                If rd.IsClosed = False Then
                    rd.Close()
                End If

                obj.EndUpdate()
                obj.Visible = True
            End With
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not Cm Is Nothing Then Cm.Dispose()
            mainB.CloseNewYouhouCON(Cn)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as SetYouhouSufListDaHy over the actions table and its AC_ columns.
    ''' Iindicate filters on AC_flug in the same way, and Iflug picks among the same three text
    ''' formats.
    ''' </summary>
    Public Sub SetYouhouActListDaHy(ByVal obj As ListBox, ByRef Iflug As Integer, ByVal Iindicate As Integer)
        Dim Ccode As String
        Dim IDd As DictionaryEntry

        Dim Cn As OleDb.OleDbConnection = OpenNewYouhouCON()
        Dim Cm As New OleDb.OleDbCommand
        Ccode = ""
        Try
            With Cm
                .Connection = Cn

                Select Case Iindicate
                    Case 0
                        .CommandText = "SELECT * FROM actions ORDER BY AC_sort ASC"
                    Case 1
                        .CommandText = "SELECT * FROM actions WHERE AC_flug=1 OR AC_flug=3 ORDER BY AC_sort ASC"
                    Case 2
                        .CommandText = "SELECT * FROM actions WHERE AC_flug=2 OR AC_flug=3 ORDER BY AC_sort ASC"
                End Select

                obj.Visible = False
                obj.Items.Clear()

                obj.BeginUpdate()

                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"

                Dim rd As OleDb.OleDbDataReader
                rd = .ExecuteReader
                While rd.Read
                    Select Case Iflug
                        Case 0
                            Ccode = Usefle.StrCheck(rd("AC_naiyou"))
                            IDd = New DictionaryEntry(Ccode, rd("AC_ID"))
                            obj.Items.Add(IDd)
                        Case 1
                            Ccode = Usefle.StrR(Usefle.StrCheck(rd("AC_sort")), 5) & "|" & CStr(rd("AC_naiyou"))
                            IDd = New DictionaryEntry(Ccode, rd("AC_ID"))
                            obj.Items.Add(IDd)
                        Case 2
                            Ccode = Usefle.StrR(Usefle.StrCheck(rd("AC_sort")), 5) & "|" & Usefle.StrR(Usefle.StrCheck(rd("AC_flug")), 5) & "|" & CStr(rd("AC_naiyou"))
                            IDd = New DictionaryEntry(Ccode, rd("AC_ID"))
                            obj.Items.Add(IDd)
                    End Select
                End While

                If rd.IsClosed = False Then
                    rd.Close()
                End If

                obj.EndUpdate()
                obj.Visible = True
            End With
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not Cm Is Nothing Then Cm.Dispose()
            CloseNewYouhouCON(Cn)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the ryous table in RY_sort order with no filter. Bflug True shows only RY_naiyou,
    ''' while False prefixes the sort value as "&lt;sort&gt;|&lt;naiyou&gt;". The Value is always
    ''' RY_ID.
    ''' </summary>
    Public Sub SetYouhouRyouListDaHy(ByVal obj As ListBox, ByVal Bflug As Boolean)
        Dim Ccode As String
        Dim IDd As DictionaryEntry

        Dim Cn As OleDb.OleDbConnection = OpenNewYouhouCON()
        Dim Cm As New OleDb.OleDbCommand
        Ccode = ""
        Try
            With Cm
                .Connection = Cn
                Cm.CommandText = "SELECT * FROM ryous ORDER BY RY_sort ASC"
                obj.Visible = False
                obj.Items.Clear()

                obj.BeginUpdate()

                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"

                Dim rd As OleDb.OleDbDataReader
                rd = Cm.ExecuteReader
                While rd.Read
                    ' The text for the True branch goes through Usefle.StrCheck. The False branch
                    ' uses CStr, which throws on a DBNull RY_naiyou.
                    If Bflug = True Then
                        Ccode = Usefle.StrCheck(rd("RY_naiyou"))
                        IDd = New DictionaryEntry(Ccode, rd("RY_ID"))
                        obj.Items.Add(IDd)
                    Else
                        Ccode = Usefle.StrR(Usefle.StrCheck(rd("RY_sort")), 5) & "|" & CStr(rd("RY_naiyou"))
                        IDd = New DictionaryEntry(Ccode, rd("RY_ID"))
                        obj.Items.Add(IDd)
                    End If
                End While

                If rd.IsClosed = False Then
                    rd.Close()
                End If

                obj.EndUpdate()
                obj.Visible = True
            End With
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not Cm Is Nothing Then Cm.Dispose()
            CloseNewYouhouCON(Cn)
        End Try
    End Sub
    ''' <summary>
    ''' Works like SetYouhouRyouListDaHy over the kaisuus table. Bflug chooses between the bare
    ''' KA_naiyou and "&lt;sort&gt;|&lt;naiyou&gt;", with KA_ID as each Value.
    ''' </summary>
    Public Sub SetYouhouKaisuuListDaHy(ByVal obj As ListBox, ByVal Bflug As Boolean)

        Dim Ccode As String
        Dim IDd As DictionaryEntry
        Dim Cn As OleDb.OleDbConnection = OpenNewYouhouCON()
        Dim Cm As New OleDb.OleDbCommand
        Ccode = ""
        Try
            With Cm
                .Connection = Cn
                Cm.CommandText = "SELECT * FROM kaisuus ORDER BY KA_sort ASC"

                obj.Visible = False
                obj.Items.Clear()

                obj.BeginUpdate()

                obj.DisplayMember = "Key"
                obj.ValueMember = "Value"

                Dim rd As OleDb.OleDbDataReader
                rd = Cm.ExecuteReader
                While rd.Read
                    If Bflug = True Then
                        Ccode = Usefle.StrCheck(rd("KA_naiyou"))
                        IDd = New DictionaryEntry(Ccode, rd("KA_ID"))
                        obj.Items.Add(IDd)
                    Else
                        Ccode = Usefle.StrR(Usefle.StrCheck(rd("KA_sort")), 5) & "|" & CStr(rd("KA_naiyou"))
                        IDd = New DictionaryEntry(Ccode, rd("KA_ID"))
                        obj.Items.Add(IDd)
                    End If
                End While

                If rd.IsClosed = False Then
                    rd.Close()
                End If

                obj.EndUpdate()
                obj.Visible = True
            End With
        Catch ex As Exception
            obj.EndUpdate()
            obj.Visible = True
            MsgBox(ErrorToString(Err.Number), MsgBoxStyle.OkOnly)
        Finally
            If Not Cm Is Nothing Then Cm.Dispose()
            CloseNewYouhouCON(Cn)
        End Try
    End Sub
    ''
    '' 薬剤医師関連
    ''
    Public Sub SetYakuzaisiComboDaHy(ByVal obj As ComboBox, ByVal Bblank As Boolean)
        '' 薬剤師 Combo用 値 設定
        Dim iBf As Integer

        ' Items are plain strings, so the combo gives names only and no IDs.
        With obj
            .Items.Clear()

            .BeginUpdate()

            ' An empty first item lets the user choose no pharmacist.
            If Bblank = True Then
                .Items.Add("")
            End If

            ' Only slots 0 to 5 of Szaisi_name are read, and empty names are skipped. The combo
            ' therefore holds at most six names, plus the blank when it is requested.
            For iBf = 0 To 5
                If Szaisi_name(iBf) <> "" Then
                    .Items.Add(Szaisi_name(iBf))
                End If
            Next iBf

            .EndUpdate()

        End With
    End Sub

    '' タブページ表示 制御
    Public Class TabPageManager
        ''' <summary>
        ''' Pairs a page with its wanted visibility. The page reference is kept even while the page
        ''' is removed from the control, so it can be added back.
        ''' </summary>
        Private Class TabPageInfo
            Public TabPage As TabPage = Nothing
            Public Visible As Boolean = False
            Public Sub New(ByVal page As TabPage, ByVal v As Boolean)
                TabPage = page
                Visible = v
            End Sub
        End Class
        ''' <summary>
        ''' Indexed by each page's position at construction. That position, not the page's current
        ''' place in the control, is what ChangeTabPageVisible's index refers to.
        ''' </summary>
        Private _tabPageInfos As TabPageInfo() = Nothing
        Private _tabControl As TabControl = Nothing
        Public Sub New(ByVal crl As TabControl)
            _tabControl = crl
            ' The upper bound is Count - 1, so a control with no pages gives an empty array. Pages
            ' added to the control after this call are not recorded.
            Me._tabPageInfos = New TabPageInfo(Me._tabControl.TabPages.Count - 1) {}
            Dim iCnt As Integer
            For iCnt = 0 To Me._tabControl.TabPages.Count - 1
                ' Every page starts marked visible, matching what the control shows at
                ' construction.
                Me._tabPageInfos(iCnt) = New TabPageInfo(_tabControl.TabPages(iCnt), True)
            Next iCnt
        End Sub
        Public Sub ChangeTabPageVisible(ByVal index As Integer, ByVal v As Boolean)
            ' Returning when nothing changes avoids an unneeded clear and rebuild. An index
            ' outside the recorded range throws IndexOutOfRangeException.
            If Me._tabPageInfos(index).Visible = v Then Return
            Me._tabPageInfos(index).Visible = v
            Me._tabControl.SuspendLayout()
            ' Clearing and re-adding every visible page in recorded order keeps hidden pages in
            ' their place when they return. For example, with pages A, B, C, hiding index 1 leaves
            ' A, C, and showing index 1 again gives A, B, C rather than A, C, B.
            Me._tabControl.TabPages.Clear()
            Dim iCnt As Integer
            For iCnt = 0 To Me._tabPageInfos.Length - 1
                If Me._tabPageInfos(iCnt).Visible = True Then
                    Me._tabControl.TabPages.Add(Me._tabPageInfos(iCnt).TabPage)
                End If
            Next iCnt
            ' Layout was suspended so the control lays out once after the rebuild, not after each
            ' Add.
            Me._tabControl.ResumeLayout()
        End Sub
    End Class
End Module
