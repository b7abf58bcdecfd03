Namespace My

    ' The compiler supplies My.Application and its Main for MyType WindowsForms; this part names
    ' the form that Main opens.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.dissipativeChannel.Form1
        End Sub
    End Class
End Namespace
