Imports PACNET

Public Class Form1
    Private hPort As IntPtr

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadComPort()

    End Sub

    Private Sub LoadComPort()
        Dim portnames As String() = System.IO.Ports.SerialPort.GetPortNames()

        ' // Sort the port names
        Array.Sort(portnames)

        ' // Add the port names to the ComboBox
        Dim sPortName As String
        For Each sPortName In portnames
            Me.cmbComPort.Items.Add(sPortName)
        Next

        ' // Show the First Port by Default
        If Me.cmbComPort.Items.Count > 0 Then
            Me.cmbComPort.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnOpenCOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCOM.Click

        ' The open string joins port and baud rate, for example "COM1,9600".
        hPort = UART.Open(cmbComPort.Text + "," + txtBaurdRate.Text)
        ' A handle of -1 means the open failed; the error is shown by name and in hex.
        If hPort = New IntPtr(-1) Then
            Dim err As UInt32
            err = ErrHandling.GetLastError()
            MessageBox.Show(CType(err, ErrCode).ToString + vbLf + "Error Code: 0x" + err.ToString("X"))
        Else
            btnOpenCOM.Enabled = False
            btnCloseCOM.Enabled = True
            button_readAI.Enabled = True
            button_readAIAll.Enabled = True
        End If
    End Sub

    Private Sub btnCloseCOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseCOM.Click
        UART.Close(hPort)
        btnOpenCOM.Enabled = True
        btnCloseCOM.Enabled = False
        button_readAI.Enabled = False
        button_readAIAll.Enabled = False

    End Sub

    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Close COM is enabled while the port is open.
        If btnCloseCOM.Enabled Then UART.Close(hPort)
    End Sub

    Private Sub button_readAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_readAI.Click
        Dim aiValue As Single
        aiValue = 0

        Dim port As Integer
        Dim channel As Integer
        Dim totalChannel As Integer
        ' Convert.ToInt16 throws on empty or non-numeric text.
        Try
            port = Convert.ToInt16(comboBox_port.Text)
            channel = Convert.ToInt16(textBox_channelNum.Text)
            totalChannel = Convert.ToInt16(textBox_totalChannel.Text)
        Catch ex As FormatException
            MessageBox.Show("Choose a port and enter the channel and total channel as numbers.")
            Exit Sub
        End Try

        Dim out_buffer(19) As Byte


        ' ReadAI takes the module address wrapped by PAC_DAISY_CHAIN_WIRING_MODULE_PORT, while
        ' ReadAISensorSerialNumber below takes the remote address and port as separate arguments.
        PAC_IO.ReadAI(hPort, PAC_IO.PAC_DAISY_CHAIN_WIRING_MODULE_PORT(PAC_IO.PAC_REMOTE_IO(1), port), channel, totalChannel, aiValue)
        textBox_AIValue.Text = aiValue.ToString

        PAC_IO.ReadAISensorSerialNumber(hPort, PAC_IO.PAC_REMOTE_IO(1), port, channel, out_buffer, 20)
        ' All 20 bytes are decoded here, including any zero bytes after the serial number.
        textBox_sersorSN.Text = System.Text.Encoding.Default.GetString(out_buffer, 0, 20)


    End Sub

    Private Sub button_readAIAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_readAIAll.Click
        Dim aiValues(19) As Single
        Dim port As Integer
        Dim channel As Integer
        Dim totalChannel As Integer
        Try
            port = Convert.ToInt16(comboBox_port.Text)
            channel = Convert.ToInt16(textBox_channelNum.Text)
            totalChannel = Convert.ToInt16(textBox_totalChannel.Text)
        Catch ex As FormatException
            MessageBox.Show("Choose a port and enter the channel and total channel as numbers.")
            Exit Sub
        End Try
        If totalChannel > 20 Then ReDim aiValues(totalChannel - 1)
        Dim trigger As Integer = 0
        Dim ch As Integer

        Dim out_buffer(19) As Byte
        Dim sersorVal As String = ""
        Dim length As Integer = 0

        ' aiValues holds 20 channels, or Total Channel when that is more; its length is the count read.
        PAC_IO.ReadAIAllExt(hPort, PAC_IO.PAC_DAISY_CHAIN_WIRING_MODULE_PORT(PAC_IO.PAC_REMOTE_IO(1), port), aiValues, aiValues.Length, trigger)

        For ch = 0 To totalChannel - 1
            ' A read that fails leaves the buffer as it was: clear it, so no other channel's number shows.
            out_buffer(0) = 0
            PAC_IO.ReadAISensorSerialNumber(hPort, PAC_IO.PAC_REMOTE_IO(1), port, ch, out_buffer, 20)

            ' Only the bytes before the first zero byte become text; all 20 when there is none.
            length = 20
            Dim j As Integer = 0
            While j < 20
                If (out_buffer(j) = 0) Then
                    length = j
                    Exit While
                End If
                j += 1
            End While

            sersorVal = System.Text.Encoding.Default.GetString(out_buffer, 0, length)

            System.Console.WriteLine("channel " + CStr(ch) + " ,value : " + CStr(aiValues(ch)) + " [ " + sersorVal + " ]")
        Next ch

    End Sub
End Class
