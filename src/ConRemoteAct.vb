' Provides one editable key line, where a checkbox enables it and the target address, output
' channel, action and delay fields feed an eight-byte record. GetData packs the controls into
' arrData, and Reload unpacks such a record, reading an all-zero address as a disabled line. The
' checkbox, both lists and the address control all route to one handler that refreshes enabled
' states, shows the delay box only for the fourth action, rebuilds strMsg and raises DataChange.
Public Class ConRemoteAct
    ''' <summary>
    ''' 数据有变更事件
    ''' </summary>
    ''' <param name="sender">发送者</param>
    ''' <param name="e">参数</param>
    ''' <remarks></remarks>
    Public Event DataChange(ByVal sender As Object, ByVal e As System.EventArgs)

    Private nStrName As String = "KEY00"
    ''' <summary>
    ''' Bytes 0 to 3 hold the address, 4 the channel index, 5 the action index, and 6 to 7 the delay
    ''' high then low; all eight are zero when the line is disabled.
    ''' </summary>
    Public arrData(7) As Byte '4pip+1YFunc+ActionType+M_HByte+M_LByte
    Public strMsg As String = ""

    ''' <summary>
    ''' Setting this changes only the stored name; the label shows it after Load or SetName.
    ''' </summary>
    Public Property TextName() As String
        Get
            Return nStrName
        End Get
        Set(ByVal value As String)
            nStrName = value
        End Set
    End Property

    Public Sub SetName(ByVal str As String)
        LbName.Text = str
        nStrName = LbName.Text
    End Sub
    Public Sub SetYIndex(ByVal n As Byte)
        If n < ComSelY.Items.Count Then ComSelY.SelectedIndex = n
    End Sub
    Public Sub SetXAct(ByVal n As Byte)
        If n < ComSelAct.Items.Count Then ComSelAct.SelectedIndex = n
    End Sub
    Public Sub SetIp(ByVal arr As Byte())
        If arr.Length = 4 Then
            ConDstIp.IpChange(arr)
        End If
    End Sub
    Public Sub SetEnable(ByVal Flag As Boolean)
        CbEnable.Checked = Flag
        ' Called directly because setting Checked raises CheckedChanged only when the value
        ' actually changes.
        CbEnable_CheckedChanged(Nothing, Nothing)
    End Sub
    Public Sub IpConEnable(ByVal Flag As Boolean)
        If Flag Then ConDstIp.Enabled = True Else ConDstIp.Enabled = False
    End Sub
    Public Sub GetData()
        Array.Clear(arrData, 0, arrData.Length)
        If CbEnable.Checked Then
            ConDstIp.GetIp()
            arrData(0) = ConDstIp.nIpArr(0)
            arrData(1) = ConDstIp.nIpArr(1)
            arrData(2) = ConDstIp.nIpArr(2)
            arrData(3) = ConDstIp.nIpArr(3)
            arrData(4) = CByte(ComSelY.SelectedIndex)
            arrData(5) = CByte(ComSelAct.SelectedIndex)
            ' Delay bytes are filled only while the delay box is shown, that is for the fourth
            ' action; 300 gives 1 and 44.
            If TBDelayTicks.Visible Then
                Dim nConfigTicks As UInt16 = Val(TBDelayTicks.Text)
                arrData(6) = CByte((nConfigTicks >> 8) And &HFF)
                arrData(7) = CByte(nConfigTicks And &HFF)
            End If
        End If
    End Sub
    Public Sub GetMsg()
        strMsg = nStrName
        If CbEnable.Checked Then
            strMsg &= " 控制目标主机:" & "{" & ConDstIp.GetIp.ToString & "}" & "的" & ComSelY.Text & "  " & ComSelAct.Text
        Else
            strMsg &= "不使用"
        End If

    End Sub
    Public Sub Reload(ByVal arr() As Byte)
        If arr.Length <> 8 Then Exit Sub
        If arr(0) = 0 And arr(1) = 0 And arr(2) = 0 And arr(3) = 0 Then 'IP  4 
            CbEnable.Checked = False
        Else
            CbEnable.Checked = True
            ConDstIp.IpChange(arr)
            ComSelY.SelectedIndex = arr(4) '4py
            ComSelAct.SelectedIndex = arr(5) 'action
            ' Rebuilds the delay high byte first: bytes 1 and 44 give 256 + 44 = 300.
            Dim nConfigTicks As UInt16 = arr(6)
            nConfigTicks = nConfigTicks << 8
            nConfigTicks += arr(7)
            TBDelayTicks.Text = nConfigTicks.ToString
        End If
        CbEnable_CheckedChanged(Nothing, Nothing)
        TBDelayTicks_TextChanged(Nothing, Nothing)
    End Sub
    Private Sub ConRemoteAct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComSelY.SelectedIndex = 0
        ' X_Changed is 2, so the default action is the third list item.
        ComSelAct.SelectedIndex = XActionType.X_Changed
        LbName.Text = nStrName
        ' Address edits go through the same refresh handler, so they also rebuild strMsg and raise
        ' DataChange.
        AddHandler ConDstIp.IPTextChange, AddressOf CbEnable_CheckedChanged
    End Sub

    Private Sub CbEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbEnable.CheckedChanged, ComSelY.SelectedIndexChanged, ComSelAct.SelectedIndexChanged
        If CbEnable.Checked Then
            LbName.Enabled = True
            ComSelAct.Enabled = True
            ComSelY.Enabled = True
            ConDstIp.Enabled = True
        Else
            LbName.Enabled = False
            ComSelAct.Enabled = False
            ComSelY.Enabled = False
            ConDstIp.Enabled = False
        End If
        If ComSelAct.SelectedIndex = 3 Then
            TBDelayTicks.Visible = True
        Else
            TBDelayTicks.Visible = False
        End If
        GetMsg()
        ' e is Nothing when this is called from SetEnable or Reload, and DataChange passes it on
        ' as is.
        RaiseEvent DataChange(Me, e)
    End Sub

    Private Sub TBDelayTicks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBDelayTicks.TextChanged
        Dim iTicks As Integer = Val(TBDelayTicks.Text)
        ' Val yields 0 for non-numeric text, so empty or invalid input, like values below 1 or
        ' above DELAY_TICKS_MAX, becomes 100; that assignment raises TextChanged again, and the
        ' new value then passes.
        If iTicks < 1 Then
            TBDelayTicks.Text = "100"
        ElseIf iTicks > GlobalModule.DELAY_TICKS_MAX Then
            TBDelayTicks.Text = "100"
        End If
    End Sub
End Class
