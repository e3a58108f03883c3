' Viewer menu commands, the thumbnail strip, window layout, PDF export and mouse selection on the
' main picture box all work on one shared state: the loaded image ModuleViewerGlobal.img,
' currentfile, nrpages and the selection fields rect, startpoint, endpoint, lastMousex and
' lastMouseY. A selection takes three steps in order. MouseDown clears rect and sets the cross
' cursor, MouseMove draws the frame, and MouseUp hands the rectangle to OCR, a barcode read or the
' crop menu, depending on op_action. To map a selection to image pixels, each coordinate is
' multiplied by the ratio of full image size to displayed image size. PDF export sizes each page
' in points, at 72 per inch of the image.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

Imports System.Security
Imports System.Security.Permissions
Imports System.IO
Imports VintaSoft.Barcode


Partial Public Class FormViewer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Resets all five thumbnail slots to empty, disabled and borderless, and hides their labels,
    ''' the marker and the caption. Any exception is swallowed, so a half-built strip still clears
    ''' as far as it can.
    ''' </summary>
    Private Sub clearthumbs()
        Try
            Page1.Image = Nothing
            Page2.Image = Nothing
            Page3.Image = Nothing
            Page4.Image = Nothing
            Page5.Image = Nothing

            Page1.Enabled = False
            Page2.Enabled = False
            Page3.Enabled = False
            Page4.Enabled = False
            Page5.Enabled = False

            Page1.BorderStyle = BorderStyle.None
            Page2.BorderStyle = BorderStyle.None
            Page3.BorderStyle = BorderStyle.None
            Page4.BorderStyle = BorderStyle.None
            Page5.BorderStyle = BorderStyle.None

            LabelPage1.Visible = False
            LabelPage2.Visible = False
            LabelPage3.Visible = False
            LabelPage4.Visible = False
            LabelPage5.Visible = False
            marker2.Visible = False
            Label3.Text = ""
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The menu item and the toolbar button both route to the same page prompt.
    ''' </summary>
    Private Sub MenuSelectPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectPageToolStripMenuItem.Click, ToolStripButtonSelect.Click
        selectpage()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If sq = 0 Then Exit Sub
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Picturebox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Try
            If sq = 0 Then Exit Sub
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RichTextBoxad_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs)
        ' The link text is wrapped in quotes so that a link containing spaces reaches xdg-open as
        ' one argument.
        System.Diagnostics.Process.Start("xdg-open", """" & e.LinkText & """")
    End Sub

    Private Sub MenuInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        ' Needs both a file path and a loaded image, so a pasted or cropped image with an empty
        ' currentfile shows no info. currentpage is zero-based, which is why one is added for
        ' display.
        If currentfile = "" Or img Is Nothing Then Exit Sub
        MessageBox.Show(currentfile & vbCrLf & "Size: " & New FileInfo(currentfile).Length & " bytes" & vbCrLf & "Page " & currentpage + 1 & " of " & nrpages & vbCrLf & img.Width & " x " & img.Height & " pixels, " & img.HorizontalResolution & " x " & img.VerticalResolution & " dpi" & vbCrLf & "Pixel format: " & img.PixelFormat.ToString, "File Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub VScrollBar3_Scroll_1(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar3.Scroll
        Try
            ' Thumbnails are rebuilt only once the scroll ends, not on every intermediate step,
            ' and the scroll value is shifted up by one before it is passed on.
            If e.Type = ScrollEventType.EndScroll Then
                createthumbnails(sourcefile, sender.value + 1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuOpen2_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ButtonCloseThumbs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCloseThumbs.Click
        showthumbnails()
    End Sub

    Private Sub MenuShowThumbs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowThumbnailsToggleToolStripMenuItem.Click, ToolStripButtonThumbnails.Click
        showthumbnails()
    End Sub

    Private Sub MenuShowPanWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowPanningWindowToggleToolStripMenuItem.Click
        ' The pan window is created once and then reused. Each click toggles it, and it opens only
        ' when an image is loaded. Its preview is scaled to thumb_w by thumb_h, and each side is
        ' clamped to at least 1 because a Bitmap cannot have a zero dimension.
        If frmPan Is Nothing Then frmPan = New FormPan
        If frmPan.Visible Then
            frmPan.Hide()
        ElseIf Not img Is Nothing Then
            frmPan.PictureBox1.Image = New Bitmap(img, Math.Max(1, thumb_w), Math.Max(1, thumb_h))
            frmPan.Show()
        End If
    End Sub

    Private Sub FormViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Passing 1 lets resizewindow skip the relayout when the window size has not actually
        ' changed.
        resizewindow(1)
    End Sub

    Public Sub selectpage()
        Dim pagenumber As Integer
        ' Val returns 0 for non-numeric input and for a cancelled prompt (empty text), and both
        ' leave without changing page. Other values are clamped to 1..nrpages, so 0 exits, -3
        ' becomes 1 and 999 becomes nrpages. The result is then converted to the zero-based index
        ' that openpage takes.
        pagenumber = Val(InputBox("Please enter the page number from 1 to " & nrpages, "Page Selection", "", 24, 24))
        If pagenumber = 0 Then Exit Sub
        If pagenumber > nrpages Then
            pagenumber = nrpages
        ElseIf pagenumber < 1 Then
            pagenumber = 1
        End If
        whileprinting = False
        openpage(pagenumber - 1)
    End Sub
    Private Sub ButtonSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' With meth = 1 the layout is skipped when the size matches lastwindowsize; any other value
    ''' forces it. The stored size is updated before the layout runs, so a repeated call with the
    ''' same size does nothing.
    ''' </summary>
    Public Sub resizewindow(ByVal meth As Integer)
        If img Is Nothing Then Exit Sub
        If meth = 1 Then
            If lastwindowsize.Width = Me.Width And lastwindowsize.Height = Me.Height Then Exit Sub
        End If
        lastwindowsize.Width = Me.Width
        lastwindowsize.Height = Me.Height


        Panel1.Width = Me.Width - Panel1.Left - 16

        ' Fit mode leaves the panel 40 pixels taller than the other display modes: it subtracts 20
        ' from the form height below the panel top, where the others subtract 60.
        If displaysize = "size_fit" Then
            Panel1.Height = Me.Height - Panel1.Top - 40 + 20
        Else
            Panel1.Height = Me.Height - Panel1.Top - 80 + 20
        End If


        GroupBoxThumbnails.Height = Me.Height - header - statbar - 36 - 30 + 4
        VScrollBar3.Height = GroupBoxThumbnails.Height - Page1.Top - 2

        ' DoEvents lets the new control sizes take effect before size_it_zoom recomputes the zoom
        ' from them.
        Application.DoEvents()


        size_it_zoom()
    End Sub
    ''' <summary>
    ''' Same flow as resizewindow, but Panel1 is left untouched and the thumbnail group uses a
    ''' 33-pixel margin instead of 36, so it comes out 3 pixels taller.
    ''' </summary>
    Public Sub resizewindow2(ByVal meth As Integer)
        If img Is Nothing Then Exit Sub
        If meth = 1 Then
            If lastwindowsize.Width = Me.Width And lastwindowsize.Height = Me.Height Then Exit Sub
        End If
        lastwindowsize.Width = Me.Width
        lastwindowsize.Height = Me.Height


        GroupBoxThumbnails.Height = Me.Height - header - statbar - 33 - 30 + 4
        VScrollBar3.Height = GroupBoxThumbnails.Height - Page1.Top - 2

        Application.DoEvents()


        size_it_zoom()
    End Sub


    Private Sub LabelPanWindow_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Records where a drag on the pan label starts, in label coordinates.
        drag_startx = e.X
        drag_starty = e.Y
    End Sub

    Private Sub MenuItemMagnifier_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub



    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseEnter
    End Sub

    Private Sub MenuItemClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyFullPageToClipboardToolStripMenuItem.Click
        ' The clipboard gets its own copy: img is disposed when the next file opens.
        If Not img Is Nothing Then Clipboard.SetImage(New Bitmap(img))
    End Sub


    ''' <summary>
    ''' Paste is enabled only while the clipboard actually holds a bitmap, checked each time the
    ''' Edit menu opens.
    ''' </summary>
    Private Sub MenuEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.DropDownOpening
        If Clipboard.ContainsData(DataFormats.Bitmap) Then
            PasteImageFromClipboardToolStripMenuItem.Enabled = True
        Else
            PasteImageFromClipboardToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub MenuItemSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetupToolStripMenuItem.Click
        frmSetup.ShowDialog()
    End Sub

    Private Sub MenuItemKeepOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' frompage and topage are zero-based frame indices. They are clamped to the frames of
    ''' currentfile, and when no file is open they are ignored. Choosing filter index 2 in the save
    ''' dialog is what triggers the password prompt.
    ''' </summary>
    Sub pdfconversion(ByVal frompage As Integer, ByVal topage As Integer)

        If SaveFileDialog3.ShowDialog() = DialogResult.OK Then

            Dim pdfpassword As String = ""

            Dim pdffilename As String
            pdffilename = SaveFileDialog3.FileName

            If SaveFileDialog3.FilterIndex = 2 Then
                'password
                pdfpassword = InputBox("Please type the user password for the encrypted PDF file, or leave blank if a password is not required.")
                pdfpassword = pdfpassword.Trim

            End If


            Dim currentdoc As O2S.Components.PDF4NET.PDFDocument
            Dim pdfpage As O2S.Components.PDF4NET.PDFPage
            Dim newpage As O2S.Components.PDF4NET.PDFPage

            ' This local img shadows the module's img; the module image is reached as
            ' ModuleViewerGlobal.img.
            Dim img As Bitmap
            Me.Cursor = Cursors.WaitCursor


            Dim fs As System.IO.FileStream
            currentdoc = Nothing
            Dim objDimension As System.Drawing.Imaging.FrameDimension
            Dim frameCount As Integer = 0

            Try

                currentdoc = New O2S.Components.PDF4NET.PDFDocument()
                currentdoc.SerialNumber = "YOUR-PDF4NET-SERIAL-NUMBER"
                ' The output file is created, or truncated, before any page is produced, so a
                ' failure later can leave a partial or empty file.
                fs = New System.IO.FileStream(pdffilename, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)


                If currentfile = "" Then
                    ' With no file, only the image shown (a crop or a paste, which keeps the
                    ' resolution of its page) is exported and the page range is ignored. Cloning
                    ' lets it be disposed without touching the viewer's image.
                    img = DirectCast(ModuleViewerGlobal.img.Clone(), Bitmap)


                Else
                    img = New Bitmap(currentfile)
                    ' Frames are counted along the first frame dimension of the file; a
                    ' single-page image counts as 1.
                    objDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                    frameCount = img.GetFrameCount(objDimension)

                    ' Only the lower end of frompage and the upper end of topage are clamped. If
                    ' frompage ends up above topage, the loop below adds no pages.
                    If frameCount < 1 Then frameCount = 1
                    If frompage < 0 Then frompage = 0
                    If topage > frameCount - 1 Then topage = frameCount - 1

                End If

                ' Encryption is applied only for a non-blank password. The password is converted
                ' to ASCII bytes, so any non-ASCII character becomes '?'. The permissions allow
                ' printing (not at full quality) and accessibility extraction; editing, copying,
                ' form filling and assembly are all denied.
                If pdfpassword <> "" Then
                    If pdfpassword.Trim <> "" Then
                        ' set security
                        currentdoc.SecurityManager = New O2S.Components.PDF4NET.Security.PDFSecurityManager()
                        currentdoc.SecurityManager.KeySize = O2S.Components.PDF4NET.Security.EncryptionKeySize.Bits128
                        currentdoc.SecurityManager.UserPassword = System.Text.ASCIIEncoding.ASCII.GetBytes(pdfpassword)

                        currentdoc.SecurityManager.AllowPrint = True
                        currentdoc.SecurityManager.FullQualityPrint = False
                        currentdoc.SecurityManager.AllowModifyDocument = False
                        currentdoc.SecurityManager.AllowExtractContent = False
                        currentdoc.SecurityManager.AllowInteractiveEdit = False
                        currentdoc.SecurityManager.AllowFormsFill = False
                        currentdoc.SecurityManager.AllowAccessibilityExtractContent = True
                        currentdoc.SecurityManager.AllowAssembleDocument = False

                    End If
                End If

                If currentfile = "" Then
                    pdfpage = currentdoc.AddPage()
                    ' Pixels divided by dpi give inches, and inches times 72 give points. For
                    ' example, 2550 px at 300 dpi is 8.5 in, which is 612 pt.
                    pdfpage.Width = img.Width / img.HorizontalResolution * 72
                    pdfpage.Height = img.Height / img.VerticalResolution * 72

                    pdfpage.Canvas.DrawImage(img, 0, 0, pdfpage.Width, pdfpage.Height, 0, O2S.Components.PDF4NET.Graphics.Shapes.PDFKeepAspectRatio.Clip, 0)
                    ' Saved by name: the stream that holds the file open is closed first.
                    fs.Close()
                    currentdoc.Save(pdffilename)

                Else

                    ' The progress bar appears only for more than two frames. Its maximum of
                    ' frameCount + 1 keeps the value i + 1 within range, since the last frame is
                    ' frameCount - 1.
                    If frameCount > 2 Then
                        frmprogressbar = New FormProgressBar
                        frmprogressbar.Show()

                        frmprogressbar.ProgressBar1.Value = 0
                        frmprogressbar.ProgressBar1.Step = 1
                        frmprogressbar.ProgressBar1.Maximum = frameCount + 1

                    End If


                    ' Pages are written one at a time, BeginSave then SavePage per page then
                    ' EndSave, so the whole document never has to be held before it is written.
                    currentdoc.BeginSave(fs)

                    Dim i As Integer
                    For i = frompage To topage

                        If frameCount > 2 Then frmprogressbar.ProgressBar1.Value = i + 1

                        newpage = currentdoc.AddPage()

                        ' Selecting the frame is needed only to read that page's pixel size and
                        ' resolution. The page content itself is drawn from the file path with
                        ' frame index i.
                        img.SelectActiveFrame(objDimension, i)
                        ' A page without resolution (0) is taken as 100 dpi, as the viewer opens it.
                        img.SetResolution(If(img.HorizontalResolution < 2, 100, img.HorizontalResolution), If(img.VerticalResolution < 2, 100, img.VerticalResolution))

                        newpage.Width = img.Width / img.HorizontalResolution * 72
                        newpage.Height = img.Height / img.VerticalResolution * 72
                        newpage.Canvas.DrawImage(currentfile, 0, 0, newpage.Width, newpage.Height, 0, O2S.Components.PDF4NET.Graphics.Shapes.PDFKeepAspectRatio.Clip, i)

                        ' DoEvents keeps the progress bar and the window repainting during a long
                        ' export.
                        Application.DoEvents()

                        currentdoc.SavePage(currentdoc.Pages.Count - 1)

                    Next


                    currentdoc.EndSave()

                    If frameCount > 2 Then frmprogressbar.Close()

                End If

                If Not img Is Nothing Then img.Dispose() : img = Nothing

            Catch ex As Exception
                ' Every object that was opened is released here, the wait cursor is restored, and
                ' the sub returns before the normal cleanup below.
                If Not currentdoc Is Nothing Then currentdoc.Dispose() : currentdoc = Nothing
                If Not img Is Nothing Then img.Dispose() : img = Nothing
                If Not fs Is Nothing Then
                    fs.Close()
                    fs.Dispose()
                End If
                Me.Cursor = Cursors.Default
                MessageBox.Show("Error encountered*.  File was not converted to PDF.  File is created as in TIFF format.  " & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Not frmprogressbar Is Nothing Then frmprogressbar.Close()
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
            ' Normal completion: the document and the stream are released. In the no-file case the
            ' stream was already closed before Save.
            If Not currentdoc Is Nothing Then currentdoc.Dispose() : currentdoc = Nothing
            fs.Close()
            fs.Dispose()

        End If


    End Sub


    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown

        PictureBox2.Cursor = Cursors.Cross

        ' Screen coordinates are stored because DrawReversibleFrame draws in screen space.
        startpoint = PictureBox2.PointToScreen(New Point(e.X, e.Y))
        endpoint = PictureBox2.PointToScreen(New Point(e.X, e.Y))
        ' A click without a drag selects nothing, not the last rectangle again.
        rect = Rectangle.Empty


    End Sub

    Private Sub PictureBox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseMove



        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        ' The cross cursor marks an active selection. Drawing a reversible frame twice cancels it
        ' out, so the first call erases the previous frame and the second draws the frame at the
        ' new end point. Dragging up or left gives negative sizes.
        If PictureBox2.Cursor.Equals(Cursors.Cross) Then
            rect.X = startpoint.X
            rect.Y = startpoint.Y
            rect.Width = endpoint.X - startpoint.X
            rect.Height = endpoint.Y - startpoint.Y
            ControlPaint.DrawReversibleFrame(rect, Color.FromArgb(255, 0, 255, 255), FrameStyle.Thick)

            endpoint = PictureBox2.PointToScreen(New Point(e.X, e.Y))
            rect.Width = endpoint.X - startpoint.X
            rect.Height = endpoint.Y - startpoint.Y

            ControlPaint.DrawReversibleFrame(rect, Color.FromArgb(255, 0, 255, 255), FrameStyle.Thick)
        End If
    End Sub


    Private Sub PictureBox2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseUp

        ' Control coordinates of the release. Later mapping assumes a top-left to bottom-right
        ' drag, so the release point minus rect's size is the selection's top-left corner.
        lastMousex = e.X
        lastMouseY = e.Y

        If e.Button <> MouseButtons.Left Then Exit Sub
        If Not PictureBox2.Cursor.Equals(Cursors.Cross) Then Exit Sub

        ' Both sides must be larger than 7 pixels. A tiny drag, or an upward or leftward drag with
        ' negative size, does nothing beyond the repaint.
        If rect.Width > 7 And rect.Height > 7 Then

            Dim pointParent As Point

            pointParent = PictureBox2.PointToScreen(New Point(0, 0))
            PictureBox2.Cursor = Cursors.Default

            ' OCR mode. Single-line text goes straight into the target field, and Tab on the main
            ' form moves on to the next field. Multi-line text opens the crop menu instead, with
            ' the posting items enabled only when the main form's tab 1 is selected.
            If op_action = "OCR" Then
                If Not cell_control Is Nothing Then
                    Dim ocrtext As String
                    ocrtext = ocrsection_posting()

                    If ocrtext <> "" Then

                        If ocrtext.IndexOf(vbCrLf) = -1 Then
                            If cell_control.Enabled Then
                                cell_control.Text = ocrtext
                                frmMain.Focus()
                                SendKeys.Send("{Tab}")
                            End If
                        Else
                            If frmMain.TabControl1.SelectedIndex = 1 Then
                                PostOCRTextToolStripMenuItem.Enabled = True
                                PostBarcodeValueToolStripMenuItem.Enabled = True
                            Else
                                PostOCRTextToolStripMenuItem.Enabled = False
                                PostBarcodeValueToolStripMenuItem.Enabled = False
                            End If
                            ' The menu position converts the screen point into coordinates
                            ' relative to the form, raised 40 pixels.
                            ContextMenuConfirmCrop.Show(Me, New Point(e.X + pointParent.X - Me.Left, e.Y + pointParent.Y - Me.Top - 40))

                        End If
                    Else
                        Beep()
                    End If

                End If
            ElseIf op_action = "BARCODE" Then



                If Not cell_control Is Nothing Then

                    ' Barcode reading runs only when barcode types are configured.
                    If barcodetypes <> "" Then
                        Dim barcoderesult As String

                        Dim factor As Single
                        Dim factory As Single
                        factor = img.Width / PictureBox2.Image.Width
                        factory = img.Height / PictureBox2.Image.Height

                        ' Example: a 100x50 drag released at (300,200), with a 2000 px image shown
                        ' 500 px wide, gives a factor of 4. The image rectangle then starts at x =
                        ' (300 - 100) * 4 = 800 and is 400 px wide.
                        Dim rectimage As New Rectangle(CType(((lastMousex - rect.Width) * factor), Single), CType(((lastMouseY - rect.Height) * factory), Single), CType((rect.Width * factor), Single), CType((rect.Height * factory), Single))

                        barcoderesult = ModuleBarcode.readbarcode(barcodetypesarray, 1, img, rectimage)

                        If barcoderesult <> "" Then
                            If cell_control.Enabled Then
                                cell_control.Text = barcoderesult
                                frmMain.Focus()
                                SendKeys.Send("{Tab}")
                            End If

                        Else
                            Beep()
                        End If

                    End If

                End If

            Else


                ' Any other op_action simply offers the crop menu for the selection.
                If frmMain.TabControl1.SelectedIndex = 1 Then
                    PostOCRTextToolStripMenuItem.Enabled = True
                    PostBarcodeValueToolStripMenuItem.Enabled = True
                Else
                    PostOCRTextToolStripMenuItem.Enabled = False
                    PostBarcodeValueToolStripMenuItem.Enabled = False
                End If
                ContextMenuConfirmCrop.Show(Me, New Point(e.X + pointParent.X - Me.Left, e.Y + pointParent.Y - Me.Top - 40))

            End If


        End If

        ' The repaint runs, and the cross cursor is dropped, so further MouseMove events draw no
        ' frame until the next MouseDown.
        PictureBox2.Refresh()
        PictureBox2.Cursor = Cursors.Default

    End Sub



    ''' <summary>
    ''' The OCR text of the selected rectangle, computed as OCR does, returned for posting into
    ''' the archive field instead of written to a file; "" when nothing is read.
    ''' </summary>
    Function ocrsection_posting() As String
        ' The selection is mapped to image pixels exactly as in OCR below. The Using block
        ' disposes the bitmap and graphics on both returns.
        Dim factor As Single = ModuleViewerGlobal.img.Width / PictureBox2.Image.Width
        Dim factory As Single = ModuleViewerGlobal.img.Height / PictureBox2.Image.Height
        ' The crop is doubled in size and placed 20 px inside a white canvas that is 40 px larger.
        ' A 400x100 crop therefore becomes 800x200 inside an 840x240 bitmap.
        Dim rectres As New RectangleF(20, 20, rect.Width * factor * 2, rect.Height * factory * 2)
        Dim rectimg As New RectangleF((lastMousex - rect.Width) * factor, (lastMouseY - rect.Height) * factory, rect.Width * factor, rect.Height * factory)
        Using img As New Bitmap(CInt(rectres.Width + 40), CInt(rectres.Height + 40), Imaging.PixelFormat.Format24bppRgb), g As Graphics = Graphics.FromImage(img)
            g.Clear(Color.White)
            g.DrawImage(ModuleViewerGlobal.img, rectres, rectimg, GraphicsUnit.Pixel)
            ' Doubling the dpi together with the pixels keeps the crop's physical size the same as
            ' in the source.
            img.SetResolution(ModuleViewerGlobal.img.HorizontalResolution * 2, ModuleViewerGlobal.img.VerticalResolution * 2)
            Dim x1 As New ClassOCR.OCR
            x1.Sourcebitmap = img
            x1._OpenFile.Filename = "bitmap"
            x1._OCRLanguage = ocrlanguage
            x1._OCRTessdataDirectory = Application.StartupPath + "\tessdata"
            x1._RegistrationCode = "YOUR-OCR-REGISTRATION-CODE"
            ' Any non-zero status from the read means no text, returned as "".
            If x1.OCR_Read() <> 0 Then Return ""
            Return x1._OCRText.Trim
        End Using
    End Function

    Sub OCR(ByVal meth As String)

        Dim strtitle As String = Me.Text
        ' The window title acts as a busy indicator. It is restored at the end, and also in the
        ' error handler.
        Me.Text = "Please Wait......."
        Application.DoEvents()
        Dim img As Bitmap


        Try
            Dim factor As Single
            Dim factory As Single

            factor = ModuleViewerGlobal.img.Width / PictureBox2.Image.Width
            factory = ModuleViewerGlobal.img.Height / PictureBox2.Image.Height

            Dim rectimg As RectangleF

            Dim rectres As RectangleF
            rectres = New RectangleF(20, 20, CType(((rect.Width * factor) * 2), Single), CType(((rect.Height * factory) * 2), Single))

            ' Builds the same doubled crop on a white margin as ocrsection_posting. Here the OCR
            ' object receives a clone, so img can be disposed independently of it.
            img = New Bitmap(CType(((rect.Width * factor) * 2 + 40), Integer), CType(((rect.Height * factory) * 2 + 40), Integer), Imaging.PixelFormat.Format24bppRgb)
            Dim g As Graphics
            g = Graphics.FromImage(img)
            g.Clear(Color.White)

            rectimg = New RectangleF((lastMousex - rect.Width) * factor, (lastMouseY - rect.Height) * factory, rect.Width * factor, rect.Height * factory)

            g.DrawImage(ModuleViewerGlobal.img, rectres, rectimg, GraphicsUnit.Pixel)

            img.SetResolution(ModuleViewerGlobal.img.HorizontalResolution * 2, ModuleViewerGlobal.img.VerticalResolution * 2)

            g.Dispose()
            Me.Cursor = Cursors.WaitCursor


            Dim x1 As New ClassOCR.OCR
            x1.Sourcebitmap = img.Clone
            x1._OpenFile.Filename = "bitmap"
            x1._OCRLanguage = ocrlanguage
            x1._OCRTessdataDirectory = Application.StartupPath + "\tessdata"
            x1._RegistrationCode = "YOUR-OCR-REGISTRATION-CODE"
            Dim textocr As String = ""

            Dim errorstatus As Integer
            errorstatus = x1.OCR_Read()
            ' On a non-zero status textocr stays "", so an empty text file is still written and
            ' opened.
            If errorstatus = 0 Then
                textocr = x1._OCRText

            End If

            Me.Cursor = Cursors.Default

            If demoversion Then _
                    MessageBox.Show("OCR is in DEMO mode.  You may use OCR DEMO for initial 30 days.  The licensed version does not show this message.", "OCR DEMO", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Demo mode wraps the recognised text in banner lines before it is saved.
            If demoversion Then
                Dim demostr As String = "*****DEMO VERSION www.vendor.example*****"
                textocr = demostr & vbCrLf & textocr & "**DEMO VERSION**" & vbCrLf & demostr
            End If


            ' The tick count gives each OCR result its own file in tempfolder, so the existence
            ' check normally finds nothing to delete.
            Dim tempfilename As String = tempfolder + Now.Ticks.ToString + ".txt"
            If IO.File.Exists(tempfilename) Then
                Try
                    IO.File.Delete(tempfilename)
                Catch ex As Exception

                    MessageBox.Show("Please close the Notepad with the previous OCR text, then try again.", "OCR", MessageBoxButtons.OK)
                    Exit Sub
                End Try
            End If


            Dim OCRFile As New FileStream(tempfilename, FileMode.Append)
            Dim OCRSw As New StreamWriter(OCRFile)

            OCRSw.Write(textocr)
            OCRSw.Close()
            OCRFile.Close()

            Application.DoEvents()


            Dim Pro As New Process

            ' WordPad is tried first with the quoted path. If it cannot start, the text file
            ' itself is started directly.
            Pro.StartInfo.FileName = "wordpad"
            Pro.StartInfo.Arguments = """" & tempfilename & """"
            Try
                Pro.Start()

            Catch ex As Exception
                Pro.StartInfo.Arguments = ""
                Pro.StartInfo.FileName = tempfilename
                Pro.Start()
            End Try

            Pro.Refresh()
        Catch ex As Exception
            ' On failure the cursor, the work bitmap and the title are all restored. Execution
            ' then continues into the cleanup below, which finds img already set to Nothing.
            Me.Cursor = Cursors.Default
            MessageBox.Show("OCR error encountered. ", "OCR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If Not img Is Nothing Then img.Dispose() : img = Nothing
            Me.Text = strtitle
            Application.DoEvents()
        End Try


        Me.Cursor = Cursors.Default
        If Not img Is Nothing Then img.Dispose() : img = Nothing
        Me.Text = strtitle
        Application.DoEvents()


    End Sub


End Class
