' A settings dialog that reads the application's stored options with GetSetting into its controls
' and writes them back with SaveSetting. Load first fills the COM port and local IPv4 address
' lists, then restores the saved values so the saved selections can match list items. The dialog
' takes over the main form's topmost state while open and gives it back on close. Saving validates
' the UDP fields, stores every option, then closes the main form's serial port and calls its
' initForm with fromSetup set.
Imports System.IO.Ports
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

Public Class settings
    Inherits Form

    ''' <summary>
    ''' Main form's TopMost value captured at load, so FormClosing can give topmost back only if the
    ''' main form had it.
    ''' </summary>
    Private mainTopMost As Boolean
    ''' <summary>
    ''' Set by the caller before showing; when not empty, load focuses the control of that name,
    ''' searched through nested containers.
    ''' </summary>
    Public settingsfield As String

    Private Sub settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Populate COM-Ports
        Dim ports As List(Of String) = SerialPort.GetPortNames().ToList()
        ' The numeric compare puts COM10 after COM2, where a plain string sort would place it
        ' between COM1 and COM2.
        ports.Sort(AddressOf CompareComPorts)
        For Each port As String In ports
            cbCOMPort.Items.Add(port)
        Next
        ' Added after the sort, so the demo entry always sits at the end of the list.
        cbCOMPort.Items.Add("DEMO-COM")

        ' Populate local IPs
        PopulateLocalIPAddresses()

        ' Must follow list population, because SelectedItem only accepts values already in Items;
        ' a saved COM port that no longer exists leaves no selection.
        restoreSavedValues()

        Me.Text = Form1.appname + " - Settings"
        mainTopMost = Form1.TopMost
        ' The main form gives up topmost so this dialog, made topmost below, stays in front; it
        ' opens 50 pixels right of and 80 below the main form.
        Form1.TopMost = False
        Me.Left = Form1.Left + 50
        Me.Top = Form1.Top + 80
        Me.TopMost = True

        If settingsfield <> "" Then
            Try
                FocusControl(settingsfield)
            Catch ex As Exception
                MsgBox("call focuscontrol")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Each key is read with an empty default, so an empty string means never saved or saved as
    ''' cleared, and each control then gets a fallback.
    ''' </summary>
    Private Sub restoreSavedValues()
        Dim savedUDPIP As String = GetSetting(Form1.appname, "General", "UDPIP", "")
        Dim savedUDPPort As String = GetSetting(Form1.appname, "General", "UDPPort", "")
        Dim savedCOMPort As String = GetSetting(Form1.appname, "General", "COMPort", "")
        Dim savedMinimize As String = GetSetting(Form1.appname, "General", "Minimize", "")
        Dim savedUDPDisabled As String = GetSetting(Form1.appname, "General", "UDPDisabled", "")
        Dim savedDemoPower As String = GetSetting(Form1.appname, "General", "DemoPower", "")
        Dim savedDemoSWR As String = GetSetting(Form1.appname, "General", "DemoSWR", "")
        Dim savedDemoMOD As String = GetSetting(Form1.appname, "General", "DemoMOD", "")
        Dim savedDebug As String = GetSetting(Form1.appname, "General", "Debug", "")
        Dim savedPowerScale As String = GetSetting(Form1.appname, "General", "PowerScale", "")
        Dim savedPowerScaleAuto As String = GetSetting(Form1.appname, "General", "PowerScaleAuto", "")
        Dim savedPortSpeed As String = GetSetting(Form1.appname, "General", "PortSpeed", "")

        ' Loopback and port 9388 are filled in only when UDP is enabled; with UDP disabled the
        ' stored strings pass through unchanged.
        If savedUDPDisabled = "1" Then
            cbDisableUDP.Checked = True
        Else
            cbDisableUDP.Checked = False
            If savedUDPIP = "" Then savedUDPIP = "127.0.0.1"
            If savedUDPPort = "" Then savedUDPPort = "9388"
        End If

        If savedDebug = "1" Then
            cbDebug.Checked = True
        Else
            cbDebug.Checked = False
        End If

        cbCOMPort.SelectedItem = savedCOMPort

        ' A saved IP that is not a current local address is added as an item, otherwise the
        ' SelectedItem assignment would not take it.
        If Not cbUDPIP.Items.Contains(savedUDPIP) Then
            cbUDPIP.Items.Add(savedUDPIP)
        End If
        cbUDPIP.SelectedItem = savedUDPIP
        tbUDPPort.Text = savedUDPPort

        If savedDemoPower = "" Then savedDemoPower = "100"
        If savedDemoSWR = "" Then savedDemoSWR = 1.3
        If savedDemoMOD = "" Then
            cbDemoMOD.SelectedItem = "Carrier"
        Else
            cbDemoMOD.SelectedItem = savedDemoMOD
        End If

        ' Text that CDbl cannot parse, such as "abc", falls back to 100.
        Try
            tbDemoPower.Text = CDbl(savedDemoPower)
        Catch ex As Exception
            tbDemoPower.Text = 100
        End Try

        Try
            ' NumericUpDown throws when Value is outside Minimum and Maximum, so an out-of-range
            ' saved SWR also ends up at 1.3.
            numDemoSWR.Value = CDbl(savedDemoSWR)
        Catch ex As Exception
            numDemoSWR.Value = 1.3D
        End Try

        If savedMinimize = "1" Then
            cbMinimize.Checked = True
        Else
            cbMinimize.Checked = False
        End If

        ' A never-saved scale is empty, CDbl throws on it, and the box starts at 100.
        Try
            tbScalePower.Text = CDbl(savedPowerScale)
        Catch ex As Exception
            tbScalePower.Text = "100"
        End Try

        If savedPowerScaleAuto = "1" Then
            cbAutoscale.Checked = True
        Else
            cbAutoscale.Checked = False
        End If

        ' A saved speed not present in the list leaves the box with no selection.
        If savedPortSpeed = "" Then
            cbPortSpeed.SelectedItem = "115200"
        Else
            cbPortSpeed.SelectedItem = savedPortSpeed
        End If

        ' ResetSWR is stored as "1" or "0"; only "1" checks the box.
        cbResetSWRAfterTX.Checked = If(GetSetting(Form1.appname, "General", "ResetSWR", "") = "1", 1, 0)
    End Sub

    ''' <summary>
    ''' Returns True only after every value is written; a failed validation or any exception shows a
    ''' message and returns False.
    ''' </summary>
    Private Function saveSettings() As Boolean
        Try
            Dim udpIP As String = cbUDPIP.Text
            Dim udpPort As String = tbUDPPort.Text
            Dim comPort As String = cbCOMPort.Text
            Dim udpDisabled As Boolean = cbDisableUDP.Checked
            Dim demoPower As String = tbDemoPower.Text
            Dim demoSWR As Double = numDemoSWR.Value
            Dim demoMOD As String = cbDemoMOD.SelectedItem
            Dim powerScale As String = tbScalePower.Text
            Dim portSpeed As String = cbPortSpeed.SelectedItem

            ' Debug is written before validation, so it is stored even when the save is later
            ' rejected.
            If cbDebug.Checked = True Then
                SaveSetting(Form1.appname, "General", "Debug", "1")
            Else
                SaveSetting(Form1.appname, "General", "Debug", "")
            End If

            ' IP and port are checked only while UDP is enabled; with UDP disabled whatever text
            ' is in the fields is stored.
            If udpDisabled = False Then
                If Not helper.isValidPort(udpPort) Then
                    MsgBox("UDP Port is not valid!")
                    Return False
                End If
                ' Validate UDP IP address
                If Not helper.IsIPAddressValid(udpIP) Then
                    MsgBox("UDP IP address & '" & udpIP & "' is not valid!")
                    Return False
                End If
            End If

            If udpDisabled = True Then
                SaveSetting(Form1.appname, "General", "UDPDisabled", "1")
            Else
                SaveSetting(Form1.appname, "General", "UDPDisabled", "")
            End If

            ' Unparseable demo power is saved as 100 instead of rejecting the save.
            Dim numDemoPower As Double
            Try
                numDemoPower = CDbl(demoPower)
            Catch ex As Exception
                numDemoPower = 100
            End Try

            ' Save settings
            SaveSetting(Form1.appname, "General", "UDPIP", udpIP)
            SaveSetting(Form1.appname, "General", "UDPPort", udpPort)

            SaveSetting(Form1.appname, "General", "COMPort", comPort)
            If cbMinimize.Checked Then
                SaveSetting(Form1.appname, "General", "Minimize", "1")
            Else
                SaveSetting(Form1.appname, "General", "Minimize", "")
            End If

            SaveSetting(Form1.appname, "General", "DemoPower", numDemoPower)
            SaveSetting(Form1.appname, "General", "DemoSWR", demoSWR)
            SaveSetting(Form1.appname, "General", "DemoMOD", demoMOD)

            Dim numPowerScale As Double
            ' The entered text is stored when it parses as a number, otherwise "100".
            Try
                numPowerScale = CDbl(powerScale)
                SaveSetting(Form1.appname, "General", "PowerScale", powerScale)
            Catch ex As Exception
                SaveSetting(Form1.appname, "General", "PowerScale", "100")
            End Try


            If cbAutoscale.Checked = True Then
                SaveSetting(Form1.appname, "General", "PowerScaleAuto", "1")
            Else
                SaveSetting(Form1.appname, "General", "PowerScaleAuto", "")
            End If

            ' Save reset SWR setting
            SaveSetting(Form1.appname, "General", "ResetSWR", If(cbResetSWRAfterTX.Checked = True, "1", "0"))

            ' With nothing selected SelectedItem is Nothing, which VB treats as equal to "", so
            ' 115200 is stored.
            If portSpeed = "" Then portSpeed = "115200"
            SaveSetting(Form1.appname, "General", "PortSpeed", portSpeed)

            Return True
        Catch ex As Exception
            MsgBox("Exception on saving settings. ex=" & ex.Message)
            Return False
        End Try
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Order matters: Close runs FormClosing and hands topmost back, and the serial port is
        ' released before initForm runs with the new values.
        If saveSettings() = True Then
            Me.Close()
            If Form1.serialPort.IsOpen = True Then
                Form1.serialPort.Close()
            End If
            Form1.fromSetup = True
            Form1.initForm()
        End If
    End Sub

    Private Sub settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.TopMost = False
        ' Dialog topmost is dropped first so the main form's restored topmost takes effect.
        If mainTopMost = True Then Form1.TopMost = True
    End Sub

    Private Sub cbDisableUDP_CheckedChanged(sender As Object, e As EventArgs) Handles cbDisableUDP.CheckedChanged
        ' Re-enabling UDP fills empty fields with the same defaults restoreSavedValues uses.
        If cbDisableUDP.Checked Then
            cbUDPIP.Enabled = False
            tbUDPPort.Enabled = False
        Else
            cbUDPIP.Enabled = True
            tbUDPPort.Enabled = True
            If cbUDPIP.Text = "" Then
                cbUDPIP.Text = "127.0.0.1"
            End If
            If tbUDPPort.Text = "" Then
                tbUDPPort.Text = "9388"
            End If
        End If
    End Sub

    ''' <summary>
    ''' For COM3 against COM12 the captured numbers 3 and 12 give -1; names without COM plus digits,
    ''' like DEMO-COM, fall back to String.CompareTo. The pattern is unanchored, so any name
    ''' containing COM followed by digits takes the numeric path.
    ''' </summary>
    Private Function CompareComPorts(ByVal port1 As String, ByVal port2 As String) As Integer
        Dim comRegex As New Regex("COM(\d+)")
        Dim match1 As Match = comRegex.Match(port1)
        Dim match2 As Match = comRegex.Match(port2)

        If match1.Success AndAlso match2.Success Then
            Dim num1 As Integer = Integer.Parse(match1.Groups(1).Value)
            Dim num2 As Integer = Integer.Parse(match2.Groups(1).Value)
            Return num1.CompareTo(num2)
        Else
            Return port1.CompareTo(port2) ' Fallback to default comparison if no match
        End If
    End Function

    ''' <summary>
    ''' Collects IPv4 unicast addresses from every interface regardless of its status; an address
    ''' shared by several interfaces appears more than once.
    ''' </summary>
    Private Sub PopulateLocalIPAddresses()
        Dns.GetHostAddresses(Dns.GetHostName())
        ' Get all network interfaces
        Dim networkInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

        ' List to store IP addresses
        Dim ipAddresses As New List(Of String)()

        ' Filter and add IP addresses to the list
        For Each netInterface As NetworkInterface In networkInterfaces
            Dim ipProperties As IPInterfaceProperties = netInterface.GetIPProperties()
            For Each ipInfo In ipProperties.UnicastAddresses
                If ipInfo.Address.AddressFamily = AddressFamily.InterNetwork Then
                    ipAddresses.Add(ipInfo.Address.ToString())
                End If
            Next
        Next

        ' Add IP addresses to the ComboBox
        cbUDPIP.Items.AddRange(ipAddresses.ToArray())
    End Sub

    Private Function GetControlByName(controlName As String) As Control
        Return FindControlRecursive(Me, controlName)
    End Function
    ''' <summary>
    ''' Depth-first: each child is tested before its own descendants, the first match in Controls
    ''' order wins, and Nothing comes back when no name matches.
    ''' </summary>
    Private Function FindControlRecursive(parent As Control, controlName As String) As Control
        Try
            For Each childControl As Control In parent.Controls
                If childControl.Name = controlName Then
                    Return childControl
                End If

                Dim foundControl As Control = FindControlRecursive(childControl, controlName)
                If foundControl IsNot Nothing Then
                    Return foundControl
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox("exception findcontrolrecursive. ex=" & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' An unknown name does nothing, and any exception from selecting is swallowed.
    ''' </summary>
    Private Sub FocusControl(controlName As String)
        Try
            Dim targetControl As Control = GetControlByName(controlName)
            If targetControl IsNot Nothing Then
                targetControl.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Autoscale only disables manual editing; saveSettings still stores the text in the scale box.
    ''' </summary>
    Private Sub cbAutoscale_CheckedChanged(sender As Object, e As EventArgs) Handles cbAutoscale.CheckedChanged
        If cbAutoscale.Checked = True Then
            tbScalePower.Enabled = False
        Else
            tbScalePower.Enabled = True
        End If
    End Sub
End Class
