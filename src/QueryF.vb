' A Windows form whose fields hold the form's controls and its working state: panels grouping
' radio buttons, check boxes, buttons, labels and a text box, plus date, count and total
' variables. The controls are declared WithEvents so event handlers can attach to them through
' Handles clauses. The constructor builds the controls by calling InitializeComponent. The Dispose
' override releases the components container before the base form is disposed.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not from
            ' the finalizer. The null check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases its window handle and child controls here, whichever branch
            ' ran above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets code elsewhere in the assembly reach these controls. WithEvents means that
    ''' reassigning a field moves its Handles-bound event handlers to the new control.
    ''' </summary>
    Friend WithEvents quDrugPA As System.Windows.Forms.Panel
    Friend WithEvents quDrugDoctRB As System.Windows.Forms.RadioButton
    Friend WithEvents quDrugCustRB As System.Windows.Forms.RadioButton
    Friend WithEvents quHospPA As System.Windows.Forms.Panel
    Friend WithEvents quDoctPA As System.Windows.Forms.Panel
    Friend WithEvents quDoctDrugRB As System.Windows.Forms.RadioButton
    Friend WithEvents quDoctCustRB As System.Windows.Forms.RadioButton
    Friend WithEvents quCustFutanRB As System.Windows.Forms.RadioButton
    Friend WithEvents quHospDrugRB As System.Windows.Forms.RadioButton
    Friend WithEvents quHospCustRB As System.Windows.Forms.RadioButton
    Friend WithEvents quDrugHospRB As System.Windows.Forms.RadioButton
    Friend WithEvents scopePA As System.Windows.Forms.Panel
    Friend WithEvents scBelowRB As System.Windows.Forms.RadioButton
    Friend WithEvents scAboveRB As System.Windows.Forms.RadioButton
    Friend WithEvents scTensuuRB As System.Windows.Forms.RadioButton
    Friend WithEvents scYakuzaiRB As System.Windows.Forms.RadioButton
    Friend WithEvents scFutanRB As System.Windows.Forms.RadioButton
    Friend WithEvents scopeB As System.Windows.Forms.Button
    Friend WithEvents quCustRB As System.Windows.Forms.RadioButton
    Friend WithEvents quDrugRB As System.Windows.Forms.RadioButton
    Friend WithEvents quHospRB As System.Windows.Forms.RadioButton
    Friend WithEvents quDoctRB As System.Windows.Forms.RadioButton
    Friend WithEvents quCustNenRB As System.Windows.Forms.RadioButton
    Friend WithEvents commentT As System.Windows.Forms.TextBox
    Friend WithEvents indiSimilitRB As System.Windows.Forms.RadioButton
    Friend WithEvents masterB As System.Windows.Forms.Button
    Friend WithEvents masterPA As System.Windows.Forms.Panel
    Friend WithEvents maCustRB As System.Windows.Forms.RadioButton
    Friend WithEvents maHospRB As System.Windows.Forms.RadioButton
    Friend WithEvents maDepaRB As System.Windows.Forms.RadioButton
    Friend WithEvents maDoctRB As System.Windows.Forms.RadioButton
    Friend WithEvents maJoinRB As System.Windows.Forms.RadioButton
    Friend WithEvents calculateL As System.Windows.Forms.Label
    Friend WithEvents details_custPA As System.Windows.Forms.Panel
    Friend WithEvents deCuInpRB As System.Windows.Forms.RadioButton
    Friend WithEvents deCuFriRB As System.Windows.Forms.RadioButton
    Friend WithEvents deDrIhoCH As System.Windows.Forms.CheckBox
    Friend WithEvents indiCustRB As System.Windows.Forms.RadioButton
    Friend WithEvents moHoPointRB As System.Windows.Forms.RadioButton
    Friend WithEvents calculate_zaiL As System.Windows.Forms.Label
    Friend WithEvents deDrPicCH As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' One dialog is created with each form instance and is kept for the form's lifetime rather
    ''' than created per use.
    ''' </summary>
    Dim sqlSFD As New SaveFileDialog

#Region "変数定義"
    ''' <summary>
    ''' The two-dimensional array has no bounds, so it is Nothing until assigned. Indexing it before
    ''' then throws NullReferenceException.
    ''' </summary>
    Private Sdata(,) As String 'オブジェクト
    Private Dstart As DateTime '開始日付
    Private Dend As DateTime '終了日付
    ''' <summary>
    ''' In VB the bound 1 gives two elements, indices 0 and 1.
    ''' </summary>
    Private Idata_kind(1) As Integer 'ボタン種別 処方区分&開始終了日付
    Private Bsize_flug As Boolean 'サイズ変更フラグ
    Private Ix_form, Iy_form, Ix_original_form, Iy_original_form As Integer 'サイズ変更
    Private Bkouhatu As Boolean '公費別か
    Private Bpic_acti As Boolean '画像はあるか
    '処方箋
    Private Smidasi_c As String '見出し保存
    Private Isuu As Integer '項目数
    Private Smidasi() As String '見出し
    Private Ikensuu_c, Iuketuke_c, Lpoint_c, Lhutan_c As Integer '件数等の計算
    ''' <summary>
    ''' These arrays are declared without bounds and stay Nothing until ReDim or assignment, unlike
    ''' the scalar counters above, which start at 0.
    ''' </summary>
    Private Ikensuu(), Iuketuke(), Lpoint(), Lhutan() As Integer '件数等の計算
    '併用チェック
    Private Ikensuu_c_k1, Iuketuke_c_k1, Lpoint_c_k1, Lhutan_c_k1 As Integer
    Private Ikensuu_c_k2, Iuketuke_c_k2, Lpoint_c_k2, Lhutan_c_k2 As Integer
    Private Ikensuu_c_k3, Iuketuke_c_k3, Lpoint_c_k3, Lhutan_c_k3 As Integer '件数等の計算
    '合計用
    Private Lsum_ken(4), Lsum_soukei(4) As Integer
    '窓口負担,負担計は公費及び併用の時点で計算
    '----------
    Private Bmatome As Boolean '集計時にメッセージを表示する
    Private SdateSQL As String 'SQL発行用日付
    Private SQL_Date As String '日付WHEREのSQL
    Private SQL_Hoken As String '保険WHERE
    Private SsumRow As String '合計Rowの時のラベル
    Private IflexRow As Integer 'DGV合計行コントロール
    Private BGridColDel As Boolean '列削除
    '一覧表示用変数
    Private SHsum_row As Integer '合計行数
    Private Irow_count As Integer '行数 カウント
    Private Icol_count As Integer '列数 カウント
    Private Irow_No As Integer '行数 NO
    Private Icol_No As Integer '列数 NO
    Private Ipage_count As Integer '改頁
    ''' <summary>
    ''' Initialised with one element of value 0, so index 0 can be read before any ReDim.
    ''' </summary>
    Private DOcolSum() As Double = {0} '窓負の計算用
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because until it does, every WithEvents control field
    ''' above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
