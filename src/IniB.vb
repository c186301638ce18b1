Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO.StreamReader
Imports System.Math
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Imports System


''' <summary>
''' Keeps the program's settings in public module fields and moves them between memory and several
''' comma-separated text files under SinfoDir\TaData. Most settings groups have a WRITE routine that
''' builds tagged lines, a READ routine that maps fields back by position, and a RESET routine that
''' fills defaults. Each line starts with a two-letter tag and a comma, and readers dispatch on
''' Left(line, 2), so the field order a writer uses must match the indexes its reader passes to
''' SeekStrRight. Tags only mean something inside their own file: GA, YA and PR each appear in more
''' than one file with different layouts. The RESET routines do not write settings files, except
''' INI_DX_RESET, so a reset becomes permanent only when the matching WRITE runs. INI_VD_REKI packs
''' and unpacks one field of VDini.dat, and FolderAccess widens the ACL of the application folder.
''' </summary>
Module IniB
    Public Sbase_code As String
    Public Sbase_add As String
    Public S_mayaku As String
    Public S_yakuzai As String
    ''' <summary>
    ''' Field 5 of the IK line when that line has at least 16 fields; a shorter IK line has no slot
    ''' for it, so INI_I_READ copies C_tenmei in its place.
    ''' </summary>
    Public S_YakkyokuName As String
    Public Bguide As Boolean
    Public Bsort As Boolean
    Public Bmsgbox As Boolean
    Public Bmain_winsize As Boolean
    Public Binput_style As Boolean
    Public Bdoct_sort As Boolean
    Public I_li_fontsize As Integer
    Public I_co_fontsize As Integer
    Public I_gr_fontsize As Integer
    Public Bsyn_zyou As Boolean
    Public Bsyn_stock As Boolean
    Public Spic_dir As String
    Public Ikiroku As Integer
    Public Izyouhou As Integer
    Public Ireceipt As Integer
    Public Bpicture As Boolean
    ''' <summary>
    ''' Six values, indexes 0 to 5, stored as fields 6 to 11 of the IJ line in Init.dat and as
    ''' fields 1 to 6 of the ZY line in TTInit.dat; both INI_I_RESET and INI_TaTo_RESET set 18, 18,
    ''' 40, 5, 200, 200.
    ''' </summary>
    Public SIimg_iti(5) As Single
    ''' <summary>
    ''' Declared as String, so when INI_I_RESET assigns False, Option Strict Off stores the text
    ''' "False", which is then written unchanged as IJ field 12.
    ''' </summary>
    Public Bfukuyaku As String
    Public Sfukuyaku As String
    Public Bzyou_color As Boolean
    Public Bzyou_divide As Boolean
    Public Brece_qr As Boolean = False
    ''' <summary>
    ''' Kept out of Init.dat, in State\JyouInfo.dat: an empty value deletes that file on write, and
    ''' a read that finds no file leaves the value in memory untouched.
    ''' </summary>
    Public Sj_info As String = ""
    Public I_men_yoko As Integer
    Public I_men_tate As Integer
    Public SI_offset_x As Single
    Public SI_offset_y As Single
    Public SI_men_width As Single
    Public SI_men_height As Single
    Public SI_text_width As Single
    Public I_fontsize As Integer
    Public Btack_color As Boolean
    Public Btack_kounou As Boolean
    Public Btack_picture As Boolean
    Public Btack_comment As Boolean
    Public Sback_dir As String
    Public Sreceipty_dirS As String
    Public Sreceipty_dirK As String
    ''' <summary>
    ''' INI_I_RESET sets 1 in a 32-bit process and 2 in a 64-bit one; the CN line stores it as its
    ''' only field.
    ''' </summary>
    Public I_db_connect As Integer 'ODBCプロバイダー
    Public B_db_error As Boolean = False
    ''' <summary>
    ''' Two flags read from the last two fields of the PR line in DXInit.dat, whichever of the four
    ''' PR layouts that line uses; an empty field gives False.
    ''' </summary>
    Public Breki_pr(1) As Boolean
    ''' <summary>
    ''' Six names from the YA line of DXInit.dat; the SE line of TTInit.dat stores only indexes 0 to
    ''' 4, so index 5 comes from DXInit.dat alone.
    ''' </summary>
    Public Szaisi_name(5) As String
    Public Sreki_zyouhou As String
    Public Spr_nameM As String
    ''' <summary>
    ''' Indexes 0 to 4 come from the PR line of DXInit.dat and index 5 from the LA line of
    ''' VDini.dat; the PR line of TTInit.dat also carries indexes 0, 1 and 5, so whichever file is
    ''' read last sets them.
    ''' </summary>
    Public Spr_name(5) As String
    ''' <summary>
    ''' Paired with Spr_name 0 to 4; only the 12-field PR layout of DXInit.dat stores these values,
    ''' and every shorter layout forces 100.
    ''' </summary>
    Public SIpr_bairitu(5) As Single
    Public SstockFile As String
    Public IparTyan_flug As Integer
    ''' <summary>
    ''' Five directory and flag pairs stored alternately on the TD line; INI_TAI_READ appends a
    ''' trailing backslash to each directory, and INI_TAI_RESET points all five at SinfoDir\TaTai\.
    ''' </summary>
    Public Sout_dir(4) As String
    Public Bsize_auto(4) As Boolean
    Public Itai_flug As Integer
    Public Btai_auto As Boolean
    Public Ball_suu_print As Boolean
    Public Btai_hosp_print As Boolean
    Public Bnai_auto As Boolean
    Public Bton_auto As Boolean
    Public Bgai_auto As Boolean
    ''' <summary>
    ''' Eight strings on the TY line of DX_tai.dat; INI_TAI_RESET fills "5", "5", "4", "3", "2",
    ''' "2", "1", "1".
    ''' </summary>
    Public Syakuseki(7) As String
    Public Skikime(,) As String
    Public Lkiki_suu As Integer
    ''' <summary>
    ''' Each of these three arrays holds six integers, written as fields 1 to 6 of the NA, GA or TO
    ''' line, with that group's image string (Simg_nai, Simg_gai, Simg_ton) as field 7.
    ''' </summary>
    Public Lcolor_nai(5) As Integer
    Public Lcolor_gai(5) As Integer
    Public Lcolor_ton(5) As Integer

    ''' <summary>
    ''' Starts at 0 here, but INI_TAI_RESET sets 2; it is the single field of the BL line.
    ''' </summary>
    Public Itai_blank As Integer = 0
    Public Simg_nai As String
    Public Simg_gai As String
    Public Simg_ton As String
    Public Simg_blank As String
    ''' <summary>
    ''' These five-element arrays hold one entry per P0 to P4 line of DX_tai.dat, with index g
    ''' matching the digit in the tag.
    ''' </summary>
    Public Ibairitu(4) As Integer
    Public Ix_offset(4) As Integer
    Public Iy_offset(4) As Integer
    Public Spr_name_ta(4) As String
    Public IpaperSou_ta(4) As Integer
    Public SpaperSize_ta(4) As String
    Public Bdirection_ta(4) As Boolean
    Public StyouDB_Sien As String
    Public SdrugDB_Sien As String
    Public SrekiDB_Sien As String
    Public SyouhouDB As String
    Public SyakusokuDB As String
    ''' <summary>
    ''' Both flags form the NM line of NETini.dat; BalwaysOpen keeps its current value when its
    ''' field is empty on reading.
    ''' </summary>
    Public BmainPC As Boolean = True
    Public BalwaysOpen As Boolean = False
    Public SIx_PaperSize As Single
    Public SIy_PaperSize As Single
    Public SIx_PrinterOffset As Single
    Public SIy_PrinterOffset As Single
    ''' <summary>
    ''' Seven font names on the FO line of VDini.dat; the PR line of TTInit.dat overwrites only
    ''' indexes 0, 1, 5 and 6.
    ''' </summary>
    Public Spr_font(6) As String
    Public Ipr_PaperSource(5) As Integer
    Public Bpr_auto(3) As Boolean
    Public Spr_co_mozi(1) As String
    Public Bpr_tai(2) As Boolean
    ''' <summary>
    ''' Starts at 7, which INI_VD_RESET also restores; the EX line is read with Val, so an empty
    ''' field gives 0 rather than 7.
    ''' </summary>
    Public SHexpect_suu As Short = 7
    Public Bmirror As Boolean = False
    Public Smirror_folder As String = ""
    Public Breki_syohou As Boolean = False
    Public Breki_electron As Boolean = False
    Public Breki_access As Boolean
    Public Sreki_admini_p As String
    Public Sreki_db_p As String
    ''' <summary>
    ''' Parallel name and path arrays filled by INI_VD_REKI; they start with one empty entry, which
    ''' the packing step skips, and become Nothing after unpacking a text that holds no entries.
    ''' </summary>
    Public Sreki_entry_n() As String = {""}
    Public Sreki_entry_p() As String = {""}
    Public Bvisi_drug As Boolean = True

