' Declares the prescription entry form's controls and the fields that hold its working state. That
' state covers age mode, kana conversion, click position, QR-code reading, the selected
' dosage-form and usage codes, row colours and window sizes. The constructor builds the controls,
' and Dispose releases the component container before the base form's cleanup.
Option Explicit On

Imports System.Data.OleDb
Imports ADOX
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.CryptographicException
Imports System.Math

Imports Microsoft.Win32
Imports System.Xml.XPath
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Data.Common
Imports System.Threading.Thread
Imports System.Drawing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PrescriptionF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True) and only
            ' when it exists, so the finalizer path leaves managed objects alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any Handles clauses attach to a control as
    ''' soon as the field is assigned.
    ''' </summary>
    Friend WithEvents drAddB As System.Windows.Forms.Button
    Friend WithEvents gridPA As System.Windows.Forms.Panel
    Friend WithEvents doDGV As System.Windows.Forms.DataGridView
    Friend WithEvents consDGV As System.Windows.Forms.DataGridView
    Friend WithEvents newB As System.Windows.Forms.Button
    Friend WithEvents deleteB As System.Windows.Forms.Button
    Friend WithEvents inputSyuB As System.Windows.Forms.Button
    Friend WithEvents inputNextB As System.Windows.Forms.Button
    Friend WithEvents qrPA As System.Windows.Forms.Panel
    Friend WithEvents qrT As System.Windows.Forms.TextBox
    Friend WithEvents qrReadB As System.Windows.Forms.Button

    ' 処方入力画面
    Dim Inenrei_flug As Integer	' 0=年齢なし　1=生年月日から　2=処方日付から
    Dim Skatakana As String 'ひらがなをカタカナに変換

    Dim ItextPrStart As Integer	'処方入力テキスト 行頭
    Dim ItextPrSel As Integer	'処方入力テキスト 選択位置

    Dim Sfg_text As String	'前景テキスト文字列
    ''' <summary>
    ''' Being Shared, this one reference is common to every PrescriptionF object rather than kept
    ''' per form.
    ''' </summary>
    Public Shared FormInstance As PrescriptionF

    Dim Iclick_col As Integer	'クリックしたところの列
    Dim Iclick_row As Integer	'クリックのあったところの行

    'QRコード変換
    Dim Sqr_data() As String = {""}	'QRコード読込データ
    Dim Iqr_start As Integer = 0	'QRコード読込中であることを示すフラグ
    Dim BqrPAflug As Boolean	'QRコードPAが開いているか
    Dim BqrReading As Boolean = False
    Dim Sqr_address As String = ""
    Dim Sqr_tel As String = ""
    Dim Sqr_zai As String	'QRコードから読み込んだ剤型
    Dim Sqr_suu As String	'QRコードから読み込んだ数量・単位
    Dim Sqr_youhou As String	'QRコードから読み込んだ用法
    Dim Icontinue As Integer	'0: 処方ダミー処理中フラグ
    Dim IpresDummyNo As Integer	'処方ダミー処理に使うdo_no
    Dim Ico_zaigata As Integer	'選択している剤型テーブルコード
    Dim Ico_youhou As Integer	'選択している用法テーブルコード

    Dim Bcons_drT_Sel As Boolean	'薬剤選択行　手入力だったらFalse
    Dim Bcons_past As Boolean	'前回調剤の一部を再現
    Dim Bnew_click As Boolean	'新処方されたかの目印フラグ

    ''' <summary>
    ''' Declaring the bound as 4 gives five colours, indices 0 to 4, one for each role listed.
    ''' </summary>
    Dim Cbg_color(4) As Color	'0=調剤1=処方2=新処方3=選択4＝偶数
    ''' <summary>
    ''' The bound 8 gives nine slots, indices 0 to 8.
    ''' </summary>
    Dim Sinsu_data(8) As String	'新処方時の取り込みデータ保存

    Dim BinputNext As Boolean	'NextボタンでPictureFに行く時True
    Dim BguideFlug As Boolean	'ガイド処理で、処理を無効にする為にセット

    Dim Ix_form As Integer	' ''最小化の為の記録 サイズ変更後の大きさ X
    Dim Iy_form As Integer	' ''最小化の為の記録 サイズ変更後の大きさ Y
    Dim Ix_change_form As Integer	'' 最大化/最小化ボタンの切り替え時の大きさ
    Dim Iy_change_form As Integer	''
    Dim Ix_original_form As Integer	' 最小化の為の記録 変更後の位置 X
    Dim Iy_original_form As Integer	'

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent runs, so it has to come
    ''' first in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
