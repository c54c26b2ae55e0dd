''' <summary>
''' A Windows Forms tool that sends a chosen file byte by byte over a serial port to a
''' microcontroller bootloader and logs the single-byte replies it gets back. Load fills the port
''' and baud lists, the connect button opens or closes the port, and the open button only picks a
''' file path. Incoming bytes are read on the serial worker thread and passed one at a time to
''' process_recived_byte on the UI thread, which sets start_flag and error_flag. The write button
''' reads and sends the file only when the port is open, a file is chosen and start_flag is set, so
''' the chip must send 'B' before an upload.
''' </summary>
Public Class Form1


    ''' <summary>
    ''' Set by a received 'B' and cleared by a received 'D' or at the end of each upload; the write
    ''' routine refuses to send while it is False.
    ''' </summary>
    Public start_flag As Boolean = False
    Public FileLEN As Long
    ''' <summary>
    ''' HEXbuf(Capacity) declares indexes 0 to 19000, while files longer than Capacity bytes are
    ''' refused, so the highest index filled is 18999.
    ''' </summary>
    Const Capacity As Integer = 19000
    Public HEXbuf(Capacity) As Byte
    Public HEXbyte As Byte
    Public ln As Integer
    Public f_name As String
    ''' <summary>
    ''' Written on the serial worker thread and read on the UI thread through Invoke.
    ''' </summary>
    Public Received_byte As Byte
    ''' <summary>
    ''' Set by '!', '#' or any unknown reply byte, and reset at the start of each upload, so it
    ''' reports only errors seen during that upload.
    ''' </summary>
    Public error_flag As Boolean = False

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim PortName As String
        For Each PortName In IO.Ports.SerialPort.GetPortNames()
            ComboBox_port.Items.Add(PortName)
        Next PortName
        ComboBox_baud.Items.Add("600")
        ComboBox_baud.Items.Add("1200")
        ComboBox_baud.Items.Add("2400")
        ComboBox_baud.Items.Add("4800")
        ComboBox_baud.Items.Add("9600")
        ComboBox_baud.Items.Add("14400")
        ComboBox_baud.Items.Add("19200")
        ComboBox_baud.Items.Add("28800")
        ComboBox_baud.Items.Add("38400")
        ComboBox_baud.Items.Add("56000")


        If (ComboBox_port.Items.Count > 0) Then
            ComboBox_port.SelectedIndex = 0
        End If
        ' Index 6 selects "19200", the seventh entry added above.
        ComboBox_baud.SelectedIndex = 6
        TextBox_log.Text = "-Программа запущена"
        OpenFileDialog.FileName = ""
    End Sub

    Private Sub Button_connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_connect.Click
        If (SerialPort.IsOpen = False) Then
            Try
                SerialPort.PortName = CStr(ComboBox_port.SelectedItem)
                ' Val turns the chosen text, such as "19200", into the number given as the baud
                ' rate.
                SerialPort.BaudRate = Val(ComboBox_baud.SelectedItem)
                SerialPort.Open()
            Catch ex As Exception
                ' No port chosen, or the chosen port is missing or busy.
                AppLog("Не удалось подключиться: " + ex.Message)
                Exit Sub
            End Try
            ComboBox_port.Enabled = False
            ComboBox_baud.Enabled = False
            Button_connect.Text = "Отключиться"
            AppLog("Подключено к " + SerialPort.PortName + " на скорости " & ComboBox_baud.SelectedItem & " Бод")
        Else
            ' Closing releases the port, so it can be chosen again or used by another program.
            SerialPort.Close()
            ComboBox_port.Enabled = True
            ComboBox_baud.Enabled = True
            Button_connect.Text = "Подключиться"
            AppLog("Отключено от " + SerialPort.PortName)
        End If
    End Sub

    Private Sub Button_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_exit.Click
        If (SerialPort.IsOpen = True) Then
            ' The port is closed first so it is not left held when the application quits.
            SerialPort.Close()
        End If
        Application.Exit()
    End Sub

    Private Sub Button_openHEX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_openHEX.Click
        OpenFileDialog.Filter = "HEX files (*.HEX)|*.HEX|All files (*.*)|*.*"
        OpenFileDialog.FileName = ""
        OpenFileDialog.ShowDialog()

        If (OpenFileDialog.FileName <> "") Then

            ' Keeps only the last 26 characters of the path: for a 40-character path, ln is 15 and
            ' Mid takes characters 15 to 40. Paths shorter than 26 characters give ln below 1,
            ' which is raised to 1, so the whole path is kept.
            ln = Len(OpenFileDialog.FileName) - 25
            If ln < 1 Then ln = 1
            f_name = "..." + Mid$(OpenFileDialog.FileName, ln, 26)
            AppLog("Выбран файл " + f_name)
            ' The title joins the first 10 characters of the path with the shortened tail built
            ' above.
            Me.Text = "Mega8 bootloader  " + Mid$(OpenFileDialog.FileName, 1, 10) + f_name

        Else
            AppLog("Файл не выбран")
        End If

    End Sub

    ''' <summary>
    ''' Zeroes indexes 0 to Capacity - 1 before each file is loaded.
    ''' </summary>
    Sub ClearHEXbuf()
        Dim n As Integer
        For n = 0 To Capacity - 1
            HEXbuf(n) = 0
        Next
    End Sub

    Private Sub SerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        ' DataReceived runs on a worker thread and one event may bring several bytes, so each
        ' waiting byte is read here and Invoke hands it to the UI thread. Invoke waits, so
        ' Received_byte is handled before the next byte overwrites it.
        Do While SerialPort.BytesToRead > 0
            Received_byte = SerialPort.ReadByte()
            Me.Invoke(New EventHandler(AddressOf process_recived_byte))
        Loop
    End Sub

    Sub process_recived_byte()
        ' The reply codes are ASCII: 66 is 'B', 33 is '!', 35 is '#' and 68 is 'D'.
        Select Case (Received_byte)
            Case 66
                start_flag = True
                AppLog("Получен символ 'B', МК готов к прошивке")
                Application.DoEvents()
            Case 33 ' error of header
                error_flag = True
                AppLog("Получен символ '!', ОШИБКА заголовка")
                Application.DoEvents()
            Case 35 ' error of checksum
                error_flag = True
                AppLog("Получен символ '#', ОШИБКА контрольной суммы")
                Application.DoEvents()
            Case 68
                start_flag = False
                AppLog("Получен символ 'D', работа загрузчика завершена")
                Application.DoEvents()
            ' Any byte outside the four known codes also counts as an error.
            Case Else
                error_flag = True
                AppLog("Получен символ '" + CStr(Received_byte) + "', хрен знает что это. Определенно ошибка.")
                Application.DoEvents()
        End Select
    End Sub

    Private Sub Button_writeHEX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_writeHEX.Click
        Dim count_i As Long
        Dim count_n As Long

        If (SerialPort.IsOpen) Then
            If (OpenFileDialog.FileName <> "") Then
                ' фаил выбран

                ' прочитали в буфер прошивки
                FileOpen(1, OpenFileDialog.FileName, OpenMode.Binary)
                ' LOF gives the open file's length in bytes, and this decides both how many bytes
                ' are read and whether the file fits in HEXbuf.
                FileLEN = LOF(1)
                If FileLEN <= Capacity Then ' влезает

                    ' прошиваем микроконтроллер, если тот в состоянии прошивки
                    If (start_flag = True) Then
                        error_flag = False

                        ' Disconnect, exit and another upload stay off until this upload has ended.
                        Button_connect.Enabled = False
                        Button_writeHEX.Enabled = False
                        Button_exit.Enabled = False
                        Try
                            ClearHEXbuf()
                            For count_i = 0 To FileLEN - 1
                                ' Each FileGet into a Byte reads the next byte of the file, so the
                                ' loop copies the file into HEXbuf in order.
                                FileGet(1, HEXbyte)
                                HEXbuf(count_i) = HEXbyte
                                Application.DoEvents()
                            Next
                            AppLog("Прочитано " + CStr(FileLEN) + " байт из файла")

                            AppLog("Начало загрузки в МК")
                            ' Value runs from 0 to FileLEN - 1, which stays inside 0..Maximum. An empty
                            ' file sends nothing and leaves Maximum at 0.
                            ProgressBar_processing.Maximum = Math.Max(FileLEN - 1, 0)

                            Application.DoEvents()
                            For count_n = 0 To FileLEN - 1

                                ProgressBar_processing.Value = count_n
                                ' The click handler runs on the UI thread, so these DoEvents calls
                                ' let the replies passed in through Invoke be handled while
                                ' sending goes on.
                                Application.DoEvents()

                                ' Sends exactly one byte, at offset count_n of HEXbuf, per pass.
                                SerialPort.Write(HEXbuf, count_n, 1)
                                Application.DoEvents()

                                ' Adds 3 ms after each byte, so a 1000-byte file takes at least 3
                                ' seconds to send.
                                System.Threading.Thread.Sleep(3)

                            Next
                            ' The chip answers the last record only after its final byte: wait up to a
                            ' second for its 'D' before the result is read.
                            For count_n = 1 To 1000
                                ' The loop ends early once a 'D' has cleared start_flag, and
                                ' otherwise after about 1000 passes of 1 ms each.
                                If (start_flag = False) Then Exit For
                                System.Threading.Thread.Sleep(1)
                                Application.DoEvents()
                            Next
                            Application.DoEvents()
                            ProgressBar_processing.Value = 0
                            Application.DoEvents()

                            ' error_flag is cleared here as well, so an error from this upload
                            ' does not carry over into the next check.
                            If (error_flag = True) Then
                                error_flag = False
                                AppLog("Загрузка завершена с ошибками. МК прошит некорректно")
                                MsgBox("Загрузка завершена с ошибками. МК прошит некорректно.", MsgBoxStyle.Critical)
                                Application.DoEvents()
                            Else
                                AppLog("Загрузка завершена без ошибок. МК успешно прошит")
                                MsgBox("Загрузка завершена без ошибок. МК успешно прошит.", MsgBoxStyle.Exclamation)
                                Application.DoEvents()
                            End If

                            Application.DoEvents()

                            ' Clearing the flag means the next upload needs a fresh 'B' from the
                            ' chip.
                            start_flag = False
                        Finally
                            ' The file closes and the buttons come back also when sending fails midway.
                            FileClose(1)
                            Button_connect.Enabled = True
                            Button_writeHEX.Enabled = True
                            Button_exit.Enabled = True
                        End Try
                    Else
                        AppLog("МК не готов к прошивке, ожидается символ 'B'")
                        Application.DoEvents()
                        ' The file is closed on this path too, because the Try block and its
                        ' Finally are never reached.
                        FileClose(1)
                    End If

                Else ' не влезает
                    AppLog("Размер файла больше возможного")
                    FileClose(1)
                    Application.DoEvents()
                End If
            Else
                AppLog("Файл не выбран")
                Application.DoEvents()
            End If
        Else
            AppLog("Нет подключения к МК")
            Application.DoEvents()
        End If


    End Sub

    Sub AppLog(ByVal text As String)
        ' Each message starts on a new line with a leading dash, in the same style as the first
        ' message written by Form1_Load.
        TextBox_log.AppendText(vbNewLine + "-" + text)
        Application.DoEvents()
    End Sub

    Private Sub Button_info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_info.Click
        ' Shows the default instance of Form2 without blocking this form.
        Form2.Show()
    End Sub
End Class
