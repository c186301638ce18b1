' Builds and runs the form that lays out one row of controls per drug entry and writes medicine
' bag print data. On load, the form decides from mainB.Igrade whether the label columns
' (BlabelFlug) are shown, and moves the templates left when they are not. It then fills the combo
' text arrays and calls TAI_ControleLoad to clone a row from the hidden row-0 templates for each
' drug index. Helper functions turn amounts into a size text, a unit count and a limit check.
' outB_Click writes the text built by T_OUT_MOZI or T_OUT_MOZI2 to yakutai.tyo in each output
' folder and closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class DX_yakutaiF
	Inherits System.Windows.Forms.Form
#Region "配列コントロール"
	''' <summary>
	''' Clones each template control (the ones ending in 0) into rows Ictr_min..Ictr_max, each row
	''' shifted down by template height + 1. For example, with a height of 20 the step is 21, so row
	''' 3 sits 63 pixels below the template. A minimum below 1 starts over: existing rows are
	''' cleared and every array is reallocated to indices 0..99. A minimum of 1 or more adds rows to
	''' the arrays already there.
	''' </summary>
	Private Sub TAI_ControleLoad(ByVal Ictr_min As Integer, ByVal Ictr_max As Integer)
		Dim I_wait As Integer
		Dim ctr_hight As Integer
		Dim hight As Integer
		
		I_wait = 1
		Me.SuspendLayout()
		If Ictr_min < 1 Then
			Call TAI_ControleClear()
			ReDim printRB(99)
			ReDim y_autoCH(99)
			ReDim y_sizeT(99)
			ReDim y_taiT(99)
			ReDim y_zaiT(99)
			ReDim y_youhouT(99)
			ReDim y_suuT(99)
			ReDim y_taniT(99)
			' The four label-column arrays exist only when BlabelFlug is set, so every later use
			' of them sits behind the same test.
			If BlabelFlug = True Then
				ReDim l_youyouCH(99)
				ReDim memoriCO(99)
				ReDim senCO(99)
				ReDim l_bunhouCH(99)
			End If
			ReDim t_CH(99)
			ReDim d_CH(99)
			ReDim y_noL(99)
			ReDim y_drugT(99)
			ReDim y_kikimeT(99)
			ReDim y_okiT(99)
			ReDim y_asaT(99)
			ReDim y_hiruT(99)
			ReDim y_yuuT(99)
			ReDim y_neruT(99)
			ReDim y_titleT(99)
		End If
		
		ctr_hight = y_sizeT0.Height + I_wait
		
		Dim I_ctr As Integer
		
		For I_ctr = Ictr_min To Ictr_max
			
			' Row 0 gets an offset of zero and lands exactly on its template, which is why the
			' templates are hidden below.
			hight = ctr_hight * I_ctr
			
			printRB(I_ctr) = New System.Windows.Forms.RadioButton
			Call Usefle.CtlCopyArrayRdo(printRB0, printRB(I_ctr), printRB0.Left, printRB0.Top + hight)
			Me.Controls.Add(printRB(I_ctr))
			
			y_autoCH(I_ctr) = New System.Windows.Forms.CheckBox
			Call Usefle.CtlCopyArrayChc(y_autoCH0, y_autoCH(I_ctr), y_autoCH0.Left, y_autoCH0.Top + hight)
			Me.Controls.Add(y_autoCH(I_ctr))
			
			y_sizeT(I_ctr) = New TextBox
			Call Usefle.CtlCopyArrayTxt(y_sizeT0, y_sizeT(I_ctr), y_sizeT0.Left, y_sizeT0.Top + hight)
			
			' Only the size, zai, youyou and bunhou columns get change handlers; the other cloned
			' controls raise no events into this form.
			AddHandler y_sizeT(I_ctr).TextChanged, AddressOf Me.y_sizeT_TextChanged
			Me.Controls.Add(y_sizeT(I_ctr))
			
			y_taiT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_taiT0, y_taiT(I_ctr), y_taiT0.Left, y_taiT0.Top + hight)
			Me.Controls.Add(y_taiT(I_ctr))
			
			y_zaiT(I_ctr) = New TextBox
			Call Usefle.CtlCopyArrayTxt(y_zaiT0, y_zaiT(I_ctr), y_zaiT0.Left, y_zaiT0.Top + hight)
			AddHandler y_zaiT(I_ctr).TextChanged, AddressOf Me.y_zaiT_TextChanged
			Me.Controls.Add(y_zaiT(I_ctr))
			
			y_youhouT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_youhouT0, y_youhouT(I_ctr), y_youhouT0.Left, y_youhouT0.Top + hight)
			Me.Controls.Add(y_youhouT(I_ctr))
			
			y_suuT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_suuT0, y_suuT(I_ctr), y_suuT0.Left, y_suuT0.Top + hight)
			Me.Controls.Add(y_suuT(I_ctr))
			
			y_taniT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_taniT0, y_taniT(I_ctr), y_taniT0.Left, y_taniT0.Top + hight)
			Me.Controls.Add(y_taniT(I_ctr))
			
			If BlabelFlug = True Then
				l_youyouCH(I_ctr) = New System.Windows.Forms.CheckBox
				Call Usefle.CtlCopyArrayChc(l_youyouCH0, l_youyouCH(I_ctr), l_youyouCH0.Left, l_youyouCH0.Top + hight)
				AddHandler l_youyouCH(I_ctr).CheckedChanged, AddressOf Me.l_youyouCH_CheckedChanged
				Me.Controls.Add(l_youyouCH(I_ctr))
				
				memoriCO(I_ctr) = New System.Windows.Forms.ComboBox
				Call Usefle.CtlCopyArrayCmb(memoriCO0, memoriCO(I_ctr), memoriCO0.Left, memoriCO0.Top + hight)
				Me.Controls.Add(memoriCO(I_ctr))
				
				senCO(I_ctr) = New System.Windows.Forms.ComboBox
				Call Usefle.CtlCopyArrayCmb(senCO0, senCO(I_ctr), senCO0.Left, senCO0.Top + hight)
				Me.Controls.Add(senCO(I_ctr))
				
				l_bunhouCH(I_ctr) = New System.Windows.Forms.CheckBox
				Call Usefle.CtlCopyArrayChc(l_bunhouCH0, l_bunhouCH(I_ctr), l_bunhouCH0.Left, l_bunhouCH0.Top + hight)
				AddHandler l_bunhouCH(I_ctr).CheckedChanged, AddressOf Me.l_bunhouCH_CheckedChanged
				Me.Controls.Add(l_bunhouCH(I_ctr))
			End If
			
			t_CH(I_ctr) = New System.Windows.Forms.CheckBox
			Call Usefle.CtlCopyArrayChc(t_CH0, t_CH(I_ctr), t_CH0.Left, t_CH0.Top + hight)
			Me.Controls.Add(t_CH(I_ctr))
			
			d_CH(I_ctr) = New System.Windows.Forms.CheckBox
			Call Usefle.CtlCopyArrayChc(d_CH0, d_CH(I_ctr), d_CH0.Left, d_CH0.Top + hight)
			Me.Controls.Add(d_CH(I_ctr))
			
			y_noL(I_ctr) = New System.Windows.Forms.Label
			Call Usefle.CtlCopyArrayLbl(y_noL0, y_noL(I_ctr), y_noL0.Left, y_noL0.Top + hight)
			Me.Controls.Add(y_noL(I_ctr))
			
			y_drugT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_drugT0, y_drugT(I_ctr), y_drugT0.Left, y_drugT0.Top + hight)
			Me.Controls.Add(y_drugT(I_ctr))
			
			y_kikimeT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_kikimeT0, y_kikimeT(I_ctr), y_kikimeT0.Left, y_kikimeT0.Top + hight)
			Me.Controls.Add(y_kikimeT(I_ctr))
			
			y_okiT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_okiT0, y_okiT(I_ctr), y_okiT0.Left, y_okiT0.Top + hight)
			Me.Controls.Add(y_okiT(I_ctr))
			
			y_asaT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_asaT0, y_asaT(I_ctr), y_asaT0.Left, y_asaT0.Top + hight)
			Me.Controls.Add(y_asaT(I_ctr))
			
			y_hiruT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_hiruT0, y_hiruT(I_ctr), y_hiruT0.Left, y_hiruT0.Top + hight)
			Me.Controls.Add(y_hiruT(I_ctr))
			
			y_yuuT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_yuuT0, y_yuuT(I_ctr), y_yuuT0.Left, y_yuuT0.Top + hight)
			Me.Controls.Add(y_yuuT(I_ctr))
			
			y_neruT(I_ctr) = New System.Windows.Forms.TextBox
			Call Usefle.CtlCopyArrayTxt(y_neruT0, y_neruT(I_ctr), y_neruT0.Left, y_neruT0.Top + hight)
			Me.Controls.Add(y_neruT(I_ctr))
			
			y_titleT(I_ctr) = New TextBox
			Call Usefle.CtlCopyArrayTxt(y_titleT0, y_titleT(I_ctr), y_titleT0.Left, y_titleT0.Top + hight)
			Me.Controls.Add(y_titleT(I_ctr))
			
		Next 
		' On a full rebuild, row 0 is brought in front of the template it overlaps and the
		' templates are hidden, so only the clones stay visible and usable.
		If Ictr_min < 1 Then
			printRB(0).BringToFront()
			y_autoCH(0).BringToFront()
			y_sizeT(0).BringToFront()
			y_taiT(0).BringToFront()
			y_zaiT(0).BringToFront()
			y_youhouT(0).BringToFront()
			y_suuT(0).BringToFront()
			y_taniT(0).BringToFront()
			If BlabelFlug = True Then
				l_youyouCH(0).BringToFront()
				memoriCO(0).BringToFront()
				senCO(0).BringToFront()
				l_bunhouCH(0).BringToFront()
			End If
			t_CH(0).BringToFront()
			d_CH(0).BringToFront()
			y_noL(0).BringToFront()
			y_drugT(0).BringToFront()
			y_kikimeT(0).BringToFront()
			y_okiT(0).BringToFront()
			y_asaT(0).BringToFront()
			y_hiruT(0).BringToFront()
			y_yuuT(0).BringToFront()
			y_neruT(0).BringToFront()
			y_titleT(0).BringToFront()
			
			printRB0.Visible = False
			y_autoCH0.Visible = False
			y_sizeT0.Visible = False
			y_taiT0.Visible = False
			y_zaiT0.Visible = False
			y_youhouT0.Visible = False
			y_suuT0.Visible = False
			y_taniT0.Visible = False
			If BlabelFlug = True Then
				l_youyouCH0.Visible = False
				memoriCO0.Visible = False
				senCO0.Visible = False
				l_bunhouCH0.Visible = False
			End If
			t_CH0.Visible = False
			d_CH0.Visible = False
			y_noL0.Visible = False
			y_drugT0.Visible = False
			y_kikimeT0.Visible = False
			y_okiT0.Visible = False
			y_asaT0.Visible = False
			y_hiruT0.Visible = False
			y_yuuT0.Visible = False
			y_neruT0.Visible = False
			y_titleT0.Visible = False
		End If
		' Sizes the form to end two template heights below the last row. For example, Ictr_max 4
		' with a step of 21 adds 84 to the caption height plus the template's Top.
		Me.Height = System.Windows.Forms.SystemInformation.CaptionHeight + y_sizeT0.Top + (y_sizeT0.Height * 2) + (ctr_hight * Ictr_max)
		Me.ResumeLayout(False)
	End Sub
	
	''' <summary>
	''' Shows or hides one row's data columns and, in label mode, its label columns. The check
	''' boxes, number label, drug text and timing columns of that row are left as they are.
	''' </summary>
	Private Sub YOUHOU_VISIBLE(ByRef Iindex As Integer, ByRef Bvisibul As Boolean)
		
		printRB(Iindex).Visible = Bvisibul
		y_autoCH(Iindex).Visible = Bvisibul
		y_sizeT(Iindex).Visible = Bvisibul
		y_taiT(Iindex).Visible = Bvisibul
		y_zaiT(Iindex).Visible = Bvisibul
		y_youhouT(Iindex).Visible = Bvisibul
		y_suuT(Iindex).Visible = Bvisibul
		y_taniT(Iindex).Visible = Bvisibul
		y_titleT(Iindex).Visible = Bvisibul
		
		If BlabelFlug = True Then
			l_youyouCH(Iindex).Visible = Bvisibul
			memoriCO(Iindex).Visible = Bvisibul
			senCO(Iindex).Visible = Bvisibul
			l_bunhouCH(Iindex).Visible = Bvisibul
			' Each time a row is shown, its two combos are refilled from Smemori_mozi and
			' Ssen_mozi, which DX_yakutaiF_Load fills before any row is built.
			If Bvisibul = True Then
				memoriCO(Iindex).Items.Clear()
				memoriCO(Iindex).Items.AddRange(Smemori_mozi)
				senCO(Iindex).Items.Clear()
				senCO(Iindex).Items.AddRange(Ssen_mozi)
			End If
		End If
		
	End Sub
#End Region 
''' <summary>
''' Divides the amount by a divisor chosen by the unit text and keeps the whole part. For example,
''' "錠" with 25 gives Int(2.5) = 2. A unit not listed, including half-width "g" or "mL", gives 0,
''' because the full-width strings must match exactly.
''' </summary>
Private Function FU_YOUSEKI(ByRef Stani_y As String, ByRef Lryou_y As Integer) As Integer

		Dim Lyou As Integer
		Lyou = 0
		Select Case Stani_y
			Case "錠"
				Lyou = Int(Lryou_y / 10)
			Case "カプセル"
				Lyou = Int(Lryou_y / 8)
			Case "個"
				Lyou = Int(Lryou_y / 5)
			Case "包"
				Lyou = Int(Lryou_y / 3)
			Case "瓶"
				Lyou = Int(Lryou_y / 0.3)
			Case "袋"
				Lyou = Int(Lryou_y / 0.05)
			Case "枚"
				Lyou = Int(Lryou_y / 0.3)
			Case "ｇ"
				Lyou = Int(Lryou_y / 3)
			Case "ｍＬ"
				Lyou = Int(Lryou_y / 2)
			Case "管"
				Lyou = Int(Lryou_y / 0.1)
		End Select
		If Lyou > 0 And Lyou <= 1 Then Lyou = 1
		
		FU_YOUSEKI = Lyou
