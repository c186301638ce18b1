' Handles the prescription entry form's add-on list, comment button, consultation-date box and the
' patient and doctor combo boxes. Clicking an add-on item checks it against this month's stored
' consultations and the other selected items, then rebuilds the saved add-on string. The two
' patient combos are stacked: a typed search fills cons_custCO1, and a chosen patient flows into
' ClickMainCustCO, which loads the record and fills the doctor combo. These handlers share
' form-level state indexed by InsuDataB.IpresNo, including Dco_Date, I_ii_continue, Bdate_flug and
' Bup_down.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form


#Region "領収書摘要リストボックス関連"
#Region "Click,KeyPress処理"

    Private Sub CLICK_co_addLI(ByRef yr_ccalCON As OleDbConnection, ByVal Iclick_id As Integer)

        Dim yr_ccalCOM As OleDbCommand
        Dim yr_ccalDR As OleDbDataReader

        Dim Result As MsgBoxResult
        Dim Bhaihan_flug, Bteishutu_flug As Boolean
        Dim Ired, Itemp_suu, Iwork, Isel As Integer
        Dim RSsel, RSmozi, RSkasan, RSkacode() As String
        Dim MDitem, MDmozi As DictionaryEntry

        Dim MLstrL As ListBox

        ' A negative index means no item was clicked, so nothing is checked or saved.
        If Iclick_id < 0 Then Exit Sub

        Try

            If mainB.Bkaisei = True Then
                MLstrL = co_addLI

                ' Exit Try jumps past End Try, so on these two exits Sco_add_keep and
                ' Ipres_houkatu below are not rebuilt either.
                If I_ii_continue(InsuDataB.IpresNo) = 0 Then Exit Try
                If Badd_forcus = False Then Exit Try

                MDitem = MLstrL.Items(Iclick_id)

                ' Checks run only when the click left the item selected; a deselect skips straight
                ' to rebuilding the saved string.
                If MLstrL.GetSelected(Iclick_id) = True Then

                    '新規以外の場合は、コンサルデータ摘要項目との背反
                    If I_ii_continue(InsuDataB.IpresNo) > 0 And Bteisei_kako(InsuDataB.IpresNo) = False Then

                        yr_ccalCOM = New OleDbCommand()
                        yr_ccalCOM.Connection = yr_ccalCON

                        yr_ccalCOM.CommandText = SqlB.MonthConsSQL(yr_ccalCON, InsuDataB.Scust_pres_tel(InsuDataB.IpresNo), "", _
                                                              Microsoft.VisualBasic.Trim(cons_co_dateT.Text))
                        yr_ccalDR = yr_ccalCOM.ExecuteReader
                        Do While yr_ccalDR.Read
                            RSmozi = yr_ccalDR("CO_add")

                            ' CO_add holds a comma-separated list; the loop depends on RightStr
                            ' shortening RSmozi on every pass until it is empty.
                            Do While RSmozi <> ""

                                RSsel = InsuB.AcquKasanSplitInsu(Usefle.LeftStrS(RSmozi, ","), 2)
                                RSmozi = Usefle.RightStr(RSmozi, ",")

                                ' Codes with an empty master field 1 are skipped and never tested
                                ' for a conflict.
                                If ReseB.AcquTyouMastRese(RSsel, 1) <> "" Then
                                    If ReseB.BoolHaihanRese(41, CStr(MDitem.Value), RSsel) = True Then
                                        MsgBox(ReseB.AcquTyouMastRese(RSsel, 5) & "が、今月算定されています。" & vbNewLine & ReseB.AcquTyouMastRese(MDitem.Value, 5) & "は、レセプト単位で背反する調剤行為です。", MsgBoxStyle.OkOnly)
                                        ' The flag only ends both reading loops; the checks on the
                                        ' other selected items below still run.
                                        Bhaihan_flug = True
                                        Exit Do
                                    End If
                                End If
                            Loop
                            If Bhaihan_flug = True Then
                                Exit Do
                            End If
                        Loop

                        ' The reader is closed before the next statement can open a new command on
                        ' the same connection.
                        If yr_ccalDR.IsClosed = False Then yr_ccalDR.Close()
                        If yr_ccalCOM IsNot Nothing Then yr_ccalCOM.Dispose()

                    End If

                    ' RSkacode starts with one empty slot and grows with ReDim Preserve, so when
                    ' Itemp_suu > 0 its upper bound is Itemp_suu - 1 and it holds no unused slots.
                    ReDim RSkacode(0)
                    RSkacode(0) = ""


                    Itemp_suu = 0
                    For Iwork = 0 To MLstrL.Items.Count - 1
                        If MLstrL.GetSelected(Iwork) = True Then

                            MDmozi = co_addLI.Items(Iwork)

                            ' Items whose value equals the clicked value are left out, so the
                            ' clicked item is never compared with itself.
                            If CStr(MDitem.Value) <> CStr(MDmozi.Value) Then

                                ReDim Preserve RSkacode(Itemp_suu)
                                RSkacode(Itemp_suu) = MDmozi.Value
                                Itemp_suu += 1
                            End If
                        End If
                    Next Iwork

                    ' With no other item selected, the ElseIf below warns when the clicked item
                    ' has nonzero fields 51 and 52, meaning it needs a base item that is not
                    ' selected.
                    If Itemp_suu > 0 Then

                        For Iwork = 0 To RSkacode.GetUpperBound(0)

                            '新たに追加する基本項目かどうか
                            If ReseB.AcquTyouMastRese(CStr(MDitem.Value), 51) = "100" Or _
                                (ReseB.AcquTyouMastRese(CStr(MDitem.Value), 51) = ReseB.AcquTyouMastRese(RSkacode(Iwork), 51) And _
                                ReseB.AcquTyouMastRese(RSkacode(Iwork), 52) = "0") Then
                                Bteishutu_flug = True
                            End If
                        Next

                        ' A clicked item whose field 51 is numerically 0 needs no base item, so it
                        ' is checked as well. In the example above with 52="2", Val("3") is not 0
                        ' and the Else branch runs, warning because field 52 is 1.
                        If Bteishutu_flug = True Or Val(ReseB.AcquTyouMastRese(CStr(MDitem.Value), 51)) = 0 Then

                            ' The first rule that hits ends the loop, so at most one message is
                            ' shown for each click. The order is rule 41, then rule 42, then a
                            ' duplicate in the same 51/52 group, then the age check.
                            For Iwork = 0 To RSkacode.GetUpperBound(0)
                                If ReseB.BoolHaihanRese(41, CStr(MDitem.Value), RSkacode(Iwork)) = True Then
                                    ' Field 5 of the master is used as the display text in every
                                    ' message. These messages only warn, and nothing here
                                    ' deselects the item.
                                    MsgBox(ReseB.AcquTyouMastRese(RSkacode(Iwork), 5) & "が、すでに算定されています。" & vbNewLine & ReseB.AcquTyouMastRese(MDitem.Value, 5) & "は、レセプト単位で背反する調剤行為です。", MsgBoxStyle.OkOnly)
                                    Exit For
                                ElseIf ReseB.BoolHaihanRese(42, CStr(MDitem.Value), RSkacode(Iwork)) = True Then
                                    MsgBox(ReseB.AcquTyouMastRese(RSkacode(Iwork), 5) & "が、すでに算定されています。" & vbNewLine & ReseB.AcquTyouMastRese(MDitem.Value, 5) & "は、処方箋受付回単位で背反する調剤行為です。", MsgBoxStyle.OkOnly)
                                    Exit For
                                ElseIf Bteishutu_flug = True And ReseB.AcquTyouMastRese(CStr(MDitem.Value), 51) <> "0" And _
                                    ReseB.AcquTyouMastRese(CStr(MDitem.Value), 51) = ReseB.AcquTyouMastRese(RSkacode(Iwork), 51) And _
                                    ReseB.AcquTyouMastRese(CStr(MDitem.Value), 52) = ReseB.AcquTyouMastRese(RSkacode(Iwork), 52) And _
                                    RSkacode(Iwork) <> CStr(MDitem.Value) Then       '今回クリックした項目はOK

                                    MsgBox(ReseB.AcquTyouMastRese(RSkacode(Iwork), 5) & "が、すでに算定されています。" & vbNewLine & ReseB.AcquTyouMastRese(MDitem.Value, 5) & "は算定できません。", MsgBoxStyle.OkOnly)
                                    Exit For
                                Else

                                    ' Age is taken as of the stored consultation date. A true
                                    ' result stops the remaining
                                    ' comparisons.
                                    If ReseB.BoolNenreiRese(MDitem.Key, MDitem.Value, InsuDataB.Icust_aged(InsuDataB.IpresNo), _
                                    InsuB.AcquNenreiInsu(1, Format(Dco_Date(InsuDataB.IpresNo), "yyyy/MM/dd"), InsuDataB.Scust_pres_birth(InsuDataB.IpresNo))) = True Then
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            If Val(ReseB.AcquTyouMastRese(CStr(MDitem.Value), 52)) <> 0 Then
                                MsgBox(ReseB.AcquTyouMastRese(CStr(MDitem.Value), 5) & "における基本項目が算定されていません。")
                            End If
                        End If
                    ElseIf Val(ReseB.AcquTyouMastRese(CStr(MDitem.Value), 51)) > 0 And Val(ReseB.AcquTyouMastRese(CStr(MDitem.Value), 52)) > 0 Then
                        MsgBox(ReseB.AcquTyouMastRese(CStr(MDitem.Value), 5) & "における基本項目が算定されていません。")
                    End If

                End If

                MLstrL = Nothing
            End If

            ' Rebuilds the saved add-on string from the list on every click, including deselects
            ' and clicks made while Bkaisei is False.
            Sco_add_keep(InsuDataB.IpresNo) = Bas_Co_Hensyuu(co_addLI, "", 2, ",")

            ' Ipres_houkatu is 1 only when the joined string contains that code anywhere, and 0
            ' otherwise.
            If InStr(Sco_add_keep(InsuDataB.IpresNo), "440004510") > 0 Then
                InsuDataB.Ipres_houkatu(InsuDataB.IpresNo) = 1
            Else
                InsuDataB.Ipres_houkatu(InsuDataB.IpresNo) = 0
            End If

            Cursor.Current = Cursors.Default

        Catch ex5 As Exception
            If Err.Number = 3420 Then
            End If
            ' The reader and command may be left open when an exception interrupts the loop, so
            ' both are released here as well.
            MsgBox(ErrorToString())
            If yr_ccalDR IsNot Nothing AndAlso yr_ccalDR.IsClosed = False Then yr_ccalDR.Close()
            If yr_ccalCOM IsNot Nothing Then yr_ccalCOM.Dispose()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region
