Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Usefle
	
	''全角数字に変換
	Public Function ChrWid(ByVal IMPCHR As String) As String
		' The function converts one character per step, or one kana with its voicing mark. Every
		' branch appends at most one character, so the result is never longer than the input.
		Dim CutGCDL As Integer
		Dim C1GCDL As Integer
		' Number of UTF-16 code units in IMPCHR, taken once before the loop, so the loop bound
		' stays fixed even when a pair moves the position forward by two.
		Dim CHKLEN As Integer
		' One-based read position in IMPCHR. It moves by one each pass, or by two when a kana and
		' its voicing mark are read together.
		Dim CHKGCDL As Integer
		' Holds the text converted on this pass: one character, or a half-width kana followed by ﾞ
		' or ﾟ, such as "ｶﾞ".
		Dim C2CHR As String
		If VarType(IMPCHR) <> VariantType.Null Then
			' Len returns 0 for Nothing, so a Nothing argument gives "" just like an empty string.
			' Len counts UTF-16 code units, so a surrogate pair is read as two halves, and both
			' halves are copied through unchanged and stay side by side.
			CHKLEN = Len(IMPCHR)
		Else
			CHKLEN = 0
		End If
		' The result grows by concatenation one character at a time, which builds a new string on
		' every step.
		ChrWid = ""
		' Empty input skips the loop, and the function returns "".
		If CHKLEN > 0 Then
			' Next honours the change made to CHKGCDL inside the body. For "ｶﾞ1", position 1 takes
			' the pair, the counter becomes 2, the next pass reads position 3, and the result is
			' "ガ１".
			For CHKGCDL = 1 To CHKLEN
				' Mid is one-based, so position 1 is the first character of IMPCHR.
				C2CHR = Mid(IMPCHR, CHKGCDL, 1)
				' Looks one character ahead. At the last position Mid returns "", so a final kana
				' never forms a pair. ﾞ joins only the twenty kana of the ka, sa, ta and ha rows,
				' and ﾟ joins only the ha row. Any other kana, such as ｳ or ﾏ, leaves a following
				' mark to be converted on its own.
				If (Mid(IMPCHR, CHKGCDL + 1, 1) = "ﾞ" AndAlso InStr("ｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾊﾋﾌﾍﾎ", C2CHR) > 0) OrElse (Mid(IMPCHR, CHKGCDL + 1, 1) = "ﾟ" AndAlso InStr("ﾊﾋﾌﾍﾎ", C2CHR) > 0) Then
					C2CHR = Mid(IMPCHR, CHKGCDL, 2)
					' Steps over the mark just joined, so the next pass does not convert it again
					' as a lone ゛ or ゜.
					CHKGCDL = CHKGCDL + 1
				End If
				' Only the ten Case values below append anything. A character that passes this
				' range test but matches none of them is dropped, not copied through.
				If C2CHR >= "0" And C2CHR <= "9" Then
					' The Select reads the single character at CHKGCDL again instead of using
					' C2CHR.
					Select Case Mid(IMPCHR, CHKGCDL, 1)
						Case "0"
							' The full-width digit is the ASCII code plus &HFEE0: "0" is U+0030
							' and "０" is U+FF10.
							ChrWid = ChrWid & "０"
						Case "1"
							ChrWid = ChrWid & "１"
						Case "2"
							ChrWid = ChrWid & "２"
						Case "3"
							ChrWid = ChrWid & "３"
						Case "4"
							ChrWid = ChrWid & "４"
						Case "5"
							ChrWid = ChrWid & "５"
						Case "6"
							ChrWid = ChrWid & "６"
						Case "7"
							ChrWid = ChrWid & "７"
						Case "8"
							ChrWid = ChrWid & "８"
						Case "9"
							ChrWid = ChrWid & "９"
					End Select
				ElseIf C2CHR >= "A" And C2CHR <= "Z" Then 
					' As with digits, only an exact Case match appends, so a character inside the
					' range that matches no Case is dropped.
					Select Case Mid(IMPCHR, CHKGCDL, 1)
						Case "A"
							' Upper-case letters use the same &HFEE0 offset: "A" at U+0041 becomes
							' "Ａ" at U+FF21.
							ChrWid = ChrWid & "Ａ"
						Case "B"
							ChrWid = ChrWid & "Ｂ"
						Case "C"
							ChrWid = ChrWid & "Ｃ"
						Case "D"
							ChrWid = ChrWid & "Ｄ"
						Case "E"
							ChrWid = ChrWid & "Ｅ"
						Case "F"
							ChrWid = ChrWid & "Ｆ"
						Case "G"
							ChrWid = ChrWid & "Ｇ"
						Case "H"
							ChrWid = ChrWid & "Ｈ"
						Case "I"
							ChrWid = ChrWid & "Ｉ"
						Case "J"
							ChrWid = ChrWid & "Ｊ"
						Case "K"
							ChrWid = ChrWid & "Ｋ"
						Case "L"
							ChrWid = ChrWid & "Ｌ"
						Case "M"
							ChrWid = ChrWid & "Ｍ"
						Case "N"
							ChrWid = ChrWid & "Ｎ"
						Case "O"
							ChrWid = ChrWid & "Ｏ"
						Case "P"
							ChrWid = ChrWid & "Ｐ"
						Case "Q"
							ChrWid = ChrWid & "Ｑ"
						Case "R"
							ChrWid = ChrWid & "Ｒ"
						Case "S"
							ChrWid = ChrWid & "Ｓ"
						Case "T"
							ChrWid = ChrWid & "Ｔ"
						Case "U"
							ChrWid = ChrWid & "Ｕ"
						Case "V"
							ChrWid = ChrWid & "Ｖ"
						Case "W"
							ChrWid = ChrWid & "Ｗ"
						Case "X"
							ChrWid = ChrWid & "Ｘ"
						Case "Y"
							ChrWid = ChrWid & "Ｙ"
						Case "Z"
							ChrWid = ChrWid & "Ｚ"
					End Select
				ElseIf C2CHR >= "a" And C2CHR <= "z" Then 
					' Same rule as the upper-case letters: a character in range with no matching
					' Case appends nothing.
					Select Case Mid(IMPCHR, CHKGCDL, 1)
						Case "a"
							' Lower-case letters use it too: "a" at U+0061 becomes "ａ" at U+FF41.
							ChrWid = ChrWid & "ａ"
						Case "b"
							ChrWid = ChrWid & "ｂ"
						Case "c"
							ChrWid = ChrWid & "ｃ"
						Case "d"
							ChrWid = ChrWid & "ｄ"
						Case "e"
							ChrWid = ChrWid & "ｅ"
						Case "f"
							ChrWid = ChrWid & "ｆ"
						Case "g"
							ChrWid = ChrWid & "ｇ"
						Case "h"
							ChrWid = ChrWid & "ｈ"
						Case "i"
							ChrWid = ChrWid & "ｉ"
						Case "j"
							ChrWid = ChrWid & "ｊ"
						Case "k"
							ChrWid = ChrWid & "ｋ"
						Case "l"
							ChrWid = ChrWid & "ｌ"
						Case "m"
							ChrWid = ChrWid & "ｍ"
						Case "n"
							ChrWid = ChrWid & "ｎ"
						Case "o"
							ChrWid = ChrWid & "ｏ"
						Case "p"
							ChrWid = ChrWid & "ｐ"
						Case "q"
							ChrWid = ChrWid & "ｑ"
						Case "r"
							ChrWid = ChrWid & "ｒ"
						Case "s"
							ChrWid = ChrWid & "ｓ"
						Case "t"
							ChrWid = ChrWid & "ｔ"
						Case "u"
							ChrWid = ChrWid & "ｕ"
						Case "v"
							ChrWid = ChrWid & "ｖ"
						Case "w"
							ChrWid = ChrWid & "ｗ"
						Case "x"
							ChrWid = ChrWid & "ｘ"
						Case "y"
							ChrWid = ChrWid & "ｙ"
						Case "z"
							ChrWid = ChrWid & "ｚ"
					End Select
					
				ElseIf C2CHR = " " Then 
					' A half-width space becomes the ideographic space U+3000, so a later test
					' that looks only for " " will not match it.
					ChrWid = ChrWid & "　"
				ElseIf C2CHR = "ｱ" Then 
					' Half-width kana become full-width katakana, not hiragana.
					ChrWid = ChrWid & "ア"
				ElseIf C2CHR = "ｲ" Then 
					ChrWid = ChrWid & "イ"
				ElseIf C2CHR = "ｳ" Then 
					ChrWid = ChrWid & "ウ"
				ElseIf C2CHR = "ｴ" Then 
					ChrWid = ChrWid & "エ"
				ElseIf C2CHR = "ｵ" Then 
					ChrWid = ChrWid & "オ"
				ElseIf C2CHR = "ｶ" Then 
					ChrWid = ChrWid & "カ"
				ElseIf C2CHR = "ｷ" Then 
					ChrWid = ChrWid & "キ"
				ElseIf C2CHR = "ｸ" Then 
					ChrWid = ChrWid & "ク"
				ElseIf C2CHR = "ｹ" Then 
					ChrWid = ChrWid & "ケ"
				ElseIf C2CHR = "ｺ" Then 
					ChrWid = ChrWid & "コ"
				ElseIf C2CHR = "ｶﾞ" Then 
					' A pair reaches these tests only when the look-ahead joined it. The test for
					' the single ｶ above does not match the two-character "ｶﾞ", so the chain falls
					' through to here.
					ChrWid = ChrWid & "ガ"
				ElseIf C2CHR = "ｷﾞ" Then 
					ChrWid = ChrWid & "ギ"
				ElseIf C2CHR = "ｸﾞ" Then 
					ChrWid = ChrWid & "グ"
				ElseIf C2CHR = "ｹﾞ" Then 
					ChrWid = ChrWid & "ゲ"
				ElseIf C2CHR = "ｺﾞ" Then 
					ChrWid = ChrWid & "ゴ"
				ElseIf C2CHR = "ｻ" Then 
					ChrWid = ChrWid & "サ"
				ElseIf C2CHR = "ｼ" Then 
					ChrWid = ChrWid & "シ"
				ElseIf C2CHR = "ｽ" Then 
					ChrWid = ChrWid & "ス"
				ElseIf C2CHR = "ｾ" Then 
					ChrWid = ChrWid & "セ"
				ElseIf C2CHR = "ｿ" Then 
					ChrWid = ChrWid & "ソ"
				ElseIf C2CHR = "ｻﾞ" Then 
					ChrWid = ChrWid & "ザ"
				ElseIf C2CHR = "ｼﾞ" Then 
					ChrWid = ChrWid & "ジ"
				ElseIf C2CHR = "ｽﾞ" Then 
					ChrWid = ChrWid & "ズ"
				ElseIf C2CHR = "ｾﾞ" Then 
					ChrWid = ChrWid & "ゼ"
				ElseIf C2CHR = "ｿﾞ" Then 
					ChrWid = ChrWid & "ゾ"
				ElseIf C2CHR = "ﾀ" Then 
					ChrWid = ChrWid & "タ"
				ElseIf C2CHR = "ﾁ" Then 
					ChrWid = ChrWid & "チ"
				ElseIf C2CHR = "ﾂ" Then 
					ChrWid = ChrWid & "ツ"
				ElseIf C2CHR = "ﾃ" Then 
					ChrWid = ChrWid & "テ"
				ElseIf C2CHR = "ﾄ" Then 
					ChrWid = ChrWid & "ト"
				ElseIf C2CHR = "ﾀﾞ" Then 
					ChrWid = ChrWid & "ダ"
				ElseIf C2CHR = "ﾁﾞ" Then 
					' ﾁﾞ and ﾂﾞ give ヂ and ヅ, not ジ or ズ.
					ChrWid = ChrWid & "ヂ"
				ElseIf C2CHR = "ﾂﾞ" Then 
					ChrWid = ChrWid & "ヅ"
				ElseIf C2CHR = "ﾃﾞ" Then 
					ChrWid = ChrWid & "デ"
				ElseIf C2CHR = "ﾄﾞ" Then 
					ChrWid = ChrWid & "ド"
				ElseIf C2CHR = "ﾅ" Then 
					ChrWid = ChrWid & "ナ"
				ElseIf C2CHR = "ﾆ" Then 
					ChrWid = ChrWid & "ニ"
				ElseIf C2CHR = "ﾇ" Then 
					ChrWid = ChrWid & "ヌ"
				ElseIf C2CHR = "ﾈ" Then 
					ChrWid = ChrWid & "ネ"
				ElseIf C2CHR = "ﾉ" Then 
					ChrWid = ChrWid & "ノ"
				ElseIf C2CHR = "ﾊ" Then 
					' The ha row is the only row that has both voiced and semi-voiced forms below.
					ChrWid = ChrWid & "ハ"
				ElseIf C2CHR = "ﾋ" Then 
					ChrWid = ChrWid & "ヒ"
				ElseIf C2CHR = "ﾌ" Then 
					ChrWid = ChrWid & "フ"
				ElseIf C2CHR = "ﾍ" Then 
					ChrWid = ChrWid & "ヘ"
				ElseIf C2CHR = "ﾎ" Then 
					ChrWid = ChrWid & "ホ"
				ElseIf C2CHR = "ﾊﾞ" Then 
					ChrWid = ChrWid & "バ"
				ElseIf C2CHR = "ﾋﾞ" Then 
					ChrWid = ChrWid & "ビ"
				ElseIf C2CHR = "ﾌﾞ" Then 
					ChrWid = ChrWid & "ブ"
				ElseIf C2CHR = "ﾍﾞ" Then 
					ChrWid = ChrWid & "ベ"
				ElseIf C2CHR = "ﾎﾞ" Then 
					ChrWid = ChrWid & "ボ"
				ElseIf C2CHR = "ﾊﾟ" Then 
					' Reached only for the ha row followed by ﾟ, the one case where the look-ahead
					' joins that mark.
					ChrWid = ChrWid & "パ"
				ElseIf C2CHR = "ﾋﾟ" Then 
					ChrWid = ChrWid & "ピ"
				ElseIf C2CHR = "ﾌﾟ" Then 
					ChrWid = ChrWid & "プ"
				ElseIf C2CHR = "ﾍﾟ" Then 
					ChrWid = ChrWid & "ペ"
				ElseIf C2CHR = "ﾎﾟ" Then 
					ChrWid = ChrWid & "ポ"
				ElseIf C2CHR = "ﾏ" Then 
					ChrWid = ChrWid & "マ"
				ElseIf C2CHR = "ﾐ" Then 
					ChrWid = ChrWid & "ミ"
				ElseIf C2CHR = "ﾑ" Then 
					ChrWid = ChrWid & "ム"
				ElseIf C2CHR = "ﾒ" Then 
					ChrWid = ChrWid & "メ"
				ElseIf C2CHR = "ﾓ" Then 
					ChrWid = ChrWid & "モ"
				ElseIf C2CHR = "ﾔ" Then 
					ChrWid = ChrWid & "ヤ"
				ElseIf C2CHR = "ﾕ" Then 
					ChrWid = ChrWid & "ユ"
				ElseIf C2CHR = "ﾖ" Then 
					ChrWid = ChrWid & "ヨ"
				ElseIf C2CHR = "ﾗ" Then 
					ChrWid = ChrWid & "ラ"
				ElseIf C2CHR = "ﾘ" Then 
					ChrWid = ChrWid & "リ"
				ElseIf C2CHR = "ﾙ" Then 
					ChrWid = ChrWid & "ル"
				ElseIf C2CHR = "ﾚ" Then 
					ChrWid = ChrWid & "レ"
				ElseIf C2CHR = "ﾛ" Then 
					ChrWid = ChrWid & "ロ"
				ElseIf C2CHR = "ﾜ" Then 
					ChrWid = ChrWid & "ワ"
				ElseIf C2CHR = "ｦ" Then 
					ChrWid = ChrWid & "ヲ"
				ElseIf C2CHR = "ﾝ" Then 
					ChrWid = ChrWid & "ン"
				ElseIf C2CHR = ChrW(&HFF70) Then 
					ChrWid = ChrWid & "ー"
				ElseIf C2CHR = "ｧ" Then 
					ChrWid = ChrWid & "ァ"
				ElseIf C2CHR = "ｨ" Then 
					ChrWid = ChrWid & "ィ"
				ElseIf C2CHR = "ｩ" Then 
					ChrWid = ChrWid & "ゥ"
				ElseIf C2CHR = "ｪ" Then 
					ChrWid = ChrWid & "ェ"
				ElseIf C2CHR = "ｫ" Then 
					ChrWid = ChrWid & "ォ"
				ElseIf C2CHR = "ｯ" Then 
					' Small kana become small full-width kana, so ｯ gives the small ッ, not ツ.
					ChrWid = ChrWid & "ッ"
				ElseIf C2CHR = "ｬ" Then 
					ChrWid = ChrWid & "ャ"
				ElseIf C2CHR = "ｭ" Then 
					ChrWid = ChrWid & "ュ"
				ElseIf C2CHR = "ｮ" Then 
					ChrWid = ChrWid & "ョ"
				ElseIf C2CHR = "ﾞ" Then 
					' A mark the look-ahead did not join becomes the separate full-width ゛. That
					' covers a mark after ｳ or ﾏ and one at the very start. So "ｳﾞ" gives "ウ゛".
					ChrWid = ChrWid & "゛"
				ElseIf C2CHR = "ﾟ" Then 
					ChrWid = ChrWid & "゜"
				ElseIf C2CHR = "､" Then 
					' The half-width ideographic comma and full stop become 、 and 。, which are not
					' the same as the ， and ． produced for "," and "." further down.
					ChrWid = ChrWid & "、"
				ElseIf C2CHR = "｡" Then 
					ChrWid = ChrWid & "。"
				ElseIf C2CHR = ":" Then 
					ChrWid = ChrWid & "："
				ElseIf C2CHR = ";" Then 
					ChrWid = ChrWid & "；"
				ElseIf C2CHR = "=" Then 
					ChrWid = ChrWid & "＝"
				ElseIf C2CHR = "-" Then 
					' The hyphen becomes the full-width hyphen-minus U+FF0D, not the prolonged
					' sound mark ー.
					ChrWid = ChrWid & "－"
				ElseIf C2CHR = "(" Then 
					ChrWid = ChrWid & "（"
				ElseIf C2CHR = ")" Then 
					ChrWid = ChrWid & "）"
				ElseIf C2CHR = "+" Then 
					ChrWid = ChrWid & "＋"
				ElseIf C2CHR = "-" Then 
					ChrWid = ChrWid & "－"
				ElseIf C2CHR = "*" Then 
					ChrWid = ChrWid & "＊"
				ElseIf C2CHR = "/" Then 
					ChrWid = ChrWid & "／"
				ElseIf C2CHR = "?" Then 
					ChrWid = ChrWid & "？"
				ElseIf C2CHR = "\" Then 
					' A backslash becomes the full-width yen sign U+FFE5, not a full-width
					' backslash.
					ChrWid = ChrWid & "￥"
				ElseIf C2CHR = "#" Then 
					ChrWid = ChrWid & "＃"
				ElseIf C2CHR = "$" Then 
					ChrWid = ChrWid & "＄"
				ElseIf C2CHR = "%" Then 
					ChrWid = ChrWid & "％"
				ElseIf C2CHR = "&" Then 
					ChrWid = ChrWid & "＆"
				ElseIf C2CHR = "," Then 
					ChrWid = ChrWid & "，"
				ElseIf C2CHR = "." Then 
					ChrWid = ChrWid & "．"
				ElseIf C2CHR = "･" Then 
					' The half-width middle dot becomes the full-width ・.
					ChrWid = ChrWid & "・"
				ElseIf C2CHR = "[" Then 
					ChrWid = ChrWid & "［"
				ElseIf C2CHR = "]" Then 
					ChrWid = ChrWid & "］"
				ElseIf C2CHR = "{" Then 
					ChrWid = ChrWid & "｛"
				ElseIf C2CHR = "}" Then 
					ChrWid = ChrWid & "｝"
				ElseIf C2CHR = "｢" Then 
					' The half-width corner brackets ｢ and ｣ become 「 and 」.
					ChrWid = ChrWid & "「"
				ElseIf C2CHR = "｣" Then 
					ChrWid = ChrWid & "」"
				ElseIf C2CHR = "~" Then 
					' A tilde becomes the full-width macron ￣ at U+FFE3, not a full-width tilde.
					ChrWid = ChrWid & "￣"
				ElseIf C2CHR = "_" Then 
					ChrWid = ChrWid & "＿"
				ElseIf C2CHR = "@" Then 
					' "@" is the last explicit mapping. Any character not matched above falls to
					' the copy branch below.
					ChrWid = ChrWid & "＠"
				Else
					' Anything without a branch is copied as it is. This covers ! " ' < > ^ | `
					' and characters that are already full-width.
					ChrWid = ChrWid & Mid(IMPCHR, CHKGCDL, 1)
				End If
			Next CHKGCDL
		Else
			ChrWid = ""
		End If
	End Function
End Module
