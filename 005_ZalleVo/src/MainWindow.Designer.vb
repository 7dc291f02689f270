Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainWindow))
        Dim glColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim glColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tasksImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MDIDocumentListContext = New System.Windows.Forms.ContextMenu()
        Me.ctsSaveDocument = New System.Windows.Forms.MenuItem()
        Me.ctsCloseDocument = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.ctxSaveAllDocs = New System.Windows.Forms.MenuItem()
        Me.ctsCloseAllDocs = New System.Windows.Forms.MenuItem()
        Me.FEFolder1 = New ZenvaRo.Win.FileSystemControls.FolderTree()
        Me.FEFolder2 = New ZenvaRo.Win.FileSystemControls.FolderTree()
        Me.ctxFileExplorer2 = New System.Windows.Forms.ContextMenu()
        Me.ctxFE2Refresh = New System.Windows.Forms.MenuItem()
        Me.ProjectFolder = New ZenvaRo.Win.FileSystemControls.FolderTree()
        Me.ctxProjectsRefresh = New System.Windows.Forms.ContextMenu()
        Me.ctxProjRefresh = New System.Windows.Forms.MenuItem()
        Me.projectFiles = New ZenvaRo.Win.FileSystemControls.FileList()
        Me.FEFileList1 = New ZenvaRo.Win.FileSystemControls.FileList()
        Me.ctxFileExplorer1 = New System.Windows.Forms.ContextMenu()
        Me.ctxFE1Refresh = New System.Windows.Forms.MenuItem()
        Me.FEFileList2 = New ZenvaRo.Win.FileSystemControls.FileList()
        Me.DockingManagerExtender1 = New NETXP.Controls.Docking.DockingManagerExtender(Me.components)
        Me.commandBarDockTop = New NETXP.Controls.Bars.CommandBarDock()
        Me.CommandBar2 = New NETXP.Controls.Bars.CommandBar()
        Me.cmdNewDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdOpenDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdSaveDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdPrintDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem1 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.cmdUndo = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdRedo = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdFind = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdFindReplace = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBar3 = New NETXP.Controls.Bars.CommandBar()
        Me.cmdShowMyWork = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowFileExplorer1 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowFileExplorer2 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowProjects = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem2 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.cmdShowTagInspector = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowFunctions = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowLabels = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowStyles = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem3 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.cmdShowTasks = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowSnippets = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowSwatches = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowSymbols = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem4 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.cmdShowActiveHelp = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdShowDebug = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnStandardTools = New NETXP.Controls.Bars.CommandBar()
        Me.btnBoldTag = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnItalic = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnUnderline = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem17 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.btnLeftAlign = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnCenterAlign = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnRightAlign = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem18 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.btnCSSLink = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem16 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.btnHyperLink = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnEmailLink = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnTable = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btmImage = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem19 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.btnHTMLComment = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormsTools = New NETXP.Controls.Bars.CommandBar()
        Me.btnCreateForm = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormInputTag = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormPassword = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormTextArea = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormSelectTag = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormOptionTag = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormCheckBox = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormRadio = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormButton = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnSubmitButton = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem22 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.btnFormImage = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnFormFile = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnTablesTools = New NETXP.Controls.Bars.CommandBar()
        Me.btnInsertTable = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnInsertColumn = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnDivTag = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnCommonTools = New NETXP.Controls.Bars.CommandBar()
        Me.btnShowStandardTools = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnShowLayoutTools = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnShowFormTools = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarButtonItem2 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnShowDatabaseTools = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.tblExecute = New NETXP.Controls.Bars.CommandBar()
        Me.cmdExcuteFile = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.cmdExecuteDebug = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.btnSendTo = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBar1 = New NETXP.Controls.Bars.CommandBar()
        Me.mnuFile = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuNewDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuOpenDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuOpenRecentProject = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentProject1 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentProject2 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentProject3 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentProject4 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentProject5 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.noRecentProject = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuOpenRecentDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument1 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument2 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument3 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument4 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument5 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument6 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument7 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument8 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument9 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRecentDocument10 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.noRecent = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem5 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuSaveDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuSaveDocumentAs = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuUploadtoFTP = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuSaveAll = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem13 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.CmdSendTo = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem6 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuCloseDocument = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuCloseAll = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem7 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuPrintPreview = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuPrint = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem8 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuExit = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuProjects = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuProjProperties = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuCloseProjects = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem9 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuDeleteProjects = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuEditMenu = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuUndoFunc = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRedoFunc = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem10 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuFindIn = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuFindReplace = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem11 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuWordWrapOn = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuWordWrapOff = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuWordWrapSet = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem12 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuOpenColorPalette = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuCreateNewPalette = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuSaveColorPalettes = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuViewMenu = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuFilesandFolders = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuMyWork = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuFileExplorer1 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuFileExplorer2 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuViewProjects = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuProperties = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuTagInspector = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuFunctions = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuLabels = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuStyles = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuResources = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuTasks = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuSnippets = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuSwatches = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuSymbols = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem14 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuToolbars = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuStandardTools = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuTables = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuForms = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuExecuteTools = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem21 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuActiveHelp = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuClipboard = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuViewOptions = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuPreferences = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuRefreshColoring = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuDocuments = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarButtonItem1 = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuHelp = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuContents = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.mnuAbout = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarSeparatorItem20 = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.updateCheck = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.registerSep = New NETXP.Controls.Bars.CommandBarSeparatorItem()
        Me.mnuRegister = New NETXP.Controls.Bars.CommandBarButtonItem()
        Me.CommandBarManager1 = New NETXP.Controls.Bars.CommandBarManager()
        Me.commandBarDockBottom = New NETXP.Controls.Bars.CommandBarDock()
        Me.commandBarDockLeft = New NETXP.Controls.Bars.CommandBarDock()
        Me.commandBarDockRight = New NETXP.Controls.Bars.CommandBarDock()
        Me.stbStatusBar = New NETXP.Controls.Bars.StatusBar()
        Me.stbCaretPosition = New System.Windows.Forms.StatusBarPanel()
        Me.stbCurLan = New System.Windows.Forms.StatusBarPanel()
        Me.stbDocumentFileName = New System.Windows.Forms.StatusBarPanel()
        Me.stbIncrementalPaste = New System.Windows.Forms.StatusBarPanel()
        Me.stbCAP = New System.Windows.Forms.StatusBarPanel()
        Me.stbNUM = New System.Windows.Forms.StatusBarPanel()
        Me.stbINS = New System.Windows.Forms.StatusBarPanel()
        Me.stbProgName = New System.Windows.Forms.StatusBarPanel()
        Me.hostMyWork = New System.Windows.Forms.Panel()
        Me.frmExplorerBar = New NETXP.Controls.TaskPane.XPTaskPane()
        Me.XpTaskPaneGroup1 = New NETXP.Controls.TaskPane.XPTaskPaneGroup()
        Me.exTask5 = New System.Windows.Forms.LinkLabel()
        Me.exTask4 = New System.Windows.Forms.LinkLabel()
        Me.exTask3 = New System.Windows.Forms.LinkLabel()
        Me.exTask2 = New System.Windows.Forms.LinkLabel()
        Me.exTask1 = New System.Windows.Forms.LinkLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.exRecentFiles = New NETXP.Controls.TaskPane.XPTaskPaneGroup()
        Me.exRecentFile5 = New System.Windows.Forms.LinkLabel()
        Me.exRecentFile4 = New System.Windows.Forms.LinkLabel()
        Me.exRecentFile3 = New System.Windows.Forms.LinkLabel()
        Me.exRecentFile2 = New System.Windows.Forms.LinkLabel()
        Me.exRecentFile1 = New System.Windows.Forms.LinkLabel()
        Me.exRecentFile6 = New NETXP.Controls.TaskPane.XPLink()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.exRecentProjects = New NETXP.Controls.TaskPane.XPTaskPaneGroup()
        Me.exRecentProject5 = New System.Windows.Forms.LinkLabel()
        Me.exRecentProject4 = New System.Windows.Forms.LinkLabel()
        Me.exRecentProject3 = New System.Windows.Forms.LinkLabel()
        Me.exRecentProject2 = New System.Windows.Forms.LinkLabel()
        Me.exRecentProject1 = New System.Windows.Forms.LinkLabel()
        Me.openNewProject = New NETXP.Controls.TaskPane.XPLink()
        Me.hostFileExplorer = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.hostFileExplorer2 = New System.Windows.Forms.Panel()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.hostProjects = New System.Windows.Forms.Panel()
        Me.PRPanel1 = New System.Windows.Forms.Panel()
        Me.PRSplitter = New System.Windows.Forms.Splitter()
        Me.btnNewProject = New System.Windows.Forms.Button()
        Me.projectSelect = New System.Windows.Forms.ComboBox()
        Me.hostTagInspector = New System.Windows.Forms.Panel()
        Me.wndPropertyGrid = New AxXtremePropertyGrid.AxPropertyGrid()
        Me.hostFunctions = New System.Windows.Forms.Panel()
        Me.buffer = New System.Windows.Forms.TextBox()
        Me.FunctionRescan = New Pelvatra.PowerTouch.PowerButton()
        Me.FunctionsList = New System.Windows.Forms.ListView()
        Me.FunctionName = New System.Windows.Forms.ColumnHeader()
        Me.FunctionLine = New System.Windows.Forms.ColumnHeader()
        Me.functionHeader = New System.Windows.Forms.ColumnHeader()
        Me.hostLabels = New System.Windows.Forms.Panel()
        Me.LabelsRescan = New Pelvatra.PowerTouch.PowerButton()
        Me.LabelsList = New System.Windows.Forms.ListView()
        Me.LabelName = New System.Windows.Forms.ColumnHeader()
        Me.LabelLine = New System.Windows.Forms.ColumnHeader()
        Me.hostCSS = New System.Windows.Forms.Panel()
        Me.CSSBrowser = New AxMOZILLACONTROLLib.AxMozillaBrowser()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.CSSTree = New System.Windows.Forms.TreeView()
        Me.refreshCSS = New Pelvatra.PowerTouch.PowerButton()
        Me.hostSymbols = New System.Windows.Forms.Panel()
        Me.lstSymbols = New GlacialComponents.Controls.GlacialList()
        Me.cboSymbols = New System.Windows.Forms.ComboBox()
        Me.hostTasks = New System.Windows.Forms.Panel()
        Me.TasksList = New System.Windows.Forms.ListView()
        Me.TaskPriority = New System.Windows.Forms.ColumnHeader()
        Me.TaskName = New System.Windows.Forms.ColumnHeader()
        Me.TaskCompletion = New System.Windows.Forms.ColumnHeader()
        Me.TaskDetails = New System.Windows.Forms.ColumnHeader()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnDeleteTask = New Pelvatra.PowerTouch.PowerButton()
        Me.btnEditTask = New Pelvatra.PowerTouch.PowerButton()
        Me.btnNewTask = New Pelvatra.PowerTouch.PowerButton()
        Me.hostSnippets = New System.Windows.Forms.Panel()
        Me.snippetsTree = New ZenvaRo.Win.FileSystemControls.FolderTree()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnDeleteSnippet = New Pelvatra.PowerTouch.PowerButton()
        Me.btnEditSnippet = New Pelvatra.PowerTouch.PowerButton()
        Me.btnNewSnippet = New Pelvatra.PowerTouch.PowerButton()
        Me.hostSwatches = New System.Windows.Forms.Panel()
        Me.ColorPalette1 = New ColorPalette()
        Me.hostActiveHelp = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.hlpCommands = New System.Windows.Forms.ComboBox()
        Me.hlpLanguage = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ActiveHelpBrowser = New AxMOZILLACONTROLLib.AxMozillaBrowser()
        Me.ActiveHelpSearch = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TabbedGroups1 = New NETXP.Controls.Docking.TabbedGroups()
        Me.hostClipboard = New System.Windows.Forms.Panel()
        Me.hcProClipboard = New System.Windows.Forms.TextBox()
        Me.MenuImageExtender1 = New NETXP.Components.Extenders.MenuImageExtender(Me.components)
        Me.mdiList = New System.Windows.Forms.ContextMenu()
        Me.WordDictionary1 = New NetSpell.SpellChecker.Dictionary.WordDictionary(Me.components)
        Me.Spelling1 = New NetSpell.SpellChecker.Spelling(Me.components)
        Me.EditorIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.commandBarDockTop.SuspendLayout()
        CType(Me.CommandBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnStandardTools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnFormsTools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnTablesTools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCommonTools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbCaretPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbCurLan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbDocumentFileName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbIncrementalPaste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbCAP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbNUM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbINS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbProgName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hostMyWork.SuspendLayout()
        Me.frmExplorerBar.SuspendLayout()
        Me.XpTaskPaneGroup1.SuspendLayout()
        Me.exRecentFiles.SuspendLayout()
        Me.exRecentProjects.SuspendLayout()
        Me.hostFileExplorer.SuspendLayout()
        Me.hostFileExplorer2.SuspendLayout()
        Me.hostProjects.SuspendLayout()
        Me.PRPanel1.SuspendLayout()
        Me.hostTagInspector.SuspendLayout()
        CType(Me.wndPropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hostFunctions.SuspendLayout()
        Me.hostLabels.SuspendLayout()
        Me.hostCSS.SuspendLayout()
        CType(Me.CSSBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hostSymbols.SuspendLayout()
        Me.hostTasks.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.hostSnippets.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.hostSwatches.SuspendLayout()
        Me.hostActiveHelp.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.ActiveHelpBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedGroups1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hostClipboard.SuspendLayout()
        Me.SuspendLayout()
        '
        'tasksImages
        '
        Me.tasksImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.tasksImages.ImageStream = CType(resources.GetObject("tasksImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.tasksImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'MDIDocumentListContext
        '
        Me.MDIDocumentListContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctsSaveDocument, Me.ctsCloseDocument, Me.MenuItem3, Me.ctxSaveAllDocs, Me.ctsCloseAllDocs})
        '
        'ctsSaveDocument
        '
        Me.MenuImageExtender1.SetImage(Me.ctsSaveDocument, CType(resources.GetObject("ctsSaveDocument.Image"), System.Drawing.Image))
        Me.ctsSaveDocument.Index = 0
        Me.ctsSaveDocument.OwnerDraw = True
        Me.ctsSaveDocument.Text = "Save Document"
        '
        'ctsCloseDocument
        '
        Me.MenuImageExtender1.SetImage(Me.ctsCloseDocument, Nothing)
        Me.ctsCloseDocument.Index = 1
        Me.ctsCloseDocument.OwnerDraw = True
        Me.ctsCloseDocument.Text = "Close Document"
        '
        'MenuItem3
        '
        Me.MenuImageExtender1.SetImage(Me.MenuItem3, Nothing)
        Me.MenuItem3.Index = 2
        Me.MenuItem3.OwnerDraw = True
        Me.MenuItem3.Text = "-"
        '
        'ctxSaveAllDocs
        '
        Me.MenuImageExtender1.SetImage(Me.ctxSaveAllDocs, Nothing)
        Me.ctxSaveAllDocs.Index = 3
        Me.ctxSaveAllDocs.OwnerDraw = True
        Me.ctxSaveAllDocs.Text = "Save All"
        '
        'ctsCloseAllDocs
        '
        Me.MenuImageExtender1.SetImage(Me.ctsCloseAllDocs, Nothing)
        Me.ctsCloseAllDocs.Index = 4
        Me.ctsCloseAllDocs.OwnerDraw = True
        Me.ctsCloseAllDocs.Text = "Close All"
        '
        'FEFolder1
        '
        Me.FEFolder1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FEFolder1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FEFolder1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FEFolder1.ImageIndex = -1
        Me.FEFolder1.Location = New System.Drawing.Point(0, 0)
        Me.FEFolder1.Name = "FEFolder1"
        Me.FEFolder1.SelectedImageIndex = -1
        Me.FEFolder1.Size = New System.Drawing.Size(190, 136)
        Me.FEFolder1.TabIndex = 7
        '
        'FEFolder2
        '
        Me.FEFolder2.ContextMenu = Me.ctxFileExplorer2
        Me.FEFolder2.Cursor = System.Windows.Forms.Cursors.Default
        Me.FEFolder2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FEFolder2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FEFolder2.ImageIndex = -1
        Me.FEFolder2.Location = New System.Drawing.Point(0, 0)
        Me.FEFolder2.Name = "FEFolder2"
        Me.FEFolder2.SelectedImageIndex = -1
        Me.FEFolder2.Size = New System.Drawing.Size(190, 136)
        Me.FEFolder2.TabIndex = 13
        '
        'ctxFileExplorer2
        '
        Me.ctxFileExplorer2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctxFE2Refresh})
        '
        'ctxFE2Refresh
        '
        Me.MenuImageExtender1.SetImage(Me.ctxFE2Refresh, CType(resources.GetObject("ctxFE2Refresh.Image"), System.Drawing.Image))
        Me.ctxFE2Refresh.Index = 0
        Me.ctxFE2Refresh.OwnerDraw = True
        Me.ctxFE2Refresh.Text = "Refresh"
        '
        'ProjectFolder
        '
        Me.ProjectFolder.ContextMenu = Me.ctxProjectsRefresh
        Me.ProjectFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProjectFolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProjectFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectFolder.ImageIndex = -1
        Me.ProjectFolder.Location = New System.Drawing.Point(0, 0)
        Me.ProjectFolder.Name = "ProjectFolder"
        Me.ProjectFolder.RootFolder = "projects\buffer"
        Me.ProjectFolder.SelectedImageIndex = -1
        Me.ProjectFolder.ShowHiddenItems = False
        Me.ProjectFolder.Size = New System.Drawing.Size(200, 104)
        Me.ProjectFolder.TabIndex = 13
        Me.ProjectFolder.Text = "FolderTree"
        '
        'ctxProjectsRefresh
        '
        Me.ctxProjectsRefresh.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctxProjRefresh})
        '
        'ctxProjRefresh
        '
        Me.MenuImageExtender1.SetImage(Me.ctxProjRefresh, CType(resources.GetObject("ctxProjRefresh.Image"), System.Drawing.Image))
        Me.ctxProjRefresh.Index = 0
        Me.ctxProjRefresh.OwnerDraw = True
        Me.ctxProjRefresh.Text = "Refresh"
        '
        'projectFiles
        '
        Me.projectFiles.AllowDrop = True
        Me.projectFiles.AutoRename = True
        Me.projectFiles.ContextMenu = Me.ctxProjectsRefresh
        Me.projectFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.projectFiles.Folder = "projects\buffer"
        Me.projectFiles.FolderTree = Me.ProjectFolder
        Me.projectFiles.HideSelection = False
        Me.projectFiles.LabelEdit = True
        Me.projectFiles.Location = New System.Drawing.Point(0, 107)
        Me.projectFiles.MultiSelect = False
        Me.projectFiles.Name = "projectFiles"
        Me.projectFiles.ShowHiddenItems = False
        Me.projectFiles.ShowSystemItems = False
        Me.projectFiles.Size = New System.Drawing.Size(200, 217)
        Me.projectFiles.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.projectFiles.TabIndex = 16
        Me.projectFiles.View = ZenvaRo.Win.FileSystemControls.View.Details
        '
        'FEFileList1
        '
        Me.FEFileList1.AllowDrop = True
        Me.FEFileList1.AutoRename = True
        Me.FEFileList1.ContextMenu = Me.ctxFileExplorer1
        Me.FEFileList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FEFileList1.Folder = "C:\Documents and Settings\Sample User.WORKSTATION\Desktop"
        Me.FEFileList1.FolderTree = Me.FEFolder1
        Me.FEFileList1.HideSelection = False
        Me.FEFileList1.LabelEdit = True
        Me.FEFileList1.Location = New System.Drawing.Point(0, 139)
        Me.FEFileList1.MultiSelect = False
        Me.FEFileList1.Name = "FEFileList1"
        Me.FEFileList1.ShowHiddenItems = False
        Me.FEFileList1.ShowParentFolderShortcut = False
        Me.FEFileList1.ShowSystemItems = False
        Me.FEFileList1.Size = New System.Drawing.Size(190, 281)
        Me.FEFileList1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.FEFileList1.TabIndex = 11
        Me.FEFileList1.View = ZenvaRo.Win.FileSystemControls.View.Details
        '
        'ctxFileExplorer1
        '
        Me.ctxFileExplorer1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctxFE1Refresh})
        '
        'ctxFE1Refresh
        '
        Me.MenuImageExtender1.SetImage(Me.ctxFE1Refresh, CType(resources.GetObject("ctxFE1Refresh.Image"), System.Drawing.Image))
        Me.ctxFE1Refresh.Index = 0
        Me.ctxFE1Refresh.OwnerDraw = True
        Me.ctxFE1Refresh.Text = "Refresh"
        '
        'FEFileList2
        '
        Me.FEFileList2.AllowDrop = True
        Me.FEFileList2.AutoRename = True
        Me.FEFileList2.ContextMenu = Me.ctxFileExplorer2
        Me.FEFileList2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FEFileList2.Folder = "C:\Documents and Settings\Sample User.WORKSTATION\Desktop"
        Me.FEFileList2.FolderTree = Me.FEFolder2
        Me.FEFileList2.HideSelection = False
        Me.FEFileList2.LabelEdit = True
        Me.FEFileList2.Location = New System.Drawing.Point(0, 139)
        Me.FEFileList2.MultiSelect = False
        Me.FEFileList2.Name = "FEFileList2"
        Me.FEFileList2.ShowHiddenItems = False
        Me.FEFileList2.ShowParentFolderShortcut = False
        Me.FEFileList2.ShowSystemItems = False
        Me.FEFileList2.Size = New System.Drawing.Size(190, 283)
        Me.FEFileList2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.FEFileList2.TabIndex = 17
        Me.FEFileList2.View = ZenvaRo.Win.FileSystemControls.View.Details
        '
        'DockingManagerExtender1
        '
        Me.DockingManagerExtender1.ContainerControl = Me
        Me.DockingManagerExtender1.InnerControl = Me.commandBarDockTop
        Me.DockingManagerExtender1.OuterControl = Me.stbStatusBar
        '
        'commandBarDockTop
        '
        Me.commandBarDockTop.Controls.Add(Me.CommandBar2)
        Me.commandBarDockTop.Controls.Add(Me.CommandBar3)
        Me.commandBarDockTop.Controls.Add(Me.btnStandardTools)
        Me.commandBarDockTop.Controls.Add(Me.btnFormsTools)
        Me.commandBarDockTop.Controls.Add(Me.btnTablesTools)
        Me.commandBarDockTop.Controls.Add(Me.btnCommonTools)
        Me.commandBarDockTop.Controls.Add(Me.tblExecute)
        Me.commandBarDockTop.Controls.Add(Me.CommandBar1)
        Me.DockingManagerExtender1.SetFullTitle(Me.commandBarDockTop, "commandBarDockTop")
        Me.commandBarDockTop.Location = New System.Drawing.Point(0, 0)
        Me.commandBarDockTop.Manager = Me.CommandBarManager1
        Me.commandBarDockTop.Name = "commandBarDockTop"
        Me.commandBarDockTop.Size = New System.Drawing.Size(880, 74)
        Me.commandBarDockTop.TabIndex = 68
        Me.commandBarDockTop.Text = "CommandBarDock"
        Me.DockingManagerExtender1.SetTitle(Me.commandBarDockTop, "commandBarDockTop")
        '
        'CommandBar2
        '
        Me.CommandBar2.AllowClose = False
        Me.CommandBar2.BackColor = System.Drawing.Color.Transparent
        Me.CommandBar2.CustomizeText = "Add/Remove Buttons"
        Me.CommandBar2.ID = 19088
        Me.CommandBar2.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.cmdNewDocument, Me.cmdOpenDocument, Me.cmdSaveDocument, Me.cmdPrintDocument, Me.CommandBarSeparatorItem1, Me.cmdUndo, Me.cmdRedo, Me.cmdFind, Me.cmdFindReplace})
        Me.CommandBar2.Location = New System.Drawing.Point(0, 24)
        Me.CommandBar2.Margins.Bottom = 1
        Me.CommandBar2.Margins.Left = 1
        Me.CommandBar2.Margins.Right = 1
        Me.CommandBar2.Margins.Top = 1
        Me.CommandBar2.Name = "CommandBar2"
        Me.CommandBar2.RightAlignChevronMenu = False
        Me.CommandBar2.RowNumber = 1
        Me.CommandBar2.Size = New System.Drawing.Size(208, 25)
        Me.CommandBar2.TabIndex = 1
        Me.CommandBar2.TabStop = False
        Me.CommandBar2.Text = "File IO"
        '
        'cmdNewDocument
        '
        Me.cmdNewDocument.Image = CType(resources.GetObject("cmdNewDocument.Image"), System.Drawing.Image)
        Me.cmdNewDocument.Text = "New Document"
        '
        'cmdOpenDocument
        '
        Me.cmdOpenDocument.Image = CType(resources.GetObject("cmdOpenDocument.Image"), System.Drawing.Image)
        Me.cmdOpenDocument.Text = "Open Document"
        '
        'cmdSaveDocument
        '
        Me.cmdSaveDocument.Image = CType(resources.GetObject("cmdSaveDocument.Image"), System.Drawing.Image)
        Me.cmdSaveDocument.Text = "Save Document"
        '
        'cmdPrintDocument
        '
        Me.cmdPrintDocument.Image = CType(resources.GetObject("cmdPrintDocument.Image"), System.Drawing.Image)
        Me.cmdPrintDocument.Text = "Print Document"
        '
        'cmdUndo
        '
        Me.cmdUndo.Image = CType(resources.GetObject("cmdUndo.Image"), System.Drawing.Image)
        Me.cmdUndo.Text = "Undo"
        '
        'cmdRedo
        '
        Me.cmdRedo.Image = CType(resources.GetObject("cmdRedo.Image"), System.Drawing.Image)
        Me.cmdRedo.Text = "Redo"
        '
        'cmdFind
        '
        Me.cmdFind.Image = CType(resources.GetObject("cmdFind.Image"), System.Drawing.Image)
        Me.cmdFind.Text = "Find"
        '
        'cmdFindReplace
        '
        Me.cmdFindReplace.Image = CType(resources.GetObject("cmdFindReplace.Image"), System.Drawing.Image)
        Me.cmdFindReplace.Text = "Find and Replace"
        '
        'CommandBar3
        '
        Me.CommandBar3.AllowClose = False
        Me.CommandBar3.BackColor = System.Drawing.Color.Transparent
        Me.CommandBar3.CustomizeText = ""
        Me.CommandBar3.EnableCustomize = False
        Me.CommandBar3.ID = 47584
        Me.CommandBar3.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.cmdShowMyWork, Me.cmdShowFileExplorer1, Me.cmdShowFileExplorer2, Me.cmdShowProjects, Me.CommandBarSeparatorItem2, Me.cmdShowTagInspector, Me.cmdShowFunctions, Me.cmdShowLabels, Me.cmdShowStyles, Me.CommandBarSeparatorItem3, Me.cmdShowTasks, Me.cmdShowSnippets, Me.cmdShowSwatches, Me.cmdShowSymbols, Me.CommandBarSeparatorItem4, Me.cmdShowActiveHelp, Me.cmdShowDebug})
        Me.CommandBar3.Location = New System.Drawing.Point(326, 24)
        Me.CommandBar3.Margins.Bottom = 1
        Me.CommandBar3.Margins.Left = 1
        Me.CommandBar3.Margins.Right = 1
        Me.CommandBar3.Margins.Top = 1
        Me.CommandBar3.Name = "CommandBar3"
        Me.CommandBar3.Position = 2
        Me.CommandBar3.RowNumber = 1
        Me.CommandBar3.Size = New System.Drawing.Size(356, 25)
        Me.CommandBar3.TabIndex = 2
        Me.CommandBar3.TabStop = False
        Me.CommandBar3.Text = "Windows"
        '
        'cmdShowMyWork
        '
        Me.cmdShowMyWork.Image = CType(resources.GetObject("cmdShowMyWork.Image"), System.Drawing.Image)
        Me.cmdShowMyWork.Text = "My Work"
        '
        'cmdShowFileExplorer1
        '
        Me.cmdShowFileExplorer1.Image = CType(resources.GetObject("cmdShowFileExplorer1.Image"), System.Drawing.Image)
        Me.cmdShowFileExplorer1.Text = "File Explorer 1"
        '
        'cmdShowFileExplorer2
        '
        Me.cmdShowFileExplorer2.Image = CType(resources.GetObject("cmdShowFileExplorer2.Image"), System.Drawing.Image)
        Me.cmdShowFileExplorer2.Text = "File Explorer 2"
        '
        'cmdShowProjects
        '
        Me.cmdShowProjects.Image = CType(resources.GetObject("cmdShowProjects.Image"), System.Drawing.Image)
        Me.cmdShowProjects.Text = "Projects"
        '
        'cmdShowTagInspector
        '
        Me.cmdShowTagInspector.Image = CType(resources.GetObject("cmdShowTagInspector.Image"), System.Drawing.Image)
        Me.cmdShowTagInspector.Text = "Tag Inspector"
        '
        'cmdShowFunctions
        '
        Me.cmdShowFunctions.Image = CType(resources.GetObject("cmdShowFunctions.Image"), System.Drawing.Image)
        Me.cmdShowFunctions.Text = "Functions"
        '
        'cmdShowLabels
        '
        Me.cmdShowLabels.Image = CType(resources.GetObject("cmdShowLabels.Image"), System.Drawing.Image)
        Me.cmdShowLabels.Text = "Labels"
        '
        'cmdShowStyles
        '
        Me.cmdShowStyles.Image = CType(resources.GetObject("cmdShowStyles.Image"), System.Drawing.Image)
        Me.cmdShowStyles.Text = "Styles"
        '
        'cmdShowTasks
        '
        Me.cmdShowTasks.Image = CType(resources.GetObject("cmdShowTasks.Image"), System.Drawing.Image)
        Me.cmdShowTasks.Text = "Tasks"
        '
        'cmdShowSnippets
        '
        Me.cmdShowSnippets.Image = CType(resources.GetObject("cmdShowSnippets.Image"), System.Drawing.Image)
        Me.cmdShowSnippets.Text = "Snippets"
        '
        'cmdShowSwatches
        '
        Me.cmdShowSwatches.Image = CType(resources.GetObject("cmdShowSwatches.Image"), System.Drawing.Image)
        Me.cmdShowSwatches.Text = "Swatches"
        '
        'cmdShowSymbols
        '
        Me.cmdShowSymbols.Image = CType(resources.GetObject("cmdShowSymbols.Image"), System.Drawing.Image)
        Me.cmdShowSymbols.Text = "Symbols"
        '
        'cmdShowActiveHelp
        '
        Me.cmdShowActiveHelp.Image = CType(resources.GetObject("cmdShowActiveHelp.Image"), System.Drawing.Image)
        Me.cmdShowActiveHelp.Text = "ActiveHelp"
        '
        'cmdShowDebug
        '
        Me.cmdShowDebug.Image = CType(resources.GetObject("cmdShowDebug.Image"), System.Drawing.Image)
        Me.cmdShowDebug.Text = "Clipboard"
        '
        'btnStandardTools
        '
        Me.btnStandardTools.BackColor = System.Drawing.Color.Transparent
        Me.btnStandardTools.CustomizeText = ""
        Me.btnStandardTools.EnableCustomize = False
        Me.btnStandardTools.ID = 26560
        Me.btnStandardTools.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.btnBoldTag, Me.btnItalic, Me.btnUnderline, Me.CommandBarSeparatorItem17, Me.btnLeftAlign, Me.btnCenterAlign, Me.btnRightAlign, Me.CommandBarSeparatorItem18, Me.btnCSSLink, Me.CommandBarSeparatorItem16, Me.btnHyperLink, Me.btnEmailLink, Me.btnTable, Me.btmImage, Me.CommandBarSeparatorItem19, Me.btnHTMLComment})
        Me.btnStandardTools.Location = New System.Drawing.Point(0, 49)
        Me.btnStandardTools.Margins.Bottom = 1
        Me.btnStandardTools.Margins.Left = 1
        Me.btnStandardTools.Margins.Right = 1
        Me.btnStandardTools.Margins.Top = 1
        Me.btnStandardTools.Name = "btnStandardTools"
        Me.btnStandardTools.Position = 1
        Me.btnStandardTools.RowNumber = 4
        Me.btnStandardTools.Size = New System.Drawing.Size(320, 25)
        Me.btnStandardTools.TabIndex = 5
        Me.btnStandardTools.TabStop = False
        Me.btnStandardTools.Text = "Text Control"
        '
        'btnBoldTag
        '
        Me.btnBoldTag.Image = CType(resources.GetObject("btnBoldTag.Image"), System.Drawing.Image)
        Me.btnBoldTag.Tag = "BoldTag"
        Me.btnBoldTag.Text = "Bold"
        '
        'btnItalic
        '
        Me.btnItalic.Image = CType(resources.GetObject("btnItalic.Image"), System.Drawing.Image)
        Me.btnItalic.Tag = "italicTag"
        Me.btnItalic.Text = "Italic"
        '
        'btnUnderline
        '
        Me.btnUnderline.Image = CType(resources.GetObject("btnUnderline.Image"), System.Drawing.Image)
        Me.btnUnderline.Tag = "underlineTag"
        Me.btnUnderline.Text = "Underline"
        '
        'btnLeftAlign
        '
        Me.btnLeftAlign.Image = CType(resources.GetObject("btnLeftAlign.Image"), System.Drawing.Image)
        Me.btnLeftAlign.Tag = "leftAlignTag"
        Me.btnLeftAlign.Text = "Left Align"
        '
        'btnCenterAlign
        '
        Me.btnCenterAlign.Image = CType(resources.GetObject("btnCenterAlign.Image"), System.Drawing.Image)
        Me.btnCenterAlign.Tag = "CenterAlignTag"
        Me.btnCenterAlign.Text = "Center Align"
        '
        'btnRightAlign
        '
        Me.btnRightAlign.Image = CType(resources.GetObject("btnRightAlign.Image"), System.Drawing.Image)
        Me.btnRightAlign.Tag = "rightAlignTag"
        Me.btnRightAlign.Text = "Right Align"
        '
        'btnCSSLink
        '
        Me.btnCSSLink.Image = CType(resources.GetObject("btnCSSLink.Image"), System.Drawing.Image)
        Me.btnCSSLink.Tag = "CSSLinkTag"
        Me.btnCSSLink.Text = "CSS Link"
        '
        'btnHyperLink
        '
        Me.btnHyperLink.Image = CType(resources.GetObject("btnHyperLink.Image"), System.Drawing.Image)
        Me.btnHyperLink.Tag = "hyperlinkTag"
        Me.btnHyperLink.Text = "Hyperlink"
        '
        'btnEmailLink
        '
        Me.btnEmailLink.Image = CType(resources.GetObject("btnEmailLink.Image"), System.Drawing.Image)
        Me.btnEmailLink.Tag = "emailLinkTag"
        Me.btnEmailLink.Text = "Email Link"
        '
        'btnTable
        '
        Me.btnTable.Image = CType(resources.GetObject("btnTable.Image"), System.Drawing.Image)
        Me.btnTable.Tag = "TableTag"
        Me.btnTable.Text = "Table"
        '
        'btmImage
        '
        Me.btmImage.Image = CType(resources.GetObject("btmImage.Image"), System.Drawing.Image)
        Me.btmImage.Tag = "ImageTag"
        Me.btmImage.Text = "Image"
        '
        'btnHTMLComment
        '
        Me.btnHTMLComment.Image = CType(resources.GetObject("btnHTMLComment.Image"), System.Drawing.Image)
        Me.btnHTMLComment.Tag = "HTMLCommentTag"
        Me.btnHTMLComment.Text = "Comment"
        '
        'btnFormsTools
        '
        Me.btnFormsTools.BackColor = System.Drawing.Color.Transparent
        Me.btnFormsTools.CustomizeText = ""
        Me.btnFormsTools.EnableCustomize = False
        Me.btnFormsTools.ID = 22091
        Me.btnFormsTools.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.btnCreateForm, Me.btnFormInputTag, Me.btnFormPassword, Me.btnFormTextArea, Me.btnFormSelectTag, Me.btnFormOptionTag, Me.btnFormCheckBox, Me.btnFormRadio, Me.btnFormButton, Me.btnSubmitButton, Me.CommandBarSeparatorItem22, Me.btnFormImage, Me.btnFormFile})
        Me.btnFormsTools.Location = New System.Drawing.Point(500, 49)
        Me.btnFormsTools.Margins.Bottom = 1
        Me.btnFormsTools.Margins.Left = 1
        Me.btnFormsTools.Margins.Right = 1
        Me.btnFormsTools.Margins.Top = 1
        Me.btnFormsTools.Name = "btnFormsTools"
        Me.btnFormsTools.Position = 2
        Me.btnFormsTools.RowNumber = 4
        Me.btnFormsTools.Size = New System.Drawing.Size(296, 25)
        Me.btnFormsTools.TabIndex = 4
        Me.btnFormsTools.TabStop = False
        Me.btnFormsTools.Text = "HTML Forms"
        '
        'btnCreateForm
        '
        Me.btnCreateForm.Image = CType(resources.GetObject("btnCreateForm.Image"), System.Drawing.Image)
        Me.btnCreateForm.Tag = "FormTag"
        Me.btnCreateForm.Text = "Form"
        '
        'btnFormInputTag
        '
        Me.btnFormInputTag.Image = CType(resources.GetObject("btnFormInputTag.Image"), System.Drawing.Image)
        Me.btnFormInputTag.Tag = "InputTag"
        Me.btnFormInputTag.Text = "Text Box"
        '
        'btnFormPassword
        '
        Me.btnFormPassword.Image = CType(resources.GetObject("btnFormPassword.Image"), System.Drawing.Image)
        Me.btnFormPassword.Tag = "passwordTag"
        Me.btnFormPassword.Text = "Password"
        '
        'btnFormTextArea
        '
        Me.btnFormTextArea.Image = CType(resources.GetObject("btnFormTextArea.Image"), System.Drawing.Image)
        Me.btnFormTextArea.Tag = "textAreaTag"
        Me.btnFormTextArea.Text = "Text Area"
        '
        'btnFormSelectTag
        '
        Me.btnFormSelectTag.Image = CType(resources.GetObject("btnFormSelectTag.Image"), System.Drawing.Image)
        Me.btnFormSelectTag.Tag = "selectTag"
        Me.btnFormSelectTag.Text = "Select"
        '
        'btnFormOptionTag
        '
        Me.btnFormOptionTag.Image = CType(resources.GetObject("btnFormOptionTag.Image"), System.Drawing.Image)
        Me.btnFormOptionTag.Tag = "optionTag"
        Me.btnFormOptionTag.Text = "Option"
        '
        'btnFormCheckBox
        '
        Me.btnFormCheckBox.Image = CType(resources.GetObject("btnFormCheckBox.Image"), System.Drawing.Image)
        Me.btnFormCheckBox.Tag = "checkBoxTag"
        Me.btnFormCheckBox.Text = "checkbox"
        '
        'btnFormRadio
        '
        Me.btnFormRadio.Image = CType(resources.GetObject("btnFormRadio.Image"), System.Drawing.Image)
        Me.btnFormRadio.Tag = "radioTag"
        Me.btnFormRadio.Text = "Radio Button"
        '
        'btnFormButton
        '
        Me.btnFormButton.Image = CType(resources.GetObject("btnFormButton.Image"), System.Drawing.Image)
        Me.btnFormButton.Tag = "buttonTag"
        Me.btnFormButton.Text = "Button"
        '
        'btnSubmitButton
        '
        Me.btnSubmitButton.Image = CType(resources.GetObject("btnSubmitButton.Image"), System.Drawing.Image)
        Me.btnSubmitButton.Tag = "submitTag"
        Me.btnSubmitButton.Text = "Submit Button"
        '
        'btnFormImage
        '
        Me.btnFormImage.Image = CType(resources.GetObject("btnFormImage.Image"), System.Drawing.Image)
        Me.btnFormImage.Tag = "formImageTag"
        Me.btnFormImage.Text = "Image Button"
        '
        'btnFormFile
        '
        Me.btnFormFile.Image = CType(resources.GetObject("btnFormFile.Image"), System.Drawing.Image)
        Me.btnFormFile.Tag = "FormFileTag"
        Me.btnFormFile.Text = "File Field"
        '
        'btnTablesTools
        '
        Me.btnTablesTools.BackColor = System.Drawing.Color.Transparent
        Me.btnTablesTools.CustomizeText = ""
        Me.btnTablesTools.EnableCustomize = False
        Me.btnTablesTools.ID = 38641
        Me.btnTablesTools.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.btnInsertTable, Me.btnInsertColumn, Me.btnDivTag})
        Me.btnTablesTools.Location = New System.Drawing.Point(410, 49)
        Me.btnTablesTools.Margins.Bottom = 1
        Me.btnTablesTools.Margins.Left = 1
        Me.btnTablesTools.Margins.Right = 1
        Me.btnTablesTools.Margins.Top = 1
        Me.btnTablesTools.Name = "btnTablesTools"
        Me.btnTablesTools.Position = 4
        Me.btnTablesTools.RowNumber = 4
        Me.btnTablesTools.Size = New System.Drawing.Size(90, 25)
        Me.btnTablesTools.TabIndex = 6
        Me.btnTablesTools.TabStop = False
        Me.btnTablesTools.Text = "Tables"
        '
        'btnInsertTable
        '
        Me.btnInsertTable.Image = CType(resources.GetObject("btnInsertTable.Image"), System.Drawing.Image)
        Me.btnInsertTable.Tag = "TableTag"
        Me.btnInsertTable.Text = "Table"
        '
        'btnInsertColumn
        '
        Me.btnInsertColumn.Image = CType(resources.GetObject("btnInsertColumn.Image"), System.Drawing.Image)
        Me.btnInsertColumn.Tag = "tableColumnTag"
        Me.btnInsertColumn.Text = "Table Column"
        '
        'btnDivTag
        '
        Me.btnDivTag.Image = CType(resources.GetObject("btnDivTag.Image"), System.Drawing.Image)
        Me.btnDivTag.Tag = "DIVTag"
        Me.btnDivTag.Text = "Div"
        '
        'btnCommonTools
        '
        Me.btnCommonTools.AllowClose = False
        Me.btnCommonTools.BackColor = System.Drawing.Color.Transparent
        Me.btnCommonTools.CustomizeText = ""
        Me.btnCommonTools.EnableCustomize = False
        Me.btnCommonTools.ID = 2838
        Me.btnCommonTools.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.btnShowStandardTools, Me.btnShowLayoutTools, Me.btnShowFormTools, Me.CommandBarButtonItem2, Me.btnShowDatabaseTools})
        Me.btnCommonTools.Location = New System.Drawing.Point(208, 24)
        Me.btnCommonTools.Margins.Bottom = 1
        Me.btnCommonTools.Margins.Left = 1
        Me.btnCommonTools.Margins.Right = 1
        Me.btnCommonTools.Margins.Top = 1
        Me.btnCommonTools.Name = "btnCommonTools"
        Me.btnCommonTools.Position = 4
        Me.btnCommonTools.RightAlignChevronMenu = False
        Me.btnCommonTools.RowNumber = 1
        Me.btnCommonTools.Size = New System.Drawing.Size(118, 25)
        Me.btnCommonTools.TabIndex = 3
        Me.btnCommonTools.TabStop = False
        Me.btnCommonTools.Text = "Tools"
        '
        'btnShowStandardTools
        '
        Me.btnShowStandardTools.Image = CType(resources.GetObject("btnShowStandardTools.Image"), System.Drawing.Image)
        Me.btnShowStandardTools.Tag = "HTML Tools"
        Me.btnShowStandardTools.Text = "HTML Commands"
        '
        'btnShowLayoutTools
        '
        Me.btnShowLayoutTools.Image = CType(resources.GetObject("btnShowLayoutTools.Image"), System.Drawing.Image)
        Me.btnShowLayoutTools.Tag = "Layout"
        Me.btnShowLayoutTools.Text = "Layout"
        '
        'btnShowFormTools
        '
        Me.btnShowFormTools.Image = CType(resources.GetObject("btnShowFormTools.Image"), System.Drawing.Image)
        Me.btnShowFormTools.Tag = "Forms"
        Me.btnShowFormTools.Text = "Forms"
        '
        'CommandBarButtonItem2
        '
        Me.CommandBarButtonItem2.Text = Nothing
        '
        'btnShowDatabaseTools
        '
        Me.btnShowDatabaseTools.Image = CType(resources.GetObject("btnShowDatabaseTools.Image"), System.Drawing.Image)
        Me.btnShowDatabaseTools.Infrequent = True
        Me.btnShowDatabaseTools.Tag = "Execute/Run"
        Me.btnShowDatabaseTools.Text = "Execute/Debug"
        '
        'tblExecute
        '
        Me.tblExecute.BackColor = System.Drawing.Color.Transparent
        Me.tblExecute.CustomizeText = ""
        Me.tblExecute.ID = 2814
        Me.tblExecute.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.cmdExcuteFile, Me.cmdExecuteDebug, Me.btnSendTo})
        Me.tblExecute.Location = New System.Drawing.Point(320, 49)
        Me.tblExecute.Margins.Bottom = 1
        Me.tblExecute.Margins.Left = 1
        Me.tblExecute.Margins.Right = 1
        Me.tblExecute.Margins.Top = 1
        Me.tblExecute.Name = "tblExecute"
        Me.tblExecute.Position = 5
        Me.tblExecute.RowNumber = 4
        Me.tblExecute.Size = New System.Drawing.Size(90, 25)
        Me.tblExecute.TabIndex = 9
        Me.tblExecute.TabStop = False
        Me.tblExecute.Text = "Command Bar"
        '
        'cmdExcuteFile
        '
        Me.cmdExcuteFile.Image = CType(resources.GetObject("cmdExcuteFile.Image"), System.Drawing.Image)
        Me.cmdExcuteFile.Text = "Execute"
        '
        'cmdExecuteDebug
        '
        Me.cmdExecuteDebug.Image = CType(resources.GetObject("cmdExecuteDebug.Image"), System.Drawing.Image)
        Me.cmdExecuteDebug.Text = "Debug"
        '
        'btnSendTo
        '
        Me.btnSendTo.Image = CType(resources.GetObject("btnSendTo.Image"), System.Drawing.Image)
        Me.btnSendTo.Text = "Send To..."
        '
        'CommandBar1
        '
        Me.CommandBar1.AllowClose = False
        Me.CommandBar1.AllowTearOff = False
        Me.CommandBar1.BackColor = System.Drawing.Color.Transparent
        Me.CommandBar1.CustomizeText = "&Customize Toolbar..."
        Me.CommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CommandBar1.EnableCustomize = False
        Me.CommandBar1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandBar1.FullRow = True
        Me.CommandBar1.ID = 18095
        Me.CommandBar1.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuFile, Me.mnuProjects, Me.mnuEditMenu, Me.mnuViewMenu, Me.mnuViewOptions, Me.mnuDocuments, Me.mnuHelp})
        Me.CommandBar1.Location = New System.Drawing.Point(0, 0)
        Me.CommandBar1.Margins.Bottom = 1
        Me.CommandBar1.Margins.Left = 1
        Me.CommandBar1.Margins.Right = 1
        Me.CommandBar1.Margins.Top = 1
        Me.CommandBar1.Name = "CommandBar1"
        Me.CommandBar1.ShowGripper = False
        Me.CommandBar1.Size = New System.Drawing.Size(880, 24)
        Me.CommandBar1.Style = NETXP.Controls.Bars.CommandBarStyle.Menu
        Me.CommandBar1.TabIndex = 0
        Me.CommandBar1.TabStop = False
        Me.CommandBar1.Text = "Main Menu"
        '
        'mnuFile
        '
        Me.mnuFile.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuNewDocument, Me.mnuOpenDocument, Me.mnuOpenRecentProject, Me.mnuOpenRecentDocument, Me.CommandBarSeparatorItem5, Me.mnuSaveDocument, Me.mnuSaveDocumentAs, Me.mnuUploadtoFTP, Me.mnuSaveAll, Me.CommandBarSeparatorItem13, Me.CmdSendTo, Me.CommandBarSeparatorItem6, Me.mnuCloseDocument, Me.mnuCloseAll, Me.CommandBarSeparatorItem7, Me.mnuPrintPreview, Me.mnuPrint, Me.CommandBarSeparatorItem8, Me.mnuExit})
        Me.mnuFile.ShowText = True
        Me.mnuFile.Style = NETXP.Controls.Bars.ButtonItemStyle.MenuPopup
        Me.mnuFile.Text = "File"
        '
        'mnuNewDocument
        '
        Me.mnuNewDocument.Image = CType(resources.GetObject("mnuNewDocument.Image"), System.Drawing.Image)
        Me.mnuNewDocument.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNewDocument.Text = "New Document..."
        '
        'mnuOpenDocument
        '
        Me.mnuOpenDocument.Image = CType(resources.GetObject("mnuOpenDocument.Image"), System.Drawing.Image)
        Me.mnuOpenDocument.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpenDocument.Text = "Open Document..."
        '
        'mnuOpenRecentProject
        '
        Me.mnuOpenRecentProject.Image = CType(resources.GetObject("mnuOpenRecentProject.Image"), System.Drawing.Image)
        Me.mnuOpenRecentProject.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuRecentProject1, Me.mnuRecentProject2, Me.mnuRecentProject3, Me.mnuRecentProject4, Me.mnuRecentProject5, Me.noRecentProject})
        Me.mnuOpenRecentProject.Text = "Open Recent Project"
        '
        'mnuRecentProject1
        '
        Me.mnuRecentProject1.Text = "RecentProject1"
        '
        'mnuRecentProject2
        '
        Me.mnuRecentProject2.Text = "RecentProject2"
        '
        'mnuRecentProject3
        '
        Me.mnuRecentProject3.Text = "mnuRecentProject"
        '
        'mnuRecentProject4
        '
        Me.mnuRecentProject4.Text = Nothing
        '
        'mnuRecentProject5
        '
        Me.mnuRecentProject5.Text = Nothing
        '
        'noRecentProject
        '
        Me.noRecentProject.Enabled = False
        Me.noRecentProject.Text = "No Recent Projects"
        Me.noRecentProject.Visible = False
        '
        'mnuOpenRecentDocument
        '
        Me.mnuOpenRecentDocument.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuRecentDocument1, Me.mnuRecentDocument2, Me.mnuRecentDocument3, Me.mnuRecentDocument4, Me.mnuRecentDocument5, Me.mnuRecentDocument6, Me.mnuRecentDocument7, Me.mnuRecentDocument8, Me.mnuRecentDocument9, Me.mnuRecentDocument10, Me.noRecent})
        Me.mnuOpenRecentDocument.Text = "Open Recent"
        '
        'mnuRecentDocument1
        '
        Me.mnuRecentDocument1.Text = Nothing
        '
        'mnuRecentDocument2
        '
        Me.mnuRecentDocument2.Text = Nothing
        '
        'mnuRecentDocument3
        '
        Me.mnuRecentDocument3.Text = Nothing
        '
        'mnuRecentDocument4
        '
        Me.mnuRecentDocument4.Text = Nothing
        '
        'mnuRecentDocument5
        '
        Me.mnuRecentDocument5.Text = Nothing
        '
        'mnuRecentDocument6
        '
        Me.mnuRecentDocument6.Text = Nothing
        '
        'mnuRecentDocument7
        '
        Me.mnuRecentDocument7.Text = Nothing
        '
        'mnuRecentDocument8
        '
        Me.mnuRecentDocument8.Text = Nothing
        '
        'mnuRecentDocument9
        '
        Me.mnuRecentDocument9.Text = Nothing
        '
        'mnuRecentDocument10
        '
        Me.mnuRecentDocument10.Text = Nothing
        '
        'noRecent
        '
        Me.noRecent.Enabled = False
        Me.noRecent.Text = "No Recent Files"
        Me.noRecent.Visible = False
        '
        'mnuSaveDocument
        '
        Me.mnuSaveDocument.Image = CType(resources.GetObject("mnuSaveDocument.Image"), System.Drawing.Image)
        Me.mnuSaveDocument.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSaveDocument.Text = "Save Document"
        '
        'mnuSaveDocumentAs
        '
        Me.mnuSaveDocumentAs.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.mnuSaveDocumentAs.Text = "Save As..."
        '
        'mnuUploadtoFTP
        '
        Me.mnuUploadtoFTP.Text = "Save and Upload"
        Me.mnuUploadtoFTP.Visible = False
        '
        'mnuSaveAll
        '
        Me.mnuSaveAll.Text = "Save All"
        '
        'CmdSendTo
        '
        Me.CmdSendTo.Text = "Send To..."
        '
        'mnuCloseDocument
        '
        Me.mnuCloseDocument.Text = "Close Document"
        '
        'mnuCloseAll
        '
        Me.mnuCloseAll.Text = "Close All"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Text = "Print Preview..."
        '
        'mnuPrint
        '
        Me.mnuPrint.Image = CType(resources.GetObject("mnuPrint.Image"), System.Drawing.Image)
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "Print Document"
        '
        'mnuExit
        '
        Me.mnuExit.Image = CType(resources.GetObject("mnuExit.Image"), System.Drawing.Image)
        Me.mnuExit.Text = "Exit"
        '
        'mnuProjects
        '
        Me.mnuProjects.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuProjProperties, Me.mnuCloseProjects, Me.CommandBarSeparatorItem9, Me.mnuDeleteProjects})
        Me.mnuProjects.Style = NETXP.Controls.Bars.ButtonItemStyle.MenuPopup
        Me.mnuProjects.Text = "&Project"
        '
        'mnuProjProperties
        '
        Me.mnuProjProperties.Image = CType(resources.GetObject("mnuProjProperties.Image"), System.Drawing.Image)
        Me.mnuProjProperties.Text = "Project Properties"
        '
        'mnuCloseProjects
        '
        Me.mnuCloseProjects.Text = "Close Project"
        '
        'mnuDeleteProjects
        '
        Me.mnuDeleteProjects.Text = "Delete Project"
        '
        'mnuEditMenu
        '
        Me.mnuEditMenu.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuUndoFunc, Me.mnuRedoFunc, Me.CommandBarSeparatorItem10, Me.mnuFindIn, Me.mnuFindReplace, Me.CommandBarSeparatorItem11, Me.mnuWordWrapOn, Me.CommandBarSeparatorItem12, Me.mnuOpenColorPalette, Me.mnuCreateNewPalette, Me.mnuSaveColorPalettes})
        Me.mnuEditMenu.Style = NETXP.Controls.Bars.ButtonItemStyle.MenuPopup
        Me.mnuEditMenu.Text = "Edit"
        '
        'mnuUndoFunc
        '
        Me.mnuUndoFunc.Image = CType(resources.GetObject("mnuUndoFunc.Image"), System.Drawing.Image)
        Me.mnuUndoFunc.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.mnuUndoFunc.Text = "Undo"
        '
        'mnuRedoFunc
        '
        Me.mnuRedoFunc.Image = CType(resources.GetObject("mnuRedoFunc.Image"), System.Drawing.Image)
        Me.mnuRedoFunc.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        Me.mnuRedoFunc.Text = "Redo"
        '
        'mnuFindIn
        '
        Me.mnuFindIn.Image = CType(resources.GetObject("mnuFindIn.Image"), System.Drawing.Image)
        Me.mnuFindIn.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.mnuFindIn.Text = "Find"
        '
        'mnuFindReplace
        '
        Me.mnuFindReplace.Image = CType(resources.GetObject("mnuFindReplace.Image"), System.Drawing.Image)
        Me.mnuFindReplace.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        Me.mnuFindReplace.Text = "Replace"
        '
        'mnuWordWrapOn
        '
        Me.mnuWordWrapOn.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuWordWrapOff, Me.mnuWordWrapSet})
        Me.mnuWordWrapOn.Text = "Word Wrap"
        '
        'mnuWordWrapOff
        '
        Me.mnuWordWrapOff.Text = "Off"
        '
        'mnuWordWrapSet
        '
        Me.mnuWordWrapSet.Checked = True
        Me.mnuWordWrapSet.Text = "On"
        '
        'mnuOpenColorPalette
        '
        Me.mnuOpenColorPalette.Image = CType(resources.GetObject("mnuOpenColorPalette.Image"), System.Drawing.Image)
        Me.mnuOpenColorPalette.Text = "Open Colour Palette"
        '
        'mnuCreateNewPalette
        '
        Me.mnuCreateNewPalette.Text = "New Colour Palette"
        '
        'mnuSaveColorPalettes
        '
        Me.mnuSaveColorPalettes.Text = "Save Colour Palette"
        '
        'mnuViewMenu
        '
        Me.mnuViewMenu.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuFilesandFolders, Me.mnuProperties, Me.mnuResources, Me.CommandBarSeparatorItem14, Me.mnuToolbars, Me.CommandBarSeparatorItem21, Me.mnuActiveHelp, Me.mnuClipboard})
        Me.mnuViewMenu.Style = NETXP.Controls.Bars.ButtonItemStyle.MenuPopup
        Me.mnuViewMenu.Text = "View"
        '
        'mnuFilesandFolders
        '
        Me.mnuFilesandFolders.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuMyWork, Me.mnuFileExplorer1, Me.mnuFileExplorer2, Me.mnuViewProjects})
        Me.mnuFilesandFolders.Text = "Files and Folders"
        '
        'mnuMyWork
        '
        Me.mnuMyWork.Checked = True
        Me.mnuMyWork.Tag = "My Work"
        Me.mnuMyWork.Text = "My Work"
        '
        'mnuFileExplorer1
        '
        Me.mnuFileExplorer1.Checked = True
        Me.mnuFileExplorer1.Tag = "File Explorer 1"
        Me.mnuFileExplorer1.Text = "File Explorer 1"
        '
        'mnuFileExplorer2
        '
        Me.mnuFileExplorer2.Checked = True
        Me.mnuFileExplorer2.Tag = "File Explorer 2"
        Me.mnuFileExplorer2.Text = "File Explorer 2"
        '
        'mnuViewProjects
        '
        Me.mnuViewProjects.Checked = True
        Me.mnuViewProjects.Tag = "Projects"
        Me.mnuViewProjects.Text = "Projects"
        '
        'mnuProperties
        '
        Me.mnuProperties.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuTagInspector, Me.mnuFunctions, Me.mnuLabels, Me.mnuStyles})
        Me.mnuProperties.Text = "Properties and Navigation"
        '
        'mnuTagInspector
        '
        Me.mnuTagInspector.Checked = True
        Me.mnuTagInspector.Tag = "Tag Inspector"
        Me.mnuTagInspector.Text = "Tag Inspector"
        '
        'mnuFunctions
        '
        Me.mnuFunctions.Checked = True
        Me.mnuFunctions.Tag = "Functions"
        Me.mnuFunctions.Text = "Functions"
        '
        'mnuLabels
        '
        Me.mnuLabels.Checked = True
        Me.mnuLabels.Tag = "Labels"
        Me.mnuLabels.Text = "Labels"
        '
        'mnuStyles
        '
        Me.mnuStyles.Checked = True
        Me.mnuStyles.Tag = "Styles"
        Me.mnuStyles.Text = "Styles"
        '
        'mnuResources
        '
        Me.mnuResources.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuTasks, Me.mnuSnippets, Me.mnuSwatches, Me.mnuSymbols})
        Me.mnuResources.Text = "Resources"
        '
        'mnuTasks
        '
        Me.mnuTasks.Checked = True
        Me.mnuTasks.Tag = "Tasks"
        Me.mnuTasks.Text = "Tasks"
        '
        'mnuSnippets
        '
        Me.mnuSnippets.Checked = True
        Me.mnuSnippets.Tag = "Snippets"
        Me.mnuSnippets.Text = "Code Snippets"
        '
        'mnuSwatches
        '
        Me.mnuSwatches.Checked = True
        Me.mnuSwatches.Tag = "Swatches"
        Me.mnuSwatches.Text = "Swatches"
        '
        'mnuSymbols
        '
        Me.mnuSymbols.Checked = True
        Me.mnuSymbols.Tag = "Symbols"
        Me.mnuSymbols.Text = "Symbols"
        '
        'mnuToolbars
        '
        Me.mnuToolbars.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuStandardTools, Me.mnuTables, Me.mnuForms, Me.mnuExecuteTools})
        Me.mnuToolbars.Text = "Toolbars"
        '
        'mnuStandardTools
        '
        Me.mnuStandardTools.Text = "HTML Tools"
        '
        'mnuTables
        '
        Me.mnuTables.Text = "HTML Layout"
        '
        'mnuForms
        '
        Me.mnuForms.Text = "HTML Forms"
        '
        'mnuExecuteTools
        '
        Me.mnuExecuteTools.Text = "Execute/Run"
        '
        'mnuActiveHelp
        '
        Me.mnuActiveHelp.Checked = True
        Me.mnuActiveHelp.Tag = "ActiveHelp"
        Me.mnuActiveHelp.Text = "ActiveHelp"
        '
        'mnuClipboard
        '
        Me.mnuClipboard.Checked = True
        Me.mnuClipboard.Tag = "Clipboard"
        Me.mnuClipboard.Text = "Clipboard"
        '
        'mnuViewOptions
        '
        Me.mnuViewOptions.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuPreferences, Me.mnuRefreshColoring})
        Me.mnuViewOptions.Style = NETXP.Controls.Bars.ButtonItemStyle.MenuPopup
        Me.mnuViewOptions.Text = "Options"
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Text = "Preferences..."
        '
        'mnuRefreshColoring
        '
        Me.mnuRefreshColoring.Text = "Refresh Syntax Coloring"
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.CommandBarButtonItem1})
        Me.mnuDocuments.Style = NETXP.Controls.Bars.ButtonItemStyle.MenuPopup
        Me.mnuDocuments.Text = "[Documents]"
        Me.mnuDocuments.Visible = False
        '
        'CommandBarButtonItem1
        '
        Me.CommandBarButtonItem1.Text = "StartPage"
        '
        'mnuHelp
        '
        Me.mnuHelp.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.mnuContents, Me.mnuAbout, Me.CommandBarSeparatorItem20, Me.updateCheck, Me.registerSep, Me.mnuRegister})
        Me.mnuHelp.Style = NETXP.Controls.Bars.ButtonItemStyle.MenuPopup
        Me.mnuHelp.Text = "&Help"
        '
        'mnuContents
        '
        Me.mnuContents.Image = CType(resources.GetObject("mnuContents.Image"), System.Drawing.Image)
        Me.mnuContents.Text = "Contents"
        '
        'mnuAbout
        '
        Me.mnuAbout.Image = CType(resources.GetObject("mnuAbout.Image"), System.Drawing.Image)
        Me.mnuAbout.Text = "About ZenvaRo Pro"
        '
        'updateCheck
        '
        Me.updateCheck.Image = CType(resources.GetObject("updateCheck.Image"), System.Drawing.Image)
        Me.updateCheck.Text = "Check for Updates"
        '
        'registerSep
        '
        Me.registerSep.Visible = False
        '
        'mnuRegister
        '
        Me.mnuRegister.Image = CType(resources.GetObject("mnuRegister.Image"), System.Drawing.Image)
        Me.mnuRegister.Text = "Activate Product"
        Me.mnuRegister.Visible = False
        '
        'CommandBarManager1
        '
        Me.CommandBarManager1.AutomaticStatePersistence = True
        Me.CommandBarManager1.BottomDock = Me.commandBarDockBottom
        Me.CommandBarManager1.Form = Me
        Me.CommandBarManager1.LeftDock = Me.commandBarDockLeft
        Me.CommandBarManager1.RightDock = Me.commandBarDockRight
        Me.CommandBarManager1.TopDock = Me.commandBarDockTop
        '
        'commandBarDockBottom
        '
        Me.commandBarDockBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockingManagerExtender1.SetFullTitle(Me.commandBarDockBottom, "commandBarDockBottom")
        Me.commandBarDockBottom.Location = New System.Drawing.Point(0, 820)
        Me.commandBarDockBottom.Manager = Me.CommandBarManager1
        Me.commandBarDockBottom.Name = "commandBarDockBottom"
        Me.commandBarDockBottom.Size = New System.Drawing.Size(880, 0)
        Me.commandBarDockBottom.TabIndex = 69
        Me.commandBarDockBottom.Text = "CommandBarDock"
        Me.DockingManagerExtender1.SetTitle(Me.commandBarDockBottom, "commandBarDockBottom")
        '
        'commandBarDockLeft
        '
        Me.commandBarDockLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockingManagerExtender1.SetFullTitle(Me.commandBarDockLeft, "commandBarDockLeft")
        Me.commandBarDockLeft.Location = New System.Drawing.Point(0, 0)
        Me.commandBarDockLeft.Manager = Me.CommandBarManager1
        Me.commandBarDockLeft.Name = "commandBarDockLeft"
        Me.commandBarDockLeft.Size = New System.Drawing.Size(0, 820)
        Me.commandBarDockLeft.TabIndex = 66
        Me.commandBarDockLeft.Text = "CommandBarDock"
        Me.DockingManagerExtender1.SetTitle(Me.commandBarDockLeft, "commandBarDockLeft")
        '
        'commandBarDockRight
        '
        Me.commandBarDockRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockingManagerExtender1.SetFullTitle(Me.commandBarDockRight, "commandBarDockRight")
        Me.commandBarDockRight.Location = New System.Drawing.Point(880, 0)
        Me.commandBarDockRight.Manager = Me.CommandBarManager1
        Me.commandBarDockRight.Name = "commandBarDockRight"
        Me.commandBarDockRight.Size = New System.Drawing.Size(0, 820)
        Me.commandBarDockRight.TabIndex = 67
        Me.commandBarDockRight.Text = "CommandBarDock"
        Me.DockingManagerExtender1.SetTitle(Me.commandBarDockRight, "commandBarDockRight")
        '
        'stbStatusBar
        '
        Me.stbStatusBar.Location = New System.Drawing.Point(0, 820)
        Me.stbStatusBar.Name = "stbStatusBar"
        Me.stbStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbCaretPosition, Me.stbCurLan, Me.stbDocumentFileName, Me.stbIncrementalPaste, Me.stbCAP, Me.stbNUM, Me.stbINS, Me.stbProgName})
        Me.stbStatusBar.ShowPanels = True
        Me.stbStatusBar.Size = New System.Drawing.Size(880, 20)
        Me.stbStatusBar.TabIndex = 88
        Me.stbStatusBar.Text = "StatusBar2"
        '
        'stbCaretPosition
        '
        Me.stbCaretPosition.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbCaretPosition.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbCaretPosition.Text = "Line (0,0)"
        Me.stbCaretPosition.Width = 62
        '
        'stbCurLan
        '
        Me.stbCurLan.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbCurLan.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbCurLan.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbCurLan.Text = "None"
        Me.stbCurLan.Width = 41
        '
        'stbDocumentFileName
        '
        Me.stbDocumentFileName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stbDocumentFileName.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbDocumentFileName.Text = "Welcome to ZenvaRo Pro"
        Me.stbDocumentFileName.Width = 537
        '
        'stbIncrementalPaste
        '
        Me.stbIncrementalPaste.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbIncrementalPaste.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbIncrementalPaste.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbIncrementalPaste.Width = 10
        '
        'stbCAP
        '
        Me.stbCAP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbCAP.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbCAP.Text = "CAPS"
        Me.stbCAP.Width = 45
        '
        'stbNUM
        '
        Me.stbNUM.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbNUM.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbNUM.Text = "NUM"
        Me.stbNUM.Width = 40
        '
        'stbINS
        '
        Me.stbINS.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbINS.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbINS.Text = "INS"
        Me.stbINS.Width = 33
        '
        'stbProgName
        '
        Me.stbProgName.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbProgName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbProgName.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.stbProgName.Text = "ZenvaRo Pro"
        Me.stbProgName.Width = 96
        '
        'hostMyWork
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostMyWork, True)
        Me.hostMyWork.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostMyWork.Controls.Add(Me.frmExplorerBar)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostMyWork, "My Work")
        Me.DockingManagerExtender1.SetIcon(Me.hostMyWork, CType(resources.GetObject("hostMyWork.Icon"), System.Drawing.Image))
        Me.hostMyWork.Location = New System.Drawing.Point(0, 74)
        Me.hostMyWork.Name = "hostMyWork"
        Me.hostMyWork.Size = New System.Drawing.Size(192, 768)
        Me.hostMyWork.TabIndex = 59
        Me.DockingManagerExtender1.SetTitle(Me.hostMyWork, "My Work")
        Me.hostMyWork.Visible = False
        '
        'frmExplorerBar
        '
        Me.frmExplorerBar.AutoScroll = True
        Me.frmExplorerBar.Controls.Add(Me.XpTaskPaneGroup1)
        Me.frmExplorerBar.Controls.Add(Me.Panel2)
        Me.frmExplorerBar.Controls.Add(Me.exRecentFiles)
        Me.frmExplorerBar.Controls.Add(Me.Panel1)
        Me.frmExplorerBar.Controls.Add(Me.exRecentProjects)
        Me.frmExplorerBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmExplorerBar.DockPadding.All = 10
        Me.frmExplorerBar.Location = New System.Drawing.Point(0, 0)
        Me.frmExplorerBar.Name = "frmExplorerBar"
        Me.frmExplorerBar.Size = New System.Drawing.Size(190, 766)
        Me.frmExplorerBar.TabIndex = 1
        Me.frmExplorerBar.Text = "XpTaskPane1"
        '
        'XpTaskPaneGroup1
        '
        Me.XpTaskPaneGroup1.Controls.Add(Me.exTask5)
        Me.XpTaskPaneGroup1.Controls.Add(Me.exTask4)
        Me.XpTaskPaneGroup1.Controls.Add(Me.exTask3)
        Me.XpTaskPaneGroup1.Controls.Add(Me.exTask2)
        Me.XpTaskPaneGroup1.Controls.Add(Me.exTask1)
        Me.XpTaskPaneGroup1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpTaskPaneGroup1.DockPadding.Bottom = 5
        Me.XpTaskPaneGroup1.DockPadding.Left = 5
        Me.XpTaskPaneGroup1.DockPadding.Right = 5
        Me.XpTaskPaneGroup1.DockPadding.Top = 30
        Me.XpTaskPaneGroup1.Image = CType(resources.GetObject("XpTaskPaneGroup1.Image"), System.Drawing.Image)
        Me.XpTaskPaneGroup1.Location = New System.Drawing.Point(10, 376)
        Me.XpTaskPaneGroup1.Name = "XpTaskPaneGroup1"
        Me.XpTaskPaneGroup1.Size = New System.Drawing.Size(170, 152)
        Me.XpTaskPaneGroup1.TabIndex = 7
        Me.XpTaskPaneGroup1.Text = "My Tasks"
        '
        'exTask5
        '
        Me.exTask5.ActiveLinkColor = System.Drawing.Color.Black
        Me.exTask5.Dock = System.Windows.Forms.DockStyle.Top
        Me.exTask5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exTask5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.exTask5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exTask5.LinkColor = System.Drawing.Color.Black
        Me.exTask5.Location = New System.Drawing.Point(5, 126)
        Me.exTask5.Name = "exTask5"
        Me.exTask5.Size = New System.Drawing.Size(160, 24)
        Me.exTask5.TabIndex = 6
        Me.exTask5.TabStop = True
        Me.exTask5.Text = "LinkLabel5"
        Me.exTask5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exTask5.VisitedLinkColor = System.Drawing.Color.Black
        '
        'exTask4
        '
        Me.exTask4.ActiveLinkColor = System.Drawing.Color.Black
        Me.exTask4.Dock = System.Windows.Forms.DockStyle.Top
        Me.exTask4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exTask4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.exTask4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exTask4.LinkColor = System.Drawing.Color.Black
        Me.exTask4.Location = New System.Drawing.Point(5, 102)
        Me.exTask4.Name = "exTask4"
        Me.exTask4.Size = New System.Drawing.Size(160, 24)
        Me.exTask4.TabIndex = 5
        Me.exTask4.TabStop = True
        Me.exTask4.Text = "LinkLabel4"
        Me.exTask4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exTask4.VisitedLinkColor = System.Drawing.Color.Black
        '
        'exTask3
        '
        Me.exTask3.ActiveLinkColor = System.Drawing.Color.Black
        Me.exTask3.Dock = System.Windows.Forms.DockStyle.Top
        Me.exTask3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exTask3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.exTask3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exTask3.LinkColor = System.Drawing.Color.Black
        Me.exTask3.Location = New System.Drawing.Point(5, 78)
        Me.exTask3.Name = "exTask3"
        Me.exTask3.Size = New System.Drawing.Size(160, 24)
        Me.exTask3.TabIndex = 4
        Me.exTask3.TabStop = True
        Me.exTask3.Text = "LinkLabel3"
        Me.exTask3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exTask3.VisitedLinkColor = System.Drawing.Color.Black
        '
        'exTask2
        '
        Me.exTask2.ActiveLinkColor = System.Drawing.Color.Black
        Me.exTask2.Dock = System.Windows.Forms.DockStyle.Top
        Me.exTask2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exTask2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.exTask2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exTask2.LinkColor = System.Drawing.Color.Black
        Me.exTask2.Location = New System.Drawing.Point(5, 54)
        Me.exTask2.Name = "exTask2"
        Me.exTask2.Size = New System.Drawing.Size(160, 24)
        Me.exTask2.TabIndex = 3
        Me.exTask2.TabStop = True
        Me.exTask2.Text = "LinkLabel2"
        Me.exTask2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exTask2.VisitedLinkColor = System.Drawing.Color.Black
        '
        'exTask1
        '
        Me.exTask1.ActiveLinkColor = System.Drawing.Color.Black
        Me.exTask1.Dock = System.Windows.Forms.DockStyle.Top
        Me.exTask1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exTask1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.exTask1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exTask1.LinkColor = System.Drawing.Color.Black
        Me.exTask1.Location = New System.Drawing.Point(5, 30)
        Me.exTask1.Name = "exTask1"
        Me.exTask1.Size = New System.Drawing.Size(160, 24)
        Me.exTask1.TabIndex = 2
        Me.exTask1.TabStop = True
        Me.exTask1.Text = "LinkLabel1"
        Me.exTask1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exTask1.VisitedLinkColor = System.Drawing.Color.Black
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 360)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(170, 16)
        Me.Panel2.TabIndex = 6
        '
        'exRecentFiles
        '
        Me.exRecentFiles.Controls.Add(Me.exRecentFile5)
        Me.exRecentFiles.Controls.Add(Me.exRecentFile4)
        Me.exRecentFiles.Controls.Add(Me.exRecentFile3)
        Me.exRecentFiles.Controls.Add(Me.exRecentFile2)
        Me.exRecentFiles.Controls.Add(Me.exRecentFile1)
        Me.exRecentFiles.Controls.Add(Me.exRecentFile6)
        Me.exRecentFiles.Dock = System.Windows.Forms.DockStyle.Top
        Me.exRecentFiles.DockPadding.Bottom = 5
        Me.exRecentFiles.DockPadding.Left = 5
        Me.exRecentFiles.DockPadding.Right = 5
        Me.exRecentFiles.DockPadding.Top = 30
        Me.exRecentFiles.Image = CType(resources.GetObject("exRecentFiles.Image"), System.Drawing.Image)
        Me.exRecentFiles.Location = New System.Drawing.Point(10, 208)
        Me.exRecentFiles.Name = "exRecentFiles"
        Me.exRecentFiles.Size = New System.Drawing.Size(170, 152)
        Me.exRecentFiles.TabIndex = 4
        Me.exRecentFiles.Text = "Recent Files"
        '
        'exRecentFile5
        '
        Me.exRecentFile5.AutoSize = True
        Me.exRecentFile5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentFile5.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentFile5.Location = New System.Drawing.Point(12, 132)
        Me.exRecentFile5.Name = "exRecentFile5"
        Me.exRecentFile5.Size = New System.Drawing.Size(59, 16)
        Me.exRecentFile5.TabIndex = 20
        Me.exRecentFile5.TabStop = True
        Me.exRecentFile5.Text = "LinkLabel1"
        '
        'exRecentFile4
        '
        Me.exRecentFile4.AutoSize = True
        Me.exRecentFile4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentFile4.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentFile4.Location = New System.Drawing.Point(12, 108)
        Me.exRecentFile4.Name = "exRecentFile4"
        Me.exRecentFile4.Size = New System.Drawing.Size(59, 16)
        Me.exRecentFile4.TabIndex = 19
        Me.exRecentFile4.TabStop = True
        Me.exRecentFile4.Text = "LinkLabel1"
        '
        'exRecentFile3
        '
        Me.exRecentFile3.AutoSize = True
        Me.exRecentFile3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentFile3.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentFile3.Location = New System.Drawing.Point(12, 84)
        Me.exRecentFile3.Name = "exRecentFile3"
        Me.exRecentFile3.Size = New System.Drawing.Size(59, 16)
        Me.exRecentFile3.TabIndex = 18
        Me.exRecentFile3.TabStop = True
        Me.exRecentFile3.Text = "LinkLabel1"
        '
        'exRecentFile2
        '
        Me.exRecentFile2.AutoSize = True
        Me.exRecentFile2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentFile2.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentFile2.Location = New System.Drawing.Point(12, 60)
        Me.exRecentFile2.Name = "exRecentFile2"
        Me.exRecentFile2.Size = New System.Drawing.Size(59, 16)
        Me.exRecentFile2.TabIndex = 17
        Me.exRecentFile2.TabStop = True
        Me.exRecentFile2.Text = "LinkLabel1"
        '
        'exRecentFile1
        '
        Me.exRecentFile1.AutoSize = True
        Me.exRecentFile1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentFile1.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentFile1.Location = New System.Drawing.Point(12, 36)
        Me.exRecentFile1.Name = "exRecentFile1"
        Me.exRecentFile1.Size = New System.Drawing.Size(59, 16)
        Me.exRecentFile1.TabIndex = 16
        Me.exRecentFile1.TabStop = True
        Me.exRecentFile1.Text = "LinkLabel1"
        '
        'exRecentFile6
        '
        Me.exRecentFile6.BackColor = System.Drawing.Color.Transparent
        Me.exRecentFile6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.exRecentFile6.HotForeColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentFile6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exRecentFile6.Location = New System.Drawing.Point(5, 126)
        Me.exRecentFile6.Name = "exRecentFile6"
        Me.exRecentFile6.Size = New System.Drawing.Size(160, 24)
        Me.exRecentFile6.TabIndex = 15
        Me.exRecentFile6.Text = "Recent File"
        Me.exRecentFile6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 192)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(170, 16)
        Me.Panel1.TabIndex = 3
        '
        'exRecentProjects
        '
        Me.exRecentProjects.Controls.Add(Me.exRecentProject5)
        Me.exRecentProjects.Controls.Add(Me.exRecentProject4)
        Me.exRecentProjects.Controls.Add(Me.exRecentProject3)
        Me.exRecentProjects.Controls.Add(Me.exRecentProject2)
        Me.exRecentProjects.Controls.Add(Me.exRecentProject1)
        Me.exRecentProjects.Controls.Add(Me.openNewProject)
        Me.exRecentProjects.Dock = System.Windows.Forms.DockStyle.Top
        Me.exRecentProjects.DockPadding.Bottom = 5
        Me.exRecentProjects.DockPadding.Left = 5
        Me.exRecentProjects.DockPadding.Right = 5
        Me.exRecentProjects.DockPadding.Top = 30
        Me.exRecentProjects.Image = CType(resources.GetObject("exRecentProjects.Image"), System.Drawing.Image)
        Me.exRecentProjects.Location = New System.Drawing.Point(10, 10)
        Me.exRecentProjects.Name = "exRecentProjects"
        Me.exRecentProjects.Size = New System.Drawing.Size(170, 182)
        Me.exRecentProjects.SpecialTasks = True
        Me.exRecentProjects.TabIndex = 0
        Me.exRecentProjects.Text = "Recent Projects"
        '
        'exRecentProject5
        '
        Me.exRecentProject5.AutoSize = True
        Me.exRecentProject5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentProject5.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentProject5.Location = New System.Drawing.Point(12, 156)
        Me.exRecentProject5.Name = "exRecentProject5"
        Me.exRecentProject5.Size = New System.Drawing.Size(59, 16)
        Me.exRecentProject5.TabIndex = 19
        Me.exRecentProject5.TabStop = True
        Me.exRecentProject5.Text = "LinkLabel1"
        '
        'exRecentProject4
        '
        Me.exRecentProject4.AutoSize = True
        Me.exRecentProject4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentProject4.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentProject4.Location = New System.Drawing.Point(12, 132)
        Me.exRecentProject4.Name = "exRecentProject4"
        Me.exRecentProject4.Size = New System.Drawing.Size(59, 16)
        Me.exRecentProject4.TabIndex = 18
        Me.exRecentProject4.TabStop = True
        Me.exRecentProject4.Text = "LinkLabel1"
        '
        'exRecentProject3
        '
        Me.exRecentProject3.AutoSize = True
        Me.exRecentProject3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentProject3.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentProject3.Location = New System.Drawing.Point(12, 108)
        Me.exRecentProject3.Name = "exRecentProject3"
        Me.exRecentProject3.Size = New System.Drawing.Size(59, 16)
        Me.exRecentProject3.TabIndex = 17
        Me.exRecentProject3.TabStop = True
        Me.exRecentProject3.Text = "LinkLabel1"
        '
        'exRecentProject2
        '
        Me.exRecentProject2.AutoSize = True
        Me.exRecentProject2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentProject2.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentProject2.Location = New System.Drawing.Point(12, 84)
        Me.exRecentProject2.Name = "exRecentProject2"
        Me.exRecentProject2.Size = New System.Drawing.Size(59, 16)
        Me.exRecentProject2.TabIndex = 16
        Me.exRecentProject2.TabStop = True
        Me.exRecentProject2.Text = "LinkLabel1"
        '
        'exRecentProject1
        '
        Me.exRecentProject1.AutoSize = True
        Me.exRecentProject1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.exRecentProject1.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.exRecentProject1.Location = New System.Drawing.Point(12, 60)
        Me.exRecentProject1.Name = "exRecentProject1"
        Me.exRecentProject1.Size = New System.Drawing.Size(59, 16)
        Me.exRecentProject1.TabIndex = 15
        Me.exRecentProject1.TabStop = True
        Me.exRecentProject1.Text = "LinkLabel1"
        '
        'openNewProject
        '
        Me.openNewProject.BackColor = System.Drawing.Color.Transparent
        Me.openNewProject.Cursor = System.Windows.Forms.Cursors.Hand
        Me.openNewProject.Dock = System.Windows.Forms.DockStyle.Top
        Me.openNewProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.openNewProject.HotForeColor = System.Drawing.SystemColors.HotTrack
        Me.openNewProject.Image = CType(resources.GetObject("openNewProject.Image"), System.Drawing.Image)
        Me.openNewProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.openNewProject.Location = New System.Drawing.Point(5, 30)
        Me.openNewProject.Name = "openNewProject"
        Me.openNewProject.Size = New System.Drawing.Size(160, 24)
        Me.openNewProject.TabIndex = 9
        Me.openNewProject.Text = "Create New Project..."
        Me.openNewProject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'hostFileExplorer
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostFileExplorer, True)
        Me.hostFileExplorer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostFileExplorer.ContextMenu = Me.ctxFileExplorer1
        Me.hostFileExplorer.Controls.Add(Me.FEFileList1)
        Me.hostFileExplorer.Controls.Add(Me.Splitter1)
        Me.hostFileExplorer.Controls.Add(Me.FEFolder1)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostFileExplorer, "File Explorer 1")
        Me.DockingManagerExtender1.SetIcon(Me.hostFileExplorer, CType(resources.GetObject("hostFileExplorer.Icon"), System.Drawing.Image))
        Me.hostFileExplorer.Location = New System.Drawing.Point(512, 96)
        Me.hostFileExplorer.Name = "hostFileExplorer"
        Me.hostFileExplorer.Size = New System.Drawing.Size(192, 422)
        Me.hostFileExplorer.TabIndex = 61
        Me.DockingManagerExtender1.SetTitle(Me.hostFileExplorer, "File Explorer 1")
        Me.hostFileExplorer.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Splitter1.Location = New System.Drawing.Point(0, 136)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(190, 3)
        Me.Splitter1.TabIndex = 10
        Me.Splitter1.TabStop = False
        '
        'hostFileExplorer2
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostFileExplorer2, True)
        Me.hostFileExplorer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostFileExplorer2.Controls.Add(Me.FEFileList2)
        Me.hostFileExplorer2.Controls.Add(Me.Splitter2)
        Me.hostFileExplorer2.Controls.Add(Me.FEFolder2)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostFileExplorer2, "File Explorer 2")
        Me.DockingManagerExtender1.SetIcon(Me.hostFileExplorer2, CType(resources.GetObject("hostFileExplorer2.Icon"), System.Drawing.Image))
        Me.hostFileExplorer2.Location = New System.Drawing.Point(200, 80)
        Me.hostFileExplorer2.Name = "hostFileExplorer2"
        Me.hostFileExplorer2.Size = New System.Drawing.Size(192, 424)
        Me.hostFileExplorer2.TabIndex = 62
        Me.DockingManagerExtender1.SetTitle(Me.hostFileExplorer2, "File Explorer 2")
        Me.hostFileExplorer2.Visible = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Splitter2.Location = New System.Drawing.Point(0, 136)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(190, 3)
        Me.Splitter2.TabIndex = 16
        Me.Splitter2.TabStop = False
        '
        'hostProjects
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostProjects, True)
        Me.hostProjects.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostProjects.Controls.Add(Me.PRPanel1)
        Me.hostProjects.Controls.Add(Me.btnNewProject)
        Me.hostProjects.Controls.Add(Me.projectSelect)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostProjects, "Projects")
        Me.DockingManagerExtender1.SetIcon(Me.hostProjects, CType(resources.GetObject("hostProjects.Icon"), System.Drawing.Image))
        Me.hostProjects.Location = New System.Drawing.Point(320, 80)
        Me.hostProjects.Name = "hostProjects"
        Me.hostProjects.Size = New System.Drawing.Size(200, 350)
        Me.hostProjects.TabIndex = 63
        Me.DockingManagerExtender1.SetTitle(Me.hostProjects, "Projects")
        Me.hostProjects.Visible = False
        '
        'PRPanel1
        '
        Me.PRPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PRPanel1.Controls.Add(Me.projectFiles)
        Me.PRPanel1.Controls.Add(Me.PRSplitter)
        Me.PRPanel1.Controls.Add(Me.ProjectFolder)
        Me.PRPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PRPanel1.Location = New System.Drawing.Point(0, 24)
        Me.PRPanel1.Name = "PRPanel1"
        Me.PRPanel1.Size = New System.Drawing.Size(200, 324)
        Me.PRPanel1.TabIndex = 12
        '
        'PRSplitter
        '
        Me.PRSplitter.Dock = System.Windows.Forms.DockStyle.Top
        Me.PRSplitter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PRSplitter.Location = New System.Drawing.Point(0, 104)
        Me.PRSplitter.Name = "PRSplitter"
        Me.PRSplitter.Size = New System.Drawing.Size(200, 3)
        Me.PRSplitter.TabIndex = 15
        Me.PRSplitter.TabStop = False
        '
        'btnNewProject
        '
        Me.btnNewProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewProject.Image = CType(resources.GetObject("btnNewProject.Image"), System.Drawing.Image)
        Me.btnNewProject.Location = New System.Drawing.Point(166, 0)
        Me.btnNewProject.Name = "btnNewProject"
        Me.btnNewProject.Size = New System.Drawing.Size(28, 23)
        Me.btnNewProject.TabIndex = 11
        '
        'projectSelect
        '
        Me.projectSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.projectSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.projectSelect.Location = New System.Drawing.Point(0, 0)
        Me.projectSelect.Name = "projectSelect"
        Me.projectSelect.Size = New System.Drawing.Size(166, 21)
        Me.projectSelect.Sorted = True
        Me.projectSelect.TabIndex = 9
        Me.projectSelect.Text = "No Project Selected"
        '
        'hostTagInspector
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostTagInspector, True)
        Me.hostTagInspector.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostTagInspector.Controls.Add(Me.wndPropertyGrid)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostTagInspector, "Tag Inspector")
        Me.DockingManagerExtender1.SetIcon(Me.hostTagInspector, CType(resources.GetObject("hostTagInspector.Icon"), System.Drawing.Image))
        Me.hostTagInspector.Location = New System.Drawing.Point(496, 544)
        Me.hostTagInspector.Name = "hostTagInspector"
        Me.hostTagInspector.Size = New System.Drawing.Size(160, 288)
        Me.hostTagInspector.TabIndex = 73
        Me.DockingManagerExtender1.SetTitle(Me.hostTagInspector, "Tag Inspector")
        Me.hostTagInspector.Visible = False
        '
        'wndPropertyGrid
        '
        Me.wndPropertyGrid.ContainingControl = Me
        Me.wndPropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wndPropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.wndPropertyGrid.Name = "wndPropertyGrid"
        Me.wndPropertyGrid.OcxState = CType(resources.GetObject("wndPropertyGrid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wndPropertyGrid.Size = New System.Drawing.Size(158, 286)
        Me.wndPropertyGrid.TabIndex = 0
        '
        'hostFunctions
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostFunctions, True)
        Me.hostFunctions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostFunctions.Controls.Add(Me.buffer)
        Me.hostFunctions.Controls.Add(Me.FunctionRescan)
        Me.hostFunctions.Controls.Add(Me.FunctionsList)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostFunctions, "Functions")
        Me.DockingManagerExtender1.SetIcon(Me.hostFunctions, CType(resources.GetObject("hostFunctions.Icon"), System.Drawing.Image))
        Me.hostFunctions.Location = New System.Drawing.Point(728, 616)
        Me.hostFunctions.Name = "hostFunctions"
        Me.hostFunctions.Size = New System.Drawing.Size(168, 216)
        Me.hostFunctions.TabIndex = 74
        Me.DockingManagerExtender1.SetTitle(Me.hostFunctions, "Functions")
        Me.hostFunctions.Visible = False
        '
        'buffer
        '
        Me.buffer.Location = New System.Drawing.Point(56, 72)
        Me.buffer.Multiline = True
        Me.buffer.Name = "buffer"
        Me.buffer.Size = New System.Drawing.Size(100, 80)
        Me.buffer.TabIndex = 49
        Me.buffer.Text = "TextBox2"
        Me.buffer.Visible = False
        '
        'FunctionRescan
        '
        Me.FunctionRescan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FunctionRescan.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.FunctionRescan.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.FunctionRescan.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.FunctionRescan.Location = New System.Drawing.Point(0, 190)
        Me.FunctionRescan.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.FunctionRescan.Name = "FunctionRescan"
        Me.FunctionRescan.Size = New System.Drawing.Size(166, 24)
        Me.FunctionRescan.TabIndex = 48
        Me.FunctionRescan.Text = "Refresh"
        Me.FunctionRescan.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'FunctionsList
        '
        Me.FunctionsList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FunctionsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FunctionName, Me.FunctionLine, Me.functionHeader})
        Me.FunctionsList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FunctionsList.Location = New System.Drawing.Point(0, 0)
        Me.FunctionsList.Name = "FunctionsList"
        Me.FunctionsList.Size = New System.Drawing.Size(166, 190)
        Me.FunctionsList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.FunctionsList.TabIndex = 47
        Me.FunctionsList.View = System.Windows.Forms.View.Details
        '
        'FunctionName
        '
        Me.FunctionName.Text = "Function"
        Me.FunctionName.Width = 142
        '
        'FunctionLine
        '
        Me.FunctionLine.Text = "Line"
        Me.FunctionLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FunctionLine.Width = 42
        '
        'functionHeader
        '
        Me.functionHeader.Text = "Function Details"
        Me.functionHeader.Width = 0
        '
        'hostLabels
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostLabels, True)
        Me.hostLabels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostLabels.Controls.Add(Me.LabelsRescan)
        Me.hostLabels.Controls.Add(Me.LabelsList)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostLabels, "Labels")
        Me.DockingManagerExtender1.SetIcon(Me.hostLabels, CType(resources.GetObject("hostLabels.Icon"), System.Drawing.Image))
        Me.hostLabels.Location = New System.Drawing.Point(536, 616)
        Me.hostLabels.Name = "hostLabels"
        Me.hostLabels.Size = New System.Drawing.Size(176, 216)
        Me.hostLabels.TabIndex = 76
        Me.DockingManagerExtender1.SetTitle(Me.hostLabels, "Labels")
        Me.hostLabels.Visible = False
        '
        'LabelsRescan
        '
        Me.LabelsRescan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelsRescan.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.LabelsRescan.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.LabelsRescan.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.LabelsRescan.Location = New System.Drawing.Point(0, 190)
        Me.LabelsRescan.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.LabelsRescan.Name = "LabelsRescan"
        Me.LabelsRescan.Size = New System.Drawing.Size(174, 24)
        Me.LabelsRescan.TabIndex = 49
        Me.LabelsRescan.Text = "Refresh"
        Me.LabelsRescan.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'LabelsList
        '
        Me.LabelsList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LabelName, Me.LabelLine})
        Me.LabelsList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelsList.Location = New System.Drawing.Point(0, 0)
        Me.LabelsList.Name = "LabelsList"
        Me.LabelsList.Size = New System.Drawing.Size(174, 190)
        Me.LabelsList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LabelsList.TabIndex = 48
        Me.LabelsList.View = System.Windows.Forms.View.Details
        '
        'LabelName
        '
        Me.LabelName.Text = "Label"
        Me.LabelName.Width = 150
        '
        'LabelLine
        '
        Me.LabelLine.Text = "Line"
        Me.LabelLine.Width = 200
        '
        'hostCSS
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostCSS, True)
        Me.hostCSS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostCSS.Controls.Add(Me.CSSBrowser)
        Me.hostCSS.Controls.Add(Me.Splitter3)
        Me.hostCSS.Controls.Add(Me.CSSTree)
        Me.hostCSS.Controls.Add(Me.refreshCSS)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostCSS, "Stylesheets")
        Me.DockingManagerExtender1.SetIcon(Me.hostCSS, CType(resources.GetObject("hostCSS.Icon"), System.Drawing.Image))
        Me.hostCSS.Location = New System.Drawing.Point(704, 416)
        Me.hostCSS.Name = "hostCSS"
        Me.hostCSS.Size = New System.Drawing.Size(200, 192)
        Me.hostCSS.TabIndex = 78
        Me.DockingManagerExtender1.SetTitle(Me.hostCSS, "Styles")
        Me.hostCSS.Visible = False
        '
        'CSSBrowser
        '
        Me.CSSBrowser.ContainingControl = Me
        Me.CSSBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CSSBrowser.Enabled = True
        Me.CSSBrowser.Location = New System.Drawing.Point(0, 67)
        Me.CSSBrowser.OcxState = CType(resources.GetObject("CSSBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CSSBrowser.Size = New System.Drawing.Size(198, 99)
        Me.CSSBrowser.TabIndex = 52
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 64)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(198, 3)
        Me.Splitter3.TabIndex = 49
        Me.Splitter3.TabStop = False
        '
        'CSSTree
        '
        Me.CSSTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CSSTree.Dock = System.Windows.Forms.DockStyle.Top
        Me.CSSTree.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CSSTree.ImageIndex = -1
        Me.CSSTree.Location = New System.Drawing.Point(0, 0)
        Me.CSSTree.Name = "CSSTree"
        Me.CSSTree.SelectedImageIndex = -1
        Me.CSSTree.Size = New System.Drawing.Size(198, 64)
        Me.CSSTree.TabIndex = 48
        '
        'refreshCSS
        '
        Me.refreshCSS.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.refreshCSS.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.refreshCSS.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.refreshCSS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.refreshCSS.Location = New System.Drawing.Point(0, 166)
        Me.refreshCSS.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.refreshCSS.Name = "refreshCSS"
        Me.refreshCSS.Size = New System.Drawing.Size(198, 24)
        Me.refreshCSS.TabIndex = 51
        Me.refreshCSS.Text = "Refresh"
        Me.refreshCSS.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'hostSymbols
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostSymbols, True)
        Me.hostSymbols.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostSymbols.Controls.Add(Me.lstSymbols)
        Me.hostSymbols.Controls.Add(Me.cboSymbols)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostSymbols, "Symbols")
        Me.DockingManagerExtender1.SetIcon(Me.hostSymbols, CType(resources.GetObject("hostSymbols.Icon"), System.Drawing.Image))
        Me.hostSymbols.Location = New System.Drawing.Point(704, 96)
        Me.hostSymbols.Name = "hostSymbols"
        Me.hostSymbols.Size = New System.Drawing.Size(200, 312)
        Me.hostSymbols.TabIndex = 79
        Me.DockingManagerExtender1.SetTitle(Me.hostSymbols, "Symbols")
        Me.hostSymbols.Visible = False
        '
        'lstSymbols
        '
        Me.lstSymbols.BackColor = System.Drawing.SystemColors.Window
        glColumn1.Name = "Character"
        glColumn1.Text = "Character"
        glColumn2.Name = "Code"
        glColumn2.Text = "Code"
        Me.lstSymbols.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {glColumn1, glColumn2})
        Me.lstSymbols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSymbols.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSymbols.ImageList = Nothing
        Me.lstSymbols.ItemHeight = 17
        Me.lstSymbols.Location = New System.Drawing.Point(0, 0)
        Me.lstSymbols.Name = "lstSymbols"
        Me.lstSymbols.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSymbols.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSymbols.Size = New System.Drawing.Size(198, 289)
        Me.lstSymbols.TabIndex = 3
        Me.lstSymbols.Text = "GlacialList1"
        Me.lstSymbols.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'cboSymbols
        '
        Me.cboSymbols.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cboSymbols.Location = New System.Drawing.Point(0, 289)
        Me.cboSymbols.Name = "cboSymbols"
        Me.cboSymbols.Size = New System.Drawing.Size(198, 21)
        Me.cboSymbols.TabIndex = 2
        Me.cboSymbols.Text = "Select Symbol Library"
        '
        'hostTasks
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostTasks, True)
        Me.hostTasks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostTasks.Controls.Add(Me.TasksList)
        Me.hostTasks.Controls.Add(Me.Panel5)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostTasks, "Tasks")
        Me.DockingManagerExtender1.SetIcon(Me.hostTasks, CType(resources.GetObject("hostTasks.Icon"), System.Drawing.Image))
        Me.hostTasks.Location = New System.Drawing.Point(208, 504)
        Me.hostTasks.Name = "hostTasks"
        Me.hostTasks.Size = New System.Drawing.Size(136, 104)
        Me.hostTasks.TabIndex = 80
        Me.DockingManagerExtender1.SetTitle(Me.hostTasks, "Tasks")
        Me.hostTasks.Visible = False
        '
        'TasksList
        '
        Me.TasksList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TaskPriority, Me.TaskName, Me.TaskCompletion, Me.TaskDetails})
        Me.TasksList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TasksList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TasksList.FullRowSelect = True
        Me.TasksList.LargeImageList = Me.tasksImages
        Me.TasksList.Location = New System.Drawing.Point(0, 0)
        Me.TasksList.MultiSelect = False
        Me.TasksList.Name = "TasksList"
        Me.TasksList.Size = New System.Drawing.Size(134, 78)
        Me.TasksList.SmallImageList = Me.tasksImages
        Me.TasksList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.TasksList.TabIndex = 49
        Me.TasksList.View = System.Windows.Forms.View.Details
        '
        'TaskPriority
        '
        Me.TaskPriority.Text = ""
        Me.TaskPriority.Width = 18
        '
        'TaskName
        '
        Me.TaskName.Text = "Task"
        Me.TaskName.Width = 116
        '
        'TaskCompletion
        '
        Me.TaskCompletion.Text = "%"
        Me.TaskCompletion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaskCompletion.Width = 43
        '
        'TaskDetails
        '
        Me.TaskDetails.Text = "Details"
        Me.TaskDetails.Width = 344
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnDeleteTask)
        Me.Panel5.Controls.Add(Me.btnEditTask)
        Me.Panel5.Controls.Add(Me.btnNewTask)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel5.Location = New System.Drawing.Point(0, 78)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(134, 24)
        Me.Panel5.TabIndex = 48
        '
        'btnDeleteTask
        '
        Me.btnDeleteTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteTask.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnDeleteTask.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnDeleteTask.Location = New System.Drawing.Point(80, 0)
        Me.btnDeleteTask.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnDeleteTask.Name = "btnDeleteTask"
        Me.btnDeleteTask.Size = New System.Drawing.Size(54, 24)
        Me.btnDeleteTask.TabIndex = 2
        Me.btnDeleteTask.Text = "Delete"
        Me.btnDeleteTask.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'btnEditTask
        '
        Me.btnEditTask.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditTask.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnEditTask.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnEditTask.Location = New System.Drawing.Point(40, 0)
        Me.btnEditTask.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnEditTask.Name = "btnEditTask"
        Me.btnEditTask.Size = New System.Drawing.Size(40, 24)
        Me.btnEditTask.TabIndex = 1
        Me.btnEditTask.Text = "Edit"
        Me.btnEditTask.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'btnNewTask
        '
        Me.btnNewTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewTask.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnNewTask.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnNewTask.Location = New System.Drawing.Point(0, 0)
        Me.btnNewTask.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnNewTask.Name = "btnNewTask"
        Me.btnNewTask.Size = New System.Drawing.Size(40, 24)
        Me.btnNewTask.TabIndex = 0
        Me.btnNewTask.Text = "New"
        Me.btnNewTask.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'hostSnippets
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostSnippets, True)
        Me.hostSnippets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostSnippets.Controls.Add(Me.snippetsTree)
        Me.hostSnippets.Controls.Add(Me.Panel4)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostSnippets, "Code Snippets")
        Me.DockingManagerExtender1.SetIcon(Me.hostSnippets, CType(resources.GetObject("hostSnippets.Icon"), System.Drawing.Image))
        Me.hostSnippets.Location = New System.Drawing.Point(208, 616)
        Me.hostSnippets.Name = "hostSnippets"
        Me.hostSnippets.Size = New System.Drawing.Size(136, 120)
        Me.hostSnippets.TabIndex = 81
        Me.DockingManagerExtender1.SetTitle(Me.hostSnippets, "Snippets")
        Me.hostSnippets.Visible = False
        '
        'snippetsTree
        '
        Me.snippetsTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.snippetsTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.snippetsTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.snippetsTree.HideSelection = False
        Me.snippetsTree.ImageIndex = -1
        Me.snippetsTree.IncludeFiles = True
        Me.snippetsTree.Indent = 19
        Me.snippetsTree.ItemHeight = 18
        Me.snippetsTree.Location = New System.Drawing.Point(0, 0)
        Me.snippetsTree.Name = "snippetsTree"
        Me.snippetsTree.SelectedImageIndex = -1
        Me.snippetsTree.ShowHiddenItems = False
        Me.snippetsTree.ShowRecycleBin = False
        Me.snippetsTree.ShowSystemItems = False
        Me.snippetsTree.Size = New System.Drawing.Size(134, 94)
        Me.snippetsTree.Sorted = True
        Me.snippetsTree.TabIndex = 49
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnDeleteSnippet)
        Me.Panel4.Controls.Add(Me.btnEditSnippet)
        Me.Panel4.Controls.Add(Me.btnNewSnippet)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel4.Location = New System.Drawing.Point(0, 94)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(134, 24)
        Me.Panel4.TabIndex = 48
        '
        'btnDeleteSnippet
        '
        Me.btnDeleteSnippet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteSnippet.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnDeleteSnippet.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnDeleteSnippet.Location = New System.Drawing.Point(80, 0)
        Me.btnDeleteSnippet.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnDeleteSnippet.Name = "btnDeleteSnippet"
        Me.btnDeleteSnippet.Size = New System.Drawing.Size(54, 24)
        Me.btnDeleteSnippet.TabIndex = 5
        Me.btnDeleteSnippet.Text = "Delete"
        Me.btnDeleteSnippet.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'btnEditSnippet
        '
        Me.btnEditSnippet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditSnippet.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnEditSnippet.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnEditSnippet.Location = New System.Drawing.Point(40, 0)
        Me.btnEditSnippet.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnEditSnippet.Name = "btnEditSnippet"
        Me.btnEditSnippet.Size = New System.Drawing.Size(40, 24)
        Me.btnEditSnippet.TabIndex = 4
        Me.btnEditSnippet.Text = "Edit"
        Me.btnEditSnippet.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'btnNewSnippet
        '
        Me.btnNewSnippet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewSnippet.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnNewSnippet.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnNewSnippet.Location = New System.Drawing.Point(0, 0)
        Me.btnNewSnippet.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnNewSnippet.Name = "btnNewSnippet"
        Me.btnNewSnippet.Size = New System.Drawing.Size(40, 24)
        Me.btnNewSnippet.TabIndex = 3
        Me.btnNewSnippet.Text = "New"
        Me.btnNewSnippet.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'hostSwatches
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostSwatches, True)
        Me.hostSwatches.Controls.Add(Me.ColorPalette1)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostSwatches, "Swatches")
        Me.DockingManagerExtender1.SetIcon(Me.hostSwatches, CType(resources.GetObject("hostSwatches.Icon"), System.Drawing.Image))
        Me.hostSwatches.Location = New System.Drawing.Point(280, 168)
        Me.hostSwatches.Name = "hostSwatches"
        Me.hostSwatches.Size = New System.Drawing.Size(192, 160)
        Me.hostSwatches.TabIndex = 82
        Me.DockingManagerExtender1.SetTitle(Me.hostSwatches, "Swatches")
        Me.hostSwatches.Visible = False
        '
        'ColorPalette1
        '
        Me.ColorPalette1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorPalette1.Location = New System.Drawing.Point(0, 0)
        Me.ColorPalette1.Name = "ColorPalette1"
        Me.ColorPalette1.Size = New System.Drawing.Size(192, 160)
        Me.ColorPalette1.TabIndex = 2
        '
        'hostActiveHelp
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostActiveHelp, True)
        Me.hostActiveHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hostActiveHelp.Controls.Add(Me.Panel6)
        Me.hostActiveHelp.Controls.Add(Me.Panel3)
        Me.hostActiveHelp.Controls.Add(Me.ActiveHelpSearch)
        Me.hostActiveHelp.Controls.Add(Me.TextBox1)
        Me.hostActiveHelp.Controls.Add(Me.ComboBox1)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostActiveHelp, "ActiveHelp")
        Me.DockingManagerExtender1.SetIcon(Me.hostActiveHelp, CType(resources.GetObject("hostActiveHelp.Icon"), System.Drawing.Image))
        Me.hostActiveHelp.Location = New System.Drawing.Point(208, 688)
        Me.hostActiveHelp.Name = "hostActiveHelp"
        Me.hostActiveHelp.Size = New System.Drawing.Size(168, 136)
        Me.hostActiveHelp.TabIndex = 83
        Me.DockingManagerExtender1.SetTitle(Me.hostActiveHelp, "ActiveHelp")
        Me.hostActiveHelp.Visible = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.hlpCommands)
        Me.Panel6.Controls.Add(Me.hlpLanguage)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 110)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(166, 24)
        Me.Panel6.TabIndex = 8
        '
        'hlpCommands
        '
        Me.hlpCommands.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hlpCommands.Location = New System.Drawing.Point(80, 2)
        Me.hlpCommands.Name = "hlpCommands"
        Me.hlpCommands.Size = New System.Drawing.Size(86, 21)
        Me.hlpCommands.TabIndex = 11
        Me.hlpCommands.Text = "Commands..."
        '
        'hlpLanguage
        '
        Me.hlpLanguage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.hlpLanguage.Location = New System.Drawing.Point(0, 2)
        Me.hlpLanguage.Name = "hlpLanguage"
        Me.hlpLanguage.Size = New System.Drawing.Size(80, 21)
        Me.hlpLanguage.TabIndex = 10
        Me.hlpLanguage.Text = "Language..."
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.ActiveHelpBrowser)
        Me.Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(166, 110)
        Me.Panel3.TabIndex = 7
        '
        'ActiveHelpBrowser
        '
        Me.ActiveHelpBrowser.ContainingControl = Me
        Me.ActiveHelpBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActiveHelpBrowser.Enabled = True
        Me.ActiveHelpBrowser.Location = New System.Drawing.Point(0, 0)
        Me.ActiveHelpBrowser.OcxState = CType(resources.GetObject("ActiveHelpBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ActiveHelpBrowser.Size = New System.Drawing.Size(166, 110)
        Me.ActiveHelpBrowser.TabIndex = 53
        '
        'ActiveHelpSearch
        '
        Me.ActiveHelpSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActiveHelpSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActiveHelpSearch.Image = CType(resources.GetObject("ActiveHelpSearch.Image"), System.Drawing.Image)
        Me.ActiveHelpSearch.Location = New System.Drawing.Point(128, 419)
        Me.ActiveHelpSearch.Name = "ActiveHelpSearch"
        Me.ActiveHelpSearch.Size = New System.Drawing.Size(28, 20)
        Me.ActiveHelpSearch.TabIndex = 6
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(10, 419)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(46, 20)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = "Find..."
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.Items.AddRange(New Object() {"HTML", "PHP", "ASP", "CSS"})
        Me.ComboBox1.Location = New System.Drawing.Point(56, 419)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox1.TabIndex = 4
        Me.ComboBox1.Text = "Language"
        '
        'TabbedGroups1
        '
        Me.TabbedGroups1.ActiveNode = Nothing
        Me.TabbedGroups1.AllowDrop = True
        Me.TabbedGroups1.AtLeastOneNode = False
        Me.TabbedGroups1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.TabbedGroups1.CloseShortcut = System.Windows.Forms.Shortcut.CtrlShiftC
        Me.TabbedGroups1.ContextMenu = Me.MDIDocumentListContext
        Me.TabbedGroups1.Dirty = True
        Me.TabbedGroups1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockingManagerExtender1.SetFullTitle(Me.TabbedGroups1, "TabbedGroups1")
        Me.TabbedGroups1.Location = New System.Drawing.Point(0, 0)
        Me.TabbedGroups1.MoveNextShortcut = System.Windows.Forms.Shortcut.CtrlShiftN
        Me.TabbedGroups1.MovePreviousShortcut = System.Windows.Forms.Shortcut.CtrlShiftP
        Me.TabbedGroups1.Name = "TabbedGroups1"
        Me.TabbedGroups1.PageCloseWhenEmpty = True
        Me.TabbedGroups1.ProportionalResizeShortcut = System.Windows.Forms.Shortcut.CtrlShiftR
        Me.TabbedGroups1.SelectedNode = Nothing
        Me.TabbedGroups1.SelectedShortcut = System.Windows.Forms.Shortcut.CtrlShiftT
        Me.TabbedGroups1.Size = New System.Drawing.Size(880, 820)
        Me.TabbedGroups1.SplitHorizontalShortcut = System.Windows.Forms.Shortcut.CtrlShiftH
        Me.TabbedGroups1.SplitVerticalShortcut = System.Windows.Forms.Shortcut.CtrlShiftV
        Me.TabbedGroups1.TabIndex = 86
        Me.DockingManagerExtender1.SetTitle(Me.TabbedGroups1, "TabbedGroups1")
        '
        'hostClipboard
        '
        Me.DockingManagerExtender1.SetAllowDocking(Me.hostClipboard, True)
        Me.hostClipboard.Controls.Add(Me.hcProClipboard)
        Me.DockingManagerExtender1.SetFullTitle(Me.hostClipboard, "Clipboard")
        Me.DockingManagerExtender1.SetIcon(Me.hostClipboard, CType(resources.GetObject("hostClipboard.Icon"), System.Drawing.Image))
        Me.hostClipboard.Location = New System.Drawing.Point(352, 520)
        Me.hostClipboard.Name = "hostClipboard"
        Me.hostClipboard.Size = New System.Drawing.Size(184, 176)
        Me.hostClipboard.TabIndex = 92
        Me.DockingManagerExtender1.SetTitle(Me.hostClipboard, "Clipboard")
        Me.hostClipboard.Visible = False
        '
        'hcProClipboard
        '
        Me.hcProClipboard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hcProClipboard.Location = New System.Drawing.Point(0, 0)
        Me.hcProClipboard.Multiline = True
        Me.hcProClipboard.Name = "hcProClipboard"
        Me.hcProClipboard.ReadOnly = True
        Me.hcProClipboard.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.hcProClipboard.Size = New System.Drawing.Size(184, 176)
        Me.hcProClipboard.TabIndex = 0
        Me.hcProClipboard.Text = ""
        '
        'WordDictionary1
        '
        Me.WordDictionary1.DictionaryFile = "en-GB.dic"
        Me.WordDictionary1.DictionaryFolder = "dictionaries"
        '
        'Spelling1
        '
        Me.Spelling1.AlertComplete = False
        Me.Spelling1.Dictionary = Me.WordDictionary1
        Me.Spelling1.IgnoreWordsWithDigits = True
        Me.Spelling1.MaxSuggestions = 5
        Me.Spelling1.ShowDialog = False
        '
        'EditorIcons
        '
        Me.EditorIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.EditorIcons.ImageStream = CType(resources.GetObject("EditorIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.EditorIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainWindow
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 840)
        Me.Controls.Add(Me.commandBarDockTop)
        Me.Controls.Add(Me.hostMyWork)
        Me.Controls.Add(Me.hostSwatches)
        Me.Controls.Add(Me.hostClipboard)
        Me.Controls.Add(Me.hostActiveHelp)
        Me.Controls.Add(Me.hostSymbols)
        Me.Controls.Add(Me.hostCSS)
        Me.Controls.Add(Me.hostLabels)
        Me.Controls.Add(Me.hostFunctions)
        Me.Controls.Add(Me.hostTagInspector)
        Me.Controls.Add(Me.hostProjects)
        Me.Controls.Add(Me.hostFileExplorer2)
        Me.Controls.Add(Me.hostFileExplorer)
        Me.Controls.Add(Me.hostTasks)
        Me.Controls.Add(Me.hostSnippets)
        Me.Controls.Add(Me.TabbedGroups1)
        Me.Controls.Add(Me.commandBarDockLeft)
        Me.Controls.Add(Me.commandBarDockRight)
        Me.Controls.Add(Me.commandBarDockBottom)
        Me.Controls.Add(Me.stbStatusBar)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZenvaRo Pro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.commandBarDockTop.ResumeLayout(False)
        CType(Me.CommandBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnStandardTools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnFormsTools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnTablesTools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCommonTools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbCaretPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbCurLan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbDocumentFileName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbIncrementalPaste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbCAP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbNUM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbINS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbProgName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hostMyWork.ResumeLayout(False)
        Me.frmExplorerBar.ResumeLayout(False)
        Me.XpTaskPaneGroup1.ResumeLayout(False)
        Me.exRecentFiles.ResumeLayout(False)
        Me.exRecentProjects.ResumeLayout(False)
        Me.hostFileExplorer.ResumeLayout(False)
        Me.hostFileExplorer2.ResumeLayout(False)
        Me.hostProjects.ResumeLayout(False)
        Me.PRPanel1.ResumeLayout(False)
        Me.hostTagInspector.ResumeLayout(False)
        CType(Me.wndPropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hostFunctions.ResumeLayout(False)
        Me.hostLabels.ResumeLayout(False)
        Me.hostCSS.ResumeLayout(False)
        CType(Me.CSSBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hostSymbols.ResumeLayout(False)
        Me.hostTasks.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.hostSnippets.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.hostSwatches.ResumeLayout(False)
        Me.hostActiveHelp.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.ActiveHelpBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedGroups1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hostClipboard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