#End Region

#Region "ボタン・テキスト・コンボ Click,KeyPress etc..."

#Region "コメント追加ボタン"
    Private Sub commentB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles commentB.Click
        Dim Dr_ccbCON As OleDbConnection

        Dim Im, Iwork As Integer
        Dim Dr_citemCON As OleDbConnection
        Dim Citem_data() As String

        ' 1000 acts as a "not found" sentinel. Every drug row whose column 10 equals the clicked
        ' grid row overwrites Im, so with rows 0..3 and a match at row 2, Im becomes 2, and with
        ' duplicate matches the last one wins.
        Im = 1000
        For Iwork = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
            If Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 10, Iwork)) = Iclick_row Then
                Im = Iwork
            End If
        Next

        If Im = 1000 Then
            MsgBox("「調剤表」より、コメントを追加する医薬品の行をクリックしてください。")
            Exit Sub
        End If

        ' The drug connection is opened only to build the confirmation text and is closed on both
        ' the No and Yes paths.
        Dr_ccbCON = OpenNewDrugCON()
        If MsgBox("コメントを追加する医薬品は " & InsuB.ConvDrugInsu(Dr_ccbCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, Im), 1, False) & " でよろしいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            CloseNewDrugCON(Dr_ccbCON)
            Exit Sub
        End If
        CloseNewDrugCON(Dr_ccbCON)

        ' Ikubun_form and Skubun_mozi are set before the modal dialog opens. Its results come back
        ' through Bkubun_cancel and Skubun_form.
        Ikubun_form = 8
        Skubun_mozi = " コメントの追加"

        KubunF.ShowDialog()

        If Bkubun_cancel = False Then

            ' Each comment stores three values: the drug row index Im, the text in Skubun_form(0)
            ' and Skubun_form(4). Icomm_suu is the next free slot, so an empty Skubun_form(0) adds
            ' nothing.
            If Skubun_form(0) <> "" Then
                Scomm_data(InsuDataB.IpresNo, 0, Icomm_suu(InsuDataB.IpresNo)) = Im
                Scomm_data(InsuDataB.IpresNo, 1, Icomm_suu(InsuDataB.IpresNo)) = Skubun_form(0)
                Scomm_data(InsuDataB.IpresNo, 2, Icomm_suu(InsuDataB.IpresNo)) = Skubun_form(4)
                Icomm_suu(InsuDataB.IpresNo) += 1
            End If

        Else
            ' Resets the cancel flag so the next use of the dialog does not appear cancelled.
            Bkubun_cancel = False
        End If

    End Sub
