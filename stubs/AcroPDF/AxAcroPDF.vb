' Stand-in for the Adobe Reader ActiveX control that FormPDFViewer hosts: Adobe Reader is a host
' program that can't be had here. It renders nothing; it shows which file is loaded.
Imports System.Windows.Forms

Public Class AxAcroPDF
    Inherits UserControl

    Private ReadOnly label As New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter}

    ''' <summary>The loaded file.</summary>
    Public Property src As String = ""

    Public Sub New()
        BackColor = Drawing.Color.White
        Controls.Add(label)
    End Sub

    ''' <summary>Loads a PDF file; False when it does not exist.</summary>
    Public Function LoadFile(ByVal fileName As String) As Boolean
        If Not IO.File.Exists(fileName) Then Return False
        src = fileName
        label.Text = "PDF document" & vbCrLf & fileName & vbCrLf & New IO.FileInfo(fileName).Length & " bytes"
        Return True
    End Function
End Class
