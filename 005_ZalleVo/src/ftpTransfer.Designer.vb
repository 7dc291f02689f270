Partial Public Class ftpTransfer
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents localFilename As System.Windows.Forms.Label
    Friend WithEvents remoteFilename As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents transfered As System.Windows.Forms.Label
    Friend WithEvents btnCancel As Pelvatra.PowerTouch.PowerButton
    Friend WithEvents Ftp1 As DevPower.Net.Ftp
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider
    Friend WithEvents selfClose As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ftpTransfer))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.transfered = New System.Windows.Forms.Label
        Me.remoteFilename = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.localFilename = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New Pelvatra.PowerTouch.PowerButton
        Me.Ftp1 = New DevPower.Net.Ftp(Me.components)
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
        Me.selfClose = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.transfered)
        Me.GroupBox1.Controls.Add(Me.remoteFilename)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.localFilename)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 120)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Uploading File"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox1, True)
        '
        'transfered
        '
        Me.transfered.Location = New System.Drawing.Point(12, 80)
        Me.transfered.Name = "transfered"
        Me.transfered.Size = New System.Drawing.Size(324, 36)
        Me.transfered.TabIndex = 5
        Me.transfered.Text = "1024/1024Kb"
        Me.transfered.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.transfered, True)
        '
        'remoteFilename
        '
        Me.remoteFilename.AutoSize = True
        Me.remoteFilename.Location = New System.Drawing.Point(100, 36)
        Me.remoteFilename.Name = "remoteFilename"
        Me.remoteFilename.Size = New System.Drawing.Size(19, 16)
        Me.remoteFilename.TabIndex = 4
        Me.remoteFilename.Text = "file"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.remoteFilename, True)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Remote Folder:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label3, True)
        '
        'localFilename
        '
        Me.localFilename.AutoSize = True
        Me.localFilename.Location = New System.Drawing.Point(100, 20)
        Me.localFilename.Name = "localFilename"
        Me.localFilename.Size = New System.Drawing.Size(19, 16)
        Me.localFilename.TabIndex = 2
        Me.localFilename.Text = "file"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.localFilename, True)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Local File:"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label1, True)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 60)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(328, 16)
        Me.ProgressBar1.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.btnCancel.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(128, 128)
        Me.btnCancel.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
        '
        'Ftp1
        '
        Me.Ftp1.Passive = False
        Me.Ftp1.Server = ""
        '
        'selfClose
        '
        Me.selfClose.Interval = 1000
        '
        'ftpTransfer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(352, 156)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ftpTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FTP Save"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
