' Holds the state of a Windows Forms main window: menu items declared WithEvents, plus private
' arrays and flags that the class's other members read and write. Option Strict Off permits
' implicit narrowing conversions and late binding anywhere in this class. The constructor builds
' the controls through InitializeComponent, and Dispose releases the component container before
' handing off to the base Form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Partial Class mainF
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Public WithEvents dummy2M As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' WithEvents means any Handles clause on these items stays attached when a new instance is
    ''' assigned to the field, so replace an item by assigning the field rather than a separate
    ''' variable.
    ''' </summary>
    Public WithEvents insu_expectM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents insuM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents queryM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents rece_mainteM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents rece_meisaiM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents rece_seikyuM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents receM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents data_custM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents data_doctM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents dummy1M As System.Windows.Forms.ToolStripSeparator
    Public WithEvents data_drugM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents dataM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents set_initialM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents set_youM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents set_dxM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents set_taiM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents set_netM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents setM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_drug_newM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_drug_updateM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_drugM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_ini_M As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_ini_dxM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_ini_taiM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_iniM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_backM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_rollbackM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainte_publicM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mainteM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    ''' <summary>
    ''' A VB array declaration gives the upper bound, not the length, so (3) means indices 0 to 3,
    ''' four elements.
    ''' </summary>
    Private I_ii_continue(3) As Integer
    Private Steisei_mozi As String = ""
    Private Iback_suu(2, 1) As Integer
    ''' <summary>
    ''' Sback_zai_data(2, 9, 79) holds 3 × 10 × 80 = 2400 strings; unlike the scalar string fields
    ''' initialised to "", every array element starts as Nothing.
    ''' </summary>
    Private Sback_zai_data(2, 9, 79) As String
    ''' <summary>
    ''' Sback_drug_data has 3 × 9 × 80 = 2160 elements, one fewer in the middle dimension than
    ''' Sback_zai_data.
    ''' </summary>
    Private Sback_drug_data(2, 8, 79) As String
    Private Sback_bunkatu(3, 79) As String
    Private Sdel_ID As String = ""
    Private Shutan_DX(4, 1) As String
    ''' <summary>
    ''' Elements of Date arrays start at Date.MinValue until assigned.
    ''' </summary>
    Private Dpr_Date(4) As Date
    Private Dco_Date(4) As Date
    Private Skubun_DX(2) As String
    Private Sbas_add_keep(3) As String
    Private Sco_add_keep(3) As String
    Private Idispe_Keep(2, 5) As Integer
    Private Bteisei_kako(2) As Boolean
    Private Ldel_futankin(2) As Long
    Private Idr_choice As Integer = 0
    Private Idr_kind As Integer = 0
    Private Icomm_suu(2) As Integer
    Private Scomm_data(2, 2, 79) As String
    Private Sbasis_ku(2) As String
    Private Bteisei(2) As Boolean
    Private Bchange_C_index(2) As Boolean
    Private Bpic_zorder(2) As Boolean
    Private Sadd_seizai(2) As String
    Private Bkokugen(2) As Boolean
    Private Lkokugen_kin(2) As Integer
    Private Brougen(2) As Boolean
    Private Bsyokumu(2) As Boolean
    Private Bzikogen(2) As Boolean
    Private Stekisidou(2) As String
    Private Bdo_bunkatu(3) As Boolean
    Private Sbunkatu(3) As String
    Private Ibunkatu(3) As Integer
    Private Itokusyu_suu(2, 1) As Integer
    Private Igen_suu(2) As Integer
    Private Lkanzya_futan(2) As Integer
    Private Llocal_bear(2) As Integer
    ''' <summary>
    ''' Ij_page_dr_suu is the only integer field here that starts at a non-zero value.
    ''' </summary>
    Private Ij_page_dr_suu As Integer = 5
    Private Ifocus_flug(1) As Integer
    ''' <summary>
    ''' Bup_down starts True, while the other Boolean fields start False.
    ''' </summary>
    Private Bup_down As Boolean = True
    ''' <summary>
    ''' Color array elements start as Color.Empty until assigned.
    ''' </summary>
    Private Cbg_color(2) As System.Drawing.Color
    Private Bkeisan As Boolean = False
    Private BautoPrint(2) As Boolean
    Private Syouhou_data(2, 3, 79) As String
    Private ScustID As String = ""
    Private BdatagridCO As Boolean = False

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor; InitializeComponent must
    ''' run before any control field is used.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so managed components are released
        ' only then and not during finalisation.
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not Disposing is True, so the Form always does its own
        ' cleanup.
        MyBase.Dispose(Disposing)
    End Sub
End Class
