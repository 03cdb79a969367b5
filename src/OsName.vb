''' <summary>
''' Gives the code Form3.Quitter tests to pick the system's own default wallpaper: "9" Windows 7,
''' "8" Windows 8, "6" XP. Any other system gives "0".
''' </summary>
Public Class OsName
    Public Shared Function GetOSName() As String
        Dim version As Version = Environment.OSVersion.Version
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Select Case version.Major & "." & version.Minor
                Case "6.1"
                    Return "9"
                Case "6.2", "6.3"
                    Return "8"
                Case "5.1"
                    Return "6"
            End Select
        End If
        Return "0"
    End Function
End Class
