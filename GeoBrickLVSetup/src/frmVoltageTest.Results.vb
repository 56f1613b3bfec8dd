' Handles the results side of a per-motor voltage test dialog: a timer polls the controller for
' test progress, the six measured step positions are read into step sizes, and gathered current
' samples are drawn on a chart. When OK is pressed, the code reads the motor's I-variables into
' MotorSpec(CurrentMotor). If MeasuredStepSize is negative, it swaps the commutation encoder
' channel's setting within its pair. It then writes Ix01 and Ix00 and marks the main form's
' buttons so the next setup step can start. Every controller exchange goes through PmacDoc on the
' device Pmac, with text replies landing in the shared Buf and Sta.
Option Strict Off
Option Explicit On
Imports PCOMMSERVERLib
Partial Friend Class frmVoltageTest
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel only closes the dialog, so nothing is read from or written to the controller or the
    ''' main form.
    ''' </summary>
    Private Sub CancelCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelCommand.Click
        Me.Close()
    End Sub

    Private Sub OKCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKCommand.Click
        ' Any failing controller call from here on jumps to the handler, which ends the whole
        ' program rather than just this dialog.
        On Error GoTo PMACObjectErrHandler

        ' I-variable numbers are 100 times the motor number plus the suffix, so for motor 3 this
        ' reads I361.
        PmacDoc.GetIVariableDouble(Pmac, 100 * CurrentMotor + 61, 0, MotorSpec(CurrentMotor).Ix61)
        PmacDoc.GetIVariableDouble(Pmac, 100 * CurrentMotor + 62, 0, MotorSpec(CurrentMotor).Ix62)
        PmacDoc.GetIVariableDouble(Pmac, 100 * CurrentMotor + 76, 0, MotorSpec(CurrentMotor).Ix76)
        PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 70, 1, MotorSpec(CurrentMotor).Ix70)
        PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 71, 1000, MotorSpec(CurrentMotor).Ix71)
        PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 72, 1365, MotorSpec(CurrentMotor).Ix72)
        PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 79, 0, MotorSpec(CurrentMotor).Ix79)
        PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 29, 0, MotorSpec(CurrentMotor).Ix29)

        ' Only a negative measured step changes the encoder channel setting; a zero or positive
        ' step leaves it alone.
        If MeasuredStepSize < 0 Then
            If MotorSpec(CurrentMotor).ComEncChan > 4 Then
                ' Channels above 4 are addressed in the I7100 block, so channel 6 gives I7120,
                ' while channels up to 4 use I7000 plus ten per channel, so channel 2 gives I7020.
                PmacDoc.GetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 7, MotorSpec(CurrentMotor).I70n0)
                ' The cases pair values that differ by 4 (7 and 3, 5 and 1, 6 and 2), so each
                ' known value is swapped with its partner; any other value matches no case and is
                ' not written.
                Select Case MotorSpec(CurrentMotor).I70n0
                    Case 7
                        PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 3)
                    Case 3
                        PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 7)
                    Case 5
                        PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 1)
                    Case 1
                        PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 5)
                    Case 6
                        PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 2)
                    Case 2
                        PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 6)
                End Select
                ' Reading back makes MotorSpec hold the value the controller now has, not the one
                ' read before the swap.
                PmacDoc.GetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).ComEncChan - 4) * 10, 7, MotorSpec(CurrentMotor).I70n0)
            Else
                PmacDoc.GetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 7, MotorSpec(CurrentMotor).I70n0)
                Select Case MotorSpec(CurrentMotor).I70n0
                    Case 7
                        PmacDoc.SetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 3)
                    Case 3
                        PmacDoc.SetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 7)
                    Case 5
                        PmacDoc.SetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 1)
                    Case 1
                        PmacDoc.SetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 5)
                    Case 6
                        PmacDoc.SetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 2)
                    Case 2
                        PmacDoc.SetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 6)
                End Select
                PmacDoc.GetIVariableLong(Pmac, 7000 + MotorSpec(CurrentMotor).ComEncChan * 10, 7, MotorSpec(CurrentMotor).I70n0)
            End If
        End If

        ' Both branches write 1, so Ix01 ends at 1 whatever the motor type.
        If MotorSpec(CurrentMotor).MotorType = 5 Then
            PmacDoc.SetIVariableLong(Pmac, 100 * CurrentMotor + 1, 1)
        Else
            PmacDoc.SetIVariableLong(Pmac, 100 * CurrentMotor + 1, 1)
        End If

        ' Ix00 is written last, after the encoder and Ix01 settings are in place.
        PmacDoc.SetIVariableLong(Pmac, 100 * CurrentMotor, 1)


        ' The main form's control arrays start at 0 while motors start at 1, so motor 1 uses index
        ' 0.
        fMainForm.VoltageTestCommand(CurrentMotor - 1).Text = "Voltage Test Step Completed"
        fMainForm.VoltageTestCommand(CurrentMotor - 1).BackColor = System.Drawing.Color.Lime

        fMainForm.PhasingPIDCommand(CurrentMotor - 1).Enabled = True
        ' The next step's label depends on MotorSpec(CurrentMotor).MotorType: 5 gives the jogging
        ' step, 4 the open loop test, and any other type phasing and PID.
        If MotorSpec(CurrentMotor).MotorType = 5 Then
            fMainForm.PhasingPIDCommand(CurrentMotor - 1).Text = "Jogging Step Incomplete"
            fMainForm.PhasingPIDCommand(CurrentMotor - 1).BackColor = System.Drawing.Color.Red
        ElseIf MotorSpec(CurrentMotor).MotorType = 4 Then
            fMainForm.PhasingPIDCommand(CurrentMotor - 1).Text = "Open Loop Test Step Incomplete"
            fMainForm.PhasingPIDCommand(CurrentMotor - 1).BackColor = System.Drawing.Color.Red
        Else
            fMainForm.PhasingPIDCommand(CurrentMotor - 1).Text = "Phasing and PID Step Incomplete"
            fMainForm.PhasingPIDCommand(CurrentMotor - 1).BackColor = System.Drawing.Color.Red
        End If

        Me.Close()
        Exit Sub

