Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The program starts on mdiBusinessSuite2, the only MDI container; its Load does the setup
        ''' and opens the login.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.BusinessSuite2.mdiBusinessSuite2
        End Sub
    End Class
End Namespace
