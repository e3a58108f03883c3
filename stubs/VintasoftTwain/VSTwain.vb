' Stand-in for the Vintasoft.Twain scanner SDK: a scanner is a device that can't be had here. Its
' feeder is a folder of page images (.tif, .png, .bmp, .jpg, .gif, taken in name order) named by the
' environment variable ARCHIVER_SCANNER_FEEDER; each acquisition returns the next page.
Imports System.Drawing
Imports System.IO

Public Class TwainException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>The SDK's registration call; the stand-in checks no key.</summary>
Public Class TwainGlobalSettings
    Public Sub Register(ByVal user As String, ByVal email As String, ByVal key As String)
    End Sub
End Class

Public Class VSTwain
    Inherits System.ComponentModel.Component

    Public Delegate Sub ProgressChangedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)

    Private pages As New Queue(Of String)
    Private current As String
    Private opened As Boolean

    Public Property DisableAfterAcquire As Boolean
    Public Property ShowUI As Boolean
    Public Property Parent As System.Windows.Forms.Form
    Public Property SourceIndex As Integer

    Private ReadOnly Property Feeder As String
        Get
            Return Environment.GetEnvironmentVariable("ARCHIVER_SCANNER_FEEDER")
        End Get
    End Property

    Public Sub StartDevice()
        If String.IsNullOrEmpty(Feeder) OrElse Not Directory.Exists(Feeder) Then Throw New TwainException("No scanner: set ARCHIVER_SCANNER_FEEDER to a folder of page images.")
    End Sub

    Public Function GetSourceProductName(ByVal index As Integer) As String
        Return "Folder feeder " & Feeder
    End Function

    Public Sub SelectSource()
        SourceIndex = 0
    End Sub

    Public Sub OpenDataSource()
        StartDevice()
        opened = True
    End Sub

    Public Sub CloseDataSource()
        opened = False
        pages.Clear()
    End Sub

    ''' <summary>True while the feeder has a page; the first call loads the feeder.</summary>
    Public Function AcquireModal() As Boolean
        If Not opened Then Throw New TwainException("The data source is not open.")
        If current Is Nothing Then
            For Each f As String In Directory.GetFiles(Feeder).OrderBy(Function(n) n)
                If {".tif", ".tiff", ".png", ".bmp", ".jpg", ".jpeg", ".gif"}.Contains(Path.GetExtension(f).ToLower) Then pages.Enqueue(f)
            Next
        End If
        If pages.Count = 0 Then
            current = Nothing
            Return False
        End If
        current = pages.Dequeue()
        Return True
    End Function

    ''' <summary>The page just acquired, as a bitmap of its own, loaded from the file's bytes (the
    ''' file stays free; a clone of a 1-bit page loses bytes of each row under Mono).</summary>
    Public Function GetCurrentImage() As Bitmap
        Return New Bitmap(New MemoryStream(File.ReadAllBytes(current)))
    End Function
End Class
