' Totals per-receipt billing figures read through OLE DB into five caller-owned Integer counters
' passed ByRef. Each Sum routine first zeroes its counters through RuisekiKeisanSeik, runs one
' query built by an external SQL helper, sets Ldata0 to 1 once any row comes back, and then folds
' each row into the counters through RuisekiKeisanSeik in add mode. The insurance sum reads rows
' for the receipt under an already-positioned reader and may open a second reader per row for
' detail lines. The four public-funding sums follow the same steps and differ in the K1 to K4
' column prefix and the number passed to ConsKouhiSQL. Each routine rethrows any failure and
' disposes its commands in Finally.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Module SeikyuB
    ''' <summary>
    ''' receptREA must already be on a row, since only its RE_ID is read, and the caller keeps
    ''' ownership of it. On return Ldata2, Ldata3 and Ldata4 hold summed yakuzai, point and
    ''' hutan_wari values, and Ldata1 counts rows for which AcquKanriPointInsu of CO_basis exceeds
    ''' 5; with no rows all five stay 0.
    ''' </summary>
    Public Sub SumHokenReseSeik(ByRef yr_shrsCON As OleDbConnection, ByVal receptREA As OleDbDataReader, ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, _
                                    ByRef Ldata3 As Integer, ByRef Ldata4 As Integer)
        Dim ComseiREA As OleDbDataReader
        Dim REA As OleDbDataReader
        Dim Cmd As New OleDbCommand
        Dim ComseiCMD As New OleDbCommand
        Try
            Cmd.Connection = yr_shrsCON
            ComseiCMD.Connection = yr_shrsCON
            ' Iflug 0 zeroes all five counters, so nothing carries over from an earlier call that
            ' used the same variables; the add values are ignored in this mode.
            RuisekiKeisanSeik(Ldata0, Ldata1, Ldata2, Ldata3, Ldata4, 0, 0, 0, 0, 0, 0)
            Cmd.CommandText = ConsReceSQL("CO_ID,CO_yakuzai,CO_basis,CO_point,CO_hutan_wari,CO_gengaku,CO_bear,CO_memo,RE_hoken", CStr(receptREA.Item("RE_ID")), 1)
            REA = Cmd.ExecuteReader()
            With REA
                If .HasRows Then
                    Ldata0 = 1     '玉数
                    Do While (.Read)
                        ' Only hoken codes whose first character is 1 and second is 2 to 5 take
                        ' amounts from HokenSQL detail rows. For example "13" takes this path,
                        ' while "11", "21" or a one-character "1" (Mid then returns an empty
                        ' string) use the single-item branch and the CO_ columns.
                        If Left(StrCheck(.Item("RE_hoken")), 1) = "1" And (Mid(StrCheck(.Item("RE_hoken")), 2, 1) = "2" Or Mid(StrCheck(.Item("RE_hoken")), 2, 1) = "3" _
                            Or Mid(StrCheck(.Item("RE_hoken")), 2, 1) = "4" Or Mid(StrCheck(.Item("RE_hoken")), 2, 1) = "5") Then
                            ComseiCMD.CommandText = HokenSQL("HK_yakuzai,HK_basis,HK_point,HK_hutan_wari", Format(.Item("CO_ID"), ""), 2)
                            ' This second reader is opened on the same connection while REA is
                            ' still open, and it is closed before REA advances.
                            ComseiREA = ComseiCMD.ExecuteReader()
                            With ComseiREA
                                If .HasRows Then
                                    Do While (.Read)
                                        ' Ldata2, Ldata3 and Ldata4 sit in the first three slots,
                                        ' so they receive HK_yakuzai, HK_point and HK_hutan_wari.
                                        ' The two trailing slots are literal 0s, which VB passes
                                        ' as temporary copies, so their updates are discarded.
                                        ' CInt throws OverflowException for values outside Integer
                                        ' range.
                                        RuisekiKeisanSeik(Ldata2, Ldata3, Ldata4, 0, 0, CInt(ValCheck(.Item("HK_yakuzai"))), CInt(ValCheck(.Item("HK_point"))), CInt(ValCheck(.Item("HK_hutan_wari"))), 0, 0, 1)
                                        ' REA is named explicitly because .Item inside this With
                                        ' block would read ComseiREA. The test uses the outer
                                        ' row's CO_basis, so one outer row with three detail rows
                                        ' and a result above 5 adds 3 to Ldata1.
                                        If AcquKanriPointInsu(Format(REA.Item("CO_basis"), ""), 1) > 5 Then
                                            Ldata1 = Ldata1 + 1
                                        End If
                                    Loop
                                End If
                                If .IsClosed = False Then .Close()
                            End With
                        Else '単品
                            ' Same slot layout as the detail branch, but the amounts come from the
                            ' current row's CO_ columns, so Ldata1 rises at most once per row.
                            RuisekiKeisanSeik(Ldata2, Ldata3, Ldata4, 0, 0, CInt(ValCheck(.Item("CO_yakuzai"))), CInt(ValCheck(.Item("CO_point"))), CInt(ValCheck(.Item("CO_hutan_wari"))), 0, 0, 1)
                            If AcquKanriPointInsu(Format(.Item("CO_basis"), ""), 1) > 5 Then
                                Ldata1 = Ldata1 + 1
                            End If
                        End If
                    Loop
                End If
                If .IsClosed = False Then .Close()
            End With
        Catch ee As Exception
            ' Throw with no argument rethrows the original exception with its stack trace; the
            ' commands are still disposed in Finally as it propagates.
            Throw
        Finally
            If Cmd IsNot Nothing Then Cmd.Dispose()
            If ComseiCMD IsNot Nothing Then ComseiCMD.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Totals the rows of the first public-funding record for SreID. This layout differs from the
    ''' insurance sum: Ldata1 is a row count, and Ldata2, Ldata3 and Ldata4 are the drug, point and
    ''' co-payment sums.
    ''' </summary>
    Public Sub SumKouhi1ReseSeik(ByRef yr_skrsCON As OleDbConnection, ByVal SreID As String, ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, _
                                    ByRef Ldata3 As Integer, ByRef Ldata4 As Integer)
        Dim Cmd As New OleDbCommand
        Dim REA As OleDbDataReader
        Try
            Cmd.Connection = yr_skrsCON
            RuisekiKeisanSeik(Ldata0, Ldata1, Ldata2, Ldata3, Ldata4, 0, 0, 0, 0, 0, 0)
            Cmd.CommandText = ConsKouhiSQL("K1_yakuzai,K1_basis,K1_point,K1_hutan_wari", SreID, 2, 1)
            REA = Cmd.ExecuteReader()
            With REA
                If .HasRows Then
                    Ldata0 = 1
                    Do While (.Read)
                        ' Relative to the insurance sum, each slot moves one place. Ldata1 takes
                        ' the constant 1, and Ldata2 to Ldata4 take K1_yakuzai, K1_point and
                        ' K1_hutan_wari. Three rows with K1_point 100, 200 and 50 leave Ldata1 = 3
                        ' and Ldata3 = 350. The fifth slot is a literal 0, and its update is
                        ' discarded.
                        RuisekiKeisanSeik(Ldata1, Ldata2, Ldata3, Ldata4, 0, 1, CInt(ValCheck(REA.Item("K1_yakuzai"))), CInt(ValCheck(REA.Item("K1_point"))), _
                                                                     CInt(ValCheck(REA.Item("K1_hutan_wari"))), 0, 1)
                    Loop
                End If
                If .IsClosed = False Then .Close()
            End With
        Catch ee As Exception
            Throw
        Finally
            If Cmd IsNot Nothing Then Cmd.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Applies one operation to five ByRef counters at once. Iflug 0 sets them all to 0, 1 adds
    ''' Ladd0 to Ladd4 pairwise, and 2 subtracts them. Any other Iflug leaves them unchanged. With
    ''' VB's default overflow checking, a result beyond Integer range throws OverflowException.
    ''' </summary>
    Public Sub RuisekiKeisanSeik(ByRef Lbase0 As Integer, ByRef Lbase1 As Integer, ByRef Lbase2 As Integer, ByRef Lbase3 As Integer, ByRef Lbase4 As Integer, ByVal Ladd0 As Integer, _
                                           ByVal Ladd1 As Integer, ByVal Ladd2 As Integer, ByVal Ladd3 As Integer, ByVal Ladd4 As Integer, ByVal Iflug As Integer)
        Select Case Iflug
            Case 0  '初期化 
                Lbase0 = 0
                Lbase1 = 0
                Lbase2 = 0
                Lbase3 = 0
                Lbase4 = 0
            Case 1  '加算
                Lbase0 += Ladd0
                Lbase1 += Ladd1
                Lbase2 += Ladd2
                Lbase3 += Ladd3
                Lbase4 += Ladd4
            Case 2   '減算
                Lbase0 -= Ladd0
                Lbase1 -= Ladd1
                Lbase2 -= Ladd2
                Lbase3 -= Ladd3
                Lbase4 -= Ladd4
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same steps as SumKouhi1ReseSeik, reading the K2_ columns with 2 as the last
    ''' ConsKouhiSQL argument; Ldata1 again counts rows, and Ldata0 is 1 only when rows exist.
    ''' </summary>
    Public Sub SumKouhi2ReseSeik(ByRef yr_2skrsCON As OleDbConnection, ByVal SreID As String, ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, _
                                   ByRef Ldata3 As Integer, ByRef Ldata4 As Integer)
        Dim Cmd As New OleDbCommand
        Dim REA As OleDbDataReader
        Try
            Cmd.Connection = yr_2skrsCON
            RuisekiKeisanSeik(Ldata0, Ldata1, Ldata2, Ldata3, Ldata4, 0, 0, 0, 0, 0, 0)
            Cmd.CommandText = ConsKouhiSQL("K2_yakuzai,K2_basis,K2_point,K2_hutan_wari", SreID, 2, 2)
            REA = Cmd.ExecuteReader()
            With REA
                If .HasRows Then
                    Ldata0 = 1
                    Do While (.Read)
                        RuisekiKeisanSeik(Ldata1, Ldata2, Ldata3, Ldata4, 0, 1, CInt(ValCheck(REA.Item("K2_yakuzai"))), CInt(ValCheck(REA.Item("K2_point"))), _
                                                                CInt(ValCheck(REA.Item("K2_hutan_wari"))), 0, 1)
                    Loop
                End If
                If .IsClosed = False Then .Close()
            End With
        Catch ee As Exception
            Throw
        Finally
            If Cmd IsNot Nothing Then Cmd.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps again for the K3_ columns with 3 as the last ConsKouhiSQL argument; the counters
    ''' are zeroed even when the query returns nothing.
    ''' </summary>
    Public Sub SumKouhi3ReseSeik(ByRef yr_3skrsCON As OleDbConnection, ByVal SreID As String, ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, _
                                   ByRef Ldata3 As Integer, ByRef Ldata4 As Integer)

        Dim Cmd As New OleDbCommand
        Dim REA As OleDbDataReader
        Try
            Cmd.Connection = yr_3skrsCON
            RuisekiKeisanSeik(Ldata0, Ldata1, Ldata2, Ldata3, Ldata4, 0, 0, 0, 0, 0, 0)  '累積金額の初期化
            Cmd.CommandText = ConsKouhiSQL("K3_yakuzai,K3_basis,K3_point,K3_hutan_wari", SreID, 2, 3)
            REA = Cmd.ExecuteReader()
            With REA
                If .HasRows Then
                    Ldata0 = 1
                    Do While (.Read)
                        ' The slot order matches the other public-funding sums: the row count goes
                        ' to Ldata1, and K3_yakuzai, K3_point and K3_hutan_wari go to Ldata2,
                        ' Ldata3 and Ldata4.
                        RuisekiKeisanSeik(Ldata1, Ldata2, Ldata3, Ldata4, 0, 1, CInt(Usefle.ValCheck(REA.Item("K3_yakuzai"))), CInt(Usefle.ValCheck(REA.Item("K3_point"))), _
                                                                CInt(Usefle.ValCheck(REA.Item("K3_hutan_wari"))), 0, 1)
                    Loop
                End If
                If .IsClosed = False Then .Close()
            End With
        Catch ee As Exception
            Throw
        Finally
            If Cmd IsNot Nothing Then Cmd.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps for the K4_ columns with 4 as the last ConsKouhiSQL argument. The connection is
    ''' only borrowed, and the command built on it is disposed in Finally.
    ''' </summary>
    Public Sub SumKouhi4ReseSeik(ByRef yr_dcCON As OleDbConnection, ByVal SreID As String, ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, _
                                   ByRef Ldata3 As Integer, ByRef Ldata4 As Integer)

        Dim Cmd As New OleDbCommand
        Dim REA As OleDbDataReader
        Try
            Cmd.Connection = yr_dcCON
            RuisekiKeisanSeik(Ldata0, Ldata1, Ldata2, Ldata3, Ldata4, 0, 0, 0, 0, 0, 0)
            Cmd.CommandText = ConsKouhiSQL("K4_yakuzai,K4_basis,K4_point,K4_hutan_wari", SreID, 2, 4)
            REA = Cmd.ExecuteReader()
            With REA
                If .HasRows Then
                    Ldata0 = 1
                    Do While (.Read)
                        RuisekiKeisanSeik(Ldata1, Ldata2, Ldata3, Ldata4, 0, 1, CInt(Usefle.ValCheck(REA.Item("K4_yakuzai"))), CInt(Usefle.ValCheck(REA.Item("K4_point"))), _
                                                                CInt(Usefle.ValCheck(REA.Item("K4_hutan_wari"))), 0, 1)
                    Loop
                End If
                ' The reader is closed before the command is disposed, so the connection is free
                ' for the caller's next query.
                If .IsClosed = False Then .Close()
            End With
        Catch ee As Exception
            Throw
        Finally
            If Cmd IsNot Nothing Then Cmd.Dispose()
        End Try
    End Sub
End Module
