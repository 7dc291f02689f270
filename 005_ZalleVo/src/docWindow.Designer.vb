Partial Public Class docWindow
    Inherits System.Windows.Forms.UserControl

#Region " Controls and Declarations "

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(docWindow))
        Dim sd1 As ActiproSoftware.SyntaxEditor.Document = New ActiproSoftware.SyntaxEditor.Document
        Me.baseUrl = New System.Windows.Forms.TextBox
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.KeyTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.codeWindow2 = New ActiproSoftware.SyntaxEditor.SyntaxEditor
        Me.contextMenuPlus = New System.Windows.Forms.ContextMenu
        Me.Suggest0 = New System.Windows.Forms.MenuItem
        Me.Suggest1 = New System.Windows.Forms.MenuItem
        Me.Suggest2 = New System.Windows.Forms.MenuItem
        Me.Suggest3 = New System.Windows.Forms.MenuItem
        Me.suggest4 = New System.Windows.Forms.MenuItem
        Me.Suggest5 = New System.Windows.Forms.MenuItem
        Me.suggest6 = New System.Windows.Forms.MenuItem
        Me.suggest7 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.addToDictionary = New System.Windows.Forms.MenuItem
        Me.removeFromDictionary = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.ctxCut = New System.Windows.Forms.MenuItem
        Me.ctxCopy = New System.Windows.Forms.MenuItem
        Me.ctxPaste = New System.Windows.Forms.MenuItem
        Me.CommandBar1 = New NETXP.Controls.Bars.CommandBar
        Me.btnCodeView = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.btnPreview = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.btnSplitView = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.CommandBarSeparatorItem1 = New NETXP.Controls.Bars.CommandBarSeparatorItem
        Me.btnAutoRefresh = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.arRefresh = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.arAutoRefresh = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.fileFormat = New NETXP.Controls.Bars.CommandBarComboItem
        Me.CommandBarSeparatorItem2 = New NETXP.Controls.Bars.CommandBarSeparatorItem
        Me.btnBrowserBack = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.btnBrowserNext = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.btnBrowserHome = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.btnBrowserRefresh = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.btnBrowserGo = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.webBrowserPanel = New System.Windows.Forms.Panel
        Me.BrowserMasterHost = New System.Windows.Forms.Panel
        Me.AxWebBrowser1 = New AxMOZILLACONTROLLib.AxMozillaBrowser
        Me.autoSaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.webUrl = New NETXP.Controls.AutoTextBox

        CType(Me.CommandBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.webBrowserPanel.SuspendLayout()
        Me.BrowserMasterHost.SuspendLayout()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'baseUrl
        '
        Me.baseUrl.Location = New System.Drawing.Point(64, 328)
        Me.baseUrl.Name = "baseUrl"
        Me.baseUrl.Size = New System.Drawing.Size(200, 20)
        Me.baseUrl.TabIndex = 36
        Me.baseUrl.Text = ""
        Me.baseUrl.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'KeyTimer
        '
        Me.KeyTimer.Interval = 500
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 281)
        Me.Splitter1.MinExtra = 0
        Me.Splitter1.MinSize = 0
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(880, 3)
        Me.Splitter1.TabIndex = 51
        Me.Splitter1.TabStop = False
        '
        'codeWindow2
        '
        Me.codeWindow2.AllowDrop = True
        Me.codeWindow2.BracketHighlightingInclusive = True
        Me.codeWindow2.BracketHighlightingVisible = True
        Me.codeWindow2.ContentDividerDashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.codeWindow2.ContextMenu = Me.contextMenuPlus
        Me.codeWindow2.CurrentLineHighlightBackColor = System.Drawing.Color.Transparent
        Me.codeWindow2.CurrentLineHighlightBorderColor = System.Drawing.Color.WhiteSmoke
        Me.codeWindow2.CurrentLineHighlightingVisible = True
        Me.codeWindow2.DefaultContextMenuEnabled = False
        Me.codeWindow2.Dock = System.Windows.Forms.DockStyle.Fill
        sd1.LineModificationMarkingEnabled = True
        sd1.Outlining.Mode = ActiproSoftware.SyntaxEditor.OutliningMode.Automatic
        Me.codeWindow2.Document = sd1
        Me.codeWindow2.LineNumberMarginBorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.codeWindow2.LineNumberMarginVisible = True
        Me.codeWindow2.Location = New System.Drawing.Point(0, 281)
        Me.codeWindow2.Name = "codeWindow2"
        Me.codeWindow2.PrintSettings.DocumentTitle = "ZenvaRo Pro Printout"
        Me.codeWindow2.PrintSettings.LineNumberMarginVisible = True
        Me.codeWindow2.ScrollBarType = ActiproSoftware.SyntaxEditor.ScrollBarType.VisualStudio
        Me.codeWindow2.Size = New System.Drawing.Size(880, 135)
        Me.codeWindow2.SplitType = ActiproSoftware.SyntaxEditor.SyntaxEditorSplitType.Synchronized
        Me.codeWindow2.TabIndex = 52
        Me.codeWindow2.VerticalScrollBarHintEnabled = True
        Me.codeWindow2.WordWrap = ActiproSoftware.SyntaxEditor.WordWrapType.NonTextAndWhitespaceOrWordBoundary
        Me.codeWindow2.WordWrapGlyphVisible = True
        '
        'contextMenuPlus
        '
        Me.contextMenuPlus.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Suggest0, Me.Suggest1, Me.Suggest2, Me.Suggest3, Me.suggest4, Me.Suggest5, Me.suggest6, Me.suggest7, Me.MenuItem9, Me.addToDictionary, Me.removeFromDictionary, Me.MenuItem11, Me.ctxCut, Me.ctxCopy, Me.ctxPaste})
        '
        'Suggest0
        '
        Me.Suggest0.Index = 0
        Me.Suggest0.Text = "Suggest0"
        '
        'Suggest1
        '
        Me.Suggest1.Index = 1
        Me.Suggest1.Text = "Suggest1"
        '
        'Suggest2
        '
        Me.Suggest2.Index = 2
        Me.Suggest2.Text = "Suggest2"
        '
        'Suggest3
        '
        Me.Suggest3.Index = 3
        Me.Suggest3.Text = "Suggest3"
        '
        'suggest4
        '
        Me.suggest4.Index = 4
        Me.suggest4.Text = "Suggest4"
        '
        'Suggest5
        '
        Me.Suggest5.Index = 5
        Me.Suggest5.Text = "Suggest5"
        '
        'suggest6
        '
        Me.suggest6.Index = 6
        Me.suggest6.Text = "Suggest6"
        '
        'suggest7
        '
        Me.suggest7.Index = 7
        Me.suggest7.Text = "Suggest7"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 8
        Me.MenuItem9.Text = "-"
        '
        'addToDictionary
        '
        Me.addToDictionary.Index = 9
        Me.addToDictionary.Text = "Add to Dictionary"
        '
        'removeFromDictionary
        '
        Me.removeFromDictionary.Index = 10
        Me.removeFromDictionary.Text = "Remove from Dictionary"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 11
        Me.MenuItem11.Text = "-"
        '
        'ctxCut
        '
        Me.ctxCut.Index = 12
        Me.ctxCut.Text = "Cut"
        '
        'ctxCopy
        '
        Me.ctxCopy.Index = 13
        Me.ctxCopy.Text = "Copy"
        '
        'ctxPaste
        '
        Me.ctxPaste.Index = 14
        Me.ctxPaste.Text = "Paste"
        '
        'CommandBar1
        '
        Me.CommandBar1.AllowClose = False
        Me.CommandBar1.AllowTearOff = False
        Me.CommandBar1.BackColor = System.Drawing.Color.Transparent
        Me.CommandBar1.CustomizeText = "&Customize Toolbar..."
        Me.CommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CommandBar1.EnableCustomize = False
        Me.CommandBar1.ID = 56653
        Me.CommandBar1.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.btnCodeView, Me.btnPreview, Me.btnSplitView, Me.CommandBarSeparatorItem1, Me.btnAutoRefresh, Me.fileFormat, Me.CommandBarSeparatorItem2, Me.btnBrowserBack, Me.btnBrowserNext, Me.btnBrowserHome, Me.btnBrowserRefresh, Me.btnBrowserGo})
        Me.CommandBar1.Location = New System.Drawing.Point(0, 0)
        Me.CommandBar1.Margins.Bottom = 1
        Me.CommandBar1.Margins.Left = 1
        Me.CommandBar1.Margins.Right = 1
        Me.CommandBar1.Margins.Top = 1
        Me.CommandBar1.Name = "CommandBar1"
        Me.CommandBar1.ShowGripper = False
        Me.CommandBar1.Size = New System.Drawing.Size(880, 25)
        Me.CommandBar1.TabIndex = 53
        Me.CommandBar1.TabStop = False
        Me.CommandBar1.Text = "CommandBar1"
        '
        'btnCodeView
        '
        Me.btnCodeView.Image = CType(resources.GetObject("btnCodeView.Image"), System.Drawing.Image)
        Me.btnCodeView.ShowText = True
        Me.btnCodeView.Text = "Code View"
        '
        'btnPreview
        '
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ShowText = True
        Me.btnPreview.Text = "Preview"
        '
        'btnSplitView
        '
        Me.btnSplitView.Image = CType(resources.GetObject("btnSplitView.Image"), System.Drawing.Image)
        Me.btnSplitView.ShowText = True
        Me.btnSplitView.Text = "Split View"
        '
        'btnAutoRefresh
        '
        Me.btnAutoRefresh.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.arRefresh, Me.arAutoRefresh})
        Me.btnAutoRefresh.ShowText = True
        Me.btnAutoRefresh.Text = "Refresh"
        '
        'arRefresh
        '
        Me.arRefresh.Image = CType(resources.GetObject("arRefresh.Image"), System.Drawing.Image)
        Me.arRefresh.Text = "Refresh"
        '
        'arAutoRefresh
        '
        Me.arAutoRefresh.Image = CType(resources.GetObject("arAutoRefresh.Image"), System.Drawing.Image)
        Me.arAutoRefresh.Text = "AutoRefresh"
        '
        'fileFormat
        '
        Me.fileFormat.ComboText = ""
        Me.fileFormat.Items.AddRange(New Object() {"ASP", "HTML", "CSS", "PHP", "JavaScript", "XML", "ASP.NET(VB)", "C#", "VB.NET", "CGI Perl", "SQL", "VBScript", "Python", "GameStudio WDL", "BlitzBasic"})
        Me.fileFormat.Text = "Format..."
        Me.fileFormat.Width = 100
        '
        'btnBrowserBack
        '
        Me.btnBrowserBack.Image = CType(resources.GetObject("btnBrowserBack.Image"), System.Drawing.Image)
        Me.btnBrowserBack.Text = "Back"
        '
        'btnBrowserNext
        '
        Me.btnBrowserNext.Image = CType(resources.GetObject("btnBrowserNext.Image"), System.Drawing.Image)
        Me.btnBrowserNext.Text = "Next"
        '
        'btnBrowserHome
        '
        Me.btnBrowserHome.Image = CType(resources.GetObject("btnBrowserHome.Image"), System.Drawing.Image)
        Me.btnBrowserHome.Text = "Home"
        '
        'btnBrowserRefresh
        '
        Me.btnBrowserRefresh.Image = CType(resources.GetObject("btnBrowserRefresh.Image"), System.Drawing.Image)
        Me.btnBrowserRefresh.Text = "Refresh"
        '
        'btnBrowserGo
        '
        Me.btnBrowserGo.Image = CType(resources.GetObject("btnBrowserGo.Image"), System.Drawing.Image)
        Me.btnBrowserGo.Text = "Go"
        '
        'webBrowserPanel
        '
        Me.webBrowserPanel.Controls.Add(Me.BrowserMasterHost)
        Me.webBrowserPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.webBrowserPanel.Location = New System.Drawing.Point(0, 25)
        Me.webBrowserPanel.Name = "webBrowserPanel"
        Me.webBrowserPanel.Size = New System.Drawing.Size(880, 256)
        Me.webBrowserPanel.TabIndex = 54
        '
        'BrowserMasterHost
        '
        Me.BrowserMasterHost.Controls.Add(Me.AxWebBrowser1)
        Me.BrowserMasterHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BrowserMasterHost.Location = New System.Drawing.Point(0, 0)
        Me.BrowserMasterHost.Name = "BrowserMasterHost"
        Me.BrowserMasterHost.Size = New System.Drawing.Size(880, 256)
        Me.BrowserMasterHost.TabIndex = 0
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.ContainingControl = Me
        Me.AxWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(880, 256)
        Me.AxWebBrowser1.TabIndex = 1
        '
        'autoSaveTimer
        '
        Me.autoSaveTimer.Interval = 60000
        '
        'webUrl
        '
        Me.webUrl.Location = New System.Drawing.Point(380, 198)
        Me.webUrl.Name = "webUrl"
        Me.webUrl.Size = New System.Drawing.Size(120, 21)
        Me.webUrl.TabIndex = 92
        Me.webUrl.Text = "http://"
        Me.webUrl.Visible = False
        '
        'docWindow
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.webUrl)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.codeWindow2)
        Me.Controls.Add(Me.webBrowserPanel)
        Me.Controls.Add(Me.baseUrl)
        Me.Controls.Add(Me.CommandBar1)
        Me.Name = "docWindow"
        Me.Size = New System.Drawing.Size(880, 416)

        CType(Me.CommandBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.webBrowserPanel.ResumeLayout(False)
        Me.BrowserMasterHost.ResumeLayout(False)
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

#End Region

#End Region

End Class
