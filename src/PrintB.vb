' Printing helpers built around the PrintDocument mainB.PrinDocu and the Graphics of print or
' paint events. Setup routines choose the printer, paper size, orientation and tray on that
' document before a job starts. Drawing routines are then called from a page handler with the
' event arguments and coordinates in the Graphics' current unit, which an SHscale argument may
' change or convert. CenterX, RightX and LeftEdge compute x positions, and WidthFont fits a font
' or a string to a cell; the three DataGridView table routines share these helpers. Those routines
' draw one page per call, carry row, column, page and total state between calls in ByRef
' arguments, and set e.HasMorePages. The text routines return the next free x or y so output can
' be stacked, and the barcode routines draw bars with FillRectangle or hand a QR code to the
' DotNetBarcode component.
Imports System.Drawing.Printing
Module PrintB

    Public Sub FontYomi(ByVal Sbai As Double)

    End Sub


    '*****************************************************
    '関数名:Public Sub SetPrinterPrint()   
    '機能　：印刷に使用するプリンターを設定する
    '引数　:
    '         I strPrtName :   プリンタ名の文字列 
    '戻り値 :
    '
    '*****************************************************
    Public Sub SetPrinterPrint(ByVal strPrtName As String)
        Dim Pname As String
        ' Compares each installed printer name with the requested one. PrinterName changes only on
        ' an exact match, so an unknown name leaves the document on whatever printer it already
        ' had. Exit For stops at the first match.
        For Each Pname In Printing.PrinterSettings.InstalledPrinters
            If Pname = strPrtName Then
                mainB.PrinDocu.PrinterSettings.PrinterName = strPrtName
                Exit For
            End If
        Next Pname

    End Sub

    '*****************************************************
    '関数名:Public Sub PapersSizePrint(ByVal SformSize As String)   
    '機能　：印刷に使用する用紙の設定
    '引数　:
    '         I なし
    '戻り値 :
    '         S なし
    '*****************************************************
    Public Sub PapersSizePrint(ByVal SHpaperSize As Integer, ByVal Byoko As Boolean)
        ' Reads the paper list from the document's current PrinterSettings, so SetPrinterPrint
        ' must run first if the list should come from the chosen printer rather than the previous
        ' one.
        Dim prtSetting As System.Drawing.Printing.PrinterSettings = mainB.PrinDocu.PrinterSettings
        Dim PaperSize As System.Drawing.Printing.PaperSize
        '用紙サイズを設定
        If SHpaperSize = 1 Then
            For Each PaperSize In prtSetting.PaperSizes
                If PaperSize.Kind = Printing.PaperKind.A4 Then
                    mainB.PrinDocu.DefaultPageSettings.PaperSize = PaperSize
                    Exit For
                End If
            Next
        ElseIf SHpaperSize = 2 Then
            For Each PaperSize In prtSetting.PaperSizes
                If PaperSize.Kind = Printing.PaperKind.B5 Then
                    mainB.PrinDocu.DefaultPageSettings.PaperSize = PaperSize
                    Exit For
                End If
            Next
        ElseIf SHpaperSize = 3 Then
            For Each PaperSize In prtSetting.PaperSizes
                If PaperSize.Kind = Printing.PaperKind.A5 Then
                    mainB.PrinDocu.DefaultPageSettings.PaperSize = PaperSize
                    Exit For
                End If
            Next
        End If

        ' Orientation is written on every call whatever the size code, so a call with code 0 and
        ' Byoko False still forces portrait.
        If Byoko = True Then mainB.PrinDocu.DefaultPageSettings.Landscape = True Else mainB.PrinDocu.DefaultPageSettings.Landscape = False

    End Sub

    '*****************************************************
    '関数名:Public Sub SetPaperSourcePrint(ByVal strTrayName As String)   
    '機能　：印刷に使用するプリンターのトレイを設定する
    '引数　:
    '         IpaperSource :   給紙トレイの番号 
    '戻り値 :
    '
    '*****************************************************
    Public Sub SetPaperSourcePrint(ByVal IpaperSource As Integer)
        'IpaperSource:トレイ番号
        'S -----------------------------------------------------------
        Try
            ' PaperSources is indexed from zero in the order the printer reports. An index outside
            ' the list raises an exception that the empty Catch swallows, and the previous tray
            ' stays selected.
            mainB.PrinDocu.DefaultPageSettings.PaperSource = mainB.PrinDocu.PrinterSettings.PaperSources(IpaperSource)
        Catch ex As Exception
        End Try
        'E -----------------------------------------------------------

    End Sub

    '*****************************************************
    '関数名:Public Sub SetPaperSizePrint(ByVal Ssize As String)
    '機能　：印刷に使用する用紙の設定
    '引数　:
    '       Ssize   :   印刷する用紙名称 (例：”A4”)
    '戻り値 :
    '
    '使用例 Call SetPaperSizePrint("A4")
    '*****************************************************
    Public Sub SetPaperSizePrint(ByVal Ssize As String)
        Dim psize As PaperSize
        With mainB.PrinDocu.PrinterSettings
            Try
                ' Matches PaperName exactly, and paper names are the strings the driver reports,
                ' so a call with "A4" works only when the driver names that size "A4". With no
                ' match, or on an exception, the current size is kept. Unlike PapersSizePrint,
                ' this routine does not touch orientation.
                For Each psize In .PaperSizes
                    If psize.PaperName = Ssize Then
                        mainB.PrinDocu.DefaultPageSettings.PaperSize = psize
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End With
    End Sub

    '**************************************************************************************************
    Function CenterX(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Stext As String, ByVal FontMozi As Font, ByVal S_iti As Single, ByVal E_iti As Single) As Single
        '関数名:Public Function CenterX(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Stext As String, ByVal FontMozi As Font, ByVal S_iti As Single, ByVal E_iti As Single) As Single
        '機能　：センター揃え位置の取得
        'SItopX  :    制限エリア開始座標(左上隅)X座標 単位0.1mm
        'SIendX  :    制限エリア終了座標(右下隅)X座標 単位0.1mm
        'MeasureString の単位はPoint
        'Ⅴ印刷する文字列
        'VI印刷エリア左側
        'ⅥI印刷エリア右側
        'VI戻り値　センター位置
        '印刷の単位指定 mmエリアと文字

        Dim SHstrikepx As Integer
        Dim SGsize As SizeF = New SizeF()

        Dim SGcenter As Single     'センター（キャラクターの開始位置）
        Dim SGmojisize As Single

        ' SGcenter first holds the width of the area. A reversed area, with its end left of its
        ' start, returns the start unchanged.
        SGcenter = E_iti - S_iti
        If SGcenter < 0 Then
            CenterX = S_iti
            Exit Function
        End If

        ' MeasureString reports in the Graphics' current PageUnit, so S_iti and E_iti must be in
        ' that unit too. Assigning the width to the Integer SHstrikepx rounds it to a whole number
        ' before the comparison.
        SGsize = e.Graphics.MeasureString(Stext, FontMozi)   'の単位 ポイント 
        SHstrikepx = SGsize.Width

        '文字が入る長さを取得
        If SHstrikepx >= SGcenter Then
            ' Text as wide as the area or wider is placed at the start rather than shifted left,
            ' so it can run past E_iti.
            CenterX = S_iti
            Exit Function
        End If

        '戻り値
        SGmojisize = (SGcenter - SHstrikepx) / 2
        ' Half the spare width is added to the start, and CInt rounds the sum. Example: S_iti 10,
        ' E_iti 60 and a measured width of 20.4 give a width of 20, a spare half of 15 and a
        ' result of 25.
        CenterX = CInt(S_iti + SGmojisize)

    End Function

    ''' <summary>
    ''' Returns the x at which text must start so that its measured right edge lands on E_iti, in
    ''' the Graphics' current page unit. Unlike CenterX it takes no left bound; the only lower limit
    ''' is zero.
    ''' </summary>
    Function RightX(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Stext As String, ByVal FontMozi As Font, ByVal E_iti As Single) As Single

        '関数名:Public Function CenterX(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Stext As S
        '                                tring， ByVal FontMozi As Font，
        '                                ByVal S_iti As Single, ByVal E_iti As Single) As Single
        '機能　：センター揃え位置の取得
        'SItopX  :    制限エリア開始座標(左上隅)X座標 単位0.1mm
        'SIendX  :    制限エリア終了座標(右下隅)X座標 単位0.1mm
        'MeasureString の単位はPoint
        'Ⅴ印刷する文字列
        'VI印刷エリア左側
        'ⅥI印刷エリア右側
        'VI戻り値　センター位置
        '印刷の単位指定 mmエリアと文字

        Dim SGsize As SizeF = New SizeF()

        Dim SGcenter As Single     'センター（キャラクターの開始位置）
        Dim SGmojisize As Single      '文字列の長さ（ptポイント）

        SGsize = e.Graphics.MeasureString(Stext, FontMozi)
        SGmojisize = SGsize.Width

        ' Example: E_iti 100 and a measured width of 30 give a start of 70. Text wider than E_iti
        ' gives a negative start, which the clamp raises to 0, so the text begins at the page
        ' origin and overflows to the right.
        SGcenter = E_iti - SGmojisize
        '縮小
        If SGcenter < 0 Then
            SGcenter = 0
        ElseIf SGcenter > E_iti Then
            SGcenter = E_iti
        End If

        RightX = SGcenter

    End Function
    'ロジック 
    '**************************************************************************************************
    '関数名:Public Sub PrintRichTextBox( ByVal e As System.Drawing.Printing.PrintPageEventArgs, 
    '                                        ByVal objRT As Object，
    '                                        ByVal Sdata As String,  {RichTextBox}
    '                                        ByVal SItopX As Single, {制限エリア開始座標(左上隅)X座標 単位0.1mm}
    '                                        ByVal SItopY As Single, {制限エリア開始座標(左上隅)Y座標 単位0.1mm」
    '                                        ByVal SIendX As Single, {制限エリア終了座標(右下隅)X座標 単位0.1mm}
    '                                        ByVal SIendY As Single, {制限エリア終了座標(右下隅)Y座標 単位0.1mm}
    '                                        ByVal ISpace As Single, {キャラクター間のスペース 単位0.1mm}
    '                                        ByVal SIbairitu As Single, {文字の大きさ（10Pを1とする）}
    '                                        ByVal SHscale As Integer) {縮小拡大 1.印刷できるエリアの取得}
    '目的：印刷情報をプリント指示
    'パラメータ:    由来.NBF
    '
    'SItopX  :    制限エリア開始座標(左上隅)X座標 単位0.1mm
    'SItopY  :    制限エリア開始座標(左上隅)Y座標 単位0.1mm
    'SIendX  :    制限エリア終了座標(右下隅)X座標 単位0.1mm
    'SIendY  :    制限エリア終了座標(右下隅)Y座標 単位0.1mm
    'ISpace  :    キャラクター間のスペース 単位0.1mm
    'SIbairitu  :    文字の大きさ（10Pを1とする）

    Public Sub PrintRichTextBox(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                ByRef objRT As System.Windows.Forms.RichTextBox, _
                                ByVal Sdata As String, _
                                ByVal SItopX As Single, ByVal SItopY As Single, _
                                ByVal SIendX As Single, ByVal SIendY As Single, _
                                ByVal SIspace As Single, ByVal SIbairitu As Single, ByVal SHscale As Integer)

        'RichTextBoxに記載した データを印字する

        Dim myFont As Font
        ' SSyonge_le is the length of the current line. SGokuLen is the offset of that line's
        ' first character in the control's text, and the two together select characters one at a
        ' time.
        Dim SSyonge_le As Integer
        Dim SGokuLen As Integer = 0     'データを削除 ずらしていく長さ

        Dim SGNowX As Single
        Dim SGNowY As Single
        Dim SIlineHi As Single = 0

        Dim objFontG As PrintFontLen = New PrintFontLen

        '初期値
        Dim PrintStr As String
        Dim strLine() As String
        Dim SwStr As String

        Dim SGsiseX As Single     '1mmがいくつのドットか
        Dim SGsiseY As Single     '1mmがいくつのドットか

        Dim SfontBru As Brush
        Dim G As Graphics = e.Graphics

        ' 1440 / Dpi is the number of 1/1440-inch units in one device dot. These factors change
        ' the area only when SHscale is 3.
        SGsiseX = 1440 / G.DpiX   '1mmがいくつのドットか
        SGsiseY = 1440 / G.DpiY   '1mmがいくつのドットか

        ' Lines splits the text at its line breaks. The loop below walks these lines but reads
        ' each character's text, font and color back through the selection, so printing moves the
        ' control's selection as a side effect.
        strLine = objRT.Lines

        Const KAISEKISIZE As Single = 56.7   '1440単位をｃｍ/100に変換  'と規定
        Dim SGkaisu_kan As Single = KAISEKISIZE / SGsiseX   '印字 ずれているのを修正 2インチが1.96インチになっているような
        Dim SGkaisu_kanY As Single = KAISEKISIZE / SGsiseY

        '戻り先の座標を保持
        Select Case SHscale
            ' SHscale 2 switches the event Graphics to millimetres. The change stays in effect for
            ' everything drawn after this call on the same page, including drawing by other
            ' routines.
            Case 2     'CM表示の場合
                G.PageUnit = GraphicsUnit.Millimeter
            Case 3     'NBF表示の場合
                ' SHscale 3 divides every edge by 1440 / Dpi; at 96 dpi the factor is 15, so 1500
                ' becomes 100. Any other SHscale leaves the area in the current page unit.
                SItopX = SItopX / SGsiseX
                SItopY = SItopY / SGsiseY
                SIendX = SIendX / SGsiseX
                SIendY = SIendY / SGsiseY

        End Select

        SGNowY = SItopY    '現在印字している場所

        ' Each logical line restarts at the left edge. SIlineHi collects the tallest character of
        ' the current visual line, so the next line moves down by exactly that much.
        For SShang_i = 0 To UBound(strLine)
            SGNowX = SItopX           '現在印字している場所

            SIlineHi = 0
            SwStr = strLine(SShang_i)

            SSyonge_le = Len(SwStr)

            For SSretu_i = 0 To SSyonge_le - 1

                ' SGokuLen + SSretu_i is the position in the control's text. Selecting one
                ' character at a time lets SelectionFont and SelectionColor return that
                ' character's own formatting.
                objRT.SelectionStart = SGokuLen + SSretu_i
                objRT.SelectionLength = 1
                PrintStr = objRT.SelectedText

                ' When DX_BasB.Ilabel_flug is 1, each of the characters * $ # ! % \ is replaced by
                ' a whole string and measured and drawn as one unit. The replacements are Sdata, a
                ' kihonT1 date formatted yyyy/M/d with 調剤, kihonT0 with 様, and values from
                ' PrivateB7. CDate raises an exception if kihonT1.Text is not a date.
                If DX_BasB.Ilabel_flug = 1 Then
                    If PrintStr = "*" Then PrintStr = Sdata
                    If PrintStr = "$" Then PrintStr = Format(CDate(DX_yakutaiF.kihonT1.Text), "yyyy/M/d") & " 調剤"
                    If PrintStr = "#" Then PrintStr = DX_yakutaiF.kihonT0.Text & " 様"
                    If PrintStr = "!" Then PrintStr = PrivateB7.C_tenmei
                    If PrintStr = "%" Then PrintStr = PrivateB7.C_position & " " & DX_yakutaiF.kihonT2.Text
                    If PrintStr = "\" Then PrintStr = PrivateB7.C_tel
                End If

                ' The font takes the character's face and its size times SIbairitu; size 10 with
                ' SIbairitu 1.5 prints at 15. Only Bold is carried over, so italic or underlined
                ' text in the control prints in the regular style.
                If objRT.SelectionFont.Bold Then
                    myFont = New Font(objRT.SelectionFont.Name, objRT.SelectionFont.Size * SIbairitu, FontStyle.Bold)
                Else
                    myFont = New Font(objRT.SelectionFont.Name, objRT.SelectionFont.Size * SIbairitu)
                End If

                '縦方向印字チェック
                If SIendY < SGNowY + (e.Graphics.MeasureString(PrintStr, myFont)).Height Then myFont.Dispose() : Exit Sub
                ' Horizontal wrap: advance widths are taken at 0.85 of MeasureString's width, so
                ' characters sit closer than the padded measurement. If the character would pass
                ' SIendX, x returns to the left edge and y moves down by the line height plus
                ' SIspace times SIbairitu before the character is drawn.
                If SIendX < SGNowX + (e.Graphics.MeasureString(PrintStr, myFont)).Width * 0.85 Then
                    SGNowY = SGNowY + SIlineHi + (SIspace * SIbairitu)
                    SGNowX = SItopX
                    SIlineHi = 0
                End If

                ' The brush takes this character's color and is disposed right after drawing, so
                ' one brush and one font are created for every character.
                SfontBru = New SolidBrush(objRT.SelectionColor)
                e.Graphics.DrawString(PrintStr, myFont, SfontBru, SGNowX, SGNowY)
                SfontBru.Dispose()

                ' Example: a measured width of 20 advances x by 17.
                SGNowX = SGNowX + (e.Graphics.MeasureString(PrintStr, myFont)).Width * 0.85     '次の開始キャラクタ
                '高さの取得
                If SIlineHi < (e.Graphics.MeasureString(PrintStr, myFont)).Height Then SIlineHi = (e.Graphics.MeasureString(PrintStr, myFont)).Height
                myFont.Dispose()

            Next SSretu_i

            ' Adds the line length plus one for the line break, so the next line's first character
            ' is found at the right offset. Each break counts as a single character in the
            ' control's text, which is what keeps these offsets in step with Lines.
            SGokuLen = SGokuLen + SSyonge_le + 1
            ' After a logical line, y moves down by its tallest character plus SIspace times
            ' SIbairitu. An empty line keeps a height of 0 and so moves down by the spacing alone.
            SGNowY = SGNowY + SIlineHi + (SIspace * SIbairitu)
        Next SShang_i

        ' This only clears the local reference. The Graphics belongs to the print event and is not
        ' disposed here.
        G = Nothing
    End Sub

    '***************************************************************************************************
    '関数名:October 21, 2008, 8:59 PM
    '機能　：水平方向の描画
    '引数　:PrintPageEventArgs  : 印刷情報
    '       Sdata : 印刷するデータ
    '       FontMozi、Font を設定する
    '       FontBrush,SolidBrushを設定する
    '       S_iti     :   描画するY座標 単位0.1mm
    '戻り値 :
    '**************************************************************************************************
    Function PrintEndX(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Sdata As String, ByVal FontMozi As Font, _
                       ByVal FontBrush As Brush, ByVal S_Xiti As Single, _
                       ByVal S_Yiti As Single) As Single
        Dim SIprintsize As Single

        ' Errors in drawing or measuring are skipped. If measuring fails, the width stays 0 and
        ' the function returns S_Xiti.
        On Error Resume Next

        Dim G As Graphics
        Dim SPrintSizeF As SizeF = New SizeF()

        G = e.Graphics

        G.DrawString(Sdata, FontMozi, FontBrush, S_Xiti, S_Yiti)
        SPrintSizeF = G.MeasureString(Sdata, FontMozi)  '印刷の大きさを取得
        SIprintsize = SPrintSizeF.Width
        ' Returns the x just past the drawn text, in the Graphics' page unit, so callers can chain
        ' strings along one line; text 30 wide drawn at 10 returns 40.
        PrintEndX = S_Xiti + SIprintsize

        G = Nothing

    End Function

    '*************************************************************************************************
    '関数名:October 21, 2008, 8:59 PM
    '機能　：1mmを設定するフォントの大きさで印刷 SGDPIYp 
    '引数　:
    '　印刷基準：単位1mm
    '    　   PrintPageEventArgs  : 印刷情報（印刷用グラフィック情報)
    '       Stext : 印刷するデータ
    '       FontMozi、Font を設定する
    '       FontBrush,SolidBrushを設定する
    '       SIleftX    :   描画するX 座標 単位1mm
    '       SIrightX, Y  :   右側の移動目安、描画するY座標 単位1mm
    '       SIkankaku :   行間隔 単位mm
    '       SIsheet_topY :  シートの印刷可能開始Y座標 単位mm
    '       SIsheet_endY  :   シートの印刷可能終了Y座標 単位mm
    '戻り値 :
    '**************************************************************************************************
    Function PrintTextYmm(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Stext As String, ByVal FontMozi As Font, _
                                         ByVal FontBrush As Brush, ByVal SIleftX As Single, _
                                         ByVal SItopY As Single, ByVal SIrightX As Single, _
                                         ByVal SIkankaku As Single, ByVal SIsheet_topY As Single, ByVal SIsheet_endY As Single) As Single

        Dim SSpo_i As Integer
        Dim SIprintsize As Single
        Dim SNowY, SSizeW, SSizeH As Single
        Dim SSizeX, SSizeY As Single
        Dim SStext, SStext0 As String

        ' Errors are skipped statement by statement and the loop carries on. The returned y then
        ' counts only the lines whose height was measured.
        On Error Resume Next

        Dim G As Graphics

        G = e.Graphics

        SNowY = SItopY
        ' Empty text, a reversed or negative horizontal span, a top above zero or above
        ' SIsheet_topY, or a gap below -2 each return SItopY with nothing drawn. A caller can tell
        ' that nothing was printed by comparing the result with the y it passed.
        If Stext = "" Then       '印刷情報がなかったら
            PrintTextYmm = SNowY
            Exit Function
        End If

        If SIleftX >= SIrightX Or SIleftX < 0 Then
            PrintTextYmm = SNowY
            Exit Function
        End If

        If SItopY < 0 Or SItopY < SIsheet_topY Or SIkankaku < -2 Then
            PrintTextYmm = SNowY
            Exit Function
        End If

        ' The usable width. Each drawn line is the longest prefix of the remaining text that
        ' measures within it.
        SSizeW = SIrightX - SIleftX
        SStext = Stext

        While SStext <> ""
            SIprintsize = G.MeasureString(SStext, FontMozi).Width

            ' Text that fits goes out as one line. Only text wider than the area is split,
            ' character by character.
            If SIprintsize > SSizeW Then
                SSpo_i = 1
                SIprintsize = G.MeasureString(Left(SStext, SSpo_i), FontMozi).Width
                ' Grows the prefix one character at a time until it no longer fits, then the line
                ' takes one character fewer. Each drawn line is therefore the longest prefix that
                ' fits, and always at least one character.
                Do While SIprintsize <= SSizeW
                    SSpo_i = SSpo_i + 1
                    SIprintsize = G.MeasureString(Left(SStext, SSpo_i), FontMozi).Width
                Loop
                ' Forcing at least 2 means one character is still taken when the first character
                ' alone is wider than the area, so every pass shortens the text and the outer loop
                ' ends.
                If SSpo_i < 2 Then SSpo_i = 2

                ' Example: if prefixes of 1 to 4 characters fit and 5 does not, SSpo_i ends at 5,
                ' four characters are drawn and Mid resumes at the fifth. The inner loop always
                ' stops, because the whole remainder already measured wider than the area.
                SStext0 = Left(SStext, SSpo_i - 1)
                SStext = Mid(SStext, SSpo_i)
            Else
                SStext0 = SStext
                SStext = ""
            End If

            SSizeX = SIleftX
            SSizeY = SNowY

            G.DrawString(SStext0, FontMozi, FontBrush, SSizeX, SSizeY)
            SSizeH = G.MeasureString(SStext0, FontMozi).Height
            ' Lines stack by their measured height plus SIkankaku, so a gap between -2 and 0 makes
            ' lines overlap slightly. The loop stops only when the text is used up, so the caller
            ' must leave enough room below.
            SNowY = SNowY + SSizeH + SIkankaku
            ' DoEvents lets the application process pending window messages between lines, so
            ' other event handlers can run while the page is being drawn.
            Application.DoEvents()
        End While

        ' Returns the y one gap below the last line, ready for the next block of text.
        PrintTextYmm = SNowY
        G = Nothing

    End Function

    '**************************************************************************************************
    '関数名:Function PrintTextYmm(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Stext As String, ByVal FontMozi As Font, _
    '                                         ByVal FontBrush As Brush, ByVal SIleftX As Single, _
    '                                         ByVal SItopY As Single, ByVal SIrightX As Single, _
    '                                         ByVal SIkankaku As Single, ByVal SIsheet_topY As Single, ByVal SIsheet_endY As Single) As Single
    'October 21, 2008, 8:59 PM
    '機能　：1mmを設定するフォントの大きさで印刷
    '引数　:
    '　印刷基準：単位1mm
    '    　   PrintPageEventArgs  : 印刷情報（印刷用グラフィック情報)
    '       Stext : 印刷するデータ
    '       FontMozi、Font を設定する
    '       FontBrush,SolidBrushを設定する
    '       SIleftX    :   描画するX 座標 単位1mm
    '       SIrightX, Y  :   右側の移動目安、描画するY座標 単位1mm
    '       SIkankaku :   行間隔 単位mm
    '       SIsheet_topY :  シートの印刷可能開始Y座標 単位mm
    '       SIsheet_endY  :   シートの印刷可能終了Y座標 単位mm
    '戻り値 :
    '**************************************************************************************************
    Function PrintTextYmmPic(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Stext As String, ByVal FontMozi As Font, _
                                         ByVal FontBrush As Brush, ByVal SIleftX As Single, _
                                         ByVal SItopY As Single, ByVal SIrightX As Single, _
                                         ByVal SIkankaku As Single, ByVal SIsheet_topY As Single, ByVal SIsheet_endY As Single) As Single

        Dim SSpo_i As Integer
        Dim SIprintsize As Single
        Dim SNowY, SSizeW, SSizeH As Single
        Dim SSizeX, SSizeY As Single
        Dim SStext, SStext0 As String

        On Error Resume Next

        Dim G As Graphics

        G = e.Graphics

        SNowY = SItopY
        If Stext = "" Then       '印刷情報がなかったら
            PrintTextYmmPic = SNowY
            Exit Function
        End If

        If SIleftX >= SIrightX Or SIleftX < 0 Then
            PrintTextYmmPic = SNowY
            Exit Function
        End If

        ' Same layout as PrintTextYmm, but on a PaintEventArgs Graphics for drawing on a control.
        ' Here any negative SIkankaku rejects the call, whereas the print version accepts values
        ' down to -2.
        If SItopY < 0 Or SItopY < SIsheet_topY Or SIkankaku < 0 Then
            PrintTextYmmPic = SNowY
            Exit Function
        End If

        SSizeW = SIrightX - SIleftX
        SStext = Stext

        While SStext <> ""
            SIprintsize = G.MeasureString(SStext, FontMozi).Width

            If SIprintsize > SSizeW Then
                SSpo_i = 1
                SIprintsize = G.MeasureString(Left(SStext, SSpo_i), FontMozi).Width
                Do While SIprintsize <= SSizeW
                    SSpo_i = SSpo_i + 1
                    SIprintsize = G.MeasureString(Left(SStext, SSpo_i), FontMozi).Width
                Loop
                ' As in PrintTextYmm, the prefix grows until it overflows, and the floor of 2
                ' guarantees one character per line so the loop always ends.
                If SSpo_i < 2 Then SSpo_i = 2

                SStext0 = Left(SStext, SSpo_i - 1)
                SStext = Mid(SStext, SSpo_i)
            Else
                SStext0 = SStext
                SStext = ""
            End If

            SSizeX = SIleftX
            SSizeY = SNowY

            G.DrawString(SStext0, FontMozi, FontBrush, SSizeX, SSizeY)
            SSizeH = G.MeasureString(SStext0, FontMozi).Height
            SNowY = SNowY + SSizeH + SIkankaku
            ' Inside a Paint handler, DoEvents can let further paint or input events run before
            ' this drawing finishes.
            Application.DoEvents()
        End While

        PrintTextYmmPic = SNowY
        G = Nothing

    End Function

    ''' <summary>
    ''' Draws a fixed sample in the Graphics' page unit: the text Sample Text in black Arial 16
    ''' inside a 200 by 50 rectangle at 150, 150, outlined with a black pen. The StringFormat
    ''' centers the text horizontally only, so it sits at the top of the box.
    ''' </summary>
    Sub DrawStringRectangleFFormat(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Set up string.
        Dim myFont As Font
        Dim myBrush As SolidBrush
        Dim myPen As Pen
        Dim myString As String
        Dim myStringFormat As StringFormat
        Dim myRectF As RectangleF

        '初期値
        myString = "Sample Text"
        myFont = New Font("Arial", 16)
        myBrush = New SolidBrush(Color.Black)
        myPen = New Pen(Color.Black)

        ' Define rectangle for string.

        Dim rectX As Single = 150
        Dim rectY As Single = 150
        Dim rectWidth As Single = 200
        Dim rectHeight As Single = 50
        myRectF = New RectangleF(rectX, rectY, rectWidth, rectHeight)

        e.Graphics.DrawRectangle(myPen, rectX, rectY, rectWidth, rectHeight)

        ' Draw string centered in rectangle.
        myStringFormat = New StringFormat()
        myStringFormat.Alignment = StringAlignment.Center
        e.Graphics.DrawString(myString, myFont, myBrush, myRectF, myStringFormat)
    End Sub
    '*****************************************************************************************************************************
    '関数名:Function PrintDataGridView（ByVal e As System.Drawing.Printing.PrintPageEventArgs， ByVal objG As Object，
    '                                         ByVal IrowSuu As Integer， ByVal IcolSuu As Integer，
    '                                         ByVal SIline_width As Single， ByVal Ifontsize As Integer，
    '                                         ByVal SItopX As Single， ByVal SItopY As Single，
    '                                         ByVal SIendX As Single， ByVal SIendY As Single，
    '                                         ByVal ItopGX As Integer， ByVal ItopGY As Integer，
    '                                         ByVal IendGX As Integer， ByVal IendGY As Integer，
    '                                         ByVal SIspace As Single， ByVal SHscale As Integer，
    '                                         ByVal SHrestrct As Integer， Bpage As Boolean) As Single
    'IrowSuu :     印刷する行数
    'IcolSuu :     印刷する列数
    'SItopX  :    制限エリア開始座標(左上隅)X座標 単位0.1mm
    'SItopY  :    制限エリア開始座標(左上隅)Y座標 単位0.1mm
    'SIendX  :    制限エリア終了座標(右下隅)X座標 単位0.1mm
    'SIendY  :    制限エリア終了座標(右下隅)Y座標 単位0.1mm
    'ItopGX  :     印刷開始列 
    'IendGX  :     印刷終了列
    'ItopGY  :     印刷開始行
    'IendGY  :    印刷終了行
    'SIspace  :    キャラクター間のスペース 単位0.1mm
    'SIbairitu  :    文字の大きさ（10Pを1とする）
    'SHscale  :    印刷設定 [ 0.mmﾃﾞﾌｫﾙﾄのまま，1. hm単位（1/100ﾐﾘ），2．ｍｍ単位，3. point（ｗ標準)]
    'SHrestrct  :    文字印刷制限　[1. 文字制限をかけない，2．文字を伸縮して文字制限に合わせる，3.文字を削除して文字制限に合わせる]
    '戻り値 :  実制限文字数
    'Boolean
    '*****************************************************************************************************************************
    Function PrintDataGridViewSetHirei(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef ObjG As DataGridView, _
                                         ByRef Irow As Integer, ByRef Ipage_suu As Integer, ByRef IrowNo As Integer, _
                                         ByRef DOallSum() As Double, _
                                         ByVal SIline_width As Single, ByVal Ifontsize As Integer, _
                                         ByVal SItopX As Single, ByVal SItopY As Single, _
                                         ByVal SIendX As Single, ByVal SIendY As Single, _
                                         ByVal ItopGX As Integer, ByVal ItopGY As Integer, ByVal IendGX As Integer, ByVal IendGY As Integer, _
                                         ByVal SIspace As Single, _
                                         ByVal SHscale As Integer, ByVal SHrestrct As Integer, ByVal Bpage As Boolean, _
                                         ByVal Ssum As String, _
                                         ByVal BallSum As Boolean, _
                                         ByVal BprintFrugRow As Boolean, _
                                         ByVal BGridSum As Boolean) As Boolean

        ' Draws one page of a DataGridView as a ruled table. Between calls the caller keeps the
        ' cursor Irow, the page counter Ipage_suu, the running number IrowNo and the running
        ' totals DOallSum, all of which this function advances. With Irow 0 the first data row is
        ' ItopGY. DOallSum needs at least as many elements as printed columns. Returns True when
        ' the page is finished and False when an error jumped to ErrorHandler.
        Dim SHcount As Integer      '行カウンタ
        Dim SHkazu As Integer       '列カウンタ
        Dim Bprint As Boolean      '印刷
        Dim BprintRow As Boolean      '印刷

        Dim DOsum() As Double
        Dim SHcol_i, SHhiki_suu, SHvarma_suu As Integer     '印刷行、列数
        Dim SHShang_i, SHretu_i As Integer     '印刷カウンタ
        Dim SHsum_end As Integer     '集計する最後の列
        Dim SHheader_suu As Integer     '見出し番号
        Dim StrGridPrint As SolidBrush
        Dim StrGridInage As SolidBrush
        Dim Sfont As System.Drawing.Font

        ' Sfont_MS is the base font at Ifontsize points. It sets the row height and prints the
        ' page number, while cell text uses Sfont, which WidthFont replaces for every cell.
        Dim Sfont_MS As System.Drawing.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", CSng(Ifontsize))

        Dim PenGrid As System.Drawing.Pen
        Dim PenGridM As System.Drawing.Pen

        Dim Dmatrix(), DmatrixHeader() As Single       '大きさの比率を表す
        Dim DokoFlug As Boolean     'どこまで書いたか
        Dim SIlineStart As Single     '行開始列=０
        Dim SIenterY As Single
        Dim SItohaba As Single

        Dim DSIenterY As Single
        Dim kei As Single
        Dim SGCoy As Single

        'フォントデータテストの時 
        Dim SheightRow As Single     '行の高さ
        Dim Ksum As Single
        Dim SmsgSize As SizeF = New SizeF()

        Dim objFontG As PrintFontLen

        Dim dFont As PrintFontDel

        Dim strW As String

        '初期値
        PrintDataGridViewSetHirei = 0  '値の引き渡し設定

        StrGridPrint = Nothing      '印刷するブラシ 黒
        Sfont = Nothing     'フォントの設定なし

        StrGridPrint = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 0))     '印刷するブラシ 黒
        StrGridInage = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 200, 0, 80))     '印刷するブラシ 赤

        ' Inner rules use SIline_width. The header underline and the outer frame use the second
        ' pen, twice as wide.
        PenGrid = New System.Drawing.Pen(System.Drawing.Color.Black, SIline_width)    '線
        PenGridM = New System.Drawing.Pen(System.Drawing.Color.Black, SIline_width * 2)    '線
        objFontG = New PrintFontLen
        dFont = New PrintFontDel

        ReDim DmatrixHeader(2)

        ' On Error GoTo is set only after the pens and brushes exist, so ErrorHandler can always
        ' dispose them.
        On Error GoTo ErrorHandler

        Dim G As Graphics
        Dim SkayX, SkayY As Single     '1mmがいくつのドットか

        G = e.Graphics

        SkayX = 1440 / G.DpiX   '1mmがいくつのドットか
        SkayY = 1440 / G.DpiY   '1mmがいくつのドットか

        '戻り先の座標を保持
        Select Case SHscale
            Case 2     'CM表示の場合
                G.PageUnit = GraphicsUnit.Millimeter
            Case 3     'NBF表示の場合
                SItopX = SItopX / SkayX
                SItopY = SItopY / SkayY
                SIendX = SIendX / SkayX
                SIendY = SIendY / SkayY
                ' Unlike PrintRichTextBox, SHscale 3 here also converts SIspace, using the
                ' vertical factor.
                SIspace = SIspace / SkayY
        End Select

        kei = SIendX - SItopX

        '行を含む（列に含まない）
        If BprintFrugRow Then
            ' With BprintFrugRow, the column at IendGX is not printed: it holds each row's print
            ' flag, read further down. Otherwise columns ItopGX to IendGX inclusive are printed.
            SHvarma_suu = IendGX - ItopGX
        Else
            SHvarma_suu = IendGX - ItopGX + 1
        End If

        If BGridSum Then
            ' With BGridSum the loop bound is one lower, and the last data row, IendGY - 1, is
            ' treated as a summary row whose No cell is left blank. Otherwise rows ItopGY to
            ' IendGY inclusive are printed.
            SHhiki_suu = IendGY - ItopGY
        Else
            SHhiki_suu = IendGY - ItopGY + 1
        End If

        'フォントの高さを取得 'ps→ｃｍ
        SmsgSize = G.MeasureString("薬", Sfont_MS)

        kei = SIendX - SItopX

        ' Every row has the same height: the measured height of one full-width character in the
        ' base font plus SIspace above and below. Example: a measured height of 4.2 with SIspace
        ' 0.5 gives rows 5.2 high.
        SheightRow = SmsgSize.Height + 2 * SIspace      '２回あたりは目視

        SItohaba = 0.1       '印刷の左右はちょっと内側にしてあげる

        Ksum = 0

        ReDim DOsum(SHvarma_suu - 1)
        ReDim Dmatrix(SHvarma_suu - 1)    '行の大きさ調整

        For SHcol_i = 0 To SHvarma_suu - 1
            ' Ksum totals the screen widths of the printed columns, divided by the horizontal
            ' factor; the next step multiplies that factor back out.
            Ksum = Ksum + (ObjG.Columns(ItopGX + SHcol_i).Width / SkayX)
        Next SHcol_i

        '幅の決定
        DmatrixHeader(0) = (kei / (SkayX * Ksum))      'pt = 1 / 72インチ, cm = 1 / 2.54 インチ 。

        ' DmatrixHeader(0) holds the scale, kei divided by the total column width, and Dmatrix(i)
        ' becomes the right edge of column i measured from SItopX. Each column keeps its screen
        ' proportion and the last edge equals kei. Example: widths 100, 50 and 50 with kei 160
        ' give a scale of 0.8 and edges 80, 120 and 160.
        For SHcol_i = 0 To SHvarma_suu - 1
            If SHcol_i = 0 Then
                Dmatrix(SHcol_i) = ObjG.Columns(SHcol_i + ItopGX).Width * DmatrixHeader(0)
            Else
                SGCoy = ObjG.Columns(SHcol_i).Width
                Dmatrix(SHcol_i) = Dmatrix(SHcol_i - 1) + ObjG.Columns(SHcol_i + ItopGX).Width * DmatrixHeader(0)
            End If
            SGCoy = Dmatrix(SHcol_i)
        Next

        '【データを描く】行の高さ
        DokoFlug = True
        ' SHkazu counts row slots used on this page: slot 0 is the header and each printed data
        ' row takes the next slot.
        SHkazu = 0

        If Bpage Then
            ' The page number, formatted as n 枚目, is right-aligned to SIendX one row height above
            ' the table, so SItopY must leave that much room.
            strW = Format(Ipage_suu, "") & " 枚目"
            SIlineStart = RightX(e, strW, Sfont_MS, SIendX)   '縮小
            SIenterY = SItopY - SheightRow
            G.DrawString(strW, Sfont_MS, StrGridPrint, SIlineStart, SIenterY)
        End If

        ' SHShang_i is still 0 at this point, so this tests the header of column ItopGX. A header
        ' of exactly No turns that column into generated row numbers instead of cell values.
        If ObjG.Columns(SHShang_i + ItopGX).HeaderText = "No" Then
            SHheader_suu = 1
        Else
            SHheader_suu = 0
        End If

        ' Each call starts at the saved cursor Irow. The first pass draws the header row and uses
        ' up that index, so data resumes with the next one. The grid row read is SHcount + ItopGY
        ' - 1.
        For SHcount = Irow To SHhiki_suu

            'エラーチェックの時 
            DSIenterY = SItopY + SheightRow * (SHkazu + 1)
            ' DSIenterY is the bottom of the current slot, and DmatrixHeader now holds per-row
            ' values: (0) the slot's top, (1) the left edge inset by a full line width and (2)
            ' inset by half a line width. Slot n spans SItopY + n × SheightRow to SItopY + (n + 1)
            ' × SheightRow.
            DmatrixHeader(0) = SItopY + SheightRow * SHkazu
            DmatrixHeader(1) = SItopX + SIline_width
            DmatrixHeader(2) = SItopX + (SIline_width / 2)

            If DokoFlug = True Then
                '最初まず見出しを描く（並列）
                For SHcol_i = 0 To SHvarma_suu - 2
                    ' Only inner vertical rules are drawn per row. The outer frame is drawn once,
                    ' when the table ends or the page breaks.
                    G.DrawLine(PenGrid, SItopX + Dmatrix(SHcol_i), DmatrixHeader(0), SItopX + Dmatrix(SHcol_i), DSIenterY)
                Next
                ' A double-width rule separates the header from the data.
                G.DrawLine(PenGridM, SItopX, DSIenterY, SIendX, DSIenterY)

                '印刷内容
                For SHcol_i = 0 To SHvarma_suu - 1

                    strW = Trim(ObjG.Columns(SHcol_i + ItopGX).HeaderText)

                    If SHcol_i = 0 Then
                        ' Header text is fitted by WidthFont to the column width less the rule and
                        ' the 0.1 margin, then centered between the column's edges.
                        WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - SIline_width - SItohaba, SHrestrct)
                        SIlineStart = CenterX(e, strW, Sfont, DmatrixHeader(1), DmatrixHeader(1) + Dmatrix(SHcol_i))
                    Else
                        WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - Dmatrix(SHcol_i - 1) - SIline_width - SItohaba, SHrestrct)
                        SIlineStart = CenterX(e, strW, Sfont, DmatrixHeader(2) + Dmatrix(SHcol_i - 1), DmatrixHeader(2) + Dmatrix(SHcol_i))
                    End If

                    SIenterY = SItopY + SIspace + SIline_width
                    G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                Next
                DokoFlug = False
                ' The header took slot 0, so the first data row goes in slot 1.
                SHkazu = SHkazu + 1

            Else

                If BprintFrugRow Then       '印刷するタグがある行のみを印刷
                    ' The flag column's value is used directly as the condition. A row whose flag
                    ' is false is skipped entirely and takes no slot, because SHkazu advances only
                    ' for printed rows.
                    If ObjG.Item(SHvarma_suu + ItopGX, SHcount + ItopGY - 1).Value Then
                        BprintRow = True
                    Else
                        BprintRow = False
                    End If
                Else
                    BprintRow = True
                End If

                If BprintRow Then
                    For SHcol_i = 0 To SHvarma_suu - 2
                        G.DrawLine(PenGrid, SItopX + Dmatrix(SHcol_i), DmatrixHeader(0), SItopX + Dmatrix(SHcol_i), DSIenterY)
                    Next
                    G.DrawLine(PenGrid, SItopX, DSIenterY, SIendX, DSIenterY)
                    '印刷内容
                    For SHcol_i = 0 To SHvarma_suu - 1
                        If SHcol_i = 0 Then
                            ' In a No column, BallSum numbers rows from IrowNo, which the caller
                            ' keeps across pages; otherwise numbering restarts at 1 on every page.
                            ' In both cases the last row is left blank when BGridSum marks it as a
                            ' summary row, but the counter still advances.
                            If SHheader_suu > 0 Then
                                If BallSum = True Then
                                    If SHcount = SHhiki_suu And BGridSum = True Then
                                        strW = ""
                                    Else
                                        strW = Format(IrowNo, "")
                                    End If
                                    IrowNo = IrowNo + 1
                                Else
                                    If SHcount = SHhiki_suu And BGridSum = True Then
                                        strW = ""
                                    Else
                                        strW = Format(SHheader_suu, "")
                                    End If
                                    SHheader_suu = SHheader_suu + 1
                                End If
                            Else
                                strW = Trim(CStr(ObjG.Item(SHcol_i + ItopGX, SHcount + ItopGY - 1).Value))
                            End If
                        Else
                            ' CStr of a DBNull cell raises an error, which ends the page through
                            ' ErrorHandler.
                            strW = Trim(CStr(ObjG.Item(SHcol_i + ItopGX, SHcount + ItopGY - 1).Value))
                        End If

                        If SHcol_i = 0 Then
                            ' Data cells are fitted like headers, except that columns after the
                            ' first subtract only half a rule width.
                            WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - SIline_width - SItohaba, SHrestrct)
                        Else
                            WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - Dmatrix(SHcol_i - 1) - SIline_width / 2 - SItohaba, SHrestrct)
                        End If

                        ' Columns whose DefaultCellStyle alignment is MiddleRight are
                        ' right-aligned against the cell's right edge. Every other alignment
                        ' prints left-aligned, one unit inside the rule.
                        If ObjG.Columns(SHcol_i + ItopGX).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                            SIlineStart = RightX(e, strW, Sfont, SItopX + Dmatrix(SHcol_i) + SIline_width / 2 - SItohaba)
                        Else
                            If SHcol_i = 0 Then
                                SIlineStart = SItopX + 1 + SIline_width / 2
                            Else
                                SIlineStart = SItopX + Dmatrix(SHcol_i - 1) + 1 + SIline_width / 2
                            End If
                        End If

                        ' The text top sits SIspace plus one line width below the top of the row's
                        ' slot.
                        SIenterY = DSIenterY - SheightRow + SIspace + SIline_width

                        G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                        ' Any cell text that IsNumeric accepts is added both to this page's DOsum
                        ' and to the caller's DOallSum. Generated numbers in a No column pass this
                        ' test too and are summed like any other column.
                        If IsNumeric(strW) Then
                            DOsum(SHcol_i) = DOsum(SHcol_i) + CDbl(strW)
                            DOallSum(SHcol_i) = DOallSum(SHcol_i) + CDbl(strW)     '全体をトータル
                        End If
                    Next

                    ' After the last row, the outer frame is drawn with the double-width pen
                    ' around everything from SItopY to the current bottom.
                    If SHcount = SHhiki_suu Then
                        G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, SItopY, SIendX, SItopY)   '一番上の並列
                        G.DrawLine(PenGridM, SIendX, SItopY, SIendX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, DSIenterY, SIendX, DSIenterY)

                        '印字合計データ
                        If Len(Ssum) > 0 Then
                            ' The summary row goes in the slot after the last data row. Ssum lists
                            ' column indexes, each followed by a comma and counted from the first
                            ' printed column; Val takes its leading number as the first total
                            ' column. Example: Ssum 2,3, gives SHcol_i 2 and SHsum_end 3, so
                            ' column 1 gets the 合計 label and columns 2 and 3 get totals.
                            DSIenterY = SItopY + SheightRow * (SHkazu + 2)

                            SHcol_i = CShort(Val(Ssum))

                            '最後の列を探す
                            For SHretu_i = 0 To SHvarma_suu - 1
                                ' InStr looks for the index followed by a comma anywhere in Ssum.
                                ' SHsum_end keeps the highest index found.
                                If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                    SHsum_end = CShort(SHretu_i)
                                End If
                            Next

                            For SHretu_i = 0 To SHvarma_suu - 1
                                strW = ""
                                Bprint = False      '印刷
                                BprintRow = False      '印刷

                                ' When the first total column is not column 0, the column just
                                ' before it carries the label, with a rule at its left edge. With
                                ' SHcol_i 0 no label is printed.
                                If SHcol_i > 0 Then      '集計を見渡す。
                                    If SHretu_i = SHcol_i - 1 Then      '集計を見渡す。
                                        G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DmatrixHeader(0), SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DSIenterY)
                                        strW = "合計"
                                        Bprint = True
                                        BprintRow = True
                                    ElseIf SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            If BallSum = True Then
                                                ' On the final page, BallSum chooses between the
                                                ' caller's grand total and this page's sum. The
                                                ' format groups thousands and prints no decimal
                                                ' places.
                                                strW = Format(DOallSum(SHretu_i), "###,###,###")
                                            Else
                                                strW = Format(DOsum(SHretu_i), "###,###,###")
                                            End If
                                            Bprint = True
                                        End If
                                        BprintRow = True

                                    End If
                                Else
                                    If SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            If BallSum = True Then
                                                strW = Format(DOallSum(SHretu_i), "###,###,###")
                                            Else
                                                strW = Format(DOsum(SHretu_i), "###,###,###")
                                            End If

                                            Bprint = True
                                        End If
                                        BprintRow = True
                                    End If
                                End If

                                ' Every column inside the summary range gets a right rule, even
                                ' when it carries no total.
                                If BprintRow Then
                                    G.DrawLine(PenGrid, SItopX + Dmatrix(SHretu_i), DmatrixHeader(0), SItopX + Dmatrix(SHretu_i), DSIenterY)
                                End If
                                If Bprint Then
                                    ' LeftEdge returns 0 for the first column, so the width of
                                    ' column i is Dmatrix(i) minus the previous edge.
                                    WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - LeftEdge(Dmatrix, SHretu_i - 1) - SIline_width / 2 - SItohaba, SHrestrct)

                                    SIlineStart = RightX(e, strW, Sfont, SItopX + Dmatrix(SHretu_i) + SIline_width / 2 - SItohaba)
                                    '左縦の印刷
                                    SIenterY = DSIenterY - SheightRow + SIspace + SIline_width

                                    G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                                End If
                            Next

                            If SHcol_i > 0 Then
                                ' The summary row's bottom rule runs from the label column's left
                                ' edge to the last total column's right edge, not across the whole
                                ' table.
                                G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHcol_i - 2), DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            Else
                                G.DrawLine(PenGrid, SItopX, DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            End If
                        End If

                        ' Irow is left at the last index processed and HasMorePages is cleared, so
                        ' the document prints no more pages.
                        Irow = SHcount
                        e.HasMorePages = False
                    ElseIf DSIenterY > SIendY Then
                        G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, SItopY, SIendX, SItopY)   '一番上の並列
                        G.DrawLine(PenGridM, SIendX, SItopY, SIendX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, DSIenterY, SIendX, DSIenterY)

                        '印字合計データ
                        If Len(Ssum) > 0 And BallSum = False Then
                            ' Page subtotals always use DOsum, this page's own sums, with the same
                            ' column rules as the final summary.
                            DSIenterY = SItopY + SheightRow * (SHkazu + 2)

                            SHcol_i = CShort(Val(Ssum))

                            '最後の列を探す
                            For SHretu_i = 0 To SHvarma_suu - 1
                                If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                    SHsum_end = CShort(SHretu_i)
                                End If
                            Next

                            For SHretu_i = 0 To SHvarma_suu - 1
                                strW = ""
                                Bprint = False      '印刷
                                BprintRow = False      '印刷

                                If SHcol_i > 0 Then      '集計を見渡す。
                                    If SHretu_i = SHcol_i - 1 Then      '集計を見渡す。
                                        G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DmatrixHeader(0), SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DSIenterY)
                                        strW = "合計"
                                        Bprint = True
                                        BprintRow = True
                                    ElseIf SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            strW = Format(DOsum(SHretu_i), "###,###,###")
                                            Bprint = True
                                        End If
                                        BprintRow = True

                                    End If
                                Else
                                    If SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            strW = Format(DOsum(SHretu_i), "###,###,###")
                                            Bprint = True
                                        End If
                                        BprintRow = True
                                    End If
                                End If

                                If BprintRow Then
                                    G.DrawLine(PenGrid, SItopX + Dmatrix(SHretu_i), DmatrixHeader(0), SItopX + Dmatrix(SHretu_i), DSIenterY)
                                End If
                                If Bprint Then
                                    WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - LeftEdge(Dmatrix, SHretu_i - 1) - SIline_width / 2 - SItohaba, SHrestrct)

                                    SIlineStart = RightX(e, strW, Sfont, SItopX + Dmatrix(SHretu_i) + SIline_width / 2 - SItohaba)
                                    '左縦の印刷
                                    SIenterY = DSIenterY - SheightRow + SIspace + SIline_width

                                    G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                                End If
                            Next

                            If SHcol_i > 0 Then
                                G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHcol_i - 2), DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            Else
                                G.DrawLine(PenGrid, SItopX, DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            End If
                        End If

                        ' The next call restarts its loop at this index and spends it on the
                        ' header, so printing resumes with the row after the one that crossed
                        ' SIendY. Ipage_suu feeds the page-number header.
                        Irow = SHcount
                        Ipage_suu = Ipage_suu + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    ' Only drawn rows advance SHkazu, so skipped rows leave no gap.
                    SHkazu = SHkazu + 1

                ElseIf SHcount = SHhiki_suu Then
                    ' When the last row is a skipped one, the frame closes at the bottom of the
                    ' previous drawn row instead. Irow and HasMorePages are left as they were.
                    G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY - SheightRow)
                    G.DrawLine(PenGridM, SItopX, SItopY, SIendX, SItopY)   '一番上の並列
                    G.DrawLine(PenGridM, SIendX, SItopY, SIendX, DSIenterY - SheightRow)
                    G.DrawLine(PenGridM, SItopX, DSIenterY - SheightRow, SIendX, DSIenterY - SheightRow)
                End If
            End If

        Next SHcount

        ' The normal exit releases both pens, both brushes and both fonts.
        DisposeGridTools(PenGrid, PenGridM, StrGridPrint, StrGridInage, Sfont_MS, Sfont)
        G = Nothing
        PrintDataGridViewSetHirei = True
        Exit Function

