Public Class FormPassword2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "General event handlers"
    Private Sub FormPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Screens() As Screen
        Screens = System.Windows.Forms.Screen.AllScreens
        Me.Left = 24
        Me.Top = 24
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim t As Integer
        ' Only enabled boxes are applied; both start disabled, so the caller enables those it
        ' needs.
        If TextBoxID.Enabled Then
            t = connection_string.IndexOf("[Id]")
            ' 4 skips "[Id]", which must be in the string. The value is quoted, with its quotes
            ' doubled, so that a ";" or "=" in it stays part of it.
            connection_string = connection_string.Substring(0, t) & """" & TextBoxID.Text.Trim.Replace("""", """""") & """" & connection_string.Substring(t + 4)
        End If
        If TextBoxPassword.Enabled Then
            t = connection_string.IndexOf("[Password]")
            ' 10 skips "[Password]".
            connection_string = connection_string.Substring(0, t) & """" & TextBoxPassword.Text.Trim.Replace("""", """""") & """" & connection_string.Substring(t + 10)
        End If
        Me.Close()
    End Sub
#End Region

End Class
