''' <summary>The clock lists changed after the start, on a controller with phase divider 2 and servo divider 3.</summary>
<TestFixture> Public Class ClockTests
	<Test> Public Sub ServoFrequencyFollowsAPwmAndAPhaseChange()
		Dim seen As New List(Of String)
		ProgramRun.Run("I7001=1 I7002=2", Sub(f)
			f.PWMFreqCombo.SelectedIndex = 4
			seen.Add(f.PhaseFreqCombo.Text & " " & f.ServoFreqCombo.Text & " " & Format(BrickDrive.ServoFreq, "0"))
			f.PhaseFreqCombo.SelectedIndex = 0
			seen.Add(f.PhaseFreqCombo.Text & " " & f.ServoFreqCombo.Text & " " & Format(BrickDrive.ServoFreq, "0"))
		End Sub)
		' I7000 = 2608 gives 11301 Hz PWM; the phase is twice that over its divider, the servo a third of the phase.
		Assert.That(seen, Iz.EqualTo({"11.30kHz 3.77kHz 3767", "22.60kHz 7.53kHz 7534"}))
	End Sub
End Class
