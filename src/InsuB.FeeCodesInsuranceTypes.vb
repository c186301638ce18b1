' Maps a form label and day count to fixed code strings, converts three-digit type codes to and
' from comma-joined label text, reads or overwrites fixed-width fields inside a string, and
' summarises rows of the module-level Spres_drug table for the current IpresNo. The code-to-text
' functions and ConvSyubetuReseInsu use the same lookups: AcquSyubetu1Insu, AcquSyubetu2Insu and
' AcquGairaiInsu. Text built by one is matched by the other only while those lookups give the same
' label for the same digit and Sdate. The conversion functions return their input unchanged when
' any part fails to match, and return "" on a runtime error.
Partial Module InsuB

    ''' <summary>
    ''' Returns "" when Szai matches none of the listed labels, since comparison is exact. For "内服"
    ''' and "一包" the day count picks one of five bands; e.g. Iday 10 falls in 8 to 14 and gives
    ''' "420000610", and zero or negative Iday falls in the first band.
    ''' </summary>
    Public Function AcquTyouzaiCoodInsu(ByVal Szai As String, ByVal Iday As Integer) As String
        Dim Sret As String
        Sret = ""
        If Szai = "内服" Or Szai = "一包" Then
            If Iday <= 7 Then
                Sret = "420000110"
            ElseIf Iday > 7 And Iday <= 14 Then
                Sret = "420000610"
            ElseIf Iday > 14 And Iday <= 21 Then
                Sret = "420000710"
            ElseIf Iday > 21 And Iday <= 30 Then
                Sret = "420000810"
            ElseIf Iday > 30 Then
                Sret = "420000910"
            End If
        ElseIf Szai = "内滴" Then
            Sret = "420000570"
        ElseIf Szai = "屯服" Then
            Sret = "420000210"
        ElseIf Szai = "注射" Then
            Sret = "420000310"
        ElseIf Szai = "外用" Then
            Sret = "420000410"
        ElseIf Szai = "浸煎" Then
            Sret = "420001110"
        ElseIf Szai = "湯" Then
            ' "湯" uses three bands instead: up to 7, 8 to 28, and over 28 days.
            If Iday <= 7 Then
                Sret = "420001210"
            ElseIf Iday > 7 And Iday <= 28 Then
                Sret = "420001410"
            ElseIf Iday > 28 Then
                Sret = "420001510"
            End If
        End If
        Return Sret
    End Function

    ''' <summary>
    ''' Rebuilds a three-digit code from label text by matching each comma-separated piece against
    ''' the labels a lookup returns for digits 0 to 9, appending the first digit that matches.
    ''' </summary>
    Public Function ConvSyubetuReseInsu(ByVal Sdata As String, ByVal Sdate As String) As String
        On Error GoTo L_ERROR

        Dim i As Integer
        Dim Sbun As String
        Dim Sret As String
        Dim Bbunki As Boolean

        Sdata = Trim(Sdata)
        Dim Sorg As String = Sdata
        Bbunki = True
        Sret = ""
        ' The first piece is checked against AcquSyubetu1Insu and the second against
        ' AcquSyubetu2Insu. Whatever remains after two splits is checked against AcquGairaiInsu
        ' for Sdate.
        Sbun = LeftStr(Sdata, ",")
        Sdata = RightStr(Sdata, ",")
        For i = 0 To 9
            If Sbun = AcquSyubetu1Insu(Format(i, "")) Then
                Sret = Format(i, "")
                Exit For
            End If
        Next i
        Sbun = LeftStr(Sdata, ",")
        Sdata = RightStr(Sdata, ",")
        For i = 0 To 9
            If Sbun = AcquSyubetu2Insu(Format(i, "")) Then
                Sret = Sret & Format(i, "")
                Exit For
            End If
        Next i
        For i = 0 To 9
            If Sdata = AcquGairaiInsu(Sdate, i) Then
                Sret = Sret & Format(i, "")
                Exit For
            End If
        Next i
        ' A piece that matches no digit adds nothing, so a length under 3 means a miss and the
        ' trimmed input is returned.
        If Len(Sret) <> 3 Then Bbunki = False
        If Bbunki = False Then
            Return Sorg
        Else
            Return Sret
        End If
        Exit Function

L_ERROR:
        Return ""
    End Function

    ''' <summary>
    ''' Builds a two-digit code from text containing "k": the part LeftStr gives before "k" must be
    ''' 1 to 4, and the first character of RightStrS for "i" must be 1 to 5.
    ''' </summary>
    Public Function ConvSyubetuKakoInsu(ByVal Sdata As String) As String
        On Error GoTo L_ERROR

        Dim Sbun As String
        Dim Sret As String
        Dim Bbunki As Boolean

        Sret = ""
        Bbunki = True
        If InStr(Sdata, "k") > 0 Then
            Sbun = LeftStr(Sdata, "k")
            If Sbun = "1" Or Sbun = "2" Or Sbun = "3" Or Sbun = "4" Then
                Sret = Sbun
            End If
            ' The second digit is remapped 1→2, 2→4, 3→6, 4→8, 5→0, the set the Db functions
            ' accept as a last digit; e.g. parts "3" and "2" yield "34".
            Sbun = Left(RightStrS(Sdata, "i"), 1)
            If Sbun = "1" Then
                Sret = Sret & "2"       'ｆおのみ
            ElseIf Sbun = "2" Then
                Sret = Sret & "4"       'ｆ近未
            ElseIf Sbun = "3" Then
                Sret = Sret & "6"       'ｆ夜多
            ElseIf Sbun = "4" Then
                Sret = Sret & "8"       'ｆ時々
            ElseIf Sbun = "5" Then
                Sret = Sret & "0"       'ｆその他
            End If
            If Len(Sret) <> 2 Then Bbunki = False
        Else
            Bbunki = False
        End If
        If Bbunki = False Then
            Return Sdata
        Else
            Return Sret
        End If
        Exit Function

L_ERROR:
        Return ""
    End Function
    ''' <summary>
    ''' Scans rows 0 to Idrug_array_suu(IpresNo) of Spres_drug whose column 0 equals IzaiID as text,
    ''' returning a column 4 value and counting matched rows through ByRef Icount.
    ''' </summary>
    Public Function AcquFutanKuHeiInsu(ByVal IzaiID As Integer, ByRef Icount As Integer) As String
        Dim i As Integer
        Dim Skomoku As String
        Skomoku = ""
        For i = 0 To Idrug_array_suu(IpresNo)
            ' Rows whose column 4 equals the current Skomoku are skipped and not counted.
            If Format(IzaiID, "") = Spres_drug(IpresNo, 0, i) _
            AndAlso Skomoku <> Spres_drug(IpresNo, 4, i) Then
                ' Only with Icount at 0 does the first match keep a "1". E.g. column 4 values
                ' "1","1","2" give "2" and Icount 2. Starting from Icount 5, Skomoku stays "", so
                ' the second "1" also counts, giving "2" and Icount 8.
                If Icount = 0 Then Skomoku = Spres_drug(IpresNo, 4, i)
                If Spres_drug(IpresNo, 4, i) <> "1" Then
                    Skomoku = Spres_drug(IpresNo, 4, i)
                End If
                Icount = Icount + 1           '必ず呼び出し元で０でないと加算される
            End If
        Next i
        Return Skomoku
    End Function

    ''' <summary>
    ''' Turns a code into label text, with "0" alone giving "0 自費". The first digit must be 1 to 4
    ''' and gets an AcquSyubetu1Insu label, and the second must be 1 to 5 and gets fixed text. The
    ''' last character must be an even digit and gets an AcquGairaiInsu label.
    ''' </summary>
    Public Function AcquSyubetuDbReseInsu(ByVal Sdata As String, ByVal Sdate As String) As String
        On Error GoTo L_ERROR

        Dim Sbun As String
        Dim Sret As String
        Dim Bbunki As Boolean

        If Sdata = "0" Then Return "0 自費"
        Sret = ""
        Bbunki = True           '分岐スルーと開始の分岐
        Sbun = Left(Sdata, 1)
        If Sbun = "1" Or Sbun = "2" Or Sbun = "3" Or Sbun = "4" Then
            Bbunki = True
            Sret = AcquSyubetu1Insu(Sbun)
        Else
            Bbunki = False
        End If
        ' Val turns a non-digit into 0, which fails every case; e.g. "312" gives the first label,
        ' ",1 単独" and the AcquGairaiInsu label for "2".
        Sbun = Val(Mid(Sdata, 2, 1))
        If Sbun = "1" Then
            Sret = Sret & ",1 単独"
        ElseIf Sbun = "2" Then
            Sret = Sret & ",2 ２併"
        ElseIf Sbun = "3" Then
            Sret = Sret & ",3 ３併"
        ElseIf Sbun = "4" Then
            Sret = Sret & ",4 ４併"
        ElseIf Sbun = "5" Then
            Sret = Sret & ",5 ５併"
        Else
            Bbunki = False
        End If
        Sbun = Right(Sdata, 1)
        ' After the first step Bbunki is only ever cleared, so a failure in any step returns Sdata
        ' unchanged.
        If Bbunki AndAlso (Sbun = "2" Or Sbun = "4" Or Sbun = "6" Or Sbun = "8" Or Sbun = "0") Then
            Bbunki = True
            Sret = Sret & "," & AcquGairaiInsu(Sdate, Sbun)
        Else
            Bbunki = False
        End If
        If Bbunki = False Then
            Return Sdata
        Else
            Return Sret
        End If
        Exit Function

