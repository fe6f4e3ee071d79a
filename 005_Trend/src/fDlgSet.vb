Option Strict Off
Imports SystemDef.SystemDefWrap

''' <summary>
''' トレンド設定画面. Shows gTrendSetting (cycle, time span, the 16 analogue and 7 digital channels
''' with address, item, axis and colour, the Y axes and the back colours); OK stores it back.
''' </summary>
Public Class fDlgSet

    ''' <summary>
    ''' Each control array has one entry per channel, and index i matches gTrendSetting.AISet(i) or
    ''' DOSet(i). The constructor fills them and btnOK_Click reads them back by the same index.
    ''' </summary>
    Private mnudAdrAI(TREND_MAX_AIIDX) As NumericUpDown
    Private mcboItemAI(TREND_MAX_AIIDX) As ComboBox
    Private mcboAxisAI(TREND_MAX_AIIDX) As ComboBox
    Private mbtnColorAI(TREND_MAX_AIIDX) As Button
    Private mnudAdrDO(TREND_MAX_DOIDX) As NumericUpDown
    Private mcboItemDO(TREND_MAX_DOIDX) As ComboBox
    Private mbtnColorDO(TREND_MAX_DOIDX) As Button

    'アイテム一覧(機種別)
    Private mstrAIItem(,) As String = gstrAITTM200
    ''' <summary>
    ''' Each item table is indexed first by gTransToTrend.intOsLanguage and then by item index. The
    ''' item index is the combo box's SelectedIndex and the stored intSelIdx, and index 0 means no
    ''' item. The Item tables fill the combo boxes and the Name tables supply the stored titles.
    ''' </summary>
    Private mstrAIName(,) As String = gstrNameAITTM200
    Private mstrDOItem(,) As String = gstrDOTTM200
    Private mstrDOName(,) As String = gstrNameDOTTM200

    ''' <summary>
    ''' The TTM04SP tables must be swapped in before the row loops, because AddRow fills each item
    ''' combo box from mstrAIItem or mstrDOItem.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            mstrAIItem = gstrAITTM4SP
            mstrAIName = gstrNameAITTM4SP
            mstrDOItem = gstrDOTTM4SP
            mstrDOName = gstrNameDOTTM4SP
        End If

        Dim i As Integer
        ' cboXRange must get its items before its SelectedIndex is set from intXRangeIdx below. An
        ' index outside the item list throws.
        For i = 0 To gstrInterval.GetUpperBound(1)
            cboXRange.Items.Add(gstrInterval(gTransToTrend.intOsLanguage, i))
        Next

        AddHeader(grpAI)
        AddHeader(grpDO)
        ' Each row sits at y = 40 + i * 24, so channel 3 (i = 2) is at 88. The AI-only axis combo
        ' box goes at x 402, between the item box, which ends at 396, and the colour button at
        ' 478.
        For i = 0 To TREND_MAX_AIIDX
            mnudAdrAI(i) = New NumericUpDown
            mcboItemAI(i) = New ComboBox
            mcboAxisAI(i) = New ComboBox
            mbtnColorAI(i) = New Button
            AddRow(grpAI, i, mnudAdrAI(i), mcboItemAI(i), mstrAIItem, mbtnColorAI(i), gTrendSetting.AISet(i))
            mcboAxisAI(i).DropDownStyle = ComboBoxStyle.DropDownList
            mcboAxisAI(i).Items.AddRange(New Object() {"Left", "Right"})
            mcboAxisAI(i).SetBounds(402, 40 + i * 24, 70, 21)
            ' intYAxis 0 selects "Left" and 1 selects "Right". SetDisplayParameter uses the same
            ' values for the ( L ) and ( R ) suffixes.
            mcboAxisAI(i).SelectedIndex = gTrendSetting.AISet(i).intYAxis
            grpAI.Controls.Add(mcboAxisAI(i))
        Next
        For i = 0 To TREND_MAX_DOIDX
            mnudAdrDO(i) = New NumericUpDown
            mcboItemDO(i) = New ComboBox
            mbtnColorDO(i) = New Button
            AddRow(grpDO, i, mnudAdrDO(i), mcboItemDO(i), mstrDOItem, mbtnColorDO(i), gTrendSetting.DOSet(i))
        Next

        ' Setting a NumericUpDown Value outside its Minimum and Maximum throws, so the saved
        ' values must lie within each control's range.
        nudCircle.Value = gTrendSetting.intCircle
        cboXRange.SelectedIndex = gTrendSetting.intXRangeIdx
        nudLeftMin.Value = gTrendSetting.dblYLeftMin
        nudLeftMax.Value = gTrendSetting.dblYLeftMax
        nudRightMin.Value = gTrendSetting.dblYRightMin
        nudRightMax.Value = gTrendSetting.dblYRightMax
        txtLeftTitle.Text = gTrendSetting.strYLeftTitle
        txtRightTitle.Text = gTrendSetting.strYRightTitle
        btnAIBack.BackColor = gTrendSetting.objAIBackColor
        btnDOBack.BackColor = gTrendSetting.objDOBackColor
    End Sub

    Private Sub AddHeader(ByVal grp As GroupBox)
        grp.Controls.Add(New Label With {.Text = "Address", .Location = New Point(40, 18), .Size = New Size(56, 18)})
        grp.Controls.Add(New Label With {.Text = "Item", .Location = New Point(96, 18), .Size = New Size(300, 18)})
        ' Only AI rows have an axis combo box, so only grpAI gets the Axis heading.
        If grp Is grpAI Then grp.Controls.Add(New Label With {.Text = "Axis", .Location = New Point(402, 18), .Size = New Size(70, 18)})
        grp.Controls.Add(New Label With {.Text = "Colour", .Location = New Point(478, 18), .Size = New Size(50, 18)})
    End Sub

    ''' <summary>
    ''' One channel row. Address and item stay fixed while a recording runs, because the
    ''' controller polls the addresses given at the start.
    ''' </summary>
    Private Sub AddRow(ByVal grp As GroupBox, ByVal i As Integer, ByVal nudAdr As NumericUpDown, ByVal cboItem As ComboBox, _
                       ByVal strItem(,) As String, ByVal btnColor As Button, ByVal udtSet As TREND_GRAPH)
        Dim intY As Integer = 40 + i * 24
        Dim j As Integer

        grp.Controls.Add(New Label With {.Text = (i + 1).ToString(), .Location = New Point(8, intY + 3), .Size = New Size(28, 18)})
        nudAdr.SetBounds(40, intY, 50, 20)
        nudAdr.Minimum = TREND_ADRMIN
        nudAdr.Maximum = TREND_ADRMAX
        ' Minimum and Maximum are set first so that the stored address is checked against
        ' TREND_ADRMIN and TREND_ADRMAX.
        nudAdr.Value = udtSet.intAdr
        cboItem.SetBounds(96, intY, 300, 21)
        cboItem.DropDownStyle = ComboBoxStyle.DropDownList
        For j = 0 To strItem.GetUpperBound(1)
            cboItem.Items.Add(strItem(gTransToTrend.intOsLanguage, j))
        Next
        cboItem.SelectedIndex = udtSet.intSelIdx
        ' The colour button stays enabled during a recording, so only the colour can change then.
        nudAdr.Enabled = Not gTrendInfo.blnTrend
        cboItem.Enabled = Not gTrendInfo.blnTrend
        btnColor.SetBounds(478, intY, 40, 21)
        btnColor.BackColor = udtSet.objColor
        ' Channel colour buttons share this handler with btnAIBack and btnDOBack, which are wired
        ' through Handles.
        AddHandler btnColor.Click, AddressOf btnColor_Click
        grp.Controls.AddRange(New Control() {nudAdr, cboItem, btnColor})
    End Sub

    '色選択
    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAIBack.Click, btnDOBack.Click
        ' The button's BackColor both seeds the dialog and holds the choice until OK copies it
        ' into gTrendSetting. Cancelling the colour dialog leaves it unchanged.
        Dim btn As Button = DirectCast(sender, Button)
        dlgColor.Color = btn.BackColor
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btn.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Stores one channel. A changed address or item asks the trend window to clear the graph,
    ''' and the channel is shown when it gets an item.
    ''' </summary>
    Private Sub StoreChannel(ByRef udtSet As TREND_GRAPH, ByVal nudAdr As NumericUpDown, ByVal cboItem As ComboBox, _
                             ByVal btnColor As Button, ByVal strName(,) As String)
        ' blnCheck is reset only when the address or item changes, so an unchanged channel keeps
        ' its checkbox state. Changing a channel to item 0 clears blnCheck, and changing it to any
        ' other item sets blnCheck.
        If udtSet.intAdr <> CInt(nudAdr.Value) Or udtSet.intSelIdx <> cboItem.SelectedIndex Then
            gTrendInfo.blnClearGraph = True
            udtSet.blnCheck = cboItem.SelectedIndex > 0
        End If
        udtSet.intAdr = CInt(nudAdr.Value)
        udtSet.intSelIdx = cboItem.SelectedIndex
        ' The title is looked up with the index just stored, in the OS language row.
        udtSet.strTitle = strName(gTransToTrend.intOsLanguage, udtSet.intSelIdx)
        udtSet.objColor = btnColor.BackColor
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i As Integer

        ' gTrendSetting is written only here, so closing the dialog any other way leaves the
        ' settings untouched.
        gTrendSetting.intCircle = CInt(nudCircle.Value)
        gTrendSetting.intXRangeIdx = cboXRange.SelectedIndex
        gTrendSetting.dblYLeftMin = nudLeftMin.Value
        gTrendSetting.dblYLeftMax = nudLeftMax.Value
        gTrendSetting.dblYRightMin = nudRightMin.Value
        gTrendSetting.dblYRightMax = nudRightMax.Value
        gTrendSetting.strYLeftTitle = txtLeftTitle.Text
        gTrendSetting.strYRightTitle = txtRightTitle.Text
        gTrendSetting.objAIBackColor = btnAIBack.BackColor
        gTrendSetting.objDOBackColor = btnDOBack.BackColor

        For i = 0 To TREND_MAX_AIIDX
            ' The array element is passed ByRef, so StoreChannel updates AISet(i) in place.
            StoreChannel(gTrendSetting.AISet(i), mnudAdrAI(i), mcboItemAI(i), mbtnColorAI(i), mstrAIName)
            gTrendSetting.AISet(i).intYAxis = mcboAxisAI(i).SelectedIndex
            ' intType is derived after StoreChannel has stored the new intSelIdx, so it follows
            ' the newly chosen item.
            gTrendSetting.AISet(i).intType = gGetAIDataType(gTrendSetting.AISet(i).intSelIdx)
        Next
        For i = 0 To TREND_MAX_DOIDX
            StoreChannel(gTrendSetting.DOSet(i), mnudAdrDO(i), mcboItemDO(i), mbtnColorDO(i), mstrDOName)
        Next

        ' Setting DialogResult closes the modal dialog and reports OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
