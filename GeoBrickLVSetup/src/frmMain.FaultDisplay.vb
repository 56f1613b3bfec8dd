' Drives a seven-segment indicator built from four vertical and three horizontal panel controls,
' validates the bus-voltage text box, and clears amplifier faults by sending write commands to the
' motion controller. DispCodes only recolours the segment controls; which code to show is chosen
' by its callers. The voltage handler stores into BrickDrive only after both a numeric check and a
' 12 to 60 range check pass, and otherwise returns focus to the box. The fault-clear handler reads
' form-level state (PmacOpenSuccess, MotorSpec, AmplifierType) to pick which channels get
' commands, and passes the shared Pmac, Resp and Status to every PmacDoc.GetResponseEx call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints Code onto the segments. FromOle reads the value as BGR, so &amp;HFF gives red (lit)
    ''' and &amp;HFFFFFF gives white (dark). Codes 0 to 15 draw the hexadecimal digits 0 to F, and
    ''' 16 blanks every segment. Any other value matches no Case and leaves the segments as they
    ''' were. Code is ByRef but is never written. The patterns place V1 and V2 on the upper and
    ''' lower left, V3 and V4 on the upper and lower right, and H1, H2 and H3 at the top, middle and
    ''' bottom.
    ''' </summary>
    Private Sub DispCodes(ByRef Code As Short)
        Select Case Code
            ' Blank: every segment white, which clears whatever digit was shown before.
            Case 16
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

            ' Digit 0: every segment is lit except the middle bar H2.
            Case 0
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            ' Code 1 lights the two right-hand segments, as 4 and 7 do.
            Case 1
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

            ' Digit 2: upper right V3 and lower left V2 together with all three bars trace the
            ' Z-like shape.
            Case 2
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            Case 3
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            ' Digit 4: upper left, upper right, lower right and the middle bar only, with the top
            ' and bottom bars dark.
            Case 4
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

            Case 5
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            ' Digit 6 is 8 with the upper right V3 dark; digit 9 below is 8 with the lower left V2
            ' dark.
            Case 6
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            Case 7
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

            ' Digit 8 lights all seven segments. It differs from code 10 (A) only in the bottom
            ' bar H3.
            Case 8
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            Case 9
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            ' Codes 10 to 15 continue as A, b, C, d, E and F, so any four-bit value fits in one
            ' digit.
            Case 10
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

            Case 11
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            ' 12 (C) and 14 (E) differ only in the middle bar H2; 15 (F) is 14 with the bottom bar
            ' H3 dark.
            Case 12
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            Case 13
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            Case 14
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            Case 15
                LineV1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineV3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                LineV4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

                LineH1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                LineH3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

        End Select

    End Sub

    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
    End Sub

	Private Sub _MotorImage_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _MotorImage_0.Click
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub _ACDCOption_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs when focus leaves the box. BrickDrive.BusVoltage changes only when the text is numeric
    ''' and within range; on either failure a message is shown and the stored voltage keeps its old
    ''' value.
    ''' </summary>
    Private Sub BusVoltText_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BusVoltText.Leave
        ' IsNumeric guards CDbl, which would throw on text such as "abc".
        If IsNumeric(BusVoltText.Text) Then
            Dim TestMag As Double

            TestMag = CDbl(BusVoltText.Text)
            ' Both ends are inclusive. For example, "12" and "60" are stored, while "11.9" or
            ' "60.5" are rejected.
            If ((TestMag >= 12 And TestMag <= 60)) Then
                BrickDrive.BusVoltage = TestMag
            Else
                MsgBox("Please enter a valid number between 12 and 60.", MsgBoxStyle.OkOnly, "Invalid Test Magnitude")
                ' Focus goes back to the box so the rejected text can be corrected; leaving it
                ' again repeats this check.
                BusVoltText.Focus()
            End If
        Else
            MsgBox("Please enter a valid number for the Test Magnitude.", MsgBoxStyle.OkOnly, "Invalid Test Magnitude")
            BusVoltText.Focus()
        End If
    End Sub

    Private Sub UsrPWMFreqText_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UsrPWMFreqText.Enter
    End Sub

    ''' <summary>
    ''' Writes to every channel's word whether or not that channel shows a fault. The button is then
    ''' disabled even when no controller connection is open.
    ''' </summary>
    Private Sub ClearFault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClearFault.Click
        Dim i As Short

        If (PmacOpenSuccess) Then
            ' Channels 1 to 4 use the word at $78014 and channels 5 to 8 use $78114. Channels 5 to
            ' 8 are written only when AmplifierType is EIGHTAXES; with any other type they receive
            ' nothing.
            For i = 1 To 8
                If (MotorSpec(i).MotorType = MotorClass.ACINDUCTION) Then
                    If (i < 5) Then
                        ' Hex(8 + i - 1) gives the second hex digit of the value: 8 for i = 1, up
                        ' to B for i = 4 (Hex returns uppercase). Channel 3 therefore sends
                        ' "wx$78014,$fAcdfe" and then "wx$78014,$fA4dfe". The two writes are
                        ' identical except that the third nibble goes c, then 4. Resp and Status
                        ' are overwritten by each call, and the loop does not read them.
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + i - 1) & "cdfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + i - 1) & "4dfe", True, Resp, Status)
                    ElseIf (AmplifierType = AmplifierClass.EIGHTAXES) Then
                        ' For i = 5 to 8, Hex(8 + i - 5) starts again at 8. Channel 6, for
                        ' example, sends "wx$78114,$f9cdfe" and then "wx$78114,$f94dfe".
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + i - 5) & "cdfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + i - 5) & "4dfe", True, Resp, Status)
                    End If
                Else
                    If (i < 5) Then 'Channels 1 to 4 are on the first gate array
                        ' Same addresses and write order as the induction branch, except the
                        ' fourth nibble is c instead of d. For example, channel 1 sends "$f8ccfe"
                        ' and then "$f84cfe".
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + i - 1) & "ccfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + i - 1) & "4cfe", True, Resp, Status)
                    ElseIf (AmplifierType = AmplifierClass.EIGHTAXES) Then
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + i - 5) & "ccfe", True, Resp, Status)
                        PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + i - 5) & "4cfe", True, Resp, Status)
                    End If
                End If
            Next i
        End If

        ' Runs on every click, whether or not the connection is open. The button is disabled and
        ' its colour is reset to the form's background; nothing in this handler enables it again.
        ClearFault.Enabled = False
        ClearFault.BackColor = Me.BackColor
    End Sub

End Class
