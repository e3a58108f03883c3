<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageSearch = New System.Windows.Forms.TabPage
        Me.TabPageArchive = New System.Windows.Forms.TabPage
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.LabelSelectDatabase = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonPost = New System.Windows.Forms.Button
        Me.ButtonOpen = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPageSearch.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageSearch)
        Me.TabControl1.Controls.Add(Me.TabPageArchive)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(344, 562)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageSearch
        '
        Me.TabPageSearch.AutoScroll = True
        Me.TabPageSearch.Controls.Add(Me.DataGridView1)
        Me.TabPageSearch.Controls.Add(Me.ButtonSearch)
        Me.TabPageSearch.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSearch.Name = "TabPageSearch"
        Me.TabPageSearch.Size = New System.Drawing.Size(336, 536)
        Me.TabPageSearch.TabIndex = 0
        Me.TabPageSearch.Text = "Search"
        '
        'TabPageArchive
        '
        Me.TabPageArchive.AutoScroll = True
        Me.TabPageArchive.Controls.Add(Me.ButtonOpen)
        Me.TabPageArchive.Controls.Add(Me.ButtonPost)
        Me.TabPageArchive.Location = New System.Drawing.Point(4, 22)
        Me.TabPageArchive.Name = "TabPageArchive"
        Me.TabPageArchive.Size = New System.Drawing.Size(336, 536)
        Me.TabPageArchive.TabIndex = 1
        Me.TabPageArchive.Text = "Archive"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.Location = New System.Drawing.Point(3, 300)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(330, 233)
        Me.DataGridView1.TabIndex = 0
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(108, 8)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(100, 25)
        Me.ButtonSearch.TabIndex = 1
        Me.ButtonSearch.Text = "Search"
        '
        'ButtonPost
        '
        Me.ButtonPost.Location = New System.Drawing.Point(108, 8)
        Me.ButtonPost.Name = "ButtonPost"
        Me.ButtonPost.Size = New System.Drawing.Size(100, 25)
        Me.ButtonPost.TabIndex = 1
        Me.ButtonPost.Text = "Post"
        '
        'ButtonOpen
        '
        Me.ButtonOpen.Location = New System.Drawing.Point(214, 8)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(100, 25)
        Me.ButtonOpen.TabIndex = 2
        Me.ButtonOpen.Text = "Open File..."
        '
        'LabelSelectDatabase
        '
        Me.LabelSelectDatabase.BackColor = System.Drawing.SystemColors.Info
        Me.LabelSelectDatabase.Location = New System.Drawing.Point(20, 80)
        Me.LabelSelectDatabase.Name = "LabelSelectDatabase"
        Me.LabelSelectDatabase.Size = New System.Drawing.Size(300, 40)
        Me.LabelSelectDatabase.TabIndex = 1
        Me.LabelSelectDatabase.Text = "Please select a database (viewer: File, Select Database)."
        Me.LabelSelectDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files (*.*)|*.*|TIFF Files (*.tif)|*.tif;*.tiff|PDF Files (*.pdf)|*.pdf"
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(344, 562)
        Me.Controls.Add(Me.LabelSelectDatabase)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Archive"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageSearch.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSearch As System.Windows.Forms.TabPage
    Friend WithEvents TabPageArchive As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents LabelSelectDatabase As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonPost As System.Windows.Forms.Button
    Friend WithEvents ButtonOpen As System.Windows.Forms.Button
End Class
