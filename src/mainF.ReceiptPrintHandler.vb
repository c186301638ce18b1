' Prints or previews a receipt or a detailed receipt statement. ReceiveHandlerPrint sets the
' printer, paper source, paper size and the shared scale SIratio from form-level settings. It then
' attaches ReceiveSparePrint to PrinDocu's PrintPage event only for the length of one preview or
' print. ReceiveSparePrint draws each page using SIratio and the receRB radio buttons.
Imports System.Data.OleDb

Partial Friend Class mainF
	Inherits System.Windows.Forms.Form


    'レセプト印刷指示共通処理
    Public Sub ReceiveHandlerPrint(ByRef P_obj As System.Drawing.Printing.PrintDocument, _
                                ByVal Bpreview As Boolean)

        '領収書印刷ルーチン
        Dim P_state As Boolean


        ' P_state is never changed after this, so the paper-size branches below depend only on
        ' receRB0.
        P_state = True

        'プリンターセット（デフォ以外ならば）
        If Igrade > 1 Then 調剤支援v12.PrintB.SetPrinterPrint((Spr_name(3)))

        '段上げ印刷の際紙指定下段
        If Igrade = 4 Then 調剤支援v12.PrintB.SetPaperSourcePrint((Ipr_PaperSource(3)))


        ' Ireceipt picks a base factor and a paper index, and SIratio is that factor times the
        ' percentage in SIpr_bairitu(3): case 1 with 100 gives 0.83. Any other value leaves
        ' SIratio and the paper size as they were.
        Select Case Ireceipt
            Case 1
                SIratio = 0.83F * SIpr_bairitu(3) / 100
                ' The second argument is True only when receRB0 is checked.
                If P_state And receRB0.Checked = True Then
                    調剤支援v12.PrintB.PapersSizePrint((3), True)
                Else
                    調剤支援v12.PrintB.PapersSizePrint((3), False)
                End If

            Case 2
                SIratio = 1 * SIpr_bairitu(3) / 100
                If P_state And receRB0.Checked = True Then
                    調剤支援v12.PrintB.PapersSizePrint((2), True)
                Else
                    調剤支援v12.PrintB.PapersSizePrint((2), False)
                End If
            Case 3
                SIratio = 1.15F * SIpr_bairitu(3) / 100
                If P_state And receRB0.Checked = True Then
                    調剤支援v12.PrintB.PapersSizePrint((1), True)
                Else
                    調剤支援v12.PrintB.PapersSizePrint((1), False)
                End If
            ' Cases 4 and 5 always pass False, whatever the radio buttons show.
            Case 4
                SIratio = 0.83F * SIpr_bairitu(3) / 100
                調剤支援v12.PrintB.PapersSizePrint((1), False)
            Case 5
                SIratio = 0.73F * SIpr_bairitu(3) / 100
                調剤支援v12.PrintB.PapersSizePrint((2), False)
        End Select


        'プリント指示
        With P_obj
            Try
                If TypeOf P_obj Is System.Drawing.Printing.PrintDocument Then

                    ' The handler is removed after each preview or print, so repeated calls do not
                    ' stack duplicate PrintPage handlers on PrinDocu.
                    If Bpreview = True Then
                        Dim Pre_obj As New PrintPreviewDialog

                        'Handler追加
                        AddHandler PrinDocu.PrintPage, AddressOf ReceiveSparePrint

                        With Pre_obj
                            .Top = 5
                            .Left = 5
                            ' The dialog size scales with SIratio: at 0.83 it is 498 high and 830
                            ' wide.
                            .Height = 600 * SIratio

                            .Width = 1000 * SIratio
                            .BackColor = Color.FromArgb(255, 200, 200, 255)
                            .Document = PrinDocu
                            .ShowDialog()
                        End With
                        RemoveHandler PrinDocu.PrintPage, AddressOf ReceiveSparePrint
                        Pre_obj.Dispose()


                    Else
                        AddHandler PrinDocu.PrintPage, AddressOf ReceiveSparePrint
                        PrinDocu.Print()
                        RemoveHandler PrinDocu.PrintPage, AddressOf ReceiveSparePrint


                    End If
                End If
            Catch ex As Exception
                ' This detaches the handler when printing throws, before the message is shown.
                RemoveHandler PrinDocu.PrintPage, AddressOf ReceiveSparePrint
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    Private Sub ReceiveSparePrint(ByVal sender As Object, _
                    ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Drawing coordinates for this page are in millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        '調整スライダー変更帳票間 クリア
        Bpres_change = False

        ' Bpres_change stays False while the page is drawn and returns to True afterwards, even
        ' when drawing fails.
        If receRB1.Checked = True Then          '領収明細

            '新DBがらみ
            Dim CN_HIHO As OleDbConnection = OpenNewTyouzaiCON()

            '新薬品DB
            Dim CN_NEWDRUG As OleDbConnection = OpenNewDrugCON()

            ' Both connections are opened for this page and closed right after drawing.
            If ReceiveDetailNewPrint(CN_HIHO, CN_NEWDRUG, e, 10, 4, SIratio) = False Then
                '明細書作成失敗
                MsgBox("領収明細書の印刷に失敗しました。")
            End If

            CloseNewTyouzaiCON(CN_HIHO)
            CloseNewDrugCON(CN_NEWDRUG)

        Else        '領収書
            If ReceiveCommonPrint(e, 10, 4, SIratio) = False Then
                '領収書作成失敗
                MsgBox("領収書の印刷に失敗しました。")
            End If
        End If

        '調整スライダー変更帳票間 変更可
        Bpres_change = True
        Exit Sub

    End Sub


End Class
