''' <summary>
''' Form1 shows and activates this borderless form on a right click on the tray icon; it opens
''' its menu at the mouse pointer and closes again when the menu closes: under Mono, a form hidden
''' while active (the menu closed with Escape) raises no Activated when it is shown again.
''' </summary>
Public Class trayform

    Private Sub trayform_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        trayMenu.Show(Cursor.Position)
    End Sub

    Private Sub trayMenu_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles trayMenu.Closed
        Me.Close()
    End Sub

    ' The same as a left click on the tray icon.
    Private Sub ToolStripMenuShow_Click(sender As Object, e As EventArgs) Handles ToolStripMenuShow.Click
        Form1.Show()
        Form1.WindowState = FormWindowState.Normal
        Form1.BringToFront()
        Form1.Activate()
    End Sub

    Private Sub ToolStripMenuExit_Click(sender As Object, e As EventArgs) Handles ToolStripMenuExit.Click
        Application.Exit()
    End Sub

End Class
