' Stand-in for System.IO.Ports.SerialPort, built in only where the build is not on Windows.
' Mono's SerialPort never raises DataReceived and refuses a pseudo-terminal as a port, so this one
' opens the port's device file as a stream and raises DataReceived from a background reader. It
' holds only the members that Form1 and settings call; the speed and framing settings are kept but
' not applied to the device.
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Threading

Public Class SerialPort

    Public Property PortName As String
    Public Property BaudRate As Integer
    Public Property Parity As Parity
    Public Property DataBits As Integer
    Public Property StopBits As StopBits
    Public Property ReadTimeout As Integer
    Public Property WriteTimeout As Integer

    ' The event arguments have no public constructor, so the event is raised with Nothing.
    Public Event DataReceived As SerialDataReceivedEventHandler

    Private input As FileStream
    Private output As FileStream
    Private received As New StringBuilder()

    Public Shared Function GetPortNames() As String()
        Return System.IO.Ports.SerialPort.GetPortNames()
    End Function

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return output IsNot Nothing
        End Get
    End Property

    Public Sub Open()
        input = New FileStream(PortName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        output = New FileStream(PortName, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True}
        reader.Start(input)
    End Sub

    Public Sub Close()
        If input IsNot Nothing Then input.Close()
        If output IsNot Nothing Then output.Close()
        input = Nothing
        output = Nothing
    End Sub

    Public Sub Write(text As String)
        Dim data As Byte() = Encoding.ASCII.GetBytes(text)
        output.Write(data, 0, data.Length)
        output.Flush()
    End Sub

    Public Function ReadExisting() As String
        If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
        SyncLock received
            Dim text As String = received.ToString()
            received.Clear()
            Return text
        End SyncLock
    End Function

    Private Sub ReadLoop(stream As Object)
        Dim buffer(255) As Byte
        Try
            Do
                Dim count As Integer = DirectCast(stream, FileStream).Read(buffer, 0, buffer.Length)
                If count <= 0 OrElse stream IsNot input Then Exit Do
                SyncLock received
                    received.Append(Encoding.ASCII.GetString(buffer, 0, count))
                End SyncLock
                RaiseEvent DataReceived(Me, Nothing)
            Loop
        Catch ex As Exception
            ' The port was closed or has gone away.
        End Try
    End Sub

End Class
