' Lets a user load a multi-page TIFF, then reorder, rotate and mark pages for deletion in a list,
' preview any page, and write the result to a new file or over the source. The list holds original
' one-based page numbers, with " DEL" appended to marked ones. arrayrotation keys angles by
' original zero-based page, so reordering keeps each page's rotation. Previews try GDI+ frame
' selection first and fall back to the native TIFF routines into vimage when that throws. On OK
' the list is copied into pages_array, and rearrangepages reads each kept page from the source,
' turns it and appends it to the output, through a temp file when source and output are the same
' path.
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing.Imaging

Public Class FormPages
    ''' <summary>
    ''' Frame dimension taken from the first entry of img_view's FrameDimensionsList on each GDI+
    ''' preview; SelectActiveFrame needs it to pick a page.
    ''' </summary>
    Dim oFDimension As FrameDimension
    Dim mastercreated As Boolean
    ''' <summary>
    ''' Abort request set by ButtonAbort after confirmation; rearrangepages checks it before each
    ''' kept page and resets it to False when it starts and when it leaves.
    ''' </summary>
    Dim stopvar As Boolean = False
    Dim licensecode As String = ""
    Dim msg_help As String
    Dim demoversion As Boolean

    Dim no_action As Boolean = False
    Dim savefilename As String 'output filename  
    ''' <summary>
    ''' Path the pages are actually written to: savefilename, or tempfile when the output is the
    ''' source file itself.
    ''' </summary>
    Dim savefilename_temp As String
    Dim tempfile As String 'if temp output file is different than actual file


    ''' <summary>
    ''' Source TIFF that every page is read from, both for previews and during the rewrite.
    ''' </summary>
    Dim currentfilename As String
    ''' <summary>
    ''' File path from the first command-line argument; Load keeps it only when the file exists, and
    ''' Activated uses it and clears it, so it is opened once.
    ''' </summary>
    Dim cmd As String
    ''' <summary>
    ''' True while code rebuilds or edits the list, so SelectedIndexChanged returns before enabling
    ''' Rotate and Delete and before loading a preview.
    ''' </summary>
    Dim loading As Boolean = False
    ''' <summary>
    ''' Rotation in degrees (0, 90, 180 or 270) per original zero-based page index. It follows the
    ''' page, not its list position, so moving page 7 to the top still uses arrayrotation(6).
    ''' </summary>
    Dim arrayrotation(99999) As Integer


    Public Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Opens the command-line file once the form is shown; because cmd is emptied right away, later
    ''' activations skip the whole block.
    ''' </summary>
    Private Sub FormPages_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If cmd <> "" Then
            Try
                Dim n As Integer
                Dim result As Integer
                Dim dpi As Integer
                StatusStrip1.Text = ""

                currentfilename = cmd
                ToolStripStatusLabelFilename.Text = currentfilename
                tempfile = ""
                cmd = ""

                ' The loop below reads nrpages after this call; any exception here is reported as
                ' a non-TIFF file and the list is left untouched.
                Try
                    'Get number of pages in file
                    result = tiffgetpageinfo(currentfilename, nrpages, dpi, 1)
                Catch ex As Exception
                    MessageBox.Show("Cannot open file.  Only TIFF files are supported.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                ' Every SetSelected call below raises SelectedIndexChanged, so without loading
                ' each page would be previewed in turn.
                loading = True
                ListBox2.Items.Clear()
                For n = 1 To nrpages
                    ListBox2.Items.Add(n)
                    ' Every page starts selected here, unlike after Select File; with more than
                    ' one item selected the move buttons stay disabled.
                    ListBox2.SetSelected(n - 1, True)
                Next
                loading = False


                ButtonOK.Enabled = True

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets dialog defaults and the small layout, and keeps the command-line file for Activated to
    ''' open.
    ''' </summary>
    Private Sub FormPages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        frmPages = New FormPages()

        OpenFileDialog1.InitialDirectory = "c:\"
        Label2.Text = "Before use, always back up all affected files." & ControlChars.CrLf & "Use with caution if file is open in other applications."

        Text = "Rearrange TIFF Pages  " & Application.ProductVersion.Substring(0, 4)

        SaveFileDialog1.Filter = "TIFF Files (*.tif)|*.tif|All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 0
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.CheckFileExists = False
        ' The overwrite question is asked by selectoutputfilename instead, together with the
        ' backup reminder.
        SaveFileDialog1.OverwritePrompt = False

        cmd = ""
        Dim param_array As String()

        ' GetCommandLineArgs holds the executable path at index 0, so an upper bound above 0 means
        ' at least one argument. Only the first is used, e.g. app.exe a.tif sets cmd to a.tif.
        If System.Environment.GetCommandLineArgs.GetUpperBound(0) > 0 Then
            param_array = System.Environment.GetCommandLineArgs()
            cmd = param_array(1)
        End If

        If cmd <> "" Then

            OpenFileDialog1.FileName = cmd
            ' A missing file clears cmd, so Activated does nothing instead of reporting an error.
            If File.Exists(cmd) = False Then
                cmd = ""
            End If
        End If

        'define initial size
        PictureBox1.Width = 204
        ' A picture box width of 204 is under 300, which the zoom handlers and showimage read as
        ' the small layout.
        PictureBox1.Height = 264
        Width = 386
        Height = 384
        ButtonOK.Top = 302
        ButtonAbort.Top = 302
        ButtonHelp.Left = 296
        LinkLabelZoom.Text = ""

    End Sub

    'Stop process
    Private Sub ButtonAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAbort.Click
        ' Only the flag is set; the running rewrite sees it after its next Application.DoEvents,
        ' so the stop takes effect at the next kept page, not in the middle of one.
        If MessageBox.Show("Are you sure you want to abort the process?", "Abort Process", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            stopvar = True
        End If
    End Sub

    'Rearrange pages
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim i As Integer
        Dim result As Boolean

        ' A cancelled dialog or a declined overwrite leaves savefilename empty, so nothing is
        ' written.
        result = selectoutputfilename()
        If result = False Or savefilename = "" Then
            Exit Sub

        End If
        ' Previews and the native buffer are released before writing. img_view comes from
        ' Image.FromFile, which keeps the source file locked while the image lives, and that lock
        ' would block deleting or replacing it.
        Try

            ' Dispose throws when no preview is shown, and the empty Catch absorbs that.
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        Catch ex As Exception

        End Try

        'Dispose jpg image
        If Not (img_view Is Nothing) Then
            img_view.Dispose()
            img_view = Nothing
        End If

        If Not (img Is Nothing) Then
            img.Dispose()
            img = Nothing
        End If

        'Free vbitmap
        If vimage.buffwidth <> 0 Then
            freeimage(vimage)
        End If

        ' pages_array gets one entry per list item in current order, each an original page number,
        ' possibly with the DEL suffix; e.g. list 3, 1, "2 DEL" writes page 3, then page 1, and
        ' skips page 2.
        ReDim pages_array(ListBox2.Items.Count - 1)
        Array.Clear(pages_array, 0, pages_array.GetUpperBound(0))
        'Load new rearrangement array
        For i = 0 To ListBox2.Items.Count - 1
            pages_array(i) = ListBox2.Items(i)
        Next

        savefilename_temp = savefilename

        'If input and output file same, use temp file as input file
        tempfile = ""
        ' The comparison ignores case. When the paths match, pages go to a fresh temp file, since
        ' writing straight into the source would change it while later pages are still being read
        ' from it.
        If currentfilename.ToLower = savefilename.ToLower Then
            tempfile = Path.GetTempFileName()
            savefilename_temp = tempfile
        End If

        ' DoEvents lets the dialog close and the form repaint before the long rewrite starts.
        Application.DoEvents()
        rearrangepages()
        Application.DoEvents()


    End Sub

    Private Sub ListBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ListBox2.SelectedItems.Count = 1 Then
            Button3.Enabled = True
            Button4.Enabled = True
            Button1.Enabled = True
        Else

            Button3.Enabled = False
            Button4.Enabled = False
            Button1.Enabled = False


        End If

    End Sub

    'Move page down
    Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Insert comes before RemoveAt, so the copy goes two places ahead: for items 1, 2, 3 with
        ' i = 0, inserting at 2 gives 1, 2, 1, 3, and removing index 0 leaves 2, 1, 3 with index 1
        ' selected. On the last item the condition blocks the move.
        Dim i As Integer = ListBox2.SelectedIndex
        Dim thedata As String
        loading = True

        If i < ListBox2.Items.Count - 1 Then
            ' The item is read as a String, so a moved page stays text such as "3" or "3 DEL"; the
            ' rest of the code reads either form through Val and IndexOf.
            thedata = ListBox2.SelectedItem
            ListBox2.Items.Insert(i + 2, thedata)
            ListBox2.Items.RemoveAt(i)
            ListBox2.SelectedIndex = i + 1
        End If

        loading = False
    End Sub

    'Move page up
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Inserting at i - 1 pushes the original to i + 1, which is why that index is removed: for
        ' 1, 2, 3 with i = 2, the insert gives 1, 3, 2, 3 and the removal leaves 1, 3, 2.
        Dim i As Integer = ListBox2.SelectedIndex
        Dim thedata As String
        loading = True
        If i > 0 Then
            thedata = ListBox2.SelectedItem
            ListBox2.Items.Insert(i - 1, thedata)
            ListBox2.Items.RemoveAt(i + 1)
            ListBox2.SelectedIndex = i - 1
        End If
        loading = False
    End Sub

    ''' <summary>
    ''' Restores the original order 1 to the current item count, which also clears every DEL mark
    ''' and every rotation. Marked pages still count, because they stay in the list.
    ''' </summary>
    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click

        Dim n As Integer
        Dim i As Integer = ListBox2.Items.Count
        loading = True

        ListBox2.Items.Clear()
        For n = 1 To i
            ListBox2.Items.Add(n)
        Next

        loading = False
        Button1.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False

        PictureBox1.Image = Nothing

        Array.Clear(arrayrotation, 0, 99999)

        PictureBox1.Image = Nothing

    End Sub

    ''' <summary>
    ''' Val drops any existing suffix before appending, so marking "3 DEL" again gives "3 DEL", not
    ''' "3 DEL DEL"; unlike ButtonDelete, this never un-deletes.
    ''' </summary>
    Private Sub ButtonDeleteSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteSelected.Click

        Dim n As Integer
        For n = 0 To ListBox2.Items.Count - 1
            If ListBox2.GetSelected(n) Then
                ListBox2.Items(n) = Val(ListBox2.Items(n)) & " DEL"
            End If
        Next

    End Sub

    ''' <summary>
    ''' As well as exactly one selection, this needs more than one item, since a one-page list has
    ''' nothing to move.
    ''' </summary>
    Private Sub ListBox2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.Click

        If ListBox2.Items.Count > 1 And ListBox2.SelectedItems.Count = 1 Then
            Button3.Enabled = True
            Button4.Enabled = True
            Button1.Enabled = True
        Else
            Button3.Enabled = False
            Button4.Enabled = False
            Button1.Enabled = False
        End If

    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub



    ''' <summary>
    ''' The move and set-position buttons need exactly one selection, because their handlers act on
    ''' SelectedIndex and SelectedItem alone.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged


        If ListBox2.SelectedItems.Count > 1 Then
            Button3.Enabled = False
            Button4.Enabled = False
            Button1.Enabled = False
        ElseIf ListBox2.SelectedItems.Count = 1 Then
            Button3.Enabled = True
            Button4.Enabled = True
            Button1.Enabled = True
        Else

            Button3.Enabled = False
            Button4.Enabled = False
            Button1.Enabled = False


        End If


        ' Code that rebuilds the list sets loading, so the method returns here for each
        ' programmatic change without loading a preview.
        If loading Then Exit Sub


        ButtonRotate.Enabled = True
        ButtonDelete.Enabled = True
        ' With no page selected there is nothing to preview.
        If ListBox2.SelectedIndex = -1 Then Exit Sub


        showimage()


    End Sub


    ''' <summary>
    ''' Previews the selected page, turned by its arrayrotation entry and scaled to fit PictureBox1.
    ''' GDI+ is tried first on the cached img_view; any exception there sends the page through the
    ''' native TIFF routines into vimage and then into img.
    ''' </summary>
    Public Sub showimage()
        Dim selectitem As Integer
        Dim ratio As Single

        Try

            ' img_view is opened once and reused for every preview; Select File and the rewrite
            ' dispose it and set it to Nothing, so the next preview reopens the current file.
            If img_view Is Nothing Then
                img_view = System.Drawing.Image.FromFile(currentfilename)
            End If

            ' The item's number, not its list position, picks the frame: an item "5 DEL" at the
            ' top of the list still previews zero-based frame 4.
            selectitem = Val(ListBox2.SelectedItem) - 1


            oFDimension = New FrameDimension(img_view.FrameDimensionsList(0))


            img_view.SelectActiveFrame(oFDimension, selectitem)
            ' The page is turned in a copy: libgdiplus keeps a turn of img_view across
            ' SelectActiveFrame, so the next preview would turn it again.
            Dim page As New Bitmap(img_view)


            'check rotation of image
            Select Case arrayrotation(selectitem)
                Case 0
                Case 90 'right
                    page.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case 180
                    page.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case 270
                    page.RotateFlip(RotateFlipType.Rotate270FlipNone)

            End Select


            ' The smaller ratio makes both sides fit. A 2550 x 3300 page in a 204 x 264 box gives
            ' 0.08 on both sides, so the thumbnail is 204 x 264. A turned 3300 x 2550 page gives
            ' min(0.0618, 0.1035), so about 204 x 158.
            ratio = Math.Min(PictureBox1.Width / page.Width, PictureBox1.Height / page.Height)

            ' Each GetThumbnailImage call makes a new bitmap, so the previous one is disposed
            ' before it is replaced.
            If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = page.GetThumbnailImage(page.Width * ratio, page.Height * ratio, Nothing, Nothing)
            ' page is a copy, so disposing it leaves img_view open for the next preview.
            page.Dispose()
        Catch ex As Exception
            'tif files
            Dim tifdata As TiffData
            Dim n, i, xsize, ysize, vbitcount As Integer
            Dim result As Integer
            Dim dpi As Integer
            Dim xdpi As Integer
            Dim ydpi As Integer
            Dim ratio2 As Single


            Try
                'Free vbitmap
                If vimage.buffwidth <> 0 Then
                    ' Any buffer left in vimage is freed before allocimage sizes it for this page.
                    freeimage(vimage)
                End If

                selectitem = Val(ListBox2.SelectedItem) - 1

                ' The width, length and bit count from tiffinfopagebyindex set the buffer size
                ' that loadtifpagebyindex then fills.
                result = tiffinfopagebyindex(currentfilename, tifdata, selectitem)
                xsize = tifdata.width
                ysize = tifdata.length
                vbitcount = tifdata.vbitcount

                'get resolution
                tiffgetxyresolutionpagebyindex(currentfilename, xdpi, ydpi, dpi, selectitem)


                result = allocimage(vimage, xsize, ysize, vbitcount) 'allocate image buffer

                result = loadtifpagebyindex(currentfilename, vimage, selectitem)


                If Not (img Is Nothing) Then
                    img.Dispose()
                    img = Nothing
                End If

                ' The bitmap from FromHbitmap is disposed at End Using; img is a new Bitmap built
                ' from it, so it stays valid afterwards.
                Using hbmp As Bitmap = System.Drawing.Bitmap.FromHbitmap(vimage.hBitmap)
                    img = New Bitmap(hbmp)
                End Using
                ' 90, 180 and 270 are RotateFlipType 1, 2 and 3.
                img.RotateFlip(arrayrotation(selectitem) \ 90)

                'set DPI
                img.SetResolution(xdpi, ydpi)

                'Set picture to display image
                ratio2 = Math.Min(PictureBox1.Width / img.Width, PictureBox1.Height / img.Height)

                PictureBox1.Image = img.GetThumbnailImage(img.Width * ratio2, img.Height * ratio2, Nothing, Nothing)


                ' Once img holds the pixels, the native buffer is not needed for display, so it is
                ' freed right away.
                If vimage.buffwidth <> 0 Then
                    freeimage(vimage)
                End If
            Catch ex2 As Exception
                ' When both paths fail, the zoom link is cleared and every preview buffer is
                ' released, and the method returns before the link text is set again.
                MessageBox.Show("Page cannot be displayed.", "Error Incompatible Format", MessageBoxButtons.OK)

                LinkLabelZoom.Text = ""

                If vimage.buffwidth <> 0 Then
                    freeimage(vimage)
                End If

                If Not (img Is Nothing) Then
                    img.Dispose()
                    img = Nothing
                End If
                Exit Sub
            End Try

        End Try

        ' The link names the action a click would take: a width under 300 is the small layout, so
        ' it offers Zoom In.
        If PictureBox1.Width < 300 Then
            LinkLabelZoom.Text = "Zoom In"
        Else
            LinkLabelZoom.Text = "Zoom Out"
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected item to a typed one-based position. The target is clamped against the
    ''' count before removal, which after removal is the append index: with 5 items, entering 9
    ''' gives 8, clamped to 4, and Insert(4) on the 4 remaining items appends it. Text that Val
    ''' cannot read gives 0, then -1, which is clamped to the top.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim oldpage As String
        Dim newpage As Integer
        Dim result As String
        oldpage = ListBox2.SelectedItem
        result = InputBox("Enter new location of page " & oldpage & "  (between 1 - " & ListBox2.Items.Count & ")." & ControlChars.CrLf & "You may enter a '?' for last page.", "")
        If result <> "" Then
            loading = True
            result = result.Trim
            If result = "?" Then
                newpage = ListBox2.Items.Count - 1
            Else
                newpage = Val(result) - 1
            End If
            If newpage < 0 Then newpage = 0
            If newpage > ListBox2.Items.Count - 1 Then newpage = ListBox2.Items.Count - 1
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
            ListBox2.Items.Insert(newpage, oldpage)
            Button1.Enabled = False
            Button3.Enabled = False
            Button4.Enabled = False
            PictureBox1.Image = Nothing

            loading = False
        End If

    End Sub

    ''' <summary>
    ''' Loads a new source: the rotation table is cleared first, the list is rebuilt with one
    ''' unselected item per page, previews and the native buffer are freed, and the window returns
    ''' to the small layout.
    ''' </summary>
    Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        Dim n As Integer
        Dim result As Integer
        Dim dpi As Integer
        Dim i As Integer

        Try
            StatusStrip1.Text = ""

            Array.Clear(arrayrotation, 0, 99999)


            OpenFileDialog1.Filter = "TIFF Files (*.tif)|*.tif|All Files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 0
            ' Multiselect is on, but only FileName, the first chosen file, is used.
            OpenFileDialog1.Multiselect = True
            OpenFileDialog1.Title = "Select a TIFF File."
            If ((OpenFileDialog1.ShowDialog() = DialogResult.OK)) Then
                currentfilename = OpenFileDialog1.FileName

                ToolStripStatusLabelFilename.Text = currentfilename

                tempfile = ""

            Else
                Exit Sub
            End If


            Try
                'Get number of pages in file
                result = tiffgetpageinfo(currentfilename, nrpages, dpi, 1)
            Catch ex As Exception
                MessageBox.Show("Cannot open file.  Only TIFF files are supported.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            loading = True
            ListBox2.Items.Clear()
            For n = 1 To nrpages
                ListBox2.Items.Add(n)
            Next
            loading = False

            ButtonOK.Enabled = True
            ' Rotate and Delete stay disabled until SelectedIndexChanged sees a selection made by
            ' the user.
            ButtonRotate.Enabled = False
            ButtonDelete.Enabled = False

            'Dispose jpg image
            If Not (img_view Is Nothing) Then
                img_view.Dispose()
                img_view = Nothing
            End If

            If Not (img Is Nothing) Then
                img.Dispose()
                img = Nothing
            End If



            'Free vbitmap
            If vimage.buffwidth <> 0 Then
                freeimage(vimage)
            End If
            PictureBox1.Image = Nothing
            PictureBox1.Width = 204
            PictureBox1.Height = 264
            Width = 386
            Height = 384
            ButtonOK.Top = 302
            ButtonAbort.Top = 302
            ButtonHelp.Left = 296
            ButtonDelete.Text = "Delete"

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Dim infomsg As String

        infomsg = ""
        infomsg = infomsg & "1. Make sure that the affected files are safely backed up."
        infomsg = infomsg & ControlChars.CrLf & "2. Click on 'Select File' button and select a multi-page TIFF file."
        infomsg = infomsg & ControlChars.CrLf & "3. Optionally, re-arrange page order.  Select a page and press Up/Down/Select buttons."
        infomsg = infomsg & ControlChars.CrLf & "4. To view image, click on page number.  "
        infomsg = infomsg & ControlChars.CrLf & "5. To rotate a page, slect the page, click on Rotate button and select rotation angle."
        infomsg = infomsg & ControlChars.CrLf & "6. To delete a page, select the page and click on the Delete button; click on Delete again to un-delete."
        infomsg = infomsg & ControlChars.CrLf & "7. To delete a range or a selection of pages, select the pages, then press 'Delete Selected Pages' button.  Hold down SHIFT while selecting a contiguous range or CTRL while selecting individual pages."
        infomsg = infomsg & ControlChars.CrLf & "8. Press OK button.  Specify output file name.  Press OK.  "
        infomsg = infomsg & ControlChars.CrLf & "9. Review output file.  "


        MessageBox.Show(infomsg, "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Copies a GDI+ bitmap into vimage and returns its bit count (1, 8 or 24), or -1 after showing
    ''' an error. Rows are written bottom-up: source row j lands at buffer row ysize - j - 1, so
    ''' with ysize 100, row 0 goes to offset 99 * buffwidth.
    ''' </summary>
    Function create_vimage(ByVal bmp As Bitmap) As Integer

        Dim bmd As System.Drawing.Imaging.BitmapData
        Dim i As Integer
        Dim xsize, ysize As Integer
        Dim vb As Integer
        Dim vbitcount As Integer
        Dim p As System.IntPtr
        Dim location As Integer
        Dim rect As System.Drawing.Rectangle

        Dim src, dest, j, n As Integer


        xsize = bmp.Width
        ysize = bmp.Height
        rect = New Rectangle(0, 0, xsize, ysize)

        Try
            ' 1 bpp and 8 bpp indexed bitmaps are copied in their own format; every other pixel
            ' format is locked as 24 bpp RGB, so GDI+ converts it during LockBits.
            If bmp.PixelFormat = Imaging.PixelFormat.Format1bppIndexed Then 'binary format
                bmd = bmp.LockBits(rect, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format1bppIndexed)
                p = bmd.Scan0
                location = p.ToInt32
                freeimage(vimage)
                vb = allocimage(vimage, xsize, ysize, 1)
                ' Source rows step by bmd.Stride and buffer rows by vimage.buffwidth, and each
                ' CopyData call is given only the row's pixel bytes, so neither side's padding is
                ' copied.
                n = bmd.Stride
                'Reverse image
                dest = vimage.ibuff
                ' For a width of 1700, each row copies 213 bytes.
                For j = 0 To ysize - 1
                    src = j * n
                    i = (ysize - j - 1) * vimage.buffwidth
                    ' A 1 bpp row holds (xsize + 7) \ 8 bytes; source rows step by Stride, which
                    ' is padded to 4 bytes.
                    CopyData(dest + i, location + src, (xsize + 7) \ 8)
                Next j

                vbitcount = 1
            ElseIf bmp.PixelFormat = Imaging.PixelFormat.Format8bppIndexed Then 'binary format
                bmd = bmp.LockBits(rect, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format8bppIndexed)
                p = bmd.Scan0
                location = p.ToInt32
                freeimage(vimage)
                vb = allocimage(vimage, xsize, ysize, 8)
                n = bmd.Stride
                'Reverse image
                dest = vimage.ibuff
                For j = 0 To ysize - 1
                    src = j * n
                    i = (ysize - j - 1) * vimage.buffwidth
                    CopyData(dest + i, location + src, xsize)
                Next j
                vbitcount = 8
            Else
                bmd = bmp.LockBits(rect, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format24bppRgb)
                p = bmd.Scan0
                location = p.ToInt32
                freeimage(vimage)
                vb = allocimage(vimage, xsize, ysize, 24)
                n = bmd.Stride
                'Reverse image
                dest = vimage.ibuff
                For j = 0 To ysize - 1
                    src = j * n
                    i = (ysize - j - 1) * vimage.buffwidth
                    ' 24 bpp rows hold three bytes per pixel, e.g. 1700 pixels give 5100 bytes.
                    CopyData(dest + i, location + src, xsize * 3)
                Next j

                vbitcount = 24
            End If

            ' The bits stay locked until the last CopyData has read from Scan0.
            bmp.UnlockBits(bmd)


            create_vimage = vbitcount
        Catch ex As Exception
            MessageBox.Show("Error CreateVimage", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            create_vimage = -1
        End Try


    End Function




    'Rearrange pages
    Sub rearrangepages()


        ' Writes every kept entry of pages_array, in list order, from currentfilename into
        ' savefilename_temp. Each page is loaded into vimage, turned by its rotation and appended
        ' with a save action chosen from its source compression. A temp file replaces savefilename
        ' only after the loop has written every page.
        Dim i As Integer
        Dim k As Integer
        Dim j As Integer
        Dim action As Integer
        Dim dpi As Integer
        Dim xsize As Integer
        Dim ysize As Integer
        Dim vbitcount As Integer
        Dim tifdata As TiffData
        Dim result As Integer
        Dim comp As Integer
        Dim xdpi, ydpi As Integer
        Dim hcopy

        Try

            'Dispose jpg image
            If Not (img_view Is Nothing) Then
                img_view.Dispose()
                img_view = Nothing
            End If

            If Not (img Is Nothing) Then
                img.Dispose()
                img = Nothing
            End If

            'Free vbitmap
            If vimage.buffwidth <> 0 Then
                freeimage(vimage)
            End If

            PictureBox1.Image = Nothing

            filename = savefilename_temp


            ' stopvar is reset so that an Abort answered before this run does not stop it at once.
            stopvar = False
            ButtonAbort.Enabled = True
            Dim tempstring As String
            Dim flagerror As Boolean
            Try

                Me.Cursor = Cursors.WaitCursor
                ProgressBar1.Visible = True
                ProgressBar1.Maximum = nrpages + 1
                flagerror = False
                'For each page
                If Val(pages_array(0)) <> -1 Then   'extract - selection 
                    For i = 0 To pages_array.GetUpperBound(0)
                        ' Marked entries are skipped without being written and without advancing
                        ' k, so the output holds only kept pages; flagerror records that one was
                        ' left out.
                        If pages_array(i).IndexOf("DEL") = -1 Then   'extract - selection 
                            ' j is the zero-based source page and also the key into arrayrotation:
                            ' entry "4" reads page index 3.
                            j = pages_array(i) - 1
                            ' Abort is honoured here, before the page is read. Pages already
                            ' written stay in a direct output file, while a temp file is deleted.
                            If stopvar Then
                                If Not (img Is Nothing) Then img.Dispose()
                                stopvar = False
                                ButtonAbort.Enabled = False
                                ProgressBar1.Visible = False
                                ToolStripStatusLabelFilename.Text = "Aborted"
                                Me.Cursor = Cursors.Default

                                stopvar = False
                                ButtonAbort.Enabled = False

                                'If temp file used and aborted, then delete temp file
                                If tempfile <> "" Then
                                    Try
                                        If tempfile.IndexOf("*") = -1 Then
                                            File.Delete(tempfile)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                                Exit Sub
                            End If
                            ProgressBar1.Value = i + 1
                            ToolStripStatusLabelFilename.Text = "Page " & i + 1

                            comp = -1

                            'Reload picture
                            If vimage.buffwidth <> 0 Then
                                freeimage(vimage)
                            End If

                            result = tiffinfopagebyindex(currentfilename, tifdata, j)

                            result = tiffgetxyresolutionpagebyindex(currentfilename, xdpi, ydpi, 2, j)

                            xsize = tifdata.width
                            ysize = tifdata.length
                            comp = tifdata.comp
                            vbitcount = tifdata.vbitcount

                            ' vimage is sized for the source page before loadtifpagebyindex fills
                            ' it.
                            result = allocimage(vimage, xsize, ysize, vbitcount) 'allocate image buffer
                            result = loadtifpagebyindex(currentfilename, vimage, j)

                            'rotate
                            hcopy = xdpi
                            ' A quarter turn swaps the sides, so the result goes into vimage2
                            ' sized ysize by xsize, and vimage is then reallocated with the
                            ' swapped size and filled by copyimage. hcopy holds xdpi for the swap:
                            ' 2550 x 3300 at 300 x 200 dpi becomes 3300 x 2550 at 200 x 300 dpi.
                            If arrayrotation(j) = 90 Or arrayrotation(j) = 270 Then
                                If vimage2.buffwidth <> 0 Then
                                    freeimage(vimage2)
                                End If
                                result = allocimage(vimage2, ysize, xsize, vbitcount)
                                result = zeroimage(255, vimage2)
                                If arrayrotation(j) = 90 Then
                                    ' rotate90 receives 0 for a 90 degree turn and 1 for 270.
                                    result = rotate90(0, vimage, vimage2)
                                Else
                                    result = rotate90(1, vimage, vimage2)
                                End If

                                If vimage.buffwidth <> 0 Then
                                    freeimage(vimage)
                                End If
                                Application.DoEvents()
                                'copy image
                                result = allocimage(vimage, ysize, xsize, vbitcount)
                                copyimage(vimage2, vimage)

                                'swap width xpdi&ypdi
                                xdpi = ydpi
                                ydpi = hcopy


                            ElseIf arrayrotation(j) = 180 Then
                                ' A half turn keeps the size, so rotate works in place on vimage.
                                result = rotate(180, vimage, vimage)
                            End If

                            'convert tif to tif with right comp
                            action = comp
                            If action = 4 Then
                                action = 84 'G4
                            ElseIf action = 6 Then
                                action = 86 'JPG
                            ElseIf action = 7 Then
                                action = 87 'Deflate
                            Else
                                action = 81 'G3
                            End If

                            ' A zero DPI falls back to 300 on that axis, so a page without
                            ' resolution data is still written with one.
                            If xdpi = 0 Then xdpi = 300
                            If ydpi = 0 Then ydpi = 300
                            tiffsetxyresolution(xdpi, ydpi, 2)
                            'add page num to create file
                            'if first time then copy create file
                            If k = 0 Then
                                ' k counts written pages and starts at 0, so the first write
                                ' passes -1 and each later one passes 0; deleted entries never
                                ' raise k, so a list that starts with deleted pages still begins
                                ' with -1.
                                result = savetifpage(savefilename_temp, vimage, action, -1)
                            Else
                                result = savetifpage(savefilename_temp, vimage, action, 0)
                            End If

                            ' A nonzero result stops the run at this page and deletes any temp
                            ' file, so a failed in-place rewrite leaves the source as it was.
                            If result <> 0 Then

                                ProgressBar1.Visible = False
                                Me.Cursor = Cursors.Default
                                MessageBox.Show("**Error encountered in file " & currentfilename & " Page " & j + 1, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                stopvar = False
                                ButtonAbort.Enabled = False

                                'If temp file used and aborted, then delete temp file
                                If tempfile <> "" Then
                                    Try
                                        If tempfile.IndexOf("*") = -1 Then
                                            File.Delete(tempfile)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If


                                Exit Sub


                            End If
                            k = k + 1
                            ' DoEvents after each page lets the progress bar repaint and lets an
                            ' Abort click set stopvar before the next page.
                            Application.DoEvents()
                        Else
                            ' flagerror disables OK once the run ends.
                            flagerror = True
                        End If
                    Next i
                End If

                'Dispose jpg image
                If Not (img_view Is Nothing) Then
                    img_view.Dispose()
                    img_view = Nothing
                End If

                If Not (img Is Nothing) Then
                    img.Dispose()
                    img = Nothing
                End If

                'Free vbitmap
                If vimage.buffwidth <> 0 Then
                    freeimage(vimage)
                End If

                PictureBox1.Image = Nothing


                ProgressBar1.Visible = False
                ToolStripStatusLabelFilename.Text = "Done"
                stopvar = False
                ButtonAbort.Enabled = False

                'If temp file used, then change temp file to target file.
                If tempfile <> "" Then
                    ' Only the in-place case gets here: the source is deleted and the temp file is
                    ' moved to its name. tempstring tells the error message which step failed, (A)
                    ' for the delete or (B) for the move.
                    tempstring = "(A)"
                    Try

                        If savefilename.IndexOf("*") = -1 Then
                            File.Delete(savefilename)
                        End If


                        tempstring = "(B)"


                        Application.DoEvents()
                        File.Move(savefilename_temp, savefilename)
                        ' The source now holds the written pages in list order, turned: the list
                        ' and the rotations start anew from it.
                        loading = True
                        ListBox2.Items.Clear()
                        For i = 1 To k
                            ListBox2.Items.Add(i)
                        Next
                        loading = False
                        ' nrpages becomes k, the number of pages actually written, which the next
                        ' rewrite uses for the progress bar's maximum.
                        nrpages = k
                        Array.Clear(arrayrotation, 0, 99999)

                        Application.DoEvents()
                    Catch ex As Exception

                        MessageBox.Show("****Error encountered saving file.  Make sure that the " & savefilename & " file is not open.  " & tempstring & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        If currentfilename.Length > 75 Then
                            ToolStripStatusLabelFilename.Text = Path.GetFileName(currentfilename)
                        Else
                            ToolStripStatusLabelFilename.Text = currentfilename
                        End If

                        ' flagerror is cleared, so OK stays enabled after a failed replace.
                        flagerror = False
                    End Try
                End If
                Me.Cursor = Cursors.Default
                If flagerror Then
                    ButtonOK.Enabled = False
                End If

            Catch ex As Exception

                'Dispose jpg image
                If Not (img_view Is Nothing) Then
                    img_view.Dispose()
                    img_view = Nothing
                End If

                If Not (img Is Nothing) Then
                    img.Dispose()
                    img = Nothing
                End If

                'Free vbitmap
                If vimage.buffwidth <> 0 Then
                    freeimage(vimage)
                End If

                PictureBox1.Image = Nothing


                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default
                stopvar = False
                ButtonAbort.Enabled = False
                'If temp file was used, then delete temp file
                If tempfile <> "" Then
                    ' Any exception in the loop deletes the temp file, which leaves the source
                    ' unchanged in the in-place case.
                    Try
                        If tempfile.IndexOf("*") = -1 Then
                            File.Delete(tempfile)
                        End If
                    Catch ex2 As Exception
                    End Try
                End If

                ' j + 1 is the one-based source page that was being handled when the exception
                ' occurred.
                MessageBox.Show("***Error encountered in file " & currentfilename & " Page " & j + 1 & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ' Above 75 characters only the file name is shown, e.g. a 90-character path shows
                ' just its final name.
                If currentfilename.Length > 75 Then
                    ToolStripStatusLabelFilename.Text = Path.GetFileName(currentfilename)
                Else
                    ToolStripStatusLabelFilename.Text = currentfilename
                End If
            End Try

        Catch ex As Exception
            MessageBox.Show("****Error " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'Select output file name
    Function selectoutputfilename() As Boolean


        ProgressBar1.Text = ""

        ' The dialog opens on the source file's folder and name, so accepting it as is targets the
        ' source itself and sends ButtonOK down the temp-file route.
        SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(currentfilename)
        SaveFileDialog1.FileName = Path.GetFileName(currentfilename)
        If ((SaveFileDialog1.ShowDialog() = DialogResult.OK)) Then


            savefilename = SaveFileDialog1.FileName

            'See if file exists 
            Dim msg As String

            ' Yes keeps the name; No or Cancel clears savefilename and returns False, and ButtonOK
            ' then writes nothing.
            If File.Exists(savefilename) Then
                msg = SaveFileDialog1.FileName & " file already exists.  OK to overwrite?" & ControlChars.CrLf & ControlChars.CrLf & "Always make sure that all affected files are safely backed up."
                If MessageBox.Show(msg, "Overwriting Existing File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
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


    ''' <summary>
    ''' Records the running executable's path under the current user's Software key each time the
    ''' form closes. CreateSubKey opens a key that already exists, so repeated closes reuse the same
    ''' vendor and program keys instead of failing.
    ''' </summary>
    Private Sub FormPages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing


        Dim RegKey As RegistryKey
        Dim SubKey As RegistryKey
        Dim NewSubKey As RegistryKey


        RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE", True)

        SubKey = RegKey.CreateSubKey("Daldanor Inc")
        NewSubKey = SubKey.CreateSubKey("RearrangeTIFFPages")

        RegKey.Close()
        SubKey.Close()
        NewSubKey.Close()


        ' The path is opened again, writable, because the keys created above were all closed.
        RegKey = Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\RearrangeTIFFPages", True)

        'Set the value.
        RegKey.SetValue("ApplicationPath", Application.ExecutablePath)


        RegKey.Close()


    End Sub


    ''' <summary>
    ''' Toggles between the small and large layouts, with a picture box width of 300 as the dividing
    ''' line, and redraws the preview at the new size. An empty picture box ignores the double
    ''' click.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick

        If PictureBox1.Image Is Nothing Then Exit Sub

        If PictureBox1.Width < 300 Then
            'bigger
            Width = 586
            Height = 644
            PictureBox1.Width = 400
            PictureBox1.Height = 520
            ButtonOK.Top = 562
            ButtonAbort.Top = 562
            ButtonHelp.Left = 496

        Else
            'smaller
            Width = 386
            Height = 384
            ' Shrinking gives a 200 x 260 box, a little smaller than the 204 x 264 of the starting
            ' layout, but both count as small.
            PictureBox1.Width = 200
            PictureBox1.Height = 260
            ButtonOK.Top = 302
            ButtonAbort.Top = 302
            ButtonHelp.Left = 296


        End If

        showimage()

    End Sub

    Private Sub NoRotationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoRotationToolStripMenuItem.Click
        ' Each rotation item stores an angle for the selected item's original page, e.g. item "6
        ' DEL" sets arrayrotation(5), then redraws the preview.
        arrayrotation(Val(ListBox2.SelectedItem) - 1) = 0
        showimage()
    End Sub

    Private Sub ClockwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClockwiseToolStripMenuItem.Click
        arrayrotation(Val(ListBox2.SelectedItem) - 1) = 90
        showimage()
    End Sub

    Private Sub CounterClockwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CounterClockwiseToolStripMenuItem.Click
        ' 270 is the counter-clockwise quarter turn, which rearrangepages passes to rotate90 as 1
        ' and showimage applies as Rotate270FlipNone.
        arrayrotation(Val(ListBox2.SelectedItem) - 1) = 270
        showimage()
    End Sub

    Private Sub UpsideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpsideToolStripMenuItem.Click
        arrayrotation(Val(ListBox2.SelectedItem) - 1) = 180
        showimage()
    End Sub

    Private Sub ButtonRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRotate.Click


        If ListBox2.SelectedIndex = -1 Then Exit Sub
        ' The menu opens 4 pixels below the button's bottom edge, in form coordinates.
        ContextMenuRotate.Show(Me, New Point(ButtonRotate.Left, ButtonRotate.Top + ButtonRotate.Height + 4))


    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Same toggle as the double click on the picture, reached through the Zoom In or Zoom Out text
    ''' that showimage sets.
    ''' </summary>
    Private Sub LinkLabelZoom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelZoom.LinkClicked

        If PictureBox1.Image Is Nothing Then Exit Sub

        If PictureBox1.Width < 300 Then
            'bigger
            Width = 586
            Height = 644
            PictureBox1.Width = 400
            PictureBox1.Height = 520
            ButtonOK.Top = 562
            ButtonAbort.Top = 562
            ButtonHelp.Left = 496

        Else
            'smaller
            Width = 386
            Height = 384
            PictureBox1.Width = 200
            PictureBox1.Height = 260
            ButtonOK.Top = 302
            ButtonAbort.Top = 302
            ButtonHelp.Left = 296


        End If

        showimage()

    End Sub

    ''' <summary>
    ''' Toggles the DEL mark on the first selected item only: "4" becomes "4 DEL", and "4 DEL" goes
    ''' back to 4.
    ''' </summary>
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim thevalue As String

        thevalue = ListBox2.SelectedItem
        If thevalue Is Nothing Then Exit Sub

        If thevalue.IndexOf("DEL") > -1 Then
            ListBox2.Items(ListBox2.SelectedIndex) = Val(thevalue)
        Else
            ListBox2.Items(ListBox2.SelectedIndex) = Val(thevalue) & " DEL"
        End If


    End Sub
End Class
