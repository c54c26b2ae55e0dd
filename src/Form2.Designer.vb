<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.Button_source = New System.Windows.Forms.Button
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.TextBox_code = New System.Windows.Forms.TextBox
        Me.TextBox_info = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox_speed = New System.Windows.Forms.ComboBox
        Me.TextBox_qrz = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox_result = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Button_source
        '
        Me.Button_source.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_source.Location = New System.Drawing.Point(402, 224)
        Me.Button_source.Name = "Button_source"
        Me.Button_source.Size = New System.Drawing.Size(81, 23)
        Me.Button_source.TabIndex = 11
        Me.Button_source.Text = ".BAS"
        Me.Button_source.UseVisualStyleBackColor = True
        '
        'TextBox_code
        '
        Me.TextBox_code.Enabled = False
        Me.TextBox_code.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_code.Location = New System.Drawing.Point(530, 48)
        Me.TextBox_code.Multiline = True
        Me.TextBox_code.Name = "TextBox_code"
        Me.TextBox_code.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_code.Size = New System.Drawing.Size(165, 152)
        Me.TextBox_code.TabIndex = 12
        Me.TextBox_code.Text = resources.GetString("TextBox_code.Text")
        Me.TextBox_code.Visible = False
        '
        'TextBox_info
        '
        Me.TextBox_info.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox_info.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_info.Location = New System.Drawing.Point(12, 12)
        Me.TextBox_info.Multiline = True
        Me.TextBox_info.Name = "TextBox_info"
        Me.TextBox_info.Size = New System.Drawing.Size(237, 235)
        Me.TextBox_info.TabIndex = 14
        Me.TextBox_info.Text = resources.GetString("TextBox_info.Text")
        Me.TextBox_info.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(263, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Частота (Гц):"
        '
        'ComboBox_speed
        '
        Me.ComboBox_speed.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox_speed.FormattingEnabled = True
        Me.ComboBox_speed.Location = New System.Drawing.Point(383, 47)
        Me.ComboBox_speed.Name = "ComboBox_speed"
        Me.ComboBox_speed.Size = New System.Drawing.Size(100, 23)
        Me.ComboBox_speed.TabIndex = 16
        '
        'TextBox_qrz
        '
        Me.TextBox_qrz.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_qrz.Location = New System.Drawing.Point(383, 11)
        Me.TextBox_qrz.Name = "TextBox_qrz"
        Me.TextBox_qrz.Size = New System.Drawing.Size(100, 21)
        Me.TextBox_qrz.TabIndex = 17
        Me.TextBox_qrz.Text = "8000000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(263, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 15)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Скорость (Бод):"
        '
        'TextBox_result
        '
        Me.TextBox_result.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_result.Location = New System.Drawing.Point(266, 127)
        Me.TextBox_result.Multiline = True
        Me.TextBox_result.Name = "TextBox_result"
        Me.TextBox_result.Size = New System.Drawing.Size(217, 76)
        Me.TextBox_result.TabIndex = 19
        Me.TextBox_result.Text = "---"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(263, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Ошибка (%):"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(380, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 15)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "NaN"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(266, 224)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Вычислить"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 259)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_result)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_qrz)
        Me.Controls.Add(Me.ComboBox_speed)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_info)
        Me.Controls.Add(Me.TextBox_code)
        Me.Controls.Add(Me.Button_source)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Исходник"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_source As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TextBox_code As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_info As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_speed As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_qrz As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_result As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
