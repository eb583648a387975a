' A stand-in for the video site, which can't be reached here: serves a watch page at
' http://localhost:8080/watch?v=ID for each video in videos.txt (id, title, adult flag 1 or 0; tab between).
' Start it from this folder, or give the data file's path as its argument.
Module VideoSite

	Sub Main(ByVal args() As String)
		Dim videos As New Dictionary(Of String, String())
		For Each line As String In IO.File.ReadAllLines(If(args.Length > 0, args(0), "videos.txt"))
			Dim fields() As String = Split(line, vbTab)
			videos(fields(0)) = fields
		Next
		Dim listener As New Net.HttpListener
		listener.Prefixes.Add("http://localhost:8080/")
		listener.Start()
		Do
			Dim context As Net.HttpListenerContext = listener.GetContext()
			Dim video() As String = Nothing
			Dim page As String = "<html><body>" & vbLf
			If context.Request.Url.AbsolutePath = "/watch" AndAlso videos.TryGetValue(context.Request.QueryString("v") & "", video) Then
				page &= "<script>var fullscreenUrl = '/watch_fullscreen?video_id=" & video(0) & "&title=" & Net.WebUtility.HtmlEncode(video(1)) & "';" & vbLf & "</script>" & vbLf
				If video(2) = "1" Then page &= "This video may be inappropriate for some users." & vbLf
			Else
				page &= "This video is not available." & vbLf
			End If
			context.Response.ContentType = "text/html; charset=utf-8"
			context.Response.Close(Text.Encoding.UTF8.GetBytes(page & "</body></html>"), False)
		Loop
	End Sub
End Module
