''' <summary>
''' Lookup dialog. The chosen cell comes back in Tag as "row,column", and an empty Tag means no
''' selection. The buttons end the dialog through DialogResult, which keeps the form, so its Tag
''' can still be read afterwards.
''' </summary>
Public Class FormDBlookup
    ''' <summary>
    ''' Holds the rows that opendatabase_import loads. The grid shows only its first table, and the
    ''' row and column indexes put into Tag refer to that table as displayed.
    ''' </summary>
    Dim ds As Data.DataSet

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Tag is set only by the grid's MouseDown handler. While it is empty the warning keeps the
        ' dialog open. Otherwise, setting DialogResult closes the modal dialog.
        If Me.Tag = "" Then
            MessageBox.Show("You have not selected the record.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string on success, or a message for FormImport_Load to show before closing
    ''' the form. The inner Catch returns the provider's own text for open or fill failures. The
    ''' outer Catch returns a fixed message for failures while building the connection or command.
    ''' </summary>
    Function opendatabase_import() As String
        'access the database (fill in ds) 

        Dim myConnection As System.Data.OleDb.OleDbConnection = Nothing
        Try
            Dim objCmd As New OleDb.OleDbCommand
            Dim query As String
            Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
            myConnection = New System.Data.OleDb.OleDbConnection(import_connectionstring)
            query = import_query
            objCmd.CommandType = System.Data.CommandType.Text
            objCmd.CommandText = query
            objCmd.Connection = myConnection

            myAdapter = New OleDb.OleDbDataAdapter(objCmd)

            ds = New Data.DataSet()
            Try
                myConnection.Open()


                ' The fetched rows land in ds.Tables(0), which the next lines bind to the grid.
                myAdapter.Fill(ds, 0)
                DataGrid1.DataSource = ds
                ' Binding the DataTable instead of the DataSet makes the grid show the rows
                ' directly.
                DataGrid1.DataSource = ds.Tables(0)
                DataGrid1.Show()

            Catch ex As Exception
                If myConnection Is Nothing Then
                Else
                    myConnection.Close()
                End If

                Return ex.Message
            End Try
            ' The DataSet keeps its rows after the connection closes, so the grid stays filled.
            myConnection.Close()
            Return ""

        Catch ex As Exception
            If myConnection Is Nothing Then
            Else
                myConnection.Close()
            End If

            Return "Error encountered with the import database.  Please review the database import specifications."
        End Try

    End Function

    Private Sub DataGrid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseDown
        Try

            Dim mycoords As Point

            Dim selectedrows As String = ""


            mycoords.X = e.X
            mycoords.Y = e.Y

            ' HitTest maps the mouse position to the grid's row, column and area type.
            Dim myHit As DataGrid.HitTestInfo = DataGrid1.HitTest(mycoords)
            ' A click outside every row (Row -1) selects nothing either.
            If myHit.Type = DataGrid.HitTestType.ColumnHeader Or myHit.Row < 0 Then
                Me.Tag = ""
                Return
            End If
            ' A row-header click records column 0. For example, clicking the header of row 3 gives
            ' "3,0", and clicking the cell at row 2, column 4 gives "2,4".
            If myHit.Type = DataGrid.HitTestType.RowHeader Then
                Me.Tag = myHit.Row & ",0"
            Else
                Me.Tag = myHit.Row & "," & myHit.Column

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FormImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim msg As String
        ' The grid is filled before the dialog first shows. On any error the message is shown and
        ' the form closes, so an empty grid is never offered for selection.
        msg = opendatabase_import()
        If msg <> "" Then
            MessageBox.Show(msg, "Error", MessageBoxButtons.OK)
            Me.Close()
        End If
    End Sub

    Private Sub FormImport_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Clearing Tag lets the caller treat a cancelled dialog like one with no selection.
        Me.Tag = ""
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub DataGrid1_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles DataGrid1.Navigate

    End Sub
End Class
