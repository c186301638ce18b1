Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form
#Region "宣言"
#End Region

#Region "TOレコード出力処理"
    Private Function Out_TO(ByRef I As Integer, ByRef Sdrug_mg As String, ByRef Stani_p As String, ByRef Sdrug_name As String) As String
        Dim Tou_reco As String
        Dim Dtou_reco(5) As String

        '使用量(3)-------------------------------
        If InStr(SDR(3, I), ".") = 0 And InStr(SDR(3, I), "．") = 0 Then
            ' Whole amounts are written without a decimal point, e.g. "3" becomes "3"; fractional
            ' ones keep up to three places, e.g. "1.5" becomes "1.5".
            Dtou_reco(2) = Format(Val(SDR(3, I)), "#####")
        Else
            ' With a decimal point present, "####0.###" keeps a leading zero and rounds to three
            ' places, e.g. "0.25" gives "0.25" and "1.23456" gives "1.235". Note that "#####" on a
            ' zero amount yields an empty string.
            Dtou_reco(2) = Format(Val(SDR(3, I)), "####0.###")
        End If
        '単位コード(3)-------------------------------
        If Stani_p = "0" Then
            ' A unit code of "0" means no unit, so the field is left empty. Any other code goes
            ' through FullStrLeft with "0" and width 3.
            Dtou_reco(3) = ""
        Else
            Dtou_reco(3) = FullStrLeft(Stani_p, "0", 3)
        End If
        '単価(4)--------------------------------------
        If SDR(4, I) Mod 1 = 0 Then
            Dtou_reco(4) = Format(Val(SDR(4, I)), "########")
        Else
            Dtou_reco(4) = Format(Val(SDR(4, I)), "########.##")
        End If
        '----------------------------------------------------------
        '**　出力用配列にセット
        '----------------------------------------------------------
        Tou_reco = "TO,"
        ' The first character of SDR(6, I) is the burden class; a "0" is written as an empty
        ' field.
        Dtou_reco(0) = IIf(VB.Left(SDR(6, I), 1) = "0", "", VB.Left(SDR(6, I), 1))
        ' Check results are concatenated onto Serror field by field, so messages from every record
        ' built in a run collect in output order.
        Serror = Serror & FU_Check_Field(Dtou_reco(0), 1, 1, False, "TO", "負担区分")
        Tou_reco = Tou_reco & Dtou_reco(0) & ","
        '****************
        '特定器材コード(9)*****
        '****************
        Dtou_reco(1) = Sdrug_mg
        Serror = Serror & FU_Check_Field(Dtou_reco(1), 2, 9, False, "TO", "特定器材コード")
        Tou_reco = Tou_reco & Dtou_reco(1) & ","
        '**************
        '使用量(9)*****
        '**************
        Dtou_reco(2) = Dtou_reco(2)
        Serror = Serror & FU_Check_Field(Dtou_reco(2), 1, 9, False, "TO", "使用量")
        Tou_reco = Tou_reco & Dtou_reco(2) & ","
        '****************
        '単位コード(3) *****
        '****************
        Dtou_reco(3) = Dtou_reco(3)
        Serror = Serror & FU_Check_Field(Dtou_reco(3), 2, 3, True, "TO", "単位コード")
        Tou_reco = Tou_reco & Dtou_reco(3) & ","
        '**************
        '単価(11)*****
        '**************
        Dtou_reco(4) = Dtou_reco(4)
        Serror = Serror & FU_Check_Field(Dtou_reco(4), 1, 11, True, "TO", "単価")
        Tou_reco = Tou_reco & Dtou_reco(4) & ","
        '****************
        '特定器材名称(40)*****
        '****************
        Dtou_reco(5) = LeftB(ChrWid(Sdrug_name), 40)
        Serror = Serror & FU_Check_Field(Dtou_reco(5), 3, 40, True, "TO", "特定器材名称")
        ' The last field gets no trailing comma.
        Tou_reco = Tou_reco & Dtou_reco(5)
        '------------------------------------------------------------------------
        '**　TOレコード出力
        '------------------------------------------------------------------------
        Out_TO = Tou_reco
    End Function
