' The main window: the module address, the sixteen key lines KEY00..KEY15 and a button for each
' job. Every frame is built by a fresh EIoCardCommandClass or EIoCardExCommandClass, handed on as
' an IpData to the module address at UDP_PORT and sent by SendFrame, which logs the frame, its
' answer or the lack of one in hex with the module address.
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets

Public Class FrmMain
    ''' <summary>
    ''' How long an answer is awaited, in milliseconds.
    ''' </summary>
    Public Const ANSWER_TIMEOUT As Integer = 1000
    Public Const KEY_COUNT As Integer = 16
    ''' <summary>
    ''' These are public so the tests can reach each line. The key write packs the lines into
    ''' KEY_COUNT slots of eight bytes, so this count fixes the payload at 16 × 8 = 128 bytes.
    ''' </summary>
    Public KeyLines(KEY_COUNT - 1) As ConRemoteAct

    Public Sub New()

        InitializeComponent()

        ' Choosing the first output up front keeps SelectedIndex from being -1; the output buttons
        ' would turn -1 into TabMask(-1 Mod 8 = -1).
        ComOutY.SelectedIndex = 0
        For i As Integer = 0 To KEY_COUNT - 1
            KeyLines(i) = New ConRemoteAct()
            KeyLines(i).SetName("KEY" & i.ToString("00"))
            KeyLines(i).Location = New Point(0, i * KeyLines(i).Height)
            ' Any edit in a key line shows that line's message in LbKeyMsg.
            AddHandler KeyLines(i).DataChange, AddressOf KeyLine_DataChange
            PnlKeys.Controls.Add(KeyLines(i))
        Next
    End Sub

    Private Sub Log(ByVal text As String)
        TbLog.AppendText(text & Environment.NewLine)
    End Sub

    ''' <summary>
    ''' Sends one frame to the module and returns its answer; Nothing when none is awaited, none
    ''' comes in time or its last byte is not the checksum of the bytes before it.
    ''' </summary>
    Private Function SendFrame(ByVal frame() As Byte, ByVal awaitAnswer As Boolean) As Byte()
        ' The endpoint is built from ConModuleIp on every send, so a changed module address takes
        ' effect at once.
        Dim data As New IpData(New IPEndPoint(ConModuleIp.GetIp(), UDP_PORT), frame)
        Dim address As String = IpToStr(data.nIpEndPoint.Address.GetAddressBytes())
        Dim answer() As Byte
        ' Each frame gets a fresh client, and Using closes it on every return path, including the
        ' early returns inside Try.
        Using client As New UdpClient()
            ' A receive that runs past this timeout raises SocketException, as a failed send does,
            ' and both end in the no-answer log line.
            client.Client.ReceiveTimeout = ANSWER_TIMEOUT
            Try
                client.Send(data.nData, data.nData.Length, data.nIpEndPoint)
                Log(address & " send: " & HexArrToStr(data.nData))
                ' Here callers get Nothing just as they do on failure, so they cannot tell a frame
                ' that expects no answer from one that got none.
                If Not awaitAnswer Then Return Nothing
                answer = client.Receive(New IPEndPoint(IPAddress.Any, 0))
            Catch ex As SocketException
                Log(address & " no answer")
                Return Nothing
            End Try
        End Using
        Log(address & " answer: " & HexArrToStr(answer))
        ' The checksum covers indexes 0 to Length - 2, which is every byte but the last; a 6-byte
        ' answer is checked over bytes 0..4 against byte 5.
        If answer(answer.Length - 1) <> GetCheckSum(answer, answer.Length - 2) Then
            Log(address & " answer checksum wrong")
            Return Nothing
        End If
        Return answer
    End Function

    Private Function Send(ByVal command As EIoCardCommandClass, Optional ByVal awaitAnswer As Boolean = True) As Byte()
        ' Fixed frames go out whole and come back whole, with header and checksum included, so
        ' callers index the answer by CommandOffset.
        Return SendFrame(command.SendByte, awaitAnswer)
    End Function

    ''' <summary>
    ''' Sends the first SendByte(0) bytes and returns the answer's payload, the bytes between its
    ''' command and its checksum, or Nothing.
    ''' </summary>
    Private Function Send(ByVal command As EIoCardExCommandClass) As Byte()
        ' Part trims the buffer to the length the frame states; the scan-time read sends four
        ' bytes, 04 5A D3 31.
        Dim answer() As Byte = SendFrame(Part(command.SendByte, 0, command.SendByte(ExCommandOffset.TotalLen)), True)
        If answer Is Nothing Then Return Nothing
        ' The payload starts after the length, header and command bytes and stops before the
        ' checksum; an answer 06 5A D3 hi lo sum gives 6 - 3 - 1 = 2 bytes from index 3.
        Return Part(answer, ExCommandOffset.DataBegin, answer.Length - ExCommandOffset.DataBegin - 1)
    End Function

    Private Shared Function Part(ByVal arr() As Byte, ByVal start As Integer, ByVal count As Integer) As Byte()
        Dim result(count - 1) As Byte
        Array.Copy(arr, start, result, 0, count)
        Return result
    End Function

    Private Shared Function TicksOf(ByVal box As TextBox) As UInt16
        ' Val reads the leading number and gives 0 when there is none, and the result is clamped
        ' to 0..DELAY_TICKS_MAX. So "-5" and "abc" both send 0, while "300" sends 300.
        Return CUShort(Math.Min(Math.Max(Val(box.Text), 0), DELAY_TICKS_MAX))
    End Function

    Private Sub KeyLine_DataChange(ByVal sender As Object, ByVal e As System.EventArgs)
        LbKeyMsg.Text = CType(sender, ConRemoteAct).strMsg
    End Sub

    Private Sub BtnWriteKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWriteKeys.Click
        ' There are sixteen slots of eight bytes each; KEY03 fills bytes 24..31.
        Dim payload(KEY_COUNT * 8 - 1) As Byte
        For i As Integer = 0 To KEY_COUNT - 1
            ' Each line's GetData runs before its arrData is read; the key test shows edits in a
            ' line's controls reaching the module this way.
            KeyLines(i).GetData()
            KeyLines(i).arrData.CopyTo(payload, i * 8)
        Next
        Dim command As New EIoCardExCommandClass()
        command.Command_WriteKeyConfig(payload, payload.Length)
        Send(command)
    End Sub

    Private Sub BtnReadKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadKeys.Click
        Dim command As New EIoCardExCommandClass()
        command.Command_ReadKeyConfig()
        Dim payload() As Byte = Send(command)
        If payload Is Nothing Then Exit Sub
        ' Only whole eight-byte groups are loaded, sixteen at most; a 20-byte payload reloads
        ' KEY00 and KEY01 and leaves the other lines as they were.
        For i As Integer = 0 To Math.Min(KEY_COUNT, payload.Length \ 8) - 1
            KeyLines(i).Reload(Part(payload, i * 8, 8))
        Next
    End Sub

    Private Sub BtnSetScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetScan.Click
        Dim command As New EIoCardExCommandClass()
        command.Command_SetRemoteScanTime(TicksOf(TbScanTicks))
        Send(command)
    End Sub

    Private Sub BtnGetScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGetScan.Click
        Dim command As New EIoCardExCommandClass()
        command.Command_GetRemoteScanTime()
        Dim payload() As Byte = Send(command)
        ' The ticks come back high byte first, so 01 2C reads as 1 × 256 + 44 = 300.
        If payload IsNot Nothing Then TbScanTicks.Text = (payload(0) * 256 + payload(1)).ToString
    End Sub

    Private Sub BtnSetNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetNet.Click
        Dim command As New EIoCardExCommandClass()
        command.Command_SetNetParm(ConNetIp.GetIp().GetAddressBytes(), 4)
        Send(command)
    End Sub

    Private Sub BtnGetNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGetNet.Click
        Dim command As New EIoCardExCommandClass()
        command.Command_GetNetParm()
        Dim payload() As Byte = Send(command)
        If payload Is Nothing Then Exit Sub
        LbResult.Text = IpToStr(payload)
        ' The address that was read is written back into the field as well as shown.
        ConNetIp.IpChange(payload)
    End Sub

    Private Sub BtnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReset.Click
        Dim command As New EIoCardExCommandClass()
        command.Command_ResetSystem()
        Send(command)
    End Sub

    Private Sub BtnGetMac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGetMac.Click
        Dim command As New EIoCardCommandClass()
        command.Command_GetMACAddress()
        Dim answer() As Byte = Send(command)
        If answer IsNot Nothing Then LbResult.Text = MacToStr(Part(answer, CommandOffset.DataBegin, MAC_LENGTH))
    End Sub

    ''' <summary>
    ''' The box holds hex bytes separated by spaces, as the read shows them.
    ''' </summary>
    Private Sub BtnWriteConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWriteConfig.Click
        ' Only spaces separate the tokens, and runs of spaces give no empty entries.
        Dim values() As String = TbConfigInput.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim arr(values.Length - 1) As Byte
        ' Starting from False when the list is empty keeps a blank box from sending an empty
        ' frame.
        Dim valid As Boolean = values.Length > 0
        For i As Integer = 0 To values.Length - 1
            ' AndAlso stops parsing at the first bad token. Each token must be a hex value no
            ' larger than FF with no prefix, so "2A" and "ff" pass while "zz" and "100" fail.
            valid = valid AndAlso Byte.TryParse(values(i), NumberStyles.HexNumber, Nothing, arr(i))
        Next
        If Not valid Then
            Log("config input: not hex bytes separated by spaces, nothing sent")
            Exit Sub
        End If
        Dim command As New EIoCardExCommandClass()
        command.Command_WriteConfigInput(arr, arr.Length)
        Send(command)
    End Sub

    Private Sub BtnReadConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadConfig.Click
        Dim command As New EIoCardExCommandClass()
        command.Command_ReadConfigInput()
        Dim payload() As Byte = Send(command)
        If payload IsNot Nothing Then TbConfigInput.Text = HexArrToStr(payload)
    End Sub

    ''' <summary>
    ''' The chosen output Y(n) is bit TabMask(n Mod 8) of byte n \ 8 of the four-byte mask. Force
    ''' output gets no answer, so none is awaited for it.
    ''' </summary>
    Private Sub BtnOutputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOn.Click, BtnOff.Click, BtnXor.Click, BtnOutput.Click, BtnDelayOff.Click
        Dim mask(Y_DATA_SIZE - 1) As Byte
        ' Every other bit stays zero, so only the chosen output is touched; Y17 sets byte 17 \ 8 =
        ' 2 to TabMask(17 Mod 8 = 1).
        mask(ComOutY.SelectedIndex \ 8) = TabMask(ComOutY.SelectedIndex Mod 8)
        Dim command As New EIoCardCommandClass()
        ' The buttons are told apart by reference; the Else branch serves BtnDelayOff, the last of
        ' the five buttons handled here.
        If sender Is BtnOn Then
            command.Command_SetBitOn(mask)
        ElseIf sender Is BtnOff Then
            command.Command_SetBitOff(mask)
        ElseIf sender Is BtnXor Then
            command.Command_SetBitXor(mask)
        ElseIf sender Is BtnOutput Then
            command.Command_SetBitOutput(mask)
        Else
            command.Command_SetDelayOff(mask, TicksOf(TbOutTicks))
        End If
        Send(command, sender IsNot BtnOutput)
    End Sub

    Private Sub BtnStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStatus.Click
        Dim command As New EIoCardCommandClass()
        command.Command_ReadStatus()
        Dim answer() As Byte = Send(command)
        If answer Is Nothing Then Exit Sub
        Dim text As String = ""
        ' The answer is read with the same byte and bit mapping the output buttons use, so Y09 is
        ' bit TabMask(1) of the second data byte. Each name carries a trailing space, and with no
        ' output on the text is "on: ".
        For n As Integer = 0 To Y_DATA_SIZE * 8 - 1
            If (answer(CommandOffset.DataBegin + n \ 8) And TabMask(n Mod 8)) <> 0 Then text &= "Y" & n.ToString("00") & " "
        Next
        LbResult.Text = "on: " & text
    End Sub
End Class
