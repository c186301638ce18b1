' Lays out and prints the medication-notebook sheet for the current prescription, including a
' generic-drug comparison block. NotebookShow prepares the screen: it rebuilds the grid of
' clickable position labels, optionally fills the drug comment box, sizes the preview picture box
' and repaints it. The blue position label sets the offsets SInote_x and SInote_y, which
' NotebookHandlerPrint stores and NotebookSparePrint passes on to the printing routine; with no
' label grid they stay zero. Bpaint is a one-shot flag shared by the show, mouse and paint
' handlers: it is set before each Refresh and cleared by the Paint handler after one draw.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    '****************************************
    Public Function JyouhouKouhatuPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Single
        Dim IprnTate As Integer
        Dim IprnYoko As Integer
        Dim SIjyouhou As Single ' 金額差
        ' Running total of the per-row differences; it starts at 0 and feeds the saving message
        ' after the loop.
        Dim SIjyouhou_gokei As Single '合計差額
        Dim Cfcolor(7) As Color
        Dim IiroNo As Short
        Dim collc As New System.Drawing.SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim prfont As Font
        Dim pen1 As New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim SIfont_x1 As Single = 0
        Dim Sx As Single
        Dim Sy As Single
        Dim Sgyou As Single
        Dim SItenx As Single
        Dim SItieny As Single
        Dim SIfy As Single 'グアイド行　開始地点　y
        Dim pf As New PrintFontLen
        On Error GoTo ErrSection
        Dim sprn As String  '印刷内容
        Dim Sprnx As Single 'プリント・ｘ点
        Dim Sprny As Single 'プリント・ｙ点
        Dim SIp1 As Single  '印刷の長さ
        Dim Stenst As String    'データグリッドビューに出力する編集文字列
        Dim Ianswer As Integer
        Dim SIden_yakka As Single '電子薬価
        Dim SIfontx As Single
        Dim SIfonty As Single
        Dim g As Graphics = e.Graphics
        SItenx = (SIx)
        SItieny = (SIy)
        ' SIfy keeps the table's top y so the vertical rules drawn at the end can start there
        ' after SItieny has moved down row by row.
        SIfy = (SIy)
        prfont = New Font(IniB.Spr_font(0), 12 * SIbairitu)
        sprn = "ジェネリックに関する情報"
        SIfontx = SItenx + 1
        SIfonty = SItieny + 1
        g.DrawString(sprn, prfont, collc, SIfontx * SIbairitu, SIfonty * SIbairitu)
        prfont = New Font(IniB.Spr_font(0), 10 * SIbairitu)
        sprn = "(減少する支払額は、数10円程度の誤差が生じる場合があります。)"
        ' The caveat is wrapped within the 60-unit title cell, below the title.
        SIp1 = 調剤支援v12.PrintB.PrintTextYmm(e, sprn, prfont, collc, (SItenx + 0) * SIbairitu, (SItieny + 10) * SIbairitu, (SItenx + 60) * SIbairitu, 0.5, 0, 300)
        prfont = New Font(IniB.Spr_font(0), 12 * SIbairitu)
        sprn = "処方された医薬品"
        ' Each header is centred between its column's two x bounds; all headers share the same y
        ' near the top edge.
        SIfontx = 調剤支援v12.PrintB.CenterX(e, sprn, prfont, (SItenx + 60) * SIbairitu, (SItenx + 130) * SIbairitu)
        SIfonty = (1.2 + SItieny) * SIbairitu
        g.DrawString(sprn, prfont, collc, SIfontx, SIfonty)
        sprn = "ジェネリック医薬品"
        SIfontx = 調剤支援v12.PrintB.CenterX(e, sprn, prfont, (SItenx + 130) * SIbairitu, (SItenx + 200) * SIbairitu)
        SIfonty = (1.2 + SItieny) * SIbairitu
        g.DrawString(sprn, prfont, collc, SIfontx, SIfonty)
        sprn = "金額差"
        SIfontx = 調剤支援v12.PrintB.CenterX(e, sprn, prfont, (SItenx + 200) * SIbairitu, (SItenx + 230) * SIbairitu)
        SIfonty = (1.2 + SItieny) * SIbairitu
        g.DrawString(sprn, prfont, collc, SIfontx, SIfonty)
        pen1.Width = 0.3
        g.DrawLine(pen1, (SItenx + 0) * SIbairitu, (SItieny + 0) * SIbairitu, (SItenx + 230) * SIbairitu, (SItieny + 0) * SIbairitu)
        ' The header row is 7 units tall; data rows start below it.
        SItieny = SItieny + 7
        ' The row step is itself multiplied by the scale factor, so rows are spaced 6 × SIbairitu
        ' units apart in the unscaled coordinates that SItieny uses.
        Sgyou = 6 * SIbairitu ' 改行
        If j_kouhatuCO IsNot Nothing Then
            Dim dnum As Short
            Dim dsg As Integer
            Dim SIjyouhouhirou As Single
            Dim SIwork As Single
            Dim SIwork_yakka As Single
            Dim SIwork_suu As Single
            Dim Sworkstr As String
            For dsg = 0 To j_kouhatuCO.Length - 1
                ' Combo boxes whose trimmed text has 0 or 1 characters are skipped entirely, so
                ' they add no row and nothing to the total.
                If Len(Trim(j_kouhatuCO(dsg).Text)) > 1 Then
                    '事前処理
                    g.DrawLine(pen1, (SItenx + 60) * SIbairitu, (SItieny + 0) * SIbairitu, (SItenx + 230) * SIbairitu, (SItieny + 0) * SIbairitu)
                    SIjyouhouhirou = 0
                    SIwork_yakka = 0
                    SIwork_suu = 0
                    SIwork = 0
                    '処方された医薬品
                    SIjyouhouhirou = InsuDataB.SIdrug_pres_yakka(InsuDataB.IpresNo, dsg)
                    ' The prescribed drug's name comes from the prescription data, followed by its
                    ' unit price with one decimal.
                    sprn = InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 1, dsg) & " (" & Format(SIjyouhouhirou, "#######.0") & ")"
                    ' PrintFontLen is given the text and the 69.2-unit cell width, and ChSiseFont
                    ' supplies the font to draw it with. This is the width from x+60.8 to x+130,
                    ' and the 0.8 is the left padding.
                    pf = New PrintFontLen(sprn, IniB.Spr_font(0), 11 * SIbairitu, (SItenx + 130) * SIbairitu - (SItenx + 60.8) * SIbairitu)
                    prfont = pf.ChSiseFont(e)
                    SIfontx = (SItenx + 60.8) * SIbairitu
                    SIfonty = (SItieny + 0.8) * SIbairitu
                    g.DrawString(sprn, prfont, collc, SIfontx, SIfonty)
                    '処方された医薬品
                    '交付薬価
                    SIwork_yakka = Val(Usefle.RightStr(Trim(j_kouhatuCO(dsg).Text), "_("))
                    sprn = Usefle.LeftStrS(Trim(j_kouhatuCO(dsg).Text), "_(") & " (" & Format(SIwork_yakka, "#######.0") & ")"
                    ' Any "在" anywhere in the combo text, not only after the separator, marks the
                    ' generic as in stock.
                    If InStr(j_kouhatuCO(dsg).Text, "在") > 0 Then
                        sprn = sprn & " 在庫"
                    End If
                    pf = New PrintFontLen(sprn, IniB.Spr_font(0), 10 * SIbairitu, (SItenx + 200) * SIbairitu - (SItenx + 130.8) * SIbairitu)
                    prfont = pf.ChSiseFont(e)
                    SIfontx = (SItenx + 130.8) * SIbairitu
                    SIfonty = (SItieny + 0.8) * SIbairitu
                    g.DrawString(sprn, prfont, collc, SIfontx, SIfonty)
                    '交付薬価
                    '金額差
                    prfont = New Font(IniB.Spr_font(0), 12 * SIbairitu)
                    ' The quantity is the prescription's field 2 multiplied by the factor that
                    ' AcquTyouzaiSuuInsu returns for the drug's field 0.
                    SIwork_suu = Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, dsg)) * InsuB.AcquTyouzaiSuuInsu(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, dsg)), 1)
                    ' Difference = (prescribed price − generic price) × quantity. For example,
                    ' prices 25.0 and 10.0 with quantity 14 give 210.0; a dearer generic gives a
                    ' negative value.
                    SIwork = (SIjyouhouhirou * SIwork_suu) - (SIwork_yakka * SIwork_suu)
                    SIjyouhou_gokei += SIwork
                    sprn = Format(SIwork, "#######.0")
                    ' The amount is right-aligned against the table's right edge at x+230.
                    SIfontx = 調剤支援v12.PrintB.RightX(e, sprn, prfont, (230 + SItenx) * SIbairitu)
                    SIfonty = (SItieny + 0.8) * SIbairitu
                    g.DrawString(sprn, prfont, collc, SIfontx, SIfonty)
                    SItieny = Sgyou + SItieny ' 改行
                End If
            Next
        End If
        ' This rule closes the last data row, or sits directly under the header when no row was
        ' drawn.
        g.DrawLine(pen1, (SItenx + 60) * SIbairitu, (SItieny + 0) * SIbairitu, (SItenx + 230) * SIbairitu, (SItieny + 0) * SIbairitu)

        prfont = New Font(IniB.Spr_font(0), 12 * SIbairitu)
        ' The saving is burden% × total ÷ 1000, truncated with Int and then multiplied by 10,
        ' which is the patient's share rounded down to tens of yen. For example, 30% with a total
        ' of 1234.5 gives 37.035, then 37, then 370 yen.
        sprn = "ジェネリックに変更すると、" & Format(InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo), "") & "％負担で、支払額が約 " & Format(Int(InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) * SIjyouhou_gokei / 1000) * 10, "#,###,###") & "円、安くなります。"
        SIfontx = (SItenx + 1 + 60) * SIbairitu
        SIfonty = (SItieny + 1) * SIbairitu
        g.DrawString(sprn, prfont, collc, SIfontx, SIfonty)
        ' This bottom border lies 7 units below the last row, enclosing the one-line saving
        ' message.
        g.DrawLine(pen1, (SItenx + 0) * SIbairitu, (SItieny + 7) * SIbairitu, (SItenx + 230) * SIbairitu, (SItieny + 7) * SIbairitu)
        g.DrawLine(pen1, (SItenx + 0) * SIbairitu, (SIfy + 0) * SIbairitu, (SItenx + 0) * SIbairitu, (SItieny + 7) * SIbairitu)
        g.DrawLine(pen1, (SItenx + 60) * SIbairitu, (SIfy + 0) * SIbairitu, (SItenx + 60) * SIbairitu, (SItieny + 7) * SIbairitu)
        ' The 130 and 200 dividers stop at the last data row, so the saving message can run across
        ' those columns.
        g.DrawLine(pen1, (SItenx + 130) * SIbairitu, (SIfy + 0) * SIbairitu, (SItenx + 130) * SIbairitu, (SItieny + 0) * SIbairitu)
        g.DrawLine(pen1, (SItenx + 200) * SIbairitu, (SIfy + 0) * SIbairitu, (SItenx + 200) * SIbairitu, (SItieny + 0) * SIbairitu)
        g.DrawLine(pen1, (SItenx + 230) * SIbairitu, (SIfy + 0) * SIbairitu, (SItenx + 230) * SIbairitu, (SItieny + 7) * SIbairitu)

        g = Nothing
        ' Bottom of the saving line, in unscaled units.
        JyouhouKouhatuPrint = SItieny + 7
        Exit Function
