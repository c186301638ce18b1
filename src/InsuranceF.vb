' Declares a Windows Forms form, marked with the designer-generated attribute and split across
' partial declarations. Its shown part holds only a components container and private per-form
' state: integer counters and coordinates, string and Boolean flags, a Single, and several arrays,
' including one of picture boxes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as Nothing until something is assigned; its IContainer type lets any container
    ''' implementation be stored.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dim at class level makes each field Private to one form instance; Integers start at 0,
    ''' Booleans at False and Strings at Nothing, not an empty string.
    ''' </summary>
    Dim Istate_i As Integer
    Dim Sfile_name As String
    Dim Ihen_kind As Integer, Skakutyou As String
    Dim Ihen_flug As Integer, Bhen_LI_flug As Boolean
    Dim Ihen_kikan As Integer, Ihenrei_suu As Integer
    Dim Shen_yakkyoku As String
    ''' <summary>
    ''' Array fields like this one start as Nothing, so they must be assigned or ReDim'd before any
    ''' element or Length is read, or a NullReferenceException is thrown.
    ''' </summary>
    Dim Ihen_list_id As Integer, Shen_rece_data() As String, Shenrei_mozi As String
    Dim Bmg_rese As Boolean
    Dim Ipay_kikan As Integer, Irece_kensuu As Integer, Lrece_goukei As Integer, Serror As String
    Dim Srece_data() As String
    Dim Idisk_suu As Integer
    Dim Bpresent As Boolean
    Dim Scust_ID() As String, Skasan_time As String
    Dim B_all_print As Boolean, Binspect As Boolean
    ''' <summary>
    ''' Starts at 0.0, so multiplying by it before it is assigned gives 0.
    ''' </summary>
    Dim Ipaper_suu As Integer, SIpic_bai As Single
    Dim Bkihon As Boolean, Bcancel As Boolean, Bkokuho As Boolean, SjisX0208 As String
    Dim Iheiyou As Integer
    Dim Ikouhi_count As Integer
    Dim Barrange As Boolean
    Dim BDX_sitei_nasi As Boolean
    Dim SDX_print As String
    Dim Ig_index As Integer
    Dim Sg_mozi As String
    Dim Bform_key As Boolean, Ix_form As Integer, Iy_form As Integer
    Dim Ix_change_form As Integer, Iy_change_form As Integer
    Dim Ix_original_form As Integer, Iy_original_form As Integer
    Dim SRE_ID_r() As String, Skihon_r As String, SREmemo_r As String
    Dim Bkokugen As Boolean, Brougen As Boolean, Bsyokumu As Boolean, Bzikogen As Boolean
    Dim Izikogen As Integer
    Dim Spublic3_r As String, Saccept3_r As String, Bsyohou As Boolean
    Dim Iflug1_r() As Integer, Sflug2_r() As String, Iflug3_r() As Integer, Iflug4_r() As Integer
    Dim Bsame As Boolean
    Dim Isame As Integer
    Dim S_Kkasan_mg As String, I_Kkasan_ten() As Integer, I_Kkasan_suu() As Integer, S_Kkasan_mozi As String
    Dim S_Yakugaku_mg As String, I_Yakugaku_ten() As Integer, I_Yakugaku_suu() As Integer, S_Yakugaku_mozi As String

    ''' <summary>
    ''' Nothing until allocated; after a ReDim, each PictureBox element stays Nothing until a
    ''' control is stored in it.
    ''' </summary>
    Dim paperP() As PictureBox
    Dim SHpage_array As Integer
    Dim Binsufrm_act As Boolean
    Dim Btekiyou_print As Boolean
    Dim Idown_x As Integer, Idown_y As Integer, I_move_x As Integer, I_move_y As Integer

End Class
