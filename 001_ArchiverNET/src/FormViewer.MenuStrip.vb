Imports System.IO

''' <summary>
''' The viewer's menu and toolbar items that no other part of the form handles.
''' </summary>
Partial Public Class FormViewer
    Private frmPan As FormPan

    ''' <summary>
    ''' Each page handler clears whileprinting before openpage, as selectpage does, so that page
    ''' changes made from the menu or toolbar are treated as ordinary navigation.
    ''' </summary>
    Private Sub FirstPageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstPageToolStripMenuItem.Click, ToolStripButtonFirst.Click
        whileprinting = False
        ' openpage takes a zero-based index, so 0 is the first page.
        openpage(0)
    End Sub

    Private Sub PriorPageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PriorPageToolStripMenuItem.Click, ToolStripButtonPrior.Click
        whileprinting = False
        ' This handler does no range check. On the first page it passes -1 to openpage unchanged.
        openpage(currentpage - 1)
    End Sub

    Private Sub NextPageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextPageToolStripMenuItem.Click, ToolStripButtonNext.Click
        whileprinting = False
        openpage(currentpage + 1)
    End Sub

    Private Sub LastPageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastPageToolStripMenuItem.Click, ToolStripButtonLast.Click
        whileprinting = False
        ' nrpages - 1 is the last zero-based index. With 12 pages this opens index 11.
        openpage(nrpages - 1)
    End Sub

    Private Sub ActualSizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActualSizeToolStripMenuItem.Click, ToolStripButtonActual.Click
        size2actual()
    End Sub

    Private Sub SizetoFitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SizetoFitToolStripMenuItem.Click, ToolStripButtonFit.Click
        size2fit()
    End Sub

    Private Sub SizetoWidthToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SizetoWidthToolStripMenuItem.Click, ToolStripButtonWidth.Click
        size2width()
    End Sub

    Private Sub ZoomInToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZoomInToolStripMenuItem.Click, ToolStripButtonZoomin.Click
        zoom(1)
    End Sub

    Private Sub ZoomOutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZoomOutToolStripMenuItem.Click, ToolStripButtonZoomout.Click
        ' zoom takes 1 to zoom in and 0 to zoom out.
        zoom(0)
    End Sub

    Private Sub RotateClockwiseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RotateClockwiseToolStripMenuItem.Click, ToolStripButtonRotateClockwise.Click
        RotateImage(90)
    End Sub

    Private Sub RotateCounterClockwiseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RotateCounterClockwiseToolStripMenuItem.Click, ToolStripButtonRotateCounter.Click
        ' A turn of 270 degrees clockwise is the same as one quarter turn counterclockwise.
        RotateImage(270)
    End Sub

    ''' <summary>
    ''' The current scroll position is kept for the pages shown next (size_it_zoom restores it while
    ''' LabelLockScrollbar is shown).
    ''' </summary>
    Private Sub SetScrollbarLockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetScrollbarLockToolStripMenuItem.Click
        ' The AutoScrollPosition getter returns negative offsets, but its setter expects positive
        ' ones. Negating both values stores the position in a form that can be assigned back.
        ' Example: scrolled 200 px down reads as (0, -200) and is stored as (0, 200).
        Pointscrolllock = New Point(-Panel1.AutoScrollPosition.X, -Panel1.AutoScrollPosition.Y)
        LabelLockScrollbar.Text = "Scrollbars locked"
        LabelLockScrollbar.Visible = True
        ' The label's visibility is the lock flag itself, so showing the label is what turns the
        ' lock on.
        LabelLockScrollbar.Enabled = True
    End Sub

    Private Sub CancelScrollbarLockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelScrollbarLockToolStripMenuItem.Click
        ' Hiding the label is enough to release the lock. Pointscrolllock keeps its old value
        ' until the next lock or preset overwrites it.
        LabelLockScrollbar.Visible = False
        LabelLockScrollbar.Enabled = False
    End Sub

    ''' <summary>
    ''' A preset is a text file holding the locked scroll position as "x,y".
    ''' </summary>
    Private Sub PresetScrollbarsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PresetScrollbarsToolStripMenuItem.Click
        OpenFileDialogScrollPresets.Filter = "Scrollbar Presets (*.txt)|*.txt|All Files (*.*)|*.*"
        If OpenFileDialogScrollPresets.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            ' The file text is split on commas, so "120,340" gives two parts. Only the first two
            ' parts are used. A file with no comma fails on xy(1), and non-numeric text fails in
            ' CInt; both end in the catch below.
            Dim xy() As String = File.ReadAllText(OpenFileDialogScrollPresets.FileName).Split(","c)
            Pointscrolllock = New Point(CInt(xy(0)), CInt(xy(1)))
            LabelLockScrollbar.Text = "Scrollbars locked"
            LabelLockScrollbar.Visible = True
            LabelLockScrollbar.Enabled = True
            ' The preset is applied to the page already shown, not only to pages opened later.
            Panel1.AutoScrollPosition = Pointscrolllock
        Catch ex As Exception
            MessageBox.Show("The preset file must hold the position as x,y.", "Preset Scrollbars", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PasteImageFromClipboardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteImageFromClipboardToolStripMenuItem.Click
        PastefromClipboard()
    End Sub

    Private Sub CopyFileNameToClipboardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyFileNameToClipboardToolStripMenuItem.Click
        ' An empty currentfile means the image was not loaded from a file. The check also keeps
        ' Clipboard.SetText from throwing on an empty string.
        If currentfile <> "" Then Clipboard.SetText(currentfile)
    End Sub

    Private Sub APP3ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles APP3ToolStripMenuItem.Click
        launchapplication(3)
    End Sub

    ''' <summary>
    ''' Opens a new message in the mail program with the current file attached.
    ''' </summary>
    Private Sub EmailToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmailToolStripMenuItem.Click
        If currentfile = "" Then Exit Sub
        Try
            ' The file name and the path are each wrapped in quotes so that paths with spaces stay
            ' single arguments. If the program cannot be started, the exception is caught below.
            Process.Start("xdg-email", "--subject """ & Path.GetFileName(currentfile) & """ --attach """ & currentfile & """")
        Catch ex As Exception
            MessageBox.Show("Cannot open the e-mail program." & vbCrLf & ex.Message, "E-mail", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub SelectDatabaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectDatabaseToolStripMenuItem.Click
        Dim frmDatabases As New FormDatabases
        ' Show is modeless, with frmMDI as the owner, so the viewer stays usable while the
        ' database window is open.
        frmDatabases.Show(frmMDI)
    End Sub

    Private Sub CloseViewerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseViewerToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' FormViewer_Closing keeps the viewer for reuse; when the MDI window closes, it closes too.
    ''' </summary>
    Private Sub FormViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This handler only ever clears Cancel, and only for these two reasons. Closing the MDI
        ' parent or exiting the application therefore overrides the cancel that keeps the viewer
        ' alive, while other close reasons keep whatever was set before.
        If e.CloseReason = CloseReason.MdiFormClosing Or e.CloseReason = CloseReason.ApplicationExitCall Then e.Cancel = False
    End Sub

    Private Sub ToolStripButtonArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonArchive.Click
        ' Tab index 1 of the main form is the one the post menu items depend on. Show is needed in
        ' case the main form is hidden, and BringToFront raises it above the viewer.
        frmMain.TabControl1.SelectedIndex = 1
        frmMain.Show()
        frmMain.BringToFront()
    End Sub

    Private Sub ToolStripButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonSearch.Click
        ' Tab index 0 is selected before showing, so the main form appears on that tab.
        frmMain.TabControl1.SelectedIndex = 0
        frmMain.Show()
        frmMain.BringToFront()
    End Sub

    ''' <summary>
    ''' Starts RearrangeTIFFPages, found through the ApplicationPath it keeps in the registry, with
    ''' the current file.
    ''' </summary>
    Private Sub RearrangePagesTIFFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RearrangePagesTIFFToolStripMenuItem.Click
        Try
            ' OpenSubKey returns Nothing when the key is missing. The GetValue call then throws,
            ' which lands in the not-installed message.
            Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\RearrangeTIFFPages")
            ' A missing value gives Nothing, and Process.Start then fails into the same catch.
            Dim apppath As String = regkey.GetValue("ApplicationPath")
            regkey.Close()
            Process.Start(apppath, """" & currentfile & """")
        Catch ex As Exception
            MessageBox.Show("Rearrange TIFF Pages is not installed.  Start it once so that it can be found.", "Rearrange TIFF Pages", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub RegistrationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegistrationToolStripMenuItem.Click
        ' The stored code is offered as the default text. Cancel returns an empty string, so the
        ' line below exits with the old code kept.
        Dim code As String = InputBox("Please enter the license code.", "Registration", licensecode)
        If code.Trim = "" Then Exit Sub
        licensecode = code.Trim
        Try
            ' Success is read afterward from demoversion, not from a return value.
            checklicense(53, 38)
        Catch ex As Exception
            ' A code too short for checklicense's Substring calls is an incorrect code.
            demoversion = True
            licensecode = ""
            MessageBox.Show("You have entered an incorrect license code.  System reverts back to Demo mode*.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The thank-you message appears only when demoversion is False after the check.
        If Not demoversion Then MessageBox.Show("Thank you for registering.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub HelpArchiverToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpArchiverToolStripMenuItem.Click, HelpViewerToolStripMenuItem.Click
        Dim frmDownload As New Download
        ' ShowDialog blocks the viewer until the download form is closed.
        frmDownload.ShowDialog()
    End Sub

    ''' <summary>
    ''' A click on the page gives the form the focus, for the mouse wheel (OnMouseWheel).
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Me.Focus()
    End Sub

    Private Sub ConvertCurrentPageToPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConvertCurrentPageToPDFToolStripMenuItem.Click
        ' Using the same index for both ends produces a one-page PDF of the page shown.
        pdfconversion(currentpage, currentpage)
    End Sub

    Private Sub ConvertRangeOfPagesToPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConvertRangeOfPagesToPDFToolStripMenuItem.Click
        Dim rangefrom, rangeto As Integer
        ' Subtracting 1 turns the entered page numbers into the zero-based frame indexes
        ' pdfconversion takes, so pages 3 to 5 become 2 to 4. pdfconversion then clamps the ends
        ' to the frames that exist.
        If askrange(rangefrom, rangeto) Then pdfconversion(rangefrom - 1, rangeto - 1)
    End Sub

    Private Sub ConvertAllPagesToPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConvertAllPagesToPDFToolStripMenuItem.Click
        ' When there is no currentfile, pdfconversion ignores this range and exports the displayed
        ' image only.
        pdfconversion(0, nrpages - 1)
    End Sub

    Private Sub CopyOrCropSelectedRectangleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyOrCropSelectedRectangleToolStripMenuItem.Click
        Crop("display")
    End Sub

    Private Sub SaveSectionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveSectionToolStripMenuItem.Click
        Crop("file")
    End Sub

    ''' <summary>
    ''' The OCR text of the selected rectangle goes into the archive field being entered.
    ''' </summary>
    Private Sub PostOCRTextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PostOCRTextToolStripMenuItem.Click
        ' The field receiving the text must exist and be enabled. Otherwise nothing is read at
        ' all.
        If cell_control Is Nothing OrElse Not cell_control.Enabled Then Exit Sub
        ' A failed read returns an empty string, and that empty string still overwrites the field.
        cell_control.Text = ocrsection_posting()
        ' Focus goes back to the main form so that entry can continue in the field just filled.
        frmMain.Focus()
    End Sub

    ''' <summary>
    ''' The barcode in the selected rectangle goes into the archive field being entered.
    ''' </summary>
    Private Sub PostBarcodeValueToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PostBarcodeValueToolStripMenuItem.Click
        If cell_control Is Nothing OrElse Not cell_control.Enabled Then Exit Sub
        ' The displayed-to-full image ratio maps the on-screen selection back to source pixels, as
        ' in the mouse-up barcode path. Example: 1700 px shown at 850 gives a factor of 2.
        Dim factor As Single = img.Width / PictureBox2.Image.Width
        Dim factory As Single = img.Height / PictureBox2.Image.Height
        ' rect holds screen coordinates, so only its size is used. The origin is rebuilt as the
        ' mouse-up position minus that size. With lastMousex 500, width 120 and factor 2, this
        ' gives x 760 and width 240.
        Dim rectimage As New Rectangle((lastMousex - rect.Width) * factor, (lastMouseY - rect.Height) * factory, rect.Width * factor, rect.Height * factory)
        cell_control.Text = ModuleBarcode.readbarcode(barcodetypesarray, 1, img, rectimage)
        frmMain.Focus()
    End Sub

    ''' <summary>
    ''' Scans with the current file as the suggested one; a scan closed with Open is shown.
    ''' </summary>
    Private Sub ScanningToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScanningToolStripMenuItem.Click, ToolStripMenuItemScanLite.Click
        Dim frmScanLite As New FormScanLite
        ' The current file is passed in before the dialog opens, so the scan form starts with it.
        frmScanLite.currentfilename = currentfile
        frmScanLite.ShowDialog()
        ' ShowDialog does not dispose the form, so Tag and newfilename can still be read after it
        ' closes. A Tag that is Nothing compares unequal to "Open", and nothing is opened.
        If frmScanLite.Tag = "Open" Then openfile2(frmScanLite.newfilename)
    End Sub
End Class
