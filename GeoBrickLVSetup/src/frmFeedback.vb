' Collects commutation, velocity and position feedback settings for one motor, writes them into
' the shared MotorSpec record and into controller I-variables through PmacDoc, then marks the
' feedback step done on fMainForm. Load locks the inputs for motor type 5. OK validates the counts
' entry before changing anything, then stores channels and units, refreshes the ECT tables, and
' sets limits and phasing. Cancel closes without writing anything.
Option Strict Off
Option Explicit On
Friend Class frmFeedback
	Inherits System.Windows.Forms.Form
	
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Me.Close()
	End Sub
	
	Private Sub frmFeedback_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Type 5 gets a fixed 4096 counts and locked frames, so OK always sees that value; it
		' matches the 4096 written to variable 100*n+71 later in OKButton_Click.
		If MotorSpec(ComFBInfoControl.MotorNo).MotorType = 5 Then
			ComFBInfoControl.CountsperUnit = CStr(4096)
			ComFBInfoControl.Enabled = False
			PPFrame.Enabled = False
			VelFrame.Enabled = False
			PosFrame.Enabled = False
		End If
	End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		'this button closes the frmFeedback form
		If IsNumeric(ComFBInfoControl.CountsperUnit) Then
			' And binds tighter than Or, so type 4 skips the range test entirely; other types need
			' the rounded value in 1..16777215. Math.Round rounds halves to even, so 0.5 becomes 0
			' and is rejected. Nothing is stored before this test passes.
			If Math.Round(CDbl(ComFBInfoControl.CountsperUnit)) > 0 And Math.Round(CDbl(ComFBInfoControl.CountsperUnit)) <= 16777215 Or MotorSpec(ComFBInfoControl.MotorNo).MotorType = 4 Then
				MotorSpec(ComFBInfoControl.MotorNo).ComEncChan = ComFBInfoControl.EncoderChannel
				' Each feedback control indexes MotorSpec with its own MotorNo.
				MotorSpec(VFBInfoControl.MotorNo).VelEncChan = VFBInfoControl.EncoderChannel
				MotorSpec(PFBInfoControl.MotorNo).PosEncChan = PFBInfoControl.EncoderChannel
				' Abs turns a negative selector value into its positive form before storing.
				MotorSpec(ComFBInfoControl.MotorNo).FBLinorRot = Math.Abs(CShort(ComFBInfoControl.LinorRot))
				MotorSpec(ComFBInfoControl.MotorNo).FBInorMM = Math.Abs(CShort(ComFBInfoControl.InorMM))
				'Commutation Setup
				PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 1), 1)
				' Runs after ComEncChan is assigned, so the tables are built from the newly chosen
				' commutation channel.
				ECT.UpdateTables(PmacDoc, MotorSpec(ComFBInfoControl.MotorNo), ComFBInfoControl.MotorNo)
				If MotorSpec(ComFBInfoControl.MotorNo).ComEncChan > 4 Then
					' Channels above 4 use the 7100 block (channel 5 gives 7110, channel 8 gives
					' 7140). The value is read into I70n0, rewritten to 7 if it is one of the
					' listed values, then read again so the stored copy matches the controller.
					PmacDoc.GetIVariableLong(Pmac, (7100 + ((MotorSpec(ComFBInfoControl.MotorNo).ComEncChan - 4) * 10)), 7, MotorSpec(ComFBInfoControl.MotorNo).I70n0)
					Select Case MotorSpec(ComFBInfoControl.MotorNo).I70n0
						Case 0, 5, 8, 9, 10, 11, 12, 13, 14, 15 : PmacDoc.SetIVariableLong(Pmac, (7100 + ((MotorSpec(ComFBInfoControl.MotorNo).ComEncChan - 4) * 10)), 7)
					End Select
					PmacDoc.GetIVariableLong(Pmac, (7100 + ((MotorSpec(ComFBInfoControl.MotorNo).ComEncChan - 4) * 10)), 7, MotorSpec(ComFBInfoControl.MotorNo).I70n0)
				Else
					' Channels 1 to 4 use 7000 plus ten per channel, so channel 2 gives 7020.
					PmacDoc.GetIVariableLong(Pmac, (7000 + MotorSpec(ComFBInfoControl.MotorNo).ComEncChan * 10), 7, MotorSpec(ComFBInfoControl.MotorNo).I70n0)
					Select Case MotorSpec(ComFBInfoControl.MotorNo).I70n0
						Case 0, 5, 8, 9, 10, 11, 12, 13, 14, 15 : PmacDoc.SetIVariableLong(Pmac, (7000 + MotorSpec(ComFBInfoControl.MotorNo).ComEncChan * 10), 7)
					End Select
					PmacDoc.GetIVariableLong(Pmac, (7000 + MotorSpec(ComFBInfoControl.MotorNo).ComEncChan * 10), 7, MotorSpec(ComFBInfoControl.MotorNo).I70n0)
				End If
				
				If (MotorSpec(ComFBInfoControl.MotorNo).MotorType = 2) Or (MotorSpec(ComFBInfoControl.MotorNo).MotorType = 3) Then
					If MotorSpec(ComFBInfoControl.MotorNo).FBInorMM = 0 Then
						' CInt rounds to the nearest whole count.
						MotorSpec(ComFBInfoControl.MotorNo).CountsPerUnit = CInt(ComFBInfoControl.CountsperUnit)
					Else
						' Millimetre entries are stored as counts per inch, so 40 counts per mm
						' becomes 1016. FBInorMM is then reset so CountsPerUnit is always per inch.
						MotorSpec(ComFBInfoControl.MotorNo).CountsPerUnit = CInt(CDbl(ComFBInfoControl.CountsperUnit) * 25.4)
						MotorSpec(ComFBInfoControl.MotorNo).FBInorMM = 0
					End If
				Else
					' All other motor types store counts per revolution; FBInorMM is left as
					' selected.
					MotorSpec(ComFBInfoControl.MotorNo).CountsPerRev = CInt(ComFBInfoControl.CountsperUnit)
				End If
				
				' The two values written below differ only in bit &H20000, chosen by the first
				' enable option.
				MotorSpec(ComFBInfoControl.MotorNo).Limits = EnaOption.Item(0).Checked
				If EnaOption.Item(0).Checked = True Then
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 24), &H800001)
				Else
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 24), &H820001)
				End If
				
				'Power on Phasing
				If PPOption.Item(0).Checked = True Then
					' Option 0 writes 6/1600/60 to variables 80/73/74 and records phasing mode 1.
					' Option 1 writes 0/1200/6 and records mode 2. Option 2 only records mode 3
					' and writes nothing.
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 80), 6)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 73), 1600)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 74), 60)
					MotorSpec(ComFBInfoControl.MotorNo).PowerOnPhasing = 1
				ElseIf PPOption.Item(1).Checked = True Then 
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 80), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 73), 1200)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 74), 6)
					MotorSpec(ComFBInfoControl.MotorNo).PowerOnPhasing = 2
				ElseIf PPOption.Item(2).Checked = True Then 
					MotorSpec(ComFBInfoControl.MotorNo).PowerOnPhasing = 3
				End If
				
				' Runs after the phasing options, so for type 5 these writes override whatever
				' option was picked and force mode 2.
				If MotorSpec(ComFBInfoControl.MotorNo).MotorType = 5 Then
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 80), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 73), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 74), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 70), 1)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 71), 4096)
					MotorSpec(ComFBInfoControl.MotorNo).PowerOnPhasing = 2
				End If
				
				' Type 4 likewise overrides the phasing option, also setting variable 81 and
				' zeroing 70 and 71.
				If MotorSpec(ComFBInfoControl.MotorNo).MotorType = 4 Then
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 80), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 73), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 74), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 81), 1)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 70), 0)
					PmacDoc.SetIVariableLong(Pmac, (100 * ComFBInfoControl.MotorNo + 71), 0)
					MotorSpec(ComFBInfoControl.MotorNo).PowerOnPhasing = 2
				End If
				
				' Button arrays are zero-based, so motor 3 uses index 2. The voltage test becomes
				' the next pending step.
				fMainForm.VoltageTestCommand(CShort(ComFBInfoControl.MotorNo - 1)).Enabled = True
				fMainForm.VoltageTestCommand(CShort(ComFBInfoControl.MotorNo - 1)).Text = "Voltage Test Step Incomplete"
				fMainForm.VoltageTestCommand(CShort(ComFBInfoControl.MotorNo - 1)).BackColor = System.Drawing.Color.Red
				fMainForm.FlagCommand(CShort(ComFBInfoControl.MotorNo - 1)).Text = "Feedback Step Completed"
				fMainForm.FlagCommand(CShort(ComFBInfoControl.MotorNo - 1)).BackColor = System.Drawing.Color.Lime
				MotorSpec(ComFBInfoControl.MotorNo).Step2Finish = True
				Me.Close()
			Else
				' Reached only for out-of-range counts on non-type-4 motors. The form stays open
				' with nothing saved.
				MsgBox("The value you have entered for your counts per rev/inch should be between 0 and 16777215. Please re-enter a valid number and try again.", MsgBoxStyle.OkOnly, "Invalid Entry")
				ComFBInfoControl.Focus()
			End If
		Else
			' A non-numeric entry leaves MotorSpec and the controller untouched.
			MsgBox("One or more values you have entered are not valid. Please Check and Try again.", MsgBoxStyle.OkOnly, "Invalid Entry!")
			ComFBInfoControl.Focus()
		End If
	End Sub
	
	
	Private Sub ComFBInfoControl_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComFBInfoControl.ClickEvent
		
	End Sub
End Class
