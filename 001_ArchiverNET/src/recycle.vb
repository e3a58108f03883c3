''' <summary>
''' Deletes files to the recycle bin.
''' </summary>
Module recycle
    Sub DeleteFile(ByVal filename As String)
        FileIO.FileSystem.DeleteFile(filename, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
    End Sub
End Module
