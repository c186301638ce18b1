' Lists the drugs that interact with the drug being entered, but only while the current
' prescription's first drug slot is empty; otherwise the form shrinks to a strip and hides the
' list. Load opens a connection, fills the list through KINKI_ALL and closes it. Selecting an item
' puts the drug text and the partner's two symptom rows into the three boxes. Load and FormClosing
' share the same emptiness test: Load switches the guide off and FormClosing switches it back on.
Option Strict Off
Option Explicit On
Imports System.Data.Oledb


Public Class DX_sougoF
    Inherits System.Windows.Forms.Form

	Dim Lheight As Integer
	Dim Icheck_suu As Integer
	Dim Bcheck As Boolean
    Dim Icolor_count As Integer

    ''' <summary>
    ''' Disposes entries 1 to Iindex of the three control arrays, so each array must hold at least
    ''' that many. It then blanks the three index-0 boxes and sets them to white; with 0, as Load
    ''' passes, only the reset runs.
    ''' </summary>
    Private Sub HIT_CLEAR(ByRef Iindex As Integer)
        Dim i As Integer
        For i = 1 To Iindex
            DX_BasB.hitT_ctr(i).Dispose()
            DX_BasB.syouzyouT_ctr(i).Dispose()
            DX_BasB.sayouT_ctr(i).Dispose()
        Next i

        hitT0.Text = "" : hitT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
        syouzyouT0.Text = "" : syouzyouT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
        sayouT0.Text = "" : sayouT0.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)

    End Sub

    Private Sub endC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles endC.Click
        If Me IsNot Nothing Then
            Me.Close()
        End If
    End Sub


    Private Sub DX_sougo_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub DX_sougo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim open_con As Oledb.OledbConnection
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Icolor_count = 0
        ' This test must stay the same as the one in FormClosing, so the guide message matches the
        ' mode the form opened in.
        If Len(Spres_drug(IpresNo, 1, 0)) = 0 Then
            kinkiLI.Visible = True
            HIT_CLEAR(0)
            System.Windows.Forms.Application.DoEvents()
            open_con = mainB.OpenNewDrugCON()
            KINKI_ALL(open_con)
            mainB.CloseNewDrugCON(open_con)
        Else
            Me.Height = 2
            ' With Height set to 2 this gives 0.
            Lheight = Me.Height - 2
            kinkiLI.Visible = False
        End If

        ' HWND_TOPMOST keeps this window above the others.
        GuideIndicateGu("PrIn9_1", 1) : SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' FormClosing re-enables this guide, so every load must be followed by a close.
        FormEnabledGuide("DX_sougoF", False)

    End Sub

    Private Sub DX_sougo_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel is read and written back unchanged, so closing is never blocked here.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        If Len(Spres_drug(IpresNo, 1, 0)) = 0 Then
            GuideIndicateGu("PrIn5_1", 1)
        Else
            GuideIndicateGu("PrIn10", 1)
        End If
        FormEnabledGuide("DX_sougoF", True)
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub kinkiLI_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles kinkiLI.SelectedIndexChanged
        Dim data As System.Collections.DictionaryEntry
        ' Value is the Ssymptom column index j stored by KINKI_ALL; row 1 of that column fills
        ' syouzyouT0 and row 2 fills sayouT0.
        data = kinkiLI.SelectedItem

        hitT0.Text = Sdrug_pres_Data(IpresNo, 1, 0) & vbCrLf & kinkiLI.Text
        syouzyouT0.Text = Ssymptom(1, data.Value)
        sayouT0.Text = Ssymptom(2, data.Value)

    End Sub

    ''' <summary>
    ''' Lists the interaction partners of the drug typed on mainF when the prescription is still
    ''' empty. Rows of Sinteraction are (0 ingredient code, the first 7 characters of a standard
    ''' code; 1 partner code; 2 key of the symptom row in Ssymptom). Each item is the partner's
    ''' name with that Ssymptom row as its value.
    ''' </summary>
    Private Sub KINKI_ALL(ByRef dr_kaCON As OleDb.OleDbConnection)
        Dim i, j As Integer
        Dim Scode, Sname As String
        Dim kaCMD As New OleDb.OleDbCommand
        Dim kaREA As OleDb.OleDbDataReader

        kinkiLI.Items.Clear()
        kinkiLI.DisplayMember = "Key"
        ' The tables are loaded only outside the demo (mainF reads them at start).
        If Sinteraction Is Nothing Or Ssymptom Is Nothing Then Exit Sub
        Scode = Strings.Left(Sdrug_pres_Data(IpresNo, 2, 0), 7)
        kaCMD.Connection = dr_kaCON
        kaCMD.CommandText = "SELECT D_name FROM DrugDatas WHERE D_kizyunCode LIKE ?"
        ' One pass over every interaction row; Linter_suu and Lsymp_suu bound the used columns of
        ' the two tables.
        For i = 0 To Linter_suu - 1
            If Sinteraction(0, i) = Scode Then
                For j = 0 To Lsymp_suu - 1
                    If Ssymptom(0, j) = Sinteraction(2, i) Then
                        Sname = Sinteraction(1, i)
                        kaCMD.Parameters.Clear()
                        ' Prefix match: partner code "1234567" becomes "1234567%". Only the first
                        ' returned row is read; with no row, the list shows the raw code.
                        kaCMD.Parameters.AddWithValue("@D_kizyunCode", Sinteraction(1, i) & "%")
                        kaREA = kaCMD.ExecuteReader()
                        If kaREA.Read() Then Sname = StrCheck(kaREA.Item("D_name"))
                        kaREA.Close()
                        kinkiLI.Items.Add(New System.Collections.DictionaryEntry(Sname, j))
                        ' Stops at the first matching symptom key, so each interaction row adds at
                        ' most one item; rows with no match add none.
                        Exit For
                    End If
                Next j
            End If
        Next i
        ' Only the command is disposed; the caller owns the connection and closes it.
        kaCMD.Dispose()
    End Sub
End Class
