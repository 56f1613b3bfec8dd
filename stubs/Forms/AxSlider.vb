' Stand-in for the common-controls slider (outside code that can't be had here): hands its range, value, ticks and events on to a TrackBar.
Namespace AxMSComctlLib

	''' <summary>What the slider's MouseUpEvent carries.</summary>
	Public Class ISliderEvents_MouseUpEvent
		Inherits EventArgs
	End Class

	Public Class AxSlider
		Inherits UserControl
		Implements ISupportInitialize

		Private WithEvents Bar As New TrackBar

		Public Event ClickEvent As EventHandler
		Public Shadows Event Scroll As EventHandler
		Public Event MouseUpEvent(ByVal sender As Object, ByVal e As ISliderEvents_MouseUpEvent)

		Public Property OcxState As System.Windows.Forms.AxHost.State

		Public Sub New()
			Bar.Dock = DockStyle.Fill
			Controls.Add(Bar)
		End Sub

		Public Property Min As Integer
			Get
				Return Bar.Minimum
			End Get
			Set(ByVal Value As Integer)
				Bar.Minimum = Value
			End Set
		End Property

		Public Property Max As Integer
			Get
				Return Bar.Maximum
			End Get
			Set(ByVal Value As Integer)
				Bar.Maximum = Value
			End Set
		End Property

		Public Property Value As Integer
			Get
				Return Bar.Value
			End Get
			Set(ByVal Value As Integer)
				Bar.Value = Value
			End Set
		End Property

		Public Property TickFrequency As Integer
			Get
				Return Bar.TickFrequency
			End Get
			Set(ByVal Value As Integer)
				Bar.TickFrequency = Value
			End Set
		End Property

		Private Sub Bar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Bar.Click
			RaiseEvent ClickEvent(Me, e)
		End Sub

		Private Sub Bar_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles Bar.Scroll
			RaiseEvent Scroll(Me, e)
		End Sub

		Private Sub Bar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Bar.MouseUp
			' MouseUpEvent here carries no button, shift or position, unlike the ActiveX slider's
			' MouseUp event arguments, which give them, and the TrackBar's MouseEventArgs are
			' dropped.
			RaiseEvent MouseUpEvent(Me, New ISliderEvents_MouseUpEvent)
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

End Namespace