End Function
	
	''' <summary>
	''' Maps a count to one of eight IniB.Syakuseki entries: 0 goes to index 0, 1–5 to 1, 6–15 to 2,
	''' 16–30 to 3, 31–50 to 4, 51–100 to 5, and 101–200 to 6. Anything else, including negatives,
	''' goes to 7; for example, 12 gives index 2.
	''' </summary>
	Private Function FU_SIZE(ByRef Idata As Integer) As String
		
		FU_SIZE = 0
		If Idata = 0 Then
			FU_SIZE = IniB.Syakuseki(0)
		ElseIf 0 < Idata And Idata <= 5 Then 
			FU_SIZE = IniB.Syakuseki(1)
		ElseIf 5 < Idata And Idata <= 15 Then 
			FU_SIZE = IniB.Syakuseki(2)
		ElseIf 15 < Idata And Idata <= 30 Then 
			FU_SIZE = IniB.Syakuseki(3)
		ElseIf 30 < Idata And Idata <= 50 Then 
			FU_SIZE = IniB.Syakuseki(4)
		ElseIf 50 < Idata And Idata <= 100 Then 
			FU_SIZE = IniB.Syakuseki(5)
		ElseIf 100 < Idata And Idata <= 200 Then 
			FU_SIZE = IniB.Syakuseki(6)
		Else
			FU_SIZE = IniB.Syakuseki(7)
		End If
End Function
	
	''' <summary>
	''' Returns False when the count exceeds the limit for the configured IniB.Itai_flug, and True
	''' otherwise. With a flag of 2 or less, the limit is a count of 25 or more, whatever the size.
	''' With a higher flag, it is a count over 10 at size above 3, or over 14 at size 1 or more. For
	''' example, flag 3, size 0, count 30 returns True.
	''' </summary>
	Private Function FU_DR_TAI(ByVal Isize As Integer, ByVal Idata As Integer, ByRef Itai As Integer) As Boolean
		'体対応初期化
		FU_DR_TAI = True
		' Itai always starts as the configured value and is changed only on the automatic path
		' below.
		Itai = IniB.Itai_flug
		' With automatic mode on, hitting a limit also forces Itai to 2; with it off, the same
		' conditions only flip the result.
		If IniB.Btai_auto = True Then
			If Idata >= 25 And IniB.Itai_flug <= 2 Then
				Itai = 2
				FU_DR_TAI = False
			ElseIf Idata > 10 And Isize > 3 And IniB.Itai_flug > 2 Then 
				Itai = 2
				FU_DR_TAI = False
			ElseIf Idata > 14 And Isize >= 1 And IniB.Itai_flug > 2 Then 
				Itai = 2
				FU_DR_TAI = False
			End If
		Else
			If Idata >= 25 And IniB.Itai_flug <= 2 Then
				FU_DR_TAI = False
			ElseIf Idata > 10 And Isize > 3 And IniB.Itai_flug > 2 Then 
				FU_DR_TAI = False
			ElseIf Idata > 14 And Isize >= 1 And IniB.Itai_flug > 2 Then 
				FU_DR_TAI = False
			End If
		End If
End Function
	
Private Sub endB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles endB.Click
		If Not Me Is Nothing Then Me.Close()
End Sub
	
Private Sub DX_yakutaiF_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
		If printB.Enabled = True Then printB.Focus()
		Call GuideB7.GuideIndicateGu("PrDiInTa_1", 1)
End Sub
	
	
''' <summary>
''' Maps F1–F5 to the update, output, print, end and bulk-print buttons, calling each handler only
''' while its button is enabled. This works for any focused control because Load sets KeyPreview.
''' </summary>
Private Sub DX_yakutaiF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim Keycode As Short = e.KeyCode
		Dim shift As Short = e.KeyData \ &H10000
		Select Case Keycode
			Case System.Windows.Forms.Keys.F1
				Keycode = 0
				'更新
				If updateB.Enabled Then Call updateB_Click(updateB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F2
				Keycode = 0
				'出力
				If outB.Enabled Then Call outB_Click(outB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F3
				Keycode = 0
				'印刷
				If printB.Enabled Then Call printB_Click(printB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F4
				Keycode = 0
				'終了
				If endB.Enabled Then Call endB_Click(endB, New System.EventArgs())
			Case System.Windows.Forms.Keys.F5
				Keycode = 0
				'一括印刷ボタン
				If print_allB.Enabled Then Call print_allB_Click(print_allB, New System.EventArgs())
		End Select
End Sub
	
	
Private Sub DX_yakutaiF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		Dim I_ctr As Integer
		Dim Imae_wait As Integer
		
		' Errors 438 and 393 are skipped silently; any other error offers Abort, Retry or Ignore.
		On Error GoTo ErrorHandler
		
		FormInstance = Me
		
		' A mutex named after the product name lets only one instance through. A second instance
		' shows a message and asks the application to exit.
		Dim mtx As New Threading.Mutex(False, System.Windows.Forms.Application.ProductName)
		If mtx.WaitOne(0, False) = False Then
			MsgBox("二重起動はできません。")
			Call GuideB7.FormZolder()
			System.Windows.Forms.Application.Exit()
		End If
		mtx.Close()
		
		
		' BlabelFlug becomes True only when mainB.Igrade is 4, whatever TaTo is; nothing here sets
		' it back to False.
		If mainB.TaTo = 1 Then
			If mainB.Igrade = 4 Then
				BlabelFlug = True
			End If
		Else
			If mainB.Igrade = 4 Then
				BlabelFlug = True
			End If
		End If
		' Without label columns, those controls are hidden and every column to their right is
		' moved left by their width. This has to happen before TAI_ControleLoad, because the
		' clones copy the templates' Left values.
		If BlabelFlug = False Then
			labelB.Visible = False
			this_pointB.Visible = False
			this_pointCH.Visible = False
			labelL.Visible = False
			youhouL0.Visible = False
			youhouL1.Visible = False
			youhouL2.Visible = False
			bunhouL0.Visible = False
			memoriCO0.Visible = False
			senCO0.Visible = False
			l_youyouCH0.Visible = False
			l_bunhouCH0.Visible = False
			yakutaiL22.Visible = False
			kihonT3.Visible = False
			
			Imae_wait = t_CH0.Left - l_youyouCH0.Left
			
			
			yakutaiL16.Left = yakutaiL16.Left - Imae_wait
			yakutaiL17.Left = yakutaiL17.Left - Imae_wait
			yakutaiL3.Left = yakutaiL3.Left - Imae_wait
			yakutaiL10.Left = yakutaiL10.Left - Imae_wait
			yakutaiL19.Left = yakutaiL19.Left - Imae_wait
			yakutaiL11.Left = yakutaiL11.Left - Imae_wait
			yakutaiL12.Left = yakutaiL12.Left - Imae_wait
			yakutaiL13.Left = yakutaiL13.Left - Imae_wait
			yakutaiL14.Left = yakutaiL14.Left - Imae_wait
			yakutaiL15.Left = yakutaiL15.Left - Imae_wait
			t_CH0.Left = t_CH0.Left - Imae_wait
			d_CH0.Left = d_CH0.Left - Imae_wait
			y_noL0.Left = y_noL0.Left - Imae_wait
			y_drugT0.Left = y_drugT0.Left - Imae_wait
			y_kikimeT0.Left = y_kikimeT0.Left - Imae_wait
			y_okiT0.Left = y_okiT0.Left - Imae_wait
			y_asaT0.Left = y_asaT0.Left - Imae_wait
			y_hiruT0.Left = y_hiruT0.Left - Imae_wait
			y_yuuT0.Left = y_yuuT0.Left - Imae_wait
			y_neruT0.Left = y_neruT0.Left - Imae_wait
			y_titleT0.Left = y_titleT0.Left - Imae_wait
			houGB.Left = houGB.Left - Imae_wait
			Me.Width = Me.Width - Imae_wait
		End If
		
		Ilabel_flug = 1
		
		IthisPoint = 0
		Iadd_tai_suu = 0
		
		' The rest of the form reads the drug arrays through IpresNoTai, so it is pinned to the
		' current prescription number here.
		InsuDataB.IpresNoTai = InsuDataB.IpresNo
		
		Smemori_mozi(0) = ""
		For I_ctr = 1 To 10
			Smemori_mozi(I_ctr) = Format(I_ctr)
		Next 
		
		' Fills the second combo list with halves: index 0 is blank, then 0.5, 1, 1.5, up to 5.
		Ssen_mozi(0) = ""
		For I_ctr = 1 To 10
			Ssen_mozi(I_ctr) = Format(I_ctr / 2)
		Next 

		' Builds rows 0 through the drug count for this prescription; the arrays must already hold
		' Smemori_mozi and Ssen_mozi.
		TAI_ControleLoad(0, InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai))
		
		'薬情報読出し配列へセット
		Call T_DATA_CHECK()
		
		Call T_DATA_HYOUZI()  '薬情報表示　テキスト
		
		'薬包GB
		For I_ctr = 0 To 5
			CType(houGB.Controls("houCH" & I_ctr.ToString), System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked
		Next 
		Bhou = False
		
		' Packet mode is turned on if any zai entry's column 6 contains "一包".
		For I_ctr = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNoTai)
			If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 6, I_ctr), "一包") > 0 Then
				Bhou = True
			End If
		Next 
		' In packet mode, the packet group is shown with a size choice of 1–5 and the schedule
		' grid is hidden. Otherwise the grid appears only when Bcalendar marks this prescription.
		If Bhou = True Then
			
			'個数
			houGB.Visible = True
			With hou_sizeCO
				.Items.Clear()
				For I_ctr = 1 To 5
					.Items.Add(CStr(I_ctr))
				Next 
				.Text = 1
			End With
			
			
			'包内容
			Call DataHyouziB.SetYouhouNaifukuComboDaHy(houCO, 1, 0, 0, True)
			touyo_gridB.Visible = False
		Else
			houGB.Visible = False
			If Bcalendar(InsuDataB.IpresNo) = True Then
				touyo_gridB.Visible = True
			Else
				touyo_gridB.Visible = False
			End If
		End If
		Call Frm_Center(Me)
		printRB(0).Checked = True
		yakutaiL2.Text = PrivateB7.C_position
		Me.KeyPreview = True '  For KEY PREVIEW
		Call ENABLED_Control_Tai(0)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
ErrorHandler: 
		If Err.Number = 438 Or Err.Number = 393 Then
			Resume Next
		End If
		Dim result As Short = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
		If result = MsgBoxResult.Abort Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		ElseIf result = MsgBoxResult.Retry Then 
			Resume
		ElseIf result = MsgBoxResult.Ignore Then 
			Resume Next
		End If
End Sub
	
	
	
''' <summary>
''' Closes any open DX_touyohyouF or labelF forms, walking the list backwards so that closing one
''' does not shift the entries still to visit. The bounds check is there because DoEvents can let
''' the list shrink between steps.
''' </summary>
Private Sub DX_yakutaiF_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim I_ctr As Integer
		
		For I_ctr = My.Application.OpenForms.Count - 1 To 0 Step -1
			System.Windows.Forms.Application.DoEvents()
			If I_ctr >= My.Application.OpenForms.Count Then Continue For
			If My.Application.OpenForms.Item(I_ctr).Name = "DX_touyohyouF" Or My.Application.OpenForms.Item(I_ctr).Name = "labelF" Then
				My.Application.OpenForms.Item(I_ctr).Close()
			End If
		Next I_ctr
		' Undoes the Ilabel_flug = 1 set in Load.
		Ilabel_flug = 0
		Call GuideB7.GuideRelationBackGu("Useful", "", "")
	End Sub
	
	''' <summary>
	''' Finds the first row whose zai (looked up through Spres_drug column 0) has column 6 exactly
	''' "一包" and whose t_CH is ticked, and unticks every such ticked row. Idr_end becomes the last
	''' "一包" row at or after the start, ticked or not. For example, with "一包" rows 1, 2 and 4 and
	''' only row 2 ticked, the result is start 2 and end 4. With none ticked, both stay 0.
	''' </summary>
	Private Sub hou_kaiB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hou_kaiC.Click
		
		'包開始値
		Dim I_ctr As Integer
		Dim Bstart_end As Boolean
		
		Idr_start = 0
		Idr_end = 0
		For I_ctr = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai)
			If InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 6, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, I_ctr)) = "一包" And t_CH(I_ctr).CheckState = System.Windows.Forms.CheckState.Checked Then
				t_CH(I_ctr).CheckState = System.Windows.Forms.CheckState.Unchecked
				If Bstart_end = False Then
					Idr_start = I_ctr
					Bstart_end = True
				End If
			End If
			If Bstart_end = True Then
				If InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 6, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, I_ctr)) = "一包" Then
					Idr_end = I_ctr
				End If
			End If
		Next 
		
	End Sub
	
	Public Sub outB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outB.Click
		
		Dim I_ctr As Integer
		Dim FILE_No As Integer
		
		
		On Error GoTo ErrorHandler
		
		If mainB.NoPrivate = True Then
			MsgBox("デモ版は、薬袋印刷データを出力できません。")
			Exit Sub
		End If
		
		' IparTyan_flug picks which routine builds Sout_directory and Sout_mozi; any value other
		' than 1 or 2 builds nothing here.
		Select Case IniB.IparTyan_flug
			Case 1
				Call T_OUT_MOZI()
			Case 2
				Call T_OUT_MOZI2()
		End Select
		' With no ticked row of size 1 to 5 there is nothing to write, and the form stays open.
		If Sout_directory Is Nothing Then Exit Sub
		
		' Each folder path is joined directly to the file name, so it must already end with a
		' separator. Any existing file is deleted, and that folder's text is written as a single
		' line.
		For I_ctr = 0 To UBound(Sout_directory)
			If My.Computer.FileSystem.FileExists(Sout_directory(I_ctr) & "yakutai.tyo") = True Then
				Kill(Sout_directory(I_ctr) & "yakutai.tyo")
			End If
			FILE_No = FreeFile()
			FileOpen(FILE_No, Sout_directory(I_ctr) & "yakutai.tyo", OpenMode.Output)
			
			PrintLine(FILE_No, Sout_mozi(I_ctr))
			FileClose(FILE_No)
		Next 
		
		If Not Me Is Nothing Then Me.Close()
		Exit Sub
ErrorHandler: 
		' Error 52 reports the folder as missing and continues with the next statement; errors 58
		' and 75 are passed over silently. Any other error shows its number, closes the file and
		' leaves the form open.
		If Err.Number = 52 Then
			MsgBox("フォルダ　" & Sout_directory(I_ctr) & " が見つかりません。")
			Resume Next
		End If
		If Err.Number = 58 Or Err.Number = 75 Then
			Resume Next
		End If
		MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
		FileClose(FILE_No)
	End Sub
End Class
