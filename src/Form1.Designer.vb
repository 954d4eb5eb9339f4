<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PortCb = New ComboBox()
        Me.Label1 = New Label()
        Me.BaudRateCb = New ComboBox()
        Me.Label2 = New Label()
        Me.ParityCb = New ComboBox()
        Me.Label3 = New Label()
        Me.StopBitsCb = New ComboBox()
        Me.Label4 = New Label()
        Me.DataBitsCb = New ComboBox()
        Me.Label5 = New Label()
        Me.HandShakeCb = New ComboBox()
        Me.Label6 = New Label()
        Me.DtrEnabledCb = New ComboBox()
        Me.Label7 = New Label()
        Me.RtsEnabledCb = New ComboBox()
        Me.Label8 = New Label()
        Me.ReadBufferSizeTb = New TextBox()
        Me.Label9 = New Label()
        Me.WriteBufferSizeTb = New TextBox()
        Me.Label10 = New Label()
        Me.ReadTimeoutCb = New ComboBox()
        Me.Label11 = New Label()
        Me.WriteTimeoutCb = New ComboBox()
        Me.Label12 = New Label()
        Me.ReceivedBytesThresholdCb = New ComboBox()
        Me.Label13 = New Label()
        Me.ConnectBtn = New Button()
        Me.DisconnectBtn = New Button()
        Me.LogTb = New TextBox()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "Port"
        Me.PortCb.Location = New Point(170, 12)
        Me.PortCb.Text = "COM1"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(12, 42)
        Me.Label2.Text = "Baud rate"
        Me.BaudRateCb.Items.AddRange(New Object() {"300", "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.BaudRateCb.Location = New Point(170, 39)
        Me.BaudRateCb.Text = "9600"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(12, 69)
        Me.Label3.Text = "Parity"
        Me.ParityCb.Items.AddRange(New Object() {"None", "Odd", "Even", "Mark", "Space"})
        Me.ParityCb.Location = New Point(170, 66)
        Me.ParityCb.Text = "None"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(12, 96)
        Me.Label4.Text = "Stop bits"
        Me.StopBitsCb.Items.AddRange(New Object() {"One", "OnePointFive", "Two"})
        Me.StopBitsCb.Location = New Point(170, 93)
        Me.StopBitsCb.Text = "One"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(12, 123)
        Me.Label5.Text = "Data bits"
        Me.DataBitsCb.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.DataBitsCb.Location = New Point(170, 120)
        Me.DataBitsCb.Text = "8"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(12, 150)
        Me.Label6.Text = "Handshake"
        Me.HandShakeCb.Items.AddRange(New Object() {"None", "XOnXOff", "RequestToSend", "RequestToSendXOnXOff"})
        Me.HandShakeCb.Location = New Point(170, 147)
        Me.HandShakeCb.Text = "None"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(12, 177)
        Me.Label7.Text = "DTR enabled"
        Me.DtrEnabledCb.Items.AddRange(New Object() {"True", "False"})
        Me.DtrEnabledCb.Location = New Point(170, 174)
        Me.DtrEnabledCb.Text = "False"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New Point(12, 204)
        Me.Label8.Text = "RTS enabled"
        Me.RtsEnabledCb.Items.AddRange(New Object() {"True", "False"})
        Me.RtsEnabledCb.Location = New Point(170, 201)
        Me.RtsEnabledCb.Text = "False"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New Point(12, 231)
        Me.Label9.Text = "Read buffer size"
        Me.ReadBufferSizeTb.Location = New Point(170, 228)
        Me.ReadBufferSizeTb.Text = "4096"
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(12, 258)
        Me.Label10.Text = "Write buffer size"
        Me.WriteBufferSizeTb.Location = New Point(170, 255)
        Me.WriteBufferSizeTb.Text = "2048"
        Me.Label11.AutoSize = True
        Me.Label11.Location = New Point(12, 285)
        Me.Label11.Text = "Read timeout (ms)"
        Me.ReadTimeoutCb.Items.AddRange(New Object() {"-1", "500", "1000", "5000"})
        Me.ReadTimeoutCb.Location = New Point(170, 282)
        Me.ReadTimeoutCb.Text = "-1"
        Me.Label12.AutoSize = True
        Me.Label12.Location = New Point(12, 312)
        Me.Label12.Text = "Write timeout (ms)"
        Me.WriteTimeoutCb.Items.AddRange(New Object() {"-1", "500", "1000", "5000"})
        Me.WriteTimeoutCb.Location = New Point(170, 309)
        Me.WriteTimeoutCb.Text = "-1"
        Me.Label13.AutoSize = True
        Me.Label13.Location = New Point(12, 339)
        Me.Label13.Text = "Received bytes threshold"
        Me.ReceivedBytesThresholdCb.Items.AddRange(New Object() {"1", "4", "8", "14"})
        Me.ReceivedBytesThresholdCb.Location = New Point(170, 336)
        Me.ReceivedBytesThresholdCb.Text = "1"
        Me.ConnectBtn.Location = New Point(12, 368)
        Me.ConnectBtn.Text = "Connect"
        Me.DisconnectBtn.Location = New Point(170, 368)
        Me.DisconnectBtn.Text = "Disconnect"
        Me.LogTb.Location = New Point(310, 12)
        Me.LogTb.Multiline = True
        Me.LogTb.ReadOnly = True
        Me.LogTb.ScrollBars = ScrollBars.Vertical
        Me.LogTb.Size = New Size(400, 380)
        Me.ClientSize = New Size(722, 404)
        Me.Controls.AddRange(New Control() {Me.PortCb, Me.Label1, Me.BaudRateCb, Me.Label2, Me.ParityCb, Me.Label3, Me.StopBitsCb, Me.Label4, Me.DataBitsCb, Me.Label5, Me.HandShakeCb, Me.Label6, Me.DtrEnabledCb, Me.Label7, Me.RtsEnabledCb, Me.Label8, Me.ReadBufferSizeTb, Me.Label9, Me.WriteBufferSizeTb, Me.Label10, Me.ReadTimeoutCb, Me.Label11, Me.WriteTimeoutCb, Me.Label12, Me.ReceivedBytesThresholdCb, Me.Label13, Me.ConnectBtn, Me.DisconnectBtn, Me.LogTb})
        Me.Text = "Serial Port Utility"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PortCb As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BaudRateCb As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ParityCb As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents StopBitsCb As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents DataBitsCb As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents HandShakeCb As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents DtrEnabledCb As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents RtsEnabledCb As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ReadBufferSizeTb As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents WriteBufferSizeTb As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ReadTimeoutCb As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents WriteTimeoutCb As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents ReceivedBytesThresholdCb As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents ConnectBtn As Button
    Friend WithEvents DisconnectBtn As Button
    Friend WithEvents LogTb As TextBox
End Class