' Any runtime error lands here. The page is left as far as it got, and e.HasMorePages keeps
' whatever value it had before the error.
ErrorHandler:       'ゼロ除算のときにここに分岐する
        DisposeGridTools(PenGrid, PenGridM, StrGridPrint, StrGridInage, Sfont_MS, Sfont)
        PrintDataGridViewSetHirei = False
        Exit Function
    End Function
    'ロジック ここまで**Print ************************************************

    '*****************************************************************************************************************************
    '*****************************************************************************************************************************
    '関数名:Function PrintDataGridView（ByVal e As System.Drawing.Printing.PrintPageEventArgs， ByVal objG As Object，
    '                                         ByVal IrowSuu As Integer， ByVal IcolSuu As Integer，
    '                                         ByVal SIline_width As Single， ByVal Ifontsize As Integer，
    '                                         ByVal SItopX As Single， ByVal SItopY As Single，
    '                                         ByVal SIendX As Single， ByVal SIendY As Single，
    '                                         ByVal ItopGX As Integer， ByVal ItopGY As Integer，
    '                                         ByVal IendGX As Integer， ByVal IendGY As Integer，
    '                                         ByVal SIspace As Single， ByVal SHscale As Integer，
    '                                         ByVal SHrestrct As Integer， Bpage As Boolean) As Single
    'IrowSuu :     印刷する行数
    'IcolSuu :     印刷する列数
    'SItopX  :    制限エリア開始座標(左上隅)X座標 単位0.1mm
    'SItopY  :    制限エリア開始座標(左上隅)Y座標 単位0.1mm
    'SIendX  :    制限エリア終了座標(右下隅)X座標 単位0.1mm
    'SIendY  :    制限エリア終了座標(右下隅)Y座標 単位0.1mm
    'ItopGX  :     印刷開始列 
    'IendGX  :     印刷終了列
    'ItopGY  :     印刷開始行
    'IendGY  :    印刷終了行
    'SIspace  :    キャラクター間のスペース 単位0.1mm
    'SIbairitu  :    文字の大きさ（10Pを1とする）
    'SHscale  :    印刷設定 [ 0.mmﾃﾞﾌｫﾙﾄのまま，1. hm単位（1/100ﾐﾘ），2．ｍｍ単位，3. point（ｗ標準)]
    'SHrestrct  :    文字印刷制限　[1. 文字制限をかけない，2．文字を伸縮して文字制限に合わせる，3.文字を削除して文字制限に合わせる]
    '戻り値 :  実制限文字数
    'Single　（出力ローマ）
    '*****************************************************************************************************************************
    Function PrintDataGridViewSetHireiY(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef ObjG As DataGridView, _
                                         ByRef Irow As Integer, ByRef Ipage_suu As Integer, ByRef IrowNo As Integer, _
                                         ByRef DOallSum() As Double, _
                                         ByVal SIline_width As Single, ByVal Ifontsize As Integer, _
                                         ByVal SItopX As Single, ByVal SItopY As Single, _
                                         ByVal SIendX As Single, ByVal SIendY As Single, _
                                         ByVal ItopGX As Integer, ByVal ItopGY As Integer, ByVal IendGX As Integer, ByVal IendGY As Integer, _
                                         ByVal SIspace As Single, _
                                         ByVal SHscale As Integer, ByVal SHrestrct As Integer, ByVal Bpage As Boolean, _
                                         ByVal Ssum As String, _
                                         ByVal SsumText As String, _
                                         ByVal BallSum As Boolean, _
                                         ByVal BprintFrugRow As Boolean, _
                                         ByVal BGridSum As Boolean) As Single

        ' Lays out and paginates pages exactly as PrintDataGridViewSetHirei does, with two
        ' differences. The summary label is the caller's SsumText, and the result is the value of
        ' DSIenterY when the loop ends: after a summary row, that row's bottom. The caller can use
        ' it to continue below the table. The result is -1 after an error.
        Dim SHcount As Integer      '行カウンタ
        Dim SHkazu As Integer       '列カウンタ
        Dim Bprint As Boolean      '印刷
        Dim BprintRow As Boolean      '印刷

        Dim DOsum() As Double
        Dim SHcol_i, SHhiki_suu, SHvarma_suu As Integer     '印刷行、列数
        Dim SHShang_i, SHretu_i As Integer     '印刷カウンタ
        Dim SHsum_end As Integer     '集計する最後の列
        Dim SHheader_suu As Integer     '見出し番号
        Dim StrGridPrint As SolidBrush
        Dim StrGridInage As SolidBrush
        Dim Sfont As System.Drawing.Font

        Dim Sfont_MS As System.Drawing.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", CSng(Ifontsize))

        Dim PenGrid As System.Drawing.Pen
        Dim PenGridM As System.Drawing.Pen

        Dim Dmatrix(), DmatrixHeader() As Single       '大きさの比率を表す
        Dim DokoFlug As Boolean     'どこまで書いたか
        Dim SIlineStart As Single     '行開始列=０
        Dim SIenterY As Single
        Dim SItohaba As Single

        Dim DSIenterY As Single
        Dim kei As Single
        Dim SGCoy As Single

        'フォントデータテストの時 
        Dim SheightRow As Single     '行の高さ
        Dim Ksum As Single
        Dim SmsgSize As SizeF = New SizeF()

        Dim objFontG As PrintFontLen

        Dim dFont As PrintFontDel

        Dim strW As String

        '初期値
        StrGridPrint = Nothing      '印刷するブラシ 黒
        Sfont = Nothing     'フォントの設定なし

        StrGridPrint = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 0))     '印刷するブラシ 黒
        StrGridInage = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 200, 0, 80))     '印刷するブラシ 赤

        PenGrid = New System.Drawing.Pen(System.Drawing.Color.Black, SIline_width)    '線
        PenGridM = New System.Drawing.Pen(System.Drawing.Color.Black, SIline_width * 2)    '線
        objFontG = New PrintFontLen
        dFont = New PrintFontDel

        ReDim DmatrixHeader(2)

        ' An error here returns -1 rather than False, so callers must test for a negative y.
        On Error GoTo ErrorHandler

        Dim G As Graphics
        Dim SkayX, SkayY As Single     '1mmがいくつのドットか

        G = e.Graphics

        SkayX = 1440 / G.DpiX   '1mmがいくつのドットか
        SkayY = 1440 / G.DpiY   '1mmがいくつのドットか

        '戻り先の座標を保持
        Select Case SHscale
            Case 2     'CM表示の場合
                G.PageUnit = GraphicsUnit.Millimeter
            Case 3     'NBF表示の場合
                SItopX = SItopX / SkayX
                SItopY = SItopY / SkayY
                SIendX = SIendX / SkayX
                SIendY = SIendY / SkayY
                ' As in the other grid routines, SHscale 3 converts the area and SIspace. SHscale
                ' 2 leaves the Graphics in millimetres for the rest of the page.
                SIspace = SIspace / SkayY
        End Select

        kei = SIendX - SItopX

        '行を含む（列に含まない）
        If BprintFrugRow Then
            ' With BprintFrugRow, column IendGX holds each row's print flag and is excluded from
            ' the printed columns.
            SHvarma_suu = IendGX - ItopGX
        Else
            SHvarma_suu = IendGX - ItopGX + 1
        End If

        If BGridSum Then
            ' BGridSum makes grid row IendGY - 1 the last one printed and blanks its No cell,
            ' treating it as a summary row.
            SHhiki_suu = IendGY - ItopGY
        Else
            SHhiki_suu = IendGY - ItopGY + 1
        End If

        'フォントの高さを取得 'ps→ｃｍ
        SmsgSize = G.MeasureString("薬", Sfont_MS)

        kei = SIendX - SItopX

        ' Example: a measured height of 3.5 with SIspace 0.25 gives rows 4 high, and a page of
        ' SIendY - SItopY = 200 then fits about 49 data rows below the header.
        SheightRow = SmsgSize.Height + 2 * SIspace      '２回あたりは目視

        SItohaba = 0.1       '印刷の左右はちょっと内側にしてあげる

        Ksum = 0

        ReDim DOsum(SHvarma_suu - 1)
        ReDim Dmatrix(SHvarma_suu - 1)    '行の大きさ

        For SHcol_i = 0 To SHvarma_suu - 1
            Ksum = Ksum + (ObjG.Columns(ItopGX + SHcol_i).Width / SkayX)
        Next SHcol_i

        '幅の決定
        DmatrixHeader(0) = (kei / (SkayX * Ksum))      'pt = 1 / 72インチ, cm = 1 / 2.54 インチ 。

        ' Dmatrix holds right edges from SItopX, scaled so the last edge equals kei. Example:
        ' widths 60, 60 and 120 with kei 180 give a scale of 0.75 and edges 45, 90 and 180.
        For SHcol_i = 0 To SHvarma_suu - 1
            If SHcol_i = 0 Then
                Dmatrix(SHcol_i) = ObjG.Columns(SHcol_i + ItopGX).Width * DmatrixHeader(0)
            Else
                SGCoy = ObjG.Columns(SHcol_i).Width
                Dmatrix(SHcol_i) = Dmatrix(SHcol_i - 1) + ObjG.Columns(SHcol_i + ItopGX).Width * DmatrixHeader(0)
            End If
            SGCoy = Dmatrix(SHcol_i)
        Next

        '【データを描く】行の高さ
        DokoFlug = True
        SHkazu = 0

        If Bpage Then
            strW = Format(Ipage_suu, "") & " 枚目"
            SIlineStart = RightX(e, strW, Sfont_MS, SIendX)   '縮小
            SIenterY = SItopY - SheightRow
            G.DrawString(strW, Sfont_MS, StrGridPrint, SIlineStart, SIenterY)
        End If

        ' As before, a header of exactly No on column ItopGX switches that column to generated
        ' numbers.
        If ObjG.Columns(SHShang_i + ItopGX).HeaderText = "No" Then
            SHheader_suu = 1
        Else
            SHheader_suu = 0
        End If

        ' Starting at the saved Irow, the first pass is spent on the header. With Irow 0 the first
        ' data row read is ItopGY.
        For SHcount = Irow To SHhiki_suu

            'エラーチェックの時 
            DSIenterY = SItopY + SheightRow * (SHkazu + 1)
            DmatrixHeader(0) = SItopY + SheightRow * SHkazu
            DmatrixHeader(1) = SItopX + SIline_width
            DmatrixHeader(2) = SItopX + (SIline_width / 2)

            If DokoFlug = True Then
                '最初まず見出しを描く（並列）
                For SHcol_i = 0 To SHvarma_suu - 2
                    G.DrawLine(PenGrid, SItopX + Dmatrix(SHcol_i), DmatrixHeader(0), SItopX + Dmatrix(SHcol_i), DSIenterY)
                Next
                G.DrawLine(PenGridM, SItopX, DSIenterY, SIendX, DSIenterY)

                '印刷内容
                For SHcol_i = 0 To SHvarma_suu - 1

                    strW = Trim(ObjG.Columns(SHcol_i + ItopGX).HeaderText)

                    If SHcol_i = 0 Then
                        WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - SIline_width - SItohaba, SHrestrct)
                        SIlineStart = CenterX(e, strW, Sfont, DmatrixHeader(1), DmatrixHeader(1) + Dmatrix(SHcol_i))
                    Else
                        WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - Dmatrix(SHcol_i - 1) - SIline_width - SItohaba, SHrestrct)
                        SIlineStart = CenterX(e, strW, Sfont, DmatrixHeader(2) + Dmatrix(SHcol_i - 1), DmatrixHeader(2) + Dmatrix(SHcol_i))
                    End If

                    SIenterY = SItopY + SIspace + SIline_width
                    G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                Next
                DokoFlug = False
                SHkazu = SHkazu + 1

            Else

                If BprintFrugRow Then       '印刷するタグがある行のみを印刷
                    ' A false flag skips the row without using a slot. A true flag prints it in
                    ' the next slot.
                    If ObjG.Item(SHvarma_suu + ItopGX, SHcount + ItopGY - 1).Value Then
                        BprintRow = True
                    Else
                        BprintRow = False
                    End If
                Else
                    BprintRow = True
                End If

                If BprintRow Then
                    For SHcol_i = 0 To SHvarma_suu - 2
                        G.DrawLine(PenGrid, SItopX + Dmatrix(SHcol_i), DmatrixHeader(0), SItopX + Dmatrix(SHcol_i), DSIenterY)
                    Next
                    G.DrawLine(PenGrid, SItopX, DSIenterY, SIendX, DSIenterY)
                    '印刷内容
                    For SHcol_i = 0 To SHvarma_suu - 1
                        If SHcol_i = 0 Then
                            If SHheader_suu > 0 Then
                                ' BallSum numbering continues from the caller's IrowNo across
                                ' pages; otherwise numbering restarts at 1 on every page.
                                If BallSum = True Then
                                    If SHcount = SHhiki_suu And BGridSum = True Then
                                        strW = ""
                                    Else
                                        strW = Format(IrowNo, "")
                                    End If
                                    IrowNo = IrowNo + 1
                                Else
                                    If SHcount = SHhiki_suu And BGridSum = True Then
                                        strW = ""
                                    Else
                                        strW = Format(SHheader_suu, "")
                                    End If
                                    SHheader_suu = SHheader_suu + 1
                                End If
                            Else
                                strW = Trim(CStr(ObjG.Item(SHcol_i + ItopGX, SHcount + ItopGY - 1).Value))
                            End If
                        Else
                            strW = Trim(CStr(ObjG.Item(SHcol_i + ItopGX, SHcount + ItopGY - 1).Value))
                        End If

                        If SHcol_i = 0 Then
                            WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - SIline_width - SItohaba, SHrestrct)
                        Else
                            WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHcol_i) - Dmatrix(SHcol_i - 1) - SIline_width / 2 - SItohaba, SHrestrct)
                        End If

                        If ObjG.Columns(SHcol_i + ItopGX).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                            SIlineStart = RightX(e, strW, Sfont, SItopX + Dmatrix(SHcol_i) + SIline_width / 2 - SItohaba)
                        Else
                            If SHcol_i = 0 Then
                                SIlineStart = SItopX + 1 + SIline_width / 2
                            Else
                                SIlineStart = SItopX + Dmatrix(SHcol_i - 1) + 1 + SIline_width / 2
                            End If
                        End If

                        SIenterY = DSIenterY - SheightRow + SIspace + SIline_width

                        G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                        ' Numeric cell text accumulates into this page's DOsum and into the
                        ' caller's DOallSum, which must be long enough for every printed column.
                        If IsNumeric(strW) Then
                            DOsum(SHcol_i) = DOsum(SHcol_i) + CDbl(strW)
                            DOallSum(SHcol_i) = DOallSum(SHcol_i) + CDbl(strW)     '全体をトータル
                        End If
                    Next

                    If SHcount = SHhiki_suu Then
                        G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, SItopY, SIendX, SItopY)   '一番上の並列
                        G.DrawLine(PenGridM, SIendX, SItopY, SIendX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, DSIenterY, SIendX, DSIenterY)

                        '印字合計データ
                        If Len(Ssum) > 0 Then
                            ' The summary row sits one slot below the last data row, and Ssum
                            ' chooses its columns as in PrintDataGridViewSetHirei. Its bottom
                            ' becomes the returned y.
                            DSIenterY = SItopY + SheightRow * (SHkazu + 2)

                            SHcol_i = CShort(Val(Ssum))

                            '最後の列を探す
                            For SHretu_i = 0 To SHvarma_suu - 1
                                If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                    SHsum_end = CShort(SHretu_i)
                                End If
                            Next

                            For SHretu_i = 0 To SHvarma_suu - 1
                                strW = ""
                                Bprint = False      '印刷
                                BprintRow = False      '印刷

                                If SHcol_i > 0 Then      '集計を見渡す。
                                    If SHretu_i = SHcol_i - 1 Then      '集計を見渡す。
                                        G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DmatrixHeader(0), SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DSIenterY)
                                        ' The label is the caller's SsumText rather than a fixed
                                        ' word. An empty SsumText still draws the label column's
                                        ' left rule.
                                        strW = SsumText
                                        Bprint = True
                                        BprintRow = True
                                    ElseIf SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            If BallSum = True Then
                                                strW = Format(DOallSum(SHretu_i), "###,###,###")
                                            Else
                                                strW = Format(DOsum(SHretu_i), "###,###,###")
                                            End If
                                            Bprint = True
                                        End If
                                        BprintRow = True

                                    End If
                                Else
                                    If SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            If BallSum = True Then
                                                strW = Format(DOallSum(SHretu_i), "###,###,###")
                                            Else
                                                strW = Format(DOsum(SHretu_i), "###,###,###")
                                            End If

                                            Bprint = True
                                        End If
                                        BprintRow = True
                                    End If
                                End If

                                If BprintRow Then
                                    G.DrawLine(PenGrid, SItopX + Dmatrix(SHretu_i), DmatrixHeader(0), SItopX + Dmatrix(SHretu_i), DSIenterY)
                                End If
                                If Bprint Then
                                    WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - LeftEdge(Dmatrix, SHretu_i - 1) - SIline_width / 2 - SItohaba, SHrestrct)

                                    SIlineStart = RightX(e, strW, Sfont, SItopX + Dmatrix(SHretu_i) + SIline_width / 2 - SItohaba)
                                    '左縦の印刷
                                    SIenterY = DSIenterY - SheightRow + SIspace + SIline_width

                                    G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                                End If
                            Next

                            If SHcol_i > 0 Then
                                G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHcol_i - 2), DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            Else
                                G.DrawLine(PenGrid, SItopX, DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            End If
                        End If

                        Irow = SHcount
                        ' The table is complete: no more pages are requested, and Irow keeps the
                        ' last index processed.
                        e.HasMorePages = False
                    ElseIf DSIenterY > SIendY Then
                        G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, SItopY, SIendX, SItopY)   '一番上の並列
                        G.DrawLine(PenGridM, SIendX, SItopY, SIendX, DSIenterY)
                        G.DrawLine(PenGridM, SItopX, DSIenterY, SIendX, DSIenterY)

                        '印字合計データ
                        If Len(Ssum) > 0 And BallSum = False Then
                            DSIenterY = SItopY + SheightRow * (SHkazu + 2)

                            SHcol_i = CShort(Val(Ssum))

                            '最後の列を探す
                            For SHretu_i = 0 To SHvarma_suu - 1
                                If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                    SHsum_end = CShort(SHretu_i)
                                End If
                            Next

                            For SHretu_i = 0 To SHvarma_suu - 1
                                strW = ""
                                Bprint = False      '印刷
                                BprintRow = False      '印刷

                                If SHcol_i > 0 Then      '集計を見渡す。
                                    If SHretu_i = SHcol_i - 1 Then      '集計を見渡す。
                                        G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DmatrixHeader(0), SItopX + LeftEdge(Dmatrix, SHretu_i - 1), DSIenterY)
                                        strW = SsumText
                                        Bprint = True
                                        BprintRow = True
                                    ElseIf SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            strW = Format(DOsum(SHretu_i), "###,###,###")
                                            Bprint = True
                                        End If
                                        BprintRow = True

                                    End If
                                Else
                                    If SHretu_i >= SHcol_i And SHretu_i <= SHsum_end Then      '集計を見渡す。
                                        If InStr(Ssum, Format(SHretu_i, "") & ",") > 0 Then
                                            strW = Format(DOsum(SHretu_i), "###,###,###")
                                            Bprint = True
                                        End If
                                        BprintRow = True
                                    End If
                                End If

                                If BprintRow Then
                                    G.DrawLine(PenGrid, SItopX + Dmatrix(SHretu_i), DmatrixHeader(0), SItopX + Dmatrix(SHretu_i), DSIenterY)
                                End If
                                If Bprint Then
                                    WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - LeftEdge(Dmatrix, SHretu_i - 1) - SIline_width / 2 - SItohaba, SHrestrct)

                                    SIlineStart = RightX(e, strW, Sfont, SItopX + Dmatrix(SHretu_i) + SIline_width / 2 - SItohaba)
                                    '左縦の印刷
                                    SIenterY = DSIenterY - SheightRow + SIspace + SIline_width

                                    G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIenterY)
                                End If
                            Next

                            If SHcol_i > 0 Then
                                G.DrawLine(PenGrid, SItopX + LeftEdge(Dmatrix, SHcol_i - 2), DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            Else
                                G.DrawLine(PenGrid, SItopX, DSIenterY, SItopX + Dmatrix(SHsum_end), DSIenterY)
                            End If
                        End If

                        ' The next call resumes after this row, starting with a fresh header on
                        ' the new page.
                        Irow = SHcount
                        Ipage_suu = Ipage_suu + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    SHkazu = SHkazu + 1

                ElseIf SHcount = SHhiki_suu Then
                    ' A skipped last row closes the frame one slot higher, at the bottom of the
                    ' previous drawn row.
                    G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY - SheightRow)
                    G.DrawLine(PenGridM, SItopX, SItopY, SIendX, SItopY)   '一番上の並列
                    G.DrawLine(PenGridM, SIendX, SItopY, SIendX, DSIenterY - SheightRow)
                    G.DrawLine(PenGridM, SItopX, DSIenterY - SheightRow, SIendX, DSIenterY - SheightRow)
                End If
            End If

        Next SHcount

        DisposeGridTools(PenGrid, PenGridM, StrGridPrint, StrGridInage, Sfont_MS, Sfont)
        G = Nothing
        ' After a final summary row this is the summary's bottom; after a page break without a
        ' summary it is the bottom of the row that crossed SIendY.
        PrintDataGridViewSetHireiY = DSIenterY
        Exit Function

