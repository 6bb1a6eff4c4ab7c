Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConRemoteAct
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.LbName = New System.Windows.Forms.Label
        Me.ComSelY = New System.Windows.Forms.ComboBox
        Me.ComSelAct = New System.Windows.Forms.ComboBox
        Me.CbEnable = New System.Windows.Forms.CheckBox
        Me.ConDstIp = New EKeyConfig.ConIp
        Me.TBDelayTicks = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'LbName
        '
        Me.LbName.AutoSize = True
        Me.LbName.Enabled = False
        Me.LbName.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LbName.Location = New System.Drawing.Point(30, 1)
        Me.LbName.Name = "LbName"
        Me.LbName.Size = New System.Drawing.Size(48, 16)
        Me.LbName.TabIndex = 0
        Me.LbName.Text = "KEY00"
        '
        'ComSelY
        '
        Me.ComSelY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComSelY.Enabled = False
        Me.ComSelY.FormattingEnabled = True
        Me.ComSelY.Items.AddRange(New Object() {"Y00", "Y01", "Y02", "Y03", "Y04", "Y05", "Y06", "Y07", "Y08", "Y09", "Y10", "Y11", "Y12", "Y13", "Y14", "Y15", "Y16", "Y17", "Y18", "Y19", "Y20", "Y21", "Y22", "Y23", "Y24", "Y25", "Y26", "Y27", "Y28", "Y29", "Y30", "Y31"})
        Me.ComSelY.Location = New System.Drawing.Point(226, 1)
        Me.ComSelY.Name = "ComSelY"
        Me.ComSelY.Size = New System.Drawing.Size(57, 20)
        Me.ComSelY.TabIndex = 2
        '
        'ComSelAct
        '
        Me.ComSelAct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComSelAct.Enabled = False
        Me.ComSelAct.FormattingEnabled = True
        Me.ComSelAct.Items.AddRange(New Object() {"吸合", "断开", "取反", "延时断开"})
        Me.ComSelAct.Location = New System.Drawing.Point(289, 1)
        Me.ComSelAct.Name = "ComSelAct"
        Me.ComSelAct.Size = New System.Drawing.Size(75, 20)
        Me.ComSelAct.TabIndex = 3
        '
        'CbEnable
        '
        Me.CbEnable.AutoSize = True
        Me.CbEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CbEnable.Location = New System.Drawing.Point(6, 3)
        Me.CbEnable.Name = "CbEnable"
        Me.CbEnable.Size = New System.Drawing.Size(15, 14)
        Me.CbEnable.TabIndex = 4
        Me.CbEnable.UseVisualStyleBackColor = True
        '
        'ConDstIp
        '
        Me.ConDstIp.Enabled = False
        Me.ConDstIp.IPString = "192.168.0.220"
        Me.ConDstIp.Location = New System.Drawing.Point(84, -1)
        Me.ConDstIp.Name = "ConDstIp"
        Me.ConDstIp.Size = New System.Drawing.Size(134, 23)
        Me.ConDstIp.TabIndex = 1
        '
        'TBDelayTicks
        '
        Me.TBDelayTicks.Location = New System.Drawing.Point(370, 0)
        Me.TBDelayTicks.Name = "TBDelayTicks"
        Me.TBDelayTicks.Size = New System.Drawing.Size(54, 21)
        Me.TBDelayTicks.TabIndex = 5
        Me.TBDelayTicks.Text = "50"
        Me.TBDelayTicks.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ConRemoteAct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TBDelayTicks)
        Me.Controls.Add(Me.CbEnable)
        Me.Controls.Add(Me.ComSelAct)
        Me.Controls.Add(Me.ComSelY)
        Me.Controls.Add(Me.ConDstIp)
        Me.Controls.Add(Me.LbName)
        Me.Name = "ConRemoteAct"
        Me.Size = New System.Drawing.Size(432, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LbName As System.Windows.Forms.Label
    Friend WithEvents ConDstIp As EKeyConfig.ConIp
    Friend WithEvents ComSelY As System.Windows.Forms.ComboBox
    Friend WithEvents ComSelAct As System.Windows.Forms.ComboBox
    Friend WithEvents CbEnable As System.Windows.Forms.CheckBox
    Friend WithEvents TBDelayTicks As System.Windows.Forms.TextBox

End Class
