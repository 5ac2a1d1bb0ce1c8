''' <summary>
''' Shows the program name and version in the about window, and passes the donation key button to
''' helper.EnterDonationKey.
''' </summary>
Public Class about

    Private Sub about_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblAbout.Text = Form1.appname & vbCrLf & "Version " & Application.ProductVersion
    End Sub

    Private Sub btnDonationKey_Click(sender As Object, e As EventArgs) Handles btnDonationKey.Click
        helper.EnterDonationKey()
    End Sub

End Class
