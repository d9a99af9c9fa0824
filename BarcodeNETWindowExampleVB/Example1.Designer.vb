Partial Class Example1
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents colorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents fontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents comboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents comboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents label9 As System.Windows.Forms.Label
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents comboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents comboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents textBox1 As System.Windows.Forms.TextBox
    Friend WithEvents textBox2 As System.Windows.Forms.TextBox
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents button1 As System.Windows.Forms.Button
    Friend WithEvents button2 As System.Windows.Forms.Button
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents BarHieght As System.Windows.Forms.TextBox
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents comboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents comboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents ShowBorder As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeCheckSumDigit As System.Windows.Forms.CheckBox
    Friend WithEvents ShowText As System.Windows.Forms.CheckBox
    Friend WithEvents SilentMode As System.Windows.Forms.CheckBox
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BarWidth As System.Windows.Forms.TextBox
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents label13 As System.Windows.Forms.Label
    Friend WithEvents SupplementalText As System.Windows.Forms.TextBox
    Friend WithEvents BarcodeNETWindows1 As ValviNex.BarcodeNETWindows
    Friend WithEvents SupplementalTextStyle As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Example1))
        Me.colorDialog1 = New System.Windows.Forms.ColorDialog
        Me.fontDialog1 = New System.Windows.Forms.FontDialog
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.label1 = New System.Windows.Forms.Label
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.label13 = New System.Windows.Forms.Label
        Me.SupplementalText = New System.Windows.Forms.TextBox
        Me.label12 = New System.Windows.Forms.Label
        Me.SupplementalTextStyle = New System.Windows.Forms.ComboBox
        Me.BarWidth = New System.Windows.Forms.TextBox
        Me.label11 = New System.Windows.Forms.Label
        Me.comboBox6 = New System.Windows.Forms.ComboBox
        Me.label10 = New System.Windows.Forms.Label
        Me.comboBox5 = New System.Windows.Forms.ComboBox
        Me.label9 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.comboBox4 = New System.Windows.Forms.ComboBox
        Me.label5 = New System.Windows.Forms.Label
        Me.comboBox1 = New System.Windows.Forms.ComboBox
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.textBox2 = New System.Windows.Forms.TextBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.button1 = New System.Windows.Forms.Button
        Me.button2 = New System.Windows.Forms.Button
        Me.label4 = New System.Windows.Forms.Label
        Me.BarHieght = New System.Windows.Forms.TextBox
        Me.label6 = New System.Windows.Forms.Label
        Me.comboBox2 = New System.Windows.Forms.ComboBox
        Me.comboBox3 = New System.Windows.Forms.ComboBox
        Me.label7 = New System.Windows.Forms.Label
        Me.ShowBorder = New System.Windows.Forms.CheckBox
        Me.IncludeCheckSumDigit = New System.Windows.Forms.CheckBox
        Me.ShowText = New System.Windows.Forms.CheckBox
        Me.SilentMode = New System.Windows.Forms.CheckBox
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.BarcodeNETWindows1 = New ValviNex.BarcodeNETWindows
        Me.groupBox1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'colorDialog1
        '
        '
        'fontDialog1
        '
        '
        'pictureBox1
        '
        Me.pictureBox1.Image = CType(resources.GetObject("pictureBox1.Image"), System.Drawing.Image)
        Me.pictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(552, 50)
        Me.pictureBox1.TabIndex = 18
        Me.pictureBox1.TabStop = False
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.ForeColor = System.Drawing.Color.DarkRed
        Me.label1.Location = New System.Drawing.Point(80, 448)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(136, 23)
        Me.label1.TabIndex = 15
        Me.label1.Text = "Code128B"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.label13)
        Me.groupBox1.Controls.Add(Me.SupplementalText)
        Me.groupBox1.Controls.Add(Me.label12)
        Me.groupBox1.Controls.Add(Me.SupplementalTextStyle)
        Me.groupBox1.Controls.Add(Me.BarWidth)
        Me.groupBox1.Controls.Add(Me.label11)
        Me.groupBox1.Controls.Add(Me.comboBox6)
        Me.groupBox1.Controls.Add(Me.label10)
        Me.groupBox1.Controls.Add(Me.comboBox5)
        Me.groupBox1.Controls.Add(Me.label9)
        Me.groupBox1.Controls.Add(Me.label8)
        Me.groupBox1.Controls.Add(Me.comboBox4)
        Me.groupBox1.Controls.Add(Me.label5)
        Me.groupBox1.Controls.Add(Me.comboBox1)
        Me.groupBox1.Controls.Add(Me.textBox1)
        Me.groupBox1.Controls.Add(Me.textBox2)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Controls.Add(Me.button1)
        Me.groupBox1.Controls.Add(Me.button2)
        Me.groupBox1.Controls.Add(Me.label4)
        Me.groupBox1.Controls.Add(Me.BarHieght)
        Me.groupBox1.Controls.Add(Me.label6)
        Me.groupBox1.Controls.Add(Me.comboBox2)
        Me.groupBox1.Controls.Add(Me.comboBox3)
        Me.groupBox1.Controls.Add(Me.label7)
        Me.groupBox1.Controls.Add(Me.ShowBorder)
        Me.groupBox1.Controls.Add(Me.IncludeCheckSumDigit)
        Me.groupBox1.Controls.Add(Me.ShowText)
        Me.groupBox1.Controls.Add(Me.SilentMode)
        Me.groupBox1.Location = New System.Drawing.Point(296, 64)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(272, 504)
        Me.groupBox1.TabIndex = 16
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Properties"
        '
        'label13
        '
        Me.label13.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label13.Location = New System.Drawing.Point(24, 432)
        Me.label13.Name = "label13"
        Me.label13.TabIndex = 26
        Me.label13.Text = "Suplemental Text"
        '
        'SupplementalText
        '
        Me.SupplementalText.ForeColor = System.Drawing.SystemColors.Desktop
        Me.SupplementalText.Location = New System.Drawing.Point(128, 432)
        Me.SupplementalText.Name = "SupplementalText"
        Me.SupplementalText.TabIndex = 25
        Me.SupplementalText.Text = ""
        '
        'label12
        '
        Me.label12.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label12.Location = New System.Drawing.Point(24, 216)
        Me.label12.Name = "label12"
        Me.label12.TabIndex = 24
        Me.label12.Text = "Supplemental Style"
        '
        'SupplementalTextStyle
        '
        Me.SupplementalTextStyle.ForeColor = System.Drawing.SystemColors.Desktop
        Me.SupplementalTextStyle.Location = New System.Drawing.Point(144, 216)
        Me.SupplementalTextStyle.Name = "SupplementalTextStyle"
        Me.SupplementalTextStyle.Size = New System.Drawing.Size(112, 20)
        Me.SupplementalTextStyle.TabIndex = 23
        '
        'BarWidth
        '
        Me.BarWidth.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BarWidth.Location = New System.Drawing.Point(104, 400)
        Me.BarWidth.Name = "BarWidth"
        Me.BarWidth.Size = New System.Drawing.Size(24, 22)
        Me.BarWidth.TabIndex = 20
        Me.BarWidth.Text = "1"
        '
        'label11
        '
        Me.label11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label11.Location = New System.Drawing.Point(24, 400)
        Me.label11.Name = "label11"
        Me.label11.TabIndex = 19
        Me.label11.Text = "Bar Width"
        '
        'comboBox6
        '
        Me.comboBox6.ForeColor = System.Drawing.SystemColors.Desktop
        Me.comboBox6.Location = New System.Drawing.Point(144, 184)
        Me.comboBox6.Name = "comboBox6"
        Me.comboBox6.Size = New System.Drawing.Size(112, 20)
        Me.comboBox6.TabIndex = 18
        '
        'label10
        '
        Me.label10.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label10.Location = New System.Drawing.Point(24, 184)
        Me.label10.Name = "label10"
        Me.label10.TabIndex = 17
        Me.label10.Text = "Exception Type"
        '
        'comboBox5
        '
        Me.comboBox5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.comboBox5.Location = New System.Drawing.Point(144, 152)
        Me.comboBox5.Name = "comboBox5"
        Me.comboBox5.Size = New System.Drawing.Size(112, 20)
        Me.comboBox5.TabIndex = 16
        Me.comboBox5.Text = "Text Font"
        '
        'label9
        '
        Me.label9.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label9.Location = New System.Drawing.Point(24, 152)
        Me.label9.Name = "label9"
        Me.label9.TabIndex = 15
        Me.label9.Text = "Text Font"
        '
        'label8
        '
        Me.label8.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label8.Location = New System.Drawing.Point(24, 24)
        Me.label8.Name = "label8"
        Me.label8.TabIndex = 14
        Me.label8.Text = "Barcode Type"
        '
        'comboBox4
        '
        Me.comboBox4.ForeColor = System.Drawing.SystemColors.Desktop
        Me.comboBox4.Location = New System.Drawing.Point(144, 24)
        Me.comboBox4.Name = "comboBox4"
        Me.comboBox4.Size = New System.Drawing.Size(112, 20)
        Me.comboBox4.TabIndex = 13
        '
        'label5
        '
        Me.label5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label5.Location = New System.Drawing.Point(24, 56)
        Me.label5.Name = "label5"
        Me.label5.TabIndex = 12
        Me.label5.Text = "Barcode Color"
        '
        'comboBox1
        '
        Me.comboBox1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.comboBox1.Location = New System.Drawing.Point(144, 56)
        Me.comboBox1.Name = "comboBox1"
        Me.comboBox1.Size = New System.Drawing.Size(112, 20)
        Me.comboBox1.TabIndex = 11
        Me.comboBox1.Text = "Barcode Color"
        '
        'textBox1
        '
        Me.textBox1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.textBox1.Location = New System.Drawing.Point(104, 304)
        Me.textBox1.MaxLength = 15
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(104, 22)
        Me.textBox1.TabIndex = 6
        Me.textBox1.Text = ""
        '
        'textBox2
        '
        Me.textBox2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.textBox2.Location = New System.Drawing.Point(104, 336)
        Me.textBox2.Name = "textBox2"
        Me.textBox2.Size = New System.Drawing.Size(104, 22)
        Me.textBox2.TabIndex = 9
        Me.textBox2.Text = ""
        '
        'label3
        '
        Me.label3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label3.Location = New System.Drawing.Point(24, 336)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(72, 23)
        Me.label3.TabIndex = 8
        Me.label3.Text = "Custom Text"
        '
        'label2
        '
        Me.label2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label2.Location = New System.Drawing.Point(24, 304)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(56, 23)
        Me.label2.TabIndex = 7
        Me.label2.Text = "Barcode"
        '
        'button1
        '
        Me.button1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.button1.Location = New System.Drawing.Point(32, 464)
        Me.button1.Name = "button1"
        Me.button1.TabIndex = 10
        Me.button1.Text = "Print"
        '
        'button2
        '
        Me.button2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.button2.Location = New System.Drawing.Point(144, 464)
        Me.button2.Name = "button2"
        Me.button2.TabIndex = 10
        Me.button2.Text = "Save"
        '
        'label4
        '
        Me.label4.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label4.Location = New System.Drawing.Point(24, 368)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(72, 23)
        Me.label4.TabIndex = 8
        Me.label4.Text = "Hieght"
        '
        'BarHieght
        '
        Me.BarHieght.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BarHieght.Location = New System.Drawing.Point(104, 368)
        Me.BarHieght.Name = "BarHieght"
        Me.BarHieght.Size = New System.Drawing.Size(104, 22)
        Me.BarHieght.TabIndex = 9
        Me.BarHieght.Text = "60"
        '
        'label6
        '
        Me.label6.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label6.Location = New System.Drawing.Point(24, 88)
        Me.label6.Name = "label6"
        Me.label6.TabIndex = 12
        Me.label6.Text = "Text Color"
        '
        'comboBox2
        '
        Me.comboBox2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.comboBox2.Location = New System.Drawing.Point(144, 88)
        Me.comboBox2.Name = "comboBox2"
        Me.comboBox2.Size = New System.Drawing.Size(112, 20)
        Me.comboBox2.TabIndex = 11
        Me.comboBox2.Text = "Text Color"
        '
        'comboBox3
        '
        Me.comboBox3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.comboBox3.Location = New System.Drawing.Point(144, 120)
        Me.comboBox3.Name = "comboBox3"
        Me.comboBox3.Size = New System.Drawing.Size(112, 20)
        Me.comboBox3.TabIndex = 11
        Me.comboBox3.Text = "Angle"
        '
        'label7
        '
        Me.label7.ForeColor = System.Drawing.SystemColors.Desktop
        Me.label7.Location = New System.Drawing.Point(24, 120)
        Me.label7.Name = "label7"
        Me.label7.TabIndex = 12
        Me.label7.Text = "Rotate"
        '
        'ShowBorder
        '
        Me.ShowBorder.ForeColor = System.Drawing.SystemColors.Desktop
        Me.ShowBorder.Location = New System.Drawing.Point(24, 240)
        Me.ShowBorder.Name = "ShowBorder"
        Me.ShowBorder.TabIndex = 4
        Me.ShowBorder.Text = "Show Border"
        '
        'IncludeCheckSumDigit
        '
        Me.IncludeCheckSumDigit.Checked = True
        Me.IncludeCheckSumDigit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeCheckSumDigit.ForeColor = System.Drawing.SystemColors.Desktop
        Me.IncludeCheckSumDigit.Location = New System.Drawing.Point(152, 272)
        Me.IncludeCheckSumDigit.Name = "IncludeCheckSumDigit"
        Me.IncludeCheckSumDigit.TabIndex = 5
        Me.IncludeCheckSumDigit.Text = "CheckSumDigit"
        '
        'ShowText
        '
        Me.ShowText.Checked = True
        Me.ShowText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowText.ForeColor = System.Drawing.SystemColors.Desktop
        Me.ShowText.Location = New System.Drawing.Point(24, 272)
        Me.ShowText.Name = "ShowText"
        Me.ShowText.TabIndex = 5
        Me.ShowText.Text = "Show Text"
        '
        'SilentMode
        '
        Me.SilentMode.ForeColor = System.Drawing.SystemColors.Desktop
        Me.SilentMode.Location = New System.Drawing.Point(152, 240)
        Me.SilentMode.Name = "SilentMode"
        Me.SilentMode.TabIndex = 5
        Me.SilentMode.Text = "Silent Mode"
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.BarcodeNETWindows1)
        Me.groupBox2.Location = New System.Drawing.Point(16, 64)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(264, 360)
        Me.groupBox2.TabIndex = 17
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Show Area"
        '
        'BarcodeNETWindows1
        '
        Me.BarcodeNETWindows1.BarcodeColor = System.Drawing.Color.Black
        Me.BarcodeNETWindows1.BarcodeText = "BarcodeNET"
        Me.BarcodeNETWindows1.BarcodeType = ValviNex.BARCODE_TYPE.CODE128
        Me.BarcodeNETWindows1.BarHeight = 60
        Me.BarcodeNETWindows1.BarWidth = 1
        Me.BarcodeNETWindows1.CustomText = ""
        Me.BarcodeNETWindows1.ExceptionType = ValviNex.EXCEPTION_TYPE.NO_EXCEPTION
        Me.BarcodeNETWindows1.FileFormat = ValviNex.FILE_FORMAT.GIF
        Me.BarcodeNETWindows1.IncludeChecksumDigit = True
        Me.BarcodeNETWindows1.Location = New System.Drawing.Point(48, 80)
        Me.BarcodeNETWindows1.Name = "BarcodeNETWindows1"
        Me.BarcodeNETWindows1.RotateAngle = ValviNex.ROTATE_ANGLE.NoRotation
        Me.BarcodeNETWindows1.ShowBarcodeText = True
        Me.BarcodeNETWindows1.ShowBorder = False
        Me.BarcodeNETWindows1.SilentMode = False
        Me.BarcodeNETWindows1.Size = New System.Drawing.Size(177, 90)
        Me.BarcodeNETWindows1.SupplementalText = ""
        Me.BarcodeNETWindows1.SupplementalTextStyle = ValviNex.SUPPLEMENTAL_TEXT_STYLE.Shrink
        Me.BarcodeNETWindows1.TabIndex = 0
        Me.BarcodeNETWindows1.TextColor = System.Drawing.Color.Black
        Me.BarcodeNETWindows1.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        '
        'Example1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(584, 582)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.pictureBox1)
        Me.Controls.Add(Me.label1)
        Me.Name = "Example1"
        Me.Text = "Example1"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
