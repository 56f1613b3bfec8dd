Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UserPWMDialog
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
	Public WithEvents UserPWMText As System.Windows.Forms.TextBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UserPWMDialog))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.UserPWMText = New System.Windows.Forms.TextBox()
        Me.CancelButton_Renamed = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'UserPWMText
        '
        Me.UserPWMText.AutoSize = False
        Me.UserPWMText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UserPWMText.Size = New System.Drawing.Size(49, 25)
        Me.UserPWMText.Location = New System.Drawing.Point(16, 16)
        Me.UserPWMText.TabIndex = 2
        Me.UserPWMText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserPWMText.AcceptsReturn = True
        Me.UserPWMText.BackColor = System.Drawing.SystemColors.Window
        Me.UserPWMText.CausesValidation = True
        Me.UserPWMText.Enabled = True
        Me.UserPWMText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UserPWMText.HideSelection = True
        Me.UserPWMText.ReadOnly = False
        Me.UserPWMText.Maxlength = 0
        Me.UserPWMText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UserPWMText.MultiLine = False
        Me.UserPWMText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserPWMText.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.UserPWMText.TabStop = True
        Me.UserPWMText.Visible = True
        Me.UserPWMText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.UserPWMText.Name = "UserPWMText"
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton_Renamed.Text = "Cancel"
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(120, 32)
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
        Me.OKButton.Location = New System.Drawing.Point(120, 0)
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
        'Label1
        '
        Me.Label1.Text = "kHz"
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.Location = New System.Drawing.Point(72, 20)
        Me.Label1.TabIndex = 3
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
        'UserPWMDialog
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ClientSize = New System.Drawing.Size(209, 59)
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Icon = CType(resources.GetObject("UserPWMDialog.Icon"), System.Drawing.Icon)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "User PWM Frequency"
        Me.Name = "UserPWMDialog"
        Me.Controls.Add(UserPWMText)
        Me.Controls.Add(CancelButton_Renamed)
        Me.Controls.Add(OKButton)
        Me.Controls.Add(Label1)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
