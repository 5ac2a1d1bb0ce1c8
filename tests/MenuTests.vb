Imports System.IO
Imports System.Reflection
Imports LP100A.My

Public Class MenuTests

    <Fact>
    Sub OnTopTogglesAndIsRemembered()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1")
            ' PerformClick runs the item's handler on the program's thread, and after each toggle
            ' both TopMost and the TempOnTop setting are expected to follow it.
            program.Act(Sub(f) f.ToolStripMenuOnTop.PerformClick())
            Assert.True(program.Ask(Function(f) f.TopMost))
            Assert.Equal("1", GetSetting(Running.appname, "General", "TempOnTop"))
            program.Act(Sub(f) f.ToolStripMenuOnTop.PerformClick())
            Assert.False(program.Ask(Function(f) f.TopMost))
            ' Switching off must read back as an empty string, which GetSetting also returns for a
            ' key that is missing.
            Assert.Equal("", GetSetting(Running.appname, "General", "TempOnTop"))
        End Using
        ' A new run that starts with TempOnTop set shows that the setting is read at start.
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "TempOnTop", "1")
            Assert.True(program.Ask(Function(f) f.TopMost))
        End Using
    End Sub

    <Fact>
    Sub ReinitializeReadsTheSettingsAgain()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "DemoPower", "100")
            program.Act(Sub(f) Running.Click(f.pbDemoTX))
            program.WaitFor(Function(f) f.LblPower.Text = "100.00")
            ' The setting is changed under the running program, and 300.00 may only appear after
            ' the reinitialize item.
            SaveSetting(Running.appname, "General", "DemoPower", "300")
            program.Act(Sub(f) f.ToolStripMenuItem1.PerformClick())
            program.WaitFor(Function(f) f.LblPower.Text = "300.00")
        End Using
    End Sub

    <Fact>
    Sub AboutShowsNameAndVersionAndRefusesAWrongKey()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1")
            program.Act(Sub(f) f.ToolStripMenuItem2.PerformClick())
            ' about is the default instance from My.Forms, and the menu click has shown it on the
            ' program's thread, so its label is read through Ask.
            Dim text As String = program.Ask(Function(f) MyProject.Forms.about.lblAbout.Text)
            Assert.Contains("LP100A", text)
            Assert.Contains("1.0.0", text)

            ' Start and not Act: the key entry opens modal input boxes, and Act would wait on a
            ' handler that blocks on them.
            program.Start(Sub(f) MyProject.Forms.about.btnDonationKey.PerformClick())
            ' Answer finds each input box by its title, so the prompts are expected in this order:
            ' callsign, then key.
            Running.Answer("Callsign", "DL1ABC")
            Running.Answer("Key", "00000000")
            ' Message returns the box's text and closes it, which lets the key entry go on.
            Assert.Equal("Sorry the entered key is not valid!", Running.Message())
            ' KeyValid is polled, because the program's thread may still be running after the
            ' message box closes.
            Running.Until(Function() GetSetting(Running.appname, "General", "KeyValid") = "0")
            ' Without a valid key, the donate button is expected to show and the callsign label to
            ' stay hidden.
            Assert.True(program.Ask(Function(f) f.pbDonate.Visible AndAlso Not f.LblCallsign.Visible))

            program.Start(Sub(f) MyProject.Forms.about.btnDonationKey.PerformClick())
            ' An empty callsign is refused before any key is asked for, so no Key box is answered
            ' here.
            Running.Answer("Callsign", "")
            Assert.Equal("Callsign cannot be empty. Please try again.", Running.Message())
        End Using
    End Sub

    <Fact>
    Sub DonateOpensTheDonationPageThroughTheUrlHandler()
        ' A URL handler that notes what it was given, first on the search path.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The script writes its first argument to a file named after itself with .url added, and
        ' the test reads that file back.
        Dim handler As String = Path.Combine(folder, "xdg-open")
        Directory.CreateDirectory(folder)
        File.WriteAllText(handler, "#!/bin/sh" & vbLf & "echo ""$1"" > ""$0.url""" & vbLf)
        ' chmod makes the script executable, so the search path can run it.
        Diagnostics.Process.Start("chmod", "+x " & handler).WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' With the folder first on PATH, this xdg-open is found first, and the stub Process.Start
        ' calls xdg-open by name.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & searchPath)
        Try
            Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1")
                program.Act(Sub(f) Running.Click(f.pbDonate))
                ' The handler runs in a process of its own after the click has returned, so Until
                ' polls until its file exists and gives back the URL.
                Dim url As String = Running.Until(Function() If(File.Exists(handler & ".url"), File.ReadAllText(handler & ".url"), Nothing))
                Assert.StartsWith("https://www.paypal.com/donate/?business=", url)
            End Using
        Finally
            ' PATH is restored in Finally, so a failing assertion does not leave the fake handler
            ' first for later tests.
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
    End Sub

    <Fact>
    Sub TheTrayIconOpensTheMenuOrBringsTheWindowBack()
        ' tray_MouseClick is private, so reflection calls it with the tray as sender and a mouse
        ' event built for the given button.
        Dim trayClick = Sub(f As Form1, button As MouseButtons) GetType(Form1).GetMethod("tray_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.tray, New MouseEventArgs(button, 1, 0, 0, 0)})
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1")
            ' The tray is used only after start has shown the window.
            program.WaitFor(Function(f) f.Visible)
            program.Act(Sub(f) trayClick(f, MouseButtons.Right))
            program.WaitFor(Function(f) MyProject.Forms.trayform.trayMenu.Visible)
            ' Closed with Escape, it opens again on the next right click.
            program.Act(Sub(f) MyProject.Forms.trayform.trayMenu.Close(ToolStripDropDownCloseReason.Keyboard))
            ' This second right click covers the case the tray form handles by closing when its
            ' menu closes, since a form hidden while active gets no new Activated.
            program.Act(Sub(f) trayClick(f, MouseButtons.Right))
            program.WaitFor(Function(f) MyProject.Forms.trayform.trayMenu.Visible)

            ' The window is minimized first, so the return to Normal after the Show item is a real
            ' change.
            program.Act(Sub(f) f.WindowState = FormWindowState.Minimized)
            program.WaitFor(Function(f) f.WindowState = FormWindowState.Minimized)
            program.Act(Sub(f) MyProject.Forms.trayform.ToolStripMenuShow.PerformClick())
            program.WaitFor(Function(f) f.WindowState = FormWindowState.Normal)

            program.Act(Sub(f) f.WindowState = FormWindowState.Minimized)
            program.WaitFor(Function(f) f.WindowState = FormWindowState.Minimized)
            program.Act(Sub(f) trayClick(f, MouseButtons.Left))
            program.WaitFor(Function(f) f.WindowState = FormWindowState.Normal)
            ' A left click brings the window back without leaving the tray form open.
            Assert.Null(Running.OpenForm(Function(form) TypeOf form Is trayform))

            ' Start, because Application.Exit ends the message loop that Act would wait on.
            program.Start(Sub(f) MyProject.Forms.trayform.ToolStripMenuExit.PerformClick())
            ' Ended turns true once the program's thread has finished, so Dispose finds nothing
            ' left to close.
            Running.Until(Function() program.Ended)
        End Using
    End Sub

End Class
