' Declares the fields of the main form as one part of a designer-marked partial class: the
' designer's component container, group boxes and radio buttons whose events can be handled, a
' button, and a large set of private counters, flags, sizes and coordinates used by code in other
' parts of the class. Arrays of labels, text boxes, combo boxes and picture boxes are declared
' without size, so each stays Nothing until other code in the class creates it. A Shared field
' holds one mainF reference for the whole class.
Imports 調剤支援v12.utility
Imports System.Data.OleDb
Imports System

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are Public and declared without WithEvents, so other code can reach the tooltip and
    ''' file dialog directly, but no method can bind to their events with a Handles clause.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public fileOFD As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' WithEvents lets methods in any part of the partial class attach to the events of these group
    ''' boxes, radio buttons and the button through Handles clauses, while Friend limits access to
    ''' this assembly.
    ''' </summary>
    Friend WithEvents OtherMedicalGB As System.Windows.Forms.GroupBox
    Friend WithEvents otherMediRB3 As System.Windows.Forms.RadioButton
    Friend WithEvents otherMediRB2 As System.Windows.Forms.RadioButton
    Friend WithEvents otherMediRB1 As System.Windows.Forms.RadioButton
    Friend WithEvents otherMediRB0 As System.Windows.Forms.RadioButton
    Friend WithEvents DispensingGB As System.Windows.Forms.GroupBox
    Friend WithEvents DispensRB3 As System.Windows.Forms.RadioButton
    Friend WithEvents DispensRB2 As System.Windows.Forms.RadioButton
    Friend WithEvents DispensRB1 As System.Windows.Forms.RadioButton
    Friend WithEvents DispensRB0 As System.Windows.Forms.RadioButton
    Friend WithEvents dispeB As System.Windows.Forms.Button

    ''' <summary>
    ''' Both names in the comma list take the Integer type and start at zero until assigned.
    ''' </summary>
    Private Ix_form, Iy_form As Integer  'メインフォームのサイズ記録
    Private Ix_change_form As Integer    'メインフォームY幅調整
    Private Iy_change_form As Integer    'メインフォームY幅調整
    Private Ix_original_form As Integer  'メインフォームオリジナルX
    Private Iy_original_form As Integer  'メインフォームオリジナルY
    Private Sversion As String           'バージョン
    Private Iclick_col As Integer
    Private Iclick_row As Integer
    ''' <summary>
    ''' Boolean fields such as this one start as False until some method sets them.
    ''' </summary>
    Private Bdate_flug As Boolean         '日付保管庫

    Private Bdr_saiyou As Boolean 'ドロップダウンストップスイッチ(treeview使用後=false)
    Private Schoice_dr As String
    Private Ico_zaigata As Integer
    Private Bgrid_change As Boolean
    Private Byouhou_zorder As Boolean
    Private Bcons_drT_Sel As Boolean
    Private Badd_forcus As Boolean
    Private Brikika As Boolean
    Private IdrLI_zorder As Integer    'クリックされたインデックスは最上位にしたい
    Private Sdr_add As String          '選択された付加的要素
    Private Ij_kouCmbLeft As Integer '高額コンボの場所移動量
    Private Ij_kouCmbWidth As Integer
    Private Ij_page_suu As Integer      'ドロップダウンで作成したページ数
    Private Bj_last_page As Boolean
    Private Ij_kouhatu_suu As Integer
    Private Bj_kouhatu_pri As Boolean      '高額自動プリントフラグ
    Private Bkouhatu_page_change As Boolean
    Private Bj_info_pri As Boolean      '薬情自動プリントフラグ
    Private Binfo_page_change As Boolean

    Private Bsize_flug As Boolean       'ユーザーコントロール保管庫
    Private Iprint_mode As Integer
    Private Itack_index As Integer 'workSheet保管場所(手動) (grid変更用記録)
    Private SIratio As Single           '倍率
    Private Ibas_copy_suu As Integer    '文章セットでベース行数が足りない場合補完する行数(呼び出しに含める)
    Private Ico_copy_suu As Integer     '文章セットで補完行数はあるが書く場所を言及する(呼び出しに含める)
    Private Idr_copy_suu As Integer 'MIDに含める補完drの個数
    ''' <summary>
    ''' This is a two-dimensional string array with no bounds given, so it is Nothing until ReDim or
    ''' an assignment sizes it, and indexing it before then throws.
    ''' </summary>
    Private Sdr_data(,) As String   '文章セットdrデータを保管する
    ''' <summary>
    ''' Lheight and Itani_height are both Integer and start at zero.
    ''' </summary>
    Private Lheight, Itani_height As Integer
    Private SIscroll As Single      'サイズ低下率記録
    Private SInote_x As Single      'ノートのX(これはノートチェンジ時に記録する)
    Private SInote_y As Single      'ノートのY(これはノートチェンジ時に記録する)
    Private Bpaint As Boolean       'ペイント起動スイッチここがオンの状態でmoveイベントを起こすと絵が描けるなど//R/Cの区別
    Private SIend_iti As Single           '一時的な終端座標を記録//R/C好意
    Private Ldown_x As Integer
    Private Ldown_y As Integer
    Private L_move_x As Integer
    Private L_move_y As Integer

    ''' <summary>
    ''' Shared means a single field for the class, not one per form, so whichever code assigns it
    ''' decides which form every caller reaches; it is Nothing until assigned.
    ''' </summary>
    Public Shared FormInstance As mainF    '自分自身の参照を保持するShared変数(シングルトン)

    ''' <summary>
    ''' Unsized arrays, like the public ones below, hold Nothing until the class creates them, and
    ''' each element is Nothing until a control is stored there.
    ''' </summary>
    Private j_noL() As Label               'ラベル配列_ページ数ラベル配列
    Private j_pictureP() As PictureBox     '薬情画像パネル配列
    ''' <summary>
    ''' Public arrays are reachable from outside the form, so other classes can read them or replace
    ''' the controls they hold.
    ''' </summary>
    Public j_sikibetuT() As TextBox       'const型項目無しtext配列_識別配列      ※jは自由に書き足す事 
    Public j_youL() As Label           'const型ラベル配列_用法配列
    Public j_kaisibiT() As TextBox       'const型項目無しtext配列_開始日配列
    Public j_touyobiT() As TextBox       'const型項目無しtext配列_投与日配列
    Public j_cicleT() As TextBox       'const型項目無しtext配列_サイクル配列
    Public j_suuT() As TextBox       'const型項目無しtext配列_数量配列
    Public j_drugT() As TextBox       'const型項目無しtext配列_薬剤配列
    Public j_seibunT() As TextBox       'const型項目無しtext配列_成分配列
    Public j_kikimeT() As TextBox       'const型項目無しtext配列_効き目配列
    Public j_okiT() As TextBox       'const型項目無しtext配列_起床時配列
    Public j_asaT() As TextBox       'const型項目無しtext配列_朝食後配列
    Public j_hiruT() As TextBox       'const型項目無しtext配列_昼食後配列
    Public j_yuuT() As TextBox       'const型項目無しtext配列_夕食後配列
    Public j_neruT() As TextBox       'const型項目無しtext配列_就寝時配列
    Public j_youhouT() As TextBox       'const型項目無しtext配列_用法配列
    Public j_kouhatuCO() As ComboBox        'const型コンボボックス配列_用法配列
    Public j_sayouT() As TextBox       'const型項目無しtext配列_作用配列
    Public j_tyuuiT() As TextBox       'const型項目無しtext配列_注意事項配列
    Private no_positionL() As Label        '内服配列

    ''' <summary>
    ''' These integers start at zero and the strings start as Nothing until assigned.
    ''' </summary>
    Private Izai_J As Integer
    Private Idrug_J As Integer
    Private Ipage_J As Integer
    Private Idoc_dr_J As Integer
    Private Sdhd_J As String
    Private Sdoc_J As String
    Private Skamoku_J As String

    ''' <summary>
    ''' The colon puts a label array and a text box array on one line; they are still two separate
    ''' fields and can be sized independently.
    ''' </summary>
    Private acc_bas_addL() As Label : Private acc_bas_addT() As TextBox  '付加要素テキスト-基本的
    Private acc_co_addL() As Label : Private acc_co_addT() As TextBox  '付加要素テキスト-処方別
    Private acc_dr_addL() As Label : Private acc_dr_addT() As TextBox  '付加要素テキスト-医師別

    Private Ii_A As Integer      '変数伝達i設定用
    Private Ijump_A As Integer   'エラーに飛ぶJUMP指令
    Private IcolDrug As Integer
    Private IrowDrug As Integer
    ''' <summary>
    ''' This is an ordinary field rather than WithEvents, so any event wiring for the editing
    ''' control it holds must use AddHandler.
    ''' </summary>
    Private dataGridViewComboBox As System.Windows.Forms.DataGridViewComboBoxEditingControl
    ''' <summary>
    ''' The timer is declared here but not created, so it is Nothing until assigned.
    ''' </summary>
    Private TaToReadTI As Timer    '子プロセス終了検出

End Class
