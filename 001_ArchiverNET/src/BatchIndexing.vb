' Handles a form that indexes every file in a source folder, optionally with its subfolders, into
' one database table and copies each file to a destination folder, recycling the original when
' asked. The run starts in run_batchprocess, which checks the two folders and calls getfiles. For
' each file, getfiles builds one row whose field values come from batchprocessing, posts it, and
' then copies the file. Each folder path and option is read from and saved to the current user's
' registry. The error log writer opened on Load stays open until the form closes.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports O2S.Components.PDF4NET
Imports System.Security.Permissions
Imports Microsoft.Win32

Partial Public Class BatchIndexing

    ''' <summary>
    ''' Set by run_batchprocess, trimmed and ending in a backslash, so that getfiles and
    ''' batchprocessing can append a bare file name to destfolder to get the destination path.
    ''' </summary>
    Private sourcefolder, destfolder As String
    ''' <summary>
    ''' Replaced by a new connection for every file in getfiles; the outer Catch there closes
    ''' whichever one was created last.
    ''' </summary>
    Private cn_batch As OleDbConnection
    Private sql_batch As String
    Private tb_batch As New DataTable
    Private ds_batch As DataSet
    Private da_batch As OleDbDataAdapter
    ''' <summary>
    ''' Counts files across the whole recursive run, including subfolders, and is reset only by
    ''' run_batchprocess, so the "files processed" figure is cumulative.
    ''' </summary>
    Private nr As Integer
    ''' <summary>
    ''' Opened in append mode on Load and closed in the Closing handler, so every run while the form
    ''' is open writes to the same log file.
    ''' </summary>
    Private SW As StreamWriter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Fills the instruction label, sets up both folder dialogs (only the destination one may
    ''' create folders), restores saved settings from the registry, and opens the error log for
    ''' appending.
    ''' </summary>
    Private Sub BatchIndexing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set the instructions
        Const SEPCHAR As String = vbCrLf + vbCrLf
        Dim instructions As String
        instructions = "The Batch Indexing option indexes an entire folder (and optionally its nested subfolders).  The indexed files are moved to specified folder. "
        instructions += SEPCHAR + "This option is suitable only for situation where all critical fields can be populated automatically with default entries, "
        instructions += "such as dates, file name elements, folder names, user names, etc.  "
        instructions += "Please read user guide, and use this option with caution."
        Label3.Text = instructions

        'Initialize the folder browser explorers
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.Description = "Please select the SOURCE directory."

        FolderBrowserDialog2.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog2.Description = "Please select the DESTINATION Folder."
        FolderBrowserDialog2.ShowNewFolderButton = True

        ' Read values from the registry
        Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\Archiver", True)
        LabelSourceDir.Text = CStr(regkey.GetValue("Batch_SourceDir", ""))
        LabelDestDir.Text = CStr(regkey.GetValue("Batch_DestDir", ""))
        TextBoxConstant1.Text = CStr(regkey.GetValue("Batch_Constant1", ""))
        TextBoxConstant2.Text = CStr(regkey.GetValue("Batch_Constant2", ""))

        ' Batch_Delete feeds CheckBoxSubfolders and Batch_Nested feeds CheckBoxDelete;
        ' savesettings writes them with the same pairing, so each box gets back the state it was
        ' saved with.
        CheckBoxSubfolders.Checked = CBool(regkey.GetValue("Batch_Delete", False))
        CheckBoxDelete.Checked = CBool(regkey.GetValue("Batch_Nested", False))
        regkey.Close()

        'open error logging file
        SW = New StreamWriter(errorlogfile, True)

        Me.Top = 8
        Me.Left = 8
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Call run_batchprocess()
    End Sub

    ''' <summary>
    ''' Validates the two folder labels and starts the recursive indexing at the source folder; an
    ''' empty folder in either label stops the run before any file is touched.
    ''' </summary>
    Public Sub run_batchprocess()
        'this procedure checks to see if the required information has been provided
        'then it calls getfiles procedure

        nr = 0 'reset the counter

        sourcefolder = LabelSourceDir.Text.Trim()
        destfolder = LabelDestDir.Text.Trim()

        Dim prompt As String

        If sourcefolder = "" Then
            MessageBox.Show("Source Folder has not been specified.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If destfolder = "" Then
            MessageBox.Show("Destination Folder has not been specified.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'add trailing
        If Not sourcefolder.EndsWith("\") Then
            sourcefolder += "\"
        End If

        ' With both paths ending in a backslash, the comparison with the source folder below and
        ' the destfolder + file name joins in getfiles work without further separators.
        If Not destfolder.EndsWith("\") Then
            destfolder += "\"
        End If

        ' The prompt appears only when originals will stay and the folders differ; when source and
        ' destination match, top-level files are not copied, so there is nothing to warn about.
        If (Not CheckBoxDelete.Checked) Then
            If sourcefolder <> destfolder Then
                prompt = "The source files will not be moved or deleted.  OK to Proceed?"
                If MessageBox.Show(prompt, "Batch Processing", MessageBoxButtons.YesNoCancel, _
                                                   MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If
        End If

        Call getfiles(sourcefolder) 'call getfiles procedure

    End Sub

    ''' <summary>
    ''' Processes one folder and, when subfolders are checked, calls itself for each subfolder,
    ''' sharing nr, destfolder and the log writer across all levels.
    ''' </summary>
    Sub getfiles(ByVal dir As String)
        'recursive function to index the files

        Dim file_not_copied As Boolean
        Dim record_not_deleted As Boolean
        Dim prompt As String
        Dim dir2 As String

        ' Taken once per call, so every log line written for files in this folder carries the same
        ' timestamp.
        Dim dte As DateTime = Now

        record_not_deleted = False 'default condition

        Try 'to get files

            Dim ff As String = "" 'initialize
            Dim filenames() As String
            filenames = Directory.GetFiles(dir) 'get array of files in the directory

            'get files
            Dim ii As Integer

            For ii = 0 To filenames.Length - 1

                Dim primarykey As String

                ff = filenames(ii)

                'try to write to db
                Dim dr As DataRow 'to hold new data row

                ' Each file gets its own connection, which is opened, used to load the table and
                ' post one row, and closed before the file is copied.
                cn_batch = New OleDbConnection(connection_string) 'initialize connection
                Try 'to open connection

                    cn_batch.Open() 'open connection

                Catch ex As Exception 'if open connection fails

                    'warn the user
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' A failed open leaves this call entirely, skipping the rest of this folder,
                    ' its subfolders and the summary; a parent call continues with its next
                    ' subfolder.
                    Exit Sub

                End Try 'open connection

                'get the information
                Dim sql_batch As String = "SELECT * FROM [" + tablename + "]" 'initialize sql
                da_batch = New OleDbDataAdapter(sql_batch, cn_batch)

                Dim ds_batch As DataSet = New DataSet
                ' FillSchema loads the column types and key information into the table before
                ' Fill, so that NewRow has typed columns and the command builder can derive its
                ' commands.
                da_batch.FillSchema(ds_batch, SchemaType.Source, tablename)

                da_batch.Fill(ds_batch, tablename)

                Dim Builder As OleDbCommandBuilder = New OleDbCommandBuilder(da_batch)
                da_batch.InsertCommand = Builder.GetInsertCommand()
                da_batch.UpdateCommand = Builder.GetUpdateCommand()
                da_batch.DeleteCommand = Builder.GetDeleteCommand()

                'start updating the database with new record
                Try 'to add new record to database

                    'get data table
                    With ds_batch.Tables(tablename)

                        'add new record
                        dr = .NewRow

                        LabelProgress.Text = ff
                        nr = nr + 1

                        'write the information to the new record
                        For ival As Integer = 0 To nrfields - 1 'loop for the fields

                            ' Each field index from 0 to nrfields - 1 is filled in column order
                            ' with the string batchprocessing produces for this file.
                            primarykey = batchprocessing(ff, ival)
                            dr(ival) = primarykey 'insert to the database record

                        Next

                        'commit the new record to the table
                        .Rows.Add(dr)

                    End With

                    'update the database
                    da_batch.Update(ds_batch, tablename)

                Catch ex As Exception
                    ' A failed insert is reported and logged, but execution goes on, so the file
                    ' is still copied below.
                    MessageBox.Show("Error posting " + ff + " file.  See " + errorlogfile + "." + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SW.WriteLine(dte & "  Batch Processing - Updating  " + ff)
                End Try 'to add new record to table

                cn_batch.Close() 'done with database

                'generate the new filename
                dir2 = destfolder + System.IO.Path.GetFileName(ff)
                file_not_copied = False
                Try 'to move file
                    ' File.Copy does not overwrite, so an existing file of the same name at the
                    ' destination makes it throw; that is logged, and the original is then kept.
                    If ff <> dir2 Then System.IO.File.Copy(ff, dir2)
                Catch ex As Exception 'if move file fails

                    MessageBox.Show("Error copying " + ff + " file.  See " + errorlogfile + "." + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    'save to error log file

                    SW.WriteLine(dte & "  Batch Processing - Move File  " + ff)
                    file_not_copied = True
                End Try 'to move file

                ' The original is recycled only after a successful copy and only when the delete
                ' option is checked.
                If Not file_not_copied Then
                    'to delete orig file
                    If CheckBoxDelete.Checked Then 'option to delete original

                        If ff <> dir2 Then
                            'if file copy succeeded
                            Try 'to delete file
                                recycle.DeleteFile(ff) 'send it to recycle bin
                            Catch ex As Exception

                                record_not_deleted = True 'set error flag

                            End Try
                        Else

                            ' When the file already sits at its destination path, recycling it
                            ' would remove the only copy, so it is kept and flagged instead.
                            record_not_deleted = True 'set error flag

                        End If

                    End If

                End If

            Next

            'see if there are any subdirs
            If CheckBoxSubfolders.Checked Then 'retrieve files from subfolders

                ' Subfolders are visited after all files of this folder; each recursive call shows
                ' its own summary message.
                Dim subdirectoryEntries() As String = Directory.GetDirectories(dir)
                ' Loop through and process each subfolder

                For Each subdirectory As String In subdirectoryEntries
                    Call getfiles(subdirectory) 'call self to get files
                Next subdirectory

            End If

            '=========================================
            'done with receiving docs
            '=========================================
            prompt = "Done.  " + CStr(nr) + " files processed.  See " + errorlogfile + " for errors."
            ' The extra warning appears only if some original in this call was kept because of a
            ' failed recycle or a matching path.
            If CheckBoxDelete.Checked And record_not_deleted Then prompt += vbCrLf + "Some or all source files have NOT been deleted.  Please review the source folders."
            LabelProgress.Text = prompt
            MessageBox.Show(prompt, "Batch Processing", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception 'if try to get files fails
            ' Catches failures while listing files or folders, or any other error outside the
            ' inner Try blocks, and logs the folder with the message.
            If Not cn_batch Is Nothing Then cn_batch.Close()
            MessageBox.Show("Error processing " + dir + " folder. See " + errorlogfile + "." + vbCrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SW.WriteLine(dte & " Batch Processing - " + dir + " " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Produces the value for field i of the file at the full path filename: the image field gets
    ''' the destination path, an empty default gets a placeholder by column type, bracketed tokens
    ''' are expanded from the file or environment, and any other default is used as is.
    ''' </summary>
    Function batchprocessing(ByVal filename As String, ByVal i As Integer) As String
        'this function returns the default value
        Dim replacement, defaultv As String
        replacement = ""

        'get the corresponding value from the hash table

        If ht(i + 1).Item("Default") = Nothing Then
            defaultv = ""
        Else
            defaultv = CStr(ht(i + 1).Item("Default"))
        End If

        defaultv = defaultv.Trim()

        ' The image field always stores the destination path, built the same way getfiles builds
        ' the copy target, and skips all default handling.
        If i = imagefield Then 'to store the image
            defaultv = ""
            filename = destfolder + System.IO.Path.GetFileName(filename)
            replacement = filename

        ElseIf defaultv = "" Then
            ' A non-key field with no default gets a placeholder by column type: "-" for strings,
            ' 01/01/1800 for dates, and 0 otherwise. A key field with no default stays empty.
            If i <> primarykeyfieldnumber Then
                If db_array(i, 1) = "System.String" Then
                    defaultv = "-"
                ElseIf db_array(i, 1) = "System.DateTime" Then
                    defaultv = "01/01/1800"
                ElseIf db_array(i, 1) = "System.Boolean" Then
                    defaultv = CStr(0)
                Else 'nothing
                    defaultv = CStr(0)
                End If
            End If
        End If

        If defaultv <> "" Then
            ' For file "INV_0042_ACME.pdf" and default "[FILE_2]", the base name is padded to
            ' "INV_0042_ACME_____" and split, and element 2 gives "0042"; element 4 or 5 gives ""
            ' from the padding, and a name without "_" leaves the value empty.
            If defaultv.StartsWith("[FILE_") Then 'for batch option from filename elements

                filename = System.IO.Path.GetFileNameWithoutExtension(filename)

                If InStr(filename, "_") > 0 Then
                    Dim padded As String = filename + "_____"
                    Dim parts() As String = padded.Split("_"c)
                    Dim element As Integer
                    ' Val reads the leading digits of "2]" and stops at the bracket, giving 2;
                    ' numbers outside 1 to 5 return an empty value before any uppercase step.
                    element = CInt(Val(defaultv.Substring(6))) 'get the file element number

                    If element >= 1 And element <= 5 Then
                        replacement = parts(element - 1)
                    Else
                        Return "" 'not a valid number
                    End If
                End If

            ElseIf defaultv.StartsWith("[FILE-") Then 'for batch option from filename elements

                filename = System.IO.Path.GetFileNameWithoutExtension(filename)

                ' Same as the underscore form, but the name is split on "-", so "BOX-7-A.tif" with
                ' "[FILE-3]" gives "A".
                If InStr(filename, "-") > 0 Then
                    Dim padded As String = filename + "-----"
                    Dim parts() As String = padded.Split("-"c)
                    Dim element As Integer
                    element = CInt(Val(defaultv.Substring(6)))

                    If element >= 1 And element <= 5 Then
                        replacement = parts(element - 1)
                    Else
                        Return "" 'not a valid number
                    End If
                End If


            ElseIf defaultv.StartsWith("[") Then

                ' The two filename-element tokens above are matched case-sensitively, but the
                ' tokens below are matched after uppercasing; any other bracketed text leaves the
                ' value empty.
                defaultv = defaultv.ToUpper()

                Select Case defaultv
                    Case "[DATE]" 'for batch option of today's date
                        Dim currentdt As DateTime
                        currentdt = Now
                        replacement = currentdt.ToShortDateString

                    Case "[FOLDER]" 'get parent folder
                        If filename <> "" Then

                            ' For "C:\scan\box7\a.tif" the parent is "C:\scan\box7", and the last
                            ' part after splitting on "\" gives "box7".
                            Dim parentfolder As String = Directory.GetParent(filename).ToString()
                            Dim parts() As String = parentfolder.Split("\"c)
                            Dim ii As Integer
                            ii = parts.GetUpperBound(0)
                            replacement = parts(ii)
                        End If

                    Case "[BASENAME]" 'get file name without extension
                        If filename <> "" Then

                            'need to remove extension
                            replacement = System.IO.Path.GetFileNameWithoutExtension(filename)

                        End If

                    Case "[FILE]"
                        If filename <> "" Then
                            replacement = filename
                        End If

                    Case "[FILEWRITEDATE]"
                        If filename <> "" Then
                            Dim objFileInfo As New FileInfo(filename)
                            ' Only the date part of the last write time is kept, so CStr gives no
                            ' time portion.
                            replacement = CStr(objFileInfo.LastWriteTime.Date)
                        End If

                    Case "[PAGES]"
                        If filename <> "" Then
                            ' Only names ending in ".TIF" are counted; other files leave the value
                            ' empty. The image is disposed so that the file is not held open when
                            ' getfiles later copies or recycles it.
                            If filename.ToUpper.EndsWith(".TIF") Then
                                Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(filename)
                                Dim objDimension As New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                                Dim NoOfPages As Integer = img.GetFrameCount(objDimension)
                                img.Dispose()
                                replacement = CStr(NoOfPages)
                            End If
                        End If

                    Case "[USER]"
                        replacement = Environment.UserName

                    Case "[TICKS]"
                        ' Sleeps a millisecond before reading the clock, so that consecutive calls
                        ' read Now at different moments.
                        Threading.Thread.Sleep(1)
                        Dim dtx As System.DateTime = System.DateTime.Now
                        replacement = CStr(dtx.Ticks)

                    Case "[BATCH_CONSTANT1]"
                        ' Read through frmBatchIndexing rather than Me.
                        replacement = frmBatchIndexing.TextBoxConstant1.Text

                    Case "[BATCH_CONSTANT2]"
                        replacement = frmBatchIndexing.TextBoxConstant2.Text

                End Select

            Else

                replacement = defaultv 'replacement equal default value

            End If

        End If

        ' A nonzero Uppercase entry for the field uppercases whatever value was produced,
        ' including paths and dates.
        If ht(i + 1).Item("Uppercase") <> 0 Then
            Return replacement.ToUpper
        Else
            Return replacement
        End If

    End Function

    Private Sub ButtonSourceDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSourceDir.Click
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            LabelSourceDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub ButtonDestDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDestDir.Click
        If FolderBrowserDialog2.ShowDialog() = DialogResult.OK Then
            LabelDestDir.Text = FolderBrowserDialog2.SelectedPath
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the error log, then offers to save the settings only when no source folder has been
    ''' saved yet; later changes are saved only through the Save Settings button.
    ''' </summary>
    Private Sub BatchIndexing_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Release resources
        SW.Close() 'close file

        ' Read values from the registry
        Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\Archiver", True)
        If regkey.GetValue("Batch_SourceDir", "") = "" Then 'no values saved
            Dim prompt As String = "Would you like to save the settings?" 'warn the user
            If MessageBox.Show(prompt, "Batch Processing", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                Call savesettings()
            End If
        End If
        regkey.Close()
    End Sub

    Private Sub ButtonSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveSettings.Click
        Call savesettings()
    End Sub

    ''' <summary>
    ''' Writes both folder paths, both constants and both check boxes to the registry, keeping the
    ''' same value-to-checkbox pairing that Load reads back.
    ''' </summary>
    Sub savesettings()
        Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\Archiver", True)
        regkey.SetValue("Batch_SourceDir", LabelSourceDir.Text)
        regkey.SetValue("Batch_DestDir", LabelDestDir.Text)
        regkey.SetValue("Batch_Constant1", CStr(TextBoxConstant1.Text))
        regkey.SetValue("Batch_Constant2", CStr(TextBoxConstant2.Text))

        regkey.SetValue("Batch_Delete", CheckBoxSubfolders.Checked)
        regkey.SetValue("Batch_Nested", CheckBoxDelete.Checked)
        regkey.Close()
    End Sub

End Class
