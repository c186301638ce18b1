' Collects import options from radio buttons and runs a bulk import into the database. The kind
' buttons set Ikind and the divide buttons set Iseparate, and the import-all button reads both, so
' they must be chosen first. For kind 1 the whole job goes to ImpAllRece. For kinds 2 and 3, each
' string in SrowData is parsed by DATA_YOMI and then written by the matching add routine. Message
' box and guide settings in IniB are off during the run and restored afterwards, and Serr_mozi
' collects text that is shown in MGreseF at the end.
Partial Public Class CustImportF
    Inherits System.Windows.Forms.Form

    Public WithEvents originalB As System.Windows.Forms.Button
    Public WithEvents impAllB As System.Windows.Forms.Button
    Public WithEvents kindT As System.Windows.Forms.TextBox
    Public WithEvents distiniT As System.Windows.Forms.TextBox
    Public WithEvents cancelB As System.Windows.Forms.Button
    Public WithEvents setB As System.Windows.Forms.Button
    Public WithEvents copyPB As System.Windows.Forms.ProgressBar
    Public WithEvents nextDataB As System.Windows.Forms.Button
    Public WithEvents dataT As System.Windows.Forms.TextBox
    Public WithEvents bytePA As System.Windows.Forms.Panel
    Public WithEvents byte2T0 As System.Windows.Forms.TextBox
    Public WithEvents byte1T0 As System.Windows.Forms.TextBox
    Public WithEvents byte2L0 As System.Windows.Forms.Label
    Public WithEvents byte1L0 As System.Windows.Forms.Label
    Public WithEvents importB As System.Windows.Forms.Button
    Public WithEvents impDataGB As System.Windows.Forms.GroupBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents noL As System.Windows.Forms.Label
    Public WithEvents rec_suuL As System.Windows.Forms.Label
    Public WithEvents titleL0 As System.Windows.Forms.Label
    Public WithEvents tyou_dbL As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label0 As System.Windows.Forms.Label
    Public WithEvents imp_dbL As System.Windows.Forms.Label
    Public WithEvents kindGB As System.Windows.Forms.GroupBox
    Public WithEvents kindOP2 As System.Windows.Forms.RadioButton
    Public WithEvents kindOP1 As System.Windows.Forms.RadioButton
    Public WithEvents separateGB As System.Windows.Forms.GroupBox
    Public WithEvents divideOP2 As System.Windows.Forms.RadioButton
    Public WithEvents divideOP0 As System.Windows.Forms.RadioButton
    Public WithEvents divideOP1 As System.Windows.Forms.RadioButton
    Public WithEvents dividePA As System.Windows.Forms.Panel
    Public WithEvents divideT0 As System.Windows.Forms.TextBox
    Public WithEvents divideL0 As System.Windows.Forms.Label
    Public WithEvents returnB As System.Windows.Forms.Button
    Public WithEvents byte0L0 As System.Windows.Forms.Label
    Public WithEvents insuT As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents impDataT As System.Windows.Forms.TextBox
    Public WithEvents byteWriteB As System.Windows.Forms.Button
    Public WithEvents byteReadB As System.Windows.Forms.Button
    Public WithEvents divideReadB As System.Windows.Forms.Button
    Public WithEvents divideWriteB As System.Windows.Forms.Button
    Public WithEvents previousDataB As System.Windows.Forms.Button
    Public WithEvents dataShowB As System.Windows.Forms.Button
    Public WithEvents kindOP0 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Maps the checked kind button to Ikind 1, 2 or 3, which picks the import path in
    ''' impAllB_Click, and shows that kind's guide entry; if none is checked, Ikind keeps its old
    ''' value but EnabledConcrol(2) still runs.
    ''' </summary>
    Private Sub kindOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kindOP2.Click, kindOP1.Click, kindOP0.Click
        If kindOP0.Checked Then
            Ikind = 1 '全病院レセコン
            GuideB7.GuideIndicateGu("ImDaRe", 1)
        ElseIf kindOP1.Checked Then
            Ikind = 2 'カスタムレセコン
            GuideB7.GuideIndicateGu("ImDaCu", 1)
        ElseIf kindOP2.Checked Then
            Ikind = 3 'ホスプラス
            GuideB7.GuideIndicateGu("ImDaHo", 1)
        End If
        EnabledConcrol(2)
    End Sub

    ''' <summary>
    ''' Maps the checked divide button to Iseparate 1, 2 or 3, which is passed to DATA_YOMI with
    ''' every row; OPTION_CLICK runs even if no button was checked.
    ''' </summary>
    Private Sub divideOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles divideOP2.Click, divideOP1.Click, divideOP0.Click
        If divideOP0.Checked Then
            Iseparate = 1 '一日一行区切り
        ElseIf divideOP1.Checked Then
            Iseparate = 2 '二日一行区切り
        ElseIf divideOP2.Checked Then
            Iseparate = 3 '四日一行区切り
        End If
        OPTION_CLICK()
    End Sub

    Private Sub impAllB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles impAllB.Click
        ' With Resume Next a failing statement is skipped, so the connections still close and the
        ' IniB flags are restored even if a row fails.
        On Error Resume Next
        Dim myTyouzaiCON As OleDb.OleDbConnection
        Dim myDrugCON As OleDb.OleDbConnection
        Dim ImpData As String
        Dim iX As Integer

        Ball = True
        Dim bmsgbox As Boolean = IniB.Bmsgbox
        ' The saved copies are put back after the run; both settings stay off while rows are
        ' processed.
        IniB.Bmsgbox = False

        Dim bguide As Boolean = IniB.Bguide
        IniB.Bguide = False

        EnabledConcrol(7)

        ' Both connections are opened here and closed below, but only the kind-1 path passes on
        ' the drug connection.
        myTyouzaiCON = mainB.OpenNewTyouzaiCON
        myDrugCON = mainB.OpenNewDrugCON
        ' Cleared so that MGreseF shows only text from this run.
        Serr_mozi = ""
        If Ikind = 1 Then
            ImpAllRece(myTyouzaiCON, myDrugCON)
        Else
            For iX = LBound(SrowData) To UBound(SrowData)
                ImpData = SrowData(iX)

                ' DATA_YOMI runs before the add routine for each row, and the add routines receive
                ' only the connection, not the row string.
                DATA_YOMI(ImpData, Iseparate)
                If Ikind = 2 Then
                    DATA_ADD_CAST(myTyouzaiCON)
                ElseIf Ikind = 3 Then
                    DATA_ADD_HOSP(myTyouzaiCON)
                End If

                ' Counts rows from 1 against Irec_suu + 1, so with Irec_suu = 9 the tenth row
                ' shows "10 / 10".
                noL.Text = Format(iX + 1, "") & " / " & Format(Irec_suu + 1, "")
                ' The bar is set only while iX + 1 does not exceed Irec_suu, so in that example it
                ' stops at 9.
                If Irec_suu >= iX + 1 Then copyPB.Value = iX + 1
                ' Lets the label and bar repaint between rows.
                Application.DoEvents()
            Next iX
        End If
        mainB.CloseNewTyouzaiCON(myTyouzaiCON)
        mainB.CloseNewDrugCON(myDrugCON)

        AllClear(False)
        EnabledConcrol(1)

        IniB.Bmsgbox = bmsgbox
        IniB.Bguide = bguide

        MsgBox("データのインポートが終了しました。")

        ' Shows the gathered Serr_mozi text in a modal dialog after the completion message.
        MGreseF.mgT.Text = Serr_mozi
        MGreseF.ShowDialog()
    End Sub

    ''' <summary>
    ''' Acts only when mainB.BformEnabled is set, and then clears the flag so a later close does not
    ''' repeat the FormEnabledExcept call.
    ''' </summary>
    Private Sub CustImportF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If mainB.BformEnabled Then
            Usefle.FormEnabledExcept("GuideF", "CustImportF", True)
            mainB.BformEnabled = False
        End If
    End Sub

End Class
