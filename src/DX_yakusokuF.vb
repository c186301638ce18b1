''' <summary>
''' Library of standard prescription sets. Imode holds the edit mode, Lindex the YA_ID of the loaded
''' set and S_y_name the name it was loaded by. IYAcontinue is 1 while an add or update is open,
''' and Bmemo is True once a set has been loaded.
''' </summary>
Public Class DX_yakusokuF

    ' *********************************************
    Private Imode As Integer
    Private Lindex As Integer
    Private S_y_name As String
    Private IYAcontinue As Integer
    Private Bmemo As Boolean
    ' *********************************************

    '' form event set-up *********************************************************
    Private Sub DX_yakusokuF_Load(ByVal sender As System.Object, _
               ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors go to ErrorHandle at the end of this method. There, errors 438 and 393 are
        ' skipped without a prompt. Any other error asks Abort, Retry or Ignore.
        On Error GoTo ErrorHandle
        Dim Isyu As Integer

#If DEBUG = 0 Then
        ' The mutex is named after the product. WaitOne(0, False) tests it without waiting, so it
        ' returns False at once when another holder owns it. The form is then closed through
        ' GuideB7 and the application exits.
        Dim mtx As New System.Threading.Mutex(False, Application.ProductName)
        If mtx.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            Call GuideB7.FormZolder()
            Application.Exit()
        End If
        mtx.Close()
        mtx = Nothing
#End If

        Call Usefle.Frm_Center(Me)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        mainF.mainte_backM.Enabled = False

        Dim yr_olCON As OleDb.OleDbConnection
        Dim Ycommand As New OleDb.OleDbCommand
        Dim Yrd As OleDb.OleDbDataReader
        ' The set names are read in YA_name order into yakunameCO. okB_Click later checks new and
        ' renamed names for duplicates against these list items, not against the table.
        yr_olCON = mainB.OpenNewYakusokuCON

        Ycommand.Connection = yr_olCON
        yakunameCO.Items.Clear()
        Ycommand.CommandText = "SELECT YA_name FROM yakumeis ORDER BY YA_name"
        Yrd = Ycommand.ExecuteReader
        If Yrd.HasRows Then
            While Yrd.Read = True
                yakunameCO.Items.Add(Usefle.StrCheck(Yrd.Item("YA_name")))
            End While
        End If
        If Yrd.IsClosed = False Then
            Yrd.Close()
        End If
        If Ycommand IsNot Nothing Then
            Ycommand.Dispose()
        End If
        ' The reader and command are released before the connection is handed back to mainB.
        Ycommand = Nothing


        Call mainB.CloseNewYakusokuCON(yr_olCON)

        ' The first item is blank, so a set can be saved with no dosage form.
        zaigataCO.Items.Clear()
        zaigataCO.Items.Add("")
        ' The loop starts at index 1, so ReseB.Szaigata(0) is never listed. Each item is the text
        ' Usefle.RightStr returns for that entry with the "," separator.
        For Isyu = 1 To UBound(ReseB.Szaigata)
            zaigataCO.Items.Add(Usefle.RightStr(ReseB.Szaigata(Isyu), ","))
        Next

        ' The grid must be built before any set is loaded, because IN_YakuText and YakuClear write
        ' to its cells by index.
        Call YA_GRIDSHOW()

        ' Output is offered only when the current prescription slot on the main form has an ID.
        If InsuDataB.Scons_pres_ID(InsuDataB.IpresNo) = "" Then
            outB.Enabled = False
        Else
            outB.Enabled = True
        End If

        ' KeyPreview lets DX_yakusokuF_KeyDown see function keys before the focused control does.
        Me.KeyPreview = True
        Dim k As Control
        Dim svctls() As Control = mainB.GetAllControls(Me)

        ' Every control loses its tab stop. List boxes, combo boxes and grids then take fonts 0, 1
        ' and 2 of DataHyouziB.indicateFont, and other controls keep their font.
        For Each k In svctls
            k.TabStop = False
            If TypeOf k Is ListBox Then
                k.Font = DataHyouziB.indicateFont(0)
                Continue For
            End If
            If TypeOf k Is ComboBox Then
                k.Font = DataHyouziB.indicateFont(1)
                Continue For
            End If
            If TypeOf k Is DataGridView Then
                k.Font = DataHyouziB.indicateFont(2)
                Continue For
            End If
        Next
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandle:
        ' Resume Next continues with the statement after the one that failed. Retry runs the same
        ' statement again.
        If Err.Number = 438 Or Err.Number = 393 Then Resume Next
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)
            Case vbAbort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
            Case Else
                Exit Sub
        End Select
    End Sub


    Private Sub DX_yakusokuF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Another part of the program can request add mode through DX_BasB.Byaku_add. The flag is
        ' cleared only when the add actually opens, so a request made while addB is disabled stays
        ' pending until a later activation.
        If DX_BasB.Byaku_add Then
            If addB.Enabled = True Then
                Call addB_Click(Nothing, New System.EventArgs)
                DX_BasB.Byaku_add = False
            End If
        End If
        If yakunameCO.Enabled Then
            yakunameCO.Focus()
        End If
        Call GuideB7.GuideIndicateGu("PrInPr2", 1)

    End Sub

    Private Sub DX_yakusokuF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1関連ファンクションキー使用可能
        Dim KeyCode As Integer
        Dim ShiftKey As Integer
        KeyCode = e.KeyCode
        ' The modifier bits of KeyData sit above the key code. Integer division by &H10000 moves
        ' them down to the low bits.
        ShiftKey = e.KeyData \ &H10000
        ' SHIFTキーが押されているかチェック
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                KeyCode = 0
                If addB.Enabled Then
                    Call addB_Click(addB, New System.EventArgs)
                End If
            Case System.Windows.Forms.Keys.F2
                KeyCode = 0
                If updateB.Enabled Then
                    Call updateB_Click(updateB, New System.EventArgs)
                End If
            Case System.Windows.Forms.Keys.F3
                KeyCode = 0
                If deleteB.Enabled Then
                    Call deleteB_Click(deleteB, New System.EventArgs)
                End If
            Case System.Windows.Forms.Keys.F4
                KeyCode = 0
                If okB.Enabled Then
                    Call okB_Click(okB, New System.EventArgs)
                End If
            Case System.Windows.Forms.Keys.F5
                KeyCode = 0
                If cancelB.Enabled Then
                    Call cancelB_Click(cancelB, New System.EventArgs)
                End If
            Case System.Windows.Forms.Keys.F6
                KeyCode = 0
                If outB.Enabled Then
                    Call outB_Click(outB, New System.EventArgs)
                End If
            Case System.Windows.Forms.Keys.F7
                KeyCode = 0
                If unloadB.Enabled Then
                    Call unloadB_Click(unloadB, New System.EventArgs)
                End If
            Case System.Windows.Forms.Keys.Home
                KeyCode = 0
                If Me.yakunameCO.Enabled Then
                    Me.yakunameCO.Focus()
                End If
        End Select
        ' KeyCode is zeroed only in the handled cases, so every other key passes on to the focused
        ' control.
        If KeyCode = 0 Then e.Handled = True
    End Sub

    '' ** yakusoku buttonClick *************************************************
    Private Sub addB_Click(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles addB.Click
        ' With IYAcontinue set to 1, yakunameCO_TextChanged stops looking up names, so typing the
        ' new name does not load an existing set. YakuClear is not called, so the fields of any
        ' set already shown become the starting point of the new one.
        IYAcontinue = 1
        ENABLED_Control(1)
        yakunameCO.Text = ""
        If yakunameCO.Enabled Then
            yakunameCO.Focus()
        End If

    End Sub
    Private Sub updateB_Click(ByVal sender As System.Object, _
                   ByVal e As System.EventArgs) Handles updateB.Click

        ' Bmemo is True only after IN_YakuText has loaded a set, which also sets Lindex for the
        ' UPDATE and S_y_name, the name the box must still show.
        If Bmemo = False Or Trim$(yakunameCO.Text) <> S_y_name Then
            MsgBox("医薬品名をリストから選択してから、修正して下さい。")
            Exit Sub
        End If
        ' Setting IYAcontinue here keeps the name box from reloading a set while the name is being
        ' edited for a rename.
        IYAcontinue = 1
        ENABLED_Control(0)
        ' S_y_name keeps the name as loaded. UpdateOk compares it with the edited text to find and
        ' replace the list entry.
        S_y_name = Trim$(yakunameCO.Text)

    End Sub
    Private Sub deleteB_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles deleteB.Click

        ' Delete needs the same loaded set as update, because DeleteOk removes rows by Lindex and
        ' removes the list entry that matches S_y_name.
        If Bmemo = False Or Trim$(yakunameCO.Text) <> S_y_name Then
            MsgBox("医薬品名をリストから選択してから、削除して下さい。")
            Exit Sub
        End If
        ' IYAcontinue is not set here, because mode 2 disables the name box and no text change can
        ' occur.
        ENABLED_Control(2)
        S_y_name = Trim$(yakunameCO.Text)
    End Sub
    Private Sub okB_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles okB.Click

        Cursor.Current = Cursors.WaitCursor

        ' Both connections are opened before the mode is known, so every early exit below closes
        ' both of them.
        Dim yr_okCON As OleDb.OleDbConnection
        Dim dr_okCON As OleDb.OleDbConnection
        yr_okCON = mainB.OpenNewYakusokuCON
        dr_okCON = mainB.OpenNewDrugCON
        '' mode = 0 ... Update
        '' mode = 1 ... Insert
        '' mode = 2 ... Delete
        Dim Isame As Integer
        Dim Sname As String
        ' Imode comes from ENABLED_Control. Mode 3, the idle state, matches no case, and the
        ' method then only closes the connections and resets the form.
        Select Case Imode
            Case 0
                With yakunameCO
                    Sname = Trim$(.Text)
                    ' As on add, a name held by another set is refused; the set's own name,
                    ' S_y_name, still saves.
                    For Isame = 0 To .Items.Count - 1
                        ' Example: a set loaded as "A" and renamed to "B" is refused when "B" is
                        ' already listed. Keeping "A" passes, because Sname then equals S_y_name.
                        If Sname <> S_y_name And Sname = CStr(.Items(Isame)) Then
                            MsgBox("約束処方データベースに同じ名前の約束処方が存在します。")
                            Cursor.Current = Cursors.Default
                            Call mainB.CloseNewYakusokuCON(yr_okCON)
                            Call mainB.CloseNewDrugCON(dr_okCON)
                            Exit Sub
                        End If
                    Next
                End With
                If UpdateOk(yr_okCON, dr_okCON, True) = False Then
                    MsgBox("約束処方データベースの修正が正常に行われませんでした。")
                    Call mainB.CloseNewYakusokuCON(yr_okCON)
                    Call mainB.CloseNewDrugCON(dr_okCON)
                    Return
                End If
                ' With mirroring on, the same update is repeated on copies of both databases in
                ' IniB.Smirror_folder. Bflug False keeps the name list from being changed twice,
                ' and the mirror call's result is not checked. UpdateOk asks for confirmation
                ' again on this second call. The mirror rows are addressed by the same Lindex.
                If IniB.Bmirror Then
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Yakusoku.mdb") And My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") Then
                        Dim to_olCON As New OleDb.OleDbConnection
                        to_olCON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "Yakusoku.mdb", "")
                        to_olCON.Open()
                        Dim todr_olCON As New OleDb.OleDbConnection
                        todr_olCON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                        todr_olCON.Open()
                        Call UpdateOk(to_olCON, todr_olCON, False)
                        If todr_olCON IsNot Nothing Then
                            todr_olCON.Close()
                        End If
                        If to_olCON IsNot Nothing Then
                            to_olCON.Close()
                        End If
                    Else
                        ' After the user answers Yes once, mainB.Bmirror_msg silences this warning
                        ' for the rest of the run.
                        If mainB.Bmirror_msg = False Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                    "今後、このメッセージを表示しなくしますか?", vbYesNo Or vbDefaultButton2) = vbYes Then
                                mainB.Bmirror_msg = True
                            End If
                        End If
                    End If
                End If
                ' Lindex is cleared so that no later update or delete can act on the old YA_ID
                ' without reloading a set.
                Lindex = 0

            Case 1
                With yakunameCO
                    Sname = Trim$(.Text)
                    ' Duplicates are checked by the name as AddOk saves it, trimmed, against the
                    ' names in the list with an exact comparison.
                    For Isame = 0 To .Items.Count - 1
                        ' Example: a list item "Set A" blocks a new set typed as " Set A ",
                        ' because the typed name is trimmed first. "set a" is not blocked by this
                        ' comparison.
                        If Sname = CStr(.Items(Isame)) Then
                            MsgBox("約束処方データベースに同じ名前の約束処方が存在します。")
                            Cursor.Current = Cursors.Default
                            Call mainB.CloseNewYakusokuCON(yr_okCON)
                            Call mainB.CloseNewDrugCON(dr_okCON)
                            Exit Sub
                        End If
                    Next
                End With
                If AddOk(yr_okCON, dr_okCON, True) = False Then
                    MsgBox("約束処方データベースの追加が正常に行われませんでした。")
                    Call mainB.CloseNewYakusokuCON(yr_okCON)
                    Call mainB.CloseNewDrugCON(dr_okCON)
                    Exit Sub
                End If
                ' The mirror add looks up the new YA_ID by name inside the mirror database, so the
                ' mirror's IDs need not match the main ones.
                If IniB.Bmirror Then
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Yakusoku.mdb") And My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") Then
                        Dim to_olCON As New OleDb.OleDbConnection
                        to_olCON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "Yakusoku.mdb", "")
                        to_olCON.Open()
                        Dim todr_olCON As New OleDb.OleDbConnection
                        todr_olCON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                        todr_olCON.Open()
                        Call AddOk(to_olCON, todr_olCON, False)
                        If todr_olCON IsNot Nothing Then
                            todr_olCON.Close()
                        End If
                        If to_olCON IsNot Nothing Then
                            to_olCON.Close()
                        End If
                    Else
                        If mainB.Bmirror_msg = False Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                    "今後、このメッセージを表示しなくしますか?", vbYesNo Or vbDefaultButton2) = vbYes Then
                                mainB.Bmirror_msg = True
                            End If
                        End If
                    End If
                End If
            Case 2
                If DeleteOk(yr_okCON, True) = False Then
                    MsgBox("約束処方データベースの削除が正常に行われませんでした。")
                    Call mainB.CloseNewYakusokuCON(yr_okCON)
                    Call mainB.CloseNewDrugCON(dr_okCON)
                    Exit Sub
                End If
                If IniB.Bmirror Then
                    ' Only Yakusoku.mdb is checked here, because DeleteOk touches no drug data.
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Yakusoku.mdb") Then
                        Dim to_olCON As New OleDb.OleDbConnection
                        to_olCON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "Yakusoku.mdb", "")
                        to_olCON.Open()
                        Call DeleteOk(to_olCON, False)
                        If to_olCON IsNot Nothing Then
                            to_olCON.Close()
                        End If
                    Else
                        If mainB.Bmirror_msg = False Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                    "今後、このメッセージを表示しなくしますか?", vbYesNo Or vbDefaultButton2) = vbYes Then
                                mainB.Bmirror_msg = True
                            End If
                        End If
                    End If
                End If
                Lindex = 0
        End Select
        ' On success the form returns to idle mode. Bmemo is cleared, so the next update or delete
        ' needs a set chosen from the list again.
        Call mainB.CloseNewYakusokuCON(yr_okCON)
        Call mainB.CloseNewDrugCON(dr_okCON)
        Call ENABLED_Control(3)
        IYAcontinue = 0
        Bmemo = False
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub cancelB_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cancelB.Click

        ' Cancel resets the mode flags only. The name box and the fields keep whatever they show.
        Lindex = 0
        IYAcontinue = 0
        Bmemo = False
        Call ENABLED_Control(3)

    End Sub
    Private Sub outB_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles outB.Click

        ' Output is blocked while an add or update is open, so data half-way through editing is
        ' never copied.
        If IYAcontinue Then
            Exit Sub
        End If
        ' The quantity box on the main form must hold a number of at least 1 before any drug lines
        ' are sent. Examples: "2" passes, while "0" and an empty box show the prompt.
        If IsNumeric(mainF.cons_dr_suuT.Text) And Val(mainF.cons_dr_suuT.Text) >= 1 Then
            Dim tyo_ouCON As OleDb.OleDbConnection
            Dim dr_ouCON As OleDb.OleDbConnection
            Dim stock_ouCON As OleDb.OleDbConnection
            tyo_ouCON = mainB.OpenNewTyouzaiCON
            dr_ouCON = mainB.OpenNewDrugCON
            stock_ouCON = mainB.OpenNewStockCON
            Call Me.INSU_OUT(tyo_ouCON, dr_ouCON, stock_ouCON)
            Call mainB.CloseNewTyouzaiCON(tyo_ouCON)
            Call mainB.CloseNewDrugCON(dr_ouCON)
            Call mainB.CloseNewStockCON(stock_ouCON)
            ' The form closes after output, so one set is sent per opening.
            If Me IsNot Nothing Then Me.Close()
        Else
            MsgBox("調剤入力画面の「数量」ボックスを入力してください。")
        End If

    End Sub
    Private Sub unloadB_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles unloadB.Click

        If Me IsNot Nothing Then Me.Close()
    End Sub

    '' 約束処方検索 **************************************************
    Private Sub yakunameCO_TextChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles yakunameCO.TextChanged
        ' Errors in the lookup are ignored and the next statement runs, so a failed lookup leaves
        ' the fields as they were.
        On Error Resume Next

        ' While an add or update is open, typed text is a new name and must not trigger a lookup.
        If IYAcontinue = 1 Then Return
        Dim yr_cicCON As OleDb.OleDbConnection
        Dim dr_cicCON As OleDb.OleDbConnection
        yr_cicCON = mainB.OpenNewYakusokuCON
        dr_cicCON = mainB.OpenNewDrugCON
        ' Each change runs an exact-name lookup. Text that matches no set, including a partly
        ' typed name, makes IN_YakuText show its not-found message.
        Call Me.IN_YakuText(yr_cicCON, dr_cicCON, Trim$(yakunameCO.Text))
        Call mainB.CloseNewYakusokuCON(yr_cicCON)
        Call mainB.CloseNewDrugCON(dr_cicCON)
    End Sub

    '' procedure *****************************************************************
    Private Sub ENABLED_Control(ByVal Iflug As Integer)

        ' The button states and Imode set here are what okB_Click acts on. Modes 0 and 1 leave the
        ' name box enabled so the name can be typed or edited. Mode 2 disables it, and mode 3
        ' re-enables it.
        Select Case Iflug
            Case 0  '' update
                Imode = 0
                Me.Text = "修 正"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = True
                okB.Enabled = True
            Case 1  '' add
                Imode = 1
                Me.Text = "追 加"
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = True
                okB.Enabled = True
            Case 2  '' delete
                Imode = 2
                Me.Text = "削 除"
                yakunameCO.Enabled = False
                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                cancelB.Enabled = True
                okB.Enabled = True
            Case 3  '' escape update mode
                Imode = 3
                Me.Text = "約束処方"
                yakunameCO.Enabled = True
                addB.Enabled = True
                updateB.Enabled = True
                deleteB.Enabled = True
                cancelB.Enabled = False
                okB.Enabled = False
        End Select
    End Sub

    '' yakusokuDGV
    Public Sub YA_GRIDSHOW()

        With yakusokuDGV
            .Refresh()
            .Rows.Clear()
            .ClearSelection()
            ' The grid always has two columns, drug name and amount, and 19 fixed rows. The
            ' loaders and savers loop over these rows by index, so 19 is the most drug lines a set
            ' can show or save here.
            .ColumnCount = 2

            ''***** 行数のセット
            .RowCount = 19
            .AutoGenerateColumns = False

            ''***** 行の調節・追加・削除の禁止(ｾﾙのｴﾃﾞｨｰﾄは可能な設定)
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False

            ''***** 列見出し行の設定
            .ColumnHeadersHeight = 25
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersDefaultCellStyle.Font = Font12
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The header background is opaque and light green (alpha 255, RGB 150, 255, 150).
            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 150, 255, 150)


            ''***** 行見出し禁止
            .RowHeadersVisible = False

            ''***** フォントの設定
            .RowsDefaultCellStyle.Font = indicateFont(2)

            ''***** 行間隔の設定
            .RowTemplate.Height = 18

            ''***** 各列の幅(Width)の設定 ********************************************************'
            .Columns(0).Width = .Width * 75 / 100   '医薬品名
            .Columns(1).Width = .Width * 18 / 100   '用量

            ''***** セルの文字位置関連の設定
            .Columns(0).HeaderText = "医薬品名"
            .Columns(1).HeaderText = "用量"

        End With
    End Sub

    ' ** insert table record ************************************************
    Private Function IN_YakuText(ByRef so_iytCON As OleDb.OleDbConnection, _
            ByRef dr_iytCON As OleDb.OleDbConnection, _
                    ByRef Sdata As String) As Boolean
        Dim Ino As Integer
        Ino = 0

        Dim yr_olCommand As New OleDb.OleDbCommand
        Dim sy_olCommand As New OleDb.OleDbCommand
        Dim yrd1, yrd2 As OleDb.OleDbDataReader
        ' The set is matched by its exact name, passed as a positional OleDb parameter.
        yr_olCommand.Connection = so_iytCON
        yr_olCommand.CommandText _
                = "SELECT * FROM yakumeis WHERE YA_name =?"
        yr_olCommand.Parameters.AddWithValue("@YA_name", Sdata)
        yrd1 = yr_olCommand.ExecuteReader
        If yrd1.HasRows Then
            While yrd1.Read = True
                ' The grid and fields are cleared before each matching set is written, so lines
                ' from an earlier set do not remain.
                Call Me.YakuClear()
                ' These three fields mark the set as loaded. updateB_Click and deleteB_Click rely
                ' on them, and the UPDATE and DELETE statements use Lindex as their key.
                Lindex = yrd1.Item("YA_ID")
                S_y_name = Sdata
                Bmemo = True

                zaigataCO.Text = Usefle.StrCheck(yrd1.Item("YA_kata"))
                yakuT0.Text = Usefle.StrCheck(yrd1.Item("YA_nomikata"))
                yakuT1.Text = Usefle.StrCheck(yrd1.Item("YA_kaisuu"))

                sy_olCommand.Connection = so_iytCON
                ' The set's lines are read in SY_ID order, which is the order UpdateOk and AddOk
                ' insert them from the grid rows.
                sy_olCommand.CommandText _
                        = "SELECT * FROM syohous WHERE YA_ID =" & CStr(Lindex) & " ORDER BY SY_ID"
                yrd2 = sy_olCommand.ExecuteReader
                If yrd2.HasRows Then
                    While yrd2.Read = True
                        ' Column 0 shows InsuB.ConvDrugInsu's result for the stored D_ID with
                        ' argument 1. The savers call the same helper with 0 to turn the shown
                        ' name back into an ID.
                        yakusokuDGV(0, Ino).Value = InsuB.ConvDrugInsu(dr_iytCON, yrd2.Item("D_ID"), 1, False)
                        yakusokuDGV(1, Ino).Value = Usefle.StrCheck(yrd2.Item("SY_kosuu"))
                        Ino = Ino + 1
                    End While
                End If
                If yrd2.IsClosed = False Then yrd2.Close()
            End While
        Else
            ' When no set has this exact name, the fields are left as they were and the loaded-set
            ' state is not changed.
            MsgBox(Sdata & "が、データベースに見あたりません。")
            IN_YakuText = False
        End If
        If yrd1.IsClosed = False Then
            yrd1.Close()
        End If
        If yr_olCommand IsNot Nothing Then
            yr_olCommand.Dispose()
        End If
        If sy_olCommand IsNot Nothing Then
            sy_olCommand.Dispose()
        End If
        sy_olCommand = Nothing
        yr_olCommand = Nothing

    End Function

    ' ** procedure *****************************************************************
    Private Sub YakuClear()
        Dim Ino, Ino2 As Integer

        zaigataCO.Text = ""
        yakuT0.Text = ""
        yakuT1.Text = ""
        ' Every cell of every row is set to an empty string. The savers skip rows whose name or
        ' amount has zero length, so cleared rows are never saved.
        For Ino = 0 To yakusokuDGV.ColumnCount - 1
            For Ino2 = 0 To yakusokuDGV.RowCount - 1
                yakusokuDGV(Ino, Ino2).Value = ""
            Next
        Next

    End Sub


    ' ** insert mode out *******************************************************
    Private Sub INSU_OUT(ByRef yr_ioCON As OleDb.OleDbConnection, _
                        ByRef dr_ioCON As OleDb.OleDbConnection, _
                        ByRef st_ioCON As OleDb.OleDbConnection)
        On Error GoTo ErrorHandle

        Dim Bmsgbox As Boolean
        '' 剤型
        If Trim$(zaigataCO.Text) <> "" Then
            mainF.cons_dr_zaiCO.Text = Trim$(zaigataCO.Text)
        End If
        '' のみ方0
        If Trim$(yakuT0.Text) <> "" Then
            mainF.cons_dr_youhouT.Text = Trim$(yakuT0.Text)
        End If
        '' のみ方1
        If Trim$(yakuT1.Text) <> "" Then
            mainF.cons_dr_bunT.Text = Trim$(yakuT1.Text)
        End If
        '' Contents
        Dim IBY, Ino As Integer
        ' This local S_y_name hides the field of the same name inside INSU_OUT. The field keeps
        ' the loaded set's name.
        Dim S_y_name, S_y_kou As String

        With yakusokuDGV
            ' The IniB.Bmsgbox setting is switched off while lines are sent and switched back on
            ' afterwards only if it was on before.
            If IniB.Bmsgbox Then
                Bmsgbox = True
                IniB.Bmsgbox = False
            End If
            For Ino = 0 To .RowCount - 1
                ' DX_BasB.Bkon_yaku is set on the first pass even when no grid row holds a drug.
                If Ino = 0 Then DX_BasB.Bkon_yaku = True
                S_y_name = yakusokuDGV(0, Ino).Value
                S_y_kou = yakusokuDGV(1, Ino).Value
                ' A row is sent only when it has a name and an amount whose Val is above zero.
                ' Example: an amount of "0.5" is sent, while "" or "abc" is skipped.
                If S_y_name <> "" And Val(S_y_kou) > 0 Then
                    mainF.cons_drugCO0.Text = S_y_name
                    ' Each line goes through the main form's own input path: choosing the drug in
                    ' its combo, filling the amount, and simulating Enter in the amount box.
                    ' InsuDataB.Bcons_dr_ryouT is True only during that simulated key press.
                    mainF.ClickMainDrugCO(dr_ioCON, mainF.cons_drugCO0)
                    mainF.cons_dr_ryouT.Text = Format(Val(S_y_kou), "")
                    InsuDataB.Bcons_dr_ryouT = True
                    mainF.cons_dr_ryouT_KeyPress _
                            (mainF.cons_dr_ryouT, New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))
                    InsuDataB.Bcons_dr_ryouT = False
                End If
            Next
            ' After all lines are sent, the main form's prepare grid is redrawn once for the
            ' current prescription slot IpresNo.
            Call GridShowConsDaHy(yr_ioCON, dr_ioCON, st_ioCON, Me, _
                    mainF.prepareDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
            If Bmsgbox Then IniB.Bmsgbox = True

        End With

        Exit Sub

' Any error ends INSU_OUT without a message, and lines sent before the error stay on the main
' form.
ErrorHandle:
    End Sub

    '' insert table record ***********************************************
    Private Function AddOk(ByRef so_aoCON As OleDb.OleDbConnection, _
            ByRef dr_aoCON As OleDb.OleDbConnection, _
                        ByVal Bflug As Boolean) As Boolean
        Dim Ino, Ino2 As Integer
        Dim SY_Drug_id() As String
        Dim syCode, syNo As String
        Dim sy_aoCommand As New OleDb.OleDbCommand
        Dim yr_aoCommand As New OleDb.OleDbCommand


        On Error GoTo ErrorHandle
        ' The result stays False unless every step reaches the end. okB_Click uses this to skip
        ' the mirror and keep the form in add mode.
        AddOk = False

        If Trim$(yakunameCO.Text) = "" Then
            MsgBox("約束処方名が入力されていません。")
            Exit Function
        End If

        sy_aoCommand.Connection = so_aoCON
        yr_aoCommand.Connection = so_aoCON

        ' ************************************************
        If InsuB.BoolFieldBytInsu(so_aoCON, "yakumeis", "YA_name", yakunameCO.Text) Then Exit Function
        If InsuB.BoolFieldBytInsu(so_aoCON, "yakumeis", "YA_nomikata", yakuT0.Text) Then Exit Function
        If InsuB.BoolFieldBytInsu(so_aoCON, "yakumeis", "YA_kaisuu", yakuT1.Text) Then Exit Function

        Dim sy_aoRd As OleDb.OleDbDataReader
        With yakusokuDGV
            ' Every drug name is converted to an ID before any row is inserted, so all prompts
            ' come first and a No answer leaves the database untouched.
            ReDim SY_Drug_id(0 To .RowCount - 1)
            For Ino = 0 To .RowCount - 1
                ' Rows with an empty name or amount are passed over. Both cells are non-empty
                ' inside this block, so the check below fires only when Val of the amount is 0.
                ' Example: amounts "0" or "abc" stop the add.
                If Len(yakusokuDGV(0, Ino).Value) > 0 And Len(yakusokuDGV(1, Ino).Value) > 0 Then
                    syCode = yakusokuDGV(0, Ino).Value
                    SY_Drug_id(Ino) = InsuB.ConvDrugInsu(dr_aoCON, yakusokuDGV(0, Ino).Value, 0, False)
                    syNo = yakusokuDGV(1, Ino).Value

                    If (syCode <> "" And Val(syNo) = 0) Or _
                            (syCode = "" And Val(syNo) > 0) Then
                        MsgBox("医薬品名、又は用量が入力されていません。")
                        Exit Function
                    End If

                    ' A drug whose converted ID is not numeric leads to a prompt. Answering Yes
                    ' keeps the add going, but the row is left out when lines are inserted. An
                    ' empty ID gets no prompt and is left out the same way.
                    If Not IsNumeric(SY_Drug_id(Ino)) And SY_Drug_id(Ino) <> "" Then
                        If MsgBox(syCode & " は、医薬品データベースに存在しないので、登録できません。そのまま続けますか?", vbYesNo) = vbNo Then
                            Exit Function
                        End If
                    End If
                End If
            Next
        End With
        With sy_aoCommand
            .CommandText = "INSERT INTO yakumeis (YA_name,YA_kata,YA_nomikata" & _
                        ",YA_kaisuu,YA_bikou) " & _
                    "VALUES (?,?,?,?,'')"
            .Parameters.Clear()
            .Parameters.AddWithValue("@YA_name", Trim$(yakunameCO.Text))
            .Parameters.AddWithValue("@YA_kata", Trim$(zaigataCO.Text))
            .Parameters.AddWithValue("@YA_nomikata", Trim$(yakuT0.Text))
            ' YA_kaisuu is stored through Val, so a leading number is kept and the rest dropped.
            ' Example: "3回" saves 3, and text with no leading digits saves 0.
            .Parameters.AddWithValue("@YA_kaisuu", Val(yakuT1.Text))
            Ino2 = .ExecuteNonQuery
        End With

        ' ***** add listbox ************************************************
        If Bflug Then yakunameCO.Items.Add(Trim$(yakunameCO.Text))
        ' ***** end listbox ************************************************

        Application.DoEvents()
        ' The new set's YA_ID is found again by its trimmed name. Lines are then inserted for
        ' every yakumeis row that has that name.
        With yr_aoCommand
            .CommandText = "SELECT YA_ID FROM yakumeis WHERE YA_name=?"
            .Parameters.Clear()
            .Parameters.AddWithValue("@YA_name", Trim$(yakunameCO.Text))
            sy_aoRd = .ExecuteReader

            If sy_aoRd.HasRows Then
                While sy_aoRd.Read = True
                    For Ino = 0 To yakusokuDGV.RowCount - 1
                        If Len(yakusokuDGV(0, Ino).Value) > 0 And Len(yakusokuDGV(1, Ino).Value) > 0 Then
                            syCode = yakusokuDGV(0, Ino).Value
                            syNo = yakusokuDGV(1, Ino).Value

                            ' Only rows with a numeric drug ID are written. SY_kosuu takes the
                            ' amount text as typed, not its Val.
                            If syCode <> "" And Val(syNo) > 0 And IsNumeric(SY_Drug_id(Ino)) Then
                                With sy_aoCommand
                                    .CommandText _
                                            = "INSERT INTO syohous " & _
                                            "(YA_ID,D_ID,SY_kosuu,SY_bikou) " & _
                                            "VALUES (?,?,?,'')"
                                    .Parameters.Clear()
                                    .Parameters.AddWithValue("@YA_ID", sy_aoRd.Item("YA_ID"))
                                    .Parameters.AddWithValue("@D_ID", SY_Drug_id(Ino))
                                    .Parameters.AddWithValue("@SY_kosuu", syNo)
                                    Ino2 = .ExecuteNonQuery
                                End With
                            End If
                        End If
                    Next
                End While
            End If
            If sy_aoRd.IsClosed = False Then
                sy_aoRd.Close()
            End If
        End With

        If yr_aoCommand IsNot Nothing Then
            yr_aoCommand.Dispose()
        End If
        If sy_aoCommand IsNot Nothing Then
            sy_aoCommand.Dispose()
        End If

        sy_aoCommand = Nothing
        yr_aoCommand = Nothing

        AddOk = True
        Exit Function
ErrorHandle:
        ' Ignore resumes after the failed statement, so AddOk can still end by returning True.
        ' Abort releases both commands and returns False.
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)
            Case vbAbort
                If yr_aoCommand IsNot Nothing Then
                    yr_aoCommand.Dispose()
                End If
                If sy_aoCommand IsNot Nothing Then
                    sy_aoCommand.Dispose()
                End If
                Exit Function
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
            Case Else
                Exit Function
        End Select

    End Function

    '' update table record ***********************************************
    Private Function UpdateOk(ByRef so_uoCON As OleDb.OleDbConnection, _
            ByRef dr_uoCON As OleDb.OleDbConnection, _
        ByVal Bflug As Boolean) As Boolean

        On Error GoTo ErrorHandle


        Dim Ino As Integer
        Dim Iretcode As Short
        Dim SY_Drug_id() As String
        Dim syCode, syNo As String
        Dim yr_uoCommand As OleDb.OleDbCommand

        UpdateOk = False
        ' Confirmation comes first, so every UpdateOk call asks, including the mirror call from
        ' okB_Click.
        Iretcode = MsgBox("データを更新します。よろしいですか？", vbYesNo)
        If Iretcode = vbNo Then Exit Function    'No is return
        If Trim$(yakunameCO.Text) = "" Then
            MsgBox("約束処方名が入力されていません。")
            Exit Function
        End If

        yr_uoCommand = New OleDb.OleDbCommand
        yr_uoCommand.Connection = so_uoCON

        If InsuB.BoolFieldBytInsu(so_uoCON, "yakumeis", "YA_name", yakunameCO.Text) Then Exit Function
        If InsuB.BoolFieldBytInsu(so_uoCON, "yakumeis", "YA_nomikata", yakuT0.Text) Then Exit Function
        If InsuB.BoolFieldBytInsu(so_uoCON, "yakumeis", "YA_kaisuu", yakuT1.Text) Then Exit Function

        ' The drug lines are checked and converted to IDs exactly as in AddOk before the set row
        ' is changed.
        With yakusokuDGV
            ReDim SY_Drug_id(0 To .RowCount - 1)
            For Ino = 0 To .RowCount - 1
                If Len(yakusokuDGV(0, Ino).Value) > 0 And Len(yakusokuDGV(1, Ino).Value) > 0 Then
                    syCode = yakusokuDGV(0, Ino).Value
                    SY_Drug_id(Ino) = InsuB.ConvDrugInsu(dr_uoCON, yakusokuDGV(0, Ino).Value, 0, False)
                    syNo = yakusokuDGV(1, Ino).Value

                    If (syCode <> "" And Val(syNo) = 0) Or _
                            (syCode = "" And Val(syNo) > 0) Then
                        MsgBox("医薬品名、又は用量が入力されていません。")
                        Exit Function
                    End If

                    If Not IsNumeric(SY_Drug_id(Ino)) And SY_Drug_id(Ino) <> "" Then
                        If MsgBox(syCode & " は、医薬品データベースに存在しないので、登録できません。そのまま続けますか?", vbYesNo) = vbNo Then
                            Exit Function
                        End If
                    End If
                End If
            Next
        End With

        ' The set row is found by Lindex, which IN_YakuText set when the set was loaded. The name,
        ' form, way of taking and Val of the count are replaced.
        With yr_uoCommand
            .CommandText = "UPDATE yakumeis SET " & _
                    "YA_name=?,YA_kata=?," & _
                    "YA_nomikata=?,YA_kaisuu=?" & _
                    " WHERE YA_ID=" & CStr(Lindex)
            .Parameters.Clear()
            .Parameters.AddWithValue("@YA_name", Trim$(yakunameCO.Text))
            .Parameters.AddWithValue("@YA_kata", Trim$(zaigataCO.Text))
            .Parameters.AddWithValue("@YA_nomikata", Trim$(yakuT0.Text))
            .Parameters.AddWithValue("@YA_kaisuu", Val(yakuT1.Text))
            Iretcode = yr_uoCommand.ExecuteNonQuery

            ' All existing lines of the set are deleted and then rebuilt from the grid. After a
            ' successful update, the stored lines match the grid rows in order.
            .CommandText = "DELETE FROM syohous WHERE YA_ID=" & CStr(Lindex)
            .Parameters.Clear()
            Iretcode = yr_uoCommand.ExecuteNonQuery
        End With
        With yakusokuDGV
            ' ******************
            For Ino = 0 To .RowCount - 1
                ' Example: with rows 0 and 2 filled and row 1 empty, two lines are inserted, in
                ' that order.
                If Len(yakusokuDGV(0, Ino).Value) > 0 And Len(yakusokuDGV(1, Ino).Value) > 0 Then
                    syCode = yakusokuDGV(0, Ino).Value
                    syNo = yakusokuDGV(1, Ino).Value
                    If syCode <> "" And Val(syNo) > 0 And IsNumeric(SY_Drug_id(Ino)) Then
                        With yr_uoCommand
                            .CommandText _
                                    = "INSERT INTO syohous " & _
                                    "(YA_ID,D_ID,SY_kosuu,SY_bikou) " & _
                                    "VALUES (?,?,?,'')"
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@YA_ID", Lindex)
                            .Parameters.AddWithValue("@D_ID", SY_Drug_id(Ino))
                            .Parameters.AddWithValue("@SY_kosuu", syNo)
                            Iretcode = .ExecuteNonQuery
                        End With
                    End If
                End If
            Next
            ' End update
            ' **********************************************
        End With

        ' ***** modify listbox ************************************************'

        If Bflug Then

            Dim Isame As Integer
            Dim Sname As String
            With yakunameCO
                Sname = Trim$(yakunameCO.Text)
                ' On a rename, the old name's list entry is replaced where it stands, so the list
                ' is not re-sorted. When the name is unchanged, the list is left alone.
                If S_y_name <> Sname Then
                    For Isame = 0 To .Items.Count - 1
                        If CStr(.Items(Isame)) = S_y_name Then
                            .Items(Isame) = Sname
                            Exit For
                        End If
                    Next
                End If
            End With
        End If

        '' End modify listbox
        If yr_uoCommand IsNot Nothing Then
            yr_uoCommand.Dispose()
        End If

        yr_uoCommand = Nothing

        UpdateOk = True
        Exit Function
ErrorHandle:
        ' The result is set False before the prompt, so a Retry that later succeeds or an Ignore
        ' that reaches the end decides the final value.
        UpdateOk = False
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)
            Case vbAbort
                If yr_uoCommand IsNot Nothing Then
                    yr_uoCommand.Dispose()
                End If
                Exit Function
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
            Case Else
                Exit Function
        End Select

    End Function

    Private Function DeleteOk(ByRef so_doCON As OleDb.OleDbConnection, _
            ByVal Bflug As Boolean) As Boolean

        On Error GoTo ErrorHandle

        Dim Ino As Integer
        Dim Iretcode As Short
        Dim syo_doCommand As OleDb.OleDbCommand

        ' The result starts True and becomes False only on a No answer or an error.
        DeleteOk = True

        If MsgBox("データを削除します。よろしいですか？", vbYesNo) = vbNo Then
            DeleteOk = False
            Exit Function
        End If
        syo_doCommand = New OleDb.OleDbCommand
        syo_doCommand.Connection = so_doCON
        '' delete target record
        With syo_doCommand
            ' The set's lines are deleted before the set row itself, both keyed by Lindex.
            .CommandText = "DELETE FROM syohous WHERE YA_ID=" & CStr(Lindex)
            Iretcode = .ExecuteNonQuery

            .CommandText = "DELETE FROM yakumeis WHERE YA_ID=" & CStr(Lindex)
            Iretcode = .ExecuteNonQuery
        End With

        ' Only the first list entry that matches the loaded name is removed.
        If Bflug Then
            With yakunameCO
                For Ino = 0 To .Items.Count - 1
                    If CStr(.Items(Ino)) = S_y_name Then
                        .Items.RemoveAt(Ino)
                        Exit For
                    End If
                Next
            End With
        End If
        ' The fields and grid are cleared on both the main call and the mirror call. The name box
        ' text is left as it was.
        Call Me.YakuClear()

        '' End delete from listbox
        Exit Function
ErrorHandle:
        DeleteOk = False
        ' Abort returns False without disposing the command. Retry runs the failed statement
        ' again.
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)
            Case vbAbort
                Exit Function
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
            Case Else
                Exit Function
        End Select
    End Function


End Class
