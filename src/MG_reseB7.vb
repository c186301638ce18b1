' Converts record fields between display text and compact codes: it splits a symbol-number string
' at a separator, builds a comma-separated total line, maps sex between kanji and digit codes, and
' maps dates between Japanese-era text and an era-digit code. The routines share no state. Each
' fills or returns strings on its own. ConvSeibetuMG and ConvNengetuMG take a Boolean that picks
' the direction of conversion.
Imports System.Data.OleDb
Imports System.Text
Imports System.Text.RegularExpressions    'ADD 2010/01/05

Module MG_reseB7
    ''' <summary>
    ''' Separators are tried in a fixed order: half-width middle dot, full-width middle dot, ASCII
    ''' space, then ideographic space. Only the first kind found is used to split with LeftStr and
    ''' RightStr. With no separator, e.g. "12345", Smozi_1 becomes "" and Smozi_2 "12345".
    ''' </summary>
    Public Sub AcquKigouBangouMG(ByRef Sdata As String, ByRef Smozi_1 As String, ByRef Smozi_2 As String)
        If InStr(Sdata, "･") > 0 Then
            Smozi_1 = LeftStr(Sdata, "･")
            Smozi_2 = RightStr(Sdata, "･")
            '1/22
        ElseIf InStr(Sdata, "・") > 0 Then
            Smozi_1 = LeftStr(Sdata, "・")
            Smozi_2 = RightStr(Sdata, "・")
        ElseIf InStr(Sdata, " ") > 0 Then
            Smozi_1 = LeftStr(Sdata, " ")
            Smozi_2 = RightStr(Sdata, " ")
        ElseIf InStr(Sdata, "　") > 0 Then
            Smozi_1 = LeftStr(Sdata, "　")
            Smozi_2 = RightStr(Sdata, "　")
        Else
            Smozi_1 = ""
            Smozi_2 = Sdata
        End If
        ' A leading part that is only a slash (half or full width) or a single space counts as no
        ' symbol and is cleared, while Smozi_2 keeps its split value.
        If Smozi_1 = "/" Or Smozi_1 = "／" Or Smozi_1 = "　" Or Smozi_1 = " " Then
            Smozi_1 = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds a total line with the identifier zero-padded to two digits, e.g. S_kensuu "3",
    ''' Sgoukei "1500", Isikibetu 7 give "GO,3,1500,07". The ByRef arguments are not modified.
    ''' </summary>
    Public Function AcquGokeiMG(ByRef S_kensuu As String, ByRef Sgoukei As String, ByRef Isikibetu As Integer) As String
        '請求点数,請求金額,請求総数
        Dim Retu_str As String
        Retu_str = "GO,"
        Retu_str = Retu_str & S_kensuu & ","
        Retu_str = Retu_str & Sgoukei & ","
        Retu_str = Retu_str & Format(Isikibetu, "00")
        AcquGokeiMG = Retu_str
    End Function

    ''' <summary>
    ''' When Bkinou is True, "男" and "女" become "1" and "2". When it is False, the mapping runs the
    ''' other way. Any other input returns "". The early exit for "男" returns the same value the
    ''' final assignment would.
    ''' </summary>
    Public Function ConvSeibetuMG(ByVal Bkinou As Boolean, ByVal Sdata As String) As String
        On Error Resume Next
        Dim Retu_str As String
        Retu_str = ""
        If Bkinou = True Then
            If Sdata = "男" Then
                Retu_str = "1"
                ConvSeibetuMG = Retu_str
                Exit Function
            ElseIf Sdata = "女" Then
                Retu_str = "2"
            End If
        Else
            If Sdata = "1" Then
                Retu_str = "男"
            ElseIf Sdata = "2" Then
                Retu_str = "女"
            End If
        End If

        ConvSeibetuMG = Retu_str
    End Function

    ''' <summary>
    ''' An era name outside the five listed leaves the era digit empty.
    ''' </summary>
    Public Function ConvNengetuMG(ByRef Bkinou As Boolean, ByRef Sdate As String, ByRef Ikinou As Integer) As String
        '-----------------------------------------------------------------------------------------------------------------------------------------
        'Bkinou     :FALSE:1byte(数字)->7byte(※)の変換 , TRUE:7byte(※)->1byte(数字)の変換
        'Sdate      :7byte(※)->1byte(数字)の変換の場合の変換元の文字列
        'Ikinou     :7byte(※)の桁数を指定(8桁or10桁)
        '           1:"19470415"(8桁)
        '           2:"1947041501"(10桁)
        'MG$=ConvNengetuMG(false,"195XXXXXX",1)
        '1byte(数字)->7byte(※)の変換
        '-----------------------------------------------------------------------------------------------------------------------------------------

        Dim S_gengou As String
        Dim S_henkan As String
        Dim dat_tmp As DateTime
        S_gengou = ""
        S_henkan = ""
        ' Now is only a placeholder, and it is overwritten by CDate before dat_tmp is read.
        dat_tmp = Now
        On Error Resume Next
        Dim Retu_str As String
        Retu_str = ""
        If Bkinou = True Then
            '7byte(※)->1byte(数字)の変換
            If Not IsDate(Sdate) Then Return ""
            dat_tmp = CDate(Sdate)
            ' The era name from DateJapan with selector 2 is mapped to a digit from 1 to 5 in era
            ' order. Selectors 3, 4 and 5 supply the pieces appended after that digit.
            S_gengou = DateJapan(dat_tmp, 2)
            If S_gengou = "明治" Then
                S_henkan = "1"
            ElseIf S_gengou = "大正" Then
                S_henkan = "2"
            ElseIf S_gengou = "昭和" Then
                S_henkan = "3"
            ElseIf S_gengou = "平成" Then
                S_henkan = "4"
            ElseIf S_gengou = "令和" Then
                S_henkan = "5"
            End If
            ' An Ikinou of 1 appends the selector 3 and 4 pieces, and 2 also appends selector 5.
            ' Any other value leaves the result "".
            If Ikinou = 1 Then
                Retu_str = S_henkan & DateJapan(dat_tmp, 3) & DateJapan(dat_tmp, 4)
            ElseIf Ikinou = 2 Then
                Retu_str = S_henkan & DateJapan(dat_tmp, 3) & DateJapan(dat_tmp, 4) & DateJapan(dat_tmp, 5)
            End If
        Else
            ' The first character is the era digit, followed by two digits each for year, month
            ' and day. For example, "30412" with Ikinou 1 gives "昭和04年12月", and "3041225" with
            ' Ikinou 2 gives "昭和04年12月25日".
            S_gengou = Left(Sdate, 1)
            If S_gengou = "1" Then
                S_henkan = "明治"
            ElseIf S_gengou = "2" Then
                S_henkan = "大正"
            ElseIf S_gengou = "3" Then
                S_henkan = "昭和"
            ElseIf S_gengou = "4" Then
                S_henkan = "平成"
            ElseIf S_gengou = "5" Then
                S_henkan = "令和"
            End If
            ' If LenMozi does not report 5 characters for Ikinou 1, or 7 for Ikinou 2, the result
            ' is "".
            If Ikinou = 1 And LenMozi(Sdate) = 5 Then
                Retu_str = S_henkan & Mid(Sdate, 2, 2) & "年" & Mid(Sdate, 4, 2) & "月"
            ElseIf Ikinou = 2 And LenMozi(Sdate) = 7 Then
                Retu_str = S_henkan & Mid(Sdate, 2, 2) & "年" & Mid(Sdate, 4, 2) & "月" & Mid(Sdate, 6, 2) & "日"
            End If
        End If
        ConvNengetuMG = Retu_str
    End Function

End Module
