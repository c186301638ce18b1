' Helpers for insurance claim work, grouped in one module: name lookups by code over a
' caller-supplied OLE DB connection, an address lookup by postal code from a database file,
' conversion of customer attribute digits to labels and back, splitting of composite codes at
' letter markers, add-on point calculation, insurer-number classification, and two check-digit
' schemes. ConvCustDataInsu reads its labels from the shared SrekiHyousiData table, so
' RekiHyousiRead must run before it. The add-on point calculation reads numbered fields of a
' master record through AcquTyouMastRese and may prompt the user for counts or days. Most
' functions return an empty string or 0 when the input does not fit.
Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Module InsuB

    ''' <summary>
    ''' 項目コードから保険項目データを獲得する
    ''' </summary>
    ''' <param name="Sdata">項目コード</param>
    ''' <param name="Imode">0:請求団体の名称、1:医院等の名称、2:点検団体の名称</param>
    ''' <param name="Bflug">True:表示する、False:表示しない</param>
    ''' <returns></returns>
    Public Function ConvDHDInsu(ByRef yr_cdhdiCON As OleDbConnection,
                                ByVal Sdata As String, Optional ByVal Imode As Integer = 0, Optional ByVal Bflug As Boolean = False) As String

        ' The command is disposed in Finally, but the connection is not: it belongs to the caller
        ' and must already be open, because this function never calls Open.
        Dim cmd As New OleDbCommand
        Dim ADOcn As OleDbConnection = yr_cdhdiCON

        Dim Saite As String
        Dim Ihagaki As Integer
        Dim Srec As String
        Dim Sbuf As String

        Saite = ""
        Try

            cmd.Connection = ADOcn
            ' Val turns the code into a number, so leading zeros drop and non-numeric text becomes
            ' 0. The same numeric form is used for the query and for the not-found message.
            Ihagaki = Val(Sdata)

            ' Imode picks the table through DHDSQL's third argument and the column to read: 0
            ' reads DO_name with 2, 1 reads HO_medical with 1, 2 reads DE_name with 3. Any other
            ' value runs no query and returns "".
            Select Case Imode
                Case 0
                    '団体コードテーブル,団体コード,団体名検索(4桁の類似検索)
                    Srec = Format(Ihagaki, "")
                    cmd.CommandText = SqlB.DHDSQL("DO_name", Srec, 2)
                    Using adoRS1 As OleDbDataReader = cmd.ExecuteReader()
                    ' If several rows match, each one overwrites Saite, so the name from the last
                    ' row read is returned.
                    Do While adoRS1.Read()
                        Sbuf = adoRS1.Item("DO_name")
                        Saite = Sbuf
                    Loop
                    End Using
                    ' The "not found" message appears only when Bflug is True. Otherwise an empty
                    ' result is returned silently, and the caller must check for "".
                    If Bflug Then
                        If Len(Saite) < 1 Then
                            MsgBox(Format(Ihagaki, "") & "は、見つかりませんでした。データベースに登録されていません。")
                        End If
                    End If
                Case 1
                    '医院等コードテーブル,医院等コード,医療機関名検索(2桁の類似検索)
                    Srec = Format(Ihagaki, "")
                    cmd.CommandText = SqlB.DHDSQL("HO_medical", Srec, 1)
                    Using adoRS1 As OleDbDataReader = cmd.ExecuteReader()
                    Do While adoRS1.Read()
                        Sbuf = adoRS1.Item("HO_medical")
                        Saite = Sbuf
                    Loop
                    End Using
                    If Bflug Then
                        If Len(Saite) < 1 Then
                            MsgBox(Format(Ihagaki, "") & "は、見つかりませんでした。データベースに登録されていません。")
                        End If
                    End If
                Case 2
                    '点検団体コードテーブル,点検団体コード,点検団体名検索(4桁の類似検索)
                    Srec = Format(Ihagaki, "")
                    cmd.CommandText = SqlB.DHDSQL("DE_name", Srec, 3)
                    Using adoRS1 As OleDbDataReader = cmd.ExecuteReader()
                    Do While adoRS1.Read()
                        Sbuf = adoRS1.Item("DE_name")
                        Saite = Sbuf
                    Loop
                    End Using
                    If Bflug Then
                        If Len(Saite) < 1 Then
                            MsgBox(Format(Ihagaki, "") & "は、見つかりませんでした。データベースに登録されていません。")
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Exceptions, including one raised when the connection is closed, are reported only
            ' when Bflug is set. In every case the function returns whatever Saite held at that
            ' point, usually "".
            If Bflug Then
                MessageBox.Show(ex.ToString())
            End If
        Finally
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
        End Try

        Return Saite

    End Function

    ''' <summary>
    ''' 郵便番号を数字で（ハイフンなし）で入力して住所検索する
    ''' </summary>
    ''' <param name="Sdb_file"></param>
    ''' <param name="Sdata">ハイフンを含む郵便番号</param>
    ''' <returns></returns>
    Public Function ConvAddYubinInsu(ByVal Sdb_file As String, ByVal Sdata As String) As String

        ' Unlike ConvDHDInsu, this function owns its connection: it builds the connection from the
        ' file path, opens it, and closes it in Finally.
        Dim ADOcn As New OleDbConnection
        Dim cmd As New OleDbCommand

        Dim SQL As String
        Dim Saite As String
        Dim Yubin As String

        Saite = ""
        Try
            ' If the file is missing, the user gets a message and the result is "". No connection
            ' is attempted.
            If My.Computer.FileSystem.FileExists(Sdb_file) = True Then

                '住所録を開く
                If I_db_connect = 1 Then
                    ' I_db_connect selects the provider: 1 uses Jet 4.0 and 2 uses ACE 12.0. Any
                    ' other value leaves the connection string empty, so Open fails, the empty
                    ' Catch absorbs the error, and "" is returned.
                    ADOcn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Sdb_file & ";Jet OLEDB:Engine Type=5;"
                ElseIf I_db_connect = 2 Then
                    ADOcn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Sdb_file & ";Jet OLEDB:Engine Type=5;"
                End If

                cmd.Connection = ADOcn

                ' The postal code is first passed through ChrCndA and then StrPartCrea with "-".
                ' The result is both the query key and the text shown in the not-found message.
                Yubin = StrPartCrea(ChrCndA(Sdata), "-")
                SQL = "SELECT * FROM adds WHERE yubin=?"

                cmd.CommandText = SQL
                ' OLE DB binds parameters by position to each "?", so the name "yubin" given here
                ' serves only as a label.
                cmd.Parameters.AddWithValue("yubin", Yubin)

                ' DoEvents lets the form process pending messages before the blocking open and
                ' query.
                System.Windows.Forms.Application.DoEvents()
                ADOcn.Open()
                Dim adoRS1 As OleDbDataReader = cmd.ExecuteReader()
                Do While adoRS1.Read()
                    ' The address is built by joining the ken, si and tyou columns with no
                    ' separator. When several rows share the postal code, the last one read wins.
                    Saite = adoRS1.Item("ken") & adoRS1.Item("si") & adoRS1.Item("tyou")
                Loop
                If adoRS1.IsClosed = False Then
                    adoRS1.Close()
                End If

                ' The empty-result message appears only after a successful query. If an exception
                ' occurred, it is swallowed with no message.
                If Len(Saite) < 1 Then
                    MsgBox("郵便番号　" & Yubin & "に該当する住所がありません。")
                End If
            Else
                MsgBox("住所データベース　" & Sdb_file & "　が見当たりません。")
            End If

        Catch ex As Exception
        Finally

            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            If Not ADOcn Is Nothing Then
                ADOcn.Close()
            End If
        End Try

        Return Saite

    End Function

    ''' <summary>
    ''' 電話履歴事項のデータを読む
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RekiHyousiRead()

        Dim I As Integer
        Dim J As Integer

        ' The whole table is cleared first, so any cell not assigned below, including column 0 of
        ' every row, reads as "". That makes code 0 decode to a blank label.
        For I = 0 To SrekiHyousiData.GetUpperBound(0)
            For J = 0 To SrekiHyousiData.GetUpperBound(1)
                SrekiHyousiData(I, J) = ""
            Next J
        Next I

        '２種3
        SrekiHyousiData(0, 1) = "無"
        SrekiHyousiData(0, 2) = "可能性有"
        SrekiHyousiData(0, 3) = "妊娠中"
        SrekiHyousiData(0, 4) = "授乳中"
        '意向
        SrekiHyousiData(1, 1) = "意向有"
        SrekiHyousiData(1, 2) = "意向無"
        '家族形態
        SrekiHyousiData(2, 1) = "１人暮し"
        SrekiHyousiData(2, 2) = "既婚２人"
        SrekiHyousiData(2, 3) = "既婚３人"
        SrekiHyousiData(2, 4) = "既婚３人以上"
        SrekiHyousiData(2, 5) = "未婚２人"
        SrekiHyousiData(2, 6) = "未婚３人"
        SrekiHyousiData(2, 7) = "未婚３人以上"
        '生活パターン
        SrekiHyousiData(3, 1) = "朝型"
        SrekiHyousiData(3, 2) = "昼型"
        SrekiHyousiData(3, 3) = "夜型"
        '職業
        SrekiHyousiData(4, 1) = "無職"
        SrekiHyousiData(4, 2) = "農林水産業"
        SrekiHyousiData(4, 3) = "事務職"
        SrekiHyousiData(4, 4) = "販売職"
        SrekiHyousiData(4, 5) = "管理専門職"
        SrekiHyousiData(4, 6) = "運輸職"
        SrekiHyousiData(4, 7) = "生産労務職"
        SrekiHyousiData(4, 8) = "野外労務職"
        SrekiHyousiData(4, 9) = "学生"
        SrekiHyousiData(4, 10) = "その他"
        '媒体
        SrekiHyousiData(5, 1) = "不要"
        SrekiHyousiData(5, 2) = "手帳使用"
        SrekiHyousiData(5, 3) = "電子手帳使用"
    End Sub

    ''' <summary>
    ''' 電話帳吹き出しデータの変換処理
    ''' </summary>
    ''' <param name="Sdata">変換する元になるデータ</param>
    ''' <param name="Ibasyo">吹き出しの位置（１桁目から)</param>
    ''' <param name="Iketa">長さ</param>
    ''' <param name="Iflug">0:２種3または職業,1:意向　2:家族形態,3:生活リズム,4:媒体</param>
    ''' <param name="Sfuzui">二種3や職業等にはフリガナが付いている。その先頭の文字数である“０”を渡して貰う。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConvCustDataInsu(ByVal Sdata As String, ByVal Ibasyo As Integer, _
                                  ByVal Iketa As Integer, ByVal Iflug As Integer, ByVal Sfuzui As String) As String
        ' With On Error Resume Next, a failing statement is skipped, so an out-of-range index or a
        ' bad conversion leaves the result at "" instead of raising.
        On Error Resume Next
        Dim I As Integer

        Dim Sdatabangou As String

        ConvCustDataInsu = ""
        ' The direction depends on Sdata. Numeric Sdata is decoded: the digits at Ibasyo (length
        ' Iketa) become a label. Non-numeric Sdata is treated as a label and encoded back into the
        ' digit string Sfuzui.
        If IsNumeric(Sdata) = True Then

            Sdatabangou = Mid(Sdata, Ibasyo, Iketa)
            ' Iflug 1 to 3 use fixed label sets written inline. Only Iflug 0 consults
            ' SrekiHyousiData, where Ibasyo picks the row.
            If Iflug = 1 Then
                ' The string digits are compared with numbers here, so VB converts them to
                ' numbers; "00" and "0" both match 0.
                If Sdatabangou = 0 Then
                    ConvCustDataInsu = ""
                ElseIf Sdatabangou = 1 Then
                    ConvCustDataInsu = "あり"
                ElseIf Sdatabangou = 2 Then
                    ConvCustDataInsu = "なし"
                End If
                Exit Function
            ElseIf Iflug = 2 Then
                If Sdatabangou = 0 Then
                    ConvCustDataInsu = ""
                ElseIf Sdatabangou = 1 Then
                    ConvCustDataInsu = "良"
                ElseIf Sdatabangou = 2 Then
                    ConvCustDataInsu = "普通"
                ElseIf Sdatabangou = 3 Then
                    ConvCustDataInsu = "悪"
                End If
                Exit Function
            ElseIf Iflug = 3 Then
                If Sdatabangou = 0 Then
                    ConvCustDataInsu = ""
                ElseIf Sdatabangou = 1 Then
                    ConvCustDataInsu = "多"
                ElseIf Sdatabangou = 2 Then
                    ConvCustDataInsu = "普通"
                ElseIf Sdatabangou = 3 Then
                    ConvCustDataInsu = "少"
                ElseIf Sdatabangou = 4 Then
                    ConvCustDataInsu = "やらない"
                End If
                Exit Function

            ElseIf Iflug = 0 Then
                ' Each position maps to one row of SrekiHyousiData: 10 to row 0, 11 to 1, 12 to 2,
                ' 13 to 3, 14 to 4, and 16 to row 5. Any other position returns "".
                If Ibasyo = 10 Then
                    ConvCustDataInsu = SrekiHyousiData(0, Val(Sdatabangou))
                ElseIf Ibasyo = 11 Then
                    ConvCustDataInsu = SrekiHyousiData(1, Val(Sdatabangou))
                ElseIf Ibasyo = 12 Then
                    ConvCustDataInsu = SrekiHyousiData(2, Val(Sdatabangou))
                ElseIf Ibasyo = 13 Then
                    ConvCustDataInsu = SrekiHyousiData(3, Val(Sdatabangou))
                ElseIf Ibasyo = 14 Then
                    ConvCustDataInsu = SrekiHyousiData(4, Val(Sdatabangou))
                ElseIf Ibasyo = 16 Then
                    ConvCustDataInsu = SrekiHyousiData(5, Val(Sdatabangou))
                End If
                Exit Function
            End If

        Else
            ' In the encoding direction, an empty Sfuzui produces "", because there is no digit
            ' string to splice into.
            If Len(Sfuzui) > 0 Then

                Sdata = Trim(Sdata)
                ' A label that matches nothing is encoded as "0".
                Sdatabangou = "0"
                If Iflug = 1 Then
                    If Sdata = "あり" Then
                        Sdatabangou = "1"
                    ElseIf Sdata = "なし" Then
                        Sdatabangou = "2"
                    End If
                ElseIf Iflug = 2 Then
                    If Sdata = "良" Then
                        Sdatabangou = "1"
                    ElseIf Sdata = "普通" Then
                        Sdatabangou = "2"
                    ElseIf Sdata = "悪" Then
                        Sdatabangou = "3"
                    End If
                ElseIf Iflug = 3 Then
                    If Sdata = "多" Then
                        Sdatabangou = "1"
                    ElseIf Sdata = "普通" Then
                        Sdatabangou = "2"
                    ElseIf Sdata = "少" Then
                        Sdatabangou = "3"
                    ElseIf Sdata = "やらない" Then
                        Sdatabangou = "4"
                    End If
                Else
                    If Iflug = 0 Then
                        If Ibasyo = 10 Then
                            For I = 0 To SrekiHyousiData.GetUpperBound(1)
                                If SrekiHyousiData(0, I) = Sdata Then
                                    Sdatabangou = Format(I, "")
                                    Exit For
                                End If
                            Next I
                        ElseIf Ibasyo = 11 Then
                            For I = 0 To SrekiHyousiData.GetUpperBound(1)
                                If SrekiHyousiData(1, I) = Sdata Then
                                    Sdatabangou = Format(I, "")
                                    Exit For
                                End If
                            Next I
                        ElseIf Ibasyo = 12 Then
                            For I = 0 To SrekiHyousiData.GetUpperBound(1)
                                If SrekiHyousiData(2, I) = Sdata Then
                                    Sdatabangou = Format(I, "")
                                    Exit For
                                End If
                            Next I
                        ElseIf Ibasyo = 13 Then
                            For I = 0 To SrekiHyousiData.GetUpperBound(1)
                                If SrekiHyousiData(3, I) = Sdata Then
                                    Sdatabangou = Format(I, "")
                                    Exit For
                                End If
                            Next I
                        ElseIf Ibasyo = 14 Then
                            For I = 0 To SrekiHyousiData.GetUpperBound(1)
                                If SrekiHyousiData(4, I) = Sdata Then
                                    ' Only the occupation row (position 14) is zero-padded to
                                    ' Iketa digits. With Iketa 2, "学生" at index 9 becomes "09";
                                    ' the other rows write the bare index.
                                    Sdatabangou = Right("00" & Format(I, ""), Iketa)
                                    Exit For
                                End If
                            Next I
                        ElseIf Ibasyo = 16 Then
                            For I = 0 To SrekiHyousiData.GetUpperBound(1)
                                If SrekiHyousiData(5, I) = Sdata Then
                                    Sdatabangou = Format(I, "")
                                    Exit For
                                End If
                            Next I
                        End If
                    End If
                End If
                ' The code replaces Iketa characters of Sfuzui starting at Ibasyo. For example,
                ' Ibasyo 14, Iketa 2 keeps characters 1 to 13, inserts "09", then keeps everything
                ' from character 16 onward.
                ConvCustDataInsu = Left(Sfuzui, Ibasyo - 1) & Sdatabangou & Mid(Sfuzui, Ibasyo + Iketa)
            End If
        End If

    End Function

    ''' <summary>
    ''' 医療機関区分
    ''' </summary>
    ''' <param name="Futan_code"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquHospKubunInsu(ByVal Futan_code As Integer) As String

        Dim Saite As String

        ' Codes 1 and 2 give the two hospital-size classes, and 3 and 4 give the two clinic
        ' classes. Any other code returns "".
        Select Case Futan_code
            Case 1
                Saite = "病200以上"
            Case 2
                Saite = "病200未満"
            Case 3
                Saite = "診定率"
            Case 4
                Saite = "診定額"
            Case Else
                Saite = ""
        End Select

        Return Saite

    End Function

    ''' <summary>
    ''' 保険の種類にかかわらず、部分コードから各データを取り出す。
    ''' </summary>
    ''' <param name="Sdata">0:ポイント,1:負担額,2:自己負担額,3:全額負担額,4:枝番,5:診療行為日数 をB/T/Dコードを省いた形</param>
    ''' <param name="Iflug"></param>
    ''' <returns>sモード戻値</returns>
    ''' <remarks>診療行為コードやB,T,Dコードを取り除いた後に渡す</remarks>
    Public Function AcquBunkatuInsu(ByVal Sdata As String, ByVal Iflug As Integer) As Integer

        Dim Saite As Integer
        Dim Ssaite As String

        Saite = 0
        Ssaite = ""
        ' Only a leading B, T or D is recognised. For any other first character, Ssaite stays
        ' empty and the fields are read from an empty string.
        If Left(Sdata, 1) = "B" Then
            Ssaite = RightStr(Sdata, "B")
        ElseIf Left(Sdata, 1) = "T" Then
            Ssaite = RightStr(Sdata, "T")
        ElseIf Left(Sdata, 1) = "D" Then
            Ssaite = RightStr(Sdata, "D")
        End If

        ' Modes 1 to 4 take fields counted from the left at "/" with SeekStrLeft. Mode 5 takes
        ' SeekStrRight with 4. Mode 0 and any other value return 0.
        Select Case Iflug
            Case 1, 2, 3, 4
                Saite = Val(SeekStrLeft(Ssaite, "/", Iflug))
            Case 5
                Saite = Val(SeekStrRight(Ssaite, "/", 4))
        End Select
        Return Saite

    End Function

    ''' <summary>
    ''' 加算ポイントを求める処理
    ''' </summary>
    ''' <param name="Scode">保険部分を除く　　加算コードは　＊＊＊＊＊＊＊x＊＊　とする。</param>
    ''' <param name="Idata">0:ポイント,1:負担額,2:自己負担額,3:全額負担額,4:枝番,5:診療行為日数 をB/T/Dコードを省いた形</param>
    ''' <returns></returns>
    ''' <remarks>負担額は診定率、診定額、診定居、その定となる。</remarks>
    Public Function AcquKasanPointInsu(ByVal Scode As String, ByVal Idata As Integer) As Integer

        Dim ISuu As Integer
        Dim Isyoto As Integer
        Dim Saite As Integer

        ' This applies the same RightStrS/LeftStrS pair with "x" and "y" that AcquKasanSplitInsu
        ' uses for mode 2, but in the opposite order. The trimmed code then keys every
        ' AcquTyouMastRese lookup below.
        Scode = RightStrS(Scode, "x")
        Scode = LeftStrS(Scode, "y")

        '加算ポイントを求める作業
        If AcquTyouMastRese(Scode, 10) = "3" Then
            If Scode = "440000710" Then
                '　　　　　長期投薬情報提供料2
                Do
                    ' The count is re-asked until it is between 1 and 10, or until the user
                    ' confirms an out-of-range value. A confirmed 0 therefore gives 0 points.
                    ISuu = Val(ChrCndA(InputBox("「長期投薬情報提供料２」の算定を満たす服薬指導の回数を入力して下さい。", "長期投薬情報提供料２", 1)))
                    If ISuu >= 1 And ISuu <= 10 Then
                        Exit Do
                    Else
                        If MsgBox("算定回数は " & ISuu & "回でよろしいですか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Exit Do
                        End If
                    End If
                Loop
                Saite = Val(AcquTyouMastRese(Scode, 12)) * ISuu
            ElseIf Val(AcquTyouMastRese(Scode, 11)) = 1 Then
                ' Field 16 is the step width, with 1 used when it is not positive. Field 15 caps
                ' Idata unless it is 999 or more.
                If CShort(AcquTyouMastRese(Scode, 16)) > 0 Then
                    Isyoto = CShort(AcquTyouMastRese(Scode, 16))
                Else
                    Isyoto = 1
                End If
                If CShort(AcquTyouMastRese(Scode, 15)) < 999 Then
                    If Idata > CShort(AcquTyouMastRese(Scode, 15)) Then
                        Idata = CShort(AcquTyouMastRese(Scode, 15))
                    End If
                End If
                ' This computes field 12 + field 13 × steps × field 17. Steps is (Idata − field
                ' 14) ÷ width, plus 0.4999999, converted with CShort, which rounds any positive
                ' fraction up. For example, Idata 30, field 14 = 14, width 7 gives 16/7 ≈ 2.29,
                ' then 2.79, so 3 steps. With fields 12, 13 and 17 set to 10, 5 and 1, the result
                ' is 25. An exact multiple such as 14/7 stays at 2.
                Saite = CShort(AcquTyouMastRese(Scode, 12)) + CShort(AcquTyouMastRese(Scode, 13)) * CShort(((Idata - CShort(AcquTyouMastRese(Scode, 14))) / Isyoto + 0.4999999)) * CShort(AcquTyouMastRese(Scode, 17))
            Else
                Saite = Val(AcquTyouMastRese(Scode, 12))
            End If
        ElseIf AcquTyouMastRese(Scode, 10) = "5" Then
            ' The quotient is converted to Integer, which rounds to nearest with halves to even.
            ' For example, 250 × 3 / 100 = 7.5 gives 8.
            Saite = Val(AcquTyouMastRese(Scode, 12)) * Idata / 100
        ElseIf AcquTyouMastRese(Scode, 10) = "8" Then
            If Scode = "440001310" Then
                '　　　　　長期投薬情報１
                ISuu = Val(ChrCndA(InputBox("「長期投薬情報１」に係る、服用日数を入力して下さい。", "服用日数", CStr(Idata))))
                ' Days are counted in 14-day blocks, rounded up: 14 days give 1, 15 give 2, 28
                ' give 2, and 29 give 3.
                ISuu = ((ISuu - 1) \ 14) + 1
                Saite = ISuu * Val(AcquTyouMastRese(Scode, 12))
            Else
                Saite = Idata * Val(AcquTyouMastRese(Scode, 12))
            End If
        End If
        Return Saite

    End Function

    ''' <summary>
    ''' 診療行為コード部分単位に保険関係のコードを取り出す実作業
    ''' </summary>
    ''' <param name="Scode">診療行為コード</param>
    ''' <param name="Iflug">　 1) "s"で区切られる保険部分 
    '''　2) "w"で区切られる患者部分
    '''   3) "k"で区切られる加算部分の前に来る部分
    '''   4) SandW,K のどれにもヒットしなかった場合で、複雑処理の後のコード
    '''</param>
    ''' <returns></returns>
    Public Function AcquGenmenSplitInsu(ByVal Scode As String, ByRef Iflug As Integer) As String

        Dim Saite As String
        Dim Skasan As String

        Saite = ""
        ' An empty code returns "" in every mode, as does any Iflug other than 1 to 4. Iflug is
        ' passed ByRef but is never changed.
        If Scode = "" Then
            Saite = ""
        Else
            ' The markers are cut in the order s, w, k: mode 1 takes what precedes "s", mode 2 the
            ' text between "s" and "w", mode 3 the text between "w" and "k", and mode 4 what
            ' follows "k".
            If Iflug = 1 Then
                Saite = LeftStrS(Scode, "s")
            ElseIf Iflug = 2 Then
                Skasan = LeftStrS(Scode, "w")
                Saite = RightStr(Skasan, "s")
            ElseIf Iflug = 3 Then
                Skasan = LeftStrS(Scode, "k")
                Saite = RightStr(Skasan, "w")
            ElseIf Iflug = 4 Then
                Saite = RightStrS(Scode, "k")
            End If
        End If
        Return Saite

    End Function


    ''' <summary>
    ''' 加算コード部分の頭の部分を取り出す。
    ''' </summary>
    ''' <param name="Scode">x,yをそのままで渡す</param>
    ''' <param name="Iflug">1)x部分の取り出し(本体)
    '''　2)y部分の取り出し(負担)
    '''　3)z部分の取り出し(背景)</param>
    ''' <returns></returns>
    ''' <remarks>ひとつのコードが加算ポイントだった場合はここに来ない仕様</remarks>
    Public Function AcquKasanSplitInsu(ByVal Scode As String, ByRef Iflug As Integer) As String

        Dim Skasan As String
        Dim Saite As String

        Saite = ""
        ' The markers are x then y: mode 1 takes what precedes "x", mode 2 the text between "x"
        ' and "y", and mode 3 what follows "y". Any other Iflug returns "".
        If Iflug = 1 Then
            Saite = LeftStrS(Scode, "x")
        ElseIf Iflug = 2 Then
            Skasan = LeftStrS(Scode, "y")
            Saite = RightStrS(Skasan, "x")
        ElseIf Iflug = 3 Then
            Saite = RightStrS(Scode, "y")
        End If

        Return Saite

    End Function

    ''' <summary>
    ''' 医療保険レセプト電算機処理において、保険者番号からどんな保険か取得する処理
    ''' </summary>
    ''' <param name="Sbangou">保険者番号</param>
    ''' <returns>1:社保、2：国保、3：後期 4:退職、 5:公費</returns>
    ''' <remarks></remarks>
    Public Function AcquHokenInsu(ByVal Sbangou As String) As Integer

        Dim Idata As Integer
        Dim Saite As Integer
        Dim Smozi As String

        Idata = 0
        ' Classification uses only the length and leading digits of the ChrCndA result. Lengths
        ' other than 4, 6 and 8 give 0.
        Sbangou = ChrCndA(Sbangou)
        If Len(Sbangou) = 6 Then
            Idata = 1
        ElseIf Len(Sbangou) = 4 Then
            Idata = 2
        ElseIf Len(Sbangou) = 8 Then
            Smozi = Left(Sbangou, 2)
            ' "67" is tested before the first-digit rule, so "67…" gives 3 even though it starts
            ' with 6. "39" gives 5. Other 8-digit numbers starting with 6 or 7 give 4, for example
            ' "63123456". All remaining 8-digit numbers give 2.
            If Smozi = "67" Then
                Idata = 3
            ElseIf Smozi = "39" Then
                Idata = 5
            Else
                Smozi = Left(Sbangou, 1)
                If Smozi = 6 Or Smozi = 7 Then
                    Idata = 4
                Else
                    Idata = 2
                End If
            End If
        End If
        Saite = Idata
        ' The warning is shown only when the shared Bmsgbox flag is True and a non-empty number
        ' could not be classified. The returned value is 0 either way.
        If Bmsgbox = True Then
            If Saite = 0 Then
                If Len(Sbangou) > 0 Then
                    MsgBox("保険者番号を確認し、異常がなければそのまま進めてください。")
                End If
            End If
        End If
        Return Saite

    End Function


    ''' <summary>
    ''' レセプト電算処理で使うチェックディジットを求める処理
    ''' </summary>
    ''' <param name="Smozi">単純な文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquCheckDigitInsu(ByVal Smozi As String) As String

        Dim I As Integer
        Dim J As Integer
        Dim Icnt As Integer
        Dim Istr As Integer
        Dim Idec As Integer
        Dim Saite As String

        Saite = ""
        Smozi = Trim(Smozi)
        ' The input must be all digits, with no decimal point or thousands separator. Otherwise
        ' the user is warned and "0" is returned.
        If IsNumeric(Smozi) = True And InStr(Smozi, ".") = 0 And InStr(Smozi, ",") = 0 Then
            J = Len(Smozi)
            ' Digits are weighted from the rightmost one using the repeating cycle 2, 3, 4, 5, 6,
            ' 7. Icnt resets after 7, so the eighth digit from the right gets weight 2 again.
            For I = J To 1 Step -1
                Idec = Val(Mid(Smozi, I, 1))
                Icnt = Icnt + 1
                Select Case Icnt
                    Case 1
                        Istr = Istr + (Idec * 2)
                    Case 2
                        Istr = Istr + (Idec * 3)
                    Case 3
                        Istr = Istr + (Idec * 4)
                    Case 4
                        Istr = Istr + (Idec * 5)
                    Case 5
                        Istr = Istr + (Idec * 6)
                    Case 6
                        Istr = Istr + (Idec * 7)
                        Icnt = 0
                End Select
            Next I
            ' A remainder of 0 or 1 gives "0"; any other remainder r gives 11 − r. For example,
            ' "123" gives 3×2 + 2×3 + 1×4 = 16, and 16 mod 11 = 5, so the check digit is "6".
            If (Istr Mod 11 = 0) Or (Istr Mod 11 = 1) Then
                Saite = Format(0, "")
            Else
                Saite = Format(11 - (Istr Mod 11), "")
            End If
        Else
            MsgBox("「" & Smozi & "」に、数字以外の文字が含まれています。チェックディジットを「０」とします。")
            Saite = "0"
        End If
        Return Saite

    End Function

    ''' <summary>
    ''' 調剤報酬明細書に点数を印字する時のチェックデジットを求める処理
    ''' </summary>
    ''' <param name="Smozi"></param>
    ''' <returns>マイナス（－１）の事もあり、チェック出来ていなければ－１を返す</returns>
    ''' <remarks>レセプト電算処理とはやり方が異なる。</remarks>
    Public Function AcquKensyouBangouInsu(ByVal Smozi As String) As Integer

        Dim I As Integer
        Dim J As Integer
        Dim Icnt As Integer
        Dim Idec As Integer
        Dim Istr As Integer
        Dim Saite As Integer
        Dim Sbuf As String

        ' The function returns −1 when the input is not all digits, when it is exactly 4 digits
        ' long, or when the computed digit equals the last character. Otherwise it returns the
        ' computed digit.
        Saite = -1
        Smozi = Trim(Smozi)
        If IsNumeric(Smozi) = True And InStr(Smozi, ".") = 0 And InStr(Smozi, ",") = 0 Then

            J = Len(Smozi)
            If J <> 4 Then

                ' The last character is the digit under test, so the loop starts one position left
                ' of it. From there, digits alternately get weight 2 and weight 1, and any doubled
                ' value over 9 has its two digits added: 7 × 2 = 14 becomes 5.
                For I = J - 1 To 1 Step -1

                    Idec = CInt(Mid(Smozi, I, 1))
                    Icnt = Icnt + 1
                    If Icnt = 1 Then
                        Idec = Idec * 2
                    Else
                        Idec = Idec * 1
                        Icnt = 0
                    End If
                    If Idec > 9 Then
                        Idec = 1 + (Idec - 10)
                    End If
                    Istr = Istr + Idec
                Next I

                ' The check digit is 10 minus the last digit of the sum, or 0 when the sum ends in
                ' 0. For example, "12345" sums 8 + 3 + 4 + 1 = 16, giving 4. That differs from the
                ' final "5", so 4 is returned; "12344" would return −1.
                Sbuf = Right(Format(Istr, ""), 1)
                If Sbuf <> "0" Then
                    Sbuf = Format(10 - Val(Sbuf), "")
                End If
                If Sbuf <> Right(Smozi, 1) Then
                    Saite = CInt(Sbuf)
                End If

            End If
        End If

        Return Saite

    End Function

End Module
