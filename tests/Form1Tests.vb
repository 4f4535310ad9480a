' Drives Form1 as a user would, over a small modules file of the test's own for the PACNET stand-in.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The constructor runs once per test, so each test writes and later deletes its own temporary
    ''' modules file.
    ''' </summary>
    Private ReadOnly modulesFile As String = IO.Path.GetTempFileName()
    Private ReadOnly form As New Form1()

    Public Sub New()
        ' COM7 gives a line that opening COM1 must skip. On COM1, daisy-chain ports 0 and 3 both
        ' hold channels 0 and 1, so a read that ignores the port would return the wrong reading.
        ' Channel 3 has no line on any port.
        IO.File.WriteAllLines(modulesFile, {
            "# port address daisy-chain-port channel reading serial",
            "COM7 1 3 1 0.5 SN-OTHER",
            "COM1 1 0 0 1.5 SN-P0-C0",
            "COM1 1 0 1 2.5 SN-P0-C1",
            "COM1 1 3 0 -7.25 SN-P3-C0",
            "COM1 1 3 1 8 SN-P3-C1",
            "COM1 1 3 2 9.5 SN-P3-C2"})
        Environment.SetEnvironmentVariable("PACNET_MODULES", modulesFile)
        form.Show()
        ' Lets the messages queued by showing the form run before a test starts finding controls.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        IO.File.Delete(modulesFile)
    End Sub

    Private Function Find(Of T As Control)(name As String) As T
        ' Only the form's direct child controls are searched. A control held inside a container
        ' comes back as Nothing.
        Return DirectCast(form.Controls(name), T)
    End Function

    Private Sub Click(name As String)
        Find(Of Button)(name).PerformClick()
        ' Processes what the click posted, so the test sees the state after the handler has
        ' finished.
        Application.DoEvents()
    End Sub

    Private Function ButtonsEnabled() As Boolean()
        Return {Find(Of Button)("btnOpenCOM").Enabled, Find(Of Button)("btnCloseCOM").Enabled,
                Find(Of Button)("button_readAI").Enabled, Find(Of Button)("button_readAIAll").Enabled}
    End Function

    ' Clicks the button and returns the text of the message box that the click shows, closing it.
    Private Function ClickForMessage(name As String) As String
        Dim shown As String = Nothing
        ' A forms timer ticks on the UI thread, and the message box's modal loop keeps pumping
        ' messages, so the ticks still run while Click is blocked.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    ' The box is recognised by the non-public instance field msgbox_text on its
                    ' type. Closing it lets the blocked Click return. If no such form appears,
                    ' shown stays Nothing.
                    Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If text IsNot Nothing Then
                        shown = CStr(text.GetValue(f))
                        timer.Stop()
                        f.Close()
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
        Click(name)
        timer.Dispose()
        Return shown
    End Function

    Private Sub OpenCom(port As String)
        Find(Of ComboBox)("cmbComPort").Text = port
        Click("btnOpenCOM")
    End Sub

    Private Sub ChooseChannel(port As String, channel As String, totalChannel As String)
        Find(Of ComboBox)("comboBox_port").Text = port
        Find(Of TextBox)("textBox_channelNum").Text = channel
        Find(Of TextBox)("textBox_totalChannel").Text = totalChannel
    End Sub

    <Fact>
    Public Sub WindowOpensWithTheMachinesComPorts()
        Dim ports As String() = IO.Ports.SerialPort.GetPortNames()
        Array.Sort(ports)
        Dim list As ComboBox = Find(Of ComboBox)("cmbComPort")
        Assert.Equal("7k_ai_DAISY_CHAIN", form.Text)
        Assert.Equal(ports, list.Items.Cast(Of String)().ToArray())
        If ports.Length > 0 Then Assert.Equal(ports(0), list.Text)
    End Sub

    <Fact>
    Public Sub OpenComOnAWiredPortEnablesTheReads()
        OpenCom("COM1")
        ' The order is open, close, read one and read all.
        Assert.Equal({False, True, True, True}, ButtonsEnabled())
    End Sub

    <Fact>
    Public Sub OpenComOnAPortNoLineNamesShowsTheErrorAndLeavesTheButtons()
        Find(Of ComboBox)("cmbComPort").Text = "COM2"
        ' COM2 has no line in the file, so Open fails with PortNotWired, whose code is &H10002.
        Assert.Equal("PortNotWired" & vbLf & "Error Code: 0x10002", ClickForMessage("btnOpenCOM"))
        Assert.Equal({True, False, False, False}, ButtonsEnabled())
    End Sub

    <Fact>
    Public Sub CloseComDisablesTheReadsAgain()
        OpenCom("COM1")
        Click("btnCloseCOM")
        Assert.Equal({True, False, False, False}, ButtonsEnabled())
    End Sub

    <Fact>
    Public Sub ReadAIShowsTheChosenChannelsValueAndSerialNumber()
        OpenCom("COM1")
        ' Port 3, channel 1 matches the line with reading 8 and serial SN-P3-C1.
        ChooseChannel("3", "1", "3")
        Click("button_readAI")
        Assert.Equal(CSng(8).ToString(), Find(Of TextBox)("textBox_AIValue").Text)
        ' The serial number arrives zero-terminated in a byte buffer, so the terminator may remain
        ' in the text.
        Assert.Equal("SN-P3-C1", Find(Of TextBox)("textBox_sersorSN").Text.TrimEnd(ChrW(0)))
    End Sub

    <Fact>
    Public Sub ReadsWithNoPortOrChannelChosenShowAMessage()
        OpenCom("COM1")
        For Each name As String In {"button_readAI", "button_readAIAll"}
            Assert.Equal("Choose a port and enter the channel and total channel as numbers.", ClickForMessage(name))
        Next
    End Sub

    <Fact>
    Public Sub ReadAIAllPrintsEachChannelWithItsSerialNumber()
        OpenCom("COM1")
        ' A total of 4 against three channels on port 3 means channel 3 finds no line. Its value
        ' stays 0 and its serial stays empty.
        ChooseChannel("3", "0", "4")
        Dim output As New IO.StringWriter()
        Dim console As IO.TextWriter = System.Console.Out
        System.Console.SetOut(output)
        Try
            Click("button_readAIAll")
        Finally
            ' Restoring in Finally keeps a failed click from leaving the console writing into this
            ' StringWriter.
            System.Console.SetOut(console)
        End Try
        ' The trailing empty string makes the joined text end with a newline, matching the final
        ' line written.
        Assert.Equal(String.Join(Environment.NewLine, {
            "channel 0 ,value : " & CStr(CSng(-7.25)) & " [ SN-P3-C0 ]",
            "channel 1 ,value : 8 [ SN-P3-C1 ]",
            "channel 2 ,value : " & CStr(CSng(9.5)) & " [ SN-P3-C2 ]",
            "channel 3 ,value : 0 [  ]", ""}), output.ToString())
    End Sub
End Class
