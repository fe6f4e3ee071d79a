Imports System.IO
Imports AppExe
Imports SystemDef.SystemDefWrap.cSystemDef
Imports Xunit

Public Class AutoTests

    ' Raw polling replies are scaled: PV and SV by DP, MV by one decimal place; other text as is.
    <Fact>
    Public Sub ValuesAreScaledByDecimalPoint()
        Assert.Equal("25.0", fDlgAuto.ScaleValue("00250", 1))
        Assert.Equal("250", fDlgAuto.ScaleValue("00250", 0))
        Assert.Equal("-1.25", fDlgAuto.ScaleValue("-0125", 2))
        Assert.Equal("HHHHH", fDlgAuto.ScaleValue("HHHHH", 1))
    End Sub

    ' AddLog writes the header (with the unit of ValCF) when the file is new, then one line per
    ' sample.
    <Fact>
    Public Sub LogHasHeaderOnceThenOneLinePerSample()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "AutoTests" & Guid.NewGuid().ToString("N"))
        Dim intLang As OS_LANGUAGE = gintOsLanguage
        Try
            gintOsLanguage = OS_LANGUAGE.ENG
            Dim cls As New cFile
            ' AddLog finds the folder by the last backslash.
            cls.LogFile = strDir & "\Log.csv"
            cls.ValCF = 1

            Assert.Equal(1, cls.AddLog(fDlgAuto.CreateLogLine(New DateTime(2024, 1, 2, 3, 4, 5),
                                                              "25.0", "30.0", "50.0", "50.0")))
            Assert.Equal(1, cls.AddLog(fDlgAuto.CreateLogLine(New DateTime(2024, 1, 2, 3, 4, 6),
                                                              "26.1", "30.0", "39.0", "61.0")))

            Dim strLines() As String = File.ReadAllLines(cls.LogFile, System.Text.Encoding.GetEncoding(932))
            Assert.Equal(New String() {"Date Time,PV,SV,MV1,MV2,1:'F",
                                       "2024/01/02 03:04:05,25.0,30.0,50.0,50.0",
                                       "2024/01/02 03:04:06,26.1,30.0,39.0,61.0"}, strLines)
        Finally
            gintOsLanguage = intLang
            If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        End Try
    End Sub

End Class
