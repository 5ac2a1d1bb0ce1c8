Imports System.Threading
Imports System.IO.Ports
Imports System.Net

Public Class Form1

    Public debug As Boolean                 'Allows you to display debug information (Hidden by default)
    Public ComportStr As String             'filled in setting
    Public WithEvents serialPort As New SerialPort  'Serial connection to LP100A
    Public appname As String = Application.ProductName

    'here are our settings
    Public comport As String
    Public portspeed As String
    Public udpactivated As Boolean
    Public udpip As String
    Public udpport As String
    Public udpipAddress As IPAddress
    Public settingsvalid As Boolean
    Public serialDataReceived As Boolean    'True = serial data received from LP100A, False = no data received! Timer checks this
    Public lastreceive As DateTime
    Public demoTX As Boolean
    Public swrAlarm As Double
    Public demoMode As Boolean              'true if com-port demo is selected. All data is sent to UDP, but com-port is not used
    Public fromSetup As Boolean
    Public bargraphpowerscale As Double
    Public useAutoScale As Boolean
    Public ResetSWRAfterTX As Boolean
    Private demopower As Double
    Private demoswr As Double
    Private demomodulation As String
    Private lastswr As Double
    Private peakpower As Double
    Private peakhold As Double

    Private WithEvents LEDCOM As RoundedLabel
    Public WithEvents LEDUDP As RoundedLabel

    ''' <summary>
    ''' This wraps the COM LED state. Assigning a new value repaints the LED through setCOMState on
    ''' the default Form1 instance.
    ''' </summary>
    Public Class mySerialClass
        Private _serialComm As Boolean
        Public Property SerialComm As Boolean
            Get
                Return _serialComm
            End Get
            Set(value As Boolean)
                ' The handler runs only on a real change. Assigning the value it already holds
                ' does nothing, which is why initForm calls setUDPState(False) directly as well.
                If _serialComm <> value Then
                    _serialComm = value
                    OnSerialCommChanged()
                End If
            End Set
        End Property
        Private Sub OnSerialCommChanged()
            If _serialComm Then
                Form1.setCOMState(True)
            Else
                Form1.setCOMState(False)
            End If
        End Sub
    End Class
    Public mySerialCOM As New mySerialClass

    ''' <summary>
    ''' This does the same for the UDP LED through setUDPState.
    ''' </summary>
    Public Class myUDPClass
        Private _UDPComm As Boolean
        Public Property UDPComm As Boolean
            Get
                Return _UDPComm
            End Get
            Set(value As Boolean)
                If _UDPComm <> value Then
                    _UDPComm = value
                    OnUDPCommChanged()
                End If
            End Set
        End Property
        Private Sub OnUDPCommChanged()
            If _UDPComm Then
                Form1.setUDPState(True)
            Else
                Form1.setUDPState(False)
            End If
        End Sub
    End Class
    Public myUDP As New myUDPClass


    ' LEDs
    Const TimerInterval As Integer = 50
    ''' <summary>
    ''' The UDP LED fades from green to black over the first 400 units and back over the next 400.
    ''' </summary>
    Const TotalDuration As Integer = 800
    Const FadeDuration As Integer = 400
    Dim counterTimer As Integer = 0

    Private timerticks As Short

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'https://www.codeproject.com/Tips/5278417/Gracefully-Exit-Winforms-Application-by-Override
        Select Case m.Msg
            ' The first WM_CLOSE is not passed to the base handler. Application.Exit ends the whole
            ' application instead of closing only this window. Mono's Application.Exit closes each
            ' form with a WM_CLOSE of its own, which the base handler takes.
            Case &H10   'WM_CLOSE
                Static exiting As Boolean
                If exiting Then Exit Select
                exiting = True
                writeDebug("WndProc. Received WM_CLOSE. Exiting application. Bye & 73", 0)

                Application.Exit()
                Exit Sub
        End Select

        MyBase.WndProc(m)
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DarkModeHelper.UseImmersiveDarkMode(Me.Handle, True)

        styleMenu()

        If GetSetting(appname, "General", "Debug", "") = "1" Then
            debug = True
        Else
            debug = False
        End If

        writeDebug("Form1-load(): Software version=" & Application.ProductVersion, 0)
        writeDebug("Form1-load(): Debug=" & debug, 0)

        Me.Text = appname & " V " & Application.ProductVersion

        Try

            ' Restore the form position
            RestorePosition(Me, appname)
            ' This must follow RestorePosition because the offsets depend on the restored size.
            ' The LEDs do not exist yet, and RepositionControls checks for that.
            RepositionControls()

            ' Posted, so it comes after initForm below, which sets the window back to normal, and
            ' after the window is on the screen, which Mono needs to minimize it.
            If GetSetting(appname, "General", "Minimize", "") = "1" Then
                Me.BeginInvoke(Sub() Me.WindowState = FormWindowState.Minimized)
                writeDebug("Form1-load(): window minimized", 0)
            End If

            writeDebug("Form1-load(): generate LEDs", 0)
            addRoundedLEDs()

            'check if process is already running
            'don't use singleinstance .net features because of "multiple instances"
            writeDebug("Form1-load(): check process already running", 0)

            ' Only a notice is shown. initForm still runs, so this instance will try the same
            ' port.
            If processAlreadyRunning() Then

                ' The notice covers the form just below the 24 px menu strip.
                pnlNotice.Top = 24
                pnlNotice.Left = 0
                pnlNotice.BackColor = Color.Black
                pnlNotice.BringToFront()
                pnlNotice.Visible = True
                lblNoticeProcessRunning.Text = appname & " is already running!"
                lblNoticeProcessRunning.Width = Me.Width
                lblNoticeProcessRunning.Location = New Point(0, 0)

                writeDebug("Form1-load(): Process already running. Show notice.", 0)

            End If

            writeDebug("Form1-load(): call initForm()", 0)

            initForm()

        Catch ex As Exception
            MsgBox("Exception on Load. ex=" & ex.Message)
        End Try


    End Sub


    ' ############ get things going and invoke sub
    Public Sub initForm()

        Try

            ' This is cleared so that data from before a re-init is not treated as live by
            ' sendTimer.
            serialDataReceived = False

            TimerUDPSendLED.Stop()

            ' initForm also runs from the Reinitialize menu, so the timers are stopped before the
            ' settings are read again.
            If sendTimer.Enabled = True Then sendTimer.Stop()
            If TimerSerialWatchDog.Enabled = True Then TimerSerialWatchDog.Stop()

            lblDemoTX.Visible = False
            pbDemoTX.Visible = False

            If GetSetting(appname, "General", "Debug", "") = "1" Then
                debug = True
            Else
                debug = False
            End If

            writeDebug("Form1-initForm(): debug=" & debug, 0)

            ' we lets check if the UDP-out is disabled in settings (often the case when no repeater is present)
            ' if the user didn't change this setting, then the default value is true (empty)
            ' this needs to be done before any udp things are done further below
            If GetSetting(appname, "General", "UDPDisabled", "") = "1" Then
                udpactivated = False
            Else
                udpactivated = True
            End If

            writeDebug("Form1-initForm(): UDP-OUT enabled=" & udpactivated, 0)

            If udpactivated = True Then
                ' If UDPComm is already False, this assignment fires nothing. The explicit
                ' setUDPState below makes sure the LED and the fade timer are reset anyway.
                myUDP.UDPComm = False
                setUDPState(False)
            End If
            ' A change to False also clears UDPComm through setCOMState.
            mySerialCOM.SerialComm = False

            If GetSetting(appname, "General", "TempOnTop", "") = "1" Then
                Me.TopMost = True
                ToolStripMenuOnTop.BackColor = System.Drawing.Color.CadetBlue
            Else
                Me.TopMost = False
                ToolStripMenuOnTop.BackColor = System.Drawing.Color.Black
            End If

            'make form always on top
            writeDebug("Form1-initForm(): Window on top=" & Me.TopMost, 0)

            setSubwayFontToLables()
            writeDebug("Form1-initForm(): LED-Font set", 0)

            setPositionSpacerPanels(pnSpacerFWD, Label2)
            setPositionSpacerPanels(pnSpacerREF, Label3)
            setPositionSpacerPanels(pnSpacerSWR, Label4)
            writeDebug("Form1-initForm(): Spacer panels set", 0)

            raiseAlarm(False)

            ' get udp-settings
            If udpactivated = True Then

                udpip = GetSetting(appname, "General", "UDPIP", "")
                udpport = GetSetting(appname, "General", "UDPPort", "")

                ' A missing IP or port opens the settings and aborts initialisation. No port is
                ' opened and no timer runs.
                If udpip = "" Or udpport = "" Then
                    settings.Show()
                    settings.BringToFront()
                    settingsvalid = False
                    Exit Sub
                ElseIf udpip <> "" And udpport <> "" Then
                    lblUDPinfo.Text = udpip & ":" & udpport
                End If

                writeDebug("Form1-initForm(): UDP-OUT Settings: IP=" & udpip & " Port=" & udpport, 0)

            Else

                udpip = ""
                udpport = ""
                ' With UDP off, empty UDP values still count as valid settings.
                settingsvalid = True

                'set UDP-LED to gray
                lblUDPinfo.Text = "---"
                LEDUDP.BackColor = System.Drawing.Color.Gray
                lblUDPinfo.ForeColor = System.Drawing.Color.Gray
                lblUDP.ForeColor = System.Drawing.Color.Gray

            End If

            ' get comport-settings
            comport = GetSetting(appname, "General", "COMPort", "")
            portspeed = GetSetting(appname, "General", "PortSpeed", "")

            If portspeed = "" Then portspeed = "115200"

            writeDebug("Form1-initForm(): Serial COM-Port Settings=" & comport, 0)

            ' An empty port name opens the settings and aborts initialisation, as above.
            If comport = "" Then

                writeDebug("Form1-initForm(): COM-Port empty, open settings", 0)
                settings.Show()
                settings.BringToFront()
                settingsvalid = False
                Exit Sub
            ElseIf comport = "DEMO-COM" Then

                writeDebug("Form1-initForm(): COM-Port is DEMO-COM. Set demomode to true", 0)

                demoMode = True

                Try

                    ' An empty or unparsable DemoPower falls back to 100 W. CDbl parses with the
                    ' current culture.
                    If GetSetting(appname, "General", "DemoPower", "") = "" Then
                        demopower = 100
                    Else
                        demopower = CDbl(GetSetting(appname, "General", "DemoPower", ""))
                    End If

                    writeDebug("Form1-initForm(): Demo power=" & demopower, 0)

                Catch ex As Exception
                    demopower = 100
                End Try

                Try

                    If GetSetting(appname, "General", "DemoSWR", "") = "" Then
                        demoswr = 1.3
                    Else
                        demoswr = CDbl(GetSetting(appname, "General", "DemoSWR", ""))
                    End If

                    writeDebug("Form1-initForm(): Demo swr=" & demoswr, 0)

                Catch ex As Exception
                    demoswr = 1.3
                End Try

                If GetSetting(appname, "General", "DemoMOD", "") = "" Then
                    demomodulation = "Carrier"
                Else
                    demomodulation = GetSetting(appname, "General", "DemoMOD", "")
                End If

                writeDebug("Form1-initForm(): Demo modulation=" & demomodulation, 0)

            Else
                demoMode = False
            End If

            'Set COM-Port to Label
            lblCOMPort.Text = comport

            ' Any value other than "1" means a fixed scale. An empty or non-numeric PowerScale
            ' falls back to 100 W.
            If GetSetting(appname, "General", "PowerScaleAuto", "") <> "1" Then

                writeDebug("Form1-initForm(): autoScale for bargraph disabled", 0)

                useAutoScale = False

                If GetSetting(appname, "General", "PowerScale", "") = "" Then
                    bargraphpowerscale = 100
                Else
                    Try
                        bargraphpowerscale = CDbl(GetSetting(appname, "General", "PowerScale", ""))
                    Catch ex As Exception
                        bargraphpowerscale = 100
                    End Try
                End If

                lblBargraphScale.Text = bargraphpowerscale & " W"

            Else

                writeDebug("Form1-initForm(): autoScale for bargraph enabled", 0)

                useAutoScale = True
                lblBargraphScale.Text = "Auto"

            End If

            'reset scaling of bargraph
            pnLevel.Width = 0

            writeDebug("Form1-initForm(): Bargraph scale=" & bargraphpowerscale, 0)

            'set current peakvalue to zero
            peakpower = 0

            'reset peaklabel
            lblPeak.Text = "---"

            'if we arrive here, we have at least valid COMPort-settings. UDP-Settings are not checked, casue they may be intentionally empty
            settingsvalid = True
            writeDebug("Form1-initForm(): All settings valid :-)", 0)

            If udpactivated = True Then 'if  UDP-Out is disabled, we do not need to check UDP-Settings
                ' A malformed IP or a non-numeric port throws here, before the serial port is
                ' opened, and ends in the message box below. CInt also normalises the port, for
                ' example " 05" becomes "5".
                udpipAddress = IPAddress.Parse(udpip)
                udpport = CStr(CInt(udpport))
            End If

            writeDebug("Form1-initForm(): checking if COM-Port is already open, try to close", 0)

            'check if serialPort is already open and close it if so
            If serialPort.IsOpen Then
                serialPort.Close()
                Thread.Sleep(100)
            End If

            writeDebug("Form1-initForm(): COM-Port open=" & serialPort.IsOpen, 0)

            'check for a newer software version
            'MUST BE HERE, just before open COM-Port and udp-connect
            If settingsvalid = True AndAlso fromSetup = False Then
                writeDebug("Form1-initForm(): checking new software version", 0)
                updater.checkVersion()
            End If

            'check if settings for reset swr after tx
            ResetSWRAfterTX = If(GetSetting(appname, "General", "ResetSWR", "") = "1", True, False)

            If demoMode = True Then

                lblDemoTX.Visible = True
                pbDemoTX.Visible = True

                If debug Then writeDebug("Form1-initForm(): Demomode, set COM-state to true and start demo-timer", 0)

                mySerialCOM.SerialComm = True
                TimerDemoData.Start()
                ' Only demo mode sets the alarm threshold here.
                swrAlarm = 2.5

                If udpactivated Then

                    'direct udp-connect and exit sub
                    '###################### udp-connect for demomode
                    writeDebug("Form1-initForm(): Demomode, UDP connect", 0)
                    UDPSend.connect(udpipAddress, udpport)

                End If
            Else

                'open comport and start timer for pull data
                writeDebug("Form1-initForm(): try to open COM port", 0)
                openCOMPort()

                lblDemoTX.Visible = False
                pbDemoTX.Visible = False
                TimerDemoData.Stop()

                If serialPort.IsOpen Then

                    writeDebug("Form1-initForm(): COM-Port is open, sending 'P'", 0)
                    ' Polling once right away means a reply can arrive before the first sendTimer
                    ' tick, 150 ms later.
                    serialPort.Write("P")

                    writeDebug("Form1-initForm(): setCOMState=true", 0)
                    mySerialCOM.SerialComm = True

                    ' Restarting resets the tick phase after a re-init.
                    If SendTimer.Enabled = True Then
                        SendTimer.Stop()
                        SendTimer.Start()
                    Else
                        SendTimer.Start()
                    End If

                    writeDebug("Form1-initForm(): COM-Port open. Starting send timer. Tick=" & sendTimer.Interval & " ms", 0)

                    If udpactivated = True Then
                        'and connect upd
                        '###################### udp-connect for serial
                        writeDebug("Form1-initForm(): call UDP connect", 0)
                        UDPSend.connect(udpipAddress, udpport)

                    End If
                Else

                    'comport not open, so diable corresponding states
                    writeDebug("Form1-initForm(): COM-Port NOT open. Set COM-state and UDP-state to false", 0)
                    ' Both LEDs go red. The port stays closed until Reinitialize or a settings
                    ' change calls initForm again.
                    mySerialCOM.SerialComm = False
                    myUDP.UDPComm = False

                End If
            End If

            CheckDonationKey()

        Catch ex As Exception
            MsgBox("Exception initForm. ex=" & ex.Message)
            writeDebug("Form1 initForm() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    Private Sub styleMenu()

        MenuStrip1.BackColor = System.Drawing.Color.Black
        MenuStrip1.ForeColor = System.Drawing.Color.White

        For Each item As ToolStripItem In MenuStrip1.Items()

            If TypeOf item Is ToolStripMenuItem Then

                Dim menuItem As ToolStripMenuItem = CType(item, ToolStripMenuItem)
                menuItem.BackColor = Color.Black
                menuItem.ForeColor = Color.White

            End If

        Next

    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        RepositionControls()
    End Sub

    'Subs for set the LEDs for tx, comstate and udpstate
    Public Sub setCOMState(state As Boolean)
        Try


            If state = True Then

                LEDCOM.BackColor = System.Drawing.Color.LimeGreen
                lblCOMPort.ForeColor = System.Drawing.Color.Aqua
                lblCOM.ForeColor = System.Drawing.Color.Aqua

            Else

                'the goal is: if comstate false then also udp false and lp disabled, colors reddish etc
                'but we have to respect if the user has enabled the udp-out in the form
                'serialComm is set false in the intiform-sub if com-port is not open (when app is launched)

                writeDebug("Form1-setCOMState() to " & state, 0)

                LEDCOM.BackColor = System.Drawing.Color.Red
                lblCOMPort.ForeColor = System.Drawing.Color.Red
                lblCOM.ForeColor = System.Drawing.Color.Red

                If udpactivated = True Then
                    myUDP.UDPComm = False
                End If

                ' A lost connection always restores a minimized window. It comes to the front only
                ' when the settings window is not open.
                Me.WindowState = FormWindowState.Normal
                If settings.Visible = False And settings.WindowState <> FormWindowState.Minimized Then Me.BringToFront()

            End If

        Catch ex As Exception
            MsgBox("Exception setCOMState. ex=" & ex.Message)
            writeDebug("Form1 setCOMstate() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    Public Sub setUDPState(state As Boolean)

        Try

            If state = True Then

                writeDebug("form1 - setUDPState to true", 0)

                LEDUDP.BackColor = System.Drawing.Color.LimeGreen
                lblUDPinfo.ForeColor = System.Drawing.Color.Aqua
                lblUDP.ForeColor = System.Drawing.Color.Aqua

                ' While UDP is up, the fade timer drives the LED colour instead of a fixed green.
                If TimerUDPSendLED.Enabled = False Then TimerUDPSendLED.Start()
                'Timer udp-sendled-fader enable
            Else

                writeDebug("Form1-setUDPState() to " & state, 0)

                'stop timer
                TimerUDPSendLED.Stop()

                ' the goal is: if comstate false then also udp false, udp-state led reset etc
                LEDUDP.BackColor = System.Drawing.Color.Red
                lblUDPinfo.ForeColor = System.Drawing.Color.Red
                lblUDP.ForeColor = System.Drawing.Color.Red

                Me.WindowState = FormWindowState.Normal
                If settings.Visible = False And settings.WindowState <> FormWindowState.Minimized Then Me.BringToFront()

            End If

        Catch ex As Exception
            MsgBox("Exception setUDPState. ex=" & ex.Message)
            writeDebug("Form1 setUDPState() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub


    Private Sub openCOMPort()

        writeDebug("Form1-openCOMPort()", 0)

        Try

            If demoMode = True Then Exit Sub

            writeDebug("Form1-openCOMPort(): create serialPort", 0)

            ' Assigning a new instance to a WithEvents field moves the DataReceived handler onto
            ' it, so the handler always follows the current port object.
            serialPort = New SerialPort With {
            .PortName = comport,
            .BaudRate = CInt(portspeed),
            .Parity = Parity.None,
            .DataBits = 8,
            .StopBits = StopBits.One,
            .ReadTimeout = 5000,
            .WriteTimeout = 5000
        }

            ' Open the serial port
            If serialPort.IsOpen = False Then

                writeDebug("Form1-openCOMPort(): serialPort not open, try to open", 0)

                ' A missing port is turned into an IOException so it lands in the IOException
                ' handler below, just like a port that disappears.
                If SerialPort.GetPortNames.Contains(comport) = False Then Throw New IO.IOException("The COM-port is not available") 'this throws an IO-exception where we can catch it below
                serialPort.Open()
            End If

            writeDebug("Form1-openCOMPort(): serialPort is open=" & serialPort.IsOpen, 0)

        Catch ex As UnauthorizedAccessException
            'Access denied to the serial port. This may be because another program is using it
            'do nothing, as the COM-LED on gui will be red
            writeDebug("Form1-openCOMPort(): UnauthorizedAccessException! COM-Port maybe in use. ex=" & ex.Message, 0)
        Catch ex As IO.IOException
            'serial port is gone. do nothing, as the COM-LED on gui will be red
            writeDebug("Form1-openCOMPort(): IOException! COM-Port not available. ex=" & ex.Message, 0)
        Catch ex As Exception
            writeDebug("Form1-openCOMPort(): Exception! ex=" & ex.Message, 0)
        Finally

            ' This Finally block always runs, even after a successful Open, so both states end up
            ' False here. initForm sets SerialComm back to True only after it sees the port open,
            ' so any other caller must do the same.
            mySerialCOM.SerialComm = False
            myUDP.UDPComm = False

        End Try


    End Sub

    'we need to get out of the datareceived thread (it freezes if doing rougchly node things). so here just read the buffer and juimp into the invoke sub to maniulate the labels
    Private Sub serialPort_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles serialPort.DataReceived

        ' Declare a variable to hold any incoming data in the scope of the DataReceived event.
        Thread.Sleep(20)
        ' This runs on a thread-pool thread. The 20 ms pause lets more of the reply arrive before
        ' ReadExisting. A line that is still split fails the checks in parseString and is dropped,
        ' not joined.
        Try
            Dim SerialIn As String = serialPort.ReadExisting()
            ' Invoke blocks this thread until parseString has finished on the UI thread, so readings
            ' are handled one at a time.
            Me.Invoke(Sub() parseString(SerialIn))
        Catch ex As Exception
            ' The port or the form was closed during the pause (re-init, unplugged device, exit).
            ' Nothing handles an exception on this thread, so the reading is dropped here.
        End Try

    End Sub

    'this sub is invoked from datarechieve event
    Private Sub parseString(txt As Object)

        Dim arr As String()
        Dim power As Double
        Dim swr As Double
        Dim z As Double
        Dim phase As Double
        Dim highswr As Short
        Dim dbm As Double
        Dim alarmnumber As Double
        Dim reflectedpower As Double
        Dim resistance As Double
        Dim reactance As Double

        Try

            ' txt is an Object and is late bound here. Every ";" is removed below, not only the
            ' leading one.
            If txt = "" Then Exit Sub 'obeserved a strange, empty sentence
            If txt.chars(0) <> ";" Then Exit Sub

            'reformat the String. trim back space, formfeed, chars
            txt = Replace(txt, ";", "")

        Catch ex As Exception
            writeDebug("Form1: parseString() Exception! ex=" & ex.Message & " txt=" & txt, 0)
        End Try

        'The received serial data is separated by commas 0018.70, 049.7, 039.6, 5, CALL, 2,5, 24.4 1.28

        arr = Split(txt, ",")

        Try
            'and check if array has 9 items
            If arr.Length = 9 Then

                'if last item has not 4 digits then also exit
                If arr(8).Length() <> 4 Then Exit Sub

                'and first item must have 7 characters
                If arr(0).Length <> 7 Then Exit Sub

                ' if we arrive here then we assume: data was really received and so dataRcv must be true
                'seriablDataReceived is false if no data is received from serial port. a timer checks this and set it true for every runnung tick
                serialDataReceived = True

                lastreceive = DateTime.Now
                ' The watchdog stops itself after a timeout, and the next valid reading starts it
                ' again.
                If TimerSerialWatchDog.Enabled = False Then TimerSerialWatchDog.Start()

                'set forward label
                power = Math.Round(Double.Parse(arr(0), System.Globalization.CultureInfo.InvariantCulture), 2) 'do not format to 2 digits, becaue then width of the bargraph is wrong (2,3 cannot be devided by value)

                'set SWR label

                'if the caller set to reset swr = 0 after tx off, then swr must be reset to 0 if forward is 0, so do it here
                ' and if reset-swr-setting is set to 0 and foward is 0, then just display the last (valid) swr value instead of 1
                'some LP-100A units with older firmware show SWR spikes when switching between receive and transmit,
                'so the last valid swr reading is kept instead of 1

                swr = Double.Parse(arr(8), System.Globalization.CultureInfo.InvariantCulture)

                ' Only values above 1 are kept, so an idle 1.00 reading does not overwrite the SWR
                ' of the last transmission.
                If swr > 1 Then lastswr = swr

                'Adding the peak labels

                If power > peakpower Then
                    peakpower = power
                    lblPeak.text = peakpower.tostring("F2") & " W"
                End If

                reflectedpower = Math.Round(helper.getReflectedPower(power, swr), 2) ' sometimes data is misssing in LP's data-string. so check for power >0 not for arr(2)

                ' A non-numeric alarm field throws, and the catch below then sets both states to
                ' False.
                alarmnumber = helper.setAlarmLabel(CInt(arr(3)))
                ' The alarm uses the SWR as received, before the idle branch below replaces it
                ' with 0 or lastswr. highswr carries the alarm flag (1 or 0) into the XML packet.
                If swr > swrAlarm Then
                    raiseAlarm(True)
                    highswr = 1
                Else
                    raiseAlarm(False)
                    highswr = 0
                End If

                helper.drawLevelMeter(power)

                ' Idle is detected only when power is 0, SWR is exactly 1 and reflected power is
                ' 0. In this branch z is never parsed and stays 0, so Z is shown as 0.0 and R and
                ' X are computed from zeros.
                If power = 0 And swr = 1 And reflectedpower = 0 Then
                    'if swr set to zero it we lose the last swr reading.

                    phase = 0.0
                    dbm = 0.0

                    If ResetSWRAfterTX Then
                        swr = 0
                    Else
                        'reset last valuable swr
                        swr = lastswr
                    End If

                    RichTextBox1.Text = "power and refpower 0, settting last swr=" & lastswr & vbNewLine
                    RichTextBox1.ScrollToCaret()

                    'and also reset the peak-value (set to label to show when tx is off)
                    If peakpower > 0 Then
                        lblPeak.Text = peakpower.ToString("F2") & " W"
                        peakhold = peakpower

                    End If
                    peakpower = 0.0

                Else
                    z = Double.Parse(arr(1), System.Globalization.CultureInfo.InvariantCulture)

                    ' A bad phase or dBm field falls back to 0 instead of dropping the whole
                    ' reading.
                    Try
                        phase = Double.Parse(arr(2), System.Globalization.CultureInfo.InvariantCulture)
                    Catch ex As Exception
                        phase = 0.0
                    End Try

                    Try
                        dbm = Double.Parse(arr(7), System.Globalization.CultureInfo.InvariantCulture)
                    Catch ex As Exception
                        dbm = 0.0
                    End Try

                End If

                resistance = helper.getR(swr, phase, z)
                lblR.Text = resistance.ToString("F1")

                reactance = helper.getX(z, phase)
                lblX.Text = reactance.ToString("F1")

                'R and X are calculated here and not read from the data-string forwarded by the LP-100A unit
                'LP100A datastring:
                ' F(1) = Pf (float) Forward power in Watts,
                ' F(2) = z (float)  impedance
                ' F(3) = i (float)  current coefficient
                ' F(4) = Alarm status (integer)
                ' F(5) = Callsign (character array)
                ' F(6) = thigh (float) volts coefficient of reflex coeficient, high tone offset (sNe = 50.4)
                ' F(7) = tlow (integer) volts coefficient of reflex coeficient, low tone offset
                ' F(8) = Pdbm (float) forward power in dbm
                ' F(9) = VSWR

                LblPower.Text = power.ToString("F2")
                lblref.Text = reflectedpower.ToString("F2")
                lblSWR.Text = swr.ToString("F2")
                lblZ.Text = z.ToString("F1")
                lblPhase.Text = phase.ToString("F1")
                lbldbm.Text = dbm.ToString("F1")

                pnSpacerFWD.Width = calcPnWidth(LblPower)
                pnSpacerREF.Width = calcPnWidth(lblref)
                pnSpacerSWR.Width = calcPnWidth(lblSWR)

                'send data if udpactivated = true
                If udpactivated = True Then
                    'udp send string must be like bnagraph.xml-string of Thetis
                    UDPSend.sendTxt(helper.getXMLString(power, reflectedpower, swr, z, phase, dbm, highswr, peakhold, alarmnumber, resistance, reactance))
                End If

            End If

        Catch ex As Exception
            ' Any parse failure turns both LEDs red. SerialComm comes back on the next sendTimer
            ' tick while serialDataReceived is still True.
            writeDebug("Form1-parseString(): Exception! txt=" & txt & " ex=" & ex.Message, 0)
            mySerialCOM.SerialComm = False
            myUDP.UDPComm = False
        End Try

    End Sub

    ''' <summary>
    ''' This polls the meter every 150 ms. In demo mode it does nothing, because TimerDemoData
    ''' supplies the readings.
    ''' </summary>
    Private Sub sendTimer_Tick(sender As Object, e As EventArgs) Handles sendTimer.Tick
        Try
            If demoMode = False Then
                If serialPort.IsOpen Then

                    'ask for new data from LP100A
                    serialPort.Write("P")

                    ' serialDataReceived is cleared only by initForm and the watchdog, never per
                    ' tick. So this branch is taken before the first valid reading or after a
                    ' watchdog timeout.
                    If serialDataReceived = False Then

                        ' no data was received within the previous tick from LP-100A, so turn off the COM-State
                        ' regardless what the serialDataReceived is set from serialPort_DataReceived

                        writeDebug("Form1-sendTimer(): serialDataReceived is false! setCOMState to false", 0)

                        mySerialCOM.SerialComm = False
                        If udpactivated Then myUDP.UDPComm = False

                    Else

                        mySerialCOM.SerialComm = True

                    End If

                Else

                    writeDebug("Form1-sendTimer(): serialPort is NOT open", 0)

                    mySerialCOM.SerialComm = False
                    myUDP.UDPComm = False

                End If

            End If

        Catch ex As Exception
            MsgBox("Exception in sendTimer. ex=" & ex.Message)
            writeDebug("Form1 sendTimer() Exception. ex=" & ex.Message, 0)
        End Try


    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        sendTimer.Stop()
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        Me.TopMost = True
    End Sub

    Private Sub ToolStripMenuSetup_Click(sender As Object, e As EventArgs) Handles ToolStripMenuSetup.Click
        settings.Show()
        settings.BringToFront()
    End Sub

    Private Sub pbMode_Click(sender As Object, e As EventArgs) Handles pbMode.Click
        If demoMode = False Then
            Try
                ' These are single-letter meter commands. They are skipped in demo mode or when
                ' the port is closed, and write errors are ignored.
                If serialPort.IsOpen Then
                    serialPort.Write("M")
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub pbPeakAvgTune_Click(sender As Object, e As EventArgs) Handles pbPeakAvgTune.Click
        If demoMode = False Then
            Try
                If serialPort.IsOpen Then
                    serialPort.Write("F")
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub ToolStripMenuOnTop_Click(sender As Object, e As EventArgs) Handles ToolStripMenuOnTop.Click
        If Me.TopMost = True Then
            ' An empty value means off, because initForm only tests for "1".
            SaveSetting(appname, "General", "TempOnTop", "")
            Me.TopMost = False
            ToolStripMenuOnTop.BackColor = System.Drawing.Color.Black
        Else
            SaveSetting(appname, "General", "TempOnTop", "1")
            Me.TopMost = True
            Me.BringToFront()
            ToolStripMenuOnTop.BackColor = System.Drawing.Color.CadetBlue
        End If
    End Sub

    'fade the UDP-LED between green and black while data is sent
    Private Sub TimerUDPSendLED_Tick(sender As Object, e As EventArgs) Handles TimerUDPSendLED.Tick

        Dim elapsed As Integer
        Dim alpha As Double
        Dim startColor As Color
        Dim endColor As Color
        Dim currentColor As Color

        ' counterTimer advances by TimerInterval per tick, not by real time. One 800-unit cycle is
        ' 16 ticks, which is 2.4 s at the 150 ms timer interval.
        counterTimer += TimerInterval
        elapsed = counterTimer Mod TotalDuration

        ' alpha rises from 0 to 1 over the first half of the cycle and falls back over the second
        ' half. For example, elapsed 600 gives (800 - 600) / 400 = 0.5.
        If elapsed <= FadeDuration Then
            alpha = Math.Min(elapsed / FadeDuration, 1)
        Else
            alpha = Math.Min((TotalDuration - elapsed) / FadeDuration, 1)
        End If

        startColor = Color.LimeGreen
        endColor = Color.Black
        currentColor = interPolateColor(startColor, endColor, alpha)

        LEDUDP.BackColor = currentColor

        If counterTimer >= TotalDuration Then
            counterTimer = 0
        End If

    End Sub

    Public Function interPolateColor(firstcolor As Color, secondcolor As Color, alpha As Double) As Color

        ' The clamp keeps each channel within 0..255 so Convert.ToByte cannot overflow. For
        ' example, LimeGreen to Black at 0.5 gives (25, 102, 25), because ToByte rounds 102.5 to
        ' even.
        alpha = Math.Max(0, Math.Min(1, alpha))

        Dim red As Double = (1 - alpha) * firstcolor.R + alpha * secondcolor.R
        Dim blue As Double = (1 - alpha) * firstcolor.B + alpha * secondcolor.B
        Dim green As Double = (1 - alpha) * firstcolor.G + alpha * secondcolor.G

        Return Color.FromArgb(255, Convert.ToByte(red), Convert.ToByte(green), Convert.ToByte(blue))

    End Function

    Public Sub RestorePosition(frm As Form, appn As String)

        writeDebug("Form1-RestorePosition(): form=" & frm.Name, 0)

        Try

            ' The defaults are the current bounds, so the first run keeps the designer position. A
            ' non-numeric stored value throws and skips the whole restore, including TopMost.
            frm.SetBounds(CInt(GetSetting(appn, "Geometry", "Left", CStr(frm.RestoreBounds.Left))),
                          CInt(GetSetting(appn, "Geometry", "Top", CStr(frm.RestoreBounds.Top))),
                          CInt(GetSetting(appn, "Geometry", "Width", CStr(frm.RestoreBounds.Width))),
                          CInt(GetSetting(appn, "Geometry", "Height", CStr(frm.RestoreBounds.Height))))

            frm.WindowState = CType(GetSetting(appn, "Geometry", "WindowState", CStr(CInt(frm.WindowState))), FormWindowState)

            ' For Form1, initForm later sets TopMost from TempOnTop, which overrides this value.
            If GetSetting(appn, "Geometry", "OnTop", "") = "True" Then
                frm.TopMost = True
            Else
                frm.TopMost = False
            End If

        Catch ex As Exception
            writeDebug("Form1 RestorePosition() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    Public Sub SavePosition(frm As Form, app_name As String)

        writeDebug("Form1-savePosition(): form=" & frm.Name, 0)

        Try

            SaveSetting(app_name, "Geometry", "WindowState", CStr(CInt(frm.WindowState)))
            SaveSetting(app_name, "Geometry", "OnTop", CStr(Me.TopMost))

            ' A minimized or maximized window stores its RestoreBounds, so the next start gets the
            ' normal size and place.
            If frm.WindowState = FormWindowState.Normal Then
                SaveSetting(app_name, "Geometry", "Left", CStr(frm.Left))
                SaveSetting(app_name, "Geometry", "Top", CStr(frm.Top))
                SaveSetting(app_name, "Geometry", "Width", CStr(frm.Width))
                SaveSetting(app_name, "Geometry", "Height", CStr(frm.Height))
            Else
                SaveSetting(app_name, "Geometry", "Left", CStr(frm.RestoreBounds.Left))
                SaveSetting(app_name, "Geometry", "Top", CStr(frm.RestoreBounds.Top))
                SaveSetting(app_name, "Geometry", "Width", CStr(frm.RestoreBounds.Width))
                SaveSetting(app_name, "Geometry", "Height", CStr(frm.RestoreBounds.Height))
            End If

        Catch ex As Exception
            writeDebug("Form1 SavePosition() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        SavePosition(Me, appname)
        ' Mono does not add the tray icon to components, so it is not disposed with the form and
        ' its finalizer fails at exit.
        tray.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        sendTimer.Stop()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        sendTimer.Start()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Saving the settings sets fromSetup, which would keep Reinitialize from checking for updates.
        fromSetup = False
        initForm()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        about.Show()
        about.BringToFront()
    End Sub

    Private Sub tray_MouseClick(sender As Object, e As MouseEventArgs) Handles tray.MouseClick

        Try

            If e.Button = MouseButtons.Right Then

                trayform.Show()
                trayform.BringToFront()
                trayform.Activate()
                ' The size is set after Show, leaving the tray form a 1x1 window.
                trayform.Width = 1
                trayform.Height = 1

            Else

                ' A left click restores the main window from the tray.
                Thread.Sleep(20)
                MyBase.Show()
                Me.WindowState = FormWindowState.Normal
                Me.BringToFront()
                Me.Activate()

            End If

        Catch ex As Exception
            writeDebug("Form1 tray MouseClick() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    Private Sub TimerSerialWatchDog_Tick(sender As Object, e As EventArgs) Handles TimerSerialWatchDog.Tick

        Try

            If demoMode = False Then

                ' CInt rounds the elapsed seconds, so 3.4 s counts as 3 and does not trip, while
                ' 3.6 s counts as 4 and does. With the 2000 ms interval, detection takes roughly 4
                ' to 6 seconds.
                If CInt((DateTime.Now - lastreceive).TotalSeconds) > 3 Then

                    writeDebug("Form1: SerialWatchDogTimer elapsed. serialDataReceived=> false. SetCOMState to false", 0)

                    serialDataReceived = False
                    mySerialCOM.SerialComm = False
                    myUDP.UDPComm = False

                    ' A lost meter restores a minimized window so the red LED is seen.
                    Me.WindowState = FormWindowState.Normal
                    Me.BringToFront()

                    TimerSerialWatchDog.Stop()

                End If

            End If

        Catch ex As Exception
            MsgBox("Exception in TimerSerialWatchDog. ex=" & ex.Message)
            writeDebug("Form1 TimerSerialWatchDog() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    'serial port datareceived event
    'used by the datareceived event which therefore fires every time new data is read from buffer
    ' >>> start the whole communication process (write to serialport -> receive data -> call parseString, send string to UDP
    'summary: this is why the thing works here:
    'this event is triggered when there is data in the serial buffer. when the timer or the underlying pc powerd off, for example, it
    'stops and so the serial buffer is empty (no data more). in sendTimer_tick, serialport.write ("p") triggers this event because new data is written in
    'the serial buffer and depends on the time when this event is triggered when serial data is already in buffer and ready to read
    'but data is read from a fresh buffer
    ' >>> the serialdataReceived (true/false)  flag determined if data was in the buffer when event was triggered
    ' so if checks if app is running or hangs or power off on LP100A, be it, the serialdatareceived tells you

    'for the demo mode, the tick just executes the parsestring with demo data (tx or rx)
    Private Sub TimerDemoData_Tick(sender As Object, e As EventArgs) Handles TimerDemoData.Tick

        Dim demoPWR As String
        Dim demoSWRS As String
        Dim demoPC As Double

        ' For "SSB", power is a random value between 0 and demopower on each tick. Any other
        ' modulation sends the fixed demo power.
        If demomodulation = "SSB" Then
            demoPC = GetRandomDouble(0, demopower)
        Else
            demoPC = demopower
        End If

        ' The "0000.00" format gives the 7 characters that parseString requires, for example 100
        ' becomes "0100.00". This holds up to 9999.99 W.
        demoPWR = demoPC.ToString("0000.00", System.Globalization.CultureInfo.InvariantCulture)     'power
        demoSWRS = demoswr.ToString("F2", System.Globalization.CultureInfo.InvariantCulture)       '1.28     'swr

        Dim demoTXString As String = ";" & demoPWR & ",049.3,076.0,2,YOURCALL,2,1,59.9," & demoSWRS
        ' The RX string has power 0, SWR 1.00 and reflected power 0, so it takes the idle branch
        ' in parseString.
        Dim demorx As String = ";0000.00,049.3,076.0,2,YOURCALL,2,1,0.0,1.00"

        If demoTX = True Then
            parseString(demoTXString)

        Else

            parseString(demorx)
        End If

    End Sub

    Private Sub pbDemoTX_Click(sender As Object, e As EventArgs) Handles pbDemoTX.Click
        If demoTX = False Then
            pbDemoTX.BackColor = Color.Red
            demoTX = True
        Else
            pbDemoTX.BackColor = Color.Transparent
            demoTX = False
        End If

    End Sub

    Public Sub setSubwayFontToLables()
        Try

            lblCOM.Font = CustomFont.GetInstance(10, FontStyle.Regular, "Subway")
            Label2.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            Label3.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            Label4.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            lblUDP.Font = CustomFont.GetInstance(10, FontStyle.Regular, "Subway")
            Label8.Font = CustomFont.GetInstance(9, FontStyle.Regular, "Subway")
            Label9.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            Label10.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            Label11.Font = CustomFont.GetInstance(9, FontStyle.Regular, "Subway")
            Label12.Font = CustomFont.GetInstance(9, FontStyle.Regular, "Subway")
            Label13.Font = CustomFont.GetInstance(9, FontStyle.Regular, "Subway")
            Label6.Font = CustomFont.GetInstance(9, FontStyle.Regular, "Subway")
            LblPower.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            lblSWR.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            lblZ.Font = CustomFont.GetInstance(11, FontStyle.Regular, "Subway")
            lblPhase.Font = CustomFont.GetInstance(11, FontStyle.Regular, "Subway")
            lbldbm.Font = CustomFont.GetInstance(11, FontStyle.Regular, "Subway")
            lblCOMPort.Font = CustomFont.GetInstance(11, FontStyle.Regular, "Subway")
            lblUDPinfo.Font = CustomFont.GetInstance(11, FontStyle.Regular, "Subway")
            lblref.Font = CustomFont.GetInstance(12, FontStyle.Regular, "Subway")
            lblX.Font = CustomFont.GetInstance(11, FontStyle.Regular, "Subway")
            lblR.Font = CustomFont.GetInstance(11, FontStyle.Regular, "Subway")
            LblCallsign.Font = CustomFont.GetInstance(12, FontStyle.Italic, "Subway")

        Catch ex As Exception
            writeDebug("Form1 setSubwayFontToLables() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    'use a label and determine the start positions of it
    Public Sub setPositionSpacerPanels(pnl As Panel, lbl As Label)

        Try

            Dim lblPnPos(1) As Short
            lblPnPos = getPnPos(lbl)

            pnl.Left = lblPnPos(0)
            pnl.Top = lblPnPos(1)
            pnl.BackColor = Color.Teal

        Catch ex As Exception
            writeDebug("Form1 setPositionSpacerPanels() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub
    'return as object a short array of size 2. 0 = pointX, 1 = pointY
    Public Function getPnPos(lbl As Label)

        Dim lblPnPos(1) As Short

        Try

            ' The spacer starts 5 px right of the label and 6 px above its bottom edge. For
            ' example, Label2 at (5,36), sized 45x20, gives (55, 50).
            lblPnPos(0) = lbl.Left + lbl.Width + 5
            lblPnPos(1) = lbl.Top + lbl.Height - 6

            Return lblPnPos

        Catch ex As Exception
            Return lblPnPos
        End Try

    End Function

    Public Function calcPnWidth(lbl As Label)
        'calculate the pn-streach width bases on the lenght of the label to it's right

        Dim txt As String = lbl.Text
        ' The spacer shrinks by 11 px per character of the value. For example, "100.00" gives 115
        ' - 66 = 49 px and "1000.00" gives 38 px.
        Dim pnWidth As Short = 115 - (11 * txt.Length)

        Return pnWidth

    End Function

    Private Sub pbAlarm_Click(sender As Object, e As EventArgs) Handles pbAlarm.Click
        If demoMode = False Then
            Try
                If serialPort.IsOpen Then
                    ' The label blink runs for about 1.25 s: it toggles 4 times at 250 ms and is
                    ' then reset to white.
                    TimerAlarmChange.Start()
                    serialPort.Write("A")
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' The whole form background serves as the SWR alarm. False returns it to black.
    ''' </summary>
    Private Sub raiseAlarm(state As Object)

        If state Then

            If debug = True Then writeDebug("Form1-raiseAlrm(): state=" & state, 0)

            Me.BackColor = Color.Red

        Else

            Me.BackColor = Color.Black

        End If

    End Sub

    Private Sub TimerAlarmChange_Tick(sender As Object, e As EventArgs) Handles TimerAlarmChange.Tick
        timerticks += 1
        ' Ticks 1 to 4 toggle the colour. The fifth tick ends the blink on white, so the label
        ' never stays black.
        If timerticks < 5 Then
            If LblSWRAlarm.ForeColor = Color.White Then
                LblSWRAlarm.ForeColor = Color.Black
            Else
                LblSWRAlarm.ForeColor = Color.White
            End If
        Else
            LblSWRAlarm.ForeColor = Color.White
            TimerAlarmChange.Stop()
            timerticks = 0
        End If

    End Sub

    Public Sub RepositionControls()

        Try

            ' PNs
            pnlNotice.Width = Me.Width
            pnlNotice.Height = Me.Height

            ' The offsets use the outer window size, including the border, and are tuned to it.
            Dim shortw As Short = Me.Width
            Dim shorth As Short = Me.Height

            lblPeakAvgTune.Left = shortw - lblPeakAvgTune.Width - 16
            LblMode.Left = shortw - LblMode.Width - 37
            LblSWRAlarm.Left = shortw - LblSWRAlarm.Width - 22
            lblDemoTX.Left = shortw - lblDemoTX.Width - 80

            pbPeakAvgTune.Left = shortw - pbPeakAvgTune.Width - 40
            pbMode.Left = shortw - pbMode.Width - 40
            pbAlarm.Left = shortw - pbAlarm.Width - 40
            pbDemoTX.Left = shortw - pbDemoTX.Width - 90

            lblCOM.Top = shorth - lblCOM.Height - 61
            lblUDP.Top = shorth - lblUDP.Height - 39
            lblCOMPort.Top = shorth - lblCOMPort.Height - 61
            lblUDPinfo.Top = shorth - lblUDPinfo.Height - 39

            'LEDs
            Try

                ' Resize can fire before addRoundedLEDs has created the LEDs.
                If LEDCOM IsNot Nothing And LEDUDP IsNot Nothing Then
                    LEDCOM.Top = shorth - 79
                    LEDUDP.Top = shorth - 57
                End If


            Catch ex As Exception

            End Try

        Catch ex As Exception
            MsgBox("Exception reposition. ex= " & ex.Message)
        End Try


    End Sub


    'add fancy led indicators to the form
    Private Sub addRoundedLEDs()
        Try

            Dim formHeight As Short
            formHeight = Me.Height

            LEDCOM = New RoundedLabel()
            LEDCOM.Text = ""
            LEDCOM.BackColor = Color.Red
            LEDCOM.ForeColor = Color.Red
            LEDCOM.Font = New Font("Arial", 12, FontStyle.Bold)
            LEDCOM.Size = New Size(15, 15)
            LEDCOM.AutoSize = False
            ' The LEDs are placed from the height at creation time. RepositionControls moves them
            ' after any resize.
            LEDCOM.Location = New Point(117, formHeight - 81)
            LEDCOM.Name = "roundedLabel"
            Me.Controls.Add(LEDCOM)

            LEDUDP = New RoundedLabel()
            LEDUDP.Text = ""
            LEDUDP.BackColor = Color.Red
            LEDUDP.ForeColor = Color.Red
            LEDUDP.Font = New Font("Arial", 12, FontStyle.Bold)
            LEDUDP.Size = New Size(15, 15)
            LEDUDP.AutoSize = False
            LEDUDP.Location = New Point(117, formHeight - 60)
            LEDUDP.Name = "roundedLabel1"
            Me.Controls.Add(LEDUDP)

        Catch ex As Exception
            writeDebug("Form1 addRoundedLeds() Exception. ex=" & ex.Message, 0)
        End Try

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        pnlNotice.Visible = False
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Application.Exit()
    End Sub

    Private Sub lblBargraphScale_Click(sender As Object, e As EventArgs) Handles lblBargraphScale.Click
        settings.settingsfield = "tbScalePower"
        settings.Show()
        settings.BringToFront()
    End Sub

    Private Sub lblCOMPort_Click(sender As Object, e As EventArgs) Handles lblCOMPort.Click
        settings.settingsfield = "cbCOMPort"
        settings.Show()
        settings.BringToFront()
    End Sub

    Private Sub lblUDPinfo_Click(sender As Object, e As EventArgs) Handles lblUDPinfo.Click
        settings.settingsfield = "cbUDPIP"
        settings.Show()
        settings.BringToFront()
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        ' Clearing peakhold also makes the following UDP packets send a peak of 0.
        lblPeak.Text = "---"
        peakhold = 0
    End Sub

    Private Sub lblPeak_Click(sender As Object, e As EventArgs) Handles lblPeak.Click
        lblPeak.Text = "---"
        peakhold = 0
    End Sub


    Private Sub pbDonate_Click(sender As Object, e As EventArgs) Handles pbDonate.Click

        Dim urlToOpen As String = "https://www.paypal.com/donate/?business=DONATION_BUTTON_ID&no_recurring=0&item_name=LP100A-UDP-Bridge&currency_code=EUR"

        Try
            ' Open the URL in the default web browser
            Process.Start(New ProcessStartInfo(urlToOpen) With {.UseShellExecute = True})
        Catch ex As Exception
            ' Handle any exceptions, e.g., if the URL is invalid
            MessageBox.Show("Error opening URL: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
