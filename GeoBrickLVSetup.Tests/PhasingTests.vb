''' <summary>
''' Phasing and PID from the program's start. The start file gives the phasing motion (P6003 = 100
''' counts) and the open-loop test's samples: ±2850 bits of current, 11 samples up and 9 down, and
''' a speed rising by step a sample for 10 samples (the factory Ixx08 = Ixx09 = 96; the start's 9.04 kHz clocks
''' give I10 = 1856000, so a step of 500 is 0.74 counts/ms and gives a bandwidth of 10 Hz).
''' </summary>
<TestFixture> Public Class PhasingTests
	Private Shared Function Samples(ByVal [step] As Integer) As String
		Dim current As New List(Of String), speed As New List(Of String)
		For k As Integer = 0 To 39
			Dim up As Boolean = k Mod 20 <= 10
			current.Add(If(up, 729600, -729600))
			speed.Add([step] * If(up, k Mod 20, 20 - k Mod 20))
		Next
		Return "GATHER 0 = " & String.Join(",", current) & vbLf & "GATHER 1 = " & String.Join(",", speed) & vbLf
	End Function

	''' <summary>Moves the slider to value and lets the mouse go, as the user does.</summary>
	Private Shared Sub MoveSlider(ByVal p As frmPhasingPID, ByVal value As Integer)
		p.Slider1.Value = value
		GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p.Slider1.Controls(0), {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
	End Sub

	''' <summary>
	''' Clicks the motor's Phasing and PID button as the voltage test leaves it, runs the test in the
	''' form, hands the form to tune and then clicks Continue (or closes the form when Continue is
	''' off). A motor given after is phased by Halls, and after gets the main form. The motor is of
	''' type 0 (a servo) unless another type is given.
	''' </summary>
	Private Shared Function RunTest(ByVal motor As Integer, ByVal start As String, ByVal tune As Action(Of frmPhasingPID), Optional ByVal after As Action(Of frmMain) = Nothing, Optional ByVal type As Short = 0) As MsgBoxAnswerer
		Return ProgramRun.Run("P6003=100 " & start, Sub(f)
			MotorSpec(motor).MotorType = type
			MotorSpec(motor).PowerOnPhasing = If(after Is Nothing, 1, 3)
			f.PhasingPIDCommand(motor - 1).Enabled = True
			Dim failure As Exception = Nothing
			Dim drive As New Timer With {.Interval = 100}
			AddHandler drive.Tick, Sub()
				Dim p As frmPhasingPID = Application.OpenForms.OfType(Of frmPhasingPID).FirstOrDefault()
				If p Is Nothing OrElse Not p.Visible Then Return
				drive.Stop()
				Try
					p.TestCommand.PerformClick()
					tune(p)
				Catch e As Exception
					failure = e
				End Try
				p.OKCommand.PerformClick()
				If p.Visible Then p.Close()
			End Sub
			drive.Start()
			f.PhasingPIDCommand(motor - 1).PerformClick()
			drive.Dispose()
			If failure IsNot Nothing Then Throw failure
			If after IsNot Nothing Then after(f)
		End Sub)
	End Function

	<Test> Public Sub TheTestChartsTheResponseAndTheSliderAndHallsSetTheMotor()
		Dim firstGains(1), shown(2) As Double
		Dim noHalls As Integer = -1
		Dim halls As String = ""
		' Motor 5's Halls come in on channel 5, the first of the second block (X:$78100).
		RunTest(5, "I530=2000 I531=1280 I533=0 I535=0 I532=0 wx$78100,$700000 wx$2B4,250" & vbLf & Samples(500), Sub(p)
			p.ChFX.ThisSerie = 1
			shown = {p.ChFX.Value(5), p.ChFX.Value(15), p.Slider1.Value}
			firstGains = {IVar(530), IVar(531)}
			MoveSlider(p, 12)
		End Sub, Sub(f)
			Dim form As frmHallsUVW = Application.OpenForms.OfType(Of frmHallsUVW).Single()
			Dim setCommand As Button = CType(form.HallsControl.GetOcx(), Control).Controls.OfType(Of Button).Single()
			setCommand.PerformClick()
			noHalls = IVar(581)
			PmacDoc.GetResponseEx(Pmac, "wx$78100,$500000", False, "", 0)
			setCommand.PerformClick()
			halls = IVar(581) & " " & IVar(591) & " " & IVar(575)
			form.Close()
		End Sub)
		Assert.That(shown, Iz.EqualTo({3.678, 3.678, 10}).Within(0.001))
		Assert.That(firstGains, Iz.EqualTo({12288, 33119}).Within(1))
		Assert.That({IVar(530), IVar(531), IVar(533), IVar(535), IVar(532)}, Iz.EqualTo({17665, 27623, 0, 0, 0}).Within(1))
		Assert.That(MotorSpec(5).Step4Finish)
		Assert.That(noHalls, Iz.EqualTo(0), "UVW 111 is no Hall state")
		Assert.That(halls, Iz.EqualTo("491776 " & &H940000 & " 333"))
	End Sub

	<Test> Public Sub GainsChangedOnTheControllerStayUntilTheSliderWithIntegralAndFeedForward()
		Dim kept(1), tuned(4) As Integer
		RunTest(1, "I130=5000 I131=1280 I133=0 I135=0 I132=0" & vbLf & Samples(500), Sub(p)
			kept = {IVar(130), IVar(131)}
			p.IGCheck.Checked = True
			p.FFCheck.Checked = True
			MoveSlider(p, 12)
			tuned = {IVar(130), IVar(131), IVar(133), IVar(135), IVar(132)}
			' The form is kept between runs, and so are its boxes.
			p.IGCheck.Checked = False
			p.FFCheck.Checked = False
		End Sub)
		Assert.That(kept, Iz.EqualTo({5000, 33119}).Within(1))
		Assert.That(tuned, Iz.EqualTo({46281, 11861, 24035, 175554, 11861}).Within(2))
	End Sub

	''' <summary>
	''' A step move with a time that is no number is refused before anything is written; one aborted
	''' while it waits (its PLC clears P6003, and nothing sets it) gives Ixx11 back its value from
	''' before the move.
	''' </summary>
	<Test> Public Sub AStepMoveRefusedOrAbortedLeavesIxx11AsItWas()
		Dim refused, aborted As Integer
		Dim boxes = RunTest(1, "I111=4000 I130=5000 I131=1280" & vbLf & Samples(500), Sub(p)
			p.TmText.Text = "x"
			p.MoveCommand.PerformClick()
			refused = IVar(111)
			p.TmText.Text = "500"
			Dim abort As New Timer With {.Interval = 300}
			AddHandler abort.Tick, Sub()
				abort.Stop()
				p.KillCommand.PerformClick()
			End Sub
			abort.Start()
			p.MoveCommand.PerformClick()
			aborted = IVar(111)
		End Sub)
		Assert.That(boxes.Seen, Has.Some.StartsWith("Invalid Input"))
		Assert.That({refused, aborted}, Iz.EqualTo({4000, 4000}))
	End Sub

	''' <summary>
	''' A stepper's jog aborted before its 3 s are up is not marked finished and can be begun again;
	''' a count that is no number is refused and leaves Begin jogging on.
	''' </summary>
	<Test> Public Sub AnAbortedOrRefusedJogCanBeBegunAgain()
		Dim status As String = "", again As Boolean
		Dim boxes = RunTest(1, "", Sub(p)
			p.KillCommand.PerformClick()
			Dim limit As Date = Now.AddSeconds(3.5)
			Do While Now < limit
				Application.DoEvents()
				Threading.Thread.Sleep(10)
			Loop
			status = p.StatusLabel.Text
			p.CountsText.Text = "x"
			p.TestCommand.PerformClick()
			again = p.TestCommand.Enabled
		End Sub, type:=5)
		Assert.That(status, Does.Not.StartWith("Jogging successfully finished"))
		Assert.That(MotorSpec(1).Step4Finish, Iz.False)
		Assert.That(boxes.Seen, Has.Some.StartsWith("Invalid Counts Input"))
		Assert.That(again, Iz.True)
	End Sub

	<Test> Public Sub ABandwidthBelowThreeHertzWritesNothing()
		Dim moveAllowed As Boolean = True
		Dim boxes = RunTest(1, "I130=7 I131=7 I133=7 I135=7 I132=7" & vbLf & Samples(25), Sub(p)
			MoveSlider(p, 2)
			moveAllowed = p.MoveCommand.Enabled
		End Sub)
		Assert.That(boxes.Seen, Has.Some.StartsWith("Obtained bandwidth is too low!"))
		Assert.That(moveAllowed, Iz.False)
		Assert.That({IVar(130), IVar(131), IVar(133), IVar(135), IVar(132)}, Iz.EqualTo({7, 7, 7, 7, 7}))
	End Sub
End Class
