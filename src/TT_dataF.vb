' Maintains patient rows in the insu_custs table from one form: a combo box lists names sorted by
' IC_furigana, and five text boxes, insu_custT0 to insu_custT4, show the IC_custTelID,
' IC_customer, IC_furigana, IC_distinction and IC_birthdate columns of the chosen row. The add,
' update and delete buttons set iMode and switch the buttons through ENABLED_Cmmand, and OK then
' runs CUST_CHECK and dispatches to AddOk, UpdateOk or DeleteOk, after which this combo and the
' one on mainF are refilled. Sindex carries the selected row's IC_custTelID from selection to the
' final write, and Scust the name as it stood when an update began. Database work opens a
' connection with OpenNewTyouzaiCON and hands it back to CloseNewTyouzaiCON. Because KeyPreview is
' set on load, F1 to F8 and Home reach the form as shortcuts before any control sees them.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Friend Class TT_dataF
	Inherits System.Windows.Forms.Form
	Private iMode As Short '0-修正 1-追加 2-削除
	Private Isubject As Short '主題
	''' <summary>
	''' IC_custTelID of the row loaded by a selection; an empty string means no row is chosen, and
	''' update and delete refuse to start in that state.
	''' </summary>
	Private Sindex As String
	''' <summary>
	''' Name as it was when an update began, so UpdateOk and the name box skip the duplicate-name
	''' check when the name is left unchanged.
	''' </summary>
	Private Scust As String
	Private Sdoct As String
	Private Smedi As String
	''' <summary>
	''' Reading text returned by StrKatakana for the name box, waiting to be appended to the
	''' furigana box on the next Enter.
	''' </summary>
	Private Sin_data As String
	Private Skatakana As String 'ふりがな
	''' <summary>
	''' Nonzero only while an add or update is in progress; the Enter-key chain between the text
	''' boxes works only then.
	''' </summary>
	Private Icontinue As Short
	Private Ikind_list As Short
	''' <summary>
	''' True while the combo holds only the patients matching a typed birthdate, so the next
	''' selection reloads the full list.
	''' </summary>
	Private Bcust_birthD As Boolean '生年月日不明データ
	Private Baddress As Boolean '住所録
	''' <summary>
	''' Set by the Home key in KeyDown so the form's KeyPress handler swallows the character that
	''' follows; every other key clears it.
	''' </summary>
	Private Bform_key As Boolean
    Private Bdatafrm_act As Boolean
    Public Shared FormInstance As TT_dataF
    '＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
	Private Sub addB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addB.Click
		' Add mode starts from empty boxes with no selected row, so Sindex is cleared and the
		' combo is locked until OK or cancel.
		iMode = 1
		Sindex = ""
		Me.Text = "追 加"
		Call ENABLED_Cmmand(2)
		' Turns on the Enter-key chain, so Enter in each box moves focus on to the next one.
		Icontinue = 1
		Select Case Isubject
			Case 0 '顧客
				cust_nameCO.Enabled = False
				Ikind_list = 1
				Call CUST_ENABLED(True)
				insu_custT0.Text = ""
				insu_custT1.Text = ""
				insu_custT2.Text = ""
				insu_custT3.Text = ""
				insu_custT4.Text = ""
				
				insu_custL0.Text = "電話番号"
                If (insu_custT0.Enabled) Then insu_custT0.Focus()
				
		End Select
	End Sub
	Private Sub ENABLED_Cmmand(ByRef Iflug As Short)
		' 0 is the idle state (only add and close), 1 is a row-selected state (add, update, delete
		' and close), and 2 is an edit in progress (only OK and cancel), so an edit can only end
		' through OK or cancel.
		Select Case Iflug
			Case 0
				addB.Enabled = True
				updateB.Enabled = False
				deleteB.Enabled = False
				okB.Enabled = False
				cancelB.Enabled = False
				closeB.Enabled = True
			Case 1
				addB.Enabled = True
				updateB.Enabled = True
				deleteB.Enabled = True
				okB.Enabled = False
				cancelB.Enabled = False
				closeB.Enabled = True
			Case 2
				addB.Enabled = False
				updateB.Enabled = False
				deleteB.Enabled = False
				okB.Enabled = True
				cancelB.Enabled = True
				closeB.Enabled = False
		End Select
	End Sub
	
	Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
		
		' Leaves any text in the boxes as it is but locks them and clears the selection keys, so a
		' following update or delete first needs a new selection.
		Select Case Isubject
			Case 0 '顧客
				cust_nameCO.Enabled = True
				Call CUST_ENABLED(False)
		End Select
		Sindex = ""
		Scust = ""
		Sdoct = ""
		Smedi = ""
		Icontinue = 0
		Call ENABLED_Cmmand(0)
		Call Focus_Main_DA()
	End Sub
	
	
	Private Sub insu_custT2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles insu_custT2.Enter
		Call SelCtlTe(insu_custT2)
	End Sub
	Private Sub insu_custT2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles insu_custT2.KeyPress
		' Attached to the same event as insu_custT_KeyPress; Enter moves on to the sex box only
		' during an edit, while Tab always moves on.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = System.Windows.Forms.Keys.Return Then
			KeyAscii = 0
			If Icontinue Then
				If insu_custT3.Enabled = True Then insu_custT3.Focus()
			End If
		ElseIf KeyAscii = 9 Then 
			KeyAscii = 0
			If insu_custT3.Enabled = True Then insu_custT3.Focus()
		End If
		' Writing back character 0 and marking the event handled keeps the Enter or Tab out of the
		' text box.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub cust_nameCO_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cust_nameCO.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		On Error GoTo cust_nameCO_ERR
		Dim sDay As String
		Dim Iint As Integer
		Dim Midyn As OleDbConnection
		Dim INS01 As OleDbCommand
		Dim reader As OleDbDataReader
		
		' Enter reads the combo text as a birthdate and lists the patients born that day; text
		' that is not a date raises error 13, which the handler ends without a message.
		If KeyAscii = System.Windows.Forms.Keys.Return Then
			Midyn = OpenNewTyouzaiCON()
			KeyAscii = 0
			Bcust_birthD = False
			INS01 = New OleDbCommand
			Iint = 0
			INS01.Connection = Midyn
			sDay = Format(DateValue(cust_nameCO.Text), "yyyy/MM/dd")
			' A data reader only reads forward, so the same query runs once to count the matches
			' and again to use them.
			INS01.CommandText = "SELECT IC_customer FROM insu_custs WHERE IC_birthdate=? ORDER BY IC_furigana"
			INS01.Parameters.AddWithValue("?", sDay)
			reader = INS01.ExecuteReader
			If reader.HasRows Then
				Do While reader.Read()
					Iint = Iint + 1
				Loop 
			End If
			If reader.IsClosed = False Then reader.Close()
			' One match loads that patient directly, several matches replace the combo items with
			' just those names, and none puts a no-match message into the combo text.
			If Iint = 1 Then
				reader = INS01.ExecuteReader
				If reader.HasRows Then
					Do While reader.Read()
						cust_nameCO.Text = StrCheck(reader("IC_customer"))
					Loop 
				End If
				If reader.IsClosed = False Then reader.Close()
				' Calls the selection handler by hand, since setting Text alone is not relied on
				' to load the row.
				Call cust_nameCO_SelectedIndexChanged(cust_nameCO, New System.EventArgs())
			ElseIf Iint > 1 Then 
				reader = INS01.ExecuteReader
				Call Me.COMBO_CUST_CHENGE_D(reader)
				If reader.IsClosed = False Then reader.Close()
				' Set after the list is narrowed so the next selection reloads the full patient
				' list.
				Bcust_birthD = True
			Else
				cust_nameCO.Text = "該当者なし"
				cust_nameCO.Focus()
			End If
			If Not INS01 Is Nothing Then INS01.Dispose()
			Call CloseNewTyouzaiCON(Midyn)
		ElseIf KeyAscii = 9 Then 
			KeyAscii = 0
			If insu_custT0.Enabled = True Then insu_custT0.Focus()
		End If
		' Runs for every key, including ordinary typing, so the update and delete buttons become
		' available as soon as the combo is used.
		Call ENABLED_Cmmand(1)
		
		On Error GoTo 0
		GoTo cust_nameCO_EXT