L_ERROR:
        Return ""
    End Function
    ''' <summary>
    ''' Follows the same steps as AcquSyubetuDbReseInsu, but labels the second digit through
    ''' AcquSyubetu2Insu, matching the order ConvSyubetuReseInsu parses.
    ''' </summary>
    Public Function AcquSyubetuDbInsu(ByVal Sdata As String, ByVal Sdate As String) As String
        On Error GoTo L_ERROR

        Dim Sbun As String
        Dim Sret As String
        Dim Bbunki As Boolean

        If Sdata = "0" Then Return "0 自費"
        Sret = ""
        Bbunki = True           '分岐スルーと開始の分岐
        Sbun = Left(Sdata, 1)
        If Sbun = "1" Or Sbun = "2" Or Sbun = "3" Or Sbun = "4" Then
            Bbunki = True
            Sret = AcquSyubetu1Insu(Sbun)
        Else
            Bbunki = False
        End If
        Sbun = Mid(Sdata, 2, 1)
        If Bbunki AndAlso (Sbun = "1" Or Sbun = "2" Or Sbun = "3" Or Sbun = "4" Or Sbun = "5") Then
            Bbunki = True
            Sret = Sret & "," & AcquSyubetu2Insu(Sbun)
        Else
            Bbunki = False
        End If
        Sbun = Right(Sdata, 1)
        If Bbunki AndAlso (Sbun = "2" Or Sbun = "4" Or Sbun = "6" Or Sbun = "8" Or Sbun = "0") Then
            Bbunki = True
            Sret = Sret & "," & AcquGairaiInsu(Sdate, Sbun)
        Else
            Bbunki = False
        End If
        If Bbunki = False Then
            Return Sdata
        Else
            Return Sret
        End If
        Exit Function

