Namespace My

    ' Pornirea programului: frmMain este fereastra principalã, iar optiunile se citesc
    ' (GeneralProc.InitVar) înainte ca vreun registru sã se poatã deschide.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            GeneralProc.InitVar()
            Me.MainForm = Global.isoAssist.frmMain
        End Sub
    End Class

End Namespace
