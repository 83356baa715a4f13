''' <summary>
''' Drives Form1's schedule boxes directly: calendar picks, the start and end radio buttons, how
''' each schedule type enables and labels the interval, day, month, time and idle boxes, and the
''' check each box runs when left. A box is "left" through Host.Leave, which raises OnValidating and
''' reports whether Cancel was set, and the refusal is read back from ErrorProvider1. Browse is
''' answered by Host.WhenABoxOpens, which fills in and confirms the file dialog from inside its own
''' message loop.
''' </summary>
Public Class ScheduleBoxTests

    ''' <summary>
    ''' Raises DateSelected as a calendar click would, for a one-day range of today plus days, so
    ''' Pick(form, 2) selects the day after tomorrow.
    ''' </summary>
    Private Shared Sub Pick(ByVal form As Dates.Form1, ByVal days As Integer)
        Dim day As Date = Date.Today.AddDays(days)
        Host.Raise(form.calendar, "OnDateSelected", New DateRangeEventArgs(day, day))
    End Sub

    <Fact>
    Public Sub CalendarFillsStartThenEndAndRefusesAnEndBeforeTheStart()
        Using host As New Host()
            Dim form As Dates.Form1 = host.Form
            ' A MinDate of today keeps past days from being picked at all.
            Assert.Equal(Date.Today, form.calendar.MinDate)
            ' The first pick fills the start box and moves the check to End, so the next pick
            ' lands in the end box.
            Pick(form, 2)
            Assert.Equal(Date.Today.AddDays(2).ToString("dd/MM/yyyy"), form.startTextBox.Text)
            Assert.True(form.endRadioButton.Checked)
            ' An end date equal to the start passes and leaves schedLabel empty.
            Pick(form, 2)
            Assert.Equal(form.startTextBox.Text, form.endTextBox.Text)
            Assert.Equal("", form.schedLabel.Text)
            ' A day before the start is refused with error 0084, shown in red.
            Pick(form, 1)
            Assert.Equal("ERROR: 0084 - End Date must be later than Start Date.", form.schedLabel.Text)
            Assert.Equal(Color.Red, form.schedLabel.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub StartAndEndRadioButtonsClearTheirBoxes()
        Using host As New Host()
            host.Form.startTextBox.Text = Host.Tomorrow
            host.Form.endTextBox.Text = Host.Tomorrow
            ' Checking a radio button empties its own box: End clears the end date set just above,
            ' while the start date stays.
            host.Form.endRadioButton.Checked = True
            Assert.Equal(Host.Tomorrow & "|", host.Form.startTextBox.Text & "|" & host.Form.endTextBox.Text)
            host.Form.endTextBox.Text = Host.Tomorrow
            ' Start in turn clears the start box and keeps the end date, as the joined "|" strings
            ' show.
            host.Form.startRadioButton.Checked = True
            Assert.Equal("|" & Host.Tomorrow, host.Form.startTextBox.Text & "|" & host.Form.endTextBox.Text)
        End Using
    End Sub

    ''' <summary>open lists which of Interval, Day, Months, Start Time and Idle the type opens.</summary>
    <Theory>
    <InlineData("ONCE", "00010", "Interval", "Day", "", "")>
    <InlineData("DAILY", "10010", "Interval(1-365)", "Day", "1", "")>
    <InlineData("WEEKLY", "11010", "Interval(1-52)", "Day(Mon-Sun)", "1", "Mon")>
    <InlineData("MONTHLY", "11010", "Interval(1-12)", "Day(1-31)", "1", "1")>
    <InlineData("OnLogon", "00000", "Interval", "Day", "", "")>
    <InlineData("OnStart", "00000", "Interval", "Day", "", "")>
    <InlineData("OnIdle", "00001", "Interval", "Day", "", "")>
    <InlineData("Hourly", "10010", "Interval(1-23)", "Day", "1", "")>
    <InlineData("Minute", "10010", "Interval(1-1439)", "Day", "5", "")>
    Public Sub TheTypeOpensItsBoxes(ByVal type As String, ByVal open As String, ByVal intervalLabel As String, ByVal dayLabel As String, ByVal interval As String, ByVal day As String)
        Using host As New Host()
            Dim form As Dates.Form1 = host.Form
            ' Setting SelectedItem raises the type change just as a user's pick does, which sets
            ' up the boxes and labels.
            form.typeComboBox.SelectedItem = type
            Dim boxes As Control() = {form.intervalComboBox, form.dayTextBox, form.monthTextBox, form.timeTextBox, form.idleTextBox}
            ' The five Enabled flags join into a string such as 10010 for DAILY: interval on, day
            ' off, months off, time on, idle off.
            Assert.Equal(open, String.Concat(boxes.Select(Function(box) If(box.Enabled, "1", "0"))))
            ' The labels carry each type's range, and the interval box gets 1 by default, or 5 for
            ' Minute.
            Assert.Equal({intervalLabel, dayLabel, interval, day}, {form.moLabel.Text, form.dayLabel.Text, form.intervalComboBox.Text, form.dayTextBox.Text})
        End Using
    End Sub

    <Theory>
    <InlineData("5", "Day(1-31)", "1", "")>
    <InlineData("", "Day(1-31)", "1", "*")>
    <InlineData("FIRST", "Day(Mon-Sun)", "Mon", "*")>
    <InlineData("LASTDAY", "Day", "", "*")>
    Public Sub AMonthlyIntervalSetsUpDayAndMonths(ByVal interval As String, ByVal dayLabel As String, ByVal day As String, ByVal months As String)
        Using host As New Host()
            Dim form As Dates.Form1 = host.Form
            form.typeComboBox.SelectedItem = "MONTHLY"
            ' A MONTHLY interval offers only the six week and last-day words; a day number is
            ' typed in.
            Assert.Equal({"FIRST", "SECOND", "THIRD", "FOURTH", "LAST", "LASTDAY"}, form.intervalComboBox.Items.Cast(Of String))
            ' Starting from FIRST puts the boxes in weekday form, so each case shows its own value
            ' switching them back; for example, 5 turns Mon into 1 and empties and closes the
            ' months box.
            form.intervalComboBox.Text = "FIRST"
            form.intervalComboBox.Text = interval
            Assert.Equal({dayLabel, day, months}, {form.dayLabel.Text, form.dayTextBox.Text, form.monthTextBox.Text})
            ' LASTDAY needs no day, so the day box is the only one it closes.
            Assert.Equal(interval <> "LASTDAY", form.dayTextBox.Enabled)
            Assert.Equal(months <> "", form.monthTextBox.Enabled)
        End Using
    End Sub

    ''' <summary>refusal is the end of the message beside the box, or "" where the text passes.</summary>
    <Theory>
    <InlineData("DAILY", "", "intervalComboBox", "365", "")>
    <InlineData("DAILY", "", "intervalComboBox", "366", "Number must be from 1 to 365")>
    <InlineData("WEEKLY", "", "intervalComboBox", "", "Number must be from 1 to 52")>
    <InlineData("MONTHLY", "", "intervalComboBox", "", "")>
    <InlineData("MONTHLY", "", "intervalComboBox", "LASTDAY", "")>
    <InlineData("MONTHLY", "", "intervalComboBox", "EVERY", "Values are FIRST,SECOND,THIRD,FOURTH,LAST,LASTDAY or blank")>
    <InlineData("Hourly", "", "intervalComboBox", "24", "Number must be from 1 to 23 or blank")>
    <InlineData("WEEKLY", "", "dayTextBox", "sun", "")>
    <InlineData("WEEKLY", "", "dayTextBox", "*", "")>
    <InlineData("WEEKLY", "", "dayTextBox", "1", "Values are Mon,Tue,Wed,Thu,Fri,Sat,Sun,*")>
    <InlineData("MONTHLY", "1", "dayTextBox", "31", "")>
    <InlineData("MONTHLY", "1", "dayTextBox", "32", "Number must be from 1 to 31")>
    <InlineData("MONTHLY", "1", "dayTextBox", "Mon", "Number must be from 1 to 31")>
    <InlineData("DAILY", "", "timeTextBox", "23:59", "")>
    <InlineData("DAILY", "", "timeTextBox", "24:00", "Time must be in the range 00:00 - 23:59")>
    <InlineData("OnIdle", "", "idleTextBox", "10", "")>
    <InlineData("OnIdle", "", "idleTextBox", "ten", "in the range 1-999(minutes).")>
    <InlineData("ONCE", "", "pswdTextBox", "", "Click Help >Index >password for details.")>
    <InlineData("ONCE", "", "commandTextbox", "C:\Tools\Run.EXE", "")>
    <InlineData("ONCE", "", "commandTextbox", "run.bat", "")>
    <InlineData("ONCE", "", "commandTextbox", "page.hta", "")>
    <InlineData("ONCE", "", "commandTextbox", "multi", "")>
    <InlineData("ONCE", "", "commandTextbox", "notes.txt", "No executable command entered.")>
    Public Sub EachBoxIsCheckedWhenLeft(ByVal type As String, ByVal interval As String, ByVal box As String, ByVal text As String, ByVal refusal As String)
        Using host As New Host()
            Dim form As Dates.Form1 = host.Form
            form.typeComboBox.SelectedItem = type
            ' A MONTHLY day number is checked against 1-31 only after a numeric interval has been
            ' left, which puts the day box in day-of-month form.
            If interval <> "" Then Host.Leave(form.intervalComboBox, interval)
            ' Controls(box) finds the control by its Name among the form's direct children.
            Dim control As Control = form.Controls(box)
            ' Refused text must set Cancel, so Leave returns False; passing text must not.
            Assert.Equal(refusal = "", Host.Leave(control, text))
            ' EndsWith with an empty refusal passes against any message, so only the refused cases
            ' really check the text.
            Assert.EndsWith(refusal, form.ErrorProvider1.GetError(control))
        End Using
    End Sub

    <Theory>
    <InlineData("05/06/", 0, "Jan,Jul", "Jan", "")>
    <InlineData("05/06/", 0, "Jul", "Jul", "Months cannot be later than Jun.")>
    <InlineData("05/01/", 1, "Jan,Dec", "Jan,Dec", "")>
    <InlineData("15/03/", 0, "Mar,*", "*", "")>
    <InlineData("", 0, "Jan,Mar", "Jan,Mar", "")>
    <InlineData("", 0, "Foo", "Foo", "or * for every month.")>
    Public Sub MonthsAreCheckedAndStopAtTheEndDatesMonthInItsYear(ByVal dayMonth As String, ByVal years As Integer, ByVal typed As String, ByVal kept As String, ByVal refusal As String)
        Using host As New Host()
            host.Form.typeComboBox.SelectedItem = "MONTHLY"
            host.Form.intervalComboBox.Text = "FIRST"
            ' The end date is the given day and month plus today's year plus years; 05/06/ with 0
            ' gives June of this year and caps the months at Jun.
            If dayMonth <> "" Then host.Form.endTextBox.Text = dayMonth & (Date.Today.Year + years)
            Assert.Equal(refusal = "", Host.Leave(host.Form.monthTextBox, typed))
            ' The box is rewritten when left: with a June end, Jan,Jul keeps Jan without refusing;
            ' Mar,* becomes *; an end a year later lets Jan,Dec stand.
            Assert.Equal(kept, host.Form.monthTextBox.Text)
            Assert.EndsWith(refusal, host.Form.ErrorProvider1.GetError(host.Form.monthTextBox))
        End Using
    End Sub

    <Fact>
    Public Sub ADayNumberPassesAgainWhenTheBoxIsLeftASecondTime()
        Using host As New Host()
            host.Form.typeComboBox.SelectedItem = "MONTHLY"
            ' A numeric interval puts the day box in day-of-month form.
            Host.Leave(host.Form.intervalComboBox, "1")
            Assert.True(Host.Leave(host.Form.dayTextBox, "15"))
            ' A second number left in the same box must pass as well, not only the first.
            Assert.True(Host.Leave(host.Form.dayTextBox, "20"))
        End Using
    End Sub

    <Fact>
    Public Sub AOnceStartTimeOfTodayMustBeLaterThanNow()
        Using host As New Host()
            ' While the start date is left as the form has it, 00:00 is earlier than now and
            ' refused, and the message gives the present time in brackets.
            Assert.False(Host.Leave(host.Form.timeTextBox, "00:00"))
            Assert.StartsWith("Time must be later than present time(", host.Form.ErrorProvider1.GetError(host.Form.timeTextBox))
            host.Form.startTextBox.Text = Host.Tomorrow
            ' With the start moved to tomorrow, the same time passes.
            Assert.True(Host.Leave(host.Form.timeTextBox, "00:00"))
        End Using
    End Sub

    <Fact>
    Public Sub BrowseFillsCommandWithTheChosenFile()
        Using host As New Host()
            ' The file dialog works with Unix paths, so the Windows path from Script is turned
            ' back to slashes for the comparison.
            Dim chosen As String = host.Script("pick.bat", "true").Replace("\", "/")
            Dim choose As Action(Of Form) = Sub(dialog)
                                                ' Types the path into the dialog's focused control
                                                ' and presses its Open button, as a user would.
                                                dialog.ActiveControl.Text = chosen
                                                dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Open").PerformClick()
                                            End Sub
            ' The answer must be set up before the click, because the dialog blocks until the
            ' timer, run by the dialog's own loop, answers it.
            Host.WhenABoxOpens(choose)
            host.Form.browseButton.PerformClick()
            Assert.Equal(chosen, host.Form.commandTextbox.Text)
            ' Cleared so that the menu item's result can't be the button's leftover text.
            host.Form.commandTextbox.Text = ""
            Host.WhenABoxOpens(choose)
            host.Form.browseToolStripMenuItem.PerformClick()
            Assert.Equal(chosen, host.Form.commandTextbox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesWhileABoxFailsItsCheckAndGivesBackTheCulture()
        ' Saved before Host.Form, since showing Form1 switches the thread to en-AU.
        Dim culture As String = Threading.Thread.CurrentThread.CurrentCulture.Name
        Using host As New Host()
            Dim form As Dates.Form1 = host.Form
            Assert.Equal("en-AU", Threading.Thread.CurrentThread.CurrentCulture.Name)
            Host.Leave(form.pswdTextBox, "pw")
            form.timeTextBox.Focus()
            ' The focused time box now holds text its check would refuse, which would normally
            ' keep the focus there.
            form.timeTextBox.Text = "later"
            ' Exit must still close the form and dispose it.
            form.ExitToolStripMenuItem.PerformClick()
            Assert.True(form.IsDisposed)
            ' Closing must also put back the culture that was current before the form opened.
            Assert.Equal(culture, Threading.Thread.CurrentThread.CurrentCulture.Name)
        End Using
    End Sub

End Class
