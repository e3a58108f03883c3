' Runs a small scanning window that takes pages from a TWAIN source through VSTwain and writes
' them to a file the user picks. Load and selectscanner open a data source. ButtonScan_Click asks
' for a file name and picks a path by its extension: scanbitmap saves each page as its own image
' file, and scantiff copies each page into victor.vimage with create_vimage and writes it as a
' TIFF page through victor. The shared fields scannedimage, comphex, append and pagecounter tie
' scantiff to create_vimage, so create_vimage may run only while scannedimage holds the current
' page. After a scan, newfilename holds the chosen path, and Open File closes the form with Tag
' set to "Open".
Imports System.IO

Public Class FormScanLite

    ''' <summary>
    ''' The page acquired most recently. Each loop pass disposes the previous page before fetching
    ''' the next, and create_vimage reads its pixels from here.
    ''' </summary>
    Dim scannedimage As Bitmap
    Dim filename As String
    ''' <summary>
    ''' Compression code passed to victor.savetifpage. scantiff sets it to 84 for 1-bit pages and 81
    ''' for all others.
    ''' </summary>
    Dim comphex As Integer
    Dim resolutionx As Integer
    Dim resolutiony As Integer
    ''' <summary>
    ''' Set to True only when the user picks Append in scantiff. Together with pagecounter it
    ''' decides the last argument of the first savetifpage call.
    ''' </summary>
    Dim append As Boolean = False
    Dim pagecounter As Integer = 0
    Dim rcode As Integer
    Dim frmsave As FormSave
    Dim defaultdir As String
    Dim defaultfile As String
    ''' <summary>
    ''' Holds the command-line arguments after the executable path, each followed by a space.
    ''' </summary>
    Dim cmd As String
    Public Event ScanCompleted As Vintasoft.Twain.VSTwain.ProgressChangedEventHandler
    ''' <summary>
    ''' Cleared at the start of each scan and set to the chosen path once a scan loop ends.
    ''' </summary>
    Public newfilename As String
    ''' <summary>
    ''' Set from outside this form. When it is not empty, its folder and name fill in the save
    ''' dialog.
    ''' </summary>
    Public currentfilename As String

    Private Sub FormScanLite_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Releases the open data source whichever way the form is closed.
        VSTwain1.CloseDataSource()
    End Sub

    Private Sub FormScanLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim licensing As Vintasoft.Twain.TwainGlobalSettings = New Vintasoft.Twain.TwainGlobalSettings()
        Dim licenseKey As String = "YOUR_LICENSE_KEY"
        licensing.Register("Sample Company", "scanuser@example.com", licenseKey)

        VSTwain1 = New Vintasoft.Twain.VSTwain()
        Dim labeltext As String

        labeltext = "This is a simplified version"
        labeltext = labeltext & vbCrLf & "of the scanning program"
        labeltext = labeltext & vbCrLf & "intended for occasional"
        labeltext = labeltext & vbCrLf & "scanning needs. For bulk "
        labeltext = labeltext & vbCrLf & "scanning use the full"
        labeltext = labeltext & vbCrLf & "scanning program."
        Label1.Text = labeltext

        Dim s As String
        Dim counter As Integer

        Try

            ' Index 0 of GetCommandLineArgs is the executable path, so counter skips it. With
            ' arguments a and b, cmd becomes "a b ".
            If Environment.GetCommandLineArgs.GetUpperBound(0) > 0 Then
                For Each s In Environment.GetCommandLineArgs
                    If counter > 0 Then
                        cmd = cmd & s & " "
                    End If
                    counter = counter + 1
                Next
            End If

            VSTwain1 = New Vintasoft.Twain.VSTwain()

            ' A StartDevice failure is ignored here. A failure in any later step falls to the
            ' outer Catch, which also ignores it, so the form still opens.
            Try
                VSTwain1.StartDevice()
            Catch ex As Exception

            End Try
            Me.Text = "Simple Scan"

            ' SourceIndex is the current source, and its product name is shown in the status bar.
            ToolStripStatusLabelScanner.Text = " Scanner: " & VSTwain1.GetSourceProductName(VSTwain1.SourceIndex)
            VSTwain1.DisableAfterAcquire = False
            VSTwain1.OpenDataSource()
            VSTwain1.Parent = Me
        Catch ex As Exception
        End Try

    End Sub


    Private Sub ButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelect.Click
        selectscanner()
    End Sub
    ''' <summary>
    ''' Closes the current source and lets the user choose another. It then starts a new VSTwain
    ''' instance and opens its source in the same steps Load uses. Only TwainException is caught
    ''' here.
    ''' </summary>
    Public Sub selectscanner()
        Try
            VSTwain1.CloseDataSource()
            ' The Scan button is enabled before the selection dialog, so it stays enabled even if
            ' the later steps throw.
            ButtonScan.Enabled = True
            VSTwain1.SelectSource()
            VSTwain1 = New Vintasoft.Twain.VSTwain()
            Try
                VSTwain1.StartDevice()
            Catch ex As Exception

            End Try
            ToolStripStatusLabelScanner.Text = " Scanner: " & VSTwain1.GetSourceProductName(VSTwain1.SourceIndex)
            VSTwain1.DisableAfterAcquire = False
            VSTwain1.OpenDataSource()
            VSTwain1.Parent = Me
        Catch ex As Vintasoft.Twain.TwainException

        End Try


    End Sub
    Private Sub ButtonScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonScan.Click

        ' Clears the preview, Tag and newfilename so that nothing from a previous scan is left
        ' once this one starts.
        PictureBox1.Image = Nothing
        Me.Tag = ""
        newfilename = ""
        ButtonOpenfile.Enabled = False
        Dim extension As String
        Dim flag As Boolean
        Try

            ' scantiff and scanbitmap close the source when their loop ends, so it is opened again
            ' for each scan. A TwainException ends the click with a message.
            VSTwain1.OpenDataSource()
        Catch ex As Vintasoft.Twain.TwainException
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        VSTwain1.ShowUI = True
        VSTwain1.DisableAfterAcquire = False

        ' When currentfilename is empty, defaultdir and defaultfile keep the values from the
        ' previous scan. If the folder no longer exists, only the file name is cleared.
        If currentfilename <> "" Then
            Try
                defaultdir = System.IO.Path.GetDirectoryName(currentfilename)
                defaultfile = System.IO.Path.GetFileName(currentfilename)
                If System.IO.Directory.Exists(defaultdir) = False Then
                    defaultfile = ""
                End If
            Catch ex As Exception

            End Try
        End If

        Try
            SaveFileDialog1.Filter = "All Files (*.*)|*.*|TIFF Files (*.tif)|*.tif"
            ' Index 2 selects the TIFF entry of the filter.
            SaveFileDialog1.FilterIndex = 2
            SaveFileDialog1.CheckFileExists = False
            ' scantiff and scanbitmap ask their own questions about existing files, so the dialog
            ' does not prompt.
            SaveFileDialog1.OverwritePrompt = False
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.DefaultExt = ".tif"
            SaveFileDialog1.InitialDirectory = defaultdir
            SaveFileDialog1.FileName = defaultfile
        Catch ex As Exception

        End Try

        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        Else
            filename = SaveFileDialog1.FileName
        End If
        extension = System.IO.Path.GetExtension(filename) ' gets extension of the file name.
        extension = extension.ToLower

        flag = False

        ' Only these four lower-cased extensions go to scanbitmap; .tif, .jpeg or any other
        ' extension goes to scantiff. For example, "Scan.JPG" becomes ".jpg" and runs scanbitmap.
        If extension = ".bmp" Or extension = ".png" Or extension = ".gif" Or extension = ".jpg" Then
            flag = scanbitmap(filename)
        Else
            flag = scantiff(filename)
        End If

    End Sub

    ''' <summary>
    ''' Writes every acquired page into one TIFF file and returns False only when the user declines
    ''' at the existing-file prompt. It returns True after the loop even if cleanup throws.
    ''' </summary>
    Public Function scantiff(ByVal filename As String) As Boolean
        append = False
        pagecounter = 0
        If System.IO.File.Exists(filename) Then
            frmsave = New FormSave
            frmsave.TopMost = True
            frmsave.BringToFront()
            frmsave.Label1.Text = filename & " file already exists. " & vbCrLf & "Please select an option."
            frmsave.Tag = ""
            ' FormSave reports the choice through its Tag. Any value other than the three handled
            ' here, such as the empty string left when the window is simply closed, cancels the
            ' scan.
            frmsave.ShowDialog()
            If frmsave.Tag = "Cancel" Then
                Return False
            ElseIf frmsave.Tag = "Append" Then
                append = True
            ElseIf frmsave.Tag = "Overwrite" Then 'overwrite

            Else
                Return False
            End If
        End If

        Application.DoEvents()

        ' Each True result from AcquireModal is handled as one page. An exception on a page shows
        ' a message, and the loop goes on with the next page.
        While VSTwain1.AcquireModal

            Try
                If scannedimage Is Nothing = False Then
                    scannedimage.Dispose()
                    scannedimage = Nothing
                End If

                scannedimage = VSTwain1.GetCurrentImage()
                Application.DoEvents()

                resolutionx = scannedimage.HorizontalResolution
                Dim width As Integer = PictureBox1.Width
                ' The preview keeps the page's aspect ratio. A 2480 x 3508 page in a
                ' 400-pixel-wide box gives 400 * 3508 / 2480, about 565.8, which is converted to
                ' an integer on the call.
                Dim height As Single = (width) * (scannedimage.Height / scannedimage.Width)
                If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
                PictureBox1.Image = scannedimage.GetThumbnailImage(width, height, Nothing, Nothing)
                resolutiony = scannedimage.VerticalResolution
                If Not scannedimage Is Nothing Then
                    ' The code is chosen per page, so a file can mix 1-bit pages under 84 with
                    ' other pages under 81.
                    If scannedimage.PixelFormat = System.Drawing.Imaging.PixelFormat.Format1bppIndexed Then
                        comphex = 84
                    Else
                        comphex = 81
                    End If
                    ' Fills victor.vimage from scannedimage, so it must run before the resolution
                    ' is set and the page is saved.
                    create_vimage()
                    Application.DoEvents()
                    victor.tiffsetxyresolution(resolutionx, resolutiony, 2)
                    ' The first page of a new or overwritten file passes -1 as the last argument.
                    ' The first page in append mode and every later page pass 0. If the first save
                    ' with comphex throws, it is tried once more with 81.
                    If pagecounter = 0 Then
                        If append = True Then

                            Try
                                rcode = victor.savetifpage(filename, victor.vimage, comphex, 0)

                            Catch ex As Exception
                                rcode = victor.savetifpage(filename, victor.vimage, 81, 0)
                            End Try
                        Else
                            Try
                                rcode = victor.savetifpage(filename, victor.vimage, comphex, -1)

                            Catch ex As Exception
                                rcode = victor.savetifpage(filename, victor.vimage, 81, -1)
                            End Try
                        End If
                    Else
                        rcode = victor.savetifpage(filename, victor.vimage, comphex, 0)
                    End If
                    ' Counts pages written during this scan only, not pages already in an appended
                    ' file.
                    pagecounter += 1
                End If
                Application.DoEvents()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End While
        ButtonOpenfile.Enabled = True
        newfilename = filename
        Try
            If Not scannedimage Is Nothing Then
                scannedimage.Dispose()
                scannedimage = Nothing
            End If

            ' A nonzero buffwidth is taken as the sign that vimage holds a buffer that needs
            ' freeing.
            If victor.vimage.buffwidth <> 0 Then
                victor.freeimage(victor.vimage)
            End If

            VSTwain1.CloseDataSource()
            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Saves each acquired page as a separate file in the format given by its extension. The first
    ''' page uses the chosen name and later pages get a four-digit suffix.
    ''' </summary>
    Public Function scanbitmap(ByVal filename As String) As Boolean
        Dim str As String
        Dim pagenumber As Integer
        Dim createnewfile As Boolean
        If File.Exists(filename) Then
            str = filename & " file already exists.  OK to overwrite the file? Warning:  If overwritten, original file cannot be recovered.?"
            ' Only Yes goes on. No and Cancel both return before anything is acquired.
            If MessageBox.Show(str, "Overwrite file", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                Return False
            End If
        End If

        Application.DoEvents()
        pagenumber = 0
        createnewfile = False
        While VSTwain1.AcquireModal

            Try
                Dim createdfilename As String = ""
                createnewfile = False
                If Not scannedimage Is Nothing Then
                    scannedimage.Dispose()
                    scannedimage = Nothing
                End If
                scannedimage = VSTwain1.GetCurrentImage()
                Application.DoEvents()
                If Not scannedimage Is Nothing Then
                    Dim width As Integer = PictureBox1.Width
                    Dim height As Single = (width) * (scannedimage.Height / scannedimage.Width)
                    If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
                    PictureBox1.Image = scannedimage.GetThumbnailImage(width, height, Nothing, Nothing)
                End If

                If pagenumber > 0 Then
                    Dim pagenumberstring As String
                    ' Adding 10000 and dropping the first digit gives a zero-padded suffix:
                    ' pagenumber 1 gives 10002, so "0002", and "scan.png" becomes "scan0002.png".
                    ' The suffix stays four digits while pagenumber + 1 is below 10000.
                    pagenumberstring = (10000 + pagenumber + 1).ToString.Substring(1)

                    createdfilename = Path.Combine(Path.GetDirectoryName(filename), Path.GetFileNameWithoutExtension(filename) & pagenumberstring & Path.GetExtension(filename))
                    If File.Exists(createdfilename) Then

                        str = createdfilename & " file already exists.  OK to overwrite the file? Warning:  If overwritten, original file cannot be recovered.?"
                        If MessageBox.Show(str, "Overwrite file", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                            ' Any answer but Yes sets the flag, so this page is not saved.
                            ' pagenumber still advances, so the next page gets the next suffix.
                            createnewfile = True
                        End If
                    End If
                Else
                    createdfilename = filename
                End If

                If Not scannedimage Is Nothing Then
                    If createnewfile = False Then
                        Dim extension2 As String = System.IO.Path.GetExtension(createdfilename)
                        extension2 = extension2.ToLower
                        ' The extension always matches the chosen file, so Case Else saves as TIFF
                        ' only when this function is called with another extension.
                        Select Case extension2
                            Case ".bmp"
                                scannedimage.Save(createdfilename, System.Drawing.Imaging.ImageFormat.Bmp)
                            Case ".gif"
                                scannedimage.Save(createdfilename, System.Drawing.Imaging.ImageFormat.Gif)
                            Case ".png"
                                scannedimage.Save(createdfilename, System.Drawing.Imaging.ImageFormat.Png)
                            Case ".jpg"
                                scannedimage.Save(createdfilename, System.Drawing.Imaging.ImageFormat.Jpeg)
                            Case Else
                                scannedimage.Save(createdfilename, System.Drawing.Imaging.ImageFormat.Tiff)
                        End Select
                    End If
                End If
                pagenumber += 1
                Application.DoEvents()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        End While
        ButtonOpenfile.Enabled = True
        newfilename = filename
        Try
            If Not scannedimage Is Nothing Then
                scannedimage.Dispose()
                scannedimage = Nothing
            End If

            VSTwain1.CloseDataSource()
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Copies scannedimage into victor's buffers: 1-bit and 24-bit data go straight into vimage,
    ''' and 8-bit data is expanded to 24 bits in vimage2 and then converted into an 8-bit vimage. In
    ''' each branch the source rows are written in reverse order into the destination.
    ''' </summary>
    Public Sub create_vimage()
        Dim scanrectangle As Rectangle
        Dim width As Integer
        Dim src As IntPtr
        Dim srcaddress As Long
        Dim dest As Integer
        Dim bmpdata As System.Drawing.Imaging.BitmapData
        Dim scanline As Integer
        Dim i, j, height As Integer
        Dim srcoffset, destoffset, rcode, bitsperpixel, wid As Integer

        width = scannedimage.Width
        height = scannedimage.Height
        scanrectangle = New Rectangle(0, 0, width, height)
        Try
            If scannedimage.PixelFormat = System.Drawing.Imaging.PixelFormat.Format1bppIndexed Then
                bmpdata = scannedimage.LockBits(scanrectangle, Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format1bppIndexed)
                src = bmpdata.Scan0
                srcaddress = src.ToInt64()
                victor.freeimage(victor.vimage)
                bitsperpixel = 1
                rcode = victor.allocimage(victor.vimage, width, height, bitsperpixel)
                ' Stride is the padded length of a bitmap row, so for 2480 pixels at 1 bit it is
                ' 312 bytes while only 310 are copied.
                scanline = bmpdata.Stride
                wid = victor.vimage.buffwidth
                dest = victor.vimage.ibuff
                For i = 0 To height - 1
                    srcoffset = (i * scanline)
                    ' Row i goes to row height - i - 1, so with height 3508 the first source row
                    ' lands in row 3507.
                    destoffset = ((height - i - 1) * victor.vimage.buffwidth)
                    ' At 1 bit per pixel, a row holds (width + 7) \ 8 bytes, for example 2480
                    ' pixels gives 310 bytes and 1700 gives 213.
                    victor.CopyData(dest + destoffset, srcaddress + srcoffset, (width + 7) \ 8)
                Next i
            ElseIf scannedimage.PixelFormat = System.Drawing.Imaging.PixelFormat.Format8bppIndexed Then
                ' 8-bit pages are first drawn onto a 24-bit bitmap, so the same row copy as the
                ' 24-bit branch can be used.
                Dim bm1 As Bitmap
                Dim gr1 As Graphics
                Dim rect1 As Rectangle
                bm1 = New Bitmap(scannedimage.Width, scannedimage.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                gr1 = Graphics.FromImage(bm1)
                rect1 = New Rectangle(0, 0, width, height)

                gr1.DrawImage(scannedimage, rect1, rect1, GraphicsUnit.Pixel)


                ' From here on scannedimage is disposed, so a caller must not read it after an
                ' 8-bit page.
                scannedimage.Dispose()
                gr1.Dispose()

                If victor.vimage2.buffwidth <> 0 Then
                    victor.freeimage(victor.vimage2)
                End If

                bmpdata = bm1.LockBits(scanrectangle, Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                src = bmpdata.Scan0
                srcaddress = src.ToInt64()
                wid = victor.vimage.buffwidth
                bitsperpixel = 24
                rcode = victor.allocimage(victor.vimage2, width, height, bitsperpixel)
                scanline = bmpdata.Stride
                dest = victor.vimage2.ibuff
                For i = 0 To height - 1
                    srcoffset = (i * scanline)
                    destoffset = ((height - i - 1) * victor.vimage2.buffwidth)
                    victor.CopyData(dest + destoffset, srcaddress + srcoffset, width * 3)
                Next i
                bm1.UnlockBits(bmpdata)
                bm1.Dispose()
                If victor.vimage.buffwidth <> 0 Then
                    victor.freeimage(victor.vimage)
                End If
                bitsperpixel = 8
                rcode = victor.allocimage(victor.vimage, width, height, bitsperpixel)
                ' vimage2 holds the 24-bit copy and vimage receives the 256-entry result. The
                ' branch exits here because scannedimage itself was never locked.
                rcode = victor.convertrgbtopal(256, victor.vimage2, victor.vimage)

                Exit Sub
            Else
                ' Every format other than 1-bit and 8-bit is locked as 24-bit RGB, so the copy
                ' below always sees 3 bytes per pixel.
                bmpdata = scannedimage.LockBits(scanrectangle, Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                src = bmpdata.Scan0
                srcaddress = src.ToInt64()

                victor.freeimage(victor.vimage)
                bitsperpixel = 24
                rcode = victor.allocimage(victor.vimage, width, height, bitsperpixel)
                scanline = bmpdata.Stride
                wid = victor.vimage.buffwidth
                dest = victor.vimage.ibuff
                For i = 0 To height - 1
                    srcoffset = (i * scanline)
                    destoffset = ((height - i - 1) * victor.vimage.buffwidth)
                    ' Only width * 3 bytes are copied per row, dropping the stride padding. A
                    ' 2481-pixel row copies 7443 bytes from a 7444-byte stride.
                    victor.CopyData(dest + destoffset, srcaddress + srcoffset, width * 3)
                Next i

            End If
            scannedimage.UnlockBits(bmpdata)
        Catch ex As Exception
            MessageBox.Show("Error CreateVimage", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Dim s As String
        ' Only shows advice; it does not stop the acquisition loop.
        s = "To prevent a paper jam, simply remove the unscanned (freely removable) documents from the document feeder and let the scan terminate natuarally."
        MessageBox.Show(s, "Scan", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ButtonOpenfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenfile.Click
        VSTwain1.CloseDataSource()
        ' Tag is "Open" only when the form is closed by this button; ButtonScan_Click resets it to
        ' empty.
        Me.Tag = "Open"
        Me.Close()
    End Sub

    Private Sub FormScanLite_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseWheel

    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Dim s As String
        ' The formats listed here match the branches in ButtonScan_Click: .bmp, .png, .gif and
        ' .jpg go to scanbitmap, and everything else goes to scantiff.
        s = "This scanning program is a much simplified version of the full scanning program that is part of "
        s = s & "archiver software.  Use this simple version only for occasional scanning.  For bulk scanning, use the full version.  "
        s = s & vbCrLf & vbCrLf & "1.  The default scanner is already selected.  Select different scanner if necessary."
        s = s & vbCrLf & vbCrLf & "2.  Place the document(s) in the scanner's document feeder, or on the flatbed."
        s = s & vbCrLf & vbCrLf & "3.  Click on Scan button.  Specify the file name.  The file name may already be defaulted to the currently open file. File extensions are defaulted to '.tif'.  Also supported are single-page .bmp, .png, .gif and .jpg.  "
        s = s & "If you are saving to an existing file, you can opt to overwrite or append. "
        s = s & vbCrLf & vbCrLf & "4.  The scanner's dialog appears.  Select the scanning options and press the Scan button.  "
        s = s & "Make sure that the scanner is NOT set to 'Scan Ahead' or 'Fast Scan'."
        s = s & vbCrLf & vbCrLf & "5.  Scanning starts.  Wait until the scanning is done."
        s = s & vbCrLf & vbCrLf & "6.  Optionally, when scanning is done, click on 'Open File' button.  The scanned file will be opened " & _
        "in the main archiver window where you can proceed with indexing, page re-arrange, etc."
        MessageBox.Show(s, "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
