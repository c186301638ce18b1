' Designer-generated half of a Windows Forms form that declares the form's text boxes, radio
' buttons, check boxes, group boxes and folder dialog, and releases them when the form is
' disposed. The controls are WithEvents fields so that methods in other parts of the partial class
' can handle their events. Three private integers carry form state that is not assigned here.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class VDiniF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws, so the form's own resources are still freed.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True,
            ' and not during finalization. The Nothing check covers a form that never created a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because this field is WithEvents, assigning a new TextBox to it moves any Handles-bound
    ''' event handlers to the new control.
    ''' </summary>
    Friend WithEvents entryT9 As System.Windows.Forms.TextBox
    Friend WithEvents entryT12 As System.Windows.Forms.TextBox
    Friend WithEvents entryT2 As System.Windows.Forms.TextBox
    Friend WithEvents entryT5 As System.Windows.Forms.TextBox
    Friend WithEvents entryT8 As System.Windows.Forms.TextBox
    Friend WithEvents entryT11 As System.Windows.Forms.TextBox
    Friend WithEvents entryT3 As System.Windows.Forms.TextBox
    Friend WithEvents entryT6 As System.Windows.Forms.TextBox
    Friend WithEvents reki_admini_passT As System.Windows.Forms.TextBox
    Friend WithEvents reki_dbRB As System.Windows.Forms.RadioButton
    Friend WithEvents reki_passT As System.Windows.Forms.TextBox
    Friend WithEvents entryRB12 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB11 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB10 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB3 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB5 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB6 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB9 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB4 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB7 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB8 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB2 As System.Windows.Forms.RadioButton
    Friend WithEvents entryRB1 As System.Windows.Forms.RadioButton
    Friend WithEvents autoOutTaiCB As System.Windows.Forms.CheckBox
    Friend WithEvents autoPriTaiCB As System.Windows.Forms.CheckBox
    Friend WithEvents autoHyouziTaiCB As System.Windows.Forms.CheckBox
    Friend WithEvents mirrorGB As System.Windows.Forms.GroupBox
    Friend WithEvents mirrorCB As System.Windows.Forms.CheckBox
    Friend WithEvents vd_iniFBD As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents visibilityGB As System.Windows.Forms.GroupBox
    Friend WithEvents visi_drugCB As System.Windows.Forms.CheckBox
    Friend WithEvents reki_syohouCB As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' This field is Integer, so it starts at zero until other code sets it.
    ''' </summary>
    Private Iadmini_flug As Integer

    Private Ipass_flug As Integer

    Private Ientry_flug As Integer

End Class
