''' <summary>
''' Declares module-wide public variables and starts the program by running a new FormPages as its
''' main form.
''' </summary>
Module Modulemain
    Public filename As String
    Public img_view As System.Drawing.Image
    Public img As System.Drawing.Bitmap
    Public nrpages As Integer
    Public currentfilename As String
    Public frmPages As FormPages
    Public pages_array(1) As String 'rearranged pages

    Sub main()
        Application.Run(New FormPages)
    End Sub

End Module
