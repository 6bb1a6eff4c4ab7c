' Stand-in for the networked key/relay module, a device that can't be had here; not the device's
' firmware. It listens on 127.0.0.1 at UDP_PORT (or the port given as the first argument), keeps
' the four output bytes Y00..Y31, a MAC, the key configuration, the scan ticks, the net parameters
' and the config input, applies each frame to that state and answers as the module does: the
' 12-byte frame with the same layout, the extended frame as [length, 0x5A, command, payload,
' checksum]. A frame with a wrong header or checksum is printed as refused and gets no answer.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class ModuleStandIn
    Private ReadOnly Client As UdpClient
    Private ReadOnly Outputs(Y_DATA_SIZE - 1) As Byte
    Private ReadOnly Mac() As Byte
    Private KeyConfig(127) As Byte
    Private ScanTicks() As Byte = {0, 0}
    Private NetParm() As Byte
    Private ConfigInput(11) As Byte
    Private Closed As Boolean

    Public Shared Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), UDP_PORT)
        Dim standIn As New ModuleStandIn(port)
        Console.WriteLine("module stand-in listening on 127.0.0.1:" & port)
        standIn.Run()
    End Sub

    Public Sub New(ByVal port As Integer)
        Client = New UdpClient(New IPEndPoint(IPAddress.Loopback, port))
        NetParm = IPAddress.Loopback.GetAddressBytes()
        ' A locally administered MAC made from the port, so two stand-ins differ.
        Mac = New Byte() {2, 0, 0, 0, CByte(port >> 8), CByte(port And &HFF)}
    End Sub

    ''' <summary>
    ''' Runs the receive loop on a background thread, for tests that start their own stand-in.
    ''' </summary>
    Public Sub Start()
        Dim worker As New Thread(AddressOf Run)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Public Sub Close()
        Closed = True
        Client.Close()
    End Sub

    Public Sub Run()
        Do
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            Dim frame() As Byte
            Try
                frame = Client.Receive(sender)
            Catch ex As Exception
                If Closed Then Exit Sub
                Continue Do
            End Try
            Console.WriteLine("got: " & HexArrToStr(frame))
            Dim answer() As Byte
            SyncLock Outputs
                answer = Apply(frame)
            End SyncLock
            If answer IsNot Nothing Then
                Client.Send(answer, answer.Length, sender)
                Console.WriteLine("sent: " & HexArrToStr(answer))
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Applies one frame to the state and returns the answer, or Nothing when none is due.
    ''' </summary>
    Private Function Apply(ByVal frame() As Byte) As Byte()
        If frame.Length = UDP_BUFF_SIZE AndAlso frame(CommandOffset.Header) = FrameHeader Then
            If frame(CommandOffset.CheckSum) <> GetCheckSum(frame, CommandOffset.CheckSum - 1) Then Return Refused(frame)
            Return ApplyFixed(frame)
        End If
        If frame.Length >= 4 AndAlso frame(ExCommandOffset.TotalLen) = frame.Length AndAlso frame(ExCommandOffset.Header) = FrameHeader Then
            If frame(frame.Length - 1) <> GetCheckSum(frame, frame.Length - 2) Then Return Refused(frame)
            Dim payload(frame.Length - ExCommandOffset.DataBegin - 2) As Byte
            Array.Copy(frame, ExCommandOffset.DataBegin, payload, 0, payload.Length)
            Return ApplyEx(frame(ExCommandOffset.Command), payload)
        End If
        Return Refused(frame)
    End Function

    Private Function Refused(ByVal frame() As Byte) As Byte()
        Console.WriteLine("refused: " & HexArrToStr(frame))
        Return Nothing
    End Function

    Private Function ApplyFixed(ByVal frame() As Byte) As Byte()
        Dim answer(UDP_BUFF_SIZE - 1) As Byte
        Dim command As Byte = frame(CommandOffset.Command)
        For i As Integer = 0 To Y_DATA_SIZE - 1
            Dim mask As Byte = frame(CommandOffset.DataBegin + i)
            Select Case command
                Case EIoCommandType.Command_SetBitOn, EIoCommandType.Command_DelayOff
                    Outputs(i) = Outputs(i) Or mask
                Case EIoCommandType.Command_SetBitOff
                    Outputs(i) = Outputs(i) And Not mask
                Case EIoCommandType.Command_SetBitXor
                    Outputs(i) = Outputs(i) Xor mask
                Case EIoCommandType.Command_SetBitOutput
                    Outputs(i) = mask
            End Select
        Next
        Select Case command
            Case EIoCommandType.Command_SetBitOutput
                Return Nothing
            Case EIoCommandType.Command_DelayOff
                Dim ticks As Integer = frame(CommandOffset.DataBegin + Y_DATA_SIZE) * 256 + frame(CommandOffset.DataBegin + Y_DATA_SIZE + 1)
                Dim mask(Y_DATA_SIZE - 1) As Byte
                Array.Copy(frame, CommandOffset.DataBegin, mask, 0, Y_DATA_SIZE)
                Dim timer As New Thread(Sub() DelayOff(mask, ticks))
                timer.IsBackground = True
                timer.Start()
            Case EIoCommandType.Command_GetMAC
                Mac.CopyTo(answer, CommandOffset.DataBegin)
            Case EIoCommandType.Command_SetBitOn, EIoCommandType.Command_SetBitOff, EIoCommandType.Command_SetBitXor, EIoCommandType.Command_GetStatusAll
            Case Else
                Return Refused(frame)
        End Select
        If command <> EIoCommandType.Command_GetMAC Then Outputs.CopyTo(answer, CommandOffset.DataBegin)
        answer(CommandOffset.Header) = FrameHeader
        answer(CommandOffset.Address) = frame(CommandOffset.Address)
        answer(CommandOffset.Command) = command
        answer(CommandOffset.CheckSum) = GetCheckSum(answer, CommandOffset.CheckSum - 1)
        Return answer
    End Function

    Private Sub DelayOff(ByVal mask() As Byte, ByVal ticks As Integer)
        Thread.Sleep(ticks * 100)
        SyncLock Outputs
            For i As Integer = 0 To Y_DATA_SIZE - 1
                Outputs(i) = Outputs(i) And Not mask(i)
            Next
        End SyncLock
        Console.WriteLine("delay off done: " & HexArrToStr(Outputs))
    End Sub

    ''' <summary>
    ''' Write, set and reset commands store their payload and are answered with it; reads answer
    ''' with the stored bytes.
    ''' </summary>
    Private Function ApplyEx(ByVal command As Byte, ByVal payload() As Byte) As Byte()
        Select Case command
            Case EIoCommandType.Command_SaveKeyConfig
                KeyConfig = payload
            Case EIoCommandType.Command_GetKeyConfig
                payload = KeyConfig
            Case EIoCommandType.Command_SaveRemoteKeyScanTime
                ScanTicks = payload
            Case EIoCommandType.Command_GetRemoteKeyScanTime
                payload = ScanTicks
            Case EIoCommandType.Command_SetDeviceIP
                NetParm = payload
            Case EIoCommandType.Command_GetDeviceIP
                payload = NetParm
            Case EIoCommandType.Command_ResetSystem
                Array.Clear(Outputs, 0, Outputs.Length)
            Case EIoCommandType.Command_WriteConfigInput
                ConfigInput = payload
            Case EIoCommandType.Command_ReadConfigInput
                payload = ConfigInput
            Case Else
                Console.WriteLine("refused: unknown command " & command)
                Return Nothing
        End Select
        Dim answer(ExCommandOffset.DataBegin + payload.Length) As Byte
        answer(ExCommandOffset.TotalLen) = CByte(answer.Length)
        answer(ExCommandOffset.Header) = FrameHeader
        answer(ExCommandOffset.Command) = command
        payload.CopyTo(answer, ExCommandOffset.DataBegin)
        answer(answer.Length - 1) = GetCheckSum(answer, answer.Length - 2)
        Return answer
    End Function
End Class
