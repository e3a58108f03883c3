' Runs an image viewer window inside an MDI parent. At load it reads the size mode and last
' directory from the current user's registry and optional barcode types from a resource file
' beside the executable, then sizes itself and its five-slot thumbnail column against frmMDI and
' frmMain, and sets menus by read_only and oem. openfile shows the open dialog and sends PDFs to a
' separate FormPDFViewer child and all other files to openfile2. openpage loads one page, either
' through the victor TIFF routines when asTIFF is set or by selecting a frame of imgx, then
' updates the status labels, the thumbnail marker and the navigation buttons. closeapplication
' writes the size mode and last directory back to the registry key that load creates.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Windows.Forms.Cursor
Imports System.Drawing.Printing
Imports Microsoft.Win32


Partial Public Class FormViewer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Restores the MDI parent's shared status labels for this window: the size-mode label from
    ''' whichever size menu item is checked, and the page and file labels from the statusbartext
    ''' cache that openpage fills.
    ''' </summary>
    Private Sub FormViewer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' This will give the frmMDI an opportunity to paint itself
        ' before this form is activated and brought to the fore.
        Try
            System.Windows.Forms.Application.DoEvents()

            ' Fit is tested before width and width before actual size, so the first checked item
            ' wins; with none checked the label still reads "Size-to-Fit".
            If SizetoFitToolStripMenuItem.Checked = True Then
                frmMDI.ToolStripStatusLabelSize.Text = "Size-to-Fit"
            ElseIf SizetoWidthToolStripMenuItem.Checked = True Then
                frmMDI.ToolStripStatusLabelSize.Text = "Size-to-Width"
            ElseIf ActualSizeToolStripMenuItem.Checked = True Then
                frmMDI.ToolStripStatusLabelSize.Text = "Actual Size"
            Else
                frmMDI.ToolStripStatusLabelSize.Text = "Size-to-Fit"
            End If

            frmMDI.ToolStripStatusLabelPage.Text = statusbartext(1)
            frmMDI.ToolStripStatusLabelFile.Text = statusbartext(2)

            If sq = 0 Then Exit Sub

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves viewer settings through frmViewer, the reference that FormViewer_Load sets to the
    ''' loaded instance, rather than through Me.
    ''' </summary>
    Public Sub closeapplication()
        Try
            Dim regkey1 As Microsoft.Win32.RegistryKey
            ' Relies on the key created in FormViewer_Load. If it is missing, OpenSubKey returns
            ' Nothing and the Catch reports the error.
            regkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\Archiver", True)
            regkey1.SetValue("ViewerSizeMode", frmViewer.displaysize)
            ' The last directory is stored only when the dialog holds a file name; for
            ' "C:\Scans\a.tif" the value saved is "C:\Scans".
            If Not (frmViewer.OpenFileDialog1.FileName = "") Then
                regkey1.SetValue("ViewerLastDirectory", System.IO.Path.GetDirectoryName(frmViewer.OpenFileDialog1.FileName))
            End If
            regkey1.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error**", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scrolls the page by moving PictureBox2 inside Panel1, and only when the image is taller than
    ''' the panel. Each wheel event moves the image by one thirtieth of its height, so a 3000 px
    ''' image moves 100 px. Any exception is ignored.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Check whether scrollbar is visible
        If PictureBox2.Height > Panel1.Height Then
            Try
                Dim sNotch As Integer
                Dim mySign As Integer
                sNotch = PictureBox2.Height / 30
                mySign = e.Delta

                ' A positive Delta moves the image down, but only while Top is below minus one
                ' step, so Top never rises above zero.
                If mySign.ToString > 0 Then
                    If PictureBox2.Top < -sNotch Then
                        PictureBox2.Top = PictureBox2.Top + sNotch
                    End If
                Else
                    ' The lower limit is -(image height - panel height + 16); for a 3000 px image
                    ' in an 800 px panel that is -2216. The limit is tested before the step, so
                    ' the last step can pass it by less than one notch.
                    If PictureBox2.Top > (-(PictureBox2.Height - Panel1.Height + 16)) Then
                        PictureBox2.Top = PictureBox2.Top - sNotch
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Load reads persisted settings, lays out the window and thumbnails, and adapts menus. Every
    ''' failure goes to the single Catch, which still hides frmMDI.PictureBox1 before showing the
    ''' message.
    ''' </summary>
    Private Sub FormViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Image Viewer"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            frmViewer = Me

            '--------------- set a few controls ------------------------------
            TextUtility.Top = -144

            Array.Clear(thumbs, 0, 9999)
            Dim regkey1 As Microsoft.Win32.RegistryKey
            Dim regkey2 As Microsoft.Win32.RegistryKey
            Dim regkey3 As Microsoft.Win32.RegistryKey
            ' If the Archiver key does not exist, the chain HKCU\SOFTWARE\Daldanor Inc\Archiver is
            ' created, closed and reopened writable, so regkey1 is valid for the reads below.
            regkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\Archiver", True)
            If regkey1 Is Nothing Then
                regkey2 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
                regkey3 = regkey2.CreateSubKey("Daldanor Inc")
                regkey1 = regkey3.CreateSubKey("Archiver")
                regkey2.Close()
                regkey3.Close()
                regkey1.Close()
                Application.DoEvents()
                regkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\Archiver", True)
            End If

            ' The default is 0 when the value is absent. Any value other than "size_width" or
            ' "size_fit" checks Actual Size.
            displaysize = regkey1.GetValue("ViewerSizeMode", 0)

            If displaysize = "size_width" Then
                SizetoWidthToolStripMenuItem.Checked = True
            ElseIf displaysize = "size_fit" Then
                SizetoFitToolStripMenuItem.Checked = True
            Else : ActualSizeToolStripMenuItem.Checked = True
            End If
            ' GetValue returns Nothing when the value is absent, and Directory.Exists is False for
            ' Nothing, so InitialDirectory then keeps its designer value.
            lastdir = regkey1.GetValue("ViewerLastDirectory")
            regkey1.Close()

            If System.IO.Directory.Exists(lastdir) Then OpenFileDialog1.InitialDirectory = lastdir

            Dim sFile As String
            ' Only the "BarcodeTypes" entry of this optional resource file is used, and a failure
            ' on a single entry is ignored so the remaining entries are still read.
            sFile = Application.StartupPath & "\Setup2.resx"

            If File.Exists(sFile) Then

                Dim r As New Resources.ResXResourceReader(sFile)
                Dim d As System.Collections.DictionaryEntry

                For Each d In r
                    Try
                        Select Case d.Key.ToString
                            Case "BarcodeTypes"
                                barcodetypes = d.Value.ToString()
                        End Select
                    Catch ex As Exception

                    End Try
                Next
                r.Close()
            End If
            If Not (barcodetypes = "") Then
                Dim i As Integer
                Dim sArr() As String
                ' The comma-separated list is copied by index, so "A,B,C" fills
                ' barcodetypesarray(0) to (2). The array must have room for every entry.
                sArr = barcodetypes.Split(",")
                For i = 0 To sArr.GetUpperBound(0)
                    barcodetypesarray(i) = sArr(i)
                Next
            End If

            ' The window is pinned to the top-left corner. With frmMDI 1280×1024 and frmMain 300
            ' wide: screenwidth 1272, screenheight 928, Me.Width 944, Panel1 width 932 and Panel1
            ' height 834.
            Me.Left = 0
            Me.Top = 0
            ' screenheight and the window height must be set before sizethumbnailwindow, which
            ' picks its layout by the one and spaces the thumbnails by the other.
            screenwidth = frmMDI.Width - 8
            screenheight = frmMDI.Height - 96
            Me.Width = screenwidth - frmMain.Width - 16 - 12
            Me.Height = screenheight
            sizethumbnailwindow()
            Panel1.Left = 4
            Panel1.Width = Me.Width - 8 - 4
            Panel1.Top = 54
            Panel1.Height = Me.Height - 94

            SaveFileDialog3.Filter = ("PDF Files (Standard) (*.pdf)|*.pdf|PDF Files (Encrypted) (*.pdf)|*.pdf")
            SaveFileDialog3.FilterIndex = 1
            SaveFileDialog3.AddExtension = True

            ' Each configured external application gets a menu item named after its file name
            ' without extension. One shared separator is shown if any of them is set.
            If Not (App2LaunchA = "") Then
                APP1ToolStripMenuItem.Text = Path.GetFileNameWithoutExtension(App2LaunchA)
                APP1ToolStripMenuItem.Visible = True
                ToolStripSeparator8.Visible = True
            End If
            If Not (App2LaunchB = "") Then
                APP2ToolStripMenuItem.Text = Path.GetFileNameWithoutExtension(App2LaunchB)
                APP2ToolStripMenuItem.Visible = True
                ToolStripSeparator8.Visible = True
            End If
            If Not (App2LaunchC = "") Then
                APP3ToolStripMenuItem.Text = Path.GetFileNameWithoutExtension(App2LaunchC)
                APP3ToolStripMenuItem.Visible = True
                ToolStripSeparator8.Visible = True
            End If
            frmMDI.PictureBox1.Visible = False
            Icon = frmMDI.Icon

            If read_only = True Then
                ToolStripButtonArchive.Enabled = False
            End If
            ' "PCARCHIVER" and "ARCHIVEIT" hide Help and ScanLite, disable extended OCR and
            ' retitle the window. "OPTISCAN" and any other value keep the defaults.
            Select Case oem
                Case "PCARCHIVER"
                    HelpToolStripMenuItem.Visible = False
                    OCRExtendedToolStripMenuItem.Enabled = False
                    ToolStripMenuItemScanLite.Visible = False
                    Me.Text = "TIFF Viewer"

                Case "ARCHIVEIT"
                    HelpToolStripMenuItem.Visible = False
                    OCRExtendedToolStripMenuItem.Enabled = False
                    ToolStripMenuItemScanLite.Visible = False
                    Me.Text = "TIFF Viewer"

                Case "OPTISCAN"

            End Select
            If read_only = True Then
                RearrangePagesTIFFToolStripMenuItem.Enabled = False
                SetupToolStripMenuItem.Enabled = False
            End If
            ' The temp folder is ApplicationData\Archiver\ and is created if missing. The trailing
            ' backslash lets callers append file names directly.
            tempfolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Archiver\"
            If Not System.IO.Directory.Exists(tempfolder) Then System.IO.Directory.CreateDirectory(tempfolder)
        Catch ex As Exception
            frmMDI.PictureBox1.Visible = False
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stacks Page1 to Page5 as square thumbnails in a column. thumbheight is the square side,
    ''' picked by the screenheight band, and thumbwidth is the vertical gap between squares, set so
    ''' five squares and gaps fill the available height with a band-specific allowance. Example: in
    ''' the 768–863 band with screenthumbnailheight 700, the gap is (700 − 490) / 5 = 42, so Page2
    ''' sits at 40 + 98 + 42 = 180.
    ''' </summary>
    Public Sub sizethumbnailwindow()
        'resize and reposition  unc to fit screenh
        Dim screenthumbnailheight As Integer
        screenthumbnailheight = Me.Height - header - statbar - 33 - 40
        Dim thumbsize As Size
        Dim thumbwidth, thumbheight, xpos As Integer
        If screenheight >= 1024 Then
            thumbheight = 128
            xpos = 4
            thumbwidth = (screenthumbnailheight + 264 - 5 * thumbheight) / 5
        ElseIf screenheight >= 864 Then
            thumbheight = 108
            xpos = 16
            thumbwidth = (screenthumbnailheight + 100 - 5 * thumbheight) / 5
        ElseIf screenheight >= 768 Then
            thumbheight = 98
            xpos = 24
            thumbwidth = (screenthumbnailheight - 0 - 5 * thumbheight) / 5
        ElseIf screenheight < 768 Then
            thumbheight = 72
            xpos = 32
            thumbwidth = (screenthumbnailheight - 60 - 5 * thumbheight) / 5
        End If
        thumbsize = New Drawing.Size(thumbheight, thumbheight)
        Page1.Size = thumbsize
        Page2.Size = thumbsize
        Page3.Size = thumbsize
        Page4.Size = thumbsize
        Page5.Size = thumbsize
        Page1.Location = New Point(xpos, 40)
        Page2.Location = New Point(xpos, 40 + thumbheight + thumbwidth)
        Page3.Location = New Point(xpos, 40 + (thumbheight + thumbwidth) * 2)
        Page4.Location = New Point(xpos, 40 + (thumbheight + thumbwidth) * 3)
        Page5.Location = New Point(xpos, 40 + (thumbheight + thumbwidth) * 4)
        ' marker2 is a frame 2 px wider on each side than a thumbnail. Only its Left is set here;
        ' openpage and showmarker set its Top.
        marker2.Height = thumbsize.Height + 4
        marker2.Width = thumbsize.Width + 4
        marker2.Left = Page1.Left - 2
        marker2.SendToBack()
        Dim pagenrxcomp As Single
        Dim pagenryindent As Integer
        ' Centres the page-number labels on the assumption that they are 32 px wide; a 98 px
        ' thumbnail gives an offset of 33.
        pagenrxcomp = (thumbsize.Width - 32) / 2

        LabelPage1.Left = xpos + pagenrxcomp
        LabelPage2.Left = xpos + pagenrxcomp
        LabelPage3.Left = xpos + pagenrxcomp
        LabelPage4.Left = xpos + pagenrxcomp
        LabelPage5.Left = xpos + pagenrxcomp

        ' When the gap is under 24 px there is no room below the square, so the label is raised 10
        ' px into its bottom edge; otherwise it sits 2 px below.
        If thumbwidth < 24 Then
            pagenryindent = -10
        Else : pagenryindent = 2
        End If
        LabelPage1.Top = Page1.Top + thumbsize.Height + pagenryindent
        LabelPage2.Top = Page2.Top + thumbsize.Height + pagenryindent
        LabelPage3.Top = Page3.Top + thumbsize.Height + pagenryindent
        LabelPage4.Top = Page4.Top + thumbsize.Height + pagenryindent
        LabelPage5.Top = Page5.Top + thumbsize.Height + pagenryindent
        GroupBoxThumbnails.Height = screenthumbnailheight
        ' VScrollBar3.Value is the page index shown in the Page1 slot, and openpage computes
        ' marker offsets from it.
        VScrollBar3.Top = Page1.Top
        VScrollBar3.Left = Page1.Left + thumbheight + 3

        'group box thumbnails positions
        GroupBoxThumbnails.Width = 153
        GroupBoxThumbnails.Top = 48
        Label3.Top = 14
        Label3.Left = 6
        GroupBoxThumbnails.Left = 4
    End Sub

    ''' <summary>
    ''' The dialog starts at currentfile with the graphics filter selected. frmMain.TopMost is
    ''' lifted while the modal dialog is open and set again afterwards, whatever the result.
    ''' </summary>
    Private Sub openfile()
        OpenFileDialog1.FileName = currentfile
        OpenFileDialog1.Title = "Open File"
        OpenFileDialog1.Filter = ("All Files (*.*)|*.*|Graphics Files (*.tif, bmp, gif, png, jpg)|*.tif;*.bmp;*.gif;*.png;*.jpg;|PDF Files (*.pdf)|*.pdf")
        OpenFileDialog1.FilterIndex = 2
        recentfile_off = 0
        frmMain.TopMost = False
        Dim dr As DialogResult = OpenFileDialog1.ShowDialog()
        frmMain.TopMost = True
        If dr = DialogResult.OK Then
            postitfile = ""
            ' The extension test ignores case. The first PDF creates the PDF viewer as an MDI
            ' child and later PDFs reuse it. If creating it throws, a warning is shown and the
            ' method returns without opening the file.
            If Path.GetExtension(OpenFileDialog1.FileName).ToLower = ".pdf" Then
                Try
                    If frmPDFViewer Is Nothing Then
                        Try
                            Cursor = System.Windows.Forms.Cursors.WaitCursor
                            frmPDFViewer = New FormPDFViewer
                            frmPDFViewer.MdiParent = frmMDI
                            frmMain.OpenFileDialog1.FilterIndex = 3
                            frmPDFViewer.Show()
                            System.Windows.Forms.Application.DoEvents()
                            frmPDFViewer.WindowState = System.Windows.Forms.FormWindowState.Normal
                            System.Windows.Forms.Application.DoEvents()
                            Cursor = System.Windows.Forms.Cursors.Default
                        Catch ex As Exception
                            Cursor = System.Windows.Forms.Cursors.Default
                            Dim messtext As String = "For the embedded PDF viewer you must have the correct version of the Adobe Reader installed, or in Setup specify the 'Windows Default Viewer'.  The embedded viewer has many advantages, for example, files are opened in a 'single-instance' window.  Please read the user guide for details.  The file will now be opened in the default viewer (not the embedded viewer)."
                            MessageBox.Show(messtext, "PDF Viewer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End Try
                    End If
                    frmPDFViewer.openfile(OpenFileDialog1.FileName)
                    frmPDFViewer.Show()
                    System.Windows.Forms.Application.DoEvents()
                    frmPDFViewer.BringToFront()
                Catch ex As Exception
                    MessageBox.Show("Make sure that you have the CORRECT version of the Adobe Reader installed.  Please see User Guide, Requirement Section." & vbCrLf & ex.Message, "Open File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                ' Other files go to openfile2, whose Boolean result is not checked.
                ' InitialDirectory is cleared only when the call returns; if it throws, the old
                ' value stays.
                Try
                    Dim rtn As Boolean
                    rtn = openfile2(OpenFileDialog1.FileName)
                    OpenFileDialog1.InitialDirectory = ""
                Catch ex As Exception
                    MessageBox.Show("Error opening file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shows zero-based page p and returns True only after every step succeeds. An out-of-range p
    ''' returns False with only compcurrentpage changed to -1. Zoom scale and rotation state are
    ''' reset for the new page.
    ''' </summary>
    Private Function openpage(ByVal p As Integer) As Boolean
        Dim tempbitmap As Bitmap
        compcurrentpage = -1
        Try
            If p < 0 Or p >= nrpages Then Exit Function
            displayscale = 1.0
            currentpage = p
            rotatevar = 0
            isrotated = 0
            Dim bit, w, h As Integer
            Dim tiffinfo As New victor.TiffData
            ' TIFF path: the previous victor image is freed if one is allocated. The page's width,
            ' length, bit count, compression and resolution are then read, a buffer is allocated
            ' and the page is loaded into it. Its hBitmap then replaces img.
            If asTIFF = True Then
                Dim bytecount, vscaled As Integer
                If Not (victor.vimage.buffwidth = 0) Then victor.freeimage(victor.vimage)
                bytecount = victor.tiffinfopagebyindex(sourcefile, tiffinfo, p)
                w = tiffinfo.width
                h = tiffinfo.length
                bit = tiffinfo.vbitcount
                compcurrentpage = tiffinfo.comp
                victor.tiffgetxyresolutionpagebyindex(sourcefile, rez_x, rez_y, vscaled, p)
                bytecount = victor.allocimage(victor.vimage, w, h, bit)
                bytecount = victor.loadtifpagebyindex(sourcefile, victor.vimage, p)
                If Not (img Is Nothing) Then img.Dispose()
                img = System.Drawing.Image.FromHbitmap(victor.vimage.hBitmap)
                ' A page without resolution (0) is taken as 100 dpi, as openfile2 does.
                If rez_x < 2 Then rez_x = 100
                If rez_y < 2 Then rez_y = 100
                img.SetResolution(rez_x, rez_y)
                ' Resolutions are kept as multiples of 100 dpi, so 200 dpi becomes 2.0.
                rez_x = rez_x / 100
                rez_y = rez_y / 100

                ' Only the result of loadtifpagebyindex reaches this test. A nonzero value returns
                ' False, by which time img has already been replaced.
                If Not (bytecount = 0) Then
                    MessageBox.Show("Error opening page.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
            Else
                ' For other formats, frame p of imgx is selected along oFDimension, and the
                ' resolution is read from that frame.
                imgx.SelectActiveFrame(oFDimension, p)
                rez_x = imgx.HorizontalResolution / 100
                rez_y = imgx.VerticalResolution / 100

                ' The old image is released before it is replaced with a copy of the selected
                ' frame, made as a new bitmap: libgdiplus clones a multi-frame image at its first
                ' frame.
                If Not (img Is Nothing) Then
                    img.Dispose()
                End If
                img = New Bitmap(imgx)
                img.SetResolution(imgx.HorizontalResolution, imgx.VerticalResolution)
            End If

            System.Windows.Forms.Application.DoEvents()


            ' The page size is cached in img_w and img_h before size_it_zoom runs.
            img_w = img.Width
            img_h = img.Height


            Dim boolvar As Boolean
            boolvar = size_it_zoom()

            frmMDI.ToolStripStatusLabelFile.Text = currentfile
            ' The page number is shown one-based, so p = 0 in a 12-page file reads "Page 1 of 12".
            frmMDI.ToolStripStatusLabelPage.Text = "Page " & p + 1 & " of " & nrpages & " Page(s)"
            ' Cached so FormViewer_Activated can restore the MDI status labels when this window is
            ' activated again.
            statusbartext(2) = frmMDI.ToolStripStatusLabelFile.Text
            statusbartext(1) = frmMDI.ToolStripStatusLabelPage.Text

            ' The marker offset p − VScrollBar3.Value picks a slot from 0 to 4. Outside that range
            ' the marker keeps its old Top.
            If GroupBoxThumbnails.Enabled = True And GroupBoxThumbnails.Visible = True Then
                If p - VScrollBar3.Value = 0 Then
                    marker2.Top = Page1.Top - 2
                ElseIf p - VScrollBar3.Value = 1 Then
                    marker2.Top = Page2.Top - 2
                ElseIf p - VScrollBar3.Value = 2 Then
                    marker2.Top = Page3.Top - 2
                ElseIf p - VScrollBar3.Value = 3 Then
                    marker2.Top = Page4.Top - 2
                ElseIf p - VScrollBar3.Value = 4 Then
                    marker2.Top = Page5.Top - 2
                End If
                marker2.Visible = True
            End If
            ' When the current page falls outside the five visible slots, the thumbnails are
            ' rebuilt around it and the marker is placed again by showmarker; for example, Value
            ' 10 and page 16 give offset 6. This is skipped while printing.
            If GroupBoxThumbnails.Visible = True Then
                If whileprinting = False Then
                    If currentpage - VScrollBar3.Value > 4 Then
                        createthumbnails(sourcefile, currentpage)
                        marker2.Visible = False
                        boolvar = showmarker()
                    ElseIf currentpage - VScrollBar3.Value < 0 Then
                        createthumbnails(sourcefile, currentpage)
                        marker2.Visible = False
                        boolvar = showmarker()
                    End If
                End If
            End If
            ' The last-page test comes first, so a one-page file (nrpages 1, p 0) takes this
            ' branch, with First and Prior left enabled.
            If p > nrpages - 2 Then
                ToolStripButtonLast.Enabled = False
                ToolStripButtonNext.Enabled = False
                ToolStripButtonFirst.Enabled = True
                ToolStripButtonPrior.Enabled = True
                ToolStripButtonSelect.Enabled = True
                LastPageToolStripMenuItem.Enabled = False
                NextPageToolStripMenuItem.Enabled = False
                FirstPageToolStripMenuItem.Enabled = True
                PriorPageToolStripMenuItem.Enabled = True
            ElseIf p = 0 Then
                ToolStripButtonFirst.Enabled = False
                ToolStripButtonPrior.Enabled = False
                ToolStripButtonLast.Enabled = True
                ToolStripButtonNext.Enabled = True
                ToolStripButtonSelect.Enabled = True
                FirstPageToolStripMenuItem.Enabled = False
                PriorPageToolStripMenuItem.Enabled = False
                LastPageToolStripMenuItem.Enabled = True
                NextPageToolStripMenuItem.Enabled = True
            Else
                ToolStripButtonFirst.Enabled = True
                ToolStripButtonPrior.Enabled = True
                ToolStripButtonLast.Enabled = True
                ToolStripButtonNext.Enabled = True
                ToolStripButtonSelect.Enabled = True
                FirstPageToolStripMenuItem.Enabled = True
                PriorPageToolStripMenuItem.Enabled = True
                LastPageToolStripMenuItem.Enabled = True
                NextPageToolStripMenuItem.Enabled = True
            End If
            ' The True result is set only here. Any exception above shows a message and the
            ' function returns False.
            openpage = True
        Catch ex As Exception
            MessageBox.Show("Error opening page." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


End Class
