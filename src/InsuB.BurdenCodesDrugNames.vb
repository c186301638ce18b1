' Converts between burden-category codes and their per-payer flags. It also edits comma-separated
' code lists, maps small numeric codes to display labels, looks up drug fields in a database, and
' reads add-on values from a tab-separated file. Every burden function reads the shared
' module-level table Sfutankubun, where each column whose row 0 is "h" holds a code in row 1 and,
' in rows 2 to 6, "t" or "_" for insurance and public funds 1 to 4. The encoders turn five inputs
' into such a flag pattern and return the first matching code, and AcquFutanSiharaiInsu decodes a
' code back into flags. BoolFutanInsu and BoolFutanScopeInsu build their checks on that decoder,
' while ConvDrugComRetInsu converts whole lists item by item through ConvDrugInsu, which needs an
' open connection from the caller.
Imports System.Data.OleDb

Partial Module InsuB

    ''' <summary>
    ''' 保険の負担区分をフラグからコードへ変換する関数
    ''' </summary>
    Public Function AcquFutanKuBoolInsu(ByVal Bflug As Boolean, ByVal Bflug1 As Boolean, _
                                     ByVal Bflug2 As Boolean, ByVal Bflug3 As Boolean, _
                                     ByVal Bflug4 As Boolean) As String
        ' Each Boolean becomes "t" or "_" in the order insurance, public fund 1 to 4, matching
        ' table rows 2 to 6. Example: True, True, False, False, False gives the pattern t,t,_,_,_
        ' and returns the code in row 1 of the first "h" column with that pattern.
        Dim Sreturn As String
        Dim ii As Integer
        Dim ss(4) As String

        ' With no matching column the result stays "0".
        Sreturn = "0"

        If Bflug = True Then
            ss(0) = "t"
        Else
            ss(0) = "_"
        End If
        If Bflug1 = True Then
            ss(1) = "t"
        Else
            ss(1) = "_"
        End If
        If Bflug2 = True Then
            ss(2) = "t"
        Else
            ss(2) = "_"
        End If
        If Bflug3 = True Then
            ss(3) = "t"
        Else
            ss(3) = "_"
        End If
        If Bflug4 = True Then
            ss(4) = "t"
        Else
            ss(4) = "_"
        End If
        ' UBound with dimension 2 walks the columns; the scan stops at the first match, so when
        ' two "h" columns share a pattern the earlier one wins.
        For ii = 0 To UBound(Sfutankubun, 2)
            If Sfutankubun(0, ii) = "h" AndAlso Sfutankubun(2, ii) = ss(0) And _
                Sfutankubun(3, ii) = ss(1) And Sfutankubun(4, ii) = ss(2) And _
                Sfutankubun(5, ii) = ss(3) And Sfutankubun(6, ii) = ss(4) Then
                Sreturn = Sfutankubun(1, ii)
                Exit For
            End If
        Next ii
        Return Sreturn
    End Function


    ''' <summary>
    ''' 保険の負担区分をラジオボタンからコードへ変換する関数
    ''' </summary>
    Public Function AcquFutanKu4Insu(ByVal Imozi As Integer, ByVal Sdata As String, _
                                  ByVal Sdata1 As String, ByVal Sdata2 As String, _
                                  ByVal Sdata3 As String, ByVal Sdata4 As String) As String
        ' Performs the same lookup as AcquFutanKuBoolInsu, including the "0" fallback, but takes
        ' the five slots as strings.
        Dim Sreturn As String
        Dim ii As Integer
        Dim ss(4) As String

        Sreturn = "0"

        ' A slot counts as set only when its text is longer than three characters; an empty or
        ' shorter string gives "_".
        If Len(Sdata) > 3 Then
            ss(0) = "t"
        Else
            ss(0) = "_"
        End If
        If Len(Sdata1) > 3 Then
            ss(1) = "t"
        Else
            ss(1) = "_"
        End If
        If Len(Sdata2) > 3 Then
            ss(2) = "t"
        Else
            ss(2) = "_"
        End If
        If Len(Sdata3) > 3 Then
            ss(3) = "t"
        Else
            ss(3) = "_"
        End If
        If Len(Sdata4) > 3 Then
            ss(4) = "t"
        Else
            ss(4) = "_"
        End If
        For ii = 0 To UBound(Sfutankubun, 2)
            If Sfutankubun(0, ii) = "h" AndAlso Sfutankubun(2, ii) = ss(0) And _
                Sfutankubun(3, ii) = ss(1) And Sfutankubun(4, ii) = ss(2) And _
                Sfutankubun(5, ii) = ss(3) And Sfutankubun(6, ii) = ss(4) Then
                Sreturn = Sfutankubun(1, ii)
                Exit For
            End If
        Next ii
        Return Sreturn
    End Function


    ''' <summary>
    ''' チェックボックスから負担区分を変換する場合に使う関数
    ''' </summary>
    Public Function AcquFutanKuBox4Insu(ByVal Imozi As Integer, ByRef Obj As System.Windows.Forms.CheckBox, _
                                           ByRef Obj1 As System.Windows.Forms.CheckBox, ByRef Obj2 As System.Windows.Forms.CheckBox, _
                                           ByRef Obj3 As System.Windows.Forms.CheckBox, ByRef Obj4 As System.Windows.Forms.CheckBox) As String
        Dim Sreturn As String
        Dim ii As Integer
        Dim ss(4) As String

        Sreturn = ""

        Sreturn = "0"

        ' Only the Checked state of the five boxes is read, in the same insurance-then-public-fund
        ' order, and the boxes are not changed even though they are passed ByRef.
        If Obj.Checked = True Then
            ss(0) = "t"
        Else
            ss(0) = "_"
        End If
        If Obj1.Checked = True Then
            ss(1) = "t"
        Else
            ss(1) = "_"
        End If
        If Obj2.Checked = True Then
            ss(2) = "t"
        Else
            ss(2) = "_"
        End If
        If Obj3.Checked = True Then
            ss(3) = "t"
        Else
            ss(3) = "_"
        End If
        If Obj4.Checked = True Then
            ss(4) = "t"
        Else
            ss(4) = "_"
        End If
        ' The first "h" column whose rows 2 to 6 equal the pattern supplies the code; otherwise
        ' "0" is returned.
        For ii = 0 To UBound(Sfutankubun, 2)
            If Sfutankubun(0, ii) = "h" AndAlso Sfutankubun(2, ii) = ss(0) And _
                Sfutankubun(3, ii) = ss(1) And Sfutankubun(4, ii) = ss(2) And _
                Sfutankubun(5, ii) = ss(3) And Sfutankubun(6, ii) = ss(4) Then
                Sreturn = Sfutankubun(1, ii)
                Exit For
            End If
        Next ii
        Return Sreturn
    End Function


    ''' <summary>
    ''' 保険の負担区分から、支払い区分を求める関数
    ''' </summary>
    Public Function AcquFutanSiharaiInsu(ByVal Sdata As String, ByVal Imozi As Integer, _
                          ByRef Bho As Boolean, ByRef Bko1 As Boolean, ByRef Bko2 As Boolean, _
                          ByRef Bko3 As Boolean, ByRef Bko4 As Boolean) As Boolean

        'Sdata  検索データ
        'Imozi  0:公費5負担区分　1:公費負担区分

        Dim Bret As Boolean
        Dim ii, I As Integer

        ' All five outputs are cleared first. A "0" or unknown code therefore leaves them all
        ' False, and the function returns False on both paths because Bret is never set there.
        Bho = False : Bko1 = False : Bko2 = False
        Bko3 = False : Bko4 = False

        If Sdata = "0" Then Exit Function

        I = -1
        For ii = 0 To UBound(Sfutankubun, 2)
            If Sfutankubun(0, ii) = "h" AndAlso Sfutankubun(1, ii) = Sdata Then
                I = ii
                Exit For
            End If
        Next ii
        If I = -1 Then Exit Function
        '保険
        If Sfutankubun(2, I) = "t" Then
            Bho = True
        End If
        '公費1
        If Sfutankubun(3, I) = "t" Then
            Bko1 = True
        End If
        '公費2
        If Sfutankubun(4, I) = "t" Then
            Bko2 = True
        End If
        '公費3
        If Sfutankubun(5, I) = "t" Then
            Bko3 = True
        End If
        '公費4
        If Sfutankubun(6, I) = "t" Then
            Bko4 = True
        End If

        ' True means the code was found, even when every flag in its column is "_".
        Bret = True

        Return Bret
    End Function


    ''' <summary>
    ''' 保険の負担区分ラジオボタン番号から保険負担区分コードとして返す関数
    ''' </summary>
    Public Function ConvFutanKubunInsu(ByVal Sdata As String, ByVal Imozi As Integer, _
                                      ByVal Sko1 As String, ByVal Sko2 As String, _
                                      ByVal Sko3 As String, ByVal Sko4 As String, _
                                      ByVal Imozi_n As Integer, _
                                      ByVal Sko1_n As String, ByVal Sko2_n As String, _
                                      ByVal Sko3_n As String, ByVal Sko4_n As String) As String
        ' Re-derives a burden code after public-fund numbers move between slots: Sko1 to Sko4 are
        ' the old numbers in slots 1 to 4, and Sko1_n to Sko4_n the new ones.
        Dim Sreturn As String
        Dim ii, I As Integer
        ' Sfuta_ko holds the old fund number for each public slot flagged in the code and "_" for
        ' unflagged slots; Sfuta_ko_n is the new five-flag pattern, insurance first.
        Dim Sfuta_ko(3), Sfuta_ko_n(4) As String

        '負担割合
        Dim Pfuta_h As Single

        Sreturn = ""

        ' Code "0" maps straight to "0". An unknown code returns the empty string, as does a new
        ' pattern that matches no column.
        If Sdata = "0" Then
            Sreturn = "0"
        Else

            For ii = 0 To 3
                Sfuta_ko(ii) = "_"
            Next ii

            For ii = 0 To 4
                Sfuta_ko_n(ii) = "_"
            Next ii

            I = -1
            For ii = 0 To UBound(Sfutankubun, 2)
                If Sfutankubun(0, ii) = "h" AndAlso _
                    Sfutankubun(1, ii) = Sdata Then
                    I = ii
                    Exit For
                End If
            Next ii
            If I = -1 Then Return Sreturn

            '保険
            If Sfutankubun(2, I) = "t" Then Sfuta_ko_n(0) = "t"

            '公費
            If Sfutankubun(3, I) = "t" Then
                Sfuta_ko(0) = Sko1
            End If
            '公費2
            If Sfutankubun(4, I) = "t" Then
                Sfuta_ko(1) = Sko2
            End If
            '公費3
            If Sfutankubun(5, I) = "t" Then
                Sfuta_ko(2) = Sko3
            End If
            '公費4
            If Sfutankubun(6, I) = "t" Then
                Sfuta_ko(3) = Sko4
            End If

            '新しい負担区分を求める
            '公費1
            For ii = 0 To 3
                If Sko1_n = Sfuta_ko(ii) Then
                    Sfuta_ko_n(1) = "t"
                End If
            Next ii
            '公費2
            For ii = 0 To 3
                If Sko2_n = Sfuta_ko(ii) Then
                    Sfuta_ko_n(2) = "t"
                End If
            Next ii
            '公費3
            For ii = 0 To 3
                If Sko3_n = Sfuta_ko(ii) Then
                    Sfuta_ko_n(3) = "t"
                End If
            Next ii
            '公費4
            For ii = 0 To 3
                If Sko4_n = Sfuta_ko(ii) Then
                    Sfuta_ko_n(4) = "t"
                End If
            Next ii

            ' The new pattern is looked up the same way as in the encoders, first match winning.
            For ii = 0 To UBound(Sfutankubun, 2)
                If Sfutankubun(0, ii) = "h" AndAlso Sfutankubun(2, ii) = Sfuta_ko_n(0) And _
                    Sfutankubun(3, ii) = Sfuta_ko_n(1) And Sfutankubun(4, ii) = Sfuta_ko_n(2) And _
                    Sfutankubun(5, ii) = Sfuta_ko_n(3) And Sfutankubun(6, ii) = Sfuta_ko_n(4) Then
                    Sreturn = Sfutankubun(1, ii)
                    Exit For
                End If
            Next ii

        End If
        Return Sreturn
    End Function

    ''' <summary>
    ''' 処方支払い負担区分が負担区分とマッチするか調べる関数
    ''' </summary>
    Public Function BoolFutanInsu(ByVal Smozi As String, ByVal Isiharai As Integer, _
                           ByVal Imozi As Integer) As Boolean

        ' Index 0 is insurance and 1 to 4 are public funds, so Isiharai must lie in 0 to 4; any
        ' other value raises IndexOutOfRangeException once the code decodes.
        Dim Bresult(4) As Boolean
        Dim Bret As Boolean

        Bret = False

        ' A "0" or unknown code makes the decoder return False, so the result is False without
        ' checking Isiharai.
        If AcquFutanSiharaiInsu(Smozi, Imozi, Bresult(0), _
                                 Bresult(1), Bresult(2), _
                                 Bresult(3), Bresult(4)) = True Then
            If Bresult(Isiharai) = True Then
                Bret = True
            End If
        End If

        Return Bret
    End Function

    ''' <param name="Sbase">基準</param>
    ''' <param name="Starget">試験してほしいコード</param>
    Public Function BoolFutanScopeInsu(ByVal Sbase As String, ByVal Starget As String) As Boolean
        ' Checks that the target code uses no payer the base code lacks. Example: with a base of
        ' insurance plus public 1, a target of insurance only gives True, while a target with
        ' public 2 gives False.
        Dim Bresult_b1(4) As Boolean
        Dim Bresult_b2(4) As Boolean
        Dim Bret As Boolean
        Dim ii As Integer

        ' Starts True, so a base or target that is "0" or absent from the table counts as within
        ' scope.
        Bret = True

        '基準のコードを調べる
        If AcquFutanSiharaiInsu(Sbase, 0, Bresult_b1(0), _
                                 Bresult_b1(1), Bresult_b1(2), _
                                 Bresult_b1(3), Bresult_b1(4)) = True Then
            If AcquFutanSiharaiInsu(Starget, 0, Bresult_b2(0), _
                                 Bresult_b2(1), Bresult_b2(2), _
                                 Bresult_b2(3), Bresult_b2(4)) = True Then
                For ii = 0 To 4
                    If Bresult_b1(ii) = False And Bresult_b2(ii) = True Then
                        Bret = False
                        Exit For
                    End If
                Next ii
            End If
        End If
        Return Bret
    End Function

    ''' <summary>
    ''' データベースの管理ファイルをアップデートするための文字列を返す関数
    ''' </summary>
    Public Function AcquKanriUpdateInsu(ByVal Code As String, ByVal Constant As String, _
                                  ByVal Sfutan As String, ByVal Iswich As Integer) As String

        'Code  Codeフィールドの内容
        'Constant  追加される定数
        'Sfutan  負担区分 Iswich=2:消去　に必要

        Dim MozicodeA, MozicodeB, MozicodeC, MozicodeD, Sreturn As String

        MozicodeA = "" : MozicodeB = "" : MozicodeC = ""
        MozicodeD = "" : Sreturn = ""

        ' Iswich 1 appends Constant, 2 removes items equal to it and 3 removes items containing
        ' it; any other value returns the empty string.
        Code = Trim(Code)
        If Iswich = 1 Then
            ' An empty field becomes just the new item, prefixed with Sfutan and "x" when Sfutan
            ' is not empty.
            If Code = "" Then
                If Len(Sfutan) > 0 Then
                    Sreturn = Sfutan & "x" & Constant
                Else
                    Sreturn = Constant
                End If
            Else
                ' InStr finds Constant anywhere in Code, even inside a longer item, and then
                ' nothing is appended and the result stays empty. Example: Code "A", Constant "B",
                ' Sfutan "3" gives "A,3xB"; Code "A," gives "A,3xB" without a second comma.
                If InStr(Code, Constant) = 0 Then
                    If Right(Code, 1) = "," Then
                        If Len(Sfutan) > 0 Then
                            Sreturn = Code & Sfutan & "x" & Constant
                        Else
                            Sreturn = Code & Constant
                        End If
                    Else
                        If Len(Sfutan) > 0 Then
                            Sreturn = Code & "," & Sfutan & "x" & Constant
                        Else
                            Sreturn = Code & "," & Constant
                        End If
                    End If
                End If
            End If
        ElseIf Iswich = 2 Then
            '2:負担区分↓
            If InStr(Code, Constant) > 0 Then
                ' Splits on commas, drops items exactly equal to Constant and rejoins the rest
                ' with single commas, skipping empty items. Example: "A,B,A" with Constant "A"
                ' gives "B". If nothing remains, or Constant never occurs, the result is empty.
                MozicodeB = Code
TOP:
                If MozicodeB <> "" Then
                    If InStr(MozicodeB, ",") > 0 Then
                        MozicodeA = Left(MozicodeB, (InStr(MozicodeB, ",") - 1))
                        If MozicodeA = Constant Then MozicodeA = ""
                        MozicodeB = Mid(MozicodeB, (InStr(MozicodeB, ",") + 1))
                    Else
                        MozicodeA = MozicodeB
                        If MozicodeA = Constant Then MozicodeA = ""
                        MozicodeB = ""
                    End If
                    If MozicodeC = "" And MozicodeA <> "" Then
                        MozicodeC = MozicodeA
                    ElseIf MozicodeC <> "" And MozicodeA <> "" Then
                        MozicodeC = MozicodeC & "," & MozicodeA
                    End If
                    GoTo TOP
                End If
                If MozicodeC <> "" Then
                    Sreturn = MozicodeC
                End If
            End If
        ElseIf Iswich = 3 Then
            If InStr(Code, Constant) > 0 Then
                ' Keeps items that do not contain Constant, each followed by a comma, so the
                ' result ends with a comma. The loop relies on RightStr eventually leaving an
                ' empty remainder.
                MozicodeB = Code
111:
                If MozicodeB <> "" Then
                    MozicodeA = LeftStr(MozicodeB, ",")
                    MozicodeB = RightStr(MozicodeB, ",")
                    If InStr(MozicodeA, Constant) < 1 Then
                        If MozicodeC = "" Then
                            MozicodeC = MozicodeA & ","
                        Else
                            MozicodeC = MozicodeC & MozicodeA & ","
                        End If
                    End If
                    GoTo 111
                End If
                ' If every item was removed, the result is the empty string.
                If MozicodeC <> "" Then Sreturn = MozicodeC

            Else
                ' When Constant does not occur, Code comes back trimmed but otherwise as given.
                Sreturn = Code
            End If
        End If

        Return Sreturn
    End Function

    ''' <summary>
    ''' 外来区分を返す関数
    ''' </summary>
    Public Function AcquGairaiInsu(ByVal Sdate As String, ByVal Sno As String) As String
        Dim Sreturn As String

        ' Labels are the code, a space and a short name; any Sno not listed gives the empty
        ' string.
        Sreturn = ""

        Select Case Sno
            Case "2"
                Sreturn = "2 本外"
            Case "4"
                Sreturn = "4 六外"
            Case "6"
                Sreturn = "6 家外"
            Case "8"
                Sreturn = "8 高外一"
            Case "0"
                Sreturn = "0 高外7"
        End Select
        Return Sreturn
    End Function

    ''' <summary>
    ''' タイプ１区分を返す関数
    ''' </summary>
    Public Function AcquSyubetu1Insu(ByVal Sno As String) As String
        Dim Sreturn As String

        'DB183->９
        Sreturn = ""
        ' Only "1" to "4" have labels; anything else gives the empty string.
        Select Case Sno
            Case "1"
                Sreturn = "1 社･国"
            Case "2"
                Sreturn = "2 公費"
            Case "3"
                Sreturn = "3 後期"
            Case "4"
                Sreturn = "4 退職"
        End Select

        Return Sreturn
    End Function

    ''' <summary>
    ''' タイプ２区分を返す関数
    ''' </summary>
    Public Function AcquSyubetu2Insu(ByVal Sno As String) As String
        Dim Sreturn As String

        Sreturn = ""

        ' Codes "1" to "5" map to labels, anything else to the empty string.
        Select Case Sno
            Case "1"
                Sreturn = "1 単独"
            Case "2"
                Sreturn = "2 ２併"
            Case "3"
                Sreturn = "3 ３併"
            Case "4"
                Sreturn = "4 ４併"
            Case "5"
                Sreturn = "5 ５併"
        End Select
        Return Sreturn
    End Function

    ''' <summary>
    ''' 薬剤名をコンボボックスへ入れるときに使う関数
    ''' DrugComAddRetに使う
    ''' </summary>
    ''' <param name="Imode">0:SrcDrugCom,SrcDrugComD 1:SrcDrugComIkoF</param>
    Public Function ConvDrugComRetInsu(ByRef dr_cdcriCON As OleDbConnection, ByVal Sdata As String, _
                                        Optional ByRef Imode As Integer = 0) As String
        Dim Sreturn As String
        Dim Sbuff(2) As String

        ' Sdata is the fallback result when the mode is neither 0 nor 1, when conversion produces
        ' nothing, or when an exception occurs, which is swallowed silently.
        Sreturn = Sdata

        Try
            Sbuff(0) = Sdata

            ' Mode 1 turns a comma-separated list into lines, each item passed through
            ' ConvDrugInsu mode 1 and followed by CR LF. ConvDrugInsu returns its input when no
            ' row matches, so unknown items pass through as they are.
            If Imode = 1 Then
TOP0:
                If Sbuff(0) = "" Then GoTo ELSE_110
                Sbuff(1) = LeftStr(Sbuff(0), ",")
                Sbuff(0) = RightStr(Sbuff(0), ",")
                ' False keeps ConvDrugInsu from showing message boxes for each item.
                Sbuff(2) = Sbuff(2) & ConvDrugInsu(dr_cdcriCON, Sbuff(1), 1, False) & vbCrLf
                GoTo TOP0
ELSE_110:
                If Len(Sbuff(2)) > 0 Then
                    Sreturn = Sbuff(2)
                End If
            ElseIf Imode = 0 Then
' Mode 0 goes the other way: it reads CR LF separated lines and joins the ConvDrugInsu mode 0
' results, each followed by a comma, so the output ends in a comma.
TOP1:
                If Sbuff(0) = "" Then GoTo ELSE_111
                Sbuff(1) = LeftStr(Sbuff(0), vbCrLf)
                Sbuff(0) = RightStr(Sbuff(0), vbCrLf)
                Sbuff(2) = Sbuff(2) & ConvDrugInsu(dr_cdcriCON, Sbuff(1), 0, False) & ","
                GoTo TOP1
ELSE_111:
                If Len(Sbuff(2)) > 0 Then
                    Sreturn = Sbuff(2)
                End If
            End If
        Catch ex As Exception
        End Try

        Return Sreturn
    End Function

    ''' <summary>
    ''' データベースから薬剤情報コード名を求める関数
    ''' </summary>
    ''' <param name="Imode">1:名前、2:キー配列名,3:剤形コード,4:単位コード
    ''' 5:製薬会社,6:投与数,0:薬ID　10:薬キーコード10から名前,11:画像名から名前</param>
    Public Function ConvDrugInsu(ByRef dr_cdiCON As OleDbConnection, ByVal Sdata As String, _
                          ByVal Imode As Integer, Optional ByVal Bflug As Boolean = False) As String
        Dim dr_cdiCMD As New OleDbCommand
        Dim Rdr As OleDbDataReader = Nothing
        Dim Bflug1 As Boolean
        Dim Sreturn As String

        Bflug1 = False

        dr_cdiCMD.Connection = dr_cdiCON
        ' The input is the default result, returned when the mode is unknown, no row matches, or
        ' the query fails.
        Sreturn = Sdata

        Try
            Select Case Imode
                Case 1, 2, 3, 4, 5
                    ' Modes 1 to 5 skip the query for non-numeric input. The GoTo leaves the Try
                    ' block, so Finally still disposes the command.
                    If IsNumeric(Sdata) = False Then GoTo EXITSET
                    ' Apostrophes are doubled before the value is wrapped in quotes for
                    ' SqlB.DrugSQL; the last argument picks its query form, 1 here and 2 for modes
                    ' 0 and 6.
                    dr_cdiCMD.CommandText = _
                        SqlB.DrugSQL("D_name,D_kizyunCode," & _
                                  "I_name,D_tani,D_company", "'" & Replace(Sdata, "'", "''") & "'", 1)
                Case 0, 6
                    dr_cdiCMD.CommandText = _
                        SqlB.DrugSQL("D_ID,D_touyo_suu", "'" & Replace(Sdata, "'", "''") & "'", 2)
                Case 10
                    ' OleDb binds ? placeholders by position, so the parameter name is only a
                    ' label, and Nothing is sent as the empty string.
                    dr_cdiCMD.CommandText = "SELECT D_name FROM DrugDatas WHERE D_kizyunCode=?"
                    dr_cdiCMD.Parameters.AddWithValue("@D_kizyunCode", If(Sdata, ""))
                Case 11
                    dr_cdiCMD.CommandText = "SELECT D_name FROM DrugDatas WHERE D_picture=?"
                    dr_cdiCMD.Parameters.AddWithValue("@D_picture", If(Sdata, ""))
                Case Else
                    GoTo EXITSET
            End Select
            ' The connection is neither opened nor closed here, so it must already be open when
            ' ExecuteReader runs.
            Rdr = dr_cdiCMD.ExecuteReader()
            If Rdr.HasRows = True Then
                ' Every row is read and each one overwrites Sreturn, so with several matches the
                ' last row wins.
                Do While Rdr.Read()
                    If Imode = 1 Then
                        Sreturn = Rdr("D_name")
                    ElseIf Imode = 2 Then
                        Sreturn = Rdr("D_kizyunCode")
                    ElseIf Imode = 3 Then
                        Sreturn = StrCheck(Rdr("I_name"))
                    ElseIf Imode = 4 Then
                        Sreturn = ConvTaniRese(StrCheck(Rdr("D_tani")))
                    ElseIf Imode = 5 Then
                        Sreturn = StrCheck(Rdr("D_company"))
                    ElseIf Imode = 0 Then
                        Sreturn = Rdr("D_ID")
                    ElseIf Imode = 6 Then
                        Sreturn = StrCheck(Rdr("D_touyo_suu"))
                    ElseIf Imode = 10 Or Imode = 11 Then
                        Sreturn = StrCheck(Rdr("D_name"))
                    End If
                Loop
            Else
                Bflug1 = True
            End If
            If Rdr.IsClosed = False Then Rdr.Close()

            ' The not-found message appears only when Bflug is True, and exception messages follow
            ' the same rule.
            If Bflug1 = True Then
                If Bflug = True Then
                    MsgBox(Sdata & "は、見つかりませんでした。" & _
                           "データベースに登録されていません。")
                End If
            End If
        Catch ex As Exception
            If Bflug = True Then
                MsgBox(ex.Message)
            End If
        Finally
            ' Runs on every path through the Try, closing a reader left open and disposing the
            ' command.
            If Rdr IsNot Nothing AndAlso Rdr.IsClosed = False Then Rdr.Close()
            If Not dr_cdiCMD Is Nothing Then
                dr_cdiCMD.Dispose()
            End If
        End Try

