' Maintains generic drug names in a Windows form: it edits the DrugGenerals table and links each
' generic name to one chosen drug, and it also saves a display order for a registered generic
' drug. Picking a name in generalCO runs ClickGeneralCO, which loads its fields and records the
' original code and name in Sindex and S_d_name. GeUpdateOk and GeDeleteOk later use those two
' values. Sge_ID and the geneDrIdL label carry the selected generic and drug between the list
' handlers and the add and delete handlers. Each write goes to the main database first, and is
' repeated on a mirror .mdb file only after the main write succeeds and mirroring is enabled.
Partial Public Class Drug_DataF
    Inherits System.Windows.Forms.Form

#Region "変数定義"
#End Region

#Region "処理定数"
#End Region

#Region "テキストへ入力制限"
#End Region

#Region "キーの動き"
    Private Sub kouHyouziT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouHyouziT.KeyPress

        ' Only the Enter key (13) does anything; other keys pass through to the text box
        ' unchanged.
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Marking the key as handled stops the Enter character from reaching the text box.
            e.Handled = True
            ' The display order must be numeric and at least 1; for example "0" or "abc" shows the
            ' prompt and nothing is written.
            If Not IsNumeric(kouHyouziT.Text) OrElse Val(kouHyouziT.Text) < 1 Then
                MsgBox("表示順を入力してください。")
                Exit Sub
            End If
            Dim drugdrCON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()     'DB接続
            Dim stockdrCON As OleDb.OleDbConnection = mainB.OpenNewStockCON()
            ' The main update runs against both the drug and the stock connections, with True as
            ' the third argument; the mirror pass below uses False instead.
            If Not KouUpdateOk(drugdrCON, stockdrCON, True) Then
                MsgBox("登録後発医薬品の更新が正常に行われませんでした。")
            Else
                ' The mirror file is touched only after the main update has succeeded, so a
                ' failure never reaches the mirror.
                If IniB.Bmirror Then
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") Then
                        ' The mirror connection is built and opened here from the mirror folder
                        ' path and C_drug_pass, rather than through mainB.OpenNewDrugCON.
                        Dim drMICON As New OleDb.OleDbConnection
                        ' OleDBコネクションの設定
                        drMICON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                        drMICON.Open()
                        Dim stockmirrorcon As New OleDb.OleDbConnection
                        If KouUpdateOk(drMICON, stockmirrorcon, False) = False Then
                        End If
                        If drMICON IsNot Nothing Then drMICON.Close()
                        If stockmirrorcon IsNot Nothing Then stockmirrorcon.Close()
                    Else
                        ' The missing-mirror warning repeats on every save until the user answers
                        ' Yes; that sets mainB.Bmirror_msg and hides it from then on. No is the
                        ' default button.
                        If mainB.Bmirror_msg = False Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                mainB.Bmirror_msg = True
                            End If
                        End If
                    End If
                End If
            End If
            ' Both main connections are closed on every path once the validation has passed,
            ' including after a failed update.
            mainB.CloseNewDrugCON(drugdrCON)     'DB切断
            mainB.CloseNewStockCON(stockdrCON)
        End If
    End Sub
    Private Sub standardCB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles standardCB.Click
        ' The list is refilled only once a drug is loaded in drugT0; the checkbox picks list mode
        ' 8 or 11 for kouLI, filtered by drugT12.
        If Len(drugT0.Text) > 0 Then
            If standardCB.Checked Then
                SetDrugListDaHy(kouLI, False, False, True, InsuB.Bitti_combo, 8, True, True, drugT12.Text)
            Else
                SetDrugListDaHy(kouLI, False, False, True, InsuB.Bitti_combo, 11, True, True, drugT12.Text)
            End If
        End If
    End Sub

    Private Sub geneEditB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrugGeneB.Click
        ' The button caption names the mode the form will switch to, so the caption doubles as the
        ' current-mode flag. Any other caption skips both branches but still runs the reset below.
        If Me.DrugGeneB.Text = "一般名データ処理" Then
            Me.DrugGeneB.Text = "医薬品データ処理"
            Me.generalPA.BringToFront()
            SetDrugGeneralComboDaHy(generalCO, InsuB.Bitti_combo, 1, "")
            ' Idisposal 2 marks the generic-name mode and 1 the drug mode; the form title follows
            ' SdispoTitle.
            Idisposal = 2
            SdispoTitle = "一般名データ"
            Me.Text = SdispoTitle
            geneAddB.Enabled = False
            geneDelB.Enabled = False
        ElseIf Me.DrugGeneB.Text = "医薬品データ処理" Then
            Me.DrugGeneB.Text = "一般名データ処理"
            Me.drugPA.BringToFront()
            Idisposal = 1
            SdispoTitle = "医薬品データ"
            Me.Text = SdispoTitle
        End If
        ' Both directions drop the current selection, so the other panel never shows a stale
        ' generic ID or drug label.
        CancelValiable()
        geneDrLI.Items.Clear()
        Sge_ID = 0
        ClearTouGeneDr()
    End Sub
    Private Sub generalCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles generalCO.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' With On Error Resume Next, any failure in this handler is skipped silently and the next
        ' statement runs.
        On Error Resume Next
        If KeyAscii = 13 Then
            KeyAscii = 0
            e.Handled = True
            '一致なしの場合は新規コンボ追加後選択移行
            If generalCO.SelectedIndex < 0 Then
                Dim Sgene As String = ChrCndA(Trim(generalCO.Text))
                If Len(Sgene) < 1 Then Exit Sub
                SetDrugGeneralComboDaHy(generalCO, False, 3, Sgene)
            End If
            '選択確定
            If generalCO.Items.Count = 0 Then
                generalCO.Text = "該当一般名なし"
                generalCO.Focus()
            ElseIf generalCO.Items.Count = 1 Then
                ClickGeneralCO(generalCO.Items(0))
            ElseIf generalCO.Items.Count > 1 Then
                generalCO.Text = ""
                generalCO.BringToFront()
                generalCO.Focus()
            End If
        End If
    End Sub
    Private Sub ClickGeneralCO(ByVal Sgene As String)
        Dim drCON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()
        ' Mode 1 of ConvGeneralInsu yields the drug already registered for this generic name; an
        ' empty result means none is registered yet.
        Dim SgeneID As String = ConvGeneralInsu(drCON, Sgene, 1, False)

        ClearControl_GE()
        ' Sindex and S_d_name record the code and name as loaded. GeUpdateOk uses them as the
        ' WHERE key and to skip duplicate checks on unchanged fields; GeDeleteOk uses Sindex as
        ' its key.
        If IN_GeneralText(drCON, Sgene) Then
            Sindex = Trim(generalT0.Text)
            S_d_name = Trim(generalT1.Text)
            Bmemo = True
        End If
        ' Mode 0 of ConvGeneralInsu gives the generic ID, which the add and delete handlers use as
        ' the G_ID key.
        Sge_ID = ConvGeneralInsu(drCON, Sgene, 0, False)

        ' With a registered drug, only that drug is shown and only Delete is enabled. Without one,
        ' candidate drugs for Sge_ID are listed, and choosing one enables Add.
        If Len(SgeneID) > 0 Then
            geneDrLI.Items.Clear()
            If TouGeneDrugText(drCON, SgeneID) = False Then
                MsgBox("一般名登録医薬品が見つかりませんでした。")
            Else
                geneAddB.Enabled = False
                geneDelB.Enabled = True
            End If
        Else
            ClearTouGeneDr()
            SetDrugListDaHy(geneDrLI, False, False, True, InsuB.Bitti_combo, 8, True, True, Sge_ID)
        End If
        ' The connection is opened and closed within this call, so each selection uses its own
        ' connection.
        mainB.CloseNewDrugCON(drCON)
    End Sub
    Private Sub generalCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles generalCO.SelectionChangeCommitted
        If generalCO.SelectedIndex < 0 Then Exit Sub
        ClickGeneralCO(generalCO.Items(generalCO.SelectedIndex))
    End Sub
    Private Sub geneDrLI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles geneDrLI.SelectedIndexChanged
        ' The drug label and both buttons are cleared before the empty-selection check, so
        ' deselecting also disables Add and Delete.
        ClearTouGeneDr()
        If geneDrLI.SelectedIndex < 0 Then Exit Sub
        ' Each list item is a DictionaryEntry whose Value holds the drug ID.
        Dim keyvalue As DictionaryEntry = CType(geneDrLI.Items(geneDrLI.SelectedIndex), DictionaryEntry)
        Dim SgeneID As String = keyvalue.Value
        Dim drCON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()
        If TouGeneDrugText(drCON, SgeneID) = False Then
            MsgBox("一般名登録医薬品が見つかりませんでした。")
        Else
            ' Only Add is enabled here, because this drug comes from the candidate list and is not
            ' yet linked.
            geneAddB.Enabled = True
            geneDelB.Enabled = False
        End If
        mainB.CloseNewDrugCON(drCON)
    End Sub

    ''' <summary>
    ''' Returns True and fills the ID and name labels only when the drug ID resolves to a non-empty
    ''' name. An empty name returns False and leaves the labels unchanged. An exception falls
    ''' through the Catch to the Function's default value, False.
    ''' </summary>
    Public Function TouGeneDrugText(ByRef dr_tgdCON As OleDb.OleDbConnection, ByVal Sdata As String) As Boolean
        Dim Sge_name As String = ""
        Try    '変換した一般名が存在しない場合エラーとなるため例外トラップで対処
            Sge_name = ConvDrugInsu(dr_tgdCON, Sdata, 1, False)
            If Len(Sge_name) > 0 Then
                geneDrIdL.Text = Sdata
                geneDrNameL.Text = Sge_name
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Used wherever the selection changes, so Add and Delete stay disabled until a drug is freshly
    ''' resolved.
    ''' </summary>
    Private Sub ClearTouGeneDr()
        geneAddB.Enabled = False
        geneDelB.Enabled = False
        geneDrIdL.Text = ""
        geneDrNameL.Text = ""
    End Sub
    Private Sub geneAddB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles geneAddB.Click
        Dim drugdrCON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()
        ' The mirror receives the same update only after the main database accepts it; the mirror
        ' result does not change what the user sees.
        If Not RegiGeneAddOk(drugdrCON) Then
            MsgBox("一般名登録医薬品の追加が正常に行われませんでした。")
        Else
            If IniB.Bmirror Then
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") Then
                    Dim drugmirrorcon As New OleDb.OleDbConnection
                    ' OleDBコネクションの設定
                    drugmirrorcon.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                    drugmirrorcon.Open()
                    If RegiGeneAddOk(drugmirrorcon) = False Then
                    End If
                    If drugmirrorcon IsNot Nothing Then drugmirrorcon.Close()
                Else
                    If mainB.Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            mainB.Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        End If
        mainB.CloseNewDrugCON(drugdrCON)
    End Sub
    ''' <summary>
    ''' Links the drug in geneDrIdL to the generic Sge_ID by writing its ID into G_choiceDr. The
    ''' result is True once the statement executes, whatever the affected-row count.
    ''' </summary>
    Private Function RegiGeneAddOk(ByRef dr_rgaoCON As OleDb.OleDbConnection) As Boolean
        Dim drug_rgaoCO As New OleDb.OleDbCommand
        Dim ret As Integer
        Dim Bret As Boolean = False
        Try
            ' Both the drug label and the generic ID must be non-empty. Exit Try leaves Bret
            ' False, and the Finally still disposes the command.
            If Len(geneDrIdL.Text) < 1 OrElse Len(Sge_ID) < 1 Then
                MsgBox("入力不足箇所があります。")
                Exit Try
            End If
            drug_rgaoCO.Connection = dr_rgaoCON
            ' OleDb binds "?" placeholders by position, so the parameter names are labels only and
            ' the order of AddWithValue calls must match the SQL.
            drug_rgaoCO.CommandText = "UPDATE DrugGenerals SET G_choiceDr=? WHERE G_ID=?"
            drug_rgaoCO.Parameters.AddWithValue("@G_choiceDr", geneDrIdL.Text)
            drug_rgaoCO.Parameters.AddWithValue("@G_ID", Sge_ID)
            ret = drug_rgaoCO.ExecuteNonQuery()
            Bret = True
        Catch ex As System.Exception
            ' Unlike the generic-name editors, this shows the full exception text whatever
            ' IniB.Bmsgbox says.
            MessageBox.Show(ex.ToString)
        Finally
            If Not (drug_rgaoCO Is Nothing) Then drug_rgaoCO.Dispose()
        End Try
        RegiGeneAddOk = Bret
    End Function
    Private Sub geneDelB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles geneDelB.Click
        Dim drugdrCON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()
        ' Deletion here only unlinks the chosen drug; the generic-name row itself stays in the
        ' table.
        If Not RegiGeneDelOk(drugdrCON) Then
            MsgBox("一般名登録医薬品の削除が正常に行われませんでした。")
        Else
            If IniB.Bmirror Then
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") Then
                    Dim drugmirrorcon As New OleDb.OleDbConnection
                    ' OleDBコネクションの設定
                    drugmirrorcon.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                    drugmirrorcon.Open()
                    If RegiGeneDelOk(drugmirrorcon) = False Then
                    End If
                    If drugmirrorcon IsNot Nothing Then drugmirrorcon.Close()
                Else
                    If mainB.Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            mainB.Bmirror_msg = True
                        End If
                    End If
                End If
            End If
            ' The labels are cleared only after a successful main update; on failure they keep the
            ' drug so the user can retry.
            geneDrNameL.Text = ""
            geneDrIdL.Text = ""
        End If
        mainB.CloseNewDrugCON(drugdrCON)
    End Sub
    ''' <summary>
    ''' Unlinks by setting G_choiceDr to an empty string for Sge_ID; it needs the same two non-empty
    ''' values as RegiGeneAddOk.
    ''' </summary>
    Private Function RegiGeneDelOk(ByRef dr_rgdoCON As OleDb.OleDbConnection) As Boolean
        Dim drug_rgdoCO As New OleDb.OleDbCommand
        Dim ret As Integer
        Dim Bret As Boolean = False
        Try
            If Len(geneDrIdL.Text) < 1 OrElse Len(Sge_ID) < 1 Then
                MsgBox("入力不足箇所があります。")
                Exit Try
            End If
            drug_rgdoCO.Connection = dr_rgdoCON
            drug_rgdoCO.CommandText = "UPDATE DrugGenerals SET G_choiceDr='' WHERE G_ID=?"
            drug_rgdoCO.Parameters.AddWithValue("@G_ID", Sge_ID)
            ret = drug_rgdoCO.ExecuteNonQuery()
            Bret = True
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        Finally
            If Not (drug_rgdoCO Is Nothing) Then drug_rgdoCO.Dispose()
        End Try
        RegiGeneDelOk = Bret
    End Function
    ''' <summary>
    ''' Inserts a new generic-name row from the generalT fields after validation. G_Flug is fixed at
    ''' 0 and G_yobi at an empty string, and the new name is added to generalCO.
    ''' </summary>
    Private Function GeAddOk(ByRef dr_gaoCON As OleDb.OleDbConnection) As Boolean
        Dim drug_gaoCO As New OleDb.OleDbCommand
        Dim ret As Integer
        Dim Bret As Boolean = False
        Try
            ' The code must be exactly 12 characters after trimming, and Substring(9, 3) reads its
            ' last three. For example, a code of nine characters followed by "ZZZ" passes.
            If Len(Trim(generalT0.Text)) <> 12 Then
                MsgBox("一般名コードの桁数が異なっています。")
                Exit Try
            End If
            If Trim(generalT0.Text).Substring(9, 3) <> "ZZZ" Then
                MsgBox("一般名コードの右３桁が「ZZZ」以外になっています。")
                Exit Try
            End If
            If Trim(generalT1.Text) = "" Then
                MsgBox("一般名名が入力されていません。")
                Exit Try
            End If
            ' With a non-short-circuit And, the message appears only when the text is non-numeric
            ' and Val is below 1. "abc" is rejected, while "0" passes because it is numeric.
            If Not IsNumeric(Trim(generalT5.Text)) And Val(generalT5.Text) < 1 Then
                MsgBox("最低薬価が入力されていません。")
                Exit Try
            End If
            If Trim(geneDividCO.Text) = "" Then
                MsgBox("区分が入力されていません。")
                Exit Try
            End If
            ' Both the code and the name must be unique in DrugGenerals before the insert.
            If UsefulDB.SameData(dr_gaoCON, "DrugGenerals", "G_ID", Trim(generalT0.Text)) Then
                MsgBox("一般名データベースに同じ名前の一般名コードが存在します。")
                Exit Try
            End If
            If UsefulDB.SameData(dr_gaoCON, "DrugGenerals", "G_name", Trim(generalT1.Text)) Then
                MsgBox("一般名データベースに同じ名前の一般名が存在します。")
                Exit Try
            End If
            ' The guard passes as soon as any one of the listed fields is non-empty.
            If Not (Trim(generalT0.Text)) = "" Or
                Not (Trim(generalT1.Text)) = "" Or
                Not (Trim(geneDividCO.Text)) = "" Or
                Not (Trim(generalT5.Text)) = "" Then

                drug_gaoCO.Connection = dr_gaoCON
                drug_gaoCO.CommandText = "INSERT INTO DrugGenerals (G_ID,G_name,G_kana,G_ingredient" &
                    ",G_standard,G_Lowyakka,G_divide,G_haisiDate,G_choiceDr,G_Flug,G_yobi) VALUES (" &
                    "?,?,?,?,?,?,?,?,?,0,'')"
                drug_gaoCO.Parameters.AddWithValue("@G_ID", Trim(generalT0.Text))
                drug_gaoCO.Parameters.AddWithValue("@G_name", Trim(generalT1.Text))
                drug_gaoCO.Parameters.AddWithValue("@G_kana", Trim(generalT2.Text))
                drug_gaoCO.Parameters.AddWithValue("@G_ingredient", Trim(generalT3.Text))
                drug_gaoCO.Parameters.AddWithValue("@G_standard", Trim(generalT4.Text))
                ' The lowest price goes in as a number via Val; the other fields go in as trimmed
                ' text.
                drug_gaoCO.Parameters.AddWithValue("@G_Lowyakka", Val(generalT5.Text))
                drug_gaoCO.Parameters.AddWithValue("@G_divide", Trim(geneDividCO.Text))
                drug_gaoCO.Parameters.AddWithValue("@G_haisiDate", Trim(generalT6.Text))
                drug_gaoCO.Parameters.AddWithValue("@G_choiceDr", Trim(generalT7.Text))
                ret = drug_gaoCO.ExecuteNonQuery()
                generalCO.Items.Add(Trim(generalT1.Text))
                I_dd_continue = 0
            Else
                MsgBox("入力不足箇所があります。")
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Try
            End If
            Bret = True
        Catch ex As System.Exception
            If IniB.Bmsgbox Then      'コメント表示
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End If
        Finally
            If Not (drug_gaoCO Is Nothing) Then drug_gaoCO.Dispose()
        End Try
        GeAddOk = Bret
    End Function
    ''' <summary>
    ''' Asks for confirmation twice; either No returns False without touching the database.
    ''' </summary>
    Private Function GeDeleteOk(ByRef dr_gdoCON As OleDb.OleDbConnection) As Boolean
        Dim drug_gdoCO As New OleDb.OleDbCommand
        Dim ret As Integer
        Dim Bret As Boolean = False
        If MsgBox("データを削除します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Bret = False
        Else
            If MsgBox("データを削除します。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Bret = False
            Else
                Try
                    drug_gdoCO.Connection = dr_gdoCON
                    ' The row to delete is keyed by Sindex, the code recorded when the record was
                    ' loaded, not by the text currently in generalT0.
                    drug_gdoCO.CommandText = "DELETE FROM DrugGenerals WHERE G_ID=?"
                    drug_gdoCO.Parameters.AddWithValue("@G_ID", Sindex)
                    ret = drug_gdoCO.ExecuteNonQuery()
                    Bret = True
                Catch ex As System.Exception
                    If IniB.Bmsgbox Then      'コメント表示
                        System.Windows.Forms.MessageBox.Show(ex.Message)
                    End If
                Finally
                    If Not (drug_gdoCO Is Nothing) Then drug_gdoCO.Dispose()
                End Try
                ' Sindex is cleared after either outcome of the attempt, so another delete needs
                ' the record to be loaded again.
                Sindex = ""
            End If
        End If
        GeDeleteOk = Bret
    End Function

    ''' <summary>
    ''' Rewrites a loaded generic-name row, including its code. It applies the same field checks as
    ''' GeAddOk, but the uniqueness checks run only on the code and name that changed.
    ''' </summary>
    Private Function GeUpdateOk(ByRef dr_guoCON As OleDb.OleDbConnection) As Boolean
        Dim drug_guoCO As New OleDb.OleDbCommand
        Dim ret As Integer
        Dim Bret As Boolean = False
        Try
            If Len(Trim(generalT0.Text)) <> 12 Then
                MsgBox("一般名コードの桁数が異なっています。")
                Exit Try
            End If
            If Trim(generalT0.Text).Substring(9, 3) <> "ZZZ" Then
                MsgBox("一般名コードの右３桁が「ZZZ」以外になっています。")
                Exit Try
            End If
            If Trim(generalT1.Text) = "" Then
                MsgBox("一般名名が入力されていません。")
                Exit Try
            End If
            If Not IsNumeric(Trim(generalT5.Text)) And Val(generalT5.Text) < 1 Then
                MsgBox("最低薬価が入力されていません。")
                Exit Try
            End If
            If Trim(geneDividCO.Text) = "" Then
                MsgBox("区分が入力されていません。")
                Exit Try
            End If
            If Not (Trim(generalT0.Text)) = "" Or
                Not (Trim(generalT1.Text)) = "" Or
                Not (Trim(generalT2.Text)) = "" Or
                Not (Trim(geneDividCO.Text)) = "" Or
                Not (Trim(generalT5.Text)) = "" Then

                ' If the code is unchanged, the check is skipped, because the row would otherwise
                ' match itself as a duplicate.
                If Sindex <> Trim(generalT0.Text) Then
                    If UsefulDB.SameData(dr_guoCON, "DrugGenerals", "G_ID", Trim(generalT0.Text)) Then
                        MsgBox("一般名データベースに同じ名前の一般名コードが存在します。")
                        Exit Try
                    End If
                End If
                ' The name check likewise compares against S_d_name, the name as loaded, so an
                ' unchanged name is not reported as a duplicate.
                If S_d_name <> Trim(generalT1.Text) Then
                    If UsefulDB.SameData(dr_guoCON, "DrugGenerals", "G_name", Trim(generalT1.Text)) Then
                        MsgBox("一般名データベースに同じ名前の一般名が存在します。")
                        Exit Try
                    End If
                End If
                drug_guoCO.Connection = dr_guoCON
                ' The code appears both in SET and in WHERE, so the key can be renamed; the WHERE
                ' value is the last positional parameter, bound from Sindex.
                drug_guoCO.CommandText = "UPDATE DrugGenerals SET G_ID=?" &
                    ",G_name=?" &
                    ",G_kana=?" &
                    ",G_ingredient=?" &
                    ",G_standard=?" &
                    ",G_Lowyakka=?" &
                    ",G_divide=?" &
                    ",G_haisiDate=?" &
                    ",G_choiceDr=?" &
                    " WHERE G_ID=?"
                drug_guoCO.Parameters.AddWithValue("@G_ID", Trim(generalT0.Text))
                drug_guoCO.Parameters.AddWithValue("@G_name", Trim(generalT1.Text))
                drug_guoCO.Parameters.AddWithValue("@G_kana", Trim(generalT2.Text))
                drug_guoCO.Parameters.AddWithValue("@G_ingredient", Trim(generalT3.Text))
                drug_guoCO.Parameters.AddWithValue("@G_standard", Trim(generalT4.Text))
                drug_guoCO.Parameters.AddWithValue("@G_Lowyakka", Val(generalT5.Text))
                drug_guoCO.Parameters.AddWithValue("@G_divide", Trim(geneDividCO.Text))
                drug_guoCO.Parameters.AddWithValue("@G_haisiDate", Trim(generalT6.Text))
                drug_guoCO.Parameters.AddWithValue("@G_choiceDr", Trim(generalT7.Text))
                drug_guoCO.Parameters.AddWithValue("@Sindex", Sindex)
                ret = drug_guoCO.ExecuteNonQuery()
                ' The saved name is added to generalCO after every successful update.
                generalCO.Items.Add(Trim(generalT1.Text))
                I_dd_continue = 0
            Else
                MsgBox("入力不足箇所があります。")
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Try
            End If
            Bret = True
        Catch ex As System.Exception
            If IniB.Bmsgbox Then      'コメント表示
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End If
        Finally
            If Not (drug_guoCO Is Nothing) Then drug_guoCO.Dispose()
        End Try
        GeUpdateOk = Bret
    End Function
    ''' <summary>
    ''' One handler serves generalT0 through generalT7. Mid(sender.Name, 9) takes the characters
    ''' from the ninth one on, so "generalT5" gives 5.
    ''' </summary>
    Private Sub generalT_Enter(ByVal sender As System.Windows.Forms.TextBox, ByVal e As System.EventArgs) Handles generalT0.Enter, generalT1.Enter, generalT2.Enter, generalT3.Enter, generalT4.Enter, generalT5.Enter, generalT6.Enter, generalT7.Enter
        Dim num As Short = CShort(Mid(sender.Name, 9))
        ' When Imode is 1, the caret goes to the start of the code box and to the end of the name
        ' box. The other boxes, and every box in other modes, go through SelCtlTe.
        If Imode = 1 Then
            Select Case num
                Case 0
                    sender.SelectionStart = 0
                Case 1
                    sender.SelectionStart = Len(sender.Text)
                Case Else
                    SelCtlTe(sender)
            End Select
        Else
            SelCtlTe(sender)
        End If
    End Sub
#End Region

#Region "コントロールのクリア"
#End Region

#Region "エンドボタン"
#End Region

End Class
