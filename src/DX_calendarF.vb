Option Strict Off
Option Explicit On

Public Class DX_calendarF

    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        ' In mode 2, cancelling stores 100 in Itouyo_time for entry IpresNo, a value apart from
        ' the 0–4 and 10 that OK can store.
        If Icalendar_flug = 2 Then
            Itouyo_time(IpresNo) = 100
        End If
        If Me Is Nothing = False Then
            Me.Close()
        End If
    End Sub

    Private Sub DX_calendarF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If a date assignment below fails, it is skipped and the picker keeps its value, so the
        ' guide call still runs.
        On Error Resume Next

        Me.Top = 0 : Me.Left = 0

        ' Icalendar_flug picks the mode: 1 edits the main form's date text with Frame1 disabled,
        ' and 2 edits the date for entry IpresNo.
        If Icalendar_flug = 1 Then
            calendarDTP.Value = mainF.cons_pr_dateT.Text
            Frame1.Enabled = False
        ElseIf Icalendar_flug = 2 Then
            calendarDTP.Value = Scons_pres_date(IpresNo)
        End If

        ' This False call pairs with the True call in FormClosing.
        GuideB7.FormEnabledGuide(Me.Name, False)
    End Sub

    Private Sub DX_calendarF_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '案内窓フォームを表示します
        GuideB7.FormEnabledGuide(Me.Name, True)
    End Sub

    Private Sub okB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okB.Click
        If Icalendar_flug = 1 Then
            mainF.cons_pr_dateT.Text = Format(calendarDTP.Value, "ggge年M月d日")

        ElseIf Icalendar_flug = 2 Then
            ' The date is stored before the warning, so Dcalendar keeps it even when the user
            ' answers No and the form stays open.
            Dcalendar(IpresNo) = calendarDTP.Value
            '調剤日より以前が選択された場合、警告ダイアログを表示してから、続行するかどうか確認します。
            If DateDiff(DateInterval.Day, CDate(Scons_pres_date(IpresNo)), Dcalendar(IpresNo)) < 0 Then
                ' DefaultButton2 makes No the default answer.
                If MsgBox("調剤日より以前の日付が選択されました。このまま続けますか。", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' 10 stays when no kaisiOP0–kaisiOP4 button is checked; otherwise the first checked
            ' index is stored.
            Itouyo_time(IpresNo) = 10
            For i As Integer = 0 To 4
                If CType(Frame1.Controls("kaisiOP" & i.ToString), System.Windows.Forms.RadioButton).Checked Then
                    Itouyo_time(IpresNo) = i
                    Exit For
                End If
            Next i
        End If

        If Me Is Nothing = False Then
            Me.Close()
        End If
    End Sub

End Class
