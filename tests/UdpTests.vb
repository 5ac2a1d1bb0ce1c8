Imports System.Net
Imports System.Net.Sockets
Imports System.Xml.Linq

''' <summary>
''' Starts the program pointed at a loopback listener on a port the system picks, then reads what
''' arrives. One test clicks the demo transmit box and expects an XML packet with the demo power and
''' SWR. The other disables output and expects no packet and a grey LED.
''' </summary>
Public Class UdpTests

    Private Shared Function Listener() As UdpClient
        Dim client As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
        ' The 3000 ms timeout turns a missing packet into a SocketException instead of a hang,
        ' which the disabled test relies on.
        client.Client.ReceiveTimeout = 3000
        Return client
    End Function

    Private Shared Function Port(client As UdpClient) As String
        Return CType(client.Client.LocalEndPoint, IPEndPoint).Port.ToString()
    End Function

    <Fact>
    Sub EachReadingGoesOutAsAnXmlPacket()
        Using udp As UdpClient = Listener(), program As New Running("COMPort", "DEMO-COM", "UDPIP", "127.0.0.1", "UDPPort", Port(udp), "DemoPower", "250", "DemoSWR", "1.8")
            program.Act(Sub(f) Running.Click(f.pbDemoTX))
            Dim packet As XElement
            Do
                packet = XDocument.Parse(Text.Encoding.UTF8.GetString(udp.Receive(Nothing))).Root
            Loop Until packet.Element("fwdpwr").Value = "250.00"
            Assert.Equal({"1.80", "True"}, {packet.Element("swr").Value, packet.Element("demomode").Value})
            ' The LED fades while the packets go out.
            Dim colours As New HashSet(Of Color)
            ' Add is True only for a colour not seen before, so this holds once a fourth distinct
            ' LED colour appears.
            Running.Until(Function() colours.Add(program.Ask(Function(f) f.LEDUDP.BackColor)) AndAlso colours.Count > 3)
        End Using
    End Sub

    <Fact>
    Sub DisabledOutputSendsNothingAndGreysTheLed()
        Using udp As UdpClient = Listener(), program As New Running("COMPort", "DEMO-COM", "UDPIP", "127.0.0.1", "UDPPort", Port(udp), "UDPDisabled", "1")
            program.WaitFor(Function(f) f.LblPower.Text = "0.00")
            Assert.Throws(Of SocketException)(Function() udp.Receive(Nothing))
            Assert.Equal(Color.Gray, program.Ask(Function(f) f.LEDUDP.BackColor))
        End Using
    End Sub

End Class
