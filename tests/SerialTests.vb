Public Class SerialTests
    Private Shared Function HexFile(name As String, ParamArray records As String()) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), name)
        ' The trailing CRLF counts toward the file size: 18998 zeros make 19000 bytes.
        File.WriteAllText(path, String.Join(vbCrLf, records) & vbCrLf)
        Return path
    End Function

    Private Shared Sub Connect(program As ProgramUnderTest)
        ' Works only while a ChipStandIn exists, since chip.sh makes the port path and its Dispose
        ' removes it.
        program.Act(program.Main, Sub() CType(program.Control(program.Main, "ComboBox_port"), ComboBox).SelectedItem = ChipStandIn.Port)
        program.Click(program.Main, "Button_connect")
    End Sub

    Private Shared Sub Choose(program As ProgramUnderTest, path As String)
        program.ClickAndAnswer(program.Main, "Button_openHEX", {"type", path}, {"key", "Return"})
    End Sub

    ' Connects, chooses the file, waits for the chip's "B", uploads and answers the message box.
    Private Shared Sub Upload(program As ProgramUnderTest, path As String)
        Connect(program)
        Choose(program, path)
        ProgramUnderTest.WaitFor(Function() If(Log(program).Contains("-Получен символ 'B'"), "", Nothing))
        program.ClickAndAnswer(program.Main, "Button_writeHEX", {"key", "Return"})
    End Sub

    Private Shared Function Log(program As ProgramUnderTest) As String
        Return program.Text(program.Main, "TextBox_log")
    End Function

    <Fact>
    Public Sub ConnectOpensThePortAndDisconnectClosesIt()
        Using chip As New ChipStandIn(), program As New ProgramUnderTest()
            ' No port chosen: the failure is logged and the program stays disconnected.
            program.Act(program.Main, Sub() CType(program.Control(program.Main, "ComboBox_port"), ComboBox).SelectedIndex = -1)
            program.Click(program.Main, "Button_connect")
            ' Index -1 leaves no port selected, so opening fails and the button keeps its connect
            ' caption.
            Assert.Contains("-Не удалось подключиться: ", Log(program))
            Assert.Equal("Подключиться", program.Text(program.Main, "Button_connect"))
            Connect(program)
            Assert.Contains("-Подключено к " & ChipStandIn.Port & " на скорости 19200 Бод", Log(program))
            Assert.Equal("Отключиться", program.Text(program.Main, "Button_connect"))
            ' The baud list stays locked while the port is open; 19200 is its preselected value.
            Assert.False(CBool(program.Main.Invoke(Function() program.Control(program.Main, "ComboBox_baud").Enabled)))
            program.Click(program.Main, "Button_connect")
            Assert.EndsWith("-Отключено от " & ChipStandIn.Port, Log(program))
            Assert.Equal("Подключиться", program.Text(program.Main, "Button_connect"))
        End Using
    End Sub

    <Fact>
    Public Sub OpenHexLogsTheChosenFileOrItsAbsence()
        Dim path = HexFile("a-rather-long-firmware-file-name.HEX", ":00000001FF")
        Using program As New ProgramUnderTest()
            Choose(program, path)
            ' With this 36-character name, the last 26 characters lie within the name, so the log
            ' and title show only its end after "..."; the title also keeps the path's first 10
            ' characters.
            Dim tail = path.Substring(path.Length - 26)
            Assert.EndsWith("-Выбран файл ..." & tail, Log(program))
            Assert.Equal("Mega8 bootloader  " & path.Substring(0, 10) & "..." & tail, program.Main.Invoke(Function() program.Main.Text))
            program.ClickAndAnswer(program.Main, "Button_openHEX", {"key", "Escape"})
            Assert.EndsWith("-Файл не выбран", Log(program))
        End Using
    End Sub

    <Fact>
    Public Sub UploadSendsTheFileAndReportsTheChipsAnswer()
        Dim good = HexFile("good.HEX", ":0400100001020304E2", ":02002000ABCD66", ":00000001FF")
        Using chip As New ChipStandIn(), program As New ProgramUnderTest()
            Upload(program, good)
            Dim text = Log(program)
            ' The logged byte count is the file's length on disk, CRLFs included.
            Assert.Contains("-Прочитано " & New FileInfo(good).Length & " байт из файла", text)
            Assert.Contains("-Получен символ 'D'", text)
            Assert.EndsWith("-Загрузка завершена без ошибок. МК успешно прошит", text)
            Assert.True(chip.Ended)
            Dim flash = File.ReadAllBytes(chip.Image)
            ' The first record's checksum E2 is 0x100 minus 0x1E, its byte sum, and it puts 1 2 3
            ' 4 at 0x10 to 0x13; 0x0F and 0x14 stay erased at FF.
            Assert.Equal(New Byte() {&HFF, 1, 2, 3, 4, &HFF}, flash.Skip(&HF).Take(6))
            Assert.Equal(New Byte() {&HAB, &HCD}, flash.Skip(&H20).Take(2))

            ' The next upload waits for a new "B"; a file of 19000 bytes still fits.
            Choose(program, HexFile("at-limit.HEX", New String("0"c, 18998)))
            program.Click(program.Main, "Button_writeHEX")
            Assert.EndsWith("-МК не готов к прошивке, ожидается символ 'B'", Log(program))
        End Using
    End Sub

    <Fact>
    Public Sub UploadWithAWrongChecksumReportsErrors()
        ' The damaged end-of-file record brings "#" and "D" together.
        Dim bad = HexFile("bad.HEX", ":0400100001020304E3", ":00000001FE")
        Using chip As New ChipStandIn(), program As New ProgramUnderTest()
            Upload(program, bad)
            Assert.Contains("-Получен символ '#', ОШИБКА контрольной суммы", Log(program))
            Assert.Contains("-Получен символ 'D'", Log(program))
            Assert.EndsWith("-Загрузка завершена с ошибками. МК прошит некорректно", Log(program))
        End Using
    End Sub

    <Fact>
    Public Sub UploadRefusesWhatItCannotSend()
        ' 18999 zeros plus CRLF make 19001 bytes, one over the limit.
        Dim tooLarge = HexFile("too-large.HEX", New String("0"c, 18999))
        Using chip As New ChipStandIn(), program As New ProgramUnderTest()
            program.Click(program.Main, "Button_writeHEX")
            Assert.EndsWith("-Нет подключения к МК", Log(program))
            Connect(program)
            program.Click(program.Main, "Button_writeHEX")
            Assert.EndsWith("-Файл не выбран", Log(program))
            Choose(program, tooLarge)
            program.Click(program.Main, "Button_writeHEX")
            Assert.EndsWith("-Размер файла больше возможного", Log(program))
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesThePortAndEndsTheProgram()
        Using chip As New ChipStandIn(), program As New ProgramUnderTest()
            Connect(program)
            ' Taken by reflection before exit, so the port object can still be checked after the
            ' program's thread has ended.
            Dim port = CType(program.Main.GetType().GetProperty("SerialPort", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(program.Main), IO.Ports.SerialPort)
            ' Queued rather than invoked, so the test thread is free to wait on program.Ended.
            program.Main.BeginInvoke(New Action(Sub() program.Click(program.Main, "Button_exit")))
            Assert.True(program.Ended)
            Assert.False(port.IsOpen)
        End Using
    End Sub
End Class
