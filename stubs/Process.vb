' Stand-in for System.Diagnostics.Process.Start, built in only where the build is not on Windows.
' Mono does not open a URL through the shell ("Cannot find the specified file"), so this hands the
' file or URL to xdg-open, the desktop's handler. It holds only the member that Form1 calls.
Public Class Process

    Public Shared Function Start(startInfo As ProcessStartInfo) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & startInfo.FileName & """") With {.UseShellExecute = False})
    End Function

End Class
