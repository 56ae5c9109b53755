Namespace My

    'The program starts on the principal window; the compiler supplies Sub Main for MyType WindowsForms.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.LORDEMEX.principal
        End Sub

    End Class

End Namespace
