' Backs the setup dialog. Each Save button copies control values into shared variables and writes
' them out. One writes Setup1.resx with the viewers, launch applications, filters and drive
' settings. The other writes a registry value plus Setup2.resx with the alternate extension,
' barcode types and OCR language. A valuechanged flag is raised by the database-related text boxes
' and check boxes and cleared when some tabs are entered; it drives a save prompt when the form
' closes or TabPage2 is left, and Yes passes currentselection to saveDBsettings. Browse buttons
' fill path boxes from dialogs, clear buttons empty them, and a successful save ends the dialog
' through DialogResult.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32
Imports System.IO

Partial Public Class FormSetup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' The substitution-path check runs before anything is written, so a rejected entry leaves
    ''' Setup1.resx untouched; the trims and variable assignments made above it have already taken
    ''' effect.
    ''' </summary>
    Private Sub ButtonSetupSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetupSave.Click

        filter_string_added = TextBoxFilters.Text

        ' The path box is trimmed before the branches below, so the only trailing blank that can
        ' reach the saved value is the one the third branch appends on purpose.
        TextBoxImageViewer.Text = TextBoxImageViewer.Text.Trim

        TextBoxPDFViewer.Text = TextBoxPDFViewer.Text.Trim

        ' The Windows-default box wins over any text in the path box and gives the marker WIN.
        ' With a path such as C:\View\v.exe, encapsulation checked stores it unchanged, while
        ' unchecked stores it with one trailing space. After ButtonCancelImage clears everything,
        ' the third branch stores a lone space.
        If CheckBoxWindowsDefaultImage.Checked = True Then
            Imageviewer = "WIN"
        ElseIf CheckBoxImageviewerEncaps.Checked = True Then
            Imageviewer = TextBoxImageViewer.Text
        Else
            Imageviewer = TextBoxImageViewer.Text & " "
        End If

        ' The PDF viewer uses the same three-way choice: WIN, the bare path, or the path plus one
        ' space.
        If CheckBoxWindowsDefaultPDF.Checked = True Then
            PDFviewer = "WIN"
        ElseIf CheckBoxPDFviewerEncaps.Checked = True Then
            PDFviewer = TextBoxPDFViewer.Text
        Else
            PDFviewer = TextBoxPDFViewer.Text & " "
        End If

        customargA = TextBoxCustomArgumentA.Text
        customargB = TextBoxCustomArgumentB.Text
        customargC = TextBoxCustomArgumentC.Text

        ' Trimming back into the boxes keeps what is shown equal to what App2LaunchA to C receive
        ' and what is saved.
        TextBoxAppA.Text = TextBoxAppA.Text.Trim
        TextBoxAppB.Text = TextBoxAppB.Text.Trim
        TextBoxAppC.Text = TextBoxAppC.Text.Trim

        App2LaunchA = TextBoxAppA.Text
        App2LaunchB = TextBoxAppB.Text
        App2LaunchC = TextBoxAppC.Text

        topdrive = ComboBoxTopDrive.Text

        ' Only a drive prefix is checked. D:\Archive passes because the characters at positions 1
        ' and 2 are :\, and for the two-character D: only the colon is checked. An empty or
        ' one-character entry skips both checks and is saved as typed, and a UNC path such as
        ' \\server\share fails because position 1 is a backslash.
        makeup_path = TextBoxFilePath.Text
        If makeup_path.Length > 2 Then
            If makeup_path.Substring(1, 2) <> ":\" Then
                ' Exit Sub leaves the dialog open with every box as typed, so the entry can be
                ' corrected and saved again.
                MessageBox.Show("Invalid Substitution Drive entry. Format should be X:\", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If
        ElseIf makeup_path.Length > 1 Then
            If makeup_path.Substring(1, 1) <> ":" Then
                MessageBox.Show("Invalid Substitution Drive entry. Format should be X:\", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If
        End If

        ' A failure to write is shown and the form stays open; the restart notice follows only a
        ' written file.
        Try
            Dim ResXWriter1 As System.Resources.ResXResourceWriter

            Dim lpath As String
            ' The file sits beside the executable and is created anew on each save, so every key
            ' has to be added below even when its value did not change.
            lpath = Application.StartupPath & "\" & "Setup1.resx"
            ResXWriter1 = New System.Resources.ResXResourceWriter(lpath)

            'Archiver Window
            postitactive = CheckBoxPostit.Checked
            ' These Booleans go to AddResource as typed objects, so reading the resx back yields
            ' Boolean values rather than text.
            TIFFpriority = RadioButtonTIFF.Checked
            EncapsViewer = CheckBoxImageviewerEncaps.Checked
            EncapsPDF = CheckBoxPDFviewerEncaps.Checked

            ResXWriter1.AddResource("Filters", filter_string_added)
            ResXWriter1.AddResource("Imageviewer", Imageviewer)
            ResXWriter1.AddResource("PDFviewer", PDFviewer)
            ResXWriter1.AddResource("App2LaunchA", App2LaunchA)
            ResXWriter1.AddResource("App2LaunchB", App2LaunchB)
            ResXWriter1.AddResource("App2LaunchC", App2LaunchC)
            ResXWriter1.AddResource("PostitActive", postitactive)
            ResXWriter1.AddResource("TIFFpriority", TIFFpriority)
            ResXWriter1.AddResource("EncapsViewer", EncapsViewer)
            ResXWriter1.AddResource("EncapsPDF", EncapsPDF)
            ResXWriter1.AddResource("TopDrive", topdrive)
            ResXWriter1.AddResource("DriveSubstitution", makeup_path)
            ResXWriter1.AddResource("ArchiveWindow", RadioButtonArchive.Checked)
            ResXWriter1.AddResource("SearchWindow", RadioButtonSearch.Checked)
            ResXWriter1.AddResource("CustomArgumentA", customargA)
            ResXWriter1.AddResource("CustomArgumentB", customargB)
            ResXWriter1.AddResource("CustomArgumentC", customargC)


            ' Close generates the XML and releases the file; until then the resources added above
            ' exist only in memory.
            ResXWriter1.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        MessageBox.Show("You may have to restart the application before the changes take effect.", "Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' DialogResult ends the dialog and keeps the instance and its control values for the next
        ' ShowDialog.
        Me.DialogResult = DialogResult.OK


    End Sub

    ''' <summary>
    ''' On a dialog, Close raises Closing, so pending database edits are still offered for saving
    ''' before the form goes.
    ''' </summary>
    Private Sub ButtonClose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose1.Click
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler runs for every way the dialog ends, including the Save and Close buttons that
    ''' set DialogResult under ShowDialog. Yes saves through saveDBsettings with currentselection
    ''' and No discards the edits; both clear valuechanged so a later close does not ask again.
    ''' </summary>
    Private Sub FormSetup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If valuechanged = True Then
            Dim msg As String
            msg = "*Do you want to save the changes that you just made?"
            Dim result As System.Windows.Forms.DialogResult = _
            System.Windows.Forms.MessageBox.Show(msg, _
            "Database Setup", MessageBoxButtons.YesNoCancel, _
            MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                saveDBsettings(currentselection)
            ElseIf result = DialogResult.Cancel Then
                ' The flag stays set on Cancel, so the next close attempt asks again.
                e.Cancel = True
                Exit Sub
            End If
            valuechanged = False
        End If

    End Sub

    ''' <summary>
    ''' Ends the dialog; the instance keeps pending edits for the next ShowDialog.
    ''' </summary>
    Private Sub ButtonClose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Picking a program also switches encapsulation on, so Save stores the chosen path without the
    ''' trailing space.
    ''' </summary>
    Private Sub ButtonPDFViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPDFViewer.Click
        OpenFileDialog1.Filter = "Executable File (*.exe)|*.exe|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 0
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBoxPDFViewer.Text = OpenFileDialog1.FileName
            CheckBoxPDFviewerEncaps.Enabled = True
            CheckBoxPDFviewerEncaps.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' A folder picked on a local drive, for example C:\Scans, passes the drive-prefix check on
    ''' save, while a network path starting with two backslashes does not.
    ''' </summary>
    Private Sub ButtonFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFilePath.Click

        Dim dlgresult As DialogResult
        dlgresult = FolderBrowserDialog1.ShowDialog
        If dlgresult = DialogResult.OK Then
            TextBoxFilePath.Text = FolderBrowserDialog1.SelectedPath

        End If

    End Sub


    ''' <summary>
    ''' Clearing the path, unticking both boxes and disabling encapsulation sends a later Save to
    ''' the third branch, which stores a single space for the image viewer.
    ''' </summary>
    Private Sub ButtonCancelImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelImage.Click
        TextBoxImageViewer.Text = ""
        CheckBoxImageviewerEncaps.Checked = False
        CheckBoxWindowsDefaultImage.Checked = False
        CheckBoxImageviewerEncaps.Enabled = False
        CheckBoxImageviewerEncaps.Checked = False
    End Sub

    ''' <summary>
    ''' The same reset applies to the PDF viewer, after which Save stores a single space for it.
    ''' </summary>
    Private Sub ButtonCancelPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelPDF.Click
        TextBoxPDFViewer.Text = ""
        CheckBoxPDFviewerEncaps.Checked = False
        CheckBoxWindowsDefaultPDF.Checked = False
        CheckBoxPDFviewerEncaps.Enabled = False
        CheckBoxPDFviewerEncaps.Checked = False
    End Sub

    ''' <summary>
    ''' A blank substitution path skips the format check on save and is written as it stands.
    ''' </summary>
    Private Sub ButtonCancelPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelPath.Click
        TextBoxFilePath.Text = ""

    End Sub

    ''' <summary>
    ''' Each of these handlers only raises valuechanged; FormSetup_Closing and TabPage2_Leave test
    ''' that flag before offering to save.
    ''' </summary>
    Private Sub ComboBoxDefault_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDefault.TextChanged
        valuechanged = True
    End Sub

    Private Sub TextBoxMask_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMask.TextChanged
        valuechanged = True
    End Sub

    Private Sub TextBoxPopup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPopup.TextChanged
        valuechanged = True
    End Sub

    Private Sub TextBoxMatch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMatch.TextChanged
        valuechanged = True
    End Sub

    Private Sub TextBoxDBImportConnection_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDBImportConnection.TextChanged
        valuechanged = True
    End Sub

    Private Sub TextBoxDBImportSQL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDBImportSQL.TextChanged
        valuechanged = True
    End Sub

    Private Sub CheckBoxOverwritable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOverwritable.CheckedChanged
        valuechanged = True
    End Sub

    Private Sub CheckBoxSorted_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSorted.CheckedChanged
        valuechanged = True
    End Sub

    Private Sub CheckBoxDisabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDisabled.CheckedChanged
        valuechanged = True
    End Sub

    Private Sub CheckBoxSkip_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSkip.CheckedChanged
        valuechanged = True
    End Sub

    Private Sub CheckBoxUpperCase_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxUpperCase.CheckedChanged
        valuechanged = True
    End Sub



    ''' <summary>
    ''' Leaving the tab offers the same save as closing, but it does not stop the tab switch. Cancel
    ''' only clears the flag, so the edits stay in the boxes unsaved and no later prompt covers
    ''' them.
    ''' </summary>
    Private Sub TabPage2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.Leave
        If valuechanged = True Then
            Dim msg As String
            msg = "Do you want to save the changes that you just made?"
            Dim result As System.Windows.Forms.DialogResult = _
            System.Windows.Forms.MessageBox.Show(msg, _
            "Database Setup", MessageBoxButtons.YesNoCancel, _
            MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                saveDBsettings(currentselection)
            ElseIf result = DialogResult.Cancel Then
                valuechanged = False
                Exit Sub
            End If
            valuechanged = False
        End If
    End Sub

    ''' <summary>
    ''' The three App buttons share OpenFileDialog1 with the PDF browse button and reset its filter
    ''' on each use; only the PDF button also switches encapsulation on.
    ''' </summary>
    Private Sub ButtonAppA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAppA.Click

        OpenFileDialog1.Filter = "Executable File (*.exe)|*.exe|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 0
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBoxAppA.Text = OpenFileDialog1.FileName

        End If

    End Sub

    Private Sub ButtonAppB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAppB.Click

        OpenFileDialog1.Filter = "Executable File (*.exe)|*.exe|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 0
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBoxAppB.Text = OpenFileDialog1.FileName
        End If


    End Sub

    Private Sub ButtonCancelAppA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelAppA.Click
        TextBoxAppA.Text = ""

    End Sub

    Private Sub ButtonCancelAppB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelAppB.Click
        TextBoxAppB.Text = ""

    End Sub

    Private Sub TabPage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Click

    End Sub

    ''' <summary>
    ''' Moving the caret to the end after each change scrolls a long path so its file name stays
    ''' visible.
    ''' </summary>
    Private Sub TextBoxPDFViewer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPDFViewer.TextChanged
        TextBoxPDFViewer.SelectionStart = TextBoxPDFViewer.Text.Length
    End Sub

    Private Sub TextBoxAppA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAppA.TextChanged
        TextBoxAppA.SelectionStart = TextBoxAppA.Text.Length
    End Sub

    Private Sub TextBoxAppB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAppB.TextChanged
        TextBoxAppB.SelectionStart = TextBoxAppB.Text.Length
    End Sub

    ''' <summary>
    ''' Saves in a fixed order: the registry first, then Setup2.resx. A registry failure reaches the
    ''' outer Catch before the file is touched, while a file failure is handled by the inner Catch
    ''' after the registry value has already changed. The dialog ends only if both steps succeed.
    ''' </summary>
    Private Sub ButtonSave3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave3.Click

        Try

            Dim archive_key2 As RegistryKey
            archive_key2 = Registry.CurrentUser
            ' OpenSubKey returns Nothing if the key does not exist. SetValue then throws, and the
            ' outer Catch shows the error and skips everything after it, so Setup2.resx is not
            ' written and the form stays open.
            Dim modifykey As RegistryKey = archive_key2.OpenSubKey("Software\Daldanor Inc\Archiver", True)

            'MODIFY GENERAL VARIABLEs
            thumbsenabled = CheckBoxThumbsEnabled.Checked
            ' A Boolean is not a native registry type, so SetValue stores its text, True or False,
            ' as a string value.
            modifykey.SetValue("ThumbsEnabled", thumbsenabled)
            modifykey.Close()

            Dim extt As String
            ' A missing leading dot is added: tif and a padded tif both become .tif, .tif stays as
            ' it is, and a blank box stays empty.
            extt = TextBoxAltExt.Text.Trim
            If extt <> "" AndAlso extt.StartsWith(".") = False Then
                extt = "." & extt
            End If
            alt_ext = extt

            ' SelectedItem is an Object; with Option Strict Off it is compared to each name as
            ' text, and no selection or an unlisted name falls back to eng. For example, French
            ' gives fra, and the check below then looks for tessdata\fra.freq-dawg under the
            ' startup folder.
            Dim ocrlangstr As String = "eng"
            Select Case ComboBoxOCRLanguage.SelectedItem
                Case "English"
                    ocrlangstr = "eng"
                Case "French"
                    ocrlangstr = "fra"
                Case "German"
                    ocrlangstr = "deu"
                Case "Spanish"
                    ocrlangstr = "spa"
                Case "Portuguese"
                    ocrlangstr = "por"
                Case "Italian"
                    ocrlangstr = "ita"
                Case "Dutch"
                    ocrlangstr = "nld"
                Case Else
                    ocrlangstr = "eng"
            End Select

            Dim messags As Boolean = False

            Dim filepathy As String = Application.StartupPath & "\tessdata\" & ocrlangstr.ToLower & ".freq-dawg"
            Dim lloaded As Boolean = File.Exists(filepathy)

            ' A missing language file only produces a warning and the save continues; messags then
            ' makes the stored language index 0 instead of the chosen one.
            If lloaded = False Then
                Dim msg As String
                msg = "If you are using Optical Character " & _
                " Recognition (OCR), make sure that you have " & _
                "the Tessdata files for the selected language " & _
                "in the correct folder.  The respective " & _
                "language files (freely downloadable) " & _
                "must be in the " & Application.StartupPath & _
                "\tessdata folder.  See user guide for " & _
                "more information."
                msg &= vbNewLine & vbNewLine & _
                      "If you are not using OCR, then ignore this message."
                MessageBox.Show(msg, "Language", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                messags = True
            End If


            Try
                Dim ResXWriter1 As System.Resources.ResXResourceWriter

                Dim lpath As String
                lpath = Application.StartupPath & "\" & "Setup2.resx"
                ResXWriter1 = New System.Resources.ResXResourceWriter(lpath)

                barcodetypes = TextBoxBarcodeTypes.Text.Trim
                ResXWriter1.AddResource("AltExt", alt_ext)
                ResXWriter1.AddResource("BarcodeTypes", barcodetypes)
                ' ocrlanguage takes the combo box index only when the file was found; otherwise
                ' the variable keeps its earlier value while the resx receives 0.
                If messags = False Then
                    ocrlanguage = ComboBoxOCRLanguage.SelectedIndex
                    ResXWriter1.AddResource("OCRLanguage", ocrlanguage)
                Else
                    ResXWriter1.AddResource("OCRLanguage", 0)
                End If

                ResXWriter1.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exiting here skips setting DialogResult, so the form stays open and the outer
                ' Catch is not reached.
                Exit Sub
            End Try


            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Cancel ends the dialog without writing the registry or Setup2.resx; the Closing prompt still
    ''' runs.
    ''' </summary>
    Private Sub ButtonClose3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose3.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Ticking the default box empties the path, so Save's first branch stores WIN with no leftover
    ''' path, and unticking it later leaves the box empty.
    ''' </summary>
    Private Sub CheckBoxWindowsDefaultImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxWindowsDefaultImage.Click
        If CheckBoxWindowsDefaultImage.Checked = True Then
            TextBoxImageViewer.Text = ""

        End If
    End Sub

    Private Sub CheckBoxWindowsDefaultPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxWindowsDefaultPDF.Click
        If CheckBoxWindowsDefaultPDF.Checked = True Then
            TextBoxPDFViewer.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Only TabPage1, 3 and 4 clear the flag on entry, so changes counted before switching to them
    ''' drop out of the save prompt.
    ''' </summary>
    Private Sub TabPage1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage1.Enter
        valuechanged = False
    End Sub

    Private Sub TabPage4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage4.Enter
        valuechanged = False
    End Sub

    Private Sub TabPage3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage3.Enter
        valuechanged = False
    End Sub

    ''' <summary>
    ''' FilterIndex 1 selects the first pair, text files. The chosen path goes into TextBoxPopup,
    ''' whose change handler raises valuechanged.
    ''' </summary>
    Private Sub ButtonPopupTextBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPopupTextBrowse.Click

        OpenFileDialog2.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"
        OpenFileDialog2.FilterIndex = 1
        If OpenFileDialog2.ShowDialog() = DialogResult.OK Then
            TextBoxPopup.Text = OpenFileDialog2.FileName

        End If

    End Sub

    Private Sub ButtonAppC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAppC.Click
        OpenFileDialog1.Filter = "Executable File (*.exe)|*.exe|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 0
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBoxAppC.Text = OpenFileDialog1.FileName

        End If
    End Sub

    Private Sub ButtonCancelAppC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelAppC.Click
        TextBoxAppC.Text = ""
    End Sub

    Private Sub TextBoxAppC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAppC.TextChanged
        TextBoxAppC.SelectionStart = TextBoxAppC.Text.Length
    End Sub

    Private Sub TabPage4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage4.Click

    End Sub

    ''' <summary>
    ''' These numbers are the ones TextBoxBarcodeTypes expects; Save stores that text trimmed and
    ''' does not check it against this list.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim barmsg As String = "Please enter one or more barcode " & _
                    "types in the '1,2,3,4' format.  " & _
                    "The following barcode codes are " & _
                    "supported:"
        barmsg &= vbNewLine & vbNewLine & _
                  "1:       Code39" & vbNewLine & _
                    "2:       Code128" & vbNewLine & _
                    "3:       Code11" & vbNewLine & _
                    "4:       Code93" & vbNewLine & _
                    "5:       CodeI25" & vbNewLine & _
                    "6:       CodeS25" & vbNewLine & _
                    "7:       Codabar" & vbNewLine & _
                    "8:       CodeEAN" & vbNewLine & _
                    "9:       CodeEANPlus" & vbNewLine & _
                    "10:     CodeUPCE" & vbNewLine & _
                    "11:     CodeTelepen" & vbNewLine & _
                    "12:     CodePostnet" & vbNewLine & _
                    "13:     CodeRm4scc (Royal Mail)" & vbNewLine

        MessageBox.Show(barmsg, "Barcode Types", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


End Class
