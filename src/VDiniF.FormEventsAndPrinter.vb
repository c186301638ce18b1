' Runs the initial maintenance settings form. On load it refuses to start a second instance, fills
' the font, printer and paper-source lists, reads VDini.dat or creates default settings, and shows
' the stored data. On close it saves the table data and the ini settings. When mirroring is on, it
' also copies any missing database files into the mirror folder. A pale-green background (ARGB
' 255,200,255,200) marks a text box as cleared and waiting for a value; the printer list handler
' checks this colour to decide whether to copy a selection into printerT.
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class VDiniF
    Inherits System.Windows.Forms.Form

    Public WithEvents adminiL As System.Windows.Forms.Label
    Public WithEvents reki_passB1 As System.Windows.Forms.Button
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents reki_passB2 As System.Windows.Forms.Button
    Public WithEvents reki_memoL As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents mirrorT As System.Windows.Forms.TextBox

#Region "ActivatedイベントとFormClosingイベント"
    'フォームを表示
    Private Sub VDiniF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Guidance is shown only when the form was opened with display mode 46.
        If mainB.IformShow = 46 Then GuideB7.GuideIndicateGu("InMaVd1", 1)

        ' Calling the check-changed handler directly brings the electronic notebook controls into
        ' line with the checkbox on every activation, not only when the user toggles it.
        reki_electronCB_CheckedChanged(reki_electronCB, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Closing runs three steps in order: table data is written first, then the ini file, then the
    ''' mirror files are copied.
    ''' </summary>
    Private Sub VDiniF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'db_kenkinoteからテーブルへの書き込み
        VD_DATA_YOMI()

        'iniファイルへの書き込み
        IniB.INI_VD_WRITE()

        'ミラーデータ処理
        If Bmirror = True Then
            ' Each file name is appended directly to Smirror_folder, so that path must already end
            ' with a separator. A file is copied only when it is not already in the mirror folder,
            ' so existing copies are never overwritten here. AllDialogs shows the copy progress
            ' and error dialogs, and DoNothing lets a user cancel skip the file without an
            ' exception.
            If My.Computer.FileSystem.DirectoryExists(Smirror_folder) = True Then
                If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") = False Then
                    My.Computer.FileSystem.CopyFile(StyouDB_Sien, Smirror_folder & "Prepare12.mdb", FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                End If
                If My.Computer.FileSystem.FileExists(Smirror_folder & "drugDB12.mdb") = False Then
                    My.Computer.FileSystem.CopyFile(SdrugDB_Sien, Smirror_folder & "drugDB12.mdb", FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                End If

                If My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") = False Then
                    My.Computer.FileSystem.CopyFile(SrekiDB_Sien, Smirror_folder & "yakuDB.mdb", FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                End If


                If My.Computer.FileSystem.FileExists(Smirror_folder & "Yakusoku.mdb") = False Then
                    My.Computer.FileSystem.CopyFile(SyakusokuDB, Smirror_folder & "Yakusoku.mdb", FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                End If


                If My.Computer.FileSystem.FileExists(Smirror_folder & "Youhou.mdb") = False Then
                    My.Computer.FileSystem.CopyFile(SyouhouDB, Smirror_folder & "Youhou.mdb", FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                End If

            Else
                ' This message also appears when a folder path is set but the directory does not
                ' exist.
                MsgBox("ミラーデータベース用フォルダが設定されていません。")
            End If
        End If

        '初期メンテナンス終了ガイダンス
        GuideB7.FormEnabledGuide("VDiniF", True)
        GuideB7.GuideRelationBackGu("Useful", "InitialMaintenance", "")
    End Sub
#End Region

#Region "Loadイベント"
    '初期メンテナンスロード
    Private Sub VDiniF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '重複起動を防ぐための処理
        Dim objMutex As New Mutex(False, Application.ProductName)
        ' A zero timeout makes the check immediate. If another process already owns the mutex
        ' named after the product, this instance shows a message, exits, and stops loading.
        If objMutex.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Application.Exit()
            objMutex.Close()
            Return
        End If
        objMutex.Close()

        'フォームセンタリング
        Usefle.Frm_Center(Me)

        '------------------------------------
        'フォント情報の取得
        Usefle.SetFontList(fontLI, False)

        '------------------------------------
        'プリンタ設定情報の取得
        activ_prL.Text = Usefle.SetGetPrinterList(printer_drLI)

        'プリンタの給紙選択コンボリストの作成
        Usefle.SetPaperSourceCombo(PaperSourceCO0, Spr_name(0), Ipr_PaperSource(0))
        ' Printer slots 0 to 5 each get their own paper-source combo, built from that slot's
        ' stored printer name and source index.
        Usefle.SetPaperSourceCombo(PaperSourceCO1, Spr_name(1), Ipr_PaperSource(1))
        Usefle.SetPaperSourceCombo(PaperSourceCO2, Spr_name(2), Ipr_PaperSource(2))
        Usefle.SetPaperSourceCombo(PaperSourceCO3, Spr_name(3), Ipr_PaperSource(3))
        Usefle.SetPaperSourceCombo(PaperSourceCO4, Spr_name(4), Ipr_PaperSource(4))
        Usefle.SetPaperSourceCombo(PaperSourceCO5, Spr_name(5), Ipr_PaperSource(5))

        'Vdini.datの読込み
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\VDini.dat") = True Then
            'データがある場合
            INI_VD_READ()   'VD_ini.datから読み込み
        Else
            'データがない場合、初期設定
            INI_VD_RESET()   'VD_ini.datを初期化して書き込み
        End If

        '調剤履歴機用の帳票データ作成

        DataHyouziB.SetTyouComboDaHy(RefJyouhouCO, 4, 1, True, "条件なしで印刷", "")
        DataHyouziB.SetTyouComboDaHy(RefNotebookCO, 4, 1, True, "条件なしで印刷", "")


        'VD_DATAの表示
        VD_DATA_SHOW()
        EntryEnabled()
        '電子おくすり手帳を使用する場合の初期設定
        'ID及びパスの取得
        RekiRBClear()

        ' The access-pass checkbox always starts disabled, whatever settings were loaded.
        reki_access_passCB.Enabled = False
        '初期メンテナンス読込みガイダンス

        GuideB7.FormEnabledGuide("VDiniF", False)
    End Sub
#End Region

    Private Sub printer_drLI_SelectedIndexChanged1(sender As System.Object, e As System.EventArgs) Handles printer_drLI.SelectedIndexChanged
        ' Example: a double-click clears printerT and turns it green, and picking a printer in the
        ' list then copies its name and turns the box white. Later selections leave the text alone
        ' until the box is cleared again.
        If printerT.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            printerT.Text = printer_drLI.Text
            printerT.BackColor = Color.FromArgb(255, 255, 255, 255)
        End If
    End Sub

    Private Sub set_closeC_Click(sender As System.Object, e As System.EventArgs) Handles set_closeC.Click
        If Me IsNot Nothing Then Me.Close()
    End Sub

    Private Sub fontT_DoubleClick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fontT0.DoubleClick, fontT1.DoubleClick, fontT2.DoubleClick, fontT3.DoubleClick, fontT4.DoubleClick, fontT5.DoubleClick, fontT6.DoubleClick

        ' Clearing the text and painting the box green marks this font box as waiting for a new
        ' value.
        DirectCast(sender, TextBox).Text = ""
        DirectCast(sender, TextBox).BackColor = Color.FromArgb(255, 200, 255, 200)
    End Sub

    Private Sub printerT_DoubleClick1(sender As System.Object, e As System.EventArgs) Handles printerT.DoubleClick

        ' Clearing and greening printerT lets the next printer list selection fill it.
        DirectCast(sender, TextBox).Text = ""
        DirectCast(sender, TextBox).BackColor = Color.FromArgb(255, 200, 255, 200)
    End Sub
End Class