L_ERROR:
        Return ""
    End Function

    ''' <summary>
    ''' Reads or overwrites Iketa characters from 1-based position Ibasyo, as Iflug selects. With 1
    ''' it reads, with 2 it writes the start of Sinst, and with 3 it writes zeros; any other flag
    ''' returns Sdata.
    ''' </summary>
    Public Function ConvPresDataInsu(ByVal Sdata As String, ByVal Ibasyo As Integer, _
    ByVal Iketa As Integer, ByVal Sinst As String, ByVal Iflug As Integer) As String

        ' A failing Substring skips its assignment, so Sret stays Sdata; this covers Iflug 2 with
        ' empty Sinst and Iflug 3 with Iketa above 8.
        On Error Resume Next

        Dim Slbl As String
        Dim Sret As String

        ConvPresDataInsu = Sdata
        Sret = Sdata
        ' The field must fit in Sdata; e.g. Ibasyo 3 with Iketa 2 needs at least 4 characters.
        If Len(Sdata) < Ibasyo - 1 + Iketa Then Return Sret
        If Len(Sinst) > 0 Then
            If Len(Sinst) < Iketa Then Return Sret
        End If
        Select Case Iflug
          Case 1
            Sret = Sdata.Substring(Ibasyo - 1, Iketa)                   '現状読込
          Case 2
            Sret = NumStrChangeL(Sdata, Sinst.Substring(0, Iketa), Iketa, Ibasyo)     '読込展開
          Case 3
            Slbl = "00000000"
            Sret = NumStrChangeL(Sdata, Slbl.Substring(0, Iketa), Iketa, Ibasyo)      '初期化
          Case Else
        End Select
        Return Sret

    End Function

    ''' <summary>
    ''' Builds dose text from column 11 of row Irow, read as five 4-character numbers labelled 起 朝 昼
    ''' 夕 寝. Each positive one adds its label, its number and a space.
    ''' </summary>
    Public Function AsaHiruInsu(ByVal Syou As String, ByVal Irow As Integer) As String
        Dim Sasa As String
        Dim Sret As String
        Dim Shiru As String

        Sasa = "" : Shiru = "" : Sret = ""
        Try
            If Len(Spres_drug(IpresNo, 11, Irow)) > 0 Then
                Sasa = Spres_drug(IpresNo, 11, Irow)
                ' E.g. "00000002000000010000" gives "朝2 夕1 ". A value under 20 characters throws,
                ' and the Catch returns "".
                If Val(Sasa.Substring(0, 4)) > 0 Then Shiru = Shiru & "起" & Format(Val(Sasa.Substring(0, 4)), "") & " "
                If Val(Sasa.Substring(4, 4)) > 0 Then Shiru = Shiru & "朝" & Format(Val(Sasa.Substring(4, 4)), "") & " "
                If Val(Sasa.Substring(8, 4)) > 0 Then Shiru = Shiru & "昼" & Format(Val(Sasa.Substring(8, 4)), "") & " "
                If Val(Sasa.Substring(12, 4)) > 0 Then Shiru = Shiru & "夕" & Format(Val(Sasa.Substring(12, 4)), "") & " "
                If Val(Sasa.Substring(16, 4)) > 0 Then Shiru = Shiru & "寝" & Format(Val(Sasa.Substring(16, 4)), "") & " "
                ' Only the first meal-timing word found in Syou is appended, in this order.
                If InStr(Syou, "食後") > 0 Then
                    Shiru = Shiru & "食後"
                ElseIf InStr(Syou, "食直後") > 0 Then
                    Shiru = Shiru & "食直後"
                ElseIf InStr(Syou, "食前") > 0 Then
                    Shiru = Shiru & "食前"
                ElseIf InStr(Syou, "食直前") > 0 Then
                    Shiru = Shiru & "食直前"
                ElseIf InStr(Syou, "食間") > 0 Then
                    Shiru = Shiru & "食間"
                End If
                Sret = Shiru
            End If
        Catch ex As Exception
            '何もせずExit Function
        End Try
        Return Sret
    End Function

End Module
