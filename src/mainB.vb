' Holds the program's shared constants, file locations and global state, plus helpers that copy
' template settings and database files into place, fill a departments table, and build ADOX
' columns, keys and indexes. SinfoDir must be set before CopyMainIni runs, because each
' destination path is built by appending a relative path to it. Both department routines open
' their own connection and read Sdepart after calling KamokuSetMain. They do all inserts and
' updates in one transaction, so a failure leaves the table as it was. The ADOX builders only
' configure and return objects; the caller appends them to a catalog table.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.IO
Imports System.Drawing.Printing

Partial Module mainB
    'This file is new   2004.03.01
    ' 定数
    Public Const C_norvinex As Boolean = False     '通常はＦかす
    Public Const C_info_flug As Integer = 2        '情報ファイルのフラグ
    Public Const C_DB_file As String = "Prepare12.mdb"    '薬歴ファイル名
    Public Const C_TestPrint As Boolean = False     'プリント時にＦにするとＥに印刷
    Public Const C_Version As String = "Ver12.2"   'バージョン名
    Public Const C_kaisei_date As String = "2016/03/31" '改正対応
    Public Const C_drug_pass As String = "YOUR_DRUG_DB_PASSWORD"  '薬ＤＢの暗号キー
    Public Const TT_Version As String = "Ver4"     'タッチタイピングバージョン名
    ' ファイル位置定数
    Public Const C_ini_file As String = "\TaData\Initial\Init.dat"
    Public Const C_DXini_file As String = "\TaData\Initial\DXInit.dat"
    Public Const C_TAIini_file As String = "\TaData\Initial\DX_tai.dat" '対応用ini
    Public Const C_NETini_file As String = "\TaData\Initial\NETini.dat"
    Public Const C_VDini_file As String = "\TaData\Initial\VDini.dat"
    Public Const C_English_file As String = "\TaData\Initial\ENGini.dat"
    Public Const C_drugDB_name As String = "drugDB12.mdb"
    Public Const C_yakuDB_name As String = "yakuDB.mdb"
    Public Const C_yakusokuDB_name As String = "Yakusoku.mdb"
    Public Const C_youhouB_name As String = "Youhou.mdb"
    Public Const C_tyou_file As String = "\TaData\tyou12.dat"

    ' メイン処理定数
    Public Const Brese_flug As Boolean = True       'レセフォルダー作成フラグ
    ' ===かり===
    Public TaTo As Boolean = False

    ''' <summary>
    ''' GetPathRoot yields the drive root of the executable's folder; for a program run from C:\App
    ''' this is "C:\".
    ''' </summary>
    Public sRoot As String = System.IO.Path.GetPathRoot(My.Application.Info.DirectoryPath)

    Public sApplication As String = My.Application.Info.DirectoryPath

    ' メイン処理用変数
    Public SinfoDir As String           '情報ファイル書き込み先
    ''' <summary>
    ''' These connections are created without a connection string or an open state; nothing in this
    ''' module opens them.
    ''' </summary>
    Public tyouzaiConnect As New OleDbConnection     '処方ＤＢへの接続
    Public drugConnect As New OleDbConnection        '薬ＤＢへの接続
    Public youhouConnect As New OleDbConnection      '用法用のＤＢへの接続
    Public rekiConnect As New OleDbConnection        '薬歴用接続
    Public yakusokuConnect As New OleDbConnection    '薬用のＤＢへの接続
    Public stockConnect As New OleDbConnection      '在庫用接続オブジェクト
    Public NoPrivate As Boolean = False          '他のユーザーが接続
    Public synchroREA As OleDbDataReader
    ''' <summary>
    ''' A VB array bound of 2 gives three elements, indexes 0 to 2.
    ''' </summary>
    Public BdrP_zorder(2) As Boolean         'ドラッグカーソルのｚオーダー保存用

    Public Igrade As Integer             '書き込み利用グレード　0:なし１：カルテ２：コンソール

    Public Bmirror_msg As Boolean = False         'まれに異常に反応するフラグ 2006.01.08

    ''' <summary>
    ''' Bound 4 gives five slots, indexes 0 to 4.
    ''' </summary>
    Public Skubun_form(4) As String            '区分のフォーム順位（メイン側）
    Public Slimit_date As String           '版権期限
    Public Bnot_use As Boolean            '本日初めて使用
    Public Bkubun_cancel As Boolean = False      '区分入力取り消し　2007.05.05

    Public IformShow As Integer           'フォームの表示位置移動用用（メイン以外のフォームで利用用）
    Public IformProp As Integer           'フォームの大きさの保存フラグ（メイン以外のフォームで利用用）
    Public BdbStock As Boolean           '在庫用データあり
    Public Bkaisei As Boolean            '改正対応
    Public Byouhou_flug As Boolean           '用法（区分と併用）
    Public Bsinkan_flug As Boolean          '新患フラグ

    ''' <summary>
    ''' Row 0 holds department names and row 1 their readings, for 37 departments at indexes 0 to
    ''' 36. Both department routines loop over exactly this range.
    ''' </summary>
    Private Sdepart(1, 36) As String    ''　各科名称とフリガナ

    Public Bguide_zorder As Boolean           'ガイドの最前フラグ
    Public Iguide_x As Integer            'ガイドの左上座標
    Public Iguide_y As Integer            'ガイドの左上座標
    Public Bguide_acti As Boolean           'ガイドの活性フラグ
    Public Bmsgbox_flug As Boolean         'メッセージボックス表示時

    Public Scust_name As String           '現在の選択された患者名
    Public Ikubun_form As Integer           '区分入力中フォーム番号
    Public Skubun_mozi As String           '区分入力で入力された区分の文字＝value
    Public Lrece_no As Integer            '手入力で入力されたレセプト番号    
    Public Sre_db_mark As String            '薬歴DBへ登録するマーク   
    Public Sre_id As String
    Public Stuika_data As String           '区分で得られた文字
    Public Idrug_form As Integer           '薬歴状態からドラッグ・スティック配布移動
    Public OBtext As TextBox              '直近に選択されたテキストボックスオブジェクト＝form1
    Public ItextStart As Integer             'テキストボックスカーソルの前部スタート位置（選択されない場合はカーソル)
    Public ItextSel As Integer            'テキストボックス選択されている文字の数
    Public SItitle_height As Single           'タイトルバーの幅
    Public SImenue_height As Single            'メニューの幅
    Public SIsen_X As Single               'フォームの横枠の太さ
    Public SIsen_Y As Single               '横枠の下部との幅
    Public SIscroll_Y As Single          'インフォームのスクロールバーの縦幅
    Public SIedge_X As Single
    Public SIedge_Y As Single

    Public BformEnabled As Boolean = False    '起動時の区分フォームの非表示フラグ
    Public Sdrug_form As String = ""     '起動時の左欄フォーム番号（Sideform.frmで利用）
    Public PrinDocu As New PrintDocument   'プリントオブジェクト　2007.05.28

    ''' <summary>
    ''' Walks the tree depth first and adds each child before its descendants. A form with a panel
    ''' that holds one button gives [panel, button]. The top control itself is not included, and a
    ''' control with no children gives an empty array.
    ''' </summary>
    Public Function GetAllControls(ByVal top As System.Windows.Forms.Control) As System.Windows.Forms.Control()
        '指定したコントロールをとそれに含まれるすべてのコントロールを再帰的に取得する
        Dim arALLctrl As New ArrayList
        For Each ctrl As System.Windows.Forms.Control In top.Controls
            'ctrlだけでなく、ctrlに含まれるコントロールもすべて追加する
            arALLctrl.Add(ctrl)
            arALLctrl.AddRange(GetAllControls(ctrl))
        Next
        ' ToArray with an element type returns a real Control() array, which is why DirectCast to
        ' that type succeeds.
        Return DirectCast(arALLctrl.ToArray(GetType(System.Windows.Forms.Control)), System.Windows.Forms.Control())
    End Function

    ''' <summary>
    ''' Copies each template file found in Sfolder over its counterpart under SinfoDir, overwriting
    ''' it. Missing source files are skipped without error, so a partial template folder updates
    ''' only what it contains.
    ''' </summary>
    Public Sub CopyMainIni(ByVal Sfolder As String)
        '雛形情報ファイルの転送
        If My.Computer.FileSystem.FileExists(Sfolder & "\Init.dat") Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Sfolder & "\Init.dat", SinfoDir & C_ini_file, True)
        End If
        If My.Computer.FileSystem.FileExists(Sfolder & "\DXInit.dat") Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Sfolder & "\DXInit.dat", SinfoDir & C_DXini_file, True)
        End If
        ' DoEvents between copies lets the UI repaint and handle input during a long series of
        ' file operations.
        System.Windows.Forms.Application.DoEvents()
        If My.Computer.FileSystem.FileExists(Sfolder & "\DX_tai.dat") Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Sfolder & "\DX_tai.dat", SinfoDir & C_TAIini_file, True)
        End If
        System.Windows.Forms.Application.DoEvents()
        If My.Computer.FileSystem.FileExists(Sfolder & "\NETini.dat") Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Sfolder & "\NETini.dat", SinfoDir & C_NETini_file, True)
        End If
        System.Windows.Forms.Application.DoEvents()
        If My.Computer.FileSystem.FileExists(Sfolder & "\VDini.dat") Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Sfolder & "\VDini.dat", SinfoDir & C_VDini_file, True)
        End If
        System.Windows.Forms.Application.DoEvents()
        If My.Computer.FileSystem.FileExists(Sfolder & "\ENGini.dat") Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Sfolder & "\ENGini.dat", SinfoDir & C_English_file, True)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Copies up to four database files to the paths held in IniB, overwriting the targets. Each
    ''' source is copied only if it exists, so passing a nonexistent path skips that database.
    ''' </summary>
    Public Sub CopyMainDBmain(ByVal Styou_file As String, ByVal Syakureki_file As String, ByVal Syakusoku_file As String, ByVal Syouhou_file As String)

        If My.Computer.FileSystem.FileExists(Styou_file) Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Styou_file, IniB.StyouDB_Sien, True)
        End If
        System.Windows.Forms.Application.DoEvents()
        If My.Computer.FileSystem.FileExists(Syakureki_file) Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Syakureki_file, IniB.SrekiDB_Sien, True)
        End If
        If My.Computer.FileSystem.FileExists(Syakusoku_file) Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Syakusoku_file, IniB.SyakusokuDB, True)
        End If
        If My.Computer.FileSystem.FileExists(Syouhou_file) Then
            '残存ファイルをコピー
            My.Computer.FileSystem.CopyFile(Syouhou_file, IniB.SyouhouDB, True)
        End If
    End Sub

    Public Sub CopyDbMain(ByVal Sfolder As String)
    End Sub

    ''' <summary>
    ''' Seeds departments with a blank row at ID 0, then one row per Sdepart entry with IDs (x + 1)
    ''' * 10. For example, x = 0 gives 10 and x = 36 gives 370. Any existing row with one of these
    ''' IDs makes an insert throw, and the whole batch is rolled back.
    ''' </summary>
    Public Sub CopyKamokuMain() '医療機関マスタ用に科名称を掲載　2016.03.20
        Dim odbc As OleDbCommand

        Dim cn As OleDbConnection = OpenNewTyouzaiCON()
        odbc = New OleDbCommand
        Dim Otra As OleDbTransaction = Nothing

        Try
            odbc.Connection = cn

            ' The command's Transaction must be set to this transaction, because OleDb refuses to
            ' run a command on a connection with a pending transaction unless the command is
            ' enlisted in it.
            Otra = cn.BeginTransaction(IsolationLevel.ReadCommitted)
            odbc.Transaction = Otra
            ' KamokuSetMain runs before the inserts, and the loop below then reads Sdepart.
            KamokuSetMain()
            odbc.CommandText = "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (0,'','','')"
            Dim Isuu = odbc.ExecuteNonQuery()
            For x = 0 To 36
                odbc.CommandText = "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (" & (x + 1) * 10 & ",'" & Sdepart(0, x) _
                                & "','" & Sdepart(1, x) & "','')"
                Isuu = odbc.ExecuteNonQuery()
            Next
            Otra.Commit()

        Catch ex As Exception
            ' After a commit or rollback the transaction's Connection becomes Nothing, so this
            ' check avoids rolling back a transaction that has already finished.
            If Not (Otra Is Nothing) AndAlso Not (Otra.Connection Is Nothing) Then
                Otra.Rollback()
            End If
            MessageBox.Show(ex.Message)
        Finally
            If Not (odbc Is Nothing) Then
                odbc.Dispose()
            End If
            ' Runs on success and on failure, so the connection from OpenNewTyouzaiCON is always
            ' passed back to CloseNewTyouzaiCON.
            CloseNewTyouzaiCON(cn)
        End Try
    End Sub

    ''' <summary>
    ''' Merges Sdepart into departments without duplicating names. A name already present only gets
    ''' its reading updated. A new name gets the first free ID, counting up from (x + 1) * 10. For
    ''' example, x = 2 tries 30; if 30 is taken and 31 is free, it inserts at 31. Unlike
    ''' CopyKamokuMain, this can be run repeatedly.
    ''' </summary>
    Public Sub UpdateKamokuMain() '医療機関マスタ用に科名称を更新
        Dim odbc As OleDbCommand
        Dim Isuu As Integer

        Dim cn As OleDbConnection = OpenNewTyouzaiCON()

        odbc = New OleDbCommand
        Dim Otra As OleDbTransaction = Nothing

        Try
            odbc.Connection = cn
            ' Here KamokuSetMain runs before the transaction begins, whereas CopyKamokuMain calls
            ' it after BeginTransaction.
            KamokuSetMain()

            Otra = cn.BeginTransaction(IsolationLevel.ReadCommitted)
            odbc.Transaction = Otra
            ' The row with ID 0 is inserted only when absent. Passing odbc lets the count run on
            ' the same connection and enlisted transaction.
            If UsefulDB.CountData("SELECT COUNT(*) as Cut FROM departments WHERE DE_ID=0", odbc) = 0 Then
                odbc.CommandText = "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (0,'','','')"
                Isuu = odbc.ExecuteNonQuery()
            End If

            For x = 0 To 36
                ' Existence is decided by department name, not by ID, so a renamed entry in
                ' Sdepart is added as a new row rather than updating the old one.
                If UsefulDB.CountData("SELECT COUNT(DE_ID) as Cut FROM departments WHERE DE_name='" & Sdepart(0, x) & "'", odbc) > 0 Then
                    odbc.CommandText = "UPDATE departments SET DE_furigana='" & Sdepart(1, x) & "' WHERE DE_name='" & Sdepart(0, x) & "'"
                    Isuu = odbc.ExecuteNonQuery()
                Else
                    Dim Inow As Integer = (x + 1) * 10
                    ' Stepping by one keeps the new ID inside the gap before the next multiple of
                    ' ten while slots remain. The IDs inserted earlier in this loop are visible
                    ' here because they share the transaction.
                    Do While UsefulDB.CountData("SELECT COUNT(DE_ID) as Cut FROM departments WHERE  DE_ID=" & Inow, odbc) > 0
                        Inow = Inow + 1
                    Loop
                    odbc.CommandText = "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (" & Inow & ",'" & Sdepart(0, x) & "','" & Sdepart(1, x) & "','')"
                    Isuu = odbc.ExecuteNonQuery()
                End If
                ' Yields to the UI once per department, because each iteration can issue several
                ' queries.
                System.Windows.Forms.Application.DoEvents()
            Next
            Otra.Commit()

        Catch ex As Exception
            If Not (Otra Is Nothing) AndAlso Not (Otra.Connection Is Nothing) Then
                Otra.Rollback()
            End If
            MessageBox.Show(ex.Message)
        Finally
            If Not (odbc Is Nothing) Then
                odbc.Dispose()
            End If
            CloseNewTyouzaiCON(cn)
        End Try
    End Sub


    'データＤＢの第２列目に付加指定をＤＢ書き込みとして取得する（2010.01.07〜）
    Public Function ColumnProp(ByRef Ocata As ADOX.Catalog, ByVal Sname As String, ByVal Stype As String, ByVal Isize As Integer, ByVal Bfixed As Boolean,
                          ByVal Bzero As Boolean, ByVal Bcompress As Boolean, ByVal Bincrement As Boolean, ByVal Bnull As Boolean) As ADOX.Column
        '列のプロパティー
        Dim Itype As Integer = 0
        Dim Ocolu As New ADOX.Column
        With Ocolu
            .Name = Sname

            Select Case Stype
                Case "adVarWChar"
                    .Type = ADOX.DataTypeEnum.adVarWChar
                    Itype = 1
                Case "adLongVarWChar"
                    .Type = ADOX.DataTypeEnum.adLongVarWChar
                    Itype = 1
                Case "adInteger"
                    .Type = ADOX.DataTypeEnum.adInteger
                    Itype = 2
                Case "adDouble"
                    .Type = ADOX.DataTypeEnum.adDouble
                    Itype = 2
            End Select
            ' ParentCatalog has to be set before the Properties collection is touched, because
            ' provider-specific properties such as the Jet ones only exist once the column knows
            ' its catalog's provider.
            .ParentCatalog = Ocata
            Select Case Itype
                Case 1
                    .DefinedSize = Isize
                    .Properties("Fixed Length").Value = Bfixed     '固定でないことを指定
                    .Properties("Jet OLEDB:Allow Zero Length").Value = Bzero     'ゼロの長さを可能に
                    .Properties("Jet OLEDB:Compressed UniCode Strings").Value = Bcompress          'UniCodeを圧縮
                Case 2
                    .Properties("AutoIncrement").Value = Bincrement     '連続増加指定
            End Select
            .Properties("Nullable").Value = Bnull     'nullを許可へ
        End With

        Return Ocolu
    End Function

    ' 「キーのプロパティーの指定
    Public Function KeyProp(ByVal Sname As String) As ADOX.Key
        Dim Okey As New ADOX.Key
        With Okey
            .Name = Sname
            .Type = ADOX.KeyTypeEnum.adKeyPrimary
            .Columns.Append(Sname, ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        Return Okey
    End Function

    ' インデックスのプロパティーの指定'
    Public Function IndexProp(ByVal Sname As String, ByVal Bunique As Boolean) As ADOX.Index
        Dim Oindex As New ADOX.Index
        With Oindex
            .Name = Sname
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            .Unique = Bunique
            .Columns.Append(Sname, ADOX.DataTypeEnum.adVarWChar, 0)
        End With
        Return Oindex
    End Function

    ' 外部キーのプロパティーの指定
    Public Function RelatProp(ByVal Sname As String, ByVal SrelatedTbl As String, ByVal Stype As String,
                        ByVal Bupdateu As Boolean, ByVal Bdelete As Boolean, ByVal SforeignKey As String, ByVal SrelatKey As String) As ADOX.Key
        Dim Itype As Integer = 0
        Dim Okey As New ADOX.Key
        With Okey
            .Name = Sname
            .RelatedTable = SrelatedTbl
            Select Case Stype
                Case "adKeyPrimary"
                    .Type = ADOX.KeyTypeEnum.adKeyPrimary
                    Itype = 1
                Case "adKeyUnique"
                    .Type = ADOX.KeyTypeEnum.adKeyUnique
                    Itype = 1
                Case "adKeyForeign"
                    .Type = ADOX.KeyTypeEnum.adKeyForeign
                    Itype = 2
            End Select
            Select Case Itype
                Case 2
                    If Bupdateu Then
                        .UpdateRule = ADOX.RuleEnum.adRICascade
                    End If
                    If Bdelete Then
                        .DeleteRule = ADOX.RuleEnum.adRICascade
                    End If
            End Select
            ' SforeignKey in the table that receives this key is paired with column SrelatKey in
            ' SrelatedTbl. The appended column's type and size only identify it, since the actual
            ' definition comes from the table.
            .Columns.Append(SforeignKey, ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns(SforeignKey).RelatedColumn = SrelatKey
        End With
        Return Okey
    End Function

End Module
