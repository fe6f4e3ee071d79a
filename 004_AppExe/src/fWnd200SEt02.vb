' Windows form that edits one set of seven controller parameters: remote SV input type, the
' display scaling upper and lower limits, PV gain, PV bias, PV filter and local/remote mode. Each
' parameter is shown in a uEditIfControl whose position in mctrlValue matches the IDX_ constants
' and the parallel command, caption, title and unit tables. User edits flow from the controls into
' the shared cLimitParam200 object. RefleshValue then reads the per-command table back from that
' object to redraw limits, values and units, guarded by mblnRefleshFlg. Outgoing values are
' formatted by the default GetValue property as scaled integer text, and ParamReceivedComplete
' parses reply strings back into the limit object while updating blind and select states. CtrlMain
' and ClsLimitParam must be assigned before the form is shown or InitDisplay runs, because
' RefleshValue reads the limit object without checking for Nothing.
Imports ButtonControl
Public Class fWnd200SEt02
#Region "定数定義"
    ''' <summary>
    ''' These positions are shared by mctrlValue, mstrCommand, mstrCaption and the second dimension
    ''' of mstrTitle and mstrUnit. Every lookup by command string goes through Array.IndexOf on
    ''' mstrCommand and lands on one of these values, or on -1 when the string is unknown.
    ''' </summary>
    Private Const IDX_IN2 As Integer = 0            'INP  入力種類 (RSV/LOC)
    Private Const IDX_FH2 As Integer = 1            '漕FSH2   上限値             (RSV/LOC)
    Private Const IDX_FL2 As Integer = 2            '漕FSL2   下限値             (RSV/LOC)
    Private Const IDX_PG2 As Integer = 3            '漕PHG    PV補正ゲイン    (RSV/LOC)
    Private Const IDX_PS2 As Integer = 4            '漕PHS    PV補正バイアス  (RSV/LOC)
    Private Const IDX_PF2 As Integer = 5            '漕PTM    PVフィルタ  (RSV/LOC)
    Private Const IDX__LR As Integer = 6            '漕_LR   　ローカル/リモート
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' Command strings in IDX_ order. The local/remote entry is three characters with a leading
    ''' space, so GetValue, SelectState, BlindState and the error handlers only find it when the
    ''' caller passes exactly the same string.
    ''' </summary>
    Private mstrCommand() As String = {"IN2", _
                                       "FH2", _
                                       "FL2", _
                                       "PG2", _
                                       "PS2", _
                                       "PF2", _
                                       " LR"}

    ''' <summary>
    ''' Button captions in IDX_ order. They are also the keys matched by SetSelectAll exclusions and
    ''' by the MDI menu visibility event.
    ''' </summary>
    Private mstrCaption() As String = {"INP2", _
                                       "FSH2", _
                                       "FSL2", _
                                       "PVG2", _
                                       "PVS2", _
                                       "PdF2", _
                                       "LR"}

    ''' <summary>
    ''' The first dimension is chosen by mMemo.gintOsLanguage: row 0 holds the Japanese titles and
    ''' row 1 the English ones. The second dimension follows the IDX_ order.
    ''' </summary>
    Private mstrTitle(,) As String = {{"リモートＳＶ入力種類設定", _
                                       "リモートＳＶ表示スケーリング上限設定", _
                                       "リモートＳＶ表示スケーリング下限設定", _
                                       "リモートＳＶＰＶ補正ゲイン設定", _
                                       "リモートＳＶＰＶ補正ゼロ設定", _
                                       "リモートＳＶＰＶフィルタ設定", _
                                       "ローカル/リモート切り替え"}, _
                                       {"Remote SV input type setting", _
                                        "Display scaling upper limit setting", _
                                        "Display scaling lower limit setting", _
                                        "PV compensation gain setting", _
                                        "PV compensation zero setting", _
                                        "PV filter setting", _
                                        "Local/remote switchover"}}

    ''' <summary>
    ''' Uses the same layout as mstrTitle, but this form reads only columns 3, 5 and 6. The FH2, FL2
    ''' and PS2 units come from mMemo.gstrUnitCFD in RefleshValue instead.
    ''' </summary>
    Private mstrUnit(,) As String = {{String.Empty, "[dig]", "[dig]", "[倍]", "[°C,°F,dig]", "[秒]", String.Empty}, _
                                     {String.Empty, "[dig]", "[dig]", "[times]", "[°C,°F,dig]", "[sec]", String.Empty}}

    Private mctrlValue() As uEditIfControl          'データタイトル、値、単位表示を行うコントロールの配列
    Private mintValDP As Integer
    Private mudtLimit() As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM       'リミットパラメータ
    Private mintChkInpFlg As Integer                                            'チェック時の制御入力優先
    Private WithEvents mctrlMain As MainControl.uMainControl                    'メインコントロールオブジェクト
    Private WithEvents mclsLimitParam As AppExe.cLimitParam200                  'リミットパラメータオブジェクト
    ''' <summary>
    ''' True only while RefleshValue runs. The combo and numeric change handlers return at once
    ''' while it is set, so values RefleshValue writes into the controls are not copied back into
    ''' the limit object and do not start another refresh.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False                                   '画面更新中フラグ
    Private WithEvents mclsTypeParam As cTypeParam200                           'タイプパラメータオブジェクト（制限時のコントロールEnabled制御を行うため）
    ''' <summary>
    ''' Assigned in InitControl, so the key lock and menu events from the MDI parent reach this form
    ''' only after construction has finished.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain                                   'MDI親フォーム
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' InitControl uses the designer-created controls, so it must run after InitializeComponent.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' 画面初期化
        InitControl()
    End Sub
#End Region

#Region "コントロール初期化処理"
    '**********************************************************
    '  初期設定処理
    '**********************************************************
    Private Sub InitControl()
        ' Binds the seven designer controls into mctrlValue in IDX_ order and sets their titles in
        ' the current language. It then applies a common layout, routes every control's events to
        ' the shared handlers and loads the combo lists.
        Dim clsSys As New SystemDef.SystemDefWrap.cSystemDef

        ' ReDim with an upper bound of 6 gives indexes 0 to 6, one per entry of mstrCommand.
        ReDim mctrlValue(6)                                         '配列ポインタの再定義
        ReDim mudtLimit(6)

        mctrlValue(0) = ctrlValue00
        ' Only the input-type title is assigned as is; the other six titles pass through
        ' ConvNarrow first.
        mctrlValue(0).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, 0)
        mctrlValue(1) = ctrlValue01
        mctrlValue(1).CaptionTitle = clsSys.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 1))
        mctrlValue(2) = ctrlValue02
        mctrlValue(2).CaptionTitle = clsSys.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 2))
        mctrlValue(3) = ctrlValue03
        mctrlValue(3).CaptionTitle = clsSys.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 3))
        mctrlValue(4) = ctrlValue04
        mctrlValue(4).CaptionTitle = clsSys.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 4))
        mctrlValue(5) = ctrlValue05
        mctrlValue(5).CaptionTitle = clsSys.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 5))
        mctrlValue(6) = ctrlValue06
        mctrlValue(6).CaptionTitle = clsSys.ConvNarrow(mstrTitle(mMemo.gintOsLanguage, 6))

        '全てのコントロールにイベントの設定
        For intIndex As Integer = 0 To mctrlValue.Length - 1
            ' Every control gets its caption, a height of 40 and a left-button width of 180, so
            ' the layout is uniform whatever the designer set.
            mctrlValue(intIndex).CaptionButton = mstrCaption(intIndex)      '　左部ボタン名の設定(クラスモジュール用)
            mctrlValue(intIndex).Height = 40                                        '　コントロールの高さを変更する
            mctrlValue(intIndex).LocationButtion = 180                              '　左部ボタンの幅を変更する
            ' All seven controls share these four handlers. The handlers identify the source
            ' control from the sender's Name, so the designer names ctrlValue00 to ctrlValue06
            ' must stay in step with the IDX_ order.
            AddHandler mctrlValue(intIndex).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(intIndex).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(intIndex).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(intIndex).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next intIndex

        '　コンボ設定
        SetComboItem()

        'メニューモジュールをセットする
        mfrmMdiMain = CType(mMemo.gfrmMdiMain, fMdiMain)        'MDI親フォーム取得
    End Sub

    '******************************************************************************
    '   機能      :コンボボックスの値接続処理
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '******************************************************************************
    Private Sub SetComboItem()
        ' 接続する配列の定義
        Dim strItems(4) As String
        ' Only the input-type and local/remote items receive item lists. Each item text begins
        ' with a numeric code and a colon, followed by a language-specific label.
        Dim clsSys As New SystemDef.SystemDefWrap.cSystemDef

        ' 入力種類
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strItems = New String() {"16:DC0-1V", "17:DC0-5V", "18:DC1-5V", "19:DC0-10V", "20:DC4-20mA"}        '(JASP伝文指定)
        Else
            strItems = New String() {"16:0-1VDC", "17:0-5VDC", "18:1-5VDC", "19:0-10VDC", "20:4-20mADC"}        '(JASP伝文指定)
        End If
        ' The input-type list is set through ComboValue. The local/remote list is narrowed and
        ' stored through the control's default indexer at combo slot 0, the same slot that
        ' ComboInfo reads back as strItems1.
        mctrlValue(0).ComboValue = strItems

        ' LOC/REM
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strItems = New String() {"0:ローカル", "1:ﾘﾓｰﾄ1(SLL,SLHでスケーリング)", "2:ﾘﾓｰﾄ2(FSL2,FSH2でスケーリング)"}
        Else
            strItems = New String() {"0: Local", "1: Remote 1(scaling at SLL,SLH)", "2: Remote 2(scaling at FSL2,FSH2)"}
        End If
        mctrlValue(6)(0) = clsSys.ConvNarrow(strItems)
    End Sub

    ''' <summary>
    ''' Sets the fixed gain and filter units, redraws every item from the limit object and clears
    ''' the blind-all and select-all toggles. ClsLimitParam must already be set, because
    ''' RefleshValue reads it unconditionally.
    ''' </summary>
    Public Sub InitDisplay()

        '　単位のセット
        mctrlValue(3).IsUnit = mstrUnit(mMemo.gintOsLanguage, 3)      'PVゲイン単位の設定コントロール
        mctrlValue(5).IsUnit = mstrUnit(mMemo.gintOsLanguage, 5)      'PVフィルタ単位の設定コントロール

        'メモリから値の取得(表示の更新)
        RefleshValue()

        '全てのチェックコントロールのチェックを解除
        ctrlFunction.btnAllBlindChange = False                  'ﾌﾞﾗｲﾝﾄﾞ
        ctrlFunction.btnAllSelectChange = False                 '全て選択

    End Sub

    '***************************************************************
    '　機能：すべてを選択コントロールのすべて選択処理
    '　戻値：
    '　機能説明　：
    '  備　考    :
    '***************************************************************
    Public Function SetSelectAll() As Integer
        'すべての項目のチェックをON(制御条件によらない)
        For intIndex As Integer = 0 To mctrlValue.Length - 1
            ' Checks every item, including hidden or select-disabled ones. The select-all handler
            ' below instead skips hidden controls and unchecks disabled ones.
            mctrlValue(intIndex).IsSelectChecked = True
        Next intIndex
    End Function

    '***************************************************************
    '　機能：すべて選択時に取得不要な項目を除外する
    '　戻値：
    '　機能説明　：
    '  備　考    :
    '***************************************************************
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        'すべての項目のチェックをON(制御条件によらない)
        For intIndex As Integer = 0 To mctrlValue.Length - 1
            ' With Nothing, every item is checked. Otherwise an item is unchecked when its caption
            ' appears in the list. For example, a list holding "PVG2" leaves the gain item
            ' unchecked and the other six checked.
            If strNotUse Is Nothing Then
                mctrlValue(intIndex).IsSelectChecked = True
            Else
                ' The match is on CaptionButton, which InitControl filled from mstrCaption, so
                ' exclusion lists must use those caption strings and not the command strings.
                If strNotUse.IndexOf(mctrlValue(intIndex).CaptionButton) < 0 Then
                    mctrlValue(intIndex).IsSelectChecked = True
                Else
                    mctrlValue(intIndex).IsSelectChecked = False
                End If
            End If
        Next intIndex
    End Function

    '******************************************************************************
    '   機能      :メインコントロールオブジェクト設定処理
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '******************************************************************************
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            ' Required before ParamReceivedComplete, which asks this object where each command
            ' sits in the reply arrays. Through WithEvents, assigning it also starts delivery of
            ' its parameter error events.
            mctrlMain = Value
        End Set
    End Property

    '******************************************************************************
    '   機能      :リミットパラメータオブジェクト設定処理
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '******************************************************************************
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal Value As cLimitParam200)
            ' The shared model that the controls write into and RefleshValue reads from. It must
            ' be set before any refresh.
            mclsLimitParam = Value
        End Set
    End Property

    '*********************************************************************************
    'タイプパラメータオブジェクトのセット
    '　機能　：タイプパラメータオブジェクトプロパティSET処理
    '　返り値：
    '　機能説明　：タイプパラメータオブジェクトプロパティSET処理
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            ' Only its OnValChanged_RelateToButton event is used by this form.
            mclsTypeParam = value
        End Set
    End Property

    '*********************************************************************************
    'コマンド文字列配列を取得する
    '　機能　：コマンド文字列配列プロパティGET処理
    '　返り値：コマンド文字列配列
    '　機能説明　：
    '      備考：
    Public ReadOnly Property CommandString() As String()
        Get
            ' Returns the field itself, so callers share the same array this form uses for its own
            ' command lookups.
            Return mstrCommand
        End Get
    End Property

    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    '*********************************************************************************
    '使用可能フラグ
    '　機能　：ファンクションコントロール使用可能フラグプロパティSET処理
    '　返り値：
    '　機能説明　：使用可能フラグ
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' grpBase is disabled while send statuses and function controls change, then
            ' re-enabled. When disabling, every item's send status returns to IDLE; enabling
            ' leaves the statuses as they are.
            grpBase.Enabled = False                     'このプロパティはフォーム上で使った場合に有効になりません。
            For intIndex As Integer = 0 To mctrlValue.Length - 1
                If Not value Then
                    mctrlValue(intIndex).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If
            Next intIndex
            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value

            grpBase.Enabled = True                      'このプロパティはフォーム上で使った場合に有効になります。
        End Set
    End Property

    '***************************************************************
    '　機能：コントロールの値を取得する
    '　戻値：取得したいコマンドの値を返す
    '　機能説明　：コントロールの値を取得する
    '  備考：
    '***************************************************************
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            ' Converts an item's displayed value into zero-padded integer text for that command.
            ' An unknown command gives index -1, falls to Case Else and returns an empty string.
            Dim intTemp As Integer
            Dim strValue As String = String.Empty
            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)
            Select Case intIndex
                Case IDX_IN2, IDX__LR
                    ' Combo items send their selected value padded to five digits.
                    strValue = Format(mctrlValue(intIndex).IsComboValue, "00000")
                Case IDX_FH2, IDX_FL2
                    ' The value is scaled by the decimal-point count in ValDP. With ValDP 1, 12.5
                    ' becomes 125 and is sent as "00125".
                    strValue = Format(CDbl(mctrlValue(intIndex).IsNumericValue) * (10 ^ mclsLimitParam.ValDP), "00000")
                Case IDX_PG2
                    ' Gain is sent in thousandths, so 1.234 becomes 1234 and is sent as "01234".
                    strValue = Format(CDbl(mctrlValue(intIndex).IsNumericValue) * 1000, "00000")
                Case IDX_PS2
                    ' Bias is converted to Integer first so that its sign can choose the format.
                    ' With ValDP 0, 12 gives "00012", while -12 uses "0000" and gives "-0012",
                    ' which is five characters including the minus sign.
                    intTemp = CDbl(mctrlValue(intIndex).IsNumericValue) * (10 ^ mclsLimitParam.ValDP)
                    If 0 <= intTemp Then
                        strValue = Format(intTemp, "00000")
                    Else
                        strValue = Format(intTemp, "0000")
                    End If
                Case IDX_PF2
                    ' Filter is sent in tenths, so 2.5 becomes "00025".
                    strValue = Format(CDbl(mctrlValue(intIndex).IsNumericValue) * 10, "00000")
                Case Else
                    strValue = String.Empty
            End Select

            Return strValue
        End Get
    End Property

    '***************************************************************
    '　機能：コントロールの選択状態を取得する
    '　戻値：取得したいコマンドの選択状態を返す
    '　機能説明　：コントロールの選択状態を取得する
    '  備考：
    '***************************************************************
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            ' The command must be in mstrCommand, because an unknown string yields index -1 and
            ' the array access throws. Returns 1 when the select box is checked and 0 otherwise.
            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(intIndex).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' コントロールのブラインド状態を返す
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            ' The result is inverted compared with SelectState: a blind-checked item returns 0 and
            ' an unchecked one returns 1. The command must be known here too.
            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(intIndex).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If
        End Get
    End Property

    '***************************************************************
    '　機能：コントロールのコンボ情報取得処理
    '　戻値：現在のコントロール値
    '　機能説明　：コントロールのコンボ情報取得処理
    '  備考：
    '***************************************************************
    Public ReadOnly Property ComboInfo() As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO()
        Get
            ' Builds one record per command. Each record holds the command, caption, combo count,
            ' the four combo text sets, the four selected indexes, the numeric value and the
            ' limit, so every item is included whether or not it uses combos.
            Dim audtComboInfo(mstrCommand.Length - 1) As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO
            For intIndex As Integer = 0 To audtComboInfo.Length - 1
                audtComboInfo(intIndex).strCommand = mstrCommand(intIndex)
                audtComboInfo(intIndex).strCaption = mstrCaption(intIndex)
                audtComboInfo(intIndex).intComboCount = mctrlValue(intIndex).ComboCount
                audtComboInfo(intIndex).strItems1 = mctrlValue(intIndex)(0)
                audtComboInfo(intIndex).strItems2 = mctrlValue(intIndex)(1)
                audtComboInfo(intIndex).strItems3 = mctrlValue(intIndex)(2)
                audtComboInfo(intIndex).strItems4 = mctrlValue(intIndex)(3)
                ' Selected indexes are always read for slots 0 to 3, matching strItems1 to
                ' strItems4.
                ReDim audtComboInfo(intIndex).intSelectedIndex(3)
                For intIdx As Integer = 0 To 3
                    audtComboInfo(intIndex).intSelectedIndex(intIdx) = mctrlValue(intIndex).IsComboSelectedIndex(intIdx)
                Next intIdx
                audtComboInfo(intIndex).decNUDValue = mctrlValue(intIndex).IsNumericValue
                audtComboInfo(intIndex).nudLimit = mctrlValue(intIndex).LimitParam

            Next intIndex

            Return audtComboInfo

        End Get
    End Property
