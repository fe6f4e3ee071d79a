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

End Class
