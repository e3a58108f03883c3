Imports PdfSharp.Pdf.IO

<Collection("forms")>
Public Class ViewerTests
    Implements IDisposable

    ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "avw" & Guid.NewGuid().ToString("N"))
    ReadOnly tif As String
    ReadOnly viewer As ArchiverNET.FormViewer

    ' Three 1-bit Group 4 pages at 200 dpi.
    Public Sub New()
        Directory.CreateDirectory(dir)
        tif = Path.Combine(dir, "three pages.tif")
        WriteTiff(tif, 84, Page("FIRST PAGE"), Page("SECOND PAGE"), Page("THIRD PAGE"))
        Answer()
        viewer = New ArchiverNET.FormViewer
        viewer.Show()
        viewer.openfile2(tif)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        viewer.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Function CurrentPage() As Integer
        Return GetField(viewer, "currentpage")
    End Function

    Sub Menu(item As String)
        CType(GetField(viewer, item), ToolStripItem).PerformClick()
    End Sub

    <Fact>
    Sub A9_PagingStaysWithinTheFile()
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
        Answer("3|OK")
        Menu("SelectPageToolStripMenuItem")
        Assert.Equal(2, CurrentPage())
        Assert.Contains("Page 3", CType(GetField(StartTests.G("frmMDI"), "ToolStripStatusLabelPage"), ToolStripItem).Text)
    End Sub

    <Fact>
    Sub A9_RotationSwapsTheSidesAndSizeModesScale()
        Dim picture As PictureBox = GetField(viewer, "PictureBox2")
        Menu("ToolStripButtonActual")
        Dim actual As Size = picture.Size
        Menu("RotateClockwiseToolStripMenuItem")
        Assert.Equal(New Size(600, 800), CType(StartTests.G("img"), Bitmap).Size)
        Assert.True(actual.Width > actual.Height And picture.Width < picture.Height)
        Menu("ToolStripButtonFit")
        Dim panel As Panel = GetField(viewer, "Panel1")
        Assert.True(picture.Height <= panel.Height)
        Dim fitted As Integer = picture.Width
        Menu("ZoomInToolStripMenuItem")
        Assert.True(picture.Width > fitted)
    End Sub

    <Fact>
    Sub A10_SaveARangeOfPagesKeepsTheirCompression()
        Dim output As String = Path.Combine(dir, "range.tif")
        Answer("2-3|OK", output & "|Save")
        Menu("SaveAsRangeOfPagesTIFFToolStripMenuItem")
        Assert.Equal(2, TiffPages(output))
        Assert.Equal(4, TiffInfo(output, 1).comp)
        ' Saving again over it appends when FormSave says so.
        Answer("1-1|OK", output & "|Save", "Append")
        Menu("SaveAsRangeOfPagesTIFFToolStripMenuItem")
        Assert.Equal(3, TiffPages(output))
    End Sub

    <Fact>
    Sub A11_ConvertAllPagesToAnEncryptedPdf()
        Dim pdf As String = Path.Combine(dir, "out.pdf")
        Dim dialog As SaveFileDialog = GetField(viewer, "SaveFileDialog3")
        dialog.FilterIndex = 2
        Answer(pdf & "|Save", "secret|OK")
        Menu("ConvertAllPagesToPDFToolStripMenuItem")
        Using doc = PdfReader.Open(pdf, "secret", PdfDocumentOpenMode.Import)
            Assert.Equal(3, doc.PageCount)
            Assert.Equal(288, CInt(doc.Pages(0).Width.Point))   ' 800 px at 200 dpi is 4 inches
        End Using
        Assert.ThrowsAny(Of Exception)(Sub() PdfReader.Open(pdf, "wrong", PdfDocumentOpenMode.Import))
    End Sub

    <Fact>
    Sub A12_CropOfA1BitPageStays1BitAndSavesAsATiffSection()
        SetField(viewer, "rect", New Rectangle(0, 0, 200, 100))
        SetField(viewer, "lastMousex", 200)
        SetField(viewer, "lastMouseY", 100)
        Menu("ToolStripButtonActual")
        Dim section As String = Path.Combine(dir, "section.tif")
        Answer(section & "|Save")
        Menu("SaveSectionToolStripMenuItem")
        Assert.Equal(1, TiffPages(section))
        Assert.Equal(1, TiffInfo(section, 0).vbitcount)
        Assert.Equal(CInt(200 * 800 / CType(GetField(viewer, "PictureBox2"), PictureBox).Image.Width), TiffInfo(section, 0).width)
        Answer(section & "|Save", "Append")
        Menu("SaveSectionToolStripMenuItem")
        Assert.Equal(2, TiffPages(section))
    End Sub

    <Fact>
    Sub A13_PostOcrTextOfTheSelectionIntoTheField()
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

        Assert.Contains("FIRST PAGE", box.Text)
        Assert.Contains("DEMO VERSION", box.Text)
    End Sub

    <Fact>
    Sub A14_CopyThePageAndTheFileName()
        Clipboard.Clear()
        Menu("CopyFullPageToClipboardToolStripMenuItem")
        Assert.True(Clipboard.ContainsImage())
        Menu("CopyFileNameToClipboardToolStripMenuItem")
        Assert.Equal(tif, Clipboard.GetText())
    End Sub
End Class
