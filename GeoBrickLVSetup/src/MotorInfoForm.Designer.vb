<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorInfoForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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
	Public WithEvents _InMMOption_1 As System.Windows.Forms.RadioButton
	Public WithEvents _InMMOption_0 As System.Windows.Forms.RadioButton
	Public WithEvents InMMFrame As System.Windows.Forms.Panel
	Public WithEvents RotorConstText As System.Windows.Forms.TextBox
	Public WithEvents InductanceText As System.Windows.Forms.TextBox
	Public WithEvents ResistanceText As System.Windows.Forms.TextBox
	Public WithEvents PolesText As System.Windows.Forms.TextBox
	Public WithEvents TimePeakIText As System.Windows.Forms.TextBox
	Public WithEvents PeakCurrentText As System.Windows.Forms.TextBox
	Public WithEvents RatedCurrentText As System.Windows.Forms.TextBox
	Public WithEvents MotorTypeCombo As System.Windows.Forms.ComboBox
	Public WithEvents IPPText As System.Windows.Forms.TextBox
	Public WithEvents VoltText As System.Windows.Forms.TextBox
	Public WithEvents CancelCommand As System.Windows.Forms.Button
	Public WithEvents OKCommand As System.Windows.Forms.Button
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents _Label1_9 As System.Windows.Forms.Label
	Public WithEvents _Label1_8 As System.Windows.Forms.Label
	Public WithEvents _Label1_7 As System.Windows.Forms.Label
	Public WithEvents _Label1_6 As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents InMMOption As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MotorInfoForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.InMMFrame = New System.Windows.Forms.Panel
        Me._InMMOption_1 = New System.Windows.Forms.RadioButton
        Me._InMMOption_0 = New System.Windows.Forms.RadioButton
        Me.RotorConstText = New System.Windows.Forms.TextBox
        Me.InductanceText = New System.Windows.Forms.TextBox
        Me.ResistanceText = New System.Windows.Forms.TextBox
        Me.PolesText = New System.Windows.Forms.TextBox
        Me.TimePeakIText = New System.Windows.Forms.TextBox
        Me.PeakCurrentText = New System.Windows.Forms.TextBox
        Me.RatedCurrentText = New System.Windows.Forms.TextBox
        Me.MotorTypeCombo = New System.Windows.Forms.ComboBox
        Me.IPPText = New System.Windows.Forms.TextBox
        Me.VoltText = New System.Windows.Forms.TextBox
        Me.CancelCommand = New System.Windows.Forms.Button
        Me.OKCommand = New System.Windows.Forms.Button
        Me._Label1_5 = New System.Windows.Forms.Label
        Me._Label1_9 = New System.Windows.Forms.Label
        Me._Label1_8 = New System.Windows.Forms.Label
        Me._Label1_7 = New System.Windows.Forms.Label
        Me._Label1_6 = New System.Windows.Forms.Label
        Me._Label1_4 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.InMMOption = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.InMMFrame.SuspendLayout()
        CType(Me.InMMOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'InMMFrame
        '
        Me.InMMFrame.BackColor = System.Drawing.SystemColors.Control
        Me.InMMFrame.Controls.Add(Me._InMMOption_1)
        Me.InMMFrame.Controls.Add(Me._InMMOption_0)
        Me.InMMFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.InMMFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InMMFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InMMFrame.Location = New System.Drawing.Point(264, 8)
        Me.InMMFrame.Name = "InMMFrame"
        Me.InMMFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InMMFrame.Size = New System.Drawing.Size(129, 33)
        Me.InMMFrame.TabIndex = 10
        Me.InMMFrame.Text = "Frame1"
        '
        '_InMMOption_1
        '
        Me._InMMOption_1.BackColor = System.Drawing.SystemColors.Control
        Me._InMMOption_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._InMMOption_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._InMMOption_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InMMOption.SetIndex(Me._InMMOption_1, CType(1, Short))
        Me._InMMOption_1.Location = New System.Drawing.Point(64, 8)
        Me._InMMOption_1.Name = "_InMMOption_1"
        Me._InMMOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._InMMOption_1.Size = New System.Drawing.Size(57, 17)
        Me._InMMOption_1.TabIndex = 1
        Me._InMMOption_1.TabStop = True
        Me._InMMOption_1.Text = "MM"
        Me._InMMOption_1.UseVisualStyleBackColor = False
        '
        '_InMMOption_0
        '
        Me._InMMOption_0.BackColor = System.Drawing.SystemColors.Control
        Me._InMMOption_0.Checked = True
        Me._InMMOption_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._InMMOption_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._InMMOption_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InMMOption.SetIndex(Me._InMMOption_0, CType(0, Short))
        Me._InMMOption_0.Location = New System.Drawing.Point(8, 8)
        Me._InMMOption_0.Name = "_InMMOption_0"
        Me._InMMOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._InMMOption_0.Size = New System.Drawing.Size(57, 17)
        Me._InMMOption_0.TabIndex = 0
        Me._InMMOption_0.TabStop = True
        Me._InMMOption_0.Text = "Inch"
        Me._InMMOption_0.UseVisualStyleBackColor = False
        '
        'RotorConstText
        '
        Me.RotorConstText.AcceptsReturn = True
        Me.RotorConstText.BackColor = System.Drawing.SystemColors.Window
        Me.RotorConstText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RotorConstText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RotorConstText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RotorConstText.Location = New System.Drawing.Point(264, 256)
        Me.RotorConstText.MaxLength = 0
        Me.RotorConstText.Name = "RotorConstText"
        Me.RotorConstText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RotorConstText.Size = New System.Drawing.Size(137, 20)
        Me.RotorConstText.TabIndex = 20
        Me.RotorConstText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InductanceText
        '
        Me.InductanceText.AcceptsReturn = True
        Me.InductanceText.BackColor = System.Drawing.SystemColors.Window
        Me.InductanceText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InductanceText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InductanceText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InductanceText.Location = New System.Drawing.Point(264, 200)
        Me.InductanceText.MaxLength = 0
        Me.InductanceText.Name = "InductanceText"
        Me.InductanceText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InductanceText.Size = New System.Drawing.Size(137, 20)
        Me.InductanceText.TabIndex = 18
        Me.InductanceText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ResistanceText
        '
        Me.ResistanceText.AcceptsReturn = True
        Me.ResistanceText.BackColor = System.Drawing.SystemColors.Window
        Me.ResistanceText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ResistanceText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResistanceText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ResistanceText.Location = New System.Drawing.Point(264, 144)
        Me.ResistanceText.MaxLength = 0
        Me.ResistanceText.Name = "ResistanceText"
        Me.ResistanceText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResistanceText.Size = New System.Drawing.Size(129, 20)
        Me.ResistanceText.TabIndex = 16
        Me.ResistanceText.Text = "0"
        Me.ResistanceText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PolesText
        '
        Me.PolesText.AcceptsReturn = True
        Me.PolesText.BackColor = System.Drawing.SystemColors.Window
        Me.PolesText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolesText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PolesText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolesText.Location = New System.Drawing.Point(264, 88)
        Me.PolesText.MaxLength = 0
        Me.PolesText.Name = "PolesText"
        Me.PolesText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolesText.Size = New System.Drawing.Size(129, 20)
        Me.PolesText.TabIndex = 14
        Me.PolesText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TimePeakIText
        '
        Me.TimePeakIText.AcceptsReturn = True
        Me.TimePeakIText.BackColor = System.Drawing.SystemColors.Window
        Me.TimePeakIText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TimePeakIText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimePeakIText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TimePeakIText.Location = New System.Drawing.Point(8, 200)
        Me.TimePeakIText.MaxLength = 0
        Me.TimePeakIText.Name = "TimePeakIText"
        Me.TimePeakIText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TimePeakIText.Size = New System.Drawing.Size(153, 20)
        Me.TimePeakIText.TabIndex = 7
        Me.TimePeakIText.Text = "0"
        Me.TimePeakIText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PeakCurrentText
        '
        Me.PeakCurrentText.AcceptsReturn = True
        Me.PeakCurrentText.BackColor = System.Drawing.SystemColors.Window
        Me.PeakCurrentText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PeakCurrentText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PeakCurrentText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PeakCurrentText.Location = New System.Drawing.Point(8, 144)
        Me.PeakCurrentText.MaxLength = 0
        Me.PeakCurrentText.Name = "PeakCurrentText"
        Me.PeakCurrentText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PeakCurrentText.Size = New System.Drawing.Size(153, 20)
        Me.PeakCurrentText.TabIndex = 5
        Me.PeakCurrentText.Text = "0"
        Me.PeakCurrentText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RatedCurrentText
        '
        Me.RatedCurrentText.AcceptsReturn = True
        Me.RatedCurrentText.BackColor = System.Drawing.SystemColors.Window
        Me.RatedCurrentText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RatedCurrentText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RatedCurrentText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RatedCurrentText.Location = New System.Drawing.Point(8, 88)
        Me.RatedCurrentText.MaxLength = 0
        Me.RatedCurrentText.Name = "RatedCurrentText"
        Me.RatedCurrentText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RatedCurrentText.Size = New System.Drawing.Size(153, 20)
        Me.RatedCurrentText.TabIndex = 3
        Me.RatedCurrentText.Text = "0"
        Me.RatedCurrentText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MotorTypeCombo
        '
        Me.MotorTypeCombo.BackColor = System.Drawing.SystemColors.Window
        Me.MotorTypeCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.MotorTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MotorTypeCombo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MotorTypeCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MotorTypeCombo.Items.AddRange(New Object() {"AC Servo Rotary (DC Brushless)", "", "AC Servo Linear (DC Brushless)", "", "DC Brush", "2-Phase Stepper (4-wire)", ""})
        Me.MotorTypeCombo.Location = New System.Drawing.Point(8, 32)
        Me.MotorTypeCombo.Name = "MotorTypeCombo"
        Me.MotorTypeCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MotorTypeCombo.Size = New System.Drawing.Size(177, 22)
        Me.MotorTypeCombo.TabIndex = 1
        '
        'IPPText
        '
        Me.IPPText.AcceptsReturn = True
        Me.IPPText.BackColor = System.Drawing.SystemColors.Window
        Me.IPPText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IPPText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPPText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IPPText.Location = New System.Drawing.Point(264, 72)
        Me.IPPText.MaxLength = 0
        Me.IPPText.Name = "IPPText"
        Me.IPPText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IPPText.Size = New System.Drawing.Size(129, 20)
        Me.IPPText.TabIndex = 13
        Me.IPPText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VoltText
        '
        Me.VoltText.AcceptsReturn = True
        Me.VoltText.BackColor = System.Drawing.SystemColors.Window
        Me.VoltText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VoltText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VoltText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.VoltText.Location = New System.Drawing.Point(8, 256)
        Me.VoltText.MaxLength = 0
        Me.VoltText.Name = "VoltText"
        Me.VoltText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VoltText.Size = New System.Drawing.Size(153, 20)
        Me.VoltText.TabIndex = 9
        Me.VoltText.Text = "120"
        Me.VoltText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CancelCommand
        '
        Me.CancelCommand.BackColor = System.Drawing.SystemColors.Control
        Me.CancelCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelCommand.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelCommand.Location = New System.Drawing.Point(456, 72)
        Me.CancelCommand.Name = "CancelCommand"
        Me.CancelCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelCommand.Size = New System.Drawing.Size(89, 25)
        Me.CancelCommand.TabIndex = 22
        Me.CancelCommand.Text = "Cancel"
        Me.CancelCommand.UseVisualStyleBackColor = False
        '
        'OKCommand
        '
        Me.OKCommand.BackColor = System.Drawing.SystemColors.Control
        Me.OKCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKCommand.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKCommand.Location = New System.Drawing.Point(456, 24)
        Me.OKCommand.Name = "OKCommand"
        Me.OKCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKCommand.Size = New System.Drawing.Size(89, 25)
        Me.OKCommand.TabIndex = 21
        Me.OKCommand.Text = "Continue.."
        Me.OKCommand.UseVisualStyleBackColor = False
        '
        '_Label1_5
        '
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(264, 64)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(147, 17)
        Me._Label1_5.TabIndex = 12
        Me._Label1_5.Text = "Number of Poles (optional):"
        '
        '_Label1_9
        '
        Me._Label1_9.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_9, CType(9, Short))
        Me._Label1_9.Location = New System.Drawing.Point(264, 48)
        Me._Label1_9.Name = "_Label1_9"
        Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_9.Size = New System.Drawing.Size(137, 17)
        Me._Label1_9.TabIndex = 11
        Me._Label1_9.Text = "Inches between Pole Pairs:"
        '
        '_Label1_8
        '
        Me._Label1_8.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_8, CType(8, Short))
        Me._Label1_8.Location = New System.Drawing.Point(264, 232)
        Me._Label1_8.Name = "_Label1_8"
        Me._Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_8.Size = New System.Drawing.Size(241, 17)
        Me._Label1_8.TabIndex = 19
        Me._Label1_8.Text = "Rotor Time Constant (optional) (in milli-seconds):"
        '
        '_Label1_7
        '
        Me._Label1_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_7, CType(7, Short))
        Me._Label1_7.Location = New System.Drawing.Point(264, 166)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(212, 31)
        Me._Label1_7.TabIndex = 17
        Me._Label1_7.Text = "Motor Inductance Phase to Phase (optional) (in milli Henry):"
        '
        '_Label1_6
        '
        Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
        Me._Label1_6.Location = New System.Drawing.Point(264, 120)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(241, 17)
        Me._Label1_6.TabIndex = 15
        Me._Label1_6.Text = "MotorResistance Phase to Phase (in Ohms):"
        '
        '_Label1_4
        '
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
        Me._Label1_4.Location = New System.Drawing.Point(8, 176)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(217, 17)
        Me._Label1_4.TabIndex = 6
        Me._Label1_4.Text = "Time allowed at Peak Current (in seconds):"
        '
        '_Label1_3
        '
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(8, 120)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(177, 17)
        Me._Label1_3.TabIndex = 4
        Me._Label1_3.Text = "Peak Current (in Amps RMS):"
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(8, 64)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(177, 17)
        Me._Label1_2.TabIndex = 2
        Me._Label1_2.Text = "Rated Current (in Amps RMS):"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(8, 8)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(73, 17)
        Me._Label1_0.TabIndex = 0
        Me._Label1_0.Text = "Motor Type:"
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(8, 232)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(193, 17)
        Me._Label1_1.TabIndex = 8
        Me._Label1_1.Text = "Motor Rated Voltage (Volts):"
        '
        'MotorInfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(562, 288)
        Me.Controls.Add(Me.InMMFrame)
        Me.Controls.Add(Me.RotorConstText)
        Me.Controls.Add(Me.InductanceText)
        Me.Controls.Add(Me.ResistanceText)
        Me.Controls.Add(Me.PolesText)
        Me.Controls.Add(Me.TimePeakIText)
        Me.Controls.Add(Me.PeakCurrentText)
        Me.Controls.Add(Me.RatedCurrentText)
        Me.Controls.Add(Me.MotorTypeCombo)
        Me.Controls.Add(Me.IPPText)
        Me.Controls.Add(Me.VoltText)
        Me.Controls.Add(Me.CancelCommand)
        Me.Controls.Add(Me.OKCommand)
        Me.Controls.Add(Me._Label1_5)
        Me.Controls.Add(Me._Label1_9)
        Me.Controls.Add(Me._Label1_8)
        Me.Controls.Add(Me._Label1_7)
        Me.Controls.Add(Me._Label1_6)
        Me.Controls.Add(Me._Label1_4)
        Me.Controls.Add(Me._Label1_3)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me._Label1_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(462, 475)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MotorInfoForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Motor Information"
        Me.InMMFrame.ResumeLayout(False)
        CType(Me.InMMOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
