''' <summary>
''' Checks Form1's start-up. An administrator sees today in the en-AU long date format and the
''' empty-queue message. Anyone else gets a box titled with the product name, and the form is
''' disposed. About shows the assembly's title and version until OK disposes it.
''' </summary>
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
    Public Sub OthersThanAdministratorsAreToldAndTheFormCloses()
        Dim principal As Security.Principal.IPrincipal = Threading.Thread.CurrentPrincipal
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim told As Boolean = False
        ' A GenericPrincipal with no roles counts as a non-administrator; the Finally restores it
        ' and the culture the form changes.
        Threading.Thread.CurrentPrincipal = New Security.Principal.GenericPrincipal(New Security.Principal.GenericIdentity("guest"), {})
        Try
            Using host As New Host()
                ' Set up before Host.Form first makes the form, since the refusal box opens while
                ' Form1 starts and its own message loop runs the timer.
                Host.WhenABoxOpens(Sub(box)
                                       told = (box.Text = "Automatic Task Scheduler")
                                       box.Controls.OfType(Of Button).First().PerformClick()
                                   End Sub)
                Assert.True(host.Form.IsDisposed)
                Assert.True(told)
            End Using
        Finally
            Threading.Thread.CurrentPrincipal = principal
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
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
