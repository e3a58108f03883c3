<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDatabases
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
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.OpenFileDialogDB = New System.Windows.Forms.OpenFileDialog
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.ButtonOpen = New System.Windows.Forms.Button
        Me.ButtonAlias = New System.Windows.Forms.Button
        Me.ButtonRemove = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonOther = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Defined Databases"
        '
        'OpenFileDialogDB
        '
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Label2"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(19, 62)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(193, 95)
        Me.ListBox1.TabIndex = 6
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(220, 218)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(56, 22)
        Me.ButtonClose.TabIndex = 7
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonOpen
        '
        Me.ButtonOpen.Location = New System.Drawing.Point(122, 218)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(90, 22)
        Me.ButtonOpen.TabIndex = 8
        Me.ButtonOpen.Text = "Open Database"
        Me.ButtonOpen.UseVisualStyleBackColor = True
        '
        'ButtonAlias
        '
        Me.ButtonAlias.Location = New System.Drawing.Point(220, 62)
        Me.ButtonAlias.Name = "ButtonAlias"
        Me.ButtonAlias.Size = New System.Drawing.Size(56, 22)
        Me.ButtonAlias.TabIndex = 9
        Me.ButtonAlias.Text = "Alias"
        Me.ToolTip1.SetToolTip(Me.ButtonAlias, "Give the item a user-friendly name")
        Me.ButtonAlias.UseVisualStyleBackColor = True
        '
        'ButtonRemove
        '
        Me.ButtonRemove.Location = New System.Drawing.Point(220, 90)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Size = New System.Drawing.Size(56, 22)
        Me.ButtonRemove.TabIndex = 10
        Me.ButtonRemove.Text = "Remove"
        Me.ToolTip1.SetToolTip(Me.ButtonRemove, "Remove a listed item")
        Me.ButtonRemove.UseVisualStyleBackColor = True
        '
        'ButtonOther
        '
        Me.ButtonOther.Location = New System.Drawing.Point(19, 163)
        Me.ButtonOther.Name = "ButtonOther"
        Me.ButtonOther.Size = New System.Drawing.Size(60, 22)
        Me.ButtonOther.TabIndex = 11
        Me.ButtonOther.Text = "Other"
        Me.ButtonOther.UseVisualStyleBackColor = True
        '
        'FormDatabases
        '
        Me.AcceptButton = Me.ButtonOpen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(288, 245)
        Me.Controls.Add(Me.ButtonOther)
        Me.Controls.Add(Me.ButtonRemove)
        Me.Controls.Add(Me.ButtonAlias)
        Me.Controls.Add(Me.ButtonOpen)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormDatabases"
        Me.Text = "Select Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialogDB As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonOpen As System.Windows.Forms.Button
    Friend WithEvents ButtonAlias As System.Windows.Forms.Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonOther As System.Windows.Forms.Button
End Class
