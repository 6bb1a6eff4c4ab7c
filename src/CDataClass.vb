' Builds the byte frames sent to the relay modules, in two layouts. IpData pairs a network
' endpoint with a byte array. EIoCardCommandClass fills a fixed twelve-byte frame: header at
' offset 0, command at 2, data from 3 and a checksum at 11. EIoCardExCommandClass fills a 256-byte
' buffer whose first byte is the frame length, followed by header, command, payload and a checksum
' in the last counted byte. Each command method writes the checksum last, after the bytes it
' covers, and none of them clears earlier payload bytes, so a reused instance carries old data
' into later frames and their checksums.
Imports System.Net

''' <summary>
''' IP与包结构
''' </summary>
''' <remarks></remarks>
Public Class IpData
    ''' <summary>
    ''' Both fields keep the references passed to the constructor, and the byte array is not copied,
    ''' so later changes the caller makes to it show up here.
    ''' </summary>
    Public nIpEndPoint As IPEndPoint
    Public nData() As Byte
    Public Sub New(ByVal ipendpoint As IPEndPoint, ByVal nbyte() As Byte)
        nIpEndPoint = ipendpoint
        nData = nbyte
    End Sub
End Class

''' <summary>
''' 四路继电器卡命令类
''' </summary>
''' <remarks></remarks>
Public Class EIoCardCommandClass
    ''' <summary>
    ''' Upper bound 11 gives twelve bytes laid out by CommandOffset; no method of this class writes
    ''' the Address byte at offset 1, so it stays zero unless set from outside.
    ''' </summary>
    Public SendByte(11) As Byte
    Public Sub New()
        Array.Clear(SendByte, 0, SendByte.Length)
        SendByte(CommandOffset.Header) = FrameHeader
    End Sub

    Public Sub New(ByVal command As Byte)
        Array.Clear(SendByte, 0, SendByte.Length)
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = command
    End Sub
    ''' <summary>
    ''' 置位命令
    ''' </summary>
    ''' <param name="arr">置位数组</param>
    ''' <remarks></remarks>
    Public Sub Command_SetBitOn(ByVal arr() As Byte)
        ' Payloads longer than four bytes are dropped silently and the frame is left as it was;
        ' shorter ones fill offsets 3 upward and leave the rest of the data area unchanged.
        If arr.Length > Y_DATA_SIZE Then
            Exit Sub
        End If
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = EIoCommandType.Command_SetBitOn
        For i As Byte = 0 To arr.Length - 1
            SendByte(CommandOffset.DataBegin + i) = arr(i)
        Next
        ' Passing 10 makes GetCheckSum add offsets 0 through 10, so the checksum covers header,
        ' address, command and all eight data bytes but not its own slot.
        SendByte(CommandOffset.CheckSum) = GetCheckSum(SendByte, CommandOffset.CheckSum - 1)
    End Sub
    ''' <summary>
    ''' 清除命令
    ''' </summary>
    ''' <param name="arr">清除数组</param>
    ''' <remarks></remarks>
    Public Sub Command_SetBitOff(ByVal arr() As Byte)
        If arr.Length > Y_DATA_SIZE Then Exit Sub
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = EIoCommandType.Command_SetBitOff
        For i As Byte = 0 To arr.Length - 1
            SendByte(CommandOffset.DataBegin + i) = arr(i)
        Next
        SendByte(CommandOffset.CheckSum) = GetCheckSum(SendByte, CommandOffset.CheckSum - 1)
    End Sub
    ''' <summary>
    ''' 取反命令
    ''' </summary>
    ''' <param name="arr">取反数组</param>
    ''' <remarks></remarks>
    Public Sub Command_SetBitXor(ByVal arr() As Byte)
        If arr.Length > Y_DATA_SIZE Then Exit Sub
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = EIoCommandType.Command_SetBitXor
        For i As Byte = 0 To arr.Length - 1
            SendByte(CommandOffset.DataBegin + i) = arr(i)
        Next
        SendByte(CommandOffset.CheckSum) = GetCheckSum(SendByte, CommandOffset.CheckSum - 1)
    End Sub
    ''' <summary>
    ''' 强制输出命令
    ''' </summary>
    ''' <param name="arr">输出数组</param>
    ''' <remarks></remarks>
    Public Sub Command_SetBitOutput(ByVal arr() As Byte)
        If arr.Length > Y_DATA_SIZE Then Exit Sub
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = EIoCommandType.Command_SetBitOutput
        For i As Byte = 0 To arr.Length - 1
            SendByte(CommandOffset.DataBegin + i) = arr(i)
        Next
        SendByte(CommandOffset.CheckSum) = GetCheckSum(SendByte, CommandOffset.CheckSum - 1)
    End Sub
    ''' <summary>
    ''' 延时断开命令
    ''' </summary>
    ''' <param name="arr"></param>
    ''' <param name="ticks"></param>
    ''' <remarks></remarks>
    Public Sub Command_SetDelayOff(ByVal arr() As Byte, ByVal ticks As UInt16)
        If arr.Length > Y_DATA_SIZE Then Exit Sub
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = EIoCommandType.Command_DelayOff
        For i As Byte = 0 To arr.Length - 1
            SendByte(CommandOffset.DataBegin + i) = arr(i)
        Next
        ' The tick count follows the four channel bytes, high byte at offset 7 and low byte at
        ' offset 8; for example 300 (0x012C) gives 0x01 then 0x2C.
        SendByte(CommandOffset.DataBegin + Y_DATA_SIZE) = (ticks >> 8) And &HFF
        SendByte(CommandOffset.DataBegin + Y_DATA_SIZE + 1) = ticks And &HFF
        SendByte(CommandOffset.CheckSum) = GetCheckSum(SendByte, CommandOffset.CheckSum - 1)
    End Sub
    ''' <summary>
    ''' 查询全局IO口状态，三个BYTE
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Command_ReadStatus()
        ' No payload is written, so the data bytes are whatever the constructor or an earlier
        ' command left, and the checksum includes them.
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = EIoCommandType.Command_GetStatusAll
        SendByte(CommandOffset.CheckSum) = GetCheckSum(SendByte, CommandOffset.CheckSum - 1)
    End Sub
    ''' <summary>
    ''' 读取MAC地址,CHECKSUM被设计成前10位
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Command_GetMACAddress()
        SendByte(CommandOffset.Header) = FrameHeader
        SendByte(CommandOffset.Command) = EIoCommandType.Command_GetMAC
        ' On a fresh instance the frame is 0x5A, 0, 0xF0, eight zeros and a checksum of (0x5A +
        ' 0xF0) And 0xFF = 0x4A.
        SendByte(CommandOffset.CheckSum) = GetCheckSum(SendByte, CommandOffset.CheckSum - 1)
    End Sub
