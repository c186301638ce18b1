<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DoctDataF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws, so the
        ' form's own handle and controls are still released.
        Try
            ' components stays Nothing when the designer adds no components. When disposing is
            ' False the call comes from finalization, and managed objects must not be touched
            ' then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents hosp_tenCO As System.Windows.Forms.ComboBox

#Region " フィールド "
	' 今インスタンス起動中のフォームを入れて置く変数
	Public Shared FormInstance As DoctDataF

	Private Imode As Integer			' 0:新規の時（追加ボタンで画面展開）
	' 1:更新ボタンの所では、　それ以外は
	' 開連：　最初からすぐ書き込めるモード
	Private Isubject As Integer			' それは何を表示するかを要求しているかを表す
	' 0:Doctor, 1: Department, 2: Description
	Private ShospCD_tel As String	' コード〜電話番号の連結データ
	Private SdoctCD_ID As String		' コード〜ID番号の連結データ
	Private IdepaCD_ID As Integer		' DepaCode が入る
	Private LdhdCD_ID As Integer		' dhd_level ID で、処方箋番号となるべきもの
	Private Skatakana As String		' カタカナ検索コードを保留しておく
	Private I_di_continue As Integer	' doct_ID のの値が得られない訳をここに格納している
	' def_val, OK_yet, term_error,  nofound
	Private Bcust_nameT As Boolean
	Private Bdoct_nameT As Boolean
	Private Inenrei_flug As Integer					' Display用
	''' <summary>
	''' A VB array bound is the highest index, so each of these colour arrays holds three entries, 0
	''' through 2.
	''' </summary>
	Dim Cdo_bg_color(2) As Color							' 背景色保存レジスタ
	Dim Cho_bg_color(2) As Color
	Dim Cde_bg_color(2) As Color
	''' <summary>
	''' Only this flag starts with an explicit value. The other fields start at the defaults: 0,
	''' Nothing or False.
	''' </summary>
	Dim Bup_down As Boolean = True							' Up ならTrue かコード大ならTrue
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, so that the controls above exist before anything uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