#End Region


    Private Sub cons_co_dateT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_co_dateT.Enter
        If TaTo = True Then
            Exit Sub
        End If

        ' Entering the date box clears the remembered grid click, so the comment button reports
        ' that no row is chosen until a row is clicked again.
        Iclick_col = 0
        Iclick_row = 0
        Bgrid_change = False

        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            cons_co_dateT.BackColor = Cbg_color(2)
            ' For a ten-character yyyy/MM/dd value, selecting positions 8–9 highlights the day
            ' digits so that typing replaces only the day.
            If Len(cons_co_dateT.Text) = 10 Then
                cons_co_dateT.SelectionStart = 8
                cons_co_dateT.SelectionLength = 2
            End If
        End If
    End Sub

    Private Sub cons_co_dateT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cons_co_dateT.KeyPress

        Dim ascW As Integer = Asc(e.KeyChar)

        On Error GoTo ErrHand
        ' Asc of the Enter key character is 13, which equals Keys.Enter.
        If ascW = Keys.Enter Then
            ascW = 0

            If TaTo = True Then
                ' With TaTo set, the text is only reformatted. Dco_Date is not updated and focus
                ' does not move.
                cons_co_dateT.Text = Format(DateValue(cons_co_dateT.Text), "yyyy/MM/dd")
                Exit Sub
            End If

            ' Clearing Bdate_flug lets the Leave handler parse and store the date again.
            Bdate_flug = False
            If I_ii_continue(InsuDataB.IpresNo) = 0 Then Exit Sub

            Dco_Date(InsuDataB.IpresNo) = DateValue(cons_co_dateT.Text)
            cons_co_dateT.Text = Format(Dco_Date(InsuDataB.IpresNo), "yyyy/MM/dd")
            If cons_pr_dateT.Enabled = True Then
                cons_pr_dateT.Focus()
            End If

        End If

        Exit Sub
