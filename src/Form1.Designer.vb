<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ComboBox_port = New System.Windows.Forms.ComboBox()
        Me.Button_connect = New System.Windows.Forms.Button()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.Button_exit = New System.Windows.Forms.Button()
        Me.Button_openHEX = New System.Windows.Forms.Button()
        Me.Button_writeHEX = New System.Windows.Forms.Button()
        Me.TextBox_log = New System.Windows.Forms.TextBox()
        Me.ProgressBar_processing = New System.Windows.Forms.ProgressBar()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Button_info = New System.Windows.Forms.Button()
        Me.ComboBox_baud = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'ComboBox_port
        '
        Me.ComboBox_port.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox_port.FormattingEnabled = True
        Me.ComboBox_port.Location = New System.Drawing.Point(400, 12)
        Me.ComboBox_port.Name = "ComboBox_port"
        Me.ComboBox_port.Size = New System.Drawing.Size(63, 23)
        Me.ComboBox_port.Sorted = True
        Me.ComboBox_port.TabIndex = 0
        '
        'Button_connect
        '
        Me.Button_connect.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_connect.Location = New System.Drawing.Point(400, 41)
        Me.Button_connect.Name = "Button_connect"
        Me.Button_connect.Size = New System.Drawing.Size(132, 27)
        Me.Button_connect.TabIndex = 2
        Me.Button_connect.Text = "Подключиться"
        Me.Button_connect.UseVisualStyleBackColor = True
        '
        'Button_exit
        '
        Me.Button_exit.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_exit.Location = New System.Drawing.Point(400, 140)
        Me.Button_exit.Name = "Button_exit"
        Me.Button_exit.Size = New System.Drawing.Size(132, 27)
        Me.Button_exit.TabIndex = 3
        Me.Button_exit.Text = "Выход"
        Me.Button_exit.UseVisualStyleBackColor = True
        '
        'Button_openHEX
        '
        Me.Button_openHEX.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_openHEX.Location = New System.Drawing.Point(400, 74)
        Me.Button_openHEX.Name = "Button_openHEX"
        Me.Button_openHEX.Size = New System.Drawing.Size(132, 27)
        Me.Button_openHEX.TabIndex = 4
        Me.Button_openHEX.Text = "Открыть HEX"
        Me.Button_openHEX.UseVisualStyleBackColor = True
        '
        'Button_writeHEX
        '
        Me.Button_writeHEX.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_writeHEX.Location = New System.Drawing.Point(400, 107)
        Me.Button_writeHEX.Name = "Button_writeHEX"
        Me.Button_writeHEX.Size = New System.Drawing.Size(132, 27)
        Me.Button_writeHEX.TabIndex = 5
        Me.Button_writeHEX.Text = "Прошить HEX"
        Me.Button_writeHEX.UseVisualStyleBackColor = True
        '
        'TextBox_log
        '
        Me.TextBox_log.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_log.Location = New System.Drawing.Point(12, 12)
        Me.TextBox_log.Multiline = True
        Me.TextBox_log.Name = "TextBox_log"
        Me.TextBox_log.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_log.Size = New System.Drawing.Size(382, 155)
        Me.TextBox_log.TabIndex = 6
        '
        'ProgressBar_processing
        '
        Me.ProgressBar_processing.Location = New System.Drawing.Point(12, 179)
        Me.ProgressBar_processing.Name = "ProgressBar_processing"
        Me.ProgressBar_processing.Size = New System.Drawing.Size(382, 16)
        Me.ProgressBar_processing.Step = 1
        Me.ProgressBar_processing.TabIndex = 7
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'Button_info
        '
        Me.Button_info.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_info.Location = New System.Drawing.Point(400, 173)
        Me.Button_info.Name = "Button_info"
        Me.Button_info.Size = New System.Drawing.Size(132, 27)
        Me.Button_info.TabIndex = 8
        Me.Button_info.Text = "Инфо + boot"
        Me.Button_info.UseVisualStyleBackColor = True
        '
        'ComboBox_baud
        '
        Me.ComboBox_baud.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox_baud.FormattingEnabled = True
        Me.ComboBox_baud.Location = New System.Drawing.Point(469, 12)
        Me.ComboBox_baud.Name = "ComboBox_baud"
        Me.ComboBox_baud.Size = New System.Drawing.Size(63, 23)
        Me.ComboBox_baud.TabIndex = 9
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(541, 206)
        Me.ControlBox = False
        Me.Controls.Add(Me.ComboBox_baud)
        Me.Controls.Add(Me.Button_info)
        Me.Controls.Add(Me.ProgressBar_processing)
        Me.Controls.Add(Me.TextBox_log)
        Me.Controls.Add(Me.Button_writeHEX)
        Me.Controls.Add(Me.Button_openHEX)
        Me.Controls.Add(Me.Button_exit)
        Me.Controls.Add(Me.Button_connect)
        Me.Controls.Add(Me.ComboBox_port)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mega8 bootloader"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox_port As System.Windows.Forms.ComboBox
    Friend WithEvents Button_connect As System.Windows.Forms.Button
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
    Friend WithEvents Button_exit As System.Windows.Forms.Button
    Friend WithEvents Button_openHEX As System.Windows.Forms.Button
    Friend WithEvents Button_writeHEX As System.Windows.Forms.Button
    Friend WithEvents TextBox_log As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar_processing As System.Windows.Forms.ProgressBar
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button_info As System.Windows.Forms.Button
    Friend WithEvents ComboBox_baud As System.Windows.Forms.ComboBox

End Class
