Option Strict Off
Option Explicit On
Module PrivateB7
	''' <summary>
	''' Filled only when BoolKaidokuCodePriv succeeds; on any failure these keep their previous
	''' values.
	''' </summary>
	Public C_addres, C_tenmei, C_tel As String
	Public C_yakuzai, C_kaisetu As String
	Public C_ken, C_code, C_position As String
	
	''' <summary>
	''' Set by SeedPriv and read by HukugoukaPriv, so SeedPriv must run first for the right grade.
	''' </summary>
	Private Istart_1, Istart_2, Istart_3 As Integer
	Private Iseed_1, Iseed_2, Iseed_3 As Integer
	
	''' <summary>
	''' For each of the three strings, it removes the 10-character block that follows the first
	''' Istart characters. The digit at position Iseed inside that block is passed to ChrAngou with
	''' the remaining text. The three results are then interleaved one character at a time. For
	''' example, "ab", "cd" and "ef" give "acebdf".
	''' </summary>
	Private Function HukugoukaPriv(ByVal Smozi_1 As String, ByVal Smozi_2 As String, ByVal Smozi_3 As String) As String
		'2004/12/15
		Dim i As Integer
		Dim Skey As String
		Dim Sbuf As String
		
		
		Sbuf = Mid(Smozi_1, (Istart_1 + 1), 10)
		Smozi_1 = Left(Smozi_1, Istart_1) & Mid(Smozi_1, (Istart_1 + 11))
		' CInt raises an error if the chosen character is not a digit. That error reaches the On
		' Error handler in BoolKaidokuCodePriv, which returns False.
		Smozi_1 = ChrAngou(Smozi_1, False, CInt(Mid(Sbuf, Iseed_1, 1)))
		
		Sbuf = Mid(Smozi_2, (Istart_2 + 1), 10)
		Smozi_2 = Left(Smozi_2, Istart_2) & Mid(Smozi_2, (Istart_2 + 11))
		Smozi_2 = ChrAngou(Smozi_2, False, CInt(Mid(Sbuf, Iseed_2, 1)))
		
		Sbuf = Mid(Smozi_3, (Istart_3 + 1), 10)
		Smozi_3 = Left(Smozi_3, Istart_3) & Mid(Smozi_3, (Istart_3 + 11))
		Smozi_3 = ChrAngou(Smozi_3, False, CInt(Mid(Sbuf, Iseed_3, 1)))
		
		Skey = ""
		For i = 1 To Len(Smozi_1 & Smozi_2 & Smozi_3)
			Select Case i Mod 3
				Case 1
					Skey = Skey & Mid(Smozi_1, ((i - 1) \ 3) + 1, 1)
				Case 2
					Skey = Skey & Mid(Smozi_2, ((i - 1) \ 3) + 1, 1)
				Case 0
					Skey = Skey & Mid(Smozi_3, ((i - 1) \ 3) + 1, 1)
			End Select
		Next 
		
		HukugoukaPriv = Skey
		
	End Function
	
	''' <summary>
	''' Takes three lines from the text using LeftStr and RightStr on vbCrLf, then strips characters
	''' at fixed positions from them before descrambling.
	''' </summary>
	Private Function KaidokuPriv(ByVal Sdata As String) As String
		Dim Skey As String
		Dim Sbara_1, Sbara_2, Sbara_3 As String
		Dim Sday As String
		
		Skey = Sdata
		Sbara_1 = LeftStr(Skey, vbCrLf)
		Skey = RightStr(Skey, vbCrLf)
		Sbara_2 = LeftStr(Skey, vbCrLf)
		Skey = RightStr(Skey, vbCrLf)
		Sbara_3 = LeftStr(Skey, vbCrLf)
		
		Slimit_date = ""
		
		' Each removal shortens the line, so every later position counts on the shortened string.
		' Changing the order of these steps changes which characters are read.
		Sbara_2 = Left(Sbara_2, 66) & Mid(Sbara_2, 68)
		Sbara_1 = Left(Sbara_1, 137) & Mid(Sbara_1, 139)
		Sbara_3 = Left(Sbara_3, 84) & Mid(Sbara_3, 86)
		
		Slimit_date = "20" & Mid(Sbara_1, 36, 1) & Mid(Sbara_3, 90, 1)
		Sday = Mid(Sbara_2, 132, 1)
		Sbara_2 = Left(Sbara_2, 131) & Mid(Sbara_2, 133)
		Sbara_1 = Left(Sbara_1, 35) & Mid(Sbara_1, 37)
		Sbara_3 = Left(Sbara_3, 89) & Mid(Sbara_3, 91)
		
		Slimit_date = Slimit_date & "/" & Mid(Sbara_1, 79, 1) & Mid(Sbara_3, 69, 1)
		Sday = Sday & Mid(Sbara_2, 144, 1)
		Sbara_2 = Left(Sbara_2, 143) & Mid(Sbara_2, 145)
		Sbara_1 = Left(Sbara_1, 78) & Mid(Sbara_1, 80)
		Sbara_3 = Left(Sbara_3, 68) & Mid(Sbara_3, 70)
		
		Slimit_date = Slimit_date & "/" & Mid(Sbara_1, 172, 1) & Mid(Sbara_3, 84, 1)
		Sday = Sday & Mid(Sbara_2, 8, 1)
		Sbara_2 = Left(Sbara_2, 7) & Mid(Sbara_2, 9)
		Sbara_1 = Left(Sbara_1, 171) & Mid(Sbara_1, 173)
		Sbara_3 = Left(Sbara_3, 83) & Mid(Sbara_3, 85)
		
		' The three-character code chooses Igrade 1 to 4, and through SeedPriv the offsets used.
		' Any other code returns "", although Slimit_date has already been assigned by then.
		Select Case Sday
			Case "248"
				Igrade = 1
			Case "415"
				Igrade = 2
			Case "872"
				Igrade = 3
			Case "756"
				Igrade = 4
			Case Else
				KaidokuPriv = ""
				Exit Function
		End Select
		
		Call SeedPriv("", Igrade)
		
		KaidokuPriv = HukugoukaPriv(Sbara_2, Sbara_1, Sbara_3)
		
		
	End Function
	
	''' <summary>
	''' Only Idata is used. Any value other than 1 to 4 leaves the offsets from the previous call in
	''' place.
	''' </summary>
	Private Sub SeedPriv(ByVal Smozi As String, ByVal Idata As Integer)
		
		If Idata = 1 Then
			'手入力用（blue）
			Istart_1 = 34
			Istart_2 = 26
			Istart_3 = 12
			Iseed_1 = 5
			Iseed_2 = 2
			Iseed_3 = 8
		ElseIf Idata = 2 Then
			'Ｅｘｃｅｌ取り込み用（board）
			Istart_1 = 9
			Istart_2 = 23
			Istart_3 = 42
			Iseed_1 = 5
			Iseed_2 = 1
			Iseed_3 = 6
		ElseIf Idata = 3 Then
			'手入力用（blue）２ｎｄ（グレー）
			Istart_1 = 14
			Istart_2 = 42
			Istart_3 = 32
			Iseed_1 = 8
			Iseed_2 = 2
			Iseed_3 = 5
		ElseIf Idata = 4 Then
			'Ｅｘｃｅｌ取り込み用（board）２ｎｄ（紫系統）
			Istart_1 = 4
			Istart_2 = 41
			Istart_3 = 37
			Iseed_1 = 8
			Iseed_2 = 3
			Iseed_3 = 7
		End If
	End Sub
	
	''' <summary>
	''' Reads Private12.dat from sApplication line by line, rejoining the lines with CRLF, and
	''' descrambles the text with KaidokuPriv. It returns False if the file is missing, the required
	''' labels are absent, or any runtime error occurs on the way.
	''' </summary>
	Public Function BoolKaidokuCodePriv() As Boolean
		Dim Sbuf As String
		Dim Skey As String
		Dim Ful As Integer
		Dim Saisetusya As String
		Dim Sdata As String
		Dim Sunder As String
		Dim Sline2 As String
		
		Sbuf = ""
		Skey = ""
		Saisetusya = ""
		Sdata = ""
		Sline2 = ""
		
		On Error GoTo ErrorHandler
		If My.Computer.FileSystem.FileExists(sApplication & "\Private12.dat") = True Then
			Ful = FreeFile
			FileOpen(Ful, sApplication & "\Private12.dat", OpenMode.Input)
			Do While Not EOF(Ful)
				Sline2 = LineInput(Ful)
				Skey = Skey & Sline2 & vbCrLf
			Loop 
			FileClose(Ful)
		Else
			BoolKaidokuCodePriv = False
			Exit Function
		End If
		
		Sbuf = KaidokuPriv(Skey)
		' An empty result from KaidokuPriv has neither label, so a bad grade code also fails here.
		If (InStr(Sbuf, "kEaisetusya") < 1) Or (InStr(Sbuf, "zEyuusyo") < 1) Then
			BoolKaidokuCodePriv = False
			Exit Function
		End If
		
		' Each field uses RightStr on one label and LeftStr on the same label with an "E"
		' inserted, and is then trimmed.
		C_addres = Trim(LeftStr(RightStr(Sbuf, "zyuusyo"), "zEyuusyo"))
		C_tenmei = Trim(LeftStr(RightStr(Sbuf, "tenmei"), "tEenmei"))
		C_tel = Trim(LeftStr(RightStr(Sbuf, "denwa"), "dEenwa"))
		C_yakuzai = Trim(LeftStr(RightStr(Sbuf, "yakuzaisi"), "yEakuzaisi"))
		C_kaisetu = Trim(LeftStr(RightStr(Sbuf, "kaisetusya"), "kEaisetusya"))
		C_ken = Trim(LeftStr(RightStr(Sbuf, "todoufuken"), "tEodoufuken"))
		C_code = Trim(LeftStr(RightStr(Sbuf, "yakkyoku"), "yEakkyoku"))
		
		BoolKaidokuCodePriv = True
		Exit Function
		
