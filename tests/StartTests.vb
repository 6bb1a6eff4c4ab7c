' The start: the main window opens with the module address field and the sixteen key lines, and
' its address boxes take what is typed.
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

    ' An address box emptied with backspace and then typed into takes the typed number.
    <Fact>
    Public Sub ClearedAddressBoxTakesTheTypedNumber()
        Using form As New FrmMain()
            form.Show()
            Dim box As TextBox = form.ConModuleIp.TbIP0
            box.Text = ""
            box.SelectedText = "1"
            Assert.Equal("192.168.1.1", form.ConModuleIp.GetIp().ToString())
        End Using
    End Sub
End Class
