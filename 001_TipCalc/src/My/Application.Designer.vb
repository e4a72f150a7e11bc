Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            ' The default instance, the one that modSecurity enables and disables.
            Me.MainForm = Global.TipCalc.frmMain
        End Sub
    End Class
End Namespace
