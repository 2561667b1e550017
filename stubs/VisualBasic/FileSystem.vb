' Stand-in for Microsoft.VisualBasic.FileSystem.ChDrive, which Mono's VB run-time rejects for every
' drive. This system has no drive letters: its files form one tree, so ChDir has already made the
' change and there is no drive left to select.
Module FileSystem

    Public Sub ChDrive(ByVal Drive As String)
    End Sub

End Module
