Partial Class TasksEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
	Friend WithEvents btnSaveTask As Pelvatra.PowerTouch.PowerButton
	Friend WithEvents btnclose As Pelvatra.PowerTouch.PowerButton
	Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents TaskName As Compona.Windows.Forms.TextEditControl
	Friend WithEvents TaskPriority As Compona.Windows.Forms.ComboBoxControl
	Friend WithEvents TaskDetails As Compona.Windows.Forms.TextEditControl
	Friend WithEvents TaskCompletion As Compona.Windows.Forms.IntegerEditControl
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TasksEditor))
		Me.btnSaveTask = New Pelvatra.PowerTouch.PowerButton
		Me.btnclose = New Pelvatra.PowerTouch.PowerButton
		Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.TaskName = New Compona.Windows.Forms.TextEditControl
		Me.TaskPriority = New Compona.Windows.Forms.ComboBoxControl
		Me.TaskDetails = New Compona.Windows.Forms.TextEditControl
		Me.TaskCompletion = New Compona.Windows.Forms.IntegerEditControl
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnSaveTask
		'
		Me.btnSaveTask.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
		Me.btnSaveTask.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
		Me.btnSaveTask.Location = New System.Drawing.Point(8, 200)
		Me.btnSaveTask.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
		Me.btnSaveTask.Name = "btnSaveTask"
		Me.btnSaveTask.TabIndex = 12
		Me.btnSaveTask.Text = "Save Task"
		Me.btnSaveTask.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
		'
		'btnclose
		'
		Me.btnclose.BorderColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(60, Byte), CType(116, Byte))
		Me.btnclose.ClickSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
		Me.btnclose.Location = New System.Drawing.Point(360, 200)
		Me.btnclose.MouseInSound = Pelvatra.PowerTouch.PowerButtonEnum.asdClickSound.None
		Me.btnclose.Name = "btnclose"
		Me.btnclose.TabIndex = 13
		Me.btnclose.Text = "Cancel"
		Me.btnclose.XPColorScheme = Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.Blue
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.TaskName)
		Me.GroupBox1.Controls.Add(Me.TaskPriority)
		Me.GroupBox1.Controls.Add(Me.TaskDetails)
		Me.GroupBox1.Controls.Add(Me.TaskCompletion)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(440, 188)
		Me.GroupBox1.TabIndex = 14
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Task Editor"
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox1, True)
		'
		'TaskName
		'
		Me.TaskName.AutoSize = True
		Me.TaskName.BorderColor = System.Drawing.Color.FromArgb(CType(127, Byte), CType(158, Byte), CType(210, Byte))
		Me.TaskName.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle3D
		Me.TaskName.ButtonColor = System.Drawing.SystemColors.Control
		Me.TaskName.CustomBorder = False
		Me.TaskName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TaskName.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
		Me.TaskName.Location = New System.Drawing.Point(138, 16)
		Me.TaskName.MaxLength = 32767
		Me.TaskName.Multiline = False
		Me.TaskName.Name = "TaskName"
		Me.TaskName.ReadOnly = False
		Me.TaskName.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.TaskName.Size = New System.Drawing.Size(292, 20)
		Me.TaskName.Style = Compona.Drawing.ControlPaint.ControlStyle.Default
		Me.TaskName.TabIndex = 19
		Me.TaskName.Text = "New Task"
		Me.TaskName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.TaskName.TextAreaEnabled = True
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TaskName, True)
		'
		'TaskPriority
		'
		Me.TaskPriority.AllowNull = True
		Me.TaskPriority.AutoSize = True
		Me.TaskPriority.BlankChar = Global.Microsoft.VisualBasic.ChrW(95)
		Me.TaskPriority.BorderColor = System.Drawing.Color.FromArgb(CType(127, Byte), CType(158, Byte), CType(210, Byte))
		Me.TaskPriority.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle3D
		Me.TaskPriority.ButtonColor = System.Drawing.SystemColors.Control
		Me.TaskPriority.ClipMode = Compona.Windows.Forms.MaskedTextBox.TextFormat.None
		Me.TaskPriority.CustomBorder = False
		Me.TaskPriority.DisplayMember = ""
		Me.TaskPriority.DrawMode = System.Windows.Forms.DrawMode.Normal
		Me.TaskPriority.DropDownStyle = Compona.Windows.Forms.ComboBox.DropDownStyle.DropDownList
		Me.TaskPriority.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TaskPriority.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
		Me.TaskPriority.ImageList = Nothing
		Me.TaskPriority.ImageMember = Nothing
		Me.TaskPriority.ItemHeight = 13
		Me.TaskPriority.Items.Add("None")
		Me.TaskPriority.Items.Add("Low")
		Me.TaskPriority.Items.Add("Medium")
		Me.TaskPriority.Items.Add("High")
		Me.TaskPriority.Items.Add("Critical")
		Me.TaskPriority.Items.Add("Completed")
		Me.TaskPriority.Location = New System.Drawing.Point(138, 40)
		Me.TaskPriority.Mask = ""
		Me.TaskPriority.MaxItems = 8
		Me.TaskPriority.Multiline = False
		Me.TaskPriority.Name = "TaskPriority"
		Me.TaskPriority.NullString = "{null}"
		Me.TaskPriority.ReadOnly = False
		Me.TaskPriority.SelectedIndex = -1
		Me.TaskPriority.Size = New System.Drawing.Size(292, 20)
		Me.TaskPriority.Sorted = False
		Me.TaskPriority.Style = Compona.Drawing.ControlPaint.ControlStyle.Default
		Me.TaskPriority.TabIndex = 18
		Me.TaskPriority.Text = "None"
		Me.TaskPriority.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.TaskPriority.TextAreaEnabled = True
		Me.TaskPriority.ValueMember = ""
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TaskPriority, True)
		'
		'TaskDetails
		'
		Me.TaskDetails.AutoSize = True
		Me.TaskDetails.BorderColor = System.Drawing.Color.FromArgb(CType(127, Byte), CType(158, Byte), CType(210, Byte))
		Me.TaskDetails.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle3D
		Me.TaskDetails.ButtonColor = System.Drawing.SystemColors.Control
		Me.TaskDetails.CustomBorder = False
		Me.TaskDetails.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TaskDetails.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
		Me.TaskDetails.Location = New System.Drawing.Point(138, 88)
		Me.TaskDetails.MaxLength = 32767
		Me.TaskDetails.Multiline = True
		Me.TaskDetails.Name = "TaskDetails"
		Me.TaskDetails.ReadOnly = False
		Me.TaskDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TaskDetails.Size = New System.Drawing.Size(292, 92)
		Me.TaskDetails.Style = Compona.Drawing.ControlPaint.ControlStyle.Default
		Me.TaskDetails.TabIndex = 17
		Me.TaskDetails.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.TaskDetails.TextAreaEnabled = True
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TaskDetails, True)
		'
		'TaskCompletion
		'
		Me.TaskCompletion.AllowNull = True
		Me.TaskCompletion.AutoSize = True
		Me.TaskCompletion.BorderColor = System.Drawing.Color.FromArgb(CType(127, Byte), CType(158, Byte), CType(210, Byte))
		Me.TaskCompletion.BorderStyle = Compona.Windows.Forms.BorderStyle.FixedSingle3D
		Me.TaskCompletion.ButtonColor = System.Drawing.SystemColors.Control
		Me.TaskCompletion.CustomBorder = False
		Me.TaskCompletion.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TaskCompletion.FormatMode = Compona.Windows.Forms.FormatMode.String
		Me.TaskCompletion.GroupSize = 3
		Me.TaskCompletion.GroupSymbol = Global.Microsoft.VisualBasic.ChrW(160)
		Me.TaskCompletion.ImageAlign = Compona.Windows.Forms.ImageAlign.MiddleLeft
		Me.TaskCompletion.Increment = 1
		Me.TaskCompletion.Location = New System.Drawing.Point(138, 64)
		Me.TaskCompletion.MaxValue = 100
		Me.TaskCompletion.MinValue = 0
		Me.TaskCompletion.Multiline = False
		Me.TaskCompletion.Name = "TaskCompletion"
		Me.TaskCompletion.NegativeForeColor = System.Drawing.Color.Red
		Me.TaskCompletion.NegativeMode = Compona.Windows.Forms.NegativeMode.None
		Me.TaskCompletion.NullString = "{null}"
		Me.TaskCompletion.ReadOnly = False
		Me.TaskCompletion.ShowSpinButton = False
		Me.TaskCompletion.Size = New System.Drawing.Size(292, 20)
		Me.TaskCompletion.Style = Compona.Drawing.ControlPaint.ControlStyle.Default
		Me.TaskCompletion.TabIndex = 16
		Me.TaskCompletion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.TaskCompletion.TextAreaEnabled = True
		Me.TaskCompletion.Value = 0
		Me.TaskCompletion.ValuePostfix = ""
		Me.TaskCompletion.ValuePrefix = ""
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.TaskCompletion, True)
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(10, 68)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(126, 16)
		Me.Label4.TabIndex = 15
		Me.Label4.Text = "Completion"
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label4, True)
		'
		'Label3
		'
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(10, 92)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(112, 16)
		Me.Label3.TabIndex = 14
		Me.Label3.Text = "Details"
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label3, True)
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(10, 44)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(126, 16)
		Me.Label2.TabIndex = 13
		Me.Label2.Text = "Priority"
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label2, True)
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(10, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(126, 16)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "Name"
		Me.VisualStyleProvider1.SetVisualStyleSupport(Me.Label1, True)
		'
		'TasksEditor
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(454, 232)
		Me.ControlBox = False
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btnclose)
		Me.Controls.Add(Me.btnSaveTask)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "TasksEditor"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Tasks Editor"
		Me.TopMost = True
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
