Option Explicit On

Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CustImportF
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fileOFD As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Shared, so all instances of the form see one reference.
    ''' </summary>
    Public Shared FormInstance As CustImportF

    ''' <summary>
    ''' These start at 0 for each new form instance.
    ''' </summary>
    Dim IfileNo As Integer = 0      '取込むファイル数
    Dim Ikind As Integer = 0        '取込むデータの種類
    Dim Iseparate As Integer = 0    '取込むデータの区切り
    Dim Ball As Boolean             '一括指定の有無

    '患者/薬剤ファイル-----------------------------------------------------------------------------------------------------------------
    Dim receiptSR As System.IO.StreamReader        'ファイル読込用
    ''' <summary>
    ''' VB bounds are inclusive, so this holds 2 rows by 15 fields (0 to 14); field count must stay
    ''' in step with Iiti(1, 14). Scust_data has one more slot (15) for the original layouts.
    ''' </summary>
    Dim Scust(1, 14) As String                        '取込みファイルのテキストサイズをセット/0=件番号/1=項目内容
    ''' <summary>
    ''' 2 rows by 7 fields (0 to 6), matching Shosp_data(6).
    ''' </summary>
    Dim Shosp(1, 6) As String                         '請求書/0=件番号/1=項目内容
    Dim Ititle_end As Integer                        'レセ種類別に変更
    Dim Ldhd_ID As Integer                             'DHD.IDn用
    Dim Scust_data(15) As String                      '患者/薬剤データ配列
    Dim Shosp_data(6) As String                       '総括データ配列
    Dim Ish, Icz, Idr, Iki As Integer                'テーブルレイアウトテーブルのレコード/Result
    ''' <summary>
    ''' Same 15-field width as Scust; row 0 and row 1 are indexed by the same field number.
    ''' </summary>
    Dim Iiti(1, 14) As Integer                        '0=区切り単位/1=取込数
    Dim Irec_suu As Integer                        'レコード数
    Dim Irec_no As Integer                         'データ件数
    Dim StyouDB As String                           '調剤支援DBのパス
    Dim SimportDB As String                         '取込庫のパス
    Dim Serr_mozi As String
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until assigned and must not be indexed before
    ''' that.
    ''' </summary>
    Dim SrowData() As String                    '取込みデータ行

    ''' <summary>
    ''' These control arrays have no bounds yet and are Nothing until assigned.
    ''' </summary>
    Dim titleL() As System.Windows.Forms.Label
    Dim byte0L() As System.Windows.Forms.Label
    Dim byte1L() As System.Windows.Forms.Label
    Dim byte2L() As System.Windows.Forms.Label
    Dim byte1T() As System.Windows.Forms.TextBox
    Dim byte2T() As System.Windows.Forms.TextBox
    Dim divideL() As System.Windows.Forms.Label
    Dim divideT() As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Held as Object, so calls on it are late bound and resolved only at run time.
    ''' </summary>
    Private objExcel As Object = Nothing    'Excel使用時の変数
    Dim Bexcel As Boolean                       'エクセルの使用

    ''' <summary>
    ''' The WithEvents controls are Nothing until InitializeComponent runs, so nothing may touch
    ''' them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' components stays Nothing when the designer adds no components, so it is checked
            ' first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
