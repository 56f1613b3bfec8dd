''' <summary>
''' Answers the program's message boxes in a test: each box that opens is noted as "title: text" in
''' Seen and closed with the next answer queued (a button's caption, e.g. "Yes"), or with OK or Yes
''' when none is left.
''' </summary>
Public Class MsgBoxAnswerer
	Implements IDisposable
	Private WithEvents Poll As New Timer With {.Interval = 50}
	Public ReadOnly Answers As New Queue(Of String)
	Public ReadOnly Seen As New List(Of String)

	Public Sub New(ParamArray answers() As String)
		For Each a As String In answers
			Me.Answers.Enqueue(a)
		Next
		Poll.Start()
	End Sub

	Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
		For Each f As Form In New ArrayList(Application.OpenForms)
			If f.GetType().FullName <> "System.Windows.Forms.MessageBox+MessageBoxForm" OrElse Not f.Visible Then Continue For
			Dim text As Object = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
			Seen.Add(f.Text & ": " & CStr(text))
			Dim answer As String = If(Answers.Count > 0, Answers.Dequeue(), "")
			For Each c As Control In f.Controls
				Dim caption As String = c.Text.Replace("&", "")
				If TypeOf c Is Button AndAlso (caption = answer OrElse answer = "" AndAlso (caption = "OK" OrElse caption = "Yes")) Then
					CType(c, Button).PerformClick()
					Exit For
				End If
			Next
		Next
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Poll.Dispose()
	End Sub
End Class
