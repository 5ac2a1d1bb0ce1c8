' Stand-in for the LP-100A wattmeter, which is a device and is not rebuilt. socat puts it on a
' pseudo-terminal, so it speaks on its standard input and output. On each "P" it reads forward
' power (W) and SWR from the text file named on its command line (for example "100 2") and answers
' one reading as the meter does, without a line end. "A" steps the alarm index that the next
' readings carry; "M" and "F" are written to standard error. While the file holds no reading (it
' is empty, say), the meter does not answer, as one that is switched off.
Imports System.Globalization
Imports System.IO
Imports System.Text

Module meter

    Sub Main(args As String())
        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim alarm As Integer = 0
        Do
            Dim command As Integer = input.ReadByte()
            If command < 0 Then Exit Do
            Select Case ChrW(command)
                Case "P"c
                    Try
                        Dim data As Byte() = Encoding.ASCII.GetBytes(Reading(File.ReadAllText(args(0)), alarm))
                        output.Write(data, 0, data.Length)
                        output.Flush()
                    Catch ex As Exception When TypeOf ex Is IndexOutOfRangeException OrElse TypeOf ex Is FormatException
                        ' No reading in the file: no answer.
                    End Try
                Case "A"c
                    alarm = (alarm + 1) Mod 5
                Case "M"c, "F"c
                    Console.Error.WriteLine(ChrW(command))
            End Select
        Loop
    End Sub

    ' A resistive load: the impedance is 50 ohms times the SWR and the phase is 0.
    Function Reading(file As String, alarm As Integer) As String
        Dim values As String() = file.Split(New Char() {" "c, ","c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        Dim power As Double = Double.Parse(values(0), CultureInfo.InvariantCulture)
        Dim swr As Double = Double.Parse(values(1), CultureInfo.InvariantCulture)
        Dim dbm As Double = If(power > 0, 10 * Math.Log10(power * 1000), 0)
        Return String.Format(CultureInfo.InvariantCulture, ";{0:0000.00},{1:000.0},000.0,{2},CALL,2,1,{3:0.0},{4:F2}", power, 50 * swr, alarm, dbm, swr)
    End Function

End Module
