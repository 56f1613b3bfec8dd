<TestFixture> Public Class FeedbackTests
	' What the motor info step leaves behind for a motor: its type and an open feedback step.
	Private Shared Sub MotorInfoDone(ByVal f As frmMain, ByVal motor As Short, ByVal type As Short)
		MotorSpec(motor).MotorType = type
		MotorSpec(motor).Step1Finish = True
		f.FlagCommand(motor - 1).Enabled = True
	End Sub

	' The user's edit inside a feedback control: checks the option with this caption or types into the counts box.
	Private Shared Sub Edit(ByVal c As Control, ByVal caption As String, Optional ByVal counts As String = Nothing)
		For Each child As Control In c.Controls
			If counts IsNot Nothing AndAlso TypeOf child Is TextBox Then child.Text = counts
			If counts Is Nothing AndAlso TypeOf child Is RadioButton AndAlso child.Text = caption Then CType(child, RadioButton).Checked = True
			Edit(child, caption, counts)
		Next
	End Sub

	Private Shared Function Ocx(ByVal ax As AxFeedBackInfoPS.AxFeedBackInfoControl) As Control
		Return CType(ax.GetOcx(), Control)
	End Function

	' Clicks the motor's feedback step button and gives back the feedback form it opens.
	Private Shared Function Opened(ByVal f As frmMain, ByVal index As Integer) As frmFeedback
		f.FlagCommand(index).PerformClick()
		For Each open As Form In Application.OpenForms
			If TypeOf open Is frmFeedback AndAlso open.Visible Then Opened = open
		Next
	End Function

	' The contents of the conversion table entry whose result address is this.
	Private Shared Function EntryAt(ByVal address As Integer) As Integer
		Return IVar(8000 + address - 13569)
	End Function

	<Test> Public Sub FeedbackStepWritesChannelsAndCountsForTheMotor()
		Dim changes As Integer, form As frmFeedback = Nothing
		Dim boxes = ProgramRun.Run("", Sub(f)
			MotorInfoDone(f, 3, 0)
			form = Opened(f, 2)
			Assert.That(form.Text, Iz.EqualTo("Feedback Information for Motor # 3"))
			AddHandler form.PFBInfoControl.Change, Sub() changes += 1
			Edit(Ocx(form.PFBInfoControl), "#5")
			Edit(Ocx(form.VFBInfoControl), "#2")
			Edit(Ocx(form.ComFBInfoControl), "", "0")
			form.OKButton.PerformClick()
			Edit(Ocx(form.ComFBInfoControl), "", "4000x")
			form.OKButton.PerformClick()
			Assert.That(form.Visible, Iz.True)
			Edit(Ocx(form.ComFBInfoControl), "", "4000")
			form.OKButton.PerformClick()
			Assert.That(form.IsDisposed, Iz.True)
			Assert.That(f.FlagCommand(2).Text, Iz.EqualTo("Feedback Step Completed"))
			Assert.That(f.VoltageTestCommand(2).Enabled, Iz.True)
			Assert.That(IVar(324), Iz.EqualTo(&H820001))
			' As a linear motor: 40 counts per mm are kept as 1016 counts per inch; the limits stay enabled.
			MotorSpec(3).MotorType = 2
			form = Opened(f, 2)
			Edit(Ocx(form.ComFBInfoControl), "Linear")
			Edit(Ocx(form.ComFBInfoControl), "mm")
			Edit(Ocx(form.ComFBInfoControl), "", "40")
			form._EnaOption_0.Checked = True
			form.OKButton.PerformClick()
			form = Opened(f, 2)
			Assert.That({form.ComFBInfoControl.InorMM, form.ComFBInfoControl.CountsperUnit, form._EnaOption_0.Checked}, Iz.EqualTo({False, "1016", True}))
			form.OKButton.PerformClick()
		End Sub, "No")
		Assert.That(changes, Iz.EqualTo(1))
		Assert.That(boxes.Seen(2), Does.StartWith("Invalid Entry: The value you have entered for your counts"))
		Assert.That(boxes.Seen(3), Does.StartWith("Invalid Entry!: One or more values"))
		Assert.That(boxes.Seen.Count, Iz.EqualTo(4))
		With MotorSpec(3)
			Assert.That({.ComEncChan, .VelEncChan, .PosEncChan, .CountsPerRev, .PowerOnPhasing}, Iz.EqualTo({3, 2, 5, 4000, 1}))
		End With
		Assert.That({IVar(301), IVar(383), IVar(381), IVar(324), IVar(380), IVar(373), IVar(374), IVar(7030)}, _
			Iz.EqualTo({1, &H78011, 0, &H800001, 6, 1600, 60, 7}))
		Assert.That(EntryAt(IVar(303)), Iz.EqualTo(&H78100))
		Assert.That(EntryAt(IVar(304)), Iz.EqualTo(&H78008))
		Assert.That(EntryAt(IVar(403)), Iz.EqualTo(&H78018))
	End Sub

	' A stepper's three-line entry (type 6) for motor 1, then a one-line entry (type 0) each for
	' motor 3's position and velocity; read back as the program's start reads the table.
	<Test> Public Sub TableHoldsStepperAndEncoderEntriesAndReadsBack()
		ProgramRun.Run("", Sub(f)
			MotorSpec(1).MotorType = 5
			ECT.UpdateTables(PmacDoc, MotorSpec(1), 1)
			MotorSpec(3).MotorType = 0
			MotorSpec(3).PosEncChan = 5
			MotorSpec(3).VelEncChan = 2
			ECT.UpdateTables(PmacDoc, MotorSpec(3), 3)
		End Sub)
		Dim lines As New List(Of Integer)
		For i As Integer = 8000 To 8011
			lines.Add(IVar(i))
		Next
		Assert.That(lines, Iz.EqualTo({&H6800BF, 65568, 15466497, &H78008, &H78100, &H78018, &H78100, &H78108, &H78110, &H78118, &H78008, 0}))
		Assert.That({IVar(103), IVar(104), IVar(183), IVar(203), IVar(303), IVar(304), IVar(383)}, Iz.EqualTo({13571, 13571, 13571, 13572, 13573, 13579, &H78011}))
		ECT = New ECTBuilder
		ECT.EEntryTable.Initialize()
		ECT.EMotorFbEntryTable.Initialize()
		ECT.InitializeTable(PmacDoc)
		Assert.That(ECT.EEntryTable.TotalEntryNumber, Iz.EqualTo(9))
		With ECT.EMotorFbEntryTable
			Assert.That({.Rows(0).PositionFeedbackEntry, .Rows(0).VelocityFeedbackEntry, .Rows(0).CommutationChannel}, Iz.EqualTo({1, 1, 1}))
			Assert.That(ECT.EEntryTable.Rows(.Rows(2).PositionFeedbackEntry - 1).Channel, Iz.EqualTo(5))
			Assert.That(ECT.EEntryTable.Rows(.Rows(2).VelocityFeedbackEntry - 1).Channel, Iz.EqualTo(2))
			Assert.That(.Rows(2).CommutationChannel, Iz.EqualTo(3))
		End With
	End Sub
End Class
