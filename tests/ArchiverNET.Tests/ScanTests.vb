<Collection("forms")>
Public Class ScanTests
    Implements IDisposable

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
        scan.Dispose()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Sub A17_ScanToTiffAppendsPagesAndOpens()
        Dim output As String = Path.Combine(dir, "scan.tif")
        Answer(output & "|Save")
        Click(scan, "ButtonScan_Click")
        Assert.Equal(2, TiffPages(output))
        Assert.Equal(24, TiffInfo(output, 0).vbitcount)
        Answer(output & "|Save", "Append")
        Click(scan, "ButtonScan_Click")
        Assert.Equal(4, TiffPages(output))
        Click(scan, "ButtonOpenfile_Click")
        Assert.Equal("Open", scan.Tag)
        Assert.Equal(output, scan.newfilename)
    End Sub

    <Fact>
    Sub A17_ScanToPngNumbersItsFiles()
        Dim output As String = Path.Combine(dir, "scan.png")
        Answer(output & "|Save")
        Click(scan, "ButtonScan_Click")
        Assert.True(File.Exists(output))
        Assert.True(File.Exists(Path.Combine(dir, "scan0002.png")))
    End Sub

    <Fact>
    Sub A17_NoFeederIsReported()
        Environment.SetEnvironmentVariable("ARCHIVER_SCANNER_FEEDER", Path.Combine(dir, "none"))
        Answer("OK")
        Click(scan, "ButtonScan_Click")
        Assert.Contains("ARCHIVER_SCANNER_FEEDER", Seen(0))
    End Sub
End Class