ErrorHandler:       'ゼロ除算のときにここに分岐する
        DisposeGridTools(PenGrid, PenGridM, StrGridPrint, StrGridInage, Sfont_MS, Sfont)
        PrintDataGridViewSetHireiY = -1
        Exit Function
    End Function
    'ロジック ここまで**Print ************************************************
    '*****************************************************************************************************************************
    '関数名:Function PrintDataGridView（ByVal e As System.Drawing.Printing.PrintPageEventArgs， ByVal objG As Object，
    '                                         ByVal IrowSuu As Integer， ByVal IcolSuu As Integer，
    '                                         ByVal SIline_width As Single， ByVal Ifontsize As Integer，
    '                                         ByVal SItopX As Single， ByVal SItopY As Single，
    '                                         ByVal SIendX As Single， ByVal SIendY As Single，
    '                                         ByVal ItopGX As Integer， ByVal ItopGY As Integer，
    '                                         ByVal IendGX As Integer， ByVal IendGY As Integer，
    '                                         ByVal SIspace As Single， ByVal SHscale As Integer，
    '                                         ByVal SHrestrct As Integer， Bpage As Boolean) As Single
    'IrowSuu :     印刷する行数
    'IcolSuu :     印刷する列数
    'SItopX  :    制限エリア開始座標(左上隅)X座標 単位0.1mm
    'SItopY  :    制限エリア開始座標(左上隅)Y座標 単位0.1mm
    'SIendX  :    制限エリア終了座標(右下隅)X座標 単位0.1mm
    'SIendY  :    制限エリア終了座標(右下隅)Y座標 単位0.1mm
    'ItopGX  :     印刷開始列 
    'IendGX  :     印刷終了列
    'ItopGY  :     印刷開始行
    'IendGY  :    印刷終了行
    'SIspace  :    キャラクター間のスペース 単位0.1mm
    'SIbairitu  :    文字の大きさ（10Pを1とする）
    'SHscale  :    印刷設定 [ 0.mmﾃﾞﾌｫﾙﾄのまま，1. hm単位（1/100ﾐﾘ），2．ｍｍ単位，3. point（ｗ標準)]
    'SHrestrct  :    文字印刷制限　[1. 文字制限をかけない，2．文字を伸縮して文字制限に合わせる，3.文字を削除して文字制限に合わせる]
    '戻り値 :  実制限文字数
    'Single　（出力ローマ）
    '*****************************************************************************************************************************
    Function PrintDataGridViewSetHireiXY(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef ObjG As DataGridView, _
                                        ByRef Irow As Integer, ByRef Icol As Integer, _
                                        ByRef IrowPage As Integer, ByRef IcolPage As Integer, _
                                        ByRef Ipage_suu As Integer, _
                                        ByVal IrowSuu As Integer, ByVal IcolSuu As Integer, _
                                        ByVal IrowHeader As Integer, ByVal IcolHeader As Integer, _
                                        ByVal SIline_width As Single, ByVal Ifontsize As Integer, _
                                        ByVal SItopX As Single, ByVal SItopY As Single, _
                                        ByVal SIendX As Single, ByVal SIendY As Single, _
                                        ByVal ItopGX As Integer, ByVal ItopGY As Integer, ByVal IendGX As Integer, ByVal IendGY As Integer, _
                                        ByVal SIspace As Single, _
                                        ByVal SHscale As Integer, ByVal SHrestrct As Integer, ByVal Bpage As Boolean) As Single


        ' Prints one page of a grid that may be too wide and too tall, cutting it into bands of
        ' IcolSuu columns and IrowSuu rows. Pages go down first: each call prints rows from Irow
        ' in the column band that starts at Icol, and the ByRef cursors and page counters tell the
        ' next call where to continue. Here IendGX and IendGY act as exclusive bounds: the last
        ' column printed is IendGX - 1 and the last row IendGY - 1. Returns the bottom y of the
        ' last row drawn, or -1 after an error.
        Dim SHcount As Integer      '行カウンタ
        Dim SHkazu As Integer       '列カウンタ
        ' BokoRoop is set once some row reaches column IendGX - 1, and BokoRoopRow once row IendGY
        ' - 1 is printed. Together they decide where the next page starts.
        Dim BokoRoop As Boolean     '列の終わりまで印刷した
        Dim BokoRoopRow As Boolean     '行の終わりまで印刷した

        Dim SHcol_i, SHhiki_suu, SHvarma_suu As Integer     '印刷行、列数
        Dim SHretu_i As Integer     '印刷カウンタ
        Dim SHheader_suu As Integer     '見出し番号
        Dim SIprintSoy As Integer     '見出し番号
        Dim SItoColY As Integer     '終端調査
        Dim SImusi_suu As Integer
        Dim SHhaba_S As Integer
        Dim SHhaba_G As Single

        Dim ItopGY_k As Integer

        Dim StrGridPrint As SolidBrush
        Dim StrGridInage As SolidBrush
        Dim Sfont As System.Drawing.Font

        Dim Sfont_MS As System.Drawing.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", CSng(Ifontsize))

        Dim PenGrid As System.Drawing.Pen
        Dim PenGridM As System.Drawing.Pen

        Dim Dmatrix(), DmatrixHeader() As Single       '大きさの比率を表す
        Dim SIlineStart As Single     '行開始列=０
        Dim SIprintY As Single
        Dim SItohaba As Single

        Dim DSIenterY As Single
        Dim kei As Single

        'フォントデータテストの時 
        Dim SheightRow As Single     '行の高さ
        Dim SmsgSize As SizeF = New SizeF()

        Dim objFontG As PrintFontLen

        Dim dFont As PrintFontDel

        Dim strW As String

        '初期値
        StrGridPrint = Nothing      '印刷するブラシ 黒
        Sfont = Nothing     'フォントの設定なし

        StrGridPrint = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 0))     '印刷するブラシ 黒
        StrGridInage = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 200, 0, 80))     '印刷するブラシ 赤

        PenGrid = New System.Drawing.Pen(System.Drawing.Color.Black, SIline_width)    '線
        PenGridM = New System.Drawing.Pen(System.Drawing.Color.Black, SIline_width * 2)    '線
        objFontG = New PrintFontLen
        dFont = New PrintFontDel

        ' SHvarma_suu is reused here as the number of row slots already filled on this page, not
        ' as a column count.
        SHvarma_suu = 0
        SHheader_suu = 0
        BokoRoop = False
        BokoRoopRow = False
        ReDim DmatrixHeader(2)


        On Error GoTo ErrorHandler

        Dim G As Graphics
        Dim SkayX, SkayY As Single     '1mmがいくつのドットか

        G = e.Graphics

        SkayX = 1440 / G.DpiX   '1mmがいくつのドットか
        SkayY = 1440 / G.DpiY   '1mmがいくつのドットか

        '戻り先の座標を保持
        Select Case SHscale
            Case 2     'CM表示の場合
                G.PageUnit = GraphicsUnit.Millimeter
            Case 3     'NBF表示の場合
                SItopX = SItopX / SkayX
                SItopY = SItopY / SkayY
                SIendX = SIendX / SkayX
                SIendY = SIendY / SkayY
                SIspace = SIspace / SkayY
        End Select

        kei = SIendY - SItopY

        SHhiki_suu = IrowSuu

        ' The row height divides the whole vertical area among IrowSuu slots, so rows stretch to
        ' fill the page whatever the font: an area 200 high with IrowSuu 25 gives rows 8 high.
        SheightRow = kei / SHhiki_suu        '２回あたりは目視

        SItohaba = 0.1       '印刷の左右はちょっと内側にしてあげる

        SIprintSoy = 0

        ' SIprintSoy 1 reserves the first slot for column headers. IcolHeader 2 prints them on
        ' every page and 1 only on the first page of each column band, where IrowPage is 0; any
        ' other value never prints them.
        If IcolHeader = 2 Or (IcolHeader = 1 And IrowPage = 0) Then
            SIprintSoy = 1  '列は１始まり
        End If

        ' SHheader_suu 1 adds a row-header column on the left. IrowHeader 2 adds it on every page
        ' and 1 only on pages of the first column band, where IcolPage is 0.
        If IrowHeader = 2 Or (IrowHeader = 1 And IcolPage = 0) Then
            SHheader_suu = 1  '行は１始まり
        End If

        If Bpage Then
            ' The page number is printed here as a bare number, right-aligned one row above the
            ' table.
            strW = Format(Ipage_suu, "")
            SIlineStart = RightX(e, strW, Sfont_MS, SIendX)   '縮小
            SIprintY = SItopY - SheightRow
            G.DrawString(strW, Sfont_MS, StrGridPrint, SIlineStart, SIprintY)
        End If

        '見出しの幅
        kei = SIendX - SItopX

        SHhaba_S = 0

        ' Adds up the widths of the IcolSuu columns from Icol. When the band runs past IendGX, the
        ' remaining slots are all counted at the width of the last real column, so a short final
        ' band keeps the scale of a full one. Example: IcolSuu 5 with only columns 8 and 9 left
        ' counts column 8 once and column 9 four times. SHhaba_S counts the slots used.
        For SHcol_i = 0 To IcolSuu - 1
            If (SHcol_i + Icol >= IendGX) Then
                SHhaba_G = SHhaba_G + ObjG.Columns(SHcol_i + Icol - 1).Width / SkayX * (IcolSuu - SHhaba_S)
                SHhaba_S = SHhaba_S + 1
                Exit For
            End If
            SHhaba_G = SHhaba_G + ObjG.Columns(SHcol_i + Icol).Width / SkayX
            SHhaba_S = SHhaba_S + 1
        Next

        '幅の決定
        DmatrixHeader(0) = (kei / (SkayX * SHhaba_G))      'pt = 1 / 72インチ, cm = 1 / 2.54 インチ 。

        If SHheader_suu = 1 Then        '最後タグを外すときに
            ' With a row header, the header's width is turned into a number of data columns,
            ' rounded up. On a full band SHhaba_S shrinks by that number less one, and since slot
            ' 0 becomes the header, that many data columns give way. Example: a header 60 wide and
            ' a first column 50 wide give 2, so a band of 5 keeps 4 slots: the header plus 3 data
            ' columns.
            SImusi_suu = Math.Ceiling(ObjG.RowHeadersWidth / ObjG.Columns(Icol).Width)
            If SHhaba_S = IcolSuu Then SHhaba_S = SHhaba_S - SImusi_suu + 1
        End If

        ReDim Dmatrix(SHhaba_S - 1)    '行の大きさ調整

        ' Dmatrix again holds right edges from SItopX. Slot 0 is the row header when present, and
        ' slot i otherwise shows column i - SHheader_suu + Icol. A slot past IendGX repeats the
        ' previous column's width and ends the list of edges.
        For SHcol_i = 0 To SHhaba_S - 1
            If (SHcol_i + Icol >= IendGX) Then
                Dmatrix(SHcol_i) = Dmatrix(SHcol_i - 1) + ObjG.Columns(SHcol_i + Icol - 1).Width * DmatrixHeader(0)
                Exit For
            End If
            If (SHcol_i = 0) Then
                If SHheader_suu = 1 Then        '最後タグを外すときに
                    Dmatrix(SHcol_i) = ObjG.RowHeadersWidth * DmatrixHeader(0)
                Else
                    Dmatrix(SHcol_i) = ObjG.Columns(SHcol_i + Icol).Width * DmatrixHeader(0)
                End If
            Else
                Dmatrix(SHcol_i) = Dmatrix(SHcol_i - 1) + ObjG.Columns(SHcol_i - SHheader_suu + Icol).Width * DmatrixHeader(0)
            End If
        Next

        ' SHkazu runs over this page's slots, starting at 1 when slot 0 holds column headers, and
        ' SHcount is the grid row shown. Either way a page holds IrowSuu rows, the header row
        ' included.
        For SHkazu = SIprintSoy To IrowSuu - 1

            SHcount = SHkazu - SIprintSoy + Irow

            ' DSIenterY and DmatrixHeader(0) are the bottom and top of the slot numbered by
            ' SHvarma_suu, the number of slots already filled.
            DSIenterY = SItopY + SheightRow * (SHvarma_suu + 1)

            DmatrixHeader(0) = SItopY + SheightRow * SHvarma_suu
            DmatrixHeader(1) = SItopX + SIline_width
            DmatrixHeader(2) = SItopX + (SIline_width / 2)

            ' Column headers go into the first slot on the first pass only. The slot counter then
            ' advances and both y values are recomputed, so the first data row lands in the next
            ' slot during the same pass.
            If SIprintSoy = 1 AndAlso SHkazu = SIprintSoy Then
                For SHretu_i = SHheader_suu To SHhaba_S - 1
                    ItopGY_k = SHretu_i - SHheader_suu + Icol  '列

                    strW = Trim(ObjG.Columns(ItopGY_k).HeaderText)

                    If SHretu_i = 0 Then
                        WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - SIline_width - SItohaba, SHrestrct)
                        SIlineStart = CenterX(e, strW, Sfont, DmatrixHeader(2), DmatrixHeader(2) + Dmatrix(SHretu_i))
                    Else
                        WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - Dmatrix(SHretu_i - 1) - SIline_width - SItohaba, SHrestrct)
                        SIlineStart = CenterX(e, strW, Sfont, DmatrixHeader(2) + Dmatrix(SHretu_i - 1), DmatrixHeader(2) + Dmatrix(SHretu_i))
                    End If
                    SIprintY = SItopY + SIspace + SIline_width
                    G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIprintY)
                    G.DrawLine(PenGrid, SItopX + Dmatrix(SHretu_i - SHheader_suu), DmatrixHeader(0), SItopX + Dmatrix(SHretu_i - SHheader_suu), DSIenterY)
                    ' Reaching column IendGX - 1 ends the header row early and marks this band as
                    ' the last one across.
                    If ItopGY_k >= (IendGX - 1) Then
                        BokoRoop = True
                        Exit For
                    End If
                Next
                G.DrawLine(PenGrid, SItopX, DSIenterY, SItopX + Dmatrix(SHhaba_S - 1), DSIenterY)
                SHvarma_suu = SHvarma_suu + 1
                DSIenterY = SItopY + SheightRow * (SHvarma_suu + 1)
                DmatrixHeader(0) = SItopY + SheightRow * SHvarma_suu
            End If

            If SHheader_suu = 1 Then     '列数の大きさ
                ' The row header shows the grid row's HeaderCell value, converted to text when
                ' assigned, centered in slot 0 with a rule on its right.
                strW = ObjG.Rows(SHcount).HeaderCell.Value
                WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(0) - SIline_width - SItohaba, SHrestrct)
                SIlineStart = CenterX(e, strW, Sfont, DmatrixHeader(2), DmatrixHeader(2) + Dmatrix(0))
                SIprintY = DSIenterY - SheightRow + SIspace + SIline_width
                G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIprintY)
                G.DrawLine(PenGrid, DmatrixHeader(2) + Dmatrix(0), DmatrixHeader(0), DmatrixHeader(2) + Dmatrix(0), DSIenterY)
            End If

            For SHretu_i = SHheader_suu To SHhaba_S - 1

                SItoColY = SHretu_i - SHheader_suu + Icol
                ' The cell value is assigned straight to the string. A DBNull value cannot be
                ' converted and raises an error, which ends the page through ErrorHandler.
                strW = ObjG.Item(SItoColY, SHcount).Value

                If SHretu_i = SHheader_suu Then
                    WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - SIline_width - SItohaba, SHrestrct)
                Else
                    WidthFont(e, strW, Sfont, "ＭＳ Ｐゴシック", Ifontsize, Dmatrix(SHretu_i) - Dmatrix(SHretu_i - 1) - SIline_width / 2 - SItohaba, SHrestrct)
                End If

                If ObjG.Columns(SItoColY).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                    ' MiddleRight columns are right-aligned to the slot's right edge; every other
                    ' alignment starts one unit inside the slot's left rule.
                    SIlineStart = RightX(e, strW, Sfont, DmatrixHeader(2) + Dmatrix(SHretu_i) + SIline_width / 2 - SItohaba)
                Else
                    SIlineStart = DmatrixHeader(2) + LeftEdge(Dmatrix, SHretu_i - 1) + 1 + SIline_width / 2
                End If
                SIprintY = DSIenterY - SheightRow + SIspace + SIline_width
                G.DrawString(strW, Sfont, StrGridPrint, SIlineStart, SIprintY)
                G.DrawLine(PenGrid, SItopX + Dmatrix(SHretu_i), DmatrixHeader(0), DmatrixHeader(2) + Dmatrix(SHretu_i), DSIenterY)
                ' The last column stops the row and marks the band as the last across; the
                ' remaining slots of a short band stay empty.
                If SItoColY >= (IendGX - 1) Then
                    BokoRoop = True
                    Exit For
                End If
            Next

            ' The row's bottom rule spans the band's slots rather than the full width up to
            ' SIendX.
            G.DrawLine(PenGrid, SItopX, DSIenterY, SItopX + Dmatrix(SHhaba_S - 1), DSIenterY)

            ' Printing grid row IendGY - 1 ends the page early and marks every row of this band as
            ' done.
            If SHcount >= (IendGY - 1) Then
                BokoRoopRow = True
                Exit For
            End If

            SHvarma_suu = SHvarma_suu + 1
        Next

        ' Both bounds were reached: the frame closes around the drawn part and the job ends.
        If BokoRoop And BokoRoopRow Then
            G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY)
            G.DrawLine(PenGridM, SItopX, SItopY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), SItopY)   '一番上の並列
            G.DrawLine(PenGridM, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), SItopY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), DSIenterY)
            G.DrawLine(PenGridM, SItopX, DSIenterY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), DSIenterY)
            e.HasMorePages = False
        ElseIf Not BokoRoop And BokoRoopRow Then
            G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY)
            G.DrawLine(PenGridM, SItopX, SItopY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), SItopY)   '一番上の並列
            G.DrawLine(PenGridM, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), SItopY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), DSIenterY)
            G.DrawLine(PenGridM, SItopX, DSIenterY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), DSIenterY)
            Icol = Icol + (SHretu_i - SHheader_suu)
            Irow = 0
            Ipage_suu = Ipage_suu + 1
            IcolPage = IcolPage + 1
            IrowPage = 0
            e.HasMorePages = True
        Else
            ' Rows remain, so the next page continues the same band with Irow moved on by the data
            ' rows drawn. After a full loop SHkazu equals IrowSuu, so with column headers and
            ' IrowSuu 25, Irow advances by 24.
            G.DrawLine(PenGridM, SItopX, SItopY, SItopX, DSIenterY)
            G.DrawLine(PenGridM, SItopX, SItopY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), SItopY)   '一番上の並列
            G.DrawLine(PenGridM, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), SItopY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), DSIenterY)
            G.DrawLine(PenGridM, SItopX, DSIenterY, SItopX + Dmatrix(Dmatrix.GetUpperBound(0)), DSIenterY)
            Icol = Icol
            Irow = Irow + (SHkazu - SIprintSoy)
            Ipage_suu = Ipage_suu + 1
            IrowPage = IrowPage + 1
            e.HasMorePages = True
        End If

        DisposeGridTools(PenGrid, PenGridM, StrGridPrint, StrGridInage, Sfont_MS, Sfont)
        G = Nothing

        ' The bottom of the last row drawn, in the working unit chosen by SHscale.
        PrintDataGridViewSetHireiXY = DSIenterY
        Exit Function

