' Holds the prescription-entry helpers of the main form. The helpers set up public-expense burden
' checkboxes, show an additional-fee master record, reset the current prescription and move focus
' between the patient and drug panels. They also relabel the quantity fields by dosage form, sync
' the additional-fee list with a stored code string, validate a drug line before it is added, and
' track mixing of consecutive drugs. Every routine reads or writes per-prescription arrays indexed
' by InsuDataB.IpresNo, so that index must already point at the active prescription.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.ControlChars

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides whether the active prescription is public-expense: it is not when hoken slot 0 is 0
    ''' or Ipres_kubun is 4, nor when slot 0 is not 2 and slot 1 is 1; otherwise the burden button,
    ''' kouhiL0-6 labels and cleared kouhiT0-19 boxes are shown.
    ''' </summary>
    Private Sub FU_KOUHI()
        Skubun_DX(InsuDataB.IpresNo) = ""
        '負担区分小数用
        Dim II As Integer
        If InsuDataB.Icust_hoken(InsuDataB.IpresNo, 0) = 0 Or InsuDataB.Ipres_kubun(InsuDataB.IpresNo) = 4 Then
            'リレキ?
            Skubun_DX(InsuDataB.IpresNo) = "0"
            InsuDataB.Bpres_kouhi(InsuDataB.IpresNo) = False
        ElseIf InsuDataB.Icust_hoken(InsuDataB.IpresNo, 0) <> 2 And InsuDataB.Icust_hoken(InsuDataB.IpresNo, 1) = 1 Then  '国保2？
            InsuDataB.Bpres_kouhi(InsuDataB.IpresNo) = False
        Else
            '公費処方
            InsuDataB.Bpres_kouhi(InsuDataB.IpresNo) = True
            Me.futan_drB.Visible = True
            Me.futan_drB.Text = "負担区分の設定(F11)"
            For II = 0 To 6
                Dim PO As Label
                PO = CType(Me.preparePA.Controls("kouhiL" + II.ToString), Label)
                PO.Visible = True
            Next
            For II = 0 To 19
                Dim PO As TextBox
                PO = CType(Me.preparePA.Controls("kouhiT" + II.ToString), TextBox)
                PO.Visible = True
                PO.Text = ""
            Next
        End If
        '負担区分セット
        'セット
        Skubun_DX(InsuDataB.IpresNo) = InsuB.AcquFutanKu4Insu(InsuDataB.Icust_aged(InsuDataB.IpresNo), _
         InsuDataB.Sinsu_pres_no(InsuDataB.IpresNo), InsuDataB.Spub1_pres_No(InsuDataB.IpresNo), _
         InsuDataB.Spub2_pres_No(InsuDataB.IpresNo), InsuDataB.Spub3_pres_No(InsuDataB.IpresNo), _
         InsuDataB.Spub4_pres_No(InsuDataB.IpresNo))


        ' All five burden checkboxes are disabled first; a box that stays disabled keeps its
        ' earlier check state.
        For II = 0 To 4
            Dim WORK As CheckBox
            WORK = CType(Me.futanFR.Controls("futanCH" + II.ToString), CheckBox)
            WORK.Enabled = False
        Next
        ' Each checkbox futanCH0-4 pairs with the insurance number and public numbers 1-4 in
        ' order; it is enabled and checked only when that number is non-empty and the burden code
        ' is not "0".
        If Len(InsuDataB.Sinsu_pres_no(InsuDataB.IpresNo)) > 0 And Skubun_DX(InsuDataB.IpresNo) <> "0" Then
            Me.futanCH0.Enabled = True
            Me.futanCH0.CheckState = CheckState.Checked
        End If

        If Len(InsuDataB.Spub1_pres_No(InsuDataB.IpresNo)) > 0 And Skubun_DX(InsuDataB.IpresNo) <> "0" Then
            Me.futanCH1.Enabled = True
            Me.futanCH1.CheckState = CheckState.Checked
        End If

        If Len(InsuDataB.Spub2_pres_No(InsuDataB.IpresNo)) > 0 And Skubun_DX(InsuDataB.IpresNo) <> "0" Then
            Me.futanCH2.Enabled = True
            Me.futanCH2.CheckState = CheckState.Checked
        End If

        If Len(InsuDataB.Spub3_pres_No(InsuDataB.IpresNo)) > 0 And Skubun_DX(InsuDataB.IpresNo) <> "0" Then
            Me.futanCH3.Enabled = True
            Me.futanCH3.CheckState = CheckState.Checked
        End If

        If Len(InsuDataB.Spub4_pres_No(InsuDataB.IpresNo)) > 0 And Skubun_DX(InsuDataB.IpresNo) <> "0" Then
            Me.futanCH4.Enabled = True
            Me.futanCH4.CheckState = CheckState.Checked
        End If
    End Sub
    ''' <summary>
    ''' Shows a detail popup for the selected item of the given list, using master fields 3, 5 and
    ''' 12 plus the coded fields 10 and 28; it does nothing when Bmsgbox is False.
    ''' </summary>
    Private Sub NaiyouHyouzi(ByRef oCtl As ListBox, ByRef Stext As String)

        Dim DE As DictionaryEntry
        Dim SA As String = ""
        Dim Sb As String = ""
        Dim Sc As String = ""
        Dim SEARCH As String = ""
        If Bmsgbox = False Then Exit Sub

        If TypeOf oCtl Is ListBox Then
            With oCtl
                ' Requires a selection; a SelectedIndex of -1 makes Items throw.
                DE = CType(.Items(.SelectedIndex), DictionaryEntry)
            End With
            ' The string from master field 10 is compared with integer cases; values other than 3,
            ' 5 or 8 leave the score-kind line blank.
            SEARCH = ReseB.AcquTyouMastRese(DE.Value, 10)
            Select Case SEARCH
                Case 3
                    SA = "点数"
                Case 5
                    SA = "％加算"
                Case 8
                    SA = "整数倍点数"
            End Select

            ' Field 28 maps 1-4 to the fee category; any other value leaves it blank.
            SEARCH = ReseB.AcquTyouMastRese(DE.Value, 28)
            Select Case SEARCH
                Case 1
                    Sb = "調剤基本料"
                Case 2
                    Sb = "調剤料"
                Case 3
                    Sb = "加算料"
                Case 4
                    Sb = "薬学管理料"
            End Select
            Sc = "コード　　" & ReseB.AcquTyouMastRese(DE.Value, 3) & _
                CrLf & "名称　　　" & ReseB.AcquTyouMastRese(DE.Value, 5) & _
                CrLf & "点数識別　" & SA & _
                Cr & "点数　　　" & ReseB.AcquTyouMastRese(DE.Value, 12) & _
                CrLf & "種類　　　" & Sb
        End If

        If Len(Sc) > 0 Then
            ' The form is shown before filling, then the whole text is selected so the colour
            ' (opaque blue) and FontBold12 apply to every line.
            MessageF.Show()
            MessageF.Text = "内容"
            With MessageF.messageRT
                .Text = Sc
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .SelectionColor = Color.FromArgb(255, 0, 0, 255)
                .SelectionFont = FontBold12
            End With
        End If

    End Sub

    ''' <summary>
    ''' Clears all entry state of the active prescription: correction flags, split data, kept
    ''' dispensing values, the 4x80 Syouhou_data slots and the mixing code. It then disables the
    ''' entry controls and hands control to the drug or patient button depending on TaTo.
    ''' </summary>
    Public Sub Cancel_insu()
        Bpic_zorder(InsuDataB.IpresNo) = True
        Bteisei(InsuDataB.IpresNo) = False
        Steisei_mozi = ""
        DataHyouziB.ResetAllDaHy(True, True)
        '調剤中クリアー
        Sadd_seizai(InsuDataB.IpresNo) = ""
        Bteisei_kako(InsuDataB.IpresNo) = False
        '過去の処方を加味して
        Ldel_futankin(InsuDataB.IpresNo) = 0
        '未収金計算に用いる。
        I_ii_continue(InsuDataB.IpresNo) = 0
        BautoPrint(InsuDataB.IpresNo) = False
        Bkokugen(InsuDataB.IpresNo) = False
        Brougen(InsuDataB.IpresNo) = False
        Bsyokumu(InsuDataB.IpresNo) = False
        Bzikogen(InsuDataB.IpresNo) = False
        ' The basic, dispensing and drug fee flags are reset to True, not False, so a fresh
        ' prescription counts all three by default.
        InsuDataB.Bpres_kihon(InsuDataB.IpresNo) = True
        InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo) = True
        InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo) = True
        Bdo_bunkatu(InsuDataB.IpresNo) = False
        Sbunkatu(InsuDataB.IpresNo) = ""
        Ibunkatu(InsuDataB.IpresNo) = 0
        Sbas_add_keep(InsuDataB.IpresNo) = ""
        Sco_add_keep(InsuDataB.IpresNo) = ""
        Dim II As Integer, JJ As Integer
        For II = 0 To 5
            Idispe_Keep(InsuDataB.IpresNo, II) = 0
        Next
        For II = 0 To 3
            For JJ = 0 To 79
                Syouhou_data(InsuDataB.IpresNo, II, JJ) = ""
            Next
        Next
        DX_BasB.Bcalendar(InsuDataB.IpresNo) = False
        BdatagridCO = False
        ' Both calls pass mode 0, which the existing comments mark as clearing the dispensing
        ' screen.
        ENABLED_Control(InsuDataB.IpresNo, 0)  '調剤画面をクリア
        ENABLED_InCmmand(InsuDataB.IpresNo, 0)  '調剤画面をクリア
        cons_custCO0.BringToFront()
        cons_doctCO0.BringToFront()
        cons_drugCO0.BringToFront()
        Me.dr_seibunB.Text = "成分名"
        Me.dr_generalB.Text = "一般名"
        Idr_choice = 0
        IdrLI_zorder = 0
        Me.youhouOP0.Checked = True
        Me.standardCB.Checked = True
        '患者選択に移行
        If TaTo Then
            pre_drugB_Click(pre_drugB, New System.EventArgs)
        Else
            pre_custB_Click(pre_custB, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Focuses the first enabled entry control of whichever panel BdrP_zorder says is in front; if
    ''' neither candidate is enabled, focus is left unchanged.
    ''' </summary>
    Private Sub Focus_Main()

        If BdrP_zorder(InsuDataB.IpresNo) = False Then
            If cons_custCO0.Enabled Then
                cons_custCO0.Focus()
            ElseIf considerationT1.Enabled Then
                considerationT1.Focus()
            End If
        ElseIf BdrP_zorder(InsuDataB.IpresNo) = True Then
            If cons_drugCO0.Enabled Then
                cons_drugCO0.Focus()
            ElseIf cons_dr_zaiCO.Enabled Then
                cons_dr_zaiCO.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Relabels and resets the quantity, count and dose fields for dosage form Ico_zaigata, but
    ''' only once at least one row exists (I_ii_continue &gt; 0). Ikind matters only for forms 2 and
    ''' 5, where 10 selects the per-day layout. Example: form 4 sets quantity to 1 and focuses the
    ''' usage box.
    ''' </summary>
    Private Sub ZaikeiChange(ByVal Ikind As Integer)

        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            Select Case Ico_zaigata
                Case 1, 6, 7, 8
                    ' Fonts are rebuilt from the current name and size, so a bold flag from an
                    ' earlier form is dropped when a case omits FontStyle.Bold.
                    drug_kosuuL.Font = New Font(drug_kosuuL.Font.Name, drug_kosuuL.Font.Size, FontStyle.Bold)
                    cons_drL3.Font = New Font(cons_drL3.Font.Name, cons_drL3.Font.Size)
                    cons_drL0.Font = New Font(cons_drL0.Font.Name, cons_drL0.Font.Size, FontStyle.Bold)
                    drug_kosuuL.Text = "処方日数"
                    cons_drL3.Text = "１日の回数"
                    cons_drL0.Text = "１日の用量"
                    cons_dr_youhouT.Text = ""
                    cons_dr_bunT.Text = ""
                    youhouOP0.Checked = True
                    '数量A移動抜き
                    '数量B移動
                    If cons_dr_suuT.Enabled = True Then cons_dr_suuT.Focus()
                Case 3
                    drug_kosuuL.Font = New Font(drug_kosuuL.Font.Name, drug_kosuuL.Font.Size, FontStyle.Bold)
                    cons_drL3.Font = New Font(cons_drL3.Font.Name, cons_drL3.Font.Size, FontStyle.Bold)
                    cons_drL0.Font = New Font(cons_drL0.Font.Name, cons_drL0.Font.Size, FontStyle.Bold)
                    drug_kosuuL.Text = "投与回数"
                    cons_drL3.Text = ""
                    cons_drL0.Text = "１回用量"
                    cons_dr_suuT.Text = ""
                    cons_dr_youhouT.Text = ""
                    cons_dr_bunT.Text = "1"
                    youhouOP1.Checked = True
                    If cons_dr_suuT.Enabled = True Then cons_dr_suuT.Focus()
                Case 4, 9
                    drug_kosuuL.Font = New Font(drug_kosuuL.Font.Name, drug_kosuuL.Font.Size)
                    cons_drL3.Font = New Font(cons_drL3.Font.Name, cons_drL3.Font.Size, FontStyle.Bold)
                    cons_drL0.Font = New Font(cons_drL0.Font.Name, cons_drL0.Font.Size, FontStyle.Bold)
                    drug_kosuuL.Text = "調剤数量"
                    cons_drL3.Text = "処方回数"
                    cons_drL0.Text = "全用量"
                    cons_dr_suuT.Text = 1
                    cons_dr_youhouT.Text = ""
                    cons_dr_bunT.Text = ""
                    youhouOP1.Checked = True
                    If cons_dr_youhouT.Enabled = True Then cons_dr_youhouT.Focus()
                Case 2, 5
                    If Ikind = 10 Then
                        drug_kosuuL.Font = New Font(drug_kosuuL.Font.Name, drug_kosuuL.Font.Size, FontStyle.Bold)
                        cons_drL3.Font = New Font(cons_drL3.Font.Name, cons_drL3.Font.Size)
                        cons_drL0.Font = New Font(cons_drL0.Font.Name, cons_drL0.Font.Size, FontStyle.Bold)
                        drug_kosuuL.Text = "調剤日数"
                        cons_drL3.Text = "１日の回数"
                        cons_drL0.Text = "全用量"
                        cons_dr_youhouT.Text = ""
                        cons_dr_bunT.Text = ""
                        youhouOP2.Checked = True
                        If cons_dr_suuT.Enabled = True Then cons_dr_suuT.Focus()
                    Else
                        drug_kosuuL.Font = New Font(drug_kosuuL.Font.Name, drug_kosuuL.Font.Size)
                        cons_drL3.Font = New Font(cons_drL3.Font.Name, cons_drL3.Font.Size)
                        cons_drL0.Font = New Font(cons_drL0.Font.Name, cons_drL0.Font.Size, FontStyle.Bold)
                        drug_kosuuL.Text = "調剤数量"
                        cons_drL3.Text = ""
                        cons_drL0.Text = "全用量"
                        cons_dr_suuT.Text = 1
                        cons_dr_youhouT.Text = ""
                        cons_dr_bunT.Text = "1"
                        youhouOP2.Checked = True
                        If cons_dr_youhouT.Enabled = True Then cons_dr_youhouT.Focus()
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Selects the usage option for the current dosage form under the same row-count condition;
    ''' unlike ZaikeiChange, form 2 picks youhouOP0 here.
    ''' </summary>
    Private Sub YouhouChange()

        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            Select Case Ico_zaigata
                Case 1, 2, 6, 7, 8
                    youhouOP0.Checked = True
                Case 3, 4, 9
                    youhouOP1.Checked = True
                Case 5
                    youhouOP2.Checked = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Mode 1 selects the additional-fee list items that match a comma-separated code string and
    ''' returns "". Mode 2 builds a code string from the current selection, and any other mode
    ''' returns "".
    ''' </summary>
    Public Function DR_ADD_HENSYUU(ByVal Sdata As String, ByVal Iindex As Integer) As String

        DR_ADD_HENSYUU = ""
        '亜種アドチェック
        Dim II As Integer
        Dim SA As String
        Dim SB As String
        Dim DE1 As DictionaryEntry
        Dim DE As DictionaryEntry
        With dr_addLI
            If Iindex = 1 Then
                For II = 0 To dr_addLI.Items.Count - 1
                    .SetSelected(II, False)
                Next
                ' Each loop takes the text before the first comma, converts it with
                ' AcquKasanSplitInsu part 2, and keeps the remainder; it runs until RightStr
                ' leaves Sdata empty.
                Do While Sdata <> ""
                    SB = LeftStrS(Sdata, ",")
                    SA = InsuB.AcquKasanSplitInsu(SB, 2)
                    Sdata = RightStr(Sdata, ",")
                    For II = 0 To dr_addLI.Items.Count - 1
                        DE1 = CType(.Items(II), DictionaryEntry)
                        If CStr(DE1.Value) = SA Then .SetSelected(II, True)
                    Next
                Loop
            ElseIf Iindex = 2 Then
                ' Folds each selected value into the result through AcquKanriUpdateInsu, together
                ' with column 10 of the row found for Iclick_row in the active prescription.
                For II = 0 To .Items.Count - 1
                    If .GetSelected(II) = True Then
                        DE = CType(.Items(II), DictionaryEntry)
                        DR_ADD_HENSYUU = InsuB.AcquKanriUpdateInsu(DR_ADD_HENSYUU, DE.Value, _
                         Spres_zai(InsuDataB.IpresNo, 10, InsuDataB.PZdataIDInDa(InsuDataB.IpresNo, _
                         Format(Iclick_row), 15)), 1)
                    End If
                Next
            End If
        End With

    End Function
    ''' <summary>
    ''' When the drug panel is in front, the patient button is clicked to switch panels before the
    ''' customer combo is enabled and focused.
    ''' </summary>
    Private Sub Focus_cons_custCO()
        If BdrP_zorder(InsuDataB.IpresNo) = True Then
            pre_custB.PerformClick()
            BdrP_zorder(InsuDataB.IpresNo) = False
            cons_custCO0.Enabled = True
            cons_custCO0.Focus()
        Else
            cons_custCO0.Enabled = True
            cons_custCO0.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same switch as above, but the doctor combo is focused without being enabled.
    ''' </summary>
    Private Sub Focus_cons_doctCO()
        If BdrP_zorder(InsuDataB.IpresNo) = True Then
            pre_custB.PerformClick()
            BdrP_zorder(InsuDataB.IpresNo) = False
            cons_doctCO0.Focus()
        Else
            cons_doctCO0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Switches panels only when both the drug panel and the picture flags are set.
    ''' </summary>
    Private Sub Focus_co_addLI()
        If BdrP_zorder(InsuDataB.IpresNo) = True And Bpic_zorder(InsuDataB.IpresNo) = True Then
            pre_custB.PerformClick()
            BdrP_zorder(InsuDataB.IpresNo) = False
            co_addLI.Enabled = True
            co_addLI.Focus()
        Else
            co_addLI.Enabled = True
            co_addLI.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Validates the drug line being entered and returns all error messages joined with CrLf, or ""
    ''' when valid. obj receives the control of the last failing check so the caller can focus it.
    ''' Database errors are appended as text, not rethrown.
    ''' </summary>
    Private Function CHECK_cons_drT(ByRef yr_ccdtCON As OleDbConnection, ByRef dr_ccdtCON As OleDbConnection, ByRef obj As Object) As String

        Dim Bfound_drug As Boolean = False
        CHECK_cons_drT = ""
        Try
            Dim dr_ccdtCOM As New OleDbCommand()
            dr_ccdtCOM.Connection = dr_ccdtCON
            ' The drug name has single quotes doubled; a drug counts only when its transitional
            ' date is empty or below 1, or is today or later in yyyyMMdd form.
            dr_ccdtCOM.CommandText = DrugSQL("D_name", "'" & Replace(Trim(Me.cons_drugCO0.Text), "'", "''") & "' AND (val(D_keikaDate)<1 OR D_keikaDate >='" & Format(Now, "yyyyMMdd") & "')", 2)
            Dim dr_ccdtDR As OleDbDataReader = dr_ccdtCOM.ExecuteReader()
            ' The reader is read only to learn whether any row exists.
            While dr_ccdtDR.Read()
                Bfound_drug = True
            End While
            If dr_ccdtDR.IsClosed = False Then dr_ccdtDR.Close()
            If Not dr_ccdtCOM Is Nothing Then dr_ccdtCOM.Dispose()
            If Bfound_drug = False Then
                obj = cons_drugCO0
                CHECK_cons_drT = CHECK_cons_drT & Me.cons_drugCO0.Text & "は、見つかりませんでした。「経過措置」となっている可能性があります。" & vbCrLf
            End If
            Me.cons_dr_suuT.Text = ChrCnd(Me.cons_dr_suuT.Text)
            ' A quantity passes the first gate if it is numeric or contains "/"; "材料" then accepts
            ' any value.
            If IsNumeric(Me.cons_dr_suuT.Text) Or InStr(Me.cons_dr_suuT.Text, "/") > 0 Then
                If Me.cons_dr_zaiCO.Text = "材料" Then
                ElseIf Me.cons_dr_zaiCO.Text <> "内服" And Me.cons_dr_zaiCO.Text <> "屯服" _
                And Me.cons_dr_zaiCO.Text <> "浸煎" And Me.cons_dr_zaiCO.Text <> "湯" _
                And Me.cons_dr_zaiCO.Text <> "一包" And Me.cons_dr_zaiCO.Text <> "外用" _
                  And Me.cons_dr_zaiCO.Text <> "注射" And Val(Me.cons_dr_suuT.Text) <> 1 Or Val(Me.cons_dr_suuT.Text) < 1 Then
                    CHECK_cons_drT = CHECK_cons_drT & "数量ボックスに、不適切な文字が入力されています。" & vbCrLf
                    obj = Me.cons_dr_suuT
                End If
            Else
                CHECK_cons_drT = CHECK_cons_drT & "数量ボックスに、不適切な文字が入力されています。" & vbCrLf
                obj = Me.cons_dr_suuT
            End If
            ' The dosage form text must match an entry of its own combo.
            If SeekCombo(Me.cons_dr_zaiCO, Me.cons_dr_zaiCO.Text, True) = False Then
                CHECK_cons_drT = CHECK_cons_drT & "剤型ボックスに、不適切な文字が入力されています。" & vbCrLf
                obj = Me.cons_dr_zaiCO
            End If
            ' The usage text is checked against the byte width of CR_nomikata in cons_regis; True
            ' means too long.
            If BoolField2BytInsu(yr_ccdtCON, "cons_regis", "CR_nomikata", Me.cons_dr_youhouT.Text) Then
                '調剤レジスへ
                CHECK_cons_drT = CHECK_cons_drT & "使用方法の文字列が長すぎます。全角30文字以内にして下さい。" & vbCrLf
                obj = Me.cons_dr_youhouT
            End If

            Me.cons_dr_bunT.Text = ChrCnd(Me.cons_dr_bunT.Text)
            ' The count must be numeric and at least 1; the dose only needs to be numeric.
            If Not IsNumeric(Me.cons_dr_bunT.Text) Or Val(Me.cons_dr_bunT.Text) < 1 Then
                CHECK_cons_drT = CHECK_cons_drT & "回数ボックスに、不適切な文字が入力されています。" & vbCrLf
                obj = Me.cons_dr_bunT
            End If
            If Not IsNumeric(Me.cons_dr_ryouT.Text) Then
                CHECK_cons_drT = CHECK_cons_drT & "用量ボックスに、不適切な文字が入力されています。" & vbCrLf
                obj = Me.cons_dr_ryouT
            End If
        Catch ex As Exception
            CHECK_cons_drT = CHECK_cons_drT & ex.Message & vbCrLf
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Runs only when Bkaisei is set. It collects the selected additional fees into Sdr_add and
    ''' decides whether this drug is mixed with the previous one. Mixing is kept only when quantity,
    ''' form and usage match the last stored row; otherwise I_A_index advances to start a new group.
    ''' </summary>
    Public Function DR_ADD() As Boolean
        Dim DE As DictionaryEntry
        DR_ADD = False
        Sdr_add = ""
        Dim II As Integer
        If Bkaisei Then
            ' Column 7 of the last row holds the usage text; a different usage ends any pending
            ' mixing code.
            If Spres_zai(InsuDataB.IpresNo, 7, InsuDataB.Izai_array_suu(InsuDataB.IpresNo)) <> Me.cons_dr_youhouT.Text Then Sadd_seizai(InsuDataB.IpresNo) = ""
            Dim DEA As DictionaryEntry
            With Me.dr_addLI
                For II = 0 To .Items.Count - 1
                    If .GetSelected(II) = True Then
                        DEA = CType(.Items(II), DictionaryEntry)
                        Sdr_add = InsuB.AcquKanriUpdateInsu(Sdr_add, DEA.Value, "", 1)
                    End If
                Next
            End With
            ' Master field 52 equal to "4" is the mixing marker; the pending code comes from the
            ' previous drug's selection.
            If ReseB.AcquTyouMastRese(Sadd_seizai(InsuDataB.IpresNo), 52) = "4" Then  '混合
                If MsgBox("１つ前の薬剤と、この薬剤を混合していますか？", vbYesNo) = MsgBoxResult.Yes Then
                    Dim Bsenmetu As Boolean
                    Dim S As String
                    Bsenmetu = False
                    S = Trim(Me.cons_dr_youhouT.Text)
                    ' Columns 5, 6 and 7 of the last row are compared with the trimmed quantity,
                    ' form and usage. Any difference refuses the mix and starts a new group.
                    If Spres_zai(InsuDataB.IpresNo, 5, InsuDataB.Izai_array_suu(InsuDataB.IpresNo)) <> Trim(Me.cons_dr_suuT.Text) _
                    Or Spres_zai(InsuDataB.IpresNo, 6, InsuDataB.Izai_array_suu(InsuDataB.IpresNo)) <> Trim(Me.cons_dr_zaiCO.Text) _
                    Or Spres_zai(InsuDataB.IpresNo, 7, InsuDataB.Izai_array_suu(InsuDataB.IpresNo)) <> S Then
                        Bsenmetu = True
                    End If
                    If Bsenmetu = True Then
                        MsgBox("前に入力した薬と、使用方法などが異なっているため混合できません。")
                        Sadd_seizai(InsuDataB.IpresNo) = ""
                        I_A_index(InsuDataB.IpresNo) += 1
                    Else
                        DR_ADD = True
                    End If
                Else
                    Sadd_seizai(InsuDataB.IpresNo) = ""
                    I_A_index(InsuDataB.IpresNo) += 1
                End If
            Else
                I_A_index(InsuDataB.IpresNo) += 1
                With Me.dr_addLI
                    For II = 0 To .Items.Count - 1
                        DE = CType(.Items(II), DictionaryEntry)
                        ' Only the first selected item with the mixing marker is stored, because
                        ' the check requires Sadd_seizai to be empty.
                        If .GetSelected(II) = True And ReseB.AcquTyouMastRese(DE.Value, 52) = "4" And Sadd_seizai(InsuDataB.IpresNo) = "" Then
                            Sadd_seizai(InsuDataB.IpresNo) = DE.Value
                        End If
                    Next
                End With

            End If
        End If
        ' The function returns True on every path.
        DR_ADD = True
    End Function
End Class
