Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports LP100A.My

''' <summary>
''' Checks the update check against a local HttpListener that answers every request with a fixed
''' version string. A newer version must bring a message at start and after Reinitialize, but not
''' after saving the settings. The same version, or an address where nothing listens, must show no
''' message box and let the power label reach 0.00.
''' </summary>
Public Class UpdateTests

    Private Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        ' Port 0 lets the system choose a free port, and the probe is stopped so the HttpListener
        ' can bind that port.
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>Serves the version number as plain text on 127.0.0.1 and returns its address.</summary>
    Private Shared Function Serve(server As HttpListener, version As String) As String
        Dim address As String = $"http://127.0.0.1:{FreePort()}/"
        server.Prefixes.Add(address)
        server.Start()
        Call New Thread(Sub()
                            Try
                                Do
                                    ' GetContext blocks for the next request, and each request
                                    ' gets the same text whatever its path. The loop ends only
                                    ' through the exception caught below.
                                    Dim context As HttpListenerContext = server.GetContext()
                                    Dim body As Byte() = Text.Encoding.ASCII.GetBytes(version)
                                    context.Response.OutputStream.Write(body, 0, body.Length)
                                    context.Response.Close()
                                Loop
                            Catch ex As HttpListenerException ' the test is over
                            End Try
                        End Sub) With {.IsBackground = True}.Start()
        Return address & "version.txt"
    End Function

    <Fact>
    Sub ANewerVersionIsToldAtStartAndOnReinitialize()
        Using server As New HttpListener(), program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "UpdateURL", Serve(server, "9.9.9"))
            ' The served 9.9.9 is newer than the running 1.0.0, so the message names both.
            Assert.Equal("Version 9.9.9 is available. You are running version 1.0.0.", Running.Message())
            ' Saving the settings sets the window up again without a check, and Reinitialize checks after it.
            program.Act(Sub(f)
                            f.ToolStripMenuSetup.PerformClick()
                            MyProject.Forms.settings.Button1.PerformClick()
                        End Sub)
            Assert.Null(Running.OpenForm(AddressOf Running.IsMessageBox))
            program.Start(Sub(f) f.ToolStripMenuItem1.PerformClick())
            Assert.Contains("9.9.9", Running.Message())
        End Using
    End Sub

    <Fact>
    Sub TheSameVersionOrNoAnswerTellsNothingAndTheStartGoesOn()
        Using server As New HttpListener()
            ' The first address answers 1.0.0, the same as the running version; the second uses a
            ' free port where nothing listens, so the request fails.
            For Each url As String In {Serve(server, "1.0.0"), $"http://127.0.0.1:{FreePort()}/version.txt"}
                Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "UpdateURL", url)
                    program.WaitFor(Function(f) f.LblPower.Text = "0.00")
                    Assert.Null(Running.OpenForm(AddressOf Running.IsMessageBox))
                End Using
            Next
        End Using
    End Sub

End Class
