Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Sends each reading as one datagram to the address and port of the settings.
''' </summary>
Module UDPSend

    Private client As UdpClient
    Private target As IPEndPoint

    ''' <summary>
    ''' initForm calls this again on every re-init, so the client set up before is closed first.
    ''' </summary>
    Sub connect(ByVal address As IPAddress, ByVal port As String)
        Try
            If client IsNot Nothing Then client.Close()
            target = New IPEndPoint(address, CInt(port))
            client = New UdpClient(address.AddressFamily)
            writeDebug("UDPSend-connect(): " & target.ToString(), 0)
        Catch ex As Exception
            writeDebug("UDPSend-connect(): Exception! ex=" & ex.Message, 0)
            Form1.myUDP.UDPComm = False
        End Try
    End Sub

    Sub sendTxt(ByVal txt As String)
        Try
            Dim data As Byte() = Encoding.UTF8.GetBytes(txt)
            client.Send(data, data.Length, target)
            Form1.myUDP.UDPComm = True
        Catch ex As Exception
            writeDebug("UDPSend-sendTxt(): Exception! ex=" & ex.Message, 0)
            Form1.myUDP.UDPComm = False
        End Try
    End Sub

End Module
