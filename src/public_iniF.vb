' Edits public.dat under mainB.SinfoDir\TaData, a comma-separated file with one 17-column record
' per line, keyed by an area code in column 1 and a number in column 2. Choosing an area lists
' that area's records in pubLI, and selecting an entry loads its columns into SpubRead, which
' PubHyouzi shows on screen. Add, update and delete set Imode and the pending flag I_i_continue.
' OK then gathers the screen into SpubWrite through PubYomikomi, rebuilds the whole file as a
' string with the change applied, rewrites it and relists. EnebledC switches the buttons between
' the browsing and editing states.
Option Strict On

Public Class public_iniF

#Region "初期設定"

	'変数の宣言
	Dim SpubRead(16) As String
	''' <summary>
	''' Like SpubRead above, this has 17 slots, where slot i is column i+1 of a line. SpubRead holds
	''' the record last loaded from the file and SpubWrite the one gathered from the screen for okB.
	''' </summary>
	Dim SpubWrite(16) As String
	''' <summary>
	''' Operation okB carries out: 0 update, 1 add, 2 delete.
	''' </summary>
	Dim Imode As Integer
	''' <summary>
	''' Nonzero while an operation is pending. It makes pubLI ignore selections, makes Enter move
	''' between boxes and lets okB proceed; ClearData resets it to 0.
	''' </summary>
	Dim I_i_continue As Integer



	'地域設定
	Private Sub AreaSet()
		' The first entry is fixed and ReseB.Stodoufuken entries 1 to 47 follow; only the first
		' two characters of the chosen text are used as the area code.
		Dim Iindex As Integer

		With areaCO
			.Items.Clear()
			.Text = ""
			.Items.Add("00-国")
			For Iindex = 1 To 47
				.Items.Add(ReseB.Stodoufuken(Iindex))
			Next
		End With

	End Sub

	'クリア
	Private Sub ClearText(ByVal SHflug As Integer)
		' SHflug 0 also empties the record list; any other value keeps it, which add and cancel
		' rely on.
		If SHflug = 0 Then
			pubLI.Items.Clear()
		End If
		bangouT.Text = ""
		orderT.Text = ""
		short_nameT.Text = ""
		nameT.Text = ""
		age_lowT.Text = ""
		age_upT.Text = ""
		tensuuT.Text = ""
		futanT.Text = ""
		checkCH.Checked = False

		Dim Iindex As Integer

		' Buttons are looked up by group prefix plus index, so each group needs buttons numbered
		' from 0 up to its loop bound. A missing name casts to Nothing and the Checked assignment
		' fails.
		For Iindex = 0 To 1
			CType(heiyouGB.Controls.Item("heiyouRB" & Iindex.ToString), RadioButton).Checked = False
			CType(sisyaGB.Controls.Item("sisyaRB" & Iindex.ToString), RadioButton).Checked = False
		Next
		For Iindex = 0 To 2
			CType(kubunGB.Controls.Item("kubunRB" & Iindex.ToString), RadioButton).Checked = False
			CType(futanGB.Controls.Item("futanRB" & Iindex.ToString), RadioButton).Checked = False
		Next
		For Iindex = 0 To 3
			CType(seikyuGB.Controls.Item("seikyuRB" & Iindex.ToString), RadioButton).Checked = False
			CType(positionGB.Controls.Item("positionRB" & Iindex.ToString), RadioButton).Checked = False
		Next
		For Iindex = 0 To 4
			CType(hyouziGB.Controls.Item("hyouziRB" & Iindex.ToString), RadioButton).Checked = False
		Next
	End Sub

	'データクリア
	Private Sub ClearData()
		Dim Iindex As Integer

		For Iindex = 0 To 16
			SpubRead(Iindex) = ""
			SpubWrite(Iindex) = ""
		Next
		' Resetting I_i_continue ends the pending state, so pubLI selections load records again.
		I_i_continue = 0

	End Sub

	'編集画面へデータを表示する
	Private Sub PubHyouzi()
		' A failure such as CBool on an empty slot, or a stored value with no matching button,
		' skips only that line and the rest still display.
		On Error Resume Next

		bangouT.Text = SpubRead(1)
		orderT.Text = SpubRead(14)
		short_nameT.Text = SpubRead(3)
		nameT.Text = SpubRead(2)
		age_lowT.Text = SpubRead(6)
		age_upT.Text = SpubRead(7)
		tensuuT.Text = SpubRead(8)
		futanT.Text = SpubRead(13)
		checkCH.Checked = CBool(SpubRead(15))
		' Position, seikyu and hyouzi hold the button's own index, while kubun, heiyou, sisya and
		' futan are stored 1-based, so a stored 2 in slot 5 checks kubunRB1.
		CType(positionGB.Controls.Item("positionRB" & SpubRead(16)), RadioButton).Checked = True

		If SpubRead(5) <> "" Then CType(kubunGB.Controls.Item("kubunRB" & (Val(SpubRead(5)) - 1).ToString), RadioButton).Checked = True
		If SpubRead(4) <> "" Then CType(heiyouGB.Controls.Item("heiyouRB" & (Val(SpubRead(4)) - 1).ToString), RadioButton).Checked = True
		If SpubRead(9) <> "" Then CType(seikyuGB.Controls.Item("seikyuRB" & SpubRead(9)), RadioButton).Checked = True
		If SpubRead(10) <> "" Then CType(sisyaGB.Controls.Item("sisyaRB" & (Val(SpubRead(10)) - 1).ToString), RadioButton).Checked = True
		If SpubRead(12) <> "" Then CType(futanGB.Controls.Item("futanRB" & (Val(SpubRead(12)) - 1).ToString), RadioButton).Checked = True
		If SpubRead(11) <> "" Then CType(hyouziGB.Controls.Item("hyouziRB" & SpubRead(11)), RadioButton).Checked = True

	End Sub

	'編集画面からデータを読み込む
	Private Sub PubYomikomi()

		' For example, the first combo entry gives 00, which becomes column 1 of the written line.
		SpubWrite(0) = Microsoft.VisualBasic.Left(areaCO.Text, 2)

		SpubWrite(1) = Trim(bangouT.Text)
		SpubWrite(14) = Trim(orderT.Text)
		SpubWrite(3) = Trim(short_nameT.Text)
		SpubWrite(2) = Trim(nameT.Text)
		SpubWrite(6) = Trim(age_lowT.Text)
		SpubWrite(7) = Trim(age_upT.Text)
		SpubWrite(8) = Trim(tensuuT.Text)
		SpubWrite(13) = Trim(futanT.Text)
		' Stored as the Boolean's text, which PubHyouzi turns back with CBool.
		SpubWrite(15) = CStr(checkCH.Checked)

		Dim Iindex As Integer
		' Each loop takes the first checked button, mirroring PubHyouzi: kubunRB1 gives "2" in
		' slot 5, but positionRB1 gives "1" in slot 16. With nothing checked in a group, the slot
		' keeps its previous value, which is empty after ClearData, so okB rejects the input.
		For Iindex = 0 To 3
			If CType(positionGB.Controls.Item("positionRB" & Iindex.ToString), RadioButton).Checked = True Then
				SpubWrite(16) = CStr(Iindex)
				Exit For
			End If
		Next

		For Iindex = 0 To 2
			If CType(kubunGB.Controls.Item("kubunRB" & Iindex.ToString), RadioButton).Checked = True Then
				SpubWrite(5) = CStr(Iindex + 1)
				Exit For
			End If
		Next

		For Iindex = 0 To 1
			If CType(heiyouGB.Controls.Item("heiyouRB" & Iindex.ToString), RadioButton).Checked = True Then
				SpubWrite(4) = CStr(Iindex + 1)
				Exit For
			End If
		Next

		For Iindex = 0 To 3
			If CType(seikyuGB.Controls.Item("seikyuRB" & Iindex.ToString), RadioButton).Checked = True Then
				SpubWrite(9) = CStr(Iindex)
				Exit For
			End If
		Next

		For Iindex = 0 To 1
			If CType(sisyaGB.Controls.Item("sisyaRB" & Iindex.ToString), RadioButton).Checked = True Then
				SpubWrite(10) = CStr(Iindex + 1)
				Exit For
			End If
		Next

		For Iindex = 0 To 2
			If CType(futanGB.Controls.Item("futanRB" & Iindex.ToString), RadioButton).Checked = True Then
				SpubWrite(12) = CStr(Iindex + 1)
				Exit For
			End If
		Next

		For Iindex = 0 To 4
			If CType(hyouziGB.Controls.Item("hyouziRB" & Iindex.ToString), RadioButton).Checked = True Then
				SpubWrite(11) = CStr(Iindex)
				Exit For
			End If
		Next
	End Sub

	'データの読み込み
	Private Function ReadData(ByVal Iflug As Integer) As Boolean
		' Any runtime error jumps to L0, which closes the file if it was opened and returns False.
		On Error GoTo L0

		Dim Ifile As Integer
		Dim Iindex As Integer
		Dim StrRead As String
		Dim Listtext As String

		' Iflug 1 rebuilds pubLI from the chosen area's lines, and Iflug 2 loads the selected
		' record into SpubRead. A missing file gives a message and False.
		If Dir(mainB.SinfoDir & "\TaData\public.dat", FileAttribute.Normal) <> "" Then
			If Iflug = 1 Then pubLI.Items.Clear()
			Ifile = FreeFile()
			FileOpen(Ifile, mainB.SinfoDir & "\TaData\public.dat", OpenMode.Input)
			Do While Not EOF(Ifile)
				StrRead = LineInput(Ifile)
				' Lines without a comma are skipped, such as the trailing empty line okB leaves.
				If InStr(StrRead, ",") > 0 Then
					Select Case Iflug
						Case 1
							If UseFle.SeekStrLeft(StrRead, ",", 1) = Microsoft.VisualBasic.Left(areaCO.Text, 2) Then
								' The list text joins columns 2, 4 and 15 with an underscore and
								' two spaces; mode 2 matches column 2 against the text's first
								' underscore field.
								Listtext = UseFle.SeekStrLeft(StrRead, ",", 2) & "_  " & UseFle.SeekStrLeft(StrRead, ",", 4) & "_  " & UseFle.SeekStrLeft(StrRead, ",", 15)
								pubLI.Items.Add(Listtext)
							End If
						Case 2
							' The SelectedIndex check turns this into a no-op after the list is
							' cleared. Every matching line overwrites SpubRead, so the last one
							' wins.
							If UseFle.SeekStrLeft(StrRead, ",", 1) = Microsoft.VisualBasic.Left(areaCO.Text, 2) AndAlso pubLI.SelectedIndex >= 0 AndAlso UseFle.SeekStrLeft(StrRead, ",", 2) = UseFle.SeekStrLeft(CType(pubLI.Items.Item(pubLI.SelectedIndex), String), "_", 1) Then
								For Iindex = 0 To 16
									If Iindex = 16 Then
										' The final slot is taken with SeekStrRight instead of
										' SeekStrLeft.
										SpubRead(Iindex) = UseFle.SeekStrRight(StrRead, ",", 16)
									Else
										SpubRead(Iindex) = UseFle.SeekStrLeft(StrRead, ",", Iindex + 1)
									End If
								Next
							End If
					End Select
				End If
			Loop
			FileClose(Ifile)
			Return True
		Else
			MsgBox("公費ファイル、public.dat　が見つかりません。")
			Return False
		End If
L0:
		If Ifile <> 0 Then FileClose(Ifile)
		Return False
	End Function

	''' <summary>
	''' States: 0 is browsing, with add, update and delete on; 1 is editing, with only OK and
	''' cancel; 2 enables only update. State 3 disables everything, as after cancel, until an area
	''' or list selection calls state 0.
	''' </summary>
	Private Sub EnebledC(ByVal Ino As Integer)
		Select Case Ino
			Case 0
				addB.Enabled = True
				updateB.Enabled = True
				deleteB.Enabled = True
				okB.Enabled = False
				cancelB.Enabled = False

			Case 1
				addB.Enabled = False
				updateB.Enabled = False
				deleteB.Enabled = False
				okB.Enabled = True
				cancelB.Enabled = True

			Case 2
				addB.Enabled = False
				updateB.Enabled = True
				deleteB.Enabled = False
				okB.Enabled = False
				cancelB.Enabled = False

			Case 3
				addB.Enabled = False
				updateB.Enabled = False
				deleteB.Enabled = False
				okB.Enabled = False
				cancelB.Enabled = False

		End Select
	End Sub


