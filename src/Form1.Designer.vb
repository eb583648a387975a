<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
	Inherits Form

	Private Sub InitializeComponent()
		Me.txtAddress = New TextBox
		Me.btnFind = New Button
		Me.lblTitle = New Label
		Me.txtTitle = New TextBox
		Me.lblUrl = New Label
		Me.txtUrl = New TextBox
		Me.chkAdult = New CheckBox
		Me.txtAddress.Location = New Point(12, 12)
		Me.txtAddress.Size = New Size(355, 20)
		Me.btnFind.Location = New Point(373, 10)
		Me.btnFind.Text = "Find"
		Me.lblTitle.Location = New Point(12, 45)
		Me.lblTitle.AutoSize = True
		Me.lblTitle.Text = "Title"
		Me.txtTitle.Location = New Point(60, 42)
		Me.txtTitle.Size = New Size(388, 20)
		Me.txtTitle.ReadOnly = True
		Me.lblUrl.Location = New Point(12, 71)
		Me.lblUrl.AutoSize = True
		Me.lblUrl.Text = "Link"
		Me.txtUrl.Location = New Point(60, 68)
		Me.txtUrl.Size = New Size(388, 20)
		Me.txtUrl.ReadOnly = True
		Me.chkAdult.Location = New Point(60, 94)
		Me.chkAdult.AutoCheck = False
		Me.chkAdult.Text = "Adult"
		Me.ClientSize = New Size(460, 126)
		Me.Controls.AddRange(New Control() {Me.txtAddress, Me.btnFind, Me.lblTitle, Me.txtTitle, Me.lblUrl, Me.txtUrl, Me.chkAdult})
		Me.Text = "YouTubeHack2"
	End Sub
	Friend WithEvents txtAddress As TextBox
	Friend WithEvents btnFind As Button
	Friend WithEvents lblTitle As Label
	Friend WithEvents txtTitle As TextBox
	Friend WithEvents lblUrl As Label
	Friend WithEvents txtUrl As TextBox
	Friend WithEvents chkAdult As CheckBox
End Class
