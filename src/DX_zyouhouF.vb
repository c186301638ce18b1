' Shows a helper form with two panels: one offers ready-made phrase lists whose picked items are
' inserted into the main form's text, and one shows usage, caution and interaction notes for a set
' of drugs read from the DrugDatas table. The callers fill the drug panel through ZYOUHOU_HYOUZI
' or ZYOUHOU_HYOUZI_SA, passing an open connection. Text selected with the mouse in any of the
' three note boxes is stored in the shared Sreki_zyouhou, and that value is cleared when the form
' closes.
Option Strict Off
Option Explicit On

Imports System.Threading

Friend Class DX_zyouhouF

	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The button's caption always names the panel it will switch to, so the caption and the window
	''' title are swapped together with the panel brought to the front.
	''' </summary>
	Private Sub changeC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles changeC.Click

		If changeC.Text = "薬剤情報" Then

			changeC.Text = "文書作成"
			Me.Text = "入力補助[薬剤情報]"
			yakuzyouPA.BringToFront()
		Else

			changeC.Text = "薬剤情報"
			Me.Text = "入力補助[文書作成]"
			documentPA.BringToFront()

		End If

	End Sub

	''' <summary>
	''' All nine phrase lists share this handler; the chosen item's text is handed to
	''' Usefle.TextEdit along with the main form's stored text start and selection values.
	''' </summary>
	Private Sub editLI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles editLI0.SelectedIndexChanged, editLI1.SelectedIndexChanged, editLI2.SelectedIndexChanged, editLI3.SelectedIndexChanged, editLI4.SelectedIndexChanged, editLI5.SelectedIndexChanged, editLI6.SelectedIndexChanged, editLI7.SelectedIndexChanged, editLI8.SelectedIndexChanged

		Dim editLIs As ListBox = sender
		'メインフォーム内の編集項目として扱う場合
		Usefle.TextEdit(mainB.OBtext, editLIs.Text, mainB.ItextStart, mainB.ItextSel, "", "")


	End Sub

	Private Sub endC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles endC.Click

		If Me IsNot Nothing Then
			Me.Close()
		End If

	End Sub

	''' <summary>
	''' Runs in order: the single-instance check, pinning the form at the top-left and topmost,
	''' filling the phrase lists, then styling every control.
	''' </summary>
	Private Sub DX_zyouhou7_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Dim win_hnd As Integer
		Dim ELcnt As Control
		Dim ControlN() As Control

		'二重起動を許可の場合はコメントする
		Dim mutex As New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)
		' WaitOne with zero timeout does not block; False means another holder already owns the
		' mutex named after the product.
		If mutex.WaitOne(0, False) = False Then
			MsgBox("二重起動はできません。")
			GuideB7.FormZolder()
			Application.Exit()
		End If
		mutex.Close()

		With Me
			.Left = 0
			.Top = 0
		End With

		win_hnd = Me.Handle.ToInt32
		'Overlaped	フォーカスを持たず他のウィンドウの後ろにくる
		'Takefocus	フォーカスを持ち最前面にくる
		'Sita(BOTTOM)	フォーカスを持たず他のウィンドウの最後にくる
		'前面(TOP)	フォーカスを持たず他のウィンドウの最前面にくる
		'固定	指定された場所に固定される
		Call Usefle.SetWindowPos(win_hnd, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)

		'画面初期化
		DOCUMENT_HYOUZI(0)

		changeC.Text = "薬剤情報"

		' Matches the caption set just above: the phrase panel is shown and the button offers the
		' drug panel.
		documentPA.BringToFront()

		On Error GoTo ERR_MAIN
		ControlN = mainB.GetAllControls(Me)
		For Each ELcnt In ControlN
			' Every control is taken out of the tab order, and list boxes, combo boxes and grids
			' each get their own display font.
			ELcnt.TabStop = False
			If TypeOf ELcnt Is ListBox Then
				ELcnt.Font = DataHyouziB.indicateFont(0)
			ElseIf TypeOf ELcnt Is ComboBox Then
				ELcnt.Font = DataHyouziB.indicateFont(1)
			ElseIf TypeOf ELcnt Is DataGridView Then
				ELcnt.Font = DataHyouziB.indicateFont(2)
			Else
			End If
		Next

		Cursor.Current = Cursors.Default
		Exit Sub
