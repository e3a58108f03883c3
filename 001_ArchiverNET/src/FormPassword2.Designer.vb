Partial Public Class FormPassword2

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Private data members"
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TextBoxID As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents LabelID As System.Windows.Forms.Label
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
#End Region
#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TextBoxID = New System.Windows.Forms.TextBox()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.LabelID = New System.Windows.Forms.Label()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBoxID
        '
        Me.TextBoxID.Enabled = False
        Me.TextBoxID.Location = New System.Drawing.Point(16, 24)
        Me.TextBoxID.Name = "TextBoxID"
        Me.TextBoxID.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxID.TabIndex = 0
        Me.TextBoxID.Text = ""
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Enabled = False
        Me.TextBoxPassword.Location = New System.Drawing.Point(16, 80)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPassword.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxPassword.TabIndex = 1
        Me.TextBoxPassword.Text = ""
        '
        'LabelID
        '
        Me.LabelID.Enabled = False
        Me.LabelID.Location = New System.Drawing.Point(16, 8)
        Me.LabelID.Name = "LabelID"
        Me.LabelID.Size = New System.Drawing.Size(112, 16)
        Me.LabelID.TabIndex = 2
        Me.LabelID.Text = "User:"
        '
        'LabelPassword
        '
        Me.LabelPassword.Enabled = False
        Me.LabelPassword.Location = New System.Drawing.Point(16, 64)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(104, 16)
        Me.LabelPassword.TabIndex = 3
        Me.LabelPassword.Text = "Password:"
        '
        'ButtonOK
        '
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(40, 120)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 20)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "Continue"
        '
        'FormPassword2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(154, 152)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelPassword)
        Me.Controls.Add(Me.LabelID)
        Me.Controls.Add(Me.TextBoxPassword)
        Me.Controls.Add(Me.TextBoxID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormPassword2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Database Password"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
