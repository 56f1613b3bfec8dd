Partial Friend Class frmVoltageTest
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents StatusLabel As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents PhaseCurrentText As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents StepSizeText As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region 
End Class
