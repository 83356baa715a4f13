''' <summary>
''' Checks how Form1 lists the scheduler's tasks in ListView1 and what selecting, sorting and
''' refreshing do. Job tasks are listed in seven columns: name, type, months, days, start date, end
''' date and start time; a task named Backup is left out. Selecting a row fills the command and
''' parameter boxes and writes the schedule into schedLabel in blue, or in red with "Failed to run"
''' for a task that can't run again; a wscript MultiSched.vbs command comes back as Multi. A column
''' click sorts and a second click reverses, with the first column's ImageIndex going from 0 to 1.
''' Refresh reloads the whole list and empties the entry boxes.
''' </summary>
Public Class TaskListTests

    <Fact>
    Public Sub ListsOnlyJobTasksWithTheirColumns()
        Using host As New Host()
            host.Add("Backup", "C:\b.exe")
            host.Add("Job001", "C:\a.exe", "/sc MONTHLY /mo FIRST /d MON /m JAN,FEB /st 09:15 /ed 31/12/2099")
            Dim row As ListViewItem = Assert.Single(host.Form.ListView1.Items.Cast(Of ListViewItem))
            Dim texts = row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)
            Assert.Equal({"Job001", "MONTHLY", "JAN,FEB", "MON", Host.Tomorrow, "31/12/2099", "09:15:00"}, texts)
            Assert.Equal("", host.Form.schedLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingATaskShowsItsScheduleCommandAndParameters()
        Using host As New Host()
            host.Add("Job001", "C:\Tools\run.exe /x 1")
            host.SelectTask("Job001")
            Assert.Equal("Schedule: (Job001) At 10:00 every day, starting " & Host.Tomorrow & ".", host.Form.schedLabel.Text)
            Assert.Equal(Color.Blue, host.Form.schedLabel.ForeColor)
            Assert.Equal("C:\Tools\run.exe", host.Form.commandTextbox.Text)
            Assert.Equal(" /x 1 ", host.Form.parametersTextBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ATaskThatCanRunNoMoreIsShownFailedInRed()
        Using host As New Host()
            host.Schtasks("/create /tn Job001 /tr C:\a.exe /sc ONCE /st 00:00 /sd " & Date.Today.ToString("dd/MM/yyyy") & " /ru me /rp pw")
            host.SelectTask("Job001")
            Assert.Equal("Failed to run", host.Form.ListView1.Items(0).SubItems(1).Text)
            Assert.EndsWith(". (Failed to run)", host.Form.schedLabel.Text)
            Assert.Equal(Color.Red, host.Form.schedLabel.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub AMultiSchedTaskShowsMultiAsItsCommand()
        Using host As New Host()
            host.Add("Job001", "C:\Windows\system32\wscript.exe  //B \""C:\Dates\MultiSched.vbs\""")
            host.SelectTask("Job001")
            Assert.Equal("Multi", host.Form.commandTextbox.Text)
            Assert.Equal("", host.Form.parametersTextBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AColumnClickSortsByThatColumnAndASecondClickReverses()
        Using host As New Host()
            host.Add("Job001", "C:\a.exe", "/sc DAILY /st 11:00")
            host.Add("Job002", "C:\a.exe", "/sc DAILY /st 09:00")
            Dim list As ListView = host.Form.ListView1
            Host.Raise(list, "OnColumnClick", New ColumnClickEventArgs(6))
            Assert.Equal({"Job002", "Job001"}, list.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
            Assert.Equal(0, list.Columns(0).ImageIndex)
            Host.Raise(list, "OnColumnClick", New ColumnClickEventArgs(6))
            Assert.Equal({"Job001", "Job002"}, list.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
            Assert.Equal(1, list.Columns(0).ImageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub AReloadAfterSortingByTypeListsEveryTaskWholeInTypeOrderAndTheNextColumnClickSorts()
        Using host As New Host()
            host.Add("Job001", "C:\a.exe", "/sc WEEKLY /d MON /st 10:00")
            host.Add("Job002", "C:\a.exe")
            host.Add("Job003", "C:\a.exe", "/sc ONCE /st 10:00")
            Dim list As ListView = host.Form.ListView1
            Host.Raise(list, "OnColumnClick", New ColumnClickEventArgs(1))
            host.Form.RefreshToolStripMenuItem.PerformClick()
            Assert.Equal({"Job002 DAILY 7", "Job003 ONCE 7", "Job001 WEEKLY 7"}, list.Items.Cast(Of ListViewItem).Select(Function(item) item.Text & " " & item.SubItems(1).Text & " " & item.SubItems.Count))
            Host.Raise(list, "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal({"Job001", "Job002", "Job003"}, list.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
        End Using
    End Sub

    <Fact>
    Public Sub RefreshReloadsTheListAndClearsTheBoxes()
        Using host As New Host()
            host.Form.commandTextbox.Text = "C:\a.exe"
            host.Form.parametersTextBox.Text = "/x"
            host.Form.startTextBox.Text = Host.Tomorrow
            host.Form.endRadioButton.Checked = True
            host.Form.endTextBox.Text = Host.Tomorrow
            host.Add("Job001", "C:\a.exe")
            host.Form.RefreshToolStripMenuItem.PerformClick()
            Assert.Equal("Job001", host.Form.ListView1.Items(0).Text)
            Assert.Equal("", host.Form.commandTextbox.Text & host.Form.parametersTextBox.Text & host.Form.startTextBox.Text & host.Form.endTextBox.Text)
            Assert.True(host.Form.startRadioButton.Checked)
        End Using
    End Sub

End Class
