<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub MainWindowListsBaudRatesAndLogsTheStart()
        Using program As New ProgramUnderTest()
            Dim baud = CType(program.Control(program.Main, "ComboBox_baud"), ComboBox)
            Dim items = CType(program.Main.Invoke(Function() baud.Items.Cast(Of String)().ToArray()), String())
            ' Ten rates from 600 to 56000 in this order; 19200 is preselected, the rate the serial
            ' tests expect on connecting.
            Assert.Equal({"600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000"}, items)
            Assert.Equal("19200", program.Text(program.Main, "ComboBox_baud"))
            ' The start-up line is the first log text, the text ProgramUnderTest waits for.
            Assert.StartsWith("-Программа запущена", program.Text(program.Main, "TextBox_log"))
        End Using
    End Sub
End Class
