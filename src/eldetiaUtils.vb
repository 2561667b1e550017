Public Module eldetiaUtils

  ''' <summary>
  ''' Opens the user's mail client on a new message. Subject and body go into the mailto: URL as they
  ''' are, so a body can carry %0A line breaks.
  ''' </summary>
  Public Sub OpenEmail(strTo As String, strSubject As String, strBody As String)
    Dim strUrl As String = "mailto:" & strTo & "?subject=" & strSubject & "&body=" & strBody
    Try
      Process.Start(strUrl)
    Catch ex As ComponentModel.Win32Exception
      ' Mono cannot open a mailto: URL itself: xdg-email hands it to the desktop's mail client.
      Process.Start("xdg-email", """" & strUrl & """")
    End Try
  End Sub

End Module
