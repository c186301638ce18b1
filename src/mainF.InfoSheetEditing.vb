' Edits the per-drug dosing-time grid on the main form and writes changed drug text back to the
' DrugDatas table. The five time boxes of a row (wake, morning, noon, evening, bedtime) are packed
' into one 20-character string in Spres_drug(IpresNo, 11, row) by AsaHiruUpdate, and AsaHiruYomi
' unpacks that string. Pressing Enter or Backspace in any time box triggers the pack or the clear.
' J_Data_Update compares the cached Sdr_data values with the shape, action and caution boxes and
' sends confirmed UPDATEs keyed by D_ID, while the action and caution KeyPress handlers update by
' D_name. CALENDAR_SHOW writes the chosen date and highlights one time box per row, and
' j_updateB_Click reads that highlight colour back to choose the starting slot for YouhouMoziDX.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb
Imports DotNetBarcode
Imports ADOX  'データベース作成　ODOX追加も必要

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form


#Region "用法表示グリッド"
    ''' <summary>
    ''' Bdata True stores the row's timing, Bdata False clears it, and Bmsg only controls the
    ''' confirmation message. The connection is used only to look up the drug name through
    ''' ConvDrugInsu for that message.
    ''' </summary>
    Private Sub AsaHiruUpdate(ByRef dr_ahuCON As OleDb.OleDbConnection, ByVal Irow As Integer, ByVal Bdata As Boolean, ByVal Bmsg As Boolean)
        Try
            'data_mode flug on 無ければ当然　off
            If Bdata = True Then
                ' Each box is trimmed, padded with four spaces and cut to four characters, so "1"
                ' becomes "1   " and "12345" becomes "1234". The five fields then fill positions
                ' 1-4, 5-8, 9-12, 13-16 and 17-20, which is the layout AsaHiruYomi slices.
                Spres_drug(IpresNo, 11, Irow) = Microsoft.VisualBasic.Left(Trim$(j_okiT(Irow).Text) & "    ", 4) & _
                                      Microsoft.VisualBasic.Left(Trim$(j_asaT(Irow).Text) & "    ", 4) & _
                                      Microsoft.VisualBasic.Left(Trim$(j_hiruT(Irow).Text) & "    ", 4) & _
                                      Microsoft.VisualBasic.Left(Trim$(j_yuuT(Irow).Text) & "    ", 4) & _
                                      Microsoft.VisualBasic.Left(Trim$(j_neruT(Irow).Text) & "    ", 4)
            Else
                ' An empty string marks the row as having no saved timing, and AsaHiruYomi then
                ' leaves the boxes untouched and returns False.
                Spres_drug(IpresNo, 11, Irow) = ""
            End If
            ' Both messages are shown after the slot has already been changed, so they report the
            ' change rather than ask for approval.
            If Bmsg = True Then
                If Bdata = True Then
                    MsgBox(ConvDrugInsu(dr_ahuCON, Spres_drug(IpresNo, 1, Irow), 1, False) & " の用法データを保存します。")
                Else
                    MsgBox(ConvDrugInsu(dr_ahuCON, Spres_drug(IpresNo, 1, Irow), 1, False) & " の用法データ保存を解除します。")

                End If
            End If
        Catch exc As Exception

        End Try
    End Sub
    '起床時から就寝してデータがあったらTrue
    Private Function AsaHiruYomi(ByVal Irow As Integer) As Boolean
        Dim Bansw As Boolean = False

        Try
            Dim W_text As String
            ' Any non-empty stored value counts as saved data, and the function returns True only
            ' on this branch.
            If Len(Spres_drug(IpresNo, 11, Irow)) > 0 Then
                W_text = Spres_drug(IpresNo, 11, Irow)
                j_okiT(Irow).Text = Trim$(Microsoft.VisualBasic.Left(W_text, 4))
                j_asaT(Irow).Text = Trim$(Mid(W_text, 5, 4))
                j_hiruT(Irow).Text = Trim$(Mid(W_text, 9, 4))
                j_yuuT(Irow).Text = Trim$(Mid(W_text, 13, 4))
                ' The last field is read from the right end. For a 20-character string built by
                ' AsaHiruUpdate, this is the same as positions 17-20.
                j_neruT(Irow).Text = Trim$(Microsoft.VisualBasic.Right(W_text, 4))
                Bansw = True
            End If
        Catch exc As Exception

        End Try

        Return Bansw
    End Function
    '内容変更部分をデータベースに保存
    Public Sub J_Data_Update(ByRef dr_jduCON As OleDb.OleDbConnection)
        Dim com As OleDb.OleDbCommand
        Dim W_shape As String
        Dim W_shape1 As String
        Dim W_shape2 As String
        Dim results As Integer
        Dim Lcount As Integer
        ' Any runtime error jumps to the handler at the end. Error 9 (subscript out of range) ends
        ' the sub silently, and any other error is shown by number.
        On Error GoTo Err_J_Data_Update

        If j_noL Is Nothing Then
            Exit Sub
        End If

        ' Nothing is compared unless the first row's number label has text. The command is not
        ' created before this check.
        If Len(j_noL(0).Text) = 0 Then  '１行目に順番がなければだめ
            Exit Sub
        End If

        com = New OleDbCommand
        com.Connection = dr_jduCON

        For Lcount = 0 To UBound(j_sayouT)
            If Not (Sdr_data(1, Lcount) = Trim(j_sikibetuT(Lcount).Text)) Then
                GuideIndicateGu("PrDiIn3_3", 1)
                If MsgBox(j_drugT(Lcount).Text & " の形状が変更されています。データを保存しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    W_shape = Trim$(j_sikibetuT(Lcount).Text)
                    If Len(W_shape) > 0 Then
                        ' A multi-line shape text is split by LeftStr, RightStrS and LeftStrS
                        ' around the line break and the parentheses. The first part goes to
                        ' D_color and the second to D_flug. Single-line text goes wholly to
                        ' D_color with an empty D_flug.
                        If InStr(W_shape, vbNewLine) > 0 Then
                            W_shape1 = Trim(LeftStr(W_shape, vbNewLine))
                            W_shape2 = Trim(LeftStrS(RightStrS(W_shape, "("), ")"))
                        Else
                            W_shape1 = W_shape
                            W_shape2 = ""
                        End If
                    Else
                        W_shape1 = ""
                        W_shape2 = ""
                    End If
                    ' OleDb binds ? placeholders by position, not by name, so the parameters must
                    ' be added in the same order as the placeholders. Clearing first is needed
                    ' because the same command object is reused for every field and row.
                    com.CommandText = "UPDATE DrugDatas SET D_color=?,D_flug=? WHERE D_ID=?"
                    com.Parameters.Clear()
                    com.Parameters.AddWithValue("@D_color", W_shape1)
                    com.Parameters.AddWithValue("@D_flug", W_shape2)
                    ' A Nothing ID is replaced by an empty string, so AddWithValue always receives
                    ' a value.
                    com.Parameters.AddWithValue("@D_ID", If(Sdr_data(0, Lcount), ""))
                    results = com.ExecuteNonQuery()
                End If
            End If

            If Not (Sdr_data(2, Lcount) = Trim(j_sayouT(Lcount).Text)) Then
                GuideIndicateGu("PrDiIn3_3", 1)
                If MsgBox(j_drugT(Lcount).Text & " の作用が変更されています。データを保存しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    com.CommandText = "UPDATE DrugDatas SET I_cust_sayou=? WHERE D_ID=?"
                    com.Parameters.Clear()
                    com.Parameters.AddWithValue("@I_cust_sayou", Trim(j_sayouT(Lcount).Text))
                    com.Parameters.AddWithValue("@D_ID", If(Sdr_data(0, Lcount), ""))
                    results = com.ExecuteNonQuery()

                End If
            End If
            If Not (Sdr_data(3, Lcount) = Trim(j_tyuuiT(Lcount).Text)) Then
                GuideIndicateGu("PrDiIn3_3", 1)
                If MsgBox(j_drugT(Lcount).Text & " の注意が変更されています。データを保存しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    com.CommandText = "UPDATE DrugDatas SET I_cust_tyuui=? WHERE D_ID=?"
                    com.Parameters.Clear()
                    com.Parameters.AddWithValue("@I_cust_tyuui", Trim(j_tyuuiT(Lcount).Text))
                    com.Parameters.AddWithValue("@D_ID", If(Sdr_data(0, Lcount), ""))
                    results = com.ExecuteNonQuery()
                End If
            End If
        Next
        If Not (com Is Nothing) Then
            com.Dispose()
        End If
        Exit Sub
Err_J_Data_Update:
        ' Error 9 falls through with no message.
        If Err.Number = 9 Then
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub

    '起床時
    Private Sub j_okiT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Idr_oCON As OleDbConnection
        Dim Iasc As Integer = Asc(e.KeyChar)
        Dim Index As Integer = Usefle.GetIndex(sender, j_okiT)

        Idr_oCON = OpenNewDrugCON()

        ' Enter (13) packs and saves the row's timing, and Backspace (8) clears it. Both set the
        ' character to 0, and the end of the handler marks a zero character as handled, so the key
        ' neither reaches the box nor deletes text. A connection is opened and closed on every
        ' keystroke, including keys that do neither.
        If Iasc = 13 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, True, True)
        ElseIf Iasc = 8 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, False, True)
        End If

        CloseNewDrugCON(Idr_oCON)

        e.KeyChar = Chr(Iasc)
        If Iasc = 0 Then
            e.Handled = True
        End If
    End Sub
    '朝
    Private Sub j_asaT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Idr_oCON As OleDbConnection
        Dim Iasc As Integer = Asc(e.KeyChar)
        Dim Index As Integer = Usefle.GetIndex(sender, j_asaT)

        Idr_oCON = OpenNewDrugCON()

        ' Same Enter-saves and Backspace-clears handling as the wake-time box, applied to the
        ' morning box's row.
        If Iasc = 13 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, True, True)
        ElseIf Iasc = 8 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, False, True)
        End If

        CloseNewDrugCON(Idr_oCON)

        e.KeyChar = Chr(Iasc)
        If Iasc = 0 Then
            e.Handled = True
        End If
    End Sub
    '昼
    Private Sub j_hiruT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Idr_oCON As OleDbConnection
        Dim Iasc As Integer = Asc(e.KeyChar)
        Dim Index As Integer = Usefle.GetIndex(sender, j_hiruT)

        Idr_oCON = OpenNewDrugCON()

        ' Same Enter and Backspace handling for the noon box's row.
        If Iasc = 13 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, True, True)
        ElseIf Iasc = 8 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, False, True)
        End If

        CloseNewDrugCON(Idr_oCON)

        e.KeyChar = Chr(Iasc)
        If Iasc = 0 Then
            e.Handled = True
        End If
    End Sub
    '夕
    Private Sub j_yuuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Idr_oCON As OleDbConnection
        Dim Iasc As Integer = Asc(e.KeyChar)
        Dim Index As Integer = Usefle.GetIndex(sender, j_yuuT)

        Idr_oCON = OpenNewDrugCON()

        ' Same Enter and Backspace handling for the evening box's row.
        If Iasc = 13 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, True, True)
        ElseIf Iasc = 8 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, False, True)
        End If

        CloseNewDrugCON(Idr_oCON)

        e.KeyChar = Chr(Iasc)
        If Iasc = 0 Then
            e.Handled = True
        End If
    End Sub
    '寝る前
    Private Sub j_neruT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Idr_oCON As OleDbConnection
        Dim Iasc As Integer = Asc(e.KeyChar)
        Dim Index As Integer = Usefle.GetIndex(sender, j_neruT)

        Idr_oCON = OpenNewDrugCON()

        ' Same Enter and Backspace handling for the bedtime box's row.
        If Iasc = 13 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, True, True)
        ElseIf Iasc = 8 Then
            Iasc = 0
            AsaHiruUpdate(Idr_oCON, Index, False, True)
        End If

        CloseNewDrugCON(Idr_oCON)

        e.KeyChar = Chr(Iasc)
        If Iasc = 0 Then
            e.Handled = True
        End If
    End Sub

    '効能
    Private Sub j_kouhatuCO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    '胃腸薬、精神安定剤等では包装が数種類あるときドロップダウン時に全て表示
    Private Sub j_kouhatuCO_DropDown(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = Usefle.GetIndex(sender, j_kouhatuCO)
        Dim W_cmb As ComboBox
        W_cmb = CType(sender, ComboBox)
        ' The list is refilled only while the combo is empty and the drug's type code in slot 9 is
        ' "2" or "3". The standardCB check switches the mode argument between 8 and 11.
        If Len(W_cmb.Text) < 1 AndAlso (Sdrug_pres_Data(IpresNo, 9, index) = "2" Or Sdrug_pres_Data(IpresNo, 9, index) = "3") Then
            If standardCB.Checked = True Then
                DataHyouziB.SetDrugComboDaHy(W_cmb, False, False, True, Bitti_combo, 8, True, False, True, Sdrug_pres_Data(IpresNo, 2, index))
            Else
                DataHyouziB.SetDrugComboDaHy(W_cmb, False, False, True, Bitti_combo, 11, True, False, True, Sdrug_pres_Data(IpresNo, 2, index))
            End If

        End If
        ' Moving left by one width and doubling the width keeps the right edge in place. For
        ' example, Left 300 and width 100 become Left 200 and width 200, so the right edge stays
        ' at 400. DropDownClosed restores the stored left and width.
        W_cmb.Left = W_cmb.Left - Ij_kouCmbWidth
        W_cmb.Width = Ij_kouCmbWidth * 2
    End Sub
    Private Sub j_kouhatuCO_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim W_cmb As ComboBox
        W_cmb = CType(sender, ComboBox)
        W_cmb.Left = Ij_kouCmbLeft
        W_cmb.Width = Ij_kouCmbWidth

    End Sub

    '胃腸薬、精神安定剤等では包装が数種類ある
    Private Sub j_kouhatuCO_KeyPress(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = Usefle.GetIndex(sender, j_kouhatuCO)
        Dim W_cmb As ComboBox
        Dim W_text As String
        W_cmb = CType(sender, ComboBox)
        ' Refilling the list can replace the typed text, so the text is saved first and put back
        ' after SetDrugComboDaHy. This path always uses mode 8, whatever standardCB says.
        If Len(W_cmb.Text) > 0 AndAlso (Sdrug_pres_Data(IpresNo, 9, index) = "2" Or Sdrug_pres_Data(IpresNo, 9, index) = "3") Then
            W_text = W_cmb.Text
            DataHyouziB.SetDrugComboDaHy(W_cmb, False, False, True, Bitti_combo, 8, True, False, True, Sdrug_pres_Data(IpresNo, 2, index))
            W_cmb.Text = W_text

        End If
    End Sub

    '開始日
    Private Sub j_kaisibiT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)   '開始日

        Dim index As Integer = Usefle.GetIndex(sender, j_kaisibiT)

    End Sub
    Private Sub j_kaisibiT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = Usefle.GetIndex(sender, j_kaisibiT)

        ' Error 13 (type mismatch) is reported as an unreadable date, and any other error shows
        ' its standard text.
        On Error GoTo ErrHand
        CALENDAR_SHOW(index)
        Exit Sub
ErrHand:
        If Err.Number = 13 Then
            MsgBox("月日が認識できません。")
        Else
            MsgBox(ErrorToString())
        End If
    End Sub
    Private Sub j_cicleT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '-----------------------------
        '数量を計算
        '-----------------------------
        Dim index As Integer = Usefle.GetIndex(sender, j_cicleT)

        ' The row counts as alternate-day dosing only when a start date is present and both the
        ' day count and the cycle are numeric. All three tests are evaluated because And does not
        ' short-circuit.
        If Len(j_kaisibiT(index).Text) > 0 And IsNumeric(j_touyobiT(index).Text) And IsNumeric(j_cicleT(index).Text) Then
            Dim kai_text As String = j_cicleT(index).Text
            ' An empty slot 9 means the row has not been marked yet, so the user is asked first. A
            ' Yes stores "k_" plus the drug code from slot 1, and later edits recompute without
            ' asking.
            If Len(StrCheck(Spres_drug(IpresNo, 9, index))) = 0 Then
                If MsgBox("投与日数とサイクルが設定されています。隔日投与としますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Spres_drug(IpresNo, 9, index) = "k_" & Spres_drug(IpresNo, 1, index)
                    j_kaisibiT(index).Tag = "k"
                    ' The quantity is the group total from Spres_zai slot 5, divided by the day
                    ' count and multiplied by the cycle. For example, a total of 28, 14 days and a
                    ' cycle of 7 give 28 / 14 * 7 = 14.
                    j_suuT(index).Text = Val(Spres_zai(IpresNo, 5, Spres_drug(IpresNo, 0, index))) / Val(j_touyobiT(index).Text) * Val(j_cicleT(index).Text)
                End If
            Else
                j_kaisibiT(index).Tag = "k"
                j_suuT(index).Text = Val(Spres_zai(IpresNo, 5, Spres_drug(IpresNo, 0, index))) / Val(j_touyobiT(index).Text) * Val(j_cicleT(index).Text)

            End If
        Else
            ' Without a full start date, day count and cycle, the tag is cleared and the quantity
            ' goes back to the plain group total.
            j_kaisibiT(index).Tag = ""
            j_suuT(index).Text = Val(Spres_zai(IpresNo, 5, Spres_drug(IpresNo, 0, index)))
        End If


    End Sub

    '投与日数
    Private Sub j_touyobiT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) '投与日

        Dim index As Integer = Usefle.GetIndex(sender, j_touyobiT)

    End Sub


    '作用
    Private Sub j_sayouT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Iasc As Integer = Asc(e.KeyChar)
        Dim index As Integer = Usefle.GetIndex(sender, j_sayouT)

        If Iasc = 13 Then
            Iasc = 0
            ' Enter saves only when LenMozi reports fewer than 238. Longer text is refused and the
            ' database is left unchanged.
            If LenMozi(j_sayouT(index).Text) >= 238 Then
                MsgBox("文章が長すぎます。２３５バイト以内にして下さい。")
            Else
                GuideIndicateGu("PrDiIn3_3", 1)
                If MsgBox("データベースの内容を書き換えますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim com As OleDb.OleDbCommand
                    Dim results As Integer
                    Dim Idr_ajsCON As OleDbConnection = OpenNewDrugCON()

                    com = Nothing
                    Try
                    com = New OleDbCommand
                    com.Connection = Idr_ajsCON

                    ' The key is the trimmed drug name, so every DrugDatas row with that D_name
                    ' gets the same action text.
                    com.CommandText = "UPDATE DrugDatas SET I_cust_sayou=? WHERE D_name=?"
                    com.Parameters.AddWithValue("@I_cust_sayou", Trim(j_sayouT(index).Text))
                    com.Parameters.AddWithValue("@D_name", Trim(j_drugT(index).Text))
                    results = com.ExecuteNonQuery()
                    Finally
                    If Not (com Is Nothing) Then
                        com.Dispose()
                    End If
                    CloseNewDrugCON(Idr_ajsCON)
                    End Try
                End If
            End If

        End If
        ' Keys other than Enter keep their original character and are not marked handled.
        e.KeyChar = Chr(Iasc)
        If Iasc = 0 Then
            e.Handled = True
        End If
    End Sub
    '注意
    Private Sub j_tyuuiT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Iasc As Integer = Asc(e.KeyChar)
        Dim index As Integer = Usefle.GetIndex(sender, j_tyuuiT)

        If Iasc = 13 Then
            Iasc = 0
            ' Same 238 limit as the action text, applied to the caution text.
            If LenMozi(j_tyuuiT(index).Text) >= 238 Then
                MsgBox("文章が長すぎます。２３５バイト以内にして下さい。")
            Else
                GuideIndicateGu("PrDiIn3_3", 1)
                If MsgBox("データベースの内容を書き換えますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim com As OleDb.OleDbCommand
                    Dim results As Integer
                    Dim Idr_ajsCON As OleDbConnection = OpenNewDrugCON()

                    com = Nothing
                    Try
                    com = New OleDbCommand
                    com.Connection = Idr_ajsCON

                    ' Keyed by drug name, like the action update, so all rows sharing that D_name
                    ' change.
                    com.CommandText = "UPDATE DrugDatas SET I_cust_tyuui=? WHERE D_name=?"
                    com.Parameters.AddWithValue("@I_cust_tyuui", Trim(j_tyuuiT(index).Text))
                    com.Parameters.AddWithValue("@D_name", Trim(j_drugT(index).Text))
                    results = com.ExecuteNonQuery()
                    Finally
                    If Not (com Is Nothing) Then
                        com.Dispose()
                    End If
                    CloseNewDrugCON(Idr_ajsCON)
                    End Try
                End If
            End If

        End If
        e.KeyChar = Chr(Iasc)
        If Iasc = 0 Then
            e.Handled = True
        End If
    End Sub


#End Region

    Private Sub calendarB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles calendarB.Click
        ' A negative index tells CALENDAR_SHOW to stamp the date on every row instead of one.
        CALENDAR_SHOW(-1)
    End Sub

    Private Sub j_updateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles j_updateB.Click
        '----------------
        '更新
        '----------------
        Dim Ij As Integer
        Dim W_start_slot As Integer = 0

        ' The loop bound is inclusive, so Idrug_array_suu(IpresNo) is the last row index, not a
        ' count.
        For Ij = 0 To Idrug_array_suu(IpresNo)
            Syouhou_data(IpresNo, 0, Ij) = Trim$(j_youhouT(Ij).Text)
            Syouhou_data(IpresNo, 1, Ij) = Trim$(j_kaisibiT(Ij).Text)
            Syouhou_data(IpresNo, 2, Ij) = Trim$(j_touyobiT(Ij).Text)
            Syouhou_data(IpresNo, 3, Ij) = Trim$(j_cicleT(Ij).Text)
        Next

        J_YOUHOU_DATA_HYOUZI()

        '書き換え
        For Ij = 0 To Idrug_array_suu(IpresNo)
            W_start_slot = 0
            ' These colours are the strong highlights AsaHiruColor applies. The first highlighted
            ' box from wake to bedtime gives slot 1 to 5, and no highlight gives 0.
            ' ColorTranslator.ToOle yields the same packed value as RGB, so a morning box set with
            ' FromArgb(255, 100, 255, 100) matches RGB(100, 255, 100) and gives slot 2.
            If ColorTranslator.ToOle(j_okiT(Ij).BackColor) = RGB(100, 255, 255) Then
                W_start_slot = 1
            ElseIf ColorTranslator.ToOle(j_asaT(Ij).BackColor) = RGB(100, 255, 100) Then
                W_start_slot = 2
            ElseIf ColorTranslator.ToOle(j_hiruT(Ij).BackColor) = RGB(255, 255, 100) Then
                W_start_slot = 3
            ElseIf ColorTranslator.ToOle(j_yuuT(Ij).BackColor) = RGB(255, 185, 100) Then
                W_start_slot = 4
            ElseIf ColorTranslator.ToOle(j_neruT(Ij).BackColor) = RGB(255, 100, 100) Then
                W_start_slot = 5
            End If
            j_youhouT(Ij).Text = YouhouMoziDX(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, Ij), 6), W_start_slot, _
                                                    j_youhouT(Ij).Text, j_kaisibiT(Ij).Text, j_touyobiT(Ij).Text, j_cicleT(Ij).Text, _
                                                    j_okiT(Ij).Text, j_asaT(Ij).Text, j_hiruT(Ij).Text, j_yuuT(Ij).Text, j_neruT(Ij).Text)

        Next Ij
    End Sub

    Private Sub j_outB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles j_outB.Click
        ' Output runs only when the first drug slot has data. Both connections are opened only for
        ' FUKUYAKU_OUT and closed right after it.
        If Len(Spres_drug(IpresNo, 0, 0)) > 0 Then
            Dim Itizai_CON As OleDbConnection
            Dim Idr_oCON As OleDbConnection
            Itizai_CON = OpenNewTyouzaiCON()
            Idr_oCON = OpenNewDrugCON()
            FUKUYAKU_OUT(Itizai_CON, Idr_oCON)
            CloseNewTyouzaiCON(Itizai_CON)
            CloseNewDrugCON(Idr_oCON)
        End If
    End Sub
    Private Sub jyouhouSB_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles jyouhouSB.Scroll
        ' Only EndScroll moves the panel, so the content jumps once when the thumb is released
        ' instead of following the drag.
        Select Case e.Type
            Case ScrollEventType.EndScroll
                jyouhouSB_Change(e.NewValue)
        End Select

    End Sub
    Private Sub jyouhouSB_Change(ByVal newScrollValue As Integer)
        ' The panel is shifted up by the scroll value, so a value of 120 puts its top at -120.
        j_hyouziPA.Top = 0 - newScrollValue


    End Sub

    ''' <summary>
    ''' Iid at 0 or above stamps only that row, and a negative Iid stamps rows 0 through
    ''' UBound(j_sayouT). The flag is set before the modal ShowDialog, which blocks until the
    ''' calendar closes.
    ''' </summary>
    Public Sub CALENDAR_SHOW(ByVal Iid As Integer)
        Dim Ij As Integer

        Icalendar_flug = 2
        DX_calendarF.ShowDialog()

        ' A value of 100 after the dialog is reset to 10, and no date, colour or special-dosage
        ' step is applied.
        If Itouyo_time(IpresNo) = 100 Then
            Itouyo_time(IpresNo) = 10
        Else
            For Ij = 0 To UBound(j_sayouT)
                ' Jumping the counter to Iid and leaving after one pass turns the loop into a
                ' single-row update.
                If Iid >= 0 Then Ij = Iid
                Dim w_tasu_kai As Boolean = False
                j_kaisibiT(Ij).Text = Format(Dcalendar(IpresNo), "M月 d日")
                Call AsaHiruColor(Ij)

                If Iid >= 0 Then Exit For
            Next Ij
            Bcalendar(IpresNo) = True


            ' OrElse keeps the negative Iid from being used as an array index when all rows were
            ' stamped. For a single row, special dosing is recomputed only when its group's slot
            ' 11 contains "3t".
            If Itokusyu_suu(IpresNo, 0) > 0 And (Iid < 0 OrElse InStr(Spres_zai(IpresNo, 11, Spres_drug(IpresNo, 0, Iid)), "3t") > 0) Then
                Dim Idr_oCON As OleDbConnection
                Idr_oCON = OpenNewDrugCON()
                J_Tokusy_Youhou(Idr_oCON)
                CloseNewDrugCON(Idr_oCON)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every box is first reset to a pale colour, and then only the box matching Itouyo_time 0 to 4
    ''' gets the strong colour. Any other value leaves all five pale, which j_updateB_Click reads as
    ''' start slot 0.
    ''' </summary>
    Private Sub AsaHiruColor(ByVal Iid As Integer)
            j_okiT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 230, 255, 255)
            j_asaT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 230, 255, 230)
            j_hiruT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 230)
            j_yuuT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 255, 245, 230)
            j_neruT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 255, 230, 230)
            Select Case Itouyo_time(IpresNo)
                Case 0
                j_okiT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 100, 255, 255)
                Case 1
                    j_asaT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 100, 255, 100)
                Case 2
                    j_hiruT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 100)
                Case 3
                    j_yuuT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 255, 185, 100)
                Case 4
                    j_neruT(Iid).BackColor = System.Drawing.Color.FromArgb(255, 255, 100, 100)
            End Select
    End Sub
    Private Sub j_previewB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles j_previewB.Click
        JyouhouHandlerPrint(PrinDocu, True)
    End Sub


End Class
