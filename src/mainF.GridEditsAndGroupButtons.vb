' Handles editing of the preparation grid prepareDGV for the current prescription IpresNo, whose
' rows are backed by the shared arrays Spres_zai (剤 entries, grid row kept in field 16) and
' Spres_drug (drug entries, grid row in field 10, owning 剤 key in field 0). CC_Click_Array and
' CC_Click_2_Array turn a clicked column and row into an array field code and an entry index.
' CC_prepareDGV_DATA and CC_prepareDGV_2_DATA then check the typed value against that code and
' store it. The add, delete and separate-剤 buttons find the entry on the clicked row Iclick_row
' and change the arrays through the PZ record with PZaddInDa or PZdeleteInDa. They then rebuild
' the grid with GridShowConsDaHy, which takes three freshly opened connections that are closed
' right after.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports ADOX

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    '************************************************************
    'キー操作
    '  処理:キー操作による処理
    '************************************************************
    Private Sub prepareDGV_KeyDown(ByVal sender As System.Object, _
                          ByVal e As System.Windows.Forms.KeyEventArgs) _
                          Handles prepareDGV.KeyDown

        With prepareDGV
            '十字キーによるフォーカスの移動
            If e.KeyCode = Keys.Left Then
                If .CurrentCell.ColumnIndex > 0 Then
                    .CurrentCell = prepareDGV(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex)
                End If
            ElseIf e.KeyCode = Keys.Up Then
                If .CurrentCell.RowIndex > 1 Then '1 + 1 - 1　VAL最小値=１　だから１とする
                    .CurrentCell = prepareDGV(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex)
                End If
            ElseIf e.KeyCode = Keys.Right Then
                If .CurrentCell.ColumnIndex < .CurrentCell.ColumnIndex - 2 Then
                    .CurrentCell = prepareDGV(.CurrentCell.ColumnIndex + 1, .CurrentCell.RowIndex)
                End If
            ElseIf e.KeyCode = Keys.Down Then
                If .CurrentCell.RowIndex < .CurrentCell.RowIndex - 2 Then
                    .CurrentCell = prepareDGV(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex + 1)
                End If
            ElseIf e.KeyCode = Keys.Home Then
                Focus_Main()
            End If
            'エンターキーがおされたとき
            Dim Wtyouzai_cn As OleDbConnection
            Dim W_drug_cn As OleDbConnection
            Dim W_stock_cn As OleDbConnection
            ' Enter applies the current cell's edit through CLICK_prepareDGV, which gets its own
            ' tyouzai, drug and stock connections for this one call.
            If e.KeyCode = Keys.Enter Then
                Wtyouzai_cn = mainB.OpenNewTyouzaiCON()
                W_drug_cn = mainB.OpenNewDrugCON()
                W_stock_cn = mainB.OpenNewStockCON()
                Try
                    CLICK_prepareDGV(Wtyouzai_cn, W_drug_cn, W_stock_cn)
                    ' The cursor is moved back only when the current row index is above 0, so row
                    ' 0 is never stepped past.
                    If .CurrentCell.RowIndex > 0 Then
                        .CurrentCell = prepareDGV(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex - 1)  'カーソル元の位置へ戻す
                    End If
                Finally
                    ' The Finally block closes all three connections even when CLICK_prepareDGV
                    ' throws, so a failed edit does not leave them open.
                    mainB.CloseNewTyouzaiCON(Wtyouzai_cn)
                    mainB.CloseNewDrugCON(W_drug_cn)
                    mainB.CloseNewStockCON(W_stock_cn)
                End Try
            End If
        End With

    End Sub

    ''' <summary>
    ''' Copies the selected block of grid rows into DX_yakusokuF. The lowest and highest selected
    ''' row indexes give the range, and each row in it is matched to the drug entry whose field 10
    ''' holds that row number.
    ''' </summary>
    Public Sub YAKUSOKU_SYOHOU()
        Dim I_min As Integer
        Dim I_max As Integer
        Dim W_cnt As Integer
        Dim W_drug_cn As OleDbConnection
        Dim W_cnt2 As Integer
        Dim W_INT1 As Integer
        Dim W_INT2 As Integer

        ' 1000 and 0 act as sentinels. With no selected cells, I_min stays 1000 and I_max stays 0,
        ' so the copy loop below never runs.
        I_min = 1000
        I_max = 0
        W_cnt2 = 0
        '　数字の小さいほうを先頭に
        For Each SelectedCells As DataGridViewCell In prepareDGV.SelectedCells
            If I_min > SelectedCells.RowIndex Then
                I_min = SelectedCells.RowIndex
            End If
            If I_max < SelectedCells.RowIndex Then
                I_max = SelectedCells.RowIndex
            End If

        Next

        W_drug_cn = mainB.OpenNewDrugCON()
        For W_cnt = I_min To I_max
            W_INT2 = 1000
            ' Searches the drug entries 0 to Idrug_array_suu for the one on grid row W_cnt. W_INT2
            ' stays 1000 when no entry is found.
            For W_INT1 = 0 To Idrug_array_suu(IpresNo)
                If Val(Spres_drug(IpresNo, 10, W_INT1)) = W_cnt Then
                    W_INT2 = W_INT1
                    Exit For
                End If
            Next
            ' The copy stops at the first row in the range that has no drug entry. Rows below such
            ' a gap are not copied even if they were selected.
            If W_INT2 = 1000 Then
                Exit For
            End If
            ' The 剤-level fields (form, and texts from 剤 fields 6, 7 and 8) are taken once, from
            ' the 剤 that owns the drug on the first selected row.
            If W_cnt = I_min Then
                DX_yakusokuF.zaigataCO.Text = Spres_zai(IpresNo, 6, Spres_drug(IpresNo, 0, W_INT2))
                DX_yakusokuF.yakuT0.Text = Spres_zai(IpresNo, 7, Spres_drug(IpresNo, 0, W_INT2))
                DX_yakusokuF.yakuT1.Text = Spres_zai(IpresNo, 8, Spres_drug(IpresNo, 0, W_INT2))
            End If
            ' Target rows are filled from 0 upward whatever the grid rows were. For example,
            ' selected rows 4 to 6 land in yakusokuDGV rows 0, 1 and 2, with the converted drug
            ' name in column 0 and drug field 2 in column 1.
            DX_yakusokuF.yakusokuDGV.Item(0, W_cnt2).Value = ConvDrugInsu(W_drug_cn, Spres_drug(IpresNo, 1, W_INT2), 1, False)
            DX_yakusokuF.yakusokuDGV.Item(1, W_cnt2).Value = Spres_drug(IpresNo, 2, W_INT2)
            W_cnt2 = W_cnt2 + 1
        Next
        mainB.CloseNewDrugCON(W_drug_cn)
    End Sub

    '************************************************************
    '変更を適用する箇所
    '   処理:変更を適用する箇所
    '   機能:Click_prepareDGVから参照される
    '************************************************************
    Public Sub CC_prepareDGV_DATA(ByVal Sdata As String, ByRef Bzai As Boolean, ByRef Iarray1 As Integer, ByRef Iarray2 As Integer)
        ' ErrFlug starts as False. Any failed check sets it, which leaves the array untouched
        ' after the message is shown.
        Dim ErrFlug As Boolean

        '剤が選択されたら
        If Bzai = True Then
            ' Only 剤 fields 5 and 7 are checked, and any other field code is stored as given. For
            ' field 5, Val must be above 0, so "0", "" and non-numeric text are all rejected.
            ' Field 7 is limited to 60 by Usefle.LenMozi.
            Select Case Iarray1
                Case 5   '現在数
                    If Val(Sdata) <= 0 Then
                        MsgBox("このセルには不適当な値です。")
                        ErrFlug = True
                    Else
                    End If
                Case 7
                    If Usefle.LenMozi(Sdata) > 60 Then
                        MsgBox("このセルの内容は、６０バイトまでです。")
                        ErrFlug = True
                    Else
                    End If
            End Select
            If ErrFlug = False Then
                Spres_zai(IpresNo, Iarray1, Iarray2) = Sdata
            End If

            '剤でなければ
        Else
            ' Only drug fields 2 and 4 are checked. Field 2 must have a positive Val, and field 4
            ' must be exactly one character long, so both "" and "12" are rejected.
            Select Case Iarray1
                Case 2    '容量数
                    If Val(Sdata) <= 0 Then
                        MsgBox("このセルには不適当な値です。")
                        ErrFlug = True
                    Else
                    End If
                Case 4
                    If Len(Sdata) <> 1 Then
                        MsgBox("このセルには不適当な値です。")
                        ErrFlug = True
                    End If
            End Select
            If ErrFlug = False Then
                Spres_drug(IpresNo, Iarray1, Iarray2) = Sdata
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only the field code 100 that CC_Click_2_Array gives for column 6 on a 剤 row is stored here.
    ''' Any other code is ignored without a message.
    ''' </summary>
    Public Sub CC_prepareDGV_2_DATA(ByVal Sdata As String, ByRef Bzai As Boolean, ByRef Iarray1 As Integer, ByRef Iarray2 As Integer)

        Select Case Iarray1

            Case 100

                ' A negative Val is rejected, but zero is accepted. The value goes to 剤 field 19
                ' of the entry with index Iarray2.
                If Val(Sdata) < 0 Then
                    MsgBox("このセルには不適当な値です。")
                Else
                    Spres_zai(IpresNo, 19, Iarray2) = Sdata
                End If


        End Select
    End Sub
    '************************************************************
    '加算 実装
    Public Sub CC_prepareDGV_Add_DATA(ByVal Sdata As String, ByVal Iarray As Integer)
        ' Adds each addition item selected in dr_addLI to the drug entry Iarray, whose current
        ' comma-separated list of additions is passed in as Sdata. An item is refused when it
        ' conflicts with any addition already in the list.
        Dim W_temp_sdata As String
        Dim Warray As Integer
        Dim Winarray As Integer
        Dim W_DictEnt As DictionaryEntry
        Dim Fbool As Boolean
        Dim Sdata_no As String
        Dim W_drug_cn As OleDbConnection

        'カテゴリ要件マスタによるケース加算は内容を取得する
        For Warray = 0 To dr_addLI.Items.Count - 1

            If dr_addLI.GetSelected(Warray) Then


                W_DictEnt = dr_addLI.Items(Warray)

                Fbool = False
                W_temp_sdata = Sdata
                ' Walks the comma-separated list one entry per pass, using LeftStrS and RightStr
                ' on the remaining text, until it is empty. An empty Sdata skips the loop, so
                ' nothing can conflict.
                Do While W_temp_sdata <> ""
                    Sdata_no = LeftStrS(W_temp_sdata, ",")
                    W_temp_sdata = RightStr(W_temp_sdata, ",")
                    ' There are two ways an item counts as conflicting with an existing entry.
                    ' Either BoolHaihanRese with code 43 reports the pair, or both have the same
                    ' value from AcquTyouMastRese field 52.
                    If BoolHaihanRese(43, Sdata_no, CStr(W_DictEnt.Value)) = True Then
                        Fbool = True
                        Exit Do
                    End If
                    If AcquTyouMastRese(Sdata_no, 52) = _
                    AcquTyouMastRese(W_DictEnt.Value, 52) Then
                        Fbool = True
                        Exit Do
                    End If
                Loop

                If Fbool = False Then

                    ' Sdata itself is replaced by the updated list. As a result, items selected
                    ' later in dr_addLI are checked against the additions accepted earlier in the
                    ' same call.
                    Sdata = AcquKanriUpdateInsu(Sdata, W_DictEnt.Value, "", 1)


                    ' The full updated list is written to drug field 7 after each accepted item,
                    ' so the last accepted item leaves the final value.
                    Spres_drug(IpresNo, 7, Iarray) = Sdata


                    'ケース加算なら
                    If AcquTyouMastRese(W_DictEnt.Value, 52) = 4 Then
                        For Winarray = 0 To Idrug_array_suu(IpresNo)
                            ' Only entries after Iarray are offered, so drugs listed above the
                            ' edited one are never asked about.
                            If Winarray > Iarray And Spres_drug(IpresNo, 0, Winarray) = Spres_drug(IpresNo, 0, Iarray) Then
                                GuideIndicateGu("PrInEdIn5_3", 1)
                                W_drug_cn = mainB.OpenNewDrugCON()
                                ' Each candidate drug is named through ConvDrugInsu in a Yes/No
                                ' prompt. A drug connection is opened and closed around each
                                ' question.
                                If MsgBox(ConvDrugInsu(W_drug_cn, Spres_drug(IpresNo, 1, Winarray), 1, False) & _
                                         " は現在の加算の対象ですか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    ' Yes copies drug field 5 from the edited entry to the
                                    ' candidate, putting both under the same addition.
                                    Spres_drug(IpresNo, 5, Winarray) = Spres_drug(IpresNo, 5, Iarray)
                                End If
                                mainB.CloseNewDrugCON(W_drug_cn)

                            End If
                        Next

                    End If
                Else
                    MsgBox("同時算定不可の加算行為が選択されました。")

                End If

            End If
        Next

    End Sub
    '************************************************************
    '   処理:変更を適用する箇所を配列番号を取得
    '   機能:Click_prepareDGVから呼び出される
    '************************************************************
    Private Function CC_Click_Array(ByVal Icol As Integer, ByVal Irow As Integer, ByRef Bflug As Boolean, _
                                    ByRef Iarray1 As Integer, ByRef Iarray2 As Integer) As Boolean

        ' Resolves a clicked cell to a field code (Iarray1) and entry index (Iarray2). It returns
        ' True only when a code was found. Bflug is not reset here, so callers must pass it in as
        ' False.
        Dim W_INT1 As Integer

        ' 0 means no editable field. When Iarray1 is still 0 at the end, the function's default
        ' value False is returned.
        Iarray1 = 0

        '剤がクリックされたら
        For W_INT1 = 0 To Izai_array_suu(IpresNo)
            '　行位置がクリックされたもので
            If Val(Spres_zai(IpresNo, 16, W_INT1)) = Irow Then
                ' A 剤 row match sets Bflug and the index even for columns with no code. This
                ' blocks the drug-row mapping below for that row.
                Bflug = True
                Iarray2 = W_INT1
                Select Case Icol
                    Case 1
                        Iarray1 = 2
                    Case 4
                        Iarray1 = 5
                    Case 5
                        Iarray1 = 11
                End Select
            End If
        Next

        ' On a drug row, column 1 is mapped to 3006 together with the index of the 剤 whose field 0
        ' equals the drug's field 0. This overrides any earlier result for that cell.
        For W_INT1 = 0 To Idrug_array_suu(IpresNo)
            '　行位置がクリックされたもので
            If Val(Spres_drug(IpresNo, 10, W_INT1)) = Irow Then
                Dim W_INT2 As Integer
                For W_INT2 = 0 To Izai_array_suu(IpresNo)
                    'drug_hihuがzaihihuと等しいなら
                    If Spres_zai(IpresNo, 0, W_INT2) = Spres_drug(IpresNo, 0, W_INT1) Then
                        If Icol = 1 Then
                            '薬名:readonly
                            Iarray1 = 3006
                            Iarray2 = W_INT2
                            Bflug = True
                        End If
                    End If
                Next
            End If
        Next

        ' Drug-row column mapping: column 2 gives field 1, column 3 field 2, column 5 field 7 and
        ' column 6 field 4. For example, column 3 on the row in drug entry k's field 10 gives (2,
        ' k), which CC_prepareDGV_DATA checks as a positive quantity.
        If Bflug = False Then
            For W_INT1 = 0 To Idrug_array_suu(IpresNo)
                '　行位置がクリックされたもので
                If Val(Spres_drug(IpresNo, 10, W_INT1)) = Irow Then
                    Iarray2 = W_INT1
                    Select Case Icol

                        Case 2
                            Iarray1 = 1
                        Case 3
                            Iarray1 = 2
                        Case 5
                            Iarray1 = 7
                        Case 6
                            Iarray1 = 4
                    End Select
                End If
            Next

        End If

        '確認ここまで　終了判断
        If Iarray1 <> 0 Then
            CC_Click_Array = True
        End If
    End Function

    ''' <summary>
    ''' The second mapping covers columns 6 and 7 only. A 剤 row gives 100 or 200 with the 剤 index,
    ''' and a drug row gives 110 or 210.
    ''' </summary>
    Private Function CC_Click_2_Array(ByVal Icol As Integer, ByVal Irow As Integer, ByRef Bflug As Boolean, _
                                    ByRef Iarray1 As Integer, ByRef Iarray2 As Integer) As Boolean

        Dim W_INT1 As Integer


        Iarray1 = 0

        '剤がクリックされたら
        For W_INT1 = 0 To Izai_array_suu(IpresNo)
            '　行位置がクリックされたもので
            If Val(Spres_zai(IpresNo, 16, W_INT1)) = Irow Then
                ' As in CC_Click_Array, a matching 剤 row sets Bflug even for other columns, and
                ' that skips the drug search.
                Bflug = True
                Iarray2 = W_INT1
                Select Case Icol
                    Case 6
                        Iarray1 = 100
                    Case 7
                        Iarray1 = 200
                End Select
            End If
        Next
        If Bflug = False Then
            For W_INT1 = 0 To Idrug_array_suu(IpresNo)
                '　行位置がクリックされたもので
                If Val(Spres_drug(IpresNo, 10, W_INT1)) = Irow Then
                    Select Case Icol
                        Case 6
                            Iarray1 = 110
                            ' For code 110, Iarray2 receives the drug's 剤 key from field 0,
                            ' converted to Integer, not the drug's own index. For code 210 it
                            ' receives the drug index.
                            Iarray2 = Spres_drug(IpresNo, 0, W_INT1)
                        Case 7
                            Iarray1 = 210
                            Iarray2 = W_INT1
                    End Select
                End If
            Next
        End If

        If Iarray1 <> 0 Then
            CC_Click_2_Array = True
        End If
    End Function

    '**********************************************************
    '   処理:駆動記録変更時に次のセルへフォーカスを移動でOK
    '************************************************************
    Public Sub Return_Focus(ByRef Iflug() As Integer)
        ' Errors while moving focus are skipped, so a bad code or a control that cannot take focus
        ' leaves focus where it is.
        On Error Resume Next
        ' Iflug(0) chooses the input to focus, from 11 to 16. For code 11, Iflug(1) chooses among
        ' the three drug combo boxes. Disabled controls are never focused, and any other code does
        ' nothing.
        Select Case Iflug(0)
            Case 11
                If Iflug(1) = 0 And cons_drugCO0.Enabled = True Then
                    cons_drugCO0.Focus()
                ElseIf Iflug(1) = 1 And cons_drugCO1.Enabled = True Then
                    cons_drugCO1.Focus()
                ElseIf Iflug(1) = 2 And cons_drugCO2.Enabled = True Then
                    cons_drugCO2.Focus()
                End If

            Case 12
                If cons_dr_zaiCO.Enabled = True Then cons_dr_zaiCO.Focus()
            Case 13
                If cons_dr_suuT.Enabled = True Then cons_dr_suuT.Focus()
            Case 14
                If cons_dr_youhouT.Enabled = True Then cons_dr_youhouT.Focus()
            Case 15
                If cons_dr_bunT.Enabled = True Then cons_dr_bunT.Focus()
            Case 16
                If cons_dr_ryouT.Enabled = True Then cons_dr_ryouT.Focus()
            Case Else

        End Select

    End Sub

    '************************************************************
    'クリック処理_文章更新ボタン
    '   処理:クリック処理部分
    Private Sub you_updateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles you_updateB.Click
        ' IformShow is given the value 42 before sentenceF is shown.
        IformShow = 42
        sentenceF.Show()
    End Sub

    Private Sub yakusokuB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yakusokuB.Click
        ' Byaku_add is reset to False each time before DX_yakusokuF is shown.
        Byaku_add = False
        DX_yakusokuF.Show()
    End Sub

    '************************************************************
    'クリック処理_追加ボタン
    '   処理:クリック処理部分
    '   機能:薬品行にもどって追加を行う
    Private Sub zai_addB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zai_addB.Click
        Dim W_INT1 As Integer
        Dim Iline As Integer
        Dim Wtyouzai_cn As OleDbConnection
        Dim W_drug_cn As OleDbConnection
        Dim W_stock_cn As OleDbConnection

        Iline = -1
        ' The add is refused only when all five inputs are blank or have a Val of 0. Text such as
        ' "abc" counts as 0.
        If Val(cons_dr_suuT.Text) = 0 And _
        Trim(cons_dr_zaiCO.Text) = "" And _
        Trim(cons_dr_youhouT.Text) = "" And _
        Val(cons_dr_bunT.Text) = 0 And _
        Val(cons_dr_ryouT.Text) = 0 Then
            MsgBox("剤のデータが入力されていません。")
            Exit Sub
        End If

        ' The new 剤 is placed relative to the drug entry on the clicked row. If no drug is on that
        ' row, Iline stays -1 and the add is refused.
        For W_INT1 = 0 To Idrug_array_suu(IpresNo)
            If Iclick_row = Val(Spres_drug(IpresNo, 10, W_INT1)) Then
                Iline = W_INT1
                Exit For
            End If
        Next

        If Iline > -1 Then

            PZ.pzDHD = Ldhd_pres_ID(IpresNo)
            ' CDate throws on text that is not a date. Valid dates are stored as yyyy/MM/dd, so 2
            ' Mar of a year becomes that year followed by /03/02.
            PZ.pzPre = Format(CDate(cons_pr_dateT.Text), "yyyy/MM/dd")
            PZ.pzCon = Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd")
            PZ.pzSuu = Trim(cons_dr_suuT.Text)
            PZ.pzZai = Trim(cons_dr_zaiCO.Text)
            PZ.pzYouhou = Trim(cons_dr_youhouT.Text)
            PZ.pzBun = Trim(cons_dr_bunT.Text)

            'Iline(クリックされた行位置、PZとして返してください。で追加成功か？）
            If PZaddInDa(IpresNo, Iline, I_ii_continue(IpresNo)) = False Then
                ' When PZaddInDa reports failure, the grid is not rebuilt and the arrays are left
                ' to PZaddInDa.
                Exit Sub
            End If

            ' The grid is rebuilt with mode 1 from the updated entry counts, so new rows get their
            ' positions from that rebuild.
            Wtyouzai_cn = mainB.OpenNewTyouzaiCON()
            W_drug_cn = mainB.OpenNewDrugCON()
            W_stock_cn = mainB.OpenNewStockCON()
            GridShowConsDaHy(Wtyouzai_cn, W_drug_cn, W_stock_cn, Me, prepareDGV, 1, _
                    Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

            mainB.CloseNewTyouzaiCON(Wtyouzai_cn)
            mainB.CloseNewDrugCON(W_drug_cn)
            mainB.CloseNewStockCON(W_stock_cn)

        Else
            MsgBox("追加位置が選択されていません。")

        End If

    End Sub

    '************************************************************
    'クリック処理_削除ボタン
    '   処理:クリック処理部分
    Private Sub zai_delB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zai_delB.Click
        Dim W_INT1 As Integer
        Dim Id As String
        Dim Wtyouzai_cn As OleDbConnection
        Dim W_drug_cn As OleDbConnection
        Dim W_stock_cn As OleDbConnection


        ' Id holds the index of the 剤 on the clicked row as text. It stays empty only when no 剤 is
        ' on that row, because Format of an integer always yields digits.
        Id = ""

        For W_INT1 = 0 To Izai_array_suu(IpresNo)

            If Iclick_row = Val(Spres_zai(IpresNo, 16, W_INT1)) Then
                Id = Format(W_INT1)
                Exit For
            End If
        Next
        If Len(Id) > 0 Then

            ' The 剤 is removed through PZdeleteInDa before the grid is redrawn with mode 1 from
            ' the reduced counts.
            PZdeleteInDa(IpresNo, Id, 1, False)

            Wtyouzai_cn = mainB.OpenNewTyouzaiCON()
            W_drug_cn = mainB.OpenNewDrugCON()
            W_stock_cn = mainB.OpenNewStockCON()

            GridShowConsDaHy(Wtyouzai_cn, W_drug_cn, W_stock_cn, Me, prepareDGV, 1, _
                        Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
            mainB.CloseNewTyouzaiCON(Wtyouzai_cn)
            mainB.CloseNewDrugCON(W_drug_cn)
            mainB.CloseNewStockCON(W_stock_cn)

        Else
            MsgBox("削除する剤データが選択されていません。")
        End If

    End Sub

    '************************************************************
    'クリック処理_別剤ボタン
    '   処理:クリック処理部分
    Private Sub betuzaiB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles betuzaiB.Click
        Dim W_INT1 As Integer
        Dim Id As Integer
        Dim Wtyouzai_cn As OleDbConnection
        Dim W_drug_cn As OleDbConnection
        Dim W_stock_cn As OleDbConnection



        ' Splits the clicked drug into a separate 剤. Id is the drug entry on the clicked row, or
        ' -1 when the row holds no drug.
        Id = -1
        For W_INT1 = 0 To Idrug_array_suu(IpresNo)

            If Iclick_row = Val(Spres_drug(IpresNo, 10, W_INT1)) Then
                Id = W_INT1
                Exit For
            End If
        Next
        If Id > -1 Then
            ' The separate-剤 counter is kept as text and goes up before the add is tried, so it
            ' stays raised even if PZaddInDa fails. For example, "2" becomes "3", and an empty
            ' value becomes "1".
            Sbetu_zai(IpresNo) = Format(Val(Sbetu_zai(IpresNo)) + 1)

            ' Fields 2 to 14 of the owning 剤 are copied into PZ. The new 剤 therefore starts as a
            ' copy of its source, differing only in the separate-剤 number in pzBetu.
            PZ.pzDHD = Spres_zai(IpresNo, 2, Spres_drug(IpresNo, 0, Id))
            PZ.pzPre = Spres_zai(IpresNo, 3, Spres_drug(IpresNo, 0, Id))
            PZ.pzCon = Spres_zai(IpresNo, 4, Spres_drug(IpresNo, 0, Id))
            PZ.pzSuu = Spres_zai(IpresNo, 5, Spres_drug(IpresNo, 0, Id))
            PZ.pzZai = Spres_zai(IpresNo, 6, Spres_drug(IpresNo, 0, Id))
            PZ.pzYouhou = Spres_zai(IpresNo, 7, Spres_drug(IpresNo, 0, Id))
            PZ.pzBun = Spres_zai(IpresNo, 8, Spres_drug(IpresNo, 0, Id))
            PZ.pzKasan = Spres_zai(IpresNo, 9, Spres_drug(IpresNo, 0, Id))
            PZ.pzFutan = Spres_zai(IpresNo, 10, Spres_drug(IpresNo, 0, Id))
            PZ.pzSanteiK = Spres_zai(IpresNo, 11, Spres_drug(IpresNo, 0, Id))
            PZ.pzSanteiS = Spres_zai(IpresNo, 12, Spres_drug(IpresNo, 0, Id))
            PZ.pzBunkatu = Spres_zai(IpresNo, 13, Spres_drug(IpresNo, 0, Id))
            PZ.pzZenkai = Spres_zai(IpresNo, 14, Spres_drug(IpresNo, 0, Id))
            PZ.pzBetu = Sbetu_zai(IpresNo)

            'Iline(クリックされた行位置、PZとして返してください。で追加成功か？）
            If PZaddInDa(IpresNo, Id, I_ii_continue(IpresNo)) = False Then
                Exit Sub
            End If
            ' Bchange_C_index is set only after a successful add, and the grid is then rebuilt
            ' with mode 2, unlike the mode 1 used by the add and delete buttons.
            Bchange_C_index(IpresNo) = True

            Wtyouzai_cn = mainB.OpenNewTyouzaiCON()
            W_drug_cn = mainB.OpenNewDrugCON()
            W_stock_cn = mainB.OpenNewStockCON()

            GridShowConsDaHy(Wtyouzai_cn, W_drug_cn, W_stock_cn, Me, prepareDGV, 2, _
                        Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
            mainB.CloseNewTyouzaiCON(Wtyouzai_cn)
            mainB.CloseNewDrugCON(W_drug_cn)
            mainB.CloseNewStockCON(W_stock_cn)
        Else
            MsgBox("追加位置が選択されていません。")
        End If
    End Sub

End Class