#Region "INI_WRITE"
    ''' <summary>
    ''' Builds the whole of DX_tai.dat in memory as tagged lines (NA, GA, TO, P0 to P4, TA, TD, TY,
    ''' BL), replaces the file, then saves Simg_blank to TaiComment.dat in shift_jis. INI_TAI_READ
    ''' reads the same positions back, so any field added here needs the matching index added there.
    ''' </summary>
    Public Sub INI_TAI_WRITE()
        On Error GoTo Result
        Dim g As Integer
        Dim Ifileno As Integer
        Dim Scolor_write As String
        Dim S As String = ""
        Dim Sline As String
        Dim SlineG As String
        Dim SlineT As String

        ' Each group line holds six integers and then its image string, so the image always lands
        ' in field 7; e.g. "NA,a0,a1,a2,a3,a4,a5,img," is read back with fields 1 to 6 as the
        ' integers.
        Scolor_write = "NA,"
        SlineG = "GA,"
        SlineT = "TO,"
        For g = 0 To 5
            ' Format with an empty pattern gives the plain general text of the number, so an
            ' integer such as 12451840 is written without separators.
            Scolor_write = Scolor_write & Format(Lcolor_nai(g), "") & ","
            SlineG = SlineG & Format(Lcolor_gai(g), "") & ","
            SlineT = SlineT & Format(Lcolor_ton(g), "") & ","
        Next
        Scolor_write = Scolor_write & Simg_nai & "," & vbCrLf
        SlineG = SlineG & Simg_gai & "," & vbCrLf
        SlineT = SlineT & Simg_ton & "," & vbCrLf
        S = Scolor_write & SlineG & SlineT

        ' One P line per index g with seven fields: scale, x offset, y offset, printer name, paper
        ' source, paper size, direction. INI_TAI_READ has a separate case for each of P0 to P4, so
        ' a sixth index needs a new reader case as well.
        For g = 0 To 4
            Sline = "P" & g & "," & Format(Ibairitu(g), "") & "," & Format(Ix_offset(g), "") & "," & Format(Iy_offset(g), "") & "," & Spr_name_ta(g) & "," & Format(IpaperSou_ta(g), "") & "," & SpaperSize_ta(g) & "," & Bdirection_ta(g) & "," & vbCrLf
            S = S & Sline
        Next
        Sline = "TA,"
        ' Eight fields; on reading, a 0 or empty value in field 4 or 6 is replaced by 3 or 1, and
        ' empty fields 5, 7 and 8 get fixed defaults.
        Sline = Sline & Bnai_auto & "," & Bton_auto & "," & Bgai_auto & "," & Format(Itai_flug, "") & "," & Btai_auto & "," & Format(IparTyan_flug, "") & "," & Ball_suu_print & "," & Btai_hosp_print & "," & vbCrLf
        S = S & Sline
        Sline = "TD,"
        ' Directory and flag alternate, so directory g lands in field 2g+1 and its flag in field
        ' 2g+2; for g = 3 that gives fields 7 and 8.
        For g = 0 To 4
            Sline = Sline & Sout_dir(g) & "," & Bsize_auto(g) & ","
        Next
        S = S & Sline & vbCrLf
        Sline = "TY,"
        For g = 0 To 7
            Sline = Sline & Syakuseki(g) & ","
        Next
        S = S & Sline & vbCrLf
        Sline = "BL,"
        Sline = Sline & Itai_blank & ","
        S = S & Sline & vbCrLf

        ' If the delete raises error 75, the handler resumes at the next statement and the Output
        ' open still overwrites the file's contents.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\DX_tai.dat") Then
            My.Computer.FileSystem.DeleteFile(SinfoDir & "\TaData\Initial\DX_tai.dat")
        End If
        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\DX_tai.dat", OpenMode.Output)
        ' S already ends with vbCrLf and PrintLine adds another, so the file ends with an empty
        ' line; readers ignore it because an empty tag matches no Case.
        PrintLine(Ifileno, S)
        FileClose(Ifileno)

        ' Simg_blank gets its own file, so commas or line breaks in it cannot shift the fields of
        ' DX_tai.dat; False overwrites instead of appending.
        My.Computer.FileSystem.WriteAllText(SinfoDir & "\TaData\Initial\TaiComment.dat", Simg_blank, False, System.Text.Encoding.GetEncoding("shift_jis"))

        Exit Sub

Result:
        ' Error 58 is "file already exists" and 75 "path/file access error"; Resume Next continues
        ' after the failing statement without a message, while any other error is shown with its
        ' number and the file number is closed.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
            FileClose(Ifileno)
        End If
    End Sub

    ''' <summary>
    ''' Writes the general settings to Init.dat as five lines (IK, IJ, IT, IB, CN) whose field
    ''' positions INI_I_READ reads back, then either stores Sj_info in JyouInfo.dat or removes that
    ''' file when Sj_info is empty.
    ''' </summary>
    Public Sub INI_I_WRITE()
        On Error GoTo Result
        Dim g As Integer
        Dim Ifileno As Integer
        Dim S As String = ""
        Dim Sline1 As String
        Dim Sline2 As String
        Dim Sline3 As String
        Dim Sline4 As String
        Dim Sline5 As String

        ' The IK line carries 17 fields with Bitti_combo as field 17; INI_I_READ decides between
        ' this layout and two shorter ones by checking whether fields 16 and 17 are empty.
        Sline1 = "IK,"
        Sline1 = Sline1 & Sbase_code & ","
        Sline1 = Sline1 & Sbase_add & ","
        Sline1 = Sline1 & S_mayaku & ","
        Sline1 = Sline1 & S_yakuzai & ","
        Sline1 = Sline1 & S_YakkyokuName & ","
        ' Booleans concatenate as "True" or "False", and the readers turn that text back into
        ' Boolean through implicit conversion under Option Strict Off.
        Sline1 = Sline1 & Bguide & ","
        Sline1 = Sline1 & Bsort & ","
        Sline1 = Sline1 & Bmsgbox & ","
        Sline1 = Sline1 & Bmain_winsize & ","
        Sline1 = Sline1 & Binput_style & ","
        Sline1 = Sline1 & Bdoct_sort & ","
        Sline1 = Sline1 & Format(I_li_fontsize, "") & ","
        Sline1 = Sline1 & Format(I_co_fontsize, "") & ","
        Sline1 = Sline1 & Format(I_gr_fontsize, "") & ","
        Sline1 = Sline1 & Bsyn_zyou & ","
        Sline1 = Sline1 & Bsyn_stock & ","
        Sline1 = Sline1 & Bitti_combo & ","

        ' The IJ line carries 16 fields: SIimg_iti fills fields 6 to 11, so Bfukuyaku is field 12,
        ' Sfukuyaku 13, Bzyou_color 14, Bzyou_divide 15 and Brece_qr 16.
        Sline2 = "IJ,"
        Sline2 = Sline2 & Spic_dir & ","
        Sline2 = Sline2 & Format(Ikiroku, "") & ","
        Sline2 = Sline2 & Format(Izyouhou, "") & ","
        Sline2 = Sline2 & Format(Ireceipt, "") & ","
        Sline2 = Sline2 & Bpicture & ","
        For g = 0 To 5
            Sline2 = Sline2 & Format(SIimg_iti(g), "") & ","
        Next
        Sline2 = Sline2 & Bfukuyaku & ","
        Sline2 = Sline2 & Sfukuyaku & ","
        Sline2 = Sline2 & Bzyou_color & ","
        Sline2 = Sline2 & Bzyou_divide & ","
        Sline2 = Sline2 & Brece_qr & ","

        ' The IT line uses the same twelve fields in the same order as the TE line that
        ' INI_TaTo_WRITE writes.
        Sline3 = "IT,"
        Sline3 = Sline3 & Format(I_men_yoko, "") & ","
        Sline3 = Sline3 & Format(I_men_tate, "") & ","
        Sline3 = Sline3 & Format(SI_offset_x, "") & ","
        Sline3 = Sline3 & Format(SI_offset_y, "") & ","
        Sline3 = Sline3 & Format(SI_men_width, "") & ","
        Sline3 = Sline3 & Format(SI_men_height, "") & ","
        Sline3 = Sline3 & Format(SI_text_width, "") & ","
        Sline3 = Sline3 & Format(I_fontsize, "") & ","
        Sline3 = Sline3 & Btack_color & ","
        Sline3 = Sline3 & Btack_kounou & ","
        Sline3 = Sline3 & Btack_picture & ","
        Sline3 = Sline3 & Btack_comment & ","

        ' Three paths; on reading, an empty second or third field is replaced by "a:".
        Sline4 = "IB,"
        Sline4 = Sline4 & Sback_dir & ","
        Sline4 = Sline4 & Sreceipty_dirS & ","
        Sline4 = Sline4 & Sreceipty_dirK & ","

        Sline5 = "CN,"
        Sline5 = Sline5 & Format(I_db_connect, "") & ","

        S = S & Sline1 & vbCrLf
        S = S & Sline2 & vbCrLf
        S = S & Sline3 & vbCrLf
        S = S & Sline4 & vbCrLf
        S = S & Sline5 & vbCrLf

        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\Init.dat") Then
            My.Computer.FileSystem.DeleteFile(SinfoDir & "\TaData\Initial\Init.dat")
        End If
        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\Init.dat", OpenMode.Output)
        PrintLine(Ifileno, S)
        FileClose(Ifileno)

        ' Empty Sj_info removes JyouInfo.dat rather than writing an empty file, so a later read
        ' finds no file and keeps whatever Sj_info holds then.
        If Len(Sj_info) > 0 Then
            My.Computer.FileSystem.WriteAllText(SinfoDir & "\TaData\State\JyouInfo.dat", Sj_info, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Else
            If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\JyouInfo.dat") Then
                My.Computer.FileSystem.DeleteFile(SinfoDir & "\TaData\State\JyouInfo.dat")
            End If
        End If

        Exit Sub

Result:
        ' Same policy as INI_TAI_WRITE: errors 58 and 75 are passed over silently, and every other
        ' error is reported and closes the file number.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
            FileClose(Ifileno)
        End If
    End Sub
#End Region

#Region "INI_READ"
    ''' <summary>
    ''' Reads Init.dat line by line, dispatching on the two-letter tag, and fills the general
    ''' settings. Some empty trailing fields get defaults, and an empty field flagged as missing
    ''' makes INI_I_WRITE rewrite the file in the full layout. There is no error handler: a missing
    ''' file, an empty field converted to Boolean, or a non-numeric field passed to CShort raises to
    ''' the caller, which receives the file number through the ByRef IfileNo.
    ''' </summary>
    Public Sub INI_I_READ(ByRef IfileNo As Integer)
        Dim Sline As String
        Dim Sline2 As String
        Dim Bmissing As Boolean
        Dim Inum As Integer
        IfileNo = FreeFile()
        FileOpen(IfileNo, SinfoDir & "\TaData\Initial\Init.dat", OpenMode.Input)
        Do Until EOF(IfileNo)
            Sline = LineInput(IfileNo)
            Sline2 = Left(Sline, 2)
            Select Case Sline2
                Case "IK"
                    ' The layout is chosen by the last non-empty field. Empty field 16 means the
                    ' 15-field layout with no S_YakkyokuName slot, so every later value sits one
                    ' position earlier than in the full layout and C_tenmei stands in for the
                    ' name; e.g. Bguide is field 5 here but field 6 otherwise.
                    If SeekStrRight(Sline, ",", 16) = "" Then
                        ' Bmissing only schedules the rewrite after the loop; the values read here
                        ' are used as they are.
                        Bmissing = True
                        Sbase_code = SeekStrRight(Sline, ",", 1)
                        Sbase_add = SeekStrRight(Sline, ",", 2)
                        S_mayaku = SeekStrRight(Sline, ",", 3)
                        S_yakuzai = SeekStrRight(Sline, ",", 4)
                        S_YakkyokuName = C_tenmei
                        Bguide = SeekStrRight(Sline, ",", 5)
                        Bsort = SeekStrRight(Sline, ",", 6)
                        Bmsgbox = SeekStrRight(Sline, ",", 7)
                        Bmain_winsize = SeekStrRight(Sline, ",", 8)
                        Binput_style = SeekStrRight(Sline, ",", 9)
                        Bdoct_sort = SeekStrRight(Sline, ",", 10)
                        ' CShort raises for empty or non-numeric text and for values above 32767,
                        ' and there is no handler to catch it.
                        I_li_fontsize = CShort(SeekStrRight(Sline, ",", 11))
                        I_co_fontsize = CShort(SeekStrRight(Sline, ",", 12))
                        I_gr_fontsize = CShort(SeekStrRight(Sline, ",", 13))
                        Bsyn_zyou = SeekStrRight(Sline, ",", 14)
                        Bsyn_stock = SeekStrRight(Sline, ",", 15)
                    Else
                        ' Empty field 17 means the 16-field layout, with the same positions as the
                        ' full one but no Bitti_combo, which keeps its current value.
                        If SeekStrRight(Sline, ",", 17) = "" Then
                            Bmissing = True
                            Sbase_code = SeekStrRight(Sline, ",", 1)
                            Sbase_add = SeekStrRight(Sline, ",", 2)
                            S_mayaku = SeekStrRight(Sline, ",", 3)
                            S_yakuzai = SeekStrRight(Sline, ",", 4)
                            S_YakkyokuName = SeekStrRight(Sline, ",", 5)
                            Bguide = SeekStrRight(Sline, ",", 6)
                            Bsort = SeekStrRight(Sline, ",", 7)
                            Bmsgbox = SeekStrRight(Sline, ",", 8)
                            Bmain_winsize = SeekStrRight(Sline, ",", 9)
                            Binput_style = SeekStrRight(Sline, ",", 10)
                            Bdoct_sort = SeekStrRight(Sline, ",", 11)
                            I_li_fontsize = CShort(SeekStrRight(Sline, ",", 12))
                            I_co_fontsize = CShort(SeekStrRight(Sline, ",", 13))
                            I_gr_fontsize = CShort(SeekStrRight(Sline, ",", 14))
                            Bsyn_zyou = SeekStrRight(Sline, ",", 15)
                            Bsyn_stock = SeekStrRight(Sline, ",", 16)
                        Else
                            Sbase_code = SeekStrRight(Sline, ",", 1)
                            Sbase_add = SeekStrRight(Sline, ",", 2)
                            S_mayaku = SeekStrRight(Sline, ",", 3)
                            S_yakuzai = SeekStrRight(Sline, ",", 4)
                            S_YakkyokuName = SeekStrRight(Sline, ",", 5)
                            Bguide = SeekStrRight(Sline, ",", 6)
                            Bsort = SeekStrRight(Sline, ",", 7)
                            Bmsgbox = SeekStrRight(Sline, ",", 8)
                            Bmain_winsize = SeekStrRight(Sline, ",", 9)
                            Binput_style = SeekStrRight(Sline, ",", 10)
                            Bdoct_sort = SeekStrRight(Sline, ",", 11)
                            I_li_fontsize = CShort(SeekStrRight(Sline, ",", 12))
                            I_co_fontsize = CShort(SeekStrRight(Sline, ",", 13))
                            I_gr_fontsize = CShort(SeekStrRight(Sline, ",", 14))
                            Bsyn_zyou = SeekStrRight(Sline, ",", 15)
                            Bsyn_stock = SeekStrRight(Sline, ",", 16)
                            Bitti_combo = SeekStrRight(Sline, ",", 17)
                        End If
                    End If

                Case "IJ"
                    Spic_dir = SeekStrRight(Sline, ",", 1)
                    ' A trailing backslash is added whenever it is absent, so an empty field
                    ' becomes "\" and a stored path with the backslash stays as it is.
                    If Right(Spic_dir, 1) <> "\" Then Spic_dir = Spic_dir & "\"
                    Ikiroku = CShort(SeekStrRight(Sline, ",", 2))
                    Izyouhou = CShort(SeekStrRight(Sline, ",", 3))
                    Ireceipt = CShort(SeekStrRight(Sline, ",", 4))
                    Bpicture = SeekStrRight(Sline, ",", 5)
                    ' The image positions sit in fields 6 to 11: Inum 0 reads field 6 and Inum 5
                    ' reads field 11, and each text is converted implicitly to Single.
                    For Inum = 0 To 5
                        SIimg_iti(Inum) = SeekStrRight(Sline, ",", Inum + 6)
                    Next
                    Bfukuyaku = SeekStrRight(Sline, ",", 12)
                    Sfukuyaku = SeekStrRight(Sline, ",", 13)
                    ' An empty Bzyou_color defaults to True without setting Bmissing, whereas
                    ' empty fields 15 and 16 default to False and set Bmissing, so the file is
                    ' rewritten with those two fields filled in.
                    If Len(SeekStrRight(Sline, ",", 14)) > 0 Then
                        Bzyou_color = SeekStrRight(Sline, ",", 14)
                    Else
                        Bzyou_color = True
                    End If
                    If Len(SeekStrRight(Sline, ",", 15)) > 0 Then
                        Bzyou_divide = SeekStrRight(Sline, ",", 15)
                    Else
                        Bmissing = True
                        Bzyou_divide = False
                    End If
                    If Len(SeekStrRight(Sline, ",", 16)) > 0 Then
                        Brece_qr = SeekStrRight(Sline, ",", 16)
                    Else
                        Bmissing = True
                        Brece_qr = False
                    End If
                Case "IT"
                    I_men_yoko = CShort(SeekStrRight(Sline, ",", 1))
                    I_men_tate = CShort(SeekStrRight(Sline, ",", 2))
                    SI_offset_x = SeekStrRight(Sline, ",", 3)
                    SI_offset_y = SeekStrRight(Sline, ",", 4)
                    SI_men_width = SeekStrRight(Sline, ",", 5)
                    SI_men_height = SeekStrRight(Sline, ",", 6)
                    SI_text_width = SeekStrRight(Sline, ",", 7)
                    I_fontsize = CShort(SeekStrRight(Sline, ",", 8))
                    ' Fields 9 to 11 default to True when empty; only field 12 sets Bmissing as
                    ' well, so an IT line shorter than twelve fields is rewritten with all four
                    ' flags.
                    If Len(SeekStrRight(Sline, ",", 9)) > 0 Then
                        Btack_color = SeekStrRight(Sline, ",", 9)
                    Else
                        Btack_color = True
                    End If
                    If Len(SeekStrRight(Sline, ",", 10)) > 0 Then
                        Btack_kounou = SeekStrRight(Sline, ",", 10)
                    Else
                        Btack_kounou = True
                    End If
                    If Len(SeekStrRight(Sline, ",", 11)) > 0 Then
                        Btack_picture = SeekStrRight(Sline, ",", 11)
                    Else
                        Btack_picture = True
                    End If
                    If Len(SeekStrRight(Sline, ",", 12)) > 0 Then
                        Btack_comment = SeekStrRight(Sline, ",", 12)
                    Else
                        Bmissing = True
                        Btack_comment = True
                    End If
                Case "IB"
                    Sback_dir = SeekStrRight(Sline, ",", 1)
                    ' Empty receipt paths fall back to "a:" and are not flagged as missing, so the
                    ' file keeps the empty field until another write.
                    If Len(SeekStrRight(Sline, ",", 2)) > 0 Then
                        Sreceipty_dirS = SeekStrRight(Sline, ",", 2)
                    Else
                        Sreceipty_dirS = "a:"
                    End If
                    If Len(SeekStrRight(Sline, ",", 3)) > 0 Then
                        Sreceipty_dirK = SeekStrRight(Sline, ",", 3)
                    Else
                        Sreceipty_dirK = "a:"
                    End If
                Case "CN"
                    I_db_connect = CShort(SeekStrRight(Sline, ",", 1))
            End Select
        Loop
        FileClose(IfileNo)
        ' The rewrite runs after FileClose because INI_I_WRITE deletes and recreates this same
        ' Init.dat; INI_I_WRITE also writes or deletes JyouInfo.dat from the Sj_info held at this
        ' moment, before the check below reads that file.
        If Bmissing Then
            INI_I_WRITE()
        End If

        ' Sj_info is replaced only when the file exists; otherwise it keeps its previous value.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\JyouInfo.dat") Then
            Sj_info = My.Computer.FileSystem.ReadAllText(SinfoDir & "\TaData\State\JyouInfo.dat", System.Text.Encoding.GetEncoding("shift_jis"))
        End If
    End Sub

    ''' <summary>
    ''' Reads DX_tai.dat and fills the colour-group, P-line, TA, TD, TY and BL settings by the
    ''' positions INI_TAI_WRITE uses, then loads Simg_blank from TaiComment.dat. There is no error
    ''' handler, so a missing file or a field that fails CShort or Boolean conversion raises to the
    ''' caller.
    ''' </summary>
    Public Sub INI_TAI_READ()
        Dim Sline As String
        Dim Sline2 As String
        Dim Inum As Integer
        Dim Itmp As Integer
        Dim Ifileno As Integer
        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\DX_tai.dat", OpenMode.Input)
        Do Until EOF(Ifileno)
            Sline = LineInput(Ifileno)
            Sline2 = Left(Sline, 2)
            Select Case Sline2
                ' Fields 1 to 6 are converted implicitly to Integer and field 7 is the group's
                ' image string; the GA and TO cases below repeat this for the other two arrays.
                Case "NA"
                    For Inum = 0 To 5
                        Lcolor_nai(Inum) = SeekStrRight(Sline, ",", Inum + 1)
                    Next
                    Simg_nai = SeekStrRight(Sline, ",", 7)
                Case "GA"
                    For Inum = 0 To 5
                        Lcolor_gai(Inum) = SeekStrRight(Sline, ",", Inum + 1)
                    Next
                    Simg_gai = SeekStrRight(Sline, ",", 7)
                Case "TO"
                    For Inum = 0 To 5
                        Lcolor_ton(Inum) = SeekStrRight(Sline, ",", Inum + 1)
                    Next
                    Simg_ton = SeekStrRight(Sline, ",", 7)
                ' The five P cases differ only in the array index. Scale and offsets use CShort,
                ' so an empty or non-numeric field raises, while the paper source uses Val and
                ' turns an empty field into 0.
                Case "P0"
                    Ibairitu(0) = CShort(SeekStrRight(Sline, ",", 1))
                    Ix_offset(0) = CShort(SeekStrRight(Sline, ",", 2))
                    Iy_offset(0) = CShort(SeekStrRight(Sline, ",", 3))
                    Spr_name_ta(0) = SeekStrRight(Sline, ",", 4)
                    IpaperSou_ta(0) = Val(SeekStrRight(Sline, ",", 5))
                    ' Empty paper size and direction fields fall back to "" and False, which lets
                    ' P lines with only five fields still be read.
                    If Len(SeekStrRight(Sline, ",", 6)) > 0 Then
                        SpaperSize_ta(0) = SeekStrRight(Sline, ",", 6)
                    Else
                        SpaperSize_ta(0) = ""
                    End If
                    If Len(SeekStrRight(Sline, ",", 7)) > 0 Then
                        Bdirection_ta(0) = SeekStrRight(Sline, ",", 7)
                    Else
                        Bdirection_ta(0) = False
                    End If
                Case "P1"
                    Ibairitu(1) = CShort(SeekStrRight(Sline, ",", 1))
                    Ix_offset(1) = CShort(SeekStrRight(Sline, ",", 2))
                    Iy_offset(1) = CShort(SeekStrRight(Sline, ",", 3))
                    Spr_name_ta(1) = SeekStrRight(Sline, ",", 4)
                    IpaperSou_ta(1) = Val(SeekStrRight(Sline, ",", 5))
                    If Len(SeekStrRight(Sline, ",", 6)) > 0 Then
                        SpaperSize_ta(1) = SeekStrRight(Sline, ",", 6)
                    Else
                        SpaperSize_ta(1) = ""
                    End If
                    If Len(SeekStrRight(Sline, ",", 7)) > 0 Then
                        Bdirection_ta(1) = SeekStrRight(Sline, ",", 7)
                    Else
                        Bdirection_ta(1) = False
                    End If
                Case "P2"
                    Ibairitu(2) = CShort(SeekStrRight(Sline, ",", 1))
                    Ix_offset(2) = CShort(SeekStrRight(Sline, ",", 2))
                    Iy_offset(2) = CShort(SeekStrRight(Sline, ",", 3))
                    Spr_name_ta(2) = SeekStrRight(Sline, ",", 4)
                    IpaperSou_ta(2) = Val(SeekStrRight(Sline, ",", 5))
                    If Len(SeekStrRight(Sline, ",", 6)) > 0 Then
                        SpaperSize_ta(2) = SeekStrRight(Sline, ",", 6)
                    Else
                        SpaperSize_ta(2) = ""
                    End If
                    If Len(SeekStrRight(Sline, ",", 7)) > 0 Then
                        Bdirection_ta(2) = SeekStrRight(Sline, ",", 7)
                    Else
                        Bdirection_ta(2) = False
                    End If
                Case "P3"
                    Ibairitu(3) = CShort(SeekStrRight(Sline, ",", 1))
                    Ix_offset(3) = CShort(SeekStrRight(Sline, ",", 2))
                    Iy_offset(3) = CShort(SeekStrRight(Sline, ",", 3))
                    Spr_name_ta(3) = SeekStrRight(Sline, ",", 4)
                    IpaperSou_ta(3) = Val(SeekStrRight(Sline, ",", 5))
                    If Len(SeekStrRight(Sline, ",", 6)) > 0 Then
                        SpaperSize_ta(3) = SeekStrRight(Sline, ",", 6)
                    Else
                        SpaperSize_ta(3) = ""
                    End If
                    If Len(SeekStrRight(Sline, ",", 7)) > 0 Then
                        Bdirection_ta(3) = SeekStrRight(Sline, ",", 7)
                    Else
                        Bdirection_ta(3) = False
                    End If
                Case "P4"
                    Ibairitu(4) = CShort(SeekStrRight(Sline, ",", 1))
                    Ix_offset(4) = CShort(SeekStrRight(Sline, ",", 2))
                    Iy_offset(4) = CShort(SeekStrRight(Sline, ",", 3))
                    Spr_name_ta(4) = SeekStrRight(Sline, ",", 4)
                    IpaperSou_ta(4) = Val(SeekStrRight(Sline, ",", 5))
                    If Len(SeekStrRight(Sline, ",", 6)) > 0 Then
                        SpaperSize_ta(4) = SeekStrRight(Sline, ",", 6)
                    Else
                        SpaperSize_ta(4) = ""
                    End If
                    If Len(SeekStrRight(Sline, ",", 7)) > 0 Then
                        Bdirection_ta(4) = SeekStrRight(Sline, ",", 7)
                    Else
                        Bdirection_ta(4) = False
                    End If
                Case "TA"
                    Bnai_auto = SeekStrRight(Sline, ",", 1)
                    Bton_auto = SeekStrRight(Sline, ",", 2)
                    Bgai_auto = SeekStrRight(Sline, ",", 3)
                    ' Val gives 0 for an empty or non-numeric field, and 0 becomes 3; e.g.
                    ' "TA,True,True,False,," gives Itai_flug = 3, even though INI_TAI_RESET uses
                    ' 5.
                    Itai_flug = Val(SeekStrRight(Sline, ",", 4))
                    If Itai_flug = 0 Then
                        Itai_flug = 3
                    End If
                    ' An empty field 5 turns Btai_auto on, while the empty fields 7 and 8 below
                    ' turn their flags off.
                    If SeekStrRight(Sline, ",", 5) = "" Then
                        Btai_auto = True
                    Else
                        Btai_auto = SeekStrRight(Sline, ",", 5)
                    End If
                    ' Same rule as Itai_flug: a 0 or empty field becomes 1, while INI_TAI_RESET
                    ' uses 2.
                    IparTyan_flug = Val(SeekStrRight(Sline, ",", 6))
                    If IparTyan_flug = 0 Then
                        IparTyan_flug = 1
                    End If
                    If SeekStrRight(Sline, ",", 7) = "" Then
                        Ball_suu_print = False
                    Else
                        Ball_suu_print = SeekStrRight(Sline, ",", 7)
                    End If
                    If SeekStrRight(Sline, ",", 8) = "" Then
                        Btai_hosp_print = False
                    Else
                        Btai_hosp_print = SeekStrRight(Sline, ",", 8)
                    End If
                Case "TD"
                    For Inum = 0 To 4
                        ' Each directory has a flag after it, so Itmp = Inum * 2 finds the pair;
                        ' Inum 4 reads fields 9 and 10.
                        Itmp = Inum * 2
                        Sout_dir(Inum) = SeekStrRight(Sline, ",", Itmp + 1)
                        If Right(Sout_dir(Inum), 1) <> "\" Then Sout_dir(Inum) = Sout_dir(Inum) & "\"
                        ' An empty flag field raises here, because there is no handler and no
                        ' default for it.
                        Bsize_auto(Inum) = SeekStrRight(Sline, ",", Itmp + 2)
                    Next
                Case "TY"
                    For Inum = 0 To 7
                        Syakuseki(Inum) = SeekStrRight(Sline, ",", Inum + 1)
                    Next
                Case "BL"
                    ' Val makes an empty BL field 0.
                    Itai_blank = Val(SeekStrRight(Sline, ",", 1))
            End Select
        Loop
        FileClose(Ifileno)

        ' Without TaiComment.dat, Simg_blank keeps its previous value.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\TaiComment.dat") Then
            Simg_blank = My.Computer.FileSystem.ReadAllText(SinfoDir & "\TaData\Initial\TaiComment.dat", System.Text.Encoding.GetEncoding("shift_jis"))
        End If
    End Sub
#End Region


#Region "TAI_RESET"
    ''' <summary>
    ''' Fills the DX_tai.dat settings with built-in defaults in memory and makes sure SinfoDir\TaTai
    ''' exists for the five output directories. On Error Resume Next means a failing step, such as
    ''' creating the directory, is skipped silently and the rest still runs. Nothing is saved until
    ''' INI_TAI_WRITE runs.
    ''' </summary>
    Public Sub INI_TAI_RESET()
        Dim Iwork As Integer
        Dim Apd As New System.Drawing.Printing.PrintDocument
        On Error Resume Next
        Lcolor_nai(0) = 32768
        Lcolor_nai(1) = 255
        Lcolor_nai(2) = 12451840
        Lcolor_nai(3) = 12451840
        Lcolor_nai(4) = 12451840
        Lcolor_nai(5) = 32768
        Lcolor_gai(0) = 16711680
        Lcolor_gai(1) = 230
        Lcolor_gai(2) = 33023
        Lcolor_gai(3) = 33023
        Lcolor_gai(4) = 230
        Lcolor_gai(5) = 32768
        Lcolor_ton(0) = 32768
        Lcolor_ton(1) = 8388863
        Lcolor_ton(2) = 32768
        Lcolor_ton(3) = 32768
        Lcolor_ton(4) = 8421376
        Lcolor_ton(5) = 128
        Itai_blank = 2
        Simg_nai = ""
        Simg_gai = ""
        Simg_ton = ""
        Simg_blank = ""
        ' One scale and offset default per P line index 0 to 4; the scale falls from 100 to 61 as
        ' the index rises.
        Ibairitu(0) = 100
        Ibairitu(1) = 87
        Ibairitu(2) = 79
        Ibairitu(3) = 70
        Ibairitu(4) = 61
        Ix_offset(0) = 15
        Iy_offset(0) = 40
        Ix_offset(1) = 15
        Iy_offset(1) = 43
        Ix_offset(2) = 19
        Iy_offset(2) = 48
        Ix_offset(3) = 17
        Iy_offset(3) = 53
        Ix_offset(4) = 17
        Iy_offset(4) = 55
        ' A new PrintDocument reports the system default printer, so all five P entries start on
        ' that printer with paper source 0, no paper size and direction False.
        For Iwork = 0 To 4
            Spr_name_ta(Iwork) = Apd.PrinterSettings.PrinterName
            IpaperSou_ta(Iwork) = 0
            SpaperSize_ta(Iwork) = ""
            Bdirection_ta(Iwork) = False
        Next
        Bnai_auto = True
        Bton_auto = True
        Bgai_auto = False


        If My.Computer.FileSystem.DirectoryExists(SinfoDir & "\TaTai") = False Then
            My.Computer.FileSystem.CreateDirectory(SinfoDir & "\TaTai")
        End If
        ' All five output directories share one folder and already end with a backslash, matching
        ' what INI_TAI_READ would produce.
        For Iwork = 0 To 4
            Sout_dir(Iwork) = SinfoDir & "\TaTai\"
            Bsize_auto(Iwork) = True
        Next

        Syakuseki(0) = "5"
        Syakuseki(1) = "5"
        Syakuseki(2) = "4"
        Syakuseki(3) = "3"
        Syakuseki(4) = "2"
        Syakuseki(5) = "2"
        Syakuseki(6) = "1"
        Syakuseki(7) = "1"
        Itai_flug = 5
        Btai_auto = True
        IparTyan_flug = 2
        Ball_suu_print = False
        Btai_hosp_print = False
    End Sub
#End Region

#Region "INI_NET_WRITE"
    ''' <summary>
    ''' Writes NETini.dat as two lines: NE with five database paths and NM with the two machine
    ''' flags; INI_NET_READ reads them by the same positions. Errors 58 and 75 are passed over, and
    ''' any other error is shown.
    ''' </summary>
    Public Sub INI_NET_WRITE()
        Dim Ifileno As Integer
        Dim Sline As String
        Dim SAll As String = ""
        On Error GoTo Result
        Sline = "NE,"
        Sline = Sline & StyouDB_Sien & ","
        Sline = Sline & SdrugDB_Sien & ","
        Sline = Sline & SrekiDB_Sien & ","
        Sline = Sline & SyakusokuDB & ","
        Sline = Sline & SyouhouDB & ","
        SAll = SAll & Sline & vbCrLf

        Sline = "NM,"
        Sline = Sline & BmainPC & ","
        Sline = Sline & BalwaysOpen & ","
        SAll = SAll & Sline & vbCrLf

        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\NETini.dat") Then
            My.Computer.FileSystem.DeleteFile(SinfoDir & "\TaData\Initial\NETini.dat")
        End If
        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\NETini.dat", OpenMode.Output)
        PrintLine(Ifileno, SAll)
        FileClose(Ifileno)
        Exit Sub
Result:
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
            FileClose(Ifileno)
        End If
    End Sub

    ''' <summary>
    ''' Reads NETini.dat into the database paths and machine flags; there is no error handler, so a
    ''' missing file or an empty first NM field raises to the caller.
    ''' </summary>
    Public Sub INI_NET_READ()
        Dim Sini_line As String
        Dim Stype As String
        Dim Ifileno As Integer
        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\NETini.dat", OpenMode.Input)
        Do Until EOF(Ifileno)
            Sini_line = LineInput(Ifileno)
            Stype = Left(Sini_line, 2)
            Select Case Stype
                Case "NE"
                    StyouDB_Sien = SeekStrRight(Sini_line, ",", 1)
                    SdrugDB_Sien = SeekStrRight(Sini_line, ",", 2)
                    SrekiDB_Sien = SeekStrRight(Sini_line, ",", 3)
                    SyakusokuDB = SeekStrRight(Sini_line, ",", 4)
                    SyouhouDB = SeekStrRight(Sini_line, ",", 5)
                Case "NM"
                    BmainPC = SeekStrRight(Sini_line, ",", 1)
                    ' An empty second NM field leaves BalwaysOpen at its current value, which is
                    ' False unless something else has set it.
                    If Len(SeekStrRight(Sini_line, ",", 2)) > 0 Then
                        BalwaysOpen = SeekStrRight(Sini_line, ",", 2)
                    End If
            End Select
        Loop
        FileClose(Ifileno)
    End Sub
#End Region

#Region "NET_RESET"
    ''' <summary>
    ''' Points the five database paths at fixed file names in SinfoDir\TaData and marks this machine
    ''' as the main one; memory only, saved by INI_NET_WRITE.
    ''' </summary>
    Public Sub INI_NET_RESET()
        StyouDB_Sien = SinfoDir & "\TaData\Prepare12.mdb"
        SdrugDB_Sien = SinfoDir & "\TaData\drugDB12.mdb"
        SrekiDB_Sien = SinfoDir & "\TaData\yakuDB.mdb"
        SyakusokuDB = SinfoDir & "\TaData\Yakusoku.mdb"
        SyouhouDB = SinfoDir & "\TaData\Youhou.mdb"
        BmainPC = True
        BalwaysOpen = False
    End Sub
#End Region

#Region "I_RESET"
    ''' <summary>
    ''' Sets every Init.dat setting to defaults. With Bmsg True it explains the process and asks
    ''' three yes/no questions (input screen, list font size, picture folder search); with Bmsg
    ''' False it shows nothing and takes the values a "No" answer would give. Only memory changes;
    ''' INI_I_WRITE saves it.
    ''' </summary>
    Public Sub INI_I_RESET(ByVal Bmsg As Boolean)
        Dim Sresult As String = ""

        If Bmsg Then MsgBox(("初期設定を行います。" & vbCrLf & _
                             "表示されるボックスの内容を読んで、「はい」又は「いいえ」を選択してください。" & vbCrLf & _
                             "ここで選択した設定は、何時でも「設定」画面で変更できます。"))
        ' The base code is taken from StyouMaster(2, 0), so that array must already be filled when
        ' this runs.
        Sbase_code = StyouMaster(2, 0)
        Sbase_add = ""
        S_mayaku = ""
        S_yakuzai = C_yakuzai
        S_YakkyokuName = C_tenmei
        Bguide = True
        Bsort = False
        Bmsgbox = True
        Bmain_winsize = False
        If Bmsg Then
            ' Only a "Yes" sets Binput_style True; a "No" and the silent path both leave it False.
            If MsgBox(("入力画面を決定します。" & vbCrLf & _
            "(初めて使用する場合は、「処方箋入力」画面で入力し、入力に慣れてきたら「調剤データの入力」画面で入力することが効率的かもしれません。)" & vbCrLf & _
             vbCrLf & _
            "「はい」・・・「処方箋入力」画面が表示されます。" & vbCrLf & _
            "処方内容の入力は、「処方箋入力」画面に処方箋の内容を入力することにより行い、公費等は公費マスタの内容に従い分類します。" & vbCrLf & _
            "自家製剤加算などの加算や剤の変更、２つ以上の公費を持っている患者の場合や漸減療法などは、「処方箋入力」画面では処理できませんので、「調剤データの入力」画面で行います。" & vbCrLf & _
             vbCrLf & _
            "「いいえ」・・・「調剤データの入力」画面で入力します。" & vbCrLf & _
            "新規の患者・医師・医療機関などは、別画面で入力してから処方箋の入力を開始します。"), vbYesNo) = vbYes Then
                Binput_style = True
            Else
                Binput_style = False
            End If
        Else
            Binput_style = False
        End If

        Bdoct_sort = False
        If Bmsg Then
            ' "Yes" sets all three font sizes to 10, "No" or Bmsg False sets 9; the three always
            ' stay equal after a reset.
            If MsgBox(("表やリストの文字の大きさを決定します。" & vbCrLf & _
             vbCrLf & _
             "「はい」・・・フォントサイズを１０とします。" & vbCrLf & _
             vbCrLf & _
             "「いいえ」・・・フォントサイズを９とします。"), vbYesNo) = vbYes Then
                I_li_fontsize = 10
                I_co_fontsize = 10
                I_gr_fontsize = 10
            Else
                I_li_fontsize = 9
                I_co_fontsize = 9
                I_gr_fontsize = 9
            End If
        Else
            I_li_fontsize = 9
            I_co_fontsize = 9
            I_gr_fontsize = 9
        End If
        Bsyn_zyou = True
        Bsyn_stock = True
        Bitti_combo = False
        Ikiroku = 2
        Izyouhou = 1
        Ireceipt = 2

        '請求書ラインプリンター位置
        SIimg_iti(0) = 18
        SIimg_iti(1) = 18
        SIimg_iti(2) = 40
        SIimg_iti(3) = 5
        SIimg_iti(4) = 200
        SIimg_iti(5) = 200

        Bfukuyaku = False
        Sfukuyaku = "ER"
        Bzyou_color = True
        Bzyou_divide = False
        Brece_qr = False
        ' Clearing Sj_info here means the next INI_I_WRITE deletes JyouInfo.dat.
        Sj_info = ""

        I_men_yoko = 3
        I_men_tate = 8
        SI_offset_x = 0
        SI_offset_y = 0
        SI_men_width = 70
        SI_men_height = 37
        SI_text_width = 60
        I_fontsize = 7
        Btack_color = True
        Btack_kounou = True
        Btack_picture = True
        Btack_comment = True
        If Bmsg Then
            If MsgBox("医薬品の写真データ(じほう社)がインストールされている場合、フォルダを検索することができます。写真がインストールされていない場合は「いいえ」を選択してください。" & vbCrLf & _
                       "検索には10分間以上かかる場合もあります。ハードディスクアクセスランプが点いていれば検索中ですので、そのままお待ち下さい。" & vbCrLf & _
                       vbCrLf & _
                       "「はい」・・・医薬品の写真データのインストールフォルダを検索します。" & vbCrLf & _
                       vbCrLf & _
                       "「いいえ」・・・検索しません。", vbYesNo) = vbYes Then

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' GetFilePath searches from sRoot for this fixed file name, which can take long,
                ' so the wait cursor is shown first. A result containing a backslash counts as
                ' found, and LeftStr cuts it at the base name to give the folder kept in Spic_dir.
                Sresult = GetFilePath(sRoot, "2325003F3035.jpg")
                If InStr(Sresult, "\") > 0 Then
                    Bpicture = True
                    Spic_dir = LeftStr(Sresult, "2325003F3035")
                Else
                    Bpicture = False
                    Spic_dir = ""
                End If
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Else
                Bpicture = False
                Spic_dir = ""
            End If
        Else
            Bpicture = False
            Spic_dir = ""
        End If

        Sback_dir = ""
        ' Both receipt paths are built under sRoot, unlike INI_I_READ, which falls back to "a:"
        ' for an empty field.
        Sreceipty_dirS = sRoot & "norvinex\レセプト\社保"
        Sreceipty_dirK = sRoot & "norvinex\レセプト\国保"
        ' IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one, giving 1 or 2; any other
        ' size leaves I_db_connect unchanged.
        If IntPtr.Size = 4 Then
            I_db_connect = 1
        ElseIf IntPtr.Size = 8 Then
            I_db_connect = 2
        End If
        If Bmsg Then MsgBox("初期設定が終了しました。" & vbCrLf & _
                            "ソフトが起動したら、「設定」メニューの「初期設定」をクリックし、「設定」画面で調剤基本料を設定してください。")
    End Sub
#End Region

#Region "DX_RESET"
    ''' <summary>
    ''' Unlike the other resets, writes defaults straight into DXInit.dat and changes no fields, so
    ''' the printer, name and CU settings in memory change only when INI_DX_READ loads the file.
    ''' Errors 58 and 75 are passed over, and any other error is shown.
    ''' </summary>
    Public Sub INI_DX_RESET()
        Dim Ifileno As Integer
        Dim pd As New PrintDocument
        Dim Sline As String
        Dim SlineA As String
        On Error GoTo Result
        ' The PR line uses the 12-field layout: five printer and scale pairs, each the default
        ' printer at 100, followed by 1,1 for the two Breki_pr flags; INI_DX_READ takes its last
        ' branch because field 8 is not empty, and "1" converts to True.
        Sline = "PR," & pd.PrinterSettings.PrinterName & ",100," & _
                pd.PrinterSettings.PrinterName & ",100," & _
                pd.PrinterSettings.PrinterName & ",100," & _
                pd.PrinterSettings.PrinterName & ",100," & _
                pd.PrinterSettings.PrinterName & ",100,1,1,"
        ' Field 1 is C_yakuzai and fields 2 to 6 are empty, so INI_DX_READ sets Szaisi_name(0) and
        ' clears indexes 1 to 5.
        SlineA = "YA," & C_yakuzai & ",,,,,,"

        Sline = Sline & vbCrLf & SlineA
        ' "CU,15,0," loads icu_data(0) = 15 and Icu_data_iti = 0; the trailing vbCrLf plus
        ' PrintLine leaves an empty last line that the reader ignores.
        Sline = Sline & vbCrLf & "CU,15,0," & vbCrLf

        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\DXInit.dat") Then
            My.Computer.FileSystem.DeleteFile(SinfoDir & "\TaData\Initial\DXInit.dat")
        End If

        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\DXInit.dat", OpenMode.Output)
        PrintLine(Ifileno, Sline)
        FileClose(Ifileno)
        Exit Sub

Result:
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
            FileClose(Ifileno)
        End If
    End Sub
#End Region

#Region "DX_READ"
    ''' <summary>
    ''' Reads DXInit.dat into printer names, scales, Breki_pr flags, Szaisi_name, CU values and
    ''' SstockFile. On Error Resume Next covers the whole routine, so a field that fails conversion
    ''' is skipped and its variable keeps its previous value.
    ''' </summary>
    Public Sub INI_DX_READ()
        Dim ifileno As Integer
        Dim Sline As String
        Dim ii As Integer
        Dim pd As New PrintDocument
        On Error Resume Next
        ifileno = FreeFile()
        FileOpen(ifileno, SinfoDir & "\TaData\Initial\DXInit.dat", OpenMode.Input)
        ' When the file cannot be opened, only the icu_data(0) default of 10 is applied and every
        ' other field stays as it was.
        If Err.Number <> 0 Then
            If icu_data(0) = 0 Then icu_data(0) = 10
            Exit Sub
        End If
        Do Until EOF(ifileno)
            Sline = LineInput(ifileno)
            Select Case Left(Sline, 2)
                Case "PR"
                    ' The layout is found by the first empty field among 6, 7 and 8. Empty field 6
                    ' means two printers with flags in fields 3 and 4; empty 7, four printers with
                    ' flags in 5 and 6; empty 8, five printers with flags in 6 and 7. Missing
                    ' printers take the default printer and every scale is 100.
                    If SeekStrRight(Sline, ",", 6) = "" Then
                        Spr_name(0) = SeekStrRight(Sline, ",", 1)
                        SIpr_bairitu(0) = 100
                        Spr_name(1) = SeekStrRight(Sline, ",", 2)
                        SIpr_bairitu(1) = 100
                        Spr_name(2) = pd.PrinterSettings.PrinterName
                        SIpr_bairitu(2) = 100
                        Spr_name(3) = pd.PrinterSettings.PrinterName
                        SIpr_bairitu(3) = 100
                        Spr_name(4) = pd.PrinterSettings.PrinterName
                        SIpr_bairitu(4) = 100
                        ' IIf evaluates both arguments; an empty field yields False, otherwise the
                        ' field text is converted to Boolean on assignment.
                        Breki_pr(0) = IIf(Len(SeekStrRight(Sline, ",", 3)) > 0, SeekStrRight(Sline, ",", 3), False)
                        Breki_pr(1) = IIf(Len(SeekStrRight(Sline, ",", 4)) > 0, SeekStrRight(Sline, ",", 4), False)

                    ElseIf SeekStrRight(Sline, ",", 7) = "" Then
                        Spr_name(0) = SeekStrRight(Sline, ",", 1)
                        SIpr_bairitu(0) = 100
                        Spr_name(1) = SeekStrRight(Sline, ",", 2)
                        SIpr_bairitu(1) = 100
                        Spr_name(2) = SeekStrRight(Sline, ",", 3)
                        SIpr_bairitu(2) = 100
                        Spr_name(3) = SeekStrRight(Sline, ",", 4)
                        SIpr_bairitu(3) = 100
                        Spr_name(4) = pd.PrinterSettings.PrinterName
                        SIpr_bairitu(4) = 100
                        Breki_pr(0) = IIf(Len(SeekStrRight(Sline, ",", 5)) > 0, SeekStrRight(Sline, ",", 5), False)
                        Breki_pr(1) = IIf(Len(SeekStrRight(Sline, ",", 6)) > 0, SeekStrRight(Sline, ",", 6), False)

                    ElseIf SeekStrRight(Sline, ",", 8) = "" Then
                        Spr_name(0) = SeekStrRight(Sline, ",", 1)
                        SIpr_bairitu(0) = 100
                        Spr_name(1) = SeekStrRight(Sline, ",", 2)
                        SIpr_bairitu(1) = 100
                        Spr_name(2) = SeekStrRight(Sline, ",", 3)
                        SIpr_bairitu(2) = 100
                        Spr_name(3) = SeekStrRight(Sline, ",", 4)
                        SIpr_bairitu(3) = 100
                        Spr_name(4) = SeekStrRight(Sline, ",", 5)
                        SIpr_bairitu(4) = 100
                        Breki_pr(0) = IIf(Len(SeekStrRight(Sline, ",", 6)) > 0, SeekStrRight(Sline, ",", 6), False)
                        Breki_pr(1) = IIf(Len(SeekStrRight(Sline, ",", 7)) > 0, SeekStrRight(Sline, ",", 7), False)
                    Else
                        ' Only the full layout stores scales, each right after its printer:
                        ' printer 2 is field 5 and its scale field 6, and the flags follow in
                        ' fields 11 and 12.
                        Spr_name(0) = SeekStrRight(Sline, ",", 1)
                        SIpr_bairitu(0) = SeekStrRight(Sline, ",", 2)
                        Spr_name(1) = SeekStrRight(Sline, ",", 3)
                        SIpr_bairitu(1) = SeekStrRight(Sline, ",", 4)
                        Spr_name(2) = SeekStrRight(Sline, ",", 5)
                        SIpr_bairitu(2) = SeekStrRight(Sline, ",", 6)
                        Spr_name(3) = SeekStrRight(Sline, ",", 7)
                        SIpr_bairitu(3) = SeekStrRight(Sline, ",", 8)
                        Spr_name(4) = SeekStrRight(Sline, ",", 9)
                        SIpr_bairitu(4) = SeekStrRight(Sline, ",", 10)
                        Breki_pr(0) = IIf(Len(SeekStrRight(Sline, ",", 11)) > 0, SeekStrRight(Sline, ",", 11), False)
                        Breki_pr(1) = IIf(Len(SeekStrRight(Sline, ",", 12)) > 0, SeekStrRight(Sline, ",", 12), False)
                    End If
                Case "YA"
                    ' Six names come from fields 1 to 6, one more than the SE line of TTInit.dat
                    ' holds.
                    For ii = 0 To 5
                        Szaisi_name(ii) = SeekStrRight(Sline, ",", ii + 1)
                    Next
                Case "CU"
                    ' The loop covers index 0 only, reading field 1; field 2 gives Icu_data_iti,
                    ' so the reset line "CU,15,0," gives 15 and 0.
                    For ii = 0 To 0
                        icu_data(ii) = Val(SeekStrRight(Sline, ",", ii + 1))
                    Next
                    Icu_data_iti = Val(SeekStrRight(Sline, ",", 2))
                Case "ST"
                    SstockFile = SeekStrRight(Sline, ",", 1)

            End Select
        Loop
        ' A zero icu_data(0), whether from a missing CU line, an empty field or a stored 0,
        ' becomes 10.
        If icu_data(0) = 0 Then icu_data(0) = 10
        FileClose(ifileno)
    End Sub
#End Region

#Region "VD_WRITE"

    ''' <summary>
    ''' Writes VDini.dat as nine tagged lines (LA, FO, PS, AP, EX, MI, YL, YR, VI) in shift_jis,
    ''' replacing the file in one WriteAllText call; INI_VD_READ reads the same positions. The third
    ''' YR field is the packed text from INI_VD_REKI. Errors 58 and 75 are passed over, and any
    ''' other error is shown; no file number is opened, so there is nothing to close.
    ''' </summary>
    Public Sub INI_VD_WRITE()
        Dim Sline As String
        Dim Sall As String = ""
        Dim SlineC As String = ""
        On Error GoTo Result
        Sline = "LA,"
        Sline = Sline & Spr_name(5) & ","
        Sline = Sline & Format(SIx_PaperSize, "") & ","
        Sline = Sline & Format(SIy_PaperSize, "") & ","
        Sline = Sline & Format(SIx_PrinterOffset, "") & ","
        Sline = Sline & Format(SIy_PrinterOffset, "") & ","
        Sall = Sall & Sline & vbCrLf

        Sline = "FO,"
        Sline = Sline & Spr_font(0) & ","
        Sline = Sline & Spr_font(1) & ","
        Sline = Sline & Spr_font(2) & ","
        Sline = Sline & Spr_font(3) & ","
        Sline = Sline & Spr_font(4) & ","
        Sline = Sline & Spr_font(5) & ","
        Sline = Sline & Spr_font(6) & ","
        Sall = Sall & Sline & vbCrLf

        Sline = "PS,"
        Sline = Sline & Format(Ipr_PaperSource(0), "") & ","
        Sline = Sline & Format(Ipr_PaperSource(1), "") & ","
        Sline = Sline & Format(Ipr_PaperSource(2), "") & ","
        Sline = Sline & Format(Ipr_PaperSource(3), "") & ","
        Sline = Sline & Format(Ipr_PaperSource(4), "") & ","
        Sline = Sline & Format(Ipr_PaperSource(5), "") & ","
        Sall = Sall & Sline & vbCrLf

        ' AP carries nine fields: four Bpr_auto flags, two Spr_co_mozi texts, then three Bpr_tai
        ' flags that the reader accepts only when field 7 is longer than one character.
        Sline = "AP,"
        Sline = Sline & Format(Bpr_auto(0), "") & ","
        Sline = Sline & Format(Bpr_auto(1), "") & ","
        Sline = Sline & Format(Bpr_auto(2), "") & ","
        Sline = Sline & Format(Bpr_auto(3), "") & ","
        Sline = Sline & Spr_co_mozi(0) & ","
        Sline = Sline & Spr_co_mozi(1) & ","
        Sline = Sline & Format(Bpr_tai(0), "") & ","
        Sline = Sline & Format(Bpr_tai(1), "") & ","
        Sline = Sline & Format(Bpr_tai(2), "") & ","
        Sall = Sall & Sline & vbCrLf

        Sline = "EX,"
        Sline = Sline & Format(SHexpect_suu, "") & ","
        Sall = Sall & Sline & vbCrLf

        ' The folder is written as held, usually with the trailing backslash INI_VD_READ added.
        Sline = "MI,"
        Sline = Sline & Format(Bmirror, "") & ","
        Sline = Sline & Format(Smirror_folder, "") & ","
        Sall = Sall & Sline & vbCrLf

        Sline = "YL,"
        Sline = Sline & Format(Breki_syohou, "") & ","
        Sall = Sall & Sline & vbCrLf

        Sline = "YR,"
        Sline = Sline & Format(Breki_electron, "") & ","
        Sline = Sline & Format(Breki_access, "") & ","
        ' INI_VD_REKI in mode 2 fills SlineC through its ByRef parameter with the packed
        ' Sreki_admini_p, Sreki_db_p and entry arrays.
        INI_VD_REKI(SlineC, 2)
        Sline = Sline & SlineC & ","
        Sall = Sall & Sline & vbCrLf

        Sline = "VI,"
        Sline = Sline & Format(Bvisi_drug, "") & ","
        Sall = Sall & Sline & vbCrLf

        My.Computer.FileSystem.WriteAllText(SinfoDir & "\TaData\Initial\VDini.dat", Sall, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Exit Sub

Result:
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
        End If
    End Sub
#End Region

#Region "VD_READ"

    ''' <summary>
    ''' Reads all of VDini.dat at once in shift_jis and fills the printer, font, paper source, flag,
    ''' mirror and Sreki_ settings by tag. Any exception, such as a missing file or an empty field
    ''' converted to Boolean, ends the loop, shows the message and keeps the values set by earlier
    ''' lines.
    ''' </summary>
    Public Sub INI_VD_READ()
        Dim Slines() As String
        Dim line As String
        Dim Stype As String
        Dim Sreki_syouhou As String = ""
        Try
            Slines = IO.File.ReadAllLines(SinfoDir & "\TaData\Initial\VDini.dat", System.Text.Encoding.GetEncoding("shift_jis"))
            For Each line In Slines
                Stype = Left(line, 2)
                Select Case Stype
                    Case "LA"
                        Spr_name(5) = SeekStrRight(line, ",", 1)
                        ' Option Strict Off converts the text implicitly to Single, so an empty
                        ' field raises and ends the read.
                        SIx_PaperSize = SeekStrRight(line, ",", 2)
                        SIy_PaperSize = SeekStrRight(line, ",", 3)
                        SIx_PrinterOffset = SeekStrRight(line, ",", 4)
                        SIy_PrinterOffset = SeekStrRight(line, ",", 5)
                    Case "FO"
                        Spr_font(0) = SeekStrRight(line, ",", 1)
                        Spr_font(1) = SeekStrRight(line, ",", 2)
                        Spr_font(2) = SeekStrRight(line, ",", 3)
                        Spr_font(3) = SeekStrRight(line, ",", 4)
                        Spr_font(4) = SeekStrRight(line, ",", 5)
                        Spr_font(5) = SeekStrRight(line, ",", 6)
                        Spr_font(6) = SeekStrRight(line, ",", 7)
                    Case "PS"
                        Ipr_PaperSource(0) = Val(SeekStrRight(line, ",", 1))
                        Ipr_PaperSource(1) = Val(SeekStrRight(line, ",", 2))
                        Ipr_PaperSource(2) = Val(SeekStrRight(line, ",", 3))
                        Ipr_PaperSource(3) = Val(SeekStrRight(line, ",", 4))
                        Ipr_PaperSource(4) = Val(SeekStrRight(line, ",", 5))
                        Ipr_PaperSource(5) = Val(SeekStrRight(line, ",", 6))
                    Case "AP"
                        Bpr_auto(0) = SeekStrRight(line, ",", 1)
                        Bpr_auto(1) = SeekStrRight(line, ",", 2)
                        Bpr_auto(2) = SeekStrRight(line, ",", 3)
                        Bpr_auto(3) = SeekStrRight(line, ",", 4)
                        Spr_co_mozi(0) = SeekStrRight(line, ",", 5)
                        Spr_co_mozi(1) = SeekStrRight(line, ",", 6)
                        ' A field 7 of one character or none sets all three Bpr_tai flags False
                        ' instead of converting fields 7 to 9.
                        If Len(SeekStrRight(line, ",", 7)) > 1 Then
                            Bpr_tai(0) = SeekStrRight(line, ",", 7)
                            Bpr_tai(1) = SeekStrRight(line, ",", 8)
                            Bpr_tai(2) = SeekStrRight(line, ",", 9)
                        Else
                            Bpr_tai(0) = False
                            Bpr_tai(1) = False
                            Bpr_tai(2) = False
                        End If

                    Case "EX"
                        SHexpect_suu = Val(SeekStrRight(line, ",", 1))
                    Case "MI"
                        Bmirror = SeekStrRight(line, ",", 1)
                        Smirror_folder = SeekStrRight(line, ",", 2)
                        ' The trailing backslash is added even to an empty folder, which becomes
                        ' "\".
                        If Right(Smirror_folder, 1) <> "\" Then Smirror_folder = Smirror_folder & "\"
                    Case "YL"
                        Breki_syohou = SeekStrRight(line, ",", 1)
                    Case "YR"
                        Breki_electron = SeekStrRight(line, ",", 1)
                        Breki_access = SeekStrRight(line, ",", 2)
                        ' The third YR field is unpacked by INI_VD_REKI in mode 1, which replaces
                        ' Sreki_admini_p, Sreki_db_p and both entry arrays.
                        Sreki_syouhou = SeekStrRight(line, ",", 3)
                        INI_VD_REKI(Sreki_syouhou, 1)
                    Case "VI"
                        Bvisi_drug = SeekStrRight(line, ",", 1)
                End Select
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "VD_RESET"
    ''' <summary>
    ''' Restores the printer, paper, font, paper source, flag and mirror defaults of VDini.dat in
    ''' memory, taking the printer from mainB.PrinDocu. Breki_electron, Breki_access and the Sreki_
    ''' fields are left as they are, which the closing message tells the user. Nothing is written
    ''' until INI_VD_WRITE runs.
    ''' </summary>
    Public Sub INI_VD_RESET()
        Spr_name(5) = mainB.PrinDocu.PrinterSettings.PrinterName
        SIx_PaperSize = 210
        SIy_PaperSize = 297
        SIx_PrinterOffset = 3
        SIy_PrinterOffset = 3

        Spr_font(0) = "ＭＳ Ｐゴシック"
        Spr_font(1) = "ＭＳ Ｐゴシック"
        Spr_font(2) = "ＭＳ Ｐゴシック"
        Spr_font(3) = "ＭＳ Ｐゴシック"
        Spr_font(4) = "ＭＳ Ｐゴシック"
        Spr_font(5) = "ＭＳ Ｐゴシック"
        Spr_font(6) = "ＭＳ Ｐゴシック"
        Ipr_PaperSource(0) = 0
        Ipr_PaperSource(1) = 0
        Ipr_PaperSource(2) = 0
        Ipr_PaperSource(3) = 0
        Ipr_PaperSource(4) = 0
        Ipr_PaperSource(5) = 0
        Bpr_auto(0) = False
        Bpr_auto(1) = False
        Bpr_auto(2) = False
        Bpr_auto(3) = False
        Spr_co_mozi(0) = ""
        Spr_co_mozi(1) = ""
        Bpr_tai(0) = False
        Bpr_tai(1) = False
        Bpr_tai(2) = False
        SHexpect_suu = 7
        Bmirror = False
        Smirror_folder = ""
        Breki_syohou = False
        Bvisi_drug = True
        MsgBox("電子薬歴を使用している場合、電子薬歴に関する設定は、初期化できません。")
    End Sub
#End Region

#Region "INI_VD_REKI"
    ''' <summary>
    ''' Converts between the Sreki_ fields and the single text stored as the third YR field. Iflug 1
    ''' unpacks Sini_text into the fields, Iflug 2 packs the fields into Sini_text through the ByRef
    ''' parameter, and any other value does nothing. The packed text is passed through ChrAngou with
    ''' True when packing and False when unpacking, both with 6, so the two modes must keep those
    ''' arguments paired.
    ''' </summary>
    Private Sub INI_VD_REKI(ByRef Sini_text As String, ByVal Iflug As Integer)
        Dim Ic As Integer
        Dim Stext As String
        Dim SAll As String = ""
        Dim Sentry_text As String = ""
        Dim Sentry_name As String = ""
        Dim Ientry_cou As Integer = 0

        Select Case Iflug
            Case 1   '文字列からエントリー名、パス名を取得
                Stext = ChrAngou(Sini_text, False, 6)
                ' The admin path lies between the DHKCXR and HKCXRD markers and the database path
                ' between YSWFMB and SWFMBY, the same markers mode 2 writes.
                Sreki_admini_p = LeftStr(RightStr(Stext, "DHKCXR"), "HKCXRD")
                Sreki_db_p = LeftStr(RightStr(Stext, "YSWFMB"), "SWFMBY")
                ' Erase sets both arrays to Nothing, so a text without entries leaves them
                ' Nothing; mode 2 checks for that before looping.
                Erase Sreki_entry_n
                Erase Sreki_entry_p
                ' Entries start after the SWFMBY marker; without that marker the entry text is
                ' empty and the loop below does not run.
                If InStr(Stext, "SWFMBY") > 0 Then
                    Sentry_text = RightStr(Stext, "SWFMBY")
                Else
                    Sentry_text = ""
                End If

                ' Each pass takes the text before the next WMSBYT as one entry, splits it at
                ' YTWMSB and TWMSBY into name and path, grows both arrays by one with ReDim
                ' Preserve so their indexes stay paired, and continues with the text after WMSBYT;
                ' two entries fill indexes 0 and 1.
                Do Until Sentry_text = ""
                    ReDim Preserve Sreki_entry_n(Ientry_cou)
                    ReDim Preserve Sreki_entry_p(Ientry_cou)
                    Sentry_name = LeftStr(Sentry_text, "WMSBYT")
                    Sreki_entry_n(Ientry_cou) = LeftStr(RightStr(Sentry_name, "YTWMSB"), "TWMSBY")
                    Sreki_entry_p(Ientry_cou) = RightStr(Sentry_name, "TWMSBY")
                    Sentry_text = RightStr(Sentry_text, "WMSBYT")

                    Ientry_cou = Ientry_cou + 1
                Loop

            Case 2   '設定から文字列化
                Stext = "DHKCXR" + Sreki_admini_p + "HKCXRD"
                Stext = Stext + "YSWFMB" + Sreki_db_p + "SWFMBY"
                ' Entries with an empty name are skipped together with their path, so the initial
                ' single empty element adds nothing; both arrays are read at Ic, so Sreki_entry_p
                ' must be at least as long as Sreki_entry_n.
                If Not Sreki_entry_n Is Nothing Then
                    For Ic = 0 To UBound(Sreki_entry_n)
                        If Len(Sreki_entry_n(Ic)) > 0 Then
                            ' Each entry is written as YTWMSB, name, TWMSBY, path, WMSBYT, the
                            ' same order mode 1 splits on.
                            Sentry_text = Sentry_text & "YTWMSB" & Sreki_entry_n(Ic) & "TWMSBY" & Sreki_entry_p(Ic) & "WMSBYT"
                        End If
                    Next
                End If
                Stext = Stext & Sentry_text
                Sini_text = ChrAngou(Stext, True, 6)
        End Select

    End Sub
#End Region

#Region "フォルダへのアクセス権設定"
    ''' <summary>
    ''' Adds an allow rule granting the Everyone group Modify rights on the application's startup
    ''' folder. ContainerInherit without ObjectInherit and with PropagationFlags.None applies the
    ''' rule to the folder and its subfolders but not as an inherited rule on files. If reading or
    ''' setting the ACL fails, for example for lack of rights to change permissions, the message is
    ''' shown and the folder keeps its previous ACL.
    ''' </summary>
    Public Sub FolderAccess()

        Dim di As New System.IO.DirectoryInfo(Application.StartupPath)
        Try
            'フォルダのセキュリティ情報を取得する
            Dim secDi As System.Security.AccessControl.DirectorySecurity = di.GetAccessControl()

            'こういった ACL(Access Control List) を追加する
            Dim rule As New FileSystemAccessRule( _
            "Everyone", _
            FileSystemRights.Modify, _
            InheritanceFlags.ContainerInherit, _
            PropagationFlags.None, _
            AccessControlType.Allow)
            secDi.AddAccessRule(rule)

            'DirectorySecurity をフォルダに設定する
            di.SetAccessControl(secDi)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region

#Region "TaToWRITE"
    ''' <summary>
    ''' Writes TTInit.dat as eight lines (IR, SE, YA, ZY, TE, GA, PR, RE) that INI_TaTo_READ reads
    ''' by the same positions. Several of these values are also stored in Init.dat, DXInit.dat or
    ''' VDini.dat, so whichever file is read last sets them in memory. Errors 58 and 75 are passed
    ''' over, and any other error is shown and closes the file number.
    ''' </summary>
    Public Sub INI_TaTo_WRITE()
        Dim Ifileno As Integer
        Dim g As Integer
        Dim Sline(7) As String
        Dim Sall As String
        On Error GoTo Result
        Sall = ""
        Sline(0) = "IR,"
        Sline(0) = Sline(0) & C_tenmei & ","
        Sline(0) = Sline(0) & C_addres & ","
        Sline(0) = Sline(0) & C_tel & ","
        Sline(0) = Sline(0) & C_position & ","
        ' Only Szaisi_name 0 to 4 are written; the reader also copies field 1 into C_yakuzai.
        Sline(1) = "SE,"
        For g = 0 To 4
            Sline(1) = Sline(1) & Szaisi_name(g) & ","
        Next
        ' In this file YA holds picture and TT_insu settings, not the name list that YA means in
        ' DXInit.dat.
        Sline(2) = "YA,"
        Sline(2) = Sline(2) & Spic_dir & ","
        Sline(2) = Sline(2) & Format(Izyouhou, "") & ","
        Sline(2) = Sline(2) & TT_insu.Bzyou_youhou & ","
        Sline(2) = Sline(2) & Bpicture & ","
        Sline(2) = Sline(2) & Bzyou_color & ","
        Sline(3) = "ZY,"
        For g = 0 To 5
            Sline(3) = Sline(3) & Format(SIimg_iti(g), "") & ","
        Next
        Sline(4) = "TE,"
        Sline(4) = Sline(4) & Format(I_men_yoko, "") & ","
        Sline(4) = Sline(4) & Format(I_men_tate, "") & ","
        Sline(4) = Sline(4) & Format(SI_offset_x, "") & ","
        Sline(4) = Sline(4) & Format(SI_offset_y, "") & ","
        Sline(4) = Sline(4) & Format(SI_men_width, "") & ","
        Sline(4) = Sline(4) & Format(SI_men_height, "") & ","
        Sline(4) = Sline(4) & Format(SI_text_width, "") & ","
        Sline(4) = Sline(4) & Format(I_fontsize, "") & ","
        Sline(4) = Sline(4) & Btack_color & ","
        Sline(4) = Sline(4) & Btack_kounou & ","
        Sline(4) = Sline(4) & Btack_picture & ","
        Sline(4) = Sline(4) & Btack_comment & ","
        ' GA here carries four TT_insu flags and has no link to the GA colour line of DX_tai.dat.
        Sline(5) = "GA,"
        Sline(5) = Sline(5) & TT_insu.Bauto_yaku & ","
        Sline(5) = Sline(5) & TT_insu.Bauto_note & ","
        Sline(5) = Sline(5) & TT_insu.Bauto_pri_tai & ","
        Sline(5) = Sline(5) & TT_insu.Bauto_out_tai & ","
        ' Only printers 0, 1 and 5, fonts 0, 1, 5 and 6 and paper sources 0, 1 and 5 are stored,
        ' ten fields in all.
        Sline(6) = "PR,"
        Sline(6) = Sline(6) & Spr_name(0) & ","
        Sline(6) = Sline(6) & Spr_name(1) & ","
        Sline(6) = Sline(6) & Spr_name(5) & ","
        Sline(6) = Sline(6) & Spr_font(0) & ","
        Sline(6) = Sline(6) & Spr_font(1) & ","
        Sline(6) = Sline(6) & Spr_font(5) & ","
        Sline(6) = Sline(6) & Spr_font(6) & ","
        Sline(6) = Sline(6) & Format(Ipr_PaperSource(0), "") & ","
        Sline(6) = Sline(6) & Format(Ipr_PaperSource(1), "") & ","
        Sline(6) = Sline(6) & Format(Ipr_PaperSource(5), "") & ","
        ' RE holds 26 fields in a fixed order: SconnectSign(0) is field 12, SconnectSign(3) field
        ' 21 and SHconnectBunNeruIti field 26, and INI_TaTo_READ uses exactly these positions.
        Sline(7) = "RE,"
        Sline(7) = Sline(7) & TT_insu.BconnectAuto & ","
        Sline(7) = Sline(7) & TT_insu.SconnectName & ","
        Sline(7) = Sline(7) & TT_insu.BconnectDelete & ","
        Sline(7) = Sline(7) & TT_insu.BconnectOut & ","
        Sline(7) = Sline(7) & TT_insu.SconnectOutFolder & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectData, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectDivide, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectYouhou, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectCode, "") & ","
        Sline(7) = Sline(7) & TT_insu.SconnectCuSign & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectCuCodeIti, "") & ","
        Sline(7) = Sline(7) & TT_insu.SconnectSign(0) & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectZaiIti, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectSuuIti, "") & ","
        Sline(7) = Sline(7) & TT_insu.SconnectSign(1) & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectYouIti, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectYouCodeIti, "") & ","
        Sline(7) = Sline(7) & TT_insu.SconnectSign(2) & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectDrCodeIti, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectDrRyouIti, "") & ","
        Sline(7) = Sline(7) & TT_insu.SconnectSign(3) & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectBunOkiIti, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectBunAsaIti, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectBunHiruIti, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectBunYuuIti, "") & ","
        Sline(7) = Sline(7) & Format(TT_insu.SHconnectBunNeruIti, "") & ","
        ' The lines are joined with vbCrLf and PrintLine adds one more, so the file ends with an
        ' empty line that the reader ignores.
        For g = 0 To 7
            Sall = Sall & Sline(g) & vbCrLf
        Next
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\TTInit.dat") Then
            My.Computer.FileSystem.DeleteFile(SinfoDir & "\TaData\Initial\TTInit.dat")
        End If
        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\TTInit.dat", OpenMode.Output)
        PrintLine(Ifileno, Sall)
        FileClose(Ifileno)
        Exit Sub

