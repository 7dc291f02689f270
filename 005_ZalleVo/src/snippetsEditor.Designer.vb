<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class snippetsEditor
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

    Friend WithEvents snippetCode As ActiproSoftware.SyntaxEditor.SyntaxEditor
    Friend WithEvents CommandBarManager1 As NETXP.Controls.Bars.CommandBarManager
    Friend WithEvents commandBarDockLeft As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents commandBarDockRight As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents commandBarDockTop As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents commandBarDockBottom As NETXP.Controls.Bars.CommandBarDock
    Friend WithEvents CommandBar1 As NETXP.Controls.Bars.CommandBar
    Friend WithEvents btnSaveSnippet As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents btngrabSelection As NETXP.Controls.Bars.CommandBarButtonItem
    Friend WithEvents CommandBar2 As NETXP.Controls.Bars.CommandBar
    Friend WithEvents CommandBarLabelItem1 As NETXP.Controls.Bars.CommandBarLabelItem
    Friend WithEvents btnSnippetName As NETXP.Controls.Bars.CommandBarComboItem
    Friend WithEvents CommandBarLabelItem2 As NETXP.Controls.Bars.CommandBarLabelItem
    Friend WithEvents btnCategory As NETXP.Controls.Bars.CommandBarComboItem
    Friend WithEvents cmdClose As NETXP.Controls.Bars.CommandBarButtonItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Document1 As ActiproSoftware.SyntaxEditor.Document = New ActiproSoftware.SyntaxEditor.Document
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(snippetsEditor))
        Me.snippetCode = New ActiproSoftware.SyntaxEditor.SyntaxEditor
        Me.CommandBarManager1 = New NETXP.Controls.Bars.CommandBarManager
        Me.commandBarDockBottom = New NETXP.Controls.Bars.CommandBarDock
        Me.commandBarDockLeft = New NETXP.Controls.Bars.CommandBarDock
        Me.commandBarDockRight = New NETXP.Controls.Bars.CommandBarDock
        Me.commandBarDockTop = New NETXP.Controls.Bars.CommandBarDock
        Me.CommandBar2 = New NETXP.Controls.Bars.CommandBar
        Me.CommandBarLabelItem1 = New NETXP.Controls.Bars.CommandBarLabelItem
        Me.btnSnippetName = New NETXP.Controls.Bars.CommandBarComboItem
        Me.CommandBarLabelItem2 = New NETXP.Controls.Bars.CommandBarLabelItem
        Me.btnCategory = New NETXP.Controls.Bars.CommandBarComboItem
        Me.CommandBar1 = New NETXP.Controls.Bars.CommandBar
        Me.btnSaveSnippet = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.btngrabSelection = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.cmdClose = New NETXP.Controls.Bars.CommandBarButtonItem
        Me.commandBarDockTop.SuspendLayout()
        CType(Me.CommandBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'snippetCode
        '
        Me.snippetCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.snippetCode.Document = Document1
        Me.snippetCode.LineNumberMarginVisible = True
        Me.snippetCode.Location = New System.Drawing.Point(0, 48)
        Me.snippetCode.Name = "snippetCode"
        Me.snippetCode.Size = New System.Drawing.Size(496, 278)
        Me.snippetCode.SplitType = ActiproSoftware.SyntaxEditor.SyntaxEditorSplitType.None
        Me.snippetCode.TabIndex = 4
        '
        'CommandBarManager1
        '
        Me.CommandBarManager1.BottomDock = Me.commandBarDockBottom
        Me.CommandBarManager1.Form = Me
        Me.CommandBarManager1.LeftDock = Me.commandBarDockLeft
        Me.CommandBarManager1.RightDock = Me.commandBarDockRight
        Me.CommandBarManager1.TopDock = Me.commandBarDockTop
        '
        'commandBarDockBottom
        '
        Me.commandBarDockBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.commandBarDockBottom.Location = New System.Drawing.Point(0, 326)
        Me.commandBarDockBottom.Manager = Me.CommandBarManager1
        Me.commandBarDockBottom.Name = "commandBarDockBottom"
        Me.commandBarDockBottom.Size = New System.Drawing.Size(496, 0)
        Me.commandBarDockBottom.TabIndex = 8
        Me.commandBarDockBottom.Text = "CommandBarDock"
        '
        'commandBarDockLeft
        '
        Me.commandBarDockLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.commandBarDockLeft.Location = New System.Drawing.Point(0, 48)
        Me.commandBarDockLeft.Manager = Me.CommandBarManager1
        Me.commandBarDockLeft.Name = "commandBarDockLeft"
        Me.commandBarDockLeft.Size = New System.Drawing.Size(0, 278)
        Me.commandBarDockLeft.TabIndex = 5
        Me.commandBarDockLeft.Text = "CommandBarDock"
        '
        'commandBarDockRight
        '
        Me.commandBarDockRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.commandBarDockRight.Location = New System.Drawing.Point(496, 48)
        Me.commandBarDockRight.Manager = Me.CommandBarManager1
        Me.commandBarDockRight.Name = "commandBarDockRight"
        Me.commandBarDockRight.Size = New System.Drawing.Size(0, 278)
        Me.commandBarDockRight.TabIndex = 6
        Me.commandBarDockRight.Text = "CommandBarDock"
        '
        'commandBarDockTop
        '
        Me.commandBarDockTop.Controls.Add(Me.CommandBar2)
        Me.commandBarDockTop.Controls.Add(Me.CommandBar1)
        Me.commandBarDockTop.Location = New System.Drawing.Point(0, 0)
        Me.commandBarDockTop.Manager = Me.CommandBarManager1
        Me.commandBarDockTop.Name = "commandBarDockTop"
        Me.commandBarDockTop.Size = New System.Drawing.Size(496, 48)
        Me.commandBarDockTop.TabIndex = 7
        Me.commandBarDockTop.Text = "CommandBarDock"
        '
        'CommandBar2
        '
        Me.CommandBar2.BackColor = System.Drawing.Color.Transparent
        Me.CommandBar2.CustomizeText = "&Customize Toolbar..."
        Me.CommandBar2.ID = 1470
        Me.CommandBar2.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.CommandBarLabelItem1, Me.btnSnippetName, Me.CommandBarLabelItem2, Me.btnCategory})
        Me.CommandBar2.Location = New System.Drawing.Point(0, 25)
        Me.CommandBar2.Margins.Bottom = 1
        Me.CommandBar2.Margins.Left = 1
        Me.CommandBar2.Margins.Right = 1
        Me.CommandBar2.Margins.Top = 1
        Me.CommandBar2.Name = "CommandBar2"
        Me.CommandBar2.RowNumber = 1
        Me.CommandBar2.Size = New System.Drawing.Size(397, 23)
        Me.CommandBar2.TabIndex = 1
        Me.CommandBar2.TabStop = False
        Me.CommandBar2.Text = "Snippet Information"
        '
        'CommandBarLabelItem1
        '
        Me.CommandBarLabelItem1.Text = "Snippet Name"
        '
        'btnSnippetName
        '
        Me.btnSnippetName.ComboText = "New Snippet"
        Me.btnSnippetName.Text = Nothing
        Me.btnSnippetName.Width = 120
        '
        'CommandBarLabelItem2
        '
        Me.CommandBarLabelItem2.Text = "Category"
        '
        'btnCategory
        '
        Me.btnCategory.ComboText = ""
        Me.btnCategory.Text = Nothing
        Me.btnCategory.Width = 120
        '
        'CommandBar1
        '
        Me.CommandBar1.BackColor = System.Drawing.Color.Transparent
        Me.CommandBar1.CustomizeText = "&Customize Toolbar..."
        Me.CommandBar1.ID = 1487
        Me.CommandBar1.Items.AddRange(New NETXP.Controls.Bars.CommandBarItem() {Me.btnSaveSnippet, Me.btngrabSelection, Me.cmdClose})
        Me.CommandBar1.Location = New System.Drawing.Point(0, 0)
        Me.CommandBar1.Margins.Bottom = 1
        Me.CommandBar1.Margins.Left = 1
        Me.CommandBar1.Margins.Right = 1
        Me.CommandBar1.Margins.Top = 1
        Me.CommandBar1.Name = "CommandBar1"
        Me.CommandBar1.Size = New System.Drawing.Size(267, 25)
        Me.CommandBar1.TabIndex = 0
        Me.CommandBar1.TabStop = False
        Me.CommandBar1.Text = "Snippets"
        '
        'btnSaveSnippet
        '
        Me.btnSaveSnippet.Image = CType(resources.GetObject("btnSaveSnippet.Image"), System.Drawing.Image)
        Me.btnSaveSnippet.ShowText = True
        Me.btnSaveSnippet.Text = "Save Snippet"
        '
        'btngrabSelection
        '
        Me.btngrabSelection.Image = CType(resources.GetObject("btngrabSelection.Image"), System.Drawing.Image)
        Me.btngrabSelection.ShowText = True
        Me.btngrabSelection.Text = "Grab Selection"
        '
        'cmdClose
        '
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ShowText = True
        Me.cmdClose.Text = "Close"
        '
        'snippetsEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 326)
        Me.ControlBox = False
        Me.Controls.Add(Me.snippetCode)
        Me.Controls.Add(Me.commandBarDockLeft)
        Me.Controls.Add(Me.commandBarDockRight)
        Me.Controls.Add(Me.commandBarDockTop)
        Me.Controls.Add(Me.commandBarDockBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "snippetsEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Snippets Editor"
        Me.TopMost = True
        Me.commandBarDockTop.ResumeLayout(False)
        CType(Me.CommandBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
