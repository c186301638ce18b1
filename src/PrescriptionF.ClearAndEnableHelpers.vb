' Helpers for the prescription form that clear groups of input controls, switch sets of controls
' on or off, check a drug entry against an OleDb drug table, collect insurance and public-expense
' data into a nine-slot string array, and fill the combo box and colour table the form uses. Most
' routines work directly on the form's controls. Drug-clearing routines find radio buttons and
' check boxes by name inside their group boxes, so each group's child names must follow the
' numbered patterns used in the loops. The InsuB object supplies burden ratios, limits and kind
' labels.
Option Strict Off
Option Explicit On
Imports System.Drawing.Color
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Drawing.Graphics
Imports System.Windows.Forms
Imports System.Data.DataTable
Imports System.Data.DataRow
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ADOX
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Public Class PrescriptionF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BoxDrClear looks up youhouRB0 to youhouRB5 and drBunRB0 to drBunRB3 by name inside youhouGB
    ''' and bunGB, so these buttons must keep those exact Name values and stay children of those
    ''' boxes.
    ''' </summary>
    Public WithEvents youhouRB1 As System.Windows.Forms.RadioButton
    Public WithEvents youhouRB2 As System.Windows.Forms.RadioButton
    Public WithEvents youhouRB3 As System.Windows.Forms.RadioButton
    Public WithEvents youhouRB4 As System.Windows.Forms.RadioButton
    Public WithEvents youhouRB5 As System.Windows.Forms.RadioButton
    Public WithEvents bunGB As System.Windows.Forms.GroupBox
    Public WithEvents drBunT As System.Windows.Forms.TextBox
    Public WithEvents drBunRB3 As System.Windows.Forms.RadioButton
    Public WithEvents drBunRB2 As System.Windows.Forms.RadioButton
    Public WithEvents drBunRB1 As System.Windows.Forms.RadioButton
    Public WithEvents drBunRB0 As System.Windows.Forms.RadioButton
    Public WithEvents drugCO As System.Windows.Forms.ComboBox
    Public WithEvents itemL23 As System.Windows.Forms.Label
    Public WithEvents suu_unitL As System.Windows.Forms.Label
    Public WithEvents suuL As System.Windows.Forms.Label
    Public WithEvents unitL As System.Windows.Forms.Label
    Public WithEvents ryouL As System.Windows.Forms.Label

#Region "プロシージャ(Private Sub）"
    '保険・公費取得処理
    Private Sub AcquKouhi(ByVal Shoken As String, ByVal Skind As String, ByVal Sfutan As String, ByVal Skouhi1 As String, _
                          ByVal Skouzyu1 As String, ByVal Skouhi2 As String, ByVal Skouzyu2 As String, ByRef Sdata() As String)

        Dim H_flug As Boolean
        Dim K_flug As Boolean

        'Sdataの初期化
        For i As Integer = 0 To 8
            ' Sdata must have at least nine elements (indexes 0 to 8). Slots 0 and 1 are reset
            ' here but never filled by this routine.
            Sdata(i) = ""
        Next

        ' A positive Hgend gets the burden ratio from InsuB using the birth-date box and today's
        ' date as yyyy/MM/dd. Zero or less stores "0".
        Dim Hgend = InsuB.AcquHokenInsu(Shoken)               '保険種別を配列にして返す。
        If Hgend > 0 Then
            Sdata(2) = InsuB.AcquSyubetuFutanInsu(Shoken, Skind, custBirthT.Text, VB.Format(Now, "yyyy/MM/dd"))   '負担割合
        Else
            Sdata(2) = "0"                                       '負担割合
        End If
        ' Hgend 1, 3 or 5 sets H_flug and 2 or 4 sets K_flug. Any other value leaves both False.
        If Hgend = 1 Or Hgend = 3 Or Hgend = 5 Then
            H_flug = True
        ElseIf Hgend = 2 Or Hgend = 4 Then
            K_flug = True
        End If

        ' The first public-expense slots are filled only when its code is non-empty. Otherwise
        ' slots 3 to 5 keep the "" from the reset. Slot 5 is InsuB's item 13 for that code.
        If Len(Skouhi1) > 0 Then
            Sdata(3) = Skouhi1                                               '公費の種別１
            Sdata(4) = Skouzyu1                                              '受給者番号
            Sdata(5) = InsuB.AcquKouhiDataInsu(Skouhi1, 13)  '公費の窓口負担上限額
        End If

        ' Slots 6 to 8 mirror slots 3 to 5 for the second public-expense code.
        If Len(Skouhi2) > 0 Then
            Sdata(6) = Skouhi2                                               '公費２の種別番号
            Sdata(7) = Skouzyu2                                              '受給者番号
            Sdata(8) = InsuB.AcquKouhiDataInsu(Skouhi2, 13)          '公費の窓口負担上限額
        End If

        Exit Sub

    End Sub

    'コントロールのクリア
    Private Sub BoxClear(ByVal Iflug As Integer)

        ' Iflug picks the groups to clear. With 0, patient, hospital/doctor and the prescription
        ' date are cleared. With 1, only the patient group is cleared (1<>2 but not 1<>1). With 2,
        ' only hospital/doctor is cleared. Any other value, such as 3, clears both groups but
        ' keeps the date.
        If Iflug <> 2 Then
            custNameCO.Items.Clear()
            pub1NoT.Text = ""
            pub1ZyukyuT.Text = ""
            insuNoT.Text = ""
            insuKigouT.Text = ""
            insuBangouT.Text = ""
            custNameCO.Text = ""
            custFuriT.Text = ""
            custBirthT.Text = ""
            custDistiT.Text = ""
            custKubunT.Text = ""
            custKindCO.Text = ""
            custFtanT.Text = ""
            pub2NoT.Text = ""
            pub2ZyukyuT.Text = ""
            custDistiRB0.Checked = False
            custDistiRB1.Checked = False
            custKubunRB0.Checked = False
            custKubunRB1.Checked = False
        End If

        If Iflug <> 1 Then
            ' Both combo lists are emptied as well as their text, so earlier candidates cannot be
            ' picked again.
            hospNameCO.Items.Clear()
            doctNameCO.Items.Clear()
            hospAddressT.Text = ""
            hospNameCO.Text = ""
            hospFuriT.Text = ""
            hospTelT.Text = ""
            doctNameCO.Text = ""
            doctFuriT.Text = ""
            depaKamokuCO.Text = ""
        End If

        If Iflug = 0 Then
            datePresT.Text = ""
        End If

        Exit Sub

    End Sub

    'コントロールのクリア
    '******************************************************************************
    Private Sub BoxDrClear()

        drugCO.Text = ""
        drRyouT.Text = ""
        drBunT.Text = ""
        drYouhouT.Text = ""
        drSuuT.Text = ""
        drYouhouLI.Items.Clear()

        ' The Controls indexer returns Nothing for a name it does not find. The property set that
        ' follows would then throw, so every numbered name in these loops (futanCH0-2, drZaiRB0-9,
        ' drBunRB0-3, drZiRB0-5 style ranges) must exist.
        For i As Integer = 0 To 2
            Dim ctlName As String = "futanCH" + i.ToString()
            Dim ctlChk As CheckBox = DirectCast(futanGB.Controls(ctlName), CheckBox)
            ctlChk.CheckState = CheckState.Unchecked
        Next

        For i As Integer = 0 To 9
            Dim ctlName As String = "drZaiRB" + i.ToString()
            Dim ctlChk As RadioButton = DirectCast(zaiGB.Controls(ctlName), RadioButton)
            ctlChk.Checked = False
        Next

        For i As Integer = 0 To 3
            Dim ctlName As String = "drBunRB" + i.ToString()
            Dim ctlChk As RadioButton = DirectCast(bunGB.Controls(ctlName), RadioButton)
            ctlChk.Checked = False
        Next

        For i As Integer = 0 To 2
            Dim ctlName As String = "drZiRB" + i.ToString()
            Dim ctlChk As RadioButton = DirectCast(ziGB.Controls(ctlName), RadioButton)
            ctlChk.Checked = False
        Next

        For i As Integer = 0 To 5
            Dim ctlName As String = "youhouRB" + i.ToString()
            Dim ctlChk As RadioButton = DirectCast(youhouGB.Controls(ctlName), RadioButton)
            ctlChk.Checked = False
        Next

        ' The selection is cleared, then every column is dropped and the row count is set to one.
        consDGV.Refresh()
        consDGV.ClearSelection()
        consDGV.ColumnCount = 0
        consDGV.RowCount = 1

        Exit Sub

    End Sub

    'コントロールのenableを変える処理
    Private Sub BoxInputEnabl()

        ' newB is enabled only when all seven boxes hold more than one character, so a one-letter
        ' name like "A" fails. This routine never disables newB. Once it is enabled, it stays
        ' enabled here even if a field is later emptied.
        If (Len(custNameCO.Text) > 1 And
            Len(custBirthT.Text) > 1) AndAlso
            (Len(hospNameCO.Text) > 1 And
            Len(hospAddressT.Text) > 1 And
            Len(hospTelT.Text) > 1) AndAlso
            (Len(doctNameCO.Text) > 1 And
            Len(doctFuriT.Text) > 1) Then
            newB.Enabled = True
        End If

    End Sub

    '要領ボックスの「分」と「日分」ラベルのクリア
    Private Sub BunZiClear()
        ' These are the same loops as the bun and zi parts of BoxDrClear. Dosage form, burden and
        ' usage choices are left untouched.
        For i As Integer = 0 To 3
            Dim ctlName As String = "drBunRB" + i.ToString()
            Dim ctlChk As RadioButton = DirectCast(bunGB.Controls(ctlName), RadioButton)
            ctlChk.Checked = False
        Next

        For i As Integer = 0 To 2
            Dim ctlName As String = "drZiRB" + i.ToString()
            Dim ctlChk As RadioButton = DirectCast(ziGB.Controls(ctlName), RadioButton)
            ctlChk.Checked = False
        Next

    End Sub

    ''用法、服用日数などの入力チェック
    Private Function CHECK_DrInput(ByRef yr_cdiCON As System.Data.OleDb.OleDbConnection, ByRef dr_cdiCON As System.Data.OleDb.OleDbConnection, ByRef obj As Control) As String

        ' Messages pile up one per line with vbCrLf, and "" means every check passed. obj ends up
        ' pointing at the control of the last failing check and is left unchanged when none fail.
        Dim InputChkStr As String = ""
        Dim SelectCommand As OleDbCommand = Nothing
        Dim reccheckDR As OleDbDataReader = Nothing

        SelectCommand = New OleDbCommand()
        SelectCommand.Connection = dr_cdiCON

        ' The trimmed drug name must match exactly and its D_keikaDate must either have Val below
        ' 1 (empty or "0") or compare as a string at or after today's yyyyMMdd. A date earlier
        ' than today makes the row invisible and triggers the transitional-measure message.
        SelectCommand.CommandText = ("SELECT D_name FROM DrugDatas WHERE D_name=? AND (val(D_keikaDate)<1 OR D_keikaDate >='" & Format(Now, "yyyyMMdd") & "')")
        SelectCommand.Parameters.AddWithValue("@D_name", Trim(drugCO.Text))
        reccheckDR = SelectCommand.ExecuteReader()
        If Not reccheckDR.HasRows Then
            obj = drugCO
            InputChkStr += drugCO.Text & "は、見つかりませんでした。「経過措置」となっている可能性があります。" & vbCrLf
        End If

        ' The reader is closed before the command is disposed, which frees the connection for the
        ' InsuB query that follows.
        If Not reccheckDR.IsClosed Then
            Call reccheckDR.Close()
        End If
        If Not SelectCommand Is Nothing Then
            SelectCommand.Dispose()
        End If

        ' InsuB checks the usage text against the CR_nomikata field of cons_regis. True is treated
        ' as too long, matching the 30 full-width character message.
        If (InsuB.BoolField2BytInsu(yr_cdiCON, "cons_regis", "CR_nomikata", drYouhouT.Text) = True) Then
            InputChkStr += "使用方法の文字列が長すぎます。全角30文字以内にして下さい。" & vbCrLf
            obj = drYouhouT
        End If

        ' The box is overwritten with ChrCnd's result before testing. The count must be numeric
        ' and at least 1, so "0", "0.5" and "abc" are all rejected.
        drBunT.Text = ChrCnd(drBunT.Text)
        If (Not IsNumeric(drBunT.Text)) Or (Val(drBunT.Text) < 1) Then
            InputChkStr += "回数ボックスに、不適切な文字が入力されています。" & vbCrLf
            obj = drBunT
        End If

        ' The dose only has to be numeric, so zero or negative values pass this check.
        If (Not IsNumeric(drRyouT.Text)) Then
            InputChkStr += "用量ボックスに、不適切な文字が入力されています。" & vbCrLf
            obj = drRyouT
        End If

        Return (InputChkStr)

    End Function

    'consDGV のクリア
    Private Sub ClearConsFG()

        ' The grid is hidden during the loop so it is not repainted cell by cell. Row 0 is never
        ' touched, and with one row or fewer nothing is cleared. Cleared cells get the same white
        ' as Cbg_color(0).
        consDGV.Visible = False
        If consDGV.RowCount > 1 Then
            For i As Integer = 0 To consDGV.ColumnCount - 1
                For ii As Integer = 1 To consDGV.RowCount - 1
                    consDGV.Item(i, ii).Value = ""
                    consDGV.Item(i, ii).Style.BackColor = Color.FromArgb(255, 255, 255, 255)   '(ARGB)白
                Next
            Next
        End If

        consDGV.Visible = True
        Exit Sub

    End Sub

    '塗り潰し用配列に色をセットする。
    Private Sub ColorSet()

        ' Cbg_color needs at least five slots. Index 0 is the plain white also used when grid
        ' cells are reset.
        Cbg_color(0) = Color.FromArgb(255, 255, 255, 255)   '(ARGB)白
        Cbg_color(1) = Color.FromArgb(255, 255, 255, 240)   '(ARGB)薄いクリーム
        Cbg_color(2) = Color.FromArgb(255, 255, 240, 240)   '(ARGB)薄いピンク
        Cbg_color(3) = Color.FromArgb(255, 255, 255, 100)   '(ARGB)薄い黄色
        Cbg_color(4) = Color.FromArgb(255, 220, 220, 220)   '(ARGB)薄い灰色

    End Sub

    ' comboKind_boxへ、データを設定
    Private Sub ComboKindSet()

        ' Five labels are added in the order of codes 2, 4, 6, 8, 0, so item index 0 is code 2's
        ' label and index 4 is code 0's label.
        custKindCO.Items.Clear()
        custKindCO.Items.Add(InsuB.AcquGairaiInsu(VB.Format(Now, "yyyy/MM/dd"), "2"))
        custKindCO.Items.Add(InsuB.AcquGairaiInsu(VB.Format(Now, "yyyy/MM/dd"), "4"))
        custKindCO.Items.Add(InsuB.AcquGairaiInsu(VB.Format(Now, "yyyy/MM/dd"), "6"))
        custKindCO.Items.Add(InsuB.AcquGairaiInsu(VB.Format(Now, "yyyy/MM/dd"), "8"))
        custKindCO.Items.Add(InsuB.AcquGairaiInsu(VB.Format(Now, "yyyy/MM/dd"), "0"))

    End Sub

    ' Controlのenableを変える処理
    ' Iflug = 1: Allコントロールをenableに
    '       = 2:　該当コントロールをenableに
    '       = 3: 薬剤情報入力のenableを
    '       = 4:　処方情報表示のenableを変える。
    '*******************************************************************************
    Private Sub ControlEnable(ByVal Iflug As Integer, ByVal Bflug As Boolean)
        Dim CTL As Control

        ' Case 1 walks GetAllControls(Me) and skips any Form found there. Case 2 covers patient,
        ' hospital and dateConsT but not the doctor fields. Case 3 covers drug entry including
        ' newB. Case 4 covers the three list-action buttons. Any other Iflug changes nothing.
        Select Case Iflug
            Case 1
                For Each CTL In GetAllControls(Me)
                    If Not TypeOf CTL Is Form Then
                        CTL.Enabled = Bflug
                    End If
                Next
            Case 2
                insuNoT.Enabled = Bflug
                insuKigouT.Enabled = Bflug
                insuBangouT.Enabled = Bflug
                pub1NoT.Enabled = Bflug
                pub1ZyukyuT.Enabled = Bflug
                pub2NoT.Enabled = Bflug
                pub2ZyukyuT.Enabled = Bflug
                custSeekB.Enabled = Bflug
                custAllB.Enabled = Bflug
                custClearB.Enabled = Bflug
                custNameCO.Enabled = Bflug
                custFuriT.Enabled = Bflug
                custBirthT.Enabled = Bflug
                custDistiT.Enabled = Bflug
                custDistiRB0.Enabled = Bflug
                custDistiRB1.Enabled = Bflug
                custKubunT.Enabled = Bflug
                custKubunRB0.Enabled = Bflug
                custKubunRB1.Enabled = Bflug
                custKindCO.Enabled = Bflug
                custFtanT.Enabled = Bflug
                hospSeekB.Enabled = Bflug
                hospAllB.Enabled = Bflug
                hospClearB.Enabled = Bflug
                hospNameCO.Enabled = Bflug
                hospFuriT.Enabled = Bflug
                hospAddressT.Enabled = Bflug
                hospTelT.Enabled = Bflug
                dateConsT.Enabled = Bflug
            Case 3
                newB.Enabled = Bflug
                futanGB.Enabled = Bflug
                drugAllB.Enabled = Bflug
                ambiguousB.Enabled = Bflug
                drugCO.Enabled = Bflug
                drSuuT.Enabled = Bflug
                zaiGB.Enabled = Bflug
                bunGB.Enabled = Bflug
                ziGB.Enabled = Bflug
                youhouGB.Enabled = Bflug
                drYouhouT.Enabled = Bflug
                drYouhouLI.Enabled = Bflug
                drAddB.Enabled = Bflug
                drRyouT.Enabled = Bflug
            Case 4
                inputSyuB.Enabled = Bflug
                inputNextB.Enabled = Bflug
                deleteB.Enabled = Bflug
        End Select

    End Sub

#End Region

End Class