cust_nameCO_ERR: 
		
		If Not INS01 Is Nothing Then INS01.Dispose()
		If Not Midyn Is Nothing Then Call CloseNewTyouzaiCON(Midyn)
		' Error 13, which DateValue raises for text that is not a date, ends quietly so a name
		' typed into the combo gives no message.
		If Err.Number <> 13 Then
			MsgBox(ErrorToString(Err.Number))
		End If
cust_nameCO_EXT: 
		
		' The error path falls through to here as well, so an Enter that failed is still kept out
		' of the combo.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	Private Sub deleteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteB.Click
		' Deleting needs a row loaded by selection; Sindex is the key that DeleteOk deletes by.
		If Sindex = "" Then
			Select Case Isubject
				Case 0 '顧客
					MsgBox("削除する患者名を、リストから選択して下さい。")
					cust_nameCO.Focus()
					Exit Sub
			End Select
		Else
			' The boxes stay locked in delete mode; the row being deleted is only shown, not
			' edited.
			iMode = 2
			Me.Text = "削 除"
			Call ENABLED_Cmmand(2)
			Select Case Isubject
				Case 0 '顧客
					cust_nameCO.Enabled = False
			End Select
		End If
	End Sub
	Private Sub TT_dataF_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Swallows the character that follows a Home press handled in KeyDown.
		If Bform_key Then KeyAscii = 0
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	Private Sub Focus_Main_DA()
		' The combo takes focus whenever it is enabled, that is outside an edit; during an edit
		' focus goes to the phone box.
		If cust_nameCO.Enabled Then
			cust_nameCO.Focus()
		ElseIf insu_custT0.Enabled Then 
			insu_custT0.Focus()
		End If
	End Sub
	Private Sub cust_nameCO_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cust_nameCO.SelectedIndexChanged
		
		' Errors are skipped, so a failed load still reaches the button switch and the cursor
		' reset below.
		On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' On a successful load Sindex takes the IC_custTelID that IN_CustText has just put into
		' insu_custT0, and the boxes are locked for viewing.
		If IN_CustText(Trim(cust_nameCO.Text)) Then
			Sindex = Trim(insu_custT0.Text)
			Call CUST_ENABLED(False)
		End If
		Dim Midyn As OleDbConnection
		Dim INS01 As OleDbCommand
		Dim reader As OleDbDataReader
		' After a birthdate search the combo holds only the matches; reloading the full list here
		' restores it once a patient has been chosen.
		If Bcust_birthD Then
			Midyn = OpenNewTyouzaiCON()
			INS01 = New OleDbCommand
			INS01.Connection = Midyn
			INS01.CommandText = "SELECT IC_customer FROM insu_custs ORDER BY IC_furigana"
			reader = INS01.ExecuteReader
			Call COMBO_CUST_CHENGE_D(reader)
			If reader.IsClosed = False Then reader.Close()
			If Not INS01 Is Nothing Then INS01.Dispose()
			Call CloseNewTyouzaiCON(Midyn)
			Bcust_birthD = False
		End If
		Call ENABLED_Cmmand(1)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	
	''' <summary>
	''' Runs before every OK action and returns True only after reaching the end; an early exit or a
	''' trip through the error label returns the default False, so okB_Click stops.
	''' </summary>
	Private Function CUST_CHECK() As Boolean
		
		On Error GoTo CHECK_ERR
		
		Dim Aphone As String
		Dim Ibday As Short
		Dim Sday As String
		
		' Removes every hyphen from the phone box and writes the result back, e.g. "12-345"
		' becomes "12345", before the numeric check.
		Aphone = Trim(insu_custT0.Text)
		insu_custT0.Text = ""
		Do While Aphone <> ""
			If InStr(Aphone, "-") > 0 Then
				insu_custT0.Text = insu_custT0.Text & Microsoft.VisualBasic.Left(Aphone, InStr(Aphone, "-") - 1)
				Aphone = Mid(Aphone, InStr(Aphone, "-") + 1)
			Else
				insu_custT0.Text = insu_custT0.Text & Aphone
				Exit Do
			End If
		Loop 
		Aphone = Trim(insu_custT0.Text)
		If IsNumeric(Aphone) = False Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			MsgBox("電話番号IDは、｢-｣記号と数字のみを使用して下さい。")
			If insu_custT0.Enabled Then insu_custT0.Focus()
			Exit Function
		End If
		
		' Only the two sex marks or an empty box pass; other text is cleared and focused, and the
		' check then goes on.
		If (Len(insu_custT3.Text) > 0) And (insu_custT3.Text <> "男") And (insu_custT3.Text <> "女") Then
			MsgBox("このボックスには、性別しか入力できません。")
			insu_custT3.Text = ""
            insu_custT3.Focus()
		End If
		If Len(insu_custT4.Text) > 0 Then
			
			' Rewrites the birthdate in yyyy/MM/dd form; text DateValue cannot read raises error
			' 13 and ends at the birthdate message below.
			insu_custT4.Text = Format(DateValue(insu_custT4.Text), "yyyy/MM/dd")
			
			' Subtracts yyyyMMdd numbers and keeps all but the last four digits, which gives whole
			' years; e.g. a difference of 440214 gives 44, and a difference under 10000 gives 0.
			Sday = Format(Format(Now, "yyyyMMdd") - Format(DateValue(insu_custT4.Text), "yyyyMMdd"), "")
			If Len(Sday) > 4 Then
				Ibday = CShort(Microsoft.VisualBasic.Left(Sday, Len(Sday) - 4))
			Else
				Ibday = 0
			End If
			
			
		End If
		
		Return True
		
