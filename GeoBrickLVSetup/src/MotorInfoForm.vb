' Collects one motor's electrical data for the motor picked by the shared CurrentMotor index. It
' checks that data, stores it in MotorSpec(CurrentMotor) and writes derived I-variables to the
' controller through PmacDoc. The type combo shows or hides fields as the user picks a motor type,
' and it records the type at once. OK checks each field in turn and stops at the first bad one. It
' then derives current limits from the lower of the motor and drive ratings, sends them, and marks
' the motor's step on fMainForm as done. Cancel only refreshes the main form's copy button before
' closing.
Option Strict Off
Option Explicit On
Friend Class MotorInfoForm
	Inherits System.Windows.Forms.Form
	
	Private Sub CancelCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelCommand.Click
        Dim k As Short
        ' The copy button stays enabled only if some other motor's image is lime, which OK sets
        ' when a motor's info step is done. CurrentMotor is 1-based while k and the image array
        ' are 0-based, so motor 3 is skipped at k = 2.
        fMainForm.CopyMotorCommand.Enabled = False

        For k = 0 To 7
            If CurrentMotor <> k + 1 Then
                If fMainForm.MotorImage(CShort(k)).BackColor = System.Drawing.Color.Lime Then fMainForm.CopyMotorCommand.Enabled = True
            End If

        Next k
		Me.Close()
	End Sub
	
	Private Sub InMMOption_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InMMOption.CheckedChanged
        If eventSender.Checked Then
            ' Option 0 means inches and any other option means millimetres. OK reads the same
            ' choice from InMMOption(1).
            Dim Index As Short = InMMOption.GetIndex(eventSender)
            Select Case Index
                Case 0
                    Label1(9).Text = "Inches between Pole Pairs:"
                Case Else
                    Label1(9).Text = "MM between Pole Pairs:"
            End Select
        End If
	End Sub
	
	
	Private Sub MotorTypeCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotorTypeCombo.SelectedIndexChanged
        ' Types 0 to 3 enable the poles entry and other types disable it, although the voltage
        ' label text is the same in both branches.
        If MotorTypeCombo.SelectedIndex = 0 Or MotorTypeCombo.SelectedIndex = 1 Or MotorTypeCombo.SelectedIndex = 2 Or MotorTypeCombo.SelectedIndex = 3 Then
            Label1(1).Enabled = True
            Label1(1).Text = "Motor Rated Voltage (Volts DC):"
            Label1(5).Enabled = True
            PolesText.Enabled = True
        Else
            Label1(1).Text = "Motor Rated Voltage (Volts DC):"
            Label1(5).Enabled = False
            PolesText.Enabled = False
        End If
        If MotorTypeCombo.SelectedIndex = 1 Or MotorTypeCombo.SelectedIndex = 3 Or MotorTypeCombo.SelectedIndex = 6 Then
            Label1(8).Enabled = True
            RotorConstText.Enabled = False
            MsgBox("This option has not yet been implemented", MsgBoxStyle.OkOnly, "Sorry!")
            MotorTypeCombo.SelectedIndex = 0
        Else
            Label1(8).Enabled = False
            RotorConstText.Enabled = False
        End If
        ' For types 2 and 3, a distance-between-pole-pairs entry with its unit choice replaces the
        ' pole count. OK still needs both boxes to hold numbers, because it checks them whatever
        ' the type.
        If MotorTypeCombo.SelectedIndex = 2 Or MotorTypeCombo.SelectedIndex = 3 Then
            InMMFrame.Visible = True
            Label1(9).Visible = True
            IPPText.Visible = True
            Label1(5).Visible = False
            PolesText.Visible = False
        Else
            InMMFrame.Visible = False
            Label1(9).Visible = False
            IPPText.Visible = False
            Label1(5).Visible = True
            PolesText.Visible = True
        End If
        ' The type is stored on every selection, so a change is kept in MotorSpec even if the form
        ' is then closed with Cancel.
        MotorSpec(CurrentMotor).MotorType = CShort(MotorTypeCombo.SelectedIndex)


    End Sub
	
	Private Sub OKCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKCommand.Click
		
		' Only these five boxes are checked here. The remaining boxes are checked one by one
		' further down.
		If IsNumeric(RatedCurrentText.Text) And IsNumeric(PeakCurrentText.Text) And IsNumeric(TimePeakIText.Text) And IsNumeric(VoltText.Text) And IsNumeric(ResistanceText.Text) Then
			MotorSpec(CurrentMotor).MotorType = CShort(MotorTypeCombo.SelectedIndex)
			' This register write runs before any range check, so it is sent even if a later check
			' rejects the input. Motors 1 to 4 use one address and the hex digit 8 + motor − 1,
			' giving 8 to B. Types 0 and 4 share one suffix, type 5 uses another, and other types
			' write nothing.
			If CurrentMotor < 5 Then
				If MotorSpec(CurrentMotor).MotorType = 0 Or MotorSpec(CurrentMotor).MotorType = 4 Then
					PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "4cfe", True, Resp, Status)
				ElseIf MotorSpec(CurrentMotor).MotorType = 5 Then 
					PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "4dfe", True, Resp, Status)
				End If
			Else
				' Motors 5 to 8 use a second address with digit 8 + motor − 5, so motor 5 gives 8.
				' The write is made only when the amplifier is EIGHTAXES.
				If AmplifierType = AmplifierClass.EIGHTAXES Then
					If MotorSpec(CurrentMotor).MotorType = 0 Or MotorSpec(CurrentMotor).MotorType = 4 Then
						PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "4cfe", True, Resp, Status)
					ElseIf MotorSpec(CurrentMotor).MotorType = 5 Then 
						PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "4dfe", True, Resp, Status)
					End If
				End If
			End If
			
			' Each failed check shows a message and exits. Fields that were stored before the
			' failure stay in MotorSpec, and the step is not marked complete.
			If CDbl(RatedCurrentText.Text) > 0 Then
				MotorSpec(CurrentMotor).RatedCurrent = CDbl(RatedCurrentText.Text)
			Else 
				MsgBox("One or more values you have entered are not valid. Rated current should be greater than 0. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
				Exit Sub
			End If
			
			If CDbl(PeakCurrentText.Text) > 0 Then
				MotorSpec(CurrentMotor).PeakCurrent = CDbl(PeakCurrentText.Text)
			Else 
				MsgBox("One or more values you have entered are not valid. Peak Current should be greater than 0. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
				Exit Sub
			End If
			' Both bounds are exclusive, so 1 and 1000 are themselves rejected.
			If (CDbl(TimePeakIText.Text) > 1) And (CDbl(TimePeakIText.Text) < 1000) Then
				MotorSpec(CurrentMotor).TimeForPeak = CDbl(TimePeakIText.Text)
			Else 
				MsgBox("One or more values you have entered are not valid. Peak Time should be between 1 and 1000. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
				Exit Sub
			End If
			If CDbl(VoltText.Text) > 0 Then
				MotorSpec(CurrentMotor).Voltage = CDbl(VoltText.Text)
				' The I-variable number is 100 × motor + 66, so motor 3 sets I366. Example: 24 V
				' on a 60 V bus gives 33.94, which is below 48. The value is then 0.98 × I7000 ×
				' 33.94 / 60 ≈ 0.554 × I7000. A higher voltage is capped at 0.95 × I7000.
				If Math.Sqrt(2) * CDbl(VoltText.Text) < BrickDrive.BusVoltage / 1.25 Then
                    PmacDoc.SetIVariableLong(Pmac, CurrentMotor * 100 + 66, CInt(0.98 * BrickDrive.I7000 * (Math.Sqrt(2) * CDbl(VoltText.Text) / BrickDrive.BusVoltage)))
                Else
                    PmacDoc.SetIVariableLong(Pmac, CurrentMotor * 100 + 66, CInt(0.95 * BrickDrive.I7000))
                End If
			Else 
				MsgBox("One or more values you have entered are not valid. Motor Voltage should be greater than 0. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
				Exit Sub
			End If
			If (CDbl(ResistanceText.Text) > 0) And (CDbl(ResistanceText.Text) < 100) Then
				MotorSpec(CurrentMotor).Resistance = CDbl(ResistanceText.Text)
			Else 
				MsgBox("One or more values you have entered are not valid. Motor Resistance should be greater than 0 and less than 100 ohms. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
				Exit Sub
			End If
			' CShort(True) is −1 in Visual Basic, so Abs turns a checked millimetre option into 1.
			MotorSpec(CurrentMotor).InorMM = Math.Abs(CShort(InMMOption(1).Checked))
			If IsNumeric(IPPText.Text) Then
				If MotorSpec(CurrentMotor).InorMM = 0 Then
					MotorSpec(CurrentMotor).DistPerPP = CDbl(IPPText.Text)
				Else 
					' Millimetres are converted to inches and InorMM is reset to 0, so DistPerPP
					' is always stored in inches. For example, 50.8 mm becomes 2.0.
					MotorSpec(CurrentMotor).DistPerPP = CDbl(IPPText.Text) / 25.4
					MotorSpec(CurrentMotor).InorMM = 0
				End If
			Else 
				MsgBox("One or more values you have entered are not valid. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
				Exit Sub
			End If
			If IsNumeric(PolesText.Text) Then
				' The entry is a pole count and is stored as pairs, so 8 becomes 4. An entry of 0
				' is stored as −1. CShort rounds fractional text before the even test.
				If CShort(PolesText.Text) Mod 2 = 0 Then
                    MotorSpec(CurrentMotor).NumPoles = CShort(CShort(PolesText.Text) / 2)
                    If CShort(PolesText.Text) = 0 Then
                        MotorSpec(CurrentMotor).NumPoles = -1
                    End If
                Else
					MsgBox("The number of poles must be an even number. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
					Exit Sub
				End If
			Else 
				MsgBox("One or more values you have entered are not valid. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
				Exit Sub
			End If
			If IsNumeric(InductanceText.Text) Then
                MotorSpec(CurrentMotor).Inductance = CDbl(InductanceText.Text)
            Else
                MsgBox("One or more values you have entered are not valid. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
                Exit Sub
            End If
            If IsNumeric(RotorConstText.Text) Then
                MotorSpec(CurrentMotor).RotorTC = CDbl(RotorConstText.Text)
            Else
                MsgBox("One or more values you have entered are not valid. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
                Exit Sub
            End If
            ' The lower of the motor's and the drive's peak current is used. The result is scaled
            ' by 28377.9204312 × √2 and divided by the drive's FRC for this motor, and then sent
            ' as I-variable 100 × motor + 69.
            If MotorSpec(CurrentMotor).PeakCurrent < BrickDrive.PeakCurrent(CurrentMotor) Then
                MotorSpec(CurrentMotor).Ix69 = CInt(28377.9204312 * CDbl(MotorSpec(CurrentMotor).PeakCurrent) * Math.Sqrt(2) / BrickDrive.FRC(CurrentMotor))
            Else
                MotorSpec(CurrentMotor).Ix69 = CInt(28377.9204312 * CDbl(BrickDrive.PeakCurrent(CurrentMotor)) * Math.Sqrt(2) / BrickDrive.FRC(CurrentMotor))
            End If
			PmacDoc.SetIVariableLong(Pmac, 100 * CurrentMotor + 69, MotorSpec(CurrentMotor).Ix69)
            ' The continuous limit is worked out the same way from the lower of the two rated
            ' currents, and is sent as 100 × motor + 57.
            If (MotorSpec(CurrentMotor).RatedCurrent < BrickDrive.RatedCurrent(CurrentMotor)) Then
                MotorSpec(CurrentMotor).Ix57 = CInt(28377.9204312 * CDbl(MotorSpec(CurrentMotor).RatedCurrent) * Math.Sqrt(2) / BrickDrive.FRC(CurrentMotor))
            Else
                MotorSpec(CurrentMotor).Ix57 = CInt(28377.9204312 * CDbl(BrickDrive.RatedCurrent(CurrentMotor)) * Math.Sqrt(2) / BrickDrive.FRC(CurrentMotor))
            End If
            PmacDoc.SetIVariableLong(Pmac, 100 * CurrentMotor + 57, MotorSpec(CurrentMotor).Ix57)
            ' (Ix69² − Ix57²) is divided by 2^30 and multiplied by ServoFreq and the peak time.
            ' Example: Ix69 = 20000, Ix57 = 10000, ServoFreq = 2000 and 1 second give 3e8 /
            ' 1.074e9 × 2000 ≈ 559.
            MotorSpec(CurrentMotor).Ix58 = CInt(((MotorSpec(CurrentMotor).Ix69 ^ 2) - (MotorSpec(CurrentMotor).Ix57 ^ 2)) / (2 ^ 15) ^ 2 * _
                                        BrickDrive.ServoFreq * CDbl(MotorSpec(CurrentMotor).TimeForPeak))
			PmacDoc.SetIVariableLong(Pmac, 100 * CurrentMotor + 58, MotorSpec(CurrentMotor).Ix58)
			' Only when every check passes is this motor's info button turned lime and its
			' feedback button enabled and shown in red. Cancel's copy-button test relies on that
			' lime colour.
			fMainForm.FlagCommand(CShort(CurrentMotor - 1)).Enabled = True
			fMainForm.FlagCommand(CShort(CurrentMotor - 1)).Text = "Feedback Step Incomplete"
			fMainForm.FlagCommand(CShort(CurrentMotor - 1)).BackColor = System.Drawing.Color.Red
			fMainForm.MotorImage(CShort(CurrentMotor - 1)).Text = "Motor Info Step Completed"
			fMainForm.MotorImage(CShort(CurrentMotor - 1)).BackColor = System.Drawing.Color.Lime
			MotorSpec(CurrentMotor).Step1Finish = True
			Me.Close()
		Else 
			MsgBox("One or more values you have entered are not valid. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
			Exit Sub
		End If
		
	End Sub
	
	Private Sub TimePeakIText_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimePeakIText.Leave
		
	End Sub
	
	Private Sub VoltText_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoltText.Leave
		
	End Sub
	
	Private Sub MotorInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	Private Sub PeakCurrentText_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeakCurrentText.Leave
		' This only warns. It does not clear the entry or stop OK, which never compares peak with
		' rated current.
		If Not (IsNumeric(PeakCurrentText.Text) And IsNumeric(RatedCurrentText.Text)) Then Exit Sub
		If CDbl(PeakCurrentText.Text) < CDbl(RatedCurrentText.Text) Then
			MsgBox("Peak Current should be no less than Rated Current. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
		End If
	End Sub
End Class
