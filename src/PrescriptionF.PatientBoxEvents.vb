' Keyboard, focus and click handlers for the patient, prescription-date, doctor and department
' boxes of the prescription form, chaining Enter and Tab presses from one box to the next. Enter
' in most boxes normalizes or checks the input, mirrors a typed code into its radio buttons, and
' then moves focus; when key boxes are still empty it runs the patient or doctor search instead. A
' search fills the name combo: a single hit is loaded at once through ClickPresCustCO or
' ClickPresDoctCO, while several hits open the drop-down list. Inenrei_flug, derived from the
' birth date, is shared state that later handlers read to pick the insurance kind and the next
' box. Bcons_past, set when a patient's history grid has rows, stops the department handlers from
' calling newB_Click. Where a handler passes OleDb connections to a helper, it opens them just
' before the call and closes them afterwards.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class PrescriptionF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter parses the birth date, writes the display form back into the box, derives Inenrei_flug
    ''' with AgeFlugInDa and presets the insured/family choice and the insurance kind. Tab just
    ''' jumps to custDistiT, and any other key passes through unchanged.
    ''' </summary>
    Private Sub custBirthT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles custBirthT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Unreadable date text raises error 13 (type mismatch), which is handled at miss. KeyAscii
        ' is zeroed before parsing starts, so Enter is still swallowed on that path.
        On Error GoTo miss
        If KeyAscii = 13 Then
            KeyAscii = 0
            Dim Sbirth As String
            ' Text of exactly seven digits goes through ConvNengetuMG before DateValue; anything
            ' else goes straight to DateValue. Sbirth keeps the yyyy/MM/dd form for AgeFlugInDa,
            ' while the box shows the year-month-day form with a trailing space.
            If IsNumeric(custBirthT.Text) AndAlso Len(custBirthT.Text) = 7 Then
                Sbirth = Format(DateValue(ConvNengetuMG(False, custBirthT.Text, 2)), "yyyy/MM/dd")
                custBirthT.Text = Format(DateValue(ConvNengetuMG(False, custBirthT.Text, 2)), "yyyy年M月d日 ")
            Else
                '元号又は西暦の処理は昔のプログラムを活用
                Sbirth = Format(DateValue(custBirthT.Text), "yyyy/MM/dd")
                custBirthT.Text = Format(DateValue(custBirthT.Text), "yyyy年M月d日 ")
            End If
            '年齢により被保険者・患者の区分を判定
            Inenrei_flug = AgeFlugInDa(Sbirth)

            ' Only flags 1, 2 and 6 preset anything. Flags 1 and 2 select "2" and look up the kind
            ' for today's date with codes "4" and "6"; flag 6 selects "1". Every other flag leaves
            ' both boxes as they were.
            If Inenrei_flug = 1 Then
                custKubunRB1.Checked = True
                custKubunT.Text = "2" '本人・家族=家族

                custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "4")
            ElseIf Inenrei_flug = 2 Then
                custKubunRB1.Checked = True
                custKubunT.Text = "2"

                custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6")
            ElseIf Inenrei_flug = 6 Then
                custKubunRB0.Checked = True
                custKubunT.Text = "1"
            End If

            ' When neither the insurance number nor the name is typed, the patient search runs;
            ' with the name empty, it uses the furigana if present, otherwise this birth box.
            ' Focus returns to the name combo only when nothing was found, because one hit is
            ' loaded and several open the list.
            If Len(Me.insuBangouT.Text) < 1 And Len(custNameCO.Text) < 1 Then
                custSeekB_Click(custSeekB, New System.EventArgs())
                If custNameCO.Items.Count = 0 Then
                    custNameCO.Focus()
                End If
            Else
                custDistiT.Focus()
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            custDistiT.Focus()
        End If
        ' Skip the error block, so that both the normal path and the error path end by writing
        ' KeyAscii back to the event.
        GoTo EventExitSub
miss:
        If Err.Number = 13 Then
            MsgBox("生年月日が認識できません。")
            custBirthT.Text = ""
            custBirthT.Focus()
        Else
            MsgBox(ErrorToString())
        End If
EventExitSub:
        ' Writing Chr(0) and setting Handled keeps the consumed Enter or Tab from being processed
        ' further by the text box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub custBirthT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custBirthT.Leave
        custBirthT.BackColor = Cbg_color(1)
    End Sub
    ''' <summary>
    ''' Resets the patient side. BoxClear and ClearCustInOut empty the boxes, the history grid is
    ''' cut to zero columns and one row, and its panel goes to the back. Bcons_past is reset so that
    ''' the department handlers may again call newB_Click.
    ''' </summary>
    Private Sub custClearB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custClearB.Click
        BoxClear(1)
        ClearCustInOut(3)
        custNameCO.Tag = ""
        doDGV.Refresh() '再描画
        doDGV.ClearSelection() '選択なし
        doDGV.ColumnCount = 0
        doDGV.RowCount = 1
        gridPA.SendToBack()
        Bcons_past = False
        If custNameCO.Enabled Then custNameCO.Focus()
    End Sub
    Private Sub custDistiRB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custDistiRB0.Click, custDistiRB1.Click
        If CType(eventSender, RadioButton).Checked Then
            Dim Bangou As Integer
            ' The character after the first eleven of the sender's name is the index. For example,
            ' custDistiRB0 yields 0 and writes "1", and custDistiRB1 writes "2". Renaming these
            ' buttons would make CShort fail here.
            Bangou = CShort(Mid((CType(eventSender, RadioButton).Name), 12))
            custDistiT.Text = CStr(Bangou + 1)
            ' Skip the insurance number box when it already holds text.
            If Len(insuNoT.Text) > 0 Then
                custKindCO.Focus()
            Else
                insuNoT.Focus()
            End If
        End If
    End Sub
    Private Sub custDistiT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custDistiT.Enter
        SelCtlTe(custDistiT)
        custDistiT.BackColor = Cbg_color(3)
        GuideIndicateGu("PrInPrNeCu3", 1)
    End Sub
    Private Sub custDistiT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles custDistiT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Dim Ival As Double
            ' Val turns non-numeric text into 0, so anything other than 1 or 2 shows the message,
            ' keeps focus here and jumps to the exit. That skips focus routing but still swallows
            ' Enter.
            Ival = Val(custDistiT.Text)
            ' Only Checked is set here and custDistiRB_Click is not called, so focus is chosen
            ' below from Inenrei_flug.
            If (Ival = 1) Then
                custDistiRB0.Checked = True
            ElseIf (Ival = 2) Then
                custDistiRB1.Checked = True
            Else
                MsgBox("性別を選択してください。")
                If custDistiT.Enabled Then custDistiT.Focus()
                GoTo EventExitSub
            End If
            ' Flag 4 opens the kind combo's list with CB_SHOWDROPDOWN and focuses it. Flags 1 and
            ' 2 go to the insurance number, because the kind was already preset from the birth
            ' date. Any other flag goes to custKubunT.
            If Inenrei_flug = 1 Or Inenrei_flug = 2 Or Inenrei_flug = 4 Then
                If Inenrei_flug = 4 Then '4=自費対応
                    Call SendMessage(custKindCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                    If custKindCO.Enabled Then
                        custKindCO.Focus()
                        Cursor.Current = Cursors.Default
                    End If
                Else
                    If insuNoT.Enabled Then insuNoT.Focus()
                End If
            Else
                If custKubunT.Enabled Then custKubunT.Focus()
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If custKubunT.Enabled Then custKubunT.Focus()
        End If
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub custDistiT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custDistiT.Leave
        custDistiT.BackColor = Cbg_color(2)
    End Sub
    Private Sub custFtanT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custFtanT.Enter
        SelCtlTe(custFtanT)
        custFtanT.BackColor = Cbg_color(3)
    End Sub
    Private Sub custFtanT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custFtanT.Leave
        custFtanT.BackColor = Cbg_color(0)
    End Sub
    Private Sub custFuriT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custFuriT.Enter
        SelCtlTe(custFuriT)
        custFuriT.BackColor = Cbg_color(3)
    End Sub
    Private Sub custFuriT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles custFuriT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If Len(Me.custNameCO.Text) < 1 And Len(Me.custBirthT.Text) < 1 Then
                custSeekB_Click(custSeekB, New System.EventArgs())
                If custNameCO.Items.Count = 0 Then
                    If Len(Me.insuNoT.Text) > 0 Then
                        custBirthT.Focus()
                    Else
                        insuNoT.Focus()
                    End If
                End If
            Else
                custBirthT.Focus()
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            custBirthT.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub custFuriT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custFuriT.Leave
        custFuriT.BackColor = Cbg_color(1)
    End Sub
    Private Sub custKindCO_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custKindCO.Leave
        custKindCO.BackColor = Cbg_color(0)
    End Sub
    Private Sub custKindCO_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custKindCO.SelectedIndexChanged
        ' The burden is recomputed on every selection change from the insurance number, the kind,
        ' the birth box text and today's date, including while BqrReading is set.
        custFtanT.Text = AcquSyubetuFutanInsu(insuNoT.Text, custKindCO.Text, custBirthT.Text, Format(Now, "yyyy/MM/dd"))
        ' While BqrReading is True, only custFtanT is updated; insuNoT and focus are left alone.
        If BqrReading = True Then Exit Sub
        If insuNoT.Enabled Then
            ' For flag 4 the insurance number is overwritten with the literal "39" followed by
            ' C_ken.
            If Inenrei_flug = 4 Then
                insuNoT.Text = "39" + C_ken
            End If
            insuNoT.Focus()
        End If
    End Sub
    Private Sub custKubunRB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custKubunRB1.Click, custKubunRB0.Click
        If CType(eventSender, RadioButton).Checked Then
            Dim Bangou As Integer
            ' Same name-suffix rule as custDistiRB_Click: custKubunRB0 writes "1" and custKubunRB1
            ' writes "2".
            Bangou = CShort(Mid((CType(eventSender, RadioButton).Name), 12))
            custKubunT.Text = CStr(Bangou + 1)
            Dim Ival As Double
            ' For flag 3, a choice of "1" looks up the kind with code "2" and a choice of "2" uses
            ' code "6". The kind handler is then called directly so that custFtanT is recalculated
            ' from the new kind text before focus moves.
            If Inenrei_flug = 3 Then '小学生の時
                Ival = Val(custKubunT.Text)
                If (Ival = 1) Then
                    custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "2")
                ElseIf (Ival = 2) Then
                    custKindCO.Text = AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6")
                End If
                custKindCO_SelectedIndexChanged(custKindCO, New System.EventArgs())
                If insuNoT.Enabled Then insuNoT.Focus()
            Else
                ' Flags above 3 send focus to the kind combo; flags 1 and 2 leave focus where it
                ' is.
                If Inenrei_flug > 3 Then
                    If custKindCO.Enabled Then custKindCO.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub custKubunT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custKubunT.Enter
        SelCtlTe(custKubunT)
        custKubunT.BackColor = Cbg_color(3)
        GuideIndicateGu("PrInPrNeCu4", 1)
    End Sub
    Private Sub custKubunT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles custKubunT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Dim Ival As Double
            ' Unlike custDistiT_KeyPress, this calls custKubunRB_Click itself, so the flag-3
            ' lookup and the focus move behave the same as a mouse click.
            Ival = Val(custKubunT.Text)
            If (Ival = 1) Then
                custKubunRB0.Checked = True
                custKubunRB_Click(custKubunRB0, New System.EventArgs())
            ElseIf (Ival = 2) Then
                custKubunRB1.Checked = True
                custKubunRB_Click(custKubunRB1, New System.EventArgs())
            Else
                MsgBox("本人・家族を選択してください。")
                If custKubunT.Enabled Then custKubunT.Focus()
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If custKindCO.Enabled Then custKindCO.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub custKubunT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custKubunT.Leave
        custKubunT.BackColor = Cbg_color(2)
    End Sub
    Private Sub custNameCO_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custNameCO.Leave
        custNameCO.BackColor = Cbg_color(1)
        ' BoxInputEnabl runs every time the name combo loses focus.
        BoxInputEnabl()
    End Sub

    Private Sub custNameCO_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custNameCO.SelectionChangeCommitted
        If custNameCO.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Fresh connections serve this one load and are closed after ClickPresCustCO returns,
        ' whether or not anything was loaded.
        Dim yr_dcCON As System.Data.OleDb.OleDbConnection = OpenNewTyouzaiCON()
        Dim dr_dcCON As System.Data.OleDb.OleDbConnection = OpenNewDrugCON()
        ClickPresCustCO(yr_dcCON, dr_dcCON, CType(eventSender, System.Windows.Forms.ComboBox), custNameCO.Items(custNameCO.SelectedIndex))
        CloseNewTyouzaiCON(yr_dcCON)
        CloseNewDrugCON(dr_dcCON)
    End Sub

    ''' <summary>
    ''' Loads the chosen patient with mainF.CUST_YOMIKOMI, shows the patient details, and fills
    ''' doDGV through HyouziRekiDaHy before raising gridPA. The caller owns both connections; this
    ''' method neither opens nor closes them.
    ''' </summary>
    Private Sub ClickPresCustCO(ByRef yr_dcCON As OleDbConnection, ByRef dr_dcCON As OleDbConnection, _
                         ByRef objCO As ComboBox, ByVal Sname As String)
        'Closeしてから呼出し
        Dim Bdoc_check As Boolean

        ' Items shorter than two characters are ignored, so blank or one-character entries load
        ' nothing.
        If Len(objCO.Items(objCO.SelectedIndex)) < 2 Then Exit Sub
        If mainF.CUST_YOMIKOMI(yr_dcCON, Sname) = False Then
            MsgBox("処方箋様ウインドウを閉じ、「取消(F6)」ボタンにて処方入力を取消、「患者データの編集」画面にて内容を修正してください。")
            Exit Sub
        End If

        ' If SpubS3_No or SpubS4_No is non-empty, the method stops with a message before anything
        ' is shown.
        If (Len(SpubS3_No) > 0) Or (Len(SpubS4_No) > 0) Then
            MsgBox("処方箋様ウインドウは、公費③・④には対応しておりません。処方箋様ウインドウを閉じて調剤データの入力画面で処理してください。")
            Exit Sub
        End If

        CustHyouzi() '患者氏名・訪日・電話
        '## 電話番号・医療機関番号から病院データ、医師名から医師データを用いて処方データを引く
        Bdoc_check = HyouziRekiDaHy(yr_dcCON, dr_dcCON, doDGV, Icu_data(0), 5, 7, 2, _
                                    ScustS_tel, "")
        ' Bcons_past changes only when HyouziRekiDaHy returns True, and then it is True exactly
        ' when the grid has rows. When the call returns False, the earlier value is kept.
        If Bdoc_check Then 'フラグが立ってなければHyouziRekiDaHy中で医師1.2が伏字になるため
            With doDGV
                .Focus()
                If .RowCount > 0 Then
                    Bcons_past = True
                Else
                    Bcons_past = False
                End If
            End With
        End If
        gridPA.BringToFront()
        ' DoEvents lets the raised panel and the grid repaint before the guide text changes.
        Application.DoEvents()
        GuideIndicateGu("PrInPrReCu2", 1)
    End Sub

    Private Sub custNameCO_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custNameCO.TextChanged
        If Icontinue < 1 Then Exit Sub 'フォーム起動時

        If custNameCO.Text <> "" Then
            ' Skatakana is read through the combo's window handle on every text change. Clearing
            ' the name also clears the furigana box.
            Skatakana = StrKatakana(custNameCO.Handle.ToInt32)
        Else
            Skatakana = ""
            Me.custFuriT.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Searches with only the first non-empty box, in the order name (code 5), furigana (4), birth
    ''' date (3), insurance number (6). For example, with the name empty and the furigana filled,
    ''' only the furigana search runs. Bread_check starts False on each call, so it only marks that
    ''' one search has already run.
    ''' </summary>
    Private Sub custSeekB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles custSeekB.Click
        Dim Bread_check As Boolean

        Dim S_bir As String

        On Error GoTo miss

        If Len(Trim(Me.custNameCO.Text)) > 0 And Bread_check = False Then
            SetCustComboDaHy(custNameCO, False, False, Bitti_combo, 5, Me.custNameCO.Text, 0)
            Bread_check = True
        End If
        If Len(Trim(Me.custFuriT.Text)) > 0 And Bread_check = False Then
            SetCustComboDaHy(custNameCO, False, False, Bitti_combo, 4, Me.custFuriT.Text, 0)
            Bread_check = True
        End If

        If Len(Trim(Me.custBirthT.Text)) > 0 And Bread_check = False Then
            ' The birth box is reparsed with DateValue. Unreadable text raises error 13 and is
            ' handled at miss, as in custBirthT_KeyPress.
            S_bir = Format(DateValue(Me.custBirthT.Text), "yyyy/MM/dd")
            SetCustComboDaHy(custNameCO, False, False, Bitti_combo, 3, S_bir, 0)
            Bread_check = True
        End If
        If Len(Trim(Me.insuBangouT.Text)) > 0 And Bread_check = False Then
            ' The trimmed insurance number is passed through ChrCndA before the search.
            S_bir = ChrCndA(Trim(Me.insuBangouT.Text))
            SetCustComboDaHy(custNameCO, False, False, Bitti_combo, 6, S_bir, 0)
            Bread_check = True
        End If
        '氏名一覧を複数表示したときは自動入力はしないし、リストを開く
        If custNameCO.Items.Count = 1 Then
            Dim gcon_yr As OleDbConnection
            Dim gcon_dr As OleDbConnection
            gcon_yr = OpenNewTyouzaiCON()
            gcon_dr = OpenNewDrugCON()
            ' A single hit is written into the combo and loaded at once with its own connections.
            ' With several hits the list opens; with none, nothing more happens and the caller
            ' decides where focus goes.
            custNameCO.Text = CStr(custNameCO.Items(0))
            ClickPresCustCO(gcon_yr, gcon_dr, custNameCO, custNameCO.Text)
            CloseNewTyouzaiCON(gcon_yr)
            CloseNewDrugCON(gcon_dr)
        ElseIf custNameCO.Items.Count > 1 Then
            Call SendMessage(custNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
            Cursor.Current = Cursors.Default
        End If
        Exit Sub
miss:
        If Err.Number = 13 Then
            MsgBox("生年月日が認識できません。")
            Me.custBirthT.Text = ""
            Me.custBirthT.Focus()
        Else
            MsgBox(ErrorToString())
        End If
        Exit Sub
    End Sub
    Private Sub datePresT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles datePresT.Enter
        With datePresT
            .BackColor = Cbg_color(3)
            GuideIndicateGu("PrInPr", 1)
            ' InStr gives the 1-based position of 月, which as a 0-based SelectionStart points just
            ' past it, so the day becomes selected. For a day of 15, Val of the rest is 15 and
            ' formats as "15", so two characters are selected. If 月 is absent, the selection
            ' starts at 0.
            .SelectionStart = InStr(.Text, "月")
            .SelectionLength = Len(Format(Val(Mid(.Text, InStr(.Text, "月") + 1)), ""))
        End With
    End Sub
    Private Sub datePresT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles datePresT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error GoTo miss
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter reformats the date to year-month-day with a trailing space. Unparseable text
            ' gives error 13, a message and an emptied box.
            datePresT.Text = Format(DateValue(datePresT.Text), "yyyy年M月d日 ")
            If Len(custNameCO.Text) = 0 And custNameCO.Enabled Then custNameCO.Focus()
        End If
        GoTo EventExitSub
miss:
        If Err.Number = 13 Then
            MsgBox("日付が認識できません。")
            datePresT.Text = ""
            datePresT.Focus()
        Else
            MsgBox(ErrorToString())
        End If
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub datePresT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles datePresT.Leave
        ' Only text that IsDate accepts is reformatted, so bad text stays as typed and no error is
        ' shown when focus leaves.
        If IsDate(datePresT.Text) Then datePresT.Text = Format(DateValue(datePresT.Text), "yyyy年M月d日 ")
        datePresT.BackColor = Cbg_color(0)
    End Sub

    Private Sub doctFuriT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles doctFuriT.Enter
        SelCtlTe(doctFuriT)
        doctFuriT.BackColor = Cbg_color(3)
    End Sub
    Private Sub doctFuriT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles doctFuriT.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter with an empty doctor name runs the doctor search, and focus returns here if
            ' the search found nothing. Otherwise focus goes to the department combo with its list
            ' opened.
            If Len(doctNameCO.Text) < 1 Then
                doctSeekB_Click(doctSeekB, New System.EventArgs())
                If doctNameCO.Items.Count = 0 Then doctFuriT.Focus()
            Else
                depaKamokuCO.Focus()
                Call SendMessage(depaKamokuCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                Cursor.Current = Cursors.Default
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            depaKamokuCO.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub doctFuriT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles doctFuriT.Leave
        doctFuriT.BackColor = Cbg_color(1)
    End Sub

    '##################################医師
    Private Sub depaKamokuCO_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles depaKamokuCO.Enter
        SelCtlCo(depaKamokuCO)
        depaKamokuCO.BackColor = Cbg_color(3)
        GuideIndicateGu("PrInPrNeDo2", 1)
    End Sub
    Private Sub depaKamokuCO_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles depaKamokuCO.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' The doctor name and furigana must each be at least two characters. If the hospital
            ' phone and address are also at least two characters and Bcons_past is False,
            ' newB_Click runs; otherwise the hospital name box is next. With short doctor fields,
            ' Enter is only swallowed.
            If Len(doctNameCO.Text) > 1 And Len(doctFuriT.Text) > 1 Then
                If Len(hospTelT.Text) > 1 And Len(hospAddressT.Text) > 1 And Not Bcons_past Then
                    newB_Click(newB, New System.EventArgs())
                Else
                    If hospNameCO.Enabled Then hospNameCO.Focus()
                End If
            End If
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            hospNameCO.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub depaKamokuCO_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles depaKamokuCO.Leave
        depaKamokuCO.BackColor = Cbg_color(0)
    End Sub
    Private Sub depaKamokuCO_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles depaKamokuCO.SelectionChangeCommitted
        If depaKamokuCO.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim yr_dcCON As System.Data.OleDb.OleDbConnection = OpenNewTyouzaiCON()
        Dim dr_dcCON As System.Data.OleDb.OleDbConnection = OpenNewDrugCON()
        ' In the code shown, the stock connection is used only by QRcodeText, yet it is opened and
        ' closed on every commit.
        Dim kz_dcCON As System.Data.OleDb.OleDbConnection = OpenNewStockCON()
        ClickPresDepaCO(yr_dcCON, CType(eventSender, System.Windows.Forms.ComboBox), depaKamokuCO.Items(depaKamokuCO.SelectedIndex))
        ' QRcodeText runs once for each pending QR start. Resetting Iqr_start to 0 keeps a later
        ' department change from processing the same data again.
        If Bqr_code = True AndAlso Iqr_start > 0 Then
            QRcodeText(yr_dcCON, dr_dcCON, kz_dcCON, Iqr_start, Sqr_data(0))
            Iqr_start = 0
            'データ格納前にcursor当たると表示されたデータを読込むので
        End If
        CloseNewDrugCON(dr_dcCON)
        CloseNewTyouzaiCON(yr_dcCON)
        CloseNewStockCON(kz_dcCON)
    End Sub
    ''' <summary>
    ''' Reads the department data for Sname through AcquDHDsDataInOut and ReplaceDepaPresDataInDa.
    ''' It then applies the same newB_Click rule as depaKamokuCO_KeyPress, so Enter and a list pick
    ''' end the same way.
    ''' </summary>
    Private Sub ClickPresDepaCO(ByRef yr_dcCON As OleDbConnection, ByRef objCO As ComboBox, ByVal Sname As String)
        'Closeしてから呼出し
        Dim yr_reader As OleDbDataReader = Nothing
        Dim Ici As Integer

        Ici = AcquDHDsDataInOut(yr_dcCON, yr_reader, 0, False, "", "", Sname, 3, 0, 0)
        ' The reader may come back as Nothing or already closed. An open OleDbDataReader blocks
        ' other commands on its connection, so it is closed before QRcodeText uses yr_dcCON.
        If Not yr_reader Is Nothing Then
            If Not yr_reader.IsClosed Then
                yr_reader.Close()
            End If
        End If
        ReplaceDepaPresDataInDa(IpresNo)
        If Len(doctNameCO.Text) > 1 And Len(doctFuriT.Text) > 1 Then
            If Len(hospTelT.Text) > 1 And Len(hospAddressT.Text) > 1 And Not Bcons_past Then
                newB_Click(newB, New System.EventArgs())
            Else
                If hospNameCO.Enabled Then hospNameCO.Focus()
            End If
        End If
    End Sub
    Private Sub doctSeekB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles doctSeekB.Click
        Dim Bread_check As Boolean
        On Error GoTo miss

        Dim yr_dcCON As System.Data.OleDb.OleDbConnection = OpenNewTyouzaiCON()

        ' The name (code 5) wins, and the furigana (code 4) is searched only when the name is
        ' empty. When both are empty but a hospital name exists, ClickPresHospCO runs on the same
        ' connection instead.
        If Len(Trim(Me.doctNameCO.Text)) > 0 And Bread_check = False Then
            SetDoctComboDaHy(Me.doctNameCO, False, True, Bitti_combo, 0, 5, Me.doctNameCO.Text, "")
            Bread_check = True
        End If
        If Len(Trim(Me.doctFuriT.Text)) > 0 And Len(Trim(Me.doctNameCO.Text)) < 1 And Bread_check = False Then
            SetDoctComboDaHy(Me.doctNameCO, False, True, Bitti_combo, 0, 4, Me.doctFuriT.Text, "")
            Bread_check = True
        End If

        If Len(Trim(Me.doctFuriT.Text)) < 1 And Len(Trim(Me.doctNameCO.Text)) < 1 And _
        Len(Trim(Me.hospNameCO.Text)) > 0 And Bread_check = False Then
            ClickPresHospCO(yr_dcCON, Me.hospNameCO, Trim(Me.hospNameCO.Text))
            Bread_check = True
        End If

        ' If no search ran, the connection is closed and nothing else happens. One hit is loaded
        ' with ClickPresDoctCO on the shared connection before it closes; several hits open the
        ' list.
        If Bread_check Then
            If doctNameCO.Items.Count = 1 Then
                doctNameCO.Text = CStr(doctNameCO.Items(0))
                ClickPresDoctCO(yr_dcCON, doctNameCO.Text, 1)
            ElseIf doctNameCO.Items.Count > 1 Then
                Call SendMessage(doctNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                Cursor.Current = Cursors.Default
            End If
            CloseNewTyouzaiCON(yr_dcCON)
        Else
            CloseNewTyouzaiCON(yr_dcCON)
            Exit Sub
        End If
        Exit Sub
miss:
        If Err.Number = 13 Then
            MsgBox(ErrorToString())
            If Me.doctNameCO.Enabled Then Me.doctNameCO.Focus()
        Else
            MsgBox(ErrorToString())
        End If
        Exit Sub
    End Sub
End Class