#End Region

	Private Sub public_iniF_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
		GuideB7.GuideIndicateGu("TyMaPu1", 1)
	End Sub


	''' <summary>
	''' On closing, the master is reread through ReseB.ReadLocalMasterRese and any failure is
	''' reported before GuideB7 is updated.
	''' </summary>
	Private Sub public_iniF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		'地域マスタの読込
		If Not ReseB.ReadLocalMasterRese Then
			MsgBox("公費マスタの読み込みに失敗しました。")
		End If
		GuideB7.FormEnabledGuide("public_iniF", True)
		GuideB7.GuideRelationBackGu("Useful", "TyouzaisienMaintenance", "")
	End Sub


	Private Sub public_iniF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' If a mutex named after Application.ProductName can't be taken at once, another holder
		' exists, so the user is told and exit is requested. The handle is closed right after the
		' check either way.
		Dim myMutex As New System.Threading.Mutex(False, Application.ProductName)
		If Not myMutex.WaitOne(0, False) Then
			MsgBox("二重起動はできません。")
			GuideB7.FormZolder()
			Application.Exit()
		End If
		myMutex.Close()
		'フォームのセンタリング
		Usefle.Frm_Center(Me)

		'クリア
		ClearText(0)
		'データのクリア
		ClearData()

		'地域
		AreaSet()

		' Start in browsing state; the list stays empty until an area is chosen.
		EnebledC(0)

		GuideB7.FormEnabledGuide("public_iniF", False)

	End Sub

	Private Sub addB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles addB.Click
		' The area combo is locked so the new record gets the listed area. The text fields are
		' cleared while the list is kept.
		Imode = 1
		Me.Text = "追 加"
		EnebledC(1)
		I_i_continue = 1
		areaCO.Enabled = False
		ClearText(1)
		If bangouT.Enabled Then bangouT.Focus()
	End Sub

	Private Sub areaCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles areaCO.SelectionChangeCommitted
		' ReadData filters on the first two characters of areaCO.Text, so Text is set from the
		' committed item first.
		areaCO.Text = CType(areaCO.Items(areaCO.SelectedIndex), String)
		ClearText(0)
		If Not ReadData(1) Then
			MsgBox("読み込みに失敗しました。")
		End If
		EnebledC(0)
	End Sub

	Private Sub cancelB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cancelB.Click
		Imode = 0
		Me.Text = "公費マスタ編集"
		EnebledC(3)
		areaCO.Enabled = True
		ClearText(1)
		ClearData()
	End Sub


	Private Sub deleteB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles deleteB.Click
		' A non-empty slot 2 shows that a record was loaded from the list. Its fields stay shown,
		' and okB drops the line with that key.
		If Len(SpubRead(2)) < 1 Then
			MsgBox("リストから選択して下さい。")
			Exit Sub
		End If
		Imode = 2
		Me.Text = "削 除"
		EnebledC(1)
		I_i_continue = 1
	End Sub


	Private Sub bangouT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles bangouT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		' Enter (13) is swallowed by changing it to Chr(0) and marking it handled, and while
		' editing it moves focus to the next box. The same pattern chains through to futanT.
		If KeyAscii = 13 Then
			KeyAscii = 0
			If I_i_continue <> 0 Then
				If orderT.Enabled Then
					orderT.Focus()
				End If
			End If

		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub


	Private Sub orderT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles orderT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If I_i_continue <> 0 Then
				If short_nameT.Enabled Then
					short_nameT.Focus()
				End If
			End If

		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If

	End Sub


	Private Sub short_nameT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles short_nameT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If I_i_continue <> 0 Then
				If nameT.Enabled Then
					nameT.Focus()
				End If
			End If

		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub nameT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nameT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If I_i_continue <> 0 Then
				If age_lowT.Enabled Then
					age_lowT.Focus()
				End If
			End If

		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub age_lowT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles age_lowT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If I_i_continue <> 0 Then
				If age_upT.Enabled Then
					age_upT.Focus()
				End If
			End If

		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub age_upT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles age_upT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If I_i_continue <> 0 Then
				If tensuuT.Enabled Then
					tensuuT.Focus()
				End If
			End If

		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub tensuuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tensuuT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If I_i_continue <> 0 Then
				If futanT.Enabled Then
					futanT.Focus()
				End If
			End If

		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub futanT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles futanT.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' futanT is last in the chain, so Enter here is only swallowed.
			If I_i_continue <> 0 Then
			End If
		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub pubLI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pubLI.SelectedIndexChanged
		' While an operation is pending, a selection change must not replace the loaded record.
		If I_i_continue > 0 Then Exit Sub
		ClearText(1)
		ClearData()

		If Not ReadData(2) Then
			MsgBox("読み込みに失敗しました。")
		End If
		EnebledC(0)

		PubHyouzi()
	End Sub

	Private Sub okB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles okB.Click
		Dim Ifile As Integer
		Dim Iindex As Integer
		Dim StrRead As String
		Dim Iwriteflug As Boolean
		Dim stlindex(1) As String
		Dim searchflug As Boolean
		Dim stleran As String = ""

		On Error GoTo L0

		' Does nothing unless add, update or delete set I_i_continue.
		If I_i_continue < 1 Then Exit Sub

		PubYomikomi()
		'データ入力チェック
		For Iindex = 0 To 16
			' All 17 slots must be non-empty and comma-free, since a comma would shift the columns
			' of the written line.
			If Len(SpubWrite(Iindex)) < 1 Then
				MsgBox("入力不足箇所があります。")
				Exit Sub
			End If
			If InStr(SpubWrite(Iindex), ",") > 0 Then
				MsgBox("カンマ(,)は入力できません。")
				Exit Sub
			End If
		Next

		'データ読込み
		Ifile = FreeFile()
		' The whole file is copied into stleran with the change applied, and nothing is written
		' until the scan ends without a duplicate.
		FileOpen(Ifile, mainB.SinfoDir & "\TaData\public.dat", OpenMode.Input)
		Do While Not EOF(Ifile)
			StrRead = LineInput(Ifile)
			If InStr(StrRead, ",") > 0 Then
				Select Case Imode
					Case 0 '修正の時
						' The line keyed by the loaded area and number is replaced by the joined
						' SpubWrite slots. Any other line with the new key aborts, leaving the
						' file as it was.
						If UseFle.SeekStrLeft(StrRead, ",", 1) = SpubRead(0) And UseFle.SeekStrLeft(StrRead, ",", 2) = SpubRead(1) Then
							stlindex(0) = ""
							For Iindex = 0 To 16
								If Iindex = 16 Then
									stlindex(0) = stlindex(0) & SpubWrite(Iindex)
								Else
									stlindex(0) = stlindex(0) & SpubWrite(Iindex) & ","
								End If
							Next
							stleran = stleran & stlindex(0) & vbNewLine
							Iwriteflug = True
						ElseIf UseFle.SeekStrLeft(StrRead, ",", 1) = SpubWrite(0) And UseFle.SeekStrLeft(StrRead, ",", 2) = SpubWrite(1) Then
							MsgBox("同じ法別番号が存在します。")
							FileClose(Ifile)
							Exit Sub
						End If
					Case 1 '追加の時
						' The new area plus number, or area plus priority number (column 15), must
						' not already exist.
						If UseFle.SeekStrLeft(StrRead, ",", 1) = SpubWrite(0) And UseFle.SeekStrLeft(StrRead, ",", 2) = SpubWrite(1) Then
							MsgBox("同じ法別番号が存在します。")
							FileClose(Ifile)
							Exit Sub
						ElseIf UseFle.SeekStrLeft(StrRead, ",", 1) = SpubWrite(0) And UseFle.SeekStrLeft(StrRead, ",", 15) = SpubWrite(14) Then
							MsgBox("同じ優先順位Noが存在します。")
							FileClose(Ifile)
							Exit Sub
						End If

						' stlindex holds the previous line's area and number, which are empty
						' before the first line and compare lower than any code. The new line goes
						' before the current line in three cases: ahead of its area's first line
						' when that number is higher, after its area's last line when a higher
						' area follows, or between two numbers. E.g. previous 01,10, current 01,30
						' and new 01,20 match the third case. searchflug allows only one
						' insertion.
						If ((UseFle.SeekStrLeft(StrRead, ",", 1) = SpubWrite(0) And stlindex(0) < SpubWrite(0) And UseFle.SeekStrLeft(StrRead, ",", 2) > SpubWrite(1)) Or (UseFle.SeekStrLeft(StrRead, ",", 1) > SpubWrite(0) And stlindex(0) = SpubWrite(0) And stlindex(1) < SpubWrite(1)) Or (UseFle.SeekStrLeft(StrRead, ",", 1) = SpubWrite(0) And stlindex(0) = SpubWrite(0) And stlindex(1) < SpubWrite(1) And UseFle.SeekStrLeft(StrRead, ",", 2) > SpubWrite(1))) And searchflug = False Then '追加データ書込み
							stlindex(0) = ""
							For Iindex = 0 To 16
								If Iindex = 16 Then
									stlindex(0) = stlindex(0) & SpubWrite(Iindex)
								Else
									stlindex(0) = stlindex(0) & SpubWrite(Iindex) & ","
								End If
							Next
							stleran = stleran & stlindex(0) & vbNewLine
							searchflug = True
						End If
					Case 2
						' The loaded record's line is flagged so it is not copied.
						If UseFle.SeekStrLeft(StrRead, ",", 1) = SpubRead(0) And UseFle.SeekStrLeft(StrRead, ",", 2) = SpubRead(1) Then
							Iwriteflug = True
						End If
				End Select
				'データ書込み　更新以外
				If Not Iwriteflug Then
					' Every comma-bearing line that is not replaced or deleted is copied after any
					' inserted line, and other lines are dropped.
					stleran = stleran & StrRead & vbNewLine

				End If
				Iwriteflug = False

				' Keeps this line's key for the next line's insertion test.
				stlindex(0) = UseFle.SeekStrLeft(StrRead, ",", 1)
				stlindex(1) = UseFle.SeekStrLeft(StrRead, ",", 2)
			End If
		Loop
		FileClose(Ifile)

		'追加位置が見つからなかった時は末尾に書込み
		If Imode = 1 And searchflug = False Then
			' No position matched, e.g. the area has no records yet or the number exceeds all in
			' the file's last area, so the record is appended.
			stlindex(0) = ""
			For Iindex = 0 To 16
				If Iindex = 16 Then
					stlindex(0) = stlindex(0) & SpubWrite(Iindex)
				Else
					stlindex(0) = stlindex(0) & SpubWrite(Iindex) & ","
				End If
			Next
			stleran = stleran & stlindex(0) & vbNewLine
		End If

		Kill(mainB.SinfoDir & "\TaData\public.dat")

		'書込みファイルを開く
		Ifile = FreeFile()
		' PrintLine ends stleran with another line break, so the file ends with an empty line that
		' ReadData skips.
		FileOpen(Ifile, mainB.SinfoDir & "\TaData\public.dat", OpenMode.Output)
		'同じデータを書き込み
		PrintLine(Ifile, stleran)
		FileClose(Ifile)

		areaCO.Enabled = True
		' ClearData clears I_i_continue, so the relist and later selections work in browsing mode.
		ClearData()

		If Not ReadData(1) Then
			MsgBox("読み込みに失敗しました。")
		End If
		EnebledC(0)
		Exit Sub

L0:
		' Error numbers 58 and 75 resume at the next statement. Any other error shows its number
		' and message and closes the file, and the operation stays pending.
		If Err.Number = 58 Or Err.Number = 75 Then
			Resume Next
		Else
			MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
			FileClose(Ifile)
		End If
	End Sub

	Private Sub syuryouB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles syuryouB.Click
		If Me IsNot Nothing Then
			Me.Close()
		End If
	End Sub

	Private Sub updateB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles updateB.Click
		' As with delete, a loaded record is required. okB replaces the line keyed by the loaded
		' area and number with the edited fields.
		If Len(SpubRead(2)) < 1 Then
			MsgBox("リストから選択して下さい。")
			Exit Sub
		End If
		Imode = 0
		Me.Text = "修 正"
		EnebledC(1)
		I_i_continue = 1
	End Sub
End Class
