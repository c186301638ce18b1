' Builds extra dosage-summary rows for the drug-bag print form from the current prescription's
' oral drug rows, then puts the form into a restricted button state. The click handler walks five
' time groups (0 to 4) and asks AsaHiruBanF, plus ZenGoF for groups 1 to 3, which rows with y_zaiT
' "内服" belong to each group. For each group it adds a count and a quantity-times-multiplier total
' into the shared Iadd_youhou table, whose row count is Iadd_tai_suu. this_pointCH chooses one
' summary row per group, or one per distinct quantity within a group. The new rows are loaded and
' shown after the last drug row, and ENABLED_Control_Tai(2) then disables the editing buttons.
Option Strict Off
Option Explicit On
Imports ADOX
Partial Friend Class DX_yakutaiF
    Inherits System.Windows.Forms.Form

    '退避用のフラグ

    Private Sub this_pointB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles this_pointB.Click
        ' Checkday marks each drug row folded into any summary row; it starts with one slot and is
        ' resized once the drug count is known.
        Dim Checkday(0) As Boolean
        Checkday(0) = False

        ' Any runtime error jumps to ERROR_RTN, where the user can abort, retry the failing
        ' statement or skip it.
        On Error GoTo ERROR_RTN

        Dim Jtype_vb As Microsoft.VisualBasic.MsgBoxStyle
        Dim Jcancel As Boolean
        Dim Iflg As Boolean

        Dim Istart As Integer
        Dim jj As Integer
        Dim Itai_suu As Integer
        Dim Iadd_tai(,) As Integer
        Dim Iyoubi_i As Integer
        Dim Iadd_tai_flg As Boolean
        Dim Ibairitu As Single
        Dim Iadd_tai_flg2 As Boolean
        Dim Ibairitu2 As Single


        Dim ii_i As Integer
        Dim jjz As Integer


        '面分岐　@20060925
        If this_pointCH.Checked = True Then
            ' Mode 2 splits each time group by drug quantity; mode 1 keeps a single summary row
            ' per group.
            IthisPoint = 2
        Else
            IthisPoint = 1
        End If

        ' Clearing Iadd_youhou here and Iadd_tai_suu below makes each click rebuild the summary
        ' from nothing rather than append to an earlier run; ReDim Preserve then grows it row by
        ' row.
        Iadd_youhou = Nothing

        ' Gives Checkday indexes 0 to Idrug_array_suu(IpresNoTai), the same bounds every drug-row
        ' loop in this method uses.
        ReDim Checkday(Idrug_array_suu(IpresNoTai))

        Iadd_tai_suu = 0

        ' Groups 0 and 4 each form a single slot; groups 1 to 3 are split again into four ZenGoF
        ' slots (ii_i 0 to 3).
        For Istart = 0 To 4
            Select Case Istart
                Case 0, 4
                    Iadd_tai_flg = False

                    ' Resetting Iadd_tai_flg and Iadd_tai per group stops a summary row from being
                    ' shared between groups.
                    Iadd_tai = Nothing
                    jj = 0

                    For ii_i = 0 To Idrug_array_suu(IpresNoTai)

                        If y_zaiT(ii_i).Text = "内服" Then
                            If AsaHiruBanF(y_youhouT(ii_i).Text, Istart) = True Then

                                If Checkday(ii_i) = False Then
                                    Checkday(ii_i) = True
                                End If


                                ' Group 0 takes its multiplier from y_okiT and group 4 from
                                ' y_neruT; Val gives 0 for non-numeric text, so the row still
                                ' counts but adds 0 to the total.
                                Ibairitu = 0

                                Select Case Istart
                                    Case 0
                                        Ibairitu = Val(y_okiT(ii_i).Text)
                                    Case 4
                                        Ibairitu = Val(y_neruT(ii_i).Text)
                                End Select


                                If IthisPoint = 2 Then

                                    ' The group's first matching drug opens a summary row.
                                    ' Iadd_tai records the row's index in slot 0 and its quantity
                                    ' in slot 1, so later drugs with that quantity can find the
                                    ' row.
                                    If Iadd_tai Is Nothing Then
                                        Iadd_tai_suu = Iadd_tai_suu + 1
                                        ' ReDim Preserve can only grow the last dimension, which
                                        ' is why the row index is the second subscript of both
                                        ' arrays; the new cells start at 0, so the count becomes
                                        ' 1.
                                        ReDim Preserve Iadd_youhou(4, Iadd_tai_suu - 1)
                                        ReDim Preserve Iadd_tai(1, jj)
                                        Iadd_tai(0, jj) = Iadd_tai_suu - 1
                                        Iadd_tai(1, jj) = Val(y_suuT(ii_i).Text)
                                        jj = jj + 1


                                        Iadd_youhou(0, Iadd_tai_suu - 1) = Istart
                                        ' Columns: 0 group, 1 sub-slot (10 for groups 0 and 4,
                                        ' outside the 0–3 slots used by groups 1 to 3), 2
                                        ' quantity, 3 number of drug rows, 4 sum of CInt(quantity
                                        ' × multiplier).
                                        Iadd_youhou(1, Iadd_tai_suu - 1) = 10
                                        Iadd_youhou(2, Iadd_tai_suu - 1) = Val(y_suuT(ii_i).Text)
                                        Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                        Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(ii_i).Text) * Ibairitu)
                                    Else
                                        ' Example with multiplier 1 and quantities 2, 3, 2: the
                                        ' first drug opens row A (qty 2). Quantity 3 differs from
                                        ' the latest row and is not in Iadd_tai, so row B opens.
                                        ' The last 2 differs from B, so the search finds A, which
                                        ' ends with count 2 and total 4.
                                        If CInt(Val(y_suuT(ii_i).Text)) > 0 AndAlso Iadd_youhou(2, Iadd_tai_suu - 1) <> CInt(Val(y_suuT(ii_i).Text)) Then

                                            Iadd_tai_flg2 = False
                                            ' If no entry matches, jj ends at the upper bound plus
                                            ' one, which is exactly the next free column used by
                                            ' ReDim Preserve below.
                                            For jj = 0 To Iadd_tai.GetUpperBound(1)
                                                If Iadd_tai(1, jj) = CInt(Val(y_suuT(ii_i).Text)) Then
                                                    Iadd_tai_flg2 = True

                                                    Iadd_youhou(3, Iadd_tai(0, jj)) += 1
                                                    Iadd_youhou(4, Iadd_tai(0, jj)) += CInt(Val(y_suuT(ii_i).Text) * Ibairitu)

                                                    Exit For
                                                End If
                                            Next jj
                                            If Iadd_tai_flg2 = False Then
                                                Iadd_tai_suu = Iadd_tai_suu + 1
                                                ReDim Preserve Iadd_youhou(4, Iadd_tai_suu - 1)
                                                ReDim Preserve Iadd_tai(1, jj)
                                                Iadd_tai(0, jj) = Iadd_tai_suu - 1
                                                Iadd_tai(1, jj) = Val(y_suuT(ii_i).Text)
                                                jj = jj + 1
                                                Iadd_youhou(0, Iadd_tai_suu - 1) = Istart
                                                Iadd_youhou(1, Iadd_tai_suu - 1) = 10
                                                Iadd_youhou(2, Iadd_tai_suu - 1) = Val(y_suuT(ii_i).Text)
                                                Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                                Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(ii_i).Text) * Ibairitu)
                                            End If
                                        Else
                                            ' A quantity of zero or less, or one equal to the most
                                            ' recent row's quantity, is added to the latest
                                            ' summary row without a search.
                                            Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                            Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(ii_i).Text) * Ibairitu)
                                        End If

                                    End If


                                Else

                                    ' In mode 1 the group's first matching drug opens its only
                                    ' row, so column 2 keeps that drug's quantity. Quantities 2, 3
                                    ' and 2 give one row with count 3 and total 7.
                                    If Iadd_tai_flg = False Then
                                        Iadd_tai_suu = Iadd_tai_suu + 1
                                        ReDim Preserve Iadd_youhou(4, Iadd_tai_suu - 1)
                                        Iadd_youhou(0, Iadd_tai_suu - 1) = Istart
                                        Iadd_youhou(1, Iadd_tai_suu - 1) = 10
                                        Iadd_youhou(2, Iadd_tai_suu - 1) = Val(y_suuT(ii_i).Text)
                                        Iadd_tai_flg = True
                                    End If

                                    Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                    Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(ii_i).Text) * Ibairitu)

                                End If '<---END IthisPoint

                            End If
                        End If
                    Next ii_i

                Case Else
                    For ii_i = 0 To 3
                        ' The same per-slot resets apply here, once for each ZenGoF slot.
                        Iadd_tai_flg = False

                        Iadd_tai = Nothing
                        jj = 0
                        For jjz = 0 To Idrug_array_suu(IpresNoTai)
                            ' The second join is And rather than AndAlso, so ZenGoF runs whenever
                            ' the 内服 test passes, even if AsaHiruBanF returned False.
                            If y_zaiT(jjz).Text = "内服" AndAlso AsaHiruBanF(y_youhouT(jjz).Text, Istart) = True And ZenGoF(y_youhouT(jjz).Text, ii_i) Then

                                If Checkday(jjz) = False Then
                                    Checkday(jjz) = True
                                End If


                                ' Groups 1, 2 and 3 take their multipliers from y_asaT, y_hiruT
                                ' and y_yuuT respectively.
                                Ibairitu = 0

                                Select Case Istart
                                    Case 1
                                        Ibairitu = Val(y_asaT(jjz).Text)
                                    Case 2
                                        Ibairitu = Val(y_hiruT(jjz).Text)
                                    Case 3
                                        Ibairitu = Val(y_yuuT(jjz).Text)
                                End Select

                                If IthisPoint = 2 Then
                                    If Iadd_tai Is Nothing Then
                                        Iadd_tai_suu = Iadd_tai_suu + 1
                                        ReDim Preserve Iadd_youhou(4, Iadd_tai_suu - 1)
                                        ReDim Preserve Iadd_tai(1, jj)
                                        Iadd_tai(0, jj) = Iadd_tai_suu - 1
                                        Iadd_tai(1, jj) = Val(y_suuT(jjz).Text)
                                        jj = jj + 1
                                        Iadd_youhou(0, Iadd_tai_suu - 1) = Istart
                                        ' Column 1 stores the ZenGoF slot, so each (group, slot)
                                        ' pair gets its own rows.
                                        Iadd_youhou(1, Iadd_tai_suu - 1) = ii_i
                                        Iadd_youhou(2, Iadd_tai_suu - 1) = Val(y_suuT(jjz).Text)
                                        Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                        Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(jjz).Text) * Ibairitu)
                                    Else
                                        ' Splitting by quantity works the same way as for groups 0
                                        ' and 4; only the sub-slot value in column 1 differs.
                                        If CInt(Val(y_suuT(jjz).Text)) > 0 AndAlso Iadd_youhou(2, Iadd_tai_suu - 1) <> CInt(Val(y_suuT(jjz).Text)) Then

                                            Iadd_tai_flg2 = False
                                            For jj = 0 To Iadd_tai.GetUpperBound(1)
                                                If Iadd_tai(1, jj) = CInt(Val(y_suuT(jjz).Text)) Then
                                                    Iadd_tai_flg2 = True

                                                    Iadd_youhou(3, Iadd_tai(0, jj)) += 1
                                                    Iadd_youhou(4, Iadd_tai(0, jj)) += CInt(Val(y_suuT(jjz).Text) * Ibairitu)

                                                    Exit For
                                                End If
                                            Next jj
                                            If Iadd_tai_flg2 = False Then
                                                Iadd_tai_suu = Iadd_tai_suu + 1
                                                ReDim Preserve Iadd_youhou(4, Iadd_tai_suu - 1)
                                                ReDim Preserve Iadd_tai(1, jj)
                                                Iadd_tai(0, jj) = Iadd_tai_suu - 1
                                                Iadd_tai(1, jj) = Val(y_suuT(jjz).Text)
                                                jj = jj + 1
                                                Iadd_youhou(0, Iadd_tai_suu - 1) = Istart
                                                Iadd_youhou(1, Iadd_tai_suu - 1) = ii_i
                                                Iadd_youhou(2, Iadd_tai_suu - 1) = Val(y_suuT(jjz).Text)
                                                Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                                Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(jjz).Text) * Ibairitu)
                                            End If
                                        Else
                                            Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                            Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(jjz).Text) * Ibairitu)
                                        End If

                                    End If
                                Else

                                    If Iadd_tai_flg = False Then
                                        Iadd_tai_suu = Iadd_tai_suu + 1
                                        ReDim Preserve Iadd_youhou(4, Iadd_tai_suu - 1)
                                        Iadd_youhou(0, Iadd_tai_suu - 1) = Istart
                                        Iadd_youhou(1, Iadd_tai_suu - 1) = ii_i
                                        Iadd_youhou(2, Iadd_tai_suu - 1) = Val(y_suuT(jjz).Text)
                                        Iadd_tai_flg = True
                                    End If

                                    Iadd_youhou(3, Iadd_tai_suu - 1) += 1
                                    Iadd_youhou(4, Iadd_tai_suu - 1) += CInt(Val(y_suuT(jjz).Text) * Ibairitu)
                                End If '<--Ithispoint

                            End If
                        Next jjz
                    Next ii_i
            End Select
        Next Istart

        For ii_i = 0 To Idrug_array_suu(IpresNoTai)
            ' Any drug row used in a summary row has its t_CH box cleared; unchecked or unused
            ' rows keep their state.
            If Checkday(ii_i) = True And t_CH(ii_i).CheckState = System.Windows.Forms.CheckState.Checked Then
                t_CH(ii_i).CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
        Next ii_i


        'indexは、薬品明細最後行
        TAI_ControleLoad(Idrug_array_suu(IpresNoTai) + 1, Idrug_array_suu(IpresNoTai) + Iadd_tai_suu)


        ' TAI_ControleLoad was given indexes from the drug count plus 1 up to the drug count plus
        ' Iadd_tai_suu, so the summary rows follow the drug rows before the table is redrawn here.
        T_DATA_HYOUZI()

        ' Selects the first print option after the rebuild.
        printRB(0).Checked = True

        ' State 2 disables settings, update, output, the dosing grid and this button, leaving the
        ' print and exit buttons enabled.
        ENABLED_Control_Tai(2)

        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub
