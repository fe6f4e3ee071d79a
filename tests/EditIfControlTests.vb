Imports AppExe
Imports SystemDef.SystemDefWrap
Imports Xunit

' The row control of every settings page (004_AppExe uEditIfControl): numeric limits and
' clamping, the "code:text" combo rules, and the events the pages listen to.
Public Class EditIfControlTests

    ' The designers set the value before the limits; limits then clamp without throwing, and
    ' SetNumericValue returns the value shown, which the pages store back.
    <Fact>
    Public Sub NumericValueIsClampedToTheLimitsWithoutThrowing()
        Dim row As New uEditIfControl()
        row.IsNumericValue = 50D
        row.LimitParam = New cSystemDef.LIMIT_PARAM(10D, -10D, 0.1D, 1)
        Assert.Equal(10D, row.IsNumericValue)

        Assert.Equal(100D, row.SetNumericValue(1000D, New cSystemDef.LIMIT_PARAM(100D, -10D, 0.1D, 1)))
        row.IsNumericValue = -50D
        Assert.Equal(-10D, row.IsNumericValue)

        row.LimitParam = New cSystemDef.LIMIT_PARAM()
        Assert.Equal(0D, row.IsNumericValue)
    End Sub

    ' String codes match case-sensitively, numeric codes by value; no match selects nothing.
    <Fact>
    Public Sub ComboCodesFollowTheCodeTextRules()
        Dim row As New uEditIfControl()
        row.ItemType = uEditIfControl.ITEM_TYPE.CONTROL_ITEM
        row.ComboValue = New String() {"b: Exists", "O: Odd", "o: odd", " 96: 9600bps"}

        row.IsComboValueString = "o"
        Assert.Equal(2, row.IsComboSelectedIndex)
        row.IsComboValueString = "096"
        Assert.Equal(96, row.IsComboValue)
        Assert.Equal("96", row.IsComboValueString)

        row.IsComboValueString = "B"
        Assert.Equal(-1, row.IsComboSelectedIndex)
        Assert.Equal("-1", row.IsComboValueString)
        Assert.True(row.TryIsComboValueString(0, "b"))
        Assert.Equal(-1, row.IsComboSelectedIndex)
    End Sub

    ' The pages react to changes made by the operator on the editors and to changes made by code.
    <Fact>
    Public Sub EventsFireOnUserAndCodeChanges()
        Dim row As New uEditIfControl()
        row.ItemType = uEditIfControl.ITEM_TYPE.CONTROL_ITEM
        row.ComboCount = 2
        row(1) = New String() {"7:7bit", "8:8bit"}
        row.LimitParam = New cSystemDef.LIMIT_PARAM(10D, 0D, 1D, 0)
        Dim combos As New List(Of String)
        Dim values As New List(Of Decimal)
        Dim selectSender As Object = Nothing
        AddHandler row.OnComboSelectedIndexChanged,
            Sub(sender, e, intComboIndex, intSelectedIndex)
                Assert.Same(row, sender)
                combos.Add(intComboIndex & ":" & intSelectedIndex)
            End Sub
        AddHandler row.OnNumericValueChanged,
            Sub(sender, e, decValue)
                Assert.Same(row, sender)
                values.Add(decValue)
            End Sub
        AddHandler row.OnSelectCheckedChanged, Sub(sender, e) selectSender = sender

        row.cboValue2.SelectedIndex = 0
        row.IsComboValue(1) = 8
        row.nudValue.UpButton()
        row.IsNumericValue = 5D
        row.IsSelectChecked = True

        Assert.Equal(New String() {"1:0", "1:1"}, combos.ToArray())
        Assert.Equal(New Decimal() {1D, 5D}, values.ToArray())
        Assert.IsAssignableFrom(Of CheckBox)(selectSender)
    End Sub

End Class
