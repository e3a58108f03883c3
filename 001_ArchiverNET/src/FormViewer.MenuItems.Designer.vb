Partial Class FormViewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OCRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents APP1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents APP2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyFullPageToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyOrCropSelectedRectangleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PasteImageFromClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyFileNameToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotateClockwiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotateCounterClockwiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActualSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizetoFitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizetoWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowThumbnailsToggleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowPanningWindowToggleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetScrollbarLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelScrollbarLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriorPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpArchiverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
