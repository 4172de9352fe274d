Namespace My

    'Starter programmet med frmMain som hovedvindu.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.NummerBeregninger.frmMain
        End Sub
    End Class
End Namespace
