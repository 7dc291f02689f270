Partial Class ColorPalette
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents ColorSwatches As NETXP.Controls.RealPanel
    Friend WithEvents PanelControl1 As Compona.Windows.Forms.PanelControl
    Friend WithEvents clrNew As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents PowerButton1 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents PowerButton2 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents PowerButton3 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColorPicker1 As BrataRex.ColorPicker
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnAddColor As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnCancelAdd As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.btnCancelAdd = New Pelvatra.PowerTouch.PowerButton
        Me.btnAddColor = New Pelvatra.PowerTouch.PowerButton
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.ColorSwatches = New NETXP.Controls.RealPanel
        Me.ColorPicker1 = New BrataRex.ColorPicker
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PanelControl1 = New Compona.Windows.Forms.PanelControl
        Me.PowerButton1 = New Pelvatra.PowerTouch.PowerButton
        Me.PowerButton2 = New Pelvatra.PowerTouch.PowerButton
        Me.PowerButton3 = New Pelvatra.PowerTouch.PowerButton
        Me.clrNew = New Pelvatra.PowerTouch.PowerButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Panel1.SuspendLayout()
        Me.ColorSwatches.SuspendLayout()
        Me.PanelControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.btnCancelAdd)
        Me.Panel1.Controls.Add(Me.btnAddColor)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.ColorSwatches)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.DockPadding.All = 1
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(224, 280)
        Me.Panel1.TabIndex = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(8, 248)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(40, 24)
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'btnCancelAdd
        '
        Me.btnCancelAdd.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
        Me.btnCancelAdd.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnCancelAdd.Location = New System.Drawing.Point(144, 248)
        Me.btnCancelAdd.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnCancelAdd.Name = "btnCancelAdd"
        Me.btnCancelAdd.Size = New System.Drawing.Size(24, 24)
        Me.btnCancelAdd.TabIndex = 6
        Me.btnCancelAdd.Text = "X"
        Me.btnCancelAdd.TooltipText = "Cancel"
        Me.btnCancelAdd.Visible = False
        Me.btnCancelAdd.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'btnAddColor
        '
        Me.btnAddColor.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
        Me.btnAddColor.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnAddColor.Location = New System.Drawing.Point(56, 248)
        Me.btnAddColor.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnAddColor.Name = "btnAddColor"
        Me.btnAddColor.Size = New System.Drawing.Size(80, 24)
        Me.btnAddColor.TabIndex = 5
        Me.btnAddColor.Text = "Add Colour"
        Me.btnAddColor.Visible = False
        Me.btnAddColor.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Enabled = False
        Me.Splitter1.Location = New System.Drawing.Point(1, 240)
        Me.Splitter1.MinExtra = 0
        Me.Splitter1.MinSize = 0
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(220, 2)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'ColorSwatches
        '
        Me.ColorSwatches.AutoScroll = True
        Me.ColorSwatches.BackColor = System.Drawing.Color.White
        Me.ColorSwatches.Controls.Add(Me.ColorPicker1)
        Me.ColorSwatches.Controls.Add(Me.PictureBox1)
        Me.ColorSwatches.Dock = System.Windows.Forms.DockStyle.Top
        Me.ColorSwatches.Location = New System.Drawing.Point(1, 1)
        Me.ColorSwatches.Name = "ColorSwatches"
        Me.ColorSwatches.Size = New System.Drawing.Size(220, 239)
        Me.ColorSwatches.TabIndex = 1
        Me.ColorSwatches.Text = "RealPanel1"
        '
        'ColorPicker1
        '
        Me.ColorPicker1.Border = System.Windows.Forms.Border3DStyle.Flat
        Me.ColorPicker1.ColorEditBg = System.Drawing.Color.White
        Me.ColorPicker1.ColorEditFg = System.Drawing.Color.Indigo
        Me.ColorPicker1.ColorStaticFg = System.Drawing.SystemColors.ControlText
        Me.ColorPicker1.ControlStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorPicker1.FontEdit = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ColorPicker1.FontStatic = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ColorPicker1.Location = New System.Drawing.Point(24, 216)
        Me.ColorPicker1.Name = "ColorPicker1"
        Me.ColorPicker1.PickedColor = System.Drawing.Color.Black
        Me.ColorPicker1.PickMode = BrataRex.PickModes.pmManual
        Me.ColorPicker1.ShowCopyButtons = False
        Me.ColorPicker1.ShowInfoCMYK = False
        Me.ColorPicker1.ShowInfoCoords = False
        Me.ColorPicker1.ShowInfoHEX = False
        Me.ColorPicker1.ShowInfoHSV = False
        Me.ColorPicker1.ShowInfoHTML = False
        Me.ColorPicker1.ShowInfoRGB = False
        Me.ColorPicker1.Size = New System.Drawing.Size(177, 42)
        Me.ColorPicker1.TabIndex = 4
        Me.ColorPicker1.TabStop = False
        Me.ColorPicker1.Text = "ColorPicker1"
        Me.ColorPicker1.TimerInterval = 50
        Me.ColorPicker1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(24, 112)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderColor = System.Drawing.Color.Black
        Me.PanelControl1.BorderStyle = Compona.Windows.Forms.BorderStyle.None
        Me.PanelControl1.Controls.Add(Me.PowerButton1)
        Me.PanelControl1.Controls.Add(Me.PowerButton2)
        Me.PanelControl1.Controls.Add(Me.PowerButton3)
        Me.PanelControl1.Controls.Add(Me.clrNew)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 280)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(224, 24)
        Me.PanelControl1.TabIndex = 3
        '
        'PowerButton1
        '
        Me.PowerButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PowerButton1.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
        Me.PowerButton1.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton1.Location = New System.Drawing.Point(88, 0)
        Me.PowerButton1.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton1.Name = "PowerButton1"
        Me.PowerButton1.Size = New System.Drawing.Size(40, 24)
        Me.PowerButton1.TabIndex = 1
        Me.PowerButton1.Text = "Del"
        Me.PowerButton1.TooltipText = "Delete the currently selected color"
        Me.PowerButton1.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'PowerButton2
        '
        Me.PowerButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PowerButton2.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
        Me.PowerButton2.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton2.Location = New System.Drawing.Point(176, 0)
        Me.PowerButton2.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton2.Name = "PowerButton2"
        Me.PowerButton2.Size = New System.Drawing.Size(48, 24)
        Me.PowerButton2.TabIndex = 2
        Me.PowerButton2.Text = "Open..."
        Me.PowerButton2.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'PowerButton3
        '
        Me.PowerButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PowerButton3.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
        Me.PowerButton3.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton3.Location = New System.Drawing.Point(128, 0)
        Me.PowerButton3.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.PowerButton3.Name = "PowerButton3"
        Me.PowerButton3.Size = New System.Drawing.Size(48, 24)
        Me.PowerButton3.TabIndex = 3
        Me.PowerButton3.Text = "Scan..."
        Me.PowerButton3.TooltipText = "Import HTML colors from the current document"
        Me.PowerButton3.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'clrNew
        '
        Me.clrNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clrNew.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
        Me.clrNew.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.clrNew.Location = New System.Drawing.Point(0, 0)
        Me.clrNew.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.clrNew.Name = "clrNew"
        Me.clrNew.Size = New System.Drawing.Size(88, 24)
        Me.clrNew.TabIndex = 0
        Me.clrNew.Text = "Add"
        Me.clrNew.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Color Palette (*.clr)|*.clr"
        Me.OpenFileDialog1.Title = "Open Color Palette"
        '
        'ColorPalette
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "ColorPalette"
        Me.Size = New System.Drawing.Size(224, 304)
        Me.Panel1.ResumeLayout(False)
        Me.ColorSwatches.ResumeLayout(False)
        Me.PanelControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
