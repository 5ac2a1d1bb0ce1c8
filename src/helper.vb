' Shared helpers for the main form: XML status messages built from meter readings, derived
' reflected power, resistance and reactance, donation-key entry and checking in the VB settings
' store, port and IPv4 input checks, the SWR alarm setting, the power bargraph with optional
' auto-scaling, and a timestamped debug log. Most routines read or change controls and fields on
' the default Form1 instance directly, so that form must be loaded. Failures are mostly caught,
' logged through writeDebug and turned into a neutral result such as 0, False, 999 or an empty
' string.
Imports System
Imports System.Timers
Imports System.Diagnostics
Imports System.Threading
Imports System.Xml
Imports System.IO
Imports System.Math
Imports System.Net.Sockets
Imports System.Text
Imports System.Security.Cryptography

Module helper

    ''' <summary>
    ''' Counts calls to getXMLStringDummy. Its value becomes the refpwr element, so consecutive demo
    ''' messages differ.
    ''' </summary>
    Private dummycounter As Integer
    ''' <summary>
    ''' One shared Random serves every GetRandomDouble call.
    ''' </summary>
    Dim randomGenerator As New Random()
    Dim updateTimer As System.Timers.Timer
    Dim previousPower As Double
    ''' <summary>
    ''' Holds recent levels for the auto-scaled bargraph; drawLevelMeter keeps it at no more than
    ''' maxHistoryCount entries.
    ''' </summary>
    Dim powerHistory As New Queue(Of Double)
    Dim maxHistoryCount As Integer = 20
    ''' <summary>
    ''' Path of the open debug log, empty until writeDebug has opened a file.
    ''' </summary>
    Dim debugfile As String
    Dim fs As FileStream

    ''' <summary>
    ''' Returns True when more than one process shares this executable's process name, the current
    ''' one included. Any failure reads as not running.
    ''' </summary>
    Function processAlreadyRunning()
        Try
            Dim processList As Array = Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName)
            If processList.Length > 1 Then
                Return (True)
            End If
            Return (False)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' The reflection coefficient is (SWR-1)/(SWR+1), and reflected power is forward power times
    ''' its square. For example, 100 W at SWR 2 gives 1/3 and about 11.11 W. The arguments are
    ''' late-bound, so non-numeric input throws and yields 0.
    ''' </summary>
    Function getReflectedPower(fpwr, swr)
        Try
            Dim reflectionCoefficient As Object
            reflectionCoefficient = (swr - 1) / (swr + 1)
            Return (fpwr * reflectionCoefficient * reflectionCoefficient)
        Catch ex As Exception
            Return (0)
        End Try
    End Function

    ''' <summary>
    ''' Builds a demo status message with a fixed forward power of 100.99, the incremented counter
    ''' as reflected power, and a test element.
    ''' </summary>
    Function getXMLStringDummy()
        Dim sw As New StringWriter
        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        Dim dbldummy As Double = 100.99

        ' Writing to a StringWriter makes the XML declaration name utf-16, the writer's encoding.
        Using writer As XmlWriter = XmlWriter.Create(sw, settings)
            ' Write XML data.
            writer.WriteStartDocument()
            writer.WriteStartElement("LP100A")
            writer.WriteElementString("fwdpwr", dbldummy.ToString("F2"))
            ' An Integer, so a demo run does not reach the point where the count overflows.
            dummycounter = dummycounter + 1
            writer.WriteElementString("refpwr", dummycounter.ToString)
            writer.WriteElementString("test", "test1234")
            writer.WriteEndElement()
            writer.WriteEndDocument()
        End Using
        Return (sw.ToString())
    End Function

    ''' <summary>
    ''' Formats every reading with two decimals and the alarm threshold with one, in the current
    ''' culture. It writes them, with identity fields, the configured COM port and the demo flag,
    ''' into one root element. On any failure it logs, shows a message box and returns an empty
    ''' string.
    ''' </summary>
    Function getXMLString(ByVal fpwr, ByVal rpwr, ByVal swr, ByVal z, ByVal phase, ByVal dbm, ByVal highswr, ByVal peak, ByVal alarm, ByVal r, ByVal x)
        Try
            Dim sw As New StringWriter
            Dim settings As New XmlWriterSettings()
            Dim strFpwr, strRpwr, strSwr, strZ, strPhase, strDbm, strHighswr, strPeak, strR, strX, strAlarm As String
            strFpwr = CDbl(fpwr).ToString("F2")
            strRpwr = CDbl(rpwr).ToString("F2")
            strSwr = CDbl(swr).ToString("F2")
            strZ = CDbl(z).ToString("F2")
            strPhase = CDbl(phase).ToString("F2")
            strDbm = CDbl(dbm).ToString("F2")
            strPeak = CDbl(peak).ToString("F2")
            strR = CDbl(r).ToString("F2")
            strX = CDbl(x).ToString("F2")
            strAlarm = CDbl(alarm).ToString("F1")
            ' Only a value equal to 1 gives "true"; anything else, including 0 or 2, gives
            ' "false".
            If highswr = 1 Then
                strHighswr = "true"
            Else
                strHighswr = "false"
            End If

            ' These settings set no indent, so this message comes out on one line, unlike the demo
            ' version.
            Using writer As XmlWriter = XmlWriter.Create(sw, settings)
                writer.WriteStartDocument()
                writer.WriteStartElement("LP100A")
                writer.WriteElementString("fwdpwr", strFpwr)
                writer.WriteElementString("refpwr", strRpwr)
                writer.WriteElementString("swr", strSwr)
                writer.WriteElementString("z", strZ)
                writer.WriteElementString("phase", strPhase)
                writer.WriteElementString("dbm", strDbm)
                writer.WriteElementString("r", strR)
                writer.WriteElementString("x", strX)
                writer.WriteElementString("highswr", strHighswr)
                writer.WriteElementString("peakpwr", strPeak)
                writer.WriteElementString("sender", "LP100A-UDP-Bridge")
                writer.WriteElementString("author", "Ixdarel, ZENRIDOR")
                writer.WriteElementString("sw-version", Application.ProductVersion)
                writer.WriteElementString("comport", Form1.comport)
                writer.WriteElementString("demomode", Form1.demoMode)
                writer.WriteElementString("swralarmsetting", strAlarm)
                writer.WriteEndElement()
                writer.WriteEndDocument()
            End Using
            Return (sw.ToString())
        Catch exp As Exception
            writeDebug("helper-getXMLString. Exception. ex=" + exp.Message, 0)
            MsgBox("Exception xmlwriter ex=" + exp.Message)
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Asks for a callsign and then a key, stopping with an error box on blank input. The key must
    ''' equal GenerateKey's result for that callsign exactly, so the comparison is case-sensitive. A
    ''' match stores the key, the callsign and a valid flag; a mismatch clears all three.
    ''' </summary>
    Sub EnterDonationKey()
        Dim userInput As String
        userInput = InputBox("Please enter your callsign:", "Callsign")
        If String.IsNullOrWhiteSpace(userInput) Then
            MessageBox.Show("Callsign cannot be empty. Please try again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim enteredKey As String
        enteredKey = InputBox("Please enter or paste key:", "Key")
        If String.IsNullOrWhiteSpace(enteredKey) Then
            MessageBox.Show("Key cannot be empty. Please try again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim calculatedKey As String = GenerateKey(userInput, Application.ProductName)
        If enteredKey <> calculatedKey Then
            MsgBox("Sorry the entered key is not valid!")
            SaveSetting(Form1.appname, "General", "KeyValue", "")
            SaveSetting(Form1.appname, "General", "KeyCallsign", "")
            SaveSetting(Form1.appname, "General", "KeyValid", "0")
        Else
            MsgBox("Key is valid. Donate-Button will be hidden! Thank you very much! 73 de Ixdarel, ZENRIDOR")
            SaveSetting(Form1.appname, "General", "KeyValue", enteredKey)
            SaveSetting(Form1.appname, "General", "KeyCallsign", userInput)
            SaveSetting(Form1.appname, "General", "KeyValid", "1")
            ' On success the about dialog closes and Form1 is initialised again with fromSetup
            ' set, after any open serial port is closed.
            about.Close()
            'check if running application needs to be closed
            If Form1.serialPort.IsOpen = True Then
                Form1.serialPort.Close()
            End If
            Form1.fromSetup = True
            Form1.initForm()
        End If
    End Sub

    ''' <summary>
    ''' Joins the upper-cased callsign, the application name and a fixed text with bars, hashes the
    ''' UTF-8 bytes with SHA-256, and keeps the first 8 upper-case hex digits, which are the first 4
    ''' hash bytes. The callsign's case therefore does not matter, but a different product name
    ''' gives different keys.
    ''' </summary>
    Function GenerateKey(callsign As String, applicationName As String) As String

        Dim reservedIt As String = "ZENRIDOR"
        Dim doubleItStr As String = $"{callsign.ToUpper()}|{applicationName}|{reservedIt}"
        Dim generatedKey As String

        Using hasher As SHA256 = SHA256.Create()
            Dim key As String
            Dim doubleItBytes As Byte() = Encoding.UTF8.GetBytes(doubleItStr)
            key = BitConverter.ToString(hasher.ComputeHash(doubleItBytes)).Replace("-", "").Substring(0, 8).ToUpper()
            generatedKey = key
        End Using

        Return generatedKey
    End Function

    ''' <summary>
    ''' A stored valid flag alone is not enough: the stored key is recomputed from the stored
    ''' callsign. A mismatch clears all three settings and shows the donate button instead of the
    ''' callsign label.
    ''' </summary>
    Sub CheckDonationKey()
        'check licence key
        If GetSetting(Form1.appname, "General", "KeyValid", "") <> "1" Then
            Form1.pbDonate.Visible = True
            Form1.LblCallsign.Visible = False
        Else
            Dim calculatedKey As String
            Dim callsign, enteredKey As String
            callsign = GetSetting(Form1.appname, "General", "KeyCallsign", "")
            enteredKey = GetSetting(Form1.appname, "General", "KeyValue", "")
            calculatedKey = GenerateKey(callsign, Application.ProductName)
            If enteredKey <> calculatedKey Then
                SaveSetting(Form1.appname, "General", "KeyValue", "")
                SaveSetting(Form1.appname, "General", "KeyCallsign", "")
                SaveSetting(Form1.appname, "General", "KeyValid", "0")
                Form1.pbDonate.Visible = True
                Form1.LblCallsign.Visible = False
            Else
                'create label with callsign
                Form1.LblCallsign.Visible = True
                Form1.LblCallsign.Text = callsign.ToUpper
                Form1.pbDonate.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The result only says whether the text parses as a Double in the current culture. No range or
    ''' whole-number check is made here, so "1.5" passes.
    ''' </summary>
    Function isValidPort(portStr) As Boolean
        Try
            Dim portInt As Double = 0
            Dim isParsed As Boolean
            isParsed = Double.TryParse(portStr, portInt)
            If isParsed = False Then
                Return (False)
            Else
                Return (True)
            End If
        Catch ex As Exception
            writeDebug("helper-isValidPort. Exception. ex=" + ex.Message, 0)
            Return (False)
        End Try
    End Function

    Function IsIPAddressValid(addrString As String) As Boolean
        Dim ipParts() As String
        Try
            ipParts = addrString.Split(".")
            If ipParts.Length <> 4 Then
                Return (False)
            Else
                For Each part As String In ipParts
                    Dim testInt As Integer = 1
                    If Not Int32.TryParse(part, testInt) Then
                        Return (False)
                    End If
                    ' The string part is compared with 255 through late-bound numeric conversion;
                    ' TryParse has already succeeded, so the conversion does not throw.
                    If part > 255 Or testInt < 0 Then
                        Return (False)
                    End If
                Next
            End If
            Return (True)
        Catch ex As Exception
            writeDebug("helper-isIPAddressValid. Exception. ex=" + ex.Message, 0)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Maps the stored alarm index 0 to 4 to an SWR threshold, updates the label and
    ''' Form1.swrAlarm, and returns the same value. Index 0 and any unknown index mean off, paired
    ''' with 999 as the threshold.
    ''' </summary>
    Function setAlarmLabel(ByVal alarm As Short)
        Try
            Select Case alarm
                Case 0
                    Form1.LblSWRAlarm.Text = "Alarm OFF"
                    Form1.swrAlarm = 999
                    Return (999)
                Case 1
                    Form1.LblSWRAlarm.Text = "Alarm 1.5"
                    Form1.swrAlarm = 1.5
                    Return (1.5)
                Case 2
                    Form1.LblSWRAlarm.Text = "Alarm 2.0"
                    Form1.swrAlarm = 2.0
                    Return (2)
                Case 3
                    Form1.LblSWRAlarm.Text = "Alarm 2.5"
                    Form1.swrAlarm = 2.5
                    Return (2.5)
                Case 4
                    Form1.LblSWRAlarm.Text = "Alarm 3.0"
                    Form1.swrAlarm = 3.0
                    Return (3)
                Case Else
                    Form1.LblSWRAlarm.Text = "Alarm OFF"
                    Form1.swrAlarm = 999
                    Return (999)
            End Select
        Catch ex As Exception
            writeDebug("helper-setAlarmLabel. Exception. ex=" + ex.Message, 0)
            Return (999)
        End Try
    End Function

    ''' <summary>
    ''' Scales NextDouble's [0, 1) range onto [min, max) and rounds to two decimals, so max itself
    ''' can come out. For example, 10 to 20 with 0.4567 gives 14.567, rounded to 14.57.
    ''' </summary>
    Function GetRandomDouble(ByVal min As Double, ByVal max As Double) As Double
        Return Math.Round(randomGenerator.NextDouble() * (max - min) + min, 2)
    End Function


    ''' <summary>
    ''' Sets the level bar's width as a share of the background panel's width. The scale is either
    ''' the fixed bargraph power scale or, with auto-scaling, a base chosen from the recent average.
    ''' </summary>
    Sub drawLevelMeter(ByVal level As Double)
        Try
            ' Calculate the scale factor based on the level (0 to 1000 W)
            Dim scaleFactor As Double = 0

            If Form1.useAutoScale Then
                ' Drop the oldest value when the history is full or the level is zero
                If powerHistory.Count() >= maxHistoryCount Or (level = 0 And powerHistory.Count() > 0) Then
                    powerHistory.Dequeue()
                End If

                ' Add the new level to the history
                powerHistory.Enqueue(level)

                ' Calculate the average over the recent values
                Dim movingAverage As Double = powerHistory.Average()
                Dim scaleBase As Double

                ' Example: a background 300 px wide and an average of 85 W give base 150 and
                ' factor 2, so a 90 W reading draws 180 px. Readings above the base draw past the
                ' background.
                scaleBase = CalculateDynamicBase(movingAverage)
                Form1.lblBargraphScale.Text = CStr(scaleBase) + " W"
                If movingAverage = 0 Then
                    Form1.lblBargraphScale.Text = "Auto"
                End If
                scaleFactor = Form1.pnLevelBackground.Width / scaleBase
            Else
                ' With a zero manual scale the factor becomes infinite, CInt overflows, and the
                ' exception is logged, leaving the bar unchanged.
                scaleFactor = Form1.pnLevelBackground.Width / Form1.bargraphpowerscale
            End If

            ' Calculate the width of the level panel based on the input level
            Form1.pnLevel.Width = CInt(scaleFactor * level)
            Form1.pnLevel.BringToFront()
        Catch ex As Exception
            writeDebug("helper-drawLevelMeter. Exception. ex=" + ex.Message, 0)
        End Try
    End Sub

    ' Calculates a dynamic base value for the power scale.
    Private Function CalculateDynamicBase(power As Double) As Double
        Try
            ' Cases are tried in order and the first bound met wins. So 85 W falls to "<= 100" and
            ' gives 150, and anything at or below 10, negatives included, gives 15.
            Select Case power
                Case <= 10
                    Return 15
                Case <= 25
                    Return 30
                Case <= 30
                    Return 50
                Case <= 70
                    Return 100
                Case <= 100
                    Return 150
                Case <= 180
                    Return 200
                Case <= 300
                    Return 400
                Case <= 400
                    Return 500
                Case <= 500
                    Return 600
                Case <= 800
                    Return 1000
                Case <= 1000
                    Return 1200
                Case <= 1200
                    Return 1500
                Case <= 1500
                    Return 2000
                ' Above 1500 the base rounds up to the next thousand: 1600 gives 2000, and 2300
                ' gives 3000.
                Case Else
                    ' For powers above 1500 watts, increase the scale in steps of 1000
                    Return 1000 * Math.Ceiling(power / 1000)
            End Select
        Catch ex As Exception
            Return (1000)
        End Try
    End Function

    ''' <summary>
    ''' Writes only when Form1.debug is set. The first call creates the folder under Documents and
    ''' opens a new timestamped log under file number 1, which stays open; each later call prints
    ''' one timestamped line. Errors show a message box each time they occur.
    ''' </summary>
    Sub writeDebug(ByVal txt As String, ByVal code As Short)
        If Form1.debug = True Then
            Try
                Dim Path As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "LP100A-UDP-Bridge")

                ' Check if the folder exists
                If Not Directory.Exists(Path) Then
                    Directory.CreateDirectory(Path)
                End If

                ' If the folder still does not exists, throw an exception
                If Directory.Exists(Path) = False Then
                    Throw New Exception("Folder '" & Path & "' does not exist!")
                End If

                If debugfile = "" Then
                    Dim tDate As String
                    ' The timestamp in the name gives each run its own log file instead of
                    ' overwriting an earlier one.
                    tDate = DateTime.Now.ToString("ddMMyyyy_HHmmss")
                    If Path = "" Then Path = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    Dim newfile As String = Path & "\LP100A-UDP-Bridge_debug_" & tDate & ".log"
                    FileSystem.FileOpen(1, newfile, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
                    ' Kept only once the file is open, so a failed open is tried again on the next call.
                    debugfile = newfile
                End If
                Dim tStr As String
                Dim lStr As String
                tStr = DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss")
                lStr = tStr + ": " + txt + vbLf
                FileSystem.Print(1, lStr)
            Catch ex As Exception
                MsgBox("Error writing debug-file. Exception:" & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reactance is the impedance magnitude times the sine of the phase; for example, 50 ohms at 30
    ''' degrees gives 25.
    ''' </summary>
    Function getX(ByVal zDbl, ByVal phaseInDegrees)
        Try
            Dim phaseInRadians As Double
            phaseInRadians = phaseInDegrees * (PI / 180)
            Return (zDbl * Sin(phaseInRadians))
        Catch
            Return (0)
        End Try
    End Function

    ''' <summary>
    ''' Resistance is the impedance magnitude times the cosine of the phase; for example, 50 ohms at
    ''' 30 degrees gives about 43.30. Non-numeric late-bound input makes both functions return 0.
    ''' </summary>
    Function getR(ByVal swrDbl, ByVal phaseInDegrees, ByVal zDbl)
        Try
            Dim phaseInRadians As Double
            phaseInRadians = phaseInDegrees * (PI / 180)
            Return (zDbl * Cos(phaseInRadians))
        Catch
            Return (0)
        End Try
    End Function

End Module
