' Toggles Timer2 from a check box, and runs the test routine that matches the current motor's type
' from the start button, which stays disabled while the routine runs.
Option Strict Off
Option Explicit On
Partial Friend Class frmVoltageTest
	Inherits System.Windows.Forms.Form

    Private Sub OnOffCheck_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OnOffCheck.CheckStateChanged
        If OnOffCheck.CheckState = System.Windows.Forms.CheckState.Checked Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
    End Sub
	
    Private Sub StartCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StartCommand.Click
        On Error GoTo error_Renamed

        StartCommand.Enabled = False
        ' Type 4 runs Brush, type 5 runs Stepper, and any other type runs SixStep.
        If MotorSpec(CInt(CurrentMotor)).MotorType <> 4 Then
            If MotorSpec(CInt(CurrentMotor)).MotorType = 5 Then
                Stepper()
            Else
                SixStep()
            End If
        Else
            Brush()
        End If
        StartCommand.Enabled = True

        Exit Sub
error_Renamed:
        ' The counter lets only the first error show a message box. The End statement then stops
        ' the whole application, so the button is never re-enabled on this path.
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End
    End Sub
End Class