ERR_MAIN:
		' Errors 438 and 393 are skipped without a prompt; for any other error, Abort leaves the
		' method, Retry reruns the failing line and Ignore goes on with the next one.
		If Err.Number = 438 Or Err.Number = 393 Then Resume Next
		Dim ERR_MAIN_Rtn As Short
		ERR_MAIN_Rtn = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)
		If ERR_MAIN_Rtn = vbAbort Then
			Cursor.Current = Cursors.Default
			Exit Sub
		ElseIf ERR_MAIN_Rtn = vbRetry Then
			Resume
		ElseIf ERR_MAIN_Rtn = vbIgnore Then
			Resume Next
		End If
	End Sub

	''' <summary>
	''' Iflug picks the column of Sdrug_data that holds the drug name: column 4 when it is 1, column
	''' 1 when it is 2.
	''' </summary>
	Public Sub ZYOUHOU_HYOUZI(ByRef dr_zhCON As OleDb.OleDbConnection, ByRef Sdrug_data(,) As String, ByVal Iflug As Integer)
		'Iflug=1 薬歴
		'Iflug=2 処方・注射
		Dim dr_zhcmd As New OleDb.OleDbCommand
		Dim dr_zh As OleDb.OleDbDataReader
		Dim Icnt As Integer
		Dim jcnt As Integer
		Dim Istoper(,) As Integer
		Dim wk_siyou As String
		Dim sayou As String = ""
		Dim tyuui As String = ""
		Dim sougosay As String = ""
		Dim Sdrug_namae_tomeru As String = ""

		Dim StrBunsyouKey As String

		' Istoper holds one highlight per column, with the start in row 0 and the length in row 1;
		' it begins with one zero column, so with no warnings the loop below only makes an empty
		' selection at 0.
		ReDim Istoper(1, 0)
		jcnt = 0

		On Error GoTo error_ZYOUHOU_HYOUZI

		editLI0.Items.Clear()

		dr_zhcmd.Connection = dr_zhCON

		For Icnt = 0 To UBound(Sdrug_data)

			If Iflug = 1 Then
				wk_siyou = Sdrug_data(Icnt, 4)
			ElseIf Iflug = 2 Then
				wk_siyou = Sdrug_data(Icnt, 1)
			End If

			editLI0.Items.Add(wk_siyou)

			dr_zhcmd.CommandText = "SELECT * FROM DrugDatas WHERE D_name=?"
			dr_zhcmd.Parameters.Clear()
			' Appending an empty string turns a Nothing cell into an empty parameter value.
			dr_zhcmd.Parameters.AddWithValue("?", wk_siyou & "")
			dr_zh = dr_zhcmd.ExecuteReader

			Do While dr_zh.Read

				If StrCheck(dr_zh("I_cust_sayou")) <> "" Then
					sayou = sayou & wk_siyou & vbCrLf
					sayou = sayou & CStr(dr_zh("I_cust_sayou")) & vbCrLf & vbCrLf
				End If
				If StrCheck(dr_zh("I_cust_tyuui")) <> "" Then
					Sdrug_namae_tomeru = Sdrug_namae_tomeru & wk_siyou & vbCrLf
					Dim SZaikeiKey As String = ""
					Dim SNaiNoKey As String = ""
					Dim SGaiYOUKEY As String = ""
					' Dosage forms reported as internal or external become the matching key passed
					' to ConvWarningInsu; any other form leaves the key empty.
					If AcquDrugZaikeiInsu("", StrCheck(dr_zh("D_data"))) = "内服" Then
						SGaiYOUKEY = "内用薬"
					ElseIf AcquDrugZaikeiInsu("", StrCheck(dr_zh("D_data"))) = "外用" Then
						SGaiYOUKEY = "外用薬"
					End If
					'検出(処方・注射)
					If mainB.Igrade > 3 Then
						If ConvWarningInsu(dr_zhCON, StrCheck(dr_zh("I_name")), SGaiYOUKEY, SZaikeiKey, SNaiNoKey) Then
							ReDim Preserve Istoper(1, jcnt)
							Sdrug_namae_tomeru = Sdrug_namae_tomeru & CStr(dr_zh("I_cust_tyuui")) & vbCrLf

							'ハイライト用
							Dim StrRickKeyTmp As String
							StrRickKeyTmp = Sdrug_namae_tomeru.Replace(vbLf, "")
							' The start is counted with line feeds removed so that each CRLF
							' counts as one character, as in the rich text box; for example, "A"
							' CRLF "B" CRLF becomes four characters, so the highlight starts at
							' index 4, where the warning heading begins.
							Istoper(0, jcnt) = StrRickKeyTmp.Length
							StrBunsyouKey = "警告" & vbCrLf & ClearKaigyouEnd(SNaiNoKey)
							Dim StrBunsyouKeyAfter As String = StrBunsyouKey.Replace(vbLf, "")
							' The length covers the warning heading, one break and the text from
							' SNaiNoKey after ClearKaigyouEnd, counted the same way.
							Istoper(1, jcnt) = StrBunsyouKeyAfter.Length
							jcnt = jcnt + 1

							Sdrug_namae_tomeru = Sdrug_namae_tomeru & StrBunsyouKey & vbCrLf & vbCrLf
						Else
							Sdrug_namae_tomeru = Sdrug_namae_tomeru & CStr(dr_zh("I_cust_tyuui")) & vbCrLf & vbCrLf
						End If
					Else
						Sdrug_namae_tomeru = Sdrug_namae_tomeru & CStr(dr_zh("I_cust_tyuui")) & vbCrLf & vbCrLf
					End If
				End If

				If StrCheck(dr_zh("I_cust_sougo")) <> "" Then
					sougosay = sougosay & wk_siyou & vbCrLf
					sougosay = sougosay & CStr(dr_zh("I_cust_sougo")) & vbCrLf & vbCrLf
				End If

			Loop
			' Each reader is closed before the next drug is queried on the same command.
			If dr_zh.IsClosed = False Then
				dr_zh.Close()
			End If
		Next
		'クローズ
		If dr_zhcmd IsNot Nothing Then
			dr_zhcmd.Dispose()
		End If

		sayouRT.Text = sayou
		tyuuiRT.Text = Sdrug_namae_tomeru
		sougoRT.Text = sougosay

		'ハイライト済
		For Icnt = 0 To Istoper.GetUpperBound(Istoper.Rank - 1)
			tyuuiRT.SelectionStart = Istoper(0, Icnt)
			tyuuiRT.SelectionLength = Istoper(1, Icnt)
			tyuuiRT.SelectionColor = Color.FromArgb(255, 255, 0, 0)
		Next
		Exit Sub
