<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTemplates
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
    Friend WithEvents templatesFolder As ZenvaRo.Win.FileSystemControls.FolderTree
    Friend WithEvents templatesView As ZenvaRo.Win.FileSystemControls.FileList
    Friend WithEvents btnOpenBlank As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnOpenTemplate As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents btnClose As Pelvatra.PowerTouch.PowerButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTemplates))
        Me.templatesFolder = New ZenvaRo.Win.FileSystemControls.FolderTree
        Me.templatesView = New ZenvaRo.Win.FileSystemControls.FileList
        Me.btnOpenBlank = New Pelvatra.PowerTouch.PowerButton
        Me.btnOpenTemplate = New Pelvatra.PowerTouch.PowerButton
        Me.btnClose = New Pelvatra.PowerTouch.PowerButton
        Me.SuspendLayout()
        '
        'templatesFolder
        '
        Me.templatesFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.templatesFolder.ImageIndex = -1
        Me.templatesFolder.Indent = 19
        Me.templatesFolder.ItemHeight = 16
        Me.templatesFolder.Location = New System.Drawing.Point(8, 8)
        Me.templatesFolder.Name = "templatesFolder"
        Me.templatesFolder.SelectedImageIndex = -1
        Me.templatesFolder.ShowPlusMinus = False
        Me.templatesFolder.ShowRootLines = False
        Me.templatesFolder.Size = New System.Drawing.Size(150, 202)
        Me.templatesFolder.TabIndex = 2
        Me.templatesFolder.Text = "FolderTree"
        '
        'templatesView
        '
        Me.templatesView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.templatesView.Cursor = System.Windows.Forms.Cursors.Default
        Me.templatesView.Folder = "C:\Documents and Settings\User.WORKSTATION\Desktop"
        Me.templatesView.FolderTree = Me.templatesFolder
        Me.templatesView.Location = New System.Drawing.Point(161, 8)
        Me.templatesView.MultiSelect = False
        Me.templatesView.Name = "templatesView"
        Me.templatesView.ShowHiddenItems = False
        Me.templatesView.ShowSystemItems = False
        Me.templatesView.Size = New System.Drawing.Size(268, 202)
        Me.templatesView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.templatesView.TabIndex = 3
        Me.templatesView.Text = "FolderTree"
        Me.templatesView.View = ZenvaRo.Win.FileSystemControls.View.Details
        '
        'btnOpenBlank
        '
        Me.btnOpenBlank.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnOpenBlank.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenBlank.Location = New System.Drawing.Point(264, 216)
        Me.btnOpenBlank.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenBlank.Name = "btnOpenBlank"
        Me.btnOpenBlank.Size = New System.Drawing.Size(99, 25)
        Me.btnOpenBlank.TabIndex = 4
        Me.btnOpenBlank.Text = "Open Blank"
        Me.btnOpenBlank.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'btnOpenTemplate
        '
        Me.btnOpenTemplate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnOpenTemplate.BorderStyle = Pelvatra.PowerTouch.PowerButtonEnum.asdBorderStyle.Solid
        Me.btnOpenTemplate.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenTemplate.Location = New System.Drawing.Point(160, 216)
        Me.btnOpenTemplate.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnOpenTemplate.Name = "btnOpenTemplate"
        Me.btnOpenTemplate.Size = New System.Drawing.Size(99, 25)
        Me.btnOpenTemplate.TabIndex = 5
        Me.btnOpenTemplate.Text = "Open Template"
        Me.btnOpenTemplate.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'btnClose
        '
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnClose.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnClose.Location = New System.Drawing.Point(368, 216)
        Me.btnClose.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect
        '
        'frmTemplates
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(436, 248)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOpenTemplate)
        Me.Controls.Add(Me.btnOpenBlank)
        Me.Controls.Add(Me.templatesView)
        Me.Controls.Add(Me.templatesFolder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTemplates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Document"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
