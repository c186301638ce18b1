' Prints a medicine bag for the row selected by Iprint_ID, either through a scaled preview dialog
' or straight to the printer. TaiHandlerPrint sets the paper source, size and orientation on the
' shared PrinDocu from per-size tables, indexed by the row's size number. It attaches
' TaiSparePrint to PrintPage only for the length of the preview or print. TaiSparePrint opens
' three database connections and picks a layout routine by the row's dosage-form text, passing it
' that size's offsets and scale. TaiArrange maps a line count to shrink factors and a line
' spacing, capping the count.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.OleDb
Partial Friend Class DX_yakutaiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods declared with Handles elsewhere in the class receive these controls'
    ''' events.
    ''' </summary>
    Public WithEvents labelB As System.Windows.Forms.Button
    Public WithEvents youhouL0 As System.Windows.Forms.Label
    Public WithEvents bunhouL0 As System.Windows.Forms.Label
    Public WithEvents l_youyouCH0 As System.Windows.Forms.CheckBox
    Public WithEvents l_bunhouCH0 As System.Windows.Forms.CheckBox
    Public WithEvents youhouL1 As System.Windows.Forms.Label
    Public WithEvents youhouL2 As System.Windows.Forms.Label
    Public WithEvents memoriCO0 As System.Windows.Forms.ComboBox
    Public WithEvents senCO0 As System.Windows.Forms.ComboBox
    Public WithEvents labelL As System.Windows.Forms.Label
    Public WithEvents print_allB As System.Windows.Forms.Button
    Public WithEvents yakutaiL13 As System.Windows.Forms.Label
    Public WithEvents y_titleT0 As System.Windows.Forms.TextBox
    Public WithEvents yakutaiL21 As System.Windows.Forms.Label
    Public WithEvents this_pointB As System.Windows.Forms.Button
    Public WithEvents kihonT3 As System.Windows.Forms.TextBox
    Public WithEvents yakutaiL22 As System.Windows.Forms.Label

