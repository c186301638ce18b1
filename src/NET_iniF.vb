' A settings form where the user picks five database file paths and two on/off options, all held
' in shared IniB fields. On load it takes a named mutex check, then reads the settings file, or
' writes defaults first if the file is missing, and copies the values into the controls.
' Double-clicking a path box opens a file dialog that fills only that box. On close it warns if
' any path changed, copies the controls back into IniB and writes the settings file.
Imports System.Threading


Friend Class NET_iniF

	Inherits System.Windows.Forms.Form

#Region "コンパクト"
	Private Sub compactC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
	End Sub
	Private Sub N_COMPACT_DB(ByVal Sfolder As String, ByVal Sfile As String, ByVal Bflug As Boolean)
	End Sub
#End Region

	'DBファイルを開く
	Private Sub fileT_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fileT4.DoubleClick, fileT3.DoubleClick, fileT2.DoubleClick, fileT1.DoubleClick, fileT0.DoubleClick
		' The sender's Tag picks the case below, so each fileT box needs a Tag from 0 to 4
		' matching its number.
		Dim Index As Short = eventSender.Tag
		' Any runtime error jumps to ErrHand, which ends the handler without a message.
		On Error GoTo ErrHand

		fileCDOpen.Filter = "データベース ファイル (*.mdb)|*.mdb|すべてのファイル (*.*)|*.*"
		fileCDOpen.FilterIndex = 1
		fileCDOpen.InitialDirectory = "c:"
		' Cancelling leaves the box's current text unchanged.
		If fileCDOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
		Dim vfileName As String = fileCDOpen.FileName
		Select Case Index
			Case 0
				' The check is a substring test on the full path, so a folder name also counts,
				' e.g. C:\Prepare\x.mdb passes.
				If (InStr(vfileName, "Prepare") = 0 And InStr(vfileName, "調剤") = 0) Then
					MsgBox("処方データベース(Prepare12.mdb)を選択して下さい。")
					Exit Sub
				End If
				fileT0.Text = vfileName
			Case 1
				If (InStr(vfileName, "drugDB") = 0) Then
					MsgBox("医薬品データベース(drugDB12.mdb)を選択して下さい。")
					Exit Sub
				End If
				fileT1.Text = vfileName
			Case 2
				If (InStr(vfileName, "yakuDB") = 0) Then
					MsgBox("薬歴データベース(yakuDB.mdb)を選択して下さい。")
					Exit Sub
				End If
				fileT2.Text = vfileName
			Case 3
				If (InStr(vfileName, "Yakusoku") = 0) Then
					MsgBox("約束処方データベース(Yakusoku.mdb)を選択して下さい。")
					Exit Sub
				End If
				fileT3.Text = vfileName
			Case 4
				If (InStr(vfileName, "Youhou") = 0) Then
					MsgBox("用法データベース(Youhou.mdb)を選択して下さい。")
					Exit Sub
				End If
				fileT4.Text = vfileName
		End Select
		Exit Sub
ErrHand:
	End Sub
	''' <summary>
	''' Copies IniB into the controls; N_DATA_YOMI is the reverse.
	''' </summary>
	Private Sub N_DATA_SHOW()
		fileT0.Text = IniB.StyouDB_Sien
		fileT1.Text = IniB.SdrugDB_Sien
		fileT2.Text = IniB.SrekiDB_Sien
		fileT3.Text = IniB.SyakusokuDB
		fileT4.Text = IniB.SyouhouDB
		If IniB.BmainPC = True Then
			mainCH.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			mainCH.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If IniB.BalwaysOpen = True Then
			always_openCH.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			always_openCH.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	Private Sub N_DATA_YOMI()
		IniB.StyouDB_Sien = Trim(fileT0.Text)
		IniB.SdrugDB_Sien = Trim(fileT1.Text)
		IniB.SrekiDB_Sien = Trim(fileT2.Text)
		IniB.SyakusokuDB = Trim(fileT3.Text)
		IniB.SyouhouDB = Trim(fileT4.Text)
		' Any state other than Unchecked, including Indeterminate, counts as True.
		If mainCH.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			IniB.BmainPC = False
		Else
			IniB.BmainPC = True
		End If

		If always_openCH.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			IniB.BalwaysOpen = False
		Else
			IniB.BalwaysOpen = True
		End If
	End Sub

	Private Sub NET_ini7_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		If mainB.IformShow = 45 Then
			GuideB7.GuideIndicateGu("InMaNe1", 1)
		End If
	End Sub
	Private Sub NET_ini7_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' WaitOne(0) returns at once, so a second instance gets the message instead of blocking.
		Dim appMutex As Mutex = New Mutex(False, Application.ProductName)
		If appMutex.WaitOne(0, False) = False Then
			MsgBox("二重起動はできません。")
			GuideB7.FormZolder()
			Application.Exit()
		End If
		appMutex.Close()

		Usefle.Frm_Center((Me))

		' When the file is missing, defaults are reset and written first, so the file exists
		' before the values are shown.
		If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Initial\NETini.dat") = False Then
			IniB.INI_NET_RESET()
			IniB.INI_NET_WRITE()
		Else
			IniB.INI_NET_READ()
		End If
		N_DATA_SHOW()
		' Turned off here and turned back on when the form closes.
		GuideB7.FormEnabledGuide("NET_iniF", False)
	End Sub
	Private Sub NET_ini7_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' This must run before N_DATA_YOMI, which would copy the boxes into IniB and make every
        ' path match; the two check boxes are not compared.
        If (IniB.StyouDB_Sien = Trim(Me.fileT0.Text) _
            And IniB.SdrugDB_Sien = Trim(Me.fileT1.Text) _
            And IniB.SrekiDB_Sien = Trim(Me.fileT2.Text) _
            And IniB.SyakusokuDB = Trim(Me.fileT3.Text) _
            And IniB.SyouhouDB = Trim(Me.fileT4.Text)) = False Then
            MsgBox("参照するデータベースファイルが変更されました。本ソフトを一度終了しから立ち上げて下さい。")
        End If

        N_DATA_YOMI()
        ' Settings are written on every close, even when nothing changed.
        IniB.INI_NET_WRITE()
        GuideB7.FormEnabledGuide("NET_iniF", True)
        GuideB7.GuideRelationBackGu("Useful", "InitialMaintenance", "")
    End Sub
    Private Sub set_closeC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles set_closeC.Click
        ' Close raises FormClosing, which saves the settings.
        If Me Is Nothing = False Then Me.Close()

    End Sub
End Class
