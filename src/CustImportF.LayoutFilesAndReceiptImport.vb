' Loads customer and hospital data into this form and the database. Comma-separated rows are
' parsed into the 16-slot Scust_data array and shown one record at a time with a counter. Divider
' and byte-width settings are saved to and restored from Shift-JIS state files, with Ikind
' choosing the Cust files (2) or the Hosp files (3). For receipt import, ImpAllRece groups the
' lines of receiptSR into one block per "RE" line. ImpReadRese then dispatches each line of a
' block into ReseB by its two-letter prefix, and ImpCust, ImpHosp and ImpCoAdd write the block,
' with DBin_outB's buffers cleared between blocks.
Option Strict Off
Option Explicit On
Partial Public Class CustImportF
    Inherits System.Windows.Forms.Form
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります
#Disable Warning BC42105 ' 関数が値を返さない可能性があります

    ''' <summary>
    ''' Fills Scust_data from two rows, picking fields with SeekStrRight by separator and index.
    ''' Sdata gives the insurer number, kind, name, sex, birth date and postal code plus address.
    ''' Sdata2 gives the symbol/number, the insured name, the burden rate and the public-funding
    ''' numbers.
    ''' </summary>
    Private Sub DATA_YOMI_ORIGINAL_2(ByVal Sdata As String, ByVal Sdata2 As String)

        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim Sbirthday As String
        Dim StR As String
        Dim StL As String

        ' All 16 slots are cleared first, so any slot whose assignment fails or is skipped by the
        ' error handler reads as empty rather than keeping the previous record's value.
        For i = 0 To 15
            Scust_data(i) = ""
        Next

        StR = Trim(SeekStrRight(Sdata, ",", 7)) '保険者番号
        StL = StrPartCrea(StR, "-")
        Scust_data(0) = StL
        Scust_data(1) = Trim(SeekStrRight(Sdata, ",", 2)) '資格情報：種別
        Scust_data(2) = Trim(SeekStrRight(Sdata, ",", 1)) '資格情報：氏名
        Scust_data(2) = StrPartCrea(Scust_data(2), "　")
        Scust_data(2) = ChrCnd(Scust_data(2))
        Scust_data(3) = Trim(SeekStrRight(Sdata, ",", 3)) '性別
        Sbirthday = Trim(SeekStrRight(Sdata, ",", 4)) '生年月日
        Scust_data(4) = Format(Sbirthday, "yyyy/MM/dd")
        Scust_data(5) = Trim(SeekStrRight(Sdata2, ",", 5)) '記号、番号
        Scust_data(6) = Trim(SeekStrRight(Sdata2, ",", 6)) & "・" & ChrCndA(Trim(SeekStrRight(Sdata2, ",", 7))) '被保険者証.被保険者.氏名
        ' Val turns the text into a number before matching, so "90" gives "10" and "80" gives
        ' "20". An empty or non-numeric field gives 0 and therefore "100", and any other number,
        ' such as 70, gives "30".
        Select Case Val(Trim(SeekStrRight(Sdata2, ",", 9))) '負担割合
            Case 0
                Scust_data(7) = "100"
            Case 80
                Scust_data(7) = "20"
            Case 90
                Scust_data(7) = "10"
            Case Else
                Scust_data(7) = "30"
        End Select

        Scust_data(8) = Trim(SeekStrRight(Sdata2, ",", 2)) '公費確認
        Scust_data(9) = Trim(SeekStrRight(Sdata2, ",", 10)) '公費負担者番号
        Scust_data(10) = Trim(SeekStrRight(Sdata2, ",", 11)) '公費受給者番号
        Scust_data(11) = Trim(SeekStrRight(Sdata2, ",", 12)) '公費負担者番号
        Scust_data(12) = Trim(SeekStrRight(Sdata2, ",", 13)) '公費受給者番号
        Scust_data(13) = Trim(SeekStrRight(Sdata2, ",", 15)) '公費負担者番号
        Scust_data(14) = Trim(SeekStrRight(Sdata2, ",", 16)) '公費受給者番号
        ' The two fields are joined with no separator between them.
        Scust_data(15) = Trim(SeekStrRight(Sdata, ",", 10)) & Trim(SeekStrRight(Sdata, ",", 11)) '郵便＋住所

        Exit Sub