#End Region

#Region "KHレコード出力処理"
    ''' <summary>
    ''' Out_KH emits the KH tag and a single field taken from SCO(1, I) without trimming. The field
    ''' is checked against a 100 limit and has no trailing comma.
    ''' </summary>
    Private Function Out_KH(ByRef I As Integer) As String
        Dim Kk_reco As String
        Dim Dkh_reco As String
        Kk_reco = "KH,"
        Dkh_reco = SCO(1, I)
        Serror = Serror & FU_Check_Field(Dkh_reco, 0, 100, True, "KH", "国保連固有情報")  '全て文字データ
        Kk_reco = Kk_reco & Dkh_reco
        Out_KH = Kk_reco
    End Function
#End Region

#Region "COレコード出力処理"
    ''' <summary>
    ''' Out_CO writes the comment code as given. The text is passed through ChrWid and LeftB and cut
    ''' to 76, matching the TK record's text field.
    ''' </summary>
    Private Function Out_CO(ByVal Smozi_1 As String, ByVal Smozi_2 As String) As String
        Dim Co_reco As String
        Dim Dco_reco(1) As String
        Co_reco = "CO,"
        Dco_reco(0) = Smozi_1
        Serror = Serror & FU_Check_Field(Dco_reco(0), 2, 9, False, "CO", "コメントコード")
        Co_reco = Co_reco & Dco_reco(0) & ","
        Dco_reco(1) = LeftB(ChrWid(Smozi_2), 76)
        Serror = Serror & FU_Check_Field(Dco_reco(1), 3, 76, True, "CO", "文字データ")
        Co_reco = Co_reco & Dco_reco(1)
        Out_CO = Co_reco
    End Function
#End Region

#Region "TKレコード出力処理"
    ''' <summary>
    ''' Out_TK takes one "code;text" string and produces a record with the same two fields and
    ''' limits as the CO record.
    ''' </summary>
    Private Function Out_TK(ByRef Stext As String) As String
        Dim Tk_reco As String
        Dim Dtk_reco(1) As String
        Tk_reco = "TK,"
        ' Text before the ";" is the comment code; the text after it goes into the character-data
        ' field.
        Dtk_reco(0) = LeftStr(Stext, ";")
        Serror = Serror & FU_Check_Field(Dtk_reco(0), 2, 9, False, "TK", "コメントコード")
        Tk_reco = Tk_reco & Dtk_reco(0) & ","
        Dtk_reco(1) = LeftB(ChrWid(RightStr(Stext, ";")), 76)
        Serror = Serror & FU_Check_Field(Dtk_reco(1), 3, 76, True, "TK", "文字データ")
        Tk_reco = Tk_reco & Dtk_reco(1)
        Out_TK = Tk_reco
    End Function
#End Region

