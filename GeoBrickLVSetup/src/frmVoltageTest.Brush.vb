' Runs a voltage test on the selected motor through the motion controller and derives commutation
' settings and current-loop gains from it. It checks the time and voltage entries, saves the
' controller settings it will change, then writes, downloads and enables a PLC script that drives
' a six-step output sequence while the PLC stores offset and peak readings in P-variables. After a
' polled wait it sets commutation I-variables from those readings, runs a second PLC with data
' gathering, and computes resistance, inductance and gains from the gathered waveform. Every path
' past the first write reaches RestoreSettings, either by falling through or once from BadError.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmVoltageTest
	Inherits System.Windows.Forms.Form

    Private Sub Brush()
        ' start, first, [stop] and count locate the largest gathered sample and the window of up
        ' to ten samples that is averaged from it.
        Dim start, first, [stop], count As Integer
        Dim largest As Double
        Dim i As Integer
        Dim ix72Value As Object
        Dim implementRequested As Boolean
        ' Stays False until the first controller setting is changed. BadError uses it to decide
        ' whether to jump to RestoreSettings, and RestoreSettings ends the program when it finds
        ' it False.
        Dim RestoreOnError As Boolean
        ' Any runtime error goes to BadError, including a CInt or CShort of a controller reply
        ' that is not a number.
        On Error GoTo BadError


        ' Any absolute value, even 0, is larger than this start value, so the first gathered
        ' sample always sets start and largest.
        largest = -1.79E+308
        ' CInt rounds, so the bounds are checked on the rounded value, and that value is what
        ' the PLC gets.
        If Not IsNumeric(TimeText.Text) Then
            ' The ElseIf chain stops at the first failed check, so CInt is only ever called on
            ' text that IsNumeric has accepted.
            MsgBox("Please enter a valid integer between 50 and 500 msec for the Test Time and Try again.", MsgBoxStyle.OKOnly, "Error!")
        ElseIf CInt(TimeText.Text) < 50 Or CInt(TimeText.Text) > 500 Then
            MsgBox("Please enter a valid integer between 50 and 500 msec for the Test Time and Try again.", MsgBoxStyle.OKOnly, "Error!")
        ElseIf Not IsNumeric(VoltageText.Text) Then
            ' The upper limit is the drive's bus voltage, so the test voltage can never be set
            ' above it.
            MsgBox("Please enter a valid integer between 1 and " & BrickDrive.BusVoltage & " Volts for the Test Voltage and Try again.", MsgBoxStyle.OKOnly, "Error!")
        ElseIf CInt(VoltageText.Text) < 1 Or CInt(VoltageText.Text) > BrickDrive.BusVoltage Then
            MsgBox("Please enter a valid integer between 1 and " & BrickDrive.BusVoltage & " Volts for the Test Voltage and Try again.", MsgBoxStyle.OKOnly, "Error!")
        Else

            ' TimeText.Text is pasted word for word into every wait line of both scripts, so it is
            ' first turned into a plain whole number; for example, "120.4" becomes "120".
            TimeText.Text = CStr(CInt(TimeText.Text))
            ' TestVoltage keeps the entry as a Double, so fractional volts carry into TestPercent
            ' and later into MeasuredResistance.
            TestVoltage = CDbl(VoltageText.Text)
            ' For example, 24 V on a 48 V bus gives a TestPercent of 50.
            TestPercent = 100 * TestVoltage / BrickDrive.BusVoltage
            ' Clearing TestAborted stops a previous run's abort from skipping this run's results.
            ' Enabling Abort lets the user stop the test during the polling loops.
            TestAborted = False
            AbortCommand.Enabled = True
            StatusLabel.ForeColor = Color.Red
            'save the original values in the PMAC
            PmacDoc.GetResponseEx(Pmac, I5var, True, Buf, Sta)
            ' The I5 reply is kept in TempI5 so that RestoreSettings can write it back. A reply
            ' that is not numeric raises an error before anything has been written.
            TempI5 = CInt(Buf)
            ' Counter2 holds I5 with the value-2 bit set, which is only shown in the prompt below.
            ' For example, I5=1 gives 3 and I5=3 stays 3. Counter2 is later reused as a loop
            ' index.
            Counter2 = CShort(TempI5 Or 2)

            PmacDoc.GetResponseEx(Pmac, I10var, True, Buf, Sta)
            TempI10 = CInt(Buf)

            ' Answering No skips the test and every restore step below, and nothing has been
            ' written yet.
            If MsgBox("All motors will be disabled now to perform the tests. If you have phased motors they may have to be rephased after this test. Also I5 will be temporarily set to " & CStr(Counter2) & " in order to run the test PLC. Do you want to continue with the tests?", MsgBoxStyle.YesNo, "Disable Motors?") = MsgBoxResult.No Then
                StatusLabel.Text = "Tests not Completed."
            Else
                StatusLabel.Text = "All motors disabled before test."
                'disable the motors
                If CurrentMotor < 5 Then
                    ' The same pair of writes, ccfe followed by 4cfe, is sent here, again after
                    ' the first results, and again at the end. Motors below 5 use $78014 with hex
                    ' digit 7+CurrentMotor; for example, motor 2 gives "wx$78014,$f9ccfe". Higher
                    ' motors use $78114 with 3+CurrentMotor; for example, motor 7 gives "$fAccfe".
                    PmacDoc.GetResponseEx(Pmac, ("wx$78014,$f" & Hex(7 + CurrentMotor) & "ccfe"), True, Resp, Status)
                    PmacDoc.GetResponseEx(Pmac, ("wx$78014,$f" & Hex(7 + CurrentMotor) & "4cfe"), True, Resp, Status)
                Else
                    ' On an amplifier that is not EIGHTAXES, a CurrentMotor of 5 or more sends
                    ' nothing.
                    If AmplifierType = AmplifierClass.EIGHTAXES Then
                        PmacDoc.GetResponseEx(Pmac, ("wx$78114,$f" & Hex(3 + CurrentMotor) & "ccfe"), True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, ("wx$78114,$f" & Hex(3 + CurrentMotor) & "4cfe"), True, Resp, Status)
                    End If
                End If
                If AmplifierType = AmplifierClass.EIGHTAXES Then
                    ' Ix00 and Ix01 are saved for motors 1 to 8 (four motors otherwise) into slots
                    ' 0 to 7 of TempI100 and TempI101. For example, Counter1=2 reads I300 and
                    ' I301. CShort raises an error if a reply does not fit in 16 bits.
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
                'set the servo time write to six times the phase time, disable the motors, change the PWM a little, download the PLC2
                PmacDoc.GetResponseEx(Pmac, I7000var, True, Buf, Sta)
                ' I7000 and I7001 are only read and feed the timing formulas below. I7002 is saved
                ' because it is zeroed next.
                TempI7000 = CInt(Buf)
                PmacDoc.GetResponseEx(Pmac, I7001var, True, Buf, Sta)
                TempI7001 = CInt(Buf)
                PmacDoc.GetResponseEx(Pmac, I7002var, True, Buf, Sta)
                TempI7002 = CInt(Buf)
                ' From here on a critical error writes the saved settings back before the program
                ' ends.
                RestoreOnError = True
                ' This is the first write to the controller. It comes after RestoreOnError is set,
                ' so an error from here on restores the saved values.
                PmacDoc.GetResponseEx(Pmac, I7002var & "=0", True, Buf, Sta)
                ' For example, I7000=6527 and I7001=0 give (13054+3)*1*640/9 = 928497.8, which
                ' CInt rounds to 928498. This becomes I10 while the test runs.
                I10forTest = CInt(((2 * TempI7000) + 3) * (TempI7001 + 1) * 640 / 9)
                PmacDoc.GetResponseEx(Pmac, I10var & "=" & CStr(I10forTest), True, Buf, Sta)
                ' The same product is divided by 117964800. For example, 13057/117964800 is about
                ' 0.0001107. This value later turns a sample count into NaturalFreq.
                PhaseTime = ((2 * TempI7000) + 3) * (TempI7001 + 1) / 117964800.0#
                PmacDoc.GetResponseEx(Pmac, I7004var, True, Buf, Sta)
                TempI7004 = CInt(Buf)
                ' The PWM value is scaled from I7000 and raised by a term in I7004 that grows as
                ' TestPercent falls. For example, I7000=6000, I7004=150 and TestPercent=50 give
                ' 60*(50+8*150*50/6000) = 60*60 = 3600.
                CorrectedPWMOutput = CInt((TempI7000 / 100) * (TestPercent + (8 * TempI7004 * (100 - TestPercent) / TempI7000)))
                If AmplifierType = AmplifierClass.EIGHTAXES Then
                    For Counter1 = 0 To 7
                        ' Ix00 and Ix01 are zeroed for every motor of the amplifier while the test
                        ' runs. RestoreSettings writes them back from TempI100 and TempI101.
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
                ' Timer1 runs only for the length of each test. It is turned off again after the
                ' matching wait loop.
                Timer1.Enabled = True
                StatusLabel.Text = "Downloading PLC # " & CStr(BrickDrive.PLCNo1) & "."
                ' File number 1 overwrites TestPLC. Each PrintLine adds one line of controller
                ' script, and FileClose must come before DownloadFile so that the whole file is
                ' sent.
                FileOpen(1, TestPLC, OpenMode.Output)
                PrintLine(1, ";Test File Created by Module Voltage Six Step on " & CStr(Today) & " " & TimeOfDay)
                PrintLine(1, "; SynoTra Data systems Inc., QuavaVo")
                PrintLine(1, "DELGAT")
                PrintLine(1, "CLOSE")

                ' All script variables are offsets from BasePVarVT and BaseMvarVT; for example, a
                ' base of 1000 makes the run flag P1008. P(base+8) is -1 while the test runs, and
                ' every While and If tests it, so writing 0 to it from the host ends all waits and
                ' skips all remaining steps.
                PrintLine(1, "OPEN PLC " & CStr(BrickDrive.PLCNo1) & " CLEAR")
                PrintLine(1, "I7006=$FFFFFE")
                PrintLine(1, "I7106=$FFFFFE")

                PrintLine(1, "P" & (BasePVarVT + 8) & "= -1")
                ' P(base+9) is a step counter that the script raises from 0 to 10 as it advances.
                PrintLine(1, "P" & (BasePVarVT + 9) & "= 0")
                'Step #1: Open PWM
                PrintLine(1, "M" & (BaseMvarVT + 6) & " = 1")
                ' Several assignments share one script line; for example, BaseMvarVT=100 gives
                ' "M101=0M102=0M103=0".
                PrintLine(1, "M" & (BaseMvarVT + 1) & "=0M" & (BaseMvarVT + 2) & "=0M" & (BaseMvarVT + 3) & "=0")
                'Step #Get initial encoder values
                PrintLine(1, "P" & (BasePVarVT + 10) & "= M" & (BaseMvarVT + 4))
                PrintLine(1, "P" & (BasePVarVT + 11) & "= M" & (BaseMvarVT + 5))
                ' The wait length comes from the user's test time and the I10 set above. For
                ' example, 100 with I10=928498 gives 100*8388608/928498, about 903.5. The loop
                ' then runs while I5111 stays above 0.
                PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, " P" & (BasePVarVT + 10) & "= (P" & (BasePVarVT + 10) & "+M" & (BaseMvarVT + 4) & ")/2")
                PrintLine(1, " P" & (BasePVarVT + 11) & "= (P" & (BasePVarVT + 11) & "+M" & (BaseMvarVT + 5) & ")/2")
                PrintLine(1, "EndWhile")
                ' "1 * 10 / 10" evaluates to 1 on the controller, so P(base+9) simply records step
                ' 1. The later lines do the same for steps 2 to 10.
                PrintLine(1, "P" & (BasePVarVT + 9) & " = 1 * 10 / 10")
                PrintLine(1, "I7006=$FFFFFE")
                PrintLine(1, "I7106=$FFFFFE")
                PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "EndWhile")

                'Step #2: close AC
                PrintLine(1, "M" & (BaseMvarVT + 6) & "=0")
                ' Each stage repeats the same wait built from the user's test time, and each wait
                ' ends early if the run flag is cleared.
                PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "EndWhile")

                PrintLine(1, "P" & (BasePVarVT + 9) & " = 2 * 10 / 10")
                PrintLine(1, "M" & (BaseMvarVT + 7) & "=1")
                PrintLine(1, "M" & (BaseMvarVT + 9) & "=1")
                PrintLine(1, "M" & (BaseMvarVT + 6) & "=1")
                PrintLine(1, "I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "EndWhile")
                'Step #3: close DB
                PrintLine(1, "M" & (BaseMvarVT + 7) & "=0")
                PrintLine(1, "M" & (BaseMvarVT + 9) & "=0")
                'Step #4: open PWM
                PrintLine(1, "P" & BasePVarVT & " = M" & (BaseMvarVT))
                'start of one six step commutation phase block
                'commutation Steps
                ' Step #2: A+, B0, C-

                PrintLine(1, "; Step #2: A+, B0, C-")
                ' The seven steps are nested Ifs that each test the run flag, so a cleared flag
                ' skips every step after it. The seven End If lines written after the last step
                ' close them from the inside out.
                PrintLine(1, "If (P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "  P" & (BasePVarVT + 9) & " = 3 * 10 / 10")
                ' Outputs M(base+1) and M(base+3) get plus and minus CorrectedPWMOutput while
                ' M(base+2) stays 0, and the signs swap at each step. For example, 3600 gives
                ' "M101 = 3600" and "M103 = -3600".
                PrintLine(1, "  M" & (BaseMvarVT + 1) & " = " & CStr(CorrectedPWMOutput))
                PrintLine(1, "  M" & (BaseMvarVT + 2) & " =0")
                PrintLine(1, "  M" & (BaseMvarVT + 3) & " = -" & CStr(CorrectedPWMOutput))
                ' P(base+12) and P(base+13) are seeded only in this first step. The host later
                ' reads them as the peak readings TempPhaseACur and TempPhaseBCur.
                PrintLine(1, "  P" & (BasePVarVT + 12) & "= M" & (BaseMvarVT + 4))
                PrintLine(1, "  P" & (BasePVarVT + 13) & "= M" & (BaseMvarVT + 5))
                PrintLine(1, "  I5111=" & TimeText.Text & "*8388608/I10")
                PrintLine(1, "  While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                ' During the waits of the first five steps, each peak is replaced whenever a new
                ' reading is larger in magnitude, and the sign is kept. For example, a stored -300
                ' stays when the reading is 250.
                PrintLine(1, "    if    (abs(P" & (BasePVarVT + 12) & ")< abs(M" & (BaseMvarVT + 4) & "))")
                PrintLine(1, "           P" & (BasePVarVT + 12) & "= M" & (BaseMvarVT + 4))
                PrintLine(1, "    end if")
                PrintLine(1, "    if    (abs(P" & (BasePVarVT + 13) & ")< abs(M" & (BaseMvarVT + 5) & "))")
                PrintLine(1, "           P" & (BasePVarVT + 13) & "= M" & (BaseMvarVT + 5))
                PrintLine(1, "    end if")
                PrintLine(1, "  EndWhile")
                ' This records M(base) after the step; the following steps use P(base+2) to
                ' P(base+7) in the same way.
                PrintLine(1, "  P" & (BasePVarVT + 1) & " = M" & (BaseMvarVT))


                ' Step #3: A-, B0, C+
                PrintLine(1, "  ; Step #3: A-, B0, C+")
                PrintLine(1, "  If (P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "    P" & (BasePVarVT + 9) & " = 4 * 10 / 10")
                PrintLine(1, "    M" & (BaseMvarVT + 1) & " =  -" & CStr(CorrectedPWMOutput))
                PrintLine(1, "    M" & (BaseMvarVT + 2) & " =0")
                PrintLine(1, "    M" & (BaseMvarVT + 3) & " = " & CStr(CorrectedPWMOutput))
                PrintLine(1, "    I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "    While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "    if    (abs(P" & (BasePVarVT + 12) & ")< abs(M" & (BaseMvarVT + 4) & "))")
                PrintLine(1, "           P" & (BasePVarVT + 12) & "= M" & (BaseMvarVT + 4))
                PrintLine(1, "    end if")
                PrintLine(1, "    if    (abs(P" & (BasePVarVT + 13) & ")< abs(M" & (BaseMvarVT + 5) & "))")
                PrintLine(1, "           P" & (BasePVarVT + 13) & "= M" & (BaseMvarVT + 5))
                PrintLine(1, "    end if")
                PrintLine(1, "    EndWhile")
                PrintLine(1, "    P" & (BasePVarVT + 2) & " = M" & (BaseMvarVT))

                ' Step #4: A+, B0, C-
                PrintLine(1, "    ; Step #4: A+, B0, C-")
                PrintLine(1, "    If (P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "      P" & (BasePVarVT + 9) & " = 5 * 10 / 10")
                PrintLine(1, "      M" & (BaseMvarVT + 1) & " = " & CStr(CorrectedPWMOutput))
                PrintLine(1, "      M" & (BaseMvarVT + 2) & " = 0")
                PrintLine(1, "      M" & (BaseMvarVT + 3) & " = -" & CStr(CorrectedPWMOutput))
                PrintLine(1, "      I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "      While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "      if    (abs(P" & (BasePVarVT + 12) & ")< abs(M" & (BaseMvarVT + 4) & "))")
                PrintLine(1, "           P" & (BasePVarVT + 12) & "= M" & (BaseMvarVT + 4))
                PrintLine(1, "      end if")
                PrintLine(1, "      if    (abs(P" & (BasePVarVT + 13) & ")< abs(M" & (BaseMvarVT + 5) & "))")
                PrintLine(1, "           P" & (BasePVarVT + 13) & "= M" & (BaseMvarVT + 5))
                PrintLine(1, "      end if")
                PrintLine(1, "      EndWhile")
                PrintLine(1, "      P" & (BasePVarVT + 3) & " = M" & (BaseMvarVT))

                ' Step #5: A-, B0, C+
                PrintLine(1, "      ; Step #5: A-, B0, C+")
                PrintLine(1, "      If (P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "        P" & (BasePVarVT + 9) & " = 6 * 10 / 10")
                PrintLine(1, "        M" & (BaseMvarVT + 1) & " = -" & CStr(CorrectedPWMOutput))
                PrintLine(1, "        M" & (BaseMvarVT + 2) & " = 0")
                PrintLine(1, "        M" & (BaseMvarVT + 3) & " = " & CStr(CorrectedPWMOutput))
                PrintLine(1, "        I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "        While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "          if    (abs(P" & (BasePVarVT + 12) & ")< abs(M" & (BaseMvarVT + 4) & "))")
                PrintLine(1, "              P" & (BasePVarVT + 12) & "= M" & (BaseMvarVT + 4))
                PrintLine(1, "          end if")
                PrintLine(1, "          if    (abs(P" & (BasePVarVT + 13) & ")< abs(M" & (BaseMvarVT + 5) & "))")
                PrintLine(1, "              P" & (BasePVarVT + 13) & "= M" & (BaseMvarVT + 5))
                PrintLine(1, "          end if")
                PrintLine(1, "        EndWhile")
                PrintLine(1, "        P" & (BasePVarVT + 4) & " = M" & (BaseMvarVT))

                ' Step #6: A+, B0, C-
                PrintLine(1, "        ; Step #6: A+, B0, C-")
                PrintLine(1, "        If (P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "          P" & (BasePVarVT + 9) & " = 7 * 10 / 10")
                PrintLine(1, "          M" & (BaseMvarVT + 1) & " = " & CStr(CorrectedPWMOutput))
                PrintLine(1, "          M" & (BaseMvarVT + 2) & " = 0")
                PrintLine(1, "          M" & (BaseMvarVT + 3) & " = -" & CStr(CorrectedPWMOutput))
                PrintLine(1, "          I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "          While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "          if    (abs(P" & (BasePVarVT + 12) & ")< abs(M" & (BaseMvarVT + 4) & "))")
                PrintLine(1, "              P" & (BasePVarVT + 12) & "= M" & (BaseMvarVT + 4))
                PrintLine(1, "          end if")
                PrintLine(1, "          if    (abs(P" & (BasePVarVT + 13) & ")< abs(M" & (BaseMvarVT + 5) & "))")
                PrintLine(1, "              P" & (BasePVarVT + 13) & "= M" & (BaseMvarVT + 5))
                PrintLine(1, "          end if")
                PrintLine(1, "          EndWhile")
                PrintLine(1, "          P" & (BasePVarVT + 5) & " = M" & (BaseMvarVT))

                ' Step #1: A-, B0, C+
                PrintLine(1, "          ; Step #1: A-, B0, C+")
                ' This step and the next only wait; they do not update the peak readings.
                PrintLine(1, "          If (P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "            P" & (BasePVarVT + 9) & " = 8 * 10 / 10")
                PrintLine(1, "            M" & (BaseMvarVT + 1) & " = -" & CStr(CorrectedPWMOutput))
                PrintLine(1, "            M" & (BaseMvarVT + 2) & " = 0")
                PrintLine(1, "            M" & (BaseMvarVT + 3) & " = " & CStr(CorrectedPWMOutput))
                PrintLine(1, "            I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "            While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "            EndWhile")
                PrintLine(1, "            P" & (BasePVarVT + 6) & " = M" & (BaseMvarVT))


                ' Step #2: A+, B0, C-
                PrintLine(1, "            ; Step #2: A+, B0, C-")
                PrintLine(1, "            If (P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "              P" & (BasePVarVT + 9) & " = 9 * 10 / 10")
                PrintLine(1, "              M" & (BaseMvarVT + 1) & " = " & CStr(CorrectedPWMOutput))
                PrintLine(1, "              M" & (BaseMvarVT + 2) & " = 0")
                PrintLine(1, "              M" & (BaseMvarVT + 3) & " = -" & CStr(CorrectedPWMOutput))
                PrintLine(1, "              I5111 = " & TimeText.Text & " * 8388608 / I10")
                PrintLine(1, "              While (I5111 > 0 And P" & (BasePVarVT + 8) & " = -1)")
                PrintLine(1, "              EndWhile")
                PrintLine(1, "              P" & (BasePVarVT + 7) & " = M" & (BaseMvarVT))

                PrintLine(1, "            End If")
                PrintLine(1, "          End If")
                PrintLine(1, "        End If")
                PrintLine(1, "      End If")
                PrintLine(1, "    End If")
                PrintLine(1, "  End If")
                PrintLine(1, "End If")
                'end of single six step commutation block
                PrintLine(1, "P" & (BasePVarVT + 9) & " = 10 * 10 / 10")
                PrintLine(1, "")
                ' All three phase outputs and M(base+6) are cleared on the PLC's way out.
                PrintLine(1, "M" & (BaseMvarVT + 1) & "=0M" & (BaseMvarVT + 2) & "=0M" & (BaseMvarVT + 3) & "=0M" & (BaseMvarVT + 6) & "=0")
                ' The PLC disables itself, so it makes a single pass. The lines after CLOSE are
                ' sent as commands when the file is downloaded: they disable the PLC again, set
                ' the value-2 bit of I5 as the prompt warned, and set up a gather buffer.
                PrintLine(1, "DISABLE PLC " & CStr(BrickDrive.PLCNo1))
                PrintLine(1, "CLOSE")
                PrintLine(1, "DISABLE PLC" & CStr(BrickDrive.PLCNo1))
                PrintLine(1, "I5=I5|2")
                PrintLine(1, "DEFGAT3000")
                PrintLine(1, "")
                FileClose(1)
                ' These buttons stay disabled during the test. ImplCurLpGns and Cancel come back
                ' after the wait, and OK only when VTComplete is set.
                ImplCurLpGnsCommand.Enabled = False
                OKCommand.Enabled = False
                CancelCommand.Enabled = False
                ' The script is downloaded, and then enaplc starts the PLC.
                PmacDoc.DownloadFile(Pmac, TestPLC)
                PmacDoc.GetResponseEx(Pmac, "enaplc" & CStr(BrickDrive.PLCNo1), True, Buf, Sta)

                StatusLabel.Text = "Starting the Test."
                ' The deadline is the rounded Timer seconds plus 40. The loop ends when
                ' TestProgress reaches 98, when the deadline passes, or when the deadline passes
                ' first.
                TimeOut = CInt(VB.Timer)
                TimeOut = TimeOut + 40
                ShowStatus = True
                TestProgress = 0
                ' Midnight example: Timer 86390.7 gives a deadline of 86431. At Timer 5 after
                ' midnight, 86426 is more than 43200, so the deadline becomes 31.
                While TestProgress < 98 And TimeOut > VB.Timer
                    ' Past midnight the Timer seconds start again from 0.
                    If TimeOut - VB.Timer > 43200 Then TimeOut = TimeOut - 86400
                    System.Windows.Forms.Application.DoEvents()
                End While
                ' This is true only when the loop ended because of the deadline, not because of
                ' TestProgress.
                If TimeOut <= VB.Timer Then
                    ' The PLC's run flag is cleared, as Abort does, so it stops and zeroes its
                    ' outputs.
                    PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 8) & " = 0", True, Buf, Sta)
                    MsgBox("Test Timed out. Please try the Test again.", MsgBoxStyle.OKOnly, "Timed Out")
                    ' Marking the test as aborted skips all result handling, but the code still
                    ' falls through to RestoreSettings.
                    TestAborted = True
                    ShowStatus = False
                    StatusLabel.Text = "Test was Aborted"
                End If
                Timer1.Enabled = False
                ImplCurLpGnsCommand.Enabled = True
                CancelCommand.Enabled = True
                If Not TestAborted Then
                    ShowStatus = False
                    StatusLabel.Text = "Reading and calculating Results"

                    ' The averaged readings become the phase offsets and the held readings become
                    ' the peaks. CInt raises an error on a reply that is not numeric, and that
                    ' error leads to a restore.
                    PmacDoc.GetResponseEx(Pmac, "P" & (BasePVarVT + 10), True, Buf, Sta)
                    PhaseAOffset = CInt(Buf)
                    PmacDoc.GetResponseEx(Pmac, "P" & (BasePVarVT + 11), True, Buf, Sta)
                    PhaseBOffset = CInt(Buf)
                    PmacDoc.GetResponseEx(Pmac, "P" & (BasePVarVT + 12), True, Buf, Sta)
                    TempPhaseACur = CInt(Buf)
                    PmacDoc.GetResponseEx(Pmac, "P" & (BasePVarVT + 13), True, Buf, Sta)
                    TempPhaseBCur = CInt(Buf)

                    ' Feedback counts as clean only when the phase-A peak is more than twice the
                    ' size of the offset. For example, offset 100 and peak 350 set I172 to 1536,
                    ' while a peak of -350 sets it to 512. In both cases I129 and I179 get the
                    ' negated offsets, such as -100.
                    If Math.Abs(TempPhaseACur) > 2 * Math.Abs(PhaseAOffset) Then
                        CurFeedbackClean = True
                        If TempPhaseACur > PhaseAOffset Then
                            PmacDoc.GetResponseEx(Pmac, I172var & "=1536", True, Buf, Sta)
                            ix72Value = 1536
                            ' Two assignments are joined into one command string, so both are sent
                            ' in a single exchange.
                            PmacDoc.GetResponseEx(Pmac, I129var & "=" & CStr(-PhaseAOffset) & I179var & "=" & CStr(-PhaseBOffset), True, Buf, Sta)
                        ElseIf TempPhaseACur < PhaseAOffset Then
                            PmacDoc.GetResponseEx(Pmac, I172var & "=512", True, Buf, Sta)
                            ix72Value = 512
                            PmacDoc.GetResponseEx(Pmac, I129var & "=" & CStr(-PhaseAOffset) & I179var & "=" & CStr(-PhaseBOffset), True, Buf, Sta)
                        Else
                            MsgBox("There seems to be a problem with your current feedback test. Please make sure that your motor is plugged in and that the bus power is applied and redo the test.", MsgBoxStyle.OKOnly, "Test Unsuccesful")
                            CurFeedbackClean = False
                        End If
                    Else
                        MsgBox("There seems to be a problem with your current feedback test. Please make sure that your motor is plugged in and that the bus power is applied and redo the test.", MsgBoxStyle.OKOnly, "Test Unsuccesful")
                        CurFeedbackClean = False
                    End If
                    ' ComClean is set here without any check of its own.
                    MeasuredStepSize = MeasuredComSz
                    ComClean = True
                    ' The two settings are zeroed and the motor's Ix00 and Ix01 are set to 1 for
                    ' the second test. RestoreSettings later writes the saved Ix00 and Ix01 back
                    ' over these.
                    PmacDoc.GetResponseEx(Pmac, I171var & "=0" & I170var & "=0", True, Buf, Sta)
                    PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * MotorNo) & "=1", True, Buf, Sta)
                    PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * MotorNo + 1) & "=1", True, Buf, Sta)
                    ' Before the step test, Ki and Kp1 are set to 0 and I162 to 0.25.
                    PmacDoc.GetResponseEx(Pmac, I161var & "=0" & I176var & "=0" & I162var & "=0.25", True, Buf, Sta)  'restoring old gains
                    If CurrentMotor < 5 Then
                        ' The same ccfe/4cfe write pair is sent again after these parameter
                        ' changes.
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "ccfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "4cfe", True, Resp, Status)
                    Else
                        If AmplifierType = AmplifierClass.EIGHTAXES Then
                            PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "ccfe", True, Resp, Status)
                            PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "4cfe", True, Resp, Status)
                        End If
                    End If


                    ' The second script overwrites TestPLC. It saves the motor's Ix01 in P(base+1)
                    ' and zeroes it, sets M(base+10) to 0.2 times Ix69 of MotorNo (for example,
                    ' 1000 gives 200), waits once, clears the outputs, and then puts Ix01 back
                    ' from P(base+1).
                    FileOpen(1, TestPLC, OpenMode.Output)
                    PrintLine(1, ";test file created by module voltage six step on " & CStr(Today) & " " & TimeOfDay)
                    PrintLine(1, "; synotra data systems inc., quavavo")
                    PrintLine(1, "delgat")
                    PrintLine(1, "close")
                    PrintLine(1, "open plc " & CStr(BrickDrive.PLCNo1) & " clear")
                    PrintLine(1, "p" & (BasePVarVT + 8) & "= -1")
                    PrintLine(1, "p" & (BasePVarVT + 9) & "= 0")
                    ' The motor number picks the I-variable; for example, CurrentMotor=3 gives
                    ' "i301".
                    PrintLine(1, "p" & (BasePVarVT + 1) & "= i" & CStr(CurrentMotor * 100 + 1))
                    PrintLine(1, "i" & CStr(CurrentMotor * 100 + 1) & "=0")
                    PrintLine(1, "m" & (BaseMvarVT + 7) & "=1")
                    PrintLine(1, "m" & (BaseMvarVT + 9) & "=1")
                    PrintLine(1, "m" & (BaseMvarVT + 10) & "=" & CStr(0.2 * MotorSpec(MotorNo).Ix69))
                    PrintLine(1, "m" & (BaseMvarVT + 6) & "=1")
                    PrintLine(1, "i5111 = " & TimeText.Text & " * 8388608 / i10")
                    PrintLine(1, "while (i5111 > 0 and p" & (BasePVarVT + 8) & " = -1)")
                    PrintLine(1, "endwhile")
                    PrintLine(1, "m" & (BaseMvarVT + 7) & "=0")
                    PrintLine(1, "m" & (BaseMvarVT + 9) & "=0")
                    PrintLine(1, "p" & (BasePVarVT + 9) & " = 10 * 10 / 10")
                    PrintLine(1, "m" & (BaseMvarVT + 10) & "=0")
                    PrintLine(1, "i" & CStr(CurrentMotor * 100 + 1) & "=p" & (BasePVarVT + 1))
                    PrintLine(1, "disable plc " & CStr(BrickDrive.PLCNo1))
                    PrintLine(1, "close")
                    PrintLine(1, "disable plc" & CStr(BrickDrive.PLCNo1))
                    PrintLine(1, "i5=i5|2")
                    ' The command to delete the gather buffer and the command to define it are
                    ' sent together on one line.
                    PrintLine(1, "delgat defgat3000")
                    PrintLine(1, "")
                    FileClose(1)
                    Timer1.Enabled = True
                    PmacDoc.DownloadFile(Pmac, TestPLC)
                    ' "#<MotorNo>O0" and I19=1 are sent before enaplc, so both are in effect when
                    ' the script starts; for example, MotorNo 3 gives "#3O0".
                    PmacDoc.GetResponseEx(Pmac, "#" & CStr(MotorNo) & "O0", True, Buf, Sta)
                    PmacDoc.GetResponseEx(Pmac, "I19=1", True, Buf, Sta)
                    PmacDoc.GetResponseEx(Pmac, "enaplc" & CStr(BrickDrive.PLCNo1), True, Buf, Sta)

                    StatusLabel.Text = "Starting the Test."
                    ' This second wait allows 20 seconds instead of 40 and uses the same midnight
                    ' correction.
                    TimeOut = CInt(VB.Timer)
                    TimeOut = TimeOut + 20
                    ShowStatus = True
                    TestProgress = 0
                    While TestProgress < 98 And TimeOut > VB.Timer
                        If TimeOut - VB.Timer > 43200 Then TimeOut = TimeOut - 86400
                        System.Windows.Forms.Application.DoEvents()
                    End While
                    ' "#<MotorNo>k" is sent after the wait whether or not the wait timed out.
                    PmacDoc.GetResponseEx(Pmac, "#" & CStr(MotorNo) & "k", True, Buf, Sta)
                    Timer1.Enabled = False
                    If TimeOut <= VB.Timer Then
                        PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 8) & " = 0", True, Buf, Sta)
                        MsgBox("Test Timed out. Please try the Test again.", MsgBoxStyle.OKOnly, "Timed Out")
                        TestAborted = True
                        ShowStatus = False
                        StatusLabel.Text = "Test was Aborted"
                    End If
                    Timer1.Enabled = False
                    ImplCurLpGnsCommand.Enabled = True
                    CancelCommand.Enabled = True
                    ' CurLoopClean starts as True, and any failing check below clears it.
                    CurLoopClean = True
                    ' The gathered samples are copied into GDdata, GDSamples gives how many, and
                    ' PlotGatherData draws them.
                    PmacDoc.CollectGatherData(Pmac, GDSources, GDSamples, retval)
                    PmacDoc.GetGatherSamples(Pmac, 0, GDdata, retval)
                    PlotGatherData()
                    start = 0
                    ' This finds the first sample with the largest magnitude; the strict > keeps
                    ' the earlier index when two samples tie.
                    For i = 0 To GDSamples - 1
                        If Math.Abs(GDdata(i)) > largest Then
                            start = i
                            largest = Math.Abs(GDdata(i))
                        End If
                    Next i
                    ' The window starts at the peak and holds up to 10 samples, cut off at the end
                    ' of the data. For example, a peak at 495 of 500 samples gives count 5.
                    first = start
                    [stop] = start + 10
                    If [stop] > GDSamples Then [stop] = GDSamples
                    count = [stop] - first

                    Sumof200vals = 0
                    For Counter2 = first To [stop] - 1
                        Sumof200vals = Sumof200vals + GDdata(Counter2)
                    Next
                    ' The average uses signed values, so AveragePeak has the sign of the samples
                    ' around the peak.
                    AveragePeak = Sumof200vals / count

                    ' Compute Software Scale Factor. This program is not supposed to scale results for the current feedback
                    ' Instead this program stores the current feedback value of 512 to 1536 (hex) in I172 depending on which
                    ' direction needs extra care. This program also makes sure that I129 and I179 are set depending on the results
                    ' of this test.

                    AveragePeak = AveragePeak / 256
                    ' For example, a raw average of 76800 divided by 256 gives 300, which passes
                    ' when PhaseAOffset is 100 (limit 150).
                    If Math.Abs(AveragePeak) > (1.5 * Math.Abs(PhaseAOffset)) Then
                        ' 512/3 of the scaled average equals two-thirds of the raw average; for
                        ' example, 300 gives 51200, which is 2/3 of 76800. The scan compares it
                        ' with the raw GDdata values.
                        Value63 = 512 * AveragePeak / 3
                        Samplesto63 = 0

                        Counter2 = 0
                        ' The scan runs from the first sample. Because the test above requires a
                        ' non-zero average, two-thirds of it is smaller than the largest sample,
                        ' so the loop stops at or before the peak.
                        While Samplesto63 = 0
                            If Math.Abs(GDdata(Counter2)) > Math.Abs(Value63) Then
                                Samplesto63 = Counter2 + 1 'isolate the first point where the waveform is 2/3 of the peak
                            End If
                            Counter2 = Counter2 + 1
                        End While

                        ' Only 4 to 1999 samples are accepted: fewer gets the fast-system message,
                        ' and more gets the slow-system message.
                        If Samplesto63 > 3 Then
                            If Samplesto63 < 2000 Then

                                ' For example, 20 samples with a PhaseTime of 0.0001107 give
                                ' 1/0.002214, about 451.7. Anything above 1000 is capped.
                                NaturalFreq = 1 / (Samplesto63 * PhaseTime)

                                If NaturalFreq > 1000 Then NaturalFreq = 1000

                                ' Measured resistance (which takes into account all drivers and windings on the 2 phases
                                ' which are open as well as the series combination of the phases that are switched ON)
                                ' The MeasuredResistance is given by the ratio of Voltage to Current
                                ' The current is given by the sampled value of Amps divided by the scale factor since the PMAC
                                ' samples a voltage that's proportional to current.
                                MeasuredResistance = TestVoltage / (Math.Abs(AveragePeak) / ADCScaleFactor)

                                ' Measured Inductance
                                MeasuredInductance = MeasuredResistance / NaturalFreq

                                ' calculate the 2 gains assuming a 2.58 damping ratio for the current loop
                                ' can use the accompanying factors of 2 to get larger proportional gain or use the standard gain above
                                IKi = (PhaseTime * (((NaturalFreq * CLScaleFactor) * 2 * pi) ^ 2) * MeasuredInductance * System.Math.Sqrt(3) * 32767 / (8 * BrickDrive.BusVoltage * ADCScaleFactor))
                                ' can use the accompanying factors of 2 to get larger proportional gain or use the standard gain above
                                IKp = (32767 * ((5.6 * (NaturalFreq * CLScaleFactor) * 2 * pi * MeasuredInductance) - (MeasuredResistance)) / (4 * BrickDrive.BusVoltage * ADCScaleFactor))


                                CalculatedI161 = IKi
                                ' I176 takes at most 2 and I162 takes the rest. For example,
                                ' IKp=3.5 gives I176=2 and I162=1.5, while IKp=1.2 gives I176=1.2
                                ' and I162=0.
                                If IKp > 2 Then
                                    CalculatedI162 = IKp - 2
                                    CalculatedI176 = 2
                                Else
                                    CalculatedI162 = 0
                                    CalculatedI176 = IKp
                                End If


                                If Not implementRequested Then
                                    'send the new gains to the machine
                                    PmacDoc.GetResponseEx(Pmac, I161var & "=" & VB6.Format(CalculatedI161, "#0.00000000") & I176var & "=" & VB6.Format(CalculatedI176, "#0.000000") & I162var & "=" & VB6.Format(CalculatedI162, "#0.000000"), True, Buf, Sta)
                                    KiCText.Text = VB6.Format(CalculatedI161, "#0.0000000")
                                    Kp2CText.Text = VB6.Format(CalculatedI162, "#0.0000000")
                                    Kp1CText.Text = VB6.Format(CalculatedI176, "#0.0000000")
                                Else 'if the user asks for implementation of the gains.
                                    'Output gains
                                    KiCText.Text = VB6.Format(CalculatedI161, "#0.0000000")
                                    Kp2CText.Text = VB6.Format(CalculatedI162, "#0.0000000")
                                    Kp1CText.Text = VB6.Format(CalculatedI176, "#0.0000000")
                                    If PresentI161 = 0 And PresentI162 = 0 And PresentI176 = 0 Then
                                        PmacDoc.GetResponseEx(Pmac, I161var & "=" & VB6.Format(CalculatedI161, "#0.00000000") & I176var & "=" & VB6.Format(CalculatedI176, "#0.000000") & I162var & "=" & VB6.Format(CalculatedI162, "#0.000000"), True, Buf, Sta)
                                        KiPText.Text = VB6.Format(CalculatedI161, "#0.0000000")
                                        Kp2PText.Text = VB6.Format(CalculatedI162, "#0.0000000")
                                        Kp1PText.Text = VB6.Format(CalculatedI176, "#0.0000000")
                                        ImplementGains = False
                                        ImplCurLpGnsCommand.Text = "Revert to old Gains"
                                    End If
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

                    ' The commutation values are read back from the controller, so the label shows
                    ' what it holds rather than what was sent.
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
                    SettingLabel.Text = "The following I-Variables have been set for your commutation: Ix72=" & CStr(TempIx72) & " Ix70=" & CStr(TempIx70) & " Ix71=" & CStr(TempIx71) & " Ix29=" & CStr(TempIx29) & " Ix79=" & CStr(TempIx79)
                End If