End Class
''' <summary>
''' 四路继电器卡命令扩展类
''' </summary>
''' <remarks></remarks>
Public Class EIoCardExCommandClass
    ''' <summary>
    ''' Upper bound 255 gives 256 bytes; frames built here use only the first TotalLen bytes, the
    ''' count stored at offset 0.
    ''' </summary>
    Public SendByte(255) As Byte
    Public Sub New()
        Array.Clear(SendByte, 0, SendByte.Length)
        SendByte(ExCommandOffset.Header) = FrameHeader
    End Sub

    Public Sub New(ByVal command As Byte)
        Array.Clear(SendByte, 0, SendByte.Length)
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.Command) = command
    End Sub
    ''' <summary>
    ''' 设置IP地址命令，默认[0]为长度
    ''' </summary>
    ''' <param name="arr"></param>
    ''' <param name="len"></param>
    ''' <remarks></remarks>
    Public Sub Command_SetNetParm(ByVal arr() As Byte, ByVal len As Byte)
        ' arr must hold at least len bytes, and len must be at most 252 so that 3 + len + 1 still
        ' fits the length byte.
        Array.Copy(arr, 0, SendByte, ExCommandOffset.DataBegin, len)
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_SetDeviceIP

        ' The length counts the length byte, header, command, payload and checksum: len 12 gives
        ' 16, with payload at offsets 3 to 14 and checksum at 15.
        SendByte(ExCommandOffset.TotalLen) = CByte(3 + len + 1)

        ' GetCheckSum adds offsets 0 to TotalLen - 1, which includes the checksum slot itself, so
        ' the result equals the sum of the preceding bytes only while that slot still holds zero.
        SendByte(SendByte(ExCommandOffset.TotalLen) - 1) = GetCheckSum(SendByte, CUShort(SendByte(ExCommandOffset.TotalLen) - 1))
    End Sub

    ''' <summary>
    ''' 询问当前IP值
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Command_GetNetParm()
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_GetDeviceIP
        SendByte(ExCommandOffset.TotalLen) = 4
        SendByte(SendByte(ExCommandOffset.TotalLen) - 1) = GetCheckSum(SendByte, CUShort(SendByte(ExCommandOffset.TotalLen) - 1))
    End Sub
    ''' <summary>
    ''' 软件复位
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Command_ResetSystem()
        SendByte(ExCommandOffset.TotalLen) = 4
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_ResetSystem
        ' On a fresh instance this gives (4 + 0x5A + 0xF3) And 0xFF = 0x51 at offset 3, the last
        ' counted byte.
        SendByte(3) = GetCheckSum(SendByte, 3)
    End Sub
    ''' <summary>
    ''' 写入12个定时延时器数值
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Command_WriteConfigInput(ByVal arr() As Byte, ByVal len As Byte)
        Array.Copy(arr, 0, SendByte, ExCommandOffset.DataBegin, len)
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_WriteConfigInput
        SendByte(ExCommandOffset.TotalLen) = CByte(3 + len + 1)
        SendByte(SendByte(ExCommandOffset.TotalLen) - 1) = GetCheckSum(SendByte, CUShort(SendByte(ExCommandOffset.TotalLen) - 1))
    End Sub
    ''' <summary>
    ''' 读取12个定时延时器数值
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Command_ReadConfigInput()
        SendByte(ExCommandOffset.TotalLen) = 4
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_ReadConfigInput
        SendByte(3) = GetCheckSum(SendByte, 3)
    End Sub

    Public Sub Command_WriteKeyConfig(ByVal arr() As Byte, ByVal len As Byte)
        Array.Copy(arr, 0, SendByte, ExCommandOffset.DataBegin, len)
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_SaveKeyConfig
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.TotalLen) = CByte(3 + len + 1)
        SendByte(SendByte(ExCommandOffset.TotalLen) - 1) = GetCheckSum(SendByte, CUShort(SendByte(ExCommandOffset.TotalLen) - 1))
    End Sub
    Public Sub Command_ReadKeyConfig()
        SendByte(ExCommandOffset.TotalLen) = 4
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_GetKeyConfig
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(3) = GetCheckSum(SendByte, 3)
    End Sub

    ''' <summary>
    ''' Fixed length 6: ticks high byte at offset 3, low byte at 4, checksum at 5; for example 1000
    ''' (0x03E8) sends 0x03 then 0xE8.
    ''' </summary>
    Public Sub Command_SetRemoteScanTime(ByVal Ticks As UInt16)
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_SaveRemoteKeyScanTime
        SendByte(ExCommandOffset.Header) = FrameHeader
        SendByte(ExCommandOffset.TotalLen) = 6

        SendByte(ExCommandOffset.DataBegin) = CByte((Ticks >> 8) And &HFF)
        SendByte(ExCommandOffset.DataBegin + 1) = CByte(Ticks And &HFF)

        SendByte(SendByte(ExCommandOffset.TotalLen) - 1) = GetCheckSum(SendByte, CUShort(SendByte(ExCommandOffset.TotalLen) - 1))
    End Sub
    Public Sub Command_GetRemoteScanTime()
        SendByte(ExCommandOffset.TotalLen) = 4
        SendByte(ExCommandOffset.Command) = EIoCommandType.Command_GetRemoteKeyScanTime
        SendByte(ExCommandOffset.Header) = FrameHeader
        ' DataBegin is offset 3, which with TotalLen 4 is the checksum slot, the same position the
        ' other four-byte queries write.
        SendByte(ExCommandOffset.DataBegin) = GetCheckSum(SendByte, 3)
    End Sub
End Class