ErrHand:
        ' Error 13 is the type mismatch raised when DateValue cannot parse the text, so the user
        ' is sent back into the box.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            cons_co_dateT.Focus()
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub

    Private Sub cons_co_dateT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_co_dateT.Leave
        On Error GoTo ErrHand
        If TaTo = True Then
            Exit Sub
        End If

        If I_ii_continue(InsuDataB.IpresNo) = 0 Or cons_co_dateT.Text = "" Then
            Exit Sub
        End If

        ' Bdate_flug is set by this handler's own error path. While it is set and the text is
        ' still not a date, leaving skips parsing, so the same error message does not appear
        ' again.
        If Bdate_flug = True And IsDate(cons_co_dateT.Text) = False Then Exit Sub

        Dco_Date(InsuDataB.IpresNo) = DateValue(cons_co_dateT.Text)
        Bdate_flug = False
        cons_co_dateT.Text = Format(Dco_Date(InsuDataB.IpresNo), "yyyy/MM/dd")
        cons_co_dateT.BackColor = Cbg_color(1)

        ' A negative day count means the entered date is later than Slimit_date. The text is
        ' cleared, but Dco_Date keeps the value stored above.
        If DateDiff(DateInterval.Day, DateValue(cons_co_dateT.Text), DateValue(Slimit_date)) < 0 Then
            MsgBox("使用期限を過ぎた日付です。")
            cons_co_dateT.Text = ""
        End If
        Exit Sub

