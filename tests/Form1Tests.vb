Imports System.IO
Imports System.Windows.Forms
Imports Serial_Port_Utility
Imports Xunit

' Uses Form1 as a user would, against the device stand-in from stubs/: a socat pseudo-terminal pair,
' with stubs/ptyioctl.so preloaded.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own directory and link
    ''' names.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' The two pseudo-terminals are linked: the form opens port, and whatever the test writes to
    ''' peer is read on port.
    ''' </summary>
    Private ReadOnly device As Process = Process.Start("socat", $"pty,raw,echo=0,link={dir}/port pty,raw,echo=0,link={dir}/peer")
    Private form As Form1

    ' Runs on the test's own thread, whose default instance serialPortControl reads.
    Private Sub Start()
        ' Clearing the default instance makes the next read create a new Form1 on this thread.
        Serial_Port_Utility.My.Forms.Form1 = Nothing
        form = Serial_Port_Utility.My.Forms.Form1
        form.Show()
        ' socat creates its links after it starts, so the path may not exist yet.
        Do Until File.Exists(dir & "/peer")
            Threading.Thread.Sleep(20)
        Loop
        form.PortCb.Text = dir & "/port"
    End Sub

    Private Sub Send(line As String)
        File.WriteAllText(dir & "/peer", line & vbLf)
    End Sub

    Private Function WaitFor(text As String, Optional times As Integer = 1) As String
        Dim deadline = Now.AddSeconds(5)
        ' Loops while the text occurs fewer than times times. With times 2, the second occurrence
        ' gives three pieces and ends the loop. DoEvents runs the queued appends, and after 5
        ' seconds the loop returns anyway.
        Do While form.LogTb.Text.Split({text}, StringSplitOptions.None).Length <= times AndAlso Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' Each newline becomes a pipe, so two lines read as a|b|.
        Return form.LogTb.Text.Replace(Environment.NewLine, "|")
    End Function

    <Fact>
    Public Sub ConnectShowsTheLinesTheDeviceSends()
        Start()
        form.ConnectBtn.PerformClick()
        WaitFor(":: CONNECTED ::")
        Send("first")
        Send("second")
        Assert.Equal(":: CONNECTED ::|first|second|", WaitFor("second"))
    End Sub

    <Fact>
    Public Sub DisconnectEndsTheLoopAndClosesThePort()
        Start()
        form.ConnectBtn.PerformClick()
        WaitFor(":: CONNECTED ::")
        form.DisconnectBtn.PerformClick()
        ' The assertion below expects this line to be logged before Leaving loop.
        Send("last")
        Assert.EndsWith("|last|Leaving loop|", WaitFor("Leaving loop"))
        Assert.False(form.portControl.mySerialPort.IsOpen)
    End Sub

    <Fact>
    Public Sub ReadTimeoutReportsAnErrorAndConnectReopens()
        Start()
        form.ReadTimeoutCb.Text = "300"
        form.ConnectBtn.PerformClick()
        ' Nothing is sent, so the loop must end by itself with an error.
        Assert.Contains("Error: ", WaitFor("Leaving loop"))
        Assert.False(form.portControl.mySerialPort.IsOpen)
        form.ConnectBtn.PerformClick()
        ' There are now two CONNECTED lines, one for each connect.
        WaitFor(":: CONNECTED ::", 2)
        Assert.True(form.portControl.mySerialPort.IsOpen)
    End Sub

    <Fact>
    Public Sub APortThatCannotOpenIsReported()
        Start()
        form.PortCb.Text = dir & "/none"
        form.ConnectBtn.PerformClick()
        ' The click runs on the form's thread, so the error is appended before PerformClick
        ' returns.
        Assert.StartsWith("Error: ", form.LogTb.Text)
    End Sub

    <Fact>
    Public Sub ASettingThatFailsToParseIsReportedAndOpensNoPort()
        Start()
        form.BaudRateCb.Text = "fast"
        form.ConnectBtn.PerformClick()
        Assert.StartsWith("Error: ", form.LogTb.Text)
        Assert.Null(form.portControl)
    End Sub

    ' Ends a loop that is still reading before the stand-in goes.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim control = form?.portControl
        ' Nothing from either null-conditional counts as False, so a test that never connected
        ' skips this block.
        If control?.mySerialPort.IsOpen Then
            control.finishDoFlag = True
            Send("bye")
            Threading.SpinWait.SpinUntil(Function() Not control.mySerialPort.IsOpen, 5000)
        End If
        ' The kill comes only after the wait, so the link still exists while the loop finishes.
        device.Kill()
    End Sub
End Class
