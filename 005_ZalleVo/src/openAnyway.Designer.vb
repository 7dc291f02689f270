Partial Class openAnyway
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnOpenHC As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnOpenAssociated As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnCancelOpen As Pelvatra.PowerTouch.PowerButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(openAnyway))
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnOpenHC = New Pelvatra.PowerTouch.PowerButton
        Me.btnOpenAssociated = New Pelvatra.PowerTouch.PowerButton
        Me.btnCancelOpen = New Pelvatra.PowerTouch.PowerButton
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(80, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(320, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unsupported file format."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 40)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'btnOpenHC
        '
        Me.btnOpenHC.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnOpenHC.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenHC.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btnOpenHC.Location = New System.Drawing.Point(16, 64)
        Me.btnOpenHC.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenHC.Name = "btnOpenHC"
        Me.btnOpenHC.Size = New System.Drawing.Size(120, 40)
        Me.btnOpenHC.TabIndex = 2
        Me.btnOpenHC.Text = "Open Anyway"
        Me.btnOpenHC.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'btnOpenAssociated
        '
        Me.btnOpenAssociated.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnOpenAssociated.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenAssociated.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btnOpenAssociated.Location = New System.Drawing.Point(144, 64)
        Me.btnOpenAssociated.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenAssociated.Name = "btnOpenAssociated"
        Me.btnOpenAssociated.ShowDefaultBorder = False
        Me.btnOpenAssociated.Size = New System.Drawing.Size(120, 40)
        Me.btnOpenAssociated.TabIndex = 3
        Me.btnOpenAssociated.Text = "Open In Associated Application"
        Me.btnOpenAssociated.TextWrap = True
        Me.btnOpenAssociated.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'btnCancelOpen
        '
        Me.btnCancelOpen.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnCancelOpen.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnCancelOpen.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btnCancelOpen.Location = New System.Drawing.Point(272, 64)
        Me.btnCancelOpen.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnCancelOpen.Name = "btnCancelOpen"
        Me.btnCancelOpen.ShowDefaultBorder = False
        Me.btnCancelOpen.Size = New System.Drawing.Size(120, 40)
        Me.btnCancelOpen.TabIndex = 4
        Me.btnCancelOpen.Text = "Cancel"
        Me.btnCancelOpen.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'openAnyway
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(410, 120)
        Me.Controls.Add(Me.btnCancelOpen)
        Me.Controls.Add(Me.btnOpenAssociated)
        Me.Controls.Add(Me.btnOpenHC)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "openAnyway"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ZenvaRo Pro"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