ERROR_RTN:
        ' Error 340 shows a fixed message and leaves the method without asking the user.
        If Err.Number = 340 Then
            MsgBox("参照している患者が異なるため、この操作は出来ません。")
            Exit Sub
        End If

        Dim iInt As Integer
        ' Other errors show the error number and text with Abort, Retry and Ignore buttons.
        iInt = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case iInt
            Case vbAbort
                ' On abort the cursor is reset to the default before the method exits.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Case vbRetry
                ' Resume runs the failing statement again, so a lasting error shows this dialog
                ' again.
                Resume
            Case vbIgnore
                ' Resume Next skips the failing statement and continues, which can leave the
                ' summary partly built.
                Resume Next
        End Select

    End Sub
    ''' <summary>
    ''' Sets the form title and button states for mode Iflug (0, 1 or 2); any other value leaves the
    ''' controls unchanged.
    ''' </summary>
    Private Sub ENABLED_Control_Tai(ByVal Iflug As Integer)

        Select Case Iflug
            Case 0
                Me.Text = "薬袋印刷"
                setteiB.Enabled = True
                updateB.Enabled = True
                outB.Enabled = True
                printB.Enabled = True
                endB.Enabled = True
                print_allB.Enabled = True
                labelB.Enabled = True
                touyo_gridB.Enabled = True

                ' In state 0, the summary button is enabled only when Benglish(IpresNo) is False.
                If Benglish(IpresNo) = True Then
                    this_pointB.Enabled = False
                Else
                    this_pointB.Enabled = True
                End If


            ' State 1 keeps the output and print buttons enabled but disables settings, update,
            ' the dosing grid and the summary button.
            Case 1
                Me.Text = "薬袋印刷"
                setteiB.Enabled = False
                updateB.Enabled = False
                outB.Enabled = True
                printB.Enabled = True
                endB.Enabled = True
                print_allB.Enabled = True
                labelB.Enabled = True
                touyo_gridB.Enabled = False
                this_pointB.Enabled = False
            ' State 2 matches state 1 except that outB is also disabled.
            Case 2
                Me.Text = "薬袋印刷"
                setteiB.Enabled = False
                updateB.Enabled = False
                outB.Enabled = False
                printB.Enabled = True
                endB.Enabled = True
                print_allB.Enabled = True
                labelB.Enabled = True
                touyo_gridB.Enabled = False
                this_pointB.Enabled = False
        End Select
    End Sub


End Class
