Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Drawing.Printing

Partial Public Class FormSetup
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Fills the controls from the shared General settings, places the form near the lower right of
	''' the first screen, and fills the token and OCR language lists. Setting
	''' ComboBoxFields.SelectedIndex raises SelectedIndexChanged, which runs initiate for field 1,
	''' so the per-field controls are loaded before the rest of this handler continues. With
	''' nrfields at 0 the combo stays empty and setting index 0 throws.
	''' </summary>
	Private Sub FormSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim x As Integer


        i = 0
        ' List the various database field descriptions in the combo box
        For x = 0 To General.nrfields - 1
            ' Items read "n - name" with n one-based, so the first field shows as "1 - " plus
            ' db_array(0, 0); initiate turns SelectedIndex back into that n.
            ComboBoxFields.Items.Add(CStr(x + 1) & " - " & General.db_array(x, 0))
        Next
        ' Cleared before the index is set, so the SelectedIndexChanged it raises finds nothing
        ' unsaved and goes straight to initiate without asking to save.
        valuechanged = False
        ComboBoxFields.SelectedIndex = i


        Me.Text = General.applicationname & " Database Setup"
        Me.TopMost = True

        TextBoxFilters.Text = General.filter_string_added


        CheckBoxImageviewerEncaps.Checked = General.EncapsViewer     '  0=native viewer 1=image
        CheckBoxPDFviewerEncaps.Checked = General.EncapsPDF     '  0=native viewer 1=image


        ' Only this exact word, ignoring surrounding spaces, means the Windows default. Anything
        ' else is shown in the text box as stored, including a path with the trailing space that
        ' ButtonSetupSave_Click appends for an unticked encapsulation box.
        If General.Imageviewer.Trim = "WIN" Then
            CheckBoxWindowsDefaultImage.Checked = True
            TextBoxImageViewer.Text = ""
        Else
            CheckBoxWindowsDefaultImage.Checked = False
            TextBoxImageViewer.Text = General.Imageviewer
        End If

        If General.PDFviewer.Trim = "WIN" Then
            CheckBoxWindowsDefaultPDF.Checked = True
            TextBoxPDFViewer.Text = ""
        Else
            CheckBoxWindowsDefaultPDF.Checked = False
            TextBoxPDFViewer.Text = General.PDFviewer

        End If

        TextBoxAppA.Text = General.App2LaunchA    'option to launch an external application with the selected file
        TextBoxAppB.Text = General.App2LaunchB    'option to launch an external application with the selected file
        TextBoxAppC.Text = General.App2LaunchC    'option to launch an external application with the selected file


        ' Runs after the stored flags were applied. With no program path, which covers both the
        ' Windows-default case and an empty setting, the encapsulation box is forced ticked and
        ' locked, overriding EncapsViewer or EncapsPDF.
        If TextBoxImageViewer.Text.Trim = "" Then
            CheckBoxImageviewerEncaps.Enabled = False
            CheckBoxImageviewerEncaps.Checked = True
        End If
        If TextBoxPDFViewer.Text.Trim = "" Then
            CheckBoxPDFviewerEncaps.Enabled = False
            CheckBoxPDFviewerEncaps.Checked = True
        End If

        RadioButtonArchive.Checked = General.ArchiveWindow
        RadioButtonSearch.Checked = General.SearchWindow

        TextBoxCustomArgumentA.Text = General.customargA
        TextBoxCustomArgumentB.Text = General.customargB
        TextBoxCustomArgumentC.Text = General.customargC

        CheckBoxThumbsEnabled.Checked = ModuleViewerGlobal.thumbsenabled ' enable thumbs in image viewer
        TextBoxAltExt.Text = General.alt_ext 'alternate file extensions


        TextBoxBarcodeTypes.Text = General.barcodetypes
        If General.TIFFpriority Then
            RadioButtonTIFF.Checked = True
        Else
            RadioButtonPDF.Checked = True
        End If

        'Setting the default location for the files..
        CheckBoxPostit.Checked = General.postitactive

        ' Blank entries in the drives array are skipped. The Text assignment below shows topdrive
        ' even when it is not one of the listed drives.
        For i = 0 To General.drives.GetUpperBound(0) Step 1
            If General.drives(i) <> "" Then ComboBoxTopDrive.Items.Add(General.drives(i))
        Next i
        ComboBoxTopDrive.Text = General.topdrive

        TextBoxFilePath.Text = General.makeup_path

        ' Uses the full bounds of the first screen in AllScreens. For a 1920x1080 screen and a
        ' 600x500 form, Left is 1920 - 600 - 4 = 1316 and Top is 1080 - 500 - 34 = 546.
        Dim ar() As Screen = Screen.AllScreens
        Left = ar(0).Bounds.Width - Me.Width - 4
        Top = ar(0).Bounds.Height - Me.Height - 34

        ' These are the tokens offered as a field's default value, and the last, empty item lets a
        ' blank default be chosen. They are added after initiate has already set
        ' ComboBoxDefault.Text, which a ComboBox accepts without a matching item.
        ComboBoxDefault.Items.Add("[DATE]")
        ComboBoxDefault.Items.Add("[FILE]")
        ComboBoxDefault.Items.Add("[BASENAME]")
        ComboBoxDefault.Items.Add("[FILE_1]")
        ComboBoxDefault.Items.Add("[FILE_2]")
        ComboBoxDefault.Items.Add("[FILE_3]")
        ComboBoxDefault.Items.Add("[FILE_4]")
        ComboBoxDefault.Items.Add("[FILEWRITEDATE]")
        ComboBoxDefault.Items.Add("[FOLDER]")
        ComboBoxDefault.Items.Add("[PAGES]")
        ComboBoxDefault.Items.Add("[USER]")
        ComboBoxDefault.Items.Add("[COPY]")
        ComboBoxDefault.Items.Add("[TICKS]")
        ComboBoxDefault.Items.Add("[BATCH_CONSTANT1]")
        ComboBoxDefault.Items.Add("[BATCH_CONSTANT2]")
        ComboBoxDefault.Items.Add("[BARCODE]")
        ComboBoxDefault.Items.Add("[OCR]")
        ComboBoxDefault.Items.Add("[XML]")
        ComboBoxDefault.Items.Add("")
        ComboBoxOCRLanguage.Items.Add("English")
        ComboBoxOCRLanguage.Items.Add("German")
        ComboBoxOCRLanguage.Items.Add("French")
        ComboBoxOCRLanguage.Items.Add("Italian")
        ComboBoxOCRLanguage.Items.Add("Spanish")
        ComboBoxOCRLanguage.Items.Add("Portuguese")
        ComboBoxOCRLanguage.Items.Add("Dutch")
        ' The stored value is a position in this list, so the order of the items fixes what each
        ' saved number means. ButtonSave3_Click maps the item text to a language code separately.
        ' A stored number outside 0 to 6 makes this assignment throw.
        ComboBoxOCRLanguage.SelectedIndex = General.ocrlanguage


        Dim s As String
        ' Lets pending window messages, such as painting, run before the label text is set.
        Application.DoEvents 'This brings the screen up to date

        s = "This Setup section refers only to the embedded Image Viewer, recommended for single-page and multi-page TIFF files, " & _
        "but also for other graphics formats, but excluding PDF.  To select the embedded Image Viewer as the default viewer, make the selection in General Setup."

        Label16.Text = s


    End Sub

    ''' <summary>
    ''' Loads the field chosen in ComboBoxFields and the database-wide settings into the form.
    ''' Per-field attributes come from a SOAP-serialized Hashtable in
    ''' &lt;DBspecdirectory&gt;\&lt;databasename&gt;_&lt;n&gt;.fxml. The connection, table and field
    ''' orders come from &lt;databasename&gt;.db.xml, and a missing file leaves the defaults set
    ''' first. The method sets currentselection and path_db, which saveDBsettings and
    ''' ButtonSave1_Click rely on, so it must run before either. Every control assignment raises a
    ''' change handler that sets valuechanged, so the flag is cleared at the end.
    ''' </summary>
    Public Sub initiate()
        Dim i As Integer
        Dim fs As FileStream
        Dim s As String
        Dim bFormatter As SoapFormatter
        Dim x As Integer
        Dim y() As String
        Dim z As Integer
        Dim k As Integer
        Dim l() As String


        Try

            ' These are the defaults for a field with no file: Overwritable ticked and everything
            ' else blank or unticked. They are set before the file check, so values from the
            ' previously shown field never carry over.
            CheckBoxOverwritable.Checked = True
            CheckBoxSorted.Checked = False
            ComboBoxDefault.Text = ""
            TextBoxMask.Text = ""
            TextBoxPopup.Text = ""
            TextBoxMatch.Text = ""
            CheckBoxUpperCase.Checked = False
            CheckBoxSkip.Checked = False
            CheckBoxDisabled.Checked = False
            TextBoxDBImportConnection.Text = ""
            TextBoxDBImportSQL.Text = ""

            '  In this procedure, declared arrays are for those field descriptions which are the primary keys of the  entire logic of the databasing program.
            '       - database names are never changed; add new names to the end!  and update the user documentation.
            '  The attributes of the fields may change in character or in number according to the application.  The serial number to identify the fields is not a part of the database;
            '       - database attributes - 0=field description; 1=default; 2=mask; 3=pop-up list file name - consult special document for descriptions

            i = ComboBoxFields.SelectedIndex + 1
            currentselection = i ' this is the global variable  to identify the current field being worked with

            ' For example, SelectedIndex 2 gives i = 3 and the file <databasename>_3.fxml.
            ' saveDBsettings uses the same one-based number to name the file it writes.
            s = General.DBspecdirectory & "\" & General.databasename & "_" & i.ToString & ".fxml"
            Dim streamlt As StreamingContext
            streamlt = New StreamingContext(StreamingContextStates.File)
            ' One formatter with a File streaming context reads both the field file and the
            ' database file below.
            bFormatter = New SoapFormatter(Nothing, streamlt)

            If File.Exists(s) Then
                fs = New FileStream(s, FileMode.Open)
                ht(i) = New Hashtable()
                ht(i) = CType(bFormatter.Deserialize(fs), Hashtable)
                ' A key absent from the file comes back as Nothing, which CBool turns into False
                ' and CStr into empty text. An older file that lacks a key therefore loads that
                ' attribute as unticked or blank, and this holds for Overwritable too.
                CheckBoxOverwritable.Checked = CBool(ht(i)("Overwritable"))
                CheckBoxSorted.Checked = CBool(ht(i)("Sorted"))
                ComboBoxDefault.Text = CStr(ht(i)("Default"))
                TextBoxMask.Text = CStr(ht(i)("Mask"))
                TextBoxPopup.Text = CStr(ht(i)("Popup"))
                TextBoxMatch.Text = CStr(ht(i)("Match"))
                CheckBoxUpperCase.Checked = CBool(ht(i)("Uppercase"))
                CheckBoxSkip.Checked = CBool(ht(i)("Skip"))
                CheckBoxDisabled.Checked = CBool(ht(i)("Disabled"))
                TextBoxDBImportConnection.Text = CStr(ht(i)("DBImportConnectionString"))
                TextBoxDBImportSQL.Text = CStr(ht(i)("DBImportSQL"))
                ' The table is emptied once its values reach the controls, which are the working
                ' copy from here on; saveDBsettings builds a fresh table from them.
                ht(i).Clear()
                fs.Close()
            End If

            LabelPrimaryKey.Text = General.primarykeyfield
            '   The image may be .tif or .pdf encapsulated
            '   If encapsulated, it is in a sub-directory and it is a single page
            '   - a traditional pdf is not encapsulated, it is tied to a key field

            path_db = General.DBspecdirectory & "\" & General.databasename & ".db.xml"

            ' path_db is kept in a field because ButtonSave1_Click writes back to the same file.
            ' If the file does not exist, fieldsequencex and fieldsequenceq keep whatever values
            ' General already held.
            If File.Exists(path_db) Then
                fs = New FileStream(path_db, FileMode.Open)
                ht(0) = CType(bFormatter.Deserialize(fs), Hashtable)
                TextBoxDBConnection.Text = CStr(ht(0)("ConnectionString"))
                LabelDBTable.Text = CStr(ht(0)("Table"))
                LabelDBImagefile.Text = CStr(ht(0)("Imagefile"))
                ' A missing Imagefield key becomes CInt(Nothing), which is 0, so the label shows
                ' "0".
                LabelDBImagefield.Text = CStr(CInt(ht(0)("Imagefield")))
                CheckBoxPathFieldEnabled.Checked = CBool(ht(0)("ImagefieldEnabled"))
                General.fieldsequencex = CStr(ht(0)("SequenceIndexing"))
                General.fieldsequenceq = CStr(ht(0)("SequenceQuery"))
                ht(0).Clear()
                fs.Close()
            End If

            '  code to populate the two list boxes with default order

            ListBox1.Items.Clear()
            ' Both lists are rebuilt from the stored orders each time a field is loaded, so
            ' unsaved reordering is lost when another field is selected. An empty order lists
            ' fields 1 to nrfields in turn.
            If General.fieldsequencex = "" Then
                For x = 0 To General.nrfields - 1
                    ListBox1.Items.Add(CStr(x + 1) & " - " & General.db_array(x, 0))
                Next
            Else
                ' For "3,1,2" with three fields, the list shows "3 - " plus the third name, then
                ' the first, then the second, because each number is looked up at index n - 1.
                ' Only the count is checked. A different count, as after a field is added, falls
                ' back to the natural order, while a number outside 1 to nrfields throws and ends
                ' in the Catch below.
                y = Split(General.fieldsequencex, ",")
                If y.GetUpperBound(0) + 1 = General.nrfields Then
                    For z = 0 To y.GetUpperBound(0)
                        ListBox1.Items.Add(y(z) & " - " & General.db_array(CInt(y(z) - 1), 0))
                    Next
                Else
                    For x = 0 To General.nrfields - 1
                        ListBox1.Items.Add(CStr(x + 1) & " - " & General.db_array(x, 0))
                    Next
                End If
            End If

            ' Selecting the first item gives the move buttons a starting point.
            ListBox1.SelectedIndex = 0


            ListBox2.Items.Clear()
            If General.fieldsequenceq = "" Then
                For x = 0 To General.nrfields - 1
                    ListBox2.Items.Add(CStr(x + 1) & " - " & General.db_array(x, 0))
                Next
            Else
                ' The query order follows the same rules as the indexing order above; this
                ' upper-bound test is the same count check written differently.
                l = Split(General.fieldsequenceq, ",")
                If l.GetUpperBound(0) = General.nrfields - 1 Then
                    For k = 0 To l.GetUpperBound(0)
                        ListBox2.Items.Add(l(k) & " - " & General.db_array(CInt(l(k) - 1), 0))
                    Next
                Else
                    For x = 0 To General.nrfields - 1
                        ListBox2.Items.Add(CStr(x + 1) & " - " & General.db_array(x, 0))
                    Next
                End If
            End If

            ListBox2.SelectedIndex = 0

            ' Cleared after the last control assignment, since each one set the flag through its
            ' change handler.
            valuechanged = False

        Catch ex As Exception
            ' On a read error the message is shown and the flag cleared, leaving the controls
            ' holding whatever was assigned before the failure.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            valuechanged = False
            ' A file that failed to read is not left open.
            If Not fs Is Nothing Then fs.Close()


        End Try

    End Sub


    Private Sub ButtonSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSave.Click

        ' currentselection, not the combo, names the file. After Cancel in the field-change
        ' prompt, the combo shows the new field while the controls and currentselection still
        ' belong to the old one, and this saves the old field.
        saveDBsettings(currentselection)

    End Sub

    ''' <summary>
    ''' Writes the per-field controls for one-based field f to &lt;databasename&gt;_f.fxml, or
    ''' deletes that file when nothing meaningful is set; callers pass currentselection. A declined
    ''' conflict prompt returns without writing and without clearing valuechanged. A write or delete
    ''' error is shown and the method returns normally, so callers cannot tell whether the save
    ''' happened.
    ''' </summary>
    Sub saveDBsettings(ByVal f As Integer)

        Dim s As String
        Dim fs As FileStream
        Dim msg As String
        Dim path As String
        Dim cFormatter As SoapFormatter
        Dim dummy As Integer

        ' deblank the trailing spaces
        ComboBoxDefault.Text = ComboBoxDefault.Text.Trim
        ' These trims raise TextChanged and set valuechanged again. The SQL text is not trimmed,
        ' so SQL made only of spaces still counts as set in the blank test below.
        TextBoxMask.Text = TextBoxMask.Text.Trim
        TextBoxPopup.Text = TextBoxPopup.Text.Trim
        TextBoxMatch.Text = TextBoxMatch.Text.Trim
        TextBoxDBImportConnection.Text = TextBoxDBImportConnection.Text.Trim

        Try

            msg = ""
            ' A dropdown list file together with a default, mask, match or import connection asks
            ' for confirmation. For example, Popup "list.txt" with a nonempty Mask prompts, and No
            ' or Cancel returns with nothing written.
            If ComboBoxDefault.Text <> "" Or TextBoxMask.Text <> "" Or TextBoxMatch.Text <> "" Or TextBoxDBImportConnection.Text <> "" Then
                If TextBoxPopup.Text <> "" Then
                    msg = " The Dropdown specifications are in conflict with other specifications. Some specifications will be ignored.  OK to proceed?"
                End If
            End If
            If msg <> "" Then
                If MessageBox.Show(msg, "Database Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            End If
            ' Cleared only once the save goes ahead, so a declined save keeps the edits pending.
            valuechanged = False


            path = General.DBspecdirectory & "\" & General.databasename & "_" & CStr(f) & ".fxml"

            ' A new table is made each time because Hashtable.Add throws on a key that is already
            ' present.
            ht(f) = New Hashtable() ' field #


            Dim streamlt As StreamingContext
            streamlt = New StreamingContext(StreamingContextStates.File)
            cFormatter = New SoapFormatter(Nothing, streamlt)

            ' dummy stays 1 only when default, mask, match, popup, import connection and SQL are
            ' all empty and the uppercase, skip and disabled boxes are unticked. Overwritable and
            ' Sorted are not tested. A field whose only setting is Sorted ticked is therefore
            ' deleted, and initiate then reloads it with the defaults.
            dummy = 1
            If CStr(ComboBoxDefault.Text) = "" Then
                If CStr(TextBoxMask.Text) = "" Then
                    If CStr(TextBoxMatch.Text) = "" Then
                        If CStr(TextBoxPopup.Text) = "" Then
                            If CheckBoxUpperCase.Checked = False Then
                                If CheckBoxSkip.Checked = False Then
                                    If CheckBoxDisabled.Checked = False Then
                                        If TextBoxDBImportConnection.Text = "" Then
                                            If TextBoxDBImportSQL.Text = "" Then
                                                '  do nothing
                                            Else
                                                dummy = 0
                                            End If
                                        Else
                                            dummy = 0
                                        End If
                                    Else
                                        dummy = 0
                                    End If
                                Else
                                    dummy = 0
                                End If
                            Else
                                dummy = 0
                            End If
                        Else
                            dummy = 0
                        End If
                    Else
                        dummy = 0
                    End If
                Else
                    dummy = 0
                End If
            Else
                dummy = 0
            End If


            ' An all-blank field is represented by the absence of its file. If no file exists,
            ' nothing is deleted and only the closing message follows.
            If dummy = 1 Then ' delete the file if all attributes are blank
                If File.Exists(path) Then
                    File.Delete(path)
                    valuechanged = False

                    '  await possible dropdown lists for all the fields in the database
                End If
            Else
                ' The key names must match those initiate reads; a renamed key would load as False
                ' or blank.
                ht(f).Add("Overwritable", CheckBoxOverwritable.Checked)
                ht(f).Add("Sorted", CheckBoxSorted.Checked)
                ht(f).Add("Default", ComboBoxDefault.Text.Trim)
                ht(f).Add("Mask", CStr(TextBoxMask.Text.Trim))
                ht(f).Add("Popup", CStr(TextBoxPopup.Text))
                ht(f).Add("Match", CStr(TextBoxMatch.Text))
                ht(f).Add("Uppercase", CheckBoxUpperCase.Checked)
                ht(f).Add("Skip", CheckBoxSkip.Checked)
                ht(f).Add("Disabled", CheckBoxDisabled.Checked)
                ht(f).Add("DBImportConnectionString", CStr(TextBoxDBImportConnection.Text))
                ht(f).Add("DBImportSQL", CStr(TextBoxDBImportSQL.Text))

                ' FileMode.Create replaces any existing file, so keys not added above are gone
                ' afterwards.
                fs = New FileStream(path, FileMode.Create)

                cFormatter.Serialize(fs, ht(f))
                fs.Close()

                valuechanged = False

            End If

            ' The message is shown after a write, a delete and the nothing-to-delete case alike.
            MessageBox.Show("When done with all the changes, click on Close button.  You may have to restart the application before the changes take effect.", "Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub GroupBox2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GroupBox2.Enter

    End Sub


    ''' <summary>
    ''' Moves the selected item up by inserting a copy above it, then removing the original, which
    ''' the insert shifted down one place. For A,B,C with C selected (index 2), inserting at 1 gives
    ''' A,C,B,C, removing at 3 gives A,C,B, and the selection follows to 1. The index test also
    ''' rejects -1, meaning no selection. The new order lasts only until ButtonSave1_Click saves it
    ''' or initiate rebuilds the list.
    ''' </summary>
    Protected Sub ButtonUp1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonUp1.Click
        Dim selidx As Integer
        Dim selected_item As String

        selidx = ListBox1.SelectedIndex
        If selidx > 0 Then
            selected_item = CStr(ListBox1.SelectedItem)
            ListBox1.Items.Insert(selidx - 1, selected_item)
            ListBox1.Items.RemoveAt(selidx + 1)
            ListBox1.SelectedIndex = selidx - 1
        End If
    End Sub

    ''' <summary>
    ''' Inserts the copy two places on, then removes the original, so the copy lands one place down.
    ''' For A,B,C with A selected (index 0), inserting at 2 gives A,B,A,C, removing at 0 gives
    ''' B,A,C, and the selection moves to 1. The last item cannot move because its index equals
    ''' Count - 1.
    ''' </summary>
    Private Sub ButtonDown1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonDown1.Click
        Dim selidx As Integer
        Dim selected_item As String

        selidx = ListBox1.SelectedIndex
        If selidx < ListBox1.Items.Count - 1 Then
            selected_item = CStr(ListBox1.SelectedItem)
            ListBox1.Items.Insert(selidx + 2, selected_item)
            ListBox1.Items.RemoveAt(selidx)
            ListBox1.SelectedIndex = selidx + 1
        End If
    End Sub

    ''' <summary>
    ''' Same steps as ButtonUp1_Click, applied to the query order in ListBox2.
    ''' </summary>
    Protected Sub ButtonUp2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonUp2.Click
        Dim selidx As Integer
        Dim selected_item As String

        selidx = ListBox2.SelectedIndex
        If selidx > 0 Then
            selected_item = CStr(ListBox2.SelectedItem)
            ListBox2.Items.Insert(selidx - 1, selected_item)
            ListBox2.Items.RemoveAt(selidx + 1)
            ListBox2.SelectedIndex = selidx - 1
        End If
    End Sub

    ''' <summary>
    ''' Same steps as ButtonDown1_Click, applied to ListBox2.
    ''' </summary>
    Private Sub ButtonDown2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonDown2.Click
        Dim selidx As Integer
        Dim selected_item As String

        selidx = ListBox2.SelectedIndex
        If selidx < ListBox2.Items.Count - 1 Then
            selected_item = CStr(ListBox2.SelectedItem)
            ListBox2.Items.Insert(selidx + 2, selected_item)
            ListBox2.Items.RemoveAt(selidx)
            ListBox2.SelectedIndex = selidx + 1
        End If
    End Sub

    ''' <summary>
    ''' Runs on every field change, including the one made in FormSetup_Load. With unsaved edits,
    ''' Yes saves them and No drops them. Cancel keeps the old field's values and currentselection
    ''' while the combo already shows the new field. When there are no edits or they were saved,
    ''' initiate loads the new field.
    ''' </summary>
    Private Sub ComboBoxFields_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxFields.SelectedIndexChanged
        Dim msg As String
        Dim msgg As System.Windows.Forms.DialogResult
        Dim j As Integer

        ' necessary code to clear any lagging messages of repetition of previous selected field - to fix a bug

        If valuechanged = True Then
            msg = "Do you want to save the changes that you just made?"
            msgg = MessageBox.Show(msg, "Database Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If msgg = DialogResult.Yes Then
                j = currentselection ' in case there is a change of current selection
                ' currentselection still names the field being left, since initiate runs only
                ' afterwards. If saveDBsettings returns on a declined conflict prompt, the flag is
                ' still cleared below and the new field loads, so those edits are lost.
                saveDBsettings(j)
            ElseIf msgg = DialogResult.Cancel Then
                valuechanged = False
                Exit Sub
            End If
            valuechanged = False
        End If

        ' Clearing the selection empties the Default text, which raises TextChanged; initiate then
        ' sets the text and clears the flag at its end.
        ComboBoxDefault.SelectedIndex = -1 ' (value of -1 selects the default value per the database) 
        initiate()


    End Sub


    ''' <summary>
    ''' Deletes the database-wide settings file and blanks the LastDB value under the program's key
    ''' in HKEY_CURRENT_USER. Every field's .fxml file is left as it is.
    ''' </summary>
    Private Sub ButtonReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonReset.Click

        Dim msg As String
        Dim path As String


        msg = "This option will clear the Connection String and the Field Order settings.  " & _
        "The Database specifications for the fields will not be affected.  After executing this option, you must re-select the database.  OK to proceed?"

        If MessageBox.Show(msg, "Reset Database", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        Try

            path = General.DBspecdirectory & "\" & General.databasename & ".db.xml"
            ' File.Delete does not throw when the file is absent. The file goes first, so a
            ' missing registry key leaves the file deleted and LastDB unchanged, because
            ' OpenSubKey then returns Nothing and SetValue throws.
            File.Delete(path)

            Dim regKey As RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Daldanor Inc\Archiver", True) 'True enables writing
            regKey.SetValue("LastDB", "") ' write the new value
            regKey.Close()

            MessageBox.Show("Please re-select a database.", "Database Reset", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the controls change, and each change sets valuechanged, so leaving the tab or closing
    ''' prompts to save. Unlike initiate's defaults, Overwritable is unticked here. Saving then
    ''' finds the field blank and deletes its file, and the next load shows Overwritable ticked
    ''' again.
    ''' </summary>
    Private Sub ButtonClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonClear.Click
        Dim msg As String

        msg = "This option will clear all settings for the captioned field.  OK to proceed?  You need also to press the Save button. "

        If MessageBox.Show(msg, "Clear Settings", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then


            CheckBoxUpperCase.Checked = False
            CheckBoxSkip.Checked = False
            CheckBoxDisabled.Checked = False
            ComboBoxDefault.Text = ""
            TextBoxMask.Text = ""
            TextBoxPopup.Text = ""
            TextBoxMatch.Text = ""
            CheckBoxOverwritable.Checked = False
            CheckBoxSorted.Checked = False
            TextBoxDBImportConnection.Text = ""
            TextBoxDBImportSQL.Text = ""


        End If

    End Sub

    ''' <summary>
    ''' Writes the two field orders and the database-wide settings to path_db, the file initiate
    ''' last read, so initiate must have run first. Table, image field and image file come from
    ''' General rather than from the labels on the form. DefaultQuery is written even though
    ''' initiate does not read it back.
    ''' </summary>
    Private Sub ButtonSave1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSave1.Click
        Dim s As String
        Dim y As String
        Dim fs As FileStream
        Dim bFormatter As SoapFormatter
        Dim x As Integer
        Dim z As Integer

        Try


            ht(0) = New Hashtable()

            Dim streamlt As StreamingContext
            streamlt = New StreamingContext(StreamingContextStates.File)
            bFormatter = New SoapFormatter(Nothing, streamlt)

            s = Nothing
            For x = 0 To ListBox1.Items.Count - 1
                ' Val reads the leading number of each "n - name" item, so "3 - name" adds "3,". s
                ' starts as Nothing, which & treats as empty.
                s = s & CStr(Val(ListBox1.Items(x))) & ","
            Next x
            ' Drops the trailing comma, so "3,1,2," becomes "3,1,2". An empty list leaves s as
            ' Nothing or y as "", and either one throws here, so the Catch reports it and nothing
            ' is written.
            s = s.Substring(0, s.Length - 1)
            ' The General values change before the file is written, so they stay changed in memory
            ' if the write fails.
            General.fieldsequencex = s

            y = ""
            For z = 0 To ListBox2.Items.Count - 1
                y = y & CStr(Val(ListBox2.Items(z))) & ","
            Next z
            y = y.Substring(0, y.Length - 1)
            General.fieldsequenceq = y


            ht(0) = New Hashtable()


            ht(0).Add("ConnectionString", CStr(TextBoxDBConnection.Text))
            ht(0).Add("Table", General.tablename)
            ht(0).Add("Imagefield", General.imagefield)
            ht(0).Add("Imagefile", General.imagefile)
            ht(0).Add("ImagefieldEnabled", CheckBoxPathFieldEnabled.Checked)

            ht(0).Add("SequenceIndexing", General.fieldsequencex)
            ht(0).Add("SequenceQuery", General.fieldsequenceq)
            ht(0).Add("DefaultQuery", General.default_query)
            ' Create overwrites the whole file with only the keys added above.
            fs = New FileStream(path_db, FileMode.Create)
            bFormatter.Serialize(fs, ht(0))
            fs.Close()

            MessageBox.Show("You may have to restart the application before the changes take effect.", "Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Setting DialogResult ends the modal dialog while keeping the instance.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Picking a program enables and ticks the encapsulation box that FormSetup_Load locked for an
    ''' empty path. The path is then saved without the trailing space that ButtonSetupSave_Click
    ''' adds for an unticked box. Cancel leaves everything as it was.
    ''' </summary>
    Private Sub ButtonImageViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImageViewer.Click


        OpenFileDialog1.Filter = "Executable File (*.exe)|*.exe|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 0

        ' If the user selects Cancel in the Open file dialog box, this statement exits
        ' the subroutine so that further processing does not occur. If the user selects 
        ' a file by clicking OK, the full path and filename of the selected file is 
        ' shown in the image viewer text box.

        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        TextBoxImageViewer.Text = OpenFileDialog1.FileName
        CheckBoxImageviewerEncaps.Enabled = True
        CheckBoxImageviewerEncaps.Checked = True


    End Sub


End Class
