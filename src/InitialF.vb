' Windows form whose constructor runs InitializeComponent; it holds a folder browser, a text box
' and two radio buttons, and Dispose frees its component container.
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class InitialF
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose itself even if freeing the container throws.
        Try
            ' Freed only on explicit disposal, and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents iniFBD As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents infoT As System.Windows.Forms.TextBox
    Friend WithEvents conectGB As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Both radio buttons share this group box, so checking one unchecks the other.
    ''' </summary>
    Friend WithEvents connect2_RB As System.Windows.Forms.RadioButton
    Friend WithEvents connect1_RB As System.Windows.Forms.RadioButton

    Dim Ifile_0 As Integer          'iniファイルオープン

    Dim Bsize_flug As Boolean         'リサイズ対策
    Dim Ix_form As Integer
    Dim Iy_form As Integer
    Dim Ix_original_form As Integer
    Dim Iy_original_form As Integer

End Class
