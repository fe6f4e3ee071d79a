' Drives a settings page of six edit controls arranged as two groups of three commands:
' CI1/CM1/CT1 and CI2/CM2/CT2, each group being a combo choice, a read-only monitor value and an
' editable numeric value. RefleshValue fills the controls from the hashtable that mclsLimitParam
' returns. The change handlers write user edits back into mclsLimitParam. GetValue, SelectState
' and BlindState turn the controls into five-digit command strings and flags, and
' ParamReceivedComplete parses the received strings back into mclsLimitParam. Events from
' mclsTypeParam rebuild the combo lists and enable states, and events from mfrmMdiMain drive key
' lock and visibility. ClsLimitParam must be assigned before the form is shown, because
' RefleshValue dereferences it.
Option Strict On

Public Class fWnd200SEt12

#Region " 定数定義 "
    '外部出力１出力条件設定
    Private Const IDX_CI1 As Integer = 0
    '外部出力１-１出力DO出力選択
    Private Const IDX_CM1 As Integer = 1
    '外部出力１-２出力ON/OFFディレイタイマ設定
    Private Const IDX_CT1 As Integer = 2
    '外部出力２出力条件設定
    Private Const IDX_CI2 As Integer = 3
    '外部出力２-１出力DO出力選択
    Private Const IDX_CM2 As Integer = 4
    '外部出力２-２出力ON/OFFディレイタイマ
    Private Const IDX_CT2 As Integer = 5

    Private Const IDX_OUT1 As Integer = 0
    Private Const IDX_OUT2 As Integer = 1
    Private Const IDX_OUT3 As Integer = 2
    Private Const IDX_OUT4 As Integer = 3
    Private Const IDX_OUT5 As Integer = 4
    Private Const IDX_OUT6 As Integer = 5
    Private Const IDX_OUT7 As Integer = 6
#End Region

#Region " メンバー変数定義 "
    ''' <summary>
    ''' Seven connection choices built by SetComboItem in the current OS language. Positions 0 to 6
    ''' correspond to OUT1 to OUT7, and the AnalogOut handler picks entries from this array by those
    ''' positions.
    ''' </summary>
    Private strParam_CICombox() As String

    ''' <summary>
    ''' Command names in IDX_ order. Every lookup by command string (GetValue, SelectState,
    ''' BlindState, the error handlers and the RefleshValue hashtable keys) resolves through
    ''' Array.IndexOf on this array, so its order must match the IDX_ constants and mctrlValue.
    ''' </summary>
    Private mstrCommand() As String = New String() {"CI1", "CM1", "CT1", _
                "CI2", "CM2", "CT2"}
    ''' <summary>
    ''' Button captions in the same order as mstrCommand, but the CT items use "Ct1"/"Ct2" with a
    ''' lower-case t. The menu handler and SetSelectAll match against these exact strings, not the
    ''' command names.
    ''' </summary>
    Private mstrCaption() As String = New String() {"CI1", "CM1", "Ct1", _
                "CI2", "CM2", "Ct2"}

    ''' <summary>
    ''' Row is chosen by mMemo.gintOsLanguage and column by IDX_ index. InitControl reads row 0 or 1
    ''' directly, so that value must stay within these two rows.
    ''' </summary>
    Private mstrTitle(,) As String = New String(,) { _
    {"ＣＴ１接続先設定", "ＣＴ１電流値モニタ", "ＣＴ１異常電流値設定", "ＣＴ２接続先設定", "ＣＴ２電流値モニタ", "ＣＴ２異常電流値設定"}, _
    {"CT 1 target connection setting", "CT 1 current value monitor", "CT 1 abnormal current value setting", "CT 2 target connection setting", "CT 2 current value monitor", "CT 2 abnormal current value setting"}}

    ''' <summary>
    ''' Unit text per IDX_ column, with the same language row. The CI columns are empty because
    ''' those items are combos.
    ''' </summary>
    Private mstrUnit(,) As String = New String(,) { _
    {String.Empty, "[A]", "[A]", String.Empty, "[A]", "[A]"}, _
    {String.Empty, "[A]", "[A]", String.Empty, "[A]", "[A]"}}

    ''' <summary>
    ''' The six edit controls, indexed by the IDX_ constants. InitControl fills this array, and
    ''' every other member assumes it holds exactly six entries.
    ''' </summary>
    Private mctrlValue() As uEditIfControl


    ''' <summary>
    ''' WithEvents, so assigning through CtrlMain attaches the OnGetParamError and OnSetParamError
    ''' handlers below. ParamReceivedComplete also uses it to map commands to positions in the
    ''' received arrays.
    ''' </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl
    Private WithEvents mclsLimitParam As cLimitParam200

    ''' <summary>
    ''' True only while RefleshValue is writing values into the controls. The combo and numeric
    ''' change handlers exit early while it is set, so loading the display does not echo values back
    ''' into mclsLimitParam.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False

    ''' <summary>
    ''' WithEvents. Its OnValChanged_Opt, AnalogOut and RelateToButton events rebuild the combos and
    ''' switch the controls' enabled states.
    ''' </summary>
    Private WithEvents mclsTypeParam As cTypeParam200

    ''' <summary>
    ''' Assigned at the end of InitControl; the assignment is what connects the key-lock and menu
    ''' event handlers.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

    ''' <summary>
    ''' Last CT enable flags received through OnValChanged_Opt, with element 0 for the first group
    ''' and element 1 for the second. The AnalogOut handler reapplies them after rebuilding the
    ''' combos.
    ''' </summary>
    Private mblnCTEnabled() As Boolean = {False, False}

