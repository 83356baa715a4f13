Option Explicit On
Imports System.Diagnostics
Imports System.Threading
Imports System.IO
Imports System.IO.FileAttributes
Imports System.Globalization
Imports System.ComponentModel
Imports System.Text.RegularExpressions

''' <summary>
''' The form holds all state as fields, and all work happens in its event handlers on the UI thread,
''' including the blocking waits on schtasks output.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Set once in Form1_Load to today's date text. It becomes the calendar's minimum and
    ''' startTextBox.Tag, which timeTextBox_Validating reads back as "today".
    ''' </summary>
    Dim strToday As String = ""
    ''' <summary>
    ''' jobCount is the row counter for QueryValues.
    ''' </summary>
    Dim jobCount As Int32 = 0
    ''' <summary>
    ''' Rows live in the last dimension because ReDim Preserve can only grow the last one. Columns
    ''' 0-20 are fixed. jobCount is 0 at this point, so the array starts with a single row.
    ''' </summary>
    Dim jobFields(20, jobCount) As String
    ''' <summary>
    ''' Maps a task name to its row in jobFields. Names differing only in case share one key.
    ''' </summary>
    Dim jobDictionary As Dictionary(Of String, Int32) = New Dictionary(Of String, Int32)(StringComparer.CurrentCultureIgnoreCase)
    ''' <summary>
    ''' Out target for the TryGetValue calls in QueryValues and in the Create naming loop. Only
    ''' whether the key exists matters, and the value retrieved is ignored.
    ''' </summary>
    Dim value As Integer = 0
    ''' <summary>
    ''' Filled only by pswdTextBox_Validating, and only from a non-empty box. It is appended after
    ''' /rp in the Create and Change command lines.
    ''' </summary>
    Dim pswd As String = ""
    ''' <summary>
    ''' The user name is wrapped in double quotes so that a name containing spaces reaches /ru as
    ''' one argument.
    ''' </summary>
    Dim strUser As String = """" & Environment.UserName & """"
    ''' <summary>
    ''' Rebuilt on every click in CreateButton_Click as a leading space plus the parameters, then
    ''' joined to the command inside the quoted /tr value.
    ''' </summary>
    Dim commandParms As String = ""
    ''' <summary>
    ''' Application folder, where Scheduler.ini, MultiSched.vbs and Scheduler.chm are looked for.
    ''' </summary>
    Dim myLocation As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Windows folder, used to build the paths of wscript.exe, notepad.exe and SchedLgU.Txt.
    ''' </summary>
    Dim myWindir As String = Environment.GetEnvironmentVariable("windir")
    ''' <summary>
    ''' Holds the thread culture from before Form1_Load swaps in en-AU, so that FormClosing can put
    ''' it back.
    ''' </summary>
    Dim MyCulture As CultureInfo
    Dim sortUp As Icon = My.Resources.sortUp
    Dim sortDown As Icon = My.Resources.sortDown
    ''' <summary>
    ''' -1 means no column has been clicked yet, so the first click on any column, column 0
    ''' included, counts as a new column and sorts ascending.
    ''' </summary>
    Dim sortColumn As Integer = -1
    ''' <summary>
    ''' Holds sortUp at index 0 and sortDown at index 1, in the order Form1_Load adds them.
    ''' ColumnClick picks between them through column 0's ImageIndex.
    ''' </summary>
    Dim imageListSmall As New ImageList()


    ''' <summary>
    ''' Sets up culture, dates, the initial list, the default schedule type and the password box
    ''' before the form first shows.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        MyCulture = Thread.CurrentThread.CurrentCulture
        ' Membership is tested against the administrators role name. A non-member sees the message
        ' and the form is asked to close.
        If My.User.IsInRole("administrators") = False Then
            MessageBox.Show("Only Administrator accounts can use this application.", "Automatic Task Scheduler", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            Me.Close()
        End If

        Try
            'Enable dates to be shown as AU, not US
            ' Date text is parsed and formatted day-first from here on, including the
            ' textbox-to-Date conversions and the /sd and /ed values passed to schtasks.
            ' FormClosing restores the saved culture.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-AU", False)

            ' Today's date is converted to text in the en-AU format set just above, and Mid keeps
            ' at most its first ten characters.
            strToday = Mid(Date.Today(), 1, 10)
            startTextBox.Tag = strToday
            ' The text converts back to a Date under the same culture, so the calendar rejects
            ' days before today.
            calendar.MinDate = strToday
            ' PadLeft to 33 characters pushes the long date text to the right inside the label.
            todayLabel.Text = ("Today: " & DateTime.Now.ToString("D")).PadLeft(33, " ")
            ' ColumnClick has no Handles clause, so this line is its only wiring.
            AddHandler Me.ListView1.ColumnClick, AddressOf Me.ColumnClick

            '---Populate Listview fields---
            QueryValues()

            '---Default type is ONCE---
            typeComboBox.SelectedIndex = 0

            '---Change font style to protect password---
            pswdTextBox.Font = New Font("Wingdings", 9, FontStyle.Regular, GraphicsUnit.Point, CType(2, Byte))
            pswdTextBox.PasswordChar = "l"
            pswdTextBox.Text = ""

            ' Puts the caret in the password box first, so its Validating handler runs and stores
            ' pswd when the user moves to another control.
            If pswdTextBox.Focused = False Then
                pswdTextBox.Focus()
            End If

            'If Listview is empty
            If ListView1.Items.Count = 0 Then
                ' An empty list after QueryValues is reported in blue rather than as an error.
                schedLabel.ForeColor = Color.Blue
                schedLabel.Text = "There are no Scheduled Tasks in the Job queue."

            End If
        Catch ex As Exception
            ' Any exception above only shows this code in schedLabel. The sort icons below are
            ' still set up.
            schedLabel.Text = "Error: 0051"
        End Try

        ' Add order fixes the indexes: 0 is sortUp and 1 is sortDown.
        imageListSmall.Images.Add(sortUp)
        imageListSmall.Images.Add(sortDown)
        ListView1.SmallImageList = imageListSmall
        ' Column 0 starts with index 1, the sortDown icon, until ColumnClick changes it.
        ListView1.Columns(0).ImageIndex = 1
    End Sub

    ''' <summary>
    ''' Writes the picked date into the start or end box, depending on which radio button is
    ''' checked, then checks that start is not after end. Picking a start date clears the end box
    ''' and switches to end mode, so the next pick fills the end date.
    ''' </summary>
    Private Sub calendar_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calendar.DateSelected

        Dim startDate As Date
        Dim endDate As Date
        Dim diff As Integer

        'Clear TimeTextBox
        timeTextBox.Text = ""
        ' Red is set in advance, so any error text below shows in red. Cleared messages are empty
        ' and show no colour.
        schedLabel.ForeColor = Color.Red

        If startRadioButton.Checked = True Then
            ' Under en-AU, ToShortDateString is day-first. PadLeft only adds zeros in front when
            ' the whole string is shorter than ten characters, so a nine-character result gains
            ' one leading zero.
            startTextBox.Text = (e.Start).ToShortDateString.PadLeft(10, "0")
            'Reset endTextBox, in case user changed start date
            endTextBox.Text = ""
            ' Checking the end button also fires endRadioButton_CheckedChanged, which clears
            ' endTextBox as well.
            endRadioButton.Checked = True

        Else
            endTextBox.Text = (e.Start).ToShortDateString.PadLeft(10, "0")
        End If

        'startDate cannot be empty
        If startTextBox.Text.Equals("") Then
            ' Reached when an end date is picked while the start box is empty.
            schedLabel.Text = "ERROR: Start Date cannot be blank."
            System.Media.SystemSounds.Beep.Play()
        Else

            schedLabel.Text = ""

            'Test wether Start Date is later than End Date
            If endTextBox.Text.Equals("") = False Then
                Try
                    ' Assigning text to a Date converts it with the current en-AU culture, so the
                    ' text is read day-first. Text that is not a date throws and is reported
                    ' below.
                    startDate = startTextBox.Text
                    endDate = endTextBox.Text
                Catch ex As Exception
                    schedLabel.Text = "ERROR: 0078 - invalid dates."
                    Exit Sub
                End Try

                ' Both dates are at midnight, so the hour difference is a multiple of 24. The same
                ' day gives 0 and passes, and an end one day before the start gives -24 and is
                ' rejected.
                diff = DateAndTime.DateDiff(DateInterval.Hour, startDate, endDate)

                If diff < 0 Then
                    schedLabel.Text = "ERROR: 0084 - End Date must be later than Start Date."
                    System.Media.SystemSounds.Beep.Play()
                Else
                    schedLabel.Text = ""
                    ' A valid range moves focus on to the schedule type.
                    typeComboBox.Focus()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' For each selected row, finds its jobFields row by task name and shows the stored schedule.
    ''' It then splits the stored Task To Run into command and parameters. With several rows
    ''' selected, each pass overwrites the label and both boxes, so the last index in
    ''' SelectedIndices is what remains shown.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim selections As ListView.SelectedIndexCollection = ListView1.SelectedIndices
        Dim strMsg As String
        Dim row As String = ""
        Dim failedToRun As String = ""
        Dim charPos As Integer
        Dim pattern, taskToRun, taskName As String


        ' The SelectedIndexChanged event also fires when the selection becomes empty. That case
        ' leaves the label and boxes unchanged.
        If ListView1.SelectedItems.Count > 0 Then

            schedLabel.ForeColor = Color.Blue
            Try
                For Each i As Integer In selections
                    ' SubItems(0) is the task name text that QueryValues used as both the item
                    ' text and the dictionary key.
                    taskName = ListView1.Items(i).SubItems(0).Text

                    If jobDictionary.ContainsKey(taskName) Then
                        ' row is a String. The Int32 from the dictionary is converted to text here
                        ' and converted back to an index when used as a jobFields subscript.
                        row = jobDictionary(taskName)
                    End If

                    'Is LastRun = "Failed to run"
                    If jobFields(1, row).Contains("Failed") Then
                        ' QueryValues writes "Failed to run" into column 1 when the task's field 2
                        ' contains Never. That text is what the Contains test above finds.
                        schedLabel.ForeColor = Color.Red
                        failedToRun = " (Failed to run)"
                    Else
                        schedLabel.ForeColor = Color.Blue
                        failedToRun = ""
                    End If

                    ' Column 10 holds the Schedule field with the full stop that QueryValues
                    ' appends.
                    strMsg = "Schedule: (" & taskName & ") " & jobFields(10, row) & failedToRun
                    'Set maximum length of one line message to 95 characters
                    If strMsg.Length > 95 Then
                        ' InStrRev searches backward from position 95 for a space, and the message
                        ' is broken there with the space dropped. For a 120-character message
                        ' whose last space at or before 95 is at 90, characters 1-89 form the
                        ' first line and 91 onward the second.
                        charPos = InStrRev(strMsg, " ", 95)
                        schedLabel.Text = Mid(strMsg, 1, charPos - 1) & vbCrLf & Mid(strMsg, charPos + 1)
                    Else
                        schedLabel.Text = strMsg
                    End If

                    parametersTextBox.Text = ""
                    commandTextbox.Text = ""

                    ' The appended space means a match always leaves at least one character for
                    ' parms. A bare path therefore yields a parms value of a single space.
                    taskToRun = jobFields(7, row) & " "
                    ' Group 1 matches a backslash, then characters other than backslash, colon or
                    ' slash, then a dot and 2-4 letters or digits. It cannot cross a backslash, so
                    ' it lands on the path segment that holds the extension. For C:\Tools\run.exe
                    ' -x plus the space, group 1 is \run.exe and parms is " -x ".
                    pattern = "(\\[^\\:/]+\.[a-z0-9]{2,4})(?<parms>.*)$"
                    Dim MyRegex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    Dim match As System.Text.RegularExpressions.Match = MyRegex.Match(taskToRun)
                    If match.Success = True Then
                        ' $` is the text before the match. Prefixing it to group 1 rebuilds the
                        ' full executable path, such as C:\Tools\run.exe in the example above.
                        commandTextbox.Text = match.Result("$`$1")
                        parametersTextBox.Text = match.Result("${parms}")
                    End If

                    'is MultiSched.vbs a Parameter
                    If parametersTextBox.Text.ToLower.Contains("multisched.vbs") Then
                        ' A stored task whose parameters name multisched.vbs is shown as "Multi".
                        ' CreateButton_Click expands that same keyword back into the wscript
                        ' command line.
                        commandTextbox.Text = "Multi"
                        parametersTextBox.Text = ""
                    End If


                Next i

            Catch ex As Exception
                ' A failure in any selected row stops the loop and leaves whatever the earlier
                ' passes wrote, apart from this label.
                schedLabel.Text = "Error: 0146"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A click on a new column sorts ascending, and a repeat click on the same column flips the
    ''' direction. Only column 0's header icon changes: index 0 for ascending and index 1 for
    ''' descending. Sort runs before the new comparer is assigned, and assigning ListViewItemSorter
    ''' itself makes the list sort again with the new column and order.
    ''' </summary>
    Private Sub ColumnClick(ByVal o As Object, ByVal e As ColumnClickEventArgs)
        ' sortColumn remembers the last clicked column across calls, and is the only state that
        ' tells a repeat click from a new one.
        If (e.Column <> sortColumn) Then
            ' Set the sort column to the new column. 
            sortColumn = e.Column
            ' Set the sort order to ascending by default. 
            ListView1.Sorting = SortOrder.Ascending
            ' The icon is always set on column 0, whichever column was clicked.
            ListView1.Columns(0).ImageIndex = 0
        Else
            ' Determine what the last sort order was and change it. 
            If (ListView1.Sorting = SortOrder.Ascending) Then
                ' A repeat click after ascending switches to descending and shows icon 1.
                ListView1.Sorting = SortOrder.Descending
                ListView1.Columns(0).ImageIndex = 1
            Else
                ListView1.Sorting = SortOrder.Ascending
                ListView1.Columns(0).ImageIndex = 0
            End If
        End If
        ' Call the sort method to manually sort. 
        ListView1.Sort()
        ' Set the ListViewItemSorter property to a new ListViewItemComparer 
        ' object to sort the items in the ListView. 
        ListView1.ListViewItemSorter = New ListViewItemComparer(e.Column, _
           ListView1.Sorting)
    End Sub


    ''' <summary>
    ''' Rebuilds ListView1, jobFields and jobDictionary from schtasks output. Afterwards jobCount
    ''' equals the number of listed jobs.
    ''' </summary>
    Private Sub QueryValues()
        Dim sr As StreamReader
        Dim csvLine As String
        Dim strParts As String()
        Dim taskName, schedule, taskToRun, startIn, scheduleType, startTime, days, months, endDate As String
        Dim startDate As Date
        ' New rows overwrite jobFields from row 0. After the first job the ReDim below cuts the
        ' array to jobCount+1 rows, so at the end the array has exactly one more row than jobs.
        ' When no job is found, the array keeps its old size.
        jobCount = 0

        ' Both the list and the dictionary are emptied before reading, so tasks no longer in the
        ' scheduler disappear.
        ListView1.Items.Clear()
        jobDictionary.Clear()
        ' A new Process is created on each call and closed in Finally, so nothing is shared
        ' between calls.
        Dim myProcess As New Process
        Dim startInfo As New ProcessStartInfo("schtasks.exe")
        Try
            startInfo.UseShellExecute = False
            startInfo.RedirectStandardOutput = True
            startInfo.RedirectStandardError = True
            startInfo.CreateNoWindow = True
            ' With /fo csv each field is quoted and comma-separated, /nh asks for no header row,
            ' and /v adds the verbose columns that the fixed indexes below read.
            startInfo.Arguments = " /query /fo csv /nh /v"
            myProcess.StartInfo = startInfo
            myProcess.Start()
            sr = myProcess.StandardOutput
            ' The first line of output is read and discarded before the loop starts.
            csvLine = sr.ReadLine()
            ListView1.BeginUpdate()

            ' Each pass handles one CSV line. Only lines whose name field starts with JOB become
            ' rows.
            Do
                csvLine = sr.ReadLine
                ' At end of stream ReadLine returns Nothing, and VB treats Nothing as equal to ""
                ' in string comparison, so this test ends the loop in both cases. The Loop Until
                ' test is therefore only reached with non-empty lines.
                If csvLine = "" Then
                    Exit Do
                End If
                ' Splitting on the three-character sequence quote, comma, quote separates the
                ' quoted fields without breaking commas inside a field. The first part keeps its
                ' leading quote and the last part its trailing quote. The fields a, b,c and d come
                ' back as three parts, the middle one being b,c.
                strParts = Split(csvLine, """,""")

                ' Only tasks whose name field, index 1, starts with JOB in any case are loaded.
                ' This matches the JobNNN names that Create generates.
                If strParts(1).ToUpper.StartsWith("JOB") Then
                    taskName = strParts(1)
                    schedule = strParts(7) & "."
                    taskToRun = strParts(8)
                    startIn = strParts(9)
                    scheduleType = strParts(12)
                    startTime = strParts(13)
                    ' startDate is a Date, so the CSV text is converted under the en-AU culture.
                    ' Text that does not convert throws, and the Catch stops the listing with the
                    ' rows read so far.
                    startDate = strParts(14)
                    endDate = strParts(15)
                    days = strParts(16)
                    months = strParts(17)

                    ' Columns 1 to 6 feed the ListView subitems below. Columns 7, 10 and 11 keep
                    ' the command, schedule text and start folder for the selection handler.
                    jobFields(1, jobCount) = scheduleType
                    jobFields(2, jobCount) = months
                    jobFields(3, jobCount) = days
                    jobFields(4, jobCount) = startDate
                    jobFields(5, jobCount) = endDate
                    jobFields(6, jobCount) = startTime
                    jobFields(7, jobCount) = taskToRun
                    ' The full stop appended when schedule was read is what ends the sentence in
                    ' the selection message.
                    jobFields(10, jobCount) = schedule
                    jobFields(11, jobCount) = startIn

                    ' When field 2 contains Never, column 1 is replaced with "Failed to run". Both
                    ' the list and the selection handler show that text instead of the schedule
                    ' type.
                    If strParts(2).Contains("Never") Then
                        jobFields(1, jobCount) = "Failed to run"
                    End If

                    Dim newItem As ListViewItem
                    ' Items.Add returns the new item, and its subitems are added in column order 1
                    ' to 6.
                    newItem = ListView1.Items.Add(taskName)
                    newItem.SubItems.Add(jobFields(1, jobCount))
                    newItem.SubItems.Add(jobFields(2, jobCount))
                    newItem.SubItems.Add(jobFields(3, jobCount))
                    newItem.SubItems.Add(jobFields(4, jobCount))
                    newItem.SubItems.Add(jobFields(5, jobCount))
                    newItem.SubItems.Add(jobFields(6, jobCount))

                    newItem = Nothing
                    ' A name already in the dictionary, possibly differing only in case, keeps its
                    ' first row. The later duplicate still gets a ListView row.
                    If jobDictionary.TryGetValue(taskName, value) = False Then
                        jobDictionary.Add(taskName, jobCount)
                    End If
                    ' jobCount counts every loaded job, duplicates included, so it equals the
                    ' number of ListView rows added.
                    jobCount = jobCount + 1

                    ' Adds one empty row after each job, so the array always keeps one spare row
                    ' and row jobCount lines up with the value stored in jobDictionary.
                    ReDim Preserve jobFields(20, jobCount)
                End If

            Loop Until csvLine Is Nothing
            ' Sort applies the current Sorting value and any comparer set earlier by ColumnClick.
            ListView1.Sort()


        Catch ex As Exception
            ' A short line with too few fields also lands here. The rows loaded before it stay in
            ' the list.
            schedLabel.Text = "Error: 0235"
        Finally
            ' EndUpdate runs in Finally so the list repaints even when parsing fails part way.
            ListView1.EndUpdate()
            ' Closing the reader and the Process releases their handles. The child process is not
            ' waited on.
            If sr IsNot Nothing Then
                sr.Close()
            End If
            myProcess.Close()
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves nine buttons and menu items and dispatches on the sender's Text,
    ''' including the &amp; mnemonics, so renaming a caption changes which branch runs. It builds
    ''' the quoted /tr value, applies the list selection, assembles the schtasks arguments for the
    ''' chosen action, runs schtasks, shows its reply and reloads the list.
    ''' </summary>
    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles checkButton.Click, deleteButton.Click, changeButton.Click, CreateButton.Click, createToolStripMenuItem.Click, deleteToolStripMenuItem.Click, changeToolStripMenuItem.Click, testToolStripMenuItem.Click, endToolStripMenuItem.Click
        Dim commandText As String
        Dim cmd As String
        Dim clickedItem As Object
        Dim myProcess As Process
        Dim startInfo As ProcessStartInfo
        Dim errorOutput As StreamReader
        Dim outPut As StreamReader
        Dim ERR_STR, SCHED_STR, TaskInterval As String
        Dim howOften, scdate, scday, scmonth, scType, sedate, sstime As String
        Dim jobNumber As Int32
        Dim schedName As String

        ' Keeps the box's own text. The box is rewritten with quotes or the wscript path while cmd
        ' is built, and restored from this copy afterwards.
        commandText = commandTextbox.Text
        ' A command containing a space is wrapped in \" pairs, which nest inside the outer quotes
        ' added further down. C:\My Tools\run.exe with parameter -x becomes the /tr value "\"C:\My
        ' Tools\run.exe\" -x".
        If InStr(commandTextbox.Text.Trim, " ") <> 0 Then

            commandTextbox.Text = "\""" & commandTextbox.Text & "\"""
        End If

        ' The leading space separates the parameters from the command inside cmd. Empty parameters
        ' leave a single trailing space.
        commandParms = " " & parametersTextBox.Text
        '---Check if MultiSched.vbs should be used---
        If commandTextbox.Text.ToUpper.Equals("MULTI") Then
            ' Multi needs Scheduler.ini in the application folder. Without it the click stops here
            ' and nothing is sent to schtasks.
            If File.Exists(myLocation & "\Scheduler.ini") Then
                commandTextbox.Text = myWindir & "\system32\wscript.exe "
                ' //B runs the script in wscript's batch mode. Any parameters typed in the box are
                ' replaced by the quoted MultiSched.vbs path.
                commandParms = " //B \""" & myLocation & "\MultiSched.vbs\"""
            Else
                schedLabel.ForeColor = Color.Red
                schedLabel.Text = "ERROR: Unable to find file ""Scheduler.ini"" - Use ""File > Edit"" to create"
                Exit Sub
            End If
        End If

        ' One outer pair of double quotes makes command plus parameters a single /tr argument.
        cmd = """" & commandTextbox.Text & commandParms & """"
        ' The box shows the user's original text again before any action runs.
        commandTextbox.Text = commandText

        '---Change/Cancel/Delete/TestRun Job---

        ' A Button or a ToolStripMenuItem. Its Text is read late-bound, which only compiles
        ' while Option Strict stays off.
        clickedItem = sender

        ' Indices are read before the loop. LINQ's Reverse buffers the whole sequence before
        ' yielding, so removing rows inside the loop does not disturb it.
        Dim listViewSelections As ListView.SelectedIndexCollection = ListView1.SelectedIndices
        Dim selectedTask As String = ""
        ' cnt is taken before Delete removes rows, so the branches below still see how many rows
        ' were selected.
        Dim cnt As Integer = ListView1.SelectedItems.Count

        ' Walks the selection from the bottom row up, so that removing a row for Delete does not
        ' shift the rows still to come.
        For Each indx As Integer In listViewSelections.Cast(Of Integer).Reverse()
            Dim scdName As String = ListView1.Items(indx).SubItems(0).Text
            ' The rows leave the view and the dictionary before schtasks runs. The QueryValues
            ' call at the end rebuilds both from the scheduler.
            If clickedItem.Text = ("&Delete") Then
                ListView1.Items.RemoveAt(indx)
                jobDictionary.Remove(scdName)
            End If
            ' Each selected row clears the status label before the schtasks reply is shown.
            schedLabel.Text = ""
            ' Only the bottom selected name, the first walked, is kept, so Delete, Change, Test Run
            ' and End each target a single task.
            If selectedTask = "" Then selectedTask = scdName
        Next indx

        ' The ProcessStartInfo is prepared for every action. Only Arguments differs between
        ' branches.
        myProcess = New Process
        startInfo = New ProcessStartInfo("schtasks.exe")
        startInfo.UseShellExecute = False
        startInfo.RedirectStandardOutput = True
        startInfo.RedirectStandardError = True
        startInfo.CreateNoWindow = True

        Try
            ' Each Case string must match the caption exactly, ampersand included. Any other
            ' caption takes Case Else and runs nothing.
            Select Case clickedItem.Text
                Case "C&reate"
                    ' A missing start date or command reloads the list and leaves without running
                    ' schtasks.
                    If startTextBox.Text = "" Or commandTextbox.Text = "" Then
                        schedLabel.ForeColor = Color.Red
                        schedLabel.Text = "ERROR: Start Date or Command missing."
                        System.Media.SystemSounds.Beep.Play()
                        QueryValues()
                        commandTextbox.Text = commandText
                        Exit Sub
                    End If
                    ' A time is required except for OnIdle, OnStart and OnLogon, which are
                    ' triggered by events and get no /st.
                    If timeTextBox.Text = "" And typeComboBox.Text <> ("OnIdle") And typeComboBox.Text <> ("OnStart") And typeComboBox.Text <> ("OnLogon") Then
                        schedLabel.ForeColor = Color.Red
                        System.Media.SystemSounds.Beep.Play()
                        schedLabel.Text = "ERROR: time missing or format is invalid."
                        Exit Sub
                    Else
                        schedLabel.ForeColor = Color.Blue
                        schedLabel.Text = ""
                        schedName = ""
                        jobNumber = 0

                        ' Counts up from 1 until a name is free, so the lowest unused number is
                        ' reused. With Job001 and Job002 listed, Job003 is chosen. If only Job002
                        ' exists, Job001 is chosen. Because the dictionary ignores case, a listed
                        ' job001 also counts as taken.
                        Do
                            jobNumber += 1
                            schedName = "Job" & CStr(jobNumber).PadLeft(3, "0")
                        Loop Until jobDictionary.TryGetValue(schedName, value) = False

                        'take schedule options and construct command line 
                        TaskInterval = intervalComboBox.Text
                        ' Each option below is built with its leading space and switch, so an
                        ' option cleared to "" simply drops out of the joined line.
                        scType = typeComboBox.Text
                        sedate = " /ed " & endTextBox.Text
                        scday = " /d " & dayTextBox.Text
                        scdate = " /sd " & startTextBox.Text
                        ' ":00" adds seconds to the HH:mm text from the time box, so 09:30 becomes
                        ' 09:30:00.
                        sstime = " /st " & timeTextBox.Text & ":00"
                        scmonth = ""
                        howOften = ""
                        ' Options the chosen type does not take are blanked here. For example,
                        ' ONCE keeps only /st and /sd from the defaults set above.
                        Select Case scType
                            Case "DAILY", "Minute", "Hourly"
                                scday = ""
                                scmonth = ""
                            Case "ONCE"
                                sedate = ""
                                scday = ""
                                scmonth = ""
                            Case "WEEKLY"
                                scmonth = ""
                            Case "MONTHLY"
                                'Make sure interval is between 1 and 12
                                Select Case TaskInterval
                                    ' A numeric interval from 1 to 12 takes a day number and no
                                    ' month list.
                                    Case 1 To 12
                                        scmonth = ""
                                        scday = " /d " & dayTextBox.Text
                                    ' The ordinal words and a blank interval take both /m months
                                    ' and /d day.
                                    Case "FIRST", "SECOND", "THIRD", "FOURTH", "LAST", ""
                                        scmonth = " /m " & monthTextBox.Text
                                        scday = " /d " & dayTextBox.Text
                                    ' LASTDAY takes the month list and no day.
                                    Case "LASTDAY"
                                        scmonth = " /m " & monthTextBox.Text
                                        scday = ""
                                    Case Else

                                End Select

                            Case "OnLogon", "OnStart"
                                sedate = ""
                                scday = ""
                                scmonth = ""
                                sstime = ""
                            Case "OnIdle"
                                sedate = ""
                                scmonth = ""
                                sstime = ""
                                ' For OnIdle the day slot carries /i with the idle minutes instead
                                ' of a day.
                                scday = " /i " & idleTextBox.Text
                            Case Else
                                sedate = ""
                        End Select
                        ' An empty end box drops /ed for every type, including those that kept it
                        ' above.
                        If endTextBox.Text = "" Then
                            sedate = ""
                        End If

                        ' The interval goes to /mo exactly as typed, so the ordinal words are
                        ' passed as text.
                        If TaskInterval <> "" Then
                            howOften = " /mo " & TaskInterval
                        Else
                            howOften = ""
                        End If

                        ' The order is name, task and type, then the type options, then
                        ' credentials. A ONCE job at 09:30 becomes /create /tn Job001 /tr cmd /sc
                        ' ONCE /st 09:30:00 /sd with the start text, then /ru with the quoted user
                        ' and /rp with pswd.
                        startInfo.Arguments = " /create /tn " & schedName & " /tr " & cmd & " /sc " & scType & scday & sstime & scdate & sedate & howOften & scmonth & " /ru " & strUser & " /rp " & pswd
                    End If
                    ' The time box is emptied after a Create, so the next job needs a fresh time.
                    timeTextBox.Text = ""
                Case "&Delete"
                    If cnt > 0 Then
                        commandTextbox.Text = ""
                        parametersTextBox.Text = ""
                        ' Only selectedTask, the bottom selected row, is deleted. /f skips the
                        ' confirmation prompt, which the hidden process could not answer.
                        startInfo.Arguments = " /delete /tn " & selectedTask & " /f"
                        commandTextbox.Enabled = True
                        parametersTextBox.Enabled = True
                    Else : Exit Sub
                    End If
                Case "Ch&ange"
                    If cnt > 0 Then
                        ' Change resends only the task command and the credentials. The schedule
                        ' options are left as they are.
                        startInfo.Arguments = " /change /tn " & selectedTask & " /tr " & cmd & " /ru " & strUser & " /rp " & pswd
                    Else : Exit Sub
                    End If

                Case "Test R&un"
                    If cnt > 0 Then
                        ' /run starts the selected task immediately, outside its schedule.
                        startInfo.Arguments = " /run /tn " & selectedTask
                    Else : Exit Sub
                    End If

                Case "E&nd"
                    If cnt > 0 Then
                        ' /end stops the selected task if it is running.
                        startInfo.Arguments = " /end /tn " & selectedTask
                    Else : Exit Sub
                    End If

                ' Captions not handled above, for instance the check button's, end here without
                ' starting a process.
                Case Else
                    Exit Sub
            End Select

        Catch ex As Exception
            ' A failure while building arguments reloads the list, which also brings back rows
            ' that Delete removed from the view.
            schedLabel.Text = "Error: 0409"
            QueryValues()
            Exit Sub
        End Try

        Try
            ' DoEvents lets the form repaint before the thread blocks on schtasks output.
            My.Application.DoEvents()
            myProcess.StartInfo = startInfo
            myProcess.Start()
            outPut = myProcess.StandardOutput
            errorOutput = myProcess.StandardError
            ' Standard output is read to the end first, then standard error. Both calls wait for
            ' the child to close the stream.
            SCHED_STR = outPut.ReadToEnd
            ERR_STR = errorOutput.ReadToEnd

            ' Non-empty standard output counts as success and is shown in blue. Otherwise standard
            ' error is shown in red.
            If SCHED_STR.Equals("") = False Then
                schedLabel.ForeColor = Color.Blue

                If SCHED_STR.StartsWith("WARNING") Then
                    ' A reply starting with WARNING is cut to its first 53 characters and given a
                    ' fixed ending.
                    SCHED_STR = Mid(SCHED_STR, 1, 53) & "... but may not run (invalid password)."
                End If
                schedLabel.Text = SCHED_STR

            Else
                schedLabel.ForeColor = Color.Red

                ' When standard error has both ERROR and Type, the text is cut just before the
                ' first Type. InStr is 1-based, so err is the length kept: "ERROR: bad. Type ..."
                ' keeps "ERROR: bad. ".
                If ERR_STR.Contains("ERROR") And ERR_STR.Contains("Type") Then

                    Dim err As Integer = InStr(ERR_STR, "Type") - 1
                    ERR_STR = Mid(ERR_STR, 1, err)
                End If
                schedLabel.Text = ERR_STR
            End If

        Catch ex As Exception
            schedLabel.Text = "Error: 0436"
        Finally
            ' The streams are closed only when they were reached, so a failure to start does not
            ' cause a second error here.
            If outPut IsNot Nothing Then outPut.Close()
            If errorOutput IsNot Nothing Then errorOutput.Close()
            myProcess.Close()

            ' Reloading in Finally means the list matches the scheduler after every run,
            ' successful or not.
            QueryValues()
        End Try
    End Sub

    ''' <summary>
    ''' Enables and clears fields to suit the schedule type and sets the interval bound in
    ''' intervalComboBox.Tag. Assigning intervalComboBox.Text here fires
    ''' intervalComboBox_TextChanged, which may change the day and month boxes again. For MONTHLY,
    ''' setting "1" switches the day box to numbers.
    ''' </summary>
    Private Sub typeComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles typeComboBox.SelectedIndexChanged
        Select Case typeComboBox.Text
            Case "OnLogon", "OnIdle", "OnStart"
                ' SelectedItem is compared late-bound with a string, which Option Strict Off
                ' allows.
                If typeComboBox.SelectedItem = "OnIdle" Then
                    idleTextBox.Enabled = True
                Else
                    idleTextBox.Enabled = False
                End If
                intervalComboBox.Enabled = False
                dayTextBox.Enabled = False
                monthTextBox.Text = ""
                monthTextBox.Enabled = False
                timeTextBox.Enabled = False
                ' OnIdle empties the time box as well, since no /st is sent for it.
                If typeComboBox.Text = ("OnIdle") Then
                    timeTextBox.Text = ""
                    timeTextBox.Enabled = False
                    idleTextBox.Focus()
                End If

            ' ONCE disables the interval, day and month boxes. Create also blanks /ed, /d and /m
            ' for it.
            Case "ONCE"
                idleTextBox.Text = ""
                idleTextBox.Enabled = False
                timeTextBox.Enabled = True
                intervalComboBox.Text = ""
                moLabel.Text = "Interval"
                intervalComboBox.Enabled = False
                dayLabel.Text = "Day"
                dayTextBox.Text = ""
                dayTextBox.Enabled = False
                schedLabel.Text = ""
                dayTextBox.Tag = "Names"
                monthTextBox.Text = ""
                monthTextBox.Enabled = False
            Case "DAILY"
                idleTextBox.Text = ""
                idleTextBox.Enabled = False
                timeTextBox.Enabled = True
                intervalComboBox.Enabled = True

                ' The label shows the range that intervalComboBox_Validating enforces through the
                ' Tag set below.
                moLabel.Text = "Interval(1-365)"

                dayTextBox.Text = ""
                dayTextBox.Enabled = False

                intervalComboBox.Items.Clear()
                intervalComboBox.Text = "1"
                schedLabel.Text = ""
                ' The Tag holds the upper bound as text. intervalComboBox_Validating converts it
                ' to Integer.
                intervalComboBox.Tag = "365"
                dayTextBox.Tag = "Names"
                monthTextBox.Text = ""
                monthTextBox.Enabled = False


            Case "WEEKLY"
                idleTextBox.Text = ""
                idleTextBox.Enabled = False
                timeTextBox.Enabled = True
                intervalComboBox.Enabled = True
                dayTextBox.Enabled = True
                dayLabel.Text = "Day(Mon-Sun)"
                moLabel.Text = "Interval(1-52)"
                intervalComboBox.Items.Clear()
                intervalComboBox.Text = "1"
                ' WEEKLY allows up to 52 and switches the day box to day names starting with Mon.
                intervalComboBox.Tag = "52"
                dayTextBox.Tag = "Names"
                monthTextBox.Text = ""
                monthTextBox.Enabled = False
                dayTextBox.Text = "Mon"

            Case "MONTHLY"
                dayTextBox.Text = "1"
                idleTextBox.Text = ""
                idleTextBox.Enabled = False
                timeTextBox.Enabled = True
                intervalComboBox.Enabled = True
                intervalComboBox.Tag = "12"
                dayTextBox.Enabled = True
                moLabel.Text = "Interval(1-12)"
                dayLabel.Text = "Day(1-31)"
                ' The ordinal words are added only once. Other types clear the list, so returning
                ' to MONTHLY adds them again.
                If intervalComboBox.Items.Count = 0 Then
                    intervalComboBox.Items.Add("FIRST")
                    intervalComboBox.Items.Add("SECOND")
                    intervalComboBox.Items.Add("THIRD")
                    intervalComboBox.Items.Add("FOURTH")
                    intervalComboBox.Items.Add("LAST")
                    intervalComboBox.Items.Add("LASTDAY")
                End If

                ' Setting "1" runs TextChanged's numeric branch, which sets the day to 1 in number
                ' mode.
                intervalComboBox.Text = "1"

            Case "Minute", "Hourly"
                idleTextBox.Text = ""
                idleTextBox.Enabled = False
                timeTextBox.Enabled = True
                intervalComboBox.Enabled = True
                ' Minute allows up to 1439 and Hourly up to 23. Both come through the same Tag
                ' bound.
                If typeComboBox.SelectedItem = "Minute" Then
                    moLabel.Text = "Interval(1-1439)"
                    intervalComboBox.Tag = "1439"
                Else
                    moLabel.Text = "Interval(1-23)"
                    intervalComboBox.Tag = "23"
                End If
                dayTextBox.Text = ""
                dayTextBox.Enabled = False
                intervalComboBox.Items.Clear()
                If typeComboBox.SelectedItem = "Hourly" Then
                    intervalComboBox.Text = "1"
                Else
                    ' Minute starts at an interval of 5, Hourly at 1.
                    intervalComboBox.Text = "5"
                End If

                schedLabel.Text = ""
                dayTextBox.Tag = "Names"
                monthTextBox.Enabled = False

            ' Types not listed get a bound of 365 and disabled day and month boxes.
            Case Else
                idleTextBox.Text = ""
                idleTextBox.Enabled = False
                timeTextBox.Enabled = True
                intervalComboBox.Enabled = True
                intervalComboBox.Tag = "365"
                dayTextBox.Text = ""
                dayTextBox.Enabled = False
                dayLabel.Text = "Day"
                intervalComboBox.Items.Clear()
                moLabel.Text = "Interval"
                monthTextBox.Text = ""
                monthTextBox.Enabled = False
        End Select
        ' Focus ends on the interval box after every type change.
        intervalComboBox.Focus()
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and on every assignment to intervalComboBox.Text, including the
    ''' ones in typeComboBox_SelectedIndexChanged.
    ''' </summary>
    Private Sub intervalComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles intervalComboBox.TextChanged
        '---Make sure interval is appropriate to the corresponding type---
        Dim type, interval As String

        ' Only MONTHLY and WEEKLY react. For other types typing in the interval changes nothing
        ' here.
        type = typeComboBox.Text
        interval = intervalComboBox.Text

        schedLabel.ForeColor = Color.Blue

        If type.Equals("MONTHLY") Then

            ' Matching is on exact strings, so "01" or " 3" fall to Case Else and only clear the
            ' month box.
            Select Case interval
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"
                    dayLabel.Text = "Day(1-31)"
                    dayTextBox.Enabled = True
                    dayTextBox.Text = "1"
                    schedLabel.Text = ("Day options: 1-31 (Default 1, First day of the month)")
                    monthTextBox.Text = ""
                    monthTextBox.Enabled = False
                    dayTextBox.Tag = "Numbers"

                ' A blank MONTHLY interval means day of month with a month list, starting at "*".
                Case ""
                    dayLabel.Text = "Day(1-31)"
                    dayTextBox.Enabled = True
                    dayTextBox.Text = "1"
                    monthTextBox.Text = "*"
                    monthTextBox.Enabled = True
                    schedLabel.Text = ""
                    dayTextBox.Tag = "Numbers"
                    dayTextBox.Focus()

                ' The ordinal words switch the day box to day names and reset the day to Mon.
                Case "FIRST", "SECOND", "THIRD", "FOURTH", "LAST"

                    dayTextBox.Enabled = True
                    dayLabel.Text = "Day(Mon-Sun)"
                    dayTextBox.Text = "Mon"
                    schedLabel.Text = "Day options: Mon,Tue,Wed,Thu,Fri,Sat,Sun,* (Default: Mon)"
                    monthTextBox.Enabled = True
                    monthTextBox.Text = "*"
                    dayTextBox.Tag = "Names"
                    moLabel.Text = "Interval"
                ' LASTDAY needs no day, so the day box is emptied and disabled while months stay
                ' editable.
                Case "LASTDAY"
                    schedLabel.Text = ""
                    dayTextBox.Text = ""
                    dayLabel.Text = "Day"
                    dayTextBox.Enabled = False
                    monthTextBox.Enabled = True
                    monthTextBox.Text = "*"
                Case Else
                    monthTextBox.Text = ""
                    monthTextBox.Enabled = False

            End Select
        ElseIf type.Equals("WEEKLY") Then
            monthTextBox.Text = ""
            dayTextBox.Text = "Mon"
            schedLabel.Text = ("Day options: Mon,Tue,Wed,Thu,Fri,Sat,Sun,* (Default: Mon)")
            dayTextBox.Tag = "Names"
        End If
    End Sub

    ''' <summary>
    ''' Checks the interval against the bound stored in the combo box's Tag. WEEKLY and DAILY must
    ''' be whole numbers. MONTHLY may also be blank or one of the listed words, and other types may
    ''' be a listed word. Cancelling keeps focus in the box until the value passes.
    ''' </summary>
    Private Sub intervalComboBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles intervalComboBox.Validating
        Dim invalDays As ArrayList
        Dim validInterval, bound As Integer
        Dim scType As String


        ' The same Tag is kept as text for the message and converted to Integer as the bound.
        Dim maxBoundText As String = intervalComboBox.Tag
        bound = intervalComboBox.Tag
        scType = typeComboBox.Text
        ' Despite its name, the list holds the word values that are accepted. ArrayList.Contains
        ' is case-sensitive, so "first" is rejected.
        invalDays = New ArrayList
        invalDays.Add("FIRST")
        invalDays.Add("LAST")
        invalDays.Add("SECOND")
        invalDays.Add("THIRD")
        invalDays.Add("FOURTH")
        invalDays.Add("LASTDAY")
        invalDays.Add("ONLOGON")

        ' If nothing entered.
        If intervalComboBox.Text = "" And scType = ("MONTHLY") Then
            ' A blank MONTHLY interval is accepted and switches the day box to number checks.
            ErrorProvider1.Clear()
            e.Cancel = False

            dayTextBox.Tag = "Numbers"
        Else
            ' For WEEKLY and DAILY only a whole number within 1 to the bound passes. With a Tag of
            ' 52, "53" is rejected with "Number must be from 1 to 52".
            If scType = ("WEEKLY") Or scType = ("DAILY") Then
                If Int32.TryParse(intervalComboBox.Text, validInterval) Then

                    ' Else if value out of range.
                    If validInterval < 1 Or validInterval > bound Then
                        ' Cancel the event and select the text to be corrected 
                        e.Cancel = True
                        ErrorProvider1.SetError(intervalComboBox, "Number must be from 1 to " & maxBoundText)
                        System.Media.SystemSounds.Beep.Play()

                        ' If no errors.
                    Else
                        ' Clear error message.
                        ErrorProvider1.Clear()
                        e.Cancel = False

                    End If

                    '.... Else if not an integer...
                Else
                    ' Cancel the event and select the text to be corrected
                    e.Cancel = True
                    ErrorProvider1.SetError(intervalComboBox, "Number must be from 1 to " & maxBoundText)
                    System.Media.SystemSounds.Beep.Play()
                End If

            Else
                ' Other types accept a number within 1 to the bound. Hourly with a Tag of 23
                ' rejects "24" with the "or blank" message.
                If Int32.TryParse(intervalComboBox.Text, validInterval) Then

                    ' Else if value out of range.
                    If validInterval < 1 Or validInterval > bound Then
                        ' Cancel the event and select the text to be corrected 
                        e.Cancel = True
                        ErrorProvider1.SetError(intervalComboBox, "Number must be from 1 to " & maxBoundText & " or blank")
                        System.Media.SystemSounds.Beep.Play()

                        ' If no errors.
                    Else
                        ' Clear error message.
                        ErrorProvider1.Clear()
                        e.Cancel = False

                        dayTextBox.Tag = "Numbers"
                    End If

                    '.... Else if not an integer...
                Else
                    ' Text that is not a number must be one of the listed words, compared in the
                    ' case shown.
                    If invalDays.Contains(intervalComboBox.Text) = False Then
                        ' Cancel the event and select the text to be corrected
                        e.Cancel = True
                        ErrorProvider1.SetError(intervalComboBox, "Values are FIRST,SECOND,THIRD,FOURTH,LAST,LASTDAY or blank")
                        System.Media.SystemSounds.Beep.Play()
                    Else
                        'Has LASTDAY been selected?
                        If intervalComboBox.Text = ("LASTDAY") Then
                            ' LASTDAY takes no /d, so the day box is disabled.
                            dayTextBox.Enabled = False
                        Else
                            dayTextBox.Enabled = True
                        End If

                        ' Clear error message.
                        ErrorProvider1.Clear()
                        e.Cancel = False
                        dayTextBox.Tag = "Names"
                        dayLabel.Text = "Day"
                    End If
                End If
            End If

            ' Runs after every branch except blank MONTHLY, whether or not the value was accepted.
            dayTextBox.Focus()
            invalDays.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Tag "Names" accepts a day abbreviation or "*" in any case. Any other Tag, unset included,
    ''' requires a whole number from 1 to 31. "tue" becomes "TUE" and passes, and "0" fails the
    ''' number check.
    ''' </summary>
    Private Sub dayTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dayTextBox.Validating
        Dim invalDays As ArrayList
        Dim validInterval As Integer

        Dim strType As String = dayTextBox.Tag
        invalDays = New ArrayList
        invalDays.Add("MON")
        invalDays.Add("TUE")
        invalDays.Add("WED")
        invalDays.Add("THU")
        invalDays.Add("FRI")
        invalDays.Add("SAT")
        invalDays.Add("SUN")
        invalDays.Add("*")

        If strType = "Names" Then
            ' Comparing the upper-cased text lets Mon, mon and MON all match.
            If invalDays.Contains(dayTextBox.Text.ToUpper) = False Then
                ' Cancel the event and select the text to be corrected
                e.Cancel = True
                ErrorProvider1.SetError(dayTextBox, "Values are Mon,Tue,Wed,Thu,Fri,Sat,Sun,*")
                System.Media.SystemSounds.Beep.Play()
            Else

                ' Clear error message.
                ErrorProvider1.Clear()
                e.Cancel = False
            End If
        ElseIf Int32.TryParse(dayTextBox.Text, validInterval) Then

            ' Else if value out of range.
            If validInterval < 1 Or validInterval > 31 Then
                ' Cancel the event and select the text to be corrected 
                e.Cancel = True
                ErrorProvider1.SetError(dayTextBox, "Number must be from 1 to 31")
                System.Media.SystemSounds.Beep.Play()

                ' If no errors.
            Else
                ' Clear error message.
                ErrorProvider1.Clear()
                e.Cancel = False
            End If

            '.... Else if not an integer...
        Else
            ' Cancel the event and select the text to be corrected
            e.Cancel = True
            ErrorProvider1.SetError(dayTextBox, "Number must be from 1 to 31")
            System.Media.SystemSounds.Beep.Play()
        End If
        ' The list is built again on every call, so clearing it has no effect on later checks.
        invalDays.Clear()
    End Sub

    ''' <summary>
    ''' Accepts any text Date.TryParse can read as a time. For ONCE jobs starting today it also
    ''' requires a time later than now.
    ''' </summary>
    Private Sub timeTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles timeTextBox.Validating


        ' Tag holds today's date text from Form1_Load, converted here to a Date under en-AU.
        Dim today As Date = startTextBox.Tag
        ' startDate has no type, so it holds whatever the branch below assigns: today's Date or
        ' the start box converted with CDate.
        Dim startDate
        Dim result As Date
        Dim chosenTime, presentTime As Date

        If startTextBox.Text = "" Then
            startDate = today
        Else
            startDate = CDate(startTextBox.Text)
        End If

        ' Test if input string is valid.
        If Date.TryParse(timeTextBox.Text, result) = False Then

            ' Cancel the event.
            ErrorProvider1.SetError(timeTextBox, "Time must be in the range 00:00 - 23:59")
            ' Text that does not parse under en-AU lands here, for example 25:00.
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True

        Else

            If typeComboBox.Text = ("ONCE") Then
                ' Both times become long-time text and then Dates again. Converting time-only text
                ' to a Date gives the same base day, so the comparison below is by time of day
                ' alone.
                chosenTime = FormatDateTime(result, DateFormat.LongTime)
                presentTime = FormatDateTime(Now(), DateFormat.LongTime)

                'Get present time & check whether chosen time is historical when Start Date = Today
                If chosenTime <= presentTime And today = startDate Then
                    ' At 14:00, a ONCE job starting today rejects 13:59 and 14:00, while the same
                    ' time on a later start date passes.
                    ErrorProvider1.SetError(timeTextBox, "Time must be later than present time(" & Strings.Format(Now(), "HH:mm") & ")")
                    System.Media.SystemSounds.Beep.Play()
                    e.Cancel = True
                Else
                    ' Clear error message.
                    ErrorProvider1.Clear()
                    e.Cancel = False

                End If
            Else
                ' Clear error message.
                ErrorProvider1.Clear()
                e.Cancel = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts any non-empty password and copies it into pswd. An empty box keeps focus and leaves
    ''' pswd at its previous value.
    ''' </summary>
    Private Sub pswdTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles pswdTextBox.Validating
        '---If nothing entered---
        If pswdTextBox.Text = ("") Then
            ErrorProvider1.SetError(pswdTextBox, "Password cannot be blank or null" & vbCrLf & "Click Help >Index >password for details.")
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True
        Else
            e.Cancel = False
            ' pswd changes only here, so Create and Change use the last password accepted by this
            ' check.
            pswd = pswdTextBox.Text
            ' Clear error message.
            ErrorProvider1.Clear()

        End If
    End Sub

    ''' <summary>
    ''' Splits the comma list and keeps known month abbreviations once each. When an end date is set
    ''' in the current year, months after the end month are dropped. With an end date in June of
    ''' this year, "Mar,Sep" becomes "Mar". If no month survives, the box keeps focus with an
    ''' explanation.
    ''' </summary>
    Private Sub monthTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles monthTextBox.Validating
        Dim validMonths, validMonthList(), enteredMonths() As String
        ' The dictionary ignores case, so jan and JAN are both keys. "*" maps to 0, which is never
        ' above an end month's number.
        Dim validMonthList2 As New Dictionary(Of String, Integer)(StringComparer.CurrentCultureIgnoreCase)
        validMonthList2.Add("JAN", 1)
        validMonthList2.Add("FEB", 2)
        validMonthList2.Add("MAR", 3)
        validMonthList2.Add("APR", 4)
        validMonthList2.Add("MAY", 5)
        validMonthList2.Add("JUN", 6)
        validMonthList2.Add("JUL", 7)
        validMonthList2.Add("AUG", 8)
        validMonthList2.Add("SEP", 9)
        validMonthList2.Add("OCT", 10)
        validMonthList2.Add("NOV", 11)
        validMonthList2.Add("DEC", 12)
        validMonthList2.Add("*", 0)

        Dim thisYear As Integer
        Dim validMonths2 As New ArrayList
        ' Parts are not trimmed, so " Feb" with a leading space is not a key and is dropped.
        enteredMonths = Split(monthTextBox.Text, ",")

        'Is this year?
        thisYear = DateAndTime.Year(Now)
        Dim endMonth As String = ""
        Dim endYear As Integer = 0

        ' Each part is checked against the dictionary, then against duplicates, then against the
        ' end date.
        For Each rawMonth As String In enteredMonths

            If validMonthList2.ContainsKey(rawMonth) = True Then

                ' Duplicates are found with the case-sensitive ArrayList.Contains, comparing each
                ' part in the case typed.
                If validMonths2.Contains(rawMonth) = False And rawMonth <> ("") Then

                    'Is Lifetime End Date entered?
                    If endTextBox.Text = ("") Then
                        validMonths2.Add(rawMonth)
                    Else
                        ' Assigning text to a Date converts the end box under en-AU.
                        Dim endDate As Date = endTextBox.Text
                        ' "MMMM" gives the full month name in the current culture, and its first
                        ' three letters match a key, so September becomes Sep.
                        endMonth = Strings.Format(endDate, "MMMM").Substring(0, 3)
                        endYear = DateAndTime.Year(endDate)

                        ' The end month number is what each typed month is compared against, for
                        ' example 6 for an end date in June.
                        Dim endMonthNumber As Integer = validMonthList2(endMonth)
                        If validMonthList2.ContainsKey(rawMonth) = True Then
                            Dim monthNumber As Integer = validMonthList2(rawMonth)

                            'Is rawMonth less than or equal to End Date month
                            If monthNumber <= endMonthNumber Then
                                ' A month up to and including the end month is kept.
                                validMonths2.Add(rawMonth)
                            Else
                                'Is End Date a year later than the present
                                If endYear > thisYear Then
                                    ' A month after the end month is kept only when the end date
                                    ' lies in a later year than now.
                                    validMonths2.Add(rawMonth)
                                End If

                            End If

                        End If

                    End If

                End If

            End If
        Next rawMonth

        If validMonths2.Count = 0 Then
            ' The message lists every accepted abbreviation and "*".
            validMonths = "Valid range is Jan,Feb,Mar,Apr,May,Jun,Jul," & vbCrLf & "Aug,Sep,Oct,Nov,Dec or * for every month."
            'Add a message if EndDate is in the current year
            If endTextBox.Text <> "" And endYear = thisYear Then
                ' The extra line is added only when the end date falls in the current year.
                validMonths = validMonths & vbCrLf & "Months cannot be later than " & endMonth & "."
            End If

            ErrorProvider1.SetError(monthTextBox, validMonths)
            e.Cancel = True
            System.Media.SystemSounds.Beep.Play()

        Else
            'When input is OK
            ErrorProvider1.Clear()
            e.Cancel = False
            ' The array has Count+1 slots, so its last slot stays Nothing. Join then leaves a
            ' trailing comma that TrimEnd removes. Two months give "Mar,Apr," and then "Mar,Apr".
            ReDim validMonthList(0 To validMonths2.Count)
            validMonths2.CopyTo(validMonthList)
            Dim result As String = Join(validMonthList, ",")
            Dim result2 As String = result.TrimEnd(","c)

            'An * overrules all other values
            If result2.Contains("*") = True Then
                ' "*" covers every month, so any other months kept with it are discarded.
                result2 = "*"
            End If
            ' The cleaned list goes back into the box, and that text is what Create sends after
            ' /m.
            monthTextBox.Text = result2
            timeTextBox.Focus()
            validMonths2.Clear()
            validMonthList2.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Opens the scheduler log in Notepad when the file exists. Otherwise the click does nothing.
    ''' </summary>
    Private Sub logButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles logButton.Click, LogToolStripMenuItem.Click
        My.Application.DoEvents()
        If File.Exists(myWindir & "\SchedLgU.Txt") Then
            ' Style 1 of Shell opens Notepad in a normal window with focus.
            Shell(myWindir & "\system32\notepad.exe " & myWindir & "\SchedLgU.Txt", 1)
        End If

    End Sub

    ''' <summary>
    ''' Only checks that the text converts to an Int32. No range is applied before /i receives it.
    ''' </summary>
    Private Sub idleTextBox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles idleTextBox.Validating
        Dim result As Integer
        If Int32.TryParse(idleTextBox.Text, result) = False Then
            ErrorProvider1.SetError(idleTextBox, "Idle Time must be an integer" & vbCrLf & "in the range 1-999(minutes).")
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True
        Else
            ' Clear error message.
            ErrorProvider1.Clear()
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Checking the start button empties the start box so the next calendar pick fills it.
    ''' </summary>
    Private Sub startRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startRadioButton.CheckedChanged
        If startRadioButton.Checked = True Then
            startTextBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Checking the end button empties the end box. calendar_DateSelected checks it after a start
    ''' pick too, so the end is cleared twice then.
    ''' </summary>
    Private Sub endRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles endRadioButton.CheckedChanged
        If endRadioButton.Checked = True Then
            endTextBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list and clears the command, parameter and date boxes, returning to start-date
    ''' mode.
    ''' </summary>
    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click

        My.Application.DoEvents()
        ' QueryValues rebuilds the list, jobFields and jobDictionary from the scheduler.
        QueryValues()

        schedLabel.Text = ""
        schedLabel.ForeColor = Color.Blue
        If ListView1.Items.Count = 0 Then
            schedLabel.Text = "There are no Scheduled Tasks in the Job queue."
        End If

        commandTextbox.Text = ""
        parametersTextBox.Text = ""
        startTextBox.Text = ""
        endTextBox.Text = ""
        ' If the start button is already checked, no CheckedChanged fires, but the start box was
        ' already cleared on the line above.
        startRadioButton.Checked = True

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Close raises Form1_FormClosing, which restores the original culture.
        Me.Close()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        My.Application.DoEvents()
        ' The help file is expected in the application folder. A missing file makes the click do
        ' nothing.
        HelpProvider1.HelpNamespace = myLocation & "\Scheduler.chm"
        If File.Exists(HelpProvider1.HelpNamespace) Then
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
        End If
    End Sub

    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click
        My.Application.DoEvents()
        ' Same file as Contents. This opens its index instead of the contents page.
        HelpProvider1.HelpNamespace = myLocation & "\Scheduler.chm"
        If File.Exists(HelpProvider1.HelpNamespace) Then
            Help.ShowHelpIndex(Me, HelpProvider1.HelpNamespace)
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        My.Application.DoEvents()
        ' AboutBox1 is the form's default instance, shown modeless.
        AboutBox1.Show()
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A non-empty value lets pswdTextBox_Validating accept if it runs while the form closes,
        ' so closing is not blocked.
        pswdTextBox.Text = "exit"
        ErrorProvider1.Clear()
        e.Cancel = False
        ' Restores the culture saved at the start of Form1_Load, undoing the en-AU switch for this
        ' thread.
        Thread.CurrentThread.CurrentCulture = MyCulture

    End Sub

    Private Sub browseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browseButton.Click, browseToolStripMenuItem.Click

        OpenFileDialog1.Filter = "exe files (*.exe)|*.exe|All files (*.*)|*.*"
        ' The dialog opens in the Program Files folder given by the expanded environment variable.
        OpenFileDialog1.InitialDirectory = Environment.ExpandEnvironmentVariables("%programFiles%")


        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = False

        ' Only a confirmed choice with a file name replaces the command box.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK And OpenFileDialog1.FileName <> "" Then
            Application.DoEvents()
            commandTextbox.Text = OpenFileDialog1.FileName
        End If

        OpenFileDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Accepts text ending in .exe, .bat or .hta, or exactly "multi", in any case, since the text
    ''' is lower-cased first. "C:\Tools\Run.EXE" passes, and a path followed by parameters does not.
    ''' </summary>
    Private Sub commandTextbox_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles commandTextbox.Validating


        Dim validCommand As String = commandTextbox.Text.ToLower()
        '---If command does not end in valid file extension---

        If validCommand.EndsWith(".exe") = False And validCommand.EndsWith(".bat") = False And validCommand <> "multi" And validCommand.EndsWith(".hta") = False Then
            ErrorProvider1.SetError(commandTextbox, "No executable command entered.")
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True
        Else
            e.Cancel = False
            ' Clear error message.
            ErrorProvider1.Clear()
        End If

    End Sub

    Private Sub editToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editToolStripMenuItem.Click
        ' Opens Scheduler.ini from the application folder in Notepad in a normal window, so the
        ' user can create or edit it.
        Shell(myWindir & "\system32\notepad.exe " & myLocation & "\Scheduler.ini", 1)
    End Sub


End Class
