Partial Public Class ftpBrowser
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Ftp1 As DevPower.Net.Ftp
    Friend WithEvents PowerButton1 As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents transfered As System.Windows.Forms.Label
    Friend WithEvents filelist As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ftpBrowser))
        Me.Ftp1 = New DevPower.Net.Ftp(Me.components)
        Me.PowerButton1 = New Pelvatra.PowerTouch.PowerButton
        Me.transfered = New System.Windows.Forms.Label
        Me.filelist = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Ftp1
        '
        Me.Ftp1.Passive = False
        Me.Ftp1.Server = ""
        '
        'PowerButton1
        '
        Me.PowerButton1.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
        Me.PowerButton1.ClickSound = CType(0, Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound)
        Me.PowerButton1.Location = New System.Drawing.Point(208, 240)
        Me.PowerButton1.MouseInSound = CType(0, Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound)
        Me.PowerButton1.Name = "PowerButton1"
        Me.PowerButton1.Size = New System.Drawing.Size(80, 24)
        Me.PowerButton1.TabIndex = 1
        Me.PowerButton1.Text = "Select"
        Me.PowerButton1.XPColorScheme = CType(0, Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme)
        '
        'transfered
        '
        Me.transfered.Location = New System.Drawing.Point(8, 248)
        Me.transfered.Name = "transfered"
        Me.transfered.Size = New System.Drawing.Size(184, 16)
        Me.transfered.TabIndex = 2
        Me.transfered.Text = "/"
        '
        'filelist
        '
        Me.filelist.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.filelist.FullRowSelect = True
        Me.filelist.Location = New System.Drawing.Point(8, 40)
        Me.filelist.MultiSelect = False
        Me.filelist.Name = "filelist"
        Me.filelist.Size = New System.Drawing.Size(280, 192)
        Me.filelist.TabIndex = 3
        Me.filelist.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Folder"
        Me.ColumnHeader1.Width = 174
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Path"
        Me.ColumnHeader2.Width = 101
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 32)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Locate the remote folder you like to upload files to for this project."
        '
        'ftpBrowser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 270)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.filelist)
        Me.Controls.Add(Me.transfered)
        Me.Controls.Add(Me.PowerButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ftpBrowser"
        Me.Text = "Select Remote Folder"
        Me.ResumeLayout(False)

    End Sub

End Class
