'------------------------------------------------------------------------------
' The application's start: My.MyApplication makes Form1 the main form.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsSandBoxLauncher.Form1
        End Sub
    End Class
End Namespace
