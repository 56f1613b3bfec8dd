<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFeedback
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
	Public WithEvents _PPOption_2 As System.Windows.Forms.RadioButton
	Public WithEvents _PPOption_1 As System.Windows.Forms.RadioButton
	Public WithEvents _PPOption_0 As System.Windows.Forms.RadioButton
	Public WithEvents PPFrame As System.Windows.Forms.GroupBox
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents _EnaOption_1 As System.Windows.Forms.RadioButton
	Public WithEvents _EnaOption_0 As System.Windows.Forms.RadioButton
	Public WithEvents LimitsFrame As System.Windows.Forms.GroupBox
	Public WithEvents VFBInfoControl As AxFeedBackInfoPS.AxFeedBackInfoControl
	Public WithEvents VelFrame As System.Windows.Forms.GroupBox
	Public WithEvents PFBInfoControl As AxFeedBackInfoPS.AxFeedBackInfoControl
	Public WithEvents PosFrame As System.Windows.Forms.GroupBox
	Public WithEvents ComFBInfoControl As AxFeedBackInfoPS.AxFeedBackInfoControl
	Public WithEvents ComutFrame As System.Windows.Forms.GroupBox
	Public WithEvents InfoLabel As System.Windows.Forms.Label
	Public WithEvents EnaOption As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents PPOption As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeedback))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PPFrame = New System.Windows.Forms.GroupBox
        Me._PPOption_2 = New System.Windows.Forms.RadioButton
        Me._PPOption_1 = New System.Windows.Forms.RadioButton
        Me._PPOption_0 = New System.Windows.Forms.RadioButton
        Me.OKButton = New System.Windows.Forms.Button
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.LimitsFrame = New System.Windows.Forms.GroupBox
        Me._EnaOption_1 = New System.Windows.Forms.RadioButton
        Me._EnaOption_0 = New System.Windows.Forms.RadioButton
        Me.VelFrame = New System.Windows.Forms.GroupBox
        Me.VFBInfoControl = New AxFeedBackInfoPS.AxFeedBackInfoControl
        Me.PosFrame = New System.Windows.Forms.GroupBox
        Me.PFBInfoControl = New AxFeedBackInfoPS.AxFeedBackInfoControl
        Me.ComutFrame = New System.Windows.Forms.GroupBox
        Me.ComFBInfoControl = New AxFeedBackInfoPS.AxFeedBackInfoControl
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.EnaOption = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.PPOption = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.PPFrame.SuspendLayout()
        Me.LimitsFrame.SuspendLayout()
        Me.VelFrame.SuspendLayout()
        CType(Me.VFBInfoControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PosFrame.SuspendLayout()
        CType(Me.PFBInfoControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ComutFrame.SuspendLayout()
        CType(Me.ComFBInfoControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnaOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PPOption, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PPFrame
        '
        Me.PPFrame.BackColor = System.Drawing.SystemColors.Control
        Me.PPFrame.Controls.Add(Me._PPOption_2)
        Me.PPFrame.Controls.Add(Me._PPOption_1)
        Me.PPFrame.Controls.Add(Me._PPOption_0)
        Me.PPFrame.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PPFrame.Location = New System.Drawing.Point(320, 88)
        Me.PPFrame.Name = "PPFrame"
        Me.PPFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PPFrame.Size = New System.Drawing.Size(137, 97)
        Me.PPFrame.TabIndex = 9
        Me.PPFrame.TabStop = False
        Me.PPFrame.Text = "Power on Phasing"
        '
        '_PPOption_2
        '
        Me._PPOption_2.BackColor = System.Drawing.SystemColors.Control
        Me._PPOption_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._PPOption_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._PPOption_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PPOption.SetIndex(Me._PPOption_2, CType(2, Short))
        Me._PPOption_2.Location = New System.Drawing.Point(8, 72)
        Me._PPOption_2.Name = "_PPOption_2"
        Me._PPOption_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._PPOption_2.Size = New System.Drawing.Size(113, 17)
        Me._PPOption_2.TabIndex = 12
        Me._PPOption_2.TabStop = True
        Me._PPOption_2.Text = "Halls (UVW Track)"
        Me._PPOption_2.UseVisualStyleBackColor = False
        '
        '_PPOption_1
        '
        Me._PPOption_1.BackColor = System.Drawing.SystemColors.Control
        Me._PPOption_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._PPOption_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._PPOption_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PPOption.SetIndex(Me._PPOption_1, CType(1, Short))
        Me._PPOption_1.Location = New System.Drawing.Point(8, 48)
        Me._PPOption_1.Name = "_PPOption_1"
        Me._PPOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._PPOption_1.Size = New System.Drawing.Size(89, 17)
        Me._PPOption_1.TabIndex = 11
        Me._PPOption_1.TabStop = True
        Me._PPOption_1.Text = "Two Guess"
        Me._PPOption_1.UseVisualStyleBackColor = False
        '
        '_PPOption_0
        '
        Me._PPOption_0.BackColor = System.Drawing.SystemColors.Control
        Me._PPOption_0.Checked = True
        Me._PPOption_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._PPOption_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._PPOption_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PPOption.SetIndex(Me._PPOption_0, CType(0, Short))
        Me._PPOption_0.Location = New System.Drawing.Point(8, 24)
        Me._PPOption_0.Name = "_PPOption_0"
        Me._PPOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._PPOption_0.Size = New System.Drawing.Size(89, 17)
        Me._PPOption_0.TabIndex = 10
        Me._PPOption_0.TabStop = True
        Me._PPOption_0.Text = "Stepper"
        Me._PPOption_0.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(352, 24)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 8
        Me.OKButton.Text = "Continue.."
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(352, 56)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.TabIndex = 7
        Me.CancelButton_Renamed.Text = "Cancel"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'LimitsFrame
        '
        Me.LimitsFrame.BackColor = System.Drawing.SystemColors.Control
        Me.LimitsFrame.Controls.Add(Me._EnaOption_1)
        Me.LimitsFrame.Controls.Add(Me._EnaOption_0)
        Me.LimitsFrame.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitsFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LimitsFrame.Location = New System.Drawing.Point(320, 184)
        Me.LimitsFrame.Name = "LimitsFrame"
        Me.LimitsFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LimitsFrame.Size = New System.Drawing.Size(137, 49)
        Me.LimitsFrame.TabIndex = 3
        Me.LimitsFrame.TabStop = False
        Me.LimitsFrame.Text = "Position Limits"
        '
        '_EnaOption_1
        '
        Me._EnaOption_1.BackColor = System.Drawing.SystemColors.Control
        Me._EnaOption_1.Checked = True
        Me._EnaOption_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._EnaOption_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._EnaOption_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnaOption.SetIndex(Me._EnaOption_1, CType(1, Short))
        Me._EnaOption_1.Location = New System.Drawing.Point(72, 24)
        Me._EnaOption_1.Name = "_EnaOption_1"
        Me._EnaOption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._EnaOption_1.Size = New System.Drawing.Size(57, 17)
        Me._EnaOption_1.TabIndex = 5
        Me._EnaOption_1.TabStop = True
        Me._EnaOption_1.Text = "Disable"
        Me._EnaOption_1.UseVisualStyleBackColor = False
        '
        '_EnaOption_0
        '
        Me._EnaOption_0.BackColor = System.Drawing.SystemColors.Control
        Me._EnaOption_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._EnaOption_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._EnaOption_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnaOption.SetIndex(Me._EnaOption_0, CType(0, Short))
        Me._EnaOption_0.Location = New System.Drawing.Point(8, 24)
        Me._EnaOption_0.Name = "_EnaOption_0"
        Me._EnaOption_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._EnaOption_0.Size = New System.Drawing.Size(57, 17)
        Me._EnaOption_0.TabIndex = 4
        Me._EnaOption_0.TabStop = True
        Me._EnaOption_0.Text = "Enable"
        Me._EnaOption_0.UseVisualStyleBackColor = False
        '
        'VelFrame
        '
        Me.VelFrame.BackColor = System.Drawing.SystemColors.Control
        Me.VelFrame.Controls.Add(Me.VFBInfoControl)
        Me.VelFrame.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VelFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VelFrame.Location = New System.Drawing.Point(8, 176)
        Me.VelFrame.Name = "VelFrame"
        Me.VelFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VelFrame.Size = New System.Drawing.Size(137, 145)
        Me.VelFrame.TabIndex = 2
        Me.VelFrame.TabStop = False
        Me.VelFrame.Text = "Velocity"
        '
        'VFBInfoControl
        '
        Me.VFBInfoControl.Enabled = True
        Me.VFBInfoControl.Location = New System.Drawing.Point(8, 16)
        Me.VFBInfoControl.Name = "VFBInfoControl"
        Me.VFBInfoControl.OcxState = CType(resources.GetObject("VFBInfoControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.VFBInfoControl.Size = New System.Drawing.Size(122, 121)
        Me.VFBInfoControl.TabIndex = 14
        '
        'PosFrame
        '
        Me.PosFrame.BackColor = System.Drawing.SystemColors.Control
        Me.PosFrame.Controls.Add(Me.PFBInfoControl)
        Me.PosFrame.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PosFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PosFrame.Location = New System.Drawing.Point(160, 176)
        Me.PosFrame.Name = "PosFrame"
        Me.PosFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PosFrame.Size = New System.Drawing.Size(137, 145)
        Me.PosFrame.TabIndex = 1
        Me.PosFrame.TabStop = False
        Me.PosFrame.Text = "Position"
        '
        'PFBInfoControl
        '
        Me.PFBInfoControl.Enabled = True
        Me.PFBInfoControl.Location = New System.Drawing.Point(8, 16)
        Me.PFBInfoControl.Name = "PFBInfoControl"
        Me.PFBInfoControl.OcxState = CType(resources.GetObject("PFBInfoControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PFBInfoControl.Size = New System.Drawing.Size(122, 121)
        Me.PFBInfoControl.TabIndex = 15
        '
        'ComutFrame
        '
        Me.ComutFrame.BackColor = System.Drawing.SystemColors.Control
        Me.ComutFrame.Controls.Add(Me.ComFBInfoControl)
        Me.ComutFrame.Font = New System.Drawing.Font("Arial", 9.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComutFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComutFrame.Location = New System.Drawing.Point(8, 8)
        Me.ComutFrame.Name = "ComutFrame"
        Me.ComutFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComutFrame.Size = New System.Drawing.Size(289, 153)
        Me.ComutFrame.TabIndex = 0
        Me.ComutFrame.TabStop = False
        Me.ComutFrame.Text = "Commutation"
        '
        'ComFBInfoControl
        '
        Me.ComFBInfoControl.Enabled = True
        Me.ComFBInfoControl.Location = New System.Drawing.Point(8, 16)
        Me.ComFBInfoControl.Name = "ComFBInfoControl"
        Me.ComFBInfoControl.OcxState = CType(resources.GetObject("ComFBInfoControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ComFBInfoControl.Size = New System.Drawing.Size(275, 129)
        Me.ComFBInfoControl.TabIndex = 13
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.SystemColors.Control
        Me.InfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.InfoLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InfoLabel.Location = New System.Drawing.Point(320, 248)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InfoLabel.Size = New System.Drawing.Size(137, 57)
        Me.InfoLabel.TabIndex = 6
        Me.InfoLabel.Text = "Information"
        '
        'frmFeedback
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(476, 324)
        Me.Controls.Add(Me.PPFrame)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.LimitsFrame)
        Me.Controls.Add(Me.VelFrame)
        Me.Controls.Add(Me.PosFrame)
        Me.Controls.Add(Me.ComutFrame)
        Me.Controls.Add(Me.InfoLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 31)
        Me.Name = "frmFeedback"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Form1"
        Me.PPFrame.ResumeLayout(False)
        Me.LimitsFrame.ResumeLayout(False)
        Me.VelFrame.ResumeLayout(False)
        CType(Me.VFBInfoControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PosFrame.ResumeLayout(False)
        CType(Me.PFBInfoControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ComutFrame.ResumeLayout(False)
        CType(Me.ComFBInfoControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnaOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PPOption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
