<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormScanLite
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormScanLite))
        Me.ButtonSelect = New System.Windows.Forms.Button()
        Me.ButtonScan = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonOpenfile = New System.Windows.Forms.Button()
        Me.StatusStripScanner = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelScanner = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStripScanner.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonSelect
        '
        Me.ButtonSelect.Location = New System.Drawing.Point(11, 12)
        Me.ButtonSelect.Name = "ButtonSelect"
        Me.ButtonSelect.Size = New System.Drawing.Size(131, 21)
        Me.ButtonSelect.TabIndex = 0
        Me.ButtonSelect.Text = "Select Scanner"
        Me.ToolTip1.SetToolTip(Me.ButtonSelect, "Click to change default scanner.")
        Me.ButtonSelect.UseVisualStyleBackColor = True
        '
        'ButtonScan
        '
        Me.ButtonScan.Image = CType(resources.GetObject("ButtonScan.Image"), System.Drawing.Image)
        Me.ButtonScan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonScan.Location = New System.Drawing.Point(12, 44)
        Me.ButtonScan.Name = "ButtonScan"
        Me.ButtonScan.Size = New System.Drawing.Size(130, 47)
        Me.ButtonScan.TabIndex = 1
        Me.ButtonScan.Text = "Scan"
        Me.ToolTip1.SetToolTip(Me.ButtonScan, "Click to scan.")
        Me.ButtonScan.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(148, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 400)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(11, 387)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(131, 26)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOpenfile
        '
        Me.ButtonOpenfile.Enabled = False
        Me.ButtonOpenfile.Image = CType(resources.GetObject("ButtonOpenfile.Image"), System.Drawing.Image)
        Me.ButtonOpenfile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOpenfile.Location = New System.Drawing.Point(11, 113)
        Me.ButtonOpenfile.Name = "ButtonOpenfile"
        Me.ButtonOpenfile.Size = New System.Drawing.Size(131, 31)
        Me.ButtonOpenfile.TabIndex = 4
        Me.ButtonOpenfile.Text = "Open File"
        Me.ToolTip1.SetToolTip(Me.ButtonOpenfile, "Click to open the new file in the main archiver window.")
        Me.ButtonOpenfile.UseVisualStyleBackColor = True
        '
        'StatusStripScanner
        '
        Me.StatusStripScanner.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelScanner})
        Me.StatusStripScanner.Location = New System.Drawing.Point(0, 423)
        Me.StatusStripScanner.Name = "StatusStripScanner"
        Me.StatusStripScanner.Size = New System.Drawing.Size(400, 22)
        Me.StatusStripScanner.SizingGrip = False
        Me.StatusStripScanner.TabIndex = 5
        '
        'ToolStripStatusLabelScanner
        '
        Me.ToolStripStatusLabelScanner.Name = "ToolStripStatusLabelScanner"
        Me.ToolStripStatusLabelScanner.Size = New System.Drawing.Size(0, 17)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 158)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Label1"
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Image = CType(resources.GetObject("ButtonHelp.Image"), System.Drawing.Image)
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(11, 330)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(131, 26)
        Me.ButtonHelp.TabIndex = 7
        Me.ButtonHelp.Text = "Help"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'FormScanLite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 445)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusStripScanner)
        Me.Controls.Add(Me.ButtonOpenfile)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonScan)
        Me.Controls.Add(Me.ButtonSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(8, 8)
        Me.MaximizeBox = False
        Me.Name = "FormScanLite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Scan Lite"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStripScanner.ResumeLayout(False)
        Me.StatusStripScanner.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonSelect As System.Windows.Forms.Button
    Friend WithEvents ButtonScan As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonOpenfile As System.Windows.Forms.Button
    Friend WithEvents StatusStripScanner As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelScanner As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Public WithEvents VSTwain1 As Vintasoft.Twain.VSTwain

End Class
