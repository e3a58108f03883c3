Imports Microsoft.Win32

<Collection("forms")>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Both files sit in the startup folder, and Dispose deletes them after each test.
    ''' </summary>
    ReadOnly setup1 As String = Path.Combine(Application.StartupPath, "Setup1.resx")
    ReadOnly setup2 As String = Path.Combine(Application.StartupPath, "Setup2.resx")

    ' A module's global, e.g. General.TIFFpriority.
    Shared Function G(name As String) As Object
        ' The two modules are searched in order, and the first public shared field with that exact
        ' name wins. GetField matches case, so each test uses the field's own spelling, such as
        ' postitactive for the PostitActive resource.
        For Each m As String In {"ArchiverNET.General", "ArchiverNET.ModuleViewerGlobal"}
            Dim f = GetType(ArchiverNET.FormMDI).Assembly.GetType(m).GetField(name)
            If f IsNot Nothing Then Return f.GetValue(Nothing)
        Next
        ' A name found in neither module fails the test here instead of giving Nothing.
        Throw New ArgumentException(name)
    End Function

    ' The program's key, HKCU\Software\<maker>\Archiver, the maker as its copyright line names it.
    Shared Function ArchiverKey() As String
        Return "Software\" & Text.RegularExpressions.Regex.Match(G("copyright"), "\d{4}-\d{4} (.*)\.$").Groups(1).Value & "\Archiver"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(setup1)
        File.Delete(setup2)
    End Sub

    <Fact>
    Sub StartReadsTheSettingsThatSetupWrites()
        Using w As New Resources.ResXResourceWriter(setup1)
            w.AddResource("TIFFpriority", True)
            w.AddResource("App2LaunchA", "/usr/bin/xdg-open")
            w.AddResource("PostitActive", True)
        End Using
        Using w As New Resources.ResXResourceWriter(setup2)
            w.AddResource("AltExt", ".jpg")
            w.AddResource("OCRLanguage", 2)
        End Using
        Dim key = Registry.CurrentUser.CreateSubKey(ArchiverKey())
        key.SetValue("ThumbsEnabled", True)
        key.SetValue("LastDB", "")
        Dim mdi As New ArchiverNET.FormMDI
        Invoke(mdi, "FormMDI_Load", mdi, EventArgs.Empty)
        Assert.True(G("TIFFpriority"))
        Assert.Equal("/usr/bin/xdg-open", G("App2LaunchA"))
        Assert.True(G("postitactive"))
        Assert.Equal(".jpg", G("alt_ext"))
        Assert.Equal(2, G("ocrlanguage"))
        Assert.True(G("thumbsenabled"))
        ' Backslashes are turned to slashes before comparing, so the check holds where
        ' Path.Combine joins with "/" even if the program joins with "\".
        Assert.Equal(Path.Combine(Application.StartupPath, "DB"), CStr(G("DBspecdirectory")).Replace("\", "/"))
        Assert.NotEmpty(G("drives"))
        mdi.Dispose()
    End Sub
End Class