ErrorHandler: 
		BoolKaidokuCodePriv = False
	End Function
	
	'=========================================================================================
	'   関数名      : ShareFile
	'   機能        : keep.dat / ttkeep.dat の内容を作る・読む
	'                 Imode 1:空の入れ物  2:Svalueを格納  3:格納値を返す  4:シリアルを返す
	'   備考        : 入れ物は "KEEP,値"。シリアルは初回起動時に格納した値
	'=========================================================================================
	Public Function ShareFile(ByVal Sdata As String, ByVal Svalue As String, ByVal Imode As Integer) As String
		' Modes 3 and 4 share the Case Else branch, as does any other number. Both return the
		' RightStr part of Sdata after the comma.
		Select Case Imode
			Case 1
				ShareFile = "KEEP,"
			Case 2
				ShareFile = LeftStrS(Sdata, ",") & "," & Svalue
			Case Else
				ShareFile = RightStr(Sdata, ",")
		End Select
	End Function
	
	'=========================================================================================
	'   関数名      : MAKE_8_PASS
	'   機能        : シリアルから解除パスを作る
	'   備考        : 代替品。解除パスの作り方はここにないので、どの pass.dat とも一致しない
	'                 値（読み込んだ文字列には現れない単独サロゲート）を返して常に拒否する
	'=========================================================================================
	Public Function MAKE_8_PASS(ByVal Sserial As String) As String
		MAKE_8_PASS = ChrW(&HD800)
	End Function
	
End Module
