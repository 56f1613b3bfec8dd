' Runs the motor commissioning dialog for one motor on a motion controller reached through the
' PComm server object. The load handler lays out the form for a jogging test, an open loop test,
' or phasing followed by an open loop test, chosen by the motor type. Each test writes a small PLC
' program to a .pmc file, downloads it, and enables it. The host then polls a completion
' P-variable through Timer1, with a timeout and a kill flag, before it reads gathered data and
' plots it. The open loop data yields a bandwidth estimate and servo gains. SetGains and the step
' move test reuse that bandwidth estimate and the I-variables read during the open loop test, so
' the open loop test has to run first.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports PCOMMSERVERLib
''' <summary>
''' One dialog instance works on the single motor chosen by CurrentMotor. Form-level fields carry
''' the values saved before a test so that the kill paths can restore them.
''' </summary>
Friend Class frmPhasingPID
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The phasing, open loop and step PLCs address their M- and P-variables as offsets from
    ''' BaseMvar and BasePVar. BasePVar + 3 is the completion flag that Timer1 polls into tempL.
    ''' </summary>
    Dim BMvar As Integer
    Dim BPvar As Integer
    Dim OutAddr As String
    Dim GtOn As String
    Dim GtOn1 As String
    Dim PhPR As String
    Dim DPos As String
    Dim PHErr As String
    Dim I170 As String
    Dim I171 As String
    Dim I170val As Integer
    Dim I171val As Integer
    ''' <summary>
    ''' The controller values of I179/I129-style variables and I5 are saved here before a test
    ''' starts, so that KillCommand and Ctrl+K can write them back.
    ''' </summary>
    Dim I179val, I129val, I109val, I108val, I10val, I5val As Integer
    ''' <summary>
    ''' These hold the gain variables as read before the automatic gains are applied. A new gain is
    ''' written only while the saved value still equals the value that the read supplies as its
    ''' default.
    ''' </summary>
    Dim I130Oldval, I131Oldval, I132Oldval, I133Oldval, I134Oldval, I135Oldval As Integer
    Dim I130val, I131val, I132val, I133val, I134val, I135val As Integer
    Dim PAddr As String

    Dim Timvar As String
    Dim PLCNo As String
    Dim MN As Integer
    Dim Rep As Integer
    Dim Tm As Integer
    Dim Tm2 As Object
    Dim Mg As Integer
    Dim Data1, Data2, Data3 As Object
    Dim DataSo, DataSa As Integer
    Dim Pm As Integer
    Dim St As Integer
    Dim Ans As String
    ''' <summary>
    ''' Set by Timer1_Tick from the completion P-variable. Each wait loop runs while it is zero.
    ''' </summary>
    Dim tempL As Integer
    Dim C1, C2 As Integer
    Dim MeaSz As Integer
    Dim MyStr As String
    Dim Sam1, Sam2, Sam3 As Integer
    Dim AmpF, PosL As Boolean
    ''' <summary>
    ''' Whole seconds since midnight at which a wait loop gives up. It is compared against
    ''' DateAndTime.Timer.
    ''' </summary>
    Dim TimeOut As Integer
    ''' <summary>
    ''' True while no test is running. A kill sets it to True, which makes a running wait loop exit
    ''' on its next pass.
    ''' </summary>
    Dim KillP As Boolean
    Dim Suc As Boolean
    ''' <summary>
    ''' Holds Ixx11 as read before the step test, so that it can be written back after the step or
    ''' on an abort.
    ''' </summary>
    Dim TempIx11 As Integer

    Dim average_time_const As Single
    ''' <summary>
    ''' Derived from the slope of the open loop velocity and used as the divisor of every gain
    ''' formula in SetGains. It stays zero until an open loop test with tuning has run.
    ''' </summary>
    Dim max_hardware_gain As Single
    Dim sum_time_const As Single
    Dim servo_period As Single
    Dim alfa As Single
    Dim kp_times_k As Single
    Dim left_travel As Single, right_travel As Single
    Dim Ix08 As Single
    Dim I10_value As Single
    Dim Ix60 As Single
    Dim Ix09 As Single
    Dim i As Short
    Dim sval As Double
    Dim desired_servo_period_choice1, desired_servo_period, desired_servo_period_choice2 As Single
    Dim Ix34, Ix32, Ix30, Ix31, Ix33, Ix35 As Single
    Dim Ix38, Ix36, Ix37, Ix39 As Double
    Dim p960, p950, p970 As Double
    Dim damping_ratio As Double
    ''' <summary>
    ''' Estimated closed-loop bandwidth in Hz. MoveCommand refuses to run while this is below 3,
    ''' which includes before any gains have been computed.
    ''' </summary>
    Dim bandwidth As Double
    Dim filter_time_const As Double
    Const TWO_PI As Double = 6.283185307
    Dim MaxData, MinData As Double
    ''' <summary>
    ''' Set when a test has finished, so that OKCommand marks the step as done on the main form.
    ''' Kills and failed checks clear it again.
    ''' </summary>
    Dim PIDComplete As Boolean
    Dim TestMag As Integer
    Dim BaseMvar As Integer
    Dim BasePVar As Integer
    Dim MotorNo As Integer
    Dim DeviceNo As Integer
    Dim TimerIvar As String
    Dim PhaseTime As Integer
    Dim OpenLoopTime As Integer
    Dim Reps As Integer
    Dim iCount As Integer

    ''' <summary>
    ''' Configures the chart and hides it until data exists. It copies the motor and base variable
    ''' numbers into fields and resizes the form for the motor type: type 5 gets the compact jogging
    ''' layout, type 4 gets open loop only, and every other type gets phasing. On any error it shows
    ''' the critical error box once per application run and then ends the whole program.
    ''' </summary>
    Private Sub frmPhasingPID_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo TestCommandError
        OKCommand.Enabled = False

        ChFX.Gallery = ChartfxLib.CfxGallery.LINES
        ChFX.Chart3D = False
        ChFX.MarkerShape = ChartfxLib.CfxPointType.MK_NONE
        ChFX.Axis(ChartfxLib.CfxAxisIndex.AXIS_X).Grid = True
        ChFX.Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Grid = True
        ChFX.BorderStyle = ChartfxLib.CfxBorderStyle.BBS_FRAMETHIN3SUNKEN
        ChFX.RGBBk = System.Drawing.ColorTranslator.FromOle(VB.RGB(255, 255, 255))
        ChFX.AxesStyle = ChartfxLib.CfxAxesStyle.CAS_FLATFRAME
        ChFX.Border = False
        ChFX.SerLegBox = True
        ChFX.SerLegBoxObj.Docked = SfxBar.BarWndDockedPos.TGFP_TOP
        ChFX.ToolBar = True

        ChFX.Title(ChartfxLib.CfxTitle.CHART_TOPTIT) = ""
        ChFX.AllowDrag = False
        ChFX.AllowEdit = False
        ChFX.ContextMenus = False
        ChFX.ShowTips = False
        ChFX.AllowResize = False
        ChFX.LegendBoxObj.Moveable = False
        ChFX.LegendBoxObj.Sizeable = SfxBar.BarWndSizeable.BAS_NONE
        ChFX.SerLegBoxObj.Moveable = False
        ChFX.SerLegBoxObj.Sizeable = SfxBar.BarWndSizeable.BAS_NONE
        ChFX.DataEditorObj.Moveable = False
        ChFX.DataEditorObj.Sizeable = SfxBar.BarWndSizeable.BAS_NONE

        ChFX.ToolBarObj.Moveable = False

        ChFX.ClearData(ChartfxLib.CfxDataMask.CD_ALLDATA)
        ChFX.Visible = False

        BaseMvar = BrickDrive.BaseMvar
        BasePVar = BrickDrive.BasePvar
        MN = CurrentMotor
        MotorNo = MN
        DeviceNo = Pmac
        PIDComplete = False

        ' A provisional value only. TestCommand_Click recomputes TestMag from the magnitude text
        ' box before it is used.
        TestMag = 0.05 * MotorSpec(CurrentMotor).Ix69
        PhaseTime = 1500
        OpenLoopTime = 50
        Reps = 2

        Tm = 50
        Tm2 = 2000
        Mg = 1500
        Pm = 0
        Rep = 2
        ' PLCNo becomes text such as "PLC" followed by the program number. That text is then
        ' joined into OPEN, ENA and DIS commands.
        PLCNo = "PLC" & BrickDrive.PLCNo1
        KillP = True
        If MotorSpec(CurrentMotor).MotorType = 5 Then
            TuningFrame.Enabled = False
            TuningFrame.Visible = False
            TunCheck.Enabled = False
            TunCheck.Visible = False
            StatusLabel.Text = "The Test will  jog the stepper motor. Please Click on the ""Begin Jogging"" button to start the test."
            Label1.Enabled = False
            Label1.Visible = False
            MagText.Enabled = False
            MagText.Visible = False
            CountsLabel.Visible = True
            CountsText.Visible = True
            ChFX.Enabled = False
            ChFX.Visible = False
            Me.Size = New System.Drawing.Size(765, 189)
            Me.Text = "Jogging"
            StatusLabel.Location = New Point(70, 26)
            StatusLabel.Size = New System.Drawing.Size(700, 81)
            TestCommand.Location = New Point(155, 61)
            TestCommand.Text = "Begin jogging"
            TestCommand.Size = New System.Drawing.Size(253, 33)
            KillCommand.Location = New Point(648, 63)
            OKCommand.Location = New Point(648, 100)
            OKCommand.Size = New System.Drawing.Size(81, 33)
        Else
            TuningFrame.Enabled = True
            TuningFrame.Visible = True
            TunCheck.Enabled = True
            TunCheck.Visible = True
            StatusLabel.Text = "The Test will first step phase the servo motor and then perform an open loop test to verify phasing. Please Click on the Begin Test button to start the test."
            Label1.Enabled = True
            Label1.Visible = True
            MagText.Enabled = True
            MagText.Visible = True
            CountsLabel.Visible = False
            CountsText.Visible = False
            ChFX.Enabled = True
            ChFX.Visible = False
            Me.Size = New System.Drawing.Size(765, 605)
            Me.Text = "Phasing and PID"
            StatusLabel.Location = New Point(0, 464)
            StatusLabel.Size = New System.Drawing.Size(569, 81)
            TestCommand.Location = New Point(648, 56)
            TestCommand.Size = New System.Drawing.Size(81, 33)
            TestCommand.Text = "Begin Phasing"
            KillCommand.Location = New Point(648, 120)
            OKCommand.Location = New Point(656, 520)
            OKCommand.Size = New System.Drawing.Size(97, 25)
            If MotorSpec(CurrentMotor).MotorType = 4 Then
                StatusLabel.Text = "The Test will perform an open loop test. Please Click on the Begin Test button to start the test."
                Me.Text = "Open loop test and PID"
                TestCommand.Text = "Open loop test"
                TunCheck.Enabled = False
                TunCheck.Visible = False
            End If
        End If
        ' The tuning frame stays disabled until a test has produced gains, whatever layout was
        ' chosen above.
        TuningFrame.Enabled = False
        Exit Sub
