' Deletes a customer and everything tied to it across several OleDb tables. DeleteCustInOut reads
' the customer row by telephone ID to collect its insurance, public-subsidy and LO IDs. Inside one
' transaction it calls DeleteConsInOut for each consideration and deletes the customer. It also
' deletes insurance and lo_publics rows that nothing else still references, then commits. After
' the commit, DeletePublicInOut removes each subsidy row that is no longer used. The transaction
' is passed by reference and shared between the two delete methods, and module-level flags
' (Bmsgbox, BdbStock, Igrade) switch prompts, stock returns and history handling.
Imports System.Data.OleDb

Partial Module DBin_outB
    ''' <summary>
    ''' Returns True only once the transaction commits; answering No at a prompt rolls back and
    ''' returns False, and any exception rolls back, shows the exception text and returns False. If
    ''' several rows share the telephone ID, the loop keeps the values from the last row read.
    ''' </summary>
    Function DeleteCustInOut(ByRef yr_dcioCON As OleDbConnection, ByRef st_dcioCON As OleDbConnection, ByVal Scu_id As String) As Boolean
        Dim oycm As New OleDbCommand
        Dim oydtr As OleDbDataReader
        Dim oytrn As OleDbTransaction = Nothing
        Dim ret As Integer
        Dim S_id As String = ""
        ' Slot 0 holds IN_ID, slots 1 to 4 hold PU_1ID to PU_4ID, and slot 5 holds LO_ID; all stay
        ' 0 when no customer row matches, which skips every later cleanup step.
        Dim L_id(5) As Integer
        Dim bRet As Boolean = False
        Try
            oycm.Connection = yr_dcioCON
            ' Every delete up to Commit uses this transaction, including the ones DeleteConsInOut
            ' runs through oytrn.
            oytrn = yr_dcioCON.BeginTransaction(IsolationLevel.ReadCommitted)
            oycm.Transaction = oytrn
            oycm.CommandText = "SELECT * FROM insu_custs WHERE IC_custTelID = ?"
            ' This one parameter serves both the SELECT on considerations and the DELETE on
            ' insu_custs, and it stays set until Parameters.Clear.
            oycm.Parameters.AddWithValue("IC_custTelID", If(Scu_id, ""))
            oydtr = oycm.ExecuteReader
            While oydtr.Read
                S_id = StrCheck(oydtr.Item("IC_customer"))
                L_id(0) = CInt(ValCheck(oydtr.Item("IN_ID")))
                L_id(1) = CInt(ValCheck(oydtr.Item("PU_1ID")))
                L_id(2) = CInt(ValCheck(oydtr.Item("PU_2ID")))
                L_id(3) = CInt(ValCheck(oydtr.Item("PU_3ID")))
                L_id(4) = CInt(ValCheck(oydtr.Item("PU_4ID")))
                L_id(5) = CInt(ValCheck(oydtr.Item("LO_ID")))
            End While
            If oydtr.IsClosed = False Then oydtr.Close()
            ' S_id has length 0 when no customer row was read, so the consideration and customer
            ' deletes are skipped.
            If Len(S_id) > 0 Then
                oycm.CommandText = "SELECT CO_ID FROM considerations WHERE IC_custTelID = ?"
                oydtr = oycm.ExecuteReader
                ' bch makes the confirmation prompts appear once, on the first consideration
                ' found; a customer with no considerations is deleted without any prompt.
                Dim bch As Boolean = False
                While oydtr.Read
                    If bch = False Then
                        ' Answering No closes the reader, undoes everything done so far in the
                        ' transaction and returns False.
                        If MsgBox("このデータを削除すると、過去の「" & S_id & "」様のデータがすべて削除されます。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then oydtr.Close() : oytrn.Rollback() : Return False
                        bch = True
                        If Bmsgbox Then
                            If MsgBox("データを削除します。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then oydtr.Close() : oytrn.Rollback() : Return False
                        End If
                    End If
                    ' Runs while the consideration reader is still open. Passing Breki True
                    ' deletes history rows without asking, and Bstock False leaves stock
                    ' untouched; the returned string is not used here.
                    DeleteConsInOut(yr_dcioCON, st_dcioCON, oytrn, oydtr.Item("CO_ID"), False, True, False)
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                'DB書き込み
                oycm.CommandText = "DELETE FROM insu_custs WHERE IC_custTelID = ?"
                ret = oycm.ExecuteNonQuery
            End If
            ' The statements that follow put IDs directly into the SQL text, so the telephone-ID
            ' placeholder must not stay attached.
            oycm.Parameters.Clear()
            ' The insurance is removed only if no customer and no consideration still refers to
            ' IN_ID. The customer delete above ran in the same transaction, so its own reference
            ' no longer counts. For example, if a second customer also uses IN_ID 12, the first
            ' query returns a row, bch becomes True and nothing is deleted.
            If L_id(0) > 0 Then
                Dim bch As Boolean = False
                Dim bcs As Boolean = False
                oycm.CommandText = SdataCustSQL("IC_custTelID", "IN_ID=" & L_id(0), 3)
                oydtr = oycm.ExecuteReader
                While oydtr.Read
                    bch = True
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                oycm.CommandText = ConsSQL("CO_ID", "CO_insu=" & L_id(0), 3)
                oydtr = oycm.ExecuteReader
                While oydtr.Read
                    bcs = True
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                If bch = False And bcs = False Then
                    oycm.CommandText = "DELETE FROM insurances WHERE IN_ID=" & L_id(0)
                    ret = oycm.ExecuteNonQuery
                    oycm.CommandText = "DELETE FROM genmens WHERE IN_ID=" & L_id(0)
                    ret = oycm.ExecuteNonQuery
                End If
            End If
            ' Applies the same reference check to LO_ID, against customers and CO_lo_pub, before
            ' deleting lo_publics.
            If L_id(5) > 0 Then
                Dim bch As Boolean = False
                Dim bcs As Boolean = False
                oycm.CommandText = SdataCustSQL("IC_custTelID", "LO_ID=" & L_id(5), 3)
                oydtr = oycm.ExecuteReader
                While oydtr.Read
                    bch = True
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                oycm.CommandText = ConsSQL("CO_ID", "CO_lo_pub=" & L_id(5), 3)
                oydtr = oycm.ExecuteReader
                While oydtr.Read
                    bcs = True
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                If bch = False And bcs = False Then
                    oycm.CommandText = "DELETE FROM lo_publics WHERE LO_ID=" & L_id(5)
                    ret = oycm.ExecuteNonQuery
                End If
            End If
            ' bRet is set right after Commit, so subsidy cleanup failures below only show messages
            ' and do not change the result.
            oytrn.Commit()
            bRet = True
            ' Each of the four public-subsidy slots is checked separately, after the commit. A
            ' False result only shows a message.
            If DeletePublicInOut(yr_dcioCON, L_id(1)) = False Then
                MsgBox("公費データを削除できませんでした。")
            End If
            If DeletePublicInOut(yr_dcioCON, L_id(2)) = False Then
                MsgBox("公費データを削除できませんでした。")
            End If
            If DeletePublicInOut(yr_dcioCON, L_id(3)) = False Then
                MsgBox("公費データを削除できませんでした。")
            End If
            If DeletePublicInOut(yr_dcioCON, L_id(4)) = False Then
                MsgBox("公費データを削除できませんでした。")
            End If
        Catch ex As Exception
            ' After Commit the transaction's Connection is Nothing, so an exception raised later
            ' does not attempt a second rollback.
            If oytrn IsNot Nothing AndAlso oytrn.Connection IsNot Nothing Then
                oytrn.Rollback()
            End If
            MessageBox.Show(ex.ToString())
        Finally
            If oycm IsNot Nothing Then oycm.Dispose()
        End Try
        Return bRet
    End Function
    ''' <summary>
    ''' Deletes the publics row for Lpu_id only if none of the five reference queries returns a row:
    ''' customers in any of the four slots, plus the four kouhi queries. An ID of 0 or less does
    ''' nothing and returns True. The command has no transaction, and any exception is swallowed,
    ''' which makes False the only error signal.
    ''' </summary>
    Function DeletePublicInOut(ByRef yr_dpoCON As OleDbConnection, ByVal Lpu_id As Integer) As Boolean
        Dim bRet As Boolean = False
        Dim oycm2 As New OleDbCommand
        Dim oydtr As OleDbDataReader
        Dim oyret As Integer
        Try
            Dim bUnused As Boolean = True
            oycm2.Connection = yr_dpoCON
            If Lpu_id > 0 Then
                oycm2.CommandText = SdataCustSQL("IC_custTelID", "(PU_1ID=" & Lpu_id & " OR PU_2ID=" & Lpu_id & " OR PU_3ID=" & Lpu_id & " OR PU_4ID=" & Lpu_id & ")", 3)
                oydtr = oycm2.ExecuteReader
                While oydtr.Read
                    bUnused = False
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                oycm2.CommandText = KouhiSQL("K1_ID", Format(Lpu_id, ""), 1, 1)
                oydtr = oycm2.ExecuteReader
                While oydtr.Read
                    bUnused = False
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                oycm2.CommandText = KouhiSQL("K2_ID", Format(Lpu_id, ""), 1, 2)
                oydtr = oycm2.ExecuteReader
                While oydtr.Read
                    bUnused = False
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                oycm2.CommandText = KouhiSQL("K3_ID", Format(Lpu_id, ""), 1, 3)
                oydtr = oycm2.ExecuteReader
                While oydtr.Read
                    bUnused = False
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                oycm2.CommandText = KouhiSQL("K4_ID", Format(Lpu_id, ""), 1, 4)
                oydtr = oycm2.ExecuteReader
                While oydtr.Read
                    bUnused = False
                End While
                If oydtr.IsClosed = False Then oydtr.Close()
                ' bUnused stays True only if all five queries returned no rows.
                If bUnused Then
                    oycm2.CommandText = "DELETE FROM publics WHERE PU_ID=" & Lpu_id
                    oyret = oycm2.ExecuteNonQuery
                End If
            End If
            bRet = True
        Catch ex As Exception
        Finally
            If oycm2 IsNot Nothing Then oycm2.Dispose()
        End Try
        Return bRet
    End Function
    ''' <summary>
    ''' Removes one consideration (CO_ID = S_ID) from its related tables, and optionally returns
    ''' drug stock and handles history rows. It returns "" normally, or S_ID when the user chooses
    ''' to keep existing yakurekis rows for reuse.
    ''' </summary>
    Function DeleteConsInOut(ByRef yr_dcioCON As OleDbConnection, ByRef st_dcioCON As OleDbConnection, ByRef yr_dcioTRN As OleDbTransaction, _
                             ByVal S_ID As String, ByVal Bteisei As Boolean, ByVal Breki As Boolean, ByVal Bstock As Boolean) As String
        Dim oycm As New OleDbCommand
        Dim oyret As Integer
        Dim tKoyousuu As Double
        Dim dblTanka As Double
        Dim aycm2 As OleDbCommand = Nothing
        Dim ooydtr As OleDbDataReader = Nothing
        Dim oydtr2 As OleDbDataReader = Nothing
        Dim ayrcm As OleDbCommand = Nothing
        Dim axrcm As OleDbCommand = Nothing
        Dim Ayrcon As OleDbConnection = Nothing
        ' Errors in the stock stage jump to L0 and execution carries on with the deletes, so a
        ' stock failure does not stop the consideration from being removed.
        On Error GoTo L0
        DeleteConsInOut = ""

        '調剤データの削除
        oycm.Connection = yr_dcioCON
        oycm.Transaction = yr_dcioTRN
        ' Stock changes run on st_dcioCON without the caller's transaction, so a later rollback
        ' does not undo them.
        If BdbStock And Bstock Then
            Dim bf1 As Boolean
            aycm2 = New OleDbCommand
            aycm2.Connection = st_dcioCON
            bf1 = False
            oycm.CommandText = SqlB.DrugConsSQL(S_ID)
            ooydtr = oycm.ExecuteReader()
            While ooydtr.Read()
                bf1 = True
                aycm2.CommandText = SqlB.StockStockDrugSQL("*", ooydtr.Item("D_ID"), 1)
                oydtr2 = aycm2.ExecuteReader()
                If oydtr2.HasRows Then
                    While oydtr2.Read()
                        ' For internal forms the quantity is per-day amount times count; for
                        ' example, CR_duringday 3 and DR_kosuu 7 give 21. For external forms it is
                        ' DR_kosuu alone.
                        If CStr(ooydtr.Item("CR_kata")) = "内服" Or CStr(ooydtr.Item("CR_kata")) = "一包" Or CStr(ooydtr.Item("CR_kata")) = "屯服" Or CStr(ooydtr.Item("CR_kata")) = "浸煎" Or CStr(ooydtr.Item("CR_kata")) = "湯" Or CStr(ooydtr.Item("CR_kata")) = "内服_1" Then
                            tKoyousuu = CSng(ooydtr.Item("CR_duringday")) * CSng(ooydtr.Item("DR_kosuu"))
                        ElseIf CStr(ooydtr.Item("CR_kata")) = "外用" Or CStr(ooydtr.Item("CR_kata")) = "内滴" Or CStr(ooydtr.Item("CR_kata")) = "注射" Or CStr(ooydtr.Item("CR_kata")) = "材料" Then
                            tKoyousuu = CSng(ooydtr.Item("DR_kosuu"))
                        End If
                        ' StockEnterAddDeductInOut is called once for each stock row of the drug,
                        ' with mode 2 and the computed quantity.
                        dblTanka = StockEnterAddDeductInOut(st_dcioCON, CInt(oydtr2.Item("DR_ID")), Now, 2, CSng(oydtr2.Item("ST_regulations")), CSng(tKoyousuu), 0, 0, 0)
                    End While
                End If
                If oydtr2.IsClosed = False Then oydtr2.Close()
            End While
            If ooydtr.IsClosed = False Then ooydtr.Close()
            ' outs rows for this consideration are removed only if at least one drug row was read.
            If bf1 Then
                aycm2.CommandText = "DELETE FROM outs WHERE OU_recerve= ?"
                aycm2.Parameters.AddWithValue("OU_recerve", If(S_ID, ""))
                oyret = aycm2.ExecuteNonQuery
            End If
            If aycm2 IsNot Nothing Then aycm2.Dispose()
        End If
