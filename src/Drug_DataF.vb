' Designer-generated part of the Drug_DataF form, which disposes its component container and
' declares a shared instance field plus private state fields that this file never reads.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Drug_DataF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components may be Nothing, and it is disposed only on an explicit Dispose, never
            ' from a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base Form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public Shared FormInstance As Drug_DataF

    Dim Idisposal As Integer = 0
    Dim SdispoTitle As String = ""
    Dim Imode As Integer
    Dim Sindex As String
    Dim S_d_name As String
    Dim Bmemo As Boolean
    ''' <summary>
    ''' Upper bound 10 gives 11 strings, indices 0 through 10.
    ''' </summary>
    Dim Sdrug_val(10) As String
    Dim ieApp
    Dim Skatakana As String
    Dim I_dd_continue As Integer
    Dim Ssk_ID As String
    Dim Sge_ID As String

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
