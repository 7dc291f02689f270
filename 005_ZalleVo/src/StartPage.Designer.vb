Option Strict Off
Option Explicit On 
Partial Class StartPage
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
	End Sub
	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents website As System.Windows.Forms.LinkLabel
    Friend WithEvents purchase As System.Windows.Forms.LinkLabel
    Friend WithEvents checkUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents openHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents StartProject As System.Windows.Forms.LinkLabel
    Friend WithEvents openExisting As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents newDoc As System.Windows.Forms.LinkLabel
    Friend WithEvents ExplorerBarControl2 As Compona.Windows.Forms.ExplorerBarControl
    Friend WithEvents ExplorerBarBox3 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBox
    Friend WithEvents welTask1 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
    Friend WithEvents welTask2 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
    Friend WithEvents welTask3 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
    Friend WithEvents welTask4 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
    Friend WithEvents ExplorerBarBox2 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBox
    Friend WithEvents welcomeProject1 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
    Friend WithEvents welcomeProject2 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
    Friend WithEvents welcomeProject3 As Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
    Friend WithEvents updateCheck As System.Windows.Forms.Timer
    Friend WithEvents bannerHost As System.Windows.Forms.Panel
    Friend WithEvents banner As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StartPage))
        Me.bannerHost = New System.Windows.Forms.Panel
        Me.banner = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ExplorerBarControl2 = New Compona.Windows.Forms.ExplorerBarControl
        Me.ExplorerBarBox3 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBox
        Me.welTask1 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
        Me.welTask2 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
        Me.welTask3 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
        Me.welTask4 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
        Me.ExplorerBarBox2 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBox
        Me.welcomeProject1 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
        Me.welcomeProject2 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
        Me.welcomeProject3 = New Compona.Windows.Forms.ExplorerBar.ExplorerBarBoxItem
        Me.website = New System.Windows.Forms.LinkLabel
        Me.purchase = New System.Windows.Forms.LinkLabel
        Me.checkUpdate = New System.Windows.Forms.LinkLabel
        Me.openHelp = New System.Windows.Forms.LinkLabel
        Me.StartProject = New System.Windows.Forms.LinkLabel
        Me.openExisting = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.newDoc = New System.Windows.Forms.LinkLabel
        Me.updateCheck = New System.Windows.Forms.Timer(Me.components)
        Me.bannerHost.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ExplorerBarControl2.SuspendLayout()
        Me.ExplorerBarBox3.SuspendLayout()
        Me.ExplorerBarBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'bannerHost
        '
        Me.bannerHost.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.bannerHost.Controls.Add(Me.banner)
        Me.bannerHost.Dock = System.Windows.Forms.DockStyle.Top
        Me.bannerHost.Location = New System.Drawing.Point(0, 0)
        Me.bannerHost.Name = "bannerHost"
        Me.bannerHost.Size = New System.Drawing.Size(640, 64)
        Me.bannerHost.TabIndex = 3
        '
        'banner
        '
        Me.banner.Image = CType(resources.GetObject("banner.Image"), System.Drawing.Image)
        Me.banner.Location = New System.Drawing.Point(68, 0)
        Me.banner.Name = "banner"
        Me.banner.Size = New System.Drawing.Size(496, 64)
        Me.banner.TabIndex = 3
        Me.banner.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ExplorerBarControl2)
        Me.Panel2.Controls.Add(Me.website)
        Me.Panel2.Controls.Add(Me.purchase)
        Me.Panel2.Controls.Add(Me.checkUpdate)
        Me.Panel2.Controls.Add(Me.openHelp)
        Me.Panel2.Controls.Add(Me.StartProject)
        Me.Panel2.Controls.Add(Me.openExisting)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.newDoc)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 64)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(640, 424)
        Me.Panel2.TabIndex = 5
        '
        'ExplorerBarControl2
        '
        Me.ExplorerBarControl2.AutoScroll = True
        Me.ExplorerBarControl2.AutoScrollMargin = New System.Drawing.Size(0, 15)
        Me.ExplorerBarControl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ExplorerBarControl2.Controls.Add(Me.ExplorerBarBox3)
        Me.ExplorerBarControl2.Controls.Add(Me.ExplorerBarBox2)
        Me.ExplorerBarControl2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBarControl2.DockPadding.Left = 10
        Me.ExplorerBarControl2.DockPadding.Right = 10
        Me.ExplorerBarControl2.Location = New System.Drawing.Point(430, 0)
        Me.ExplorerBarControl2.Name = "ExplorerBarControl2"
        Me.ExplorerBarControl2.Size = New System.Drawing.Size(208, 422)
        Me.ExplorerBarControl2.TabIndex = 1
        '
        'ExplorerBarBox3
        '
        Me.ExplorerBarBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ExplorerBarBox3.BorderColor = System.Drawing.Color.White
        Me.ExplorerBarBox3.CaptionEndColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ExplorerBarBox3.CaptionStartColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExplorerBarBox3.Controls.Add(Me.welTask1)
        Me.ExplorerBarBox3.Controls.Add(Me.welTask2)
        Me.ExplorerBarBox3.Controls.Add(Me.welTask3)
        Me.ExplorerBarBox3.Controls.Add(Me.welTask4)
        Me.ExplorerBarBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExplorerBarBox3.DockPadding.Bottom = 8
        Me.ExplorerBarBox3.DockPadding.Left = 8
        Me.ExplorerBarBox3.DockPadding.Right = 8
        Me.ExplorerBarBox3.DockPadding.Top = 39
        Me.ExplorerBarBox3.Expanded = True
        Me.ExplorerBarBox3.ExpanderCollapseImage = CType(resources.GetObject("ExplorerBarBox3.ExpanderCollapseImage"), System.Drawing.Image)
        Me.ExplorerBarBox3.ExpanderExpandImage = CType(resources.GetObject("ExplorerBarBox3.ExpanderExpandImage"), System.Drawing.Image)
        Me.ExplorerBarBox3.ExpanderHoverCollapseImage = CType(resources.GetObject("ExplorerBarBox3.ExpanderHoverCollapseImage"), System.Drawing.Image)
        Me.ExplorerBarBox3.ExpanderHoverExpandImage = CType(resources.GetObject("ExplorerBarBox3.ExpanderHoverExpandImage"), System.Drawing.Image)
        Me.ExplorerBarBox3.FoldingSpeed = 20
        Me.ExplorerBarBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ExplorerBarBox3.HoverForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ExplorerBarBox3.Location = New System.Drawing.Point(10, 117)
        Me.ExplorerBarBox3.Name = "ExplorerBarBox3"
        Me.ExplorerBarBox3.Size = New System.Drawing.Size(188, 138)
        Me.ExplorerBarBox3.TabIndex = 1
        Me.ExplorerBarBox3.Text = "My Top Tasks"
        Me.ExplorerBarBox3.TopLeftMask = CType(resources.GetObject("ExplorerBarBox3.TopLeftMask"), System.Drawing.Bitmap)
        Me.ExplorerBarBox3.TopRightMask = CType(resources.GetObject("ExplorerBarBox3.TopRightMask"), System.Drawing.Bitmap)
        '
        'welTask1
        '
        Me.welTask1.ActiveLinkColor = System.Drawing.Color.Red
        Me.welTask1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.welTask1.Image = CType(resources.GetObject("welTask1.Image"), System.Drawing.Image)
        Me.welTask1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.welTask1.Location = New System.Drawing.Point(8, 46)
        Me.welTask1.Name = "welTask1"
        Me.welTask1.Size = New System.Drawing.Size(172, 21)
        Me.welTask1.TabIndex = 3
        Me.welTask1.Text = "MyItem"
        '
        'welTask2
        '
        Me.welTask2.ActiveLinkColor = System.Drawing.Color.Red
        Me.welTask2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.welTask2.Image = CType(resources.GetObject("welTask2.Image"), System.Drawing.Image)
        Me.welTask2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.welTask2.Location = New System.Drawing.Point(8, 67)
        Me.welTask2.Name = "welTask2"
        Me.welTask2.Size = New System.Drawing.Size(172, 21)
        Me.welTask2.TabIndex = 4
        Me.welTask2.Text = "MyItem"
        '
        'welTask3
        '
        Me.welTask3.ActiveLinkColor = System.Drawing.Color.Red
        Me.welTask3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.welTask3.Image = CType(resources.GetObject("welTask3.Image"), System.Drawing.Image)
        Me.welTask3.LinkColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.welTask3.Location = New System.Drawing.Point(8, 88)
        Me.welTask3.Name = "welTask3"
        Me.welTask3.Size = New System.Drawing.Size(172, 21)
        Me.welTask3.TabIndex = 5
        Me.welTask3.Text = "MyItem"
        '
        'welTask4
        '
        Me.welTask4.ActiveLinkColor = System.Drawing.Color.Red
        Me.welTask4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.welTask4.Image = CType(resources.GetObject("welTask4.Image"), System.Drawing.Image)
        Me.welTask4.LinkColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.welTask4.Location = New System.Drawing.Point(8, 109)
        Me.welTask4.Name = "welTask4"
        Me.welTask4.Size = New System.Drawing.Size(172, 21)
        Me.welTask4.TabIndex = 6
        Me.welTask4.Text = "MyItem"
        '
        'ExplorerBarBox2
        '
        Me.ExplorerBarBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ExplorerBarBox2.BorderColor = System.Drawing.Color.White
        Me.ExplorerBarBox2.CaptionEndColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ExplorerBarBox2.CaptionStartColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExplorerBarBox2.Controls.Add(Me.welcomeProject1)
        Me.ExplorerBarBox2.Controls.Add(Me.welcomeProject2)
        Me.ExplorerBarBox2.Controls.Add(Me.welcomeProject3)
        Me.ExplorerBarBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExplorerBarBox2.DockPadding.Bottom = 8
        Me.ExplorerBarBox2.DockPadding.Left = 8
        Me.ExplorerBarBox2.DockPadding.Right = 8
        Me.ExplorerBarBox2.DockPadding.Top = 39
        Me.ExplorerBarBox2.Expanded = True
        Me.ExplorerBarBox2.ExpanderCollapseImage = CType(resources.GetObject("ExplorerBarBox2.ExpanderCollapseImage"), System.Drawing.Image)
        Me.ExplorerBarBox2.ExpanderExpandImage = CType(resources.GetObject("ExplorerBarBox2.ExpanderExpandImage"), System.Drawing.Image)
        Me.ExplorerBarBox2.ExpanderHoverCollapseImage = CType(resources.GetObject("ExplorerBarBox2.ExpanderHoverCollapseImage"), System.Drawing.Image)
        Me.ExplorerBarBox2.ExpanderHoverExpandImage = CType(resources.GetObject("ExplorerBarBox2.ExpanderHoverExpandImage"), System.Drawing.Image)
        Me.ExplorerBarBox2.FoldingSpeed = 20
        Me.ExplorerBarBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ExplorerBarBox2.HoverForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ExplorerBarBox2.Location = New System.Drawing.Point(10, 0)
        Me.ExplorerBarBox2.Name = "ExplorerBarBox2"
        Me.ExplorerBarBox2.Size = New System.Drawing.Size(188, 117)
        Me.ExplorerBarBox2.TabIndex = 0
        Me.ExplorerBarBox2.Text = "Recent Projects"
        Me.ExplorerBarBox2.TopLeftMask = CType(resources.GetObject("ExplorerBarBox2.TopLeftMask"), System.Drawing.Bitmap)
        Me.ExplorerBarBox2.TopRightMask = CType(resources.GetObject("ExplorerBarBox2.TopRightMask"), System.Drawing.Bitmap)
        '
        'welcomeProject1
        '
        Me.welcomeProject1.ActiveLinkColor = System.Drawing.Color.Red
        Me.welcomeProject1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.welcomeProject1.Image = CType(resources.GetObject("welcomeProject1.Image"), System.Drawing.Image)
        Me.welcomeProject1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.welcomeProject1.Location = New System.Drawing.Point(8, 46)
        Me.welcomeProject1.Name = "welcomeProject1"
        Me.welcomeProject1.Size = New System.Drawing.Size(172, 21)
        Me.welcomeProject1.TabIndex = 3
        Me.welcomeProject1.Text = "MyItem"
        '
        'welcomeProject2
        '
        Me.welcomeProject2.ActiveLinkColor = System.Drawing.Color.Red
        Me.welcomeProject2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.welcomeProject2.Image = CType(resources.GetObject("welcomeProject2.Image"), System.Drawing.Image)
        Me.welcomeProject2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.welcomeProject2.Location = New System.Drawing.Point(8, 67)
        Me.welcomeProject2.Name = "welcomeProject2"
        Me.welcomeProject2.Size = New System.Drawing.Size(172, 21)
        Me.welcomeProject2.TabIndex = 4
        Me.welcomeProject2.Text = "MyItem"
        '
        'welcomeProject3
        '
        Me.welcomeProject3.ActiveLinkColor = System.Drawing.Color.Red
        Me.welcomeProject3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.welcomeProject3.Image = CType(resources.GetObject("welcomeProject3.Image"), System.Drawing.Image)
        Me.welcomeProject3.LinkColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.welcomeProject3.Location = New System.Drawing.Point(8, 88)
        Me.welcomeProject3.Name = "welcomeProject3"
        Me.welcomeProject3.Size = New System.Drawing.Size(172, 21)
        Me.welcomeProject3.TabIndex = 5
        Me.welcomeProject3.Text = "MyItem"
        '
        'website
        '
        Me.website.ActiveLinkColor = System.Drawing.Color.White
        Me.website.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.website.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.website.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.website.LinkColor = System.Drawing.Color.White
        Me.website.Location = New System.Drawing.Point(16, 224)
        Me.website.Name = "website"
        Me.website.Size = New System.Drawing.Size(256, 16)
        Me.website.TabIndex = 10
        Me.website.TabStop = True
        Me.website.Text = "Visit the ZenvaRo Pro Website"
        Me.website.VisitedLinkColor = System.Drawing.Color.White
        '
        'purchase
        '
        Me.purchase.ActiveLinkColor = System.Drawing.Color.White
        Me.purchase.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.purchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.purchase.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.purchase.LinkColor = System.Drawing.Color.White
        Me.purchase.Location = New System.Drawing.Point(16, 208)
        Me.purchase.Name = "purchase"
        Me.purchase.Size = New System.Drawing.Size(256, 16)
        Me.purchase.TabIndex = 9
        Me.purchase.TabStop = True
        Me.purchase.Text = "Purchase ZenvaRo Pro"
        Me.purchase.VisitedLinkColor = System.Drawing.Color.White
        '
        'checkUpdate
        '
        Me.checkUpdate.ActiveLinkColor = System.Drawing.Color.White
        Me.checkUpdate.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.checkUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkUpdate.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.checkUpdate.LinkColor = System.Drawing.Color.White
        Me.checkUpdate.Location = New System.Drawing.Point(16, 168)
        Me.checkUpdate.Name = "checkUpdate"
        Me.checkUpdate.Size = New System.Drawing.Size(256, 16)
        Me.checkUpdate.TabIndex = 8
        Me.checkUpdate.TabStop = True
        Me.checkUpdate.Text = "Check for an update or add on to ZenvaRo Pro"
        Me.checkUpdate.VisitedLinkColor = System.Drawing.Color.White
        '
        'openHelp
        '
        Me.openHelp.ActiveLinkColor = System.Drawing.Color.White
        Me.openHelp.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.openHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.openHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.openHelp.LinkColor = System.Drawing.Color.White
        Me.openHelp.Location = New System.Drawing.Point(16, 144)
        Me.openHelp.Name = "openHelp"
        Me.openHelp.Size = New System.Drawing.Size(256, 16)
        Me.openHelp.TabIndex = 7
        Me.openHelp.TabStop = True
        Me.openHelp.Text = "View the documentation for ZenvaRo Pro"
        Me.openHelp.VisitedLinkColor = System.Drawing.Color.White
        '
        'StartProject
        '
        Me.StartProject.ActiveLinkColor = System.Drawing.Color.White
        Me.StartProject.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StartProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartProject.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.StartProject.LinkColor = System.Drawing.Color.White
        Me.StartProject.Location = New System.Drawing.Point(16, 80)
        Me.StartProject.Name = "StartProject"
        Me.StartProject.Size = New System.Drawing.Size(256, 16)
        Me.StartProject.TabIndex = 5
        Me.StartProject.TabStop = True
        Me.StartProject.Text = "Start a new project"
        Me.StartProject.VisitedLinkColor = System.Drawing.Color.White
        '
        'openExisting
        '
        Me.openExisting.ActiveLinkColor = System.Drawing.Color.White
        Me.openExisting.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.openExisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.openExisting.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.openExisting.LinkColor = System.Drawing.Color.White
        Me.openExisting.Location = New System.Drawing.Point(16, 104)
        Me.openExisting.Name = "openExisting"
        Me.openExisting.Size = New System.Drawing.Size(256, 16)
        Me.openExisting.TabIndex = 4
        Me.openExisting.TabStop = True
        Me.openExisting.Text = "Open existing document"
        Me.openExisting.VisitedLinkColor = System.Drawing.Color.White
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(268, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "What do you want to do?"
        '
        'newDoc
        '
        Me.newDoc.ActiveLinkColor = System.Drawing.Color.White
        Me.newDoc.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.newDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.newDoc.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.newDoc.LinkColor = System.Drawing.Color.White
        Me.newDoc.Location = New System.Drawing.Point(16, 56)
        Me.newDoc.Name = "newDoc"
        Me.newDoc.Size = New System.Drawing.Size(256, 16)
        Me.newDoc.TabIndex = 2
        Me.newDoc.TabStop = True
        Me.newDoc.Text = "New document"
        Me.newDoc.VisitedLinkColor = System.Drawing.Color.White
        '
        'updateCheck
        '
        Me.updateCheck.Enabled = True
        Me.updateCheck.Interval = 1000
        '
        'StartPage
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.bannerHost)
        Me.Name = "StartPage"
        Me.Size = New System.Drawing.Size(640, 488)
        Me.bannerHost.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ExplorerBarControl2.ResumeLayout(False)
        Me.ExplorerBarBox3.ResumeLayout(False)
        Me.ExplorerBarBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
