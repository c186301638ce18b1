' Declares the form's flags, small fixed-size arrays and scale ratio, builds its controls on
' construction, and releases designer components on disposal.
Imports DotNetBarcode
Imports System.Data.OleDb

Partial Friend Class InsuranceF
	Inherits System.Windows.Forms.Form

	'Windows フォーム デザイナで必要です。

	Dim Brece_tuika As Boolean = False
	Dim Brece_tuika_1 As Boolean = False
	
	''' <summary>
	''' A VB array bound is the upper index, so this holds two elements, 0 and 1.
	''' </summary>
	Dim Ir_hoken(1) As Integer
	Dim IrCo_hoken(1) As Integer
	Dim BkouhiCo(4) As Boolean
	Dim IkouhiNo(4) As Integer
	Dim LPuNo(4) As Integer
	Dim Iarrange(2) As Integer
	Dim BDX_print(15) As Boolean
	''' <summary>
	''' Bounds 2 and 4 give a 3 by 5 grid of 15 strings.
	''' </summary>
	Dim Sg_script(2, 4) As String
	Dim Irese_bunkatu As Integer = 0
    Dim Irese_houkatu As Integer = 0
    Dim Irese_tairyou As Integer = 0
    Dim Ifutan_r(5) As Integer
    Dim Ibasis_r(5) As Integer
    Dim Icons_add_r(5) As Integer
    Dim Itime_add_r(5) As Integer
    Dim Bpub_print(1, 5) As Boolean
    Dim Iprint_iti(4) As Integer
    Dim Iprint_dr_iti(4) As Integer
    Dim Bprint_paper(4) As Boolean
    Dim SIform_ratio As Single = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit dispose, not from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
