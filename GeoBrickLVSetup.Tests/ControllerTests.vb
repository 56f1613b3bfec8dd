''' <summary>Saving to the controller, and the amplifier-fault display fed by the heartbeat.</summary>
<TestFixture> Public Class ControllerTests
	''' <summary>
	''' The 4-axis answer decides whether the second gate's word at $78114 is written in the PLC: No
	''' (eight axes) writes it, Yes does not.
	''' </summary>
	<TestCase("No", True)>
	<TestCase("Yes", False)>
	Public Sub SaveWritesThePlcDownloadsItAndSavesTheVariables(ByVal fourAxes As String, ByVal secondGate As Boolean)
		Dim plc As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MotorControlWordsPLC.pmc")
		' Deleted first, so the file read after the run can only be the one this save wrote.
		File.Delete(plc)
		Dim boxes As MsgBoxAnswerer
		Try
			boxes = ProgramRun.Run("I124=1", Sub(f)
				' Motor 2 and motor 6 are set to type 5, so one motor sits on each gate. The
				' Finally puts both back to type 0, so later tests find them as before.
				MotorSpec(2).MotorType = 5
				MotorSpec(6).MotorType = 5
				f.SaveCommand.PerformClick()
			End Sub, fourAxes)
		Finally
			MotorSpec(2).MotorType = 0
			MotorSpec(6).MotorType = 0
		End Try
		Assert.That(boxes.Seen, Has.Member("Save Completed.: Save was completed Successfully"))
		Dim words As String = File.ReadAllText(plc)
		Assert.That(words, Does.Contain("OPEN PLC 1 CLEAR").And.Contain("CMD""wx$78014,$f8ccfe""").And.Contain("CMD""wx$78014,$f94dfe"""))
		Assert.That(words.Contains("CMD""wx$78114,$f9cdfe"""), Iz.EqualTo(secondGate))
		Dim saved() As String = File.ReadAllLines(ProgramRun.StartFile)
		' I124=1 is saved with bit 23 also set: 8388608 (&H800000) + 1 = 8388609.
		Assert.That(saved, Has.Member("I124=8388609").And.Member("I7000=3261").And.Member("; Encoder conversion table: one 1/T entry a channel, then the end marker"))
	End Sub

	''' <summary>
	''' Bit 15 ($8000) of a status word marks the fault. $18000 also has bit 15 set, so it counts.
	''' $7FFF has every lower bit but not bit 15, so it does not. With four axes the second gate's
	''' word is not taken.
	''' </summary>
	<TestCase("wx$78008,$8000", "No", 2, "V2 V3 H1 H2 H3")>
	<TestCase("wx$78108,$18000", "No", 6, "V1 V2 V4 H1 H2 H3")>
	<TestCase("wx$78008,$7FFF", "No", 0, "")>
	<TestCase("wx$78108,$8000", "Yes", 0, "")>
	Public Sub HeartbeatShowsBit15OfAnAxisStatusWordAsItsFault(ByVal status As String, ByVal fourAxes As String, ByVal axis As Integer, ByVal axisDigit As String)
		Dim armed, cleared As Boolean, digit As String = "", code As String = "", word As String = "", st As Integer
		Dim boxes = ProgramRun.Run(status, Sub(f)
			' Waits until the heartbeat arms Clear Fault. With no fault this runs to the 1.5 s
			' limit and the button stays off.
			Pump(Function() f.ClearFault.Enabled)
			armed = f.ClearFault.Enabled AndAlso f.ClearFault.BackColor = System.Drawing.Color.Magenta
			' Each value is set and then waited on until the heartbeat replaces it, so Lit reads
			' the segments of the display's next step.
			BrickDrive.AmpFaultDisplay = 0
			Pump(Function() BrickDrive.AmpFaultDisplay <> 0)
			digit = Lit(f)
			BrickDrive.AmpFaultDisplay = 8
			Pump(Function() BrickDrive.AmpFaultDisplay <> 8)
			code = Lit(f)
			' Zeroes the first gate's word, so the read after Clear Fault shows only what the
			' click wrote.
			PmacDoc.GetResponseEx(Pmac, "wx$78014,0", True, word, st)
			f.ClearFault.PerformClick()
			cleared = Not f.ClearFault.Enabled AndAlso f.ClearFault.BackColor = f.BackColor
			PmacDoc.GetResponseEx(Pmac, "rx$78014", True, word, st)
		End Sub, fourAxes)
		Dim faults As String = String.Join(vbLf, boxes.Seen)
		If axis > 0 Then Assert.That(faults, Does.Contain("Error!: Amplifier Fault Error onAxis" & axis & ",,")) Else Assert.That(faults, Does.Not.Contain("Amplifier Fault"))
		For a As Integer = 1 To 8
			Assert.That(BrickDrive.AmpCode(a), Iz.EqualTo(If(a = axis, 1, 0)), "axis " & a)
		Next
		Assert.That(armed, Iz.EqualTo(axis > 0))
		Assert.That(digit, Iz.EqualTo(axisDigit))
		Assert.That(code, Iz.EqualTo(If(axis > 0, "V3 V4", "")))
		Assert.That(cleared)
		' GetResponseEx answers in decimal, so the expected word is CStr of the hex constant.
		Assert.That(word.Trim(), Iz.EqualTo(If(axis > 0, CStr(&HFB4CFE), "0")))
	End Sub

	''' <summary>The seven-segment labels lit (red), in the order V1-V4, H1-H3.</summary>
	Private Shared Function Lit(ByVal f As frmMain) As String
		Dim names As New List(Of String)
		For Each l As Label In New Label() {f.LineV1, f.LineV2, f.LineV3, f.LineV4, f.LineH1, f.LineH2, f.LineH3}
			' ToOle gives &HBBGGRR, so &HFF is pure red. Substring(4) cuts the "Line" prefix from
			' the label's name.
			If System.Drawing.ColorTranslator.ToOle(l.BackColor) = &HFF Then names.Add(l.Name.Substring(4))
		Next
		Return String.Join(" ", names)
	End Function

	''' <summary>Lets the program's timers run until done, or for 1.5 s (three heartbeats).</summary>
	Private Shared Sub Pump(ByVal done As Func(Of Boolean))
		' The limit makes a condition that never comes true end the wait instead of hanging the
		' test.
		Dim limit As Date = Now.AddSeconds(1.5)
		Do Until done() OrElse Now > limit
			' DoEvents lets the program's timers and the answerer's timer run on this thread. The
			' sleep keeps the loop from spinning.
			Application.DoEvents()
			Threading.Thread.Sleep(10)
		Loop
	End Sub
End Class
