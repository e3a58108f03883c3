Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' The archive window beside the viewer: tab 0 searches the open table, tab 1 archives the
''' document the viewer shows. Field i of the table has its entry box in entryboxes(i) and its
''' query box in queryboxes(i), its settings in ht(i + 1).
''' </summary>
Public Class MainForm
    Private Shared started As Boolean
    Private entryboxes(40) As Control
    Private queryboxes(40) As TextBox

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = frmMDI.ClientSize.Width - Me.Width - 12
        Me.Top = 0
        Me.Height = frmMDI.ClientSize.Height - 60
        OpenFileDialog1.InitialDirectory = defaultfolder
        LabelSelectDatabase.Visible = (tablename = "")
        LabelSelectDatabase.BringToFront()
        If tablename <> "" Then buildboxes()
    End Sub

    ''' <summary>
    ''' At start, with no database reopened, the list of databases is shown.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If started Then Exit Sub
        started = True
        If tablename = "" Then
            Dim frmDatabases As New FormDatabases
            frmDatabases.Show(frmMDI)
        End If
    End Sub

    ''' <summary>
    ''' Field numbers (from 0) in the order a sequence "3,1,2" of Setup gives, or in table order
    ''' when it is empty or does not list every field.
    ''' </summary>
    Private Function fieldorder(ByVal sequence As String) As List(Of Integer)
        Dim order As New List(Of Integer)
        If sequence <> "" AndAlso Split(sequence, ",").Length = nrfields Then
            For Each f As String In Split(sequence, ",")
                order.Add(CInt(f) - 1)
            Next
        Else
            For i As Integer = 0 To nrfields - 1
                order.Add(i)
            Next
        End If
        Return order
    End Function

    ''' <summary>
    ''' A label and an entry box per field on the Archive tab, shaped by the field's settings, and
    ''' a label and a query box per field on the Search tab.
    ''' </summary>
    Private Sub buildboxes()
        Dim y As Integer = 40
        For Each i As Integer In fieldorder(fieldsequencex)
            Dim settings As Hashtable = If(ht(i + 1), New Hashtable)
            Dim box As Control
            If CStr(settings("Popup")) <> "" AndAlso File.Exists(CStr(settings("Popup"))) Then
                Dim combo As New ComboBox
                combo.Sorted = CBool(settings("Sorted"))
                combo.Items.AddRange(File.ReadAllLines(CStr(settings("Popup"))))
                box = combo
            ElseIf CStr(settings("Mask")) <> "" Then
                box = New MaskedTextBox(CStr(settings("Mask")))
            Else
                box = New TextBox
            End If
            box.Name = "Entry" & i
            box.Tag = i
            box.Enabled = Not CBool(settings("Disabled"))
            box.TabStop = Not CBool(settings("Skip"))
            AddHandler box.Enter, AddressOf entrybox_Enter
            addbox(TabPageArchive, box, db_array(i, 0), y)
            entryboxes(i) = box
            y += 26
        Next
        y = 40
        For Each i As Integer In fieldorder(fieldsequenceq)
            queryboxes(i) = New TextBox
            queryboxes(i).Name = "Query" & i
            addbox(TabPageSearch, queryboxes(i), db_array(i, 0), y)
            y += 26
        Next
        DataGridView1.Top = y + 8
        DataGridView1.Height = TabPageSearch.Height - DataGridView1.Top - 4
    End Sub

    Private Sub addbox(ByVal page As TabPage, ByVal box As Control, ByVal fieldname As String, ByVal y As Integer)
        Dim label As New Label
        label.Text = fieldname
        label.Location = New Point(4, y + 3)
        label.Size = New Size(100, 20)
        box.Location = New Point(108, y)
        box.Width = page.Width - 116
        page.Controls.Add(label)
        page.Controls.Add(box)
    End Sub

    ''' <summary>
    ''' The box being entered takes what the viewer posts (OCR text or a barcode); a field with DB
    ''' import settings is filled from the lookup dialog.
    ''' </summary>
    Private Sub entrybox_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim box As Control = CType(sender, Control)
        Dim settings As Hashtable = If(ht(box.Tag + 1), New Hashtable)
        cell_control = box
        Select Case (settings("Default") & "").Trim.ToUpper
            Case "[OCR]"
                op_action = "OCR"
            Case "[BARCODE]"
                op_action = "BARCODE"
            Case Else
                op_action = ""
        End Select
        If CStr(settings("DBImportConnectionString")) <> "" Then
            import_connectionstring = CStr(settings("DBImportConnectionString"))
            import_query = CStr(settings("DBImportSQL"))
            frmDBLookup = New FormDBlookup
            frmDBLookup.ShowDialog()
            If CStr(frmDBLookup.Tag) <> "" Then
                Dim cell() As String = CStr(frmDBLookup.Tag).Split(","c)
                box.Text = CStr(frmDBLookup.DataGrid1.Item(CInt(cell(0)), CInt(cell(1))))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The viewer hands over each file it opens: the image field gets its name, every other field
    ''' with a Default the value it gives for this file.
    ''' </summary>
    Public Sub populate_openimage(ByVal filename As String)
        For i As Integer = 0 To nrfields - 1
            If entryboxes(i) Is Nothing Then Continue For
            If i = imagefield Then
                entryboxes(i).Text = filename
            ElseIf CStr(If(ht(i + 1), New Hashtable)("Default")) <> "" Then
                entryboxes(i).Text = frmBatchIndexing.batchprocessing(filename, i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts a record with the entered values; an auto-increment field is left to the database.
    ''' </summary>
    Private Sub ButtonPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPost.Click
        Dim cn As New OleDbConnection(connection_string)
        Try
            cn.Open()
            Dim da As New OleDbDataAdapter("SELECT * FROM [" & tablename.Replace("]", "]]") & "]", cn)
            Dim ds As New DataSet
            da.FillSchema(ds, SchemaType.Source, tablename)
            Dim builder As New OleDbCommandBuilder(da)
            da.InsertCommand = builder.GetInsertCommand()
            Dim dr As DataRow = ds.Tables(tablename).NewRow
            For i As Integer = 0 To nrfields - 1
                ' A masked box the user typed nothing into holds only its literals: it posts nothing.
                Dim untouched As Boolean = TypeOf entryboxes(i) Is MaskedTextBox AndAlso CType(entryboxes(i), MaskedTextBox).MaskedTextProvider.AssignedEditPositionCount = 0
                If i <> autogeneratedfield AndAlso entryboxes(i).Text <> "" AndAlso Not untouched Then
                    If CBool(If(ht(i + 1), New Hashtable)("Uppercase")) Then dr(i) = entryboxes(i).Text.ToUpper Else dr(i) = entryboxes(i).Text
                End If
            Next
            ds.Tables(tablename).Rows.Add(dr)
            da.Update(ds, tablename)
            For i As Integer = 0 To nrfields - 1
                entryboxes(i).Text = ""
            Next
        Catch ex As Exception
            MessageBox.Show("Error posting the record.  See " & errorlogfile & "." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
                Using sw As New StreamWriter(errorlogfile, True)
                    sw.WriteLine(Now & "  " & tablename & "  " & ex.Message)
                End Using
            Catch ex2 As Exception
            End Try
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Selects the records whose fields contain what the filled query boxes hold (all records when
    ''' none is filled) into DataGridView1.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim cn As New OleDbConnection(connection_string)
        Try
            Dim cmd As New OleDbCommand("", cn)
            Dim conditions As New List(Of String)
            For i As Integer = 0 To nrfields - 1
                If queryboxes(i).Text.Trim <> "" Then
                    conditions.Add("[" & db_array(i, 0).Replace("]", "]]") & "] LIKE ?")
                    Dim p As Common.DbParameter = cmd.CreateParameter()
                    p.Value = "%" & queryboxes(i).Text.Trim & "%"
                    cmd.Parameters.Add(p)
                End If
            Next
            cmd.CommandText = "SELECT * FROM [" & tablename.Replace("]", "]]") & "]"
            If conditions.Count > 0 Then cmd.CommandText &= " WHERE " & String.Join(" AND ", conditions)
            cn.Open()
            Dim ds As New DataSet
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(ds, tablename)
            DataGridView1.DataSource = ds.Tables(tablename)
            nrrecords = ds.Tables(tablename).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Search", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A record picked in the results opens its document in the viewer.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex < 0 Then Exit Sub
        currentrow = e.RowIndex
        Dim filename As String = CStr(DataGridView1.Rows(currentrow).Cells(imagefield).Value.ToString)
        openfile(filename)
    End Sub

    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpen.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then openfile(OpenFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' Opens a document as the viewer's own Open does: a PDF in the PDF viewer, others in the image
    ''' viewer.
    ''' </summary>
    Private Sub openfile(ByVal filename As String)
        If Path.GetExtension(filename).ToLower = ".pdf" Then
            If frmPDFViewer Is Nothing Then
                frmPDFViewer = New FormPDFViewer
                frmPDFViewer.MdiParent = frmMDI
            End If
            frmPDFViewer.openfile(filename)
            frmPDFViewer.Show()
            frmPDFViewer.BringToFront()
        Else
            frmViewer.Show()
            frmViewer.openfile2(filename)
            frmViewer.BringToFront()
        End If
    End Sub
End Class
