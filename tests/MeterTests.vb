Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class MeterTests

    ''' <summary>
    ''' The COM LED is the control named roundedLabel, and its back colour shows the state of the
    ''' link.
    ''' </summary>
    Private Shared Function ComLed(f As Form1) As Color
        Return f.Controls("roundedLabel").BackColor
    End Function

    <Fact>
    Sub ReadingsFromTheSerialPortReachTheLabels()
        ' Meter is created first, because its constructor waits until socat has made the port link
        ' that the program opens at start.
        Using meter As New Meter(100, 2), program As New Running("COMPort", Meter.Port, "UDPDisabled", "1")
            program.WaitFor(Function(f) f.LblPower.Text = "100.00")
            ' From 100 W at SWR 2: dBm is 10 × log10(100000) = 50.0, Z is 50 × 2 = 100.0 and the
            ' phase 0.0, all as the meter sends them; reflected power is 100 × ((2 − 1)/(2 + 1))²
            ' = 11.11.
            Assert.Equal({"11.11", "2.00", "50.0", "100.0", "0.0"}, program.Ask(Function(f) {f.lblref.Text, f.lblSWR.Text, f.lbldbm.Text, f.lblZ.Text, f.lblPhase.Text}))
            Assert.Equal(Color.LimeGreen, program.Ask(AddressOf ComLed))
            ' The file is read on every poll.
            meter.Reading(50, 1.5)
            program.WaitFor(Function(f) f.LblPower.Text = "50.00")
            ' A reading that arrives as the port closes is dropped, not thrown on the reader's thread.
            program.Act(Sub(f) f.serialPort.Close())
            Dim received As MethodInfo = GetType(Form1).GetMethod("serialPort_DataReceived", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Invoke would wrap a thrown exception in TargetInvocationException, and
            ' Record.Exception gives Nothing only when nothing is thrown.
            Assert.Null(Record.Exception(Sub() received.Invoke(program.Form, {program.Form.serialPort, Nothing})))
        End Using
    End Sub

    <Fact>
    Sub AnIdleReadingKeepsTheLastSwrOrResetsIt()
        Using meter As New Meter(100, 2), program As New Running("COMPort", Meter.Port, "UDPDisabled", "1")
            program.WaitFor(Function(f) f.lblSWR.Text = "2.00")
            ' Zero power at SWR 1 is an idle reading, and while ResetSWR is unset the SWR is
            ' expected to keep its last value, 2.00.
            meter.Reading(0, 1)
            program.WaitFor(Function(f) f.LblPower.Text = "0.00")
            Assert.Equal("2.00", program.Ask(Function(f) f.lblSWR.Text))
            ' Idle polls go on several times a second; the hidden text box keeps only the last note.
            Thread.Sleep(1000)
            ' Exactly one match means the note is replaced, not appended, on each idle poll.
            Assert.Single(Regex.Matches(program.Ask(Function(f) f.RichTextBox1.Text), "power and refpower 0"))

            SaveSetting(Running.appname, "General", "ResetSWR", "1")
            ' The reinitialize item reads ResetSWR again, after which the idle readings are
            ' expected to set the SWR to zero.
            program.Act(Sub(f) f.ToolStripMenuItem1.PerformClick())
            program.WaitFor(Function(f) f.lblSWR.Text = "0.00")
        End Using
    End Sub

    <Fact>
    Sub TheWatchdogTurnsTheLedRedWhenTheMeterStops()
        Using meter As New Meter(100, 2), program As New Running("COMPort", Meter.Port, "UDPDisabled", "1")
            program.WaitFor(Function(f) ComLed(f) = Color.LimeGreen)
            ' With the file empty, the meter answers no poll, like a meter switched off.
            meter.SwitchOff()
            program.WaitFor(Function(f) ComLed(f) = Color.Red)
        End Using
    End Sub

    <Fact>
    Sub TheButtonsSendTheirCommandsAndTheAlarmComesWithTheReadings()
        Using meter As New Meter(100, 2), program As New Running("COMPort", Meter.Port, "UDPDisabled", "1")
            ' The meter starts at alarm index 0, which is expected to show as Alarm OFF.
            program.WaitFor(Function(f) f.LblSWRAlarm.Text = "Alarm OFF")
            Assert.Equal(Color.Black, program.Ask(Function(f) f.BackColor))

            ' pbAlarm is expected to send A, which steps the meter to index 1; the next readings
            ' carry that index, shown as Alarm 1.5 on a red background.
            program.Act(Sub(f) Running.Click(f.pbAlarm))
            program.WaitFor(Function(f) f.LblSWRAlarm.Text = "Alarm 1.5")
            program.WaitFor(Function(f) f.BackColor = Color.Red)
            ' The label blinks while the meter takes the command.
            Assert.True(program.Ask(Function(f) f.TimerAlarmChange.Enabled))

            program.Act(Sub(f)
                            ' Both clicks run in one Act, so they reach the meter in order; the
                            ' meter writes M and F as separate lines to standard error, and
                            ' Commands joins them into MF.
                            Running.Click(f.pbMode)
                            Running.Click(f.pbPeakAvgTune)
                        End Sub)
            Running.Until(Function() meter.Commands() = "MF")
        End Using
    End Sub

End Class
