''' <summary>
''' Opens one of three fixed web pages, one per button, by starting xdg-open with the quoted URL and
''' then closing the form. If starting the process throws, the form stays open and the error text is
''' shown in a message box titled after that button's page.
''' </summary>
Public Class Download
    ''' <summary>
    ''' A URL is handed to the desktop's opener, xdg-open, so the default browser handles it.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim p As New Process
            p.StartInfo.FileName = "xdg-open"
            ' The doubled quotes put literal quote marks around the URL, so the opener receives it
            ' as a single argument.
            p.StartInfo.Arguments = """http://www.vendor.example"""
            p.Start()
            ' Close only releases this Process object's resources, and the launched opener keeps
            ' running before the form closes.
            p.Close()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Download from Internet", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim p As New Process
            p.StartInfo.FileName = "xdg-open"
            p.StartInfo.Arguments = """http://www.vendor.example/videos.html"""
            p.Start()
            p.Close()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Video Tutorial", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim p As New Process
            p.StartInfo.FileName = "xdg-open"
            p.StartInfo.Arguments = """http://www.vendor.example/manuals.html"""
            p.Start()
            p.Close()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Manuals", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub
End Class