ErrorHandler:
        ' On error 13, for example when the birth date text can't be formatted, a note is added to
        ' Serr_mozi and parsing resumes at the next line, leaving that slot empty. Any other error
        ' ends the sub with the remaining slots still empty.
        If Err.Number = 13 Then '読み込みエラー
            Serr_mozi = Serr_mozi & Scust_data(1) & "　様の生年月日が認識されませんでした。" & vbCrLf
            Resume Next
        End If

    End Sub

    ''' <summary>
    ''' Iarray is zero-based and Irec_suu is the last row index, so showing row 0 of ten rows
    ''' (Irec_suu = 9) reads "1 / 10". copyPB's maximum must be at least Iarray + 1 before this is
    ''' called.
    ''' </summary>
    Private Sub DATA_Show(ByVal Iarray As Integer)

        DATA_YOMI(SrowData(Iarray), Iseparate)
        dataT.Text = DATA_HYOUZI()
        noL.Text = Format((Iarray + 1), "") & " / " & Format((Irec_suu + 1), "")
        copyPB.Value = Iarray + 1

    End Sub

    ''' <summary>
    ''' Row 0 of each table holds the database column name and row 1 its display label, with the
    ''' column index giving the field position: 15 entries for Scust and 7 for Shosp.
    ''' </summary>
    Private Sub DB_FIELD()

        Scust(0, 0) = "IC_custTelID"
        Scust(1, 0) = "患者ＩＤ"
        Scust(0, 1) = "IC_customer"
        Scust(1, 1) = "氏名"
        Scust(0, 2) = "IC_furigana"
        Scust(1, 2) = "ふりがな"
        Scust(0, 3) = "IC_distinction"
        Scust(1, 3) = "性別"
        Scust(0, 4) = "IC_birthdate"
        Scust(1, 4) = "生年月日"
        Scust(0, 5) = "IN_insurance"
        Scust(1, 5) = "保険者番号"
        Scust(0, 6) = "IN_kigou"
        Scust(1, 6) = "記号又は記号番号"
        Scust(0, 7) = "IN_bangou"
        Scust(1, 7) = "番号"
        Scust(0, 8) = "IN_rate"
        Scust(1, 8) = "負担割合"
        Scust(0, 9) = "IC_kind"
        Scust(1, 9) = "種別"
        Scust(0, 10) = "IN_public"
        Scust(1, 10) = "公費負担者番号1"
        Scust(0, 11) = "IN_accept"
        Scust(1, 11) = "受給者番号"
        Scust(0, 12) = "IN_public_2"
        Scust(1, 12) = "公費負担者番号2"
        Scust(0, 13) = "IN_accept_2"
        Scust(1, 13) = "受給者番号2"
        Scust(0, 14) = "IC_address"
        Scust(1, 14) = "住所"
        Shosp(0, 0) = "HO_telID"
        Shosp(1, 0) = "医療機関ＩＤ"
        Shosp(0, 1) = "HO_medical"
        Shosp(1, 1) = "医療機関名"
        Shosp(0, 2) = "HO_furigana"
        Shosp(1, 2) = "ふりがな"
        Shosp(0, 3) = "HO_address"
        Shosp(1, 3) = "住所"
        Shosp(0, 4) = "HO_ken"
        Shosp(1, 4) = "都道府県コード"
        Shosp(0, 5) = "HO_tensuu"
        Shosp(1, 5) = "点数表コード"
        Shosp(0, 6) = "HO_code"
        Shosp(1, 6) = "医療機関コード"

    End Sub

    ''' <summary>
    ''' Removes every dynamically created label and textbox and resets the fixed template controls
    ''' (the ones ending in 0) to visible and empty. When Bflug is True, it also drops the loaded
    ''' rows, the file and separator selections, and the database paths.
    ''' </summary>
    Private Sub AllClear(ByVal Bflug As Boolean)

        Dim Ihikisuu As Integer
        Dim j As Integer

        If Not titleL Is Nothing Then
            Ihikisuu = UBound(titleL)
            For j = Ihikisuu To 0 Step -1
                Me.Controls.Remove(titleL(j))
            Next
            ' Setting each array to Nothing makes the next call skip this block, and makes the
            ' write and read handlers see no controls.
            titleL = Nothing
        End If

        If Not divideT Is Nothing Then
            Ihikisuu = UBound(divideT)
            For j = Ihikisuu To 0 Step -1
                ' divideT and divideL share indices, so the bound of divideT is used for both; the
                ' five byte arrays below likewise all use the bound of byte0L.
                dividePA.Controls.Remove(divideT(j))
                dividePA.Controls.Remove(divideL(j))
            Next
            divideT = Nothing
            divideL = Nothing
        End If

        If Not byte0L Is Nothing Then
            Ihikisuu = UBound(byte0L)
            For j = Ihikisuu To 0 Step -1
                bytePA.Controls.Remove(byte0L(j))
                bytePA.Controls.Remove(byte1L(j))
                bytePA.Controls.Remove(byte2L(j))
                bytePA.Controls.Remove(byte1T(j))
                bytePA.Controls.Remove(byte2T(j))
            Next
            byte0L = Nothing
            byte1L = Nothing
            byte2L = Nothing
            byte1T = Nothing
            byte2T = Nothing
        End If

        rec_suuL.Text = ""
        titleL0.Visible = True
        divideT0.Visible = True
        divideL0.Visible = True
        titleL0.Text = ""
        divideT0.Text = ""
        divideL0.Text = ""
        titleL0.Visible = True
        byte0L0.Visible = True
        byte1L0.Visible = True
        byte1T0.Visible = True
        byte2L0.Visible = True
        byte2T0.Visible = True
        titleL0.Text = ""
        byte0L0.Text = ""
        byte1T0.Text = ""
        byte1L0.Text = ""
        byte2T0.Text = ""
        byte2L0.Text = ""

        distiniT.Text = ""
        kindT.Text = ""
        insuT.Text = ""

        dataT.Text = ""
        noL.Text = ""
        copyPB.Value = 0

        If Bflug = True Then
            Erase SrowData

            IfileNo = 0
            Ikind = 0
            Iseparate = 0
            Ball = False

            tyou_dbL.Text = "" '調剤データ受渡し
            imp_dbL.Text = ""
            impDataT.Text = ""
            StyouDB = ""
            SimportDB = ""

            kindOP1.Checked = False
            kindOP2.Checked = False
            divideOP0.Checked = False
            divideOP1.Checked = False
            divideOP2.Checked = False
        End If
    End Sub

    Private Sub analysisB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Writes one "byte1T,byte2T" line per existing control pair, trimmed, so values of "1" and
    ''' "10" give the line "1,10". For Ikind 2, three more lines from distiniT, kindT and insuT are
    ''' added. The file is overwritten, and any other Ikind writes nothing.
    ''' </summary>
    Private Sub byteWriteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles byteWriteB.Click
        Dim i As Integer
        Dim Sstring As String

        Sstring = ""
        If byte1T IsNot Nothing Then
            For i = 0 To UBound(byte1T)
                If byte1T(i) IsNot Nothing Then
                    Sstring = Sstring & Trim(byte1T(i).Text) & "," & Trim(byte2T(i).Text) & vbCrLf
                End If
            Next
            ' These three lines must come after the pairs, because byteReadB reads them from the
            ' index where its pair loop stops.
            If Ikind = 2 Then
                Sstring = Sstring & Trim(distiniT.Text) & vbCrLf
                Sstring = Sstring & Trim(kindT.Text) & vbCrLf
                Sstring = Sstring & Trim(insuT.Text) & vbCrLf
            End If
        End If

        If Ikind = 2 Then
            My.Computer.FileSystem.WriteAllText(mainB.SinfoDir & "\TaData\State\ImpCustByt.dat", _
                                                        Sstring, False, System.Text.Encoding.GetEncoding("shift_jis"))
        ElseIf Ikind = 3 Then
            My.Computer.FileSystem.WriteAllText(mainB.SinfoDir & "\TaData\State\ImpHospByt.dat", _
                                                        Sstring, False, System.Text.Encoding.GetEncoding("shift_jis"))
        End If

        byteWriteB.Enabled = False

    End Sub

    ''' <summary>
    ''' Reverses byteWriteB: each line is split at its comma into byte1T and byte2T, stopping at the
    ''' first missing control. Any exception is shown in a message box and skips the disabling of
    ''' the button.
    ''' </summary>
    Private Sub byteReadB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles byteReadB.Click
        Dim i As Integer
        Dim SR() As String
        Dim Sline As String

        i = 0
        Try

            If Ikind = 2 Then
                If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpCustByt.dat") And _
                                                byte1T IsNot Nothing Then
                    SR = System.IO.File.ReadAllLines(mainB.SinfoDir & "\TaData\State\ImpCustByt.dat", _
                                                    System.Text.Encoding.GetEncoding("shift_jis"))
                    For i = 0 To UBound(SR)
                        If byte1T(i) Is Nothing Then
                            Exit For
                        End If
                        byte1T(i).Text = LeftStrS(SR(i), ",")
                        byte2T(i).Text = RightStrS(SR(i), ",")
                    Next
                    ' i is the index left by the loop, so the three lines from there on fill the
                    ' customer fields in the order byteWriteB wrote them.
                    distiniT.Text = SR(i)
                    kindT.Text = SR(i + 1)
                    insuT.Text = SR(i + 2)
                End If
            ElseIf Ikind = 3 Then
                If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpHospByt.dat") And _
                                                byte1T IsNot Nothing Then
                    SR = System.IO.File.ReadAllLines(mainB.SinfoDir & "\TaData\State\ImpHospByt.dat", _
                                                    System.Text.Encoding.GetEncoding("shift_jis"))
                    ' For Each walks the lines, but the controls are addressed by the separate
                    ' counter i, which is kept in step by hand.
                    For Each Sline In SR
                        If byte1T(i) Is Nothing Then
                            Exit For
                        End If
                        byte1T(i).Text = LeftStrS(SR(i), ",")
                        byte2T(i).Text = RightStrS(SR(i), ",")
                        i = i + 1
                    Next
                End If
            End If
            byteReadB.Enabled = False


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same layout as byteWriteB, but with one trimmed line per divider textbox, followed by the
    ''' three customer lines for Ikind 2.
    ''' </summary>
    Private Sub divideWriteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles divideWriteB.Click
        Dim i As Integer
        Dim Sstring As String

        Sstring = ""
        If divideT IsNot Nothing Then
            For i = 0 To UBound(divideT)
                If divideT(i) IsNot Nothing Then
                    Sstring = Sstring & Trim(divideT(i).Text) & vbCrLf
                End If
            Next
            If Ikind = 2 Then
                Sstring = Sstring & Trim(distiniT.Text) & vbCrLf
                Sstring = Sstring & Trim(kindT.Text) & vbCrLf
                Sstring = Sstring & Trim(insuT.Text) & vbCrLf
            End If
        End If

        If Ikind = 2 Then
            My.Computer.FileSystem.WriteAllText(mainB.SinfoDir & "\TaData\State\ImpCustDiv.dat", _
                                                        Sstring, False, System.Text.Encoding.GetEncoding("shift_jis"))
        ElseIf Ikind = 3 Then
            My.Computer.FileSystem.WriteAllText(mainB.SinfoDir & "\TaData\State\ImpHospDiv.dat", _
                                                        Sstring, False, System.Text.Encoding.GetEncoding("shift_jis"))
        End If

        divideWriteB.Enabled = False

    End Sub

    ''' <summary>
    ''' Restores the divider textboxes line by line from the file written by divideWriteB, stopping
    ''' at the first missing control.
    ''' </summary>
    Private Sub divideReadB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles divideReadB.Click
        Dim i As Integer
        Dim SR() As String
        Dim Sline As String

        i = 0
        Try

            If Ikind = 2 Then
                If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpCustDiv.dat") And _
                                                divideT IsNot Nothing Then
                    SR = System.IO.File.ReadAllLines(mainB.SinfoDir & "\TaData\State\ImpCustDiv.dat", _
                                                    System.Text.Encoding.GetEncoding("shift_jis"))
                    For i = 0 To UBound(SR)
                        If divideT(i) Is Nothing Then
                            Exit For
                        End If
                        divideT(i).Text = SR(i)
                    Next
                    distiniT.Text = SR(i)
                    kindT.Text = SR(i + 1)
                    insuT.Text = SR(i + 2)
                End If
            ElseIf Ikind = 3 Then
                If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\State\ImpHospDiv.dat") And _
                                                divideT IsNot Nothing Then
                    SR = System.IO.File.ReadAllLines(mainB.SinfoDir & "\TaData\State\ImpHospDiv.dat", _
                                                    System.Text.Encoding.GetEncoding("shift_jis"))
                    For Each Sline In SR
                        If divideT(i) Is Nothing Then
                            Exit For
                        End If
                        divideT(i).Text = Sline
                        i = i + 1
                    Next
                End If
            End If
            divideReadB.Enabled = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Parses one receipt block into ReseB and returns True only if every line was handled without
    ''' a runtime error. Ico counts SH lines, and CZ, IY, TO and CO lines receive Ico - 1 to link
    ''' them to the latest SH line. For example, the sequence SH, IY, IY, SH, CZ links IY rows 0 and
    ''' 1 to SH 0 and CZ row 0 to SH 1. KO lines are numbered from 1, and lines with other prefixes
    ''' are ignored.
    ''' </summary>
    Private Function ImpReadRese(ByRef dr_irrCON As System.Data.OleDb.OleDbConnection, ByVal Sdata As String) As Boolean
        On Error Resume Next
        ' Erasing the arrays makes the ReDim Preserve calls below start again at row 0 for each
        ' block, instead of growing after the previous block's rows.
        Erase ReseB.SKI
        Erase ReseB.SSH
        Erase ReseB.SCZ
        Erase ReseB.SDR
        Erase ReseB.SCO
        On Error GoTo 0

        Dim i As Integer
        Dim j As Integer
        Dim Iki As Integer = 0
        Dim Iy As Integer = 0
        Dim Icz As Integer = 0
        Dim Ico As Integer = 0
        Dim Ikou As Integer = 0
        Dim Ico_r As Integer = 0
        Dim Icz_r As Integer = 0
        Dim Siy As Integer = 0
        Dim Sline As String
        Dim SRL As String
        Dim Bflag As Boolean = False

        'レセプトデータ
        For i = 0 To 5
            ReseB.Iacceptance_r(i) = 0
            ReseB.Ipoint_r(i) = 0
        Next

        For i = 0 To 4
            ReseB.Bcu_kouhi(i) = False
        Next

        ReseB.Bmayaku_r = False

        ' From here on, a failing line ends parsing, and the function returns False.
        On Error GoTo ErrorHandler

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        ReseB.Stokki_r = ""
        ReseB.Stekiyou_r = ""

        ' The buffers are cleared before parsing here, and ImpAllRece clears them again after each
        ' successful import.
        DBin_outB.ClearCustInOut(3)
        DBin_outB.ClearHospInOut()

        '一行ずつ読み込んで解析する
        Sline = Sdata
        ' Each pass takes the text before the first CRLF as the current line and keeps the rest.
        ' The loop ends when the remainder is empty, which relies on every line ending in vbCrLf
        ' as ImpAllRece builds them.
        Do Until Sline = ""

            SRL = LeftStrS(Sline, vbCrLf)

            Sline = RightStr(Sline, vbCrLf)

            Select Case Strings.Left(SRL, 2)
                Case "RE"
                    ReseB.Read_RE(SRL)
                Case "HO"
                    ReseB.Read_HO(SRL)
                Case "KO"
                    Ikou = Ikou + 1
                    ReseB.Read_KO(SRL, Ikou)
                Case "SH"
                    ' ReDim Preserve can only grow the last dimension, so rows are the second
                    ' index and the first dimension stays fixed.
                    ReDim Preserve ReseB.SSH(9, Ico)
                    ReseB.Read_SH(SRL, Ico)
                    Ico = Ico + 1
                Case "CZ"
                    ' SCO is grown in step with SCZ by Icz_r, while CO lines themselves add no
                    ' row.
                    ReDim Preserve ReseB.SCO(3, Icz_r)
                    ReDim Preserve ReseB.SCZ(20, Icz_r)
                    ReseB.Read_CZ(SRL, Icz_r, Ico - 1)
                    Icz_r = Icz_r + 1
                Case "IY"
                    ReDim Preserve ReseB.SDR(9, Siy)
                    ReseB.Read_IY(dr_irrCON, SRL, Siy, Ico - 1)
                    Siy = Siy + 1 'SDR
                Case "TO"
                    ReDim Preserve ReseB.SDR(9, Siy)
                    ReseB.Read_TO(SRL, Siy, Ico - 1)
                    Siy = Siy + 1 'SDR
                Case "CO"
                    ReseB.Read_CO(SRL, Ico - 1)
                Case "TK"
                    ReseB.Read_TK(SRL)
                Case "KI"
                    ReDim Preserve ReseB.SKI(8, Iki)
                    ReseB.Read_KI(SRL, Iki)
                    Iki = Iki + 1

            End Select

        Loop

        Bflag = True

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Return Bflag

ErrorHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Return False

    End Function

    ''' <summary>
    ''' Reads the whole receipt file before importing anything, skipping "HR" lines and lines
    ''' starting with "8". If any RE line's start month is more than six months back, a message is
    ''' shown and nothing at all is imported. Each block is then parsed and imported, and the
    ''' counter and progress bar advance even for blocks that fail to parse.
    ''' </summary>
    Private Sub ImpAllRece(ByRef yr_iarCON As System.Data.OleDb.OleDbConnection, ByRef dr_iarCON As System.Data.OleDb.OleDbConnection)
        Dim i As Integer = 0
        Dim Iarray As Integer = 0
        Dim Iarray_m As Integer = 0
        Dim IFlag As Boolean = False
        Dim SR As String
        Dim Sreseput() As String = {""}

        '外部ファイルからデータを読込、レセプトのひとかたまりごとに
        '配列に収める
        Do Until receiptSR.EndOfStream = True

            SR = receiptSR.ReadLine
            If Strings.Left(SR, 2) = "HR" Or Strings.Left(SR, 1) = "8" Then
                Continue Do
            End If

            If Strings.Left(SR, 2) = "RE" Then

                'ここで開始年月をとる
                Dim Sym As Date = ConvNengetuMG(False, SeekStrRight(SR, ",", 3), 1)

                ' DateDiff with DateInterval.Month counts calendar-month boundaries, so a start
                ' month seven calendar months back gives 7 and stops the import.
                If DateAndTime.DateDiff(DateInterval.Month, Sym, Now) > 6 Then
                    MsgBox("過去6ヶ月までのレセプトファイルのみ、読み込めます。")
                    Exit Sub
                End If

                ' Sreseput starts with one empty element, and ReDim Preserve to Iarray gives it
                ' Iarray + 1 elements, keeping the earlier blocks.
                ReDim Preserve Sreseput(Iarray)

                Iarray_m = Iarray

                Sreseput(Iarray_m) = SR + vbCrLf
                IFlag = False

                Iarray = Iarray + 1
            End If

            ' On an RE line, IFlag is set False and the Else branch sets it True again, so the RE
            ' line isn't added twice. Lines before the first RE are collected into element 0 but
            ' are then overwritten by the first RE line. For example, the lines X, Y, RE, SH leave
            ' element 0 holding only RE and SH.
            If IFlag = True And Strings.Left(SR, 2) <> "RE" Then
                Sreseput(Iarray_m) = Sreseput(Iarray_m) + SR + vbCrLf
            Else
                IFlag = True
            End If

        Loop

        ' Iarray_m is the index of the last block, so the maximum is the block count. With no RE
        ' lines, the maximum is 1 and the loop below doesn't run.
        If Iarray_m + 1 >= 1 Then
            copyPB.Maximum = Iarray_m + 1
        End If
        For i = 0 To Iarray - 1

            If ImpReadRese(dr_iarCON, Sreseput(i)) = True Then
                'レセプトの読み込み成功の処理をする
                ImpCust(yr_iarCON, i)
                ImpHosp(yr_iarCON, i)
                ImpCoAdd(yr_iarCON)
                DBin_outB.ClearCustInOut(3)
                DBin_outB.ClearHospInOut()
            End If

            noL.Text = Format((i + 1), "") & " / " & Format((Iarray_m + 1), "")
            If Iarray_m + 1 >= i + 1 Then
                copyPB.Value = i + 1
            End If

        Next

        Exit Sub

    End Sub

    ''' <summary>
    ''' Looks up hospitals whose HO_medical equals the parsed medical name and counts the matches.
    ''' With exactly one match, that row is read through AcquDHDsDataInOut. With none, a row is
    ''' added and then read. With two or more, nothing is done.
    ''' </summary>
    Private Sub ImpHosp(ByRef yr_ihCON As System.Data.OleDb.OleDbConnection, ByVal Ino As Integer)
        Dim DRs As System.Data.OleDb.OleDbDataReader
        Dim Itel As Integer
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim SyomiS As String = ""

        On Error GoTo ErrorHandler

        If Bexcel = True Then
            ' The reading is taken from Excel's phonetic conversion only when Bexcel is set, and
            ' is narrowed with vbNarrow; otherwise it stays empty.
            SyomiS = StrConv(objExcel.GetPhonetic(ReseB.Smedical_r), vbNarrow)
        Else
            SyomiS = ""
        End If

        Dim dcomHOs0 As New System.Data.OleDb.OleDbCommand
        Dim drcomHOr0 As System.Data.OleDb.OleDbDataReader = Nothing
        Dim drHO0 As System.Data.OleDb.OleDbDataReader = Nothing

        dcomHOs0.Connection = yr_ihCON
        dcomHOs0.CommandText = "SELECT * FROM hospitals WHERE HO_medical=?"
        ' OleDb binds "?" parameters by position, so only the order of added parameters matters,
        ' not their names. A Nothing medical name is sent as "".
        dcomHOs0.Parameters.AddWithValue("@HO_medical", If(ReseB.Smedical_r, ""))
        drcomHOr0 = dcomHOs0.ExecuteReader
        If drcomHOr0.HasRows = True Then
            Do Until drcomHOr0.Read = False
                i = i + 1
            Loop
        End If
        ' The counting reader is closed before the same command is executed again.
        If drcomHOr0.IsClosed = False Then drcomHOr0.Close()

        If i = 1 Then

            drcomHOr0 = dcomHOs0.ExecuteReader

            Itel = DBin_outB.AcquDHDsDataInOut(yr_ihCON, drHO0, 0, False, "", ReseB.Smedical_r, "", 2, 0, 0)

            If drcomHOr0.IsClosed = False Then
                drcomHOr0.Close()
            End If

        ElseIf i = 0 Then

            ' The new ID appends the block index Ino to a timestamp with one-second resolution.
            Dim Scust_telid As String = Format(Now(), "yMMddHHmmss") & Format(Ino, "")

            If DBin_outB.AddHospInOut(yr_ihCON, Scust_telid, ReseB.Smedical_r, _
                             SyomiS, ReseB.Saddress_r, ReseB.SkenCode_r, _
                             ReseB.SmediTensuu_r, ReseB.SmediCode_r) = False Then

                Exit Sub

            End If

            Itel = DBin_outB.AcquDHDsDataInOut(yr_ihCON, drHO0, 0, False, "", ReseB.Smedical_r, "", 2, 0, 0)

        End If
        If Not dcomHOs0 Is Nothing Then
            dcomHOs0.Dispose()
        End If

        Exit Sub

' Error 13 is reported as an unrecognised date, and any other error by its message text. Either
' way the sub ends without reading the hospital back.
ErrorHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default

        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
        Else
            MsgBox(ErrorToString(Err.Number))
        End If

    End Sub

End Class
