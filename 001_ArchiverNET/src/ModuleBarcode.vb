Imports ZXing

''' <summary>
''' Reads barcodes in a region of an image, over ZXing.Net.
''' </summary>
Module ModuleBarcode

    ''' <summary>
    ''' types holds the barcode type numbers of the setup screen (1 Code39, 2 Code128, 3 Code11,
    ''' 4 Code93, 5 CodeI25, 6 CodeS25, 7 Codabar, 8 CodeEAN, 9 CodeEANPlus, 10 CodeUPCE,
    ''' 11 CodeTelepen, 12 CodePostnet, 13 CodeRm4scc); 0 entries are unused, and with none set
    ''' every type ZXing knows is tried. Returns up to count values joined by spaces, or "".
    ''' </summary>
    Function readbarcode(ByVal types() As Integer, ByVal count As Integer, ByVal image As Bitmap, ByVal rect As Rectangle) As String
        Dim formats As New List(Of BarcodeFormat)
        For Each t As Integer In types
            Select Case t
                Case 1 : formats.Add(BarcodeFormat.CODE_39)
                Case 2 : formats.Add(BarcodeFormat.CODE_128)
                Case 4 : formats.Add(BarcodeFormat.CODE_93)
                Case 5 : formats.Add(BarcodeFormat.ITF)
                Case 7 : formats.Add(BarcodeFormat.CODABAR)
                Case 8 : formats.Add(BarcodeFormat.EAN_13) : formats.Add(BarcodeFormat.EAN_8)
                Case 9 : formats.Add(BarcodeFormat.UPC_EAN_EXTENSION)
                Case 10 : formats.Add(BarcodeFormat.UPC_E)
            End Select
        Next
        Try
            rect.Intersect(New Rectangle(0, 0, image.Width, image.Height))
            ' Drawn into a 24-bit bitmap: libgdiplus ignores the format Clone is given for a 1-bit
            ' page.
            Using section As New Bitmap(rect.Width, rect.Height, Imaging.PixelFormat.Format24bppRgb), g As Graphics = Graphics.FromImage(section)
                g.DrawImage(image, New Rectangle(0, 0, rect.Width, rect.Height), rect, GraphicsUnit.Pixel)
                Dim reader As New BarcodeReader
                reader.Options.TryHarder = True
                If formats.Count > 0 Then reader.Options.PossibleFormats = formats
                Dim results() As Result = reader.DecodeMultiple(section)
                If results Is Nothing Then Return ""
                Return String.Join(" ", results.Take(count).Select(Function(r) r.Text))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