ErrorHandler:
        DisposeGridTools(PenGrid, PenGridM, StrGridPrint, StrGridInage, Sfont_MS, Sfont)
        ' Any error returns -1, and the ByRef cursors keep their incoming values, so the next call
        ' would print the same page again.
        PrintDataGridViewSetHireiXY = -1
        Exit Function
    End Function

    'ロジック ここまで
    '*****************************************************************************************************************************
    '*****************************************************************************************************************************
    '関数名:Sub WidthFont(  ByRef Sdata As String,印刷範囲
    '                 ByVal SIh_width As Integer)

    '機能　：印刷範囲内に印刷できる文字に整形する
    '　印刷基準：単位1mm
    '引数　:
    '       SData  ：  表形の文字 単位1mm
    '       Fnt : フォント新規に作成
    '       Fname    :   フォンと名称
    '       Fsize    :   フォントの大きさ 
    '       Iwidth    :   幅
    '       Iflug    :　1.フォントの大きさをそのまま使用, 2.1.キャラクタ数を調整してフォントの大きさを決定する, 3.印刷されないキャラクタ数がでる．
    '戻り値 :  Single（印刷する位置）
    '*****************************************************************************************************************************
    Private Sub WidthFont(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef Sdata As String, ByRef Fnt As Font, ByVal Fname As String, ByVal Fsize As Integer, ByVal Iwidth As Integer, ByVal Iflug As Integer)
        ' Replaces Fnt, passed ByRef, with a font suited to the cell, disposing the old one first,
        ' so the caller's variable holds the latest font and only one is alive at a time. Iwidth
        ' is an Integer, so the Single widths callers pass are rounded to whole units. Any Iflug
        ' other than 1, 2 or 3 leaves both Fnt and Sdata untouched.
        Dim getFontG As PrintFontLen = New PrintFontLen

        Dim cPrint As PrintFontDel = New PrintFontDel

        Select Case Iflug
            ' Mode 1 keeps the requested size, so text longer than the cell runs past it.
            Case 1    '縮小せず印刷 1.フォントの大きさをそのまま使用,
                If Fnt IsNot Nothing Then Fnt.Dispose()
                Fnt = New System.Drawing.Font(Fname, Fsize)

            Case 2     '文字の大きさを整える
                ' Mode 2 takes the font from ChSiseFont on a PrintFontLen built from the text, the
                ' face name, the size and the width. The text itself is not changed.
                getFontG = New PrintFontLen(Sdata, Fname, Fsize, Iwidth)
                If Fnt IsNot Nothing Then Fnt.Dispose()
                Fnt = getFontG.ChSiseFont(e)


            Case 3      'キャラクタ数を調整してフォントの大きさを決定する
                ' Mode 3 replaces Sdata, passed ByRef, with the string ChDelString returns and
                ' keeps the requested size, so the caller draws the returned text rather than its
                ' original.
                cPrint = New PrintFontDel(Sdata, Fname, Fsize, Iwidth)
                Sdata = cPrint.ChDelString(e)
                If Fnt IsNot Nothing Then Fnt.Dispose()
                Fnt = New System.Drawing.Font(Fname, Fsize)

        End Select
    End Sub

    ' The pens, brushes and fonts of the three grid routines, released on each of their exits.
    Private Sub DisposeGridTools(ByVal PenGrid As Pen, ByVal PenGridM As Pen, ByVal StrGridPrint As SolidBrush, ByVal StrGridInage As SolidBrush, ByVal Sfont_MS As Font, ByVal Sfont As Font)
        PenGrid.Dispose()
        PenGridM.Dispose()
        StrGridPrint.Dispose()
        StrGridInage.Dispose()
        Sfont_MS.Dispose()
        ' Sfont is Nothing when WidthFont never ran, for example when an error came before the
        ' first cell.
        If Sfont IsNot Nothing Then Sfont.Dispose()
    End Sub

    ''' <summary>
    ''' Dmatrix arrays hold right edges, so the left edge of column i is element i - 1. An index
    ''' below zero returns 0, the table's own left edge.
    ''' </summary>
    Private Function LeftEdge(ByVal Dm() As Single, ByVal Idx As Integer) As Single
        If Idx < 0 Then Return 0
        Return Dm(Idx)
    End Function

    '*************************************************************************************************
    '関数名:October 21, 2008, 8:59 PM
    '機能　：1mmを設定するフォントの大きさで印刷
    '引数　:
    '　印刷基準：単位1mm
    '    　   PrintPageEventArgs  : 印刷情報（印刷用グラフィック情報)
    '       Stext : 印刷するデータ
    '       FontMozi、Font を設定する
    '       FontBrush,SolidBrushを設定する
    '       SIleftX    :   描画するX 座標 単位1mm
    '       SIrightX, Y  :   右側の移動目安、描画するY座標 単位1mm
    '       SIkankaku :   行間隔 単位mm
    '       SIsheet_topY :  シートの印刷可能開始Y座標 単位mm
    '       SIsheet_endY  :   シートの印刷可能終了Y座標 単位mm
    '戻り値 :
    '**************************************************************************************************
    Function PrintTextYmmK(ByRef obj As Object, ByRef Stext As String, ByRef SIleftX As Single, _
                          ByRef SSItopY As Single, ByRef SIrightX As Single, _
                          ByRef SIkankaku As Single, ByRef SIsheet_topY As Single, ByRef SIsheet_endY As Single) As Single

    End Function
    '******************************************************************************************************
    '関数名:October 21, 2008, 8:59 PM
    '機能　：1mmを設定するフォントの大きさで印刷を行う。
    '引数　:
    '　印刷基準：単位1mm
    '   PrintPageEventArgs  : 印刷情報（印刷用グラフィック情報)
    '  Stext : 印刷するデータ(戻り)
    '       Fnt フォントを設定する
    '       FontBrush,SolidBrushを設定する
    '       X_iti    :   描画するX 座標 単位1mm 
    '       S_iti  :描画するY座標 印刷 単位1mm
    '       E_iti  :　描画終了 印刷 単位1mm
    '戻り値 :   
    '         通常のリターン          : true印刷する　false印刷できる物がない。 単位1mm
    '         異常発生時のリターン  :  true印刷する　false印刷できる物がない。 単位1mm
    '******************************************************************************************************
    Function Tate_print(ByRef e As System.Drawing.Printing.PrintPageEventArgs, _
                        ByRef Sdata As String, ByRef Fnt As Font, ByRef Bru As SolidBrush, _
                        ByRef X_iti As Integer, ByRef S_iti As Integer, ByRef E_iti As Integer) As Boolean

        ' Errors are skipped one statement at a time, so the function can return True even after a
        ' failed draw.
        On Error Resume Next

        '初期値
        Dim Isize, Ilen, j, Istrike As Integer
        Dim Sheight As Single

        Tate_print = False

        '''定数の定義
        Dim G As Graphics
        Dim S_kaka As New Size

        Dim SGDPIy As Single          '1cmがいくつのドットか

        G = e.Graphics

        SGDPIy = 1440 / G.DpiY   '1cmがいくつのドットか

        Const KAISEKISIZE As Single = 56.7   '1440単位をｃｍ/100に変換  'と規定
        ' SGkaisu_kan is 56.7 divided by 1440 / DpiY: at 600 dpi that is 56.7 / 2.4 = 23.625. The
        ' stop test below divides the measured height by it.
        Dim SGkaisu_kan As Single = KAISEKISIZE / SGDPIy   '印字 ずれているのを修正

        Isize = E_iti - S_iti
        ' A reversed range returns False with nothing drawn.
        If Isize < 0 Then Exit Function    '印刷エリア内 

        ' TextRenderer measures the whole string on one line, so Sheight is the height of one
        ' character row, and that height is used for every character.
        S_kaka = TextRenderer.MeasureText(e.Graphics, Sdata, Fnt)
        Sheight = S_kaka.Height

        Ilen = Len(Sdata)

        ' The pitch spreads the characters evenly over the range and is rounded to a whole number:
        ' a range of 100 with 8 characters gives 12.5, which rounds to the even 12. With an empty
        ' Sdata the division fails, the error is skipped, the loop does not run and True is
        ' returned.
        Istrike = Isize / Ilen

        For j = 0 To Ilen - 1
            ' Each character is drawn on its own at X_iti, stepping down by the pitch, which
            ' stacks the text vertically.
            G.DrawString(Mid(Sdata, j + 1, 1), Fnt, Bru, X_iti, S_iti + (Istrike * j))
            ' Stops once the characters drawn so far, at the scaled height each, fill the range,
            ' so long text is cut short at E_iti. Example: a height of 40 at 600 dpi scales to
            ' about 1.69 per character, so a range of 10 stops after the sixth character.
            If ((Sheight / SGkaisu_kan) * (j + 1)) >= Isize Then Exit For
        Next

        G = Nothing

        Tate_print = True

    End Function

    '**************************************************************************************************
    '機能　：フォントデータの作成
    '引数　:
    '         Fmozi :  フォントデータ
    '*****************************************************************************************************
    Function Font_EngJap_Tai(ByVal Ffont As System.Drawing.Font, ByVal Ifsize As Integer, ByVal Beng As Boolean) As Font
        '機能　：日本語、英字フォントの作成
        Dim SFeigo As String
        ' The alternate face name comes from IniB.Spr_font(6).
        SFeigo = IniB.Spr_font(6)     '英語フォントの取り出し

        ' When Beng is False, the caller's own font object is returned rather than a copy, so
        ' disposing the result would dispose the argument. When Beng is True, a new font is
        ' returned and the caller must dispose it.
        Font_EngJap_Tai = Ffont     '初期値

        If Beng Then    '英語が混じっている
            ' The new font adds Ifsize to the original size and keeps only Bold: 10.5 with Ifsize
            ' 1 gives 11.5.
            If Ffont.Bold Then      '太字
                Font_EngJap_Tai = New Font(SFeigo, Ffont.Size + Ifsize, FontStyle.Bold)
            Else        '太字でない
                Font_EngJap_Tai = New Font(SFeigo, Ffont.Size + Ifsize)
            End If
        End If

    End Function
    '******************************************************************************************************
    '関数名: Barcood_IATA(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Smozi As String, ByVal SIx As Single,
    '                 ByVal SIy As Single, ByVal SIbairitu As Single, ByVal SIline_bai As Single)
    '機能　：1mmを設定するフォントの大きさで印刷
    '       PrintPageEventArgs  : 印刷情報（印刷用グラフィック情報)
    '       Stext : 印刷するデータ
    '       FontMozi、Font を設定する
    '       FontBrush,SolidBrushを設定する
    '       SIx   :   描画するX 座標 単位1mm 
    '       SIy  :描画するY座標 印刷 単位1mm
    '       SIbairitu  :　全体の印刷倍率
    '       SIline_bai  :　バーコードの太さ倍率
    '戻り値 :   
    '         通常    : true印刷する　false印刷できない。
    '         異常発生時のリターン  :  true印刷する　false印刷できない。
    '**************************************************************************************************
    Function Barcood_IATA(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Smozi As String, ByVal SIx As Single, _
                          ByVal SIy As Single, ByVal SIbairitu As Single, ByVal SIline_bai As Single) As Boolean

        Dim SIsi_i As Integer         '主ループ
        Dim SIstarex As Single         '開始位置
        Dim SIsusper, SIbars, SIbarl, SIda As Single

        On Error GoTo ErrorHandler

        Dim G As Graphics
        Barcood_IATA = True

        ' SIsusper is the narrower bar width (0.222) and SIbarl the wider (0.556), SIbars is the
        ' gap after each bar and SIda the bar height. Widths and gaps are multiplied by SIline_bai
        ' and the height by SIbairitu.
        SIsusper = 0.22222222  '線の太さ　太い
        SIbarl = 0.5555556    'バーの高さ
        SIbars = 0.2888889    'バーの幅
        SIda = 10      'バーの高さ（ｍｍ）

        G = e.Graphics

        ' Each bar's x is SIx times SIbairitu plus SIstarex, the running offset. The offset grows
        ' by bar width plus gap times SIline_bai and is not scaled by SIbairitu, while y and
        ' height are.
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        ' Example: after the start bars with SIline_bai 1, the offset is 2 × (0.22222222 +
        ' 0.2888889), about 1.022.
        SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai

        ' Each character is looked up in 0123456789, so a digit gives its own value as the case
        ' and anything else gives -1 and falls to Case Else. Every digit case draws five bars,
        ' exactly two of them wide.
        For SIsi_i = 1 To Len(Smozi)
            Select Case InStr("0123456789", Mid(Smozi, SIsi_i, 1)) - 1
                Case 0
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                Case 1
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                Case 2
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                Case 3
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                Case 4
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                Case 5
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                Case 6
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                Case 7
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                Case 8
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                Case 9
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                ' A non-digit shows a message box and returns False. Bars already drawn stay on
                ' the page.
                Case Else
                    MsgBox("数字以外の文字が入っています。")
                    Barcood_IATA = False
                    Exit Function
            End Select
        Next SIsi_i
        ' A wide bar and then a narrow bar close the code. An empty Smozi prints only the start
        ' and end bars and returns True.
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai

        G = Nothing
        Exit Function

ErrorHandler:
        ' Any drawing error returns False; the bars drawn before the error remain.
        Barcood_IATA = False
    End Function

    '******************************************************************************************************
    '関数名: Barcood_CODE_39(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Smozi As String, ByVal SIx As Single,
    '                 ByVal SIy As Single, ByVal SIbairitu As Single, ByVal SIline_bai As Single)
    '機能　：1mmを設定するフォントの大きさで印刷
    '       PrintPageEventArgs  : 印刷情報（印刷用グラフィック情報)
    '       Stext : 印刷するデータ
    '       FontMozi、Font を設定する
    '       FontBrush,SolidBrushを設定する
    '       SIx   :   描画するX 座標 単位1mm 
    '       SIy  :描画するY座標 印刷 単位1mm
    '       SIbairitu  :　全体の印刷倍率
    '       SIline_bai  :　バーコードの太さ倍率
    '戻り値 :   
    '         通常    : true印刷する　false印刷できない。
    '         異常発生時のリターン  :  true印刷する　false印刷できない。
    '**************************************************************************************************
    Function Barcood_CODE_39(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Smozi As String, ByVal SIx As Single, _
                          ByVal SIy As Single, ByVal SIbairitu As Single, ByVal SIline_bai As Single) As Boolean

        Dim SIsi_i As Integer
        Dim SIstarex As Single
        Dim SIsusper, SIbars, SIbarl, SIdasper, SIda, SIdabar As Single

        On Error GoTo ErrorHandler

        Dim G As Graphics

        Barcood_CODE_39 = True

        ' Three gap values are used here: SIbars is the normal gap, SIdasper a wide gap used once
        ' per character after its second bar, and SIdabar the gap after each character's fifth
        ' bar, which separates characters. Bar widths and the height work as in Barcood_IATA.
        SIsusper = 0.22222222 '線の太さ　太い
        SIbarl = 0.5555556    'バーの高さ
        SIbars = 0.22222222    'バーの幅
        SIdasper = 0.5555556    'バーの幅
        SIdabar = 0.2    'バーの幅
        SIda = 10      'バーの高さ（ｍｍ）

        G = e.Graphics

        ' The start pattern is five bars with two wide, in the same layout of gaps as a digit.
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIsusper + SIdabar) * SIline_bai

        For SIsi_i = 1 To Len(Smozi)
            ' Digits are looked up as in Barcood_IATA. Every case draws five bars, exactly two of
            ' them wide, with the wide gap after the second bar and the separator gap after the
            ' fifth.
            Select Case InStr("0123456789", Mid(Smozi, SIsi_i, 1)) - 1
                Case 0
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdabar) * SIline_bai
                Case 1
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdabar) * SIline_bai
                Case 2
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdabar) * SIline_bai
                Case 3
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdabar) * SIline_bai
                Case 4
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdabar) * SIline_bai
                Case 5
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdabar) * SIline_bai
                Case 6
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdabar) * SIline_bai
                Case 7
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdabar) * SIline_bai
                Case 8
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdabar) * SIline_bai
                Case 9
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIdasper) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
                    G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
                    SIstarex = SIstarex + (SIsusper + SIdabar) * SIline_bai
                Case Else
                    ' A non-digit shows a message box and returns False, leaving the bars drawn so
                    ' far on the page.
                    MsgBox("数字以外の文字が入っています。")
                    Barcood_CODE_39 = False
                    Exit Function
            End Select
        Next SIsi_i

        ' The stop pattern repeats the start pattern's bars and gaps, with no advance after its
        ' last bar.
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIsusper + SIdasper) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIsusper + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIbarl * SIline_bai, SIda * SIbairitu)
        SIstarex = SIstarex + (SIbarl + SIbars) * SIline_bai
        G.FillRectangle(Brushes.Black, SIstarex + SIx * SIbairitu, SIy * SIbairitu, SIsusper * SIline_bai, SIda * SIbairitu)

        G = Nothing
        Exit Function

ErrorHandler:
        Barcood_CODE_39 = False
    End Function

    'QRcood_pri**************************************************************************************************
    '関数名: QRcood_pri
    '機能　：QRcood 未完成2009/6/16
    'パラメータ:
    '         戻り値 :  true エラー False　エラーなし
    'e       As System.Drawing.Printing.PrintPageEventArgs
    'Smozi   As String, 
    'SIx     印刷文字( ）
    'SIy 
    'SIbairitu As Single 印刷文字（I
    'Return値true エラーtru
    '*******************************************************

    Public Function QRcood_pri(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Smozi As String, ByVal SIx As Single, _
                        ByVal SIy As Single, ByVal SIqr_bai As Single) As Single

        ' The result is 0 after an error or for an empty text; otherwise it is the drawn side
        ' length converted back to the caller's units.
        On Error GoTo ErrorHandler

        Dim BarCode As DotNetBarcode.DotNetBarcode

        Dim gMode As GraphicsUnit       '変換単位
        Dim SGdotKaunt As Long

        Dim SGsiseX As Single     '1mmがいくつのドットか
        Dim SGsiseY As Single     '1mmがいくつのドットか

        Dim SGcirkK As Single

        QRcood_pri = 0

        Dim G As Graphics

        G = e.Graphics

        Const KAISEKISIZE As Single = 56.7   '1440単位をｃｍ/100に変換  'と規定

        SGsiseX = 1440 / G.DpiX   '1mmがいくつのドットか
        SGsiseY = 1440 / G.DpiY   '1mmがいくつのドットか

        ' SGkaisu_kan is 56.7 × Dpi / 1440 pixels per caller unit, which is 23.625 at 600 dpi.
        Dim SGkaisu_kan As Single = KAISEKISIZE / SGsiseX   '印字 ずれているのを修正
        Dim SGkaisu_kanY As Single = KAISEKISIZE / SGsiseY

        ' The Graphics is switched to pixels for the component, and the caller's unit is restored
        ' afterwards, so later drawing on the page is unaffected.
        gMode = G.PageUnit
        G.PageUnit = GraphicsUnit.Pixel

        BarCode = New DotNetBarcode.DotNetBarcode
        BarCode.Type = DotNetBarcode.DotNetBarcode.Types.QRCode
        BarCode.QRQuitZone = 3


        SGdotKaunt = LenB(Smozi)   '文字列の大きさを取得

        ' A text of 1 to 49 by LenB gets a side of 50 pixels. Longer texts get 25 times the square
        ' root of LenB, so 100 gives 250, and anything from 1600 upward is capped at 1000 before
        ' SIqr_bai is applied; an empty text gives 0.
        If ((LenB(Smozi) > 0) And (LenB(Smozi) < 50)) Then
            SGcirkK = 50
        Else
            SGcirkK = Math.Sqrt(LenB(Smozi)) * 25
        End If

        If SGcirkK > 1000 Then SGcirkK = 1000
        ' The position is converted with SGkaisu_kan, and the side is SGcirkK × SIqr_bai pixels
        ' for both width and height, so the code is drawn square.
        BarCode.WriteBar(Smozi, SIx * SGkaisu_kan, SIy * SGkaisu_kanY, SGcirkK * SIqr_bai, SGcirkK * SIqr_bai, G)

        ' Example: a side of 250 pixels at 600 dpi returns 250 / 23.625, about 10.58.
        QRcood_pri = SGcirkK * SIqr_bai / SGkaisu_kan

        G.PageUnit = gMode

        Exit Function

ErrorHandler:
        ' GraphicsUnit.World is the enum's zero value, so gMode still holds it if the error came
        ' before the unit was saved, and the unit is then left alone. The function keeps the 0 set
        ' at the start.
        If G IsNot Nothing AndAlso gMode <> GraphicsUnit.World Then G.PageUnit = gMode

    End Function



End Module
