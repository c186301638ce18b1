' Handles Enter in the kouhiT entry boxes and mouse actions on prepareDGV for the current
' prescription IpresNo. The boxes form four groups of three, each tied to one slot k from 2 to 5
' of Lpres_futankin: a points box capped by Lpres_point(IpresNo, 4, k) and saved to
' Lpres_point(IpresNo, 5, k), a rate box of 0 to 100 saved to that slot's rate array, and an
' amount box that overrides the computed amount. Every accepted Enter recomputes slot 0 as the sum
' of slots 1 to 5, shows it in considerationT6 and moves focus to considerationT7. On the grid, a
' plain left mouse-up runs CLICK_prepareDGV with three fresh connections, a Shift left mouse-up
' offers registration through DX_yakusokuF, and a non-left click on column 2 swaps the cell for a
' drug combo cell. The BdatagridCO flag, set once that swap is made, makes both grid mouse
' handlers return early until it is cleared.
Imports System.Data.OleDb

Partial Friend Class mainF

    Inherits System.Windows.Forms.Form

    Private Sub kouhiT5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT5.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Only Enter (character 13) triggers validation and recalculation; every other key passes
        ' through untouched.
        If KeyAscii = 13 Then
            KeyAscii = 0

            ' Val reads only the leading number, so empty or non-numeric text becomes 0 and
            ' passes; the upper cap is the slot-2 limit held in Lpres_point(IpresNo, 4, 2).
            If Val(kouhiT5.Text) < 0 Or Val(kouhiT5.Text) > Lpres_point(IpresNo, 4, 2) Then
                MsgBox("０から、" & Lpres_point(IpresNo, 4, 2) & "までの数字しか入力できません。")
                ' On rejection focus stays on the box and none of the arrays change.
                kouhiT5.Focus()
                Exit Sub
            End If

            Lpres_point(IpresNo, 5, 2) = Val(kouhiT5.Text)

            ' The amount is points times the rate percent, rounded half up to a whole number, then
            ' times 10: 123 points at 30 gives 36.9, plus 0.5 is 37.4, Int gives 37, so 370.
            Lpres_futankin(IpresNo, 2) = Int(Lpres_point(IpresNo, 5, 2) * Ipub2_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT7.Text = Lpres_futankin(IpresNo, 2)
            ' Slot 0 is the total of slots 1 to 5; slot 1 is never edited in these handlers, so
            ' its current value is carried into the sum as is.
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT6.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0

            ' The rate is a percentage, so its cap is a fixed 100 rather than a points limit.
            If Val(kouhiT6.Text) < 0 Or Val(kouhiT6.Text) > 100 Then
                MsgBox("０から、１００までの数字しか入力できません。")
                kouhiT6.Focus()
                Exit Sub
            End If

            ' The slot-2 amount is recomputed from the points already stored in
            ' Lpres_point(IpresNo, 5, 2), so the points box and the rate box can be entered in
            ' either order.
            Ipub2_pres_futan(IpresNo) = Val(kouhiT6.Text)

            Lpres_futankin(IpresNo, 2) = Int(Lpres_point(IpresNo, 5, 2) * Ipub2_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT7.Text = Lpres_futankin(IpresNo, 2)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT7.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Only a lower bound applies; the typed amount replaces the computed one directly and
            ' is not rounded to a multiple of 10.
            If Val(kouhiT7.Text) < 0 Then
                MsgBox("正の数字しか入力できません。")
                kouhiT7.Focus()
                Exit Sub
            End If
            ' The override lasts until the next Enter in the slot-2 points or rate box recomputes
            ' the amount from points and rate.
            Lpres_futankin(IpresNo, 2) = Val(kouhiT7.Text)
            ' Writing the value back shows the number as Val read it, so text such as 12ab is
            ' redisplayed as 12.
            kouhiT7.Text = Lpres_futankin(IpresNo, 2)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT9.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Same flow as the slot-2 points box, for slot 3 with rate Ipub3_pres_futan and the
            ' amount shown in kouhiT11.
            If Val(kouhiT9.Text) < 0 Or Val(kouhiT9.Text) > Lpres_point(IpresNo, 4, 3) Then
                MsgBox("０から、" & Lpres_point(IpresNo, 4, 3) & "までの数字しか入力できません。")
                kouhiT9.Focus()
                Exit Sub
            End If
            Lpres_point(IpresNo, 5, 3) = Val(kouhiT9.Text)
            Lpres_futankin(IpresNo, 3) = Int(Lpres_point(IpresNo, 5, 3) * Ipub3_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT11.Text = Lpres_futankin(IpresNo, 3)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT10.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If Val(kouhiT10.Text) < 0 Or Val(kouhiT10.Text) > 100 Then
                MsgBox("０から、１００までの数字しか入力できません。")
                kouhiT10.Focus()
                Exit Sub
            End If
            ' The slot-3 amount is recomputed from the points held in Lpres_point(IpresNo, 5, 3).
            Ipub3_pres_futan(IpresNo) = Val(kouhiT10.Text)

            Lpres_futankin(IpresNo, 3) = Int(Lpres_point(IpresNo, 5, 3) * Ipub3_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT11.Text = Lpres_futankin(IpresNo, 3)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub
    Private Sub kouhiT11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT11.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If Val(kouhiT11.Text) < 0 Then
                MsgBox("正の数字しか入力できません。")
                kouhiT11.Focus()
                Exit Sub
            End If
            ' Direct slot-3 amount, replaced again by the next accepted Enter in the slot-3 points
            ' or rate box.
            Lpres_futankin(IpresNo, 3) = Val(kouhiT11.Text)
            kouhiT11.Text = Lpres_futankin(IpresNo, 3)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT13.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Slot-4 points box, capped by Lpres_point(IpresNo, 4, 4), with rate Ipub4_pres_futan
            ' and the amount shown in kouhiT15.
            If Val(kouhiT13.Text) < 0 Or Val(kouhiT13.Text) > Lpres_point(IpresNo, 4, 4) Then
                MsgBox("０から、" & Lpres_point(IpresNo, 4, 4) & "までの数字しか入力できません。")
                kouhiT13.Focus()
                Exit Sub
            End If

            Lpres_point(IpresNo, 5, 4) = Val(kouhiT13.Text)

            Lpres_futankin(IpresNo, 4) = Int(Lpres_point(IpresNo, 5, 4) * Ipub4_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT15.Text = Lpres_futankin(IpresNo, 4)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT14.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If Val(kouhiT14.Text) < 0 Or Val(kouhiT14.Text) > 100 Then
                MsgBox("０から、１００までの数字しか入力できません。")
                kouhiT14.Focus()
                Exit Sub
            End If
            ' The slot-4 amount is recomputed from the points held in Lpres_point(IpresNo, 5, 4).
            Ipub4_pres_futan(IpresNo) = Val(kouhiT14.Text)

            Lpres_futankin(IpresNo, 4) = Int(Lpres_point(IpresNo, 5, 4) * Ipub4_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT15.Text = Lpres_futankin(IpresNo, 4)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT15.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If Val(kouhiT15.Text) < 0 Then
                MsgBox("正の数字しか入力できません。")
                kouhiT15.Focus()
                Exit Sub
            End If
            ' Direct slot-4 amount, replaced again by the next accepted Enter in the slot-4 points
            ' or rate box.
            Lpres_futankin(IpresNo, 4) = Val(kouhiT15.Text)

            kouhiT15.Text = Lpres_futankin(IpresNo, 4)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT17_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT17.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0

            ' Slot-5 points box; this group takes its rate from Iinsu_pres_futan and shows the
            ' amount in kouhiT19.
            If Val(kouhiT17.Text) < 0 Or Val(kouhiT17.Text) > Lpres_point(IpresNo, 4, 5) Then
                MsgBox("０から、" & Lpres_point(IpresNo, 4, 5) & "までの数字しか入力できません。")
                kouhiT17.Focus()
                Exit Sub
            End If

            Lpres_point(IpresNo, 5, 5) = Val(kouhiT17.Text)

            Lpres_futankin(IpresNo, 5) = Int(Lpres_point(IpresNo, 5, 5) * Iinsu_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT19.Text = Lpres_futankin(IpresNo, 5)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT18.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0

            If Val(kouhiT18.Text) < 0 Or Val(kouhiT18.Text) > 100 Then
                MsgBox("０から、１００までの数字しか入力できません。")
                kouhiT18.Focus()
                Exit Sub
            End If

            ' The slot-5 amount is recomputed from the points held in Lpres_point(IpresNo, 5, 5).
            Iinsu_pres_futan(IpresNo) = Val(kouhiT18.Text)

            Lpres_futankin(IpresNo, 5) = Int(Lpres_point(IpresNo, 5, 5) * Iinsu_pres_futan(IpresNo) / 100 + 0.5) * 10
            kouhiT19.Text = Lpres_futankin(IpresNo, 5)
            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub kouhiT19_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT19.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If Val(kouhiT19.Text) < 0 Then
                MsgBox("正の数字しか入力できません。")
                kouhiT19.Focus()
                Exit Sub
            End If
            ' Direct slot-5 amount, replaced again by the next accepted Enter in the slot-5 points
            ' or rate box.
            Lpres_futankin(IpresNo, 5) = Val(kouhiT19.Text)
            kouhiT19.Text = Lpres_futankin(IpresNo, 5)

            Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
            considerationT6.Text = Lpres_futankin(IpresNo, 0)
            considerationT7.Focus()
        End If
    End Sub

    Private Sub prepareDGV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles prepareDGV.MouseUp
        ' While a drug combo cell swapped in by the cell click handler is active, mouse-ups do
        ' nothing.
        If BdatagridCO Then Exit Sub
        ' Grid actions here are allowed only when IpresINstate for this prescription is 2, 3 or 5.
        If IpresINstate(IpresNo) <> 2 And IpresINstate(IpresNo) <> 3 And IpresINstate(IpresNo) <> 5 Then Exit Sub

        ' The exact comparison sends plain left clicks here, and also left clicks with Ctrl or Alt
        ' alone; any combination that includes Shift, such as Ctrl+Shift, falls to the next
        ' branch.
        If e.Button = System.Windows.Forms.MouseButtons.Left And Control.ModifierKeys <> Keys.Shift Then

            ' Click work runs only when I_ii_continue for this prescription is positive; the three
            ' connections exist just for the one CLICK_prepareDGV call.
            If I_ii_continue(IpresNo) > 0 Then
                Dim tyouzaiCON As OleDbConnection = OpenNewTyouzaiCON()
                Dim drugCON As OleDbConnection = OpenNewDrugCON()
                Dim stockCON As OleDbConnection = OpenNewStockCON()
                CLICK_prepareDGV(tyouzaiCON, drugCON, stockCON)
                CloseNewTyouzaiCON(tyouzaiCON)
                CloseNewDrugCON(drugCON)
                CloseNewStockCON(stockCON)
            End If

        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left And (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then

            ' Shift plus left asks for confirmation first; answering No leaves all state
            ' untouched.
            If (MsgBox("約束処方として登録しますか。", MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                ' Byaku_add is set before DX_yakusokuF is refreshed or shown, so it is already
                ' True when YA_GRIDSHOW, Show and YAKUSOKU_SYOHOU run.
                Byaku_add = True
                ' FormLoad's result picks between refreshing the grid through YA_GRIDSHOW and
                ' calling Show on DX_yakusokuF.
                If FormLoad("DX_yakusokuF") = True Then
                    DX_yakusokuF.YA_GRIDSHOW()
                Else
                    DX_yakusokuF.Show()
                End If
                YAKUSOKU_SYOHOU()
            End If

        End If
    End Sub

    Private Sub prepareDGV_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles prepareDGV.CellMouseClick


        ' Left clicks are left to the MouseUp handler; only other buttons, such as the right
        ' button, can start the drug swap.
        If e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub

        ' The swap needs Igrade of at least 4, I_ii_continue of at least 2 and IpresINstate
        ' exactly 2, a narrower set than the MouseUp handler's states 2, 3 and 5.
        If Igrade < 4 Or I_ii_continue(IpresNo) < 2 Or IpresINstate(IpresNo) <> 2 Then
            Exit Sub
        End If
        ' A second swap is refused while one is active.
        If BdatagridCO Then Exit Sub

        ' Only cells whose style back colour equals one of these two colours qualify; any other
        ' colour, including an unset one, ends the handler.
        If prepareDGV(e.ColumnIndex, e.RowIndex).Style.BackColor <> System.Drawing.Color.FromArgb(255, 255, 255, 200) _
        And prepareDGV(e.ColumnIndex, e.RowIndex).Style.BackColor <> System.Drawing.Color.FromArgb(255, 255, 255, 150) Then
            Exit Sub
        End If

        ' The indices go into form fields because DrugComboDGV reads the clicked cell through
        ' IcolDrug and IrowDrug rather than parameters; they are stored even when the column check
        ' below then exits.
        IcolDrug = e.ColumnIndex
        IrowDrug = e.RowIndex

        ' Only a column 2 cell is swapped for a combo cell.
        If IcolDrug <> 2 Then Exit Sub

        ' The connection is closed before the result is checked, so it is released whether or not
        ' the combo was built.
        Dim drugCON = OpenNewDrugCON()
        Dim CB_drug As DataGridViewComboBoxCell = DrugComboDGV(drugCON)
        CloseNewDrugCON(drugCON)
        ' Nothing means the lookup threw and its message was already shown; the cell then stays as
        ' it was.
        If CB_drug Is Nothing Then Exit Sub
        prepareDGV(IcolDrug, IrowDrug).ReadOnly = False
        ' Assigning a new cell object replaces the cell in the grid at that position.
        prepareDGV(IcolDrug, IrowDrug) = CB_drug
        ' From here both grid mouse handlers return immediately until BdatagridCO is set back to
        ' False.
        BdatagridCO = True
    End Sub
    ''' <summary>
    ''' Builds the picker cell for the selected drug cell. It returns an empty combo cell when no
    ''' row matches, and shows the error and returns Nothing when the query throws.
    ''' </summary>
    Private Function DrugComboDGV(ByRef dr_dcdCON As OleDbConnection) As DataGridViewComboBoxCell
        Dim CB_dcd As New DataGridViewComboBoxCell
        Try
            Dim dr_dcdCMD As New OleDbCommand
            dr_dcdCMD.Connection = dr_dcdCON
            ' The lookup key is the clicked cell's value cut by LeftStrS at "_(", with single
            ' quotes doubled so it sits inside the SQL literal: A'B becomes 'A''B'.
            dr_dcdCMD.CommandText = DrugSQL("D_kizyunCode", "'" & Replace(LeftStrS(prepareDGV(IcolDrug, IrowDrug).Value, "_("), "'", "''") & "'", 2)
            Dim dr_dcdREADER As OleDbDataReader = dr_dcdCMD.ExecuteReader
            ' Only the first matching row is used; Exit While stops after it.
            While dr_dcdREADER.Read
                ' standardCB picks the sixth argument, 6 when checked and 7 otherwise; all other
                ' arguments are the same in both calls.
                If standardCB.Checked = True Then
                    SetDrugDGVComboDaHy(CB_dcd, False, False, True, False, 6, True, True, StrCheck(dr_dcdREADER("D_kizyunCode")))
                Else
                    SetDrugDGVComboDaHy(CB_dcd, False, False, True, False, 7, True, True, StrCheck(dr_dcdREADER("D_kizyunCode")))
                End If
                Exit While
            End While
            ' The reader is closed here because the caller closes the connection right after this
            ' returns.
            If dr_dcdREADER.IsClosed = False Then dr_dcdREADER.Close()
            If Not dr_dcdCMD Is Nothing Then
                dr_dcdCMD.Dispose()
            End If

        Catch ex As Exception
            ' Any exception, including one raised while building the SQL, shows its message and
            ' returns Nothing, which the caller treats as no swap.
            MsgBox(ex.Message)
            Return Nothing
        Finally
        End Try
        Return CB_dcd
    End Function

    Private Sub prepareDGV_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles prepareDGV.EditingControlShowing

        ' Only combo editors are hooked; text and other editors pass through.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            Dim senderDGV As DataGridView = CType(sender, DataGridView)

            ' The editor is kept in the form field dataGridViewComboBox, and its
            ' SelectedIndexChanged is routed to DGVDC_SelectedIndexChanged, so choosing an item in
            ' any prepareDGV combo cell reaches that handler.
            dataGridViewComboBox = CType(e.Control, DataGridViewComboBoxEditingControl)

            AddHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf DGVDC_SelectedIndexChanged

        End If
    End Sub
End Class
