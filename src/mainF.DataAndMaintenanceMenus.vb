' Handlers for the main form's data, query and maintenance menu items. Most open a modeless form
' through one pattern: if FormLoad reports the form already loaded it is brought to the front,
' otherwise Show displays it; some handlers first store a code in IformShow for the opened form.
' The maintenance menu's click enables the import item only when no I_ii_continue slot is positive
' and no other form but GuideF is loaded. The backup handler copies the configured database files
' into the backup folder and clears Bpres_change while it runs. The drug master handlers refresh
' the drug name combos after opening their dialog.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is declared WithEvents so handlers elsewhere in the class can bind to its
    ''' events with Handles clauses.
    ''' </summary>
    Public WithEvents tekiyouCO As System.Windows.Forms.ComboBox
    Public WithEvents no_FontSizeCO As System.Windows.Forms.ComboBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents dispeT1 As System.Windows.Forms.TextBox
    Public WithEvents dispeCO1 As System.Windows.Forms.ComboBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents dispeCO0 As System.Windows.Forms.ComboBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents dispeT2 As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents dispeT3 As System.Windows.Forms.TextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents dispeT0 As System.Windows.Forms.TextBox
    Public WithEvents santei_yakuCH As System.Windows.Forms.CheckBox
    Public WithEvents raikyokuL As System.Windows.Forms.Label
    Public WithEvents no_memoT As System.Windows.Forms.TextBox

#Region "住所録"
    ''' <summary>
    ''' TaTo chooses between two address-book forms; only the CustDataF branch assigns IformShow
    ''' (31) and IformProp (0), and it does so before the form is shown or raised.
    ''' </summary>
    Public Sub data_custM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles data_custM.Click
        If TaTo Then
            ' A form that is already loaded is made visible again and raised rather than shown a
            ' second time.
            If FormLoad("TT_dataF") = True Then
                TT_dataF.Visible = True
                TT_dataF.BringToFront()

            Else
                TT_dataF.Show()
            End If
        Else
            IformShow = 31
            IformProp = 0

            If FormLoad("CustDataF") = True Then
                CustDataF.Visible = True
                CustDataF.BringToFront()
            Else
                CustDataF.Show()
            End If
        End If
    End Sub
    Public Sub data_doctM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles data_doctM.Click

        IformShow = 32
        If FormLoad("DoctDataF") = True Then
            DoctDataF.Visible = True
            DoctDataF.BringToFront()
        Else
            DoctDataF.Show()
        End If

    End Sub
    Public Sub data_drugM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles data_drugM.Click

        IformShow = 33

        If FormLoad("Drug_DataF") = True Then
            ' Unlike the other data forms, Drug_DataF is only brought to the front here and not
            ' set Visible.
            Drug_DataF.BringToFront()
        Else
            Drug_DataF.Show()
        End If
    End Sub
    Public Sub insu_expectM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insu_expectM.Click
        If FormLoad("DX_expectF") = True Then
            DX_expectF.BringToFront()
        Else
            DX_expectF.Show()
        End If
    End Sub
#End Region

#Region "照会"
    Private Sub queryM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles queryM.Click
        If FormLoad("QueryF") = True Then
            QueryF.BringToFront()
        Else
            QueryF.Show()
        End If
    End Sub
#End Region

