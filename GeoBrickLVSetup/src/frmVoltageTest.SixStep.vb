' Runs a six-step voltage test on the selected motor through the controller and turns the results
' into phase-current offsets, commutation settings and current-loop gains. It checks the entered
' time and voltage, then reads and keeps every controller variable the test will change. It then
' writes a test PLC to a file, downloads it and enables it. A DoEvents loop waits until
' TestProgress reaches 98 or a deadline passes, and the code then reads the PLC's result P
' variables and the gathered samples and writes derived values back. Normal completion, a timeout
' and an error raised after the settings were saved all pass through RestoreSettings, so the kept
' values go back before the buttons are restored or the program ends.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmVoltageTest
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Reads CurrentMotor, AmplifierType and BrickDrive but never assigns them, so they must be set
	''' before the call.
	''' </summary>
	Private Sub SixStep()
		On Error GoTo BadError
		' Stays False until every saved value has been read, so an error before that point ends
		' the program without writing anything back.
		Dim RestoreOnError As Boolean
		
		' Test time must be 1000 to 8000 ms and voltage 1 V up to the bus voltage. A failure exits
		' before anything is sent to the controller. The test PLC gets the time as the whole
		' number checked.
		If Not IsNumeric(TimeText.Text) Then
			MsgBox("Please enter a valid integer between 1000 and 8000 msec for the Test Time and Try again.", MsgBoxStyle.OkOnly, "Error!")
			Exit Sub
		ElseIf CInt(TimeText.Text) < 1000 Or CInt(TimeText.Text) > 8000 Then 
			MsgBox("Please enter a valid integer between 1000 and 8000 msec for the Test Time and Try again.", MsgBoxStyle.OkOnly, "Error!")
			Exit Sub
		End If
		' Puts the rounded value back in the box, e.g. "2500.7" becomes "2501", because every
		' I5111 line of the PLC text copies TimeText.Text.
		TimeText.Text = CStr(CInt(TimeText.Text))
		If Not IsNumeric(VoltageText.Text) Then
			MsgBox("Please enter a valid integer between 1 and " & BrickDrive.BusVoltage & " Volts for the Test Voltage and Try again.", MsgBoxStyle.OkOnly, "Error!")
			Exit Sub
		ElseIf CInt(VoltageText.Text) < 1 Or CInt(VoltageText.Text) > BrickDrive.BusVoltage Then 
			MsgBox("Please enter a valid integer between 1 and " & BrickDrive.BusVoltage & " Volts for the Test Voltage and Try again.", MsgBoxStyle.OkOnly, "Error!")
			Exit Sub
		End If
		
		
		' Names the three plot series and shows their legend before any gathered data is drawn.
		CFX1.set_SerLeg(0, "Phase U Current")
		CFX1.set_SerLeg(1, "Phase V Current")
		CFX1.set_SerLeg(2, "Phase W Current")
		CFX1.SerLegBoxObj.Docked = 258
		CFX1.SerLegBox = True
		
		' TestPercent is the test voltage as a share of the bus, e.g. 12 V on a 48 V bus gives 25;
		' only CorrectedPWMOutput uses it.
		TestVoltage = CDbl(VoltageText.Text)
		TestPercent = 100 * TestVoltage / BrickDrive.BusVoltage
		' Cleared on each run; the timeout branch sets it, and it decides whether results are read
		' and whether the status goes back to black.
		TestAborted = False
		
		AbortCommand.Enabled = True
		StatusLabel.ForeColor = System.Drawing.Color.Red
		
		' I5 and I10 are read before anything is written so RestoreSettings can put them back.
		' Counter2 is I5 with bit 1 set, e.g. 1 becomes 3 and 3 stays 3; the value is only shown
		' here and is applied by the I5=I5|2 line at the end of the downloaded file.
		PmacDoc.GetResponseEx(Pmac, I5var, True, Buf, Sta)
		TempI5 = CInt(Buf)
		Counter2 = CShort(TempI5 Or 2)
		
		PmacDoc.GetResponseEx(Pmac, I10var, True, Buf, Sta)
		TempI10 = CInt(Buf)
		
		' Answering No leaves the controller unchanged, since only reads have been made so far.
		If MsgBox("All motors will be disabled now to perform the tests. If you have phased motors they may have to be rephased after this test. Also I5 will be temporarily set to " & Counter2 & " in order to run the test PLC. Do you want to continue with the tests?", MsgBoxStyle.YesNo, "Disable Motors?") = MsgBoxResult.No Then
			StatusLabel.Text = "Tests not Completed."
			Exit Sub
		End If
		
		' The same two writes are sent again after the test. The hex digit follows the motor:
		' motor 2 gives 7+2 = 9 and writes "$f9ccfe" then "$f94cfe" to $78014, while motor 6 on an
		' eight-axis unit gives 3+6 = 9 at $78114. For motors 5 and up on a four-axis unit nothing
		' is sent.
		If CurrentMotor < 5 Then
			PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78014," & Chr(36) & "f" & Hex(7 + CurrentMotor) & "ccfe", True, Resp, Status)
			PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78014," & Chr(36) & "f" & Hex(7 + CurrentMotor) & "4cfe", True, Resp, Status)
		Else
			If AmplifierType = AmplifierClass.EIGHTAXES Then
				PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78114," & Chr(36) & "f" & Hex(3 + CurrentMotor) & "ccfe", True, Resp, Status)
				PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78114," & Chr(36) & "f" & Hex(3 + CurrentMotor) & "4cfe", True, Resp, Status)
			End If
		End If
		StatusLabel.Text = "All motors disabled before test."
		
		
		' Keeps Ix00 and Ix01 of each motor in TempI100 and TempI101, e.g. Counter1 = 2 reads I300
		' and I301. The zeroing and restore loops use the same index arithmetic and bounds, so
		' each zeroed variable has a kept value. A value outside Short range makes CShort fail and
		' jumps to BadError.
		If AmplifierType = AmplifierClass.EIGHTAXES Then
			For Counter1 = 0 To 7
				PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)), True, Buf, Sta)
				TempI100(Counter1) = CShort(Buf)
			Next Counter1
			For Counter1 = 0 To 7
				PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1), True, Buf, Sta)
				TempI101(Counter1) = CShort(Buf)
			Next Counter1
		Else
			For Counter1 = 0 To 3
				PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)), True, Buf, Sta)
				TempI100(Counter1) = CShort(Buf)
			Next Counter1
			For Counter1 = 0 To 3
				PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1), True, Buf, Sta)
				TempI101(Counter1) = CShort(Buf)
			Next Counter1
		End If

        ' Only I7002 is written back later; I7000 and I7001 feed the I10 and PhaseTime formulas
        ' below.
        PmacDoc.GetResponseEx(Pmac, I7000var, True, Buf, Sta)
        TempI7000 = CInt(Buf)

        PmacDoc.GetResponseEx(Pmac, I7001var, True, Buf, Sta)
        TempI7001 = CInt(Buf)

        PmacDoc.GetResponseEx(Pmac, I7002var, True, Buf, Sta)
        TempI7002 = CInt(Buf)
        ' From here on a critical error writes the saved settings back before the program ends.
        RestoreOnError = True

        ' I7002 is held at 0 for the whole test and restored from TempI7002 afterwards.
        PmacDoc.GetResponseEx(Pmac, I7002var & "=0", True, Buf, Sta)

        ' Example: I7000 = 1000 and I7001 = 0 give 2003 × 1 × 640 / 9 ≈ 142435.6. This is the
        ' value sent as I10, and it is the divisor in every I5111 wait of the PLC.
        I10forTest = (((2 * TempI7000) + 3) * (TempI7001 + 1) * 640) / 9

        PmacDoc.GetResponseEx(Pmac, I10var & "=" & I10forTest, True, Buf, Sta)
        ' The same product over a fixed divisor gives, for the example above, 2003 / 117964800 ≈
        ' 1.7e-5. NaturalFreq later divides by PhaseTime times a sample count.
        PhaseTime = (2 * TempI7000 + 3) * (TempI7001 + 1) / 117964800

        PmacDoc.GetResponseEx(Pmac, I7004var, True, Buf, Sta)
        TempI7004 = CInt(Buf)
        ' Adds to the TestPercent share of I7000 an I7004 term that shrinks as TestPercent grows.
        ' I7000 = 1000, I7004 = 10 and 25 % give 10 × (25 + 8 × 10 × 75 / 1000) = 310, and at 100
        ' % the result is I7000 itself.
        CorrectedPWMOutput = TempI7000 / 100 * (TestPercent + (((8 * TempI7004) * (100 - TestPercent)) / TempI7000))

        ' Ix00 and Ix01 of every motor are zeroed while the test runs.
        If AmplifierType = AmplifierClass.EIGHTAXES Then
            For Counter1 = 0 To 7
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)) & "=0", True, Buf, Sta)
            Next Counter1

            For Counter1 = 0 To 7
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1) & "=0", True, Buf, Sta)
            Next Counter1
        Else
            For Counter1 = 0 To 3
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)) & "=0", True, Buf, Sta)
            Next Counter1

            For Counter1 = 0 To 3
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1) & "=0", True, Buf, Sta)
            Next Counter1
        End If

        ' Timer1 runs only during the test; it is turned off again once the wait loop ends.
        Timer1.Enabled = True
        
        ' The PLC text goes to TestPLC on file channel 1. Inside the PLC, P(BasePVarVT+8) = -1 is
        ' the run flag that every wait and step checks, and P(BasePVarVT+9) records the step
        ' reached. M(BaseMvarVT+1) to M(BaseMvarVT+3) take the three phase outputs, and
        ' P(BasePVarVT) to P(BasePVarVT+7) store M(BaseMvarVT) after each step.
        StatusLabel.Text = "Downloading PLC # " & BrickDrive.PLCNo1 & "."
        FileOpen(1, TestPLC, OpenMode.Output)
        PrintLine(1, ";Test File Created by Module Voltage Six Step on " & Today & " " & TimeOfDay)
        PrintLine(1, "; Sample Controls Co., Jane Doe")
        PrintLine(1, "DELGAT")
        PrintLine(1, "CLOSE")
        PrintLine(1, "OPEN PLC " & BrickDrive.PLCNo1 & " CLEAR")
        PrintLine(1, "I7006=" & Chr(36) & "FFFFFE")
        PrintLine(1, "I7106=" & Chr(36) & "FFFFFE")
        ' The run flag is set to -1 before the first wait. Clearing it from the form, as the
        ' timeout does, ends the current wait and skips every later step.
        PrintLine(1, "P" & CStr(BasePVarVT + 9) & "= 0")
        PrintLine(1, "P" & CStr(BasePVarVT + 8) & "= -1")
        PrintLine(1, "P" & CStr(BasePVarVT + 9) & "= 0")
        ' Outputs are zeroed, and the first readings of M(BaseMvarVT+4) and M(BaseMvarVT+5) seed
        ' the averages below.
        PrintLine(1, "M" & CStr(BaseMvarVT + 6) & " = 1")
        PrintLine(1, "M" & CStr(BaseMvarVT + 1) & "=0M" & CStr(BaseMvarVT + 2) & "=0M" & CStr(BaseMvarVT + 3) & "=0")
        PrintLine(1, "P" & CStr(BasePVarVT + 10) & "= M" & CStr(BaseMvarVT + 4))
        PrintLine(1, "P" & CStr(BasePVarVT + 11) & "= M" & CStr(BaseMvarVT + 5))

        'This part of the code will generate the phase offsets.
        PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, " P" & CStr(BasePVarVT + 10) & "= (P" & CStr(BasePVarVT + 10) & "+M" & CStr(BaseMvarVT + 4) & ")/2")
        PrintLine(1, " P" & CStr(BasePVarVT + 11) & "= (P" & CStr(BasePVarVT + 11) & "+M" & CStr(BaseMvarVT + 5) & ")/2")
        PrintLine(1, "EndWhile")

        ' The appended " * 10 / 10" leaves the number unchanged, so P(BasePVarVT+9) steps through
        ' 1 to 10 across the file.
        PrintLine(1, "P" & CStr(BasePVarVT + 9) & " = 1" & " * 10 / 10")
        ' The first pattern drives output 1 positive, output 3 negative and output 2 at zero. It
        ' is held for one wait, then held for a second wait after M(BaseMvarVT+6) is cleared, and
        ' a third wait follows with M(BaseMvarVT+7), M(BaseMvarVT+9) and M(BaseMvarVT+6) set.
        PrintLine(1, "M" & CStr(BaseMvarVT + 1) & " = " & CorrectedPWMOutput)
        PrintLine(1, "M" & CStr(BaseMvarVT + 2) & " = 0")
        PrintLine(1, "M" & CStr(BaseMvarVT + 3) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "EndWhile")
        PrintLine(1, "M" & CStr(BaseMvarVT + 6) & "=0")
        PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "EndWhile")

        PrintLine(1, "P" & CStr(BasePVarVT + 9) & " = 2" & " * 10 / 10")
        PrintLine(1, "M" & CStr(BaseMvarVT + 7) & "=1")
        PrintLine(1, "M" & CStr(BaseMvarVT + 9) & "=1")
        PrintLine(1, "M" & CStr(BaseMvarVT + 6) & "=1")
        PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "EndWhile")
        PrintLine(1, "M" & CStr(BaseMvarVT + 7) & "=0")
        PrintLine(1, "M" & CStr(BaseMvarVT + 9) & "=0")
        ' P(BasePVarVT) keeps M(BaseMvarVT) after the opening pattern; the six steps below store
        ' into P(BasePVarVT+1) to P(BasePVarVT+7) in order.
        PrintLine(1, "P" & CStr(BasePVarVT) & " = M" & CStr(BaseMvarVT))
        PrintLine(1, "I7006=" & Chr(36) & "FFFFFE")
        PrintLine(1, "I7106=" & Chr(36) & "FFFFFE")
        ' The steps are nested Ifs on the run flag, so once the flag is cleared no further step
        ' starts and control drops to the shutdown lines.
        PrintLine(1, "; Step #2: A+, B-, C0")
        PrintLine(1, "If (P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "  P" & CStr(BasePVarVT + 9) & " = 3" & " * 10 / 10")
        PrintLine(1, "  M" & CStr(BaseMvarVT + 1) & " = " & CorrectedPWMOutput)
        PrintLine(1, "  M" & CStr(BaseMvarVT + 2) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "  M" & CStr(BaseMvarVT + 3) & " = 0")
        ' Only this step averages the phase readings, into P(BasePVarVT+12) and P(BasePVarVT+13).
        ' The form later compares these with the offsets to choose I172.
        PrintLine(1, "  P" & CStr(BasePVarVT + 12) & "= M" & CStr(BaseMvarVT + 4))
        PrintLine(1, "  P" & CStr(BasePVarVT + 13) & "= M" & CStr(BaseMvarVT + 5))
        PrintLine(1, "  I5111=" & TimeText.Text & "*8388608/I10")
        PrintLine(1, "  While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "     P" & CStr(BasePVarVT + 12) & "= (P" & CStr(BasePVarVT + 12) & "+M" & CStr(BaseMvarVT + 4) & ")/2")
        PrintLine(1, "     P" & CStr(BasePVarVT + 13) & "= (P" & CStr(BasePVarVT + 13) & "+M" & CStr(BaseMvarVT + 5) & ")/2")
        PrintLine(1, "  EndWhile")
        PrintLine(1, "  P" & CStr(BasePVarVT + 1) & " = M" & CStr(BaseMvarVT))
        PrintLine(1, "  ; Step #3: A0, B-, C+")
        PrintLine(1, "  If (P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "    P" & CStr(BasePVarVT + 9) & " = 4" & " * 10 / 10")
        PrintLine(1, "    M" & CStr(BaseMvarVT + 1) & " = 0")
        PrintLine(1, "    M" & CStr(BaseMvarVT + 2) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "    M" & CStr(BaseMvarVT + 3) & " = " & CorrectedPWMOutput)
        PrintLine(1, "    I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "    While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "    EndWhile")
        PrintLine(1, "    P" & CStr(BasePVarVT + 2) & " = M" & CStr(BaseMvarVT))
        PrintLine(1, "    ; Step #4: A-, B0, C+")
        PrintLine(1, "    If (P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "      P" & CStr(BasePVarVT + 9) & " = 5" & " * 10 / 10")
        PrintLine(1, "      M" & CStr(BaseMvarVT + 1) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "      M" & CStr(BaseMvarVT + 2) & " = 0")
        PrintLine(1, "      M" & CStr(BaseMvarVT + 3) & " = " & CorrectedPWMOutput)
        PrintLine(1, "      I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "      While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "      EndWhile")
        PrintLine(1, "      P" & CStr(BasePVarVT + 3) & " = M" & CStr(BaseMvarVT))
        PrintLine(1, "      ; Step #5: A-, B+, C0")
        PrintLine(1, "      If (P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "        P" & CStr(BasePVarVT + 9) & " = 6" & " * 10 / 10")
        PrintLine(1, "        M" & CStr(BaseMvarVT + 1) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "        M" & CStr(BaseMvarVT + 2) & " = " & CorrectedPWMOutput)
        PrintLine(1, "        M" & CStr(BaseMvarVT + 3) & " = 0")
        PrintLine(1, "        I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "        While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "        EndWhile")
        PrintLine(1, "        P" & CStr(BasePVarVT + 4) & " = M" & CStr(BaseMvarVT))
        PrintLine(1, "        ; Step #6: A0, B+, C-")
        PrintLine(1, "        If (P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "          P" & CStr(BasePVarVT + 9) & " = 7" & " * 10 / 10")
        PrintLine(1, "          M" & CStr(BaseMvarVT + 1) & " = 0")
        PrintLine(1, "          M" & CStr(BaseMvarVT + 2) & " = " & CorrectedPWMOutput)
        PrintLine(1, "          M" & CStr(BaseMvarVT + 3) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "          I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "          While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "          EndWhile")
        PrintLine(1, "          P" & CStr(BasePVarVT + 5) & " = M" & CStr(BaseMvarVT))
        ' The first pattern is repeated, then the second, giving seven stored values from the
        ' steps in total.
        PrintLine(1, "          ; Step #1: A+, B0, C-")
        PrintLine(1, "          If (P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "            P" & CStr(BasePVarVT + 9) & " = 8" & " * 10 / 10")
        PrintLine(1, "            M" & CStr(BaseMvarVT + 1) & " = " & CorrectedPWMOutput)
        PrintLine(1, "            M" & CStr(BaseMvarVT + 2) & " = 0")
        PrintLine(1, "            M" & CStr(BaseMvarVT + 3) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "            I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "            While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "            EndWhile")
        PrintLine(1, "            P" & CStr(BasePVarVT + 6) & " = M" & CStr(BaseMvarVT))
        PrintLine(1, "            ; Step #2: A+, B-, C0")
        PrintLine(1, "            If (P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "              P" & CStr(BasePVarVT + 9) & " = 9" & " * 10 / 10")
        PrintLine(1, "              M" & CStr(BaseMvarVT + 1) & " = " & CorrectedPWMOutput)
        PrintLine(1, "              M" & CStr(BaseMvarVT + 2) & " = -" & CorrectedPWMOutput)
        PrintLine(1, "              M" & CStr(BaseMvarVT + 3) & " = 0")
        PrintLine(1, "              I5111 = " & TimeText.Text & " * 8388608" & " / I10")
        PrintLine(1, "              While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
        PrintLine(1, "              EndWhile")
        PrintLine(1, "              P" & CStr(BasePVarVT + 7) & " = M" & CStr(BaseMvarVT))
        PrintLine(1, "            End If")
        PrintLine(1, "          End If")
        PrintLine(1, "        End If")
        PrintLine(1, "      End If")
        PrintLine(1, "    End If")
        PrintLine(1, "  End If")
        PrintLine(1, "End If")
        ' Step 10 is written whether the steps ran or were skipped. All outputs and
        ' M(BaseMvarVT+6) are then zeroed, and the PLC disables itself, so it runs once per
        ' enable.
        PrintLine(1, "P" & CStr(BasePVarVT + 9) & " = 10" & " * 10 / 10")
        PrintLine(1, "")
        PrintLine(1, "M" & CStr(BaseMvarVT + 1) & "=0M" & CStr(BaseMvarVT + 2) & "=0M" & CStr(BaseMvarVT + 3) & "=0M" & CStr(BaseMvarVT + 6) & "=0")
        PrintLine(1, "DISABLE PLC " & BrickDrive.PLCNo1)
        ' Lines after CLOSE lie outside the PLC program, so the download runs them as commands.
        ' Among them, I5=I5|2 produces the Counter2 value shown to the user, and DEFGAT3000
        ' follows.
        PrintLine(1, "CLOSE")
        PrintLine(1, "DISABLE PLC" & BrickDrive.PLCNo1)
        PrintLine(1, "I5=I5|2")
        PrintLine(1, "DEFGAT3000")
        PrintLine(1, "")
        FileClose(1)
        
        ' OK and Cancel stay disabled for the run. Cancel returns after the wait, and OK returns
        ' only when VTComplete is True.
        ImplCurLpGnsCommand.Enabled = False
        OKCommand.Enabled = False
        CancelCommand.Enabled = False
        
        ' Any gather definition is deleted before the download, and the PLC is enabled only once
        ' its text is on the controller.
        PmacDoc.GetResponseEx(Pmac, "delgat", True, Resp, Status)
        PmacDoc.DownloadFile(Pmac, TestPLC)
        PmacDoc.GetResponseEx(Pmac, "enaplc" & BrickDrive.PLCNo1, True, Buf, Sta)
        StatusLabel.Text = "Starting the Test."
        
        TimeOut = CInt(Timer)
        ' For a 2000 ms test time this gives Timer + 50 + 22, i.e. 72 seconds from now.
        TimeOut = TimeOut + 50 + 11 * CInt(TimeText.Text) / 1000
        
        ShowStatus = True
        TestProgress = 0
        
        ' The wait ends when TestProgress reaches 98 or 50 s after the PLC's eleven waits of the
        ' test time; past midnight the Timer seconds start again from 0. TestProgress is only reset
        ' here, so event code run through DoEvents has to advance it.
        Do While TestProgress < 98 And TimeOut > Timer
            ' Example: TimeOut is set to 86420 just before midnight. Once Timer wraps to 5, the
            ' gap of 86415 exceeds 43200, so TimeOut becomes 20 and still lies 15 s ahead.
            If TimeOut - Timer > 43200 Then TimeOut = TimeOut - 86400
            ' DoEvents lets the form's events, including Timer1 ticks and button clicks, run while
            ' this loop spins.
            System.Windows.Forms.Application.DoEvents()
        Loop
        
        ' Only the clock is checked here, so a run whose progress reaches 98 just as the deadline
        ' passes is also treated as timed out.
        If TimeOut <= Timer Then
            ' The PLC's run flag is cleared, as Abort does, so it stops and zeroes its outputs.
            PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 8) & " = 0", True, Buf, Sta)
            MsgBox("Test Timed out. Please try the Test again.", MsgBoxStyle.OkOnly, "Timed Out")
            TestAborted = True
            ShowStatus = False
            StatusLabel.Text = "Test was Aborted"
        End If
        
        Timer1.Enabled = False
        ImplCurLpGnsCommand.Enabled = True
        CancelCommand.Enabled = True
        
        ' Results are read only while TestAborted is still False; otherwise control goes straight
        ' to RestoreSettings.
        If Not TestAborted Then
            ShowStatus = False
            StatusLabel.Text = "Reading and calculating Results"

            ' P(BasePVarVT+10) and P(BasePVarVT+11) hold the zero-voltage averages, while
            ' P(BasePVarVT+12) and P(BasePVarVT+13) hold the averages under the second step's
            ' voltage.
            PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 10), True, Buf, Sta)
            PhaseAOffset = CInt(Buf)
            PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 11), True, Buf, Sta)
            PhaseBOffset = CInt(Buf)
            PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 12), True, Buf, Sta)
            TempPhaseACur = CInt(Buf)
            PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 13), True, Buf, Sta)
            TempPhaseBCur = CInt(Buf)
            ' Both loaded averages must exceed twice their offset in size, so an offset of 100
            ' needs a magnitude above 200. Their signs against the offsets then pick PosCFBval or
            ' NegCFBval for I172, and a mixed pattern is reported as a problem.
            If Math.Abs(TempPhaseACur) > (2 * Math.Abs(PhaseAOffset)) And Math.Abs(TempPhaseBCur) > (2 * Math.Abs(PhaseBOffset)) Then
                CurFeedbackClean = True
                If (TempPhaseACur > PhaseAOffset) And (TempPhaseBCur < PhaseBOffset) Then
                    PmacDoc.GetResponseEx(Pmac, I172var & "=" & PosCFBval, True, Buf, Sta)
                    ' Both negated offsets go out as two assignments in one string, so a measured
                    ' offset of 120 is written as -120.
                    PmacDoc.GetResponseEx(Pmac, I129var & "=" & CStr(-PhaseAOffset) & I179var & "=" & CStr(-PhaseBOffset), True, Buf, Sta)
                ElseIf (TempPhaseACur < PhaseAOffset) And (TempPhaseBCur > PhaseBOffset) Then 
                    PmacDoc.GetResponseEx(Pmac, I172var & "=" & NegCFBval, True, Buf, Sta)
                    PmacDoc.GetResponseEx(Pmac, I129var & "=" & CStr(-PhaseAOffset) & I179var & "=" & CStr(-PhaseBOffset), True, Buf, Sta)
                Else
                    MsgBox("There seems to be a problem with your current feedback test. Please make sure that your motor is plugged in and that the bus power is applied and redo the test.", MsgBoxStyle.OkOnly, "Test Unsuccesful")
                    CurFeedbackClean = False
                End If
            Else
                MsgBox("There seems to be a problem with your current feedback test. Please make sure that your motor is plugged in and that the bus power is applied and redo the test, or increase the test voltage and the time between steps.", MsgBoxStyle.OkOnly, "Test Unsuccesful")
                CurFeedbackClean = False
            End If

            ' MeasuredComSz is read right after this call, and MeasuredStepSize keeps a copy.
            ReadStepSizes()
            MeasuredStepSize = MeasuredComSz
            ' ComClean starts True, and each failing branch sets it False. Answering OK in a
            ' mismatch dialog writes the entered values and sets it True again.
            ComClean = True
            If Math.Abs(MeasuredComSz) > 0 Then
                ' This is the rotary case with counts per revolution and pole pairs both given.
                ' NoofPP = -1 asks for the pole count to be derived from the measurement. Every
                ' other case, including a zero count or pole value, falls to the linear formula.
                If LinorRot = 0 And CountsPerRev <> 0 And NoofPP <> 0 Then
                    If NoofPP <> -1 Then
                        ' Accepts within 10 % of the expected cycle: 4096 counts and 4 pole pairs
                        ' give 1024, so anything from 921.6 to 1126.4, exclusive, passes.
                        If Math.Abs(MeasuredComSz) < (1.1 * CountsPerRev / NoofPP) And Math.Abs(MeasuredComSz) > (0.9 * CountsPerRev / NoofPP) Then
                            PmacDoc.GetResponseEx(Pmac, I171var & "=" & CStr(CountsPerRev) & " " & I170var & "=" & CStr(NoofPP), True, Buf, Sta)
                            ComClean = True
                        Else
                            ComClean = False
                            If MsgBox("The number of counts per commutation cycle measured during the test was " & Math.Abs(MeasuredComSz) & ". The number of counts calculated from your input is " & CStr(CInt(CountsPerRev / NoofPP)) & ". These two do not seem to match. Please check these values and try the test again. If you wish to continue anyway please press OK to set the commutation parameters acording to your input, otherwise press cancel.", MsgBoxStyle.OkCancel, "Sorry!") = MsgBoxResult.Ok Then
                                PmacDoc.GetResponseEx(Pmac, I171var & "=" & CStr(CountsPerRev) & " " & I170var & "=" & CStr(NoofPP), True, Buf, Sta)
                                ComClean = True
                            End If
                        End If
                    Else
                        ' Estimates poles as twice the number of measured cycles per revolution:
                        ' 4096 counts and a measured 1024 give 8, so I170 is written as 4. CInt
                        ' rounds the quotient, and an odd result is rejected outright.
                        AutoPoles = Math.Abs(CInt((2 * CountsPerRev) / MeasuredComSz))
                        If AutoPoles Mod 2 = 0 Then
                            ' The rebuilt revolution, measured cycle × AutoPoles / 2, must lie
                            ' within AllowComSzError × CountsPerRev of the entered count; 1024 × 8
                            ' / 2 = 4096 matches exactly.
                            If Math.Abs(CountsPerRev - ((Math.Abs(MeasuredComSz) * AutoPoles) / 2)) < AllowComSzError * CountsPerRev Then
                                PmacDoc.GetResponseEx(Pmac, I171var & "=" & CStr(CountsPerRev) & " " & I170var & "=" & CStr(AutoPoles / 2), True, Buf, Sta)
                                ComClean = True
                            Else
                                If MsgBox("The number of counts per commutation cycle measured during the test was " & Math.Abs(MeasuredComSz) & ". The number of counts calculated from your input is " & CStr(CInt((2 * CountsPerRev) / AutoPoles)) & ". These two do not seem to match. Please check these values and try the test again. If you wish to continue anyway please press OK to set the commutation parameters acording to your input, otherwise press cancel.", MsgBoxStyle.OkCancel, "Sorry!") = MsgBoxResult.Ok Then
                                    PmacDoc.GetResponseEx(Pmac, I171var & "=" & CStr(CountsPerRev) & " " & I170var & "=" & CStr(AutoPoles / 2), True, Buf, Sta)
                                    ComClean = True
                                Else
                                    ComClean = False
                                End If
                            End If
                            
                        Else
                            MsgBox("The number of counts per commutation cycle measured during the test was " & Math.Abs(MeasuredComSz) & ". The number of counts calculated from your input is " & CStr(CInt((2 * CountsPerRev) / AutoPoles)) & ". These two do not seem to match. Please check these values and try the test again.", MsgBoxStyle.OkOnly, "Sorry!")
                            ComClean = False
                        End If
                    End If
                Else
                    ' Linear axes expect CountsPerInch × InchPerPP counts per cycle, e.g. 1000 × 2
                    ' = 2000 accepts 1800 to 2200 exclusive, and I170 is written as 1.
                    If Math.Abs(MeasuredComSz) < (1.1 * CountsPerInch * InchPerPP) And Math.Abs(MeasuredComSz) > (0.9 * CountsPerInch * InchPerPP) Then
                        PmacDoc.GetResponseEx(Pmac, I171var & "=" & CStr(CountsPerInch * InchPerPP) & " " & I170var & "=" & CStr(1), True, Buf, Sta)
                        ComClean = True
                    Else
                        ComClean = False
                        If MsgBox("The number of counts per commutation cycle measured during the test was " & Math.Abs(MeasuredComSz) & ". The number of counts calculated from your input is " & CStr(CInt(CountsPerInch * InchPerPP)) & ". These two do not seem to match. Please check these values and try the test again. If you wish to continue anyway please press OK to set the commutation parameters acording to your input, otherwise press cancel.", MsgBoxStyle.OkCancel, "Sorry!") = MsgBoxResult.Ok Then
                            PmacDoc.GetResponseEx(Pmac, I171var & "=" & CStr(CountsPerInch * InchPerPP) & " " & I170var & "=" & CStr(1), True, Buf, Sta)
                            ComClean = True
                        End If
                    End If
                End If
            Else
                MsgBox("The measured number of counts per commutation cycle is 0. Please check your Commutation feedback and try the test again.", MsgBoxStyle.OkOnly, "Sorry!")
                ComClean = False
            End If
            
            
            ' Set True here and cleared by any failing check below.
            CurLoopClean = True
            ' The gathered samples go into GDdata and are plotted before the analysis; the
            ' averaging below counts back from GDSamples.
            PmacDoc.CollectGatherData(Pmac, GDSources, GDSamples, retval)
            PmacDoc.GetGatherSamples(Pmac, 0, GDdata, retval)
            PlotGatherData()

            Sumof200vals = 0

            ' Reading PeakCurrent ignoring the high freq components and summing
            ' up 500 values
            For Counter2 = (GDSamples - 550) To (GDSamples - 51)
                Sumof200vals = Sumof200vals + GDdata(Counter2) - PhaseAOffset
            Next Counter2

            ' Averaging
            AveragePeak = Sumof200vals / 500

            ' Factor 256 is used to compensate for using M95 and P12 in the
            ' writing the Output value in the test PLC. P12 gatheres the bottom
            ' 12 bits of a 24 Bit Number which is Q95. To we need to multiply by
            ' 256 to get the full value. This needs to be done instead of using
            ' M94 because the control PLC updates M94 every so often which could
            ' corrupt the measurements.
            AveragePeak = AveragePeak / 256

            ' The peak must exceed twice the phase A offset in size; otherwise the current is
            ' reported as too low.
            If Math.Abs(AveragePeak) > 2 * Math.Abs(PhaseAOffset) Then
                ' Note that the gathered values are proportional to Q94 and the
                ' actual current output is the amplitude of the rotor current.
                ' The following is the best approximation of this.
                Value63 = ((512 * AveragePeak) / 3)
                Samplesto63 = 0

                ' Strating with the begining of the gathered data finding the number
                ' of counts which passes a Bandwidth equivlent to that of a second
                ' order system with a natural fequency of 1000/PhaseTime Rad/Sec.
                ' The value for this was choosen to be consistant with that used in
                ' the Commissioning Software.
                Counter2 = 0
                ' Scans from the first sample until one exceeds Value63 in size and records its
                ' 1-based position. There is no other stop, so the threshold must be reached
                ' inside GDdata.
                Do While Samplesto63 = 0
                    If Math.Abs(GDdata(Counter2)) > Math.Abs(Value63) Then
                        Samplesto63 = Counter2 + 1
                    End If
                    Counter2 = Counter2 + 1
                Loop

                ' Accepted counts are 12 to 1999. Fewer than 12 leads to the fast-system message,
                ' and 2000 or more to the slow-system message.
                If Samplesto63 > 11 Then
                    If Samplesto63 < 2000 Then
                        ' Example: 40 samples with PhaseTime 5e-5 give 1 / 0.002 = 500. Anything
                        ' above 1000 is clamped to 1000.
                        NaturalFreq = 1 / (Samplesto63 * PhaseTime)
                        If NaturalFreq > 1000 Then
                            NaturalFreq = 1000
                        End If

                        ' The average value of the parallelled phases is divided by
                        ' sqrt(3) rather than 3 because the Test PLC already divides
                        ' it by 3 and to save computation outputs a vector sume
                        ' multiplied by 2/3.
                        MeasuredResistance = TestVoltage / (Math.Abs(AveragePeak) / ADCScaleFactor)
                        ' Resistance is the test voltage over the averaged peak divided by
                        ' ADCScaleFactor, and inductance then follows as resistance over
                        ' NaturalFreq.
                        MeasuredInductance = MeasuredResistance / NaturalFreq

                        ' The third order/nonlinear system is approximated here as a second
                        ' order system to derive the gains.
                        IKi = (PhaseTime * (((NaturalFreq * CLScaleFactor) * 2 * pi) ^ 2) * MeasuredInductance * Math.Sqrt(3) * 32767) / (8 * BrickDrive.BusVoltage * ADCScaleFactor)
                        IKp = (32767 * ((1.4 * (NaturalFreq * CLScaleFactor) * 2 * pi * MeasuredInductance) - MeasuredResistance)) / (4 * BrickDrive.BusVoltage * ADCScaleFactor)

                        ' Depending on what you want to set as the Current Loop BW
                        ' you might want to modify the following. Currently set to
                        ' do the low pass filtering digitaly in the D/A converter
                        ' and the rest is done in software using the first lage.
                        CalculatedI161 = IKi
                        ' Example: IKp = 1.3 gives I162 = 0.3 and I176 = 1, while IKp = 0.6 gives
                        ' I162 = 0 and I176 = 0.6.
                        If IKp > 1 Then
                            CalculatedI162 = IKp - 1
                            CalculatedI176 = 1
                        Else
                            CalculatedI162 = 0
                            CalculatedI176 = IKp
                        End If
                        KiCText.Text = VB6.Format(CalculatedI161, "#0.0000000")
                        Kp2CText.Text = VB6.Format(CalculatedI162, "#0.0000000")
                        Kp1CText.Text = VB6.Format(CalculatedI176, "#0.0000000")
                        ' Gains are sent only when all three present values are zero; otherwise
                        ' they are only shown, and the Implement button keeps its state. The sent
                        ' I161 carries eight decimals and the other two six, while the boxes show
                        ' seven.
                        If (PresentI161 = 0) And (PresentI162 = 0) And (PresentI176 = 0) Then
                            PmacDoc.GetResponseEx(Pmac, I161var & "=" & VB6.Format(CalculatedI161, "#0.00000000") & I176var & "=" & VB6.Format(CalculatedI176, "#0.000000") & I162var & "=" & VB6.Format(CalculatedI162, "#0.000000"), True, Buf, Sta)

                            KiPText.Text = VB6.Format(CalculatedI161, "#0.0000000")
                            Kp2PText.Text = VB6.Format(CalculatedI162, "#0.0000000")
                            Kp1PText.Text = VB6.Format(CalculatedI176, "#0.0000000")
                            ' After sending, the button is relabelled to go back to the old gains,
                            ' and ImplementGains = False marks that state.
                            ImplementGains = False
                            ImplCurLpGnsCommand.Text = "Revert to old Gains"
                        End If
                        CurLoopClean = True
                    Else
                        MsgBox("The charecterisics of your system indicate that you might have a very large motor time constant. It is not possible to auto tune this system. You could try manualy tunign the system or decreasing your phase frequeny and trying the test again.", MsgBoxStyle.OkOnly, "Slow System Error!")
                        CurLoopClean = False
                    End If
                Else
                    MsgBox("The characteristics of your system indicate that the system current is difficult to controlled at the set phase frequency. Please increase your phase frequency and repeat the test.", MsgBoxStyle.OkOnly, "Fast System Error!")
                    CurLoopClean = False
                End If
            Else
                MsgBox("The current was too low to measure the characteristics of your system. Please make sure that your hardware is functioning properly and repeat the test.", MsgBoxStyle.OkOnly, "Error!")
                CurLoopClean = False
            End If

            ' These values are read back from the controller, so the label shows what it holds
            ' even where this run wrote nothing.
            PmacDoc.GetResponseEx(Pmac, I172var, True, Buf, Sta)
            TempIx72 = CInt(Buf)
            PmacDoc.GetResponseEx(Pmac, I170var, True, Buf, Sta)
            TempIx70 = CInt(Buf)
            PmacDoc.GetResponseEx(Pmac, I171var, True, Buf, Sta)
            TempIx71 = CInt(Buf)
            PmacDoc.GetResponseEx(Pmac, I129var, True, Buf, Sta)
            TempIx29 = CInt(Buf)
            PmacDoc.GetResponseEx(Pmac, I179var, True, Buf, Sta)
            TempIx79 = CInt(Buf)
            
            SettingLabel.Text = "The following Variables have been set: Ix72=" & CStr(TempIx72) & " Ix70=" & CStr(TempIx70) & " Ix71=" & CStr(TempIx71) & " Ix29=" & CStr(TempIx29) & " Ix79=" & CStr(TempIx79)

        End If

