Imports SystemDef.SystemDefWrap
Imports Xunit

''' <summary>
''' Checks the version tiering of cSystemDef and that its string cipher round-trips.
''' </summary>
Public Class SystemDefTests

    ''' <summary>
    ''' Each pair straddles a tier edge: 2.06 and 2.07 fall in different tiers, as do 3.09 and 3.10.
    ''' </summary>
    <Theory>
    <InlineData("2.06", cSystemDef.WORK_VER.Ver2_06Under)>
    <InlineData("2.07", cSystemDef.WORK_VER.Ver2_xx)>
    <InlineData("2.99", cSystemDef.WORK_VER.Ver2_xx)>
    <InlineData("3.09", cSystemDef.WORK_VER.Ver3_xxUpper)>
    <InlineData("3.10", cSystemDef.WORK_VER.Ver3_10Upper)>
    Public Sub VersionTiers(ver As String, expected As cSystemDef.WORK_VER)
        ' Invariant culture keeps the dot a decimal separator whatever the machine's locale.
        Assert.Equal(expected, cSystemDef.CreateVerFlg(Decimal.Parse(ver, Globalization.CultureInfo.InvariantCulture)))
    End Sub

    <Fact>
    Public Sub EncryptDecryptRoundTrip()
        Dim cls As New cSystemDef
        Dim enc As String = cls.EncryptString("TTM-200 settings 123", "abcdefgh")
        Assert.NotEqual("TTM-200 settings 123", enc)
        Assert.Equal("TTM-200 settings 123", cls.DecryptString(enc, "abcdefgh"))
    End Sub

End Class
