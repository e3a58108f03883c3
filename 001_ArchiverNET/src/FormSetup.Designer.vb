Partial Class FormSetup
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Private valuechanged As Boolean
    Friend WithEvents ButtonPopupTextBrowse As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxCustomArgumentB As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCustomArgumentA As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAppC As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancelAppC As System.Windows.Forms.Button
    Friend WithEvents ButtonAppC As System.Windows.Forms.Button
    Friend WithEvents TextBoxCustomArgumentC As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxPDFviewerEncaps As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxImageviewerEncaps As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxOCRLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private currentselection As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ButtonDown2 As System.Windows.Forms.Button
    Friend WithEvents ButtonUp2 As System.Windows.Forms.Button
    Friend WithEvents ButtonDown1 As System.Windows.Forms.Button
    Friend WithEvents ButtonUp1 As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSorted As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOverwritable As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMatch As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxFields As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSkip As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUpperCase As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPopup As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMask As System.Windows.Forms.TextBox
    Friend WithEvents ButtonClose1 As System.Windows.Forms.Button
    Friend WithEvents ButtonSave1 As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TextBoxFilters As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonSetupSave As System.Windows.Forms.Button
    Friend WithEvents ButtonClose2 As System.Windows.Forms.Button
    Friend WithEvents ComboBoxDefault As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonPDFViewer As System.Windows.Forms.Button
    Friend WithEvents LabelDriveSubstitution As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTopDrive As System.Windows.Forms.ComboBox
    Friend WithEvents LabelTopDrive As System.Windows.Forms.Label
    Friend WithEvents ButtonFilePath As System.Windows.Forms.Button
    Friend WithEvents ButtonCancelPDF As System.Windows.Forms.Button
    Friend WithEvents ButtonCancelPath As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxDBImportSQL As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDBImportConnection As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxPathFieldEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCancelAppA As System.Windows.Forms.Button
    Friend WithEvents ButtonAppA As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancelAppB As System.Windows.Forms.Button
    Friend WithEvents ButtonAppB As System.Windows.Forms.Button
    Friend WithEvents TextBoxPDFViewer As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAppA As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAppB As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFilePath As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxThumbsEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonClose3 As System.Windows.Forms.Button
    Friend WithEvents ButtonSave3 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBoxImageViewer As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancelImage As System.Windows.Forms.Button
    Friend WithEvents ButtonImageViewer As System.Windows.Forms.Button
    Friend WithEvents CheckBoxWindowsDefaultImage As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWindowsDefaultPDF As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxAltExt As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBarcodeTypes As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxPostit As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTIFF As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPDF As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonLast As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSearch As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonArchive As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelPrimaryKey As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelDBImagefield As System.Windows.Forms.Label
    Friend WithEvents LabelDBImagefile As System.Windows.Forms.Label
    Friend WithEvents LabelDBTable As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LabelConnection As System.Windows.Forms.Label
    Friend WithEvents TextBoxDBConnection As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
#End Region
End Class