' Reached by normal completion, by a timeout and, through Resume, by an error after the settings
' were saved. Writes back every kept Ix00 and Ix01, then I5, I10 and I7002.
RestoreSettings:
        'THIS IS TO RESTORE THE I7000 VARIABLES TO DEFAULT VALUES IMPORTANT FOR THE MEASURE RESISTANCE TEST
        If AmplifierType = AmplifierClass.EIGHTAXES Then
            For Counter1 = 0 To 7
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)) & "=" & CStr(TempI100(Counter1)), True, Buf, Sta)
            Next Counter1
            For Counter1 = 0 To 7
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1) & "=" & CStr(TempI101(Counter1)), True, Buf, Sta)
            Next Counter1
        Else
            For Counter1 = 0 To 3
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)) & "=" & CStr(TempI100(Counter1)), True, Buf, Sta)
            Next Counter1
            For Counter1 = 0 To 3
                PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1) & "=" & CStr(TempI101(Counter1)), True, Buf, Sta)
            Next Counter1
        End If
        PmacDoc.GetResponseEx(Pmac, I5var & "=" & CStr(TempI5), True, Buf, Sta)
        PmacDoc.GetResponseEx(Pmac, I10var & "=" & CStr(TempI10), True, Buf, Sta)
        PmacDoc.GetResponseEx(Pmac, I7002var & "=" & CStr(TempI7002), True, Buf, Sta)
        ' Opening the PLC with Clear and closing it again empties its program, so the test code no
        ' longer sits in that PLC slot.
        PmacDoc.GetResponseEx(Pmac, "Open PLC " & CStr(BrickDrive.PLCNo1) & " Clear Close", True, Buf, Sta)
        ' On the error path RestoreOnError was cleared before the Resume, so the program ends here
        ' once the settings are back; on the normal path it is still True and the method
        ' continues.
        If Not RestoreOnError Then End
        ' VTComplete needs all three flags. After a timeout this block is skipped and VTComplete
        ' keeps its earlier value.
        If Not TestAborted Then
            StatusLabel.Text = "Voltage Test Successfully Finished. Please Exit this screen to return to the main Program."
            StatusLabel.ForeColor = System.Drawing.Color.Black
            If CurFeedbackClean And ComClean And CurLoopClean Then
                VTComplete = True
                MsgBox("Voltage Test Successfully Finished. Please Exit this screen to return to the main Program by pressing the Continue.. button. If you want to implement the curent loops gains that have been calculated, please press the Implement Gains button.", MsgBoxStyle.OkOnly, "Voltage Test Successfully Finished.")
            Else
                VTComplete = False
            End If
            
        End If
        AbortCommand.Enabled = False
        If VTComplete Then
            OKCommand.Enabled = True
        End If
        ' Repeats the pre-test register writes for the same motor now that the run is over.
        If CurrentMotor < 5 Then
            PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78014," & Chr(36) & "f" & Hex(7 + CurrentMotor) & "ccfe", True, Resp, Status)
            PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78014," & Chr(36) & "f" & Hex(7 + CurrentMotor) & "4cfe", True, Resp, Status)
        Else
            If AmplifierType = AmplifierClass.EIGHTAXES Then
                PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78114," & Chr(36) & "f" & Hex(3 + CurrentMotor) & "ccfe", True, Resp, Status)
                PmacDoc.GetResponseEx(Pmac, "wx" & Chr(36) & "78114," & Chr(36) & "f" & Hex(3 + CurrentMotor) & "4cfe", True, Resp, Status)
            End If
        End If
        
        Exit Sub
BadError: 
        ' The message is shown only once per run. Settings the test has changed are written back
        ' first, once; End then stops the whole application.
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        ' If an error is raised during the restore itself, RestoreOnError is already False, so the
        ' program ends without finishing the restore.
        If RestoreOnError Then
            RestoreOnError = False
            Resume RestoreSettings
        End If
        End
    End Sub
End Class
