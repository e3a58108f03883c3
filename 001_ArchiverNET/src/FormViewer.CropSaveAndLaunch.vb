' Crops a selected part of the shown page and sends it to the clipboard, a cropped-image window or
' a file. It also saves the current page or a page range as TIFF or another image format, and
' launches configured programs on the open file. Crop scales the on-screen selection up to full
' image pixels and draws it into the shared 24-bit bmp_crop; for 1-bit pages, reducecolor turns
' the crop back into 1-bit before it is handed on. TIFF output goes through the victor routines:
' rows are copied into a victor buffer in reverse order, a resolution is set, and savetifpage
' starts a new file or appends to one. Range saves share asksave and askrange for the prompts and
' SaveTiffRange for the page loop, which reads each page back from sourcefile.
Option Strict Off
Option Explicit On 
Imports System.IO
Imports System.Drawing.Imaging
Imports VintaSoft.Barcode
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.PDFFile

Partial Public Class FormViewer
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' meth selects where the crop goes: "clipboard", "display" or "file"; any other value still
	''' builds bmp_crop but sends it nowhere. The selection rect is in PictureBox2 image coordinates
	''' and ends at (lastMousex, lastMouseY), so its top-left corner is that point minus its size.
	''' </summary>
	Public Sub Crop(ByVal meth As String)
		Try
			Dim is1bit As Boolean
			' A 1-bit source is remembered here so the 24-bit crop can be reduced back to 1-bit
			' after drawing.
			If img.PixelFormat = Imaging.PixelFormat.Format1bppIndexed Then
				is1bit = True
			Else
				is1bit = False
			End If

			' Get the relationship between image size and Picture box size (point).
			Dim sdx As Single = img.Width / PictureBox2.Image.Width
			Dim sdy As Single = img.Height / PictureBox2.Image.Height

			' Both rectangles are in full-resolution pixels; for example, a 2400-pixel-wide page
			' shown 600 pixels wide gives sdx = 4, so a 100x50 selection (with sdy also 4) becomes
			' a 400x200 destination.
			Dim rect_dest As New RectangleF(0, 0, rect.Width * sdx, rect.Height * sdy)

			' The crop of an earlier selection is released, whichever way that one ended.
			If Not bmp_crop Is Nothing Then bmp_crop.Dispose()
			' The crop is always drawn at 24 bits, and the white clear gives the background for
			' any area that DrawImage leaves undrawn.
			bmp_crop = New Bitmap(CInt(rect.Width * sdx), CInt(rect.Height * sdy), Imaging.PixelFormat.Format24bppRgb)

			Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp_crop)
			g.Clear(Color.White)
			' The source origin is the selection's far corner minus its size, then scaled;
			' lastMousex = 300, rect.Width = 100 and sdx = 4 give x = 800.
			Dim rect_source As New RectangleF((lastMousex - rect.Width) * sdx, (lastMouseY - rect.Height) * sdy, rect.Width * sdx, rect.Height * sdy)

			g.DrawImage(img, rect_dest, rect_source, GraphicsUnit.Pixel)
			g.Dispose()

			' reducecolor(1) replaces bmp_crop with a new 1-bit bitmap, so every step below sees
			' the reduced format.
			If is1bit Then Call reducecolor(1)


			' The crop keeps the source's dots per inch; the TIFF branch later passes these values
			' to tiffsetxyresolution.
			bmp_crop.SetResolution(img.HorizontalResolution, img.VerticalResolution)

			If meth = "clipboard" Then
				' Passing True keeps the data on the clipboard after the application exits.
				Clipboard.SetDataObject(bmp_crop, True)

			ElseIf meth = "display" Then
				Call DisplayCroppedImage()

			ElseIf meth = "file" Then
				Dim filename As String = ""
				SaveFileDialog4.Filter = "Graphics Formats(TIF,BMP,GIF,PNG,JPG)|*.tif;*.bmp;*.gif;*.png;*.jpg"
				SaveFileDialog4.FilterIndex = 1
				SaveFileDialog4.CheckFileExists = False
				' OverwritePrompt is off because both branches below ask on their own: FormSave
				' for TIFF, and a Yes/No box for the other formats.
				SaveFileDialog4.OverwritePrompt = False

				If SaveFileDialog4.ShowDialog() = Windows.Forms.DialogResult.OK Then
					filename = SaveFileDialog4.FileName
				Else
					Exit Sub
				End If

				' The extension is lowercased, so ".TIF" also takes the TIFF branch; ".tiff" does
				' not, and reaches the Select below, where Case Else saves it as TIFF through
				' GDI+.
				Dim ex As String = System.IO.Path.GetExtension(filename.ToLower)
				If ex = ".tif" Then

					' append stays False for a file that does not exist yet, so savetifpage starts
					' it fresh.
					Dim append As Boolean = False
					Dim vimage_crop As victor.imgdes
					If File.Exists(filename) Then
						frmSave = New FormSave
						frmSave.Label1.Text = filename + " file already exists. " + vbCrLf + "Please select an option."
						frmSave.Tag = ""
						frmSave.ShowDialog()
						' Closing FormSave without choosing leaves Tag empty, which reaches the
						' final Else and exits.
						If frmSave.Tag = "Cancel" Then Exit Sub

						If frmSave.Tag = "Append" Then
							append = True

						ElseIf frmSave.Tag = "Overwrite" Then
							' savetifpage below starts the file anew; GDI+ under Mono writes no
							' indexed (1-bit) TIFF.

						Else
							Exit Sub
						End If
					End If

					Dim w, h As Integer
					w = bmp_crop.Width
					h = bmp_crop.Height
					Dim bmpcrop_rect As New Rectangle(0, 0, w, h)
					Dim k As Integer
					Dim bitdepth As Integer
					Dim bmpData As System.Drawing.Imaging.BitmapData
					' Each branch locks the bitmap in its own format and copies its rows into a
					' victor buffer of matching depth. Source row line goes to buffer row h - line
					' - 1, so the buffer holds the rows in reverse order.
					If bmp_crop.PixelFormat = PixelFormat.Format1bppIndexed Then
						bmpData = bmp_crop.LockBits(bmpcrop_rect, ImageLockMode.ReadOnly, Imaging.PixelFormat.Format1bppIndexed)
						Dim scan0 As IntPtr = bmpData.Scan0
						Dim aa As Long = scan0.ToInt64
						If Not vimage_crop.buffwidth = 0 Then Call victor.freeimage(vimage_crop)
						Dim intVal As Integer = victor.allocimage(vimage_crop, w, h, 1)
						Dim stride As Integer = bmpData.Stride
						Dim dbuff As Integer = vimage_crop.ibuff
						For line As Integer = 0 To h - 1
							Dim pp As Integer = line * stride
							Dim rr As Integer = ((h - line - 1) * vimage_crop.buffwidth)
							' For a 1-bit row the length is (w + 7) \ 8 bytes; for example, w=1600
							' copies 200 bytes per row and w=1700 copies 213.
							victor.CopyData(dbuff + rr, aa + pp, (w + 7) \ 8) 'length in bytes
						Next
						bitdepth = 1

					ElseIf bmp_crop.PixelFormat = PixelFormat.Format8bppIndexed Then
						bmpData = bmp_crop.LockBits(bmpcrop_rect, ImageLockMode.ReadOnly, Imaging.PixelFormat.Format8bppIndexed)
						Dim scan0 As IntPtr = bmpData.Scan0
						Dim aa As Long = scan0.ToInt64
						If Not vimage_crop.buffwidth = 0 Then Call victor.freeimage(vimage_crop)
						Dim intVal As Integer = victor.allocimage(vimage_crop, w, h, 8)
						Dim stride As Integer = bmpData.Stride
						Dim dbuff As Integer = vimage_crop.ibuff
						For line As Integer = 0 To h - 1
							Dim pp As Integer = line * stride
							Dim rr As Integer = ((h - line - 1) * vimage_crop.buffwidth)
							' 8-bit rows copy w bytes, one per pixel; GDI+ pads stride to a
							' multiple of four bytes, and the padding is left behind.
							victor.CopyData(dbuff + rr, aa + pp, w) 'length in bytes
						Next
						bitdepth = 8
					Else
						bmpData = bmp_crop.LockBits(bmpcrop_rect, ImageLockMode.ReadOnly, Imaging.PixelFormat.Format24bppRgb)
						Dim scan0 As IntPtr = bmpData.Scan0
						Dim aa As Long = scan0.ToInt64
						If Not vimage_crop.buffwidth = 0 Then Call victor.freeimage(vimage_crop)
						Dim intVal As Integer = victor.allocimage(vimage_crop, w, h, 24)
						Dim stride As Integer = bmpData.Stride
						Dim dbuff As Integer = vimage_crop.ibuff
						For line As Integer = 0 To h - 1
							Dim pp As Integer = line * stride
							Dim rr As Integer = ((h - line - 1) * vimage_crop.buffwidth)
							' 24-bit rows copy three bytes per pixel; for example, w = 401 copies
							' 1203 bytes out of a 1204-byte stride.
							victor.CopyData(dbuff + rr, aa + pp, w * 3) 'length in bytes
						Next
						bitdepth = 24
					End If
					' The bits are unlocked only after the loop, so Scan0 stays valid for every
					' row copied.
					bmp_crop.UnlockBits(bmpData)
					Try
						Call victor.tiffsetxyresolution(bmp_crop.HorizontalResolution, bmp_crop.VerticalResolution, k)
						Dim compression As Integer
						' compcurrentpage picks the compression: 7 applies only from 8 bits up and
						' 4 only to 1-bit crops, and every other case uses 81.
						If compcurrentpage = 7 And bitdepth >= 8 Then
							compression = 87
						ElseIf compcurrentpage = 4 And bitdepth = 1 Then
							compression = 84
						Else
							compression = 81
						End If
						Dim rtn As Integer = 0
						' The last argument is 0 to add the page to the existing file, or -1 to
						' write a new file, matching the Append or Overwrite choice.
						If append Then
							rtn = victor.savetifpage(filename, vimage_crop, compression, 0)
						Else
							rtn = victor.savetifpage(filename, vimage_crop, compression, -1)
						End If
						If Not rtn = 0 Then
							MessageBox.Show("Error saving file.", "Error", System.Windows.Forms.MessageBoxButtons.OK)
							Return
						End If
					Catch ex2 As Exception
						MessageBox.Show("Error saving file.", "Error", System.Windows.Forms.MessageBoxButtons.OK)
						Return
					End Try
				Else
					' Non-TIFF formats can only replace an existing file, so a plain Yes/No
					' question is enough here.
					If File.Exists(filename) Then
						Dim msg As String = filename + " file already exists.  OK to overwrite the file?"
						If MessageBox.Show(msg, "Overwrite", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
					End If


					' Case Else covers ".tiff" and any extension typed by hand, which are all
					' written as TIFF by GDI+.
					Select Case ex
						Case ".bmp"
							bmp_crop.Save(SaveFileDialog4.FileName, Imaging.ImageFormat.Bmp)

						Case ".gif"
							bmp_crop.Save(SaveFileDialog4.FileName, Imaging.ImageFormat.Gif)

						Case ".png"
							bmp_crop.Save(SaveFileDialog4.FileName, Imaging.ImageFormat.Png)

						Case ".jpg"
							bmp_crop.Save(SaveFileDialog4.FileName, Imaging.ImageFormat.Jpeg)

						Case Else
							bmp_crop.Save(SaveFileDialog4.FileName, Imaging.ImageFormat.Tiff)
					End Select
				End If
			End If
			bmp_crop.Dispose()
			g.Dispose()
		Catch ex As Exception
			' Any failure, including one inside the dialogs, ends in this single message carrying
			' the exception text.
			MessageBox.Show("Error encountered.  " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub MenuItemCopySelToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopySectionClipboardToolStripMenuItem.Click
		Crop("clipboard")
	End Sub

	Private Sub PictureBox2_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.LocationChanged
		Try
			If Not suspend Then
				' xx2 and yy2 hold the image point at the visible top-left corner; a box moved to
				' Left = -200 with rat = 2 gives xx2 = 101. Nothing is recomputed while suspend is
				' set.
				xx2 = ((0 - Me.PictureBox2.Left) / rat) + 1
				yy2 = ((0 - Me.PictureBox2.Top) / rat2) + 1
			End If
		Catch ex As Exception

		End Try
	End Sub



	''' <summary>
	''' OCR of the whole page: the selection is set to the page shown.
	''' </summary>
	Private Sub MenuItemOCRPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OCRSimpleToolStripMenuItem.Click, OCRExtendedToolStripMenuItem.Click
		If PictureBox2.Image Is Nothing Then Exit Sub
		' lastMousex and lastMouseY are the selection's far corner, so setting them to the full
		' size puts Crop's source origin at (0, 0).
		rect = New Rectangle(0, 0, PictureBox2.Image.Width, PictureBox2.Image.Height)
		lastMousex = rect.Width
		lastMouseY = rect.Height
		OCR("page")
	End Sub

	Private Sub MenuItemOCRPage2File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	Private Sub MenuItemOCRPage2FileAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	Private Sub MenuItemOCRSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OCRSelectedRectToolStripMenuItem.Click
		OCR("section")
	End Sub
	Private Sub MenuItemOpenOCRTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub MenuSave_Popup(ByVal sender As Object, ByVal e As System.EventArgs)

	End Sub

	''' <summary>
	''' The current page as TIFF (appended to or overwriting an existing file, as FormSave
	''' asks) or, for another extension, in that format.
	''' </summary>
	Private Sub MenuItemSaveCurrentpageTIFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem.Click
		If img Is Nothing Then Exit Sub
		SaveFileDialog1.Filter = "TIFF (*.tif)|*.tif|BMP (*.bmp)|*.bmp|GIF (*.gif)|*.gif|PNG (*.png)|*.png|JPG (*.jpg)|*.jpg"
		SaveFileDialog1.OverwritePrompt = False
		If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
		Dim destfile As String = SaveFileDialog1.FileName
		Select Case Path.GetExtension(destfile).ToLower
			Case ".tif", ".tiff"
				' Only a TIFF source goes through SaveTiffRange, which copies the stored page with
				' its own compression and resolution; any other source is re-encoded from the
				' displayed image.
				If currentfile = "" Or Path.GetExtension(currentfile).ToLower.StartsWith(".tif") = False Then
					' libgdiplus writes no indexed TIFF: the page is drawn into a 24-bit copy at its
					' resolution.
					Using page As New Bitmap(img.Width, img.Height, Imaging.PixelFormat.Format24bppRgb), g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(page)
						g.DrawImage(img, 0, 0, img.Width, img.Height)
						page.SetResolution(rez_x * 100, rez_y * 100)
						page.Save(destfile, Imaging.ImageFormat.Tiff)
					End Using
				Else
					Dim append As Boolean
					If Not asksave(destfile, append) Then Exit Sub
					' currentpage is 0-based, while SaveTiffRange takes 1-based page numbers, so
					' +1 on both ends gives a single-page range.
					SaveTiffRange(destfile, currentpage + 1, currentpage + 1, append)
				End If
			Case ".bmp"
				img.Save(destfile, Imaging.ImageFormat.Bmp)
			Case ".gif"
				img.Save(destfile, Imaging.ImageFormat.Gif)
			Case ".jpg", ".jpeg"
				img.Save(destfile, Imaging.ImageFormat.Jpeg)
			' Case Else writes PNG for ".png" and for any other extension.
			Case Else
				img.Save(destfile, Imaging.ImageFormat.Png)
		End Select
	End Sub

	''' <summary>
	''' For an existing file, FormSave asks whether to append or overwrite; False when cancelled.
	''' </summary>
	Private Function asksave(ByVal destfile As String, ByRef append As Boolean) As Boolean
		' append is reset first, so a caller sees False whenever the file is new.
		append = False
		If Not File.Exists(destfile) Then Return True
		frmSave = New FormSave
		frmSave.Label1.Text = destfile + " file already exists. " + vbCrLf + "Please select an option."
		frmSave.Tag = ""
		frmSave.ShowDialog()
		append = (frmSave.Tag = "Append")
		' Any other Tag, such as the empty one left by closing the dialog, returns False and the
		' caller saves nothing.
		Return frmSave.Tag = "Append" Or frmSave.Tag = "Overwrite"
	End Function

	''' <summary>
	''' Asks for a page range "from-to" (1-based); False when cancelled or out of range.
	''' </summary>
	Private Function askrange(ByRef rangefrom As Integer, ByRef rangeto As Integer) As Boolean
		' The default answer covers every page, for example "1-12" when nrpages = 12. A cancelled
		' box returns an empty string, which splits into one part and fails the count check.
		Dim answer As String = InputBox("Please enter the range of pages from 1 to " & nrpages & ", e.g. 2-3.", "Range of Pages", "1-" & nrpages)
		Dim parts() As String = answer.Split("-"c)
		If parts.Length <> 2 Then Return False
		' Val reads leading digits and gives 0 for text, so "3-x" yields rangeto = 0, which is
		' rejected below.
		rangefrom = Val(parts(0))
		rangeto = Val(parts(1))
		' With 12 pages, "2-3" returns True, while "3-2", "0-5" and "1-13" return False.
		Return rangefrom >= 1 And rangeto >= rangefrom And rangeto <= nrpages
	End Function

	Private Sub MenuItemSaveRangePagesTIFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsRangeOfPagesTIFFToolStripMenuItem.Click
		Dim rangefrom, rangeto As Integer
		' Nothing is saved unless a file is open and the range is accepted.
		If currentfile = "" Or Not askrange(rangefrom, rangeto) Then Exit Sub
		savetiffpages(rangefrom, rangeto)
	End Sub

	Private Sub savetiffpages(ByVal rangefrom As Integer, ByVal rangeto As Integer)
		SaveFileDialog2.Filter = "TIFF (*.tif)|*.tif"
		SaveFileDialog2.OverwritePrompt = False
		If SaveFileDialog2.ShowDialog() <> DialogResult.OK Then Exit Sub
		Dim append As Boolean
		If asksave(SaveFileDialog2.FileName, append) Then SaveTiffRange(SaveFileDialog2.FileName, rangefrom, rangeto, append)
	End Sub

	''' <summary>
	''' Reads pages rangefrom to rangeto (1-based) of sourcefile one at a time into victor.vimage
	''' and writes each one to destfile, keeping each page's size, bit depth, compression and
	''' resolution. It returns True only when the loop completes; every early exit leaves the
	''' default False.
	''' </summary>
	Function SaveTiffRange(ByVal destfile As String, ByVal rangefrom As Integer, ByVal rangeto As Integer, ByVal append As Boolean) As Boolean
		Dim showprobar As Boolean = False
		Try
			' The comparison ignores case, so "C:\A.TIF" and "c:\a.tif" count as the same file.
			If sourcefile.ToUpper = destfile.ToUpper Then
				MessageBox.Show("The Save file name must not be the same as the Source file name.", "Save File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Function
			End If
			Me.Cursor = Cursors.WaitCursor
			' The progress bar appears only for more than three pages: 1-4 shows it with Maximum
			' 4, while 1-3 does not.
			If rangeto - rangefrom > 2 Then
				Me.frmprogressbar = New FormProgressBar
				frmprogressbar.ProgressBar1.Value = 0
				frmprogressbar.ProgressBar1.Maximum = rangeto - rangefrom + 1
				frmprogressbar.ProgressBar1.Step = 1
				frmprogressbar.Show()
				showprobar = True
			End If
			Dim status As Integer
			Dim tdata As victor.TiffData
			' t is the 0-based page index passed to every pagebyindex call in this loop.
			For t As Integer = rangefrom - 1 To rangeto - 1
				If Not victor.vimage.buffwidth = 0 Then Call victor.freeimage(victor.vimage)
				status = victor.tiffinfopagebyindex(sourcefile, tdata, t)
				Dim width As Integer = tdata.width
				Dim length As Integer = tdata.length
				Dim bitdepth As Integer = tdata.vbitcount
				Dim compression As Integer = tdata.comp
				' The page's stored compression is mapped to the code that savetifpage takes: 2,
				' 3, 4 and 7 become 82, 83, 84 and 87, and any other value becomes 81.
				If compression = 3 Then
					compression = 83
				ElseIf compression = 4 Then
					compression = 84
				ElseIf compression = 2 Then
					compression = 82
				ElseIf compression = 7 Then
					compression = 87
				Else
					compression = 81
				End If
				status = victor.allocimage(victor.vimage, width, length, bitdepth)
				status = victor.loadtifpagebyindex(sourcefile, victor.vimage, t)
				' Each page is saved with its own resolution.
				Dim xres, yres, resunit As Integer
				victor.tiffgetxyresolutionpagebyindex(sourcefile, xres, yres, resunit, t)
				victor.tiffsetxyresolution(xres, yres, resunit)
				' DoEvents lets the form and progress bar repaint during long saves, and also lets
				' other UI events run in the middle of the loop.
				Application.DoEvents()


				Dim comp As Integer = compression
				If showprobar Then frmprogressbar.ProgressBar1.Value += 1
				status = 0
				' Only the first page follows the append choice; every later page appends, so the
				' whole range ends up in one file.
				If t = rangefrom - 1 Then
					If append Then
						status = victor.savetifpage(destfile, victor.vimage, comp, 0)
					Else
						status = victor.savetifpage(destfile, victor.vimage, comp, -1)
					End If
				Else
					status = victor.savetifpage(destfile, victor.vimage, comp, 0)
				End If
				' A failed page stops the loop and returns False; pages already written stay in
				' destfile.
				If Not status = 0 Then
					Me.Cursor = Cursors.Default
					MessageBox.Show("Error saving file.", "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
					Exit Function
				End If
				Application.DoEvents()
				' Freeing after each page means the check at the top of the loop usually finds an
				' empty buffer.
				If Not victor.vimage.buffwidth = 0 Then Call victor.freeimage(victor.vimage)

			Next t
			Me.Cursor = Cursors.Default
			If showprobar Then frmprogressbar.Close()
			SaveTiffRange = True
		Catch ex As Exception
			Me.Cursor = Cursors.Default
			If showprobar Then frmprogressbar.Close()
			MessageBox.Show("Error encountered.", "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Function

	''' <summary>
	''' Returns the first installed GDI+ encoder whose MIME type matches exactly, such as
	''' "image/jpeg", or Nothing when none matches.
	''' </summary>
	Public Function GetCodecInfo(ByVal mimeType As [String]) As Imaging.ImageCodecInfo

		Dim j As Integer
		Dim encoders() As Imaging.ImageCodecInfo
		encoders = Imaging.ImageCodecInfo.GetImageEncoders()
		For j = 0 To encoders.Length - 1
			If encoders(j).MimeType = mimeType Then
				Return encoders(j)
			End If
		Next j
		Return Nothing

	End Function

	''' <summary>
	''' app 1, 2 or 3 picks the program and its argument template. In a template, [f] is replaced by
	''' the current file path, or else [d] by its folder, and a template with neither is passed
	''' unchanged. Without a template the path alone is passed, quoted when it contains a space. Any
	''' other app value leaves FileName empty, so Start throws and the message is shown.
	''' </summary>
	Public Sub launchapplication(ByVal app As Integer)
		Try
			Dim file As String = currentfile
			If file = "" Then Exit Sub
			Dim myprocess As New Process
			If app = 1 Then
				Dim dir2 = ""
				If Not currentfile = "" Then dir2 = Path.GetDirectoryName(currentfile)
				If Not customargA = "" Then
					' [f] takes precedence: in a template holding both markers, only [f] is
					' replaced.
					If customargA.IndexOf("[f]") > -1 Then
						file = customargA.Replace("[f]", file)
					ElseIf customargA.IndexOf("[d]") > -1 Then
						file = customargA.Replace("[d]", dir2)
					Else
						file = customargA
					End If
				Else
					If file.IndexOf(" ") > -1 Then file = Chr(34) + file + Chr(34)
				End If
				myprocess.StartInfo.FileName = App2LaunchA
				myprocess.StartInfo.Arguments = file
			ElseIf app = 2 Then
				Dim dir2 = ""
				If Not currentfile = "" Then dir2 = Path.GetDirectoryName(currentfile)
				If Not customargB = "" Then
					If customargB.IndexOf("[f]") > -1 Then
						file = customargB.Replace("[f]", file)
					ElseIf customargB.IndexOf("[d]") > -1 Then
						file = customargB.Replace("[d]", dir2)
					Else
						file = customargB
					End If
				Else
					If file.IndexOf(" ") > -1 Then file = Chr(34) + file + Chr(34)
				End If
				myprocess.StartInfo.FileName = App2LaunchB
				myprocess.StartInfo.Arguments = file
			ElseIf app = 3 Then
				Dim dir2 = ""
				If Not currentfile = "" Then dir2 = Path.GetDirectoryName(currentfile)
				If Not customargC = "" Then
					If customargC.IndexOf("[f]") > -1 Then
						file = customargC.Replace("[f]", file)
					ElseIf customargC.IndexOf("[d]") > -1 Then
						file = customargC.Replace("[d]", dir2)
					Else
						file = customargC
					End If
				Else
					If file.IndexOf(" ") > -1 Then file = Chr(34) + file + Chr(34)
				End If
				myprocess.StartInfo.FileName = App2LaunchC
				myprocess.StartInfo.Arguments = file
			End If
			myprocess.Start()
			' Close releases only this Process object; the launched program keeps running.
			myprocess.Close()
		Catch ex As Exception
			MessageBox.Show("Cannot open program.", "Launch Application", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End Try
	End Sub

	Private Sub menuitemAPP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles APP1ToolStripMenuItem.Click
		launchapplication(1)
	End Sub
	Private Sub menuitemAPP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles APP2ToolStripMenuItem.Click
		launchapplication(2)
	End Sub

	''' <summary>
	''' Info is enabled only while a file is open.
	''' </summary>
	Private Sub MenuView_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.DropDownOpening
		If currentfile = "" Then
			Me.InfoToolStripMenuItem.Enabled = False
		Else
			Me.InfoToolStripMenuItem.Enabled = True
		End If
	End Sub
	''' <summary>
	''' Rebuilds bmp_crop at 1 or 8 bits per pixel from its 24-bit pixels, using the shared
	''' victor.vimage buffers; meth 1 passes through an 8-bit palette image before the 1-bit step.
	''' It returns early when bmp_crop already has the requested format.
	''' </summary>
	Sub reducecolor(ByVal meth As Integer)
		If meth = 1 And bmp_crop.PixelFormat = Imaging.PixelFormat.Format1bppIndexed Then Exit Sub
		If meth = 8 And bmp_crop.PixelFormat = Imaging.PixelFormat.Format8bppIndexed Then Exit Sub
		Dim w, h As Integer
		w = bmp_crop.Width
		h = bmp_crop.Height
		Dim bmpcrop_rect As New Rectangle(0, 0, w, h)
		Dim bmpData As System.Drawing.Imaging.BitmapData = bmp_crop.LockBits(bmpcrop_rect, ImageLockMode.ReadOnly, Imaging.PixelFormat.Format24bppRgb)
		Dim scan0 As IntPtr = bmpData.Scan0
		Dim aa As Long = scan0.ToInt64
		' The shared buffer is freed and reallocated at the crop's size, so any image it held
		' before is lost.
		Call victor.freeimage(victor.vimage)
		Dim intVal As Integer = victor.allocimage(victor.vimage, w, h, 24)
		Dim stride As Integer = bmpData.Stride
		Dim dbuff As Integer = victor.vimage.ibuff
		For line As Integer = 0 To h - 1
			Dim pp As Integer = line * stride
			Dim rr As Integer = ((h - line - 1) * victor.vimage.buffwidth)
			victor.CopyData(dbuff + rr, aa + pp, w * 3) 'length in bytes
		Next
		bmp_crop.UnlockBits(bmpData)
		' The old bitmap is disposed once its pixels are copied; bmp_crop is then replaced by a
		' bitmap made from the victor result's hBitmap.
		bmp_crop.Dispose()
		If Not victor.vimage2.buffwidth = 0 Then Call victor.freeimage(victor.vimage2)
		If meth = 8 Then
			intVal = victor.allocimage(victor.vimage2, w, h, 8)
			Call victor.colortogray(victor.vimage, victor.vimage2)
			bmp_crop = Bitmap.FromHbitmap(victor.vimage2.hBitmap)

		ElseIf meth = 1 Then
			If Not victor.vimage2.buffwidth = 0 Then Call victor.freeimage(victor.vimage2)
			intVal = victor.allocimage(victor.vimage2, w, h, 8)
			intVal = victor.convertrgbtopal(235, victor.vimage, victor.vimage2)
			If Not victor.vimage3.buffwidth = 0 Then Call victor.freeimage(victor.vimage3)
			intVal = victor.allocimage(victor.vimage3, w, h, 1)
			Dim bright As Integer = 1
			intVal = victor.convert8bitto1bit(bright, victor.vimage2, victor.vimage3)
			bmp_crop = Bitmap.FromHbitmap(victor.vimage3.hBitmap)
		End If
		' All three shared buffers end empty, so their next users' buffwidth checks skip freeing.
		If Not victor.vimage.buffwidth = 0 Then Call victor.freeimage(victor.vimage)
		If Not victor.vimage2.buffwidth = 0 Then Call victor.freeimage(victor.vimage2)
		If Not victor.vimage3.buffwidth = 0 Then Call victor.freeimage(victor.vimage3)
	End Sub

	Private Sub MenuItemSaveALLPagesTIFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsAllPagesTIFFToolStripMenuItem.Click
		' All pages means 1 to nrpages, through the same file dialog and append prompt as a range
		' save.
		If currentfile <> "" Then savetiffpages(1, nrpages)
	End Sub

	''' <summary>
	''' resizewindow runs from Timer1's tick rather than during the resize itself, and the tick
	''' stops the timer so it runs once for each start.
	''' </summary>
	Protected Overrides Sub OnResize(ByVal e As EventArgs)
		Me.Invalidate()
		Timer1.Start()
	End Sub

	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Call resizewindow(1)
		Timer1.Stop()

	End Sub

	''' <summary>
	''' Closing is cancelled and the form is only hidden, so the same FormViewer can be shown again;
	''' closeapplication runs first and the picture is cleared.
	''' </summary>
	Private Sub FormViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Call closeapplication()
		Me.PictureBox2.Image = Nothing
		Me.Hide()
		e.Cancel = True
	End Sub

	Private Sub FormViewer_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
		' Each move of the viewer brings frmMain in front of it.
		frmMain.BringToFront()
	End Sub

	Private Sub MenuItemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
		Dim s As String = applicationname
		s = s & vbCrLf & "Version Release " & Application.ProductVersion
		s = s & vbCrLf & copyright & "  All Rights Reserved."
		s = s & vbCrLf & trademark
		' The code shown is the last 15 characters when a hyphen appears after position 1, and the
		' last 10 otherwise; a code of 15 characters or fewer counts as unlicensed.
		If licensecode = "" Then
			s = s & vbCrLf & vbCrLf & "Unlicensed DEMO VERSION"
		Else
			If Not licensecode = "" And licensecode.Length > 15 Then
				If licensecode.IndexOf("-") > 1 Then
					s = s & vbCrLf & vbCrLf & "License: " + licensecode.Substring(licensecode.Length - 15)
				Else
					s = s & vbCrLf & vbCrLf & "License: " + licensecode.Substring(licensecode.Length - 10)
				End If
			Else
				s = s & vbCrLf & vbCrLf & "Unlicensed DEMO VERSION"
			End If
		End If
		s = s & vbCrLf & vbCrLf & "Supplied AS IS  without any liability.  See license agreement."
		s = s & vbCrLf & vbCrLf & url
		MessageBox.Show(s, "About", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub


	Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
		openfile()
	End Sub

	Private Sub KeepThisWindowOpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeepThisWindowOpenToolStripMenuItem.Click
		If Me.KeepThisWindowOpenToolStripMenuItem.Checked = False Then
			' The title suffix mirrors the checked state; unchecking removes the two characters
			' of " *".
			Me.Text = Me.Text + " *"
			Me.KeepThisWindowOpenToolStripMenuItem.Checked = True
		Else
			Me.Text = Me.Text.Substring(0, Me.Text.Length - 2)
			Me.KeepThisWindowOpenToolStripMenuItem.Checked = False
		End If
	End Sub

	Private Sub NotesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotesToolStripMenuItem.Click
		' A leading "@" marks a notes file that opens empty without loading; the "@" is removed
		' from postitfile itself. Otherwise an existing file is loaded through opennotes, a
		' missing one shows an error, and an empty name does nothing.
		If postitfile.StartsWith("@") Then
			postitfile = postitfile.Substring(1)
			frmNotes.TextBox1.Text = ""
			frmNotes.Text = "Notes - " + postitfile
			frmNotes.ShowDialog()

		ElseIf Not postitfile = "" Then
			If File.Exists(postitfile) Then
				Try
					frmNotes.TextBox1.Text = ""
					frmNotes.Text = "Notes - " + postitfile
					frmNotes.opennotes()
					frmNotes.ShowDialog()
				Catch ex As Exception
					MessageBox.Show("An error has occurred opening the Notes file.", "Notes", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
				End Try
			Else
				MessageBox.Show("An associated file does not exist.", "Notes", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		End If
	End Sub

	Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click

	End Sub

End Class
