' Part of the main form that reorders the current prescription's rows in InsuDataB.Spres_zai and
' handles events for the bas_addLI and co_addLI list boxes and the santei_baseCH check box. Each
' of the three SAME_SORT routines groups rows into one temporary buffer and then writes that
' buffer back over the same row range. For the list boxes, Enter sets the shared flag Badd_forcus
' and Validating clears it. CLICK_bas_addLI does nothing unless that flag is set. A left click
' opens database connections, passes them to the click routine and closes them afterwards. After a
' change, the click routine may update drug rows, redraw the grid and store the list's state in
' Sbas_add_keep.
Imports System.Data.OleDb

Partial Class mainF
    Inherits System.Windows.Forms.Form

#Region "ObjectDeclaration"

#End Region

    ''' <summary>
    ''' Regroups rows Irow_start..Irow_end of the current prescription. All rows whose column 11 is
    ''' 3 are gathered into one block at the position of the first such row. Every other row is
    ''' grouped with later rows sharing column 6 and the Usefle.LeftStrS result of column 7.
    ''' Example: keys A, B, A, (type 3), B become A, A, B, B, (type 3). Groups appear in order of
    ''' first occurrence, and members keep their original order.
    ''' </summary>
    Public Sub SAME_SORT_Nomikata1(ByVal Irow_start As Integer, ByVal Irow_end As Integer)
        Dim Imoto_row As Integer, Imsaki_row As Integer, Isoutmoji() As String
        Dim Ico As Integer, Iid_no As Integer, It_one(,) As String
        ReDim Isoutmoji(2)
        ' The buffer has Izai_array_suu(IpresNo) + 1 rows, so Irow_end must not exceed
        ' Izai_array_suu(IpresNo). It holds every column of Spres_zai.
        ReDim It_one(InsuDataB.Izai_array_suu(InsuDataB.IpresNo), UBound(InsuDataB.Spres_zai, 2))
        Imsaki_row = Irow_start
        For Imoto_row = Irow_start To Irow_end
            ' Val of an empty column 11 gives 0, so such a row takes the ElseIf branch.
            If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Imoto_row)) = 3 Then
                If InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Imoto_row) <> "" Then
                    For Ico = 0 To UBound(InsuDataB.Spres_zai, 2)
                        It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row)
                        ' Clearing the source row empties column 2. Later scans then treat the row
                        ' as already placed and never copy it twice.
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = ""
                    Next
                    Imsaki_row = Imsaki_row + 1
                    ' The scan starts at the current row, but that row was just cleared, so only
                    ' later rows can match.
                    For Iid_no = Imoto_row To Irow_end
                        If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Iid_no)) = 3 And InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iid_no) <> "" Then
                            For Ico = 0 To UBound(InsuDataB.Spres_zai, 2)
                                It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no) = ""
                            Next
                            Imsaki_row = Imsaki_row + 1
                        End If
                    Next
                End If
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Imoto_row) <> "" Then
                ' The grouping key is column 6 plus the LeftStrS result of column 7. Both must
                ' match exactly.
                Isoutmoji(1) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Imoto_row)
                Isoutmoji(2) = Usefle.LeftStrS(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, Imoto_row), ",")
                For Ico = 0 To UBound(InsuDataB.Spres_zai, 2)
                    It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row)
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = ""
                Next
                Imsaki_row = Imsaki_row + 1
                For Iid_no = Imoto_row To Irow_end
                    If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iid_no) = Isoutmoji(1) And Usefle.LeftStrS(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, Iid_no), ",") = Isoutmoji(2) Then
                        ' Type-3 rows are excluded here so they stay in their own block.
                        If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Iid_no)) <> 3 And InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iid_no) <> "" Then
                            For Ico = 0 To UBound(InsuDataB.Spres_zai, 2)
                                It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no) = ""
                            Next
                            Imsaki_row = Imsaki_row + 1
                        End If
                    End If
                Next
            End If
        Next
        ' Rows with an empty column 2 were never buffered. Nonempty rows therefore end up packed
        ' at the start of the range, and the tail receives unset buffer entries.
        For Imoto_row = Irow_start To Irow_end
            For Ico = 0 To UBound(InsuDataB.Spres_zai, 2)
                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = It_one(Imoto_row, Ico)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Uses the same grouping as SAME_SORT_Nomikata1, with two differences. Only columns 0 through
    ''' 11 are moved, cleared and written back. The key uses the whole of column 7 rather than the
    ''' LeftStrS result.
    ''' </summary>
    Public Sub SAME_SORT_Nomikata2(ByVal Irow_start As Integer, ByVal Irow_end As Integer)
        Dim Imoto_row As Integer, Imsaki_row As Integer, Isoutmoji() As String
        Dim Ico As Integer, Iid_no As Integer, It_one(,) As String
        ReDim Isoutmoji(2)
        ' The loops below index columns up to 11, so Spres_zai's second dimension must reach at
        ' least 11.
        ReDim It_one(InsuDataB.Izai_array_suu(InsuDataB.IpresNo), UBound(InsuDataB.Spres_zai, 2))
        Imsaki_row = Irow_start
        For Imoto_row = Irow_start To Irow_end
            If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Imoto_row)) = 3 Then
                If InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Imoto_row) <> "" Then
                    For Ico = 0 To 11
                        It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row)
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = ""
                    Next
                    Imsaki_row = Imsaki_row + 1
                    For Iid_no = Imoto_row To Irow_end
                        If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Iid_no)) = 3 And InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iid_no) <> "" Then
                            For Ico = 0 To 11
                                It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no) = ""
                            Next
                            Imsaki_row = Imsaki_row + 1
                        End If
                    Next
                End If
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Imoto_row) <> "" Then
                Isoutmoji(1) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Imoto_row)
                Isoutmoji(2) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, Imoto_row)
                For Ico = 0 To 11
                    It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row)
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = ""
                Next
                Imsaki_row = Imsaki_row + 1
                For Iid_no = Imoto_row To Irow_end
                    ' Both key columns must be equal to the first row's values. For example, "X"
                    ' in column 7 groups with "X" but not with "X,1".
                    If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iid_no) = Isoutmoji(1) And InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, Iid_no) = Isoutmoji(2) Then
                        If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Iid_no)) <> 3 And InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iid_no) <> "" Then
                            For Ico = 0 To 11
                                It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no) = ""
                            Next
                            Imsaki_row = Imsaki_row + 1
                        End If
                    End If
                Next
            End If
        Next
        For Imoto_row = Irow_start To Irow_end
            For Ico = 0 To 11
                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = It_one(Imoto_row, Ico)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Groups the range only by column 6. Column 11 gets no special treatment. Each nonempty row is
    ''' followed by every later nonempty row with the same column 6 value. Like the other sorts, it
    ''' works through a buffer, moves columns 0 to 11, and writes the range back.
    ''' </summary>
    Public Sub SAME_SORT_Zaikei(ByVal Irow_start As Integer, ByVal Irow_end As Integer)
        Dim Imoto_row As Integer, Imsaki_row As Integer
        Dim Ico As Integer, Iid_no As Integer, It_one(,) As String, Z_Dmg As String
        ReDim It_one(InsuDataB.Izai_array_suu(InsuDataB.IpresNo), UBound(InsuDataB.Spres_zai, 2))
        Imsaki_row = Irow_start
        For Imoto_row = Irow_start To Irow_end
            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Imoto_row) <> "" Then
                Z_Dmg = InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Imoto_row)

                For Ico = 0 To 11
                    It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row)
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = ""
                Next
                Imsaki_row = Imsaki_row + 1
                ' Rows already moved have an empty column 2, so the column 2 test stops them from
                ' being buffered again.
                For Iid_no = Imoto_row To Irow_end
                    If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iid_no) = Z_Dmg Then
                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iid_no) <> "" Then
                            For Ico = 0 To 11
                                It_one(Imsaki_row, Ico) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Iid_no) = ""
                            Next
                            Imsaki_row = Imsaki_row + 1
                        End If
                    End If
                Next
            End If
        Next
        For Imoto_row = Irow_start To Irow_end
            For Ico = 0 To 11
                InsuDataB.Spres_zai(InsuDataB.IpresNo, Ico, Imoto_row) = It_one(Imoto_row, Ico)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Marks the add-on list as focused, which CLICK_bas_addLI requires. The highlight colour is
    ''' shown only while I_ii_continue for the current prescription is above 0.
    ''' </summary>
    Private Sub bas_addLI_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles bas_addLI.Enter
        Badd_forcus = True

        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            bas_addLI.BackColor = Cbg_color(2)

        End If

    End Sub

    Private Sub bas_addLI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles bas_addLI.KeyPress

    End Sub

    Private Sub bas_addLI_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles bas_addLI.Leave

        ' Restores the normal background colour on leaving.
        bas_addLI.BackColor = Cbg_color(0)
    End Sub

    Private Sub bas_addLI_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bas_addLI.MouseUp
        Dim Ibtn_side As Integer, Icti_key As Integer
        ' Integer division maps MouseButtons values to small numbers. Left (&H100000) gives 1,
        ' Right (&H200000) gives 2, Middle (&H400000) gives 4. Left and right together (&H300000)
        ' give 3, which matches neither branch.
        Ibtn_side = e.Button \ &H100000
        ' Shift (&H10000) gives 1, Control gives 2 and Alt gives 4. A result of 0 means no
        ' modifier is held.
        Icti_key = System.Windows.Forms.Control.ModifierKeys \ &H10000
        If Ibtn_side = 1 And Icti_key = 0 Then
            Dim yr_cbaCON As OleDbConnection
            Dim dr_cbaCON As OleDbConnection, st_cbaCON As OleDbConnection
            ' Connections are opened for this one click and closed right after the click routine
            ' returns.
            yr_cbaCON = mainB.OpenNewTyouzaiCON()
            dr_cbaCON = mainB.OpenNewDrugCON()
            st_cbaCON = mainB.OpenNewStockCON()
            ' IndexFromPoint returns a negative value when no item is under the pointer, and
            ' CLICK_bas_addLI exits on that value.
            CLICK_bas_addLI(yr_cbaCON, dr_cbaCON, st_cbaCON, bas_addLI.IndexFromPoint(e.X, e.Y))
            mainB.CloseNewTyouzaiCON(yr_cbaCON)
            mainB.CloseNewDrugCON(dr_cbaCON)
            mainB.CloseNewStockCON(st_cbaCON)

        ElseIf Ibtn_side = 2 Then

            NaiyouHyouzi(bas_addLI, "")

        End If
    End Sub

    ''' <summary>
    ''' Handles a left click on item Iclick_id of bas_addLI after the ListBox has already toggled
    ''' its selection. In the Bkaisei mode, it checks the item through ReseB, adjusts the drug rows
    ''' for code type "5", and redraws the grid. It then stores the list's state.
    ''' </summary>
    Private Sub CLICK_bas_addLI(ByRef yr_cbaCON As System.Data.OleDb.OleDbConnection, ByRef dr_cbaCON As System.Data.OleDb.OleDbConnection, _
                ByRef st_cbaCON As System.Data.OleDb.OleDbConnection, ByVal Iclick_id As Integer)


        Dim Litem_cop As DictionaryEntry, Btyukasan_ok As Boolean
        Dim objLI As System.Windows.Forms.ListBox, Iforlop2 As Integer, Swork_str As String = ""
        If Iclick_id < 0 Then Exit Sub
        Try
            ' When mainB.Bkaisei is False, the checks and updates are skipped, but Sbas_add_keep
            ' is still refreshed.
            If mainB.Bkaisei Then
                objLI = bas_addLI

                If I_ii_continue(InsuDataB.IpresNo) = 0 Then Exit Sub
                ' Badd_forcus is set by the Enter handlers and cleared by the Validating handlers.
                ' Clicks are acted on only while the flag is set.
                If Badd_forcus = False Then Exit Sub
                Litem_cop = objLI.Items(Iclick_id)
                ' The check below runs only when the click left the item selected. Each pass uses
                ' the clicked item's value and index.
                If objLI.GetSelected(Iclick_id) Then
                    For Iforlop2 = 0 To objLI.Items.Count - 1
                        If objLI.GetSelected(Iforlop2) Then
                            Btyukasan_ok = ReseB.BoolTyukasanRese(bas_addLI, CStr(Litem_cop.Value), Iclick_id)
                            If (Btyukasan_ok = False) Then
                                If objLI.Enabled Then
                                    ' A rejected item is unselected again, and the routine exits
                                    ' before Sbas_add_keep is updated.
                                    objLI.SetSelected(Iclick_id, False)
                                    objLI.Focus()
                                End If
                                Exit Sub
                            End If
                        End If
                    Next
                End If
                ' Only items whose master lookup with argument 10 returns "5" change the drug rows
                ' and redraw the grid.
                If ReseB.AcquTyouMastRese(CStr(Litem_cop.Value), 10) = "5" Then
                    ' Codes above 450000000 are shifted down by 19999800 before being searched
                    ' for. For example, 450000001 becomes 430000201. Otherwise Swork_str stays
                    ' empty.
                    If CInt(CStr(Litem_cop.Value)) > 450000000 Then Swork_str = Format(Val(CStr(Litem_cop.Value)) - 19999800, "")
                    ' Drug rows are updated only if the first drug row has column 1 set and
                    ' I_ii_continue is 1 or 2.
                    If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 And (I_ii_continue(InsuDataB.IpresNo) = 1 Or I_ii_continue(InsuDataB.IpresNo) = 2) Then
                        If objLI.GetSelected(Iclick_id) Then
                            ' When the item is selected, mode 1 is applied to drug rows whose
                            ' column 7 lacks the code. Rows that already contain it are left
                            ' unchanged.
                            For Iforlop2 = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                                If InStr(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iforlop2), Swork_str) = 0 Then
                                    InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iforlop2) = InsuB.AcquKanriUpdateInsu(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iforlop2), Swork_str, "", 1)
                                End If
                            Next
                        Else
                            ' When the item is unselected, mode 2 is applied only to rows whose
                            ' column 7 contains the code.
                            For Iforlop2 = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                                If InStr(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iforlop2), Swork_str) > 0 Then
                                    InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iforlop2) = InsuB.AcquKanriUpdateInsu(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iforlop2), Swork_str, "", 2)
                                End If
                            Next
                        End If
                    End If

                    DataHyouziB.GridShowConsDaHy(yr_cbaCON, dr_cbaCON, st_cbaCON, Me, prepareDGV, 1, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))
                End If
                objLI = Nothing
            End If
            ' Stores the list's state, as built by Bas_Co_Hensyuu with a comma argument, for the
            ' current prescription.
            Sbas_add_keep(InsuDataB.IpresNo) = Bas_Co_Hensyuu(bas_addLI, "", 2, ",")
            Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch
            ' Any error, including a CInt overflow on an item value, is shown in a message box,
            ' and the cursor is reset.
            MsgBox(ErrorToString())
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub bas_addLI_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles bas_addLI.Validating
        ' Ends the focus window opened by bas_addLI_Enter, so later clicks are ignored.
        Badd_forcus = False
    End Sub

    Private Sub baseCH_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles santei_baseCH.CheckStateChanged
        ' An Indeterminate state changes neither branch and leaves Bpres_kihon as it was.
        If santei_baseCH.CheckState = CheckState.Checked Then
            InsuDataB.Bpres_kihon(InsuDataB.IpresNo) = True
        ElseIf santei_baseCH.CheckState = CheckState.Unchecked Then
            InsuDataB.Bpres_kihon(InsuDataB.IpresNo) = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the same Badd_forcus flag as bas_addLI and highlights co_addLI under the same
    ''' condition. When Bprescrip_conti is False, it also asks GuideB7 to show a guide.
    ''' </summary>
    Private Sub co_addLI_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles co_addLI.Enter
        Badd_forcus = True
        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            co_addLI.BackColor = Cbg_color(2)
            If InsuDataB.Bprescrip_conti(InsuDataB.IpresNo) = False Then
                GuideB7.GuideIndicateGu("PrIn3", 1)

            End If
        End If
    End Sub

    Private Sub co_addLI_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles co_addLI.Leave
        co_addLI.BackColor = Cbg_color(0)
    End Sub

    Private Sub co_addLI_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles co_addLI.MouseUp
        Dim Ibtn_side As Integer, Icti_key As Integer
        ' Uses the same button mapping as bas_addLI_MouseUp, but the left-click branch below does
        ' not test the modifier keys.
        Ibtn_side = e.Button \ 1048576   ' &H100000
        Icti_key = System.Windows.Forms.Control.ModifierKeys \ &H10000
        If Ibtn_side = 1 Then
            Dim yr_cbaCON As OleDbConnection
            ' Only one connection is opened here, because CLICK_co_addLI takes just one.
            yr_cbaCON = mainB.OpenNewTyouzaiCON()
            CLICK_co_addLI(yr_cbaCON, co_addLI.IndexFromPoint(e.X, e.Y))

            mainB.CloseNewTyouzaiCON(yr_cbaCON)

        ElseIf Ibtn_side = 2 Then

            ' A right click passes the list to NaiyouHyouzi, as bas_addLI does.
            NaiyouHyouzi(co_addLI, "")

        End If
    End Sub


    Private Sub co_addLI_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles co_addLI.Validating
        ' Clears the focus flag shared with bas_addLI.
        Badd_forcus = False

    End Sub

End Class
