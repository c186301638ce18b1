' Fills the customer form's lookup combo boxes, moves keyboard focus through the name, insurance
' and public-fund fields, and runs the OK button's add, update or delete of a customer record. The
' fill methods run read-only queries over a connection that IN_CustCOSet receives from its caller.
' The event handlers that need data open and close their own connection on each event. Most key
' handlers share one pattern: Enter moves on only while I_di_continue is above zero, Tab is always
' swallowed and moves on when the next control is enabled, and a handled key is suppressed by
' rewriting it to character 0. okB_Click opens three connections and dispatches on Imode to
' AddUpdateOk or DeleteOk. It then resets the form through cancelB_Click and hands focus back to
' the main form or the guide.
Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form

    '**************************************************************************************
    '   機能: 公費コンボにセットする
    '   引数: (I) ycsCON             : データベースコネクション
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub Combo_lopubSet(ByRef yr_clsCON As System.Data.OleDb.OleDbConnection)
        ' The command and reader live only for this call and are released before EndUpdate; the
        ' connection is left open because the caller owns it.
        Dim command As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader

        ' Clearing first makes a reload replace the list rather than append a second copy of every
        ' symbol.
        lo_kigouCO.Items.Clear()
        lo_kigouCO.BeginUpdate()

        command.Connection = yr_clsCON

        ' DISTINCT lists each symbol once, in ascending order, so the list index follows this
        ' sorted order and not the table order.
        command.CommandText = "SELECT DISTINCT LO_kigou FROM lo_publics ORDER BY LO_kigou ASC"
        dr = command.ExecuteReader
        ' An empty table leaves the combo empty; no item is selected here.
        If dr.HasRows Then
            Do While dr.Read()
                lo_kigouCO.Items.Add(StrCheck(dr("lo_kigou")))
            Loop
        End If
        ' The reader must be closed before the command is disposed and before anything else reads
        ' over this shared connection.
        If dr.IsClosed = False Then dr.Close()
        If Not command Is Nothing Then
            command.Dispose()
            command = Nothing
        End If

        lo_kigouCO.EndUpdate()

    End Sub


    '**************************************************************************************
    '   機能: 公費コンボにセットする
    '   引数: (I) ycsCON             : データベースコネクション
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub Combo_pubSet(ByRef yr_cpsCON As System.Data.OleDb.OleDbConnection)
        ' One command object is reused for four queries that differ only in the join column,
        ' PU_1ID to PU_4ID. Each fund-number combo therefore lists only the numbers that customers
        ' have used in that slot.
        Dim cmCT As New OleDb.OleDbCommand
        Dim drST As OleDb.OleDbDataReader

        pub1_NoCO.Items.Clear()
        pub2_NoCO.Items.Clear()
        pub3_NoCO.Items.Clear()
        pub4_NoCO.Items.Clear()
        pub1_NoCO.BeginUpdate()
        pub2_NoCO.BeginUpdate()
        pub3_NoCO.BeginUpdate()
        pub4_NoCO.BeginUpdate()

        cmCT.Connection = yr_cpsCON

        ' Rows are grouped per PU_No and sorted by how many customers use them, most used first.
        ' For example, if one number is linked through PU_1ID from 5 customers and another from 2,
        ' the first appears above the second in pub1_NoCO. The inner join keeps out any number
        ' never used in slot 1.
        cmCT.CommandText = "SELECT DISTINCT PU_No,COUNT(IC_custTelID) AS IN_count FROM insu_custs,publics WHERE insu_custs.PU_1ID=publics.PU_ID GROUP BY PU_No ORDER BY COUNT(IC_custTelID) DESC"
        drST = cmCT.ExecuteReader
        If drST.HasRows Then
            Do While drST.Read()
                pub1_NoCO.Items.Add(StrCheck(drST("PU_No")))
            Loop
        End If
        ' Closing the reader here is needed before the same command executes again, because OleDb
        ' allows only one open reader on a connection.
        If drST.IsClosed = False Then drST.Close()

        cmCT.CommandText = "SELECT DISTINCT PU_No,COUNT(IC_custTelID) AS IN_count FROM insu_custs,publics WHERE insu_custs.PU_2ID=publics.PU_ID GROUP BY PU_No ORDER BY COUNT(IC_custTelID) DESC"
        drST = cmCT.ExecuteReader
        If drST.HasRows Then
            Do While drST.Read()
                pub2_NoCO.Items.Add(StrCheck(drST("PU_No")))
            Loop
        End If
        If drST.IsClosed = False Then drST.Close()

        cmCT.CommandText = "SELECT DISTINCT PU_No,COUNT(IC_custTelID) AS IN_count FROM insu_custs,publics WHERE insu_custs.PU_3ID=publics.PU_ID GROUP BY PU_No ORDER BY COUNT(IC_custTelID) DESC"
        drST = cmCT.ExecuteReader
        If drST.HasRows Then
            Do While drST.Read()
                pub3_NoCO.Items.Add(StrCheck(drST("PU_No")))
            Loop
        End If
        If drST.IsClosed = False Then drST.Close()

        cmCT.CommandText = "SELECT DISTINCT PU_No,COUNT(IC_custTelID) AS IN_count FROM insu_custs,publics WHERE insu_custs.PU_4ID=publics.PU_ID GROUP BY PU_No ORDER BY COUNT(IC_custTelID) DESC"
        drST = cmCT.ExecuteReader
        If drST.HasRows Then
            Do While drST.Read()
                pub4_NoCO.Items.Add(StrCheck(drST("PU_No")))
            Loop
        End If
        If drST.IsClosed = False Then drST.Close()

        If Not cmCT Is Nothing Then
            cmCT.Dispose()
            cmCT = Nothing
        End If

        ' EndUpdate runs for all four combos only after all four queries have finished, so each
        ' list repaints once.
        pub1_NoCO.EndUpdate()
        pub2_NoCO.EndUpdate()
        pub3_NoCO.EndUpdate()
        pub4_NoCO.EndUpdate()

    End Sub


    '**************************************************************************************
    '   機能: 高額区分コンボにセットする
    '   引数:   なし
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub Combo_kougakuSet()
        ' This list is fixed in code and needs no database. Each item is a DictionaryEntry whose
        ' Key is the label and whose Value is the integer code, and DisplayMember "Key" makes the
        ' combo show the label.
        kougaku_kuCO.Items.Clear()
        kougaku_kuCO.BeginUpdate()
        kougaku_kuCO.DisplayMember = "Key"
        kougaku_kuCO.ValueMember = "Value"
        ' dictionaryの作成および初期化
        kougaku_kuCO.Items.Add(New DictionaryEntry("", 0))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満　区ア", 9))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満　区イ", 4))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満　区ウ", 8))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満　区エ", 2))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満　区オ", 7))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上　現役並み", 6))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上　一般", 5))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上　低所Ⅱ", 1))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上　低所Ⅰ", 3))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(特例)　上位", 19))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(特例)　一般", 18))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(特例)　低所", 17))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上(特例)　現役並み", 16))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上(特例)　一般", 15))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上(特例)　低所Ⅱ", 11))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上(特例)　低所Ⅰ", 13))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(多数)　多ア", 29))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(多数)　多イ", 24))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(多数)　多ウ", 28))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(多数)　多エ", 22))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才未満(多数)　多オ", 27))
        kougaku_kuCO.Items.Add(New DictionaryEntry("70才以上(多数)　現役並み", 26))

        kougaku_kuCO.EndUpdate()

    End Sub

    '**************************************************************************************
    '   機能: 各コンボにセットする
    '   引数: (I) ycsCON             : データベースコネクション
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub IN_CustCOSet(ByRef yr_iccosCON As System.Data.OleDb.OleDbConnection)
        ' Runs every fill in a fixed order. Combo_pubSet and Combo_lopubSet use the connection
        ' passed in, Combo_kougakuSet needs none, and the caller must pass an open connection and
        ' close it afterwards.
        Combo_CustSet()
        Combo_insuSet(yr_iccosCON)
        Combo_pubSet(yr_iccosCON)
        Combo_lopubSet(yr_iccosCON)
        Combo_kougakuSet()
        SetYakuzaisiComboDaHy(kakari_yaCO, True)
    End Sub

    '**************************************************************************************
    '   機能: 最初に作動するコマンド処理
    '   引数:   なし
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub UpdateStart()
        ' A non-empty ScustCD_tel means a customer is already chosen, so the name combo is locked
        ' to keep that choice while editing. IformProp 11 starts at cust_kindCO and any other
        ' value starts at the phone field. With no customer chosen, focus goes to the name combo
        ' so one can be picked.
        If Len(ScustCD_tel) > 0 Then
            cust_nameCO0.Enabled = False
            If IformProp = 11 Then
                cust_kindCO.Focus()
            Else
                cust_telT.Focus()
            End If
        Else
            cust_nameCO0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handles both buttons but reads only kubunRB0. A switch fires once for the button being
    ''' cleared and once for the one being set, and both calls write the same value, "1" or "2".
    ''' </summary>
    Private Sub kubunRB0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles kubunRB0.CheckedChanged, kubunRB1.CheckedChanged
        If kubunRB0.Checked = True Then
            cust_kubunT.Text = 1
        Else
            cust_kubunT.Text = 2
        End If
    End Sub

    '**************************************************************************************
    '   機能: 主保険の加入・資格区分のラジオボタンクリック
    '   引数: (I) sender : コントロール
    '         (I) e : EventArgs
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub kubunRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kubunRB0.Click, kubunRB1.Click
        Dim SBstok As System.Windows.Forms.RadioButton
        Dim IBangou As Short

        ' Takes the name from its 8th character, so "kubunRB1" gives "1", converted to Short 1,
        ' and the text becomes "2". This depends on the buttons being named exactly kubunRB0 and
        ' kubunRB1.
        SBstok = CType(sender, System.Windows.Forms.RadioButton)
        IBangou = Mid(SBstok.Name, 8)
        cust_kubunT.Text = IBangou + 1

        ' Acts only during continuing input. With Inenrei_flug 3, cust_kindCO is filled by
        ' AcquGairaiInsu from today's date as "yyyy/MM/dd", passing "2" when kubunRB0 is checked
        ' and "6" otherwise. Values above 3 only move focus.
        If I_di_continue > 0 Then
            If Inenrei_flug = 3 Then
                '自費の保険
                If kubunRB0.Checked = True Then
                    cust_kindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "2")
                Else
                    cust_kindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6")
                End If
                If insu_noCO.Enabled = True Then insu_noCO.Focus()
            ElseIf Inenrei_flug > 3 Then
                If cust_kindCO.Enabled = True Then cust_kindCO.Focus()
            End If
        End If
    End Sub

    '**************************************************************************************
    '   機能: 患者名エディットでのキー処理（KeyPress）
    '   引数: (I) sender : コントロール
    '         (I) e : EventArgs
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub cust_nameT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cust_nameT.KeyPress
        Dim Bn As Boolean
        ' Works on the character code, where 13 is Enter and 9 is Tab.
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Enter on an empty name is not handled and passes through unchanged.
        If KeyAscii = 13 And cust_nameT.Text <> "" Then
            'リターンキー
            KeyAscii = 0

            ' A non-empty Skatakana is a reading captured by TextChanged and not yet used. The
            ' first Enter only appends it to the furigana and clears it. A later Enter, with
            ' Skatakana empty, runs the duplicate and spacing checks.
            If Skatakana = "" Then
                '同姓同名があればお知らせする
                If ScustCD_name <> Trim(cust_nameT.Text) Then
                    Dim yr_csiCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()                        '調剤DBを開く（新規）
                    Bn = SameData(yr_csiCON, "insu_custs", "IC_customer", Trim(cust_nameT.Text))
                    If Bn = True Then
                        MsgBox("「insu_custs」テーブルに同姓同名の人がいました。_の後ろに地区などの最初の文字を入れてください。")
                        If cust_nameT.Enabled = True Then
                            ' Appends "_" and puts the caret at the end so the user can type a
                            ' distinguishing character. The GoTo then skips the spacing check but
                            ' still reaches SASKIP1, so this Enter is suppressed.
                            cust_nameT.Text = cust_nameT.Text & "_"
                            cust_nameT.SelectionStart = Len(cust_nameT.Text)
                            cust_nameT.Focus()
                        End If
                        CloseNewTyouzaiCON(yr_csiCON)                                                       '調剤DBを閉じる（新規）
                        GoTo SASKIP1
                    End If
                    CloseNewTyouzaiCON(yr_csiCON)                                                       '調剤DBを閉じる（新規）
                End If
                ' A trimmed name longer than two characters must contain a half-width or a
                ' full-width space. For example, "ABCD" is rejected, while "AB CD" and the
                ' two-character "AB" pass.
                If Len(Trim(cust_nameT.Text)) > 2 And InStr(cust_nameT.Text, " ") = 0 And InStr(cust_nameT.Text, "　") = 0 Then
                    MsgBox("患者名は、苗字と名前の間にスペースを入れてください。")
                    Bcust_nameT = True
                    cust_nameT.Focus()
                Else
                    If cust_furiganaT.Enabled = True Then cust_furiganaT.Focus()
                End If
            Else
                cust_furiganaT.Text = cust_furiganaT.Text & Skatakana
                Skatakana = ""
            End If
        ElseIf KeyAscii = 9 Then                                                 'タブキー
            KeyAscii = 0
            If cust_furiganaT.Enabled = True Then cust_furiganaT.Focus()
        End If