ErrHand:
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            Bdate_flug = True
            cons_co_dateT.Focus()
        Else
            MsgBox(ErrorToString(Err.Number))
        End If

    End Sub

    Private Sub cons_custCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_custCO1.Enter, cons_custCO0.Enter
        Dim WCcb As ComboBox
        WCcb = sender

        ' Both stacked patient combos share this handler; the guide key depends on whether the
        ' prescription is a continuing one.
        Call SelCtlCo(WCcb)

        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            WCcb.BackColor = Cbg_color(2)
            GuideIndicateGu("PrIn1", 1)
        Else
            GuideIndicateGu("PrIn1_1", 1)
        End If

    End Sub

    Private Sub cons_custCO0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cons_custCO1.KeyDown, cons_custCO0.KeyDown
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' Up or Down sets Bup_down False, so the SelectionChangeCommitted that follows an
            ' arrow key only resets the flag and does not load a patient.
            Bup_down = False
        End If

    End Sub

    Private Sub cons_custCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cons_custCO1.KeyPress, cons_custCO0.KeyPress

        Dim Itemp As Integer
        Dim ascW As Integer = Asc(e.KeyChar)
        Dim WCcb As ComboBox

        WCcb = sender
        ' The control names are twelve characters long, so character 12 is the trailing digit. For
        ' cons_custCO1, Mid gives "1" and Itemp becomes 1.
        Itemp = CShort(Mid(WCcb.Name, 12))

        On Error GoTo ErrHand

        If ascW = Keys.Enter Then
            ascW = 0

            Dim Yr_mcpCON, Dr_mcpCON As OleDbConnection
            Dim strMoji As String
            Dim CustI As Integer
            Dim WCcb0 As ComboBox

            Yr_mcpCON = OpenNewTyouzaiCON()
            Dr_mcpCON = OpenNewDrugCON()

            ' With no list item selected, the typed text is a search. A date searches with mode 3,
            ' a number with mode 2, and text that KanaChoice returns at full length is converted
            ' with ChrCndK and uses mode 4. Anything else uses mode 5.
            If WCcb.SelectedIndex < 0 Then
                strMoji = Microsoft.VisualBasic.Trim(WCcb.Text)
                strMoji = ChrCndA(strMoji)
                If IsDate(strMoji) = True Then
                    Call SetCustComboDaHy(cons_custCO1, False, False, InsuB.Bitti_combo, 3, strMoji)
                ElseIf IsNumeric(strMoji) = True Then
                    Call SetCustComboDaHy(cons_custCO1, False, False, InsuB.Bitti_combo, 2, strMoji)
                Else
                    CustI = Len(KanaChoice(strMoji))
                    If CustI = Len(strMoji) Then
                        strMoji = ChrCndK(strMoji)
                        Call SetCustComboDaHy(cons_custCO1, False, False, InsuB.Bitti_combo, 4, strMoji)
                    Else
                        Call SetCustComboDaHy(cons_custCO1, False, False, InsuB.Bitti_combo, 5, strMoji)
                    End If
                End If
                ' No match shows the not-found text in cons_custCO0. One match is copied into
                ' cons_custCO0 and passed on, and several matches bring cons_custCO1 to the front
                ' for the user to choose from.
                If cons_custCO1.Items.Count = 0 Then
                    WCcb0 = cons_custCO0
                    WCcb0.Text = "該当者なし"
                    WCcb0.Focus()
                ElseIf cons_custCO1.Items.Count = 1 Then
                    WCcb0 = cons_custCO0
                    WCcb0.Text = cons_custCO1.Items(0)
                    ClickMainCustCO(Yr_mcpCON, Dr_mcpCON, WCcb0)
                ElseIf cons_custCO1.Items.Count > 1 Then
                    WCcb0 = cons_custCO0
                    WCcb0.Text = ""
                    WCcb = cons_custCO1
                    WCcb.BringToFront()
                    WCcb.Focus()
                End If
            Else
                ClickMainCustCO(Yr_mcpCON, Dr_mcpCON, sender)
            End If

            CloseNewTyouzaiCON(Yr_mcpCON)
            CloseNewDrugCON(Dr_mcpCON)

        ElseIf ascW = Keys.Tab Then
            ascW = 0

            If considerationT1.Enabled = True Then
                considerationT1.Focus()
            End If
        End If


        Exit Sub

