' Holds the constants, checksum and hex-text helpers and the enums shared by the frame builders
' and the key-line control. The command methods in CDataClass call GetCheckSum, and the offset
' enums decide where header, command, data and checksum sit in each of the two frame layouts.
' EIoCommandType values become the command byte of those frames, and the formatting functions turn
' bytes into text for display.
''' <summary>
''' 全局公共
''' </summary>
''' <remarks></remarks>
Module GlobalModule

    ''' <summary>
    ''' 帧头
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FrameHeader As Byte = &H5A

    ''' <summary>
    ''' The six bytes of a MAC address, as MacToStr formats them.
    ''' </summary>
    Public Const MAC_LENGTH As Byte = 6

    ''' <summary>
    ''' 延时时钟，单位100毫秒
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DELAY_TICKS_MAX As UInt16 = 65535

    ''' <summary>
    ''' Y_DATA_SIZE equals the four-byte payload limit the fixed-frame command methods check, and
    ''' UDP_BUFF_SIZE equals the twelve-byte length of that frame.
    ''' </summary>
    Public Const Y_DATA_SIZE As Byte = 4
    Public Const UDP_BUFF_SIZE As Byte = 12

    ''' <summary>
    ''' UDP port of the module: FrmMain sends every frame to it, and the stand-in listens on it.
    ''' </summary>
    Public Const UDP_PORT As Integer = 9000


    ''' <summary>
    ''' 查表法;0->1->2->3->4->5->6->7
    ''' </summary>
    ''' <remarks></remarks>
    Public TabMask() As Byte = {1, 2, 4, 8, 16, 32, 64, 128}
    ''' <summary>
    ''' 校验和，只到nlen前一个数字
    ''' </summary>
    ''' <param name="arrTemp"></param>
    ''' <param name="nLen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCheckSum(ByVal arrTemp() As Byte, ByVal nLen As UInt16) As Byte

        ' Adds offsets 0 through nLen inclusive and masks after each addition, so the result is
        ' the byte sum modulo 256; arrTemp needs at least nLen + 1 elements. For a fresh status
        ' query frame (0x5A, 0, 6, then zeros) and nLen 10, the result is 0x60.
        Dim nSum As UInt16 = 0
        Dim i As Byte
        For i = 0 To nLen
            nSum = nSum + arrTemp(i)
            nSum = nSum And &HFF
        Next

        Return CByte(nSum)

    End Function

    ''' <summary>
    ''' 16进制字节转换成字符串
    ''' </summary>
    ''' <param name="c"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CharToStr(ByVal c As Byte) As String
        Dim str As String
        ' Hex gives upper-case digits without padding, so single-digit values get a leading zero:
        ' 10 becomes 0A.
        If Hex(c).Length = 1 Then
            str = "0" & Hex(c)
        Else
            str = Hex(c)
        End If
        Return str
    End Function

    ''' <summary>
    ''' 整形数组转换为16进制,去掉测试
    ''' </summary>
    ''' <param name="arrTemp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HexArrToStr(ByVal arrTemp() As Byte) As String

        Dim str As String = ""
        Dim i As Byte
        For i = 0 To arrTemp.Length - 1
            ' Each byte is followed by a space, so the result ends with one: {0x5A, 6} gives 5A 06
            ' and a trailing space.
            str = str & CharToStr(arrTemp(i)) & " "
        Next

        Return str
    End Function
    ''' <summary>
    ''' 整形数组转换为16进制
    ''' </summary>
    ''' <param name="arrTemp"></param>
    ''' <param name="nLen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HexArrToStr(ByVal arrTemp() As Byte, ByVal nLen As UInt16) As String

        Dim str As String = ""
        Dim i As Byte
        ' A count larger than the array is cut to its length, so no index past the end is read.
        If arrTemp.Length < nLen Then
            nLen = arrTemp.Length
        End If

        For i = 0 To nLen - 1
            str = str & CharToStr(arrTemp(i)) & " "
        Next

        Return str
    End Function
    ''' <summary>
    ''' MAC转换函数
    ''' </summary>
    ''' <param name="arrTemp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MacToStr(ByVal arrTemp() As Byte) As String
        Dim str As String = ""
        Dim i As Byte
        ' Reads exactly the first six bytes, with a hyphen between them and none after the last: 1
        ' to 6 give 01-02-03-04-05-06.
        For i = 0 To MAC_LENGTH - 1
            If i = MAC_LENGTH - 1 Then
                str = str & CharToStr(arrTemp(i))
            Else
                str = str & CharToStr(arrTemp(i)) & "-"
            End If
        Next
        Return str
    End Function

    ''' <summary>
    ''' IP转换函数,1.2.3.4为{1.2.3.4}
    ''' </summary>
    ''' <param name="arrTemp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IpToStr(ByVal arrTemp() As Byte) As String
        Dim str As String = ""
        ' Arrays with fewer than four bytes yield an empty string, and bytes past the fourth are
        ' ignored.
        If arrTemp.Length > 3 Then
            str = "{" & arrTemp(0).ToString & "." & arrTemp(1).ToString & "." & arrTemp(2).ToString & "." & arrTemp(3).ToString & "}"
        End If
        Return str
    End Function

    ''' <summary>
    ''' In the extended frame the length byte comes first, which moves the header to offset 1; the
    ''' checksum has no fixed offset and sits at TotalLen - 1.
    ''' </summary>
    Public Enum ExCommandOffset
        TotalLen = 0
        Header = 1
        Command = 2
        DataBegin = 3
    End Enum

    ''' <summary>
    ''' Values go into the command byte at offset 2 of either frame; in CDataClass, 1 to 6 and 240
    ''' are sent in the twelve-byte frame, and 208 to 211 and 241 to 245 in the extended frame.
    ''' </summary>
    Public Enum EIoCommandType
        ''' <summary>
        ''' 空命令
        ''' </summary>
        ''' <remarks></remarks>
        Command_NOP = 0
        ''' <summary>
        ''' 置位命令
        ''' </summary>
        ''' <remarks></remarks>
        Command_SetBitOn = 1
        ''' <summary>
        ''' 清零命令
        ''' </summary>
        ''' <remarks></remarks>
        Command_SetBitOff = 2
        ''' <summary>
        ''' 取反命令
        ''' </summary>
        ''' <remarks></remarks>
        Command_SetBitXor = 3
        ''' <summary>
        ''' 强制输出 （即绕过输入映象区，直接向输出赋值）这个命令没有返回值
        ''' </summary>
        ''' <remarks></remarks>
        Command_SetBitOutput = 4
        ''' <summary>
        ''' Command_SetDelayOff builds this one, adding a two-byte tick count after the four channel
        ''' bytes.
        ''' </summary>
        Command_DelayOff = 5

        ''' <summary>
        ''' 获取状态，这个命令会在搜索设备中调用 ，前10个字节（和广播中一致），末尾4个字节Position<<8+IO结构状态
        ''' </summary>
        ''' <remarks></remarks>
        Command_GetStatusAll = 6
        Command_GetStatusYBit = 7
        Command_GetStatusXBit = 8
        Command_SaveKeyConfig = 208
        Command_GetKeyConfig = 209
        Command_SaveRemoteKeyScanTime = 210
        Command_GetRemoteKeyScanTime = 211

        ''' <summary>
        ''' 自动发送(循环发送当前状态)
        ''' </summary>
        ''' <remarks></remarks>
        Command_AutoSendStatus = 224
        ''' <summary>
        ''' 搜索到的设备,暂时没用到
        ''' </summary>
        ''' <remarks></remarks>
        Command_KEYDeviceIP = 225

        ''' <summary>
        ''' 查询MAC地址
        ''' </summary>
        ''' <remarks></remarks>
        Command_GetMAC = 240
        ''' <summary>
        ''' 设置模块IP，固定长度,不保存
        ''' </summary>
        ''' <remarks></remarks>
        Command_SetDeviceIP = 241
        ''' <summary>
        ''' 获取设置模块
        ''' </summary>
        ''' <remarks></remarks>
        Command_GetDeviceIP = 242
        ''' <summary>
        ''' 重启模块
        ''' </summary>
        ''' <remarks></remarks>
        Command_ResetSystem = 243
        ''' <summary>
        ''' 写定时延时器数据,6BYTE
        ''' </summary>
        ''' <remarks></remarks>
        Command_WriteConfigInput = 244
        ''' <summary>
        ''' 读定时延时器,6BYERE
        ''' </summary>
        ''' <remarks></remarks>
        Command_ReadConfigInput = 245
    End Enum

    Public Enum ECardIpType
        ''' <summary>
        ''' 4路通用IO,IP传输指令
        ''' </summary>
        ''' <remarks></remarks>
        ECard_IP_IO = 0
        ''' <summary>
        ''' IRDA
        ''' </summary>
        ''' <remarks></remarks>
        ECard_IP_REMOTE_IO = 1
        ''' <summary>
        ''' 4路AD
        ''' </summary>
        ''' <remarks></remarks>
        ECard_IP_AD = 2

        ECard_IP_E_TO_USART = 3
    End Enum

    ''' <summary>
    ''' IO命令,索引偏移量
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CommandOffset
        ''' <summary>
        ''' In the twelve-byte frame data occupies offsets 3 to 10, and the command methods use at
        ''' most six of those eight bytes.
        ''' </summary>
        Header = 0
        Address = 1
        Command = 2
        DataBegin = 3
        DataEnd = 10
        CheckSum = 11
    End Enum
    ''' <summary>
    ''' 触发模式
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum XActionType
        ''' <summary>
        ''' 下降沿
        ''' </summary>
        ''' <remarks></remarks>
        X_Falling_Edge = 0
        ''' <summary>
        ''' 上升沿
        ''' </summary>
        ''' <remarks></remarks>
        X_Rising_Edge = 1
        ''' <summary>
        ''' 每次变化
        ''' </summary>
        ''' <remarks></remarks>
        X_Changed = 2
    End Enum
    ''' <summary>
    ''' X控制Y的模式
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum XYRelationType
        ''' <summary>
        ''' 不控制
        ''' </summary>
        ''' <remarks></remarks>
        X_NOT_CONTROL_Y = 0
        ''' <summary>
        ''' 置位
        ''' </summary>
        ''' <remarks></remarks>
        X_SET_ON_Y = 1
        ''' <summary>
        ''' 清零
        ''' </summary>
        ''' <remarks></remarks>
        X_SET_OFF_Y = 2
        ''' <summary>
        ''' 取反
        ''' </summary>
        ''' <remarks></remarks>
        X_SET_XOR_Y = 3
        ''' <summary>
        ''' 强制输出
        ''' </summary>
        ''' <remarks></remarks>
        X_SET_DOT_Y = 4
    End Enum
End Module
