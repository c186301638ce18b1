' Recomputes a receipt's point totals for the main insurance and four public-fund slots from the
' ReseB tables, and reports where they differ from ReseB.Ipoint_r. RECE_CHECK walks each ReseB.SSH
' column with its linked ReseB.SCZ rows, then the ReseB.SKI rows, and asks InsuB which slots each
' entry counts toward. It returns a Boolean and builds a message through its ByRef argument. The
' button handler clears the detail lists and closes the form.
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns True only when no mismatch is found; otherwise it stays False and Smemo holds a
	''' header followed by one line per differing slot.
	''' </summary>
	Private Function RECE_CHECK(ByRef Smemo As String) As Boolean
		Dim Len1, Len2 As Integer
		' Index 0 is the main insurance and 1 to 4 are public funds, matched to Ipoint_r(0) to
		' (4). Dim starts every total at zero.
		Dim kingaku(4), ReseP(4), setten(4) As Integer
		
		Smemo = ""
		
		For Len1 = 0 To UBound(ReseB.SSH, 2)
			' Rows 3 to 7 of the current SSH column give the per-slot factor for every SCZ row
			' linked to it.
			ReseP(0) = Val(ReseB.SSH(3, Len1))
			ReseP(1) = Val(ReseB.SSH(4, Len1))
			ReseP(2) = Val(ReseB.SSH(5, Len1))
			ReseP(3) = Val(ReseB.SSH(6, Len1))
			ReseP(4) = Val(ReseB.SSH(7, Len1))
			
			For Len2 = 0 To UBound(ReseB.SCZ, 2)
				' SCZ row 0 names the SSH column an entry belongs to.
				If Len1 = Val(ReseB.SCZ(0, Len2)) Then
					' In this insurance combination slot 0 takes its points from SCZ row 18, and
					' it is later compared with Ipoint_r(5).
					If (Ir_hoken(0) <> 2) And (Ir_hoken(1) > 1) And (IrCo_hoken(1) > 1) Then
						kingaku(0) = kingaku(0) + InsuB.AcquKouhiPointInsu(ReseB.SCZ(18, Len2), 1)
					Else
						kingaku(0) = kingaku(0) + ReseP(0) * Val(ReseB.SCZ(5, Len2))
					End If
					
					kingaku(1) = kingaku(1) + ReseP(1) * Val(ReseB.SCZ(5, Len2))
					kingaku(2) = kingaku(2) + ReseP(2) * Val(ReseB.SCZ(5, Len2))
					kingaku(3) = kingaku(3) + ReseP(3) * Val(ReseB.SCZ(5, Len2))
					kingaku(4) = kingaku(4) + ReseP(4) * Val(ReseB.SCZ(5, Len2))
					
					If (Ir_hoken(0) <> 2) And (Ir_hoken(1) > 1) And (IrCo_hoken(1) > 1) Then
						' In the same combination, row 8 reaches slot 0 only if BoolFutanInsu
						' passes on row 7's first character and the customer's age value.
						If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, Len2), 1), 0, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
							kingaku(0) = kingaku(0) + Val(ReseB.SCZ(8, Len2))
						End If
					Else
						kingaku(0) = kingaku(0) + Val(ReseB.SCZ(8, Len2))
					End If
					
					' For example, with ReseP(1)=10, row 5=3 and row 8=5, and slot 1 passing,
					' kingaku(1) gains 30 and then 5, for a total of 35.
					If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, Len2), 1), 1, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
						kingaku(1) = kingaku(1) + Val(ReseB.SCZ(8, Len2))
					End If
					
					If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, Len2), 1), 2, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
						kingaku(2) = kingaku(2) + Val(ReseB.SCZ(8, Len2))
					End If
					
					If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, Len2), 1), 3, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
						kingaku(3) = kingaku(3) + Val(ReseB.SCZ(8, Len2))
					End If
					
					If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, Len2), 1), 4, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
						kingaku(4) = kingaku(4) + Val(ReseB.SCZ(8, Len2))
					End If
					
					' When this returns True, setten holds per-slot extra points from row 10,
					' added to all five totals.
					If InsuB.AcquFutanbetuKasanInsu(ReseB.SCZ(10, Len2), setten(0), setten(1), setten(2), setten(3), setten(4)) Then
						kingaku(0) = kingaku(0) + setten(0)
						kingaku(1) = kingaku(1) + setten(1)
						kingaku(2) = kingaku(2) + setten(2)
						kingaku(3) = kingaku(3) + setten(3)
						kingaku(4) = kingaku(4) + setten(4)
					End If
				End If
			Next Len2
		Next Len1
		
		' Each SKI row adds the AcquKasanPointInsu points for row 4 to each slot whose row-3 test
		' passes, then extras from rows 5 and 6.
		For Len1 = 0 To UBound(ReseB.SKI, 2)
			If (Ir_hoken(0) <> 2) And (Ir_hoken(1) > 1) And (IrCo_hoken(1) > 1) Then
				If InsuB.BoolFutanInsu(ReseB.SKI(3, Len1), 0, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
					kingaku(0) = kingaku(0) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, Len1), 0)
				End If
			Else
				kingaku(0) = kingaku(0) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, Len1), 0)
			End If
			
			If InsuB.BoolFutanInsu(ReseB.SKI(3, Len1), 1, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
				kingaku(1) = kingaku(1) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, Len1), 0)
			End If
			
			If InsuB.BoolFutanInsu(ReseB.SKI(3, Len1), 2, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
				kingaku(2) = kingaku(2) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, Len1), 0)
			End If
			
			If InsuB.BoolFutanInsu(ReseB.SKI(3, Len1), 3, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
				kingaku(3) = kingaku(3) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, Len1), 0)
			End If
			
			If InsuB.BoolFutanInsu(ReseB.SKI(3, Len1), 4, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
				kingaku(4) = kingaku(4) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, Len1), 0)
			End If
			
			
			If InsuB.AcquFutanbetuKasanInsu(ReseB.SKI(5, Len1), setten(0), setten(1), setten(2), setten(3), setten(4)) Then
				kingaku(0) = kingaku(0) + setten(0)
				kingaku(1) = kingaku(1) + setten(1)
				kingaku(2) = kingaku(2) + setten(2)
				kingaku(3) = kingaku(3) + setten(3)
				kingaku(4) = kingaku(4) + setten(4)
			End If
			
			If InsuB.AcquFutanbetuKasanInsu(ReseB.SKI(6, Len1), setten(0), setten(1), setten(2), setten(3), setten(4)) Then
				kingaku(0) = kingaku(0) + setten(0)
				kingaku(1) = kingaku(1) + setten(1)
				kingaku(2) = kingaku(2) + setten(2)
				kingaku(3) = kingaku(3) + setten(3)
				kingaku(4) = kingaku(4) + setten(4)
			End If
		Next Len1
		
		' When Irese_bunkatu is 1 or either other flag is nonzero, no comparison runs and True is
		' returned.
		If (Irese_bunkatu <> 1) And Irese_houkatu = 0 And Irese_tairyou = 0 Then
			' When Iheiyou is zero, only slot 0 is checked against Ipoint_r(0).
			If (Iheiyou > 0) Then
				If (Ir_hoken(0) <> 2) Then ''2004.07
					If (Ir_hoken(1) > 1) And (IrCo_hoken(1) > 1) Then
						If kingaku(0) <> ReseB.Ipoint_r(5) Then
							Smemo = Smemo & "主保険のレセプト内容点数と総点数に相違があります。" & vbCrLf
						End If
					ElseIf kingaku(0) <> ReseB.Ipoint_r(0) Then
						Smemo = Smemo & "主保険のレセプト内容点数と総点数に相違があります。" & vbCrLf
					End If
				End If
				
				If kingaku(1) <> ReseB.Ipoint_r(1) Then
					Smemo = Smemo & "公費①のレセプト内容点数と総点数に相違があります。" & vbCrLf
				End If
				
				If kingaku(2) <> ReseB.Ipoint_r(2) Then
					Smemo = Smemo & "公費②のレセプト内容点数と総点数に相違があります。" & vbCrLf
				End If
				
				If kingaku(3) <> ReseB.Ipoint_r(3) Then
					Smemo = Smemo & "公費③のレセプト内容点数と総点数に相違があります。" & vbCrLf
				End If
				
				If kingaku(4) <> ReseB.Ipoint_r(4) Then
					Smemo = Smemo & "公費④のレセプト内容点数と総点数に相違があります。" & vbCrLf
				End If
				
			ElseIf kingaku(0) <> ReseB.Ipoint_r(0) Then
				Smemo = Smemo & "主保険のレセプト内容点数と総点数に相違があります。" & vbCrLf
			End If
		End If
		
		
		' The customer-name header is prepended only when at least one mismatch line exists.
		If Len(Smemo) > 0 Then
			Smemo = DBin_outB.ScustS_name & " 様のレセプト処理にて、次のエラーが発生しました。" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & Smemo
		Else
			RECE_CHECK = True
		End If
	End Function
	
	''' <summary>
	''' The detail lists are cleared and Binspect is reset before the form closes.
	''' </summary>
	Private Sub insu_inpB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles insu_inpB.Click
		controlPA.BringToFront()
		Binspect = False
		det_custLI.Items.Clear()
		det_mediLI.Items.Clear()
		
		If Not Me Is Nothing Then
			Me.Close()
		End If
		GuideB7.GuideIndicateGu("WoCh", 1)
	End Sub
End Class
