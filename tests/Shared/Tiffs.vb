Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Test data: multi-page TIFF files written through the TIFF stand-in (libtifftek2.so).
''' </summary>
Public Module Tiffs
    ''' <summary>
    ''' Layout the library fills through ByRef; WriteTiff uses only ibuff, the address of the pixel
    ''' buffer, and buffwidth, the bytes in one buffer row.
    ''' </summary>
    Structure imgdes
        Dim ibuff, stx, sty, endx, endy, buffwidth, palette, colors, imgtype, bmh, hBitmap As Integer
    End Structure
    ''' <summary>
    ''' Filled by tiffinfopagebyindex through ByRef and returned unchanged by TiffInfo.
    ''' </summary>
    Structure TiffData
        Dim ByteOrder, width, length, BitsPSample, comp, SamplesPPixel, PhotoInt, PlanarCfg, vbitcount As Integer
    End Structure
    Declare Function allocimage Lib "libtifftek2.so" (ByRef image As imgdes, ByVal wid As Integer, ByVal leng As Integer, ByVal bpp As Integer) As Integer
    Declare Sub freeimage Lib "libtifftek2.so" (ByRef image As imgdes)
    Declare Sub tiffsetxyresolution Lib "libtifftek2.so" (ByVal xres As Integer, ByVal yres As Integer, ByVal resunit As Integer)
    Declare Function savetifpage Lib "libtifftek2.so" (ByVal filename As String, ByRef img As imgdes, ByVal cmp As Integer, ByVal page As Integer) As Integer
    Declare Function tiffinfopagebyindex Lib "libtifftek2.so" (ByVal filename As String, ByRef tdat As TiffData, ByVal page As Integer) As Integer
    Declare Function zeroimage Lib "libtifftek2.so" (ByVal level As Integer, ByRef image As imgdes) As Integer
    Declare Function tiffgetxyresolutionpagebyindex Lib "libtifftek2.so" (ByVal filename As String, ByRef xres As Integer, ByRef yres As Integer, ByRef unit As Integer, ByVal page As Integer) As Integer
    Declare Function tiffgetpageinfo Lib "libtifftek2.so" (ByVal filename As String, ByRef pages As Integer, ByRef arr As Integer, ByVal n As Integer) As Integer

    ''' <summary>The resolution WriteTiff gives its pages; 0 writes none.</summary>
    Public Resolution As Integer = 200

    ''' <summary>A white page at 200 dpi with a line of text; 1-bit pages are thresholded.</summary>
    Function Page(text As String, Optional w As Integer = 800, Optional h As Integer = 600) As Bitmap
        ' 24-bit so that GetPixel in WriteTiff always sees full R, G and B; the 200 dpi set here
        ' marks only the bitmap, while the file gets the Resolution field.
        Dim bmp As New Bitmap(w, h, PixelFormat.Format24bppRgb)
        bmp.SetResolution(200, 200)
        ' Font size is in pixels, so the text is the same size whatever the bitmap's dpi; it is
        ' drawn from (40, 60), so a much smaller page cuts it off.
        Using g As Graphics = Graphics.FromImage(bmp), font As New Font("DejaVu Sans", 36, GraphicsUnit.Pixel)
            g.Clear(Color.White)
            g.DrawString(text, font, Brushes.Black, 40, 60)
        End Using
        Return bmp
    End Function

    ''' <summary>Writes the pages (cmp 84 = 1-bit Group 4, else 24-bit with that code) to file.</summary>
    Sub WriteTiff(file As String, cmp As Integer, ParamArray pages() As Bitmap)
        For p As Integer = 0 To pages.Length - 1
            Dim bmp As Bitmap = pages(p)
            Dim bpp As Integer = If(cmp = 84, 1, 24)
            Dim img As imgdes
            allocimage(img, bmp.Width, bmp.Height, bpp)
            For y As Integer = 0 To bmp.Height - 1
                ' A fresh zeroed row for each line matters, because the 1-bit case only ORs bits
                ' in; any padding up to buffwidth stays zero.
                Dim row(img.buffwidth - 1) As Byte
                For x As Integer = 0 To bmp.Width - 1
                    Dim c As Color = bmp.GetPixel(x, y)
                    If bpp = 1 Then
                        ' Only red is tested, so light pixels set bits and dark ones stay 0; for x
                        ' = 10 the bit goes into byte 1 with mask &H80 >> 2 = &H20.
                        If c.R > 127 Then row(x \ 8) = row(x \ 8) Or CByte(&H80 >> (x Mod 8))
                    Else
                        ' Bytes go in blue, green, red order.
                        row(3 * x) = c.B : row(3 * x + 1) = c.G : row(3 * x + 2) = c.R
                    End If
                Next
                Marshal.Copy(row, 0, New IntPtr(img.ibuff + (bmp.Height - 1 - y) * img.buffwidth), row.Length)
            Next
            tiffsetxyresolution(Resolution, Resolution, 2)
            ' The first page is saved with -1 and every later page with 0.
            savetifpage(file, img, cmp, If(p = 0, -1, 0))
            freeimage(img)
        Next
    End Sub

    Function TiffPages(file As String) As Integer
        Dim n, a As Integer
        ' Asks for one array entry in a and returns only the page count.
        tiffgetpageinfo(file, n, a, 1)
        Return n
    End Function

    Function TiffInfo(file As String, page As Integer) As TiffData
        Dim t As TiffData
        tiffinfopagebyindex(file, t, page)
        Return t
    End Function
End Module
