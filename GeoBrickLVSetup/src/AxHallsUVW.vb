Option Strict Off
Option Explicit On
Namespace AxHallsUVW
	''' <summary>
	''' The form's wrapper of the Halls UVW calibration control (HallsUVW.HallsControl), hosted like
	''' the feedback control: the host creates the control whose Guid is this class id and shows
	''' it. The properties pass on to that control.
	''' </summary>
	<AxHost.Clsid("{1B3BAB64-B602-42EB-B2A6-A601CE6FD33C}")> _
	Public Class AxHallsControl
		Inherits AxHost
		Public Event ClickEvent As System.EventHandler

		Public Sub New()
			MyBase.New("1B3BAB64-B602-42EB-B2A6-A601CE6FD33C")
		End Sub

		Public Property DeviceNo() As Integer
			Get
				Return GetOcx().DeviceNo
			End Get
			Set(ByVal Value As Integer)
				GetOcx().DeviceNo = Value
			End Set
		End Property

		Public Property MotorNo() As Integer
			Get
				Return GetOcx().MotorNo
			End Get
			Set(ByVal Value As Integer)
				GetOcx().MotorNo = Value
			End Set
		End Property

		Public Property PPosAdr() As String
			Get
				Return GetOcx().PPosAdr
			End Get
			Set(ByVal Value As String)
				GetOcx().PPosAdr = Value
			End Set
		End Property

		Public Property HallAdr() As String
			Get
				Return GetOcx().HallAdr
			End Get
			Set(ByVal Value As String)
				GetOcx().HallAdr = Value
			End Set
		End Property

		Public Property Ix81val() As Integer
			Get
				Return GetOcx().Ix81val
			End Get
			Set(ByVal Value As Integer)
				GetOcx().Ix81val = Value
			End Set
		End Property

		Protected Overrides Sub CreateSink()
			AddHandler CType(GetOcx(), System.Windows.Forms.Control).Click, AddressOf RaiseClick
		End Sub

		Private Sub RaiseClick(ByVal sender As Object, ByVal e As System.EventArgs)
			RaiseEvent ClickEvent(Me, e)
		End Sub
	End Class
End Namespace
