''' <summary>
''' Form for the UART bootloader tool: on load it shows an information message, fills the baud-rate
''' list and computes the UBRR register constants. calc derives the divisor from the TextBox_qrz
''' value and the selected speed, then writes the register lines and the error percentage. Editing
''' either input marks both outputs "NaN" until Button1 runs calc again.
''' </summary>
Public Class Form2
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MsgBox("Данная программа предназначена для загрузки прошивки в микроконтроллеры типа ATmega8 через UART с использованием bootloader'а. Основой для создания этой программы послужил Application note #141 с сайта http://www.mcselec.com/" & vbCrLf & vbCrLf & "ВНИМАНИЕ: исходный код бутлоадера, взятый из указанного выше аппнота был изменен! Для данной программы необходимо использовать код, получить который можно нажав кнопку '.BAS' в следующем окне программы." & vbCrLf & vbCrLf & "Файл прошивки достаточно указать один раз, при каждой прошивке содержимое считывается вновь, как в Khazama. Основные параметры и доп. информация о самом бутлоадере содержится в исходнике." & vbCrLf & vbCrLf & "Welrotix Ralsanix a.k.a 'top' @ http://bootloader-author.example/", vbInformation)
        ComboBox_speed.Items.Add("600")
        ComboBox_speed.Items.Add("1200")
        ComboBox_speed.Items.Add("2400")
        ComboBox_speed.Items.Add("4800")
        ComboBox_speed.Items.Add("9600")
        ComboBox_speed.Items.Add("14400")
        ComboBox_speed.Items.Add("19200")
        ComboBox_speed.Items.Add("28800")
        ComboBox_speed.Items.Add("38400")
        ComboBox_speed.Items.Add("56000")
        ' Setting the index raises SelectedIndexChanged, which writes "NaN", so calc must run
        ' after this line to show real values.
        ComboBox_speed.SelectedIndex = 6 'устанавливаем на 19200
        calc()
    End Sub

    Private Sub Button_source_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_source.Click
        SaveFileDialog.Filter = "BASCOM AVR code (*.BAS)|*.BAS"
        SaveFileDialog.FileName = "Mega8bootloader"
        If SaveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        If SaveFileDialog.FileName = "" Then Exit Sub

        ' Writes TextBox_code text unchanged to the chosen file through file number 2.
        FileOpen(2, SaveFileDialog.FileName, OpenMode.Output)
        Print(2, TextBox_code.Text)
        FileClose(2)
        Exit Sub
    End Sub

    Public Sub calc()
        Dim KoeffVal As Integer
        Dim ErrorPercent As Double
        ' Each assignment to the Integer rounds, so the divisor is rounded at every step. With
        ' 8000000 and 19200: 500000, then 26.04 becomes 26, then 25.
        KoeffVal = Val(TextBox_qrz.Text) / 16
        KoeffVal = KoeffVal / Val(ComboBox_speed.SelectedItem)
        KoeffVal = KoeffVal - 1
        ' The error compares the rate the rounded divisor yields with the requested one:
        ' 8000000/(16*26) = 19230.77, which is 0.16 percent over 19200.
        ErrorPercent = (Val(TextBox_qrz.Text) / (16 * (KoeffVal + 1)) * 100) / Val(ComboBox_speed.SelectedItem) - 100
        Label4.Text = Format(ErrorPercent, "0.##")
        ' Splits the divisor into its high byte (mask 65280, shift 8) and low byte; 25 gives 0 and
        ' 25.
        TextBox_result.Text = "Const Ubrrh_value = " & ((KoeffVal And 65280) >> 8) & vbCrLf & "Const Ubrrl_value = " & (KoeffVal And 255)
    End Sub

    Private Sub TextBox_qrz_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_qrz.TextChanged
        ' Marks the results stale until Button1 recomputes them.
        Label4.Text = "NaN"
        TextBox_result.Text = "NaN"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        calc()
    End Sub

    Private Sub ComboBox_speed_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_speed.SelectedIndexChanged
        Label4.Text = "NaN"
        TextBox_result.Text = "NaN"
    End Sub
End Class
