''' <summary>
''' Edits the seven settings of one numbered event output (function, upper limit, lower limit,
''' sensitivity, delay timer, special function and polarity) through an array of uEditIfControl
''' editors indexed by the IDX_ constants. The OutputNumber setter must run first: it builds the
''' command strings, captions and titles, and mstrCommand is used to look up every editor
''' afterwards. ClsLimitParam and CtrlMain must also be set before InitDisplay or
''' ParamReceivedComplete run. Received data comes in through ParamReceivedComplete, which scales or
''' splits it into each selected editor, and goes back out as strings through the default GetValue
''' property with SelectState and BlindState. Limit-parameter events rescale values and units, and
''' main-form events drive key lock, visibility and the select-all button.
''' </summary>
Public Class fWnd04SpSEt03


    ''' <summary>PVイベント出力1機能設定 (E1F))</summary>
    Private Const IDX_ExF As Integer = 0

    ''' <summary>イベント出力1上限設定 (E1H)</summary>
    Private Const IDX_ExH As Integer = 1

    ''' <summary>イベント出力1下限設定 (E1L)</summary>
    Private Const IDX_ExL As Integer = 2

    ''' <summary>イベント出力1感度設定 (E1C)</summary>
    Private Const IDX_ExC As Integer = 3

    ''' <summary>イベント出力1ディレイタイマ設定 (E1T)</summary>
    Private Const IDX_ExT As Integer = 4

    ''' <summary>特殊イベント出力機能設定 (E1b)</summary>
    Private Const IDX_ExB As Integer = 5

    ''' <summary>イベント出力1極性設定 (E1P)</summary>
    Private Const IDX_ExP As Integer = 6


    ''' <summary>コントロール配列</summary>
    Private mctrlValue As uEditIfControl()

    ''' <summary>保存用の配列</summary>
    Private mdecLocalVal As Decimal()

    ''' <summary>通信コマンド配列</summary>
    Private mstrCommand As String()

    ''' <summary>キャプション配列</summary>
    Private mstrCaption As String()

    ''' <summary>単位配列（２次元）</summary>
    Private mstrUnit As String(,) = New String(1, 6) {{"°C", "°C", "°C", String.Empty, "[秒]", String.Empty, String.Empty}, {"°C", "°C", "°C", String.Empty, "sec", String.Empty, String.Empty}}

    ''' <summary>イベント出力番号</summary>
    Private mintOutpNo As Integer

    ''' <summary>
    ''' InitControl must come after InitializeComponent because it reads ctrlValue00 to ctrlValue06,
    ''' which are created there.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        ' From here on the editor array, its event wiring and the combo lists exist, but
        ' mstrCommand stays Nothing until OutputNumber is assigned.
        InitControl()
    End Sub


#Region " 初期処理 "

    'コントロールを初期化する
    Private Sub InitControl()

        ' Both arrays get seven slots (0 to 6), one per IDX_ constant. mdecLocalVal keeps each
        ' numeric value multiplied by 10 to the power of its decimal places.
        ReDim mctrlValue(6)
        ReDim mdecLocalVal(6)

        ' The array position must match the IDX_ constants and the two-digit suffix of each
        ' control name, because the help and event handlers recover the index from the name.
        mctrlValue(0) = ctrlValue00
        mctrlValue(1) = ctrlValue01
        mctrlValue(2) = ctrlValue02
        mctrlValue(3) = ctrlValue03
        mctrlValue(4) = ctrlValue04
        mctrlValue(5) = ctrlValue05
        mctrlValue(6) = ctrlValue06

        ' Every editor gets all four handlers, including combo-only editors for numeric events and
        ' numeric editors for combo events. The handlers pick the work by index.
        For ii As Integer = 0 To mctrlValue.Length - 1
            AddHandler mctrlValue(ii).OnComboSelectedIndexChanged, AddressOf Me.mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(ii).OnNumericValueChanged, AddressOf Me.mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(ii).OnHelpButtonClicked, AddressOf Me.mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(ii).OnUserClick, AddressOf Me.mctrlValue_OnUserClick
        Next

        ' SetComboItem fills lists through mctrlValue, so it must run after the array is filled.
        SetComboItem()

        '親フォームをインスタンス化
        mfrmMdiMain = CType(mMemo.gfrmMdiMain, fMdiMain)


    End Sub

    'コンボボックスにコンボ要素を追加する
    Private Sub SetComboItem()
        ' Each list is passed through ConvNarrow before it reaches the control.
        Dim cSys As New SystemDef.SystemDefWrap.cSystemDef

        ' Editors 0 and 5 hold two combos each, reached through the default indexer as
        ' (editor)(combo). Combo 0 is the function or hold choice and combo 1 the event type.
        ' Editor 6 has a single combo.
        Dim strBuff As String()
        '' PVイベント出力機能設定1 (E1F))
        '' 処理対象 : 0:無し 1:保持 2:待機シーケンス 3:保持+待機シーケンス
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strBuff = New String() {"0:無し", _
                                     "1:保持", _
                                     "2:待機シーケンス", _
                                     "3:保持+待機シーケンス"}
        Else
            strBuff = New String() {"0: None", _
                         "1: Hold", _
                         "2: Standby", _
                         "3: Hold + standby"}
        End If
        ' These are the full lists. mctrlValue_OnComboSelectedIndexChanged later narrows combo 0
        ' to the "None" entry alone when combo 1 is set to 0.
        mctrlValue(0)(0) = cSys.ConvNarrow(strBuff)

        '' イベント出力機能設定
        '' 処理対象 : 0:無し, 1:偏差上下限, 2:偏差上限, 3:偏差下限, 4:偏差範囲, 5:上下限, 6:上限, 7:下限, 8:範囲
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strBuff = New String() {"0:無し", _
                                    "1:偏差上下限", _
                                     "2:偏差上限", _
                                     "3:偏差下限", _
                                     "4:偏差範囲", _
                                     "5:上下限", _
                                     "6:上限", _
                                     "7:下限", _
                                     "8:範囲"}
        Else
            strBuff = New String() {"0: None", _
                        "1: Deviation upper/lower limit", _
                         "2: Deviation upper limit", _
                         "3: Deviation lower limit", _
                         "4: Deviation range", _
                         "5: Absolute value upper/lower limit", _
                         "6: Absolute value upper limit", _
                         "7: Absolute value lower limit", _
                         "8: Absolute value range"}
        End If
        ' The code in combo 1 of editor 0 becomes the ones digit of the F command value, and combo
        ' 0 becomes the tens digit (see GetValue and ParamReceivedComplete).
        mctrlValue(0)(1) = cSys.ConvNarrow(strBuff)


        '特殊イベント出力機能設定
        '処理対象 : 0;無し 1;保持
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strBuff = New String() {"0:無し", _
                                    "1:保持"}
        Else
            strBuff = New String() {"0: Disable", _
                                  "1: Hold"}
        End If
        ' The special-function list for editor 5 uses "Disable" in English here. The change
        ' handler rebuilds this list with "None".
        mctrlValue(5)(0) = cSys.ConvNarrow(strBuff)

        'EXまたはSS異常出力機能設定
        '処理対象：0:無し 1:PV異常
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strBuff = New String() {"0:無し", _
                                    "1:PV異常"}
        Else
            strBuff = New String() {"0: None", _
                                   "1: PV fault"}
        End If
        ' Combo 1 of editor 5 is the fault-output choice. It is the ones digit of the B command
        ' value.
        mctrlValue(5)(1) = cSys.ConvNarrow(strBuff)

        '' イベント出力極性設定
        '' 処理対象 : 0:ノーマルオープン 1:ノーマルクローズ
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strBuff = New String() {"0:ノーマルオープン", _
                                    "1:ノーマルクローズ"}
        Else
            strBuff = New String() {"0: Normal open", _
                               "1: Normal close"}
        End If
        ' Polarity uses ComboValue rather than the indexer, so editor 6 has a single list.
        mctrlValue(6).ComboValue = cSys.ConvNarrow(strBuff)
    End Sub

    '　表示の初期状態を設定する
    Public Sub InitDisplay()
        ' Resets every editor to zero with fresh limits. It reads mstrCommand and mclsLimitParam,
        ' so OutputNumber and ClsLimitParam must be set first.
        Dim cSys As New SystemDef.SystemDefWrap.cSystemDef

        '制限表示の停止
        cSys.SetLimitMessageState(mctrlValue, 0)

        ' Limit messages stay off until the end of the method, so zeroing the values and swapping
        ' the limits does not raise out-of-range prompts along the way.
        Dim typLimitParam As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM

        'イベント出力上限設定の設定
        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExH))
        ' The limits are assigned before the value so that the zero is checked against this
        ' command's range.
        mctrlValue(IDX_ExH).LimitParam = typLimitParam
        mctrlValue(IDX_ExH).IsNumericValue = 0
        ' The first index of mstrUnit is the OS language value and the second is the IDX_
        ' constant, so each language has its own row of seven unit strings.
        mctrlValue(IDX_ExH).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExH)

        'イベント出力下限設定の設定
        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExL))
        mctrlValue(IDX_ExL).LimitParam = typLimitParam
        mctrlValue(IDX_ExL).IsNumericValue = 0
        mctrlValue(IDX_ExL).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExL)

        'イベント出力感度設定の設定
        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExC))
        mctrlValue(IDX_ExC).LimitParam = typLimitParam
        mctrlValue(IDX_ExC).IsNumericValue = 0
        mctrlValue(IDX_ExC).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExC)


        'PVイベント出力機能設定
        mctrlValue(IDX_ExF).IsComboSelectedIndex(0) = 0
        ' Both combos of the function editor go back to their first entry, which is code "00" in
        ' GetValue.
        mctrlValue(IDX_ExF).IsComboSelectedIndex(1) = 0
        mctrlValue(IDX_ExF).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExF)


        'ディレイタイマ設定
        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExT))
        ' The delay timer is read and written without decimal scaling (see ParamReceivedComplete
        ' and GetValue), so its limits come straight from the command.
        mctrlValue(IDX_ExT).LimitParam = typLimitParam
        mctrlValue(IDX_ExT).IsNumericValue = 0
        mctrlValue(IDX_ExT).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExT)

        ' The special function editor has two combos like the F editor, and both are reset.
        mctrlValue(IDX_ExB).IsComboSelectedIndex(0) = 0
        mctrlValue(IDX_ExB).IsComboSelectedIndex(1) = 0
        mctrlValue(IDX_ExB).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExB)

        mctrlValue(IDX_ExP).IsComboSelectedIndex(0) = 0
        mctrlValue(IDX_ExP).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExP)

        ' Setting each flag to True and then False makes it pass through a change even when it was
        ' already False, so both all-buttons end in the False state.
        ctrlFunction.btnAllBlindChange = True
        ctrlFunction.btnAllSelectChange = True
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

        '制限表示の再開
        cSys.SetLimitMessageState(mctrlValue, 1)

    End Sub

    '　Mainコントロールのアクセサリプロパティ

    Private WithEvents mctrlMain As MainControl.uMainControl
    ''' <summary>
    ''' Assigning through WithEvents hooks OnGetParamError and OnSetParamError. The value also gives
    ''' ParamReceivedComplete its IsSendCommandIndex lookup.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            ' Replacing the control moves the error handlers to the new instance.
            mctrlMain = value
        End Set
    End Property

    '　制限パラメータクラスのアクセサリプロパティ
    Private WithEvents mclsLimitParam As cLimitParam04SP
    ''' <summary>
    ''' The assigned object supplies GetLimitParam and ValDP and raises the unit and decimal-point
    ''' events handled further down.
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam04SP
        Set(ByVal value As cLimitParam04SP)
            ' Replacing this object moves the OnValCFChanged and OnValDPChanged handlers to the
            ' new instance.
            mclsLimitParam = value
        End Set
    End Property

    '　通信コマンド文字列を取得する
    Public ReadOnly Property CommandString() As String()
        Get
            ' Returns the array itself, built by the OutputNumber setter. Its order follows the
            ' IDX_ constants, and it is Nothing until OutputNumber is set.
            Return mstrCommand
        End Get
    End Property

    ''' <summary>
    ''' The caption array uses lowercase "t" and "b" for the timer and special entries, while the
    ''' command array uses uppercase. Menu events are matched against this array.
    ''' </summary>
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' When disabling, every editor's send status goes back to IDLE. grpBase is disabled while the
    ''' children change and is enabled again at the end in either case.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal blnEnabled As Boolean)

            '  グループ下のコントロールの制御をする
            grpBase.Enabled = False
            ' The loop only resets send status. Enabling the editors themselves is left to grpBase
            ' and the key lock.
            For intI As Integer = 0 To mctrlValue.Length - 1
                If Not blnEnabled = True Then
                    mctrlValue(intI).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If
            Next
            ' Only the blind and function bars follow the flag directly.
            ctrlBlind.Enabled = blnEnabled
            ctrlFunction.Enabled = blnEnabled
            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' Checks select on all seven editors whatever their visibility or SelectEnabled state. No
    ''' value is returned, so the result is always 0.
    ''' </summary>
    Public Function SetSelectAll() As Integer

        Dim intI As Integer
        ' Unlike ctrlFunction_OnSelectCheckedChanged, this loop does not skip hidden or
        ' select-disabled editors.
        For intI = 0 To mctrlValue.Length - 1
            mctrlValue(intI).IsSelectChecked = True
        Next intI

    End Function

    ''' <summary>
    ''' Passes the form's Enabled state through ControlEnabled, so disabling the form also resets
    ''' the send status of every editor.
    ''' </summary>
    Private Sub fWnd04SpSEt03_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ControlEnabled() = Me.Enabled

    End Sub

    Private Sub fWnd04SpSEt03_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Return
    End Sub

    Private Sub fWnd04SpSEt03_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Return
    End Sub

    ''' <summary>
    ''' grpBase.Text was set by the OutputNumber setter, so OutputNumber must be assigned before the
    ''' form loads for the title to be right.
    ''' </summary>
    Private Sub fWnd04SpSEt03_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' タイトル設定
        Me.Text = grpBase.Text
        ' The set number is the output number plus 2. For example, output 1 gives set 3, which
        ' matches "SEt3" in the title and the group command "003" in ParamReceivedComplete.
        ctrlBlind.SetNo = mintOutpNo + 2
        Return
    End Sub

    Private Sub fWnd04SpSEt03_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Return
    End Sub

    ''' <summary>
    ''' Each size change forces the window back to maximized.
    ''' </summary>
    Private Sub fWnd04SpSEt03_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' ウィンドウの大きさを固定
        Me.WindowState = FormWindowState.Maximized
        Return
    End Sub

    ''' <summary>
    ''' Blind changes reach only visible editors, but the group-level ctrlBlind always follows.
    ''' </summary>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        For intI As Integer = 0 To mctrlValue.Length - 1
            '表示中の場合のみ伝搬させる
            If mctrlValue(intI).ControlVisible = True Then mctrlValue(intI).IsBlindChecked = blnChecked
        Next intI
        ctrlBlind.IsBlindChecked = blnChecked
        Return
    End Sub

    ''' <summary>
    ''' Guards against a call before InitControl has built the array.
    ''' </summary>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        If mctrlValue Is Nothing Then Return
        For intI As Integer = 0 To mctrlValue.Length - 1
            ' Hidden editors keep their state. A visible editor whose select is disabled is forced
            ' unchecked, so it cannot take part in a transfer.
            If mctrlValue(intI).ControlVisible = True Then
                If mctrlValue(intI).SelectEnabled = True Then
                    mctrlValue(intI).IsSelectChecked = blnChecked
                Else
                    mctrlValue(intI).IsSelectChecked = False
                End If
            End If
        Next intI
        Return
    End Sub

    ''' <summary>
    ''' Assigning a number such as 2 produces commands E2F, E2H, E2L, E2C, E2T, E2B and E2P,
    ''' captions ending in "t" and "b" for the timer and special entries, and the titles. Every
    ''' lookup by command string depends on this.
    ''' </summary>
    Public Property OutputNumber() As Integer
        Get
            Return mintOutpNo
        End Get
        Set(ByVal intOutpNo As Integer)

            mintOutpNo = intOutpNo
            ' The order must match the IDX_ constants, because Array.IndexOf on this array turns a
            ' command back into an editor index.
            mstrCommand = New String(6) {"E" + mintOutpNo.ToString + "F", _
                                            "E" + mintOutpNo.ToString + "H", _
                                            "E" + mintOutpNo.ToString + "L", _
                                            "E" + mintOutpNo.ToString + "C", _
                                            "E" + mintOutpNo.ToString + "T", _
                                            "E" + mintOutpNo.ToString + "B", _
                                            "E" + mintOutpNo.ToString + "P"}

            ' Menu captions differ from the commands in case for two entries, so
            ' mfrmMdiMain_OnMenuCheckedStatusChanged matches "E1t" and "E1b", not "E1T" and "E1B".
            mstrCaption = New String(6) {"E" + mintOutpNo.ToString + "F", _
                                            "E" + mintOutpNo.ToString + "H", _
                                            "E" + mintOutpNo.ToString + "L", _
                                            "E" + mintOutpNo.ToString + "C", _
                                            "E" + mintOutpNo.ToString + "t", _
                                            "E" + mintOutpNo.ToString + "b", _
                                            "E" + mintOutpNo.ToString + "P"}


            Dim strBuf As String = mintOutpNo.ToString
            Dim icSys As New SystemDef.SystemDefWrap.cSystemDef()


            ' The button text matches mstrCaption, not mstrCommand.
            mctrlValue(0).CaptionButton = "E" + mintOutpNo.ToString + "F"
            mctrlValue(1).CaptionButton = "E" + mintOutpNo.ToString + "H"
            mctrlValue(2).CaptionButton = "E" + mintOutpNo.ToString + "L"
            mctrlValue(3).CaptionButton = "E" + mintOutpNo.ToString + "C"
            mctrlValue(4).CaptionButton = "E" + mintOutpNo.ToString + "t"
            mctrlValue(5).CaptionButton = "E" + mintOutpNo.ToString + "b"
            mctrlValue(6).CaptionButton = "E" + mintOutpNo.ToString + "P"
            ' Titles are built in the OS language and passed through ConvNarrow.
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then

                mctrlValue(0).CaptionTitle = icSys.ConvNarrow("PVイベント出力" + strBuf + "機能設定")
                mctrlValue(1).CaptionTitle = icSys.ConvNarrow("イベント出力" + strBuf + "上限設定")
                mctrlValue(2).CaptionTitle = icSys.ConvNarrow("イベント出力" + strBuf + "下限設定")
                mctrlValue(3).CaptionTitle = icSys.ConvNarrow("イベント出力" + strBuf + "感度設定")
                mctrlValue(4).CaptionTitle = icSys.ConvNarrow("イベント出力" + strBuf + "ディレイタイマ設定")
                mctrlValue(5).CaptionTitle = icSys.ConvNarrow("特殊イベント出力" + strBuf + "機能設定")
                mctrlValue(6).CaptionTitle = icSys.ConvNarrow("イベント出力" + strBuf + "極性設定")
                ' The group text shows the set number, which is the output number plus 2, the same
                ' value used for ctrlBlind.SetNo.
                grpBase.Text = icSys.ConvNarrow("イベント出力" + strBuf + "設定モード(SEt" + (mintOutpNo + 2).ToString + ")")
            Else
                mctrlValue(0).CaptionTitle = icSys.ConvNarrow("PV Outputs" + strBuf + "function")
                mctrlValue(1).CaptionTitle = icSys.ConvNarrow("Outputs" + strBuf + "upper limits")
                mctrlValue(2).CaptionTitle = icSys.ConvNarrow("Outputs" + strBuf + "lower limits")
                mctrlValue(3).CaptionTitle = icSys.ConvNarrow("Outputs" + strBuf + "sensitivity")
                mctrlValue(4).CaptionTitle = icSys.ConvNarrow("Outputs" + strBuf + "delay timer")
                mctrlValue(5).CaptionTitle = icSys.ConvNarrow("Special Outputs" + strBuf + "function")
                mctrlValue(6).CaptionTitle = icSys.ConvNarrow("Outputs" + strBuf + "Event polarity")
                grpBase.Text = icSys.ConvNarrow("Event output " + strBuf + " setting mode (SEt" + (mintOutpNo + 2).ToString + ")")
            End If


        End Set
    End Property

