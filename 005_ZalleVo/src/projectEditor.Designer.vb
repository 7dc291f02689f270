<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class projectEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents projectList As System.Windows.Forms.ListBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnDeleteProject As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnNewProject As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SettingsFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ProjectPath As Compona.Windows.Forms.TextEditControl
    Friend WithEvents ProjectName As Compona.Windows.Forms.TextEditControl
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AddProject As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnClose As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseFolder As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ftpPort As Compona.Windows.Forms.IntegerEditControl
    Friend WithEvents ftpUsername As Compona.Windows.Forms.TextEditControl
    Friend WithEvents ftpServer As Compona.Windows.Forms.TextEditControl
    Friend WithEvents ftpBrowse As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents ftpPASV As System.Windows.Forms.Label
    Friend WithEvents ftpPASVOn As System.Windows.Forms.CheckBox
    Friend WithEvents baseUrl As Compona.Windows.Forms.TextEditControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ServerMappingChk As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents projectType As Compona.Windows.Forms.ComboBoxControl
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider
    Friend WithEvents ftpRemotePath As Compona.Windows.Forms.TextEditControl
    Friend WithEvents ftpPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ftpOnSave As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ftpTransferMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ftpPanel As System.Windows.Forms.GroupBox
    Friend WithEvents serverPanel As System.Windows.Forms.GroupBox
    Friend WithEvents label As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(projectEditor))
        Me.projectList = New System.Windows.Forms.ListBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnDeleteProject = New Pelvatra.PowerTouch.PowerButton
        Me.btnNewProject = New Pelvatra.PowerTouch.PowerButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.SettingsFrm = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.projectType = New Compona.Windows.Forms.ComboBoxControl
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnBrowseFolder = New Pelvatra.PowerTouch.PowerButton
        Me.ProjectPath = New Compona.Windows.Forms.TextEditControl
        Me.ProjectName = New Compona.Windows.Forms.TextEditControl
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ftpPanel = New System.Windows.Forms.GroupBox
        Me.ftpTransferMode = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ftpOnSave = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ftpPASVOn = New System.Windows.Forms.CheckBox
        Me.ftpPASV = New System.Windows.Forms.Label
        Me.ftpBrowse = New Pelvatra.PowerTouch.PowerButton
        Me.ftpRemotePath = New Compona.Windows.Forms.TextEditControl
        Me.ftpServer = New Compona.Windows.Forms.TextEditControl
        Me.ftpUsername = New Compona.Windows.Forms.TextEditControl
        Me.ftpPort = New Compona.Windows.Forms.IntegerEditControl
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ftpPassword = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.serverPanel = New System.Windows.Forms.GroupBox
        Me.baseUrl = New Compona.Windows.Forms.TextEditControl
        Me.Label2 = New System.Windows.Forms.Label
        Me.ServerMappingChk = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.label = New System.Windows.Forms.Label
        Me.AddProject = New Pelvatra.PowerTouch.PowerButton
        Me.btnClose = New Pelvatra.PowerTouch.PowerButton
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SettingsFrm.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ftpPanel.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.serverPanel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'projectList
        '
        Me.projectList.Location = New System.Drawing.Point(8, 8)
        Me.projectList.Name = "projectList"
        Me.projectList.Size = New System.Drawing.Size(208, 238)
        Me.projectList.TabIndex = 0
        '
        'btnDeleteProject
        '
        Me.btnDeleteProject.BorderColor = System.Drawing.Color.FromArgb(0, 60, 116)
        Me.btnDeleteProject.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnDeleteProject.Location = New System.Drawing.Point(124, 252)
        Me.btnDeleteProject.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnDeleteProject.Name = "btnDeleteProject"
        Me.btnDeleteProject.Size = New System.Drawing.Size(92, 25)
        Me.btnDeleteProject.TabIndex = 26
        Me.btnDeleteProject.Text = "Delete Project"
        Me.btnDeleteProject.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'btnNewProject
        '
        Me.btnNewProject.BorderColor = System.Drawing.Color.FromArgb(0, 60, 116)
        Me.btnNewProject.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnNewProject.Location = New System.Drawing.Point(8, 252)
        Me.btnNewProject.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnNewProject.Name = "btnNewProject"
        Me.btnNewProject.Size = New System.Drawing.Size(92, 25)
        Me.btnNewProject.TabIndex = 27
        Me.btnNewProject.Text = "New Project"
        Me.btnNewProject.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(224, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(388, 240)
        Me.TabControl1.TabIndex = 28
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TabControl1, True)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SettingsFrm)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(380, 214)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Settings"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TabPage1, True)
        '
        'SettingsFrm
        '
        Me.SettingsFrm.Controls.Add(Me.Label12)
        Me.SettingsFrm.Controls.Add(Me.projectType)
        Me.SettingsFrm.Controls.Add(Me.Label4)
        Me.SettingsFrm.Controls.Add(Me.btnBrowseFolder)
        Me.SettingsFrm.Controls.Add(Me.ProjectPath)
        Me.SettingsFrm.Controls.Add(Me.ProjectName)
        Me.SettingsFrm.Controls.Add(Me.Label5)
        Me.SettingsFrm.Controls.Add(Me.Label1)
        Me.SettingsFrm.Location = New System.Drawing.Point(0, 0)
        Me.SettingsFrm.Name = "SettingsFrm"
        Me.SettingsFrm.Size = New System.Drawing.Size(380, 212)
        Me.SettingsFrm.TabIndex = 30
        Me.SettingsFrm.TabStop = False
        Me.SettingsFrm.Text = "Settings"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.SettingsFrm, True)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(12, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(340, 44)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Files currently open will not have their project settings updated, you should close and reopen any documents that belong to the project you are editing."
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label12, True)
        '
        'projectType
        '
        Me.projectType.AllowNull = True
        Me.projectType.AutoSize = True
        Me.projectType.BlankChar = "_"c
        Me.projectType.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.projectType.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.projectType.ButtonColor = System.Drawing.SystemColors.Control
        Me.projectType.ClipMode = Compona.Windows.Forms.MaskedTextBox.TextFormat.IncludeLiterals
        Me.projectType.CustomBorder = False
        Me.projectType.DisplayMember = ""
        Me.projectType.DrawMode = System.Windows.Forms.DrawMode.Normal
        Me.projectType.DropDownStyle = Compona.Windows.Forms.ComboBox.DropDownStyle.DropDown
        Me.projectType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.projectType.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.projectType.ImageList = Nothing
        Me.projectType.ImageMember = Nothing
        Me.projectType.ItemHeight = 13
        Me.projectType.Items.Add("Web Site / Web Application")
        Me.projectType.Items.Add("Application Development")
        Me.projectType.Items.Add("Game Development")
        Me.projectType.Location = New System.Drawing.Point(100, 80)
        Me.projectType.Mask = ""
        Me.projectType.MaxItems = 8
        Me.projectType.Multiline = False
        Me.projectType.Name = "projectType"
        Me.projectType.NullString = "{null}"
        Me.projectType.ReadOnly = False
        Me.projectType.SelectedIndex = -1
        Me.projectType.Size = New System.Drawing.Size(212, 20)
        Me.projectType.Sorted = False
        Me.projectType.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.projectType.TabIndex = 3
        Me.projectType.Text = "Web Site / Web Application"
        Me.projectType.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.projectType.TextAreaEnabled = True
        Me.projectType.ValueMember = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.projectType, True)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Project Type:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label4, True)
        '
        'btnBrowseFolder
        '
        Me.btnBrowseFolder.BorderColor = System.Drawing.Color.FromArgb(0, 60, 116)
        Me.btnBrowseFolder.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnBrowseFolder.Image = CType(resources.GetObject("btnBrowseFolder.Image"), System.Drawing.Image)
        Me.btnBrowseFolder.Location = New System.Drawing.Point(328, 52)
        Me.btnBrowseFolder.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnBrowseFolder.Name = "btnBrowseFolder"
        Me.btnBrowseFolder.Size = New System.Drawing.Size(32, 24)
        Me.btnBrowseFolder.TabIndex = 20
        Me.btnBrowseFolder.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'ProjectPath
        '
        Me.ProjectPath.AutoSize = True
        Me.ProjectPath.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.ProjectPath.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.ProjectPath.ButtonColor = System.Drawing.SystemColors.Control
        Me.ProjectPath.CustomBorder = False
        Me.ProjectPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProjectPath.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.ProjectPath.Location = New System.Drawing.Point(100, 52)
        Me.ProjectPath.MaxLength = 32767
        Me.ProjectPath.Multiline = False
        Me.ProjectPath.Name = "ProjectPath"
        Me.ProjectPath.ReadOnly = False
        Me.ProjectPath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ProjectPath.Size = New System.Drawing.Size(212, 20)
        Me.ProjectPath.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.ProjectPath.TabIndex = 2
        Me.ProjectPath.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ProjectPath.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ProjectPath, True)
        '
        'ProjectName
        '
        Me.ProjectName.AutoSize = True
        Me.ProjectName.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.ProjectName.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.ProjectName.ButtonColor = System.Drawing.SystemColors.Control
        Me.ProjectName.CustomBorder = False
        Me.ProjectName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProjectName.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.ProjectName.Location = New System.Drawing.Point(100, 28)
        Me.ProjectName.MaxLength = 32767
        Me.ProjectName.Multiline = False
        Me.ProjectName.Name = "ProjectName"
        Me.ProjectName.ReadOnly = False
        Me.ProjectName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ProjectName.Size = New System.Drawing.Size(212, 20)
        Me.ProjectName.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.ProjectName.TabIndex = 1
        Me.ProjectName.Text = "New Project"
        Me.ProjectName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ProjectName.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ProjectName, True)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Project Name:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label5, True)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Project Folder:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label1, True)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ftpPanel)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(380, 214)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "FTP"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TabPage2, True)
        '
        'ftpPanel
        '
        Me.ftpPanel.Controls.Add(Me.ftpTransferMode)
        Me.ftpPanel.Controls.Add(Me.Label11)
        Me.ftpPanel.Controls.Add(Me.ftpOnSave)
        Me.ftpPanel.Controls.Add(Me.Label3)
        Me.ftpPanel.Controls.Add(Me.ftpPASVOn)
        Me.ftpPanel.Controls.Add(Me.ftpPASV)
        Me.ftpPanel.Controls.Add(Me.ftpBrowse)
        Me.ftpPanel.Controls.Add(Me.ftpRemotePath)
        Me.ftpPanel.Controls.Add(Me.ftpServer)
        Me.ftpPanel.Controls.Add(Me.ftpUsername)
        Me.ftpPanel.Controls.Add(Me.ftpPort)
        Me.ftpPanel.Controls.Add(Me.Label10)
        Me.ftpPanel.Controls.Add(Me.Label9)
        Me.ftpPanel.Controls.Add(Me.Label8)
        Me.ftpPanel.Controls.Add(Me.Label7)
        Me.ftpPanel.Controls.Add(Me.Label6)
        Me.ftpPanel.Controls.Add(Me.ftpPassword)
        Me.ftpPanel.Location = New System.Drawing.Point(0, 0)
        Me.ftpPanel.Name = "ftpPanel"
        Me.ftpPanel.Size = New System.Drawing.Size(380, 212)
        Me.ftpPanel.TabIndex = 0
        Me.ftpPanel.TabStop = False
        Me.ftpPanel.Text = "FTP Settings"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpPanel, True)
        '
        'ftpTransferMode
        '
        Me.ftpTransferMode.Items.AddRange(New Object() {"Ascii", "Binary"})
        Me.ftpTransferMode.Location = New System.Drawing.Point(188, 184)
        Me.ftpTransferMode.Name = "ftpTransferMode"
        Me.ftpTransferMode.Size = New System.Drawing.Size(180, 21)
        Me.ftpTransferMode.TabIndex = 11
        Me.ftpTransferMode.Text = "Binary"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 188)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 16)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Transfer Mode:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label11, True)
        '
        'ftpOnSave
        '
        Me.ftpOnSave.Checked = True
        Me.ftpOnSave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ftpOnSave.Location = New System.Drawing.Point(352, 160)
        Me.ftpOnSave.Name = "ftpOnSave"
        Me.ftpOnSave.Size = New System.Drawing.Size(16, 24)
        Me.ftpOnSave.TabIndex = 10
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpOnSave, True)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(280, 16)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Upload automatically on save:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label3, True)
        '
        'ftpPASVOn
        '
        Me.ftpPASVOn.Checked = True
        Me.ftpPASVOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ftpPASVOn.Location = New System.Drawing.Point(352, 112)
        Me.ftpPASVOn.Name = "ftpPASVOn"
        Me.ftpPASVOn.Size = New System.Drawing.Size(16, 24)
        Me.ftpPASVOn.TabIndex = 8
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpPASVOn, True)
        '
        'ftpPASV
        '
        Me.ftpPASV.Location = New System.Drawing.Point(12, 116)
        Me.ftpPASV.Name = "ftpPASV"
        Me.ftpPASV.Size = New System.Drawing.Size(280, 16)
        Me.ftpPASV.TabIndex = 11
        Me.ftpPASV.Text = "PASV Transfers:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpPASV, True)
        '
        'ftpBrowse
        '
        Me.ftpBrowse.BorderColor = System.Drawing.Color.FromArgb(0, 60, 116)
        Me.ftpBrowse.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.ftpBrowse.Image = CType(resources.GetObject("ftpBrowse.Image"), System.Drawing.Image)
        Me.ftpBrowse.Location = New System.Drawing.Point(336, 136)
        Me.ftpBrowse.MouseInImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ftpBrowse.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.ftpBrowse.Name = "ftpBrowse"
        Me.ftpBrowse.Size = New System.Drawing.Size(32, 24)
        Me.ftpBrowse.TabIndex = 10
        Me.ftpBrowse.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'ftpRemotePath
        '
        Me.ftpRemotePath.AutoSize = True
        Me.ftpRemotePath.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.ftpRemotePath.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.ftpRemotePath.ButtonColor = System.Drawing.SystemColors.Control
        Me.ftpRemotePath.CustomBorder = False
        Me.ftpRemotePath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ftpRemotePath.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.ftpRemotePath.Location = New System.Drawing.Point(184, 136)
        Me.ftpRemotePath.MaxLength = 32767
        Me.ftpRemotePath.Multiline = False
        Me.ftpRemotePath.Name = "ftpRemotePath"
        Me.ftpRemotePath.ReadOnly = False
        Me.ftpRemotePath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ftpRemotePath.Size = New System.Drawing.Size(148, 20)
        Me.ftpRemotePath.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.ftpRemotePath.TabIndex = 9
        Me.ftpRemotePath.Text = "\"
        Me.ftpRemotePath.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ftpRemotePath.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpRemotePath, True)
        '
        'ftpServer
        '
        Me.ftpServer.AutoSize = True
        Me.ftpServer.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.ftpServer.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.ftpServer.ButtonColor = System.Drawing.SystemColors.Control
        Me.ftpServer.CustomBorder = False
        Me.ftpServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ftpServer.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.ftpServer.Location = New System.Drawing.Point(220, 16)
        Me.ftpServer.MaxLength = 32767
        Me.ftpServer.Multiline = False
        Me.ftpServer.Name = "ftpServer"
        Me.ftpServer.ReadOnly = False
        Me.ftpServer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ftpServer.Size = New System.Drawing.Size(148, 20)
        Me.ftpServer.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.ftpServer.TabIndex = 4
        Me.ftpServer.Text = "ftp."
        Me.ftpServer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ftpServer.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpServer, True)
        '
        'ftpUsername
        '
        Me.ftpUsername.AutoSize = True
        Me.ftpUsername.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.ftpUsername.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.ftpUsername.ButtonColor = System.Drawing.SystemColors.Control
        Me.ftpUsername.CustomBorder = False
        Me.ftpUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ftpUsername.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.ftpUsername.Location = New System.Drawing.Point(220, 40)
        Me.ftpUsername.MaxLength = 32767
        Me.ftpUsername.Multiline = False
        Me.ftpUsername.Name = "ftpUsername"
        Me.ftpUsername.ReadOnly = False
        Me.ftpUsername.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ftpUsername.Size = New System.Drawing.Size(148, 20)
        Me.ftpUsername.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.ftpUsername.TabIndex = 5
        Me.ftpUsername.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ftpUsername.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpUsername, True)
        '
        'ftpPort
        '
        Me.ftpPort.AllowNull = True
        Me.ftpPort.AutoSize = True
        Me.ftpPort.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.ftpPort.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.ftpPort.ButtonColor = System.Drawing.SystemColors.Control
        Me.ftpPort.CustomBorder = False
        Me.ftpPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ftpPort.FormatMode = Compona.Windows.Forms.FormatMode.Simple
        Me.ftpPort.GroupSize = 3
        Me.ftpPort.GroupSymbol = ChrW(160)
        Me.ftpPort.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.ftpPort.Increment = 1L
        Me.ftpPort.Location = New System.Drawing.Point(300, 88)
        Me.ftpPort.MaxValue = 999999L
        Me.ftpPort.MinValue = 1L
        Me.ftpPort.Multiline = False
        Me.ftpPort.Name = "ftpPort"
        Me.ftpPort.NegativeForeColor = System.Drawing.Color.Red
        Me.ftpPort.NegativeMode = 0
        Me.ftpPort.NullString = "{null}"
        Me.ftpPort.ReadOnly = False
        Me.ftpPort.ShowSpinButton = False
        Me.ftpPort.Size = New System.Drawing.Size(68, 20)
        Me.ftpPort.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.ftpPort.TabIndex = 7
        Me.ftpPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ftpPort.TextAreaEnabled = True
        Me.ftpPort.Value = 21L
        Me.ftpPort.ValuePostfix = ""
        Me.ftpPort.ValuePrefix = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpPort, True)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Remote Directory:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label10, True)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(280, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Port:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label9, True)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(204, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Password:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label8, True)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(204, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Username:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label7, True)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(204, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Server:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label6, True)
        '
        'ftpPassword
        '
        Me.ftpPassword.Location = New System.Drawing.Point(220, 64)
        Me.ftpPassword.Name = "ftpPassword"
        Me.ftpPassword.PasswordChar = "*"c
        Me.ftpPassword.Size = New System.Drawing.Size(148, 20)
        Me.ftpPassword.TabIndex = 6
        Me.ftpPassword.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ftpPassword, True)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.serverPanel)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(380, 214)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Server Mapping"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TabPage3, True)
        '
        'serverPanel
        '
        Me.serverPanel.Controls.Add(Me.baseUrl)
        Me.serverPanel.Controls.Add(Me.Label2)
        Me.serverPanel.Controls.Add(Me.ServerMappingChk)
        Me.serverPanel.Controls.Add(Me.GroupBox1)
        Me.serverPanel.Location = New System.Drawing.Point(0, 0)
        Me.serverPanel.Name = "serverPanel"
        Me.serverPanel.Size = New System.Drawing.Size(380, 212)
        Me.serverPanel.TabIndex = 3
        Me.serverPanel.TabStop = False
        Me.serverPanel.Text = "Server Mapping"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.serverPanel, True)
        '
        'baseUrl
        '
        Me.baseUrl.AutoSize = True
        Me.baseUrl.BorderColor = System.Drawing.Color.FromArgb(127, 158, 210)
        Me.baseUrl.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle
        Me.baseUrl.ButtonColor = System.Drawing.SystemColors.Control
        Me.baseUrl.CustomBorder = False
        Me.baseUrl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.baseUrl.ImageAlign = Compona.Windows.Forms.ImageAlign.Left
        Me.baseUrl.Location = New System.Drawing.Point(88, 40)
        Me.baseUrl.MaxLength = 32767
        Me.baseUrl.Multiline = False
        Me.baseUrl.Name = "baseUrl"
        Me.baseUrl.ReadOnly = False
        Me.baseUrl.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.baseUrl.Size = New System.Drawing.Size(280, 20)
        Me.baseUrl.Style = Compona.Drawing.ControlPaint.ControlStyle.XP
        Me.baseUrl.TabIndex = 13
        Me.baseUrl.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.baseUrl.TextAreaEnabled = True
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.baseUrl, True)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "URL:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label2, True)
        '
        'ServerMappingChk
        '
        Me.ServerMappingChk.Location = New System.Drawing.Point(12, 20)
        Me.ServerMappingChk.Name = "ServerMappingChk"
        Me.ServerMappingChk.Size = New System.Drawing.Size(252, 16)
        Me.ServerMappingChk.TabIndex = 12
        Me.ServerMappingChk.Text = "Enable server mapping"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ServerMappingChk, True)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.label)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(364, 92)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mapping Example"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox1, True)
        '
        'label
        '
        Me.label.Location = New System.Drawing.Point(8, 20)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(352, 68)
        Me.label.TabIndex = 0
        Me.label.Text = "Server mappings allow you to redirect temporary web previews via a server. For example if you have a webserver at 'http://myserver:8080/website' and the project is accessing its files from the actual files a page such as 'about.asp' will be redirected as 'http://myServer:8080/website/about.asp'"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.label, True)
        '
        'AddProject
        '
        Me.AddProject.BorderColor = System.Drawing.Color.FromArgb(0, 60, 116)
        Me.AddProject.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.AddProject.Location = New System.Drawing.Point(464, 252)
        Me.AddProject.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.AddProject.Name = "AddProject"
        Me.AddProject.Size = New System.Drawing.Size(72, 24)
        Me.AddProject.TabIndex = 18
        Me.AddProject.Text = "Add"
        Me.AddProject.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'btnClose
        '
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(0, 60, 116)
        Me.btnClose.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnClose.Location = New System.Drawing.Point(540, 252)
        Me.btnClose.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        Me.btnClose.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'projectEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 282)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnNewProject)
        Me.Controls.Add(Me.btnDeleteProject)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.projectList)
        Me.Controls.Add(Me.AddProject)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "projectEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ZenvaRo Pro - Project Editor"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SettingsFrm.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ftpPanel.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.serverPanel.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
