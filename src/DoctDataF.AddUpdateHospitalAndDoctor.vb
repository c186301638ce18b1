' Saves the hospital and doctor entered on this form to the database. When mirroring is on, it
' repeats each write against a Prepare12.mdb file in the mirror folder. AddUpHosp and AddUpDoct
' each choose between adding and updating from Imode, from whether the stored code (ShospCD_tel or
' SdoctCD_ID) is empty, and from the result of a change check. Each writes to the caller's open
' connection first and to the mirror second, then refreshes the combo boxes only if a write was
' chosen. Both share the Bmirror_msg flag, so declining further missing-mirror warnings silences
' them for both. The button handlers hide the form or start the update sequence, and the code box
' checks that a hospital code has seven characters before moving on.
Option Strict Off
Option Explicit On
Partial Public Class DoctDataF
    Inherits System.Windows.Forms.Form

#Region "医療機関の追加・更新 AddUpHosp"
    ''' <summary>
    ''' hp_no is 0 for no write, 1 for add and 2 for update. If IN_HospChange returns anything
    ''' outside 1 to 7, it stays 0, nothing is written, the lists are not refreshed, and the
    ''' function still returns True.
    ''' </summary>
    Private Function AddUpHosp(ByRef yr_auhCON As System.Data.OleDb.OleDbConnection) As Boolean
        ' The result stays False on every early exit, so the caller can tell that the main or
        ' mirror write failed; only reaching the end sets it True.
        AddUpHosp = False
        Dim hp_no As Integer = 0
        ' In mode 1 with no stored hospital code there is nothing to update, so the entry is added
        ' without asking; Len also gives 0 for Nothing, and VB's And evaluates both sides.
        If Imode = 1 And Len(ShospCD_tel) < 1 Then
            hp_no = 1
        Else
            Select Case IN_HospChange()
                ' Odd results let the user choose: Yes adds a new hospital and No overwrites the
                ' existing one, so a result of 3 followed by No gives hp_no = 2.
                Case 1, 3, 5, 7
                    If MsgBox("新規の医療機関として追加しますか。", _
                        MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        hp_no = 1
                    Else
                        hp_no = 2
                    End If
                Case 2, 4, 6
                    hp_no = 2
            End Select
        End If
        If hp_no = 1 Then '追加
            ' The main database is written first, and if that fails the function returns False
            ' before the mirror is touched, so the mirror is not given a hospital the main
            ' database lacks.
            If DBin_outB.AddHospInOut(yr_auhCON, _
                                            Trim(hosp_telIDT.Text), _
                                            Trim(hosp_nameT.Text), _
                                            Trim(hosp_furiganaT.Text), _
                                            Trim(hosp_addT.Text), _
                                            LeftStrS(hosp_kenCO.Text, "-"), _
                                            LeftStrS(hosp_tenCO.Text, "-"), _
                                            Trim(hosp_codeT.Text)) = False Then Exit Function

            If IniB.Bmirror = True Then 'ミラーデータベース
                ' The mirror file name is appended directly to IniB.Smirror_folder, so the folder
                ' value has to end with a path separator for the path to point inside it.
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    Dim S_mirror_CON As New System.Data.OleDb.OleDbConnection
                    ' A fresh connection is opened for each mirror write and closed on both the
                    ' failure and success paths before leaving.
                    S_mirror_CON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    S_mirror_CON.Open()

                    If DBin_outB.AddHospInOut(S_mirror_CON, _
                                                Trim(hosp_telIDT.Text), _
                                                Trim(hosp_nameT.Text), _
                                                Trim(hosp_furiganaT.Text), _
                                                Trim(hosp_addT.Text), _
                                                LeftStrS(hosp_kenCO.Text, "-"), _
                                                LeftStrS(hosp_tenCO.Text, "-"), _
                                                Trim(hosp_codeT.Text)) = False Then
                        ' A failed mirror write returns False even though the main database
                        ' already holds the new hospital; nothing is rolled back here.
                        S_mirror_CON.Close()
                        Exit Function
                    End If
                    If S_mirror_CON IsNot Nothing Then
                        S_mirror_CON.Close()
                    End If
                Else
                    ' A missing mirror file does not fail the save: the function goes on and
                    ' returns True. Once the user answers Yes, Bmirror_msg stays True and this
                    ' warning is skipped for later saves; the default button is No.
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                  "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        ElseIf hp_no = 2 Then '更新
            ' The update passes ShospCD_tel as an extra last argument beyond the edited fields; it
            ' is the same value whose emptiness decided add versus update above.
            If DBin_outB.UpdateHospInOut(yr_auhCON, _
                                            Trim(hosp_telIDT.Text), _
                                            Trim(hosp_nameT.Text), _
                                            Trim(hosp_furiganaT.Text), _
                                            Trim(hosp_addT.Text), _
                                            LeftStrS(hosp_kenCO.Text, "-"), _
                                            LeftStrS(hosp_tenCO.Text, "-"), _
                                            Trim(hosp_codeT.Text), _
                                            ShospCD_tel) = False Then Exit Function

            ' Same mirror sequence as the add branch, with the update call in place of the add
            ' call.
            If IniB.Bmirror = True Then 'ミラーデータベース
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    Dim S_mirror_CON As New System.Data.OleDb.OleDbConnection
                    S_mirror_CON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    S_mirror_CON.Open()

                    If DBin_outB.UpdateHospInOut(S_mirror_CON, _
                                            Trim(hosp_telIDT.Text), _
                                            Trim(hosp_nameT.Text), _
                                            Trim(hosp_furiganaT.Text), _
                                            Trim(hosp_addT.Text), _
                                            LeftStrS(hosp_kenCO.Text, "-"), _
                                            LeftStrS(hosp_tenCO.Text, "-"), _
                                            Trim(hosp_codeT.Text), _
                                            ShospCD_tel) = False Then
                        S_mirror_CON.Close()
                        Exit Function
                    End If
                    If S_mirror_CON IsNot Nothing Then
                        S_mirror_CON.Close()
                    End If
                Else

                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                  "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        End If

        'コンボボックスの更新
        If hp_no > 0 Then
            ' Refreshing the hospital combo and its colours happens only after a write was chosen,
            ' so when hp_no stays 0 the list keeps its current contents.
            SetHospComboDaHy(hospitalCO0, True, Bitti_combo, 1, "")
            IN_HospColor()
        End If
        AddUpHosp = True
    End Function
#End Region

#Region "医師の追加・更新 AddUpDoct"
    Private Function AddUpDoct(ByRef yr_audoCON As System.Data.OleDb.OleDbConnection) As Boolean
        AddUpDoct = False
        ' doc_no starts at 0 by VB default, so a change-check result outside 1 to 7 writes
        ' nothing, skips the refresh and still returns True, as in AddUpHosp.
        Dim doc_no As Integer
        If Imode = 1 And Len(SdoctCD_ID) < 1 Then
            doc_no = 1
        Else
            Select Case IN_DoctChange()
                Case 1, 3, 5, 7
                    If MsgBox("新規の医師として追加しますか。", _
                        MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        doc_no = 1
                    Else
                        doc_no = 2
                    End If
                Case 2, 4, 6
                    doc_no = 2
            End Select
        End If
        If doc_no = 1 Then '追加

            ' Only the id, name and furigana fields are written for a doctor: main database first,
            ' mirror second, as with hospitals.
            If DBin_outB.AddDoctInOut(yr_audoCON, _
                                        Trim(doct_idT.Text), _
                                        Trim(doct_nameT.Text), _
                                        Trim(doct_furiganaT.Text)) = False Then Exit Function

            If IniB.Bmirror = True Then 'ミラーデータベース
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    Dim S_mirror_CON As New System.Data.OleDb.OleDbConnection
                    S_mirror_CON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    S_mirror_CON.Open()

                    If DBin_outB.AddDoctInOut(S_mirror_CON, _
                                                Trim(doct_idT.Text), _
                                                Trim(doct_nameT.Text), _
                                                Trim(doct_furiganaT.Text)) = False Then
                        S_mirror_CON.Close()
                        Exit Function
                    End If
                    If S_mirror_CON IsNot Nothing Then
                        S_mirror_CON.Close()
                    End If
                Else
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                  "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        ElseIf doc_no = 2 Then '更新
            ' SdoctCD_ID plays the role that ShospCD_tel plays for hospitals: it decides add
            ' versus update and is passed here as the extra last argument.
            If DBin_outB.UpdateDoctInOut(yr_audoCON, _
                                        Trim(doct_idT.Text), _
                                        Trim(doct_nameT.Text), _
                                        Trim(doct_furiganaT.Text), _
                                        SdoctCD_ID) = False Then Exit Function

            If IniB.Bmirror = True Then 'ミラーデータベース
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    Dim S_mirror_CON As New System.Data.OleDb.OleDbConnection
                    S_mirror_CON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    S_mirror_CON.Open()

                    If DBin_outB.UpdateDoctInOut(S_mirror_CON, _
                                            Trim(doct_idT.Text), _
                                            Trim(doct_nameT.Text), _
                                            Trim(doct_furiganaT.Text), _
                                            SdoctCD_ID) = False Then
                        S_mirror_CON.Close()
                        Exit Function
                    End If
                    If S_mirror_CON IsNot Nothing Then
                        S_mirror_CON.Close()
                    End If
                Else
                    ' Shares Bmirror_msg with AddUpHosp, so declining further warnings there also
                    ' silences this one.
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                  "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        End If
        'コンボボックスの更新
        If doc_no > 0 Then
            SetDoctComboDaHy(doctorCO0, True, True, Bitti_combo, False, 1, "", "")
            ' The doctor combo on mainF is refreshed as well, but only when FormLoad reports that
            ' form as loaded; it is filled using Bdoct_sort where this form's own list passes
            ' False.
            If FormLoad("mainF") = True Then
                SetDoctComboDaHy(mainF.cons_doctCO0, False, True, Bitti_combo, Bdoct_sort, 1, "", "")
            End If
            IN_DoctColor()
        End If
        AddUpDoct = True
    End Function
#End Region

#Region "閉じる、更新ボタン CloseB_Click UpdateB_Click"
    Private Sub closeB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles closeB.Click
        ' The form is hidden rather than closed, so its instance and field values remain for the
        ' next time it is shown; IformProp is reset and the guide re-enabled first.
        IformProp = 0 'フォームProp初期化
        FormEnabledGuide("DoctDataF", True) 'ガイドの表示
        Me.Visible = False
    End Sub
    Private Sub updateB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles updateB.Click
        ' I_di_continue is set to 1 so that the Enter handler on the hospital code box acts again.
        ' Skatakana is cleared and the controls are narrowed before UpdateStart runs.
        I_di_continue = 1
        Skatakana = ""
        ENABLED_Control_D(0) '更新だけにする 0:コンボボックスと閉じるのみ Enabled=False 
        UpdateStart()
    End Sub
#End Region

#Region "医療機関コード KeyPress"
    Private Sub hosp_codeT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles hosp_codeT.KeyPress
        ' KeyAscii is a local copy of the typed character, used only to choose the branch below.
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Return 'エンターキー
                KeyAscii = 0
                ' Setting Handled stops the Enter key from reaching the text box.
                eventArgs.Handled = True
                'I_di_continue はフォームのアクティブidentifyの連続実行を抑制する
                If I_di_continue = 0 Then Exit Sub
                ' The length is taken on the untrimmed text, so spaces count: "1234567" moves on
                ' to the department name, while "123456" shows the warning and keeps focus in the
                ' code box.
                If Len(hosp_codeT.Text) = 7 Then
                    ' Each Focus call is guarded by Enabled, so focus only moves to a control the
                    ' user can type in.
                    If depa_nameT.Enabled = True Then
                        depa_nameT.Focus()
                    End If
                Else
                    MsgBox("医療機関コードが 7桁以外です。")
                    If hosp_codeT.Enabled = True Then
                        hosp_codeT.Focus()
                    End If

                End If
            ' Tab moves straight to the department name box without checking the code length.
            Case System.Windows.Forms.Keys.Tab
                KeyAscii = 0
                If depa_nameT.Enabled = True Then
                    depa_nameT.Focus()
                End If

        End Select

    End Sub

#End Region

#Region "医師コンボ改造"

    Private Sub doctorCO0_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

#End Region

End Class
