Imports System.IO

''' <summary>
''' The notes kept in a text file beside an image (postitfile).
''' </summary>
Public Class FormNotes

    Public Sub opennotes()
        TextBox1.Text = File.ReadAllText(postitfile)
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Try
            File.WriteAllText(postitfile, TextBox1.Text)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("An error has occurred saving the Notes file." & vbCrLf & ex.Message, "Notes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
