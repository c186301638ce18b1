' Reads, adds and deletes drug rows through an OleDb connection that the caller passes in, and
' keeps the form's controls and drug-name lists in step with the table. TouKouDrugText joins
' DrugDatas to SKs to fill three controls for one SK_ID. DrAddOk validates the entry controls, may
' generate a D_ID, and inserts one DrugDatas row. DrDeleteOk deletes the row whose D_ID equals the
' form-level Sindex and removes S_d_name from two combo lists. CancelValiable and ClearTouKouDr
' reset the shared fields and controls these routines use; each routine builds its own command and
' disposes of it in Finally.
Imports System.Data.OleDb

Partial Public Class Drug_DataF
    Inherits System.Windows.Forms.Form

    '**************************************************************************
    Public Function TouKouDrugText(ByRef dr_tkdtCON As OleDbConnection, ByVal Sdata As String) As Boolean

        Dim ttdt_oledbc As New OleDbCommand
        Dim ttdt_oledbr As OleDbDataReader = Nothing
        ' The result stays False unless at least one joined row is read; with several matches the
        ' controls end up holding the last row's values.
        TouKouDrugText = False
        Try

            ttdt_oledbc.Connection = dr_tkdtCON
            ttdt_oledbc.CommandText = "SELECT * FROM DrugDatas,SKs WHERE SK_kID=D_ID AND SK_ID=?"
            ttdt_oledbc.Parameters.AddWithValue("?", Sdata)
            ttdt_oledbr = ttdt_oledbc.ExecuteReader()
            While ttdt_oledbr.Read()
                ' Only D_name passes through StrCheck; SK_kNo and SK_kID go to the controls by
                ' implicit conversion, and any exception ends in the empty Catch.
                kouHyouziT.Text = ttdt_oledbr("SK_kNo")
                kouDrugL.Text = StrCheck(ttdt_oledbr("D_name"))
                kouDrIdL.Text = ttdt_oledbr("SK_kID")
                TouKouDrugText = True
            End While
            ' Closing here and again in Finally is guarded by IsClosed, so the reader is closed
            ' exactly once on the normal path.
            If ttdt_oledbr.IsClosed = False Then
                ttdt_oledbr.Close()
            End If

        Catch ex As Exception

        Finally
            If Not (ttdt_oledbr Is Nothing) AndAlso ttdt_oledbr.IsClosed = False Then
                ttdt_oledbr.Close()
            End If
            If Not (ttdt_oledbc Is Nothing) Then
                ttdt_oledbc.Dispose()
            End If
        End Try

    End Function
    '**************************************************************************
    Private Sub ClearTouKouDr()
        ' Clears Ssk_ID together with the three controls that TouKouDrugText fills, so no SK entry
        ' is shown as selected.
        Ssk_ID = ""
        kouHyouziT.Text = ""
        kouDrugL.Text = ""
        kouDrIdL.Text = ""
    End Sub
    '**************************************************************************
    '==========================================================================
    '　ルーチン名　：　キャンセル変数に戻す
    '
    '　機能　：　キャンセル変数に戻す
    '
    '　パラメータ　：　なし
    '
    '　返り値　：　なし
    '==========================================================================
    Private Sub CancelValiable()

        Dim Iloop As Integer

        ' DrDeleteOk reads Sindex and S_d_name, so after this reset a delete would look for an
        ' empty D_ID and an empty list item.
        I_dd_continue = 0
        Bmemo = False
        Imode = 0
        Sindex = ""
        S_d_name = ""
        ' Clears eleven entries, indices 0 through 10 inclusive.
        For Iloop = 0 To 10
            Sdrug_val(Iloop) = ""
        Next
    End Sub
    '==========================================================================
    '　ルーチン名　：　追加処理実行
    '
    '　機能　：　追加処理実行
    '
    '　パラメータ　：　データベース登録コネクション
    '
    '　返り値　：　成功　true 失敗 false
    '==========================================================================
    Private Function DrAddOk(ByRef dr_daoCON As OleDbConnection) As Boolean

        Dim dr_oledbc As New OleDbCommand
        Dim dr_oledbr As OleDbDataReader = Nothing
        Dim IMaxNum As Integer

        ' Every validation exit and every exception leave the result False; only the end of a
        ' completed insert sets it True.
        DrAddOk = False

        Try
            Dim Iret As Integer
            Dim Isayou As Integer

            ' Code and name are converted by ChrCndA first, so the checks, the insert and the
            ' visible controls all use the converted text.
            drugT0.Text = ChrCndA(drugT0.Text)
            drugnameCO0.Text = ChrCndA(drugnameCO0.Text)

            ' A blank code is allowed and gets a generated one later. A non-blank code must be
            ' numeric, exactly nine characters after trimming and start with 6, 7 or 8:
            ' "612345678" passes, while "512345678" fails the range check.
            If Trim(drugT0.Text) <> "" Then
                If Not (IsNumeric(Trim(drugT0.Text))) Then
                    MsgBox("医薬品コードに数字以外の文字が使用されています。")
                    Exit Function
                End If
                If Len(Trim(drugT0.Text)) <> 9 Then
                    MsgBox("医薬品コードの桁数が異なっています。")
                    Exit Function
                End If
                If Microsoft.VisualBasic.Left(Trim(drugT0.Text), 1) <> "6" And Microsoft.VisualBasic.Left(Trim(drugT0.Text), 1) <> "7" And Microsoft.VisualBasic.Left(Trim(drugT0.Text), 1) <> "8" Then
                    MsgBox("医薬品コードの区分が 6 又は 7 又は 8  以外になっています。")
                    Exit Function
                End If
            End If

            If Trim(drugnameCO0.Text) = "" Then
                MsgBox("医薬品名が入力されていません。")
                Exit Function
            End If
            ' The price must be numeric and above zero, so both "0" and "abc" get this message.
            If (IsNumeric(Trim(drugT1.Text)) = False) Or (Val(drugT1.Text) <= 0) Then
                MsgBox("薬価が入力されていません。")
                Exit Function
            End If
            If Trim(zaigataCO.Text) = "" Then
                MsgBox("剤型が入力されていません。")
                Exit Function
            End If
            If Trim(taniCO.Text) = "" Then
                MsgBox("単位が入力されていません。")
                Exit Function
            End If
            If Trim(drugT4.Text) = "" Then
                MsgBox("データコードが入力されていません。")
                Exit Function
            End If
            ' BoolFieldBytInsu runs on four fields; when it returns True the routine only resets
            ' the cursor and leaves, showing no message of its own.
            If BoolFieldBytInsu(dr_daoCON, "DrugDatas", "D_ID", drugT0.Text) = True Then
                Cursor.Current = Cursors.Default
                Exit Function
            End If
            If BoolFieldBytInsu(dr_daoCON, "DrugDatas", "D_name", drugnameCO0.Text) = True Then
                Cursor.Current = Cursors.Default
                Exit Function
            End If
            If BoolFieldBytInsu(dr_daoCON, "DrugDatas", "D_company", drugT2.Text) = True Then
                Cursor.Current = Cursors.Default
                Exit Function
            End If
            If BoolFieldBytInsu(dr_daoCON, "DrugDatas", "I_name", drugT3.Text) = True Then
                Cursor.Current = Cursors.Default
                Exit Function
            End If
            ' Each of the three free-text fields must measure below 220 by LenMozi after trimming.
            If LenMozi(Trim(drugT6.Text)) >= 220 Then
                MsgBox("作用の文字数を２２０バイト以下にしてください。")
                Exit Function
            End If
            If LenMozi(Trim(drugT7.Text)) >= 220 Then
                MsgBox("注意の文字数を２２０バイト以下にしてください。")
                Exit Function
            End If
            If LenMozi(Trim(drugT8.Text)) >= 220 Then
                MsgBox("相互作用の文字数を２２０バイト以下にしてください。")
                Exit Function
            End If

            ' The duplicate-name lookup runs after all format checks, so input errors are reported
            ' before a database match.
            If SameData(dr_daoCON, "DrugDatas", "D_name", Trim(drugnameCO0.Text)) = True Then
                MsgBox("医薬品データベースに同じ名前の医薬品コードが存在します。")
                Exit Function
            End If

            If Trim(drugT1.Text) <> "" Or Trim(zaigataCO.Text) <> "" Or Trim(drugT4.Text) <> "" Then
                ' One command object serves both the MAX query and the INSERT; the connection is
                ' attached only on this path.
                dr_oledbc.Connection = dr_daoCON
                If Trim(drugT0.Text) = "" Then

                    ' A blank code gets a generated one. On an empty table MAX returns Null and
                    ' numbering starts at 800000001.
                    dr_oledbc.CommandText = "SELECT MAX(val(D_ID)) AS max_ID FROM DrugDatas"
                    dr_oledbr = dr_oledbc.ExecuteReader()

                    Do While (dr_oledbr.Read()) '全てのレコード
                        If Not IsDBNull(dr_oledbr("max_ID")) Then
                            IMaxNum = (dr_oledbr("max_ID"))
                        End If
                    Loop

                    If dr_oledbr.IsClosed = False Then
                        dr_oledbr.Close()
                    End If

                    ' Generated codes stay in the 8xxxxxxxx range. A table max of 800000005 gives
                    ' 800000006, while a max of 612345678 (no generated codes yet) gives
                    ' 800000001.
                    If IMaxNum > 800000000 Then
                        IMaxNum = IMaxNum + 1
                    Else
                        IMaxNum = 800000001
                    End If
                    ' The generated number is written back into drugT0, so the insert below and
                    ' the user both see the new code.
                    drugT0.Text = Format(IMaxNum, "")
                End If

                If saiyouCH.CheckState = CheckState.Checked Then
                    Isayou = 1
                Else
                    Isayou = 0
                End If

                ' The price, today's date as yyyyMMdd and the fixed literals are built into the
                ' SQL text, while the 25 question marks are bound by position. The AddWithValue
                ' calls below must follow the placeholder order exactly, because OleDb ignores the
                ' "?" names.
                dr_oledbc.CommandText = "INSERT INTO DrugDatas (D_ID,D_kounou,D_name,D_kana,D_tani,D_yakka,D_tyusya,D_syouhinCode,D_oldYakka,D_company,I_name,D_henkouDate,D_haisiDate,D_kizyunCode,D_data,D_kouhyouNo,D_keikaDate,D_picture,D_youhou,I_cust_sayou,I_cust_tyuui,I_cust_sougo,D_color,D_flug,D_kikaku_tani,D_kihon_name,D_rese_code,D_division,D_yobi,D_touyo_suu,D_taiRevise,D_saiyou,DataFlug,D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui,I_engl_sougo,D_engl_color,D_engl_tani,D_text1,D_text2,D_text3,D_text4,D_text5,D_double1,D_double2,D_double3,D_double4,D_double5) VALUES (?,0,?,?,?," & CStr(Val(drugT1.Text)) & ",'0','0',0,?,?,'" & Format(Now, "yyyyMMdd") & "','99999999',?,?,'0',?,?,'',?,?,?,?,?,?,'',?,?,'',"
                ' drugT15, drugT13 and Isayou fill D_touyo_suu, D_taiRevise and D_saiyou; the
                ' seven trailing placeholders take the English fields.
                dr_oledbc.CommandText = dr_oledbc.CommandText & Val(drugT15.Text) & "," & Val(drugT13.Text) & "," & Isayou & ",0,?,?,?,?,?,?,?,'','','','','',0,0,0,0,0)"
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT0.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugnameCO0.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(furiganaT.Text))
                dr_oledbc.Parameters.AddWithValue("?", ConvTaniRese(taniCO.Text) & "")
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT2.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT3.Text))
                ' By position, drugT12 goes to D_kizyunCode, drugT4 to D_data, drugT11 to
                ' D_keikaDate and drugT5 to D_picture.
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT12.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT4.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT11.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT5.Text))
                ' drugT6 to drugT8 fill I_cust_sayou, I_cust_tyuui and I_cust_sougo; drugT9,
                ' drugT10, drugT14 and drugT16 then fill D_color, D_flug, D_kikaku_tani and
                ' D_rese_code.
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT6.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT7.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT8.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT9.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT10.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT14.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(drugT16.Text))
                dr_oledbc.Parameters.AddWithValue("?", AgreementCombo(divisionCO, Trim(divisionCO.Text), "-", False) & "")
                dr_oledbc.Parameters.AddWithValue("?", Trim(engDnameT.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(engInameT.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(engSayouT.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(engTyuuiT.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(engSougoT.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(engColorT.Text))
                dr_oledbc.Parameters.AddWithValue("?", Trim(engTaniT.Text))
                Iret = dr_oledbc.ExecuteNonQuery()

                ' After the insert the name is added to this form's list and to the main form's
                ' list, so both show the new drug without a reload.
                drugnameCO0.Items.Add(Trim(drugnameCO0.Text))
                mainF.cons_drugCO0.Items.Add(Trim(drugnameCO0.Text))

                I_dd_continue = 0

            Else
                MsgBox("入力不足箇所があります。")
                Cursor.Current = Cursors.Default
                Exit Function
            End If

            DrAddOk = True

            Exit Function

        Catch ex As Exception

            ' Errors are shown only when Bmsgbox is True; otherwise the function just returns
            ' False.
            If Bmsgbox = True Then
                Windows.Forms.MessageBox.Show(ex.Message)
            End If

        Finally
            ' The reader exists only when a code was generated; this closes it if an exception
            ' occurred between opening and closing it.
            If Not (dr_oledbr Is Nothing) AndAlso dr_oledbr.IsClosed = False Then
                dr_oledbr.Close()
            End If
            If Not (dr_oledbc Is Nothing) Then
                dr_oledbc.Dispose()
            End If
        End Try

    End Function
    '==========================================================================
    '　ルーチン名　：　削除処理実行
    '
    '　機能　：　削除処理実行
    '
    '　パラメータ　：　データベース登録コネクション
    '
    '　返り値　：　成功　true 失敗 false
    '==========================================================================
    Private Function DrDeleteOk(ByRef dr_ddoCON As OleDbConnection) As Boolean

        Dim dr_oledbc As New OleDbCommand
        Dim Idata_count As Integer
        Dim IList As Integer

        DrDeleteOk = False

        Try

            ' Two confirmations are needed; a No at either returns False before anything changes.
            If MsgBox("データを削除します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Function
            End If

            If MsgBox("データを削除します。", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then
                Exit Function
            End If

            dr_oledbc.Connection = dr_ddoCON
            dr_oledbc.CommandText = "DELETE FROM DrugDatas WHERE D_ID=?"
            ' Appending "" turns a Nothing Sindex into an empty string so the parameter always has
            ' a value.
            dr_oledbc.Parameters.AddWithValue("?", Sindex & "")

            ' The affected-row count is not checked, so a delete that matches no row still updates
            ' the lists and returns True.
            Idata_count = dr_oledbc.ExecuteNonQuery()

            With drugnameCO0
                ' Only the first item equal to S_d_name is removed; Exit For also stops the loop
                ' from indexing past the shortened list.
                For IList = 0 To .Items.Count - 1
                    If CStr(.Items(IList)) = S_d_name Then
                        .Items.RemoveAt(IList)
                        Exit For
                    End If
                Next
            End With

            ' The same single-item removal runs on the main form's drug list.
            With mainF.cons_drugCO0
                For IList = 0 To .Items.Count - 1
                    If CStr(.Items(IList)) = S_d_name Then
                        .Items.RemoveAt(IList)
                        Exit For
                    End If
                Next
            End With
            ' Clearing Sindex means a second delete without a new selection would target an empty
            ' D_ID.
            Sindex = ""
            DrDeleteOk = True
            Exit Function

        Catch ex As Exception

            If Bmsgbox = True Then
                Windows.Forms.MessageBox.Show(ex.Message)
            End If

        Finally
            ' The command is disposed of on every exit path, including the early returns after
            ' either confirmation.
            If Not (dr_oledbc Is Nothing) Then
                dr_oledbc.Dispose()
            End If
        End Try

    End Function

End Class
