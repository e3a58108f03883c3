<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormViewer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Page1 = New System.Windows.Forms.PictureBox
        Me.Page2 = New System.Windows.Forms.PictureBox
        Me.Page3 = New System.Windows.Forms.PictureBox
        Me.Page4 = New System.Windows.Forms.PictureBox
        Me.Page5 = New System.Windows.Forms.PictureBox
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxThumbnails = New System.Windows.Forms.GroupBox
        Me.TextUtility = New System.Windows.Forms.TextBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.marker2 = New System.Windows.Forms.Label
        Me.VScrollBar3 = New System.Windows.Forms.VScrollBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonCloseThumbs = New System.Windows.Forms.Button
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog5 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog3 = New System.Windows.Forms.SaveFileDialog
        Me.LabelPage1 = New System.Windows.Forms.Label
        Me.LabelPage2 = New System.Windows.Forms.Label
        Me.LabelPage3 = New System.Windows.Forms.Label
        Me.LabelPage4 = New System.Windows.Forms.Label
        Me.LabelPage5 = New System.Windows.Forms.Label
        Me.SaveFileDialog4 = New System.Windows.Forms.SaveFileDialog
        Me.SaveFileDialog5 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.LabelNotes = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KeepThisWindowOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsAllPagesTIFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConvertToPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConvertCurrentPageToPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConvertAllPagesToPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConvertRangeOfPagesToPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ScanningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.OCRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.APP1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.APP2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyFullPageToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyOrCropSelectedRectangleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.PasteImageFromClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyFileNameToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RotateClockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RotateCounterClockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ActualSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SizetoFitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SizetoWidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.ShowThumbnailsToggleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowPanningWindowToggleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.SetScrollbarLockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CancelScrollbarLockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirstPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PriorPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NextPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LastPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpArchiverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonOpenFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRotateClockwise = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRotateCounter = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonActual = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonWidth = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonFit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonZoomin = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonZoomout = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonThumbnails = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonArchive = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSearch = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonFirst = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPrior = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonLast = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSelect = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.LabelLockScrollbar = New System.Windows.Forms.ToolStripLabel
        Me.PresetScrollbarsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialogScrollPresets = New System.Windows.Forms.OpenFileDialog
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        Me.APP3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RearrangePagesTIFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemScanLite = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuConfirmCrop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PostOCRTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PostBarcodeValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.OCRSelectedRectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopySectionClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OCRSimpleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OCRExtendedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxThumbnails.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.PagesToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileToolStripMenuItem, Me.KeepThisWindowOpenToolStripMenuItem, Me.NotesToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveAsToolStripMenuItem, Me.ConvertToPDFToolStripMenuItem, Me.ToolStripSeparator2, Me.ScanningToolStripMenuItem, Me.ToolStripMenuItemScanLite, Me.ToolStripSeparator3, Me.PrintToolStripMenuItem, Me.ToolStripSeparator4, Me.OCRToolStripMenuItem, Me.ToolStripSeparator7, Me.APP1ToolStripMenuItem, Me.APP2ToolStripMenuItem, Me.APP3ToolStripMenuItem, Me.EmailToolStripMenuItem, Me.RearrangePagesTIFFToolStripMenuItem, Me.ToolStripSeparator8, Me.SelectDatabaseToolStripMenuItem, Me.ToolStripSeparator11, Me.SetupToolStripMenuItem, Me.ToolStripSeparator9, Me.CloseViewerToolStripMenuItem, Me.ToolStripSeparator10, Me.ExitToolStripMenuItem})
        '
        'OpenFileToolStripMenuItem
        '
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        Me.OpenFileToolStripMenuItem.Text = "Open File..."
        '
        'KeepThisWindowOpenToolStripMenuItem
        '
        Me.KeepThisWindowOpenToolStripMenuItem.Name = "KeepThisWindowOpenToolStripMenuItem"
        Me.KeepThisWindowOpenToolStripMenuItem.Text = "Keep This Window Open"
        '
        'NotesToolStripMenuItem
        '
        Me.NotesToolStripMenuItem.Name = "NotesToolStripMenuItem"
        Me.NotesToolStripMenuItem.Text = "Notes"
        Me.NotesToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        Me.SaveAsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem, Me.SaveAsRangeOfPagesTIFFToolStripMenuItem, Me.SaveAsAllPagesTIFFToolStripMenuItem})
        '
        'SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem
        '
        Me.SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem.Name = "SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem"
        Me.SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem.Text = "Current Page (TIFF or Other Format)..."
        '
        'SaveAsRangeOfPagesTIFFToolStripMenuItem
        '
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem.Name = "SaveAsRangeOfPagesTIFFToolStripMenuItem"
        Me.SaveAsRangeOfPagesTIFFToolStripMenuItem.Text = "Range of Pages (TIFF)..."
        '
        'SaveAsAllPagesTIFFToolStripMenuItem
        '
        Me.SaveAsAllPagesTIFFToolStripMenuItem.Name = "SaveAsAllPagesTIFFToolStripMenuItem"
        Me.SaveAsAllPagesTIFFToolStripMenuItem.Text = "All Pages (TIFF)..."
        '
        'ConvertToPDFToolStripMenuItem
        '
        Me.ConvertToPDFToolStripMenuItem.Name = "ConvertToPDFToolStripMenuItem"
        Me.ConvertToPDFToolStripMenuItem.Text = "Convert to PDF"
        Me.ConvertToPDFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertCurrentPageToPDFToolStripMenuItem, Me.ConvertRangeOfPagesToPDFToolStripMenuItem, Me.ConvertAllPagesToPDFToolStripMenuItem})
        '
        'ConvertCurrentPageToPDFToolStripMenuItem
        '
        Me.ConvertCurrentPageToPDFToolStripMenuItem.Name = "ConvertCurrentPageToPDFToolStripMenuItem"
        Me.ConvertCurrentPageToPDFToolStripMenuItem.Text = "Current Page..."
        '
        'ConvertRangeOfPagesToPDFToolStripMenuItem
        '
        Me.ConvertRangeOfPagesToPDFToolStripMenuItem.Name = "ConvertRangeOfPagesToPDFToolStripMenuItem"
        Me.ConvertRangeOfPagesToPDFToolStripMenuItem.Text = "Range of Pages..."
        '
        'ConvertAllPagesToPDFToolStripMenuItem
        '
        Me.ConvertAllPagesToPDFToolStripMenuItem.Name = "ConvertAllPagesToPDFToolStripMenuItem"
        Me.ConvertAllPagesToPDFToolStripMenuItem.Text = "All Pages..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ScanningToolStripMenuItem
        '
        Me.ScanningToolStripMenuItem.Name = "ScanningToolStripMenuItem"
        Me.ScanningToolStripMenuItem.Text = "Scanning..."
        '
        'ToolStripMenuItemScanLite
        '
        Me.ToolStripMenuItemScanLite.Name = "ToolStripMenuItemScanLite"
        Me.ToolStripMenuItemScanLite.Text = "Simple Scan..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Text = "Print..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'OCRToolStripMenuItem
        '
        Me.OCRToolStripMenuItem.Name = "OCRToolStripMenuItem"
        Me.OCRToolStripMenuItem.Text = "OCR"
        Me.OCRToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OCRSimpleToolStripMenuItem, Me.OCRExtendedToolStripMenuItem})
        '
        'OCRSimpleToolStripMenuItem
        '
        Me.OCRSimpleToolStripMenuItem.Name = "OCRSimpleToolStripMenuItem"
        Me.OCRSimpleToolStripMenuItem.Text = "OCR Page"
        '
        'OCRExtendedToolStripMenuItem
        '
        Me.OCRExtendedToolStripMenuItem.Name = "OCRExtendedToolStripMenuItem"
        Me.OCRExtendedToolStripMenuItem.Text = "OCR Page (Extended)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'APP1ToolStripMenuItem
        '
        Me.APP1ToolStripMenuItem.Name = "APP1ToolStripMenuItem"
        Me.APP1ToolStripMenuItem.Visible = False
        Me.APP1ToolStripMenuItem.Text = "Program A"
        '
        'APP2ToolStripMenuItem
        '
        Me.APP2ToolStripMenuItem.Name = "APP2ToolStripMenuItem"
        Me.APP2ToolStripMenuItem.Visible = False
        Me.APP2ToolStripMenuItem.Text = "Program B"
        '
        'APP3ToolStripMenuItem
        '
        Me.APP3ToolStripMenuItem.Name = "APP3ToolStripMenuItem"
        Me.APP3ToolStripMenuItem.Visible = False
        Me.APP3ToolStripMenuItem.Text = "Program C"
        '
        'EmailToolStripMenuItem
        '
        Me.EmailToolStripMenuItem.Name = "EmailToolStripMenuItem"
        Me.EmailToolStripMenuItem.Text = "E-mail File..."
        '
        'RearrangePagesTIFFToolStripMenuItem
        '
        Me.RearrangePagesTIFFToolStripMenuItem.Name = "RearrangePagesTIFFToolStripMenuItem"
        Me.RearrangePagesTIFFToolStripMenuItem.Text = "Rearrange TIFF Pages..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Visible = False
        '
        'SelectDatabaseToolStripMenuItem
        '
        Me.SelectDatabaseToolStripMenuItem.Name = "SelectDatabaseToolStripMenuItem"
        Me.SelectDatabaseToolStripMenuItem.Text = "Select Database..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Text = "Setup..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'CloseViewerToolStripMenuItem
        '
        Me.CloseViewerToolStripMenuItem.Name = "CloseViewerToolStripMenuItem"
        Me.CloseViewerToolStripMenuItem.Text = "Close Viewer"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Text = "&Edit"
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyFullPageToClipboardToolStripMenuItem, Me.CopyOrCropSelectedRectangleToolStripMenuItem, Me.ToolStripSeparator12, Me.PasteImageFromClipboardToolStripMenuItem, Me.ToolStripSeparator13, Me.CopyFileNameToClipboardToolStripMenuItem})
        '
        'CopyFullPageToClipboardToolStripMenuItem
        '
        Me.CopyFullPageToClipboardToolStripMenuItem.Name = "CopyFullPageToClipboardToolStripMenuItem"
        Me.CopyFullPageToClipboardToolStripMenuItem.Text = "Copy Full Page to Clipboard"
        '
        'CopyOrCropSelectedRectangleToolStripMenuItem
        '
        Me.CopyOrCropSelectedRectangleToolStripMenuItem.Name = "CopyOrCropSelectedRectangleToolStripMenuItem"
        Me.CopyOrCropSelectedRectangleToolStripMenuItem.Text = "Copy or Crop Selected Rectangle"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'PasteImageFromClipboardToolStripMenuItem
        '
        Me.PasteImageFromClipboardToolStripMenuItem.Name = "PasteImageFromClipboardToolStripMenuItem"
        Me.PasteImageFromClipboardToolStripMenuItem.Text = "Paste Image from Clipboard"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'CopyFileNameToClipboardToolStripMenuItem
        '
        Me.CopyFileNameToClipboardToolStripMenuItem.Name = "CopyFileNameToClipboardToolStripMenuItem"
        Me.CopyFileNameToClipboardToolStripMenuItem.Text = "Copy File Name to Clipboard"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Text = "&View"
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RotateClockwiseToolStripMenuItem, Me.RotateCounterClockwiseToolStripMenuItem, Me.ToolStripSeparator15, Me.ActualSizeToolStripMenuItem, Me.SizetoFitToolStripMenuItem, Me.SizetoWidthToolStripMenuItem, Me.ToolStripSeparator16, Me.ZoomInToolStripMenuItem, Me.ZoomOutToolStripMenuItem, Me.ToolStripSeparator17, Me.ShowThumbnailsToggleToolStripMenuItem, Me.ShowPanningWindowToggleToolStripMenuItem, Me.ToolStripSeparator18, Me.SetScrollbarLockToolStripMenuItem, Me.CancelScrollbarLockToolStripMenuItem, Me.PresetScrollbarsToolStripMenuItem, Me.ToolStripSeparator19, Me.InfoToolStripMenuItem})
        '
        'RotateClockwiseToolStripMenuItem
        '
        Me.RotateClockwiseToolStripMenuItem.Name = "RotateClockwiseToolStripMenuItem"
        Me.RotateClockwiseToolStripMenuItem.Text = "Rotate Clockwise"
        '
        'RotateCounterClockwiseToolStripMenuItem
        '
        Me.RotateCounterClockwiseToolStripMenuItem.Name = "RotateCounterClockwiseToolStripMenuItem"
        Me.RotateCounterClockwiseToolStripMenuItem.Text = "Rotate Counter-Clockwise"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'ActualSizeToolStripMenuItem
        '
        Me.ActualSizeToolStripMenuItem.Name = "ActualSizeToolStripMenuItem"
        Me.ActualSizeToolStripMenuItem.Text = "Actual Size"
        '
        'SizetoFitToolStripMenuItem
        '
        Me.SizetoFitToolStripMenuItem.Name = "SizetoFitToolStripMenuItem"
        Me.SizetoFitToolStripMenuItem.Text = "Size to Fit"
        '
        'SizetoWidthToolStripMenuItem
        '
        Me.SizetoWidthToolStripMenuItem.Name = "SizetoWidthToolStripMenuItem"
        Me.SizetoWidthToolStripMenuItem.Text = "Size to Width"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        Me.ZoomInToolStripMenuItem.Text = "Zoom In"
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        Me.ZoomOutToolStripMenuItem.Text = "Zoom Out"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'ShowThumbnailsToggleToolStripMenuItem
        '
        Me.ShowThumbnailsToggleToolStripMenuItem.Name = "ShowThumbnailsToggleToolStripMenuItem"
        Me.ShowThumbnailsToggleToolStripMenuItem.Text = "Show Thumbnails (Toggle)"
        '
        'ShowPanningWindowToggleToolStripMenuItem
        '
        Me.ShowPanningWindowToggleToolStripMenuItem.Name = "ShowPanningWindowToggleToolStripMenuItem"
        Me.ShowPanningWindowToggleToolStripMenuItem.Text = "Show Panning Window (Toggle)"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'SetScrollbarLockToolStripMenuItem
        '
        Me.SetScrollbarLockToolStripMenuItem.Name = "SetScrollbarLockToolStripMenuItem"
        Me.SetScrollbarLockToolStripMenuItem.Text = "Set Scrollbar Lock"
        '
        'CancelScrollbarLockToolStripMenuItem
        '
        Me.CancelScrollbarLockToolStripMenuItem.Name = "CancelScrollbarLockToolStripMenuItem"
        Me.CancelScrollbarLockToolStripMenuItem.Text = "Cancel Scrollbar Lock"
        '
        'PresetScrollbarsToolStripMenuItem
        '
        Me.PresetScrollbarsToolStripMenuItem.Name = "PresetScrollbarsToolStripMenuItem"
        Me.PresetScrollbarsToolStripMenuItem.Text = "Preset Scrollbars..."
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Text = "Info"
        '
        'PagesToolStripMenuItem
        '
        Me.PagesToolStripMenuItem.Name = "PagesToolStripMenuItem"
        Me.PagesToolStripMenuItem.Text = "&Pages"
        Me.PagesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirstPageToolStripMenuItem, Me.PriorPageToolStripMenuItem, Me.NextPageToolStripMenuItem, Me.LastPageToolStripMenuItem, Me.SelectPageToolStripMenuItem})
        '
        'FirstPageToolStripMenuItem
        '
        Me.FirstPageToolStripMenuItem.Name = "FirstPageToolStripMenuItem"
        Me.FirstPageToolStripMenuItem.Text = "First Page"
        '
        'PriorPageToolStripMenuItem
        '
        Me.PriorPageToolStripMenuItem.Name = "PriorPageToolStripMenuItem"
        Me.PriorPageToolStripMenuItem.Text = "Prior Page"
        '
        'NextPageToolStripMenuItem
        '
        Me.NextPageToolStripMenuItem.Name = "NextPageToolStripMenuItem"
        Me.NextPageToolStripMenuItem.Text = "Next Page"
        '
        'LastPageToolStripMenuItem
        '
        Me.LastPageToolStripMenuItem.Name = "LastPageToolStripMenuItem"
        Me.LastPageToolStripMenuItem.Text = "Last Page"
        '
        'SelectPageToolStripMenuItem
        '
        Me.SelectPageToolStripMenuItem.Name = "SelectPageToolStripMenuItem"
        Me.SelectPageToolStripMenuItem.Text = "Select Page..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "&Help"
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpArchiverToolStripMenuItem, Me.HelpViewerToolStripMenuItem, Me.ToolStripSeparator20, Me.RegistrationToolStripMenuItem, Me.ToolStripSeparator21, Me.AboutToolStripMenuItem})
        '
        'HelpArchiverToolStripMenuItem
        '
        Me.HelpArchiverToolStripMenuItem.Name = "HelpArchiverToolStripMenuItem"
        Me.HelpArchiverToolStripMenuItem.Text = "Help Archiver"
        '
        'HelpViewerToolStripMenuItem
        '
        Me.HelpViewerToolStripMenuItem.Name = "HelpViewerToolStripMenuItem"
        Me.HelpViewerToolStripMenuItem.Text = "Help Viewer"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Text = "Registration..."
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOpenFile, Me.ToolStripButtonPrint, Me.ToolStripButtonRotateClockwise, Me.ToolStripButtonRotateCounter, Me.ToolStripButtonActual, Me.ToolStripButtonWidth, Me.ToolStripButtonFit, Me.ToolStripButtonZoomin, Me.ToolStripButtonZoomout, Me.ToolStripButtonThumbnails, Me.ToolStripButtonArchive, Me.ToolStripButtonSearch, Me.ToolStripButtonFirst, Me.ToolStripButtonPrior, Me.ToolStripButtonNext, Me.ToolStripButtonLast, Me.ToolStripButtonSelect, Me.ToolStripLabel1, Me.LabelLockScrollbar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 1
        '
        'ToolStripButtonOpenFile
        '
        Me.ToolStripButtonOpenFile.Name = "ToolStripButtonOpenFile"
        Me.ToolStripButtonOpenFile.Text = "Open"
        Me.ToolStripButtonOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Text = "Print"
        Me.ToolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonRotateClockwise
        '
        Me.ToolStripButtonRotateClockwise.Name = "ToolStripButtonRotateClockwise"
        Me.ToolStripButtonRotateClockwise.Text = "Rot R"
        Me.ToolStripButtonRotateClockwise.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonRotateCounter
        '
        Me.ToolStripButtonRotateCounter.Name = "ToolStripButtonRotateCounter"
        Me.ToolStripButtonRotateCounter.Text = "Rot L"
        Me.ToolStripButtonRotateCounter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonActual
        '
        Me.ToolStripButtonActual.Name = "ToolStripButtonActual"
        Me.ToolStripButtonActual.Text = "Actual"
        Me.ToolStripButtonActual.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonWidth
        '
        Me.ToolStripButtonWidth.Name = "ToolStripButtonWidth"
        Me.ToolStripButtonWidth.Text = "Width"
        Me.ToolStripButtonWidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonFit
        '
        Me.ToolStripButtonFit.Name = "ToolStripButtonFit"
        Me.ToolStripButtonFit.Text = "Fit"
        Me.ToolStripButtonFit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonZoomin
        '
        Me.ToolStripButtonZoomin.Name = "ToolStripButtonZoomin"
        Me.ToolStripButtonZoomin.Text = "Zoom +"
        Me.ToolStripButtonZoomin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonZoomout
        '
        Me.ToolStripButtonZoomout.Name = "ToolStripButtonZoomout"
        Me.ToolStripButtonZoomout.Text = "Zoom -"
        Me.ToolStripButtonZoomout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonThumbnails
        '
        Me.ToolStripButtonThumbnails.Name = "ToolStripButtonThumbnails"
        Me.ToolStripButtonThumbnails.Text = "Thumbs"
        Me.ToolStripButtonThumbnails.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonArchive
        '
        Me.ToolStripButtonArchive.Name = "ToolStripButtonArchive"
        Me.ToolStripButtonArchive.Text = "Archive"
        Me.ToolStripButtonArchive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonSearch
        '
        Me.ToolStripButtonSearch.Name = "ToolStripButtonSearch"
        Me.ToolStripButtonSearch.Text = "Search"
        Me.ToolStripButtonSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonFirst
        '
        Me.ToolStripButtonFirst.Name = "ToolStripButtonFirst"
        Me.ToolStripButtonFirst.Text = "|<"
        Me.ToolStripButtonFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonPrior
        '
        Me.ToolStripButtonPrior.Name = "ToolStripButtonPrior"
        Me.ToolStripButtonPrior.Text = "<"
        Me.ToolStripButtonPrior.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonNext
        '
        Me.ToolStripButtonNext.Name = "ToolStripButtonNext"
        Me.ToolStripButtonNext.Text = ">"
        Me.ToolStripButtonNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonLast
        '
        Me.ToolStripButtonLast.Name = "ToolStripButtonLast"
        Me.ToolStripButtonLast.Text = ">|"
        Me.ToolStripButtonLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripButtonSelect
        '
        Me.ToolStripButtonSelect.Name = "ToolStripButtonSelect"
        Me.ToolStripButtonSelect.Text = "Page..."
        Me.ToolStripButtonSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = ""
        '
        'LabelLockScrollbar
        '
        Me.LabelLockScrollbar.Name = "LabelLockScrollbar"
        Me.LabelLockScrollbar.Text = ""
        Me.LabelLockScrollbar.Visible = False
        Me.LabelLockScrollbar.Enabled = False
        '
        'ContextMenuConfirmCrop
        '
        Me.ContextMenuConfirmCrop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OCRSelectedRectToolStripMenuItem, Me.PostOCRTextToolStripMenuItem, Me.PostBarcodeValueToolStripMenuItem, Me.ToolStripSeparator5, Me.CopySectionClipboardToolStripMenuItem, Me.SaveSectionToolStripMenuItem, Me.ToolStripSeparator14, Me.CancelToolStripMenuItem})
        Me.ContextMenuConfirmCrop.Name = "ContextMenuConfirmCrop"
        '
        'OCRSelectedRectToolStripMenuItem
        '
        Me.OCRSelectedRectToolStripMenuItem.Name = "OCRSelectedRectToolStripMenuItem"
        Me.OCRSelectedRectToolStripMenuItem.Text = "OCR Selected Rectangle"
        '
        'PostOCRTextToolStripMenuItem
        '
        Me.PostOCRTextToolStripMenuItem.Name = "PostOCRTextToolStripMenuItem"
        Me.PostOCRTextToolStripMenuItem.Text = "Post OCR Text"
        '
        'PostBarcodeValueToolStripMenuItem
        '
        Me.PostBarcodeValueToolStripMenuItem.Name = "PostBarcodeValueToolStripMenuItem"
        Me.PostBarcodeValueToolStripMenuItem.Text = "Post Barcode Value"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'CopySectionClipboardToolStripMenuItem
        '
        Me.CopySectionClipboardToolStripMenuItem.Name = "CopySectionClipboardToolStripMenuItem"
        Me.CopySectionClipboardToolStripMenuItem.Text = "Copy Section to Clipboard"
        '
        'SaveSectionToolStripMenuItem
        '
        Me.SaveSectionToolStripMenuItem.Name = "SaveSectionToolStripMenuItem"
        Me.SaveSectionToolStripMenuItem.Text = "Save Section..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Location = New System.Drawing.Point(4, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 500)
        Me.Panel1.TabIndex = 2
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'GroupBoxThumbnails
        '
        Me.GroupBoxThumbnails.Controls.Add(Me.Label3)
        Me.GroupBoxThumbnails.Controls.Add(Me.ButtonCloseThumbs)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page1)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page2)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page3)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page4)
        Me.GroupBoxThumbnails.Controls.Add(Me.Page5)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage1)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage2)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage3)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage4)
        Me.GroupBoxThumbnails.Controls.Add(Me.LabelPage5)
        Me.GroupBoxThumbnails.Controls.Add(Me.marker2)
        Me.GroupBoxThumbnails.Controls.Add(Me.VScrollBar3)
        Me.GroupBoxThumbnails.Location = New System.Drawing.Point(4, 48)
        Me.GroupBoxThumbnails.Name = "GroupBoxThumbnails"
        Me.GroupBoxThumbnails.Size = New System.Drawing.Size(153, 500)
        Me.GroupBoxThumbnails.TabIndex = 3
        Me.GroupBoxThumbnails.TabStop = False
        Me.GroupBoxThumbnails.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Thumbnails"
        '
        'ButtonCloseThumbs
        '
        Me.ButtonCloseThumbs.Location = New System.Drawing.Point(128, 10)
        Me.ButtonCloseThumbs.Name = "ButtonCloseThumbs"
        Me.ButtonCloseThumbs.Size = New System.Drawing.Size(20, 20)
        Me.ButtonCloseThumbs.TabIndex = 1
        Me.ButtonCloseThumbs.Text = "X"
        '
        'Page1
        '
        Me.Page1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Page1.Location = New System.Drawing.Point(6, 36)
        Me.Page1.Name = "Page1"
        Me.Page1.Size = New System.Drawing.Size(100, 90)
        Me.Page1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Page1.TabStop = False
        '
        'LabelPage1
        '
        Me.LabelPage1.Location = New System.Drawing.Point(6, 126)
        Me.LabelPage1.Name = "LabelPage1"
        Me.LabelPage1.Size = New System.Drawing.Size(100, 16)
        Me.LabelPage1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Page2
        '
        Me.Page2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Page2.Location = New System.Drawing.Point(6, 146)
        Me.Page2.Name = "Page2"
        Me.Page2.Size = New System.Drawing.Size(100, 90)
        Me.Page2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Page2.TabStop = False
        '
        'LabelPage2
        '
        Me.LabelPage2.Location = New System.Drawing.Point(6, 236)
        Me.LabelPage2.Name = "LabelPage2"
        Me.LabelPage2.Size = New System.Drawing.Size(100, 16)
        Me.LabelPage2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Page3
        '
        Me.Page3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Page3.Location = New System.Drawing.Point(6, 256)
        Me.Page3.Name = "Page3"
        Me.Page3.Size = New System.Drawing.Size(100, 90)
        Me.Page3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Page3.TabStop = False
        '
        'LabelPage3
        '
        Me.LabelPage3.Location = New System.Drawing.Point(6, 346)
        Me.LabelPage3.Name = "LabelPage3"
        Me.LabelPage3.Size = New System.Drawing.Size(100, 16)
        Me.LabelPage3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Page4
        '
        Me.Page4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Page4.Location = New System.Drawing.Point(6, 366)
        Me.Page4.Name = "Page4"
        Me.Page4.Size = New System.Drawing.Size(100, 90)
        Me.Page4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Page4.TabStop = False
        '
        'LabelPage4
        '
        Me.LabelPage4.Location = New System.Drawing.Point(6, 456)
        Me.LabelPage4.Name = "LabelPage4"
        Me.LabelPage4.Size = New System.Drawing.Size(100, 16)
        Me.LabelPage4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Page5
        '
        Me.Page5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Page5.Location = New System.Drawing.Point(6, 476)
        Me.Page5.Name = "Page5"
        Me.Page5.Size = New System.Drawing.Size(100, 90)
        Me.Page5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Page5.TabStop = False
        '
        'LabelPage5
        '
        Me.LabelPage5.Location = New System.Drawing.Point(6, 566)
        Me.LabelPage5.Name = "LabelPage5"
        Me.LabelPage5.Size = New System.Drawing.Size(100, 16)
        Me.LabelPage5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'marker2
        '
        Me.marker2.BackColor = System.Drawing.Color.Red
        Me.marker2.Location = New System.Drawing.Point(2, 36)
        Me.marker2.Name = "marker2"
        Me.marker2.Size = New System.Drawing.Size(3, 90)
        '
        'VScrollBar3
        '
        Me.VScrollBar3.Location = New System.Drawing.Point(110, 36)
        Me.VScrollBar3.Name = "VScrollBar3"
        Me.VScrollBar3.Size = New System.Drawing.Size(17, 450)
        '
        'TextUtility
        '
        Me.TextUtility.Location = New System.Drawing.Point(-100, -100)
        Me.TextUtility.Name = "TextUtility"
        Me.TextUtility.Size = New System.Drawing.Size(10, 20)
        Me.TextUtility.Visible = False
        '
        'LabelNotes
        '
        Me.LabelNotes.AutoSize = True
        Me.LabelNotes.BackColor = System.Drawing.Color.Yellow
        Me.LabelNotes.Location = New System.Drawing.Point(500, 30)
        Me.LabelNotes.Name = "LabelNotes"
        Me.LabelNotes.Text = "Notes"
        Me.LabelNotes.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "Page"
        '
        'PrintDocument2
        '
        Me.PrintDocument2.DocumentName = "Pages"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FormViewer
        '
        Me.ClientSize = New System.Drawing.Size(620, 580)
        Me.Controls.Add(Me.GroupBoxThumbnails)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TextUtility)
        Me.Controls.Add(Me.LabelNotes)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Image Viewer"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBoxThumbnails.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
