' Handles the frequency and save controls of the main setup form. Choosing a PWM rate writes I7000
' and I7100, rebuilds the phase and servo choice lists from the resulting frequency, and
' recomputes I10 from I7000, I7001 and I7002. Choosing a servo divider writes I7002, I7102 and I10
' using the PhaseFreq already held in BrickDrive. Both handlers act only while PmacOpenSuccess is
' True, and once a voltage test button is enabled they ask before discarding tuning progress.
' Saving generates a PLC program file, downloads it and issues a controller save, and any runtime
' error shows one message and ends the application.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub PWMFreqCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PWMFreqCombo.SelectedIndexChanged

        ' Any runtime error raised below, including an out-of-range combo index, jumps to
        ' ErrorExit, which ends the program.
        On Error GoTo ErrorExit
        If PmacOpenSuccess = True Then
            ' An enabled voltage test button on any of the eight axes means a frequency change now
            ' invalidates tuning; before that point the new index is applied without asking.
            If VoltageTestCommand(0).Enabled = True Or VoltageTestCommand(1).Enabled = True Or VoltageTestCommand(2).Enabled = True Or VoltageTestCommand(3).Enabled = True Or VoltageTestCommand(4).Enabled = True Or VoltageTestCommand(5).Enabled = True Or VoltageTestCommand(6).Enabled = True Or VoltageTestCommand(7).Enabled = True Then
                ' Answering No keeps the new frequency, and every axis's voltage test and
                ' phasing/PID buttons are disabled and relabelled so those steps must be redone.
                If MsgBox("You have chosen a different PWM frequency. You will have to retune your motors. If you wish to use different PWM frequencies for Axes 1-4 and Axes 5-8 you will have to use TurboSetup32Pro2. Do you wish to continue with your old frequency settings?", MsgBoxStyle.YesNo, "Information!") = MsgBoxResult.No Then
                    For Counter1 = 0 To 7
                        VoltageTestCommand(Counter1).Enabled = False
                        VoltageTestCommand(Counter1).Text = "Voltage Test Step Incomplete"
                        VoltageTestCommand(Counter1).BackColor = System.Drawing.SystemColors.Control
                        PhasingPIDCommand(Counter1).Enabled = False
                        PhasingPIDCommand(Counter1).Text = "Phasing and PID Step Incomplete"
                        PhasingPIDCommand(Counter1).BackColor = System.Drawing.SystemColors.Control
                    Next

                    MsgBox("Please confirm your feedback information to access the Voltage Tests.", MsgBoxStyle.OkOnly, "Information.")
                Else
                    ' Answering Yes restores the previous index, without this handler running for
                    ' it again, and returns before anything is written to the controller.
                    RemoveHandler PWMFreqCombo.SelectedIndexChanged, AddressOf PWMFreqCombo_SelectedIndexChanged
                    PWMFreqCombo.SelectedIndex = BrickDrive.OldPWMIndex
                    AddHandler PWMFreqCombo.SelectedIndexChanged, AddressOf PWMFreqCombo_SelectedIndexChanged
                    Exit Sub
                End If
            End If
            ' Recorded only after the change is accepted, so a later Yes answer reverts to this
            ' index.
            BrickDrive.OldPWMIndex = PWMFreqCombo.SelectedIndex
            ' Indexes 0 to 7 map to fixed I7000 values, and a lower value gives a higher PWM
            ' frequency through the formula below. For index 1, I7000 = 6527 gives 117964800 / (4
            ' * 6527 + 6) = 117964800 / 26114, about 4517.3 Hz.
            Select Case PWMFreqCombo.SelectedIndex
                Case 0
                    BrickDrive.I7000 = 13048
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                Case 1
                    BrickDrive.I7000 = 6527
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                Case 2
                    BrickDrive.I7000 = 4348
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                Case 3
                    BrickDrive.I7000 = 3261
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                Case 4
                    BrickDrive.I7000 = 2608
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                Case 5
                    BrickDrive.I7000 = 2173
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                Case 6
                    BrickDrive.I7000 = 1863
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                Case 7
                    BrickDrive.I7000 = 1630
                    UsrPWMFreqText.Visible = False
                    UsrPWMkHzLabel.Visible = False
                ' The user option leaves I7000 at its previous value and shows the frequency that
                ' value gives in kHz. It opens UserPWMDialog without waiting, so the writes below
                ' go out with the unchanged I7000.
                Case 8
                    UsrPWMFreqText.Text = VB6.Format((BrickDrive.PWMFreq / 1000), "#0.00")
                    UsrPWMFreqText.Visible = True
                    UsrPWMkHzLabel.Visible = True
                    UserPWMDialog.Show()
            End Select
            ' I7100 and I7000 receive the same value, so both axis groups run one PWM rate.
            PmacDoc.SetIVariableLong(Pmac, 7100, BrickDrive.I7000)
            PmacDoc.SetIVariableLong(Pmac, 7000, BrickDrive.I7000)
            BrickDrive.PWMFreq = 117964800 / (4 * BrickDrive.I7000 + 6)
            ' The current phase and servo dividers are read back from the controller so the
            ' rebuilt lists can reselect them.
            PmacDoc.GetIVariableLong(Pmac, 7001, 0, BrickDrive.I7001)
            PmacDoc.GetIVariableLong(Pmac, 7002, 3, BrickDrive.I7002)
            PhaseFreqCombo.Items.Clear()
            Counter1 = 0
            ' Phase choices are 2 * PWMFreq divided by 1 to 16, stopping early if a quotient would
            ' not exceed 10 Hz. At about 4517.3 Hz PWM the list runs 9.03kHz, 4.52kHz, 3.01kHz and
            ' so on, all 16 entries.
            BrickDrive.PhaseFreq = 2 * BrickDrive.PWMFreq
            Do While BrickDrive.PhaseFreq / (Counter1 + 1) > 10 And Counter1 < 16
                PhaseFreqCombo.Items.Insert(Counter1, VB6.Format((BrickDrive.PhaseFreq / (1000 * (Counter1 + 1))), "#0.00") + "kHz")
                Counter1 = Counter1 + 1
            Loop
            ' List position equals the divider value, so I7001 is used directly as the index; a
            ' value at or past the item count raises an error.
            PhaseFreqCombo.SelectedIndex = BrickDrive.I7001
            BrickDrive.PhaseFreq = 2 * BrickDrive.PWMFreq / (BrickDrive.I7001 + 1)
            ServoFreqCombo.Items.Clear()
            Counter1 = 0
            BrickDrive.ServoFreq = BrickDrive.PhaseFreq
            ' Servo choices divide the selected phase rate by 1 to 16, stopping once a quotient
            ' would not exceed 1 Hz.
            Do While BrickDrive.ServoFreq / (Counter1 + 1) > 1 And Counter1 < 16
                ServoFreqCombo.Items.Insert(Counter1, VB6.Format(BrickDrive.ServoFreq / (1000 * (Counter1 + 1)), "#0.00") + "kHz")
                Counter1 = Counter1 + 1
            Loop
            ' Setting this index after Items.Clear changes it from -1, so
            ' ServoFreqCombo_SelectedIndexChanged runs as well, with its own prompt check, and
            ' writes I7002, I7102 and I10 itself.
            ServoFreqCombo.SelectedIndex = BrickDrive.I7002
            BrickDrive.ServoFreq = BrickDrive.PhaseFreq / (BrickDrive.I7002 + 1)
            ' I10 = 640 * (2 * I7000 + 3) * (I7001 + 1) * (I7002 + 1) / 9, computed in Double and
            ' rounded by CInt. With I7000 = 6527, I7001 = 0 and I7002 = 3 this is 640 * 13057 * 4
            ' / 9 = 33425920 / 9, giving 3713991.
            BrickDrive.I10 = CInt(640.0# * (2.0# * BrickDrive.I7000 + 3.0#) * (BrickDrive.I7001 + 1.0#) * (BrickDrive.I7002 + 1.0#) / 9.0#)
            PmacDoc.SetIVariableLong(Pmac, 10, BrickDrive.I10)
            ' Among the fixed choices only indexes 5 to 7 (I7000 of 2173, 1863 or 1630) pass this
            ' test; index 5 gives about 13562 Hz PWM. The warning appears only when LoadFinished
            ' equals 1.
            If (BrickDrive.I7000 <= 2456) And (LoadFinished = 1) Then
                MsgBox("Considering the computation ability of PMAC, if you want to tune more than 4 motors, please set Phase Frequency<=20K and Servo Frequncey<=5K, else you will lose the communication from PMAC.", MsgBoxStyle.OkOnly, "Information.")
            End If
        End If

        Exit Sub
ErrorExit:
        ' ExceptionWindowsCounter limits the message to the first error; End then stops the whole
        ' application whether or not the message was shown.
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If

        End
    End Sub

    Private Sub SaveCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveCommand.Click

        On Error GoTo ErrorExit
        If PmacOpenSuccess = True Then
            ' All PLC programs 1 to 31 are cleared on the controller before the new one is
            ' downloaded.
            PmacDoc.GetResponseEx(Pmac, "OPEN PLC 1..31 CLEAR CLOSE", True, Resp, Status)
            ' File number 1 is opened in Output mode, so an earlier MotorControlWordsPLC.pmc in
            ' the application folder is overwritten; if number 1 is already open the call raises
            ' an error and ErrorExit ends the program.
            FileOpen(1, My.Application.Info.DirectoryPath + "\MotorControlWordsPLC.pmc", OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            ' The header is a semicolon comment line stamped with the current date and time.
            PrintLine(1, ";Test File Created by Module Control Words " & CStr(Today) & " " & CStr(TimeOfDay))
            PrintLine(1, "; Sample Motion Controls Ltd., A. Engineer")
            PrintLine(1, "DELGAT")
            PrintLine(1, "CLOSE")
            PrintLine(1, "OPEN PLC 1 CLEAR")
            ' Each generated While/EndWhile pair loops in the PLC as long as I6111 stays above
            ' zero. Its starting value is 1000, and then 100 before each axis, times 8388608
            ' divided by I10, so it depends on the I10 written by the frequency handlers.
            PrintLine(1, "I6111=" & 1000 & "*8388608/I10")
            PrintLine(1, "While (I6111>0)")
            PrintLine(1, "EndWhile")
            ' Each axis adds a pair of CMD lines writing to $78014 for axes 1 to 4 or $78114 for
            ' axes 5 to 8, with hex digit 8 to B picked by the axis's place in its group. For axis
            ' 3 with motor type 5 the lines are CMD"wx$78014,$fAcdfe" then CMD"wx$78014,$fA4dfe".
            For Counter2 As Short = 1 To 8
                PrintLine(1, "I6111=" & 100 & "*8388608/I10")
                PrintLine(1, "While (I6111>0)")
                PrintLine(1, "EndWhile")
                ' Motor type 5 gets the cd pair; every other type gets the cc pair.
                If MotorSpec(Counter2).MotorType = 5 Then
                    If Counter2 < 5 Then
                        PrintLine(1, "CMD" & Chr(34) & "wx$78014,$f" & Hex(8 + Counter2 - 1) & "cdfe" & Chr(34))
                        PrintLine(1, "CMD" & Chr(34) & "wx$78014,$f" & Hex(8 + Counter2 - 1) & "4dfe" & Chr(34))
                    Else
                        ' Axes 5 to 8 get CMD lines only on an eight-axis amplifier; otherwise
                        ' they contribute just their wait loop.
                        If AmplifierType = AmplifierClass.EIGHTAXES Then
                            PrintLine(1, "CMD" & Chr(34) & "wx$78114,$f" & Hex(8 + Counter2 - 5) & "cdfe" & Chr(34))
                            PrintLine(1, "CMD" & Chr(34) & "wx$78114,$f" & Hex(8 + Counter2 - 5) & "4dfe" & Chr(34))
                        End If
                    End If
                Else
                    If Counter2 < 5 Then
                        PrintLine(1, "CMD" & Chr(34) & "wx$78014,$f" & Hex(8 + Counter2 - 1) & "ccfe" & Chr(34))
                        PrintLine(1, "CMD" & Chr(34) & "wx$78014,$f" & Hex(8 + Counter2 - 1) & "4cfe" & Chr(34))
                    Else
                        If AmplifierType = AmplifierClass.EIGHTAXES Then
                            PrintLine(1, "CMD" & Chr(34) & "wx$78114,$f" & Hex(8 + Counter2 - 5) & "ccfe" & Chr(34))
                            PrintLine(1, "CMD" & Chr(34) & "wx$78114,$f" & Hex(8 + Counter2 - 5) & "4cfe" & Chr(34))
                        End If
                    End If
                End If
            Next Counter2
            ' The generated program ends by disabling PLC 1 and closing the buffer, and the file
            ' is closed before it is downloaded.
            PrintLine(1, "Dis PLC 1")
            PrintLine(1, "Close")
            FileClose(1)
            PmacDoc.DownloadFile(Pmac, My.Application.Info.DirectoryPath + "\MotorControlWordsPLC.pmc")
            ' The save command is sent only after the download has been issued.
            PmacDoc.PmacSave(Pmac, "save", Status)
            MsgBox("Save was completed Successfully", MsgBoxStyle.OkOnly, "Save Completed.")
        End If

        Exit Sub
ErrorExit:
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End
    End Sub

    Private Sub ServoFreqCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
    ServoFreqCombo.SelectedIndexChanged

        On Error GoTo ErrorExit
        If PmacOpenSuccess = True Then
            ' Same gate as the PWM handler: the prompt appears only once a voltage test button is
            ' enabled, and Yes restores OldServoIndex with the handler detached so it does not run
            ' again for that change.
            If VoltageTestCommand(0).Enabled = True Or VoltageTestCommand(1).Enabled = True Or VoltageTestCommand(2).Enabled = True Or VoltageTestCommand(3).Enabled = True Or VoltageTestCommand(4).Enabled = True Or VoltageTestCommand(5).Enabled = True Or VoltageTestCommand(6).Enabled = True Or VoltageTestCommand(7).Enabled = True Then
                If MsgBox("You have chosen a different Servo frequency. You will have to retune your motors. If you wish to use different Servo frequencies for Axes 1-4 and Axes 5-8 you will have to use TurboSetup32Pro2. Do you wish to continue with your old frequency settings?", MsgBoxStyle.YesNo, "Information!") = MsgBoxResult.No Then
                    For Counter1 = 0 To 7
                        VoltageTestCommand(Counter1).Enabled = False
                        VoltageTestCommand(Counter1).Text = "Voltage Test Step Incomplete"
                        VoltageTestCommand(Counter1).BackColor = System.Drawing.SystemColors.Control
                        PhasingPIDCommand(Counter1).Enabled = False
                        PhasingPIDCommand(Counter1).Text = "Phasing and PID Step Incomplete"
                        PhasingPIDCommand(Counter1).BackColor = System.Drawing.SystemColors.Control
                    Next
                    MsgBox("Please confirm your feedback information to access the Voltage Tests.", MsgBoxStyle.OkOnly, "Information.")
                Else
                    RemoveHandler ServoFreqCombo.SelectedIndexChanged, AddressOf ServoFreqCombo_SelectedIndexChanged
                    ServoFreqCombo.SelectedIndex = BrickDrive.OldServoIndex
                    AddHandler ServoFreqCombo.SelectedIndexChanged, AddressOf ServoFreqCombo_SelectedIndexChanged
                    Exit Sub
                End If
            End If
            ' Position in the servo list is the divider value, so the index becomes I7002
            ' directly, and ServoFreq is derived from the PhaseFreq already stored in BrickDrive.
            BrickDrive.OldServoIndex = ServoFreqCombo.SelectedIndex
            BrickDrive.I7002 = ServoFreqCombo.SelectedIndex
            BrickDrive.ServoFreq = BrickDrive.PhaseFreq / (BrickDrive.I7002 + 1)
            PmacDoc.SetIVariableLong(Pmac, 7002, BrickDrive.I7002)
            ' I7102 gets the same value so both groups share the servo divider, and I10 is
            ' recomputed with the current I7000 and I7001 exactly as in the PWM handler.
            PmacDoc.SetIVariableLong(Pmac, 7102, BrickDrive.I7002)
            BrickDrive.I10 = CInt(640.0# * (2.0# * BrickDrive.I7000 + 3.0#) * (BrickDrive.I7001 + 1.0#) * (BrickDrive.I7002 + 1.0#) / 9.0#)
            PmacDoc.SetIVariableLong(Pmac, 10, BrickDrive.I10)
        End If

        Exit Sub
ErrorExit:
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End
    End Sub

    Private Sub UsrPWMFreqText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UsrPWMFreqText.Click
    End Sub
End Class
