' Runs the setup form's startup, shutdown and amplifier fault polling against a motion controller
' reached through PmacDoc. Load asks whether the amplifier has four or eight axes, opens a device
' or falls back to dry run, and when connected writes initial settings, reads the clock variables
' and fills the PWM, phase and servo frequency lists from them. The shared flags AmplifierType and
' PmacOpenSuccess decide which axes are touched and whether any controller call happens at all, in
' Load, in the heartbeat timer that Load starts and in FormClosed. Each handler sends a runtime
' error to a label that shows one message and ends the program.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMain

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Order matters here: AmplifierType must be set before the connection block and the feedback
    ''' loop, because both skip axes 5 to 8 on four-axis units.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'startup subroutine
        On Error GoTo Critical_Error
        VoltageCheck = False
        InstrLabel.Text = "Instructions:" & vbCrLf & "First you must click on the Motor Info button that you wish to setup. Once you have provided sufficient information the next step will automaticaly become available. Every available step that has not been completed will be colored Red. As you complete each step the related button will be colored green and the next available step will be enabled. If you have already setup part of your system previously and you saved your setup file you can load the setup file from the File option."
        Suggestion.Text = "Suggestions:" & vbCrLf & "Suggested PWM frequency  is 9.04K for servo motors and 18.08K for steppers."
        NoteLabel.Text = ""
        Dim VoltMsgBoxResult As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Is this a 4-axis amplifier?", MsgBoxStyle.YesNo, "Attention!")

        If VoltMsgBoxResult = vbYes Then
            AmplifierType = AmplifierClass.FOURAXES
        Else
            AmplifierType = AmplifierClass.EIGHTAXES
        End If

        ' All eight rows are reset to red and disabled, even on four-axis units where rows 5 to 8
        ' are hidden later on the connected path. These controls are indexed 0 to 7, while
        ' BrickDrive and MotorSpec below use 1 to 8.
        For Counter1 = 0 To 7
            FlagCommand(Counter1).Enabled = False
            VoltageTestCommand(Counter1).Enabled = False
            PhasingPIDCommand(Counter1).Enabled = False
            FlagCommand(Counter1).Text = "Feedback Step Not Available"
            VoltageTestCommand(Counter1).Text = "Voltage Test Step Not Available"
            PhasingPIDCommand(Counter1).Text = "Phasing and PID Step Not Available"
            MotorImage(Counter1).Text = "Motor Info. Step Incomplete"
            MotorImage(Counter1).BackColor = Color.Red
        Next Counter1

        Dim IsItBackground As Boolean
        ' PmacSelectSuccess and PmacOpenSuccess are read after these calls to pick the path.
        ' Declining dry run at either prompt reaches End, which stops the whole program at once.
        Call PmacDoc.SelectDevice(Me.Handle.ToInt32, Pmac, PmacSelectSuccess)
        If PmacSelectSuccess Then
            Call PmacDoc.Open(Pmac, PmacOpenSuccess)

            If PmacOpenSuccess = False Then
                VoltMsgBoxResult = MsgBox("The Device you selected is not communicating. Do you wish to run in Dry Run mode?", MsgBoxStyle.YesNo, "Dry Run?")
                If VoltMsgBoxResult = vbYes Then
                    DryRun = True
                    ' Forcing this flag False makes every later controller call skip itself in dry
                    ' run, including the heartbeat polling and the writes on close.
                    PmacOpenSuccess = False
                Else
                    End
                End If
            Else
                DryRun = False
            End If
        Else
            VoltMsgBoxResult = MsgBox("You did not select a Device. Do you wish to run in Dry Run mode?", MsgBoxStyle.YesNo, "Dry Run?")
            If VoltMsgBoxResult = vbYes Then
                DryRun = True
                PmacOpenSuccess = False
            Else
                End
            End If
        End If
        ' Cleared first so that in dry run the model stays blank; it is only filled on the
        ' connected path.
        BrickDrive.ModelNumber = ""

        If PmacOpenSuccess Then

            Call PmacDoc.DPRBackground(Pmac, 0, 0, 0, IsItBackground)

            Call PmacDoc.GetPmacType(Pmac, PmacType)

            ' Four fixed writes go to $78014; the same four go to $78114 only on eight-axis units.
            ' Each call overwrites Resp and Status.
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$f8ccfe", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$f9ccfe", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$faccfe", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$fbccfe", True, Resp, Status)

            If AmplifierType = AmplifierClass.EIGHTAXES Then
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$f8ccfe", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$f9ccfe", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$faccfe", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$fbccfe", True, Resp, Status)
            End If

            ' A second set of four writes follows the same pattern, again reaching $78114 only
            ' when eight axes are present.
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$f84cfe", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$f94cfe", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$fa4cfe", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "wx$78014,$fb4cfe", True, Resp, Status)

            If AmplifierType = AmplifierClass.EIGHTAXES Then
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$f84cfe", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$f94cfe", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$fa4cfe", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "wx$78114,$fb4cfe", True, Resp, Status)
            End If


            ' Each present motor's Ix24 is ORed with $800000, so that bit is set and the other
            ' bits keep their current values.
            Call PmacDoc.GetResponseEx(Pmac, "i124=i124|$800000", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "i224=i224|$800000", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "i324=i324|$800000", True, Resp, Status)
            Call PmacDoc.GetResponseEx(Pmac, "i424=i424|$800000", True, Resp, Status)

            If AmplifierType = AmplifierClass.EIGHTAXES Then
                Call PmacDoc.GetResponseEx(Pmac, "i524=i524|$800000", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "i624=i624|$800000", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "i724=i724|$800000", True, Resp, Status)
                Call PmacDoc.GetResponseEx(Pmac, "i824=i824|$800000", True, Resp, Status)
            End If

            Call PmacDoc.SetIVariableLong(Pmac, 7006, &HFFFFFE)
            Call PmacDoc.SetIVariableLong(Pmac, 7106, &HFFFFFE)
            Call PmacDoc.GetControlResponseEx(Pmac, 11, Resp, Status)

            BrickDrive.ModelNumber = "GEO-Brick Low Voltage"
            ModelLabel.Text = BrickDrive.ModelNumber
            MotorFrame(0).Visible = True
            MotorFrame(1).Visible = True
            MotorFrame(2).Visible = True
            MotorFrame(3).Visible = True

            If AmplifierType = AmplifierClass.EIGHTAXES Then
                MotorFrame(4).Visible = True
                MotorFrame(5).Visible = True
                MotorFrame(6).Visible = True
                MotorFrame(7).Visible = True
            Else
                MotorFrame(4).Visible = False
                MotorFrame(5).Visible = False
                MotorFrame(6).Visible = False
                MotorFrame(7).Visible = False
            End If

            ' Defaults are filled for all eight motors, even on four-axis units.
            For Counter1 = 1 To 8
                BrickDrive.PeakCurrent(Counter1) = 15 'Px11
                BrickDrive.RatedCurrent(Counter1) = 5 'Px11
                BrickDrive.FRC(Counter1) = 33.7 'Ix69-70
            Next Counter1

            ClearFault.Enabled = False
            ' The heartbeat is started only here, so in dry run no amplifier fault polling ever
            ' runs.
            HeartBTimer.Enabled = True


            Call InitMotSpecs()

            Call PmacDoc.SetIVariableLong(Pmac, 7006, &HFFFFFE)
            Call PmacDoc.SetIVariableLong(Pmac, 7106, &HFFFFFE)
            ' These reads fill the BrickDrive fields that the frequency formulas below depend on.
            Call PmacDoc.GetIVariableLong(Pmac, 7000, 6527, BrickDrive.I7000)
            Call PmacDoc.GetIVariableLong(Pmac, 7001, 0, BrickDrive.I7001)
            Call PmacDoc.GetIVariableLong(Pmac, 7002, 3, BrickDrive.I7002)
            Call PmacDoc.GetIVariableLong(Pmac, 7004, 15, BrickDrive.I7004)
            Call PmacDoc.GetIVariableLong(Pmac, 7006, &H3FFFFF, BrickDrive.I7006)
            Call PmacDoc.GetIVariableLong(Pmac, 10, 3713991, BrickDrive.SavedI10)

            ' Worked example: with I7000 = 6527 the divisor is 4*6527+6 = 26114, so PWMFreq is
            ' 117964800/26114, about 4517.3 Hz.
            BrickDrive.PWMFreq = 117964800 / ((4 * BrickDrive.I7000) + 6) 'Ix00

            ' Worked example: with I7000 = 6527, I7001 = 0 and I7002 = 3 this gives
            ' 640*13057*1*4/9, about 3713991.1, the same figure passed when reading I10 above.
            BrickDrive.I10 = 640.0 * (2.0 * BrickDrive.I7000 + 3.0) * _
            (BrickDrive.I7001 + 1.0) * (BrickDrive.I7002 + 1.0) / 9.0 'Ix10
            BrickDrive.BusVoltage = 24 'Px97
            BusVoltText.Text = BrickDrive.BusVoltage

            ' Item n reads 2.26*(n+1) kHz, so the eight entries run from 2.26kHz to 18.08kHz, with
            ' "User.." added as the ninth.
            PWMFreqCombo.Items.Clear()
            For Counter1 = 0 To 7
                Call PWMFreqCombo.Items.Insert(Counter1, 2.26 * (Counter1 + 1) & "kHz") 'fill PWMFreqCombo box without Users
            Next Counter1
            Call PWMFreqCombo.Items.Insert(8, "User..")

            ' Index 3 selects the fourth entry, 2.26*4 = 9.04kHz.
            PWMFreqCombo.SelectedIndex = 3 'Ix00(Note:Index should be plus 1)

            ' Phase freq calcs

            PhaseFreqCombo.Items.Clear()
            Counter1 = 0
            ' Item n shows PhaseFreq divided by n+1, in kHz with two decimals. The loop stops at
            ' 16 entries or once the quotient is no longer above 10 Hz. With PWMFreq near 4517.3
            ' Hz, PhaseFreq is about 9034.6 Hz and all 16 entries appear: 9.03kHz, 4.52kHz, and so
            ' on.
            BrickDrive.PhaseFreq = 2 * BrickDrive.PWMFreq 'Ix01
            While (BrickDrive.PhaseFreq / (Counter1 + 1)) > 10 And Counter1 < 16
                'fill PhaseFreqCombo box
                Call PhaseFreqCombo.Items.Insert(Counter1, VB6.Format((BrickDrive.PhaseFreq / (1000 * (Counter1 + 1))), "#0.00") & "kHz")
                Counter1 = Counter1 + 1
            End While

            ' The list index equals the divisor minus one, so I7001 selects the entry whose
            ' divisor is I7001+1. The next line recomputes PhaseFreq with that same divisor.
            PhaseFreqCombo.SelectedIndex = BrickDrive.I7001
            BrickDrive.PhaseFreq = 2 * BrickDrive.PWMFreq / (BrickDrive.I7001 + 1)

            ' Servo freq calcl
            ServoFreqCombo.Items.Clear()
            Counter1 = 0
            BrickDrive.ServoFreq = BrickDrive.PhaseFreq 'Ix02
            ' The servo list repeats the pattern on the chosen phase frequency, with a 1 Hz floor
            ' and at most 16 entries.
            While BrickDrive.ServoFreq / (Counter1 + 1) > 1 And Counter1 < 16
                'fill ServoFreqCombo box
                Call ServoFreqCombo.Items.Insert(Counter1, VB6.Format((BrickDrive.ServoFreq / (1000 * (Counter1 + 1))), "#0.00") & "kHz")
                Counter1 = Counter1 + 1
            End While

            ServoFreqCombo.SelectedIndex = BrickDrive.I7002

            ' Worked example: PhaseFreq about 9034.6 Hz with I7002 = 3 gives ServoFreq of about
            ' 2258.6 Hz.
            BrickDrive.ServoFreq = BrickDrive.PhaseFreq / (BrickDrive.I7002 + 1)
            ' Cleared so that closing the form writes SavedI10 back only if other code sets this
            ' flag.
            RestoreI10 = False

        Else
            ' Dry run fills fixed lists. PWM index 1 shows 4.52kHz, the phase and servo lists both
            ' divide 9.04kHz by 1 to 16, and servo index 3 shows 9.04/4 = 2.26kHz.
            PWMFreqCombo.Items.Clear()
            For Counter1 = 0 To 7
                PWMFreqCombo.Items.Insert(Counter1, 2.26 * (Counter1 + 1) & "kHz") 'fill PWMFreqCombo box without Users
            Next Counter1
            Call PWMFreqCombo.Items.Insert(8, "User..")
            PWMFreqCombo.SelectedIndex = 1

            PhaseFreqCombo.Items.Clear()
            For Counter1 = 0 To 15
                'fill PhaseFreqCombo box
                Call PhaseFreqCombo.Items.Insert(Counter1, VB6.Format((9.04 / (Counter1 + 1)), "#0.00") & "kHz")
            Next Counter1

            PhaseFreqCombo.SelectedIndex = 0

            ' Servo freq calcl
            ServoFreqCombo.Items.Clear()
            For Counter1 = 0 To 15
                'fill ServoFreqCombo box
                Call ServoFreqCombo.Items.Insert(Counter1, VB6.Format((9.04 / (Counter1 + 1)), "#0.00") & "kHz")
            Next Counter1

            ServoFreqCombo.SelectedIndex = 3
        End If

        ' Both tables are initialized before the lookups below; InitializeTable receives PmacDoc
        ' on both paths, dry run included.
        ECT.EEntryTable.Initialize()
        ECT.EMotorFbEntryTable.Initialize()
        ECT.InitializeTable(PmacDoc)

        ' Motors 5 to 8 are skipped on four-axis units. Row Counter1-1 of EMotorFbEntryTable
        ' belongs to motor Counter1, and its feedback entry numbers are 1-based, hence the extra
        ' -1. A channel of 0 falls back to the motor's own number.
        For Counter1 = 1 To 8
            If AmplifierType = AmplifierClass.EIGHTAXES Or Counter1 < 5 Then
                ' Worked example: for motor 3 with VelocityFeedbackEntry 2, row 1 of EEntryTable
                ' is read; if its Channel is 0, VelEncChan becomes 3.
                If ECT.EEntryTable.Rows(ECT.EMotorFbEntryTable.Rows(Counter1 - 1).VelocityFeedbackEntry - 1).Channel = 0 Then
                    MotorSpec(Counter1).VelEncChan = Counter1
                Else
                    MotorSpec(Counter1).VelEncChan = ECT.EEntryTable.Rows(ECT.EMotorFbEntryTable.Rows(Counter1 - 1).VelocityFeedbackEntry - 1).Channel
                End If

                If ECT.EEntryTable.Rows(ECT.EMotorFbEntryTable.Rows(Counter1 - 1).PositionFeedbackEntry - 1).Channel = 0 Then
                    MotorSpec(Counter1).PosEncChan = Counter1
                Else
                    MotorSpec(Counter1).PosEncChan = ECT.EEntryTable.Rows(ECT.EMotorFbEntryTable.Rows(Counter1 - 1).PositionFeedbackEntry - 1).Channel
                End If

                If ECT.EMotorFbEntryTable.Rows(Counter1 - 1).CommutationChannel = 0 Then
                    MotorSpec(Counter1).ComEncChan = Counter1
                Else
                    MotorSpec(Counter1).ComEncChan = ECT.EMotorFbEntryTable.Rows(Counter1 - 1).CommutationChannel
                End If
            End If
        Next Counter1

        CopyMotorCommand.Enabled = False
        ' Set only after every step above has run without error.
        LoadFinished = 1
        Exit Sub

' The message is shown only while ExceptionWindowsCounter is 0, and End then terminates the
' program whatever the counter holds.
Critical_Error:

        If ExceptionWindowsCounter = 0 Then
            Call MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OKOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If

        End
    End Sub

    ''' <summary>
    ''' Controller calls run only if the device was opened. I10 is restored only when RestoreI10 is
    ''' set, and I7006 is written before the connection is closed.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Closing Form

        On Error GoTo Critical_Error

        If PmacOpenSuccess Then
            If RestoreI10 Then
                Call PmacDoc.SetIVariableLong(Pmac, 10, BrickDrive.SavedI10)
            End If
            Call PmacDoc.SetIVariableLong(Pmac, 7006, &HFFFFFE)
            Call PmacDoc.Close(Pmac)
        End If

        Dim i As Short
        ' The loop runs from the last open form down to index 1, since closing a form removes it
        ' from OpenForms and shifts the later indexes. Index 0 is left open.
        For i = System.Windows.Forms.Application.OpenForms.Count - 1 To 1 Step -1
            Call System.Windows.Forms.Application.OpenForms.Item(i).Close()
        Next i

        Exit Sub

