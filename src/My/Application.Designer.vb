Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Windows authentication makes My.User the account that runs the program, which
        ''' Form1_Load checks for the "administrators" role.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Dates.Form1
        End Sub
    End Class
End Namespace