error_ZYOUHOU_HYOUZI:

		' A subscript error is reported as there being no drugs to show; any other error leaves
		' the method with the three boxes unchanged.
		If Err.Number = 9 Then '添字が配列の範囲外です。

			MsgBox("表示する医薬品がありません")
			Exit Sub

		End If

	End Sub

	''' <summary>
	''' Reads the drug IDs of the current prescription IpresNo from the shared arrays, looks each up
	''' by D_ID and builds the same three texts with no warning highlighting.
	''' </summary>
	Public Sub ZYOUHOU_HYOUZI_SA(ByRef dr_zhsCON As OleDb.OleDbConnection)
		Dim dr_zhscmd As New OleDb.OleDbCommand
		Dim dr_zhs As OleDb.OleDbDataReader
		Dim Iutihukusuu As Integer
		Dim sayou As String = ""
		Dim tyuui As String = ""
		Dim sougosay As String = ""

		On Error GoTo error_ZYOUHOU_HYOUZI_SA

		editLI0.Items.Clear()

		dr_zhscmd.Connection = dr_zhsCON

		For Iutihukusuu = 0 To Idrug_array_suu(IpresNo)
			dr_zhscmd.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
			dr_zhscmd.Parameters.Clear()
			dr_zhscmd.Parameters.AddWithValue("?", Spres_drug(IpresNo, 1, Iutihukusuu) & "")
			dr_zhs = dr_zhscmd.ExecuteReader

			Do While dr_zhs.Read
				' Here the list shows the name stored in the table, not a name passed in by the
				' caller.
				editLI0.Items.Add(dr_zhs("D_name"))

				If StrCheck(dr_zhs("I_cust_sayou")) <> "" Then
					sayou = sayou & CStr(dr_zhs("D_name")) & vbCrLf
					sayou = sayou & CStr(dr_zhs("I_cust_sayou")) & vbCrLf & vbCrLf
				End If

				If StrCheck(dr_zhs("I_cust_tyuui")) <> "" Then
					tyuui = tyuui & CStr(dr_zhs("D_name")) & vbCrLf
					tyuui = tyuui & CStr(dr_zhs("I_cust_tyuui")) & vbCrLf & vbCrLf
				End If

				If StrCheck(dr_zhs("I_cust_sougo")) <> "" Then
					sougosay = sougosay & CStr(dr_zhs("D_name")) & vbCrLf
					sougosay = sougosay & CStr(dr_zhs("I_cust_sougo")) & vbCrLf & vbCrLf
				End If

			Loop
			If dr_zhs.IsClosed = False Then
				dr_zhs.Close()
			End If
		Next
		'クローズ
		If dr_zhscmd IsNot Nothing Then
			dr_zhscmd.Dispose()
		End If

		sayouRT.Text = sayou
		tyuuiRT.Text = tyuui
		sougoRT.Text = sougosay

		Exit Sub
