' Job 1: the main window opens with the module address field and the sixteen key lines.
Public Class StartTests
    <Fact>
    Public Sub StartShowsSixteenKeyLines()
        Using form As New FrmMain()
            form.Show()
            Assert.Equal(16, form.PnlKeys.Controls.Count)
            Assert.Equal("KEY15", form.KeyLines(15).TextName)
            Assert.Equal("192.168.1.170", form.ConModuleIp.GetIp().ToString())
        End Using
    End Sub
End Class