#Region "薬袋の印刷" '
    '*****************************************************************
    ' 機能：指定したプリンターで印刷を行う
    '
    ' 引数：P_obj　印刷オブジェクト
    ' 　　：Bpreview プレビューか印刷か
    '
    ' 戻値：
    '
    '*****************************************************************

    Private Sub TaiHandlerPrint(ByRef P_obj As PrintDocument, ByVal Bpreview As Boolean)


        ' Any exception from page setup, the dialog or printing is shown as a message box with its
        ' text instead of reaching the caller.
        Try

            If TypeOf (P_obj) Is PrintDocument Then
                If Bpreview Then
                    Dim P_dlg As New PrintPreviewDialog
                    '***************2012/01/06********
                    If Igrade > 3 Then
                        ' The size tables are zero-based while the size text box holds a one-based
                        ' number, hence the -1; for example a size of "2" reads entry 1.
                        ' Non-numeric text makes CShort throw, which the outer Catch reports.
                        Call SetPaperSourcePrint(IpaperSou_ta(CShort(y_sizeT(Iprint_ID).Text) - 1))
                        ' A non-empty paper size name wins, with orientation set directly; an
                        ' empty name falls back to PapersSizePrint with kind 1 and the stored
                        ' orientation.
                        If Len(SpaperSize_ta(CShort(y_sizeT(Iprint_ID).Text) - 1)) > 0 Then
                            Call SetPaperSizePrint(SpaperSize_ta(CShort(y_sizeT(Iprint_ID).Text) - 1))
                            PrinDocu.DefaultPageSettings.Landscape = Bdirection_ta(CShort(y_sizeT(Iprint_ID).Text) - 1)
                        Else
                            Call PapersSizePrint(1, Bdirection_ta(CShort(y_sizeT(Iprint_ID).Text) - 1))
                        End If
                    Else
                        ' At Igrade 3 or below, the paper source and size tables are ignored and
                        ' kind 1 is used in portrait.
                        Call PapersSizePrint(1, False)
                    End If
                    ' ******************************************************

                    AddHandler PrinDocu.PrintPage, AddressOf TaiSparePrint
                    P_dlg.Top = 5
                    P_dlg.Left = 5
                    ' The preview window scales from a 900 by 1200 base by the size's percentage;
                    ' for example Ibairitu 80 gives 720 wide and 960 high.
                    P_dlg.Height = 1200 * (Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1) / 100)
                    P_dlg.Width = 900 * (Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1) / 100)
                    P_dlg.BackColor = Color.FromArgb(255, 200, 200, 255)
                    P_dlg.Document = PrinDocu

                    Me.BringToFront()
                    Try
                        P_dlg.ShowDialog()
                    Finally
                        ' Detaching in Finally matters because PrinDocu is shared: a handler left
                        ' attached would add an extra TaiSparePrint call per page on the next
                        ' preview or print, even when the dialog throws.
                        RemoveHandler PrinDocu.PrintPage, AddressOf TaiSparePrint
                        P_dlg.Dispose()
                    End Try

                Else
                    ' The printer is chosen from Spr_name_ta only in the print branch; the preview
                    ' uses whatever printer PrinDocu already has.
                    Call SetPrinterPrint(Spr_name_ta(CShort(y_sizeT(Iprint_ID).Text) - 1))

                    ' This repeats the paper setup of the preview branch, so a change to one must
                    ' be mirrored in the other.
                    If Igrade > 3 Then
                        Call SetPaperSourcePrint(IpaperSou_ta(CShort(y_sizeT(Iprint_ID).Text) - 1))
                        If Len(SpaperSize_ta(CShort(y_sizeT(Iprint_ID).Text) - 1)) > 0 Then
                            Call SetPaperSizePrint(SpaperSize_ta(CShort(y_sizeT(Iprint_ID).Text) - 1))
                            PrinDocu.DefaultPageSettings.Landscape = Bdirection_ta(CShort(y_sizeT(Iprint_ID).Text) - 1)
                        Else
                            Call PapersSizePrint(1, Bdirection_ta(CShort(y_sizeT(Iprint_ID).Text) - 1))
                        End If
                    Else
                        Call PapersSizePrint(1, False)
                    End If
                    ' ******************************************************

                    AddHandler PrinDocu.PrintPage, AddressOf TaiSparePrint
                    Try
                        ' Print raises PrintPage through the attached handler before returning, so
                        ' the handler is removed only after the page has been drawn.
                        PrinDocu.Print()
                    Finally
                        RemoveHandler PrinDocu.PrintPage, AddressOf TaiSparePrint
                    End Try
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    '*****************************************************************
    ' 機能：薬袋の印刷を行う
    '
    ' 引数：sender,e（printpageイベント）
    '
    ' 戻値：
    '
    '*****************************************************************
    Private Sub TaiSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        ' Fresh connections are opened for each page and handed to whichever layout routine is
        ' chosen, then closed at the end.
        Dim cn_Tyouzai As OleDbConnection = OpenNewTyouzaiCON()
        Dim cn_Drug As OleDbConnection = OpenNewDrugCON()
        Dim cn_Youhou As OleDbConnection = OpenNewYouhouCON()
        ' All drawing by the layout routines below is measured in millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' The layout routine is chosen by the row's dosage-form text; "屯服" is tested first, so it
        ' wins over every later test.
        If y_zaiT(Iprint_ID).Text = "屯服" Then
            If TON_PRINT(cn_Tyouzai, cn_Drug, cn_Youhou, e, IniB.Ix_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), IniB.Iy_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1) / 100) = False Then
                MsgBox("薬袋の印刷に失敗しました。")
            End If
        ElseIf y_zaiT(Iprint_ID).Text = "外用" Or y_zaiT(Iprint_ID).Text = "注射" Or y_zaiT(Iprint_ID).Text = "材料" Then
            If GAI_PRINT(cn_Tyouzai, cn_Drug, cn_Youhou, e, IniB.Ix_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), IniB.Iy_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1) / 100) = False Then
                MsgBox("薬袋の印刷に失敗しました。")
            End If
        ElseIf y_zaiT(Iprint_ID).Text = "包" Then
            If HOU_PRINT(cn_Tyouzai, cn_Drug, cn_Youhou, e, IniB.Ix_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), IniB.Iy_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1) / 100) = False Then
                MsgBox("薬袋の印刷に失敗しました。")
            End If
        ElseIf IthisPoint > 0 And Iprint_ID > Idrug_array_suu(IpresNoTai) Then
            If POINT_PRINT(cn_Tyouzai, cn_Drug, cn_Youhou, e, IniB.Ix_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), IniB.Iy_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1) / 100) = False Then
                MsgBox("薬袋の印刷に失敗しました。")
            End If
        Else
            ' Each routine gets the x and y offsets and the scale for the row's size, so Ibairitu
            ' 90 passes 0.9. A False return only shows a message, and the page still ends
            ' normally.
            If NAI_PRINT(cn_Tyouzai, cn_Drug, cn_Youhou, e, IniB.Ix_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), IniB.Iy_offset(CShort(y_sizeT(Iprint_ID).Text) - 1), Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1) / 100) = False Then
                MsgBox("薬袋の印刷に失敗しました。")
            End If
        End If
        Call CloseNewTyouzaiCON(cn_Tyouzai)
        Call CloseNewDrugCON(cn_Drug)
        Call CloseNewYouhouCON(cn_Youhou)
    End Sub


    '*****************************************************************
    ' 機能：薬袋印刷時の調整
    '
    ' 引数：　SHdr_suu As Integer 表示行数 
    ' 　　：　SHdr_pr As Integer　プレビューか印刷かの選択
    ' 　　：　Byref SIy，SImozi，SIinterval, SIdr_mozi
    '
    ' 戻値：Integer
    '
    '*****************************************************************
    Private Function TaiArrange(ByVal SHdr_suu As Integer, ByVal SHdr_pr As Integer, _
                              ByRef SIy As Single, ByRef SImozi As Single, _
                              ByRef SIinterval As Single, ByRef SIdr_mozi As Single) As Integer
        ' The returned count equals the input unless it is capped below.
        Dim Ihdr_suu As Integer
        Ihdr_suu = SHdr_suu
        ' SHdr_pr above 2 selects the coarser table, with spacing from 20 down to 11 and a cap of
        ' 14. A value of 2 or below selects the finer table, with spacing from 10 down to 5.7 and
        ' a cap of 25.
        If SHdr_pr > 2 Then
            ' For example, SHdr_pr 3 with 15 lines returns 14 and sets 0.4, 0.6, 11 and 0.6.
            If SHdr_suu > 12 Then
                If SHdr_suu > 14 Then
                    Ihdr_suu = 14
                End If
                SIy = 0.4
                SImozi = 0.6
                SIinterval = 11
                SIdr_mozi = 0.6
            ElseIf SHdr_suu > 10 And SHdr_suu <= 12 Then
                SIy = 0.43
                SImozi = 0.7
                SIinterval = 12
                SIdr_mozi = 0.65
            ElseIf SHdr_suu > 8 And SHdr_suu <= 10 Then
                SIy = 0.45
                SImozi = 0.8
                SIinterval = 13.8
                SIdr_mozi = 0.72
            ElseIf SHdr_suu > 6 And SHdr_suu <= 8 Then
                SIy = 0.53
                SImozi = 0.82
                SIinterval = 16.3
                SIdr_mozi = 0.8
            ElseIf SHdr_suu > 4 And SHdr_suu <= 6 Then
                SIy = 0.7
                SImozi = 0.9
                SIinterval = 18
                SIdr_mozi = 0.9
            Else
                SIy = 1
                SImozi = 1
                SIinterval = 20
                SIdr_mozi = 1
            End If
        Else
            ' For example, SHdr_pr 1 with 20 lines lands in the 19 to 22 band: 0.5, 0.8, 6.1 and
            ' 0.6, returning 20.
            If SHdr_suu > 22 Then
                If SHdr_suu > 25 Then
                    Ihdr_suu = 25
                End If
                SIy = 0.45
                SImozi = 0.6
                SIinterval = 5.7
                SIdr_mozi = 0.5
            ElseIf SHdr_suu > 18 And SHdr_suu <= 22 Then
                SIy = 0.5
                SImozi = 0.8
                SIinterval = 6.1
                SIdr_mozi = 0.6
            ElseIf SHdr_suu > 13 And SHdr_suu <= 18 Then
                SIy = 0.6
                SImozi = 0.8
                SIinterval = 6.9
                SIdr_mozi = 0.7
            ElseIf SHdr_suu > 8 And SHdr_suu <= 13 Then
                SIy = 0.8
                SImozi = 0.9
                SIinterval = 8
                SIdr_mozi = 0.8
            Else
                SIy = 1
                SImozi = 1
                SIinterval = 10
                SIdr_mozi = 1
            End If
        End If
        ' Callers get the capped count from the return value, while the ByRef arguments carry the
        ' factors and spacing.
        Return Ihdr_suu
    End Function
#End Region

End Class