SASKIP1:
        ' Rewriting the key to Chr(0) and setting Handled stops the text box from acting on the
        ' Enter or Tab.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cust_nameT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cust_nameT.TextChanged

        ' Each change re-reads the reading through StrKatakana, passing the control's window
        ' handle as an Int32. Emptying the name also empties the furigana, so no stale reading is
        ' left behind.
        If cust_nameT.Text <> "" Then
            Skatakana = StrKatakana(cust_nameT.Handle.ToInt32)
        Else
            Skatakana = ""
            cust_furiganaT.Text = ""
        End If
    End Sub

    '**************************************************************************************
    '   機能: 負担金エディットでのキー処理（KeyPress）　Enterキーで上限額へ、Tabキーは抑止
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '   備考: 
    '**************************************************************************************
    Private Sub lo_futanT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lo_futanT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Part of the local-fund focus chain: lo_kigouCO, lo_NoCO, lo_zyukyuT, lo_futanT,
        ' lo_zyougenT, lo_moziT. Here both Enter and Tab lead to lo_zyougenT.
        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If lo_zyougenT.Enabled = True Then lo_zyougenT.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If lo_zyougenT.Enabled = True Then lo_zyougenT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    '**************************************************************************************
    '   機能: 「機関記号」コンボボックスでのキー処理（KeyPress）　Enter,Tabキーは抑止
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub lo_kigouCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lo_kigouCO.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Enter while I_di_continue is above zero and Tab both lead from the symbol to lo_NoCO.
        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If lo_NoCO.Enabled = True Then lo_NoCO.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If lo_NoCO.Enabled = True Then lo_NoCO.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    '**************************************************************************************
    '   機能: 公費の機関記号が変わった時の機関番号処理
    '   引数: (I) sender           : コントロール
    '         (I) e             : EventArgs
    '   返値:   なし
    '        
    '   備考:
    '**************************************************************************************
    Private Sub lo_kigouCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles lo_kigouCO.SelectionChangeCommitted
        ' Reloads lo_NoCO with the numbers for the committed symbol, using a connection opened and
        ' closed inside this handler. The symbol is read from Items at SelectedIndex rather than
        ' from Text.
        Dim drTST As OleDb.OleDbDataReader
        Dim cmTST As New OleDb.OleDbCommand
        Dim yr_comCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()                        '調剤DBを開く（新規）

        lo_NoCO.Items.Clear()
        cmTST.Connection = yr_comCON
        ' OleDb binds "?" placeholders by position, so the parameter name is only a label and the
        ' order of AddWithValue calls matters.
        cmTST.CommandText = "SELECT DISTINCT LO_No FROM lo_publics WHERE LO_kigou=? ORDER BY LO_No ASC"
        cmTST.Parameters.AddWithValue("@LO_kigou", CStr(lo_kigouCO.Items(lo_kigouCO.SelectedIndex)))
        drTST = cmTST.ExecuteReader

        If drTST.HasRows Then
            Do While drTST.Read
                lo_NoCO.Items.Add(StrCheck(drTST("LO_No")))
            Loop
        End If

        If drTST.IsClosed = False Then drTST.Close()
        If Not cmTST Is Nothing Then
            cmTST.Dispose()
            cmTST = Nothing
        End If
        CloseNewTyouzaiCON(yr_comCON)                                                       '調剤DBを閉じる（新規）
        ' Focus advances only during continuing input; otherwise the list is still refreshed.
        If I_di_continue > 0 Then
            If lo_NoCO.Enabled = True Then lo_NoCO.Focus()
        End If
    End Sub

    '**************************************************************************************
    '   機能: 公費の機関記号が変わった時の機関番号処理
    '   引数: (I) sender           : コントロール
    '         (I) e             : EventArgs
    '   返値:   なし
    '        
    '   備考:
    '**************************************************************************************
    Private Sub lo_kigouCO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lo_kigouCO.TextChanged
        ' Runs the same query keyed on the typed text, so every keystroke opens a connection and
        ' re-queries. A symbol that does not exist leaves lo_NoCO empty.
        Dim drTST As OleDb.OleDbDataReader
        Dim cmTST As New OleDb.OleDbCommand
        Dim yr_comCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()                        '調剤DBを開く（新規）

        lo_NoCO.Items.Clear()
        cmTST.Connection = yr_comCON
        cmTST.CommandText = "SELECT DISTINCT LO_No FROM lo_publics WHERE LO_kigou=? ORDER BY LO_No ASC"
        cmTST.Parameters.AddWithValue("@LO_kigou", lo_kigouCO.Text)
        drTST = cmTST.ExecuteReader

        If drTST.HasRows Then
            Do While drTST.Read
                lo_NoCO.Items.Add(StrCheck(drTST("LO_No")))
            Loop
        End If

        If drTST.IsClosed = False Then drTST.Close()
        If Not cmTST Is Nothing Then
            cmTST.Dispose()
            cmTST = Nothing
        End If
        CloseNewTyouzaiCON(yr_comCON)                                                       '調剤DBを閉じる（新規）
    End Sub

    '**************************************************************************************
    '   機能: 摘要エディットでのキー処理（KeyPress）　Enterキーで決定へ、Tabキーは抑止
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub lo_moziT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lo_moziT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' This is the end of the chain. Enter goes to okB so the record can be confirmed, while
        ' Tab goes to gen_NoT instead.
        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If okB.Enabled = True Then okB.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If gen_NoT.Enabled = True Then gen_NoT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    '**************************************************************************************
    '   機能: 「機関コード」コンボボックスでのキー処理（KeyPress）　Enter,Tabキーは抑止
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub lo_NoCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lo_NoCO.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Enter while I_di_continue is above zero and Tab both lead from the number to lo_zyukyuT.
        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If lo_zyukyuT.Enabled = True Then lo_zyukyuT.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If lo_zyukyuT.Enabled = True Then lo_zyukyuT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    '**************************************************************************************
    '   機能: 「機関コード」コンボボックスの変更後イベント
    '   引数: (I) sender           : コントロール
    '         (I) e             : EventArgs
    '   返値:   なし
    '        
    '   備考:
    '**************************************************************************************
    Private Sub lo_NoCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles lo_NoCO.SelectionChangeCommitted
        ' Picking a number from the list also advances focus, but only during continuing input.
        If I_di_continue > 0 Then
            If lo_zyukyuT.Enabled = True Then lo_zyukyuT.Focus()
        End If
    End Sub

    '**************************************************************************************
    '   機能: 上限額エディットでのキー処理（KeyPress）　Enterキーで摘要へ、Tabキーは抑止
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub lo_zyougenT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lo_zyougenT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Enter while I_di_continue is above zero and Tab both lead from the upper limit to
        ' lo_moziT.
        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If lo_moziT.Enabled = True Then lo_moziT.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If lo_moziT.Enabled = True Then lo_moziT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    '**************************************************************************************
    '   機能: 受給エディットでのキー処理（KeyPress）　Enterキーで自己負担へ、Tabキーは抑止
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub lo_zyukyuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lo_zyukyuT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Enter while I_di_continue is above zero and Tab both lead from the recipient field to
        ' lo_futanT.
        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If lo_futanT.Enabled = True Then lo_futanT.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If lo_futanT.Enabled = True Then lo_futanT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    '**************************************************************************************
    '   機能: OKボタン処理
    '   引数: (I) sender           : コントロール
    '         (I) e             : EventArgs
    '   返値:   なし
    '        
    '   備考:
    '**************************************************************************************
    Private Sub okB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okB.Click
        ' YrIrec holds the answer to the error dialog. ido_result holds the result of AddUpdateOk
        ' or DeleteOk as a Short.
        Dim YrIrec, ido_result As Short

        ' The unstructured handler covers everything below, including the connection opens, so the
        ' handler checks each connection for Nothing before closing it.
        On Error GoTo cust_add_Error

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        IN_CustColor()

        ' All three connections are opened whatever the mode, and every exit path closes all
        ' three.
        Dim yr_adCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()                        '調剤DBを開く（新規）
        Dim yr_dkadCON As OleDb.OleDbConnection = OpenNewDrugCON()                        '薬品名rezeDB接続
        Dim yr_stakCON As OleDb.OleDbConnection = OpenNewStockCON()                        '在庫DB接続

        ' Imode 0 and 1 add or update, and 2 deletes. Any other value skips straight to the shared
        ' reset below with no database change here.
        Select Case Imode
            Case 0, 1
                ido_result = AddUpdateOk(yr_adCON, yr_dkadCON)
                ' A result of 0 stops here with the form left as it is, so the entries can be
                ' corrected and OK pressed again.
                If ido_result = 0 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    CloseNewTyouzaiCON(yr_adCON)                                       '調剤DBを閉じる（新規）
                    CloseNewDrugCON(yr_dkadCON)                                       '薬品名rezeDBを閉じる
                    CloseNewStockCON(yr_stakCON)                                       '在庫DBを閉じる
                    Exit Sub
                End If
            Case 2
                ' DeleteOk returns a Boolean stored in a Short, so False becomes 0 and True
                ' becomes -1. Only a refused or failed delete takes this branch, which still
                ' resets the form through cancelB_Click.
                ido_result = DeleteOk(yr_adCON, yr_stakCON)       'DB処理へ
                If ido_result = 0 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    CloseNewTyouzaiCON(yr_adCON)                                       '調剤DBを閉じる（新規）
                    CloseNewDrugCON(yr_dkadCON)                                       '薬品名rezeDBを閉じる
                    CloseNewStockCON(yr_stakCON)                                       '在庫DBを閉じる
                    cancelB_Click(cancelB, New System.EventArgs()) 'キャンセルボタンイベントへジャンプ
                    Exit Sub
                End If
        End Select

        ' Clearing I_di_continue ends continuing input, so from now on Enter in the fields no
        ' longer advances focus.
        I_di_continue = 0
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' The name is copied to the main form's combo before cancelB_Click runs below.
        If IformProp = 10 Or IformProp = 11 Then
            If Len(Trim(cust_nameT.Text)) > 0 Then
                mainF.cons_custCO0.Text = Trim(cust_nameT.Text)
            End If
        End If

        cancelB_Click(cancelB, New System.EventArgs()) 'キャンセルボタンイベントへジャンプ

        ENABLED_Control_D(3)
        cust_nameCO0.BringToFront()
        cust_nameCO0.Enabled = True

        ' In this branch the connections are closed only after mainF.ClickMainCustCO, which is
        ' given the dispensing and drug connections and so needs them open.
        If IformProp = 10 Or IformProp = 11 Then
            FormEnabledGuide("CustDataF", True)
            IformProp = 0
            Me.Visible = False
            mainF.ClickMainCustCO(yr_adCON, yr_dkadCON, mainF.cons_custCO0)
            CloseNewTyouzaiCON(yr_adCON)                                               '調剤DBを閉じる（新規）
            CloseNewDrugCON(yr_dkadCON)                                               '薬品名rezeDBを閉じる
            CloseNewStockCON(yr_stakCON)                                               '在庫DBを閉じる
        Else
            CloseNewTyouzaiCON(yr_adCON)                                               '調剤DBを閉じる（新規）
            CloseNewDrugCON(yr_dkadCON)                                               '薬品名rezeDBを閉じる
            CloseNewStockCON(yr_stakCON)                                               '在庫DBを閉じる

            Focus_Main_DA()
            GuideIndicateGu("DaMaCu", 1)
            IformProp = 0
        End If

        Exit Sub

