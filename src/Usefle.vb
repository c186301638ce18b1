' Shared helpers for a Windows Forms program: delimiter-based slicing and replacement of strings,
' null-tolerant conversion of database values, decimal rounding, a reversible text encoding, and
' routines that fill, search, clear and position form controls. The routines keep no state between
' calls, so they can be called in any order. A few build on one another: SeekStrRight ends with
' LeftStrS, and GetOneFileName uses LeftRight and RightRight to split a folder from a file
' pattern. Searches use InStr and InStrRev, so every position is 1-based. Many routines trap
' errors with On Error or Try and return a fallback such as "", 0 or False.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports VB = Microsoft.VisualBasic
Partial Module Usefle

    '=========================================================================================
    '   関数名      : SeekStrChangeL
    '   機能        : 文字列内の指定枚目の文字列を変換して返す
    '   返り値      : 変換後の文字列
    '=========================================================================================
    Public Function SeekStrChangeL(ByVal Sdata As String, ByVal Sinstr As String, ByVal Schange As String, ByVal iNumber As Integer) As String
        ' Replaces the field that ends at the iNumber-th Sinstr. It keeps everything through the
        ' previous delimiter, inserts Schange, and resumes after the iNumber-th delimiter. iPoint2
        ' holds the 1-based start of delimiter n-1, and iPoint3 holds the start of delimiter n.
        ' Every branch trims, so the input's outer spaces are lost.
        Dim iLoop, iCnt As Integer
        Dim iPoint1, iPoint2 As Integer
        Dim iPoint3 As Integer
        Dim Stext As String
        Dim Ssdata As String
        Dim Sedata As String
        Dim Sacdata As String

        ' Trim removes this extra space from each result. It also leaves room after a delimiter at
        ' the very end, so the Len test below can still advance Stext.
        Sdata = Sdata & " "

        Stext = Sdata
        iCnt = 0
        iPoint1 = 0
        iPoint3 = 0
        ' Stext always starts one character after the last match. The next InStr offset is
        ' therefore added to iPoint3 to get an absolute position in Sdata.
        For iLoop = 1 To iNumber
            ' This is reached only after an earlier search failed. Setting iPoint2 equal to
            ' iPoint3 makes the case list below return the text unchanged.
            If iLoop > iCnt + 1 Then
                iPoint2 = iPoint3
                Exit For
            End If
            If InStr(Stext, Sinstr) > 0 Then
                iCnt = iCnt + 1
                ' For "a,b,c " and ",", the first pass gives iPoint3 = 2 and the second gives 2 +
                ' 2 = 4.
                iPoint3 = iPoint3 + InStr(Stext, Sinstr)
                If Len(Sdata) > iPoint3 + 1 Then
                    Stext = Mid(Sdata, iPoint3 + 1)
                End If
                ' This records the start of delimiter n-1. With iNumber = 1 it never runs, and
                ' iPoint2 stays 0.
                If iLoop = iNumber - 1 Then
                    iPoint2 = iPoint3
                End If
            End If
        Next iLoop

        ' This guards against an accumulated position past the end, which can happen when Stext
        ' was not advanced.
        If iPoint3 > Len(Sdata) Then
            Sacdata = Sdata
            Sacdata = Trim(Sacdata)

        ElseIf iPoint2 > 1 And iPoint2 = iPoint3 Then
            ' There are fewer than iNumber delimiters, so the trimmed input is returned.
            Sacdata = Sdata
            Sacdata = Trim(Sacdata)

        ElseIf iPoint2 = 1 And iPoint3 > 1 Then

            ' Delimiter n-1 sits at position 1. Everything through it is kept, and the text after
            ' delimiter n is appended after Schange.
            Stext = Mid(Sdata, iPoint3 + Len(Sinstr))
            Sacdata = Left(Sdata, iPoint2 + Len(Sinstr) - 1) & Schange & Stext
            Sacdata = Trim(Sacdata)

        ElseIf iPoint2 > 1 And iPoint3 > 1 Then

            ' For "a,b,c" with n = 2, iPoint2 = 2 and iPoint3 = 4. The result keeps "a,", adds
            ' Schange, then adds the text after position 4.
            Ssdata = Left(Sdata, iPoint2 + Len(Sinstr) - 1)
            Stext = Mid(Sdata, iPoint3 + Len(Sinstr))
            Sacdata = Ssdata & Schange & Stext
            Sacdata = Trim(Sacdata)

        ElseIf iPoint2 = 0 And iPoint3 = 1 Then
            ' The first and only counted delimiter starts the text. It is dropped and nothing is
            ' inserted.
            Stext = Mid(Sdata, iPoint3 + Len(Sinstr))
            Sacdata = Stext
            Sacdata = Trim(Sacdata)

        ElseIf iPoint2 = 0 And iPoint3 > 1 Then
            ' With n = 1, the first field is replaced by Schange, and the text after the first
            ' delimiter follows.
            Stext = Mid(Sdata, iPoint3 + Len(Sinstr))
            Sacdata = Schange & Stext
            Sacdata = Trim(Sacdata)

        Else
            ' No delimiter was found, so only the trimmed Schange is returned.
            Sacdata = Trim(Schange)

        End If

        SeekStrChangeL = Sacdata


    End Function
    '=========================================================================================
    '   関数名      : StrPartChoice
    '   機能        : 文字列内の指定された前後をあたえて一部を抽出する
    '   返り値      : 抽出できたらTrue
    '=========================================================================================
    Public Function StrPartChoice(ByVal Sdata As String, ByVal Sfrom As String, ByVal Sto As String, ByVal Ino As Integer, ByRef Sleft As String, ByVal Bleft As Boolean, ByRef Smid As String, ByVal BmidF As Boolean, ByVal BmidT As Boolean, ByRef Sright As String, ByVal Bright As Boolean) As Boolean

        ' Finds the Ino-th block that opens with Sfrom and closes with Sto, and splits Sdata
        ' around it. Sleft gets the text before the opener, Smid the block body, and Sright the
        ' text after the closer. For "a[b]c[d]e" with "[", "]" and Ino 2, the results are Sleft
        ' "a[b]c", Smid "d" and Sright "e". It returns True when a block is chosen. It returns
        ' False when Ino < 1 or Sfrom runs out first; the outputs then keep the previous pass's
        ' values.
        Dim iLoop, iCnt As Integer
        Dim iPoint1, iPoint2 As Integer
        Dim iPoint3 As Integer
        Dim Stext As String
        Dim Sleftx As String
        Dim Srightx As String
        Dim Bflug As Boolean
        Dim Bflug2 As Boolean

        Bflug = False

        iCnt = 0
        iPoint1 = 0
        iPoint3 = 0

        Bflug2 = False

        Smid = ""
        Sleft = ""
        Sright = ""

        Stext = ""
        Sleftx = ""
        Srightx = ""

        Stext = Sdata
        iCnt = 0
        iPoint1 = 0
        iPoint3 = 0

        ' iCnt and iLoop always advance together, so either one counts the blocks visited.
        For iLoop = 1 To Ino


            iCnt = iCnt + 1

            '開始と終わりが見つかりません
            If InStr(Stext, Sfrom) <= 0 Then
                ' No further opener exists, so the loop ends with Bflug2 still False.
                Exit For
            End If

            ' On the first pass, the text before the first Sfrom becomes Sleft. Stext keeps only
            ' what follows that opener.
            If Bflug = False Then
                '左側

                Sleft = Left(Stext, InStr(Stext, Sfrom) - 1)

                Stext = Mid(Stext, InStr(Stext, Sfrom) + Len(Sfrom))

            Else


                ' With identical markers, the previous closer doubles as the next opener. The old
                ' opener and body move into Sleft, and Stext becomes the text after that shared
                ' marker.
                If Sfrom = Sto Then

                    Sleft = Sleft & Sfrom & Smid

                    Stext = Mid(Stext, InStr(Stext, Sfrom) + Len(Sfrom))

                Else


                    ' The previous opener, body and closer move into Sleft, together with the text
                    ' up to the next opener. Searching now continues in the old Sright.
                    Sleft = Sleft & Sfrom & Smid & Sto & Left(Sright, InStr(Sright, Sfrom) - 1)

                    Stext = Mid(Sright, InStr(Sright, Sfrom) + Len(Sfrom))

                End If

            End If
            '真ん中
            If InStr(Stext, Sto) > 0 Then
                ' When a closer exists, Sleft & Sfrom & Smid & Sto & Sright rebuilds the whole
                ' input.
                Smid = Left(Stext, InStr(Stext, Sto) - 1)
                Sright = Mid(Stext, InStr(Stext, Sto) + Len(Sto))
            Else
                ' With no closer, the body runs to the end and Sright is empty. The stop test
                ' below then ends the search.
                Smid = Stext
                Sright = ""
            End If

            'フラグ
            Bflug = True

            '----------------最後なら-------
            If iCnt = Ino Or iLoop = Ino Or Len(Sright) < 1 Then


                '前 fromを付ける
                '左
                If Bleft = True And Len(Sleft) > 0 Then
                    ' The selection stops at the Ino-th block or when nothing follows it. An early
                    ' stop therefore returns the last block found, even if it is before Ino. Each
                    ' flag adds a marker back onto its piece only when that piece is non-empty.
                    Sleft = Sleft & Sfrom
                End If

                If BmidF = True And Len(Smid) > 0 Then
                    Smid = Sfrom & Smid
                End If
                If BmidT = True And Len(Smid) > 0 Then
                    Smid = Smid & Sto
                End If
                If Bright = True And Len(Sright) > 0 Then
                    Sright = Sto & Sright
                End If

                Bflug2 = True


                Exit For


            End If
        Next iLoop

        ' Only the stop branch sets the result to True.
        StrPartChoice = Bflug2


    End Function
    '=========================================================================================
    '   関数名      : StrPartChange
    '   機能        : 文字列内の指定された前後をあたえて一部を変更する
    '   返り値      : 変更できたらTrue
    '=========================================================================================
    Public Function StrPartChange(ByRef Sdata As String, ByVal Schange As String, ByVal Sfrom As String, ByVal Sto As String, ByVal Ino As Integer, ByVal Ilast As Integer, ByVal Bfrom As Boolean, ByVal Bto As Boolean, ByVal Blast As Boolean) As Boolean

        ' Scans Sdata the same way as StrPartChoice and replaces the body of the Ino-th Sfrom…Sto
        ' block with Schange. Sdata is updated in place only on success. The scan never stops
        ' early when nothing follows a block, so fewer than Ino openers leaves Sdata untouched and
        ' returns False.
        Dim iLoop, iCnt As Integer
        Dim iPoint1, iPoint2 As Integer
        Dim iPoint3 As Integer

        Dim Stext As String
        Dim Sleftx As String
        Dim Srightx As String
        Dim Smid As String

        Dim Bflug As Boolean
        Dim Bflug2 As Boolean

        Bflug = False

        iCnt = 0
        iPoint1 = 0
        iPoint3 = 0

        Bflug2 = False

        Stext = ""
        Sleftx = ""
        Srightx = ""
        Smid = ""

        Stext = Sdata
        iCnt = 0
        iPoint1 = 0
        iPoint3 = 0

        For iLoop = 1 To Ino


            iCnt = iCnt + 1

            '開始と終わりが見つかりません
            If InStr(Stext, Sfrom) <= 0 Then
                ' Too few openers were found; Sdata stays as passed in.
                Exit For
            End If

            If Bflug = False Then
                '左側

                Sleftx = Left(Stext, InStr(Stext, Sfrom) - 1)

                Stext = Mid(Stext, InStr(Stext, Sfrom) + Len(Sfrom))

            Else
                ' This accumulates the left part exactly as in StrPartChoice, so Sleftx & Sfrom &
                ' Smid & Sto & Srightx matches the scanned text.
                If Sfrom = Sto Then

                    Sleftx = Sleftx & Sfrom & Smid

                    Stext = Mid(Stext, InStr(Stext, Sfrom) + Len(Sfrom))

                Else

                    Sleftx = Sleftx & Sfrom & Smid & Sto & Left(Srightx, InStr(Srightx, Sfrom) - 1)

                    Stext = Mid(Srightx, InStr(Srightx, Sfrom) + Len(Sfrom))

                End If

            End If
            '真ん中
            If InStr(Stext, Sto) > 0 Then
                Smid = Left(Stext, InStr(Stext, Sto) - 1)
                Srightx = Mid(Stext, InStr(Stext, Sto) + Len(Sto))
            Else
                Smid = Stext
                Srightx = ""
            End If

            'フラグ
            Bflug = True

            '----------------最後なら-------
            If iCnt = Ino Or iLoop = Ino Then


                '前 fromを付ける
                If Bfrom = False Then
                    ' A False flag puts the opener back before the replacement. True drops it.
                    Schange = Sfrom & Schange

                End If

                'toを付ける
                If Ilast = iLoop Then
                    '最後
                    If Blast = True Then
                        ' The branch is chosen by whether this block number equals Ilast. This
                        ' stop is reached only when iLoop = Ino, so the test compares Ilast with
                        ' Ino.
                        Schange = Schange & Sto

                    End If
                Else
                    ' For "a[b]c" with Schange "X", Ino 1, Ilast 0 and both flags False, Schange
                    ' becomes "[X]" and Sdata becomes "a[X]c".
                    If Bto = False Then
                        Schange = Schange & Sto

                    End If

                End If

                ' The old body is discarded. When no closer was found, Srightx is empty, so the
                ' old tail is replaced as well.
                Sdata = Sleftx & Schange & Srightx

                Bflug2 = True


                Exit For


            End If
        Next iLoop

        ' The result is True only when the splice above ran.
        StrPartChange = Bflug2

    End Function

    '=========================================================================================
    '   関数名      : StrChange
    '   機能        : 文字列内の指定された文字列を変換して返す
    '   返り値      : 変換後の文字列
    '=========================================================================================
    Public Function StrChange(ByVal Sdata As String, ByVal Sinstr As String, ByVal Schange As String) As String

        ' Replaces only the first Sinstr with Schange. When Sinstr is absent, it returns "" rather
        ' than the input.
        Dim Ssdata, Sedata, Sacdata As String

        ' Trim removes this added space again, along with any outer spaces of the input.
        Sdata = Sdata & " "

        If InStr(Sdata, Sinstr) > 0 Then
            Ssdata = Left(Sdata, InStr(Sdata, Sinstr) - 1)
            Sedata = Mid(Sdata, InStr(Sdata, Sinstr) + Len(Sinstr))
            Sacdata = Ssdata & Schange & Sedata
            Sacdata = Trim(Sacdata)
        Else
            Sacdata = ""
        End If

        StrChange = Sacdata
    End Function

    '=========================================================================================
    '   関数名      : StrChangeAll
    '   機能        : 文字列内の指定された文字列をすべて変換して返す
    '   返り値      : 変換後の文字列
    '=========================================================================================
    Public Function StrChangeAll(ByVal Sdata As String, ByVal Sinstr As String, ByVal Schange As String) As String
        ' Replaces every Sinstr with Schange, working left to right on a growing copy of Sdata.
        Dim Spoint As Integer
        Dim Ssdata, Sedata, Sacdata As String
        Dim Sp As Integer

        Sp = 1
        Spoint = InStr(Sp, Sdata, Sinstr)

        While Spoint <> 0

            Ssdata = Left(Sdata, Spoint - 1)
            Sedata = Right(Sdata, Len(Sdata) - (Spoint + Len(Sinstr) - 1))
            Sdata = Ssdata & Schange & Sedata

            ' The next search starts just after the inserted text, so matches created by Schange
            ' are not replaced again. For "aXa" with "a"→"aa", the result is "aaXaa".
            Sp = Len(Ssdata) + Len(Schange) + 1
            Spoint = InStr(Sp, Sdata, Sinstr)

        End While

        StrChangeAll = Sdata
    End Function
    '=========================================================================================
    '   関数名      : LeftStrC
    '   機能        : 指定された文字を左側を含め返す
    '   返り値      : 指定左の文字列
    '   備考        : 2001.06.01
    '=========================================================================================
    Public Function LeftStrC(ByVal Sdata As String, ByVal Sinstr As String) As String

        ' Returns the text through the first Sinstr, including it. Returns "" when Sinstr is
        ' absent.
        If InStr(Sdata, Sinstr) > 0 Then
            LeftStrC = Left(Sdata, InStr(Sdata, Sinstr) - 1) & Sinstr
        Else
            LeftStrC = ""
        End If

    End Function
    '=========================================================================================
    '   関数名      : LeftStrSC
    '   機能        : 指定された文字を左側を含め返す
    '   返り値      : 指定左の文字列
    '   備考        : 2001.06.01
    '=========================================================================================
    Public Function LeftStrSC(ByVal Sdata As String, ByVal Sinstr As String) As String

        ' Like LeftStrC, but returns the whole input when Sinstr is absent.
        If InStr(Sdata, Sinstr) > 0 Then
            LeftStrSC = Left(Sdata, InStr(Sdata, Sinstr) - 1) & Sinstr
        Else
            LeftStrSC = Sdata
        End If

    End Function

    '=========================================================================================
    '   関数名      : LeftStrS
    '   機能        : 指定された文字を左で返す
    '   返り値      : 指定左の文字列
    '   備考        : 2001.06.01
    '=========================================================================================
    Public Function LeftStrS(ByVal Sdata As String, ByVal Sinstr As String) As String

        ' Returns the text before the first Sinstr, or the whole input when it is absent.
        ' SeekStrRight relies on this to take a field that runs to the end.
        If InStr(Sdata, Sinstr) > 0 Then
            LeftStrS = Left(Sdata, InStr(Sdata, Sinstr) - 1)
        Else
            LeftStrS = Sdata
        End If

    End Function

    '=========================================================================================
    '   関数名      : LeftStr
    '   機能        : 指定された文字を左で返す
    '   返り値      : 指定左の文字列
    '   備考        : 2001.06.01
    '=========================================================================================
    Public Function LeftStr(ByVal Sdata As String, ByVal Sinstr As String) As String

        ' Returns the text before the first Sinstr, or "" when it is absent.
        If InStr(Sdata, Sinstr) > 0 Then
            LeftStr = Left(Sdata, InStr(Sdata, Sinstr) - 1)
        Else
            LeftStr = ""
        End If

    End Function

    '=========================================================================================
    '   関数名      : RightStr
    '   機能        : 指定された文字の右を返す
    '   返り値      : 指定右の文字列
    '=========================================================================================
    Public Function RightStr(ByVal Sdata As String, ByVal Sinstr As String) As String

        If InStr(Sdata, Sinstr) > 0 Then
            ' Text after the first Sinstr; "" when it is absent.
            RightStr = Mid(Sdata, InStr(Sdata, Sinstr) + Len(Sinstr))
        Else
            RightStr = ""
        End If

    End Function

    '=========================================================================================
    '   関数名      : RightStrS
    '   機能        : 指定された文字の右を返す
    '   返り値      : 指定右の文字列
    '=========================================================================================
    Public Function RightStrS(ByVal Sdata As String, ByVal Sinstr As String) As String

        If InStr(Sdata, Sinstr) > 0 Then
            ' As RightStr, but Sdata unchanged when Sinstr is absent.
            RightStrS = Mid(Sdata, InStr(Sdata, Sinstr) + Len(Sinstr))
        Else
            RightStrS = Sdata
        End If

    End Function

    '=========================================================================================
    '   関数名      : LeftRight / RightRight
    '   機能        : 最後の指定文字の左 / 右を返す
    '=========================================================================================
    Public Function LeftRight(ByVal Sdata As String, ByVal Sinstr As String) As String

        ' Returns the text before the last Sinstr, or "" when it is absent. GetOneFileName uses
        ' this to get the folder part of a path.
        If InStrRev(Sdata, Sinstr) > 0 Then
            LeftRight = Left(Sdata, InStrRev(Sdata, Sinstr) - 1)
        Else
            LeftRight = ""
        End If

    End Function

    Public Function RightRight(ByVal Sdata As String, ByVal Sinstr As String) As String

        ' Returns the text after the last Sinstr, or the whole input when it is absent.
        ' GetOneFileName uses this for the file pattern.
        If InStrRev(Sdata, Sinstr) > 0 Then
            RightRight = Mid(Sdata, InStrRev(Sdata, Sinstr) + Len(Sinstr))
        Else
            RightRight = Sdata
        End If

    End Function

    '=========================================================================================
    '   関数名      : SeekStrRight
    '   機能        : n個目の区切り文字の右の項目を返す（次の区切り文字または末尾まで）
    '   返り値      : 項目、区切り文字がn個ないときは""
    '=========================================================================================
    Public Function SeekStrRight(ByVal Sdata As String, ByVal Sinstr As String, ByVal n As Integer) As String
        ' Iiti holds the 1-based position of the latest delimiter found.
        Dim Iiti As Integer

        ' Starting at 1 - Len makes the first search begin at position 1. With n = 0 the loop is
        ' skipped, and the first field is returned.
        Iiti = 1 - Len(Sinstr)
        For i As Integer = 1 To n
            Iiti = InStr(Iiti + Len(Sinstr), Sdata, Sinstr)
            If Iiti = 0 Then Return ""
        Next
        Sdata = Mid(Sdata, Iiti + Len(Sinstr))
        ' For "a,b,c", "," and n = 1, the text after position 2 is "b,c", and LeftStrS cuts it to
        ' "b". With n = 2 the result is "c".
        Return LeftStrS(Sdata, Sinstr)

    End Function

    '=========================================================================================
    '   関数名      : SeekStrLeft
    '   機能        : n個目の区切り文字の左の項目を返す
    '   返り値      : 項目、区切り文字がn個ないときは""
    '=========================================================================================
    Public Function SeekStrLeft(ByVal Sdata As String, ByVal Sinstr As String, ByVal n As Integer) As String
        ' Returns the field that ends at the n-th delimiter. Istart is where the search for that
        ' delimiter began. n is expected to be 1 or more. A last field with no delimiter after it
        ' returns "".
        Dim Istart, Iiti As Integer

        Iiti = 1 - Len(Sinstr)
        For i As Integer = 1 To n
            Istart = Iiti + Len(Sinstr)
            Iiti = InStr(Istart, Sdata, Sinstr)
            If Iiti = 0 Then Return ""
        Next
        ' For "a,b,c" with n = 2, Istart = 3 and Iiti = 4, so one character, "b", is returned.
        Return Mid(Sdata, Istart, Iiti - Istart)

    End Function

    '=========================================================================================
    '   関数名      : NumStrChangeL
    '   機能        : Ibasyo文字目からIketa文字をSnewに置き換えて返す
    '   返り値      : 変換後の文字列、足りないときはそのまま
    '=========================================================================================
    Public Function NumStrChangeL(ByVal Sdata As String, ByVal Snew As String, ByVal Iketa As Integer, ByVal Ibasyo As Integer) As String

        ' The input must reach position Ibasyo + Iketa - 1. Snew may be any length. For "ABCDE",
        ' "xy", Iketa 2 and Ibasyo 2, the result is "AxyDE".
        If Len(Sdata) < Ibasyo + Iketa - 1 Then Return Sdata
        Return Left(Sdata, Ibasyo - 1) & Snew & Mid(Sdata, Ibasyo + Iketa)

    End Function

    '=========================================================================================
    '   関数名      : CheckData
    '   機能        : ファイルが存在し読み込めるかを調べる
    '=========================================================================================
    Public Function CheckData(ByVal Spath As String) As Boolean

        ' Opening for read and closing at once checks both existence and read access. Any failure
        ' shows a message box with the path before returning False.
        Try
            System.IO.File.OpenRead(Spath).Close()
            CheckData = True
        Catch ex As Exception
            MsgBox("ファイルが読み込めません。" & vbCrLf & Spath, MsgBoxStyle.Exclamation)
            CheckData = False
        End Try

    End Function

    '=========================================================================================
    '   関数名      : BoxID
    '   機能        : コンボボックスのサーチ
    '=========================================================================================
    Public Function BoxID(ByVal oBox As ComboBox, ByVal iNum As Integer) As Boolean
        ' Selects the first item whose leading iNum characters equal the typed number, zero-padded
        ' to iNum digits. Returns True when an item is selected. Empty or non-numeric text, or a
        ' value outside the Short range, jumps to ErrJump and returns False.
        On Error GoTo ErrJump

        Dim wID As String = ""
        Dim i As Integer = 0

        BoxID = False

        wID = Microsoft.VisualBasic.Left(ChrCnd(Trim(oBox.Text)), iNum)
        ' With iNum 3 and typed "7", CShort gives 7, and Format with "000" gives "007".
        wID = Format(CShort(wID), New String("0"c, iNum))

        For i = 0 To oBox.Items.Count - 1

            ' Only the first iNum characters of each item are compared, so items may carry a name
            ' after their code.
            If (Microsoft.VisualBasic.Left(CStr(oBox.Items(i)), iNum) = wID) Then
                oBox.SelectedIndex = i
                BoxID = True
                Exit Function
            End If
        Next
        Exit Function
