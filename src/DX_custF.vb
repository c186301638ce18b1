''' <summary>
''' Shows a patient's dispensing history in custDGV, alongside a drawn medication-history sheet, and
''' feeds chosen history rows back into mainF's entry fields. The form switches between a collapsed
''' borderless strip holding only openB and endB, pinned topmost at the top of the screen, and an
''' expanded panel as tall as the screen. Double-clicking a grid row classifies it with
''' CU_ROW_CONTENTS. The selected prescription or drug is then replayed into mainF, either through
''' PRES_DATA per consultation record or by filling mainF's drug controls and simulating Enter.
''' zorderB brings forward a second view where paperP_Paint draws each history record through
''' CU_YAKUREKI_PRINT, stacking them vertically, and the mouse handlers drag paperP up and down
''' inside re_basePA.
''' </summary>
Friend Class DX_custF
    '患者調剤情報

    Dim Scust_data(15) As String

    Dim Bcust_data As Boolean
    ''' <summary>
    ''' Set True by endB just before the form closes, and cleared once Load has finished laying out
    ''' the collapsed strip.
    ''' </summary>
    Dim Bload As Boolean
    ''' <summary>
    ''' Gate for paperP_Paint: only zorderB and MouseUp set it, right before Refresh, and the paint
    ''' clears it again, so any other repaint of paperP returns without querying or drawing.
    ''' </summary>
    Dim Bpaint As Boolean
    ''' <summary>
    ''' Running bottom of the drawn history: millimetres while paperP_Paint stacks records, then
    ''' converted to pixels at the end of the paint so MouseUp can compare it with paperP.Height.
    ''' </summary>
    Dim SIend_iti As Single


    '共通移動処理用変数
    Dim Ldown_x, Ldown_y As Integer
    ''' <summary>
    ''' L_move_y is the accumulated vertical offset applied to paperP.Top while dragging; it stays
    ''' between re_basePA.Height - paperP.Height and 0.
    ''' </summary>
    Dim L_move_x, L_move_y As Integer

    '共通ツイップ計算ロジック
    Dim TwipsPerPixelX As Single = 0
    ''' <summary>
    ''' The four conversion fields stay 0 until the first CU_YAKUREKI_PRINT call fills them from the
    ''' Graphics DPI.
    ''' </summary>
    Dim TwipsPerPixelY As Single = 0
    ''' <summary>
    ''' 1440 twips per inch divided by 25.4 mm per inch gives about 56.7 twips per millimetre.
    ''' </summary>
    Dim SItwip As Single = 56.7
    ''' <summary>
    ''' At 96 DPI TwipsPerPixel is 1440/96 = 15, so this becomes 56.7/15 = 3.78, the pixel count per
    ''' millimetre; multiplying a millimetre length by it yields pixels.
    ''' </summary>
    Dim mmPerPixelX As Single = 0
    Dim mmPerPixelY As Single = 0

    Public Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click
        ' Saves the expanded position only while the form's right edge is inside the screen; e.g.
        ' on a 1920-pixel screen with the 414-pixel panel, Left must be below 1506.
        If Me.Left < Screen.PrimaryScreen.Bounds.Width - Me.Width Then
            Lcust_x = Me.Left
            Lcust_y = Me.Top
        End If

        Me.Text = ""
        ' Removing title and border leaves a client area exactly the size of the two buttons
        ' placed next.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Me.Width = openB.Width + endB.Width
        Me.Height = openB.Height

        basePA.Left = 0
        ' Pushes basePA 500 pixels down, below the strip's height, so only the buttons remain
        ' within the visible client area.
        basePA.Top = 500

        ' HWND_TOPMOST keeps the strip above ordinary windows; with flags 0 the position and size
        ' passed here are applied too.
        SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)
        ' Icu_data_iti picks the strip's spot: 0 docks it right, 1 centres it, 2 docks it left,
        ' and any other value keeps the current Left; e.g. a 160-pixel strip on a 1920 screen gets
        ' Left 1760 or 880.
        If Icu_data_iti = 0 Then
            Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width
        ElseIf Icu_data_iti = 1 Then
            Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
        ElseIf Icu_data_iti = 2 Then
            Me.Left = 0
        End If
        Me.Top = 0
    End Sub

    Private Sub custDGV_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles custDGV.DoubleClick
        '選択した処方の医薬品を読み込む①

        On Error GoTo ErrHandle

        ' Outside TaTo mode, loading is allowed only when the current prescription's IpresINstate
        ' is 2, mainF.cons_nyuB is disabled and Bcons_dr_syu is False; otherwise the double click
        ' is ignored.
        If TaTo = False Then
            If IpresINstate(IpresNo) <> 2 Or mainF.cons_nyuB.Enabled = True Or Bcons_dr_syu = True Then
                Exit Sub
            End If
        End If

        Dim Mycommand As OleDb.OleDbCommand
        Dim MyReader As OleDb.OleDbDataReader
        Dim MytyouzaiCONadd As OleDb.OleDbConnection
        Dim MydrugCONadd As OleDb.OleDbConnection
        Dim MystockCONadd As OleDb.OleDbConnection
        Dim ObjG As DataGridView = Me.custDGV

        ' Each double click opens its own three connections; every exit path, including the error
        ' handler's Abort and type-mismatch branches, reaches Skip_return where they are closed.
        MytyouzaiCONadd = OpenNewTyouzaiCON()
        MydrugCONadd = OpenNewDrugCON()
        MystockCONadd = OpenNewStockCON()

        Mycommand = New OleDb.OleDbCommand
        Mycommand.Connection = MytyouzaiCONadd

        Dim Iselect_row As Integer = ObjG.CurrentCell.RowIndex
        Dim Iselect_row2 As Integer
        Dim IghType As Boolean
        Dim Zairow, Sorow As Integer
        ' Two routes: outside TaTo mode with cons_dr_syuB disabled, the whole prescription for the
        ' clicked row is reloaded by ID; otherwise the row's type chosen by CU_ROW_CONTENTS
        ' decides what is entered.
        If TaTo = False AndAlso mainF.cons_dr_syuB.Enabled = False Then
            mainF.co_addLI.Enabled = True
            ' Srow_ID is indexed by grid row, so it must stay aligned with the rows currently in
            ' custDGV. Each returned record's CO_add goes to PRES_DATA with the dates reformatted
            ' from mainF's text boxes; text DateValue cannot parse raises error 13, handled below.
            Mycommand.CommandText = ConsSQL("CO_add,CO_consdate,CO_kind", Srow_ID(ObjG.CurrentCell.RowIndex), 1)
            MyReader = Mycommand.ExecuteReader
            If MyReader.HasRows Then
                Do While MyReader.Read
                    ' A False result from PRES_DATA stops reading at once and skips the grid
                    ' refresh.
                    If mainF.PRES_DATA(MytyouzaiCONadd, MydrugCONadd, MystockCONadd, Srow_ID(ObjG.CurrentCell.RowIndex), "", StrCheck(MyReader("CO_add")), Format(DateValue(mainF.cons_pr_dateT.Text), "yyyy/MM/dd"), Format(DateValue(mainF.cons_co_dateT.Text), "yyyy/MM/dd"), mainF.cons_doctT.Text, False, 1) = False Then
                        MyReader.Close()
                        GoTo Skip_return
                    End If
                Loop
            End If
            If MyReader.IsClosed = False Then
                MyReader.Close()
            End If
            ' Redraws mainF.prepareDGV using the drug and material counts held for the current
            ' prescription IpresNo.
            GridShowConsDaHy(MytyouzaiCONadd, MydrugCONadd, MystockCONadd, mainF, mainF.prepareDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
        Else
            Iselect_row2 = CU_ROW_CONTENTS(custDGV, Iselect_row)
            Select Case Iselect_row2
                Case 1  'PRESロジック
                    ' In TaTo mode a prescription row is handed to Do_READ_TaTo, which loads the
                    ' header and each drug row that follows it.
                    If TaTo Then
                        Do_READ_TaTo(MytyouzaiCONadd, MydrugCONadd, MystockCONadd, Iselect_row)
                        GoTo Skip_return
                    End If
                    mainF.co_addLI.Enabled = True
                    Mycommand.CommandText = ConsSQL("CO_add,CO_consdate,CO_kind", Srow_ID(Iselect_row), 1)
                    MyReader = Mycommand.ExecuteReader
                    If MyReader.HasRows Then
                        Do While MyReader.Read
                            If mainF.PRES_DATA(MytyouzaiCONadd, MydrugCONadd, MystockCONadd, Srow_ID(Iselect_row), "", StrCheck(MyReader("CO_add")), Format(DateValue(mainF.cons_pr_dateT.Text), "yyyy/MM/dd"), Format(DateValue(mainF.cons_co_dateT.Text), "yyyy/MM/dd"), mainF.cons_doctT.Text, False, 1) = False Then
                                MyReader.Close()
                                GoTo Skip_return
                            End If
                        Loop
                    End If
                    If MyReader.IsClosed = False Then
                        MyReader.Close()
                    End If
                    GridShowConsDaHy(MytyouzaiCONadd, MydrugCONadd, MystockCONadd, mainF, mainF.prepareDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))


                Case 2  '薬剤ロジック
                    ' Walks upward from the row above the clicked drug row while rows are type 3;
                    ' Sorow becomes the row after the first non-3 row. E.g. rows 4 (type 1), 5 and
                    ' 6 (type 3), 7 clicked (type 2) gives Sorow 5, so rows 5 and 6 are entered.
                    For Zairow = Iselect_row - 1 To 0 Step -1
                        If CU_ROW_CONTENTS(custDGV, Zairow) <> 3 Then
                            Sorow = Zairow + 1
                            Exit For
                        End If
                    Next Zairow

                    ' A type 2 row supplies the dispensing group: column 2 to cons_dr_zaiCO,
                    ' column 0 to cons_dr_youhouT, column 1 to cons_dr_suuT.
                    mainF.cons_dr_zaiCO.Text = Trim(custDGV.Item(2, Iselect_row).Value)
                    mainF.cons_dr_youhouT.Text = Trim(custDGV.Item(0, Iselect_row).Value)
                    mainF.cons_dr_suuT.Text = Trim(custDGV.Item(1, Iselect_row).Value)

                    ' Bmsgbox is switched off while rows are entered and switched back on
                    ' afterwards only if it had been on.
                    If Bmsgbox = True Then
                        IghType = True
                        Bmsgbox = False
                    End If

                    For Zairow = Sorow To Iselect_row - 1
                        ' Each item row is entered as a user would: drug code from column 0 with
                        ' Bzai_ignore raised around ClickMainDrugCO, column 2 and column 1 into
                        ' bunT and ryouT, then a simulated Enter on ryouT.
                        mainF.cons_drugCO0.Text = Trim(custDGV.Item(0, Zairow).Value)
                        Bzai_ignore = True
                        mainF.ClickMainDrugCO(MydrugCONadd, mainF.cons_drugCO0)
                        Bzai_ignore = False
                        mainF.cons_dr_bunT.Text = Trim(custDGV.Item(2, Zairow).Value)
                        mainF.cons_dr_ryouT.Text = Trim(custDGV.Item(1, Zairow).Value)
                        Bcons_dr_ryouT = True
                        mainF.cons_dr_ryouT_KeyPress(Nothing, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))
                        Bcons_dr_ryouT = False
                    Next

                    GridShowConsDaHy(MytyouzaiCONadd, MydrugCONadd, MystockCONadd, Me, mainF.prepareDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

                    If IghType = True Then
                        Bmsgbox = True
                    End If

                Case 3  '表示のみ薬品ロジック
                    ' Searches downward for the first type 2 row, the group the clicked item
                    ' belongs to; if none follows, Sorow stays 0 and row 0's cells are read.
                    For Zairow = Iselect_row + 1 To ObjG.RowCount - 1
                        If CU_ROW_CONTENTS(custDGV, Zairow) = 2 Then
                            Sorow = Zairow
                            Exit For
                        End If
                    Next Zairow

                    mainF.cons_dr_zaiCO.Text = Trim(custDGV.Item(2, Sorow).Value)
                    mainF.cons_dr_youhouT.Text = Trim(custDGV.Item(0, Sorow).Value)
                    mainF.cons_dr_suuT.Text = Trim(custDGV.Item(1, Sorow).Value)

                    If Bmsgbox = True Then
                        IghType = True
                        Bmsgbox = False
                    End If

                    ' Only the clicked item row is entered here, not its sibling rows.
                    mainF.cons_drugCO0.Text = Trim(custDGV.Item(0, Iselect_row).Value)
                    Bzai_ignore = True
                    mainF.ClickMainDrugCO(MydrugCONadd, mainF.cons_drugCO0)
                    Bzai_ignore = False
                    mainF.cons_dr_bunT.Text = Trim(custDGV.Item(2, Iselect_row).Value)
                    mainF.cons_dr_ryouT.Text = Trim(custDGV.Item(1, Iselect_row).Value)
                    mainF.cons_dr_ryouT_KeyPress(Nothing, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))

                    If IghType = True Then
                        Bmsgbox = True
                    End If

            End Select
        End If

