' Handles the main form's project menu, per-motor step buttons and phase frequency choice. Loading
' and saving move the shared MotorSpec array to and from a .sup file as consecutive binary
' records: eight records or four, depending on AmplifierType. Clicking a motor's image resets that
' motor's later step buttons and opens the motor information dialog prefilled from MotorSpec. The
' phasing step runs its own dialog and may follow with Hall calibration. Changing the phase
' frequency writes controller I-variables, rebuilds the servo frequency list and recomputes I10;
' controller errors in these two handlers end the application after one message.
Option Strict Off
Option Explicit On
Imports PCOMMSERVERLib
Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Records are read back in the same order the save handler writes them and are not checked. A
    ''' file saved for the other axis count therefore loads shifted records or drops into the error
    ''' branch.
    ''' </summary>
    Public Sub mnuLoadProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLoadProject.Click
        On Error GoTo JUMP
        dlgCommonDialogOpen.Title = "Load Details about your Controller and Motors."
        dlgCommonDialogSave.Title = "Load Details about your Controller and Motors."
        dlgCommonDialogOpen.Filter = "Setup Project Files (*.sup)|*.sup;|All Files(*.*)|*.*"
        dlgCommonDialogSave.Filter = "Setup Project Files (*.sup)|*.sup;|All Files(*.*)|*.*"
        Dim nResponse As System.Windows.Forms.DialogResult
        nResponse = dlgCommonDialogOpen.ShowDialog()
        ' This notice appears after the dialog closes, even when the user cancelled it.
        MsgBox("Please make sure that you have saved your project file with the same model of Geo Brick Drive before loading.", MsgBoxStyle.OkOnly, "Information.")
        ' A confirmed dialog and a non-empty name are both required; on cancel the handler goes to
        ' Exit Sub without touching MotorSpec.
        If nResponse = System.Windows.Forms.DialogResult.OK And Len(dlgCommonDialogOpen.FileName) > 0 Then
            ' The file number is fixed at 1, so the error branch can close it without tracking
            ' whether the open succeeded.
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Binary, OpenAccess.Read)
            ' Eight-axis drives fill MotorSpec(1) to (8), others (1) to (4), and any higher
            ' records stay as they were. The Loop While test comes after the body, so record 1 is
            ' always read.
            If AmplifierType = AmplifierClass.EIGHTAXES Then
                Counter2 = 1
                Do
                    FileGet(1, MotorSpec(Counter2))
                    Counter2 = Counter2 + 1
                Loop While Counter2 <= 8
            Else
                Counter2 = 1
                Do
                    FileGet(1, MotorSpec(Counter2))
                    Counter2 = Counter2 + 1
                Loop While Counter2 <= 4
            End If
            FileClose(1)
        End If
        Exit Sub
JUMP:
        ' On a failure partway through, the records read so far stay in MotorSpec.
        FileClose(1)
        MsgBox("An error has occured in loading your project file. Please make sure that you have saved your project file with the same model of Geo Brick Drive before loading.", MsgBoxStyle.OkOnly, "Error.")
    End Sub
    Public Sub mnuOptionsMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsMenu.Click
        ' Style 1 shows the options form modally, owned by this form.
        VB6.ShowForm(frmOptions, 1, Me)
    End Sub
    ''' <summary>
    ''' Mirrors the load handler: MotorSpec(1..8) or (1..4) is written with FilePut as back-to-back
    ''' records, so a file holds nothing but the records for one axis count.
    ''' </summary>
    Public Sub mnuSaveProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveProject.Click
        On Error GoTo JUMP
        dlgCommonDialogSave.Title = "Save Details about your Controller and Motors."
        dlgCommonDialogSave.Filter = "Setup Project Files (*.sup)|*.sup;|All Files(*.*)|*.*"
        Dim nResponse As System.Windows.Forms.DialogResult
        nResponse = dlgCommonDialogSave.ShowDialog()
        If nResponse = System.Windows.Forms.DialogResult.OK And Len(dlgCommonDialogSave.FileName) > 0 Then
            FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Binary, OpenAccess.Write)
            If AmplifierType = AmplifierClass.EIGHTAXES Then
                Counter2 = 1
                Do
                    FilePut(1, MotorSpec(Counter2))
                    Counter2 = Counter2 + 1
                Loop While Counter2 <= 8
            Else
                Counter2 = 1
                Do
                    FilePut(1, MotorSpec(Counter2))
                    Counter2 = Counter2 + 1
                Loop While Counter2 <= 4
            End If
            FileClose(1)
        End If
        Exit Sub
JUMP:
        FileClose(1)
        MsgBox("An error has occured in saving your project file.", MsgBoxStyle.OkOnly, "Error.")
    End Sub
    Private Sub ModelLabel_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModelLabel.DoubleClick
        ' The information form is shown modeless, so the main form stays usable.
        InformationForm.Show()
    End Sub
    Private Sub MotorImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotorImage.Click
        ' Confirmation is asked only while the bus voltage field reads exactly "24" and nothing
        ' has been confirmed yet; any other value counts as confirmed. A No answer leaves
        ' VoltageCheck False, so nothing below runs and the user can correct the field first.
        If BusVoltText.Text = CStr(24) And Not VoltageCheck Then
            VoltageCheckMsgBoxResult = MsgBox("Is Bus Voltage 24 Volts? If not, input the right value.", MsgBoxStyle.YesNo, "Attention")
        Else
            VoltageCheck = True
        End If
        If VoltageCheckMsgBoxResult = MsgBoxResult.Yes Then VoltageCheck = True
        If VoltageCheck = True Then
            ' GetIndex gives the zero-based position of the clicked image in the control array,
            ' while MotorSpec and CurrentMotor are one-based: the third image gives Index 2 and
            ' motor 3.
            Dim Index As Short = MotorImage.GetIndex(eventSender)
            fMIF = New MotorInfoForm()
            CurrentMotor = Index + 1
            ' Re-entering motor info invalidates the later steps. This motor's info button turns
            ' red, and its feedback, voltage test and phasing buttons are disabled and given the
            ' neutral color taken from CopyMotorCommand.
            fMainForm.MotorImage(Index).Enabled = True
            fMainForm.MotorImage(Index).Text = "Motor Info Step Incompleted"
            fMainForm.MotorImage(Index).BackColor = System.Drawing.Color.Red
            fMainForm.FlagCommand(Index).Enabled = False
            fMainForm.FlagCommand(Index).Text = "Feedback Step Incomplete"
            fMainForm.FlagCommand(Index).BackColor = CopyMotorCommand.BackColor
            fMainForm.VoltageTestCommand(Index).Enabled = False
            fMainForm.VoltageTestCommand(Index).Text = "Voltage Test Step Incomplete"
            fMainForm.VoltageTestCommand(Index).BackColor = CopyMotorCommand.BackColor
            fMainForm.PhasingPIDCommand(Index).Enabled = False
            ' One phasing button serves every motor type, and only its label changes: type 5 reads
            ' as jogging, type 4 as open loop test, any other as phasing and PID.
            If MotorSpec(Index + 1).MotorType = 5 Then
                fMainForm.PhasingPIDCommand(Index).Text = "Jogging Step Incomplete"
                fMainForm.PhasingPIDCommand(Index).BackColor = CopyMotorCommand.BackColor
            Else
                If MotorSpec(Index + 1).MotorType = 4 Then
                    fMainForm.PhasingPIDCommand(Index).Text = "Open Loop Test Step Incomplete"
                Else
                    fMainForm.PhasingPIDCommand(Index).Text = "Phasing and PID Step Incomplete"
                End If
                fMainForm.PhasingPIDCommand(Index).BackColor = CopyMotorCommand.BackColor
            End If
            fMIF.Text = "Motor #" & Index + 1 & " Information"
            ' MotorType is used directly as the combo index, so stored type values follow the
            ' combo's item order.
            fMIF.MotorTypeCombo.SelectedIndex = MotorSpec(Index + 1).MotorType
            fMIF.RatedCurrentText.Text = VB6.Format(MotorSpec(Index + 1).RatedCurrent, "#0.00")
            fMIF.PeakCurrentText.Text = VB6.Format(MotorSpec(Index + 1).PeakCurrent, "#0.00")
            fMIF.TimePeakIText.Text = VB6.Format(MotorSpec(Index + 1).TimeForPeak, "#0.00")
            fMIF.VoltText.Text = VB6.Format(MotorSpec(Index + 1).Voltage, "#0.00")
            fMIF.ResistanceText.Text = VB6.Format(MotorSpec(Index + 1).Resistance, "#0.00")
            ' InorMM picks which option button in the InMMOption array is checked, so it must be a
            ' valid index into that array.
            fMIF.InMMOption(MotorSpec(Index + 1).InorMM).Checked = True
            fMIF.IPPText.Text = VB6.Format(MotorSpec(Index + 1).DistPerPP, "#0.00")
            ' The stored pole value is doubled for display: 4 shows "8", and zero or negative
            ' shows "0".
            If MotorSpec(Index + 1).NumPoles > 0 Then fMIF.PolesText.Text = VB6.Format(MotorSpec(Index + 1).NumPoles * 2, "#0") Else fMIF.PolesText.Text = "0"
            fMIF.InductanceText.Text = VB6.Format(MotorSpec(Index + 1).Inductance, "#0.00")
            fMIF.RotorConstText.Text = VB6.Format(MotorSpec(Index + 1).RotorTC, "#0.00")

            ' The dialog is modal, so this handler waits at ShowDialog until the user closes it.
            CopyMotorCommand.Enabled = True
            fMIF.ShowDialog()
        End If
    End Sub
    Private Sub PhaseFreqCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PhaseFreqCombo.SelectedIndexChanged
        On Error GoTo PhaseFreqHandler
        If PmacOpenSuccess Then
            ' The prompt appears only if at least one motor has reached the voltage test stage;
            ' otherwise the new frequency is applied without asking.
            If VoltageTestCommand(0).Enabled Or VoltageTestCommand(1).Enabled Or VoltageTestCommand(2).Enabled Or VoltageTestCommand(3).Enabled Or VoltageTestCommand(4).Enabled Or VoltageTestCommand(5).Enabled Or VoltageTestCommand(6).Enabled Or VoltageTestCommand(7).Enabled Then
                ' Answering No discards old tuning: the voltage test and phasing buttons of all
                ' eight motors are reset, then execution falls through to apply the new frequency.
                If MsgBox("You have chosen a different Phase frequency. You will have to retune your motors. If you wish to use different Phase frequencies for Axes 1-4 and Axes 5-8 you will have to use TurboSetup32Pro2. Do you wish to continue with your old frequency settings?", MsgBoxStyle.YesNo, "Information!") = MsgBoxResult.No Then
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
                    ' Answering Yes restores the previous selection. The handler is detached while
                    ' SelectedIndex is set, so the revert does not re-enter this method and prompt
                    ' again.
                    RemoveHandler PhaseFreqCombo.SelectedIndexChanged, AddressOf PhaseFreqCombo_SelectedIndexChanged
                    PhaseFreqCombo.SelectedIndex = BrickDrive.OldPhaseIndex
                    AddHandler PhaseFreqCombo.SelectedIndexChanged, AddressOf PhaseFreqCombo_SelectedIndexChanged
                    Exit Sub
                End If
            End If

            ' The current I7002 is read first so the existing servo divider can be kept if it
            ' still fits the rebuilt list.
            PmacDoc.GetIVariableLong(Pmac, 7002, 3, BrickDrive.I7002)
            BrickDrive.I7001 = PhaseFreqCombo.SelectedIndex
            BrickDrive.OldPhaseIndex = CShort(PhaseFreqCombo.SelectedIndex)
            ' With PWMFreq 10000 and index 1: 2 * 10000 / 2 = 10000.
            BrickDrive.PhaseFreq = 2 * BrickDrive.PWMFreq / (BrickDrive.I7001 + 1)
            ' The same divider goes to 7001 and 7101, and below to 7002 and 7102, so both axis
            ' groups get identical settings.
            PmacDoc.SetIVariableLong(Pmac, 7001, BrickDrive.I7001)
            PmacDoc.SetIVariableLong(Pmac, 7101, BrickDrive.I7001)
            ServoFreqCombo.Items.Clear()
            Counter1 = 0
            BrickDrive.ServoFreq = BrickDrive.PhaseFreq
            ' Entry n is PhaseFreq / (n + 1) shown in kHz; the list stops when the quotient falls
            ' to 1 or after 16 entries. With PhaseFreq 10000 it runs "10.00kHz", "5.00kHz",
            ' "3.33kHz" and on to 16 entries.
            Do While BrickDrive.ServoFreq / (Counter1 + 1) > 1 And Counter1 < 16
                ServoFreqCombo.Items.Insert(Counter1, VB6.Format(BrickDrive.ServoFreq / (1000 * (Counter1 + 1)), "#0.00") & "kHz")
                Counter1 = Counter1 + 1
            Loop
            ' A divider beyond the new list is clamped to the last entry and written back to 7002
            ' and 7102, so the controller matches the combo.
            If BrickDrive.I7002 > ServoFreqCombo.Items.Count - 1 Then
                BrickDrive.I7002 = ServoFreqCombo.Items.Count - 1
                PmacDoc.SetIVariableLong(Pmac, 7002, BrickDrive.I7002)
                PmacDoc.SetIVariableLong(Pmac, 7102, BrickDrive.I7002)
            End If
            ServoFreqCombo.SelectedIndex = BrickDrive.I7002
            ' With PhaseFreq 10000 and I7002 3, ServoFreq is 10000 / 4 = 2500.
            BrickDrive.ServoFreq = BrickDrive.PhaseFreq / (BrickDrive.I7002 + 1)
            ' With I7000, I7001 and I7002 all 0: 640 * 3 * 1 * 1 / 9 = 213.33, rounded by CInt to
            ' 213. With I7001 1 and I7002 3: 640 * 3 * 2 * 4 / 9 = 1706.67, giving 1707.
            BrickDrive.I10 = CInt(640 * (2 * BrickDrive.I7000 + 3) * (BrickDrive.I7001 + 1) * (BrickDrive.I7002 + 1) / 9)
            PmacDoc.SetIVariableLong(Pmac, 10, CInt(BrickDrive.I10))
        End If
        Exit Sub
PhaseFreqHandler:
        ' The counter keeps the message to one showing; End then terminates the application either
        ' way.
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End
    End Sub
    Private Sub PhasingPIDCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PhasingPIDCommand.Click
        ' Index is zero-based, so motor numbers below add 1.
        Dim Index As Short = PhasingPIDCommand.GetIndex(eventSender)
        On Error GoTo PhasingPIDHandler
        CurrentMotor = Index + 1
        ' Step4Finish is cleared before the dialog opens, so only the phasing dialog setting it
        ' counts as completion. If it stays False, the tuning and Hall messages are skipped.
        MotorSpec(Index + 1).Step4Finish = False
        If PmacOpenSuccess Then
            frmPhasingPID.ShowDialog()
            If MotorSpec(Index + 1).Step4Finish Then
                If MotorSpec(Index + 1).MotorType = 5 Then
                    MsgBox("The Current loop tuning  parameters set by this program might not be optimal for your system. " & _
                    "You may now connect the load to this motor and retune using the PMAC Tuning Pro2 software included in this Suite", _
                    MsgBoxStyle.OkOnly, "Further Tuning Required")
                Else
                    MsgBox("The Current loop tuning and Position loop tuning parameters set by this program might not be optimal for your system. " & _
                    "You may now connect the load to this motor and retune using the PMAC Tuning Pro2 software included in this Suite", _
                    MsgBoxStyle.OkOnly, "Further Tuning Required")
                End If

                ' PowerOnPhasing 3 leads on to the Hall calibration form.
                If MotorSpec(Index + 1).PowerOnPhasing = 3 Then
                    MsgBox("The program requires that your Hall Effect UVW tracks are brought in on the same channel as the Commutation Feedback Channel. " _
                    & "If you have wired your system differently, please choose cancel in the Hall Effect Calibration screen and set it up manualy.", _
                    MsgBoxStyle.OkOnly, "Hall Effect Channel")
                    ' Declared As Object, so the HallsControl members are bound at run time, which
                    ' Option Strict Off permits.
                    Dim YY As Object = New frmHallsUVW()
                    YY.HallsControl.DeviceNo = Pmac
                    YY.HallsControl.MotorNo = Index + 1
                    ' Index 1 gives 180 + 128 = "X:308".
                    YY.HallsControl.PPosAdr = "X:" & 180 + 128 * Index
                    If Index < 4 Then
                        ' Channels 1-4 sit 8 apart from the base: ComEncChan 3 gives 491520 + 16 =
                        ' 491536. The HallAdr string and the numeric Ix81val get the same value.
                        YY.HallsControl.HallAdr = "X:" & 491520 + 8 * (MotorSpec(Index + 1).ComEncChan - 1)
                        YY.HallsControl.Ix81val = 491520 + 8 * (MotorSpec(Index + 1).ComEncChan - 1)
                    ElseIf AmplifierType = AmplifierClass.EIGHTAXES Then
                        ' The second block of channels starts at 491776 for channel 5.
                        YY.HallsControl.HallAdr = "X:" & 491776 + 8 * (MotorSpec(Index + 1).ComEncChan - 5)
                        YY.HallsControl.Ix81val = 491776 + 8 * (MotorSpec(Index + 1).ComEncChan - 5)
                    End If
                    ' Shown modeless, so this handler returns while calibration continues.
                    YY.Show()
                End If
            End If
        Else
            ' Without an open controller connection, this message is the only action.
            MsgBox("Dry Run Not yet implemeted", MsgBoxStyle.OkOnly, "Sorry!")
        End If
        Exit Sub
PhasingPIDHandler:
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End
    End Sub
    Private Sub PTCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PTCommand.Click
        ' Starts the external tuning program from a fixed install path with focus and does not
        ' wait for it to exit.
        Shell("C:\Program Files\SynoTra\PMAC Executive Pro2 Suite\PmacTuningPro2\PmacTuningPro2.exe", AppWinStyle.NormalFocus)
    End Sub
End Class
