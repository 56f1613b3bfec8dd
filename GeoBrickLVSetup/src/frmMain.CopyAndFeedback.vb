' Handles mouse tracking over the controller image and two per-motor command buttons on the main
' form. MouseMove stores the pointer position in twips in the shared mousex and mousey fields,
' which the DoubleClick handler then tests against fixed rectangles. CopyMotorCommand opens the
' motor clone window. FlagCommand opens a feedback window for one motor, resets that motor's step
' buttons, and fills the window from that motor's MotorSpec entry. Both button handlers use
' ExceptionWindowsCounter so that the critical-error box appears only once before the program
' ends.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	Private Sub ControllerImage_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ControllerImage.DoubleClick
		
		If mousex > 800 And mousey > 580 And mousex < 1100 And mousey < 1280 Then
			mousex = mousex
			mousey = mousey
		End If
		
		If mousex > 800 And mousey > 1500 And mousex < 1100 And mousey < 2300 Then
			mousex = mousex
			mousey = mousey
		End If
		
		If mousex > 800 And mousey > 5080 And mousex < 1100 And mousey < 5880 Then
			mousex = mousex
			mousey = mousey
		End If
		
		If mousex > 800 And mousey > 6040 And mousex < 1100 And mousey < 6840 Then
			mousex = mousex
			mousey = mousey
		End If
		
		
		If mousex > 300 And mousey > 580 And mousex < 600 And mousey < 1280 Then
			mousex = mousex
			mousey = mousey
		End If
		
		If mousex > 300 And mousey > 1500 And mousex < 600 And mousey < 2300 Then
			mousex = mousex
			mousey = mousey
		End If
		
		If mousex > 300 And mousey > 5080 And mousex < 600 And mousey < 5880 Then
			mousex = mousex
			mousey = mousey
		End If
		
		If mousex > 300 And mousey > 6040 And mousex < 600 And mousey < 6840 Then
			mousex = mousex
			mousey = mousey
		End If
		
	End Sub
	
	''' <summary>
	''' Pixels are converted to twips so that mousex and mousey use the same units as the
	''' DoubleClick thresholds. At 15 twips per pixel (96 DPI), pixel X 60 becomes 900 twips.
	''' </summary>
	Private Sub ControllerImage_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ControllerImage.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		
		mousex = X
		mousey = Y
	End Sub
	
	Private Sub CopyMotorCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CopyMotorCommand.Click
		On Error GoTo ErrorRoutine
		
		'This performs the motor clone routine
		
		Dim MotorCloneForm As New frmMotorClone
		MotorCloneForm.Show()
		Exit Sub
		
