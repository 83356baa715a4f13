Public Class StartTests

    <Fact>
    Public Sub OpensPastTheAdministratorCheckAndShowsToday()
        Using host As New Host()
            Assert.True(host.Form.Visible)
            Assert.Contains(Date.Today.ToString("D", New Globalization.CultureInfo("en-AU")), host.Form.todayLabel.Text)
            Assert.Equal("There are no Scheduled Tasks in the Job queue.", host.Form.schedLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblyInfoAndOkClosesIt()
        Using host As New Host()
            host.Form.AboutToolStripMenuItem.PerformClick()
            Dim about As Dates.AboutBox1 = Dates.My.MyProject.Forms.AboutBox1
            Assert.True(about.Visible)
            Assert.Equal("Automatic Task Scheduler", about.LabelProductName.Text)
            Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
            about.OKButton.PerformClick()
            Assert.True(about.IsDisposed)
        End Using
    End Sub

End Class
