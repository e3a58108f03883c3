Partial Class FormSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetup))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CheckBoxPDFviewerEncaps = New System.Windows.Forms.CheckBox()
        Me.TextBoxCustomArgumentC = New System.Windows.Forms.TextBox()
        Me.CheckBoxImageviewerEncaps = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBoxCustomArgumentB = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxCustomArgumentA = New System.Windows.Forms.TextBox()
        Me.TextBoxAppC = New System.Windows.Forms.TextBox()
        Me.ButtonCancelAppC = New System.Windows.Forms.Button()
        Me.ButtonAppC = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonArchive = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSearch = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLast = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonPDF = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTIFF = New System.Windows.Forms.RadioButton()
        Me.CheckBoxPostit = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWindowsDefaultPDF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWindowsDefaultImage = New System.Windows.Forms.CheckBox()
        Me.TextBoxImageViewer = New System.Windows.Forms.TextBox()
        Me.ButtonCancelImage = New System.Windows.Forms.Button()
        Me.ButtonImageViewer = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBoxFilePath = New System.Windows.Forms.TextBox()
        Me.TextBoxAppB = New System.Windows.Forms.TextBox()
        Me.TextBoxAppA = New System.Windows.Forms.TextBox()
        Me.TextBoxPDFViewer = New System.Windows.Forms.TextBox()
        Me.ButtonCancelAppB = New System.Windows.Forms.Button()
        Me.ButtonAppB = New System.Windows.Forms.Button()
        Me.ButtonCancelAppA = New System.Windows.Forms.Button()
        Me.ButtonAppA = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonCancelPath = New System.Windows.Forms.Button()
        Me.ButtonCancelPDF = New System.Windows.Forms.Button()
        Me.ButtonFilePath = New System.Windows.Forms.Button()
        Me.LabelTopDrive = New System.Windows.Forms.Label()
        Me.ComboBoxTopDrive = New System.Windows.Forms.ComboBox()
        Me.ButtonPDFViewer = New System.Windows.Forms.Button()
        Me.ButtonClose2 = New System.Windows.Forms.Button()
        Me.ButtonSetupSave = New System.Windows.Forms.Button()
        Me.LabelDriveSubstitution = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxFilters = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonClose1 = New System.Windows.Forms.Button()
        Me.ButtonSave1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelPrimaryKey = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelDBImagefield = New System.Windows.Forms.Label()
        Me.LabelDBImagefile = New System.Windows.Forms.Label()
        Me.LabelDBTable = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LabelConnection = New System.Windows.Forms.Label()
        Me.TextBoxDBConnection = New System.Windows.Forms.TextBox()
        Me.CheckBoxPathFieldEnabled = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ButtonDown2 = New System.Windows.Forms.Button()
        Me.ButtonUp2 = New System.Windows.Forms.Button()
        Me.ButtonDown1 = New System.Windows.Forms.Button()
        Me.ButtonUp1 = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonPopupTextBrowse = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBoxUpperCase = New System.Windows.Forms.CheckBox()
        Me.ComboBoxDefault = New System.Windows.Forms.ComboBox()
        Me.CheckBoxSkip = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDisabled = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSorted = New System.Windows.Forms.CheckBox()
        Me.ComboBoxFields = New System.Windows.Forms.ComboBox()
        Me.CheckBoxOverwritable = New System.Windows.Forms.CheckBox()
        Me.TextBoxMask = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxMatch = New System.Windows.Forms.TextBox()
        Me.TextBoxPopup = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxDBImportSQL = New System.Windows.Forms.TextBox()
        Me.TextBoxDBImportConnection = New System.Windows.Forms.TextBox()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboBoxOCRLanguage = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxBarcodeTypes = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBoxAltExt = New System.Windows.Forms.TextBox()
        Me.ButtonClose3 = New System.Windows.Forms.Button()
        Me.ButtonSave3 = New System.Windows.Forms.Button()
        Me.CheckBoxThumbsEnabled = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(432, 472)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.CheckBoxPDFviewerEncaps)
        Me.TabPage3.Controls.Add(Me.TextBoxCustomArgumentC)
        Me.TabPage3.Controls.Add(Me.CheckBoxImageviewerEncaps)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.TextBoxCustomArgumentB)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.TextBoxCustomArgumentA)
        Me.TabPage3.Controls.Add(Me.TextBoxAppC)
        Me.TabPage3.Controls.Add(Me.ButtonCancelAppC)
        Me.TabPage3.Controls.Add(Me.ButtonAppC)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.CheckBoxPostit)
        Me.TabPage3.Controls.Add(Me.CheckBoxWindowsDefaultPDF)
        Me.TabPage3.Controls.Add(Me.CheckBoxWindowsDefaultImage)
        Me.TabPage3.Controls.Add(Me.TextBoxImageViewer)
        Me.TabPage3.Controls.Add(Me.ButtonCancelImage)
        Me.TabPage3.Controls.Add(Me.ButtonImageViewer)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.TextBoxFilePath)
        Me.TabPage3.Controls.Add(Me.TextBoxAppB)
        Me.TabPage3.Controls.Add(Me.TextBoxAppA)
        Me.TabPage3.Controls.Add(Me.TextBoxPDFViewer)
        Me.TabPage3.Controls.Add(Me.ButtonCancelAppB)
        Me.TabPage3.Controls.Add(Me.ButtonAppB)
        Me.TabPage3.Controls.Add(Me.ButtonCancelAppA)
        Me.TabPage3.Controls.Add(Me.ButtonAppA)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.ButtonCancelPath)
        Me.TabPage3.Controls.Add(Me.ButtonCancelPDF)
        Me.TabPage3.Controls.Add(Me.ButtonFilePath)
        Me.TabPage3.Controls.Add(Me.LabelTopDrive)
        Me.TabPage3.Controls.Add(Me.ComboBoxTopDrive)
        Me.TabPage3.Controls.Add(Me.ButtonPDFViewer)
        Me.TabPage3.Controls.Add(Me.ButtonClose2)
        Me.TabPage3.Controls.Add(Me.ButtonSetupSave)
        Me.TabPage3.Controls.Add(Me.LabelDriveSubstitution)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.TextBoxFilters)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(424, 446)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "General Setup"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(21, 246)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(95, 13)
        Me.Label18.TabIndex = 96
        Me.Label18.Text = "Custom Arguments"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(21, 193)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 13)
        Me.Label17.TabIndex = 95
        Me.Label17.Text = "Custom Arguments"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(21, 139)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(95, 13)
        Me.Label26.TabIndex = 94
        Me.Label26.Text = "Custom Arguments"
        '
        'CheckBoxPDFviewerEncaps
        '
        Me.CheckBoxPDFviewerEncaps.Checked = True
        Me.CheckBoxPDFviewerEncaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPDFviewerEncaps.Location = New System.Drawing.Point(100, 47)
        Me.CheckBoxPDFviewerEncaps.Name = "CheckBoxPDFviewerEncaps"
        Me.CheckBoxPDFviewerEncaps.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxPDFviewerEncaps.TabIndex = 93
        Me.CheckBoxPDFviewerEncaps.Text = "Encapsulate"
        '
        'TextBoxCustomArgumentC
        '
        Me.TextBoxCustomArgumentC.Location = New System.Drawing.Point(126, 241)
        Me.TextBoxCustomArgumentC.Name = "TextBoxCustomArgumentC"
        Me.TextBoxCustomArgumentC.Size = New System.Drawing.Size(90, 20)
        Me.TextBoxCustomArgumentC.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.TextBoxCustomArgumentC, "Custom Argument (use placeholders [f] and [d] for file and directory")
        '
        'CheckBoxImageviewerEncaps
        '
        Me.CheckBoxImageviewerEncaps.Checked = True
        Me.CheckBoxImageviewerEncaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxImageviewerEncaps.Location = New System.Drawing.Point(100, 8)
        Me.CheckBoxImageviewerEncaps.Name = "CheckBoxImageviewerEncaps"
        Me.CheckBoxImageviewerEncaps.Size = New System.Drawing.Size(92, 16)
        Me.CheckBoxImageviewerEncaps.TabIndex = 92
        Me.CheckBoxImageviewerEncaps.Text = "Encapsulate"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 220)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(16, 15)
        Me.Label22.TabIndex = 91
        Me.Label22.Text = "C"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 169)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 15)
        Me.Label21.TabIndex = 90
        Me.Label21.Text = "B"
        '
        'TextBoxCustomArgumentB
        '
        Me.TextBoxCustomArgumentB.Location = New System.Drawing.Point(126, 190)
        Me.TextBoxCustomArgumentB.Name = "TextBoxCustomArgumentB"
        Me.TextBoxCustomArgumentB.Size = New System.Drawing.Size(90, 20)
        Me.TextBoxCustomArgumentB.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TextBoxCustomArgumentB, "Custom Argument (use placeholders [f] and [d] for file and directory")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 117)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(14, 15)
        Me.Label20.TabIndex = 89
        Me.Label20.Text = "A"
        '
        'TextBoxCustomArgumentA
        '
        Me.TextBoxCustomArgumentA.Location = New System.Drawing.Point(126, 138)
        Me.TextBoxCustomArgumentA.Name = "TextBoxCustomArgumentA"
        Me.TextBoxCustomArgumentA.Size = New System.Drawing.Size(90, 20)
        Me.TextBoxCustomArgumentA.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TextBoxCustomArgumentA, "Custom Argument (use placeholders [f] and [d] for file and directory")
        '
        'TextBoxAppC
        '
        Me.TextBoxAppC.Location = New System.Drawing.Point(24, 217)
        Me.TextBoxAppC.Name = "TextBoxAppC"
        Me.TextBoxAppC.ReadOnly = True
        Me.TextBoxAppC.Size = New System.Drawing.Size(304, 20)
        Me.TextBoxAppC.TabIndex = 88
        Me.TextBoxAppC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonCancelAppC
        '
        Me.ButtonCancelAppC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancelAppC.Location = New System.Drawing.Point(368, 216)
        Me.ButtonCancelAppC.Name = "ButtonCancelAppC"
        Me.ButtonCancelAppC.Size = New System.Drawing.Size(48, 20)
        Me.ButtonCancelAppC.TabIndex = 87
        Me.ButtonCancelAppC.Text = "Cancel"
        '
        'ButtonAppC
        '
        Me.ButtonAppC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonAppC.Location = New System.Drawing.Point(328, 217)
        Me.ButtonAppC.Name = "ButtonAppC"
        Me.ButtonAppC.Size = New System.Drawing.Size(32, 20)
        Me.ButtonAppC.TabIndex = 86
        Me.ButtonAppC.Text = "..."
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButtonArchive)
        Me.GroupBox5.Controls.Add(Me.RadioButtonSearch)
        Me.GroupBox5.Controls.Add(Me.RadioButtonLast)
        Me.GroupBox5.Location = New System.Drawing.Point(200, 358)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(216, 44)
        Me.GroupBox5.TabIndex = 84
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Open First"
        '
        'RadioButtonArchive
        '
        Me.RadioButtonArchive.Location = New System.Drawing.Point(144, 16)
        Me.RadioButtonArchive.Name = "RadioButtonArchive"
        Me.RadioButtonArchive.Size = New System.Drawing.Size(64, 20)
        Me.RadioButtonArchive.TabIndex = 2
        Me.RadioButtonArchive.Text = "Archive"
        '
        'RadioButtonSearch
        '
        Me.RadioButtonSearch.Location = New System.Drawing.Point(68, 16)
        Me.RadioButtonSearch.Name = "RadioButtonSearch"
        Me.RadioButtonSearch.Size = New System.Drawing.Size(64, 22)
        Me.RadioButtonSearch.TabIndex = 1
        Me.RadioButtonSearch.Text = "Search"
        '
        'RadioButtonLast
        '
        Me.RadioButtonLast.Checked = True
        Me.RadioButtonLast.Location = New System.Drawing.Point(8, 17)
        Me.RadioButtonLast.Name = "RadioButtonLast"
        Me.RadioButtonLast.Size = New System.Drawing.Size(56, 19)
        Me.RadioButtonLast.TabIndex = 0
        Me.RadioButtonLast.TabStop = True
        Me.RadioButtonLast.Text = "Last"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButtonPDF)
        Me.GroupBox4.Controls.Add(Me.RadioButtonTIFF)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 357)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(160, 45)
        Me.GroupBox4.TabIndex = 83
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Priority"
        '
        'RadioButtonPDF
        '
        Me.RadioButtonPDF.Location = New System.Drawing.Point(67, 16)
        Me.RadioButtonPDF.Name = "RadioButtonPDF"
        Me.RadioButtonPDF.Size = New System.Drawing.Size(56, 16)
        Me.RadioButtonPDF.TabIndex = 1
        Me.RadioButtonPDF.Text = "PDF"
        '
        'RadioButtonTIFF
        '
        Me.RadioButtonTIFF.Checked = True
        Me.RadioButtonTIFF.Location = New System.Drawing.Point(8, 16)
        Me.RadioButtonTIFF.Name = "RadioButtonTIFF"
        Me.RadioButtonTIFF.Size = New System.Drawing.Size(56, 16)
        Me.RadioButtonTIFF.TabIndex = 0
        Me.RadioButtonTIFF.TabStop = True
        Me.RadioButtonTIFF.Text = "TIFF"
        '
        'CheckBoxPostit
        '
        Me.CheckBoxPostit.Location = New System.Drawing.Point(24, 408)
        Me.CheckBoxPostit.Name = "CheckBoxPostit"
        Me.CheckBoxPostit.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxPostit.TabIndex = 81
        Me.CheckBoxPostit.Text = "Notes Enabled"
        '
        'CheckBoxWindowsDefaultPDF
        '
        Me.CheckBoxWindowsDefaultPDF.Location = New System.Drawing.Point(200, 48)
        Me.CheckBoxWindowsDefaultPDF.Name = "CheckBoxWindowsDefaultPDF"
        Me.CheckBoxWindowsDefaultPDF.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxWindowsDefaultPDF.TabIndex = 46
        Me.CheckBoxWindowsDefaultPDF.Text = "Use Windows Default"
        '
        'CheckBoxWindowsDefaultImage
        '
        Me.CheckBoxWindowsDefaultImage.Location = New System.Drawing.Point(200, 8)
        Me.CheckBoxWindowsDefaultImage.Name = "CheckBoxWindowsDefaultImage"
        Me.CheckBoxWindowsDefaultImage.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxWindowsDefaultImage.TabIndex = 45
        Me.CheckBoxWindowsDefaultImage.Text = "Use Windows Default"
        '
        'TextBoxImageViewer
        '
        Me.TextBoxImageViewer.Location = New System.Drawing.Point(24, 24)
        Me.TextBoxImageViewer.Name = "TextBoxImageViewer"
        Me.TextBoxImageViewer.ReadOnly = True
        Me.TextBoxImageViewer.Size = New System.Drawing.Size(304, 20)
        Me.TextBoxImageViewer.TabIndex = 43
        Me.TextBoxImageViewer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonCancelImage
        '
        Me.ButtonCancelImage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancelImage.Location = New System.Drawing.Point(368, 24)
        Me.ButtonCancelImage.Name = "ButtonCancelImage"
        Me.ButtonCancelImage.Size = New System.Drawing.Size(48, 20)
        Me.ButtonCancelImage.TabIndex = 42
        Me.ButtonCancelImage.Text = "Cancel"
        '
        'ButtonImageViewer
        '
        Me.ButtonImageViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonImageViewer.Location = New System.Drawing.Point(328, 24)
        Me.ButtonImageViewer.Name = "ButtonImageViewer"
        Me.ButtonImageViewer.Size = New System.Drawing.Size(32, 20)
        Me.ButtonImageViewer.TabIndex = 41
        Me.ButtonImageViewer.Text = "..."
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(24, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 16)
        Me.Label23.TabIndex = 40
        Me.Label23.Text = "Image Viewer"
        '
        'TextBoxFilePath
        '
        Me.TextBoxFilePath.Location = New System.Drawing.Point(24, 286)
        Me.TextBoxFilePath.Name = "TextBoxFilePath"
        Me.TextBoxFilePath.ReadOnly = True
        Me.TextBoxFilePath.Size = New System.Drawing.Size(304, 20)
        Me.TextBoxFilePath.TabIndex = 39
        '
        'TextBoxAppB
        '
        Me.TextBoxAppB.Location = New System.Drawing.Point(24, 166)
        Me.TextBoxAppB.Name = "TextBoxAppB"
        Me.TextBoxAppB.ReadOnly = True
        Me.TextBoxAppB.Size = New System.Drawing.Size(304, 20)
        Me.TextBoxAppB.TabIndex = 38
        Me.TextBoxAppB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxAppA
        '
        Me.TextBoxAppA.Location = New System.Drawing.Point(24, 114)
        Me.TextBoxAppA.Name = "TextBoxAppA"
        Me.TextBoxAppA.ReadOnly = True
        Me.TextBoxAppA.Size = New System.Drawing.Size(304, 20)
        Me.TextBoxAppA.TabIndex = 37
        Me.TextBoxAppA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxPDFViewer
        '
        Me.TextBoxPDFViewer.Location = New System.Drawing.Point(24, 64)
        Me.TextBoxPDFViewer.Name = "TextBoxPDFViewer"
        Me.TextBoxPDFViewer.ReadOnly = True
        Me.TextBoxPDFViewer.Size = New System.Drawing.Size(304, 20)
        Me.TextBoxPDFViewer.TabIndex = 36
        Me.TextBoxPDFViewer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonCancelAppB
        '
        Me.ButtonCancelAppB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancelAppB.Location = New System.Drawing.Point(368, 165)
        Me.ButtonCancelAppB.Name = "ButtonCancelAppB"
        Me.ButtonCancelAppB.Size = New System.Drawing.Size(48, 20)
        Me.ButtonCancelAppB.TabIndex = 34
        Me.ButtonCancelAppB.Text = "Cancel"
        '
        'ButtonAppB
        '
        Me.ButtonAppB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonAppB.Location = New System.Drawing.Point(328, 165)
        Me.ButtonAppB.Name = "ButtonAppB"
        Me.ButtonAppB.Size = New System.Drawing.Size(32, 20)
        Me.ButtonAppB.TabIndex = 33
        Me.ButtonAppB.Text = "..."
        '
        'ButtonCancelAppA
        '
        Me.ButtonCancelAppA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancelAppA.Location = New System.Drawing.Point(368, 114)
        Me.ButtonCancelAppA.Name = "ButtonCancelAppA"
        Me.ButtonCancelAppA.Size = New System.Drawing.Size(48, 20)
        Me.ButtonCancelAppA.TabIndex = 30
        Me.ButtonCancelAppA.Text = "Cancel"
        '
        'ButtonAppA
        '
        Me.ButtonAppA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonAppA.Location = New System.Drawing.Point(328, 114)
        Me.ButtonAppA.Name = "ButtonAppA"
        Me.ButtonAppA.Size = New System.Drawing.Size(32, 20)
        Me.ButtonAppA.TabIndex = 29
        Me.ButtonAppA.Text = "..."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Applications to be Launched"
        '
        'ButtonCancelPath
        '
        Me.ButtonCancelPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancelPath.Location = New System.Drawing.Point(368, 286)
        Me.ButtonCancelPath.Name = "ButtonCancelPath"
        Me.ButtonCancelPath.Size = New System.Drawing.Size(48, 20)
        Me.ButtonCancelPath.TabIndex = 26
        Me.ButtonCancelPath.Text = "Cancel"
        '
        'ButtonCancelPDF
        '
        Me.ButtonCancelPDF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancelPDF.Location = New System.Drawing.Point(368, 64)
        Me.ButtonCancelPDF.Name = "ButtonCancelPDF"
        Me.ButtonCancelPDF.Size = New System.Drawing.Size(48, 20)
        Me.ButtonCancelPDF.TabIndex = 25
        Me.ButtonCancelPDF.Text = "Cancel"
        '
        'ButtonFilePath
        '
        Me.ButtonFilePath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonFilePath.Location = New System.Drawing.Point(328, 286)
        Me.ButtonFilePath.Name = "ButtonFilePath"
        Me.ButtonFilePath.Size = New System.Drawing.Size(32, 20)
        Me.ButtonFilePath.TabIndex = 23
        Me.ButtonFilePath.Text = "..."
        '
        'LabelTopDrive
        '
        Me.LabelTopDrive.Location = New System.Drawing.Point(200, 315)
        Me.LabelTopDrive.Name = "LabelTopDrive"
        Me.LabelTopDrive.Size = New System.Drawing.Size(144, 16)
        Me.LabelTopDrive.TabIndex = 21
        Me.LabelTopDrive.Text = "Top Drive"
        '
        'ComboBoxTopDrive
        '
        Me.ComboBoxTopDrive.Location = New System.Drawing.Point(200, 331)
        Me.ComboBoxTopDrive.Name = "ComboBoxTopDrive"
        Me.ComboBoxTopDrive.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxTopDrive.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.ComboBoxTopDrive, "Primary drive if drive letter is not given.")
        '
        'ButtonPDFViewer
        '
        Me.ButtonPDFViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonPDFViewer.Location = New System.Drawing.Point(328, 64)
        Me.ButtonPDFViewer.Name = "ButtonPDFViewer"
        Me.ButtonPDFViewer.Size = New System.Drawing.Size(32, 20)
        Me.ButtonPDFViewer.TabIndex = 11
        Me.ButtonPDFViewer.Text = "..."
        '
        'ButtonClose2
        '
        Me.ButtonClose2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonClose2.Location = New System.Drawing.Point(344, 420)
        Me.ButtonClose2.Name = "ButtonClose2"
        Me.ButtonClose2.Size = New System.Drawing.Size(72, 20)
        Me.ButtonClose2.TabIndex = 8
        Me.ButtonClose2.Text = "Close"
        '
        'ButtonSetupSave
        '
        Me.ButtonSetupSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSetupSave.Location = New System.Drawing.Point(260, 420)
        Me.ButtonSetupSave.Name = "ButtonSetupSave"
        Me.ButtonSetupSave.Size = New System.Drawing.Size(78, 20)
        Me.ButtonSetupSave.TabIndex = 7
        Me.ButtonSetupSave.Text = "Save"
        '
        'LabelDriveSubstitution
        '
        Me.LabelDriveSubstitution.Location = New System.Drawing.Point(24, 270)
        Me.LabelDriveSubstitution.Name = "LabelDriveSubstitution"
        Me.LabelDriveSubstitution.Size = New System.Drawing.Size(216, 16)
        Me.LabelDriveSubstitution.TabIndex = 3
        Me.LabelDriveSubstitution.Text = "File Path (Optional Path Prefix for Search)"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 315)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Additional Filters (File Extensions)"
        '
        'TextBoxFilters
        '
        Me.TextBoxFilters.Location = New System.Drawing.Point(24, 331)
        Me.TextBoxFilters.Name = "TextBoxFilters"
        Me.TextBoxFilters.Size = New System.Drawing.Size(160, 20)
        Me.TextBoxFilters.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TextBoxFilters, "Additional File Types in the Open File dialog (Archiver and Search windows)")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(24, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(104, 16)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "PDF Viewer "
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ButtonReset)
        Me.TabPage1.Controls.Add(Me.ButtonClose1)
        Me.TabPage1.Controls.Add(Me.ButtonSave1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(424, 446)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Database Global"
        '
        'ButtonReset
        '
        Me.ButtonReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonReset.Location = New System.Drawing.Point(8, 416)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(72, 20)
        Me.ButtonReset.TabIndex = 41
        Me.ButtonReset.Text = "Reset"
        '
        'ButtonClose1
        '
        Me.ButtonClose1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonClose1.Location = New System.Drawing.Point(348, 416)
        Me.ButtonClose1.Name = "ButtonClose1"
        Me.ButtonClose1.Size = New System.Drawing.Size(64, 20)
        Me.ButtonClose1.TabIndex = 40
        Me.ButtonClose1.Text = "Close"
        '
        'ButtonSave1
        '
        Me.ButtonSave1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSave1.Location = New System.Drawing.Point(261, 416)
        Me.ButtonSave1.Name = "ButtonSave1"
        Me.ButtonSave1.Size = New System.Drawing.Size(80, 20)
        Me.ButtonSave1.TabIndex = 39
        Me.ButtonSave1.Text = "Save"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.CheckBoxPathFieldEnabled)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.ButtonDown2)
        Me.GroupBox2.Controls.Add(Me.ButtonUp2)
        Me.GroupBox2.Controls.Add(Me.ButtonDown1)
        Me.GroupBox2.Controls.Add(Me.ButtonUp1)
        Me.GroupBox2.Controls.Add(Me.ListBox2)
        Me.GroupBox2.Controls.Add(Me.ListBox1)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 403)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Database Specification"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.LabelPrimaryKey)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.LabelDBImagefield)
        Me.GroupBox6.Controls.Add(Me.LabelDBImagefile)
        Me.GroupBox6.Controls.Add(Me.LabelDBTable)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.LabelConnection)
        Me.GroupBox6.Controls.Add(Me.TextBoxDBConnection)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(400, 160)
        Me.GroupBox6.TabIndex = 45
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Advanced"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(160, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Primary Key"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPrimaryKey
        '
        Me.LabelPrimaryKey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelPrimaryKey.Location = New System.Drawing.Point(232, 112)
        Me.LabelPrimaryKey.Name = "LabelPrimaryKey"
        Me.LabelPrimaryKey.Size = New System.Drawing.Size(96, 16)
        Me.LabelPrimaryKey.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "File Path Field"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelDBImagefield
        '
        Me.LabelDBImagefield.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDBImagefield.Location = New System.Drawing.Point(344, 112)
        Me.LabelDBImagefield.Name = "LabelDBImagefield"
        Me.LabelDBImagefield.Size = New System.Drawing.Size(40, 16)
        Me.LabelDBImagefield.TabIndex = 47
        '
        'LabelDBImagefile
        '
        Me.LabelDBImagefile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDBImagefile.Location = New System.Drawing.Point(88, 136)
        Me.LabelDBImagefile.Name = "LabelDBImagefile"
        Me.LabelDBImagefile.Size = New System.Drawing.Size(160, 16)
        Me.LabelDBImagefile.TabIndex = 46
        '
        'LabelDBTable
        '
        Me.LabelDBTable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDBTable.Location = New System.Drawing.Point(88, 112)
        Me.LabelDBTable.Name = "LabelDBTable"
        Me.LabelDBTable.Size = New System.Drawing.Size(72, 16)
        Me.LabelDBTable.TabIndex = 45
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(40, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 16)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "Table"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelConnection
        '
        Me.LabelConnection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelConnection.Location = New System.Drawing.Point(4, 24)
        Me.LabelConnection.Name = "LabelConnection"
        Me.LabelConnection.Size = New System.Drawing.Size(112, 16)
        Me.LabelConnection.TabIndex = 43
        Me.LabelConnection.Text = "Connection String"
        Me.LabelConnection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxDBConnection
        '
        Me.TextBoxDBConnection.Location = New System.Drawing.Point(4, 40)
        Me.TextBoxDBConnection.Multiline = True
        Me.TextBoxDBConnection.Name = "TextBoxDBConnection"
        Me.TextBoxDBConnection.Size = New System.Drawing.Size(384, 56)
        Me.TextBoxDBConnection.TabIndex = 42
        '
        'CheckBoxPathFieldEnabled
        '
        Me.CheckBoxPathFieldEnabled.Location = New System.Drawing.Point(8, 192)
        Me.CheckBoxPathFieldEnabled.Name = "CheckBoxPathFieldEnabled"
        Me.CheckBoxPathFieldEnabled.Size = New System.Drawing.Size(184, 16)
        Me.CheckBoxPathFieldEnabled.TabIndex = 43
        Me.CheckBoxPathFieldEnabled.Text = "Enable File Path Field"
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(232, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 16)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Field Order (Query Results)"
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 16)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Field Order (Indexing)"
        '
        'ButtonDown2
        '
        Me.ButtonDown2.Image = CType(resources.GetObject("ButtonDown2.Image"), System.Drawing.Image)
        Me.ButtonDown2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDown2.Location = New System.Drawing.Point(352, 80)
        Me.ButtonDown2.Name = "ButtonDown2"
        Me.ButtonDown2.Size = New System.Drawing.Size(22, 23)
        Me.ButtonDown2.TabIndex = 24
        '
        'ButtonUp2
        '
        Me.ButtonUp2.Image = CType(resources.GetObject("ButtonUp2.Image"), System.Drawing.Image)
        Me.ButtonUp2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonUp2.Location = New System.Drawing.Point(352, 40)
        Me.ButtonUp2.Name = "ButtonUp2"
        Me.ButtonUp2.Size = New System.Drawing.Size(22, 23)
        Me.ButtonUp2.TabIndex = 23
        '
        'ButtonDown1
        '
        Me.ButtonDown1.Image = CType(resources.GetObject("ButtonDown1.Image"), System.Drawing.Image)
        Me.ButtonDown1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDown1.Location = New System.Drawing.Point(128, 80)
        Me.ButtonDown1.Name = "ButtonDown1"
        Me.ButtonDown1.Size = New System.Drawing.Size(22, 23)
        Me.ButtonDown1.TabIndex = 22
        '
        'ButtonUp1
        '
        Me.ButtonUp1.Image = CType(resources.GetObject("ButtonUp1.Image"), System.Drawing.Image)
        Me.ButtonUp1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonUp1.Location = New System.Drawing.Point(128, 40)
        Me.ButtonUp1.Name = "ButtonUp1"
        Me.ButtonUp1.Size = New System.Drawing.Size(22, 23)
        Me.ButtonUp1.TabIndex = 21
        '
        'ListBox2
        '
        Me.ListBox2.Location = New System.Drawing.Point(232, 40)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(120, 134)
        Me.ListBox2.TabIndex = 18
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(8, 40)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 134)
        Me.ListBox1.TabIndex = 17
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.ButtonClose)
        Me.TabPage2.Controls.Add(Me.ButtonSave)
        Me.TabPage2.Controls.Add(Me.ButtonClear)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(424, 446)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Database Fields"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonPopupTextBrowse)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.CheckBoxUpperCase)
        Me.GroupBox3.Controls.Add(Me.ComboBoxDefault)
        Me.GroupBox3.Controls.Add(Me.CheckBoxSkip)
        Me.GroupBox3.Controls.Add(Me.CheckBoxDisabled)
        Me.GroupBox3.Controls.Add(Me.CheckBoxSorted)
        Me.GroupBox3.Controls.Add(Me.ComboBoxFields)
        Me.GroupBox3.Controls.Add(Me.CheckBoxOverwritable)
        Me.GroupBox3.Controls.Add(Me.TextBoxMask)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.TextBoxMatch)
        Me.GroupBox3.Controls.Add(Me.TextBoxPopup)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(408, 255)
        Me.GroupBox3.TabIndex = 71
        Me.GroupBox3.TabStop = False
        '
        'ButtonPopupTextBrowse
        '
        Me.ButtonPopupTextBrowse.Location = New System.Drawing.Point(364, 162)
        Me.ButtonPopupTextBrowse.Name = "ButtonPopupTextBrowse"
        Me.ButtonPopupTextBrowse.Size = New System.Drawing.Size(28, 20)
        Me.ButtonPopupTextBrowse.TabIndex = 70
        Me.ButtonPopupTextBrowse.Text = "..."
        Me.ButtonPopupTextBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonPopupTextBrowse.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(6, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(160, 16)
        Me.Label13.TabIndex = 62
        Me.Label13.Text = "Field"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Default"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBoxUpperCase
        '
        Me.CheckBoxUpperCase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBoxUpperCase.Location = New System.Drawing.Point(238, 52)
        Me.CheckBoxUpperCase.Name = "CheckBoxUpperCase"
        Me.CheckBoxUpperCase.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxUpperCase.TabIndex = 52
        Me.CheckBoxUpperCase.Text = "Upper Case"
        '
        'ComboBoxDefault
        '
        Me.ComboBoxDefault.Location = New System.Drawing.Point(6, 72)
        Me.ComboBoxDefault.Name = "ComboBoxDefault"
        Me.ComboBoxDefault.Size = New System.Drawing.Size(208, 21)
        Me.ComboBoxDefault.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.ComboBoxDefault, "Select from list, or enter your own text.  See user guide.")
        '
        'CheckBoxSkip
        '
        Me.CheckBoxSkip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBoxSkip.Location = New System.Drawing.Point(238, 77)
        Me.CheckBoxSkip.Name = "CheckBoxSkip"
        Me.CheckBoxSkip.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxSkip.TabIndex = 53
        Me.CheckBoxSkip.Text = "Skip"
        '
        'CheckBoxDisabled
        '
        Me.CheckBoxDisabled.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBoxDisabled.Location = New System.Drawing.Point(238, 30)
        Me.CheckBoxDisabled.Name = "CheckBoxDisabled"
        Me.CheckBoxDisabled.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxDisabled.TabIndex = 54
        Me.CheckBoxDisabled.Text = "Disabled"
        Me.CheckBoxDisabled.Visible = False
        '
        'CheckBoxSorted
        '
        Me.CheckBoxSorted.Location = New System.Drawing.Point(118, 186)
        Me.CheckBoxSorted.Name = "CheckBoxSorted"
        Me.CheckBoxSorted.Size = New System.Drawing.Size(128, 16)
        Me.CheckBoxSorted.TabIndex = 64
        Me.CheckBoxSorted.Text = "Sorted"
        '
        'ComboBoxFields
        '
        Me.ComboBoxFields.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ComboBoxFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFields.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboBoxFields.Location = New System.Drawing.Point(6, 28)
        Me.ComboBoxFields.Name = "ComboBoxFields"
        Me.ComboBoxFields.Size = New System.Drawing.Size(208, 21)
        Me.ComboBoxFields.TabIndex = 55
        '
        'CheckBoxOverwritable
        '
        Me.CheckBoxOverwritable.Checked = True
        Me.CheckBoxOverwritable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxOverwritable.Location = New System.Drawing.Point(6, 186)
        Me.CheckBoxOverwritable.Name = "CheckBoxOverwritable"
        Me.CheckBoxOverwritable.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxOverwritable.TabIndex = 63
        Me.CheckBoxOverwritable.Text = "Overwritable"
        '
        'TextBoxMask
        '
        Me.TextBoxMask.Location = New System.Drawing.Point(6, 117)
        Me.TextBoxMask.Name = "TextBoxMask"
        Me.TextBoxMask.Size = New System.Drawing.Size(386, 20)
        Me.TextBoxMask.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.TextBoxMask, "Example: (???) ???-???? Please see user guide.")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 209)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "Match"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Mask"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxMatch
        '
        Me.TextBoxMatch.Location = New System.Drawing.Point(6, 226)
        Me.TextBoxMatch.Name = "TextBoxMatch"
        Me.TextBoxMatch.Size = New System.Drawing.Size(386, 20)
        Me.TextBoxMatch.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.TextBoxMatch, "Exmple: #####-####|#####|ABC*XYZ|123??? Please see user guide.")
        '
        'TextBoxPopup
        '
        Me.TextBoxPopup.Location = New System.Drawing.Point(6, 162)
        Me.TextBoxPopup.Name = "TextBoxPopup"
        Me.TextBoxPopup.Size = New System.Drawing.Size(358, 20)
        Me.TextBoxPopup.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.TextBoxPopup, "Example: London|Paris|Rome|Zurich, or link to a text file.  User user guide.")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 146)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Dropdown List"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TextBoxDBImportSQL)
        Me.GroupBox1.Controls.Add(Me.TextBoxDBImportConnection)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 128)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Lookup External Databases"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(3, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(264, 16)
        Me.Label12.TabIndex = 63
        Me.Label12.Text = "Lookup Database SQL String"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 16)
        Me.Label10.TabIndex = 62
        Me.Label10.Text = "Lookup Database  Connection String"
        '
        'TextBoxDBImportSQL
        '
        Me.TextBoxDBImportSQL.Location = New System.Drawing.Point(6, 82)
        Me.TextBoxDBImportSQL.Multiline = True
        Me.TextBoxDBImportSQL.Name = "TextBoxDBImportSQL"
        Me.TextBoxDBImportSQL.Size = New System.Drawing.Size(384, 40)
        Me.TextBoxDBImportSQL.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.TextBoxDBImportSQL, "See user guide.")
        '
        'TextBoxDBImportConnection
        '
        Me.TextBoxDBImportConnection.Location = New System.Drawing.Point(6, 36)
        Me.TextBoxDBImportConnection.Name = "TextBoxDBImportConnection"
        Me.TextBoxDBImportConnection.Size = New System.Drawing.Size(384, 20)
        Me.TextBoxDBImportConnection.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.TextBoxDBImportConnection, "See user guide.")
        '
        'ButtonClose
        '
        Me.ButtonClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonClose.Location = New System.Drawing.Point(344, 416)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(72, 20)
        Me.ButtonClose.TabIndex = 67
        Me.ButtonClose.Text = "Close"
        '
        'ButtonSave
        '
        Me.ButtonSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSave.Location = New System.Drawing.Point(256, 416)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(72, 20)
        Me.ButtonSave.TabIndex = 66
        Me.ButtonSave.Text = "Save"
        '
        'ButtonClear
        '
        Me.ButtonClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonClear.Location = New System.Drawing.Point(8, 416)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(72, 20)
        Me.ButtonClear.TabIndex = 65
        Me.ButtonClear.Text = "Clear"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.ComboBoxOCRLanguage)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.TextBoxBarcodeTypes)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.TextBoxAltExt)
        Me.TabPage4.Controls.Add(Me.ButtonClose3)
        Me.TabPage4.Controls.Add(Me.ButtonSave3)
        Me.TabPage4.Controls.Add(Me.CheckBoxThumbsEnabled)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(424, 446)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TIFF Viewer"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 179)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 84
        Me.Label19.Text = "OCR Language"
        '
        'ComboBoxOCRLanguage
        '
        Me.ComboBoxOCRLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOCRLanguage.FormattingEnabled = True
        Me.ComboBoxOCRLanguage.Location = New System.Drawing.Point(8, 195)
        Me.ComboBoxOCRLanguage.Name = "ComboBoxOCRLanguage"
        Me.ComboBoxOCRLanguage.Size = New System.Drawing.Size(142, 21)
        Me.ComboBoxOCRLanguage.TabIndex = 83
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(400, 72)
        Me.Label16.TabIndex = 82
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(152, 96)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(176, 16)
        Me.Label14.TabIndex = 80
        Me.Label14.Text = "Barcode Types (1-13)"
        '
        'TextBoxBarcodeTypes
        '
        Me.TextBoxBarcodeTypes.Location = New System.Drawing.Point(152, 112)
        Me.TextBoxBarcodeTypes.Name = "TextBoxBarcodeTypes"
        Me.TextBoxBarcodeTypes.Size = New System.Drawing.Size(168, 20)
        Me.TextBoxBarcodeTypes.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.TextBoxBarcodeTypes, "List the barcode types, e.g. 1,3,4,5")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 96)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(144, 16)
        Me.Label24.TabIndex = 75
        Me.Label24.Text = "Alternate TIFF Extension"
        '
        'TextBoxAltExt
        '
        Me.TextBoxAltExt.Location = New System.Drawing.Point(8, 112)
        Me.TextBoxAltExt.Name = "TextBoxAltExt"
        Me.TextBoxAltExt.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxAltExt.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.TextBoxAltExt, "Enter one (1) alternate TIFF extension")
        '
        'ButtonClose3
        '
        Me.ButtonClose3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonClose3.Location = New System.Drawing.Point(344, 416)
        Me.ButtonClose3.Name = "ButtonClose3"
        Me.ButtonClose3.Size = New System.Drawing.Size(72, 20)
        Me.ButtonClose3.TabIndex = 70
        Me.ButtonClose3.Text = "Close"
        '
        'ButtonSave3
        '
        Me.ButtonSave3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSave3.Location = New System.Drawing.Point(256, 416)
        Me.ButtonSave3.Name = "ButtonSave3"
        Me.ButtonSave3.Size = New System.Drawing.Size(72, 20)
        Me.ButtonSave3.TabIndex = 69
        Me.ButtonSave3.Text = "Save"
        '
        'CheckBoxThumbsEnabled
        '
        Me.CheckBoxThumbsEnabled.Location = New System.Drawing.Point(8, 152)
        Me.CheckBoxThumbsEnabled.Name = "CheckBoxThumbsEnabled"
        Me.CheckBoxThumbsEnabled.Size = New System.Drawing.Size(192, 16)
        Me.CheckBoxThumbsEnabled.TabIndex = 23
        Me.CheckBoxThumbsEnabled.Text = "Thumbnails Enabled on Startup"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(291, 91)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(29, 17)
        Me.PictureBox1.TabIndex = 85
        Me.PictureBox1.TabStop = False
        '
        'FormSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 488)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormSetup"
        Me.Text = "Setup"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
