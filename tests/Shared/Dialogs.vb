Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: answer the code's own modal dialogs and reach the forms' private members.
''' </summary>
Public Module Dialogs
    Public ReadOnly Seen As New List(Of String)
    Private answers As New Queue(Of String)
    Private WithEvents answerer As New Timer With {.Interval = 500}
    Private lastdialog As Form

    ''' <summary>
    ''' Queues answers for the next modal dialogs, one each: "Yes" clicks the button of that text
    ''' or name; "text|OK" first types text into the dialog's file name or input box.
    ''' </summary>
    Public Sub Answer(ParamArray replies() As String)
        answers.Clear()
        For Each r As String In replies
            answers.Enqueue(r)
        Next
        Seen.Clear()
        answerer.Start()
    End Sub

    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        Dim dialog As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal Then dialog = f
        Next
        ' A dialog is answered once it has settled (Mono's file dialog fills its view meanwhile).
        If dialog Is Nothing OrElse dialog IsNot lastdialog Then
            lastdialog = dialog
            Exit Sub
        End If
        lastdialog = Nothing
        ' A dialog nobody expected is recorded and closed, so that no test hangs on it.
        Dim reply() As String = If(answers.Count = 0, {"unexpected"}, answers.Dequeue().Split("|"c))
        Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", Members)
        Seen.Add(dialog.Text & ": " & If(message Is Nothing, "", message.GetValue(dialog) & " ") & String.Join(" ", Texts(dialog)))
        Dim button As String = reply(reply.Length - 1)
        If reply.Length > 1 Then
            Dim box As Control = Find(dialog, Function(c) (TypeOf c Is TextBox Or c.GetType() Is GetType(ComboBox) Or TypeOf c Is ListBox) And c.Visible And c.Enabled, True)
            If TypeOf box Is ListBox Then CType(box, ListBox).SelectedItem = reply(0) Else box.Text = reply(0)
        End If
        Dim b As Button = Find(dialog, Function(c) TypeOf c Is Button And (c.Text.Replace("&", "") = button Or c.Name = button), False)
        If b Is Nothing Then
            Seen(Seen.Count - 1) &= " (unexpected)"
            dialog.Close()
        Else
            ' Clicked after this tick ends: a dialog the click opens is answered by the next ticks.
            b.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
        End If
    End Sub

    Private Function Texts(c As Control) As List(Of String)
        Dim l As New List(Of String)
        For Each k As Control In c.Controls
            If k.Text <> "" Then l.Add(k.Text)
            l.AddRange(Texts(k))
        Next
        Return l
    End Function

    ' The first (or last) control at any depth that passes the test.
    Private Function Find(c As Control, test As Func(Of Control, Boolean), last As Boolean) As Control
        Dim found As Control = Nothing
        For Each k As Control In c.Controls
            Dim inner As Control = If(test(k), k, Find(k, test, last))
            If inner IsNot Nothing Then
                If Not last Then Return inner
                found = inner
            End If
        Next
        Return found
    End Function

    Const Members As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase

    ' A field, or the control behind a WithEvents property.
    Public Function GetField(o As Object, name As String) As Object
        Dim f As FieldInfo = o.GetType().GetField(name, Members)
        If f Is Nothing Then Return o.GetType().GetProperty(name, Members).GetValue(o)
        Return f.GetValue(o)
    End Function

    Public Sub SetField(o As Object, name As String, value As Object)
        o.GetType().GetField(name, Members).SetValue(o, value)
    End Sub

    Public Function Invoke(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, Members).Invoke(o, args)
    End Function

    ''' <summary>A value the program keeps under HKCU\Software\<maker>\<program>.</summary>
    Public Function RegistryValue(program As String, name As String) As String
        Dim software = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software")
        For Each maker As String In software.GetSubKeyNames()
            Dim key = software.OpenSubKey(maker & "\" & program)
            If key IsNot Nothing Then Return key.GetValue(name)
        Next
        Return Nothing
    End Function

    Public Sub Click(o As Object, handler As String)
        Invoke(o, handler, o, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs action with an xdg-open first on the PATH that notes what it is given; returns that.
    ''' </summary>
    Public Function Opened(folder As String, action As Action) As String
        Dim marker As String = Path.Combine(folder, "opened.txt")
        File.WriteAllText(Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & marker & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(folder, "xdg-open") & """").WaitForExit()
        Dim path0 As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", folder & ":" & path0)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("PATH", path0)
        End Try
        For i As Integer = 1 To 50
            If File.Exists(marker) AndAlso File.ReadAllText(marker) <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return File.ReadAllText(marker).Trim
    End Function
End Module
