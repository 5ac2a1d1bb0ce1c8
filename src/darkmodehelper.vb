' Turns a window's dark title bar on or off through DWM, choosing the attribute id by the Windows
' build number read from the registry. Callers get False when the build is too old or unreadable,
' or when the DWM call fails.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Public Class DarkModeHelper

    ' Constants för DWM
    Private Const DWMWA_USE_IMMERSIVE_DARK_MODE_BEFORE_20H1 As Integer = 19
    Private Const DWMWA_USE_IMMERSIVE_DARK_MODE As Integer = 20

    ' DWM-API-deklaration
    <DllImport("dwmapi.dll", EntryPoint:="DwmSetWindowAttribute")>
    Private Shared Function DwmSetWindowAttribute(hwnd As IntPtr, attr As Integer, ByRef attrValue As Integer, attrSize As Integer) As Integer
    End Function

    ' Funktion för att aktivera dark mode om operativsystemet stöder det
    Public Shared Function UseImmersiveDarkMode(handle As IntPtr, enabled As Boolean) As Boolean
        Dim buildNumber = GetWindowsBuildNumber()

        If buildNumber >= 17763 Then ' Windows 10 1809 eller nyare
            ' Builds at or above 18985 take attribute 20; older builds from 17763 up take 19. For
            ' example, build 19045 uses 20.
            Dim attribute = If(buildNumber >= 18985, DWMWA_USE_IMMERSIVE_DARK_MODE, DWMWA_USE_IMMERSIVE_DARK_MODE_BEFORE_20H1)
            Dim darkModeValue As Integer = If(enabled, 1, 0)

            ' Len of an Integer gives its 4-byte size, and a zero HRESULT means success.
            If DwmSetWindowAttribute(handle, attribute, darkModeValue, Len(darkModeValue)) = 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    ' Funktion för att hämta Windows-buildnummer från registret
    Private Shared Function GetWindowsBuildNumber() As Integer
        Try
            Using regKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.
                OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")

                If regKey IsNot Nothing Then
                    ' A missing CurrentBuild value makes ToString throw, which is caught and
                    ' yields -1, below both thresholds.
                    Return Convert.ToInt32(regKey.GetValue("CurrentBuild").ToString())
                End If
            End Using
        Catch e As Exception
        End Try
        Return -1 ' Error or not found
    End Function

End Class
