' Writes rows of the yakurekis table from the shared Scust_data array and prints or previews the
' result. AddOkY and UpdateOkY both read row Ino of Scust_data. AddOkY inserts a new row only when
' one of several conditions holds. UpdateOkY either overwrites a row in place or moves older
' copies of it to numbered IDs. YakurekiHandlerPrint attaches one of two page handlers to the
' shared mainB.PrinDocu, previews or prints, then detaches it; each handler opens its own
' connections, draws a page and closes them. The paperP panel draws the same content on screen,
' but only on a paint that follows a mouse-up, gated by the shared Bpaint flag.
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    Public WithEvents writerL As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents headCO As System.Windows.Forms.ComboBox
    Public WithEvents insp_headCO As System.Windows.Forms.ComboBox
    Public WithEvents taPassB As System.Windows.Forms.Button

    ''' <summary>
    ''' Inserts one yakurekis row keyed by Sid, using row Ino of Scust_data, but only when bokFlug
    ''' ends up True. Returns True only when the insert ran; a skipped insert returns False.
    ''' </summary>
    Private Function AddOkY(ByRef yr_aoyCON As OleDb.OleDbConnection, ByRef re_aoyCON As OleDb.OleDbConnection, ByVal Ino As Integer, ByVal Sid As String) As Boolean
        'イニシャライズ
        Dim aok_count As Integer
        ' Decides whether the insert happens; any one of the tests below is enough to set it.
        Dim bokFlug As Boolean = False
        Dim IoptionID As Integer
        Dim errflg As Short
        On Error GoTo catcherror
        AddOkY = False
        ' Because Or evaluates every operand, SameData still queries yr_aoyCON even when Ienabled
        ' is 4. For the third test, an empty field 33 gives Val 0 < 1 and is not "調剤", so it
        ' passes. "調剤" also gives Val 0 but is excluded by the text check, and "2" gives Val 2,
        ' which fails.
        If Ienabled(1, Ino) = 4 Or SameData(yr_aoyCON, "considerations", "CO_ID", Sid) Or (Val(Scust_data(1, Ino, 33)) < 1 And Trim(Scust_data(1, Ino, 33)) <> "調剤") Then
            bokFlug = True
        End If
        If bokFlug = False Then
            ' Sid also qualifies if it matches any of the three entries 0 to 2 of Scons_pres_ID.
            For IoptionID = 0 To 2
                If Scons_pres_ID(IoptionID) = Sid Then bokFlug = True
            Next
        End If
        If bokFlug = True Then
            Dim OC_aokCMD As New OleDb.OleDbCommand
            OC_aokCMD.Connection = re_aoyCON
            With OC_aokCMD
                ' Scust_data indices 11–25 map to YA_hukuzyou through YA_yakuzaisi, and 29–36 map
                ' to YA_free_title through YA_zanyaku. YA_memo is always written empty and indices
                ' 26–28 are not used. Each single quote is doubled so the text cannot end the SQL
                ' literal early; Sid is not trimmed.
                .CommandText = "INSERT INTO yakurekis (YA_ID,YA_hukuzyou,YA_hukutai,YA_heiyou,YA_gappei,YA_taka,YA_hukusayou,YA_syoku,YA_hukuhou,YA_hokan,YA_zyouhou,YA_gikou,YA_sougo,YA_tyuui,YA_tokki,YA_yakuzaisi,YA_memo,YA_free_title,YA_free_contents,YA_custTelID,YA_record_time,YA_head,YA_changes,YA_kouhatu,YA_zanyaku) VALUES ('" & Replace(Sid, "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 11)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 12)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 13)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 14)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 15)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 16)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 17)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 18)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 19)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 20)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 21)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 22)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 23)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 24)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 25)), "'", "''") & "','','" & Replace(Trim(Scust_data(1, Ino, 29)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 30)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 31)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 32)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 33)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 34)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 35)), "'", "''") & "','" & Replace(Trim(Scust_data(1, Ino, 36)), "'", "''") & "')"
                ' The insert runs on re_aoyCON, while the considerations check above used
                ' yr_aoyCON.
                aok_count = .ExecuteNonQuery
            End With
            If OC_aokCMD IsNot Nothing Then
                OC_aokCMD.Dispose()
            End If
            AddOkY = True
        End If
        Exit Function

