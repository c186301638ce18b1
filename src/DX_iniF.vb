' Edits the DX initial settings and saves them to DXInit.dat under the settings directory. Load
' reads the file into the controls, or calls IniB.INI_DX_RESET when the file is absent. The file
' holds four comma-separated lines tagged PR, YA, CU and ST. The printer boxes are filled by
' double-clicking a box, which marks it light green, and then picking from the printer list. The
' set-and-close button writes the file, reloads the settings through IniB and, for a Stock.mdb
' path, reads the adoption data before closing.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Friend Class DX_iniF
	Inherits System.Windows.Forms.Form
	
	
	Private Sub custT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles custT.Leave
		
		' IsNumeric is False for an empty box, so the user cannot leave custT blank; focus is sent
		' back until a number is entered.
		If IsNumeric(custT.Text) = False Then
			MsgBox("数字を入力して下さい")
			custT.Focus()
			Exit Sub
		End If

	End Sub
	
	
	Private Sub DX_iniF_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		
		'日レセを選択されている状態で初期設定画面を出した場合
		If mainB.IformShow = 43 Then
			GuideB7.GuideIndicateGu("InMaDx_1", 1) '「DX用初期設定」を表示
		End If
	End Sub
	
	
	Private Sub DX_iniF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		' The mutex name is the product name, and WaitOne with a zero timeout fails at once if
		' another holder owns it. The mutex is closed right after the test, so it is not held
		' while this form is open.
		Dim myMutex As System.Threading.Mutex = New System.Threading.Mutex(False, Application.ProductName)
		
		If myMutex.WaitOne(0, False) = False Then
			MsgBox("二重起動はできません。")
			GuideB7.FormZolder()
			Application.Exit()
		End If
		myMutex.Close()
		
		Call Usefle.Frm_Center(Me)
		'初期設定データファイルを読み込む
		If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Initial\DXInit.dat") = True Then
			Call DX_SYOKI_DATA_READ()
		Else
			Call IniB.INI_DX_RESET()
		End If
		
		' The printer list control is filled, and the returned text is shown as the active
		' printer.
		activ_prL.Text = UseFle.SetGetPrinterList(printer_drLI)
		
		GuideB7.FormEnabledGuide("DX_iniF", False)
	End Sub
	
	
	Private Sub DX_SYOKI_DATA_READ()
		' With Resume Next, a failed CShort on a bad check-state field skips only that assignment,
		' and reading continues.
		On Error Resume Next
		Dim iR As Integer
		Dim intFilterIndex As Integer
		Dim mpR As String
		Dim strWK As String
		iR = FreeFile
		FileOpen(iR, mainB.SinfoDir & "\TaData\Initial\DXInit.dat", OpenMode.Input)
		' A missing or locked file leaves the controls as Load already set them.
		If Err.Number <> 0 Then Exit Sub
		
		Do Until EOF(iR)
			mpR = LineInput(iR)
			' The first two characters are the record tag. Going by the write format, field 1 is
			' the first value after the tag.
			Select Case Microsoft.VisualBasic.Left(mpR, 2)
				' The PR layout is told apart by the first empty field. An empty field 6 means two
				' printers plus two checks. An empty field 7 means four printers, and an empty
				' field 8 means five. Otherwise the line has five printer/scale pairs and two
				' checks, which is what DX_SYOKI_DATA_WRITE produces. Printers not in the line
				' take the PrinDocu default printer, and scales not in the line become "100".
				Case "PR"
					'旧バージョンの印刷プリンタの処理
					If UseFle.SeekStrRight(mpR, ",", 6) = "" Then
						'旧バージョンの印刷プリンタの処理
						printerT0.Text = UseFle.SeekStrRight(mpR, ",", 1)
						print_baiT0.Text = "100"
						printerT1.Text = UseFle.SeekStrRight(mpR, ",", 2)
						print_baiT1.Text = "100"
						printerT2.Text = mainB.PrinDocu.PrinterSettings.PrinterName
						print_baiT2.Text = "100"
						printerT3.Text = mainB.PrinDocu.PrinterSettings.PrinterName
						print_baiT3.Text = "100"
						printerT4.Text = mainB.PrinDocu.PrinterSettings.PrinterName
						print_baiT4.Text = "100"
						reki_hyouCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 3))
						rekiCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 4))
					ElseIf UseFle.SeekStrRight(mpR, ",", 7) = "" Then 
						printerT0.Text = UseFle.SeekStrRight(mpR, ",", 1)
						print_baiT0.Text = "100"
						printerT1.Text = UseFle.SeekStrRight(mpR, ",", 2)
						print_baiT1.Text = "100"
						printerT2.Text = UseFle.SeekStrRight(mpR, ",", 3)
						print_baiT2.Text = "100"
						printerT3.Text = UseFle.SeekStrRight(mpR, ",", 4)
						print_baiT3.Text = "100"
						printerT4.Text = mainB.PrinDocu.PrinterSettings.PrinterName
						print_baiT4.Text = "100"
						reki_hyouCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 5))
						rekiCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 6))
					ElseIf UseFle.SeekStrRight(mpR, ",", 8) = "" Then 
						printerT0.Text = UseFle.SeekStrRight(mpR, ",", 1)
						print_baiT0.Text = "100"
						printerT1.Text = UseFle.SeekStrRight(mpR, ",", 2)
						print_baiT1.Text = "100"
						printerT2.Text = UseFle.SeekStrRight(mpR, ",", 3)
						print_baiT2.Text = "100"
						printerT3.Text = UseFle.SeekStrRight(mpR, ",", 4)
						print_baiT3.Text = "100"
						printerT4.Text = UseFle.SeekStrRight(mpR, ",", 5)
						print_baiT4.Text = "100"
						reki_hyouCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 6))
						rekiCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 7))
					Else
						' Current layout example: "PR,A,90,B,100,C,100,D,100,E,100,1,0," gives
						' printerT0 = A, print_baiT0 = 90, reki_hyouCH = 1 and rekiCH = 0.
						printerT0.Text = UseFle.SeekStrRight(mpR, ",", 1)
						print_baiT0.Text = UseFle.SeekStrRight(mpR, ",", 2)
						printerT1.Text = UseFle.SeekStrRight(mpR, ",", 3)
						print_baiT1.Text = UseFle.SeekStrRight(mpR, ",", 4)
						printerT2.Text = UseFle.SeekStrRight(mpR, ",", 5)
						print_baiT2.Text = UseFle.SeekStrRight(mpR, ",", 6)
						printerT3.Text = UseFle.SeekStrRight(mpR, ",", 7)
						print_baiT3.Text = UseFle.SeekStrRight(mpR, ",", 8)
						printerT4.Text = UseFle.SeekStrRight(mpR, ",", 9)
						print_baiT4.Text = UseFle.SeekStrRight(mpR, ",", 10)
						reki_hyouCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 11))
						rekiCH.CheckState = CShort(UseFle.SeekStrRight(mpR, ",", 12))
					End If
					
				Case "YA"
					yakuzaisiT0.Text = UseFle.SeekStrRight(mpR, ",", 1)
					yakuzaisiT1.Text = UseFle.SeekStrRight(mpR, ",", 2)
					yakuzaisiT2.Text = UseFle.SeekStrRight(mpR, ",", 3)
					yakuzaisiT3.Text = UseFle.SeekStrRight(mpR, ",", 4)
					yakuzaisiT4.Text = UseFle.SeekStrRight(mpR, ",", 5)
					yakuzaisiT5.Text = UseFle.SeekStrRight(mpR, ",", 6)
					
				Case "CU"
					' intFilterIndex is never assigned here, so it is 0 and field 1 is read.
					custT.Text = UseFle.SeekStrRight(mpR, ",", intFilterIndex + 1)
					
					strWK = UseFle.SeekStrRight(mpR, ",", 2)
					' A value other than 0 to 3 leaves the current option selection unchanged.
					Select Case strWK
						Case "0"
							cu_buttonOP0.Checked = True
						Case "1"
							cu_buttonOP1.Checked = True
						Case "2"
							cu_buttonOP2.Checked = True
						Case "3"
							cu_buttonOP3.Checked = True
					End Select
				Case "ST"
					stock_fileT.Text = UseFle.SeekStrRight(mpR, ",", 1)
			End Select
		Loop 
		
		FileClose(iR)
		Exit Sub
		
	End Sub
	
	
	Private Sub DX_SYOKI_DATA_WRITE()
		On Error GoTo ErrHand
		Dim iR As Integer
		Dim strWK As String
		Dim strOUT As String
		
		' Every line ends with a trailing comma before the newline. This keeps the field after the
		' last value empty, which the PR layout test in the read relies on.
		strWK = "PR," & (printerT0.Text) & "," & print_baiT0.Text & "," & (printerT1.Text) & "," & print_baiT1.Text & "," & (printerT2.Text) & "," & print_baiT2.Text & "," & (printerT3.Text) & "," & print_baiT3.Text & "," & (printerT4.Text) & "," & print_baiT4.Text & "," & (reki_hyouCH.CheckState) & "," & (rekiCH.CheckState) & "," & vbNewLine
		strOUT = ""
		strOUT = strOUT & Trim(yakuzaisiT0.Text) & ","
		strOUT = strOUT & Trim(yakuzaisiT1.Text) & ","
		strOUT = strOUT & Trim(yakuzaisiT2.Text) & ","
		strOUT = strOUT & Trim(yakuzaisiT3.Text) & ","
		strOUT = strOUT & Trim(yakuzaisiT4.Text) & ","
		strOUT = strOUT & Trim(yakuzaisiT5.Text) & ","
		strWK = strWK & "YA," & strOUT & vbNewLine
		
		strOUT = ""
		strOUT = strOUT & Trim(custT.Text) & ","
		
		' Only the first checked option is written, and "0" is written when none is checked, so
		' the read always finds a value.
		If cu_buttonOP0.Checked = True Then
			strOUT = strOUT & "0,"
		ElseIf cu_buttonOP1.Checked = True Then 
			strOUT = strOUT & "1,"
		ElseIf cu_buttonOP2.Checked = True Then 
			strOUT = strOUT & "2,"
		ElseIf cu_buttonOP3.Checked = True Then 
			strOUT = strOUT & "3,"
		Else
			strOUT = strOUT & "0,"
		End If
		
		strWK = strWK & "CU," & strOUT & vbNewLine
		
		strOUT = Trim(stock_fileT.Text) & ","
		strWK = strWK & "ST," & strOUT & vbNewLine
		
		' The whole file is overwritten in Shift_JIS, and every section is rewritten from the
		' current controls.
		My.Computer.FileSystem.WriteAllText(mainB.SinfoDir & "\TaData\Initial\DXInit.dat", strWK, False, System.Text.Encoding.GetEncoding("shift_jis"))
		
		Exit Sub
