'------------------------------------------------------------------------------
' The start: My.MyApplication runs the program's start-up (Reporting.Startup.RunStartup) and opens the
' data window, ZENDEZO.GrdFrm, as the main form.
'------------------------------------------------------------------------------

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Global.Reporting.Startup.RunStartup()
            Me.MainForm = Global.My.Forms.GrdFrm
        End Sub
    End Class
End Namespace
