<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCloseCOM = New System.Windows.Forms.Button
        Me.btnOpenCOM = New System.Windows.Forms.Button
        Me.txtBaurdRate = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbComPort = New System.Windows.Forms.ComboBox
        Me.button_readAIAll = New System.Windows.Forms.Button
        Me.button_readAI = New System.Windows.Forms.Button
        Me.textBox_sersorSN = New System.Windows.Forms.TextBox
        Me.textBox_AIValue = New System.Windows.Forms.TextBox
        Me.textBox_channelNum = New System.Windows.Forms.TextBox
        Me.textBox_totalChannel = New System.Windows.Forms.TextBox
        Me.comboBox_port = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCloseCOM
        '
        Me.btnCloseCOM.Enabled = False
        Me.btnCloseCOM.Location = New System.Drawing.Point(208, 149)
        Me.btnCloseCOM.Name = "btnCloseCOM"
        Me.btnCloseCOM.Size = New System.Drawing.Size(115, 24)
        Me.btnCloseCOM.TabIndex = 65
        Me.btnCloseCOM.Text = "Close COM"
        '
        'btnOpenCOM
        '
        Me.btnOpenCOM.Location = New System.Drawing.Point(64, 149)
        Me.btnOpenCOM.Name = "btnOpenCOM"
        Me.btnOpenCOM.Size = New System.Drawing.Size(115, 24)
        Me.btnOpenCOM.TabIndex = 64
        Me.btnOpenCOM.Text = "Open COM"
        '
        'txtBaurdRate
        '
        Me.txtBaurdRate.Location = New System.Drawing.Point(220, 94)
        Me.txtBaurdRate.Name = "txtBaurdRate"
        Me.txtBaurdRate.Size = New System.Drawing.Size(100, 23)
        Me.txtBaurdRate.TabIndex = 63
        Me.txtBaurdRate.Text = "9600"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(220, 56)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(100, 23)
        Me.txtAddress.TabIndex = 62
        Me.txtAddress.Text = "01"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(74, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 35)
        Me.Label1.Text = "Baurd rate"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(74, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 35)
        Me.Label7.Text = "Address"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(74, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 35)
        Me.Label8.Text = "COM port"
        '
        'cmbComPort
        '
        Me.cmbComPort.Location = New System.Drawing.Point(220, 20)
        Me.cmbComPort.Name = "cmbComPort"
        Me.cmbComPort.Size = New System.Drawing.Size(100, 23)
        Me.cmbComPort.TabIndex = 61
        '
        'button_readAIAll
        '
        Me.button_readAIAll.Enabled = False
        Me.button_readAIAll.Location = New System.Drawing.Point(208, 376)
        Me.button_readAIAll.Name = "button_readAIAll"
        Me.button_readAIAll.Size = New System.Drawing.Size(115, 28)
        Me.button_readAIAll.TabIndex = 60
        Me.button_readAIAll.Text = "Read AI All"
        '
        'button_readAI
        '
        Me.button_readAI.Enabled = False
        Me.button_readAI.Location = New System.Drawing.Point(64, 376)
        Me.button_readAI.Name = "button_readAI"
        Me.button_readAI.Size = New System.Drawing.Size(115, 28)
        Me.button_readAI.TabIndex = 59
        Me.button_readAI.Text = "Read AI"
        '
        'textBox_sersorSN
        '
        Me.textBox_sersorSN.Location = New System.Drawing.Point(164, 338)
        Me.textBox_sersorSN.Name = "textBox_sersorSN"
        Me.textBox_sersorSN.Size = New System.Drawing.Size(159, 23)
        Me.textBox_sersorSN.TabIndex = 58
        '
        'textBox_AIValue
        '
        Me.textBox_AIValue.Location = New System.Drawing.Point(223, 297)
        Me.textBox_AIValue.Name = "textBox_AIValue"
        Me.textBox_AIValue.Size = New System.Drawing.Size(100, 23)
        Me.textBox_AIValue.TabIndex = 57
        '
        'textBox_channelNum
        '
        Me.textBox_channelNum.Location = New System.Drawing.Point(223, 259)
        Me.textBox_channelNum.Name = "textBox_channelNum"
        Me.textBox_channelNum.Size = New System.Drawing.Size(100, 23)
        Me.textBox_channelNum.TabIndex = 56
        '
        'textBox_totalChannel
        '
        Me.textBox_totalChannel.Location = New System.Drawing.Point(223, 225)
        Me.textBox_totalChannel.Name = "textBox_totalChannel"
        Me.textBox_totalChannel.Size = New System.Drawing.Size(100, 23)
        Me.textBox_totalChannel.TabIndex = 55
        Me.textBox_totalChannel.Text = "20"
        '
        'comboBox_port
        '
        Me.comboBox_port.Items.Add("0")
        Me.comboBox_port.Items.Add("1")
        Me.comboBox_port.Items.Add("2")
        Me.comboBox_port.Items.Add("3")
        Me.comboBox_port.Items.Add("4")
        Me.comboBox_port.Items.Add("5")
        Me.comboBox_port.Items.Add("6")
        Me.comboBox_port.Items.Add("7")
        Me.comboBox_port.Location = New System.Drawing.Point(223, 189)
        Me.comboBox_port.Name = "comboBox_port"
        Me.comboBox_port.Size = New System.Drawing.Size(100, 23)
        Me.comboBox_port.TabIndex = 54
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(45, 341)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.Text = "Sensor S/N"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(110, 300)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.Text = "AI Value(float)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(19, 262)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(191, 20)
        Me.Label4.Text = "The channel which is reading"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(110, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.Text = "Total Channel"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(110, 192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(343, 425)
        Me.Controls.Add(Me.btnCloseCOM)
        Me.Controls.Add(Me.btnOpenCOM)
        Me.Controls.Add(Me.txtBaurdRate)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbComPort)
        Me.Controls.Add(Me.button_readAIAll)
        Me.Controls.Add(Me.button_readAI)
        Me.Controls.Add(Me.textBox_sersorSN)
        Me.Controls.Add(Me.textBox_AIValue)
        Me.Controls.Add(Me.textBox_channelNum)
        Me.Controls.Add(Me.textBox_totalChannel)
        Me.Controls.Add(Me.comboBox_port)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Name = "Form1"
        Me.Text = "7k_ai_DAISY_CHAIN"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnCloseCOM As System.Windows.Forms.Button
    Private WithEvents btnOpenCOM As System.Windows.Forms.Button
    Private WithEvents txtBaurdRate As System.Windows.Forms.TextBox
    Private WithEvents txtAddress As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents cmbComPort As System.Windows.Forms.ComboBox
    Friend WithEvents button_readAIAll As System.Windows.Forms.Button
    Friend WithEvents button_readAI As System.Windows.Forms.Button
    Friend WithEvents textBox_sersorSN As System.Windows.Forms.TextBox
    Friend WithEvents textBox_AIValue As System.Windows.Forms.TextBox
    Friend WithEvents textBox_channelNum As System.Windows.Forms.TextBox
    Friend WithEvents textBox_totalChannel As System.Windows.Forms.TextBox
    Friend WithEvents comboBox_port As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
