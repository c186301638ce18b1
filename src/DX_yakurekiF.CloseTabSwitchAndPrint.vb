' Manages the per-patient record form: it clears the dynamically built row controls, saves unsaved
' records when the form closes, switches the active patient, drags and prints the preview panel,
' and tracks edits in the guidance text boxes. Patient data lives in Scust_data(1, row, field) for
' rows 0 to 9, with Icust_No naming the active row and Btext_change(row) marking rows edited since
' the last save. Edits made through sidouT set those flags, and FormClosed later reads them to
' decide whether to write to the main database and, when Bmirror is set, to the mirror copies
' under Smirror_folder.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes each generated control from yakurekiPA, walking from the highest index down, then
    ''' sets every array to Nothing so the next layout builds fresh controls. A Nothing array is
    ''' skipped. yakuT, yakuCO and sidouT are indexed with the bounds of koumokuL, koumoku2L and
    ''' koumoku3L, so each pair must be at least as long as its label array.
    ''' </summary>
    Private Sub REKI_ControleClear()
        If nameL IsNot Nothing Then
            For i As Integer = UBound(nameL) To 0 Step -1
                yakurekiPA.Controls.Remove(nameL(i))
            Next
        End If
        If koumokuL IsNot Nothing Then
            For i As Integer = UBound(koumokuL) To 0 Step -1
                yakurekiPA.Controls.Remove(koumokuL(i))
                yakurekiPA.Controls.Remove(yakuT(i))
            Next
        End If
        If koumoku2L IsNot Nothing Then
            For i As Integer = UBound(koumoku2L) To 0 Step -1
                yakurekiPA.Controls.Remove(koumoku2L(i))
                yakurekiPA.Controls.Remove(yakuCO(i))
            Next
        End If
        If koumoku3L IsNot Nothing Then
            For i As Integer = UBound(koumoku3L) To 0 Step -1
                yakurekiPA.Controls.Remove(koumoku3L(i))
                yakurekiPA.Controls.Remove(sidouT(i))
            Next
        End If
        nameL = Nothing
        koumokuL = Nothing
        yakuT = Nothing
        koumoku2L = Nothing
        yakuCO = Nothing
        koumoku3L = Nothing
        sidouT = Nothing
        ' The header label takes a tenth of the panel width, rounded by CInt: a 805-pixel panel
        ' gives 80.5, which rounds to 80.
        nameL0.Width = CInt(yakurekiPA.Width / 10)
        nameL0.Text = ""
    End Sub

    Private Sub DX_yakurekiF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim A As OleDbConnection
        Dim myVTbl As OleDbConnection
        Dim Bsave As Boolean = False
        Dim S1 As OleDbConnection
        Dim S2 As OleDbConnection

        ' Only rows 0 to 9 are scanned, and one edited row is enough to start the save path.
        For i As Integer = 0 To 9
            If Btext_change(i) = True Then
                Bsave = True
                Exit For
            End If
        Next

        If Bsave = True Then
            Call GuideB7.GuideIndicateGu("PrDiInHi4_1", 1)
            ' Answering No leaves without saving, and it also skips closing DX_zyouhouF and
            ' restoring the cursor below.
            If MsgBox("保存されていない薬歴内容を保存して、薬歴印刷を終了しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Call GuideB7.GuideIndicateGu("PrDiIn", 1)
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
            myVTbl = OpenNewTyouzaiCON()
            A = OpenNewRekiCON()
            For i As Integer = 0 To 9
                ' Rows with an empty field 0 hold no patient and are not written, but ALL_RESET
                ' still runs for them.
                If Len(Scust_data(1, i, 0)) > 0 Then
                    ' Field 32 is stamped with the save time in the pattern
                    ' year/month/day/hour/minute before either write path runs.
                    Scust_data(1, i, 32) = Format(Now, "yyyy/MM/dd/HH/mm")
                    ' SameData decides whether this ID already has a row in yakurekis. An existing
                    ' record is updated, or updated and then re-added; a missing one is added as
                    ' new.
                    If SameData(A, "yakurekis", "YA_ID", Scust_data(1, i, 0)) = True Then
                        ' Above grade 3 each write needs the user's confirmation per patient.
                        ' Ienabled 3 means update and 5 means delete, and any other state writes
                        ' nothing.
                        If Igrade > 3 Then
                            If Btext_change(i) = True AndAlso Ienabled(1, i) = 3 AndAlso MsgBox(Scust_data(1, i, 1) & "様の薬歴を更新しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                ' Each call to UpdateOkY or AddOkY overwrites Bsave, so after the
                                ' loop it holds only the result of the last write.
                                Bsave = UpdateOkY(A, i, False)
                                ' Every write is repeated on the mirror database when Bmirror is
                                ' set. If the file is missing, the user is warned instead, unless
                                ' an earlier warning was answered Yes, which sets Bmirror_msg and
                                ' silences later ones.
                                If Bmirror = True Then
                                    If My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                        S1 = New OleDbConnection
                                        S1.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "")
                                        S1.Open()
                                        Bsave = UpdateOkY(S1, i, False)
                                        If S1 IsNot Nothing Then S1.Close()
                                    ElseIf Bmirror_msg = False Then
                                        ' DefaultButton2 makes No the default, so pressing Enter
                                        ' keeps the warning turned on.
                                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                                  "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                            Bmirror_msg = True
                                        End If
                                    End If
                                End If
                                ' Field 34 marks the added row as a re-entry. AddOkY runs after
                                ' UpdateOkY, so an edited existing record gets both an update and
                                ' a new row.
                                Scust_data(1, i, 34) = "再入力"
                                Bsave = AddOkY(myVTbl, A, i, Trim(Scust_data(1, i, 0)))
                                If Bmirror = True Then
                                    ' Adding needs both mirror files, because AddOkY is passed the
                                    ' Prepare12 connection as well as the yakuDB one, matching the
                                    ' myVTbl and A pair used for the main write.
                                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") AndAlso My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                        S2 = New OleDbConnection
                                        S2.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                                        S2.Open()
                                        S1 = New OleDbConnection
                                        S1.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "")
                                        S1.Open()
                                        Bsave = AddOkY(S2, S1, i, Trim(Scust_data(1, i, 0)))
                                        If S1 IsNot Nothing Then S1.Close()
                                        If S2 IsNot Nothing Then S2.Close()
                                    ElseIf Bmirror_msg = False Then
                                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                                  "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                            Bmirror_msg = True
                                        End If
                                    End If
                                End If
                            ElseIf Ienabled(1, i) = 5 AndAlso MsgBox(Scust_data(1, i, 1) & "様の薬歴を削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                Bsave = UpdateOkY(A, i, False)
                                If Bmirror = True Then
                                    If My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                        S1 = New OleDbConnection
                                        S1.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "")
                                        S1.Open()
                                        Bsave = UpdateOkY(S1, i, False)
                                        If S1 IsNot Nothing Then S1.Close()
                                    ElseIf Bmirror_msg = False Then
                                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                                  "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                            Bmirror_msg = True
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' At grade 3 or below the existing record is updated with the True
                            ' flag, without a per-patient prompt.
                            Bsave = UpdateOkY(A, i, True)
                            If Bmirror = True Then
                                If My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                    S1 = New OleDbConnection
                                    S1.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "")
                                    S1.Open()
                                    Bsave = UpdateOkY(S1, i, True)
                                    If S1 IsNot Nothing Then S1.Close()
                                ElseIf Bmirror_msg = False Then
                                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                              "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                        Bmirror_msg = True
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' A patient ID not found in yakurekis is labelled 新規 and inserted.
                        Scust_data(1, i, 34) = "新規"
                        Bsave = AddOkY(myVTbl, A, i, Trim(Scust_data(1, i, 0)))
                        If Bmirror = True Then
                            If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") AndAlso My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                S2 = New OleDbConnection
                                S2.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                                S2.Open()
                                S1 = New OleDbConnection
                                S1.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "")
                                S1.Open()
                                Bsave = AddOkY(S2, S1, i, Trim(Scust_data(1, i, 0)))
                                If S1 IsNot Nothing Then S1.Close()
                                If S2 IsNot Nothing Then S2.Close()
                            ElseIf Bmirror_msg = False Then
                                If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                          "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                    Bmirror_msg = True
                                End If
                            End If
                        End If
                    End If
                End If
                ' Each of the ten rows is reset after its save attempt, whether or not anything
                ' was written.
                Call ALL_RESET(i)
            Next
            Call CloseNewTyouzaiCON(myVTbl)
            Call CloseNewRekiCON(A)
        End If

        ' The loop counts down because closing a form removes it from OpenForms, which would shift
        ' the indexes of a forward loop.
        For i As Integer = My.Application.OpenForms.Count - 1 To 0 Step -1
            System.Windows.Forms.Application.DoEvents()
            If My.Application.OpenForms(i).Name = "DX_zyouhouF" Then
                My.Application.OpenForms(i).Close()
            End If
        Next

        Cursor.Current = Cursors.Default
        Call GuideB7.GuideIndicateGu("PrDiIn", 1)
    End Sub


    Private Sub nameL_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim i As Integer
        ' The clicked label's index is found by searching nameL, so the handler serves every label
        ' in the array.
        index = GetIndex(sender, nameL)
        If nameL(index).Text = "" Then Exit Sub
        ' Above grade 3 the user cannot leave a named patient whose field 33 is empty. The
        ' selection stays on Icust_No and headCO is enabled so the value can be entered.
        If Igrade > 3 AndAlso Len(nameL(Icust_No).Text) > 0 AndAlso Len(Scust_data(1, Icust_No, 33)) < 1 Then
            MsgBox(Scust_data(1, Icust_No, 1) & "様のデータに「項目」が入力されていません。　「項目」を入力してください。")
            headCO.Enabled = True
            Exit Sub
        End If
        Icust_No = index
        Bpaint = True
        ' The chosen row is shown bold on a green background, and the other nine get the normal
        ' font on white.
        For i = 0 To 9
            If i = index Then
                nameL(i).Font = FontBold10
                nameL(i).BackColor = Color.FromArgb(255, 100, 255, 100)
            Else
                nameL(i).Font = Font9
                nameL(i).BackColor = Color.FromArgb(255, 255, 255, 255)
            End If
        Next

        ' When Icu_data_iti is below 3, the patient name is looked up in insu_custs. Each matching
        ' row overwrites Scust_cu_ID, so with duplicate names the last one wins, and DX_custF is
        ' shown and its close handler run once per match.
        If Icu_data_iti < 3 Then
            Dim myVTbl As OleDbConnection = OpenNewTyouzaiCON()
            Dim myCmd As New OleDbCommand
            myCmd.Connection = myVTbl
            myCmd.CommandText = "SELECT IC_custTelID FROM insu_custs WHERE IC_customer=?"
            myCmd.Parameters.AddWithValue("@IC_customer", nameL(index).Text)
            Dim myReader As OleDbDataReader = myCmd.ExecuteReader()
            If myReader.HasRows Then
                While myReader.Read()
                    Scust_cu_ID = myReader.Item("IC_custTelID")
                    DX_custF.Show()
                    DX_custF.closeB_Click(Nothing, New System.EventArgs)
                End While
            End If
            If myReader.IsClosed = False Then myReader.Close()
            If myCmd IsNot Nothing Then myCmd.Dispose()
            Call CloseNewTyouzaiCON(myVTbl)
        End If

        ' Loads the newly selected row into the controls before focus moves to the print-position
        ' box.
        Call DATA_HYOUZI()
        If itiCO.Enabled = True Then itiCO.Focus()

    End Sub

    Private Sub paperP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles paperP.MouseDown
        Dim Sbutton As Integer
        Dim Sh As Integer
        Dim Sx, Sy As Single
        ' e.Button stores the left button as &H100000, so integer division gives 1 for left and 2
        ' for right (&H200000).
        Sbutton = CInt(e.Button) \ &H100000
        Sh = Control.ModifierKeys \ &H10000
        Sx = e.X
        Sy = e.Y
        ' The press point is recorded so that MouseMove can work out how far the pointer has moved
        ' since the press.
        Ldown_x = CInt(Sx)
        Ldown_y = CInt(Sy)
    End Sub

    Private Sub paperP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles paperP.MouseMove
        Dim Sbutton As Integer
        Dim Sh As Integer
        Dim Sx, Sy As Single
        Sbutton = CInt(e.Button) \ &H100000
        Sh = Control.ModifierKeys \ &H10000
        Sx = e.X
        Sy = e.Y
        ' Only a left-button drag moves the panel, and only vertically. Pressing at Y=50 and
        ' moving to Y=60 adds 10 to L_move_y and sets Top to the new total.
        If Sbutton = &H1 Then
            L_move_y = L_move_y + (Sy - Ldown_y)
            paperP.Top = L_move_y
        End If
    End Sub

    Private Sub printB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printB.Click
        ' Printing needs text in the first record box, and the user must confirm the print
        ' position shown in itiCO.
        If yakuT(0).Text = "" Then Exit Sub
        BtimeAllFlug = False
        If MsgBox("印刷位置は　" & itiCO.Text & " でよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' SIend_iti is reset and the panel is set to a 500x800 white page at the origin before
            ' the two refreshes. The first refresh runs with Bpic_print_flug False and the second
            ' with it True, and SIend_iti is read only after both.
            SIend_iti = 0
            paperP.Top = 0
            paperP.Left = 0
            paperP.Width = 500
            paperP.Height = 800
            paperP.BackColor = Color.FromArgb(255, 255, 255, 255)
            BtimeFlug = False
            Call System.Windows.Forms.Application.DoEvents()
            Bpic_print_flug = False
            Bpaint = True
            paperP.Refresh()
            Call System.Windows.Forms.Application.DoEvents()
            Bpic_print_flug = True
            Bpaint = True
            paperP.Refresh()
            ' The page limit scales with SIpr_bairitu(4): at 100 it is 270, and at 110 it is 297.
            ' Going past it cancels the print and resets the position to 0 so the next print
            ' starts on a new sheet.
            If SIend_iti > 270 * SIpr_bairitu(4) / 100 Then
                MsgBox("印刷範囲が紙面を越えています。新しい用紙に印刷してください。")
                itiCO.Text = "0"
                Exit Sub
            End If
            ' Printer selection depends on grade: above 1 the printer named in Spr_name(4) is set,
            ' and only at exactly grade 4 is the paper source set as well.
            If Igrade > 1 Then Call SetPrinterPrint(Spr_name(4))
            If Igrade = 4 Then Call SetPaperSourcePrint(Ipr_PaperSource(4))
            ' If field 28 contains any of the five listed codes, the user is asked whether to
            ' print the reception time. Both flags were cleared earlier in this handler, so the
            ' question is asked each time.
            If InStr(Scust_data(1, Icust_No, 28), "450000470") > 0 Or InStr(Scust_data(1, Icust_No, 28), "450000570") > 0 Or InStr(Scust_data(1, Icust_No, 28), "450000670") > 0 Or InStr(Scust_data(1, Icust_No, 28), "450000770") > 0 Or InStr(Scust_data(1, Icust_No, 28), "450000870") > 0 Then
                If BtimeAllFlug = True Then
                    BtimeFlug = True
                    BtimeAllFlug = True
                ElseIf BtimeFlug = False Then
                    If MsgBox("受付時間を印刷しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        BtimeFlug = True
                        BtimeAllFlug = True
                    Else
                        BtimeFlug = False
                    End If
                Else
                    BtimeFlug = False
                End If
            End If

            Call YakurekiHandlerPrint(PrinDocu, False, True)

        End If
    End Sub

    Private Sub returnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles returnB.Click
        ' The form is only hidden, so FormClosed and its save path do not run here.
        Me.Hide()
        Call GuideB7.GuideIndicateGu("PrDiIn", 1)
    End Sub

    Private Sub sidouT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer = GetIndex(sender, sidouT)
        ' Bclear suppresses tracking while text is being filled in by code.
        If Bclear = True Then Exit Sub
        ' Above grade 3 a row in state 2 cannot be edited: the box is reset to the stored field
        ' value. sidouT(0) maps to field 20 and sidouT(1) to field 21.
        If Igrade > 3 AndAlso Ienabled(1, Icust_No) = 2 Then
            sidouT(index).Text = Scust_data(1, Icust_No, index + 20)
        Else
            ' Only non-blank text that differs from the stored value marks the row as changed.
            ' Clearing a box still stores the empty value but does not set the flag.
            If Btext_change(Icust_No) = False AndAlso Len(Trim(sidouT(index).Text)) > 0 Then
                If Scust_data(1, Icust_No, index + 20) <> Trim(sidouT(index).Text) Then Btext_change(Icust_No) = True
            End If
            Scust_data(1, Icust_No, index + 20) = Trim(sidouT(index).Text)
        End If
    End Sub

    Private Sub sidouT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer
        index = GetIndex(sender, sidouT)
        ' Appends the text held in Sreki_zyouhou only when it is shorter than 500 characters. The
        ' holder is then emptied, so a second double-click appends nothing.
        If Len(Sreki_zyouhou) < 500 Then
            sidouT(index).Text = sidouT(index).Text & Sreki_zyouhou
            Sreki_zyouhou = ""
        Else
            MsgBox("選択した文字が、長すぎます。")
        End If
    End Sub

    Private Sub sidouT_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer
        index = GetIndex(sender, sidouT)
        ' Box 0 shows document 1, box 1 shows document 2, and any later box shows document 0.
        If index = 0 Then
            Call DX_zyouhouF.DOCUMENT_HYOUZI(1)
        ElseIf index = 1 Then
            Call DX_zyouhouF.DOCUMENT_HYOUZI(2)
        Else
            Call DX_zyouhouF.DOCUMENT_HYOUZI(0)
        End If
    End Sub

    Private Sub sidouT_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Sbutton As Integer
        Dim Sh As Integer
        Dim Sx, Sy As Single
        Dim i As Integer
        Sbutton = CInt(e.Button) \ &H100000
        Sh = Control.ModifierKeys \ &H10000
        Sx = e.X
        Sy = e.Y
        i = GetIndex(sender, sidouT)
        ' Saves the released text box and its selection start and length in shared fields, so that
        ' other code can act on the text last selected there.
        OBtext = sidouT(i)
        ItextStart = sidouT(i).SelectionStart
        ItextSel = sidouT(i).SelectionLength

    End Sub
End Class
