' Holds the designer-side half of a Windows Forms form: fields for its text boxes, labels, combo
' boxes, list box and dialogs, plus disposal and construction. The constructor calls
' InitializeComponent before anything else. Dispose frees the components container before handing
' off to the base form. Several control arrays are declared here as private fields, but this code
' never fills them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DX_taisetF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, not finalization, so managed
        ' components are released only then. The Nothing check covers a form whose container was
        ' never created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so the base form still releases its own handle and child controls
        ' after the container is gone.
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere bind to these eight text boxes with Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents t_noT7 As System.Windows.Forms.TextBox
    Public WithEvents t_noT6 As System.Windows.Forms.TextBox
    Public WithEvents t_noT5 As System.Windows.Forms.TextBox
    Public WithEvents t_noT4 As System.Windows.Forms.TextBox
    Public WithEvents t_noT3 As System.Windows.Forms.TextBox
    Public WithEvents t_noT2 As System.Windows.Forms.TextBox
    Public WithEvents t_noT1 As System.Windows.Forms.TextBox
    Public WithEvents t_noT0 As System.Windows.Forms.TextBox
    Public WithEvents printer_drLI As System.Windows.Forms.ListBox
    Public WithEvents baiCO0 As System.Windows.Forms.ComboBox
    Public WithEvents printerT0 As System.Windows.Forms.TextBox
    Public WithEvents naiT As System.Windows.Forms.TextBox
    Public WithEvents gaiT As System.Windows.Forms.TextBox
    Public WithEvents tonT As System.Windows.Forms.TextBox
    Public WithEvents offset_xT0 As System.Windows.Forms.TextBox
    Public WithEvents offset_yT0 As System.Windows.Forms.TextBox
    Public WithEvents taiL15 As System.Windows.Forms.Label
    Public WithEvents taiL14 As System.Windows.Forms.Label
    Public WithEvents taiL13 As System.Windows.Forms.Label
    Public WithEvents taiL12 As System.Windows.Forms.Label
    Public WithEvents taiL11 As System.Windows.Forms.Label
    Public WithEvents taiL10 As System.Windows.Forms.Label
    Public WithEvents taiL9 As System.Windows.Forms.Label
    Public WithEvents taiL8 As System.Windows.Forms.Label
    Public WithEvents taiL2 As System.Windows.Forms.Label
    Public WithEvents taiL0 As System.Windows.Forms.Label
    Public WithEvents baseL3 As System.Windows.Forms.Label
    Public WithEvents baseL4 As System.Windows.Forms.Label
    Public WithEvents baseL5 As System.Windows.Forms.Label
    Public WithEvents baseL6 As System.Windows.Forms.Label
    Public WithEvents baseL7 As System.Windows.Forms.Label
    Public WithEvents baseL8 As System.Windows.Forms.Label
    Public WithEvents baseL9 As System.Windows.Forms.Label
    Public WithEvents baseL10 As System.Windows.Forms.Label
    Public WithEvents baseL11 As System.Windows.Forms.Label
    Public WithEvents baseL12 As System.Windows.Forms.Label
    Public WithEvents baseL13 As System.Windows.Forms.Label
    ''' <summary>
    ''' These two dialogs lack WithEvents, so their events cannot be bound with Handles clauses.
    ''' </summary>
    Public t_imgOFD As System.Windows.Forms.OpenFileDialog
    Public t_taiCD As System.Windows.Forms.ColorDialog
    Friend WithEvents paperCO0 As System.Windows.Forms.ComboBox
    Friend WithEvents sizeCO0 As System.Windows.Forms.ComboBox
    Friend WithEvents t_outFBD As System.Windows.Forms.FolderBrowserDialog

    ''' <summary>
    ''' A class-level Dim is private, and these arrays have no size, so each stays Nothing and
    ''' indexing it throws until it is assigned.
    ''' </summary>
    Dim naiL() As Label
    Dim gaiL() As Label
    Dim tonL() As Label
    Dim baiCO() As ComboBox

    Dim offset_xT() As System.Windows.Forms.TextBox

    Dim offset_yT() As System.Windows.Forms.TextBox
    Dim printerT() As System.Windows.Forms.TextBox
    Dim paperCO() As System.Windows.Forms.ComboBox
    Dim sizeCO() As System.Windows.Forms.ComboBox
    Dim directionCH() As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
