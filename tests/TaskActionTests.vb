''' <summary>
''' Presses Form1's create, test, end, change and delete actions, then checks what the schtasks.exe
''' under windir holds, through Host.Fields, and what the form shows in schedLabel and ListView1.
''' Fill puts in the start, command, type and time that every case needs; each test then sets the
''' boxes its case adds. The form picks the job name itself, starting at Job001. Without a password,
''' a create ends in a warning rather than an error.
''' </summary>
Public Class TaskActionTests

    ''' <summary>
    ''' Values go straight into Text without raising Validating, so the create action's own checks
    ''' are what gets tested.
    ''' </summary>
    Private Shared Sub Fill(ByVal form As Dates.Form1, ByVal command As String, ByVal type As String, Optional ByVal time As String = "10:00")
        form.startTextBox.Text = Host.Tomorrow
        form.commandTextbox.Text = command
        form.typeComboBox.SelectedItem = type
        form.timeTextBox.Text = time
    End Sub

    ''' <summary>
    ''' row joins columns 1, 2, 3 and 6 of the first list row (type, months, days and start time);
    ''' FIRST with Mon and Jan gives MONTHLY|JAN|MON|10:00:00, and the event types show N/A for
    ''' time.
    ''' </summary>
    <Theory>
    <InlineData("ONCE", "", "", "", "", "ONCE|N/A|N/A|10:00:00")>
    <InlineData("DAILY", "2", "", "", "", "DAILY|N/A|N/A|10:00:00")>
    <InlineData("WEEKLY", "1", "Wed", "", "", "WEEKLY|N/A|WED|10:00:00")>
    <InlineData("MONTHLY", "3", "15", "", "", "MONTHLY|N/A|15|10:00:00")>
    <InlineData("MONTHLY", "FIRST", "Mon", "Jan", "", "MONTHLY|JAN|MON|10:00:00")>
    <InlineData("MONTHLY", "LASTDAY", "", "Feb", "", "MONTHLY|FEB|N/A|10:00:00")>
    <InlineData("MONTHLY", "", "10", "*", "", "MONTHLY|*|10|10:00:00")>
    <InlineData("OnLogon", "", "", "", "", "ONLOGON|N/A|N/A|N/A")>
    <InlineData("OnStart", "", "", "", "", "ONSTART|N/A|N/A|N/A")>
    <InlineData("OnIdle", "", "", "", "10", "ONIDLE|N/A|N/A|N/A")>
    <InlineData("Hourly", "2", "", "", "", "HOURLY|N/A|N/A|10:00:00")>
    <InlineData("Minute", "30", "", "", "", "MINUTE|N/A|N/A|10:00:00")>
    Public Sub CreateSendsTheArgumentsOfEachScheduleType(ByVal type As String, ByVal interval As String, ByVal day As String, ByVal months As String, ByVal idle As String, ByVal row As String)
        Using host As New Host()
            Fill(host.Form, "C:\a.exe", type)
            ' Set after Fill so it replaces the interval the type put in (1, or 5 for Minute),
            ' even with blank.
            host.Form.intervalComboBox.Text = interval
            If day <> "" Then host.Form.dayTextBox.Text = day
            If months <> "" Then host.Form.monthTextBox.Text = months
            host.Form.idleTextBox.Text = idle
            host.Form.CreateButton.PerformClick()
            ' No password was entered, so each create here ends in the WARNING form.
            Assert.StartsWith("WARNING: The scheduled task ""Job001"" has been created", host.Form.schedLabel.Text)
            Dim item As ListViewItem = host.Form.ListView1.Items(0)
            Assert.Equal(row, String.Join("|", item.SubItems(1).Text, item.SubItems(2).Text, item.SubItems(3).Text, item.SubItems(6).Text))
        End Using
    End Sub

    <Fact>
    Public Sub CreateTakesTheNextFreeJobNumberAndSucceedsWithAPassword()
        Using host As New Host()
            ' With Job001 and Job003 taken, the next free number is the gap, Job002, not Job004.
            host.Add("Job001", "C:\a.exe")
            host.Add("Job003", "C:\a.exe")
            ' With a password the create succeeds, and the scheduler's message keeps its trailing
            ' line feed.
            Host.Leave(host.Form.pswdTextBox, "secret")
            Fill(host.Form, "C:\a.exe", "DAILY")
            host.Form.createToolStripMenuItem.PerformClick()
            Assert.Equal("SUCCESS: The scheduled task ""Job002"" has been created." & vbLf, host.Form.schedLabel.Text)
            ' The list is reloaded after the create and holds the new job at index 1.
            Assert.Equal("Job002", host.Form.ListView1.Items(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreateWithoutAPasswordShowsTheWarningCut()
        Using host As New Host()
            Fill(host.Form, "C:\a.exe", "DAILY")
            host.Form.CreateButton.PerformClick()
            ' Unlike the SUCCESS messages, this warning ends without a line feed.
            Assert.Equal("WARNING: The scheduled task ""Job001"" has been created... but may not run (invalid password).", host.Form.schedLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreateRefusesWhatTheFormLacks()
        Using host As New Host()
            Fill(host.Form, "C:\a.exe", "DAILY")
            ' An empty start date trips the first check.
            host.Form.startTextBox.Text = ""
            host.Form.CreateButton.PerformClick()
            Assert.Equal("ERROR: Start Date or Command missing.", host.Form.schedLabel.Text)
            Assert.Equal(Color.Red, host.Form.schedLabel.ForeColor)
            ' An empty time is refused before the scheduler is called.
            Fill(host.Form, "C:\a.exe", "DAILY", "")
            host.Form.CreateButton.PerformClick()
            Assert.Equal("ERROR: time missing or format is invalid.", host.Form.schedLabel.Text)
            ' Multi needs Scheduler.ini beside the program, and none exists here.
            Fill(host.Form, "Multi", "DAILY")
            host.Form.CreateButton.PerformClick()
            Assert.Equal("ERROR: Unable to find file ""Scheduler.ini"" - Use ""File > Edit"" to create", host.Form.schedLabel.Text)
            ' None of the refused creates reached the scheduler: the list is empty and the query
            ' has no Job001.
            Assert.Equal(0, host.Form.ListView1.Items.Count)
            Assert.Null(host.Fields("Job001"))
        End Using
    End Sub

    <Fact>
    Public Sub CreateWithMultiRunsMultiSchedWhereSchedulerIniIs()
        ' Scheduler.ini goes in the program's folder, outside Host's temporary windir, so the test
        ' deletes it itself in Finally.
        Dim ini As String = IO.Path.Combine(Dates.My.MyProject.Application.Info.DirectoryPath, "Scheduler.ini")
        Using host As New Host()
            IO.File.WriteAllText(ini, "")
            Try
                Fill(host.Form, "Multi", "DAILY")
                host.Form.CreateButton.PerformClick()
            Finally
                IO.File.Delete(ini)
            End Try
            ' Field 8 of the verbose row is the command: windir's wscript.exe with two spaces
            ' before //B, then the quoted MultiSched.vbs from the ini's folder.
            Assert.Equal(host.Windir & "\system32\wscript.exe  //B """ & IO.Path.GetDirectoryName(ini) & "\MultiSched.vbs""", host.Fields("Job001")(8))
            host.SelectTask("Job001")
            ' Selecting the task turns that command back into Multi.
            Assert.Equal("Multi", host.Form.commandTextbox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreateShowsTheSchedulersErrorCutAtType()
        Using host As New Host()
            ' The time is sent with :00 appended, so the scheduler rejects "2pm:00", and the form
            ' shows its error cut before Type, trailing space kept.
            Fill(host.Form, "C:\a.exe", "DAILY", "2pm")
            host.Form.CreateButton.PerformClick()
            Assert.Equal("ERROR: Invalid start time ""2pm:00"" (HH:mm). ", host.Form.schedLabel.Text)
            Assert.Equal(Color.Red, host.Form.schedLabel.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub TestRunRunsTheCommandAQuotedPathWithASpaceIncluded()
        Using host As New Host()
            ' A folder with a space forces the command path into quotes.
            IO.Directory.CreateDirectory(IO.Path.Combine(host.Windir, "My Jobs"))
            Dim script As String = host.Script("My Jobs/job.bat", "echo ""$@"" > """ & host.Windir & "/ran""")
            Fill(host.Form, script, "DAILY")
            host.Form.parametersTextBox.Text = "one two"
            host.Form.CreateButton.PerformClick()
            ' Parameters follow the quoted path after one space.
            Assert.Equal("""" & script & """ one two", host.Fields("Job001")(8))
            host.SelectTask("Job001")
            ' The task runs in the background, so the test waits for the script to write its
            ' arguments to ran.
            host.Form.checkButton.PerformClick()
            Assert.Equal("SUCCESS: Attempted to run the scheduled task ""Job001""." & vbLf, host.Form.schedLabel.Text)
            Dim ran As String = IO.Path.Combine(host.Windir, "ran")
            Host.WaitFor(Function() IO.File.Exists(ran))
            ' echo "$@" gives both parameters back on one line.
            Assert.Equal("one two" & vbLf, IO.File.ReadAllText(ran))
        End Using
    End Sub

    <Fact>
    Public Sub EndStopsTheRunningTaskAndRefusesOneThatIsNotRunning()
        Using host As New Host()
            ' sleep 60 keeps the task running long enough to be ended.
            host.Add("Job001", host.Script("job.bat", "sleep 60"))
            host.SelectTask("Job001")
            host.Form.testToolStripMenuItem.PerformClick()
            ' Field 3 of the row is the task's status.
            Assert.Equal("Running", host.Fields("Job001")(3))
            host.SelectTask("Job001")
            host.Form.endToolStripMenuItem.PerformClick()
            Assert.Equal("SUCCESS: The scheduled task ""Job001"" has been terminated." & vbLf, host.Form.schedLabel.Text)
            ' Stopping finishes in the background, so the test waits up to ten seconds for Ready.
            Host.WaitFor(Function() host.Fields("Job001")(3) = "Ready")
            Assert.Equal("Ready", host.Fields("Job001")(3))
            host.SelectTask("Job001")
            ' A second End, on a task now Ready, gets the scheduler's not-running error in red.
            host.Form.endToolStripMenuItem.PerformClick()
            Assert.Equal("ERROR: The task ""Job001"" is not running." & vbLf, host.Form.schedLabel.Text)
            Assert.Equal(Color.Red, host.Form.schedLabel.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeGivesTheSelectedTaskANewCommand()
        Using host As New Host()
            host.Add("Job001", "C:\a.exe")
            host.SelectTask("Job001")
            ' Change sends the command box's new text for the selected task.
            host.Form.commandTextbox.Text = "C:\b.exe"
            host.Form.changeButton.PerformClick()
            Assert.StartsWith("WARNING: The scheduled task ""Job001"" has been changed", host.Form.schedLabel.Text)
            ' The stored command is trimmed before comparing, since the field may carry padding.
            Assert.Equal("C:\b.exe", host.Fields("Job001")(8).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedTask()
        Using host As New Host()
            host.Add("Job001", "C:\a.exe")
            host.Add("Job002", "C:\a.exe")
            host.SelectTask("Job001")
            host.Form.deleteToolStripMenuItem.PerformClick()
            Assert.Equal("SUCCESS: The scheduled task ""Job001"" was deleted." & vbLf, host.Form.schedLabel.Text)
            Assert.Null(host.Fields("Job001"))
            ' Only Job002 is left, both in the scheduler and in the list.
            Assert.Equal("Job002", Assert.Single(host.Form.ListView1.Items.Cast(Of ListViewItem)).Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteWithTwoRowsSelectedDeletesTheBottomOneAndNoOther()
        Using host As New Host()
            For Each name As String In {"Job001", "Job002", "Job003"}
                host.Add(name, "C:\a.exe")
            Next
            host.Form.ListView1.Items(0).Selected = True
            host.Form.ListView1.Items(1).Selected = True
            ' With rows 0 and 1 selected, one click deletes only Job002, the lower of the two.
            host.Form.deleteButton.PerformClick()
            Assert.Equal("SUCCESS: The scheduled task ""Job002"" was deleted." & vbLf, host.Form.schedLabel.Text)
            Assert.Equal({"Job001", "Job003"}, host.Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
        End Using
    End Sub

End Class