' The message box is shown only while ExceptionWindowsCounter is 0, so it appears at most once.
' End then terminates the whole application.
ErrorRoutine: 
		If ExceptionWindowsCounter = 0 Then
			MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Critical Error!")
			ExceptionWindowsCounter = 1
		End If
		End
	End Sub
	
	Private Sub FlagCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FlagCommand.Click
		' The control-array index is zero-based, but motor numbers and MotorSpec are one-based, so
		' Index 0 means motor 1 throughout.
		Dim Index As Short = FlagCommand.GetIndex(eventSender)
		
		' The form is held as Object under Option Strict Off, so every member below is late-bound.
		' A misspelled or missing member fails only at run time and jumps to ErrorRoutine.
		Dim FeedBackForm As Object
		
		On Error GoTo ErrorRoutine
		
		'This command opens up the feedback control window
		
		FeedBackForm = New frmFeedBack
		
		'Sets the motor number
		FeedBackForm.ComFBInfoControl.MotorNo = Index + 1
		FeedBackForm.VFBInfoControl.MotorNo = Index + 1
		FeedBackForm.PFBInfoControl.MotorNo = Index + 1
		
		'Set motor labels
		fMainForm.FlagCommand(Index).Enabled = True
		fMainForm.FlagCommand(Index).Text = "Feedback Step Incomplete"
		fMainForm.FlagCommand(Index).BackColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
		fMainForm.VoltageTestCommand(Index).Enabled = False
		fMainForm.VoltageTestCommand(Index).Text = "Voltage Test Step Incomplete"
		fMainForm.VoltageTestCommand(Index).BackColor = CopyMotorCommand.BackColor
		fMainForm.PhasingPIDCommand(Index).Enabled = False
		
		' The third button's label depends on MotorType: 5 gives jogging, 4 gives open loop test,
		' and any other value gives phasing and PID.
		If (MotorSpec(Index + 1).MotorType = 5) Then 'Change to jogging button
			fMainForm.PhasingPIDCommand(Index).Text = "Jogging Step Incomplete"
			fMainForm.PhasingPIDCommand(Index).BackColor = CopyMotorCommand.BackColor
		Else
			If (MotorSpec(Index + 1).MotorType = 4) Then 'Change to open loop test
				fMainForm.PhasingPIDCommand(Index).Text = "Open Loop Test Step Incomplete"
			Else
				fMainForm.PhasingPIDCommand(Index).Text = "Phasing and PID Step Incomplete"
			End If
			fMainForm.PhasingPIDCommand(Index).BackColor = CopyMotorCommand.BackColor
		End If
		
		FeedBackForm.Text = "Feedback Information for Motor # " & Index + 1
		FeedBackForm.ComFBInfoControl.EncoderChannel = MotorSpec(Index + 1).ComEncChan
		FeedBackForm.VFBInfoControl.EncoderChannel = MotorSpec(Index + 1).VelEncChan
		FeedBackForm.PFBInfoControl.EncoderChannel = MotorSpec(Index + 1).PosEncChan
		

		' The flags are stored as numbers and turned into Booleans, so any nonzero value means
		' True.
		FeedBackForm.ComFBInfoControl.LinorRot = (MotorSpec(Index + 1).FBLinorRot <> 0)
		FeedBackForm.ComFBInfoControl.InorMM = (MotorSpec(Index + 1).FBInorMM <> 0)
		
		
		' When LinorRot is True, CountsPerUnit is used; otherwise CountsPerRev is used.
		If FeedBackForm.ComFBInfoControl.LinorRot = True Then
			FeedBackForm.ComFBInfoControl.CountsPerUnit = MotorSpec(Index + 1).CountsPerUnit
		Else
			FeedBackForm.ComFBInfoControl.CountsPerUnit = MotorSpec(Index + 1).CountsPerRev
		End If
		
		' PowerOnPhasing is one-based, so a value of 1 checks PPOption(0). A value whose index
		' falls outside the array raises an error that goes to ErrorRoutine.
		FeedBackForm.PPOption(MotorSpec(Index + 1).PowerOnPhasing - 1).Checked = True
		FeedBackForm.EnaOption(0).Checked = MotorSpec(Index + 1).Limits
		FeedBackForm.InfoLabel.Text = " Your motor Flag channel and Amp Fault polarity is fixed since you are using the Geo Brick Drive."
		
		If (MotorSpec(Index + 1).MotorType = 4) Then 'For open loop, removed commutation and phasing
			FeedBackForm.ComutFrame.Visible = False
			FeedBackForm.PPFrame.Visible = False
		Else
			FeedBackForm.ComutFrame.Visible = True
			FeedBackForm.PPFrame.Visible = True
		End If
		
		' This block decides the final frame state. For jogging (type 5), both frames stay
		' visible, but PPFrame is disabled and all three encoder channels are overwritten with the
		' motor number. For example, Index 2 sets channel 3, replacing the MotorSpec channels
		' assigned above.
		If (MotorSpec(Index + 1).MotorType = 4) Then 'For open loop, move commutation and phasing
			FeedBackForm.ComutFrame.Visible = False
			FeedBackForm.PPFrame.Visible = False
		ElseIf (MotorSpec(Index + 1).MotorType = 5) Then 'For jogging, remove commutation and phasing
			FeedBackForm.ComutFrame.Visible = True
			FeedBackForm.PPFrame.Visible = True
			FeedBackForm.PPFrame.Enabled = False
			FeedBackForm.ComFBInfoControl.EncoderChannel = Index + 1
			FeedBackForm.VFBInfoControl.EncoderChannel = Index + 1
			FeedBackForm.PFBInfoControl.EncoderChannel = Index + 1
		Else
			FeedBackForm.ComutFrame.Visible = True
			FeedBackForm.PPFrame.Visible = True
		End If
		
		' Show is modeless, so this handler returns at once. The feedback window works on its own
		' after this point.
		FeedBackForm.Show()
		Exit Sub
		
' This uses the same one-time message and application exit as the clone command's handler.
ErrorRoutine: 
		If ExceptionWindowsCounter = 0 Then
			MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Critical Error!")
			ExceptionWindowsCounter = 1
		End If
		End
	End Sub
	
	Private Sub frmMain_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
	End Sub
	
End Class
