''' <summary>
''' Checks which file the Log, Edit and Contents menu items hand to Notepad or the help viewer.
''' Host.Record puts a script in place of each program that writes its arguments to a file, and
''' Host.Recorded reads them back.
''' </summary>
Public Class NotepadAndHelpTests

    <Fact>
    Public Sub LogOpensTheSchedulersLogInNotepadOnlyWhenItExists()
        Using host As New Host()
            Dim args As String = host.Record("system32/notepad.exe")
            ' Host deletes SchedLgU.Txt, so this first click must launch nothing; a second
            ' recorded launch would break the one-line assertion below.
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

End Class
