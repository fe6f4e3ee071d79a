' Provides a settings panel for eight device parameters, each keyed by a command code and shown in
' a uEditIfControl whose position in mctrlValue matches the IDX_ constants and the order of
' mstrCommand and mstrCaption. The constructor builds and wires the controls, and InitDisplay then
' loads default values and limits, so the CtrlMain and ClsLimitParam setters must be called before
' InitDisplay and before device data arrives. Received data goes in through ParamReceivedComplete,
' and the caller reads values back through the default GetValue property and through SelectState
' and BlindState. Combo changes for input type, decimal point and unit are pushed into the shared
' cLimitParam04SP, and its change events adjust the PV compensation zero field.
Imports SystemDef.SystemDefWrap

Public Class fWnd04SpSEt01

    ''' <summary>
    ''' Each index addresses the same item in mstrCommand, mstrCaption, the second dimension of
    ''' mstrTitle and mstrUnit, and mctrlValue.
    ''' </summary>
    Private Const IDX_INP As Integer = 0
    Private Const IDX_PVG As Integer = 1
    Private Const IDX_PVS As Integer = 2
    Private Const IDX_PDF As Integer = 3
    Private Const IDX__DP As Integer = 4
    Private Const IDX__FU As Integer = 5
    Private Const IDX_LOC As Integer = 6
    Private Const IDX__CF As Integer = 7

    ''' <summary>
    ''' Command codes used to match device data and error events to a field; Array.IndexOf over this
    ''' array turns a code back into an IDX_ index.
    ''' </summary>
    Private mstrCommand() As String = _
        {"INP", "PVG", "PVS", "PDF", " DP", " FU", "LOC", " CF"}

    ''' <summary>
    ''' Button captions shown on each field, also used by the menu events to find a field through
    ''' Array.IndexOf.
    ''' </summary>
    Private mstrCaption() As String = _
        {"InP", "PvG", "PvS", "PdF", " dP", " FU", "LoC", "C/F"}

    ''' <summary>
    ''' The first dimension is chosen by gintOsLanguage and the second by the IDX_ constant.
    ''' </summary>
    Private mstrTitle(,) As String = New String(,) _
    {{"入力種類設定", "PV補正ゲイン設定", "PV補正点設定", "入力フィルタ設定", "小数点位置", "ファンクションキー機能設定", _
    "キーロック設定", "温度単位設定"}, _
    {"Input input type", "PV compensation gain", "PV compensation zero", "PV filter", "Decimal point position", "Function key", _
    "Key lock", "°C/°F switchover"}}

    ''' <summary>
    ''' Unit strings indexed like mstrTitle; an empty entry means the field shows no unit.
    ''' </summary>
    Private mstrUnit(,) As String = New String(,) _
    {{String.Empty, "倍", "℃", "秒", String.Empty, String.Empty, String.Empty, String.Empty}, _
    {String.Empty, "times", "C", "sec", String.Empty, String.Empty, String.Empty, String.Empty}}

    Private mctrlValue() As uEditIfControl
    Private WithEvents mctrlMain As MainControl.uMainControl
    Private WithEvents mclsLimitParam As cLimitParam04SP
    Private WithEvents mfrmMdiMain As fMdiMain

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        InitControl()


    End Sub

    ''' <summary>
    ''' Binds the designer controls ctrlValue00 to ctrlValue07 to the field array and wires every
    ''' event handler, which is why it must run before any event can reach the array.
    ''' </summary>
    Private Sub InitControl()
        Dim clsSystemDef As New cSystemDef

        ' ReDim with an upper bound of 7 gives eight slots, 0 to 7, one for each IDX_ constant.
        ReDim mctrlValue(7)

        mctrlValue(IDX_INP) = ctrlValue00
        mctrlValue(IDX_INP).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX_INP))
        ' Input type, decimal point and unit (IDX__CF) start checked with their select boxes
        ' locked, and the select-all handler keeps them checked.
        mctrlValue(IDX_INP).SelectEnabled = False
        mctrlValue(IDX_INP).IsSelectChecked = True
        mctrlValue(IDX_PVG) = ctrlValue01
        mctrlValue(IDX_PVG).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PVG))
        mctrlValue(IDX_PVS) = ctrlValue02
        mctrlValue(IDX_PVS).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PVS))
        mctrlValue(IDX_PDF) = ctrlValue03
        mctrlValue(IDX_PDF).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PDF))
        mctrlValue(IDX__DP) = ctrlValue04
        mctrlValue(IDX__DP).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX__DP))
        mctrlValue(IDX__DP).SelectEnabled = False
        mctrlValue(IDX__DP).IsSelectChecked = True
        mctrlValue(IDX__FU) = ctrlValue05
        mctrlValue(IDX__FU).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX__FU))
        mctrlValue(IDX_LOC) = ctrlValue06
        mctrlValue(IDX_LOC).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX_LOC))
        mctrlValue(IDX__CF) = ctrlValue07
        mctrlValue(IDX__CF).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, IDX__CF))

        mctrlValue(IDX__CF).SelectEnabled = False
        mctrlValue(IDX__CF).IsSelectChecked = True
        ' Every field gets its button caption and the same four handlers; the handlers tell fields
        ' apart by the sender's name.
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).CaptionButton = mstrCaption(i)
            AddHandler mctrlValue(i).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(i).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(i).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        SetComboItem()

        'Publicインスタンスを設定する
        mfrmMdiMain = gfrmMdiMain

    End Sub


    ''' <summary>
    ''' Fills the combo lists for the five combo fields. Each entry starts with its code before the
    ''' colon, and the Japanese or English text is chosen from gintOsLanguage.
    ''' </summary>
    Private Sub SetComboItem()
        Dim strItemsAlt As String()
        Dim clsSystemDef As New cSystemDef

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strItemsAlt = New String(8) {"00:K熱電対", "01:J熱電対", "02:R熱電対", "03:T熱電対", "04:N熱電対", "05:S熱電対", "06:B熱電対", "10:Pt100", "11:JPt100"}
        Else
            strItemsAlt = New String(8) {"00:K thermocouple", "01:J thermocouple", "02:R thermocouple", "03:T thermocouple", "04:N thermocouple", "05:S thermocouple", "06:B thermocouple", "10:Pt100", "11:JPt100"}
        End If
        mctrlValue(IDX_INP).ComboValue = strItemsAlt
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strItemsAlt = New String(1) {"0:0   小数点無し", "1:0.0 小数点有り"}
        Else
            strItemsAlt = New String(1) {"0:0", "1:0.0"}
        End If
        mctrlValue(IDX__DP).ComboValue = strItemsAlt
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strItemsAlt = New String(4) {"0:機能無し", "1:桁移動", "2:制御実行/制御停止", "3:AT起動/AT停止", "4:ﾀｲﾏｽﾀｰﾄ/ﾀｲﾏｽﾄｯﾌﾟ"}
        Else
            strItemsAlt = New String(4) {"0: No function", "1: Digit move", "2: Control start/control stop", "3: AT start/AT stop", "4: Timer start/Timer stop"}
        End If
        ' Only the function key and key lock lists go through ConvNarrow.
        mctrlValue(IDX__FU).ComboValue = clsSystemDef.ConvNarrow(strItemsAlt)
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strItemsAlt = New String(3) {"0:ロックOFF", "1:全ロック", "2:運転モードロック", "3:運転モード以外ロック"}
        Else
            strItemsAlt = New String(3) {"0: OFF", "1: all lock", "2: Run mode lock", "3: All lock except run mode"}
        End If
        mctrlValue(IDX_LOC).ComboValue = clsSystemDef.ConvNarrow(strItemsAlt)
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' The Japanese unit list takes its labels from gstrUnitCF, the same array the PV
            ' compensation zero unit reads in mclsLimitParam_OnValCFChanged.
            strItemsAlt = New String(1) {"0:" & gstrUnitCF(0), _
                                         "1:" & gstrUnitCF(1)}
        Else
            strItemsAlt = New String(1) {"0: Celsius", _
                                         "1: Fahrenheit"}
        End If
        mctrlValue(IDX__CF)(0) = strItemsAlt

    End Sub

    ''' <summary>
    ''' Puts every field back to its default value and loads numeric limits from mclsLimitParam, so
    ''' ClsLimitParam must be set first.
    ''' </summary>
    Public Sub InitDisplay()
        Dim clsSystemDef As New cSystemDef
        Dim typLimitParam As cSystemDef.LIMIT_PARAM

        ' The limit message state is cleared before the values change and set again at the end, so
        ' the defaults are written while the messages are cleared.
        clsSystemDef.SetLimitMessageState(mctrlValue, cSystemDef.LIMIT_MODE.LIMIT_CLEAR)

        mctrlValue(IDX_INP).IsComboSelectedIndex = 0

        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PVG))
        mctrlValue(IDX_PVG).LimitParam = typLimitParam
        ' PV compensation gain defaults to 1, zero to 0.0, and the filter to 1, each with the unit
        ' for the current language.
        mctrlValue(IDX_PVG).IsNumericValue = 1
        mctrlValue(IDX_PVG).IsUnit = mstrUnit(gintOsLanguage, IDX_PVG)

        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PVS))
        mctrlValue(IDX_PVS).LimitParam = typLimitParam
        mctrlValue(IDX_PVS).IsNumericValue = 0.0
        mctrlValue(IDX_PVS).IsUnit = mstrUnit(gintOsLanguage, IDX_PVS)

        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PDF))
        mctrlValue(IDX_PDF).LimitParam = typLimitParam
        mctrlValue(IDX_PDF).IsNumericValue = 1
        mctrlValue(IDX_PDF).IsUnit = mstrUnit(gintOsLanguage, IDX_PDF)

        mctrlValue(IDX__DP).IsComboSelectedIndex = 0
        mctrlValue(IDX__FU).IsComboSelectedIndex = 0
        mctrlValue(IDX_LOC).IsComboSelectedIndex = 0
        mctrlValue(IDX__CF).IsComboSelectedIndex = 0

        ' Each flag is set True and then False, so the final False assignment always follows a
        ' True value and both flags end False.
        ctrlFunction.btnAllBlindChange = True
        ctrlFunction.btnAllSelectChange = True
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

        clsSystemDef.SetLimitMessageState(mctrlValue, cSystemDef.LIMIT_MODE.LIMIT_SET)

    End Sub

    ''' <summary>
    ''' The main control supplies the command index lookup and raises the get and set error events
    ''' handled below.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            mctrlMain = value
        End Set
    End Property

    ''' <summary>
    ''' The shared limit holder is read for limits and for the decimal point and input values, and
    ''' it also raises the value change events handled below.
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam04SP
        Set(ByVal value As cLimitParam04SP)
            mclsLimitParam = value
        End Set
    End Property

    Public ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property

    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' When the form is disabled, every field's SendStatus is reset to IDLE. grpBase is disabled
    ''' while the child controls change and is always enabled again at the end, whatever the value
    ''' passed in.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal blnEnabled As Boolean)
            grpBase.Enabled = False

            For i As Integer = 0 To mctrlValue.Length - 1
                If blnEnabled = False Then
                    'フォームをDisableにする時、SendStatusをクリアする
                    mctrlValue(i).SendStatus = cSystemDef.SEND_STATUS.IDLE
                End If
            Next

            ctrlBlind.Enabled = blnEnabled
            ctrlFunction.Enabled = blnEnabled

            grpBase.Enabled = True
        End Set
    End Property

    Public Function SetSelectAll() As Integer
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next

    End Function

    ''' <summary>
    ''' Keeps the child controls' enabled state and the send status reset in step with the form's
    ''' own Enabled changes.
    ''' </summary>
    Private Sub fWnd04SpSEt01_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) _
     Handles Me.EnabledChanged
        ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd04SpSEt01_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) _
     Handles Me.FormClosed

    End Sub

    Private Sub fWnd04SpSEt01_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) _
     Handles Me.FormClosing

    End Sub

    Private Sub fWnd04SpSEt01_Load(ByVal sender As Object, ByVal e As EventArgs) _
     Handles Me.Load

        Me.Text = grpBase.Text

        ' This set number is compared with the caption in
        ' mfrmMdiMain_OnMenuSelectAllStatusChanged, so only events carrying "1" reach this form.
        ctrlBlind.SetNo = CStr(1)

    End Sub

    Private Sub fWnd04SpSEt01_Resize(ByVal sender As Object, ByVal e As EventArgs) _
     Handles Me.Resize

    End Sub

    Private Sub fWnd04SpSEt01_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) _
     Handles Me.SizeChanged

        ' Any size change forces the form back to maximized.
        Me.WindowState = FormWindowState.Maximized

    End Sub

    '全てのブラインドを設定する
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) _
     Handles ctrlFunction.OnAllBlindFunction_Click
        Dim i As Integer

        ' Only visible fields take the new blind state; hidden fields keep theirs, and ctrlBlind
        ' is always updated as well.
        For i = 0 To mctrlValue.Length - 1
            If mctrlValue(i).ControlVisible = True Then
                mctrlValue(i).IsBlindChecked = blnChecked
            End If
        Next

        ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    '全てのSelectボタンを設定する
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) _
     Handles ctrlFunction.OnAllSelectFunction_Click
        Dim i As Integer

        ' The Nothing check covers a call before InitControl has filled the array.
        If Not mctrlValue Is Nothing Then
            For i = 0 To mctrlValue.Length - 1
                Select Case i
                    Case IDX_INP
                        '必須通信のため、常に選択状態
                        mctrlValue(i).IsSelectChecked = True
                    Case IDX__DP
                        '必須通信のため、常に選択状態
                        mctrlValue(i).IsSelectChecked = True
                    Case IDX__CF
                        'read/write通信が決定したため、常に選択状態
                        mctrlValue(i).IsSelectChecked = True
                    ' Other visible fields follow the new state only if their select box is
                    ' enabled; otherwise they are unchecked. Hidden fields are left unchanged.
                    Case Else
                        If mctrlValue(i).ControlVisible = True Then
                            If mctrlValue(i).SelectEnabled = True Then
                                mctrlValue(i).IsSelectChecked = blnChecked
                            Else
                                mctrlValue(i).IsSelectChecked = False
                            End If
                        End If
                End Select
            Next
        End If

    End Sub

    ''' <summary>
    ''' Maps the failed command to its field and marks it GET_NG; commands not found in mstrCommand
    ''' are ignored.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) _
     Handles mctrlMain.OnGetParamError
        Dim intIdx As Integer

        intIdx = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = cSystemDef.SEND_STATUS.GET_NG
        End If

    End Sub

    ''' <summary>
    ''' Same lookup as the get error, marking the field SET_NG.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) _
     Handles mctrlMain.OnSetParamError
        Dim intIdx As Integer

        intIdx = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = cSystemDef.SEND_STATUS.SET_NG
        End If

    End Sub

    ''' <summary>
    ''' Loads received values into every selected field. strData, intBlind and intExec are indexed
    ''' by the position mctrlMain.IsSendCommandIndex gives for each command. A field whose select
    ''' box is unchecked is skipped and keeps its current value.
    ''' </summary>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, _
                                     ByVal intExec() As Integer)
        Dim clsSystemDef As New cSystemDef
        Dim intIndex As Integer
        Dim strParamValue As String
        Dim strCaption As String

        ' Any failure, such as text that CInt cannot convert, stops the update at that point and
        ' shows a message; fields already updated keep their new values.
        Try

            If mctrlValue(IDX_INP).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_INP))
                mclsLimitParam.ValINP = CInt(strData(intIndex))
                mctrlValue(IDX_INP).IsComboValue(0) = mclsLimitParam.ValINP
                mctrlValue(IDX_INP).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
            End If

            ' The decimal point is read before PV compensation zero because that field's decimal
            ' places and scaling use mclsLimitParam.ValDP.
            If mctrlValue(IDX__DP).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__DP))
                mclsLimitParam.ValDP = CInt(strData(intIndex))
                mctrlValue(IDX__DP).IsComboValue = mclsLimitParam.ValDP
                mctrlValue(IDX__DP).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
            End If

            If mctrlValue(IDX_PVG).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PVG))
                CType(mctrlValue(IDX_PVG).nudValue, NumericUpDown).Maximum = 2
                CType(mctrlValue(IDX_PVG).nudValue, NumericUpDown).Minimum = 0.5
                CType(mctrlValue(IDX_PVG).nudValue, NumericUpDown).Increment = 0.01
                CType(mctrlValue(IDX_PVG).nudValue, NumericUpDown).DecimalPlaces = 2
                ' The raw value is in hundredths: "150" gives 1.50, within the 0.5 to 2 range set
                ' above.
                mctrlValue(IDX_PVG).IsNumericValue = CDec(CDec(strData(intIndex)) * 0.01)
                mctrlValue(IDX_PVG).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
                ' A set exec flag clears the field's select box, and a clear flag checks it. Input
                ' type, decimal point and unit do not do this and stay selected.
                mctrlValue(IDX_PVG).IsSelectChecked = Not clsSystemDef.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_PVS).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PVS))
                Dim tlpLimitParam As cSystemDef.LIMIT_PARAM = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PVS))
                CType(mctrlValue(IDX_PVS).nudValue, NumericUpDown).Maximum = tlpLimitParam.decMax
                CType(mctrlValue(IDX_PVS).nudValue, NumericUpDown).Minimum = tlpLimitParam.decMin
                CType(mctrlValue(IDX_PVS).nudValue, NumericUpDown).Increment = tlpLimitParam.decIncriment
                CType(mctrlValue(IDX_PVS).nudValue, NumericUpDown).DecimalPlaces = mclsLimitParam.ValDP
                ' The raw integer is scaled by ValDP: "-123" with ValDP 1 gives -123 × 10^-1 =
                ' -12.3, and with ValDP 0 it stays -123.
                mctrlValue(IDX_PVS).IsNumericValue = CDec(CInt(strData(intIndex)) * Math.Pow(10, -mclsLimitParam.ValDP))
                mctrlValue(IDX_PVS).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_PVS).IsSelectChecked = Not clsSystemDef.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_PDF).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PDF))
                CType(mctrlValue(IDX_PDF).nudValue, NumericUpDown).Maximum = 99
                CType(mctrlValue(IDX_PDF).nudValue, NumericUpDown).Minimum = 0
                CType(mctrlValue(IDX_PDF).nudValue, NumericUpDown).Increment = 1
                mctrlValue(IDX_PDF).IsNumericValue = CDec(CInt(strData(intIndex)))
                mctrlValue(IDX_PDF).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_PDF).IsSelectChecked = Not clsSystemDef.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX__FU).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__FU))
                mctrlValue(IDX__FU).IsComboValue(0) = CInt(strData(intIndex))
                mctrlValue(IDX__FU).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX__FU).IsSelectChecked = Not clsSystemDef.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_LOC).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_LOC))
                mctrlValue(IDX_LOC).IsComboValue(0) = CInt(strData(intIndex))
                mctrlValue(IDX_LOC).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_LOC).IsSelectChecked = Not clsSystemDef.ConvBoolean(intExec(intIndex))
            End If

            ' The unit value is loaded, but its select box is not changed from the exec flag.
            If mctrlValue(IDX__CF).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__CF))
                mctrlValue(IDX__CF).IsComboValue(0) = CInt(strData(intIndex))
                mctrlValue(IDX__CF).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
            End If

            ' The overall blind state comes from the entry for command "001" and goes to
            ' ctrlBlind.
            intIndex = mctrlMain.IsSendCommandIndex("001")
            ctrlBlind.IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))

        Catch ex As Exception

            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strParamValue = "設定データが不正です。" & vbCrLf & _
                                "表示の更新ができません。" & vbCrLf & _
                                 ex.Message & vbCrLf & _
                                Me.Name
                strCaption = "表示更新エラー"
            Else

                strParamValue = "Configured data is incorrect. " & vbCrLf & _
                                "Unable to update display." & vbCrLf & _
                                ex.Message & vbCrLf & _
                                Me.Name
                strCaption = "Display update error"

            End If

            MessageBox.Show(strParamValue, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' As the default property, form(cmd) returns the field's value as a device string, using the
    ''' inverse of the scaling in ParamReceivedComplete. An unknown command returns an empty string.
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intVal As Integer
            Dim intIdx As Integer
            Dim strParamValue As String

            intIdx = Array.IndexOf(mstrCommand, strCmd)
            Select Case intIdx
                Case IDX_INP
                    strParamValue = Format(mctrlValue(intIdx).IsComboValue, "00000")
                Case IDX_PVG
                    ' Gain is sent in hundredths: 1.50 × 100 = 150, formatted "00150".
                    strParamValue = Format(CDbl(mctrlValue(intIdx).IsNumericValue) * 100, "00000")
                Case IDX_PVS
                    ' Zero is scaled up by ValDP: -12.3 with ValDP 1 gives -123, and the shorter
                    ' "0000" pattern for negatives gives "-0123", so both signs come out five
                    ' characters long.
                    intVal = CInt(mctrlValue(intIdx).IsNumericValue * Math.Pow(10, mclsLimitParam.ValDP))
                    If intVal >= 0 Then
                        strParamValue = Format(intVal, "00000")
                    Else
                        strParamValue = Format(intVal, "0000")
                    End If
                Case IDX_PDF
                    strParamValue = Format(mctrlValue(intIdx).IsNumericValue, "00000")
                Case IDX__DP
                    strParamValue = Format(mctrlValue(intIdx).IsComboValue, "00000")
                Case IDX__FU
                    strParamValue = Format(mctrlValue(intIdx).IsComboValue, "00000")
                Case IDX_LOC
                    strParamValue = Format(mctrlValue(intIdx).IsComboValue, "00000")
                Case IDX__CF
                    strParamValue = Format(mctrlValue(intIdx).IsComboValue, "00000")
                Case Else
                    strParamValue = String.Empty
            End Select

            Return strParamValue

        End Get
    End Property

    ''' <summary>
    ''' Returns 1 when the command's select box is checked and 0 otherwise.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer

            intIdx = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIdx).IsSelectChecked = True Then
                Return 1
            End If

            Return 0

        End Get
    End Property

    ''' <summary>
    ''' The mapping is inverted here: a checked blind box returns 0 and an unchecked one returns 1.
    ''' </summary>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer

            intIdx = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIdx).IsBlindChecked = True Then
                Return 0
            End If

            Return 1

        End Get
    End Property

    ''' <summary>
    ''' The help page comes from the last two characters of the sender's name plus 2. For example,
    ''' ctrlValue03 opens page 5 of gstrHelpFile.
    ''' </summary>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim strCtrlName As String
        Dim intContorlNo As Integer
        Dim intPageNo As Integer

        strCtrlName = CType(sender, uEditIfControl).Name
        intContorlNo = CInt(strCtrlName.Substring(strCtrlName.Length - 2, 2))
        intPageNo = 2

        With New cPdfReader
            .FileName = gstrHelpFile
            .PageNo = intContorlNo + intPageNo
            .ShowPdfReader()
        End With

    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Any user click in a field moves focus to the panel.
        Me.pnlEditIf.Focus()

    End Sub

    ''' <summary>
    ''' A key lock value of 1 turns KeyLockEnabled off on every field and passes False to
    ''' ctrlFunction; any other value passes True. ctrlBlind receives the raw integer.
    ''' </summary>
    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) _
     Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim blnEnabled As Boolean

        For i As Integer = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next

        blnEnabled = CBool(IIf(intKeyLoc = 1, False, True))
        ctrlFunction.KeyLoc = blnEnabled

        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    ''' <summary>
    ''' A menu check shows or hides the field whose caption matches. For input type, decimal point
    ''' and unit, the select box follows visibility, so a hidden field of these three is not
    ''' selected.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) _
     Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intIdx As Integer

        intIdx = Array.IndexOf(mstrCaption, strCaption)
        If intIdx >= 0 Then
            mctrlValue(intIdx).ControlVisible = blnChecked
            Select Case intIdx
                Case IDX_INP
                    '必須通信のため、常に選択状態
                    mctrlValue(intIdx).IsSelectChecked = blnChecked
                Case IDX__DP
                    '必須通信のため、常に選択状態
                    mctrlValue(intIdx).IsSelectChecked = blnChecked
                Case IDX__CF
                    'read/write通信が決定したため、常に選択状態
                    mctrlValue(intIdx).IsSelectChecked = blnChecked
            End Select

            'ｴﾃﾞｨｯﾄIFの数によりめり張りをつける
            EditIfVisebled(mctrlValue)
        End If

    End Sub

    ''' <summary>
    ''' Only an event carrying this form's set number (set to "1" in Load) drives the select-all
    ''' button.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) _
     Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

    ''' <summary>
    ''' The PV compensation zero unit follows the °C/°F value, using it as an index into gstrUnitCF.
    ''' </summary>
    Private Sub mclsLimitParam_OnValCFChanged(ByVal intValCF As Integer) _
     Handles mclsLimitParam.OnValCFChanged
        mctrlValue(IDX_PVS).IsUnit = gstrUnitCF(intValCF)
    End Sub

    ''' <summary>
    ''' Reapplies the PV compensation zero limits after a decimal point change, with the limit
    ''' messages cleared while the value and limits change.
    ''' </summary>
    Private Sub mclsLimitParam_OnValDPChanged(ByVal intDigitType As Integer) _
     Handles mclsLimitParam.OnValDPChanged
        Dim clsSystemDef As New cSystemDef

        clsSystemDef.SetLimitMessageState(mctrlValue, cSystemDef.LIMIT_MODE.LIMIT_CLEAR)

        Dim typLimitParam As cSystemDef.LIMIT_PARAM = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PVS))
        '小数点位置設定値が四捨五入値から切捨て値に変更される場合
        If intDigitType = 0 Then
            ' With digit type 0, the current value is passed through MathFix before the new limits
            ' are applied.
            mctrlValue(IDX_PVS).IsNumericValue = clsSystemDef.MathFix(mctrlValue(IDX_PVS).IsNumericValue)
        End If
        mctrlValue(IDX_PVS).LimitParam = typLimitParam

        clsSystemDef.SetLimitMessageState(mctrlValue, cSystemDef.LIMIT_MODE.LIMIT_SET)

    End Sub

    ''' <summary>
    ''' Rebuilds the decimal point list for the new input type. Input values 2, 5 and 6 offer only
    ''' the no-decimal item, and any other value offers both items.
    ''' </summary>
    Private Sub mclsLimitParam_OnValINPChanged(ByVal intValINP As Integer) _
     Handles mclsLimitParam.OnValINPChanged
        Dim strItemsAlt As String()
        Dim intTmp As Integer

        '小数点有り、無しの追加削除を行う前にコンボの設定状態を確保しておく。

        intTmp = mctrlValue(IDX__DP).IsComboValue()
        ' A negative saved value is treated as 0, so the restore below always writes an index of 0
        ' or more.
        If intTmp < 0 Then intTmp = 0

        Select Case intValINP
            Case 2
                '小数点無し(小数点位置設定コンボ)
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strItemsAlt = New String(0) {"0:0   小数点無し"}
                Else
                    strItemsAlt = New String(0) {"0:0"}
                End If
            Case 5
                '小数点無し(小数点位置設定コンボ)
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strItemsAlt = New String(0) {"0:0   小数点無し"}
                Else
                    strItemsAlt = New String(0) {"0:0"}
                End If

            Case 6
                '小数点無し(小数点位置設定コンボ)
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strItemsAlt = New String(0) {"0:0   小数点無し"}
                Else
                    strItemsAlt = New String(0) {"0:0"}
                End If
            Case Else
                '小数点有り、無し(小数点位置設定コンボ)
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strItemsAlt = New String(1) {"0:0   小数点無し", "1:0.0 小数点有り"}
                Else
                    strItemsAlt = New String(1) {"0:0", "1:0.0"}
                End If
        End Select
        mctrlValue(IDX__DP).ComboValue = strItemsAlt
        ' The earlier choice is restored after the list is replaced. If the control then reports a
        ' negative value, it falls back to 0. For example, a saved choice of 1 with a one-item
        ' list can end up at 0.
        mctrlValue(IDX__DP).IsComboValue = intTmp

        If mctrlValue(IDX__DP).IsComboValue < 0 Then
            mctrlValue(IDX__DP).IsComboValue = 0
        End If

    End Sub

    ''' <summary>
    ''' The field is found from the sender's name through IsContorlNo. Only input type, decimal
    ''' point and unit push their combo value into mclsLimitParam, whose change events are handled
    ''' above.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, _
                                                       ByVal e As System.EventArgs, _
                                                       ByVal intComboIndex As Integer, _
                                                       ByVal intSelectedIndex As Integer)
        Dim clsSystemDef As New cSystemDef
        Dim strCtrlName As String
        Dim intContorlNo As Integer

        strCtrlName = CType(sender, uEditIfControl).Name
        intContorlNo = clsSystemDef.IsContorlNo(strCtrlName)

        ' The check skips combo events raised before ClsLimitParam has been set.
        If Not mclsLimitParam Is Nothing Then

            Select Case intContorlNo

                Case IDX_INP
                    mclsLimitParam.ValINP = mctrlValue(IDX_INP).IsComboValue
                Case IDX_PVG
                Case IDX_PVS
                Case IDX_PDF
                Case IDX__DP
                    mclsLimitParam.ValDP = mctrlValue(IDX__DP).IsComboValue
                Case IDX__FU
                Case IDX_LOC
                Case IDX__CF
                    mclsLimitParam.ValCF = mctrlValue(IDX__CF).IsComboValue
            End Select
        End If
    End Sub

    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs, _
                                                 ByVal decValue As Decimal)

    End Sub

End Class
