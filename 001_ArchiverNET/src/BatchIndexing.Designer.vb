Partial Public Class BatchIndexing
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LabelSourceDir As System.Windows.Forms.Label
    Friend WithEvents ButtonSourceDir As System.Windows.Forms.Button
    Friend WithEvents ButtonDestDir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelDestDir As System.Windows.Forms.Label
    Friend WithEvents LabelProgress As System.Windows.Forms.Label
    Friend WithEvents TextBoxConstant1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxConstant2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxDelete As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSaveSettings As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog
        Me.LabelSourceDir = New System.Windows.Forms.Label
        Me.LabelDestDir = New System.Windows.Forms.Label
        Me.ButtonSourceDir = New System.Windows.Forms.Button
        Me.ButtonDestDir = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBoxSubfolders = New System.Windows.Forms.CheckBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelProgress = New System.Windows.Forms.Label
        Me.TextBoxConstant1 = New System.Windows.Forms.TextBox
        Me.TextBoxConstant2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.CheckBoxDelete = New System.Windows.Forms.CheckBox
        Me.ButtonSaveSettings = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelSourceDir
        '
        Me.LabelSourceDir.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelSourceDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSourceDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelSourceDir.Location = New System.Drawing.Point(24, 112)
        Me.LabelSourceDir.Name = "LabelSourceDir"
        Me.LabelSourceDir.Size = New System.Drawing.Size(422, 20)
        Me.LabelSourceDir.TabIndex = 0
        '
        'LabelDestDir
        '
        Me.LabelDestDir.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelDestDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDestDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelDestDir.Location = New System.Drawing.Point(24, 176)
        Me.LabelDestDir.Name = "LabelDestDir"
        Me.LabelDestDir.Size = New System.Drawing.Size(422, 20)
        Me.LabelDestDir.TabIndex = 1
        '
        'ButtonSourceDir
        '
        Me.ButtonSourceDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSourceDir.Location = New System.Drawing.Point(448, 112)
        Me.ButtonSourceDir.Name = "ButtonSourceDir"
        Me.ButtonSourceDir.Size = New System.Drawing.Size(32, 20)
        Me.ButtonSourceDir.TabIndex = 2
        Me.ButtonSourceDir.Text = "..."
        '
        'ButtonDestDir
        '
        Me.ButtonDestDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonDestDir.Location = New System.Drawing.Point(448, 176)
        Me.ButtonDestDir.Name = "ButtonDestDir"
        Me.ButtonDestDir.Size = New System.Drawing.Size(32, 20)
        Me.ButtonDestDir.TabIndex = 3
        Me.ButtonDestDir.Text = "..."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Source Folder"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Destination Folder"
        '
        'CheckBoxSubfolders
        '
        Me.CheckBoxSubfolders.Location = New System.Drawing.Point(24, 136)
        Me.CheckBoxSubfolders.Name = "CheckBoxSubfolders"
        Me.CheckBoxSubfolders.Size = New System.Drawing.Size(168, 16)
        Me.CheckBoxSubfolders.TabIndex = 6
        Me.CheckBoxSubfolders.Text = "Include Nested Subfolders"
        '
        'ButtonOK
        '
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(328, 288)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 20)
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        '
        'ButtonClose
        '
        Me.ButtonClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonClose.Location = New System.Drawing.Point(408, 288)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 20)
        Me.ButtonClose.TabIndex = 8
        Me.ButtonClose.Text = "Close"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(472, 88)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Label3"
        '
        'LabelProgress
        '
        Me.LabelProgress.Location = New System.Drawing.Point(24, 264)
        Me.LabelProgress.Name = "LabelProgress"
        Me.LabelProgress.Size = New System.Drawing.Size(456, 16)
        Me.LabelProgress.TabIndex = 10
        '
        'TextBoxConstant1
        '
        Me.TextBoxConstant1.Location = New System.Drawing.Point(24, 232)
        Me.TextBoxConstant1.Name = "TextBoxConstant1"
        Me.TextBoxConstant1.Size = New System.Drawing.Size(144, 20)
        Me.TextBoxConstant1.TabIndex = 11
        Me.TextBoxConstant1.Text = ""
        '
        'TextBoxConstant2
        '
        Me.TextBoxConstant2.Location = New System.Drawing.Point(304, 232)
        Me.TextBoxConstant2.Name = "TextBoxConstant2"
        Me.TextBoxConstant2.Size = New System.Drawing.Size(144, 20)
        Me.TextBoxConstant2.TabIndex = 12
        Me.TextBoxConstant2.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Constant 1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(304, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Constant 2"
        '
        'CheckBoxDelete
        '
        Me.CheckBoxDelete.Checked = True
        Me.CheckBoxDelete.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDelete.Location = New System.Drawing.Point(288, 136)
        Me.CheckBoxDelete.Name = "CheckBoxDelete"
        Me.CheckBoxDelete.Size = New System.Drawing.Size(160, 16)
        Me.CheckBoxDelete.TabIndex = 15
        Me.CheckBoxDelete.Text = "Move+Delete Files"
        '
        'ButtonSaveSettings
        '
        Me.ButtonSaveSettings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSaveSettings.Location = New System.Drawing.Point(24, 288)
        Me.ButtonSaveSettings.Name = "ButtonSaveSettings"
        Me.ButtonSaveSettings.Size = New System.Drawing.Size(88, 20)
        Me.ButtonSaveSettings.TabIndex = 16
        Me.ButtonSaveSettings.Text = "Save Settings"
        '
        'BatchIndexing
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(498, 320)
        Me.Controls.Add(Me.ButtonSaveSettings)
        Me.Controls.Add(Me.CheckBoxDelete)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxConstant2)
        Me.Controls.Add(Me.TextBoxConstant1)
        Me.Controls.Add(Me.LabelProgress)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CheckBoxSubfolders)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonDestDir)
        Me.Controls.Add(Me.ButtonSourceDir)
        Me.Controls.Add(Me.LabelDestDir)
        Me.Controls.Add(Me.LabelSourceDir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "BatchIndexing"
        Me.Text = "Batch Indexing"
        Me.ResumeLayout(False)

    End Sub

End Class
