' Wraps one serial port whose settings the constructor copies from the text of Form1's controls,
' and reports everything read from it through the MessageReceived event. After construction,
' startThread runs ReceiveSerialData on a background thread, which announces the connection, then
' raises one event per line read until finishDoFlag is set or an error occurs. Every event is
' raised on that background thread, so handlers that touch the form must marshal to the UI thread.
Imports System.IO.Ports
Public Class serialPortControl
    Public finishDoFlag As Boolean
    Public connectedFlag As Boolean
    Public mySerialPort As SerialPort
    Public Event MessageReceived(ByVal sender As serialPortControl, ByVal Data As String)
    Private CommThread As Threading.Thread

    Public Sub New()
        Try
            ' A setting that fails to parse is thrown to the caller, which reports it.
            mySerialPort = New SerialPort(Form1.PortCb.Text)
            mySerialPort.BaudRate = CInt(Form1.BaudRateCb.Text)
            ' Parsing ignores case, so "none" or "NONE" in the combo box both give Parity.None.
            mySerialPort.Parity = [Enum].Parse(GetType(System.IO.Ports.Parity), Form1.ParityCb.Text, True)
            mySerialPort.StopBits = [Enum].Parse(GetType(System.IO.Ports.StopBits), Form1.StopBitsCb.Text, True)
            mySerialPort.DataBits = CInt(Form1.DataBitsCb.Text)
            mySerialPort.Handshake = [Enum].Parse(GetType(System.IO.Ports.Handshake), Form1.HandShakeCb.Text, True)
            ' Only "True" or "False" in any case converts; other text throws FormatException to
            ' the caller.
            mySerialPort.DtrEnable = System.Convert.ToBoolean(Form1.DtrEnabledCb.Text)
            mySerialPort.RtsEnable = Convert.ToBoolean(Form1.RtsEnabledCb.Text)
            mySerialPort.ReadBufferSize = CInt(Form1.ReadBufferSizeTb.Text)
            mySerialPort.WriteBufferSize = CInt(Form1.WriteBufferSizeTb.Text)
            mySerialPort.ReadTimeout = CInt(Form1.ReadTimeoutCb.Text)
            mySerialPort.WriteTimeout = CInt(Form1.WriteTimeoutCb.Text)
            mySerialPort.ReceivedBytesThreshold = CInt(Form1.ReceivedBytesThresholdCb.Text)
        Catch ex As NotImplementedException
            ' Mono's SerialPort has no ReceivedBytesThreshold setter; it keeps its default.
        End Try


    End Sub

    Public Sub startThread()
        CommThread = New Threading.Thread(AddressOf ReceiveSerialData)
        ' A background thread does not keep the application alive after the form closes.
        CommThread.IsBackground = True
        CommThread.Start()
    End Sub
    Private Sub ReceiveSerialData()
        Dim Message As String
        Try
            Do
                If Not connectedFlag Then
                    RaiseEvent MessageReceived(Me, ":: CONNECTED ::")
                    connectedFlag = True
                End If
                ' ReadLine blocks until a NewLine arrives or ReadTimeout milliseconds pass; a
                ' timeout throws and ends the loop.
                Message = mySerialPort.ReadLine
                If Message Is Nothing Then
                    Threading.Thread.Sleep(100)
                Else
                    RaiseEvent MessageReceived(Me, Message)
                End If
            Loop Until finishDoFlag
            connectedFlag = False
        Catch ex As TimeoutException
            RaiseEvent MessageReceived(Me, "Error: " & ex.Message)
        Catch ex As System.IO.IOException
            RaiseEvent MessageReceived(Me, "Error: " & ex.Message)
        Catch ex As Exception
            RaiseEvent MessageReceived(Me, "Error: " & ex.Message)
        Finally
            connectedFlag = False
            If mySerialPort IsNot Nothing Then mySerialPort.Close()
            RaiseEvent MessageReceived(Me, "Leaving loop")
        End Try
    End Sub

End Class
