<Collection("forms")>
Public Class ScanTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in "N" form (32 hex digits, no hyphens) gives each test instance a folder of its
    ''' own.
    ''' </summary>
    ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "asc" & Guid.NewGuid().ToString("N"))
    ReadOnly feeder As String = Path.Combine(dir, "feeder")
    ReadOnly scan As New ArchiverNET.FormScanLite

    ' The feeder holds two pages, a PNG and a TIFF.
    Public Sub New()
        Directory.CreateDirectory(feeder)
        Page("PAGE A").Save(Path.Combine(feeder, "1.png"), Imaging.ImageFormat.Png)
        WriteTiff(Path.Combine(feeder, "2.tif"), 84, Page("PAGE B"))
        Environment.SetEnvironmentVariable("ARCHIVER_SCANNER_FEEDER", feeder)
        Answer()
        scan.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is disposed before the folder is deleted; the delete is recursive and removes
        ' the feeder and every output.
        scan.Dispose()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Sub ScanToTiffAppendsPagesAndOpens()
        Dim output As String = Path.Combine(dir, "scan.tif")
        Answer(output & "|Save")
        Click(scan, "ButtonScan_Click")
        ' Each of the two feeder pages becomes one TIFF page.
        Assert.Equal(2, TiffPages(output))
        Assert.Equal(24, TiffInfo(output, 0).vbitcount)
        Answer(output & "|Save", "Append")
        Click(scan, "ButtonScan_Click")
        Assert.Equal(4, TiffPages(output))
        Click(scan, "ButtonOpenfile_Click")
        ' The open button is expected to leave Tag as "Open" and newfilename as the file just
        ' scanned.
        Assert.Equal("Open", scan.Tag)
        Assert.Equal(output, scan.newfilename)
    End Sub

    <Fact>
    Sub ScanToPngNumbersItsFiles()
        Dim output As String = Path.Combine(dir, "scan.png")
        Answer(output & "|Save")
        Click(scan, "ButtonScan_Click")
        Assert.True(File.Exists(output))
        ' The first page takes the given name, and the second gets a four-digit number before the
        ' extension: scan.png, then scan0002.png.
        Assert.True(File.Exists(Path.Combine(dir, "scan0002.png")))
    End Sub

    <Fact>
    Sub AOneBitPageScannedKeepsItsPixels()
        ' The feeder's only page: 1 bit, 1700 pixels wide (8.5 inches at 200 dpi), a black band
        ' over white.
        Dim onebit As New Bitmap(1700, 200, Imaging.PixelFormat.Format1bppIndexed)
        Dim data As Imaging.BitmapData = onebit.LockBits(New Rectangle(0, 0, 1700, 200), Imaging.ImageLockMode.WriteOnly, onebit.PixelFormat)
        ' For 1700 pixels at 1 bit, a row needs 213 bytes, which rounds up to a stride of 216.
        Dim rows(data.Stride * 200 - 1) As Byte
        ' Bytes from row 50 on are set to all ones, which is white in the default two-colour
        ' palette; rows 0 to 49 stay zero, which is black.
        For i As Integer = data.Stride * 50 To rows.Length - 1
            rows(i) = 255
        Next
        Runtime.InteropServices.Marshal.Copy(rows, 0, data.Scan0, rows.Length)
        onebit.UnlockBits(data)
        Directory.Delete(feeder, True)
        Directory.CreateDirectory(feeder)
        onebit.Save(Path.Combine(feeder, "1.bmp"), Imaging.ImageFormat.Bmp)
        Dim output As String = Path.Combine(dir, "scan.bmp")
        Answer(output & "|Save")
        Click(scan, "ButtonScan_Click")
        ' Rows of 216 bytes (1700 bits rounded up to 4 bytes) behind a 62-byte header.
        Assert.Equal(62 + 200 * 216, New FileInfo(output).Length)
        Using page As New Bitmap(output)
            Assert.Equal(Color.Black.ToArgb(), page.GetPixel(5, 5).ToArgb())
            Assert.Equal(Color.White.ToArgb(), page.GetPixel(1690, 150).ToArgb())
        End Using
        ' Scanned to TIFF, each row keeps its last partial byte: the last column stays white.
        output = Path.Combine(dir, "scan.tif")
        Answer(output & "|Save")
        Click(scan, "ButtonScan_Click")
        Using page As New Bitmap(output)
            ' Column 1699 is bit 3 of byte 212, the byte that holds the last 4 pixels of the row.
            Assert.Equal(Color.White.ToArgb(), page.GetPixel(1699, 150).ToArgb())
        End Using
    End Sub

    <Fact>
    Sub NoFeederIsReported()
        Environment.SetEnvironmentVariable("ARCHIVER_SCANNER_FEEDER", Path.Combine(dir, "none"))
        Answer("OK")
        Click(scan, "ButtonScan_Click")
        ' The first text shown to the user must carry that message.
        Assert.Contains("ARCHIVER_SCANNER_FEEDER", Seen(0))
    End Sub
End Class
