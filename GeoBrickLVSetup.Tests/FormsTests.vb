''' <summary>
''' What frmMain opens: the project file, motor data and bus voltage, copying a motor, the user
''' PWM frequency, Options and the information form, each driven from the program's start.
''' </summary>
<TestFixture> Public Class FormsTests
	''' <summary>Runs Act once on the first visible open form of type T, from a timer.</summary>
	Private Shared Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
		' A timer is used because the caller's next line shows the form modally and blocks until
		' it closes. The ticks run inside that modal loop.
		Dim poll As New Timer With {.Interval = 50}
		AddHandler poll.Tick, Sub()
			For Each f As Form In Application.OpenForms
				If TypeOf f Is T AndAlso f.Visible Then
					' Disposed before act runs, so a form that stays open is not acted on twice.
					poll.Dispose()
					act(DirectCast(f, T))
					Return
				End If
			Next
		End Sub
		poll.Start()
	End Sub

	''' <summary>
	''' Types FileName into the file dialog once it shows, in FileName's folder (the dialog
	''' otherwise opens on the desktop folder, which a machine may not have), and clicks its Open/Save button.
	''' </summary>
	Private Shared Sub WhenShown(ByVal dialog As FileDialog, ByVal fileName As String)
		dialog.InitialDirectory = Path.GetDirectoryName(fileName)
		Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
		Dim poll As New Timer With {.Interval = 50}
		AddHandler poll.Tick, Sub()
			' Reads the dialog's form and controls through the non-public fields form,
			' fileNameComboBox and openSaveButton of the Windows Forms FileDialog.
			Dim f As Form = GetType(FileDialog).GetField("form", flags).GetValue(dialog)
			' The form is Nothing or hidden until the dialog has shown it, and the timer keeps
			' polling until then.
			If f Is Nothing OrElse Not f.Visible Then Return
			poll.Dispose()
			CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = fileName
			CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
		End Sub
		poll.Start()
	End Sub

	''' <summary>
	''' Gives the first open form of type T, shown or not, or Nothing. Callers use it after a click
	''' has returned, so the form it finds was shown without blocking.
	''' </summary>
	Private Shared Function OpenForm(Of T As Form)() As T
		For Each f As Form In Application.OpenForms
			If TypeOf f Is T Then Return DirectCast(f, T)
		Next
		Return Nothing
	End Function

	''' <summary>Every field of a motor as text, arrays by their contents.</summary>
	Private Shared Function Fields(ByVal m As Motor) As String
		Dim s As String = ""
		' Only public fields, in reflection order. The order is the same for saved and loaded
		' motors, so the strings compare.
		For Each fi As FieldInfo In GetType(Motor).GetFields()
			Dim v As Object = fi.GetValue(m)
			' Char arrays are written as the string of their characters. CStr of Nothing gives an
			' empty string.
			s &= fi.Name & "=" & If(TypeOf v Is Char(), New String(DirectCast(v, Char())), CStr(v)) & " "
		Next
		Return s
	End Function

	<Test> Public Sub ASavedProjectLoadsBackTheSameMotors()
		Dim file As String = Path.Combine(Path.GetTempPath(), "FormsTests.sup")
		IO.File.Delete(file)
		' Index 0 is never filled in either array, so it stays Nothing in both and compares equal.
		Dim saved(8) As String, loaded(8) As String
		ProgramRun.Run("", Sub(f)
			For m As Short = 1 To 8
				' Each motor gets different values (type m Mod 3 runs 1, 2, 0, …), so a load that
				' mixed motors up would fail the comparison.
				MotorSpec(m).MotorType = m Mod 3
				MotorSpec(m).RatedCurrent = m + 0.25
				MotorSpec(m).NumPoles = m
				MotorSpec(m).Limits = (m = 3)
				MotorSpec(m).Ix76 = m / 7
				saved(m) = Fields(MotorSpec(m))
			Next
			' The helper is armed before the menu click, since the click shows the dialog modally
			' and returns only after the helper has clicked its button.
			WhenShown(f.dlgCommonDialogSave, file)
			f.mnuSaveProject.PerformClick()
			For m As Short = 1 To 8
				' Fresh motors, so whatever loaded(m) holds can only have come from the file.
				MotorSpec(m) = New Motor
			Next
			WhenShown(f.dlgCommonDialogOpen, file)
			f.mnuLoadProject.PerformClick()
			For m As Short = 1 To 8
				loaded(m) = Fields(MotorSpec(m))
			Next
		End Sub)
		IO.File.Delete(file)
		' Ix72var is named with the motor's number, I372 for motor 3.
		Assert.That(saved(3), Does.Contain("RatedCurrent=3.25 ").And.Contain("Ix72var=I372 "))
		Assert.That(loaded, Iz.EqualTo(saved))
	End Sub

	<Test> Public Sub AShortProjectFileIsReportedAndASaveStillWorks()
		Dim shortFile As String = Path.Combine(Path.GetTempPath(), "FormsTestsShort.sup")
		Dim file As String = Path.Combine(Path.GetTempPath(), "FormsTests.sup")
		' Five characters of text, which the load is expected to report as an error.
		IO.File.WriteAllText(shortFile, "short")
		IO.File.Delete(file)
		Dim boxes = ProgramRun.Run("", Sub(f)
			WhenShown(f.dlgCommonDialogOpen, shortFile)
			f.mnuLoadProject.PerformClick()
			WhenShown(f.dlgCommonDialogSave, file)
			f.mnuSaveProject.PerformClick()
		End Sub)
		' Seen(0) is the start notice and Seen(1) the 4-axis question, so the load error is the
		' third box.
		Assert.That(boxes.Seen(3), Does.StartWith("Error.: An error has occured in loading"))
		' A failed load does not stop a later save from writing the file.
		Assert.That(IO.File.Exists(file))
		IO.File.Delete(shortFile)
		IO.File.Delete(file)
	End Sub

	<Test> Public Sub ClickingMotorThreesImageOpensItsFormAndItsOKStoresMotorThree()
		Dim title As String = ""
		ProgramRun.Run("", Sub(f)
			' Armed before the click, since the motor form opens modally from the image.
			WhenShown(Of MotorInfoForm)(Sub(m)
				title = m.Text
				m.MotorTypeCombo.SelectedIndex = 0
				m.RatedCurrentText.Text = "2"
				m.PeakCurrentText.Text = "6"
				m.TimePeakIText.Text = "2"
				m.VoltText.Text = "24"
				m.ResistanceText.Text = "1.5"
				m.PolesText.Text = "8"
				m.OKCommand.PerformClick()
			End Sub)
			f.MotorImage(2).PerformClick()
		End Sub, "No", "Yes")
		Assert.That(title, Iz.EqualTo("Motor #3 Information"))
		' The 8 typed as poles is stored as 4. The form shows NumPoles doubled, as the next test
		' checks with 3 shown as 6.
		Assert.That(MotorSpec(3).NumPoles, Iz.EqualTo(4))
		Assert.That(MotorSpec(3).Step1Finish, Iz.True)
		' Peak 6 A RMS with FRC 33.7: 28377.92 * 6 * 1.4142 / 33.7; rated 2 A likewise.
		Assert.That(IVar(369), Iz.EqualTo(7145))
		' Rated 2 A: 28377.92 * 2 * 1.4142 / 33.7 = 2381.7, stored as 2382.
		Assert.That(IVar(357), Iz.EqualTo(2382))
		' 24 V * 1.4142 is above 24 V / 1.25, so Ix66 is 0.95 * I7000 (3261).
		Assert.That(IVar(366), Iz.EqualTo(3098))
	End Sub

	<Test> Public Sub TheMotorFormShowsTheMotorsValuesFormatted()
		Dim rated As String = "", peak As String = "", poles As String = ""
		ProgramRun.Run("", Sub(f)
			MotorSpec(2).RatedCurrent = 0.5
			MotorSpec(2).PeakCurrent = 1234.567
			MotorSpec(2).NumPoles = 3
			WhenShown(Of MotorInfoForm)(Sub(m)
				rated = m.RatedCurrentText.Text
				peak = m.PeakCurrentText.Text
				poles = m.PolesText.Text
				m.CancelCommand.PerformClick()
			End Sub)
			f.MotorImage(1).PerformClick()
		End Sub, "No", "Yes")
		' Currents are shown with two decimals, so 0.5 appears as 0.50 and 1234.567 is rounded to
		' 1234.57.
		Assert.That(rated, Iz.EqualTo("0.50"))
		Assert.That(peak, Iz.EqualTo("1234.57"))
		Assert.That(poles, Iz.EqualTo("6"))
	End Sub

	<Test> Public Sub BusVoltageFrom12To60IsTakenElseTheMessage()
		Dim v60 As Double, v605 As Double
		Dim boxes = ProgramRun.Run("", Sub(f)
			' Moving the focus off the box is what makes the program check and take the value. 60
			' is taken; 60.5 is refused and 60 stays.
			f.BusVoltText.Focus()
			f.BusVoltText.Text = "60"
			f.PWMFreqCombo.Focus()
			v60 = BrickDrive.BusVoltage
			f.BusVoltText.Focus()
			f.BusVoltText.Text = "60.5"
			f.PWMFreqCombo.Focus()
			v605 = BrickDrive.BusVoltage
		End Sub)
		Assert.That(v60, Iz.EqualTo(60))
		Assert.That(v605, Iz.EqualTo(60))
		Assert.That(boxes.Seen(2), Does.Contain("between 12 and 60"))
	End Sub

	<Test> Public Sub CloneCopiesTheFirstSetUpMotorToTheCheckedOnes()
		' The start lines give motor 1's Ixx66, Ixx69, Ixx57 and Ixx58. The clone is expected to
		' copy them onto motor 3's I366, I369, I357 and I358.
		ProgramRun.Run("I166=900 I169=7000 I157=2000 I158=40", Sub(f)
			MotorSpec(1).MotorType = 0
			MotorSpec(1).Resistance = 1.5
			MotorSpec(1).RatedCurrent = 2
			MotorSpec(1).PeakCurrent = 6
			MotorSpec(1).Voltage = 24
			MotorSpec(1).TimeForPeak = 2
			MotorSpec(1).NumPoles = 4
			' As a finished motor data step leaves it.
			f.CopyMotorCommand.Enabled = True
			f.CopyMotorCommand.PerformClick()
			Dim clone As frmMotorClone = OpenForm(Of frmMotorClone)()
			' MotorToCheck is zero-based, so index 2 is motor 3.
			clone.MotorToCheck(2).Checked = True
			clone.OKButton.PerformClick()
		End Sub)
		Assert.That(MotorSpec(3).Resistance, Iz.EqualTo(1.5))
		Assert.That(MotorSpec(3).NumPoles, Iz.EqualTo(4))
		Assert.That(MotorSpec(3).Step1Finish, Iz.True)
		Assert.That(New Integer() {IVar(366), IVar(369), IVar(357), IVar(358)}, Iz.EqualTo(New Integer() {900, 7000, 2000, 40}))
	End Sub

	<Test> Public Sub CloneWithNoSetUpMotorOffersNothingToCopy()
		Dim ok As Boolean = True
		ProgramRun.Run("", Sub(f)
			For m As Short = 1 To 8
				' With every motor blank, the clone form is expected to keep OK disabled.
				MotorSpec(m) = New Motor
			Next
			f.CopyMotorCommand.Enabled = True
			f.CopyMotorCommand.PerformClick()
			ok = OpenForm(Of frmMotorClone)().OKButton.Enabled
		End Sub)
		Assert.That(ok, Iz.False)
	End Sub

	<Test> Public Sub UserPWMFrequencySetsI7000AndI10()
		Dim shown As String = ""
		Dim boxes = ProgramRun.Run("I7001=1 I7002=2", Sub(f)
			' Index 8 is the user entry, which opens UserPWMDialog without blocking the click.
			f.PWMFreqCombo.SelectedIndex = 8
			Dim d As UserPWMDialog = OpenForm(Of UserPWMDialog)()
			d.UserPWMText.Text = "12"
			d.OKButton.PerformClick()
			shown = f.UsrPWMFreqText.Text & " " & f.ServoFreqCombo.Text & " " & Format(BrickDrive.ServoFreq, "0")
		End Sub)
		' (117964.8 / 12 - 6) / 4 = 2456.1; I10 = 640 * (2 * 2456 + 3) * 2 * 3 / 9; servo 2 * 12000 / 2 / 3 Hz.
		Assert.That(New Integer() {IVar(7000), IVar(7100), IVar(10)}, Iz.EqualTo(New Integer() {2456, 2456, 2097067}))
		' UsrPWMFreqText shows the frequency in kHz with two decimals.
		Assert.That(shown, Iz.EqualTo("12.00 4.00kHz 4000"))
		' The third box is the note about the phase frequency limit that follows a taken user PWM.
		Assert.That(boxes.Seen(2), Does.Contain("Phase Frequency<=20k"))
	End Sub

	<Test> Public Sub UserPWMFrequencyAbove20kHzIsRefused()
		Dim open As Boolean
		Dim boxes = ProgramRun.Run("", Sub(f)
			f.PWMFreqCombo.SelectedIndex = 8
			Dim d As UserPWMDialog = OpenForm(Of UserPWMDialog)()
			d.UserPWMText.Text = "25"
			d.OKButton.PerformClick()
			open = d.Visible
			' The refusal leaves the dialog open, so Cancel closes it before the run ends.
			d.CancelButton_Renamed.PerformClick()
		End Sub)
		Assert.That(open, Iz.True)
		Assert.That(boxes.Seen(2), Does.StartWith("Invalid Entry!"))
		' I7000 keeps the start file's 3261 after the refusal.
		Assert.That(IVar(7000), Iz.EqualTo(3261))
	End Sub

	<Test> Public Sub OptionsOKStoresTheValues()
		Dim boxes = ProgramRun.Run("", Sub(f)
			WhenShown(Of frmOptions)(Sub(o)
				' An oversized base M-variable is refused with a box, and the form stays open for
				' the second OK.
				o.BaseMvarText.Text = "99999999999"
				o.OKButton.PerformClick()
				o.BaseMvarText.Text = "6000"
				o.PLC1Text.Text = "12"
				o.ExpertModeCheck.Checked = True
				o.OKButton.PerformClick()
			End Sub)
			f.mnuOptionsMenu.PerformClick()
		End Sub)
		Assert.That(boxes.Seen(2), Does.StartWith("Base M-Varibale not valid!"))
		Assert.That(BrickDrive.PLCNo1, Iz.EqualTo(12))
		Assert.That(BrickDrive.ExpertMode, Iz.True)
	End Sub

	<Test> Public Sub DoubleClickingTheModelShowsTheInformationForm()
		Dim info As String = ""
		ProgramRun.Run("", Sub(f)
			' OnDoubleClick is protected, so it is invoked by reflection to raise DoubleClick as a
			' user's double click would.
			GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ModelLabel, New Object() {EventArgs.Empty})
			info = OpenForm(Of InformationForm)().InfoLabel.Text
		End Sub)
		Assert.That(info, Does.StartWith("Model: GEO-Brick Low Voltage").And.Contain("Axes: 8"))
	End Sub
End Class
