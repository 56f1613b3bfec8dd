''' <summary>
''' Runs the program with I7001=1 and I7002=2 added to the start file and checks the frequency
''' captions, amplifier type and I10 that frmMain's load leaves.
''' </summary>
<TestFixture> Public Class StartTests
	<Test> Public Sub LoadFillsTheFrequencyListsFromTheController()
		Dim phase As String = "", servo As String = "", pwm As String = ""
		Dim boxes = ProgramRun.Run("I7001=1 I7002=2", Sub(f)
			pwm = f.PWMFreqCombo.Text
			phase = f.PhaseFreqCombo.Text
			servo = f.ServoFreqCombo.Text
		End Sub)
		Assert.That(boxes.Seen(1), Does.Contain("4-axis"))
		Assert.That(pwm, Iz.EqualTo("9.04kHz"))
		Assert.That(phase, Iz.EqualTo("9.04kHz"))
		Assert.That(servo, Iz.EqualTo("3.01kHz"))
		' The 4-axis question gets ProgramRun's default answer No, and eight axes are expected.
		Assert.That(AmplifierType, Iz.EqualTo(AmplifierClass.EIGHTAXES))
		Dim i10 As Integer
		PmacDoc.GetIVariableLong(Pmac, 10, 0, i10)
		Assert.That(i10, Iz.EqualTo(2784000))
	End Sub
End Class
