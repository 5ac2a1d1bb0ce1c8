Imports LP100A.My

Public Class SettingsTests

    <Fact>
    Sub SetupListsThePortsAndSavingSetsTheWindowUpAgain()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "DemoPower", "100")
            program.Act(Sub(f)
                            ' The demo transmission is started before setup opens, so the demo
                            ' power saved later shows in the readings.
                            Running.Click(f.pbDemoTX)
                            ' Act only returns once the click has run, so the settings window is
                            ' expected to open without blocking.
                            f.ToolStripMenuSetup.PerformClick()
                        End Sub)
            Dim ports As Object() = program.Ask(Function(f) MyProject.Forms.settings.cbCOMPort.Items.Cast(Of Object)().ToArray())
            ' Expected is the sorted system port list with DEMO-COM at the end, and Assert.Equal
            ' also checks that order.
            Assert.Equal(SerialPort.GetPortNames().OrderBy(Function(p) p).Concat({"DEMO-COM"}), ports)
            Assert.Contains("127.0.0.1", program.Ask(Function(f) MyProject.Forms.settings.cbUDPIP.Items.Cast(Of String)().ToArray()))

            program.Act(Sub(f)
                            MyProject.Forms.settings.tbDemoPower.Text = "150"
                            ' Button1 saves, so the setting is expected at once, and the main
                            ' window is set up again with the new demo power.
                            MyProject.Forms.settings.Button1.PerformClick()
                        End Sub)
            Assert.Equal("150", GetSetting(Running.appname, "General", "DemoPower"))
            program.WaitFor(Function(f) f.LblPower.Text = "150.00")
            ' OpenForm matches visible forms only, so Nothing means the settings window is no
            ' longer shown.
            Assert.Null(Running.OpenForm(Function(s) TypeOf s Is settings))
        End Using
    End Sub

    <Fact>
    Sub AWrongUdpAddressOrPortIsRefused()
        ' With no settings at all, the program is expected to open its settings window at start.
        Using program As New Running()
            program.WaitFor(Function(f) MyProject.Forms.settings.Visible)
            ' Each case gives an address, a port and the expected message: first an octet out of
            ' range, then a port that is not a number.
            For Each wrong In {({"300.1.1.1", "9388", "UDP IP address & '300.1.1.1' is not valid!"}), ({"127.0.0.1", "x", "UDP Port is not valid!"})}
                ' Start, because each refusal shows a modal message box.
                program.Start(Sub(f)
                                  MyProject.Forms.settings.cbUDPIP.Text = wrong(0)
                                  MyProject.Forms.settings.tbUDPPort.Text = wrong(1)
                                  MyProject.Forms.settings.Button1.PerformClick()
                              End Sub)
                Assert.Equal(wrong(2), Running.Message())
                Assert.True(program.Ask(Function(f) MyProject.Forms.settings.Visible))
                ' The refusal saves nothing, so UDPIP still reads back as an empty string.
                Assert.Equal("", GetSetting(Running.appname, "General", "UDPIP"))
            Next
        End Using
    End Sub

    <Fact>
    Sub ClickingTheComPortOpensTheSettingsAtItsField()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1")
            ' A label has no PerformClick, so Running.Click calls its OnClick.
            program.Act(Sub(f) Running.Click(f.lblCOMPort))
            program.WaitFor(Function(f) MyProject.Forms.settings.Visible)
            ' The same instance in both means the COM port combo box has the focus when the window
            ' opens.
            Assert.Same(program.Ask(Function(f) MyProject.Forms.settings.cbCOMPort), program.Ask(Function(f) MyProject.Forms.settings.ActiveControl))
        End Using
    End Sub

End Class