ErrHand:
        ' Error 13 ends the handler silently, without a message.
        If Err.Number = 13 Then
            Exit Sub
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub

    Private Sub cons_custCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_custCO1.Leave, cons_custCO0.Leave
        Dim WCcb As ComboBox

        WCcb = sender
        Dim Itemp As Integer = CShort(Mid(WCcb.Name, 12))

        ' Leaving the search-result combo puts cons_custCO0 back on top of the stack.
        If Itemp = 1 Then
            cons_custCO0.BringToFront()
        End If
        WCcb.BackColor = Cbg_color(0)
    End Sub

    Private Sub cons_custCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_custCO1.SelectionChangeCommitted, cons_custCO0.SelectionChangeCommitted
        If Bup_down = True Then
            Dim Yr_mcpCON, Dr_mcpCON As OleDbConnection

            Yr_mcpCON = OpenNewTyouzaiCON()
            Dr_mcpCON = OpenNewDrugCON()

            ClickMainCustCO(Yr_mcpCON, Dr_mcpCON, sender)

            CloseNewTyouzaiCON(Yr_mcpCON)
            CloseNewDrugCON(Dr_mcpCON)
        Else
            ' Consumes the flag set by an arrow key, so only the next committed change loads the
            ' patient.
            Bup_down = True
        End If

    End Sub

    Public Sub ClickMainCustCO(ByRef yr_cmcCON As OleDbConnection, ByRef dr_cmcCON As OleDbConnection, _
                                             ByRef objCO As ComboBox)

        Dim yr_cmcCOM As OleDbCommand
        Dim yr_cmcDR As OleDbDataReader

        Dim FixAfterB As Boolean = False
        Dim FenceDAY As String = ""
        Dim Iresult1 As Short = 0
        Dim Itemp As Integer = 0

        On Error GoTo ErrHand
        ' A combo with no selected item loads nothing.
        If objCO.SelectedIndex < 0 Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        cons_custCO0.BringToFront()
        cons_custCO0.Text = objCO.Items(objCO.SelectedIndex)

        ' When the patient cannot be read, form mode 11 opens the new-customer form; otherwise
        ' focus goes back to the patient combo.
        If CUST_YOMIKOMI(yr_cmcCON, objCO.Items(objCO.SelectedIndex)) = False Then
            Cursor.Current = Cursors.Default

            If IformProp = 11 Then
                Bsinkan_flug = True
                CustDataF.Show()
            Else
                Call Focus_cons_custCO()
            End If
            Exit Sub
        End If

        If I_ii_continue(InsuDataB.IpresNo) > 0 Then

            Call ReplaceCustPresDataInDa(InsuDataB.IpresNo)

            Call HyouziCustDaHy(dr_cmcCON, InsuDataB.IpresNo)

            ' The DX customer form opens only when both Igrade and Icu_data_iti are within these
            ' ranges, and it uses the patient's tel ID as its key.
            If Igrade > 1 And Icu_data_iti < 3 Then
                Scust_cu_ID = Scust_pres_tel(InsuDataB.IpresNo)
                DX_custF.Show()
            End If
        End If


        ' State 0 labels the buttons as history and state 1 as Do. States of 2 and above leave the
        ' buttons as they are.
        If InsuDataB.IpresINstate(InsuDataB.IpresNo) < 2 Then
            If InsuDataB.IpresINstate(InsuDataB.IpresNo) = 0 Then
                doB.Text = "歴"
                do2B.Text = "歴2"
            Else
                doB.Text = "Do(&F8)"
                do2B.Text = "Do2(&F9)"
            End If
            doB.Visible = True
            do2B.Visible = True
        End If

        ' For a new prescription the address form opens with the chosen name. For continuation 1
        ' the doctor list is filled from past consultations; other values do neither.
        If I_ii_continue(InsuDataB.IpresNo) = 0 Then
            Scust_name = objCO.Items(objCO.SelectedIndex)
            AddressF.Show()

        ElseIf I_ii_continue(InsuDataB.IpresNo) = 1 Then
            DirectCast(Controls("cust_selectL" & InsuDataB.IpresNo.ToString), Label).Text = InsuDataB.Scust_pres_name(InsuDataB.IpresNo)

            yr_cmcCOM = New OleDbCommand()
            yr_cmcCOM.Connection = yr_cmcCON
            yr_cmcCOM.CommandText = "SELECT DISTINCT DO_name,DO_furigana FROM considerations,cons_regis,doctors,DHDs " & _
                                    "WHERE doctors.DO_doctID=DHDs.DO_kID AND considerations.CO_ID=cons_regis.CO_ID " & _
                                    "AND DHDs.DHD_ID=cons_regis.CR_dhdID AND IC_custTelID=? ORDER BY DO_furigana ASC"
            yr_cmcCOM.Parameters.Add(New OleDbParameter("@cust_tel", InsuDataB.Scust_pres_tel(InsuDataB.IpresNo)))
            'リストボックスに追加するアイテムの数が変化している
            'としてでもりますから、ListBoxのBeginUpdateメソッドを
            '呼び出して、描画を一時中止する

            cons_doctCO1.Items.Clear()
            cons_doctCO1.BeginUpdate()
            ' The not-found entry is always item 0, so a count above 1 means at least one doctor
            ' was found.
            cons_doctCO1.Items.Add("該当者なし")

            yr_cmcDR = yr_cmcCOM.ExecuteReader()
            Do While yr_cmcDR.Read
                cons_doctCO1.Items.Add(yr_cmcDR("DO_name"))

            Loop
            If yr_cmcDR.IsClosed = False Then yr_cmcDR.Close()
            'コントロールを更新
            cons_doctCO1.EndUpdate()

            cons_doctCO1.BringToFront()
            If yr_cmcCOM IsNot Nothing Then yr_cmcCOM.Dispose()

            If cons_doctCO1.Items.Count > 1 Then
                If cons_doctCO1.Enabled = True Then
                    cons_doctCO1.Focus()
                End If
            Else
                ' With no doctors found, the list is emptied and the plain doctor combo is used
                ' instead.
                cons_doctCO1.Items.Clear()
                cons_doctCO0.BringToFront()
                If cons_doctCO0.Enabled = True Then
                    cons_doctCO0.Focus()
                End If
            End If
        End If

        ' The search results are cleared once a patient has loaded, so the next search starts
        ' empty.
        If cons_custCO1.Items.Count > 0 Then cons_custCO1.Items.Clear()
        Cursor.Current = Cursors.Default
        Exit Sub

ErrHand:
        ' Retry runs the failing statement again, Ignore goes on with the statement after it, and
        ' Abort leaves the method with the cursor reset.
        Iresult1 = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Iresult1
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    Private Sub cons_doctCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_doctCO1.Enter, cons_doctCO0.Enter

        Dim WCcb As ComboBox

        WCcb = sender

        Call SelCtlCo(WCcb)

        ' The guide and highlight apply only to continuing prescriptions; for a new one, entering
        ' only selects the control.
        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            WCcb.BackColor = Cbg_color(2)
            GuideIndicateGu("PrIn2", 1)
        End If

    End Sub

    Private Sub cons_doctCO0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cons_doctCO1.KeyDown, cons_doctCO0.KeyDown
        ' Works like the patient combos, but this file shows no SelectionChangeCommitted handler
        ' for the doctor combos that reads the flag.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            Bup_down = False
        End If

    End Sub


#End Region

End Class