Critical_Error:

        If ExceptionWindowsCounter = 0 Then
            Call MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OKOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If

        End
    End Sub

    ''' <summary>
    ''' Runs only after Load has enabled the timer on the connected path, and does nothing while
    ''' PmacOpenSuccess is False.
    ''' </summary>
    Private Sub HeartBTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HeartBTimer.Tick
        'this timer triggers every 500 ms and checks for Amplifier Faults
        On Error GoTo Critical_Error

        If PmacOpenSuccess Then
            ' OLE colors are BGR, so 255 is pure red and &HFFFFFF is white. Each tick swaps
            ' between the two, which makes the dot blink while polling runs.
            If ColorTranslator.ToOle(DotLine1.BackColor) = 255 Then
                DotLine1.BackColor = ColorTranslator.FromOle((&HFFFFFF))
            Else
                DotLine1.BackColor = ColorTranslator.FromOle(&HFF)
            End If

            Dim ActiveAmpList As String 'V0.2
            Dim ActiveAmpCount As Boolean 'V0.2
            ActiveAmpList = "" 'V0.2
            ActiveAmpCount = False 'V0.2

            If AmplifierType = AmplifierClass.EIGHTAXES Then
                For Counter1 = 1 To 8
                    If Counter1 < 5 Then
                        ' Because & binds more loosely than +, the address is summed before it is
                        ' joined. For example, axis 3 sends "rx:491536".
                        Call PmacDoc.GetResponseEx(Pmac, "rx:" & 491520 + (Counter1 - 1) * 8, True, Resp, Status)
                    Else
                        ' Axes 5 to 8 use the second base and restart the offset, e.g. axis 5
                        ' reads 491776, its Ix25.
                        Call PmacDoc.GetResponseEx(Pmac, "rx:" & 491776 + (Counter1 - 5) * 8, True, Resp, Status)
                    End If
                    ' Masking with &H8000 and dividing by &H8000 leaves 1 when bit 15 is set and 0
                    ' when it is clear. A reply that CInt cannot convert raises an error and goes
                    ' to Critical_Error.
                    BrickDrive.AmpCode(Counter1) = (CInt(Resp) And &H8000) / &H8000
                    If BrickDrive.AmpCode(Counter1) = 1 Then AmpFltDisplay(Counter1, BrickDrive.AmpCode(Counter1))
                    ' New faults are only gathered while Clear Fault is disabled and no fault box
                    ' is pending, so one fault is not reported on every tick. While a modal box has
                    ' the form disabled, Clear Fault reads disabled too, so none is gathered then.
                    If BrickDrive.AmpCode(Counter1) = 1 And ClearFault.Enabled = False And Me.Enabled And AmpErrorMsgBoxCounter = 0 Then
                        ActiveAmpList = ActiveAmpList + "Axis" + CStr(Counter1) + ","
                        ActiveAmpCount = True
                    End If
                    If Counter1 = 8 And ActiveAmpCount = True Then
                        AmpErrorMsgBoxCounter = 1
                    End If
                Next Counter1
            Else
                For Counter1 = 1 To 4
                    Call PmacDoc.GetResponseEx(Pmac, "rx:" & 491520 + (Counter1 - 1) * 8, True, Resp, Status)
                    BrickDrive.AmpCode(Counter1) = (CInt(Resp) And &H8000) / &H8000
                    If BrickDrive.AmpCode(Counter1) = 1 Then AmpFltDisplay(Counter1, BrickDrive.AmpCode(Counter1))
                    If BrickDrive.AmpCode(Counter1) = 1 And ClearFault.Enabled = False And Me.Enabled And AmpErrorMsgBoxCounter = 0 Then
                        ActiveAmpList = ActiveAmpList + "Axis" + CStr(Counter1) + ","
                        ActiveAmpCount = True
                    End If
                    If Counter1 = 4 And ActiveAmpCount = True Then
                        AmpErrorMsgBoxCounter = 1
                    End If
                Next Counter1
            End If

            ' MsgBox blocks until OK is pressed, so AmpErrorMsgBoxResult is vbOK by the next
            ' check. The listed axes each carry a trailing comma, such as "Axis1,Axis3,".
            If ActiveAmpCount = True Then
                AmpErrorMsgBoxCounter = 1
                AmpErrorMsgBoxResult = MsgBox("Amplifier Fault Error on" + ActiveAmpList + ", please check the error message on Amplifier.  If you are doing voltage test or open loop test, please decrease the related testing voltage or current and the error message will be clear automatically. In other cases, you need click the "" Clear Fault"" botton to clear the error manually", MsgBoxStyle.OKOnly, "Error!")
                ClearFault.BackColor = Color.Magenta
            End If

            ' Right after the box this condition holds, so Clear Fault becomes enabled and the
            ' counter returns to 0. From then on, no new fault box is gathered while Clear Fault
            ' stays enabled.
            If AmpErrorMsgBoxResult = vbOK And AmpErrorMsgBoxCounter = 1 Then
                ClearFault.Enabled = True
                AmpErrorMsgBoxCounter = 0
            End If
        End If

        Exit Sub

Critical_Error:

        ' The timer is stopped before the modal box so that further ticks do not reach this
        ' handler while the message is open.
        If ExceptionWindowsCounter = 0 Then
            HeartBTimer.Enabled = False
            Call MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OKOnly, "Critical Error!")
        End If

        End
    End Sub

    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        ' The second argument 1 shows frmAbout modally, with this form as owner.
        VB6.ShowForm(frmAbout, 1, Me)
    End Sub

    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        ' Closing raises FormClosed, which performs the controller cleanup above.
        Me.Close()
    End Sub

    Public Sub mnuFileDownldConfigMnu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileDownldConfigMnu.Click
        MsgBox("Add 'mnuFileDownldConfigMnu_Click' code.")
    End Sub

    Public Sub mnuFileUploadConfigMnu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileUploadConfigMnu.Click
        MsgBox("Add 'mnuFileUploadConfigMnu_Click' code.")
    End Sub
End Class
