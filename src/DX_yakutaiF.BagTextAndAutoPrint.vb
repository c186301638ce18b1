' Builds the text batches sent out per output directory from the form's drug rows, and manages the
' rows' check boxes and controls. T_DATA_CHECK marks which rows start a group (t_CH) and checks
' every row's print box (d_CH). T_AUTO_PRINT sets one row's auto-print box from the ini switches.
' T_OUT_MOZI2 then walks the rows and fills the shared parallel arrays Sout_directory and
' Sout_mozi, where entry k of Sout_mozi holds the record text for directory Sout_directory(k); it
' calls T_HOU_OUT_MOZI for slot-split DR lines. TAI_ControleClear removes the dynamic row controls
' and resets the template row.
Option Strict Off
Option Explicit On
Partial Class DX_yakutaiF
    Inherits System.Windows.Forms.Form

    '**********************************************************************************
    '*  処理内容　:TOMOS出力文字列を作成（屯服１薬の時）
    '*
    '*  返  送　:  出力文字列
    '*  引　数　:　　ByVal Sdata As String     薬種
    '**********************************************************************************
    Private Function T_HOU_OUT_MOZI(ByVal Sdata As String, ByRef Isuu As Integer) As String
        ' Builds DR lines for rows Idr_start to Idr_end from the usage text Sdata and returns them
        ' joined with CRLF. Isuu is reset to 0 and counts the lines written. Every line has ten
        ' comma fields: DR, drug, the five slot doses (起, 朝, 昼, 夕, 寝), kikime and two empty
        ' fields, so a slot that is left out stays as an empty field in its own position.
        Dim i As Integer
        Dim Sout_data As String
        Dim Sstr As String
        Sout_data = ""
        Sstr = ""
        Isuu = 0
        For i = Idr_start To Idr_end
            ' If Sdata holds 日, the full row is written with all five slots. Otherwise the ElseIf
            ' chain takes only the first slot, in the order 起, 朝, 昼, 夕, 寝, that both appears in
            ' Sdata and has a non-blank dose. For example, Sdata 朝夕 with asa 1 and yuu 1 yields
            ' just DR,drug,,1,,,,kikime,, and the 夕 dose is not written. A row matching no slot
            ' adds nothing and is not counted.
            If InStr(Sdata, "日", CompareMethod.Binary) > 0 Then
                Sstr = "DR," & Trim(y_drugT(i).Text) & "," & Trim(y_okiT(i).Text) & "," & Trim(y_asaT(i).Text) & "," ''11.21
                Sstr = Sstr & Trim(y_hiruT(i).Text) & "," & Trim(y_yuuT(i).Text) & "," & Trim(y_neruT(i).Text) & ","
                Sout_data = Sout_data & Sstr & Trim(y_kikimeT(i).Text) & ",," & vbCrLf
                Isuu = Isuu + 1
            ElseIf InStr(Sdata, "起", CompareMethod.Binary) > 0 And Trim(y_okiT(i).Text) <> "" Then
                Sstr = "DR," & Trim(y_drugT(i).Text) & "," & Trim(y_okiT(i).Text) & ",,,,,"
                Sout_data = Sout_data & Sstr & Trim(y_kikimeT(i).Text) & ",," & vbCrLf
                Isuu = Isuu + 1
            ElseIf InStr(Sdata, "朝", CompareMethod.Binary) > 0 And Trim(y_asaT(i).Text) <> "" Then
                Sstr = "DR," & Trim(y_drugT(i).Text) & ",," & Trim(y_asaT(i).Text) & ",,,,"
                Sout_data = Sout_data & Sstr & Trim(y_kikimeT(i).Text) & ",," & vbCrLf
                Isuu = Isuu + 1
            ElseIf InStr(Sdata, "昼", CompareMethod.Binary) > 0 And Trim(y_hiruT(i).Text) <> "" Then
                Sstr = "DR," & Trim(y_drugT(i).Text) & ",,," & Trim(y_hiruT(i).Text) & ",,,"
                Sout_data = Sout_data & Sstr & Trim(y_kikimeT(i).Text) & ",," & vbCrLf
                Isuu = Isuu + 1
            ElseIf InStr(Sdata, "夕", CompareMethod.Binary) > 0 And Trim(y_yuuT(i).Text) <> "" Then
                Sstr = "DR," & Trim(y_drugT(i).Text) & ",,,," & Trim(y_yuuT(i).Text) & ",,"
                Sout_data = Sout_data & Sstr & Trim(y_kikimeT(i).Text) & ",," & vbCrLf
                Isuu = Isuu + 1
            ElseIf InStr(Sdata, "寝", CompareMethod.Binary) > 0 And Trim(y_neruT(i).Text) <> "" Then
                Sstr = "DR," & Trim(y_drugT(i).Text) & ",,,,," & Trim(y_neruT(i).Text) & ","
                Sout_data = Sout_data & Sstr & Trim(y_kikimeT(i).Text) & ",," & vbCrLf
                Isuu = Isuu + 1
            End If
        Next i
        ' Returns an empty string when no row matched; Isuu then stays 0.
        T_HOU_OUT_MOZI = Sout_data


    End Function
    '**********************************************************************************
    '*  処理内容　:TOMOS出力用TEXTデータを作成
    '*
    '*  返  送　:  なし
    '*  引　数　:  なし
    '**********************************************************************************
    Private Sub T_OUT_MOZI2() '配列から作成
        ' Rebuilds Sout_directory and Sout_mozi over rows 0 to Idrug_array_suu + Iadd_tai_suu of
        ' the current prescription. A row with t_CH checked starts a group, and its size value 1
        ' to 5 picks IniB.Sout_dir(size - 1). Groups with the same directory share one Sout_mozi
        ' entry. Rows with t_CH unchecked keep the previous group's state and add their DR line to
        ' that group's entry.
        Dim i As Integer
        Dim k As Integer
        ' BkakuFlug is set when a group-start row has a size outside 1 to 5; DR lines are then
        ' skipped until the next valid group start.
        Dim BkakuFlug As Boolean
        ' bouform becomes True once the arrays hold at least one entry, which guards the directory
        ' search below against a Nothing array.
        Dim bouform As Boolean
        ' Bempty becomes True at the first valid group start, so DR lines from rows before it are
        ' dropped.
        Dim Bempty As Boolean
        Dim BfindFlug As Boolean
        Dim Iipos As Integer
        ' Inow_idr is the next free index in the two arrays; ISyoriKeiroku_i is the entry the
        ' current group writes to.
        Dim Inow_idr As Integer
        Dim BautoPrint As Boolean
        Dim Sstr As String
        Dim SDR As String
        Dim Ipri_tai As Integer
        Dim Izai_count As Integer
        Dim ISyoriKeiroku_i As Integer


        Sout_directory = Nothing
        Sout_mozi = Nothing
        Iipos = 0
        For i = Iipos To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu
            If t_CH(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                If Val(y_sizeT(i).Text) >= 1 And Val(y_sizeT(i).Text) <= 5 Then
                    Bempty = True : BkakuFlug = False
                    If bouform Then
                        BfindFlug = False ''すでにＴＯＭＯＳに追加されているか？
                        ' Linear search for an entry already bound to the same directory. For
                        ' example, two group starts that both have size 2 append to the single
                        ' entry created for IniB.Sout_dir(1).
                        For k = 0 To UBound(Sout_directory)
                            If Sout_directory(k) = IniB.Sout_dir(Val(y_sizeT(i).Text) - 1) Then
                                BfindFlug = True
                                ISyoriKeiroku_i = k
                                Exit For
                            End If
                        Next k
                    End If
                    If Not bouform Or Not BfindFlug Then
                        ' Grows both arrays together so they stay parallel. The new entry starts
                        ' with a time stamp line (hh is 12-hour) and a TA line holding kihonT0 to
                        ' kihonT2, the converted sex code and the age from InsuB.AcquNenreiInsu.
                        ReDim Preserve Sout_directory(Inow_idr)
                        ReDim Preserve Sout_mozi(Inow_idr)
                        ISyoriKeiroku_i = Inow_idr
                        Sout_directory(ISyoriKeiroku_i) = IniB.Sout_dir(Val(y_sizeT(i).Text) - 1)
                        Sout_mozi(ISyoriKeiroku_i) = Format(Now(), "MM/dd/hh/mm/ss") & vbCrLf
                        Sout_mozi(ISyoriKeiroku_i) = Sout_mozi(ISyoriKeiroku_i) & "TA," & kihonT0.Text & "," & kihonT1.Text & "," & kihonT2.Text & "," _
                         & MG_reseB7.ConvSeibetuMG(False, InsuDataB.Scust_pres_disti(InsuDataB.IpresNoTai)) & "," & Format(InsuB.AcquNenreiInsu(1, Now, InsuDataB.Scust_pres_birth(InsuDataB.IpresNoTai)), "") & "," & vbCrLf
                        bouform = True
                        Inow_idr = Inow_idr + 1
                    End If
                    ' The auto-print state goes into the PR line as the Boolean text True or
                    ' False.
                    If y_autoCH(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                        BautoPrint = True
                    Else
                        BautoPrint = False
                    End If
                    ' For a 包 row with hou_drCH checked, the DR lines come from T_HOU_OUT_MOZI
                    ' over the usage text and follow the PR line directly. Izai_count receives how
                    ' many DR lines were made.
                    If hou_drCH.Checked And Trim(y_zaiT(i).Text) = "包" Then
                        SDR = T_HOU_OUT_MOZI(Trim(y_youhouT(i).Text), Izai_count)
                        '' 単位の変更は違うか
                        Ipri_tai = Val(y_taiT(i).Text)
                        ' FU_DR_TAI's result only picks the colour of the tai box: white when it
                        ' returns True, yellow otherwise. Ipri_tai, not the box text, is what goes
                        ' into the PR line.
                        If FU_DR_TAI(Val(y_sizeT(i).Text), Izai_count, Ipri_tai) Then
                            y_taiT(i).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
                        Else
                            y_taiT(i).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 100)
                        End If

                        ' With NoPrivate set, the tai field is IniB.Itai_flug instead of the row's
                        ' value. The PR fields are: auto flag, size - 1 (0 to 4), tai, zai, the
                        ' usage text passed through Usefle.RightStrS, quantity and unit.
                        If mainB.NoPrivate = False Then ''2017 4
                            Sstr = "PR," & BautoPrint & "," & Format(Val(y_sizeT(i).Text) - 1) & "," & Format(Ipri_tai) & "," & Trim(y_zaiT(i).Text) & ","
                        Else
                            Sstr = "PR," & BautoPrint & "," & Format(Val(y_sizeT(i).Text) - 1) & "," & Format(IniB.Itai_flug) & "," & Trim(y_zaiT(i).Text) & ","
                        End If
                        Sstr = Sstr & Usefle.RightStrS(Trim(y_youhouT(i).Text), ",") & "," & Trim(y_suuT(i).Text) & "," & Trim(y_taniT(i).Text) & ","

                        Sout_mozi(ISyoriKeiroku_i) = Sout_mozi(ISyoriKeiroku_i) & Sstr & vbCrLf & SDR
                    Else
                        ' Same PR layout as the 包 branch, but the tai field is the box text as
                        ' typed. No DR lines are added here; the row's DR line comes from the
                        ' check below.
                        If mainB.NoPrivate = False Then ''2017 4
                            Sstr = "PR," & BautoPrint & "," & Format(Val(y_sizeT(i).Text) - 1) & "," & Trim(y_taiT(i).Text) & "," & Trim(y_zaiT(i).Text) & ","
                        Else
                            Sstr = "PR," & BautoPrint & "," & Format(Val(y_sizeT(i).Text) - 1) & "," & Format(IniB.Itai_flug) & "," & Trim(y_zaiT(i).Text) & ","
                        End If
                        Sstr = Sstr & Usefle.RightStrS(Trim(y_youhouT(i).Text), ",") & "," & Trim(y_suuT(i).Text) & "," & Trim(y_taniT(i).Text) & ","
                        Sout_mozi(ISyoriKeiroku_i) = Sout_mozi(ISyoriKeiroku_i) & Sstr & vbCrLf

                    End If
                Else
                    ' Set only on a group-start row with an invalid size, and it stays set for the
                    ' unchecked rows that follow in that group.
                    BkakuFlug = True
                End If
            End If
            ' The DR line goes to the current group's entry when d_CH is checked, the group is
            ' valid and a valid group has started. 包 rows are skipped when Iadd_tai_suu is
            ' non-zero. The ninth field is Sdrug_pres_Data column 4 for row i.
            If d_CH(i).CheckState = System.Windows.Forms.CheckState.Checked And Not BkakuFlug And _
                 Bempty And (InStr(y_zaiT(i).Text, "包", CompareMethod.Binary) = 0 Or Iadd_tai_suu = 0) Then
                Sstr = "DR," & Trim(y_drugT(i).Text) & "," & Trim(y_okiT(i).Text) & "," & Trim(y_asaT(i).Text) & "," ''11.21
                Sstr = Sstr & Trim(y_hiruT(i).Text) & "," & Trim(y_yuuT(i).Text) & "," & Trim(y_neruT(i).Text) & ","
                Sstr = Sstr & Trim(y_kikimeT(i).Text) & "," & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 4, i) & ","
                Sout_mozi(ISyoriKeiroku_i) = Sout_mozi(ISyoriKeiroku_i) & Sstr & vbCrLf
            End If
        Next i
        ''支払い方法選択によって追加
        Sstr = "CO," & Format(InsuDataB.Lpres_siharai(InsuDataB.IpresNoTai)) & ","
        ' The CO payment line is added once, to the entry used by the last group processed, and
        ' only if any entry exists.
        If Sout_mozi IsNot Nothing Then
            Sout_mozi(ISyoriKeiroku_i) = Sout_mozi(ISyoriKeiroku_i) & Sstr & vbCrLf
        End If


    End Sub
    '**********************************************************************************
    '*  処理内容　:自動印刷設定（設定に応じて設定）
    '*
    '*  返  送　:  なし
    '*  引　数　:　　ByRef I_id As Integer     行番号
    '**********************************************************************************
    Private Sub T_AUTO_PRINT(ByRef I_id As Integer)
        ' Sets row I_id's auto-print box. It ends up Checked only when the dosage form's ini
        ' switch is on (内服 and 包 share IniB.Bnai_auto, 屯服 uses Bton_auto, 外用 uses Bgai_auto) and
        ' IniB.Bsize_auto is on for the row's size. Any other form text leaves bautoFlug False.
        Dim Sstr As String
        Dim bautoFlug As Boolean
        Dim Il As Integer

        Sstr = Trim(y_zaiT(I_id).Text)
        If (Sstr = "内服" Or Sstr = "包") And IniB.Bnai_auto = True Then
            bautoFlug = True
        ElseIf Sstr = "屯服" And IniB.Bton_auto = True Then
            bautoFlug = True
        ElseIf Sstr = "外用" And IniB.Bgai_auto = True Then
            bautoFlug = True
        End If

        ' Clearing first means every failing case, including a size outside 1 to 5 or a
        ' non-numeric one (Val gives 0), leaves the box unchecked. For example, size 3 reads
        ' IniB.Bsize_auto(2).
        y_autoCH(I_id).CheckState = System.Windows.Forms.CheckState.Unchecked
        If Val(y_sizeT(I_id).Text) > 0 And Val(y_sizeT(I_id).Text) < 6 Then
            Il = Val(y_sizeT(I_id).Text) - 1
            If IniB.Bsize_auto(Il) And bautoFlug Then
                y_autoCH(I_id).CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End If

    End Sub

    '**********************************************************************************
    '*  処理内容　:重複判定
    '*
    '*  返  送　:  なし
    '*  引　数　:  なし
    '**********************************************************************************
    Private Sub T_DATA_CHECK()
        ' Checks d_CH on every prescription row and checks t_CH only on rows that start a new
        ' group. A row continues the previous group only when its Spres_zai field 6, its usage
        ' text in mainF.FormInstance.j_youhouT and its Spres_zai field 5 all match the previous
        ' row. The Spres_zai index is the row's Spres_drug column 0 value read through Val.
        Dim i As Integer
        Dim BcheckFlug As Boolean
        Dim Ilastyouhou As String 'すぐ前の薬種
        Dim Ilastzai As String 'すぐ前の薬剤
        Dim ldata As String 'すぐ前の薬剤

        Ilastyouhou = ""
        Ilastzai = ""
        ldata = ""
        ' Rows added beyond Idrug_array_suu are left untouched here.
        For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai)

            ' A change in the field-6 value always starts a group; the usage and field-5 values
            ' are kept for comparison with the next row.
            If ldata <> InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 6, Val(InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i))) Then
                BcheckFlug = True
                Ilastyouhou = mainF.FormInstance.j_youhouT(i).Text
                Ilastzai = InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, Val(InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i)))
            Else
                ' When field 6 is unchanged, a differing usage or field-5 value still starts a new
                ' group. For example, rows sharing field 6 and field 5 with usages X, X, Y give
                ' t_CH checked, unchecked, checked.
                If mainF.FormInstance.j_youhouT(i).Text = Ilastyouhou And InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, Val(InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i))) = Ilastzai Then
                    BcheckFlug = False
                Else
                    BcheckFlug = True
                End If
                Ilastyouhou = mainF.FormInstance.j_youhouT(i).Text
                Ilastzai = InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, Val(InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i)))
            End If
            ' ldata is updated after the comparison, so the next row compares against this one.
            ldata = InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 6, Val(InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i)))
            If BcheckFlug Then
                t_CH(i).CheckState = System.Windows.Forms.CheckState.Checked
            Else
                t_CH(i).CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            d_CH(i).CheckState = System.Windows.Forms.CheckState.Checked

        Next i

    End Sub
    '********************************************************************************
    'Name           :TAI_ControleClear()
    'Content        :Control Clear
    'Argument       :
    'Return         :
    '********************************************************************************
    Private Sub TAI_ControleClear()
        ' Removes the row controls from the form, drops the control arrays, and resets the row-0
        ' template controls to blank with their slot background tints. Removal walks from
        ' UBound(printRB) down to 0, so each other array must have at least as many elements as
        ' printRB.
        Dim i As Integer
        ' The form height becomes y_sizeT0's top plus two of its heights; for example, top 100 and
        ' height 20 give 140.
        Me.Height = y_sizeT0.Top + (y_sizeT0.Height * 2)
        If printRB IsNot Nothing Then
            For i = UBound(printRB) To 0 Step -1

                Me.Controls.Remove(printRB(i))
                Me.Controls.Remove(y_autoCH(i))
                Me.Controls.Remove(y_sizeT(i))
                Me.Controls.Remove(y_taiT(i))
                Me.Controls.Remove(y_zaiT(i))
                Me.Controls.Remove(y_youhouT(i))
                Me.Controls.Remove(y_suuT(i))
                Me.Controls.Remove(y_taniT(i))
                ' The label-related controls exist only when BlabelFlug is set, so they are
                ' removed and released only then.
                If BlabelFlug Then
                    Me.Controls.Remove(l_youyouCH(i))
                    Me.Controls.Remove(memoriCO(i))
                    Me.Controls.Remove(senCO(i))
                    Me.Controls.Remove(l_bunhouCH(i))
                End If
                Me.Controls.Remove(t_CH(i))
                Me.Controls.Remove(d_CH(i))
                Me.Controls.Remove(y_noL(i))
                Me.Controls.Remove(y_drugT(i))
                Me.Controls.Remove(y_kikimeT(i))
                Me.Controls.Remove(y_okiT(i))
                Me.Controls.Remove(y_asaT(i))
                Me.Controls.Remove(y_hiruT(i))
                Me.Controls.Remove(y_yuuT(i))
                Me.Controls.Remove(y_neruT(i))
                Me.Controls.Remove(y_titleT(i))


            Next
        End If
        If BlabelFlug Then
            l_youyouCH = Nothing
            memoriCO = Nothing
            senCO = Nothing
            l_bunhouCH = Nothing
        End If

        ' Setting printRB to Nothing makes the check above skip removal on the next call.
        printRB = Nothing
        y_autoCH = Nothing
        y_sizeT = Nothing
        y_taiT = Nothing
        y_zaiT = Nothing
        y_youhouT = Nothing
        y_suuT = Nothing
        y_taniT = Nothing
        t_CH = Nothing
        d_CH = Nothing
        y_noL = Nothing
        y_drugT = Nothing
        y_kikimeT = Nothing
        y_okiT = Nothing
        y_asaT = Nothing
        y_hiruT = Nothing
        y_yuuT = Nothing
        y_neruT = Nothing
        y_titleT = Nothing
        ' The template row stays on the form; only its values and slot colours are reset.
        printRB0.Checked = False
        y_autoCH0.Checked = False
        y_sizeT0.Text = ""
        y_zaiT0.Tag = ""
        y_zaiT0.Text = ""
        y_youhouT0.Text = ""
        y_suuT0.Text = ""
        y_taniT0.Text = ""
        If BlabelFlug Then
            l_youyouCH0.Checked = False
            l_bunhouCH0.Checked = False
        End If
        t_CH0.Checked = False
        d_CH0.Checked = False
        y_noL0.Text = ""
        y_drugT0.Text = ""
        y_kikimeT0.Text = ""
        y_okiT0.Text = ""
        y_okiT0.BackColor = System.Drawing.Color.FromArgb(255, 230, 255, 255)
        y_asaT0.Text = ""
        y_asaT0.BackColor = System.Drawing.Color.FromArgb(255, 230, 255, 230)
        y_hiruT0.Text = ""
        y_hiruT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 230)
        y_yuuT0.Text = ""
        y_yuuT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 245, 230)
        y_neruT0.Text = ""
        y_neruT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 230, 230)
        y_titleT0.Text = ""

    End Sub

End Class