ErrJump:
        '===================================================================================
        BoxID = False

    End Function

    '=========================================================================================
    '   関数名      : StrCheck
    '=========================================================================================
    Public Function StrCheck(ByVal Sdata As Object) As String
        ' A database null becomes "". Any other value is converted implicitly, which Option Strict
        ' Off allows. A failed conversion returns "".
        On Error GoTo ErrJump

        If IsDBNull(Sdata) Then

            StrCheck = ""

        Else

            StrCheck = Sdata

        End If

        Exit Function

ErrJump:
        '===================================================================================
        StrCheck = ""

    End Function

    '=========================================================================================
    '   関数名      : ValCheck
    '=========================================================================================
    Public Function ValCheck(ByVal Sdata As Object) As Decimal
        ' A null or non-numeric value gives 0. Otherwise the value is converted to Decimal, and a
        ' conversion error also gives 0.
        On Error GoTo ErrJump

        If IsDBNull(Sdata) Or Not (IsNumeric(Sdata)) Then

            ValCheck = 0

        Else

            ValCheck = Sdata

        End If

        Exit Function

ErrJump:
        '===================================================================================
        ValCheck = 0

    End Function
    '=========================================================================================
    '   関数名      : DateCheck
    '=========================================================================================
    Public Function DateCheck(ByVal Sdata As Object) As Date
        ' A null, or a value that cannot become a Date, yields the same fixed default date,
        ' converted from the string literal.
        On Error GoTo ErrJump

        If IsDBNull(Sdata) Then

            DateCheck = "1900/1/1"

        Else

            DateCheck = Sdata

        End If

        Exit Function

