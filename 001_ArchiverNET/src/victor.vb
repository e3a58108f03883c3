''' <summary>
''' Declares native TIFF imaging calls and the two structures they exchange by reference. An imgdes
''' describes an image buffer: allocimage and loadtifpagebyindex fill one, the conversion calls read
''' one and fill another, and freeimage takes the same descriptor back. vimage, vimage2 and vimage3
''' are module-wide descriptors open to any caller, and TiffData receives one page's properties from
''' tiffinfopagebyindex.
''' </summary>
Module victor

    ''' <summary>
    ''' The structure is passed ByRef to native code, so its field order and Integer sizes form the
    ''' layout the library reads and writes; adding, removing or reordering fields changes that
    ''' layout.
    ''' </summary>
    Public Structure TiffData
        Dim ByteOrder As Integer
        Dim width As Integer
        Dim length As Integer
        Dim BitsPSample As Integer
        Dim comp As Integer
        Dim SamplesPPixel As Integer
        Dim PhotoInt As Integer
        Dim PlanarCfg As Integer
        Dim vbitcount As Integer
    End Structure

    Public vimage As imgdes    'VICTOR IMAGE 
    Public vimage2 As imgdes    'VICTOR IMAGE 2
    Public vimage3 As imgdes    'VICTOR IMAGE 3

    ''' <summary>
    ''' The same layout rule as TiffData applies, since every call taking an imgdes passes it ByRef.
    ''' </summary>
    Public Structure imgdes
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

    Public Const LZWKEY As Integer = 29031947

    ''' <summary>
    ''' A Declare without Ansi or Unicode marshals filename as an ANSI string, as in the other
    ''' declarations here that take a file name.
    ''' </summary>
    Public Declare Function savetifpage Lib "Tifftek2.DLL"  _
    Alias "savetifpage" (ByVal filename As String, _
    ByRef srcimg As imgdes, ByVal cmp As Integer, ByVal page As Integer) As Integer
    Public Declare Function tiffinfopagebyindex Lib "Tifftek2.DLL" (ByVal filename As String, _
    ByRef tdat As TiffData, ByVal pageIndex As Integer) As Integer
    Public Declare Function tiffgetxyresolutionpagebyindex Lib "Tifftek2.DLL" (ByVal filename As String, _
    ByRef xres As Integer, ByRef yres As Integer, ByRef resunit As Integer, ByVal targetpage As Integer) As Integer

    Public Declare Sub tiffsetxyresolution Lib "Tifftek2.DLL" (ByVal xres As Integer, _
        ByVal yres As Integer, ByVal resunit As Integer)

    Public Declare Function allocimage Lib "Tifftek2.DLL" (ByRef image As imgdes, _
        ByVal wid As Integer, ByVal leng As Integer, ByVal BPPixel As Integer) As Integer

    Public Declare Function colortogray Lib "Tifftek2.DLL" (ByRef srcimg As imgdes, _
        ByRef resimg As imgdes) As Integer

    Public Declare Function convert8bitto1bit Lib "Tifftek2.DLL" (ByVal mode As Integer, _
    ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer

    Public Declare Function convertrgbtopal Lib "Tifftek2.DLL" (ByVal palcolors As Integer, _
    ByRef srcimg As imgdes, ByRef resimg As imgdes) As Integer

    Public Declare Sub freeimage Lib "Tifftek2.DLL" (ByRef image As imgdes)

    Public Declare Function loadtifpagebyindex Lib "Tifftek2.DLL" (ByVal filename As String, _
    ByRef resimg As imgdes, ByVal pageIndex As Integer) As Integer

    ''' <summary>
    ''' pagearray passes the address of one Integer, and arrayelems tells the library how many
    ''' Integers it may write from that address.
    ''' </summary>
    Public Declare Function tiffgetpageinfo Lib "Tifftek2.DLL" (ByVal filename As String, _
               ByRef totalpages As Integer, ByRef pagearray As Integer, ByVal arrayelems As Integer) As Integer

    ''' <summary>
    ''' Copies cnt bytes from src (any address, as a Long) to des (a victor buffer address).
    ''' </summary>
    Public Declare Sub CopyData Lib "kernel32" _
    Alias "RtlMoveMemory" (ByVal des As Integer, ByVal src As Long, ByVal cnt As Integer)

    Public Declare Function blur Lib "Tifftek2.DLL" (ByRef srcimg As imgdes, _
    ByRef resimg As imgdes) As Integer

End Module
