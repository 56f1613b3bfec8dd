' A form whose OK and Cancel buttons both just close it, without reading, checking or storing any
' value shown on it.
Option Strict Off
Option Explicit On


Friend Class frmHallsUVW
    Inherits System.Windows.Forms.Form

    Private Sub CancelCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelCommand.Click

        Me.Close()

    End Sub

	''' <summary>
	''' Behaves exactly like Cancel, so closing with OK applies nothing from this form's own code.
	''' </summary>
	Private Sub OKCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKCommand.Click

        Me.Close()

    End Sub

	Private Sub HallsControl_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HallsControl.ClickEvent

    End Sub
End Class
