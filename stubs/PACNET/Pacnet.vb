' Stand-in for the PACNET library and the remote I/O modules on the line: only the members
' that Form1 calls. No serial device is opened; the modules are the lines of the text file
' named by the environment variable PACNET_MODULES, read when a port opens, one channel a line:
' port name, module address, daisy-chain port, channel, reading, sensor serial number.
' Blank lines and lines starting with # are skipped.
Imports System.Globalization

Public Enum ErrCode As UInteger
    NoError = 0
    InvalidOpenString = &H10001
    PortNotWired = &H10002
    ModulesFileInvalid = &H10003
    InvalidHandle = &H10004
    ModuleNotFound = &H10005
    ChannelNotFound = &H10006
End Enum

Public Class ErrHandling
    Friend Shared lastError As ErrCode = ErrCode.NoError

    Public Shared Function GetLastError() As UInt32
        Return lastError
    End Function

    Friend Shared Sub Fail(code As ErrCode)
        lastError = code
    End Sub
End Class

Friend Class AIChannel
    Public Address As Integer
    Public Port As Integer
    Public Number As Integer
    Public Reading As Single
    Public SerialNumber As String
End Class

Public Class UART
    Private Shared ReadOnly openPorts As New Dictionary(Of IntPtr, List(Of AIChannel))
    Private Shared nextHandle As Integer = 0

    ' comPort joins port name and baud rate, as in "COM1,9600".
    Public Shared Function Open(comPort As String) As IntPtr
        Dim parts As String() = comPort.Split(","c)
        Dim baudRate As Integer
        If parts.Length <> 2 OrElse parts(0).Trim() = "" OrElse
           Not Integer.TryParse(parts(1).Trim(), NumberStyles.None, CultureInfo.InvariantCulture, baudRate) OrElse baudRate <= 0 Then
            ErrHandling.Fail(ErrCode.InvalidOpenString)
            Return New IntPtr(-1)
        End If

        Dim channels As New List(Of AIChannel)
        Try
            For Each line As String In IO.File.ReadAllLines(Environment.GetEnvironmentVariable("PACNET_MODULES"))
                Dim fields As String() = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If fields.Length = 0 OrElse fields(0).StartsWith("#") Then Continue For
                If fields.Length <> 6 Then Throw New FormatException(line)
                If fields(0) = parts(0).Trim() Then
                    channels.Add(New AIChannel With {
                        .Address = Integer.Parse(fields(1), CultureInfo.InvariantCulture),
                        .Port = Integer.Parse(fields(2), CultureInfo.InvariantCulture),
                        .Number = Integer.Parse(fields(3), CultureInfo.InvariantCulture),
                        .Reading = Single.Parse(fields(4), CultureInfo.InvariantCulture),
                        .SerialNumber = fields(5)})
                End If
            Next
        Catch ex As Exception ' no PACNET_MODULES, a file that can't be read, or a malformed line
            ErrHandling.Fail(ErrCode.ModulesFileInvalid)
            Return New IntPtr(-1)
        End Try
        If channels.Count = 0 Then
            ErrHandling.Fail(ErrCode.PortNotWired)
            Return New IntPtr(-1)
        End If

        nextHandle += 1
        openPorts(New IntPtr(nextHandle)) = channels
        Return New IntPtr(nextHandle)
    End Function

    Public Shared Sub Close(hPort As IntPtr)
        openPorts.Remove(hPort)
    End Sub

    ' The channels of one module on an open port, or Nothing with the error set.
    Friend Shared Function FindModule(hPort As IntPtr, address As Integer, port As Integer) As List(Of AIChannel)
        Dim channels As List(Of AIChannel) = Nothing
        If Not openPorts.TryGetValue(hPort, channels) Then
            ErrHandling.Fail(ErrCode.InvalidHandle)
            Return Nothing
        End If
        Dim found As List(Of AIChannel) = channels.FindAll(Function(c) c.Address = address AndAlso c.Port = port)
        If found.Count = 0 Then
            ErrHandling.Fail(ErrCode.ModuleNotFound)
            Return Nothing
        End If
        Return found
    End Function
End Class

Public Class PAC_IO
    ' A remote module's address is kept in the low byte with a remote flag above it;
    ' the daisy-chain port is kept in the byte above the address.
    Private Const RemoteFlag As Integer = &H1000000

    Public Shared Function PAC_REMOTE_IO(address As Integer) As Integer
        Return RemoteFlag Or (address And &HFF)
    End Function

    Public Shared Function PAC_DAISY_CHAIN_WIRING_MODULE_PORT(slot As Integer, port As Integer) As Integer
        Return slot Or ((port And &HFF) << 8)
    End Function

    Private Shared Function FindChannel(hPort As IntPtr, address As Integer, port As Integer, channel As Integer) As AIChannel
        Dim found As List(Of AIChannel) = UART.FindModule(hPort, address, port)
        If found Is Nothing Then Return Nothing
        Dim result As AIChannel = found.Find(Function(c) c.Number = channel)
        If result Is Nothing Then ErrHandling.Fail(ErrCode.ChannelNotFound)
        Return result
    End Function

    ' slot is a remote address wrapped with its daisy-chain port. The stand-in finds the
    ' channel by its number; totalChannel, the module's channel count, is not needed for that.
    Public Shared Function ReadAI(hPort As IntPtr, slot As Integer, channel As Integer, totalChannel As Integer, ByRef value As Single) As Boolean
        Dim found As AIChannel = FindChannel(hPort, slot And &HFF, (slot >> 8) And &HFF, channel)
        If found Is Nothing Then Return False
        value = found.Reading
        Return True
    End Function

    ' Fills values(0) to values(count - 1) with the channels that the module has.
    Public Shared Function ReadAIAllExt(hPort As IntPtr, slot As Integer, values As Single(), count As Integer, ByRef trigger As Integer) As Boolean
        Dim found As List(Of AIChannel) = UART.FindModule(hPort, slot And &HFF, (slot >> 8) And &HFF)
        If found Is Nothing Then Return False
        For Each c As AIChannel In found
            If c.Number >= 0 AndAlso c.Number < count Then values(c.Number) = c.Reading
        Next
        Return True
    End Function

    ' Writes the sensor's serial number as ASCII, zero-terminated within length bytes.
    Public Shared Function ReadAISensorSerialNumber(hPort As IntPtr, remoteAddress As Integer, port As Integer, channel As Integer, buffer As Byte(), length As Integer) As Boolean
        Dim found As AIChannel = FindChannel(hPort, remoteAddress And &HFF, port, channel)
        If found Is Nothing Then Return False
        Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes(found.SerialNumber)
        Dim n As Integer = Math.Min(bytes.Length, length - 1)
        Array.Copy(bytes, buffer, n)
        buffer(n) = 0
        Return True
    End Function
End Class
