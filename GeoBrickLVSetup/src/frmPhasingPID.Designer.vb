<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPhasingPID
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
    Public WithEvents ChFX As AxChartfxLib.AxChartFX
    Public WithEvents OKCommand As System.Windows.Forms.Button
    Public WithEvents TunCheck As System.Windows.Forms.CheckBox
    Public WithEvents IGCheck As System.Windows.Forms.CheckBox
    Public WithEvents FFCheck As System.Windows.Forms.CheckBox
    Public WithEvents TmText As System.Windows.Forms.TextBox
    Public WithEvents SzText As System.Windows.Forms.TextBox
    Public WithEvents MoveCommand As System.Windows.Forms.Button
    Public WithEvents _StPaOption_1 As System.Windows.Forms.RadioButton
    Public WithEvents _StPaOption_0 As System.Windows.Forms.RadioButton
    Public WithEvents BWText As System.Windows.Forms.TextBox
    Public WithEvents Slider1 As AxMSComctlLib.AxSlider
    Public WithEvents MovTmLabel As System.Windows.Forms.Label
    Public WithEvents MovSzLabel As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents TuningFrame As System.Windows.Forms.GroupBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents KillCommand As System.Windows.Forms.Button
    Public WithEvents TestCommand As System.Windows.Forms.Button
    Public WithEvents MagText As System.Windows.Forms.TextBox
    Public WithEvents StatusLabel As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents StPaOption As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhasingPID))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChFX = New AxChartfxLib.AxChartFX
        Me.OKCommand = New System.Windows.Forms.Button
        Me.TunCheck = New System.Windows.Forms.CheckBox
        Me.TuningFrame = New System.Windows.Forms.GroupBox
        Me.IGCheck = New System.Windows.Forms.CheckBox
        Me.FFCheck = New System.Windows.Forms.CheckBox
        Me.TmText = New System.Windows.Forms.TextBox
        Me.SzText = New System.Windows.Forms.TextBox
        Me.MoveCommand = New System.Windows.Forms.Button
        Me._StPaOption_1 = New System.Windows.Forms.RadioButton
        Me._StPaOption_0 = New System.Windows.Forms.RadioButton
        Me.BWText = New System.Windows.Forms.TextBox
        Me.Slider1 = New AxMSComctlLib.AxSlider
        Me.MovTmLabel = New System.Windows.Forms.Label
        Me.MovSzLabel = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.KillCommand = New System.Windows.Forms.Button
        Me.TestCommand = New System.Windows.Forms.Button
        Me.MagText = New System.Windows.Forms.TextBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.StPaOption = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.CountsLabel = New System.Windows.Forms.Label
        Me.CountsText = New System.Windows.Forms.TextBox
        CType(Me.ChFX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TuningFrame.SuspendLayout()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StPaOption, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChFX
        '
        Me.ChFX.DataSourceAdo = Nothing
        Me.ChFX.Location = New System.Drawing.Point(0, 0)
        Me.ChFX.Name = "ChFX"
        Me.ChFX.OcxState = CType(resources.GetObject("ChFX.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ChFX.Size = New System.Drawing.Size(593, 457)
        Me.ChFX.TabIndex = 21
        '
        'OKCommand
        '
        Me.OKCommand.BackColor = System.Drawing.SystemColors.Control
        Me.OKCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKCommand.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKCommand.Location = New System.Drawing.Point(656, 520)
        Me.OKCommand.Name = "OKCommand"
        Me.OKCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKCommand.Size = New System.Drawing.Size(97, 25)
        Me.OKCommand.TabIndex = 18
        Me.OKCommand.Text = "Continue.."
        Me.OKCommand.UseVisualStyleBackColor = False
        '
        'TunCheck
        '
        Me.TunCheck.BackColor = System.Drawing.SystemColors.Control
        Me.TunCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.TunCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TunCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TunCheck.Location = New System.Drawing.Point(624, 160)
        Me.TunCheck.Name = "TunCheck"
        Me.TunCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TunCheck.Size = New System.Drawing.Size(113, 33)
        Me.TunCheck.TabIndex = 17
        Me.TunCheck.Text = "Phase Motor But Don't Tune PID."
        Me.TunCheck.UseVisualStyleBackColor = False
        '
        'TuningFrame
        '
        Me.TuningFrame.BackColor = System.Drawing.SystemColors.Control
        Me.TuningFrame.Controls.Add(Me.IGCheck)
        Me.TuningFrame.Controls.Add(Me.FFCheck)
        Me.TuningFrame.Controls.Add(Me.TmText)
        Me.TuningFrame.Controls.Add(Me.SzText)
        Me.TuningFrame.Controls.Add(Me.MoveCommand)
        Me.TuningFrame.Controls.Add(Me._StPaOption_1)
        Me.TuningFrame.Controls.Add(Me._StPaOption_0)
        Me.TuningFrame.Controls.Add(Me.BWText)
        Me.TuningFrame.Controls.Add(Me.Slider1)
        Me.TuningFrame.Controls.Add(Me.MovTmLabel)
        Me.TuningFrame.Controls.Add(Me.MovSzLabel)
        Me.TuningFrame.Controls.Add(Me.Label3)
        Me.TuningFrame.Controls.Add(Me.Label2)
        Me.TuningFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TuningFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TuningFrame.Location = New System.Drawing.Point(600, 200)
        Me.TuningFrame.Name = "TuningFrame"
        Me.TuningFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TuningFrame.Size = New System.Drawing.Size(153, 305)
        Me.TuningFrame.TabIndex = 3
        Me.TuningFrame.TabStop = False
        Me.TuningFrame.Text = "Servo Loop Tuning"
        Me.TuningFrame.Visible = False
        '
        'IGCheck
        '
        Me.IGCheck.BackColor = System.Drawing.SystemColors.Control
        Me.IGCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.IGCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IGCheck.Location = New System.Drawing.Point(16, 128)
        Me.IGCheck.Name = "IGCheck"
        Me.IGCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IGCheck.Size = New System.Drawing.Size(113, 17)
        Me.IGCheck.TabIndex = 11
        Me.IGCheck.Text = "Integral Gain"
        Me.IGCheck.UseVisualStyleBackColor = False
        '
        'FFCheck
        '
        Me.FFCheck.BackColor = System.Drawing.SystemColors.Control
        Me.FFCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.FFCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FFCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FFCheck.Location = New System.Drawing.Point(16, 96)
        Me.FFCheck.Name = "FFCheck"
        Me.FFCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FFCheck.Size = New System.Drawing.Size(121, 17)
        Me.FFCheck.TabIndex = 10
        Me.FFCheck.Text = "Feed Forward Gains"
        Me.FFCheck.UseVisualStyleBackColor = False
        '
        'TmText
        '
        Me.TmText.AcceptsReturn = True
        Me.TmText.BackColor = System.Drawing.SystemColors.Window
        Me.TmText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TmText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TmText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TmText.Location = New System.Drawing.Point(40, 208)
        Me.TmText.MaxLength = 0
        Me.TmText.Name = "TmText"
        Me.TmText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TmText.Size = New System.Drawing.Size(73, 20)
        Me.TmText.TabIndex = 9
        Me.TmText.Text = "500"
        Me.TmText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SzText
        '
        Me.SzText.AcceptsReturn = True
        Me.SzText.BackColor = System.Drawing.SystemColors.Window
        Me.SzText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SzText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SzText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SzText.Location = New System.Drawing.Point(40, 160)
        Me.SzText.MaxLength = 0
        Me.SzText.Name = "SzText"
        Me.SzText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SzText.Size = New System.Drawing.Size(73, 20)
        Me.SzText.TabIndex = 8
        Me.SzText.Text = "500"
        Me.SzText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MoveCommand
        '
        Me.MoveCommand.BackColor = System.Drawing.SystemColors.Control
        Me.MoveCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.MoveCommand.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MoveCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MoveCommand.Location = New System.Drawing.Point(40, 240)
        Me.MoveCommand.Name = "MoveCommand"
        Me.MoveCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MoveCommand.Size = New System.Drawing.Size(73, 33)
        Me.MoveCommand.TabIndex = 7
        Me.MoveCommand.Text = "Step Move"
        Me.MoveCommand.UseVisualStyleBackColor = False
        '
        '_StPaOption_1
        '
        Me._StPaOption_1.BackColor = System.Drawing.SystemColors.Control
        Me._StPaOption_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._StPaOption_1.Enabled = False
        Me._StPaOption_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._StPaOption_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StPaOption.SetIndex(Me._StPaOption_1, CType(1, Short))
        Me._StPaOption_1.Location = New System.Drawing.Point(72, 280)
        Me._StPaOption_1.Name = "_StPaOption_1"
        Me._StPaOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._StPaOption_1.Size = New System.Drawing.Size(65, 17)
        Me._StPaOption_1.TabIndex = 6
        Me._StPaOption_1.TabStop = True
        Me._StPaOption_1.Text = "Parabolic"
        Me._StPaOption_1.UseVisualStyleBackColor = False
        Me._StPaOption_1.Visible = False
        '
        '_StPaOption_0
        '
        Me._StPaOption_0.BackColor = System.Drawing.SystemColors.Control
        Me._StPaOption_0.Checked = True
        Me._StPaOption_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._StPaOption_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._StPaOption_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StPaOption.SetIndex(Me._StPaOption_0, CType(0, Short))
        Me._StPaOption_0.Location = New System.Drawing.Point(16, 280)
        Me._StPaOption_0.Name = "_StPaOption_0"
        Me._StPaOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._StPaOption_0.Size = New System.Drawing.Size(49, 17)
        Me._StPaOption_0.TabIndex = 5
        Me._StPaOption_0.TabStop = True
        Me._StPaOption_0.Text = "Step"
        Me._StPaOption_0.UseVisualStyleBackColor = False
        Me._StPaOption_0.Visible = False
        '
        'BWText
        '
        Me.BWText.AcceptsReturn = True
        Me.BWText.BackColor = System.Drawing.SystemColors.Window
        Me.BWText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BWText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BWText.Enabled = False
        Me.BWText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BWText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BWText.Location = New System.Drawing.Point(40, 64)
        Me.BWText.MaxLength = 0
        Me.BWText.Name = "BWText"
        Me.BWText.ReadOnly = True
        Me.BWText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BWText.Size = New System.Drawing.Size(65, 20)
        Me.BWText.TabIndex = 4
        Me.BWText.Text = "0"
        Me.BWText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Slider1
        '
        Me.Slider1.Location = New System.Drawing.Point(8, 16)
        Me.Slider1.Name = "Slider1"
        Me.Slider1.OcxState = CType(resources.GetObject("Slider1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Slider1.Size = New System.Drawing.Size(137, 45)
        Me.Slider1.TabIndex = 12
        '
        'MovTmLabel
        '
        Me.MovTmLabel.BackColor = System.Drawing.SystemColors.Control
        Me.MovTmLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MovTmLabel.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MovTmLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MovTmLabel.Location = New System.Drawing.Point(40, 192)
        Me.MovTmLabel.Name = "MovTmLabel"
        Me.MovTmLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MovTmLabel.Size = New System.Drawing.Size(81, 17)
        Me.MovTmLabel.TabIndex = 16
        Me.MovTmLabel.Text = "Move Time"
        Me.MovTmLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MovSzLabel
        '
        Me.MovSzLabel.BackColor = System.Drawing.SystemColors.Control
        Me.MovSzLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MovSzLabel.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MovSzLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MovSzLabel.Location = New System.Drawing.Point(24, 144)
        Me.MovSzLabel.Name = "MovSzLabel"
        Me.MovSzLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MovSzLabel.Size = New System.Drawing.Size(105, 17)
        Me.MovSzLabel.TabIndex = 15
        Me.MovSzLabel.Text = "Move Size"
        Me.MovSzLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(120, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(25, 17)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Hard"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Soft"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'KillCommand
        '
        Me.KillCommand.BackColor = System.Drawing.Color.Red
        Me.KillCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.KillCommand.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KillCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KillCommand.Location = New System.Drawing.Point(648, 120)
        Me.KillCommand.Name = "KillCommand"
        Me.KillCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KillCommand.Size = New System.Drawing.Size(81, 33)
        Me.KillCommand.TabIndex = 2
        Me.KillCommand.Text = "Abort"
        Me.KillCommand.UseVisualStyleBackColor = False
        '
        'TestCommand
        '
        Me.TestCommand.BackColor = System.Drawing.SystemColors.Control
        Me.TestCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.TestCommand.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TestCommand.Location = New System.Drawing.Point(648, 56)
        Me.TestCommand.Name = "TestCommand"
        Me.TestCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TestCommand.Size = New System.Drawing.Size(81, 33)
        Me.TestCommand.TabIndex = 1
        Me.TestCommand.Text = "Begin Phasing"
        Me.TestCommand.UseVisualStyleBackColor = False
        '
        'MagText
        '
        Me.MagText.AcceptsReturn = True
        Me.MagText.BackColor = System.Drawing.SystemColors.Window
        Me.MagText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MagText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MagText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MagText.Location = New System.Drawing.Point(720, 24)
        Me.MagText.MaxLength = 0
        Me.MagText.Name = "MagText"
        Me.MagText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MagText.Size = New System.Drawing.Size(33, 20)
        Me.MagText.TabIndex = 0
        Me.MagText.Text = "1"
        Me.MagText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabel.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusLabel.Location = New System.Drawing.Point(0, 464)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusLabel.Size = New System.Drawing.Size(569, 81)
        Me.StatusLabel.TabIndex = 20
        Me.StatusLabel.Text = "The Test will first step phase the motor and then perform an open loop test to ve" & _
            "rify phasing. Please Click on the Begin Test button to start the test."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(600, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(113, 25)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Magnitude (Amps):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Timer2
        '
        Me.Timer2.Interval = 3000
        '
        'CountsLabel
        '
        Me.CountsLabel.AutoSize = True
        Me.CountsLabel.Location = New System.Drawing.Point(152, 113)
        Me.CountsLabel.Name = "CountsLabel"
        Me.CountsLabel.Size = New System.Drawing.Size(135, 14)
        Me.CountsLabel.TabIndex = 22
        Me.CountsLabel.Text = "Assign the jogging counts:"
        '
        'CountsText
        '
        Me.CountsText.Location = New System.Drawing.Point(308, 112)
        Me.CountsText.Name = "CountsText"
        Me.CountsText.Size = New System.Drawing.Size(100, 20)
        Me.CountsText.TabIndex = 23
        Me.CountsText.Text = "1000"
        '
        'frmPhasingPID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(757, 571)
        Me.Controls.Add(Me.CountsText)
        Me.Controls.Add(Me.CountsLabel)
        Me.Controls.Add(Me.ChFX)
        Me.Controls.Add(Me.OKCommand)
        Me.Controls.Add(Me.TunCheck)
        Me.Controls.Add(Me.TuningFrame)
        Me.Controls.Add(Me.KillCommand)
        Me.Controls.Add(Me.TestCommand)
        Me.Controls.Add(Me.MagText)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 31)
        Me.MaximizeBox = False
        Me.Name = "frmPhasingPID"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Phasing And PID"
        CType(Me.ChFX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TuningFrame.ResumeLayout(False)
        Me.TuningFrame.PerformLayout()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StPaOption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents CountsLabel As System.Windows.Forms.Label
    Friend WithEvents CountsText As System.Windows.Forms.TextBox
#End Region
End Class
