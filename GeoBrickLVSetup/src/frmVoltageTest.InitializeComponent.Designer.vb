Partial Class frmVoltageTest
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVoltageTest))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CFX1 = New AxChartfxLib.AxChartFX
		Me.OKCommand = New System.Windows.Forms.Button
		Me.CancelCommand = New System.Windows.Forms.Button
		Me.OnOffCheck = New System.Windows.Forms.CheckBox
		Me.Timer2 = New System.Windows.Forms.Timer(components)
		Me.ExpertFrame = New System.Windows.Forms.GroupBox
		Me.ImplCurLpGnsCommand = New System.Windows.Forms.Button
		Me.Kp1CText = New System.Windows.Forms.TextBox
		Me.Kp2CText = New System.Windows.Forms.TextBox
		Me.KiCText = New System.Windows.Forms.TextBox
		Me.Kp1PText = New System.Windows.Forms.TextBox
		Me.Kp2PText = New System.Windows.Forms.TextBox
		Me.KiPText = New System.Windows.Forms.TextBox
		Me.SettingLabel = New System.Windows.Forms.Label
		Me.Kp1CLabel = New System.Windows.Forms.Label
		Me.Kp2CLabel = New System.Windows.Forms.Label
		Me.KiCLabel = New System.Windows.Forms.Label
		Me.Kp1PLabel = New System.Windows.Forms.Label
		Me.Kp2PLabel = New System.Windows.Forms.Label
		Me.KiPLabel = New System.Windows.Forms.Label
		Me.ExpertCheck = New System.Windows.Forms.CheckBox
		Me.AbortCommand = New System.Windows.Forms.Button
		Me.TimeText = New System.Windows.Forms.TextBox
		Me.StartCommand = New System.Windows.Forms.Button
		Me.StepSizeFrame = New System.Windows.Forms.GroupBox
		Me._StepSizeText_5 = New System.Windows.Forms.TextBox
		Me._StepSizeText_4 = New System.Windows.Forms.TextBox
		Me._StepSizeText_3 = New System.Windows.Forms.TextBox
		Me._StepSizeText_2 = New System.Windows.Forms.TextBox
		Me._StepSizeText_1 = New System.Windows.Forms.TextBox
		Me._StepSizeText_0 = New System.Windows.Forms.TextBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.CurrentFrame = New System.Windows.Forms.GroupBox
		Me._PhaseCurrentText_2 = New System.Windows.Forms.TextBox
		Me._PhaseCurrentText_1 = New System.Windows.Forms.TextBox
		Me._PhaseCurrentText_0 = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.VoltageText = New System.Windows.Forms.TextBox
		Me.Timer1 = New System.Windows.Forms.Timer(components)
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.StatusLabel = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.PhaseCurrentText = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.StepSizeText = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		CType(Me.CFX1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ExpertFrame.SuspendLayout()
		Me.StepSizeFrame.SuspendLayout()
		Me.CurrentFrame.SuspendLayout()
		CType(Me.PhaseCurrentText, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StepSizeText, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'CFX1
		'
		Me.CFX1.DataSourceAdo = Nothing
		Me.CFX1.Location = New System.Drawing.Point(0, 0)
		Me.CFX1.Name = "CFX1"
		Me.CFX1.OcxState = CType(resources.GetObject("CFX1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.CFX1.Size = New System.Drawing.Size(665, 545)
		Me.CFX1.TabIndex = 51
		'
		'OKCommand
		'
		Me.OKCommand.BackColor = System.Drawing.SystemColors.Control
		Me.OKCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKCommand.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OKCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKCommand.Location = New System.Drawing.Point(744, 552)
		Me.OKCommand.Name = "OKCommand"
		Me.OKCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKCommand.Size = New System.Drawing.Size(97, 25)
		Me.OKCommand.TabIndex = 45
		Me.OKCommand.Text = "Continue.."
		Me.OKCommand.UseVisualStyleBackColor = False
		'
		'CancelCommand
		'
		Me.CancelCommand.BackColor = System.Drawing.SystemColors.Control
		Me.CancelCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelCommand.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CancelCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelCommand.Location = New System.Drawing.Point(744, 592)
		Me.CancelCommand.Name = "CancelCommand"
		Me.CancelCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelCommand.Size = New System.Drawing.Size(97, 25)
		Me.CancelCommand.TabIndex = 44
		Me.CancelCommand.Text = "Cancel"
		Me.CancelCommand.UseVisualStyleBackColor = False
		'
		'OnOffCheck
		'
		Me.OnOffCheck.BackColor = System.Drawing.SystemColors.Control
		Me.OnOffCheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.OnOffCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OnOffCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OnOffCheck.Location = New System.Drawing.Point(792, 8)
		Me.OnOffCheck.Name = "OnOffCheck"
		Me.OnOffCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OnOffCheck.Size = New System.Drawing.Size(49, 13)
		Me.OnOffCheck.TabIndex = 43
		Me.OnOffCheck.Text = "OnOffCheck"
		Me.OnOffCheck.UseVisualStyleBackColor = False
		Me.OnOffCheck.Visible = False
		'
		'Timer2
		'
		'
		'ExpertFrame
		'
		Me.ExpertFrame.BackColor = System.Drawing.SystemColors.Control
		Me.ExpertFrame.Controls.Add(Me.ImplCurLpGnsCommand)
		Me.ExpertFrame.Controls.Add(Me.Kp1CText)
		Me.ExpertFrame.Controls.Add(Me.Kp2CText)
		Me.ExpertFrame.Controls.Add(Me.KiCText)
		Me.ExpertFrame.Controls.Add(Me.Kp1PText)
		Me.ExpertFrame.Controls.Add(Me.Kp2PText)
		Me.ExpertFrame.Controls.Add(Me.KiPText)
		Me.ExpertFrame.Controls.Add(Me.SettingLabel)
		Me.ExpertFrame.Controls.Add(Me.Kp1CLabel)
		Me.ExpertFrame.Controls.Add(Me.Kp2CLabel)
		Me.ExpertFrame.Controls.Add(Me.KiCLabel)
		Me.ExpertFrame.Controls.Add(Me.Kp1PLabel)
		Me.ExpertFrame.Controls.Add(Me.Kp2PLabel)
		Me.ExpertFrame.Controls.Add(Me.KiPLabel)
		Me.ExpertFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ExpertFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ExpertFrame.Location = New System.Drawing.Point(0, 552)
		Me.ExpertFrame.Name = "ExpertFrame"
		Me.ExpertFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ExpertFrame.Size = New System.Drawing.Size(721, 73)
		Me.ExpertFrame.TabIndex = 28
		Me.ExpertFrame.TabStop = False
		Me.ExpertFrame.Text = "Test Results"
		'
		'ImplCurLpGnsCommand
		'
		Me.ImplCurLpGnsCommand.BackColor = System.Drawing.SystemColors.Control
		Me.ImplCurLpGnsCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImplCurLpGnsCommand.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ImplCurLpGnsCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ImplCurLpGnsCommand.Location = New System.Drawing.Point(368, 24)
		Me.ImplCurLpGnsCommand.Name = "ImplCurLpGnsCommand"
		Me.ImplCurLpGnsCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ImplCurLpGnsCommand.Size = New System.Drawing.Size(97, 33)
		Me.ImplCurLpGnsCommand.TabIndex = 35
		Me.ImplCurLpGnsCommand.Text = "Implement Gains"
		Me.ImplCurLpGnsCommand.UseVisualStyleBackColor = False
		'
		'Kp1CText
		'
		Me.Kp1CText.AcceptsReturn = True
		Me.Kp1CText.BackColor = System.Drawing.SystemColors.Window
		Me.Kp1CText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Kp1CText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp1CText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Kp1CText.Location = New System.Drawing.Point(304, 48)
		Me.Kp1CText.MaxLength = 0
		Me.Kp1CText.Name = "Kp1CText"
		Me.Kp1CText.ReadOnly = True
		Me.Kp1CText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp1CText.Size = New System.Drawing.Size(49, 20)
		Me.Kp1CText.TabIndex = 34
		Me.Kp1CText.Text = "0"
		Me.Kp1CText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Kp2CText
		'
		Me.Kp2CText.AcceptsReturn = True
		Me.Kp2CText.BackColor = System.Drawing.SystemColors.Window
		Me.Kp2CText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Kp2CText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp2CText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Kp2CText.Location = New System.Drawing.Point(304, 32)
		Me.Kp2CText.MaxLength = 0
		Me.Kp2CText.Name = "Kp2CText"
		Me.Kp2CText.ReadOnly = True
		Me.Kp2CText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp2CText.Size = New System.Drawing.Size(49, 20)
		Me.Kp2CText.TabIndex = 33
		Me.Kp2CText.Text = "0"
		Me.Kp2CText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'KiCText
		'
		Me.KiCText.AcceptsReturn = True
		Me.KiCText.BackColor = System.Drawing.SystemColors.Window
		Me.KiCText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.KiCText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KiCText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.KiCText.Location = New System.Drawing.Point(304, 16)
		Me.KiCText.MaxLength = 0
		Me.KiCText.Name = "KiCText"
		Me.KiCText.ReadOnly = True
		Me.KiCText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.KiCText.Size = New System.Drawing.Size(49, 20)
		Me.KiCText.TabIndex = 32
		Me.KiCText.Text = "0"
		Me.KiCText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Kp1PText
		'
		Me.Kp1PText.AcceptsReturn = True
		Me.Kp1PText.BackColor = System.Drawing.SystemColors.Window
		Me.Kp1PText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Kp1PText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp1PText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Kp1PText.Location = New System.Drawing.Point(120, 48)
		Me.Kp1PText.MaxLength = 0
		Me.Kp1PText.Name = "Kp1PText"
		Me.Kp1PText.ReadOnly = True
		Me.Kp1PText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp1PText.Size = New System.Drawing.Size(49, 20)
		Me.Kp1PText.TabIndex = 31
		Me.Kp1PText.Text = "0"
		Me.Kp1PText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Kp2PText
		'
		Me.Kp2PText.AcceptsReturn = True
		Me.Kp2PText.BackColor = System.Drawing.SystemColors.Window
		Me.Kp2PText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Kp2PText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp2PText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Kp2PText.Location = New System.Drawing.Point(120, 32)
		Me.Kp2PText.MaxLength = 0
		Me.Kp2PText.Name = "Kp2PText"
		Me.Kp2PText.ReadOnly = True
		Me.Kp2PText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp2PText.Size = New System.Drawing.Size(49, 20)
		Me.Kp2PText.TabIndex = 30
		Me.Kp2PText.Text = "0"
		Me.Kp2PText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'KiPText
		'
		Me.KiPText.AcceptsReturn = True
		Me.KiPText.BackColor = System.Drawing.SystemColors.Window
		Me.KiPText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.KiPText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KiPText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.KiPText.Location = New System.Drawing.Point(120, 16)
		Me.KiPText.MaxLength = 0
		Me.KiPText.Name = "KiPText"
		Me.KiPText.ReadOnly = True
		Me.KiPText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.KiPText.Size = New System.Drawing.Size(49, 20)
		Me.KiPText.TabIndex = 29
		Me.KiPText.Text = "0"
		Me.KiPText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'SettingLabel
		'
		Me.SettingLabel.BackColor = System.Drawing.SystemColors.Control
		Me.SettingLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.SettingLabel.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SettingLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SettingLabel.Location = New System.Drawing.Point(496, 16)
		Me.SettingLabel.Name = "SettingLabel"
		Me.SettingLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SettingLabel.Size = New System.Drawing.Size(209, 49)
		Me.SettingLabel.TabIndex = 42
		Me.SettingLabel.Text = "SettingLabel"
		'
		'Kp1CLabel
		'
		Me.Kp1CLabel.BackColor = System.Drawing.SystemColors.Control
		Me.Kp1CLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kp1CLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp1CLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kp1CLabel.Location = New System.Drawing.Point(184, 48)
		Me.Kp1CLabel.Name = "Kp1CLabel"
		Me.Kp1CLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp1CLabel.Size = New System.Drawing.Size(113, 17)
		Me.Kp1CLabel.TabIndex = 41
		Me.Kp1CLabel.Text = "Calculated Kp1 (Ix76):"
		Me.Kp1CLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Kp2CLabel
		'
		Me.Kp2CLabel.BackColor = System.Drawing.SystemColors.Control
		Me.Kp2CLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kp2CLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp2CLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kp2CLabel.Location = New System.Drawing.Point(184, 32)
		Me.Kp2CLabel.Name = "Kp2CLabel"
		Me.Kp2CLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp2CLabel.Size = New System.Drawing.Size(113, 17)
		Me.Kp2CLabel.TabIndex = 40
		Me.Kp2CLabel.Text = "Calculated Kp2 (Ix62):"
		Me.Kp2CLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'KiCLabel
		'
		Me.KiCLabel.BackColor = System.Drawing.SystemColors.Control
		Me.KiCLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.KiCLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KiCLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.KiCLabel.Location = New System.Drawing.Point(192, 16)
		Me.KiCLabel.Name = "KiCLabel"
		Me.KiCLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.KiCLabel.Size = New System.Drawing.Size(105, 17)
		Me.KiCLabel.TabIndex = 39
		Me.KiCLabel.Text = "Calculated Ki (Ix61):"
		Me.KiCLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Kp1PLabel
		'
		Me.Kp1PLabel.BackColor = System.Drawing.SystemColors.Control
		Me.Kp1PLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kp1PLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp1PLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kp1PLabel.Location = New System.Drawing.Point(16, 48)
		Me.Kp1PLabel.Name = "Kp1PLabel"
		Me.Kp1PLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp1PLabel.Size = New System.Drawing.Size(97, 17)
		Me.Kp1PLabel.TabIndex = 38
		Me.Kp1PLabel.Text = "Present Kp1 (Ix76):"
		Me.Kp1PLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Kp2PLabel
		'
		Me.Kp2PLabel.BackColor = System.Drawing.SystemColors.Control
		Me.Kp2PLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kp2PLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kp2PLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kp2PLabel.Location = New System.Drawing.Point(16, 32)
		Me.Kp2PLabel.Name = "Kp2PLabel"
		Me.Kp2PLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kp2PLabel.Size = New System.Drawing.Size(97, 17)
		Me.Kp2PLabel.TabIndex = 37
		Me.Kp2PLabel.Text = "Present Kp2 (Ix62):"
		Me.Kp2PLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'KiPLabel
		'
		Me.KiPLabel.BackColor = System.Drawing.SystemColors.Control
		Me.KiPLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.KiPLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KiPLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.KiPLabel.Location = New System.Drawing.Point(32, 16)
		Me.KiPLabel.Name = "KiPLabel"
		Me.KiPLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.KiPLabel.Size = New System.Drawing.Size(81, 17)
		Me.KiPLabel.TabIndex = 36
		Me.KiPLabel.Text = "Present Ki (Ix61):"
		Me.KiPLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ExpertCheck
		'
		Me.ExpertCheck.BackColor = System.Drawing.SystemColors.Control
		Me.ExpertCheck.Checked = True
		Me.ExpertCheck.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ExpertCheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.ExpertCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ExpertCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ExpertCheck.Location = New System.Drawing.Point(712, 528)
		Me.ExpertCheck.Name = "ExpertCheck"
		Me.ExpertCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ExpertCheck.Size = New System.Drawing.Size(81, 17)
		Me.ExpertCheck.TabIndex = 27
		Me.ExpertCheck.Text = "Expert Mode"
		Me.ExpertCheck.UseVisualStyleBackColor = False
		Me.ExpertCheck.Visible = False
		'
		'AbortCommand
		'
		Me.AbortCommand.BackColor = System.Drawing.Color.Red
		Me.AbortCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.AbortCommand.Enabled = False
		Me.AbortCommand.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AbortCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AbortCommand.Location = New System.Drawing.Point(712, 160)
		Me.AbortCommand.Name = "AbortCommand"
		Me.AbortCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AbortCommand.Size = New System.Drawing.Size(97, 33)
		Me.AbortCommand.TabIndex = 26
		Me.AbortCommand.Text = "ABORT"
		Me.AbortCommand.UseVisualStyleBackColor = False
		'
		'TimeText
		'
		Me.TimeText.AcceptsReturn = True
		Me.TimeText.BackColor = System.Drawing.SystemColors.Window
		Me.TimeText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TimeText.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TimeText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TimeText.Location = New System.Drawing.Point(688, 80)
		Me.TimeText.MaxLength = 0
		Me.TimeText.Name = "TimeText"
		Me.TimeText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TimeText.Size = New System.Drawing.Size(57, 19)
		Me.TimeText.TabIndex = 25
		Me.TimeText.Text = "2000"
		Me.TimeText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'StartCommand
		'
		Me.StartCommand.BackColor = System.Drawing.SystemColors.Control
		Me.StartCommand.Cursor = System.Windows.Forms.Cursors.Default
		Me.StartCommand.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StartCommand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.StartCommand.Location = New System.Drawing.Point(704, 112)
		Me.StartCommand.Name = "StartCommand"
		Me.StartCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartCommand.Size = New System.Drawing.Size(113, 33)
		Me.StartCommand.TabIndex = 24
		Me.StartCommand.Text = "Begin Test"
		Me.StartCommand.UseVisualStyleBackColor = False
		'
		'StepSizeFrame
		'
		Me.StepSizeFrame.BackColor = System.Drawing.SystemColors.Control
		Me.StepSizeFrame.Controls.Add(Me._StepSizeText_5)
		Me.StepSizeFrame.Controls.Add(Me._StepSizeText_4)
		Me.StepSizeFrame.Controls.Add(Me._StepSizeText_3)
		Me.StepSizeFrame.Controls.Add(Me._StepSizeText_2)
		Me.StepSizeFrame.Controls.Add(Me._StepSizeText_1)
		Me.StepSizeFrame.Controls.Add(Me._StepSizeText_0)
		Me.StepSizeFrame.Controls.Add(Me.Label14)
		Me.StepSizeFrame.Controls.Add(Me.Label13)
		Me.StepSizeFrame.Controls.Add(Me.Label12)
		Me.StepSizeFrame.Controls.Add(Me.Label11)
		Me.StepSizeFrame.Controls.Add(Me.Label10)
		Me.StepSizeFrame.Controls.Add(Me.Label9)
		Me.StepSizeFrame.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StepSizeFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.StepSizeFrame.Location = New System.Drawing.Point(672, 360)
		Me.StepSizeFrame.Name = "StepSizeFrame"
		Me.StepSizeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StepSizeFrame.Size = New System.Drawing.Size(177, 113)
		Me.StepSizeFrame.TabIndex = 11
		Me.StepSizeFrame.TabStop = False
		Me.StepSizeFrame.Text = "Step Size"
		'
		'_StepSizeText_5
		'
		Me._StepSizeText_5.AcceptsReturn = True
		Me._StepSizeText_5.BackColor = System.Drawing.SystemColors.Window
		Me._StepSizeText_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._StepSizeText_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._StepSizeText_5.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._StepSizeText_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.StepSizeText.SetIndex(Me._StepSizeText_5, CType(5, Short))
		Me._StepSizeText_5.Location = New System.Drawing.Point(120, 80)
		Me._StepSizeText_5.MaxLength = 0
		Me._StepSizeText_5.Name = "_StepSizeText_5"
		Me._StepSizeText_5.ReadOnly = True
		Me._StepSizeText_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._StepSizeText_5.Size = New System.Drawing.Size(49, 12)
		Me._StepSizeText_5.TabIndex = 17
		Me._StepSizeText_5.Text = "0"
		Me._StepSizeText_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_StepSizeText_4
		'
		Me._StepSizeText_4.AcceptsReturn = True
		Me._StepSizeText_4.BackColor = System.Drawing.SystemColors.Window
		Me._StepSizeText_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._StepSizeText_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._StepSizeText_4.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._StepSizeText_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.StepSizeText.SetIndex(Me._StepSizeText_4, CType(4, Short))
		Me._StepSizeText_4.Location = New System.Drawing.Point(64, 80)
		Me._StepSizeText_4.MaxLength = 0
		Me._StepSizeText_4.Name = "_StepSizeText_4"
		Me._StepSizeText_4.ReadOnly = True
		Me._StepSizeText_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._StepSizeText_4.Size = New System.Drawing.Size(49, 12)
		Me._StepSizeText_4.TabIndex = 16
		Me._StepSizeText_4.Text = "0"
		Me._StepSizeText_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_StepSizeText_3
		'
		Me._StepSizeText_3.AcceptsReturn = True
		Me._StepSizeText_3.BackColor = System.Drawing.SystemColors.Window
		Me._StepSizeText_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._StepSizeText_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._StepSizeText_3.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._StepSizeText_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.StepSizeText.SetIndex(Me._StepSizeText_3, CType(3, Short))
		Me._StepSizeText_3.Location = New System.Drawing.Point(8, 80)
		Me._StepSizeText_3.MaxLength = 0
		Me._StepSizeText_3.Name = "_StepSizeText_3"
		Me._StepSizeText_3.ReadOnly = True
		Me._StepSizeText_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._StepSizeText_3.Size = New System.Drawing.Size(49, 12)
		Me._StepSizeText_3.TabIndex = 15
		Me._StepSizeText_3.Text = "0"
		Me._StepSizeText_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_StepSizeText_2
		'
		Me._StepSizeText_2.AcceptsReturn = True
		Me._StepSizeText_2.BackColor = System.Drawing.SystemColors.Window
		Me._StepSizeText_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._StepSizeText_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._StepSizeText_2.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._StepSizeText_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.StepSizeText.SetIndex(Me._StepSizeText_2, CType(2, Short))
		Me._StepSizeText_2.Location = New System.Drawing.Point(120, 32)
		Me._StepSizeText_2.MaxLength = 0
		Me._StepSizeText_2.Name = "_StepSizeText_2"
		Me._StepSizeText_2.ReadOnly = True
		Me._StepSizeText_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._StepSizeText_2.Size = New System.Drawing.Size(49, 12)
		Me._StepSizeText_2.TabIndex = 14
		Me._StepSizeText_2.Text = "0"
		Me._StepSizeText_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_StepSizeText_1
		'
		Me._StepSizeText_1.AcceptsReturn = True
		Me._StepSizeText_1.BackColor = System.Drawing.SystemColors.Window
		Me._StepSizeText_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._StepSizeText_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._StepSizeText_1.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._StepSizeText_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.StepSizeText.SetIndex(Me._StepSizeText_1, CType(1, Short))
		Me._StepSizeText_1.Location = New System.Drawing.Point(64, 32)
		Me._StepSizeText_1.MaxLength = 0
		Me._StepSizeText_1.Name = "_StepSizeText_1"
		Me._StepSizeText_1.ReadOnly = True
		Me._StepSizeText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._StepSizeText_1.Size = New System.Drawing.Size(49, 12)
		Me._StepSizeText_1.TabIndex = 13
		Me._StepSizeText_1.Text = "0"
		Me._StepSizeText_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_StepSizeText_0
		'
		Me._StepSizeText_0.AcceptsReturn = True
		Me._StepSizeText_0.BackColor = System.Drawing.SystemColors.Window
		Me._StepSizeText_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._StepSizeText_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._StepSizeText_0.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._StepSizeText_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.StepSizeText.SetIndex(Me._StepSizeText_0, CType(0, Short))
		Me._StepSizeText_0.Location = New System.Drawing.Point(8, 32)
		Me._StepSizeText_0.MaxLength = 0
		Me._StepSizeText_0.Name = "_StepSizeText_0"
		Me._StepSizeText_0.ReadOnly = True
		Me._StepSizeText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._StepSizeText_0.Size = New System.Drawing.Size(49, 12)
		Me._StepSizeText_0.TabIndex = 12
		Me._StepSizeText_0.Text = "0"
		Me._StepSizeText_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(128, 64)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(41, 17)
		Me.Label14.TabIndex = 23
		Me.Label14.Text = "Step 6"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(72, 64)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(41, 17)
		Me.Label13.TabIndex = 22
		Me.Label13.Text = "Step 5"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(16, 64)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(41, 17)
		Me.Label12.TabIndex = 21
		Me.Label12.Text = "Step 4"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(128, 16)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(41, 17)
		Me.Label11.TabIndex = 20
		Me.Label11.Text = "Step 3"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(72, 16)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(41, 17)
		Me.Label10.TabIndex = 19
		Me.Label10.Text = "Step 2"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(16, 16)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(41, 17)
		Me.Label9.TabIndex = 18
		Me.Label9.Text = "Step 1"
		'
		'CurrentFrame
		'
		Me.CurrentFrame.BackColor = System.Drawing.SystemColors.Control
		Me.CurrentFrame.Controls.Add(Me._PhaseCurrentText_2)
		Me.CurrentFrame.Controls.Add(Me._PhaseCurrentText_1)
		Me.CurrentFrame.Controls.Add(Me._PhaseCurrentText_0)
		Me.CurrentFrame.Controls.Add(Me.Label8)
		Me.CurrentFrame.Controls.Add(Me.Label7)
		Me.CurrentFrame.Controls.Add(Me.Label6)
		Me.CurrentFrame.Controls.Add(Me.Label5)
		Me.CurrentFrame.Controls.Add(Me.Label4)
		Me.CurrentFrame.Controls.Add(Me.Label3)
		Me.CurrentFrame.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CurrentFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CurrentFrame.Location = New System.Drawing.Point(672, 216)
		Me.CurrentFrame.Name = "CurrentFrame"
		Me.CurrentFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CurrentFrame.Size = New System.Drawing.Size(177, 129)
		Me.CurrentFrame.TabIndex = 1
		Me.CurrentFrame.TabStop = False
		Me.CurrentFrame.Text = "Phase Currents"
		'
		'_PhaseCurrentText_2
		'
		Me._PhaseCurrentText_2.AcceptsReturn = True
		Me._PhaseCurrentText_2.BackColor = System.Drawing.SystemColors.Window
		Me._PhaseCurrentText_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._PhaseCurrentText_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._PhaseCurrentText_2.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhaseCurrentText_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PhaseCurrentText.SetIndex(Me._PhaseCurrentText_2, CType(2, Short))
		Me._PhaseCurrentText_2.Location = New System.Drawing.Point(88, 96)
		Me._PhaseCurrentText_2.MaxLength = 0
		Me._PhaseCurrentText_2.Name = "_PhaseCurrentText_2"
		Me._PhaseCurrentText_2.ReadOnly = True
		Me._PhaseCurrentText_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhaseCurrentText_2.Size = New System.Drawing.Size(41, 12)
		Me._PhaseCurrentText_2.TabIndex = 4
		Me._PhaseCurrentText_2.Text = "0"
		Me._PhaseCurrentText_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_PhaseCurrentText_1
		'
		Me._PhaseCurrentText_1.AcceptsReturn = True
		Me._PhaseCurrentText_1.BackColor = System.Drawing.SystemColors.Window
		Me._PhaseCurrentText_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._PhaseCurrentText_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._PhaseCurrentText_1.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhaseCurrentText_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PhaseCurrentText.SetIndex(Me._PhaseCurrentText_1, CType(1, Short))
		Me._PhaseCurrentText_1.Location = New System.Drawing.Point(88, 64)
		Me._PhaseCurrentText_1.MaxLength = 0
		Me._PhaseCurrentText_1.Name = "_PhaseCurrentText_1"
		Me._PhaseCurrentText_1.ReadOnly = True
		Me._PhaseCurrentText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhaseCurrentText_1.Size = New System.Drawing.Size(41, 12)
		Me._PhaseCurrentText_1.TabIndex = 3
		Me._PhaseCurrentText_1.Text = "0"
		Me._PhaseCurrentText_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_PhaseCurrentText_0
		'
		Me._PhaseCurrentText_0.AcceptsReturn = True
		Me._PhaseCurrentText_0.BackColor = System.Drawing.SystemColors.Window
		Me._PhaseCurrentText_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._PhaseCurrentText_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._PhaseCurrentText_0.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._PhaseCurrentText_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PhaseCurrentText.SetIndex(Me._PhaseCurrentText_0, CType(0, Short))
		Me._PhaseCurrentText_0.Location = New System.Drawing.Point(88, 32)
		Me._PhaseCurrentText_0.MaxLength = 0
		Me._PhaseCurrentText_0.Name = "_PhaseCurrentText_0"
		Me._PhaseCurrentText_0.ReadOnly = True
		Me._PhaseCurrentText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._PhaseCurrentText_0.Size = New System.Drawing.Size(41, 12)
		Me._PhaseCurrentText_0.TabIndex = 2
		Me._PhaseCurrentText_0.Text = "0"
		Me._PhaseCurrentText_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(136, 96)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(33, 17)
		Me.Label8.TabIndex = 10
		Me.Label8.Text = "Amps."
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(16, 96)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(57, 17)
		Me.Label7.TabIndex = 9
		Me.Label7.Text = "Phase W:"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(136, 64)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(33, 17)
		Me.Label6.TabIndex = 8
		Me.Label6.Text = "Amps."
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 64)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(57, 17)
		Me.Label5.TabIndex = 7
		Me.Label5.Text = "Phase V:"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(136, 32)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(33, 17)
		Me.Label4.TabIndex = 6
		Me.Label4.Text = "Amps."
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 32)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(57, 17)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Phase U:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'VoltageText
		'
		Me.VoltageText.AcceptsReturn = True
		Me.VoltageText.BackColor = System.Drawing.SystemColors.Window
		Me.VoltageText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.VoltageText.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VoltageText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.VoltageText.Location = New System.Drawing.Point(688, 32)
		Me.VoltageText.MaxLength = 0
		Me.VoltageText.Name = "VoltageText"
		Me.VoltageText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.VoltageText.Size = New System.Drawing.Size(57, 19)
		Me.VoltageText.TabIndex = 0
		Me.VoltageText.Text = "10"
		Me.VoltageText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Timer1
		'
		Me.Timer1.Interval = 30
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.SystemColors.Control
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(752, 80)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(81, 17)
		Me.Label16.TabIndex = 50
		Me.Label16.Text = "Milliseconds"
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(672, 64)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(121, 17)
		Me.Label15.TabIndex = 49
		Me.Label15.Text = "Time Between Steps:"
		'
		'StatusLabel
		'
		Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
		Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.StatusLabel.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.StatusLabel.Location = New System.Drawing.Point(672, 488)
		Me.StatusLabel.Name = "StatusLabel"
		Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StatusLabel.Size = New System.Drawing.Size(169, 41)
		Me.StatusLabel.TabIndex = 48
		Me.StatusLabel.Text = "StatusLabel"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(752, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(33, 17)
		Me.Label2.TabIndex = 47
		Me.Label2.Text = "Volts"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(672, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(81, 17)
		Me.Label1.TabIndex = 46
		Me.Label1.Text = "Test Voltage:"
		'
		'frmVoltageTest
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.ClientSize = New System.Drawing.Size(856, 628)
		Me.Controls.Add(Me.CFX1)
		Me.Controls.Add(Me.OKCommand)
		Me.Controls.Add(Me.CancelCommand)
		Me.Controls.Add(Me.OnOffCheck)
		Me.Controls.Add(Me.ExpertFrame)
		Me.Controls.Add(Me.ExpertCheck)
		Me.Controls.Add(Me.AbortCommand)
		Me.Controls.Add(Me.TimeText)
		Me.Controls.Add(Me.StartCommand)
		Me.Controls.Add(Me.StepSizeFrame)
		Me.Controls.Add(Me.CurrentFrame)
		Me.Controls.Add(Me.VoltageText)
		Me.Controls.Add(Me.Label16)
		Me.Controls.Add(Me.Label15)
		Me.Controls.Add(Me.StatusLabel)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(89, 68)
		Me.MaximizeBox = False
		Me.Name = "frmVoltageTest"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Voltage Tests"
		CType(Me.CFX1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ExpertFrame.ResumeLayout(False)
		Me.ExpertFrame.PerformLayout()
		Me.StepSizeFrame.ResumeLayout(False)
		Me.StepSizeFrame.PerformLayout()
		Me.CurrentFrame.ResumeLayout(False)
		Me.CurrentFrame.PerformLayout()
		CType(Me.PhaseCurrentText, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StepSizeText, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