#End Region

#Region "ビュー更新処理"
    '**********************************************************
    '  画面更新処理
    '**********************************************************
    Private Sub fWnd200SEt02_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Passes every enabled change of the form into ControlEnabled, so disabling the form
        ' resets the send statuses as well.
        ControlEnabled = Me.Enabled
    End Sub

    '**********************************************************
    '  画面終了時処理
    '**********************************************************
    Private Sub fWnd200SEt02_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub fWnd200SEt02_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    '**********************************************************
    '　画面読込時処理
    '**********************************************************
    Private Sub fWnd200SEt02_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The window title is taken from the group box caption set in the designer.
        Me.Text = grpBase.Text                    '　メニューバー名設定
        ' "02" is the identifier that mfrmMdiMain_OnMenuSelectAllStatusChanged compares against
        ' the incoming caption.
        ctrlBlind.SetNo = "02"                  '　セット名設定
    End Sub

    '****************************************************************
    '  リサイズ処理
    '****************************************************************
    Private Sub fWnd200SEt02_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    '****************************************************************
    '  サイズ変更開始処理
    '  機能説明：ウィンドウサイズ変更するか、最小化や最大化するときに、常に最大サイズとする。
    '****************************************************************
    Private Sub fWnd200SEt02_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        ' Any size change, including minimize or restore, puts the form back to maximized.
        WindowState = FormWindowState.Maximized

    End Sub

    Private Sub fWnd200SEt02_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        '最新情報に更新
        If CType(sender, fWnd200SEt02).Visible = True Then
            ' Each time the form becomes visible its controls are redrawn from the limit object,
            ' so ClsLimitParam must be assigned before the form is shown.
            RefleshValue()
        End If
    End Sub

    '**********************************************************
    '  機能説明：「すべてをブラインドにする」のクリック処理
    '  引数:blnChecked チェック状態
    '**********************************************************
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        'コントロールの状態を取得する
        For intIndex As Integer = 0 To mctrlValue.Length - 1

            ' Hidden or select-disabled items keep their own blind state. The set-level ctrlBlind
            ' is still updated to the requested state afterwards.
            If mctrlValue(intIndex).ControlVisible AndAlso mctrlValue(intIndex).SelectEnabled Then      '表示中で選択中可能なコントロールだけ設定すること
                mctrlValue(intIndex).IsBlindChecked = blnChecked
            End If
        Next intIndex

        'ブラインド設定状態の更新
        ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    '*********************************************************************************
    '全て選択コントロール
    '　機能　：全て選択コントロールのチェック時処理
    '　返り値：
    '　機能説明　：
    '     備考；
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        ' Hidden items keep their current check. Visible items that cannot be selected are forced
        ' unchecked, whatever state was requested.
        If mctrlValue Is Nothing Then Exit Sub

        For intIndex As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(intIndex).ControlVisible Then
                If mctrlValue(intIndex).SelectEnabled = True Then
                    mctrlValue(intIndex).IsSelectChecked = blnChecked
                Else
                    mctrlValue(intIndex).IsSelectChecked = False
                End If
            End If
        Next intIndex
    End Sub

    '***************************************************************
    '　機能：パラメータ取得エラー時処理(通信スレッドから呼び出し)
    '　戻値：
    '　機能説明　：
    '  備考：
    '***************************************************************
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError

        ' Marks the matching item as a failed read. A command not in mstrCommand gives -1 and is
        ' ignored.
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG          '通信エラー発生
        End If
    End Sub

    '***************************************************************
    '　機能：パラメータ設定エラー時処理(通信スレッドから呼び出し)
    '　戻値：
    '　機能説明　：
    '  備考：
    '***************************************************************
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError

        ' Marks the matching item as a failed write. A command not in mstrCommand is ignored in
        ' the same way.
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG         '通信エラー発生
        End If
    End Sub

    '**********************************************************
    '  機能説明：パラメータ受信完了処理
    '  引数:strData 応答データ
    '          intBlind ブラインドフラグ
    '          intExec 実行中フラグ
    '  戻り値：
    '　備考：
    '**********************************************************
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        ' strData, intBlind and intExec are parallel arrays indexed by the position mctrlMain
        ' reports for each sent command. Only items whose select box is checked are read, and each
        ' one's blind and select boxes are then reset from the reply flags.
        Dim clsSys As New SystemDef.SystemDefWrap.cSystemDef
        Dim intIdx As Integer
        Dim strTitle As String
        Dim strMsg As String
        Try
            'イベント処理の抑制は呼び出し元で行う

            '全てのパラメータ処理
            '==入力種類
            If mctrlValue(IDX_IN2).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_IN2))                  '現在のコマンドインデックスの取得
                ' The text is parsed and turned back into a string, which drops leading zeros; for
                ' example, "00017" becomes "17".
                mclsLimitParam.IdxIN2 = CStr(Integer.Parse(strData(intIdx)))
                mctrlValue(IDX_IN2).IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
                ' The select state becomes the negation of the exec flag, so an item whose exec
                ' flag converts to True is left unchecked after the reply.
                mctrlValue(IDX_IN2).IsSelectChecked = Not clsSys.ConvBoolean(intExec(intIdx))
            End If
            '==上限
            If mctrlValue(IDX_FH2).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FH2))                  '現在のコマンドインデックスの取得
                ' Received integers are scaled back by ValDP, the inverse of GetValue. For
                ' example, "00125" with ValDP 1 becomes 12.5.
                mclsLimitParam.ValFH2 = CDec(Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP))
                mctrlValue(IDX_FH2).IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_FH2).IsSelectChecked = Not clsSys.ConvBoolean(intExec(intIdx))
            End If
            '==下限
            If mctrlValue(IDX_FL2).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FL2))                  '現在のコマンドインデックスの取得
                mclsLimitParam.ValFL2 = CDec(Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP))
                mctrlValue(IDX_FL2).IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_FL2).IsSelectChecked = Not clsSys.ConvBoolean(intExec(intIdx))
            End If

            '==ゲイン
            If mctrlValue(IDX_PG2).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PG2))                  '現在のコマンドインデックスの取得
                ' The gain comes back from thousandths, so "01234" becomes 1.234.
                mclsLimitParam.ValPG2 = CDec(Decimal.Parse(strData(intIdx)) * 0.001)
                mctrlValue(IDX_PG2).IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_PG2).IsSelectChecked = Not clsSys.ConvBoolean(intExec(intIdx))
            End If

            '==バイアス
            If mctrlValue(IDX_PS2).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PS2))                  '現在のコマンドインデックスの取得
                'クラスモジュールの設定
                CType(mctrlValue(IDX_PS2).nudValue, NumericUpDown).DecimalPlaces = mclsLimitParam.ValDP
                ' The bias spinner's decimal places were just set to ValDP, so it can show the
                ' scaled value at that precision.
                mclsLimitParam.ValPS2 = CDec(Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP))
                mctrlValue(IDX_PS2).IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_PS2).IsSelectChecked = Not clsSys.ConvBoolean(intExec(intIdx))
            End If


            If mctrlValue(IDX_PF2).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PF2))                  '現在のコマンドインデックスの取得
                ' The filter comes back from tenths, so "00025" becomes 2.5.
                mclsLimitParam.ValPF2 = CDec(Decimal.Parse(strData(intIdx)) * 0.1)
                mctrlValue(IDX_PF2).IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_PF2).IsSelectChecked = Not clsSys.ConvBoolean(intExec(intIdx))
            End If


            If mctrlValue(IDX__LR).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__LR))                  '現在のコマンドインデックスの取得
                ' Stored as text without leading zeros, in the same way as the input type.
                mclsLimitParam.IdxLR = Integer.Parse(strData(intIdx)).ToString()
                mctrlValue(IDX__LR).IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__LR).IsSelectChecked = Not clsSys.ConvBoolean(intExec(intIdx))
            End If

            'ファンクションキー
            'ブラインドキーの取得
            intIdx = mctrlMain.IsSendCommandIndex("002")
            ' The set-level blind state comes from the reply entry for the fixed command "002",
            ' not from any of this form's own items.
            ctrlBlind.IsBlindChecked = clsSys.ConvBoolean(intBlind(intIdx))
        Catch ex As Exception
            '例外が発生したときの処理
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                ' Any parse or index failure stops the remaining items, while items already
                ' processed keep their new values. The message includes the exception text and
                ' this form's name.
                strMsg = "設定データが不正です。" & vbCrLf & "表示の更新ができません。" & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & "Unable to update display." & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "Display update error"
            End If
            MessageBox.Show(strMsg, _
                   strTitle, _
                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
#End Region

#Region "画面コントロールの制御処理関連"
    '***************************************************************
    '　機能：コンボボックス選択インデックスが変更されたときの処理
    '　戻値：
    '　機能説明　：コンボボックス選択インデックスが変更されたときの処理
    '  備考：
    '***************************************************************
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, _
                                                       ByVal e As System.EventArgs, _
                                                       ByVal intComboIndex As Integer, _
                                                       ByVal intSelectedIndex As Integer)
        ' Ignored while RefleshValue runs, so combo values written during a redraw are not copied
        ' back.
        If mblnRefleshFlg Then Exit Sub

        Dim clsSys As New SystemDef.SystemDefWrap.cSystemDef
        Dim strName As String = CType(sender, uEditIfControl).Name

        If mclsLimitParam IsNot Nothing Then
            ' IsContorlNo maps the sender's name to an item index. Only the input-type (0) and
            ' local/remote selections are stored in the limit object, and then the whole form is
            ' redrawn.
            Select Case clsSys.IsContorlNo(strName)
                Case 0
                    mclsLimitParam.IdxIN2 = mctrlValue(IDX_IN2).IsComboValueString
                Case IDX__LR
                    mclsLimitParam.IdxLR = mctrlValue(IDX__LR).IsComboValueString
            End Select
        End If

        RefleshValue()
    End Sub

    '***************************************************************
    '　機能：数値が変更されたときの処理
    '　戻値：
    '　機能説明　：数値が変更されたときの処理
    '  備考：
    '***************************************************************
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        ' Ignored while RefleshValue runs, for the same reason as the combo handler.
        If mblnRefleshFlg Then Exit Sub

        Dim clsDefine As New SystemDef.SystemDefWrap.cSystemDef
        Dim strName As String = CType(sender, uEditIfControl).Name
        Dim ctrlEditIf As uEditIfControl = CType(sender, uEditIfControl)
        Dim intIdx As Integer = clsDefine.IsContorlNo(strName)
        If mclsLimitParam IsNot Nothing Then
            '====上限
            Select Case clsDefine.IsContorlNo(strName)
                Case IDX__LR
                Case IDX_IN2
                Case IDX_FH2
                    mclsLimitParam.ValFH2 = mctrlValue(IDX_FH2).IsNumericValue
                Case IDX_FL2
                    mclsLimitParam.ValFL2 = mctrlValue(IDX_FL2).IsNumericValue
                Case IDX_PG2
                    mclsLimitParam.ValPG2 = mctrlValue(IDX_PG2).IsNumericValue
                Case IDX_PS2
                    mclsLimitParam.ValPS2 = mctrlValue(IDX_PS2).IsNumericValue
                Case IDX_PF2
                    mclsLimitParam.ValPF2 = mctrlValue(IDX_PF2).IsNumericValue
            End Select
        End If
        ' Redraws every item from the limit object after the value is stored. This includes
        ' writing back the FH2 and FL2 values that SetNumericValue returns.
        RefleshValue()
    End Sub

    '***************************************************************
    '　機能：問い合わせボタンが押されたときの処理
    '　戻値：
    '　機能説明　：問い合わせボタンが押されたときの処理
    '　　　　　　　ヘルプを呼び出す
    '  備考：
    '***************************************************************
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strName As String = CType(sender, uEditIfControl).Name
        ' The item number comes from the last two characters of the control name. For example,
        ' "ctrlValue04" gives 4, which selects page 8 with scroll position 500.
        Dim intTo As Integer = CInt(strName.Substring(strName.Length - 2, 2))

        ' Item 0 keeps the base page 7 at scroll 0. Items 5 and 6 both land on page 10, and only
        ' item 6 is scrolled to 500.
        Dim intPage As Integer = 7      'ページ
        Dim intScrollPoint As Integer = 0 'スクロール位置

        '表示するページの決定
        If intTo >= 1 And intTo <= 2 Then 'FSH, FSL
            intScrollPoint = 500
        End If
        If intTo >= 3 And intTo <= 4 Then 'PG, PS
            intPage += 1
            intScrollPoint = 500
        End If
        If intTo = 5 Then 'PF
            intPage += 3
        End If
        If intTo = 6 Then 'LR
            intPage += 3
            intScrollPoint = 500
        End If

        ' The dialog is hidden before the page and scroll position are changed, then shown again
        ' afterwards.
        mMemo.gdlgHelp.Hide()
        mMemo.gdlgHelp.PageNo = intPage     'ページNo設定
        mMemo.gdlgHelp.ScrollPoint = intScrollPoint     'スクロール位置
        mMemo.gdlgHelp.Show()           'ヘルプダイアログ表示
    End Sub

    '***************************************************************
    '　機能：クリック処理
    '　戻値：
    '　機能説明　：クリック処理
    '  備考：クリック時にフォーカスを移し、マウスホイールで値を変化しない。
    '***************************************************************
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlEditIf.Focus()
    End Sub

    '************************************************************************************
    '　機能　：外部からIF情報の変更がかかった際の処理（制限による変更時、コントロールのEnabledを制御する）
    '　返り値：
    '　機能説明　：
    '      備考：
    Private Sub mclsTypeParam_OnValChanged_RelateToButton(ByVal intIndex As Integer, ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_RelateToButton

        ' Only index 3 with True is acted on, and it enables every item. A False value or any
        ' other index leaves Enabled unchanged here.
        If intIndex = 3 Then        'SP2,偏差警報有効の変更時、有効になった場合は全ての表示項目を有効にする
            If blnVal Then      '有効
                Dim ctrlEditIf As uEditIfControl
                For Each ctrlEditIf In mctrlValue
                    ctrlEditIf.Enabled = blnVal
                Next ctrlEditIf
            End If
        End If
    End Sub

    '***************************************************************
    '　機能：キーロックの変更を受信する（MDIメインから)
    '　機能説明：
    '  備考：
    '***************************************************************
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        'キーロックの変更を受信する（MDIメインから)
        'キーロックにより制御
        '   ｷｰﾛｯｸさせるコントロール
        '   ・パラメータ部コントロール
        '         KeyLockEnabled = (キーロック無効) or (キーロック有効時の操作ロック),0=キーロック無し,1=キーロック中(※ﾊﾟﾗﾒｰﾀを操作できないようにする)

        For intIndex As Integer = 0 To mctrlValue.Length - 1
            ' A key lock value of 1 clears KeyLockEnabled on every item and on the function
            ' control; any other value sets it. ctrlBlind receives the raw integer.
            If intKeyLoc = 1 Then                           'REMOTE中
                mctrlValue(intIndex).KeyLockEnabled = False                   'キーロック無し
            Else
                mctrlValue(intIndex).KeyLockEnabled = True
            End If
        Next intIndex

        '　全てを選択とブラインドのキーロックよる設定
        Dim blnKeyLock As Boolean = IIf(intKeyLoc = 1, False, True)             '設定通達が回る実行中の場合

        ctrlFunction.KeyLoc = blnKeyLock
        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    '***************************************************************
    '　機能：チェックされた通信選択項目をチェックする
    '　機能説明：
    '  備考：
    '***************************************************************
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        '該当コントロールのVisibleをblnCheckedに設定
        Dim intIdx As Integer = Array.IndexOf(mstrCaption, strCaption)
        ' Captions not in mstrCaption are ignored. After a visibility change, the whole array goes
        ' to mMain.EditIfVisebled, which repositions the items.
        If intIdx >= 0 Then
            mctrlValue(intIdx).ControlVisible = blnChecked                        '表示状態
            mMain.EditIfVisebled(mctrlValue)                            '　ボタンの座標制御
        End If
    End Sub

    '***************************************************************
    '　機能：該当項目を選択する
    '　機能説明：
    '  備考：
    '***************************************************************
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        '該当コントロールのブラインド状態をset
        If strCaption = ctrlBlind.SetNo Then
            ' Acts only when the caption equals ctrlBlind.SetNo, which Load set to "02".
            ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

    '**********************************************************
    '  画面の制御処理
    '  引数：intShowMsg　表示メッセージ制御(0:メッセージ無し,1:ツールチップ,2:メッセージボックス)
    '**********************************************************
    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = 0)
        ' The flag is raised first so that the value writes below do not re-enter through the
        ' change handlers.
        mblnRefleshFlg = True                       '画面表示更新中

        ' Unit index for the scaling and bias items: ValCF when IsInpType is 0, otherwise 2. The
        ' result selects an entry of mMemo.gstrUnitCFD.
        Dim intUnitCFD As Integer = IIf(mclsLimitParam.IsInpType = 0, mclsLimitParam.ValCF, 2)

        Dim clsSys As New SystemDef.SystemDefWrap.cSystemDef
        ' The limit message state is set to the caller's mode while values load, then forced to 1
        ' at the end.
        clsSys.SetLimitMessageState(mctrlValue, intShowMsg)

        For intIndex As Integer = 0 To mstrCommand.Length - 1
            '作成されたコマンド毎の一覧を取得し、対象のコマンドの存在しなければ次へ
            Dim tblResList As Hashtable = mclsLimitParam.GetSEt02Param()
            ' The table is fetched again on every pass. Commands missing from it are skipped, and
            ' their controls keep their previous contents.
            If Not tblResList.Contains(mstrCommand(intIndex)) Then Continue For
            Dim clsItem As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = tblResList.Item(mstrCommand(intIndex))

            Select Case intIndex
                '====入力種類
                Case IDX_IN2
                    mctrlValue(IDX_IN2).IsComboValueString = clsItem.EditValue.strIdx(0)
                    '====リモートSVスケーリング上限
                Case IDX_FH2
                    mctrlValue(IDX_FH2).LimitParam = clsItem.LimitParam
                    ' For the two scaling limits, the limit is applied first. The value that
                    ' SetNumericValue returns for the new limit is then stored back into the limit
                    ' object.
                    mclsLimitParam.ValFH2 = mctrlValue(IDX_FH2).SetNumericValue(clsItem.EditValue.decParam, clsItem.LimitParam)
                    mctrlValue(IDX_FH2).IsUnit = mMemo.gstrUnitCFD(intUnitCFD)
                    '====リモートSVスケーリング下限
                Case IDX_FL2
                    mctrlValue(IDX_FL2).LimitParam = clsItem.LimitParam
                    mclsLimitParam.ValFL2 = mctrlValue(IDX_FL2).SetNumericValue(clsItem.EditValue.decParam, clsItem.LimitParam)
                    mctrlValue(IDX_FL2).IsUnit = mMemo.gstrUnitCFD(intUnitCFD)
                    '====リモートPV補正ゲイン
                Case IDX_PG2
                    mctrlValue(IDX_PG2).LimitParam = clsItem.LimitParam
                    ' Gain, bias and filter values are assigned directly to the control and are
                    ' not written back to the limit object.
                    mctrlValue(IDX_PG2).IsNumericValue = clsItem.EditValue.decParam
                    mctrlValue(IDX_PG2).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PG2)
                    '====リモートPV補正バイアス
                Case IDX_PS2
                    mctrlValue(IDX_PS2).LimitParam = clsItem.LimitParam
                    mctrlValue(IDX_PS2).IsNumericValue = clsItem.EditValue.decParam
                    mctrlValue(IDX_PS2).IsUnit = mMemo.gstrUnitCFD(intUnitCFD)
                    '====リモートPVフィルタ
                Case IDX_PF2
                    mctrlValue(IDX_PF2).LimitParam = clsItem.LimitParam
                    mctrlValue(IDX_PF2).IsNumericValue = clsItem.EditValue.decParam
                    mctrlValue(IDX_PF2).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PF2)
                    '====ローカル・リモート制御
                Case IDX__LR
                    ' The local/remote selection is restored from the first stored index string,
                    ' as for the input type.
                    mctrlValue(IDX__LR).IsComboValueString = clsItem.EditValue.strIdx(0)
                    mctrlValue(IDX__LR).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX__LR)
            End Select
        Next intIndex

        clsSys.SetLimitMessageState(mctrlValue, 1)

        ' Cleared last, so the change handlers respond to user edits again.
        mblnRefleshFlg = False                      '画面表示更新中解除
    End Sub
#End Region

#Region "機能設定コントロール向け公開処理"
    ''' <summary>
    ''' 自動通信の選択状態の配列を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSelected() As Boolean()
        ' Returns one entry per item in IDX_ order, True where the select box is checked.
        Dim auselection As New List(Of Boolean)
        For index As Integer = 0 To mctrlValue.Length - 1
            auselection.Add(mctrlValue(index).IsSelectChecked)
        Next index
        Return auselection.ToArray()
    End Function

#End Region

End Class
