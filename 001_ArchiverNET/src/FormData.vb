''' <summary>
''' Shows one row of frmMain.DataGridView1 as text and lets the user step through rows and copy the
''' text. It shares the row index currentrow and the field count nrfields with the rest of the
''' program. Prior and Next move currentrow, shift the grid's row selection and call updatetext.
''' That rebuilds TextBox1 with "header:   value" lines and TextBox2 with bare values. Copy puts one
''' of these texts on the clipboard and closes the dialog.
''' </summary>
Public Class FormData
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopy.Click
        ' With Raw checked, the labelled text of TextBox1 is copied, and unchecked copies
        ' TextBox2's bare values. In both cases a selection inside TextBox1 takes priority over
        ' the whole text.
        If Me.CheckBoxRaw.Checked = True Then
            If Me.TextBox1.SelectedText = "" Then
                ' Passing True keeps the data on the clipboard after the application exits.
                Clipboard.SetDataObject(Me.TextBox1.Text, True)
            Else
                Clipboard.SetDataObject(Me.TextBox1.SelectedText, True)
            End If
        Else
            If Me.TextBox1.SelectedText = "" Then
                Clipboard.SetDataObject(Me.TextBox2.Text, True)
            Else
                Clipboard.SetDataObject(Me.TextBox1.SelectedText, True)
            End If
        End If
        Me.Close()
    End Sub

    Private Sub FormData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim txt As String

        txt = "Click on Copy button to copy the text to the Clipboard.  All text or selected text will be copied."
        Me.Label1.Text = txt

    End Sub

    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click

        ' Count - 1 is the last row index, so with 5 rows Next stops at index 4 and beeps instead.
        If (currentrow) < (frmMain.DataGridView1.Rows.Count - 1) Then
            frmMain.DataGridView1.Rows(currentrow).Selected = False
            currentrow += 1
            frmMain.DataGridView1.Rows(currentrow).Selected = True
            Application.DoEvents()
            updatetext()
        Else
            Beep()
        End If
    End Sub

    Private Sub ButtonPrior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrior.Click
        If currentrow > 0 Then
            frmMain.DataGridView1.Rows(currentrow).Selected = False
            currentrow -= 1
            frmMain.DataGridView1.Rows(currentrow).Selected = True
            Application.DoEvents()
            updatetext()

        Else
            Beep()
        End If
    End Sub

    Public Sub updatetext()

        Dim sstring1 As String = ""
        Dim sstring2 As String = ""

        ' Columns.Item(ii) throws unless nrfields is at most the grid's column count.
        For ii As Integer = 0 To nrfields - 1
            sstring1 &= frmMain.DataGridView1.Columns.Item(ii).HeaderText & ":   " & frmMain.DataGridView1.Rows(currentrow).Cells(ii).Value & vbCrLf
            sstring2 &= frmMain.DataGridView1.Rows(currentrow).Cells(ii).Value & vbCrLf
        Next
        Me.TextBox1.Text = sstring1
        Me.TextBox2.Text = sstring2
        ' Placing the caret at the end leaves no selection, so Copy takes the whole text until the
        ' user selects part of it.
        Me.TextBox1.SelectionStart = sstring1.Length
    End Sub

End Class
