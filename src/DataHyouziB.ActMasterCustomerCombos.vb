' Fills Windows Forms list controls with choices: two routines read rows of the shared StyouMaster
' array, whose first index is the column and second the row, and one queries customer names over
' OleDb. The two array routines are identical apart from the control type; each clears the
' control, optionally adds a caller-given first entry, filters rows on column 27, builds the shown
' text from columns 2, 4, 11 and 65 and stores column 2 as each item's value, either in row order
' or grouped by ascending column 65. The customer routine assembles its WHERE and ORDER BY parts
' from flags, runs the query on a connection from OpenNewTyouzaiCON that it hands to
' CloseNewTyouzaiCON in Finally, and adds each IC_customer as plain text. All three hide the
' control and suspend drawing while filling it, and report errors in a message box instead of
' raising them.
Partial Module DataHyouziB

    ''' <summary>
    ''' Iflug selects rows by column 27: 1 takes rows whose value is 1 or 6, any other number takes
    ''' rows equal to it. Iflug2 picks the text format, Bflug turns on grouping by column 65, and a
    ''' non-empty Skey puts an extra entry with value SValue at the top.
    ''' </summary>
    Public Sub SetTyouComboDaHy(ByVal obj As System.Windows.Forms.ComboBox, ByVal Iflug As Integer, ByVal Iflug2 As Integer, ByVal Bflug As Boolean, ByVal Skey As String, ByVal SValue As String)
        'Iflug=0他Key=SName
        '    1   Key取得フラグ
        '    2   同名をまとめる
        '    3   項目   S_ID        1＝外用（処方可能）
        '           国際１  
        '           国際２  
        '    4　項目  S_name 
        '    5　項目　S_ncode
        '    6　項目　外用＝6　＞１
        '    7  項目 S_omiisa
        '    8  項目 MS_sname
        '    9　項目　ECS_ncode
        '   10　項目　ECS_SNAME
        '   11　項目　S_kingaku
        '   12　項目  CS_kind
        '   13　項目  S_centre
        '   14　項目  S_county
        '   15　項目  S_intj
        '   16　項目  S_puusyoucode
        '   17　項目  CS_kindname

        Dim I, J, K As Integer
        Dim Sflug As Boolean
        Dim Dsname() As String
        Dim Data1 As String = ""

        On Error GoTo Jump

        With obj
            .Visible = False
            .Items.Clear()
            obj.BeginUpdate()
            ' Items are DictionaryEntry values, so the control shows their Key and SelectedValue
            ' returns their Value, which is column 2 of the row.
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            If Len(Skey) > 0 Then
                .Items.Add(New DictionaryEntry(Skey, SValue))      '空行を追加
            End If
            If Bflug = True Then
                ' Dsname collects column 2 of the rows in ascending column 65 order, filled from
                ' index 0 by K; slots past the last K stay unset.
                ReDim Dsname(UBound(StyouMaster, 2))
                Dim nowsort As Integer = -1
                Dim nextsort As Integer
                ' Each pass picks the next distinct column-65 value above nowsort. There can be no
                ' more passes than there are rows.
                For J = 0 To UBound(StyouMaster, 2)
                    nextsort = 10000
                    Sflug = False
                    For I = 0 To UBound(StyouMaster, 2)
                        ' Only values from 0 up to 9999 can be picked, since nextsort starts at
                        ' 10000 and both tests are strict. Rows outside that range are left out of
                        ' the grouped list. Non-numeric text gives Val 0, so those rows sort
                        ' first.
                        If nowsort < Val(StyouMaster(65, I)) And Val(StyouMaster(65, I)) < nextsort Then
                            ' Example: with column 65 values 30, 10, 20 and nowsort -1, the scan
                            ' keeps 30, then 10, and ends with nextsort 10; the next pass starts
                            ' above 10 and finds 20, then 30.
                            nextsort = CInt(Val(StyouMaster(65, I)))
                            Sflug = True
                        End If
                    Next
                    If Sflug Then
                        nowsort = nextsort
                        '追加　2014/11/22
                        For I = 0 To UBound(StyouMaster, 2)
                            ' Every row holding the chosen value is appended, so rows tied on
                            ' column 65 keep their array order in Dsname.
                            If Val(StyouMaster(65, I)) = nowsort Then
                                Dsname(K) = StyouMaster(2, I)
                                K = K + 1
                            End If
                        Next
                    Else
                        ' No value above nowsort remains, so the ordering is complete.
                        Exit For
                    End If
                Next
                ' Walks Dsname in its sorted order and, for each name, adds every row whose column
                ' 2 equals it and that passes the column 27 filter, so the list follows column 65
                ' order rather than array order.
                For J = 0 To UBound(StyouMaster, 2)
                    For I = 0 To UBound(StyouMaster, 2)
                        Sflug = False
                        If Iflug = 1 Then
                            If Dsname(J) = StyouMaster(2, I) AndAlso (Val(StyouMaster(27, I)) = 1 Or Val(StyouMaster(27, I)) = 6) Then
                                Sflug = True
                            End If
                        Else
                            If Dsname(J) = StyouMaster(2, I) AndAlso Val(StyouMaster(27, I)) = Iflug Then
                                Sflug = True
                            End If
                        End If
                        If Sflug Then
                            ' Case 1 shows column 4 alone. Case 2 pads column 4 with full-width
                            ' spaces and cuts it to 32 characters, then adds the last 4 characters
                            ' of column 11 padded with spaces; column 11 "12" gives "  12", so
                            ' those values line up. Case 3 puts column 2 and "_" first and gives
                            ' column 4 only 26 characters. Any other Iflug2 leaves Data1 as it was
                            ' for the previous added row, empty at first.
                            Select Case Iflug2
                                Case 1
                                    Data1 = StyouMaster(4, I)
                                Case 2
                                    Data1 = Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 32) & Right("      " & StyouMaster(11, I), 4)
                                Case 3
                                    Data1 = StyouMaster(2, I) & "_" & Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 26) & Right("      " & StyouMaster(11, I), 4)
                                Case 4
                                    Data1 = StrR(StyouMaster(65, I), 5) & "|" & StyouMaster(4, I)
                            End Select
                            .Items.Add(New DictionaryEntry(Data1, StyouMaster(2, I)))       '追加
                        End If
                    Next
                Next
            Else
                ' Ungrouped path: rows appear in array order, with the same filter and text
                ' formats as the grouped path.
                For I = 0 To UBound(StyouMaster, 2)
                    Sflug = False
                    If Iflug = 1 Then
                        If Val(StyouMaster(27, I)) = 1 Or Val(StyouMaster(27, I)) = 6 Then
                            Sflug = True
                        End If
                    Else
                        If Val(StyouMaster(27, I)) = Iflug Then
                            Sflug = True
                        End If
                    End If
                    If Sflug Then
                        Select Case Iflug2
                            Case 1
                                Data1 = StyouMaster(4, I)
                            Case 2
                                Data1 = Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 32) & Right("      " & StyouMaster(11, I), 4)
                            Case 3
                                Data1 = StyouMaster(2, I) & "_" & Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 26) & Right("      " & StyouMaster(11, I), 4)
                            Case 4
                                Data1 = StrR(StyouMaster(65, I), 5) & "|" & StyouMaster(4, I)
                        End Select
                        .Items.Add(New DictionaryEntry(Data1, StyouMaster(2, I)))       '追加
                    End If
                Next
            End If
            obj.EndUpdate()
            .Visible = True
        End With
        Exit Sub
' Error 13 is a type mismatch and gets the date message; any other error shows the runtime's text
' for its number.
Jump:
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub
    ''' <summary>
    ''' Same arguments, column 27 filter, grouping and text formats as SetTyouComboDaHy, applied to
    ''' a ListBox; the two bodies have to be changed together to keep both controls listing the same
    ''' items.
    ''' </summary>
    Public Sub SetTyouListDaHy(ByVal obj As System.Windows.Forms.ListBox, ByVal Iflug As Integer, ByVal Iflug2 As Integer, ByVal Bflug As Boolean, ByVal Skey As String, ByVal SValue As String)
        'Iflug=0他Key=SName
        '    1   Key取得フラグ
        '    2   同名をまとめる
        '    3   項目   S_ID        1＝外用（処方可能）
        '           国際１  
        '           国際２  
        '    4　項目  S_name 
        '    5　項目　S_ncode
        '    6　項目　外用＝6　＞１
        '    7  項目 S_omiisa
        '    8  項目 MS_sname
        '    9　項目　ECS_ncode
        '   10　項目　ECS_SNAME
        '   11　項目　S_kingaku
        '   12　項目  CS_kind
        '   13　項目  S_centre
        '   14　項目  S_county
        '   15　項目  S_intj
        '   16　項目  S_puusyoucode
        '   17　項目  CS_kindname

        Dim I, J, K As Integer
        Dim Sflug As Boolean
        Dim Dsname() As String
        Dim Data1 As String = ""

        On Error GoTo Jump

        With obj
            .Visible = False
            .Items.Clear()
            obj.BeginUpdate()
            ''追加
            obj.DisplayMember = "Key"
            obj.ValueMember = "Value"
            If Len(Skey) > 0 Then
                .Items.Add(New DictionaryEntry(Skey, SValue))      '空行を追加
            End If
            If Bflug = True Then
                ReDim Dsname(UBound(StyouMaster, 2))
                Dim nowsort As Integer = -1
                Dim nextsort As Integer
                For J = 0 To UBound(StyouMaster, 2)
                    nextsort = 10000
                    Sflug = False
                    For I = 0 To UBound(StyouMaster, 2)
                        If nowsort < Val(StyouMaster(65, I)) And Val(StyouMaster(65, I)) < nextsort Then
                            nextsort = CInt(Val(StyouMaster(65, I)))
                            Sflug = True
                        End If
                    Next
                    If Sflug Then
                        nowsort = nextsort
                        '追加　2014/11/22
                        For I = 0 To UBound(StyouMaster, 2)
                            If Val(StyouMaster(65, I)) = nowsort Then
                                Dsname(K) = StyouMaster(2, I)
                                K = K + 1
                            End If
                        Next
                    Else
                        Exit For
                    End If
                Next
                ' A name is matched against every row, so each row sharing that column 2 value is
                ' listed under it in the grouped order.
                For J = 0 To UBound(StyouMaster, 2)
                    For I = 0 To UBound(StyouMaster, 2)
                        Sflug = False
                        If Iflug = 1 Then
                            If Dsname(J) = StyouMaster(2, I) AndAlso (Val(StyouMaster(27, I)) = 1 Or Val(StyouMaster(27, I)) = 6) Then
                                Sflug = True
                            End If
                        Else
                            If Dsname(J) = StyouMaster(2, I) AndAlso Val(StyouMaster(27, I)) = Iflug Then
                                Sflug = True
                            End If
                        End If
                        If Sflug Then
                            Select Case Iflug2
                                Case 1
                                    Data1 = StyouMaster(4, I)
                                Case 2
                                    Data1 = Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 32) & Right("      " & StyouMaster(11, I), 4)
                                Case 3
                                    Data1 = StyouMaster(2, I) & "_" & Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 26) & Right("      " & StyouMaster(11, I), 4)
                                Case 4
                                    Data1 = StrR(StyouMaster(65, I), 5) & "|" & StyouMaster(4, I)
                            End Select
                            .Items.Add(New DictionaryEntry(Data1, StyouMaster(2, I)))       '追加
                        End If
                    Next
                Next
            Else
                For I = 0 To UBound(StyouMaster, 2)
                    Sflug = False
                    If Iflug = 1 Then
                        If Val(StyouMaster(27, I)) = 1 Or Val(StyouMaster(27, I)) = 6 Then
                            Sflug = True
                        End If
                    Else
                        If Val(StyouMaster(27, I)) = Iflug Then
                            Sflug = True
                        End If
                    End If
                    If Sflug Then
                        Select Case Iflug2
                            Case 1
                                Data1 = StyouMaster(4, I)
                            Case 2
                                Data1 = Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 32) & Right("      " & StyouMaster(11, I), 4)
                            Case 3
                                Data1 = StyouMaster(2, I) & "_" & Left(StyouMaster(4, I) & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　", 26) & Right("      " & StyouMaster(11, I), 4)
                            Case 4
                                Data1 = StrR(StyouMaster(65, I), 5) & "|" & StyouMaster(4, I)
                        End Select
                        .Items.Add(New DictionaryEntry(Data1, StyouMaster(2, I)))       '追加
                    End If
                Next
            End If
            obj.EndUpdate()
            .Visible = True
        End With
        Exit Sub
Jump:
        ' As in the combo routine, error 13 gets the date message and other numbers get the
        ' runtime's text.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub

    ''' <summary>
    ''' Bflug picks the sort column, Bflug2 False limits rows to IC_flugs=0, Bflug3 chooses contains
    ''' (instr) over prefix (left) matching, Iflug picks the search field, Sdata is the search text,
    ''' and a positive Idata keeps only customers with a considerations row dated within the last
    ''' Idata months.
    ''' </summary>
    Public Sub SetCustComboDaHy(ByVal obj As System.Windows.Forms.ComboBox, ByVal Bflug As Boolean, ByVal Bflug2 As Boolean, ByVal Bflug3 As Boolean, Optional ByVal Iflug As Integer = 1, Optional ByVal Sdata As String = "", Optional ByVal Idata As Integer = 0)

        'フラグセット　ORDER   保険証セット
        'Iflug = 1     番号
        '      = 2     電話番号
        '      = 3     生年月日
        '      = 4     フリガナ
        '      = 5     患者様名
        '      = 6     保険番号末尾５桁
        '      = 7     保険番号
        '        Bflug = True:あいまい検索

        Dim J As Integer
        Dim Sdata0 As String
        Dim Comboki As String
        Dim Bupd As Boolean = False
        ' COMs(0) holds the ORDER BY clause, COMs(1) the flag filter and COMs(2) the search
        ' condition; an entry left unset stays Nothing, which Len counts as 0.
        Dim COMs(2) As String
        Dim COM As OleDb.OleDbCommand
        Dim CON As OleDb.OleDbConnection = OpenNewTyouzaiCON()

        COM = New OleDb.OleDbCommand
        Dim dbdata As OleDb.OleDbDataReader

        Try
            COM.Connection = CON    '追加
            If Bflug = True Then
                COMs(0) = " ORDER BY IC_distinction ASC"
            Else
                COMs(0) = " ORDER BY IC_furigana ASC"
            End If
            If Bflug2 = True Then
                COMs(1) = ""
            Else
                COMs(1) = " IC_flugs=0"
            End If
            Select Case Iflug
                Case 1
                    COMs(2) = ""
                Case 2
                    If Bflug3 Then
                        COMs(2) = " instr(insu_custs.IC_custTelID,?)>0"
                    Else
                        ' Prefix matching compares the first Len(Sdata) characters; Sdata "090"
                        ' builds left(insu_custs.IC_custTelID,3)=?.
                        J = Len(Sdata)
                        COMs(2) = " left(insu_custs.IC_custTelID," & J & ")=?"
                    End If

                Case 3
                    ' DateValue throws on text it cannot read as a date, giving error number 13,
                    ' which the Catch turns into the date message. The date is written into the
                    ' SQL text, not passed as a parameter.
                    Sdata0 = Format(DateValue(Sdata), "yyyy/MM/dd")
                    COMs(2) = " IC_birthdate='" & Sdata0 & "'"
                Case 4
                    If Bflug3 Then
                        COMs(2) = " instr(IC_furigana,?)>0"
                    Else
                        J = Len(Sdata)
                        COMs(2) = " left(IC_furigana," & J & ")=?"
                    End If

                Case 5
                    If Bflug3 Then
                        COMs(2) = " instr(IC_customer,?)>0"
                    Else
                        J = Len(Sdata)
                        COMs(2) = " left(IC_customer," & J & ")=?"
                    End If
            End Select
            ' Iflug 6 has no Case, so it adds no search condition but still needs the parameter
            ' for its IN_bangou=? test. OleDb fills ? markers by position, and each query built
            ' here holds at most one. Iflug 1, 3 and values without a Case add no parameter.
            If Iflug = 2 Or Iflug = 4 Or Iflug = 5 Or Iflug = 6 Then
                COM.Parameters.AddWithValue("@Sdata", If(Sdata, ""))
            End If
            ' The AND goes between search condition and flag filter only when both exist; Iflug 4
            ' prefix search with Bflug2 False gives " left(IC_furigana,n)=? AND IC_flugs=0".
            If Len(COMs(1)) > 0 And Len(COMs(2)) > 0 Then
                COMs(2) = COMs(2) & " AND"
            End If

            ' With any condition present, each query form ends its fixed text in " AND" so the
            ' conditions follow; without one, the fixed text runs straight into the ORDER BY
            ' clause.
            If Len(COMs(2) & COMs(1)) > 0 Then
                If Iflug = 6 Then
                    COM.CommandText = "SELECT IC_customer FROM insu_custs,insurances WHERE insu_custs.IN_ID=insurances.IN_ID AND IN_bangou=? AND" & COMs(2) & COMs(1) & COMs(0)
                ElseIf Idata > 0 Then
                    ' The cutoff is now minus Idata months as yyyy/MM/dd text; with Idata 3 only
                    ' customers with a CO_consdate after that date remain. The comparison is
                    ' textual, so it follows date order only while CO_consdate uses the same form.
                    ' DISTINCT drops repeats from customers with several considerations rows.
                    COM.CommandText = "SELECT DISTINCT IC_customer,IC_furigana,IC_distinction FROM insu_custs,considerations WHERE insu_custs.IC_custTelID=considerations.IC_custTelID AND CO_consdate>'" & Format(DateAdd(DateInterval.Month, -Idata, Now), "yyyy/MM/dd") & "' AND" & COMs(2) & COMs(1) & COMs(0)
                Else
                    ' All other searches get their SQL from SqlB.SdataCustSQL, given the column
                    ' name, the combined clauses and 3.
                    COM.CommandText = SqlB.SdataCustSQL("IC_customer", COMs(2) & COMs(1) & COMs(0), 3)
                End If
            Else
                If Iflug = 6 Then
                    COM.CommandText = "SELECT IC_customer FROM insu_custs,insurances WHERE insu_custs.IN_ID=insurances.IN_ID AND IN_bangou=? " & COMs(0)
                ElseIf Idata > 0 Then
                    COM.CommandText = "SELECT DISTINCT IC_customer,IC_furigana,IC_distinction FROM insu_custs,considerations WHERE insu_custs.IC_custTelID=considerations.IC_custTelID AND CO_consdate>'" & Format(DateAdd(DateInterval.Month, -Idata, Now), "yyyy/MM/dd") & "' " & COMs(0)
                Else
                    COM.CommandText = "SELECT IC_customer FROM insu_custs " & COMs(0)
                End If
            End If

            obj.Visible = False

            ' The box's text is saved and written back after the items are cleared, so the user's
            ' typed search text survives the refill.
            Comboki = obj.Text
            obj.Items.Clear()
            obj.BeginUpdate()
            ' Bupd records that BeginUpdate has run, so the Catch calls EndUpdate and shows the
            ' control again only in that case.
            Bupd = True
            obj.Text = Comboki

            dbdata = COM.ExecuteReader

            While dbdata.Read
                ' Each IC_customer passes through StrCheck before it is added; items here are
                ' plain strings, unlike the DictionaryEntry items of the two array routines.
                obj.Items.Add(StrCheck(dbdata!IC_customer))
            End While

            If dbdata.IsClosed = False Then
                dbdata.Close()
            End If

            obj.EndUpdate()
            Bupd = False
            obj.Visible = True

        Catch ex As Exception

            If Bupd Then
                obj.EndUpdate()
                obj.Visible = True
            End If

            ' Err is filled from the caught exception, so the same number test as the other
            ' routines works inside this Catch.
            If Err.Number = 13 Then
                MsgBox("年月日が認識できません。")
            Else
                MsgBox(ErrorToString(Err.Number))
            End If

        Finally
            ' Finally runs on both success and failure, so the command and the connection are
            ' released either way.
            If COM IsNot Nothing Then
                COM.Dispose()
            End If
            CloseNewTyouzaiCON(CON)
        End Try
    End Sub

End Module
