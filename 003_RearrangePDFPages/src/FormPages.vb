' Lets the user load a PDF, reorder pages or mark them for deletion in a list of page numbers, and
' write a new PDF with only the kept pages, in list order. A file comes either from the first
' command-line argument, which Load stores and Activated then loads, or from the Select File
' dialog. Both fill ListBox2 with 1 to the page count. The move, delete and refresh buttons edit
' that list in place; each item is a 1-based source page number, optionally followed by " DEL". OK
' copies the list into pages_array, asks for an output name, then rearrangepages extracts the
' pages with PDF4NET and saves.
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Graphics
Imports O2S.Components.PDF4NET.Graphics.Graphics2D
Imports System.IO
Imports O2S.Components.PDF4NET.PDFFile
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.ComponentModel

Public Class FormPages

    Dim oFDimension As Imaging.FrameDimension
    Dim mastercreated As Boolean
    Dim licensecode As String = ""
    Dim msg_help As String
    Dim demoversion As Boolean
    Dim no_action As Boolean = False
    Dim savefilename As String
    ''' <summary>
    ''' Path that rearrangepages actually writes: either savefilename itself, or a temporary file
    ''' when output and source are the same path.
    ''' </summary>
    Dim savefilename_temp As String
    ''' <summary>
    ''' Temporary file path, set only when the output would overwrite the source; an empty value
    ''' means the save went straight to savefilename.
    ''' </summary>
    Dim tempfile As String
    Dim currentfilename As String
    ''' <summary>
    ''' File path taken from the command line in Load; Activated consumes it once and clears it.
    ''' </summary>
    Dim cmd As String
    Dim loading As Boolean = False
    Dim sourcedoc2 As O2S.Components.PDF4NET.PDFFile.PDFFile

    ''' <summary>
    ''' Nonzero once ButtonView has started a viewer; rearrangepages then tries to kill that process
    ''' before writing.
    ''' </summary>
    Dim handle_viewer As Int32
    Dim proc As New System.Diagnostics.Process
    Dim doc2 As O2S.Components.PDF4NET.PDFDocument

    ''' <summary>
    ''' Activated fires whenever the form gains focus, so clearing cmd right after reading it makes
    ''' the command-line file load only on the first activation.
    ''' </summary>
    Private Sub FormPages_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If cmd <> "" Then
            Try
                StatusStrip1.Text = ""
                currentfilename = cmd
                ToolStripStatusLabelFilename.Text = currentfilename
                tempfile = ""
                cmd = ""

                'count nr of pages
                Try
                    ' Opening the file with PDF4NET doubles as the check that it is a readable
                    ' PDF; any failure ends the load and leaves the list unchanged.
                    sourcedoc2 = PDFFile.FromFile(currentfilename)
                    nrpages = sourcedoc2.PagesCount
                Catch ex As Exception
                    MessageBox.Show("Cannot open file.  Only PDF files are supported.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

                loading = True
                ' Each list item starts as the integer page number, 1-based, matching the source
                ' order.
                ListBox2.Items.Clear()
                For i As Int32 = 1 To nrpages
                    ListBox2.Items.Add(i)
                Next
                loading = False
                ButtonOK.Enabled = True
                ButtonView.Enabled = True

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    Private Sub FormPages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenFileDialog1.InitialDirectory = "c:\"
        Label2.Text = "Before use, always back up " & vbNewLine & "all affected files."
        Me.Text = "Rearrange PDF Pages  " & Application.ProductVersion.Substring(0, 4)
        'setup save file dialog
        SaveFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf|All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 0
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.CheckFileExists = False
        ' Overwrite confirmation is done by hand in selectoutputfilename, so the dialog's own
        ' prompt is turned off.
        SaveFileDialog1.OverwritePrompt = False

        cmd = ""
        ' Index 0 is the executable, so an upper bound above 0 means at least one real argument;
        ' only the first is used.
        If System.Environment.GetCommandLineArgs().GetUpperBound(0) > 0 Then
            Dim CommandLineArgs() As String
            CommandLineArgs = System.Environment.GetCommandLineArgs()
            cmd = CommandLineArgs(1)
        End If

        If cmd <> "" Then
            OpenFileDialog1.FileName = cmd
            ' A path that does not exist is dropped here, so Activated sees an empty cmd and loads
            ' nothing.
            If Not File.Exists(cmd) Then
                cmd = ""
            End If
        End If

    End Sub


    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' One slot per list entry, deleted ones included; rearrangepages skips the entries marked
        ' DEL.
        ReDim pages_array(ListBox2.Items.Count - 1)
        Array.Clear(pages_array, 0, pages_array.GetUpperBound(0))

        For i As Integer = 0 To ListBox2.Items.Count - 1
            pages_array(i) = ListBox2.Items(i)
        Next

        Dim rc As Boolean = selectoutputfilename()
        If rc = False Or savefilename = "" Then
            Exit Sub
        End If
        savefilename_temp = savefilename
        tempfile = ""
        ' Case-insensitive comparison, so "A.pdf" and "a.pdf" both count as the source. The source
        ' must not be written while it is still being read, so output goes to a temp file that is
        ' moved into place afterwards.
        If currentfilename.ToLower = savefilename.ToLower Then
            tempfile = System.IO.Path.GetTempFileName()
            savefilename_temp = tempfile
        End If

        Application.DoEvents()
        rearrangepages()
        Application.DoEvents()
    End Sub
    Public Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        'move DOWN selected page number
        Dim i As Integer = ListBox2.SelectedIndex
        loading = True
        ' The last item cannot move down, and -1 means nothing is selected.
        If i > -1 And i < ListBox2.Items.Count - 1 Then
            Dim page As String = ListBox2.SelectedItem
            ' Inserting two places ahead and then removing the original lands the item one place
            ' down. For example, with [1,2,3] and i=0, the insert gives [1,2,1,3] and the removal
            ' gives [2,1,3].
            ListBox2.Items.Insert(i + 2, page)
            ListBox2.Items.RemoveAt(i)
            ListBox2.SelectedIndex = i + 1
        End If
        loading = False

    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim i As Integer = ListBox2.SelectedIndex
        loading = True
        'move UP selected page number
        If i > 0 Then
            ' Moving up reverses the move-down trick. With [1,2,3] and i=2, inserting at 1 gives
            ' [1,3,2,3], and removing index 3 gives [1,3,2].
            Dim page As String = ListBox2.SelectedItem
            ListBox2.Items.Insert(i - 1, page)
            ListBox2.Items.RemoveAt(i + 1)
            ListBox2.SelectedIndex = i - 1
        End If
        loading = False

    End Sub
    ''' <summary>
    ''' Because moves and deletions never change the item count, renumbering 1 to the count restores
    ''' the original order and clears every DEL mark.
    ''' </summary>
    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        'After refresh, you may undelete a previously deleted page.
        'renumber original page numbers
        Dim maxx = ListBox2.Items.Count
        loading = True
        ListBox2.Items.Clear()
        For i As Int32 = 1 To maxx
            ListBox2.Items.Add(i)

        Next
        loading = False
        Button1.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False

    End Sub

    Private Sub ButtonDeleteSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteSelected.Click
        Dim i As Integer
        ' Every selected item is toggled, so the same button both marks and unmarks pages.
        For i = 0 To ListBox2.Items.Count - 1
            If (ListBox2.GetSelected(i)) Then
                Dim page As String = ListBox2.Items(i)
                If page.IndexOf("DEL") > -1 Then
                    ' Val reads only the leading number, so "3 DEL" becomes 3 again.
                    ListBox2.Items(i) = Val(page) 'undelete
                Else
                    ListBox2.Items(i) = Val(page) & " DEL"
                End If
            End If
        Next

    End Sub

    Private Sub ListBox2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.Click
        ' Moving only makes sense with two or more pages, so the move buttons stay disabled for a
        ' single-page list.
        If ListBox2.Items.Count > 1 Then
            Button3.Enabled = True
            Button4.Enabled = True
            Button1.Enabled = True
        Else
            Button3.Enabled = False
            Button4.Enabled = False
            Button1.Enabled = False
        End If

    End Sub
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'move selected page to a position as specified
        Dim k As Int32
        Dim page As String
        Dim selectedpage As String = ListBox2.SelectedItem
        If selectedpage Is Nothing Then Exit Sub
        ' Cancelling the InputBox returns an empty string, which skips the move entirely.
        page = InputBox("Enter new location of page " & selectedpage & "  (between 1 - " & ListBox2.Items.Count & ")." & vbNewLine & "You may enter a '?' for last page.")
        If page <> "" Then
            loading = True
            page = page.Trim
            If page = "?" Then
                k = ListBox2.Items.Count - 1
            Else
                ' Non-numeric input gives Val 0, so k becomes -1 and is clamped to the first
                ' position below.
                k = Val(page) - 1
            End If
            If k < 0 Then
                k = 0
            End If
            ' Positions past the end clamp to the last slot; entering 10 in a five-item list gives
            ' k=9, which is clamped to 4.
            If k > ListBox2.Items.Count - 1 Then
                k = ListBox2.Items.Count - 1
            End If
            ' The removal comes before the insert, so k indexes the list without the moved item.
            ' The item keeps its text, including any DEL mark.
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
            ListBox2.Items.Insert(k, selectedpage)
            Button1.Enabled = False
            Button3.Enabled = False
            Button4.Enabled = False
            loading = False
        End If
    End Sub

    Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        Try

            StatusStrip1.Text = ""
            OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf|All Files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 0
            OpenFileDialog1.Multiselect = True
            OpenFileDialog1.Title = "Select a PDF File."

            Dim RC As Windows.Forms.DialogResult
            RC = OpenFileDialog1.ShowDialog()
            If RC = System.Windows.Forms.DialogResult.OK Then
                ' Multiselect is on, but only the first chosen file is used.
                currentfilename = OpenFileDialog1.FileName
                ToolStripStatusLabelFilename.Text = currentfilename
                tempfile = ""
            Else
                Exit Sub
            End If

            Try
                sourcedoc2 = PDFFile.FromFile(currentfilename)
                nrpages = sourcedoc2.PagesCount
            Catch ex As Exception
                MessageBox.Show("Cannot open file.  Only PDF files are supported.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            loading = True
            ListBox2.Items.Clear()
            For i As Int32 = 1 To nrpages
                ListBox2.Items.Add(i)
            Next
            loading = False
            ButtonOK.Enabled = True
            ButtonView.Enabled = True

            ' The document is opened here only to count pages; rearrangepages reopens the source
            ' by path when saving.
            sourcedoc2.Dispose()
            sourcedoc2 = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click

        Dim msg As String = ""
        msg &= "1. Make sure that the affected files are safely backed up."
        msg &= vbNewLine & "2. Click on 'Select File' button and select a multi-page PDF file."
        msg &= vbNewLine & "3. Optionally, re-arrange page order.  Select a page and press Up/Down/Select buttons."
        msg &= vbNewLine & "4. To view the pages, click on the 'View File' button.  Navigate thru the pages with the PDF viewer's Next/Prior buttons."
        msg &= vbNewLine & "5. To delete a page, a range or a selection of pages, select the page(s), then press 'Delete Selected Page(s)' button. Hold down SHIFT while selecting a contiguous range or CTRL while selecting individual pages. "
        msg &= vbNewLine & "6  To un-delete a page, select the page and click on the 'Delete Selected Page(s)' button again. "
        msg &= vbNewLine & "7. Press OK button.  Specify output file name.  Press OK.  "
        msg &= vbNewLine & "8. Review output file.  "


        MessageBox.Show(msg, "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Sub rearrangepages()
        'save pdf pages in sequence as re-arranged in listBox2
        Dim k As Int32
        Dim jj As Int32

        'kill of view process is one is running
        If handle_viewer <> 0 Then
            ' An exception from Kill, for example when the viewer has already exited, is ignored
            ' so the save can go on.
            Try
                proc.Kill()
            Catch ex As Exception

            End Try
        End If


        filename = savefilename_temp
        Dim deleted As Boolean = False
        Dim doc1 As PDFFile = Nothing
        Try
            Cursor = Cursors.WaitCursor

            ProgressBar1.Visible = True
            ' The maximum is the item count plus one, so the bar never fills completely, even when
            ' the last page is kept.
            ProgressBar1.Maximum = pages_array.GetUpperBound(0) + 2

            doc1 = PDFFile.FromFile(currentfilename)
            doc2 = New PDFDocument
            doc2.SerialNumber = "YOUR-PDF4NET-SERIAL-NUMBER"
            For jj = 0 To pages_array.GetUpperBound(0)
                If pages_array(jj).IndexOf("DEL") = -1 Then 'do not copy deleted pages
                    If pages_array(jj) <> -1 Then
                        ' Page numbers in the list are 1-based, while ExtractPage takes a 0-based
                        ' index, so page 3 is extracted as index 2.
                        k = Val(pages_array(jj)) - 1
                        ' Extract page i in a pdf page 
                        Dim page As PDFImportedPage = doc1.ExtractPage(k)
                        'paste extracted page
                        doc2.Pages.Add(page)
                        ToolStripStatusLabelFilename.Text = "Page " & k + 1 & " " & currentfilename
                    End If
                    ' The progress value advances only for kept pages; deleted entries skip this
                    ' update.
                    ProgressBar1.Value = jj + 1
                Else
                    deleted = True
                End If
            Next
            doc2.Save(savefilename_temp)

            If Not doc1 Is Nothing Then
                doc1.Dispose()
                doc1 = Nothing
            End If
            If Not doc2 Is Nothing Then
                doc2.Dispose()
                doc2 = Nothing
            End If
            Application.DoEvents()
            ProgressBar1.Visible = False
            ToolStripStatusLabelFilename.Text = "Done"


            If tempfile <> "" Then
                Try
                    'save temp file as original filename
                    If savefilename.IndexOf("*") = -1 Then
                        File.Delete(savefilename)
                    End If
                    Application.DoEvents()
                    ' Move fails if the target still exists, which is why the old source is
                    ' deleted first. The temp file then takes over the source's name.
                    File.Move(savefilename_temp, savefilename)
                    ' The source now holds the new order, so the list no longer describes it.
                    deleted = True
                    Application.DoEvents()
                Catch ex As Exception
                    MessageBox.Show("****Error encountered saving file.  Make sure that the " & savefilename & " file is not open. Close the PDF Viewer." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Paths longer than 75 characters are shortened to the bare file name in the
                    ' status bar.
                    If currentfilename.Length > 75 Then
                        ToolStripStatusLabelFilename.Text = Path.GetFileName(currentfilename)
                    Else
                        ToolStripStatusLabelFilename.Text = currentfilename
                    End If
                    deleted = False
                End Try
            End If
            ' The list still holds page numbers of the source. After a save that dropped pages or
            ' replaced the source, OK is disabled until a file is selected again.
            If deleted = True Then
                ButtonOK.Enabled = False
            End If
            Cursor = Cursors.Default


            ' Both documents were already disposed and set to Nothing above, so these checks only
            ' matter if that earlier cleanup was skipped.
            If Not doc1 Is Nothing Then
                doc1.Dispose()
                doc1 = Nothing
            End If
            If Not doc2 Is Nothing Then
                doc2.Dispose()
                doc2 = Nothing
            End If
        Catch ex As Exception
            ProgressBar1.Visible = False
            Cursor = Cursors.Default
            ' On failure, the half-written temp file is removed when one was in use; the source
            ' itself is untouched because it is replaced only after a successful save.
            If tempfile <> "" Then

                Try

                    'delete temp file
                    If tempfile.IndexOf("*") = -1 Then
                        File.Delete(tempfile)
                    End If
                Catch ex2 As Exception

                End Try
            End If
            ' k still holds the 0-based index of the last page attempted, so k + 1 names the page
            ' that was being processed when the error occurred.
            MessageBox.Show("***Error encountered in file " & currentfilename & " Page " & k + 1, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MsgBox(ex.Message)
            If currentfilename.Length > 75 Then
                ToolStripStatusLabelFilename.Text = Path.GetFileName(currentfilename)
            Else
                ToolStripStatusLabelFilename.Text = currentfilename
            End If
            If Not sourcedoc2 Is Nothing Then
                sourcedoc2.Dispose()
                sourcedoc2 = Nothing
            End If
            If Not doc1 Is Nothing Then
                doc1.Dispose()
                doc1 = Nothing
            End If

            If Not doc2 Is Nothing Then
                doc2.Dispose()
                doc2 = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns True with savefilename set when the user confirms a name. Cancelling the dialog, or
    ''' any answer other than Yes to the overwrite question, clears savefilename and returns False.
    ''' </summary>
    Function selectoutputfilename() As Boolean
        ProgressBar1.Text = ""
        SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(currentfilename)
        SaveFileDialog1.FileName = Path.GetFileName(currentfilename)
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            savefilename = SaveFileDialog1.FileName
            If System.IO.File.Exists(savefilename) = True Then
                Dim msg As String = SaveFileDialog1.FileName & " file already exists.  OK to overwrite?" & vbNewLine & vbNewLine & "Always make sure that all affected files are safely backed up."
                ' The question has three buttons, but only Yes accepts the name; No and Cancel
                ' both reject it.
                If MessageBox.Show(msg, "Overwriting Existing File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Return True
                Else
                    savefilename = ""
                    Return False
                End If
            Else
                Return True
            End If
        Else
            savefilename = ""
            Return False
        End If
    End Function

    Private Sub FormPages_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        'save registry key
        'create company registry folder

        Dim softwarekey As Microsoft.Win32.RegistryKey
        Dim companykey As Microsoft.Win32.RegistryKey
        Dim productkey As Microsoft.Win32.RegistryKey
        Dim productkey2 As Microsoft.Win32.RegistryKey
        ' The key is opened writable so that subkeys can be created under it.
        softwarekey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)

        'this line will create the company key
        companykey = softwarekey.CreateSubKey("Daldanor Inc")
        'this line will create the product key
        productkey = companykey.CreateSubKey("RearrangePDFPages")

        'Cleanup
        softwarekey.Close()
        companykey.Close()
        productkey.Close()

        ' CreateSubKey above ensures this path exists, so this reopen finds the product key even
        ' on the first run.
        productkey2 = Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\RearrangePDFPages", True)

        ' Stores the executable's full path under the current user's key each time the form
        ' closes.
        productkey2.SetValue("ApplicationPath", Application.ExecutablePath)
        productkey2.Close()
    End Sub

    Private Sub ButtonView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonView.Click


        ' Opens the source file, not the saved output, with the program registered for its
        ' extension, through the desktop's opener.
        proc.StartInfo.FileName = "xdg-open"
        ' Quotes keep a path with spaces as a single argument.
        proc.StartInfo.Arguments = """" & currentfilename & """"
        ' A nonzero handle tells rearrangepages that a viewer may still be running; Start returns
        ' False when no new process was started.
        If proc.Start() Then handle_viewer = proc.Handle
        ' Keeps this form above the viewer window that was just opened.
        Me.TopMost = True
    End Sub
End Class
