' Prepares a voltage test of the current motor on the controller and lets the user switch between
' two sets of gains. On load, the form sets up a live chart, reads the motor's register addresses,
' and works out a test voltage from peak current and resistance. It then backs up M-variables,
' P-variables, three gain I-variables and the gather settings, and points the gather and the test
' M-variables at the motor's registers. These backups and settings sit in shared fields that the
' other handlers rely on. Abort writes zero to the P-variable at the base offset 8. The gains
' button switches between the calculated gains and those read at load.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmVoltageTest
	Inherits System.Windows.Forms.Form
	
	Private Sub AbortCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AbortCommand.Click
		Dim TempVar As String
		
		' The abort flag is the P-variable eight above the base; with BasePvar 1000 the command
		' sent is "P1008 = 0".
		TempVar = "P" & (BrickDrive.BasePvar + 8) & " = 0"
		
		Call PmacDoc.GetResponseEx(Pmac, TempVar, True, Buf, Sta)
		' Progress is set to full and TestAborted is raised, so the test reads as finished and has
		' to be run again.
		TestProgress = 100
		MsgBox("The test PLC has been asked to stop the test you will have to redo the test in order to setup your system.", MsgBoxStyle.OkOnly, "Test Aborted")
		ShowStatus = False
		StatusLabel.Text = "Test was Aborted"
		TestAborted = True
	End Sub
	
	Private Sub ExpertCheck_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExpertCheck.CheckStateChanged
		
	End Sub
	
	Private Sub frmVoltageTest_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Any failure while loading goes to ErrorHandler, which shows the message only while
		' ExceptionWindowsCounter is zero and then ends the whole application with End.
		On Error GoTo ErrorHandler
		Dim GatherEnable As Object
		Dim BufferLoc As Object
		Dim DGGatherPeriod As Object
		Dim DGSelecMask1 As Object
		Dim DGSelecMask2 As Object
		Dim SelecMask1Rd As Object
		Dim SelecMask2Rd As Object
		Dim DGSourceAddr As Object
		Dim ExpertVal As Object
		Dim DataGatherValue As Object
		
		CFX1.Gallery = 1
		CFX1.Chart3D = False
		CFX1.MarkerShape = 0
		CFX1.Axis(2).Grid = True
		CFX1.Axis(0).Grid = True
		CFX1.BorderStyle = 13
		CFX1.RGBBk = ColorTranslator.FromOle(RGB(255, 255, 255))
		CFX1.AxesStyle = 3
		CFX1.Border = False
		CFX1.SerLegBox = True
		CFX1.SerLegBoxObj.Docked = 2 + 256
		CFX1.ToolBar = True
		CFX1.Title(2) = ""
		' The chart cannot be dragged, edited, resized or opened through context menus, and its
		' boxes cannot be moved, so it changes only from code.
		CFX1.AllowDrag = False
		CFX1.AllowEdit = False
		CFX1.ContextMenus = False
		CFX1.ShowTips = False
		CFX1.AllowResize = False
		CFX1.LegendBoxObj.Moveable = False
		CFX1.LegendBoxObj.Sizeable = 0
		CFX1.SerLegBoxObj.Moveable = False
		CFX1.SerLegBoxObj.Sizeable = 0
		CFX1.DataEditorObj.Moveable = False
		CFX1.DataEditorObj.Sizeable = 0
		CFX1.ToolBarObj.Moveable = False
		OKCommand.Enabled = False
		
		CFX1.RealTimeStyle = 2
		' The live chart keeps 25 points per series, with three series for phases U, V and W.
		CFX1.MaxValues = 25
		CFX1.SerLeg(0) = "Phase U"
		CFX1.SerLeg(1) = "Phase V"
		CFX1.SerLeg(2) = "Phase W"
		
		CFX1.Axis(0).Title = "Amps."
		CFX1.SerLegBoxObj.Docked = 2 + 256
		
		' Motors 1 to 4 use the first block, and motors from 5 use a block &H100 higher only on an
		' eight-axis amplifier. Each motor moves the address argument by 8; for example, motor 3
		' queries I302, I382, I383 and I325 with &H78012 as the first address. In any other case
		' nothing is read and MotorSpec keeps its earlier values.
		If CurrentMotor < 5 Then
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 2, &H78002 + 8 * (CurrentMotor - 1), MotorSpec(CurrentMotor).PWMAAddress)
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 82, &H78006 + 8 * (CurrentMotor - 1), MotorSpec(CurrentMotor).ADCBAddress)
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 83, &H78001 + 8 * (CurrentMotor - 1), MotorSpec(CurrentMotor).PosAddress)
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 25, &H78000 + 8 * (CurrentMotor - 1), MotorSpec(CurrentMotor).AmpEnaAddress)
		ElseIf AmplifierType = AmplifierClass.EIGHTAXES Then 
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 2, &H78102 + 8 * (CurrentMotor - 5), MotorSpec(CurrentMotor).PWMAAddress)
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 82, &H78106 + 8 * (CurrentMotor - 5), MotorSpec(CurrentMotor).ADCBAddress)
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 83, &H78101 + 8 * (CurrentMotor - 5), MotorSpec(CurrentMotor).PosAddress)
			Call PmacDoc.GetIVariableLong(Pmac, 100 * CurrentMotor + 25, &H78100 + 8 * (CurrentMotor - 5), MotorSpec(CurrentMotor).AmpEnaAddress)
		End If
		' The amp-enable address is moved 5 past the Ix25 value before AmpEnaAddress is built from
		' it below.
		MotorSpec(CurrentMotor).AmpEnaAddress = MotorSpec(CurrentMotor).AmpEnaAddress + 5
		
		Counter3 = 0
		PlotMax = 0
		PlotMin = 0
		
		'Constants used in this session in addition to the one in the Main module. Make sure not to conflict with the other module's constant/variabls
		PLCNo = BrickDrive.PLCNo1
		BaseMvarVT = BrickDrive.BaseMvar
		BasePVarVT = BrickDrive.BasePvar
		' Address strings use the form "memory:address,start bit,width,s". PWM phases B and C are
		' the next two addresses after A, and ADC A is the address one below ADC B.
		PWMAAddress = "Y:" & MotorSpec(CurrentMotor).PWMAAddress & ",8,16,s"
		PWMBAddress = "Y:" & MotorSpec(CurrentMotor).PWMAAddress + 1 & ",8,16,s"
		PWMCAddress = "Y:" & MotorSpec(CurrentMotor).PWMAAddress + 2 & ",8,16,s"
		ADCAAddress = "Y:" & MotorSpec(CurrentMotor).ADCBAddress - 1 & ",8,16,s"
		ADCBAddress = "Y:" & MotorSpec(CurrentMotor).ADCBAddress & ",8,16,s"
		PositionAddress = "X:" & MotorSpec(CurrentMotor).PosAddress & ",0,24,s"
		AmpEnaAddress = "X:" & MotorSpec(CurrentMotor).AmpEnaAddress & ",14"
		GatherOnBit = "X:$6,19"
		GatherOnBit1 = "X:$6,19"
		
		I7000var = "I7000"
		I7001var = "I7001"
		I7002var = "I7002"
		I7004var = "I7004"
		I5var = "I5"
		I10var = "I10"
		I172var = MotorSpec(CurrentMotor).Ix72var
		I129var = MotorSpec(CurrentMotor).Ix29var
		I179var = MotorSpec(CurrentMotor).Ix79var
		I170var = MotorSpec(CurrentMotor).Ix70var
		I171var = MotorSpec(CurrentMotor).Ix71var
		I161var = MotorSpec(CurrentMotor).Ix61var
		I162var = MotorSpec(CurrentMotor).Ix62var
		I176var = MotorSpec(CurrentMotor).Ix76var
		
		' Types 5 and 4 share the feedback values 1536/512, and every other type uses 1365/683.
		' Only type 4 writes 1 to Ix96; for motor 2 that is I296.
		If MotorSpec(CurrentMotor).MotorType = 5 Then
			PosCFBval = 1536
			NegCFBval = 512
			Call PmacDoc.SetIVariableLong(Pmac, 96 + CurrentMotor * 100, 0)
		ElseIf MotorSpec(CurrentMotor).MotorType = 4 Then 'direct current
			PosCFBval = 1536
			NegCFBval = 512
			Call PmacDoc.SetIVariableLong(Pmac, 96 + CurrentMotor * 100, 1)
		Else
			PosCFBval = 1365
			NegCFBval = 683
			Call PmacDoc.SetIVariableLong(Pmac, 96 + CurrentMotor * 100, 0)
		End If
		GatherEnable = "I5000"
		BufferLoc = "I5001"
		DGGatherPeriod = "I5049"
		DGSelecMask1 = "I5050"
		DGSelecMask2 = "I5051"
		' The gather source is the ADC A address, ADCBAddress minus 1, as a decimal string.
		DGSourceAddr = CStr(MotorSpec(CurrentMotor).ADCBAddress - 1)
		'Setup Data Collection
		GatherPeriod = 1
		CountsPerRev = MotorSpec(CurrentMotor).CountsPerRev
		CountsPerInch = MotorSpec(CurrentMotor).CountsPerUnit
		InchPerPP = MotorSpec(CurrentMotor).DistPerPP
		LinorRot = MotorSpec(CurrentMotor).FBLinorRot
		NoofPP = MotorSpec(CurrentMotor).NumPoles
		MotorNo = CurrentMotor
		MotorResistance = MotorSpec(CurrentMotor).Resistance
		'Limit the peak current to avoid overloading the Observer
		If MotorSpec(CurrentMotor).MotorType = 4 Then 'direct current
			CLScaleFactor = 1 / 10
			DataGatherValue = 50
		Else
			CLScaleFactor = 1 / 2
			DataGatherValue = 1500
		End If
		' Peak current is the smaller of the drive and motor limits, divided by 4. With an 8 A
		' drive and a 10 A motor it is 2 A; with 3 Ω resistance TestVoltage is 6.0, and on a 60 V
		' bus TestPercent is 10.
		If BrickDrive.PeakCurrent(CurrentMotor) < MotorSpec(CurrentMotor).PeakCurrent Then
			PeakCurrent = BrickDrive.PeakCurrent(CurrentMotor) / 4
		Else
			PeakCurrent = MotorSpec(CurrentMotor).PeakCurrent / 4
		End If
		ADCScaleFactor = 32767 / BrickDrive.FRC(CurrentMotor)
		TestVoltage = PeakCurrent * MotorResistance
		VoltageText.Text = VB6.Format(TestVoltage, "####0.0")
		TestPercent = 100 * TestVoltage / BrickDrive.BusVoltage
		TestPLC = My.Application.Info.DirectoryPath & "\VoltageSixStepPLC.PLC"
		AllowComSzError = 0.02
		
		ExpertVal = True
		SettingLabel.Text = ""
		TempFlag = True
		ImplementGains = True
		TestScaleFactor = 100
		' With TestScaleFactor at 100 this gives the same voltage as before; a factor of 50 would
		' halve it.
		TestVoltage = PeakCurrent * MotorResistance * (TestScaleFactor / 100)
		VoltageText.Text = VB6.Format(TestVoltage, "####0.0")
		TestPercent = 100 * TestVoltage / BrickDrive.BusVoltage
		TestPLC = My.Application.Info.DirectoryPath & "\VoltageSixStepPLC.PLC"
		ExpertVal = False
		StatusLabel.ForeColor = System.Drawing.Color.Red
		StatusLabel.Text = "Backing up M-Variables and P-Variables."
		'Backup M variables and P Variables
		For Counter1 = 0 To 9
			Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + Counter1 & "->", True, Buf, Sta)
			TempMVarDef(Counter1) = Trim(Buf)
		Next Counter1
		For Counter1 = 0 To 9
			Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + Counter1, True, Buf, Sta)
			TempMVar(Counter1) = CDbl(Buf)
		Next Counter1
		
		' Twenty P-variables from the base are saved the same way.
		For Counter1 = 0 To 19
			Call PmacDoc.GetResponseEx(Pmac, "P" & BasePVarVT + Counter1, True, Buf, Sta)
			TempPVar(Counter1) = CDbl(Buf)
		Next Counter1
		
		'get integrators
		Call PmacDoc.GetResponseEx(Pmac, I161var, True, Buf, Sta)
		' The load-time gains are kept so that ImplCurLpGnsCommand can write them back later.
		PresentI161 = CDbl(Buf)
		Call PmacDoc.GetResponseEx(Pmac, I162var, True, Buf, Sta)
		PresentI162 = CDbl(Buf)
		Call PmacDoc.GetResponseEx(Pmac, I176var, True, Buf, Sta)
		PresentI176 = CDbl(Buf)
		
		KiPText.Text = VB6.Format(PresentI161, "#0.0000000")
		Kp2PText.Text = VB6.Format(PresentI162, "#0.0000000")
		Kp1PText.Text = VB6.Format(PresentI176, "#0.0000000")
		
		' The gather I-variables are read into the backup fields before ClearGather and the
		' assignments below overwrite them.
		Call PmacDoc.GetResponseEx(Pmac, GatherEnable, True, Buf, Sta)
		DGBufferLocBackup = Buf
		Call PmacDoc.GetResponseEx(Pmac, BufferLoc, True, Buf, Sta)
		DGSourceAddrBackup = Buf
		Call PmacDoc.GetResponseEx(Pmac, DGGatherPeriod, True, Buf, Sta)
		DGGatherPeriodBackup = Buf
		SelecMask1Rd = DGSelecMask1
		SelecMask2Rd = DGSelecMask2
		Call PmacDoc.GetResponseEx(Pmac, SelecMask1Rd, True, Buf, Sta)
		DGSelecMask1Backup = Buf
		Call PmacDoc.GetResponseEx(Pmac, SelecMask2Rd, True, Buf, Sta)
		DGSelecMask2Backup = Buf
		Call PmacDoc.ClearGather(Pmac)
		' The gather is switched off first, then set to one Y-memory source at period 1, with mask
		' 1 set to 1 and mask 2 to 0.
		PmacDoc.SetGather((Pmac), 0, "Y:" & DGSourceAddr, True, retval)
		Call PmacDoc.GetResponseEx(Pmac, GatherEnable + "=0", True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, BufferLoc + "=" + DGSourceAddr, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, DGGatherPeriod + "=" + CStr(GatherPeriod), True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, SelecMask1Rd + "=1", True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, SelecMask2Rd + "=0", True, Buf, Sta)
		
		StatusLabel.Text = "Downloading M-Variable Defenitions for the Test."
		' BaseMvar+7 and +9 map the same bit, and +8 maps a fixed Y address. BaseMvar+10 is at 174
		' + 128 × (MotorNo − 1), so motor 2 gives X:302.
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT & "->" & PositionAddress, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 1 & "->" & PWMAAddress, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 2 & "->" & PWMBAddress, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 3 & "->" & PWMCAddress, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 4 & "->" & ADCAAddress, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 5 & "->" & ADCBAddress, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 6 & "->" & AmpEnaAddress, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 7 & "->" & GatherOnBit, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 9 & "->" & GatherOnBit1, True, Buf, Sta)
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 8 & "->" & "Y:$700,0,24,s", True, Buf, Sta) 'phase enable
		Call PmacDoc.GetResponseEx(Pmac, "M" & BaseMvarVT + 10 & "->X:" & 174 + 128 * (MotorNo - 1) & ",8,16,s", True, Buf, Sta) 'Master PWM Frequency Control
		StatusLabel.ForeColor = System.Drawing.Color.Black
		StatusLabel.Text = "Ready for the Test. Please Click on the Begin Test button."
		ShowStatus = False
		' ExpertVal is False at this point, so the box ends up unchecked; the handler is then
		' called directly while TempFlag is still True.
		If ExpertVal = True Then
			ExpertCheck.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			ExpertCheck.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		ExpertCheck_CheckStateChanged(ExpertCheck, New System.EventArgs())
		TempFlag = False
		TimeText.Text = CStr(DataGatherValue)
		VTComplete = False
		' The step-size frame is hidden for motor types 4 and 5.
		If MotorSpec(CurrentMotor).MotorType = 5 Then StepSizeFrame.Visible = False
		If MotorSpec(CurrentMotor).MotorType = 4 Then StepSizeFrame.Visible = False
		
		Exit Sub
		