PMACObjectErrHandler:
        ' ExceptionWindowsCounter stays at 1 after the first message, so later errors skip the
        ' box; End then stops the program in every case.
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End
    End Sub

    ''' <summary>
    ''' After this runs, OK can be pressed and Cancel cannot, so the OK handler is reached only from
    ''' this state.
    ''' </summary>
    Private Sub VTControl_VTSucess()
        OKCommand.Enabled = True
        CancelCommand.Enabled = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Load the program of the Pmac (Update the PMac program)
        PmacDoc.DownloadFile(Pmac, "six_steps_equal.PMA")
        ' PLC 29 is enabled only after the download call returns, and its reply is left in Buf and
        ' Sta.
        PmacDoc.GetResponseEx(Pmac, "enaplc29", True, Buf, Sta)
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
    End Sub

    ''' <summary>
    ''' Polls the test PLC while a test waits: P(BasePVarVT+9) goes from 0 to 10 as the PLC finishes
    ''' each stage, so TestProgress runs to 100 (percent) and ends the wait at 98. Abort ends the wait
    ''' by setting TestProgress to 100 before its message box, so a wait that is over is not polled.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ShowStatus And TestProgress < 98 Then
            ' The query names the variable by number, so a BasePVarVT of 1000 asks for P1009.
            PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + 9), True, Buf, Sta)
            ' A reply of 7 gives TestProgress 70, and the label shows 70%.
            TestProgress = 10 * CDbl(Buf)
            StatusLabel.Text = "Test in Progress: " & CStr(TestProgress) & "%"
        End If
    End Sub

    ''' <summary>
    ''' Draws the gathered phase U current of the test on the chart, in amps: a sample is 256 times
    ''' the ADC reading, and ADCScaleFactor readings make one amp.
    ''' </summary>
    Private Sub PlotGatherData()
        ' One series of GDSamples points is opened, and the values written below become the
        ' chart's data once CloseData is called.
        CFX1.OpenDataEx(ChartfxLib.CfxCod.COD_VALUES, 1, GDSamples)
        CFX1.ThisSerie = 0
        For Counter1 = 0 To GDSamples - 1
            ' For example, a sample of 512000 divided by 256 gives 2000, and with an
            ' ADCScaleFactor of 1000 that plots as 2 amps.
            CFX1.Value(Counter1) = GDdata(Counter1) / 256 / ADCScaleFactor
        Next Counter1
        CFX1.CloseData(ChartfxLib.CfxCod.COD_VALUES)
    End Sub

    ''' <summary>
    ''' The six-step PLC keeps the position after each step in P(BasePVarVT) on; its first step comes
    ''' again as the seventh, so the six step sizes make one commutation cycle, MeasuredComSz.
    ''' </summary>
    Private Sub ReadStepSizes()
        Dim Position(6) As Integer
        ' All seven positions are read before any difference is taken, since each step needs the
        ' position after it.
        For Counter1 = 0 To 6
            PmacDoc.GetResponseEx(Pmac, "P" & CStr(BasePVarVT + Counter1), True, Buf, Sta)
            Position(Counter1) = CInt(Buf)
        Next Counter1
        MeasuredComSz = 0
        For Counter1 = 0 To 5
            ' Positions 0, 100, 205, 300, 410, 500, 600 give steps 100, 105, 95, 110, 90, 100, and
            ' their sum of 600 always equals the last position minus the first.
            StepS(Counter1) = Position(Counter1 + 1) - Position(Counter1)
            StepSizeText(Counter1).Text = CStr(StepS(Counter1))
            MeasuredComSz = MeasuredComSz + StepS(Counter1)
        Next Counter1
    End Sub
End Class
