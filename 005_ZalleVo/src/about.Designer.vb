<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class about
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents licencedTo As System.Windows.Forms.Label
    Friend WithEvents company As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PowerButton1 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents label6 As System.Windows.Forms.LinkLabel
    Friend WithEvents label10 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents version As System.Windows.Forms.Label
    Friend WithEvents AboutTitle As System.Windows.Forms.Label
    Friend WithEvents aboutHead As System.Windows.Forms.Label
    Friend WithEvents brief As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(about))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.AboutTitle = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.aboutHead = New System.Windows.Forms.Label
        Me.brief = New System.Windows.Forms.Label
        Me.label10 = New System.Windows.Forms.LinkLabel
        Me.label6 = New System.Windows.Forms.LinkLabel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.company = New System.Windows.Forms.Label
        Me.licencedTo = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.version = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PowerButton1 = New Pelvatra.PowerTouch.PowerButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Panel1.Controls.Add(Me.AboutTitle)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 64)
        Me.Panel1.TabIndex = 0
        '
        'AboutTitle
        '
        Me.AboutTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutTitle.ForeColor = System.Drawing.Color.White
        Me.AboutTitle.Location = New System.Drawing.Point(48, 16)
        Me.AboutTitle.Name = "AboutTitle"
        Me.AboutTitle.Size = New System.Drawing.Size(360, 32)
        Me.AboutTitle.TabIndex = 0
        Me.AboutTitle.Text = "AutoExtract"
        Me.AboutTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(32, 80)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 72)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'aboutHead
        '
        Me.aboutHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aboutHead.Location = New System.Drawing.Point(136, 80)
        Me.aboutHead.Name = "aboutHead"
        Me.aboutHead.Size = New System.Drawing.Size(200, 24)
        Me.aboutHead.TabIndex = 2
        Me.aboutHead.Text = "AutoExtract 2"
        '
        'brief
        '
        Me.brief.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brief.Location = New System.Drawing.Point(136, 112)
        Me.brief.Name = "brief"
        Me.brief.Size = New System.Drawing.Size(288, 40)
        Me.brief.TabIndex = 3
        Me.brief.Text = "Automatic decompression of ZIP and RAR archives"
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(40, 48)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(136, 16)
        Me.label10.TabIndex = 15
        Me.label10.TabStop = True
        Me.label10.Text = "Order Online"
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(40, 24)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(136, 16)
        Me.label6.TabIndex = 14
        Me.label6.TabStop = True
        Me.label6.Text = "Product Information"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(232, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(168, 16)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "http://www.vendor.example"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(192, 16)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Sample Vendor Ltd 2005"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(16, 48)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(16, 24)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'company
        '
        Me.company.Location = New System.Drawing.Point(288, 72)
        Me.company.Name = "company"
        Me.company.Size = New System.Drawing.Size(112, 16)
        Me.company.TabIndex = 8
        Me.company.Text = "2.0.0"
        Me.company.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'licencedTo
        '
        Me.licencedTo.Location = New System.Drawing.Point(288, 48)
        Me.licencedTo.Name = "licencedTo"
        Me.licencedTo.Size = New System.Drawing.Size(112, 16)
        Me.licencedTo.TabIndex = 7
        Me.licencedTo.Text = "2.0.0"
        Me.licencedTo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(208, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Company:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(208, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Licenced To:"
        '
        'version
        '
        Me.version.Location = New System.Drawing.Point(304, 24)
        Me.version.Name = "version"
        Me.version.Size = New System.Drawing.Size(96, 16)
        Me.version.TabIndex = 1
        Me.version.Text = "2.0.1305"
        Me.version.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(208, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Product Version:"
        '
        'PowerButton1
        '
        Me.PowerButton1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.PowerButton1.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton1.Image = CType(resources.GetObject("PowerButton1.Image"), System.Drawing.Image)
        Me.PowerButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PowerButton1.Location = New System.Drawing.Point(344, 304)
        Me.PowerButton1.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton1.Name = "PowerButton1"
        Me.PowerButton1.Size = New System.Drawing.Size(88, 32)
        Me.PowerButton1.TabIndex = 5
        Me.PowerButton1.Text = "&Close"
        Me.PowerButton1.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.version)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.licencedTo)
        Me.GroupBox1.Controls.Add(Me.company)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.label6)
        Me.GroupBox1.Controls.Add(Me.label10)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 136)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Version Information"
        '
        'about
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(448, 344)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PowerButton1)
        Me.Controls.Add(Me.brief)
        Me.Controls.Add(Me.aboutHead)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "about"
        Me.Text = "About"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
