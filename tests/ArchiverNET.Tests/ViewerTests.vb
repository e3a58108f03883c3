Imports PdfSharp.Pdf.IO

''' <summary>
''' Drives ArchiverNET.FormViewer through its menu items and private fields on a three-page TIFF
''' that is made fresh for each test in a folder of its own. The constructor opens the file and
''' Dispose closes the viewer and deletes the folder, so tests share no files. Each Answer call
''' comes before the click it belongs to, and Seen is checked after that click.
''' </summary>
<Collection("forms")>
Public Class ViewerTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in the folder name keeps the folders of separate test instances and earlier runs
    ''' apart.
    ''' </summary>
    ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "avw" & Guid.NewGuid().ToString("N"))
    ReadOnly tif As String
    ReadOnly viewer As ArchiverNET.FormViewer

    ' Three 1-bit Group 4 pages at 200 dpi.
    Public Sub New()
        Directory.CreateDirectory(dir)
        tif = Path.Combine(dir, "three pages.tif")
        ' Later tests rely on these pages being 800x600 and having 200 dpi. For example, 800 px at
        ' 200 dpi is 4 in, which is 288 pt in a PDF.
        WriteTiff(tif, 84, Page("FIRST PAGE"), Page("SECOND PAGE"), Page("THIRD PAGE"))
        Answer()
        ' The viewer is built only once a live FormMDI is in place, because the page status label
        ' that is checked later belongs to that form.
        If CType(StartTests.G("frmMDI"), Form).IsDisposed Then DatabaseTests.SetG("frmMDI", New ArchiverNET.FormMDI)
        viewer = New ArchiverNET.FormViewer
        viewer.Show()
        viewer.openfile2(tif)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        viewer.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Function CurrentPage() As Integer
        ' currentpage counts from zero, so the third page reads 2.
        Return GetField(viewer, "currentpage")
    End Function

    Sub Menu(item As String)
        ' PerformClick raises the item's Click event, so the handler runs with all of its own
        ' checks, just as it would from the menu.
        CType(GetField(viewer, item), ToolStripItem).PerformClick()
    End Sub

    <Fact>
    Sub PagingStaysWithinTheFile()
        ' Both ends are checked. Next from 0 gives 1, Last gives 2, Next on the last page stays at
        ' 2, and Prior after First stays at 0.
        Assert.Equal(3, GetField(viewer, "nrpages"))
        Menu("ToolStripButtonNext")
        Assert.Equal(1, CurrentPage())
        Menu("LastPageToolStripMenuItem")
        Assert.Equal(2, CurrentPage())
        Menu("NextPageToolStripMenuItem")
        Assert.Equal(2, CurrentPage())
        Menu("ToolStripButtonFirst")
        Menu("PriorPageToolStripMenuItem")
        Assert.Equal(0, CurrentPage())
        ' The page number is typed one-based. "3" lands on index 2, and the MDI status label shows
        ' it again as "Page 3".
        Answer("3|OK")
        Menu("SelectPageToolStripMenuItem")
        Assert.Equal(2, CurrentPage())
        Assert.Contains("Page 3", CType(GetField(StartTests.G("frmMDI"), "ToolStripStatusLabelPage"), ToolStripItem).Text)
    End Sub

    <Fact>
    Sub RotationSwapsTheSidesAndSizeModesScale()
        Dim picture As PictureBox = GetField(viewer, "PictureBox2")
        ' At actual size the picture box takes the page's pixel shape. The 800x600 page is wider
        ' than tall before the turn, and the image is 600x800 after it.
        Menu("ToolStripButtonActual")
        Dim actual As Size = picture.Size
        Menu("RotateClockwiseToolStripMenuItem")
        Assert.Equal(New Size(600, 800), CType(StartTests.G("img"), Bitmap).Size)
        Assert.True(actual.Width > actual.Height And picture.Width < picture.Height)
        ' The turned page keeps its 200 dpi, and a section of it saves at 200 dpi.
        SetField(viewer, "rect", New Rectangle(0, 0, 100, 100))
        SetField(viewer, "lastMousex", 100)
        SetField(viewer, "lastMouseY", 100)
        Dim section As String = Path.Combine(dir, "turned.tif")
        Answer(section & "|Save")
        Menu("SaveSectionToolStripMenuItem")
        Dim xres, yres, unit As Integer
        tiffgetxyresolutionpagebyindex(section, xres, yres, unit, 0)
        Assert.Equal(200, yres)
        Menu("ToolStripButtonFit")
        Dim panel As Panel = GetField(viewer, "Panel1")
        Assert.True(picture.Height <= panel.Height)
        Dim fitted As Integer = picture.Width
        Menu("ZoomInToolStripMenuItem")
        Assert.True(picture.Width > fitted)
    End Sub

    <Fact>
    Sub SaveARangeOfPagesKeepsTheirCompressionAndResolution()
        Dim output As String = Path.Combine(dir, "range.tif")
        ' The TIFF library last wrote a 300-dpi page (a scan, say).
        tiffsetxyresolution(300, 300, 2)
        ' Pages 2-3 give two output pages. Index 1 is the source's third page, so its 200 dpi and
        ' TIFF compression 4 (Group 4) must come from that page, not from the 300 dpi set just
        ' before.
        Answer("2-3|OK", output & "|Save")
        Menu("SaveAsRangeOfPagesTIFFToolStripMenuItem")
        Assert.Equal(2, TiffPages(output))
        Assert.Equal(4, TiffInfo(output, 1).comp)
        Dim xres, yres, unit As Integer
        tiffgetxyresolutionpagebyindex(output, xres, yres, unit, 1)
        Assert.Equal(200, xres)
        ' Saving again over it appends when FormSave says so.
        Answer("1-1|OK", output & "|Save", "Append")
        Menu("SaveAsRangeOfPagesTIFFToolStripMenuItem")
        Assert.Equal(3, TiffPages(output))
    End Sub

    <Fact>
    Sub ConvertAllPagesToAnEncryptedPdf()
        Dim pdf As String = Path.Combine(dir, "out.pdf")
        Dim dialog As SaveFileDialog = GetField(viewer, "SaveFileDialog3")
        ' FilterIndex is one-based, so 2 picks the dialog's second filter. That is the choice that
        ' leads this test to the password reply "secret".
        dialog.FilterIndex = 2
        Answer(pdf & "|Save", "secret|OK")
        Menu("ConvertAllPagesToPDFToolStripMenuItem")
        Using doc = PdfReader.Open(pdf, "secret", PdfDocumentOpenMode.Import)
            Assert.Equal(3, doc.PageCount)
            Assert.Equal(288, CInt(doc.Pages(0).Width.Point))   ' 800 px at 200 dpi is 4 inches
        End Using
        ' A wrong password must make PdfReader.Open throw, so the file cannot be read without
        ' "secret".
        Assert.ThrowsAny(Of Exception)(Sub() PdfReader.Open(pdf, "wrong", PdfDocumentOpenMode.Import))
    End Sub

    <Fact>
    Sub CropOfA1BitPageStays1BitAndSavesAsATiffSection()
        ' This is a 200x100 selection, in display pixels, at the top left of the shown image.
        SetField(viewer, "rect", New Rectangle(0, 0, 200, 100))
        SetField(viewer, "lastMousex", 200)
        SetField(viewer, "lastMouseY", 100)
        Menu("ToolStripButtonActual")
        Dim section As String = Path.Combine(dir, "section.tif")
        Answer(section & "|Save")
        Menu("SaveSectionToolStripMenuItem")
        Assert.Equal(1, TiffPages(section))
        Assert.Equal(1, TiffInfo(section, 0).vbitcount)
        ' The section is measured in page pixels, while the selection is in display pixels. So the
        ' expected width is 200 × 800 / shown width; for example, a 400-pixel display gives 400.
        Assert.Equal(CInt(200 * 800 / CType(GetField(viewer, "PictureBox2"), PictureBox).Image.Width), TiffInfo(section, 0).width)
        ' Append adds the section as a second page, and Overwrite then brings the file back to one
        ' page.
        Answer(section & "|Save", "Append")
        Menu("SaveSectionToolStripMenuItem")
        Assert.Equal(2, TiffPages(section))
        Answer(section & "|Save", "Overwrite")
        Menu("SaveSectionToolStripMenuItem")
        Assert.Equal(1, TiffPages(section))
    End Sub

    <Fact>
    Sub PostOcrTextOfTheSelectionIntoTheField()
        Menu("ToolStripButtonActual")
        SetField(viewer, "rect", New Rectangle(0, 0, 500, 200))
        SetField(viewer, "lastMousex", 500)
        SetField(viewer, "lastMouseY", 200)
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "tessdata"))
        Dim box As New TextBox
        DatabaseTests.SetG("cell_control", box)
        DatabaseTests.SetG("ocrlanguage", 0)
        Answer("OK")
        Menu("PostOCRTextToolStripMenuItem")

        ' The posted text must hold both the recognised caption and a DEMO VERSION mark.
        Assert.Contains("FIRST PAGE", box.Text)
        Assert.Contains("DEMO VERSION", box.Text)
    End Sub

    <Fact>
    Sub CopyThePageAndTheFileName()
        ' The clipboard starts empty, so Paste must be disabled. The Edit drop-down is open
        ' whenever the Paste item's Enabled state is read.
        Clipboard.Clear()
        Dim edit As ToolStripMenuItem = GetField(viewer, "EditToolStripMenuItem")
        edit.ShowDropDown()
        Assert.False(CType(GetField(viewer, "PasteImageFromClipboardToolStripMenuItem"), ToolStripItem).Enabled)
        edit.HideDropDown()
        Menu("CopyFullPageToClipboardToolStripMenuItem")
        Assert.True(Clipboard.ContainsImage())
        ' The clipboard keeps its copy when the next file replaces the page.
        viewer.openfile2(tif)
        edit.ShowDropDown()
        Assert.True(CType(GetField(viewer, "PasteImageFromClipboardToolStripMenuItem"), ToolStripItem).Enabled)
        edit.HideDropDown()
        ' Mono hands the image back as nothing: the page stays and can still be zoomed.
        Answer("OK")
        Menu("PasteImageFromClipboardToolStripMenuItem")
        Assert.Equal(New Size(800, 600), CType(StartTests.G("img"), Bitmap).Size)
        ' Another program's image meets the code's own message, and the page stays too.
        Dim png As String = Path.Combine(dir, "page.png")
        CType(StartTests.G("img"), Bitmap).Save(png, Imaging.ImageFormat.Png)
        ' xclip places the PNG on the X clipboard from another process. WaitForExit keeps the
        ' paste from running before the image is there.
        Process.Start("xclip", "-selection clipboard -t image/png -i """ & png & """").WaitForExit()
        Answer("OK")
        Menu("PasteImageFromClipboardToolStripMenuItem")
        Assert.Contains("Cannot open image in Clipboard?", Seen(0))
        Assert.Equal(New Size(800, 600), CType(StartTests.G("img"), Bitmap).Size)
        ' A zoom after the failed paste must still work on the kept 800x600 page.
        Menu("ZoomInToolStripMenuItem")
        Menu("CopyFileNameToClipboardToolStripMenuItem")
        ' The full path passed to openfile2 is what must reach the clipboard.
        Assert.Equal(tif, Clipboard.GetText())
    End Sub

    <Fact>
    Sub NotesBesideTheFileAreShownAndSaved()
        Dim notes As String = Path.ChangeExtension(tif, ".txt")
        ' The note is a .txt file with the image's name, next to it: "three pages.txt".
        File.WriteAllText(notes, "old note")
        ' postitactive is turned on before the file is reopened and turned off at the end, so no
        ' other test meets the note.
        DatabaseTests.SetG("postitactive", True)
        viewer.openfile2(tif)
        ' Or evaluates both sides. Either an open FormDemo or a form whose type is named
        ' FormDisappearing satisfies the check.
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is ArchiverNET.FormDemo Or f.GetType().Name = "FormDisappearing")
        Answer("new note|Save")
        Menu("NotesToolStripMenuItem")
        ' The old text must appear in the first message, and the reply's text replaces the file's
        ' content.
        Assert.Contains("old note", Seen(0))
        Assert.Equal("new note", File.ReadAllText(notes))
        DatabaseTests.SetG("postitactive", False)
    End Sub

    <Fact>
    Sub LaunchProgramWithTheFileArgument()
        Dim copy As String = Path.Combine(dir, "copy.tif")
        ' App2LaunchA names the program and customargA holds its arguments. With "[f]" standing
        ' for the open file, /bin/cp copies the TIFF to copy.tif.
        DatabaseTests.SetG("App2LaunchA", "/bin/cp")
        DatabaseTests.SetG("customargA", """[f]"" " & copy)
        Menu("APP1ToolStripMenuItem")
        ' The launch is not awaited, so the loop polls for up to 50 × 100 ms, which is 5 seconds.
        For i As Integer = 1 To 50
            If File.Exists(copy) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(File.Exists(copy))
    End Sub

    <Fact>
    Sub PdfFilesOpenInThePdfViewer()
        Dim pdf As String = Path.Combine(dir, "doc.pdf")
        Using doc As New PdfSharp.Pdf.PdfDocument
            doc.AddPage()
            doc.Save(pdf)
        End Using
        Answer(pdf & "|Open")
        Menu("OpenFileToolStripMenuItem")
        Dim pdfviewer As ArchiverNET.FormPDFViewer = StartTests.G("frmPDFViewer")
        Assert.Equal(pdf, CType(GetField(pdfviewer, "AxAcroPDF1"), AxAcroPDFLib.AxAcroPDF).src)
    End Sub

    <Fact>
    Sub MadeUpRegistrationCodesLeaveTheDemo()
        ' Cut short by a dash, too short for the number check, and failing only characters 8-11.
        For Each code As String In {"ABCDEFGH1234567890123456", "7Q3K-99XA-4L2M-ZZ81", "ABCDEFGHIJKLMNOP", "ABCDEFGH0000137000000113"}
            Answer(code & "|OK", "OK", "OK")
            Menu("RegistrationToolStripMenuItem")
            Assert.Contains("incorrect license code", Seen(1))
            Assert.Equal(2, Seen.Count)
            Assert.True(StartTests.G("demoversion"))
        Next
    End Sub

    <Fact>
    Sub RearrangeTiffPagesStartsWithTheFile()
        Dim program As String = Path.Combine(dir, "rearrange.sh")
        Dim marker As String = Path.Combine(dir, "started.txt")
        ' The two-line shell script writes its first argument into the marker file. chmod then
        ' makes the script executable.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & marker & """" & vbLf)
        Process.Start("chmod", "+x """ & program & """").WaitForExit()
        ' The key's path is ArchiverKey() with "\Archiver" replaced by "\RearrangeTIFFPages". The
        ' previous ApplicationPath is kept so it can be put back.
        Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StartTests.ArchiverKey().Replace("\Archiver", "\RearrangeTIFFPages"))
        Dim before As Object = key.GetValue("ApplicationPath")
        key.SetValue("ApplicationPath", program)
        Menu("RearrangePagesTIFFToolStripMenuItem")
        For i As Integer = 1 To 50
            If File.Exists(marker) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The old value is restored before the assertion runs. When there was no previous value,
        ' the script's path stays in the key.
        If before IsNot Nothing Then key.SetValue("ApplicationPath", before)
        ' The script received the open TIFF's path as $1. Trim removes the newline that echo adds.
        Assert.Equal(tif, File.ReadAllText(marker).Trim)
    End Sub

    <Fact>
    Sub AboutAndHelp()
        Answer("OK")
        Menu("AboutToolStripMenuItem")
        Assert.Contains(CStr(StartTests.G("applicationname")), Seen(0))
        Answer("unexpected")
        Menu("HelpArchiverToolStripMenuItem")
        Assert.StartsWith("Download", Seen(0).Split(":"c)(0).Trim() & "Download")
    End Sub

    <Fact>
    Sub BarcodeInTheSelectionIsPostedIntoTheField()
        ' The 500x150 CODE_128 symbol is drawn at (100, 200), so it covers x 100-600 and y 200-350
        ' of the blank page.
        Dim writer As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.CODE_128}
        writer.Options.Width = 500
        writer.Options.Height = 150
        Dim page As Bitmap = Tiffs.Page("")
        Using code As Bitmap = writer.Write("ORDER-4711"), g As Graphics = Graphics.FromImage(page)
            g.DrawImage(code, 100, 200, code.Width, code.Height)
        End Using
        Dim file As String = Path.Combine(dir, "barcode.tif")
        WriteTiff(file, 84, page)
        viewer.openfile2(file)
        Menu("ToolStripButtonActual")
        Dim shown As Integer = CType(GetField(viewer, "PictureBox2"), PictureBox).Image.Width
        ' The selection around the code, from x 90 to 610 and y 190 to 360 of the 1-bit page.
        SetField(viewer, "rect", New Rectangle(0, 0, shown * 520 \ 800, shown * 170 \ 800))
        SetField(viewer, "lastMousex", shown * 610 \ 800)
        SetField(viewer, "lastMouseY", shown * 360 \ 800)
        Dim box As New TextBox
        DatabaseTests.SetG("cell_control", box)
        Menu("PostBarcodeValueToolStripMenuItem")
        Assert.Equal("ORDER-4711", box.Text)
    End Sub

    <Fact>
    Sub AThumbnailOpensThePageItShowsFromAnyStart()
        Dim five As String = Path.Combine(dir, "five.tif")
        ' Five pages let the thumbnail strip start somewhere other than page 1.
        WriteTiff(five, 84, Page("ONE"), Page("TWO"), Page("THREE"), Page("FOUR"), Page("FIVE"))
        viewer.openfile2(five)
        ' The thumbnails are spaced for the window's own height.
        Dim laidout As Point = CType(GetField(viewer, "Page5"), Control).Location
        ' A second layout pass must leave Page5 where the open already put it.
        viewer.sizethumbnailwindow()
        Assert.Equal(laidout, CType(GetField(viewer, "Page5"), Control).Location)
        Menu("LastPageToolStripMenuItem")
        Menu("ShowThumbnailsToggleToolStripMenuItem")
        ' After jumping to the last page, the strip's first slot is unknown. So the slot showing
        ' page 5 is found by its LabelPage caption.
        Dim slot As Integer = Enumerable.Range(1, 5).First(Function(n) CType(GetField(viewer, "LabelPage" & n), Label).Text = "5")
        Dim thumb As PictureBox = GetField(viewer, "Page" & slot)
        ' marker2 must sit 2 pixels above the thumbnail of the current page.
        Assert.Equal(thumb.Top - 2, CType(GetField(viewer, "marker2"), Control).Top)
        ' Page1_Click is called with another slot's box as sender, and it must open the page that
        ' box shows, index 4.
        Invoke(viewer, "Page1_Click", thumb, EventArgs.Empty)
        Assert.Equal(4, CurrentPage())
    End Sub

    <Fact>
    Sub EachThumbnailOfAMultiFrameGifShowsItsOwnFrame()
        ' An 8x8 GIF of two frames, black then white; each pixel is coded as Clear, colour (3 bits).
        Dim gif As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("GIF89a"))
        ' This is the screen descriptor: 8x8 as little-endian words, then &H80 for a global colour
        ' table of two entries, background 0 and aspect 0. Black (0,0,0) and white (255,255,255)
        ' follow.
        gif.AddRange({8, 0, 8, 0, &H80, 0, 0, 0, 0, 0, 255, 255, 255})
        For Each colour As Integer In {0, 1}
            Dim bits As New List(Of Boolean)
            ' With a minimum code size of 2, Clear is 4 and End is 5. Putting a Clear before each
            ' of the 64 pixels keeps every code 3 bits wide, and End closes the stream.
            For Each c As Integer In Enumerable.Repeat({4, colour}, 64).SelectMany(Function(p) p).Concat({5})
                ' Each 3-bit code is stored least significant bit first, as GIF's LZW packing
                ' requires.
                bits.AddRange(Enumerable.Range(0, 3).Select(Function(i) (c >> i And 1) = 1))
            Next
            ' 129 codes of 3 bits make 387 bits, packed into (387 + 7) \ 8 = 49 bytes with the low
            ' bit first.
            Dim data() As Byte = Enumerable.Range(0, (bits.Count + 7) \ 8).Select(Function(n) CByte(Enumerable.Range(0, 8).Where(Function(j) n * 8 + j < bits.Count AndAlso bits(n * 8 + j)).Sum(Function(j) 1 << j))).ToArray()
            ' This is the image descriptor at (0, 0), sized 8x8, with no local table. It is
            ' followed by minimum code size 2 and the length of a single sub-block of 49 bytes.
            gif.AddRange({&H2C, 0, 0, 0, 0, 8, 0, 8, 0, 0, 2, CByte(data.Length)})
            gif.AddRange(data)
            ' A zero-length block ends each frame's data, and &H3B after both frames ends the
            ' file.
            gif.Add(0)
        Next
        gif.Add(&H3B)
        Dim file As String = Path.Combine(dir, "frames.gif")
        IO.File.WriteAllBytes(file, gif.ToArray())
        viewer.openfile2(file)
        If Not CType(GetField(viewer, "GroupBoxThumbnails"), Control).Visible Then Menu("ShowThumbnailsToggleToolStripMenuItem")
        Dim first As Bitmap = CType(GetField(viewer, "Page1"), PictureBox).Image
        Dim second As Bitmap = CType(GetField(viewer, "Page2"), PictureBox).Image
        ' The centre pixels must differ: the first frame is black and the second white.
        Assert.Equal(Color.Black.ToArgb(), first.GetPixel(first.Width \ 2, first.Height \ 2).ToArgb())
        Assert.Equal(Color.White.ToArgb(), second.GetPixel(second.Width \ 2, second.Height \ 2).ToArgb())
        ' The second page is the second frame too.
        Menu("ToolStripButtonNext")
        Assert.Equal(Color.White.ToArgb(), CType(StartTests.G("img"), Bitmap).GetPixel(4, 4).ToArgb())
    End Sub

    <Fact>
    Sub AJpegOpensAndAnUnreadableFileLeavesNoBrokenPage()
        Dim jpeg As String = Path.Combine(dir, "photo.jpeg")
        Page("JPEG PAGE").Save(jpeg, Imaging.ImageFormat.Jpeg)
        viewer.openfile2(jpeg)
        Assert.Empty(Seen)
        Assert.Equal(New Size(800, 600), CType(StartTests.G("img"), Bitmap).Size)
        Dim broken As String = Path.Combine(dir, "broken.png")
        File.WriteAllText(broken, "not an image")
        Answer("OK")
        viewer.openfile2(broken)
        ' The unreadable file must produce this message. A zoom afterwards must produce no message
        ' at all.
        Assert.Contains("Cannot open the file", Seen(0))
        Answer()
        Menu("ZoomInToolStripMenuItem")
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Sub AClickWithoutADragSelectsNothingAndAFailedCropIsReported()
        Menu("ToolStripButtonActual")
        Dim picture As PictureBox = GetField(viewer, "PictureBox2")
        DatabaseTests.SetG("op_action", "")
        ' A selection made before, then a click at one point.
        SetField(viewer, "rect", New Rectangle(0, 0, 200, 100))
        ' Mouse down and up at the same point (50, 50) make no drag, so the crop confirmation menu
        ' must stay hidden.
        Invoke(viewer, "PictureBox2_MouseDown", picture, New MouseEventArgs(MouseButtons.Left, 1, 50, 50, 0))
        Invoke(viewer, "PictureBox2_MouseUp", picture, New MouseEventArgs(MouseButtons.Left, 1, 50, 50, 0))
        Dim confirm As ContextMenuStrip = GetField(viewer, "ContextMenuConfirmCrop")
        Assert.False(confirm.Visible)
        ' The menu is hidden anyway, so it does not carry over into later tests.
        confirm.Hide()
        ' Copying that empty selection fails, and says so.
        Answer("OK")
        Menu("CopySectionClipboardToolStripMenuItem")
        Assert.Contains("Error", Seen(0))
    End Sub

    <Fact>
    Sub PagesWithoutResolutionOrNotFromATiff()
        ' No resolution tags: opened at 100 dpi.
        Dim plain As String = Path.Combine(dir, "plain.tif")
        ' Resolution 0 writes the pages without resolution tags. It is set back to 200 straight
        ' away so that later writes get 200 again.
        Tiffs.Resolution = 0
        WriteTiff(plain, 84, Page("NO DPI"), Page("NO DPI TWO"))
        Tiffs.Resolution = 200
        viewer.openfile2(plain)
        Assert.Empty(Seen)
        ' Pages without tags open at 100 dpi, and the PDF follows that: 800 px / 100 dpi = 8 in =
        ' 576 pt, checked on page index 1.
        Assert.Equal(100, CType(StartTests.G("img"), Bitmap).HorizontalResolution)
        Menu("ToolStripButtonNext")
        Assert.Equal(1, CurrentPage())
        Menu("ZoomInToolStripMenuItem")
        Dim plainpdf As String = Path.Combine(dir, "plain.pdf")
        Answer(plainpdf & "|Save")
        Menu("ConvertAllPagesToPDFToolStripMenuItem")
        Using doc = PdfReader.Open(plainpdf, PdfDocumentOpenMode.Import)
            Assert.Equal(576, CInt(doc.Pages(1).Width.Point))   ' 800 px at 100 dpi
        End Using

        ' A GIF page saved as a TIFF.
        Dim gif As String = Path.Combine(dir, "page.gif")
        Page("GIF PAGE").Save(gif, Imaging.ImageFormat.Gif)
        viewer.openfile2(gif)
        Dim output As String = Path.Combine(dir, "x.tif")
        Answer(output & "|Save")
        Menu("SaveAsCurrentPageTIFFOrOtherFormatToolStripMenuItem")
        ' The GIF page becomes a one-page TIFF that keeps its full 800-pixel width.
        Assert.Equal(1, TiffPages(output))
        Assert.Equal(800, TiffInfo(output, 0).width)

        ' A crop shown, converted to PDF: its size at the page's 200 dpi.
        viewer.openfile2(tif)
        Menu("ToolStripButtonActual")
        Dim shown As Integer = CType(GetField(viewer, "PictureBox2"), PictureBox).Image.Width
        ' The selection is half the shown width by a quarter of it, starting at the top left.
        SetField(viewer, "rect", New Rectangle(0, 0, shown \ 2, shown \ 4))
        SetField(viewer, "lastMousex", shown \ 2)
        SetField(viewer, "lastMouseY", shown \ 4)
        Menu("CopyOrCropSelectedRectangleToolStripMenuItem")
        ' The crop is a page of its own: paging no longer reaches the file.
        Assert.False(CType(GetField(viewer, "ToolStripButtonNext"), ToolStripItem).Enabled)
        Dim pdf As String = Path.Combine(dir, "crop.pdf")
        Answer(pdf & "|Save")
        Menu("ConvertCurrentPageToPDFToolStripMenuItem")
        Using doc = PdfReader.Open(pdf, PdfDocumentOpenMode.Import)
            ' The crop keeps the page's 200 dpi, so its PDF width is pixels / 200 × 72 points. For
            ' example, 400 px gives 144 pt.
            Assert.Equal(CInt(CType(StartTests.G("img"), Bitmap).Width / 200 * 72), CInt(doc.Pages(0).Width.Point))
        End Using
    End Sub
End Class
