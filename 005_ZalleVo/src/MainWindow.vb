' Declares one part of the partial MainWindow form: the control fields of its designer region and
' a few fields of window state, with no methods in this part. Because the class is Partial, these
' fields merge with every other part of MainWindow at compile time, so handlers with Handles
' clauses in other parts can bind to the WithEvents fields here. The fields cover command bar
' items and whole bars, panels with splitters, list, tree and combo controls, ActiveX browser and
' property grid wrappers, status bar panels, context menus and dialogs. Every non-constant field
' starts as Nothing or False until code assigns it.
Imports System.Resources
Imports System.ComponentModel
Imports System.Threading
Imports System.Drawing.Design
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Principal
Imports System.Security.Permissions
Imports System.DirectoryServices
Imports NETXP.Components
Imports ActiproSoftware.SyntaxEditor
Imports System.Security.Cryptography
Imports ZenvaRo.Win.FileSystemControls

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Each designer field is Friend WithEvents, so any code in the assembly can reach it. Because
    ''' WithEvents re-binds handlers on assignment, replacing one of these objects moves every
    ''' Handles-based handler from the old instance to the new one. Declaring a field creates
    ''' nothing: the control exists only after it is constructed and assigned, and it appears on
    ''' screen only once it is added to a container.
    ''' </summary>
    Friend WithEvents mnuFile As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' Recent-document menu items are numbered 1 through 10 and are spread out of order across this
    ''' region, so search by name rather than position when adding or removing one.
    ''' </summary>
    Friend WithEvents mnuRecentDocument2 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRecentDocument1 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuOpenRecentDocument As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' Recent-project menu items run from 1 to 5, half as many as the recent-document items. No
    ''' constant in this part records that count.
    ''' </summary>
    Friend WithEvents mnuRecentProject5 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuStyles As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRecentDocument4 As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' A ColumnHeader labels a column only after it is added to a ListView's Columns collection.
    ''' Column order follows the order of insertion, not the order of these declarations.
    ''' </summary>
    Friend WithEvents TaskCompletion As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuResources As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRecentProject4 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents TaskDetails As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuRecentProject3 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents TaskPriority As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuRecentProject2 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents TaskName As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuRecentProject1 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuOpenRecentProject As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuOpenDocument As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuLabels As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuNewDocument As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRecentDocument5 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdSaveDocument As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuTasks As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowDebug As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowActiveHelp As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' Separator items carry no command of their own. They only divide groups of items within a
    ''' command bar.
    ''' </summary>
    Friend WithEvents CommandBarSeparatorItem4 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents cmdShowSymbols As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowSwatches As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowSnippets As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowTasks As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem3 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuFunctions As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowStyles As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowLabels As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowFunctions As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRecentDocument6 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowTagInspector As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuSnippets As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowProjects As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowFileExplorer2 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowFileExplorer1 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdShowMyWork As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' CommandBar3 is a whole bar rather than a button item. The other whole bars here are
    ''' CommandBar1, CommandBar2, tblExecute, btnTablesTools, btnCommonTools, btnStandardTools and
    ''' btnFormsTools, so a btn prefix does not always mark a single button.
    ''' </summary>
    Friend WithEvents CommandBar3 As NETXP.Controls.Bars.CommandBar
    Friend WithEvents cmdFindReplace As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdFind As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdRedo As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdUndo As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdPrintDocument As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuTagInspector As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdOpenDocument As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRecentDocument7 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdNewDocument As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' ActiveHelpSearch and btnNewProject are standard Windows Forms buttons. The snippet and task
    ''' buttons below are the PowerButton type, so the two groups are different control types, and
    ''' code that handles one group does not cover the other.
    ''' </summary>
    Friend WithEvents ActiveHelpSearch As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents mnuSwatches As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents hostActiveHelp As System.Windows.Forms.Panel
    Friend WithEvents hostSwatches As System.Windows.Forms.Panel
    ''' <summary>
    ''' snippetsTree uses the same FolderTree type as FEFolder1, FEFolder2 and ProjectFolder. The
    ''' namespace is imported above, yet these fields still spell it out in full.
    ''' </summary>
    Friend WithEvents snippetsTree As ZenvaRo.Win.FileSystemControls.FolderTree
    Friend WithEvents btnNewSnippet As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnEditSnippet As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents mnuRecentDocument8 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnDeleteSnippet As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents mnuProperties As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents hostSnippets As System.Windows.Forms.Panel
    ''' <summary>
    ''' TasksList is a standard ListView, while the symbol list further down is a GlacialList, so
    ''' code written against ListView members applies to TasksList, LabelsList and FunctionsList but
    ''' not to lstSymbols.
    ''' </summary>
    Friend WithEvents TasksList As System.Windows.Forms.ListView
    Friend WithEvents btnNewTask As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnEditTask As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents mnuSymbols As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnDeleteTask As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents mnuRecentDocument9 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents hostTasks As System.Windows.Forms.Panel
    Friend WithEvents cboSymbols As System.Windows.Forms.ComboBox
    Friend WithEvents lstSymbols As GlacialComponents.Controls.GlacialList
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents mnuViewProjects As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents hostSymbols As System.Windows.Forms.Panel
    Friend WithEvents refreshCSS As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents CSSTree As System.Windows.Forms.TreeView
    ''' <summary>
    ''' A Splitter resizes the control docked just before it, on the same edge, in the parent's
    ''' z-order. Its place in the parent's Controls collection, not its declaration here, decides
    ''' which panel it sizes.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents mnuRecentDocument10 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem14 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents hostCSS As System.Windows.Forms.Panel
    Friend WithEvents LabelLine As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabelName As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabelsList As System.Windows.Forms.ListView
    Friend WithEvents LabelsRescan As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents hostLabels As System.Windows.Forms.Panel
    Friend WithEvents mnuFileExplorer2 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents buffer As System.Windows.Forms.TextBox
    Friend WithEvents functionHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents FunctionLine As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' OpenFileDialog1 and the save dialog are modal. ShowDialog blocks until the dialog closes and
    ''' returns DialogResult.OK only when the user confirms, so read the chosen file name only after
    ''' checking that result.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FunctionName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FunctionsList As System.Windows.Forms.ListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents mnuActiveHelp As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents FunctionRescan As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents CommandBarSeparatorItem5 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents hostFunctions As System.Windows.Forms.Panel
    Friend WithEvents hostTagInspector As System.Windows.Forms.Panel
    Friend WithEvents FEFileList2 As ZenvaRo.Win.FileSystemControls.FileList
    Friend WithEvents mnuFileExplorer1 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents FEFileList1 As ZenvaRo.Win.FileSystemControls.FileList
    Friend WithEvents PRSplitter As System.Windows.Forms.Splitter
    Friend WithEvents mnuSaveDocument As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents PRPanel1 As System.Windows.Forms.Panel
    Friend WithEvents projectSelect As System.Windows.Forms.ComboBox
    Friend WithEvents hostProjects As System.Windows.Forms.Panel
    Friend WithEvents mnuSaveDocumentAs As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuViewOptions As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents FEFolder2 As ZenvaRo.Win.FileSystemControls.FolderTree
    Friend WithEvents hostFileExplorer2 As System.Windows.Forms.Panel
    Friend WithEvents hostFileExplorer As System.Windows.Forms.Panel
    Friend WithEvents mnuMyWork As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents FEFolder1 As ZenvaRo.Win.FileSystemControls.FolderTree
    Friend WithEvents hostMyWork As System.Windows.Forms.Panel
    Friend WithEvents DockingManagerExtender1 As NETXP.Controls.Docking.DockingManagerExtender
    Friend WithEvents mnuSaveAll As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' An ImageList supplies images by index or key only to controls it is assigned to. Its images
    ''' are shared by every control that points at it, so changing the list changes them all.
    ''' </summary>
    Friend WithEvents tasksImages As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Fully qualified because System.Threading, imported above, has its own Timer class. The
    ''' Windows Forms Timer raises Tick on the UI thread, so a handler may touch controls directly.
    ''' It raises nothing until Enabled is set to True or Start is called.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CommandBarSeparatorItem6 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents btnSendTo As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuPreferences As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CmdSendTo As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem13 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuCloseDocument As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuCreateNewPalette As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem16 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuFilesandFolders As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnCSSLink As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormPassword As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormRadio As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormOptionTag As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormFile As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnFormImage As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRefreshColoring As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnSubmitButton As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormButton As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormCheckBox As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuCloseAll As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuViewMenu As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormSelectTag As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormTextArea As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnFormInputTag As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem22 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuClipboard As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents hcProClipboard As System.Windows.Forms.TextBox
    Friend WithEvents hostClipboard As System.Windows.Forms.Panel
    Friend WithEvents btnCreateForm As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuWordWrapOn As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem7 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents projectFiles As ZenvaRo.Win.FileSystemControls.FileList
    Friend WithEvents hlpLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents mnuSaveColorPalettes As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents hlpCommands As System.Windows.Forms.ComboBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents exRecentFile5 As System.Windows.Forms.LinkLabel
    Friend WithEvents exRecentFile4 As System.Windows.Forms.LinkLabel
    Friend WithEvents exRecentFile3 As System.Windows.Forms.LinkLabel
    Friend WithEvents exRecentFile2 As System.Windows.Forms.LinkLabel
    Friend WithEvents exRecentFile1 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' exRecentFile6 is an XPLink, a different type from the LinkLabel fields exRecentFile1 to
    ''' exRecentFile5, so code that treats the recent-file links as LinkLabel controls must handle
    ''' this one separately.
    ''' </summary>
    Friend WithEvents exRecentFile6 As NETXP.Controls.TaskPane.XPLink
    Friend WithEvents exRecentProject5 As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuWordWrapOff As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents exRecentProject4 As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuPrintPreview As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuOpenColorPalette As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents exRecentProject3 As System.Windows.Forms.LinkLabel
    Friend WithEvents exRecentProject2 As System.Windows.Forms.LinkLabel
    Friend WithEvents exRecentProject1 As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuUploadtoFTP As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' ActiveHelpBrowser and CSSBrowser are ActiveX wrapper types, as the Ax prefix of the interop
    ''' type shows. ActiveX controls need a single-threaded apartment UI thread, and they can be
    ''' used only after their handle is created.
    ''' </summary>
    Friend WithEvents ActiveHelpBrowser As AxMOZILLACONTROLLib.AxMozillaBrowser
    Friend WithEvents CSSBrowser As AxMOZILLACONTROLLib.AxMozillaBrowser
    Friend WithEvents mnuExecuteTools As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuPrint As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdExecuteDebug As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents cmdExcuteFile As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuWordWrapSet As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents tblExecute As NETXP.Controls.Bars.CommandBar
    Friend WithEvents CommandBarSeparatorItem12 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuForms As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuTables As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem21 As NETXP.Controls.Bars.CommandBarSeparatorItem
    ''' <summary>
    ''' CommandBarManager1 and the four CommandBarDock fields for the top, left, right and bottom
    ''' edges are distinct objects from the bars themselves. The bars are separate CommandBar
    ''' fields.
    ''' </summary>
    Friend WithEvents CommandBarManager1 As NETXP.Controls.Bars.CommandBarManager
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mnuStandardTools As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuToolbars As NETXP.Controls.Bars.CommandBarButtonItem
    ''' <summary>
    ''' wndPropertyGrid is another ActiveX wrapper, so it has the same threading and handle-creation
    ''' needs as the browser controls.
    ''' </summary>
    Friend WithEvents wndPropertyGrid As AxXtremePropertyGrid.AxPropertyGrid
    Friend WithEvents CommandBarSeparatorItem8 As NETXP.Controls.Bars.CommandBarSeparatorItem
    ''' <summary>
    ''' ColorPalette is written without a namespace, so it resolves through this project's own
    ''' namespace or the Imports above.
    ''' </summary>
    Friend WithEvents ColorPalette1 As ColorPalette
    Friend WithEvents openNewProject As NETXP.Controls.TaskPane.XPLink
    Friend WithEvents exTask1 As System.Windows.Forms.LinkLabel
    Friend WithEvents CommandBarSeparatorItem11 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuDocuments As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents exTask2 As System.Windows.Forms.LinkLabel
    Friend WithEvents exTask3 As System.Windows.Forms.LinkLabel
    Friend WithEvents exTask4 As System.Windows.Forms.LinkLabel
    Friend WithEvents exTask5 As System.Windows.Forms.LinkLabel
    Friend WithEvents commandBarDockLeft As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents XpTaskPaneGroup1 As NETXP.Controls.TaskPane.XPTaskPaneGroup
    Friend WithEvents exRecentFiles As NETXP.Controls.TaskPane.XPTaskPaneGroup
    Friend WithEvents CommandBarButtonItem1 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuExit As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents EditorIcons As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The spell checker and its word dictionary are declared as separate components, so each must
    ''' be created and assigned on its own before use.
    ''' </summary>
    Friend WithEvents Spelling1 As NetSpell.SpellChecker.Spelling
    Friend WithEvents mnuFindReplace As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents WordDictionary1 As NetSpell.SpellChecker.Dictionary.WordDictionary
    ''' <summary>
    ''' These status bar panels are the standard StatusBarPanel type, while stbStatusBar itself is a
    ''' NETXP StatusBar. A panel shows nothing until it is added to a status bar.
    ''' </summary>
    Friend WithEvents stbCurLan As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuHelp As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuRegister As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents commandBarDockRight As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents registerSep As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents CommandBarSeparatorItem20 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuContents As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents exRecentProjects As NETXP.Controls.TaskPane.XPTaskPaneGroup
    Friend WithEvents commandBarDockTop As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents mnuProjects As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents frmExplorerBar As NETXP.Controls.TaskPane.XPTaskPane
    Friend WithEvents mnuFindIn As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuAbout As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents ProjectFolder As ZenvaRo.Win.FileSystemControls.FolderTree
    Friend WithEvents commandBarDockBottom As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents btnTablesTools As NETXP.Controls.Bars.CommandBar
    Friend WithEvents btnCommonTools As NETXP.Controls.Bars.CommandBar
    ''' <summary>
    ''' The context menus here use the classic ContextMenu and MenuItem types. A MenuItem raises
    ''' Click when chosen. A ContextMenu appears only when it is assigned to a control's ContextMenu
    ''' property or shown through its Show method.
    ''' </summary>
    Friend WithEvents MDIDocumentListContext As System.Windows.Forms.ContextMenu
    Friend WithEvents btnStandardTools As NETXP.Controls.Bars.CommandBar
    Friend WithEvents CommandBar1 As NETXP.Controls.Bars.CommandBar
    Friend WithEvents btnFormsTools As NETXP.Controls.Bars.CommandBar
    Friend WithEvents btnDivTag As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents MenuImageExtender1 As NETXP.Components.Extenders.MenuImageExtender
    Friend WithEvents btnInsertColumn As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnInsertTable As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnHTMLComment As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents CommandBarSeparatorItem10 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents CommandBarSeparatorItem19 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents ctsSaveDocument As System.Windows.Forms.MenuItem
    Friend WithEvents CommandBar2 As NETXP.Controls.Bars.CommandBar
    ''' <summary>
    ''' This field has the same name as its type, so inside MainWindow the bare name SaveFileDialog
    ''' refers to the field. The type has to be written fully qualified, as here, to reach the class
    ''' itself.
    ''' </summary>
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ctsCloseDocument As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSaveAllDocs As System.Windows.Forms.MenuItem
    Friend WithEvents ctsCloseAllDocs As System.Windows.Forms.MenuItem
    Friend WithEvents CommandBarSeparatorItem1 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents ctxFileExplorer1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxFE1Refresh As System.Windows.Forms.MenuItem
    Friend WithEvents ctxFileExplorer2 As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxFE2Refresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRedoFunc As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btmImage As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuProjProperties As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnTable As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents ctxProjectsRefresh As System.Windows.Forms.ContextMenu
    Friend WithEvents btnEmailLink As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents ctxProjRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents noRecentProject As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents noRecent As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents TabbedGroups1 As NETXP.Controls.Docking.TabbedGroups
    Friend WithEvents stbStatusBar As NETXP.Controls.Bars.StatusBar
    Friend WithEvents stbCaretPosition As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnHyperLink As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuUndoFunc As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem18 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents updateCheck As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnRightAlign As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents stbDocumentFileName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnCenterAlign As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnLeftAlign As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem17 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents btnUnderline As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarSeparatorItem2 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents btnItalic As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnBoldTag As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mnuCloseProjects As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents stbCAP As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuEditMenu As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnShowDatabaseTools As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBarButtonItem2 As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnShowFormTools As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnNewProject As System.Windows.Forms.Button
    Friend WithEvents stbNUM As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnShowLayoutTools As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btnShowStandardTools As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents mdiList As System.Windows.Forms.ContextMenu
    Friend WithEvents stbIncrementalPaste As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbProgName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuDeleteProjects As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents stbINS As System.Windows.Forms.StatusBarPanel
    Friend WithEvents CommandBarSeparatorItem9 As NETXP.Controls.Bars.CommandBarSeparatorItem
    Friend WithEvents mnuRecentDocument3 As NETXP.Controls.Bars.CommandBarButtonItem
#End Region

    ''' <summary>
    ''' This Private instance field starts as False for each new MainWindow. It belongs to one form
    ''' and is not shared across windows.
    ''' </summary>
    Private myPageAlreadySetUp As Boolean
    ''' <summary>
    ''' Public, so any code can set it. It is Nothing, not an empty string, until assigned, so
    ''' string operations on it need a Nothing check first.
    ''' </summary>
    Public customDictionary As String
    ''' <summary>
    ''' layoutInfo and menuLayout are Private strings that stay Nothing until code in this class
    ''' assigns them.
    ''' </summary>
    Private layoutInfo As String
    Private menuLayout As String
    ''' <summary>
    ''' A Const is fixed at compile time and is implicitly Shared. Its value of ten equals the
    ''' number of recent-document menu items declared above.
    ''' </summary>
    Private Const RECENT_DOCUMENT_SLOTS As Integer = 10

    ''' <summary>
    ''' These option controls are declared outside the designer region as Private fields without
    ''' WithEvents. Handles clauses cannot bind to them, so any event wiring needs AddHandler, and
    ''' each stays Nothing until code constructs it.
    ''' </summary>
    Private groupBoxAppearance As System.Windows.Forms.GroupBox
    Private chkShowToolbar As System.Windows.Forms.CheckBox
    Private chkShowHelp As System.Windows.Forms.CheckBox
    Private groupBoxSortOrder As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons that share one parent container are mutually exclusive on their own. If these
    ''' three sit in the same group box, checking one unchecks the other two.
    ''' </summary>
    Private optCategorized As System.Windows.Forms.RadioButton
    Private optAlphabetical As System.Windows.Forms.RadioButton
    Private optNoSort As System.Windows.Forms.RadioButton
    Private groupBoxColors As System.Windows.Forms.GroupBox
    Private chkCustomColors As System.Windows.Forms.CheckBox
    Private groupBoxTheme As System.Windows.Forms.GroupBox
    Private cmbTheme As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Friend field of type docWindow. It is Nothing until assigned, so readers must check for
    ''' Nothing when no editor has been set. Assigning a new reference replaces the old one without
    ''' closing or disposing it.
    ''' </summary>
    Friend CurrentEditor As docWindow

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region " Components "
    ''' <summary>
    ''' Shared, so a single slot serves every MainWindow instance, and Friend access opens it to the
    ''' whole assembly. It stays Nothing until code assigns it, and a later assignment from another
    ''' window replaces the earlier reference.
    ''' </summary>
    Friend Shared mForm1 As MainWindow

#End Region

End Class
