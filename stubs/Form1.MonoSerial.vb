' Stand-in for SerialPort.DataReceived, which Mono declares but never raises: compiled into the
' program only when not building on Windows. A timer of the form's own hands each byte waiting on
' the open port to the form's SerialPort_DataReceived, in order, also while the upload loop and
' its message box pump messages. It stops with the form.
Partial Class Form1
    Private WithEvents MonoDataTimer As Timer
    Private MonoDataBusy As Boolean

    Private Sub MonoDataTimer_Start(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MonoDataTimer = New Timer(components)
        MonoDataTimer.Interval = 1
        MonoDataTimer.Start()
    End Sub

    Private Sub MonoDataTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles MonoDataTimer.Tick
        If MonoDataBusy Then Exit Sub
        MonoDataBusy = True
        Try
            Do While SerialPort.IsOpen AndAlso SerialPort.BytesToRead > 0
                SerialPort_DataReceived(SerialPort, Nothing)
            Loop
        Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is IO.IOException
            ' The port was closed meanwhile, or the other end hung up.
        Finally
            MonoDataBusy = False
        End Try
    End Sub
End Class
