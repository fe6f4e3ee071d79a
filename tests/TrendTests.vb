Imports System.Reflection
Imports SystemDef.SystemDefWrap
Imports Trend
Imports Xunit

''' <summary>
''' Each test starts from the module-wide globals (gTrendInfo, gTrendSetting), which the constructor
''' resets, since xUnit builds a new instance for each test.
''' </summary>
Public Class TrendTests

    Public Sub New()
        ' The globals the initializers read are set first: work type, language and the current
        ' culture's separators.
        gTransToTrend = New cSystemDef.TransToTrendInfo With {.intOsLanguage = cSystemDef.OS_LANGUAGE.ENG, .intWorkType = cSystemDef.WORK_TYPE.TTM200}
        gstrOSDecimalSymbol = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        gstrOSCsvSeparator = Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator
        InitilizeTrendPara()
        InitilizeSetting(gTrendSetting)
    End Sub

    ''' <summary>Hands one scan (23 replies: 16 AI, 7 DO) to the measuring thread's store.</summary>
    Private Shared Sub Scan(ByVal strAI0 As String, Optional ByVal intDP As Integer = 0, Optional ByVal strDO0 As String = "00000")
        ' Indexes 0 to 15 are the AI replies and 16 to 22 the DO replies, so index 16 is the first
        ' DO.
        Dim udtData(22) As cSystemDef.TREND_DATA_INFO
        udtData(0).strData = strAI0
        udtData(0).intValDP = intDP
        udtData(16).strData = strDO0
        ' Calls the private completion handler by reflection on a fresh mThreadMeasure; the tests
        ' then read only the globals.
        GetType(mThreadMeasure).GetMethod("OnTrendComplete", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New mThreadMeasure, New Object() {udtData})
    End Sub

    <Fact>
    Public Sub ScanIsScaledByDecimalPoint()
        ' With DP 2, "12345" becomes 123.45 and, as the first scan, lands at index 0.
        Scan("12345", 2)
        Assert.Equal(0, gTrendInfo.intDataIndex)
        Assert.Equal(123.45D, gTrendInfo.AIData(0).decData(0))
        ' MV1 always has one decimal place, whatever the reply says.
        gTrendSetting.AISet(0).intSelIdx = TREND_IDX_MV1
        ' The reply "0500" with DP 3 is stored as 50, i.e. read with one decimal place, at index
        ' 1.
        Scan("0500", 3)
        Assert.Equal(50D, gTrendInfo.AIData(0).decData(1))
    End Sub

    <Fact>
    Public Sub RingBufferWrapsAt60000()
        ' Putting the write index at TREND_MAX_DATA makes the next scan wrap to index 0, set the
        ' over-max flag and count one overflow.
        gTrendInfo.intDataIndex = TREND_MAX_DATA
        Scan("7")
        Assert.Equal(0, gTrendInfo.intDataIndex)
        Assert.True(gTrendInfo.blnDataOverMax)
        Assert.Equal(1, gTrendInfo.intDataOverCount)
        Assert.Equal(7D, gTrendInfo.AIData(0).decData(0))
    End Sub

    <Theory>
    <InlineData("HHHHH", 99999)>
    <InlineData("LLLLL", -99999)>
    <InlineData("     ", 1000002)>
    <InlineData(" ----", 1000002)>
    <InlineData("ERR", 1000003)>
    Public Sub SpecialRepliesAreStoredAsMarkers(ByVal strReply As String, ByVal intExpected As Integer)
        ' Out-of-range, blank or dashed, and error replies are stored as the fixed values in the
        ' cases rather than parsed.
        Scan(strReply)
        Assert.Equal(CDec(intExpected), gTrendInfo.AIData(0).decData(0))
    End Sub

    <Fact>
    Public Sub UncheckedChannelStoresNoData()
        gTrendSetting.AISet(0).blnCheck = False
        Scan("100")
        Assert.Equal(TREND_NODATA, gTrendInfo.AIData(0).decData(0))
    End Sub

    <Theory>
    <InlineData(TREND_IDX_OUT1, "00101", 1)>
    <InlineData(TREND_IDX_OUT2, "00101", 0)>
    <InlineData(TREND_IDX_DI4, "01000", 1)>
    <InlineData(TREND_IDX_AT, "00001", 1)>
    <InlineData(TREND_IDX_OUT1, "0101", 1000002)>
    Public Sub DigitalReplyPicksItsBit(ByVal intSel As Integer, ByVal strReply As String, ByVal intExpected As Integer)
        ' For "00101", OUT1 reads 1 and OUT2 reads 0; a four-character reply gives 1000002, as a
        ' blank reply does.
        gTrendSetting.DOSet(0).intSelIdx = intSel
        Scan("1", 0, strReply)
        Assert.Equal(CDec(intExpected), gTrendInfo.DOData(0).decData(0))
    End Sub

    <Theory>
    <InlineData(cSystemDef.WORK_TYPE.TTM200)>
    <InlineData(cSystemDef.WORK_TYPE.TTM04SP)>
    Public Sub SavedRecordingLoadsBack(ByVal work As cSystemDef.WORK_TYPE)
        gTransToTrend.intWorkType = work
        ' Two scans: 2500 at DP 1 is 250, and HHHHH is the over marker, which the load must give
        ' back as TREND_OVER.
        Scan("2500", 1, "00001")
        Scan("HHHHH", 0, "00000")
        gTrendInfo.AIData(0).strType = "K"
        gTrendInfo.AIData(0).intchValDP = 1
        Dim strFile As String = IO.Path.GetTempPath() & "trendtest\rec.CSV"
        Assert.Equal(1, TrendData_SaveFile(strFile))

        ' The data are cleared so that only the load can restore the two points and the channel's
        ' title, type and DP.
        InitilizeData()
        Assert.Equal(1, TrendData_LoadFile(strFile))
        Assert.Equal(1, gTrendInfo.intDataIndex)
        Assert.Equal(250D, gTrendInfo.AIData(0).decData(0))
        Assert.Equal(TREND_OVER, gTrendInfo.AIData(0).decData(1))
        Assert.Equal(1D, gTrendInfo.DOData(0).decData(0))
        Assert.Equal(0D, gTrendInfo.DOData(0).decData(1))
        Assert.Equal("PV1", gTrendSetting.AISet(0).strTitle)
        Assert.Equal("K", gTrendInfo.AIData(0).strType)
        Assert.Equal(1, gTrendInfo.AIData(0).intchValDP)
    End Sub

    ' A file with a broken data row is refused (its message box is closed) and the channel
    ' settings stay as they were.
    <Fact>
    Public Sub BrokenFileKeepsTheCurrentSettings()
        Scan("2500", 1)
        Dim intSel As Integer = gTrendSetting.AISet(0).intSelIdx
        ' The file is saved with MV1 selected and the selection is then put back, so a load that
        ' applied the file would show as a changed selection.
        gTrendSetting.AISet(0).intSelIdx = TREND_IDX_MV1
        Dim strFile As String = IO.Path.GetTempPath() & "trendtest\broken.CSV"
        Assert.Equal(1, TrendData_SaveFile(strFile))
        gTrendSetting.AISet(0).intSelIdx = intSel
        Dim lines As String() = IO.File.ReadAllLines(strFile)
        lines(lines.Length - 1) = "1,broken"
        IO.File.WriteAllLines(strFile, lines)

        ' The failing load shows a message box; the timer closes every open form every 30 ms so
        ' the call returns.
        Using t As New System.Windows.Forms.Timer With {.Interval = 30, .Enabled = True}
            AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).ToList().ForEach(Sub(f) f.Close())
            Assert.Equal(0, TrendData_LoadFile(strFile))
        End Using
        Assert.Equal(intSel, gTrendSetting.AISet(0).intSelIdx)
    End Sub

    <Fact>
    Public Sub SettingsDialogStoresOnOK()
        Using dlg As New fDlgSet
            dlg.nudCircle.Value = 5
            dlg.nudLeftMax.Value = 500
            ' The OK handler is invoked directly, without showing the dialog, and is expected to
            ' copy the controls into gTrendSetting.
            GetType(fDlgSet).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, New Object() {Nothing, EventArgs.Empty})
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
        End Using
        Assert.Equal(5, gTrendSetting.intCircle)
        Assert.Equal(500D, gTrendSetting.dblYLeftMax)
    End Sub

End Class
