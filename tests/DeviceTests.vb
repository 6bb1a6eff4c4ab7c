' The device jobs through FrmMain (net parameters, reset, MAC, config input, outputs and status),
' against the module stand-in at the program's UDP port.
Public Class DeviceTests
    Inherits StandInFormTest

    ''' <summary>
    ''' This clicks the job button and then reads the status, so each check sees the outputs as the
    ''' module holds them after that job.
    ''' </summary>
    Private Function StatusAfter(ByVal button As Button) As String
        button.PerformClick()
        Form.BtnStatus.PerformClick()
        Return Form.LbResult.Text
    End Function

    <Fact>
    Public Sub NetParametersAreSetAndReadBack()
        Form.ConNetIp.IpChange(New Byte() {10, 1, 2, 3})
        Form.BtnSetNet.PerformClick()
        ' Zeroing the field first means the expected address can only come from the read.
        Form.ConNetIp.IpChange(New Byte() {0, 0, 0, 0})
        Form.BtnGetNet.PerformClick()
        Assert.Equal("10.1.2.3", Form.ConNetIp.GetIp().ToString())
        Assert.Equal("{10.1.2.3}", Form.LbResult.Text)
    End Sub

    <Fact>
    Public Sub ResetClearsTheOutputs()
        Form.ComOutY.SelectedIndex = 9
        Assert.Equal("on: Y09 ", StatusAfter(Form.BtnOn))
        ' The reset answer is not used; only the status read that follows shows all outputs off.
        Assert.Equal("on: ", StatusAfter(Form.BtnReset))
    End Sub

    <Fact>
    Public Sub MacIsShownAsSixHyphenatedBytes()
        Form.BtnGetMac.PerformClick()
        Assert.Matches("^([0-9A-F]{2}-){5}[0-9A-F]{2}$", Form.LbResult.Text)
    End Sub

    <Fact>
    Public Sub ConfigInputRoundTrips()
        Form.TbConfigInput.Text = "01 2A FF"
        Form.BtnWriteConfig.PerformClick()
        Form.TbConfigInput.Text = ""
        Form.BtnReadConfig.PerformClick()
        Assert.Equal("01 2A FF", Form.TbConfigInput.Text.Trim())
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("01 zz")>
    Public Sub BadConfigInputSendsNothing(ByVal entry As String)
        Form.TbConfigInput.Text = entry
        Form.BtnWriteConfig.PerformClick()
        Assert.Contains("nothing sent", Form.TbLog.Text)
        Assert.DoesNotContain("send:", Form.TbLog.Text)
    End Sub

    <Fact>
    Public Sub OutputsAreSwitchedAndShownInTheStatus()
        Form.ComOutY.SelectedIndex = 5
        Assert.Equal("on: Y05 ", StatusAfter(Form.BtnOn))
        Assert.Equal("on: ", StatusAfter(Form.BtnOff))
        Assert.Equal("on: Y05 ", StatusAfter(Form.BtnXor))
        Form.ComOutY.SelectedIndex = 17
        ' Output replaces all four bytes, so the Y05 that Xor left on goes off and only Y17
        ' remains; no answer is awaited for this job.
        Assert.Equal("on: Y17 ", StatusAfter(Form.BtnOutput))
        Form.TbOutTicks.Text = "2"
        Assert.Equal("on: Y17 ", StatusAfter(Form.BtnDelayOff))
        Threading.Thread.Sleep(600)
        Form.BtnStatus.PerformClick()
        Assert.Equal("on: ", Form.LbResult.Text)
    End Sub
End Class
