<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMotorClone
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _MotorToCheck_7 As System.Windows.Forms.CheckBox
	Public WithEvents _MotorToCheck_6 As System.Windows.Forms.CheckBox
	Public WithEvents _MotorToCheck_5 As System.Windows.Forms.CheckBox
	Public WithEvents _MotorToCheck_4 As System.Windows.Forms.CheckBox
	Public WithEvents _MotorToCheck_3 As System.Windows.Forms.CheckBox
	Public WithEvents _MotorToCheck_2 As System.Windows.Forms.CheckBox
	Public WithEvents _MotorToCheck_1 As System.Windows.Forms.CheckBox
	Public WithEvents _MotorToCheck_0 As System.Windows.Forms.CheckBox
	Public WithEvents ToFrame As System.Windows.Forms.GroupBox
	Public WithEvents _MotorFromOption_4 As System.Windows.Forms.RadioButton
	Public WithEvents _MotorFromOption_5 As System.Windows.Forms.RadioButton
	Public WithEvents _MotorFromOption_6 As System.Windows.Forms.RadioButton
	Public WithEvents _MotorFromOption_7 As System.Windows.Forms.RadioButton
	Public WithEvents _MotorFromOption_3 As System.Windows.Forms.RadioButton
	Public WithEvents _MotorFromOption_2 As System.Windows.Forms.RadioButton
	Public WithEvents _MotorFromOption_1 As System.Windows.Forms.RadioButton
	Public WithEvents _MotorFromOption_0 As System.Windows.Forms.RadioButton
	Public WithEvents FromFrame As System.Windows.Forms.GroupBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents MotorFromOption As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents MotorToCheck As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMotorClone))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ToFrame = New System.Windows.Forms.GroupBox
		Me._MotorToCheck_7 = New System.Windows.Forms.CheckBox
		Me._MotorToCheck_6 = New System.Windows.Forms.CheckBox
		Me._MotorToCheck_5 = New System.Windows.Forms.CheckBox
		Me._MotorToCheck_4 = New System.Windows.Forms.CheckBox
		Me._MotorToCheck_3 = New System.Windows.Forms.CheckBox
		Me._MotorToCheck_2 = New System.Windows.Forms.CheckBox
		Me._MotorToCheck_1 = New System.Windows.Forms.CheckBox
		Me._MotorToCheck_0 = New System.Windows.Forms.CheckBox
		Me.FromFrame = New System.Windows.Forms.GroupBox
		Me._MotorFromOption_4 = New System.Windows.Forms.RadioButton
		Me._MotorFromOption_5 = New System.Windows.Forms.RadioButton
		Me._MotorFromOption_6 = New System.Windows.Forms.RadioButton
		Me._MotorFromOption_7 = New System.Windows.Forms.RadioButton
		Me._MotorFromOption_3 = New System.Windows.Forms.RadioButton
		Me._MotorFromOption_2 = New System.Windows.Forms.RadioButton
		Me._MotorFromOption_1 = New System.Windows.Forms.RadioButton
		Me._MotorFromOption_0 = New System.Windows.Forms.RadioButton
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.Line3 = New System.Windows.Forms.Label
		Me.Line2 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me.MotorFromOption = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.MotorToCheck = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.ToFrame.SuspendLayout()
		Me.FromFrame.SuspendLayout()
		Me.SuspendLayout()
		ToolTip1.Active = True
		CType(Me.MotorFromOption, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MotorToCheck, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Clone Motor Information"
		Me.ClientSize = New System.Drawing.Size(364, 318)
		Me.Location = New System.Drawing.Point(184, 251)
		Me.Icon = CType(resources.GetObject("frmMotorClone.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmMotorClone"
		Me.ToFrame.Text = "To :"
		Me.ToFrame.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToFrame.Size = New System.Drawing.Size(105, 289)
		Me.ToFrame.Location = New System.Drawing.Point(152, 8)
		Me.ToFrame.TabIndex = 3
		Me.ToFrame.BackColor = System.Drawing.SystemColors.Control
		Me.ToFrame.Enabled = True
		Me.ToFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ToFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ToFrame.Visible = True
		Me.ToFrame.Name = "ToFrame"
		Me._MotorToCheck_7.Text = "Motor 8"
		Me._MotorToCheck_7.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_7.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_7.Location = New System.Drawing.Point(8, 248)
		Me._MotorToCheck_7.TabIndex = 19
		Me._MotorToCheck_7.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_7.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_7.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_7.CausesValidation = True
		Me._MotorToCheck_7.Enabled = True
		Me._MotorToCheck_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_7.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_7.TabStop = True
		Me._MotorToCheck_7.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_7.Visible = True
		Me._MotorToCheck_7.Name = "_MotorToCheck_7"
		Me._MotorToCheck_6.Text = "Motor 7"
		Me._MotorToCheck_6.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_6.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_6.Location = New System.Drawing.Point(8, 216)
		Me._MotorToCheck_6.TabIndex = 18
		Me._MotorToCheck_6.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_6.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_6.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_6.CausesValidation = True
		Me._MotorToCheck_6.Enabled = True
		Me._MotorToCheck_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_6.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_6.TabStop = True
		Me._MotorToCheck_6.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_6.Visible = True
		Me._MotorToCheck_6.Name = "_MotorToCheck_6"
		Me._MotorToCheck_5.Text = "Motor 6"
		Me._MotorToCheck_5.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_5.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_5.Location = New System.Drawing.Point(8, 184)
		Me._MotorToCheck_5.TabIndex = 17
		Me._MotorToCheck_5.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_5.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_5.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_5.CausesValidation = True
		Me._MotorToCheck_5.Enabled = True
		Me._MotorToCheck_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_5.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_5.TabStop = True
		Me._MotorToCheck_5.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_5.Visible = True
		Me._MotorToCheck_5.Name = "_MotorToCheck_5"
		Me._MotorToCheck_4.Text = "Motor 5"
		Me._MotorToCheck_4.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_4.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_4.Location = New System.Drawing.Point(8, 152)
		Me._MotorToCheck_4.TabIndex = 16
		Me._MotorToCheck_4.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_4.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_4.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_4.CausesValidation = True
		Me._MotorToCheck_4.Enabled = True
		Me._MotorToCheck_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_4.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_4.TabStop = True
		Me._MotorToCheck_4.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_4.Visible = True
		Me._MotorToCheck_4.Name = "_MotorToCheck_4"
		Me._MotorToCheck_3.Text = "Motor 4"
		Me._MotorToCheck_3.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_3.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_3.Location = New System.Drawing.Point(8, 120)
		Me._MotorToCheck_3.TabIndex = 7
		Me._MotorToCheck_3.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_3.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_3.CausesValidation = True
		Me._MotorToCheck_3.Enabled = True
		Me._MotorToCheck_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_3.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_3.TabStop = True
		Me._MotorToCheck_3.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_3.Visible = True
		Me._MotorToCheck_3.Name = "_MotorToCheck_3"
		Me._MotorToCheck_2.Text = "Motor 3"
		Me._MotorToCheck_2.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_2.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_2.Location = New System.Drawing.Point(8, 88)
		Me._MotorToCheck_2.TabIndex = 6
		Me._MotorToCheck_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_2.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_2.CausesValidation = True
		Me._MotorToCheck_2.Enabled = True
		Me._MotorToCheck_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_2.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_2.TabStop = True
		Me._MotorToCheck_2.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_2.Visible = True
		Me._MotorToCheck_2.Name = "_MotorToCheck_2"
		Me._MotorToCheck_1.Text = "Motor 2"
		Me._MotorToCheck_1.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_1.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_1.Location = New System.Drawing.Point(8, 56)
		Me._MotorToCheck_1.TabIndex = 5
		Me._MotorToCheck_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_1.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_1.CausesValidation = True
		Me._MotorToCheck_1.Enabled = True
		Me._MotorToCheck_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_1.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_1.TabStop = True
		Me._MotorToCheck_1.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_1.Visible = True
		Me._MotorToCheck_1.Name = "_MotorToCheck_1"
		Me._MotorToCheck_0.Text = "Motor 1"
		Me._MotorToCheck_0.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorToCheck_0.Size = New System.Drawing.Size(81, 17)
		Me._MotorToCheck_0.Location = New System.Drawing.Point(8, 24)
		Me._MotorToCheck_0.TabIndex = 4
		Me._MotorToCheck_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorToCheck_0.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me._MotorToCheck_0.BackColor = System.Drawing.SystemColors.Control
		Me._MotorToCheck_0.CausesValidation = True
		Me._MotorToCheck_0.Enabled = True
		Me._MotorToCheck_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorToCheck_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorToCheck_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorToCheck_0.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorToCheck_0.TabStop = True
		Me._MotorToCheck_0.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me._MotorToCheck_0.Visible = True
		Me._MotorToCheck_0.Name = "_MotorToCheck_0"
		Me.FromFrame.Text = "From :"
		Me.FromFrame.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FromFrame.Size = New System.Drawing.Size(105, 289)
		Me.FromFrame.Location = New System.Drawing.Point(8, 8)
		Me.FromFrame.TabIndex = 2
		Me.FromFrame.BackColor = System.Drawing.SystemColors.Control
		Me.FromFrame.Enabled = True
		Me.FromFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FromFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FromFrame.Visible = True
		Me.FromFrame.Name = "FromFrame"
		Me._MotorFromOption_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_4.Text = "Motor 5"
		Me._MotorFromOption_4.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_4.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_4.Location = New System.Drawing.Point(8, 152)
		Me._MotorFromOption_4.TabIndex = 15
		Me._MotorFromOption_4.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_4.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_4.CausesValidation = True
		Me._MotorFromOption_4.Enabled = True
		Me._MotorFromOption_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_4.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_4.TabStop = True
		Me._MotorFromOption_4.Checked = False
		Me._MotorFromOption_4.Visible = True
		Me._MotorFromOption_4.Name = "_MotorFromOption_4"
		Me._MotorFromOption_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_5.Text = "Motor 6"
		Me._MotorFromOption_5.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_5.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_5.Location = New System.Drawing.Point(8, 184)
		Me._MotorFromOption_5.TabIndex = 14
		Me._MotorFromOption_5.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_5.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_5.CausesValidation = True
		Me._MotorFromOption_5.Enabled = True
		Me._MotorFromOption_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_5.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_5.TabStop = True
		Me._MotorFromOption_5.Checked = False
		Me._MotorFromOption_5.Visible = True
		Me._MotorFromOption_5.Name = "_MotorFromOption_5"
		Me._MotorFromOption_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_6.Text = "Motor 7"
		Me._MotorFromOption_6.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_6.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_6.Location = New System.Drawing.Point(8, 216)
		Me._MotorFromOption_6.TabIndex = 13
		Me._MotorFromOption_6.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_6.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_6.CausesValidation = True
		Me._MotorFromOption_6.Enabled = True
		Me._MotorFromOption_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_6.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_6.TabStop = True
		Me._MotorFromOption_6.Checked = False
		Me._MotorFromOption_6.Visible = True
		Me._MotorFromOption_6.Name = "_MotorFromOption_6"
		Me._MotorFromOption_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_7.Text = "Motor 8"
		Me._MotorFromOption_7.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_7.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_7.Location = New System.Drawing.Point(8, 248)
		Me._MotorFromOption_7.TabIndex = 12
		Me._MotorFromOption_7.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_7.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_7.CausesValidation = True
		Me._MotorFromOption_7.Enabled = True
		Me._MotorFromOption_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_7.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_7.TabStop = True
		Me._MotorFromOption_7.Checked = False
		Me._MotorFromOption_7.Visible = True
		Me._MotorFromOption_7.Name = "_MotorFromOption_7"
		Me._MotorFromOption_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_3.Text = "Motor 4"
		Me._MotorFromOption_3.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_3.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_3.Location = New System.Drawing.Point(8, 120)
		Me._MotorFromOption_3.TabIndex = 11
		Me._MotorFromOption_3.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_3.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_3.CausesValidation = True
		Me._MotorFromOption_3.Enabled = True
		Me._MotorFromOption_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_3.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_3.TabStop = True
		Me._MotorFromOption_3.Checked = False
		Me._MotorFromOption_3.Visible = True
		Me._MotorFromOption_3.Name = "_MotorFromOption_3"
		Me._MotorFromOption_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_2.Text = "Motor 3"
		Me._MotorFromOption_2.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_2.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_2.Location = New System.Drawing.Point(8, 88)
		Me._MotorFromOption_2.TabIndex = 10
		Me._MotorFromOption_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_2.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_2.CausesValidation = True
		Me._MotorFromOption_2.Enabled = True
		Me._MotorFromOption_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_2.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_2.TabStop = True
		Me._MotorFromOption_2.Checked = False
		Me._MotorFromOption_2.Visible = True
		Me._MotorFromOption_2.Name = "_MotorFromOption_2"
		Me._MotorFromOption_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_1.Text = "Motor 2"
		Me._MotorFromOption_1.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_1.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_1.Location = New System.Drawing.Point(8, 56)
		Me._MotorFromOption_1.TabIndex = 9
		Me._MotorFromOption_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_1.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_1.CausesValidation = True
		Me._MotorFromOption_1.Enabled = True
		Me._MotorFromOption_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_1.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_1.TabStop = True
		Me._MotorFromOption_1.Checked = False
		Me._MotorFromOption_1.Visible = True
		Me._MotorFromOption_1.Name = "_MotorFromOption_1"
		Me._MotorFromOption_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_0.Text = "Motor 1"
		Me._MotorFromOption_0.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFromOption_0.Size = New System.Drawing.Size(81, 17)
		Me._MotorFromOption_0.Location = New System.Drawing.Point(8, 24)
		Me._MotorFromOption_0.TabIndex = 8
		Me._MotorFromOption_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._MotorFromOption_0.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFromOption_0.CausesValidation = True
		Me._MotorFromOption_0.Enabled = True
		Me._MotorFromOption_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._MotorFromOption_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorFromOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFromOption_0.Appearance = System.Windows.Forms.Appearance.Normal
		Me._MotorFromOption_0.TabStop = True
		Me._MotorFromOption_0.Checked = False
		Me._MotorFromOption_0.Visible = True
		Me._MotorFromOption_0.Name = "_MotorFromOption_0"
		Me.CancelButton_Renamed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton_Renamed.Text = "Cancel"
		Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
		Me.CancelButton_Renamed.Location = New System.Drawing.Point(272, 40)
		Me.CancelButton_Renamed.TabIndex = 1
		Me.CancelButton_Renamed.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.CausesValidation = True
		Me.CancelButton_Renamed.Enabled = True
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelButton_Renamed.TabStop = True
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.OKButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.OKButton.Text = "OK"
		Me.OKButton.Size = New System.Drawing.Size(81, 25)
		Me.OKButton.Location = New System.Drawing.Point(272, 8)
		Me.OKButton.TabIndex = 0
		Me.OKButton.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OKButton.BackColor = System.Drawing.SystemColors.Control
		Me.OKButton.CausesValidation = True
		Me.OKButton.Enabled = True
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKButton.TabStop = True
		Me.OKButton.Name = "OKButton"
		Me.Label1.Text = "The Cloning will copy your Motor and Amp Information. The tuning steps will still " & _
			"have to be performed to run the motor."
		Me.Label1.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Red
		Me.Label1.Size = New System.Drawing.Size(89, 217)
		Me.Label1.Location = New System.Drawing.Point(264, 80)
		Me.Label1.TabIndex = 20
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Enabled = True
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Line3.Visible = True
		Me.Line3.BackColor = System.Drawing.Color.Red
		Me.Line3.ForeColor = System.Drawing.Color.Black
		Me.Line3.Location = New System.Drawing.Point(136, 160)
		Me.Line3.Size = New System.Drawing.Size(8, 8)
		Me.Line3.Text = "Line3"
		Me.Line3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Line3.Name = "Line3"
		Me.Line2.Visible = True
		Me.Line2.BackColor = System.Drawing.Color.Red
		Me.Line2.ForeColor = System.Drawing.Color.Black
		Me.Line2.Location = New System.Drawing.Point(136, 152)
		Me.Line2.Size = New System.Drawing.Size(8, 8)
		Me.Line2.Text = "Line2"
		Me.Line2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Line2.Name = "Line2"
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Visible = True
		Me.Line1.Location = New System.Drawing.Point(120, 160)
		Me.Line1.Size = New System.Drawing.Size(24, 1)
		Me.Line1.Name = "Line1"
		Me.Controls.Add(ToFrame)
		Me.Controls.Add(FromFrame)
		Me.Controls.Add(CancelButton_Renamed)
		Me.Controls.Add(OKButton)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Line3)
		Me.Controls.Add(Line2)
		Me.Controls.Add(Line1)
		Me.ToFrame.Controls.Add(_MotorToCheck_7)
		Me.ToFrame.Controls.Add(_MotorToCheck_6)
		Me.ToFrame.Controls.Add(_MotorToCheck_5)
		Me.ToFrame.Controls.Add(_MotorToCheck_4)
		Me.ToFrame.Controls.Add(_MotorToCheck_3)
		Me.ToFrame.Controls.Add(_MotorToCheck_2)
		Me.ToFrame.Controls.Add(_MotorToCheck_1)
		Me.ToFrame.Controls.Add(_MotorToCheck_0)
		Me.FromFrame.Controls.Add(_MotorFromOption_4)
		Me.FromFrame.Controls.Add(_MotorFromOption_5)
		Me.FromFrame.Controls.Add(_MotorFromOption_6)
		Me.FromFrame.Controls.Add(_MotorFromOption_7)
		Me.FromFrame.Controls.Add(_MotorFromOption_3)
		Me.FromFrame.Controls.Add(_MotorFromOption_2)
		Me.FromFrame.Controls.Add(_MotorFromOption_1)
		Me.FromFrame.Controls.Add(_MotorFromOption_0)
		Me.MotorFromOption.SetIndex(_MotorFromOption_4, CType(4, Short))
		Me.MotorFromOption.SetIndex(_MotorFromOption_5, CType(5, Short))
		Me.MotorFromOption.SetIndex(_MotorFromOption_6, CType(6, Short))
		Me.MotorFromOption.SetIndex(_MotorFromOption_7, CType(7, Short))
		Me.MotorFromOption.SetIndex(_MotorFromOption_3, CType(3, Short))
		Me.MotorFromOption.SetIndex(_MotorFromOption_2, CType(2, Short))
		Me.MotorFromOption.SetIndex(_MotorFromOption_1, CType(1, Short))
		Me.MotorFromOption.SetIndex(_MotorFromOption_0, CType(0, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_7, CType(7, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_6, CType(6, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_5, CType(5, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_4, CType(4, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_3, CType(3, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_2, CType(2, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_1, CType(1, Short))
		Me.MotorToCheck.SetIndex(_MotorToCheck_0, CType(0, Short))
		CType(Me.MotorToCheck, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MotorFromOption, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ToFrame.ResumeLayout(False)
		Me.FromFrame.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