error_ZYOUHOU_HYOUZI_SA:

		If Err.Number = 9 Then '添字が配列の範囲外です。

			MsgBox("表示する医薬品がありません")
			Exit Sub

		End If

	End Sub
	''' <summary>
	''' Empties and refills the eight phrase lists; Ikan_yaku is passed only to the last four
	''' fillers.
	''' </summary>
	Public Sub DOCUMENT_HYOUZI(ByVal Ikan_yaku As Integer)
		editLI1.Items.Clear()
		editLI2.Items.Clear()
		editLI3.Items.Clear()
		editLI4.Items.Clear()
		editLI5.Items.Clear()
		editLI6.Items.Clear()
		editLI7.Items.Clear()
		editLI8.Items.Clear()

		Call DataHyouziB.SetYouhouBuiListDaHy(editLI1, True)
		Call DataHyouziB.SetYouhouYoutaiListDaHy(editLI2, True)
		Call DataHyouziB.SetYouhouRyouListDaHy(editLI3, True)
		Call DataHyouziB.SetYouhouHouComboDaHy(editLI4, True)
		Call DataHyouziB.SetYouhouPreListDaHy(editLI5, 0, Ikan_yaku)
		Call DataHyouziB.SetYouhouSymListDaHy(editLI6, 0, Ikan_yaku)
		Call DataHyouziB.SetYouhouActListDaHy(editLI7, 0, Ikan_yaku)
		Call DataHyouziB.SetYouhouSufListDaHy(editLI8, 0, Ikan_yaku)

	End Sub


	Private Sub DX_zyouhou7_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		Sreki_zyouhou = ""

	End Sub

	Private Sub sayouRT_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sayouRT.MouseUp

		Dim Box_Button As Integer
		Dim Box_Shift As Integer
		Dim Box_X As Single
		Dim Box_Y As Single

		Box_Button = e.Button \ &H100000
		Box_Shift = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Box_X = e.X
		Box_Y = e.Y

		If sayouRT.SelectionLength > 0 Then
			' The latest selection in any of the three note boxes replaces Sreki_zyouhou and is
			' colored blue to mark it as taken.
			Sreki_zyouhou = sayouRT.SelectedText
			sayouRT.SelectionColor = Color.FromArgb(255, 0, 0, 255)
		End If

	End Sub

	Private Sub sougoRT_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sougoRT.MouseUp

		If sougoRT.SelectionLength > 0 Then
			Sreki_zyouhou = sougoRT.SelectedText
			sougoRT.SelectionColor = Color.FromArgb(255, 0, 0, 255)
		End If

	End Sub

	Private Sub tyuuiRT_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tyuuiRT.MouseUp

		If tyuuiRT.SelectionLength > 0 Then
			Sreki_zyouhou = tyuuiRT.SelectedText
			tyuuiRT.SelectionColor = Color.FromArgb(255, 0, 0, 255)
		End If

	End Sub
End Class