TestCommandError:
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End
    End Sub
    ''' <summary>
    ''' Marks the main form's button for this motor according to the motor type, but only after a
    ''' completed test. It then always downloads a file that deletes the gather buffer and leaves
    ''' the test PLC empty, so none of the test programs stays on the controller after the dialog
    ''' closes.
    ''' </summary>
    Private Sub OKCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKCommand.Click
        If PIDComplete Then
            If MotorSpec(CurrentMotor).MotorType = 5 Then
                fMainForm.PhasingPIDCommand(CurrentMotor - 1).Text = "Jogging Step Complete"
                fMainForm.PhasingPIDCommand(CurrentMotor - 1).BackColor = Color.Lime
            Else
                If (MotorSpec(CurrentMotor).MotorType = 4) Then
                    fMainForm.PhasingPIDCommand(CurrentMotor - 1).Text = "Open Loop Test Completed"
                Else
                    fMainForm.PhasingPIDCommand(CurrentMotor - 1).Text = "Phasing Step Completed"
                End If
                fMainForm.PhasingPIDCommand(CurrentMotor - 1).BackColor = Color.Lime
            End If
            MotorSpec(CurrentMotor).Step4Finish = True
        End If

        ' File number 1 is reused by every file this form writes. Each writer closes it before the
        ' next one opens it.
        FileOpen(1, My.Application.Info.DirectoryPath & "\ClearPLC.pmc", OpenMode.Output)
        PrintLine(1, ";Test File Created by Module Jog " & Today & " " & TimeOfDay)
        PrintLine(1, "; Contoso Motion Inc., Alex Morgan")
        PrintLine(1, "DELGAT")
        PrintLine(1, "CLOSE")
        PrintLine(1, "OPEN " & PLCNo & " CLEAR")
        PrintLine(1, "Close")
        FileClose(1)
        PmacDoc.DownloadFile(DeviceNo, My.Application.Info.DirectoryPath & "\ClearPLC.pmc")
        Me.Close()
    End Sub
    Private Sub FFCheck_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FFCheck.CheckStateChanged
        Call SetGains()
    End Sub
    Private Sub IGCheck_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IGCheck.CheckStateChanged
        Call SetGains()
    End Sub
    ''' <summary>
    ''' Stops a running test. Character code 11 (Ctrl+K) goes to the controller, the test PLC is
    ''' disabled, and the motor is killed. The saved I179/I129 values and I5 are written back.
    ''' Setting KillP makes any polling loop in TestCommand_Click or MoveCommand_Click exit on its
    ''' next DoEvents pass.
    ''' </summary>
    Private Sub KillCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KillCommand.Click
        PmacDoc.GetControlResponse(DeviceNo, 11, Ans)
        PmacDoc.GetResponseEx(DeviceNo, "Dis" & PLCNo, True, Ans, St)
        PmacDoc.GetResponseEx(DeviceNo, "#" & MotorNo & "K" & " I" & MotorNo & "79=" & I179val & " I" & MotorNo & "29=" & I129val, True, Ans, St)
        PmacDoc.SetIVariableLong(DeviceNo, 5, I5val)
        PIDComplete = False
        KillP = True
        ' A jog still waiting for Timer2 is not marked finished; it can be started again.
        If Timer2.Enabled Then
            Timer2.Enabled = False
            TestCommand.Enabled = True
        End If
        OKCommand.Enabled = False
    End Sub
    ''' <summary>
    ''' Runs a closed-loop step test: the PLC adds a step to the commanded position, holds it for
    ''' TmText milliseconds, removes it, and holds again. Commanded and actual position are gathered
    ''' and plotted. The step test relies on bandwidth, I108val and I10val from a previous open loop
    ''' test in this dialog. The GoTo targets below are plain early exits, because this handler sets
    ''' no error trap.
    ''' </summary>
    Private Sub MoveCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MoveCommand.Click
        Dim msg As String
        If bandwidth < 3 Then
            msg = "Increase your testing current and test it again."
            MsgBox(msg, MsgBoxStyle.OkOnly, "Obtained bandwidth is too low!")
            GoTo TestCommandError
        End If
        If Not IsNumeric(SzText.Text) Or Not IsNumeric(TmText.Text) Then
            MsgBox("Please enter a valid number for the step size and time.", MsgBoxStyle.OkOnly, "Invalid Input")
            GoTo TestCommandError
        End If
        PIDComplete = False
        ' Only the first step option runs a test. Any other choice skips straight to the closing
        ' register write and the completion text.
        If StPaOption.Item(0).Checked Then
            If CurrentMotor < 5 Then
                ' Hex(8 + CurrentMotor - 1) selects the digit per motor. Motor 2 gives "9", so the
                ' command ends in "$f9ccfe". Motors 5 to 8 restart the digit at 8 on the second
                ' address, and only on the eight-axis amplifier.
                PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "ccfe", True, Resp, Status)
                PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "4cfe", True, Resp, Status)
            Else
                If AmplifierType = Global_Renamed.AmplifierClass.EIGHTAXES Then
                    PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "ccfe", True, Resp, Status)
                    PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "4cfe", True, Resp, Status)
                End If
            End If
            ' Ixx11 is saved here and written back once the plot is drawn, or on an abort.
            PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 11, 0, TempIx11)
            ' Example: SzText 500 gives 500 * 2 * 32 = 32000. SzText and TmText were checked to be
            ' numeric above, because this handler has no On Error.
            PmacDoc.GetResponseEx(DeviceNo, "I" & MotorNo * 100 + 11 & "=" & SzText.Text * 2 * 32, True, Ans, St)
            ' I5 is saved before it is changed so that the kill paths can restore it.
            PmacDoc.GetIVariableLong(DeviceNo, 5, 0, I5val)
            PmacDoc.GetResponseEx(DeviceNo, "I5=I5|2", True, Ans, St)
            ' The two gather sources are a D-word at 165 and the one at 139, with a stride of 128
            ' per motor. For motor 2 they are D:293 and D:267.
            PmacDoc.SetGather(DeviceNo, 0, "D:" & 165 + (MotorNo - 1) * 128, True, Suc)
            PmacDoc.SetGather(DeviceNo, 1, "D:" & 139 + (MotorNo - 1) * 128, True, Suc)
            PmacDoc.GetResponseEx(DeviceNo, "I5000 =0", True, Ans, St)
            ' These values are the same two addresses plus 8388608 (2^23). For motor 1 that is
            ' 8388608 + 165 and 8388608 + 139. I5050 = 3 sets the two low bits, one for each
            ' source.
            PmacDoc.GetResponseEx(DeviceNo, "I5001=" & 8388773 + (MotorNo - 1) * 128, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5002=" & 8388747 + (MotorNo - 1) * 128, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5049=1", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5050=3", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5051=0", True, Ans, St)

            FileOpen(1, My.Application.Info.DirectoryPath & "\StepPLC.pmc", OpenMode.Output)
            PrintLine(1, ";Test Step PLC File Created by Module PID " & Today & " " & TimeOfDay)
            PrintLine(1, "; Contoso Motion Inc., Sam Carter")
            PrintLine(1, "OPEN " & PLCNo)
            PrintLine(1, "CLEAR")
            PrintLine(1, "M" & (BaseMvar + 3) & "= 1")
            ' The step goes into the M-variable mapped to DPos. The step is SzText * 32 * I108val;
            ' for example, SzText 250 with I108 = 96 adds 768000.
            PrintLine(1, "M" & BaseMvar + 4 & "=M" & BaseMvar + 4 & "+" & SzText.Text * 32 * I108val)
            ' The delay is written as a constant computed on the host from TmText and I10val. The
            ' PLC then spins until I5111 reaches zero.
            PrintLine(1, "I5111=" & TmText.Text * 8388608 / I10val)
            PrintLine(1, "WHILE(I5111>0)")
            PrintLine(1, "ENDW")
            PrintLine(1, "M" & BaseMvar + 4 & "=M" & BaseMvar + 4 & "-" & SzText.Text * 32 * I108val)
            PrintLine(1, "I5111=" & TmText.Text * 8388608 / I10val)
            PrintLine(1, "WHILE(I5111>0)")
            PrintLine(1, "ENDW")
            PrintLine(1, "M" & BaseMvar + 3 & "= 0")
            ' P(BasePVar+3) = 1 is the completion flag that ends the host wait loop.
            PrintLine(1, "P" & BasePVar + 3 & "=1")
            PrintLine(1, "CMD""#" & MotorNo & "k""")
            PrintLine(1, "DIS" & PLCNo)
            ' The lines after CLS lie outside the PLC body and are part of the downloaded file
            ' itself.
            PrintLine(1, "CLS")
            PrintLine(1, "P" & BasePVar + 3 & "=0")
            PrintLine(1, "#" & MotorNo & "J/DEFGAT")
            PrintLine(1, "DEFGAT")
            PrintLine(1, "I5=I5|2")
            FileClose(1)

            PmacDoc.DownloadFile(DeviceNo, My.Application.Info.DirectoryPath & "\StepPLC.pmc")
            ' The motor position is zeroed before the PLC is enabled, so the plotted step starts
            ' near zero counts.
            PmacDoc.GetResponseEx(DeviceNo, "#" & MotorNo & "HMZ", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "DefGat Ena" & PLCNo, True, Ans, St)

            tempL = 0
            AmpF = False
            PosL = False
            TimeOut = Microsoft.VisualBasic.DateAndTime.Timer
            TimeOut = TimeOut + 20
            Timer1.Enabled = True
            Timer1.Enabled = True
            ' The loop waits until the PLC sets the flag, the 20-second timeout passes, or a kill
            ' arrives. DoEvents lets the Timer1 ticks and the Kill button run while it waits.
            Do While tempL = 0 And AmpF = False And PosL = False And TimeOut > Microsoft.VisualBasic.DateAndTime.Timer
                ' Past midnight the Timer seconds start again from 0.
                If TimeOut - Microsoft.VisualBasic.DateAndTime.Timer > 43200 Then TimeOut = TimeOut - 86400
                If KillP = True Then
                    PmacDoc.GetResponseEx(DeviceNo, "I" & MotorNo * 100 + 11 & "=" & TempIx11, True, Ans, St)
                    GoTo TestCommandError
                End If
                System.Windows.Forms.Application.DoEvents()
            Loop
            Timer1.Enabled = False
            PmacDoc.CollectGatherData(DeviceNo, DataSo, DataSa, Suc)
            PmacDoc.GetGatherSamples(DeviceNo, 0, Data1, Suc)
            PmacDoc.GetGatherSamples(DeviceNo, 1, Data2, Suc)
            ' Dividing by 32 * I108val turns the raw gathered values into counts, the unit that
            ' SzText was given in.
            For C1 = 0 To DataSa - 1
                Data1(C1) = Data1(C1) / (32 * I108val)
                Data2(C1) = Data2(C1) / (32 * I108val)
            Next C1
            ChFX.ClearData(ChartfxLib.CfxDataMask.CD_ALLDATA)
            ChFX.OpenDataEx(ChartfxLib.CfxCod.COD_VALUES, 2, DataSa)
            ChFX.Title(ChartfxLib.CfxTitle.CHART_TOPTIT) = "Commanded Positon (Cts.) & Actual Postion (cts.) Vs. Time(msec.)"
            ChFX.MultiYAxis(1) = ChartfxLib.CfxAxisIndex.AXIS_Y
            ChFX.SerLeg(0) = "Commanded Postion"
            ChFX.SerLeg(1) = "Actual Postion"
            ChFX.SerLegBox = True
            ChFX.SerLegBoxObj.Visible = True
            ChFX.ToolBarObj.Visible = True
            ChFX.SerLegBoxObj.Docked = SfxBar.BarWndDockedPos.TGFP_TOP

            ChFX.SerLegBoxObj.ShowWhenInactive = True
            ChFX.SerLegBoxObj.AutoSize = True

            ' MaxData and MinData start at the opposite extremes of the Double range, so the first
            ' sample replaces both. The axis then gets 20 counts of margin on each side.
            MaxData = -1.79 * 10 ^ 308
            MinData = 1.79 * 10 ^ 308
            For C1 = 0 To DataSa - 1
                If Data1(C1) > MaxData Then MaxData = Data1(C1)
                If Data2(C1) > MaxData Then MaxData = Data2(C1)
                If Data1(C1) < MinData Then MinData = Data1(C1)
                If Data2(C1) < MinData Then MinData = Data2(C1)
            Next C1
            ChFX.Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Min = MinData - 20
            ChFX.Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Max = MaxData + 20

            ChFX.Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Grid = True
            ChFX.Axis(ChartfxLib.CfxAxisIndex.AXIS_Y2).Grid = False

            ChFX.Axis(ChartfxLib.CfxAxisIndex.AXIS_Y2).Visible = False

            ChFX.ThisSerie = 0
            For C1 = 0 To DataSa - 1
                ChFX.Value(C1) = Data1(C1)
            Next C1
            ChFX.ThisSerie = 1
            For C1 = 0 To DataSa - 1
                ChFX.Value(C1) = Data2(C1)
            Next C1
            ChFX.CloseData(ChartfxLib.CfxCod.COD_VALUES)
            PIDComplete = True
            ' Once the plot is drawn, the gather buffer is deleted, the PLC is emptied, and Ixx11
            ' is restored.
            PmacDoc.GetResponseEx(DeviceNo, "DELGAT", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "close", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "open" & PLCNo & " clear close", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I" & MotorNo * 100 + 11 & "=" & TempIx11, True, Ans, St)
        End If

        ' Hex(7 + CurrentMotor) equals the 8 + CurrentMotor - 1 used above, and Hex(3 +
        ' CurrentMotor) equals 8 + CurrentMotor - 5.
        If CurrentMotor < 5 Then
            PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "4cfe", True, Resp, Status)
        Else
            PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "4cfe", True, Resp, Status)
        End If
        StatusLabel.Text = "Step move test is now completed. "

        Exit Sub
TestCommandError:
        Exit Sub
    End Sub

    Private Sub Slider1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slider1.ClickEvent
    End Sub
    ''' <summary>
    ''' This is the main test. For motor type 5 it sets stepper I-variables and downloads a jogging
    ''' PLC whose end is signalled by Timer2. For other types it validates the current magnitude and
    ''' maps the M-variables. For types 0 and 2 it runs the phasing PLC and checks that the motor
    ''' moved. It then runs the open loop PLC and gathers current and velocity. For type 4 it can
    ''' correct the encoder direction. When tuning is left unchecked it computes bandwidth and
    ''' gains. Any runtime error ends the program through the handler at the bottom.
    ''' </summary>
    Private Sub TestCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TestCommand.Click
        On Error GoTo TestCommandError

        If MotorSpec(CurrentMotor).MotorType = 5 Then
            TestCommand.Enabled = False
            MoveCommand.Enabled = False
            OKCommand.Enabled = False
            ' The expression 108 + (MotorNo - 1) * 100 equals MotorNo * 100 + 8, so these lines
            ' write Ixx08, Ixx09, Ixx30 and so on for this motor.
            PmacDoc.SetIVariableLong(Pmac, 108 + (MotorNo - 1) * 100, 32) 'soft limit
            PmacDoc.SetIVariableLong(Pmac, 109 + (MotorNo - 1) * 100, 32) 'soft limit
            PmacDoc.SetIVariableLong(Pmac, 130 + (MotorNo - 1) * 100, &H1000)
            PmacDoc.SetIVariableLong(Pmac, 131 + (MotorNo - 1) * 100, 0)
            PmacDoc.SetIVariableLong(Pmac, 132 + (MotorNo - 1) * 100, &H4000)
            PmacDoc.SetIVariableLong(Pmac, 133 + (MotorNo - 1) * 100, &H2710)
            PmacDoc.SetIVariableLong(Pmac, 135 + (MotorNo - 1) * 100, &H1000)
            PmacDoc.SetIVariableLong(Pmac, 166 + (MotorNo - 1) * 100, &H3E8)
            ' Example: a rated current of 2 gives 2 * 243 * 4 / 5 + 2500 = 2888.8, and Int
            ' truncates it to 2888.
            PmacDoc.SetIVariableLong(Pmac, 177 + (MotorNo - 1) * 100, Int(MotorSpec(CurrentMotor).RatedCurrent * 243 * 4 / 5 + 2500))
            PmacDoc.SetIVariableLong(Pmac, 178 + (MotorNo - 1) * 100, 0)
            PmacDoc.SetIVariableLong(Pmac, 191 + (MotorNo - 1) * 100, 4980736)
            PmacDoc.SetIVariableLong(Pmac, 197 + (MotorNo - 1) * 100, 1)
            If CurrentMotor < 5 Then
                PmacDoc.SetIVariableLong(Pmac, 7012 + (MotorNo - 1) * 10, 0)
            ElseIf AmplifierType = Global_Renamed.AmplifierClass.EIGHTAXES Then
                PmacDoc.SetIVariableLong(Pmac, 7112 + (MotorNo - 5) * 10, 0)
            End If
            PmacDoc.SetIVariableLong(Pmac, 116 + (MotorNo - 1) * 100, 6)
            PmacDoc.SetIVariableLong(Pmac, 122 + (MotorNo - 1) * 100, 6)
            ' These I-variable writes happen before the counts check below, so they stay in place
            ' even when the input is rejected.
            KillP = False
            If Not IsNumeric(CountsText.Text) Then
                MsgBox("Please enter a valid number.", MsgBoxStyle.OkOnly, "Invalid Counts Input")
                TestCommand.Enabled = True
                MoveCommand.Enabled = True
                OKCommand.Enabled = True
                CountsText.Focus()
            Else
                StatusLabel.Text = "Jogging Motor."
                PmacDoc.GetIVariableLong(DeviceNo, 5, 0, I5val)
                PmacDoc.GetResponseEx(DeviceNo, "I5=I5|2", True, Ans, St)

                FileOpen(1, My.Application.Info.DirectoryPath & "\JoggingPLC.pmc", OpenMode.Output)
                PrintLine(1, ";Test File Created by Module Jog " & Today & " " & TimeOfDay)
                PrintLine(1, "; Contoso Motion Inc., Alex Morgan")
                PrintLine(1, "DELGAT")
                PrintLine(1, "CLOSE")
                PrintLine(1, "OPEN " & PLCNo & " CLEAR")
                If CurrentMotor < 5 Then
                    PrintLine(1, "CMD""" & "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "cdfe""")
                    PrintLine(1, "CMD""" & "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "4dfe""")
                Else
                    PrintLine(1, "CMD""" & "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "cdfe""")
                    PrintLine(1, "CMD""" & "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "4dfe""")
                End If
                ' The jog PLC computes each delay on the controller from its own I10. The
                ' milliseconds in front are 100 or 1000.
                PrintLine(1, "I5111=" & 100 & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                PrintLine(1, "CMD""#" & MotorNo & "$""")
                PrintLine(1, "I5111=" & 100 & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                PrintLine(1, "CMD""#" & MotorNo & "hm""")

                PrintLine(1, "I5111=" & 100 & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                ' CountsText is copied into the PLC as text. It has been checked to be numeric on
                ' the line above.
                PrintLine(1, "CMD""#" & MotorNo & "j=" & CountsText.Text & """")

                PrintLine(1, "I5111=" & 1000 & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                PrintLine(1, "CMD""#" & MotorNo & "j/""")
                PrintLine(1, "I5111=" & 100 & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                PrintLine(1, "CMD""#" & MotorNo & "j=0""")
                PrintLine(1, "I5111=" & 1000 & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                PrintLine(1, "CMD""#" & MotorNo & "k""")

                PrintLine(1, "Dis" & PLCNo)
                PrintLine(1, "Close")
                FileClose(1)
                PmacDoc.DownloadFile(DeviceNo, My.Application.Info.DirectoryPath & "\JoggingPLC.pmc")
                ' "I" & MotorNo & "24" builds the same name as MotorNo * 100 + 24 for motors 1 to
                ' 9, for example I224 for motor 2.
                PmacDoc.GetResponseEx(DeviceNo, "I" & MotorNo & "24=$820401", True, Ans, St)
                PmacDoc.GetResponseEx(DeviceNo, "#" & MotorNo & "O0", True, Ans, St)
                PmacDoc.GetResponseEx(DeviceNo, "Ena" & PLCNo, True, Ans, St)
                ' The host does not poll in the jogging case. Timer2 re-enables the buttons and
                ' sets PIDComplete when it ticks.
                Timer2.Enabled = True
            End If
        Else
            TestCommand.Enabled = False
            MoveCommand.Enabled = False
            OKCommand.Enabled = False
            PIDComplete = True
            ' The addresses repeat every 128 words per motor. For motor 2, OutAddr is
            ' "X:302,8,16,s" and PAddr is "D:267". GtOn is the same bit for every motor.
            OutAddr = "X:" & 174 + 128 * (MotorNo - 1) & ",8,16,s"
            GtOn = "X:" & "$6" & ",19"
            PhPR = "X:" & 180 + 128 * (MotorNo - 1) & ",0,24,s"
            DPos = "D:" & 136 + 128 * (MotorNo - 1)
            PHErr = "Y:" & 192 + 128 * (MotorNo - 1) & ",8"
            I170 = "I" & MotorNo & "70"
            I171 = "I" & MotorNo & "71"
            ' These are the defaults. The reads below overwrite them, and the phasing check and
            ' the SzText default depend on the values read.
            I170val = 1
            I171val = 1000
            PAddr = "D:" & 139 + 128 * (MotorNo - 1)

            If IsNumeric(MagText.Text) Then
                ' Converts the entered amps to an output magnitude. For 1 A, 32767 * 1.41421 /
                ' 16.26 gives about 2850. Results outside 300 to 28500 are rejected before
                ' anything is written to the controller.
                TestMag = 32767 * MagText.Text * System.Math.Sqrt(2) / 16.26
                If TestMag > 28500 Or TestMag < 300 Then
                    MsgBox("Please enter a value between 0.1 and " & 4 & " Amps for the Test Magnitude.", MsgBoxStyle.OkOnly, "Invalid Test Magnitude")
                    TestCommand.Enabled = True
                    MoveCommand.Enabled = True
                    OKCommand.Enabled = True
                    Exit Sub
                End If
            Else
                MsgBox("Please enter a valid number for the Test Magnitude.", MsgBoxStyle.OkOnly, "Invalid Test Magnitude")
                TestCommand.Enabled = True
                MoveCommand.Enabled = True
                OKCommand.Enabled = True
                Exit Sub
            End If
            KillP = False
            StatusLabel.ForeColor = Color.Red
            StatusLabel.Text = "Phasing Motor."
            PmacDoc.GetIVariableLong(DeviceNo, 5, 0, I5val)
            PmacDoc.GetResponseEx(DeviceNo, "I5=I5|2", True, Ans, St)
            PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 29, 0, I129val)
            PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 79, 0, I179val)
            PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 70, 1, I170val)
            PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 71, 1000, I171val)
            ' The next six commands define the M-variables that the generated PLCs rely on: base
            ' is position, +1 is output, +2 is PhPR, +3 is the GtOn bit, +4 is DPos, and +5 is
            ' PHErr.
            PmacDoc.GetResponseEx(DeviceNo, "M" & BaseMvar & "->" & PAddr, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "M" & BaseMvar + 1 & "->" & OutAddr, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "M" & BaseMvar + 2 & "->" & PhPR, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "M" & BaseMvar + 3 & "->" & GtOn, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "M" & BaseMvar + 4 & "->" & DPos, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "M" & BaseMvar + 5 & "->" & PHErr, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "P" & BasePVar & "=" & Reps, True, Ans, St)
            ' Only types 0 and 2 are step phased. Every other type goes straight to the open loop
            ' test.
            If MotorSpec(CurrentMotor).MotorType = 0 Or MotorSpec(CurrentMotor).MotorType = 2 Then
                FileOpen(1, My.Application.Info.DirectoryPath & "\PhasingPLC.pmc", OpenMode.Output)
                PrintLine(1, ";Test File Created by Module PID " & Today & " " & TimeOfDay)
                PrintLine(1, "; Contoso Motion Inc., Sam Carter")
                PrintLine(1, "DELGAT")
                PrintLine(1, "CLOSE")
                PrintLine(1, "OPEN " & PLCNo & " CLEAR")
                If CurrentMotor < 5 Then
                    PrintLine(1, "CMD""" & "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "ccfe""")
                    PrintLine(1, "CMD""" & "wx$78014,$f" & Hex(8 + CurrentMotor - 1) & "4cfe""")
                Else
                    PrintLine(1, "CMD""" & "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "ccfe""")
                    PrintLine(1, "CMD""" & "wx$78114,$f" & Hex(8 + CurrentMotor - 5) & "4cfe""")
                End If
                PrintLine(1, "P" & BasePVar + 3 & "=0")
                PrintLine(1, "P" & BasePVar & "=0")
                ' Over 500 PLC passes I_79 rises by TestMag while I_29 falls by TestMag, in steps
                ' of TestMag/500. After PhaseTime ms the position is latched into P(BasePVar+1).
                PrintLine(1, "While (P" & BasePVar & "<500)")
                PrintLine(1, " I" & MotorNo & "79=I" & MotorNo & "79+" & TestMag & "/500  I" & MotorNo & "29=I" & MotorNo & "29-" & TestMag & "/500")
                PrintLine(1, " P" & BasePVar & "=P" & BasePVar & "+1")
                PrintLine(1, "EndWhile")
                PrintLine(1, "I5111=" & PhaseTime & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                PrintLine(1, "P" & BasePVar + 1 & "=M" & BaseMvar)
                PrintLine(1, "P" & BasePVar & "=0")
                ' I_29 is then ramped back up by TestMag. After another PhaseTime ms the second
                ' position goes into P(BasePVar+2).
                PrintLine(1, "While (P" & BasePVar & "<500)")
                PrintLine(1, " I" & MotorNo & "29=I" & MotorNo & "29+" & TestMag & "/500")
                PrintLine(1, " P" & BasePVar & "=P" & BasePVar & "+1")
                PrintLine(1, "EndWhile")
                PrintLine(1, "I5111=" & PhaseTime & "*8388608/I10")
                PrintLine(1, "While (I5111>0)")
                PrintLine(1, "EndWhile")
                PrintLine(1, "P" & BasePVar + 2 & "=M" & BaseMvar)
                PrintLine(1, "M" & BaseMvar + 2 & "=0")
                PrintLine(1, "I" & MotorNo & "79=I" & MotorNo & "79-" & TestMag)
                PrintLine(1, "M" & BaseMvar + 5 & "=0")
                ' The flag that the host polls is set to the absolute travel between the two
                ' latched positions, in counts. It stays zero only if the motor did not move.
                PrintLine(1, "P" & BasePVar + 3 & "=abs((P" & BasePVar + 2 & "-P" & BasePVar + 1 & ")/(32*I" & MotorNo & "08))")
                PrintLine(1, "Dis" & PLCNo)
                PrintLine(1, "Close")
                FileClose(1)
                PmacDoc.DownloadFile(DeviceNo, My.Application.Info.DirectoryPath & "\PhasingPLC.pmc")
                PmacDoc.GetResponseEx(DeviceNo, "I" & MotorNo & "24=$820001", True, Ans, St)
                PmacDoc.GetResponseEx(DeviceNo, "#" & MotorNo & "O0", True, Ans, St)
                PmacDoc.GetResponseEx(DeviceNo, "Ena" & PLCNo, True, Ans, St)
                tempL = 0
                AmpF = False
                PosL = False
                TimeOut = Microsoft.VisualBasic.DateAndTime.Timer
                TimeOut = TimeOut + 10
                Timer1.Enabled = True
                Do While tempL = 0 And AmpF = False And PosL = False And TimeOut > Microsoft.VisualBasic.DateAndTime.Timer
                    If TimeOut - Microsoft.VisualBasic.DateAndTime.Timer > 43200 Then TimeOut = TimeOut - 86400
                    If KillP = True Then
                        TestCommand.Enabled = True
                        MoveCommand.Enabled = True
                        OKCommand.Enabled = True
                        Exit Sub
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Loop
                ' The motor is killed and the saved I_79 and I_29 are restored on every exit from
                ' the wait except a kill, and timeouts are included. A kill has already restored
                ' them itself.
                PmacDoc.GetResponseEx(DeviceNo, "#" & MotorNo & "K" & " I" & MotorNo & "79=" & I179val & " I" & MotorNo & "29=" & I129val, True, Ans, St)
                Timer1.Enabled = False
                ' The motor must have moved at least I171val / (I170val * 12) counts. With 1 and
                ' 1000 the minimum is about 83.3, so a tempL of 83 fails.
                If tempL < I171val / (I170val * 12) Then
                    MsgBox("Not enough motion to phase.", MsgBoxStyle.OkOnly, "Error")
                    PIDComplete = False
                    TestCommand.Enabled = True
                    MoveCommand.Enabled = True
                    OKCommand.Enabled = True
                    Exit Sub
                End If

            End If
            If MotorSpec(CurrentMotor).MotorType = 4 Then
                StatusLabel.Text = "Open loop test."
            Else
                StatusLabel.Text = "Confirming phasing with open loop test."
            End If
            FileOpen(1, My.Application.Info.DirectoryPath & "\OpenLoopPLC.pmc", OpenMode.Output)
            PrintLine(1, ";Test Open Loop File Created by Module PID " & Today & " " & TimeOfDay)
            PrintLine(1, "; Contoso Motion Inc., Sam Carter")
            PrintLine(1, "Open" & PLCNo & " Clear")
            PrintLine(1, "P" & BasePVar + 3 & "=0")
            PrintLine(1, "M" & BaseMvar + 3 & "= 1")
            PrintLine(1, "P" & BasePVar & "= 0")
            ' The PLC alternates +TestMag and -TestMag on the output M-variable, for OpenLoopTime
            ' ms each, until P(BasePVar) reaches P(BasePVar+1). At the end it zeroes the output,
            ' clears the GtOn bit, kills the motor, and sets the flag.
            PrintLine(1, "While (P" & BasePVar & " < P" & BasePVar + 1 & ")")
            PrintLine(1, " M" & BaseMvar + 1 & "=" & TestMag)
            PrintLine(1, " I5111 =" & OpenLoopTime & " * 8388608 / I10")
            PrintLine(1, " While (I5111 > 0)")
            PrintLine(1, " EndWhile")
            PrintLine(1, " M" & BaseMvar + 1 & "=-" & TestMag)
            PrintLine(1, " I5111 =" & OpenLoopTime & " * 8388608 / I10")
            PrintLine(1, " While (I5111 > 0)")
            PrintLine(1, " EndWhile")
            PrintLine(1, " P" & BasePVar & "= P" & BasePVar & "+ 1")
            PrintLine(1, "EndWhile")
            PrintLine(1, "M" & BaseMvar + 1 & "= 0")
            PrintLine(1, "M" & BaseMvar + 3 & "= 0")
            PrintLine(1, "cmd""#" & MotorNo & "k""")
            PrintLine(1, "P" & BasePVar + 3 & "=1")
            PrintLine(1, "dis " & PLCNo)
            PrintLine(1, "Close")
            FileClose(1)

            ' Three sources are gathered: the output X-word at 174, the X-word at 157 and the
            ' position D-word at 139, each with a stride of 128 per motor.
            PmacDoc.SetGather(DeviceNo, 0, "X:" & 174 + (MotorNo - 1) * 128, True, Suc)
            PmacDoc.SetGather(DeviceNo, 1, "X:" & 157 + (MotorNo - 1) * 128, True, Suc)
            PmacDoc.SetGather(DeviceNo, 2, "D:" & 139 + (MotorNo - 1) * 128, True, Suc)
            PmacDoc.GetResponseEx(DeviceNo, "I5000 =0", True, Ans, St)
            ' The X addresses are written with 4194304 (2^22) added and the D address with 8388608
            ' added. For example, motor 1 gives 4194304 + 174 = 4194478. I5050 = 7 sets the three
            ' low bits, one for each source.
            PmacDoc.GetResponseEx(DeviceNo, "I5001=" & 4194478 + (MotorNo - 1) * 128, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5002=" & 4194461 + (MotorNo - 1) * 128, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5003=" & 8388747 + (MotorNo - 1) * 128, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5049=1", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5050=7", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "I5051=0", True, Ans, St)

            PmacDoc.DownloadFile(DeviceNo, My.Application.Info.DirectoryPath & "\OpenLoopPLC.pmc")
            ' P(BasePVar+1) is set only after the download, to 2 cycles. The phasing PLC stored a
            ' position in the same variable, so it has to be overwritten here.
            PmacDoc.GetResponseEx(DeviceNo, "P" & BasePVar + 1 & "= 2", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "#" & MotorNo & "O0", True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "DefGat Ena" & PLCNo, True, Ans, St)
            tempL = 0
            AmpF = False
            PosL = False
            TimeOut = Microsoft.VisualBasic.DateAndTime.Timer
            TimeOut = TimeOut + 20
            Timer1.Enabled = True
            Timer1.Enabled = True
            Do While tempL = 0 And AmpF = False And PosL = False And TimeOut > Microsoft.VisualBasic.DateAndTime.Timer
                If TimeOut - Microsoft.VisualBasic.DateAndTime.Timer > 43200 Then TimeOut = TimeOut - 86400
                If KillP = True Then
                    TestCommand.Enabled = True
                    MoveCommand.Enabled = True
                    OKCommand.Enabled = True
                    Exit Sub
                End If
                System.Windows.Forms.Application.DoEvents()
            Loop
            Timer1.Enabled = False
            PmacDoc.CollectGatherData(DeviceNo, DataSo, DataSa, Suc)
            PmacDoc.GetGatherSamples(DeviceNo, 0, Data1, Suc)
            PmacDoc.GetGatherSamples(DeviceNo, 1, Data2, Suc)
            PmacDoc.GetGatherSamples(DeviceNo, 2, Data3, Suc)
            ' I109val, I108val and I10val are read only here. MoveCommand_Click and SetGains use
            ' them as well.
            PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 9, 96, I109val)
            PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 8, 96, I108val)
            PmacDoc.GetIVariableLong(DeviceNo, 10, 8388608, I10val)

            For C1 = 0 To DataSa - 1
                ' Data1 is the output scaled down by 256. Data2 becomes velocity: with I10 at its
                ' default 8388608 and I109 = 96, a raw value of 3072 gives 3072 / 3072 = 1.
                Data1(C1) = Data1(C1) / 256
                Data2(C1) = 8388608 / I10val * Data2(C1) / (32 * I109val)
            Next C1
            ' The velocity sample about 28% of the way into the record is checked, for example
            ' index 100 of 360 samples. It lies in the first positive-output half, so a negative
            ' value means that the encoder counts the wrong way.
            If Data2(CShort(DataSa / 3.6)) < 0 Then
                If MotorSpec(CurrentMotor).MotorType = 4 Then
                    If MotorSpec(CurrentMotor).PosEncChan > 4 Then
                        ' The decode setting for the encoder channel is swapped between its pairs:
                        ' 1 and 5, 2 and 6, 3 and 7. Channels above 4 use the 7100 block with the
                        ' channel number reduced by 4.
                        Select Case MotorSpec(CurrentMotor).I70n0
                            Case 1
                                PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).PosEncChan - 4) * 10, 5)
                            Case 2
                                PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).PosEncChan - 4) * 10, 6)
                            Case 3
                                PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).PosEncChan - 4) * 10, 7)
                            Case 5
                                PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).PosEncChan - 4) * 10, 1)
                            Case 6
                                PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).PosEncChan - 4) * 10, 2)
                            Case 7
                                PmacDoc.SetIVariableLong(Pmac, 7100 + (MotorSpec(CurrentMotor).PosEncChan - 4) * 10, 3)
                        End Select
                    Else
                        Select Case MotorSpec(CurrentMotor).I70n0
                            Case 1
                                PmacDoc.SetIVariableLong(Pmac, 7000 + (MotorSpec(CurrentMotor).PosEncChan) * 10, 5)
                            Case 2
                                PmacDoc.SetIVariableLong(Pmac, 7000 + (MotorSpec(CurrentMotor).PosEncChan) * 10, 6)
                            Case 3
                                PmacDoc.SetIVariableLong(Pmac, 7000 + (MotorSpec(CurrentMotor).PosEncChan) * 10, 7)
                            Case 5
                                PmacDoc.SetIVariableLong(Pmac, 7000 + (MotorSpec(CurrentMotor).PosEncChan) * 10, 1)
                            Case 6
                                PmacDoc.SetIVariableLong(Pmac, 7000 + (MotorSpec(CurrentMotor).PosEncChan) * 10, 2)
                            Case 7
                                PmacDoc.SetIVariableLong(Pmac, 7000 + (MotorSpec(CurrentMotor).PosEncChan) * 10, 3)
                        End Select
                    End If
                    MsgBox("Your Encoders decode direction was wrong. This has been corrected. Please try the test again to verify.")
                    PIDComplete = False
                    TestCommand.Enabled = True
                    MoveCommand.Enabled = True
                    OKCommand.Enabled = True
                    Exit Sub
                End If
            End If
            ChFX.Visible = True
            ChFX.OpenDataEx(ChartfxLib.CfxCod.COD_VALUES, 2, DataSa)
            ChFX.MultiYAxis(1) = ChartfxLib.CfxAxisIndex.AXIS_Y2
            ChFX.Title(ChartfxLib.CfxTitle.CHART_TOPTIT) = "Commanded Current (bits.) & Velocity (cts/msec.) Vs. Time(msec.)"
            ChFX.SerLeg(0) = "Commanded Current"
            ChFX.SerLeg(1) = "Velocity"
            ChFX.ThisSerie = 0
            ' Both series are filled from index 1, so sample 0 is not copied into the chart.
            For C1 = 1 To DataSa - 1
                ChFX.Value(C1) = Data1(C1)
            Next C1
            ChFX.ThisSerie = 1
            For C1 = 1 To DataSa - 1
                ChFX.Value(C1) = Data2(C1)
            Next C1
            ChFX.CloseData(ChartfxLib.CfxCod.COD_VALUES)
            ChFX.SerLegBox = True
            ChFX.ToolBarObj.Visible = True
            ChFX.SerLegBoxObj.Docked = SfxBar.BarWndDockedPos.TGFP_TOP
            'Gain calculations:
            If TunCheck.CheckState = 0 Then
                ' These Static locals hide the class fields of the same names inside this handler,
                ' so the fields are left unchanged. Each one is reset or assigned below before
                ' use.
                Static average_time_const, Ix60, sum_time_const, servo_period, left_travel, p950, raw_hardware_gain, initial_alfa As Single
                average_time_const = 0
                Ix60 = 0
                sum_time_const = 0
                p950 = 0
                Sam1 = 0
                Sam2 = 0
                Sam3 = 0
                ' Sam1 becomes the first sample from index 2 with negative output, which is where
                ' the positive half ends. Sam2 and Sam3 are the next sign changes after it.
                For C1 = 2 To DataSa - 1
                    If Data1(C1) < 0 And C1 > Sam2 And Sam2 <> 0 And Sam3 = 0 Then Sam3 = C1
                    If Data1(C1) > 0 And C1 > Sam1 And Sam1 <> 0 And Sam2 = 0 Then Sam2 = C1
                    If Data1(C1) < 0 And Sam3 = 0 And Sam1 = 0 Then Sam1 = C1
                Next C1
                ' Ix60 holds the peak absolute velocity during the positive half, excluding the
                ' last sample before the reversal.
                For C1 = 1 To Sam1 - 2
                    If Math.Abs(Data2(C1)) > Math.Abs(Ix60) Then Ix60 = Math.Abs(Data2(C1))
                Next C1
                C1 = 1
                ' C1 stops at the first sample above half the peak, or at Sam1 - 1, and then steps
                ' back by one. The fit below uses only the early rise.
                Do While (Math.Abs(Data2(C1)) <= Ix60 / 2) And (C1 <= Sam1 - 2)
                    C1 = C1 + 1
                Loop
                If C1 > 1 Then
                    C1 = C1 - 1
                End If
                left_travel = 0
                For C2 = 1 To C1 - 1
                    left_travel = left_travel + Math.Abs(Data2(C2))
                Next C2
                ' left_travel is the sum of |velocity| over samples 1 to C1 - 1 divided by C1.
                ' servo_period is the midpoint C1/2.
                left_travel = left_travel / (C1)
                servo_period = C1 / 2
                'average time constant
                For C2 = 1 To C1
                    sum_time_const = sum_time_const + (C2 - servo_period) * (C2 - servo_period)
                Next C2
                For C2 = 1 To C1 - 1
                    p950 = p950 + (Math.Abs(Data2(C2)) - left_travel) * (C2 - servo_period)
                Next C2
                If sum_time_const = 0 Then
                    MsgBox("Divide by zero will occur for this calculation. Please check your system and try again.")
                    PIDComplete = False
                    TestCommand.Enabled = True
                    MoveCommand.Enabled = True
                    OKCommand.Enabled = True
                    Exit Sub
                End If

                average_time_const = p950 / sum_time_const
                ' The slope is divided by TestMag and twice by I10/8388608. The bandwidth is 1.5 *
                ' sqrt(gain) / 2π with a floor of 1 Hz. For example, a gain of 400 gives 30 /
                ' 6.283 ≈ 4.77 Hz.
                raw_hardware_gain = average_time_const * 1000 * 1000 / (TestMag * (I10val / 8388608) * (I10val / 8388608))
                initial_alfa = 0
                max_hardware_gain = raw_hardware_gain
                sval = 1.5 * Math.Sqrt(max_hardware_gain) / TWO_PI
                If sval < 1 Then sval = 1
                bandwidth = sval
                damping_ratio = 1.8
                If IGCheck.CheckState = System.Windows.Forms.CheckState.Checked Then
                    alfa = 0.45 * bandwidth * TWO_PI
                Else
                    alfa = 0
                End If

                PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 30, 2000, I130Oldval)
                PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 31, 1280, I131Oldval)
                PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 32, 1280, I132Oldval)
                PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 33, 0, I133Oldval)
                PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 34, 1, I134Oldval)
                PmacDoc.GetIVariableLong(DeviceNo, MotorNo * 100 + 35, 0, I135Oldval)

                ' The constants are 4π² and 4π, so kp_times_k = (2π·bw)² + 4π·bw·ζ·alfa. The
                ' damping ratio ζ is 1.8 here.
                kp_times_k = 39.478417602100684 * bandwidth * bandwidth + 12.566370614 * bandwidth * damping_ratio * alfa
                ' Every gain is limited to 8388607 (2^23 - 1). A limited value is never written.
                Ix30 = kp_times_k * 524288 / (max_hardware_gain * I108val) 'parameter calculations
                If Ix30 > 8388607 Then Ix30 = 8388607
                ' The empty Then branch means that Ixx30 is written only when the value read back
                ' equals 2000 and the result was not limited. A value already changed from that is
                ' left alone, which is why the status text tells the user to move the slider.
                If (Not I130Oldval = 2000) Or (Ix30 = 8388607) Then
                Else
                    PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 30, Ix30)
                End If
                Ix31 = (12.566370614 * bandwidth * damping_ratio + alfa) * 128 * I108val / (I109val * kp_times_k * 0.001 * (I10val / 8388608))
                If Ix31 > 8388607 Then Ix31 = 8388607
                If Not (I131Oldval = 1280) Or Ix31 = 8388607 Then
                Else
                    PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 31, Ix31)
                End If
                If IGCheck.CheckState = System.Windows.Forms.CheckState.Checked Then
                    Ix33 = 0.001 * (I10val / 8388608) * 8388607 * (bandwidth * TWO_PI * TWO_PI * bandwidth) * alfa / kp_times_k
                    If Ix33 > 8388607 Then Ix33 = 8388607
                    If Not (I133Oldval = 0) Or Ix33 = 8388607 Then
                    Else
                        PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 33, Ix33)
                    End If
                End If
                If FFCheck.CheckState = System.Windows.Forms.CheckState.Checked Then
                    ' The feedforward term is (64 · 1024²) / (I108 · Ix30 · gain), scaled by 10⁶
                    ' and divided twice by I10/8388608. Ixx32 gets Ix31 · I109 / I108, but only
                    ' when its value read back was 0.
                    Ix35 = (1024 * 64 * 1024) / (I108val * Ix30 * max_hardware_gain)
                    Ix35 = Ix35 * 1000 * 1000 / (I10val / 8388608 * (I10val / 8388608))
                    If I135Oldval = 0 Then
                        PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 35, Ix35)
                    End If
                    If Not (I132Oldval = 0) Or Ix31 = 8388607 Then
                    Else
                        PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 32, Ix31 * I109val / I108val)
                    End If
                End If
                ' Min is dropped to 0 before Max is set and raised again afterwards, so an old Min
                ' can never sit above the new Max. For bandwidth 6 the range becomes 4 to 12 with
                ' a tick step of 1.
                Slider1.Min = 0
                Slider1.Max = 2 * bandwidth
                Slider1.Min = bandwidth / 1.5
                Slider1.Value = bandwidth
                Slider1.TickFrequency = CShort((2 * bandwidth - bandwidth / 1.5) / 10)
                BWText.Text = Compatibility.VB6.Format(Slider1.Value, "#0.0")
                BWText.Text = BWText.Text & "Hz"
                TuningFrame.Visible = True
                StPaOption.Item(0).Checked = True
                StatusLabel.Text = "Conservative gains have been calculated for your system. If you previously had gains other than the default values you will have to move the slider to implement the new gains."
                Slider1.Enabled = True
                BWText.Enabled = True
                FFCheck.Enabled = True
                IGCheck.Enabled = True
            Else
                StatusLabel.Text = ""
                Slider1.Enabled = False
                BWText.Enabled = False
                FFCheck.Enabled = False
                IGCheck.Enabled = False
            End If
            ' The test PLC is emptied once the open loop test is over.
            PmacDoc.GetResponseEx(DeviceNo, "open" & PLCNo & " clear close", True, Ans, St)
            If Not MotorSpec(CurrentMotor).MotorType = 4 Then
                ' The default step size is a quarter of I171val / I170val, so 1000 and 1 give 250
                ' counts. Type 4 always gets 500.
                SzText.Text = Compatibility.VB6.Format(I171val / (I170val * 4), "#0")
            Else
                SzText.Text = "500"
            End If
            StatusLabel.ForeColor = Color.Black
            If MotorSpec(CurrentMotor).MotorType = 4 Then
                StatusLabel.Text = "Open loop test is now complete. On the Graph you should see a positive velocity slope during the positive command and a negative velocity slope during the negative command. " & StatusLabel.Text
            Else
                StatusLabel.Text = "Open loop test for phasing is now complete. On the Graph you should see a positive velocity slope during the Positive command and a negative velocity slope during the negative command. " & StatusLabel.Text
            End If
            TestCommand.Enabled = True
            MoveCommand.Enabled = True
            OKCommand.Enabled = True
            If CurrentMotor < 5 Then
                PmacDoc.GetResponseEx(Pmac, "wx$78014,$f" & Hex(7 + CurrentMotor) & "4cfe", True, Resp, Status)
            Else
                If AmplifierType = Global_Renamed.AmplifierClass.EIGHTAXES Then
                    PmacDoc.GetResponseEx(Pmac, "wx$78114,$f" & Hex(3 + CurrentMotor) & "4cfe", True, Resp, Status)
                End If
            End If
        End If
        TuningFrame.Enabled = True
        Exit Sub
TestCommandError:
        If ExceptionWindowsCounter = 0 Then
            MsgBox("A Critical Error Has Occured. You may have lost communication or have a serious problem in your system. Please check your system and try again.", MsgBoxStyle.OkOnly, "Critical Error!")
            ExceptionWindowsCounter = 1
        End If
        End

    End Sub
    ''' <summary>
    ''' Polls the completion P-variable while a wait loop runs. The generated PLCs write it nonzero
    ''' when they finish, and CInt rounds the reply into tempL.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        PmacDoc.GetResponseEx(DeviceNo, "P" & (BasePVar + 3), True, Ans, St)
        tempL = CInt(Ans)
    End Sub
    ''' <summary>
    ''' Ctrl+K (character code 11) works like the Kill button while a test is running, except that
    ''' it leaves the buttons and PIDComplete unchanged.
    ''' </summary>
    Private Sub frmPhasingPID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 11 And KillP = False Then
            PmacDoc.GetControlResponse(DeviceNo, 11, Ans)
            PmacDoc.GetResponseEx(DeviceNo, "Dis" & PLCNo, True, Ans, St)
            PmacDoc.GetResponseEx(DeviceNo, "#" & MotorNo & "K" & " I" & MotorNo & "79=" & I179val & " I" & MotorNo & "29=" & I129val, True, Ans, St)
            PmacDoc.SetIVariableLong(DeviceNo, 5, I5val)
            KillP = True
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the gains from the slider bandwidth with the same formulas as the open loop test.
    ''' Here the gains are written whatever the controller held before. Unchecking integral or
    ''' feedforward writes zero to Ixx33, or to Ixx35 and Ixx32. It depends on max_hardware_gain,
    ''' I108val, I109val and I10val from the last open loop test.
    ''' </summary>
    Private Sub SetGains()
        BWText.Text = Compatibility.VB6.Format(Slider1.Value, "#0.0")
        BWText.Text = BWText.Text & "Hz"
        bandwidth = Slider1.Value

        ' Below 3 Hz nothing is written, and the step move and Continue buttons stay disabled
        ' until another test is run.
        If bandwidth < 3 Then
            MoveCommand.Enabled = False
            OKCommand.Enabled = False
            Dim msg As String
            msg = "Increase your testing current and test it again."
            MsgBox(msg, MsgBoxStyle.OkOnly, "Obtained bandwidth is too low!")
        Else
            If IGCheck.CheckState = System.Windows.Forms.CheckState.Checked Then
                alfa = 0.45 * bandwidth * TWO_PI
                ' Type 4 motors use a smaller integral factor, 0.05 instead of 0.45, and damping
                ' 2. The damping ratio then stays at 2 for later calls.
                If MotorSpec(CurrentMotor).MotorType = 4 Then
                    alfa = 0.05 * bandwidth * TWO_PI
                    damping_ratio = 2
                End If
            Else
                alfa = 0
            End If
            kp_times_k = 39.478417602100684 * bandwidth * bandwidth + 12.566370614 * bandwidth * damping_ratio * alfa
            Ix30 = kp_times_k * 524288 / (max_hardware_gain * I108val) 'parameter calculations
            If Ix30 > 8388607 Then Ix30 = 8388607
            If Not Ix30 = 8388607 Then PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 30, Ix30)
            Ix31 = (12.566370614 * bandwidth * damping_ratio + alfa) * 128 * I108val / (I109val * kp_times_k * 0.001 * (I10val / 8388608))
            If Ix31 > 8388607 Then Ix31 = 8388607
            If Not Ix31 = 8388607 Then PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 31, Ix31)
            If IGCheck.CheckState = System.Windows.Forms.CheckState.Checked Then
                Ix33 = 0.001 * (I10val / 8388608) * 8388607 * (bandwidth * TWO_PI * TWO_PI * bandwidth) * alfa / kp_times_k
                If Ix33 > 8388607 Then Ix33 = 8388607
                If Not Ix33 = 8388607 Then PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 33, Ix33)
            Else
                PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 33, 0)

            End If
            If FFCheck.CheckState = System.Windows.Forms.CheckState.Checked Then
                Ix35 = (1024 * 64 * 1024) / (I108val * Ix30 * max_hardware_gain)
                Ix35 = Ix35 * 1000 * 1000 / (I10val / 8388608 * (I10val / 8388608))
                PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 35, Ix35)
                If Not Ix31 = 8388607 Then PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 32, Ix31 * I109val / I108val)
            Else
                PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 35, 0)
                PmacDoc.SetIVariableLong(DeviceNo, MotorNo * 100 + 32, 0)
            End If
        End If
    End Sub
    Private Sub Slider1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider1.Scroll
    End Sub
    Private Sub frmPhasingPID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub
    Private Sub Slider1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider1.Leave
    End Sub
    ''' <summary>
    ''' Gains are applied only when the mouse is released, not on each scroll step.
    ''' </summary>
    Private Sub Slider1_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxMSComctlLib.ISliderEvents_MouseUpEvent) Handles Slider1.MouseUpEvent
        Call SetGains()
    End Sub

    ''' <summary>
    ''' Fires once after the jogging PLC has been started and re-enables the buttons. Its interval
    ''' is not set in this form's code. KillCommand stops it early, and the jog is then not marked
    ''' complete.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        TestCommand.Enabled = True
        OKCommand.Enabled = True
        PIDComplete = True
        StatusLabel.Text = "Jogging successfully finished, please click Continue button or assign a new value to do the test again."
    End Sub


    ''' <summary>
    ''' Keeps focus in the counts box until it holds a number, so that the jog PLC never receives
    ''' text that is not numeric.
    ''' </summary>
    Private Sub CountsText_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountsText.Leave
        If Not IsNumeric(CountsText.Text) Then
            MsgBox("Please enter a valid number.", MsgBoxStyle.OkOnly, "Invalid Input")
            CountsText.Focus()
        End If
    End Sub
End Class
