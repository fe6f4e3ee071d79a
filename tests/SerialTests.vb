Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Rs232cControl
Imports SystemDef.SystemDefWrap
Imports Xunit

' The serial path through uRs232cControl over a pseudo-terminal that socat makes (link COM<n> in
' the working directory). Mono's SerialPort.Open needs stubs/ptyioctl on a pty: scripts/test.sh
' builds it and sets LD_PRELOAD. Replies come from the device stand-in (stubs/DeviceStandIn)
' or, for a broken reply, from a file sent back as is.
Public Class SerialTests
    Implements IDisposable

    Private ReadOnly mCtrl As New uRs232cControl
    Private ReadOnly mEvents As New List(Of String)
    Private mSocat As Process
    Private mLink As String

    Public Sub New()
        AddHandler mCtrl.OnSendComplete, Sub(s) Add("sent " & s)
        AddHandler mCtrl.OnWriteResponse, Sub() Add("write ok")
        AddHandler mCtrl.OnReadResponse, Sub(c, d) Add("read " & c & "=" & d)
        AddHandler mCtrl.OnResponseTimeOut, Sub(c) Add("timeout " & c)
        AddHandler mCtrl.OnErrorResponse, Sub(n, c) Add("nak " & n & " " & c)
        AddHandler mCtrl.OnReceivedFormatError, Sub() Add("format error")
        AddHandler mCtrl.OnInitErr, Sub(m) Add("init error " & m)
    End Sub

    Private Sub Add(ByVal s As String)
        SyncLock mEvents
            mEvents.Add(s)
        End SyncLock
    End Sub

    ' The events come from a BackgroundWorker's completion, which may be posted to this thread's
    ' message loop, so the wait pumps it.
    Private Function WaitEvents(ByVal count As Integer) As String()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            SyncLock mEvents
                If mEvents.Count >= count OrElse sw.ElapsedMilliseconds > 5000 Then
                    Dim r As String() = mEvents.ToArray()
                    mEvents.Clear()
                    Return r
                End If
            End SyncLock
            Thread.Sleep(5)
        Loop
    End Function

    ' Puts the device command on a pty named COM<port> and opens the control on it.
    Private Sub Connect(ByVal port As Integer, ByVal bcc As Integer, ByVal device As String)
        mLink = Path.Combine(Directory.GetCurrentDirectory(), "COM" & port)
        mSocat = PtyDevice.Start(mLink, device)
        Dim cs As New cSystemDef.COM_SETTINGS
        cs.intPortNo = port : cs.intBaudrate = 9600 : cs.intDataLen = 8 : cs.strParity = "N" : cs.intStopBit = 2
        cs.intBcc = bcc : cs.intAddr = 1 : cs.intTimeOut = 1000 : cs.intRetryInterval = 1
        mCtrl.ComSettings = cs
        mCtrl.CtrlEnabled = True
        Assert.True(mCtrl.CtrlEnabled, String.Join("|", mEvents))
    End Sub

    <Fact>
    Public Sub WrittenValueReadsBackWithBcc()
        Connect(91, 1, StandIn("TTM200"))
        Assert.Equal(1, mCtrl.SendWriteRequest(1, "SV1", "00123"))
        Assert.Equal({"sent [STX]01WSV100123[ETX](53)", "write ok"}, WaitEvents(2))
        Assert.Equal(1, mCtrl.SendReadRequest(1, "SV1"))
        Assert.Equal({"sent [STX]01RSV1[ETX](66)", "read SV1=00123"}, WaitEvents(2))
    End Sub

    ' With BCC off here and on in the device, the device waits for a BCC after the first frame,
    ' so that request times out; it takes the next frame's STX as that BCC and answers NAK 5.
    <Fact>
    Public Sub UnansweredRequestTimesOutAndWrongBccGetsNak5()
        Connect(92, 0, StandIn("TTM200"))
        mCtrl.SendReadRequest(1, "PV1")
        ' A send while PV1 waits is refused and leaves PV1's wait and its timeout alone.
        Assert.Equal(0, mCtrl.SendReadRequest(1, "SV1"))
        Assert.Equal({"sent [STX]01RPV1[ETX]", "timeout PV1"}, WaitEvents(2))
        mCtrl.SendReadRequest(1, " DP")
        Assert.Equal({"sent [STX]01R DP[ETX]", "nak 5  DP"}, WaitEvents(2))
    End Sub

    <Fact>
    Public Sub ReplyWithWrongBccIsAFormatError()
        Dim reply As String = Path.Combine(Path.GetTempPath(), "SerialTests.reply")
        File.WriteAllBytes(reply, New Byte() {2, &H30, &H31, 6, 3, 7})   ' the right BCC is 06
        Connect(93, 1, "SYSTEM:head -c1 >/dev/null; cat " & reply & "; sleep 3")
        mCtrl.SendWriteRequest(1, "SV1", "00123")
        Assert.Equal({"sent [STX]01WSV100123[ETX](53)", "format error"}, WaitEvents(2))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mCtrl.CtrlEnabled = False
        mCtrl.Dispose()
        If mSocat IsNot Nothing AndAlso Not mSocat.HasExited Then mSocat.Kill()
        If mLink IsNot Nothing Then File.Delete(mLink)
    End Sub

End Class
