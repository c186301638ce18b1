' Copies the settings screen's control values into the shared IniB settings object, with one flag
' going to InsuB. It also lets the user pick folders by double-clicking the path text boxes, and
' it reports installed .NET Framework versions read from the registry. I_DATA_YOMI validates font
' sizes and the tack label layout, then writes every setting; a failed check or a No answer
' returns before anything is stored. netVerB_Click joins the output of two registry readers, and
' the second maps the v4 Full Release number through CheckFor45DotVersion. The connection radio
' buttons write IniB.I_db_connect as soon as they change, and I_DATA_YOMI later writes it again
' from the same buttons.
Partial Public Class InitialF
    Inherits System.Windows.Forms.Form

    '## 2023/08/01 「調剤支援」から「調剤支援v12」（VB2019）に移行

    Private Sub I_DATA_YOMI()
        '印字用データを読み込む -- ##
        Dim i As Integer
        Dim LIitizi As DictionaryEntry
        '   'データチェック
        If IniB.Bmsgbox Then
            ' These checks depend on IniB.Bmsgbox as already stored, because this method only
            ' updates Bmsgbox further down. Or does not short-circuit, so Val is still evaluated
            ' on non-numeric text and yields 0. For example, "7" and "20" pass for the list, "6.5"
            ' fails, and "16" fails only for the grid, whose limit is 15.
            If Not IsNumeric(Me.font_liT.Text) Or Val(font_liT.Text) < 7 Or Val(font_liT.Text) > 20 Then
                MsgBox("リストのフォントサイズを確認して下さい。")
                Exit Sub
            End If
            If Not IsNumeric(Me.font_coT.Text) Or Val(font_coT.Text) < 7 Or Val(font_coT.Text) > 20 Then
                MsgBox("コンボボックスのフォントサイズを確認して下さい。")
                Exit Sub
            End If
            If Not IsNumeric(Me.font_grT.Text) Or Val(font_grT.Text) < 7 Or Val(font_grT.Text) > 15 Then
                MsgBox("表のフォントサイズを確認して下さい。")
                Exit Sub
            End If
        End If
        ' msgboxCH is read directly here, not the Bmsgbox used for the font checks. Example:
        ' offset_x 5 + width 52.5 × 4 across = 215, which is over 211, so the warning shows.
        If Me.msgboxCH.CheckState <> CheckState.Unchecked Then
            ' The vertical case works the same way, using offset_y (T3) plus label height (T5)
            ' times the count down (T1). For example, 10 + 24 × 12 = 298 is over 297. Blank boxes
            ' count as 0 through Val.
            If Val(tack_setT2.Text) + Val(tack_setT4.Text) * Val(tack_setT0.Text) > 211 Or _
            Val(tack_setT3.Text) + Val(tack_setT5.Text) * Val(tack_setT1.Text) > 297 Then
                ' Answering No ends this method before any value is copied into IniB.
                If MsgBox("タック紙の印刷が、用紙サイズを超える可能性があります。このまま続けますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If
        ' The loop scans the second dimension of StyouMaster for a row whose index 4 equals the
        ' combo text, and stores index 2 of the first match. If no row matches, Sbase_code keeps
        ' its previous value.
        For i = 0 To UBound(ReseB.StyouMaster, 2)
            If ReseB.StyouMaster(4, i) = baseCO.Text Then
                IniB.Sbase_code = ReseB.StyouMaster(2, i)
                Exit For
            End If
        Next
        ' Sbase_add is rebuilt from scratch. Each selected item's Value is appended as text with a
        ' "|" after it, so selecting A and B gives "A|B|". With no selection it stays empty. Every
        ' item must be a DictionaryEntry, or CType fails.
        IniB.Sbase_add = ""
        With ba_addLI
            For i = 0 To .Items.Count - 1
                If .GetSelected(i) Then
                    LIitizi = CType((.Items(i)), DictionaryEntry)
                    IniB.Sbase_add = IniB.Sbase_add & Format(Format(LIitizi.Value, ""), "") & "|"
                End If
            Next
        End With
        IniB.S_mayaku = Trim(Me.mayakuT.Text)
        IniB.S_yakuzai = Trim(Me.nameT.Text)
        IniB.S_YakkyokuName = Trim(Me.pharmacyT.Text)
        '  院外処方せん印刷する。
        If Me.guideCH.CheckState = CheckState.Unchecked Then
            IniB.Bguide = False
        Else
            IniB.Bguide = True
        End If
        '   外部データ 
        If Me.sortCH.CheckState = CheckState.Unchecked Then
            IniB.Bsort = False
        Else
            IniB.Bsort = True
        End If
        '  リストをメッセージボックスにする
        If Me.msgboxCH.CheckState = CheckState.Unchecked Then
            ' The stored Bmsgbox decides whether the font range checks run on the next call.
            IniB.Bmsgbox = False
        Else
            IniB.Bmsgbox = True
        End If
        'メイン画面の大きさをしまう
        If Me.winsizeCH.CheckState = CheckState.Unchecked Then
            IniB.Bmain_winsize = False
        Else
            IniB.Bmain_winsize = True
        End If
        ' 入力画面を表形式にする
        If Me.hyouCH.CheckState = CheckState.Unchecked Then
            IniB.Binput_style = False
        Else
            IniB.Binput_style = True
        End If
        '入力画面で医師をソートする
        If Me.doc_sortCH.CheckState = CheckState.Unchecked Then
            IniB.Bdoct_sort = False
        Else
            IniB.Bdoct_sort = True
        End If
        '   ListBoxフォント
        IniB.I_li_fontsize = (font_liT.Text)
        '   ComboBoxフォント
        IniB.I_co_fontsize = (font_coT.Text)
        '   Gridフォント
        IniB.I_gr_fontsize = (font_grT.Text)
        '   薬品処方条件同時検索
        If Me.syn_zyouCH.CheckState = CheckState.Unchecked Then
            IniB.Bsyn_zyou = False
        Else
            IniB.Bsyn_zyou = True
        End If
        '　在庫数同時検索
        If Me.syn_stockCH.CheckState = CheckState.Unchecked Then
            IniB.Bsyn_stock = False
        Else
            IniB.Bsyn_stock = True
        End If
        '   名前検索で位置コンボボックス表示
        If Me.seek_itiCH.CheckState = CheckState.Unchecked Then
            ' This flag is the only one here written to InsuB instead of IniB.
            InsuB.Bitti_combo = False
        Else
            InsuB.Bitti_combo = True
        End If
        '  写真フォルダ
        IniB.Spic_dir = Trim(pic_dirT.Text)
        '  記録ファイル選択入力
        If Me.kirokuOP0.Checked Then
            IniB.Ikiroku = 1
        ElseIf Me.kirokuOP1.Checked Then
            IniB.Ikiroku = 2
        ElseIf Me.kirokuOP2.Checked Then
            IniB.Ikiroku = 3
        ElseIf Me.kirokuOP3.Checked Then
            IniB.Ikiroku = 4
        End If
        '  記録情報選択入力
        If Me.zyouhouOP0.Checked Then
            IniB.Izyouhou = 1
        ElseIf Me.zyouhouOP1.Checked Then
            IniB.Izyouhou = 2
        End If
        '  領収書選択入力
        If Me.receOP0.Checked Then
            IniB.Ireceipt = 1
        ElseIf Me.receOP1.Checked Then
            IniB.Ireceipt = 2
        ElseIf Me.receOP2.Checked Then
            IniB.Ireceipt = 3
        ElseIf Me.receOP3.Checked Then
            IniB.Ireceipt = 4
        ElseIf Me.receOP4.Checked Then
            IniB.Ireceipt = 5
        End If
        '   薬品写真登録 
        If Me.pictureCH.CheckState = CheckState.Unchecked Then
            IniB.Bpicture = False
        Else
            IniB.Bpicture = True
        End If
        '  薬品写真位置
        IniB.SIimg_iti(0) = Val(zyouT0.Text)
        IniB.SIimg_iti(1) = Val(zyouT1.Text)
        IniB.SIimg_iti(2) = Val(zyouT2.Text)
        IniB.SIimg_iti(3) = Val(zyouT3.Text)
        IniB.SIimg_iti(4) = Val(zyouT4.Text)
        IniB.SIimg_iti(5) = Val(zyouT5.Text)
        '   複数組み合わせ医薬品の設定
        If fukuyakuCH.CheckState = CheckState.Unchecked Then
            IniB.Bfukuyaku = False
        Else
            IniB.Bfukuyaku = True
        End If
        IniB.Sfukuyaku = Trim(fukuyakuT.Text)
        '   条件処方色付け
        If color_zyouCH.CheckState = CheckState.Unchecked Then
            IniB.Bzyou_color = False
        Else
            IniB.Bzyou_color = True
        End If
        '   条件処方分割
        If divide_zyouCH.CheckState = CheckState.Unchecked Then
            IniB.Bzyou_divide = False
        Else
            IniB.Bzyou_divide = True
        End If
        ''  二次元コード
        IniB.Brece_qr = rece_qrCH.Checked
        ' 薬情
        IniB.Sj_info = infoT.Text
        '  タックレーベル規格
        IniB.I_men_yoko = tack_setT0.Text
        IniB.I_men_tate = tack_setT1.Text
        IniB.SI_offset_x = Val(tack_setT2.Text)
        IniB.SI_offset_y = Val(tack_setT3.Text)
        IniB.SI_men_width = Val(tack_setT4.Text)
        IniB.SI_men_height = Val(tack_setT5.Text)
        IniB.SI_text_width = Val(tack_setT6.Text)
        IniB.I_fontsize = tack_setT7.Text
        If color_tackCH.CheckState = CheckState.Unchecked Then
            IniB.Btack_color = False
        Else
            IniB.Btack_color = True
        End If
        '  広貿直接印刷
        If kounou_tackCH.CheckState = CheckState.Unchecked Then
            IniB.Btack_kounou = False
        Else
            IniB.Btack_kounou = True
        End If
        '  写真追加
        If pic_tackCH.CheckState = CheckState.Unchecked Then
            IniB.Btack_picture = False
        Else
            IniB.Btack_picture = True
        End If
        '  コメント追加
        If comment_tackCH.CheckState = CheckState.Unchecked Then
            IniB.Btack_comment = False
        Else
            IniB.Btack_comment = True
        End If
        'バックアップフォルダ 
        IniB.Sback_dir = Trim(backup_dirT.Text)
        IniB.Sreceipty_dirS = Trim(reseS_dirT.Text)
        IniB.Sreceipty_dirK = Trim(reseK_dirT.Text)
        ' If neither button is checked, I_db_connect keeps whatever connect_RB_CheckedChanged last
        ' wrote.
        If connect1_RB.Checked Then
            IniB.I_db_connect = 1
        ElseIf connect2_RB.Checked Then
            IniB.I_db_connect = 2
        End If
    End Sub

    ''' <summary>
    ''' All open files are closed first by FileClose with no argument. The target is deleted only
    ''' when Bkill is set, then opened in Append mode, so without Bkill the data is added to the
    ''' end. Print writes Sdata with no trailing line break. The result is True on success.
    ''' </summary>
    Private Function PrintFile(ByRef S_pathname As String, ByRef Sdata As String, ByRef Bkill As Boolean) As Boolean
        On Error GoTo ERR_
        Dim filenumber As Integer

        FileClose()
        If Bkill AndAlso My.Computer.FileSystem.FileExists(S_pathname) Then
           My.Computer.FileSystem.DeleteFile(S_pathname)
        End If

        filenumber = FreeFile()
        FileOpen(filenumber, S_pathname, OpenMode.Append)
        Print(filenumber, Sdata)
        FileClose(filenumber)

        Return True

        Exit Function
ERR_:
        ' Runtime errors 58 and 75 resume at the statement after the one that failed, so the
        ' function can still reach Return True. Any other error shows its number and text and
        ' returns False.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        End If
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        PrintFile = False
    End Function

    Private Sub backup_dirT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles backup_dirT.DoubleClick
        ' The box is cleared before the dialog opens, so Cancel leaves it empty rather than
        ' restoring the old path. The shared iniFBD dialog has its Description and new-folder
        ' button reset on every use, and the three handlers below follow the same pattern.
        backup_dirT.Text = ""
        iniFBD.ShowNewFolderButton = True
        iniFBD.Description = "外部データバックアップフォルダの選択"
        If iniFBD.ShowDialog() = DialogResult.OK Then
            backup_dirT.Text = iniFBD.SelectedPath
        End If
    End Sub

    Private Sub reseS_dirT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles reseS_dirT.DoubleClick
        reseS_dirT.Text = ""
        iniFBD.ShowNewFolderButton = True
        iniFBD.Description = "社保レセ電ファイル出力フォルダの選択"
        If iniFBD.ShowDialog() = DialogResult.OK Then
            reseS_dirT.Text = iniFBD.SelectedPath
        End If
    End Sub

    Private Sub reseK_dirT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles reseK_dirT.DoubleClick
        reseK_dirT.Text = ""
        iniFBD.ShowNewFolderButton = True
        iniFBD.Description = "社保レセ電ファイル出力フォルダの選択"
        If iniFBD.ShowDialog() = DialogResult.OK Then
            reseK_dirT.Text = iniFBD.SelectedPath
        End If
    End Sub


    ' ## 古い => ## pic_pasT_DoubleClick イベントハンドラー から移設 ---
    Private Sub pic_dirT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic_dirT.DoubleClick

        pic_dirT.Text = ""
        iniFBD.ShowNewFolderButton = True
        iniFBD.Description = "医薬品写真フォルダの選択"

        If iniFBD.ShowDialog() = DialogResult.OK Then
            pic_dirT.Text = iniFBD.SelectedPath
        End If
    End Sub

    Private Sub netVerB_Click(sender As System.Object, e As System.EventArgs) Handles netVerB.Click
        '.Netフレームワークのバージョン調査


        Dim strVersion As String = ""
        ' Each reader's text is followed by a line break, so the two sections show as separate
        ' blocks in one message.
        strVersion &= GetVersionFromRegistry() & Constants.vbCrLf
        strVersion &= Get45or451FromRegistry() & Constants.vbCrLf

        MsgBox(strVersion)
    End Sub

    ''' <summary>
    ''' The method walks the subkeys of the NDP registry key and builds one text line per listed
    ''' version. A key holding its own Version value is reported directly. A key without one is
    ''' searched one level down instead, and each child key is reported.
    ''' </summary>
    Private Shared Function GetVersionFromRegistry() As String
        Dim strResult As String = ""
        ' レジストリキーの取得
        Using localMachineReg As Microsoft.Win32.RegistryKey = _
              Microsoft.Win32.RegistryKey.OpenRemoteBaseKey( _
                  Microsoft.Win32.RegistryHive.LocalMachine, _
                  "")
            Using ndpReg As Microsoft.Win32.RegistryKey = _
                localMachineReg.OpenSubKey( _
                    "SOFTWARE\Microsoft\NET Framework Setup\NDP\")

                Dim verReg As Microsoft.Win32.RegistryKey
                Dim spName As String
                Dim ver As String
                Dim installCheck As String

                ' Only subkeys starting with a lowercase "v" are read; StartsWith here is
                ' case-sensitive.
                For Each verStr As String In ndpReg.GetSubKeyNames()
                    ' Vで始まっていないキーは基本的に無関係なキーであるため対象外とする
                    If verStr.StartsWith("v") Then
                        ' バージョンキーを取得
                        verReg = ndpReg.OpenSubKey(verStr)
                        ver = DirectCast(verReg.GetValue("Version", ""), String)

                        ' SP and Install go through ToString, so a DWORD such as Install 1 becomes
                        ' "1" for the string tests below.
                        spName = verReg.GetValue("SP", "").ToString()
                        installCheck = verReg.GetValue("Install", "").ToString()

                        '.NET本体（v1.0～v3.5まで）
                        If installCheck = "" Then
                            ' インストールされていないバージョンを表示する場合
                            strResult &= verStr & "  " & ver & Constants.vbCrLf
                        ElseIf (spName <> "") AndAlso (installCheck = "1") Then
                            ' サービスパックの情報を含めたい場合のコード
                            strResult &= verStr & "  " & ver & "  SP" & spName & Constants.vbCrLf
                        End If

                        ' A key that has its own Version is finished here. Only keys without one
                        ' fall through to the child loop, and that key is disposed on both paths.
                        If ver <> "" Then
                            verReg.Dispose()
                            Continue For
                        End If
                        '更新パッチが適用されている場合のみ実行

                        '次の階層を取得
                        For Each pkr As String In _
                            verReg.GetSubKeyNames()
                            Dim pReg As Microsoft.Win32.RegistryKey = _
                                verReg.OpenSubKey(pkr)

                            ver = DirectCast(pReg.GetValue("Version", ""), String)
                            ' spName changes only when the child has a Version. Otherwise the
                            ' parent's SP value carries over, so a parent SP of "1" would still be
                            ' printed for such a child.
                            If ver <> "" Then
                                spName = pReg.GetValue("SP", "").ToString()
                            End If

                            installCheck = pReg.GetValue("Install", "").ToString()
                            pReg.Dispose()

                            ' A child with no Install value is listed under the parent name verStr
                            ' without indentation. Installed children are listed under their own
                            ' name pkr, indented by two spaces.
                            If installCheck = "" Then
                                ' インストールされていないバージョンを表示する場合
                                strResult &= verStr & "  " & ver & Constants.vbCrLf
                            ElseIf (spName <> "") AndAlso (installCheck = "1") Then
                                ' サービスパックの情報を含めたい場合のコード
                                strResult &= "  " & pkr & "  " & ver & "  SP" & spName & Constants.vbCrLf
                            ElseIf (installCheck = "1") Then
                                strResult &= "  " & pkr & "  " & ver & Constants.vbCrLf
                            End If
                        Next
                        verReg.Dispose()
                    End If
                Next
            End Using
        End Using

        Return strResult
    End Function

    ''' <summary>
    ''' The method reads the Release value under v4\Full and turns it into a version label. If the
    ''' key or the value is missing, a not-detected line is returned instead.
    ''' </summary>
    Private Shared Function Get45or451FromRegistry() As String
        Dim strResult As String = ""
        ' レジストリキーの取得
        Using Key As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.RegistryKey.OpenRemoteBaseKey( _
              Microsoft.Win32.RegistryHive.LocalMachine, _
             "").OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")
            ' AndAlso keeps GetValue from being called when the subkey could not be opened.
            If (Not Key Is Nothing) AndAlso _
                (Not Key.GetValue("Release") Is Nothing) Then
                strResult &= "Version: " & CheckFor45DotVersion( _
                    CInt(Key.GetValue("Release"))) & Constants.vbCrLf
            Else
                ' 4.5 or later is not detected.
                strResult = strResult & ("Version 4.5 or later is not detected." _
                     & Constants.vbCrLf)
            End If
        End Using

        Return strResult
    End Function


    Private Shared Function CheckFor45DotVersion( _
                releaseKey As Integer) As String
        ' The thresholds are tested from the highest down, so the first match wins. For example,
        ' 378675 fails the 393295 and 379893 tests and returns "4.5.1 or later". Anything below
        ' 378389 falls through to the final string.
        If releaseKey >= 393295 Then
            Return "4.6 or later"
        End If
        If releaseKey >= 379893 Then
            Return "4.5.2 or later"
        End If
        If releaseKey >= 378675 Then
            Return "4.5.1 or later"
        End If
        If releaseKey >= 378389 Then
            Return "4.5 or later"
        End If
        ' This line should never execute. A non-null release key should mean
        ' that 4.5 or later is installed.
        Return "No 4.5 or later version detected"
    End Function

    ''' <summary>
    ''' Both connection buttons share this handler. Switching the selection raises CheckedChanged
    ''' twice: the button being unchecked is ignored, and only the newly checked one writes its Tag
    ''' into I_db_connect.
    ''' </summary>
    Private Sub connect_RB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connect1_RB.CheckedChanged, connect2_RB.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If (rb.Checked) Then
            IniB.I_db_connect = rb.Tag
        End If
    End Sub



End Class
