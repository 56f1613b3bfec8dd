' Stand-in for the VB6 compatibility library's module functions (outside code that can't be had here): Format, ShowForm and the pixel-to-twip conversions.
Namespace Microsoft.VisualBasic.Compatibility.VB6

	Public Module Support

		''' <summary>
		''' Formats a number as VB6 Format does. For the digit patterns the forms use ("#0.00",
		''' "####0.0", ...) Strings.Format gives the same text, rounding halves away from zero, except
		''' that VB6 keeps the minus of a negative value that rounds to zero (-0.001 gives "-0.00").
		''' </summary>
		Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
			Dim Result As String = Strings.Format(Expression, Style)
			If CDbl(Expression) < 0 And Not Result.StartsWith("-") Then Result = "-" & Result
			Return Result
		End Function

		''' <summary>Shows Form over OwnerForm, modal when Modal is 1 (vbModal).</summary>
		Public Sub ShowForm(ByVal Form As Form, Optional ByVal Modal As Integer = 0, Optional ByVal OwnerForm As Form = Nothing)
			If Modal = 1 Then
				Form.ShowDialog(OwnerForm)
			Else
				Form.Show(OwnerForm)
			End If
		End Sub

		''' <summary>Twips (1/1440 inch) in X pixels across, at the screen's resolution.</summary>
		Public Function PixelsToTwipsX(ByVal X As Double) As Double
			Using ScreenGraphics As Graphics = Graphics.FromHwnd(IntPtr.Zero)
				Return X * 1440 / ScreenGraphics.DpiX
			End Using
		End Function

		''' <summary>Twips (1/1440 inch) in Y pixels down, at the screen's resolution.</summary>
		Public Function PixelsToTwipsY(ByVal Y As Double) As Double
			Using ScreenGraphics As Graphics = Graphics.FromHwnd(IntPtr.Zero)
				Return Y * 1440 / ScreenGraphics.DpiY
			End Using
		End Function

	End Module

End Namespace
