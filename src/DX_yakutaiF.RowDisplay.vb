Option Strict Off
Option Explicit On
Partial Friend Class DX_yakutaiF
    Inherits System.Windows.Forms.Form

    '**********************************************************************************
    '*  処理内容　:薬情報表示（処方の薬を１行ずつ、続いて一包化・服用時別の追加行）
    '*
    '*  返  送　:  なし
    '*  引　数　:  なし
    '**********************************************************************************
    Private Sub T_DATA_HYOUZI()
        ' Drug rows copy mainF's 薬情 rows one for one, so T_DATA_CHECK and DX_touyohyouF can read
        ' the same index on both forms. A row whose T box is ticked starts a bag; the rows up to the
        ' next ticked one print in that bag, so only the first keeps its print controls visible.
        Dim i, j, k, Iend, Ivol As Integer
        Dim Szai, Ssize As String
        Dim Frm As mainF = mainF.FormInstance

        kihonT0.Text = InsuB.AcquNameInsu(Scust_pres_name(IpresNoTai))
        kihonT1.Text = Scons_pres_date(IpresNoTai)
        kihonT2.Text = IniB.S_yakuzai
        kihonT3.Text = Shosp_pres_name(IpresNoTai)

        For i = 0 To Idrug_array_suu(IpresNoTai)
            Szai = Spres_zai(IpresNoTai, 6, Val(Spres_drug(IpresNoTai, 0, i)))
            y_noL(i).Text = Format(i + 1)
            y_zaiT(i).Text = Szai
            y_youhouT(i).Text = Frm.j_youhouT(i).Text
            y_youhouT(i).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
            y_suuT(i).Text = Frm.j_suuT(i).Text
            ' Days for the internal kinds, doses for 屯服, the bare number otherwise.
            If Szai = "内服" Or Szai = "一包" Or Szai = "内服_1" Or Szai = "湯" Or Szai = "内滴" Or Szai = "浸煎" Then
                y_taniT(i).Text = "日分"
            ElseIf Szai = "屯服" Then
                y_taniT(i).Text = "回分"
            Else
                y_taniT(i).Text = ""
            End If
            y_drugT(i).Text = Frm.j_drugT(i).Text
            y_kikimeT(i).Text = Frm.j_kikimeT(i).Text
            y_okiT(i).Text = Frm.j_okiT(i).Text
            y_asaT(i).Text = Frm.j_asaT(i).Text
            y_hiruT(i).Text = Frm.j_hiruT(i).Text
            y_yuuT(i).Text = Frm.j_yuuT(i).Text
            y_neruT(i).Text = Frm.j_neruT(i).Text
            ' A tapering course (漸減, tag "z_n") goes in one bag: each row shows its start date in
            ' brackets, the green usage box makes the print sum the days of the run.
            If Strings.Left(Frm.j_kaisibiT(i).Tag & "", 2) = "z_" Then
                y_youhouT(i).Text = Frm.j_youhouT(i).Text & "(" & Frm.j_kaisibiT(i).Text & ")"
                y_youhouT(i).BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200)
                If i > 0 AndAlso Strings.Left(Frm.j_kaisibiT(i - 1).Tag & "", 2) = "z_" AndAlso y_zaiT(i - 1).Text = Szai Then
                    t_CH(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End If
        Next i

        ' Bag size from the volume of the run, title style from its row count.
        i = 0
        Do While i <= Idrug_array_suu(IpresNoTai)
            Iend = i
            Do While Iend < Idrug_array_suu(IpresNoTai) AndAlso t_CH(Iend + 1).CheckState = System.Windows.Forms.CheckState.Unchecked
                Iend = Iend + 1
            Loop
            Ivol = 0
            For j = i To Iend
                Ivol = Ivol + FU_YOUSEKI(Sdrug_pres_Data(IpresNoTai, 3, j), CInt(Val(Spres_drug(IpresNoTai, 2, j)) * Val(y_suuT(j).Text)))
            Next j
            Ssize = FU_SIZE(Ivol)
            For j = i To Iend
                y_sizeT(j).Text = Ssize
                T_TAI_HYOUZI(j, Iend - i + 1)
                YOUHOU_VISIBLE(j, t_CH(j).CheckState = System.Windows.Forms.CheckState.Checked)
            Next j
            i = Iend + 1
        Loop

        ' Added rows: Iadd_youhou(0) time slot (10 = the whole houCO usage), (1) 食前/食後 kind,
        ' (2) days, (3) drugs in it, and for 服用時別 (4) the number of tablets.
        For k = 0 To Iadd_tai_suu - 1
            i = Idrug_array_suu(IpresNoTai) + 1 + k
            y_noL(i).Text = Format(i + 1)
            If Iadd_youhou(0, k) = 10 Then
                y_youhouT(i).Text = houCO.Text
            Else
                y_youhouT(i).Text = DX_BasB.AsaHiruBan(Iadd_youhou(0, k)) & DX_BasB.ZenGo(Iadd_youhou(1, k))
            End If
            If IthisPoint > 0 Then
                y_zaiT(i).Text = "内服"
                y_sizeT(i).Text = FU_SIZE(FU_YOUSEKI("錠", Iadd_youhou(4, k)))
            Else
                y_zaiT(i).Text = "包"
                y_sizeT(i).Text = hou_sizeCO.Text
            End If
            y_suuT(i).Text = Format(Iadd_youhou(2, k))
            y_taniT(i).Text = "日分"
            t_CH(i).CheckState = System.Windows.Forms.CheckState.Checked
            d_CH(i).CheckState = System.Windows.Forms.CheckState.Unchecked
            T_TAI_HYOUZI(i, Iadd_youhou(3, k))
            YOUHOU_VISIBLE(i, True)
        Next k

    End Sub

    ''' <summary>
    ''' Writes the title style FU_DR_TAI gives for Irow_suu rows in the row's bag size, and tints
    ''' the box when that many rows do not fit.
    ''' </summary>
    Private Sub T_TAI_HYOUZI(ByVal Iindex As Integer, ByVal Irow_suu As Integer)
        Dim Itai As Integer
        If FU_DR_TAI(Val(y_sizeT(Iindex).Text), Irow_suu, Itai) Then
            y_taiT(Iindex).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
        Else
            y_taiT(Iindex).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 100)
        End If
        y_taiT(Iindex).Text = Format(Itai)
    End Sub

End Class
