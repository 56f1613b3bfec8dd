' Runs a voltage step test on one motor phase pair of a drive controller, then derives
' current-loop gains from the measured response. Stepper checks the time and voltage fields and
' saves the I-variables it will change. It then zeroes those outputs, writes a test PLC program to
' a local file, downloads it and enables it. Next it polls with DoEvents until TestProgress
' reaches 98 or a timeout passes. On success it reads the offsets and currents the PLC stored in
' P-variables and gather data, and computes gains. On every path that reaches RestoreSettings, the
' saved values are written back.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmVoltageTest
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Needs an open Pmac connection and BrickDrive filled in. Results go to the form's text boxes,
	''' labels and shared flags such as VTComplete.
	''' </summary>
	Private Sub Stepper()
		On Error GoTo ErrHandler
		' Stays False until every original I-variable has been read. An error before that point
		' ends the program without writing anything back, because there is nothing saved to
		' restore.
		Dim RestoreOnError As Boolean
		
		' The IsNumeric check comes first because CInt throws on non-numeric text, which would
		' reach ErrHandler and end the program. CInt also rounds, so "999.6" passes as 1000, and
		' the rounded number is what the test PLC gets.
		If Not IsNumeric(TimeText.Text) Then
			MsgBox("Please enter a valid integer between 1000 and 8000 msec for the Test Time and Try again.", MsgBoxStyle.OKOnly, "Error!")
			Exit Sub
		End If
		' Both bounds are inclusive, so 1000 and 8000 pass. The same value later sets each of the
		' PLC's wait periods and the host timeout.
		If CInt(TimeText.Text) < 1000 Or CInt(TimeText.Text) > 8000 Then
			MsgBox("Please enter a valid integer between 1000 and 8000 msec for the Test Time and Try again.", MsgBoxStyle.OKOnly, "Error!")
			Exit Sub
		End If
		' The text is written verbatim into the PLC's countdown lines, so it is first reduced to
		' plain integer text. For example, "1000.4" becomes "1000".
		TimeText.Text = CStr(CInt(TimeText.Text))
		
		If Not IsNumeric(VoltageText.Text) Then
			MsgBox("Please enter a valid integer between 1 and " & CStr(BrickDrive.BusVoltage) & " Volts for the Test Voltage and Try again.", MsgBoxStyle.OKOnly, "Error!")
			Exit Sub
		End If
		' The upper bound follows the drive's bus voltage, so a 48 V bus accepts 1 to 48.
		If CInt(VoltageText.Text) < 1 Or CInt(VoltageText.Text) > BrickDrive.BusVoltage Then
			MsgBox("Please enter a valid integer between 1 and " & CStr(BrickDrive.BusVoltage) & " Volts for the Test Voltage and Try again.", MsgBoxStyle.OKOnly, "Error!")
			Exit Sub
		End If
		
		' Names the three series shown in the chart that PlotGatherData fills after the test.
		CFX1.SerLeg(0) = "Phase U Current"
		CFX1.SerLeg(1) = "Phase V Current"
		CFX1.SerLeg(2) = "Phase W Current"
		CFX1.SerLegBoxObj.Docked = 258
		CFX1.SerLegBox = True
		
		TestVoltage = CDbl(VoltageText.Text)
		' A worked case: a 24 V test on a 48 V bus gives TestPercent = 100 * 24 / 48 = 50.
		TestPercent = 100 * TestVoltage / BrickDrive.BusVoltage
		
		TestAborted = False
		AbortCommand.Enabled = True
		StatusLabel.ForeColor = System.Drawing.Color.Red
		
		PmacDoc.GetResponseEx(Pmac, I5var, True, Buf, Sta)
		TempI5 = CInt(Buf)
		' This is the I5 value with bit 2 set, shown in the prompt below. For example, I5 = 1
		' gives 3, and I5 = 2 stays 2.
		Counter2 = TempI5 Or 2
		
		PmacDoc.GetResponseEx(Pmac, I10var, True, Buf, Sta)
		TempI10 = CInt(Buf)
		
		' Declining exits before the motors are disabled and before any I-variable is changed.
		If MsgBox("All motors will be disabled now to perform the tests. If you have phased motors they may have to be rephased after this test. Also I5 will be temporarily set to " & CStr(Counter2) & " in order to run the test PLC. Do you want to continue with the tests?", MsgBoxStyle.YesNo, "Disable Motors?") = MsgBoxResult.No Then
			StatusLabel.Text = "Tests not Completed."
			Exit Sub
		End If
		
		' Motors 1 to 4 use one address, and higher motors use another only on eight-axis
		' amplifiers. For a higher motor on any other amplifier, no command is sent.
		If CurrentMotor < 5 Then
			PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "cdfe", True, Resp, Status)
			PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "4dfe", True, Resp, Status)
		ElseIf AmplifierType = AmplifierClass.EIGHTAXES Then 
			PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "cdfe", True, Resp, Status)
			PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "4dfe", True, Resp, Status)
		End If
		StatusLabel.Text = "All motors disabled before test."
		
		
		'Store the current I100 vars:
		If AmplifierType = AmplifierClass.EIGHTAXES Then
			' The variable numbers are built as 100 * (Counter1 + 1) and that plus 1. So Counter1
			' = 2 reads I300 and I301. Four-axis amplifiers stop at I400 and I401.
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
		
		PmacDoc.GetResponseEx(Pmac, I7000var, True, Buf, Sta)
		TempI7000 = CInt(Buf)
		PmacDoc.GetResponseEx(Pmac, I7001var, True, Buf, Sta)
		TempI7001 = CInt(Buf)
		PmacDoc.GetResponseEx(Pmac, I7002var, True, Buf, Sta)
		TempI7002 = CInt(Buf)
		' From here on a critical error writes the saved settings back before the program ends.
		RestoreOnError = True
		' I7002 is zeroed only after its original value is held in TempI7002, which
		' RestoreSettings writes back.
		PmacDoc.GetResponseEx(Pmac, I7002var & "=0", True, Buf, Sta)
		
		
		' Both I10forTest and PhaseTime come from the saved I7000 and I7001. I10forTest replaces
		' I10, which the PLC's countdown lines divide by. PhaseTime turns the sample count into
		' NaturalFreq later.
		I10forTest = (2 * TempI7000 + 3) * (TempI7001 + 1) * 640 / 9
		
		PmacDoc.GetResponseEx(Pmac, I10var & "=" & CStr(I10forTest), True, Buf, Sta)
		PhaseTime = (2 * TempI7000 + 3) * (TempI7001 + 1) / 117964800
		
		PmacDoc.GetResponseEx(Pmac, I7004var, True, Buf, Sta)
		TempI7004 = CInt(Buf)
		
		'Calculate the PWMValue that has to be used to do the test step.
		CorrectedPWMOutput = TempI7000 / 100 * (TestPercent + (8 * TempI7004 * (100 - TestPercent) / TempI7000))
		
		'Set all I100 and I101 Vars to Zero so that no PWM comes out of the system during the test.
		If AmplifierType = AmplifierClass.EIGHTAXES Then
			' These zeroes are undone only at RestoreSettings, from TempI100 and TempI101.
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
		
		' Timer1 runs only while the PLC is active and is switched off again once the wait loop
		' below ends.
		Timer1.Enabled = True 'Enable a timer to check for timeout condition.
		StatusLabel.Text = "Downloading PLC # " & CStr(BrickDrive.PLCNo1) & "."
		
		'Write the test PLC file
		FileOpen(1, TestPLC, OpenMode.Output)
		PrintLine(1, ";Test File Created by Module Voltage Six Step on " & CStr(Today) & " " & CStr(TimeOfDay))
		PrintLine(1, "; Example Controls Inc., Alex Sample")
		PrintLine(1, "DELGAT")
		PrintLine(1, "CLOSE")
		PrintLine(1, "OPEN PLC " & CStr(BrickDrive.PLCNo1) & " CLEAR")
		PrintLine(1, "I7006=$FFFFFE")
		PrintLine(1, "I7106=$FFFFFE")
		' P(base+8) = -1 acts as the run flag. Every wait loop in the PLC also ends when the host
		' sets it to 0, as the timeout branch does.
		PrintLine(1, "P" & CStr(BasePVarVT + 9) & "= 0")
		PrintLine(1, "P" & CStr(BasePVarVT + 8) & "= -1")
		PrintLine(1, "P" & CStr(BasePVarVT + 9) & "= 0")
		PrintLine(1, "M" & CStr(BaseMvarVT + 6) & " = 1")
		' All three outputs start at zero before any measurement.
		PrintLine(1, "M" & CStr(BaseMvarVT + 1) & "=0M" & CStr(BaseMvarVT + 2) & "=0M" & CStr(BaseMvarVT + 3) & "=0")
		
		'Do the Four steps of Six Step Commutation to find out the current offsets
		PrintLine(1, "P" & CStr(BasePVarVT + 10) & "= M" & CStr(BaseMvarVT + 4))
		PrintLine(1, "P" & CStr(BasePVarVT + 11) & "= M" & CStr(BaseMvarVT + 5))
		' Each stage counts I5111 down from the test time scaled by I10. The loop ends at zero or
		' when the run flag is cleared.
		PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
		PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
		' This is a running average in which each pass halves the weight of older values. For
		' example, P = 100 and M = 120 give 110.
		PrintLine(1, " P" & CStr(BasePVarVT + 10) & "= (P" & CStr(BasePVarVT + 10) & "+M" & CStr(BaseMvarVT + 4) & ")/2")
		PrintLine(1, " P" & CStr(BasePVarVT + 11) & "= (P" & CStr(BasePVarVT + 11) & "+M" & CStr(BaseMvarVT + 5) & ")/2")
		PrintLine(1, "EndWhile")
		
		' P(base+9) is set to 3, then 6, then 10 as the stages complete.
		PrintLine(1, "P" & CStr(BasePVarVT + 9) & " = 3* 10 / 10")
		PrintLine(1, "M" & CStr(BaseMvarVT + 6) & "=0")
		PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
		PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
		PrintLine(1, "EndWhile")
		
		' The step is applied on output 1 only. P(base+12) averages M(base+4) while the step is
		' held, giving TempPhaseACur.
		PrintLine(1, "M" & CStr(BaseMvarVT + 1) & " = " & CStr(CorrectedPWMOutput))
		PrintLine(1, "M" & CStr(BaseMvarVT + 2) & " = 0")
		PrintLine(1, "M" & CStr(BaseMvarVT + 7) & "=1")
		PrintLine(1, "M" & CStr(BaseMvarVT + 9) & "=1")
		PrintLine(1, "M" & CStr(BaseMvarVT + 6) & "=1")
		PrintLine(1, "P" & CStr(BasePVarVT + 12) & "= M" & CStr(BaseMvarVT + 4))
		PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
		PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
		PrintLine(1, " P" & CStr(BasePVarVT + 12) & "= (P" & CStr(BasePVarVT + 12) & "+M" & CStr(BaseMvarVT + 4) & ")/2")
		PrintLine(1, "EndWhile")
		
		PrintLine(1, "P" & CStr(BasePVarVT + 9) & " = 6 * 10 / 10")
		PrintLine(1, "M" & CStr(BaseMvarVT + 7) & "=0")
		PrintLine(1, "M" & CStr(BaseMvarVT + 9) & "=0")
		PrintLine(1, "P" & CStr(BasePVarVT) & " = M" & CStr(BaseMvarVT))
		PrintLine(1, "M" & CStr(BaseMvarVT + 6) & "=0")
		PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
		PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
		PrintLine(1, "EndWhile")
		
		' The step moves to output 2. P(base+13) averages M(base+5), giving TempPhaseBCur.
		PrintLine(1, "M" & CStr(BaseMvarVT + 1) & " = 0")
		PrintLine(1, "M" & CStr(BaseMvarVT + 2) & " = " & CStr(CorrectedPWMOutput))
		PrintLine(1, "M" & CStr(BaseMvarVT + 6) & "=1")
		PrintLine(1, "P" & CStr(BasePVarVT + 13) & "= M" & CStr(BaseMvarVT + 5))
		PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
		PrintLine(1, "While (I5111 > 0 And P" & CStr(BasePVarVT + 8) & " = -1)")
		PrintLine(1, " P" & CStr(BasePVarVT + 13) & "= (P" & CStr(BasePVarVT + 13) & "+M" & CStr(BaseMvarVT + 5) & ")/2")
		PrintLine(1, "EndWhile")
		
		PrintLine(1, "M" & CStr(BaseMvarVT + 6) & "=0")
		PrintLine(1, "P" & CStr(BasePVarVT + 9) & " = 10 * 10 / 10")
		
		PrintLine(1, "")
		' Zeroes every output, including M(base+6), before the PLC disables itself.
		PrintLine(1, "M" & CStr(BaseMvarVT + 1) & "=0M" & CStr(BaseMvarVT + 2) & "=0M" & CStr(BaseMvarVT + 3) & "=0M" & CStr(BaseMvarVT + 6) & "=0")
		PrintLine(1, "DISABLE PLC " & CStr(BrickDrive.PLCNo1))
		PrintLine(1, "CLOSE")
		PrintLine(1, "DISABLE PLC" & CStr(BrickDrive.PLCNo1))
		' The PLC itself ORs 2 into I5 again. The host later restores the saved TempI5 anyway.
		PrintLine(1, "I5=I5|2")
		PrintLine(1, "DEFGAT3000")
		PrintLine(1, "")
		
		FileClose(1)
		
		' Disabled so that no other command runs while the PLC is active. Only Abort stays usable.
		ImplCurLpGnsCommand.Enabled = False
		OKCommand.Enabled = False
		CancelCommand.Enabled = False
		'Download the test PLC to Pmac & enabe it
		PmacDoc.GetResponseEx(Pmac, "delgat", True, Resp, Status)
		PmacDoc.DownloadFile(Pmac, TestPLC)
		PmacDoc.GetResponseEx(Pmac, "enaplc" & CStr(BrickDrive.PLCNo1), True, Buf, Sta)
		
		StatusLabel.Text = "Starting the Test."
		TimeOut = Timer
		' A worked case: a test time of 2000 ms gives a timeout of Timer + 40 + 10 = Timer + 50
		' seconds.
		TimeOut = TimeOut + 40 + 5 * CInt(TimeText.Text) / 1000
		ShowStatus = True
		TestProgress = 0
		
		' TestProgress changes outside this method while DoEvents runs. The wait ends when it
		' reaches 98 or 40 seconds after the PLC's five waits of the test time, as counted by the
		' VB Timer seconds value, which starts again from 0 at midnight.
		Do While TestProgress < 98 And TimeOut > Timer
			' A worked case: starting at 86390 s gives a timeout of 86440. At Timer = 5, the
			' difference of 86435 exceeds half a day, so the timeout becomes 40.
			If TimeOut - Timer > 43200 Then TimeOut = TimeOut - 86400
			System.Windows.Forms.Application.DoEvents()
		Loop 
		
		' Reached when the loop ended by time, not by TestProgress. It marks the test as aborted,
		' so no results are read.
		If TimeOut <= Timer Then
			' The PLC's run flag is cleared, as Abort does, so it stops and zeroes its outputs.
			PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 8) & " = 0", True, Buf, Sta)
			MsgBox("Test Timed out. Please try the Test again.", MsgBoxStyle.OKOnly, "Timed Out")
			TestAborted = True
			ShowStatus = False
			StatusLabel.Text = "Test was Aborted"
		End If
		Timer1.Enabled = False
		ImplCurLpGnsCommand.Enabled = True
		CancelCommand.Enabled = True
		
		If Not TestAborted Then 'Depending on the results of the test, dispose of the program.
			ShowStatus = False
			StatusLabel.Text = "Reading and calculating Results"
			PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 10), True, Buf, Sta)
			PhaseAOffset = CInt(Buf)
			PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 11), True, Buf, Sta)
			PhaseBOffset = CInt(Buf)
			
			PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 12), True, Buf, Sta)
			TempPhaseACur = CInt(Buf)
			PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 13), True, Buf, Sta)
			TempPhaseBCur = CInt(Buf)
			
			' Both averaged step currents must exceed twice their offset. For example, an offset
			' of 10 needs a current above 20 in magnitude.
			If (Math.Abs(TempPhaseACur) > (2 * Math.Abs(PhaseAOffset))) And (Math.Abs(TempPhaseBCur) > (2 * Math.Abs(PhaseBOffset))) Then 'Check for Current Feedback Broken. Could be Reverse connected also.
				CurFeedbackClean = True
				' Both currents moving the same way relative to their offsets picks PosCFBval or
				' NegCFBval for I172. Mixed directions fail the test.
				If (TempPhaseACur > PhaseAOffset) And (TempPhaseBCur > PhaseBOffset) Then
					PmacDoc.GetResponseEx(Pmac, I172var & "=" & CStr(PosCFBval), True, Buf, Sta)
					' Two assignments go in one command string. Each offset is written negated, so
					' an offset of 12 is sent as -12.
					PmacDoc.GetResponseEx(Pmac, I129var & "=" & CStr(0 - PhaseAOffset) & I179var & "=" & CStr(0 - PhaseBOffset), True, Buf, Sta)
					
				ElseIf (TempPhaseACur < PhaseAOffset) And (TempPhaseBCur < PhaseBOffset) Then 
					PmacDoc.GetResponseEx(Pmac, I172var & "=" & CStr(NegCFBval), True, Buf, Sta)
					PmacDoc.GetResponseEx(Pmac, I129var & "=" & CStr(0 - PhaseAOffset) & I179var & "=" & CStr(0 - PhaseBOffset), True, Buf, Sta)
					
				Else
					MsgBox("There seems to be a problem with your current feedback test. Please make sure that your motor is plugged in and that the bus power is applied and redo the test.", MsgBoxStyle.OKOnly, "Test Unsuccesful")
					CurFeedbackClean = False
				End If
			Else
				
				MsgBox("There seems to be a problem with your current feedback test. Please make sure that your motor is plugged in and that the bus power is applied and redo the test, or increase the test voltage and the time between steps.", MsgBoxStyle.OKOnly, "Test Unsuccesful")
				CurFeedbackClean = False
			End If
			
			
			' Both flags start True here. The step-response checks below may clear CurLoopClean.
			ComClean = True 'When the voltage test is being done, commutation is expected to be clean.
			CurLoopClean = True
			
			'Now the test is done and data has to be retrieved
			PmacDoc.CollectGatherData(Pmac, GDSources, GDSamples, retval)
			' Sample data from source 0 fills GDdata, which both the plot and the calculations
			' below use.
			PmacDoc.GetGatherSamples(Pmac, 0, GDdata, retval)
			PlotGatherData()
			
			'Retrieve the data for the average offset in Phase A
			Sumof200vals = 0
			' GDSamples must be at least 550 so the first index is not negative, and the upper
			' index must fit a Short. The window of 500 samples ends 50 samples before the last
			' one, and PhaseAOffset is removed from every sample.
			For Counter2 = CShort(GDSamples - 550) To CShort(GDSamples - 51)
				Sumof200vals = Sumof200vals + GDdata(Counter2) - PhaseAOffset
			Next Counter2
			AveragePeak = Sumof200vals / 500
			' The extra division by 256 puts AveragePeak on a scale 256 times smaller than the raw
			' samples. Value63 below scales it back up.
			AveragePeak = AveragePeak / 256
			
			If Math.Abs(AveragePeak) > (2 * Math.Abs(PhaseAOffset)) Then
				Value63 = 512 * AveragePeak / 3 'Value at which 63% of the step function is reached.
				Samplesto63 = 0
				Counter2 = 0
				' Scans from sample 0 and stops at the first sample whose magnitude exceeds
				' Value63. Samplesto63 is then that index plus one.
				Do Until Samplesto63 <> 0
					If Math.Abs(GDdata(Counter2)) > Math.Abs(Value63) Then
						Samplesto63 = Counter2 + 1
					End If
					Counter2 = Counter2 + 1
				Loop 
				
				' Only counts from 12 to 1999 lead to gains. Lower counts give the fast-system
				' message, and higher counts give the slow-system message.
				If Samplesto63 > 11 Then
					If Samplesto63 < 2000 Then
						' A worked case: 20 samples at a PhaseTime of 0.00005 gives 1 / 0.001 =
						' 1000, which is exactly the cap.
						NaturalFreq = 1 / (Samplesto63 * PhaseTime)
						If NaturalFreq > 1000 Then 'to prevent I161 setting from sky rocketing
							NaturalFreq = 1000
						End If
						
						' Resistance is the test voltage divided by the peak current scaled by
						' ADCScaleFactor. Inductance is that resistance divided by the capped
						' frequency.
						MeasuredResistance = TestVoltage / (System.Math.Abs(AveragePeak) / ADCScaleFactor)
						MeasuredInductance = MeasuredResistance / NaturalFreq
						
						IKi = (PhaseTime * System.Math.Pow(NaturalFreq * CLScaleFactor * 2 * pi, 2) * MeasuredInductance * System.Math.Sqrt(3) * ((2 ^ 15) - 1)) / (8 * BrickDrive.BusVoltage * ADCScaleFactor)
						IKp = ((2 ^ 15) - 1) * (1.4 * (NaturalFreq * CLScaleFactor) * 2 * pi * MeasuredInductance - MeasuredResistance) / (4 * BrickDrive.BusVoltage * ADCScaleFactor)
						CalculatedI161 = IKi
						' IKp is split across two gains. IKp = 1.3 gives I162 = 0.3 and I176 = 1,
						' while IKp = 0.7 gives I162 = 0 and I176 = 0.7.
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
						
						' Gains are written to the controller only when all three present gains
						' are zero. Otherwise they are only displayed, and ImplCurLpGnsCommand is
						' left unchanged.
						If (PresentI161 = 0) And (PresentI162 = 0) And (PresentI176 = 0) Then
							' the calculated gains are enabled automatically
							' to go back to the original gains the control button
							' is provided wich will calculate the original gains
							' and set them.
							PmacDoc.GetResponseEx(Pmac, I161var & "=" & VB6.Format(CalculatedI161, "#0.00000000") & I176var & "=" & VB6.Format(CalculatedI176, "#0.000000") & I162var & "=" & VB6.Format(CalculatedI162, "#0.000000"), True, Buf, Sta)
							KiPText.Text = VB6.Format(CalculatedI161, "#0.0000000")
							Kp2PText.Text = VB6.Format(CalculatedI162, "#0.0000000")
							Kp1PText.Text = VB6.Format(CalculatedI176, "#0.0000000")
							ImplementGains = False
							ImplCurLpGnsCommand.Text = "Revert to old Gains"
						End If
						CurLoopClean = True
					Else
						MsgBox("The charecterisics of your system indicate that you might have a very large motor time constant. It is not possible to auto tune this system. You could try manualy tunign the system or decreasing your phase frequeny and trying the test again.", MsgBoxStyle.OKOnly, "Slow System Error!")
						CurLoopClean = False
					End If
				Else
					MsgBox("The characteristics of your system indicate that the system current is difficult to controlled at the set phase frequency. Please increase your phase frequency and repeat the test.", MsgBoxStyle.OKOnly, "Fast System Error!")
					CurLoopClean = False
				End If
			Else
				MsgBox("The current was too low to measure the characteristics of your system. Please make sure that your hardware is functioning properly and repeat the test.", MsgBoxStyle.OKOnly, "Error!")
				CurLoopClean = False
			End If
			
			' Reads back the values written above, so the label shows what the controller holds,
			' not what was sent.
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
		
		
' Reached by falling through after the results, on timeout or abort, and by Resume from
' ErrHandler.
RestoreSettings: 
		'Now set the I100 variables back to the original values...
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
		
		' I5, I10 and I7002 are written back from the values saved before the test began.
		PmacDoc.GetResponseEx(Pmac, I5var & "=" & CStr(TempI5), True, Buf, Sta)
		PmacDoc.GetResponseEx(Pmac, I10var & "=" & CStr(TempI10), True, Buf, Sta)
		PmacDoc.GetResponseEx(Pmac, I7002var & "=" & CStr(TempI7002), True, Buf, Sta)
		
		' Empties the test PLC's program on the controller, so it cannot run again.
		PmacDoc.GetResponseEx(Pmac, "Open PLC " & CStr(BrickDrive.PLCNo1) & " Clear Close", True, Buf, Sta)
		' On the error path RestoreOnError was cleared before Resume, so this ends the application
		' after the restore.
		If Not RestoreOnError Then End
		If Not TestAborted Then
			StatusLabel.Text = "Voltage Test Successfully Finished. Please Exit this screen to return to the main Program."
			StatusLabel.ForeColor = System.Drawing.Color.Black
			' VTComplete becomes True only when all three checks passed. That also decides whether
			' OKCommand is enabled below.
			If CurFeedbackClean And ComClean And CurLoopClean Then
				VTComplete = True
				MsgBox("Voltage Test Successfully Finished. Please Exit this screen to return to the main Program by pressing the Continue.. button. If you want to implement the curent loops gains that have been calculated, please press the Implement Gains button.", MsgBoxStyle.OKOnly, "Voltage Test Successfully Finished.")
			Else
				VTComplete = False
			End If
		End If
		
		AbortCommand.Enabled = False
		If VTComplete Then OKCommand.Enabled = True
		' Sends the same command pair as before the test, for the same motor and amplifier cases.
		If CurrentMotor < 5 Then
			PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "cdfe", True, Resp, Status)
			PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "4dfe", True, Resp, Status)
		ElseIf AmplifierType = AmplifierClass.EIGHTAXES Then 
			PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "cdfe", True, Resp, Status)
			PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "4dfe", True, Resp, Status)
		End If
		Exit Sub
		
ErrHandler: 
		' The message appears only while ExceptionWindowsCounter is 0. Settings the test has
		' changed are written back first, once; End then stops the whole application.
		If ExceptionWindowsCounter = 0 Then
			MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OKOnly, "Critical Error!")
			ExceptionWindowsCounter = 1
		End If
		' Resumes at RestoreSettings at most once. A second error arrives with the flag already
		' False and goes straight to End.
		If RestoreOnError Then
			RestoreOnError = False
			Resume RestoreSettings
		End If
		End
	End Sub
End Class
