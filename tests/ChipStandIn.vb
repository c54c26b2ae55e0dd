' Starts stubs/chip.sh, the chip stand-in on /dev/ttyS_mega8, and ends it again.
Public NotInheritable Class ChipStandIn
    Implements IDisposable

    Public Const Port = "/dev/ttyS_mega8"
    Public ReadOnly Image As String = Path.GetTempFileName()
    Private ReadOnly socat As Diagnostics.Process

    Public Sub New()
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        ' Climbs from the test binaries' folder until it reaches one that holds a stubs folder.
        Do Until Directory.Exists(Path.Combine(root, "stubs"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        File.Delete(Image)
        socat = Diagnostics.Process.Start(Path.Combine(root, "stubs", "chip.sh"), Image)
        ProgramUnderTest.WaitFor(Function() If(File.Exists(Port), "", Nothing))
    End Sub

    Public ReadOnly Property Ended As Boolean
        Get
            ' True only if chip.sh exits on its own within 10 seconds.
            Return socat.WaitForExit(10000)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not socat.HasExited Then socat.Kill()
        socat.WaitForExit()
        File.Delete(Port)
    End Sub
End Class
