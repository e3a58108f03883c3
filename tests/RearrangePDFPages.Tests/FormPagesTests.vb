Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

''' <summary>
''' Runs RearrangePDFPages.FormPages on a four-page PDF whose pages differ only in width, so any
''' saved order can be read back from the widths alone. Each test gets its own folder and form.
''' </summary>
<Collection("forms")>
Public Class FormPagesTests
    Implements IDisposable

    ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "rpp" & Guid.NewGuid().ToString("N"))
    ReadOnly source As String
    ReadOnly form As New RearrangePDFPages.FormPages

    ' Four pages told apart by their widths: 110, 120, 130 and 140 points.
    Public Sub New()
        Directory.CreateDirectory(dir)
        source = Path.Combine(dir, "source.pdf")
        Using doc As New PdfDocument
            For i As Integer = 1 To 4
                doc.AddPage().Width = PdfSharp.Drawing.XUnit.FromPoint(100 + 10 * i)
            Next
            doc.Save(source)
        End Using
        Answer()
        form.Show()
        Open(source)
    End Sub

    Sub Open(file As String)
        ' The form loads whatever file cmd names when it is activated. Setting cmd and raising
        ' Activated therefore loads this file.
        SetField(form, "cmd", file)
        Invoke(form, "FormPages_Activated", form, EventArgs.Empty)
    End Sub

    ' As a click on one entry does.
    Sub SelectOnly(index As Integer)
        ' Clearing first leaves only the given index selected.
        ListBox.ClearSelected()
        ListBox.SelectedIndex = index
    End Sub

    ReadOnly Property ListBox As ListBox
        Get
            Return GetField(form, "ListBox2")
        End Get
    End Property

    Function List() As String
        Return String.Join(",", ListBox.Items.Cast(Of Object).Select(Function(o) o.ToString()))
    End Function

    ' The output's pages, by their original numbers.
    Function Pages(file As String) As String
        Using doc = PdfReader.Open(file, PdfDocumentOpenMode.Import)
            ' This reverses the widths: (130 − 100) / 10 gives page 3.
            Return String.Join(",", doc.Pages.Cast(Of PdfPage).Select(Function(p) CInt((p.Width.Point - 100) / 10)))
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Sub SelectingAFileListsItsPages()
        Assert.Equal("1,2,3,4", List())
    End Sub

    <Fact>
    Sub MovesDeleteAndRefresh()
        SelectOnly(0)
        ' Button3 moves the selected page down and Button4 moves it up. The first delete marks
        ' page 1 with DEL, the second removes the mark, and Refresh restores file order.
        Click(form, "Button3_Click")
        Assert.Equal("2,1,3,4", List())
        SelectOnly(3)
        Click(form, "Button4_Click")
        Assert.Equal("2,1,4,3", List())
        SelectOnly(1)
        Click(form, "ButtonDeleteSelected_Click")
        Assert.Equal("2,1 DEL,4,3", List())
        Click(form, "ButtonDeleteSelected_Click")
        Assert.Equal("2,1,4,3", List())
        Click(form, "ButtonRefresh_Click")
        Assert.Equal("1,2,3,4", List())
    End Sub

    <Fact>
    Sub MoveToPositionEdgeCases()
        SelectOnly(0)
        ' Replies for the position: "?" and 9 send the page to the end, "x" sends it to the front,
        ' and 3 puts it in third place.
        Answer("?|OK")
        Click(form, "Button1_Click_1")
        Assert.Equal("2,3,4,1", List())
        SelectOnly(3)
        Answer("x|OK")
        Click(form, "Button1_Click_1")
        Assert.Equal("1,2,3,4", List())
        SelectOnly(0)
        Answer("9|OK")
        Click(form, "Button1_Click_1")
        Assert.Equal("2,3,4,1", List())
        SelectOnly(0)
        Answer("3|OK")
        Click(form, "Button1_Click_1")
        Assert.Equal("3,4,2,1", List())
    End Sub

    <Fact>
    Sub SaveWritesTheListOrderWithoutDeletedPages()
        SelectOnly(2)
        Answer("1|OK")
        Click(form, "Button1_Click_1")          ' 3,1,2,4
        SelectOnly(2)
        ' Page 2 is marked, so the save leaves it out, while the source keeps all four pages.
        Click(form, "ButtonDeleteSelected_Click")
        Dim output As String = Path.Combine(dir, "out.pdf")
        Answer(output & "|Save")
        Click(form, "ButtonOK_Click")
        Assert.Equal("3,1,4", Pages(output))
        Assert.Equal("1,2,3,4", Pages(source))
    End Sub

    <Fact>
    Sub SaveOverTheSourceGoesThroughATempFile()
        SelectOnly(3)
        Click(form, "ButtonDeleteSelected_Click")
        ' The temp folder's file count is taken before saving, so any temporary file left behind
        ' fails the test.
        Dim before As Integer = Directory.GetFiles(Path.GetTempPath()).Length
        Answer("Save", "Yes")
        Click(form, "ButtonOK_Click")
        ' The second message must be the overwrite question that the "Yes" reply answers.
        Assert.Contains("already exists", Seen(1))
        Assert.Equal("1,2,3", Pages(source))
        Assert.Equal(before, Directory.GetFiles(Path.GetTempPath()).Length)
    End Sub

    <Fact>
    Sub ViewFileHandsTheFileToTheOpenerAndSavingOverItStillWorks()
        ' The viewed file is not held open: saving over it afterwards still succeeds.
        Assert.Equal(source, Opened(dir, Sub() Click(form, "ButtonView_Click")))
        SelectOnly(0)
        Click(form, "ButtonDeleteSelected_Click")
        Answer("Save", "Yes")
        Click(form, "ButtonOK_Click")
        Assert.Equal("2,3,4", Pages(source))
    End Sub

    <Fact>
    Sub AFileOnTheCommandLineIsKeptForLoadingAndACancelledSelectionKeepsTheFile()
        ' Under the test runner the first argument is the test assembly, a file that exists.
        Using started As New RearrangePDFPages.FormPages
            started.Show()
            Assert.Equal(Environment.GetCommandLineArgs()(1), GetField(started, "cmd"))
        End Using
        Answer("Cancel")
        Click(form, "ButtonSelectFile_Click")
        Dim output As String = Path.Combine(dir, "out.pdf")
        Answer(output & "|Save")
        Click(form, "ButtonOK_Click")
        Assert.Equal("1,2,3,4", Pages(output))
    End Sub

    <Fact>
    Sub MovesWithNoPageSelectedDoNothing()
        ListBox.ClearSelected()
        Click(form, "Button3_Click")
        Click(form, "Button1_Click_1")
        Assert.Equal("1,2,3,4", List())
        Assert.Empty(Seen)
    End Sub

    <Fact>
    Sub AfterReplacingTheSourceOKWaitsForTheFileAgain()
        SelectOnly(0)
        Click(form, "Button3_Click")
        Answer("Save", "Yes")
        Click(form, "ButtonOK_Click")
        Assert.Equal("2,1,3,4", Pages(source))
        ' After the source is replaced, ButtonOK stays disabled until a file is loaded again.
        Assert.False(CType(GetField(form, "ButtonOK"), Button).Enabled)
    End Sub

    <Fact>
    Sub NonPdfFileGivesTheCodesMessage()
        Dim text As String = Path.Combine(dir, "note.pdf")
        File.WriteAllText(text, "not a pdf")
        Answer("OK")
        Open(text)
        ' A .pdf name is not enough; text content gets the form's own message.
        Assert.Contains("Only PDF files are supported", Seen(0))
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
        ' Closing stores the running executable's path as ApplicationPath for RearrangePDFPages.
        Assert.Equal(Application.ExecutablePath, RegistryValue("RearrangePDFPages", "ApplicationPath"))
    End Sub
End Class
