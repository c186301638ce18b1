Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows tab Icust_No: working row 1 of Scust_data goes into the boxes (yakuT 0-10 = fields
    ''' 0-10, yakuCO 0-8 = 11-19 and 9-10 = 35-36, sidouT = 20-24, title 29, contents 30, head 33,
    ''' changes 34, record time 32, writer 25). The print and preview read the boxes.
    ''' </summary>
    Private Sub DATA_HYOUZI()
        Dim i As Integer
        For i = 0 To 10
            yakuT(i).Text = Scust_data(1, Icust_No, i)
        Next i
        For i = 0 To 10
            If i < 9 Then
                yakuCO(i).Text = Scust_data(1, Icust_No, i + 11)
            Else
                yakuCO(i).Text = Scust_data(1, Icust_No, i + 26)
            End If
        Next i
        For i = 0 To 4
            sidouT(i).Text = Scust_data(1, Icust_No, i + 20)
        Next i
        SidouTitleT.Text = Scust_data(1, Icust_No, 29)
        SidouContentsT.Text = Scust_data(1, Icust_No, 30)
        headCO.Text = Scust_data(1, Icust_No, 33)
        changeL.Text = Scust_data(1, Icust_No, 34)
        record_dateL.Text = Scust_data(1, Icust_No, 32)
        writerL.Text = Scust_data(1, Icust_No, 25)
        ' A redraw that a caller asked for (Bpaint) is queued, but not for the entries of slot 10:
        ' the preview and print of those call this routine while they paint, and the DoEvents of
        ' PrintTextYmmPic would run the queued paint inside the current one, again and again.
        If Bpaint AndAlso Icust_No <> 10 Then paperP.Invalidate()
    End Sub

    ''' <summary>
    ''' Fills one dosage row per group in Szai_data (0 group key, 1 DHD ID, 2 prescription date,
    ''' 3 days, 4 form, 5 usage, 6 times a day) and one row per drug in Sdrug_data (0 group key,
    ''' 1 name, 2 amount, 3 unit field, 4 prescribed code). Iflug 1 takes the current prescription;
    ''' 2 and 3 read stored prescription Sid (its part before "_").
    ''' </summary>
    Private Sub DRUG_YOMIKOMI(ByRef yr_dyCON As OleDbConnection, ByRef dr_dyCON As OleDbConnection, ByRef Szai_data(,) As String, ByRef Sdrug_data(,) As String, ByVal Sid As String, ByVal Iflug As Integer)
        Dim i As Integer
        Dim I_A_id As Integer
        If Iflug = 1 Then
            ReDim Szai_data(Izai_array_suu(IpresNo), 6)
            ReDim Sdrug_data(Idrug_array_suu(IpresNo), 4)
            For i = 0 To Izai_array_suu(IpresNo)
                Szai_data(i, 0) = Spres_zai(IpresNo, 0, i)
                Szai_data(i, 1) = Spres_zai(IpresNo, 2, i)
                Szai_data(i, 2) = Spres_zai(IpresNo, 3, i)
                Szai_data(i, 3) = Format(Val(Spres_zai(IpresNo, 5, i)), "#######")
                Szai_data(i, 4) = Spres_zai(IpresNo, 6, i)
                Szai_data(i, 5) = Spres_zai(IpresNo, 7, i)
                Szai_data(i, 6) = Spres_zai(IpresNo, 8, i)
            Next i
            For i = 0 To Idrug_array_suu(IpresNo)
                Sdrug_data(i, 0) = Spres_drug(IpresNo, 0, i)
                Sdrug_data(i, 1) = ConvDrugInsu(dr_dyCON, Spres_drug(IpresNo, 1, i), 1, False)
                Sdrug_data(i, 2) = Spres_drug(IpresNo, 2, i)
                Sdrug_data(i, 3) = Spres_drug(IpresNo, 3, i)
                Sdrug_data(i, 4) = Spres_drug(IpresNo, 12, i)
            Next i
        Else
            DBin_outB.DataSyohouInOut(yr_dyCON, Usefle.LeftStrS(Sid, "_"), I_A_id, False)
            ReDim Szai_data(DBin_outB.Izai_s_suu - 1, 6)
            ReDim Sdrug_data(DBin_outB.Idrug_s_suu - 1, 4)
            For i = 0 To DBin_outB.Izai_s_suu - 1
                Szai_data(i, 0) = DBin_outB.Ss_zai(0, i)
                Szai_data(i, 1) = DBin_outB.Ss_zai(2, i)
                Szai_data(i, 2) = DBin_outB.Ss_zai(3, i)
                Szai_data(i, 3) = DBin_outB.Ss_zai(5, i)
                Szai_data(i, 4) = DBin_outB.Ss_zai(6, i)
                Szai_data(i, 5) = DBin_outB.Ss_zai(7, i)
                Szai_data(i, 6) = DBin_outB.Ss_zai(8, i)
            Next i
            For i = 0 To DBin_outB.Idrug_s_suu - 1
                Sdrug_data(i, 0) = DBin_outB.Ss_drug(0, i)
                Sdrug_data(i, 1) = ConvDrugInsu(dr_dyCON, DBin_outB.Ss_drug(1, i), 1, False)
                Sdrug_data(i, 2) = DBin_outB.Ss_drug(2, i) & ConvDrugInsu(dr_dyCON, DBin_outB.Ss_drug(1, i), 4, False)
                Sdrug_data(i, 3) = DBin_outB.Ss_drug(3, i)
                Sdrug_data(i, 4) = DBin_outB.Ss_drug(12, i)
            Next i
            DBin_outB.ClearSyohouInOut()
        End If
    End Sub
End Class
