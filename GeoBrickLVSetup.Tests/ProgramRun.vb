''' <summary>
''' Runs the program from Sub Main on the controller stand-in: the start file is the shipped
''' PmacStart.txt with the test's lines after it, the message boxes get the answers given
''' (the start notice gets OK and the 4-axis question No unless answered otherwise), and once
''' frmMain has loaded (on a fresh encoder conversion table), Use runs with the form and then the form is closed.
''' </summary>
Friend Module ProgramRun
	Public ReadOnly StartFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestStart.txt")

	Public Function Run(ByVal startLines As String, ByVal use As Action(Of frmMain), ParamArray answers() As String) As MsgBoxAnswerer
		File.WriteAllText(StartFile, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PmacStart.txt")) & startLines & vbLf)
		Dim all As New List(Of String)({"OK"})
		all.AddRange(If(answers.Length > 0, answers, New String() {"No"}))
		Dim boxes As New MsgBoxAnswerer(all.ToArray())
		Dim failure As Exception = Nothing
		Dim poll As New Timer With {.Interval = 100}
		AddHandler poll.Tick, Sub()
			If fMainForm Is Nothing OrElse Not fMainForm.Visible OrElse LoadFinished <> 1 Then Return
			poll.Stop()
			Try
				use(fMainForm)
			Catch e As Exception
				failure = e
			End Try
			fMainForm.Close()
		End Sub
		fMainForm = Nothing
		LoadFinished = 0
		ECT = New ECTBuilder
		poll.Start()
		Try
			Main()
		Finally
			poll.Dispose()
			boxes.Dispose()
		End Try
		If failure IsNot Nothing Then Throw New Exception("The test's use of the program failed", failure)
		Return boxes
	End Function

	''' <summary>The value of I-variable n on the controller.</summary>
	Public Function IVar(ByVal n As Integer) As Integer
		PmacDoc.GetIVariableLong(Pmac, n, 0, IVar)
	End Function
End Module
