Option Strict Off
Option Explicit On
Namespace HallsUVW
	''' <summary>
	''' Hall UVW calibration of one motor. It shows the motor's Hall inputs U, V and W, read through
	''' the controller from the word at HallAdr (bits 22, 21 and 20), and the phase position at
	''' PPosAdr. "Set Hall Phasing" sets the motor's power-on phasing from the Halls: Ixx81 (where
	''' the Halls are read) = Ix81val, Ixx91 (their format: bit 23 for Halls, bits 16-21 the first
	''' Hall bit) and Ixx75 (the offset of the phase position from the middle of the Hall state's
	''' sixth of the commutation cycle of Ixx71 counts). States 000 and 111 are no Hall state and
	''' set nothing.
	''' </summary>
	<System.Runtime.InteropServices.Guid("1B3BAB64-B602-42EB-B2A6-A601CE6FD33C")> _
	Public Class HallsControl
		Inherits System.Windows.Forms.UserControl
		' The UVW states in the order they follow over one commutation cycle.
		Private Shared ReadOnly Sequence() As Integer = {1, 3, 2, 6, 4, 5}
		Private Const FirstHallBit As Integer = 20
		Private ReadOnly HallLabel(2) As System.Windows.Forms.Label
		Private ReadOnly PhaseLabel As New System.Windows.Forms.Label
		Private ReadOnly ResultLabel As New System.Windows.Forms.Label
		Private WithEvents SetCommand As New System.Windows.Forms.Button
		Private WithEvents Poll As New System.Windows.Forms.Timer
		Public DeviceNo As Integer
		Public MotorNo As Integer
		Public PPosAdr As String = ""
		Public HallAdr As String = ""
		Public Ix81val As Integer

		Public Sub New()
			Font = New System.Drawing.Font("Arial", 8.25!)
			Dim hallFrame As New System.Windows.Forms.GroupBox With {.Text = "Hall Inputs", .Bounds = New System.Drawing.Rectangle(8, 8, 241, 81)}
			For i As Integer = 0 To 2
				HallLabel(i) = New System.Windows.Forms.Label With {.Bounds = New System.Drawing.Rectangle(16 + 72 * i, 24, 65, 41), .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter}
				hallFrame.Controls.Add(HallLabel(i))
			Next
			PhaseLabel.Bounds = New System.Drawing.Rectangle(264, 40, 329, 25)
			SetCommand.Text = "Set Hall Phasing"
			SetCommand.Bounds = New System.Drawing.Rectangle(8, 104, 137, 33)
			ResultLabel.Bounds = New System.Drawing.Rectangle(8, 152, 585, 65)
			Controls.AddRange(New System.Windows.Forms.Control() {hallFrame, PhaseLabel, SetCommand, ResultLabel})
			Poll.Interval = 250
			Poll.Enabled = True
		End Sub

		''' <summary>The UVW state (U the highest bit) now at HallAdr.</summary>
		Private Function HallState() As Integer
			Return (Read(HallAdr) >> FirstHallBit) And 7
		End Function

		Private Function Read(ByVal address As String) As Integer
			Dim answer As String = ""
			Dim status As Integer
			PmacDoc.GetResponseEx(DeviceNo, "R" & address, False, answer, status)
			Return Val(answer)
		End Function

		Private Sub Poll_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Poll.Tick
			If HallAdr = "" Then Exit Sub
			Dim state As Integer = HallState()
			For i As Integer = 0 To 2
				Dim bit As Integer = (state >> (2 - i)) And 1
				HallLabel(i).Text = "UVW".Substring(i, 1) & " = " & bit
				HallLabel(i).BackColor = If(bit = 1, System.Drawing.Color.Lime, System.Drawing.SystemColors.Control)
			Next
			PhaseLabel.Text = "Phase position: " & Read(PPosAdr)
		End Sub

		Private Sub SetCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetCommand.Click
			Dim sixth As Integer = Array.IndexOf(Sequence, HallState())
			If sixth < 0 Then
				ResultLabel.Text = "No Hall state (UVW 000 or 111): check the Hall wiring. Nothing was set."
				Exit Sub
			End If
			Dim cycle As Integer
			PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 71, 0, cycle)
			Dim offset As Double = (Read(PPosAdr) - (sixth + 0.5) * cycle / 6) Mod cycle
			If offset < 0 Then offset = offset + cycle
			PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 81, Ix81val)
			PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 91, &H800000 Or (FirstHallBit << 16))
			PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 75, CInt(offset))
			ResultLabel.Text = "I" & MotorNo & "81=" & Ix81val & "  I" & MotorNo & "91=$" & Hex(&H800000 Or (FirstHallBit << 16)) & "  I" & MotorNo & "75=" & CInt(offset)
		End Sub

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing Then Poll.Dispose()
			MyBase.Dispose(disposing)
		End Sub
	End Class
End Namespace
