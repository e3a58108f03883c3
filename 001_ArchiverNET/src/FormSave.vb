''' <summary>
''' Asks what to do with an existing file; the choice is left in Tag: "Append", "Overwrite" or
''' "Cancel".
''' </summary>
Public Class FormSave

    Private Sub ButtonAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAppend.Click
        Me.Tag = "Append"
        Me.Close()
    End Sub

    Private Sub ButtonOverwrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOverwrite.Click
        Me.Tag = "Overwrite"
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Tag = "Cancel"
        Me.Close()
    End Sub
End Class
