''' <summary>
''' The voltage test of motor 1 from frmMain, on the controller stand-in: the start file gives the
''' test PLC's end state (progress P6009=10, phase offsets P6010/P6011, step currents P6012/P6013,
''' positions P6000 on) and the gathered phase U current, which rises to 1000000 at sample 19.
''' </summary>
<TestFixture> Public Class VoltageTestTests
	Private Const SixStepEnd As String = "P6009=10 P6010=20 P6011=-10 P6012=-900 P6013=700" & vbLf & "P6000=0 P6001=680 P6002=1370 P6003=2050 P6004=2730 P6005=3410 P6006=4096"

	''' <summary>The start file's line of 600 gathered samples, sample i given by the function (the rise to sample 19 when none is given).</summary>
	Private Shared Function Gather(Optional ByVal sample As Func(Of Integer, Integer) = Nothing) As String
		Dim samples As New List(Of String)
		For i As Integer = 0 To 599
			samples.Add(CStr(If(sample Is Nothing, If(i < 19, 30000 * i, 1000000), sample(i))))
		Next
		Return vbLf & "GATHER 0 = " & String.Join(",", samples)
	End Function

	''' <summary>Motor 1 as the motor-information and feedback steps leave it; opens its voltage test with the values given.</summary>
	Private Shared Function OpenTest(ByVal f As frmMain, ByVal motorType As Short, ByVal volts As String, ByVal time As String) As frmVoltageTest
		MotorSpec(1).MotorType = motorType
		MotorSpec(1).PeakCurrent = 8
		MotorSpec(1).Resistance = 1.5
		MotorSpec(1).CountsPerRev = 8192
		MotorSpec(1).NumPoles = 2
		MotorSpec(1).FBLinorRot = 0
		f.VoltageTestCommand(0).Enabled = True
		f.VoltageTestCommand(0).PerformClick()
		Dim test As frmVoltageTest = Nothing
		For Each form As Form In Application.OpenForms
			If TypeOf form Is frmVoltageTest Then test = form
		Next
		test.VoltageText.Text = volts
		test.TimeText.Text = time
		test.StartCommand.PerformClick()
		Return test
	End Function

	Private Shared Function Controller(ByVal variable As String) As String
		Dim answer As String = "", status As Integer
		PmacDoc.GetResponseEx(Pmac, variable, True, answer, status)
		Return answer.Trim()
	End Function

	<Test> Public Sub SixStepTestSetsCommutationAndGainsAndChartsTheCurrent()
		Dim steps As New List(Of String), main As New List(Of String), curve As New List(Of Double)
		Dim boxes = ProgramRun.Run(SixStepEnd & Gather(), Sub(f)
			Dim test = OpenTest(f, 0, "3.0", "1500")
			For i As Short = 0 To 5
				steps.Add(test.StepSizeText(i).Text)
			Next
			test.CFX1.ThisSerie = 0
			curve.Add(test.CFX1.Value(0))
			curve.Add(test.CFX1.Value(599))
			main.Add(test.StatusLabel.Text)
			main.Add(test.KiCText.Text & " " & test.Kp2CText.Text & " " & test.Kp1CText.Text)
			test.OKCommand.PerformClick()
			main.Add(f.VoltageTestCommand(0).Text)
		End Sub)
		Assert.That(boxes.Seen(2), Does.StartWith("Disable Motors?"))
		Assert.That(boxes.Seen(3), Does.StartWith("Voltage Test Successfully Finished."))
		Assert.That(steps, Iz.EqualTo({"680", "690", "680", "680", "680", "686"}))
		Assert.That(Controller("I172 I129 I179 I171 I170"), Iz.EqualTo("683" & vbCrLf & "-20" & vbCrLf & "10" & vbCrLf & "8192" & vbCrLf & "2"))
		Assert.That(curve(0), Iz.EqualTo(0))
		Assert.That(curve(1), Iz.EqualTo(1000000 / 256 / (32767 / BrickDrive.FRC(1))).Within(0.000001))
		Assert.That(main(0), Does.StartWith("Voltage Test Successfully Finished."))
		' With no gains on the controller the calculated ones are written at once.
		Assert.That(main(1), Iz.EqualTo("0.1120303 0.0000000 0.8908159"))
		Assert.That(Controller("I161 I162 I176"), Iz.EqualTo("0.11203031" & vbCrLf & "0" & vbCrLf & "0.890816"))
		Assert.That(main(2), Iz.EqualTo("Voltage Test Step Completed"))
	End Sub

	''' <summary>
	''' Twice the voltage for the same current doubles the measured resistance: Kp passes 1 and is
	''' split into Ix76 = 1 and the rest in Ix62. Present gains are kept until Implement.
	''' </summary>
	<Test> Public Sub GainsFollowTheMeasuredCurrentAndImplementWritesThem()
		Dim before As String = "", shown As String = ""
		ProgramRun.Run("I161=0.01 I162=0.2 I176=0.5 P6009=10 P6010=20 P6011=-10 P6012=900 P6013=700" & Gather(), Sub(f)
			Dim test = OpenTest(f, 5, "6", "1500")
			shown = test.KiCText.Text & " " & test.Kp2CText.Text & " " & test.Kp1CText.Text
			before = Controller("I161 I162 I176")
			test.ImplCurLpGnsCommand.PerformClick()
			test.Close()
		End Sub)
		Assert.That(shown, Iz.EqualTo("0.2240606 0.7816318 1.0000000"))
		Assert.That(before, Iz.EqualTo("0.01" & vbCrLf & "0.2" & vbCrLf & "0.5"))
		Assert.That(Controller("I161 I162 I176"), Iz.EqualTo("0.22406063" & vbCrLf & "0.781632" & vbCrLf & "1"))
	End Sub

	''' <summary>Abort while the PLC has not finished (no P6009) ends the wait at once, not at the time-out.</summary>
	<Test> Public Sub AbortEndsTheWait()
		Dim status As String = ""
		Dim boxes = ProgramRun.Run("", Sub(f)
			Dim abort As New Timer With {.Interval = 300}
			AddHandler abort.Tick, Sub()
				abort.Stop()
				CType(Application.OpenForms("frmVoltageTest"), frmVoltageTest).AbortCommand.PerformClick()
			End Sub
			abort.Start()
			Dim test = OpenTest(f, 0, "3", "1500")
			status = test.StatusLabel.Text
			test.Close()
		End Sub)
		Assert.That(boxes.Seen(3), Does.StartWith("Test Aborted"))
		Assert.That(boxes.Seen.Count, Iz.EqualTo(4))
		Assert.That(status, Iz.EqualTo("Test was Aborted"))
		Assert.That(Controller("P6008"), Iz.EqualTo("0"))
	End Sub

	''' <summary>
	''' A brush motor whose current peaks at sample 595 of 600: the window of ten samples from the
	''' peak ends with the record, so R is taken from the mean of samples 595 to 599 (593000).
	''' </summary>
	<Test> Public Sub BrushTestAveragesTheSamplesFromAPeakNearTheEnd()
		Dim shown As String = ""
		Dim boxes = ProgramRun.Run(SixStepEnd & Gather(Function(i) 1000 * Math.Min(i, 1190 - i)), Sub(f)
			Dim test = OpenTest(f, 4, "12", "100")
			shown = test.KiCText.Text & " " & test.Kp2CText.Text & " " & test.Kp1CText.Text
			test.Close()
		End Sub)
		Assert.That(boxes.Seen(3), Does.StartWith("Voltage Test Successfully Finished."))
		' R = 12 V / (593000 / 256 / (32767 / 33.7)) = 5.037 ohm; the current crosses 2/3 of the mean at sample 397.
		Assert.That(shown, Iz.EqualTo("0.0015228 2.4533645 2.0000000"))
	End Sub

	''' <summary>Answering No to disabling the motors leaves the amplifier's control word as it was.</summary>
	<Test> Public Sub DecliningToDisableTheMotorsWritesNothing()
		Dim status As String = "", before As String = "", after As String = ""
		Dim boxes = ProgramRun.Run(SixStepEnd & Gather(), Sub(f)
			before = Controller("rx$78014")
			Dim test = OpenTest(f, 0, "3", "1500")
			status = test.StatusLabel.Text
			after = Controller("rx$78014")
			test.Close()
		End Sub, "No", "No")
		Assert.That(boxes.Seen(2), Does.StartWith("Disable Motors?"))
		Assert.That(status, Iz.EqualTo("Tests not Completed."))
		Assert.That(after, Iz.EqualTo(before))
	End Sub

	''' <summary>
	''' A test time of 5000 ms: the six-step PLC's eleven waits take 55 s, and the program waits for
	''' its end (P6009 = 10) instead of timing out.
	''' </summary>
	<Test> Public Sub ALongSixStepTestIsWaitedFor()
		Dim boxes = ProgramRun.Run(SixStepEnd.Replace("P6009=10", "P6009=5") & Gather(), Sub(f)
			Dim plcEnd As New Timer With {.Interval = 55500}
			AddHandler plcEnd.Tick, Sub()
				plcEnd.Stop()
				PmacDoc.GetResponseEx(Pmac, "P6009=10", True, "", 0)
			End Sub
			plcEnd.Start()
			OpenTest(f, 0, "3", "5000").Close()
		End Sub)
		Assert.That(boxes.Seen(3), Does.StartWith("Voltage Test Successfully Finished."))
	End Sub

	''' <summary>A stepper test whose PLC never ends times out and clears the PLC's run flag P6008.</summary>
	<Test> Public Sub ATimedOutTestStopsThePlc()
		Dim flag As String = ""
		Dim boxes = ProgramRun.Run("P6008=-1", Sub(f)
			Dim test = OpenTest(f, 5, "3", "1000")
			flag = Controller("P6008")
			test.Close()
		End Sub)
		Assert.That(boxes.Seen(3), Does.StartWith("Timed Out"))
		Assert.That(flag, Iz.EqualTo("0"))
	End Sub

	<Test> Public Sub EmptyTimeOrVoltageAboveTheBusIsRefusedBeforeAnythingIsSent()
		Dim boxes = ProgramRun.Run(SixStepEnd & Gather(), Sub(f)
			Dim test = OpenTest(f, 0, "3", "")
			test.TimeText.Text = "1500"
			test.VoltageText.Text = "25"
			test.StartCommand.PerformClick()
			test.Close()
		End Sub)
		Assert.That(boxes.Seen.Count, Iz.EqualTo(4))
		Assert.That(boxes.Seen(2), Does.Contain("between 1000 and 8000 msec for the Test Time"))
		Assert.That(boxes.Seen(3), Does.Contain("between 1 and 24 Volts for the Test Voltage"))
		Assert.That(Controller("I172 I161"), Iz.EqualTo("1365" & vbCrLf & "0"))
	End Sub
End Class
