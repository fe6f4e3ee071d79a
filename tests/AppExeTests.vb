Imports AppExe
Imports SystemDef.SystemDefWrap.cSystemDef
Imports Xunit

Public Class LimitParam200Tests

    ' SLH: a temperature input keeps the table value as it is; any other input scales the table
    ' value and the step by 10^-DP.
    <Fact>
    Public Sub SlhLimitFollowsInputType()
        Dim cls As New cLimitParam200
        Dim slh As ITEM_INFO = CType(cls.GetSEt04Param()("SLH"), ITEM_INFO)
        Assert.Equal(1372D, slh.LimitParam.decMax)
        Assert.Equal(1D, slh.LimitParam.decIncriment)

        cls.ValINP = 15
        cls.ValDP = 2
        slh = CType(cls.GetSEt04Param()("SLH"), ITEM_INFO)
        Assert.Equal(299.99D, slh.LimitParam.decMax)
        Assert.Equal(0.01D, slh.LimitParam.decIncriment)
        Assert.Equal(2, slh.LimitParam.intDecimalPlaces)
    End Sub

    ' A program step whose bank input moves from a temperature input to an analog one, with no
    ' decimal places, is shifted one digit up (25 becomes 250).
    <Fact>
    Public Sub StepValueShiftsWhenBankInputTurnsAnalog()
        Dim cls As New cLimitParam200
        cls.BnkINP1 = New Integer() {0, 0, 0, 0, 0, 0, 0, 0}
        cls.ValSSx(0) = 25D
        cls.BnkINP1 = New Integer() {15, 0, 0, 0, 0, 0, 0, 0}
        Assert.Equal(250D, cls.ValSSx(0))
    End Sub

    ' Setting and then clearing a bank's decimal places gives the step its value back, also when
    ' the bank's input is analog and the common input a temperature one.
    <Fact>
    Public Sub StepValueSurvivesBankDecimalPlacesComingAndGoing()
        Dim cls As New cLimitParam200
        cls.ValDP = 1
        cls.BnkINP1 = New Integer() {15, 15, 15, 15, 15, 15, 15, 15}
        cls.ValSSx(0) = 12.3D
        cls.BnkDP = New Integer() {2, 2, 2, 2, 2, 2, 2, 2}
        Assert.Equal(1.23D, cls.ValSSx(0))
        cls.BnkDP = Nothing
        Assert.Equal(12.3D, cls.ValSSx(0))
    End Sub

    ' Offsets and the dead band may be negative for any input; a change of input keeps them
    ' (scaled) instead of raising them to 0.
    <Fact>
    Public Sub NegativeOffsetsSurviveAnInputChange()
        Dim cls As New cLimitParam200
        cls.ValCP1 = -3D
        cls.ValDB = -2D
        cls.ValINP = 15
        Assert.Equal(-30D, cls.ValCP1)
        Assert.Equal(-20D, cls.ValDB)
    End Sub

    ' The second channel's row shows its own value.
    <Fact>
    Public Sub Cm2RowShowsItsOwnValue()
        Dim cls As New cLimitParam200
        cls.ValCM1 = 1.5D
        cls.ValCM2 = 2.5D
        Assert.Equal(2.5D, CType(cls.GetSEt12Param()("CM2"), ITEM_INFO).EditValue.decParam)
    End Sub

End Class
