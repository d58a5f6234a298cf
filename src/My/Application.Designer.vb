Option Strict On
Option Explicit On


Namespace My

    'The application framework's start: frmIPPhonePing is the main form, on its default instance.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.IPPhonePing.frmIPPhonePing
        End Sub
    End Class
End Namespace
