Imports System.Globalization
Imports System.IO

''' <summary>
''' The meter stand-in on a pseudo-terminal made by socat, answering the reading of its file.
''' </summary>
Friend Class Meter
    Implements IDisposable

    Friend Const Port As String = "/dev/ttyUSB47"
    Private ReadOnly file As String = Path.GetTempFileName()
    Private ReadOnly socat As Diagnostics.Process
    Private ReadOnly errors As New Text.StringBuilder()

    Sub New(power As Double, swr As Double)
        Reading(power, swr)
        Dim meterExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "meter.exe")
        socat = Diagnostics.Process.Start(New ProcessStartInfo("socat", $"pty,raw,echo=0,link={Port} EXEC:""mono {meterExe} {file}""") With {.UseShellExecute = False, .RedirectStandardError = True})
        AddHandler socat.ErrorDataReceived, Sub(sender, e)
                                                SyncLock errors
                                                    errors.Append(e.Data)
                                                End SyncLock
                                            End Sub
        socat.BeginErrorReadLine()
        Running.Until(Function() IO.File.Exists(Port))
    End Sub

    ''' <summary>The file is written at once; a meter that reads it empty does not answer that poll.</summary>
    Sub Reading(power As Double, swr As Double)
        IO.File.WriteAllText(file, String.Format(CultureInfo.InvariantCulture, "{0} {1}", power, swr))
    End Sub

    ''' <summary>An empty file: the meter stops answering.</summary>
    Sub SwitchOff()
        IO.File.WriteAllText(file, "")
    End Sub

    ''' <summary>What the meter wrote to its standard error: the "M" and "F" commands it took.</summary>
    Function Commands() As String
        SyncLock errors
            Return errors.ToString()
        End SyncLock
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        If Not socat.HasExited Then socat.Kill()
        socat.WaitForExit()
        IO.File.Delete(Port)
    End Sub

End Class
