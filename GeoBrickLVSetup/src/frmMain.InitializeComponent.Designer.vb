Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.PTCommand = New System.Windows.Forms.Button
		Me._MotorFrame_7 = New System.Windows.Forms.GroupBox
		Me._MotorImage_7 = New System.Windows.Forms.Button
		Me._FlagCommand_7 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_7 = New System.Windows.Forms.Button
		Me._PhasingPIDCommand_7 = New System.Windows.Forms.Button
		Me._MotorFrame_6 = New System.Windows.Forms.GroupBox
		Me._MotorImage_6 = New System.Windows.Forms.Button
		Me._FlagCommand_6 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_6 = New System.Windows.Forms.Button
		Me._PhasingPIDCommand_6 = New System.Windows.Forms.Button
		Me._MotorFrame_5 = New System.Windows.Forms.GroupBox
		Me._MotorImage_5 = New System.Windows.Forms.Button
		Me._FlagCommand_5 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_5 = New System.Windows.Forms.Button
		Me._PhasingPIDCommand_5 = New System.Windows.Forms.Button
		Me._MotorFrame_4 = New System.Windows.Forms.GroupBox
		Me._MotorImage_4 = New System.Windows.Forms.Button
		Me._FlagCommand_4 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_4 = New System.Windows.Forms.Button
		Me._PhasingPIDCommand_4 = New System.Windows.Forms.Button
		Me.CopyMotorCommand = New System.Windows.Forms.Button
		Me._MotorFrame_3 = New System.Windows.Forms.GroupBox
		Me._PhasingPIDCommand_3 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_3 = New System.Windows.Forms.Button
		Me._FlagCommand_3 = New System.Windows.Forms.Button
		Me._MotorImage_3 = New System.Windows.Forms.Button
		Me._MotorFrame_2 = New System.Windows.Forms.GroupBox
		Me._PhasingPIDCommand_2 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_2 = New System.Windows.Forms.Button
		Me._FlagCommand_2 = New System.Windows.Forms.Button
		Me._MotorImage_2 = New System.Windows.Forms.Button
		Me._MotorFrame_1 = New System.Windows.Forms.GroupBox
		Me._PhasingPIDCommand_1 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_1 = New System.Windows.Forms.Button
		Me._FlagCommand_1 = New System.Windows.Forms.Button
		Me._MotorImage_1 = New System.Windows.Forms.Button
		Me._MotorFrame_0 = New System.Windows.Forms.GroupBox
		Me._PhasingPIDCommand_0 = New System.Windows.Forms.Button
		Me._VoltageTestCommand_0 = New System.Windows.Forms.Button
		Me._FlagCommand_0 = New System.Windows.Forms.Button
		Me._MotorImage_0 = New System.Windows.Forms.Button
		Me.SaveCommand = New System.Windows.Forms.Button
		Me.FrameSevenSeg = New System.Windows.Forms.Panel
		Me.DotLine2 = New System.Windows.Forms.Label
		Me.DotLine1 = New System.Windows.Forms.Label
		Me.LineV4 = New System.Windows.Forms.Label
		Me.LineV3 = New System.Windows.Forms.Label
		Me.LineV2 = New System.Windows.Forms.Label
		Me.LineV1 = New System.Windows.Forms.Label
		Me.LineH1 = New System.Windows.Forms.Label
		Me.LineH3 = New System.Windows.Forms.Label
		Me.LineH2 = New System.Windows.Forms.Label
		Me.HeartBTimer = New System.Windows.Forms.Timer(components)
		Me._ClosedLoopFrame_3 = New System.Windows.Forms.GroupBox
		Me._ClosedLoopCommand_3 = New System.Windows.Forms.Button
		Me._ClosedLoopFrame_2 = New System.Windows.Forms.GroupBox
		Me._ClosedLoopCommand_2 = New System.Windows.Forms.Button
		Me._ClosedLoopFrame_1 = New System.Windows.Forms.GroupBox
		Me._ClosedLoopCommand_1 = New System.Windows.Forms.Button
		Me._ClosedLoopFrame_0 = New System.Windows.Forms.GroupBox
		Me._ClosedLoopCommand_0 = New System.Windows.Forms.Button
		Me._OpenLoopFrame_3 = New System.Windows.Forms.GroupBox
		Me._OpenLoopCommand_3 = New System.Windows.Forms.Button
		Me._OpenLoopFrame_2 = New System.Windows.Forms.GroupBox
		Me._OpenLoopCommand_2 = New System.Windows.Forms.Button
		Me._OpenLoopFrame_1 = New System.Windows.Forms.GroupBox
		Me._OpenLoopCommand_1 = New System.Windows.Forms.Button
		Me._OpenLoopFrame_0 = New System.Windows.Forms.GroupBox
		Me._OpenLoopCommand_0 = New System.Windows.Forms.Button
		Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
		Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
		Me.ControllerFrame = New System.Windows.Forms.GroupBox
		Me.UsrPWMFreqText = New System.Windows.Forms.TextBox
		Me.BusVoltText = New System.Windows.Forms.TextBox
		Me.ServoFreqCombo = New System.Windows.Forms.ComboBox
		Me.PhaseFreqCombo = New System.Windows.Forms.ComboBox
		Me.PWMFreqCombo = New System.Windows.Forms.ComboBox
		Me.UsrPWMkHzLabel = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.ModelLabel = New System.Windows.Forms.Label
		Me.NoteLabel = New System.Windows.Forms.Label
		Me.InstrLabel = New System.Windows.Forms.Label
		Me.ControllerImage = New System.Windows.Forms.PictureBox
		Me.ACDCOption = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.ClosedLoopCommand = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.ClosedLoopFrame = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.FlagCommand = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.MotorFrame = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.MotorImage = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.OpenLoopCommand = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.OpenLoopFrame = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.PhasingPIDCommand = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.VoltageTestCommand = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileUploadConfigMnu = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileDownldConfigMnu = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLoadProject = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSaveProject = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsMenu = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
		Me.ClearFault = New System.Windows.Forms.Button()
		Me.Suggestion = New System.Windows.Forms.Label()
		Me._MotorFrame_7.SuspendLayout()
		Me._MotorFrame_6.SuspendLayout()
		Me._MotorFrame_5.SuspendLayout()
		Me._MotorFrame_4.SuspendLayout()
		Me._MotorFrame_3.SuspendLayout()
		Me._MotorFrame_2.SuspendLayout()
		Me._MotorFrame_1.SuspendLayout()
		Me._MotorFrame_0.SuspendLayout()
		Me.FrameSevenSeg.SuspendLayout()
		Me._ClosedLoopFrame_3.SuspendLayout()
		Me._ClosedLoopFrame_2.SuspendLayout()
		Me._ClosedLoopFrame_1.SuspendLayout()
		Me._ClosedLoopFrame_0.SuspendLayout()
		Me._OpenLoopFrame_3.SuspendLayout()
		Me._OpenLoopFrame_2.SuspendLayout()
		Me._OpenLoopFrame_1.SuspendLayout()
		Me._OpenLoopFrame_0.SuspendLayout()
		Me.ControllerFrame.SuspendLayout()
		CType(Me.ControllerImage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ACDCOption, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ClosedLoopCommand, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ClosedLoopFrame, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.FlagCommand, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MotorFrame, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MotorImage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.OpenLoopCommand, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.OpenLoopFrame, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PhasingPIDCommand, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.VoltageTestCommand, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		'
		'PTCommand
		'
		Me.PTCommand.BackColor = System.Drawing.SystemColors.Control
		Me.PTCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.PTCommand.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PTCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PTCommand.Location = New System.Drawing.Point(648, 624)
		Me.PTCommand.Name = "PTCommand"
		Me.PTCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PTCommand.Size = New System.Drawing.Size(129, 33)
		Me.PTCommand.TabIndex = 75
		Me.PTCommand.Text = "PMAC Tuning Pro 2"
		Me.PTCommand.UseVisualStyleBackColor = False
		Me.PTCommand.Visible = False
		'
		'_MotorFrame_7
		'
		Me._MotorFrame_7.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_7.Controls.Add(Me._MotorImage_7)
		Me._MotorFrame_7.Controls.Add(Me._FlagCommand_7)
		Me._MotorFrame_7.Controls.Add(Me._VoltageTestCommand_7)
		Me._MotorFrame_7.Controls.Add(Me._PhasingPIDCommand_7)
		Me._MotorFrame_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_7.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_7, CType(7, Short))
		Me._MotorFrame_7.Location = New System.Drawing.Point(184, 616)
		Me._MotorFrame_7.Name = "_MotorFrame_7"
		Me._MotorFrame_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_7.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_7.TabIndex = 70
		Me._MotorFrame_7.TabStop = False
		Me._MotorFrame_7.Text = "Motor 8"
		'
		'_MotorImage_7
		'
		Me._MotorImage_7.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_7, CType(7, Short))
		Me._MotorImage_7.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_7.Name = "_MotorImage_7"
		Me._MotorImage_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_7.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_7.TabIndex = 74
		Me._MotorImage_7.Text = "Motor Info Step"
		Me._MotorImage_7.UseVisualStyleBackColor = False
		'
		'_FlagCommand_7
		'
		Me._FlagCommand_7.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_7, CType(7, Short))
		Me._FlagCommand_7.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_7.Name = "_FlagCommand_7"
		Me._FlagCommand_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_7.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_7.TabIndex = 73
		Me._FlagCommand_7.Text = "Feedback"
		Me._FlagCommand_7.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_7
		'
		Me._VoltageTestCommand_7.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_7, CType(7, Short))
		Me._VoltageTestCommand_7.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_7.Name = "_VoltageTestCommand_7"
		Me._VoltageTestCommand_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_7.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_7.TabIndex = 72
		Me._VoltageTestCommand_7.Text = "Voltage Tests"
		Me._VoltageTestCommand_7.UseVisualStyleBackColor = False
		'
		'_PhasingPIDCommand_7
		'
		Me._PhasingPIDCommand_7.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_7, CType(7, Short))
		Me._PhasingPIDCommand_7.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_7.Name = "_PhasingPIDCommand_7"
		Me._PhasingPIDCommand_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_7.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_7.TabIndex = 71
		Me._PhasingPIDCommand_7.Text = "Phasing And PID"
		Me._PhasingPIDCommand_7.UseVisualStyleBackColor = False
		'
		'_MotorFrame_6
		'
		Me._MotorFrame_6.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_6.Controls.Add(Me._MotorImage_6)
		Me._MotorFrame_6.Controls.Add(Me._FlagCommand_6)
		Me._MotorFrame_6.Controls.Add(Me._VoltageTestCommand_6)
		Me._MotorFrame_6.Controls.Add(Me._PhasingPIDCommand_6)
		Me._MotorFrame_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_6.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_6, CType(6, Short))
		Me._MotorFrame_6.Location = New System.Drawing.Point(184, 560)
		Me._MotorFrame_6.Name = "_MotorFrame_6"
		Me._MotorFrame_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_6.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_6.TabIndex = 65
		Me._MotorFrame_6.TabStop = False
		Me._MotorFrame_6.Text = "Motor 7"
		'
		'_MotorImage_6
		'
		Me._MotorImage_6.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_6, CType(6, Short))
		Me._MotorImage_6.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_6.Name = "_MotorImage_6"
		Me._MotorImage_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_6.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_6.TabIndex = 69
		Me._MotorImage_6.Text = "Motor Info Step"
		Me._MotorImage_6.UseVisualStyleBackColor = False
		'
		'_FlagCommand_6
		'
		Me._FlagCommand_6.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_6, CType(6, Short))
		Me._FlagCommand_6.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_6.Name = "_FlagCommand_6"
		Me._FlagCommand_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_6.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_6.TabIndex = 68
		Me._FlagCommand_6.Text = "Feedback"
		Me._FlagCommand_6.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_6
		'
		Me._VoltageTestCommand_6.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_6, CType(6, Short))
		Me._VoltageTestCommand_6.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_6.Name = "_VoltageTestCommand_6"
		Me._VoltageTestCommand_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_6.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_6.TabIndex = 67
		Me._VoltageTestCommand_6.Text = "Voltage Tests"
		Me._VoltageTestCommand_6.UseVisualStyleBackColor = False
		'
		'_PhasingPIDCommand_6
		'
		Me._PhasingPIDCommand_6.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_6, CType(6, Short))
		Me._PhasingPIDCommand_6.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_6.Name = "_PhasingPIDCommand_6"
		Me._PhasingPIDCommand_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_6.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_6.TabIndex = 66
		Me._PhasingPIDCommand_6.Text = "Phasing And PID"
		Me._PhasingPIDCommand_6.UseVisualStyleBackColor = False
		'
		'_MotorFrame_5
		'
		Me._MotorFrame_5.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_5.Controls.Add(Me._MotorImage_5)
		Me._MotorFrame_5.Controls.Add(Me._FlagCommand_5)
		Me._MotorFrame_5.Controls.Add(Me._VoltageTestCommand_5)
		Me._MotorFrame_5.Controls.Add(Me._PhasingPIDCommand_5)
		Me._MotorFrame_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_5.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_5, CType(5, Short))
		Me._MotorFrame_5.Location = New System.Drawing.Point(184, 504)
		Me._MotorFrame_5.Name = "_MotorFrame_5"
		Me._MotorFrame_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_5.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_5.TabIndex = 60
		Me._MotorFrame_5.TabStop = False
		Me._MotorFrame_5.Text = "Motor 6"
		'
		'_MotorImage_5
		'
		Me._MotorImage_5.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_5, CType(5, Short))
		Me._MotorImage_5.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_5.Name = "_MotorImage_5"
		Me._MotorImage_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_5.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_5.TabIndex = 64
		Me._MotorImage_5.Text = "Motor Info Step"
		Me._MotorImage_5.UseVisualStyleBackColor = False
		'
		'_FlagCommand_5
		'
		Me._FlagCommand_5.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_5, CType(5, Short))
		Me._FlagCommand_5.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_5.Name = "_FlagCommand_5"
		Me._FlagCommand_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_5.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_5.TabIndex = 63
		Me._FlagCommand_5.Text = "Feedback"
		Me._FlagCommand_5.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_5
		'
		Me._VoltageTestCommand_5.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_5, CType(5, Short))
		Me._VoltageTestCommand_5.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_5.Name = "_VoltageTestCommand_5"
		Me._VoltageTestCommand_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_5.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_5.TabIndex = 62
		Me._VoltageTestCommand_5.Text = "Voltage Tests"
		Me._VoltageTestCommand_5.UseVisualStyleBackColor = False
		'
		'_PhasingPIDCommand_5
		'
		Me._PhasingPIDCommand_5.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_5, CType(5, Short))
		Me._PhasingPIDCommand_5.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_5.Name = "_PhasingPIDCommand_5"
		Me._PhasingPIDCommand_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_5.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_5.TabIndex = 61
		Me._PhasingPIDCommand_5.Text = "Phasing And PID"
		Me._PhasingPIDCommand_5.UseVisualStyleBackColor = False
		'
		'_MotorFrame_4
		'
		Me._MotorFrame_4.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_4.Controls.Add(Me._MotorImage_4)
		Me._MotorFrame_4.Controls.Add(Me._FlagCommand_4)
		Me._MotorFrame_4.Controls.Add(Me._VoltageTestCommand_4)
		Me._MotorFrame_4.Controls.Add(Me._PhasingPIDCommand_4)
		Me._MotorFrame_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_4.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_4, CType(4, Short))
		Me._MotorFrame_4.Location = New System.Drawing.Point(184, 448)
		Me._MotorFrame_4.Name = "_MotorFrame_4"
		Me._MotorFrame_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_4.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_4.TabIndex = 55
		Me._MotorFrame_4.TabStop = False
		Me._MotorFrame_4.Text = "Motor 5"
		'
		'_MotorImage_4
		'
		Me._MotorImage_4.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_4, CType(4, Short))
		Me._MotorImage_4.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_4.Name = "_MotorImage_4"
		Me._MotorImage_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_4.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_4.TabIndex = 59
		Me._MotorImage_4.Text = "Motor Info Step"
		Me._MotorImage_4.UseVisualStyleBackColor = False
		'
		'_FlagCommand_4
		'
		Me._FlagCommand_4.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_4, CType(4, Short))
		Me._FlagCommand_4.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_4.Name = "_FlagCommand_4"
		Me._FlagCommand_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_4.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_4.TabIndex = 58
		Me._FlagCommand_4.Text = "Feedback"
		Me._FlagCommand_4.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_4
		'
		Me._VoltageTestCommand_4.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_4, CType(4, Short))
		Me._VoltageTestCommand_4.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_4.Name = "_VoltageTestCommand_4"
		Me._VoltageTestCommand_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_4.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_4.TabIndex = 57
		Me._VoltageTestCommand_4.Text = "Voltage Tests"
		Me._VoltageTestCommand_4.UseVisualStyleBackColor = False
		'
		'_PhasingPIDCommand_4
		'
		Me._PhasingPIDCommand_4.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_4, CType(4, Short))
		Me._PhasingPIDCommand_4.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_4.Name = "_PhasingPIDCommand_4"
		Me._PhasingPIDCommand_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_4.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_4.TabIndex = 56
		Me._PhasingPIDCommand_4.Text = "Phasing And PID"
		Me._PhasingPIDCommand_4.UseVisualStyleBackColor = False
		'
		'CopyMotorCommand
		'
		Me.CopyMotorCommand.BackColor = System.Drawing.SystemColors.Control
		Me.CopyMotorCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.CopyMotorCommand.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CopyMotorCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CopyMotorCommand.Location = New System.Drawing.Point(664, 288)
		Me.CopyMotorCommand.Name = "CopyMotorCommand"
		Me.CopyMotorCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CopyMotorCommand.Size = New System.Drawing.Size(89, 33)
		Me.CopyMotorCommand.TabIndex = 54
		Me.CopyMotorCommand.Text = "Clone Motor Information"
		Me.CopyMotorCommand.UseVisualStyleBackColor = False
		'
		'_MotorFrame_3
		'
		Me._MotorFrame_3.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_3.Controls.Add(Me._PhasingPIDCommand_3)
		Me._MotorFrame_3.Controls.Add(Me._VoltageTestCommand_3)
		Me._MotorFrame_3.Controls.Add(Me._FlagCommand_3)
		Me._MotorFrame_3.Controls.Add(Me._MotorImage_3)
		Me._MotorFrame_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_3.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_3, CType(3, Short))
		Me._MotorFrame_3.Location = New System.Drawing.Point(184, 392)
		Me._MotorFrame_3.Name = "_MotorFrame_3"
		Me._MotorFrame_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_3.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_3.TabIndex = 36
		Me._MotorFrame_3.TabStop = False
		Me._MotorFrame_3.Text = "Motor 4"
		'
		'_PhasingPIDCommand_3
		'
		Me._PhasingPIDCommand_3.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_3, CType(3, Short))
		Me._PhasingPIDCommand_3.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_3.Name = "_PhasingPIDCommand_3"
		Me._PhasingPIDCommand_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_3.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_3.TabIndex = 40
		Me._PhasingPIDCommand_3.Text = "Phasing And PID"
		Me._PhasingPIDCommand_3.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_3
		'
		Me._VoltageTestCommand_3.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_3, CType(3, Short))
		Me._VoltageTestCommand_3.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_3.Name = "_VoltageTestCommand_3"
		Me._VoltageTestCommand_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_3.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_3.TabIndex = 39
		Me._VoltageTestCommand_3.Text = "Voltage Tests"
		Me._VoltageTestCommand_3.UseVisualStyleBackColor = False
		'
		'_FlagCommand_3
		'
		Me._FlagCommand_3.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_3, CType(3, Short))
		Me._FlagCommand_3.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_3.Name = "_FlagCommand_3"
		Me._FlagCommand_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_3.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_3.TabIndex = 38
		Me._FlagCommand_3.Text = "Feedback"
		Me._FlagCommand_3.UseVisualStyleBackColor = False
		'
		'_MotorImage_3
		'
		Me._MotorImage_3.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_3, CType(3, Short))
		Me._MotorImage_3.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_3.Name = "_MotorImage_3"
		Me._MotorImage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_3.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_3.TabIndex = 37
		Me._MotorImage_3.Text = "Motor Info Step"
		Me._MotorImage_3.UseVisualStyleBackColor = False
		'
		'_MotorFrame_2
		'
		Me._MotorFrame_2.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_2.Controls.Add(Me._PhasingPIDCommand_2)
		Me._MotorFrame_2.Controls.Add(Me._VoltageTestCommand_2)
		Me._MotorFrame_2.Controls.Add(Me._FlagCommand_2)
		Me._MotorFrame_2.Controls.Add(Me._MotorImage_2)
		Me._MotorFrame_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_2.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_2, CType(2, Short))
		Me._MotorFrame_2.Location = New System.Drawing.Point(184, 336)
		Me._MotorFrame_2.Name = "_MotorFrame_2"
		Me._MotorFrame_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_2.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_2.TabIndex = 35
		Me._MotorFrame_2.TabStop = False
		Me._MotorFrame_2.Text = "Motor 3"
		'
		'_PhasingPIDCommand_2
		'
		Me._PhasingPIDCommand_2.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_2, CType(2, Short))
		Me._PhasingPIDCommand_2.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_2.Name = "_PhasingPIDCommand_2"
		Me._PhasingPIDCommand_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_2.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_2.TabIndex = 44
		Me._PhasingPIDCommand_2.Text = "Phasing And PID"
		Me._PhasingPIDCommand_2.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_2
		'
		Me._VoltageTestCommand_2.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_2, CType(2, Short))
		Me._VoltageTestCommand_2.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_2.Name = "_VoltageTestCommand_2"
		Me._VoltageTestCommand_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_2.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_2.TabIndex = 43
		Me._VoltageTestCommand_2.Text = "Voltage Tests"
		Me._VoltageTestCommand_2.UseVisualStyleBackColor = False
		'
		'_FlagCommand_2
		'
		Me._FlagCommand_2.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_2, CType(2, Short))
		Me._FlagCommand_2.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_2.Name = "_FlagCommand_2"
		Me._FlagCommand_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_2.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_2.TabIndex = 42
		Me._FlagCommand_2.Text = "Feedback"
		Me._FlagCommand_2.UseVisualStyleBackColor = False
		'
		'_MotorImage_2
		'
		Me._MotorImage_2.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_2, CType(2, Short))
		Me._MotorImage_2.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_2.Name = "_MotorImage_2"
		Me._MotorImage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_2.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_2.TabIndex = 41
		Me._MotorImage_2.Text = "Motor Info Step"
		Me._MotorImage_2.UseVisualStyleBackColor = False
		'
		'_MotorFrame_1
		'
		Me._MotorFrame_1.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_1.Controls.Add(Me._PhasingPIDCommand_1)
		Me._MotorFrame_1.Controls.Add(Me._VoltageTestCommand_1)
		Me._MotorFrame_1.Controls.Add(Me._FlagCommand_1)
		Me._MotorFrame_1.Controls.Add(Me._MotorImage_1)
		Me._MotorFrame_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_1.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_1, CType(1, Short))
		Me._MotorFrame_1.Location = New System.Drawing.Point(184, 280)
		Me._MotorFrame_1.Name = "_MotorFrame_1"
		Me._MotorFrame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_1.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_1.TabIndex = 34
		Me._MotorFrame_1.TabStop = False
		Me._MotorFrame_1.Text = "Motor 2"
		'
		'_PhasingPIDCommand_1
		'
		Me._PhasingPIDCommand_1.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_1, CType(1, Short))
		Me._PhasingPIDCommand_1.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_1.Name = "_PhasingPIDCommand_1"
		Me._PhasingPIDCommand_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_1.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_1.TabIndex = 48
		Me._PhasingPIDCommand_1.Text = "Phasing And PID"
		Me._PhasingPIDCommand_1.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_1
		'
		Me._VoltageTestCommand_1.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_1, CType(1, Short))
		Me._VoltageTestCommand_1.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_1.Name = "_VoltageTestCommand_1"
		Me._VoltageTestCommand_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_1.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_1.TabIndex = 47
		Me._VoltageTestCommand_1.Text = "Voltage Tests"
		Me._VoltageTestCommand_1.UseVisualStyleBackColor = False
		'
		'_FlagCommand_1
		'
		Me._FlagCommand_1.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_1, CType(1, Short))
		Me._FlagCommand_1.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_1.Name = "_FlagCommand_1"
		Me._FlagCommand_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_1.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_1.TabIndex = 46
		Me._FlagCommand_1.Text = "Feedback"
		Me._FlagCommand_1.UseVisualStyleBackColor = False
		'
		'_MotorImage_1
		'
		Me._MotorImage_1.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_1, CType(1, Short))
		Me._MotorImage_1.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_1.Name = "_MotorImage_1"
		Me._MotorImage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_1.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_1.TabIndex = 45
		Me._MotorImage_1.Text = "Motor Info Step"
		Me._MotorImage_1.UseVisualStyleBackColor = False
		'
		'_MotorFrame_0
		'
		Me._MotorFrame_0.BackColor = System.Drawing.SystemColors.Control
		Me._MotorFrame_0.Controls.Add(Me._PhasingPIDCommand_0)
		Me._MotorFrame_0.Controls.Add(Me._VoltageTestCommand_0)
		Me._MotorFrame_0.Controls.Add(Me._FlagCommand_0)
		Me._MotorFrame_0.Controls.Add(Me._MotorImage_0)
		Me._MotorFrame_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorFrame_0.ForeColor = System.Drawing.Color.Red
		Me.MotorFrame.SetIndex(Me._MotorFrame_0, CType(0, Short))
		Me._MotorFrame_0.Location = New System.Drawing.Point(184, 224)
		Me._MotorFrame_0.Name = "_MotorFrame_0"
		Me._MotorFrame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorFrame_0.Size = New System.Drawing.Size(441, 57)
		Me._MotorFrame_0.TabIndex = 33
		Me._MotorFrame_0.TabStop = False
		Me._MotorFrame_0.Text = "Motor 1"
		'
		'_PhasingPIDCommand_0
		'
		Me._PhasingPIDCommand_0.BackColor = System.Drawing.SystemColors.Control
		Me._PhasingPIDCommand_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._PhasingPIDCommand_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhasingPIDCommand_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PhasingPIDCommand.SetIndex(Me._PhasingPIDCommand_0, CType(0, Short))
		Me._PhasingPIDCommand_0.Location = New System.Drawing.Point(328, 16)
		Me._PhasingPIDCommand_0.Name = "_PhasingPIDCommand_0"
		Me._PhasingPIDCommand_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhasingPIDCommand_0.Size = New System.Drawing.Size(105, 33)
		Me._PhasingPIDCommand_0.TabIndex = 52
		Me._PhasingPIDCommand_0.Text = "Phasing And PID"
		Me._PhasingPIDCommand_0.UseVisualStyleBackColor = False
		'
		'_VoltageTestCommand_0
		'
		Me._VoltageTestCommand_0.BackColor = System.Drawing.SystemColors.Control
		Me._VoltageTestCommand_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._VoltageTestCommand_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._VoltageTestCommand_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VoltageTestCommand.SetIndex(Me._VoltageTestCommand_0, CType(0, Short))
		Me._VoltageTestCommand_0.Location = New System.Drawing.Point(216, 16)
		Me._VoltageTestCommand_0.Name = "_VoltageTestCommand_0"
		Me._VoltageTestCommand_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._VoltageTestCommand_0.Size = New System.Drawing.Size(97, 33)
		Me._VoltageTestCommand_0.TabIndex = 51
		Me._VoltageTestCommand_0.Text = "Voltage Tests"
		Me._VoltageTestCommand_0.UseVisualStyleBackColor = False
		'
		'_FlagCommand_0
		'
		Me._FlagCommand_0.BackColor = System.Drawing.SystemColors.Control
		Me._FlagCommand_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FlagCommand_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FlagCommand_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FlagCommand.SetIndex(Me._FlagCommand_0, CType(0, Short))
		Me._FlagCommand_0.Location = New System.Drawing.Point(120, 16)
		Me._FlagCommand_0.Name = "_FlagCommand_0"
		Me._FlagCommand_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FlagCommand_0.Size = New System.Drawing.Size(81, 33)
		Me._FlagCommand_0.TabIndex = 50
		Me._FlagCommand_0.Text = "Feedback"
		Me._FlagCommand_0.UseVisualStyleBackColor = False
		'
		'_MotorImage_0
		'
		Me._MotorImage_0.BackColor = System.Drawing.SystemColors.Control
		Me._MotorImage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._MotorImage_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._MotorImage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MotorImage.SetIndex(Me._MotorImage_0, CType(0, Short))
		Me._MotorImage_0.Location = New System.Drawing.Point(8, 16)
		Me._MotorImage_0.Name = "_MotorImage_0"
		Me._MotorImage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._MotorImage_0.Size = New System.Drawing.Size(97, 33)
		Me._MotorImage_0.TabIndex = 49
		Me._MotorImage_0.Text = "Motor Info Step"
		Me._MotorImage_0.UseVisualStyleBackColor = False
		'
		'SaveCommand
		'
		Me.SaveCommand.BackColor = System.Drawing.SystemColors.Control
		Me.SaveCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.SaveCommand.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SaveCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SaveCommand.Location = New System.Drawing.Point(648, 512)
		Me.SaveCommand.Name = "SaveCommand"
		Me.SaveCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SaveCommand.Size = New System.Drawing.Size(137, 33)
		Me.SaveCommand.TabIndex = 32
		Me.SaveCommand.Text = "Save Settings on Geo Brick LV Drive"
		Me.SaveCommand.UseVisualStyleBackColor = False
		'
		'FrameSevenSeg
		'
		Me.FrameSevenSeg.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.FrameSevenSeg.Controls.Add(Me.DotLine2)
		Me.FrameSevenSeg.Controls.Add(Me.DotLine1)
		Me.FrameSevenSeg.Controls.Add(Me.LineV4)
		Me.FrameSevenSeg.Controls.Add(Me.LineV3)
		Me.FrameSevenSeg.Controls.Add(Me.LineV2)
		Me.FrameSevenSeg.Controls.Add(Me.LineV1)
		Me.FrameSevenSeg.Controls.Add(Me.LineH1)
		Me.FrameSevenSeg.Controls.Add(Me.LineH3)
		Me.FrameSevenSeg.Controls.Add(Me.LineH2)
		Me.FrameSevenSeg.Cursor = System.Windows.Forms.Cursors.Default
		Me.FrameSevenSeg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FrameSevenSeg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameSevenSeg.Location = New System.Drawing.Point(104, 369)
		Me.FrameSevenSeg.Name = "FrameSevenSeg"
		Me.FrameSevenSeg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameSevenSeg.Size = New System.Drawing.Size(33, 49)
		Me.FrameSevenSeg.TabIndex = 30
		Me.FrameSevenSeg.Text = "Frame1"
		'
		'DotLine2
		'
		Me.DotLine2.BackColor = System.Drawing.Color.White
		Me.DotLine2.Location = New System.Drawing.Point(28, 45)
		Me.DotLine2.Name = "DotLine2"
		Me.DotLine2.Size = New System.Drawing.Size(1, 1)
		Me.DotLine2.TabIndex = 0
		'
		'DotLine1
		'
		Me.DotLine1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.DotLine1.Location = New System.Drawing.Point(2, 45)
		Me.DotLine1.Name = "DotLine1"
		Me.DotLine1.Size = New System.Drawing.Size(1, 1)
		Me.DotLine1.TabIndex = 1
		'
		'LineV4
		'
		Me.LineV4.BackColor = System.Drawing.Color.White
		Me.LineV4.Location = New System.Drawing.Point(24, 24)
		Me.LineV4.Name = "LineV4"
		Me.LineV4.Size = New System.Drawing.Size(1, 16)
		Me.LineV4.TabIndex = 2
		'
		'LineV3
		'
		Me.LineV3.BackColor = System.Drawing.Color.White
		Me.LineV3.Location = New System.Drawing.Point(24, 8)
		Me.LineV3.Name = "LineV3"
		Me.LineV3.Size = New System.Drawing.Size(1, 16)
		Me.LineV3.TabIndex = 3
		'
		'LineV2
		'
		Me.LineV2.BackColor = System.Drawing.Color.White
		Me.LineV2.Location = New System.Drawing.Point(8, 24)
		Me.LineV2.Name = "LineV2"
		Me.LineV2.Size = New System.Drawing.Size(1, 16)
		Me.LineV2.TabIndex = 4
		'
		'LineV1
		'
		Me.LineV1.BackColor = System.Drawing.Color.White
		Me.LineV1.Location = New System.Drawing.Point(8, 8)
		Me.LineV1.Name = "LineV1"
		Me.LineV1.Size = New System.Drawing.Size(1, 16)
		Me.LineV1.TabIndex = 5
		'
		'LineH1
		'
		Me.LineH1.BackColor = System.Drawing.Color.White
		Me.LineH1.Location = New System.Drawing.Point(8, 8)
		Me.LineH1.Name = "LineH1"
		Me.LineH1.Size = New System.Drawing.Size(16, 1)
		Me.LineH1.TabIndex = 6
		'
		'LineH3
		'
		Me.LineH3.BackColor = System.Drawing.Color.White
		Me.LineH3.Location = New System.Drawing.Point(8, 40)
		Me.LineH3.Name = "LineH3"
		Me.LineH3.Size = New System.Drawing.Size(16, 1)
		Me.LineH3.TabIndex = 7
		Me.LineH3.UseCompatibleTextRendering = True
		'
		'LineH2
		'
		Me.LineH2.BackColor = System.Drawing.Color.White
		Me.LineH2.Location = New System.Drawing.Point(8, 24)
		Me.LineH2.Name = "LineH2"
		Me.LineH2.Size = New System.Drawing.Size(16, 1)
		Me.LineH2.TabIndex = 8
		'
		'HeartBTimer
		'
		Me.HeartBTimer.Enabled = True
		Me.HeartBTimer.Interval = 500
		'
		'_ClosedLoopFrame_3
		'
		Me._ClosedLoopFrame_3.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopFrame_3.Controls.Add(Me._ClosedLoopCommand_3)
		Me._ClosedLoopFrame_3.Enabled = False
		Me._ClosedLoopFrame_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopFrame_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopFrame.SetIndex(Me._ClosedLoopFrame_3, CType(3, Short))
		Me._ClosedLoopFrame_3.Location = New System.Drawing.Point(704, 536)
		Me._ClosedLoopFrame_3.Name = "_ClosedLoopFrame_3"
		Me._ClosedLoopFrame_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopFrame_3.Size = New System.Drawing.Size(89, 57)
		Me._ClosedLoopFrame_3.TabIndex = 28
		Me._ClosedLoopFrame_3.TabStop = False
		Me._ClosedLoopFrame_3.Text = "Closed Loop"
		Me._ClosedLoopFrame_3.Visible = False
		'
		'_ClosedLoopCommand_3
		'
		Me._ClosedLoopCommand_3.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopCommand_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._ClosedLoopCommand_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopCommand_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopCommand.SetIndex(Me._ClosedLoopCommand_3, CType(3, Short))
		Me._ClosedLoopCommand_3.Location = New System.Drawing.Point(8, 16)
		Me._ClosedLoopCommand_3.Name = "_ClosedLoopCommand_3"
		Me._ClosedLoopCommand_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopCommand_3.Size = New System.Drawing.Size(73, 33)
		Me._ClosedLoopCommand_3.TabIndex = 29
		Me._ClosedLoopCommand_3.Text = "Closed Loop Tests"
		Me._ClosedLoopCommand_3.UseVisualStyleBackColor = False
		'
		'_ClosedLoopFrame_2
		'
		Me._ClosedLoopFrame_2.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopFrame_2.Controls.Add(Me._ClosedLoopCommand_2)
		Me._ClosedLoopFrame_2.Enabled = False
		Me._ClosedLoopFrame_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopFrame_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopFrame.SetIndex(Me._ClosedLoopFrame_2, CType(2, Short))
		Me._ClosedLoopFrame_2.Location = New System.Drawing.Point(704, 464)
		Me._ClosedLoopFrame_2.Name = "_ClosedLoopFrame_2"
		Me._ClosedLoopFrame_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopFrame_2.Size = New System.Drawing.Size(89, 57)
		Me._ClosedLoopFrame_2.TabIndex = 26
		Me._ClosedLoopFrame_2.TabStop = False
		Me._ClosedLoopFrame_2.Text = "Closed Loop"
		Me._ClosedLoopFrame_2.Visible = False
		'
		'_ClosedLoopCommand_2
		'
		Me._ClosedLoopCommand_2.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopCommand_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._ClosedLoopCommand_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopCommand_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopCommand.SetIndex(Me._ClosedLoopCommand_2, CType(2, Short))
		Me._ClosedLoopCommand_2.Location = New System.Drawing.Point(8, 16)
		Me._ClosedLoopCommand_2.Name = "_ClosedLoopCommand_2"
		Me._ClosedLoopCommand_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopCommand_2.Size = New System.Drawing.Size(73, 33)
		Me._ClosedLoopCommand_2.TabIndex = 27
		Me._ClosedLoopCommand_2.Text = "Closed Loop Tests"
		Me._ClosedLoopCommand_2.UseVisualStyleBackColor = False
		'
		'_ClosedLoopFrame_1
		'
		Me._ClosedLoopFrame_1.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopFrame_1.Controls.Add(Me._ClosedLoopCommand_1)
		Me._ClosedLoopFrame_1.Enabled = False
		Me._ClosedLoopFrame_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopFrame_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopFrame.SetIndex(Me._ClosedLoopFrame_1, CType(1, Short))
		Me._ClosedLoopFrame_1.Location = New System.Drawing.Point(704, 312)
		Me._ClosedLoopFrame_1.Name = "_ClosedLoopFrame_1"
		Me._ClosedLoopFrame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopFrame_1.Size = New System.Drawing.Size(89, 57)
		Me._ClosedLoopFrame_1.TabIndex = 24
		Me._ClosedLoopFrame_1.TabStop = False
		Me._ClosedLoopFrame_1.Text = "Closed Loop"
		Me._ClosedLoopFrame_1.Visible = False
		'
		'_ClosedLoopCommand_1
		'
		Me._ClosedLoopCommand_1.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopCommand_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._ClosedLoopCommand_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopCommand_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopCommand.SetIndex(Me._ClosedLoopCommand_1, CType(1, Short))
		Me._ClosedLoopCommand_1.Location = New System.Drawing.Point(8, 16)
		Me._ClosedLoopCommand_1.Name = "_ClosedLoopCommand_1"
		Me._ClosedLoopCommand_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopCommand_1.Size = New System.Drawing.Size(73, 33)
		Me._ClosedLoopCommand_1.TabIndex = 25
		Me._ClosedLoopCommand_1.Text = "Closed Loop Tests"
		Me._ClosedLoopCommand_1.UseVisualStyleBackColor = False
		'
		'_ClosedLoopFrame_0
		'
		Me._ClosedLoopFrame_0.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopFrame_0.Controls.Add(Me._ClosedLoopCommand_0)
		Me._ClosedLoopFrame_0.Enabled = False
		Me._ClosedLoopFrame_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopFrame_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopFrame.SetIndex(Me._ClosedLoopFrame_0, CType(0, Short))
		Me._ClosedLoopFrame_0.Location = New System.Drawing.Point(704, 232)
		Me._ClosedLoopFrame_0.Name = "_ClosedLoopFrame_0"
		Me._ClosedLoopFrame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopFrame_0.Size = New System.Drawing.Size(89, 57)
		Me._ClosedLoopFrame_0.TabIndex = 22
		Me._ClosedLoopFrame_0.TabStop = False
		Me._ClosedLoopFrame_0.Text = "Closed Loop"
		Me._ClosedLoopFrame_0.Visible = False
		'
		'_ClosedLoopCommand_0
		'
		Me._ClosedLoopCommand_0.BackColor = System.Drawing.SystemColors.Control
		Me._ClosedLoopCommand_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._ClosedLoopCommand_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._ClosedLoopCommand_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClosedLoopCommand.SetIndex(Me._ClosedLoopCommand_0, CType(0, Short))
		Me._ClosedLoopCommand_0.Location = New System.Drawing.Point(8, 16)
		Me._ClosedLoopCommand_0.Name = "_ClosedLoopCommand_0"
		Me._ClosedLoopCommand_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._ClosedLoopCommand_0.Size = New System.Drawing.Size(73, 33)
		Me._ClosedLoopCommand_0.TabIndex = 23
		Me._ClosedLoopCommand_0.Text = "Closed Loop Tests"
		Me._ClosedLoopCommand_0.UseVisualStyleBackColor = False
		'
		'_OpenLoopFrame_3
		'
		Me._OpenLoopFrame_3.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopFrame_3.Controls.Add(Me._OpenLoopCommand_3)
		Me._OpenLoopFrame_3.Enabled = False
		Me._OpenLoopFrame_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopFrame_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopFrame.SetIndex(Me._OpenLoopFrame_3, CType(3, Short))
		Me._OpenLoopFrame_3.Location = New System.Drawing.Point(600, 536)
		Me._OpenLoopFrame_3.Name = "_OpenLoopFrame_3"
		Me._OpenLoopFrame_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopFrame_3.Size = New System.Drawing.Size(89, 57)
		Me._OpenLoopFrame_3.TabIndex = 20
		Me._OpenLoopFrame_3.TabStop = False
		Me._OpenLoopFrame_3.Text = "Open Loop"
		Me._OpenLoopFrame_3.Visible = False
		'
		'_OpenLoopCommand_3
		'
		Me._OpenLoopCommand_3.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopCommand_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._OpenLoopCommand_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopCommand_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopCommand.SetIndex(Me._OpenLoopCommand_3, CType(3, Short))
		Me._OpenLoopCommand_3.Location = New System.Drawing.Point(8, 16)
		Me._OpenLoopCommand_3.Name = "_OpenLoopCommand_3"
		Me._OpenLoopCommand_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopCommand_3.Size = New System.Drawing.Size(73, 33)
		Me._OpenLoopCommand_3.TabIndex = 21
		Me._OpenLoopCommand_3.Text = "Open Loop Tests"
		Me._OpenLoopCommand_3.UseVisualStyleBackColor = False
		'
		'_OpenLoopFrame_2
		'
		Me._OpenLoopFrame_2.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopFrame_2.Controls.Add(Me._OpenLoopCommand_2)
		Me._OpenLoopFrame_2.Enabled = False
		Me._OpenLoopFrame_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopFrame_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopFrame.SetIndex(Me._OpenLoopFrame_2, CType(2, Short))
		Me._OpenLoopFrame_2.Location = New System.Drawing.Point(600, 464)
		Me._OpenLoopFrame_2.Name = "_OpenLoopFrame_2"
		Me._OpenLoopFrame_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopFrame_2.Size = New System.Drawing.Size(89, 57)
		Me._OpenLoopFrame_2.TabIndex = 18
		Me._OpenLoopFrame_2.TabStop = False
		Me._OpenLoopFrame_2.Text = "Open Loop"
		Me._OpenLoopFrame_2.Visible = False
		'
		'_OpenLoopCommand_2
		'
		Me._OpenLoopCommand_2.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopCommand_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._OpenLoopCommand_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopCommand_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopCommand.SetIndex(Me._OpenLoopCommand_2, CType(2, Short))
		Me._OpenLoopCommand_2.Location = New System.Drawing.Point(8, 16)
		Me._OpenLoopCommand_2.Name = "_OpenLoopCommand_2"
		Me._OpenLoopCommand_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopCommand_2.Size = New System.Drawing.Size(73, 33)
		Me._OpenLoopCommand_2.TabIndex = 19
		Me._OpenLoopCommand_2.Text = "Open Loop Tests"
		Me._OpenLoopCommand_2.UseVisualStyleBackColor = False
		'
		'_OpenLoopFrame_1
		'
		Me._OpenLoopFrame_1.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopFrame_1.Controls.Add(Me._OpenLoopCommand_1)
		Me._OpenLoopFrame_1.Enabled = False
		Me._OpenLoopFrame_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopFrame_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopFrame.SetIndex(Me._OpenLoopFrame_1, CType(1, Short))
		Me._OpenLoopFrame_1.Location = New System.Drawing.Point(600, 312)
		Me._OpenLoopFrame_1.Name = "_OpenLoopFrame_1"
		Me._OpenLoopFrame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopFrame_1.Size = New System.Drawing.Size(89, 57)
		Me._OpenLoopFrame_1.TabIndex = 16
		Me._OpenLoopFrame_1.TabStop = False
		Me._OpenLoopFrame_1.Text = "Open Loop"
		Me._OpenLoopFrame_1.Visible = False
		'
		'_OpenLoopCommand_1
		'
		Me._OpenLoopCommand_1.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopCommand_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._OpenLoopCommand_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopCommand_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopCommand.SetIndex(Me._OpenLoopCommand_1, CType(1, Short))
		Me._OpenLoopCommand_1.Location = New System.Drawing.Point(8, 16)
		Me._OpenLoopCommand_1.Name = "_OpenLoopCommand_1"
		Me._OpenLoopCommand_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopCommand_1.Size = New System.Drawing.Size(73, 33)
		Me._OpenLoopCommand_1.TabIndex = 17
		Me._OpenLoopCommand_1.Text = "Open Loop Tests"
		Me._OpenLoopCommand_1.UseVisualStyleBackColor = False
		'
		'_OpenLoopFrame_0
		'
		Me._OpenLoopFrame_0.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopFrame_0.Controls.Add(Me._OpenLoopCommand_0)
		Me._OpenLoopFrame_0.Enabled = False
		Me._OpenLoopFrame_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopFrame_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopFrame.SetIndex(Me._OpenLoopFrame_0, CType(0, Short))
		Me._OpenLoopFrame_0.Location = New System.Drawing.Point(600, 232)
		Me._OpenLoopFrame_0.Name = "_OpenLoopFrame_0"
		Me._OpenLoopFrame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopFrame_0.Size = New System.Drawing.Size(89, 57)
		Me._OpenLoopFrame_0.TabIndex = 14
		Me._OpenLoopFrame_0.TabStop = False
		Me._OpenLoopFrame_0.Text = "Open Loop"
		Me._OpenLoopFrame_0.Visible = False
		'
		'_OpenLoopCommand_0
		'
		Me._OpenLoopCommand_0.BackColor = System.Drawing.SystemColors.Control
		Me._OpenLoopCommand_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._OpenLoopCommand_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OpenLoopCommand_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OpenLoopCommand.SetIndex(Me._OpenLoopCommand_0, CType(0, Short))
		Me._OpenLoopCommand_0.Location = New System.Drawing.Point(8, 16)
		Me._OpenLoopCommand_0.Name = "_OpenLoopCommand_0"
		Me._OpenLoopCommand_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OpenLoopCommand_0.Size = New System.Drawing.Size(73, 33)
		Me._OpenLoopCommand_0.TabIndex = 15
		Me._OpenLoopCommand_0.Text = "Open Loop Tests"
		Me._OpenLoopCommand_0.UseVisualStyleBackColor = False
		'
		'ControllerFrame
		'
		Me.ControllerFrame.BackColor = System.Drawing.SystemColors.Control
		Me.ControllerFrame.Controls.Add(Me.UsrPWMFreqText)
		Me.ControllerFrame.Controls.Add(Me.BusVoltText)
		Me.ControllerFrame.Controls.Add(Me.ServoFreqCombo)
		Me.ControllerFrame.Controls.Add(Me.PhaseFreqCombo)
		Me.ControllerFrame.Controls.Add(Me.PWMFreqCombo)
		Me.ControllerFrame.Controls.Add(Me.UsrPWMkHzLabel)
		Me.ControllerFrame.Controls.Add(Me.Label5)
		Me.ControllerFrame.Controls.Add(Me.Label3)
		Me.ControllerFrame.Controls.Add(Me.Label2)
		Me.ControllerFrame.Controls.Add(Me.Label1)
		Me.ControllerFrame.Controls.Add(Me.ModelLabel)
		Me.ControllerFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ControllerFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ControllerFrame.Location = New System.Drawing.Point(8, 27)
		Me.ControllerFrame.Name = "ControllerFrame"
		Me.ControllerFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ControllerFrame.Size = New System.Drawing.Size(169, 225)
		Me.ControllerFrame.TabIndex = 0
		Me.ControllerFrame.TabStop = False
		Me.ControllerFrame.Text = "Geo Brick LV Info."
		'
		'UsrPWMFreqText
		'
		Me.UsrPWMFreqText.AcceptsReturn = True
		Me.UsrPWMFreqText.BackColor = System.Drawing.SystemColors.Window
		Me.UsrPWMFreqText.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.UsrPWMFreqText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.UsrPWMFreqText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UsrPWMFreqText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.UsrPWMFreqText.Location = New System.Drawing.Point(88, 56)
		Me.UsrPWMFreqText.MaxLength = 0
		Me.UsrPWMFreqText.Name = "UsrPWMFreqText"
		Me.UsrPWMFreqText.ReadOnly = True
		Me.UsrPWMFreqText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UsrPWMFreqText.Size = New System.Drawing.Size(41, 13)
		Me.UsrPWMFreqText.TabIndex = 12
		Me.UsrPWMFreqText.Text = "10"
		Me.UsrPWMFreqText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.UsrPWMFreqText.Visible = False
		'
		'BusVoltText
		'
		Me.BusVoltText.AcceptsReturn = True
		Me.BusVoltText.BackColor = System.Drawing.SystemColors.Window
		Me.BusVoltText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.BusVoltText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BusVoltText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.BusVoltText.Location = New System.Drawing.Point(8, 200)
		Me.BusVoltText.MaxLength = 0
		Me.BusVoltText.Name = "BusVoltText"
		Me.BusVoltText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BusVoltText.Size = New System.Drawing.Size(65, 20)
		Me.BusVoltText.TabIndex = 9
		Me.BusVoltText.Text = "24"
		Me.BusVoltText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'ServoFreqCombo
		'
		Me.ServoFreqCombo.BackColor = System.Drawing.SystemColors.Window
		Me.ServoFreqCombo.Cursor = System.Windows.Forms.Cursors.Default
		Me.ServoFreqCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ServoFreqCombo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ServoFreqCombo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ServoFreqCombo.Location = New System.Drawing.Point(8, 152)
		Me.ServoFreqCombo.Name = "ServoFreqCombo"
		Me.ServoFreqCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ServoFreqCombo.Size = New System.Drawing.Size(89, 22)
		Me.ServoFreqCombo.TabIndex = 7
		'
		'PhaseFreqCombo
		'
		Me.PhaseFreqCombo.BackColor = System.Drawing.SystemColors.Window
		Me.PhaseFreqCombo.Cursor = System.Windows.Forms.Cursors.Default
		Me.PhaseFreqCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.PhaseFreqCombo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PhaseFreqCombo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PhaseFreqCombo.Location = New System.Drawing.Point(8, 104)
		Me.PhaseFreqCombo.Name = "PhaseFreqCombo"
		Me.PhaseFreqCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PhaseFreqCombo.Size = New System.Drawing.Size(89, 22)
		Me.PhaseFreqCombo.TabIndex = 6
		'
		'PWMFreqCombo
		'
		Me.PWMFreqCombo.BackColor = System.Drawing.SystemColors.Window
		Me.PWMFreqCombo.Cursor = System.Windows.Forms.Cursors.Default
		Me.PWMFreqCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.PWMFreqCombo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PWMFreqCombo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PWMFreqCombo.Location = New System.Drawing.Point(8, 56)
		Me.PWMFreqCombo.Name = "PWMFreqCombo"
		Me.PWMFreqCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PWMFreqCombo.Size = New System.Drawing.Size(81, 22)
		Me.PWMFreqCombo.TabIndex = 5
		'
		'UsrPWMkHzLabel
		'
		Me.UsrPWMkHzLabel.BackColor = System.Drawing.SystemColors.Control
		Me.UsrPWMkHzLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.UsrPWMkHzLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UsrPWMkHzLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UsrPWMkHzLabel.Location = New System.Drawing.Point(136, 59)
		Me.UsrPWMkHzLabel.Name = "UsrPWMkHzLabel"
		Me.UsrPWMkHzLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UsrPWMkHzLabel.Size = New System.Drawing.Size(25, 17)
		Me.UsrPWMkHzLabel.TabIndex = 13
		Me.UsrPWMkHzLabel.Text = "KHz"
		Me.UsrPWMkHzLabel.Visible = False
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 184)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(113, 17)
		Me.Label5.TabIndex = 8
		Me.Label5.Text = "Bus Voltage (Volts):"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 136)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(97, 17)
		Me.Label3.TabIndex = 3
		Me.Label3.Text = "Servo Frequency:"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 88)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(97, 17)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Phase Frequency:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 40)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(153, 17)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "PWM Freq. :"
		'
		'ModelLabel
		'
		Me.ModelLabel.Location = New System.Drawing.Point(8, 18)
		Me.ModelLabel.Name = "ModelLabel"
		Me.ModelLabel.Size = New System.Drawing.Size(153, 17)
		'
		'NoteLabel
		'
		Me.NoteLabel.BackColor = System.Drawing.SystemColors.Control
		Me.NoteLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.NoteLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NoteLabel.ForeColor = System.Drawing.Color.Red
		Me.NoteLabel.Location = New System.Drawing.Point(192, 160)
		Me.NoteLabel.Name = "NoteLabel"
		Me.NoteLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NoteLabel.Size = New System.Drawing.Size(601, 49)
		Me.NoteLabel.TabIndex = 53
		Me.NoteLabel.Text = "Notice:"
		'
		'InstrLabel
		'
		Me.InstrLabel.BackColor = System.Drawing.SystemColors.Control
		Me.InstrLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.InstrLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.InstrLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.InstrLabel.Location = New System.Drawing.Point(192, 2)
		Me.InstrLabel.Name = "InstrLabel"
		Me.InstrLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.InstrLabel.Size = New System.Drawing.Size(607, 103)
		Me.InstrLabel.TabIndex = 31
		Me.InstrLabel.Text = "Instructions:"
		'
		'ControllerImage
		'
		Me.ControllerImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.ControllerImage.Cursor = System.Windows.Forms.Cursors.Default
		Me.ControllerImage.Image = CType(resources.GetObject("ControllerImage.Image"), System.Drawing.Image)
		Me.ControllerImage.Location = New System.Drawing.Point(8, 248)
		Me.ControllerImage.Name = "ControllerImage"
		Me.ControllerImage.Size = New System.Drawing.Size(169, 425)
		Me.ControllerImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.ControllerImage.TabIndex = 76
		Me.ControllerImage.TabStop = False
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuOptionsMenu, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(799, 24)
		Me.MainMenu1.TabIndex = 77
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileUploadConfigMnu, Me.mnuFileDownldConfigMnu, Me.mnuLoadProject, Me.mnuSaveProject, Me.mnuFileExit})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(35, 20)
		Me.mnuFile.Text = "&File"
		'
		'mnuFileUploadConfigMnu
		'
		Me.mnuFileUploadConfigMnu.Name = "mnuFileUploadConfigMnu"
		Me.mnuFileUploadConfigMnu.Size = New System.Drawing.Size(166, 22)
		Me.mnuFileUploadConfigMnu.Text = "&Upload Config."
		Me.mnuFileUploadConfigMnu.Visible = False
		'
		'mnuFileDownldConfigMnu
		'
		Me.mnuFileDownldConfigMnu.Name = "mnuFileDownldConfigMnu"
		Me.mnuFileDownldConfigMnu.Size = New System.Drawing.Size(166, 22)
		Me.mnuFileDownldConfigMnu.Text = "&Download Config."
		Me.mnuFileDownldConfigMnu.Visible = False
		'
		'mnuLoadProject
		'
		Me.mnuLoadProject.Name = "mnuLoadProject"
		Me.mnuLoadProject.Size = New System.Drawing.Size(166, 22)
		Me.mnuLoadProject.Text = "&Load Setup Project"
		'
		'mnuSaveProject
		'
		Me.mnuSaveProject.Name = "mnuSaveProject"
		Me.mnuSaveProject.Size = New System.Drawing.Size(166, 22)
		Me.mnuSaveProject.Text = "&Save Setup Project"
		'
		'mnuFileExit
		'
		Me.mnuFileExit.Name = "mnuFileExit"
		Me.mnuFileExit.Size = New System.Drawing.Size(166, 22)
		Me.mnuFileExit.Text = "E&xit"
		'
		'mnuOptionsMenu
		'
		Me.mnuOptionsMenu.Name = "mnuOptionsMenu"
		Me.mnuOptionsMenu.Size = New System.Drawing.Size(56, 20)
		Me.mnuOptionsMenu.Text = "&Options"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
		Me.mnuHelp.Text = "&Help"
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Name = "mnuHelpAbout"
		Me.mnuHelpAbout.Size = New System.Drawing.Size(106, 22)
		Me.mnuHelpAbout.Text = "&About "
		'
		'ClearFault
		'
		Me.ClearFault.BackColor = System.Drawing.SystemColors.Control
		Me.ClearFault.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClearFault.Location = New System.Drawing.Point(661, 456)
		Me.ClearFault.Name = "ClearFault"
		Me.ClearFault.Size = New System.Drawing.Size(99, 32)
		Me.ClearFault.TabIndex = 78
		Me.ClearFault.Text = "Clear Fault"
		Me.ClearFault.UseVisualStyleBackColor = False
		'
		'Suggestion
		'
		Me.Suggestion.AutoSize = True
		Me.Suggestion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Suggestion.ForeColor = System.Drawing.Color.RoyalBlue
		Me.Suggestion.Location = New System.Drawing.Point(192, 116)
		Me.Suggestion.Name = "Suggestion"
		Me.Suggestion.Size = New System.Drawing.Size(89, 16)
		Me.Suggestion.TabIndex = 79
		Me.Suggestion.Text = "Suggestions:"
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(799, 676)
		Me.Controls.Add(Me.Suggestion)
		Me.Controls.Add(Me.ClearFault)
		Me.Controls.Add(Me.PTCommand)
		Me.Controls.Add(Me._MotorFrame_7)
		Me.Controls.Add(Me._MotorFrame_6)
		Me.Controls.Add(Me._MotorFrame_5)
		Me.Controls.Add(Me._MotorFrame_4)
		Me.Controls.Add(Me.CopyMotorCommand)
		Me.Controls.Add(Me._MotorFrame_3)
		Me.Controls.Add(Me._MotorFrame_2)
		Me.Controls.Add(Me._MotorFrame_1)
		Me.Controls.Add(Me._MotorFrame_0)
		Me.Controls.Add(Me.SaveCommand)
		Me.Controls.Add(Me._ClosedLoopFrame_3)
		Me.Controls.Add(Me._ClosedLoopFrame_2)
		Me.Controls.Add(Me._ClosedLoopFrame_1)
		Me.Controls.Add(Me._ClosedLoopFrame_0)
		Me.Controls.Add(Me._OpenLoopFrame_3)
		Me.Controls.Add(Me._OpenLoopFrame_2)
		Me.Controls.Add(Me._OpenLoopFrame_1)
		Me.Controls.Add(Me._OpenLoopFrame_0)
		Me.Controls.Add(Me.ControllerFrame)
		Me.Controls.Add(Me.NoteLabel)
		Me.Controls.Add(Me.InstrLabel)
		Me.Controls.Add(Me.FrameSevenSeg)
		Me.Controls.Add(Me.ControllerImage)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(88, 73)
		Me.MaximizeBox = False
		Me.Name = "frmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Geo Brick LV Setup"
		Me._MotorFrame_7.ResumeLayout(False)
		Me._MotorFrame_6.ResumeLayout(False)
		Me._MotorFrame_5.ResumeLayout(False)
		Me._MotorFrame_4.ResumeLayout(False)
		Me._MotorFrame_3.ResumeLayout(False)
		Me._MotorFrame_2.ResumeLayout(False)
		Me._MotorFrame_1.ResumeLayout(False)
		Me._MotorFrame_0.ResumeLayout(False)
		Me.FrameSevenSeg.ResumeLayout(False)
		Me._ClosedLoopFrame_3.ResumeLayout(False)
		Me._ClosedLoopFrame_2.ResumeLayout(False)
		Me._ClosedLoopFrame_1.ResumeLayout(False)
		Me._ClosedLoopFrame_0.ResumeLayout(False)
		Me._OpenLoopFrame_3.ResumeLayout(False)
		Me._OpenLoopFrame_2.ResumeLayout(False)
		Me._OpenLoopFrame_1.ResumeLayout(False)
		Me._OpenLoopFrame_0.ResumeLayout(False)
		Me.ControllerFrame.ResumeLayout(False)
		Me.ControllerFrame.PerformLayout()
		CType(Me.ControllerImage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ACDCOption, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ClosedLoopCommand, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ClosedLoopFrame, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.FlagCommand, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MotorFrame, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MotorImage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.OpenLoopCommand, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.OpenLoopFrame, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PhasingPIDCommand, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.VoltageTestCommand, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
