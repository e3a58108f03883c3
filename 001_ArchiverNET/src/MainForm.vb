''' <summary>
''' The archive window beside the viewer: tab 0 searches the open table, tab 1 archives the
''' document the viewer shows.
''' </summary>
Public Class MainForm
    Private Shared started As Boolean


    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = frmMDI.ClientSize.Width - Me.Width - 12
        Me.Top = 0
        Me.Height = frmMDI.ClientSize.Height - 60
        OpenFileDialog1.InitialDirectory = defaultfolder
        LabelSelectDatabase.Visible = (tablename = "")
        LabelSelectDatabase.BringToFront()
    End Sub

    ''' <summary>
    ''' At start, with no database reopened, the list of databases is shown.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If started Then Exit Sub
        started = True
        If tablename = "" Then
            Dim frmDatabases As New FormDatabases
            frmDatabases.ShowDialog(frmMDI)
        End If
    End Sub

    ''' <summary>
    ''' The viewer hands over each file it opens.
    ''' </summary>
    Public Sub populate_openimage(ByVal filename As String)
    End Sub
End Class