#Region "メンテナンス"

    ''' <summary>
    ''' Runs when the maintenance menu is clicked, before its items are used, and decides whether
    ''' the import item may be chosen. Any positive value in I_ii_continue slots 0 to 3 disables it
    ''' at once.
    ''' </summary>
    Private Sub mainteM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainteM.Click
        Dim i As Integer
        For i = 0 To 3
            If I_ii_continue(i) > 0 Then
                mainte_importM.Enabled = False
                Exit Sub
            End If
        Next i

        ' A second open form disables import. For example, with only this form and GuideF open,
        ' the loop ends and import is enabled. The conditions are joined with And, not AndAlso, so
        ' FormLoad is called for every open form, this one included.
        For i = 0 To My.Application.OpenForms.Count - 1

            If Not My.Application.OpenForms.Item(i) Is Me And FormLoad(My.Application.OpenForms.Item(i).Name) = True And My.Application.OpenForms.Item(i).Name <> "GuideF" Then
                mainte_importM.Enabled = False
                Exit Sub
            End If
        Next
        mainte_importM.Enabled = True
    End Sub
    Public Sub mainte_backM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_backM.Click

        On Error GoTo ErrorHandler

        ' Bpres_change stays False while the backup runs and is set True again at every exit.
        Bpres_change = False
        ' An empty backup folder setting skips all copying and only asks the user to set the
        ' folder.
        If Len(IniB.Sback_dir) > 0 Then

            If MsgBox("バックアップを行います。よろしいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' Each source is copied only if it exists, so a missing database is skipped
                ' silently. AllDialogs shows the progress and confirmation dialogs for each copy,
                ' and DoNothing keeps a user cancel from raising an error.
                If My.Computer.FileSystem.FileExists(IniB.StyouDB_Sien) = True Then
                    'ファイルをコピー

                    My.Computer.FileSystem.CopyFile(IniB.StyouDB_Sien, IniB.Sback_dir + "\Prepare12.mdb",
                                                    FileIO.UIOption.AllDialogs,
                                                    FileIO.UICancelOption.DoNothing)
                End If

                ''院内のめんどくさい患者マスタをバックアップする必要なし


                'めんどくさい薬マスタバックアップ
                If Igrade > 1 Then
                    ' yakuDB.mdb and Yakusoku.mdb are written only when Igrade is above 1.
                    If My.Computer.FileSystem.FileExists(IniB.SrekiDB_Sien) = True Then
                        'ファイルをコピー

                        My.Computer.FileSystem.CopyFile(IniB.SrekiDB_Sien, IniB.Sback_dir + "\yakuDB.mdb",
                                                        FileIO.UIOption.AllDialogs,
                                                        FileIO.UICancelOption.DoNothing)
                    End If

                    ''めんどくさい約束マスタバックアップ
                    If My.Computer.FileSystem.FileExists(IniB.SyakusokuDB) = True Then
                        'ファイルをコピー

                        My.Computer.FileSystem.CopyFile(IniB.SyakusokuDB, IniB.Sback_dir + "\Yakusoku.mdb",
                                                        FileIO.UIOption.AllDialogs,
                                                        FileIO.UICancelOption.DoNothing)
                    End If

                End If
                ' Youhou.mdb is copied whatever the value of Igrade.
                If My.Computer.FileSystem.FileExists(IniB.SyouhouDB) = True Then
                    ''タートルバックアップ
                    'ファイルをコピー

                    My.Computer.FileSystem.CopyFile(IniB.SyouhouDB, IniB.Sback_dir & "\Youhou.mdb",
                                                    FileIO.UIOption.AllDialogs,
                                                    FileIO.UICancelOption.DoNothing)
                End If

                ' The completion message is shown even when some source files did not exist and
                ' were skipped.
                MsgBox("バックアップが終了しました。")


            End If
        Else
            MsgBox("初期設定画面でバックアップ先フォルダを設定してください。")
        End If

        Bpres_change = True
        Exit Sub
ErrorHandler:
        ' Retry re-runs the statement that failed and Ignore continues at the next one, so one
        ' failed copy does not stop the remaining backups. Abort calls ENABLED_Control and resets
        ' the cursor.
        Dim ErrorInt As Short = MsgBox(CStr(Err().Number) & " - " + ErrorToString(Err().Number), MsgBoxStyle.AbortRetryIgnore)

        Select Case ErrorInt
            ' After Abort, control leaves the Select and reaches End Sub, so the remaining copies
            ' are not attempted.
            Case MsgBoxResult.Abort
                Call ENABLED_Control(InsuDataB.IpresNo, 0)
                Bpres_change = True
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case Else
                Bpres_change = True
                Exit Sub
        End Select


    End Sub

    '----------------mainte_drug_newM_Click----------------
    '機能：薬Ｍ作成処理をモードレスフォームで実行する
    '返値：なし
    '変数：sender = クリックされたメニューのアドレス
    '      e = イベント引数
    '--------------------------------------------------
    Public Sub mainte_drug_newM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_drug_newM.Click
        If FormLoad("DrugImportF") = True Then
            DrugImportF.BringToFront()
        Else
            DrugImportF.Show()
        End If

        If FormLoad("mainF") Then '薬名欄の書き替え
            ' Show returns at once for a modeless form, so these refreshes run when the dialog
            ' opens, not when it closes. The two calls differ only in their first two flags: False
            ' for this form's cons_drugCO0 and True for Drug_DataF's drugnameCO0.
            Call DataHyouziB.SetDrugComboDaHy(cons_drugCO0, False, False, True, InsuB.Bitti_combo, 1, False, False, False, "")
        End If
        If FormLoad("Drug_DataF") Then
            Call DataHyouziB.SetDrugComboDaHy(Drug_DataF.drugnameCO0, True, True, True, InsuB.Bitti_combo, 1, False, False, False, "")

        End If

    End Sub

    '----------------mainte_drug_updateM_Click----------------
    '機能：薬Ｍ更新処理をモードレスフォームで実行する
    '返値：なし
    '変数：sender = クリックされたメニューのアドレス
    '      e = イベント引数
    '--------------------------------------------------
    Public Sub mainte_drug_updateM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_drug_updateM.Click
        ' Follows the same open-then-refresh order as the drug creation handler above.
        If FormLoad("DrugUpdateF") = True Then
            DrugUpdateF.BringToFront()
        Else
            DrugUpdateF.Show()
        End If
        If FormLoad("mainF") Then '薬名欄の書き替え
            Call DataHyouziB.SetDrugComboDaHy(Me.cons_drugCO0, False, False, True, InsuB.Bitti_combo, 1, False, False, False, "")
        End If
        If FormLoad("Drug_DataF") Then
            Call DataHyouziB.SetDrugComboDaHy(Drug_DataF.drugnameCO0, True, True, True, InsuB.Bitti_combo, 1, False, False, False, "")
        End If

    End Sub


    Public Sub mainte_importM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_importM.Click

        ' DefaultButton2 makes No the default answer, so pressing Enter does not start an import.
        If MsgBox("レセプトファイルまたは、患者又は医療機関のテキストデータから、「調剤支援」にデータを取り込みますか?", _
            MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

            ' FormEnabledExcept is called with False, naming GuideF and CustImportF as the
            ' exceptions. BformEnabled is set before CustImportF is shown.
            Call FormEnabledExcept("GuideF", "CustImportF", False)
            BformEnabled = True
            CustImportF.Show()

        End If

    End Sub

    Public Sub mainte_ini_dxM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_ini_dxM.Click
        ' The DX settings reset calls only INI_DX_RESET, with no separate write call, while the
        ' other two resets below reset and then write.
        If MsgBox("DX設定ファイルを初期化します。" & vbCrLf & "よろしいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Call INI_DX_RESET()
        End If
    End Sub
    Public Sub mainte_ini_M_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_ini_M.Click
        If MsgBox("初期設定ファイルを初期化します。" & vbCrLf & "よろしいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            ' The reset is run with False before INI_I_WRITE saves the result.
            Call INI_I_RESET(False)
            Call INI_I_WRITE()
        End If
    End Sub

    Public Sub mainte_ini_taiM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_ini_taiM.Click
        If MsgBox("薬袋印刷設定ファイルを初期化します。" & vbCrLf & "よろしいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            ' The settings are reset first and then written, so the write saves the reset values.
            Call INI_TAI_RESET()
            Call INI_TAI_WRITE()
        End If
    End Sub

    Public Sub mainte_publicM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_publicM.Click
        ' IformShow is set to 41 before public_iniF is shown. This handler shows the form
        ' directly, without the FormLoad check the other handlers use.
        IformShow = 41
        public_iniF.Show()

    End Sub

#End Region

End Class