' This point is reached by falling through after the test, whether or not it was aborted, and by
' Resume from BadError. Only the settings this method changed are written back; I7000, I7001 and
' I7004 were only read.
RestoreSettings:
                If AmplifierType = AmplifierClass.EIGHTAXES Then
                    For Counter1 = 0 To 7
                        ' The saved Short values are widened with CInt and written back motor by
                        ' motor, in the same order they were read.
                        PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)) & "=" & CStr(CInt(TempI100(Counter1))), True, Buf, Sta)
                    Next Counter1
                    For Counter1 = 0 To 7
                        PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1) & "=" & CStr(CInt(TempI101(Counter1))), True, Buf, Sta)
                    Next Counter1
                Else
                    For Counter1 = 0 To 3
                        PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1)) & "=" & CStr(CInt(TempI100(Counter1))), True, Buf, Sta)
                    Next Counter1
                    For Counter1 = 0 To 3
                        PmacDoc.GetResponseEx(Pmac, "I" & CStr(100 * (Counter1 + 1) + 1) & "=" & CStr(CInt(TempI101(Counter1))), True, Buf, Sta)
                    Next Counter1
                End If
                PmacDoc.GetResponseEx(Pmac, I5var & "=" & CStr(TempI5), True, Buf, Sta)
                PmacDoc.GetResponseEx(Pmac, I10var & "=" & CStr(TempI10), True, Buf, Sta)
                PmacDoc.GetResponseEx(Pmac, I7002var & "=" & CStr(TempI7002), True, Buf, Sta)
                ' The PLC program is emptied, so neither test script stays on the controller.
                PmacDoc.GetResponseEx(Pmac, "Open PLC " & CStr(BrickDrive.PLCNo1) & " Clear Close", True, Buf, Sta)
                ' On the normal path RestoreOnError is still True. It is False only after
                ' BadError, in which case the program ends once the settings are written back.
                If Not RestoreOnError Then End
                If Not TestAborted Then
                    StatusLabel.Text = "Voltage Test Successfully Finished. Please Exit this screen to return to the main Program."
                    StatusLabel.ForeColor = Color.Black
                    ' VTComplete needs all three checks: feedback, commutation and current loop.
                    If CurFeedbackClean And ComClean And CurLoopClean Then
                        VTComplete = True
                        MsgBox("Voltage Test Successfully Finished. Please Exit this screen to return to the main Program by pressing the Continue.. button.", MsgBoxStyle.OKOnly, "Voltage Test Successfully Finished.")
                    Else
                        VTComplete = False
                    End If
                End If
                AbortCommand.Enabled = False
                If VTComplete Then
                    OKCommand.Enabled = True
                End If
                ' The ccfe/4cfe write pair is sent a final time after the restore.
                If CurrentMotor < 5 Then
                    PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "ccfe", True, Resp, Status)
                    PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "4cfe", True, Resp, Status)
                Else
                    If AmplifierType = AmplifierClass.EIGHTAXES Then
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "ccfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "4cfe", True, Resp, Status)
                    End If
                End If
            End If
        End If
        ' This keeps the normal path out of the error handler.
        Exit Sub
BadError:
        ' As in StartCommand_Click, with the settings the test has changed written back first, once.
        If ExceptionWindowsCounter = 0 Then
            ' ExceptionWindowsCounter is set to 1 and never cleared here, so later errors skip
            ' this message.
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OKOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        ' RestoreOnError is cleared before Resume. An error during the restore then skips this
        ' branch and ends the program, instead of looping back into RestoreSettings.
        If RestoreOnError Then
            RestoreOnError = False
            Resume RestoreSettings
        End If
        End
    End Sub
End Class
