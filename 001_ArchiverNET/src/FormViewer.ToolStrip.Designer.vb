Partial Class FormViewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents HelpViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOpenFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRotateClockwise As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRotateCounter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonActual As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonWidth As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonFit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonZoomin As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonZoomout As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonThumbnails As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonArchive As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPrior As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LabelLockScrollbar As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PresetScrollbarsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialogScrollPresets As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents APP3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RearrangePagesTIFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemScanLite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuConfirmCrop As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PostOCRTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PostBarcodeValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OCRSelectedRectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopySectionClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OCRSimpleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OCRExtendedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
