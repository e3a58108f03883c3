' Loads an image into the viewer from a file, the clipboard or a crop buffer, and lays it out in
' Panel1 for display. openfile2 picks a loader by extension: bmp, gif, jpeg, jpg and png go
' through GDI+ Image.FromFile, and every other name goes through the TIFF routines into vimage,
' from whose hBitmap a Bitmap is made. Each loader replaces img, sets img_w, img_h, nrpages and
' rez_x/rez_y (dpi divided by 100), resets page and rotation state, enables the toolbar and menus,
' fills the status bar, and calls resizewindow. The sizing functions turn pixels, rez and
' displayscale into a display size ww by hh (swapped when isrotated is 1), derive a 144-pixel
' thumbnail box and the ratios rat and rat2, and render a scaled copy into PictureBox2. The mouse
' handlers accumulate a drag offset in xx2 and yy2.
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class FormViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens filename as the current document and shows its first page. Load errors show a message
    ''' and leave early, so the later steps (layout, thumbnails, notes check, access log) run only
    ''' after a successful load.
    ''' </summary>
    Function openfile2(ByVal filename As String) As Boolean
        ' Stays -1 for GDI+ formats; only the TIFF path replaces it with the page's compression
        ' value.
        compcurrentpage = -1
        sourcefile = filename
        ' Lets pending paint and input messages run before the blocking load starts.
        Application.DoEvents()
        filename = filename.Trim
        Dim resunit As Integer
        Dim pv As Integer

        ' currentfile holds the trimmed name, while sourcefile keeps the name exactly as passed
        ' in.
        currentfile = filename
        displayscale = 1.0!
        whileprinting = False
        ErrorProvider1.SetError(LabelNotes, "")
        ' This runs outside any Try, so thumbs must hold at least 9999 elements or Array.Clear
        ' throws to the caller.
        Array.Clear(thumbs, 0, 9999)
        Application.DoEvents()
        Try


            ' Set to Nothing, so that a failed open leaves no disposed image to size or paint.
            If Not img Is Nothing Then img.Dispose() : img = Nothing
            If Not imgx Is Nothing Then imgx.Dispose() : imgx = Nothing
            Dim myExtension As String = System.IO.Path.GetExtension(filename).ToLower()

            Dim explist() As String = {".bmp", ".gif", ".jpeg", ".jpg", ".png"}
            Dim iExt As Integer
            ' BinarySearch needs explist kept in sorted order. Anything not found, including
            ' ".tif" and a file with no extension, takes the TIFF path.
            iExt = System.Array.BinarySearch(explist, myExtension, System.Collections.CaseInsensitiveComparer.Default)

            ' TIFF path: reads page 0's size, bit depth, resolution and the page count, then
            ' decodes page 0 into the native buffer vimage.
            If iExt < 0 Then
                asTIFF = True
                Dim tt As Integer

                ' A non-zero buffwidth marks a buffer left from an earlier TIFF, which is freed
                ' before a new one is allocated.
                If vimage.buffwidth <> 0 Then freeimage(vimage)

                Dim td As TiffData
                Dim bitmapheight As Integer
                Dim bitmapwidth As Integer
                Dim bitmapbits As Integer

                ' td describes page 0 only; later pages may differ in size and are not reflected
                ' here.
                tt = tiffinfopagebyindex(filename, td, 0)
                bitmapwidth = td.width
                bitmapheight = td.length
                compcurrentpage = td.comp

                bitmapbits = td.vbitcount


                tiffgetxyresolutionpagebyindex(filename, rez_x, rez_y, resunit, 0)

                ' Fills nrpages with the file's page count, which drives the paging and thumbnail
                ' setup below.
                tt = tiffgetpageinfo(filename, nrpages, pv, 1)

                ' The buffer must be allocated to page 0's width, height and bit depth before
                ' loadtifpagebyindex writes into it.
                tt = allocimage(vimage, bitmapwidth, bitmapheight, bitmapbits)
                tt = loadtifpagebyindex(filename, vimage, 0)
                Application.DoEvents()
                ' The Bitmap is built from the handle's pixels, so img is what the rest of the
                ' form sizes and paints.
                img = System.Drawing.Bitmap.FromHbitmap(vimage.hBitmap)
                ' The bitmap gets the raw resolution before rez_x and rez_y are divided by 100.
                ' Moving this below the division would store hundredths as the dpi. A file without
                ' resolution (0) is taken as 100 dpi, as the guard below does.
                If rez_x < 2 Then rez_x = 100
                If rez_y < 2 Then rez_y = 100
                img.SetResolution(rez_x, rez_y)
                ' For a 300 dpi page the bitmap keeps 300 and rez_x becomes 3, so pixel sizes
                ' divided by rez_x give the display size at 100 dpi.
                rez_x = rez_x / 100
                rez_y = rez_y / 100


                If tt Then
                    MessageBox.Show("Error opening file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
            Else
                asTIFF = False
                ' GDI+ path for the five listed extensions; GIF frames or other multi-frame images
                ' count as pages.
                imgx = System.Drawing.Image.FromFile(filename)
                ' Two half turns leave a JPEG's orientation as it was.
                If imgx.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) Then
                    imgx.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    imgx.RotateFlip(RotateFlipType.Rotate180FlipNone)
                End If

                ' Only the first frame dimension is used to count frames.
                oFDimension = New FrameDimension(imgx.FrameDimensionsList(0))
                nrpages = imgx.GetFrameCount(oFDimension)
                ' A 96 dpi image gives rez_x = 0.96.
                rez_x = imgx.HorizontalResolution / 100
                rez_y = imgx.VerticalResolution / 100
                ' img is a separate copy, while imgx stays open, and Image.FromFile keeps the file
                ' open until imgx is disposed.
                img = CType(imgx.Clone, System.Drawing.Bitmap)

            End If


            Application.DoEvents()
            If img.Width > 0 Then
                img_w = img.Width
                img_h = img.Height

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Cannot open the file.  Unsupported format?", "Error Openfile2*", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try


        Try
            ' Resolutions under 2 dpi (after the division by 100) are treated as 100 dpi, which
            ' keeps the divisions below away from zero.
            If rez_x < 0.02 Then rez_x = 1
            If rez_y < 0.02 Then rez_y = 1
            img_w = img.Width
            img_h = img.Height
            ToolStripButtonPrint.Enabled = True
            ToolStripButtonActual.Enabled = True
            ToolStripButtonWidth.Enabled = True
            ToolStripButtonFit.Enabled = True
            ToolStripButtonZoomin.Enabled = True
            ToolStripButtonZoomout.Enabled = True
            ToolStripButtonRotateClockwise.Enabled = True
            ToolStripButtonRotateCounter.Enabled = True
            PrintToolStripMenuItem.Enabled = True
            OCRSimpleToolStripMenuItem.Enabled = True
            SaveAsToolStripMenuItem.Enabled = True
            ConvertToPDFToolStripMenuItem.Enabled = True
            ViewToolStripMenuItem.Enabled = True
            CopyFullPageToClipboardToolStripMenuItem.Enabled = True
            CopyOrCropSelectedRectangleToolStripMenuItem.Enabled = True
            CopyFileNameToClipboardToolStripMenuItem.Enabled = True


            ' A new document starts on page 0 and unrotated, whatever the previous one showed.
            currentpage = 0
            rotatevar = 0
            isrotated = 0
            ' Initial display size at scale 1: a 1000-pixel-wide image at 96 dpi gives ww = 1000 /
            ' 0.96, about 1042.
            ww = img_w / rez_x
            hh = img_h / rez_y
            Application.DoEvents()
            If nrpages > 1 Then
                ' statusbartext keeps the page text at index 1 and the file text at index 2.
                General.frmMDI.ToolStripStatusLabelFile.Text = currentfile
                General.frmMDI.ToolStripStatusLabelPage.Text = "Page 1  of " & (nrpages) & " Page(s)"
                statusbartext(2) = General.frmMDI.ToolStripStatusLabelFile.Text
                statusbartext(1) = General.frmMDI.ToolStripStatusLabelPage.Text
                marker2.Visible = False
                PagesToolStripMenuItem.Enabled = True
                ShowThumbnailsToggleToolStripMenuItem.Enabled = True
                ToolStripButtonThumbnails.Enabled = True

                If ModuleViewerGlobal.thumbsenabled = True Then
                    PictureBox2.Visible = False
                    ' With thumbnails on, Panel1 starts at 164 to leave room for the thumbnail
                    ' strip on its left.
                    Panel1.Left = 164
                    Panel1.Width = Me.Width - Panel1.Left - 30
                Else
                    ' The layout is only rebuilt when Panel1 is not already at the left edge.
                    If Not Panel1.Left = 4 Then
                        Panel1.Left = 4
                        GroupBoxThumbnails.Visible = False
                        Panel1.Width = Me.Width - Panel1.Left - 30
                        Panel1.Height = Me.Height - Panel1.Top - 94
                    End If
                End If
                ' The view opens on page 1, so first and prior are off and next and last are on.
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
                General.frmMDI.ToolStripStatusLabelFile.Text = currentfile
                General.frmMDI.ToolStripStatusLabelPage.Text = "1 Page "
                statusbartext(2) = General.frmMDI.ToolStripStatusLabelFile.Text
                statusbartext(1) = General.frmMDI.ToolStripStatusLabelPage.Text
                GroupBoxThumbnails.Visible = False
                Panel1.Left = 4
                PagesToolStripMenuItem.Enabled = False
                ToolStripButtonFirst.Enabled = False
                ToolStripButtonPrior.Enabled = False
                ToolStripButtonLast.Enabled = False
                ToolStripButtonNext.Enabled = False
                ToolStripButtonSelect.Enabled = True
                ToolStripButtonSelect.Enabled = False
                ShowThumbnailsToggleToolStripMenuItem.Enabled = False
                ToolStripButtonThumbnails.Enabled = False
                ' Me.Tag is set to the file name only for single-page documents.
                Me.Tag = currentfile

            End If
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Openfile2**", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

        Try
            ' resizewindow must run after img_w, img_h, rez and nrpages are set, since the sizing
            ' reads them.
            resizewindow(0)
            Application.DoEvents()
            If nrpages > 1 Then
                If thumbsenabled = True Then
                    ' Thumbnails are built only for multi-page files and only when enabled,
                    ' starting from page index 0.
                    createthumbnails(filename, 0)
                End If
            End If

            Panel1.Visible = True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Openfile2***", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        ' The main form is told about the open image only while it is visible, and then takes the
        ' focus back.
        If General.frmMain.Visible = True Then

            Application.DoEvents()

            General.frmMain.populate_openimage(filename)

            General.frmMain.Focus()

        End If

        If postitactive = True Then

            ' A notes file is the same path with a .txt extension.
            postitfile = System.IO.Path.ChangeExtension(filename, ".txt")

            If File.Exists(postitfile) Then


                Dim fdis1 As FormDisappearing
                fdis1 = New FormDisappearing
                fdis1.colorselection = Color.Yellow
                fdis1.Label1.Text = "This file has an associated 'Notes' file.  Open from File menu or F6 shortcut key."
                fdis1.Top = 300
                fdis1.Left = 300
                fdis1.Show()

                ErrorProvider1.SetIconAlignment(LabelNotes, ErrorIconAlignment.MiddleRight)

                ErrorProvider1.SetError(LabelNotes, "Press F6 for Notes")

            Else
                ' When no notes file exists, the path is kept with an "@" prefix; with notes
                ' inactive postitfile is empty.
                postitfile = "@" & postitfile
            End If
        Else
            postitfile = ""
        End If

        If createaccesslogfile = True Then
            ' The open is logged only when access logging is switched on.
            postaccesslogfile(filename)

        End If


    End Function

    ''' <summary>
    ''' Replaces the shown document with the clipboard's image as a single unnamed page. A clipboard
    ''' without an image, or one that cannot be read, shows a message before the current image is
    ''' touched.
    ''' </summary>
    Sub PastefromClipboard()
        Dim data As IDataObject
        ' A clipboard that hands no image back (Mono's, for an image the program put there) or fails
        ' to read one (Mono's, for another program's image) leaves the page shown.
        Try
            If Clipboard.GetImage() Is Nothing Then
                MessageBox.Show("Cannot open image in Clipboard?", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot open image in Clipboard?", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' currentfile is cleared, so the pasted image has no file behind it.
        Me.Cursor = Cursors.WaitCursor
        currentfile = ""

        displayscale = 1.0!


        Try
            ' Set to Nothing, so that a failed open leaves no disposed image to size or paint.
            If Not img Is Nothing Then img.Dispose() : img = Nothing
            If Not imgx Is Nothing Then imgx.Dispose() : imgx = Nothing

            Try
                data = Clipboard.GetDataObject()
                ' The bitmap format is read through the data object; a failure here happens after
                ' the old image was disposed and set to Nothing.
                img = CType(data.GetData(DataFormats.Bitmap), System.Drawing.Bitmap)


            Catch ex As Exception
                MessageBox.Show("Cannot open image in Clipboard?", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Catch ex As Exception
            MessageBox.Show("Cannot open the file.  Unsupported format?", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The clipboard gives no resolution, so rez_x and rez_y keep the values of the previous
        ' image, only clamped.
        If rez_x < 0.02 Then rez_x = 1
        If rez_y < 0.02 Then rez_y = 1
        img_w = img.Width
        img_h = img.Height
        ToolStripButtonPrint.Enabled = True
        ToolStripButtonActual.Enabled = True
        ToolStripButtonWidth.Enabled = True
        ToolStripButtonFit.Enabled = True
        ToolStripButtonZoomin.Enabled = True
        ToolStripButtonZoomout.Enabled = True
        ToolStripButtonRotateClockwise.Enabled = True
        ToolStripButtonRotateCounter.Enabled = True
        PrintToolStripMenuItem.Enabled = True
        OCRSimpleToolStripMenuItem.Enabled = True
        SaveAsToolStripMenuItem.Enabled = True
        ConvertToPDFToolStripMenuItem.Enabled = True
        ViewToolStripMenuItem.Enabled = True
        CopyFullPageToClipboardToolStripMenuItem.Enabled = True
        CopyOrCropSelectedRectangleToolStripMenuItem.Enabled = True
        CopyFileNameToClipboardToolStripMenuItem.Enabled = True


        currentpage = 0
        rotatevar = 0
        isrotated = 0

        ' Display size at scale 1, using the carried-over resolution.
        ww = img_w / rez_x
        hh = img_h / rez_y
        PictureBox2.Left = -1
        PictureBox2.Top = -1


        ' Lays out the pasted image the same way a file open does.
        resizewindow(0)

        General.frmMDI.ToolStripStatusLabelFile.Text = "Clipboard"
        General.frmMDI.ToolStripStatusLabelPage.Text = "1 Page "

        statusbartext(2) = General.frmMDI.ToolStripStatusLabelFile.Text
        statusbartext(1) = General.frmMDI.ToolStripStatusLabelPage.Text


        GroupBoxThumbnails.Visible = False
        Panel1.Left = 4
        PagesToolStripMenuItem.Enabled = False
        ShowThumbnailsToggleToolStripMenuItem.Enabled = False
        ToolStripButtonThumbnails.Enabled = False
        ' A pasted image is a single page: paging no longer reaches the file shown before.
        nrpages = 1
        ToolStripButtonFirst.Enabled = False
        ToolStripButtonPrior.Enabled = False
        ToolStripButtonLast.Enabled = False
        ToolStripButtonNext.Enabled = False
        ToolStripButtonSelect.Enabled = False
        Application.DoEvents()


    End Sub

    ''' <summary>
    ''' Shows the crop buffer bmp_crop as a new single-page document named "Crop" in the status bar.
    ''' </summary>
    Sub DisplayCroppedImage()

        currentfile = ""

        displayscale = 1.0!

        If Not img Is Nothing Then img.Dispose()
        If Not imgx Is Nothing Then imgx.Dispose()
        ' Clone gives img its own copy, so disposing img later leaves bmp_crop usable.
        img = CType(bmp_crop.Clone, System.Drawing.Bitmap)

        nrpages = 1
        img_w = img.Width
        img_h = img.Height
        ToolStripButtonPrint.Enabled = True
        ToolStripButtonActual.Enabled = True
        ToolStripButtonWidth.Enabled = True
        ToolStripButtonFit.Enabled = True
        ToolStripButtonZoomin.Enabled = True
        ToolStripButtonZoomout.Enabled = True
        ToolStripButtonRotateClockwise.Enabled = True
        ToolStripButtonRotateCounter.Enabled = True
        PrintToolStripMenuItem.Enabled = True
        OCRSimpleToolStripMenuItem.Enabled = True
        SaveAsToolStripMenuItem.Enabled = True
        ConvertToPDFToolStripMenuItem.Enabled = True
        ViewToolStripMenuItem.Enabled = True
        CopyFullPageToClipboardToolStripMenuItem.Enabled = True
        CopyOrCropSelectedRectangleToolStripMenuItem.Enabled = True
        CopyFileNameToClipboardToolStripMenuItem.Enabled = True


        currentpage = 0
        rotatevar = 0
        isrotated = 0

        ' The crop keeps the resolution of the image it was cut from, since rez_x and rez_y are
        ' not changed.
        ww = img_w / rez_x
        hh = img_h / rez_y
        PictureBox2.Left = -1
        PictureBox2.Top = -1


        resizewindow(0)

        General.frmMDI.ToolStripStatusLabelFile.Text = "Crop"
        General.frmMDI.ToolStripStatusLabelPage.Text = "1 Page "

        statusbartext(2) = General.frmMDI.ToolStripStatusLabelFile.Text
        statusbartext(1) = General.frmMDI.ToolStripStatusLabelPage.Text


        GroupBoxThumbnails.Visible = False
        Panel1.Left = 4
        PagesToolStripMenuItem.Enabled = False
        ShowThumbnailsToggleToolStripMenuItem.Enabled = False
        ToolStripButtonThumbnails.Enabled = False
        nrpages = 1
        ToolStripButtonFirst.Enabled = False
        ToolStripButtonPrior.Enabled = False
        ToolStripButtonLast.Enabled = False
        ToolStripButtonNext.Enabled = False
        ToolStripButtonSelect.Enabled = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Renders img into PictureBox2 at displayscale and lays out Panel1 around it. The scaled copy
    ''' is made with GetThumbnailImage at the target size, and the previous picture is disposed once
    ''' replaced.
    ''' </summary>
    Function size_it_zoom() As Boolean
        Dim callb As System.Drawing.Image.GetThumbnailImageAbort
        Dim pointer1 As System.IntPtr

        Try
            ' Nothing is sized while minimized, and an empty document just hides the picture.
            If WindowState = FormWindowState.Minimized Then Exit Function
            If img Is Nothing Then
                PictureBox2.Visible = False
                Exit Function
            End If

            rotatevar = 0


            ' get_metrics runs first so the layout values it sets are current before the sizes are
            ' computed.
            get_metrics()

            ' A zero or negative scale falls back to 1.
            If displayscale <= 0 Then displayscale = 1.0!
            ' A quarter turn swaps the axes: the image's width becomes the display height.
            If isrotated = 1 Then
                hh = img_w / rez_x * displayscale
                ww = img_h / rez_y * displayscale
            Else
                ww = img_w / rez_x * displayscale
                hh = img_h / rez_y * displayscale
            End If

            ' Removes room for the scrollbars: for ww = 850 and hh = 1100, hh loses 30 / 850 *
            ' 1100, about 39, giving about 1061, and ww becomes 820.
            hh = hh - (30 / ww * hh)  'remove height of horizontal scrollbar
            ww = ww - 30  'remove width of vertical scrollbar

            ' The longer side of the thumbnail box is 144: for ww 820 and hh 1061, thumb_w is
            ' about 111 and thumb_h 144; sq scales the panel width the same way.
            If ww > hh Then
                thumb_w = 144
                thumb_h = 144 / ww * hh
                sq = 144 * (Panel1.Width / ww)
            Else
                thumb_w = 144 / hh * ww
                thumb_h = 144
                sq = 144 * (Panel1.Width / hh)
            End If
            ' Panel and picture stay hidden while the new image is built, so no half-sized frame
            ' is painted.
            Panel1.Visible = False
            Application.DoEvents()
            PictureBox2.Visible = False
            Me.Cursor = Cursors.WaitCursor
            PictureBox2.SizeMode = PictureBoxSizeMode.Normal

            ' The picture shown so far is released once the new one is set.
            Dim oldimage As Image = PictureBox2.Image
            ' An image of at most 100 dpi that is narrower than the panel is shown at its own
            ' pixel size instead of the computed size.
            If rez_x <= 1 And img.Width < Panel1.Width Then
                PictureBox2.Width = img.Width
                PictureBox2.Height = img.Height
                PictureBox2.Image = img.GetThumbnailImage(img.Width, img.Height, callb, pointer1)
            Else
                PictureBox2.Width = ww
                PictureBox2.Height = hh
                PictureBox2.Image = img.GetThumbnailImage(ww, hh, callb, pointer1)
            End If
            If Not oldimage Is Nothing Then oldimage.Dispose()

            Panel1.Visible = True
            PictureBox2.Visible = True
            ' rat and rat2 map thumbnail coordinates to picture coordinates: 820 / 111 gives about
            ' 7.4.
            rat = PictureBox2.Width / thumb_w
            rat2 = PictureBox2.Height / thumb_h
            xx2 = 0
            yy2 = 0
            PictureBox2.BorderStyle = BorderStyle.None
            PictureBox2.Top = -1
            Panel1.BorderStyle = BorderStyle.FixedSingle
            ' When the picture is wider than the panel, the panel takes the border and its height
            ' is Me.Height - Top - 36; otherwise the picture takes the border.
            If PictureBox2.Width > Panel1.Width Then
                PictureBox2.BorderStyle = BorderStyle.None
                PictureBox2.Top = -1
                PictureBox2.Left = 0
                Panel1.BorderStyle = BorderStyle.FixedSingle
                Panel1.Height = Me.Height - Panel1.Top - 80 + 20 + 24
            Else
                PictureBox2.BorderStyle = BorderStyle.FixedSingle
                PictureBox2.Top = 0
                PictureBox2.Left = 0
                Panel1.BorderStyle = BorderStyle.None
                ' Actual and width modes keep the same height as the scrolling case; other modes
                ' make the panel 40 pixels taller.
                If displaysize = "size_actual" Or displaysize = "size_width" Then
                    Panel1.Height = Me.Height - Panel1.Top - 80 + 20 + 24
                Else
                    Panel1.Height = Me.Height - Panel1.Top - 40 + 20 + 24
                End If
            End If

            Me.Cursor = Cursors.Default

            ' With the scroll lock label shown or enabled, the saved scroll position is restored
            ' after re-rendering.
            If LabelLockScrollbar.Visible = True Or LabelLockScrollbar.Enabled = True Then
                Panel1.AutoScrollPosition = Pointscrolllock
            End If




        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try


    End Function
    ''' <summary>
    ''' Same sizing as size_it_zoom, but it also sets Panel1's width, uses 8-pixel margins, and
    ''' places the picture at -1 or 0 on both axes.
    ''' </summary>
    Function size_it_zoom2() As Boolean
        Dim callb As System.Drawing.Image.GetThumbnailImageAbort
        Dim pointer1 As System.IntPtr

        Try
            If WindowState = FormWindowState.Minimized Then Exit Function
            If img Is Nothing Then
                PictureBox2.Visible = False
                Exit Function
            End If

            rotatevar = 0


            get_metrics()

            If displayscale <= 0 Then displayscale = 1.0!
            If isrotated = 1 Then
                hh = img_w / rez_x * displayscale
                ww = img_h / rez_y * displayscale
            Else
                ww = img_w / rez_x * displayscale
                hh = img_h / rez_y * displayscale
            End If

            hh = hh - (30 / ww * hh)  'remove height of horizontal scrollbar
            ww = ww - 30  'remove width of vertical scrollbar

            If ww > hh Then
                thumb_w = 144
                thumb_h = 144 / ww * hh
                sq = 144 * (Panel1.Width / ww)
            Else
                thumb_w = 144 / hh * ww
                thumb_h = 144
                sq = 144 * (Panel1.Width / hh)
            End If
            Panel1.Visible = False
            Application.DoEvents()
            PictureBox2.Visible = False
            Me.Cursor = Cursors.WaitCursor
            PictureBox2.SizeMode = PictureBoxSizeMode.Normal

            If rez_x <= 1 And img.Width < Panel1.Width Then
                PictureBox2.Width = img.Width
                PictureBox2.Height = img.Height
                PictureBox2.Image = img.GetThumbnailImage(img.Width, img.Height, callb, pointer1)
            Else
                PictureBox2.Width = ww
                PictureBox2.Height = hh
                PictureBox2.Image = img.GetThumbnailImage(ww, hh, callb, pointer1)
            End If

            Panel1.Visible = True
            PictureBox2.Visible = True
            rat = PictureBox2.Width / thumb_w
            rat2 = PictureBox2.Height / thumb_h
            xx2 = 0
            yy2 = 0
            PictureBox2.BorderStyle = BorderStyle.None
            PictureBox2.Left = -1
            PictureBox2.Top = -1


            ' A picture wider than the panel leaves 26 pixels below for the scrollbar; in fit
            ' modes the panel fills the form less 8 pixels on each axis.
            If PictureBox2.Width > Panel1.Width Then
                PictureBox2.BorderStyle = BorderStyle.None
                PictureBox2.Left = -1
                PictureBox2.Top = -1
                Panel1.Height = Me.Height - Panel1.Top - 26 - 8
                Panel1.Width = Me.Width - Panel1.Left - 8 - 8
            Else
                PictureBox2.BorderStyle = BorderStyle.FixedSingle
                PictureBox2.Left = 0
                PictureBox2.Top = 0
                If displaysize = "size_actual" Or displaysize = "size_width" Then
                    Panel1.Height = Me.Height - Panel1.Top - 26 - 8
                    Panel1.Width = Me.Width - Panel1.Left - 8 - 8
                Else
                    Panel1.Height = Me.Height - Panel1.Top - 8
                    Panel1.Width = Me.Width - Panel1.Left - 8
                End If
            End If

            Me.Cursor = Cursors.Default

            If LabelLockScrollbar.Visible = True Or LabelLockScrollbar.Enabled = True Then
                Panel1.AutoScrollPosition = Pointscrolllock
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error SizeZoom", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

        Exit Function


    End Function


    ''' <summary>
    ''' Sets the picture size for the current rotation state, then calls size_it_zoom, which
    ''' recomputes the sizes and renders the image. Any exception here is swallowed without a
    ''' message.
    ''' </summary>
    Function size_it_rotate() As Boolean

        Dim horiz_adjust As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            get_metrics()

            If displayscale = 0.0! Or displayscale < 0.0! Then displayscale = 1.0!

            ' The same axis swap as in size_it_zoom, written from the unrotated side.
            If isrotated = 0 Then
                ww = img_w / rez_x * displayscale
                hh = img_h / rez_y * displayscale
            Else
                hh = img_w / rez_x * displayscale
                ww = img_h / rez_y * displayscale
            End If
            If ww > hh Then
                thumb_w = 144
                thumb_h = 144 / ww * hh
                sq = 144 * (Panel1.Width / ww)
            Else
                thumb_w = 144 / hh * ww
                thumb_h = 144
                sq = 144 * (Panel1.Width / hh)
            End If

            PictureBox2.Width = ww
            PictureBox2.Height = hh
            rat = PictureBox2.Width / thumb_w
            rat2 = PictureBox2.Height / thumb_h
            xx2 = 0
            yy2 = 0
            PictureBox2.Left = -1
            PictureBox2.Top = -1
            If PictureBox2.Width > Panel1.Width Then
                horiz_adjust = (PictureBox2.Width - Panel1.Width) / 5
            Else

            End If
            ' The final render; ww, hh, rat and rat2 are recomputed inside it.
            size_it_zoom()

            Me.Cursor = Cursors.Default


            If sq = 0 Then Exit Function

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the drag distance since mouse down to the stored offset: down at x 100, up at 160 with
    ''' xx2 = 20 gives xx2 = 80. Offsets below 1 are reset to 0.
    ''' </summary>
    Private Sub PictureBox1_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            xx2 = e.X - xx + xx2
            yy2 = e.Y - yy + yy2

            If xx2 < 1 Then xx2 = 0
            If yy2 < 1 Then yy2 = 0
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Records the press position that the mouse-up handler subtracts to get the drag distance.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        xx = e.X
        yy = e.Y

    End Sub

End Class
