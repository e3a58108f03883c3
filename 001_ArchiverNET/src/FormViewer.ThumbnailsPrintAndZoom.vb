' Builds a five-slot thumbnail strip for the open multi-page image, places a marker on the slot of
' the current page, works out the display scale for fit, width, actual size and zoom, rotates the
' current page, and prints. createthumbnails decodes up to five pages from a scroll position,
' through victor calls for TIFF or frame selection on imgx otherwise, and keeps each thumbnail in
' thumbs so later scrolls reuse it; showmarker then compares currentpage with VScrollBar3.Value.
' printimage switches the view to actual size, lets PrintDocument1_PrintPage load and draw one
' page per call through openpage with whileprinting set, then restores the earlier mode through
' size2fit, size2width or size2actual. Each of these sets displaysize and calls size_it_zoom.
Imports System.Drawing.Imaging

Partial Public Class FormViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' startpage is a zero-based page index, and firstpage keeps it unchanged. Above page 0 the
    ''' strip starts one page earlier, so the given page lands in the second slot. For example,
    ''' startpage 7 fills slots with pages 6 to 10, labelled 8 to 12.
    ''' </summary>
    Private Sub createthumbnails(ByVal filename As String, ByVal startpage As Integer)
        Dim thumbpos As Integer
        Dim idx As Integer
        Dim res As Boolean
        Dim resunit As Integer
        Dim firstpage As Integer
        Dim bmp As Bitmap
        Dim th_h As Integer
        Dim ratio As Single
        Dim th_w As Integer
        Dim lastpage As Integer
        Dim xres As Integer
        Dim yres As Integer
        Dim maxthumb As Integer
        Dim bitcount As Integer
        Dim tiffheight As Integer
        Dim rcode As Integer
        Dim tdat As victor.TiffData
        Dim tiffwidth As Integer
        Dim gr As Graphics
        Dim rdest, rsrc As Rectangle
        Dim bmpsmall As Bitmap
        Dim gr2 As Graphics
        Dim rdest2, rsrc2 As Rectangle
        Dim dataptr As IntPtr
        Try
            clearthumbs()
            ' For a start past index 400, the call ends if the start is beyond the cache's upper
            ' bound minus one. Otherwise cached entries from index 0 up to, but not including, the
            ' upper bound are set to Nothing, so those pages are decoded again.
            If startpage > 400 Then
                maxthumb = thumbs.GetUpperBound(0)
                If startpage > maxthumb - 1 Then
                    Exit Sub
                End If
                Array.Clear(thumbs, 0, maxthumb)
            End If
            ' This check comes after clearthumbs, so an image with no pages leaves the strip
            ' cleared and the group box state as it was.
            If nrpages < 1 Then
                Exit Sub
            End If
            ' 164 leaves room on the left for the thumbnail group box, and get_metrics uses the
            ' same 164 and 4 offsets.
            If Panel1.Left <> 164 Then Panel1.Left = 164
            GroupBoxThumbnails.Visible = True
            Me.Cursor = Cursors.WaitCursor
            firstpage = startpage
            If startpage > 0 Then startpage = startpage - 1
            thumbpos = 1
            ' With LargeChange 5, the highest value a user can scroll to is Maximum - 4. For 20
            ' pages, the top slot stops at index 16. The range is set before the value, which
            ' setting them would reset.
            VScrollBar3.Maximum = nrpages
            VScrollBar3.SmallChange = 1
            VScrollBar3.LargeChange = 5
            VScrollBar3.Value = startpage
            ' bmp holds at most one full-size decoded page at a time. Before the next page is
            ' decoded into bmp, the previous one is disposed.
            bmp = Nothing

            ' There are five fixed slots, and the loop stops at the last page. With nrpages 3 and
            ' startpage 1, only slots 1 and 2 are filled.
            For idx = 0 To 4
                If startpage + idx > nrpages - 1 Then
                    Exit For
                End If
                ' Only pages missing from the cache are decoded. A cached page skips straight to
                ' the slot assignment, so bmp, th_w and th_h are not read for it.
                If thumbs(startpage + idx) Is Nothing Then
                    If Not bmp Is Nothing Then bmp.Dispose()
                    If asTIFF Then
                        ' vimage2 is freed whenever buffwidth is nonzero, before it is allocated
                        ' again at this page's width, height and bit depth read from the TIFF
                        ' directory.
                        If victor.vimage2.buffwidth <> 0 Then victor.freeimage(victor.vimage2)
                        rcode = victor.tiffinfopagebyindex(sourcefile, tdat, startpage + idx)
                        tiffwidth = tdat.width
                        tiffheight = tdat.length
                        bitcount = tdat.vbitcount
                        victor.tiffgetxyresolutionpagebyindex(sourcefile, xres, yres, resunit, startpage + idx)
                        rcode = victor.allocimage(victor.vimage2, tiffwidth, tiffheight, bitcount)
                        rcode = victor.loadtifpagebyindex(sourcefile, victor.vimage2, startpage + idx)
                        ' Image.FromHbitmap copies the GDI bitmap into a new GDI+ bitmap, which is
                        ' why vimage2 can be freed further down while bmp is still in use.
                        bmp = Image.FromHbitmap(CType(victor.vimage2.hBitmap, IntPtr))
                        ' Pages above 250 dpi are redrawn at a third of their size onto white
                        ' before the thumbnail is made. For example, 2480x3508 becomes 827x1169.
                        If xres > 250 Then
                            bmpsmall = New Bitmap(CInt(bmp.Width / 3), CInt(bmp.Height / 3), PixelFormat.Format24bppRgb)
                            gr = Graphics.FromImage(bmpsmall)
                            gr.Clear(Color.White)
                            rsrc = New Rectangle(0, 0, bmp.Width, bmp.Height)
                            rdest = New Rectangle(0, 0, bmpsmall.Width, bmpsmall.Height)
                            gr.DrawImage(bmp, rdest, rsrc, GraphicsUnit.Pixel)
                            gr.Dispose()
                            bmp.Dispose()
                            ' bmp becomes a clone, so bmpsmall can be disposed without touching
                            ' the kept bitmap.
                            bmp = CType(bmpsmall.Clone(), Bitmap)
                            bmpsmall.Dispose()
                        End If
                        ' The resolutions become per-axis scale factors. CInt rounds half to even,
                        ' so both 150 and 250 dpi give 2, and 300 gives 3.
                        xres = CInt(xres / 100)
                        yres = CInt(yres / 100)
                        Application.DoEvents()
                        If victor.vimage2.buffwidth <> 0 Then victor.freeimage(victor.vimage2)
                        ' ratio is the page's height over its width in physical units, so unequal
                        ' resolutions keep the true shape. For example, 1728 px at 200 dpi by 1100
                        ' px at 100 dpi gives 1100/1 over 1728/2, about 1.27. Shrinking to a third
                        ' does not change it, because both sides shrink alike.
                        ratio = bmp.Height / yres / (bmp.Width / xres)
                    Else
                        ' Each slot shows its own frame of a multi-frame image.
                        imgx.SelectActiveFrame(oFDimension, startpage + idx)
                        ' Frames above 250 dpi are reduced to a third onto white, the same as the
                        ' TIFF branch.
                        If imgx.HorizontalResolution > 250 Then
                            bmp = New Bitmap(CInt(imgx.Width / 3), CInt(imgx.Height / 3), PixelFormat.Format24bppRgb)
                            gr2 = Graphics.FromImage(bmp)
                            gr2.Clear(Color.White)
                            rsrc2 = New Rectangle(0, 0, imgx.Width, imgx.Height)
                            rdest2 = New Rectangle(0, 0, bmp.Width, bmp.Height)
                            gr2.DrawImage(imgx, rdest2, rsrc2, GraphicsUnit.Pixel)
                            gr2.Dispose()
                        Else
                            ' A new bitmap of the selected frame: libgdiplus clones a multi-frame
                            ' image at its first frame.
                            bmp = New Bitmap(imgx)
                        End If
                        xres = CInt(imgx.HorizontalResolution / 100)
                        yres = CInt(imgx.VerticalResolution / 100)
                        ' The aspect ratio is taken from the full frame, since a reduced bmp keeps
                        ' the same proportions.
                        ratio = imgx.Height / yres / (imgx.Width / xres)
                    End If

                    ' The longer side is fitted to 120 px. A ratio of 1.27 gives 94x120, and a
                    ' ratio of 0.75 gives 120x90.
                    If ratio > 1 Then
                        th_h = 120
                        th_w = CInt(120 / ratio)
                    ElseIf ratio < 1 Then
                        th_w = 120
                        th_h = CInt(120 * ratio)
                    Else
                        th_w = 120
                        th_h = 120
                    End If
                End If

                ' Slot idx maps to Page1 to Page5. Each PictureBox gets Tag 1 to 5, which the
                ' click handler uses. Its label shows the 1-based page number. A newly made
                ' thumbnail is stored in thumbs for the next call.
                Select Case idx
                    Case 0
                        If Not thumbs(startpage + idx) Is Nothing Then
                            Page1.Image = thumbs(startpage + idx)
                        Else
                            ' GetThumbnailImage makes a separate image, so disposing bmp later
                            ' leaves the cached thumbnail usable. dataptr is never assigned, so it
                            ' passes IntPtr.Zero as callback data.
                            Page1.Image = bmp.GetThumbnailImage(th_w, th_h, Nothing, dataptr)
                            thumbs(startpage + idx) = CType(Page1.Image, Bitmap)
                        End If
                        Page1.Tag = 1
                        Page1.Enabled = True
                        Page1.BorderStyle = BorderStyle.FixedSingle
                        LabelPage1.Text = CStr(startpage + idx + 1)
                        LabelPage1.Visible = True
                    Case 1
                        If Not thumbs(startpage + idx) Is Nothing Then
                            Page2.Image = thumbs(startpage + idx)
                        Else
                            Page2.Image = bmp.GetThumbnailImage(th_w, th_h, Nothing, dataptr)
                            thumbs(startpage + idx) = CType(Page2.Image, Bitmap)
                        End If
                        Page2.Tag = 2
                        Page2.Enabled = True
                        Page2.BorderStyle = BorderStyle.FixedSingle
                        LabelPage2.Text = CStr(startpage + idx + 1)
                        LabelPage2.Visible = True
                    Case 2
                        If Not thumbs(startpage + idx) Is Nothing Then
                            Page3.Image = thumbs(startpage + idx)
                        Else
                            Page3.Image = bmp.GetThumbnailImage(th_w, th_h, Nothing, dataptr)
                            thumbs(startpage + idx) = CType(Page3.Image, Bitmap)
                        End If
                        Page3.Tag = 3
                        Page3.Enabled = True
                        Page3.BorderStyle = BorderStyle.FixedSingle
                        LabelPage3.Text = CStr(startpage + idx + 1)
                        LabelPage3.Visible = True
                    Case 3
                        If Not thumbs(startpage + idx) Is Nothing Then
                            Page4.Image = thumbs(startpage + idx)
                        Else
                            Page4.Image = bmp.GetThumbnailImage(th_w, th_h, Nothing, dataptr)
                            thumbs(startpage + idx) = CType(Page4.Image, Bitmap)
                        End If
                        Page4.Tag = 4
                        Page4.Enabled = True
                        Page4.BorderStyle = BorderStyle.FixedSingle
                        LabelPage4.Text = CStr(startpage + idx + 1)
                        LabelPage4.Visible = True
                    Case 4
                        If Not thumbs(startpage + idx) Is Nothing Then
                            Page5.Image = thumbs(startpage + idx)
                        Else
                            Page5.Image = bmp.GetThumbnailImage(th_w, th_h, Nothing, dataptr)
                            thumbs(startpage + idx) = CType(Page5.Image, Bitmap)
                        End If
                        Page5.Tag = 5
                        Page5.Enabled = True
                        Page5.BorderStyle = BorderStyle.FixedSingle
                        LabelPage5.Text = CStr(startpage + idx + 1)
                        LabelPage5.Visible = True
                End Select
                ' Lets each filled slot paint before the next page is decoded.
                Application.DoEvents()
            Next

            If Not bmp Is Nothing Then bmp.Dispose()
            ' The loop left imgx on the last thumbnail's frame, so the frame given on entry is
            ' selected again.
            If Not asTIFF Then imgx.SelectActiveFrame(oFDimension, firstpage)
            res = showmarker()
            ' The range label shows 1-based pages, capped at the page count. Scroll value 9 with
            ' 12 pages shows "Pages 10 - 12", and value 3 shows "Pages 4 - 8".
            If VScrollBar3.Value + 5 > nrpages Then
                lastpage = nrpages
            Else
                lastpage = VScrollBar3.Value + 5
            End If
            Label3.Text = "Pages " & CStr(VScrollBar3.Value + 1) & " - " & CStr(lastpage)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Error creating thumbnails.  " & ex.Message, "Error Thumbnails", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the strip based on whether the group box is visible. Showing builds it at
    ''' currentpage. Hiding clears it and gives Panel1 the full width: a form 1000 px wide gives
    ''' Panel1 966 px at left 4.
    ''' </summary>
    Public Function showthumbnails() As Boolean
        Try
            If Not GroupBoxThumbnails.Visible Then
                createthumbnails(sourcefile, currentpage)
                ' The marker is hidden first, so it reappears only if showmarker finds the current
                ' page among the five slots.
                marker2.Visible = False
                Dim res As Boolean = showmarker()
                thumbsenabled = True
            Else
                GroupBoxThumbnails.Visible = False
                clearthumbs()
                Panel1.Left = 4
                Panel1.Width = Me.Width - Panel1.Left - 30
                thumbsenabled = False
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The slot is the offset of currentpage from the top visible page, and the marker sits 2 px
    ''' above that PictureBox. With currentpage 7 and scroll value 6 the offset is 1, so it marks
    ''' Page2. An offset outside 0 to 4 hides it.
    ''' </summary>
    Public Function showmarker() As Boolean
        Try
            If currentpage - VScrollBar3.Value = 0 Then
                marker2.Top = Page1.Top - 2
                marker2.Visible = True
                showmarker = False
            ElseIf currentpage - VScrollBar3.Value = 1 Then
                marker2.Top = Page2.Top - 2
                marker2.Visible = True
                showmarker = True
            ElseIf currentpage - VScrollBar3.Value = 2 Then
                marker2.Top = Page3.Top - 2
                marker2.Visible = True
                showmarker = True
            ElseIf currentpage - VScrollBar3.Value = 3 Then
                marker2.Top = Page4.Top - 2
                marker2.Visible = True
                showmarker = True
            ElseIf currentpage - VScrollBar3.Value = 4 Then
                marker2.Top = Page5.Top - 2
                marker2.Visible = True
                showmarker = True
            Else
                marker2.Visible = False
                showmarker = True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' One handler serves all five slots. sender.tag is a late-bound call on Object. Scroll value
    ''' plus Tag minus 1 is the zero-based page, so value 6 and Page3 open index 8, labelled 9.
    ''' </summary>
    Private Sub Page1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Page1.Click, Page2.Click, Page3.Click, Page4.Click, Page5.Click
        Dim pos As Integer = CInt(sender.tag)
        ' whileprinting is cleared before opening, because the print handler sets it True only
        ' around its own openpage calls.
        whileprinting = False
        openpage(VScrollBar3.Value + pos - 1)
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        openfile()
    End Sub

    ''' <summary>
    ''' Sets the panel offset and menu state, takes the size mode from the menu check marks, and
    ''' derives displayscale from the image size, rez_x and rez_y, and the panel size. When
    ''' isrotated is nonzero, width and height swap roles.
    ''' </summary>
    Private Sub get_metrics()
        Dim sizew As Single
        Dim fit_h As Single
        Dim scale_h As Single
        Dim scale_w As Single
        Dim fit_w As Single
        Try
            If GroupBoxThumbnails.Visible Then
                Panel1.Left = 164
            Else
                Panel1.Left = 4
            End If

            ' In zoom mode the method returns before any scale is computed, so the factor set by
            ' zoom stays.
            If displaysize = "zoom" Then
                ShowPanningWindowToggleToolStripMenuItem.Enabled = True
                Exit Sub
            End If

            ShowPanningWindowToggleToolStripMenuItem.Enabled = False
            ' This test reads the mode from before the check marks are applied below. Actual size
            ' always enables panning.
            If displaysize = "size_actual" Or displaysize = "size_width" Then
                If Not img Is Nothing Then ShowPanningWindowToggleToolStripMenuItem.Enabled = True
            End If

            ' The check marks decide the mode, whatever displaysize held. If none is checked, the
            ' mode falls back to size-to-fit.
            If SizetoFitToolStripMenuItem.Checked Then
                General.frmMDI.ToolStripStatusLabelSize.Text = "Size-to-Fit"
                displaysize = "size_fit"
            ElseIf SizetoWidthToolStripMenuItem.Checked Then
                General.frmMDI.ToolStripStatusLabelSize.Text = "Size-to-Width"
                displaysize = "size_width"
            ElseIf ActualSizeToolStripMenuItem.Checked Then
                General.frmMDI.ToolStripStatusLabelSize.Text = "Actual Size"
                ShowPanningWindowToggleToolStripMenuItem.Enabled = True
                displaysize = "size_actual"
            Else
                displaysize = "size_fit"
                General.frmMDI.ToolStripStatusLabelSize.Text = "Size-to-Fit"
            End If
            ' Keeps a copy of the size label text in the first status bar slot.
            statusbartext(0) = General.frmMDI.ToolStripStatusLabelSize.Text

            If displaysize = "size_width" Then
                If isrotated = 0 Then
                    sizew = img_w / rez_x
                Else
                    sizew = img_h / rez_y
                End If
                displayscale = Panel1.Width / sizew
            ElseIf displaysize = "size_fit" Then
                If isrotated = 0 Then
                    fit_w = img_w / rez_x
                    fit_h = img_h / rez_y
                Else
                    fit_h = img_w / rez_x
                    fit_w = img_h / rez_y
                End If
                scale_h = Panel1.Height / fit_h
                scale_w = Panel1.Width / fit_w
                If scale_h < scale_w Then
                    displayscale = scale_h
                Else
                    displayscale = scale_w
                End If
            Else
                displayscale = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picks the angle from the sender's name, a late-bound call. Any other name does nothing.
    ''' </summary>
    Private Sub ButtonRotate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim res As Boolean
        Try
            If sender.name = "ButtonRotate90" Then
                res = RotateImage(90)
            ElseIf sender.name = "ButtonRotate270" Then
                res = RotateImage(270)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function RotateImage(ByVal r As Integer) As Boolean
        Dim bm As Bitmap
        Dim res As Boolean
        Try
            ' The turned img keeps the page's resolution, x and y swapped.
            Dim xres As Single = img.HorizontalResolution, yres As Single = img.VerticalResolution
            ' The resolutions were read before img is disposed, and img must not be used between
            ' its disposal and being reassigned. Any angle other than 90 turns by 270.
            If r = 90 Then
                bm = New Bitmap(img)
                img.Dispose()
                bm.RotateFlip(RotateFlipType.Rotate90FlipNone)
                rotatevar = 90
                img = New Bitmap(bm)
                bm.Dispose()
            Else
                bm = New Bitmap(img)
                img.Dispose()
                bm.RotateFlip(RotateFlipType.Rotate270FlipNone)
                rotatevar = 270
                img = New Bitmap(bm)
                bm.Dispose()
            End If
            If xres > 0 Then img.SetResolution(yres, xres)

            ' Both angles swap width and height, so isrotated flips on each call. After two turns
            ' it is back at 0, with the axes in their first orientation.
            If isrotated = 0 Then
                isrotated = 1
            Else
                isrotated = 0
            End If
            res = size_it_zoom()
        Catch ex As Exception
            ' Failures only beep, and the function still returns its default of False.
            Beep()
        End Try
    End Function

    Private Sub MenuItems_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The clicked menu item's text is used as the file path and stored in sourcefile before
        ' opening.
        sourcefile = CStr(sender.text)
        Dim res As Boolean = openfile2(sourcefile)
    End Sub

    Private Sub MenuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpenFile.Click
        openfile()
    End Sub

    Private Sub MenuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        frmMDI.Close()
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click, ToolStripButtonPrint.Click
        printimage()
    End Sub

    ''' <summary>
    ''' Width and fit modes are switched to actual size before the dialog. The saved mode is
    ''' restored afterwards, both after printing and after an error.
    ''' </summary>
    Private Sub printimage()
        Dim displaysizeold As String = displaysize
        Dim res As System.Windows.Forms.DialogResult

        Select Case displaysize
            Case "size_actual"
            Case "size_width"
                size2actual()
            Case "size_fit"
                size2actual()
        End Select

        Try
            ' A file on disk goes through PrintDocument1 page by page. Otherwise PrintDocument2
            ' prints the displayed image once.
            If System.IO.File.Exists(currentfile) Then
                ' These counters drive PrintDocument1_PrintPage, which picks each page and the
                ' stop point from them, so they must be zero before each print.
                printedcopies = 0
                printedpages = 0
                cumprintedpages = 0
                PrintDialog1.Document = PrintDocument1
                ' The range defaults to the current page through the last one, as 1-based numbers.
                ' currentpage 4 with 10 pages shows From 5 To 10.
                PrintDocument1.PrinterSettings.FromPage = currentpage + 1
                PrintDocument1.PrinterSettings.ToPage = nrpages
                PrintDocument1.PrinterSettings.MinimumPage = 1
                PrintDocument1.PrinterSettings.MaximumPage = nrpages
                PrintDocument1.PrinterSettings.Copies = 1
                If nrpages < 2 Then
                    PrintDialog1.AllowSomePages = False
                Else
                    PrintDialog1.AllowSomePages = True
                End If
                ' frmMain is taken off top-most while the dialog is open so the dialog is not held
                ' behind it, then set top-most again.
                General.frmMain.TopMost = False
                res = PrintDialog1.ShowDialog()
                General.frmMain.TopMost = True
                If res = System.Windows.Forms.DialogResult.OK Then PrintDocument1.Print()
            Else
                res = PrintDialog1.ShowDialog()
                If res = System.Windows.Forms.DialogResult.OK Then PrintDocument2.Print()
            End If

            Select Case displaysizeold
                Case "size_actual"
                    size2actual()
                Case "size_width"
                    size2width()
                Case "size_fit"
                    size2fit()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error*", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select Case displaysizeold
                Case "size_actual"
                    size2actual()
                Case "size_width"
                    size2width()
                Case "size_fit"
                    size2fit()
            End Select
        End Try
    End Sub

    ''' <summary>
    ''' Each call prints one page. It works out the range, opens page startpage plus printedpages,
    ''' draws it scaled into the page bounds, and asks for more pages until the count is reached.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            'define margins, here they are only a stupid way to compensate
            'reduced height and width of area available for printing due to margins on page
            'in order to avoid cropped image on print
            Dim available_width As Integer
            Dim available_height As Integer
            Const page_margins As Integer = 50

            Dim final_pagenumber As Integer
            Dim final_copies As Integer

            ' The last zero-based page index. If no file is set, it drops to 0 so only the image
            ' already loaded is used.
            final_pagenumber = nrpages - 1

            ' Page bounds are in hundredths of an inch, the unit the print Graphics uses by
            ' default. Letter paper gives 800 x 1063 here.
            available_width = PrintDocument1.DefaultPageSettings.Bounds.Width - page_margins
            available_height = PrintDocument1.DefaultPageSettings.Bounds.Height - page_margins + 13

            final_copies = PrintDocument1.PrinterSettings.Copies

            If currentfile <> "" Then
                Dim fn As New System.IO.FileInfo(currentfile)
                Dim dn As String
                dn = fn.FullName
                PrintDocument1.DocumentName = dn
            Else
                final_pagenumber = 0
            End If
            If final_copies = 0 Then
                final_copies = 1
            End If

            Dim startpage As Integer
            Dim endpage As Integer
            ' PrintDialog1's Document is PrintDocument1, so both read the same PrinterSettings.
            ' From 5 To 10 becomes indexes 4 to 9, which is six pages.
            If PrintDialog1.PrinterSettings.PrintRange() = System.Drawing.Printing.PrintRange.AllPages Then
                startpage = 0
                endpage = final_pagenumber
            Else
                startpage = PrintDocument1.PrinterSettings.FromPage()
                endpage = PrintDocument1.PrinterSettings.ToPage()

                If startpage > 0 Then
                    startpage = startpage - 1
                End If
                If endpage = 0 Then
                    endpage = final_pagenumber - 1
                Else
                    endpage = endpage - 1
                End If
            End If
            ' whileprinting is set only around the openpage call that loads the page to print into
            ' img.
            whileprinting = True
            If currentfile <> "" Then openpage((printedpages) + startpage)
            Application.DoEvents()
            whileprinting = False

            printedpages = printedpages + 1 : cumprintedpages = cumprintedpages + 1

            ' Pixels divided by the rounded dpi over 100 give hundredths of an inch. Resolutions
            ' below 50 dpi round to 0 and are raised to 1.
            rez_x_p = CInt(img.HorizontalResolution / 100)
            rez_y_p = CInt(img.VerticalResolution / 100)

            If rez_x_p = 0 Then
                rez_x_p = 1
            End If
            If rez_y_p = 0 Then
                rez_y_p = 1
            End If

            ww_p = CInt(img.Width() / rez_x_p)
            hh_p = CInt(img.Height() / rez_y_p)

            Dim h As Integer = hh_p
            Dim w As Integer = ww_p


            Dim page_scale As Single

            ' Only pages larger than the printable area shrink, using the smaller ratio. 2550x3300
            ' at 300 dpi is 850x1100, giving scales 0.941 and 0.966, so it prints at 800x1035.
            If w > available_width Or h > available_height Then
                Dim page_scale_w As Single = available_width / w
                Dim page_scale_h As Single = available_height / h

                If page_scale_w > page_scale_h Then
                    page_scale = page_scale_h
                Else
                    page_scale = page_scale_w
                End If
            Else
                page_scale = 1
            End If

            Dim rpage As New Rectangle(0, 0, CInt(w * page_scale), CInt(h * page_scale))

            e.Graphics.DrawImage(img, rpage)

            ' cumprintedpages counts pages printed in this run. Once it reaches the range size,
            ' printing stops and currentpage is opened again.
            If cumprintedpages >= (endpage - startpage + 1) Then
                e.HasMorePages = False

                whileprinting = True
                If currentfile <> "" Then
                    Dim b As Boolean = openpage(currentpage)
                    whileprinting = False
                End If
            Else
                e.HasMorePages = True
            End If
        Catch ex As Exception
            MessageBox.Show("Error printing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints one page only, scaled by the same rule as PrintDocument1_PrintPage. Its sizes come
    ''' from img, and its bounds come from PrintDocument1's default page settings.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Try
            'define margins, here they are only a stupid way to compensate
            'reduced height and width of area available for printing due to margins on page
            'in order to avoid cropped image on print
            Dim available_width As Integer
            Dim available_height As Integer
            Const page_margins As Integer = 50

            available_width = PrintDocument1.DefaultPageSettings.Bounds.Width - page_margins
            available_height = PrintDocument1.DefaultPageSettings.Bounds.Height - page_margins + 13

            rez_x_p = CInt(img.HorizontalResolution / 100)
            rez_y_p = CInt(img.VerticalResolution / 100)

            If rez_x_p = 0 Then
                rez_x_p = 1
            End If
            If rez_y_p = 0 Then
                rez_y_p = 1
            End If

            ww_p = CInt(img.Width() / rez_x_p)
            hh_p = CInt(img.Height() / rez_y_p)

            Dim h As Integer = hh_p
            Dim w As Integer = ww_p
            Dim page_scale As Single

            If w > available_width Or h > available_height Then

                Dim page_scale_w As Single = available_width / w
                Dim page_scale_h As Single = available_height / h


                If page_scale_w > page_scale_h Then
                    page_scale = page_scale_h
                Else
                    page_scale = page_scale_w
                End If
            Else
                page_scale = 1
            End If
            Dim rpage As New Rectangle(0, 0, CInt(w * page_scale), CInt(h * page_scale))

            e.Graphics.DrawImage(PictureBox2.Image, rpage)

            e.HasMorePages = False
        Catch ex As Exception
            MessageBox.Show("Error printing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The three size methods keep exactly one size menu item checked, so get_metrics, which reads
    ''' the check marks, agrees with displaysize.
    ''' </summary>
    Public Sub size2fit()
        Try
            ActualSizeToolStripMenuItem.Checked = False
            SizetoFitToolStripMenuItem.Checked = True
            SizetoWidthToolStripMenuItem.Checked = False
            displaysize = "size_fit"

            Dim res As Boolean = size_it_zoom()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' printimage uses this to print width and fit views at actual size.
    ''' </summary>
    Public Sub size2actual()
        Try
            ActualSizeToolStripMenuItem.Checked = True
            SizetoFitToolStripMenuItem.Checked = False
            SizetoWidthToolStripMenuItem.Checked = False
            displaysize = "size_actual"
            Dim res As Boolean = size_it_zoom()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub size2width()
        Try
            ActualSizeToolStripMenuItem.Checked = False
            SizetoFitToolStripMenuItem.Checked = False
            SizetoWidthToolStripMenuItem.Checked = True
            displaysize = "size_width"

            Dim res As Boolean = size_it_zoom()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' displayscale is scaled around a temporary "zoom" mode, which get_metrics returns on before
    ''' recomputing the scale. Zooming in then out gives 0.5 to 0.625 to 0.5. Any other meth value
    ''' keeps the scale but still redraws.
    ''' </summary>
    Public Sub zoom(ByVal meth As Integer)
        Try
            Dim displaysizeold As String = displaysize
            displaysize = "zoom"

            'meth = 0, zoom out
            'meth = 1, zoom in

            If meth = 0 Then
                displayscale = displayscale * 4 / 5
            ElseIf meth = 1 Then
                displayscale = displayscale * 5 / 4
            End If

            Dim res As Boolean = size_it_zoom()
            ' The previous mode is restored, so printimage and later size changes see the
            ' menu-selected mode rather than "zoom".
            displaysize = displaysizeold
        Catch ex As Exception
        End Try
    End Sub
End Class
