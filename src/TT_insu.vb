' Holds the module-wide settings for linking with an external prescription file: auto-print flags,
' column positions and folder names. ReadRenYouhou reloads the link table from RendouYou.dat into
' Syouhou_Ren, one array column per line, with eight fields in each.
Imports Microsoft.VisualBasic
Imports System
Module TT_insu
    Public Bzyou_youhou As Boolean '薬情の用法を入力するかどうか
    Public Bauto_yaku, Bauto_note, Bauto_pri_tai, Bauto_out_tai, Bringi, Btimer As Boolean '自動的に薬情を印刷するかどうか
    Public Spres_name_tato As String = "", Spres_id_tato As String = "" 'だめ取ったものがDBにない時の名前とid
    Public Bauto_PT As Boolean '自動的に資料を表示するかどうか
    ''' <summary>
    ''' Laid out as (field, line) so that ReDim Preserve can grow the last dimension as lines are
    ''' read.
    ''' </summary>
    Public Syouhou_Ren(,) As String = {{""}, {""}} '連動用処方箋データ
    'レセコン連動時にかき込む列の位置(あらかじめ=1とかにしておく)
    Public BconnectAuto As Boolean : Public SconnectName As String, BconnectDelete As Boolean
    Public BconnectOut As Boolean : Public SconnectOutFolder As String                  'フォルダ内のファイル処理済後削除するByVal(*.tyouと言うファイル名の後)
    
    Public SHconnectData, SHconnectDivide, SHconnectYouhou, SHconnectCode As Short  '必ずinして持ってくるデータは共通部分なので調剤部分は読み込まない。
    Public SconnectCuSign As String, SHconnectCuCodeIti As Short                 '請求コードで連動時に通らない請求
    Public SconnectSign(3) As String '請求コード以外の連動できないデータの先頭文字列
    Public SHconnectZaiIti, SHconnectSuuIti, SHconnectYouIti, SHconnectYouCodeIti As Short        '在庫・使用数量・用法の列
    Public SHconnectDrCodeIti, SHconnectDrRyouIti As Short          'YJコードorSRCコード・処方量の列
    Public SHconnectBunOkiIti, SHconnectBunAsaIti, SHconnectBunHiruIti, SHconnectBunYuuIti, SHconnectBunNeruIti As Short '各々分量がある列
    Public DcreaationTime As DateTime '最後に作成した日付
    Public SreadText As String 'レセコン用のファイルを読みに行くテキストボックスの文字列
    Public BtimerFlug As Boolean = False
    Public Sout_log As String = "" '活動中のログ

    Public Function ReadRenYouhou() As Boolean
        Dim fileRen As Integer, readSytr, soutr As String
        ' Erase is wrapped in Resume Next so that clearing the old table can never fail the load.
        readSytr = "" : soutr = "" : On Error Resume Next : Erase Syouhou_Ren : On Error GoTo 0
        On Error GoTo renError '連動処方設定ファイルがなければGoTo
        ' A missing file returns False, the same as any read error.
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\RendouYou.dat") = False Then GoTo renError
        fileRen = FreeFile() : Dim k As Integer = 0
        FileOpen(fileRen, mainB.SinfoDir & "\TaData\RendouYou.dat", OpenMode.Input)
        Do Until EOF(fileRen) = True
            readSytr = LineInput(fileRen)
            ' Each line adds one slot. If the file is empty, the table stays Nothing while the
            ' function still returns True.
            ReDim Preserve Syouhou_Ren(7, k)
            ' Fields 0 to 7 take parts 1 to 8 of the comma-separated line.
            Syouhou_Ren(0, k) = SeekStrRight(readSytr, ",", 1)
            Syouhou_Ren(1, k) = SeekStrRight(readSytr, ",", 2)
            Syouhou_Ren(2, k) = SeekStrRight(readSytr, ",", 3)
            Syouhou_Ren(3, k) = SeekStrRight(readSytr, ",", 4)
            Syouhou_Ren(4, k) = SeekStrRight(readSytr, ",", 5)
            Syouhou_Ren(5, k) = SeekStrRight(readSytr, ",", 6)
            Syouhou_Ren(6, k) = SeekStrRight(readSytr, ",", 7)
            Syouhou_Ren(7, k) = SeekStrRight(readSytr, ",", 8)
            k = k + 1
        Loop : FileClose(fileRen) : ReadRenYouhou = True
        Exit Function
renError:
        ReadRenYouhou = False
    End Function

End Module
