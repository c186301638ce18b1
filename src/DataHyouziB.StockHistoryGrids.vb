Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module DataHyouziB

    ' Drugs of one visit, one row per drug, grouped by their cons_regis row.
    Private Const SdrugVisitSQL As String = "SELECT cons_regis.CR_ID,CR_duringday,DO_name,CR_kata,CR_nomikata,CR_kaisuu,D_ID,DR_kosuu" & _
            " FROM doctors INNER JOIN (DHDs INNER JOIN (cons_regis" & _
            " INNER JOIN drug_regis ON drug_regis.CR_ID=cons_regis.CR_ID) ON cons_regis.CR_dhdID=DHDs.DHD_ID) ON DHDs.DO_kID=doctors.DO_doctID" & _
            " WHERE CO_ID=? ORDER BY cons_regis.CR_ID,drug_regis.DR_ID"

    ''' <summary>
    ''' Clears ObjDGV and gives it read-only, unsortable columns with these headers.
    ''' </summary>
    Private Sub GridColumnsDaHy(ByRef ObjDGV As DataGridView, ByVal Shead() As String)
        ' Setting ColumnCount to 0 removes every column and row, so any earlier layout and data
        ' are gone before the new headers are applied.
        Dim i As Integer
        With ObjDGV
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 0
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .RowHeadersVisible = False
            .ColumnCount = Shead.Length
            For i = 0 To Shead.Length - 1
                .Columns(i).HeaderText = Shead(i)
                .Columns(i).ReadOnly = True
                ' Sorting is blocked so row order stays fixed; GridShowReki2DaHy and
                ' GridShowStockRekiDaHy index Srow_ID by grid row, and a header click that
                ' reordered rows would break that mapping.
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub

    '***************************************************************************
    '     予定来局日の使用医薬品と在庫
    '     Socd: 0 D_ID, 1 薬品名, 2 カナ, 3 単位 / Sodays: 0 薬価, 1 使用予定量
    '***************************************************************************
    Public Sub GridShowStockTodayDaHy(ByRef st_gstCON As OleDbConnection, ByRef ObjDGV As DataGridView, ByRef Socd(,) As String, ByRef Sodays(,) As Single)
        Dim i As Integer
        ' One row is added per index of the second dimension of Socd, and Sodays must cover the
        ' same indexes, because both arrays are read with the same i.
        GridColumnsDaHy(ObjDGV, New String() {"医薬品名", "単位", "使用予定量", "在庫数", "薬価"})
        For i = 0 To UBound(Socd, 2)
            ' The planned amount shows up to two decimals (2.5 gives "2.5"), while the price
            ' always shows two (12.3 gives "12.30"); the stock column comes from one AcquStockInsu
            ' call per row with the D_ID in Socd(0, i).
            ObjDGV.Rows.Add(Socd(1, i), Socd(3, i), Format(Sodays(1, i), "#####0.##"), AcquStockInsu(st_gstCON, Socd(0, i), 1, False), Format(Sodays(0, i), "#####0.00"))
        Next
    End Sub

    '***************************************************************************
    '     調剤履歴の医薬品と在庫（yr_gsrCMD が来局 CO_ID,CO_consdate,HO_telID を選ぶ）
    '***************************************************************************
    Public Function GridShowStockRekiDaHy(ByRef yr_gsrCON As OleDbConnection, ByRef yr_gsrCMD As OleDbCommand, ByRef dr_gsrCON As OleDbConnection, ByRef st_gsrCON As OleDbConnection, ByRef ObjDGV As DataGridView, ByVal Ihyouzi_suu As Integer) As Boolean
        Dim Rrow, RCount_Max As Integer
        Dim Ssuu As Single
        Dim Skata As String
        Dim yr_gsrRDR, dr_gsrRDR As OleDbDataReader
        Dim dr_gsrCMD As New OleDbCommand

        ' The result stays False if anything throws, because the Catch swallows the exception;
        ' rows added before the failure stay in the grid.
        GridShowStockRekiDaHy = False
        Try
            GridColumnsDaHy(ObjDGV, New String() {"調剤日", "医薬品名", "数量", "在庫数"})
            ' The per-visit drug query runs on the visit connection, while drug names and units
            ' come through dr_gsrCON and stock through st_gsrCON.
            dr_gsrCMD.Connection = yr_gsrCON
            dr_gsrCMD.CommandText = SdrugVisitSQL
            yr_gsrRDR = yr_gsrCMD.ExecuteReader
            While yr_gsrRDR.Read
                RCount_Max = RCount_Max + 1
                ' Ihyouzi_suu limits visits, not rows: with 3, the fourth Read raises the count to
                ' 4 and exits, so three visits appear, and 0 or less shows none.
                If RCount_Max > Ihyouzi_suu Then Exit While
                ' OleDb binds the ? placeholder by position, so clearing first leaves exactly one
                ' value, the current visit's CO_ID.
                dr_gsrCMD.Parameters.Clear()
                dr_gsrCMD.Parameters.AddWithValue("@CO_ID", StrCheck(yr_gsrRDR("CO_ID")))
                dr_gsrRDR = dr_gsrCMD.ExecuteReader
                While dr_gsrRDR.Read
                    ' Day-based kinds use days × daily amount, the others the amount itself.
                    Skata = StrCheck(dr_gsrRDR("CR_kata"))
                    ' For example, CR_duringday 14 and DR_kosuu 2 give 28 for 内服, but only 2 for a
                    ' kind outside this list.
                    If Skata = "内服" Or Skata = "一包" Or Skata = "屯服" Or Skata = "浸煎" Or Skata = "湯" Or Skata = "内服_1" Then
                        Ssuu = ValCheck(dr_gsrRDR("CR_duringday")) * ValCheck(dr_gsrRDR("DR_kosuu"))
                    Else
                        Ssuu = ValCheck(dr_gsrRDR("DR_kosuu"))
                    End If
                    ' The quantity cell is the formatted number followed directly by the text
                    ' ConvDrugInsu returns for selector 4, with no separator.
                    Rrow = ObjDGV.Rows.Add(StrCheck(yr_gsrRDR("CO_consdate")), ConvDrugInsu(dr_gsrCON, StrCheck(dr_gsrRDR("D_ID")), 1, False), _
                                           Format(Ssuu, "#####0.##") & ConvDrugInsu(dr_gsrCON, StrCheck(dr_gsrRDR("D_ID")), 4, False), AcquStockInsu(st_gsrCON, StrCheck(dr_gsrRDR("D_ID")), 1, False))
                    ' Resizing to the new row index keeps Srow_ID the same length as the grid, so
                    ' Srow_ID(r) gives the CO_ID of grid row r.
                    ReDim Preserve Srow_ID(Rrow)
                    Srow_ID(Rrow) = StrCheck(yr_gsrRDR("CO_ID"))
                End While
                dr_gsrRDR.Close()
            End While
            yr_gsrRDR.Close()
            GridShowStockRekiDaHy = True
        Catch ex As Exception
        Finally
            ' Only the command created here is disposed; the commands and connections passed in
            ' stay with the caller.
            dr_gsrCMD.Dispose()
        End Try
    End Function

    '***************************************************************************
    '     調剤履歴（患者情報タブ・処方箋様ウインドウ）
    '     来局行: 医療機関,医師,点数,調剤日 / 薬品行: 薬品名,量,回数,単位 / 剤行: 用法,日数,剤型,""
    '     Iprop 10 (TaTo) は3列: 来局行 CO_ID,"",調剤日 / 薬品行 薬品名,量,回数 / 剤行 用法,日数,剤型
    '***************************************************************************
    Public Sub GridShowReki2DaHy(ByRef yr_gsr2CON As OleDbConnection, ByRef yr_gsr2CMD As OleDbCommand, ByRef dr_gsr2CON As OleDbConnection, ByRef ObjDGV As DataGridView, ByVal Ihyouzi_suu As Integer, ByVal Iprop As Integer)
        ' Rvisit holds the current visit's header row, Scr_id the current cons_regis group, and
        ' Sgroup that group's usage row, which is held back until the group's drugs are added.
        Dim Rrow, Rvisit, RCount_Max, i As Integer
        Dim Scr_id As String
        Dim Sgroup() As String = Nothing
        Dim yr_gsr2RDR, ho_gsr2RDR, dr_gsr2RDR As OleDbDataReader
        Dim ho_gsr2CMD As New OleDbCommand
        Dim dr_gsr2CMD As New OleDbCommand
        ' Iprop 10 selects the three-column layout; any other value selects the four-column one.
        Dim Bfour As Boolean = (Iprop <> 10)

        Try
            ' Srow_ID is emptied first so it holds only this call's rows; an empty history leaves
            ' it Nothing.
            Erase Srow_ID
            If Bfour Then
                GridColumnsDaHy(ObjDGV, New String() {"医療機関・薬品・用法", "医師・量・日数", "点数・回数・剤型", "調剤日・単位"})
            Else
                GridColumnsDaHy(ObjDGV, New String() {"処方箋ID・薬品・用法", "量・日数", "調剤日・回数・剤型"})
            End If
            ho_gsr2CMD.Connection = yr_gsr2CON
            ho_gsr2CMD.CommandText = "SELECT HO_medical FROM hospitals WHERE HO_telID=?"
            dr_gsr2CMD.Connection = yr_gsr2CON
            dr_gsr2CMD.CommandText = SdrugVisitSQL
            yr_gsr2RDR = yr_gsr2CMD.ExecuteReader
            While yr_gsr2RDR.Read
                RCount_Max = RCount_Max + 1
                If RCount_Max > Ihyouzi_suu Then Exit While
                If Bfour Then
                    ho_gsr2CMD.Parameters.Clear()
                    ho_gsr2CMD.Parameters.AddWithValue("@HO_telID", StrCheck(yr_gsr2RDR("HO_telID")))
                    ho_gsr2RDR = ho_gsr2CMD.ExecuteReader
                    ' If no hospital matches HO_telID, the first cell is blank; the doctor cell is
                    ' filled later from the drug rows, and the points round to whole numbers
                    ' (123.6 gives "124").
                    Rvisit = ObjDGV.Rows.Add(If(ho_gsr2RDR.Read, StrCheck(ho_gsr2RDR("HO_medical")), ""), "", Format(ValCheck(yr_gsr2RDR("CO_point")), "0"), StrCheck(yr_gsr2RDR("CO_consdate")))
                    ho_gsr2RDR.Close()
                Else
                    Rvisit = ObjDGV.Rows.Add(StrCheck(yr_gsr2RDR("CO_ID")), "", StrCheck(yr_gsr2RDR("CO_consdate")))
                End If
                ' Visit header rows are tinted green to set them apart from drug and usage rows.
                For i = 0 To ObjDGV.ColumnCount - 1
                    ObjDGV.Item(i, Rvisit).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
                Next
                dr_gsr2CMD.Parameters.Clear()
                dr_gsr2CMD.Parameters.AddWithValue("@CO_ID", StrCheck(yr_gsr2RDR("CO_ID")))
                dr_gsr2RDR = dr_gsr2CMD.ExecuteReader
                ' Resetting Scr_id makes the first drug row of every visit start a new group.
                Scr_id = ""
                While dr_gsr2RDR.Read
                    ' A new cons_regis row closes the previous group with its usage row.
                    If Scr_id <> StrCheck(dr_gsr2RDR("CR_ID")) Then
                        If Sgroup IsNot Nothing Then ObjDGV.Rows.Add(Sgroup)
                        Scr_id = StrCheck(dr_gsr2RDR("CR_ID"))
                        If Bfour Then
                            ' This runs once per group, so the visit row ends up showing the
                            ' doctor of its last cons_regis group.
                            ObjDGV.Item(1, Rvisit).Value = AcquNameInsu(StrCheck(dr_gsr2RDR("DO_name")))
                            Sgroup = New String() {StrCheck(dr_gsr2RDR("CR_nomikata")), Format(ValCheck(dr_gsr2RDR("CR_duringday")), "0"), StrCheck(dr_gsr2RDR("CR_kata")), ""}
                        Else
                            Sgroup = New String() {StrCheck(dr_gsr2RDR("CR_nomikata")), Format(ValCheck(dr_gsr2RDR("CR_duringday")), "0"), StrCheck(dr_gsr2RDR("CR_kata"))}
                        End If
                    End If
                    If Bfour Then
                        ' The amount keeps up to four decimals, for example 0.125 gives "0.125".
                        ObjDGV.Rows.Add(ConvDrugInsu(dr_gsr2CON, StrCheck(dr_gsr2RDR("D_ID")), 1, False), Format(ValCheck(dr_gsr2RDR("DR_kosuu")), "#####0.####"), Format(ValCheck(dr_gsr2RDR("CR_kaisuu")), "0"), ConvDrugInsu(dr_gsr2CON, StrCheck(dr_gsr2RDR("D_ID")), 4, False))
                    Else
                        ObjDGV.Rows.Add(ConvDrugInsu(dr_gsr2CON, StrCheck(dr_gsr2RDR("D_ID")), 1, False), Format(ValCheck(dr_gsr2RDR("DR_kosuu")), "#####0.####"), Format(ValCheck(dr_gsr2RDR("CR_kaisuu")), "0"))
                    End If
                End While
                dr_gsr2RDR.Close()
                ' For a visit with group A of two drugs and group B of one, the rows are visit,
                ' A1, A2, A usage, B1, B usage; this line adds the final usage row.
                If Sgroup IsNot Nothing Then ObjDGV.Rows.Add(Sgroup)
                ' Without this reset, the next visit's first group change would add the previous
                ' visit's usage row again.
                Sgroup = Nothing
                ' Every row of the visit maps back to its CO_ID.
                ReDim Preserve Srow_ID(ObjDGV.RowCount - 1)
                ' Every row from the visit header down, including drug and usage rows, maps back
                ' to the same visit.
                For i = Rvisit To ObjDGV.RowCount - 1
                    Srow_ID(i) = StrCheck(yr_gsr2RDR("CO_ID"))
                Next
            End While
            yr_gsr2RDR.Close()
        Catch ex As Exception
        Finally
            ' Only the two lookup commands created here are disposed; the caller's command and
            ' connections stay open.
            ho_gsr2CMD.Dispose()
            dr_gsr2CMD.Dispose()
        End Try
    End Sub

    Public Sub GridShowRekiTaToDaHy(ByRef yr_gsrtCON As OleDbConnection, ByRef yr_gsrtCMD As OleDbCommand, ByRef dr_gsrtCON As OleDbConnection, ByRef ObjDGV As DataGridView, ByVal Ihyouzi_suu As Integer, ByVal Iprop As Integer)
        ' All arguments pass through unchanged, so the three-column TaTo layout still depends on
        ' the caller passing Iprop 10.
        GridShowReki2DaHy(yr_gsrtCON, yr_gsrtCMD, dr_gsrtCON, ObjDGV, Ihyouzi_suu, Iprop)
    End Sub

End Module
