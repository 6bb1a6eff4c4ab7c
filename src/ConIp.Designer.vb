<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConIp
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
      Me.TbIPBox = New System.Windows.Forms.TextBox()
      Me.TbIP3 = New System.Windows.Forms.TextBox()
      Me.Lb2 = New System.Windows.Forms.Label()
      Me.Lb1 = New System.Windows.Forms.Label()
      Me.TbIP2 = New System.Windows.Forms.TextBox()
      Me.TbIP0 = New System.Windows.Forms.TextBox()
      Me.Lb0 = New System.Windows.Forms.Label()
      Me.TbIP1 = New System.Windows.Forms.TextBox()
      Me.SuspendLayout()
      '
      'TbIPBox
      '
      Me.TbIPBox.BackColor = System.Drawing.Color.White
      Me.TbIPBox.Location = New System.Drawing.Point(0, 3)
      Me.TbIPBox.Name = "TbIPBox"
      Me.TbIPBox.ReadOnly = True
      Me.TbIPBox.Size = New System.Drawing.Size(168, 21)
      Me.TbIPBox.TabIndex = 0
      '
      'TbIP3
      '
      Me.TbIP3.BackColor = System.Drawing.Color.White
      Me.TbIP3.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.TbIP3.Location = New System.Drawing.Point(0, 6)
      Me.TbIP3.Margin = New System.Windows.Forms.Padding(0)
      Me.TbIP3.MaxLength = 3
      Me.TbIP3.Name = "TbIP3"
      Me.TbIP3.Size = New System.Drawing.Size(24, 14)
      Me.TbIP3.TabIndex = 1
      Me.TbIP3.Text = "255"
      Me.TbIP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      '
      'Lb2
      '
      Me.Lb2.AutoSize = True
      Me.Lb2.BackColor = System.Drawing.Color.White
      Me.Lb2.Location = New System.Drawing.Point(24, 8)
      Me.Lb2.Margin = New System.Windows.Forms.Padding(0)
      Me.Lb2.Name = "Lb2"
      Me.Lb2.Size = New System.Drawing.Size(11, 12)
      Me.Lb2.TabIndex = 2
      Me.Lb2.Text = "."
      '
      'Lb1
      '
      Me.Lb1.AutoSize = True
      Me.Lb1.BackColor = System.Drawing.Color.White
      Me.Lb1.Location = New System.Drawing.Point(59, 8)
      Me.Lb1.Margin = New System.Windows.Forms.Padding(0)
      Me.Lb1.Name = "Lb1"
      Me.Lb1.Size = New System.Drawing.Size(11, 12)
      Me.Lb1.TabIndex = 10
      Me.Lb1.Text = "."
      '
      'TbIP2
      '
      Me.TbIP2.BackColor = System.Drawing.Color.White
      Me.TbIP2.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.TbIP2.Location = New System.Drawing.Point(35, 6)
      Me.TbIP2.Margin = New System.Windows.Forms.Padding(0)
      Me.TbIP2.MaxLength = 3
      Me.TbIP2.Name = "TbIP2"
      Me.TbIP2.Size = New System.Drawing.Size(24, 14)
      Me.TbIP2.TabIndex = 9
      Me.TbIP2.Text = "255"
      Me.TbIP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      '
      'TbIP0
      '
      Me.TbIP0.BackColor = System.Drawing.Color.White
      Me.TbIP0.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.TbIP0.Location = New System.Drawing.Point(105, 6)
      Me.TbIP0.Margin = New System.Windows.Forms.Padding(0)
      Me.TbIP0.MaxLength = 3
      Me.TbIP0.Name = "TbIP0"
      Me.TbIP0.Size = New System.Drawing.Size(24, 14)
      Me.TbIP0.TabIndex = 13
      Me.TbIP0.Text = "255"
      Me.TbIP0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      '
      'Lb0
      '
      Me.Lb0.AutoSize = True
      Me.Lb0.BackColor = System.Drawing.Color.White
      Me.Lb0.Location = New System.Drawing.Point(94, 8)
      Me.Lb0.Margin = New System.Windows.Forms.Padding(0)
      Me.Lb0.Name = "Lb0"
      Me.Lb0.Size = New System.Drawing.Size(11, 12)
      Me.Lb0.TabIndex = 12
      Me.Lb0.Text = "."
      '
      'TbIP1
      '
      Me.TbIP1.BackColor = System.Drawing.Color.White
      Me.TbIP1.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.TbIP1.Location = New System.Drawing.Point(70, 6)
      Me.TbIP1.Margin = New System.Windows.Forms.Padding(0)
      Me.TbIP1.MaxLength = 3
      Me.TbIP1.Name = "TbIP1"
      Me.TbIP1.Size = New System.Drawing.Size(24, 14)
      Me.TbIP1.TabIndex = 11
      Me.TbIP1.Text = "255"
      Me.TbIP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      '
      'ConIp
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.Controls.Add(Me.TbIP0)
      Me.Controls.Add(Me.Lb0)
      Me.Controls.Add(Me.TbIP1)
      Me.Controls.Add(Me.Lb1)
      Me.Controls.Add(Me.TbIP2)
      Me.Controls.Add(Me.Lb2)
      Me.Controls.Add(Me.TbIP3)
      Me.Controls.Add(Me.TbIPBox)
      Me.Name = "ConIp"
      Me.Size = New System.Drawing.Size(171, 27)
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents TbIPBox As System.Windows.Forms.TextBox
   Friend WithEvents TbIP3 As System.Windows.Forms.TextBox
   Friend WithEvents Lb2 As System.Windows.Forms.Label
   Friend WithEvents Lb1 As System.Windows.Forms.Label
   Friend WithEvents TbIP2 As System.Windows.Forms.TextBox
   Friend WithEvents TbIP0 As System.Windows.Forms.TextBox
   Friend WithEvents Lb0 As System.Windows.Forms.Label
   Friend WithEvents TbIP1 As System.Windows.Forms.TextBox

End Class
