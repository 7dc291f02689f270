' Declares the controls and per-document state of a document window user control: a context menu
' with several menu items, a panel hosting a Mozilla browser ActiveX control, command bar buttons
' and a combo item, a splitter, a key timer, a save dialog and a syntax editor. The constructor
' builds this control tree through InitializeComponent. Dispose releases the designer's components
' container and then lets the base UserControl clean up.
Imports System
Imports System.Timers
Imports System.Web
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports AxInterop
Imports Microsoft.Win32
Imports NETXP
Imports NETXP.Components

Imports ActiproSoftware.Shared
Imports ActiproSoftware.Designers
Imports ActiproSoftware.Windows.Forms
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.WinUICore
Imports VisualStyles

Partial Public Class docWindow
Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Friend WithEvents lets handlers bind to these controls through Handles clauses, and
    ''' assigning a new object to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents contextMenuPlus As System.Windows.Forms.ContextMenu
    Friend WithEvents webBrowserPanel As System.Windows.Forms.Panel
    Friend WithEvents BrowserMasterHost As System.Windows.Forms.Panel
    Friend WithEvents Suggest1 As System.Windows.Forms.MenuItem
    Friend WithEvents Suggest0 As System.Windows.Forms.MenuItem
    Friend WithEvents Suggest2 As System.Windows.Forms.MenuItem
    Friend WithEvents Suggest3 As System.Windows.Forms.MenuItem
    Friend WithEvents suggest4 As System.Windows.Forms.MenuItem
    Friend WithEvents CommandBar1 As NETXP.Controls.Bars.CommandBar
    Friend WithEvents baseUrl As System.Windows.Forms.TextBox
    Friend WithEvents Suggest5 As System.Windows.Forms.MenuItem
    Friend WithEvents AxWebBrowser1 As AxMOZILLACONTROLLib.AxMozillaBrowser
    Friend WithEvents suggest6 As System.Windows.Forms.MenuItem
    Friend WithEvents arAutoRefresh As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnAutoRefresh As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnSplitView As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents suggest7 As System.Windows.Forms.MenuItem
    Friend WithEvents arRefresh As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem2 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents btnBrowserBack As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents btnPreview As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Public afterSave As Boolean = False
    Public fileType As String
    Public fullFileName As String
    Public checkFileStatus As Boolean = False
    Public supportFiles As String
    Public SyntaxFile As String
    Public thisFile As String
    Public thisDateStamp As Date
    Private WithEvents languageDefinitionEditor As ActiproSoftware.SyntaxEditor.SyntaxEditor
    Friend autorefresh As Boolean
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend tmpFilename As String
    Friend splitMode As String
    Public assignedProject As String
    Friend filePath As String
    Friend saveCancel As Boolean
    ''' <summary>
    ''' Starts as the literal text "Not Saved" and is typed String, unlike the Date in
    ''' thisDateStamp.
    ''' </summary>
    Friend thisLastsave As String = "Not Saved"
    ''' <summary>
    ''' Typed Object but initialised with True, so it holds a boxed Boolean and every read of it is
    ''' late bound.
    ''' </summary>
    Public thisFileLoading As Object = True
    Friend fullExecute As Object
    Friend debugExecute As Object
    Friend WithEvents fileFormat As NETXP.Controls.Bars.CommandBarComboItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public selectLength As Integer
    ''' <summary>
    ''' Created by a field initializer, so it exists after MyBase.New returns and before
    ''' InitializeComponent runs in the constructor.
    ''' </summary>
    Private newCombo As New NETXP.Controls.Bars.CommandBarControlItem
    Friend WithEvents btnBrowserRefresh As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents removeFromDictionary As System.Windows.Forms.MenuItem
    Friend WithEvents btnBrowserNext As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' Each docWindow gets its own options instance, so find and replace settings are not shared
    ''' between windows.
    ''' </summary>
    Private findReplaceOptions As New FindReplaceOptions()
    Friend WithEvents KeyTimer As System.Windows.Forms.Timer
    Friend WithEvents addToDictionary As System.Windows.Forms.MenuItem
    Friend WithEvents webUrl As NETXP.Controls.AutoTextBox
    Friend WithEvents CommandBarSeparatorItem1 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents btnBrowserGo As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents ctxCut As System.Windows.Forms.MenuItem
    Friend WithEvents ctxCopy As System.Windows.Forms.MenuItem
    Friend WithEvents ctxPaste As System.Windows.Forms.MenuItem
    Friend WithEvents btnCodeView As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnBrowserHome As NETXP.Controls.Bars.CommandBarButtonItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        ' Must be the first statement, because instance field initializers such as newCombo run
        ' right after it. All WithEvents controls are Nothing until InitializeComponent has run.
        MyBase.New()
        InitializeComponent()
    End Sub

    'docWindow overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose call (disposing = True). On
        ' the finalizer path they are skipped, since they may already have been finalized.
        If disposing Then
            ' Guards against a control whose InitializeComponent never created the container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the base UserControl always releases its window handle and
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
