' Defines a Windows Forms window whose constructor runs InitializeComponent and whose Dispose
' releases the designer's component container before the base form. The rest of the class declares
' its state: two WithEvents controls, integer and Point fields, a FrameDimension, a Public
' display-size string, counters, a Bitmap array and references to other forms. None of these
' fields is read or written in this file.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Partial Public Class FormViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent runs before the constructor returns, so it completes before any other
    ''' code can use the instance.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose (disposing True), not during
        ' finalization; the Nothing check covers a container that was never created.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs in both cases so the form's own resources are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new control to the
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

    Private xx As Integer
    Private yy As Integer
    Private endpoint As Point

    Private startpoint As Point
    Private rect As Rectangle
    Private lastMousex As Integer
    Private lastMouseY As Integer

    Private rez_x, rez_y As Single
    Private nrpages As Integer
    Private currentpage As Integer
    Private currentfile As String
    Private oFDimension As System.Drawing.Imaging.FrameDimension
    Private img_w As Integer
    Private img_h As Integer

    Private displayscale As Single
    ''' <summary>
    ''' displaysize is Public and starts as "size_fit", so other code can read or change it.
    ''' </summary>
    Public displaysize As String = "size_fit"
    Private ww As Integer
    Private hh As Integer
    Private rotatevar As Integer
    Private isrotated As Integer
    Private currentnextprior As Integer
    Private appname As String

    Private rez_x_p As Integer
    Private rez_y_p As Integer
    Private ww_p As Integer
    Private hh_p As Integer

    Private printedcopies As Integer
    Private printedpages As Integer
    Private cumprintedpages As Integer

    Private currentthumb As Integer
    Private screenwidth As Integer
    Private screenheight As Integer

    Private recentfile_off As Integer
    Private lastdir As String

    Private markertop1 As Integer
    Private markertop2 As Integer
    Private drag_startx As Integer
    Private drag_starty As Integer
    Private header As Integer
    Private statbar As Integer = 22

    ''' <summary>
    ''' The upper bound 9999 gives indices 0 through 9999, which is 10,000 Bitmap slots, each
    ''' Nothing until assigned.
    ''' </summary>
    Private thumbs(9999) As Bitmap
    Private Pointscrolllock As Point
    Private asTIFF As Boolean
    Private sourcefile As String
    Private bmp_crop As Bitmap
    Private frmprogressbar As FormProgressBar
    Private lastwindowsize As Size
    Private thumbnails_on As Boolean
    ''' <summary>
    ''' The upper bound 2 gives three strings, indices 0 to 2.
    ''' </summary>
    Private statusbartext(2) As String
    Private whileprinting As Boolean
    Private frmSave As FormSave
    Private compcurrentpage As Integer
    Private frmscanlite As FormScanLite
    Private ocrapppath As String
    Private tempfolder As String
End Class
