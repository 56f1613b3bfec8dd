Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmHallsUVW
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
	Public WithEvents HallsControl As AxHallsUVW.AxHallsControl
	Public WithEvents OKCommand As System.Windows.Forms.Button
	Public WithEvents CancelCommand As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHallsUVW))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HallsControl = New AxHallsUVW.AxHallsControl()
        Me.OKCommand = New System.Windows.Forms.Button()
        Me.CancelCommand = New System.Windows.Forms.Button()
        CType(Me.HallsControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HallsControl
        '
        Me.HallsControl.Enabled = True
        Me.HallsControl.Location = New System.Drawing.Point(8, 8)
        Me.HallsControl.Name = "HallsControl"
        Me.HallsControl.OcxState = CType(resources.GetObject("HallsControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.HallsControl.Size = New System.Drawing.Size(609, 465)
        Me.HallsControl.TabIndex = 2
        '
        'OKCommand
        '
        Me.OKCommand.BackColor = System.Drawing.SystemColors.Control
        Me.OKCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKCommand.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKCommand.Location = New System.Drawing.Point(632, 16)
        Me.OKCommand.Name = "OKCommand"
        Me.OKCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKCommand.Size = New System.Drawing.Size(97, 25)
        Me.OKCommand.TabIndex = 1
        Me.OKCommand.Text = "Continue.."
        Me.OKCommand.UseVisualStyleBackColor = False
        '
        'CancelCommand
        '
        Me.CancelCommand.BackColor = System.Drawing.SystemColors.Control
        Me.CancelCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelCommand.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelCommand.Location = New System.Drawing.Point(632, 56)
        Me.CancelCommand.Name = "CancelCommand"
        Me.CancelCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelCommand.Size = New System.Drawing.Size(97, 25)
        Me.CancelCommand.TabIndex = 0
        Me.CancelCommand.Text = "Cancel"
        Me.CancelCommand.UseVisualStyleBackColor = False
        Me.CancelCommand.Visible = False
        '
        'frmHallsUVW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(729, 483)
        Me.Controls.Add(Me.HallsControl)
        Me.Controls.Add(Me.OKCommand)
        Me.Controls.Add(Me.CancelCommand)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.Name = "frmHallsUVW"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Halls UVW Calibration"
        CType(Me.HallsControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
