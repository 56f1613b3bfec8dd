' Sets up per-motor controller settings, opens the voltage test window for a chosen motor, and
' steps a repeating amplifier fault display. InitMotSpecs writes address I-variables for motors
' 1–4, and for motors 5–8 only when the amplifier type is EIGHTAXES, then reads values back into
' the shared MotorSpec array. VoltageTestCommand_Click sets CurrentMotor from the clicked button
' and resets that motor's step buttons, so the following step has to be redone. AmpFltDisplay is
' driven by the counter BrickDrive.AmpFaultDisplay: each call shows one code and advances the
' counter, which wraps after 13. The first two methods end the whole application on any runtime
' error, showing the error message at most once.
Option Strict Off
Option Explicit On
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Private Sub InitMotSpecs()
		On Error GoTo errorhandler
		' Both values are written before the loop, so they are in place before any per-motor entry
		' is set.
		PmacDoc.SetIVariableLong(Pmac, 7006, 16777214)
		PmacDoc.SetIVariableLong(Pmac, 7106, 16777214)
		Counter1 = 1
		Do 
			' Ix84 is written for all eight motors, whatever the amplifier type, so motors 5–8 get
			' it even when nothing else is set up for them.
			PmacDoc.SetIVariableLong(Pmac, (100 * Counter1) + 84, 16776192)
			If Counter1 < 5 Then
				' Each motor's block is 8 apart. For motor 3, I302 = 491522 + 16 = 491538 and I382
				' = 491526 + 16 = 491542.
				PmacDoc.SetIVariableLong(Pmac, (100 * Counter1) + 2, 491522 + (8 *(Counter1 - 1)) )
				PmacDoc.SetIVariableLong(Pmac, (100 * Counter1) + 82, 491526 + (8 *(Counter1 - 1)) )
				' Entries are 10 apart from 7006: motor 1 writes 7016 and motor 4 writes 7046.
				PmacDoc.SetIVariableLong(Pmac, 7006 + (10 * Counter1), 0)
				' Reads back the value just written, passing that same number as the third
				' argument, and stores it in the MotorSpec field.
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 2, 491522 + (8 *(Counter1 - 1)), MotorSpec(Counter1).PWMAAddress)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 82, 491526 + (8 *(Counter1 - 1)), MotorSpec(Counter1).ADCBAddress)
				' Ix83 and Ix25 are only read here, never written. For motor 1 the numbers passed
				' are 491521 and 491520.
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 83, 491521 + (8 *(Counter1 - 1)), MotorSpec(Counter1).PosAddress)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 25, 491520 + (8 *(Counter1 - 1)), MotorSpec(Counter1).AmpEnaAddress)
				' Stores the I-variable names as character arrays. For example, motor 2 gets
				' "I261".
				MotorSpec(Counter1).Ix61var = ("I" & Counter1 & "61").ToCharArray()
				MotorSpec(Counter1).Ix62var = ("I" & Counter1 & "62").ToCharArray()
				MotorSpec(Counter1).Ix70var = ("I" & Counter1 & "70").ToCharArray()
				MotorSpec(Counter1).Ix71var = ("I" & Counter1 & "71").ToCharArray()
				MotorSpec(Counter1).Ix72var = ("I" & Counter1 & "72").ToCharArray()
				MotorSpec(Counter1).Ix76var = ("I" & Counter1 & "76").ToCharArray()
				MotorSpec(Counter1).Ix79var = ("I" & Counter1 & "79").ToCharArray()
				MotorSpec(Counter1).Ix29var = ("I" & Counter1 & "29").ToCharArray()
				' The offset is added after the read. A read of 491520 is stored as 491525.
				MotorSpec(Counter1).AmpEnaAddress = MotorSpec(Counter1).AmpEnaAddress + 5
				PmacDoc.GetIVariableDouble(Pmac, (100 * Counter1) + 61, 0#, MotorSpec(Counter1).Ix61)
				PmacDoc.GetIVariableDouble(Pmac, (100 * Counter1) + 62, 0#, MotorSpec(Counter1).Ix62)
				PmacDoc.GetIVariableDouble(Pmac, (100 * Counter1) + 76, 0#, MotorSpec(Counter1).Ix76)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 70, 1, MotorSpec(Counter1).Ix70)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 71, 1000, MotorSpec(Counter1).Ix71)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 72, 1365, MotorSpec(Counter1).Ix72)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 79, 0, MotorSpec(Counter1).Ix79)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 29, 0, MotorSpec(Counter1).Ix29)
				' CountsPerUnit always equals the Ix71 value just read.
				MotorSpec(Counter1).CountsPerUnit = MotorSpec(Counter1).Ix71
			ElseIf AmplifierType = AmplifierClass.EIGHTAXES Then
				' Motors 5–8 use a second base, counted from motor 5: motor 5 gets 491778 and
				' motor 8 gets 491802.
				PmacDoc.SetIVariableLong(Pmac, (100 * Counter1) + 2, 491778 + (8 *(Counter1 - 5)))
				PmacDoc.SetIVariableLong(Pmac, (100 * Counter1) + 82, 491782 + (8 *(Counter1 - 5)) )
				' 7106 + 10 × (motor − 4): motor 5 writes 7116 and motor 8 writes 7146.
				PmacDoc.SetIVariableLong(Pmac, 7106 + (10 *(Counter1 - 4)), 0)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 2, 491778 + (8 *(Counter1 - 5)), MotorSpec(Counter1).PWMAAddress)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 82, 491782 + (8 *(Counter1 - 5)), MotorSpec(Counter1).ADCBAddress)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 83, 491777 + (8 *(Counter1 - 5)), MotorSpec(Counter1).PosAddress)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 25, 491776 + (8 *(Counter1 - 5)), MotorSpec(Counter1).AmpEnaAddress)
				MotorSpec(Counter1).Ix61var = ("I" & Counter1 & "61").ToCharArray()
				MotorSpec(Counter1).Ix62var = ("I" & Counter1 & "62").ToCharArray()
				MotorSpec(Counter1).Ix70var = ("I" & Counter1 & "70").ToCharArray()
				MotorSpec(Counter1).Ix71var = ("I" & Counter1 & "71").ToCharArray()
				MotorSpec(Counter1).Ix72var = ("I" & Counter1 & "72").ToCharArray()
				MotorSpec(Counter1).Ix76var = ("I" & Counter1 & "76").ToCharArray()
				MotorSpec(Counter1).Ix79var = ("I" & Counter1 & "79").ToCharArray()
				MotorSpec(Counter1).Ix29var = ("I" & Counter1 & "29").ToCharArray()
				MotorSpec(Counter1).AmpEnaAddress = MotorSpec(Counter1).AmpEnaAddress + 5
				PmacDoc.GetIVariableDouble(Pmac, (100 * Counter1) + 61, 0#, MotorSpec(Counter1).Ix61)
				PmacDoc.GetIVariableDouble(Pmac, (100 * Counter1) + 62, 0#, MotorSpec(Counter1).Ix62)
				PmacDoc.GetIVariableDouble(Pmac, (100 * Counter1) + 76, 0#, MotorSpec(Counter1).Ix76)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 70, 1, MotorSpec(Counter1).Ix70)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 71, 1000, MotorSpec(Counter1).Ix71)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 72, 1365, MotorSpec(Counter1).Ix72)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 79, 0, MotorSpec(Counter1).Ix79)
				PmacDoc.GetIVariableLong(Pmac, (100 * Counter1) + 29, 0, MotorSpec(Counter1).Ix29)
				MotorSpec(Counter1).CountsPerUnit = MotorSpec(Counter1).Ix71
			End If
			' The loop runs for motors 1 to 8. Without EIGHTAXES, motors 5–8 keep their earlier
			' MotorSpec contents.
			Counter1 = Counter1 + 1
		Loop Until Counter1 > 8
		GoTo normalreturn
errorhandler: 
		' The counter limits the message to one showing. End then stops the application, so this
		' method does not return to its caller on error.
		If ExceptionWindowsCounter = 0 Then
			MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OKOnly, "Critical Error!")
			ExceptionWindowsCounter = 1
		End If
		End
normalreturn: 
	End Sub

	Private Sub VoltageTestCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VoltageTestCommand.Click
		' Buttons are indexed from 0 and motors from 1, so index 0 is motor 1.
		Dim Index As Short = VoltageTestCommand.GetIndex(eventSender)
		Dim NewChildWin2 As Object
		On Error GoTo errorhandler
		' CurrentMotor is assigned before the test window is created and shown.
		CurrentMotor = Index + 1
		NewChildWin2 = New frmVoltageTest
		If PmacOpenSuccess Then
			NewChildWin2.Show()
		Else
			' With no open controller connection the method leaves here, so the button states
			' below are left unchanged.
			MsgBox("Dry Run Not yet implemeted", MsgBoxStyle.OKOnly, "Sorry!")
			Exit Sub
		End If
		' The voltage step is marked incomplete and the next step is disabled, so it has to be
		' repeated after a new voltage test.
		fMainForm.VoltageTestCommand(Index).Enabled = True
		fMainForm.VoltageTestCommand(Index).Text = "Voltage Test Step Incomplete"
		fMainForm.VoltageTestCommand(Index).BackColor = System.Drawing.Color.Red
		fMainForm.PhasingPIDCommand(Index).Enabled = False
		' The label of the next step depends on motor type: 5 and 4 have their own wording, and
		' any other type gets the phasing and PID label.
		If MotorSpec(Index + 1).MotorType = 5 Then
			fMainForm.PhasingPIDCommand(Index).Text = "Jogging Step Incomplete"
			fMainForm.PhasingPIDCommand(Index).BackColor = CopyMotorCommand.BackColor
		ElseIf MotorSpec(Index + 1).MotorType = 4 Then 
			fMainForm.PhasingPIDCommand(Index).Text = "Open Loop Test Step Incomplete"
			fMainForm.PhasingPIDCommand(Index).BackColor = CopyMotorCommand.BackColor
		Else
			fMainForm.PhasingPIDCommand(Index).Text = "Phasing and PID Step Incomplete"
			fMainForm.PhasingPIDCommand(Index).BackColor = CopyMotorCommand.BackColor
		End If
		' The amplifier error message state is reset only when the last result was Ok.
		If AmpErrorMsgBoxResult = MsgBoxResult.Ok Then
			AmpErrorMsgBoxCounter = 0
			AmpErrorMsgBoxResult = MsgBoxResult.Retry
		End If
		GoTo normalreturn
errorhandler: 
		If ExceptionWindowsCounter = 0 Then
			MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OKOnly, "Critical Error!")
			ExceptionWindowsCounter = 1
		End If
		End
normalreturn: 
	End Sub

	''' <summary>
	''' Axis 9 first translates DispCode through a fixed table. Codes not in the table become 0.
	''' </summary>
	Private Sub AmpFltDisplay(ByRef Axis As Short, ByRef DispCode As Short)
		Dim MappedCode As Short
		Select Case Axis
			Case 9
				Select Case DispCode
					Case 4
						MappedCode = 1
					Case 1
						MappedCode = 2
					Case 13
						MappedCode = 3
					Case 14
						MappedCode = 4
					Case 15
						MappedCode = 5
					Case 7
						MappedCode = 11
					Case 9
						MappedCode = 13
					Case 8
						MappedCode = 85
					Case 12
						MappedCode = 76
					Case Else
						MappedCode = 0
				End Select
				' Over 14 calls the display shows 10 twice, 16 twice, 15 twice, 16 twice, the
				' mapped code twice, then 16 four times, and the counter resets at 13. A counter
				' outside 0–13 matches no case, so nothing is shown and the counter stays stuck.
				Select Case BrickDrive.AmpFaultDisplay
					Case 0, 1
						DispCodes(10)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 2, 3
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 4, 5
						DispCodes(15)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 6, 7
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 8, 9
						DispCodes(MappedCode)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 10, 11, 12
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 13
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = 0
				End Select
			Case Else
				Select Case BrickDrive.AmpFaultDisplay
					Case 0, 1
						' Other axes follow the same 14-step sequence. The first two steps show
						' the Axis number instead of 10, and steps 8–9 show the raw DispCode.
						DispCodes(Axis)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 2, 3
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 4, 5
						DispCodes(15)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 6, 7
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 8, 9
						DispCodes(DispCode)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 10, 11, 12
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = BrickDrive.AmpFaultDisplay + 1
					Case 13
						DispCodes(16)
						BrickDrive.AmpFaultDisplay = 0
				End Select
		End Select
	End Sub
End Class