CHECK_ERR: 
		
		' Error 13 comes from the birthdate conversion above, so focus is sent back to the
		' birthdate box.
		If Err.Number = 13 Then 
			MsgBox("生年月日が認識できません。")
			insu_custT4.Focus()
		Else
			MsgBox(ErrorToString)
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Function
	
	''' <summary>
	''' Replaces the combo items only when the reader has rows, so an empty result leaves the
	''' current list as it is.
	''' </summary>
	Private Sub COMBO_CUST_CHENGE_D(ByRef atREA As OleDbDataReader)
		If atREA.HasRows Then
			cust_nameCO.Items.Clear()
			Do While atREA.Read()
				cust_nameCO.Items.Add(CObj(atREA("IC_customer")))
			Loop 
		End If
	End Sub
	
	Private Sub CUST_ENABLED(ByVal Bflug As Boolean)
		insu_custT0.Enabled = Bflug
		insu_custT1.Enabled = Bflug
		insu_custT2.Enabled = Bflug
		insu_custT3.Enabled = Bflug
		insu_custT4.Enabled = Bflug
	End Sub
	
	Private Sub TT_dataF_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' KeyData keeps the modifier keys above the low 16 bits, so dividing by &H10000 leaves
		' only the Shift, Ctrl and Alt flags.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		Bform_key = False
		Select Case KeyCode
			' Each function key fires its button's handler only while that button is enabled, so
			' the shortcuts follow the same state rules as the mouse.
			Case System.Windows.Forms.Keys.F1 'F1キー
				KeyCode = 0
				If addB.Enabled Then Call addB_Click(addB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F2 'F2キー
				KeyCode = 0
				If updateB.Enabled Then Call updateB_Click(updateB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F3 'F3キー
				KeyCode = 0
				If deleteB.Enabled Then Call deleteB_Click(deleteB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F4 'F4キー
				KeyCode = 0
				If okB.Enabled Then Call okB_Click(okB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F5 'F5キー
				KeyCode = 0
				If cancelB.Enabled Then Call cancelB_Click(cancelB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F8 'F8キー
				KeyCode = 0
				If closeB.Enabled Then Call closeB_Click(closeB, New System.EventArgs())
			Case System.Windows.Forms.Keys.Home
				KeyCode = 0
				Bform_key = True
				Call Focus_Main_DA()
			Case Else
				
		End Select
		' KeyCode is zeroed only for the keys handled above, so other keys pass on to the focused
		' control.
		If KeyCode = 0 Then eventArgs.Handled = True
	End Sub
	
	Private Sub TT_dataF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FormInstance = Me
		On Error GoTo TT_dataF_Load_ERR
		
		Dim Iret As Short
		Dim Midyn As OleDbConnection
		Dim INS01 As OleDbCommand
		Dim reader As OleDbDataReader
        '--------------------------------------------二重起動の禁止
        Dim MyMutex As New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)
        If MyMutex.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            Call GuideB7.FormZolder()
            System.Windows.Forms.Application.Exit()
            MyMutex.Close()
            Exit Sub
        End If
        MyMutex.Close()
        Call Frm_Center(Me)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Baddress records whether the address file exists under sApplication\TaData.
		If Dir(sApplication & "\TaData\address.mdb") <> "" Then
			Baddress = True
		Else
			Baddress = False
		End If
		Midyn = OpenNewTyouzaiCON()
		INS01 = New OleDbCommand
		INS01.Connection = Midyn
		INS01.CommandText = "SELECT IC_customer FROM insu_custs ORDER BY IC_furigana ASC"
		cust_nameCO.Items.Clear()
		reader = INS01.ExecuteReader
		If reader.HasRows Then
			Do While reader.Read()
				cust_nameCO.Items.Add(StrCheck(reader("IC_customer")))
			Loop 
		End If
		If reader.IsClosed = False Then reader.Close()
		' KeyPreview lets the form's KeyDown and KeyPress handlers see keys before the focused
		' control, which the shortcuts need.
		Me.KeyPreview = True
		Isubject = 0
		Sindex = ""
		Me.Text = "患者データ処理"
		Icontinue = 0
		Call ENABLED_Cmmand(0)
		' Second pass checks that every stored name finds its row again through IN_CustText; as a
		' side effect the boxes are left showing the last row read.
		INS01.CommandText = "SELECT IC_customer FROM insu_custs"
		reader = INS01.ExecuteReader
		If reader.HasRows Then
			Do While reader.Read()
				' IN_CustText shows its own not-found message first, so a bad row gives two
				' messages.
				If IN_CustText(StrCheck(reader("IC_customer"))) = False Then
					MsgBox("データベースに異常があります。")
				End If
			Loop 
		End If
		If reader.IsClosed = False Then reader.Close()
		If Not INS01 Is Nothing Then INS01.Dispose()
		Call CloseNewTyouzaiCON(Midyn)
		customerP.BringToFront()
		cust_nameCO.Enabled = True
        Bdatafrm_act = False
		On Error GoTo 0
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
TT_dataF_Load_ERR: 
		
		' Errors 438 and 393 are skipped silently and loading goes on with the next statement.
		If Err.Number = 438 Or Err.Number = 393 Then
			Resume Next
		End If
		' The 3/4/5 branches are for Abort/Retry/Ignore results.
		Iret = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
		Select Case Iret
			Case MsgBoxResult.Abort
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			Case MsgBoxResult.Retry
				Resume
			Case MsgBoxResult.Ignore
				
				Resume Next
			Case Else
				Exit Sub
		End Select
	End Sub
	''' <summary>
	''' Fills the five boxes from the row whose IC_customer equals vData; if several rows match, the
	''' last one read stays in the boxes, and the result is True when at least one row was found.
	''' </summary>
	Private Function IN_CustText(ByRef vData As String) As Boolean
		Dim midyn As OleDbConnection
		Dim INS03 As OleDbCommand
		Dim reader As OleDbDataReader
		midyn = OpenNewTyouzaiCON()
		INS03 = New OleDbCommand
		INS03.Connection = midyn
		INS03.CommandText = "SELECT * FROM insu_custs WHERE IC_customer =?"
		INS03.Parameters.AddWithValue("?", vData)
        reader = INS03.ExecuteReader
        If reader.HasRows Then
            Do While reader.Read()
                insu_custT0.Text = StrCheck(reader("IC_custTelID"))
                insu_custT1.Text = StrCheck(reader("IC_customer"))
                insu_custT2.Text = StrCheck(reader("IC_furigana"))
                insu_custT3.Text = StrCheck(reader("IC_distinction"))
                insu_custT4.Text = StrCheck(reader("IC_birthdate"))
                IN_CustText = True
            Loop
        Else
            ' No row found returns False with a message, and the boxes keep what they held before.
            MsgBox(vData & "が、データベースに見あたりません。")
            IN_CustText = False
        End If
        If reader.IsClosed = False Then reader.Close()
        If Not INS03 Is Nothing Then INS03.Dispose()
        Call CloseNewTyouzaiCON(midyn)
    End Function
	
	
	
	Private Sub insu_custT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles insu_custT1.Enter, insu_custT0.Enter, insu_custT2.Enter, insu_custT4.Enter, insu_custT3.Enter
		Dim Index As Short
		
		
		' The sender is always one of the five boxes, whose names all begin with the 10-character
		' prefix insu_custT, so Mid from position 11 gives the digit; e.g. insu_custT3 gives 3.
		Dim X As System.Windows.Forms.TextBox = sender
		Index = CShort(Mid(X.Name, 11))
		
		
		Call SelCtlTe(X)
		
	End Sub
	
	Private Sub insu_custT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles insu_custT1.KeyPress, insu_custT0.KeyPress, insu_custT2.KeyPress, insu_custT4.KeyPress, insu_custT3.KeyPress
		Dim Index As Short
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Dim X As System.Windows.Forms.TextBox = eventSender
		Index = CShort(Mid(X.Name, 11))
		' Enter in a non-empty name box is left to nameText_KeyPress, which handles the reading
		' and duplicate-name steps.
		If Index = 1 And KeyAscii = System.Windows.Forms.Keys.Return And insu_custT1.Text <> "" Then Exit Sub
		
		Dim Aphone As String
		Dim Ibday As Integer
		Dim Rday As Double
		
		On Error GoTo cust_DATE_ERR
		
		If KeyAscii = System.Windows.Forms.Keys.Return Then
			KeyAscii = 0
			If Icontinue > 0 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				Select Case Index
					' Phone box: hyphens are removed as in CUST_CHECK, the rest must be numeric,
					' and a result shorter than 12 characters gets "01" appended once, e.g.
					' "12-345" becomes "1234501".
					Case 0
						Aphone = Trim(X.Text)
						X.Text = ""
						Do While Aphone <> ""
							If InStr(Aphone, "-") > 0 Then
								X.Text = X.Text & Microsoft.VisualBasic.Left(Aphone, InStr(Aphone, "-") - 1)
								Aphone = Mid(Aphone, InStr(Aphone, "-") + 1)
							Else
								X.Text = X.Text & Aphone
								Exit Do
							End If
						Loop 
						Aphone = Trim(X.Text)
						If IsNumeric(Aphone) = False Then
							System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
							MsgBox("電話番号は、｢-｣記号と数字のみを使用して下さい。")
							If X.Enabled = True Then X.Focus()
							System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
							GoTo cust_DATE_EXT
						End If
						If Len(X.Text) < 12 Then
							X.Text = X.Text & "01"
						End If
						If insu_custT1.Enabled = True Then insu_custT1.Focus()
						
					Case 1 
						If insu_custT2.Enabled = True Then insu_custT2.Focus()
						
					Case 2 
						If insu_custT3.Enabled = True Then insu_custT3.Focus()
						
					Case 3 
						' A typed 1 or 2 is turned into the male or female mark; any other text
						' that is not already one of those marks is cleared.
						Rday = Val(X.Text)
						If Rday = 1 Then
							X.Text = "男"
						ElseIf Rday = 2 Then 
							X.Text = "女"
						End If
						If (X.Text <> "男") And (X.Text <> "女") Then
							MsgBox("このボックスには、性別しか入力できません。")
							X.Text = ""
							X.Focus()
						Else
							If insu_custT4.Enabled = True Then insu_custT4.Focus()
						End If
						
					Case 4 '生年月日
						' Text DateValue cannot read raises error 13, which sends focus back here
						' with the birthdate message.
						X.Text = Format(DateValue(X.Text), "yyyy/MM/dd")
						
						' Same yyyyMMdd subtraction as in CUST_CHECK: dropping the last four
						' digits of the difference leaves whole years.
						Aphone = Format(Format(Now, "yyyyMMdd") - Format(DateValue(X.Text), "yyyyMMdd"), "")
						If Len(Aphone) > 4 Then
							Ibday = CInt(Microsoft.VisualBasic.Left(Aphone, Len(Aphone) - 4))
						Else
							Ibday = 0
						End If
						If okB.Enabled Then okB.Focus()
				End Select
			End If
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		ElseIf KeyAscii = 9 Then 
			KeyAscii = 0
			If Index = 0 Then
				If insu_custT1.Enabled = True Then insu_custT1.Focus()
			End If
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End If
		
		On Error GoTo 0
		GoTo cust_DATE_EXT
cust_DATE_ERR: 
		
		If Err.Number = 13 Then 
			MsgBox("生年月日が認識できません。")
			insu_custT4.Focus()
		Else
			MsgBox(ErrorToString)
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
cust_DATE_EXT: 
		
		' The error path falls through to here as well, so a failed Enter is still kept out of the
		' text box.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	Private Sub insu_custT1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles insu_custT1.TextChanged
		If insu_custT1.Text <> "" Then
			' StrKatakana is given the name box's window handle, and its result is kept until the
			' next Enter in this box.
			Skatakana = StrKatakana(insu_custT1.Handle.ToInt32)
		Else
			Skatakana = ""
			insu_custT2.Text = ""
		End If
	End Sub
	Private Sub nameText_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles insu_custT1.Enter
		Call SelCtlTe(insu_custT1)
		' Clears any pending reading so only text typed since this box gained focus is appended to
		' the furigana box.
		Skatakana = ""
	End Sub
	''' <summary>
	''' insu_custT1 is also handled by insu_custT_KeyPress, which leaves the Enter of a typed name
	''' to this handler.
	''' </summary>
	Private Sub nameText_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles insu_custT1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim DBcustCON As System.Data.OleDb.OleDbConnection
        If KeyAscii = System.Windows.Forms.Keys.Return And insu_custT1.Text <> "" Then
            KeyAscii = 0
            ' With no pending reading Enter ends the name: a changed name is checked against
            ' insu_custs and focus moves to the furigana box; with a pending reading Enter only
            ' appends it and stays here.
            If Skatakana = "" Then
                If Scust <> Trim(insu_custT1.Text) Then
                    DBcustCON = OpenNewTyouzaiCON()
                    ' The message asks the user to add a district letter after an underscore, and
                    ' focus stays in the name box until the name differs.
                    If SameData(DBcustCON, "insu_custs", "IC_customer", Trim(insu_custT1.Text)) Then
                        MsgBox("「insu_custs」テーブルに同姓同名の人がいました。_の後ろに地区などの最初の文字を入れてください。")
                        If insu_custT1.Enabled = True Then insu_custT1.Focus()
                        Call CloseNewTyouzaiCON(DBcustCON)
                        GoTo nameText_EXT
                    End If
                    Call CloseNewTyouzaiCON(DBcustCON)
                End If
                If insu_custT2.Enabled = True Then insu_custT2.Focus()
            Else
                insu_custT2.Text = insu_custT2.Text & Skatakana
                Skatakana = ""
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If insu_custT2.Enabled = True Then insu_custT2.Focus()
        End If
nameText_EXT:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	Private Sub okB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okB.Click
		
		On Error GoTo okB_ERR
		' Validation runs for all three modes, so even a delete stops if the shown phone ID or
		' birthdate fails the checks.
		If CUST_CHECK = False Then Exit Sub
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Select Case iMode
			Case 0 '修正
				' A refused or failed update or add keeps the edit state and its buttons, so the
				' user can correct the boxes and press OK again.
				If UpdateOk = False Then
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Call Focus_Main_DA()
					Exit Sub
				End If
			Case 1
				If AddOk = False Then
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Call Focus_Main_DA()
					Exit Sub
				End If
			Case 2
				If DeleteOk = False Then
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					' A cancelled or failed delete ends the edit completely through the cancel
					' handler.
					Call cancelB_Click(cancelB, New System.EventArgs())
					Exit Sub
				End If
		End Select
		Select Case Isubject
			Case 0 '顧客
				cust_nameCO.Enabled = True
		End Select
		' Success clears the selection keys and the edit flag and returns the buttons to the idle
		' state.
		Sindex = ""
		Scust = ""
		Icontinue = 0
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Call ENABLED_Cmmand(0)
		Call Focus_Main_DA()
		
		On Error GoTo 0
		Exit Sub
		
okB_ERR: 
		
		If Err.Number = 13 Then 
			MsgBox("年月日が認識できません。")
		Else
			MsgBox(ErrorToString(Err.Number))
		End If
	End Sub
	''' <summary>
	''' Inserts the boxes as a new insu_custs row and returns True on success; duplicate checks, an
	''' empty name or the error path return the default False, which keeps the form in add mode.
	''' </summary>
	Private Function AddOk() As Boolean
		
		On Error GoTo addok_ERR
		Dim Rslt As Boolean
		Dim Midyn As OleDbConnection
		Dim INS02 As OleDbCommand
		Dim Irec As Integer
		
		Rslt = False
		Select Case Isubject
			Case 0 '顧客
				' The phone box is passed through ChrCndA before it is used as the duplicate-check
				' key and the stored value.
				insu_custT0.Text = ChrCndA(insu_custT0.Text)
				Midyn = OpenNewTyouzaiCON()
				If SameData(Midyn, "insu_custs", "IC_custTelID", Trim(insu_custT0.Text)) Then
					MsgBox("同じ患者IDの人がすでに登録されています。患者IDを変更してください。")
					If insu_custT0.Text Then insu_custT0.Focus()
					Call CloseNewTyouzaiCON(Midyn)
					Exit Function
				End If
				' A duplicate name gets an underscore appended, ready for the distinguishing
				' letter the message asks for.
				If SameData(Midyn, "insu_custs", "IC_customer", Trim(insu_custT1.Text)) Then
					MsgBox("同姓同名の人がすでに登録されています。_の後ろに地区などの最初の文字を入れてください。")
					insu_custT1.Text = insu_custT1.Text & "_"
					If insu_custT1.Enabled Then insu_custT1.Focus()
					Call CloseNewTyouzaiCON(Midyn)
					Exit Function
				End If
				If Trim(insu_custT1.Text) <> "" Then
					INS02 = New OleDbCommand
					INS02.Connection = Midyn
					' The row is written by column position, with the five box values first and an
					' empty string in the last column.
					INS02.CommandText = "INSERT INTO insu_custs VALUES (?,?,?,?,?,'')"
					INS02.Parameters.AddWithValue("?", Trim(insu_custT0.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT1.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT2.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT3.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT4.Text))
					Irec = INS02.ExecuteNonQuery
					If Not INS02 Is Nothing Then INS02.Dispose()
					' Both this combo and, when mainF is loaded, its patient combo are refilled so
					' the new name appears in each.
					Call SetCustComboDaHy(cust_nameCO, False, True, Bitti_combo, 1, "", 0)
                    '患者リストを更新
                    If FormLoad("mainF") = True Then
                        Call SetCustComboDaHy(mainF.tato_custCO0, False, True, Bitti_combo, 1, "", 0)
                    End If
                    Icontinue = 0
				Else
					MsgBox("ｃｕｓｔＩＤが異なるか、不足箇所があります。")
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Call CloseNewTyouzaiCON(Midyn)
					Exit Function
				End If
				Call CloseNewTyouzaiCON(Midyn)
		End Select
		Rslt = True
		
		AddOk = Rslt
		
		On Error GoTo 0
		Exit Function
		
addok_ERR: 
		Select Case MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.Information)
			Case 3
				Exit Function
			Case 4
				Resume
			Case 5
				
				Resume Next
			Case Else
				Exit Function
		End Select
	End Function
	''' <summary>
	''' Deletes the patient whose IC_custTelID is Sindex, together with the rows linked to that
	''' patient's records, after one or two confirmations; it returns True only on the success path.
	''' </summary>
	Private Function DeleteOk() As Boolean
		Dim Rslt As Boolean
		Dim Midyn As OleDbConnection
		Dim INS04 As OleDbCommand
		Dim INS05 As OleDbCommand
		Dim reader As OleDbDataReader
		Dim Irec As Integer
		
		On Error GoTo deleteOK_ERR
		
		Rslt = False
		If MsgBox("データを削除します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return Rslt
		Select Case Isubject
			Case 0 '顧客
				Midyn = OpenNewTyouzaiCON
				INS04 = New OleDbCommand
				INS05 = New OleDbCommand
				INS04.Connection = Midyn
				INS05.Connection = Midyn
				' Each considerations row of the patient is found first because its CO_ID is the
				' link to the cons_regis rows.
				INS04.CommandText = "SELECT CO_ID FROM considerations WHERE IC_custTelID=?"
				INS04.Parameters.AddWithValue("?", Sindex)
				reader = INS04.ExecuteReader
				If reader.HasRows Then
					If MsgBox("このデータを削除すると、過去の「" & insu_custT1.Text & "」様のデータがすべて削除されます。それでもよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
						Call CloseNewTyouzaiCON(Midyn)
						Return Rslt
					Else
						' For each CO_ID the cons_regis rows are deleted before their
						' considerations row, and the patient row goes last, so no linked row is
						' left pointing to a deleted one.
						Do While reader.Read()
							INS05.Parameters.Clear()
							INS05.CommandText = "DELETE FROM cons_regis WHERE CO_ID=?"
							INS05.Parameters.AddWithValue("?", StrCheck(reader("CO_ID")))
							Irec = INS05.ExecuteNonQuery
							INS05.Parameters.Clear()
							INS05.CommandText = "DELETE FROM considerations WHERE CO_ID=?"
							INS05.Parameters.AddWithValue("?", StrCheck(reader("CO_ID")))
							Irec = INS05.ExecuteNonQuery
						Loop 
						INS05.Parameters.Clear()
						INS05.CommandText = "DELETE FROM insu_custs WHERE IC_custTelID=?"
						INS05.Parameters.AddWithValue("?", Sindex)
						Irec = INS05.ExecuteNonQuery
					End If
				Else
					
					' A patient with no considerations rows is deleted directly, without the
					' second confirmation.
					INS05.CommandText = "DELETE FROM insu_custs WHERE IC_custTelID=?"
					INS05.Parameters.AddWithValue("?", Sindex)
					Irec = INS05.ExecuteNonQuery
				End If
				If reader.IsClosed = False Then reader.Close()
				If Not INS04 Is Nothing Then INS04.Dispose()
				If Not INS05 Is Nothing Then INS05.Dispose()
				Call CloseNewTyouzaiCON(Midyn)
				
                Call SetCustComboDaHy(cust_nameCO, False, True, Bitti_combo, 1, "", 0)
                '患者リストを更新
                If FormLoad("mainF") = True Then
                    Call SetCustComboDaHy(mainF.tato_custCO0, False, True, Bitti_combo, 1, "", 0)
                End If
				' Clearing Sindex leaves no selection behind once the row is gone.
				Sindex = ""
				
		End Select
		Rslt = True
		
		DeleteOk = Rslt
		
		On Error GoTo 0
		Exit Function
		
deleteOK_ERR: 
		
		Select Case MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.Information)
			Case 3
				Exit Function
			Case 4
				Resume
			Case 5
				
				Resume Next
			Case Else
				Exit Function
		End Select
	End Function
	
	Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click
		Me.Close()
	End Sub
	
	
	Private Sub updateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updateB.Click
		
		' Editing needs a row loaded by selection; Sindex is the old key that the UPDATE matches
		' on.
		If Sindex = "" Then
			Select Case Isubject
				Case 0
					MsgBox("修正する患者名を、リストから選択して下さい。")
					cust_nameCO.Focus()
					Exit Sub
			End Select
		Else
			iMode = 0
			Me.Text = "修 正"
			Call ENABLED_Cmmand(2)
			Icontinue = 1
			Skatakana = ""
			Select Case Isubject
				Case 0 '顧客
					cust_nameCO.Enabled = False
					Call CUST_ENABLED(True)
					' The name before editing is kept so the duplicate-name checks can skip an
					' unchanged name.
					Scust = Trim(insu_custT1.Text)
					Ikind_list = 1
	                insu_custT0.Focus()
			End Select
		End If
	End Sub
	''' <summary>
	''' Writes the boxes over the row keyed by Sindex and returns True on success; a declined
	''' confirmation, a duplicate, an empty name or the error path return the default False and
	''' leave the edit open.
	''' </summary>
	Private Function UpdateOk() As Boolean
		On Error GoTo updateOK_ERR
		Dim Midyn As OleDbConnection
		Dim INS02 As OleDbCommand
		Dim Rslt As Boolean
		Dim Irec As Integer
		Rslt = False
		If MsgBox("データを更新します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return Rslt
		Select Case Isubject
			Case 0 '顧客
				insu_custT0.Text = ChrCndA(insu_custT0.Text)
				Midyn = OpenNewTyouzaiCON()
				If Trim(insu_custT1.Text) <> "" Then
					' The duplicate checks run only for values that changed, so a row is not
					' reported as a duplicate of itself.
					If Trim(insu_custT0.Text) <> Sindex Then
						If SameData(Midyn, "insu_custs", "IC_custTelID", Trim(insu_custT0.Text)) Then
							MsgBox("同じ患者IDの人がすでに登録されています。患者IDを変更してください。")
							If insu_custT0.Text Then insu_custT0.Focus()
							Call CloseNewTyouzaiCON(Midyn)
							Exit Function
						End If
					End If
					If Scust <> Trim(insu_custT1.Text) Then
						If SameData(Midyn, "insu_custs", "IC_customer", Trim(insu_custT1.Text)) Then
							MsgBox("同姓同名の患者がすでに登録されています。_の後ろに地区などの最初の文字を入れてください。")
							insu_custT1.Text = insu_custT1.Text & "_"
							If insu_custT1.Enabled = True Then insu_custT1.Focus()
							Call CloseNewTyouzaiCON(Midyn)
							Exit Function
						End If
					End If
					INS02 = New OleDbCommand
					INS02.Connection = Midyn
					' The WHERE clause uses the old key in Sindex, so the phone ID itself can be
					' changed by this statement.
					INS02.CommandText = "UPDATE insu_custs SET IC_custTelID=?,IC_customer=?,IC_furigana=?,IC_distinction=?,IC_birthdate=? WHERE IC_custTelID=?"
					INS02.Parameters.AddWithValue("?", Trim(insu_custT0.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT1.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT2.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT3.Text))
					INS02.Parameters.AddWithValue("?", Trim(insu_custT4.Text))
					INS02.Parameters.AddWithValue("?", Sindex)
					Irec = INS02.ExecuteNonQuery
					If Not INS02 Is Nothing Then INS02.Dispose()
					Call SetCustComboDaHy(cust_nameCO, False, True, Bitti_combo, 1, "", 0)
                    '患者リストを更新
                    If FormLoad("mainF") = True Then
                        Call SetCustComboDaHy(mainF.tato_custCO0, False, True, Bitti_combo, 1, "", 0)
                    End If
                    ' Clearing the keys and the edit flag here matches the reset okB_Click does
                    ' after a success.
                    Sindex = ""
					Scust = ""
					Icontinue = 0
				Else
					MsgBox("不足箇所があります。")
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Call CloseNewTyouzaiCON(Midyn)
					Exit Function
				End If
				Call CloseNewTyouzaiCON(Midyn)
				
		End Select
		Rslt = True
		
		UpdateOk = Rslt
		
		On Error GoTo 0
		Exit Function
		
updateOK_ERR: 
		
		Select Case MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.Information)
			Case 3
				Exit Function
			Case 4
				Resume
			Case 5
				
				Resume Next
			Case Else
				Exit Function
		End Select
	End Function
End Class
