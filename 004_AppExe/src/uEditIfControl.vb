Imports SystemDef
Imports SystemDef.SystemDefWrap

''' <summary>設定項目１行分の編集コントロール (one setting row: select button, title, editor, unit, blind, help)</summary>
''' <remarks>
''' 値エディタは ItemType と ComboCount で切り替えます (-1:なし 0:数値 1:コンボ 2:ラベル 3:テキスト)。
''' コンボ項目は "コード:表示" 形式で、コードは最初の ':' より前をトリムした文字列です。
''' </remarks>
Public Class uEditIfControl

#Region " 列挙型 "

    ''' <summary>値エディタの種類 (ItemType)</summary>
    Public Enum ITEM_TYPE As Integer
        ''' <summary>数値入力 (numeric)</summary>
        NUMERIC_ITEM = 0
        ''' <summary>コンボ選択 (combo)</summary>
        CONTROL_ITEM = 1
    End Enum

    ''' <summary>範囲・変更メッセージの表示 (LimitMessage / ChangeMessage)</summary>
    Public Enum LIMIT_MESSAGE As Integer
        ''' <summary>表示しない (none)</summary>
        NONE = 0
        ''' <summary>値が変わったとき表示する (shown when a value is changed)</summary>
        ON_CHOOSE = 1
    End Enum

#End Region

#Region " イベント "

    ''' <summary>コンボの選択変更 (also on changes made by code)</summary>
    Public Event OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
    ''' <summary>数値・テキストの変更 (also on changes made by code)</summary>
    Public Event OnNumericValueChanged(ByVal sender As Object, ByVal e As EventArgs, ByVal decValue As Decimal)
    ''' <summary>ヘルプボタンのクリック</summary>
    Public Event OnHelpButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>行または左部ボタンのクリック</summary>
    Public Event OnUserClick(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>行の上でマウスが止まったとき</summary>
    Public Event OnUserMouseHover(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>選択チェックの変更 (sender は左部ボタンの CheckBox)</summary>
    Public Event OnSelectCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " メンバ変数 "

    ''' <summary>
    ''' ItemType values with no ITEM_TYPE member; SetLayout compares mintItemType against these to
    ''' show the label or the text box.
    ''' </summary>
    Private Const ITEM_LABEL As Integer = 2                         'ラベル表示
    Private Const ITEM_TEXT As Integer = 3                          'テキスト入力
    ''' <summary>コード数値の解釈 (current culture, no thousands separator)</summary>
    Private Const CODE_STYLE As Globalization.NumberStyles = Globalization.NumberStyles.AllowLeadingWhite Or _
        Globalization.NumberStyles.AllowTrailingWhite Or Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint

    ''' <summary>
    ''' Filled in New so that index 0 to 3 maps to cboValue1 to cboValue4; the combo event handler
    ''' finds the index by searching this array.
    ''' </summary>
    Private mcboValue() As NotWheelComboBox                         'コンボ1～4
    Private mlblUnits() As Label                                    'コンボ単位1～4
    ''' <summary>
    ''' Per-combo switches set by SetComboEnabled; SetEditEnabled ANDs each one with the key lock
    ''' and SetValueEnabled.
    ''' </summary>
    Private mblnComboEnabled() As Boolean = {True, True, True, True}
    Private mintItemType As Integer = ITEM_TYPE.NUMERIC_ITEM
    ''' <summary>
    ''' Kept between 0 and 4 by the ComboCount setter; only combos below this count are shown, and
    ''' IsComboSelectedIndex reports -1 for the rest.
    ''' </summary>
    Private mintComboCount As Integer = 1
    Private mintComboPosition As Integer = 0
    ''' <summary>
    ''' Width of the left part; value editors start two pixels to the right of it.
    ''' </summary>
    Private mintLocationButton As Integer = 160                     '左部(ボタン+タイトル)の幅
    Private mstrCaptionButton As String = "XXXX"
    ''' <summary>
    ''' Holds the last LimitParam exactly as given; nudValue receives the normalised form, so a
    ''' reversed pair such as min 10, max 0 stays reversed here while nudValue gets 0 to 10.
    ''' </summary>
    Private mudtLimitParam As cSystemDef.LIMIT_PARAM
    Private mblnControlVisible As Boolean = True
    Private mblnSelectEnabled As Boolean = True
    Private mblnSelectVisible As Boolean = True
    Private mblnBlindEnabled As Boolean = True
    Private mblnBlindVisible As Boolean = True
    Private mblnHelpVisible As Boolean = True
    Private mblnSetValueEnabled As Boolean = True
    ''' <summary>
    ''' When False, SetEditEnabled disables every editor and both check boxes regardless of the
    ''' other flags.
    ''' </summary>
    Private mblnKeyLockEnabled As Boolean = True
    Private mintSendStatus As cSystemDef.SEND_STATUS = cSystemDef.SEND_STATUS.IDLE
    Private mintLimitMessage As Integer = LIMIT_MESSAGE.NONE
    Private mintChangeMessage As Integer = LIMIT_MESSAGE.NONE

#End Region

#Region " 初期処理 "

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' The arrays must exist before SetLayout runs; until then SetLayout and the combo handler
        ' return at once, which covers events raised during InitializeComponent.
        mcboValue = New NotWheelComboBox() {cboValue1, cboValue2, cboValue3, cboValue4}
        mlblUnits = New Label() {lblUnit1, lblUnit2, lblUnit3, lblUnit4}
        ' The starting range is taken from the designer values of nudValue, so LimitParam reads
        ' back something meaningful before any caller sets it.
        mudtLimitParam = New cSystemDef.LIMIT_PARAM(nudValue.Maximum, nudValue.Minimum, nudValue.Increment, nudValue.DecimalPlaces)
        SetLayout()

    End Sub

    ''' <summary>ItemType / ComboCount / LocationButtion に従って子コントロールを配置・表示します</summary>
    Private Sub SetLayout()
        ' Resize can fire inside InitializeComponent, before the combo arrays exist.
        If mcboValue Is Nothing Then Return

        Dim intLeft As Integer = mintLocationButton + 2
        ' At least 1 so that ComboCount 0 does not divide by zero when slot widths are computed.
        Dim intCount As Integer = Math.Max(1, mintComboCount)
        Dim intWidth As Integer
        Dim intSlot As Integer
        Dim intUnit As Integer

        ' 右端から ヘルプ・ブラインド・単位 を置き、残りを値エディタに使います。
        btnHelp.Location = New Point(Me.Width - btnHelp.Width - 2, (Me.Height - btnHelp.Height) \ 2)
        ' Placed from the help button's left edge, so the help button must be positioned first;
        ' the unit label then chains off the blind box in the same way.
        chkBlind.Location = New Point(btnHelp.Left - chkBlind.Width - 2, (Me.Height - chkBlind.Height) \ 2)
        lblUnit.SetBounds(chkBlind.Left - lblUnit.Width - 2, 0, lblUnit.Width, Me.Height)
        chkSelect.Top = (Me.Height - chkSelect.Height) \ 2
        ' Title fills the space between the select box and LocationButtion, never going below
        ' width 0.
        lblTitle.SetBounds(chkSelect.Right + 2, 0, Math.Max(0, mintLocationButton - chkSelect.Right - 2), Me.Height)
        ' Editor width runs from intLeft to two pixels before the unit label, at least 20.
        ' Example: width 500 with help, blind 20 and unit 40 wide puts the unit at 414; intLeft
        ' 162 gives 414 - 2 - 162 = 250.
        intWidth = Math.Max(20, lblUnit.Left - 2 - intLeft)

        ' The numeric editor is capped at 120 and the value label at 160; the text box takes the
        ' full width.
        nudValue.SetBounds(intLeft, (Me.Height - nudValue.Height) \ 2, Math.Min(intWidth, 120), nudValue.Height)
        txtValue.SetBounds(intLeft, (Me.Height - txtValue.Height) \ 2, intWidth, txtValue.Height)
        lblValue.SetBounds(intLeft, nudValue.Top, Math.Min(intWidth, 160), nudValue.Height)
        ' Exactly one editor is shown for types 0, 2 and 3; type 1 shows combos instead, and any
        ' other value, such as -1, shows none.
        nudValue.Visible = (mintItemType = ITEM_TYPE.NUMERIC_ITEM)
        txtValue.Visible = (mintItemType = ITEM_TEXT)
        lblValue.Visible = (mintItemType = ITEM_LABEL)
        ' コンボ行の単位はコンボごとの IsUnits で表示します。
        lblUnit.Visible = (mintItemType <> ITEM_TYPE.CONTROL_ITEM)

        ' ComboPosition = 1 のとき各コンボの前に単位(IsUnits)を表示します。
        intSlot = intWidth \ intCount
        ' Each combo gets an equal slot; with ComboPosition 1 a unit label takes up to a third of
        ' it, capped at 40. Example: width 250 and two combos give slots of 125, units of 40, and
        ' combos 83 wide at x 202 and 327.
        intUnit = If(mintComboPosition = 1, Math.Min(40, intSlot \ 3), 0)
        ' All four combos are positioned on every call and visibility alone decides which appear,
        ' so changing ComboCount only needs this same pass.
        For intIdx As Integer = 0 To 3
            mlblUnits(intIdx).SetBounds(intLeft + intSlot * intIdx, 0, intUnit, Me.Height)
            mcboValue(intIdx).SetBounds(intLeft + intSlot * intIdx + intUnit, (Me.Height - mcboValue(intIdx).Height) \ 2, Math.Max(20, intSlot - intUnit - 2), mcboValue(intIdx).Height)
            mcboValue(intIdx).Visible = (mintItemType = ITEM_TYPE.CONTROL_ITEM AndAlso intIdx < mintComboCount)
            ' Unit labels appear only when ComboPosition 1 gives them a width.
            mlblUnits(intIdx).Visible = (mintItemType = ITEM_TYPE.CONTROL_ITEM AndAlso intIdx < mintComboCount AndAlso intUnit > 0)
        Next

    End Sub

    ''' <summary>キーロック・値変更可否・個別の有効状態を子コントロールへ反映します</summary>
    Private Sub SetEditEnabled()
        ' Value editing needs both the key lock released and SetValueEnabled; the select and blind
        ' boxes ignore SetValueEnabled.
        Dim blnEdit As Boolean = mblnKeyLockEnabled AndAlso mblnSetValueEnabled

        nudValue.Enabled = blnEdit
        txtValue.Enabled = blnEdit
        ' Each combo further requires its own flag from SetComboEnabled.
        For intIdx As Integer = 0 To 3
            mcboValue(intIdx).Enabled = blnEdit AndAlso mblnComboEnabled(intIdx)
        Next
        chkSelect.Enabled = mblnKeyLockEnabled AndAlso mblnSelectEnabled
        chkBlind.Enabled = mblnKeyLockEnabled AndAlso mblnBlindEnabled

    End Sub

    Private Sub uEditIfControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' All child positions depend on the control's size, so every resize re-runs the layout.
        SetLayout()
    End Sub

#End Region

#Region " コンボ項目 (code:text) "

    ''' <summary>"コード:表示" 形式の項目からコード (':' より前をトリム) を取り出します</summary>
    Private Shared Function GetItemCode(ByVal objItem As Object) As String
        ' Example: " 2 : 0.00" yields "2"; only the first colon splits, so later colons stay in
        ' the display part.
        Dim strItem As String = CStr(objItem)
        Dim intPos As Integer = strItem.IndexOf(":"c)

        ' An item without a colon is its own code after trimming.
        If intPos >= 0 Then strItem = strItem.Substring(0, intPos)
        Return strItem.Trim()
    End Function

    ''' <summary>コードの一致判定：文字列は大文字小文字を区別、数値は値で比較します</summary>
    Private Shared Function IsCodeMatch(ByVal strCode As String, ByVal strValue As String) As Boolean
        Dim decCode As Decimal
        Dim decValue As Decimal

        ' A Nothing value matches no item.
        If strValue Is Nothing Then Return False
        ' Exact ordinal text match is tried first, so non-numeric codes must match in case.
        If String.Equals(strCode, strValue.Trim(), StringComparison.Ordinal) Then Return True
        ' Otherwise both sides are compared as numbers in the current culture, so "01" and "1.0"
        ' both match "1"; with no thousands style, "9,6" parses only where the comma is the
        ' decimal separator.
        Return Decimal.TryParse(strCode, CODE_STYLE, Globalization.CultureInfo.CurrentCulture, decCode) AndAlso _
               Decimal.TryParse(strValue, CODE_STYLE, Globalization.CultureInfo.CurrentCulture, decValue) AndAlso decCode = decValue
    End Function

    ''' <summary>条件に合う最初の項目のインデックスを返します (なし:-1)</summary>
    Private Function FindItem(ByVal intIndex As Integer, ByVal fncMatch As Func(Of Object, Boolean)) As Integer
        ' Returns the first match, so with duplicate codes the earliest item wins.
        For intItem As Integer = 0 To mcboValue(intIndex).Items.Count - 1
            If fncMatch(mcboValue(intIndex).Items(intItem)) Then Return intItem
        Next
        Return -1
    End Function

    ''' <summary>コンボを選択します。範囲外は -1 (選択なし) とします</summary>
    Private Sub SelectCombo(ByVal intIndex As Integer, ByVal intSelect As Integer)
        ' Any index outside the list, or below -1, becomes -1 and clears the selection rather than
        ' throwing.
        If intSelect < -1 OrElse intSelect >= mcboValue(intIndex).Items.Count Then intSelect = -1
        mcboValue(intIndex).SelectedIndex = intSelect
    End Sub

    ''' <summary>選択中項目のコード (選択なし:"-1")</summary>
    Private Function GetSelectedCode(ByVal intIndex As Integer) As String
        ' "-1" stands for no selection, so the numeric getters read it back as -1.
        If mcboValue(intIndex).SelectedIndex < 0 Then Return "-1"
        Return GetItemCode(mcboValue(intIndex).SelectedItem)
    End Function

#End Region

#Region " プロパティ "

    ''' <summary>値エディタの種類 (-1:なし 0:数値 1:コンボ 2:ラベル 3:テキスト)</summary>
    Public Property ItemType() As Integer
        Get
            Return mintItemType
        End Get
        Set(ByVal value As Integer)
            ' Changing the type re-runs the layout so the matching editor becomes visible at once.
            mintItemType = value
            SetLayout()
        End Set
    End Property

    ''' <summary>表示するコンボの数 (0～4)</summary>
    Public Property ComboCount() As Integer
        Get
            Return mintComboCount
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range counts are clamped: 7 becomes 4 and -2 becomes 0.
            mintComboCount = Math.Max(0, Math.Min(4, value))
            SetLayout()
        End Set
    End Property

    ''' <summary>コンボの配置 (1:各コンボの前に IsUnits を表示)</summary>
    Public Property ComboPosition() As Integer
        Get
            Return mintComboPosition
        End Get
        Set(ByVal value As Integer)
            mintComboPosition = value
            SetLayout()
        End Set
    End Property

    ''' <summary>左部(ボタン+タイトル)の幅</summary>
    Public Property LocationButtion() As Integer
        Get
            Return mintLocationButton
        End Get
        Set(ByVal value As Integer)
            mintLocationButton = value
            SetLayout()
        End Set
    End Property

    ''' <summary>左部ボタンの文字列 (設定した文字列をそのまま返します)</summary>
    Public Property CaptionButton() As String
        Get
            Return mstrCaptionButton
        End Get
        Set(ByVal value As String)
            mstrCaptionButton = value
            ' The stored caption and the check box text are kept the same.
            chkSelect.Text = value
        End Set
    End Property

    ''' <summary>項目タイトル</summary>
    Public Property CaptionTitle() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

    ''' <summary>単位</summary>
    Public Property IsUnit() As String
        Get
            Return lblUnit.Text
        End Get
        Set(ByVal value As String)
            lblUnit.Text = value
        End Set
    End Property

    ''' <summary>コンボ毎の単位 (4個)</summary>
    Public Property IsUnits() As String()
        Get
            Return New String() {lblUnit1.Text, lblUnit2.Text, lblUnit3.Text, lblUnit4.Text}
        End Get
        Set(ByVal value As String())
            ' Copies at most four entries; with fewer, the remaining unit labels keep their old
            ' text, and extra entries are ignored.
            For intIdx As Integer = 0 To Math.Min(3, value.Length - 1)
                mlblUnits(intIdx).Text = value(intIdx)
            Next
        End Set
    End Property

    ''' <summary>ラベル表示の値 (ItemType 2)</summary>
    Public Property IsLabelValue() As String
        Get
            Return lblValue.Text
        End Get
        Set(ByVal value As String)
            lblValue.Text = value
        End Set
    End Property

    ''' <summary>テキスト入力の値 (ItemType 3)</summary>
    Public Property IsTextValue() As String
        Get
            Return txtValue.Text
        End Get
        Set(ByVal value As String)
            txtValue.Text = value
        End Set
    End Property

    ''' <summary>テキスト入力の最大文字数</summary>
    Public Property TextLength() As Integer
        Get
            Return txtValue.MaxLength
        End Get
        Set(ByVal value As Integer)
            txtValue.MaxLength = value
        End Set
    End Property

    ''' <summary>読込・書込の選択状態 (左部ボタン)</summary>
    Public Property IsSelectChecked() As Boolean
        Get
            Return chkSelect.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSelect.Checked = value
        End Set
    End Property

    ''' <summary>ブラインドの選択状態</summary>
    Public Property IsBlindChecked() As Boolean
        Get
            Return chkBlind.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlind.Checked = value
        End Set
    End Property

    Public Property SelectEnabled() As Boolean
        Get
            Return mblnSelectEnabled
        End Get
        Set(ByVal value As Boolean)
            mblnSelectEnabled = value
            ' Enabled state is recomputed from all flags, so one setter cannot override the key
            ' lock.
            SetEditEnabled()
        End Set
    End Property

    Public Property SelectVisible() As Boolean
        Get
            Return mblnSelectVisible
        End Get
        Set(ByVal value As Boolean)
            mblnSelectVisible = value
            ' Only the check box visibility changes; the layout is not recomputed, so the title
            ' keeps its position.
            chkSelect.Visible = value
        End Set
    End Property

    Public Property BlindEnabled() As Boolean
        Get
            Return mblnBlindEnabled
        End Get
        Set(ByVal value As Boolean)
            mblnBlindEnabled = value
            SetEditEnabled()
        End Set
    End Property

    Public Property BlindVisible() As Boolean
        Get
            Return mblnBlindVisible
        End Get
        Set(ByVal value As Boolean)
            mblnBlindVisible = value
            chkBlind.Visible = value
        End Set
    End Property

    Public Property HelpVisible() As Boolean
        Get
            Return mblnHelpVisible
        End Get
        Set(ByVal value As Boolean)
            mblnHelpVisible = value
            btnHelp.Visible = value
        End Set
    End Property

    ''' <summary>値エディタの変更可否 (False:読取専用)</summary>
    Public Property SetValueEnabled() As Boolean
        Get
            Return mblnSetValueEnabled
        End Get
        Set(ByVal value As Boolean)
            mblnSetValueEnabled = value
            SetEditEnabled()
        End Set
    End Property

    ''' <summary>キーロック (False:操作不可、True:元に戻す)</summary>
    Public WriteOnly Property KeyLockEnabled() As Boolean
        Set(ByVal value As Boolean)
            mblnKeyLockEnabled = value
            ' Unlocking restores each editor to the state the other flags allow, because
            ' SetEditEnabled recomputes everything.
            SetEditEnabled()
        End Set
    End Property

    ''' <summary>表示するかどうかの設定値 (Visible は mMain.EditIfVisebled が反映します)</summary>
    Public Property ControlVisible() As Boolean
        Get
            Return mblnControlVisible
        End Get
        Set(ByVal value As Boolean)
            ' Only stored; the row's Visible follows it when mMain.EditIfVisebled is called for
            ' the page.
            mblnControlVisible = value
        End Set
    End Property

    ''' <summary>送受信の結果 (失敗をタイトルの背景色で表示します)</summary>
    Public Property SendStatus() As cSystemDef.SEND_STATUS
        Get
            Return mintSendStatus
        End Get
        Set(ByVal value As cSystemDef.SEND_STATUS)
            mintSendStatus = value
            ' SET_NG shows red and GET_NG shows lime; every other status clears the highlight.
            Select Case value
                Case cSystemDef.SEND_STATUS.SET_NG
                    lblTitle.BackColor = Color.Red
                Case cSystemDef.SEND_STATUS.GET_NG
                    lblTitle.BackColor = Color.Lime
                Case Else
                    lblTitle.BackColor = Color.Transparent
            End Select
        End Set
    End Property

    ''' <summary>範囲外の値を丸めたときのメッセージ (LIMIT_MESSAGE)</summary>
    Public Property LimitMessage() As Integer
        Get
            Return mintLimitMessage
        End Get
        Set(ByVal value As Integer)
            ' Only stored; ShowLimitMessage reads it whenever a value is clamped.
            mintLimitMessage = value
        End Set
    End Property

    ''' <summary>変更マーク (1:タイトルを青で表示、0:解除)</summary>
    Public Property ChangeMessage() As Integer
        Get
            Return mintChangeMessage
        End Get
        Set(ByVal value As Integer)
            mintChangeMessage = value
            ' Any non-zero value marks the title; only NONE removes the colour and the tool tip.
            If value = LIMIT_MESSAGE.NONE Then
                lblTitle.ForeColor = SystemColors.ControlText
                tipMessage.SetToolTip(lblTitle, String.Empty)
            Else
                lblTitle.ForeColor = Color.Blue
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    tipMessage.SetToolTip(lblTitle, "設定が変更されました")
                Else
                    tipMessage.SetToolTip(lblTitle, "The setting has been changed")
                End If
            End If
        End Set
    End Property

#End Region

#Region " 数値 "

    ''' <summary>数値 (設定値は範囲内に丸めます。例外は出しません)</summary>
    Public Property IsNumericValue() As Decimal
        Get
            Return nudValue.Value
        End Get
        Set(ByVal value As Decimal)
            ' Rounds to the editor's decimal places, then clamps to the range. Example: with 1
            ' place and range 0 to 100, 12.345 becomes 12.3 and 150 becomes 100.
            Dim decValue As Decimal = Math.Round(value, nudValue.DecimalPlaces, MidpointRounding.AwayFromZero)

            decValue = Math.Min(Math.Max(decValue, nudValue.Minimum), nudValue.Maximum)
            ' Rounding alone also counts as a change, so 12.345 triggers the message as well as
            ' 150.
            If decValue <> value Then ShowLimitMessage(value, decValue)
            ' Assigning a different value raises ValueChanged, which passes it on as
            ' OnNumericValueChanged.
            nudValue.Value = decValue
        End Set
    End Property

    ''' <summary>数値の範囲 (最大・最小・増減・小数桁)。例外は出しません</summary>
    Public Property LimitParam() As cSystemDef.LIMIT_PARAM
        Get
            Return mudtLimitParam
        End Get
        Set(ByVal value As cSystemDef.LIMIT_PARAM)
            ' The old value is kept so a shift caused by the new range can be reported.
            Dim decBefore As Decimal = nudValue.Value

            mudtLimitParam = value
            ' DecimalPlaces is limited to 0 to 15 and the increment made positive, so bad limits
            ' do not throw.
            nudValue.DecimalPlaces = Math.Max(0, Math.Min(15, value.intDecimalPlaces))
            nudValue.Increment = Math.Abs(value.decIncriment)
            ' Min and max are ordered here, so a reversed pair still gives a valid range; nudValue
            ' pulls its Value into the new range, which the following check reports.
            nudValue.Minimum = Math.Min(value.decMin, value.decMax)
            nudValue.Maximum = Math.Max(value.decMin, value.decMax)
            If nudValue.Value <> decBefore Then ShowLimitMessage(decBefore, nudValue.Value)
        End Set
    End Property

    ''' <summary>範囲を設定してから数値を設定し、表示した値を返します</summary>
    Public Function SetNumericValue(ByVal decValue As Decimal, ByVal udtLimit As cSystemDef.LIMIT_PARAM) As Decimal
        ' The range must be set first; setting the value first would clamp it against the old
        ' range.
        LimitParam = udtLimit
        IsNumericValue = decValue
        ' Returns the value actually shown after rounding and clamping, which can differ from
        ' decValue.
        Return nudValue.Value
    End Function

    ''' <summary>数値の範囲を広げます</summary>
    Public Sub ClearNumericLimit()
        ' Only nudValue is widened; mudtLimitParam is left as it was, so LimitParam still reads
        ' back the earlier range.
        nudValue.Minimum = -999999999D
        nudValue.Maximum = 999999999D
    End Sub

    ''' <summary>値を範囲内に丸めたことを LimitMessage に従って知らせます</summary>
    Private Sub ShowLimitMessage(ByVal decBefore As Decimal, ByVal decAfter As Decimal)
        ' With LIMIT_MESSAGE.NONE a clamp happens silently; otherwise the before and after values
        ' go into the editor's tool tip.
        If mintLimitMessage = LIMIT_MESSAGE.NONE Then Return
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            tipMessage.SetToolTip(nudValue, "設定範囲外のため " & decBefore.ToString() & " を " & decAfter.ToString() & " に変更しました")
        Else
            tipMessage.SetToolTip(nudValue, decBefore.ToString() & " was out of range and has been changed to " & decAfter.ToString())
        End If
    End Sub

#End Region

#Region " コンボ "

    ''' <summary>コンボの項目一覧 (設定で置き換え、選択は解除されます。Nothing は返しません)</summary>
    Public Property ComboValue(Optional ByVal intIndex As Integer = 0) As String()
        Get
            ' An empty list gives an upper bound of -1, which makes an empty array rather than
            ' Nothing.
            Dim strItems(mcboValue(intIndex).Items.Count - 1) As String

            For intItem As Integer = 0 To strItems.Length - 1
                strItems(intItem) = CStr(mcboValue(intIndex).Items(intItem))
            Next
            Return strItems
        End Get
        Set(ByVal value As String())
            mcboValue(intIndex).BeginUpdate()
            ' Clearing drops the selection, which can raise OnComboSelectedIndexChanged with -1
            ' before the new items arrive.
            mcboValue(intIndex).Items.Clear()
            ' Nothing leaves the list empty.
            If value IsNot Nothing Then mcboValue(intIndex).Items.AddRange(value)
            mcboValue(intIndex).EndUpdate()
        End Set
    End Property

    ''' <summary>ComboValue(intIndex) と同じ (ctrl(i)(j) の形で使う既定プロパティ)</summary>
    Default Public Property Item(ByVal intIndex As Integer) As String()
        Get
            ' Lets a row be indexed directly, so ctrl(i)(j) reads the items of combo j in row i.
            Return ComboValue(intIndex)
        End Get
        Set(ByVal value As String())
            ComboValue(intIndex) = value
        End Set
    End Property

    ''' <summary>コンボ1 に項目を追加します</summary>
    Public Sub AddComboItems(ByVal ParamArray strItems() As String)
        ' Items are appended to combo 1 only, after any items already present.
        cboValue1.Items.AddRange(strItems)
    End Sub

    ''' <summary>コンボ1 の項目を消去します</summary>
    Public Sub ClearComboItems()
        cboValue1.Items.Clear()
    End Sub

    ''' <summary>各コンボの項目数 (4個)</summary>
    Public ReadOnly Property CombosItemCount() As Integer()
        Get
            Return New Integer() {cboValue1.Items.Count, cboValue2.Items.Count, cboValue3.Items.Count, cboValue4.Items.Count}
        End Get
    End Property

    ''' <summary>コンボの選択インデックス (なし・非表示のコンボは -1)</summary>
    Public Property IsComboSelectedIndex(Optional ByVal intIndex As Integer = 0) As Integer
        Get
            ' A hidden combo reports -1 even if it still holds a selection; the setter has no such
            ' check.
            If intIndex >= mintComboCount Then Return -1
            Return mcboValue(intIndex).SelectedIndex
        End Get
        Set(ByVal value As Integer)
            SelectCombo(intIndex, value)
        End Set
    End Property

    ''' <summary>選択項目のコード (数値、なし:-1)。設定はコードの値が等しい項目を選択します</summary>
    Public Property IsComboValue(Optional ByVal intIndex As Integer = 0) As Integer
        Get
            Dim decCode As Decimal

            ' CInt rounds a fractional code to the nearest even integer, so code "2.5" reads as 2.
            If Decimal.TryParse(GetSelectedCode(intIndex), CODE_STYLE, Globalization.CultureInfo.CurrentCulture, decCode) Then Return CInt(decCode)
            Return -1
        End Get
        Set(ByVal value As Integer)
            ' The integer is matched as text and as a number, so 1 selects an item coded "01" or
            ' "1.0"; with no match the selection is cleared.
            SelectCombo(intIndex, FindItem(intIndex, Function(objItem) IsCodeMatch(GetItemCode(objItem), value.ToString())))
        End Set
    End Property

    ''' <summary>選択項目のコード文字列 (なし:"-1")。設定はコードが一致する項目を選択します</summary>
    Public Property IsComboValueString(Optional ByVal intIndex As Integer = 0) As String
        Get
            Return GetSelectedCode(intIndex)
        End Get
        Set(ByVal value As String)
            SelectCombo(intIndex, FindItem(intIndex, Function(objItem) IsCodeMatch(GetItemCode(objItem), value)))
        End Set
    End Property

    ''' <summary>コンボ intIndex にコード strValue の項目があれば True (選択は変えません)</summary>
    Public Function TryIsComboValueString(ByVal intIndex As Integer, ByVal strValue As String) As Boolean
        ' Uses the same matching as IsComboValueString but leaves the selection unchanged, so
        ' callers can test a code before setting it.
        Return FindItem(intIndex, Function(objItem) IsCodeMatch(GetItemCode(objItem), strValue)) >= 0
    End Function

    ''' <summary>コンボ1 の選択項目のコードを小数として読みます (" 9,6: 9600bps"、なし:-1)</summary>
    Public Property IsComboSingleValue() As Single
        Get
            Dim sngCode As Single

            ' Parses in the current culture with no thousands style, so the result depends on the
            ' OS decimal symbol.
            If Single.TryParse(GetSelectedCode(0), CODE_STYLE, Globalization.CultureInfo.CurrentCulture, sngCode) Then Return sngCode
            Return -1
        End Get
        Set(ByVal value As Single)
            Dim sngCode As Single

            ' Matches on exact Single equality with the parsed code; a code that does not parse is
            ' skipped.
            SelectCombo(0, FindItem(0, Function(objItem) Single.TryParse(GetItemCode(objItem), CODE_STYLE, _
                                                      Globalization.CultureInfo.CurrentCulture, sngCode) AndAlso sngCode = value))
        End Set
    End Property

    ''' <summary>コンボ1 の選択項目の文字列 (なし:"-1")。設定は同じ文字列の項目を選択します</summary>
    Public Property IsComboText() As String
        Get
            If cboValue1.SelectedIndex < 0 Then Return "-1"
            Return CStr(cboValue1.SelectedItem)
        End Get
        Set(ByVal value As String)
            ' Compares the whole item text, case-sensitive and untrimmed, not just the code.
            SelectCombo(0, FindItem(0, Function(objItem) String.Equals(CStr(objItem), value)))
        End Set
    End Property

    ''' <summary>コンボ intIndex の有効・無効を設定します</summary>
    Public Sub SetComboEnabled(ByVal intIndex As Integer, ByVal blnEnabled As Boolean)
        ' intIndex must be 0 to 3, matching cboValue1 to cboValue4.
        mblnComboEnabled(intIndex) = blnEnabled
        SetEditEnabled()
    End Sub

#End Region

#Region " 子コントロールのイベント "

    Private Sub cboValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboValue1.SelectedIndexChanged, cboValue2.SelectedIndexChanged, cboValue3.SelectedIndexChanged, cboValue4.SelectedIndexChanged
        If mcboValue Is Nothing Then Return
        ' Finds which of the four combos raised the event, so one handler serves them all.
        Dim intIndex As Integer = Array.IndexOf(mcboValue, sender)
        RaiseEvent OnComboSelectedIndexChanged(Me, e, intIndex, mcboValue(intIndex).SelectedIndex)
    End Sub

    ''' <summary>
    ''' Text box edits raise the same event, carrying the numeric editor's current value.
    ''' </summary>
    Private Sub nudValue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudValue.ValueChanged, txtValue.TextChanged
        RaiseEvent OnNumericValueChanged(Me, e, nudValue.Value)
    End Sub

    Private Sub chkSelect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        ' 選択中は黄色 (ページの凡例と同じ色) で表示します。
        chkSelect.BackColor = If(chkSelect.Checked, Color.Yellow, SystemColors.Control)
        ' Visual styles must be off while checked, or the yellow background would not be drawn.
        chkSelect.UseVisualStyleBackColor = Not chkSelect.Checked
        RaiseEvent OnSelectCheckedChanged(sender, e)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        RaiseEvent OnHelpButtonClicked(Me, e)
    End Sub

    ''' <summary>
    ''' A click on the select box raises this as well as, through CheckedChanged,
    ''' OnSelectCheckedChanged; clicks on the value label are not handled here, though its hover is.
    ''' </summary>
    Private Sub uEditIfControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, chkSelect.Click, lblTitle.Click, lblUnit.Click
        RaiseEvent OnUserClick(Me, e)
    End Sub

    Private Sub uEditIfControl_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.MouseHover, chkSelect.MouseHover, lblTitle.MouseHover, lblValue.MouseHover, lblUnit.MouseHover
        RaiseEvent OnUserMouseHover(Me, e)
    End Sub

#End Region

End Class