Result:
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
            FileClose(Ifileno)
        End If
    End Sub
#End Region

#Region "TaToREAD"
    ''' <summary>
    ''' Reads TTInit.dat into the settings written by INI_TaTo_WRITE. On Error Resume Next means a
    ''' missing file returns at once with all values unchanged, and a field that fails conversion is
    ''' skipped while the rest of the line is still read.
    ''' </summary>
    Public Sub INI_TaTo_READ()
        Dim Sline As String
        Dim Sline2 As String
        Dim g As Integer = 0
        Dim Ifileno As Integer
        On Error Resume Next
        Ifileno = FreeFile()
        FileOpen(Ifileno, SinfoDir & "\TaData\Initial\TTInit.dat", OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        Do Until EOF(Ifileno)
            Sline = LineInput(Ifileno)
            Sline2 = Left(Sline, 2)
            Select Case Sline2
                Case "IR"
                    C_tenmei = SeekStrRight(Sline, ",", 1)
                    C_addres = SeekStrRight(Sline, ",", 2)
                    C_tel = SeekStrRight(Sline, ",", 3)
                    C_position = SeekStrRight(Sline, ",", 4)
                Case "SE"
                    ' C_yakuzai and Szaisi_name(0) both come from field 1, so after reading they
                    ' hold the same text.
                    C_yakuzai = SeekStrRight(Sline, ",", 1)
                    For g = 0 To 4
                        Szaisi_name(g) = SeekStrRight(Sline, ",", g + 1)
                    Next
                Case "YA"
                    Spic_dir = SeekStrRight(Sline, ",", 1)
                    ' As in INI_I_READ, the trailing backslash is forced, so an empty field
                    ' becomes "\".
                    If Right(Spic_dir, 1) <> "\" Then Spic_dir = Spic_dir & "\"
                    Izyouhou = CShort(SeekStrRight(Sline, ",", 2))
                    TT_insu.Bzyou_youhou = SeekStrRight(Sline, ",", 3)
                    Bpicture = SeekStrRight(Sline, ",", 4)
                    Bzyou_color = SeekStrRight(Sline, ",", 5)
                Case "ZY"
                    For g = 0 To 5
                        SIimg_iti(g) = SeekStrRight(Sline, ",", g + 1)
                    Next
                Case "TE"
                    I_men_yoko = CShort(SeekStrRight(Sline, ",", 1))
                    I_men_tate = CShort(SeekStrRight(Sline, ",", 2))
                    SI_offset_x = SeekStrRight(Sline, ",", 3)
                    SI_offset_y = SeekStrRight(Sline, ",", 4)
                    SI_men_width = SeekStrRight(Sline, ",", 5)
                    SI_men_height = SeekStrRight(Sline, ",", 6)
                    SI_text_width = SeekStrRight(Sline, ",", 7)
                    I_fontsize = CShort(SeekStrRight(Sline, ",", 8))
                    Btack_color = SeekStrRight(Sline, ",", 9)
                    Btack_kounou = SeekStrRight(Sline, ",", 10)
                    Btack_picture = SeekStrRight(Sline, ",", 11)
                    Btack_comment = SeekStrRight(Sline, ",", 12)
                Case "GA"
                    TT_insu.Bauto_yaku = SeekStrRight(Sline, ",", 1)
                    TT_insu.Bauto_note = SeekStrRight(Sline, ",", 2)
                    TT_insu.Bauto_pri_tai = SeekStrRight(Sline, ",", 3)
                    TT_insu.Bauto_out_tai = SeekStrRight(Sline, ",", 4)
                Case "PR"
                    Spr_name(0) = SeekStrRight(Sline, ",", 1)
                    Spr_name(1) = SeekStrRight(Sline, ",", 2)
                    Spr_name(5) = SeekStrRight(Sline, ",", 3)
                    Spr_font(0) = SeekStrRight(Sline, ",", 4)
                    Spr_font(1) = SeekStrRight(Sline, ",", 5)
                    Spr_font(5) = SeekStrRight(Sline, ",", 6)
                    Spr_font(6) = SeekStrRight(Sline, ",", 7)
                    ' Paper sources use Val, so an empty field gives 0 instead of being skipped.
                    Ipr_PaperSource(0) = Val(SeekStrRight(Sline, ",", 8))
                    Ipr_PaperSource(1) = Val(SeekStrRight(Sline, ",", 9))
                    Ipr_PaperSource(5) = Val(SeekStrRight(Sline, ",", 10))
                Case "RE"
                    TT_insu.BconnectAuto = SeekStrRight(Sline, ",", 1)
                    TT_insu.SconnectName = SeekStrRight(Sline, ",", 2)
                    TT_insu.BconnectDelete = SeekStrRight(Sline, ",", 3)
                    TT_insu.BconnectOut = SeekStrRight(Sline, ",", 4)
                    TT_insu.SconnectOutFolder = SeekStrRight(Sline, ",", 5)
                    ' Each position value is read with Val, giving 0 for an empty field, which
                    ' matches the 0 that INI_TaTo_RESET uses.
                    TT_insu.SHconnectData = Val(SeekStrRight(Sline, ",", 6))
                    TT_insu.SHconnectDivide = Val(SeekStrRight(Sline, ",", 7))
                    TT_insu.SHconnectYouhou = Val(SeekStrRight(Sline, ",", 8))
                    TT_insu.SHconnectCode = Val(SeekStrRight(Sline, ",", 9))
                    TT_insu.SconnectCuSign = SeekStrRight(Sline, ",", 10)
                    TT_insu.SHconnectCuCodeIti = Val(SeekStrRight(Sline, ",", 11))
                    TT_insu.SconnectSign(0) = SeekStrRight(Sline, ",", 12)
                    TT_insu.SHconnectZaiIti = Val(SeekStrRight(Sline, ",", 13))
                    TT_insu.SHconnectSuuIti = Val(SeekStrRight(Sline, ",", 14))
                    TT_insu.SconnectSign(1) = SeekStrRight(Sline, ",", 15)
                    TT_insu.SHconnectYouIti = Val(SeekStrRight(Sline, ",", 16))
                    TT_insu.SHconnectYouCodeIti = Val(SeekStrRight(Sline, ",", 17))
                    TT_insu.SconnectSign(2) = SeekStrRight(Sline, ",", 18)
                    TT_insu.SHconnectDrCodeIti = Val(SeekStrRight(Sline, ",", 19))
                    TT_insu.SHconnectDrRyouIti = Val(SeekStrRight(Sline, ",", 20))
                    TT_insu.SconnectSign(3) = SeekStrRight(Sline, ",", 21)
                    TT_insu.SHconnectBunOkiIti = Val(SeekStrRight(Sline, ",", 22))
                    TT_insu.SHconnectBunAsaIti = Val(SeekStrRight(Sline, ",", 23))
                    TT_insu.SHconnectBunHiruIti = Val(SeekStrRight(Sline, ",", 24))
                    TT_insu.SHconnectBunYuuIti = Val(SeekStrRight(Sline, ",", 25))
                    TT_insu.SHconnectBunNeruIti = Val(SeekStrRight(Sline, ",", 26))
            End Select
        Loop
        FileClose(Ifileno)
    End Sub
#End Region

#Region "TaToRESET"
    ''' <summary>
    ''' Asks for five texts by InputBox, optionally searches for the picture folder, and sets all
    ''' TTInit.dat settings to defaults in memory. A cancelled InputBox returns an empty string,
    ''' which is stored as is. Nothing is written until INI_TaTo_WRITE runs.
    ''' </summary>
    Public Sub INI_TaTo_RESET()
        MsgBox("初期設定を行います。" & vbCrLf & _
        "表示されるボックスの内容を読んで、「はい」又は「いいえ」を選択してください。" & vbCrLf & _
        "ここで選択した設定は、何時でも「設定」画面で変更できます。")
        C_tenmei = InputBox("医療機関名を入力してください。")
        C_addres = InputBox("医療機関の住所を入力してください。")
        C_tel = InputBox("医療機関の電話番号を入力してください。")
        C_position = InputBox("責任者の肩書(薬剤師等)を入力してください。")
        C_yakuzai = InputBox("責任者名を入力してください。")
        ' Keeps Szaisi_name(0) equal to C_yakuzai, the same link that reading the SE line gives.
        Szaisi_name(0) = C_yakuzai
        If MsgBox("医薬品の写真データ(じほう社)がインストールされている場合、フォルダを検索することができます。写真がインストールされていない場合は「いいえ」を選択してください。" & vbCrLf & _
                  "検索には10分間以上かかる場合もあります。ハードディスクアクセスランプが点いていれば検索中ですので、そのままお待ち下さい。" & vbCrLf & _
                  vbCrLf & _
                  "「はい」・・・医薬品の写真データのインストールフォルダを検索します。" & vbCrLf & _
                  vbCrLf & _
                  "「いいえ」・・・検索しません。", vbYesNo) = vbYes Then
            Dim Sresult As String
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Same search as in INI_I_RESET: a result containing a backslash counts as found, and
            ' the folder part before the base name becomes Spic_dir.
            Sresult = GetFilePath(sRoot, "2325003F3035.jpg")
            If InStr(Sresult, "\") > 0 Then
                Bpicture = True
                Spic_dir = LeftStr(Sresult, "2325003F3035")
            Else
                Bpicture = False
                Spic_dir = ""
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Else
            Bpicture = False
            Spic_dir = ""
        End If
        Izyouhou = 1
        TT_insu.Bzyou_youhou = False
        Bzyou_color = True
        SIimg_iti(0) = 18
        SIimg_iti(1) = 18
        SIimg_iti(2) = 40
        SIimg_iti(3) = 5
        SIimg_iti(4) = 200
        SIimg_iti(5) = 200
        I_men_yoko = 3
        I_men_tate = 8
        SI_offset_x = 0
        SI_offset_y = 0
        SI_men_width = 70
        SI_men_height = 37
        SI_text_width = 60
        I_fontsize = 7
        Btack_color = True
        Btack_kounou = True
        Btack_picture = True
        Btack_comment = True
        TT_insu.Bauto_yaku = False
        TT_insu.Bauto_note = False
        TT_insu.Bauto_pri_tai = False
        TT_insu.Bauto_out_tai = False
        ' The three stored printers all start as the printer of mainB.PrinDocu.
        Spr_name(0) = mainB.PrinDocu.PrinterSettings.PrinterName
        Spr_name(1) = mainB.PrinDocu.PrinterSettings.PrinterName
        Spr_name(5) = mainB.PrinDocu.PrinterSettings.PrinterName
        Spr_font(0) = "ＭＳ Ｐゴシック"
        Spr_font(1) = "ＭＳ Ｐゴシック"
        Spr_font(5) = "ＭＳ Ｐゴシック"
        Spr_font(6) = "ＭＳ Ｐゴシック"
        Ipr_PaperSource(0) = 0
        Ipr_PaperSource(1) = 0
        Ipr_PaperSource(5) = 0
        TT_insu.BconnectAuto = False
        TT_insu.SconnectName = ""
        TT_insu.BconnectDelete = False
        TT_insu.BconnectOut = False
        TT_insu.SconnectOutFolder = ""
        ' SHconnectData, SHconnectDivide, SHconnectYouhou and SHconnectCode start at 1, every
        ' other SHconnect value at 0 and every sign string empty.
        TT_insu.SHconnectData = 1
        TT_insu.SHconnectDivide = 1
        TT_insu.SHconnectYouhou = 1
        TT_insu.SHconnectCode = 1
        TT_insu.SconnectCuSign = ""
        TT_insu.SHconnectCuCodeIti = 0
        TT_insu.SconnectSign(0) = ""
        TT_insu.SHconnectZaiIti = 0
        TT_insu.SHconnectSuuIti = 0
        TT_insu.SconnectSign(1) = ""
        TT_insu.SHconnectYouIti = 0
        TT_insu.SHconnectYouCodeIti = 0
        TT_insu.SconnectSign(2) = ""
        TT_insu.SHconnectDrCodeIti = 0
        TT_insu.SHconnectDrRyouIti = 0
        TT_insu.SconnectSign(3) = ""
        TT_insu.SHconnectBunOkiIti = 0
        TT_insu.SHconnectBunAsaIti = 0
        TT_insu.SHconnectBunHiruIti = 0
        TT_insu.SHconnectBunYuuIti = 0
        TT_insu.SHconnectBunNeruIti = 0
        MsgBox("初期化が終了しました。")

    End Sub
#End Region

End Module
