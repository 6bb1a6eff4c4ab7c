<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbModuleIp = New System.Windows.Forms.Label
        Me.ConModuleIp = New EKeyConfig.ConIp
        Me.PnlKeys = New System.Windows.Forms.Panel
        Me.BtnWriteKeys = New System.Windows.Forms.Button
        Me.BtnReadKeys = New System.Windows.Forms.Button
        Me.LbKeyMsg = New System.Windows.Forms.Label
        Me.LbScanTicks = New System.Windows.Forms.Label
        Me.TbScanTicks = New System.Windows.Forms.TextBox
        Me.BtnSetScan = New System.Windows.Forms.Button
        Me.BtnGetScan = New System.Windows.Forms.Button
        Me.LbNetIp = New System.Windows.Forms.Label
        Me.ConNetIp = New EKeyConfig.ConIp
        Me.BtnSetNet = New System.Windows.Forms.Button
        Me.BtnGetNet = New System.Windows.Forms.Button
        Me.BtnReset = New System.Windows.Forms.Button
        Me.BtnGetMac = New System.Windows.Forms.Button
        Me.LbConfigInput = New System.Windows.Forms.Label
        Me.TbConfigInput = New System.Windows.Forms.TextBox
        Me.BtnWriteConfig = New System.Windows.Forms.Button
        Me.BtnReadConfig = New System.Windows.Forms.Button
        Me.ComOutY = New System.Windows.Forms.ComboBox
        Me.LbOutTicks = New System.Windows.Forms.Label
        Me.TbOutTicks = New System.Windows.Forms.TextBox
        Me.BtnOn = New System.Windows.Forms.Button
        Me.BtnOff = New System.Windows.Forms.Button
        Me.BtnXor = New System.Windows.Forms.Button
        Me.BtnOutput = New System.Windows.Forms.Button
        Me.BtnDelayOff = New System.Windows.Forms.Button
        Me.BtnStatus = New System.Windows.Forms.Button
        Me.LbResult = New System.Windows.Forms.Label
        Me.TbLog = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'LbModuleIp
        '
        Me.LbModuleIp.AutoSize = True
        Me.LbModuleIp.Location = New System.Drawing.Point(12, 14)
        Me.LbModuleIp.Name = "LbModuleIp"
        Me.LbModuleIp.Size = New System.Drawing.Size(89, 12)
        Me.LbModuleIp.TabIndex = 0
        Me.LbModuleIp.Text = "Module address"
        '
        'ConModuleIp
        '
        Me.ConModuleIp.Location = New System.Drawing.Point(110, 8)
        Me.ConModuleIp.Name = "ConModuleIp"
        Me.ConModuleIp.Size = New System.Drawing.Size(134, 23)
        Me.ConModuleIp.TabIndex = 1
        '
        'PnlKeys
        '
        Me.PnlKeys.Location = New System.Drawing.Point(12, 40)
        Me.PnlKeys.Name = "PnlKeys"
        Me.PnlKeys.Size = New System.Drawing.Size(436, 356)
        Me.PnlKeys.TabIndex = 2
        '
        'BtnWriteKeys
        '
        Me.BtnWriteKeys.Location = New System.Drawing.Point(12, 404)
        Me.BtnWriteKeys.Name = "BtnWriteKeys"
        Me.BtnWriteKeys.Size = New System.Drawing.Size(100, 23)
        Me.BtnWriteKeys.TabIndex = 3
        Me.BtnWriteKeys.Text = "Write keys"
        '
        'BtnReadKeys
        '
        Me.BtnReadKeys.Location = New System.Drawing.Point(118, 404)
        Me.BtnReadKeys.Name = "BtnReadKeys"
        Me.BtnReadKeys.Size = New System.Drawing.Size(100, 23)
        Me.BtnReadKeys.TabIndex = 4
        Me.BtnReadKeys.Text = "Read keys"
        '
        'LbKeyMsg
        '
        Me.LbKeyMsg.Location = New System.Drawing.Point(12, 436)
        Me.LbKeyMsg.Name = "LbKeyMsg"
        Me.LbKeyMsg.Size = New System.Drawing.Size(436, 36)
        Me.LbKeyMsg.TabIndex = 5
        Me.LbKeyMsg.Text = ""
        '
        'LbScanTicks
        '
        Me.LbScanTicks.AutoSize = True
        Me.LbScanTicks.Location = New System.Drawing.Point(466, 14)
        Me.LbScanTicks.Name = "LbScanTicks"
        Me.LbScanTicks.Size = New System.Drawing.Size(65, 12)
        Me.LbScanTicks.TabIndex = 6
        Me.LbScanTicks.Text = "Scan ticks"
        '
        'TbScanTicks
        '
        Me.TbScanTicks.Location = New System.Drawing.Point(560, 10)
        Me.TbScanTicks.Name = "TbScanTicks"
        Me.TbScanTicks.Size = New System.Drawing.Size(60, 21)
        Me.TbScanTicks.TabIndex = 7
        Me.TbScanTicks.Text = "100"
        '
        'BtnSetScan
        '
        Me.BtnSetScan.Location = New System.Drawing.Point(630, 9)
        Me.BtnSetScan.Name = "BtnSetScan"
        Me.BtnSetScan.Size = New System.Drawing.Size(75, 23)
        Me.BtnSetScan.TabIndex = 8
        Me.BtnSetScan.Text = "Set scan"
        '
        'BtnGetScan
        '
        Me.BtnGetScan.Location = New System.Drawing.Point(711, 9)
        Me.BtnGetScan.Name = "BtnGetScan"
        Me.BtnGetScan.Size = New System.Drawing.Size(75, 23)
        Me.BtnGetScan.TabIndex = 9
        Me.BtnGetScan.Text = "Get scan"
        '
        'LbNetIp
        '
        Me.LbNetIp.AutoSize = True
        Me.LbNetIp.Location = New System.Drawing.Point(466, 46)
        Me.LbNetIp.Name = "LbNetIp"
        Me.LbNetIp.Size = New System.Drawing.Size(71, 12)
        Me.LbNetIp.TabIndex = 10
        Me.LbNetIp.Text = "Net address"
        '
        'ConNetIp
        '
        Me.ConNetIp.Location = New System.Drawing.Point(560, 40)
        Me.ConNetIp.Name = "ConNetIp"
        Me.ConNetIp.Size = New System.Drawing.Size(134, 23)
        Me.ConNetIp.TabIndex = 11
        '
        'BtnSetNet
        '
        Me.BtnSetNet.Location = New System.Drawing.Point(711, 41)
        Me.BtnSetNet.Name = "BtnSetNet"
        Me.BtnSetNet.Size = New System.Drawing.Size(75, 23)
        Me.BtnSetNet.TabIndex = 12
        Me.BtnSetNet.Text = "Set net"
        '
        'BtnGetNet
        '
        Me.BtnGetNet.Location = New System.Drawing.Point(792, 41)
        Me.BtnGetNet.Name = "BtnGetNet"
        Me.BtnGetNet.Size = New System.Drawing.Size(75, 23)
        Me.BtnGetNet.TabIndex = 13
        Me.BtnGetNet.Text = "Get net"
        '
        'BtnReset
        '
        Me.BtnReset.Location = New System.Drawing.Point(466, 73)
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.Size = New System.Drawing.Size(75, 23)
        Me.BtnReset.TabIndex = 14
        Me.BtnReset.Text = "Reset"
        '
        'BtnGetMac
        '
        Me.BtnGetMac.Location = New System.Drawing.Point(547, 73)
        Me.BtnGetMac.Name = "BtnGetMac"
        Me.BtnGetMac.Size = New System.Drawing.Size(75, 23)
        Me.BtnGetMac.TabIndex = 15
        Me.BtnGetMac.Text = "Get MAC"
        '
        'LbConfigInput
        '
        Me.LbConfigInput.AutoSize = True
        Me.LbConfigInput.Location = New System.Drawing.Point(466, 108)
        Me.LbConfigInput.Name = "LbConfigInput"
        Me.LbConfigInput.Size = New System.Drawing.Size(131, 12)
        Me.LbConfigInput.TabIndex = 16
        Me.LbConfigInput.Text = "Config input (hex bytes)"
        '
        'TbConfigInput
        '
        Me.TbConfigInput.Location = New System.Drawing.Point(466, 125)
        Me.TbConfigInput.Name = "TbConfigInput"
        Me.TbConfigInput.Size = New System.Drawing.Size(320, 21)
        Me.TbConfigInput.TabIndex = 17
        Me.TbConfigInput.Text = "00 00 00 00 00 00"
        '
        'BtnWriteConfig
        '
        Me.BtnWriteConfig.Location = New System.Drawing.Point(792, 105)
        Me.BtnWriteConfig.Name = "BtnWriteConfig"
        Me.BtnWriteConfig.Size = New System.Drawing.Size(75, 23)
        Me.BtnWriteConfig.TabIndex = 18
        Me.BtnWriteConfig.Text = "Write config"
        '
        'BtnReadConfig
        '
        Me.BtnReadConfig.Location = New System.Drawing.Point(792, 134)
        Me.BtnReadConfig.Name = "BtnReadConfig"
        Me.BtnReadConfig.Size = New System.Drawing.Size(75, 23)
        Me.BtnReadConfig.TabIndex = 19
        Me.BtnReadConfig.Text = "Read config"
        '
        'ComOutY
        '
        Me.ComOutY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComOutY.FormattingEnabled = True
        Me.ComOutY.Items.AddRange(New Object() {"Y00", "Y01", "Y02", "Y03", "Y04", "Y05", "Y06", "Y07", "Y08", "Y09", "Y10", "Y11", "Y12", "Y13", "Y14", "Y15", "Y16", "Y17", "Y18", "Y19", "Y20", "Y21", "Y22", "Y23", "Y24", "Y25", "Y26", "Y27", "Y28", "Y29", "Y30", "Y31"})
        Me.ComOutY.Location = New System.Drawing.Point(466, 168)
        Me.ComOutY.Name = "ComOutY"
        Me.ComOutY.Size = New System.Drawing.Size(57, 20)
        Me.ComOutY.TabIndex = 20
        '
        'LbOutTicks
        '
        Me.LbOutTicks.AutoSize = True
        Me.LbOutTicks.Location = New System.Drawing.Point(533, 172)
        Me.LbOutTicks.Name = "LbOutTicks"
        Me.LbOutTicks.Size = New System.Drawing.Size(71, 12)
        Me.LbOutTicks.TabIndex = 21
        Me.LbOutTicks.Text = "Delay ticks"
        '
        'TbOutTicks
        '
        Me.TbOutTicks.Location = New System.Drawing.Point(610, 168)
        Me.TbOutTicks.Name = "TbOutTicks"
        Me.TbOutTicks.Size = New System.Drawing.Size(60, 21)
        Me.TbOutTicks.TabIndex = 22
        Me.TbOutTicks.Text = "10"
        '
        'BtnOn
        '
        Me.BtnOn.Location = New System.Drawing.Point(466, 198)
        Me.BtnOn.Name = "BtnOn"
        Me.BtnOn.Size = New System.Drawing.Size(60, 23)
        Me.BtnOn.TabIndex = 23
        Me.BtnOn.Text = "On"
        '
        'BtnOff
        '
        Me.BtnOff.Location = New System.Drawing.Point(532, 198)
        Me.BtnOff.Name = "BtnOff"
        Me.BtnOff.Size = New System.Drawing.Size(60, 23)
        Me.BtnOff.TabIndex = 24
        Me.BtnOff.Text = "Off"
        '
        'BtnXor
        '
        Me.BtnXor.Location = New System.Drawing.Point(598, 198)
        Me.BtnXor.Name = "BtnXor"
        Me.BtnXor.Size = New System.Drawing.Size(60, 23)
        Me.BtnXor.TabIndex = 25
        Me.BtnXor.Text = "Toggle"
        '
        'BtnOutput
        '
        Me.BtnOutput.Location = New System.Drawing.Point(664, 198)
        Me.BtnOutput.Name = "BtnOutput"
        Me.BtnOutput.Size = New System.Drawing.Size(60, 23)
        Me.BtnOutput.TabIndex = 26
        Me.BtnOutput.Text = "Output"
        '
        'BtnDelayOff
        '
        Me.BtnDelayOff.Location = New System.Drawing.Point(730, 198)
        Me.BtnDelayOff.Name = "BtnDelayOff"
        Me.BtnDelayOff.Size = New System.Drawing.Size(70, 23)
        Me.BtnDelayOff.TabIndex = 27
        Me.BtnDelayOff.Text = "Delay off"
        '
        'BtnStatus
        '
        Me.BtnStatus.Location = New System.Drawing.Point(806, 198)
        Me.BtnStatus.Name = "BtnStatus"
        Me.BtnStatus.Size = New System.Drawing.Size(61, 23)
        Me.BtnStatus.TabIndex = 28
        Me.BtnStatus.Text = "Status"
        '
        'LbResult
        '
        Me.LbResult.Location = New System.Drawing.Point(466, 230)
        Me.LbResult.Name = "LbResult"
        Me.LbResult.Size = New System.Drawing.Size(401, 20)
        Me.LbResult.TabIndex = 29
        Me.LbResult.Text = ""
        '
        'TbLog
        '
        Me.TbLog.Multiline = True
        Me.TbLog.ReadOnly = True
        Me.TbLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TbLog.Location = New System.Drawing.Point(466, 256)
        Me.TbLog.Name = "TbLog"
        Me.TbLog.Size = New System.Drawing.Size(401, 216)
        Me.TbLog.TabIndex = 30
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 484)
        Me.Controls.Add(Me.TbLog)
        Me.Controls.Add(Me.LbResult)
        Me.Controls.Add(Me.BtnStatus)
        Me.Controls.Add(Me.BtnDelayOff)
        Me.Controls.Add(Me.BtnOutput)
        Me.Controls.Add(Me.BtnXor)
        Me.Controls.Add(Me.BtnOff)
        Me.Controls.Add(Me.BtnOn)
        Me.Controls.Add(Me.TbOutTicks)
        Me.Controls.Add(Me.LbOutTicks)
        Me.Controls.Add(Me.ComOutY)
        Me.Controls.Add(Me.BtnReadConfig)
        Me.Controls.Add(Me.BtnWriteConfig)
        Me.Controls.Add(Me.TbConfigInput)
        Me.Controls.Add(Me.LbConfigInput)
        Me.Controls.Add(Me.BtnGetMac)
        Me.Controls.Add(Me.BtnReset)
        Me.Controls.Add(Me.BtnGetNet)
        Me.Controls.Add(Me.BtnSetNet)
        Me.Controls.Add(Me.ConNetIp)
        Me.Controls.Add(Me.LbNetIp)
        Me.Controls.Add(Me.BtnGetScan)
        Me.Controls.Add(Me.BtnSetScan)
        Me.Controls.Add(Me.TbScanTicks)
        Me.Controls.Add(Me.LbScanTicks)
        Me.Controls.Add(Me.LbKeyMsg)
        Me.Controls.Add(Me.BtnReadKeys)
        Me.Controls.Add(Me.BtnWriteKeys)
        Me.Controls.Add(Me.PnlKeys)
        Me.Controls.Add(Me.ConModuleIp)
        Me.Controls.Add(Me.LbModuleIp)
        Me.Name = "FrmMain"
        Me.Text = "EKeyConfig"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LbModuleIp As System.Windows.Forms.Label
    Friend WithEvents ConModuleIp As EKeyConfig.ConIp
    Friend WithEvents PnlKeys As System.Windows.Forms.Panel
    Friend WithEvents BtnWriteKeys As System.Windows.Forms.Button
    Friend WithEvents BtnReadKeys As System.Windows.Forms.Button
    Friend WithEvents LbKeyMsg As System.Windows.Forms.Label
    Friend WithEvents LbScanTicks As System.Windows.Forms.Label
    Friend WithEvents TbScanTicks As System.Windows.Forms.TextBox
    Friend WithEvents BtnSetScan As System.Windows.Forms.Button
    Friend WithEvents BtnGetScan As System.Windows.Forms.Button
    Friend WithEvents LbNetIp As System.Windows.Forms.Label
    Friend WithEvents ConNetIp As EKeyConfig.ConIp
    Friend WithEvents BtnSetNet As System.Windows.Forms.Button
    Friend WithEvents BtnGetNet As System.Windows.Forms.Button
    Friend WithEvents BtnReset As System.Windows.Forms.Button
    Friend WithEvents BtnGetMac As System.Windows.Forms.Button
    Friend WithEvents LbConfigInput As System.Windows.Forms.Label
    Friend WithEvents TbConfigInput As System.Windows.Forms.TextBox
    Friend WithEvents BtnWriteConfig As System.Windows.Forms.Button
    Friend WithEvents BtnReadConfig As System.Windows.Forms.Button
    Friend WithEvents ComOutY As System.Windows.Forms.ComboBox
    Friend WithEvents LbOutTicks As System.Windows.Forms.Label
    Friend WithEvents TbOutTicks As System.Windows.Forms.TextBox
    Friend WithEvents BtnOn As System.Windows.Forms.Button
    Friend WithEvents BtnOff As System.Windows.Forms.Button
    Friend WithEvents BtnXor As System.Windows.Forms.Button
    Friend WithEvents BtnOutput As System.Windows.Forms.Button
    Friend WithEvents BtnDelayOff As System.Windows.Forms.Button
    Friend WithEvents BtnStatus As System.Windows.Forms.Button
    Friend WithEvents LbResult As System.Windows.Forms.Label
    Friend WithEvents TbLog As System.Windows.Forms.TextBox

End Class
