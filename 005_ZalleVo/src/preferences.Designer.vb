Partial Class preferences
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents showGlyphs As System.Windows.Forms.CheckBox
    Friend WithEvents PowerButton7 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents lineNumberBorderColour As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents webBrowserSupport As System.Windows.Forms.ComboBox
    Friend WithEvents XMLDef As System.Windows.Forms.TextBox
    Friend WithEvents prefAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents PowerButton6 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents webSupportOptions As System.Windows.Forms.Panel
    Friend WithEvents executeApp As System.Windows.Forms.TextBox
    Friend WithEvents debugApp As System.Windows.Forms.TextBox
    Friend WithEvents WebSupport As NETXP.Controls.Bars.ListBarItem
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PowerButton4 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents splitViewType As System.Windows.Forms.ComboBox
    Friend WithEvents dochighlightOn As System.Windows.Forms.CheckBox
    Friend WithEvents showLineNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents showIndent As System.Windows.Forms.CheckBox
    Friend WithEvents defaultSaveFormat As System.Windows.Forms.ComboBox
    Friend WithEvents docLineHighlight As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents docFont As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PowerButton8 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents sendToPath As System.Windows.Forms.TextBox
    Friend WithEvents docDefaultTextColour As System.Windows.Forms.TextBox
    Friend WithEvents docBackColour As System.Windows.Forms.TextBox
    Friend WithEvents PowerButton5 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents fileDetectDrift As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents prefFormat As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Variable As System.Windows.Forms.ColumnHeader
    Friend WithEvents Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FileTypeName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileExtensions As System.Windows.Forms.ColumnHeader
    Friend WithEvents syntaxList As System.Windows.Forms.ListView
    Friend WithEvents prefsList As System.Windows.Forms.ListView
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents projectsList As System.Windows.Forms.ListView
    Friend WithEvents PrName As System.Windows.Forms.ColumnHeader
    Friend WithEvents PrPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents PrServer As System.Windows.Forms.ColumnHeader
    Friend WithEvents PrRemotePath As System.Windows.Forms.ColumnHeader
    Friend WithEvents SyntaxFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents PrRemotePort As System.Windows.Forms.ColumnHeader
    Friend WithEvents fileStream As ZenvaRo.Win.FileSystemControls.FileList
    Friend WithEvents PowerButton1 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents SourceFlow As System.Windows.Forms.Panel
    Friend WithEvents PrefsOk As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents sourceFlow_useSpace As System.Windows.Forms.CheckBox
    Friend WithEvents sourceFlow_numSpaces As Compona.Windows.Forms.IntegerEditControl
    Friend WithEvents syntaxDef As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents newIndent As Compona.Windows.Forms.TextEditControl
    Friend WithEvents sourceFlow_indentList As Compona.Windows.Forms.ListBoxControl
    Friend WithEvents sourceFlow_outdentList As Compona.Windows.Forms.ListBoxControl
    Friend WithEvents newOutdent As Compona.Windows.Forms.TextEditControl
    Friend WithEvents AddIndent As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents highlightLineColour As System.Windows.Forms.TextBox
    Friend WithEvents delIndent As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents delOutdent As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents addOutdent As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents ListBar1 As NETXP.Controls.Bars.ListBar
    Friend WithEvents optsGeneral As NETXP.Controls.Bars.ListBarGroup
    Friend WithEvents ListBarItem1 As NETXP.Controls.Bars.ListBarItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents generalOptions As NETXP.Controls.Bars.ListBarItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents generalOpts As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SpellAsUType As System.Windows.Forms.CheckBox
    Friend WithEvents autoSave As System.Windows.Forms.CheckBox
    Friend WithEvents autoSaveMin As Compona.Windows.Forms.IntegerEditControl
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PowerButton2 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents spellingdictionary As Compona.Windows.Forms.ComboBoxControl
    Friend WithEvents PowerButton3 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents FileTypes As NETXP.Controls.Bars.ListBarGroup

End Class
