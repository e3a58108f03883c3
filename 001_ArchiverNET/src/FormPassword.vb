''' <summary>
''' Asks for a password and returns it in the form's Tag: loading clears Tag, OK stores the trimmed
''' text there and hides the form, and OK with blank input ends the whole program.
''' </summary>
Public Class FormPassword
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "General event handlers"
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If TextBoxPassword.Text.Trim <> "" Then
            Me.Tag = TextBoxPassword.Text.Trim
            ' Hiding instead of closing keeps the form and its Tag readable afterwards.
            Me.Hide()
        Else
            End
        End If
    End Sub

    Private Sub FormPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 24
        Me.Top = 24
        Me.Tag = ""
    End Sub

    Private Sub FormPassword_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Focus is set on every activation, so typing always goes to the password box.
        TextBoxPassword.Focus()
    End Sub
#End Region
End Class