ErrorHandler: 
		If ExceptionWindowsCounter = 0 Then
			MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
			ExceptionWindowsCounter = 1
		End If
		End
	End Sub
	
	Private Sub ImplCurLpGnsCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImplCurLpGnsCommand.Click
		' ImplementGains is True after load, so the first click sends all three calculated gains
		' in one command and the next click sends the load-time values back. The button text
		' always names what the next click will do.
		If ImplementGains = True Then
			'Implement the Calculated Gains
			Call PmacDoc.GetResponseEx(Pmac, I161var & "=" & VB6.Format(CalculatedI161, "#0.00000000") & I176var & "=" & VB6.Format(CalculatedI176, "#0.000000") & I162var & "=" & VB6.Format(CalculatedI162, "#0.000000"), True, Buf, Sta)
			KiPText.Text = VB6.Format(CalculatedI161, "#0.0000000")
			Kp2PText.Text = VB6.Format(CalculatedI162, "#0.0000000")
			Kp1PText.Text = VB6.Format(CalculatedI176, "#0.0000000")
			ImplementGains = False
			ImplCurLpGnsCommand.Text = "Revert to old Gains"
		Else
			Call PmacDoc.GetResponseEx(Pmac, I161var & "=" & PresentI161 & I176var & "=" & PresentI176 & I162var & "=" & PresentI162, True, Buf, Sta)
			KiPText.Text = VB6.Format(PresentI161, "#0.0000000")
			Kp2PText.Text = VB6.Format(PresentI162, "#0.0000000")
			Kp1PText.Text = VB6.Format(PresentI176, "#0.0000000")
			ImplementGains = True
			ImplCurLpGnsCommand.Text = "Implement Gains"
		End If
	End Sub
End Class
