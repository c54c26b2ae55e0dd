' Stand-in for SerialPort.DataReceived, which Mono declares but never raises: compiled into the
' program only when not building on Windows. A timer of the form's own calls the form's
' SerialPort_DataReceived once whenever new bytes have come in on the open port, as Windows raises
' the event once for the bytes that arrive together, also while the upload loop and its message
' box pump messages. It stops with the form.
Partial Class Form1
    Private WithEvents MonoDataTimer As Timer
    Private MonoDataBusy As Boolean
    Private MonoDataLeft As Integer

    Private Sub MonoDataTimer_Start(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MonoDataTimer = New Timer(components)
        MonoDataTimer.Interval = 1
        MonoDataTimer.Start()
    End Sub

    Private Sub MonoDataTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles MonoDataTimer.Tick
        If MonoDataBusy Then Exit Sub
        MonoDataBusy = True
        Try
            If SerialPort.IsOpen AndAlso SerialPort.BytesToRead > MonoDataLeft Then
                SerialPort_DataReceived(SerialPort, Nothing)
            End If
            ' What the handler leaves unread raises no event until more bytes come.
            MonoDataLeft = If(SerialPort.IsOpen, SerialPort.BytesToRead, 0)
        Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is IO.IOException
            ' The port was closed meanwhile, or the other end hung up.
        Finally
            MonoDataBusy = False
        End Try
    End Sub
End Class
