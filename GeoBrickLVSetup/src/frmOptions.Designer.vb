<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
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
	Public WithEvents TimerIvarText As System.Windows.Forms.TextBox
	Public WithEvents ExpertModeCheck As System.Windows.Forms.CheckBox
	Public WithEvents EnaDisPLCCheck As System.Windows.Forms.CheckBox
	Public WithEvents MotionProgText As System.Windows.Forms.TextBox
	Public WithEvents PLC2Text As System.Windows.Forms.TextBox
	Public WithEvents PLC1Text As System.Windows.Forms.TextBox
	Public WithEvents BasePvarText As System.Windows.Forms.TextBox
	Public WithEvents BaseMvarText As System.Windows.Forms.TextBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager
        resources = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.TimerIvarText = New System.Windows.Forms.TextBox
        Me.ExpertModeCheck = New System.Windows.Forms.CheckBox
        Me.EnaDisPLCCheck = New System.Windows.Forms.CheckBox
        Me.MotionProgText = New System.Windows.Forms.TextBox
        Me.PLC2Text = New System.Windows.Forms.TextBox
        Me.PLC1Text = New System.Windows.Forms.TextBox
        Me.BasePvarText = New System.Windows.Forms.TextBox
        Me.BaseMvarText = New System.Windows.Forms.TextBox
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmOptions
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Options"
        Me.ClientSize = New System.Drawing.Size(467, 363)
        Me.Location = New System.Drawing.Point(184, 251)
        Me.Icon = CType(resources.GetObject("frmOptions.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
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
        Me.Name = "frmOptions"
        '
        'TimerIvarText
        '
        Me.TimerIvarText.AutoSize = False
        Me.TimerIvarText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TimerIvarText.Size = New System.Drawing.Size(65, 19)
        Me.TimerIvarText.Location = New System.Drawing.Point(272, 272)
        Me.TimerIvarText.TabIndex = 16
        Me.TimerIvarText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimerIvarText.AcceptsReturn = True
        Me.TimerIvarText.BackColor = System.Drawing.SystemColors.Window
        Me.TimerIvarText.CausesValidation = True
        Me.TimerIvarText.Enabled = True
        Me.TimerIvarText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TimerIvarText.HideSelection = True
        Me.TimerIvarText.ReadOnly = False
        Me.TimerIvarText.MaxLength = 0
        Me.TimerIvarText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TimerIvarText.MultiLine = False
        Me.TimerIvarText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TimerIvarText.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.TimerIvarText.TabStop = True
        Me.TimerIvarText.Visible = True
        Me.TimerIvarText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TimerIvarText.Name = "TimerIvarText"
        '
        'ExpertModeCheck
        '
        Me.ExpertModeCheck.Text = "Enable Expert Mode"
        Me.ExpertModeCheck.Size = New System.Drawing.Size(161, 17)
        Me.ExpertModeCheck.Location = New System.Drawing.Point(16, 336)
        Me.ExpertModeCheck.TabIndex = 14
        Me.ExpertModeCheck.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpertModeCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpertModeCheck.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ExpertModeCheck.BackColor = System.Drawing.SystemColors.Control
        Me.ExpertModeCheck.CausesValidation = True
        Me.ExpertModeCheck.Enabled = True
        Me.ExpertModeCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpertModeCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpertModeCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpertModeCheck.Appearance = System.Windows.Forms.Appearance.Normal
        Me.ExpertModeCheck.TabStop = True
        Me.ExpertModeCheck.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.ExpertModeCheck.Visible = True
        Me.ExpertModeCheck.Name = "ExpertModeCheck"
        '
        'EnaDisPLCCheck
        '
        Me.EnaDisPLCCheck.Text = "I would like to keep my PLCs enabled during the tests."
        Me.EnaDisPLCCheck.Size = New System.Drawing.Size(281, 17)
        Me.EnaDisPLCCheck.Location = New System.Drawing.Point(16, 312)
        Me.EnaDisPLCCheck.TabIndex = 13
        Me.EnaDisPLCCheck.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnaDisPLCCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EnaDisPLCCheck.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.EnaDisPLCCheck.BackColor = System.Drawing.SystemColors.Control
        Me.EnaDisPLCCheck.CausesValidation = True
        Me.EnaDisPLCCheck.Enabled = True
        Me.EnaDisPLCCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnaDisPLCCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.EnaDisPLCCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnaDisPLCCheck.Appearance = System.Windows.Forms.Appearance.Normal
        Me.EnaDisPLCCheck.TabStop = True
        Me.EnaDisPLCCheck.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.EnaDisPLCCheck.Visible = True
        Me.EnaDisPLCCheck.Name = "EnaDisPLCCheck"
        '
        'MotionProgText
        '
        Me.MotionProgText.AutoSize = False
        Me.MotionProgText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MotionProgText.Size = New System.Drawing.Size(49, 19)
        Me.MotionProgText.Location = New System.Drawing.Point(272, 224)
        Me.MotionProgText.TabIndex = 12
        Me.MotionProgText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MotionProgText.AcceptsReturn = True
        Me.MotionProgText.BackColor = System.Drawing.SystemColors.Window
        Me.MotionProgText.CausesValidation = True
        Me.MotionProgText.Enabled = True
        Me.MotionProgText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MotionProgText.HideSelection = True
        Me.MotionProgText.ReadOnly = False
        Me.MotionProgText.MaxLength = 0
        Me.MotionProgText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MotionProgText.MultiLine = False
        Me.MotionProgText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MotionProgText.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.MotionProgText.TabStop = True
        Me.MotionProgText.Visible = True
        Me.MotionProgText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MotionProgText.Name = "MotionProgText"
        '
        'PLC2Text
        '
        Me.PLC2Text.AutoSize = False
        Me.PLC2Text.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PLC2Text.Size = New System.Drawing.Size(49, 21)
        Me.PLC2Text.Location = New System.Drawing.Point(344, 160)
        Me.PLC2Text.TabIndex = 10
        Me.PLC2Text.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PLC2Text.AcceptsReturn = True
        Me.PLC2Text.BackColor = System.Drawing.SystemColors.Window
        Me.PLC2Text.CausesValidation = True
        Me.PLC2Text.Enabled = True
        Me.PLC2Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PLC2Text.HideSelection = True
        Me.PLC2Text.ReadOnly = False
        Me.PLC2Text.MaxLength = 0
        Me.PLC2Text.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PLC2Text.MultiLine = False
        Me.PLC2Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PLC2Text.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.PLC2Text.TabStop = True
        Me.PLC2Text.Visible = True
        Me.PLC2Text.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PLC2Text.Name = "PLC2Text"
        '
        'PLC1Text
        '
        Me.PLC1Text.AutoSize = False
        Me.PLC1Text.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PLC1Text.Size = New System.Drawing.Size(49, 21)
        Me.PLC1Text.Location = New System.Drawing.Point(272, 160)
        Me.PLC1Text.TabIndex = 9
        Me.PLC1Text.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PLC1Text.AcceptsReturn = True
        Me.PLC1Text.BackColor = System.Drawing.SystemColors.Window
        Me.PLC1Text.CausesValidation = True
        Me.PLC1Text.Enabled = True
        Me.PLC1Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PLC1Text.HideSelection = True
        Me.PLC1Text.ReadOnly = False
        Me.PLC1Text.MaxLength = 0
        Me.PLC1Text.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PLC1Text.MultiLine = False
        Me.PLC1Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PLC1Text.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.PLC1Text.TabStop = True
        Me.PLC1Text.Visible = True
        Me.PLC1Text.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PLC1Text.Name = "PLC1Text"
        '
        'BasePvarText
        '
        Me.BasePvarText.AutoSize = False
        Me.BasePvarText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.BasePvarText.Size = New System.Drawing.Size(65, 19)
        Me.BasePvarText.Location = New System.Drawing.Point(248, 88)
        Me.BasePvarText.TabIndex = 5
        Me.BasePvarText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BasePvarText.AcceptsReturn = True
        Me.BasePvarText.BackColor = System.Drawing.SystemColors.Window
        Me.BasePvarText.CausesValidation = True
        Me.BasePvarText.Enabled = True
        Me.BasePvarText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BasePvarText.HideSelection = True
        Me.BasePvarText.ReadOnly = False
        Me.BasePvarText.MaxLength = 0
        Me.BasePvarText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BasePvarText.MultiLine = False
        Me.BasePvarText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BasePvarText.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.BasePvarText.TabStop = True
        Me.BasePvarText.Visible = True
        Me.BasePvarText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BasePvarText.Name = "BasePvarText"
        '
        'BaseMvarText
        '
        Me.BaseMvarText.AutoSize = False
        Me.BaseMvarText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.BaseMvarText.Size = New System.Drawing.Size(65, 19)
        Me.BaseMvarText.Location = New System.Drawing.Point(248, 24)
        Me.BaseMvarText.TabIndex = 3
        Me.BaseMvarText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaseMvarText.AcceptsReturn = True
        Me.BaseMvarText.BackColor = System.Drawing.SystemColors.Window
        Me.BaseMvarText.CausesValidation = True
        Me.BaseMvarText.Enabled = True
        Me.BaseMvarText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BaseMvarText.HideSelection = True
        Me.BaseMvarText.ReadOnly = False
        Me.BaseMvarText.MaxLength = 0
        Me.BaseMvarText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BaseMvarText.MultiLine = False
        Me.BaseMvarText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BaseMvarText.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.BaseMvarText.TabStop = True
        Me.BaseMvarText.Visible = True
        Me.BaseMvarText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BaseMvarText.Name = "BaseMvarText"
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton_Renamed.Text = "Cancel"
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(368, 40)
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
        '
        'OKButton
        '
        Me.OKButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OKButton.Text = "OK"
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.Location = New System.Drawing.Point(368, 8)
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
        '
        'Label7
        '
        Me.Label7.Text = "I Variable for Timer:"
        Me.Label7.Size = New System.Drawing.Size(233, 17)
        Me.Label7.Location = New System.Drawing.Point(16, 272)
        Me.Label7.TabIndex = 15
        Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Enabled = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.UseMnemonic = True
        Me.Label7.Visible = True
        Me.Label7.AutoSize = False
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        Me.Label6.Text = "One Motion Program will be used by the program to perform tests on your system. P" & _
            "lease provide an available motion program number:"
        Me.Label6.Size = New System.Drawing.Size(225, 41)
        Me.Label6.Location = New System.Drawing.Point(16, 216)
        Me.Label6.TabIndex = 11
        Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Enabled = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.UseMnemonic = True
        Me.Label6.Visible = True
        Me.Label6.AutoSize = False
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        Me.Label5.Text = "PLC 2"
        Me.Label5.Size = New System.Drawing.Size(41, 17)
        Me.Label5.Location = New System.Drawing.Point(352, 136)
        Me.Label5.TabIndex = 8
        Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Enabled = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.UseMnemonic = True
        Me.Label5.Visible = True
        Me.Label5.AutoSize = False
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        Me.Label4.Text = "PLC 1"
        Me.Label4.Size = New System.Drawing.Size(41, 17)
        Me.Label4.Location = New System.Drawing.Point(280, 136)
        Me.Label4.TabIndex = 7
        Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Enabled = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.UseMnemonic = True
        Me.Label4.Visible = True
        Me.Label4.AutoSize = False
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        Me.Label3.Text = "Two Plcs will be used by the program to perform tests on your system. Please prov" & _
            "ide two available PLC numbers for the program to use:"
        Me.Label3.Size = New System.Drawing.Size(217, 57)
        Me.Label3.Location = New System.Drawing.Point(16, 144)
        Me.Label3.TabIndex = 6
        Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Enabled = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.Visible = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.Text = "Twenty consecutive P-variables will be used while testing your system. Please pro" & _
            "vide the base number of the P-variable you would like the program to use:"
        Me.Label2.Size = New System.Drawing.Size(217, 57)
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.TabIndex = 4
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Enabled = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.Text = "Twenty consecutive M-variables will be used while testing your system. Please pro" & _
            "vide the base number of the M-variable you would like the program to use:"
        Me.Label1.Size = New System.Drawing.Size(217, 57)
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.TabIndex = 2
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Enabled = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'frmOptions
        '
        Me.Controls.Add(TimerIvarText)
        Me.Controls.Add(ExpertModeCheck)
        Me.Controls.Add(EnaDisPLCCheck)
        Me.Controls.Add(MotionProgText)
        Me.Controls.Add(PLC2Text)
        Me.Controls.Add(PLC1Text)
        Me.Controls.Add(BasePvarText)
        Me.Controls.Add(BaseMvarText)
        Me.Controls.Add(CancelButton_Renamed)
        Me.Controls.Add(OKButton)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
