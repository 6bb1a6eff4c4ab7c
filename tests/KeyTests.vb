' The key jobs through FrmMain (key line text, key config, scan time, log, no answer), against the
' module stand-in at the program's UDP port.
Public Class KeyTests
    Inherits StandInFormTest

    <Fact>
    Public Sub KeyLineEditShowsItsText()
        Form.KeyLines(3).CbEnable.Checked = True
        Form.KeyLines(3).ConDstIp.IpChange(New Byte() {10, 0, 0, 9})
        ' Editing a line raises DataChange, and the form then shows that line's message, which
        ' starts with the line's name.
        Assert.Contains("{10.0.0.9}", Form.LbKeyMsg.Text)
        Assert.StartsWith("KEY03", Form.LbKeyMsg.Text)
    End Sub

    <Fact>
    Public Sub WrittenKeyConfigIsReadBackIntoTheLines()
        Form.KeyLines(0).CbEnable.Checked = True
        Form.KeyLines(0).ConDstIp.IpChange(New Byte() {10, 0, 0, 9})
        Form.KeyLines(0).ComSelY.SelectedIndex = 5
        Form.BtnWriteKeys.PerformClick()
        ' A second, fresh form reads the config, so the values can only come from the module. Its
        ' address is set here because the default is 192.168.1.170.
        Using other As New FrmMain()
            other.Show()
            other.ConModuleIp.IpChange(New Byte() {127, 0, 0, 1})
            other.BtnReadKeys.PerformClick()
            Assert.True(other.KeyLines(0).CbEnable.Checked)
            Assert.Equal("10.0.0.9", other.KeyLines(0).ConDstIp.GetIp().ToString())
            Assert.Equal(5, other.KeyLines(0).ComSelY.SelectedIndex)
            ' A line that was never edited reads back disabled.
            Assert.False(other.KeyLines(1).CbEnable.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ScanTimeIsSetAndReadBack()
        Form.TbScanTicks.Text = "300"
        Form.BtnSetScan.PerformClick()
        Form.TbScanTicks.Text = "0"
        Form.BtnGetScan.PerformClick()
        ' The value 300 travels as the two bytes 01 2C and is rebuilt by the read.
        Assert.Equal("300", Form.TbScanTicks.Text)
    End Sub

    <Fact>
    Public Sub LogShowsTheSentFrameAndItsAnswerInHex()
        Form.BtnGetScan.PerformClick()
        ' The log shows a four-byte scan-time read and a six-byte answer that carries two tick
        ' bytes.
        Assert.Contains("{127.0.0.1} send: 04 5A D3 31", Form.TbLog.Text)
        Assert.Contains("{127.0.0.1} answer: 06 5A D3", Form.TbLog.Text)
    End Sub

    <Fact>
    Public Sub NoModuleLogsNoAnswer()
        Device.Close()
        Form.BtnGetScan.PerformClick()
        Assert.Contains("{127.0.0.1} no answer", Form.TbLog.Text)
    End Sub
End Class
