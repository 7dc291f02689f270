Partial Class incrementalPaste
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ipElement As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ipStartsAt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ipIncrement As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider
    Friend WithEvents Button2 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(incrementalPaste))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ipElement = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ipStartsAt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ipIncrement = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
        Me.Button2 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(496, 176)
        Me.Panel1.TabIndex = 1
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Panel1, True)
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(496, 176)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = ""
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TextBox1, True)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 196)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Numeric Element:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label1, True)
        '
        'ipElement
        '
        Me.ipElement.Location = New System.Drawing.Point(104, 192)
        Me.ipElement.Name = "ipElement"
        Me.ipElement.Size = New System.Drawing.Size(116, 21)
        Me.ipElement.TabIndex = 3
        Me.ipElement.Text = "Select Element..."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(236, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Starts at:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label2, True)
        '
        'ipStartsAt
        '
        Me.ipStartsAt.Location = New System.Drawing.Point(296, 192)
        Me.ipStartsAt.Name = "ipStartsAt"
        Me.ipStartsAt.Size = New System.Drawing.Size(56, 20)
        Me.ipStartsAt.TabIndex = 5
        Me.ipStartsAt.Text = "1"
        Me.ipStartsAt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ipStartsAt, True)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(364, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Increases by:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label3, True)
        '
        'ipIncrement
        '
        Me.ipIncrement.Location = New System.Drawing.Point(448, 192)
        Me.ipIncrement.Name = "ipIncrement"
        Me.ipIncrement.Size = New System.Drawing.Size(56, 20)
        Me.ipIncrement.TabIndex = 7
        Me.ipIncrement.Text = "1"
        Me.ipIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.ipIncrement, True)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(168, 224)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 23)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Apply and use"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Button1, True)
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(276, 224)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 23)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Cancel"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Button2, True)
        '
        'incrementalPaste
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 256)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ipIncrement)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ipStartsAt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ipElement)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "incrementalPaste"
        Me.Text = "Incremental Paste Editor"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
