''' <summary>
''' Asks YoutubeVideo for the video at the typed address and clears the old results first. An
''' "internet" or "error" Url brings up a message; otherwise the title, link and adult box are
''' filled in.
''' </summary>
Public Class Form1

	Private Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click
		Dim fi As YoutubeVideo.FileInfo = New YoutubeVideo().FindVideo(txtAddress.Text)
		txtTitle.Text = ""
		txtUrl.Text = ""
		chkAdult.Checked = False
		If fi.Url = "internet" Then
			MsgBox("The page can't be opened: check the address and the connection.")
		ElseIf fi.Url = "error" Then
			MsgBox("No video was found on that page.")
		Else
			txtTitle.Text = fi.Title
			txtUrl.Text = fi.Url
			chkAdult.Checked = fi.Adult
		End If
	End Sub
End Class
