' Sets up a query form and switches its buttons between phases. On load it allows a single running
' copy, reads the earliest and latest consideration dates to bound the two date pickers and fill
' the year combo, fills the month and day combos, and hides some detail options below a grade
' level. Activation and closing each show a different guide entry through GuideB7. EnabledButtom
' takes a phase code and sets every button to match it.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    Private Sub QueryF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'ガイドの表示
        Call GuideB7.GuideIndicateGu("QuSu1", 1)
    End Sub

    Private Sub QueryF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'ガイドの表示
        Call GuideB7.GuideIndicateGu("WoCh", 1)
    End Sub
    Private Sub QueryF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '二重起動のチェック
        Dim mObject As New System.Threading.Mutex(False, Application.ProductName)
        ' The mutex is named after the product, so a wait of zero fails at once when another
        ' process holds it. In that case the user is told, GuideB7.FormZolder is called and the
        ' application exits before any data is read.
        If mObject.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            Call GuideB7.FormZolder()
            mObject.Close()
            Application.Exit()
            Exit Sub
        End If
        mObject.Close()


        Dim conn As OleDbConnection
        Dim comm As OleDbCommand
        Dim dataReader As OleDbDataReader

        Dim i As Integer

        Dim MinYear As Short
        Dim MaxYear As Short

        '画面をセンタリング
        Call Usefle.Frm_Center(Me)
        Bsize_flug = False
        Cursor.Current = Cursors.WaitCursor


        '初期設定
        Call AllClear()

        '全ての調剤データから最小年と最大年を取得
        Try
        conn = mainB.OpenNewTyouzaiCON()
        comm = New OleDbCommand
        comm.Connection = conn
        ' MIN and MAX with no GROUP BY give one row, so the loop below runs once. On an empty
        ' table both columns are DBNull, which the next check treats as no data.
        comm.CommandText = "SELECT MIN(CO_consdate) AS min_date,MAX(CO_consdate) AS max_date FROM considerations"
        dataReader = comm.ExecuteReader

        ' Exit Sub inside this Try still runs the Finally block, so the reader, command and
        ' connection are closed on the no-data path too.
        If dataReader.Read AndAlso Not IsDBNull(dataReader.Item("min_date")) Then
            Do

                '処方計算2の期間設定
                quDateFrontDTP.MinDate = dataReader.Item("min_date")
                ' Both pickers get the same bounds. The front picker starts at the earliest date
                ' and the back picker at the latest, so the first range covers all data.
                quDateBackDTP.MinDate = dataReader.Item("min_date")

                quDateFrontDTP.MaxDate = dataReader.Item("max_date")
                quDateBackDTP.MaxDate = dataReader.Item("max_date")

                quDateFrontDTP.Value = dataReader.Item("min_date")

                ' The year is the first four characters of the date converted to text. For
                ' example, a date shown as 2019/04/01 gives 2019, so this relies on a year-first
                ' date format.
                MinYear = Strings.Left(dataReader.Item("min_date"), 4)

                quDateBackDTP.Value = dataReader.Item("max_date")

                MaxYear = Strings.Left(dataReader.Item("max_date"), 4)
            Loop While dataReader.Read
        Else
            '調剤データが一件もないとき
            MsgBox("参照できる調剤データはありません。")
            Exit Sub
        End If

        Finally
        If Not dataReader Is Nothing AndAlso Not dataReader.IsClosed Then
            dataReader.Close()
        End If
        If Not comm Is Nothing Then
            comm.Dispose()
        End If
        If Not conn Is Nothing Then
            Call mainB.CloseNewTyouzaiCON(conn)
        End If
        End Try

        '薬歴データの年を選択
        '年だけの入力
        date_yearCO.Items.Clear()
        ' The leading empty entry lets the user leave the field blank. Bounds 2018 to 2020 give
        ' the items "", "2018", "2019" and "2020".
        date_yearCO.Items.Add("")
        For i = MinYear To MaxYear
            date_yearCO.Items.Add(CStr(i))
        Next
        date_yearCO.Text = Format(Now, "yyyy")
        '月だけの入力
        date_monthCO.Items.Clear()
        date_monthCO.Items.Add("")
        For i = 1 To 12
            ' Right of "0" & i keeps two digits: 1 becomes "01", and 12 becomes "012" cut to "12".
            date_monthCO.Items.Add(Strings.Right("0" & i, 2))
        Next
        date_monthCO.Text = Format(Now, "MM")
        '日だけの入力
        date_dayCO.Items.Clear()
        date_dayCO.Items.Add("")
        For i = 1 To 31
            date_dayCO.Items.Add(Strings.Right("0" & i, 2))
        Next
        date_dayCO.Text = Format(Now, "dd")

        '患者個人の詳細メニューの一時非表示（お薬手帳印刷）
        If mainB.Igrade < 4 Then
            calculateL.Visible = False
            calculate_zaiL.Visible = False
            indiSimilitRB.Visible = False
            indiCustRB.Visible = False
            deDrIhoCH.Visible = False
            deDrPicCH.Visible = False
        End If

        details_custPA.Visible = False

        '住所録詳細印刷の初期表示
        deCuFriRB.Checked = True
        'カーソルを元に戻す
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Phase 1 frees the extraction buttons and Close while locking run, cancel and output. Phase 2
    ''' locks extraction and Close and enables only run and cancel. Phase 3 also enables print and
    ''' preview. Any other value leaves every button unchanged.
    ''' </summary>
    Private Sub EnabledButtom(ByVal SHflug As Integer)

        Select Case SHflug
            Case 1
                '中止クリックボタンの使用可否
                yearB.Enabled = True            '抽出ボタン（年）
                monthB.Enabled = True           '抽出ボタン（月）
                dayB.Enabled = True             '抽出ボタン（日）
                scopeB.Enabled = True           '抽出ボタン（範囲）
                masterB.Enabled = True          '抽出ボタン（患者マスタ）

                practiceB.Enabled = False        '実行ボタン
                cancelB.Enabled = False          '中止ボタン
                printB.Enabled = False           'プリントボタン
                previewB.Enabled = False         'プレビューボタン
                csvB.Enabled = False

                closeB.Enabled = True           '閉じるボタン
                '***************
            Case 2
                '実行クリックボタンの使用可否
                yearB.Enabled = False           '抽出ボタン（年）
                monthB.Enabled = False          '抽出ボタン（月）
                dayB.Enabled = False            '抽出ボタン（日）
                scopeB.Enabled = False          '抽出ボタン（範囲）
                masterB.Enabled = False         '抽出ボタン（患者マスタ）

                practiceB.Enabled = True        '実行ボタン
                cancelB.Enabled = True          '中止ボタン
                printB.Enabled = False           'プリントボタン
                previewB.Enabled = False         'プレビューボタン
                csvB.Enabled = False

                closeB.Enabled = False          '閉じるボタン
                '***************
            Case 3
                '実行後クリックボタンの使用可否
                yearB.Enabled = False           '抽出ボタン（年）
                monthB.Enabled = False          '抽出ボタン（月）
                dayB.Enabled = False            '抽出ボタン（日）
                scopeB.Enabled = False          '抽出ボタン（範囲）
                masterB.Enabled = False         '抽出ボタン（患者マスタ）

                practiceB.Enabled = True        '実行ボタン
                cancelB.Enabled = True          '中止ボタン
                printB.Enabled = True           'プリントボタン
                previewB.Enabled = True         'プレビューボタン
                ' CSV saving is offered only when the first data kind is 10 or more.
                If Idata_kind(0) < 10 Then
                    csvB.Enabled = False        'CSVに保存ボタン
                Else
                    csvB.Enabled = True
                End If

                closeB.Enabled = False          '閉じるボタン

        End Select

    End Sub

End Class
