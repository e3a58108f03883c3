''' <summary>
''' The embedded PDF viewer, hosting the Adobe Reader control.
''' </summary>
Public Class FormPDFViewer

    Public Sub openfile(ByVal filename As String)
        AxAcroPDF1.LoadFile(filename)
        Me.Text = "PDF Viewer - " & filename
        frmMDI.ToolStripStatusLabelFile.Text = filename
        General.frmMain.populate_openimage(filename)
    End Sub

    Private Sub FormPDFViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The viewer is reused for the next PDF, so closing only hides it while the program runs.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