' Common exit: disposes the command and closes all three connections opened above.
Skip_return:
        If IsNothing(Mycommand) = False Then
            Mycommand.Dispose()
        End If
        CloseNewTyouzaiCON(MytyouzaiCONadd)
        CloseNewDrugCON(MydrugCONadd)
        CloseNewStockCON(MystockCONadd)
        ObjG = Nothing
        Exit Sub

ErrHandle:
        ' Error 13 is a type mismatch; it shows the message and cleans up. Other errors offer
        ' Abort (reset cursor, clean up), Retry (run the failing statement again) or Ignore
        ' (continue with the next statement).
        Select Case Err.Number
            Case 13
                MsgBox("生年月日が認識できません。")
                Resume Skip_return
            Case Else
                Dim Ireturn As Short
                Ireturn = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
                Select Case Ireturn
                    Case vbAbort
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Resume Skip_return
                    Case vbRetry
                        Resume
                    Case vbIgnore
                        Resume Next
                End Select
        End Select
    End Sub

    Public Sub endB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles endB.Click

        ' Flagged before Close so FormClosed then marks the form closed through Bclose_cust.
        Bload = True

        If Me Is Nothing = False Then
            Me.Close()
        End If
    End Sub

    Private Sub DX_cust7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The mutex is named after Application.ProductName, so every instance of the program
        ' competes for the same one.
        Dim mutex As System.Threading.Mutex = New System.Threading.Mutex(False, Application.ProductName)

        ' WaitOne(0) tries to take the mutex without waiting; False means another holder already
        ' has it, so the duplicate-start message is shown and the application exits.
        If mutex.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Application.Exit()
        End If

        mutex.Close()

        ' Same collapsed-strip layout and placement as closeB_Click, applied when the form first
        ' loads.
        Me.Text = ""
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Me.Width = openB.Width + endB.Width
        Me.Height = openB.Height

        basePA.Left = 0
        basePA.Top = 500

        SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)
        If Icu_data_iti = 0 Then
            Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width
        ElseIf Icu_data_iti = 1 Then
            Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
        ElseIf Icu_data_iti = 2 Then
            Me.Left = 0
        End If
        Me.Top = 0
        Bload = False
    End Sub

    Private Sub DX_cust7_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Global flag telling other code this form has closed.
        Bclose_cust = True

    End Sub

    Public Sub openB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openB.Click
        Dim MytyouzaiCON As OleDb.OleDbConnection
        Dim MydrugCON As OleDb.OleDbConnection

        ' The expanded panel is 414 pixels wide; the 500 height is replaced below by the screen
        ' height.
        Me.Width = 414
        Me.Height = 500

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        basePA.Left = 0
        basePA.Top = 0
        ' Placements 0 and 1 dock the expanded panel at the right edge, anything else at the left;
        ' e.g. on 1920 pixels Lcust_x becomes 1506. The x saved by closeB is overwritten, while
        ' the saved y is kept.
        If Icu_data_iti < 2 Then
            Lcust_x = Screen.PrimaryScreen.Bounds.Width - Me.Width
        Else
            Lcust_x = 0
        End If
        Me.Left = Lcust_x
        Me.Top = Lcust_y
        ' Height is the screen height minus 1, and the panel, overlay and grid are stretched to
        ' match.
        Me.Height = Screen.PrimaryScreen.Bounds.Height - 1
        basePA.Height = Me.Height
        re_basePA.Height = Me.Height - 1
        custDGV.Height = Me.Height - 1

        MytyouzaiCON = OpenNewTyouzaiCON()
        MydrugCON = OpenNewDrugCON()

        ' In TaTo mode zorderB is hidden, so the drawn history view cannot be opened and only the
        ' prescription grid is shown.
        If TaTo Then
            Me.Text = "処方情報"
            openB.Text = "処方情報"
            zorderB.Visible = False
            re_basePA.SendToBack()
            If HyouziRekiDaHy(MytyouzaiCON, MydrugCON, custDGV, 100, 10, 7, 2, Scust_cu_ID, "") Then
            End If
        Else
            Me.Text = "患者情報"
            openB.Text = "患者情報"
            zorderB.Text = "指導内容"
            re_basePA.SendToBack()

            ' The guide message is shown only when HyouziRekiDaHy returns True, and its key is
            ' chosen by IpresINstate 1 or 2 for the current prescription.
            If HyouziRekiDaHy(MytyouzaiCON, MydrugCON, custDGV, Icu_data(0), 2, 7, 2, Scust_cu_ID, "") Then
                If IpresINstate(IpresNo) = 1 Then
                    GuideB7.GuideIndicateGu("PrInEdIn_2", 1)
                ElseIf IpresINstate(IpresNo) = 2 Then
                    GuideB7.GuideIndicateGu("PrInEdIn_3", 1)
                End If
            End If
        End If

        CloseNewTyouzaiCON(MytyouzaiCON)
        CloseNewDrugCON(MydrugCON)

        ' Re-applies topmost after the resize so the enlarged panel stays above other windows.
        SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Draws one medication-history record starting Iy_iti millimetres down, and returns the y
    ''' where the next record may begin.
    ''' </summary>
    Function CU_YAKUREKI_PRINT(ByRef rekiREA As OleDb.OleDbDataReader, ByRef e As System.Windows.Forms.PaintEventArgs, ByVal Iy_iti As Integer, ByVal SIbairitu As Single, ByVal Sco_date As String, ByVal Smedical As String) As Single

        Dim Myfont As Font
        Dim Bro1 As SolidBrush
        Dim Pen1 As Pen
        Dim Syakurekiall_end As String
        Dim SfontName As String = "ＭＳ Ｐゴシック"

        Dim Mycolor(4) As Color
        Dim Iy As Integer
        Dim Ix As Integer
        Dim ItouyakuAfter_Ryou As Integer
        Dim IkenrenEnd As Single

        Bro1 = New SolidBrush(Color.FromArgb(255, 0, 0, 200))
        Pen1 = New Pen(Color.FromArgb(255, 0, 0, 0), 0.1)

        ' Any failing field read or draw is skipped and drawing carries on, so a missing column
        ' leaves a gap rather than stopping the sheet.
        On Error Resume Next

        ' The scale argument is overridden to 1, so every coordinate below is plain millimetres.
        SIbairitu = 1

        Ix = 1
        Iy = 1

        ' Breki_pr(1) selects five distinct colours for rule, labels, headings and pharmacist
        ' line; otherwise all five are black.
        If Breki_pr(1) Then
            Mycolor(0) = Color.FromArgb(255, 0, 0, 0)
            Mycolor(1) = Color.FromArgb(255, 200, 0, 100)
            Mycolor(2) = Color.FromArgb(255, 0, 100, 0)
            Mycolor(3) = Color.FromArgb(255, 0, 0, 200)
            Mycolor(4) = Color.FromArgb(255, 200, 0, 0)
        Else
            For ItouyakuAfter_Ryou = 0 To 4
                Mycolor(ItouyakuAfter_Ryou) = Color.FromArgb(255, 0, 0, 0)
            Next
        End If

        Dim Inen_syu, Ityou_Su As Single
        Dim target_mae As String

        With e.Graphics

            ' Nothing compares equal to 0 here, so the DPI conversion is computed once per form;
            ' at 96 DPI mmPerPixelY is 3.78.
            If TwipsPerPixelX = Nothing Then
                TwipsPerPixelX = 1440.0! / .DpiX
                TwipsPerPixelY = 1440.0! / .DpiY
                mmPerPixelX = SItwip / TwipsPerPixelX
                mmPerPixelY = SItwip / TwipsPerPixelY
            End If

            Myfont = New Font(SfontName, CShort(9 * SIbairitu))

            Ityou_Su = 4
            Dim Itmp As Single

            ' A 180 mm rule marks the top of each record, 1 mm below Iy_iti.
            .DrawLine(Pen1, Ix * SIbairitu, (Iy_iti + Iy) * SIbairitu, (180 + Ix) * SIbairitu, (Iy_iti + Iy) * SIbairitu)

            Itmp = Iy_iti + Iy
            Bro1.Color = Mycolor(1)

            ' The left column holds fixed labels at x = 2 mm, with values at 21 mm for the first
            ' two rows and 32 mm for the rest, rows 4 mm apart.
            .DrawString("医療機関", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 0.5!) * SIbairitu)
            .DrawString(Smedical, Myfont, Bro1, (Ix + 20) * SIbairitu, (Itmp + 0.5!) * SIbairitu)

            .DrawString("調剤年月日", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 4.5!) * SIbairitu)
            .DrawString(Sco_date, Myfont, Bro1, (Ix + 20) * SIbairitu, (Itmp + 4.5!) * SIbairitu)

            Bro1.Color = Mycolor(2)

            .DrawString("服薬状況", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 10.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_hukuzyou")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 10.5!) * SIbairitu)

            .DrawString("服薬中の体調変化", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 14.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_hukutai")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 14.5!) * SIbairitu)

            .DrawString("併用薬", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 18.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_heiyou")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 18.5!) * SIbairitu)

            .DrawString("合併症等", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 22.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_gappei")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 22.5!) * SIbairitu)

            .DrawString("他科受診", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 26.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_taka")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 26.5!) * SIbairitu)

            .DrawString("副作用発現の有無", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 30.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_hukusayou")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 30.5!) * SIbairitu)

            .DrawString("飲食物の摂取", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 34.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_syoku")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 34.5!) * SIbairitu)

            .DrawString("薬剤の服用法", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 38.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_hukuhou")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 38.5!) * SIbairitu)

            .DrawString("保管上の注意", Myfont, Bro1, (Ix + 1) * SIbairitu, (Itmp + 42.5!) * SIbairitu)
            .DrawString(StrCheck(rekiREA("YA_hokan")), Myfont, Bro1, (Ix + 31) * SIbairitu, (Itmp + 42.5!) * SIbairitu)

            Bro1.Color = Mycolor(0)

            ' Bottom of the left column plus 5 mm; with Iy_iti 0 this is (1 + 42.5) + 5 = 48.5.
            IkenrenEnd = (Itmp + 42.5!) * SIbairitu + 5

            ' The right column starts 9 mm below the rule, at Iy_iti + 10.
            Inen_syu = Iy_iti + Iy + 9

            ' Each non-empty free-text field gets a heading at x = 44 mm, 3.5 mm of space, its
            ' lines, then 2 mm of spacing.
            If StrCheck(rekiREA("YA_zyouhou")) <> "" Then

                Bro1.Color = Mycolor(3)
                .DrawString("患者からの情報", Myfont, Bro1, (Ix + 43) * SIbairitu, (Inen_syu) * SIbairitu)
                Inen_syu = Inen_syu + 3.5
                Bro1.Color = Mycolor(0)
                Syakurekiall_end = StrCheck(rekiREA("YA_zyouhou"))

                ' Splits the text at CRLF: LeftStrS takes the part before the break and RightStr
                ' the remainder. Each line goes to PrintTextYmmPic, whose return value becomes the
                ' next y, and the loop ends only when RightStr yields an empty remainder.
                Do Until Syakurekiall_end = ""
                    target_mae = LeftStrS(Syakurekiall_end, vbCrLf)
                    Syakurekiall_end = RightStr(Syakurekiall_end, vbCrLf)

                    Inen_syu = PrintB.PrintTextYmmPic(e, target_mae, Myfont, Bro1, (Ix + 45) * SIbairitu, (Inen_syu + 0.5) * SIbairitu, (Ix + 109) * SIbairitu, 0.4!, 0, 10000)
                Loop
                Inen_syu = Inen_syu + 2
            End If

            If StrCheck(rekiREA("YA_gikou")) <> "" Then

                Bro1.Color = Mycolor(3)
                .DrawString("情報に応じた事項", Myfont, Bro1, (Ix + 43) * SIbairitu, (Inen_syu) * SIbairitu)
                Inen_syu = Inen_syu + 3.5
                Bro1.Color = Mycolor(0)

                Syakurekiall_end = StrCheck(rekiREA("YA_gikou"))

                Do Until Syakurekiall_end = ""
                    target_mae = LeftStrS(Syakurekiall_end, vbCrLf)
                    Syakurekiall_end = RightStr(Syakurekiall_end, vbCrLf)

                    ' With the scale forced to 1, 45 * SIbairitu + Ix equals Ix + 45, the same x
                    ' as the other sections.
                    Inen_syu = PrintB.PrintTextYmmPic(e, target_mae, Myfont, Bro1, 45 * SIbairitu + Ix, (Inen_syu + 0.5) * SIbairitu, (Ix + 109) * SIbairitu, 0.4!, 0, 10000)
                Loop
                Inen_syu = Inen_syu + 2
            End If

            If StrCheck(rekiREA("YA_sougo")) <> "" Then

                Bro1.Color = Mycolor(3)
                .DrawString("副作用や相互作用", Myfont, Bro1, (Ix + 43) * SIbairitu, (Inen_syu) * SIbairitu)
                Inen_syu = Inen_syu + 3.5
                Bro1.Color = Mycolor(0)
                Syakurekiall_end = StrCheck(rekiREA("YA_sougo"))
                Do Until Syakurekiall_end = ""
                    target_mae = LeftStrS(Syakurekiall_end, vbCrLf)
                    Syakurekiall_end = RightStr(Syakurekiall_end, vbCrLf)

                    Inen_syu = PrintB.PrintTextYmmPic(e, target_mae, Myfont, Bro1, (Ix + 45) * SIbairitu, (Inen_syu + 0.5) * SIbairitu, (Ix + 109) * SIbairitu, 0.4!, 0, 10000)
                Loop
                Inen_syu = Inen_syu + 2
            End If

            If StrCheck(rekiREA("YA_tyuui")) <> "" Then

                Bro1.Color = Mycolor(3)
                .DrawString("服薬中の注意事項", Myfont, Bro1, (Ix + 43) * SIbairitu, (Inen_syu) * SIbairitu)
                Inen_syu = Inen_syu + 3.5
                Bro1.Color = Mycolor(0)

                Syakurekiall_end = StrCheck(rekiREA("YA_tyuui"))

                Do Until Syakurekiall_end = ""
                    target_mae = LeftStrS(Syakurekiall_end, vbCrLf)
                    Syakurekiall_end = RightStr(Syakurekiall_end, vbCrLf)

                    Inen_syu = PrintB.PrintTextYmmPic(e, target_mae, Myfont, Bro1, (Ix + 45) * SIbairitu, (Inen_syu + 0.5) * SIbairitu, (Ix + 109) * SIbairitu, 0.4!, 0, 10000)
                Loop
                Inen_syu = Inen_syu + 2
            End If
            Bro1.Color = Mycolor(4)
            ' The pharmacist line is drawn at x = 51 mm, just below the last right-column section.
            .DrawString(PrivateB7.C_position & "  " & StrCheck(rekiREA("YA_yakuzaisi")), Myfont, Bro1, (50) * SIbairitu + Ix, Inen_syu)
            Bro1.Color = Mycolor(0)

        End With

        Myfont.Dispose()
        Bro1.Dispose()
        Pen1.Dispose()

        ' Returns whichever column reaches lower; e.g. left end 48.5 and right end 60 gives 65.
        If IkenrenEnd > Inen_syu + 5 Then
            Return IkenrenEnd
        Else
            Return Inen_syu + 5
        End If

    End Function

    ''' <summary>
    ''' Classifies a grid row as 1 (prescription), 2 (drug group) or 3 (display-only item) from
    ''' which cells are numeric, dates or empty; a row matching none returns 0.
    ''' </summary>
    Function CU_ROW_CONTENTS(ByRef ObjG As System.Windows.Forms.DataGridView, ByVal Irow As Integer) As Integer
        Dim Ireturn As Integer

        Dim SData(3) As String

        ' A Nothing grid fails the TypeOf test and returns 0.
        If Not TypeOf ObjG Is System.Windows.Forms.DataGridView Then
            Exit Function
        End If

        Ireturn = 0

        With ObjG
            ' TaTo grids have three columns. Type 1 needs non-numeric, empty, date; type 2 needs
            ' non-numeric, numeric, non-empty text; type 3 needs non-numeric, numeric, numeric.
            ' E.g. text, 3, 14 gives 3.
            If TaTo Then
                SData(0) = ObjG.Item(0, Irow).Value
                SData(1) = ObjG.Item(1, Irow).Value
                SData(2) = ObjG.Item(2, Irow).Value
                If IsNumeric(SData(0)) = False And Len(SData(1)) < 1 And IsDate(SData(2)) Then
                    Ireturn = 1 'PRES行
                ElseIf IsNumeric(SData(0)) = False And IsNumeric(SData(1)) = True And IsNumeric(SData(2)) = False And Len(SData(2)) > 0 Then
                    Ireturn = 2 '薬剤行
                ElseIf IsNumeric(SData(0)) = False And IsNumeric(SData(1)) = True And IsNumeric(SData(2)) = True Then
                    Ireturn = 3 '表示のみ薬品行
                End If
            Else
                ' Other grids use four columns. Type 1 is text, text, number, date; type 2 is
                ' text, number, text, text; type 3 is text, number, number, text.
                SData(0) = ObjG.Item(0, Irow).Value
                SData(1) = ObjG.Item(1, Irow).Value
                SData(2) = ObjG.Item(2, Irow).Value
                SData(3) = ObjG.Item(3, Irow).Value

                If IsNumeric(SData(0)) = False And IsNumeric(SData(1)) = False And IsNumeric(SData(2)) = True And IsDate(SData(3)) Then
                    Ireturn = 1 'PRES行
                ElseIf IsNumeric(SData(0)) = False And IsNumeric(SData(1)) = True And IsNumeric(SData(2)) = False And IsNumeric(SData(3)) = False Then
                    Ireturn = 2 '薬剤行
                ElseIf IsNumeric(SData(0)) = False And IsNumeric(SData(1)) = True And IsNumeric(SData(2)) = True And IsNumeric(SData(3)) = False Then
                    Ireturn = 3 '表示のみ薬品行
                End If
            End If

        End With

        Return Ireturn
    End Function

    Private Sub Do_READ_TaTo(ByRef yr_drtCON As OleDb.OleDbConnection, ByRef dr_drtCON As OleDb.OleDbConnection, ByRef st_drtCON As OleDb.OleDbConnection, ByVal Iaccept_row As Integer)
        Dim Sentakurow, Sorow As Integer
        Dim Sdrug_ID As Integer
        Dim IghType As Boolean

        Dim SData(3) As String

        On Error GoTo ErrHandle
        Dim ObjG As DataGridView = Me.custDGV


        ' When cons_dr_syuB is disabled, the current prescription's data is cleared and rebuilt
        ' from the accepted row: ID from column 0, and column 2's date used as both prescription
        ' and consultation date.
        If mainF.cons_dr_syuB.Enabled = False Then

            ClearConsPresDataInDa(IpresNo)

            ClearDrugDataInOut(IpresNo)

            ClearConsBoxFgDaHy(mainF.prepareDGV)

            Scons_pres_ID(IpresNo) = Trim(custDGV.Item(0, Iaccept_row).Value)
            Scons_pres_date(IpresNo) = Trim(custDGV.Item(2, Iaccept_row).Value)

            mainF.cons_idT.Text = Scons_pres_ID(IpresNo)
            mainF.cons_pr_dateT.Text = Scons_pres_date(IpresNo)
            mainF.cons_co_dateT.Text = Scons_pres_date(IpresNo)
            mainF.custT0.Text = Scust_pres_name(IpresNo)

            GridShowConsDaHy(yr_drtCON, dr_drtCON, st_drtCON, mainF, mainF.prepareDGV, 4, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

        End If

        ' Scans the rows after the accepted prescription row and stops at the next type 1 row.
        ' Each type 3 item is entered, type 2 rows are passed over, and other rows are ignored.
        For Sentakurow = Iaccept_row + 1 To ObjG.RowCount - 1
            'SelectTypeを行ごとにセット

            Select Case CU_ROW_CONTENTS(custDGV, Sentakurow)
                Case 3
                    '材料ロジック
                    For Sorow = Sentakurow + 1 To ObjG.RowCount - 1
                        ' Pairs the item with the first type 2 row below it. If none is found,
                        ' Sdrug_ID keeps its earlier value, 0 on the first item.
                        If CU_ROW_CONTENTS(custDGV, Sorow) = 2 Then
                            Sdrug_ID = Sorow
                            Exit For
                        End If
                    Next Sorow

                    mainF.cons_dr_zaiCO.Text = Trim(custDGV.Item(2, Sdrug_ID).Value)
                    mainF.cons_dr_youhouT.Text = Trim(custDGV.Item(0, Sdrug_ID).Value)
                    mainF.cons_dr_suuT.Text = Trim(custDGV.Item(1, Sdrug_ID).Value)

                    If Bmsgbox = True Then
                        IghType = True
                        Bmsgbox = False
                    End If


                    mainF.cons_drugCO0.Text = Trim(custDGV.Item(0, Sentakurow).Value)
                    Bzai_ignore = True
                    mainF.ClickMainDrugCO(dr_drtCON, mainF.cons_drugCO0)
                    Bzai_ignore = False
                    mainF.cons_dr_bunT.Text = Trim(custDGV.Item(2, Sentakurow).Value)
                    mainF.cons_dr_ryouT.Text = Trim(custDGV.Item(1, Sentakurow).Value)
                    mainF.cons_dr_ryouT_KeyPress(Nothing, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))

                    If IghType = True Then
                        Bmsgbox = True
                    End If

                Case 1
                    Exit For
            End Select
        Next

        ' Records the loaded prescription's ID in TT_insu for TaTo mode.
        TT_insu.Spres_id_tato = Trim(custDGV.Item(0, Iaccept_row).Value)

        ObjG = Nothing
        Exit Sub

ErrHandle:
        ' Type mismatch only shows its message and ends the routine; Abort returns, Retry re-runs
        ' the failing statement and Ignore continues after it.
        Select Case Err.Number
            Case 13
                MsgBox("生年月日が認識できません。")
            Case Else
                Dim Ireturn As Short
                Ireturn = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
                Select Case Ireturn
                    Case vbAbort
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    Case vbRetry
                        Resume
                    Case vbIgnore
                        Resume Next
                End Select
        End Select

    End Sub

    Private Sub paperP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles paperP.MouseDown
        Dim Mybutton As Integer
        Dim Mkey As Integer
        Dim MX As Single
        Dim MY As Single

        'クリックされたボタンを調べる
        Mybutton = e.Button \ &H100000

        'ドラッグ中に押されているキーを調べる
        Mkey = System.Windows.Forms.Control.ModifierKeys \ &H10000

        'マウスポインタの位置を取得
        MX = e.X
        MY = e.Y

        ' Saved in paperP's own coordinates; the point pressed stays under the pointer as paperP
        ' moves.
        Ldown_y = CInt(MY)
    End Sub


    Private Sub paperP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles paperP.MouseMove

        Dim Mybutton As Integer
        Dim Mkey As Integer

        Dim MX As Single
        Dim MY As Single

        'クリックされたボタンを調べる
        Mybutton = e.Button \ &H100000

        'ドラッグ中に押されているキーを調べる
        Mkey = System.Windows.Forms.Control.ModifierKeys \ &H10000

        'マウスポインタの位置を取得
        MX = e.X
        MY = e.Y

        ' Only a left-button drag scrolls the sheet.
        If Mybutton = 1 Then

            ' A sheet shorter than the viewport has nothing to scroll.
            If re_basePA.Height > paperP.Height Then Exit Sub

            ' Because e.Y is relative to paperP, each move adds only the newest offset; e.g.
            ' pressed at 100, pointer at 110 moves paperP down 10, after which the pointer is back
            ' at 100 and the delta is 0.
            L_move_y = L_move_y + (MY - Ldown_y)

            ' Clamps so the sheet's top never passes below 0 and its bottom never rises above the
            ' viewport; e.g. viewport 480 and sheet 1200 limit the offset to -720.
            If L_move_y > 0 Then
                L_move_y = 0
                paperP.Top = 0
                Exit Sub
            ElseIf L_move_y < re_basePA.Height - paperP.Height Then
                L_move_y = re_basePA.Height - paperP.Height
                paperP.Top = re_basePA.Height - paperP.Height
                Exit Sub
            End If

            paperP.Top = L_move_y


        End If

    End Sub

    Private Sub zorderB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zorderB.Click
        ' The button shows the view it will switch to; opening the history sheet resets paperP to
        ' the top-left at viewport size and asks for one paint.
        If zorderB.Text = "処方内容" Then
            zorderB.Text = "指導内容"
            re_basePA.SendToBack()
        Else
            zorderB.Text = "処方内容"
            re_basePA.BringToFront()
            paperP.Top = 0
            paperP.Left = 0
            paperP.Width = re_basePA.Width
            paperP.Height = re_basePA.Height + 1
            Bpaint = True
            paperP.Refresh()
        End If
    End Sub
    Private Sub paperP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles paperP.MouseUp
        Dim Mybutton As Integer
        Dim Mkey As Integer

        'クリックされたボタンを調べる
        Mybutton = e.Button \ &H100000

        'ドラッグ中に押されているキーを調べる
        Mkey = System.Windows.Forms.Control.ModifierKeys \ &H10000

        ' After a paint SIend_iti holds the drawn height in pixels; a shorter sheet is grown to
        ' that plus 200 pixels so it can be dragged, then repainted.
        If paperP.Height < SIend_iti Then
            paperP.Height = SIend_iti + 200
        End If

        Bpaint = True
        paperP.Refresh()
    End Sub

    Private Sub paperP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles paperP.Paint

        Dim Mcount As Integer

        Dim MytyouzaiCON As OleDb.OleDbConnection
        Dim Mycommand As OleDb.OleDbCommand
        Dim MyReader As OleDb.OleDbDataReader

        ' Only repaints requested through Bpaint draw; others leave at once.
        If Not Bpaint Then
            Exit Sub
        End If

        With e.Graphics
            ' Millimetre units make the coordinates used by CU_YAKUREKI_PRINT physical lengths.
            .PageUnit = GraphicsUnit.Millimeter
        End With

        MytyouzaiCON = OpenNewRekiCON()

        Mycommand = New OleDb.OleDbCommand
        Mycommand.Connection = MytyouzaiCON

        SIend_iti = 0
        ' ScustF_data is two-dimensional: for each column Mcount, row 0 is the history key, row 1
        ' the dispensing date and row 2 the medical institution. Each returned record is drawn
        ' below the previous one because SIend_iti is passed back as the next start.
        If IsNothing(ScustF_data) = False Then
            For Mcount = 0 To UBound(ScustF_data, 2)

                Mycommand.CommandText = YakurekiSQL("*", ScustF_data(0, Mcount), 1)
                MyReader = Mycommand.ExecuteReader

                If MyReader.HasRows Then
                    Do While MyReader.Read

                        SIend_iti = CU_YAKUREKI_PRINT(MyReader, e, SIend_iti, 1, ScustF_data(1, Mcount), ScustF_data(2, Mcount))
                    Loop
                End If
                If MyReader.IsClosed = False Then
                    MyReader.Close()
                End If

            Next Mcount
        End If

        If IsNothing(Mycommand) = False Then
            Mycommand.Dispose()
        End If
        CloseNewRekiCON(MytyouzaiCON)

        ' Converts the final millimetre bottom to pixels; e.g. 100 mm at 96 DPI becomes 378.
        SIend_iti = SIend_iti * mmPerPixelY

        Bpaint = False
    End Sub
End Class
