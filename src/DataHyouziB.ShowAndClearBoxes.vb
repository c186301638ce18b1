' Fills and clears the main form's prescription-entry controls. HyouziCustDaHy and HyouziHospDaHy
' copy one slot (index Ino) of the module-level customer and hospital arrays into text boxes,
' labels and radio buttons. ResetAllDaHy empties the form through the Clear helpers here, then
' wipes the arrays and flags for the current slot IpresNo. Several helpers fetch controls by a
' name prefix plus a loop index from a container's Controls collection, so control names and
' counts must match the loop bounds.
Partial Module DataHyouziB

    ''' <summary>
    ''' dr_hcCON is used only to turn the concomitant-drug field into text. Every array read uses
    ''' the same Ino, so all arrays must hold an entry at that index.
    ''' </summary>
    Public Sub HyouziCustDaHy(ByRef dr_hcCON As OleDb.OleDbConnection, ByVal Ino As Integer)
        mainF.custT0.Text = Scust_pres_name(Ino)
        mainF.custT1.Text = Scust_pres_tel(Ino)
        mainF.custT2.Text = DateJapan(Scust_pres_birth(Ino), 1)
        ' Age is computed from today's date, formatted yyyy/MM/dd, against the stored birth date.
        mainF.custT3.Text = AcquNenreiInsu(1, Format(Now, "yyyy/MM/dd"), Scust_pres_birth(Ino))
        mainF.custT4.Text = ConvSeibetuMG(False, Scust_pres_disti(Ino))
        mainF.cust_kindCO.Text = Scust_pres_kind(Ino)
        ' "0" and "1" each check their own radio button. Any other value, including empty,
        ' unchecks both so nothing from the previous customer stays selected.
        If Scust_pres_kubun(Ino) = "0" Then
            mainF.kubunOP0.Checked = True
        ElseIf Scust_pres_kubun(Ino) = "1" Then
            mainF.kubunOP1.Checked = True
        Else
            mainF.kubunOP0.Checked = False
            mainF.kubunOP1.Checked = False
        End If
        mainF.custT5.Text = Sinsu_pres_no(Ino)
        mainF.custT6k.Text = Sinsu_pres_kigou(Ino)
        mainF.custT6b.Text = Sinsu_pres_bangou(Ino)
        ' The burden share is shown only when its insurance number is non-empty. IIf evaluates
        ' both branches, so Iinsu_pres_futan(Ino) is read even when blank text is displayed.
        mainF.custT7.Text = IIf(Len(Sinsu_pres_no(Ino)) > 0, Iinsu_pres_futan(Ino), "")
        mainF.custT8.Text = Spub1_pres_No(Ino)
        mainF.custT9.Text = Spub1_pres_zyukyu(Ino)
        mainF.custT10.Text = IIf(Len(Spub1_pres_No(Ino)) > 0, Ipub1_pres_futan(Ino), "")
        mainF.custT11.Text = Spub2_pres_No(Ino)
        mainF.custT12.Text = Spub2_pres_zyukyu(Ino)
        mainF.custT13.Text = IIf(Len(Spub2_pres_No(Ino)) > 0, Ipub2_pres_futan(Ino), "")
        mainF.custT14.Text = Spub3_pres_No(Ino)
        mainF.custT15.Text = Spub3_pres_zyukyu(Ino)
        mainF.custT16.Text = IIf(Len(Spub3_pres_No(Ino)) > 0, Ipub3_pres_futan(Ino), "")
        mainF.custT17.Text = Spub4_pres_No(Ino)
        mainF.custT18.Text = Spub4_pres_zyukyu(Ino)
        mainF.custT19.Text = IIf(Len(Spub4_pres_No(Ino)) > 0, Ipub4_pres_futan(Ino), "")
        mainF.custT20.Text = Slo_pres_kigou(Ino)
        mainF.custT21.Text = Slo_pres_No(Ino)
        ' Unlike the public-expense rows above, this burden appears when either the symbol or the
        ' number is non-empty.
        mainF.custT22.Text = IIf(((Len(Slo_pres_kigou(Ino)) > 0) Or (Len(Slo_pres_No(Ino)) > 0)), Ilo_pres_futan(Ino), "")
        ' Only the first character is tested. A mode of "05" checks receRB0, while an empty mode
        ' falls to receRB1.
        If Left(Scust_pres_mode(Ino), 1) = "0" Then
            mainF.receRB0.Checked = True
        Else
            mainF.receRB1.Checked = True
        End If
        mainF.m_receT.Text = ""
        ' All nine labels decode the same data string. The second argument runs 1 to 9 across
        ' labels 0 to 8, and the fourth is 1 for the first five, 2 for the next two and 3 for the
        ' last two.
        mainF.cust_zyouL0.Text = ConvCustDataInsu(Scust_pres_data(Ino), 1, 1, 1, "")
        mainF.cust_zyouL1.Text = ConvCustDataInsu(Scust_pres_data(Ino), 2, 1, 1, "")
        mainF.cust_zyouL2.Text = ConvCustDataInsu(Scust_pres_data(Ino), 3, 1, 1, "")
        mainF.cust_zyouL3.Text = ConvCustDataInsu(Scust_pres_data(Ino), 4, 1, 1, "")
        mainF.cust_zyouL4.Text = ConvCustDataInsu(Scust_pres_data(Ino), 5, 1, 1, "")
        mainF.cust_zyouL5.Text = ConvCustDataInsu(Scust_pres_data(Ino), 6, 1, 2, "")
        mainF.cust_zyouL6.Text = ConvCustDataInsu(Scust_pres_data(Ino), 7, 1, 2, "")
        mainF.cust_zyouL7.Text = ConvCustDataInsu(Scust_pres_data(Ino), 8, 1, 3, "")
        mainF.cust_zyouL8.Text = ConvCustDataInsu(Scust_pres_data(Ino), 9, 1, 3, "")
        mainF.commentT.Text = Scust_pres_comment(Ino)
        mainF.heiyouT.Text = ConvDrugComRetInsu(dr_hcCON, Scust_pres_heiyou(Ino), 1)
        mainF.allergyT.Text = Scust_pres_allergy(Ino)
        ' The last-visit label is filled only when Igrade exceeds 3 and the stored value parses as
        ' a date. Otherwise it is blanked so an earlier customer's date does not linger.
        If Igrade > 3 AndAlso IsDate(Scust_pres_raikyoku(Ino)) = True Then
            mainF.raikyokuL.Text = "前回来局日　" & Scust_pres_raikyoku(Ino)
        Else
            mainF.raikyokuL.Text = ""
        End If
    End Sub
    Public Sub HyouziHospDaHy(ByVal Ino As Integer)
        mainF.cons_hospT0.Text = Shosp_pres_name(Ino)
        mainF.cons_hospT1.Text = Shosp_pres_tel(Ino)
        mainF.cons_hospT2.Text = Shosp_pres_address(Ino)
        mainF.cons_hospT3.Text = Shosp_pres_code(Ino)
    End Sub
    Public Sub ResetAllDaHy(ByVal Bpres_flug As Boolean, ByVal Bco_add_flug As Boolean)
        ' With On Error Resume Next, any step that throws is skipped and the reset carries on with
        ' the next statement.
        On Error Resume Next
        Call ClearConsBoxDaHy()
        mainF.cons_custCO0.Text = ""
        mainF.cons_doctCO0.Text = ""
        mainF.prepareDGV.Refresh()
        mainF.prepareDGV.ClearSelection()
        ' Dropping all columns and leaving one row means ClearConsBoxDgvDaHy, called below, sees
        ' RowCount 1 and skips its cell loop.
        mainF.prepareDGV.ColumnCount = 0
        mainF.prepareDGV.RowCount = 1
        mainF.kubunCO.Text = "0-保険・公費"
        Dim obj As ListBox
        ' The basic and co-addition lists are deselected only on request. The drug-addition list
        ' is always deselected.
        If Bco_add_flug = True Then
            obj = mainF.bas_addLI : ClearListChoiceDaHy(obj)
            obj = mainF.co_addLI : ClearListChoiceDaHy(obj)
        End If
        obj = mainF.dr_addLI : ClearListChoiceDaHy(obj)
        Call ClearConsBoxDgvDaHy()
        Call ClearKouhiBoxDaHy()
        Call mainF.J_Clear(True)
        Call mainF.AccountTensuuClear()
        ' The per-slot data for IpresNo is cleared here, and its stored ID is zeroed.
        Call ClearCustPresDataInDa(IpresNo)
        Call ClearDoctPresDataInDa(IpresNo)
        Call ClearHospPresDataInDa(IpresNo)
        Call ClearDepaPresDataInDa(IpresNo)
        Ldhd_pres_ID(IpresNo) = 0
        Call ClearConsPresDataInDa(IpresNo)
        mainF.otherMediRB0.Checked = True
        mainF.DispensRB0.Checked = True
        Call ClearDispeBoxFgDaHy()
        Bpres_change = True
        Bsinkan_flug = False
        Bpres_local(IpresNo) = False
        I_A_index(IpresNo) = 0
        ' Timing, calendar and tato ID are reset to fixed defaults for the slot.
        Itouyo_time(IpresNo) = 100
        Spres_id_tato = ""
        Dcalendar(IpresNo) = #1/1/2000#
        ' If the customer sub-form is open, its end button handler is run so it closes along with
        ' the reset.
        If FormLoad("DX_custF") = True Then
            DX_custF.endB_Click(Nothing, New System.EventArgs())
        End If
        ' The in, out and button states are reset only when Bpres_flug is set. The selector label
        ' is then repainted grey with Font9 and emptied for slots 0 to 2. Any other IpresNo leaves
        ' the labels unchanged.
        If Bpres_flug = True Then
            IpresINstate(IpresNo) = 0
            IpresOUTstate(IpresNo) = 0
            IpresBUTTONstate(IpresNo) = 0
            Select Case IpresNo
                Case 0
                    mainF.cust_selectL0.BackColor = Color.FromArgb(255, 230, 230, 230) : mainF.cust_selectL0.Font = Font9 : mainF.cust_selectL0.Text = ""
                Case 1
                    mainF.cust_selectL1.BackColor = Color.FromArgb(255, 230, 230, 230) : mainF.cust_selectL1.Font = Font9 : mainF.cust_selectL1.Text = ""
                Case 2
                    mainF.cust_selectL2.BackColor = Color.FromArgb(255, 230, 230, 230) : mainF.cust_selectL2.Font = Font9 : mainF.cust_selectL2.Text = ""
            End Select
        End If
    End Sub
    Public Sub ClearConsBoxDgvDaHy()
        mainF.cons_drugCO0.Text = ""
        mainF.cons_drugCO1.Text = ""
        mainF.cons_dr_zaiCO.Text = ""
        mainF.cons_dr_suuT.Text = ""
        mainF.cons_dr_youhouT.Text = ""
        mainF.cons_dr_bunT.Text = ""
        mainF.cons_dr_ryouT.Text = ""
        mainF.rikikaT.Text = ""
        ' The grid is hidden while its cells are rewritten and shown again afterwards. A grid with
        ' one row or fewer keeps its cell values and colors.
        mainF.prepareDGV.Visible = False
        If mainF.prepareDGV.RowCount > 1 Then
            Dim i, ii As Integer
            For i = 0 To mainF.prepareDGV.ColumnCount - 1
                For ii = 0 To mainF.prepareDGV.RowCount - 1
                    mainF.prepareDGV(i, ii).Value = ""
                    mainF.prepareDGV(i, ii).Style.BackColor = Color.FromArgb(255, 255, 255, 255)
                Next ii
            Next i
        End If
        mainF.prepareDGV.Visible = True
    End Sub
    Public Sub ClearKouhiBoxDaHy()
        mainF.futan_drB.Visible = False
        Dim i As Integer
        ' The code looks up kouhiL0 to kouhiL6, kouhiT0 to kouhiT19 and futanCH0 to futanCH4 by
        ' name. If a name is absent, the lookup yields Nothing and the property set fails.
        For i = 0 To 6
            Dim L As Label
            L = mainF.preparePA.Controls.Item("kouhiL" & i.ToString)
            L.Visible = False
        Next
        For i = 0 To 19
            Dim T As TextBox
            T = mainF.preparePA.Controls.Item("kouhiT" & i.ToString)
            T.Visible = False
        Next
        For i = 0 To 4
            Dim CH As CheckBox
            CH = mainF.futanFR.Controls.Item("futanCH" & i.ToString)
            CH.Checked = False
        Next
    End Sub
    Public Sub ClearConsBoxDaHy()
        mainF.m_receT.Text = ""
        mainF.basis_addT.Text = ""    '基本料加算
        mainF.cons_sidouT.Text = ""
        Dim i As Integer
        ' These are the same nine cust_zyouL labels that HyouziCustDaHy fills.
        For i = 0 To 8
            Dim L As Label
            L = mainF.prep_custPA.Controls.Item("cust_zyouL" & i.ToString)
            L.Text = ""
        Next
        mainF.commentT.Text = ""
        mainF.heiyouT.Text = ""
        mainF.allergyT.Text = ""    ''アレルギー
        mainF.cons_idT.Text = ""
        mainF.cons_pr_dateT.Text = ""   '処方日
        mainF.cons_co_dateT.Text = ""
        mainF.cons_doctT.Text = ""
        mainF.cons_depaCO.Text = ""
        mainF.cons_hospT0.Text = ""
        mainF.cons_hospT1.Text = ""
        mainF.cons_hospT2.Text = ""
        mainF.cons_hospT3.Text = ""
        mainF.cons_hospCO.Text = ""
        mainF.cons_hospCO.Items.Clear() : mainF.cons_hospCO.Visible = False
        mainF.cust_kindCO.Text = ""
        mainF.custT0.Text = ""
        ' The two loops clear custT1 to custT5 and custT7 to custT22. custT0 is cleared above, and
        ' the split sixth field is cleared through custT6k and custT6b.
        For i = 1 To 5
            Dim T As TextBox
            T = mainF.custFR.Controls.Item("custT" & i.ToString)
            T.Text = ""
        Next
        For i = 7 To 22
            Dim T As TextBox
            T = mainF.custFR.Controls.Item("custT" & i.ToString)
            T.Text = ""
        Next
        mainF.custT6k.Text = ""
        mainF.custT6b.Text = ""
        ' receRB1 is the default, matching the branch HyouziCustDaHy takes when the mode does not
        ' start with "0".
        mainF.receRB1.Checked = True
        mainF.cons_hospT1.Text = ""
        mainF.cons_hospT2.Text = ""
        mainF.cons_hospT3.Text = ""

        ' The range 0 to 8 clears every consideration box.
        Call ClearConsiderationDaHy(0, 8)
        mainF.enoughT.Text = ""
    End Sub
    ''' <summary>
    ''' This does the same cell wipe as ClearConsBoxDgvDaHy but on the grid passed in, and it leaves
    ''' cons_drugCO1 untouched.
    ''' </summary>
    Public Sub ClearConsBoxFgDaHy(ByRef ObjDGV As DataGridView)
        mainF.cons_drugCO0.Text = ""
        mainF.cons_dr_zaiCO.Text = ""
        mainF.cons_dr_suuT.Text = ""
        mainF.cons_dr_youhouT.Text = ""
        mainF.cons_dr_bunT.Text = ""
        mainF.cons_dr_ryouT.Text = ""
        mainF.rikikaT.Text = ""
        ObjDGV.Visible = False
        If ObjDGV.RowCount > 1 Then
            Dim i, ii As Integer
            For i = 0 To ObjDGV.ColumnCount - 1
                For ii = 0 To ObjDGV.RowCount - 1
                    ObjDGV(i, ii).Value = ""
                    ObjDGV(i, ii).Style.BackColor = Color.FromArgb(255, 255, 255, 255)
                Next ii
            Next i
        End If
        ObjDGV.Visible = True
    End Sub
    Public Sub ClearDispeBoxFgDaHy()
        mainF.dispeT0.Text = ""
        mainF.dispeT1.Text = ""
        mainF.dispeT2.Text = ""
        mainF.dispeT3.Text = ""
        mainF.dispeCO0.Text = ""
        mainF.dispeCO1.Text = ""
        mainF.DispensingGB.Enabled = True
    End Sub
    Public Sub ClearConsiderationDaHy(ByVal SHstart As Integer, ByVal SHend As Integer)
        Dim i As Integer
        For i = 0 To 8
            ' For example, (3, 5) clears considerationT3 to considerationT5. Bounds outside 0 to 8
            ' are limited by the loop, and SHstart > SHend clears nothing.
            If SHstart <= i And SHend >= i Then
                Dim T As TextBox
                T = mainF.preparePA.Controls.Item("considerationT" & i.ToString)
                T.Text = ""
            End If
        Next
    End Sub
    Public Sub ClearListChoiceDaHy(ByRef obj As ListBox)
        Dim ii As Integer
        ' Only selection is removed. The items stay in the list.
        For ii = 0 To obj.Items.Count - 1
            If obj.GetSelected(ii) = True Then obj.SetSelected(ii, False)
        Next ii
    End Sub
End Module
