' A settings form that moves values between the shared IniB settings object and its controls:
' VD_DATA_SHOW fills the controls, and VD_DATA_YOMI reads them back with trimming, Val parsing and
' combo lookups. A recorder panel of twelve name boxes with radio buttons is kept in step with
' IniB.Sreki_entry_n and IniB.Sreki_entry_p by EntryEnabled and the key and leave handlers.
' Password work is driven by state shared between handlers: Ipass_flug holds the target (100 for
' the database, otherwise a recorder index), Ientry_flug holds set (1) or change (2), and
' Iadmini_flug holds the admin box mode. RekiButtonEnabled resets the password buttons and the
' reki_passT box before each step.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports DotNetBarcode

Partial Public Class VDiniF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text of a recorder name box as it stood when its last key was pressed, so it leaves out that
    ''' key's character. Enter clears it after storing the name, and a non-empty value at Leave
    ''' means the typed name was never committed.
    ''' </summary>
    Dim Sentry As String = ""

    ''' <summary>
    ''' The chosen font name goes to the first of fontT0 to fontT6 whose back colour is pale green
    ''' (200, 255, 200), and that box is set back to white so a later pick doesn't land there again.
    ''' If no box is green, the selection changes nothing.
    ''' </summary>
    Private Sub fontLI_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles fontLI.SelectedIndexChanged
        If fontT0.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT0.Text = fontLI.Text
            fontT0.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT1.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT1.Text = fontLI.Text
            fontT1.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT2.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT2.Text = fontLI.Text
            fontT2.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT3.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT3.Text = fontLI.Text
            fontT3.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT4.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT4.Text = fontLI.Text
            fontT4.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT5.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT5.Text = fontLI.Text
            fontT5.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT6.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT6.Text = fontLI.Text
            fontT6.BackColor = Color.FromArgb(255, 255, 255, 255)
        End If
    End Sub

    ''' <summary>
    ''' Copies every stored setting into its control. Only slot 5 of Spr_name and slots 0 to 6 of
    ''' Spr_font are shown here.
    ''' </summary>
    Private Sub VD_DATA_SHOW()

        printerT.Text = IniB.Spr_name(5)
        paperT0.Text = IniB.SIx_PaperSize
        paperT1.Text = IniB.SIy_PaperSize
        limitT0.Text = IniB.SIx_PrinterOffset
        limitT1.Text = IniB.SIy_PrinterOffset

        fontT0.Text = IniB.Spr_font(0)
        fontT1.Text = IniB.Spr_font(1)
        fontT2.Text = IniB.Spr_font(2)
        fontT3.Text = IniB.Spr_font(3)
        fontT4.Text = IniB.Spr_font(4)
        fontT5.Text = IniB.Spr_font(5)
        fontT6.Text = IniB.Spr_font(6)

        autoPrJyouhouCB.Checked = IniB.Bpr_auto(0)
        autoPrNotebookCB.Checked = IniB.Bpr_auto(1)
        autoPrAccountCB.Checked = IniB.Bpr_auto(2)
        autoPrReceiveCB.Checked = IniB.Bpr_auto(3)

        ' The stored values are mapped through ComboKey to the text the combo displays, and
        ' VD_DATA_YOMI maps them back with ComboValue.
        RefJyouhouCO.Text = ComboKey(RefJyouhouCO, IniB.Spr_co_mozi(0))
        RefNotebookCO.Text = ComboKey(RefNotebookCO, IniB.Spr_co_mozi(1))

        autoHyouziTaiCB.Checked = IniB.Bpr_tai(0)
        autoPriTaiCB.Checked = IniB.Bpr_tai(1)
        autoOutTaiCB.Checked = IniB.Bpr_tai(2)

        ' Format with an empty format string gives the number's plain text, for example 7 becomes
        ' "7".
        expectPeriodT.Text = Format(IniB.SHexpect_suu, "")
        mirrorCB.Checked = IniB.Bmirror
        mirrorT.Text = IniB.Smirror_folder

        reki_syohouCB.Checked = IniB.Breki_syohou
        reki_electronCB.Checked = IniB.Breki_electron
        reki_access_passCB.Checked = IniB.Breki_access
        ' Name index L goes to box entryT(L+1), so element 0 fills entryT1. With no names stored,
        ' the boxes keep their current text.
        If IniB.Sreki_entry_n IsNot Nothing Then
            For L As Integer = 0 To UBound(IniB.Sreki_entry_n)
                DirectCast(entryPA.Controls("entryT" & (L + 1).ToString), TextBox).Text = IniB.Sreki_entry_n(L)
            Next
        End If
        visi_drugCB.Checked = IniB.Bvisi_drug
    End Sub
    ''' <summary>
    ''' Writes the controls back into IniB. Val turns text that isn't numeric into 0, so a blank
    ''' paper-size or offset box stores 0.
    ''' </summary>
    Private Sub VD_DATA_YOMI()

        IniB.Spr_name(5) = Trim(printerT.Text)

        IniB.SIx_PaperSize = Val(paperT0.Text)
        IniB.SIy_PaperSize = Val(paperT1.Text)
        IniB.SIx_PrinterOffset = Val(limitT0.Text)
        IniB.SIy_PrinterOffset = Val(limitT1.Text)

        IniB.Spr_font(0) = Trim(fontT0.Text)
        IniB.Spr_font(1) = Trim(fontT1.Text)
        IniB.Spr_font(2) = Trim(fontT2.Text)
        IniB.Spr_font(3) = Trim(fontT3.Text)
        IniB.Spr_font(4) = Trim(fontT4.Text)
        IniB.Spr_font(5) = Trim(fontT5.Text)
        IniB.Spr_font(6) = Trim(fontT6.Text)

        ' Each paper-source combo's displayed text is turned into its stored ID by ComboID.
        IniB.Ipr_PaperSource(0) = ComboID(PaperSourceCO0, PaperSourceCO0.Text)
        IniB.Ipr_PaperSource(1) = ComboID(PaperSourceCO1, PaperSourceCO1.Text)
        IniB.Ipr_PaperSource(2) = ComboID(PaperSourceCO2, PaperSourceCO2.Text)
        IniB.Ipr_PaperSource(3) = ComboID(PaperSourceCO3, PaperSourceCO3.Text)
        IniB.Ipr_PaperSource(4) = ComboID(PaperSourceCO4, PaperSourceCO4.Text)
        IniB.Ipr_PaperSource(5) = ComboID(PaperSourceCO5, PaperSourceCO5.Text)

        IniB.Bpr_auto(0) = autoPrJyouhouCB.Checked
        IniB.Bpr_auto(1) = autoPrNotebookCB.Checked
        IniB.Bpr_auto(2) = autoPrAccountCB.Checked
        IniB.Bpr_auto(3) = autoPrReceiveCB.Checked
        IniB.Spr_co_mozi(0) = ComboValue(RefJyouhouCO, RefJyouhouCO.Text)
        IniB.Spr_co_mozi(1) = ComboValue(RefNotebookCO, RefNotebookCO.Text)

        IniB.Bpr_tai(0) = autoHyouziTaiCB.Checked
        IniB.Bpr_tai(1) = autoPriTaiCB.Checked
        IniB.Bpr_tai(2) = autoOutTaiCB.Checked

        IniB.SHexpect_suu = Val(expectPeriodT.Text)
        IniB.Bmirror = mirrorCB.Checked
        IniB.Smirror_folder = Trim(mirrorT.Text)
        ' Adds a trailing backslash to the mirror folder, so "D:\mirror" becomes "D:\mirror\" and
        ' a value that already ends in "\" is kept as is.
        If VB.Right(IniB.Smirror_folder, 1) <> "\" Then
            IniB.Smirror_folder = IniB.Smirror_folder & "\"
        End If

        IniB.Breki_access = reki_access_passCB.Checked

        If IniB.Sreki_entry_n IsNot Nothing Then
            For L As Integer = 0 To UBound(IniB.Sreki_entry_n)
                DirectCast(entryPA.Controls("entryT" & (L + 1).ToString), TextBox).Text = IniB.Sreki_entry_n(L)
            Next
        End If
        IniB.Bvisi_drug = visi_drugCB.Checked

    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Any value that isn't numeric or falls outside 3 to 30 days after rounding shows the range
    ''' message and resets the box to "7".
    ''' </summary>
    Private Sub expectPeriodT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles expectPeriodT.LostFocus
        If Not IsNumeric(expectPeriodT.Text) Then
            MsgBox("Expect への表示数は、3～30日です。")
            expectPeriodT.Text = "7"
            Exit Sub
        ElseIf IsNumeric(expectPeriodT.Text) Then
            ' Math.Round rounds half to even: "2.5" becomes 2 and is rejected, "2.6" becomes 3 and
            ' passes. A large value, such as "40000", is rejected by the range test.
            If Math.Round(Val(expectPeriodT.Text)) < 3 Or Math.Round(Val(expectPeriodT.Text)) > 30 Then
                MsgBox("Expect への表示数は、3～30日です。")
                expectPeriodT.Text = "7"
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' The reference combo can be used only while its auto-print box is ticked. RefNotebookCO is
    ''' tied to autoPrNotebookCB in the same way below.
    ''' </summary>
    Private Sub autoPrJyouhouCB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles autoPrJyouhouCB.CheckedChanged
        If autoPrJyouhouCB.Checked = True Then
            RefJyouhouCO.Enabled = True
        Else
            RefJyouhouCO.Enabled = False
        End If
    End Sub

    Private Sub autoPrNotebookCB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles autoPrNotebookCB.CheckedChanged
        If autoPrNotebookCB.Checked = True Then
            RefNotebookCO.Enabled = True
        Else
            RefNotebookCO.Enabled = False
        End If
    End Sub

    Private Sub EditeDBpass(ByVal Snew As String, ByVal Sold As String)
        ' IniB has already been updated by the caller, so a change that fails puts the old
        ' password back. Any error is skipped, so the cursor is always restored.
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        ' reki_passB2_Click passes an empty Snew when the database password is being removed.
        If Not dbPassEdite(IniB.SrekiDB_Sien, Snew, Sold) Then IniB.Sreki_db_p = Sold

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the twelve slots in order. A slot with a name gets both box and radio enabled. The
    ''' first empty slot gets an editable box but a disabled radio, so a new name can be typed
    ''' there. Every later empty slot is fully disabled. Example: names in slots 1 and 2 give slots
    ''' 1 and 2 fully enabled, only box 3 editable, and slots 4 to 12 disabled.
    ''' </summary>
    Private Sub EntryEnabled()
        Dim Skongo As Boolean = False
        For L As Integer = 1 To 12
            If Len(DirectCast(entryPA.Controls("entryT" & L.ToString), TextBox).Text) > 0 Then
                DirectCast(entryPA.Controls("entryRB" & L.ToString), RadioButton).Enabled = True
                DirectCast(entryPA.Controls("entryT" & L.ToString), TextBox).Enabled = True
            ElseIf Skongo = False Then
                DirectCast(entryPA.Controls("entryRB" & L.ToString), RadioButton).Enabled = False
                DirectCast(entryPA.Controls("entryT" & L.ToString), TextBox).Enabled = True
                Skongo = True
            Else
                DirectCast(entryPA.Controls("entryRB" & L.ToString), RadioButton).Enabled = False
                DirectCast(entryPA.Controls("entryT" & L.ToString), TextBox).Enabled = False
            End If

            ' Colours an enabled box green when its recorder has a password, yellow when it has
            ' none, and grey when the box is disabled. The UBound test keeps index L - 1 inside
            ' the names array before the password array is read, and AndAlso stops the later tests
            ' once one fails.
            If DirectCast(entryPA.Controls("entryT" & (L).ToString), TextBox).Enabled = True AndAlso IniB.Sreki_entry_n IsNot Nothing AndAlso UBound(IniB.Sreki_entry_n) >= L - 1 AndAlso Len(IniB.Sreki_entry_p(L - 1)) > 0 Then
                DirectCast(entryPA.Controls("entryT" & (L).ToString), TextBox).BackColor = Color.FromArgb(255, 200, 255, 200)
            Else
                If DirectCast(entryPA.Controls("entryT" & (L).ToString), TextBox).Enabled = True Then
                    DirectCast(entryPA.Controls("entryT" & (L).ToString), TextBox).BackColor = Color.FromArgb(255, 255, 255, 200)
                Else
                    DirectCast(entryPA.Controls("entryT" & (L).ToString), TextBox).BackColor = Color.FromArgb(255, 200, 200, 200)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared by all twelve name boxes. The slot number is the text from the seventh character of
    ''' the control name onward, so "entryT12" gives 12 and stored index 11.
    ''' </summary>
    Private Sub entryT1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles entryT1.KeyPress, entryT2.KeyPress, entryT3.KeyPress, entryT4.KeyPress, entryT5.KeyPress, entryT6.KeyPress, entryT7.KeyPress, entryT8.KeyPress, entryT9.KeyPress, entryT10.KeyPress, entryT11.KeyPress, entryT12.KeyPress
        Dim Inum As Integer = Asc(e.KeyChar)
        Dim Itag As Integer = Nothing 'タグ格納変数
        Dim Box_w As TextBox

        Box_w = sender
        Itag = CShort(Mid(Box_w.Name, 7))

        ' KeyPress fires before the key reaches the box, so this holds the text without the
        ' character just typed.
        Sentry = Trim(Box_w.Text)

        If Inum = Keys.Enter Then
            Inum = 0
            ' When the slot lies past the end of the names array, both the names and passwords
            ' arrays are grown together with ReDim Preserve so their indexes stay paired.
            ' EntryEnabled then runs again to open the next empty slot. Example: two stored names
            ' (bound 1) and Enter in entryT3 grow both arrays to bound 2.
            If IniB.Sreki_entry_n Is Nothing OrElse UBound(IniB.Sreki_entry_n) < Itag - 1 Then
                ReDim Preserve IniB.Sreki_entry_n(Itag - 1)
                ReDim Preserve IniB.Sreki_entry_p(Itag - 1)
                IniB.Sreki_entry_n(Itag - 1) = Trim(Box_w.Text)
                EntryEnabled()
            Else
                IniB.Sreki_entry_n(Itag - 1) = Trim(Box_w.Text)
            End If
            Sentry = ""
        End If
    End Sub

    ''' <summary>
    ''' When a stored slot loses focus, the box is reset to the stored name, so typing without Enter
    ''' is discarded after a warning that names the uncommitted text. Slots past the end of the
    ''' array keep what was typed.
    ''' </summary>
    Private Sub entryT1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles entryT1.Leave, entryT2.Leave, entryT3.Leave, entryT4.Leave, entryT5.Leave, entryT6.Leave, entryT7.Leave, entryT8.Leave, entryT9.Leave, entryT10.Leave, entryT11.Leave, entryT12.Leave
        Dim Itag As Integer = Nothing 'タグ格納変数
        Dim Box_w As TextBox

        Box_w = sender
        Itag = CShort(Mid(Box_w.Name, 7))

        If IniB.Sreki_entry_n IsNot Nothing Then
            If UBound(IniB.Sreki_entry_n) < Itag - 1 Then Exit Sub
            If Len(Sentry) > 0 Then MsgBox(Sentry & "様のデータが、記録されておりません。ボックス内で「Enter」キーを押してください。")
            Box_w.Text = IniB.Sreki_entry_n(Itag - 1)
        End If

    End Sub

    ''' <summary>
    ''' Ticking the electronic-record box shows the admin password controls and the recorder panel,
    ''' and unticking hides them.
    ''' </summary>
    Private Sub reki_electronCB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles reki_electronCB.CheckedChanged
        If reki_electronCB.Checked = True Then
            reki_access_passCB.Visible = True
            adminiL.Visible = True
            reki_admini_passT.Visible = True
            entryPA.Visible = True
        Else
            reki_access_passCB.Visible = False
            adminiL.Visible = False
            reki_admini_passT.Visible = False
            entryPA.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles Enter in the admin password box. Iadmini_flug keeps its value between presses: 0 is
    ''' normal entry and 1 waits for a new password after menu choice 3. A match opens a menu of
    ''' five actions. A wrong entry is refused when the stored password is longer than four
    ''' characters. When no admin password is stored, one can be created.
    ''' </summary>
    Private Sub reki_admini_passT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles reki_admini_passT.KeyPress
        Dim Inum As Integer = Asc(e.KeyChar)
        Dim Itag As Integer = 0
        Dim Iflug As Integer = 0
        Dim SChoice As String = "1・・・データベースパスワードの閲覧" & vbCrLf & _
                                "2・・・記録者パスワードの閲覧" & vbCrLf & _
                                "3・・・管理者パスワードの変更" & vbCrLf & _
                                "4・・・管理者パスワードの削除" & vbCrLf & _
                                "5・・・薬歴へのアクセス権の変更"
        Dim SEntryList As String = ""

        If Inum = Keys.Enter Then
            Inum = 0
            If Iadmini_flug = 0 AndAlso IniB.Sreki_admini_p = reki_admini_passT.Text Then
                ' Val of the InputBox reply picks the action. Cancel or text that isn't a number
                ' gives 0, which matches no case, so nothing happens.
                Iflug = Val(InputBox(SChoice))
                Select Case Iflug
                    Case Is = 1
                        MsgBox("データベースパスワード・・・" & IniB.Sreki_db_p)
                    Case Is = 2
                        If IniB.Sreki_entry_n IsNot Nothing Then
                            For Itag = 0 To UBound(IniB.Sreki_entry_n)
                                SEntryList = SEntryList & IniB.Sreki_entry_n(Itag) & "・・・" & IniB.Sreki_entry_p(Itag) & vbCrLf
                            Next
                            MsgBox("記録者、登録パスワード" & vbCrLf & SEntryList)
                        End If
                    Case Is = 3
                        Iadmini_flug = 1
                    Case Is = 4
                        If MsgBox("管理者パスワードを削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            IniB.Sreki_admini_p = ""
                        End If
                    Case Is = 5
                        reki_access_passCB.Enabled = True
                        reki_access_passCB.Focus()
                End Select
                reki_admini_passT.Text = ""
            ElseIf Iadmini_flug = 0 AndAlso Len(IniB.Sreki_admini_p) > 4 AndAlso IniB.Sreki_admini_p <> reki_admini_passT.Text Then
                MsgBox("管理者パスワードが異なります。")
                reki_admini_passT.Text = ""
            ElseIf Iadmini_flug = 0 AndAlso Len(IniB.Sreki_admini_p) = 0 Then
                ' The length must be 5 to 15 characters, so "abcd" is refused and "abcde" is
                ' accepted.
                If Len(reki_admini_passT.Text) > 4 And Len(reki_admini_passT.Text) < 16 Then
                    If MsgBox("管理者パスワードを設定しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        IniB.Sreki_admini_p = reki_admini_passT.Text
                    End If
                Else
                    MsgBox("管理者パスワードは、5桁以上、15桁以下の半角英数字にしてください。")
                End If
                reki_admini_passT.Text = ""
            ElseIf Iadmini_flug = 1 AndAlso Len(IniB.Sreki_admini_p) > 4 Then
                If IniB.Sreki_admini_p <> reki_admini_passT.Text Then
                    If Len(reki_admini_passT.Text) > 4 And Len(reki_admini_passT.Text) < 16 Then
                        If MsgBox("管理者パスワードを変更しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            IniB.Sreki_admini_p = reki_admini_passT.Text
                        End If
                    Else
                        MsgBox("管理者パスワードは、5桁以上、15桁以下の半角英数字にしてください。")
                    End If
                End If
                reki_admini_passT.Text = ""
                Iadmini_flug = 0

            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting the database target stores 100 in Ipass_flug, a value outside the recorder indexes
    ''' 0 to 11. Because RekiButtonEnabled(1) runs first, every selection starts with the buttons
    ''' hidden and reki_passT disabled. The box is then enabled only when a password longer than
    ''' four characters exists. Otherwise the set button is shown.
    ''' </summary>
    Private Sub reki_dbRB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles reki_dbRB.CheckedChanged
        RekiButtonEnabled(1)
        If reki_dbRB.Checked = True Then
            Ipass_flug = 100
            If Len(IniB.Sreki_db_p) > 4 Then
                reki_memoL.Text = "データベースパスワードの、変更又は、削除" & vbCrLf & _
                                "左のボックスに、データベースパスワードを入力して「Enter」キーを押してください。"
                reki_passT.Enabled = True
                reki_passT.Focus()
            Else
                RekiButtonEnabled(2)
                reki_memoL.Text = "データベースパスワードの、設定" & vbCrLf & _
                                "左のボタンをクリックし、左のボックスに、記録者パスワードを入力して「Enter」キーを押してください。"
            End If
        End If
    End Sub

    ''' <summary>
    ''' The slot number is the text from the eighth character of the control name onward, so
    ''' "entryRB7" gives recorder index 6, which is stored in Ipass_flug.
    ''' </summary>
    Private Sub entryRB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles entryRB1.CheckedChanged, entryRB2.CheckedChanged, entryRB3.CheckedChanged, entryRB4.CheckedChanged, entryRB5.CheckedChanged, entryRB6.CheckedChanged, entryRB7.CheckedChanged, entryRB8.CheckedChanged, entryRB9.CheckedChanged, entryRB10.CheckedChanged, entryRB11.CheckedChanged, entryRB12.CheckedChanged
        Dim Itag As Integer = Nothing 'タグ格納変数
        Dim Box_w As RadioButton

        Box_w = sender
        Itag = CShort(Mid(Box_w.Name, 8))

        ' Slots without a stored name are ignored. The handler also runs when a radio becomes
        ' unchecked, so the reset below happens then too, before the Checked test.
        If IniB.Sreki_entry_n Is Nothing OrElse UBound(IniB.Sreki_entry_n) < Itag - 1 Then Exit Sub
        RekiButtonEnabled(1)
        If Box_w.Checked = True Then
            Ipass_flug = Itag - 1
            ' A password longer than four characters leads to the change or delete path, where the
            ' current password is typed first. A shorter or missing one offers only the set
            ' button.
            If Len(IniB.Sreki_entry_p(Itag - 1)) > 4 Then
                reki_memoL.Text = IniB.Sreki_entry_n(Itag - 1) & "様のパスワードの、変更又は、削除" & vbCrLf & _
                                "左のボックスに記録者パスワードを入力して「Enter」キーを押してください。"
                reki_passT.Enabled = True
                reki_passT.Focus()
            Else
                RekiButtonEnabled(2)
                reki_memoL.Text = IniB.Sreki_entry_n(Itag - 1) & "様のパスワードの、設定" & vbCrLf & _
                                "左のボタンをクリックし、左のボックスに、記録者パスワードを入力して「Enter」キーを押してください。"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecks every password target and resets the buttons. Unchecking each radio also runs its
    ''' own CheckedChanged handler.
    ''' </summary>
    Private Sub RekiRBClear()
        reki_dbRB.Checked = False
        For L As Integer = 1 To 12
            DirectCast(entryPA.Controls("entryRB" & L.ToString), RadioButton).Checked = False
        Next
        RekiButtonEnabled(1)
    End Sub

    ''' <summary>
    ''' Mode 1 hides both buttons, mode 2 shows only the set button, and mode 3 shows the change and
    ''' delete buttons. Any other value leaves the buttons as they are. Every mode disables
    ''' reki_passT, so callers that want typing enable it afterwards.
    ''' </summary>
    Private Sub RekiButtonEnabled(ByVal Iflug As Integer)
        Select Case Iflug
            Case Is = 1
                reki_passB1.Visible = False
                reki_passB2.Visible = False
                reki_passB1.Text = ""
                reki_passB2.Text = ""
            Case Is = 2
                reki_passB1.Visible = True
                reki_passB2.Visible = False
                reki_passB1.Text = "パスワードの設定"
                reki_passB2.Text = ""
            Case Is = 3
                reki_passB1.Visible = True
                reki_passB2.Visible = True
                reki_passB1.Text = "パスワードの変更"
                reki_passB2.Text = "パスワードの削除"
        End Select
        reki_passT.Enabled = False
    End Sub

    ''' <summary>
    ''' Stores 2 (change) in Ientry_flug when the target already has a password longer than four
    ''' characters, and 1 (set) otherwise. The target is the database when Ipass_flug is 100 and
    ''' that recorder otherwise. Then it opens reki_passT for input.
    ''' </summary>
    Private Sub reki_passB1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reki_passB1.Click
        If Ipass_flug = 100 Then
            If Len(IniB.Sreki_db_p) > 4 Then
                Ientry_flug = 2
                reki_memoL.Text = "データベースパスワードの変更" & vbCrLf & _
                                "左のボックスに、データベースパスワードを入力して「Enter」キーを押してください。"
            Else
                Ientry_flug = 1
                reki_memoL.Text = "データベースパスワードの設定" & vbCrLf & _
                                "左のボックスに、データベースパスワードを入力して「Enter」キーを押してください。"
            End If
        Else
            If Len(IniB.Sreki_entry_p(Ipass_flug)) > 4 Then
                Ientry_flug = 2
                reki_memoL.Text = IniB.Sreki_entry_n(Ipass_flug) & "様のパスワードの、変更" & vbCrLf & _
                                "左のボックスに、記録者パスワードを入力して「Enter」キーを押してください。"
            Else
                Ientry_flug = 1
                reki_memoL.Text = IniB.Sreki_entry_n(Ipass_flug) & "様のパスワードの、設定" & vbCrLf & _
                                "左のボックスに、記録者パスワードを入力して「Enter」キーを押してください。"
            End If
        End If
        reki_passT.Enabled = True
        reki_passT.Focus()

    End Sub

    ''' <summary>
    ''' Deletes the selected password after a Yes. For the database, the old value is kept so that
    ''' EditeDBpass can change the database back and restore it in IniB if the change fails. A
    ''' recorder password is only cleared in IniB.
    ''' </summary>
    Private Sub reki_passB2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reki_passB2.Click
        Dim Sold As String = Nothing

        If Ipass_flug = 100 Then
            If MsgBox("データベースパスワードを削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Sold = IniB.Sreki_db_p
                IniB.Sreki_db_p = ""
                EditeDBpass(IniB.Sreki_db_p, Sold)
            End If
            RekiButtonEnabled(1)
            reki_dbRB.Checked = False
        Else
            If MsgBox(IniB.Sreki_entry_n(Ipass_flug) & "様のパスワードを削除しますか?", _
                        MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                IniB.Sreki_entry_p(Ipass_flug) = ""
            End If
            RekiButtonEnabled(1)
            ' Ipass_flug is a zero-based index, so recorder index 2 unchecks entryRB3.
            DirectCast(entryPA.Controls("entryRB" & (Ipass_flug + 1).ToString), RadioButton).Checked = False
        End If
    End Sub

End Class
