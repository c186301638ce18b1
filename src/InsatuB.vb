Imports System.Drawing.Printing
''' <summary>
''' 薬歴簿表紙の様式。CustDataF.REKI_PRINT prints the patient on this form, in millimetres from the
''' origin (SIx, SIy), with every coordinate multiplied by SIbairitu as REKI_PRINT does. The rows and
''' columns follow the places REKI_PRINT writes to; the personal block starts 12 mm below SIy.
''' </summary>
Module InsatuB

    '*****************************************************
    '関数名:Public Sub PrintRekiHyousiInsatu()
    '機能　：薬歴簿表紙の様式（罫線と項目名）を印刷する
    '引数　:
    '         I e          :   印刷ページ
    '         I SIx, SIy   :   原点(mm)
    '         I SIbairitu  :   倍率
    '         I Bkoumoku   :   True 項目のみ印刷（患者データは印刷されない）
    '*****************************************************
    Public Sub PrintRekiHyousiInsatu(ByVal e As PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single, ByVal Bkoumoku As Boolean)
        ' The origin is added before Sen, Waku and Moji multiply by SIbairitu, so it is scaled
        ' too. For example, SIx 10 and SIbairitu 0.5 put the frame's left edge at (2 + 10) × 0.5 =
        ' 6 mm.
        Dim x As Single = SIx
        ' The title and date label below use SIy directly. Only the blocks beneath them use y.
        Dim y As Single = SIy + 12
        Dim sb As New SolidBrush(Color.Black)
        ' Font sizes are scaled here because Moji scales only positions. At SIbairitu 1, labels
        ' are 6 pt and headings are 9 pt.
        Dim Lfont As New Font(IniB.Spr_font(4), 6 * SIbairitu)
        Dim Hfont As New Font(IniB.Spr_font(4), 9 * SIbairitu, FontStyle.Bold)
        '縦開始位置（REKI_PRINT と同じ）
        Dim Ipositi__y() As Single = {70, 90, 100, 120, 137, 150, 175, 205, 225}
        ' Each entry pairs with the Ipositi__y value at the same index. The blank entry at 205
        ' gets neither a rule nor a heading, so the 生活 section runs from 175 to 225.
        Dim Skoumoku() As String = {"副作用歴", "アレルギー歴", "アレルギー薬", "併用薬", "OTC併用薬", "体質・既往症", "生活", "", "コメント"}
        Dim cI As Integer

        ' This must come before any drawing, so that coordinates and pen widths are read as
        ' millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        '表題と作成日
        Moji(e, SIbairitu, "薬 歴 簿", New Font(IniB.Spr_font(4), 16 * SIbairitu, FontStyle.Bold), sb, 2 + x, 2 + SIy)
        Moji(e, SIbairitu, "作成日", Lfont, sb, 118 + x, 6 + SIy)

        '個人情報の枠
        Waku(e, SIbairitu, 2 + x, y, 175 + x, 56 + y)
        ' These rules divide the 56 mm box into seven rows: 0–8, 8–19, 19–26, 26–32, 32–40, 40–48
        ' and 48–56.
        For Each Sy As Single In New Single() {8, 19, 26, 32, 40, 48}
            Sen(e, SIbairitu, 2 + x, Sy + y, 175 + x, Sy + y)
        Next Sy
        ' The name, sex and birth date dividers run only through the top two rows, 0 to 19 mm.
        Sen(e, SIbairitu, 90 + x, y, 90 + x, 19 + y)
        Sen(e, SIbairitu, 105 + x, y, 105 + x, 19 + y)
        Moji(e, SIbairitu, "ふりがな", Lfont, sb, 2.5F + x, 0.5F + y)
        Moji(e, SIbairitu, "氏名", Lfont, sb, 2.5F + x, 8.5F + y)
        Moji(e, SIbairitu, "性別", Lfont, sb, 90.5F + x, 0.5F + y)
        Moji(e, SIbairitu, "生年月日", Lfont, sb, 105.5F + x, 0.5F + y)
        Moji(e, SIbairitu, "住所", Lfont, sb, 2.5F + x, 19.5F + y)
        Moji(e, SIbairitu, "電話", Lfont, sb, 2.5F + x, 26.5F + y)

        '保険者番号（8桁）、公費負担者番号（8桁）と受給者番号（7桁）の升目
        Moji(e, SIbairitu, "保険者", Lfont, sb, 2.5F + x, 32.5F + y)
        ' Nine lines from 13 to 13 + 8.125 × 8 = 78 make eight cells, and the last line meets the
        ' divider at 78.
        For cI = 0 To 8
            Sen(e, SIbairitu, 13 + 8.125F * cI + x, 32 + y, 13 + 8.125F * cI + x, 40 + y)
        Next cI
        Moji(e, SIbairitu, "公費", Lfont, sb, 79 + x, 32.5F + y)
        Moji(e, SIbairitu, "受給者", Lfont, sb, 129 + x, 32.5F + y)
        For Each Sy As Single In New Single() {32, 40}
            For cI = 0 To 8
                ' Nine lines from 87.3 to 128.3 make eight cells. They are drawn in both the 32
                ' and 40 rows.
                Sen(e, SIbairitu, 87.3F + 5.125F * cI + x, Sy + y, 87.3F + 5.125F * cI + x, Sy + 8 + y)
            Next cI
            For cI = 0 To 6
                ' Seven lines run from 139.3 to 170.05. The seventh cell is closed by the frame at
                ' 175, so it is 4.95 mm wide.
                Sen(e, SIbairitu, 139.3F + 5.125F * cI + x, Sy + y, 139.3F + 5.125F * cI + x, Sy + 8 + y)
            Next cI
        Next Sy
        Moji(e, SIbairitu, "記号・番号", Lfont, sb, 2.5F + x, 40.5F + y)
        ' This divider splits the lower two rows, and 負担割合 starts just right of it at 78.5.
        Sen(e, SIbairitu, 78 + x, 40 + y, 78 + x, 56 + y)
        Moji(e, SIbairitu, "保険種別", Lfont, sb, 2.5F + x, 48.5F + y)
        Moji(e, SIbairitu, "負担割合", Lfont, sb, 78.5F + x, 48.5F + y)

        'かかりつけ薬剤師
        Waku(e, SIbairitu, 139 + x, 58 + y, 175 + x, 70 + y)
        Moji(e, SIbairitu, "かかりつけ薬剤師", Lfont, sb, 139.5F + x, 58.2F + y)

        '薬歴の各欄
        Waku(e, SIbairitu, 2 + x, Ipositi__y(0) + y, 175 + x, 265 + y)
        For cI = 0 To Ipositi__y.Length - 1
            If Skoumoku(cI) <> "" Then
                ' Index 0 draws no rule, because its position is the frame's top edge.
                If cI > 0 Then Sen(e, SIbairitu, 2 + x, Ipositi__y(cI) + y, 175 + x, Ipositi__y(cI) + y)
                Moji(e, SIbairitu, Skoumoku(cI), Hfont, sb, 3 + x, Ipositi__y(cI) + 2 + y)
            End If
        Next cI
        '生活の欄（値は REKI_PRINT が各項目名の右に印刷する）
        Moji(e, SIbairitu, "車の運転", Lfont, sb, 45 + x, Ipositi__y(6) + 2.5F + y)
        Moji(e, SIbairitu, "ｺﾝﾌﾟﾗｲｱﾝｽ", Lfont, sb, 103 + x, Ipositi__y(6) + 2.5F + y)
        Moji(e, SIbairitu, "生活環境", Lfont, sb, 133 + x, Ipositi__y(6) + 2.5F + y)
        Moji(e, SIbairitu, "たばこ", Lfont, sb, 3 + x, Ipositi__y(6) + 7.5F + y)
        Moji(e, SIbairitu, "酒", Lfont, sb, 44 + x, Ipositi__y(6) + 7.5F + y)
        Moji(e, SIbairitu, "妊娠", Lfont, sb, 87 + x, Ipositi__y(6) + 7.5F + y)
        Moji(e, SIbairitu, "後発医薬品", Lfont, sb, 141 + x, Ipositi__y(6) + 7.5F + y)
        Moji(e, SIbairitu, "家族構成", Lfont, sb, 3 + x, Ipositi__y(6) + 12.5F + y)
        Moji(e, SIbairitu, "活動時間", Lfont, sb, 48 + x, Ipositi__y(6) + 12.5F + y)
        Moji(e, SIbairitu, "職種", Lfont, sb, 87 + x, Ipositi__y(6) + 12.5F + y)
        Moji(e, SIbairitu, "お薬手帳", Lfont, sb, 136 + x, Ipositi__y(6) + 12.5F + y)

        '見本表示（項目のみの時は REKI_PRINT が呼ばれない）
        If Bkoumoku And mainB.NoPrivate Then
            ' This mark ignores SIx, SIy and SIbairitu. It always prints at 70 × 100 mm in a 25 pt
            ' font.
            e.Graphics.DrawString("見本です", New Font(IniB.Spr_font(4), 25), sb, 70, 100)
        End If
    End Sub

    Private Sub Sen(ByVal e As PrintPageEventArgs, ByVal SIbairitu As Single, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        ' Only the endpoints are scaled. The 0.2 mm pen width is not.
        e.Graphics.DrawLine(New Pen(Color.Black, 0.2F), x1 * SIbairitu, y1 * SIbairitu, x2 * SIbairitu, y2 * SIbairitu)
    End Sub

    Private Sub Waku(ByVal e As PrintPageEventArgs, ByVal SIbairitu As Single, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        ' The corners are turned into width and height after scaling. The 0.4 mm pen makes frames
        ' twice as heavy as rules.
        e.Graphics.DrawRectangle(New Pen(Color.Black, 0.4F), x1 * SIbairitu, y1 * SIbairitu, (x2 - x1) * SIbairitu, (y2 - y1) * SIbairitu)
    End Sub

    Private Sub Moji(ByVal e As PrintPageEventArgs, ByVal SIbairitu As Single, ByVal Stext As String, ByVal Pfont As Font, ByVal sb As Brush, ByVal x As Single, ByVal y As Single)
        ' The point is the top-left of the text's layout box, so labels sit 0.5 mm inside the cell
        ' they name.
        e.Graphics.DrawString(Stext, Pfont, sb, x * SIbairitu, y * SIbairitu)
    End Sub

End Module