#End Region

    ''' <summary>
    ''' InitControl runs after InitComponent because it binds the designer-created ctrlValue00 to
    ''' ctrlValue05 controls into mctrlValue.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()

    End Sub

    '-- 初期処理関数------------------------------------------

#Region " 初期処理関数 "
    '==========================================================================
    ' 処理概要   : コントロール初期処理関数
    '
    ' 戻り値     : なし
    '
    ' 機能説明   : コントロールの初期処理定義および初期化を実行する
    '
    ' 備考       : なし
    '
    ' 
    '==========================================================================
    ''' <summary>
    ''' コントロール初期処理関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        Dim cSysDef As New SystemDef.SystemDefWrap.cSystemDef

        ' ReDim with upper bound 5 gives six slots, one per IDX_ constant.
        ReDim mctrlValue(5)
        mctrlValue(IDX_CI1) = Me.ctrlValue00
        ' Only the first title is assigned without ConvNarrow; titles 1 to 5 pass through it.
        mctrlValue(IDX_CI1).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, 0)
        mctrlValue(IDX_CM1) = Me.ctrlValue01
        mctrlValue(IDX_CM1).CaptionTitle = cSysDef.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 1))
        mctrlValue(IDX_CT1) = Me.ctrlValue02
        mctrlValue(IDX_CT1).CaptionTitle = cSysDef.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 2))
        mctrlValue(IDX_CI2) = Me.ctrlValue03
        mctrlValue(IDX_CI2).CaptionTitle = cSysDef.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 3))
        mctrlValue(IDX_CM2) = Me.ctrlValue04
        mctrlValue(IDX_CM2).CaptionTitle = cSysDef.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 4))
        mctrlValue(IDX_CT2) = Me.ctrlValue05
        mctrlValue(IDX_CT2).CaptionTitle = cSysDef.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 5))

        ' Every control gets the same four handlers. Each handler therefore works out which item
        ' raised the event from the sender's name, or from IDX_ comparisons, rather than from
        ' separate subscriptions.
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).CaptionButton = mstrCaption(i)
            mctrlValue(i).Height = 40
            AddHandler mctrlValue(i).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(i).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(i).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        ' コンボボックスの項目を作成
        SetComboItem()

        ' Assigning the WithEvents field here is what starts delivery of the key-lock and menu
        ' events from the MDI parent.
        mfrmMdiMain = CType(mMemo.gfrmMdiMain, fMdiMain)

    End Sub

    ''' <summary>
    ''' コンボボックスの項目を作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboItem()

        Dim cSysDef As New SystemDef.SystemDefWrap.cSystemDef
        ' The language test compares against JPN only; any other language value gets the English
        ' texts.
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            Me.strParam_CICombox = New String() {"1:OUT1に接続(D0の場合設定可)", "2:OUT2に接続(D0の場合設定可)", "3:OUT3に接続(オプション有りの場合設定可)", "4:OUT4に接続(オプション有りの場合設定可)", _
                                  "5:OUT5に接続(オプション有りの場合設定可)", "6:OUT6に接続(オプション有りの場合設定可)", "7:OUT7に接続(オプション有りの場合設定可)"}
        Else
            Me.strParam_CICombox = New String() {"1:Connected to OUT 1(settable when D0)", "2:Connected to OUT 2(settable when D0)", "3:Connected to OUT 3(settable when an option existent)", "4:Connected to OUT 4(settable when an option existent)", _
                      "5:Connected to OUT 5(settable when an option existent)", "6:Connected to OUT 6(settable when an option existent)", "7:Connected to OUT 7(settable when an option existent)"}
        End If
        ' Both CI combos receive the same full list of seven items. The AnalogOut handler later
        ' replaces the list with only the outputs that its flags allow.
        mctrlValue(IDX_CI1).ComboValue = cSysDef.ConvNarrow(strParam_CICombox)
        mctrlValue(IDX_CI2).ComboValue = cSysDef.ConvNarrow(strParam_CICombox)

    End Sub

#End Region

#Region " 公開プロパティ，関数定義 "
    '==========================================================================
    ' 処理概要   : 表示初期化関数
    '
    ' 戻り値     : なし
    '
    ' 機能説明   : コントロールの各値をメモリ上の値にて初期化する
    '
    ' 備考       : なし
    '
    ' 
    '==========================================================================
    ''' <summary>
    ''' 表示初期化関数
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitDisplay()

        '-- 値の初期値セット-------------------------------------------
        RefleshValue()

        '一括取りやめフラグはMoveControlで行われるので初期化
        Me.ctrlFunction.btnAllBlindChange = False

        '一括選択フラグはMoveControlで行われるので初期化
        Me.ctrlFunction.btnAllSelectChange = False

    End Sub

    ''' <summary>
    ''' アクティブ時に呼び出される関数
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetSelectAll() As Integer
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next
    End Function

    ''' <summary>
    ''' アクティブ時に呼び出される関数
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetSelectAll(ByVal strNotUse As System.Collections.Generic.List(Of String)) As Integer
        ' A Nothing list checks every item. Otherwise, items whose caption appears in the list are
        ' unchecked and all others are checked.
        For i As Integer = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(i).IsSelectChecked = True
            Else
                ' Matching uses CaptionButton, which InitControl sets from mstrCaption, so the
                ' list must contain "Ct1"/"Ct2" rather than "CT1"/"CT2" to exclude those items.
                If strNotUse.IndexOf(mctrlValue(i).CaptionButton) < 0 Then
                    mctrlValue(i).IsSelectChecked = True
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Setting this hooks the mctrlMain event handlers, so it must be assigned before errors or
    ''' received data are routed to this form.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            mctrlMain = Value
        End Set
    End Property

    ''' <summary>
    ''' RefleshValue, ParamReceivedComplete and the AnalogOut handler dereference this without a
    ''' Nothing check; only the two change handlers test it.
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal Value As cLimitParam200)
            mclsLimitParam = Value
        End Set
    End Property

    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal Value As cTypeParam200)
            mclsTypeParam = Value
        End Set
    End Property

    ''' <summary>
    ''' コマンド列を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property

    ''' <summary>
    ''' ボタン名列を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' 内部使用コントロールの使用許可を設定する
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal Value As Boolean)
            ' The whole group is disabled while the loop runs and re-enabled at the end whatever
            ' Value is. Value only controls ctrlBlind and ctrlFunction.
            Me.grpBase.Enabled = False

            For i As Integer = 0 To mctrlValue.Length - 1
                ' Only disabling resets each item's SendStatus to IDLE, which clears any GET_NG or
                ' SET_NG marking set by the error handlers. Enabling leaves the status as it is.
                If Value = False Then
                    '取りやめにてエラーメッセージ削除

                    mctrlValue(i).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If
            Next

            Me.ctrlBlind.Enabled = Value
            Me.ctrlFunction.Enabled = Value

            Me.grpBase.Enabled = True

        End Set
    End Property

    ''' <summary>
    ''' CommandStringを指定して入力された設定値を返す
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim strMsg As String = String.Empty
            ' A command not in mstrCommand gives -1, which falls through to Case Else and returns
            ' an empty string.
            Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCmd)

            Select Case intIdx
                Case IDX_CI1, IDX_CI2
                    ' Combo items yield their value padded to five digits; a value of 3 becomes
                    ' "00003".
                    strMsg = Format(mctrlValue(intIdx).IsComboValue, "00000")
                Case IDX_CM1, IDX_CM2
                    ' The monitor items are never sent with a value, so they always report
                    ' "00000".
                    strMsg = "00000"
                Case IDX_CT1, IDX_CT2
                    ' Numeric values are scaled by 10 before padding; 12.3 becomes 123 and then
                    ' "00123". ParamReceivedComplete applies the matching factor of 0.1 when
                    ' parsing received data.
                    strMsg = Format(Convert.ToDouble(mctrlValue(intIdx).IsNumericValue) * 10, "00000")
                Case Else
                    strMsg = String.Empty
            End Select

            Return strMsg
        End Get
    End Property

    ''' <summary>
    ''' CommandStringを指定してSelect状態を返す(1:True 0:False)
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intState As Integer
            ' strCmd must be one of mstrCommand. Any other string gives -1, and indexing
            ' mctrlValue with it throws.
            Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(intIdx).IsSelectChecked = True Then
                intState = 1
            Else
                intState = 0
            End If

            Return intState

        End Get
    End Property

    ''' <summary>
    ''' CommandStringを指定してBlind状態を返す(0:取りやめない 1:取りやめる)
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intState As Integer
            ' The same precondition as SelectState applies: strCmd must be one of mstrCommand.
            Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCmd)

            ' As on the other pages, a checked blind box yields 0 and an unchecked one yields 1.
            If mctrlValue(intIdx).IsBlindChecked = True Then
                intState = 0
            Else
                intState = 1
            End If

            Return intState

        End Get
    End Property

    ''' <summary>
    ''' ComboCountが2以上すなわち選択項目があるコントロールのComboInfoを構造体配列にて返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ComboInfo() As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO()
        Get
            ' Sized for all six commands, then trimmed once the two monitor items have been
            ' skipped.
            Dim udtComboInfo(mstrCommand.Length - 1) As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO
            Dim j As Integer = 0

            '電流値モニタは除外する
            For i As Integer = 0 To udtComboInfo.Length - 1
                ' Skips CM1 and CM2, so the entries come out in the order CI1, CT1, CI2, CT2 and j
                ' ends at 4.
                If (i <> IDX_CM1) And (i <> IDX_CM2) Then

                    udtComboInfo(j).strCommand = mstrCommand(i)
                    udtComboInfo(j).strCaption = mstrCaption(i)
                    udtComboInfo(j).intComboCount = mctrlValue(i).ComboCount
                    ' Reads the control's first four combo item texts through its default indexed
                    ' property.
                    udtComboInfo(j).strItems1 = mctrlValue(i)(0)
                    udtComboInfo(j).strItems2 = mctrlValue(i)(1)
                    udtComboInfo(j).strItems3 = mctrlValue(i)(2)
                    udtComboInfo(j).strItems4 = mctrlValue(i)(3)

                    ' Each entry gets its own four-element array of selected indices, one per
                    ' combo of the control.
                    ReDim udtComboInfo(j).intSelectedIndex(3)
                    For lngIndex As Integer = 0 To 3
                        udtComboInfo(j).intSelectedIndex(lngIndex) = mctrlValue(i).IsComboSelectedIndex(lngIndex)
                    Next

                    udtComboInfo(j).decNUDValue = mctrlValue(i).IsNumericValue
                    udtComboInfo(j).nudLimit = mctrlValue(i).LimitParam

                    j += 1
                End If
            Next

            ' With j = 4, the array is trimmed to upper bound 3: four entries with their contents
            ' preserved.
            ReDim Preserve udtComboInfo(j - 1)

            Return udtComboInfo

        End Get
    End Property

    ''' <summary>
    ''' 入力コントロールの配列を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            Return mctrlValue
        End Get
    End Property

#End Region

    Private Sub fWnd200SEt12_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        ' Keeps the inner controls' enabled state, and the SendStatus reset, in step with the
        ' form's own Enabled property.
        ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt12_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub fWnd200SEt12_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub fWnd200SEt12_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The window title reuses the group box text, so both show the same caption.
        Me.Text = Me.grpBase.Text
        ' "12" is the set number that mfrmMdiMain_OnMenuSelectAllStatusChanged compares menu
        ' captions against.
        Me.ctrlBlind.SetNo = "12"

    End Sub

    Private Sub fWnd200SEt12_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''' <summary>
    ''' Any size change, including a restore or minimize, sets the form back to maximized.
    ''' </summary>
    Private Sub fWnd200SEt12_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        '-- 復帰仕様-----------------------------------------------------
        Me.WindowState = FormWindowState.Maximized

    End Sub

    Private Sub fWnd200SEt12_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Each time the form becomes visible it reloads from mclsLimitParam, so values changed
        ' elsewhere while it was hidden are shown.
        If CType(sender, fWnd200SEt12).Visible = True Then
            ' 値の初期値セット-------------------------------------------
            RefleshValue()
        End If
    End Sub

    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        '-- 一括取りやめ仕様-------------------------------------------
        For i As Integer = 0 To mctrlValue.Length - 1
            ' Only items that are both visible and select-enabled follow the bulk blind state. The
            ' set-level ctrlBlind is updated afterwards regardless.
            If mctrlValue(i).ControlVisible = True AndAlso mctrlValue(i).SelectEnabled = True Then
                mctrlValue(i).IsBlindChecked = blnChecked
            End If
        Next
        Me.ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        '-- 一括選択仕様-----------------------------------------------
        If mctrlValue Is Nothing Then
            '未使用
        Else

            For i As Integer = 0 To mctrlValue.Length - 1
                ' Hidden items are left unchanged. Visible items that cannot be selected are
                ' forced unchecked even when blnChecked is True.
                If mctrlValue(i).ControlVisible = True Then
                    If mctrlValue(i).SelectEnabled = True Then
                        mctrlValue(i).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(i).IsSelectChecked = False
                    End If
                End If
            Next

        End If
    End Sub

    '-- 赤枠-----------------------------------------------------
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError

        ' Commands from other pages are not in mstrCommand and give -1, so the error is ignored
        ' here.
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)

        If intIdx >= 0 Then
            ' Marks the item with GET_NG; ControlEnabled(False) resets it to IDLE.
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG
        End If

    End Sub

    '-- 赤枠-----------------------------------------------------
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError

        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)

        If intIdx >= 0 Then
            ' Marks the item with SET_NG, cleared the same way through ControlEnabled(False).
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG
        End If

    End Sub

    ''' <summary>
    ''' 受信完了後　表示更新処理
    ''' </summary>
    ''' <param name="strData">受信データ</param>
    ''' <param name="intBlind">blind状態</param>
    ''' <param name="intExec">実施/未実施/取りやめ状態</param>
    ''' <remarks></remarks>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        ' strData, intBlind and intExec are parallel arrays indexed by the position that
        ' mctrlMain.IsSendCommandIndex returns for each command.
        Dim cSysDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim intIdx As Integer
        Dim strTitle As String
        Dim strMsg As String

        ' Each item is processed only if its select box is ticked, and the box is read before
        ' being overwritten from intExec. CI values are parsed as integers and written back as
        ' plain text, so "00003" becomes "3". CM and CT values are multiplied by 0.1, so "00123"
        ' becomes 12.3. Results go into mclsLimitParam, not straight into the controls. An
        ' exception at any step stops the remaining items, while those already updated keep their
        ' new values.
        Try
            ' Select実施？
            If mctrlValue(IDX_CI1).IsSelectChecked = True Then
                '実施のため受信データを表示します。
                ' インデックス取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CI1))
                '表示更新
                mclsLimitParam.IdxCI1 = Integer.Parse(strData(intIdx)).ToString
                ' Blind有り？
                mctrlValue(IDX_CI1).IsBlindChecked = cSysDef.ConvBoolean(intBlind(intIdx))
                'IsEnabled更新
                mctrlValue(IDX_CI1).IsSelectChecked = Not cSysDef.ConvBoolean(intExec(intIdx))
            End If

            ' Select実施？
            If mctrlValue(IDX_CM1).IsSelectChecked = True Then
                '実施のため受信データを表示します。
                ' インデックス取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CM1))
                '表示更新
                mclsLimitParam.ValCM1 = CDec(Decimal.Parse(strData(intIdx)) * 0.1)
                ' Blind有り？
                mctrlValue(IDX_CM1).IsBlindChecked = cSysDef.ConvBoolean(intBlind(intIdx))
                'IsEnabled更新
                mctrlValue(IDX_CM1).IsSelectChecked = Not cSysDef.ConvBoolean(intExec(intIdx))
            End If

            ' Select実施？
            If mctrlValue(IDX_CT1).IsSelectChecked = True Then
                '実施のため受信データを表示します。
                ' インデックス取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CT1))
                '表示更新
                mclsLimitParam.ValCT1 = CDec(Decimal.Parse(strData(intIdx)) * 0.1)
                ' Blind有り？
                mctrlValue(IDX_CT1).IsBlindChecked = cSysDef.ConvBoolean(intBlind(intIdx))
                'IsEnabled更新
                mctrlValue(IDX_CT1).IsSelectChecked = Not cSysDef.ConvBoolean(intExec(intIdx))
            End If

            ' Select実施？
            If mctrlValue(IDX_CI2).IsSelectChecked = True Then
                '実施のため受信データを表示します。
                ' インデックス取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CI2))
                '表示更新
                mclsLimitParam.IdxCI2 = Integer.Parse(strData(intIdx)).ToString
                ' Blind有り？
                mctrlValue(IDX_CI2).IsBlindChecked = cSysDef.ConvBoolean(intBlind(intIdx))
                'IsEnabled更新
                mctrlValue(IDX_CI2).IsSelectChecked = Not cSysDef.ConvBoolean(intExec(intIdx))
            End If

            ' Select実施？
            If mctrlValue(IDX_CM2).IsSelectChecked = True Then
                '実施のため受信データを表示します。
                ' インデックス取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CM2))
                '表示更新
                mclsLimitParam.ValCM2 = CDec(Decimal.Parse(strData(intIdx)) * 0.1)
                ' Blind有り？
                mctrlValue(IDX_CM2).IsBlindChecked = cSysDef.ConvBoolean(intBlind(intIdx))
                'IsEnabled更新
                mctrlValue(IDX_CM2).IsSelectChecked = Not cSysDef.ConvBoolean(intExec(intIdx))
            End If

            ' Select実施？
            If mctrlValue(IDX_CT2).IsSelectChecked = True Then
                '実施のため受信データを表示します。
                ' インデックス取得
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CT2))
                '表示更新
                mclsLimitParam.ValCt2 = CDec(Decimal.Parse(strData(intIdx)) * 0.1)
                ' Blind有り？
                mctrlValue(IDX_CT2).IsBlindChecked = cSysDef.ConvBoolean(intBlind(intIdx))
                'IsEnabled更新
                mctrlValue(IDX_CT2).IsSelectChecked = Not cSysDef.ConvBoolean(intExec(intIdx))
            End If

            '一括変更
            intIdx = mctrlMain.IsSendCommandIndex("012")

            ' The set-level blind box is taken from the received entry for the "012" command
            ' rather than from any single item.
            Me.ctrlBlind.IsBlindChecked = cSysDef.ConvBoolean(intBlind(intIdx))

        Catch ex As System.Exception
            ' Any parse or index failure above ends up here; the message includes the exception
            ' text and the form name.
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbNewLine & "表示の更新ができません。" & vbNewLine & ex.Message & vbNewLine & Me.Name
                strTitle = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbNewLine & "Unable to update display." & vbNewLine & ex.Message & vbNewLine & Me.Name
                strTitle = "Display update error"
            End If
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスの項目が変更された場合にmclsLimitParamに設定値を格納する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        ' Skipped while RefleshValue is loading, so setting the combos programmatically does not
        ' write back into mclsLimitParam.
        If mblnRefleshFlg Then Exit Sub
        Dim cSysDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim strSingleName As String = CType(sender, uEditIfControl).Name
        If Not mclsLimitParam Is Nothing Then
            ' The item is identified by passing the sender's control name to cSysDef.IsContorlNo
            ' and matching the result against the IDX_ constants. Only the two CI items carry a
            ' combo value to store.
            Select Case cSysDef.IsContorlNo(strSingleName)
                Case IDX_CI1
                    ' Stores the text of the first combo's current value, the same string form
                    ' that RefleshValue reads back through strIdx(0).
                    mclsLimitParam.IdxCI1 = CStr(mctrlValue(IDX_CI1).IsComboValueString(0))
                Case IDX_CM1
                    'テキストボックスのため参照しません
                Case IDX_CT1
                    'テキストボックスのため参照しません
                Case IDX_CI2
                    mclsLimitParam.IdxCI2 = CStr(mctrlValue(IDX_CI2).IsComboValueString(0))
                Case IDX_CM2
                    'テキストボックスのため参照しません
                Case IDX_CT2
                    'テキストボックスのため参照しません
            End Select
        End If
    End Sub

    ''' <summary>
    ''' 数値が変更された場合にmclsLimitParamに設定値を格納する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        ' Suppressed during RefleshValue for the same reason as the combo handler.
        If mblnRefleshFlg Then Exit Sub

        Dim cSysDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim strSingleName As String = CType(sender, uEditIfControl).Name
        If Not mclsLimitParam Is Nothing Then
            ' Only CT1 and CT2 hold editable numbers. CI changes arrive through the combo handler,
            ' and the CM items are display-only labels.
            Select Case cSysDef.IsContorlNo(strSingleName)
                Case IDX_CI1
                    'コンボのため参照しません
                Case IDX_CM1
                    'テキストボックスのため参照しません
                Case IDX_CT1
                    ' Stored as entered, without the ×10 scaling that GetValue applies when
                    ' building the command string.
                    mclsLimitParam.ValCT1 = CDec(mctrlValue(IDX_CT1).IsNumericValue)
                Case IDX_CI2
                    'コンボのため参照しません
                Case IDX_CM2
                    'テキストボックスのため参照しません
                Case IDX_CT2
                    mclsLimitParam.ValCt2 = CDec(mctrlValue(IDX_CT2).IsNumericValue)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' ヘルパーボタンがクリックされた場合にヘルパー画面を表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The item index comes from the last two characters of the control name: ctrlValue05 gives
        ' 5, which is IDX_CT2. A name that does not end in two digits would make the conversion
        ' throw.
        Dim strName As String = CType(sender, uEditIfControl).Name
        Dim intIndex As Integer = CType(strName.Substring(strName.Length - 2, 2), Integer)
        Dim intPageNo As Integer = 56
        Dim intScrollPoint As Integer = 0

        ' The CT and CM items open the help at scroll point 500, while the CI items stay at 0.
        If intIndex = IDX_CT1 Then
            intScrollPoint = 500
        End If

        If intIndex = IDX_CM1 Then
            intScrollPoint = 500
        End If

        If intIndex = IDX_CT2 Then
            intScrollPoint = 500
        End If

        If intIndex = IDX_CM2 Then
            intScrollPoint = 500
        End If

        ' Indices 3 to 5 (the second group) use the following page. For example, ctrlValue04 gives
        ' page 57 at scroll point 500, and ctrlValue00 gives page 56 at scroll point 0.
        If intIndex >= IDX_CI2 And intIndex <= IDX_CT2 Then
            intPageNo += 1
        End If

        ' The dialog is hidden before its page and scroll point change and then shown again, so an
        ' already open help window is reset to the new position.
        mMemo.gdlgHelp.Hide()
        mMemo.gdlgHelp.PageNo = intPageNo
        mMemo.gdlgHelp.ScrollPoint = intScrollPoint

        mMemo.gdlgHelp.Show()
    End Sub

    ''' <summary>
    ''' グループボックスのClickイベントをここでハンドルして、
    ''' 操作中のコントロールにフォーカスを移す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Moves focus to the panel that holds the edit controls.
        Me.pnlEditIf.Focus()
    End Sub

    Private Sub mclsTypeParam_OnValChanged_Opt(ByRef blnCT() As Boolean, ByRef blnDI() As Boolean) Handles mclsTypeParam.OnValChanged_Opt
        ' Saved for the AnalogOut handler, which reapplies these flags after rebuilding the
        ' combos.
        mblnCTEnabled = blnCT

        ' A CI combo is enabled only if ArrayEquals does not report its item counts as {0,0,0,0}.
        ' With no items it stays in the state the AnalogOut handler left it, while the CM and CT
        ' items always follow the flag.
        If Not SystemDef.SystemDefWrap.cSystemDef.ArrayEquals( _
            mctrlValue(0).CombosItemCount, New Integer() {0, 0, 0, 0}) Then
            mctrlValue(IDX_CI1).Enabled = blnCT(0)
        End If
        mctrlValue(IDX_CM1).Enabled = blnCT(0)
        mctrlValue(IDX_CT1).Enabled = blnCT(0)

        If Not SystemDef.SystemDefWrap.cSystemDef.ArrayEquals( _
            mctrlValue(3).CombosItemCount, New Integer() {0, 0, 0, 0}) Then
            mctrlValue(IDX_CI2).Enabled = blnCT(1)
        End If
        mctrlValue(IDX_CM2).Enabled = blnCT(1)
        mctrlValue(IDX_CT2).Enabled = blnCT(1)
    End Sub

    Private Sub mclsTypeParam_OnValChanged_AnalogOut1234567(ByVal blnVal1 As Boolean, ByVal blnVal2 As Boolean, ByVal blnVal34 As Boolean, ByVal blnVal56 As Boolean, ByVal blnVal7 As Boolean) Handles mclsTypeParam.OnValChanged_AnalogOut1234567
        Dim cSysDef As New SystemDef.SystemDefWrap.cSystemDef
        ' Defaults to "1" for both groups when the combos are still empty and there is no current
        ' choice to keep.
        Dim strIndex() As String = New String() {"1", "1"}

        ' Only the first CI control's count is checked. Both CI combos are always filled from the
        ' same list, so they are empty or non-empty together.
        If mctrlValue(0).CombosItemCount(0) > 0 Then
            strIndex(0) = CType(mctrlValue(0).IsComboValueString, String)
            strIndex(1) = CType(mctrlValue(3).IsComboValueString, String)
        End If

        ' Both lists are rebuilt from scratch, so the item order always follows OUT1 to OUT7 and
        ' skips the outputs the flags exclude.
        mctrlValue(0).ClearComboItems()
        mctrlValue(3).ClearComboItems()

        ' OUT1 and OUT2 are added when their flag is False, while OUT3 to OUT7 are added when
        ' theirs is True. For example, blnVal1=True, blnVal2=False, blnVal34=True and the rest
        ' False gives OUT2, OUT3, OUT4.
        If blnVal1 = False Then
            mctrlValue(0).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(0)))
            mctrlValue(3).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(0)))
        End If
        If blnVal2 = False Then
            mctrlValue(0).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(1)))
            mctrlValue(3).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(1)))
        End If
        If blnVal34 = True Then
            mctrlValue(0).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(2)))
            mctrlValue(3).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(2)))
            mctrlValue(0).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(3)))
            mctrlValue(3).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(3)))
        End If
        If blnVal56 = True Then
            mctrlValue(0).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(4)))
            mctrlValue(3).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(4)))
            mctrlValue(0).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(5)))
            mctrlValue(3).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(5)))
        End If
        If blnVal7 = True Then
            mctrlValue(0).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(6)))
            mctrlValue(3).AddComboItems(cSysDef.ConvNarrow(strParam_CICombox(6)))
        End If

        ' With no items available, both stored CI values are reset to "1" and all six items are
        ' disabled, whatever the CT flags are.
        If mctrlValue(0).CombosItemCount(0) <= 0 OrElse mctrlValue(3).CombosItemCount(0) <= 0 Then
            mclsLimitParam.IdxCI1 = "1"
            mclsLimitParam.IdxCI2 = "1"
            mctrlValue(IDX_CI1).Enabled = False
            mctrlValue(IDX_CI2).Enabled = False
            mctrlValue(IDX_CM1).Enabled = False
            mctrlValue(IDX_CT1).Enabled = False
            mctrlValue(IDX_CM2).Enabled = False
            mctrlValue(IDX_CT2).Enabled = False
        Else
            ' Enable states come from the last OnValChanged_Opt flags rather than from this event.
            mctrlValue(IDX_CI1).Enabled = mblnCTEnabled(0)
            mctrlValue(IDX_CI2).Enabled = mblnCTEnabled(1)
            ' Restores the choice saved before clearing if that value still exists in the new
            ' list; otherwise the first remaining item is selected.
            If mctrlValue(IDX_CI1).TryIsComboValueString(0, strIndex(0)) Then
                mctrlValue(IDX_CI1).IsComboValueString = strIndex(0)
            Else
                mctrlValue(IDX_CI1).IsComboSelectedIndex = 0
            End If
            If mctrlValue(IDX_CI2).TryIsComboValueString(0, strIndex(1)) Then
                mctrlValue(IDX_CI2).IsComboValueString = strIndex(1)
            Else
                mctrlValue(IDX_CI2).IsComboSelectedIndex = 0
            End If
            mctrlValue(IDX_CM1).Enabled = mblnCTEnabled(0)
            mctrlValue(IDX_CT1).Enabled = mblnCTEnabled(0)
            mctrlValue(IDX_CM2).Enabled = mblnCTEnabled(1)
            mctrlValue(IDX_CT2).Enabled = mblnCTEnabled(1)
        End If
    End Sub

    ''' <summary>
    ''' ボタンに関連する項目を操作可能とする
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <param name="blnVal"></param>
    ''' <remarks></remarks>
    Private Sub mclsTypeParam_OnValChanged_RelateToButton(ByVal intIndex As Integer, ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_RelateToButton
        ' Only button index 13 affects this page; all six items are enabled or disabled together.
        If intIndex = 13 Then
            If blnVal = False Then
                For Each c As uEditIfControl In mctrlValue
                    c.Enabled = False
                Next
            Else
                For Each c As uEditIfControl In mctrlValue
                    c.Enabled = True
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A key-lock value of 1 locks every item and sets ctrlFunction.KeyLoc to False. Any other
    ''' value unlocks them. ctrlBlind receives the raw integer instead.
    ''' </summary>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        For i As Integer = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                'キーロックON時の処理
                mctrlValue(i).KeyLockEnabled = False    'キーロック
            Else
                'キーロックOFF時の処理
                mctrlValue(i).KeyLockEnabled = True     'キーロック解除
            End If
        Next

        '一括変更キーロック制御
        Me.ctrlFunction.KeyLoc = CType(IIf(intKeyLoc = 1, False, True), Boolean)

        '一括変更Blindキーロック制御
        Me.ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    ''' <summary>
    ''' Mdi子画面メニュー選択時にコントロールの可視状態を変更する
    ''' </summary>
    ''' <param name="strCaption">表示中のキャプション</param>
    ''' <param name="blnChecked">メニューのチェック状態</param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        ' Matches against mstrCaption, so the menu caption must use the "Ct1"/"Ct2" spelling for
        ' the CT items.
        Dim intIdx As Integer = Array.IndexOf(mstrCaption, strCaption)
        If intIdx >= 0 Then

            mctrlValue(intIdx).ControlVisible = blnChecked

            ' Passes the whole control array after the change, not just the one item whose
            ' visibility changed.
            mMain.EditIfVisebled(mctrlValue)

        End If
    End Sub

    ''' <summary>
    ''' Mdi子画面メニュー選択してのSelectAll状態
    ''' </summary>
    ''' <param name="strCaption">表示中のキャプション</param>
    ''' <param name="blnChecked">メニューのチェック状態</param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        ' Reacts only when the menu caption equals this form's set number "12" as set in the Load
        ' handler.
        If strCaption = Me.ctrlBlind.SetNo Then
            Me.ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

    Public Sub RefleshValue()
        ' Set first so that the combo and numeric change handlers ignore the values written in the
        ' loop below.
        mblnRefleshFlg = True
        Dim strtblParam As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO

        ' Keys are the command strings from mstrCommand. A command missing from the table leaves
        ' its control untouched.
        Dim htParam As System.Collections.Hashtable = mclsLimitParam.GetSEt12Param

        For i As Integer = 0 To Me.mstrCommand.Length - 1

            If htParam.Contains(mstrCommand(i)) Then

                strtblParam = CType(htParam(mstrCommand(i)), SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO)

                Select Case i
                    Case IDX_CI1
                        ' A CI combo with no items cannot show a value, so the stored value is
                        ' forced to "1" instead.
                        If Me.mctrlValue(IDX_CI1).cboValue1.Items.Count > 0 Then
                            If Me.mctrlValue(IDX_CI1).TryIsComboValueString(0, strtblParam.EditValue.strIdx(0)) Then
                                mctrlValue(IDX_CI1).IsComboValueString = strtblParam.EditValue.strIdx(0)
                            Else
                                ' When the stored value is not in the current list, the first item
                                ' is selected. Because the change handler is suppressed here, the
                                ' new value is written back to mclsLimitParam explicitly to keep
                                ' the two in step.
                                mctrlValue(IDX_CI1).IsComboSelectedIndex(0) = 0
                                Me.mclsLimitParam.IdxCI1 = mctrlValue(IDX_CI1).IsComboValueString
                            End If
                        Else
                            Me.mclsLimitParam.IdxCI1 = "1"
                        End If
                    Case IDX_CM1
                        ' The monitor value is shown as text with one decimal; 12.34 appears as
                        ' "12.3".
                        mctrlValue(IDX_CM1).IsLabelValue = Format(strtblParam.EditValue.decParam, "0.0")
                        mctrlValue(IDX_CM1).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_CM1)
                    Case IDX_CT1
                        ' The limits are assigned before the value, so the numeric value is set
                        ' after the control already has this item's limits.
                        mctrlValue(IDX_CT1).LimitParam = strtblParam.LimitParam
                        mctrlValue(IDX_CT1).IsNumericValue = strtblParam.EditValue.decParam
                        mctrlValue(IDX_CT1).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_CT1)
                    Case IDX_CI2
                        If Me.mctrlValue(IDX_CI2).cboValue1.Items.Count <> 0 Then
                            If Me.mctrlValue(IDX_CI2).TryIsComboValueString(0, strtblParam.EditValue.strIdx(0)) Then
                                mctrlValue(IDX_CI2).IsComboValueString = strtblParam.EditValue.strIdx(0)
                            Else
                                mctrlValue(IDX_CI2).IsComboSelectedIndex(0) = 0
                                Me.mclsLimitParam.IdxCI2 = mctrlValue(IDX_CI2).IsComboValueString
                            End If
                        Else
                            Me.mclsLimitParam.IdxCI2 = "1"
                        End If
                    Case IDX_CM2
                        mctrlValue(IDX_CM2).IsLabelValue = Format(strtblParam.EditValue.decParam, "0.0")
                        mctrlValue(IDX_CM2).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_CM2)
                    Case IDX_CT2
                        mctrlValue(IDX_CT2).LimitParam = strtblParam.LimitParam
                        mctrlValue(IDX_CT2).IsNumericValue = strtblParam.EditValue.decParam
                        mctrlValue(IDX_CT2).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_CT2)
                End Select
            End If
        Next
        ' Cleared at the end so that later user edits reach mclsLimitParam again.
        mblnRefleshFlg = False
    End Sub

    Public Function IsSelected() As Boolean()

        ' Returns six flags in IDX_ order, one per item's select box.
        Dim IsSelectedList As New List(Of Boolean)

        '選択内容を返す
        For idx As Integer = 0 To Me.mctrlValue.Length - 1

            IsSelectedList.Add(Me.mctrlValue(idx).IsSelectChecked)

        Next

        Return IsSelectedList.ToArray

    End Function

End Class
