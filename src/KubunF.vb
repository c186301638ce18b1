' Implements a modal dialog for editing one coded entry, whose layout is chosen by the mode number
' in mainB.Ikubun_form (1 to 12). On load it clears and hides every input, then one Make routine
' per mode fills the combo boxes from lists held in ReseB and pre-selects the codes already stored
' in mainB.Skubun_form. The change handlers copy edits back into the five slots of
' mainB.Skubun_form while the dialog is open. OK writes all five slots again from the controls and
' closes, and Cancel empties them and sets mainB.Bkubun_cancel. The caller therefore has to fill
' Ikubun_form, Skubun_form and Skubun_mozi before showing the form and read them back after it
' closes.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Threading

''' <summary>
''' Slot use of mainB.Skubun_form: 0 holds the code of kubunCO0, 1 the code of kubunCO1, and 2, 3
''' and 4 the raw text of kubunT0, kubunT1 and kubunT2. Each code is the text before the first comma
''' of the selected "code,name" item.
''' </summary>
Public Class KubunF
    ''' <summary>
    ''' Cancel leaves all five slots empty and raises the cancel flag, so the caller sees no values
    ''' even if the user had already typed some.
    ''' </summary>
    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        Dim i As Integer

        For i = 0 To 4
            mainB.Skubun_form(i) = ""
        Next

        ' The caller tells a cancelled dialog from one confirmed with empty values by this flag,
        ' because the slots are blank in both cases.
        mainB.Bkubun_cancel = True

        If Me Is Nothing Then Exit Sub
        Me.Close()
    End Sub


    ''' <summary>
    ''' Repeats the focus rule from Load each time the form is activated. Mode 8 (comment) puts the
    ''' cursor in the free-text box; every other listed mode focuses OK, so Enter confirms at once.
    ''' </summary>
    Private Sub Kubun_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Select Case mainB.Ikubun_form

            Case 1, 2, 3, 4, 5, 6, 7, 9, 10, 11, 12

                If okB.Visible = True Then
                    okB.Focus()
                End If

            Case 8

                If kubunT2.Visible = True Then
                    kubunT2.Focus()
                End If

        End Select


    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: single-instance check, reset of all controls, the
    ''' mode-specific setup that reads the incoming slots, then clearing of the slots and setting of
    ''' focus.
    ''' </summary>
    Private Sub KubunF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim Smozi As String
        Dim Bnokubun As Boolean

        ' Tries to take a named mutex, keyed on the product name, without waiting. If it is
        ' already owned, the application is asked to exit.
        Dim hMutex As New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)

        If hMutex.WaitOne(0, False) = False Then

            System.Windows.Forms.Application.Exit()

        End If

        ' Only the handle is closed here; the check above is the whole use of the mutex.
        hMutex.Close()

        'フォームの原点を設定する()
        Me.Left = 0
        Me.Top = 0


        '矢印カーソルを表示
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        'テキスト
        kubunL0.Text = ""
        ' Every label and input starts blank and hidden. Each Make routine shows only the controls
        ' its mode needs, so any control a mode does not touch stays invisible.
        kubunL1.Text = ""
        kubunL2.Text = ""
        kubunL3.Text = ""
        kubunL4.Text = ""
        kubunL5.Text = ""

        kubunCO0.Text = ""
        kubunCO1.Text = ""
        kubunT0.Text = ""
        kubunT1.Text = ""
        kubunT2.Text = ""

        '   非表示にする()
        kubunCO0.Visible = False
        kubunCO1.Visible = False
        kubunT0.Visible = False
        kubunT1.Visible = False
        kubunT2.Visible = False

        cancelB.Visible = True

        '区分フォームに値を表示する()
        Select Case mainB.Ikubun_form

            Case 1 '特記事項

                Text = "特記処理"
                MakeRese()


            Case 2 '患者区分

                Text = "患者区分処理"
                MakeKangya()

            ' Mode 3 sets neither a title nor any inputs, so only the heading label and Cancel
            ' remain usable.
            Case 3 '負担区分

            Case 4 '公費区分

                Text = "公費区分処理"
                MakeKouhi()


            Case 5 '調剤区分

                Text = "調剤区分処理"
                MakeTyouzai()


            Case 6 '加算区分

                Text = "加算区分処理"
                MakeKasan()


            Case 7 '医薬品区分

                Text = "医薬品区分処理"
                MakeDrug()


            Case 8 'コメント

                Text = "コメント処理"
                MakeTekiyou()

            Case 9 '薬学管理区分

                Text = "薬学管理区分処理"
                ' Modes 9 and 11 expect Skubun_mozi to contain an underscore-separated pair. The
                ' flag makes the code below split it between the heading label and kubunCO0.
                Bnokubun = True 'IDあり
                MakeSidou()

            Case 10 '合計）

                Text = "合計処理"
                MakeGoukei()


            Case 11 ' 負担区分

                Text = "負担区分処理"
                Bnokubun = True  'IDあり
                'ここでウインドウの位置を移動
                Usefle.SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)
                MakeFutanDr()

            Case 12 '特殊な飲み方処理

                Text = "特殊な飲み方処理"
                MakeTokusyu()


        End Select

        '区分文字を表示する()
        kubunL0.Text = mainB.Skubun_mozi

        ' The first assignment above handles the unsplit case. Here it is overwritten with the
        ' part before "_", and the part after it becomes the combo text.
        If Bnokubun = True Then
            kubunL0.Text = Usefle.LeftStrS(mainB.Skubun_mozi, "_")
            kubunCO0.Text = Usefle.RightStr(mainB.Skubun_mozi, "_")
        End If



        ' The Make routines have already used the incoming slot values for pre-selection. Filling
        ' the text boxes also fired the change handlers, which wrote into the slots, so the slots
        ' are wiped again here. From this point they reflect only the user's edits.
        For i = 0 To 4
            mainB.Skubun_form(i) = ""
        Next


        ' Same focus rule as the Activated handler; it is applied here as well because Load runs
        ' before the first activation.
        Select Case mainB.Ikubun_form

            Case 1, 2, 3, 4, 5, 6, 7, 9, 10, 11, 12

                If okB.Visible = True Then
                    okB.Focus()
                End If

            Case 8

                If kubunT2.Visible = True Then
                    kubunT2.Focus()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Both combo boxes share this handler and are told apart by the Tag set in the designer. Any
    ''' tag other than "0" is treated as the second combo.
    ''' </summary>
    Private Sub kubunCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kubunCO0.SelectedIndexChanged, kubunCO1.SelectedIndexChanged
        Dim Scobo As String
        Dim co As ComboBox

        co = CType(sender, ComboBox)
        Scobo = CStr(co.Tag)

        ' Inside this branch the handler reads kubunCO0 by name rather than through the sender, so
        ' it relies on tag "0" being set only on kubunCO0.
        If Scobo = "0" Then

            If mainB.Ikubun_form = 1 Then 'レセ特記事項

                ' In mode 1 (receipt special notes), picking an item also copies its code into the
                ' editable kubunT0. The TextChanged handler then stores that code in slot 2 as
                ' well.
                kubunT0.Text = Usefle.LeftStr(kubunCO0.Text, ",")

            ElseIf mainB.Ikubun_form = 2 Then '患者

            ElseIf mainB.Ikubun_form = 3 Then '負担区分


            ElseIf mainB.Ikubun_form = 4 Then '公費区分

            ElseIf mainB.Ikubun_form = 5 Then '調剤区分

            ElseIf mainB.Ikubun_form = 6 Then '加算区分

            ElseIf mainB.Ikubun_form = 7 Then '医薬品

            ElseIf mainB.Ikubun_form = 8 Then 'コメント

            ElseIf mainB.Ikubun_form = 9 Then '薬学管理区分

            ElseIf mainB.Ikubun_form = 10 Then '合計

            ElseIf mainB.Ikubun_form = 11 Then '負担区分

            ElseIf mainB.Ikubun_form = 12 Then '特殊な飲み方

            End If

            ' The code is whatever precedes the first comma. For example, an item "1,任意給付あり"
            ' stores "1".
            mainB.Skubun_form(0) = Usefle.LeftStr(kubunCO0.Text, ",")

        Else '1


            ' The second combo feeds only slot 1. No mode adds any side effect for it.
            mainB.Skubun_form(1) = Usefle.LeftStr(kubunCO1.Text, ",")

        End If

    End Sub

    ''' <summary>
    ''' All three text boxes share this handler; tags "0", "1" and "2" map to slots 2, 3 and 4. A
    ''' box with any other tag is ignored.
    ''' </summary>
    Private Sub kubunT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kubunT0.TextChanged, kubunT1.TextChanged, kubunT2.TextChanged
        Dim tb As TextBox
        Dim tag As String

        tb = CType(sender, TextBox)
        tag = CStr(tb.Tag)

        If tag = "0" Then

            mainB.Skubun_form(2) = kubunT0.Text

        ElseIf tag = "1" Then

            mainB.Skubun_form(3) = kubunT1.Text

        ElseIf tag = "2" Then

            mainB.Skubun_form(4) = kubunT2.Text

        End If

    End Sub
    ''' <summary>
    ''' Turns Enter in any text box into a focus move to OK instead of a new character.
    ''' </summary>
    Private Sub kubunT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kubunT0.KeyPress, kubunT1.KeyPress, kubunT2.KeyPress
        Dim KeyAscii As Integer
        Dim tb As TextBox
        KeyAscii = Asc(e.KeyChar)

        tb = CType(sender, TextBox)


        ' Asc of the pressed character is 13 only for Enter, so every other key passes through
        ' unchanged.
        If KeyAscii = 13 Then

            'Enterキーでビープ音を消す
            KeyAscii = 0
            If okB.Visible = True Then
                okB.Focus()
            End If

        End If

        ' Writing back Chr(0) and marking the event handled stops the box from receiving Enter and
        ' from sounding the default beep.
        e.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' All five slots are rebuilt from the controls here. Values set by the change handlers are
    ''' replaced, and the codes are cut with LeftStrS rather than LeftStr.
    ''' </summary>
    Private Sub okB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okB.Click


        '区分形を格納
        mainB.Skubun_form(0) = Usefle.LeftStrS(kubunCO0.Text, ",")
        mainB.Skubun_form(1) = Usefle.LeftStrS(kubunCO1.Text, ",")
        mainB.Skubun_form(2) = kubunT0.Text
        mainB.Skubun_form(3) = kubunT1.Text
        mainB.Skubun_form(4) = kubunT2.Text

        If mainB.Ikubun_form = 1 Then 'レセ特記事項

        ElseIf mainB.Ikubun_form = 2 Then '患者

            ' Mode 2 rejects a reduction ratio and a reduction amount given together. For example,
            ' ratio "10" with amount "500" shows the message and keeps the dialog open, while "0"
            ' with "500" passes, since Val("0") is not above zero. The slots have already been
            ' overwritten when the check fails.
            If Val(mainB.Skubun_form(3)) > 0 And Val(mainB.Skubun_form(4)) > 0 Then
                MsgBox("減額割合と減額金額は、同時に入力できません。")
                Exit Sub
            End If

        ElseIf mainB.Ikubun_form = 3 Then '負担区分

        ElseIf mainB.Ikubun_form = 4 Then '公費区分

        ElseIf mainB.Ikubun_form = 5 Then '調剤区分

        ElseIf mainB.Ikubun_form = 6 Then '加算区分

        ElseIf mainB.Ikubun_form = 7 Then '医薬品


        ElseIf mainB.Ikubun_form = 8 Then 'コメント

        ElseIf mainB.Ikubun_form = 9 Then '薬学管理区分

        ElseIf mainB.Ikubun_form = 10 Then '合計

        ElseIf mainB.Ikubun_form = 11 Then '負担区分

        ElseIf mainB.Ikubun_form = 12 Then '特殊な飲み方

        End If

        If Me Is Nothing Then Exit Sub
        Me.Close()

    End Sub
    ''' <summary>
    ''' Mode 2 setup: two combos (duty reason and reduction category) and three numeric text boxes
    ''' (certificate number, reduction ratio, reduction amount). Each control is pre-filled from its
    ''' incoming slot.
    ''' </summary>
    Private Sub MakeKangya()

        'D:自賠責減免区分 参照テーブル id 類,id名 
        'TABLE 自賠責減免区分
        '            1 、職務上の事由
        '             6 、自殺行為
        '             7 、犯罪行為
        '             9 、無賠症に別途療養の給付を請求する場合
        '            10 、自損事故による場合
        '             8 、その他（職務外の事由）

        'E:自賠責減免区分 名称変換 id 類,id名,名称変換
        'TABLE 減免区分
        '            ,なし
        '             1 、職務上の事由
        '             6 、自殺行為
        '             7 、犯罪行為
        '             9 、無賠症に別途療養の給付を請求する場合
        '            10 、自損事故による場合
        '             8 、その他（職務外の事由）

        Dim i As Integer


        kubunL1.Text = "職務上の事由"
        '表示する()
        kubunCO0.Visible = True
        kubunCO0.Enabled = True
        kubunCO0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)


        kubunCO0.Items.Clear()
        ' The blank first row lets the user clear the selection.
        kubunCO0.Items.Add("")             '1行目　追加行
        For i = 0 To UBound(ReseB.Ssyokumu)
            kubunCO0.Items.Add(ReseB.Ssyokumu(i))
        Next


        ' Pre-selects the item whose code matches the stored slot value. The loop does not stop at
        ' a match, so if several items share a code, the last one wins.
        For i = 0 To kubunCO0.Items.Count - 1

            If mainB.Skubun_form(0) = Usefle.LeftStr(CStr(kubunCO0.Items(i)), ",") Then
                kubunCO0.Text = CStr(kubunCO0.Items(i))
            End If
        Next


        kubunL2.Text = "減免区分"
        '表示する()
        kubunCO1.Visible = True
        kubunCO1.Enabled = True
        kubunCO1.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)


        kubunCO1.Items.Clear()
        kubunCO1.Items.Add("") '1行目　追加行
        For i = 0 To UBound(ReseB.SKokuGen)
            kubunCO1.Items.Add(ReseB.SKokuGen(i))
        Next

        For i = 0 To kubunCO1.Items.Count - 1

            If mainB.Skubun_form(1) = Usefle.LeftStr(CStr(kubunCO1.Items(i)), ",") Then
                kubunCO1.Text = CStr(kubunCO1.Items(i))
            End If
        Next


        kubunL3.Text = "証明書番号"
        '表示する()
        kubunT0.Visible = True
        kubunT0.Enabled = True
        kubunT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        kubunT0.ImeMode = Windows.Forms.ImeMode.Off
        ' Length caps: three characters each for certificate number and ratio, six for the amount.
        ' IME is switched off so only direct half-width input reaches these fields.
        kubunT0.MaxLength = 3
        kubunT0.Text = mainB.Skubun_form(2)


        kubunL4.Text = "減額割合"
        '表示する()
        kubunT1.Visible = True
        kubunT1.Enabled = True
        kubunT1.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        kubunT1.ImeMode = Windows.Forms.ImeMode.Off
        kubunT1.MaxLength = 3
        kubunT1.Text = mainB.Skubun_form(3)


        kubunL5.Text = "減額金額"
        '表示する()
        kubunT2.Visible = True
        kubunT2.Enabled = True
        kubunT2.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        kubunT2.ImeMode = Windows.Forms.ImeMode.Off
        kubunT2.MaxLength = 6
        kubunT2.Text = mainB.Skubun_form(4)

    End Sub

    ''' <summary>
    ''' Mode 11 shows only the burden-category list and does no pre-selection, so kubunCO0 gets its
    ''' text from the Skubun_mozi split in Load instead.
    ''' </summary>
    Private Sub MakeFutanDr()

        ShowFutanKu(InsuDataB.Icust_aged(InsuDataB.IpresNo))

    End Sub
    ''' <summary>
    ''' Fills kubunCO0 with the burden categories. The first row is a fixed "0,記載しない", followed by
    ''' every column of ReseB.Sfutankubun whose row 0 holds "h". This routine never selects an item;
    ''' callers that need one run their own matching loop afterwards.
    ''' </summary>
    Private Sub ShowFutanKu(ByVal Iaged As Integer)

        'A:負担区分形
        'TABLE 負担区分形

        '     1 、0,記載しない
        '     1 、3,本人（３歳未満）
        '     1 、8,特定疾病（高額限度額申請）
        '     1 、11,三歳児特例
        '     1 、10,長期特定疾病
        '     1 、13,長期高額（高額療養費括弧書き）
        '     1 、24,乳幼児（２歳未満～６歳未満）
        '     1 、25,高額療養費の特認
        '     1 、26,70歳未満被保険者世帯合算
        '     1 、34,保険者による特定疾病の認定証
        '     1 、40,70歳以上75歳未満　課税所得145万円以上
        '     1 、41,70歳以上75歳未満　課税所得145万円未満
        '     1 、31,後期高齢
        '     1 、21,7割・8割
        '     1 、22,5割
        '     1 、23,2割・1割
        'C:負担区分
        'TABLE 負担区分
        '     1 、国保
        '     1 、国退
        '     1 、組合
        '     1 、船員
        '     1 、共済
        '     1 、老人
        '     1 、後期
        '     1 、前期
        '     1 、義務教育
        '     1 、７割・８割
        '     1 、５割
        '     1 、２割・１割
        '     1 、３歳
        '     1 、６歳
        '     1 、特定疾病

        Dim i, j As Integer
        Dim bflag, bflag23 As Boolean


        'E:負担区分 名称変換
        'id 類,id名,名称変換

        '1 届出,0,記載しない
        '2 被保険者,0,記載しない
        '3 被保険者,1,本人
        '4 被保険者,2,家族
        '5 被保険者,3,家族（３歳未満）
        '6 被保険者,4,公害１
        '7 被保険者,5,公害２
        '8 被保険者,―,－
        '9 被保険者,6,本人・家族
        '10 届出,7,限度額適用区分Ⅰ
        '11 届出,8,特定疾病（高額限度額申請）
        '12 被保険者,9,本人（高額限度額適用）
        '13 被保険者,11,２歳・３歳
        '14 被保険者,13,三歳児特例
        '15 被保険者,17,長期特定疾病（高額限度額申請）
        '16 被保険者,10,長期特定疾病
        '17 被保険者,―,(０歳・１歳)
        '18 被保険者,12,家族（高額限度額適用）
        '19 被保険者,―,一般２
        '20 被保険者,―,一般３（マル経）
        '21 被保険者,20,限度額特定疾病療養受療証【新】（高額療養費括弧書き）
        '22 被保険者,14,乳幼児（２歳未満～６歳未満）あり
        '23 被保険者,15,乳幼児（２歳未満～６歳未満）なし
        '24 被保険者,21,高額療養費の特認
        '25 被保険者,22,同一世帯特例
        '26 被保険者,39,特定疾病の認定証
        '27 被保険者,50,６歳未満
        '28 被保険者,40,被保険者世帯合算
        '29 被保険者,51,高額療養費特認
        '30 被保険者,60,限度額特定疾病被保険者
        '31 被保険者,32,１級
        '32 被保険者,33,２級
        '33 被保険者,34,３級
        '34 被保険者,35,１級（高額限度額適用）
        '35 被保険者,36,２級（高額限度額適用）
        '36 被保険者,37,３級（高額限度額適用）
        '37 被保険者,38,数の過少申請による制限
        '38 被保険者,41,長期療養（２級）
        '39 被保険者,42,長期療養（３級）
        '40 届出,5,一割
        '41 届出,6,２割
        '42 被保険者,―,７０歳以上74歳未満（２割）
        '43 被保険者,―,７０歳以上74歳未満（1割）


        kubunL1.Text = "負担区分"
        '表示する()
        kubunCO0.Visible = True
        kubunCO0.Enabled = True
        kubunCO0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

        kubunCO0.Items.Clear()
        ' This first row gives code 0 for "not recorded" and is present in every mode that uses
        ' this list.
        kubunCO0.Items.Add("0,記載しない") '1行目　追加行

        ' The array is read column by column: the second dimension indexes entries and the first
        ' indexes their fields.
        For i = 0 To UBound(ReseB.Sfutankubun, 2)

            ' Each item is built from field 1 as the code and field 7 as the name, e.g.
            ' "3,本人（３歳未満）", so the code-before-comma rule used elsewhere applies.
            If ReseB.Sfutankubun(0, i) = "h" Then

                kubunCO0.Items.Add(ReseB.Sfutankubun(1, i) & "," & ReseB.Sfutankubun(7, i))

            End If
        Next


    End Sub

    ''' <summary>
    ''' Mode 7 setup: burden category and mixing category combos, each pre-selected from slots 0 and
    ''' 1, plus two single-character text boxes for the mixing branch and the incompatibility
    ''' category.
    ''' </summary>
    Private Sub MakeDrug()
        Dim i As Integer

        '負担区分作成元()
        ShowFutanKu(InsuDataB.Icust_aged(InsuDataB.IpresNo))


        ' Matching is only possible after ShowFutanKu has filled the list, so this loop must
        ' follow that call.
        For i = 0 To kubunCO0.Items.Count - 1

            If mainB.Skubun_form(0) = Usefle.LeftStr(CStr(kubunCO0.Items(i)), ",") Then
                kubunCO0.Text = CStr(kubunCO0.Items(i))
            End If
        Next


        kubunL2.Text = "混合区分"
        '表示する()
        kubunCO1.Visible = True
        kubunCO1.Enabled = True
        kubunCO1.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

        kubunCO1.Items.Clear()
        kubunCO1.Items.Add("0,記載しない") '1行目　追加行

        For i = 0 To UBound(ReseB.SKongou)
            kubunCO1.Items.Add(ReseB.SKongou(i))
        Next

        For i = 0 To kubunCO1.Items.Count - 1

            If mainB.Skubun_form(1) = Usefle.LeftStr(CStr(kubunCO1.Items(i)), ",") Then
                kubunCO1.Text = CStr(kubunCO1.Items(i))
            End If
        Next

        kubunL3.Text = "混合区分　枝"
        '表示する()
        kubunT0.Visible = True
        kubunT0.Enabled = True
        kubunT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        kubunT0.ImeMode = Windows.Forms.ImeMode.Off
        ' Both single-character fields cap input at one character.
        kubunT0.MaxLength = 1
        kubunT0.Text = mainB.Skubun_form(2)

        kubunL4.Text = "配合不適区分"
        '表示する()
        kubunT1.Visible = True
        kubunT1.Enabled = True
        kubunT1.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        kubunT1.ImeMode = Windows.Forms.ImeMode.Off
        kubunT1.MaxLength = 1
        kubunT1.Text = mainB.Skubun_form(3)

    End Sub
    ''' <summary>
    ''' Mode 4 offers a fixed two-item list. The first item has no code before its comma, so
    ''' choosing it stores an empty code. Nothing is pre-selected.
    ''' </summary>
    Private Sub MakeKouhi()

        'B:公費負担名称変換
        'TABLE 公費負担名称変換

        '              ,なし
        '            1 、任意給付あり

        kubunL1.Text = "負担区分"
        '表示する()
        kubunCO0.Visible = True
        kubunCO0.Enabled = True
        kubunCO0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

        kubunCO0.Items.Clear()
        kubunCO0.Items.Add(",なし") '1行目　追加行
        kubunCO0.Items.Add("1,任意給付あり")


    End Sub
    ''' <summary>
    ''' Mode 10 fills the burden and calculation-category lists but pre-selects neither. The
    ''' incoming slot values are therefore not shown and are cleared by Load.
    ''' </summary>
    Private Sub MakeGoukei()
        Dim i As Integer

        ShowFutanKu(InsuDataB.Icust_aged(InsuDataB.IpresNo))

        kubunL2.Text = "算定区分"
        '表示する()
        kubunCO1.Visible = True
        kubunCO1.Enabled = True
        kubunCO1.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

        kubunCO1.Items.Clear()
        kubunCO1.Items.Add("0,記載しない") '1行目　追加行

        For i = 0 To UBound(ReseB.SSanteiKubun)
            kubunCO1.Items.Add(ReseB.SSanteiKubun(i))
        Next

    End Sub
    ''' <summary>
    ''' Mode 12 uses kubunCO0 for calculation categories with a blank first row. No pre-selection is
    ''' done.
    ''' </summary>
    Private Sub MakeTokusyu()
        Dim i As Integer

        kubunL1.Text = "算定区分"
        '表示する()
        kubunCO0.Visible = True
        kubunCO0.Enabled = True
        kubunCO0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

        kubunCO0.Items.Clear()
        kubunCO0.Items.Add("") '1行目　追加行

        For i = 0 To UBound(ReseB.SSanteiKubun)
            kubunCO0.Items.Add(ReseB.SSanteiKubun(i))
        Next

    End Sub
    ''' <summary>
    ''' Mode 5 setup: burden and calculation-category combos pre-selected from slots 0 and 1, plus a
    ''' target-number box.
    ''' </summary>
    Private Sub MakeTyouzai()
        Dim i As Integer

        'すべてを表示する()

        ShowFutanKu(InsuDataB.Icust_aged(InsuDataB.IpresNo))

        For i = 0 To kubunCO0.Items.Count - 1

            If mainB.Skubun_form(0) = Usefle.LeftStr(CStr(kubunCO0.Items(i)), ",") Then
                kubunCO0.Text = CStr(kubunCO0.Items(i))
            End If
        Next


        kubunL2.Text = "算定区分"
        '表示する()
        kubunCO1.Visible = True
        kubunCO1.Enabled = True
        kubunCO1.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

        kubunCO1.Items.Clear()
        kubunCO1.Items.Add("0,記載しない") '1行目　追加行

        For i = 0 To UBound(ReseB.SSanteiKubun)
            kubunCO1.Items.Add(ReseB.SSanteiKubun(i))
        Next

        For i = 0 To kubunCO1.Items.Count - 1

            If mainB.Skubun_form(1) = Usefle.LeftStr(CStr(kubunCO1.Items(i)), ",") Then
                kubunCO1.Text = CStr(kubunCO1.Items(i))
            End If
        Next

        kubunL3.Text = "算定先Ｎｏ"
        '表示する()
        kubunT0.Visible = True
        kubunT0.Enabled = True
        kubunT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        kubunT0.ImeMode = Windows.Forms.ImeMode.Off
        ' The target number is capped at two characters.
        kubunT0.MaxLength = 2
        kubunT0.Text = mainB.Skubun_form(2)

    End Sub
    ''' <summary>
    ''' Mode 8 setup: comment-code list plus the free-text box, which is the one focused on open.
    ''' The text box gets no length cap and no IME change, unlike the numeric fields.
    ''' </summary>
    Private Sub MakeTekiyou()
        Dim i As Integer

        kubunL1.Text = "コメントコード"
        '表示する()
        kubunCO0.Visible = True
        kubunCO0.Enabled = True
        kubunCO0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

        kubunCO0.Items.Clear()
        kubunCO0.Items.Add("0,記載しない") '1行目　追加行

        For i = 0 To UBound(ReseB.Scomment)
            kubunCO0.Items.Add(ReseB.Scomment(i))
        Next

        ' Starts on the first loaded comment code rather than the "0,記載しない" row. It ignores slot
        ' 0, so an earlier choice is not restored.
        kubunCO0.Text = ReseB.Scomment(0)

        kubunL5.Text = "コメント・摘要欄、文字データ"
        ' kubunT2 is not pre-filled from slot 4, so the comment text always starts empty.
        kubunT2.Visible = True
        kubunT2.Enabled = True
        kubunT2.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)

    End Sub

    ''' <summary>
    ''' Mode 1 setup: list of receipt special-note entries plus an editable note-code box. Picking
    ''' an entry copies its code into the box through the combo handler.
    ''' </summary>
    Private Sub MakeRese()

        'A:特記事項
        'TABLE 特記事項

        '     1 、カルテ参照　　ただし同一事項（金額減額及び不作為等）に関しては保険医印を省略する
        '     1 、急迫の事情
        '     1 、患者負担分請求
        '     1 、使用薬品　　　保険適用のもの
        '     1 、　　　　　　　　　　　　　　　　　　　　保険適用外のもの
        '     1 、災害通常時間外
        '     1 、災害夜間等加算

        'E:特記事項 名称変換 id 類,id名,名称変換
        'TABLE 特記事項
        '              ,記載しない
        '          1055 、１
        '          1078 、２
        '          1079 、３
        '          1080 、４
        '          1081 、５
        '          1082 、６

        Dim i, kugiri As Integer

        kubunL1.Text = "特記事項選択"
        '表示する()
        kubunCO0.Visible = True
        kubunCO0.Enabled = True
        kubunCO0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)


        kubunCO0.Items.Clear()
        kubunCO0.Items.Add("0,記載しない") '1行目　追加行

        ' The combo is not pre-selected from slot 0. Only the code box gets the incoming value.
        For i = 0 To UBound(ReseB.Stokki)
            kubunCO0.Items.Add(ReseB.Stokki(i))
        Next

        kubunL3.Text = "レセプト特記事項"
        '表示する()
        kubunT0.Visible = True
        kubunT0.Enabled = True
        kubunT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 200)
        kubunT0.ImeMode = Windows.Forms.ImeMode.Off
        ' The note code may be up to ten characters.
        kubunT0.MaxLength = 10
        kubunT0.Text = mainB.Skubun_form(2)


    End Sub

    ''' <summary>
    ''' Mode 6 shows only the burden-category list, with no pre-selection.
    ''' </summary>
    Private Sub MakeKasan()

        ShowFutanKu(InsuDataB.Icust_aged(InsuDataB.IpresNo))

    End Sub
    ''' <summary>
    ''' Mode 9 shows only the burden-category list; its combo text comes from the part of
    ''' Skubun_mozi after "_", set in Load.
    ''' </summary>
    Private Sub MakeSidou()

        ShowFutanKu(InsuDataB.Icust_aged(InsuDataB.IpresNo))

    End Sub
End Class
