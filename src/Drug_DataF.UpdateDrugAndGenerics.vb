' Edits one drug record in DrugDatas and maintains the SKs rows that link that drug, as the
' standard drug, to registered generics. DrUpdateOk normalises and validates the form fields,
' rejects duplicate codes or names, and rewrites the row that is still found by its old code held
' in Sindex. A rename is then copied into this form's name combo and into mainF.cons_drugCO0. The
' generics panel is opened and closed by toggling the caption of kouEditB. Picking a candidate in
' kouLI enables adding it, and picking a registered row in kouTourokuLI sets Ssk_ID for delete or
' reorder. Adds and deletes run against the main database first and, when mirroring is on, are
' repeated on a mirror copy without refreshing the lists.
Partial Public Class Drug_DataF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the UPDATE ran without an exception. Every rejected check leaves Rstr
    ''' False through Exit Try, so the caller can tell a refused edit from a saved one.
    ''' </summary>
    Private Function DrUpdateOk(ByRef dr_duoCON As OleDb.OleDbConnection) As Boolean
        Using SC As New OleDb.OleDbCommand
            Dim Rstr As Boolean = False
            Try

                Dim i As Integer
                Dim sc_i As Integer

                '登録時不具合修正
                drugT0.Text = Usefle.ChrCndA(Trim(drugT0.Text))
                ' The code and name are normalised by ChrCndA and written back into the controls
                ' before any check, so the validation, the duplicate lookups and the UPDATE all
                ' see the same normalised text.
                drugnameCO0.Text = Usefle.ChrCndA(Trim(drugnameCO0.Text))
                ' Format rules apply only when the code differs from the loaded code Sindex, and
                ' Sindex is normalised the same way for the comparison. An unchanged legacy code
                ' is therefore accepted as it stands.
                If Usefle.ChrCndA(Sindex) <> drugT0.Text Then
                    MsgBox("医薬品コードが変更されています。")
                    If IsNumeric(Trim(drugT0.Text)) = False Then
                        MsgBox("医薬品コードに数字以外の文字が使用されています。")

                        Exit Try
                    End If
                    If Microsoft.VisualBasic.Len(Trim(drugT0.Text)) <> 9 Then
                        MsgBox("医薬品コードの桁数が異なっています。")
                        Exit Try
                    End If
                    ' Example: "612345678" passes this and the two checks above, while "512345678"
                    ' is rejected here and "61234567" is rejected by the length check.
                    If Microsoft.VisualBasic.Left(Trim(drugT0.Text), 1) <> "6" And Microsoft.VisualBasic.Left(Trim(drugT0.Text), 1) <> "7" And Microsoft.VisualBasic.Left(Trim(drugT0.Text), 1) <> "8" Then
                        MsgBox("医薬品コードの区分が 6 又は 7 又は 8 以外になっています。")
                        Exit Try
                    End If
                End If
                If Trim(drugT0.Text) = "" Then
                    MsgBox("医薬品コードが入力されていません。")
                    Exit Try
                End If
                If Trim(drugnameCO0.Text) = "" Then
                    MsgBox("医薬品名が入力されていません。")
                    Exit Try
                End If

                '薬価が入力されていないときに警告
                If IsNumeric(Trim(drugT1.Text)) = False OrElse Val(drugT1.Text) <= 0 Then
                    MsgBox("薬価が入力されていません。")
                    Exit Try
                End If

                '剤型コードの存在チェック
                If Trim(zaigataCO.Text) = "" Then
                    MsgBox("剤型が入力されていません。")
                    Exit Try
                End If
                If Trim(taniCO.Text) = "" Then
                    MsgBox("単位が入力されていません。")
                    Exit Try
                End If

                If Trim(drugT4.Text) = "" Then
                    MsgBox("データコードが入力されていません。")
                    Exit Try
                End If

                ' When any of these BoolFieldBytInsu calls returns True, the save is abandoned
                ' with no message from this method. Only the cursor is reset here.
                If InsuB.BoolFieldBytInsu(dr_duoCON, "DrugDatas", "D_ID", drugT0.Text) = True Then
                    Cursor.Current = Cursors.Default
                    Exit Try
                End If
                If InsuB.BoolFieldBytInsu(dr_duoCON, "DrugDatas", "D_name", drugnameCO0.Text) = True Then
                    Cursor.Current = Cursors.Default
                    Exit Try
                End If
                If InsuB.BoolFieldBytInsu(dr_duoCON, "DrugDatas", "D_company", drugT2.Text) = True Then
                    Cursor.Current = Cursors.Default
                    Exit Try
                End If
                If InsuB.BoolFieldBytInsu(dr_duoCON, "DrugDatas", "I_name", drugT3.Text) = True Then
                    Cursor.Current = Cursors.Default
                    Exit Try
                End If

                'メモの長さをチェック
                If Usefle.LenMozi(Trim(drugT6.Text)) >= 220 Then
                    MsgBox("作用の文字数を２２０バイト以下にしてください。")
                    Exit Try
                End If
                If Usefle.LenMozi(Trim(drugT7.Text)) >= 220 Then
                    MsgBox("注意の文字数を２２０バイト以下にしてください。")
                    Exit Try
                End If
                If Usefle.LenMozi(Trim(drugT8.Text)) >= 220 Then
                    MsgBox("相互作用の文字数を２２０バイト以下にしてください。")
                    Exit Try
                End If
                If Trim(drugT1.Text) <> "" Or Trim(zaigataCO.Text) <> "" Or Trim(drugT4.Text) <> "" Then
                    ' Duplicates are looked up only when the value changed from the one loaded, so
                    ' the record does not collide with its own unchanged code or name.
                    If Sindex <> Trim(drugT0.Text) Then
                        If UsefulDB.SameData(dr_duoCON, "DrugDatas", "D_ID", Trim(drugT0.Text)) = True Then
                            MsgBox("「DrugDatas」テーブルに同じ医薬品コードが登録されています。")
                            Exit Try
                        End If
                    End If

                    If S_d_name <> Trim(drugnameCO0.Text) Then
                        If UsefulDB.SameData(dr_duoCON, "DrugDatas", "D_name", Trim(drugnameCO0.Text)) = True Then
                            MsgBox("「DrugDatas」テーブルに同名の医薬品が登録されています。")
                            Exit Try
                        End If
                    End If

                    ' The checkbox is stored as an integer flag: 1 when checked, 0 otherwise.
                    Dim nS_saiyou As Integer
                    If saiyouCH.CheckState = CheckState.Checked Then
                        nS_saiyou = 1
                    Else : nS_saiyou = 0
                    End If

                    SC.Connection = dr_duoCON
                    ' DataFlug is written as the literal 9, so it has no placeholder. Every other
                    ' SET column and the WHERE clause use "?" markers.
                    SC.CommandText = "UPDATE DrugDatas SET " &
                        "D_ID=?," &
                        "D_kounou=?," &
                        "D_name=?," &
                        "D_kana=?," &
                        "D_tani=?," &
                        "D_yakka=?," &
                        "D_tyusya=?," &
                        "D_syouhinCode=?," &
                        "D_oldYakka=?," &
                        "D_company=?," &
                        "I_name=?," &
                        "D_henkouDate=?," &
                        "D_haisiDate=?," &
                        "D_kizyunCode=?," &
                        "D_data=?," &
                        "D_kouhyouNo=?," &
                        "D_keikaDate=?," &
                        "D_picture=?," &
                        "D_youhou=?," &
                        "I_cust_sayou=?," &
                        "I_cust_tyuui=?," &
                        "I_cust_sougo=?," &
                        "D_color=?," &
                        "D_flug=?," &
                        "D_kikaku_tani=?," &
                        "D_rese_code=?," &
                        "D_division=?," &
                        "D_touyo_suu=?," &
                        "D_taiRevise=?," &
                        "D_saiyou=?," &
                        "DataFlug=9," &
                        "D_engl_name=?," &
                        "I_engl_name=?," &
                        "I_engl_sayou=?," &
                        "I_engl_tyuui=?," &
                        "I_engl_sougo=?," &
                        "D_engl_color=?," &
                        "D_engl_tani=?" &
                      " WHERE D_ID=?"
                    ' OleDb binds "?" markers by position, not by the parameter names. These calls
                    ' must stay in exactly the same order as the SET list, 37 values, followed by
                    ' one value for the WHERE clause, 38 in all. Inserting a column in one list
                    ' but not the other shifts every later value into the wrong column.
                    With SC.Parameters
                        .AddWithValue("@D_ID", Trim(drugT0.Text))
                        ' Sdrug_val supplies columns this form does not edit. They are indices 0,
                        ' 2 to 6, 8 and 10, presumably captured when the record was loaded, and
                        ' they are written back unchanged.
                        .AddWithValue("@D_kounou", Val(Sdrug_val(0)))
                        .AddWithValue("@D_name", Trim(drugnameCO0.Text))
                        .AddWithValue("@D_kana", Trim(furiganaT.Text))
                        .AddWithValue("@D_tani", ReseB.ConvTaniRese(taniCO.Text) & "")
                        .AddWithValue("@D_yakka", Val(drugT1.Text))
                        ' Appending "" turns a Nothing element into an empty string, so the
                        ' parameter always carries a string value.
                        .AddWithValue("@D_tyusya", Sdrug_val(2) & "")
                        .AddWithValue("@D_syouhinCode", Sdrug_val(3) & "")
                        .AddWithValue("@D_oldYakka", Val(Sdrug_val(4)))
                        .AddWithValue("@D_company", Trim(drugT2.Text))
                        .AddWithValue("@I_name", Trim(drugT3.Text))
                        .AddWithValue("@D_henkouDate", Sdrug_val(5) & "")
                        .AddWithValue("@D_haisiDate", Sdrug_val(6) & "")
                        .AddWithValue("@D_kizyunCode", Trim(drugT12.Text))
                        .AddWithValue("@D_data", Trim(drugT4.Text))
                        .AddWithValue("@D_kouhyouNo", Sdrug_val(8) & "")
                        .AddWithValue("@D_keikaDate", Trim(drugT11.Text))
                        .AddWithValue("@D_picture", Trim(drugT5.Text))
                        .AddWithValue("@D_youhou", Sdrug_val(10) & "")
                        .AddWithValue("@I_cust_sayou", Trim(drugT6.Text))
                        .AddWithValue("@I_cust_tyuui", Trim(drugT7.Text))
                        .AddWithValue("@I_cust_sougo", Trim(drugT8.Text))
                        .AddWithValue("@D_color", Trim(drugT9.Text))
                        .AddWithValue("@D_flug", Trim(drugT10.Text))
                        .AddWithValue("@D_kikaku_tani", Trim(drugT14.Text))
                        .AddWithValue("@D_rese_code", Trim(drugT16.Text))
                        .AddWithValue("@D_division", Usefle.AgreementCombo(divisionCO, Trim(divisionCO.Text), "-", False) & "")
                        .AddWithValue("@D_touyo_suu", Val(drugT15.Text))
                        .AddWithValue("@D_taiRevise", Val(drugT13.Text))
                        .AddWithValue("@D_saiyou", nS_saiyou)
                        .AddWithValue("@D_engl_name", Trim(engDnameT.Text))
                        .AddWithValue("@I_engl_name", Trim(engInameT.Text))
                        .AddWithValue("@I_engl_sayou", Trim(engSayouT.Text))
                        .AddWithValue("@I_engl_tyuui", Trim(engTyuuiT.Text))
                        .AddWithValue("@I_engl_sougo", Trim(engSougoT.Text))
                        .AddWithValue("@D_engl_color", Trim(engColorT.Text))
                        .AddWithValue("@D_engl_tani", Trim(engTaniT.Text))
                        ' This last value binds to WHERE D_ID=?. Because it is the old code
                        ' Sindex, a changed code still finds the original row, while the first
                        ' parameter writes the new code into it.
                        .AddWithValue("@Sindex", Sindex & "")
                    End With
                    i = SC.ExecuteNonQuery()

                    Dim Sret As String
                    Sret = Trim(drugnameCO0.Text)
                    ' After a rename, the old name is replaced in place in both name combos so
                    ' that their order is kept. Only the first matching item in each combo is
                    ' changed.
                    If S_d_name <> Sret Then
                        With drugnameCO0
                            For sc_i = 0 To .Items.Count - 1
                                If CType(.Items(sc_i), String) = S_d_name Then
                                    .Items.RemoveAt(sc_i)
                                    .Items.Insert(sc_i, Sret)
                                    Exit For
                                End If
                            Next
                        End With
                        With mainF.cons_drugCO0
                            For sc_i = 0 To .Items.Count - 1
                                If CType(.Items(sc_i), String) = S_d_name Then
                                    .Items.RemoveAt(sc_i)
                                    .Items.Insert(sc_i, Sret)
                                    Exit For
                                End If
                            Next
                        End With
                    End If
                    Rstr = True

                Else
                    MsgBox("D_IDが異なるか、不足箇所があります。")
                    Cursor.Current = Cursors.Default
                End If

            Catch ex As Exception
                ' A failure shows its message only when IniB.Bmsgbox is set; otherwise it is
                ' silent. Either way the function returns False.
                If IniB.Bmsgbox Then _
                    MessageBox.Show(ex.Message)
            End Try
            Return Rstr
        End Using
    End Function

    Private Sub kouEditB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kouEditB.Click

        ' The button caption is the only record of which panel is active. The first caption enters
        ' generics editing and the second returns to the basic panel.
        If kouEditB.Text = "登録後発品編集" Then

            Dim dr_duCON As OleDb.OleDbConnection
            Dim st_duCON As OleDb.OleDbConnection
            dr_duCON = mainB.OpenNewDrugCON()

            st_duCON = mainB.OpenNewStockCON()


            kouEditB.Text = "編集終了"
            'ＰＡに追加後発編集パネルを張り付ける
            kouhatuRegiPA.BringToFront()

            ' The candidate generic list is filled only when drugT12 holds a 12-character code,
            ' which is passed as the filter.
            If Len(drugT12.Text) = 12 Then
                DataHyouziB.SetDrugListDaHy(kouLI, False, False, True, InsuB.Bitti_combo, 8, True, True, drugT12.Text)
            End If

            ' The registered generics for the current drug code are loaded into kouTourokuLI. Both
            ' connections are closed right after this load, so they are not held while the panel
            ' is open.
            If Len(drugT0.Text) > 0 Then
                DataHyouziB.SetDrugTouKouhatuListDaHy(dr_duCON, st_duCON, _
                                              kouTourokuLI, True, False, True, True, -1, 2, drugT0.Text)
            End If
            mainB.CloseNewStockCON(st_duCON)
            mainB.CloseNewDrugCON(dr_duCON)
            standardCB.Checked = True
            ' Add and delete stay disabled until the user picks a row in one of the two lists.
            kouAddB.Enabled = False
            kouDelB.Enabled = False

        ElseIf kouEditB.Text = "編集終了" Then

            kouEditB.Text = "登録後発品編集"
            'ＰＡに基本パネルを張り付ける
            drugPA.BringToFront()

        End If
        ' Runs in both branches, so entering or leaving the panel always starts from a cleared
        ' selection.
        ClearTouKouDr()
    End Sub

    Private Sub kouLI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kouLI.SelectedIndexChanged
        ClearTouKouDr()
        ' Items are DictionaryEntry values: Key is the text shown in kouDrugL and Value is the
        ' drug ID that KouAddOk inserts as SK_kID.
        Dim deC As DictionaryEntry = kouLI.Items(kouLI.SelectedIndex)
        kouDrugL.Text = deC.Key
        kouDrIdL.Text = deC.Value
        kouAddB.Enabled = True
        kouDelB.Enabled = False
        ' Focus moves to the display-order box, because an add needs a number in it.
        kouHyouziT.Focus()
    End Sub

    Private Sub kouAddB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kouAddB.Click
        Dim dr_CON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()
        Dim st_CON As OleDb.OleDbConnection = mainB.OpenNewStockCON()
        ' The mirror is updated only after the main insert succeeds, so a failed main insert never
        ' reaches the mirror.
        If KouAddOk(dr_CON, st_CON, True) = False Then
            MsgBox("登録後発医薬品の追加が正常に行われませんでした。")
        Else
            If IniB.Bmirror = True Then
                'ミラーデータベース更新の場合
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                    Dim dr_Dr As New OleDb.OleDbConnection
                    ' The mirror drug database is opened at IniB.Smirror_folder plus drugDB12.mdb.
                    ' The stock connection is never opened, which works because Blist=False keeps
                    ' KouAddOk from refreshing the list, the only place that connection is used.
                    dr_Dr.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                    dr_Dr.Open()
                    Dim st_Dr As New OleDb.OleDbConnection
                    KouAddOk(dr_Dr, st_Dr, False)
                    If dr_Dr IsNot Nothing Then dr_Dr.Close()
                    If st_Dr IsNot Nothing Then st_Dr.Close()
                Else
                    If mainB.Bmirror_msg = False Then
                        ' Answering Yes sets mainB.Bmirror_msg, which hides this warning on later
                        ' adds and deletes. No is the default button.
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Microsoft.VisualBasic.MsgBoxStyle)) = MsgBoxResult.Yes Then
                            mainB.Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        End If

        mainB.CloseNewDrugCON(dr_CON)
        mainB.CloseNewStockCON(st_CON)

    End Sub

    ''' <summary>
    ''' Inserts one SKs row linking the current drug drugT0 as SK_sID to the chosen candidate
    ''' kouDrIdL as SK_kID. Blist controls whether kouTourokuLI is reloaded through the second
    ''' connection.
    ''' </summary>
    Private Function KouAddOk(ByRef dr_kaoCON As OleDb.OleDbConnection, ByRef st_kaoCON As OleDb.OleDbConnection, ByVal Blist As Boolean) As Boolean
        Using daCommand As New OleDb.OleDbCommand
            Dim i As Integer
            Dim Rstr As Boolean = False
            Try

                ' The display order must be numeric and not negative after CInt(Val(...)).
                ' Example: "3" stores 3, "-1" is rejected, and "2.7" passes and is stored as 3
                ' because CInt rounds.
                If IsNumeric(kouHyouziT.Text) = False OrElse CInt(Val(kouHyouziT.Text)) < 0 Then
                    MsgBox("表示順が入力されていません。")
                    Exit Try
                End If

                '2)DB: 追加
                daCommand.Connection = dr_kaoCON
                daCommand.CommandText = _
                    "INSERT INTO SKs (SK_sID,SK_kID,SK_kNo) VALUES (?,?," & CInt(Val(kouHyouziT.Text)) & ")"
                daCommand.Parameters.AddWithValue("@SK_sID", Trim(drugT0.Text))
                daCommand.Parameters.AddWithValue("@SK_kID", Trim(kouDrIdL.Text))
                i = daCommand.ExecuteNonQuery()
                'C)表示用ListBoxに追加
                If Blist = True AndAlso Len(drugT0.Text) > 0 Then
                    DataHyouziB.SetDrugTouKouhatuListDaHy(dr_kaoCON, st_kaoCON, kouTourokuLI, True, False, True, True, -1, 2, drugT0.Text)
                End If
                Rstr = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
            Return Rstr
        End Using
    End Function

    ''' <summary>
    ''' Changes only the display order SK_kNo of the registered link chosen in kouTourokuLI,
    ''' identified by Ssk_ID.
    ''' </summary>
    Private Function KouUpdateOk(ByRef dr_kuoCON As OleDb.OleDbConnection, ByRef st_kuoCON As OleDb.OleDbConnection, ByVal Blist As Boolean) As Boolean
        Using daCommand As New OleDb.OleDbCommand
            Dim i As Integer
            Dim Rstr As Boolean = False
            Try

                ' Ssk_ID is set only by a selection in kouTourokuLI. An empty value means no
                ' registered link is selected, so nothing is updated.
                If IsNumeric(kouHyouziT.Text) = False OrElse Microsoft.VisualBasic.Len(Ssk_ID) < 1 Then
                    MsgBox("登録後発医薬品が選択されていません。")
                    Exit Try
                End If

                daCommand.Connection = dr_kuoCON
                daCommand.CommandText = _
                    "UPDATE SKs SET SK_kNo=" & CInt(Val(kouHyouziT.Text)) & " WHERE SK_ID=" & Ssk_ID
                i = daCommand.ExecuteNonQuery()
                'C)表示用ListBoxに追加
                If Blist = True AndAlso Microsoft.VisualBasic.Len(drugT0.Text) > 0 AndAlso st_kuoCON IsNot Nothing Then
                    DataHyouziB.SetDrugTouKouhatuListDaHy(dr_kuoCON, st_kuoCON, kouTourokuLI, True, False, True, True, -1, 2, drugT0.Text)
                End If
                Rstr = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
            Return Rstr
        End Using
    End Function

    ''' <summary>
    ''' Deletes the SKs row whose SK_ID is Ssk_ID. Although the display order is not used in the
    ''' DELETE, it must still be numeric for the delete to run.
    ''' </summary>
    Private Function KouDelOk(ByRef dr_kdoCON As OleDb.OleDbConnection, ByRef st_kdoCON As OleDb.OleDbConnection, ByVal Blist As Boolean) As Boolean
        Using daCommand As New OleDb.OleDbCommand
            Dim i As Integer
            Dim Rstr As Boolean = False
            Try

                If IsNumeric(kouHyouziT.Text) = False OrElse Microsoft.VisualBasic.Len(Ssk_ID) < 1 Then
                    MsgBox("登録後発医薬品が選択されていません。")
                    Exit Try
                End If

                daCommand.Connection = dr_kdoCON
                daCommand.CommandText = _
                    "DELETE FROM SKs WHERE SK_ID=" & Ssk_ID
                i = daCommand.ExecuteNonQuery()

                'C)表示用ListBoxを更新
                If Blist = True AndAlso Len(drugT0.Text) > 0 Then
                    DataHyouziB.SetDrugTouKouhatuListDaHy(dr_kdoCON, st_kdoCON, _
                                                  kouTourokuLI, True, False, True, True, -1, 2, drugT0.Text)
                End If
                ' Runs even in the mirror call with Blist=False, so the selection is cleared after
                ' every successful delete.
                ClearTouKouDr()
                Rstr = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
            Return Rstr
        End Using
    End Function

    Private Sub kouTourokuLI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kouTourokuLI.SelectedIndexChanged
        ' Clearing runs before Ssk_ID is assigned, so the newly selected ID is the one that
        ' remains set afterwards.
        ClearTouKouDr()
        Dim deC As DictionaryEntry = kouTourokuLI.Items(kouTourokuLI.SelectedIndex)
        Ssk_ID = deC.Value
        Dim dr_CON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()
        ' When the registered link cannot be loaded, GoTo skips enabling the buttons but still
        ' reaches the connection close at PROC_END.
        If TouKouDrugText(dr_CON, Ssk_ID) = False Then
            MsgBox("登録後発医薬品が見つかりませんでした。")
            GoTo PROC_END
        End If
        ' A registered row can be deleted but not added again, so the two buttons swap state here.
        kouAddB.Enabled = False
        kouDelB.Enabled = True
PROC_END:
        mainB.CloseNewDrugCON(dr_CON)
    End Sub

    Private Sub kouDelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kouDelB.Click
        Dim dr_CON As OleDb.OleDbConnection = mainB.OpenNewDrugCON()
        Dim st_CON As OleDb.OleDbConnection = mainB.OpenNewStockCON()
        ' Follows the same pattern as kouAddB_Click: the main delete first, then the mirror delete
        ' only after success, with the same suppressible warning when the mirror file is missing.
        If KouDelOk(dr_CON, st_CON, True) = False Then
            MsgBox("登録後発医薬品の追加が正常に行われませんでした。")
        Else
            If IniB.Bmirror = True Then
                'ミラーデータベース更新の場合
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                    Dim dr_Dr As New OleDb.OleDbConnection
                    dr_Dr.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                    dr_Dr.Open()
                    Dim st_Dr As New OleDb.OleDbConnection
                    KouDelOk(dr_Dr, st_Dr, False)
                    If dr_Dr IsNot Nothing Then dr_Dr.Close()
                    If st_Dr IsNot Nothing Then st_Dr.Close()
                Else
                    If mainB.Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Microsoft.VisualBasic.MsgBoxStyle)) = MsgBoxResult.Yes Then
                            mainB.Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        End If
        mainB.CloseNewDrugCON(dr_CON)
        mainB.CloseNewStockCON(st_CON)
    End Sub

    Private Sub kouHyouziT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles kouHyouziT.Enter
        ' Also runs when kouLI_SelectedIndexChanged moves focus here, so the display-order box is
        ' prepared through SelCtlTe every time it gains focus.
        Usefle.SelCtlTe(kouHyouziT)
    End Sub
End Class
