' Lets the user choose, rename or remove database entries. Each entry is a "name.db.xml" file in
' the DB folder beside the executable, with optional "name_N.fxml" companion files. Load lists the
' stripped names and appends "Other", which opens a file dialog for .mdb or .udl files. Both open
' paths call opendatabase with either a spec file path or a database file path, leaving the other
' argument empty. They then hide this form and replace the shared frmMain with a new MainForm
' parented to frmMDI. Rename and remove compare the selection with General.lastDB, move files,
' rebuild the list, then either close the form or ask the user to reselect.
Imports System.Windows.Forms
Imports System.IO

Public Class FormDatabases

    Private Sub FormDatabases_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' lastDB is reduced to a bare entry name so it can be matched against list items.
        Dim DBspec As String = General.lastDB 'This should now be unadorned

        If General.lastDB <> "" Then
            ' Two calls strip both ".xml" and ".db", e.g. "C:\App\DB\Sales.db.xml" becomes
            ' "Sales.db" and then "Sales".
            DBspec = System.IO.Path.GetFileNameWithoutExtension(DBspec)
            DBspec = System.IO.Path.GetFileNameWithoutExtension(DBspec)
        End If

        Label2.Text = "Select a database and press 'Open Database' button." + vbCrLf + "If the database is not listed, choose 'Other'."

        'Repopulate list with available databases  (file names must be in format something.db.xml)
        Me.ListBox1.Items.Clear()
        ' Rename and remove build their paths from DBspecdirectory, so they depend on it being set
        ' here first. Creating the folder lets GetFiles below return an empty array instead of
        ' failing on a fresh install.
        General.DBspecdirectory = Application.StartupPath & "\DB"
        If Not Directory.Exists(General.DBspecdirectory) Then
            Directory.CreateDirectory(General.DBspecdirectory)
        End If

        ' Only files ending in ".db.xml" count as entries; other files in the folder are ignored.
        Dim Filenames() As String = Directory.GetFiles(General.DBspecdirectory, "*.db.xml")
        Dim Filename As String
        For i As Integer = 0 To Filenames.Length - 1
            Filename = Filenames(i)
            ' Stripped twice, as above, so the list shows "Sales" for "Sales.db.xml".
            Filename = System.IO.Path.GetFileNameWithoutExtension(Filename)
            Filename = System.IO.Path.GetFileNameWithoutExtension(Filename)
            ListBox1.Items.Add(Filename)
        Next
        ' "Other" is appended after the real entries, so it is the last item and the list is never
        ' empty.
        ListBox1.Items.Add("Other")

        ' Preselects the entry that was opened last, when there is one.
        If DBspec <> "" Then ListBox1.SelectedItem = DBspec

        ' A count of 1 means only "Other" is present, i.e. no spec files were found, so the user
        ' is sent straight to the file dialog.
        If ListBox1.Items.Count = 1 Then
            'Initially have the - Open Database dialog (only if there are no databases in the list)
            OpenFileDialogDB.Title = "Please select the database"
            ' Each filter is a description and pattern pair separated by "|"; the first pair
            ' accepts both .mdb and .udl.
            OpenFileDialogDB.Filter = "All Databases(*.mdb;*.udl)|*.mdb;*.udl;|Microsoft Access Databases (*.mdb)|*.mdb|UDL Database Link Files (*.udl)|*.udl"
            If OpenFileDialogDB.ShowDialog() = DialogResult.OK Then
                ' An empty first argument means no spec file; the chosen database file goes in the
                ' second argument.
                opendatabase("", OpenFileDialogDB.FileName)

                ' Lets pending UI messages run, such as the dialog closing, before the main form
                ' is built.
                System.Windows.Forms.Application.DoEvents()
                Try
                    Me.Hide()
                    frmMain = New MainForm
                    frmMain.MdiParent = frmMDI
                    frmMain.Show()
                Catch ex As Exception

                End Try

            End If
        End If

        ' Removal is disabled in read-only or search-view-only mode; the rename button is not
        ' affected here.
        If read_only Or searchviewonly Then
            Me.ButtonRemove.Enabled = False
        End If

        Return
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAlias.Click
        Try
            Dim ans As String
            Dim msgstactual As String
            Dim DBspec As String
            Dim aliasname As String
            Dim Backupdirectory As String
            Dim oldfilename As String
            Dim newfilename As String

            msgstactual = ""

            ' "Other" is not backed by a file, so it cannot be renamed.
            If ListBox1.SelectedItem = "Other" Then
                Exit Sub
            End If

            DBspec = General.lastDB
            If DBspec <> "" Then
                DBspec = System.IO.Path.GetFileNameWithoutExtension(DBspec)
                DBspec = System.IO.Path.GetFileNameWithoutExtension(DBspec)
            End If

            ' When the entry being renamed is the one currently open, this message is set. It
            ' later keeps the form open and tells the user to reselect instead of closing. The
            ' comparison ignores case.
            If ListBox1.SelectedItem.tolower = DBspec.ToLower Then msgstactual = "Renaming done.  You must now re-select a database."

            '1.  ASK FOR THE NEW ALIAS NAME
            ans = "You can give each database listing an alias (user friendly name). " & " Please enter new name.  "

            ' The current name is offered as the default. InputBox returns an empty string on
            ' Cancel, so a blank or cancelled answer leaves everything unchanged.
            aliasname = InputBox(ans, "Alias", ListBox1.SelectedItem)

            If aliasname.Trim = "" Then
                Exit Sub
            End If

            'Ensure that the Backup directory exists
            Backupdirectory = Application.StartupPath & "\DB\Backup"
            If Not Directory.Exists(Backupdirectory) Then
                Directory.CreateDirectory(Backupdirectory)
            End If

            '8a. RENAME THE .DB.XML FILE
            oldfilename = DBspecdirectory & "\" & ListBox1.SelectedItem & ".db.xml"
            newfilename = DBspecdirectory & "\" & aliasname.Trim & ".db.xml"
            ' File.Move raises an exception if the target name already exists. The Catch below
            ' then reports it, and no companion files are renamed.
            File.Move(oldfilename, newfilename)

            '9a. RENAME THE .FXML FILES
            For i As Integer = 0 To 40
                oldfilename = DBspecdirectory & "\" & ListBox1.SelectedItem & "_" & i.ToString & ".fxml"
                If File.Exists(oldfilename) Then
                    newfilename = DBspecdirectory & "\" & aliasname.Trim & "_" & i.ToString & ".fxml"
                    File.Move(oldfilename, newfilename)
                End If
            Next


            'Repopulate list with available databases  (file names must be in format something.db.xml)
            Dim lastitem As String
            lastitem = ListBox1.SelectedItem

            ListBox1.Items.Clear()


            Dim Filenames() As String = Directory.GetFiles(General.DBspecdirectory, "*.db.xml")
            Dim Filename As String
            For i As Integer = 0 To Filenames.Length - 1
                Filename = Filenames(i)
                Filename = System.IO.Path.GetFileNameWithoutExtension(Filename)
                Filename = System.IO.Path.GetFileNameWithoutExtension(Filename)
                ' Unlike Load, a third strip is applied here, so a name containing a dot lists
                ' only up to that dot, e.g. "v1.2.db.xml" shows as "v1".
                ListBox1.Items.Add(System.IO.Path.GetFileNameWithoutExtension(Filename))
            Next
            ListBox1.Items.Add("Other")

            If lastitem <> "" Then ListBox1.SelectedItem = lastitem

            ' No message text means the renamed entry was not the open database, so the form
            ' simply closes.
            If msgstactual = "" Then
                MessageBox.Show("Renaming done.", "Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Else
                MessageBox.Show(msgstactual, "Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        Dim msgstactual As String
        Dim msgstsecondary As String

        Dim DBspec As String
        Dim Backupdirectory As String
        Dim oldfilename As String
        Dim newfilename As String

        Try

            msgstactual = ""

            If ListBox1.SelectedItem = "Other" Then
                Exit Sub
            End If

            DBspec = General.lastDB
            If DBspec <> "" Then
                DBspec = System.IO.Path.GetFileNameWithoutExtension(DBspec)
                DBspec = System.IO.Path.GetFileNameWithoutExtension(DBspec)
            End If

            ' The same check as in rename decides between closing the form and asking for a new
            ' selection.
            If ListBox1.SelectedItem.tolower = DBspec.ToLower Then msgstactual = "Item removed.  You must now select a database again."

            msgstsecondary = "Are you sure you want to remove the item " & ListBox1.SelectedItem & "? "
            msgstsecondary += vbCrLf & vbCrLf
            msgstsecondary += "If you need to restore the removed item, review the simple procudure in the User Guide."
            msgstsecondary += vbCrLf & vbCrLf
            msgstsecondary += "Files in the " & DBspecdirectory & " directory may hold valuable database setup information.  Make sure that you do a periodic backup."
            msgstsecondary += vbCrLf & vbCrLf
            msgstsecondary += "OK to remove the item?"
            ' Answering No leaves every file in place.
            If MessageBox.Show(msgstsecondary, "Remove", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If


            'Ensure that the Backup directory exists
            Backupdirectory = Application.StartupPath & "\DB\Backup"
            If Not Directory.Exists(Backupdirectory) Then
                Directory.CreateDirectory(Backupdirectory)
            End If

            '8a. MOVE THE .DB.XML FILE TO THE BACKUP DIRECTORY
            oldfilename = DBspecdirectory & "\" & ListBox1.SelectedItem & ".db.xml"
            ' Removal moves the files into DB\Backup rather than deleting them.
            newfilename = Backupdirectory & "\" & ListBox1.SelectedItem & ".db.xml"
            ' File.Move will not overwrite, so an older backup with the same name is deleted
            ' first. Only the most recently removed copy of a name is kept.
            If File.Exists(newfilename) Then File.Delete(newfilename)
            File.Move(oldfilename, newfilename)

            '9a. MOVE THE .FXML FILES TO THE BACKUP DIRECTORY
            For i As Integer = 0 To 40
                ' The same 0 to 40 range as rename; missing numbers are skipped.
                oldfilename = DBspecdirectory & "\" & ListBox1.SelectedItem & "_" & i.ToString & ".fxml"
                If File.Exists(oldfilename) Then
                    newfilename = Backupdirectory & "\" & ListBox1.SelectedItem & "_" & i.ToString & ".fxml"
                    If File.Exists(newfilename) Then File.Delete(newfilename)
                    File.Move(oldfilename, newfilename)
                End If
            Next


            'Repopulate list with available databases  (file names must be in format something.db.xml)
            Dim lastitem As String
            lastitem = ListBox1.SelectedItem

            ListBox1.Items.Clear()


            Dim Filenames() As String = Directory.GetFiles(General.DBspecdirectory, "*.db.xml")
            Dim Filename As String
            For i As Integer = 0 To Filenames.Length - 1
                Filename = Filenames(i)
                Filename = System.IO.Path.GetFileNameWithoutExtension(Filename)
                Filename = System.IO.Path.GetFileNameWithoutExtension(Filename)
                ListBox1.Items.Add(System.IO.Path.GetFileNameWithoutExtension(Filename))
            Next
            ListBox1.Items.Add("Other")

            If lastitem <> "" Then ListBox1.SelectedItem = lastitem

            If msgstactual = "" Then
                ' Removal of an entry that is not the open database closes the form.
                MessageBox.Show("Item removed.", "Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Else
                MessageBox.Show(msgstactual, "Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ' A single click on "Other" opens the file dialog without waiting for the Open button.
        If ListBox1.SelectedItem = "Other" Then selectother()
    End Sub
    Sub selectother()
        'Select another database using the -Open Database- dialog
        OpenFileDialogDB.Title = "Please select the database"
        OpenFileDialogDB.Filter = "All Databases(*.mdb;*.udl)|*.mdb;*.udl;|Microsoft Access Databases (*.mdb)|*.mdb|UDL Database Link Files (*.udl)|*.udl"
        If OpenFileDialogDB.ShowDialog() = DialogResult.OK Then

            'First make sure that an item with the given name is not already in the database list!
            Dim newdbname As String = Path.GetFileNameWithoutExtension(OpenFileDialogDB.FileName).ToLower

            For xx As Integer = 0 To ListBox1.Items.Count - 1
                If ListBox1.Items.Item(xx).ToString.ToLower = newdbname Then
                    Dim sx As String = "An item called " & newdbname.ToUpper & " already exists in the database list.  "
                    sx += "Please give the existing item in the database list a different alias name.  Then, try again."

                    MessageBox.Show(sx, "Open Database", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    ' The duplicate check runs before opendatabase, so a clash opens nothing and
                    ' leaves the current main form as it was.
                    Exit Sub
                End If
            Next

            ' A database chosen this way has no spec file, so only the second argument is filled.
            opendatabase("", OpenFileDialogDB.FileName)

            System.Windows.Forms.Application.DoEvents()
            Try
                Me.Hide()
                ' The existing main form is hidden before frmMain is pointed at the new instance.
                frmMain.Hide()
                frmMain = New MainForm
                frmMain.MdiParent = frmMDI
                frmMain.Show()
            Catch ex As Exception

            End Try

        End If
    End Sub
    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpen.Click
        open()
    End Sub
    Sub open()
        ' Nothing to open while no entry is selected.
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        If ListBox1.SelectedItem = "Other" Then
            selectother()
            Exit Sub
        End If

        'open
        opendatabase(Application.StartupPath & "\DB\" & ListBox1.SelectedItem & ".db.xml", "")

        System.Windows.Forms.Application.DoEvents()
        Try
            ' Errors raised while hiding or creating the forms are caught and not reported, so
            ' this form may stay hidden.
            Me.Hide()
            frmMain.Hide()
            frmMain = New MainForm
            frmMain.MdiParent = frmMDI
            frmMain.Show()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        ' A double-click behaves like the Open button, including the "Other" case.
        open()
    End Sub

    Private Sub ButtonOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOther.Click
        'Select another database using the -Open Database- dialog
        selectother()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
End Class
