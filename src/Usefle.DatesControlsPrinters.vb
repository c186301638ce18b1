' Shared helpers for Windows Forms screens: right-aligned number text, Japanese-era and short date
' formats, turning typed date text into a Date, removing a form's title bar through Win32 calls,
' copying a template control's look onto another control, filling font and printer lists, testing
' characters for kana and kanji, and splitting barcode text into fields. EnabledAllForm and
' FormEnabledExcept work in pairs. A call with False saves each open form's Enabled flag by
' position in Enb or Enb1 and disables the form. A later call with True restores from that array
' and clears it. The paper combo helpers call SetPrinterPrint with the requested printer before
' reading PrinDocu's settings, and with Spr_nameM afterwards, even after an error. Many helpers
' trap errors with Try/Catch or On Error Resume Next, so a failure leaves partial or default
' results instead of raising.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Module Usefle
    ''' <summary>
    ''' Field order and names follow the Win32 shell structure of the same name, with handles held
    ''' as 32-bit Integer.
    ''' </summary>
    Public Structure SHFILEOPSTRUCT
        Dim hWnd As Integer
        Dim wFunc As Integer
        Dim pFrom As String
        Dim pTo As String
        Dim fFlags As Integer
        Dim fAnyOperationsAborted As Integer
        Dim hNameMappings As Integer
        Dim lpszProgressTitle As String
    End Structure

    Public Structure SHFILEINFO
        Dim hIcon As Integer
        Dim iIcon As Integer
        Dim dwAttributes As Integer
        ''' <summary>
        ''' ByValTStr with SizeConst embeds fixed character buffers of MAX_PATH and 80 characters
        ''' inside the structure when it is marshalled, so native code can write the display and
        ''' type names in place; VBFixedString gives the same fixed lengths for VB file I/O.
        ''' </summary>
        <VBFixedString(MAX_PATH), MarshalAs(UnmanagedType.ByValTStr, sizeconst:=MAX_PATH)> Dim szDisplayName As String
        <VBFixedString(80), MarshalAs(UnmanagedType.ByValTStr, sizeconst:=80)> Dim szTypeName As String
    End Structure


    ''' <summary>
    ''' Right-aligns a number in a field of LNG characters: Val reads the number, Format adds
    ''' thousands separators with no decimals, LNG spaces go in front and the rightmost LNG
    ''' characters are kept. NumLen("1234567", 10) formats to "1,234,567" (9 characters) and returns
    ''' " 1,234,567"; with LNG 5 it returns "4,567", as overflowing digits are cut from the left.
    ''' Non-numeric input or LNG 0 gives an empty string.
    ''' </summary>
    Public Function NumLen(ByVal Sdata As String, ByVal LNG As Integer) As String
        If LNG = 0 Or IsNumeric(Sdata) = False Then
            NumLen = ""
        Else
            NumLen = Right(New String(" "c, LNG) + Format(Val(Sdata), "###,###,###,###"), LNG)
        End If
    End Function
    ''' <summary>
    ''' Rewrites a date held by a TextBox or Label without zero padding: years from 2000 keep four
    ''' digits and earlier years drop to two, so "2024/03/05" becomes "2024-3-5" and "1999/3/5"
    ''' becomes "99-3-5". Returns True only when the control is one of those types and its text
    ''' parses as a date; otherwise the text is left alone.
    ''' </summary>
    Public Function DateInput(ByRef Ctl As Control) As Boolean
        '日付Ｏｋならコントロールを変換
        DateInput = False
        Dim Stmp As String = ""
        If TypeOf Ctl Is TextBox Then
            If IsDate(Ctl.Text) = True Then
                Stmp = Format(CDate(Ctl.Text), "yyyy-MM-dd")
                ' The yyyy-MM-dd pass guarantees a four-digit year, so comparing it as a string
                ' with "2000" orders years correctly.
                If Left(Stmp, 4) >= "2000" Then
                    Ctl.Text = Format(CDate(Stmp), "yyyy-M-d")
                Else
                    Ctl.Text = Format(CDate(Stmp), "yy-M-d")
                End If
                DateInput = True
            End If
        End If
        If TypeOf Ctl Is Label Then
            If IsDate(Ctl.Text) = True Then
                Stmp = Format(CDate(Ctl.Text), "yyyy-MM-dd")
                If Left(Stmp, 4) >= "2000" Then
                    Ctl.Text = Format(CDate(Stmp), "yyyy-M-d")
                Else
                    Ctl.Text = Format(CDate(Stmp), "yy-M-d")
                End If
                DateInput = True
            End If
        End If
    End Function
    Public Function DateJapan(ByVal Ddate As Date, ByVal Iflug As Integer) As String
        ' A ja-JP culture with JapaneseCalendar makes gg print the era name and yy the two-digit
        ' year within the era, so 5 March 2024 with Iflug 0 gives the era name followed by
        ' "06年3月5日".
        Dim cul = New System.Globalization.CultureInfo("ja-JP", True)
        cul.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
        Dim Str As String = ""
        ' Iflug picks the layout: 0 and 1 give the full date (1 with spaces), 2 only the era, 3
        ' the era year, 4 and 5 the zero-padded month and day, 6 era, year and month ending in 月分,
        ' 7 a dotted layout ending in 生; any other value returns an empty string.
        If Iflug = 0 Then
            Str = Ddate.ToString("ggyy年M月d日", cul)
        ElseIf Iflug = 1 Then
            Str = Ddate.ToString("gg yy年 M月 d日", cul)
        ElseIf Iflug = 2 Then
            Str = Ddate.ToString("gg", cul)
        ElseIf Iflug = 3 Then
            Str = Ddate.ToString("yy", cul)
        ElseIf Iflug = 4 Then
            Str = Ddate.ToString("MM", cul)
        ElseIf Iflug = 5 Then
            Str = Ddate.ToString("dd", cul)
        ElseIf Iflug = 6 Then
            Str = Ddate.ToString("gg yy年 M月分", cul)
        ElseIf Iflug = 7 Then
            Str = Ddate.ToString("gg yy･ M･ d　生", cul)
        End If

        DateJapan = Str
    End Function
    ''' <summary>
    ''' Text starting with a digit is split into parts: Val reads the leading number as the year,
    ''' and month and day come from SeekValS applied to what RightStr returns past that year. Text
    ''' starting with anything else goes straight to DateValue. Any parse failure, including empty
    ''' input, returns #1/1/1#, which callers can compare against.
    ''' </summary>
    Public Function DateChange(ByVal Sdate As String) As Date
        Try
            If IsNumeric(Left$(Sdate, 1)) Then
                Dim Ndate As String = Format(Val(Sdate), "")
                Dim Nmon = SeekValS(RightStr(Sdate, Ndate))
                Dim Nday = SeekValS(RightStr(RightStr(Sdate, Ndate), Nmon))
                ' Short years are widened: one digit becomes 200x and two digits 20xx, so "5"
                ' gives 2005 and "24" gives 2024; three digits above 500 get a leading 1 and
                ' others a leading 2, so "998" gives 1998 and "123" gives 2123. Val drops leading
                ' zeros, so "024" counts as 24; four or more digits are kept.
                Select Case Len(Ndate)
                    Case 1 '平成
                        Ndate = "200" & Ndate
                    Case 2
                        Ndate = "20" & Ndate
                    Case 3
                        If Val(Ndate) > 500 Then
                            Ndate = "1" & Ndate
                        Else
                            Ndate = "2" & Ndate
                        End If
                End Select
                ' When SeekValS finds no day the first of the month is used, and when it finds no
                ' month either, January 1 of the year.
                If Len(Nmon) > 0 And Len(Nday) > 0 Then
                    Return DateValue(Ndate & "/" & Nmon & "/" & Nday)
                ElseIf Len(Nmon) > 0 Then
                    Return DateValue(Ndate & "/" & Nmon & "/1")
                Else
                    Return DateValue(Ndate & "/1/1")
                End If
            Else
                Return DateValue(Sdate)
            End If
        Catch ex As Exception
            Return #1/1/1#
        End Try
    End Function
    ''' <summary>
    ''' And Not &amp;HC00000 clears the caption bits of the window style. 12582912 is that same
    ''' value, so the later tests find the caption bits off and the frame and caption sizes are taken
    ''' from the window size. Flags 38 in SetWindowPos keep position and z-order and make the new
    ''' style take effect.
    ''' </summary>
    Public Sub sTitleReleace2(ByRef myForm As Form, Optional ByVal blnMenu As Boolean = False)

        '=========================================================================
        ' 機能      :フォームのタイトルを消す
        '
        ' 返り値    :なし
        '
        ' 引数      :PARAM_1  myForm    フォーム
        '           :PLAMA_2  blnMenu   メニュー有無（省略可能）
        '=========================================================================
        '------------------------------------------------------------
        '   変数定義
        '------------------------------------------------------------
        'ウィンドウスタイル
        Dim style As Integer
        'ウィンドウ幅
        Dim width As Long
        'ウィンドウ高さ
        Dim height As Long
        'X軸ボーダーサイズ
        Dim xBorder As Long
        'Y軸ボーダーサイズ
        Dim yBorder As Long
        'タイトルサイズ
        Dim yCaption As Long
        'ウィンドウスタイルに設定する値
        Dim uStyle As Long

        ' FormBorderStyle is set to None and then read back, so the Select goes by that value:
        ' without blnMenu the sub stops once the border is removed, and with blnMenu the sizes are
        ' worked out as for a FixedSingle frame with a normal caption.
        With myForm
            'ウィンドウのスタイルを設定する
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            'フォームの線種類を取得
            style = .FormBorderStyle
            Select Case style
                '線種類がないとき
                Case System.Windows.Forms.FormBorderStyle.None
                    '線無しでもメニューとタイトルはある
                    If blnMenu = False Then
                        Exit Sub
                    Else
                        style = System.Windows.Forms.FormBorderStyle.FixedSingle
                    End If
                    '線種類はあるけどタイトルが消せないとき
                Case Else
                    If .ControlBox = False And Len(.Text) = 0 Then
                        Exit Sub
                    End If
            End Select

            'ウィンドウの幅を代入
            width = .Width
            'ウィンドウの高さを代入
            height = .Height
            'ウィンドウスタイルの現在の設定を取得（GWL_STYLE）
            uStyle = GetWindowLong(CLng(.Handle), -16)
            'ウィンドウの外枠ボーダーを削除（あるフラグを0にすればよい）
            uStyle = uStyle And Not &HC00000

            '外枠スタイルの設定
            Select Case style
                Case System.Windows.Forms.FormBorderStyle.FixedDialog
                    '処理なし
                Case System.Windows.Forms.FormBorderStyle.FixedSingle, _
                    System.Windows.Forms.FormBorderStyle.FixedToolWindow
                    'ボーダーサイズを取得（SM_CXFIXEDFRAME / SM_CYFIXEDFRAME）
                    xBorder = GetSystemMetrics(SM_CXFIXEDFRAME)
                    yBorder = GetSystemMetrics(SM_CYFIXEDFRAME)
                    '外枠削除時の高さを取得
                    If (uStyle And 12582912) = 12582912 Then  '外枠
                        'アウトサイドでサイズを設定していた場合の個別設定
                        width = width + xBorder * 2
                        height = height + yBorder * 2
                    Else
                        'インサイドでサイズを設定していた場合の個別設定
                        width = width - xBorder * 2
                        height = height - yBorder * 2
                    End If
                Case System.Windows.Forms.FormBorderStyle.SizableToolWindow, _
                    System.Windows.Forms.FormBorderStyle.Sizable
                    'ボーダーサイズを取得（SM_CXSIZEFRAME / SM_CYSIZEFRAME）
                    xBorder = GetSystemMetrics(SM_CXFRAME) - GetSystemMetrics(SM_CXFIXEDFRAME)
                    yBorder = GetSystemMetrics(SM_CYFRAME) - GetSystemMetrics(SM_CYFIXEDFRAME)
                    '外枠削除時の高さを取得
                    If (uStyle And 12582912) = 12582912 Then  '外枠
                        'アウトサイドでサイズを設定していた場合の個別設定
                        width = width + xBorder * 2
                        height = height + yBorder * 2
                    Else
                        'インサイドでサイズを設定していた場合の個別設定
                        width = width - xBorder * 2
                        height = height - yBorder * 2
                    End If
            End Select
            'タイトルサイズを取得
            Select Case style
                ' Tool-window styles use the small caption height and the other styles the normal
                ' one.
                Case System.Windows.Forms.FormBorderStyle.FixedToolWindow, _
                    System.Windows.Forms.FormBorderStyle.SizableToolWindow
                    'SM_CYSMCAPTION
                    yCaption = GetSystemMetrics(SM_CYSMCAPTION)
                Case System.Windows.Forms.FormBorderStyle.FixedDialog, _
                    System.Windows.Forms.FormBorderStyle.FixedSingle, _
                    System.Windows.Forms.FormBorderStyle.Sizable
                    'SM_CYCAPTION
                    yCaption = GetSystemMetrics(SM_CYCAPTION)
            End Select
            'タイトルのサイズを設定していた位置を個別設定
            If (uStyle And 12582912) = 12582912 Then  '外枠
                height = height + yCaption
            Else
                ' Continuing the example, a normal caption of 23 pixels leaves a 394 x 271 window
                ' once border and caption are removed.
                height = height - yCaption
            End If

            'ウィンドウスタイルの設定（GWL_STYLE）
            uStyle = SetWindowLong(CLng(.Handle), -16, uStyle)
            'サイズとスタイルを設定（SWP_NOMOVE + SWP_NOZORDER + SWP_FRAMECHANGED）
            uStyle = SetWindowPos(CLng(.Handle), 0, 0, 0, width, height, 38)
        End With
    End Sub
    ''' <summary>
    ''' Makes Ctl2 look like the template Ctl1 (border, colors, text, size), places it at Ileft,
    ''' Itop and enables it. On Error Resume Next skips any assignment that throws and goes on with
    ''' the next, so a partly copied control raises no error. Font is not copied for pictures.
    ''' </summary>
    Public Sub CtlCopyArrayPic(ByVal Ctl1 As PictureBox, ByRef Ctl2 As PictureBox, ByVal Ileft As Integer, ByVal Itop As Integer)

        '=========================================================================
        ' 機能    ピクチャのコピー配列用
        ' 返り値  なし
        '=========================================================================
        On Error Resume Next

        Ctl2.BorderStyle = Ctl1.BorderStyle
        Ctl2.BackColor = Ctl1.BackColor
        Ctl2.ForeColor = Ctl1.ForeColor
        Ctl2.Text = Ctl1.Text
        Ctl2.Height = Ctl1.Height
        Ctl2.Width = Ctl1.Width

        Ctl2.Left = Ileft
        Ctl2.Top = Itop

        Ctl2.Enabled = True
    End Sub
    ''' <summary>
    ''' Same copy as for pictures plus TextAlign; the label's Font is not copied, so it keeps its
    ''' own.
    ''' </summary>
    Public Sub CtlCopyArrayLbl(ByVal Ctl1 As Label, ByRef Ctl2 As Label, ByVal Ileft As Integer, ByVal Itop As Integer)

        '=========================================================================
        ' 機能    ラベルのコピー配列用
        ' 返り値  なし
        '=========================================================================
        On Error Resume Next

        Ctl2.TextAlign = Ctl1.TextAlign
        Ctl2.BorderStyle = Ctl1.BorderStyle
        Ctl2.BackColor = Ctl1.BackColor
        Ctl2.ForeColor = Ctl1.ForeColor
        Ctl2.Text = Ctl1.Text
        Ctl2.Height = Ctl1.Height
        Ctl2.Width = Ctl1.Width

        Ctl2.Left = Ileft
        Ctl2.Top = Itop

        Ctl2.Enabled = True
    End Sub
    ''' <summary>
    ''' Copies Font, colors, Text and size; the Items list is not copied, so Ctl2 keeps its own
    ''' items.
    ''' </summary>
    Public Sub CtlCopyArrayCmb(ByVal Ctl1 As ComboBox, ByRef Ctl2 As ComboBox, ByVal Ileft As Integer, ByVal Itop As Integer)

        '=========================================================================
        ' 機能    コンボのコピー配列用
        ' 返り値  なし
        '=========================================================================
        On Error Resume Next

        Ctl2.Font = Ctl1.Font
        Ctl2.BackColor = Ctl1.BackColor
        Ctl2.ForeColor = Ctl1.ForeColor
        Ctl2.Text = Ctl1.Text
        Ctl2.Height = Ctl1.Height
        Ctl2.Width = Ctl1.Width

        Ctl2.Left = Ileft
        Ctl2.Top = Itop

        Ctl2.Enabled = True
    End Sub
    ''' <summary>
    ''' Copies TextAlign, Font, colors, Text and size; the Checked state is not copied, so the new
    ''' box keeps its own.
    ''' </summary>
    Public Sub CtlCopyArrayChc(ByVal Ctl1 As CheckBox, ByRef Ctl2 As CheckBox, ByVal Ileft As Integer, ByVal Itop As Integer)

        '=========================================================================
        ' 機能    チェックのコピー配列用
        ' 返り値  なし
        '=========================================================================
        On Error Resume Next

        Ctl2.TextAlign = Ctl1.TextAlign
        Ctl2.Font = Ctl1.Font
        Ctl2.BackColor = Ctl1.BackColor
        Ctl2.ForeColor = Ctl1.ForeColor
        Ctl2.Text = Ctl1.Text
        Ctl2.Height = Ctl1.Height
        Ctl2.Width = Ctl1.Width
        Ctl2.Left = Ileft
        Ctl2.Top = Itop
        Ctl2.Enabled = True
    End Sub
    ''' <summary>
    ''' As for check boxes; Checked is left alone, so adding a copy to a group does not change which
    ''' button is selected.
    ''' </summary>
    Public Sub CtlCopyArrayRdo(ByVal Ctl1 As RadioButton, ByRef Ctl2 As RadioButton, ByVal Ileft As Integer, ByVal Itop As Integer)

        '=========================================================================
        ' 機能    ラジオボタンのコピー配列用
        ' 返り値  なし
        '=========================================================================
        On Error Resume Next

        Ctl2.TextAlign = Ctl1.TextAlign
        Ctl2.Font = Ctl1.Font
        Ctl2.BackColor = Ctl1.BackColor
        Ctl2.ForeColor = Ctl1.ForeColor
        Ctl2.Text = Ctl1.Text
        Ctl2.Height = Ctl1.Height
        Ctl2.Width = Ctl1.Width
        Ctl2.Left = Ileft
        Ctl2.Top = Itop
        Ctl2.Enabled = True
    End Sub
    ''' <summary>
    ''' Multiline and Font are set before Height because a single-line TextBox takes its height from
    ''' its font; setting Height last lets a multiline template's height carry over.
    ''' </summary>
    Public Sub CtlCopyArrayTxt(ByVal Ctl1 As TextBox, ByRef Ctl2 As TextBox, ByVal Ileft As Integer, ByVal Itop As Integer)
        '=========================================================================
        ' 機能    テキストのコピー配列用
        ' 返り値  なし
        '=========================================================================
        On Error Resume Next

        Ctl2.Multiline = Ctl1.Multiline
        Ctl2.ScrollBars = Ctl1.ScrollBars
        Ctl2.TextAlign = Ctl1.TextAlign
        Ctl2.ImeMode = Ctl1.ImeMode

        Ctl2.Font = Ctl1.Font
        Ctl2.BorderStyle = Ctl1.BorderStyle
        Ctl2.BackColor = Ctl1.BackColor
        Ctl2.ForeColor = Ctl1.ForeColor
        Ctl2.Text = Ctl1.Text
        Ctl2.Height = Ctl1.Height
        Ctl2.Width = Ctl1.Width

        Ctl2.Left = Ileft
        Ctl2.Top = Itop

        Ctl2.Enabled = True
    End Sub
    ''' <summary>
    ''' False saves every open form's Enabled flag in Enb by its position in OpenForms and disables
    ''' the enabled ones; True restores each form from Enb and clears it. The calls must pair up
    ''' with the same forms open in the same order: a form opened in between has no Enb entry, so
    ''' its assignment raises and is skipped. Two False calls in a row record every form as
    ''' disabled, so the following True leaves them all disabled.
    ''' </summary>
    Public Sub EnabledAllForm(ByVal Bflug As Boolean)
        On Error Resume Next
        Dim i As Integer
        If Bflug = True Then
            For i = 0 To My.Application.OpenForms.Count - 1
                My.Application.OpenForms.Item(i).Enabled = Enb(i)
            Next
            Enb = Nothing
        Else
            ReDim Enb(My.Application.OpenForms.Count - 1)
            For i = 0 To My.Application.OpenForms.Count - 1
                If My.Application.OpenForms.Item(i).Enabled = True Then
                    Enb(i) = True
                    My.Application.OpenForms.Item(i).Enabled = Bflug
                Else
                    Enb(i) = False
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Works like EnabledAllForm with its own array Enb1, but forms whose Name equals Sdata1 or
    ''' Sdata2 are skipped in both directions; an empty name matches no form. Pass the same names to
    ''' the restore call: skipped positions in Enb1 hold False and would disable those forms if
    ''' read.
    ''' </summary>
    Public Sub FormEnabledExcept(ByVal Sdata1 As String, ByVal Sdata2 As String, ByVal Bflug As Boolean)
        On Error Resume Next
        Dim i As Integer
        Dim Stmp As String
        If Bflug = True Then
            For i = 0 To My.Application.OpenForms.Count - 1
                Stmp = My.Application.OpenForms.Item(i).Name
                If Len(Sdata1) >= 1 Then
                    If Stmp = Sdata1 Then
                        ' The label sits just before Next, so the GoTo moves on to the next form
                        ' without touching this one.
                        GoTo Resumechek
                    End If
                End If
                If Len(Sdata2) >= 1 Then
                    If Stmp = Sdata2 Then
                        GoTo Resumechek
                    End If
                End If
                My.Application.OpenForms.Item(i).Enabled = Enb1(i)
