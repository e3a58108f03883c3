<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCopy As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents CheckBoxRaw As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPrior As System.Windows.Forms.Button
    Friend WithEvents ButtonNext As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormData))
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ButtonCopy = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBoxRaw = New System.Windows.Forms.CheckBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.ButtonPrior = New System.Windows.Forms.Button
        Me.ButtonNext = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 16)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(456, 184)
        Me.TextBox1.TabIndex = 0
        '
        'ButtonCopy
        '
        Me.ButtonCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCopy.Location = New System.Drawing.Point(280, 246)
        Me.ButtonCopy.Name = "ButtonCopy"
        Me.ButtonCopy.Size = New System.Drawing.Size(84, 20)
        Me.ButtonCopy.TabIndex = 1
        Me.ButtonCopy.Text = "Copy"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancel.Location = New System.Drawing.Point(380, 246)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(84, 20)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Close"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 234)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Label1"
        '
        'CheckBoxRaw
        '
        Me.CheckBoxRaw.AutoSize = True
        Me.CheckBoxRaw.Checked = True
        Me.CheckBoxRaw.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxRaw.Location = New System.Drawing.Point(280, 230)
        Me.CheckBoxRaw.Name = "CheckBoxRaw"
        Me.CheckBoxRaw.Size = New System.Drawing.Size(87, 17)
        Me.CheckBoxRaw.TabIndex = 4
        Me.CheckBoxRaw.Text = "With Caption"
        Me.CheckBoxRaw.UseVisualStyleBackColor = True
        Me.CheckBoxRaw.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(486, 16)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(59, 36)
        Me.TextBox2.TabIndex = 5
        '
        'ButtonPrior
        '
        Me.ButtonPrior.Image = CType(resources.GetObject("ButtonPrior.Image"), System.Drawing.Image)
        Me.ButtonPrior.Location = New System.Drawing.Point(35, 206)
        Me.ButtonPrior.Name = "ButtonPrior"
        Me.ButtonPrior.Size = New System.Drawing.Size(20, 20)
        Me.ButtonPrior.TabIndex = 64
        Me.ButtonPrior.UseVisualStyleBackColor = True
        '
        'ButtonNext
        '
        Me.ButtonNext.Image = CType(resources.GetObject("ButtonNext.Image"), System.Drawing.Image)
        Me.ButtonNext.Location = New System.Drawing.Point(12, 206)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(20, 20)
        Me.ButtonNext.TabIndex = 63
        Me.ButtonNext.UseVisualStyleBackColor = True
        '
        'FormData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 272)
        Me.Controls.Add(Me.ButtonPrior)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.CheckBoxRaw)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonCopy)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Record Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
