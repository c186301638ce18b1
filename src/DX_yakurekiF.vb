' Partial Windows Forms class that declares the form's fields: three radio buttons, fixed and
' unsized string arrays, print and display flags, form size and mouse coordinates, and arrays of
' labels, text boxes and combo boxes. The constructor builds the designer controls, and Dispose
' releases the component container before the base form.
Option Explicit On
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports ADOX
Imports DotNetBarcode

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents insp_delRB As System.Windows.Forms.RadioButton
    Friend WithEvents insp_rekiRB As System.Windows.Forms.RadioButton
    Friend WithEvents insp_allRB As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' VB upper bounds are inclusive, so this holds 2 × 11 × 38 = 836 strings.
    ''' </summary>
    Dim Scust_data(1, 10, 37) As String

    Dim Sc_kumoku(27) As String

    Dim Btext_change(10) As Boolean

    ''' <summary>
    ''' Like Scust_data, the bounds 1 and 10 give 2 × 11 elements.
    ''' </summary>
    Dim Ienabled(1, 10) As Integer

    ''' <summary>
    ''' These arrays have no bounds yet and stay Nothing until assigned or ReDim'd, so reading one
    ''' first raises an exception.
    ''' </summary>
    Dim Szai_data_0(,) As String
    Dim Szai_data_1(,) As String
    Dim Szai_data_2(,) As String
    Dim Szai_data_3(,) As String
    Dim Szai_data_4(,) As String
    Dim Szai_data_5(,) As String
    Dim Szai_data_6(,) As String
    Dim Szai_data_7(,) As String
    Dim Szai_data_8(,) As String
    Dim Szai_data_9(,) As String
    Dim Szai_data_10(,) As String

    '更新時の比較用データ
    Dim Sdrug_data_0(,) As String
    Dim Sdrug_data_1(,) As String
    Dim Sdrug_data_2(,) As String
    Dim Sdrug_data_3(,) As String
    Dim Sdrug_data_4(,) As String
    Dim Sdrug_data_5(,) As String
    Dim Sdrug_data_6(,) As String
    Dim Sdrug_data_7(,) As String
    Dim Sdrug_data_8(,) As String
    Dim Sdrug_data_9(,) As String
    Dim Sdrug_data_10(,) As String

    'M 印刷用フラッグ
    Dim Bpaint As Boolean
    Dim Bcancel As Boolean = False
    Dim Icust_No As Integer
    Dim Syaku_ID As String
    Dim ScustY_ID As String
    Dim Sadd_id As String
    Dim Bchange_pri As Boolean = False
    Dim SIend_iti As Single
    Dim Bpic_print_flug As Boolean

    Dim BtimeFlug As Boolean = False

    '全時系列参照
    Dim BtimeAllFlug As Boolean = False

    'M データクリア
    Dim Bclear As Boolean


    'M　照会問診ID
    Dim Sinspect As String = ""
    ''' <summary>
    ''' This is Nothing until sized.
    ''' </summary>
    Dim Sinspe_ID() As String
    Dim Iinspe_ID As Integer

    '印刷件数
    Dim Iinspe_pr_suu As Integer = 10

    '問診実行件数
    Dim Iinspe_count As Integer
    Dim Iinspe_iti() As Integer
    Dim Iinspe_kaigyou() As Integer

    '問診表示回数
    Dim Iinspe_hyouzi As Integer = 1

    Dim ByakurekiPanel As Boolean

    '新規画面、作成時用
    Dim Ix_form As Integer
    Dim Iy_form As Integer
    Dim Ix_change_form As Integer
    Dim Iy_change_form As Integer
    Dim Ix_original_form As Integer
    Dim Iy_original_form As Integer

    Dim Ldown_x As Integer
    Dim Ldown_y As Integer
    Dim L_move_x As Integer
    Dim L_move_y As Integer

    ''' <summary>
    ''' These control arrays are Nothing until allocated and filled.
    ''' </summary>
    Private nameL() As Label
    Private koumokuL() As Label
    Private koumoku2L() As Label
    Private koumoku3L() As Label
    Public yakuT() As TextBox
    Public yakuCO() As ComboBox
    Public sidouT() As TextBox

    ''' <summary>
    ''' InitializeComponent must run before any designer control is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' components stays Nothing when no container was created, so the check avoids a null
            ' call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
