Option Strict Off
Option Explicit On
''' <summary>
''' Shows what the program knows of the controller: its model, type, axes and clock frequencies.
''' </summary>
Friend Class InformationForm
	Inherits System.Windows.Forms.Form
	Public WithEvents InfoLabel As System.Windows.Forms.Label
	Public WithEvents OKButton As System.Windows.Forms.Button

	Public Sub New()
		MyBase.New()
		Me.InfoLabel = New System.Windows.Forms.Label
		Me.OKButton = New System.Windows.Forms.Button
		' The label is sized to hold the seven lines of text that the activation handler builds.
		Me.InfoLabel.SetBounds(12, 12, 300, 110)
		Me.OKButton.Text = "OK"
		Me.OKButton.SetBounds(232, 128, 80, 26)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.InfoLabel, Me.OKButton})
		' Pressing Enter clicks OK, which closes the form.
		Me.AcceptButton = Me.OKButton
		Me.ClientSize = New System.Drawing.Size(324, 166)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Controller Information"
	End Sub

	''' <summary>
	''' Handling both Load and Activated rebuilds the text each time the form comes to the front, so
	''' it shows the BrickDrive values as they stand at that moment. The axis count is 8 only for
	''' EIGHTAXES and 4 for every other amplifier type. Each frequency is divided by 1000 and shown
	''' with three decimals, so a PWMFreq of 4517.3 Hz reads "4.517 kHz".
	''' </summary>
	Private Sub InformationForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load, MyBase.Activated
		InfoLabel.Text = "Model: " & BrickDrive.ModelNumber & vbCrLf & _
			"Controller type: " & PmacType & vbCrLf & _
			"Axes: " & IIf(AmplifierType = AmplifierClass.EIGHTAXES, 8, 4) & vbCrLf & _
			"PWM frequency: " & Format(BrickDrive.PWMFreq / 1000, "0.000") & " kHz" & vbCrLf & _
			"Phase frequency: " & Format(BrickDrive.PhaseFreq / 1000, "0.000") & " kHz" & vbCrLf & _
			"Servo frequency: " & Format(BrickDrive.ServoFreq / 1000, "0.000") & " kHz" & vbCrLf & _
			"Bus voltage: " & BrickDrive.BusVoltage & " V"
	End Sub

	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		Me.Close()
	End Sub
End Class
