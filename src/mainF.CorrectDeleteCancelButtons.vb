' The code handles four buttons on the main form that act on the dispensing record currently
' selected by IpresNo: correct, delete, cancel, and enter a doctor code. The correct, delete and
' doctor-code handlers each open their own dispensing, drug and stock connections and close them
' before leaving. State is shared through per-prescription arrays indexed by IpresNo, such as
' I_ii_continue, Spres_zai, Spres_drug and the array counts. The teiseiB caption switches between
' 訂正(F2) and 訂正終了(F2) to decide which phase of a correction the next press runs. Deletion compares
' Iclick_row with the array counts to choose between removing one grid line, clearing the whole
' table, or deleting the stored record.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "処方訂正_訂正ボタン"
    ''' <summary>
    ''' Three branches are chosen by caption and I_ii_continue. With 訂正(F2) and work in progress
    ''' (&gt;0), it either rolls back to the saved Sback_* copy or enters editing. With 訂正終了(F2), it
    ''' saves through CDS_1 and CDS_2. With 訂正(F2) and nothing in progress (0), it loads the
    ''' displayed record for correction.
    ''' </summary>
    Private Sub teiseiB_Click(sender As Object, e As System.EventArgs) Handles teiseiB.Click
        Dim ret As Short
        ' On Error is set before the connections open, so a failed open also lands in PROC_ERR.
        On Error GoTo PROC_ERR
        Dim OleDbTyouzaiCON As OleDbConnection = OpenNewTyouzaiCON()
        Dim OleDbDrugCON As OleDbConnection = OpenNewDrugCON()
        Dim OleDbStockCON As OleDbConnection = OpenNewStockCON()

        Dim ins As TextBox
        Dim i, j As Integer

        If teiseiB.Text = "訂正(F2)" And I_ii_continue(IpresNo) > 0 Then

            ' Declining here closes all three connections itself and exits without passing
            ' PROC_END.
            If MsgBox("訂正しますか？", vbYesNo) = vbNo Then
                Bteisei(IpresNo) = False
                Focus_Main()
                CloseNewTyouzaiCON(OleDbTyouzaiCON)
                CloseNewDrugCON(OleDbDrugCON)
                CloseNewStockCON(OleDbStockCON)
                Exit Sub
            End If

            ' Bpres_change is held False while the rollback rebuilds the data, and is set True
            ' again at the end of that branch.
            Bpres_change = False

            GuideIndicateGu("PrIn9_6", 1)

            If MsgBox("ロールバックしますか？", vbYesNo) = vbYes Then

                ' The rollback clears the working data in mode 3 and then refills it from the
                ' backup arrays. Backup columns map to different working columns: for example,
                ' Sback_zai_data column 8 goes to Spres_zai column 11, column 9 to column 17, and
                ' Sback_bunkatu to column 18.
                Call ClearSyohouPresDataInDa(IpresNo, 3)

                ' The bounds are inclusive, so Iback_suu holds the highest index and not a count.
                ' A value of 2 copies rows 0, 1 and 2. Index 0 covers the zai rows and index 1 the
                ' drug rows.
                For i = 0 To Iback_suu(IpresNo, 0)
                    Spres_zai(IpresNo, 18, i) = Sback_bunkatu(IpresNo, i)
                    Spres_zai(IpresNo, 0, i) = Sback_zai_data(IpresNo, 0, i)
                    Spres_zai(IpresNo, 2, i) = Sback_zai_data(IpresNo, 1, i)
                    Spres_zai(IpresNo, 3, i) = Sback_zai_data(IpresNo, 2, i)
                    Spres_zai(IpresNo, 4, i) = Sback_zai_data(IpresNo, 3, i)
                    Spres_zai(IpresNo, 5, i) = Sback_zai_data(IpresNo, 4, i)
                    Spres_zai(IpresNo, 6, i) = Sback_zai_data(IpresNo, 5, i)
                    Spres_zai(IpresNo, 7, i) = Sback_zai_data(IpresNo, 6, i)
                    Spres_zai(IpresNo, 8, i) = Sback_zai_data(IpresNo, 7, i)
                    Spres_zai(IpresNo, 11, i) = Sback_zai_data(IpresNo, 8, i)
                    Spres_zai(IpresNo, 17, i) = Sback_zai_data(IpresNo, 9, i)
                Next

                For i = 0 To Iback_suu(IpresNo, 1)
                    Spres_drug(IpresNo, 0, i) = Sback_drug_data(IpresNo, 0, i)
                    Spres_drug(IpresNo, 1, i) = Sback_drug_data(IpresNo, 1, i)
                    Spres_drug(IpresNo, 2, i) = Sback_drug_data(IpresNo, 2, i)
                    Spres_drug(IpresNo, 4, i) = Sback_drug_data(IpresNo, 3, i)
                    Spres_drug(IpresNo, 5, i) = Sback_drug_data(IpresNo, 4, i)
                    Spres_drug(IpresNo, 7, i) = Sback_drug_data(IpresNo, 5, i)
                    Spres_drug(IpresNo, 9, i) = Sback_drug_data(IpresNo, 6, i)
                    Spres_drug(IpresNo, 11, i) = Sback_drug_data(IpresNo, 7, i)
                    Spres_drug(IpresNo, 12, i) = Sback_drug_data(IpresNo, 8, i)
                Next

                ' The counts are restored too, so that the drug reload below and the grid redraw
                ' cover exactly the restored rows.
                Izai_array_suu(IpresNo) = Iback_suu(IpresNo, 0)
                Idrug_array_suu(IpresNo) = Iback_suu(IpresNo, 1)

                BdrP_zorder(IpresNo) = True

                Bcons_dr_syu = False

                Call ClearConsiderationDaHy(0, 8)
                enoughT.Text = ""

                ' Each restored drug's master data is re-read by the code held in column 1, into
                ' slot i.
                For i = 0 To Idrug_array_suu(IpresNo)
                    Call ReadDrugDataInOut(OleDbDrugCON, Spres_drug(IpresNo, 1, i), i)
                Next i

                ' Visibility of kouhiT1 decides whether kouhiT0 through kouhiT19 on preparePA are
                ' cleared; j runs from 0 to 19.
                If kouhiT1.Visible = True Then
                    j = 0
                    Do
                        ins = New TextBox
                        ins = CType(preparePA.Controls("kouhiT" & j.ToString), TextBox)
                        ins.Text = ""
                        j += 1
                    Loop Until j >= 20
                End If

                If Bpres_kouhi(IpresNo) = True Then
                    futan_drB.Visible = True
                End If

                ' 整理券顧客名の変更
                Call ENABLED_Control(IpresNo, 2)
                unitL.Text = ""

                ' PerformClick runs the customer button's handler before the grid is redrawn in
                ' mode 4.
                pre_custB.PerformClick()
                Call GridShowConsDaHy(OleDbTyouzaiCON, OleDbDrugCON, OleDbStockCON, Me, prepareDGV, 4,
                                              Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

                GuideIndicateGu("PrInEdIn", 1)
                Bpres_change = True
                GoTo PROC_END
            Else
                ' Choosing not to roll back starts editing. The caption change makes the next
                ' press take the save branch.
                GuideIndicateGu("PrInEdCh_1", 1)
                Call ENABLED_Control(IpresNo, 5)
                teiseiB.Text = "訂正終了(F2)"
                Bteisei(IpresNo) = True

                pre_drugB.PerformClick()

                Focus_Main()

            End If

        ElseIf teiseiB.Text = "訂正終了(F2)" Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor  ' カーソルは待機中

            ' Columns 11 and 12 are cleared for every slot up to Cmax_drug, not only the rows in
            ' use.
            For j = 0 To Cmax_drug
                Spres_zai(IpresNo, 11, j) = ""
                Spres_zai(IpresNo, 12, j) = ""
            Next

            Call ClearSyohouPresDataInDa(IpresNo, 2)

            ' 調剤用データベースへの書込1(IpresNoはSaitei)
            If Not CDS_1(OleDbTyouzaiCON, OleDbDrugCON, False) Then
                GoTo PROC_END
            End If
            ' 調剤用データベースへの書込2(調剤基本データベース)
            If Not CDS_2(OleDbTyouzaiCON, OleDbDrugCON, 0, 0, False) Then
                GoTo PROC_END
            End If

            ' 各種ボタン設定
            Call ENABLED_Control(IpresNo, 3)
            Sadd_seizai(IpresNo) = ""
            ' Lpres_except is reset only when this correction did not start from a stored record;
            ' the third branch sets Bteisei_kako True.
            If Bteisei_kako(IpresNo) = False Then
                Lpres_except(IpresNo) = 0
            End If
            futan_drB.Visible = False

            unitL.Text = ""
            teiseiB.Text = "訂正(F2)"
            Bteisei(IpresNo) = False
            Bcons_dr_syu = True

            ' DoEvents lets pending window messages run before the wait cursor is removed.
            Application.DoEvents()
            System.Windows.Forms.Cursor.Current = Cursors.Default    ' カーソルを元に戻す

            GuideIndicateGu("PrIn10", 1)

            ' 調剤への書込（全表示)
            Call GridShowConsDaHy(OleDbTyouzaiCON, OleDbDrugCON, OleDbStockCON, Me, prepareDGV, 2,
                                          Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
            ' Under Option Strict Off, the integer 0 is converted to the text "0".
            considerationT7.Text = 0
            If considerationT7.Enabled Then considerationT7.Focus()

            Bpres_change = True

        ElseIf teiseiB.Text = "訂正(F2)" And I_ii_continue(IpresNo) = 0 Then

            ' Declining sets Bpres_change True and leaves without changing any data.
            If MsgBox("現在表示されている調剤に関するデータを訂正しますか？", vbYesNo) = vbNo Then
                Bpres_change = True
                GoTo PROC_END
            End If

            Bkokugen(IpresNo) = False
            Brougen(IpresNo) = False
            Bsyokumu(IpresNo) = False
            Bzikogen(IpresNo) = False

            Bcons_dr_syu = False

            ' Setting I_ii_continue to 1 marks work in progress, so the next press under caption
            ' 訂正(F2) takes the first branch.
            I_ii_continue(IpresNo) = 1
            Call ENABLED_Control(IpresNo, 1)

            For i = 0 To Cmax_drug
                Spres_zai(IpresNo, 10, i) = "" 'ロット番号
                Spres_zai(IpresNo, 11, i) = ""
                Spres_zai(IpresNo, 12, i) = ""
            Next i

            Bteisei_kako(IpresNo) = True
            ' The amount already paid for the stored record is kept in Ldel_futankin before the
            ' data is cleared.
            Ldel_futankin(IpresNo) = Lpres_siharai(IpresNo)

            Call ClearSyohouPresDataInDa(IpresNo, 2)

            For i = 0 To Izai_array_suu(IpresNo)
                Spres_zai(IpresNo, 9, i) = "" ' ☆☆条件チェック
            Next

            ' 公費名の変更
            Call FU_KOUHI()

            pre_custB.PerformClick()

            ' If the customer cannot be read by the stored name, control jumps to PROC_END.
            ' I_ii_continue stays 1, and the controls stay as ENABLED_Control mode 1 set them.
            If Not CUST_YOMIKOMI(OleDbTyouzaiCON, Scust_pres_name(IpresNo)) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default    ' カーソルを元に戻す
                GoTo PROC_END
            End If

            Call ReplaceCustPresDataInDa(IpresNo)

            Call HyouziCustDaHy(OleDbDrugCON, IpresNo)

            kubunCO.Enabled = True
            santei_baseCH.CheckState = System.Windows.Forms.CheckState.Checked
            santei_consCH.CheckState = System.Windows.Forms.CheckState.Checked
            santei_yakuCH.CheckState = System.Windows.Forms.CheckState.Checked

            If cons_pr_dateT.Enabled Then cons_pr_dateT.Focus()

        End If

' Shared exit: the cursor is restored and the connections are closed in reverse order of opening.
PROC_END:
        System.Windows.Forms.Cursor.Current = Cursors.Default

        CloseNewStockCON(OleDbStockCON)
        CloseNewDrugCON(OleDbDrugCON)
        CloseNewTyouzaiCON(OleDbTyouzaiCON)

        Exit Sub
PROC_ERR:
        ' Retry re-runs the failing statement, Ignore continues with the next one, and Abort goes
        ' to PROC_END so the connections are still closed.
        ret = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ret
            Case MsgBoxResult.Abort
                Resume PROC_END
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub
#End Region
#Region "調剤データ削除ボタン"
    ''' <summary>
    ''' Cases are chosen by Iclick_row. With Izai_array_suu 1 and Idrug_array_suu 2, rows 0–5 delete
    ''' one line and row 6 or above clears the table. A negative row, no work in progress, or a
    ''' non-empty Spres_id_tato deletes the stored record.
    ''' </summary>
    Private Sub cons_deleteB_Click(sender As Object, e As System.EventArgs) Handles cons_deleteB.Click
        Dim delflag As Boolean
        Dim consi As Integer

        Dim OleDbTyouzaiCON As OleDbConnection = OpenNewTyouzaiCON()
        Dim OleDbDrugCON As OleDbConnection = OpenNewDrugCON()
        Dim OleDbStockCON As OleDbConnection = OpenNewStockCON()
        Dim tyouzai_trns As OleDbTransaction = Nothing
        Dim OleDbMirrorCON As OleDbConnection = Nothing

        Try
            ' 調剤行で削除される場合
            If Iclick_row >= 0 And Iclick_row <= Idrug_array_suu(IpresNo) + Izai_array_suu(IpresNo) + 2 _
                    And I_ii_continue(IpresNo) > 0 And Len(TT_insu.Spres_id_tato) < 1 Then

                ' A zai row matches when its column 16 equals the row number as text, for example
                ' "3". Only the first match is deleted.
                For consi = 0 To Izai_array_suu(IpresNo)
                    If Spres_zai(IpresNo, 16, consi) = Format(Iclick_row) Then
                        Call PZdeleteInDa(IpresNo, Spres_zai(IpresNo, 0, consi), 1, True)
                        delflag = True
                        Exit For
                    End If
                Next consi

                ' Drug rows are searched only when no zai row matched. The search spans the whole
                ' third dimension of Spres_drug, matching on column 10.
                If Not delflag Then
                    For consi = 0 To UBound(Spres_drug, 3)
                        If Spres_drug(IpresNo, 10, consi) = Format(Iclick_row) Then
                            Call PDdeleteInDa(IpresNo, Spres_drug(IpresNo, 10, consi), True)
                            Exit For
                        End If
                    Next consi
                End If

                Iclick_row = 0

            ElseIf Iclick_row > Idrug_array_suu(IpresNo) + Izai_array_suu(IpresNo) + 1 _
                                          And Idrug_array_suu(IpresNo) + Izai_array_suu(IpresNo) + 1 > 0 _
                                          And I_ii_continue(IpresNo) > 0 And Len(TT_insu.Spres_id_tato) < 1 Then

                ' Exit Sub inside Try still runs Finally, which closes the drug and stock
                ' connections as well.
                If MsgBox("調剤表のデータを削除しますか？", vbYesNo) = vbNo Then
                    ' 作業フォーカスを棚行へ
                    If prepareDGV.Enabled Then prepareDGV.Focus()
                    CloseNewTyouzaiCON(OleDbTyouzaiCON)
                    Exit Sub
                End If

                ' Clearing the table also resets the drug count and the split state.
                Call ClearConsBoxDgvDaHy()
                Call ClearSyohouPresDataInDa(IpresNo, 3)
                Idrug_array_suu(IpresNo) = 0
                Bdo_bunkatu(IpresNo) = False
                Sbunkatu(IpresNo) = ""
                Ibunkatu(IpresNo) = 0

            Else

                ' bmsgbox adds an extra confirmation; the second question below is always asked.
                If bmsgbox Then
                    If MsgBox("現在表示されている調剤データを、データベースから削除しますか？", vbYesNo) = vbNo Then
                        ' Form 初期化
                        Focus_Main()
                        CloseNewTyouzaiCON(OleDbTyouzaiCON)
                        Exit Sub
                    End If
                End If

                If MsgBox("調剤データを削除します。よろしいですか？", vbYesNo) = vbNo Then
                    ' Form 初期化
                    Focus_Main()
                    CloseNewTyouzaiCON(OleDbTyouzaiCON)
                    Exit Sub

                Else

                    If TaTo Then

                        ' In TaTo mode the record is deleted by its Spres_id_tato, with no
                        ' transaction opened here.
                        Call TaTo_DEL_CONS_DB(TT_insu.Spres_id_tato)

                    Else

                        ' 調剤テーブルから削除
                        tyouzai_trns = OleDbTyouzaiCON.BeginTransaction(IsolationLevel.ReadCommitted)
                        ' The deletion is committed straight away. If DeleteConsInOut throws, the
                        ' Catch block rolls this transaction back.
                        Sdel_ID = DeleteConsInOut(OleDbTyouzaiCON, OleDbStockCON, tyouzai_trns, _
                                              Scons_pres_ID(IpresNo), Bteisei_kako(IpresNo), False, True)
                        tyouzai_trns.Commit()

                        ' ミラーデータベースが有れば処理する
                        If bmirror Then

                            ' The mirror update runs only when Prepare12.mdb exists in
                            ' smirror_folder. It reuses tyouzai_trns, so a later failure rolls
                            ' back the mirror transaction instead of the main one.
                            If My.Computer.FileSystem.FileExists(smirror_folder & "Prepare12.mdb") Then

                                ' Prepare12.mdb をオープンして、 DeleteConsInOut() を呼ぶ
                                OleDbMirrorCON = New OleDbConnection
                                OleDbMirrorCON.ConnectionString = ReadConnectDbMain(smirror_folder & "Prepare12.mdb", "")
                                OleDbMirrorCON.Open()

                                ' The stock connection handed to the mirror deletion is created
                                ' here but never opened.
                                Dim OleDbMirrorStockCON As New OleDbConnection

                                ' オブジェクトの生成 
                                tyouzai_trns = OleDbMirrorCON.BeginTransaction(IsolationLevel.ReadCommitted)
                                Sdel_ID = DeleteConsInOut(OleDbMirrorCON, OleDbMirrorStockCON, tyouzai_trns, _
                                              Scons_pres_ID(IpresNo), False, False, False)
                                tyouzai_trns.Commit()

                                If Not OleDbMirrorCON Is Nothing Then OleDbMirrorCON.Close()
                                If Not OleDbMirrorStockCON Is Nothing Then OleDbMirrorStockCON.Close()

                            ElseIf Not Bmirror_msg Then
                                ' DefaultButton2 makes No the default. Answering Yes sets
                                ' Bmirror_msg, which suppresses this warning on later deletions.
                                If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                             "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                    Bmirror_msg = True
                                End If

                            End If

                        End If

                        CloseNewStockCON(OleDbStockCON)

                    End If

                End If

                ' After a stored-record deletion, the screen is reset and I_ii_continue returns to
                ' 0. ENABLED_Control mode 0 then sets the buttons for an empty form.
                Call ResetAllDaHy(True, True)

                Sadd_seizai(IpresNo) = ""
                Iclick_row = 0
                I_ii_continue(IpresNo) = 0
                BautoPrint(IpresNo) = False
                Call ENABLED_Control(IpresNo, 0)
            End If

            ' After any branch, if work is past stage 1 but the first drug code is empty, the data
            ' is cleared in mode 1 and the stage drops back to 1.
            If I_ii_continue(IpresNo) > 1 And Len(Spres_drug(IpresNo, 1, 0)) < 1 Then
                Call ClearSyohouPresDataInDa(IpresNo, 1)
                I_ii_continue(IpresNo) = 1
            End If

            Call GridShowConsDaHy(OleDbTyouzaiCON, OleDbDrugCON, OleDbStockCON, Me, prepareDGV, 1,
                                      Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

            Bgrid_change = False
            cons_deleteB.Enabled = False

        Catch ex As Exception
            ' エラーが起きた場合
            ' ロールバック 
            If tyouzai_trns IsNot Nothing AndAlso tyouzai_trns.Connection IsNot Nothing Then
                tyouzai_trns.Rollback()
            End If
            MessageBox.Show(ex.ToString())

        Finally
            CloseNewTyouzaiCON(OleDbTyouzaiCON)
            CloseNewDrugCON(OleDbDrugCON)
            CloseNewStockCON(OleDbStockCON)
            If OleDbMirrorCON IsNot Nothing Then OleDbMirrorCON.Close()
        End Try

    End Sub

#End Region
#Region "データ取り消し"
    Private Sub cancelB_Click(sender As Object, e As System.EventArgs) Handles cancelB.Click
        ' The confirmation is asked only outside TaTo mode; in TaTo mode cancelling proceeds at
        ' once.
        If TaTo = False Then
            If MsgBox("現在、行っている作業ををすべて取り消しますか？", vbYesNo) = vbNo Then
                Focus_Main()
                Exit Sub
            End If
        End If

        ' ConnectAuto 指定がされている場合、閉じる
        If TaTo And TT_insu.BconnectAuto Then
            If FormLoad("DX_yakutaiF") Then
                DX_yakutaiF.Close()
            End If
            TaToReadTI.Enabled = True
            TT_insu.Btimer = False
        End If

        Call Cancel_insu()
        Call GuideIndicateGu("WoCh", 1)
        Me.Focus()
    End Sub
#End Region
#Region "調剤レセプト一覧に載らない医師コード入力（単独用） cons_dr_syuB_Click"
    Private Sub cons_dr_syuB_Click(sender As Object, e As System.EventArgs) Handles cons_dr_syuB.Click
        ' The button is disabled first so it cannot be pressed again while the entry runs. All
        ' three connections are opened, but only the non-TaTo path receives them.
        cons_dr_syuB.Enabled = False
        Dim OleDbTyouzaiCON As OleDbConnection = OpenNewTyouzaiCON()
        Dim OleDbDrugCON As OleDbConnection = OpenNewDrugCON()
        Dim OleDbStockCON As OleDbConnection = OpenNewStockCON()

        If TaTo Then
            Call cons_dr_syuB_ClickTato()
        Else
            Call cons_dr_syuB_ClickTyou(OleDbTyouzaiCON, OleDbDrugCON, OleDbStockCON)
        End If

        CloseNewDrugCON(OleDbDrugCON)
        CloseNewTyouzaiCON(OleDbTyouzaiCON)
        CloseNewStockCON(OleDbStockCON)
    End Sub

#End Region

End Class
