''' <summary>
''' Keeps a small settings file of tab-separated keyed records: NAME, TEL and ADD hold one value,
''' PHA1 to PHA4 hold two, and COM repeats once per comment line. On load the form fills its text
''' boxes from the file under mainB.SinfoDir. On closing it rebuilds the whole file from those boxes
''' in a fixed order, overwrites it, and then closes. Both directions use shift_jis, so records
''' written by the close handler read back the same way.
''' </summary>
Public Class EnglishIniF
    '****************************************************************************
    '　処理概要：薬情文字入力
    '　戻り値　：
    '****************************************************************************
    Private Sub EnglishIniF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dat() As String

        '-----<<計算部分開始>>-----------
        Dim rec As String
        Dim Jcomment As String = ""
        Try

            ' With no file present the form opens with empty boxes and no message.
            If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Initial\ENGini.dat") = False Then
                Exit Sub
            End If
            dat = System.IO.File.ReadAllLines(mainB.SinfoDir & "\TaData\Initial\ENGini.dat", System.Text.Encoding.GetEncoding("shift_jis"))

            ' Unknown keys are ignored. A repeated single-value key keeps its last value, while
            ' COM records are accumulated in file order.
            For Each rec In dat
                Select Case LeftStr(rec, vbTab)
                    Case "NAME"
                        nameT.Text = SeekStrRight(rec, vbTab, 1)
                    Case "TEL"
                        telT.Text = SeekStrRight(rec, vbTab, 1)
                    Case "ADD"
                        addrT.Text = SeekStrRight(rec, vbTab, 1)
                    Case "PHA1"
                        PharmacistT1.Text = SeekStrRight(rec, vbTab, 1)
                        PharmacistEnT1.Text = SeekStrRight(rec, vbTab, 2)
                    Case "PHA2"
                        PharmacistT2.Text = SeekStrRight(rec, vbTab, 1)
                        PharmacistEnT2.Text = SeekStrRight(rec, vbTab, 2)
                    Case "PHA3"
                        PharmacistT3.Text = SeekStrRight(rec, vbTab, 1)
                        PharmacistEnT3.Text = SeekStrRight(rec, vbTab, 2)
                    Case "PHA4"
                        PharmacistT4.Text = SeekStrRight(rec, vbTab, 1)
                        PharmacistEnT4.Text = SeekStrRight(rec, vbTab, 2)
                    Case "COM"
                        ' Each COM line is followed by a line break, so two COM records "a" and
                        ' "b" give the box "a", break, "b", break.
                        Jcomment = Jcomment & SeekStrRight(rec, vbTab, 1) & vbCrLf
                End Select
            Next
            JcommentT.Text = Jcomment
        Catch ex As Exception
            ' On a read error, boxes already filled keep their values.
            MsgBox(ex.Message)
        End Try
        '-----<<△△計算部分終了△△>>-----------

    End Sub

    Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click
        Dim str2 As String = ""
        Dim yoframe As String = ""
        Dim jc As String = ""
        Dim jcstr As String = ""
        Try

            ' Values are trimmed of surrounding spaces before saving.
            str2 = "NAME" & vbTab & Trim(nameT.Text)
            yoframe = yoframe & str2 & vbCrLf
            str2 = "TEL" & vbTab & Trim(telT.Text)
            yoframe = yoframe & str2 & vbCrLf
            str2 = "ADD" & vbTab & Trim(addrT.Text)
            yoframe = yoframe & str2 & vbCrLf
            str2 = "PHA1" & vbTab & Trim(PharmacistT1.Text) & vbTab & Trim(PharmacistEnT1.Text)
            yoframe = yoframe & str2 & vbCrLf
            str2 = "PHA2" & vbTab & Trim(PharmacistT2.Text) & vbTab & Trim(PharmacistEnT2.Text)
            yoframe = yoframe & str2 & vbCrLf
            str2 = "PHA3" & vbTab & Trim(PharmacistT3.Text) & vbTab & Trim(PharmacistEnT3.Text)
            yoframe = yoframe & str2 & vbCrLf
            str2 = "PHA4" & vbTab & Trim(PharmacistT4.Text) & vbTab & Trim(PharmacistEnT4.Text)
            yoframe = yoframe & str2 & vbCrLf

            jcstr = Trim(JcommentT.Text)
            ' Substring below needs at least two characters, so a comment shorter than that writes
            ' no COM record.
            If Len(jcstr) > 1 Then
                ' A terminating line break makes the last line split like the others: "a", break,
                ' "b" becomes "a", break, "b", break and yields COM a and COM b.
                If jcstr.Substring(Len(jcstr) - 2) <> vbCrLf Then
                    jcstr = jcstr & vbCrLf
                End If
                Do While Len(jcstr) >= 1
                    jc = LeftStr(jcstr, vbCrLf)
                    jcstr = RightStr(jcstr, vbCrLf)
                    str2 = "COM" & vbTab & jc
                    yoframe = yoframe & str2 & vbCrLf
                Loop
            End If
            ' Passing False replaces the previous file instead of appending to it.
            My.Computer.FileSystem.WriteAllText(mainB.SinfoDir & "\TaData\Initial\ENGini.dat", yoframe, False, System.Text.Encoding.GetEncoding("shift_jis"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        ' The form closes even when the save failed.
        If Not Me Is Nothing Then
            Me.Close()
        End If
    End Sub

End Class
