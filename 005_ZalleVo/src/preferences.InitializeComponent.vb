Partial Public Class preferences
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(preferences))
        Me.prefsList = New System.Windows.Forms.ListView()
        Me.Variable = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Value = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.syntaxList = New System.Windows.Forms.ListView()
        Me.FileTypeName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileExtensions = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SyntaxFile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.projectsList = New System.Windows.Forms.ListView()
        Me.PrName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PrPath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PrServer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PrRemotePath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PrRemotePort = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.fileStream = New ZenvaRo.Win.FileSystemControls.FileList()
        Me.SourceFlow = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.delOutdent = New Pelvatra.PowerTouch.PowerButton()
        Me.addOutdent = New Pelvatra.PowerTouch.PowerButton()
        Me.sourceFlow_outdentList = New Compona.Windows.Forms.ListBoxControl()
        Me.newOutdent = New Compona.Windows.Forms.TextEditControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.delIndent = New Pelvatra.PowerTouch.PowerButton()
        Me.AddIndent = New Pelvatra.PowerTouch.PowerButton()
        Me.sourceFlow_indentList = New Compona.Windows.Forms.ListBoxControl()
        Me.newIndent = New Compona.Windows.Forms.TextEditControl()
        Me.sourceFlow_numSpaces = New Compona.Windows.Forms.IntegerEditControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.sourceFlow_useSpace = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PrefsOk = New Pelvatra.PowerTouch.PowerButton()
        Me.ListBar1 = New NETXP.Controls.Bars.ListBar()
        Me.optsGeneral = New NETXP.Controls.Bars.ListBarGroup()
        Me.generalOptions = New NETXP.Controls.Bars.ListBarItem()
        Me.WebSupport = New NETXP.Controls.Bars.ListBarItem()
        Me.FileTypes = New NETXP.Controls.Bars.ListBarGroup()
        Me.ListBarItem1 = New NETXP.Controls.Bars.ListBarItem()
        Me.generalOpts = New System.Windows.Forms.Panel()
        Me.PowerButton8 = New Pelvatra.PowerTouch.PowerButton()
        Me.sendToPath = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.defaultSaveFormat = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.spellingdictionary = New Compona.Windows.Forms.ComboBoxControl()
        Me.autoSaveMin = New Compona.Windows.Forms.IntegerEditControl()
        Me.SpellAsUType = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.autoSave = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.syntaxDef = New System.Windows.Forms.Panel()
        Me.prefFormat = New System.Windows.Forms.GroupBox()
        Me.PowerButton7 = New Pelvatra.PowerTouch.PowerButton()
        Me.lineNumberBorderColour = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.XMLDef = New System.Windows.Forms.TextBox()
        Me.PowerButton6 = New Pelvatra.PowerTouch.PowerButton()
        Me.debugApp = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PowerButton4 = New Pelvatra.PowerTouch.PowerButton()
        Me.executeApp = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PowerButton5 = New Pelvatra.PowerTouch.PowerButton()
        Me.docLineHighlight = New Pelvatra.PowerTouch.PowerButton()
        Me.PowerButton3 = New Pelvatra.PowerTouch.PowerButton()
        Me.PowerButton2 = New Pelvatra.PowerTouch.PowerButton()
        Me.PowerButton1 = New Pelvatra.PowerTouch.PowerButton()
        Me.showIndent = New System.Windows.Forms.CheckBox()
        Me.docFont = New System.Windows.Forms.TextBox()
        Me.docDefaultTextColour = New System.Windows.Forms.TextBox()
        Me.docBackColour = New System.Windows.Forms.TextBox()
        Me.highlightLineColour = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.showGlyphs = New System.Windows.Forms.CheckBox()
        Me.showLineNumbers = New System.Windows.Forms.CheckBox()
        Me.dochighlightOn = New System.Windows.Forms.CheckBox()
        Me.webBrowserSupport = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider()
        Me.prefAutoRefresh = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.webSupportOptions = New System.Windows.Forms.Panel()
        Me.splitViewType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.fileDetectDrift = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.SourceFlow.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ListBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.generalOpts.SuspendLayout()
        Me.syntaxDef.SuspendLayout()
        Me.prefFormat.SuspendLayout()
        Me.webSupportOptions.SuspendLayout()
        CType(Me.fileDetectDrift, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'prefsList
        '
        Me.prefsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Variable, Me.Value})
        Me.prefsList.Location = New System.Drawing.Point(624, 32)
        Me.prefsList.MultiSelect = False
        Me.prefsList.Name = "prefsList"
        Me.prefsList.Size = New System.Drawing.Size(448, 296)
        Me.prefsList.TabIndex = 0
        Me.prefsList.View = System.Windows.Forms.View.Details
        '
        'Value
        '
        Me.Value.Width = 200
        '
        'syntaxList
        '
        Me.syntaxList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FileTypeName, Me.FileExtensions, Me.SyntaxFile})
        Me.syntaxList.Location = New System.Drawing.Point(640, 120)
        Me.syntaxList.Name = "syntaxList"
        Me.syntaxList.Size = New System.Drawing.Size(152, 168)
        Me.syntaxList.TabIndex = 1
        Me.syntaxList.View = System.Windows.Forms.View.Details
        '
        'FileTypeName
        '
        Me.FileTypeName.Width = 240
        '
        'projectsList
        '
        Me.projectsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.PrName, Me.PrPath, Me.PrServer, Me.PrRemotePath, Me.PrRemotePort})
        Me.projectsList.Location = New System.Drawing.Point(640, 112)
        Me.projectsList.Name = "projectsList"
        Me.projectsList.Size = New System.Drawing.Size(200, 152)
        Me.projectsList.TabIndex = 2
        Me.projectsList.View = System.Windows.Forms.View.Details
        '
        'fileStream
        '
        Me.fileStream.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fileStream.Location = New System.Drawing.Point(648, 48)
        Me.fileStream.Name = "fileStream"
        Me.fileStream.Size = New System.Drawing.Size(264, 288)
        Me.fileStream.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.fileStream.TabIndex = 3
        '
        'SourceFlow
        '
        Me.SourceFlow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SourceFlow.Controls.Add(Me.GroupBox2)
        Me.SourceFlow.Controls.Add(Me.GroupBox1)
        Me.SourceFlow.Controls.Add(Me.sourceFlow_numSpaces)
        Me.SourceFlow.Controls.Add(Me.Label2)
        Me.SourceFlow.Controls.Add(Me.sourceFlow_useSpace)
        Me.SourceFlow.Controls.Add(Me.Label1)
        Me.SourceFlow.Location = New System.Drawing.Point(152, 8)
        Me.SourceFlow.Name = "SourceFlow"
        Me.SourceFlow.Size = New System.Drawing.Size(456, 384)
        Me.SourceFlow.TabIndex = 5
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.SourceFlow, True)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.delOutdent)
        Me.GroupBox2.Controls.Add(Me.addOutdent)
        Me.GroupBox2.Controls.Add(Me.sourceFlow_outdentList)
        Me.GroupBox2.Controls.Add(Me.newOutdent)
        Me.GroupBox2.Location = New System.Drawing.Point(232, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(216, 224)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Outdent Tags"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox2, True)
        '
        'delOutdent
        '
        Me.delOutdent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.delOutdent.Location = New System.Drawing.Point(184, 16)
        Me.delOutdent.Name = "delOutdent"
        Me.delOutdent.Size = New System.Drawing.Size(20, 20)
        Me.delOutdent.TabIndex = 5
        Me.delOutdent.Text = "-"
        Me.delOutdent.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'addOutdent
        '
        Me.addOutdent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.addOutdent.Location = New System.Drawing.Point(160, 16)
        Me.addOutdent.Name = "addOutdent"
        Me.addOutdent.Size = New System.Drawing.Size(20, 20)
        Me.addOutdent.TabIndex = 4
        Me.addOutdent.Text = "+"
        Me.addOutdent.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'sourceFlow_outdentList
        '
        Me.sourceFlow_outdentList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.sourceFlow_outdentList.BorderStyle = Compona.Windows.Forms.BorderStyle.HeavyBox3D
        Me.sourceFlow_outdentList.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.sourceFlow_outdentList.ImageList = Nothing
        Me.sourceFlow_outdentList.ItemHeight = 16
        Me.sourceFlow_outdentList.Location = New System.Drawing.Point(8, 40)
        Me.sourceFlow_outdentList.Name = "sourceFlow_outdentList"
        Me.sourceFlow_outdentList.Size = New System.Drawing.Size(200, 176)
        Me.sourceFlow_outdentList.Style = Compona.Drawing.ControlPaint.ControlStyle.OfficeXPExtended
        Me.sourceFlow_outdentList.TabIndex = 3
        '
        'newOutdent
        '
        Me.newOutdent.AutoSize = True
        Me.newOutdent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.newOutdent.BorderStyle = Compona.Windows.Forms.BorderStyle.HeavyBox3D
        Me.newOutdent.ButtonColor = System.Drawing.SystemColors.Control
        Me.newOutdent.CustomBorder = False
        Me.newOutdent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.newOutdent.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
        Me.newOutdent.Location = New System.Drawing.Point(8, 16)
        Me.newOutdent.MaxLength = 32767
        Me.newOutdent.Multiline = False
        Me.newOutdent.Name = "newOutdent"
        Me.newOutdent.ReadOnly = False
        Me.newOutdent.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.newOutdent.Size = New System.Drawing.Size(150, 20)
        Me.newOutdent.Style = Compona.Drawing.ControlPaint.ControlStyle.OfficeXPExtended
        Me.newOutdent.TabIndex = 2
        Me.newOutdent.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.newOutdent.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.newOutdent, True)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.delIndent)
        Me.GroupBox1.Controls.Add(Me.AddIndent)
        Me.GroupBox1.Controls.Add(Me.sourceFlow_indentList)
        Me.GroupBox1.Controls.Add(Me.newIndent)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 224)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Indent Tags"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox1, True)
        '
        'delIndent
        '
        Me.delIndent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.delIndent.Location = New System.Drawing.Point(184, 16)
        Me.delIndent.Name = "delIndent"
        Me.delIndent.Size = New System.Drawing.Size(20, 20)
        Me.delIndent.TabIndex = 3
        Me.delIndent.Text = "-"
        Me.delIndent.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'AddIndent
        '
        Me.AddIndent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.AddIndent.Location = New System.Drawing.Point(160, 16)
        Me.AddIndent.Name = "AddIndent"
        Me.AddIndent.Size = New System.Drawing.Size(20, 20)
        Me.AddIndent.TabIndex = 2
        Me.AddIndent.Text = "+"
        Me.AddIndent.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'sourceFlow_indentList
        '
        Me.sourceFlow_indentList.BorderColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.sourceFlow_indentList.BorderStyle = Compona.Windows.Forms.BorderStyle.HeavyBox3D
        Me.sourceFlow_indentList.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.sourceFlow_indentList.ImageList = Nothing
        Me.sourceFlow_indentList.ItemHeight = 16
        Me.sourceFlow_indentList.Location = New System.Drawing.Point(8, 40)
        Me.sourceFlow_indentList.Name = "sourceFlow_indentList"
        Me.sourceFlow_indentList.Size = New System.Drawing.Size(200, 176)
        Me.sourceFlow_indentList.Style = Compona.Drawing.ControlPaint.ControlStyle.OfficeXPExtended
        Me.sourceFlow_indentList.TabIndex = 1
        '
        'newIndent
        '
        Me.newIndent.AutoSize = True
        Me.newIndent.BorderColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.newIndent.BorderStyle = Compona.Windows.Forms.BorderStyle.HeavyBox3D
        Me.newIndent.ButtonColor = System.Drawing.SystemColors.Control
        Me.newIndent.CustomBorder = False
        Me.newIndent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.newIndent.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
        Me.newIndent.Location = New System.Drawing.Point(8, 16)
        Me.newIndent.MaxLength = 32767
        Me.newIndent.Multiline = False
        Me.newIndent.Name = "newIndent"
        Me.newIndent.ReadOnly = False
        Me.newIndent.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.newIndent.Size = New System.Drawing.Size(150, 20)
        Me.newIndent.Style = Compona.Drawing.ControlPaint.ControlStyle.OfficeXPExtended
        Me.newIndent.TabIndex = 0
        Me.newIndent.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.newIndent.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.newIndent, True)
        '
        'sourceFlow_numSpaces
        '
        Me.sourceFlow_numSpaces.AllowNull = True
        Me.sourceFlow_numSpaces.AutoSize = True
        Me.sourceFlow_numSpaces.BorderColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.sourceFlow_numSpaces.BorderStyle = Compona.Windows.Forms.BorderStyle.HeavyBox3D
        Me.sourceFlow_numSpaces.ButtonColor = System.Drawing.SystemColors.Control
        Me.sourceFlow_numSpaces.CustomBorder = False
        Me.sourceFlow_numSpaces.ForeColor = System.Drawing.SystemColors.WindowText
        Me.sourceFlow_numSpaces.FormatMode = Compona.Windows.Forms.FormatMode.Standard
        Me.sourceFlow_numSpaces.GroupSize = 3
        Me.sourceFlow_numSpaces.GroupSymbol = Global.Microsoft.VisualBasic.ChrW(160)
        Me.sourceFlow_numSpaces.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
        Me.sourceFlow_numSpaces.Increment = CType(1, Long)
        Me.sourceFlow_numSpaces.Location = New System.Drawing.Point(384, 72)
        Me.sourceFlow_numSpaces.MaxValue = CType(20, Long)
        Me.sourceFlow_numSpaces.MinValue = CType(1, Long)
        Me.sourceFlow_numSpaces.Multiline = False
        Me.sourceFlow_numSpaces.Name = "sourceFlow_numSpaces"
        Me.sourceFlow_numSpaces.NegativeForeColor = System.Drawing.Color.Red
        Me.sourceFlow_numSpaces.NegativeMode = Compona.Windows.Forms.TextDisplayMode.BaseValue
        Me.sourceFlow_numSpaces.NullString = "{null}"
        Me.sourceFlow_numSpaces.ReadOnly = False
        Me.sourceFlow_numSpaces.ShowSpinButton = False
        Me.sourceFlow_numSpaces.Size = New System.Drawing.Size(48, 20)
        Me.sourceFlow_numSpaces.Style = Compona.Drawing.ControlPaint.ControlStyle.OfficeXPExtended
        Me.sourceFlow_numSpaces.TabIndex = 3
        Me.sourceFlow_numSpaces.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.sourceFlow_numSpaces.TextAreaEnabled = True
        Me.sourceFlow_numSpaces.Value = CType(1, Long)
        Me.sourceFlow_numSpaces.ValuePostfix = ""
        Me.sourceFlow_numSpaces.ValuePrefix = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.sourceFlow_numSpaces, True)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Number of spaces to use:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label2, True)
        '
        'sourceFlow_useSpace
        '
        Me.sourceFlow_useSpace.Location = New System.Drawing.Point(16, 40)
        Me.sourceFlow_useSpace.Name = "sourceFlow_useSpace"
        Me.sourceFlow_useSpace.Size = New System.Drawing.Size(424, 24)
        Me.sourceFlow_useSpace.TabIndex = 1
        Me.sourceFlow_useSpace.Text = "Use space characters instead of Tabs for indentation"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.sourceFlow_useSpace, True)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(440, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Source Flow - Indentation Set-up"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label1, True)
        '
        'PrefsOk
        '
        Me.PrefsOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PrefsOk.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PrefsOk.Location = New System.Drawing.Point(336, 400)
        Me.PrefsOk.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PrefsOk.Name = "PrefsOk"
        Me.PrefsOk.TabIndex = 6
        Me.PrefsOk.Text = "Done"
        Me.PrefsOk.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'ListBar1
        '
        Me.ListBar1.AllowDrop = True
        Me.ListBar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListBar1.Groups.AddRange(New NETXP.Controls.Bars.ListBarGroup() {Me.optsGeneral, Me.FileTypes})
        Me.ListBar1.Location = New System.Drawing.Point(0, 0)
        Me.ListBar1.Name = "ListBar1"
        Me.ListBar1.SelectOnMouseDown = True
        Me.ListBar1.Size = New System.Drawing.Size(144, 432)
        Me.ListBar1.TabIndex = 7
        Me.ListBar1.ToolTip = Nothing
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ListBar1, True)
        '
        'optsGeneral
        '
        Me.optsGeneral.Caption = "General"
        Me.optsGeneral.Items.AddRange(New NETXP.Controls.Bars.ListBarItem() {Me.generalOptions, Me.WebSupport})
        Me.optsGeneral.Key = ""
        Me.optsGeneral.ToolTipText = ""
        Me.optsGeneral.View = NETXP.Controls.Bars.ListBarGroupView.LargeIcons
        '
        'generalOptions
        '
        Me.generalOptions.Caption = "General Settings"
        Me.generalOptions.Image = CType(resources.GetObject("generalOptions.Image"), System.Drawing.Image)
        Me.generalOptions.Key = "generalOptions"
        Me.generalOptions.Tag = ""
        Me.generalOptions.ToolTipText = ""
        '
        'WebSupport
        '
        Me.WebSupport.Caption = "Web Format Support"
        Me.WebSupport.Image = CType(resources.GetObject("WebSupport.Image"), System.Drawing.Image)
        Me.WebSupport.Key = "WebSupport"
        Me.WebSupport.Tag = ""
        Me.WebSupport.ToolTipText = ""
        '
        'FileTypes
        '
        Me.FileTypes.Caption = "FileTypes"
        Me.FileTypes.Items.AddRange(New NETXP.Controls.Bars.ListBarItem() {Me.ListBarItem1})
        Me.FileTypes.Key = ""
        Me.FileTypes.ToolTipText = ""
        Me.FileTypes.View = NETXP.Controls.Bars.ListBarGroupView.LargeIcons
        '
        'ListBarItem1
        '
        Me.ListBarItem1.Caption = "Syntax Definitions"
        Me.ListBarItem1.Image = CType(resources.GetObject("ListBarItem1.Image"), System.Drawing.Image)
        Me.ListBarItem1.Key = "syntax"
        Me.ListBarItem1.Tag = ""
        Me.ListBarItem1.ToolTipText = ""
        '
        'generalOpts
        '
        Me.generalOpts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.generalOpts.Controls.Add(Me.Label22)
        Me.generalOpts.Controls.Add(Me.Label20)
        Me.generalOpts.Controls.Add(Me.fileDetectDrift)
        Me.generalOpts.Controls.Add(Me.PowerButton8)
        Me.generalOpts.Controls.Add(Me.sendToPath)
        Me.generalOpts.Controls.Add(Me.Label19)
        Me.generalOpts.Controls.Add(Me.Label18)
        Me.generalOpts.Controls.Add(Me.defaultSaveFormat)
        Me.generalOpts.Controls.Add(Me.Label4)
        Me.generalOpts.Controls.Add(Me.Label8)
        Me.generalOpts.Controls.Add(Me.spellingdictionary)
        Me.generalOpts.Controls.Add(Me.autoSaveMin)
        Me.generalOpts.Controls.Add(Me.SpellAsUType)
        Me.generalOpts.Controls.Add(Me.Label7)
        Me.generalOpts.Controls.Add(Me.Label6)
        Me.generalOpts.Controls.Add(Me.autoSave)
        Me.generalOpts.Controls.Add(Me.Label3)
        Me.generalOpts.Location = New System.Drawing.Point(152, 8)
        Me.generalOpts.Name = "generalOpts"
        Me.generalOpts.Size = New System.Drawing.Size(456, 384)
        Me.generalOpts.TabIndex = 8
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.generalOpts, True)
        '
        'PowerButton8
        '
        Me.PowerButton8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton8.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton8.Image = CType(resources.GetObject("PowerButton8.Image"), System.Drawing.Image)
        Me.PowerButton8.Location = New System.Drawing.Point(420, 184)
        Me.PowerButton8.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton8.Name = "PowerButton8"
        Me.PowerButton8.Size = New System.Drawing.Size(28, 28)
        Me.PowerButton8.TabIndex = 27
        Me.PowerButton8.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'sendToPath
        '
        Me.sendToPath.Enabled = False
        Me.sendToPath.Location = New System.Drawing.Point(12, 188)
        Me.sendToPath.Name = "sendToPath"
        Me.sendToPath.ReadOnly = True
        Me.sendToPath.Size = New System.Drawing.Size(400, 20)
        Me.sendToPath.TabIndex = 26
        Me.sendToPath.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.sendToPath, True)
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(8, 164)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(304, 16)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "Specify the application you want to link to ZenvaRo Pro:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label19, True)
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 140)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(208, 23)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Send To"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label18, True)
        '
        'defaultSaveFormat
        '
        Me.defaultSaveFormat.Location = New System.Drawing.Point(324, 108)
        Me.defaultSaveFormat.Name = "defaultSaveFormat"
        Me.defaultSaveFormat.Size = New System.Drawing.Size(121, 21)
        Me.defaultSaveFormat.TabIndex = 15
        Me.defaultSaveFormat.Text = "Format..."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(312, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Default format to use in save dialog for new documents"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label4, True)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(416, 32)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Changing auto save settings will only affect newly opened documents. Documents tha" & _
        "t are already being edited will continue to use previous auto save settings."
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label8, True)
        '
        'spellingdictionary
        '
        Me.spellingdictionary.AllowNull = True
        Me.spellingdictionary.AutoSize = True
        Me.spellingdictionary.BlankChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.spellingdictionary.BorderColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.spellingdictionary.BorderStyle = Compona.Windows.Forms.BorderStyle.HeavyBox3D
        Me.spellingdictionary.ButtonColor = System.Drawing.SystemColors.Control
        Me.spellingdictionary.ClipMode = Compona.Windows.Forms.MaskedTextBox.TextFormat.Clipped
        Me.spellingdictionary.CustomBorder = False
        Me.spellingdictionary.DisplayMember = ""
        Me.spellingdictionary.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.spellingdictionary.DropDownStyle = Compona.Windows.Forms.ComboBox.DropDownStyle.DropDownList
        Me.spellingdictionary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.spellingdictionary.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
        Me.spellingdictionary.ImageList = Nothing
        Me.spellingdictionary.ImageMember = Nothing
        Me.spellingdictionary.ItemHeight = 13
        Me.spellingdictionary.Location = New System.Drawing.Point(328, 320)
        Me.spellingdictionary.Mask = ""
        Me.spellingdictionary.MaxItems = 8
        Me.spellingdictionary.Multiline = False
        Me.spellingdictionary.Name = "spellingdictionary"
        Me.spellingdictionary.NullString = "{null}"
        Me.spellingdictionary.ReadOnly = False
        Me.spellingdictionary.SelectedIndex = -1
        Me.spellingdictionary.Size = New System.Drawing.Size(120, 20)
        Me.spellingdictionary.Sorted = False
        Me.spellingdictionary.Style = Compona.Drawing.ControlPaint.ControlStyle.OfficeXPExtended
        Me.spellingdictionary.TabIndex = 11
        Me.spellingdictionary.Text = "ComboBoxControl1"
        Me.spellingdictionary.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.spellingdictionary.TextAreaEnabled = True
        Me.spellingdictionary.ValueMember = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.spellingdictionary, True)
        '
        'autoSaveMin
        '
        Me.autoSaveMin.AllowNull = True
        Me.autoSaveMin.AutoSize = True
        Me.autoSaveMin.BorderColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.autoSaveMin.BorderStyle = Compona.Windows.Forms.BorderStyle.HeavyBox3D
        Me.autoSaveMin.ButtonColor = System.Drawing.SystemColors.Control
        Me.autoSaveMin.CustomBorder = False
        Me.autoSaveMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.autoSaveMin.FormatMode = Compona.Windows.Forms.FormatMode.Standard
        Me.autoSaveMin.GroupSize = 3
        Me.autoSaveMin.GroupSymbol = Global.Microsoft.VisualBasic.ChrW(160)
        Me.autoSaveMin.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
        Me.autoSaveMin.Increment = CType(1, Long)
        Me.autoSaveMin.Location = New System.Drawing.Point(408, 40)
        Me.autoSaveMin.MaxValue = CType(60, Long)
        Me.autoSaveMin.MinValue = CType(1, Long)
        Me.autoSaveMin.Multiline = False
        Me.autoSaveMin.Name = "autoSaveMin"
        Me.autoSaveMin.NegativeForeColor = System.Drawing.Color.Red
        Me.autoSaveMin.NegativeMode = Compona.Windows.Forms.TextDisplayMode.BaseValue
        Me.autoSaveMin.NullString = "{null}"
        Me.autoSaveMin.ReadOnly = False
        Me.autoSaveMin.ShowSpinButton = False
        Me.autoSaveMin.Size = New System.Drawing.Size(36, 20)
        Me.autoSaveMin.Style = Compona.Drawing.ControlPaint.ControlStyle.OfficeXPExtended
        Me.autoSaveMin.TabIndex = 10
        Me.autoSaveMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.autoSaveMin.TextAreaEnabled = True
        Me.autoSaveMin.Value = CType(1, Long)
        Me.autoSaveMin.ValuePostfix = ""
        Me.autoSaveMin.ValuePrefix = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.autoSaveMin, True)
        '
        'SpellAsUType
        '
        Me.SpellAsUType.Location = New System.Drawing.Point(8, 348)
        Me.SpellAsUType.Name = "SpellAsUType"
        Me.SpellAsUType.Size = New System.Drawing.Size(448, 24)
        Me.SpellAsUType.TabIndex = 8
        Me.SpellAsUType.Text = "Check spelling as you type. Using this option will degrade performance on slow PC" & _
        "s."
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.SpellAsUType, True)
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(8, 324)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Spell Check Dictionary"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label7, True)
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 292)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(208, 23)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Spell Checking"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label6, True)
        '
        'autoSave
        '
        Me.autoSave.Location = New System.Drawing.Point(8, 40)
        Me.autoSave.Name = "autoSave"
        Me.autoSave.Size = New System.Drawing.Size(392, 24)
        Me.autoSave.TabIndex = 2
        Me.autoSave.Text = "Auto Save open files every 1-60 minutes?"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.autoSave, True)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(440, 23)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "General Settings"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label3, True)
        '
        'syntaxDef
        '
        Me.syntaxDef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.syntaxDef.Controls.Add(Me.prefFormat)
        Me.syntaxDef.Controls.Add(Me.ComboBox1)
        Me.syntaxDef.Controls.Add(Me.Label10)
        Me.syntaxDef.Controls.Add(Me.Label9)
        Me.syntaxDef.Location = New System.Drawing.Point(152, 8)
        Me.syntaxDef.Name = "syntaxDef"
        Me.syntaxDef.Size = New System.Drawing.Size(456, 384)
        Me.syntaxDef.TabIndex = 11
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.syntaxDef, True)
        '
        'prefFormat
        '
        Me.prefFormat.Controls.Add(Me.PowerButton7)
        Me.prefFormat.Controls.Add(Me.lineNumberBorderColour)
        Me.prefFormat.Controls.Add(Me.Label17)
        Me.prefFormat.Controls.Add(Me.XMLDef)
        Me.prefFormat.Controls.Add(Me.PowerButton6)
        Me.prefFormat.Controls.Add(Me.debugApp)
        Me.prefFormat.Controls.Add(Me.Label16)
        Me.prefFormat.Controls.Add(Me.PowerButton4)
        Me.prefFormat.Controls.Add(Me.executeApp)
        Me.prefFormat.Controls.Add(Me.Label15)
        Me.prefFormat.Controls.Add(Me.PowerButton5)
        Me.prefFormat.Controls.Add(Me.docLineHighlight)
        Me.prefFormat.Controls.Add(Me.PowerButton3)
        Me.prefFormat.Controls.Add(Me.PowerButton2)
        Me.prefFormat.Controls.Add(Me.PowerButton1)
        Me.prefFormat.Controls.Add(Me.showIndent)
        Me.prefFormat.Controls.Add(Me.docFont)
        Me.prefFormat.Controls.Add(Me.docDefaultTextColour)
        Me.prefFormat.Controls.Add(Me.docBackColour)
        Me.prefFormat.Controls.Add(Me.highlightLineColour)
        Me.prefFormat.Controls.Add(Me.Label14)
        Me.prefFormat.Controls.Add(Me.Label13)
        Me.prefFormat.Controls.Add(Me.Label12)
        Me.prefFormat.Controls.Add(Me.showGlyphs)
        Me.prefFormat.Controls.Add(Me.showLineNumbers)
        Me.prefFormat.Controls.Add(Me.dochighlightOn)
        Me.prefFormat.Controls.Add(Me.webBrowserSupport)
        Me.prefFormat.Controls.Add(Me.Label11)
        Me.prefFormat.Enabled = False
        Me.prefFormat.Location = New System.Drawing.Point(8, 68)
        Me.prefFormat.Name = "prefFormat"
        Me.prefFormat.Size = New System.Drawing.Size(440, 308)
        Me.prefFormat.TabIndex = 4
        Me.prefFormat.TabStop = False
        Me.prefFormat.Text = "Select a format"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.prefFormat, True)
        '
        'PowerButton7
        '
        Me.PowerButton7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton7.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton7.Image = CType(resources.GetObject("PowerButton7.Image"), System.Drawing.Image)
        Me.PowerButton7.Location = New System.Drawing.Point(408, 128)
        Me.PowerButton7.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton7.Name = "PowerButton7"
        Me.PowerButton7.Size = New System.Drawing.Size(28, 28)
        Me.PowerButton7.TabIndex = 32
        Me.PowerButton7.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'lineNumberBorderColour
        '
        Me.lineNumberBorderColour.Enabled = False
        Me.lineNumberBorderColour.Location = New System.Drawing.Point(232, 132)
        Me.lineNumberBorderColour.Name = "lineNumberBorderColour"
        Me.lineNumberBorderColour.Size = New System.Drawing.Size(176, 20)
        Me.lineNumberBorderColour.TabIndex = 31
        Me.lineNumberBorderColour.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.lineNumberBorderColour, True)
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 136)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(188, 16)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "Line Number Border Colour"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label17, True)
        '
        'XMLDef
        '
        Me.XMLDef.Location = New System.Drawing.Point(24, 268)
        Me.XMLDef.Name = "XMLDef"
        Me.XMLDef.Size = New System.Drawing.Size(104, 20)
        Me.XMLDef.TabIndex = 29
        Me.XMLDef.Text = ""
        Me.XMLDef.Visible = False
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.XMLDef, True)
        '
        'PowerButton6
        '
        Me.PowerButton6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton6.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton6.Image = CType(resources.GetObject("PowerButton6.Image"), System.Drawing.Image)
        Me.PowerButton6.Location = New System.Drawing.Point(408, 232)
        Me.PowerButton6.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton6.Name = "PowerButton6"
        Me.PowerButton6.Size = New System.Drawing.Size(28, 28)
        Me.PowerButton6.TabIndex = 28
        Me.PowerButton6.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'debugApp
        '
        Me.debugApp.Location = New System.Drawing.Point(232, 236)
        Me.debugApp.Name = "debugApp"
        Me.debugApp.Size = New System.Drawing.Size(176, 20)
        Me.debugApp.TabIndex = 27
        Me.debugApp.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.debugApp, True)
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 240)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(176, 20)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Debug Button Application"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label16, True)
        '
        'PowerButton4
        '
        Me.PowerButton4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton4.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton4.Image = CType(resources.GetObject("PowerButton4.Image"), System.Drawing.Image)
        Me.PowerButton4.Location = New System.Drawing.Point(408, 204)
        Me.PowerButton4.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton4.Name = "PowerButton4"
        Me.PowerButton4.Size = New System.Drawing.Size(28, 28)
        Me.PowerButton4.TabIndex = 25
        Me.PowerButton4.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'executeApp
        '
        Me.executeApp.Enabled = False
        Me.executeApp.Location = New System.Drawing.Point(232, 208)
        Me.executeApp.Name = "executeApp"
        Me.executeApp.Size = New System.Drawing.Size(176, 20)
        Me.executeApp.TabIndex = 24
        Me.executeApp.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.executeApp, True)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 212)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 16)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "Execute Button Application"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label15, True)
        '
        'PowerButton5
        '
        Me.PowerButton5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton5.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton5.Location = New System.Drawing.Point(340, 276)
        Me.PowerButton5.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton5.Name = "PowerButton5"
        Me.PowerButton5.Size = New System.Drawing.Size(92, 24)
        Me.PowerButton5.TabIndex = 22
        Me.PowerButton5.Text = "Save"
        Me.PowerButton5.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'docLineHighlight
        '
        Me.docLineHighlight.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.docLineHighlight.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.docLineHighlight.Image = CType(resources.GetObject("docLineHighlight.Image"), System.Drawing.Image)
        Me.docLineHighlight.Location = New System.Drawing.Point(408, 156)
        Me.docLineHighlight.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.docLineHighlight.Name = "docLineHighlight"
        Me.docLineHighlight.Size = New System.Drawing.Size(28, 28)
        Me.docLineHighlight.TabIndex = 21
        Me.docLineHighlight.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'PowerButton3
        '
        Me.PowerButton3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton3.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton3.Image = CType(resources.GetObject("PowerButton3.Image"), System.Drawing.Image)
        Me.PowerButton3.Location = New System.Drawing.Point(408, 100)
        Me.PowerButton3.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton3.Name = "PowerButton3"
        Me.PowerButton3.Size = New System.Drawing.Size(28, 28)
        Me.PowerButton3.TabIndex = 20
        Me.PowerButton3.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'PowerButton2
        '
        Me.PowerButton2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton2.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton2.Image = CType(resources.GetObject("PowerButton2.Image"), System.Drawing.Image)
        Me.PowerButton2.Location = New System.Drawing.Point(408, 72)
        Me.PowerButton2.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton2.Name = "PowerButton2"
        Me.PowerButton2.Size = New System.Drawing.Size(28, 28)
        Me.PowerButton2.TabIndex = 19
        Me.PowerButton2.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'PowerButton1
        '
        Me.PowerButton1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton1.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton1.Image = CType(resources.GetObject("PowerButton1.Image"), System.Drawing.Image)
        Me.PowerButton1.Location = New System.Drawing.Point(408, 44)
        Me.PowerButton1.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton1.Name = "PowerButton1"
        Me.PowerButton1.Size = New System.Drawing.Size(28, 28)
        Me.PowerButton1.TabIndex = 18
        Me.PowerButton1.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'showIndent
        '
        Me.showIndent.Location = New System.Drawing.Point(8, 184)
        Me.showIndent.Name = "showIndent"
        Me.showIndent.Size = New System.Drawing.Size(144, 20)
        Me.showIndent.TabIndex = 4
        Me.showIndent.Text = "Show identation guides"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.showIndent, True)
        '
        'docFont
        '
        Me.docFont.Enabled = False
        Me.docFont.Location = New System.Drawing.Point(232, 104)
        Me.docFont.Name = "docFont"
        Me.docFont.Size = New System.Drawing.Size(176, 20)
        Me.docFont.TabIndex = 17
        Me.docFont.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.docFont, True)
        '
        'docDefaultTextColour
        '
        Me.docDefaultTextColour.Enabled = False
        Me.docDefaultTextColour.Location = New System.Drawing.Point(232, 76)
        Me.docDefaultTextColour.Name = "docDefaultTextColour"
        Me.docDefaultTextColour.Size = New System.Drawing.Size(176, 20)
        Me.docDefaultTextColour.TabIndex = 16
        Me.docDefaultTextColour.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.docDefaultTextColour, True)
        '
        'docBackColour
        '
        Me.docBackColour.Enabled = False
        Me.docBackColour.Location = New System.Drawing.Point(232, 48)
        Me.docBackColour.Name = "docBackColour"
        Me.docBackColour.Size = New System.Drawing.Size(176, 20)
        Me.docBackColour.TabIndex = 15
        Me.docBackColour.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.docBackColour, True)
        '
        'highlightLineColour
        '
        Me.highlightLineColour.Enabled = False
        Me.highlightLineColour.Location = New System.Drawing.Point(232, 160)
        Me.highlightLineColour.Name = "highlightLineColour"
        Me.highlightLineColour.Size = New System.Drawing.Size(176, 20)
        Me.highlightLineColour.TabIndex = 14
        Me.highlightLineColour.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.highlightLineColour, True)
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 108)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(188, 16)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Document Font"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label14, True)
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(180, 20)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Content Divider Colour"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label13, True)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(188, 20)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Document Background Colour"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label12, True)
        '
        'showGlyphs
        '
        Me.showGlyphs.Location = New System.Drawing.Point(332, 184)
        Me.showGlyphs.Name = "showGlyphs"
        Me.showGlyphs.Size = New System.Drawing.Size(100, 20)
        Me.showGlyphs.TabIndex = 5
        Me.showGlyphs.Text = "Show glyphs"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.showGlyphs, True)
        '
        'showLineNumbers
        '
        Me.showLineNumbers.Location = New System.Drawing.Point(172, 184)
        Me.showLineNumbers.Name = "showLineNumbers"
        Me.showLineNumbers.Size = New System.Drawing.Size(120, 20)
        Me.showLineNumbers.TabIndex = 3
        Me.showLineNumbers.Text = "Show line numbers"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.showLineNumbers, True)
        '
        'dochighlightOn
        '
        Me.dochighlightOn.Location = New System.Drawing.Point(8, 160)
        Me.dochighlightOn.Name = "dochighlightOn"
        Me.dochighlightOn.Size = New System.Drawing.Size(212, 20)
        Me.dochighlightOn.TabIndex = 2
        Me.dochighlightOn.Text = "Highlight current line"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.dochighlightOn, True)
        '
        'webBrowserSupport
        '
        Me.webBrowserSupport.Items.AddRange(New Object() {"Browser Previews Enabled", "Format is not web capable"})
        Me.webBrowserSupport.Location = New System.Drawing.Point(232, 20)
        Me.webBrowserSupport.Name = "webBrowserSupport"
        Me.webBrowserSupport.Size = New System.Drawing.Size(200, 21)
        Me.webBrowserSupport.TabIndex = 1
        Me.webBrowserSupport.Text = "Browser Previews Enabled"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(188, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Enable Web Browser"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label11, True)
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"HTML (.html)", "HTML (.htm)", "Active Server Pages (.asp)", "Active Server Pages (.asa)", "PHP (.php)", "Cascading Style Sheets (.css)", "JavaScript (.js)", "VBScript (.vbs)", "XML (.xml)", "SQL (.sql)", "Perl (.pl)", "CGI (.cgi)", "ASP.NET VB.NET (.aspx)", "VB.NET (.vb)", "C Sharp (.cs)", "3D Game Studio - A6 (.wdl)", "BlitzBasic (.bb)"})
        Me.ComboBox1.Location = New System.Drawing.Point(244, 36)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(204, 21)
        Me.ComboBox1.TabIndex = 3
        Me.ComboBox1.Text = "Select Format"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Language / File Format:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label10, True)
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(440, 23)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Syntax Definitions"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label9, True)
        '
        'prefAutoRefresh
        '
        Me.prefAutoRefresh.BackColor = System.Drawing.Color.White
        Me.prefAutoRefresh.Location = New System.Drawing.Point(8, 40)
        Me.prefAutoRefresh.Name = "prefAutoRefresh"
        Me.prefAutoRefresh.Size = New System.Drawing.Size(392, 24)
        Me.prefAutoRefresh.TabIndex = 2
        Me.prefAutoRefresh.Text = "Auto refresh preview when code changes"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.prefAutoRefresh, True)
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(440, 23)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Web Support Options"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label21, True)
        '
        'webSupportOptions
        '
        Me.webSupportOptions.BackColor = System.Drawing.Color.White
        Me.webSupportOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.webSupportOptions.Controls.Add(Me.splitViewType)
        Me.webSupportOptions.Controls.Add(Me.Label5)
        Me.webSupportOptions.Controls.Add(Me.prefAutoRefresh)
        Me.webSupportOptions.Controls.Add(Me.Label21)
        Me.webSupportOptions.Location = New System.Drawing.Point(152, 8)
        Me.webSupportOptions.Name = "webSupportOptions"
        Me.webSupportOptions.Size = New System.Drawing.Size(456, 384)
        Me.webSupportOptions.TabIndex = 12
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.webSupportOptions, True)
        '
        'splitViewType
        '
        Me.splitViewType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.splitViewType.Items.AddRange(New Object() {"Code View Only", "10% Preview", "20% Preview", "30% Preview", "40% Preview", "60% Preview", "70% Preview", "80% Preview", "90% Preview"})
        Me.splitViewType.Location = New System.Drawing.Point(324, 68)
        Me.splitViewType.Name = "splitViewType"
        Me.splitViewType.Size = New System.Drawing.Size(121, 21)
        Me.splitViewType.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(212, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Split view on new web documents"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label5, True)
        '
        'fileDetectDrift
        '
        Me.fileDetectDrift.Location = New System.Drawing.Point(328, 244)
        Me.fileDetectDrift.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.fileDetectDrift.Name = "fileDetectDrift"
        Me.fileDetectDrift.TabIndex = 28
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.fileDetectDrift, True)
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 228)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(208, 23)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "File Modification Checking"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label20, True)
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(8, 244)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(304, 28)
        Me.Label22.TabIndex = 30
        Me.Label22.Text = "Specify the amount of seconds allowed between modifications before HCPro notifys y" & _
        "ou:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label22, True)
        '
        'preferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(612, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.prefsList)
        Me.Controls.Add(Me.ListBar1)
        Me.Controls.Add(Me.PrefsOk)
        Me.Controls.Add(Me.fileStream)
        Me.Controls.Add(Me.projectsList)
        Me.Controls.Add(Me.syntaxList)
        Me.Controls.Add(Me.generalOpts)
        Me.Controls.Add(Me.SourceFlow)
        Me.Controls.Add(Me.syntaxDef)
        Me.Controls.Add(Me.webSupportOptions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "preferences"
        Me.Text = "ZenvaRo Pro - Preferences"
        Me.TopMost = True
        Me.SourceFlow.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ListBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.generalOpts.ResumeLayout(False)
        Me.syntaxDef.ResumeLayout(False)
        Me.prefFormat.ResumeLayout(False)
        Me.webSupportOptions.ResumeLayout(False)
        CType(Me.fileDetectDrift, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
