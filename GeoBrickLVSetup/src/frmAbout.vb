Option Strict Off
Option Explicit On
''' <summary>
''' The About box that Help | About shows: the program's title, version and description, as the
''' assembly gives them.
''' </summary>
Friend Class frmAbout
	Inherits System.Windows.Forms.Form
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents lblDescription As System.Windows.Forms.Label

	''' <summary>
	''' Only the layout is set here. The texts are filled in from the assembly information when the
	''' form loads.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.lblTitle = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		' Only the title gets the 12-point bold Arial font. The other labels keep the form's font.
		Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
		Me.lblTitle.SetBounds(12, 12, 360, 24)
		Me.lblVersion.SetBounds(12, 40, 360, 20)
		Me.lblDescription.SetBounds(12, 64, 360, 48)
		Me.cmdOK.Text = "OK"
		Me.cmdOK.SetBounds(292, 120, 80, 26)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitle, Me.lblVersion, Me.lblDescription, Me.cmdOK})
		' With OK as the accept button, Enter closes the box. The fixed border and the missing
		' maximize and minimize boxes keep its size constant.
		Me.AcceptButton = Me.cmdOK
		Me.ClientSize = New System.Drawing.Size(384, 158)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
	End Sub

	''' <summary>
	''' The caption, the title label and the description all come from My.Application.Info, which
	''' reads them from the assembly's attributes.
	''' </summary>
	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = "About " & My.Application.Info.Title
		lblTitle.Text = My.Application.Info.Title
		lblVersion.Text = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
		lblDescription.Text = My.Application.Info.Description
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
End Class
