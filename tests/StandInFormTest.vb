' Shared by the key and device tests: FrmMain shown and pointed at the module stand-in here.
Public MustInherit Class StandInFormTest
    Implements IDisposable
    Protected ReadOnly Form As New FrmMain()
    Protected ReadOnly Device As New ModuleStandIn.ModuleStandIn(UDP_PORT)

    Protected Sub New()
        Device.Start()
        Form.Show()
        Form.ConModuleIp.IpChange(New Byte() {127, 0, 0, 1})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Device.Close()
        Form.Dispose()
    End Sub
End Class
