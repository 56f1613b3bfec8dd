' Declares the designer-managed half of the main form: the on-screen controls, two file dialogs, a
' tooltip and two private fields. Numbered motor panels each hold four buttons in a GroupBox, and
' most buttons are declared WithEvents so that handler methods with Handles clauses can bind to
' them. The constructor builds the controls through InitializeComponent, and Dispose releases the
' component container before the base form cleans up.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents PTCommand As System.Windows.Forms.Button
	''' <summary>
	''' Per-motor controls follow the pattern name_index, so the same role for each motor differs
	''' only by its numeric suffix.
	''' </summary>
	Public WithEvents _MotorImage_7 As System.Windows.Forms.Button
	Public WithEvents _FlagCommand_7 As System.Windows.Forms.Button
	Public WithEvents _VoltageTestCommand_7 As System.Windows.Forms.Button
	Public WithEvents _PhasingPIDCommand_7 As System.Windows.Forms.Button
	Public WithEvents _MotorFrame_7 As System.Windows.Forms.GroupBox
	Public WithEvents _MotorImage_6 As System.Windows.Forms.Button
	Public WithEvents _FlagCommand_6 As System.Windows.Forms.Button
	Public WithEvents _VoltageTestCommand_6 As System.Windows.Forms.Button
	Public WithEvents _PhasingPIDCommand_6 As System.Windows.Forms.Button
	Public WithEvents _MotorFrame_6 As System.Windows.Forms.GroupBox
	Public WithEvents _MotorImage_5 As System.Windows.Forms.Button
	Public WithEvents _FlagCommand_5 As System.Windows.Forms.Button
	Public WithEvents _VoltageTestCommand_5 As System.Windows.Forms.Button
	Public WithEvents _PhasingPIDCommand_5 As System.Windows.Forms.Button
	Public WithEvents _MotorFrame_5 As System.Windows.Forms.GroupBox
	Public WithEvents _MotorImage_4 As System.Windows.Forms.Button
	Public WithEvents _FlagCommand_4 As System.Windows.Forms.Button
	Public WithEvents _VoltageTestCommand_4 As System.Windows.Forms.Button
	Public WithEvents _PhasingPIDCommand_4 As System.Windows.Forms.Button
	Public WithEvents _MotorFrame_4 As System.Windows.Forms.GroupBox
	Public WithEvents CopyMotorCommand As System.Windows.Forms.Button
	Public WithEvents _PhasingPIDCommand_3 As System.Windows.Forms.Button
	Public WithEvents _VoltageTestCommand_3 As System.Windows.Forms.Button
	Public WithEvents _FlagCommand_3 As System.Windows.Forms.Button
	Public WithEvents _MotorImage_3 As System.Windows.Forms.Button
	Public WithEvents _MotorFrame_3 As System.Windows.Forms.GroupBox
	Public WithEvents _PhasingPIDCommand_2 As System.Windows.Forms.Button
	Public WithEvents _VoltageTestCommand_2 As System.Windows.Forms.Button
	Public WithEvents _FlagCommand_2 As System.Windows.Forms.Button
	Public WithEvents _MotorImage_2 As System.Windows.Forms.Button
	Public WithEvents _MotorFrame_2 As System.Windows.Forms.GroupBox
	Public WithEvents _PhasingPIDCommand_1 As System.Windows.Forms.Button
	Public WithEvents _VoltageTestCommand_1 As System.Windows.Forms.Button
	Public WithEvents _FlagCommand_1 As System.Windows.Forms.Button
	Public WithEvents _MotorImage_1 As System.Windows.Forms.Button
	''' <summary>
	''' The dialogs are not WithEvents, so no Handles clause can attach to them.
	''' </summary>
	Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
	Friend WithEvents ClearFault As System.Windows.Forms.Button
	Friend WithEvents Suggestion As System.Windows.Forms.Label
	''' <summary>
	''' Class-level Dim makes these Private; VoltageCheck starts False and the MsgBoxResult starts
	''' at 0 until code assigns them.
	''' </summary>
	Dim VoltageCheck As Boolean
	Dim VoltageCheckMsgBoxResult As MsgBoxResult

	''' <summary>
	''' Every declared control stays Nothing until InitializeComponent runs, so constructor code
	''' touching controls must come after that call.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call; on the finalizer path the managed
		' component container is left alone.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths so the form's window handle and child controls are
		' released.
		MyBase.Dispose(Disposing)
	End Sub
End Class