EXITSET:
        Return Sreturn
    End Function

    ''' <summary>
    ''' 個別の加算を計算する関数
    ''' </summary>
    Public Function ConvPrivEngInsu(ByVal Smozi As String, ByVal Bflug As Boolean) As String
        Dim Sreturn As String
        Dim Mozicode As String
        Dim Sdata2 As String
        Dim Sdata3(), Sbuff As String

        Mozicode = ""
        Sdata2 = ""
        Sreturn = "" : Sbuff = ""

        Try

            ' A missing settings file gives the empty string without reading anything.
            If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\ENGini.dat") = False Then
                GoTo VBEXIT
            End If
            ' Lines are read as Shift_JIS text; LeftStr takes the part before the first tab as the
            ' line's key.
            Sdata3 = IO.File.ReadAllLines(SinfoDir & "\TaData\Initial\ENGini.dat", _
                                    System.Text.Encoding.GetEncoding("shift_jis"))

            For Each Sbuff In Sdata3

                Mozicode = LeftStr(Sbuff, vbTab)

                ' For "COM", the SeekStrRight index-1 field of every COM line is collected, each
                ' followed by CR LF, and that list becomes the result.
                If Smozi = "COM" Then
                    If Mozicode = Smozi Then
                        Sdata2 = Sdata2 & SeekStrRight(Sbuff, vbTab, 1) & vbCrLf
                    End If
                Else
                    ' For other keys the first hit wins: a line whose key equals Smozi returns its
                    ' index-1 field, or a line whose key contains "PHA" and whose index-1 field
                    ' equals Smozi returns its index-2 field.
                    If Mozicode = Smozi Then
                        Sreturn = SeekStrRight(Sbuff, vbTab, 1)
                        Exit For
                    Else
                        If InStr(Mozicode, "PHA") > 0 Then
                            If SeekStrRight(Sbuff, vbTab, 1) = Smozi Then
                                Sreturn = SeekStrRight(Sbuff, vbTab, 2)
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            If Len(Sdata2) > 0 Then
                Sreturn = Sdata2
            End If

        Catch ex As Exception
            ' Errors are shown only when Bflug is True; the result then holds whatever was set
            ' before the failure.
            If Bflug = True Then
                MsgBox(ex.Message)
            End If
        End Try
VBEXIT:
        Return Sreturn

    End Function

End Module