Resumechek:
            Next
            Enb1 = Nothing
        Else
            ReDim Enb1(My.Application.OpenForms.Count - 1)
            For i = 0 To My.Application.OpenForms.Count - 1
                Stmp = My.Application.OpenForms.Item(i).Name
                If Len(Sdata1) >= 1 Then
                    If Stmp = Sdata1 Then
                        GoTo Resumeno
                    End If
                End If
                If Len(Sdata2) >= 1 Then
                    If Stmp = Sdata2 Then
                        GoTo Resumeno
                    End If
                End If
                If My.Application.OpenForms.Item(i).Enabled = True Then
                    Enb1(i) = True
                    My.Application.OpenForms.Item(i).Enabled = Bflug
                Else
                    Enb1(i) = False
                End If
Resumeno:
            Next
        End If
    End Sub
    ''' <summary>
    ''' Looks for sender by reference identity (Is), not by value, and returns the first matching
    ''' index. With no match, or an empty array, the result stays at Integer's default of 0, the
    ''' same as a match at position 0.
    ''' </summary>
    Public Function GetIndex(ByVal sender As Object, ByVal objCtrl() As Object) As Integer
        Dim i As Integer
        For i = 0 To UBound(objCtrl)
            If sender Is objCtrl(i) Then
                GetIndex = i
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' With Bflug True every installed family is listed under the name of an 8-point Font, falling
    ''' back to the family name when the Font cannot be built, as for families without a Regular
    ''' style; with False only families having a Regular style are listed. Families() is read before
    ''' the collection is disposed. An error in the outer block ends the fill silently, keeping the
    ''' items added so far.
    ''' </summary>
    Sub SetFontCombo(ByVal Obj As ComboBox, ByVal Bflug As Boolean)
        ''   コンボボックスにフォント名一覧をセットする
        Try
            Obj.Items.Clear()
            ' インストールされているフォント一覧を取得

            Dim f As New System.Drawing.Text.InstalledFontCollection
            Dim fonts As FontFamily() = f.Families()
            f.Dispose()

            Dim fo As FontFamily = Nothing

            For Each fo In fonts
                ' コンボボックスに一覧を登録
                If Bflug = True Then
                    Try
                        Dim ft As New System.Drawing.Font(fo, 8)
                        Obj.Items.Add(ft.Name)
                        ft.Dispose()
                    Catch
                        Obj.Items.Add(fo.Name)
                    End Try
                    'すべてのフォント選択となる
                ElseIf fo.IsStyleAvailable(FontStyle.Regular) = True Then
                    Dim ft As New System.Drawing.Font(fo, 8)
                    Obj.Items.Add(ft.Name)
                    ft.Dispose()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same fill as SetFontCombo, for a ListBox.
    ''' </summary>
    Sub SetFontList(ByVal Obj As ListBox, ByVal Bflug As Boolean)
        ''   リストボックスにフォント名一覧をセットする
        Try
            Obj.Items.Clear()
            ' インストールされているフォント一覧を取得

            Dim f As New System.Drawing.Text.InstalledFontCollection
            Dim fonts As FontFamily() = f.Families()
            f.Dispose()

            Dim fo As FontFamily = Nothing

            For Each fo In fonts
                ' リストボックスに一覧を登録
                If Bflug = True Then
                    Try
                        Dim ft As New System.Drawing.Font(fo, 8)
                        Obj.Items.Add(ft.Name)
                        ft.Dispose()
                    Catch
                        Obj.Items.Add(fo.Name)
                    End Try
                    'すべてのフォント選択となる
                ElseIf fo.IsStyleAvailable(FontStyle.Regular) = True Then
                    Dim ft As New System.Drawing.Font(fo, 8)
                    Obj.Items.Add(ft.Name)
                    ft.Dispose()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same fill as SetFontCombo, for a ToolStripComboBox.
    ''' </summary>
    Sub SetFontTSCombo(ByVal Obj As ToolStripComboBox, ByVal Bflug As Boolean)
        ''   コンボボックスにフォント名一覧をセットする
        Try
            Obj.Items.Clear()
            ' インストールされているフォント一覧を取得

            Dim f As New System.Drawing.Text.InstalledFontCollection
            Dim fonts As FontFamily() = f.Families()
            f.Dispose()

            Dim fo As FontFamily = Nothing

            For Each fo In fonts
                ' コンボボックスに一覧を登録
                If Bflug = True Then
                    Try
                        Dim ft As New System.Drawing.Font(fo, 8)
                        Obj.Items.Add(ft.Name)
                        ft.Dispose()
                    Catch
                        Obj.Items.Add(fo.Name)
                    End Try
                    'すべてのフォント選択となる
                ElseIf fo.IsStyleAvailable(FontStyle.Regular) = True Then
                    Dim ft As New System.Drawing.Font(fo, 8)
                    Obj.Items.Add(ft.Name)
                    ft.Dispose()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lists the paper sources of printer Spri_name and shows the one at zero-based position
    ''' Ips_no: with Ips_no 2 the third source becomes the Text, and a position past the end writes
    ''' no source to Text.
    ''' </summary>
    Public Sub SetPaperSourceCombo(ByVal Obj As ComboBox, ByVal Spri_name As String, ByVal Ips_no As Integer)
        Try
            Dim ppSetting As System.Drawing.Printing.PrinterSettings = PrinDocu.PrinterSettings
            Obj.Items.Clear()
            SetPrinterPrint(Spri_name)
            For Each ppSrc As System.Drawing.Printing.PaperSource In ppSetting.PaperSources
                Obj.Items.Add(ppSrc.SourceName)
                If (Obj.Items.Count - 1) = Ips_no Then
                    Obj.Text = ppSrc.SourceName
                End If
            Next
            ' Spr_nameM is set back here, or in the handler when an exception occurs.
            SetPrinterPrint(Spr_nameM)
        Catch exp As Exception
            SetPrinterPrint(Spr_nameM)
        End Try
    End Sub
    ''' <summary>
    ''' Like SetPaperSourceCombo but for paper sizes: a blank entry goes first, so item positions
    ''' are one higher than in PaperSizes, and the shown size is chosen by exact name match with
    ''' Ssize instead of by position.
    ''' </summary>
    Public Sub SetPaperSizeCombo(ByVal Obj As ComboBox, ByVal Spri_name As String, ByVal Ssize As String)
        Try
            Dim ppSetting As System.Drawing.Printing.PrinterSettings = PrinDocu.PrinterSettings
            Obj.Items.Clear()
            SetPrinterPrint(Spri_name)
            Obj.Items.Add("")
            For Each ppSrc As System.Drawing.Printing.PaperSize In ppSetting.PaperSizes
                Obj.Items.Add(ppSrc.PaperName)
                If ppSrc.PaperName = Ssize Then
                    Obj.Text = ppSrc.PaperName
                End If
            Next
            SetPrinterPrint(Spr_nameM)
        Catch exp As Exception
            SetPrinterPrint(Spr_nameM)
        End Try
    End Sub
    ''' <summary>
    ''' Lists each installed printer whose settings are valid by assigning its name to
    ''' PrinDocu.PrinterSettings in turn, which leaves PrinDocu on the last installed printer.
    ''' Returns the name a new PrintDocument starts with, the system default printer; after an error
    ''' it returns the empty string.
    ''' </summary>
    Public Function SetGetPrinterList(ByVal Obj As ListBox) As String
        Dim PrtStr As String
        Dim PrtName As String = ""
        Try

            Obj.Items.Clear()
            For Each PrtStr In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                PrinDocu.PrinterSettings.PrinterName = PrtStr
                If PrinDocu.PrinterSettings.IsValid = True Then
                    Obj.Items.Add(PrtStr)
                End If
            Next
            Dim pd As New System.Drawing.Printing.PrintDocument()
            '標準のプリンタ名を取得する
            PrtName = pd.PrinterSettings.PrinterName
            Return PrtName
        Catch ex As Exception
        Finally
        End Try
        Return PrtName
    End Function
    ''' <summary>
    ''' Accepts the hiragana block U+3041 to U+309F, which holds the voiced sound marks too, plus
    ''' the prolonged sound mark U+30FC and U+30A0; AndAlso binds tighter than OrElse, so each range
    ''' is tested as a unit. Those two extra characters and U+3099 to U+309C also pass
    ''' IsFullwidthKatakana.
    ''' </summary>
    Public Function IsHiragana(ByVal c As Char) As Boolean

        If "ぁ"c <= c AndAlso c <= "ゟ"c OrElse _
           c = "ー"c OrElse _
           c = "゠"c Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Accepts the katakana block U+30A0 to U+30FF, the phonetic extensions U+31F0 to U+31FF, and
    ''' the voiced sound marks U+3099 to U+309C from the hiragana block.
    ''' </summary>
    Public Function IsFullwidthKatakana(ByVal c As Char) As Boolean

        If "゠"c <= c AndAlso c <= "ヿ"c OrElse _
           "ㇰ"c <= c AndAlso c <= "ㇿ"c OrElse _
           ChrW(&H3099) <= c AndAlso c <= "゜"c Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Covers U+4E00 to U+9FCF, the compatibility ideographs U+F900 to U+FAFF and Extension A
    ''' U+3400 to U+4DBF; a lone surrogate half never matches.
    ''' </summary>
    Public Function IsKanji(ByVal c As Char) As Boolean
        If "一"c <= c AndAlso c <= ChrW(&H9FCF) OrElse _
           "豈"c <= c AndAlso c <= ChrW(&HFAFF) OrElse _
           "㐀"c <= c AndAlso c <= ChrW(&H4DBF) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Adds surrogate pairs to the Char version: a high surrogate followed by a low one counts when
    ''' the pair lies in U+20000 to U+2A6D6, that is high U+D840 to U+D868 with any low, or high
    ''' U+D869 with low up to U+DED6. A high surrogate in the last position returns False, as does
    ''' an index pointing at a low surrogate.
    ''' </summary>
    Public Function IsKanji(ByVal s As String, ByVal index As Integer) As Boolean
        If s Is Nothing Then
            Throw New ArgumentNullException("s")
        End If
        If s.Length <= index Then
            Throw New ArgumentException("index が s 内にない位置です。")
        End If
        Dim c As Char = s(index)
        If Char.IsHighSurrogate(c) Then
            If s.Length - 1 <= index Then
                Return False
            End If
            Dim low As Char = s(index + 1)
            If ChrW(&HD840) <= c AndAlso c < ChrW(&HD869) AndAlso Char.IsLowSurrogate(low) OrElse _
               c = ChrW(&HD869) AndAlso ChrW(&HDC00) <= low AndAlso low <= ChrW(&HDED6) Then
                Return True
            End If
            Return False
        End If

        If "一"c <= c AndAlso c <= ChrW(&H9FCF) OrElse _
           "豈"c <= c AndAlso c <= ChrW(&HFAFF) OrElse _
           "㐀"c <= c AndAlso c <= ChrW(&H4DBF) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Splits scanned barcode text into Spa, Sja, Sda and Slo, all cleared first; the first
    ''' matching case wins. Text shorter than SM_CYCURSOR goes whole into Sja; 16 characters
    ''' starting "01" give Spa from the third character and Sja from the rest, so "0141234567890123"
    ''' gives "4" and "1234567890123". Returns True when a case matched, even with empty fields, and
    ''' False after the optional message or any exception, which may leave fields partly set.
    ''' </summary>
    Public Function BarcodeChange(ByVal Sdate As String, ByRef Spa As String, ByRef Sja As String, ByRef Sda As String, ByRef Slo As String, ByVal Bfl As Boolean) As Boolean
        Spa = "" : Sja = "" : Sda = "" : Slo = "" : BarcodeChange = False
        Try
            If Len(Sdate) < SM_CYCURSOR Then
                Sja = Sdate
            ElseIf Len(Sdate) = 16 And Sdate.Substring(0, 2) = "01" Then
                Spa = Sdate.Substring(2, 1) : Sja = Sdate.Substring(3)
            ElseIf Len(Sdate) = SM_CYKANJIWINDOW And InStr(Sdate, "(01)") > 0 Then
                Dim snow As String = RightStr(Sdate, "(01)")
                ' In a single-line If every statement after Then belongs to the condition, so Spa
                ' and Sja are both set only when RightStr's result is longer than SM_CXCURSOR.
                If Len(snow) > SM_CXCURSOR Then Spa = snow.Substring(0, 1) : Sja = snow.Substring(1, SM_CXCURSOR)
            ElseIf Len(Sdate) > SM_CYVSCROLL And InStr(Sdate, "(01)") > 0 And InStr(Sdate, "(17)") > 0 And InStr(Sdate, "(10)") > 0 Then
                Dim snow As String = RightStr(Sdate, "(01)")
                If Len(snow) > SM_CXCURSOR Then Spa = snow.Substring(0, 1) : Sja = snow.Substring(1, SM_CXCURSOR)
                snow = RightStr(Sdate, "(17)")
                ' Sda takes the first four characters of RightStr's result for (17), and Slo the
                ' whole of its result for (10).
                If Len(snow) > 5 Then Sda = snow.Substring(0, 4)
                snow = RightStr(Sdate, "(10)")
                If Len(snow) > 0 Then Slo = snow.Substring(0)
            Else
                If Bfl = True Then
                    MsgBox("コードが読み込めませんでした。")
                End If
                Exit Function
            End If
            BarcodeChange = True
        Catch ex As Exception
        End Try
    End Function
End Module
