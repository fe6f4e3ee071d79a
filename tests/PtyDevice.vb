Imports System.IO
Imports System.Threading

' A device on a pseudo-terminal that socat links as COM<port> in the working directory, where the
' program opens "COM" & PortNo. Mono's SerialPort.Open on it needs stubs/ptyioctl (LD_PRELOAD,
' set by scripts/test.sh).
Friend Module PtyDevice

    ' socat's address for the controller stand-in (stubs/DeviceStandIn) started as the model.
    Friend Function StandIn(ByVal model As String) As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(dir.FullName, "Main.sln"))
            dir = dir.Parent
        End While
        Return "EXEC:mono " & Path.Combine(dir.FullName, "stubs", "DeviceStandIn", "bin", "Debug", "net48", "DeviceStandIn.exe") & " " & model
    End Function

    ' Starts socat with the device on the pty link and waits until the link is there.
    Friend Function Start(ByVal link As String, ByVal device As String) As Process
        File.Delete(link)
        Dim socat As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & link & " """ & device & """") With {.UseShellExecute = False})
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not File.Exists(link) AndAlso sw.ElapsedMilliseconds < 10000
            Thread.Sleep(20)
        End While
        Return socat
    End Function

End Module
