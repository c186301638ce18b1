' Holds the designer-side half of a Windows Forms dialog: its constructor, its disposal of the
' component container, the WithEvents controls, and the private fields and control arrays kept for
' the rest of the class. The constructor calls InitializeComponent only after MyBase.New has set
' up the underlying Form. Option Strict Off applies to this whole file and allows late binding and
' implicit narrowing conversions.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DX_yakutaiF
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The components container is disposed only on an explicit Dispose call (Disposing True),
		' not during finalization. The Nothing check covers a form that has no container-held
		' components.
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' Base disposal runs on every path through the branch above, so the form's window handle
		' and child controls are still released.
		MyBase.Dispose(Disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls' events through Handles
    ''' clauses. Assigning a different control to one of these fields moves those handlers to the
    ''' new control.
    ''' </summary>
    Public WithEvents printB As System.Windows.Forms.Button
    Public WithEvents printRB0 As System.Windows.Forms.RadioButton
    Public WithEvents touyo_gridB As System.Windows.Forms.Button
    Public WithEvents y_kikimeT0 As System.Windows.Forms.TextBox
    Public WithEvents y_taiT0 As System.Windows.Forms.TextBox
    Public WithEvents hou_drCH As System.Windows.Forms.CheckBox
    Public WithEvents hou_kaiC As System.Windows.Forms.Button
    Public WithEvents hou_sizeCO As System.Windows.Forms.ComboBox
    Public WithEvents houCO As System.Windows.Forms.ComboBox
    Public WithEvents houCH5 As System.Windows.Forms.CheckBox
    Public WithEvents houCH4 As System.Windows.Forms.CheckBox
    Public WithEvents houCH3 As System.Windows.Forms.CheckBox
    Public WithEvents houCH2 As System.Windows.Forms.CheckBox
    Public WithEvents houCH1 As System.Windows.Forms.CheckBox
    Public WithEvents houCH0 As System.Windows.Forms.CheckBox
    Public WithEvents houL As System.Windows.Forms.Label
    Public WithEvents houGB As System.Windows.Forms.GroupBox
    Public WithEvents y_sizeT0 As System.Windows.Forms.TextBox
    Public WithEvents updateB As System.Windows.Forms.Button
    Public WithEvents d_CH0 As System.Windows.Forms.CheckBox
    Public WithEvents t_CH0 As System.Windows.Forms.CheckBox
    Public WithEvents outB As System.Windows.Forms.Button
    Public WithEvents endB As System.Windows.Forms.Button
    Public WithEvents setteiB As System.Windows.Forms.Button
    Public WithEvents y_neruT0 As System.Windows.Forms.TextBox
    Public WithEvents y_yuuT0 As System.Windows.Forms.TextBox
    Public WithEvents y_hiruT0 As System.Windows.Forms.TextBox
    Public WithEvents y_asaT0 As System.Windows.Forms.TextBox
    Public WithEvents y_okiT0 As System.Windows.Forms.TextBox
    Public WithEvents y_drugT0 As System.Windows.Forms.TextBox
    Public WithEvents y_taniT0 As System.Windows.Forms.TextBox
    Public WithEvents y_suuT0 As System.Windows.Forms.TextBox
    Public WithEvents y_youhouT0 As System.Windows.Forms.TextBox
    Public WithEvents y_zaiT0 As System.Windows.Forms.TextBox
    Public WithEvents y_autoCH0 As System.Windows.Forms.CheckBox
    Public WithEvents kihonT0 As System.Windows.Forms.TextBox
    Public WithEvents kihonT1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Friend, unlike the Public controls above, limits these two check boxes to code in the same
    ''' assembly.
    ''' </summary>
    Friend WithEvents zengoCH As System.Windows.Forms.CheckBox
    Friend WithEvents this_pointCH As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Shared, so the whole type holds one reference rather than one per form instance.
    ''' </summary>
    Public Shared FormInstance As DX_yakutaiF

    Private Sout_directory() As String
    Private Sout_mozi() As String
	Private Bhou As Boolean
	Private Iadd_tai_suu As Integer
    ''' <summary>
    ''' Two-dimensional and unallocated here, so it stays Nothing until a ReDim gives it bounds.
    ''' </summary>
    Private Iadd_youhou(,) As Integer
    Private Idr_start, Idr_end As Integer
    Private IthisPoint As Integer
    ''' <summary>
    ''' Visual Basic array bounds are upper indexes, so each of these arrays holds 11 strings,
    ''' indexes 0 through 10.
    ''' </summary>
    Private Smemori_mozi(10), Ssen_mozi(10) As String
    Private Iprint_ID As Integer
    ''' <summary>
    ''' The explicit False is the same value a Boolean field gets by default.
    ''' </summary>
    Private BlabelFlug As Boolean = False

    ''' <summary>
    ''' These control arrays are declared without a size and stay Nothing until assigned. Indexing
    ''' one before that throws a NullReferenceException.
    ''' </summary>
    Private printRB() As System.Windows.Forms.RadioButton
    Private y_autoCH() As System.Windows.Forms.CheckBox
    Public y_sizeT() As System.Windows.Forms.TextBox
    Private y_taiT() As System.Windows.Forms.TextBox
    Public y_zaiT() As System.Windows.Forms.TextBox
    Public y_youhouT() As System.Windows.Forms.TextBox
    Public y_suuT() As System.Windows.Forms.TextBox
    Public y_taniT() As System.Windows.Forms.TextBox
    Public l_youyouCH() As System.Windows.Forms.CheckBox
    Public memoriCO() As System.Windows.Forms.ComboBox
    Public senCO() As System.Windows.Forms.ComboBox
    Public l_bunhouCH() As System.Windows.Forms.CheckBox
    Private t_CH() As System.Windows.Forms.CheckBox
    Private d_CH() As System.Windows.Forms.CheckBox
    Private y_noL() As System.Windows.Forms.Label
    Private y_drugT() As System.Windows.Forms.TextBox
    Private y_kikimeT() As System.Windows.Forms.TextBox
    Public y_okiT() As System.Windows.Forms.TextBox
    Private y_asaT() As System.Windows.Forms.TextBox
    Private y_hiruT() As System.Windows.Forms.TextBox
    Private y_yuuT() As System.Windows.Forms.TextBox
    Private y_neruT() As System.Windows.Forms.TextBox
    Private y_titleT() As System.Windows.Forms.TextBox

#End Region
End Class
