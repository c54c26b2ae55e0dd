''' <summary>
''' Tests the info window, which OpenInfo reaches by clicking the main window's info button,
''' answering the message box shown first with Return and taking the one Form2 then open. Each read
''' or change of a control goes through Text or Act, so it runs on the program's thread. The tests
''' check that the window shows its text, that the calculator turns a crystal frequency and a speed
''' into two divider register values and an error figure, and that the source button saves the
''' bootloader text through a save dialog answered by typing.
''' </summary>
Public Class InfoWindowTests
    Private Shared Function OpenInfo(program As ProgramUnderTest) As Form2
        program.ClickAndAnswer(program.Main, "Button_info", {"key", "Return"})
        Return program.OpenForms().OfType(Of Form2)().Single()
    End Function

    <Fact>
    Public Sub InfoButtonShowsTheInfoWindowAfterItsMessage()
        Using program As New ProgramUnderTest()
            Dim info = OpenInfo(program)
            Assert.True(CBool(info.Invoke(Function() info.Visible)))
            Assert.Contains("Вычислить", program.Text(info, "TextBox_info"))
        End Using
    End Sub

    <Fact>
    Public Sub CalculatorGivesTheDividerRegistersAndTheError()
        Using program As New ProgramUnderTest()
            Dim info = OpenInfo(program)
            Assert.Equal("Const Ubrrh_value = 0" & vbCrLf & "Const Ubrrl_value = 25", program.Text(info, "TextBox_result"))
            Assert.Equal("0.16", program.Text(info, "Label4"))

            program.Act(info, Sub() program.Control(info, "TextBox_qrz").Text = "16000000")
            Assert.Equal("NaN", program.Text(info, "Label4"))
            Assert.Equal("NaN", program.Text(info, "TextBox_result"))
            program.Act(info, Sub() CType(program.Control(info, "ComboBox_speed"), ComboBox).SelectedIndex = 0)
            program.Click(info, "Button1")
            ' 6 * 256 + 130 = 1666, split over the high and low registers.
            Assert.Equal("Const Ubrrh_value = 6" & vbCrLf & "Const Ubrrl_value = 130", program.Text(info, "TextBox_result"))
        End Using
    End Sub

    <Fact>
    Public Sub SourceButtonSavesTheBootloaderSource()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "Mega8bootloader-test.BAS")
        File.Delete(path)
        Using program As New ProgramUnderTest()
            Dim info = OpenInfo(program)
            program.ClickAndAnswer(info, "Button_source", {"type", path}, {"key", "Return"})
            Assert.Equal(program.Text(info, "TextBox_code"), File.ReadAllText(path))
        End Using
        ' Read again after the program has closed, so the saved text is checked as the file on
        ' disk.
        Assert.Contains("Const Ubrrl_value = 25", File.ReadAllText(path))
    End Sub
End Class
