' Lets the user copy one motor's stored specification onto any of the other motors and sends
' matching settings to the controller. On load, the first motor from 1 to 8 whose five basic
' values are all nonzero becomes the source, and only motors with all five values set can be
' picked as a source. Picking a source through the option buttons updates MotorFrom and disables
' that motor's own target box. On a four-axis amplifier, motors 5 to 8 are disabled on load and
' again on each source change. OK copies the source fields into each checked target, sends
' register and I-variable commands, updates the main form's step status and closes.
Option Strict Off
Option Explicit On
Friend Class frmMotorClone
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' The 1-based MotorSpec index of the source motor, written by the load scan and the option
	''' handler and read by OK; it keeps its default of 0 until a source is found or selected.
	''' </summary>
	Dim MotorFrom As Integer

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Close()
	End Sub

    Private Sub frmMotorClone_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Without an open controller connection, no control state is changed here.
        If PmacOpenSuccess Then
            Dim Index As Short
            Dim finished As Boolean

            finished = False
            Index = 1
            ' The scan stops at the first motor with all five values nonzero. For example, if
            ' motor 1 is blank and motor 2 is filled, option index 1 is checked and MotorFrom
            ' becomes 2. Checking the option also raises CheckedChanged, which re-enables the
            ' target boxes before the next line disables the source's box.
            Do While Index < 9 And finished = False
                If (MotorSpec(Index).Resistance <> 0) And (MotorSpec(Index).RatedCurrent <> 0) And (MotorSpec(Index).PeakCurrent <> 0) And (MotorSpec(Index).Voltage <> 0) And (MotorSpec(Index).TimeForPeak <> 0) Then
                    MotorFromOption(Index - 1).Checked = True
                    MotorToCheck(Index - 1).Enabled = False
                    MotorFrom = Index
                    finished = True
                End If
                Index = Index + 1
            Loop

            ' finished stays False when no motor from 1 to 8 passed the check, so there is nothing to
            ' clone.
            If Not finished Then
                OKButton.Enabled = False
            Else
                OKButton.Enabled = True
            End If

            ' Unlike the scan above, this pass visits all eight motors, so any motor with a
            ' complete spec can be chosen as a source, not only the first.
            For Index = 1 To 8
                If MotorSpec(Index).Resistance <> 0 And MotorSpec(Index).RatedCurrent <> 0 And MotorSpec(Index).PeakCurrent <> 0 And MotorSpec(Index).Voltage <> 0 And MotorSpec(Index).TimeForPeak <> 0 Then
                    MotorFromOption(Index - 1).Enabled = True
                Else
                    Me.MotorFromOption(Index - 1).Enabled = False
                End If
            Next

            ' This runs after the enable pass, so a four-axis amplifier never offers motors 5 to 8
            ' (array indexes 4 to 7), even when their specs are complete.
            If (AmplifierType = AmplifierClass.FOURAXES) Then
                MotorFromOption(4).Enabled = False
                MotorFromOption(5).Enabled = False
                MotorFromOption(6).Enabled = False
                MotorFromOption(7).Enabled = False
                MotorToCheck(4).Enabled = False
                MotorToCheck(5).Enabled = False
                MotorToCheck(6).Enabled = False
                MotorToCheck(7).Enabled = False
            End If
        End If

    End Sub

    Private Sub MotorFromOption_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotorFromOption.CheckedChanged
        ' The event fires both for the option being cleared and for the one being set; only the
        ' newly checked one acts. GetIndex gives a 0-based index, so option index 2 maps to
        ' MotorFrom 3.
        If eventSender.Checked Then
            Dim Index As Short = MotorFromOption.GetIndex(eventSender)
            If PmacOpenSuccess Then
                ' Every target box is re-enabled first, so the previous source's box becomes
                ' selectable again; then the new source's own box is disabled.
                For I As Short = 1 To 8
                    MotorToCheck(I - 1).Enabled = True
                Next

                MotorToCheck(Index).Enabled = False
                MotorFrom = Index + 1
            End If

            ' This is needed because the loop above re-enables target boxes 5 to 8.
            If AmplifierType = AmplifierClass.FOURAXES Then
                MotorFromOption(4).Enabled = False
                MotorFromOption(5).Enabled = False
                MotorFromOption(6).Enabled = False
                MotorFromOption(7).Enabled = False
                MotorToCheck(4).Enabled = False
                MotorToCheck(5).Enabled = False
                MotorToCheck(6).Enabled = False
                MotorToCheck(7).Enabled = False
            End If
        End If

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' MotorTo is 1-based to match MotorSpec, while the check boxes are 0-based, hence MotorTo
        ' - 1.
        For MotorTo As Short = 1 To 8
            If MotorToCheck(MotorTo - 1).CheckState = System.Windows.Forms.CheckState.Checked Then
                MotorSpec(MotorTo).Resistance = MotorSpec(MotorFrom).Resistance
                MotorSpec(MotorTo).RatedCurrent = MotorSpec(MotorFrom).RatedCurrent
                MotorSpec(MotorTo).PeakCurrent = MotorSpec(MotorFrom).PeakCurrent
                MotorSpec(MotorTo).Voltage = MotorSpec(MotorFrom).Voltage
                MotorSpec(MotorTo).TimeForPeak = MotorSpec(MotorFrom).TimeForPeak
                MotorSpec(MotorTo).Inductance = MotorSpec(MotorFrom).Inductance
                MotorSpec(MotorTo).RotorTC = MotorSpec(MotorFrom).RotorTC
                MotorSpec(MotorTo).InorMM = MotorSpec(MotorFrom).InorMM
                MotorSpec(MotorTo).DistPerPP = MotorSpec(MotorFrom).DistPerPP
                ' MotorType is copied before the register write below, so the write is chosen by
                ' the source motor's type.
                MotorSpec(MotorTo).MotorType = MotorSpec(MotorFrom).MotorType
                MotorSpec(MotorTo).Ix69 = MotorSpec(MotorFrom).Ix69
                ' Motors 1 to 4 write to $78014 and motors 5 to 8 write to $78114. For motor 5 the
                ' digit is "8", and for motor 8 it is "b". Motor types other than 0, 4 and 5 send
                ' no register write.
                If MotorTo < 5 Then
                    If MotorSpec(MotorTo).MotorType = 0 Or MotorSpec(MotorTo).MotorType = 4 Then
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex$(8 + MotorTo - 1) & "ccfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex$(8 + MotorTo - 1) & "4cfe", True, Resp, Status)
                    ElseIf MotorSpec(MotorTo).MotorType = 5 Then
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex$(8 + MotorTo - 1) & "cdfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex$(8 + MotorTo - 1) & "4dfe", True, Resp, Status)
                    End If
                Else
                    If MotorSpec(MotorTo).MotorType = 0 Or MotorSpec(MotorTo).MotorType = 4 Then
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex$(8 + MotorTo - 5) & "ccfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex$(8 + MotorTo - 5) & "4cfe", True, Resp, Status)
                    ElseIf MotorSpec(MotorTo).MotorType = 5 Then
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex$(8 + MotorTo - 5) & "cdfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex$(8 + MotorTo - 5) & "4dfe", True, Resp, Status)
                    End If
                End If

                MotorSpec(MotorTo).NumPoles = MotorSpec(MotorFrom).NumPoles
                MotorSpec(MotorTo).FBLinorRot = MotorSpec(MotorFrom).FBLinorRot
                MotorSpec(MotorTo).FBInorMM = MotorSpec(MotorFrom).FBInorMM
                MotorSpec(MotorTo).CountsPerUnit = MotorSpec(MotorFrom).CountsPerUnit
                MotorSpec(MotorTo).CountsPerRev = MotorSpec(MotorFrom).CountsPerRev
                MotorSpec(MotorTo).PowerOnPhasing = MotorSpec(MotorFrom).PowerOnPhasing

                ' These four I-variables are copied on the controller by number. For MotorTo 3 and
                ' MotorFrom 1, the first command is I366=I166. Resp and Status are overwritten by
                ' each call.
                PmacDoc.GetResponseEx(Pmac, "I" & (MotorTo * 100 + 66) & "=I" & (MotorFrom * 100 + 66), True, Resp, Status)
                PmacDoc.GetResponseEx(Pmac, "I" & (MotorTo * 100 + 69) & "=I" & (MotorFrom * 100 + 69), True, Resp, Status)
                PmacDoc.GetResponseEx(Pmac, "I" & (MotorTo * 100 + 57) & "=I" & (MotorFrom * 100 + 57), True, Resp, Status)
                PmacDoc.GetResponseEx(Pmac, "I" & (MotorTo * 100 + 58) & "=I" & (MotorFrom * 100 + 58), True, Resp, Status)

                ' The target's feedback step is marked incomplete in red, while its motor info
                ' step is shown as done in lime, and Step1Finish records it.
                fMainForm.FlagCommand(MotorTo - 1).Enabled = True
                fMainForm.FlagCommand(MotorTo - 1).Text = "Feedback Step Incomplete"
                fMainForm.FlagCommand(MotorTo - 1).BackColor = System.Drawing.Color.Red

                fMainForm.MotorImage(MotorTo - 1).Text = "Motor Info Step Completed"
                fMainForm.MotorImage(MotorTo - 1).BackColor = System.Drawing.Color.Lime
                MotorSpec(MotorTo).Step1Finish = True
            End If
        Next
        ' The form closes even when no target box was checked; in that case nothing is copied or
        ' sent.
        Me.Close()
    End Sub
End Class