#Region "IYレコード出力処理"
    ''' <summary>
    ''' Ish selects the prescription row in SSH and Idr the drug row in SDR. SDR(6, Idr) is a packed
    ''' code string whose characters feed several fields below.
    ''' </summary>
    Private Function Out_IY(ByVal Ish As Integer, ByVal Idr As Integer, ByVal Sdrug_mg As String) As String
        Dim Iyakuhin As String
        Dim Diyakuhin(8) As String
        Dim Ysoboui As String
        Dim Yyousyou As String

        Ysoboui = SDR(6, Idr)
        '使用量(3)-------------------------------
        If InStr(SDR(3, Idr), ".") = 0 And InStr(SDR(3, Idr), "．") = 0 Then
            Diyakuhin(2) = Format(Val(SDR(3, Idr)), "#####")
        Else
            ' Five decimal places are kept here, against three in the TO record, so "0.00125"
            ' stays "0.00125" instead of rounding to "0.001".
            Diyakuhin(2) = Format(Val(SDR(3, Idr)), "####0.#####")
        End If
        ' A single-dose amount is written only for 屯服 prescriptions; otherwise the field stays
        ' empty.
        If SSH(1, Ish) = "屯服" Then
            Yyousyou = SDR(5, Idr)
            ' This uses the same whole-or-fractional test as the amount, so "2" gives "2" and
            ' "0.5" gives "0.5".
            If InStr(Yyousyou, ".") = 0 And InStr(Yyousyou, "．") = 0 Then
                Diyakuhin(8) = Format(Val(Yyousyou), "#####")
            Else
                Diyakuhin(8) = Format(Val(Yyousyou), "####0.#####")
            End If
        Else
            Diyakuhin(8) = ""
        End If

        '**　出力用配列にセット
        Iyakuhin = "IY,"
        Diyakuhin(0) = IIf(VB.Left(Ysoboui, 1) = "0", "", VB.Left(Ysoboui, 1))
        Serror = Serror & FU_Check_Field(Diyakuhin(0), 1, 1, False, "IY", "負担区分")    '負担区分(1)
        Iyakuhin = Iyakuhin & Diyakuhin(0) & ","
        Diyakuhin(1) = Sdrug_mg
        Serror = Serror & FU_Check_Field(Diyakuhin(1), 2, 9, False, "IY", "医薬品コード")
        Iyakuhin = Iyakuhin & Diyakuhin(1) & ","
        Diyakuhin(2) = Diyakuhin(2)
        Serror = Serror & FU_Check_Field(Diyakuhin(2), 1, 11, True, "IY", "使用量")
        Iyakuhin = Iyakuhin & Diyakuhin(2) & ","
        ' Fields 3 and 4 are always empty, but their commas are kept so the later fields stay in
        ' their fixed positions.
        Diyakuhin(3) = ""             '(なし)
        Iyakuhin = Iyakuhin & Diyakuhin(3) & ","
        Diyakuhin(4) = ""               '(なし)
        Iyakuhin = Iyakuhin & Diyakuhin(4) & ","
        '-----------------------------------8月分
        Diyakuhin(5) = IIf(Mid(Ysoboui, 2, 1) = "0", "", Mid(Ysoboui, 2, 1))    '混合区分コード(1)コード(2-1)-(2-2)(1)
        ' The 2nd and 3rd characters of the packed string become the mix code and branch, and its
        ' last character becomes the incompatibility flag, with any "0" written as empty. For
        ' example, "1230" gives "1", "2", "3" and "".
        Serror = Serror & FU_Check_Field(Diyakuhin(5), 2, 1, True, "IY", "混合区分 コード")
        Iyakuhin = Iyakuhin & Diyakuhin(5) & ","
        Diyakuhin(6) = IIf(Mid(Ysoboui, 3, 1) = "0", "", Mid(Ysoboui, 3, 1))
        Serror = Serror & FU_Check_Field(Diyakuhin(6), 2, 1, True, "IY", "混合区分 枝")
        Iyakuhin = Iyakuhin & Diyakuhin(6) & ","
        Diyakuhin(7) = IIf(VB.Right(Ysoboui, 1) = "0", "", VB.Right(Ysoboui, 1))
        Serror = Serror & FU_Check_Field(Diyakuhin(7), 2, 1, True, "IY", "配合不適区分")
        Iyakuhin = Iyakuhin & Diyakuhin(7) & ","
        Diyakuhin(8) = Diyakuhin(8)
        Serror = Serror & FU_Check_Field(Diyakuhin(8), 1, 11, True, "IY", "１回用量")
        Iyakuhin = Iyakuhin & Diyakuhin(8)
        ' The one-dose amount closes the record without a trailing comma, so an IY record always
        ' has nine fields after its tag, even when most are empty.
        Out_IY = Iyakuhin
    End Function
#End Region
End Class
