' Stand-in for the commercial PDF library O2S.Components.PDF4NET: only the members that
' RearrangePDFPages and the viewer's PDF conversion call, handing the work to PDFsharp.
Imports PdfSharp.Drawing
Imports SharpDocument = PdfSharp.Pdf.PdfDocument
Imports SharpPage = PdfSharp.Pdf.PdfPage
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace O2S.Components.PDF4NET

    ''' <summary>A PDF document being built: pages added or imported, then saved.</summary>
    Public Class PDFDocument
        Implements IDisposable

        Friend ReadOnly Document As New SharpDocument
        Private saving As Stream

        ''' <summary>Kept as set; it checks nothing.</summary>
        Public Property SerialNumber As String
        Public Property SecurityManager As Security.PDFSecurityManager
        Public ReadOnly Property Pages As PDFPageCollection

        Public Sub New()
            Pages = New PDFPageCollection(Me)
        End Sub

        Public Function AddPage() As PDFPage
            Return New PDFPage(Document.AddPage())
        End Function

        Public Sub Save(ByVal filename As String)
            Using fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
                SaveTo(fs)
            End Using
        End Sub

        ''' <summary>BeginSave, SavePage for each page, EndSave: the pages end up in the stream, which
        ''' stays open.</summary>
        Public Sub BeginSave(ByVal stream As Stream)
            saving = stream
        End Sub

        ''' <summary>
        ''' In this stub SavePage only checks that BeginSave came first and that the index is in
        ''' range, and it writes nothing; in PDF4NET each SavePage writes that page to the stream.
        ''' Here EndSave writes the whole document in one go, so any page added after SavePage still
        ''' ends up in the file.
        ''' </summary>
        Public Sub SavePage(ByVal index As Integer)
            If saving Is Nothing Then Throw New InvalidOperationException("BeginSave was not called.")
            If index < 0 Or index >= Document.PageCount Then Throw New ArgumentOutOfRangeException("index")
        End Sub

        Public Sub EndSave()
            SaveTo(saving)
            saving.Flush()
            saving = Nothing
        End Sub

        Private Sub SaveTo(ByVal stream As Stream)
            If SecurityManager IsNot Nothing Then SecurityManager.Apply(Document)
            Document.Save(stream, False)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Document.Dispose()
        End Sub
    End Class

    Public Class PDFPageCollection
        Private ReadOnly owner As PDFDocument

        Friend Sub New(ByVal owner As PDFDocument)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.Document.PageCount
            End Get
        End Property

        ''' <summary>Appends a page taken from another file.</summary>
        Public Sub Add(ByVal page As PDFImportedPage)
            owner.Document.AddPage(page.Page)
        End Sub
    End Class

    ''' <summary>A page of a new document; Width and Height are in points.</summary>
    Public Class PDFPage
        Friend ReadOnly Page As SharpPage

        Friend Sub New(ByVal page As SharpPage)
            Me.Page = page
        End Sub

        Public Property Width As Double
            Get
                Return Page.Width.Point
            End Get
            Set(ByVal value As Double)
                Page.Width = XUnit.FromPoint(value)
            End Set
        End Property

        Public Property Height As Double
            Get
                Return Page.Height.Point
            End Get
            Set(ByVal value As Double)
                Page.Height = XUnit.FromPoint(value)
            End Set
        End Property

        Public ReadOnly Property Canvas As Graphics.PDFCanvas
            Get
                Return New Graphics.PDFCanvas(Page)
            End Get
        End Property
    End Class

    ''' <summary>A page of an existing file, ready to be added to another document.</summary>
    Public Class PDFImportedPage
        Friend ReadOnly Page As SharpPage

        Friend Sub New(ByVal page As SharpPage)
            Me.Page = page
        End Sub
    End Class

    Namespace PDFFile

        ''' <summary>An existing PDF file, opened for importing its pages.</summary>
        Public Class PDFFile
            Implements IDisposable

            Private ReadOnly Document As SharpDocument

            Private Sub New(ByVal document As SharpDocument)
                Me.Document = document
            End Sub

            Public Shared Function FromFile(ByVal filename As String) As PDFFile
                Return New PDFFile(PdfReader.Open(filename, PdfDocumentOpenMode.Import))
            End Function

            Public ReadOnly Property PagesCount As Integer
                Get
                    Return Document.PageCount
                End Get
            End Property

            ''' <summary>Page index counts from 0.</summary>
            Public Function ExtractPage(ByVal index As Integer) As PDFImportedPage
                Return New PDFImportedPage(Document.Pages(index))
            End Function

            Public Sub Dispose() Implements IDisposable.Dispose
                Document.Dispose()
            End Sub
        End Class
    End Namespace

    Namespace Graphics

        ''' <summary>Draws on a page; coordinates and sizes are in points.</summary>
        Public Class PDFCanvas
            Private ReadOnly page As SharpPage

            Friend Sub New(ByVal page As SharpPage)
                Me.page = page
            End Sub

            Public Sub DrawImage(ByVal image As Image, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double, ByVal angle As Double, ByVal aspect As Shapes.PDFKeepAspectRatio, ByVal frame As Integer)
                Using png As New MemoryStream
                    image.Save(png, Imaging.ImageFormat.Png)
                    png.Position = 0
                    Using ximage As XImage = XImage.FromStream(png), gfx As XGraphics = XGraphics.FromPdfPage(page)
                        gfx.RotateAtTransform(angle, New XPoint(x, y))
                        gfx.DrawImage(ximage, x, y, width, height)
                    End Using
                End Using
            End Sub

            ''' <summary>Draws frame number frame of an image file (a page of a multi-page TIFF).</summary>
            Public Sub DrawImage(ByVal filename As String, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double, ByVal angle As Double, ByVal aspect As Shapes.PDFKeepAspectRatio, ByVal frame As Integer)
                Using bmp As New Bitmap(filename)
                    bmp.SelectActiveFrame(Imaging.FrameDimension.Page, frame)
                    DrawImage(bmp, x, y, width, height, angle, aspect, frame)
                End Using
            End Sub
        End Class

        Namespace Shapes
            Public Enum PDFKeepAspectRatio
                Clip
            End Enum
        End Namespace
    End Namespace

    Namespace Security

        Public Enum EncryptionKeySize
            Bits40
            Bits128
        End Enum

        ''' <summary>Encryption and permissions the saved file carries.</summary>
        Public Class PDFSecurityManager
            Public Property KeySize As EncryptionKeySize
            Public Property UserPassword As Byte()
            Public Property AllowPrint As Boolean = True
            Public Property FullQualityPrint As Boolean = True
            Public Property AllowModifyDocument As Boolean = True
            Public Property AllowExtractContent As Boolean = True
            Public Property AllowInteractiveEdit As Boolean = True
            Public Property AllowFormsFill As Boolean = True
            ''' <summary>PDFsharp always permits extraction for accessibility.</summary>
            Public Property AllowAccessibilityExtractContent As Boolean = True
            Public Property AllowAssembleDocument As Boolean = True

            Friend Sub Apply(ByVal document As SharpDocument)
                Dim settings = document.SecuritySettings
                If UserPassword IsNot Nothing Then settings.UserPassword = Text.Encoding.ASCII.GetString(UserPassword)
                If KeySize = EncryptionKeySize.Bits128 Then
                    document.SecurityHandler.SetEncryptionToV2With128Bits()
                Else
                    document.SecurityHandler.SetEncryptionToV1()
                End If
                settings.PermitPrint = AllowPrint
                settings.PermitFullQualityPrint = FullQualityPrint
                settings.PermitModifyDocument = AllowModifyDocument
                settings.PermitExtractContent = AllowExtractContent
                settings.PermitAnnotations = AllowInteractiveEdit
                settings.PermitFormsFill = AllowFormsFill
                settings.PermitAssembleDocument = AllowAssembleDocument
            End Sub
        End Class
    End Namespace
End Namespace
