' Shows a dialog that lets the user pick a matching drug when an entered or recalled drug has no
' match, in one of three modes chosen by InsuDataB.IsynchroFlug. On load it reads every row of
' mainB.synchroREA, which must already be open before the form shows, and lists each row as
' '|'-separated columns. In modes 1 and 3, when the stock database is on and the grade is above 3,
' it also looks up each drug's stock count over a connection from mainB.OpenNewStockCON. The
' chosen row's ID goes back through InsuDataB.SsynchroID, which is set to an empty string on
' cancel.
Option Strict Off
Option Explicit On

Imports System.Data                 'ADO.NET使用
Imports System.Data.OleDb			'ADO.NET使用Access

Public Class synchroF

	''' <summary>
	''' Leaving with an empty SsynchroID tells the caller no list entry matched; the button caption
	''' changes by mode but the result is the same.
	''' </summary>
	Private Sub continueC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles continueB.Click
		InsuDataB.SsynchroID = ""
		Me.Close()
	End Sub

	Private Sub synchroF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim DataCMD As OleDbCommand = Nothing
		Dim DataREA As OleDbDataReader = Nothing
		Dim zaikosu As String
		Dim DataCON As OleDbConnection

		zaikosu = ""
		' The connection is opened in every mode, though only modes 1 and 3 query it; the Finally
		' block closes it even if reading fails.
		DataCON = mainB.OpenNewStockCON
		Try
		' A flag outside 1 to 3 leaves the labels and list as they are, and only the guide and
		' cursor steps run.
		Select Case InsuDataB.IsynchroFlug
			Case 1      '薬剤情報シンクロ
				Me.Text = "シンクロ[薬剤情報]"
				Me.continueB.Text = "キャンセル"
				Me.titleL.Text = "写真ファイル名"
				Me.commentL.Text = "上記、入力された医薬品に関する、医薬品情報又は写真情報が存在しませんでした。" & Chr(13) & Chr(10) & _
				"下記のリストに該当品が存在すれば選択してください。" & Chr(13) & Chr(10) & _
				"リストに存在しない場合「キャンセル」ボタンをクリックしてください。" & Chr(13) & Chr(10) & _
				Chr(13) & Chr(10) & _
				"薬剤情報表示時に､薬情データが入力されていないか､医薬品の写真が見当たらない場合に表示されます｡" & Chr(13) & Chr(10) & _
				"医薬品をリストから選択した場合､選択した医薬品の薬情データを新規医薬品データにコピーし､" & _
				"医薬品写真ファイルを新YJコードで複製します｡"
				' The stock header shows only under the same stock-and-grade test that is applied
				' to each row below.
				If mainB.BdbStock = True AndAlso mainB.Igrade > 3 Then
					Me.zaikoL.Visible = True
					Me.zaikoL.Text = "在庫"
				Else
					Me.zaikoL.Visible = False
				End If
				synchroT.Text = InsuDataB.SsynchroMozi
				synchroLI.Items.Clear()
				' Reads synchroREA to its end, so this forward-only reader is used up by the
				' dialog.
				Do Until mainB.synchroREA.Read = False
					If mainB.BdbStock = True AndAlso mainB.Igrade > 3 Then
						DataCMD = New OleDbCommand
						DataCMD.Connection = DataCON
						' Joins stocks to drugs and matches DR_resecode against the listed row's
						' D_ID.
						DataCMD.CommandText = "SELECT ST_number FROM stocks,drugs WHERE DR_ID=ST_dr_ID AND DR_resecode=?"
						DataCMD.Parameters.AddWithValue("?", Usefle.StrCheck(mainB.synchroREA("D_ID")))
						DataREA = DataCMD.ExecuteReader
						If DataREA.HasRows = True Then
							' If several stock rows match, the last one read wins; for ST_number
							' 12 the cell becomes 在_12.
							Do While DataREA.Read = True
								zaikosu = "在_" & Format(Val(DataREA("ST_number")), "")
							Loop
						Else
							' Resetting here keeps the previous row's count from carrying over to
							' a drug with no stock row.
							zaikosu = ""
						End If
						If DataREA.IsClosed = False Then DataREA.Close()
						' Each row gets its own command and reader, released before the next row;
						' the Finally block covers a failure partway through a row.
						If Not DataCMD Is Nothing Then DataCMD.Dispose()
					End If

					' Columns are name (40), price (10, via StrBR), D_ID (12), kizyunCode (15),
					' picture name with .jpg appended (15) and stock (10); the selection handler
					' splits on these same '|' separators.
					synchroLI.Items.Add(Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_name")), 40) & "|" & Usefle.StrBR(mainB.synchroREA("D_yakka"), 10) & _
					"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_ID")), 12) & "|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_kizyunCode")), 15) & _
					"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_picture")) & ".jpg", 15) & "|" & Usefle.StrBL(zaikosu, 10))    '薬情シンクロ
				Loop
			Case 2      '在庫シンクロ
				Me.Text = "シンクロ[在庫管理]"
				Me.continueB.Text = "未登録在庫品"
				Me.titleL.Text = "経過措置"
				Me.commentL.Text = "上記、入力された医薬品に関するIDが、在庫医薬品データベースに存在しませんでした。" & Chr(13) & Chr(10) & _
				"下記の在庫医薬品リストに該当品が存在すれば選択してください。" & Chr(13) & Chr(10) & _
				"リストに存在しない場合「未登録在庫品」ボタンをクリックしてください。" & Chr(13) & Chr(10) & _
				Chr(13) & Chr(10) & _
				"経過措置で調剤データベースと在庫データベース間で整合性が取れなくなった可能性がある場合に表示されます｡" & Chr(13) & Chr(10) & _
				"新規の医薬品と同じ医薬品をリストから選択した場合､在庫データベースの請求コードと厚労省コードと医薬品名を更新するか、" & _
				"調剤データベースの過去の処方データの医薬品コードを更新し､患者データのアレルギー薬と併用薬のコードを更新するか、選択できます。"
				If mainB.BdbStock = True AndAlso mainB.Igrade > 3 Then
					Me.zaikoL.Visible = True
					Me.zaikoL.Text = "在庫登録日"
				Else
					Me.zaikoL.Visible = False
				End If
				synchroT.Text = InsuDataB.SsynchroMozi
				synchroLI.Items.Clear()
				Do Until mainB.synchroREA.Read = False
					' With stock enabled a sixth column, the registration date, is added;
					' otherwise rows have five columns.
					If mainB.BdbStock = True AndAlso mainB.Igrade > 3 Then
						synchroLI.Items.Add(Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_name")), 40) & "|" & Usefle.StrBR(mainB.synchroREA("DR_yakka"), 10) & _
						"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_ID")), 12) & "|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_standard")), 15) & _
						"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_keikaDate")), 12) & "|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_registration")), 13))    '在庫シンクロ
					Else
						synchroLI.Items.Add(Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_name")), 40) & "|" & Usefle.StrBR(mainB.synchroREA("DR_yakka"), 10) & _
						"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_ID")), 12) & "|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_standard")), 15) & _
						"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("DR_keikaDate")), 12))    '在庫シンクロ
					End If
				Loop
			Case 3      'do処方シンクロ
				Me.Text = "シンクロ[Do処方]"
				Me.continueB.Text = "該当品なし"
				Me.titleL.Text = "経過措置"
				Me.commentL.Text = "上記、Do処方で呼び出された医薬品に関するデータが、医薬品データベースに存在しませんでした。経過措置になった可能性があります。" & Chr(13) & Chr(10) & _
				"下記のリストに、経過措置医薬品に該当する医薬品が存在すれば選択してください。" & Chr(13) & Chr(10) & _
				"リストに存在しない場合「該当品なし」ボタンをクリックしてください。" & Chr(13) & Chr(10) & _
				Chr(13) & Chr(10) & _
				"Do処方の場合に､経過措置などで請求コードが変更されている場合に表示されます｡" & Chr(13) & Chr(10) & _
				"医薬品をリストから選択した場合､過去の処方データの医薬品コードを更新し､患者データのアレルギー薬と併用薬のコードを更新し､" & _
				"選択した医薬品の薬情データを新規医薬品データにコピーし､医薬品写真ファイルを新YJコードで複製します｡"
				If mainB.BdbStock = True AndAlso mainB.Igrade > 3 Then
					Me.zaikoL.Visible = True
					Me.zaikoL.Text = "在庫"
				Else
					Me.zaikoL.Visible = False
				End If
				synchroT.Text = InsuDataB.SsynchroMozi
				synchroLI.Items.Clear()
				' Same per-row stock lookup as mode 1, but the fifth column shows D_keikaDate
				' instead of the picture file.
				Do Until mainB.synchroREA.Read = False
					If mainB.BdbStock = True AndAlso mainB.Igrade > 3 Then
						DataCMD = New OleDbCommand
						DataCMD.Connection = DataCON
						DataCMD.CommandText = "SELECT ST_number FROM stocks,drugs WHERE DR_ID=ST_dr_ID AND DR_resecode=?"
						DataCMD.Parameters.AddWithValue("?", Usefle.StrCheck(mainB.synchroREA("D_ID")))
						DataREA = DataCMD.ExecuteReader
						If DataREA.HasRows = True Then
							Do While DataREA.Read = True
								zaikosu = "在_" & Format(Val(DataREA("ST_number")), "")
							Loop
						Else
							zaikosu = ""
						End If
						If DataREA.IsClosed = False Then DataREA.Close()
						If Not DataCMD Is Nothing Then DataCMD.Dispose()
					End If

					synchroLI.Items.Add(Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_name")), 40) & "|" & Usefle.StrBR(mainB.synchroREA("D_yakka"), 10) & _
					"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_ID")), 12) & "|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_kizyunCode")), 15) & _
					"|" & Usefle.StrBL(Usefle.StrCheck(mainB.synchroREA("D_keikaDate")), 15) & "|" & Usefle.StrBL(zaikosu, 10))              'Doシンクロ
				Loop
		End Select
		Finally
			' Guards against a reader that was never created or is already closed; the command may
			' already have been disposed in the loop.
			If Not DataREA Is Nothing AndAlso DataREA.IsClosed = False Then DataREA.Close()
			If Not DataCMD Is Nothing Then DataCMD.Dispose()
			mainB.CloseNewStockCON(DataCON)
		End Try

		' Runs after the connection is closed, passing the current mode.
		GuideB7.GuideIndicateGu("Useful7", InsuDataB.IsynchroFlug)
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Runs on every selection change; the SeekStrLeft piece with index 1 is shown for
	''' confirmation, and the trimmed SeekStrRight piece with index 2 becomes SsynchroID.
	''' </summary>
	Private Sub synchroLI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles synchroLI.SelectedIndexChanged
		Select Case InsuDataB.IsynchroFlug
			Case 1      '薬剤情報シンクロ
				If MsgBox("データをインポートする医薬品は ( " & Usefle.SeekStrLeft(synchroLI.Text, "|", 1) & " ) で宜しいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
					InsuDataB.SsynchroID = Trim(Usefle.SeekStrRight(synchroLI.Text, "|", 2))
				Else
					' Answering No clears the ID and keeps the dialog open so that another row can
					' be chosen.
					InsuDataB.SsynchroID = ""
					Exit Sub
				End If
			Case 2      '在庫シンクロ
				If MsgBox("処理する医薬品は ( " & Usefle.SeekStrLeft(synchroLI.Text, "|", 1) & " ) で宜しいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
					InsuDataB.SsynchroID = Trim(Usefle.SeekStrRight(synchroLI.Text, "|", 2))
				Else
					InsuDataB.SsynchroID = ""
					Exit Sub
				End If
			Case 3      'do処方シンクロ
				If MsgBox("処方された医薬品は ( " & Usefle.SeekStrLeft(synchroLI.Text, "|", 1) & " ) で宜しいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
					InsuDataB.SsynchroID = Trim(Usefle.SeekStrRight(synchroLI.Text, "|", 2))
				Else
					InsuDataB.SsynchroID = ""
					Exit Sub
				End If
		End Select
		' Reached after a Yes answer, or for a flag outside 1 to 3, in which case SsynchroID keeps
		' its earlier value.
		Me.Close()
	End Sub
End Class
