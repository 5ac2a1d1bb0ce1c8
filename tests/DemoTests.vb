''' <summary>
''' Runs the program on its demo port with UDP off and checks what the demo readings give on screen:
''' the power and SWR from the settings, SSB power kept within the demo power, the bargraph under a
''' fixed or automatic scale, and the clearing of the held peak. Each test starts a fresh Running,
''' which saves its settings before the program starts. Each click on pbDemoTX switches the demo
''' transmission on or off, as the peak test shows by going from 250.00 back to 0.00.
''' </summary>
Public Class DemoTests

    <Fact>
    Sub DemoReadingsReachTheLabels()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "DemoPower", "250", "DemoSWR", "1.8")
            ' A first 0.00 shows that idle demo readings already arrive, so the 250.00 after the
            ' click can only come from the transmission.
            program.WaitFor(Function(f) f.LblPower.Text = "0.00")
            program.Act(Sub(f) Running.Click(f.pbDemoTX))
            program.WaitFor(Function(f) f.LblPower.Text = "250.00")
            Assert.Equal("1.80", program.Ask(Function(f) f.lblSWR.Text))
        End Using
    End Sub

    <Fact>
    Sub SsbVariesThePowerUpToTheDemoPower()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "DemoPower", "100", "DemoMOD", "SSB")
            program.WaitFor(Function(f) f.LblPower.Text = "0.00")
            program.Act(Sub(f) Running.Click(f.pbDemoTX))
            Dim powers As New HashSet(Of Double)
            ' HashSet.Add returns False for a power already seen, so Until keeps polling until a
            ' new value is added and at least four different values have been seen.
            Running.Until(Function() powers.Add(program.Ask(Function(f) CDbl(f.LblPower.Text))) AndAlso powers.Count > 3)
            Assert.All(powers, Sub(p) Assert.InRange(p, 0, 100))
        End Using
    End Sub

    <Fact>
    Sub TheBargraphFollowsTheFixedOrTheAutoScale()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "DemoPower", "250", "PowerScale", "500")
            Assert.Equal("500 W", program.Ask(Function(f) f.lblBargraphScale.Text))
            program.Act(Sub(f) Running.Click(f.pbDemoTX))
            ' 250 of 500 W is half the scale, so a 200-pixel background expects a 100-pixel level.
            program.WaitFor(Function(f) f.pnLevel.Width = CInt(f.pnLevelBackground.Width / 500 * 250))
        End Using
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "DemoPower", "250", "PowerScaleAuto", "1")
            Assert.Equal("Auto", program.Ask(Function(f) f.lblBargraphScale.Text))
            program.Act(Sub(f) Running.Click(f.pbDemoTX))
            ' The scale follows the average of the last readings: 400 W above 180 W.
            program.WaitFor(Function(f) f.lblBargraphScale.Text = "400 W")
            ' 250 of 400 W: a 400-pixel background expects a 250-pixel level.
            Assert.Equal(CInt(program.Ask(Function(f) f.pnLevelBackground.Width) / 400 * 250), program.Ask(Function(f) f.pnLevel.Width))
        End Using
    End Sub

    <Fact>
    Sub ClickingPeakOrItsValueClearsTheHeldPeak()
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "DemoPower", "250")
            ' Label5 and lblPeak are tried in turn, and each pass first builds a new peak, because
            ' the pass before has cleared it.
            For Each clear As Func(Of Form1, Control) In {Function(f As Form1) f.Label5, Function(f As Form1) f.lblPeak}
                program.Act(Sub(f) Running.Click(f.pbDemoTX))
                program.WaitFor(Function(f) f.LblPower.Text = "250.00")
                program.Act(Sub(f) Running.Click(f.pbDemoTX))
                program.WaitFor(Function(f) f.LblPower.Text = "0.00")
                ' Once the transmission stops, the peak label still holds the 250 W reached, with
                ' two decimals and the unit.
                Assert.Equal("250.00 W", program.Ask(Function(f) f.lblPeak.Text))
                program.Act(Sub(f) Running.Click(clear(f)))
                Assert.Equal("---", program.Ask(Function(f) f.lblPeak.Text))
            Next
        End Using
    End Sub

End Class