' Ignore resumes at the statement after the one that failed, so a failed insert still reaches
' AddOkY = True. Retry reruns the failing statement. Abort, or closing the box, returns the False
' set at the start.
catcherror:
        errflg = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case errflg
            Case MsgBoxResult.Ignore
                Resume Next
            Case MsgBoxResult.Abort
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case Else
                Exit Function
        End Select

    End Function

    ''' <summary>
    ''' With Bflug True, overwrites the row whose YA_ID is Scust_data(1, Ino, 0). Otherwise it moves
    ''' that row and its numbered copies aside. It returns True whenever it reaches the end, even
    ''' when no row matched or the branch did nothing.
    ''' </summary>
    Private Function UpdateOkY(ByRef re_uoyCON As OleDb.OleDbConnection, ByVal Ino As Integer, ByVal Bflug As Boolean) As Boolean
        'イニシャライズ
        Dim z As Integer
        Dim uok_count As Integer
        Dim OC_uokyCMD As New OleDb.OleDbCommand
        Dim oSID As String = ""
        Dim nSID As String = ""
        Dim errflg As Short
        On Error GoTo catcherror
        UpdateOkY = False
        OC_uokyCMD.Connection = re_uoyCON
        If Bflug = True Then
            With OC_uokyCMD
                ' Same column mapping as the insert in AddOkY, except YA_ID is only used in the
                ' WHERE clause and YA_memo keeps its stored value.
                .CommandText = "UPDATE yakurekis SET YA_hukuzyou='" & Replace(Trim(Scust_data(1, Ino, 11)), "'", "''") & "',YA_hukutai='" & Replace(Trim(Scust_data(1, Ino, 12)), "'", "''") & "',YA_heiyou='" & Replace(Trim(Scust_data(1, Ino, 13)), "'", "''") & "',YA_gappei='" & Replace(Trim(Scust_data(1, Ino, 14)), "'", "''") & "',YA_taka='" & Replace(Trim(Scust_data(1, Ino, 15)), "'", "''") & "',YA_hukusayou='" & Replace(Trim(Scust_data(1, Ino, 16)), "'", "''") & "',YA_syoku='" & Replace(Trim(Scust_data(1, Ino, 17)), "'", "''") & "',YA_hukuhou='" & Replace(Trim(Scust_data(1, Ino, 18)), "'", "''") & "',YA_hokan='" & Replace(Trim(Scust_data(1, Ino, 19)), "'", "''") & "',YA_zyouhou='" & Replace(Trim(Scust_data(1, Ino, 20)), "'", "''") & "',YA_gikou='" & Replace(Trim(Scust_data(1, Ino, 21)), "'", "''") & "',YA_sougo='" & Replace(Trim(Scust_data(1, Ino, 22)), "'", "''") & "',YA_tyuui='" & Replace(Trim(Scust_data(1, Ino, 23)), "'", "''") & "',YA_tokki='" & Replace(Trim(Scust_data(1, Ino, 24)), "'", "''") & "',YA_yakuzaisi='" & Replace(Trim(Scust_data(1, Ino, 25)), "'", "''") & "',YA_free_title='" & Replace(Trim(Scust_data(1, Ino, 29)), "'", "''") & "',YA_free_contents='" & Replace(Trim(Scust_data(1, Ino, 30)), "'", "''") & "',YA_custTelID='" & Replace(Trim(Scust_data(1, Ino, 31)), "'", "''") & "',YA_record_time='" & Replace(Trim(Scust_data(1, Ino, 32)), "'", "''") & "',YA_head='" & Replace(Trim(Scust_data(1, Ino, 33)), "'", "''") & "',YA_changes='" & Replace(Trim(Scust_data(1, Ino, 34)), "'", "''") & "',YA_kouhatu='" & Replace(Trim(Scust_data(1, Ino, 35)), "'", "''") & "',YA_zanyaku='" & Replace(Trim(Scust_data(1, Ino, 36)), "'", "''") & "' WHERE YA_ID='" & Replace(Scust_data(1, Ino, 0), "'", "''") & "'"
                uok_count = .ExecuteNonQuery
            End With
        Else
            ' Only IDs without an underscore are shifted; an ID that already carries a suffix is
            ' left untouched and the function still returns True.
            If InStr(Scust_data(1, Ino, 0), "_") < 1 Then
                ' Runs downward so each copy moves into a slot already vacated. With _01 and _02
                ' present, z=2 moves _02 to _03, then z=1 moves _01 to _02; running upward would
                ' rename _01 onto the still-occupied _02.
                For z = 99 To 1 Step -1
                    ' The base is the first 19 characters of the current ID, followed by the
                    ' two-character result of FullStrLeft on z.
                    oSID = Microsoft.VisualBasic.Left(Scust_data(1, Ino, 0), 19) & "_" & FullStrLeft(Format(z, ""), "0", 2)
                    If SameData(re_uoyCON, "yakurekis", "YA_ID", oSID) Then
                        nSID = Microsoft.VisualBasic.Left(Scust_data(1, Ino, 0), 19) & "_" & FullStrLeft(Format(z + 1, ""), "0", 2)
                        ' Ienabled 3 tags the moved copy 変更 and 5 tags it 削除. Any other value
                        ' moves nothing, but the loop still queries every slot.
                        If Ienabled(1, Ino) = 3 Then
                            With OC_uokyCMD
                                .CommandText = "UPDATE yakurekis SET YA_ID='" & Replace(nSID, "'", "''") & "',YA_changes='変更' WHERE YA_ID='" & Replace(oSID, "'", "''") & "'"
                                uok_count = .ExecuteNonQuery
                            End With
                        ElseIf Ienabled(1, Ino) = 5 Then
                            With OC_uokyCMD
                                .CommandText = "UPDATE yakurekis SET YA_ID='" & Replace(nSID, "'", "''") & "',YA_changes='削除' WHERE YA_ID='" & Replace(oSID, "'", "''") & "'"
                                uok_count = .ExecuteNonQuery
                            End With
                        End If
                    End If
                Next
                ' After the shift, the current row takes the freed _01 slot with the same tag, so
                ' for Ienabled 3 or 5 no row keeps the plain ID.
                nSID = Scust_data(1, Ino, 0) & "_01"
                If Ienabled(1, Ino) = 3 Then
                    With OC_uokyCMD
                        .CommandText = "UPDATE yakurekis SET YA_ID='" & Replace(nSID, "'", "''") & "',YA_changes='変更' WHERE YA_ID='" & Replace(Scust_data(1, Ino, 0), "'", "''") & "'"
                        uok_count = .ExecuteNonQuery
                    End With
                ElseIf Ienabled(1, Ino) = 5 Then
                    With OC_uokyCMD
                        .CommandText = "UPDATE yakurekis SET YA_ID='" & Replace(nSID, "'", "''") & "',YA_changes='削除' WHERE YA_ID='" & Replace(Scust_data(1, Ino, 0), "'", "''") & "'"
                        uok_count = .ExecuteNonQuery
                    End With
                End If
            End If
        End If
        If OC_uokyCMD IsNot Nothing Then
            OC_uokyCMD.Dispose()
        End If
        UpdateOkY = True
        Exit Function

' Same handling as AddOkY. After Ignore on a failed UPDATE the loop continues with the next slot,
' and the function still returns True.
catcherror:
        errflg = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case errflg
            Case MsgBoxResult.Ignore
                Resume Next
            Case MsgBoxResult.Abort
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case Else
                Exit Function
        End Select
    End Function

    ''' <summary>
    ''' Bpreview chooses between preview and direct printing, and Bflug chooses YakurekiSparePrint
    ''' or InspectSparePrint as the page handler. Pages are always rendered through mainB.PrinDocu;
    ''' P_obj only has to pass the type test.
    ''' </summary>
    Private Sub YakurekiHandlerPrint(ByRef P_obj As System.Drawing.Printing.PrintDocument, ByVal Bpreview As Boolean, ByVal Bflug As Boolean)
        Try
            'コントロールが印刷オブジェクトを持っているとき
            If TypeOf (P_obj) Is System.Drawing.Printing.PrintDocument Then
                ' Runs before either path, ahead of attaching the page handler.
                Call PapersSizePrint(1, False)
                If Bpreview Then
                    'プレビュー
                    '--------------------------------------------------------------------------------------
                    Using PPV_PrintPreviewDialog1 As New PrintPreviewDialog
                    With PPV_PrintPreviewDialog1
                        If Bflug Then
                            ' The handler is attached only for this call and removed after the
                            ' dialog closes. Without that, repeated calls would stack handlers on
                            ' the shared document and draw each page more than once.
                            AddHandler mainB.PrinDocu.PrintPage, AddressOf YakurekiSparePrint
                        Else
                            AddHandler mainB.PrinDocu.PrintPage, AddressOf InspectSparePrint
                        End If
                        'プレビュー画面 上
                        .Top = 5
                        'プレビュー画面 左
                        .Left = 5
                        'プレビュー画面 高さ
                        .Height = 800
                        '　　　　　　　　巾
                        .Width = 1000
                        ' A zoom of 1 shows the page at 100%.
                        .PrintPreviewControl.Zoom = 1
                        'プレビュー画面 背景色
                        .BackColor = System.Drawing.Color.FromArgb(255, 200, 200, 255)
                        'システムを走らせてプリンタ指示
                        .Document = mainB.PrinDocu
                        'プレビュー実行
                        .ShowDialog()
                        ' ShowDialog is modal, so by this point the preview has finished rendering
                        ' and the handler can be detached.
                        If Bflug Then
                            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf YakurekiSparePrint
                        Else
                            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf InspectSparePrint
                        End If
                    End With
                    End Using
                Else
                    'そのまま印刷
                    '-----------------------------------------------------------------------
                    'イベントハンドラの追加
                    If Bflug Then
                        AddHandler mainB.PrinDocu.PrintPage, AddressOf YakurekiSparePrint
                    Else
                        AddHandler mainB.PrinDocu.PrintPage, AddressOf InspectSparePrint
                    End If
                    ' Finally detaches the handler even if Print throws; the exception then
                    ' reaches the outer Catch and is shown in a message box.
                    Try
                        mainB.PrinDocu.Print()
                    Finally
                        If Bflug Then
                            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf YakurekiSparePrint
                        Else
                            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf InspectSparePrint
                        End If
                    End Try
                End If
            End If
        Catch ex As Exception
            ' 例外が発生した時の処理
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles one PrintPage event. Units are set to millimetres, so coordinates used by
    ''' YAKUREKI_PRINT_Pri are in mm. Both connections are opened and closed within each page event.
    ''' </summary>
    Private Sub YakurekiSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Dim yr_sparCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()
        Dim dr_sparCON As OleDb.OleDbConnection = OpenNewDrugCON()
        ' itiCO.Text goes through Val, so non-numeric text gives 0. SIpr_bairitu(4) is divided by
        ' 100, so a stored 80 passes 0.8. The return value overwrites SIend_iti, which the
        ' on-screen path at the end of the file also sets.
        SIend_iti = YAKUREKI_PRINT_Pri(yr_sparCON, dr_sparCON, e, CInt(Val(itiCO.Text)), SIpr_bairitu(4) / 100)
        Call CloseNewTyouzaiCON(yr_sparCON)
        Call CloseNewDrugCON(dr_sparCON)
    End Sub
    ''' <summary>
    ''' Same pattern as YakurekiSparePrint, with a third connection from OpenNewRekiCON;
    ''' INSPECT_PRINT_Pri returns nothing that is kept.
    ''' </summary>
    Private Sub InspectSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Dim yr_sparCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()
        Dim dr_sparCON As OleDb.OleDbConnection = OpenNewDrugCON()
        Dim rr_sparCON As OleDb.OleDbConnection = OpenNewRekiCON()
        INSPECT_PRINT_Pri(yr_sparCON, dr_sparCON, rr_sparCON, e)
        Call CloseNewTyouzaiCON(yr_sparCON)
        Call CloseNewDrugCON(dr_sparCON)
        Call CloseNewRekiCON(rr_sparCON)
    End Sub

    ''' <summary>
    ''' Setting the flag before Refresh matters: Refresh repaints at once, and the Paint handler
    ''' below draws only when it sees Bpaint True.
    ''' </summary>
    Private Sub paperP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles paperP.MouseUp
        Bpaint = True
        paperP.Refresh()
    End Sub
    Private Sub paperP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles paperP.Paint
        ' Paints not preceded by a mouse-up return here, so ordinary repaints skip both the
        ' database connections and the drawing.
        If Bpaint = False Then Exit Sub
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Dim yr_dpicCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()
        Dim dr_dpicCON As OleDb.OleDbConnection = OpenNewDrugCON()
        Dim rr_dpicCON As OleDb.OleDbConnection = OpenNewRekiCON()
        ' Bpic_print_flug takes precedence: when True, Icust_No 10 draws the drug picture for set
        ' 10 rather than the inspection. Values outside 0–10 draw nothing, although all three
        ' connections are still opened and closed.
        If Bpic_print_flug = True Then
            Select Case Icust_No
                Case 0
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_0, Sdrug_data_0, 0, 0, 1, True)
                Case 1
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_1, Sdrug_data_1, 0, 0, 1, True)
                Case 2
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_2, Sdrug_data_2, 0, 0, 1, True)
                Case 3
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_3, Sdrug_data_3, 0, 0, 1, True)
                Case 4
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_4, Sdrug_data_4, 0, 0, 1, True)
                Case 5
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_5, Sdrug_data_5, 0, 0, 1, True)
                Case 6
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_6, Sdrug_data_6, 0, 0, 1, True)
                Case 7
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_7, Sdrug_data_7, 0, 0, 1, True)
                Case 8
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_8, Sdrug_data_8, 0, 0, 1, True)
                Case 9
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_9, Sdrug_data_9, 0, 0, 1, True)
                Case 10
                    DRUG_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, Szai_data_10, Sdrug_data_10, 0, 0, 1, True)
            End Select
        ElseIf Icust_No = 10 Then
            INSPECT_PRINT_Pic(yr_dpicCON, dr_dpicCON, rr_dpicCON, e)
        Else
            ' Uses the same arguments as YakurekiSparePrint, so the screen and the printed page
            ' share position and scale; the result overwrites SIend_iti.
            SIend_iti = YAKUREKI_PRINT_Pic(yr_dpicCON, dr_dpicCON, e, CInt(Val(itiCO.Text)), SIpr_bairitu(4) / 100)
        End If
        Call CloseNewTyouzaiCON(yr_dpicCON)
        Call CloseNewDrugCON(dr_dpicCON)
        Call CloseNewRekiCON(rr_dpicCON)
        ' Reset so later paints skip drawing until the next mouse-up sets the flag again.
        Bpaint = False
    End Sub

End Class
