''' <summary>
''' Checks FindVideo and the form against pages written to temporary local files, whose file URIs
''' serve as the addresses. The form test expects a title with its entity decoded and the :, *, |
''' and ? characters dropped, plus a get_video link built from video_id. After the adult notice, the
''' first video's title and link are kept over a later one. A page with no title, or with no video
''' at all, yields "error". Its message box is closed by a timer that shuts the first open form
''' every half second. An empty address yields "internet".
''' </summary>
Public Class YoutubeVideoTests

	Private Function PageAddress(ByVal ParamArray lines() As String) As String
		Dim path As String = IO.Path.GetTempFileName()
		IO.File.WriteAllLines(path, lines)
		Return New Uri(path).AbsoluteUri
	End Function

	<Fact>
	Public Sub FindShowsCleanedTitleLinkAndAdultFlag()
		Dim form As New Form1
		form.Show()
		form.txtAddress.Text = PageAddress("<script>", "var fullscreenUrl = '/watch_fullscreen?video_id=abc&title=Tom &amp; Jerry: *Who|s* there?';", "</script>")
		form.btnFind.PerformClick()
		Assert.Equal("Tom & Jerry Whos there", form.txtTitle.Text)
		Assert.Equal("http://youtube.com/get_video?video_id=abc", form.txtUrl.Text)
		Assert.False(form.chkAdult.Checked)
		form.Close()
	End Sub

	<Fact>
	Public Sub AdultFlagStopsReading()
		Dim fi As YoutubeVideo.FileInfo = New YoutubeVideo().FindVideo(PageAddress("'/watch_fullscreen?video_id=a&title=First';", "This video may be inappropriate for some users.", "'/watch_fullscreen?video_id=b&title=Second';"))
		Assert.True(fi.Adult)
		Assert.Equal("First", fi.Title)
		Assert.Equal("http://youtube.com/get_video?video_id=a", fi.Url)
	End Sub

	<Fact>
	Public Sub PageWithoutVideoIsError()
		Assert.Equal("error", New YoutubeVideo().FindVideo(PageAddress("<p>This video is not available.</p>")).Url)
		' A line that names the video but holds no title: the error box is closed, and the page is still reported.
		Dim closer As New System.Windows.Forms.Timer With {.Interval = 500}
		AddHandler closer.Tick, Sub() System.Windows.Forms.Application.OpenForms(0).Close()
		closer.Start()
		Assert.Equal("error", New YoutubeVideo().FindVideo(PageAddress("'/watch_fullscreen?video_id=abc';")).Url)
		closer.Stop()
	End Sub

	<Fact>
	Public Sub AddressThatCannotBeOpenedIsInternet()
		Assert.Equal("internet", New YoutubeVideo().FindVideo("").Url)
	End Sub
End Class
