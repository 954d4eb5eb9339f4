Imports System.IO.Ports
Public Class Form1
    ''' <summary>
    ''' WithEvents routes MessageReceived from whichever instance is currently assigned here to
    ''' portControl_MessageReceived.
    ''' </summary>
    Friend WithEvents portControl As serialPortControl

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PortCb.Items.AddRange(SerialPort.GetPortNames())
    End Sub

    Private Sub ConnectBtn_Click(sender As Object, e As EventArgs) Handles ConnectBtn.Click
        Try
            ' Each click makes a new instance. If its constructor throws, the field keeps its old
            ' value, so after a failed first connect it stays Nothing.
            portControl = New serialPortControl
            portControl.mySerialPort.Open()
            portControl.startThread()
        Catch ex As Exception
            ' Calling the handler directly logs errors through the same path as received lines.
            portControl_MessageReceived(portControl, "Error: " & ex.Message)
        End Try
    End Sub

    Private Sub DisconnectBtn_Click(sender As Object, e As EventArgs) Handles DisconnectBtn.Click
        If portControl IsNot Nothing Then portControl.finishDoFlag = True
    End Sub

    Private Sub portControl_MessageReceived(sender As serialPortControl, Data As String) Handles portControl.MessageReceived
        If InvokeRequired Then
            ' Posting to the UI thread without waiting lets the sending thread carry on.
            BeginInvoke(New Action(Of serialPortControl, String)(AddressOf portControl_MessageReceived), sender, Data)
        Else
            LogTb.AppendText(Data & Environment.NewLine)
        End If
    End Sub
End Class
