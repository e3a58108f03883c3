<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSave
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonAppend = New System.Windows.Forms.Button
        Me.ButtonOverwrite = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(360, 60)
        Me.Label1.TabIndex = 0
        '
        'ButtonAppend
        '
        Me.ButtonAppend.Location = New System.Drawing.Point(12, 78)
        Me.ButtonAppend.Name = "ButtonAppend"
        Me.ButtonAppend.Size = New System.Drawing.Size(110, 25)
        Me.ButtonAppend.TabIndex = 1
        Me.ButtonAppend.Text = "Append"
        '
        'ButtonOverwrite
        '
        Me.ButtonOverwrite.Location = New System.Drawing.Point(137, 78)
        Me.ButtonOverwrite.Name = "ButtonOverwrite"
        Me.ButtonOverwrite.Size = New System.Drawing.Size(110, 25)
        Me.ButtonOverwrite.TabIndex = 2
        Me.ButtonOverwrite.Text = "Overwrite"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(262, 78)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(110, 25)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        '
        'FormSave
        '
        Me.ClientSize = New System.Drawing.Size(384, 115)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonAppend)
        Me.Controls.Add(Me.ButtonOverwrite)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSave"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "File Exists"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonAppend As System.Windows.Forms.Button
    Friend WithEvents ButtonOverwrite As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
