' Builds the prescription add-on rows, fills the points grid and prints the dispensing record for
' this form. AccountShowDrugAdd rebuilds label and text box pairs inside dr_addGB from the current
' prescription's drug entries, cloning dr_addL0 and dr_addT0 as templates and summing points per
' label text. AccountTensuuHyouzi clears and then fills the six-by-six grid of point boxes for one
' prescription index. AccountKirokuHandlerPrint picks printer, paper and the scale SIratio from
' settings, resets the shared page counters Ii_A and Ijump_A, and attaches AccountKirokuSparePrint
' to PrinDocu only for the length of one preview or print.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Partial Friend Class mainF
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on prescription InsuDataB.IpresNo and keeps the created controls in acc_dr_addL and
    ''' acc_dr_addT, paired by index, so later calls can remove them.
    ''' </summary>
    Public Sub AccountShowDrugAdd()
        Dim Bflag As Boolean
        Dim Ii, Ico, Irow_pitch, Irow_gap, Itujyou_med, Irow_top, Ij As Integer
        Dim Skigou As String
        Me.SuspendLayout()
        '追加して下さい処理(コントロールワーク削除)
        If Not acc_dr_addL Is Nothing Then
            ' The old dynamic rows must be taken out of the group box before the arrays are
            ' dropped, or they would stay on screen beside the new ones.
            For Ii = UBound(acc_dr_addL) To 0 Step -1
                dr_addGB.Controls.Remove(acc_dr_addL(Ii))
                dr_addGB.Controls.Remove(acc_dr_addT(Ii))
            Next Ii
        End If
        acc_dr_addL = Nothing
        acc_dr_addT = Nothing
        ' 追加して下さい処理
        ReDim acc_dr_addL(11) : ReDim acc_dr_addT(11)
        ' Idr_copy_suu counts rows created so far; it is both the next free slot and the limit of
        ' the duplicate search.
        Idr_copy_suu = 0
        Irow_gap = 3 'はみ出し行をキープする変数ﾜｰｸの初期化
        Irow_pitch = dr_addT0.Height + Irow_gap
        Irow_top = 0
        Bflag = False
        Const Iarray_suu4 As Integer = 5
        For Ii = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            '薬品コメントの時
            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Ii) <> "" Then
                If CShort(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, Iarray_suu4, Ii))) > Itujyou_med Then
                    Itujyou_med = CShort(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, Iarray_suu4, Ii)))
                End If
                Skigou = ""
                Dim Skasan_list As String = InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Ii)
                ' One list item is consumed per pass, and the loop ends when the remainder becomes
                ' empty.
                Do Until Skasan_list = ""
                    ' Ico is reset for each item, so a row receives only the points of the items
                    ' merged into it.
                    Ico = 0 : Dim Swork_kasan As String = Usefle.LeftStrS(Skasan_list, ",")
                    Skasan_list = Usefle.RightStr(Skasan_list, ",")
                    ' An item without "x" is a code whose points come from a lookup; an item with
                    ' "x" carries its code in field 2 and its points directly in field 3.
                    If InStr(Swork_kasan, "x") = 0 Then
                        Skigou = Skigou & " " & ReseB.AcquKigouRese(Swork_kasan)
                        ' When master column 10 is "5", the point lookup uses Lpres_tyouzairyou
                        ' instead of the column 5 value.
                        If ReseB.AcquTyouMastRese(Swork_kasan, 10) = "5" Then 'digit4外用剤は、現物x規格単位をかけない。
                            Ico += InsuB.AcquKasanPointInsu(Swork_kasan, InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, Ii))
                        Else
                            Ico += InsuB.AcquKasanPointInsu(Swork_kasan, InsuDataB.Spres_zai(InsuDataB.IpresNo, Iarray_suu4, Ii))
                        End If
                    Else
                        Skigou = Skigou & " " & ReseB.AcquKigouRese(InsuB.AcquKasanSplitInsu(Swork_kasan, 2))
                        Ico += CShort(InsuB.AcquKasanSplitInsu(Swork_kasan, 3))
                    End If
                    ' An item whose master name (column 5) matches an existing row's label is
                    ' merged into that row instead of getting a new one.
                    If Idr_copy_suu > 0 Then
                        Bflag = False
                        For Ij = 0 To (Idr_copy_suu - 1)
                            If Trim$(acc_dr_addL(Ij).Text) = ReseB.AcquTyouMastRese(InsuB.AcquKasanSplitInsu(Swork_kasan, 2), 5) Then
                                ' The text is read with Val and Ico is added. For example, a row
                                ' showing "12" with Ico 8 becomes 20.
                                Bflag = True : acc_dr_addT(Ij).Text = Val(acc_dr_addT(Ij).Text) + Ico
                            End If
                        Next Ij
                    End If
                    ' Bflag is still False when no row existed yet, or when no label matched, so a
                    ' new row is made.
                    If Bflag = False Then

                        ' Rows stack Irow_pitch apart. With dr_addT0.Height 19, Irow_pitch is 22 and the third
                        ' row (index 2) sits 44 below dr_addL0 and dr_addT0.
                        Irow_top = (Irow_pitch) * Idr_copy_suu
                        ' Each new pair copies the template controls at the template position
                        ' shifted down by Irow_top. BringToFront keeps the copies above other
                        ' content in the group box.
                        acc_dr_addL(Idr_copy_suu) = New Label()
                        Usefle.CtlCopyArrayLbl(dr_addL0, acc_dr_addL(Idr_copy_suu), dr_addL0.Left, dr_addL0.Top + (Irow_top))
                        dr_addGB.Controls.Add(acc_dr_addL(Idr_copy_suu))
                        acc_dr_addL(Idr_copy_suu).BringToFront()
                        acc_dr_addT(Idr_copy_suu) = New TextBox()
                        Usefle.CtlCopyArrayTxt(dr_addT0, acc_dr_addT(Idr_copy_suu), dr_addT0.Left, dr_addT0.Top + (Irow_top))
                        dr_addGB.Controls.Add(acc_dr_addT(Idr_copy_suu))
                        acc_dr_addT(Idr_copy_suu).BringToFront()
                        If InStr(Swork_kasan, "x") = 0 Then
                            acc_dr_addL(Idr_copy_suu).Text = ReseB.AcquTyouMastRese(Swork_kasan, 5)
                        Else
                            acc_dr_addL(Idr_copy_suu).Text = ReseB.AcquTyouMastRese(InsuB.AcquKasanSplitInsu(Swork_kasan, 2), 5)
                        End If
                        ' The new row starts with this item's points. Later matching items add to
                        ' it through the merge above.
                        acc_dr_addT(Idr_copy_suu).Text = CStr(Ico)
                        Idr_copy_suu += 1
                    End If
                Loop
            End If

        Next Ii
    End Sub
    ''' <summary>
    ''' Column 0 of each row comes from a base value: Ipres_kihon for the pointT row and Lbase(Ino,
    ''' 1..5) for the kouhi rows. Columns 1 to 5 take Lpres_point second index 3, 2, 0, 1, 4 in that
    ''' order. The third index is 0 for pointT and 1 to 5 for kouhi1 to kouhi5.
    ''' </summary>
    Private Sub AccountTensuuHyouzi(ByVal Ino As Integer)
        AccountTensuuClear()
        pointT0.Text = CStr(InsuDataB.Ipres_kihon(Ino))
        pointT1.Text = CStr(InsuDataB.Lpres_point(Ino, 3, 0))
        pointT2.Text = CStr(InsuDataB.Lpres_point(Ino, 2, 0))
        pointT3.Text = CStr(InsuDataB.Lpres_point(Ino, 0, 0))
        pointT4.Text = CStr(InsuDataB.Lpres_point(Ino, 1, 0))
        pointT5.Text = CStr(InsuDataB.Lpres_point(Ino, 4, 0))
        kouhi1T0.Text = CStr(InsuDataB.Lbase(Ino, 1))
        kouhi1T1.Text = CStr(InsuDataB.Lpres_point(Ino, 3, 1))
        kouhi1T2.Text = CStr(InsuDataB.Lpres_point(Ino, 2, 1))
        kouhi1T3.Text = CStr(InsuDataB.Lpres_point(Ino, 0, 1))
        kouhi1T4.Text = CStr(InsuDataB.Lpres_point(Ino, 1, 1))
        kouhi1T5.Text = CStr(InsuDataB.Lpres_point(Ino, 4, 1))
        kouhi2T0.Text = CStr(InsuDataB.Lbase(Ino, 2))
        kouhi2T1.Text = CStr(InsuDataB.Lpres_point(Ino, 3, 2))
        kouhi2T2.Text = CStr(InsuDataB.Lpres_point(Ino, 2, 2))
        kouhi2T3.Text = CStr(InsuDataB.Lpres_point(Ino, 0, 2))
        kouhi2T4.Text = CStr(InsuDataB.Lpres_point(Ino, 1, 2))
        kouhi2T5.Text = CStr(InsuDataB.Lpres_point(Ino, 4, 2))
        kouhi3T0.Text = CStr(InsuDataB.Lbase(Ino, 3))
        kouhi3T1.Text = CStr(InsuDataB.Lpres_point(Ino, 3, 3))
        kouhi3T2.Text = CStr(InsuDataB.Lpres_point(Ino, 2, 3))
        kouhi3T3.Text = CStr(InsuDataB.Lpres_point(Ino, 0, 3))
        kouhi3T4.Text = CStr(InsuDataB.Lpres_point(Ino, 1, 3))
        kouhi3T5.Text = CStr(InsuDataB.Lpres_point(Ino, 4, 3))
        kouhi4T0.Text = CStr(InsuDataB.Lbase(Ino, 4))
        kouhi4T1.Text = CStr(InsuDataB.Lpres_point(Ino, 3, 4))
        kouhi4T2.Text = CStr(InsuDataB.Lpres_point(Ino, 2, 4))
        kouhi4T3.Text = CStr(InsuDataB.Lpres_point(Ino, 0, 4))
        kouhi4T4.Text = CStr(InsuDataB.Lpres_point(Ino, 1, 4))
        kouhi4T5.Text = CStr(InsuDataB.Lpres_point(Ino, 4, 4))
        kouhi5T0.Text = CStr(InsuDataB.Lbase(Ino, 5))
        kouhi5T1.Text = CStr(InsuDataB.Lpres_point(Ino, 3, 5))
        kouhi5T2.Text = CStr(InsuDataB.Lpres_point(Ino, 2, 5))
        kouhi5T3.Text = CStr(InsuDataB.Lpres_point(Ino, 0, 5))
        kouhi5T4.Text = CStr(InsuDataB.Lpres_point(Ino, 1, 5))
        kouhi5T5.Text = CStr(InsuDataB.Lpres_point(Ino, 4, 5))
    End Sub
    ''' <summary>
    ''' The 36 boxes are found by name in pointGB.Controls. Each name must exist as a direct child
    ''' of pointGB, or the lookup yields Nothing and setting Text throws.
    ''' </summary>
    Public Sub AccountTensuuClear()
        Dim Ii As Integer
        For Ii = 0 To 5
            CType(pointGB.Controls("pointT" & Ii.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(pointGB.Controls("kouhi1T" & Ii.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(pointGB.Controls("kouhi2T" & Ii.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(pointGB.Controls("kouhi3T" & Ii.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(pointGB.Controls("kouhi4T" & Ii.ToString), System.Windows.Forms.TextBox).Text = ""
            CType(pointGB.Controls("kouhi5T" & Ii.ToString), System.Windows.Forms.TextBox).Text = ""
        Next Ii

    End Sub
    ''' <summary>
    ''' PrintPage handler. It switches to millimetre units and passes the shared counters Ii_A and
    ''' Ijump_A and the scale SIratio to AccountKirokuPrint, showing a message if that returns
    ''' False.
    ''' </summary>
    Private Sub AccountKirokuSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        If AccountKirokuPrint(e, Ii_A, Ijump_A, 10.0, 4, SIratio) = False Then
            MsgBox("調剤録の印刷に失敗しました。")
        End If
    End Sub
    Public Sub AccountKirokuHandlerPrint(ByRef P_obj As PrintDocument, ByVal Bpreview As Boolean)
        ' Printer choice applies from grade 2 upward. Only grade 4 also sets the paper source,
        ' both from settings slot 2.
        If Igrade > 1 Then 調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_name(2))
        If Igrade = 4 Then 調剤支援v12.PrintB.SetPaperSourcePrint(IniB.Ipr_PaperSource(2))
        '用紙の設定
        Select Case IniB.Ikiroku
            Case 1
                ' The scale is a size factor times the percentage setting. For example, with
                ' SIpr_bairitu(2) at 100, case 1 gives 0.83 and case 3 gives 1.15.
                SIratio = 0.83 * IniB.SIpr_bairitu(2) / 100
                調剤支援v12.PrintB.PapersSizePrint(3, False)
            Case 2
                SIratio = 1 * IniB.SIpr_bairitu(2) / 100
                調剤支援v12.PrintB.PapersSizePrint(2, False)
            Case 3
                SIratio = 1.15 * IniB.SIpr_bairitu(2) / 100
                調剤支援v12.PrintB.PapersSizePrint(1, False)
            Case 4
                ' Case 4 uses the same 0.83 factor as case 1 but calls PapersSizePrint with size 1
                ' and True.
                SIratio = 0.83 * IniB.SIpr_bairitu(2) / 100
                調剤支援v12.PrintB.PapersSizePrint(1, True)
        End Select
        With P_obj
            Try
                If TypeOf P_obj Is PrintDocument Then
                    ' Both counters are reset so every preview or print starts from the first
                    ' record.
                    Ii_A = 0
                    Ijump_A = 0
                    If Bpreview = True Then
                        Dim Pre As New PrintPreviewDialog
                        ' The handler is attached just before use and removed right after, so
                        ' repeated calls never stack it and draw each page twice.
                        AddHandler PrinDocu.PrintPage, AddressOf AccountKirokuSparePrint
                        ' The preview window scales with SIratio. At 1.0 it is 600 high and 1000
                        ' wide.
                        Pre.Top = 5 : Pre.Left = 5 : Pre.Height = 600 * SIratio : Pre.Width = 1000 * SIratio
                        Pre.BackColor = Color.FromArgb(255, 200, 200, 255)
                        Pre.Document = PrinDocu : Pre.ShowDialog()
                        RemoveHandler PrinDocu.PrintPage, AddressOf AccountKirokuSparePrint
                        Pre.Dispose()
                    Else
                        AddHandler PrinDocu.PrintPage, AddressOf AccountKirokuSparePrint
                        PrinDocu.Print()
                        RemoveHandler PrinDocu.PrintPage, AddressOf AccountKirokuSparePrint

                    End If
                End If
            Catch ex As Exception
                ' The handler is also detached on error, so the next call starts clean. Removing a
                ' handler that is not attached is a no-op in .NET.
                RemoveHandler PrinDocu.PrintPage, AddressOf AccountKirokuSparePrint
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

End Class
