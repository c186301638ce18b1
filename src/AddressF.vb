Option Strict Off
Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' Patient data pop-up. It reloads on every activation and closes on Delete or loss of focus. Any
''' resize is undone on the next paint.
''' </summary>
Friend Class AddressF
	Inherits System.Windows.Forms.Form
	'**********************************************************************
	'　機能   患者データフォーム
	'　
	'　関数名 フォームのオートリサイズ
	'　
	'　作成日　2008/3/11
	'　
	'　戻り値説明
	'
	'　備考　フォームにコントロールが貼り付けられていて、
	'　　　　　　その上でフォームがリサイズされることを前提
	'　
	'********************************************************************************

	'一つのフォームで複数のコントロールを収縮させるので
	'フォームの大きさは一か所で一元管理する必要あり
	'下項目の三つの関数で処理している
	Dim Bsize_flug As Boolean
	''' <summary>
	''' Size captured once in Form_Initialize, before any resize. Paint restores the form to
	''' it.
	''' </summary>
	Dim Ix_original_form As Integer
	Dim Iy_original_form As Integer


    Private Sub AddressF_Activated(ByVal sender As Object, _
                 ByVal e As System.EventArgs) Handles Me.Activated
        '*******************************
        '　機能   患者データ表示
        '
        '　関数名 AddressF_Activated
        '
        '　戻り値 なし
        '
        '　機能説明 アクティブになった時
        '
        '　備考   
        '　作成日 2008/08/25 
        '********************************
        Dim Mst_con As OleDbConnection
        Dim Mst_cmm As OleDbCommand
        Dim n_nenrei As Integer

        '接続文字
        Mst_con = mainB.OpenNewTyouzaiCON

        Mst_cmm = New OleDbCommand
        '患者データ読込み
        Try
            With Mst_cmm
                .Connection = Mst_con
                '患者データ読込み
                .CommandText = SqlB.SdataCustSQL("*", mainB.Scust_name, 2)
                .Parameters.AddWithValue("?", If(mainB.Scust_name, ""))
                ' If several rows match, the last row's values stay. If none match, the labels
                ' keep their previous text.
                Dim Mst_dtr As OleDbDataReader = .ExecuteReader
                While Mst_dtr.Read()
                    ' Age is taken against today's date, passed as a "yyyy/MM/dd" string.
                    n_nenrei = InsuB.AcquNenreiInsu(1, Format(Now, "yyyy/MM/dd"), Mst_dtr("IC_birthdate"))
                    addressL0.Text = Mst_dtr("IC_customer") '名前 
                    addressL1.Text = MG_reseB7.ConvSeibetuMG(False, Usefle.LeftStrS(Mst_dtr("IC_distinction"), "-")) '性別
                    addressL2.Text = InsuB.ConvTelInsu(Mst_dtr("IC_custTelID"))
                    addressL3.Text = Usefle.StrCheck(Mst_dtr("IC_address"))
                    addressL4.Text = Format(n_nenrei, "") '年齢
                    If IsDate(Mst_dtr("IC_birthdate")) Then addressL5.Text = Usefle.DateJapan(Mst_dtr("IC_birthdate"), 1) '生年月日(和暦)
                End While

                If Mst_dtr.IsClosed = False Then
                    Mst_dtr.Close()
                End If

            End With
        Catch ex As Exception
            MsgBox("患者データの読込みに失敗しました。" & vbCrLf & ex.Message)
            If Me.IsDisposed = False Then Me.Close()
        Finally
            ' Runs even when the query throws, so the command and connection are always released.
            If Mst_cmm IsNot Nothing Then
                Mst_cmm.Dispose()
            End If
            mainB.CloseNewTyouzaiCON(Mst_con)
        End Try

    End Sub

	''' <summary>
	''' Runs from the constructor right after InitializeComponent, so Width and Height are still the
	''' designer size. The centred position set here is replaced by Load and Paint.
	''' </summary>
	Private Sub Form_Initialize()
		'******************************************
		'　機能   Form_Initialize（デザイナーサポート用ルーチン）
		'
		'　関数名　
		'
		'　機能説明　フォームの大きさと位置の初期化
		'
		'******************************************
		
		'上で宣言したいるフォームの大きさを保存するための変数へ、初期化時の大きさを保存
		'ここは１回のみ
		With Me
			Me.Bsize_flug = True
			Me.Ix_original_form = .Width
			Me.Iy_original_form = .Height
			
			If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width < .Width Then
				.Left = 0
			Else
				.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - .Width) / 2
			End If 
			If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height < .Height Then
				.Top = 0
			Else
				.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - .Height) / 2
			End If 
		End With 
	End Sub
	
	Private Sub Address7_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
		Dim Shift As Integer = e.KeyData \ &H10000
        '******************************************************
        '　機能   Deleteキーでフォームを閉じる
        '　関数名 フォーム
        '　戻り値なし
        '　備考   
        '　作成日 2008/2/1
        '******************************************************
		If KeyCode = System.Windows.Forms.Keys.Delete Then
			KeyCode = 0
			If Me Is Nothing = False Then Me.Close()
			' Focus returns to this control only when it is enabled.
			If mainF.cons_custCO0.Enabled = True Then mainF.cons_custCO0.Focus()
		End If 
	End Sub
	
	Private Sub Address7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'********************************************************
		'　機能 この画面がひらかれた時
		'　関数名 フォームのロード
		'　戻り値
		'　作成日 2008/9/8
		'　備考
		'********************************************************
		'二重起動をチェック
		Dim Winapltcheck As New Threading.Mutex(False, Application.ProductName)
		' A zero timeout tests the mutex without waiting. The handle is closed in both branches.
		If Winapltcheck.WaitOne(0, False) = False Then
			'既に起動していると判断
			MsgBox("二重起動はできません。")
			Call Me.Close() 'アプリケーションを終了
			Winapltcheck.Close()
			Exit Sub
		Else
			Winapltcheck.Close()
		End If
		
		Me.Left = 0
		If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height < Me.Height Then 
			Me.Top = 0
		Else 
			' Uses Bounds, not WorkingArea, so the bottom edge sits at the screen's full height.
			' Example: 1080 high, form 110 gives Top 970.
			Me.Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height
		End If 
	End Sub
	
	Private Sub Address7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
		'******************************************************
		'　機能   フォーカスを失った時にフォームを閉じる
		'　関数名 フォーム
		'　戻り値なし
		'　備考   
		'　作成日　2008/2/1
		'******************************************************
		' Under Mono a loss of focus also comes while the focus stays here: when the desktop moves
		' its focus from the main window to this one as it opens, and when the close itself destroys
		' the window. Only a loss that takes the focus out of the form closes it, and only once.
		If Me Is Nothing = False And Me.Disposing = False And Me.ContainsFocus = False Then Me.Close()
	End Sub
	
	Private Sub Address7_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
		'******************************************
		'　機能   Ｆ_Paint（フォームサイズを原寸に復帰）
		'　関数名 Me_Paint
		'　戻り値なし
		'　備考   
		'　作成日 2008/03/11
		'******************************************
		
		'フォームの位置を左下に設定
        If Me.Bsize_flug = True Then
            ' Cleared first so that a Resize raised by the size change below can set it again.
            Me.Bsize_flug = False '関数の頭で抜ける用の変数
            With Me
                .Width = Me.Ix_original_form
                .Height = Me.Iy_original_form
                .Left = 0
                If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height < .Height Then
                    .Top = 0
                Else
                    .Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - .Height
                End If
            End With
        End If
	End Sub
	
	Private Sub AddressF_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		'******************************************
		'　機能   フォームサイズ変更後の処理（コントロールのリサイズ）
		'　関数名 Me_Resize
		'　戻り値なし
		'　備考   Me_Paintではなくこの関数でコントロールの拡大縮小を行うと
		'　　　　　リサイズ中のコントロールの動きが滑らかだが描画がちらつく
		'　作成日 2008/03/11
		'******************************************
		
		'フォームサイズ変更に伴う各Controlのリサイズ
		Bsize_flug = True 'フォームの原寸復帰のフラグ
		' Refresh forces an immediate Paint, which snaps the size back and re-pins the form
		' bottom-left.
		Me.Refresh()
	End Sub
End Class
