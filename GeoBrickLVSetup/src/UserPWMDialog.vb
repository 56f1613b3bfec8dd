' Dialog that reads a user PWM frequency in kHz and turns it into the drive's I7000 value and a
' displayed frequency. The entry is checked first, and the new value is shown on the main form.
' When the controller link is open, it then writes I7000 and I7100, reads back I7001 and I7002,
' and rebuilds the main form's phase and servo frequency combos from those values. Finally it
' computes and writes I10 from all three.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports PCOMMSERVERLib.EPmacStatusRegisterBits
Imports PCOMMSERVERLib.EPmacMotorState
Imports PCOMMSERVERLib.EPmacMotorStatusRegisterBits
Imports PCOMMSERVERLib.EPmacCoordStatusRegisterBits
Imports PCOMMSERVERLib.EPmacErrorSeverity
Imports PCOMMSERVERLib
Imports HallsUVW
Imports FeedBackInfoPS
Friend Class UserPWMDialog
	Inherits System.Windows.Forms.Form
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Close()
    End Sub
    '**************************************************************************
    Private Sub UserPWMDialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Prefills the entry with the main form's current PWM value in kHz.
        UserPWMText.Text = fMainForm.UsrPWMFreqText.Text


    End Sub
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		
		If IsNumeric(UserPWMText.Text) = True Then
			' With Option Strict Off the text is converted to a number for these comparisons, so 1
			' and 20 are both accepted.
			If UserPWMText.Text <= 20 And UserPWMText.Text >= 1 Then
                ' Inverts the PWM formula on the next line. For example, 10 gives (11796.48 - 6) /
                ' 4, about 2947.6, and the next line turns that back into a value near 10000 Hz.
                BrickDrive.I7000 = (117964.8 / UserPWMText.Text - 6) / (4 * 1)
                BrickDrive.PWMFreq = 117964800.0 / (4 * BrickDrive.I7000 + 3 * 2)
                fMainForm.UsrPWMFreqText.Text = VB6.Format(BrickDrive.PWMFreq / 1000, "#0.00")
                ' Without an open controller, only the local values and the main form's text
                ' change, and the dialog still closes.
                If PmacOpenSuccess Then
                    PmacDoc.SetIVariableLong(Pmac, 7100, BrickDrive.I7000)
                    PmacDoc.SetIVariableLong(Pmac, 7000, BrickDrive.I7000)
                    ' I7001 and I7002 are read back so the combo selections below match the
                    ' controller's dividers.
                    PmacDoc.GetIVariableLong(Pmac, 7001, 0, BrickDrive.I7001)
                    PmacDoc.GetIVariableLong(Pmac, 7002, 3, BrickDrive.I7002)
                    'To reflect the PowerBrick default I7001 to Phase Frequency combobox:
                    fMainForm.PhaseFreqCombo.Items.Clear()
                    Counter1 = 0
                    BrickDrive.PhaseFreq = 2 * BrickDrive.PWMFreq
                    ' Phase frequency is twice the PWM frequency. Entry n is that value divided by
                    ' n+1, listed while above 10 Hz, with at most 16 entries, so the index lines
                    ' up with I7001.
                    While (BrickDrive.PhaseFreq / (Counter1 + 1) > 10) And (Counter1 < 16)
                        fMainForm.PhaseFreqCombo.Items.Insert(Counter1, VB6.Format(BrickDrive.PhaseFreq / (1000 * (Counter1 + 1)), "#0.00") + "kHz")
                        Counter1 = Counter1 + 1
                    End While
                    fMainForm.PhaseFreqCombo.SelectedIndex = BrickDrive.I7001
                    ' Applies the selected divider, giving the actual phase frequency that the
                    ' servo list is built from.
                    BrickDrive.PhaseFreq = 2 * BrickDrive.PWMFreq / (BrickDrive.I7001 + 1)
                    'To reflect the PowerBrick default I7002 to Servo Frequency combobox:
                    fMainForm.ServoFreqCombo.Items.Clear()
                    Counter1 = 0
                    BrickDrive.ServoFreq = BrickDrive.PhaseFreq
                    ' Same scheme as the phase list, dividing the phase frequency by I7002+1, with
                    ' a floor of 1 Hz.
                    While (BrickDrive.ServoFreq / (Counter1 + 1) > 1) And (Counter1 < 16)
                        fMainForm.ServoFreqCombo.Items.Insert(Counter1, VB6.Format(BrickDrive.ServoFreq / (1000 * (Counter1 + 1)), "#0.00") + "kHz")
                        Counter1 = Counter1 + 1
                    End While

                    fMainForm.ServoFreqCombo.SelectedIndex = BrickDrive.I7002
                    BrickDrive.ServoFreq = BrickDrive.PhaseFreq / (BrickDrive.I7002 + 1)
                    BrickDrive.I10 = (640.0 * (2.0 * BrickDrive.I7000 + 3.0) * (BrickDrive.I7001 + 1.0) * (BrickDrive.I7002 + 1.0)) / 9.0 'This formula could avoid the overflow to the PmacI10.
                    PmacDoc.SetIVariableLong(Pmac, 10, BrickDrive.I10)
                    ' This is only a warning; the I-variables are already written when it appears.
                    If BrickDrive.I7000 <= 2456 Then MsgBox("Considering the computaion ability of PMAC, if you want to tune more than 4 motors, please set Phase Frequency<=20k and Servo Frequncey<=5k, else you will lose the communication from PMAC.", MsgBoxStyle.OkOnly, "Information.")

                End If
                Me.Close()
            Else
                MsgBox("The value you have entered is not a valid number. Please enter a valid number between 1 and 20 and try again.", MsgBoxStyle.OKOnly, "Invalid Entry!")
            End If

        Else
            MsgBox("The value you have entered is not a valid number. Please enter a valid number between 1 and 20 and try again.", MsgBoxStyle.OKOnly, "Invalid Entry!")
        End If

    End Sub
End Class
