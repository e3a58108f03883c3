''' <summary>
''' Lists the database's tables (array_tables) for General.opendatabase to pick one.
''' </summary>
Public Class FormTableSelection

    Private Sub FormTableSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ListBox1.Items.Clear()
        For i = 0 To array_tables.GetUpperBound(0)
            If array_tables(i) = "" Then Exit For
            ListBox1.Items.Add(array_tables(i))
        Next
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub
End Class
