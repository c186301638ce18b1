' Checks that the baiCO combo and the offset boxes hold numbers, and lets the user assign a
' printer to one of five printerT boxes. Double-clicking a box marks it pale green; choosing from
' printer_drLI then fills the marked box, reloads its paper combos and clears the mark.
Option Explicit On

Imports Microsoft.VisualBasic

Partial Class DX_taisetF
  Inherits System.Windows.Forms.Form

  Private Sub baiCO_TextChanged(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs)

    ' Empty text is not numeric, so clearing the field also shows the message.
    If IsNumeric(CType(sender, System.Windows.Forms.ComboBox).Text) = True Then
      Exit Sub
    End If

    MsgBox("数字を入力して下さい。")
  End Sub

  Private Sub offset_xT_TextChanged(ByVal sender As Object, _
                                    ByVal e As System.EventArgs)

    If IsNumeric(CType(sender, System.Windows.Forms.TextBox).Text) = True Then
      Exit Sub
    End If

    MsgBox("数字を入力して下さい。")
  End Sub

  Private Sub offset_yT_TextChanged(ByVal sender As Object, _
                                    ByVal e As System.EventArgs)

    If IsNumeric(CType(sender, System.Windows.Forms.TextBox).Text) = True Then
      Exit Sub
    End If

    MsgBox("数字を入力して下さい。")
  End Sub

  Private Sub printerT_DoubleClick(ByVal objT As Object, _
                          ByVal e As System.EventArgs)
    Dim ii As Integer
    Dim tb As TextBox

    tb = CType(objT, TextBox)
    ' The text is cleared whatever the box's colour.
    tb.Text = ""

    ' A box of any colour other than white or green is only emptied.
    If tb.BackColor = Color.FromArgb(255, 255, 255, 255) Then
      '用紙選択済みであることを知らせる色に初期化
      For ii = 0 To 4
        ' All five are reset first, so at most one box stays marked.
        printerT(ii).BackColor = Color.FromArgb(255, 255, 255, 255)
      Next

      '用紙選択済みであることを知らせる色に設定
      tb.BackColor = Color.FromArgb(255, 200, 255, 200)

    ElseIf tb.BackColor = Color.FromArgb(255, 200, 255, 200) Then
      '用紙選択済みであることを知らせる色に設定解除
      tb.BackColor = Color.FromArgb(255, 255, 255, 255)
    End If

  End Sub

  Private Sub printer_drLI_SelectedIndexChanged(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles printer_drLI.SelectedIndexChanged
    Dim ii As Integer

    For ii = 0 To 4
      '選択済みのプリンターのテキストボックスをみつけます。
      If printerT(ii).BackColor = Color.FromArgb(255, 200, 255, 200) Then

        printerT(ii).Text = Me.printer_drLI.Text

        Call Usefle.SetPaperSourceCombo(paperCO(ii), printerT(ii).Text, 0)

        ' Each slot's saved size setting comes from IniB by the same index.
        Call Usefle.SetPaperSizeCombo(sizeCO(ii), printerT(ii).Text, _
                                      IniB.SpaperSize_ta(ii))

        '用紙選択済みであることを知らせる色に設定解除
        printerT(ii).BackColor = Color.FromArgb(255, 255, 255, 255)

        ' Only the first marked box is filled. With no marked box, the selection changes nothing.
        Exit For
      End If
    Next

  End Sub

End Class
