' Declares the controls and the per-instance state of a Windows Forms dialog. The constructor
' builds the control tree through InitializeComponent, and Dispose releases the designer's
' component container before handing off to the base form. Every variable below the designer
' region is a private instance variable that starts at its default value (zero, Nothing or False)
' until another member of the partial class assigns it. With Option Strict Off, any untyped or
' Object variable is late-bound, so member access on it is resolved at run time and type mistakes
' surface only then.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmVoltageTest
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent creates and places every control declared below. No control field may be
	''' touched before this call returns, because until then each one is Nothing.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True for an explicit Dispose call and False on the finalizer path, where
		' other managed objects must not be touched. For that reason the container is released
		' only in the first case.
		If Disposing Then
			' This guards against a form whose designer code never created the container.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths, so the form's window handle and child controls are
		' released whichever way Dispose was reached.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' The Ax-prefixed type is a Windows Forms wrapper that hosts an ActiveX control. The COM
	''' component must be registered on the machine for InitializeComponent to succeed.
	''' </summary>
	Public WithEvents CFX1 As AxChartfxLib.AxChartFX
	''' <summary>
	''' WithEvents lets handlers elsewhere in the partial class attach through Handles clauses.
	''' Assigning a new control to one of these fields moves those handlers to the new instance.
	''' </summary>
	Public WithEvents OKCommand As System.Windows.Forms.Button
	Public WithEvents CancelCommand As System.Windows.Forms.Button
	Public WithEvents OnOffCheck As System.Windows.Forms.CheckBox
	''' <summary>
	''' Windows Forms timers raise Tick on the UI thread, so their handlers can touch these controls
	''' directly but block the form while they run.
	''' </summary>
	Public WithEvents Timer2 As System.Windows.Forms.Timer
	Public WithEvents ImplCurLpGnsCommand As System.Windows.Forms.Button
	Public WithEvents Kp1CText As System.Windows.Forms.TextBox
	Public WithEvents Kp2CText As System.Windows.Forms.TextBox
	Public WithEvents KiCText As System.Windows.Forms.TextBox
	Public WithEvents Kp1PText As System.Windows.Forms.TextBox
	Public WithEvents Kp2PText As System.Windows.Forms.TextBox
	Public WithEvents KiPText As System.Windows.Forms.TextBox
	Public WithEvents SettingLabel As System.Windows.Forms.Label
	Public WithEvents Kp1CLabel As System.Windows.Forms.Label
	Public WithEvents Kp2CLabel As System.Windows.Forms.Label
	Public WithEvents KiCLabel As System.Windows.Forms.Label
	Public WithEvents Kp1PLabel As System.Windows.Forms.Label
	Public WithEvents Kp2PLabel As System.Windows.Forms.Label
	Public WithEvents KiPLabel As System.Windows.Forms.Label
	Public WithEvents ExpertFrame As System.Windows.Forms.GroupBox
	Public WithEvents ExpertCheck As System.Windows.Forms.CheckBox
	Public WithEvents AbortCommand As System.Windows.Forms.Button
	Public WithEvents TimeText As System.Windows.Forms.TextBox
	Public WithEvents StartCommand As System.Windows.Forms.Button
	''' <summary>
	''' The six step-size boxes are separate fields rather than a control array, so code that reads
	''' them must address each one by name.
	''' </summary>
	Public WithEvents _StepSizeText_5 As System.Windows.Forms.TextBox
	Public WithEvents _StepSizeText_4 As System.Windows.Forms.TextBox
	Public WithEvents _StepSizeText_3 As System.Windows.Forms.TextBox
	Public WithEvents _StepSizeText_2 As System.Windows.Forms.TextBox
	Public WithEvents _StepSizeText_1 As System.Windows.Forms.TextBox
	Public WithEvents _StepSizeText_0 As System.Windows.Forms.TextBox
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents StepSizeFrame As System.Windows.Forms.GroupBox
	Public WithEvents _PhaseCurrentText_2 As System.Windows.Forms.TextBox
	Public WithEvents _PhaseCurrentText_1 As System.Windows.Forms.TextBox
	Public WithEvents _PhaseCurrentText_0 As System.Windows.Forms.TextBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents CurrentFrame As System.Windows.Forms.GroupBox
	Public WithEvents VoltageText As System.Windows.Forms.TextBox
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
#End Region

	''' <summary>
	''' VB names are case-insensitive, so inside this class this constant hides Math.PI, which
	''' Imports System.Math brings in. Any pi used here therefore carries only seven significant
	''' digits.
	''' </summary>
	Const pi As Double = 3.141592

	Dim MotorResistance As Double
	Dim MotorInductance As Double
	Dim PeakCurrent As Double
	Dim ADCScaleFactor As Double
	Dim CountsPerRev As Integer
	Dim CountsPerInch As Double
	Dim InchPerPP As Double
	Dim LinorRot As Integer
	Dim NoofPP As Integer
	Dim MeasuredStepSize As Integer
	Dim MotorNo As Short
	Dim TestVoltage As Double   'measured in percent
	Dim TestPercent As Double
	Dim Buf As String
	''' <summary>
	''' Both Sta and Ret are Integer, because the trailing As clause applies to every name in the
	''' list.
	''' </summary>
	Dim Sta, Ret As Integer

	'*------------------------*
	'* variable restoration   *
	'*------------------------*
	Dim TempMVarDef(10) As String
	''' <summary>
	''' VB array bounds are upper indices, so TempMVar and TempMVarDef each hold 11 entries (0 to
	''' 10) and TempPVar holds 21 (0 to 20).
	''' </summary>
	Dim TempMVar(10) As Double
	Dim TempPVar(20) As Double
	''' <summary>
	''' TempI100 and TempI101 each hold nine Short entries, indices 0 through 8.
	''' </summary>
	Dim TempI100(8) As Short
	Dim TempI101(8) As Short
	''' <summary>
	''' All four names are Integer, since the As clause covers the whole list.
	''' </summary>
	Dim TempI7000, TempI7001, TempI7002, TempI7004 As Integer
	Dim TempI5 As Integer
	''' <summary>
	''' With no As clause and Option Strict Off, TempI10 is typed Object. Arithmetic or comparison
	''' on it is late-bound and checked only at run time.
	''' </summary>
	Dim TempI10

	'*------------------------*
	'* define Motor Variables *
	'*------------------------*
	Dim BaseMvarVT As Integer
	Dim PWMAAddress As String   '<= additional
	Dim PWMBAddress As String   '<= additional
	Dim PWMCAddress As String   '<= additional
	Dim ADCAAddress As String
	Dim ADCBAddress As String
	Dim ADCAValue As Double
	Dim ADCBValue As Double
	Dim ADCCValue As Double
	Dim PositionAddress As String
	Dim AmpEnaAddress As String
	Dim GatherOnBit As String
	Dim GatherOnBit1 As String
	Dim I7000var As String
	Dim I7001var As String
	Dim I7002var As String
	Dim I7004var As String
	Dim I5var As String
	Dim I10var As String
	Dim I172var As String
	Dim I129var As String
	Dim I179var As String
	Dim I170var As String
	Dim I171var As String
	Dim I161var As String
	Dim I162var As String
	Dim I176var As String   '<= additional
	Dim PosCFBval As Integer
	Dim NegCFBval As Integer
	Dim TimerIvar As Integer
	Dim BasePVarVT As Integer
	Dim PLCNo As Integer

	'*----------------------*
	'* BufferArray Globals  *
	'*----------------------*
	Dim I10forTest As Integer
	Dim PresentI161 As Double
	Dim PresentI162 As Double
	Dim PresentI176 As Double
	Dim CalculatedI161 As Double
	Dim CalculatedI162 As Double
	Dim CalculatedI176 As Double

	'---------------------------------------------------------------------------------------
	' CorrectedPWMOutput value should be between 100% and 90% of the voltage found in the
	' test. Otherwise, error message should be displayed and test should be re-started.
	'---------------------------------------------------------------------------------------
	Dim CorrectedPWMOutput As Integer
	Dim Counter1 As Short
	Dim Counter2 As Short
	Dim Counter3 As Short
	Dim PlotMax As Single
	Dim PlotMin As Single
	Dim TestPLC As String
	''' <summary>
	''' These flags and counters are instance fields, so they keep their values if the same form
	''' instance is hidden and shown again. Only a new instance resets them to False and 0.
	''' </summary>
	Dim TestAborted As Boolean
	Dim TestProgress As Double
	Dim TimeOut As Integer
	Dim ShowStatus As Boolean

	'*----------------*
	'* DG Back up     *
	'*----------------*
	Dim DGBufferLocBackup As String
	Dim DGSourceAddrBackup As String
	Dim DGGatherPeriodBackup As String
	Dim DGSelecMask1Backup As String
	Dim DGSelecMask2Backup As String

	'*----------------*
	'* Global time    *
	'*----------------*
	Dim ServoTime As Double

	'*---------------------*
	'* Current Loop Tuning *
	'*---------------------*
	Dim GData1(500) As Integer
	''' <summary>
	''' GData1 and GData2 each hold 501 Integers, indices 0 to 500.
	''' </summary>
	Dim GData2(500) As Integer
	Dim PhaseAOffset As Integer
	Dim PhaseBOffset As Integer
	Dim CurFeedbackSense As Integer
	Dim CurFeedbackClean As Boolean
	Dim ComClean As Boolean
	Dim CurLoopClean As Boolean
	Dim TempPhaseACur As Integer
	Dim TempPhaseBCur As Integer
	''' <summary>
	''' StepS has seven slots, indices 0 to 6.
	''' </summary>
	Dim StepS(6) As Integer
	Dim MeasuredComSz As Integer
	Dim AutoPoles As Integer
	Dim PhaseTime As Double
	Dim GDSampleTime As Double
	Dim GDSamples As Integer
	Dim GDSources As Integer
	Dim retval As Boolean
	''' <summary>
	''' Because GDdata is declared As Object, any member access or indexing on it is resolved at run
	''' time.
	''' </summary>
	Dim GDdata As Object
	Dim AveragePeak As Double
	Dim Sumof200vals As Double
	Dim Samplesto63 As Integer
	Dim Value63 As Double
	Dim NaturalFreq As Double
	Dim MeasuredResistance As Double
	Dim MeasuredInductance As Double
	Dim IKi As Double
	Dim IKp As Double

	'*------------------------------------*
	'*        Gains Implementation        *
	'*------------------------------------*
	Dim TempFlag As Boolean
	Dim ImplementGains As Boolean
	''' <summary>
	''' All five names share the Integer type.
	''' </summary>
	Dim TempIx72, TempIx70, TempIx71, TempIx29, TempIx79 As Integer

	'*---------------------------------------*
	'*   CLScaleFactor is the current scale  *
	'*   factor that is used during the CL   *
	'*   response test.    (IQ / .7071)      *
	'*                                       *
	'*   TestScaleFactor is the current      *
	'*   scale factor that is used during    *
	'*   Vt testing.        (IA / .7071)     *
	'*                                       *
	'*   AllowComSzError is defined as       *
	'*   +/- 5% of the measured Com. S.      *
	'*                                       *
	'*---------------------------------------*
	Dim TestScaleFactor As Double
	Dim CLScaleFactor As Double
	Dim AllowComSzError As Double

	'*--------------------------------------------*
	'* Data Gather Global for Phase Finding Algo  *
	'*--------------------------------------------*
	Dim GatherPeriod As Integer

	'*----------------------*
	'*     UpdateLifeVT     *
	'*----------------------*
	Dim VTComplete As Boolean

End Class
