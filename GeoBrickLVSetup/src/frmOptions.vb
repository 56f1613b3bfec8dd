' Shows and edits the settings held in BrickDrive: on load their current values fill six text
' boxes and two check boxes, and OK validates the text before copying everything back. Validation
' runs in a fixed order and stops at the first failing field, showing a message and moving focus
' there while the form stays open. Nothing is written to BrickDrive unless every check passes, and
' Cancel closes without writing.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing here leaves BrickDrive untouched, so any edits in the boxes are discarded.
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Close()
    End Sub

    Private Sub frmOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        BaseMvarText.Text = BrickDrive.BaseMvar
        BasePvarText.Text = BrickDrive.BasePvar
        PLC1Text.Text = BrickDrive.PLCNo1
        PLC2Text.Text = BrickDrive.PLCNo2
        MotionProgText.Text = BrickDrive.MotionProgNo
        TimerIvarText.Text = BrickDrive.TimerIvar


        ' CInt of True gives -1, so Abs turns it into 1, which is CheckState.Checked; False gives
        ' 0, which is Unchecked.
        EnaDisPLCCheck.CheckState = System.Math.Abs(CInt(BrickDrive.EnaDisPLC))

        ExpertModeCheck.CheckState = System.Math.Abs(CInt(BrickDrive.ExpertMode))

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click


        ' All six fields must pass IsNumeric before any range check. IsNumeric also accepts
        ' decimals, which are rounded to the nearest even integer, so 2.5 is taken as 2. The
        ' checks round as Doubles, so a value too large for an Integer gets its range message.
        If IsNumeric(BaseMvarText.Text) And IsNumeric(BasePvarText.Text) And IsNumeric(PLC1Text.Text) And IsNumeric(PLC2Text.Text) And IsNumeric(MotionProgText.Text) And IsNumeric(TimerIvarText.Text) Then

            ' Each branch checks one field and the chain stops at the first failure, so only one
            ' message appears per click; with Base M-variables at 9000 and PLC 1 at 40, only the
            ' M-variable message shows.
            If Math.Round(CDbl(BaseMvarText.Text)) < 0 Or Math.Round(CDbl(BaseMvarText.Text)) > 8191 Then

                MsgBox("The value you have entered for the Base M-variables is not valid. " & _
               "Please enter a value between 0 and 8191 and try again.", MsgBoxStyle.OkOnly, "Base M-Varibale not valid!")

                BaseMvarText.Focus()
            ElseIf Math.Round(CDbl(BasePvarText.Text)) < 0 Or Math.Round(CDbl(BasePvarText.Text)) > 8191 Then

                MsgBox("The value you have entered for the Base P-variables is not valid. " & _
               "Please enter a value between 0 and 8191 and try again.", MsgBoxStyle.OkOnly, "Base P-Varibale not valid!")

                BasePvarText.Focus()
            ElseIf Math.Round(CDbl(PLC1Text.Text)) < 0 Or Math.Round(CDbl(PLC1Text.Text)) > 31 Then

                MsgBox("The value you have entered for PLC 1 is not valid. " & _
               "Please enter a value between 0 and 31 and try again.", MsgBoxStyle.OkOnly, "PLC 1 not valid!")

                PLC1Text.Focus()
            ElseIf Math.Round(CDbl(PLC2Text.Text)) < 0 Or Math.Round(CDbl(PLC2Text.Text)) > 31 Then

                MsgBox("The value you have entered for PLC 2 is not valid. " & _
               "Please enter a value between 0 and 31 and try again.", MsgBoxStyle.OkOnly, "PLC 2 not valid!")

                PLC2Text.Focus()
            ElseIf Math.Round(CDbl(MotionProgText.Text)) < 1 Or Math.Round(CDbl(MotionProgText.Text)) > &H7FFF Then

                MsgBox("The value you have entered for the Motion Program Number is not valid. " & _
               "Please enter a value between 1 and 32767 and try again.", MsgBoxStyle.OkOnly, "Motion Program Number not valid!")

                MotionProgText.Focus()

            ElseIf CInt(PLC1Text.Text) = CInt(PLC2Text.Text) Then

                MsgBox("The value you have entered for PLC 1 and PLC 2 can not be the same. " & _
               "Please enter a unique values and try again.", MsgBoxStyle.OkOnly, "PLC 1 and PLC 2 same!")

                PLC2Text.Focus()
        ElseIf Math.Round(CDbl(TimerIvarText.Text)) <> 5110 And Math.Round(CDbl(TimerIvarText.Text)) <> 5111 And Math.Round(CDbl(TimerIvarText.Text)) <> 5210 And Math.Round(CDbl(TimerIvarText.Text)) <> 5211 And Math.Round(CDbl(TimerIvarText.Text)) <> 5310 And Math.Round(CDbl(TimerIvarText.Text)) <> 5311 And Math.Round(CDbl(TimerIvarText.Text)) <> 5410 And Math.Round(CDbl(TimerIvarText.Text)) <> 5411 And Math.Round(CDbl(TimerIvarText.Text)) <> 5510 And Math.Round(CDbl(TimerIvarText.Text)) <> 5511 And Math.Round(CDbl(TimerIvarText.Text)) <> 5610 And Math.Round(CDbl(TimerIvarText.Text)) <> 5611 And Math.Round(CDbl(TimerIvarText.Text)) <> 5710 And Math.Round(CDbl(TimerIvarText.Text)) <> 5711 And Math.Round(CDbl(TimerIvarText.Text)) <> 5810 And Math.Round(CDbl(TimerIvarText.Text)) <> 5811 And Math.Round(CDbl(TimerIvarText.Text)) <> 5910 And Math.Round(CDbl(TimerIvarText.Text)) <> 5911 And Math.Round(CDbl(TimerIvarText.Text)) <> 6010 And Math.Round(CDbl(TimerIvarText.Text)) <> 6011 And Math.Round(CDbl(TimerIvarText.Text)) <> 6110 And Math.Round(CDbl(TimerIvarText.Text)) <> 6111 And Math.Round(CDbl(TimerIvarText.Text)) <> 6210 And Math.Round(CDbl(TimerIvarText.Text)) <> 6211 And Math.Round(CDbl(TimerIvarText.Text)) <> 6310 And Math.Round(CDbl(TimerIvarText.Text)) <> 6311 And Math.Round(CDbl(TimerIvarText.Text)) <> 6410 And Math.Round(CDbl(TimerIvarText.Text)) <> 6411 And Math.Round(CDbl(TimerIvarText.Text)) <> 6510 And Math.Round(CDbl(TimerIvarText.Text)) <> 6511 And Math.Round(CDbl(TimerIvarText.Text)) <> 6610 And Math.Round(CDbl(TimerIvarText.Text)) <> 6611 Then

            MsgBox("The value you have entered for the Timer is not a valit Timer number. " & _
           "Please enter a correct values and try again.", MsgBoxStyle.OkOnly, "Timer variable not valid!")

            TimerIvarText.Focus()
        Else
            ' lets set the values

            BrickDrive.BaseMvar = BaseMvarText.Text
            ' The text is assigned as typed rather than as the rounded Double the checks used, so
            ' any conversion to each property's type happens here.
            BrickDrive.BasePvar = BasePvarText.Text
            BrickDrive.PLCNo1 = PLC1Text.Text
            BrickDrive.PLCNo2 = PLC2Text.Text
            BrickDrive.MotionProgNo = MotionProgText.Text

            BrickDrive.TimerIvar = TimerIvarText.Text


            ' CheckState is stored back as its numeric value, 1 for Checked and 0 for Unchecked,
            ' the reverse of the mapping done on load.
            BrickDrive.EnaDisPLC = EnaDisPLCCheck.CheckState
            BrickDrive.ExpertMode = ExpertModeCheck.CheckState


            ' Closing only on success keeps the dialog open for correction after any failed check.
            Me.Close()

        End If
        Else

            ' Reached when any field is not numeric; no field gets focus because the message does
            ' not say which one failed.
            MsgBox("one or more values you have entered are not a valid number. " & _
           "Please check the values and try again.", MsgBoxStyle.OkOnly, "Error Bad Value!")

        End If


    End Sub

End Class
