''' <summary>
''' Declares entry points in an external TIFF imaging DLL for loading and saving TIFF pages, reading
''' page and resolution info, converting color depth, rotating, copying and freeing images, plus a
''' kernel32 memory copy. Image routines exchange the imgdes structure ByRef, and TiffData receives
''' per-page header values.
''' </summary>
Module victor
    ''' <summary>
    ''' In VB.NET the trailing type applies to every name in the list, so all three are imgdes
    ''' values, all fields zero until a DLL call fills them.
    ''' </summary>
    Public vimage, vimage2, vimage3 As victor.imgdes
    Public Const LZWKEY As Integer = 29031947
    Declare Function savetifpage Lib "Tifftek2.DLL" (ByVal filename As String, ByRef srcimg As imgdes, ByVal cmp As Integer, ByVal page As Integer) As Integer
    Declare Function tiffinfopagebyindex Lib "Tifftek2.DLL" (ByVal filename As String, ByRef tdat As TiffData, ByVal pageIndex As Integer) As Integer
    Declare Function tiffgetxyresolutionpagebyindex Lib "Tifftek2.DLL" (ByVal filename As String, ByRef xres As Integer, ByRef yres As Integer, ByRef resunit As Integer, ByVal targetpage As Integer) As Integer
    Declare Sub tiffsetxyresolution Lib "Tifftek2.DLL" (ByVal xres As Integer, ByVal yres As Integer, ByVal resunit As Integer)
    Declare Function allocimage Lib "Tifftek2.DLL" (ByRef image As imgdes, ByVal wid As Integer, ByVal leng As Integer, ByVal BPPixel As Integer) As Integer
    Declare Function colortogray Lib "Tifftek2.DLL" (ByRef srcimg As victor.imgdes, ByRef resimg As victor.imgdes) As Integer
    Declare Function convert8bitto1bit Lib "Tifftek2.DLL" (ByVal mode As Integer, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
    Declare Function convertrgbtopal Lib "Tifftek2.DLL" (ByVal palcolors As Integer, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
    Declare Sub freeimage Lib "Tifftek2.DLL" (ByRef image As imgdes)
    Declare Function loadtifpagebyindex Lib "Tifftek2.DLL" (ByVal filename As String, ByRef resimg As imgdes, ByVal pageIndex As Integer) As Integer
    Declare Function tiffgetpageinfo Lib "Tifftek2.DLL" (ByVal filename As String, ByRef totalpages As Integer, ByRef pagearray As Integer, ByVal arrayelems As Integer) As Integer
    ''' <summary>
    ''' Aliases RtlMoveMemory, copying cnt bytes from address src to address des, both passed as
    ''' 32-bit Integer values.
    ''' </summary>
    Declare Sub CopyData Lib "kernel32" Alias "RtlMoveMemory" (ByVal des As Integer, ByVal src As Integer, ByVal cnt As Integer)
    Declare Function copyimage Lib "TIFFTEK2.DLL" (ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
    Declare Function rotate90 Lib "TIFFTEK2.DLL" (ByVal direction As Integer, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer
    Declare Function zeroimage Lib "TIFFTEK2.DLL" (ByVal level As Integer, ByRef image As imgdes) As Integer
    Declare Function rotate Lib "TIFFTEK2.DLL" (ByVal angle As Double, ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer

    ''' <summary>
    ''' Filled in place by tiffinfopagebyindex through ByRef, so the nine Integer fields must keep
    ''' this order.
    ''' </summary>
    Structure TiffData
        Dim ByteOrder As Integer
        Dim width As Integer    'tiff info structure
        Dim length As Integer
        Dim BitsPSample As Integer
        Dim comp As Integer
        Dim SamplesPPixel As Integer
        Dim PhotoInt As Integer
        Dim PlanarCfg As Integer
        Dim vbitcount As Integer
    End Structure


    ''' <summary>
    ''' Passed ByRef to every image routine here, so field order and Integer widths define the
    ''' native layout; reordering or retyping a field would misalign what the DLL reads and writes.
    ''' </summary>
    Structure imgdes
        Dim ibuff As Integer
        Dim stx As Integer
        Dim sty As Integer
        Dim endx As Integer
        Dim endy As Integer
        Dim buffwidth As Integer
        Dim palette As Integer
        Dim colors As Integer
        Dim imgtype As Integer
        Dim bmh As Integer
        Dim hBitmap As Integer
    End Structure
End Module
