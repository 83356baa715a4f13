' Form1 is one default instance of My.Forms and Mono's Windows Forms is not safe to drive from two
' threads at once, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A copy of stubs/windows in a temp folder, with windir and PATH pointing at it as the start
''' script sets them, and Form1 as My.Application makes it.
''' </summary>
Public Class Host
    Implements IDisposable

    Public ReadOnly Windir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Public Shared ReadOnly Tomorrow As String = Date.Today.AddDays(1).ToString("dd/MM/yyyy")
    Private ReadOnly oldPath As String = Environment.GetEnvironmentVariable("PATH")
    Private made As Dates.Form1

    Public Sub New()
        Dim stubs As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(stubs, "stubs"))
            stubs = IO.Path.GetDirectoryName(stubs.TrimEnd("/"c))
        Loop
        Run("cp", "-r " & IO.Path.Combine(stubs, "stubs", "windows") & " " & Windir)
        Run("rm", "-rf " & Windir & "/Tasks " & Windir & "/SchedLgU.Txt")
        Environment.SetEnvironmentVariable("windir", Windir)
        Environment.SetEnvironmentVariable("PATH", Windir & "/system32:" & oldPath)
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Windir & "/hh.exe")
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", IO.Path.Combine(stubs, "stubs", "asound.conf"))
    End Sub

    Public ReadOnly Property Form As Dates.Form1
        Get
            If made Is Nothing Then
                made = Dates.My.MyProject.Forms.Form1
                made.Show()
                Application.DoEvents()
            End If
            Return made
        End Get
    End Property

    Public Shared Function Run(ByVal file As String, ByVal args As String) As String
        Dim start As New ProcessStartInfo(file, args)
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        Using p As Process = Process.Start(start)
            Dim out As String = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            p.WaitForExit()
            Return out
        End Using
    End Function

    Public Function Schtasks(ByVal args As String) As String
        Return Run("schtasks.exe", args)
    End Function

    ''' <summary>Adds a task straight through the stand-in, as if made before the program started.</summary>
    Public Sub Add(ByVal name As String, ByVal command As String, Optional ByVal more As String = "/sc DAILY /st 10:00")
        Schtasks("/create /tn " & name & " /tr """ & command & """ " & more & " /sd " & Tomorrow & " /ru me /rp pw")
    End Sub

    ''' <summary>The fields of a task in the stand-in's /query output.</summary>
    Public Function Fields(ByVal name As String) As String()
        For Each row As String In Schtasks("/query /fo csv /nh /v").Split(ControlChars.Lf)
            If row.Contains("""" & name & """") Then Return row.Trim(""""c).Split(New String() {""","""}, StringSplitOptions.None)
        Next
        Return Nothing
    End Function

    ''' <summary>A shell script named .bat in windir, returned as a Windows path.</summary>
    Public Function Script(ByVal name As String, ByVal body As String) As String
        Dim path As String = IO.Path.Combine(Windir, name)
        IO.File.WriteAllText(path, "#!/bin/sh" & vbLf & body & vbLf)
        Run("chmod", "+x """ & path & """")
        Return path.Replace("/", "\")
    End Function

    ''' <summary>Puts a script in place of the stand-in at path (under windir) that writes its arguments to path.args.</summary>
    Public Function Record(ByVal path As String) As String
        Script(path, "echo ""$*"" >> """ & Windir & "/" & path & ".args""")
        Return IO.Path.Combine(Windir, path & ".args")
    End Function

    ''' <summary>Waits up to ten seconds for what a process started in the background does.</summary>
    Public Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        For wait As Integer = 1 To 100
            If done() Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>The lines that a script of Record wrote, once it has written the lines expected.</summary>
    Public Shared Function Recorded(ByVal args As String, Optional ByVal lines As Integer = 1) As String()
        WaitFor(Function() IO.File.Exists(args) AndAlso IO.File.ReadAllLines(args).Length >= lines)
        Threading.Thread.Sleep(300)
        Return IO.File.ReadAllLines(args)
    End Function

    ''' <summary>Raises an event of a control through its protected On... method, as a user's act would.</summary>
    Public Shared Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    ''' <summary>Types text into box and leaves it, which raises its check; False when the check keeps the focus.</summary>
    Public Shared Function Leave(ByVal box As Control, ByVal text As String) As Boolean
        box.Text = text
        Dim e As New ComponentModel.CancelEventArgs()
        Raise(box, "OnValidating", e)
        Return Not e.Cancel
    End Function

    ''' <summary>Hands the first form other than Form1 that opens, a modal box or dialog, to answer; the box's own message loop runs the timer.</summary>
    Public Shared Sub WhenABoxOpens(ByVal answer As Action(Of Form))
        Dim timer As New Timer()
        AddHandler timer.Tick, Sub()
                                   Dim box As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(open) Not TypeOf open Is Dates.Form1)
                                   If box Is Nothing Then Exit Sub
                                   timer.Stop()
                                   answer(box)
                               End Sub
        timer.Start()
    End Sub

    Public Sub SelectTask(ByVal name As String)
        For Each item As ListViewItem In Form.ListView1.Items
            item.Selected = (item.Text = name)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If made IsNot Nothing Then made.Close()
        Environment.SetEnvironmentVariable("PATH", oldPath)
        Run("rm", "-rf " & Windir)
    End Sub
End Class
