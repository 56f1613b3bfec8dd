' Stand-in for the VB6 compatibility library's control arrays (outside code that can't be had here): keeps the designer's controls by index and raises their events with the control as sender.
Namespace Microsoft.VisualBasic.Compatibility.VB6

	''' <summary>
	''' The controls of one VB6 control array, each under the index the designer gives it.
	''' </summary>
	Public MustInherit Class ControlArray(Of T As Control)
		Inherits Component
		Implements ISupportInitialize

		Private ReadOnly Elements As New Dictionary(Of Short, T)

		Protected Sub New(ByVal Container As IContainer)
			Container.Add(Me)
		End Sub

		''' <summary>Holds Ctl under Index and hooks the events the array raises.</summary>
		Public Sub SetIndex(ByVal Ctl As T, ByVal Index As Short)
			Elements(Index) = Ctl
			Hook(Ctl)
		End Sub

		''' <summary>The index Ctl was given; an error for a control not in the array.</summary>
		Public Function GetIndex(ByVal Ctl As T) As Short
			For Each Pair As KeyValuePair(Of Short, T) In Elements
				If Pair.Value Is Ctl Then Return Pair.Key
			Next
			Throw New ArgumentException("The control is not in this control array.")
		End Function

		''' <summary>The control under Index; an error for an index nobody set.</summary>
		Default Public ReadOnly Property Item(ByVal Index As Short) As T
			Get
				Return Elements(Index)
			End Get
		End Property

		Protected Overridable Sub Hook(ByVal Ctl As T)
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub
	End Class

	Public Class ButtonArray
		Inherits ControlArray(Of Button)

		Public Event Click As EventHandler

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub

		Protected Overrides Sub Hook(ByVal Ctl As Button)
			AddHandler Ctl.Click, AddressOf OnClick
		End Sub

		Private Sub OnClick(ByVal sender As Object, ByVal e As EventArgs)
			RaiseEvent Click(sender, e)
		End Sub
	End Class

	Public Class RadioButtonArray
		Inherits ControlArray(Of RadioButton)

		Public Event CheckedChanged As EventHandler

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub

		Protected Overrides Sub Hook(ByVal Ctl As RadioButton)
			AddHandler Ctl.CheckedChanged, AddressOf OnCheckedChanged
		End Sub

		Private Sub OnCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
			RaiseEvent CheckedChanged(sender, e)
		End Sub
	End Class

	Public Class GroupBoxArray
		Inherits ControlArray(Of GroupBox)

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub
	End Class

	Public Class TextBoxArray
		Inherits ControlArray(Of TextBox)

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub
	End Class

	Public Class LabelArray
		Inherits ControlArray(Of Label)

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub
	End Class

	Public Class CheckBoxArray
		Inherits ControlArray(Of CheckBox)

		Public Sub New(ByVal Container As IContainer)
			MyBase.New(Container)
		End Sub
	End Class

End Namespace
