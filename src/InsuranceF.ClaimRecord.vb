' Builds one comma-separated RE record line for a claim from the shared DBin_outB, ReseB,
' InsuDataB and IniB data plus the three arguments. The 40 slots of SRe are filled in a fixed
' order, and the field order here sets the record layout. Most values pass through FU_Check_Field,
' and its message is appended to the shared Serror before the value is added to SLine. The line
' starts with "RE", and only the last field has no trailing comma.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class InsuranceF
	Inherits System.Windows.Forms.Form
	
	
	Private Function Out_RE(ByVal Lrese As Integer, ByVal Sre_mark As String, ByVal Sre_kensaku As String) As String
		
		Dim I As Integer
		Dim SLine As String
		Dim SCheck As String
		Dim SRe(39) As String
		
		
		' The benefit ratio is worked out first but written later, in slot 6. It is set only when
		' Bkokuho is true and the aged flag at IpresNo is 0; otherwise it stays empty.
		If Bkokuho And InsuDataB.Icust_aged(InsuDataB.IpresNo) = 0 Then
			' The ratio is 100 minus the burden share, so a share of 30 gives "70". A result of 90
			' (a share of 10) is written as "80" instead. The aged check repeated here is already
			' met by the outer If.
			If Val(100 - Val(DBin_outB.IinsuS_futan)) = 90 And InsuDataB.Icust_aged(InsuDataB.IpresNo) = 0 Then
				SRe(6) = "80"
			Else
				SRe(6) = Format(100 - Val(DBin_outB.IinsuS_futan), "")
			End If
			
		Else
			SRe(6) = ""
		End If
		
		SLine = "RE" & ","
		'レセプト番号【01】
		SRe(0) = VB.Left(Format(Lrese, ""), 6)
		Serror = Serror & FU_Check_Field(SRe(0), 2, 6, False, "RE", "レセプト番号")
		SLine = SLine & SRe(0) & ","
		
		'レセプト種類【02】
		SRe(1) = "4" & ConvSyubetuReseInsu(ReseB.Skind_r, ReseB.Schoice_month & "/10")
		Serror = Serror & FU_Check_Field(SRe(1), 2, 4, False, "RE", "レセプト種別")
		SLine = SLine & SRe(1) & ","
		
		SRe(2) = ConvNengetuMG(True, ReseB.Schoice_month, 1)
		Serror = Serror & FU_Check_Field(SRe(2), 2, 5, False, "RE", "調剤年月")
		SLine = SLine & SRe(2) & ","

		'患者氏名(漢字)【05】漢字に変換します。
        '********************************************************************************
        If Len(InsuB.AcquNameInsu(DBin_outB.ScustS_name)) < LenMozi(InsuB.AcquNameInsu(DBin_outB.ScustS_name)) Then
            SCheck = FU_Check_Field(DBin_outB.ScustS_name, 4, 40, False, "RE", "氏名")
            If InStr(SCheck, "漢字モード以外の文字") > 0 Then
                SRe(3) = VB.Left(InsuB.AcquNameInsu(DBin_outB.ScustS_furigana), 40)
                Serror = Serror & FU_Check_Field(SRe(3), 5, 40, False, "RE", "氏名")
            Else
                SRe(3) = VB.Left(ChrWid(InsuB.AcquNameInsu(DBin_outB.ScustS_name)), 20)
                Serror = Serror & FU_Check_Field(SRe(3), 4, 40, False, "RE", "氏名")
            End If
        Else
            ' Otherwise the converted name is used as it is, cut to 40 characters and checked in
            ' mode 5.
            SRe(3) = VB.Left(InsuB.AcquNameInsu(DBin_outB.ScustS_name), 40)
            Serror = Serror & FU_Check_Field(SRe(3), 5, 40, False, "RE", "氏名")
        End If

        SLine = SLine & SRe(3) & ","
		
		'性別【06】
		SRe(4) = DBin_outB.ScustS_disti
		Serror = Serror & FU_Check_Field(SRe(4), 2, 1, False, "RE", "男女区分")
		SLine = SLine & SRe(4) & ","
		
		'生年月日【07】 
		SRe(5) = ConvNengetuMG(True, DBin_outB.ScustS_birth, 2)
		Serror = Serror & FU_Check_Field(SRe(5), 2, 7, False, "RE", "生年月日")
		SLine = SLine & SRe(5) & ","

		'給付割合【08】
		SRe(6) = SRe(6)
		Serror = Serror & FU_Check_Field(SRe(6), 2, 3, True, "RE", "給付割合")
		SLine = SLine & SRe(6) & ","
		
		'レセプト特記事項【11】 FSxxxx  公費無等の空白、他公費対象時、申請する。等
		SRe(7) = LeftB(ReseB.Stokki_r, 10)
		Serror = Serror & FU_Check_Field(SRe(7), 1, 10, True, "RE", "レセプト特記事項")
		SLine = SLine & SRe(7) & ","
		
		'都道府県コード
		SRe(8) = ReseB.SkenCode_r
		Serror = Serror & FU_Check_Field(SRe(8), 2, 2, True, "RE", "都道府県コード")
		SLine = SLine & SRe(8) & ","
		
		'算定の根拠となる診療報酬が定められている点数表の種別
		SRe(9) = ReseB.SmediTensuu_r
		Serror = Serror & FU_Check_Field(SRe(9), 2, 1, True, "RE", "点数表コード")
		SLine = SLine & SRe(9) & ","
		
		'医療機関コード【16】
		SRe(10) = ReseB.SmediCode_r
		Serror = Serror & FU_Check_Field(SRe(10), 2, 7, True, "RE", "医療機関コード")
		SLine = SLine & SRe(10) & ","
		
		'医療機関名【17】
		SRe(11) = LeftB(ChrWid(ReseB.Smedical_r), 40)
		Serror = Serror & FU_Check_Field(SRe(11), 3, 40, True, "RE", "医療機関名称")
		SLine = SLine & SRe(11) & ","
		
		'医療機関所在地【18】
		SRe(12) = LeftB(ChrWid(ReseB.Saddress_r), 80) 
		Serror = Serror & FU_Check_Field(SRe(12), 3, 80, True, "RE", "医療機関所在地")
		SLine = SLine & SRe(12) & ","
		
		
		'保険医師氏名【19】
		For I = 1 To 20
			SRe(12 + I) = LeftB(ChrWid(ReseB.Sdoctor_name(I)), 40)
			Serror = Serror & FU_Check_Field(SRe(12 + I), 4, 40, True, "RE", "保険医師氏名")
			
			SLine = SLine & SRe(12 + I) & ","
		Next 
		
		
		'麻薬施用者番号
		SRe(33) = LeftB(ChrWid(IIf(ReseB.Bmayaku_r, IniB.S_mayaku, "")), 40)
		Serror = Serror & FU_Check_Field(SRe(33), 3, 40, True, "RE", "麻薬免許番号")
		SLine = SLine & SRe(33) & ","

		'レセプト番号【42】FSxxxx
		SRe(34) = VB.Left(Sre_mark, 20)
		Serror = Serror & FU_Check_Field(SRe(34), 1, 20, True, "RE", "調剤録番号等")
		SLine = SLine & SRe(34) & ","


		'221	予備	X(7)	222	予備	X(9)	223	予備	X(5)
		'224	公費負担者番号	X(8)	225	給付率等	X(1)			
		'226	資格確認数該当者記号・番号等	X(20)	227	予備	X(24)


		SRe(35) = ""
        ' Slots 35, 37 and 38 are always empty but still keep their comma positions.
        SLine = SLine & SRe(35) & ","

		' The search value is written exactly as passed, with no truncation or check.
		SRe(36) = Sre_kensaku
        SLine = SLine & SRe(36) & ","


		'公費負担医療【23】
		SRe(37) = ""
        SLine = SLine & SRe(37) & ","

		SRe(38) = ""
        SLine = SLine & SRe(38) & ","


		'【231】一部負担金区分
		SRe(39) = ""
        ' Slot 39 is set only when Bzikogen is true: it is "1" for Izikogen 1 or 11 and "3" for 3
        ' or 13. Any other value leaves it empty.
        If Bzikogen Then
            If Izikogen = 1 Or Izikogen = 11 Then
                '自己負担限度額だけの場合「１」
                SRe(39) = "1"
            ElseIf Izikogen = 3 Or Izikogen = 13 Then
                '標準負担額だけの場合は「３」
                SRe(39) = "3"
            End If
        End If
        Serror = Serror & FU_Check_Field(SRe(39), 2, 1, True, "RE", "一部負担金区分")
        ' The final field gets no trailing comma, so the line holds "RE" plus 40 fields.
        SLine = SLine & SRe(39)
        Out_RE = SLine
    End Function
End Class