ErrSection:

        ' Error 450 is skipped and execution continues at the next statement; any other error asks
        ' the user to choose Abort, Retry or Ignore.
        If Err.Number = 450 Then
            Resume Next
        Else
            Ianswer = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))

            Select Case Ianswer
                Case MsgBoxResult.Abort
                    Cursor.Current = Cursors.Default
                    ' Abort leaves with the function's default return value of 0.
                    Exit Function
                Case MsgBoxResult.Retry
                    ' Retry runs the failing statement again, so a persistent error brings the
                    ' dialog back.
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
            End Select
        End If


    End Function

    ''' <summary>
    ''' Draws the free-text notice IniB.Sj_info, wrapped within 180 units starting 1 unit below SIy,
    ''' and returns the value PrintTextYmm gives back. Error handling is the same as in
    ''' JyouhouKouhatuPrint.
    ''' </summary>
    Public Function JyouhouInfomationPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Single
        Dim Cfcolor(7) As Color
        Dim IiroNo As Short
        Dim collc As New System.Drawing.SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim prfont As Font
        Dim pen1 As New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim Sx As Single
        Dim Sy As Single
        Dim Sgyou As Single
        Dim SItenx As Single
        Dim SItieny As Single
        Dim swp() As String     'データグリッドビューに出力する編集文字列
        Dim pf As New PrintFontLen
        Dim sprn As String  '印刷内容
        Dim Sprnx As Single 'プリント・ｘ点
        Dim Sprny As Single 'プリント・ｙ点
        Dim waku As Single
        Dim SIp1 As Single  'フィールド表示用カウンター
        Dim SIhairetu As Single
        Dim SIp2 As Single  'フィールドカウンター
        Dim SIp3 As Single  'フィールドカウンター
        Dim SIp4 As Single  'フィールドカウンター
        Dim SIp5 As Single  'フィールドカウンター
        Dim SIp6 As Single  'フィールドカウンター
        Dim SIp7 As Single  'フィールドカウンター
        On Error GoTo ErrSection
        Dim Ianswer As Integer
        Dim g As Graphics = e.Graphics
        SItenx = (SIx)
        SItieny = (SIy)
        prfont = New Font(IniB.Spr_font(0), 12 * SIbairitu)
        sprn = IniB.Sj_info
        SIp1 = 調剤支援v12.PrintB.PrintTextYmm(e, sprn, prfont, collc, (SItenx + 0) * SIbairitu, (SItieny + 1) * SIbairitu, (SItenx + 180) * SIbairitu, 0.5, 0, 300)

        '----------------
        g = Nothing
        JyouhouInfomationPrint = SIp1
        Exit Function
ErrSection:

        If Err.Number = 450 Then
            Resume Next
        Else
            Ianswer = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))

            Select Case Ianswer
                Case MsgBoxResult.Abort
                    Cursor.Current = Cursors.Default
                    Exit Function
                Case MsgBoxResult.Retry
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
            End Select
        End If

    End Function

    ''' <summary>
    ''' Refreshes the notebook screen for the current prescription. All errors are ignored, so a
    ''' failing step is skipped and the rest still runs.
    ''' </summary>
    Private Sub NotebookShow(ByRef dr_nsCON As OleDbConnection)
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ' Only a prescription whose first drug code is non-empty rebuilds the position grid and
        ' comment box; otherwise they keep their previous state.
        If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 Then
            no_commentT.Text = ""
            NoteSeetShow()
            If IniB.Btack_comment = True Then
                NoteComment(dr_nsCON)
            End If

        End If
        no_paperP.Top = 0
        no_paperP.Left = 0
        ' The picture box is one pixel taller than its base panel, which makes the drag handler's
        ' condition base height <= picture height true from the start.
        no_paperP.Width = no_basePA.Width
        no_paperP.Height = no_basePA.Height + 1

        ' The Paint handler draws only while Bpaint is True and clears it afterwards, so it must
        ' be set before each Refresh.
        Bpaint = True
        no_paperP.Refresh()
        ' When the print object is Nothing and a PictureBox is passed, this call resets the
        ' offsets, selects the printer for the user's grade and refreshes the picture box.
        NotebookHandlerPrint(Nothing, no_paperP, False, False)

        Iprint_mode = 3
        If no_previewB.Enabled Then
            no_previewB.Focus()
        End If
        GuideB7.GuideIndicateGu("PrDiIn5_1", 1)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recreates the grid of numbered position labels, I_men_yoko columns by I_men_tate rows, as
    ''' copies of the template no_positionL0 inside prep_notePA, keeping the selected cell.
    ''' </summary>
    Public Sub NoteSeetShow()
        Dim bumn As Short
        Dim Sindex As Integer
        Dim xp As Integer
        Dim yp As Integer
        Dim xmp As Integer
        Dim ymp As Integer
        Dim rcolor As Color
        Dim Ilabel As Integer
        Dim ilp As Integer
        Dim ilaw As Short
        Dim jlp As Integer
        Dim jlaw As Short
        Dim klp As Integer
        Dim klaw As Short
        Dim nlp As Short
        Dim nlaw As Short
        Dim Isel_col As Integer '選択既存位置
        Dim Isel_row As Integer '色付き処方位置
        Dim Sx As Integer '色付き処方位置
        Dim Sy As Integer '色付き処方位置
        Dim SIx As Integer
        Dim SIy As Integer
        Dim Sjikan As Single    'STOPWath時計
        Dim feissu As Integer
        Sindex = 0
        xp = 0
        yp = 0
        Sx = 0
        Sy = 0
        Isel_col = 0
        Isel_row = 0
        On Error Resume Next    'エラーの場合でも無視して続行
        Me.SuspendLayout()
        If no_positionL IsNot Nothing Then
            '削除の作業
            Sindex = 0
            For jlp = 1 To IniB.I_men_yoko
                For klp = 1 To IniB.I_men_tate
                    If no_positionL(Sindex).BackColor = System.Drawing.Color.FromArgb(255, 0, 0, 255) Then
                        Isel_col = jlp
                        Isel_row = klp
                    End If
                    Sindex = Sindex + 1
                Next klp
            Next jlp
            'ユ－ザーコントロール削除
            For Ilabel = no_positionL.Length - 1 To 0 Step -1
                prep_notePA.Controls.Remove(no_positionL(Ilabel))
            Next
        End If
        no_positionL = Nothing
        ReDim no_positionL((IniB.I_men_yoko * IniB.I_men_tate) - 1)
        Sx = no_positionL0.Left
        Sy = no_positionL0.Top
        ' A cyan template is reset to white so the copies do not start out cyan.
        If no_positionL0.BackColor = System.Drawing.Color.FromArgb(255, 0, 255, 255) Then
            no_positionL0.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
        End If
        '作成の作業
        Sindex = 0
        For ilp = 1 To IniB.I_men_yoko
            For jlp = 1 To IniB.I_men_tate
                ' Each cell is offset from the template's position by its width or height plus a
                ' 1-pixel gap. For example, with a 40×20 template, column 2 and row 3 sit 41 to
                ' the right and 42 below it.
                SIx = Sx + ((no_positionL0.Width + 1) * (ilp - 1))
                SIy = Sy + ((no_positionL0.Height + 1) * (jlp - 1))
                no_positionL(Sindex) = New Label
                Usefle.CtlCopyArrayLbl(no_positionL0, no_positionL(Sindex), SIx, SIy)
                AddHandler no_positionL(Sindex).Click, AddressOf no_positionL_Click
                prep_notePA.Controls.Add(no_positionL(Sindex))
                ' The captions count from 1 in storage order. With 2 columns and 3 rows, column 2
                ' and row 1 is index 3 and shows "4".
                no_positionL(Sindex).Text = CStr(Sindex + 1)
                ' The same column and row as the previously blue label is marked blue again; if
                ' none was blue, no label is selected.
                If Isel_col = ilp And Isel_row = jlp Then
                    no_positionL(Sindex).BackColor = System.Drawing.Color.FromArgb(255, 0, 0, 255)
                End If
                Sindex = Sindex + 1
            Next jlp
        Next ilp
        no_positionL(0).BringToFront()
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Fills no_commentT with up to no_stCoNumCO drugs, choosing them in prescription order, in the
    ''' order of the IniB.Skikime table, or at random. Each chosen drug gets its name plus an action
    ''' line and a caution line if the matching checkboxes are ticked.
    ''' </summary>
    Private Sub NoteComment(ByRef dr_ncCON As OleDbConnection)
        Dim Blafeiss As Boolean
        Dim Bfull As Boolean
        Dim Stext As String
        Dim rand As System.Random
        Dim Bpicked() As Boolean
        Dim Imax_drug As Integer
        Dim Inext_no As Integer
        Dim sayou As Boolean
        Dim tyuui As Boolean
        Dim idrug As Integer
        Dim ibat As Integer
        Dim Idraw As Integer
        Dim Skikime_code As String
        Bfull = False
        Stext = ""
        ' Idrug_array_suu is used as the last drug index, so the drug count is that value + 1.
        Imax_drug = Val(no_stCoNumCO.Text)
        Inext_no = 1
        sayou = no_stCoSayouCH.Checked
        tyuui = no_stCoTyuuiCH.Checked
        no_commentT.Text = ""

        If no_stCoInputRB.Checked = True Then
            ' 設定項目の入力の順に印刷の時
            For idrug = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                ' If neither checkbox is ticked nothing is appended, but the counter still
                ' advances, so the box ends up empty.
                If sayou = True Or tyuui = True Then
                    Stext = Stext & InsuB.ConvDrugInsu(dr_ncCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, idrug), 1, False) & vbCrLf
                End If
                If sayou = True Then
                    Stext = Stext & "[作用]　" & Sdr_data(2, idrug) & vbCrLf
                End If
                If tyuui = True Then
                    Stext = Stext & "[注意]　" & Sdr_data(3, idrug) & vbCrLf
                End If
                If sayou = True Or tyuui = True Then
                    Stext = Stext & vbCrLf
                End If
                Inext_no = Inext_no + 1
                ' Inext_no counts the drugs listed plus one, so at most Imax_drug drugs are listed. At
                ' least one is always listed, even when the count box is empty and Val gives 0.
                If Inext_no > Imax_drug Or Inext_no > (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1) Then
                    Exit For
                End If
            Next
        ElseIf no_stCoDangerRB.Checked = True Then
            ' 設定項目の危険度順に印刷の時
            For ibat = 0 To IniB.Skikime.GetUpperBound(1)
                For idrug = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                    Skikime_code = Microsoft.VisualBasic.Left(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 2, (idrug)), 3)
                    If IniB.Skikime(0, ibat) = Skikime_code Then
                        If sayou = True Or tyuui = True Then
                            Stext = Stext & InsuB.ConvDrugInsu(dr_ncCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, idrug), 1, False) & vbCrLf
                        End If
                        If sayou = True Then
                            Stext = Stext & "[作用]　" & Sdr_data(2, idrug) & vbCrLf
                        End If
                        If tyuui = True Then
                            Stext = Stext & "[注意]　" & Sdr_data(3, idrug) & vbCrLf
                        End If
                        If sayou = True Or tyuui = True Then
                            Stext = Stext & vbCrLf
                        End If
                        Inext_no = Inext_no + 1
                        If Inext_no > Imax_drug Or Inext_no > (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1) Then
                            ' Bfull makes the outer loop stop as well once the limit is reached.
                            Bfull = True
                            Exit For
                        End If
                    End If
                Next
                If Bfull = True Then
                    Exit For
                End If
            Next
        ElseIf no_stCoRandRB.Checked = True Then
            '薬剤の数だけランダムな数字を作る
            rand = New Random()
            ' One flag per drug index, from 0 to the last index, so no drug is listed twice in
            ' random mode.
            ReDim Bpicked(InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))
            Dim Ipick As Integer
            ' There are at most (count + 1) * 10 + 1 draws. Repeats are skipped via Bpicked, so
            ' unlucky draws can list fewer drugs than the limit.
            For Idraw = 0 To (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1) * 10
                ' Random.Next(n) returns 0 to n − 1, so passing the last index + 1 covers every
                ' drug.
                Ipick = rand.Next(InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1)
                If Bpicked(Ipick) = False Then
                    If sayou = True Or tyuui = True Then
                        Stext = Stext & InsuB.ConvDrugInsu(dr_ncCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, Ipick), 1, False) & vbCrLf
                    End If
                    If sayou = True Then
                        Stext = Stext & "[作用]　" & Sdr_data(2, Ipick) & vbCrLf
                    End If
                    If tyuui = True Then
                        Stext = Stext & "[注意]　" & Sdr_data(3, Ipick) & vbCrLf
                    End If
                    If sayou = True Or tyuui = True Then
                        Stext = Stext & vbCrLf
                    End If
                    Inext_no = Inext_no + 1
                    Bpicked(Ipick) = True
                    If Inext_no > Imax_drug Or Inext_no > (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1) Then
                        Exit For
                    End If
                End If
            Next
        End If
        ' The box is overwritten even when nothing was chosen, leaving it blank.
        no_commentT.Text = Stext

    End Sub

    Private Sub no_previewB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles no_previewB.Click
        ' Preview runs with Bflug True, so the offsets are taken from the selected position label
        ' before the preview opens.
        NotebookHandlerPrint(mainB.PrinDocu, Nothing, True, True)
    End Sub
    ''' <summary>
    ''' Sets the output offsets, then either prints or previews through mainB.PrinDocu, or just
    ''' refreshes a PictureBox. Only one of Pri_obj and Pic_obj should be non-Nothing; when both are
    ''' Nothing it does nothing beyond resetting the offsets and choosing the printer.
    ''' </summary>
    Private Sub NotebookHandlerPrint(ByRef Pri_obj As System.Drawing.Printing.PrintDocument, ByRef Pic_obj As PictureBox,
                                     ByVal Bflug As Boolean, ByVal Bpreview As Boolean)
        ' Offsets start at 0 and stay there unless Bflug is True and a blue label exists, so
        ' printing without a selected cell starts at the page origin without the IniB offsets.
        SInote_x = 0
        SInote_y = 0
        ' Grade 2 and above choose the notebook printer; only grade 4 also sets its paper source.
        If mainB.Igrade > 1 Then
            調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_name(1))
        End If
        If mainB.Igrade = 4 Then
            調剤支援v12.PrintB.SetPaperSourcePrint(IniB.Ipr_PaperSource(1))
        End If
        If Bflug = True Then
            Dim bumn As Integer
            Dim bprint As Integer
            Dim rcolor As Color
            Dim looway As Short
            Dim ilp As Integer
            Dim jlp As Integer
            For ilp = 1 To IniB.I_men_yoko
                For jlp = 1 To IniB.I_men_tate
                    If no_positionL IsNot Nothing Then
                        rcolor = no_positionL((ilp - 1) * IniB.I_men_tate + jlp - 1).BackColor
                        If rcolor = Color.FromArgb(255, 0, 0, 255) Then
                            ' Because ilp is 1 to I_men_yoko, ilp Mod I_men_yoko is 0 only in the
                            ' last column, and both branches then give SI_men_width × (ilp − 1) +
                            ' SI_offset_x. For example, with 3 columns, width 60 and offset 5,
                            ' column 3 gives 125 and column 2 gives 65. The Y offset works the
                            ' same way with rows.
                            bumn = ilp Mod IniB.I_men_yoko
                            bprint = jlp Mod IniB.I_men_tate
                            '連続印刷文字ｘ位置設定
                            If bumn > 0 Then
                                SInote_x = IniB.SI_men_width * ((ilp Mod IniB.I_men_yoko) - 1) + IniB.SI_offset_x
                            Else
                                SInote_x = IniB.SI_men_width * (IniB.I_men_yoko - 1) + IniB.SI_offset_x
                            End If
                            '連続印刷文字Ｙ位置設定
                            If bprint > 0 Then
                                SInote_y = IniB.SI_men_height * ((jlp Mod IniB.I_men_tate) - 1) + IniB.SI_offset_y
                            Else
                                SInote_y = IniB.SI_men_height * (IniB.I_men_tate - 1) + IniB.SI_offset_y
                            End If
                        End If
                    End If

                Next
            Next
        End If
        Try
            ' TypeOf on Nothing is False, so a Nothing print object falls through to the
            ' PictureBox branch.
            If TypeOf Pri_obj Is System.Drawing.Printing.PrintDocument And Pic_obj Is Nothing Then
                調剤支援v12.PrintB.PapersSizePrint(1, False)
                If Bpreview = True Then
                    Dim ppdg As New System.Windows.Forms.PrintPreviewDialog
                    ' The PrintPage handler is attached only for the length of one print or
                    ' preview and removed straight after, so later jobs on the shared
                    ' PrintDocument do not draw the notebook as well.
                    AddHandler mainB.PrinDocu.PrintPage, AddressOf NotebookSparePrint
                    ppdg.Top = 5
                    ppdg.Left = 5
                    ppdg.Height = 600
                    ppdg.Width = 700
                    ppdg.BackColor = Color.FromArgb(255, 200, 200, 255)
                    ppdg.Document = mainB.PrinDocu
                    ppdg.ShowDialog()
                    RemoveHandler mainB.PrinDocu.PrintPage, AddressOf NotebookSparePrint
                Else
                    AddHandler mainB.PrinDocu.PrintPage, AddressOf NotebookSparePrint
                    mainB.PrinDocu.Print()
                    RemoveHandler mainB.PrinDocu.PrintPage, AddressOf NotebookSparePrint
                End If
            ElseIf TypeOf Pic_obj Is PictureBox And Pri_obj Is Nothing Then
                Pic_obj.Refresh()
            End If
        Catch appexp As System.Exception
            ' The handler is also removed on failure; removing one that is not attached has no
            ' effect.
            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf NotebookSparePrint
            MessageBox.Show(appexp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Draws one notebook page in millimetres at the stored offsets. The scale is the percentage in
    ''' no_baiCO ÷ 100, so "80" gives 0.8; the font size comes from no_FontSizeCO.
    ''' </summary>
    Private Sub NotebookSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        'Spare印刷ボタン   部品の印刷に使う
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        NotebookPriPrint(e, SInote_x, SInote_y,
                         IniB.SI_text_width, Val(no_baiCO.Text) / 100,
                         Val(no_FontSizeCO.Text), True)
    End Sub

    Private Sub no_paperP_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles no_paperP.MouseDown
        ' Dividing by &H100000 turns MouseButtons.Left into 1 and Right into 2.
        Dim Button As Integer = e.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = e.X
        Dim y As Single = e.Y
        ' Only the press y is kept, as the reference for drag scrolling.
        Ldown_y = y
    End Sub

    Private Sub no_paperP_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles no_paperP.MouseMove
        Dim Button As Integer = e.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = e.X
        Dim y As Single = e.Y
        If Button = 1 Then
            If no_basePA.Height <= no_paperP.Height Then
                ' The drag distance is added up into L_move_y, which becomes the picture box's
                ' Top, negative when scrolled down.
                L_move_y = L_move_y + (y - Ldown_y)
                ' The box can't be dragged below the top, and the scroll stops at base height −
                ' 1000, so with a 400-pixel base the Top goes no lower than −600.
                If L_move_y > 0 Then
                    L_move_y = 0
                    no_paperP.Top = 0
                ElseIf L_move_y < (no_basePA.Height - 1000) Then
                    L_move_y = (no_basePA.Height - 1000)
                    no_paperP.Top = L_move_y
                Else
                    ' Growing the height as the top moves up keeps the bottom edge one pixel below
                    ' the base panel. For example, with a base of 400 and L_move_y of −200, the
                    ' height becomes 601.
                    no_paperP.Height = no_basePA.Height - L_move_y + 1
                    no_paperP.Top = L_move_y
                End If
            End If
        End If
    End Sub

    Private Sub no_paperP_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles no_paperP.MouseUp
        Dim Button As Integer = e.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        ' After a drag, a box shorter than SIend_iti is extended to SIend_iti + 200, and then it
        ' is repainted once.
        If no_paperP.Height < SIend_iti Then
            no_paperP.Height = SIend_iti + 200
        End If
        Bpaint = True
        no_paperP.Refresh()
    End Sub

    Private Sub no_paperP_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles no_paperP.Paint
        Dim SIprint_len As Single
        If Bpaint = False Then Exit Sub
        ' The notebook is drawn only when the current prescription's button state is 3.
        If InsuDataB.IpresBUTTONstate(InsuDataB.IpresNo) <> 3 Then Exit Sub
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' The preview is drawn at the origin with the same width, scale and font inputs as
        ' NotebookSparePrint, without the print offsets.
        SIprint_len = NotebookPicPrint(e, 0, 0, IniB.SI_text_width, Val(no_baiCO.Text) / 100, Val(no_FontSizeCO.Text), True)
        Bpaint = False
        ' The returned length is shown truncated to whole millimetres.
        lengthL.Text = "印刷長さ " & Int(SIprint_len) & " mm"
    End Sub

End Class
