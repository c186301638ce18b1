Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

''' <summary>
''' ラベル印刷, opened by DX_yakutaiF's labelB. Each bag row ticked under 用法 or 分包 gives one
''' label printed from the template in labelRT, whose marker characters PrintB.PrintRichTextBox
''' fills while DX_BasB.Ilabel_flug is 1 (* the row's text, # patient, $ date, ! pharmacy,
''' % pharmacist, \ telephone).
''' </summary>
Public Class labelF

    Private Slabel() As String
    Private Ilabel_no As Integer

    Private Sub printB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printB.Click
        Dim i As Integer
        Dim Irow As Integer = 0
        Dim Sdata As String

        Slabel = Nothing
        With DX_yakutaiF
            If .l_youyouCH Is Nothing Then Exit Sub
            For i = 0 To UBound(.l_youyouCH)
                If .l_youyouCH(i) Is Nothing Then Exit For
                Sdata = ""
                If .l_youyouCH(i).Checked Then
                    ' 用法ラベル: usage with the graduation and the dose in lines.
                    Sdata = Trim(.y_youhouT(i).Text)
                    If Len(.memoriCO(i).Text) > 0 Then Sdata = Sdata & "　目盛" & .memoriCO(i).Text & "番"
                    If Len(.senCO(i).Text) > 0 Then Sdata = Sdata & "　１回" & .senCO(i).Text & "線"
                ElseIf .l_bunhouCH(i).Checked Then
                    ' 分包ラベル: usage with the amount dispensed.
                    Sdata = Trim(.y_youhouT(i).Text) & "　" & Trim(.y_suuT(i).Text) & Trim(.y_taniT(i).Text)
                End If
                If Len(Sdata) > 0 Then
                    ReDim Preserve Slabel(Irow)
                    Slabel(Irow) = Sdata
                    Irow = Irow + 1
                End If
            Next i
        End With
        If Irow = 0 Then
            MsgBox("ラベルを印刷する行の「用法」か「分包」にチェックを入れてください。")
            Exit Sub
        End If

        Try
            Ilabel_no = 0
            AddHandler mainB.PrinDocu.PrintPage, AddressOf LabelSparePrint
            mainB.PrinDocu.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf LabelSparePrint
        End Try
    End Sub

    ''' <summary>
    ''' One label a page, in millimetres from the top left of the page.
    ''' </summary>
    Private Sub LabelSparePrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        調剤支援v12.PrintB.PrintRichTextBox(e, labelRT, Slabel(Ilabel_no), 5, 5, 95, 60, 0.5, 1, 2)
        Ilabel_no = Ilabel_no + 1
        e.HasMorePages = Ilabel_no <= UBound(Slabel)
    End Sub

    Private Sub endB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles endB.Click
        Me.Close()
    End Sub
End Class
