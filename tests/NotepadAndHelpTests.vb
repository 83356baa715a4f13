Public Class NotepadAndHelpTests

    <Fact>
    Public Sub LogOpensTheSchedulersLogInNotepadOnlyWhenItExists()
        Using host As New Host()
            Dim args As String = host.Record("system32/notepad.exe")
            host.Form.logButton.PerformClick()
            host.Add("Job001", "C:\a.exe")
            host.Form.LogToolStripMenuItem.PerformClick()
            Assert.Equal({host.Windir & "\SchedLgU.Txt"}, Host.Recorded(args))
        End Using
    End Sub

    <Fact>
    Public Sub EditOpensSchedulerIniBesideTheProgramInNotepad()
        Using host As New Host()
            Dim args As String = host.Record("system32/notepad.exe")
            host.Form.editToolStripMenuItem.PerformClick()
            Assert.Equal({Dates.My.MyProject.Application.Info.DirectoryPath & "\Scheduler.ini"}, Host.Recorded(args))
        End Using
    End Sub

    <Fact>
    Public Sub ContentsOpensSchedulerChmInTheHelpViewer()
        Using host As New Host()
            Dim args As String = host.Record("hh.exe")
            host.Form.ContentsToolStripMenuItem.PerformClick()
            Assert.Equal({IO.Path.Combine(Dates.My.MyProject.Application.Info.DirectoryPath, "Scheduler.chm")}, Host.Recorded(args))
        End Using
    End Sub

    <Theory>
    <InlineData("05/06/", 0, "Jan,Jul", "Jan", "")>
    <InlineData("05/06/", 0, "Jul", "Jul", "Months cannot be later than Jun.")>
    <InlineData("05/01/", 1, "Jan,Dec", "Jan,Dec", "")>
    <InlineData("15/03/", 0, "Mar,*", "*", "")>
    Public Sub MonthsStopAtTheEndDatesMonthInItsYear(ByVal dayMonth As String, ByVal years As Integer, ByVal typed As String, ByVal kept As String, ByVal refusal As String)
        Using host As New Host()
            Host.Leave(host.Form.pswdTextBox, "pw")
            host.Form.typeComboBox.SelectedItem = "MONTHLY"
            host.Form.intervalComboBox.Text = "FIRST"
            host.Form.endTextBox.Text = dayMonth & (Date.Today.Year + years)
            Assert.Equal(refusal = "", Host.Leave(host.Form.monthTextBox, typed))
            Assert.Equal(kept, host.Form.monthTextBox.Text)
            Assert.EndsWith(refusal, host.Form.ErrorProvider1.GetError(host.Form.monthTextBox))
        End Using
    End Sub

End Class
