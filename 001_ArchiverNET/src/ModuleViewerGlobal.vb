''' <summary>
''' State shared by the image viewer, its pan window and the setup screen.
''' </summary>
Module ModuleViewerGlobal
    Public img As Bitmap 'page on display
    Public imgx As Image 'file as loaded, with all its frames
    Public sq As Integer 'side of the pan frame on the thumbnail; 0 = no pan window
    Public thumb_w As Integer
    Public thumb_h As Integer
    Public rat As Single 'picture width / thumbnail width
    Public rat2 As Single 'picture height / thumbnail height
    Public xx2 As Integer 'pan offset on the thumbnail
    Public yy2 As Integer
    Public thumbsenabled As Boolean
    Public suspend As Boolean 'while set, moving the picture does not move the pan offset
End Module
