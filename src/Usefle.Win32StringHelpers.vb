' Collects Win32 API declarations and window, metric and shell-operation constants, together with
' string and time helpers for Shift_JIS text. The string helpers measure and cut text by Shift_JIS
' byte count, strip spaces and line breaks, widen half-width katakana, and count or delete
' substrings; each works only on its own arguments and shares no state with the others. GetFDDrive
' and StrKatakana wrap the declared kernel32, shell32 and imm32 calls, and StrKatakana releases
' the input context it obtains before returning. Time_Keisan does arithmetic on integers packed as
' upper digits plus five lower digits, and SortArray and Sort2Array sort string arrays in place by
' Shell sort.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.OleDb
Imports DotNetBarcode
Imports adox   'CATALOG,TABLE,COLUMN -VBA互換のため

Partial Module Usefle

		Public Const CHK_TEXT As Integer = 1
		Public Const CHK_NUM As Integer = 2
		Public Const CHK_DATE As Integer = 3
		Public Const MSG_ERR000 As String = "例外エラーが発生しました。"
		''' <summary>
		''' Insert-after handle that SetWindowPos uses to place a window above all non-topmost
		''' windows.
		''' </summary>
		Public Const HWND_TOPMOST As Integer = -1
		Private IselPos, IselByte, IselBytes As Integer
		Private SselChr, SselText As String
		Public Enb(), Enb1() As Boolean

		Public Declare Function GetVersion Lib "Kernel" () As Integer
		Public Declare Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA"  (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
		Public Declare Function GetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
		Public Declare Function ImmReleaseContext Lib "imm32.dll" Alias "ImmReleaseContext" (ByVal hWnd As Integer, ByVal himc As Integer) As Integer
		''' <summary>
		''' This and the next declaration both bind ImmGetCompositionStringA; this one takes lpv as
		''' an Integer so that passing 0 with a zero buffer length returns only the required size in
		''' bytes, while the next fills a String buffer.
		''' </summary>
		Public Declare Function ImmGetCompositionStringSize Lib "imm32.dll" Alias "ImmGetCompositionStringA" (ByVal himc As Integer, ByVal dw As Integer, ByVal lpv As Integer, ByVal dw2 As Integer) As Integer
		Public Declare Function ImmGetCompositionString Lib "imm32.dll" Alias "ImmGetCompositionStringA" (ByVal himc As Integer, ByVal dw As Integer, ByVal lpv As String, ByVal dw2 As Integer) As Integer
		
		''' <summary>
		''' Index that selects the reading string of the finished composition result.
		''' </summary>
		Public Const GCS_RESULTREADSTR As Integer = 512
		
		Public Declare Function GetDriveType Lib "kernel32.dll"  Alias "GetDriveTypeA" (ByVal lpRootPathName As String) As Integer
		'   戻り値 :   0  =  ドライブタイプを決定できない
		Public Const DRIVE_NODETERMINE_DRIVETYPE = 0
		'   戻り値 :   1  =  ルートディレクトリが存在しない
		Public Const DRIVE_NOEXIST_ROOTDIRECTORY = 1
		'   戻り値 :   2  =  リムーバブル ドライブ
		Public Const DRIVE_REMOVABLE = 2
		'   戻り値 :   3  =  固定ドライブ
		Public Const DRIVE_FIXED = 3
		'   戻り値 :   4  =  リモート ドライブ
		Public Const DRIVE_REMOTE = 4
		'   戻り値 :   5  =  CD-ROM ドライブ
		Public Const DRIVE_CDROM = 5
		'   戻り値 :   6  =  RAM ディスク
		Public Const DRIVE_RAMDISK = 6
		
		''' <summary>
		''' GetFilePath sizes its search buffer as MAX_PATH + 1 null characters.
		''' </summary>
		Public Const MAX_PATH As Integer = 260
		''' <summary>
		''' ANSI entry point; with SHGFI_DISPLAYNAME it writes the shell display name of pszPath
		''' into psfi.szDisplayName, which GetFDDrive reads, and cbFileInfo must give the size of
		''' the structure.
		''' </summary>
		Public Declare Function SHGetFileInfo Lib "Shell32.dll" Alias "SHGetFileInfoA" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As Integer
		
		Public Const SHGFI_DISPLAYNAME As Integer = &H200
        ''' <summary>
        ''' Combo box message; wParam True opens the drop-down list and False closes it.
        ''' </summary>
        Public Const CB_SHOWDROPDOWN As Int32 = &H14F


		Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA"  (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
		Public Declare Function IsIconic Lib "user32.dll" Alias "IsIconic"  (ByVal hWnd As Integer) As Integer
		Public Declare Function CloseWindow Lib "user32.dll" Alias "CloseWindow"  (ByVal hWnd As Integer) As Integer
		
		''' <summary>
		''' Indexes for GetSystemMetrics; some pairs share a value, e.g. SM_CXDLGFRAME and
		''' SM_CXFIXEDFRAME are both 7.
		''' </summary>
		Public Const SM_CMONITORS As Integer = 80
		Public Const SM_CMOUSEBUTTONS As Integer = 43
		Public Const SM_CXBORDER As Integer = 5
		Public Const SM_CYBORDER As Integer = 6
		Public Const SM_CXCURSOR As Integer = 13
		Public Const SM_CYCURSOR As Integer = 14
		Public Const SM_CXDLGFRAME As Integer = 7
		Public Const SM_CYDLGFRAME As Integer = 8
		Public Const SM_CXDOUBLECLK As Integer = 36
		Public Const SM_CYDOUBLECLK As Integer = 37
		Public Const SM_CXDRAG As Integer = 68
		Public Const SM_CYDRAG As Integer = 69
		Public Const SM_CXEDGE As Integer = 45
		Public Const SM_CYEDGE As Integer = 46
		Public Const SM_CXFIXEDFRAME As Integer = 7
		Public Const SM_CYFIXEDFRAME As Integer = 8
		Public Const SM_CXFRAME As Integer = 32
		Public Const SM_CYFRAME As Integer = 33
		Public Const SM_CXFULLSCREEN As Integer = 16
		Public Const SM_CYFULLSCREEN As Integer = 17
		Public Const SM_CXHSCROLL As Integer = 21
		Public Const SM_CYHSCROLL As Integer = 3
		Public Const SM_CXHTHUMB As Integer = 10
		Public Const SM_CXICON As Integer = 11
		Public Const SM_CYICON As Integer = 12
		Public Const SM_CXICONSPACING As Integer = 38
		Public Const SM_CYICONSPACING As Integer = 39
		Public Const SM_CXMAXIMIZED As Integer = 61
		Public Const SM_CYMAXIMIZED As Integer = 62
		Public Const SM_CXMAXTRACK As Integer = 59
		Public Const SM_CYMAXTRACK As Integer = 60
		Public Const SM_CXMENUCHECK As Integer = 71
		Public Const SM_CYMENUCHECK As Integer = 72
		Public Const SM_CXMENUSIZE As Integer = 54
		Public Const SM_CYMENUSIZE As Integer = 55
		Public Const SM_CXMIN As Integer = 28
		Public Const SM_CYMIN As Integer = 29
		Public Const SM_CXMINIMIZED As Integer = 57
		Public Const SM_CYMINIMIZED As Integer = 58
		Public Const SM_CXMINSPACING As Integer = 47
		Public Const SM_CYMINSPACING As Integer = 48
		Public Const SM_CXMINTRACK As Integer = 34
		Public Const SM_CYMINTRACK As Integer = 35
		Public Const SM_CXSCREEN As Integer = 0
		Public Const SM_CYSCREEN As Integer = 1
		Public Const SM_CXSMICON As Integer = 49
		Public Const SM_CYSMICON As Integer = 50
		Public Const SM_CXSMSIZE As Integer = 52
		Public Const SM_CYSMSIZE As Integer = 53
		Public Const SM_CXVIRTUALSCREEN As Integer = 78
		Public Const SM_CYVIRTUALSCREEN As Integer = 79
		Public Const SM_CXVSCROLL As Integer = 2
		Public Const SM_CYVSCROLL As Integer = 20
		Public Const SM_CYCAPTION As Integer = 4
		Public Const SM_CYKANJIWINDOW As Integer = 18
		Public Const SM_CYMENU As Integer = 15
		Public Const SM_CYSMCAPTION As Integer = 51
		Public Const SM_CYVTHUB As Integer = 9
		Public Const SM_DBCSENABLED As Integer = 42
		Public Const SM_DEBUG As Integer = 22
		Public Const SM_MENUDROPALIGNMENT As Integer = 40
		Public Const SM_MIDEASTENABLED As Integer = 74
		Public Const SM_MOUSEPRESENT As Integer = 19
		Public Const SM_NETWORK As Integer = 63
		Public Const SM_PENWINDOWS As Integer = 41
		Public Const SM_SECURE As Integer = 44
		Public Const SM_SAMEDISPLAYFORMAT As Integer = 81
		Public Const SM_SHOWSOUNDS As Integer = 70
		Public Const SM_SLOWMACHINE As Integer = 73
		Public Const SM_SWAPBUTTON As Integer = 23
		Public Const SM_XVIRTUALSCREEN As Integer = 76
		Public Const SM_YVIRTUALSCREEN As Integer = 77
		
		
		''' <summary>
		''' wFunc values for SHFILEOPSTRUCT; the S suffix makes each a Short literal that widens to
		''' Integer.
		''' </summary>
		Public Const FO_MOVE As Integer = &H1S
		Public Const FO_COPY As Integer = &H2S
		Public Const FO_DELETE As Integer = &H3S
		Public Const FO_RENAME As Integer = &H4S
		
		''' <summary>
		''' fFlags bits to be combined with Or; FOF_CREATEPROGRESSDLG is zero and so adds no bit.
		''' </summary>
		Public Const FOF_CREATEPROGRESSDLG As Integer = &H0S
		Public Const FOF_MULTIDESTFILES As Integer = &H1S
		Public Const FOF_CONFIRMMOUSE As Integer = &H2S
		Public Const FOF_SILENT As Integer = &H4S
		Public Const FOF_RENAMEONCOLLISION As Integer = &H8S
		Public Const FOF_NOCONFIRMATION As Integer = &H10S
		Public Const FOF_WANTMAPPINGHANDLE As Integer = &H20S
		Public Const FOF_ALLOWUNDO As Integer = &H40S
		Public Const FOF_FILESONLY As Integer = &H80S
		Public Const FOF_SIMPLEPROGRESS As Integer = &H100S
		Public Const FOF_NOCONFIRMMKDIR As Integer = &H200S
		Public Const FOF_NOERRORUI As Integer = &H400S
		
		Private nmax As Short
		
		''' <summary>
		''' The structure is passed ByRef so the shell can write its result fields back into it.
		''' </summary>
		Public Declare Function SHFileOperation Lib "Shell32.dll" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
		
		Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As Long, ByVal nIndex As Long) As Long
		Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As Long, ByVal nIndex As Long, ByVal dwNewLong As Long) As Long
		
		Private h1(120) As String
		Private h2(120) As String
		
		''' <summary>
		''' Fills a null-filled buffer through SearchTreeForFile starting at Sroot_folder; a nonzero
		''' return is taken as success and the text before the first null is returned, otherwise an
		''' empty string.
		''' </summary>
		Public Function GetFilePath(ByVal Sroot_folder As String, ByVal Sfile_name As String) As String
			Dim Sfull_file As String
			Dim Lret As Integer
			
			Sfull_file = New String(ControlChars.NullChar, MAX_PATH + 1)
			Lret = SearchTreeForFile(Sroot_folder, Sfile_name, Sfull_file)
			
			If Lret <> 0 Then
				GetFilePath = Left(Sfull_file, InStr(Sfull_file, ControlChars.NullChar) - 1)
			Else
				GetFilePath = ""
			End If
		End Function
		
		''' <summary>
		''' Compares the Shift_JIS byte count with the character count: "ab" is 2 bytes for 2
		''' characters and gives 1, "あい" is 4 bytes for 2 and gives 2, and "aあ" is 3 bytes for 2 and
		''' gives 0. An empty string gives 0 = 0 and returns 1.
		''' </summary>
		Public Function CheckZenHan(ByVal strChar As String) As Integer
			Dim shiftJIS As Encoding = Encoding.GetEncoding("Shift_JIS")
			Dim len As Integer = shiftJIS.GetByteCount(strChar)
			
			If len = strChar.Length Then
				'半角
				CheckZenHan = 1
			ElseIf len = (strChar.Length * 2) Then
				'全角
				CheckZenHan = 2
			Else
				'半角でも全角でもない
				CheckZenHan = 0
			End If
		End Function

        ''' <summary>
        ''' Each operand is read as its upper digits times 60000 plus its lower five digits with its
        ''' sign restored; the operation runs on that count and the result is packed back as the
        ''' quotient by 60000 times 100000 plus the remainder. Returns 0 for an unknown operator or
        ''' on any runtime error.
        ''' </summary>
        Public Function Time_Keisan(ByVal Ltime1 As Integer, ByVal Ltime2 As Integer, ByVal Senzan As String) As Integer
            On Error GoTo L0
            Dim LW_hunn2, LW_hunn1 As Integer
            Dim Ltime1dwn, Ltime1top, Ltime2dwn, Ltime2top As String
            Dim Lret, LW_hunn, LW_hunntop As Integer

            Time_Keisan = 0
            If Senzan <> "+" And Senzan <> "-" And Senzan <> "*" And Senzan <> "/" Then Exit Function
            ' Padding to ten digits lets Right and Left split off exactly five lower digits;
            ' Math.Abs drops the sign, which Math.Sign puts back below.
            Ltime1dwn = Format(Math.Abs(Ltime1), "0000000000")
            Ltime2dwn = Format(Math.Abs(Ltime2), "0000000000")
            '問題の時刻を　右からSPLITする
            Ltime1top = Right(Ltime1dwn, 5)
            Ltime1dwn = Left(Ltime1dwn, Len(Ltime1dwn) - 5)
            ' Example: 150000 pads to 0000150000, splits into 00001 and 50000, and becomes 1 *
            ' 60000 + 50000 = 110000.
            LW_hunn1 = Math.Sign(Ltime1) * ((Val(Ltime1dwn)) * 60000 + (Val(Ltime1top)))

            Ltime2top = Right(Ltime2dwn, 5)
            Ltime2dwn = Left(Ltime2dwn, Len(Ltime2dwn) - 5)
            LW_hunn2 = Math.Sign(Ltime2) * ((Val(Ltime2dwn)) * 60000 + (Val(Ltime2top)))


            If Senzan = "+" Then
                ' Continuing the example with Ltime2 = 30000: 110000 + 30000 = 140000, which packs
                ' as 2 * 100000 + 20000 = 220000.
                Lret = LW_hunn1 + LW_hunn2
                LW_hunn = (Lret \ 60000)
                LW_hunntop = (Lret Mod 60000)
                Time_Keisan = (LW_hunn * 100000) + LW_hunntop
            ElseIf Senzan = "-" Then
                Lret = LW_hunn1 - LW_hunn2
                ' \ truncates toward zero and Mod keeps the dividend's sign, so a negative
                ' difference packs with both parts negative, e.g. -70000 gives -1 * 100000 - 10000
                ' = -110000.
                LW_hunn = (Lret \ 60000)
                LW_hunntop = (Lret Mod 60000)
                Time_Keisan = (LW_hunn * 100000) + LW_hunntop
            ElseIf Senzan = "*" Then
                ' Multiplication and division use Ltime2 as a plain factor rather than unpacking
                ' it like the first operand.
                Lret = LW_hunn1 * Ltime2
                LW_hunn = (Lret \ 60000)
                LW_hunntop = (Lret Mod 60000)
                Time_Keisan = (LW_hunn * 100000) + LW_hunntop
            ElseIf Senzan = "/" Then
                ' / yields a Double that Option Strict Off converts to Integer by rounding to
                ' nearest, halves to even; a zero divisor makes that conversion overflow, which
                ' lands in L0 and returns 0.
                Lret = LW_hunn1 / Ltime2
                LW_hunn = (Lret \ 60000)
                LW_hunntop = (Lret Mod 60000)
                Time_Keisan = (LW_hunn * 100000) + LW_hunntop
            Else
                Time_Keisan = 0
            End If

            Exit Function
' Any error, such as an overflow in Math.Abs or in the arithmetic, ends here with 0.
L0:
            Time_Keisan = 0
        End Function
		
		Public Function ClearSpace(ByVal Smozi As String) As String
			On Error Resume Next
			
			
			While InStr(Smozi, " ") <> 0
				Smozi = Left(Smozi, InStr(Smozi, " ") - 1) & Mid(Smozi, InStr(Smozi, " ") + 1)
			End While
			
			While InStr(Smozi, "　") <> 0
				Smozi = Left(Smozi, InStr(Smozi, "　") - 1) & Mid(Smozi, InStr(Smozi, "　") + 1)
			End While
			
			ClearSpace = Smozi
		End Function
		
		''' <summary>
		''' Deletes every CR and then every LF anywhere in the text, so CRLF pairs and lone breaks
		''' all vanish.
		''' </summary>
		Public Function ClearKaigyou(ByVal Smozi As String) As String
			On Error Resume Next
			
			
			While InStr(Smozi, vbCr) <> 0
				Smozi = Left(Smozi, InStr(Smozi, vbCr) - 1) & Mid(Smozi, InStr(Smozi, vbCr) + 1)
			End While
			
			While InStr(Smozi, vbLf) <> 0
				Smozi = Left(Smozi, InStr(Smozi, vbLf) - 1) & Mid(Smozi, InStr(Smozi, vbLf) + 1)
			End While
			
			ClearKaigyou = Smozi
		End Function
		
		''' <summary>
		''' Strips any mix of CR and LF from the end only; on an empty string Right returns "" and
		''' the loop stops.
		''' </summary>
		Public Function ClearKaigyouEnd(ByVal Smozi As String) As String
			On Error Resume Next
			Dim Lmozi As String
			
			Lmozi = Right(Smozi, 1)
			While Lmozi = vbCr Or Lmozi = vbLf
				Smozi = Left(Smozi, Len(Smozi) - 1)
				Lmozi = Right(Smozi, 1)
			End While
			
			ClearKaigyouEnd = Smozi
		End Function
		
		''' <summary>
		''' Checks letters A to Z (codes 65 to 90); each removable drive whose display name,
		''' narrowed to half-width, contains FD adds its letter. Returns the letters joined, e.g.
		''' "A" or "AB", or an empty string if none qualify.
		''' </summary>
		Public Function GetFDDrive() As String
			Dim LW_i, Lret As Integer
            Dim LW_Sdata As String
            Dim ll As SHFILEINFO

            Dim SVolumeName As String = ""
            Dim sFDDriveNames As String = "" 'GetFDDリブのドライブ名称

            ll = New SHFILEINFO
			SVolumeName = Nothing '// ボリューム名
			
			'// Ａドライブから順にチェック
			For LW_i = 65 To 90
				LW_Sdata = Chr(LW_i) & ":\"
				If GetDriveType(LW_Sdata) = DRIVE_REMOVABLE Then
					Lret = SHGetFileInfo(LW_Sdata, 0, ll, Len(ll), SHGFI_DISPLAYNAME) '// 情報取得
                    SVolumeName = ll.szDisplayName '// ボリューム名取得
					
					' The display name field is fixed-length, so the text is cut at the first
					' null.
					If InStr(SVolumeName, vbNullChar) > 0 Then
						SVolumeName = Left(SVolumeName, InStr(SVolumeName, vbNullChar) - 1)
					End If
					'// 表示名にFDとあればドライブ名を追加する
					If InStr(StrConv(SVolumeName, vbNarrow), "FD") <> 0 Then
						sFDDriveNames = sFDDriveNames & Chr(LW_i)
					End If
				End If
			Next LW_i
			GetFDDrive = sFDDriveNames
		End Function
		
		''' <summary>
		''' Reads the reading string of the last finished IME composition for the window: the first
		''' call gets the size, a buffer one character longer is filled, the context is released,
		''' and the last buffer character is dropped. Returns Nothing when the window has no input
		''' context.
		''' </summary>
		Public Function StrKatakana(ByRef LtextHwnd As Integer) As String
			Dim Ltext_imc, LW_String_L, LW_String As Integer
			Dim LW_Sdata As String
			
			Ltext_imc = ImmGetContext(LtextHwnd)
			' Under Option Strict Off the Integer handle is tested as a Boolean, so any nonzero
			' context counts as present.
			If Ltext_imc Then
				LW_String_L = ImmGetCompositionStringSize(Ltext_imc, GCS_RESULTREADSTR, 0, 0)
				LW_Sdata = Space(LW_String_L + 1)
				LW_String = ImmGetCompositionString(Ltext_imc, GCS_RESULTREADSTR, LW_Sdata, LW_String_L)
				Call ImmReleaseContext(LtextHwnd, Ltext_imc)
				StrKatakana = Left(LW_Sdata, Len(LW_Sdata) - 1)
			Else
				StrKatakana = Nothing
			End If
		End Function
		
		''' <summary>
		''' Widens half-width katakana one character at a time and copies everything else unchanged.
		''' Asc gives the code in the system ANSI code page, so the range 166 to 223 matches
		''' half-width katakana only when that page is Shift_JIS.
		''' </summary>
		Public Function StrKanaWide(ByVal Smozi As String) As String
			Dim lw_ret As String
			
			lw_ret = ""
			For LW_i As Integer = 1 To Len(Smozi)
				
				If Asc(Mid(Smozi, LW_i, 1)) >= 166 And Asc(Mid(Smozi, LW_i, 1)) <= 223 Then
					If LW_i >= Len(Smozi) Then
						'最後の1文字の半角カナ
						lw_ret = lw_ret & StrConv(Mid(Smozi, LW_i, 1), vbWide)
					ElseIf Asc(Mid(Smozi, LW_i + 1, 1)) = 222 Or Asc(Mid(Smozi, LW_i + 1, 1)) = 223 Then 
						'半角カナであり、次の文字が濁点か半濁点の場合、
						lw_ret = lw_ret & StrConv(Mid(Smozi, LW_i, 2), vbWide)
						' The kana and its following mark were converted together by StrConv, so
						' the mark is skipped here instead of being widened a second time on its
						' own.
						LW_i = LW_i + 1
					ElseIf Asc(Mid(Smozi, LW_i, 1)) = 176 Then 
						' Code 176 is the half-width long vowel mark, mapped directly to ー; this
						' branch is reached only when no voiced mark follows it.
						lw_ret = lw_ret & "ー"
					Else
						lw_ret = lw_ret & StrConv(Mid(Smozi, LW_i, 1), vbWide)
					End If
				Else
					lw_ret = lw_ret & Mid(Smozi, LW_i, 1)
				End If
			Next LW_i
			
			StrKanaWide = lw_ret
		End Function
		
		''' <summary>
		''' Counts non-overlapping matches from left to right: after each hit the search resumes
		''' just past it, so "aaaa" with "aa" gives 2. Returns 0 when Screar does not occur, since
		''' the result starts at 0.
		''' </summary>
		Public Function StrPartCount(ByVal Sdata As String, ByVal Screar As String) As Integer
			Dim LW_Sdata As String
			Dim Lret As Integer
			
			LW_Sdata = Sdata
			Do While InStr(LW_Sdata, Screar) > 0
				Lret = InStr(LW_Sdata, Screar)
				LW_Sdata = Mid(LW_Sdata, Lret + Len(Screar))
				StrPartCount = StrPartCount + 1
			Loop 
		End Function
		
		''' <summary>
		''' Removes Screar repeatedly, rescanning from the start after each removal, so pieces that
		''' join into a new match are removed as well: "aabb" with "ab" becomes "ab" and then "".
		''' </summary>
		Public Function StrPartCrea(ByVal Sdata As String, ByVal Screar As String) As String
			Dim LW_Sdata As String
			Dim Lret As Integer
			
			LW_Sdata = Sdata
			Do While InStr(LW_Sdata, Screar) > 0
				Lret = InStr(LW_Sdata, Screar)
				LW_Sdata = Left(LW_Sdata, Lret - 1) & Mid(LW_Sdata, Lret + Len(Screar))
			Loop 
			StrPartCrea = LW_Sdata
		End Function
		
        ''' <summary>
        ''' Sorts in place into ascending order by the &gt; string comparison, using Shell sort with
        ''' gaps 1, 4, 13, 40 and so on.
        ''' </summary>
        Public Sub SortArray(ByRef Smozi() As String)
            Dim j As Integer
            Dim k As Integer
            Dim s As String
            Dim h As Integer

            ' The gap grows from the lower bound by 3k + 1 until it passes UBound; for ten
            ' elements it stops at 13, so the passes use 4, 1 and finally 0. An empty array has
            ' UBound -1, so no element is touched.
            k = LBound(Smozi)
            Do
                k = 3 * k + 1
            Loop Until k > UBound(Smozi)
            Do
                ' The last pass has gap 0: each element is compared with itself, the comparison
                ' fails and Exit For leaves it in place, after which k equals the zero lower bound
                ' and the outer loop ends.
                k = k \ 3
                For h = k + LBound(Smozi) To UBound(Smozi)
                    s = Smozi(h)
                    ' Gapped insertion: larger elements k apart shift up by k until a smaller one
                    ' is found; if the loop runs out, j has stepped one gap below the limit, which
                    ' is the free slot, e.g. h = 5 and k = 4 end at j = 1.
                    For j = h To k + LBound(Smozi) Step -k
                        If Smozi(j - k) > s Then
                            Smozi(j) = Smozi(j - k)
                        Else
                            Exit For
                        End If
                    Next
                    Smozi(j) = s
                Next
            Loop Until k = LBound(Smozi)
        End Sub

        ''' <summary>
        ''' Shell-sorts a two-dimensional array in place by one key, with the same gap scheme as
        ''' SortArray. SHflug 1 reorders the second index keyed on row SHno, SHflug 2 reorders the
        ''' first index keyed on column SHno, and any other value leaves the array unchanged.
        ''' </summary>
        Public Sub Sort2Array(ByRef Smozi(,) As String, ByVal SHflug As Integer, ByVal SHno As Integer)
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim s() As String
            Dim h As Integer
            If SHflug = 1 Then
                k = LBound(Smozi, 2)
                ' s buffers one whole column across every first-index position while its slot is
                ' found, so all its entries move together.
                ReDim s(UBound(Smozi, 1))
                Do
                    k = 3 * k + 1
                Loop Until k > UBound(Smozi, 2)
                Do
                    k = k \ 3
                    For h = k + LBound(Smozi, 2) To UBound(Smozi, 2)
                        For i = 0 To UBound(Smozi, 1)
                            s(i) = Smozi(i, h)
                        Next
                        For j = h To k + LBound(Smozi, 2) Step -k
                            If Smozi(SHno, j - k) > s(SHno) Then
                                For i = 0 To UBound(Smozi, 1)
                                    Smozi(i, j) = Smozi(i, j - k)
                                Next
                            Else
                                Exit For
                            End If
                        Next
                        For i = 0 To UBound(Smozi, 1)
                            Smozi(i, j) = s(i)
                        Next
                    Next
                Loop Until k = LBound(Smozi, 2)
            ElseIf SHflug = 2 Then
                k = LBound(Smozi, 1)
                ' Here s buffers one whole row across every second-index position.
                ReDim s(UBound(Smozi, 2))
                Do
                    k = 3 * k + 1
                Loop Until k > UBound(Smozi, 1)
                Do
                    k = k \ 3
                    For h = k + LBound(Smozi, 1) To UBound(Smozi, 1)
                        For i = 0 To UBound(Smozi, 2)
                            s(i) = Smozi(h, i)
                        Next
                        For j = h To k + LBound(Smozi, 1) Step -k
                            If Smozi(j - k, SHno) > s(SHno) Then
                                For i = 0 To UBound(Smozi, 2)
                                    Smozi(j, i) = Smozi(j - k, i)
                                Next
                            Else
                                Exit For
                            End If
                        Next
                        For i = 0 To UBound(Smozi, 2)
                            Smozi(j, i) = s(i)
                        Next
                    Next
                Loop Until k = LBound(Smozi, 1)
            End If
        End Sub
		
		''' <summary>
		''' Shift_JIS byte length: one per half-width character and two per full-width one, e.g.
		''' "aあ" gives 3; LenB returns the same value.
		''' </summary>
		Public Function LenMozi(ByVal Smozi As String) As Integer
			Dim shiftJIS As Encoding = Encoding.GetEncoding("Shift_JIS")
			LenMozi = shiftJIS.GetByteCount(Smozi)
		End Function
		
		'文字列のバイト数を取得（VB.NET 2002用）
		Public Function LenB( _
			 ByVal st_Value As String _
		 ) As Integer
			'文字列のバイト数を返す
			Return System.Text.Encoding.GetEncoding( _
					 "Shift_JIS").GetByteCount(st_Value)
		End Function
		
		'文字列を左側からバイト指定して切り出す（VB.NET 2002用）
		Public Function LeftB( _
			 ByVal st_Value As String, _
			 ByVal i_Length As Integer _
		 ) As String
			' Encodes the whole string to Shift_JIS, keeps the first i_Length bytes, at most the
			' total, and decodes them, e.g. "abあい" with 4 gives "abあ". A cut inside a two-byte
			' character leaves a lone lead byte for the decoder.
			Dim l_Byte() As Byte  '変換後のバイト配列
			Dim i_StrLen As Integer = 0 '文字列のバイト数
			Dim i_CutLen As Integer   '切り出し位置
			
			'切り出し位置をいれておく
			i_CutLen = i_Length
			
			'入力文字列の長さが0なら空文字を返す
			If st_Value.Length = 0 Then Return ""
			
			'文字列のバイト数を取得
			i_StrLen = System.Text. _
					 Encoding.GetEncoding("Shift_JIS"). _
					 GetByteCount(st_Value)
			
			'入力文字列の方が長かったら、そこでカットさせる
			If i_StrLen < i_CutLen Then i_CutLen = i_StrLen
			
			'文字列をbyte配列にする
			l_Byte = System.Text. _
					 Encoding.GetEncoding("Shift_JIS"). _
					 GetBytes(st_Value)
			
			'切り出したbyte配列を文字列に変換
			Return New String( _
							 System.Text. _
							Encoding.GetEncoding( _
							"Shift_JIS").GetChars(l_Byte, _
							0, _
							i_CutLen))
		End Function
		
		'文字列を右側からバイト指定して切り出す（VB.NET 2002用）
		Public Function RightB( _
			 ByVal st_Value As String, _
			 ByVal i_Length As Integer _
		 ) As String
			
			' Keeps the last i_Length bytes by starting at total minus i_Length: "abあ" is 4 bytes,
			' so a length of 2 starts at byte 2 and gives "あ". When i_Length is at least the
			' total, the start stays 0 and the whole string comes back.
			Dim l_Byte() As Byte  '変換後のバイト配列
			Dim i_StrLen As Integer = 0 '文字列のバイト数
			Dim i_CutLen As Integer   '切り出し位置
			Dim i_CutStart As Integer = 0
			
			'切り出し位置をいれておく
			i_CutLen = i_Length
			
			'入力文字列の長さが0なら空文字を返す
			If st_Value.Length = 0 Then Return ""
			
			'文字列のバイト数を取得
			i_StrLen = System.Text. _
					 Encoding.GetEncoding("Shift_JIS"). _
					 GetByteCount(st_Value)
			
			'入力文字列の方が長かったら、そのままの長さにする
			If i_StrLen < i_CutLen Then
				i_CutLen = i_StrLen
				'切り出し位置
			Else
				' A start inside a two-byte character makes decoding begin on its trailing byte.
				i_CutStart = i_StrLen - i_CutLen
			End If
			
			'文字列をbyte配列にする
			l_Byte = System.Text. _
					 Encoding.GetEncoding("Shift_JIS"). _
					 GetBytes(st_Value)
			
			'切り出したbyte配列を文字列に変換
			Return New String( _
							 System.Text. _
							Encoding.GetEncoding( _
							"Shift_JIS").GetChars(l_Byte, _
							i_CutStart, _
							i_CutLen))
		End Function
	End Module
