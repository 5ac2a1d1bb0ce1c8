Imports System.IO
Imports System.Net

''' <summary>
''' Asks the address in the setting "UpdateURL" for the newest version number, as plain text.
''' </summary>
Module updater

    Sub checkVersion()
        Dim url As String = GetSetting(Form1.appname, "General", "UpdateURL", "")
        If url = "" Then
            writeDebug("updater-checkVersion(): no UpdateURL set, no check", 0)
            Exit Sub
        End If

        Try
            Dim request As WebRequest = WebRequest.Create(url)
            ' The check runs during the start, so an address that does not answer may not hold it up long.
            request.Timeout = 5000
            Dim newest As Version
            Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
                newest = New Version(reader.ReadToEnd().Trim())
            End Using
            writeDebug("updater-checkVersion(): newest version=" & newest.ToString(), 0)

            If newest > New Version(Application.ProductVersion) Then
                MsgBox("Version " & newest.ToString() & " is available. You are running version " & Application.ProductVersion & ".", MsgBoxStyle.Information, Form1.appname)
            End If
        Catch ex As Exception
            writeDebug("updater-checkVersion(): Exception! ex=" & ex.Message, 0)
        End Try
    End Sub

End Module