ErrHand: 
		' Errors 58 and 75 resume at the next statement. Any other error is shown as its number
		' and message.
		If Err.Number = 58 Or Err.Number = 75 Then
			Resume Next
		End If
		MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
		FileClose(iR)
	End Sub
	
	Private Sub DX_iniF_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		GuideB7.FormEnabledGuide("DX_iniF", True)
		GuideB7.GuideRelationBackGu("Useful", "InitialMaintenance", "")
		
		' Cancel is copied back unchanged, so closing is never blocked here.
		eventArgs.Cancel = Cancel
	End Sub
	
	
	''' <summary>
	''' Only the first marked box in the order T0 to T4 takes the selected printer. It is then reset
	''' to white, so a later selection needs a new double-click.
	''' </summary>
	Private Sub printer_drLI_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles printer_drLI.SelectedIndexChanged
		
		'薬歴手帳プリンター
		If printerT0.BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200) Then
			printerT0.Text = printer_drLI.Text
			printerT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
			
		ElseIf printerT1.BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200) Then 
			printerT1.Text = printer_drLI.Text
			printerT1.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
			
		ElseIf printerT2.BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200) Then 
			printerT2.Text = printer_drLI.Text
			printerT2.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
			
		ElseIf printerT3.BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200) Then 
			printerT3.Text = printer_drLI.Text
			printerT3.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
			
		ElseIf printerT4.BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200) Then 
			printerT4.Text = printer_drLI.Text
			printerT4.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
			
		End If
	End Sub
	
	
	Private Sub printerT_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles printerT0.DoubleClick, printerT1.DoubleClick, printerT2.DoubleClick, printerT3.DoubleClick, printerT4.DoubleClick
		
		' Clearing the text and marking the box makes it the target of the next printer list
		' selection.
		CType(eventSender, System.Windows.Forms.TextBox).Text = ""
		CType(eventSender, System.Windows.Forms.TextBox).BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200)
	End Sub
	
	
	Private Sub set_closeC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles set_closeC.Click
		Dim conDrug As System.Data.OleDb.OleDbConnection
		Dim conStock As System.Data.OleDb.OleDbConnection
		
		' The save runs before IniB.INI_DX_READ, and IniB.SstockFile is then used for the stock
		' check below.
		Call DX_SYOKI_DATA_WRITE()
		
		IniB.INI_DX_READ()
		
		'在庫データベースを読み込む
		If Len(IniB.SstockFile) > 0 Then
			If My.Computer.FileSystem.FileExists(IniB.SstockFile) = True Then
				' InStr is case-sensitive under the default binary compare, so only a path
				' containing "Stock.mdb" exactly triggers the adoption read.
				If InStr(IniB.SstockFile, "Stock.mdb") > 0 Then
					conDrug = mainB.OpenNewDrugCON
					conStock = mainB.OpenNewStockCON
					' BdbStock is set, and the adoption data is read, only when the stock
					' connection opened. Both connections are closed after the read.
					If Not conStock Is Nothing Then
						mainB.BdbStock = True
						Call DX_BasB.ReadAdoptDX(conDrug, conStock)
						mainB.CloseNewDrugCON(conDrug)
						mainB.CloseNewStockCON(conStock)
					End If
				End If
			End If
		End If
		
		If Not Me Is Nothing Then Me.Close()
	End Sub
	
	
	Private Sub stock_fileT_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles stock_fileT.DoubleClick
		On Error GoTo ErrHand
		' The box is cleared before the dialog opens, so cancelling leaves the stock path empty.
		stock_fileT.Text = ""
		d_dirCDOpen.ShowReadOnly = False
		d_dirCDOpen.Filter = "在庫データベース ファイル (*.mdb)|*.mdb|すべてのファイル (*.*)|*.*"
		d_dirCDOpen.FilterIndex = 1
		d_dirCDOpen.InitialDirectory = "C:"
		
		If d_dirCDOpen.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		stock_fileT.Text = d_dirCDOpen.FileName
		Exit Sub
' Any error from the dialog is dropped, and the method returns quietly.
ErrHand: 
		
	End Sub
End Class