ErrJump:
        '===================================================================================
        DateCheck = "1900/1/1"

    End Function
    '=========================================================================================
    '   関数名      : BoolCheck
    '=========================================================================================
    Public Function BoolCheck(ByVal Sdata As Object) As Boolean
        ' Null and conversion failures give False through the implicit conversion of 0.
        On Error GoTo ErrJump

        If IsDBNull(Sdata) Then

            BoolCheck = 0

        Else

            BoolCheck = Sdata

        End If

        Exit Function

ErrJump:
        '===================================================================================
        BoolCheck = 0

    End Function

    '=========================================================================================
    '   関数名      : SisyaGonyu
    '   機能        : 四捨五入をする
    '=========================================================================================
    Public Function SisyaGonyu(ByVal DEdata As Decimal, ByVal Iketa As Integer) As Decimal
        ' Rounds half away from zero to Iketa decimal places. A negative Iketa rounds to tens,
        ' hundreds and so on.
        Dim DEkeisan As Double
        Dim Dedx As Decimal


        ' For 2.345 and Iketa 2, the scale is 100: 234.5 + 0.5 floors to 235, giving 2.35. For
        ' -2.345, -234.5 - 0.5 ceils to -235, giving -2.35. Zero takes the second branch and stays
        ' 0.
        DEkeisan = 10 ^ Iketa

        ' The arithmetic runs in Decimal, so exact decimal halves are rounded as written.
        If DEdata > 0 Then
            'Floor 与えられた数値以下の、最大の整数値を求める関数
            Dedx = (Math.Floor(DEdata * CDec(DEkeisan) + 0.5D)) / CDec(DEkeisan)
        Else
            'Ceiling:与えられた数値以上の、最小の整数値を求める関数
            Dedx = (Math.Ceiling(DEdata * CDec(DEkeisan) - 0.5D)) / CDec(DEkeisan)
        End If

        SisyaGonyu = Dedx

    End Function


    '=========================================================================================
    '   関数名      : isWindowsNT
    '   機能        : OSの種類判別
    '   返り値      : True [NT系] False [95/98]
    '=========================================================================================
    Public Function isWindowsNT() As Boolean

        ' ----------------------------------------
        ' WinNT系ならTrue  / Win95/98 ならFalseを返す

        If GetVersion() > 100000000 Then
            ' A GetVersion result above the threshold is treated as not NT, and anything else as
            ' NT.
            isWindowsNT = False
        Else
            isWindowsNT = True
        End If

    End Function
    '=========================================================================================
    '   関数名      : GetCurrentDir
    '=========================================================================================
    Public Function GetCurrentDir() As String
        ' Guarantees a trailing backslash, so a file name can be appended directly.
        Dim Sdata As String

        Sdata = CurDir()

        If Right(Sdata, 1) <> "\" Then
            GetCurrentDir = Sdata & "\"
        Else
            GetCurrentDir = Sdata
        End If
    End Function

    '=========================================================================================
    '   関数名      : GetOneFileName
    '=========================================================================================
    Public Function GetOneFileName(ByVal Sdata As String) As String

        ' Returns one file path for a name, a wildcard pattern or a folder. It returns "" for
        ' empty input or when no listed file matches.
        Dim iLoop As Integer
        Dim Sfile(0) As String

        Sfile(0) = ""

        GetOneFileName = ""

        If Len(Sdata) >= 1 Then

            ' A name with a dot and no wildcard is returned as given, without checking that it
            ' exists.
            If InStr(Sdata, ".") > 0 And InStr(Sdata, "*") <= 0 Then

                GetOneFileName = Sdata

            Else
                If InStr(Sdata, ".") > 0 And InStr(Sdata, "*") > 0 Then

                    ' The input is split at the last backslash into a folder and a pattern such as
                    ' "*.txt".
                    Sfile = System.IO.Directory.GetFiles(LeftRight(Sdata, "\"), RightRight(Sdata, "\"))

                ElseIf InStr(Sdata, ".") <= 0 Then

                    ' Input with no dot is treated as a folder, and all of its files are listed.
                    Sfile = System.IO.Directory.GetFiles(Sdata)

                End If


                ' GetUpperBound is -1 for an empty result.
                If Sfile.GetUpperBound(0) > -1 Then

                    For iLoop = Sfile.GetLowerBound(0) To Sfile.GetUpperBound(0)
                        ' The first path containing both a backslash and a dot wins.
                        ' Directory.GetFiles does not promise any order.
                        If InStr(Sfile(iLoop), "\") > 0 And InStr(Sfile(iLoop), ".") > 0 Then
                            GetOneFileName = Sfile(iLoop)
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

    End Function
    '=========================================================================================
    '   関数名      : Frm_Center
    '   機能        : Formを画面の中央に置く
    '=========================================================================================
    Public Function Frm_Center(ByRef FRM As Form) As Boolean

        ' Uses the full primary-screen bounds. A form larger than the screen on an axis is pinned
        ' to 0 there. The function always returns True.
        Dim sForm As Form
        sForm = FRM

        If Screen.PrimaryScreen.Bounds.Width < sForm.Width Then
            sForm.Left = 0
        Else
            ' With a 1920-pixel-wide screen and an 800-pixel-wide form, Left becomes 560.
            sForm.Left = CInt((Screen.PrimaryScreen.Bounds.Width - sForm.Width) / 2)
        End If

        If Screen.PrimaryScreen.Bounds.Height < sForm.Height Then
            sForm.Top = 0
        Else
            sForm.Top = CInt((Screen.PrimaryScreen.Bounds.Height - sForm.Height) / 2)
        End If

        sForm = Nothing
        Frm_Center = True
        Exit Function

    End Function
    '=========================================================================================
    '   関数名      : FormLoad
    '   機能        : Formが開いているか
    '=========================================================================================
    Public Function FormLoad(ByVal Sdata As String) As Boolean

        ' Compares form Name values, not captions. It returns True when any open form matches.
        Dim iLoop As Integer

        FormLoad = False

        For iLoop = 0 To Application.OpenForms.Count - 1
            If Application.OpenForms(iLoop).Name = Sdata Then
                FormLoad = True
                Exit For
            End If
        Next iLoop

    End Function
    '=========================================================================================
    '   関数名      : FormEnabled
    '   機能        : Formの指定されたName以外をEnabledする
    '=========================================================================================
    Public Sub FormEnabled(ByVal Sdata As String, ByVal Bflug As Boolean)

        ' Sets Enabled on every open form except the one named Sdata. Passing False makes that
        ' form act modal, and calling again with True restores the rest.
        Dim iLoop As Integer
        Dim Sform As String


        For iLoop = 0 To My.Application.OpenForms.Count - 1
            Sform = My.Application.OpenForms.Item(iLoop).Name
            If Sform <> Sdata Then
                My.Application.OpenForms.Item(iLoop).Enabled = Bflug
            End If

        Next iLoop

    End Sub
    '=========================================================================================
    '   関数名      : InitField
    '   機能        : FormのControlsの初期化
    '=========================================================================================
    Public Sub InitField(ByVal FRM As Form)
        ' Only the form's direct Controls are visited, so controls inside containers keep their
        ' values.
        Dim iLoop As Integer


        For iLoop = 0 To FRM.Controls.Count - 1

            If TypeOf FRM.Controls(iLoop) Is ListBox Then
                ' ListBox and CheckBox controls are only repainted; their contents stay as they
                ' are.
                FRM.Controls(iLoop).Update()
            End If

            If TypeOf FRM.Controls(iLoop) Is TextBox Then
                ' A TextBox named DUMMY keeps its text and colour. Every other TextBox is cleared
                ' and given the same grey back colour as ComboBoxes.
                If FRM.Controls(iLoop).Name <> "DUMMY" Then
                    FRM.Controls(iLoop).Text = ""
                    FRM.Controls(iLoop).BackColor = System.Drawing.Color.FromArgb(255, 100, 100, 100)
                End If

            End If

            If TypeOf FRM.Controls(iLoop) Is ComboBox Then
                FRM.Controls(iLoop).Text = ""
                FRM.Controls(iLoop).BackColor = System.Drawing.Color.FromArgb(255, 100, 100, 100)
            End If

            If TypeOf FRM.Controls(iLoop) Is CheckBox Then
                FRM.Controls(iLoop).Update()
            End If

            If TypeOf FRM.Controls(iLoop) Is Label Then

                ' Only labels whose names begin with "FL" are cleared, so fixed captions survive.
                If Left(FRM.Controls(iLoop).Name, 2) = "FL" Then
                    FRM.Controls(iLoop).Text = ""
                End If

            End If

        Next iLoop

    End Sub
    '=========================================================================================
    '   関数名      : SelCtlTe
    '   機能        : TextBoxの指定領域
    '=========================================================================================
    Public Sub SelCtlTe(ByVal Ctl As TextBox)

        ' Selects all of the text, for example so that typing replaces it. Empty text gives a
        ' zero-length selection.
        Ctl.SelectionStart = 0

        If Len(Ctl.Text) > 0 Then
            Ctl.SelectionLength = Len(Ctl.Text)
        Else
            Ctl.SelectionLength = 0
        End If

    End Sub
    '=========================================================================================
    '   関数名      : ComboNumSet
    '   機能        : コンボボックスのセットNum
    '=========================================================================================
    Public Sub ComboNumSet(ByRef Ctl As ComboBox, ByVal Dmin As Double, ByVal Dmax As Double, ByVal Dnotch As Double, ByVal Sformat As String, ByVal Bspace As Boolean)
        ' The loop variable is a Double, so fractional steps such as 0.5 work. Dnotch must be
        ' non-zero, and a step pointing away from Dmax adds no values.
        Dim iLoop As Double

        Ctl.Items.Clear()

        Ctl.BeginUpdate()

        If Bspace Then
            Ctl.Items.Add("")
        End If

        ' Each value is stored as its formatted string, so later lookups by text must use the same
        ' Sformat.
        For iLoop = Dmin To Dmax Step Dnotch
            Ctl.Items.Add(Format(iLoop, Sformat))
        Next

        Ctl.EndUpdate()
    End Sub

    '=========================================================================================
    '   関数名      : ComboSet
    '   機能        : コンボボックスのセット
    '=========================================================================================
    Public Sub ComboSet(ByRef Ctl As ComboBox, ByVal Dmin As Double, ByVal Dmax As Double, ByVal Dnotch As Double, ByVal Sformat As String)
        ' Same as ComboNumSet without the optional blank first entry.
        Dim iLoop As Double

        Ctl.Items.Clear()

        Ctl.BeginUpdate()

        For iLoop = Dmin To Dmax Step Dnotch
            Ctl.Items.Add(Format(iLoop, Sformat))
        Next

        Ctl.EndUpdate()
    End Sub

    '=========================================================================================
    '   関数名      : SelCtlCo
    '   機能        : ComboBoxの指定領域
    '=========================================================================================
    Public Sub SelCtlCo(ByVal Ctl As ComboBox)

        ' Same as SelCtlTe, for the editable text of a ComboBox.
        Ctl.SelectionStart = 0

        If Len(Ctl.Text) > 0 Then
            Ctl.SelectionLength = Len(Ctl.Text)
        Else
            Ctl.SelectionLength = 0
        End If

    End Sub

    '=========================================================================================
    '   関数名      : comboID
    '   機能        : コンボボックスのサーチ
    '=========================================================================================
    Public Function ComboID(ByVal oBox As ComboBox, ByVal Sdata As String) As Integer

        ' Returns the index of the first item whose text equals Sdata.
        On Error GoTo ErrJump

        Dim i As Integer = 0

        ' Index 0 is returned both for a match on the first item and when nothing matches or an
        ' item cannot be converted to String.
        ComboID = 0

        For i = 0 To oBox.Items.Count - 1

            If CType(oBox.Items(i), String) = Sdata Then
                ComboID = i
                Exit Function
            End If

        Next
        Exit Function

ErrJump:
        '===================================================================================
        ComboID = 0

    End Function

    '=========================================================================================
    '   関数名      : TextEdit
    '   機能        : 指定部分の置き換え
    '=========================================================================================
    Public Sub TextEdit(ByRef ObjT As TextBox, ByVal Sdata As String, ByRef Istart As Integer, ByRef Iselect As Integer, ByVal Sfront As String, ByVal Srear As String)
        ' Replaces Iselect characters at the 0-based Istart with Sfront & Sdata & Srear. Iselect
        ' is capped at the box's current selection length. A range that runs past the end is moved
        ' back to fit.
        If ObjT.SelectionLength < Iselect Then Iselect = ObjT.SelectionLength
        If Len(ObjT.Text) < Iselect + Istart Then
            Istart = Istart - Iselect
            If Len(ObjT.Text) < Iselect + Istart Then Istart = Len(ObjT.Text) - Iselect
        End If
        ' For "abcdef" with Istart 2, Iselect 2 and Sdata "X", the result is "ab" & "X" & "ef",
        ' which is "abXef".
        ObjT.Text = Microsoft.VisualBasic.Left(ObjT.Text, Istart) & Sfront & Sdata & Srear & Microsoft.VisualBasic.Right(ObjT.Text, Len(ObjT.Text) - Iselect - Istart)
        ' Both ByRef values are returned for the caller to place the caret. Istart moves past
        ' Sdata only, not past Sfront or Srear.
        Istart = Istart + Len(Sdata)
        Iselect = 0
    End Sub

    '=========================================================================================
    '   関数名      : ChrAngou
    '   機能        : 文字列の暗号化（Bflug=True）・復号（Bflug=False）
    '=========================================================================================
    Public Function ChrAngou(ByVal Stext As String, ByVal Bflug As Boolean, ByVal Ikey As Integer) As String

        ' Encodes by writing each character's Asc code followed by ":", then writing every
        ' character of that text as its Asc value plus Ikey. Decoding reverses both steps. The
        ' same Ikey must be used in both directions. Any error returns "".
        Dim Iloop As Integer
        Dim Ipoint As Integer
        Dim iLen As Integer
        Dim Sdata As String
        Dim Sangou As String
        Dim Sdata2 As String

        Sdata = ""
        Sangou = ""
        Sdata2 = ""
        On Error GoTo ErrJump

        ' Keys outside 1–30 are replaced by 8. This keeps each shifted digit or colon code at
        ' exactly two digits, which the decoder relies on.
        If Ikey < 1 Or Ikey > 30 Then
            Ikey = 8
        End If

        iLen = Len(Stext)

        If Bflug = True Then

            ' For "A", this builds "65:".
            For Iloop = 1 To iLen
                Sdata = Sdata & Asc(Mid(Stext, Iloop, 1)) & ":"
            Next

            iLen = Len(Sdata)

            ' With key 8, "6", "5" and ":" become 62, 61 and 66, giving "626166".
            For Iloop = 1 To iLen
                Sangou = Sangou & CType(Asc(Mid(Sdata, Iloop, 1)) + Ikey, Integer)
            Next

            ChrAngou = Sangou

        Else

            ' Each two-digit group loses the key again, so "626166" becomes "545358".
            For Iloop = 1 To iLen Step 2
                Sdata = Sdata & Val(CStr(CType(Mid(Stext, Iloop, 2), Double) - Ikey))
            Next

            ' Each two-digit code is turned back into its character, rebuilding "65:".
            While Sdata <> ""
                Sangou = Sangou & Chr(CType(Left(Sdata, 2), Integer))
                Sdata = Mid(Sdata, 3)
            End While

            Ipoint = 0

            ' Each colon-terminated code becomes one character again, so "65:" gives "A".
            While Sangou <> ""
                Ipoint = InStr(Sangou, ":")
                Sdata2 = Sdata2 & Chr(CType(Left(Sangou, Ipoint - 1), Integer))
                Sangou = Mid(Sangou, Ipoint + 1)
            End While

            ChrAngou = Sdata2

        End If

        Exit Function
ErrJump:

        ' A malformed encoded string, for example one of odd length, leads here and yields "".
        ChrAngou = ""

    End Function
    '=========================================================================================
    '   関数名      : SeekCombo
    '   機能        : コンボボックスの検索
    '   備考        : 2008.09.29
    '=========================================================================================
    Public Function SeekCombo(ByRef objCO As ComboBox, ByVal Smozi As String, ByVal Bflug As Boolean) As Boolean
        ' Reports whether any item matches; the selection is not changed.
        Dim iLoop As Integer
        Dim DicE As DictionaryEntry


        SeekCombo = False

        With objCO

            If Bflug Then
                For iLoop = 0 To .Items.Count - 1
                    ' In key mode, every item must be a DictionaryEntry whose Key is compared as a
                    ' string for exact equality.
                    DicE = .Items(iLoop)
                    If CStr(DicE.Key) = Smozi Then
                        SeekCombo = True
                        Exit For
                    End If
                Next
            Else
                For iLoop = 0 To .Items.Count - 1
                    ' In text mode, any item containing Smid as a substring counts as a match,
                    ' using late-bound conversion of the item.
                    If InStr(.Items(iLoop), Smozi) > 0 Then
                        SeekCombo = True
                        Exit For
                    End If
                Next
            End If
        End With
    End Function

End Module
