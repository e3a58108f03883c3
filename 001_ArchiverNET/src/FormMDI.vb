Imports System.IO

Partial Public Class FormMDI

    ''' <summary>
    ''' Guards the one-time start-up work in FormMDI_Activated, because Activated fires each time
    ''' the window regains focus and not only on first display.
    ''' </summary>
    Private applicationloaded As Boolean = False
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FormMDI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub FormMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        oem = ""
        createaccesslogfile = False
        read_only = False
        searchviewonly = False

        Select Case oem
            Case "SOLRAVIO"
                applicationname = "SolraVio 12"
                Me.Text = applicationname
            Case "PRILETIX"
                applicationname = "PrileTix 12"
                Me.Text = applicationname
            Case "CALMEVIO"
                applicationname = "Calmevio Archive 12"
                Me.Text = applicationname
            Case Else
                Me.Text = applicationname & " " & Application.ProductVersion.Substring(0, 4)
        End Select
        loadsettings()

        ' The bounds are set to the primary screen's working area before maximizing, so restoring
        ' the window still fills the screen.
        Me.Left = 0
        Me.Top = 0
        Me.Size = Screen.PrimaryScreen.WorkingArea.Size

        Me.WindowState = FormWindowState.Maximized
        ' Publishes this form through General so other forms can reach the MDI parent.
        General.frmMDI = Me

        ' The icon is optional; if the file is missing or cannot be loaded, the default icon
        ' stays.
        If System.IO.File.Exists(Application.StartupPath & "\archiver.ico") = True Then
            Try
                Dim proicon As New Drawing.Icon(Application.StartupPath & "\archiver.ico")
                Me.Icon = proicon
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub FormMDI_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If applicationloaded = False Then
                General.frmMDI = Me

                Me.Cursor = Cursors.WaitCursor   ' change cursor type
                ' The flag is set before DoEvents so that an Activated event handled during the
                ' pumped messages does not repeat the setup.
                applicationloaded = True

                Application.DoEvents()

                'the viewers
                General.frmViewer = New FormViewer
                ' The image viewer is created here but is shown only in the TIFF branch below.
                General.frmViewer.MdiParent = Me

                'Load the main datafile.
                General.frmMain.MdiParent = Me

                System.Threading.Thread.Sleep(1000)
                General.frmMain.Show()
                Application.DoEvents()

                ' Picks the built-in viewer only when no external viewer is configured. With TIFF
                ' priority, the image viewer opens and the open dialog defaults to filter 2.
                ' Otherwise, if the PDF viewer setting is blank, the embedded PDF viewer opens and
                ' the dialog defaults to filter 3. Filter indexes are 1-based.
                If TIFFpriority = True Then
                    If Imageviewer.Trim = "" Then
                        General.frmViewer.Show()
                        General.frmMain.OpenFileDialog1.FilterIndex = 2
                    End If
                Else
                    If PDFviewer.Trim = "" Then
                        'The PDF Viewer
                        Try
                            General.frmPDFViewer = New FormPDFViewer
                            General.frmPDFViewer.MdiParent = Me
                            General.frmPDFViewer.Show()
                            Application.DoEvents()
                            General.frmMain.OpenFileDialog1.FilterIndex = 3
                        Catch ex As Exception
                            Me.Cursor = Cursors.Default
                            Dim msgboxmsg As String
                            msgboxmsg = "For the embedded PDF viewer you must have the correct version of the Adobe Reader installed.  Please read the user guide."
                            MessageBox.Show(msgboxmsg, "PDF Viewer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' Makes the setting non-blank, so later checks for an empty PDFviewer
                            ' no longer choose the embedded viewer.
                            PDFviewer = "WINx"
                        End Try
                    End If
                End If

                Me.Cursor = Cursors.Default   ' change cursor type
            Else

            End If
        Catch ex As Exception
            ' Any start-up failure restores the normal cursor before the message is shown.
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    Private Sub FormMDI_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Application.DoEvents()
        Try
            ' General.frmPDFViewer may never have been created, so errors from focusing or closing
            ' are swallowed and closing continues.
            General.frmPDFViewer.Focus()
        Catch ex As Exception

        End Try
        'cause problems with the embedded AcroexViewer & winxviewer version so try and close them.
        Try
            General.frmMain.Close()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub FormMDI_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
            ' Recentres the splash picture in the form on every repaint, so it follows resizes.
            PictureBox1.Top = (Me.Height - PictureBox1.Height) / 2
            PictureBox1.Left = (Me.Width - PictureBox1.Width) / 2

        Const wrtPosY As Integer = 10
        Dim wrtFont As Font = New Font("Arial", 24)
        Dim wrtFont2 As Font = New Font("Arial", 10)
        Dim myBack As SolidBrush = New SolidBrush(Color.White)

        Dim centerformat As New StringFormat
        centerformat.Alignment = StringAlignment.Center

        Try
            Dim bm As Bitmap
            If IO.File.Exists("splashbitmap.bmp") = True Then
                bm = New Bitmap("splashbitmap.bmp")
                ' A splash file larger than 400x150 pixels is replaced by a copy of the embedded
                ' image.
                If bm.Width > 400 Or bm.Height > 150 Then
                    bm.Dispose()
                    bm = New Bitmap(PictureBox2.Image)
                End If
            Else
                bm = PictureBox2.Image
            End If

            Dim resx As Integer
            resx = bm.HorizontalResolution
            ' Converts pixel sizes to 96-dpi units using the bitmap's resolution, because
            ' DrawImage with a point draws at the image's physical size. For example, 150 pixels
            ' at 96 dpi gives imgy 160, and at 192 dpi gives 85.
            Dim imgy As Integer = 10 + (bm.Height / resx) * 96

            e.Graphics.DrawImage(bm, New Point((PictureBox1.Width - (bm.Width / resx) * 96) / 2, 10))
            e.Graphics.DrawString(applicationname, wrtFont, myBack, PictureBox1.Width / 2, imgy + wrtPosY, centerformat)
            e.Graphics.DrawString(copyright, wrtFont2, myBack, PictureBox1.Width / 2, imgy + wrtPosY + 32, centerformat)
            ' A bitmap read from the file, or copied, is released; the embedded one stays.
            If Not bm Is PictureBox2.Image Then bm.Dispose()
        Catch ex As Exception
            ' A drawing failure only beeps; the fonts, brush and format below are still released.
            Beep()
        End Try
        wrtFont.Dispose()
        wrtFont2.Dispose()
        myBack.Dispose()
        centerformat.Dispose()
    End Sub
End Class
