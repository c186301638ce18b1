' Prepares the import form and builds its field-mapping layouts. On load it tries to start Excel
' through COM and insists on a backup copy of the support database before going on. It then makes
' sure the departments table holds at least one row and shows the database path. EnabledConcrol(n)
' sets which controls are usable at each stage, and OPTION_CLICK uses Ikind and Iseparate to build
' either the delimited layout or the byte-range layout from hidden template controls, with
' headings from Scust or Shosp. The ORIGINAL_n routines stream the import file one line at a time
' into DATA_ADD_CAST on an open connection, updating the counters and progress bar as they go.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class CustImportF
	Inherits System.Windows.Forms.Form
	' ラベル配列・テキスト配列定義

	'-------------------------------------------------------------------------------
	'	装いの変更
	'-------------------------------------------------------------------------------
	Private Sub CustImportF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Excel Open
		Try
			' CreateObject late-binds through COM, so a machine without Excel ends up in the
			' Catch. Bexcel is set to True only after the object has been created.
			objExcel = CreateObject("Excel.Application")
			Bexcel = True
		Catch ex As Exception
			' Shown outside the later Try; the backup prompt, departments check and path display
			' still run when Excel cannot be started.
			MsgBox("Microsoft Office Excelがインストールされていないため" & vbCrLf & "フリガナ変換はできません。")
		End Try

		' These are declared outside the Try so that the Catch block can close whatever was opened
		' before an error.
		Dim yr_dcCON As System.Data.OleDb.OleDbConnection = Nothing		' コネクション
		Dim yr_myComm As System.Data.OleDb.OleDbCommand = Nothing	' オブジェクト
		Dim yr_myR As System.Data.OleDb.OleDbDataReader = Nothing	' レコードセットオブジェクト
		Dim yr_ret As Integer
		Try
			' Publishes this instance through the shared FormInstance member before any dialog or
			' database work starts.
			CustImportF.FormInstance = Me
			Usefle.Frm_Center(Me)

			'---------------------------------
			' 調剤支援データベースのバックアップ開始
			'---------------------------------
			If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\DummyPrepare.mdb") Then
				' A backup already exists here, so answering No keeps the old backup and loading
				' continues. Answering Yes overwrites it, because CopyFile is called with
				' overwrite True.
				If MsgBox("以前バックアップしたファイルがあります。" & vbCrLf & _
					"現在の「調剤支援」のデータベースファイルをバックアップしますか？", _
							MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
					' If the configured database file does not exist, no copy is made and no
					' message is shown, and loading carries on.
					If My.Computer.FileSystem.FileExists(IniB.StyouDB_Sien) Then

						My.Computer.FileSystem.CopyFile(IniB.StyouDB_Sien, _
							mainB.SinfoDir & "\TaData\Temporary\DummyPrepare.mdb", True)
						MsgBox("バックアップファイルを「" & mainB.SinfoDir & "\TaData\Temporary\DummyPrepare.mdb」としました。")
					End If
				End If
			Else
				' With no backup yet, refusing the copy is the only path that closes the form.
				If MsgBox("ご使用前に、データベースファイルのバックアップをとる必要があります。" & vbCrLf & _
					"バックアップを取りますか？", _
							MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
					If My.Computer.FileSystem.FileExists(IniB.StyouDB_Sien) Then

						My.Computer.FileSystem.CopyFile(IniB.StyouDB_Sien, _
							mainB.SinfoDir & "\TaData\Temporary\DummyPrepare.mdb", True)
						MsgBox("バックアップファイルを「" & mainB.SinfoDir & "\TaData\Temporary\DummyPrepare.mdb」としました。")
					End If
				Else
					MsgBox("バックアップを取らないと、このウィンドウは開きません。")
					' Close is called from inside Load, and Exit Sub stops the path display and
					' the departments check from running.
					Me.Close()
					Exit Sub
				End If
			End If
			'---------------------------------
			' 調剤支援データベースのバックアップ終了
			'---------------------------------

			Call EnabledConcrol(1)
			Call AllClear(True)
			Call DB_FIELD()

			' 擬似正で初期化する。
			Randomize()
			kindOP0.Checked = False
			kindOP1.Checked = False
			kindOP2.Checked = False
			' The path is shown in tyou_dbL at the end of the Try, so it appears only when no
			' exception occurs.
			StyouDB = IniB.StyouDB_Sien

			' The connection comes from mainB's helper and must go back through
			' CloseNewTyouzaiCON, which happens on both the success path and the error path.
			yr_dcCON = mainB.OpenNewTyouzaiCON()									' DB open

			'----------------------------------------------------------------
			' departments テーブルに レコードがなければ作る
			'----------------------------------------------------------------
			yr_myComm = New System.Data.OleDb.OleDbCommand
			yr_myComm.Connection = yr_dcCON
			' The reader is used only to test whether any row exists. No data is read from it.
			yr_myComm.CommandText = "SELECT * FROM departments"
			yr_myR = yr_myComm.ExecuteReader

			If yr_myR.HasRows = False Then
				' The reader is closed before ExecuteNonQuery because an OleDb connection cannot
				' run a command while a reader is still open on it.
				yr_myR.Close()
				' There is no column list, so the values fill columns in table order: 0 first,
				' then three empty strings. The table must therefore have exactly four columns.
				yr_myComm.CommandText = "INSERT INTO departments VALUES (" & 0 & _
										",'','','')"
				yr_ret = yr_myComm.ExecuteNonQuery
			End If
			' This reaches the case where rows existed and the reader was left open.
			If Not yr_myR.IsClosed Then yr_myR.Close()
			If Not yr_myComm Is Nothing Then yr_myComm.Dispose()

			mainB.CloseNewTyouzaiCON(yr_dcCON)

			Me.tyou_dbL.Text = StyouDB

		Catch ex As Exception
			' These three error numbers are treated as a database path problem, and the user is
			' sent to the path selection through tyou_dbL_Click. Any other error is only reported.
			If Err.Number = 76 Or Err.Number = 3024 Or Err.Number = 3044 Then
				MsgBox("調剤支援データベースのアドレスを設定して下さい。")
				Me.tyou_dbL_Click(tyou_dbL, New System.EventArgs())
			Else
				MsgBox("Error " & Err.Number & ": " & ErrorToString())
			End If
			' There is no Finally block, so the Catch repeats the cleanup. The connection is
			' closed only if it is not already in the Closed state.
			If Not yr_myR Is Nothing AndAlso Not yr_myR.IsClosed Then yr_myR.Close()
			If Not yr_myComm Is Nothing Then yr_myComm.Dispose()
			If Not yr_dcCON Is Nothing AndAlso yr_dcCON.State <> System.Data.ConnectionState.Closed Then mainB.CloseNewTyouzaiCON(yr_dcCON)
		End Try
	End Sub
	'--------------------------------------------------------------------------------
	'	戻る処理(バックアップデータベースと置き換え・今回のインポートキャンセル)
	'--------------------------------------------------------------------------------
	Private Sub returnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles returnB.Click
		' Restoring is offered only when a backup file exists; otherwise the click does nothing.
		' The backup is copied, not moved, so it can be restored again.
		If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\DummyPrepare.mdb") Then
			If MsgBox("前回バックアップしたデータベースを、「調剤支援」のデータベースとしますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				' AllClear(True) runs before the live database is overwritten.
				Call AllClear(True)
				My.Computer.FileSystem.CopyFile(mainB.SinfoDir & "\TaData\Temporary\DummyPrepare.mdb", _
								IniB.StyouDB_Sien, True)
				MsgBox("バックアップデータを復帰しました。")
				StyouDB = IniB.StyouDB_Sien
				Me.tyou_dbL.Text = StyouDB
			End If
		End If
	End Sub


	'-------------------------------------------------------------------------------
	'	コントロールマスク処理
	'-------------------------------------------------------------------------------
	Private Sub EnabledConcrol(ByVal Iflug As Integer)

		' Iflug selects a stage. Values outside 1–7 match no case and leave every control as it
		' is.
		Select Case Iflug
			Case 1			' １：DB選択前
				kindGB.Enabled = True				' インポート種類選択
				separateGB.Enabled = False			' インポート区切選択
				tyou_dbL.Enabled = False			' 調剤支援DB
				imp_dbL.Enabled = False			' インポートDB選択
				dataShowB.Enabled = False			' データ表示ボタン
				setB.Enabled = False				' 保存ボタン
				cancelB.Enabled = False			' 取り消しボタン
				returnB.Enabled = True				' 戻るボタン
				previousDataB.Enabled = False		' 前頁ボタン
				nextDataB.Enabled = False			' 次頁ボタン
				importB.Enabled = False			' １件インポートボタン
				impAllB.Enabled = False			' まとめてインポートボタン
				divideReadB.Enabled = False		' 設定読込ボタン
				divideWriteB.Enabled = False		' 設定書込ボタン
				byteReadB.Enabled = False			' 設定読込ボタン
				byteWriteB.Enabled = False			' 設定書込ボタン
				kindOP0.Checked = False				' オプション
				kindOP1.Checked = False				' オプション
				kindOP2.Checked = False				' オプション
			Case 2			' ２：インポート種類を選んだ時
				kindGB.Enabled = False				' インポート種類選択
				separateGB.Enabled = False			' インポート区切選択
				tyou_dbL.Enabled = True			' 調剤支援DB
				imp_dbL.Enabled = True				' インポートDB選択
				dataShowB.Enabled = False			' データ表示ボタン
				setB.Enabled = False				' 保存ボタン
				cancelB.Enabled = True				' 取り消しボタン
				returnB.Enabled = True				' 戻るボタン
				previousDataB.Enabled = False		' 前頁ボタン
				nextDataB.Enabled = False			' 次頁ボタン
				importB.Enabled = False			' １件インポートボタン
				impAllB.Enabled = False			' まとめてインポートボタン
				divideReadB.Enabled = False		' 設定読込ボタン
				divideWriteB.Enabled = False		' 設定書込ボタン
				byteReadB.Enabled = False			' 設定読込ボタン
				byteWriteB.Enabled = False			' 設定書込ボタン
			' Stage 3 is the same as stage 2 except that bulk import is enabled.
			Case 3							' ３：
				kindGB.Enabled = False				' インポート種類選択
				separateGB.Enabled = False			' インポート区切選択
				tyou_dbL.Enabled = True			' 調剤支援DB
				imp_dbL.Enabled = True				' インポートDB選択
				dataShowB.Enabled = False			' データ表示ボタン
				setB.Enabled = False				' 保存ボタン
				cancelB.Enabled = True				' 取り消しボタン
				returnB.Enabled = True				' 戻るボタン
				previousDataB.Enabled = False		' 前頁ボタン
				nextDataB.Enabled = False			' 次頁ボタン
				importB.Enabled = False			' １件インポートボタン
				impAllB.Enabled = True				' まとめてインポートボタン
				divideReadB.Enabled = False		' 設定読込ボタン
				divideWriteB.Enabled = False		' 設定書込ボタン
				byteReadB.Enabled = False			' 設定読込ボタン
				byteWriteB.Enabled = False			' 設定書込ボタン
			' Only kindOP1 and kindOP2 are cleared here; kindOP0 keeps its state.
			Case 4							' ４：
				kindGB.Enabled = False				' インポート種類選択
				separateGB.Enabled = True			' インポート区切選択
				tyou_dbL.Enabled = False			' 調剤支援DB
				imp_dbL.Enabled = False			' インポートDB選択
				dataShowB.Enabled = False			' データ表示ボタン
				setB.Enabled = False				' 保存ボタン
				cancelB.Enabled = False			' 取り消しボタン
				returnB.Enabled = False			' 戻るボタン
				previousDataB.Enabled = False		' 前頁ボタン
				nextDataB.Enabled = False			' 次頁ボタン
				importB.Enabled = False			' １件インポートボタン
				impAllB.Enabled = False			' まとめてインポートボタン
				divideReadB.Enabled = False		' 設定読込ボタン
				divideWriteB.Enabled = False		' 設定書込ボタン
				byteReadB.Enabled = False			' 設定読込ボタン
				byteWriteB.Enabled = False			' 設定書込ボタン
				kindOP1.Checked = False				' オプション
				kindOP2.Checked = False				' オプション
			' Only the display, save and cancel buttons stay usable. OPTION_CLICK may afterwards
			' enable a read-settings button.
			Case 5							' ５：
				kindGB.Enabled = False				' インポート種類選択
				separateGB.Enabled = False			' インポート区切選択
				tyou_dbL.Enabled = False			' 調剤支援DB
				imp_dbL.Enabled = False			' インポートDB選択
				dataShowB.Enabled = True			' データ表示ボタン
				setB.Enabled = True				' 保存ボタン
				cancelB.Enabled = True				' 取り消しボタン
				returnB.Enabled = False			' 戻るボタン
				previousDataB.Enabled = False		' 前頁ボタン
				nextDataB.Enabled = False			' 次頁ボタン
				importB.Enabled = False			' １件インポートボタン
				impAllB.Enabled = False			' まとめてインポートボタン
				divideReadB.Enabled = False		' 設定読込ボタン
				byteReadB.Enabled = False				' 設定読込ボタン
				divideWriteB.Enabled = False		' 設定書込ボタン
				byteWriteB.Enabled = False			' 設定書込ボタン
			Case 6								' ６：
				kindGB.Enabled = False				' インポート種類選択
				separateGB.Enabled = False			' インポート区切選択
				tyou_dbL.Enabled = False			' 調剤支援DB
				imp_dbL.Enabled = False			' インポートDB選択
				dataShowB.Enabled = False			' データ表示ボタン
				setB.Enabled = False				' 保存ボタン
				cancelB.Enabled = True				' 取り消しボタン
				returnB.Enabled = False			' 戻るボタン
				previousDataB.Enabled = True		' 前頁ボタン
				nextDataB.Enabled = True			' 次頁ボタン
				importB.Enabled = True				' １件インポートボタン
				impAllB.Enabled = True				' まとめてインポートボタン
				divideReadB.Enabled = False		' 設定読込ボタン
				byteReadB.Enabled = False			' 設定読込ボタン
				' Iseparate below 3 means a delimited layout and 3 or more means the byte layout.
				' This matches the settings-file choice in OPTION_CLICK.
				If Iseparate < 3 Then
					divideWriteB.Enabled = True	' 設定書込ボタン
				Else
					byteWriteB.Enabled = True		' 設定書込ボタン
				End If
			' Unlike the other stages, this one does not change dataShowB.
			Case 7							'　メッセージを選択した時
				kindGB.Enabled = False				' インポート種類選択
				separateGB.Enabled = False			' インポート区切選択
				tyou_dbL.Enabled = False			' 調剤支援DB
				imp_dbL.Enabled = False			' インポートDB選択
				setB.Enabled = False				' 保存ボタン
				cancelB.Enabled = False			' 取り消しボタン
				returnB.Enabled = False			' 戻るボタン
				previousDataB.Enabled = False		' 前頁ボタン
				nextDataB.Enabled = False			' 次頁ボタン
				importB.Enabled = False			' １件インポートボタン
				impAllB.Enabled = False			' まとめてインポートボタン
				divideReadB.Enabled = False		' 設定読込ボタン
				divideWriteB.Enabled = False		' 設定書込ボタン
				byteReadB.Enabled = False			' 設定読込ボタン
				byteWriteB.Enabled = False			' 設定書込ボタン
		End Select
	End Sub


	'-------------------------------------------------------------------------------
	'	ラベル・テキスト追加処理（単純区切）
	'-------------------------------------------------------------------------------
	Private Sub DIVIDE_LOAD(ByRef Ictr_min As Integer, ByRef Ictr_max As Integer)
		' Builds one row per index from Ictr_min to Ictr_max by cloning the titleL0, divideT0 and
		' divideL0 templates. The headings go on the form and the input controls go on dividePA.
		Dim i_count As Integer
		Dim IsingleSA As Integer
		Dim i_top As Integer
		Dim ITop_sa As Integer

		IsingleSA = 2									' テキスト間の間隔

		titleL0.Text = ""
		divideT0.Text = ""
		divideL0.Text = "番目のデータ"
		Me.SuspendLayout()
		'Configure dynamic controls
		ReDim titleL(30)
		' ReDim without Preserve resizes each array to 31 elements (0–30) and drops earlier
		' contents, so Ictr_max must not exceed 30.
		ReDim divideT(30)
		ReDim divideL(30)

		' Each row sits one template-label height plus 2 below the one before it. With a height of
		' 20, row 3 is offset 66 from the template's Top.
		ITop_sa = titleL0.Height + IsingleSA

		' 配列ラベル・テキスト追加
		For i_count = Ictr_min To Ictr_max
			i_top = ITop_sa * i_count

			' 見出し
			titleL(i_count) = New Label
			Call Usefle.CtlCopyArrayLbl(titleL0, titleL(i_count), titleL0.Left,
								titleL0.Top + i_top)
			Me.Controls.Add(titleL(i_count))

			divideT(i_count) = New TextBox				' 切り数字
			Call Usefle.CtlCopyArrayTxt(divideT0, divideT(i_count), divideT0.Left,
						divideT0.Top + i_top)
			dividePA.Controls.Add(divideT(i_count))

			divideL(i_count) = New Label				' 番目項目
			Call Usefle.CtlCopyArrayLbl(divideL0, divideL(i_count), divideL0.Left,
								divideL0.Top + i_top)
			dividePA.Controls.Add(divideL(i_count))

		Next i_count
		' Element 0 exists only when Ictr_min is 0, which is the value the calls in OPTION_CLICK
		' pass.
		titleL(0).BringToFront()
		divideT(0).BringToFront()
		divideL(0).BringToFront()
		' テンプレート非表示
		titleL0.Visible = False
		divideT0.Visible = False
		divideL0.Visible = False

		' False resumes layout without forcing an immediate layout pass.
		Me.ResumeLayout(False)
	End Sub
	'-------------------------------------------------------------------------------
	'	ラベル・テキスト追加処理（バイト区切）
	'-------------------------------------------------------------------------------
	Private Sub BYTE_LOAD(ByRef Ictr_min As Integer, ByRef Ictr_max As Integer)
		' Same scheme as DIVIDE_LOAD, but each row has five controls on bytePA: a fixed label, a
		' start text box, a label, a length text box and a closing label.
		Dim i_count As Integer
		Dim IsingleSA As Integer
		Dim i_top As Integer
		Dim ITop_sa As Integer

		IsingleSA = 2									' テキスト間の間隔

		titleL0.Text = ""
		byte0L0.Text = "先頭から"
		byte1T0.Text = ""
		byte1L0.Text = "バイト～"
		byte2T0.Text = ""
		byte2L0.Text = "バイト分"
		Me.SuspendLayout()
		'Configure dynamic controls
		ReDim titleL(30)
		' These arrays are also reset to 0–30, so there can be at most 31 rows.
		ReDim byte0L(30)
		ReDim byte1T(30)
		ReDim byte1L(30)
		ReDim byte2T(30)
		ReDim byte2L(30)

		' Uses the same row spacing rule as DIVIDE_LOAD, so headings line up with both layouts.
		ITop_sa = titleL0.Height + IsingleSA

		' 配列ラベル・テキスト追加
		For i_count = Ictr_min To Ictr_max
			i_top = ITop_sa * i_count
			' 見出し
			titleL(i_count) = New Label
			Call Usefle.CtlCopyArrayLbl(titleL0, titleL(i_count), titleL0.Left,
								titleL0.Top + i_top)
			Me.Controls.Add(titleL(i_count))

			byte0L(i_count) = New Label
			Call Usefle.CtlCopyArrayLbl(byte0L0, byte0L(i_count), byte0L0.Left,
						byte0L0.Top + i_top)
			bytePA.Controls.Add(byte0L(i_count))

			'Textの配列を作る
			byte1T(i_count) = New TextBox				' ～まで
			Call Usefle.CtlCopyArrayTxt(byte1T0, byte1T(i_count), byte1T0.Left,
						byte1T0.Top + i_top)
			bytePA.Controls.Add(byte1T(i_count))

			'Labelの配列を作る
			byte1L(i_count) = New Label					' ～バイト
			Call Usefle.CtlCopyArrayLbl(byte1L0, byte1L(i_count), byte1L0.Left,
						byte1L0.Top + i_top)
			bytePA.Controls.Add(byte1L(i_count))

			'Textの配列を作る
			byte2T(i_count) = New TextBox				' か分
			Call Usefle.CtlCopyArrayTxt(byte2T0, byte2T(i_count), byte2T0.Left,
						byte2T0.Top + i_top)
			bytePA.Controls.Add(byte2T(i_count))

			'Labelの配列を作る
			byte2L(i_count) = New Label
			Call Usefle.CtlCopyArrayLbl(byte2L0, byte2L(i_count), byte2L0.Left,
					byte2L0.Top + i_top)
			bytePA.Controls.Add(byte2L(i_count))

		Next i_count
		titleL(0).BringToFront()
		byte0L(0).BringToFront()
		byte1T(0).BringToFront()
		byte1L(0).BringToFront()
		byte2T(0).BringToFront()
		byte2L(0).BringToFront()

		' テンプレート非表示
		titleL0.Visible = False
		byte0L0.Visible = False
		byte1T0.Visible = False
		byte1L0.Visible = False
		byte2T0.Visible = False
		byte2L0.Visible = False
		Me.ResumeLayout(False)

	End Sub
	'-------------------------------------------------------------------------------
	'	ORIGINAL処理 既に登録されている先頭の合頁データは、処分する
	'-------------------------------------------------------------------------------
	Private Sub ORIGINAL_3(ByRef yr_dcCON As System.Data.OleDb.OleDbConnection)
		Dim Sdata As String                      ' 読み込んだ一行データ
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' FreeFile returns an unused file number. The same number must later be passed to
		' FileClose.
		IfileNo = FreeFile()									' ファイル番号
		FileOpen(IfileNo, SimportDB, OpenMode.Input)
		Do While Not EOF(IfileNo)									' インプット・ファイルの最後を確認
			' １行ずつ読み込み
			Sdata = LineInput(IfileNo)
			' 読み込んだレコード数 ＋１
			Irec_no = Irec_no + 1
			' Irec_no is not reset in this routine, so counting continues from its current value.
			' Format with an empty pattern prints the plain numbers, for example "12 / 40".
			noL.Text = Format(Irec_no, "") & " / " & Format(Irec_suu, "")
			' 読み込んだレコードの見える
			If Irec_suu >= Irec_no Then
				copyPB.Value = Irec_no
			End If
			'データ読み込み
			Call DATA_YOMI_ORIGINAL3(Sdata)
			'データの登録
			Call DATA_ADD_CAST(yr_dcCON)
			' DoEvents runs after each line so the form repaints and still responds during a long
			' import.
			Application.DoEvents()
		Loop
		'（インポートファイルをクローズする）
		FileClose(IfileNo)

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' Yes shows Serr_mozi in the modal MGreseF, and No runs the cancel handler. Either way the
		' form then returns to stage 1.
		If MsgBox("すべてのデータを読み込みました。データを保存して宜しいですか？", _
					MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

			MGreseF.mgT.Text = Serr_mozi
			MGreseF.ShowDialog()
		Else
			Call cancelB_Click(cancelB, New System.EventArgs())	   'ｷｬﾝｾﾙ
		End If

		' データ読込モードを切り替え
		Call EnabledConcrol(1)

	End Sub

	'-------------------------------------------------------------------------------
	'	ORIGINAL処理
	'-------------------------------------------------------------------------------
	Private Sub ORIGINAL_1(ByRef yr_dcCON As System.Data.OleDb.OleDbConnection)
		' Identical to ORIGINAL_3 except that each line is parsed by DATA_YOMI_ORIGINAL.
		Dim Sdata As String                      ' 読み込んだ一行データ
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		IfileNo = FreeFile()									' ファイル番号
		FileOpen(IfileNo, SimportDB, OpenMode.Input)
		Do While Not EOF(IfileNo)									' インプット・ファイルの最後を確認
			' １行ずつ読み込み
			Sdata = LineInput(IfileNo)
			' 読み込んだレコード数 ＋１
			Irec_no = Irec_no + 1
			noL.Text = Format(Irec_no, "") & " / " & Format(Irec_suu, "")
			' 読み込んだレコードの見える
			If Irec_suu >= Irec_no Then
				copyPB.Value = Irec_no
			End If
			'データ読み込み
			Call DATA_YOMI_ORIGINAL(Sdata)
			'データの登録
			Call DATA_ADD_CAST(yr_dcCON)
			Application.DoEvents()
		Loop
		'（インポートファイルをクローズする）
		FileClose(IfileNo)

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		If MsgBox("すべてのデータを読み込みました。データを保存して宜しいですか？", _
					MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

			MGreseF.mgT.Text = Serr_mozi
			MGreseF.ShowDialog()
		Else
			Call cancelB_Click(cancelB, New System.EventArgs())	   'ｷｬﾝｾﾙ
		End If

		' データ読込モードを切り替え
		Call EnabledConcrol(1)

	End Sub
	'-------------------------------------------------------------------------------
	'	ORIGINAL_2処理
	'-------------------------------------------------------------------------------
	Private Sub ORIGINAL_2(ByRef yr_dcCON As System.Data.OleDb.OleDbConnection)
		Dim IfileNo_opt As Integer					' オプションファイル番号
		Dim yr_Lng_max, yr_Lng_kensuu As Long		' 読み込んだレコード数
		Dim yr_kensuu(1) As Long					' 複数のファイルの件数を順に配列する
		' エラーが発生しても次へ移る
		On Error Resume Next
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		Dim Soption2 As String							' オプションの設定結果
		Dim Sdata, Sdata_option2 As String 		' 読み込んだ一行データ

		' ＣｏｍｍｏｎＤｉａｌｏｇコントロールの詳細については、
		' ヘルプを参照してください。
		fileOFD.Filter = "すべてのファイル (*.*)|*.*|保険 ファイル (*.csv)|*.csv"
		fileOFD.FilterIndex = 2
		' ダイアログボックス加工処理
		If fileOFD.ShowDialog() <> DialogResult.OK Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Call EnabledConcrol(1)
			Exit Sub
		End If

		Soption2 = fileOFD.FileName

		' ファイル番号を調べる
		IfileNo = FreeFile()

		'Ｌｏｏｋファイルの回数を調べファイルの件数を数える
		FileOpen(IfileNo, SimportDB, OpenMode.Input)
		' The first pass only counts lines, adding to the current Irec_suu, so the progress bar
		' maximum can be set before the import pass.
		Do While Not EOF(IfileNo)									' インプット・ファイルの最後を確認
			' １行ずつ読み込み
			Sdata = LineInput(IfileNo)
			' 読み込んだレコード数 ＋１
			Irec_suu = Irec_suu + 1
			' 件数を表示するのは乱発
		Loop
		'（インポートファイルをクローズする）
		FileClose(IfileNo)

		' 読み込んだレコードをプログレスバーに見える
		If Irec_suu >= 1 Then
			copyPB.Maximum = Irec_suu
		End If

		' Control名をファイル番号に入れる
		IfileNo = FreeFile()
		' Controlのファイルをオープンする
		FileOpen(IfileNo, SimportDB, OpenMode.Input)

		' EOFがTrueと成ればエンドオブファイル(End of file)という。
		' エンドオブファイル(End of file)
		' 内容は「End of file Input #N」の形式
		' 原因は「入力時：ファイルにデータがない」
		' （データのないファイルから読み込む時に発生するエラー）
		Do While Not EOF(IfileNo)                   ' インプット・ファイルの最後を確認

			' 1行に=赤字行も含めて読み込む
			Sdata = LineInput(IfileNo)

			' 読み込んだレコード数 ＋１
			Irec_no = Irec_no + 1

			' UIへのデータ表示件数
			Me.noL.Text = System.String.Concat(Strings.Format(Irec_no, ""), " / ", Strings.Format(Irec_suu, ""))

			' 読み込んだレコードの見える
			If Irec_suu >= Irec_no Then
				Me.copyPB.Value = Irec_no
			End If

			'Ｚ項目
			yr_kensuu(0) = Val(Usefle.SeekStrLeft(Sdata, ",", 1))

			' The second file is reopened from its start for every line of the main file.
			IfileNo_opt = FreeFile()
			FileOpen(IfileNo_opt, Soption2, OpenMode.Input)

			' EOFがTrueと成ればエンドオブファイル(End of file)という。
			' エンドオブファイル(End of file)
			' 内容は「End of file Input #N」の形式
			' 原因は「入力時：ファイルにデータがない」
			' （データのないファイルから読み込む時に発生するエラー）
			Do While Not EOF(IfileNo_opt)

				' 1行に=赤字行も含めて読み込む
				Sdata_option2 = LineInput(IfileNo_opt)

				'読み込んだレコードがｶｳﾝﾄ・ｱｯパしてるか
				yr_Lng_kensuu = yr_Lng_kensuu + 1
				' Neither counter is reset between main lines, and yr_Lng_max is set to the
				' counter after each test. Because the counter only grows, this test holds on
				' every line.
				If yr_Lng_kensuu >= yr_Lng_max Then

					yr_Lng_max = yr_Lng_kensuu

					'Ｚ項目
					yr_kensuu(1) = Val(Usefle.SeekStrLeft(Sdata_option2, ",", 1))

					' 数字が一致すれば
					If yr_kensuu(0) = yr_kensuu(1) Then
						' Only the first matching line of the second file is used, and Exit Do
						' ends that scan. A main line with no match adds nothing.
						Call DATA_YOMI_ORIGINAL_2(Sdata, Sdata_option2)
						'データの登録
						Call DATA_ADD_CAST(yr_dcCON)
						Exit Do
					End If

				End If

			Loop
			'（インポートファイルをクローズする）
			FileClose(IfileNo_opt)

			' コントロールは処理中もユーザーと対話
			System.Windows.Forms.Application.DoEvents()
		Loop
		'（インポートファイルをクローズする）
		FileClose(IfileNo)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		If MsgBox("すべてのデータを読み込みました。データを保存して宜しいですか？", _
					MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

			MGreseF.mgT.Text = Serr_mozi
			MGreseF.ShowDialog()
		Else
			Call cancelB_Click(cancelB, New System.EventArgs())	   'ｷｬﾝｾﾙ
		End If

		' データ読込モードを切り替え
		Call EnabledConcrol(1)
	End Sub

	'-------------------------------------------------------------------------------
	'	患者ﾃﾞｰﾀ見出し表示処理
	'-------------------------------------------------------------------------------
	Private Sub CUST_TITLE()
		Dim yr_ictr As Integer
		' Heading text comes from row 1 of Scust across its second dimension. titleL must already
		' hold a label for each of those indexes, which DIVIDE_LOAD or BYTE_LOAD provides.
		For yr_ictr = 0 To UBound(Scust, 2)
			titleL(yr_ictr).Text = Scust(1, yr_ictr)
		Next
	End Sub
	'-------------------------------------------------------------------------------
	'	医師ﾃﾞｰﾀ見出し表示処理
	'-------------------------------------------------------------------------------
	Private Sub HOSP_TITLE()
		Dim yr_ictr As Integer
		' Same as CUST_TITLE, but the headings come from Shosp.
		For yr_ictr = 0 To UBound(Shosp, 2)
			titleL(yr_ictr).Text = Shosp(1, yr_ictr)
		Next
	End Sub
	'-------------------------------------------------------------------------------
	'	オプションクリック処理
	'-------------------------------------------------------------------------------
	Private Sub OPTION_CLICK()

		' Kind 1 needs no separator. Kinds above 1 wait until Iseparate is at least 1, so clicking
		' in either order ends here once both are chosen.
		If Ikind < 1 Then Exit Sub									' クリック時には必要なデータでのｸﾘｯｸは出来ない
		If Ikind > 1 And Iseparate < 1 Then Exit Sub

		Call AllClear(False)

		Select Case Ikind
			' Kind 1 builds no layout and only enables bulk import through stage 3, skipping the
			' settings check below.
			Case 1												' ｵﾘｼﾞﾅﾙの場合には項目名がまだ表示していない
				Call EnabledConcrol(3)							' 　まとめてインポートだけ表示可能
				Exit Sub
			Case 2												' 患者
				' Ititle_end is the last heading index and also the last row built, so it must be
				' 30 or less to fit the arrays.
				Ititle_end = UBound(Scust, 2)
				Select Case Iseparate
					' Comma and tab separators build the same layout; the separator value is used
					' only later.
					Case 1										' カンマ区切
						dividePA.BringToFront()						' ラベル配列表示
						Call DIVIDE_LOAD(0, Ititle_end)				' ラベル配列作成
						Call CUST_TITLE()							' 項目見出し表示
					Case 2										' タブ区切
						dividePA.BringToFront()						' ラベル配列表示
						Call DIVIDE_LOAD(0, Ititle_end)				' ラベル配列作成
						Call CUST_TITLE()							' 項目見出し表示
					Case 3										' バイト区切
						bytePA.BringToFront()						' ラベル配列表示
						Call BYTE_LOAD(0, Ititle_end)				' ラベル配列作成
						Call CUST_TITLE()							' 項目見出し表示
				End Select
			Case 3												' 医師ﾃﾞｰﾀ
				Ititle_end = UBound(Shosp, 2)
				Select Case Iseparate
					Case 1										' カンマ区切
						dividePA.BringToFront()						' ラベル配列表示
						Call DIVIDE_LOAD(0, Ititle_end)				' ラベル配列作成
						Call HOSP_TITLE()							' 項目見出し表示
					Case 2										' タブ区切
						dividePA.BringToFront()						' ラベル配列表示
						Call DIVIDE_LOAD(0, Ititle_end)				' ラベル配列作成
						Call HOSP_TITLE()							' 項目見出し表示
					Case 3										' バイト区切
						bytePA.BringToFront()						' ラベル配列表示
						Call BYTE_LOAD(0, Ititle_end)				' ラベル配列作成
						Call HOSP_TITLE()							' 項目見出し表示
				End Select
		End Select

		' データ読込モードを切り替え
		Call EnabledConcrol(5)

		' Read-settings is enabled only when the saved file for this kind and layout already
		' exists. There are four files, one for each kind and layout pair.
		If Iseparate < 3 Then							' 設定読込制御
			If Ikind = 2 Then
				If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpCustDiv.dat") Then
					divideReadB.Enabled = True
				End If
			ElseIf Ikind = 3 Then
				If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpHospDiv.dat") Then
					divideReadB.Enabled = True
				End If
			End If
		Else
			If Ikind = 2 Then
				If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpCustByt.dat") Then
					byteReadB.Enabled = True
				End If
			ElseIf Ikind = 3 Then
				If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpHospByt.dat") Then
					byteReadB.Enabled = True
				End If
			End If
		End If


	End Sub

End Class
