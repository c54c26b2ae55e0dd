Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Mega8_uart_bootloader__128words_size_.Form1
        End Sub
    End Class
End Namespace
