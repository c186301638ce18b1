' Converts hiragana text to romaji and provides fixed-width padding, cutting and number-formatting
' helpers for strings, some measured in characters and some in Shift_JIS bytes. HiraRoma drives
' the romaji path: VIHENKAN first merges う followed by a separate ゛ into ヴ, then each character is
' looked up in a table, NHENKAN optionally tidies doubled n, and THENKAN collapses small-kana
' spellings. HiraRoma also fills the module-level h1, h2 and nmax that THENKAN scans, so THENKAN
' only works after HiraRoma has set them. ChrSel keeps its working values in module-level
' variables that it resets on each call.
Option Strict Off
Option Explicit On
Partial Module Usefle


    ''' <summary>
    ''' Builds both lookup tables on every call and then maps each character to romaji. For example,
    ''' きゃっと becomes kilyaltsuto before THENKAN turns it into kyatto, or KYATTO when size is "L".
    ''' </summary>
    Public Function HiraRoma(ByRef str As String, ByRef size As String, ByRef op As Short) As String
        Dim i As Integer
        Dim moji, OutStr, koji, kana As String
        ' Slot 0 stays unused; slot n holds the romaji for the nth character of kana, so the two
        ' must keep the same order.
        Dim romaji(100) As String
        romaji(1) = "a"
        romaji(2) = "i"
        romaji(3) = "u"
        romaji(4) = "e"
        romaji(5) = "o"
        romaji(6) = "ka"
        romaji(7) = "ki"
        romaji(8) = "ku"
        romaji(9) = "ke"
        romaji(10) = "ko"
        romaji(11) = "sa"
        romaji(12) = "shi"
        romaji(13) = "su"
        romaji(14) = "se"
        romaji(15) = "so"
        romaji(16) = "ta"
        romaji(17) = "chi"
        romaji(18) = "tsu"
        romaji(19) = "te"
        romaji(20) = "to"
        romaji(21) = "na"
        romaji(22) = "ni"
        romaji(23) = "nu"
        romaji(24) = "ne"
        romaji(25) = "no"
        romaji(26) = "ha"
        romaji(27) = "hi"
        romaji(28) = "fu"
        romaji(29) = "he"
        romaji(30) = "ho"
        romaji(31) = "ma"
        romaji(32) = "mi"
        romaji(33) = "mu"
        romaji(34) = "me"
        romaji(35) = "mo"
        romaji(36) = "ya"
        romaji(37) = "yu"
        romaji(38) = "yo"
        romaji(39) = "ra"
        romaji(40) = "ri"
        romaji(41) = "ru"
        romaji(42) = "re"
        romaji(43) = "ro"
        romaji(44) = "wa"
        romaji(45) = "nn"
        romaji(46) = "la"
        romaji(47) = "li"
        romaji(48) = "lu"
        romaji(49) = "le"
        romaji(50) = "lo"
        romaji(51) = "lya"
        romaji(52) = "lyu"
        romaji(53) = "lyo"
        romaji(54) = "ltsu"
        romaji(55) = "pa"
        romaji(56) = "pi"
        romaji(57) = "pu"
        romaji(58) = "pe"
        romaji(59) = "po"
        romaji(60) = "ga"
        romaji(61) = "gi"
        romaji(62) = "gu"
        romaji(63) = "ge"
        romaji(64) = "go"
        romaji(65) = "za"
        romaji(66) = "ji"
        romaji(67) = "zu"
        romaji(68) = "ze"
        romaji(69) = "zo"
        romaji(70) = "da"
        romaji(71) = "di"
        romaji(72) = "du"
        romaji(73) = "de"
        romaji(74) = "do"
        romaji(75) = "ba"
        romaji(76) = "bi"
        romaji(77) = "bu"
        romaji(78) = "be"
        romaji(79) = "bo"
        romaji(80) = "wo"
        romaji(81) = "vi"
        ' These are 81 characters in the same order as romaji(1) to romaji(81). Small kana map to
        ' l-prefixed spellings and っ maps to ltsu, which THENKAN later rewrites.
        kana = "あいうえおかきくけこさしすせそたちつてとなにぬねのはひふへほ"
        kana = kana & "まみむめもやゆよらりるれろわんぁぃぅぇぉゃゅょっ"
        kana = kana & "ぱぴぷぺぽがぎぐげござじずぜぞだぢづでどばびぶべぼをヴ"
        ' Each h1 spelling is what two looked-up characters produce side by side, and h2 is its
        ' compact form. THENKAN tries them in index order within a pass, so shilya at 6 is
        ' rewritten before hilya at 35 could match inside it.
        h1(1) = "kilya"
        h2(1) = "kya"
        h1(2) = "kili"
        h2(2) = "kyi"
        h1(3) = "kilyu"
        h2(3) = "kyu"
        h1(4) = "kile"
        h2(4) = "kye"
        h1(5) = "kilyo"
        h2(5) = "kyo"
        h1(6) = "shilya"
        h2(6) = "sha"
        h1(7) = "shili"
        h2(7) = "syi"
        h1(8) = "shilyu"
        h2(8) = "shu"
        h1(9) = "shile"
        h2(9) = "she"
        h1(10) = "shilyo"
        h2(10) = "sho"
        h1(11) = "chilya"
        h2(11) = "cha"
        h1(12) = "chili"
        h2(12) = "cyi"
        h1(13) = "chilyu"
        h2(13) = "chu"
        h1(14) = "chile"
        h2(14) = "che"
        h1(15) = "chilyo"
        h2(15) = "cho"
        h1(16) = "tsula"
        h2(16) = "tsa"
        h1(17) = "tsuli"
        h2(17) = "tsi"
        h1(18) = "tsule"
        h2(18) = "tse"
        h1(19) = "tsulo"
        h2(19) = "tso"
        h1(20) = "telya"
        h2(20) = "tha"
        h1(21) = "teli"
        h2(21) = "thi"
        h1(22) = "telyu"
        h2(22) = "thu"
        h1(23) = "tele"
        h2(23) = "the"
        h1(24) = "telyo"
        h2(24) = "tho"
        h1(25) = "tola"
        h2(25) = "twa"
        h1(26) = "toli"
        h2(26) = "twi"
        h1(27) = "tolu"
        h2(27) = "twu"
        h1(28) = "tole"
        h2(28) = "twe"
        h1(29) = "tolo"
        h2(29) = "two"
        h1(30) = "nilya"
        h2(30) = "nya"
        h1(31) = "nili"
        h2(31) = "nyi"
        h1(32) = "nilyu"
        h2(32) = "nyu"
        h1(33) = "nile"
        h2(33) = "nye"
        h1(34) = "nilyo"
        h2(34) = "nyo"
        h1(35) = "hilya"
        h2(35) = "hya"
        h1(36) = "hili"
        h2(36) = "hyi"
        h1(37) = "hilyu"
        h2(37) = "hyu"
        h1(38) = "hile"
        h2(38) = "hye"
        h1(39) = "hilyo"
        h2(39) = "hyo"
        h1(40) = "fula"
        h2(40) = "fa"
        h1(41) = "fuli"
        h2(41) = "fi"
        h1(42) = "fulu"
        h2(42) = "fwu"
        h1(43) = "fule"
        h2(43) = "fe"
        h1(44) = "fulo"
        h2(44) = "fo"
        h1(45) = "fulya"
        h2(45) = "fya"
        h1(46) = "fulyu"
        h2(46) = "fyu"
        h1(47) = "fulyo"
        h2(47) = "fyo"
        h1(48) = "milya"
        h2(48) = "mya"
        h1(49) = "mili"
        h2(49) = "myi"
        h1(50) = "milyu"
        h2(50) = "myu"
        h1(51) = "mile"
        h2(51) = "mye"
        h1(52) = "milyo"
        h2(52) = "myo"
        h1(53) = "rilya"
        h2(53) = "rya"
        h1(54) = "rili"
        h2(54) = "ryi"
        h1(55) = "rilyu"
        h2(55) = "ryu"
        h1(56) = "rile"
        h2(56) = "rye"
        h1(57) = "rilyo"
        h2(57) = "ryo"
        h1(58) = "uli"
        h2(58) = "wi"
        h1(59) = "ule"
        h2(59) = "we"
        h1(60) = "gilya"
        h2(60) = "gya"
        h1(61) = "gili"
        h2(61) = "gyi"
        h1(62) = "gilyu"
        h2(62) = "gyu"
        h1(63) = "gile"
        h2(63) = "gye"
        h1(64) = "gilyo"
        h2(64) = "gyo"
        h1(65) = "gula"
        h2(65) = "gwa"
        h1(66) = "guli"
        h2(66) = "gwi"
        h1(67) = "gulu"
        h2(67) = "gwu"
        h1(68) = "gule"
        h2(68) = "gwe"
        h1(69) = "gulo"
        h2(69) = "gwo"
        h1(70) = "jilya"
        h2(70) = "ja"
        h1(71) = "jili"
        h2(71) = "jyi"
        h1(71) = "jilyu"
        h2(71) = "ju"
        h1(72) = "jile"
        h2(72) = "je"
        h1(73) = "jilyo"
        h2(73) = "jo"
        h1(74) = "dilya"
        h2(74) = "dya"
        h1(75) = "dili"
        h2(75) = "dyi"
        h1(76) = "dilyu"
        h2(76) = "dyu"
        h1(77) = "dile"
        h2(77) = "dye"
        h1(78) = "dilyo"
        h2(78) = "dyo"
        h1(79) = "delya"
        h2(79) = "dha"
        h1(80) = "deli"
        h2(80) = "dhi"
        h1(81) = "delyu"
        h2(81) = "dhu"
        h1(82) = "dele"
        h2(82) = "dhe"
        h1(83) = "delyo"
        h2(83) = "dho"
        h1(84) = "dola"
        h2(84) = "dwa"
        h1(85) = "doli"
        h2(85) = "dwi"
        h1(86) = "dolu"
        h2(86) = "dwu"
        h1(87) = "dole"
        h2(87) = "dwe"
        h1(88) = "dolo"
        h2(88) = "dwo"
        h1(89) = "bilya"
        h2(89) = "bya"
        h1(90) = "bili"
        h2(90) = "byi"
        h1(91) = "bilyu"
        h2(91) = "byu"
        h1(92) = "bile"
        h2(92) = "bye"
        h1(93) = "bilyo"
        h2(93) = "byo"
        h1(94) = "pilya"
        h2(94) = "pya"
        h1(95) = "pili"
        h2(95) = "pyi"
        h1(96) = "pilyu"
        h2(96) = "pyu"
        h1(97) = "pile"
        h2(97) = "pye"
        h1(98) = "pilyo"
        h2(98) = "pyo"
        h1(99) = "ulo"
        h2(99) = "who"
        h1(100) = "vila"
        h2(100) = "va"
        h1(101) = "vili"
        h2(101) = "vi"
        h1(102) = "vilu"
        h2(102) = "vu"
        h1(103) = "vile"
        h2(103) = "ve"
        h1(104) = "vilo"
        h2(104) = "vo"
        h1(105) = "ile"
        h2(105) = "ye"
        h1(106) = "kula"
        h2(106) = "qwa"
        h1(107) = "kuli"
        h2(107) = "qwi"
        h1(108) = "kulu"
        h2(108) = "qwu"
        h1(109) = "kule"
        h2(109) = "qwe"
        h1(110) = "kulo"
        h2(110) = "qwo"
        ' THENKAN scans h1 and h2 from 1 to nmax, so a pair added past 110 is ignored unless this
        ' count grows with it.
        nmax = 110
        ' Empty input returns at once, before any conversion.
        If str = "" Then
            HiraRoma = ""
            Exit Function
        End If
        ' str is passed ByRef here and VIHENKAN reassigns it, so a caller's variable given to
        ' HiraRoma comes back with each う゛ already merged into ヴ.
        koji = VIHENKAN(str)
        OutStr = ""
        For i = 1 To Len(koji)
            moji = Mid(koji, i, 1)
            Dim MozFlg As Integer
            ' InStr gives the 1-based position in kana, which is directly the romaji index. Any
            ' character not in kana, such as kanji, ASCII or katakana other than ヴ, is copied
            ' unchanged.
            MozFlg = InStr(kana, moji)
            If MozFlg > 0 Then
                OutStr = OutStr & romaji(MozFlg)
            Else
                OutStr = OutStr & moji
            End If
        Next i
        ' With op = 1 the doubled n from ん is reduced before THENKAN runs; any other op keeps
        ' every ん as nn.
        If op = 1 Then
            OutStr = NHENKAN(OutStr)
        End If
        ' Only "L" or "l" uppercases, and only after THENKAN, whose patterns are all lowercase.
        ' Any other size value gives lowercase output.
        If size = "L" Or size = "l" Then
            HiraRoma = UCase(THENKAN(OutStr))
        Else
            HiraRoma = THENKAN(OutStr)
        End If
    End Function

    ''' <summary>
    ''' Repeats passes over s. Each pass rewrites h1 spellings to h2 and then expands every ltsu
    ''' into a doubled following letter, stopping when no l is left or after the tenth pass.
    ''' </summary>
    Private Function THENKAN(ByRef str As String) As String
        Dim s, OutStr As String
        Dim i As Integer
        Dim count As Integer
        Dim num As Integer
        s = str
        count = 0
        Do
            OutStr = ""
            count = count + 1
            ' InStr finds only the first occurrence, so a pass rewrites each spelling once. A
            ' second kilya in the string is left for the next pass, which runs because its l is
            ' still there.
            For i = 1 To nmax
                num = InStr(s, h1(i))
                If num > 0 Then
                    OutStr = Left(s, num - 1)
                    OutStr = OutStr & h2(i)
                    OutStr = OutStr & Right(s, Len(s) - Len(h1(i)) - num + 1)
                    s = OutStr
                End If
            Next i
            ' Each ltsu is replaced by a copy of the letter after it. For galtsukou, ltsu is found
            ' at 3, so ga is kept, k is copied from position 7 and the last 3 characters kou are
            ' appended, giving gakkou. At the very end, as in altsu, the copy and the tail are
            ' both empty, so ltsu is just removed.
            Do
                num = InStr(s, "ltsu")
                If num = 0 Then
                    OutStr = s
                    Exit Do
                Else
                    OutStr = Left(s, num - 1)
                    OutStr = OutStr & Mid(s, num + 4, 1)
                    OutStr = OutStr & Right(s, Len(s) - num - 3)
                    s = OutStr
                End If
            Loop
            ' Any l counts here, including an l copied through from non-kana input, which
            ' therefore runs all ten passes before the result is returned.
            If InStr(OutStr, "l") = 0 Or count >= 10 Then
                Exit Do
            Else
                s = OutStr
            End If
        Loop
        THENKAN = OutStr
    End Function
    ''' <summary>
    ''' Replaces each う followed by a standalone ゛ with the single character ヴ, which the kana table
    ''' knows.
    ''' </summary>
    Private Function VIHENKAN(ByRef str As String) As String
        Dim NewStr As String
        Dim num As Integer
        Do
            ' num starts at 0, so the first search begins at 1. Later searches start at the ヴ just
            ' written, which cannot match the two-character pattern.
            num = InStr(num + 1, str, "う゛")
            If num = 0 Then
                VIHENKAN = str
                Exit Function
            End If
            NewStr = Left(str, num - 1)
            NewStr = NewStr & "ヴ"
            ' Mid skips both replaced characters and takes the rest, so the string shrinks by one
            ' each time.
            NewStr = NewStr & Mid(str, num + 2, Len(str) - num - 1)
            str = NewStr
        Loop
    End Function
    ''' <summary>
    ''' Rewrites each nn to a single n unless a vowel follows it, and a final nn always becomes n.
    ''' For こんにちは, the input konnnichiha finds nn at 3, sees n at 5 and becomes konnichiha.
    ''' </summary>
    Private Function NHENKAN(ByRef str As String) As String
        Dim NewStr As String
        Dim moji_num, len_num, start_num As Integer
        start_num = 1
        Do
            moji_num = InStr(start_num, str, "nn")
            len_num = Len(str)
            If moji_num = 0 Then
                NHENKAN = str
                Exit Do
            Else
                ' Only a pair found at the end of the string takes this branch, and the search
                ' stops because nothing follows it.
                If moji_num = len_num - 1 Then
                    NewStr = Mid(str, 1, moji_num - 1) & "n"
                    NHENKAN = NewStr
                    Exit Do
                Else
                    ' A following vowel keeps nn so that ん plus え stays distinct from ね. For きんえん,
                    ' kinnenn keeps its first pair while the final pair becomes n, giving kinnen.
                    If Mid(str, moji_num + 2, 1) Like "[aiueo]" Then
                        NewStr = str
                    Else
                        NewStr = Mid(str, 1, moji_num - 1) & "n" & Mid(str, moji_num + 2, len_num - moji_num - 1)
                    End If
                    str = NewStr
                    ' The search resumes after the pair, or after the single n left in its place, so
                    ' the same pair is not matched again.
                    start_num = moji_num + 2 - (len_num - Len(str))
                End If
            End If
        Loop
    End Function


    ''' <summary>
    ''' Returns the longest prefix of IMPCHR whose Shift_JIS byte count fits in IMPLEN, adding one
    ''' space when that prefix falls a byte short.
    ''' </summary>
    Public Function ChrSel(ByVal IMPCHR As String, ByVal IMPLEN As Integer) As String
        Dim SjisEnc As System.Text.Encoding
        Dim encoding As String = "Shift_JIS"
        SjisEnc = System.Text.Encoding.GetEncoding(encoding)
        ' These module-level working values are cleared on every call so that a previous call's
        ' position and byte total do not carry over.
        IselPos = Nothing
        IselByte = Nothing
        IselBytes = Nothing
        SselChr = ""
        SselText = ""
        If IMPLEN = 0 Then IMPLEN = 1
        ' Appending IMPLEN spaces lets the same loop fill a short input out to the full byte
        ' width.
        IMPCHR = IMPCHR & Space(IMPLEN)
        Do While IselPos < Len(IMPCHR)
            SselChr = Mid(IMPCHR, IselPos + 1, 1)
            IselByte = SjisEnc.GetByteCount(SselChr)
            IselBytes = IselBytes + IselByte
            ' The loop stops before the first character that would push the running byte total
            ' past IMPLEN.
            If IselBytes > IMPLEN Then
                Exit Do
            Else
                SselText = SselText & SselChr
                IselPos = IselPos + 1
            End If

        Loop
        ' A double-byte character that straddles the limit leaves the result one byte short. With
        ' IMPLEN 5, "あいう" keeps あい at 4 bytes, then gets a space to reach 5.
        If SjisEnc.GetByteCount(SselText) < IMPLEN Then SselText = SselText & " "
        ChrSel = SselText

    End Function

    ''' <summary>
    ''' Right-aligns the trimmed text in Ilen characters, padding on the left with the first
    ''' character of Stikan, or keeping only the rightmost Ilen characters when the text is longer.
    ''' </summary>
    Public Function FullStrLeft(ByVal Smozi As String, ByVal Stikan As String, ByVal Ilen As Integer) As String
        Smozi = Trim(Smozi)

        FullStrLeft = ""
        If Len(Smozi) > 0 Then
            If Len(Smozi) = Ilen Then
                FullStrLeft = Smozi
            Else
                If Len(Smozi) > Ilen Then
                    FullStrLeft = Right(Smozi, Ilen)
                Else
                    If Len(Smozi) < Ilen Then
                        ' Example: Smozi "42", Stikan "0" and Ilen 5 give Right("00000" & "42", 5)
                        ' = "00042". Widths are counted in characters, not bytes.
                        FullStrLeft = Right(StrDup(Ilen, CChar(Stikan)) & Smozi, Ilen)
                    End If
                End If
            End If
        Else
            ' Empty or all-blank input yields Ilen copies of the pad character.
            FullStrLeft = StrDup(Ilen, CChar(Stikan))
        End If

    End Function

    ''' <summary>
    ''' After ChrCnd, keeps only characters whose Asc code lies from 166 to 223, then passes the
    ''' kept ones to StrKanaWide.
    ''' </summary>
    Public Function KanaChoice(ByVal Sdata As String) As String
        ' With On Error Resume Next, a failing statement is skipped and the loop continues, so an
        ' error yields a shorter result rather than an exception.
        On Error Resume Next
        Dim Sstr, SKstr As String
        Dim Ip As Integer
        Sstr = ChrCnd(Trim(Sdata))
        SKstr = ""
        For Ip = 1 To Len(Sstr)
            SKstr = Mid(Sstr, Ip, 1)

            ' Asc returns the character's code in the current ANSI code page, so which characters
            ' pass depends on that code page.
            If Asc(SKstr) > 165 And Asc(SKstr) < 224 Then
                SKstr = SKstr
            Else
                SKstr = ""
            End If

            KanaChoice = KanaChoice & SKstr
        Next Ip
        KanaChoice = StrKanaWide(KanaChoice)
    End Function

    ''' <summary>
    ''' Tests each character of the trimmed text on its own, keeping digits that IsNumeric accepts
    ''' plus half- and full-width periods, so abc12.5x gives 12.5. Several periods are all kept, so
    ''' the result need not be a valid number.
    ''' </summary>
    Public Function NumChoice(ByVal Smozi As String) As String
        '///////////////////////////////////////////////////////////////////////////
        '      関　数　名：NumChoice()
        '      機　　　能：数字以外をカット、正負もOK
        '///////////////////////////////////////////////////////////////////////////
        On Error Resume Next
        Dim Ip As Integer
        Dim WrkMoj As String
        Dim WrkRet As String

        Smozi = Trim(Smozi)
        WrkRet = ""

        For Ip = 1 To Len(Smozi)
            WrkMoj = Mid(Smozi, Ip, 1)
            If IsNumeric(WrkMoj) Or WrkMoj = "." Or WrkMoj = "．" Then
                WrkRet = WrkRet & WrkMoj
            End If
        Next

        NumChoice = WrkRet

    End Function


    ''' <summary>
    ''' Right-aligns IMPCHR in IMPLEN characters with spaces and drops characters from the left when
    ''' it is longer. ChrVal("12", 5) is "   12" and ChrVal("123456", 3) is "456"; IMPLEN 0 is
    ''' treated as 1.
    ''' </summary>
    Public Function ChrVal(ByVal IMPCHR As String, ByVal IMPLEN As Integer) As String
        If IMPLEN = 0 Then IMPLEN = 1
        ChrVal = Right(Space(IMPLEN) & IMPCHR, IMPLEN)
    End Function

    ''' <summary>
    ''' Returns an empty string for width 0 or non-numeric input. Otherwise it formats the number
    ''' with digit grouping and right-aligns it in LNG characters, cutting from the left if the text
    ''' is longer.
    ''' </summary>
    Public Function NumLenZ(ByVal Sdata As String, ByVal LNG As Integer) As String

        If LNG = 0 Or IsNumeric(Sdata) = False Then
            NumLenZ = ""
        Else
            ' The format has no decimal places, so a fraction is rounded to a whole number.
            ' 1234567 in width 10 gives " 1,234,567".
            NumLenZ = Right(Space(LNG) & Format(Val(Sdata), "###,###,###,##0"), LNG)
        End If

    End Function
    ''' <summary>
    ''' Lays out a number in Zentai characters with Syousuu places after the point; the integer part
    ''' takes the Zentai - Syousuu - 1 characters before it.
    ''' </summary>
    Public Function NumLenZT(ByVal Sdata As String, ByVal Zentai As Integer, ByVal Syousuu As Integer) As String
        Dim Sstr, Sget, Szen, Ssyo As String
        Dim Ip, Ily As Integer

        If Zentai = 0 Or IsNumeric(Sdata) = False Then
            NumLenZT = ""
        Else
            Sstr = Format(Sdata, "")
            Ip = InStr(Sstr, ".")
            ' One character is held for the point, so Zentai 7 with Syousuu 2 leaves 4 for the
            ' integer part.
            Ily = Zentai - Syousuu - 1
            If Ip = 0 Then
                ' Without a point in the text, the integer part is aligned and Syousuu + 1 spaces
                ' stand where the point and decimals would be, so columns still line up.
                NumLenZT = Right(Space(Ily) & Format(Val(Sdata), "###,###,###,##0"), Ily) & Space(Syousuu + 1)
            Else
                Szen = Right(Space(Ily) & Format(Val(LeftStr(Sstr, ".")), "###,###,###,##0"), Ily)
                Sget = RightStr(Sstr, ".")
                ' Decimals are cut, not rounded: Left keeps at most Syousuu characters of what
                ' RightStr returned.
                Ssyo = Left(Sget, Syousuu)
                ' The kept digits are rebuilt through Val and Format, split again with RightStr
                ' and padded with spaces to exactly Syousuu characters, so trailing zeros dropped
                ' by Format become spaces.
                Ssyo = Left(RightStr(Format(Val("0." & Ssyo), ""), ".") & Space(Syousuu), Syousuu)
                NumLenZT = Szen & "." & Ssyo
            End If

        End If

    End Function


    ''' <summary>
    ''' The integer part is grouped with commas, and the decimals from RightStr are cut with Left to
    ''' at most Syousuu characters rather than rounded. There is no width padding here, unlike
    ''' NumLenZT.
    ''' </summary>
    Public Function NumZT(ByVal Sdata As String, ByVal Syousuu As Integer) As String
        '///////////////////////////////////////////////////////////////////////////
        '      関　数　名：NumZT()
        '      機　　　能：文字列カット
        '///////////////////////////////////////////////////////////////////////////
        Dim Sstr, Sget, Szen, Ssyo As String
        Dim Sval As String
        Dim Ip, Ily As Integer

        If IsNumeric(Sdata) = False Then
            NumZT = ""
        Else
            Sstr = Format(Sdata, "")
            Ip = InStr(Sstr, ".")
            If Ip = 0 Then
                ' With no point in the text, the grouped whole number is returned with no decimal
                ' part.
                NumZT = Format(Val(Sdata), "###,###,###,##0")
            Else
                Szen = Format(Val(LeftStr(Sstr, ".")), "###,###,###,##0")
                Sget = RightStr(Sstr, ".")
                Ssyo = Left(Sget, Syousuu)
                NumZT = Szen & "." & Ssyo
            End If
        End If

    End Function

    ''' <summary>
    ''' Tries Val on each suffix from the left and returns the first value above 0, so "No12ab"
    ''' yields 12 from the suffix "12ab". It returns 0 when no suffix reads as positive.
    ''' </summary>
    Public Function SeekVal(ByVal Sdata As String) As Integer
        Dim Ip As Integer
        '///////////////////////////////////////////////////////////////////////////
        '      関　数　名：SeekVal()
        '      機　　　能：連続数値get
        '///////////////////////////////////////////////////////////////////////////
        Dim Ansi As Boolean

        SeekVal = 0
        For Ip = 1 To Len(Sdata)
            ' Because only values above 0 count, "x-5" skips "-5" and returns 5 from the next
            ' position. The Double from Val is converted to Integer on assignment, so a fraction
            ' is rounded.
            If Val(Mid(Sdata, Ip)) > 0 Then
                SeekVal = Val(Mid(Sdata, Ip))
                Exit For
            End If

        Next
    End Function

    ''' <summary>
    ''' Returns the first run of characters that IsNumeric accepts one by one. Leading non-numeric
    ''' characters are skipped and collection stops at the next non-numeric one, so "ab12c34" gives
    ''' "12" and input with no digit gives "".
    ''' </summary>
    Public Function SeekValS(ByVal Sdata As String) As String
        Dim Ip As Integer
        Dim Op As Boolean
        '///////////////////////////////////////////////////////////////////////////
        '      関　数　名：SeekValS()
        '      機　　　能：数字以外にぶつかるまで文字列get
        '///////////////////////////////////////////////////////////////////////////
        Dim Ansi As Boolean

        SeekValS = ""
        For Ip = 1 To Len(Sdata)
            ' Op turns True at the first accepted character and marks that the run has started.
            If IsNumeric(Mid(Sdata, Ip, 1)) = False And Op = True Then
                Exit For
            Else
                If IsNumeric(Mid(Sdata, Ip, 1)) Then
                    SeekValS = SeekValS & Mid(Sdata, Ip, 1)
                    If Op = False Then Op = True
                End If
            End If

        Next
    End Function
    ''' <summary>
    ''' Tries suffixes from the whole string down to the last character and converts the longest one
    ''' that IsNumeric accepts, so "ab123" gives 123.
    ''' </summary>
    Public Function RightSuu(ByVal Sdata As String) As Integer
        Dim Ip As Integer
        '///////////////////////////////////////////////////////////////////////////
        '      関　数　名：RightSuu()
        '      機　　　能：後ろからGet数値
        '///////////////////////////////////////////////////////////////////////////
        Dim Ansi As Boolean

        ' 99999999 is returned when no suffix is numeric, including for an empty string.
        RightSuu = 99999999
        For Ip = Len(Sdata) To 1 Step -1

            If IsNumeric(Right(Sdata, Ip)) Then
                ' CInt needs the suffix to fit an Integer; a digit run too large for that raises
                ' an overflow here.
                RightSuu = CInt(Right(Sdata, Ip))
                Exit For
            End If

        Next
    End Function
    ''' <summary>
    ''' Returns the text after the first occurrence of Sinstr up to, but not including, the next
    ''' carriage return, or "" when Sinstr is absent. "id=7" &amp; vbCrLf &amp; "x" with "id=" gives
    ''' "7".
    ''' </summary>
    Public Function LineRightStr(ByVal Sdata As String, ByVal Sinstr As String) As String
        Dim Sline As String

        If InStr(Sdata, Sinstr) > 0 Then
            Sline = Mid(Sdata, InStr(Sdata, Sinstr) + Len(Sinstr))
            ' Only vbCr ends the value; with lines split by vbLf alone, everything to the end of
            ' the string is returned.
            If InStr(Sline, vbCr) > 0 Then
                LineRightStr = Left(Sline, InStr(Sline, vbCr) - 1)
            Else
                LineRightStr = Sline
            End If
        Else
            LineRightStr = ""
        End If

    End Function

    '/////////////////////////////////////////////////////////////////////
    '　　関数名　：StrR()
    '　　機　能　：半角で右づめ
    '　　返り値　：String   - 文字列
    '/////////////////////////////////////////////////////////////////////
    Public Function StrR(ByVal Sdata As String, ByVal LNG As Integer) As String

        If LNG = 0 Then
            StrR = ""
        Else
            ' Trims, then right-aligns in LNG characters with spaces; longer text loses characters
            ' on the left, and width is counted in characters.
            StrR = Right(Space(LNG) & Trim(Sdata), LNG)
        End If

    End Function
    ''' <summary>
    ''' Right-aligns trimmed text in an even width, padding with LNG minus the LenMozi width of the
    ''' text in spaces.
    ''' </summary>
    Public Function StrBR(ByVal SData As String, ByVal LNG As Integer) As String
        Dim WSpace As String
        Dim WData As String
        Dim WLength As Integer

        WSpace = ""

        ' Integer division rounds the width down to even: 7 becomes 6 and 1 becomes 0, which
        ' returns "".
        LNG = (LNG \ 2) * 2

        WData = Trim(SData)

        If LNG = 0 Then
            WSpace = ""
        Else
            WLength = LNG - LenMozi(WData)
            If WLength > 0 Then
                WSpace = Space(WLength) & WData
            Else
                If WLength <= 0 Then
                    ' When the text is as wide as LNG or wider, Left cuts it by character count,
                    ' not by the LenMozi width used for the padding.
                    WSpace = Left(WData, LNG)
                End If
            End If
        End If

        StrBR = WSpace

    End Function
    '/////////////////////////////////////////////////////////////////////
    '　　関数名　：StrL()
    '　　機　能　：半角で左づめ
    '　　返り値　：String   - 文字列
    '/////////////////////////////////////////////////////////////////////
    Public Function StrL(ByVal Sdata As String, ByVal LNG As Integer) As String
        If LNG = 0 Then
            StrL = ""
        Else
            ' Pads the trimmed text with LNG spaces and keeps the first LNG characters, so longer
            ' text loses its right end.
            StrL = Left(Trim(Sdata) & StrDup(LNG, " "), LNG)
        End If
    End Function
    '/////////////////////////////////////////////////////////////////////
    '　　関数名　：StrCut()
    '　　機　能　：全角・半角を考慮し文字を切り落とす
    '　　返り値　：String   - 文字列
    '/////////////////////////////////////////////////////////////////////
    Public Function StrCut(ByRef Smozi As String, ByVal Llen As Integer) As String

        Dim Uni As System.Text.Encoding
        Dim sizen, slen As Integer

        Uni = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' Width is the Shift_JIS byte count, so a double-byte character counts as 2.
        slen = Uni.GetByteCount(Smozi)
        If slen <= Llen Then
            ' Short text is padded with spaces to exactly Llen bytes.
            StrCut = Smozi & Space(Llen - slen)
        Else
            StrCut = Left(Smozi, Llen)
            ' Left(Smozi, Llen) can still exceed Llen bytes when it holds double-byte characters,
            ' so characters are dropped from the end until it fits. "あいうえ" with Llen 5 goes from 8
            ' to 6 to 4 bytes and returns "あい", one byte short and not padded.
            Do While Uni.GetByteCount(StrCut) > Llen
                StrCut = Left(StrCut, Len(StrCut) - 1)
            Loop
            ' A NUL in the cut text ends it there, and a single space is appended.
            If InStr(StrCut, vbNullChar) > 0 Then
                StrCut = Left(StrCut, InStr(StrCut, vbNullChar) - 1) & " "
            End If
        End If

    End Function
    ''' <summary>
    ''' Cuts by Shift_JIS bytes rather than characters: Start is a 1-based byte offset and Length a
    ''' byte count, with 0 meaning to the end.
    ''' </summary>
    Public Function StrMidB(ByVal str As String, ByVal Start As Integer, Optional ByVal Length As Integer = 0) As String
        Dim WordByte As Integer                     'StartからWord終端までの長さ
        Dim SjisEnc As System.Text.Encoding         'SjisEncoding
        Dim encoding As String = "Shift-JIS"
        Dim ByteArray() As Byte
        Dim strTmp As String
        Dim TmpLen As Integer

        ' Empty input returns "" before any byte counting.
        If str = "" Then
            StrMidB = ""
            Exit Function
        End If
        'WordByteの計算
        WordByte = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(str) - Start + 1
        'Lengthの計算
        If Length = 0 OrElse Length > WordByte Then
            ' WordByte is the number of bytes from Start to the end. A Length of 0 or one past the
            ' end is clamped to it, so the copy below ends at the last encoded byte.
            Length = WordByte
        End If

        SjisEnc = System.Text.Encoding.GetEncoding(encoding)
        ReDim ByteArray(Length - 1)
        ' Bytes are copied from the 0-based index Start - 1 of the encoded string.
        System.Array.Copy(SjisEnc.GetBytes(str), Start - 1, ByteArray, 0, Length)
        strTmp = SjisEnc.GetString(ByteArray)
        ' A double-byte character cut at the end decodes to a two-byte "・", which Mono follows
        ' with a NUL; the NUL is dropped before the width check.
        If Asc(Right(strTmp, 1)) = 0 Then strTmp = strTmp.Substring(0, strTmp.Length - 1)
        TmpLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strTmp)
        ' When the decoded text measures one byte more than Length, as it does when the last
        ' copied byte began a double-byte character, its last character is dropped. So "あいう" from
        ' Start 1 with Length 3 gives "あ".
        If Length = TmpLen - 1 Then
            StrMidB = strTmp.Substring(0, strTmp.Length - 1)
        Else
            StrMidB = strTmp
        End If
        Exit Function
    End Function
    ''' <summary>
    ''' Left-aligns trimmed text in an even width, padding on the right; the width rounding and
    ''' cutting work as in StrBR.
    ''' </summary>
    Public Function StrBL(ByVal SData As String, ByVal LNG As Integer) As String
        Dim WSpace As String
        Dim WData As String
        Dim WLength As Integer

        WSpace = ""

        LNG = (LNG \ 2) * 2

        WData = Trim(SData)

        If LNG = 0 Then
            WSpace = ""
        Else
            WLength = LNG - LenMozi(WData)
            If WLength > 0 Then
                ' Spaces follow the text here, while StrBR puts them before it.
                WSpace = WData & Space(WLength)
            Else
                If WLength <= 0 Then
                    WSpace = Left(WData, LNG)
                End If
            End If
        End If

        StrBL = WSpace

    End Function

End Module
