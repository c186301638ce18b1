' Helpers that look up entries in combo boxes and turn full-width characters into half-width ones.
' AgreementCombo matches items either by their LeftStr prefix or by their whole text. ComboValue
' and ComboKey treat every item as a DictionaryEntry: one maps a key to its value and the other
' maps a value back to its key, over the same list. ChrCndA is independent and rewrites a string
' one character at a time. Every lookup scans from index 0, stops at the first match and returns
' an empty string when nothing matches.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Data.OleDb

Partial Module Usefle

    '''--------------------------------------------------------------------------------
    '''<summary> [機能] : エージェントコンボボックスの選択アイテムのセット
    '''</summary>
    '''<param name="objCO"   > [ i ]: コンボボックスオブジェクト</param>
    '''<param name="Smozi"   > [ i ]: 検索キーワード</param>
    '''<param name="Sindi"   > [ i ]: 検索インデックスポイント</param>
    '''<param name="Bflug"   > [ i ]: 検索方式フラグ(True or False)</param>
    '''<returns>検索結果</returns>
    '''<remarks>Bflug=Trueの時 LEFT(objCO.Items(i),Sindi)=Smozi
    '''<para>        =Falseの時 objCO.Items(i)=Smozi</para></remarks>
    '''--------------------------------------------------------------------------------
    Function AgreementCombo(ByRef objCO As ComboBox, ByVal Smozi As String, ByVal Sindi As String, ByVal Bflug As Boolean) As String

        ' Stays empty when no item matches, and that empty string is what the caller receives.
        Dim Hanbetu As String = ""
        Dim S1 As Integer       'コンボのインデックス

        With objCO
            ' Prefix mode compares the LeftStr prefix of each item, taken with Sindi, against
            ' Smozi and returns the whole item. The Else branch reverses this: it matches the
            ' whole item text and returns only its prefix. Sindi is a String used as a length,
            ' which compiles only because Option Strict is Off.
            If Bflug = True Then
                For S1 = 0 To .Items.Count - 1
                    If LeftStr(.Items(S1), Sindi) = Smozi Then
                        Hanbetu = .Items(S1)
                        ' Exit For makes the first matching item win, so later items with the same
                        ' prefix are never reached.
                        Exit For
                    End If
                Next S1
            Else
                For S1 = 0 To .Items.Count - 1
                    ' CStr turns the Object item into text so it can be compared in full with
                    ' Smozi.
                    If CStr(.Items(S1)) = Smozi Then
                        Hanbetu = LeftStr(.Items(S1), Sindi)
                        Exit For
                    End If
                Next S1
            End If
        End With

        AgreementCombo = Hanbetu

    End Function

    '''--------------------------------------------------------------------------------
    '''<summary> [機能] : エージェントコンボボックスのValueの取得
    '''</summary>
    '''<param name="objCO" > [ i ]: コンボボックスオブジェクト</param>
    '''<param name="Smozi" > [ i ]: 検索キーワード</param>
    '''<returns>検索結果</returns>
    '''--------------------------------------------------------------------------------
    Function ComboValue(ByRef objCO As ComboBox, ByVal Smozi As String) As String

        Dim Hanbetu As String = ""
        Dim S1 As Integer       'コンボのインデックス
        ' Every item must hold a DictionaryEntry. An item of any other type fails the implicit
        ' conversion when it is assigned below.
        Dim sArray As DictionaryEntry

        With objCO
            For S1 = 0 To .Items.Count - 1
                sArray = .Items(S1)
                ' The key is compared as text, so a numeric key 5 matches Smozi "5".
                If Smozi = CStr(sArray.Key) Then
                    ' Format renders the value as text for the caller. ComboKey renders values the
                    ' same way when it searches, so the two stay consistent.
                    Hanbetu = Format(sArray.Value, "")
                    Exit For
                End If
            Next S1
        End With
        ComboValue = Hanbetu

    End Function

    '''--------------------------------------------------------------------------------
    '''<summary> [機能] : エージェントコンボボックスのKeyの取得
    '''</summary>
    '''<param name="objCO" > [ i ]: コンボボックスオブジェクト</param>
    '''<param name="Smozi" > [ i ]: 検索キーワード</param>
    '''<returns>検索結果</returns>
    '''--------------------------------------------------------------------------------
    Function ComboKey(ByRef objCO As ComboBox, ByVal Smozi As String) As String

        Dim Hanbetu As String = ""
        Dim S1 As Integer       'コンボのインデックス
        Dim sArray As DictionaryEntry

        With objCO
            For S1 = 0 To .Items.Count - 1
                sArray = .Items(S1)
                ' Inverse of ComboValue: a value string obtained from ComboValue and passed here
                ' gives back its key, unless an earlier item carries the same rendered value.
                If Format(sArray.Value, "") = Smozi Then
                    Hanbetu = CStr(sArray.Key)
                    Exit For
                End If
            Next S1
        End With
        ComboKey = Hanbetu

    End Function
    '''--------------------------------------------------------------------------------
    '''<summary> [機能] : カレンダー条件式全角文字列の全角数値及び英文字を半角に変換
    '''</summary>
    '''<param name="IMPCHR" > [ i ]: 変換する文字列</param>
    '''<returns>変換後文字列</returns>
    '''--------------------------------------------------------------------------------
    Public Function ChrCndA(ByVal IMPCHR As String) As String
        Dim i, l As Integer
        Dim j As String
        Dim [cChar] As String
        ' Len of a Nothing string is 0, so a Nothing input produces an empty result in either
        ' branch.
        If VarType(IMPCHR) <> vbNull Then
            l = Len(IMPCHR)
        Else
            l = 0
        End If
        j = ""
        If l > 0 Then
            For i = 1 To l
                '半角文字列を示すキーコードへ変換
                [cChar] = Mid(IMPCHR, i, 1)

                ' Under binary comparison, full-width digits are consecutive code points, so this
                ' range test admits exactly the ten characters the Select handles. For example,
                ' "２０２" becomes "202".
                If [cChar] >= "０" And [cChar] <= "９" Then
                    Select Case Mid(IMPCHR, i, 1)
                        Case "０"
                            j &= "0"
                        Case "１"
                            j &= "1"
                        Case "２"
                            j &= "2"
                        Case "３"
                            j &= "3"
                        Case "４"
                            j &= "4"
                        Case "５"
                            j &= "5"
                        Case "６"
                            j &= "6"
                        Case "７"
                            j &= "7"
                        Case "８"
                            j &= "8"
                        Case "９"
                            j &= "9"
                    End Select
                ElseIf [cChar] >= "Ａ" And [cChar] <= "Ｚ" Then
                    Select Case Mid(IMPCHR, i, 1)
                        Case "Ａ"
                            j &= "A"
                        Case "Ｂ"
                            j &= "B"
                        Case "Ｃ"
                            j &= "C"
                        Case "Ｄ"
                            j &= "D"
                        Case "Ｅ"
                            j &= "E"
                        Case "Ｆ"
                            j &= "F"
                        Case "Ｇ"
                            j &= "G"
                        Case "Ｈ"
                            j &= "H"
                        Case "Ｉ"
                            j &= "I"
                        Case "Ｊ"
                            j &= "J"
                        Case "Ｋ"
                            j &= "K"
                        Case "Ｌ"
                            j &= "L"
                        Case "Ｍ"
                            j &= "M"
                        Case "Ｎ"
                            j &= "N"
                        Case "Ｏ"
                            j &= "O"
                        Case "Ｐ"
                            j &= "P"
                        Case "Ｑ"
                            j &= "Q"
                        Case "Ｒ"
                            j &= "R"
                        Case "Ｓ"
                            j &= "S"
                        Case "Ｔ"
                            j &= "T"
                        Case "Ｕ"
                            j &= "U"
                        Case "Ｖ"
                            j &= "V"
                        Case "Ｗ"
                            j &= "W"
                        Case "Ｘ"
                            j &= "X"
                        Case "Ｙ"
                            j &= "Y"
                        Case "Ｚ"
                            j &= "Z"
                    End Select
                ElseIf [cChar] >= "ａ" And [cChar] <= "ｚ" Then
                    Select Case Mid(IMPCHR, i, 1)
                        Case "ａ"
                            j &= "a"
                        Case "ｂ"
                            j &= "b"
                        Case "ｃ"
                            j &= "c"
                        Case "ｄ"
                            j &= "d"
                        Case "ｅ"
                            j &= "e"
                        Case "ｆ"
                            j &= "f"
                        Case "ｇ"
                            j &= "g"
                        Case "ｈ"
                            j &= "h"
                        Case "ｉ"
                            j &= "i"
                        Case "ｊ"
                            j &= "j"
                        Case "ｋ"
                            j &= "k"
                        Case "ｌ"
                            j &= "l"
                        Case "ｍ"
                            j &= "m"
                        Case "ｎ"
                            j &= "n"
                        Case "ｏ"
                            j &= "o"
                        Case "ｐ"
                            j &= "p"
                        Case "ｑ"
                            j &= "q"
                        Case "ｒ"
                            j &= "r"
                        Case "ｓ"
                            j &= "s"
                        Case "ｔ"
                            j &= "t"
                        Case "ｕ"
                            j &= "u"
                        Case "ｖ"
                            j &= "v"
                        Case "ｗ"
                            j &= "w"
                        Case "ｘ"
                            j &= "x"
                        Case "ｙ"
                            j &= "y"
                        Case "ｚ"
                            j &= "z"
                    End Select
                ElseIf [cChar] = "　" Then
                    ' The full-width (ideographic) space becomes one ASCII space.
                    j &= " "
                ElseIf [cChar] = Chr(32408) Then
                    '半角トーンマーク"
                    j &= """"
                ElseIf [cChar] = "，" Then
                    ' Full-width comma and full stop map to their ASCII forms. This keeps numeric
                    ' text such as "１，０００．５" readable as "1,000.5".
                    j &= ","
                ElseIf [cChar] = "．" Then
                    j &= "."
                ElseIf [cChar] = "・" Then
                    ' The middle dot maps to the half-width katakana middle dot, not to an ASCII
                    ' character.
                    j &= "･"
                ElseIf [cChar] = "－" Then
                    ' The full-width hyphen-minus becomes ASCII "-", so "－３" yields "-3".
                    j &= "-"
                ElseIf [cChar] = "％" Then
                    ' The full-width percent sign becomes ASCII "%".
                    j &= "%"
                Else
                    ' Anything unmapped, such as kana, kanji or characters that are already
                    ' half-width, is copied unchanged. For example, "Ａ１－ｂ漢" gives "A1-b漢".
                    j &= Mid(IMPCHR, i, 1)
                End If
            Next i
        Else
            ' An empty or Nothing input yields the same empty result that j already held.
            j = ""
        End If
        ' The function returns through its own name, as the other functions in this module do.
        ChrCndA = j
    End Function

End Module