' L0 is reached both normally and after a stock error; the lines below close any reader or command
' left open by an error part way through.
L0:
        On Error GoTo 0

        On Error GoTo L1
        If oydtr2 IsNot Nothing AndAlso oydtr2.IsClosed = False Then oydtr2.Close()
        If ooydtr IsNot Nothing AndAlso ooydtr.IsClosed = False Then ooydtr.Close()
        If aycm2 IsNot Nothing Then aycm2.Dispose()
        ' The parameter is added once and reused by all seven deletes, which run inside the
        ' caller's transaction.
        oycm.Parameters.AddWithValue("CO_ID", If(S_ID, ""))
        oycm.CommandText = "DELETE * FROM cons_regis WHERE CO_ID= ?"
        oyret = oycm.ExecuteNonQuery
        oycm.CommandText = "DELETE * FROM kouhi1s WHERE CO_ID= ?"
        oyret = oycm.ExecuteNonQuery
        oycm.CommandText = "DELETE * FROM kouhi2s WHERE CO_ID= ?"
        oyret = oycm.ExecuteNonQuery
        oycm.CommandText = "DELETE * FROM kouhi3s WHERE CO_ID= ?"
        oyret = oycm.ExecuteNonQuery
        oycm.CommandText = "DELETE * FROM kouhi4s WHERE CO_ID= ?"
        oyret = oycm.ExecuteNonQuery
        oycm.CommandText = "DELETE * FROM hokens WHERE CO_ID= ?"
        oyret = oycm.ExecuteNonQuery
        oycm.CommandText = "DELETE * FROM considerations WHERE CO_ID= ?"
        oyret = oycm.ExecuteNonQuery
        ' History rows are handled only when Igrade is above 1, on a separate connection from
        ' OpenNewRekiCON that is outside the transaction.
        If Igrade > 1 Then
            Ayrcon = OpenNewRekiCON()
            axrcm = New OleDbCommand
            ayrcm = New OleDbCommand
            axrcm.Connection = Ayrcon
            ayrcm.Connection = Ayrcon
            ayrcm.Parameters.AddWithValue("YA_ID", If(S_ID, ""))
            '2009.2.13修正
            axrcm.CommandText = SqlB.YakurekiSQL("*", S_ID, 1)
            ' The same parameterised delete runs once for each history row read, so only the first
            ' call removes anything.
            If Breki Then
                oydtr2 = axrcm.ExecuteReader
                While oydtr2.Read
                    ayrcm.CommandText = "DELETE * FROM yakurekis WHERE YA_ID= ?"
                    oyret = ayrcm.ExecuteNonQuery
                End While
                If oydtr2.IsClosed = False Then oydtr2.Close()
            Else '薬歴を削除しない
                ' When Bteisei is True nothing is asked and the history rows are kept, with ""
                ' returned. Otherwise each row prompts: Yes keeps the rows and returns S_ID, and
                ' No deletes them.
                oydtr2 = axrcm.ExecuteReader
                While oydtr2.Read
                    If Bteisei = False Then
                        If MsgBox("削除、又は訂正する調剤データには、すでに薬歴データが入力されています。" & vbCrLf & _
                                  "この薬歴データを、次に入力する処方の薬歴データ、又は訂正する処方の薬歴データとしますか。" & vbCrLf & vbCrLf & _
                                  "薬歴データとする場合・・・「はい」、" & vbCrLf & _
                                  "薬歴データも削除する場合・・・「いいえ」をクリックしてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            DeleteConsInOut = S_ID
                        Else
                            ayrcm.CommandText = "DELETE * FROM yakurekis WHERE YA_ID= ?"
                            oyret = ayrcm.ExecuteNonQuery
                        End If
                    End If
                End While
                If oydtr2.IsClosed = False Then oydtr2.Close()
            End If

            If axrcm IsNot Nothing Then axrcm.Dispose()
            If ayrcm IsNot Nothing Then ayrcm.Dispose()
            CloseNewRekiCON(Ayrcon)
        End If
        If oycm IsNot Nothing Then oycm.Dispose()
        Exit Function
' On failure, resources are cleaned up and a message is shown without rethrowing, so
' DeleteCustInOut carries on and may still commit; the return value is whatever was set before the
' error, normally "".
L1:
        If oydtr2 IsNot Nothing AndAlso oydtr2.IsClosed = False Then oydtr2.Close()
        If axrcm IsNot Nothing Then axrcm.Dispose()
        If ayrcm IsNot Nothing Then ayrcm.Dispose()
        If Ayrcon IsNot Nothing Then CloseNewRekiCON(Ayrcon)
        If oycm IsNot Nothing Then oycm.Dispose()
        MsgBox("データの削除に失敗しました。")
    End Function
End Module
