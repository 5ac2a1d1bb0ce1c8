Imports System.IO

Public Class DebugLogTests

    <Fact>
    Sub WithDebugSetTheLinesGoToALogFile()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "LP100A-UDP-Bridge")
        Using program As New Running("COMPort", "DEMO-COM", "UDPDisabled", "1", "Debug", "1")
            ' The power label reading 0.00 means the program got through its start, so the
            ' start-up debug line is written before the program closes.
            program.WaitFor(Function(f) f.LblPower.Text = "0.00")
        End Using
        ' Logs from earlier runs can share the folder, so the one written last is taken as this
        ' run's.
        Dim log As String = New DirectoryInfo(folder).GetFiles("LP100A-UDP-Bridge_debug_*.log").OrderBy(Function(file) file.LastWriteTime).Last().FullName
        ' FileShare.ReadWrite lets the log be read while a writer may still hold it open.
        Using reader As New StreamReader(New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Assert.Contains("Form1-initForm(): debug=True", reader.ReadToEnd())
        End Using
    End Sub

End Class
