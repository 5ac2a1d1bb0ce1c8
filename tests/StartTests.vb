Imports LP100A.My

''' <summary>
''' Starts the program through Running, which takes setting names and values in pairs, and checks
''' what happens at start: the settings window when no COM port is set, window bounds restored and
''' saved, starting minimized, and the notice when another instance runs. Each test waits on or asks
''' the main form through lambdas, and saved settings are read only after the Using block has closed
''' the program.
''' </summary>
Public Class StartTests

    <Fact>
    Sub WithoutComPortTheSettingsWindowOpens()
        Using program As New Running()
            program.WaitFor(Function(f) f.Visible AndAlso MyProject.Forms.settings.Visible)
        End Using
    End Sub

    <Fact>
    Sub TheWindowComesBackWhereItWasClosed()
        Using program As New Running("COMPort", "DEMO-COM", "Geometry/Left", "120", "Geometry/Top", "90", "Geometry/Width", "420", "Geometry/Height", "260")
            program.WaitFor(Function(f) f.Visible)
            Assert.Equal(New Rectangle(120, 90, 420, 260), program.Ask(Function(f) f.Bounds))
            ' The new bounds reach the settings only once the program has closed, so the check
            ' comes after End Using.
            program.Act(Sub(f) f.SetBounds(60, 70, 400, 250))
        End Using
        ' Keys are read from the Geometry section under Running.appname in order, so Left, Top,
        ' Width and Height must give 60, 70, 400 and 250.
        Assert.Equal({"60", "70", "400", "250"}, {"Left", "Top", "Width", "Height"}.Select(Function(k) GetSetting(Running.appname, "Geometry", k)))
    End Sub

    <Fact>
    Sub MinimizeAfterStart()
        Using program As New Running("COMPort", "DEMO-COM", "Minimize", "1")
            program.WaitFor(Function(f) f.WindowState = FormWindowState.Minimized)
        End Using
    End Sub

    <Fact>
    Sub AnotherInstanceShowsTheNotice()
        ' Mono names another process after its executable, so a copy of the runtime under this
        ' process's name, waiting on its input, stands for another instance.
        Dim twin As String = IO.Path.Combine(IO.Path.GetTempPath(), Diagnostics.Process.GetCurrentProcess().ProcessName)
        IO.File.Copy("/proc/self/exe", twin, True)
        Dim meterExe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "meter.exe")
        ' Nothing is ever written to the redirected input, so the twin stays up until the Finally
        ' kills it, even when an assertion fails.
        Using other As Diagnostics.Process = Diagnostics.Process.Start(New ProcessStartInfo(twin, meterExe) With {.UseShellExecute = False, .RedirectStandardInput = True})
            Try
                Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1")
                    program.WaitFor(Function(f) f.pnlNotice.Visible)
                    Assert.Equal("LP100A is already running!", program.Ask(Function(f) f.lblNoticeProcessRunning.Text))
                    program.Act(Sub(f) f.Button3.PerformClick())
                    Assert.False(program.Ask(Function(f) f.pnlNotice.Visible))
                End Using
                Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1")
                    program.WaitFor(Function(f) f.pnlNotice.Visible)
                    ' Button4 ends the program, and Until polls Ended until it does.
                    program.Start(Sub(f) f.Button4.PerformClick())
                    Running.Until(Function() program.Ended)
                End Using
            Finally
                other.Kill()
            End Try
        End Using
    End Sub

End Class