cust_add_Error:
        ' Error 13 is the language's type-mismatch error, and this handler reports it as a date
        ' that cannot be read.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            If Not yr_adCON Is Nothing Then CloseNewTyouzaiCON(yr_adCON)
            If Not yr_dkadCON Is Nothing Then CloseNewDrugCON(yr_dkadCON)
            If Not yr_stakCON Is Nothing Then CloseNewStockCON(yr_stakCON)
            Exit Sub
        Else
            ' Abort restores the cursor and closes whichever connections exist. Retry runs the
            ' failing statement again, and Ignore carries on with the statement after it.
            YrIrec = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Select Case YrIrec
                Case MsgBoxResult.Abort
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    If Not yr_adCON Is Nothing Then CloseNewTyouzaiCON(yr_adCON)
                    If Not yr_dkadCON Is Nothing Then CloseNewDrugCON(yr_dkadCON)
                    If Not yr_stakCON Is Nothing Then CloseNewStockCON(yr_stakCON)
                    Exit Sub
                Case MsgBoxResult.Retry
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
            End Select
        End If
    End Sub

    '**************************************************************************************
    '   機能: DB削除処理
    '   引数: (I) yr_doCON    　　：　データベースコネクションワーク
    '         (I) st_doCON    　　：　在庫データベースコネクションワーク
    '   返値:   True:削除処理  False無し
    '        
    '   備考:
    '**************************************************************************************
    Private Function DeleteOk(ByRef yr_doCON As OleDb.OleDbConnection, ByRef st_doCON As OleDb.OleDbConnection) As Boolean
        ' Returns True only after the main deletion, any mirror deletion and the form refresh have
        ' all finished. Every refusal or failure returns False and leaves the form as it was.
        Dim i As Integer
        Dim YrRetc As MsgBoxResult

        DeleteOk = False

        ' An empty code means no customer was picked from the list.
        If ScustCD_tel = "" Then     '選択項目が違う時
            MsgBox("削除する患者名を、リストから選択して下さい。")
            Exit Function
        End If

        ' Asks for confirmation only when Bmsgbox is set; otherwise the delete goes ahead without
        ' asking.
        If Bmsgbox Then
            YrRetc = MsgBox("データを削除します。よろしいですか？", MsgBoxStyle.YesNo)
            If YrRetc = MsgBoxResult.No Then
                Exit Function
            End If
        End If

        ' Checks the four slots 0 to 3 of InsuDataB.Scust_pres_tel. If any slot holds this
        ' customer's code, that customer is open in dispensing and cannot be deleted.
        For i = 0 To 3
            If InsuDataB.Scust_pres_tel(i) = ScustCD_tel Then
                MsgBox("この患者は、調剤処理で処理しているため、削除できません。")
                Exit Function
            End If
        Next i

        ' Deletes over the main and stock connections. A False result stops before the mirror and
        ' before the form is cleared.
        If DeleteCustInOut(yr_doCON, st_doCON, ScustCD_tel) = False Then
            Exit Function
        End If

        ' The mirror file path is built by plain concatenation, so Smirror_folder must end with a
        ' path separator. The mirror gets its own connection and a fresh stock connection, and
        ' both are closed on either outcome.
        If Bmirror = True Then
            If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") = True Then
                Dim yr_mirrorCON As New System.Data.OleDb.OleDbConnection()
                yr_mirrorCON.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                yr_mirrorCON.Open()
                Dim yr_dstokCON As System.Data.OleDb.OleDbConnection = OpenNewStockCON()
                ' By this point the main deletion has already run, so a mirror failure returns
                ' False and leaves the form uncleared.
                If DeleteCustInOut(yr_mirrorCON, yr_dstokCON, ScustCD_tel) = False Then
                    If Not yr_mirrorCON Is Nothing Then yr_mirrorCON.Close() '接続している場合
                    CloseNewStockCON(yr_dstokCON)
                    Exit Function
                End If
                If Not yr_mirrorCON Is Nothing Then yr_mirrorCON.Close() '接続している場合
                CloseNewStockCON(yr_dstokCON)
            Else
                ' A missing mirror file does not stop the delete. The warning repeats until the
                ' user answers Yes, which sets Bmirror_msg; DefaultButton2 makes No the default.
                If Bmirror_msg = False Then
                    YrRetc = MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
                    If YrRetc = MsgBoxResult.Yes Then
                        Bmirror_msg = True
                    End If
                End If
            End If
        End If

        ' Clears the form and reloads this form's name combo, and also mainF's combo when FormLoad
        ' reports mainF as loaded. ScustCD_tel is emptied last so no deleted customer stays
        ' selected.
        IN_CustClear()
        SetCustComboDaHy(cust_nameCO0, False, True, Bitti_combo, 1, "", 0)     '名前コンボセット
        If FormLoad("mainF") = True Then SetCustComboDaHy(mainF.cons_custCO0, False, False, Bitti_combo, 1, "", 0)
        ScustCD_tel = ""
        DeleteOk = True
    End Function

    '**************************************************************************************
    '   機能: 負担金エディットでのキー処理（KeyPress）　Enterキーで上限額へ
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub pub_futanT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub4_futanT.KeyPress, pub3_futanT.KeyPress, pub2_futanT.KeyPress, pub1_futanT.KeyPress
        Dim IBangou As Short
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim NextT As System.Windows.Forms.TextBox
        Dim SBstok As System.Windows.Forms.TextBox

        ' Uses the 4th character of the name as the slot, so "pub3_futanT" gives 3 and focus goes
        ' to pub3_zyouT. Enter is gated by I_di_continue, while Tab always moves.
        SBstok = CType(sender, System.Windows.Forms.TextBox)
        IBangou = Mid(SBstok.Name, 4, 1)
        NextT = Nothing
        Select Case IBangou
            Case 1
                NextT = pub1_zyouT
            Case 2
                NextT = pub2_zyouT
            Case 3
                NextT = pub3_zyouT
            Case 4
                NextT = pub4_zyouT
        End Select

        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If NextT.Enabled = True Then NextT.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If NextT.Enabled = True Then NextT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    '**************************************************************************************
    '   機能: 公費1負担金が変わった時の任意チェック表示処理
    '   引数: (I) sender           : コントロール
    '         (I) e             : EventArgs
    '   返値:   なし
    '        
    '   備考:
    '**************************************************************************************
    Private Sub pub1_futanT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub1_futanT.TextChanged
        ' Val reads the leading number, so "500" counts as above zero, while "" or "abc" gives 0
        ' and hides the box. The check box also needs AcquHokenInsu of the insurer number to
        ' return 1 or 3.
        If Val(pub1_futanT.Text) > 0 And (AcquHokenInsu(insu_noCO.Text) = 1 Or AcquHokenInsu(insu_noCO.Text) = 3) Then
            pub1_niniCH.Visible = True
        Else
            pub1_niniCH.Visible = False
        End If
    End Sub

    '**************************************************************************************
    '   機能: 公費番号コンボボックスでのキー処理（KeyPress）　Enterキーで受給者番号へ、Tabキーは抑止
    '   引数: (I)    : sender
    '         (I)    : e
    '   返値:   なし
    '        
    '   備考: 
    '**************************************************************************************
    Private Sub pub1_NoCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub4_NoCO.KeyPress, pub3_NoCO.KeyPress, pub2_NoCO.KeyPress, pub1_NoCO.KeyPress
        Dim IBangou As Short
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim SBstok As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)

        ' Uses the same 4th-character rule, so "pub2_NoCO" gives 2 and focus goes to pub2_zyukyuT.
        IBangou = Mid(SBstok.Name, 4, 1)
        Dim NextT As System.Windows.Forms.TextBox = Nothing
        Select Case IBangou
            Case 1
                NextT = pub1_zyukyuT
            Case 2
                NextT = pub2_zyukyuT
            Case 3
                NextT = pub3_zyukyuT
            Case 4
                NextT = pub4_zyukyuT
        End Select

        If KeyAscii = 13 And I_di_continue > 0 Then
            KeyAscii = 0
            If NextT.Enabled = True Then NextT.Focus()
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If NextT.Enabled = True Then NextT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
