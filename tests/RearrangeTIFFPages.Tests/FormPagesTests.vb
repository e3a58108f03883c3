''' <summary>
''' Checks RearrangeTIFFPages.FormPages on a three-page TIFF of mixed kinds, with 1-bit, 8-bit and
''' 24-bit pages at 200, 150 and 300 dpi, built page by page with the imaging library. Reordering,
''' rotation and deletion can then be traced through each saved page's size, depth, compression and
''' resolution. The constructor writes the file, sets cmd to it and raises Activated so the form
''' lists it. SelectOnly mimics a single click, and Info reads one page back as a string that tests
''' compare exactly. Dispose closes the form and deletes the per-test folder.
''' </summary>
<Collection("forms")>
Public Class FormPagesTests
    Implements IDisposable

    ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "rtp" & Guid.NewGuid().ToString("N"))
    ReadOnly source As String
    ReadOnly form As New RearrangeTIFFPages.FormPages

    ' Pages: 1-bit Group 4 80x120 at 200 dpi, 8-bit grey 100x60 at 150 dpi, 24-bit JPEG 120x90 at 300 dpi.
    Public Sub New()
        Directory.CreateDirectory(dir)
        source = Path.Combine(dir, "source.tif")
        AddPage(80, 120, 1, 200, 84, -1)
        AddPage(100, 60, 8, 150, 81, 0)
        AddPage(120, 90, 24, 300, 87, 0)
        Answer()
        form.Show()
        SetField(form, "cmd", source)
        Invoke(form, "FormPages_Activated", form, EventArgs.Empty)
    End Sub

    Sub AddPage(w As Integer, h As Integer, bpp As Integer, dpi As Integer, cmp As Integer, page As Integer)
        Dim img As imgdes
        ' The resolution is set before savetifpage so the page is written with it. Any non-zero
        ' result from the save fails the test.
        allocimage(img, w, h, bpp)
        zeroimage(200, img)
        tiffsetxyresolution(dpi, dpi, 2)
        Assert.Equal(0, savetifpage(source, img, cmp, page))
        freeimage(img)
    End Sub

    ' As a click on one entry does: the others are unselected without a preview.
    Sub SelectOnly(index As Integer)
        ' loading is true only around ClearSelected, so clearing makes no preview. It is false
        ' again before SelectedIndex changes, so the new page is previewed.
        SetField(form, "loading", True)
        ListBox.ClearSelected()
        SetField(form, "loading", False)
        ListBox.SelectedIndex = index
    End Sub

    Function List() As String
        Return String.Join(",", ListBox.Items.Cast(Of Object).Select(Function(o) o.ToString()))
    End Function

    ReadOnly Property ListBox As ListBox
        Get
            Return GetField(form, "ListBox2")
        End Get
    End Property

    Function Info(file As String, page As Integer) As String
        Dim t As TiffData, x, y, u As Integer
        Assert.Equal(0, tiffinfopagebyindex(file, t, page))
        tiffgetxyresolutionpagebyindex(file, x, y, u, page)
        ' The result reads like "120x80 1bit comp4 200x200dpi": width by length, bit depth,
        ' compression tag, then x and y dpi.
        Return t.width & "x" & t.length & " " & t.vbitcount & "bit comp" & t.comp & " " & x & "x" & y & "dpi"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Sub SelectingAFileListsItsPages()
        Assert.Equal("1,2,3", List())
        ' After loading, all three entries are selected.
        Assert.Equal(3, ListBox.SelectedItems.Count)
    End Sub

    <Fact>
    Sub PreviewShowsThePageAndZooms()
        SelectOnly(1)
        Dim box As PictureBox = GetField(form, "PictureBox1")
        Assert.NotNull(box.Image)
        ' The preview image is as wide as its box, and a zoom makes both 400 pixels wide.
        Assert.Equal(box.Width, box.Image.Width)
        Invoke(form, "LinkLabelZoom_LinkClicked", form, Nothing)
        Assert.Equal(400, box.Width)
        Assert.Equal(400, box.Image.Width)
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Sub SaveWritesRotatedReorderedPagesKeepingCompressionAndResolution()
        ' Page 1 (80x120) is turned clockwise to 120x80 and moved down to 2,1,3. Page 2 is then
        ' deleted, so the output holds the turned page 1 and page 3, each with its own compression
        ' and dpi.
        SelectOnly(0)
        Click(form, "ClockwiseToolStripMenuItem_Click")
        Click(form, "Button3_Click")                      ' 2,1,3
        SelectOnly(0)
        Click(form, "ButtonDelete_Click")                 ' 2 DEL,1,3
        Dim output As String = Path.Combine(dir, "out.tif")
        Answer(output & "|Save")
        Click(form, "ButtonOK_Click")
        Assert.Equal(2, TiffPages(output))
        Assert.Equal("120x80 1bit comp4 200x200dpi", Info(output, 0))
        Assert.Equal("120x90 24bit comp7 300x300dpi", Info(output, 1))
    End Sub

    <Fact>
    Sub ButtonsTwentyPixelsHighShowTheirCaptions()
        For Each name As String In {"ButtonRefresh", "ButtonDeleteSelected"}
            Dim button As Button = GetField(form, name)
            Using shot As New Bitmap(button.Width, button.Height)
                button.DrawToBitmap(shot, New Rectangle(0, 0, button.Width, button.Height))
                Dim dark As Integer = 0
                ' Dark pixels are counted inside a 4-pixel margin. More than 20 below brightness
                ' 0.3 means a caption was drawn.
                For x As Integer = 4 To button.Width - 5
                    For y As Integer = 4 To button.Height - 5
                        If shot.GetPixel(x, y).GetBrightness() < 0.3 Then dark += 1
                    Next
                Next
                Assert.True(dark > 20, name & " shows no caption")
            End Using
        Next
    End Sub

    <Fact>
    Sub PreviewShowsThePageWithItsOwnRotationOnly()
        Dim box As PictureBox = GetField(form, "PictureBox1")
        SelectOnly(1)                                     ' 100x60
        ' The 100x60 page turned clockwise is taller than wide. The turn must survive a zoom and a
        ' move to another page and back, and No Rotation makes the page wide again.
        Click(form, "ClockwiseToolStripMenuItem_Click")
        Assert.True(box.Image.Height > box.Image.Width)
        Invoke(form, "LinkLabelZoom_LinkClicked", form, Nothing)
        Assert.True(box.Image.Height > box.Image.Width)
        SelectOnly(0)
        SelectOnly(1)
        Assert.True(box.Image.Height > box.Image.Width)
        Click(form, "NoRotationToolStripMenuItem_Click")
        Assert.True(box.Image.Height < box.Image.Width)
    End Sub

    <Fact>
    Sub RotatedPageSwapsItsResolution()
        Dim img As imgdes
        ' This adds a 50x40 page at 100x200 dpi. After the reload it is first in the list, as the
        ' expected output shows.
        allocimage(img, 50, 40, 8)
        tiffsetxyresolution(100, 200, 2)
        savetifpage(source, img, 81, -1)
        freeimage(img)
        SetField(form, "cmd", source)
        Invoke(form, "FormPages_Activated", form, EventArgs.Empty)
        SelectOnly(0)
        ' The quarter turn swaps the sides, 50x40 to 40x50, and also the dpi, 100x200 to 200x100.
        Click(form, "CounterClockwiseToolStripMenuItem_Click")
        Dim output As String = Path.Combine(dir, "out.tif")
        Answer(output & "|Save")
        Click(form, "ButtonOK_Click")
        Assert.Equal("40x50 8bit comp1 200x100dpi", Info(output, 0))
    End Sub

    <Fact>
    Sub MovesAndDeleteMarks()
        SelectOnly(0)
        ' The selection follows the moved page, so down then up gives 2,1,3 and then 1,2,3.
        Click(form, "Button3_Click")
        Assert.Equal("2,1,3", List())
        Click(form, "Button4_Click")
        Assert.Equal("1,2,3", List())
        SelectOnly(2)
        Click(form, "Button4_Click")
        SelectOnly(1)
        ' ButtonDeleteSelected marks the page with DEL, and ButtonDelete clears that mark.
        Click(form, "ButtonDeleteSelected_Click")
        Assert.Equal("1,3 DEL,2", List())
        Click(form, "ButtonDelete_Click")
        Assert.Equal("1,3,2", List())
        SelectOnly(0)
        ' "?" sends the first page to the end, giving 3,2,1. "0" then brings the last page to the
        ' front, giving 1,3,2.
        Answer("?|OK")
        Click(form, "Button1_Click_1")
        Assert.Equal("3,2,1", List())
        SelectOnly(2)
        Answer("0|OK")
        Click(form, "Button1_Click_1")
        Assert.Equal("1,3,2", List())
        Click(form, "ButtonRefresh_Click")
        Assert.Equal("1,2,3", List())
    End Sub

    <Fact>
    Sub SaveOverTheSourceGoesThroughATempFile()
        ' The count is taken first, so a temporary file left behind changes it.
        Dim before As Integer = Directory.GetFiles(Path.GetTempPath()).Length
        SelectOnly(2)
        ' Page 3 is marked and left out, so the source shrinks to two pages with the 1-bit 200 dpi
        ' page still first.
        Click(form, "ButtonDelete_Click")
        Answer("Save", "Yes")
        Click(form, "ButtonOK_Click")
        Assert.Contains("already exists", Seen(1))
        Assert.Equal(2, TiffPages(source))
        Assert.Equal("80x120 1bit comp4 200x200dpi", Info(source, 0))
        Assert.Equal(before, Directory.GetFiles(Path.GetTempPath()).Length)
    End Sub

    <Fact>
    Sub AFileOnTheCommandLineIsKeptForLoadingAndACancelledSelectionKeepsTheFile()
        ' Under the test runner the first argument is the test assembly, a file that exists.
        Using started As New RearrangeTIFFPages.FormPages
            started.Show()
            Assert.Equal(Environment.GetCommandLineArgs()(1), GetField(started, "cmd"))
        End Using
        Answer("Cancel")
        Click(form, "ButtonSelectFile_Click")
        Assert.Equal("1,2,3", List())
        Dim output As String = Path.Combine(dir, "out.tif")
        Answer(output & "|Save")
        Click(form, "ButtonOK_Click")
        Assert.Equal(3, TiffPages(output))
    End Sub

    <Fact>
    Sub MovesAndDeleteNeedOneSelectedPage()
        ' The moves are disabled with two entries selected and also with none. ButtonDelete with
        ' nothing selected changes nothing and shows no message.
        ListBox.SetSelected(0, True)
        ListBox.SetSelected(1, True)
        Click(form, "ListBox2_Click1")
        Assert.False(CType(GetField(form, "Button3"), Button).Enabled)
        ListBox.ClearSelected()
        Click(form, "ListBox2_Click1")
        Assert.False(CType(GetField(form, "Button1"), Button).Enabled)
        Click(form, "ButtonDelete_Click")
        Assert.Equal("1,2,3", List())
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Sub AfterSavingOverTheSourceTheListIsTheNewFile()
        SelectOnly(0)
        Click(form, "ClockwiseToolStripMenuItem_Click")
        Click(form, "Button3_Click")                      ' 2,1,3
        Answer("Save", "Yes")
        Click(form, "ButtonOK_Click")
        ' The list is reloaded from the new file, so it reads 1,2,3 while page index 1 is the
        ' turned first page.
        Assert.Equal("1,2,3", List())
        Assert.Equal("120x80 1bit comp4 200x200dpi", Info(source, 1))
        ' Saving again writes the file as it now is.
        Answer("Save", "Yes")
        Click(form, "ButtonOK_Click")
        Assert.Equal("100x60 8bit comp1 150x150dpi", Info(source, 0))
        Assert.Equal("120x80 1bit comp4 200x200dpi", Info(source, 1))
    End Sub

    <Fact>
    Sub HelpShowsTheSteps()
        Answer("OK")
        Click(form, "ButtonHelp_Click")
        Assert.Contains("Select File", Seen(0))
    End Sub

    <Fact>
    Sub ClosingWritesTheApplicationPath()
        form.Close()
        ' Closing stores the running executable's path as ApplicationPath for RearrangeTIFFPages.
        Assert.Equal(Application.ExecutablePath, RegistryValue("RearrangeTIFFPages", "ApplicationPath"))
    End Sub
End Class
