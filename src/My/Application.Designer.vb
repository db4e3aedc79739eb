Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.YouTube_Video_Downloader.My.Forms.frmMain
        End Sub
    End Class
End Namespace
