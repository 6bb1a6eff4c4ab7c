' Splits the address string into four dotted parts when the control loads, nests the four
' borderless boxes and dot labels inside the read-only outer box, and sizes the control around it.
' IPString must be set before Load, because the string is read only there. After Load, each box
' edit is clamped to 0 to 255, may move focus right, and raises IPTextChange. GetIp reads the
' boxes back into nIpArr and returns the parsed address.
Imports System.Net

Public Class ConIp

   Public Event IPTextChange(ByVal sender As Object, ByVal e As System.EventArgs)
   Public nIpArr() As Byte = New Byte(3) {}
   Private nIpString As String = "192.168.1.170"
   Public Sub New()

      ' 此调用是设计器所必需的。
      InitializeComponent()

      ' 在 InitializeComponent() 调用之后添加任何初始化。
      nIpArr(3) = 192
      nIpArr(2) = 168
      nIpArr(1) = 1
      nIpArr(0) = 150
   End Sub

   Public Sub New(ByVal ip3 As Byte, ByVal ip2 As Byte, ByVal ip1 As Byte, ByVal ip0 As Byte)

      ' 此调用是设计器所必需的。
      InitializeComponent()

      ' 在 InitializeComponent() 调用之后添加任何初始化。
      nIpArr(3) = ip3
      nIpArr(2) = ip2
      nIpArr(1) = ip1
      nIpArr(0) = ip0
   End Sub

   Property IPString() As String
      Get
         Return nIpString
      End Get
      Set(ByVal value As String)
         nIpString = value
      End Set
   End Property

   Private Sub ConIp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
      ' Centres the boxes vertically: with the designer heights 21 and 14, (21 - 14) / 2 - 1 =
      ' 2.5, which becomes 2 when converted to Integer.
      Dim pt As Point = New Point(2, (TbIPBox.Height - TbIP3.Height) / 2 - 1)
      Dim Ip As String
      Dim dotIndex As Short
      ' An unparsable string is replaced by the default address before it is split.
      Try
         IPAddress.Parse(nIpString)
      Catch ex As Exception
         nIpString = "192.168.1.170"
      End Try
      Ip = nIpString
      dotIndex = Ip.IndexOf(".")
      TbIP3.Text = Ip.Substring(0, dotIndex)
      Ip = Ip.Remove(0, dotIndex + 1)
      dotIndex = Ip.IndexOf(".")
      TbIP2.Text = Ip.Substring(0, dotIndex)
      Ip = Ip.Remove(0, dotIndex + 1)
      dotIndex = Ip.IndexOf(".")
      TbIP1.Text = Ip.Substring(0, dotIndex)
      Ip = Ip.Remove(0, dotIndex + 1)
      TbIP0.Text = Ip
      TbIP3.Location = pt
      ' Added to TbIPBox, so its location is relative to the outer box.
      TbIPBox.Controls.Add(TbIP3)
      Lb2.Location = TbIP3.Location + New Point(TbIP3.Width, 0)
      TbIPBox.Controls.Add(Lb2)
      TbIP2.Location = Lb2.Location + New Point(Lb2.Width, 0)
      TbIPBox.Controls.Add(TbIP2)

      Lb1.Location = TbIP2.Location + New Point(TbIP3.Width, 0)
      TbIPBox.Controls.Add(Lb1)
      TbIP1.Location = Lb1.Location + New Point(Lb2.Width, 0)
      TbIPBox.Controls.Add(TbIP1)

      Lb0.Location = TbIP1.Location + New Point(TbIP3.Width, 0)
      TbIPBox.Controls.Add(Lb0)
      TbIP0.Location = Lb0.Location + New Point(Lb2.Width, 0)
      TbIPBox.Controls.Add(TbIP0)
      TbIPBox.Location = New Point(1, 1)
      ' With the designer sizes this is 2 + 24 * 4 + 11 * 3 + 1 = 132.
      TbIPBox.Width = pt.X + TbIP3.Width * 4 + Lb2.Width * 3 + 1
      Width = TbIPBox.Location.X * 2 + TbIPBox.Width
      Height = TbIPBox.Location.Y * 2 + TbIPBox.Height
      ' Attached only after the boxes are filled, so loading neither clamps the text nor raises
      ' IPTextChange.
      AddHandler TbIP3.TextChanged, AddressOf TextChange
      AddHandler TbIP2.TextChanged, AddressOf TextChange
      AddHandler TbIP1.TextChanged, AddressOf TextChange
      AddHandler TbIP0.TextChanged, AddressOf TextChange
   End Sub

   ''' <summary>
   ''' arr(0) fills the leftmost box.
   ''' </summary>
   Sub IpChange(ByVal arr() As Byte)
      TbIP3.Text = arr(0).ToString
      TbIP2.Text = arr(1).ToString
      TbIP1.Text = arr(2).ToString
      TbIP0.Text = arr(3).ToString
   End Sub

   Private Sub TextChange(ByVal sender As Object, ByVal e As System.EventArgs)
      Dim txt As TextBox = sender
      ' Val reads only the leading number, so "" gives 0, "1a" gives 1 and "007" is rewritten as
      ' "7". A rewrite puts the caret after the text, so the next typed digit follows it.
      Dim num As Integer = Val(txt.Text)
      If num < 0 Or num > 255 Then
         txt.Text = "0"
         txt.SelectionStart = txt.Text.Length
      Else
         If txt.Text <> num.ToString Then
            txt.Text = num.ToString
            txt.SelectionStart = txt.Text.Length
         End If
         ' Only a three-digit value moves focus, and TbIP0 is the last box, so it has no next box.
         If txt.Text.Length = 3 Then
            If txt.Name = TbIP3.Name Then
               TbIP2.Focus()
            ElseIf txt.Name = TbIP2.Name Then
               TbIP1.Focus()
            ElseIf txt.Name = TbIP1.Name Then
               TbIP0.Focus()
            End If
         End If
      End If
      ' Raised on every call, including calls caused by the rewrite above.
      RaiseEvent IPTextChange(sender, e)
   End Sub

   Private Sub TbIPBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbIPBox.GotFocus
      TbIP3.Focus()
   End Sub

   Function GetIp() As IPAddress

      ' nIpArr(0) takes the leftmost octet, and TextChange keeps each box within Byte range.
      nIpArr(0) = Val(TbIP3.Text)
      nIpArr(1) = Val(TbIP2.Text)
      nIpArr(2) = Val(TbIP1.Text)
      nIpArr(3) = Val(TbIP0.Text)
      Return Net.IPAddress.Parse(nIpArr(0).ToString & "." & nIpArr(1).ToString & "." & nIpArr(2).ToString & "." & nIpArr(3).ToString)
   End Function
End Class
