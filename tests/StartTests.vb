Public Class StartTests

    <Fact>
    Public Sub OpensPastTheAdministratorCheckAndShowsToday()
        Dim app = Dates.My.MyProject.Application
        Dim form As Dates.Form1 = Dates.My.MyProject.Forms.Form1
        form.Show()
        Assert.True(form.Visible)
        Assert.Contains(Date.Today.ToString("D", New Globalization.CultureInfo("en-AU")), form.todayLabel.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblyInfoAndOkClosesIt()
        Dim form As Dates.Form1 = Dates.My.MyProject.Forms.Form1
        form.Show()
        form.AboutToolStripMenuItem.PerformClick()
        Dim about As Dates.AboutBox1 = Dates.My.MyProject.Forms.AboutBox1
        Assert.True(about.Visible)
        Assert.Equal("Automatic Task Scheduler", about.LabelProductName.Text)
        Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
        about.OKButton.PerformClick()
        Assert.True(about.IsDisposed)
        form.Close()
    End Sub

End Class
