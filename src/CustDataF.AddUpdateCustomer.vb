' Saves the customer form: the update button puts the form into editing state, AddUpdateOk
' confirms and gates the save, and AddUpCust writes the customer row to the main database. When
' mirroring is configured, AddUpCust repeats the same write on Prepare12.mdb in the mirror folder.
' The shared flag I_di_continue is set to 1 by the update button and back to 0 after a successful
' save. While it is set, it enables Enter-key navigation, the special-notes editor and the
' copayment-category combo. Imode together with ScustCD_tel chooses between updating an existing
' record and adding a new one, and special notes and the copayment category are packed into the
' Sin_mode string that goes with every save.
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging

Imports System.Data.OleDb
Imports ADOX

Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form

#Region "インサート時、続けて入力するか判定"
    '****************************************************************************************
    '    インサート時、続けて入力するか判定
    '****************************************************************************************
    Private Sub insu_koufuT_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles insu_koufuT.KeyPress

        ' Enter moves on to insu_yuukouT only while the form is in editing state (I_di_continue >
        ' 0), but Tab moves on in any state. Focus moves only if the target field is enabled.
        Dim KeyAsc As Integer

        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 And I_di_continue > 0 Then
            KeyAsc = 0
            If insu_yuukouT.Enabled = True Then insu_yuukouT.Focus()
        ElseIf KeyAsc = 9 Then
            KeyAsc = 0
            If insu_yuukouT.Enabled = True Then insu_yuukouT.Focus()
        End If
        ' A handled key is rewritten to character 0 and marked Handled so the text box does not
        ' process it; any other key keeps its original code and passes through unchanged.
        e.KeyChar = Chr(KeyAsc)
        If KeyAsc = 0 Then e.Handled = True

    End Sub


    ''' <summary>
    ''' Same navigation rule as insu_koufuT_KeyPress, with insu_futanT as the next field.
    ''' </summary>
    Private Sub insu_yuukouT_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles insu_yuukouT.KeyPress
        Dim KeyAsc As Integer

        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 And I_di_continue > 0 Then
            KeyAsc = 0
            If insu_futanT.Enabled = True Then insu_futanT.Focus()
        ElseIf KeyAsc = 9 Then
            KeyAsc = 0
            If insu_futanT.Enabled = True Then insu_futanT.Focus()
        End If
        e.KeyChar = Chr(KeyAsc)
        If KeyAsc = 0 Then e.Handled = True
    End Sub
#End Region

#Region "更新ボタンクリック"
    '****************************************************************************************
    '    更新ボタンクリック
    '****************************************************************************************
    Private Sub updateB_Click(sender As Object, e As EventArgs) Handles updateB.Click

        ' I_di_continue = 1 switches on Enter navigation, special-notes editing and
        ' copayment-category updates in this file until a successful save in AddUpdateOk resets it
        ' to 0.
        I_di_continue = 1
        Skatakana = ""
        ENABLED_Control_D(0)
        UpdateStart()
    End Sub
#End Region

#Region "新しいデータを追加するか、更新するかを求める関数"
    '****************************************************************************************
    '    新しいデータを追加するか、更新するかを求める関数
    '    戻り値    True 終了
    '            False  未終了
    '****************************************************************************************
    Private Function AddUpdateOk(ByRef yr_auoCON As OleDbConnection, ByRef dr_auoCON As OleDbConnection) As Boolean
        Dim i_auoRet As Boolean

        i_auoRet = False
        ' Confirmation is asked only when Imode is 0 and IniB.Bmsgbox is True; the empty branches
        ' go straight on to the save for any other Imode or when prompts are off. Answering No
        ' returns False without saving.
        If Imode <> 0 Then
        ElseIf IniB.Bmsgbox = False Then
        ElseIf MsgBox("データを更新します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            GoTo AddUpdateOkExit
        End If

        ' 氏名が入力されていれば、処理開始
        If Len(cust_nameT.Text) > 1 Then
            ' データの追加or更新処理
            If AddUpCust(yr_auoCON, dr_auoCON) = False Then
                ' A failed write returns False and leaves I_di_continue at 1, so the form stays in
                ' editing state for another attempt.
                GoTo AddUpdateOkExit
            End If
        End If
        ' Reached on success, and also when the name has fewer than two characters so nothing is
        ' written. The length check uses untrimmed text, so one letter plus a space still counts
        ' as two. Either way editing state ends and True is returned.
        I_di_continue = 0
AddUpdateOkOK:
        i_auoRet = True

AddUpdateOkExit:
        AddUpdateOk = i_auoRet
    End Function
#End Region

#Region "顧客データに追加・更新する関数"
    '****************************************************************************************
    '　　顧客データに追加・更新する関数
    '****************************************************************************************
    Private Function AddUpCust(ByRef yr_aucCON As OleDbConnection, ByRef dr_aucCON As OleDbConnection) As Boolean
        ' Writes the form's values through yr_aucCON. dr_aucCON is used only to convert
        ' data_custT3 and data_custT4 via ConvDrugComRetInsu, for the mirror write as well.
        ' cust_kubunT is stored one lower ("3" becomes "2", an empty box gives "-1"), cust_kindCO
        ' and insu_syokuCO contribute only their first trimmed character, and each checkbox state
        ' becomes "0", "1" or "2". Returns False if the main or mirror write fails; when neither
        ' the update nor the add condition holds, nothing is written but the combos are still
        ' refreshed and True is returned.
        Dim i_aucRet As Boolean
        '20140308 ミラーデータベース対応
        Dim aucMirCON As OleDbConnection
        '20140308 ミラーデータベース対応ここまで

        i_aucRet = False

        ' These fields are rewritten in place through ChrCndA before anything is read, so the
        ' values saved and the text left on screen are the same.
        cust_telT.Text = ChrCndA(cust_telT.Text)
        insu_noCO.Text = ChrCndA(insu_noCO.Text)
        insu_bangouT.Text = ChrCndA(insu_bangouT.Text)
        insu_koufuT.Text = ChrCndA(insu_koufuT.Text)
        insu_yuukouT.Text = ChrCndA(insu_yuukouT.Text)
        pub1_NoCO.Text = ChrCndA(pub1_NoCO.Text)
        pub1_zyukyuT.Text = ChrCndA(pub1_zyukyuT.Text)
        pub2_NoCO.Text = ChrCndA(pub2_NoCO.Text)
        pub2_zyukyuT.Text = ChrCndA(pub2_zyukyuT.Text)
        pub3_NoCO.Text = ChrCndA(pub3_NoCO.Text)
        pub3_zyukyuT.Text = ChrCndA(pub3_zyukyuT.Text)
        pub4_NoCO.Text = ChrCndA(pub4_NoCO.Text)
        pub4_zyukyuT.Text = ChrCndA(pub4_zyukyuT.Text)

        ' 顧客データの追加or更新処理
        If Imode = 0 And Len(ScustCD_tel) > 0 Then
            ' 更新処理
            If UpdateCustInOut(yr_aucCON _
                               , Trim(cust_telT.Text), Trim(cust_nameT.Text), Trim(cust_furiganaT.Text), Trim(cust_distiT.Text) _
                               , Trim(cust_birthT.Text), Microsoft.VisualBasic.Left(Trim(cust_kindCO.Text), 1) _
                               , Format(Val(cust_kubunT.Text) - 1), Trim(data_custT0.Text), Trim(data_custT2.Text) _
                               , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT3.Text), 0) _
                               , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT4.Text), 0), Trim(data_custT5.Text) _
                               , Trim(data_custT1.Text), Trim(data_custT6.Text), Trim(data_custT7.Text), Trim(yakkyokuT.Text) _
                               , Trim(kakari_yaCO.Text), Sin_data, Sin_mode, Sin_memo _
                               , Trim(insu_noCO.Text), Trim(insu_kigouCO.Text), Trim(insu_bangouT.Text), Trim(insu_koufuT.Text) _
                               , Trim(insu_yuukouT.Text), Trim(insu_futanT.Text), Microsoft.VisualBasic.Left(Trim(insu_syokuCO.Text), 1), Trim(gen_NoT.Text) _
                               , Trim(gen_kubunCO.Text), Trim(gen_wariT.Text), Trim(gen_kinT.Text), Trim(pub1_NoCO.Text), Trim(pub1_zyukyuT.Text) _
                               , Trim(pub1_futanT.Text), Format(pub1_niniCH.CheckState), Trim(pub1_zyouT.Text), Trim(pub2_NoCO.Text) _
                               , Trim(pub2_zyukyuT.Text), Trim(pub2_futanT.Text), Format(pub2_niniCH.CheckState), Trim(pub2_zyouT.Text) _
                               , Trim(pub3_NoCO.Text), Trim(pub3_zyukyuT.Text), Trim(pub3_futanT.Text), Format(pub3_niniCH.CheckState) _
                               , Trim(pub3_zyouT.Text), Trim(pub4_NoCO.Text), Trim(pub4_zyukyuT.Text), Trim(pub4_futanT.Text) _
                               , Format(pub4_niniCH.CheckState), Trim(pub4_zyouT.Text), Trim(lo_kigouCO.Text), Trim(lo_NoCO.Text) _
                               , Trim(lo_zyukyuT.Text), Trim(lo_futanT.Text), Trim(lo_zyougenT.Text), Trim(lo_moziT.Text) _
                               , ScustCD_tel, ScustCD_name, 1) = False Then GoTo AddUpdateCustExit
            '20140308 ミラーデータベース対応
            If IniB.Bmirror = True Then
                ' The update is sent to the customer table with ScustCD_tel and ScustCD_name, the
                ' values held for the record being edited, so a changed phone or name in the boxes
                ' replaces them. The mirror write repeats the identical call on its own
                ' connection. Because the main database has already been changed, a mirror failure
                ' returns False after a successful main write.
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    aucMirCON = New OleDbConnection

                    aucMirCON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    aucMirCON.Open()
                    If UpdateCustInOut(aucMirCON _
                                       , Trim(cust_telT.Text), Trim(cust_nameT.Text), Trim(cust_furiganaT.Text), Trim(cust_distiT.Text) _
                                       , Trim(cust_birthT.Text), Microsoft.VisualBasic.Left(Trim(cust_kindCO.Text), 1) _
                                       , Format(Val(cust_kubunT.Text) - 1), Trim(data_custT0.Text), Trim(data_custT2.Text) _
                                       , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT3.Text), 0) _
                                       , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT4.Text), 0), Trim(data_custT5.Text) _
                                       , Trim(data_custT1.Text), Trim(data_custT6.Text), Trim(data_custT7.Text), Trim(yakkyokuT.Text) _
                                       , Trim(kakari_yaCO.Text), Sin_data, Sin_mode, Sin_memo _
                                       , Trim(insu_noCO.Text), Trim(insu_kigouCO.Text), Trim(insu_bangouT.Text), Trim(insu_koufuT.Text) _
                                       , Trim(insu_yuukouT.Text), Trim(insu_futanT.Text), Microsoft.VisualBasic.Left(Trim(insu_syokuCO.Text), 1), Trim(gen_NoT.Text) _
                                       , Trim(gen_kubunCO.Text), Trim(gen_wariT.Text), Trim(gen_kinT.Text), Trim(pub1_NoCO.Text), Trim(pub1_zyukyuT.Text) _
                                       , Trim(pub1_futanT.Text), Format(pub1_niniCH.CheckState), Trim(pub1_zyouT.Text), Trim(pub2_NoCO.Text) _
                                       , Trim(pub2_zyukyuT.Text), Trim(pub2_futanT.Text), Format(pub2_niniCH.CheckState), Trim(pub2_zyouT.Text) _
                                       , Trim(pub3_NoCO.Text), Trim(pub3_zyukyuT.Text), Trim(pub3_futanT.Text), Format(pub3_niniCH.CheckState) _
                                       , Trim(pub3_zyouT.Text), Trim(pub4_NoCO.Text), Trim(pub4_zyukyuT.Text), Trim(pub4_futanT.Text) _
                                       , Format(pub4_niniCH.CheckState), Trim(pub4_zyouT.Text), Trim(lo_kigouCO.Text), Trim(lo_NoCO.Text) _
                                       , Trim(lo_zyukyuT.Text), Trim(lo_futanT.Text), Trim(lo_zyougenT.Text), Trim(lo_moziT.Text) _
                                       , ScustCD_tel, ScustCD_name, 1) = False Then
                        ' The mirror connection is closed on the failure path here and on the
                        ' success path below before leaving.
                        If aucMirCON Is Nothing = False Then aucMirCON.Close()
                        GoTo AddUpdateCustExit
                    End If
                    If aucMirCON Is Nothing = False Then aucMirCON.Close()
                Else
                    ' A missing mirror file does not fail the save. The warning is shown only
                    ' while Bmirror_msg is False, No is the default button, and answering Yes sets
                    ' Bmirror_msg so later saves skip the prompt.
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbNewLine & _
                                  "今後、このメッセージを表示しなくしますか?", _
                                  MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If
            '20140308 ミラーデータベース対応ここまで

            '20090311
            'Update後のScustCD_telの値で調剤支援v11配列を確認して編集する
            For II As Integer = 0 To 3
                ' Each of the four slots in InsuDataB.Scust_pres_tel that still holds the phone
                ' the record had before this update is repointed to the phone just saved. For
                ' example, if the phone box was changed from X to Y, every slot holding X becomes
                ' Y. The add branch needs no such step because the record had no earlier phone.
                If InsuDataB.Scust_pres_tel(II) = ScustCD_tel Then
                    '電話番号が同じならaryにセットしている電話番号を更新する
                    InsuDataB.Scust_pres_tel(II) = Trim(cust_telT.Text)
                End If
            Next II

        ElseIf Imode = 1 And Len(ScustCD_tel) < 1 Then
            ' 追加処理
            If AddCustInOut(yr_aucCON, Trim(cust_telT.Text), Trim(cust_nameT.Text), Trim(cust_furiganaT.Text), Trim(cust_distiT.Text) _
                            , Trim(cust_birthT.Text), Microsoft.VisualBasic.Left(Trim(cust_kindCO.Text), 1) _
                            , Format(Val(cust_kubunT.Text) - 1), Trim(data_custT0.Text), Trim(data_custT2.Text) _
                            , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT3.Text), 0) _
                            , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT4.Text), 0), Trim(data_custT5.Text) _
                            , Trim(data_custT1.Text), Trim(data_custT6.Text), Trim(data_custT7.Text), Trim(yakkyokuT.Text) _
                            , Trim(kakari_yaCO.Text), Sin_data, Sin_mode, Sin_memo _
                            , Trim(insu_noCO.Text), Trim(insu_kigouCO.Text), Trim(insu_bangouT.Text), Trim(insu_koufuT.Text) _
                            , Trim(insu_yuukouT.Text), Trim(insu_futanT.Text), Microsoft.VisualBasic.Left(Trim(insu_syokuCO.Text), 1), Trim(gen_NoT.Text) _
                            , Trim(gen_kubunCO.Text), Trim(gen_wariT.Text), Trim(gen_kinT.Text), Trim(pub1_NoCO.Text), Trim(pub1_zyukyuT.Text) _
                            , Trim(pub1_futanT.Text), Format(pub1_niniCH.CheckState), Trim(pub1_zyouT.Text), Trim(pub2_NoCO.Text) _
                            , Trim(pub2_zyukyuT.Text), Trim(pub2_futanT.Text), Format(pub2_niniCH.CheckState), Trim(pub2_zyouT.Text) _
                            , Trim(pub3_NoCO.Text), Trim(pub3_zyukyuT.Text), Trim(pub3_futanT.Text), Format(pub3_niniCH.CheckState) _
                            , Trim(pub3_zyouT.Text), Trim(pub4_NoCO.Text), Trim(pub4_zyukyuT.Text), Trim(pub4_futanT.Text) _
                            , Format(pub4_niniCH.CheckState), Trim(pub4_zyouT.Text), Trim(lo_kigouCO.Text), Trim(lo_NoCO.Text) _
                            , Trim(lo_zyukyuT.Text), Trim(lo_futanT.Text), Trim(lo_zyougenT.Text), Trim(lo_moziT.Text)) = False Then GoTo AddUpdateCustExit
            '20140308 ミラーデータベース対応
            If IniB.Bmirror = True Then
                ' Same mirror handling as the update branch, with AddCustInOut and the same
                ' arguments as the main add.
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    aucMirCON = New OleDbConnection

                    aucMirCON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    aucMirCON.Open()

                    If AddCustInOut(aucMirCON, Trim(cust_telT.Text), Trim(cust_nameT.Text), Trim(cust_furiganaT.Text), Trim(cust_distiT.Text) _
                                    , Trim(cust_birthT.Text), Microsoft.VisualBasic.Left(Trim(cust_kindCO.Text), 1) _
                                    , Format(Val(cust_kubunT.Text) - 1), Trim(data_custT0.Text), Trim(data_custT2.Text) _
                                    , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT3.Text), 0) _
                                    , ConvDrugComRetInsu(dr_aucCON, Trim(data_custT4.Text), 0), Trim(data_custT5.Text) _
                                    , Trim(data_custT1.Text), Trim(data_custT6.Text), Trim(data_custT7.Text), Trim(yakkyokuT.Text) _
                                    , Trim(kakari_yaCO.Text), Sin_data, Sin_mode, Sin_memo _
                                    , Trim(insu_noCO.Text), Trim(insu_kigouCO.Text), Trim(insu_bangouT.Text), Trim(insu_koufuT.Text) _
                                    , Trim(insu_yuukouT.Text), Trim(insu_futanT.Text), Microsoft.VisualBasic.Left(Trim(insu_syokuCO.Text), 1), Trim(gen_NoT.Text) _
                                    , Trim(gen_kubunCO.Text), Trim(gen_wariT.Text), Trim(gen_kinT.Text), Trim(pub1_NoCO.Text), Trim(pub1_zyukyuT.Text) _
                                    , Trim(pub1_futanT.Text), Format(pub1_niniCH.CheckState), Trim(pub1_zyouT.Text), Trim(pub2_NoCO.Text) _
                                    , Trim(pub2_zyukyuT.Text), Trim(pub2_futanT.Text), Format(pub2_niniCH.CheckState), Trim(pub2_zyouT.Text) _
                                    , Trim(pub3_NoCO.Text), Trim(pub3_zyukyuT.Text), Trim(pub3_futanT.Text), Format(pub3_niniCH.CheckState) _
                                    , Trim(pub3_zyouT.Text), Trim(pub4_NoCO.Text), Trim(pub4_zyukyuT.Text), Trim(pub4_futanT.Text) _
                                    , Format(pub4_niniCH.CheckState), Trim(pub4_zyouT.Text), Trim(lo_kigouCO.Text), Trim(lo_NoCO.Text) _
                                    , Trim(lo_zyukyuT.Text), Trim(lo_futanT.Text), Trim(lo_zyougenT.Text), Trim(lo_moziT.Text)) = False Then
                        If aucMirCON Is Nothing = False Then aucMirCON.Close()
                        GoTo AddUpdateCustExit
                    End If
                    If aucMirCON Is Nothing = False Then aucMirCON.Close()
                Else
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbNewLine & _
                                  "今後、このメッセージを表示しなくしますか?", _
                                  MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If

        End If

        ' Both customer lists are rebuilt after every outcome that reaches here, so a new or
        ' renamed customer shows up. mainF's combo is refreshed only when FormLoad reports mainF
        ' as loaded.
        Call SetCustComboDaHy(cust_nameCO0, False, True, Bitti_combo, 1, "", 0)
        If FormLoad("mainF") = True Then
            Call SetCustComboDaHy(mainF.cons_custCO0, False, False, Bitti_combo, 1, "", 0)
        End If
        Call IN_CustColor()

AddUpdateCustOK:
        i_aucRet = True

AddUpdateCustExit:
        AddUpCust = i_aucRet
    End Function
#End Region

#Region "閉じるボタンクリック"
    '****************************************************************************************
    '　　閉じるボタンクリック
    '****************************************************************************************
    Private Sub closeB_Click(sender As Object, e As EventArgs) Handles closeB.Click

        ' The form is hidden rather than closed, so the instance and its field values remain for
        ' the next time it is shown.
        IformProp = 0
        FormEnabledGuide("CustDataF", True)
        Me.Visible = False
    End Sub
#End Region

#Region "特記事項の追記・編集"
    '====================================================================================
    '　特記事項の追記・編集
    '====================================================================================
    Private Sub tokkiT_Click(sender As Object, e As EventArgs) Handles tokkiT.Click

        Dim S_bases As String
        ' Ignored unless the form is in editing state. If notes already exist, Yes in the prompt
        ' clears the base and No keeps it as a prefix for what the dialog returns.
        If I_di_continue < 1 Then Exit Sub
        S_bases = Trim(tokkiT.Text)
        If S_bases <> "" Then
            '現在の値が空白でない場合は、内容を保持するか、追加するか、特記事項自体を空白にするか選択
            If MsgBox("現在、特記事項「" & AcquTokkiRese(S_bases) & "」が入力されています。入力されている内容を空白にする場合は「はい」、入力されている内容に追加する場合は「いいえ」、をクリックしてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then S_bases = ""
        End If
        ' Ikubun_form, Skubun_mozi and Skubun_form(2) are set before KubunF is shown modally.
        ' Skubun_form(2) carries its result back, and Bkubun_cancel reports a cancel.
        Ikubun_form = 1
        Skubun_mozi = " 特記事項編集"
        '値入力された場合、編集
        Skubun_form(2) = S_bases

        '特記事項編集ダイアログを呼び出す
        KubunF.ShowDialog()

        '現在の値が空白でない場合は、現在の値と追記部分の値をつなげて設定
        If Bkubun_cancel = False Then
            ' An empty result leaves tokkiT untouched, even if the user chose to clear it. A
            ' result whose Val is below 1 (non-numeric or zero) sets tokkiT to the base alone;
            ' otherwise the result is appended, e.g. base "12" and result "34" give "1234".
            If Skubun_form(2) <> "" Then
                If Val(Skubun_form(2)) < 1 Then
                    tokkiT.Text = S_bases
                Else
                    '数値の場合は、数値を保持した状態に追記部分を追加
                    tokkiT.Text = S_bases & Skubun_form(2)
                End If
            End If
            '2バイトで設定
            If Len(tokkiT.Text) = 2 Then
                ' Sin_mode receives exactly four characters through NumStrChangeL with arguments 4
                ' and 2. A two-character note is padded ("12" gives "1200"), and four characters
                ' are used as they are. Longer text is warned about and cut to its first four
                ' ("123456" gives "1234") while tokkiT keeps the full text, and lengths 0, 1 or 3
                ' give "0000".
                Sin_mode = NumStrChangeL(Sin_mode, tokkiT.Text & "00", 4, 2)
            ElseIf Len(tokkiT.Text) = 4 Then
                Sin_mode = NumStrChangeL(Sin_mode, tokkiT.Text, 4, 2)
            ElseIf Len(tokkiT.Text) > 4 Then
                '2バイトで設計されているので、4バイト以上の値はカット
                MsgBox("特記事項の項目は、２項目までしか保存できません。", MsgBoxStyle.OkOnly)
                Sin_mode = NumStrChangeL(Sin_mode, Microsoft.VisualBasic.Left(tokkiT.Text, 4), 4, 2)
            Else
                Sin_mode = NumStrChangeL(Sin_mode, "0000", 4, 2)
            End If

        Else
            ' Cancel leaves tokkiT and Sin_mode unchanged and sets the flag back to False before
            ' KubunF is next shown.
            Bkubun_cancel = False
        End If
    End Sub
#End Region

#Region "一部負担金区分"
    '****************************************************************************************
    '    一部負担金区分
    '****************************************************************************************
    Private Sub itibfutan_kuCO_Click(sender As Object, e As EventArgs) Handles kougaku_kuCO.Click

    End Sub

    Private Sub itibfutan_kuCO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles kougaku_kuCO.SelectedIndexChanged

        Dim wkCoList As DictionaryEntry
        ' Selection changes outside editing state leave Sin_mode alone.
        If I_di_continue < 1 Then Exit Sub

        wkCoList = kougaku_kuCO.SelectedItem

        ' Option Strict Off allows SelectedItem to be assigned to a DictionaryEntry. Its Value is
        ' left-padded to two characters, e.g. 5 gives "05" and 12 stays "12", and written into
        ' Sin_mode through NumStrChangeL with arguments 2 and 6, next to the special-notes code
        ' written by tokkiT_Click.
        Sin_mode = NumStrChangeL(Sin_mode, Microsoft.VisualBasic.Right("00" & CStr(wkCoList.Value), 2), 2, 6)
    End Sub
#End Region
End Class
