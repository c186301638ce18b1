' Declares the controls and private state of a Windows Forms dialog, creates them through
' InitializeComponent when the form is constructed, and releases the designer's component
' container when the form is disposed. Event handlers elsewhere in this partial class work through
' these WithEvents fields.
Option Explicit On
Imports adox

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TT_initialF
	Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets handlers declared with Handles bind to these controls, and Public makes them
	''' reachable from other forms.
	''' </summary>
	Public WithEvents set_okC As System.Windows.Forms.Button
    Public WithEvents iryouT3 As System.Windows.Forms.TextBox
    Public WithEvents iryouT2 As System.Windows.Forms.TextBox
    Public WithEvents iryouT1 As System.Windows.Forms.TextBox
    Public WithEvents iryouT0 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT0 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT1 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT2 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT3 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT4 As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents syokiL1 As System.Windows.Forms.Label
    Public WithEvents syokiL2 As System.Windows.Forms.Label
    Public WithEvents syokiL3 As System.Windows.Forms.Label
    Public WithEvents syokiL4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend limits these controls to code in the same assembly.
    ''' </summary>
    Friend WithEvents connectRenRB As System.Windows.Forms.RadioButton
    Friend WithEvents connectManualRB As System.Windows.Forms.RadioButton
    Friend WithEvents connTyouSikiT As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents connYouCodeT As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents connDrSikiT As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents connBunSikiT As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents connectYouGB As System.Windows.Forms.GroupBox
    Friend WithEvents connectY_RB As System.Windows.Forms.RadioButton
    Friend WithEvents connectYrenRB As System.Windows.Forms.RadioButton
    Friend WithEvents connectYRB As System.Windows.Forms.RadioButton

	''' <summary>
	''' A Dim inside a class makes a private instance field, so each of these starts at zero, False
	''' or Nothing for every new form.
	''' </summary>
	Dim Ifile_6 As Integer
	Dim iMode As Integer
	Dim Isubject As Integer
	Dim Lindex As Integer
	Dim Lmax_rec As Integer
	Dim Bunload_flug As Boolean
	Dim Irese As Integer
	Dim Srese_mozi As String
	Dim Bsize_flug As Boolean
	Dim Ix_form As Integer
	Dim Iy_form As Integer
	Dim Ix_original_form As Integer
	Dim Iy_original_form As Integer

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so no code may touch the
    ''' controls before this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from the finalizer, and then managed objects must
        ' not be touched; components can be Nothing if the designer never created it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the form's own resources are still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
