' Declares the designer part of a Windows Forms dialog: disposal of its component container, six
' WithEvents buttons and a shared instance reference. It also holds private state: edit mode,
' search and master-lookup results, an age flag, background colours, a key-input guard, and
' original and changed form sizes for re-laying out on resize.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form disposal still runs even if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on explicit disposal (disposing True) and only
            ' when the container exists; the finalizer path skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents closeB As System.Windows.Forms.Button
    Friend WithEvents cancelB As System.Windows.Forms.Button
    Friend WithEvents okB As System.Windows.Forms.Button
    Friend WithEvents deleteB As System.Windows.Forms.Button
    Friend WithEvents updateB As System.Windows.Forms.Button
    Friend WithEvents addB As System.Windows.Forms.Button

    ''' <summary>
    ''' Being Shared, this single reference is common to every instance and stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Public Shared FormInstance As CustDataF

    ''CustData 変更モード
    Private Imode As Integer
    ''処理の分岐変数
    Private Isubject As Integer                 ''分岐の選択　患者情報
    Private ScustCD_tel As String               ''電話番号検索での処理
    Private ScustCD_name As String              ''生年月日検索での処理
    Private Sin_data As String                  ''マスターから戻ってきた配列　全体
    Private Sin_mode As String                  ''マスターでの処理モード
    Private Sin_memo As String                  ''電話番号  vbcrlfで連結して帰ってくる
    Private Skatakana As String                 ''カタカナへの変換

    Private I_di_continue As Integer            ''顧客履歴遷移の時の処理設定　前へ　後へ
    Private Bcust_nameT As Boolean              '保険者IDの検索時の処理　名前だけの時もある点
    Private Bdoct_nameT As Boolean              '医師名検索時の一時ストック
    Private SprDateMozi As String = ""          'カレンダーでの処理
    Private Inenrei_flug As Integer             '年齢設定フラグ　0:変更無し　1：生年月日の変更による
    ''' <summary>
    ''' With an upper bound of 4, the array holds five colours, indexes 0 through 4.
    ''' </summary>
    Private Ccu_bg_color(4) As Color            '色設定を入れる

    Private Bform_key As Boolean                'キー操作の介入を防ぐ。

    '=============================================================
    '   Formのリサイズによる、レイアウト変更関連処理
    '=============================================================

    Private Bsize_flug As Boolean                ' リサイズが有効かフラグ
    ''' <summary>
    ''' Indexes of DataHyouziB.indicateFont: ListBox, ComboBox and DataGridView.
    ''' </summary>
    Private Enum int_font
        List = 0
        Combo = 1
        DG = 2
    End Enum
    Private Ix_form As Integer
    Private Iy_form As Integer
    Private Ix_change_form As Integer
    Private Iy_change_form As Integer
    Private Ix_original_form As Integer
    Private Iy_original_form As Integer

    ''' <summary>
    ''' The constructor only calls InitializeComponent, which by designer convention builds the
    ''' controls and wires the WithEvents buttons.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
