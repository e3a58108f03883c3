''' <summary>
''' Lists the table's fields (db_array) for General.opendatabase to pick the one that holds the
''' document's file name; the list index is the field number. It is FormTableSelection's list
''' dialog with another list.
''' </summary>
Public Class FormSelectImageFile
    Inherits FormTableSelection

    Private Sub FormSelectImageFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Me.Text = "Select the Image File Field"
        Label1.Text = Me.Text & ":"
        ListBox1.Items.Clear()
        For i = 0 To nrfields - 1
            ListBox1.Items.Add(db_array(i, 0))
        Next
    End Sub
End Class
