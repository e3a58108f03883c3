Partial Class FormPages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Win Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Win Form Designer
    'It can be modified using the Win Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonDeleteSelected As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ButtonSelectFile As System.Windows.Forms.Button
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabelFilename As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ButtonAbort As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonRotate As System.Windows.Forms.Button
    Friend WithEvents ContextMenuRotate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NoRotationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClockwiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CounterClockwiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpsideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents LinkLabelZoom As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPages))
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.ButtonDeleteSelected = New System.Windows.Forms.Button
        Me.ButtonRefresh = New System.Windows.Forms.Button
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ButtonRotate = New System.Windows.Forms.Button
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.LinkLabelZoom = New System.Windows.Forms.LinkLabel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelFilename = New System.Windows.Forms.ToolStripStatusLabel
        Me.ButtonSelectFile = New System.Windows.Forms.Button
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ButtonAbort = New System.Windows.Forms.Button
        Me.ContextMenuRotate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NoRotationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CounterClockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpsideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuRotate.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Enabled = False
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(86, 302)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.ButtonDeleteSelected)
        Me.GroupBox1.Controls.Add(Me.ButtonRefresh)
        Me.GroupBox1.Controls.Add(Me.ListBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 216)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pages"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(108, 69)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 28)
        Me.Button1.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.Button1, "Move page to any position.")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(108, 122)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 28)
        Me.Button3.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.Button3, "Move page down one position.")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Enabled = False
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(108, 17)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 28)
        Me.Button4.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.Button4, "Move page up one position.")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ButtonDeleteSelected
        '
        Me.ButtonDeleteSelected.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonDeleteSelected.Location = New System.Drawing.Point(10, 188)
        Me.ButtonDeleteSelected.Name = "ButtonDeleteSelected"
        Me.ButtonDeleteSelected.Size = New System.Drawing.Size(122, 20)
        Me.ButtonDeleteSelected.TabIndex = 30
        Me.ButtonDeleteSelected.TabStop = False
        Me.ButtonDeleteSelected.Text = "Delete Selected Pages"
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonRefresh.Location = New System.Drawing.Point(10, 162)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(122, 20)
        Me.ButtonRefresh.TabIndex = 29
        Me.ButtonRefresh.TabStop = False
        Me.ButtonRefresh.Text = "Refresh"
        '
        'ListBox2
        '
        Me.ListBox2.Location = New System.Drawing.Point(16, 16)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox2.Size = New System.Drawing.Size(88, 134)
        Me.ListBox2.TabIndex = 26
        Me.ListBox2.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 32)
        Me.Label1.TabIndex = 29
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(168, 66)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 260)
        Me.PictureBox1.TabIndex = 36
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Double-click on image to enlarge/reduce.")
        '
        'ButtonRotate
        '
        Me.ButtonRotate.Enabled = False
        Me.ButtonRotate.Location = New System.Drawing.Point(169, 44)
        Me.ButtonRotate.Name = "ButtonRotate"
        Me.ButtonRotate.Size = New System.Drawing.Size(60, 20)
        Me.ButtonRotate.TabIndex = 38
        Me.ButtonRotate.Text = "Rotate"
        Me.ToolTip1.SetToolTip(Me.ButtonRotate, "Rotate Page")
        Me.ButtonRotate.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Enabled = False
        Me.ButtonDelete.Location = New System.Drawing.Point(232, 44)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(60, 20)
        Me.ButtonDelete.TabIndex = 39
        Me.ButtonDelete.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.ButtonDelete, "Delete or Undelete Page")
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'LinkLabelZoom
        '
        Me.LinkLabelZoom.AutoSize = True
        Me.LinkLabelZoom.Location = New System.Drawing.Point(298, 48)
        Me.LinkLabelZoom.Name = "LinkLabelZoom"
        Me.LinkLabelZoom.Size = New System.Drawing.Size(37, 13)
        Me.LinkLabelZoom.TabIndex = 40
        Me.LinkLabelZoom.TabStop = True
        Me.LinkLabelZoom.Text = " Zoom"
        Me.ToolTip1.SetToolTip(Me.LinkLabelZoom, "Display Large or Small")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelFilename})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 338)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(380, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 30
        Me.StatusStrip1.Text = "Northwind Escrow Services"
        '
        'ToolStripStatusLabelFilename
        '
        Me.ToolStripStatusLabelFilename.Name = "ToolStripStatusLabelFilename"
        Me.ToolStripStatusLabelFilename.Size = New System.Drawing.Size(0, 17)
        '
        'ButtonSelectFile
        '
        Me.ButtonSelectFile.Location = New System.Drawing.Point(15, 35)
        Me.ButtonSelectFile.Name = "ButtonSelectFile"
        Me.ButtonSelectFile.Size = New System.Drawing.Size(131, 24)
        Me.ButtonSelectFile.TabIndex = 31
        Me.ButtonSelectFile.Text = "Select TIFF File"
        Me.ButtonSelectFile.UseVisualStyleBackColor = True
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Image = CType(resources.GetObject("ButtonHelp.Image"), System.Drawing.Image)
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(296, 8)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(72, 24)
        Me.ButtonHelp.TabIndex = 32
        Me.ButtonHelp.Text = "Help"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(12, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Label2"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(15, 282)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(143, 17)
        Me.ProgressBar1.TabIndex = 34
        Me.ProgressBar1.Visible = False
        '
        'ButtonAbort
        '
        Me.ButtonAbort.Enabled = False
        Me.ButtonAbort.Image = CType(resources.GetObject("ButtonAbort.Image"), System.Drawing.Image)
        Me.ButtonAbort.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAbort.Location = New System.Drawing.Point(15, 302)
        Me.ButtonAbort.Name = "ButtonAbort"
        Me.ButtonAbort.Size = New System.Drawing.Size(62, 24)
        Me.ButtonAbort.TabIndex = 35
        Me.ButtonAbort.Text = "STOP"
        Me.ButtonAbort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonAbort.UseVisualStyleBackColor = True
        '
        'ContextMenuRotate
        '
        Me.ContextMenuRotate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoRotationToolStripMenuItem, Me.ClockwiseToolStripMenuItem, Me.CounterClockwiseToolStripMenuItem, Me.UpsideToolStripMenuItem})
        Me.ContextMenuRotate.Name = "ContextMenuRotate"
        Me.ContextMenuRotate.Size = New System.Drawing.Size(201, 92)
        '
        'NoRotationToolStripMenuItem
        '
        Me.NoRotationToolStripMenuItem.Name = "NoRotationToolStripMenuItem"
        Me.NoRotationToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.NoRotationToolStripMenuItem.Text = "No Rotation"
        '
        'ClockwiseToolStripMenuItem
        '
        Me.ClockwiseToolStripMenuItem.Name = "ClockwiseToolStripMenuItem"
        Me.ClockwiseToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ClockwiseToolStripMenuItem.Text = "Clockwise 90°"
        '
        'CounterClockwiseToolStripMenuItem
        '
        Me.CounterClockwiseToolStripMenuItem.Name = "CounterClockwiseToolStripMenuItem"
        Me.CounterClockwiseToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.CounterClockwiseToolStripMenuItem.Text = "Counter-Clockwise 270°"
        '
        'UpsideToolStripMenuItem
        '
        Me.UpsideToolStripMenuItem.Name = "UpsideToolStripMenuItem"
        Me.UpsideToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.UpsideToolStripMenuItem.Text = "Upside 180°"
        '
        'FormPages
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(380, 360)
        Me.Controls.Add(Me.LinkLabelZoom)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonRotate)
        Me.Controls.Add(Me.ButtonAbort)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ButtonSelectFile)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormPages"
        Me.Text = "Title"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuRotate.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
