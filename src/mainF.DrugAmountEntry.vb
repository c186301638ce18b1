' Event handlers for the drug-entry part of the prescription form: choosing a usage radio button,
' entering the division count and the daily amount, and editing public-expense points, rates and
' copay. Pressing Enter in the daily-amount box commits a drug line. It validates and confirms the
' inputs, then finds a matching preparation row or adds a new one keyed on prescription ID, dates,
' count, form, usage and a liquid flag. It then adds or updates the drug row, redraws the grid and
' moves focus back to a drug combo. All handlers read and write shared per-prescription arrays
' indexed by InsuDataB.IpresNo, and I_ii_continue for that prescription decides whether editing
' keys do anything.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler serves all six radio buttons; the trailing digit of the sender's name picks
    ''' which cons_nomikataLI list box on prep_drugPA is raised.
    ''' </summary>
    Private Sub youhouOP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles youhouOP0.CheckedChanged, _
                                                                                              youhouOP1.CheckedChanged, _
                                                                                              youhouOP2.CheckedChanged, _
                                                                                              youhouOP3.CheckedChanged, _
                                                                                              youhouOP4.CheckedChanged, _
                                                                                              youhouOP5.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked, so only the newly checked
        ' button acts. Mid from position 9 skips the eight-character "youhouOP" prefix, e.g.
        ' youhouOP3 gives 3 and raises cons_nomikataLI3.
        If CType(sender, RadioButton).Checked = True Then
            Dim Idrug_no As Short = CShort(Mid(CType(sender, System.Windows.Forms.RadioButton).Name, 9))
            CType(prep_drugPA.Controls.Item("cons_nomikataLI" + Idrug_no.ToString), System.Windows.Forms.ListBox).BringToFront()
        End If
    End Sub


    Private Sub cons_dr_bunT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cons_dr_bunT.Enter
        ' Entering the box resets the shared click column, click row and grid-change flag, as the
        ' amount box does too.
        Iclick_col = 0 : Iclick_row = 0 : Bgrid_change = False
        Call Usefle.SelCtlTe(cons_dr_bunT)
        Ifocus_flug(0) = 15
        ' Highlight colour 2 is applied only while the current prescription is in an editing mode;
        ' Leave puts colour 0 back.
        If I_ii_continue(InsuDataB.IpresNo) > 0 Then           ' 0='',1=追加,2=変更,3=追加・変更,5=削除
            cons_dr_bunT.BackColor = Cbg_color(2)
        End If

    End Sub

    Private Sub cons_dr_bunT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cons_dr_bunT.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then

            KeyAscii = 0
            ' In mode 0 Enter does nothing, so the amount box cannot be reached from here.
            If I_ii_continue(InsuDataB.IpresNo) = 0 Then Exit Sub   ' 0='',1=追加,2=変更,3=追加・変更,5=削除

            ' For tablet or capsule units the daily amount is copied from the division count, e.g.
            ' count 3 with unit 錠 gives amount 3.
            If unitL.Text = "錠" Or unitL.Text = "カプセル" Then cons_dr_ryouT.Text = cons_dr_bunT.Text

            If cons_dr_ryouT.Enabled = True Then cons_dr_ryouT.Focus()

        ElseIf KeyAscii = System.Windows.Forms.Keys.Back Then

            ' Backspace clears the whole field instead of removing one character.
            cons_dr_bunT.Text = ""

        ElseIf KeyAscii = System.Windows.Forms.Keys.Tab Then
            KeyAscii = 0

            If cons_dr_ryouT.Enabled = True Then cons_dr_ryouT.Focus()

        End If

    End Sub

    Private Sub cons_dr_bunT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cons_dr_bunT.Leave
        cons_dr_bunT.BackColor = Cbg_color(0)
    End Sub

    Private Sub cons_dr_ryouT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cons_dr_ryouT.Enter
        Iclick_col = 0 : Iclick_row = 0 : Bgrid_change = False

        ' The rikika box and label appear only if the amount is still empty, Brikika is set, the
        ' drug name carries a %, 倍 or mg marker (half or full width) and the unit is g or ml.
        If Trim(cons_dr_ryouT.Text) = "" And Brikika = True Then
            If (InStr(cons_drugCO0.Text, "%") > 0 Or InStr(cons_drugCO0.Text, "％") > 0 Or InStr(cons_drugCO0.Text, "倍") > 0 Or InStr(cons_drugCO0.Text, "mg") > 0 Or InStr(cons_drugCO0.Text, "ｍｇ") > 0) And (unitL.Text = "g" Or unitL.Text = "ml" Or unitL.Text = "ｇ" Or unitL.Text = "ｍｌ") Then
                rikikaT.Visible = True
                rikikaL.Visible = True
            End If
        End If

        Call Usefle.SelCtlTe(cons_dr_ryouT)
        Ifocus_flug(0) = 16
        If I_ii_continue(InsuDataB.IpresNo) > 0 Then           ' 0='',1=追加,2=変更,3=追加・変更,5=削除
            cons_dr_ryouT.BackColor = Cbg_color(2)
            ' The guide text is shown only in an editing mode, matching the highlight rule.
            GuideB7.GuideIndicateGu("PrIn8", 1)
        End If

    End Sub

    Public Sub cons_dr_ryouT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cons_dr_ryouT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim Itop As Integer
        Dim Bfound_drug As Boolean
        Dim Ist, Izi As Integer
        Dim Idrno As Integer = -1

        Dim TB As Object = Nothing
        Dim Sbetu As String

        If KeyAscii = System.Windows.Forms.Keys.Enter Then

            KeyAscii = 0
            If I_ii_continue(InsuDataB.IpresNo) = 0 Then Exit Sub     ' 0='',1=追加,2=変更,3=追加・変更,5=削除

            ' While the rikika box is showing and no amount is typed, Enter sends focus to rikikaT
            ' instead of committing.
            If rikikaT.Visible = True And Len(cons_dr_ryouT.Text) < 1 Then rikikaT.Focus() : Exit Sub
            Byouhou_zorder = False '20110720

            ' The amount text goes through ChrCnd before any Val call below reads it.
            cons_dr_ryouT.Text = ChrCnd(cons_dr_ryouT.Text)
            ' For kind 10 the division count is derived from amount divided by suu and truncated:
            ' amount 7, suu 2 gives 3.5, so "3". Any ratio of 1 or less gives "1".
            If Idr_kind = 10 Then
                If Val(cons_dr_suuT.Text) > 0 And Val(cons_dr_ryouT.Text) > 0 Then
                    If Val(cons_dr_ryouT.Text) / Val(cons_dr_suuT.Text) > 1 Then
                        cons_dr_bunT.Text = Format(Int(Val(cons_dr_ryouT.Text) / Val(cons_dr_suuT.Text)), "")
                    Else
                        cons_dr_bunT.Text = "1"
                    End If
                End If
            End If

            Dim Cn As OleDbConnection

            ' The three connections are opened before Try, so every Exit Sub inside it still
            ' reaches the Finally block that closes them.
            Dim CnT As OleDbConnection = mainB.OpenNewTyouzaiCON()
            Cn = mainB.OpenNewDrugCON()
            Dim CnZ As OleDbConnection = mainB.OpenNewStockCON()
            Try

            ' All six fields must be filled and numeric ones positive. Otherwise the Else branch
            ' focuses the first empty field, and the Mod below never divides by zero.
            If Val(cons_dr_suuT.Text) > 0 And Trim(cons_dr_zaiCO.Text) <> "" And Trim(cons_dr_youhouT.Text) <> "" And Val(cons_dr_bunT.Text) > 0 And Trim(cons_drugCO0.Text) <> "" And Val(cons_dr_ryouT.Text) > 0 Then

                ' CHECK_cons_drT runs again to build the message text. If the user answers No, TB
                ' is checked for a TextBox or ComboBox to refocus.
                If Len(CHECK_cons_drT(CnT, Cn, TB)) > 0 Then
                    If MsgBox(CHECK_cons_drT(CnT, Cn, TB) & vbCrLf & "そのまま続けますか？", vbYesNo) = MsgBoxResult.No Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        ' Whenever Bprescrip_show is set, each exit path leaves focus where it is.
                        If Bprescrip_show Then Exit Sub
                        If TB IsNot Nothing Then
                            If TypeOf (TB) Is TextBox Then CType(TB, TextBox).Focus() : Exit Sub
                            If TypeOf (TB) Is ComboBox Then CType(TB, ComboBox).Focus() : Exit Sub
                        End If
                        Exit Sub
                    End If
                End If

                ' A daily amount not evenly divisible by the division count, e.g. 5 with count 3,
                ' asks for confirmation, but only for 内服 with Bmsgbox on. Answering No returns to
                ' the amount box without saving.
                If Val(cons_dr_ryouT.Text) Mod Val(cons_dr_bunT.Text) <> 0 Then ' MSGremark Va-40 ADD START
                    If Trim(cons_dr_zaiCO.Text) = "内服" And Bmsgbox = True Then
                        If MsgBox("１日量は " & cons_dr_ryouT.Text & unitL.Text & "でよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Bmsgbox_flug = True
                        Else
                            Bmsgbox_flug = False
                        End If
                    Else
                        Bmsgbox_flug = False
                    End If
                    If Bmsgbox_flug = True Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        If Bprescrip_show Then Exit Sub
                        cons_dr_ryouT.Focus() : Exit Sub
                    End If
                End If ' MSGremark Va-40 ADD END

                ' Exactly 80 drugs warns but still saves. More than 80 warns and stops before
                ' DR_ADD.
                If Idrug_array_suu(InsuDataB.IpresNo) = 80 Then ' DRUGMAX
                    MsgBox("薬の数が " & Format(80, "") & " になりました。入力終了処理を行ってください。")
                ElseIf Idrug_array_suu(InsuDataB.IpresNo) > 80 Then
                    MsgBox("薬の数が " & Format(80, "") & " 以上になりました。入力終了処理を行ってください。")
                    Windows.Forms.Cursor.Current = Cursors.Default
                    If Bprescrip_show Then Exit Sub
                    cons_dr_ryouT.Focus() : Exit Sub
                End If
                If DR_ADD() = False Then
                    If Bprescrip_show Then Exit Sub
                    cons_dr_ryouT.Focus() : Exit Sub
                End If

                ' Sbetu is "l" for 内服 drugs whose unit contains L. It is stored in preparation
                ' column 17 and forms part of the match key below.
                If Trim(cons_dr_zaiCO.Text) = "内服" And (InStr(unitL.Text, "L") > 0 Or InStr(unitL.Text, "Ｌ") > 0) Then  '[2014/11/25]保留で残しておく
                    Sbetu = "l" '[2014/12/26]保留で残しておく
                Else
                    Sbetu = ""
                End If

                ' Mode 1 becomes 2 once the prescription already holds a first drug, so only the
                ' first drug takes the unconditional new-preparation path.
                If I_ii_continue(InsuDataB.IpresNo) = 1 And Len(Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 Then
                    I_ii_continue(InsuDataB.IpresNo) = 2
                End If

                ' 1000 is the "no matching preparation" marker tested further down.
                Itop = 1000
                If I_ii_continue(InsuDataB.IpresNo) = 1 Then    ' 1 なら　新規追加
                    PZ.pzDHD = Ldhd_pres_ID(InsuDataB.IpresNo)
                    PZ.pzPre = Format(CDate(cons_pr_dateT.Text), "yyyy/MM/dd")
                    PZ.pzCon = Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd")
                    PZ.pzSuu = Trim(cons_dr_suuT.Text)
                    PZ.pzZai = Trim(cons_dr_zaiCO.Text)
                    PZ.pzYouhou = Trim(cons_dr_youhouT.Text)
                    PZ.pzBun = Trim(cons_dr_bunT.Text)
                    PZ.pzBetu = Sbetu

                    If PZaddInDa(InsuDataB.IpresNo, -1, I_ii_continue(InsuDataB.IpresNo)) = False Then Exit Sub
                Else
                    If Izai_array_suu(InsuDataB.IpresNo) > 0 Then
                        ' Scans existing preparations for one whose ID, dates, count, form, usage
                        ' and Sbetu all match; its column 0 number becomes Itop.
                        For Izi = 0 To Izai_array_suu(InsuDataB.IpresNo) - 1                                      '[2014/11/28]始めから検索 '[2014/12/26]保留で残しておく
                            If Val(Spres_zai(InsuDataB.IpresNo, 2, Izi)) = Ldhd_pres_ID(InsuDataB.IpresNo) And _
                                Spres_zai(InsuDataB.IpresNo, 3, Izi) = Format(CDate(cons_pr_dateT.Text), "yyyy/MM/dd") And _
                                Spres_zai(InsuDataB.IpresNo, 4, Izi) = Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd") And _
                                Spres_zai(InsuDataB.IpresNo, 5, Izi) = Trim(cons_dr_suuT.Text) And _
                                Spres_zai(InsuDataB.IpresNo, 6, Izi) = Trim(cons_dr_zaiCO.Text) And _
                                Spres_zai(InsuDataB.IpresNo, 7, Izi) = Trim(cons_dr_youhouT.Text) And _
                                Spres_zai(InsuDataB.IpresNo, 17, Izi) = Sbetu Then

                                Itop = CShort(Spres_zai(InsuDataB.IpresNo, 0, Izi))
                                Exit For
                            End If
                        Next
                    End If

                    If Itop = 1000 Then
                        ' With no match among rows 0 to count-1, the slot at index count is
                        ' compared too. A new preparation is added only if that slot also differs
                        ' on some key column.
                        If (Val(Spres_zai(InsuDataB.IpresNo, 2, Izai_array_suu(InsuDataB.IpresNo))) = Ldhd_pres_ID(InsuDataB.IpresNo)) = False Or (Spres_zai(InsuDataB.IpresNo, 3, Izai_array_suu(InsuDataB.IpresNo)) = Format(CDate(cons_pr_dateT.Text), "yyyy/MM/dd")) = False Or _
                            (Spres_zai(InsuDataB.IpresNo, 4, Izai_array_suu(InsuDataB.IpresNo)) = Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd")) = False Or (Spres_zai(InsuDataB.IpresNo, 5, Izai_array_suu(InsuDataB.IpresNo)) = Trim(cons_dr_suuT.Text)) = False Or _
                            (Spres_zai(InsuDataB.IpresNo, 6, Izai_array_suu(InsuDataB.IpresNo)) = Trim(cons_dr_zaiCO.Text)) = False Or (Spres_zai(InsuDataB.IpresNo, 7, Izai_array_suu(InsuDataB.IpresNo)) = Trim(cons_dr_youhouT.Text)) = False Or (Spres_zai(InsuDataB.IpresNo, 17, Izai_array_suu(InsuDataB.IpresNo)) = Sbetu) = False Then   ' 1 なら　新規追加 '[2014/12/26]保留で残しておく

                            PZ.pzDHD = Ldhd_pres_ID(InsuDataB.IpresNo)
                            PZ.pzPre = Format(CDate(cons_pr_dateT.Text), "yyyy/MM/dd")
                            PZ.pzCon = Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd")
                            PZ.pzSuu = Trim(cons_dr_suuT.Text)
                            PZ.pzZai = Trim(cons_dr_zaiCO.Text)
                            PZ.pzYouhou = Trim(cons_dr_youhouT.Text)
                            PZ.pzBun = Trim(cons_dr_bunT.Text)
                            PZ.pzBetu = Sbetu

                            If PZaddInDa(InsuDataB.IpresNo, -1, I_ii_continue(InsuDataB.IpresNo)) = False Then Exit Sub
                        End If
                    End If
                End If

                ' With no match, the drug is tied to preparation number Izai_array_suu, read after
                ' any PZaddInDa call above.
                If Itop < 1000 Then     ' 薬品番号をセットする
                    PD.pdID = Itop
                Else
                    PD.pdID = Izai_array_suu(InsuDataB.IpresNo)
                End If

                Dim CnC As OleDbConnection = mainB.OpenNewDrugCON()
                ' Drug conversion uses its own short-lived drug connection, closed straight after
                ' the call.
                PD.pdDrug = ConvDrugInsu(CnC, Trim(cons_drugCO0.Text), 0, False)
                mainB.CloseNewDrugCON(CnC)

                ' The unit is appended to the amount, e.g. "3" and "錠" give "3錠".
                PD.pdRyou = Trim(cons_dr_ryouT.Text) & unitL.Text
                PD.pdFutan = AcquFutanKuBox4Insu(Icust_aged(InsuDataB.IpresNo), futanCH0, futanCH1, futanCH2, futanCH3, futanCH4)
                PD.pdKongou = I_A_index(InsuDataB.IpresNo)
                PD.pdKasan = Sdr_add
                ' Bcons_dr_ryouT copies the prescription usage into the drug row. pdSyhou is
                ' cleared again after the Try block.
                If Bcons_dr_ryouT Then PD.pdSyhou = Sprescrip_syohou '20110704

                If Itop < 1000 Then
                    ' Finds the first drug index after the matched preparation's block. With
                    ' column 0 values 0,0,1,1,2 and Itop 1, Idrno becomes 4. If that block runs to
                    ' the end, Idrno stays -1 and PDaddInDa gets the same index as an append.
                    For Ist = 0 To Idrug_array_suu(InsuDataB.IpresNo)                      '薬品の更新
                        If Spres_drug(InsuDataB.IpresNo, 0, Ist) = Format(Itop, "") Then Bfound_drug = True
                        If Spres_drug(InsuDataB.IpresNo, 0, Ist) <> Format(Itop, "") And Bfound_drug = True Then Idrno = Ist : Exit For '20110704,20110715
                    Next
                    PDaddInDa(InsuDataB.IpresNo, Idrno, I_ii_continue(InsuDataB.IpresNo), False)
                Else
                    PDaddInDa(InsuDataB.IpresNo, -1, I_ii_continue(InsuDataB.IpresNo), False)   ' 薬品の追加
                End If

                ' The grid is redrawn only when Bcons_dr_ryouT is off and either TaTo or the
                ' insurance timer is off.
                If (TaTo = False Or TT_insu.Btimer = False) And Bcons_dr_ryouT = False Then '20110625
                    Call GridShowConsDaHy(CnT, Cn, CnZ, Me, prepareDGV, 1, Izai_array_suu(InsuDataB.IpresNo), Idrug_array_suu(InsuDataB.IpresNo))
                End If


                ' Amount and rikika inputs are cleared so the next drug starts empty.
                cons_dr_ryouT.Text = ""
                rikikaT.Text = ""
                rikikaT.Visible = False : rikikaL.Visible = False

                If Bprescrip_show = False Then '20111210
                    ' Focus goes back to whichever drug combo was active. Order 2 switches to
                    ' combo 1 and sets order 1, but only when Bdr_saiyou is False.
                    If IdrLI_zorder = 0 Then
                        cons_drugCO0.BringToFront()
                        IdrLI_zorder = 0
                        If cons_drugCO0.Enabled = True Then cons_drugCO0.Focus() '20110525
                    ElseIf IdrLI_zorder = 2 And Bdr_saiyou = False Then
                        cons_drugCO1.BringToFront()
                        IdrLI_zorder = 1
                        If cons_drugCO1.Enabled = True Then cons_drugCO1.Focus() ' 20110622
                    End If
                End If

            Else
                ' The fields are checked in entry order, so focus lands on the earliest missing
                ' one.
                If Bprescrip_show = False Then '20111210
                    If Trim(cons_drugCO0.Text) = "" Then
                        cons_drugCO0.Focus()
                    ElseIf Trim(cons_dr_suuT.Text) = "" Then
                        cons_dr_suuT.Focus()
                    ElseIf Trim(cons_dr_zaiCO.Text) = "" Then
                        cons_dr_zaiCO.Focus()
                    ElseIf Trim(cons_dr_youhouT.Text) = "" Then
                        cons_dr_youhouT.Focus()
                    ElseIf Trim(cons_dr_bunT.Text) = "" Then
                        cons_dr_bunT.Focus()
                    ElseIf Trim(cons_dr_ryouT.Text) = "" Then
                        cons_dr_ryouT.Focus()
                    End If
                End If
            End If
            Finally
                mainB.CloseNewTyouzaiCON(CnT)
                mainB.CloseNewDrugCON(Cn)
                mainB.CloseNewStockCON(CnZ)
            End Try

            ' These lines run only if the Try block finished without Exit Sub. Command buttons are
            ' re-enabled unless the output state is 5.
            Bpres_change = True
            PD.pdSyhou = ""  '20100813
            If IpresOUTstate(InsuDataB.IpresNo) <> 5 Then Call ENABLED_InCmmand(InsuDataB.IpresNo, 5)

        ElseIf KeyAscii = System.Windows.Forms.Keys.Back Then

            cons_dr_ryouT.Text = ""

        ElseIf KeyAscii = System.Windows.Forms.Keys.Tab Then

            KeyAscii = 0
            ' Tab jumps to drug combo 0 when it is enabled, unless Bprescrip_show is set.
            If Bprescrip_show = False Then '20111210
                If cons_drugCO0.Enabled = True Then
                    cons_drugCO0.Focus()
                Else
                    If cons_drugCO0.Enabled = True Then cons_drugCO0.Focus()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' This box returns to colour 1 on leaving, unlike the division box, which returns to colour 0.
    ''' </summary>
    Private Sub cons_dr_ryouT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cons_dr_ryouT.Leave
        cons_dr_ryouT.BackColor = Cbg_color(1)
    End Sub

    Private Sub kouhiT1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT1.KeyPress
        ' ＊＊＊＊＊　処方公費１の請求点数修正　＊＊＊＊＊
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then

            KeyAscii = 0
            ' The claimed points may range from 0 up to the all-patient points kept in slot 4 of
            ' public expense 1.
            If Val(kouhiT1.Text) < 0 Or Val(kouhiT1.Text) > Lpres_point(InsuDataB.IpresNo, 4, 1) Then  ' 公費ｎの全員請求点数
                MsgBox("０から、" & Lpres_point(InsuDataB.IpresNo, 4, 1) & "までの数字しか入力できません。")
                kouhiT1.Focus()
                Exit Sub
            End If
            Lpres_point(InsuDataB.IpresNo, 5, 1) = CInt(Val(kouhiT1.Text))
            ' Copay is points times rate percent, rounded half up, times 10. For 123 points at
            ' 30%, 36.9 + 0.5 = 37.4, truncated to 37, gives 370.
            Lpres_futankin(InsuDataB.IpresNo, 1) = Int(Lpres_point(InsuDataB.IpresNo, 5, 1) * Ipub1_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
            kouhiT3.Text = Lpres_futankin(InsuDataB.IpresNo, 1)
            ' Slot 0 holds the total of copay slots 1 to 5 and is shown in considerationT6.
            Lpres_futankin(InsuDataB.IpresNo, 0) = Lpres_futankin(InsuDataB.IpresNo, 1) + Lpres_futankin(InsuDataB.IpresNo, 2) + Lpres_futankin(InsuDataB.IpresNo, 3) + Lpres_futankin(InsuDataB.IpresNo, 4) + Lpres_futankin(InsuDataB.IpresNo, 5)
            considerationT6.Text = Lpres_futankin(InsuDataB.IpresNo, 0)
            considerationT7.Focus()

        End If
    End Sub

    Private Sub kouhiT2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT2.KeyPress
        ' ＊＊＊＊＊　公費の負担率修正　＊＊＊＊＊
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then

            KeyAscii = 0
            If Val(kouhiT2.Text) < 0 Or Val(kouhiT2.Text) > 100 Then  ' 公費の負担率
                MsgBox("０から、１００までの数字しか入力できません。")
                kouhiT2.Focus()
                Exit Sub
            End If
            ' A new rate is applied to the points already stored in slot 5, using the same
            ' rounding as the points handler.
            Ipub1_pres_futan(InsuDataB.IpresNo) = CInt(Val(kouhiT2.Text))
            Lpres_futankin(InsuDataB.IpresNo, 1) = Int(Lpres_point(InsuDataB.IpresNo, 5, 1) * Ipub1_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
            kouhiT3.Text = Lpres_futankin(InsuDataB.IpresNo, 1)
            Lpres_futankin(InsuDataB.IpresNo, 0) = Lpres_futankin(InsuDataB.IpresNo, 1) + Lpres_futankin(InsuDataB.IpresNo, 2) + Lpres_futankin(InsuDataB.IpresNo, 3) + Lpres_futankin(InsuDataB.IpresNo, 4) + Lpres_futankin(InsuDataB.IpresNo, 5)
            considerationT6.Text = Lpres_futankin(InsuDataB.IpresNo, 0)
            considerationT7.Focus()

        End If
    End Sub

    Private Sub kouhiT3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kouhiT3.KeyPress
        ' ＊＊＊＊＊　処方公費１の一部負担金変更　＊＊＊＊＊
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then

            KeyAscii = 0
            ' Only negatives are refused; no upper limit is checked for a typed copay.
            If Val(kouhiT3.Text) < 0 Then  ' 公費ｎの一部負担金
                MsgBox("正の数字しか入力できません。")
                kouhiT3.Focus()
                Exit Sub
            End If
            ' CInt rounds half to even, so 12.5 is stored as 12. The box is rewritten with the
            ' stored value before the total is recomputed.
            Lpres_futankin(InsuDataB.IpresNo, 1) = CInt(Val(kouhiT3.Text))
            kouhiT3.Text = Lpres_futankin(InsuDataB.IpresNo, 1)
            Lpres_futankin(InsuDataB.IpresNo, 0) = Lpres_futankin(InsuDataB.IpresNo, 1) + Lpres_futankin(InsuDataB.IpresNo, 2) + Lpres_futankin(InsuDataB.IpresNo, 3) + Lpres_futankin(InsuDataB.IpresNo, 4) + Lpres_futankin(InsuDataB.IpresNo, 5)
            considerationT6.Text = Lpres_futankin(InsuDataB.IpresNo, 0)
            considerationT7.Focus()

        End If

    End Sub

End Class
