' Loads one customer record into the form, clears it again and fills the form's combo boxes.
' IN_CustText calls DataCustInOut, which fills the shared ScustS_/SinsuS_/SgenS_/SpubS_/SloS_
' fields; it then copies them into the controls and unpacks the fixed-width strings Sin_data and
' Sin_mode. IN_CustClear blanks the same controls. The combo fillers must run before IN_CustText,
' because it picks an insu_syokuCO item by index. ColorSet must fill Ccu_bg_color before
' IN_CustColor reads it. ClickInsuNoCO rebuilds the symbol list for a chosen insurance number and,
' while I_di_continue is positive, moves focus on.
Imports System.Data.OleDb

Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the IN_kigou values recorded for insurance number Sdata, with the most used first, and
    ''' makes that first one the combo text. If no rows match, the combo is left empty and its text
    ''' is unchanged. The reader and command are closed here, but the caller's connection is left
    ''' open.
    ''' </summary>
    Private Sub ClickInsuNoCO(ByRef yr_cincCON As System.Data.OleDb.OleDbConnection, ByVal Sdata As String)
        Dim Bdata As Boolean
        Dim yr_cincCMD As New System.Data.OleDb.OleDbCommand
        Dim yr_cincDR As System.Data.OleDb.OleDbDataReader

        insu_kigouCO.Items.Clear()

        With yr_cincCMD
            .Connection = yr_cincCON
            ' OleDb binds ? placeholders by position, so the parameter name below only labels the
            ' value. A Nothing Sdata is sent as an empty string.
            .CommandText = "SELECT DISTINCT IN_kigou,COUNT(IN_kigou) AS IN_count FROM insurances WHERE IN_insurance=? " & _
                           "GROUP BY IN_kigou ORDER BY COUNT(IN_kigou) DESC"
            .Parameters.AddWithValue("IN_insurance", If(Sdata, ""))
            yr_cincDR = .ExecuteReader
        End With

        With yr_cincDR
            If .HasRows Then
                While .Read
                    ' Bdata makes only the first row, which has the highest count, become the
                    ' default text; every row is still added as an item.
                    If Bdata = False Then
                        insu_kigouCO.Text = StrCheck(yr_cincDR("IN_kigou"))
                        Bdata = True
                    End If
                    insu_kigouCO.Items.Add(StrCheck(yr_cincDR("IN_kigou")))
                End While
            End If
        End With

        If yr_cincDR.IsClosed = False Then
            yr_cincDR.Close()
        End If

        If yr_cincCMD IsNot Nothing Then
            yr_cincCMD.Dispose()
        End If
        ' Auto-advance runs only while I_di_continue is positive. The burden text is derived from
        ' insurance number, customer kind, birth date and today's date.
        If I_di_continue > 0 Then
            insu_futanT.Text = AcquSyubetuFutanInsu(Sdata, cust_kindCO.Text, cust_birthT.Text, Format(Now, "yyyy/MM/dd"))
            ' An 8-character number starting with "39" skips the symbol combo and goes straight to
            ' insu_bangouT; any other number focuses insu_kigouCO.
            If Len(insu_noCO.Text) = 8 And Strings.Left(insu_noCO.Text, 2) = "39" Then
                If insu_bangouT.Enabled = True Then
                    insu_bangouT.Focus()
                End If
            ElseIf insu_kigouCO.Enabled = True Then
                insu_kigouCO.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' GENMEN_Change is skipped while custFR6 is hidden. IN_CustClear hides it, so clearing the
    ''' number does not trigger it.
    ''' </summary>
    Private Sub insu_noCO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insu_noCO.TextChanged
        If custFR6.Visible = True Then
            Call GENMEN_Change() '公費制御
        End If
    End Sub

    ''' <summary>
    ''' Enter and Tab are both swallowed here and turned into focus moves. Enter moves only when
    ''' I_di_continue is positive and Imode is 1: to insu_futanT if it is empty, otherwise to
    ''' pub1_NoCO. Tab always moves to insu_koufuT.
    ''' </summary>
    Private Sub insu_bangouT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insu_bangouT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Keys.Enter (13) and Keys.Tab (9) equal the carriage-return and tab character codes, so
        ' comparing them with Asc works.
        If KeyAscii = Keys.Enter And I_di_continue > 0 Then
            KeyAscii = 0
            If Imode = 1 Then
                If Len(insu_futanT.Text) < 1 Then
                    If insu_futanT.Enabled = True Then
                        insu_futanT.Focus()
                    End If
                ElseIf pub1_NoCO.Enabled = True Then
                    pub1_NoCO.Focus()
                End If
            End If
        ElseIf KeyAscii = Keys.Tab Then
            KeyAscii = 0
            If insu_koufuT.Enabled = True Then
                insu_koufuT.Focus()
            End If
        End If

        ' Writing back Chr(0) and setting Handled keeps the swallowed key out of the text box. Any
        ' other key passes through unchanged.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every item of kougaku_kuCO must be a DictionaryEntry. The first item whose Value equals Idic
    ''' has its Key shown. For example, Sin_mode "0000003000" gives Idic 3. With no match, the text
    ''' stays as it was.
    ''' </summary>
    Private Sub KougakuCombo(ByVal Idic As Integer)
        Dim yr_dicEntry As DictionaryEntry

        For Each yr_dicEntry In kougaku_kuCO.Items
            If CInt(yr_dicEntry.Value) = Idic Then
                kougaku_kuCO.Text = CStr(yr_dicEntry.Key)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False when DataCustInOut finds no record for Sdata; by then only the ScustCD_ fields
    ''' have been blanked and no control has been touched. dr_ictCON is used only to turn the drug
    ''' allergy and concomitant drug codes into text.
    ''' </summary>
    Private Function IN_CustText(ByRef yr_ictCON As System.Data.OleDb.OleDbConnection, ByRef dr_ictCON As System.Data.OleDb.OleDbConnection, _
                                 ByVal Sdata As String) As Boolean
        Call ClearCustInOut(3)

        IN_CustText = False
        ScustCD_tel = ""
        ScustCD_name = ""

        If DataCustInOut(yr_ictCON, "", Sdata, Format(Now, "yyyy/MM/dd"), 2) = False Then Exit Function

        ScustCD_tel = ScustS_tel
        ScustCD_name = ScustS_name
        Sin_memo = ScustS_memo

        cust_telT.Text = ScustCD_tel
        cust_nameT.Text = ScustCD_name
        cust_furiganaT.Text = ScustS_furigana
        cust_birthT.Text = ScustS_birth

        ' Values other than "1"/"2" (or "0"/"1" for kubun) leave both radio buttons as they were.
        If ScustS_disti = "1" Then
            distiRB0.Checked = True
        ElseIf ScustS_disti = "2" Then
            distiRB1.Checked = True
        End If
        If ScustS_kubun = "0" Then
            kubunRB0.Checked = True
        ElseIf ScustS_kubun = "1" Then
            kubunRB1.Checked = True
        End If

        cust_kindCO.Text = ScustS_kind

        data_custT0.Text = ScustS_address
        data_custT1.Text = ScustS_fukusayou
        data_custT2.Text = ScustS_allergy
        data_custT3.Text = ConvDrugComRetInsu(dr_ictCON, ScustS_dr_allergy, 1)
        data_custT4.Text = ConvDrugComRetInsu(dr_ictCON, ScustS_heiyou, 1)
        data_custT5.Text = ScustS_otc_heiyou
        data_custT6.Text = ScustS_taisitu
        data_custT7.Text = ScustS_comment
        yakkyokuT.Text = ScustS_yakkyoku
        kakari_yaCO.Text = ScustS_kakari_ya

        ' Normalises Sin_data to 20 characters. An empty or zero value becomes twenty zeros. A
        ' shorter value is padded with zeros and cut to 20, so "12345" becomes "12345" plus
        ' fifteen zeros. A longer value is kept whole.
        If Val(ScustS_data) = 0 Then '保険の調剤制御変数
            Sin_data = "00000000000000000000"
        ElseIf Len(ScustS_data) < 20 Then
            Sin_data = ScustS_data + "00000000000000000000"
            Sin_data = Sin_data.Substring(0, 20)
        Else
            Sin_data = ScustS_data
        End If
        ' Each combo decodes one position of Sin_data. Positions 1 to 13 take one character each;
        ' position 14 takes two, so the next field starts at 16. The fourth argument is 1, 2 or 3
        ' for the INdata1, INdata2 and INdata3 groups, and 0 for the rest.
        INdata1CO0.Text = ConvCustDataInsu(Sin_data, 1, 1, 1, "")
        INdata1CO1.Text = ConvCustDataInsu(Sin_data, 2, 1, 1, "")
        INdata1CO2.Text = ConvCustDataInsu(Sin_data, 3, 1, 1, "")
        INdata1CO3.Text = ConvCustDataInsu(Sin_data, 4, 1, 1, "")
        INdata1CO4.Text = ConvCustDataInsu(Sin_data, 5, 1, 1, "")
        INdata2CO0.Text = ConvCustDataInsu(Sin_data, 6, 1, 2, "")
        INdata2CO1.Text = ConvCustDataInsu(Sin_data, 7, 1, 2, "")
        INdata3CO0.Text = ConvCustDataInsu(Sin_data, 8, 1, 3, "")
        INdata3CO1.Text = ConvCustDataInsu(Sin_data, 9, 1, 3, "")
        INdata4CO.Text = ConvCustDataInsu(Sin_data, 10, 1, 0, "")
        INdata5CO.Text = ConvCustDataInsu(Sin_data, 11, 1, 0, "")
        INdata6CO.Text = ConvCustDataInsu(Sin_data, 12, 1, 0, "")
        INdata7CO.Text = ConvCustDataInsu(Sin_data, 13, 1, 0, "")
        INdata8CO.Text = ConvCustDataInsu(Sin_data, 14, 2, 0, "")
        INdata9CO.Text = ConvCustDataInsu(Sin_data, 16, 1, 0, "")

        cust_hyouziCH.CheckState = IcustS_hyouzi

        ' Sin_mode is used only when it is exactly 10 characters and numerically nonzero;
        ' otherwise it becomes ten zeros. Character 1 picks the rece radio button.
        If Val(ScustS_mode) = 0 Or Len(ScustS_mode) <> 10 Then
            Sin_mode = "0000000000"
        Else
            Sin_mode = ScustS_mode
        End If
        If Strings.Left(Sin_mode, 1) = "0" Then
            receRB0.Checked = True
        Else
            receRB1.Checked = True
        End If
        ' Characters 2-3 and 4-5 are appended to tokkiT when their value is above 1. For example,
        ' "0120000000" appends "12". Because this appends, tokkiT must already be blank to avoid
        ' repeats; IN_CustClear blanks it.
        If Val(Mid(Sin_mode, 2, 2)) > 1 Then
            tokkiT.Text = tokkiT.Text + Mid(Sin_mode, 2, 2)
        End If
        If Val(Mid(Sin_mode, 4, 2)) > 1 Then
            tokkiT.Text = tokkiT.Text + Mid(Sin_mode, 4, 2)
        End If

        Call KougakuCombo(CInt(Val(Mid(Sin_mode, 6, 2))))

        ' Setting insu_noCO.Text fires insu_noCO_TextChanged. insu_syokuCO is chosen by index
        ' Val(SinsuS_syoku), so Combo_insuSet must already have added its four items (index 0 is
        ' the blank one).
        If Len(SinsuS_no) > 0 Then
            insu_noCO.Text = SinsuS_no
            insu_kigouCO.Text = SinsuS_kigou
            insu_bangouT.Text = SinsuS_bangou
            insu_koufuT.Text = SinsuS_koufu
            insu_yuukouT.Text = SinsuS_yuukou
            insu_futanT.Text = CStr(IinsuS_futan)
            insu_syokuCO.Text = CStr(insu_syokuCO.Items(CInt(Val(SinsuS_syoku))))
        End If

        ' custFR6 is made visible before GENMEN_Change runs, and the gen fields are filled after
        ' it.
        If Len(SgenS_kubun) > 0 Then
            custFR6.Visible = True
            Call GENMEN_Change() '公費制御
            gen_NoT.Text = SgenS_No
            gen_kubunCO.Text = SgenS_kubun
            BoxID(gen_kubunCO, 1)
            gen_wariT.Text = CStr(IgenS_wari)
            gen_kinT.Text = CStr(LgenS_kin)
        End If
        ' Each public-expense block is filled only when its number is present. The nini string
        ' converts through Val to a CheckState, where 0 is unchecked and 1 is checked.
        If Len(SpubS1_No) > 0 Then
            pub1_NoCO.Text = SpubS1_No
            pub1_zyukyuT.Text = SpubS1_zyukyu
            pub1_futanT.Text = CStr(IpubS1_futan)
            pub1_niniCH.CheckState = CInt(Val(SpubS1_nini))
            pub1_zyouT.Text = CStr(LpubS1_zyou)
        End If
        If Len(SpubS2_No) > 0 Then
            pub2_NoCO.Text = SpubS2_No
            pub2_zyukyuT.Text = SpubS2_zyukyu
            pub2_futanT.Text = CStr(IpubS2_futan)
            pub2_niniCH.CheckState = CInt(Val(SpubS2_nini))
            pub2_zyouT.Text = CStr(LpubS2_zyou)
        End If
        If Len(SpubS3_No) > 0 Then
            pub3_NoCO.Text = SpubS3_No
            pub3_zyukyuT.Text = SpubS3_zyukyu
            pub3_futanT.Text = CStr(IpubS3_futan)
            pub3_niniCH.CheckState = CInt(Val(SpubS3_nini))
            pub3_zyouT.Text = CStr(LpubS3_zyou)
        End If
        If Len(SpubS4_No) > 0 Then
            pub4_NoCO.Text = SpubS4_No
            pub4_zyukyuT.Text = SpubS4_zyukyu
            pub4_futanT.Text = CStr(IpubS4_futan)
            pub4_niniCH.CheckState = CInt(Val(SpubS4_nini))
            pub4_zyouT.Text = CStr(LpubS4_zyou)
        End If
        ' Unlike the blocks above, this one is keyed on its symbol, not its number.
        If Len(SloS_kigou) > 0 Then
            lo_kigouCO.Text = SloS_kigou
            lo_NoCO.Text = SloS_No
            lo_zyukyuT.Text = SloS_zyukyu
            lo_futanT.Text = CStr(IloS_futan)
            lo_zyougenT.Text = CStr(LloS_zyougen)
            lo_moziT.Text = SloS_mozi
        End If

        IN_CustText = True
    End Function

    ''' <summary>
    ''' Colours the controls using slots 0, 2, 3 and 4 of Ccu_bg_color, so ColorSet must run first.
    ''' The named data_custT and INdata controls must be direct children of customerPA; otherwise
    ''' the lookup returns Nothing and the BackColor assignment fails.
    ''' </summary>
    Private Sub IN_CustColor()

        cust_telT.BackColor = Ccu_bg_color(0)
        cust_nameT.BackColor = Ccu_bg_color(3)
        cust_furiganaT.BackColor = Ccu_bg_color(3)
        cust_birthT.BackColor = Ccu_bg_color(3)
        nenreiL.BackColor = Ccu_bg_color(0)
        cust_distiT.BackColor = Ccu_bg_color(2)
        cust_kubunT.BackColor = Ccu_bg_color(2)

        Dim N1 As Integer

        For N1 = 0 To 7
            CType(customerPA.Controls("data_custT" & N1.ToString), TextBox).BackColor = Ccu_bg_color(4)
        Next N1

        cust_kindCO.BackColor = Ccu_bg_color(0)
        yakkyokuT.BackColor = Ccu_bg_color(4)
        kakari_yaCO.BackColor = Ccu_bg_color(4)

        insu_noCO.BackColor = Ccu_bg_color(0)
        insu_kigouCO.BackColor = Ccu_bg_color(0)
        insu_bangouT.BackColor = Ccu_bg_color(0)
        insu_koufuT.BackColor = Ccu_bg_color(0)
        insu_yuukouT.BackColor = Ccu_bg_color(0)
        insu_futanT.BackColor = Ccu_bg_color(0)

        gen_NoT.BackColor = Ccu_bg_color(0)
        gen_kubunCO.BackColor = Ccu_bg_color(0)
        gen_wariT.BackColor = Ccu_bg_color(0)
        gen_kinT.BackColor = Ccu_bg_color(0)
        pub1_NoCO.BackColor = Ccu_bg_color(0)
        pub1_zyukyuT.BackColor = Ccu_bg_color(0)
        pub1_futanT.BackColor = Ccu_bg_color(0)
        pub1_zyouT.BackColor = Ccu_bg_color(0)
        pub2_NoCO.BackColor = Ccu_bg_color(0)
        pub2_zyukyuT.BackColor = Ccu_bg_color(0)
        pub2_futanT.BackColor = Ccu_bg_color(0)
        pub2_zyouT.BackColor = Ccu_bg_color(0)
        pub3_NoCO.BackColor = Ccu_bg_color(0)
        pub3_zyukyuT.BackColor = Ccu_bg_color(0)
        pub3_futanT.BackColor = Ccu_bg_color(0)
        pub3_zyouT.BackColor = Ccu_bg_color(0)
        pub4_NoCO.BackColor = Ccu_bg_color(0)
        pub4_zyukyuT.BackColor = Ccu_bg_color(0)
        pub4_futanT.BackColor = Ccu_bg_color(0)
        pub4_zyouT.BackColor = Ccu_bg_color(0)
        lo_kigouCO.BackColor = Ccu_bg_color(4)
        lo_NoCO.BackColor = Ccu_bg_color(4)
        lo_zyukyuT.BackColor = Ccu_bg_color(4)
        lo_futanT.BackColor = Ccu_bg_color(4)
        lo_zyougenT.BackColor = Ccu_bg_color(4)
        lo_moziT.BackColor = Ccu_bg_color(4)
        tokkiT.BackColor = Ccu_bg_color(4)
        kougaku_kuCO.BackColor = Ccu_bg_color(4)

        For N1 = 0 To 1
            CType(customerPA.Controls("INdata2CO" & N1.ToString), ComboBox).BackColor = Ccu_bg_color(4)
            CType(customerPA.Controls("INdata3CO" & N1.ToString), ComboBox).BackColor = Ccu_bg_color(4)
        Next N1

        For N1 = 0 To 4
            CType(customerPA.Controls("INdata1CO" & N1.ToString), ComboBox).BackColor = Ccu_bg_color(4)
        Next N1

        INdata4CO.BackColor = Ccu_bg_color(4)
        INdata5CO.BackColor = Ccu_bg_color(4)
        INdata6CO.BackColor = Ccu_bg_color(4)
        INdata7CO.BackColor = Ccu_bg_color(4)
        INdata8CO.BackColor = Ccu_bg_color(4)
        INdata9CO.BackColor = Ccu_bg_color(4)
    End Sub

    ''' <summary>
    ''' Fills the five palette slots 0-4 with opaque colours; alpha 255 is full opacity. Slot 1 is
    ''' not read in this file.
    ''' </summary>
    Private Sub ColorSet()
        Ccu_bg_color(0) = Color.FromArgb(255, &HE0, &HFF, &HFF) '基本
        Ccu_bg_color(1) = Color.FromArgb(255, &HFF, &HFF, &H64) '入力完
        Ccu_bg_color(2) = Color.FromArgb(255, &HDC, &HDC, &HDC) '入力不要
        Ccu_bg_color(3) = Color.FromArgb(255, &HC0, &HFF, &HFF) '重要
        Ccu_bg_color(4) = Color.FromArgb(255, &HF0, &HFF, &HFF) '注意
    End Sub

    ''' <summary>
    ''' Blanks the controls IN_CustText fills, hides custFR6 and the four niniCH boxes, and clears
    ''' nenreiL. cust_hyouziCH and the rece radio buttons keep their current state.
    ''' </summary>
    Private Sub IN_CustClear()
        Call ClearCustInOut(3)
        ScustCD_tel = ""
        ScustCD_name = ""
        Sin_memo = ""
        cust_telT.Text = ""
        cust_nameT.Text = ""
        cust_furiganaT.Text = ""
        cust_birthT.Text = ""
        nenreiL.Text = ""

        Dim N1 As Integer

        For N1 = 0 To 7
            CType(customerPA.Controls("data_custT" & N1.ToString), TextBox).Text = ""
        Next N1
        distiRB0.Checked = False
        distiRB1.Checked = False
        kubunRB0.Checked = False
        kubunRB1.Checked = False
        cust_kindCO.Text = ""
        cust_distiT.Text = ""
        cust_kubunT.Text = ""
        yakkyokuT.Text = ""
        kakari_yaCO.Text = ""
        '保険
        insu_noCO.Text = ""
        insu_kigouCO.Text = ""
        insu_bangouT.Text = ""
        insu_koufuT.Text = ""
        insu_yuukouT.Text = ""
        insu_futanT.Text = ""
        insu_syokuCO.Text = ""
        custFR6.Visible = False
        gen_NoT.Text = ""
        gen_kubunCO.Text = ""
        gen_wariT.Text = ""
        gen_kinT.Text = ""
        pub1_NoCO.Text = ""
        pub1_zyukyuT.Text = ""
        pub1_futanT.Text = ""
        pub1_niniCH.CheckState = CheckState.Unchecked
        pub1_niniCH.Visible = False
        pub1_zyouT.Text = ""
        pub2_NoCO.Text = ""
        pub2_zyukyuT.Text = ""
        pub2_futanT.Text = ""
        pub2_niniCH.CheckState = CheckState.Unchecked
        pub2_niniCH.Visible = False
        pub2_zyouT.Text = ""
        pub3_NoCO.Text = ""
        pub3_zyukyuT.Text = ""
        pub3_futanT.Text = ""
        pub3_niniCH.CheckState = CheckState.Unchecked
        pub3_niniCH.Visible = False
        pub3_zyouT.Text = ""
        pub4_NoCO.Text = ""
        pub4_zyukyuT.Text = ""
        pub4_futanT.Text = ""
        pub4_niniCH.CheckState = CheckState.Unchecked
        pub4_niniCH.Visible = False
        pub4_zyouT.Text = ""
        lo_kigouCO.Text = ""
        lo_NoCO.Text = ""
        lo_zyukyuT.Text = ""
        lo_futanT.Text = ""
        lo_zyougenT.Text = ""
        lo_moziT.Text = ""
        tokkiT.Text = ""
        kougaku_kuCO.Text = ""

        '保険の調剤制御変数
        kubunRB0.Checked = False
        kubunRB1.Checked = False

        For N1 = 0 To 1
            CType(customerPA.Controls("INdata2CO" & N1.ToString), ComboBox).Text = ""
            CType(customerPA.Controls("INdata3CO" & N1.ToString), ComboBox).Text = ""
        Next N1
        For N1 = 0 To 4
            CType(customerPA.Controls("INdata1CO" & N1.ToString), ComboBox).Text = ""
        Next N1
        INdata4CO.Text = ""
        INdata5CO.Text = ""
        INdata6CO.Text = ""
        INdata7CO.Text = ""
        INdata8CO.Text = ""
        INdata9CO.Text = ""
    End Sub

    ''' <summary>
    ''' Builds the customer-kind list from AcquGairaiInsu for today's date, in the order "2", "4",
    ''' "6", "8", "0". It then gives each INdata combo a leading blank item, so index 0 means no
    ''' value.
    ''' </summary>
    Private Sub Combo_CustSet()
        Dim i As Integer = 0

        cust_kindCO.Items.Clear()
        cust_kindCO.BeginUpdate()

        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "2"))
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "4"))
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6"))
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "8"))
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "0"))

        cust_kindCO.EndUpdate()

        For i = 0 To 4
            With CType(customerPA.Controls("INdata1CO" & i.ToString), ComboBox)
                .Items.Clear()
                .BeginUpdate()
                .Items.Add("")
                .Items.Add("あり")
                .Items.Add("なし")
                .EndUpdate()
            End With
        Next i
        For i = 0 To 1
            With CType(customerPA.Controls("INdata2CO" & i.ToString), ComboBox)
                .Items.Clear()
                .BeginUpdate()
                .Items.Add("")
                .Items.Add("良")
                .Items.Add("普通")
                .Items.Add("悪")
                .EndUpdate()
            End With
        Next i
        For i = 0 To 1
            With CType(customerPA.Controls("INdata3CO" & i.ToString), ComboBox)
                .Items.Clear()
                .BeginUpdate()
                .Items.Add("")
                .Items.Add("多")
                .Items.Add("普通")
                .Items.Add("少")
                .Items.Add("やらない")
                .EndUpdate()
            End With
        Next i

        With INdata4CO
            .Items.Clear()
            .BeginUpdate()
            .Items.Add("")
            ' Row n of SrekiHyousiData supplies INdata(4+n)CO, from row 0 for INdata4CO through
            ' row 5 for INdata9CO. Empty cells are skipped, so the item positions need not match
            ' the array columns.
            For i = 0 To SrekiHyousiData.GetUpperBound(1)
                If Len(SrekiHyousiData(0, i)) > 0 Then .Items.Add(SrekiHyousiData(0, i))
            Next i
            .EndUpdate()
        End With

        With INdata5CO
            .Items.Clear()
            .BeginUpdate()
            .Items.Add("")
            For i = 0 To SrekiHyousiData.GetUpperBound(1)
                If Len(SrekiHyousiData(1, i)) > 0 Then .Items.Add(SrekiHyousiData(1, i))
            Next i
            .EndUpdate()
        End With

        With INdata6CO
            .Items.Clear()
            .BeginUpdate()
            .Items.Add("")
            For i = 0 To SrekiHyousiData.GetUpperBound(1)
                If Len(SrekiHyousiData(2, i)) > 0 Then .Items.Add(SrekiHyousiData(2, i))
            Next i
            .EndUpdate()
        End With

        With INdata7CO
            .Items.Clear()
            .BeginUpdate()
            .Items.Add("")
            For i = 0 To SrekiHyousiData.GetUpperBound(1)
                If Len(SrekiHyousiData(3, i)) > 0 Then .Items.Add(SrekiHyousiData(3, i))
            Next i
            .EndUpdate()
        End With

        With INdata8CO
            .Items.Clear()
            .BeginUpdate()
            .Items.Add("")
            For i = 0 To SrekiHyousiData.GetUpperBound(1)
                If Len(SrekiHyousiData(4, i)) > 0 Then .Items.Add(SrekiHyousiData(4, i))
            Next i
            .EndUpdate()
        End With
        With INdata9CO
            .Items.Clear()
            .BeginUpdate()
            .Items.Add("")
            For i = 0 To SrekiHyousiData.GetUpperBound(1)
                If Len(SrekiHyousiData(5, i)) > 0 Then .Items.Add(SrekiHyousiData(5, i))
            Next i
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Lists each insurance number that has at least one linked customer. The inner join on IN_ID
    ''' drops numbers with no insu_custs row, and the rest are ordered by customer count, highest
    ''' first, after a leading blank item.
    ''' </summary>
    Private Sub Combo_insuSet(ByRef yr_cisCON As System.Data.OleDb.OleDbConnection)
        Dim yr_cisCMD As New System.Data.OleDb.OleDbCommand
        Dim yr_cisDR As System.Data.OleDb.OleDbDataReader
        Dim i As Integer

        insu_noCO.Items.Clear()
        insu_noCO.BeginUpdate()
        insu_noCO.Items.Add("")

        '保険のメイン
        With yr_cisCMD
            .Connection = yr_cisCON
            .CommandText = "SELECT DISTINCT IN_insurance,COUNT(IC_custTelID) AS IN_count " & _
                           "FROM insu_custs,insurances WHERE insu_custs.IN_ID=insurances.IN_ID GROUP BY IN_insurance ORDER BY COUNT(IC_custTelID) DESC"
            yr_cisDR = .ExecuteReader
        End With

        With yr_cisDR
            If .HasRows Then
                While .Read
                    insu_noCO.Items.Add(StrCheck(yr_cisDR("IN_insurance")))
                End While
            End If
        End With

        If yr_cisDR.IsClosed = False Then
            yr_cisDR.Close()
        End If

        If yr_cisCMD IsNot Nothing Then
            yr_cisCMD.Dispose()
        End If

        insu_noCO.EndUpdate()

        '証職務選択
        insu_syokuCO.Items.Clear()
        insu_syokuCO.Items.Add("")
        For i = 0 To 2
            insu_syokuCO.Items.Add(Ssyokumu(i))
        Next i
    End Sub

End Class
