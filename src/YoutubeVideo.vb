' Downloads a web page with WebClient and scans it line by line for the player parameters and
' title, returning them in a FileInfo. FindVideo reports failure through the Url field rather than
' by throwing: "internet" when the page cannot be opened, "error" when no parameters were found or
' reading failed. FixString cleans the title before it is stored.
Imports System.Net
Imports System.IO
Imports System.Text
Public Class YoutubeVideo

	Public Structure FileInfo
		Dim Url As String
		Dim Title As String
		Dim Description As String
		Dim HQ As Boolean
		Dim HD As Boolean
		Dim Adult As Boolean
	End Structure
	Public Function FindVideo(ByVal Url As String) As FileInfo
		Dim sr As StreamReader = Nothing
		Dim stream As Stream = Nothing
		Dim fi As New FileInfo
		Try
			Dim wc As New WebClient
			Try
				stream = wc.OpenRead(Url)
			Catch ex As Exception
				fi.Url = "internet"
				Return fi
			End Try
			sr = New StreamReader(stream, Encoding.UTF8, False)
			Dim info As String = ""
			Dim line As String = ""
			Dim title As String = ""
			' Reading stops at the end of the stream or at the first line with the adult warning,
			' so nothing after that line is read.
			Do
				line = sr.ReadLine
				If InStr(line, "watch_fullscreen", vbTextCompare) > 0 Then
					' "watch_fullscreen" and its "?" are 17 characters, so the parameters start right after them
					' and run up to "&title".
					info = Mid(line, InStr(line, "watch_fullscreen", vbTextCompare) + 17, InStr(line, "&title", vbTextCompare) - (InStr(line, "watch_fullscreen", vbTextCompare) + 17))
					title = Mid(line, InStr(line, "&title", vbTextCompare) + 7)
					' Drops the line's last two characters so only the title value remains.
					title = Mid(title, 1, Len(title) - 2)
					fi.Title = Me.FixString(title)
				End If
				If InStr(LCase(line), "inappropriate for some users", vbTextCompare) > 0 Then
					fi.Adult = True
					Exit Do
				End If
			Loop Until sr.EndOfStream
			sr.Close()
			fi.Url = "http://youtube.com/get_video?" & info
			' With no parameters found, info is empty, so the address is just the prefix and is
			' marked as an error.
			If LCase(fi.Url.Trim) = "http://www.youtube.com/get_video?" Or LCase(fi.Url.Trim) = "http://youtube.com/get_video?" Then fi.Url = "error"
			Return fi
		Catch ex As Exception
			MsgBox(ex.ToString)
			fi.Url = "error"
			Return fi
		Finally
			If Not sr Is Nothing Then sr.Close()
			If Not stream Is Nothing Then stream.Close()
		End Try
	End Function
	''' <summary>
	''' Decodes &amp;amp; and then strips *, |, ? and :, each step working on the result of the one
	''' before.
	''' </summary>
	Public Function FixString(ByVal StrTobeChange As String) As String
		Dim x As String = StrTobeChange
		If InStr(StrTobeChange, "&amp;", vbTextCompare) > 0 Then
			x = StrTobeChange.Replace("&amp;", "&")
			StrTobeChange = x
		End If
		If InStr(StrTobeChange, "*", vbTextCompare) > 0 Then
			x = StrTobeChange.Replace("*", String.Empty)
			StrTobeChange = x
		End If
		If InStr(StrTobeChange, "|", vbTextCompare) > 0 Then
			x = StrTobeChange.Replace("|", String.Empty)
			StrTobeChange = x
		End If
		If InStr(StrTobeChange, "?", vbTextCompare) > 0 Then
			x = StrTobeChange.Replace("?", String.Empty)
			StrTobeChange = x
		End If
		If InStr(StrTobeChange, ":", vbTextCompare) > 0 Then
			x = StrTobeChange.Replace(":", String.Empty)
			StrTobeChange = x
		End If
		' When nothing matched, x still holds the unchanged input.
		Return x
	End Function
End Class
