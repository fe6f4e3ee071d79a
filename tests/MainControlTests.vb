Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports MainControl
Imports SystemDef.SystemDefWrap
Imports Xunit

' The read/write rules of 002_MainControl: the stop-process data (StopProcDataManager), the
' checks before a write (cExceptCancelCheck) and the trend read (GetTrend against the device
' stand-in on a pseudo-terminal, as in SerialTests).
Public Class MainControlTests

    <Fact>
    Public Sub StopProcessHoldsFunctionKeysAndDIOfTheModel()
        Dim m As New StopProcDataManager(uMainControl.WORK_SIZE.Size207, cSystemDef.WORK_VER.Ver3_xxUpper, True)
        Assert.Equal({" FU", "FU2", "FU3", "FU4", "FU5", "DIF"}, m.StopCommands)
        ' The 48 mm size has one function key; a model without DI has no DIF.
        Dim m204 As New StopProcDataManager(uMainControl.WORK_SIZE.Size204, cSystemDef.WORK_VER.Ver3_10Upper, False)
        Assert.Equal({" FU"}, m204.StopCommands)
    End Sub

    <Fact>
    Public Sub VersionWithoutStepOperationHasNoStopProcess()
        Dim m As New StopProcDataManager(uMainControl.WORK_SIZE.Size205, cSystemDef.WORK_VER.Ver2_xx, True)
        Assert.Equal(0, m.Length)
        Assert.True(m.IsEndOfData())
    End Sub

    ' The stop process reads each entry, writes the initial value where the entry differs, and the
    ' reflexive pass writes back what differs from it, including a value a write request kept.
    <Fact>
    Public Sub StopProcessWalkKeepsValuesAndWritesBackOnlyChangedOnes()
        Dim m As New StopProcDataManager(uMainControl.WORK_SIZE.Size204, cSystemDef.WORK_VER.Ver3_xxUpper, True)
        Dim read As New List(Of String)
        Dim values As String() = {"00002", "00000"}
        While Not m.IsEndOfData()
            read.Add(m.GetValue())
            m.SetTempData(values(read.Count - 1))
            m.AddCounter()
        End While
        Assert.Equal({" FU", "DIF"}, read.ToArray())

        m.InitCounter()
        Assert.False(m.IsDataWithInitial())
        Assert.Equal("00000", m.InitializeData)
        m.AddCounter(1)
        Assert.True(m.IsDataWithInitial())

        m.SetTempData("DIF", "00012")
        Assert.True(m.Contains("DIF"))
        Assert.Equal("00012", m.GetTempData("DIF"))
        m.InitCounter()
        Dim back As New List(Of String)
        While Not m.IsEndOfData()
            If m.IsDataWithReflexive() Then back.Add(m.Command & "=" & m.TempData)
            m.AddCounter(1)
        End While
        Assert.Equal({" FU=00002", "DIF=00012"}, back.ToArray())
    End Sub

    Private Shared ReadOnly Cmds As String() = {"CNT", "MV1", " AT"}

    <Fact>
    Public Sub AtIsNotWrittenWithNoControl()
        Assert.False(cExceptCancelCheck.IsWriteAt(Cmds, {1, 0, 1}, {"00000", "00000", "00001"}))
        Assert.True(cExceptCancelCheck.IsWriteAt(Cmds, {1, 0, 1}, {"00001", "00000", "00001"}))
        ' Only when both are selected.
        Assert.True(cExceptCancelCheck.IsWriteAt(Cmds, {0, 0, 1}, {"00000", "00000", "00001"}))
    End Sub

    <Fact>
    Public Sub MV1IsNotWrittenWithPositionProportionalAndWarns()
        Dim strWarning As String = Nothing
        Assert.False(cExceptCancelCheck.IsWriteMV1(Cmds, {1, 1, 0}, {"00006", "00100", "00000"}, strWarning))
        Assert.Contains("MV1", strWarning)
        Assert.True(cExceptCancelCheck.IsWriteMV1(Cmds, {1, 1, 0}, {"00003", "00100", "00000"}, strWarning))
        Assert.Equal(String.Empty, strWarning)
    End Sub

    ' GetTrend reads type, version and DP of each address once, then the commands in rounds; the
    ' first finished round raises OnGetTrendInfo and the readings carry the address's DP.
    <Fact>
    Public Sub TrendRoundRaisesInfoAndStoresReadings()
        Dim link As String = Path.Combine(Directory.GetCurrentDirectory(), "COM94")
        Dim socat As Process = PtyDevice.Start(link, StandIn("TTM200"))
        Dim ctrl As New uMainControl
        Try
            Dim cs As New cSystemDef.COM_SETTINGS
            cs.intPortNo = 94 : cs.intBaudrate = 9600 : cs.intDataLen = 8 : cs.strParity = "N" : cs.intStopBit = 2
            cs.intBcc = 1 : cs.intAddr = 1 : cs.intTimeOut = 1000 : cs.intRetryInterval = 1 : cs.intMaxRetry = 2
            ctrl.CreateControl()
            ctrl.ComSettings = cs
            ctrl.WorkType = cSystemDef.WORK_TYPE.TTM200
            Dim info As cSystemDef.TrendInfo() = Nothing
            Dim err As String = Nothing
            AddHandler ctrl.OnGetTrendInfo, Sub(u) info = u
            AddHandler ctrl.OnGetTrendInfoError, Sub(s) err = s

            Assert.Equal(1, ctrl.GetTrend(1000, {1, 0, 1}, {"SV1", "", " DP"}))
            Dim sw As Stopwatch = Stopwatch.StartNew()
            While info Is Nothing AndAlso err Is Nothing AndAlso sw.ElapsedMilliseconds < 15000
                Application.DoEvents()
                Thread.Sleep(5)
            End While
            Assert.Null(err)
            Assert.NotNull(info)
            Assert.StartsWith("2", info(0).strType)
            Assert.Equal(info(0).strType, info(2).strType)
            Dim data As cSystemDef.TREND_DATA_INFO() = ctrl.GetTrendData()
            Assert.Equal(3, data.Length)
            Assert.Equal(5, data(0).strData.Length)
            Assert.Equal("", data(1).strData)
            Assert.Equal(info(0).intValDP, CInt(data(2).strData))
            Assert.Equal(1, ctrl.StopTrend())
        Finally
            ctrl.CtrlEnabled = False
            ctrl.Dispose()
            If Not socat.HasExited Then socat.Kill()
            File.Delete(link)
        End Try
    End Sub

    ' Sets a private field of the control; an enum field is given by its member's name.
    Private Shared Sub SetField(ByVal ctrl As uMainControl, ByVal name As String, ByVal value As Object)
        Dim f As Reflection.FieldInfo = GetType(uMainControl).GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        f.SetValue(ctrl, If(f.FieldType.IsEnum, [Enum].Parse(f.FieldType, CStr(value)), value))
    End Sub

    Private Shared Function Settings(ByVal intTimeOut As Integer) As cSystemDef.COM_SETTINGS
        Dim cs As New cSystemDef.COM_SETTINGS
        cs.intPortNo = 93 : cs.intTimeOut = intTimeOut : cs.intMaxRetry = 2
        Return cs
    End Function

    ' A reply the step keeps rejecting (here a model code with no size) uses up the retries and
    ' ends in a communication error instead of being asked for again and again.
    <Fact>
    Public Sub RejectedRepliesEndInCommunicationError()
        Dim ctrl As New uMainControl
        Try
            ctrl.CreateControl()
            ctrl.ComSettings = Settings(1000)
            ctrl.WorkType = cSystemDef.WORK_TYPE.TTM200
            Dim errors As Integer = 0
            AddHandler ctrl.OnCommunicationError, Sub() errors += 1
            SetField(ctrl, "mintMainStatus", "ChkState")
            SetField(ctrl, "mintLoopCount", 3)
            Dim handler As Reflection.MethodInfo = GetType(uMainControl).GetMethod("ctrlRs232c_OnReadResponse", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            For i As Integer = 1 To 3
                handler.Invoke(ctrl, New Object() {"2XX", "RPARA-"})
            Next
            Assert.Equal(1, errors)
            ' The retries still queued find no step to repeat.
            SetField(ctrl, "mintLoopCount", 0)
            Application.DoEvents()
        Finally
            ctrl.Dispose()
        End Try
    End Sub

    ' Cancelling a backup while its longer BKU timeout is set puts the user's timeout back.
    <Fact>
    Public Sub CancelledBackupRestoresTheTimeout()
        Dim ctrl As New uMainControl
        Try
            ctrl.ComSettings = Settings(2000)
            SetField(ctrl, "mudtComSet", Settings(1000))
            SetField(ctrl, "mintMainStatus", "Backup")
            ctrl.ExecCancel()
            Assert.Equal(1000, ctrl.ComSettings.intTimeOut)
        Finally
            ctrl.Dispose()
        End Try
    End Sub

End Class