#End Region


#Region " 通信処理 "

    '　応答がなかったとき
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError

        ' The failing command is mapped back to its editor. Commands from other windows give -1
        ' and are ignored.
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            ' GET_NG marks the editor whose read got no answer.
            mctrlValue(intIdx).SendStatus() = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG
        End If

    End Sub
    ''' <summary>
    ''' Same lookup as the get-error handler, but it marks a failed write.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError

        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            ' SET_NG marks the editor whose write failed.
            mctrlValue(intIdx).SendStatus() = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG
        End If

    End Sub

#End Region

#Region " コントロール処理 "
    '　データを制御に反映するメソッド
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        ' Only editors whose select box is checked are updated. Each one takes its slot in
        ' strData, intBlind and intExec from mctrlMain.IsSendCommandIndex for its command.
        Dim cSys As New SystemDef.SystemDefWrap.cSystemDef
        Dim intIdx As Integer
        Dim strData1 As String
        Dim strTitle As String
        Dim strBuff As String

        Try
            Dim typLimitParam As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
            If mctrlValue(1).IsSelectChecked Then

                '　コード位置を取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExH))
                typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExH))
                mctrlValue(1).LimitParam = typLimitParam
                ' The integer text is scaled down by ValDP. For example, "00250" with ValDP 1
                ' becomes 250 × 0.1 = 25.0.
                mctrlValue(1).IsNumericValue = CInt(strData(intIdx)) * (10 ^ (-1 * mclsLimitParam.ValDP))
                ' The blind flag is copied as received.
                mctrlValue(1).IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(1).IsSelectChecked = Not (cSys.ConvBoolean(intExec(intIdx)))
            End If

            If mctrlValue(2).IsSelectChecked Then

                '　コード位置を取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExL))
                typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExL))
                mctrlValue(2).LimitParam = typLimitParam
                mctrlValue(2).IsNumericValue = CInt(strData(intIdx)) * (10 ^ (-1 * mclsLimitParam.ValDP))
                mctrlValue(2).IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(2).IsSelectChecked = Not (cSys.ConvBoolean(intExec(intIdx)))

            End If

            If mctrlValue(3).IsSelectChecked Then

                '　コード位置を取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExC))
                typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExC))
                mctrlValue(3).LimitParam = typLimitParam
                mctrlValue(3).IsNumericValue = CInt(strData(intIdx)) * (10 ^ (-1 * mclsLimitParam.ValDP))
                mctrlValue(3).IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(3).IsSelectChecked = Not (cSys.ConvBoolean(intExec(intIdx)))

            End If

            If mctrlValue(0).IsSelectChecked Then

                '　コード位置を取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExF))
                ' The code is padded to two digits and split. For example, 12 gives "12", so combo
                ' 1 = 2 and combo 0 = 1, and 3 gives "03", so combo 0 = 0.
                strData1 = Format(CInt(strData(intIdx)), "00")
                ' Combo 1 is set first because a change there can reach the combo handler, which
                ' rebuilds combo 0's list and may reset it. Setting combo 0 afterwards keeps the
                ' received value.
                mctrlValue(0).IsComboValue(1) = CInt(strData1.Substring(1, 1))
                mctrlValue(0).IsComboValue(0) = CInt(strData1.Substring(0, 1))
                mctrlValue(0).IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(0).IsSelectChecked = Not (cSys.ConvBoolean(intExec(intIdx)))

            End If

            If mctrlValue(4).IsSelectChecked Then

                '　コード位置を取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExT))
                typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExT))
                mctrlValue(4).LimitParam = typLimitParam
                ' The delay timer takes the raw integer with no decimal scaling, mirroring
                ' GetValue.
                mctrlValue(4).IsNumericValue = CInt(strData(intIdx))

                mctrlValue(4).IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(4).IsSelectChecked = Not (cSys.ConvBoolean(intExec(intIdx)))

            End If

            If mctrlValue(5).IsSelectChecked Then

                '　コード位置を取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExB))
                ' Same two-digit split as the F editor: the tens digit goes to the special
                ' function and the ones digit to the fault-output combo.
                strData1 = Format(CInt(strData(intIdx)), "00")
                mctrlValue(5).IsComboValue(1) = CInt(strData1.Substring(1, 1))
                mctrlValue(5).IsComboValue(0) = CInt(strData1.Substring(0, 1))
                mctrlValue(5).IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(5).IsSelectChecked = Not (cSys.ConvBoolean(intExec(intIdx)))
            End If

            If mctrlValue(6).IsSelectChecked Then

                '　コード位置を取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExP))
                ' The polarity takes the whole received integer as its single combo value.
                mctrlValue(6).IsComboValue(0) = CInt(strData(intIdx))
                mctrlValue(6).IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(6).IsSelectChecked = Not (cSys.ConvBoolean(intExec(intIdx)))

            End If

            '　コード位置を取得（グループの制御）
            intIdx = mctrlMain.IsSendCommandIndex(Format(mintOutpNo + 2, "000"))

            ' The group-level blind box is read from the slot for the set-number command, for
            ' example "003" for output 1.
            ctrlBlind.IsBlindChecked = cSys.ConvBoolean(intBlind(intIdx))

            ' Any failure in the block, such as a non-numeric string or an index outside the
            ' arrays, lands in the Catch. Editors already updated keep their new values.
            Return

        Catch ex As Exception
            '　例外が発生した時

            '　変換エラーが発生した時、処理を中断する

            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                ' The message joins a fixed text, the exception message and the form name with
                ' CR/LF.
                strBuff = "設定データが不正です。" + Chr(13) + Chr(10) + _
                            "表示の更新ができません。" + Chr(13) + Chr(10) + _
                            ex.Message + Chr(13) + Chr(10) + Me.Name

                strTitle = "表示更新エラー"
            Else
                strBuff = "Configured data is incorrect. " + Chr(13) + Chr(10) + _
                    "Unable to update display." + Chr(13) + Chr(10) + _
                    ex.Message + Chr(13) + Chr(10) + Me.Name

                strTitle = "Display update error"
            End If

            ' The error is shown to the user and not rethrown, so the caller does not learn that
            ' the update stopped.
            System.Windows.Forms.MessageBox.Show(strBuff, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return

        End Try

    End Sub


    '　パラメータを取得
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            ' Builds the outgoing text for one command. A command not in mstrCommand gives -1 and
            ' falls to Case Else, which returns an empty string.
            Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCmd)
            Dim intBuff As Integer
            Dim strData As String

            Select Case intIdx
                'EXC,PVイベント出力1機能設定
                Case IDX_ExF, IDX_ExB
                    ' The two combo codes are concatenated after "000". For example, 1 and 2 give
                    ' "00012".
                    strData = "000" & mctrlValue(intIdx).IsComboValue(0) & mctrlValue(intIdx).IsComboValue(1)

                Case IDX_ExH, IDX_ExL, IDX_ExC
                    ' The display value is scaled back to an integer by ValDP, the reverse of
                    ' ParamReceivedComplete. For example, 12.5 with ValDP 1 gives 125.
                    intBuff = CInt(mctrlValue(intIdx).IsNumericValue * 10 ^ mclsLimitParam.ValDP)
                    If intBuff >= 0 Then
                        ' Non-negative values are padded to five digits, such as "00125".
                        strData = Format(intBuff, "00000")
                    Else
                        ' Negative values use four digits, so the minus sign keeps the length at
                        ' five. For example, -50 gives "-0050".
                        strData = Format(intBuff, "0000")
                    End If

                Case IDX_ExT
                    ' The timer value is sent unscaled and padded to five digits.
                    strData = Format(mctrlValue(IDX_ExT).IsNumericValue, "00000")

                Case IDX_ExP
                    ' The single polarity combo value is padded to five digits, such as 1 giving
                    ' "00001".
                    strData = Format(mctrlValue(IDX_ExP).IsComboValue, "00000")

                Case Else
                    strData = String.Empty

            End Select

            Return strData
        End Get

    End Property
    ''' <summary>
    ''' Returns 1 when the editor for the command is marked for transfer and 0 otherwise. The
    ''' command must be in mstrCommand.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(intIdx).IsSelectChecked Then
                ' 選択有の場合
                Return 1
            Else
                ' 選択無の場合
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' The result is inverted compared to the check box: 0 when blind is checked and 1 when it is
    ''' not.
    ''' </summary>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIdx).IsBlindChecked Then
                ' BL有の場合
                Return 0
            Else
                ' BL無の場合
                Return 1
            End If

        End Get
    End Property


    ''' <summary>単位切り替え</summary>
    ''' <remarks>単位切り替えイベントを受けて単位を切り替える</remarks>
    Private Sub mclsLimitParam_OnValCFChanged(ByVal intValCF As Integer) Handles mclsLimitParam.OnValCFChanged
        ' Only the three temperature-type editors change unit. The timer and combo editors keep
        ' their fixed units.
        mctrlValue(IDX_ExH).IsUnit = mMemo.gstrUnitCF(intValCF)
        mctrlValue(IDX_ExL).IsUnit = mMemo.gstrUnitCF(intValCF)
        mctrlValue(IDX_ExC).IsUnit = mMemo.gstrUnitCF(intValCF)
    End Sub

    ''' <summary>小数点位置切り替え時のイベント</summary>
    ''' <remarks>
    ''' 小数点位置切り替えイベント発生時に制限値と単位を切り替える
    ''' </remarks>
    Private Sub mclsLimitParam_OnValDPChanged(ByVal intDigitType As Integer) Handles mclsLimitParam.OnValDPChanged
        '制限表示の停止
        Dim icSys As New SystemDef.SystemDefWrap.cSystemDef
        ' Limit messages are paused so that the temporary values during rescaling do not raise
        ' range prompts.
        icSys.SetLimitMessageState(mctrlValue, 0)

        Dim typLimitParam As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM

        '上限
        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExH))
        ' mdecLocalVal holds values multiplied by 10 to the power of the old decimal places. They
        ' are divided by 10 to the power of intDigitType, so 125 becomes 12.5 with one digit and
        ' 125 with zero digits.
        If intDigitType = 0 Then
            ' With no decimal digits the new limits go on before the value. With decimals the
            ' value is rescaled first and the limits follow. Keep this order per case when
            ' editing.
            mctrlValue(IDX_ExH).LimitParam = typLimitParam
            mctrlValue(IDX_ExH).IsNumericValue = mdecLocalVal(IDX_ExH) * 10 ^ (0 - intDigitType)
        Else
            mctrlValue(IDX_ExH).IsNumericValue = mdecLocalVal(IDX_ExH) * 10 ^ (0 - intDigitType)
            mctrlValue(IDX_ExH).LimitParam = typLimitParam
        End If
        '下限
        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExL))
        If intDigitType = 0 Then

            mctrlValue(IDX_ExL).LimitParam = typLimitParam
            mctrlValue(IDX_ExL).IsNumericValue = mdecLocalVal(IDX_ExL) * 10 ^ (0 - intDigitType)

        Else
            mctrlValue(IDX_ExL).IsNumericValue = mdecLocalVal(IDX_ExL) * 10 ^ (0 - intDigitType)
            mctrlValue(IDX_ExL).LimitParam = typLimitParam

        End If
        '感度
        typLimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ExC))
        ' The command's limits are applied once. Then the maximum is replaced with 9999 for zero
        ' digits or 999.9 for one digit and applied again.
        mctrlValue(IDX_ExC).LimitParam = typLimitParam
        If intDigitType = 0 Then
            ' With zero digits the maximum is set before the value is restored.
            typLimitParam.decMax = 9999
            mctrlValue(IDX_ExC).LimitParam = typLimitParam
            mctrlValue(IDX_ExC).IsNumericValue = mdecLocalVal(IDX_ExC) * 10 ^ (0 - intDigitType)
        Else
            ' With one digit the value is restored before the narrowed maximum is applied.
            typLimitParam.decMax = 999.9D
            mctrlValue(IDX_ExC).IsNumericValue = mdecLocalVal(IDX_ExC) * 10 ^ (0 - intDigitType)
            mctrlValue(IDX_ExC).LimitParam = typLimitParam
        End If

        '制限表示の再開
        icSys.SetLimitMessageState(mctrlValue, 1)

    End Sub

    ''' <summary>コンボボックスの選択項目が変わったときのイベント</summary>
    ''' <param name="sender">発生元のオブジェクト</param>
    ''' <param name="e">発生したイベント</param>
    ''' <param name="intComboIndex">コンボボックス要素番号</param>
    ''' <param name="intSelectedIndex">選択された要素番号</param>
    ''' <remarks>コンボボックスの選択項目が変わったときのイベント</remarks>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        ' The editor index comes from the sender's name through IsContorlNo. Only the F and B
        ' editors react, and only to changes of combo 1.
        Dim mcSys As New SystemDef.SystemDefWrap.cSystemDef

        Dim strContrName As String = CType(sender, uEditIfControl).Name
        Dim strBuff As String()
        Dim gintComboValueBuff As Integer
        Dim ctrlValue As uEditIfControl = CType(sender, uEditIfControl)

        Select Case mcSys.IsContorlNo(strContrName)
            Case IDX_ExF
                ' The current combo 0 choice is saved first, because replacing the list below
                ' loses the selection.
                gintComboValueBuff = ctrlValue.IsComboValue(0)
                If intComboIndex = 1 Then
                    ' Event type 0 means no event, so the function list shrinks to "None" and is
                    ' forced to 0.
                    If intSelectedIndex = 0 Then
                        'PVイベント出力機能設定（選択が無の場合）
                        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                            strBuff = New String() {"0:無し"}
                        Else
                            strBuff = New String() {"0: None"}
                        End If
                        ctrlValue(0) = mcSys.ConvNarrow(strBuff)
                        ctrlValue.IsComboValue(0) = 0
                    Else
                        'PVイベント出力機能設定（選択が無以外の場合）
                        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                            strBuff = New String() {"0:無し", _
                                                    "1:保持", _
                                                    "2:待機シーケンス", _
                                                    "3:保持+待機シーケンス"}
                        Else
                            strBuff = New String() {"0: None", _
                                "1: Hold", _
                                "2: Standby", _
                                "3: Hold + standby"}
                        End If

                        ctrlValue(0) = mcSys.ConvNarrow(strBuff)
                        ' Any other event type restores the full list and puts back the saved
                        ' choice.
                        ctrlValue.IsComboValue(0) = gintComboValueBuff
                    End If
                    ' A negative value means nothing is selected, for example when the saved
                    ' choice came from the one-item list. It is moved to the first entry.
                    If ctrlValue.IsComboValue(0) < 0 Then
                        ctrlValue.IsComboValue(0) = 0
                    End If
                End If
            ' The numeric editors and polarity need no action when a combo changes.
            Case IDX_ExH
            Case IDX_ExL
            Case IDX_ExC
            Case IDX_ExT
            Case IDX_ExB
                ' Same rule as the F editor: fault output 0 narrows the special function to
                ' "None", and other values restore "None" and "Hold" with the saved choice.
                gintComboValueBuff = ctrlValue.IsComboValue(0)
                If intComboIndex = 1 Then
                    If intSelectedIndex = 0 Then
                        '特殊イベント出力機能設定
                        '処理対象 : 0;無し
                        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                            strBuff = New String() {"0:無し"}
                        Else
                            strBuff = New String() {"0: None"}
                        End If
                        ctrlValue(0) = mcSys.ConvNarrow(strBuff)
                        ctrlValue.IsComboValue(0) = 0
                    Else
                        '特殊イベント出力機能設定
                        '処理対象 : 0;無し 1;保持
                        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                            strBuff = New String() {"0:無し", _
                                                    "1:保持"}
                        Else
                            strBuff = New String() {"0: None", _
                                                    "1: Hold"}
                        End If
                        ctrlValue(0) = mcSys.ConvNarrow(strBuff)
                        ctrlValue.IsComboValue(0) = gintComboValueBuff
                    End If
                    ' A missing selection is moved to entry 0, as for the F editor.
                    If ctrlValue.IsComboValue(0) < 0 Then
                        ctrlValue.IsComboValue(0) = 0
                    End If
                End If
            ' Polarity has one fixed list, so nothing is rebuilt.
            Case IDX_ExP
        End Select
    End Sub

    '   数値が変わったときのイベント
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        ' Records each numeric edit in mdecLocalVal so that OnValDPChanged can rescale it later.
        Dim mcSys As New SystemDef.SystemDefWrap.cSystemDef

        Dim strContrName As String = CType(sender, uEditIfControl).Name
        Dim ctrlValue As uEditIfControl = CType(sender, uEditIfControl)
        ' The index comes from the control name, so it must match this control's position in
        ' mctrlValue and mstrCommand.
        Dim intIdx As Integer = mcSys.IsContorlNo(strContrName)
        '制限パラメータクラスを取得
        Dim typLimitParam As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM = mclsLimitParam.GetLimitParam(mstrCommand(intIdx))

        '保存
        mdecLocalVal(intIdx) = ctrlValue.IsNumericValue * 10 ^ typLimitParam.intDecimalPlaces

        ' For example, 12.5 with one decimal place is stored as 125.
        Return
    End Sub

    '　ヘルプボタンが押されたときのイベント
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        '   ヘルプに設定した機能ごとにヘルプの選択を行う
        Dim strContrlName As String = CType(sender, uEditIfControl).Name
        ' The last two characters of the control name give the index, such as "ctrlValue04" giving
        ' 4.
        Dim intIdx As Integer = CInt(strContrlName.Substring(strContrlName.Length - 2, 2))

        ' The page offset grows by 7 for each output number above 1. Output 2 with editor 3 opens
        ' page 39 + 7 + 3 = 49.
        Dim intPageOfs As Integer = 39 + 7 * (mintOutpNo - 1)
        Dim ghelpReader As cPdfReader = New cPdfReader
        ' The help file path is shared through mMemo.
        ghelpReader.FileName = mMemo.gstrHelpFile
        ghelpReader.PageNo = intIdx + intPageOfs
        ghelpReader.ShowPdfReader()
        ghelpReader = Nothing
        Return
    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As EventArgs)
        ' A user click moves focus to the panel.
        Me.pnlEditIf.Focus()
    End Sub

#End Region

#Region "Menuクリック処理イベント及びパネル表示イベント"

    'Menuのステータス変更通知受信
    Private WithEvents mfrmMdiMain As fMdiMain
    ''' <summary>
    ''' Key lock 1 makes every editor read-only, and any other value makes them editable again.
    ''' </summary>
    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        ' キーロックの変更通達

        Dim blnParam As Boolean
        For intI As Integer = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                ' LOCK状態時編集不可
                mctrlValue(intI).KeyLockEnabled = False
            Else
                ' UNLOCK状態
                mctrlValue(intI).KeyLockEnabled = True
            End If
        Next

        ' The function bar takes a Boolean, True when unlocked, while the blind bar takes the raw
        ' lock value.
        blnParam = IIf(intKeyLoc = 1, False, True)
        ctrlFunction.KeyLoc = blnParam
        ctrlBlind.KeyLoc = intKeyLoc

        Return
    End Sub

    '　チェックが変更された通知を受ける
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged

        '　チェックされたパラメータの表示、非表示を制御する

        Dim intIdx As Integer = Array.IndexOf(mstrCaption, strCaption)
        ' Captions use lowercase "t" and "b" for the timer and special entries. Other captions
        ' give -1 and are ignored, so one menu event can serve several windows.
        If intIdx >= 0 Then

            ' After the visibility change, the full array is passed on so the panel can be laid
            ' out again.
            mctrlValue(intIdx).ControlVisible() = blnChecked
            'パネルの表示を調整する
            mMain.EditIfVisebled(mctrlValue)
        End If
        Return
    End Sub

    '　全選択の状態が変更された通知を受ける
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        '　一括選択の表示、非表示を制御する
        If strCaption = ctrlBlind.SetNo Then

            ' Only the window whose set number, the output number plus 2, matches the caption
            ' updates its select-all button.
            ctrlFunction.btnAllSelectChange = blnChecked

        End If
        Return

    End Sub

#End Region

End Class
