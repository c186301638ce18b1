Option Strict Off
Option Explicit On
''' <summary>
''' Holds a string, a font name, a point size and a width limit, and trims the string from its right
''' end until it fits that width when drawn.
''' </summary>
Public Class PrintFontDel
	
	'文字列を印刷長以下でカット
	Private Smozi As String
	Private Sfont_name As String
	Private Ifont_size As Integer
	Private SIlength As Single
	
	''' <summary>
	''' Defaults are an empty string, size 10 and a width limit of 10, measured in the units of
	''' whatever Graphics is later passed to ChDelString.
	''' </summary>
	Public Sub New()
		Smozi = ""
		Sfont_name = "ＭＳ Ｐゴシック"
		Ifont_size = 10
		SIlength = 10
	End Sub
	Public Sub New(ByVal mozi1 As String, ByVal font_name1 As String, ByVal font_size1 As Integer, ByVal length1 As Single)
		Smozi = mozi1
		Sfont_name = font_name1
		Ifont_size = font_size1
		SIlength = length1
	End Sub
	
	'------------------------------------------
	'1998/02/18
	'機能:印刷長以下になるようカットする文字列を返す
	'-----------------------------------------
	Public Property Mozi() As String
		Get
			Mozi = Smozi
		End Get
		Set(ByVal Value As String)
			Smozi = Value
		End Set
	End Property
	Public Property Font_name() As String
		Get
			Font_name = Sfont_name
		End Get
		Set(ByVal Value As String)
			Sfont_name = Value
		End Set
	End Property
	Public Property Font_size() As Integer
		Get
			Font_size = Ifont_size
		End Get
		Set(ByVal Value As Integer)
			Ifont_size = Value
		End Set
	End Property
	Public Property Length() As Single
		Get
			Length = SIlength
		End Get
		Set(ByVal Value As Single)
			SIlength = Value
		End Set
	End Property
	
	''' <summary>
	''' Measures the text on the page's Graphics. If it is too wide, it shortens the text one
	''' character at a time from the end, re-measuring each time, and stops at the first prefix that
	''' fits. For example, "ABCDE" at 60 wide against a limit of 40 tries "ABCDE", "ABCD" and "ABC"
	''' in turn, and stops at the first one that is 40 or less. If no prefix fits, the result is an
	''' empty string.
	''' </summary>
	Public Function ChDelString(ByVal e As System.Drawing.Printing.PrintPageEventArgs) As String
		
		Dim myFont As Font
		Dim sitem As Single
		Dim SIZE As SizeF
		Dim isize As Integer
		SIZE.Height = 0
		SIZE.Width = 0
		
		' フォントの設定
		myFont = New Font(Sfont_name, Ifont_size)
		
		'   フォントサイズ
		SIZE = e.Graphics.MeasureString(Smozi, myFont)
		sitem = SIZE.Width
		If sitem > SIlength Then
			For isize = Len(Smozi) To 0 Step -1
				' The field itself is overwritten, so after the call the Mozi property also
				' returns the shortened text.
				Smozi = Left(Smozi, isize)
				'   フォントサイズ
				SIZE = e.Graphics.MeasureString(Smozi, myFont)
				sitem = SIZE.Width
				If sitem <= SIlength Then Exit For
			Next 
		End If
		
		' The measuring font is created per call and disposed here, so only the string leaves the
		' method.
		myFont.Dispose()
		ChDelString = Smozi
	End Function
End Class
