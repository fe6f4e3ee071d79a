' Shows six timer parameters as a page of uEditIfControl rows, each tied to a command name, and
' converts values between device strings and the controls in both directions. Received data comes
' in through ParamReceivedComplete, which fills only the checked rows, and goes out through the
' default GetValue property, which formats each row back into a zero-padded string. SelectState
' and BlindState report each row's check boxes by command name. Events from cLimitParam04SP change
' the TSV unit, decimal places and limits, and rebuild the TIM lists when the time unit switches.
' Events from fMdiMain apply key lock and menu-driven visibility. CtrlMain and ClsLimitParam must
' be set before InitDisplay or ParamReceivedComplete runs, because both use them without a Nothing
' check.
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef
Imports MainControl
Imports MainControl.uMainControl
Public Class fWnd04SpSEt07
#Region "定数定義"
    ''' <summary>
    ''' Row indexes shared by mstrCommand, mstrCaption, the columns of mstrTitle and mstrUnit, and
    ''' mctrlValue; the arrays stay aligned only while every one of them follows this order.
    ''' </summary>
    Const IDX_TMO As Integer = 0
    Const IDX_TMF As Integer = 1
    Const IDX_H_M As Integer = 2
    Const IDX_TSV As Integer = 3
    Const IDX_TIM As Integer = 4
    Const IDX_TIA As Integer = 5
#End Region
#Region "フィールド定義"
    '表示項目数に合わせて変更する必要あり
    Private mstrCommand() As String = New String() {"TMO", "TMF", "H/M", "TSV", "TIM", "TIA"}
    ''' <summary>
    ''' Short captions shown on each row's button; fMdiMain menu events look rows up by these
    ''' strings, so each must be unique.
    ''' </summary>
    Private mstrCaption() As String = New String() {"tMo", "tMF", "H/M", "tSv", "tIM", "tIA"}
    ''' <summary>
    ''' The first dimension is chosen by gintOsLanguage and holds one language; the second is the
    ''' row index.
    ''' </summary>
    Private mstrTitle(,) As String = New String(,) {{"タイマ出力先設定", "タイマ機能設定", "タイマ単位切替", "タイマSVスタート許可幅設定", _
                                                    "タイマ時間設定", "タイマ残時間モニタ"}, _
                                                    {"Timer output", "Timer function", "Timer Unit setting", "Timer Start SV permissible range", _
                                                    "Timer time setting", "Timer Remaining time monitor"}}
    ''' <summary>
    ''' Only the TSV column has a unit, and mclsLimitparam_OnValCFChanged replaces it at run time
    ''' from gstrUnitCF.
    ''' </summary>
    Private mstrUnit(,) As String = New String(,) {{"", "", "", "°C", "", ""}, {"", "", "", "°C", "", ""}}
    ''' <summary>
    ''' Filled in InitControl from the designer controls ctrlValue00 to ctrlValue05, in the same
    ''' order as the IDX_ constants.
    ''' </summary>
    Private mctrlValue() As uEditIfControl

    ''' <summary>
    ''' These three are WithEvents so the handlers below can receive their events; the first two are
    ''' set through the write-only properties, and the last from gfrmMdiMain.
    ''' </summary>
    Private WithEvents mctrlMain As uMainControl
    Private WithEvents mclsLimitParam As cLimitParam04SP
    Private WithEvents mfrmMdiMain As fMdiMain
#End Region
#Region "初期処理"
    ''' <summary>
    ''' InitControl must run after InitializeComponent, because it reads the designer controls that
    ''' InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()
    End Sub

    '-----------------------------------------------------------------------
    '機能：コントロールの初期化を行う
    '引数：なし
    '戻値：なし
    '備考 - 2007.12.14
    '       ・NumUpDown -> uEditIFへ修正
    '       ・デリゲートバインド追加(mctrlValue_xxx)
    '-----------------------------------------------------------------------
    Private Sub InitControl()
        ' One cSystemDef instance is used for the ConvNarrow conversions of titles.
        Dim clsSystem As New cSystemDef
        Dim i As Integer

        ' Array position is the row index, so a control placed at the wrong position would show
        ' another row's caption, title and data.
        mctrlValue = New uEditIfControl() {ctrlValue00, _
                                           ctrlValue01, _
                                           ctrlValue02, _
                                           ctrlValue03, _
                                           ctrlValue04, _
                                           ctrlValue05}

        ' Each row receives its caption, its title in the current language and its unit, and the
        ' form subscribes to all four of its events. Every row shares the same four handlers,
        ' which tell rows apart through sender.
        For i = 0 To mctrlValue.Length - 1
            'キャプションを格納
            mctrlValue(i).CaptionButton = mstrCaption(i)

            'タイトル表記を格納
            mctrlValue(i).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, i))

            '単位表記を格納
            mctrlValue(i).IsUnit = mstrUnit(gintOsLanguage, i)

            'デリゲートバインド
            AddHandler mctrlValue(i).OnComboSelectedIndexChanged, AddressOf Me.mctrlValue_OnComboSelectedIndexChanged
            ' This handler is empty, so numeric edits cause no further processing on this form.
            AddHandler mctrlValue(i).OnNumericValueChanged, AddressOf Me.mctrlValue_OnNumericValueChanged
            ' Help uses the last two digits of the control name to choose a PDF page.
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf Me.mctrlValue_OnHelpButtonClicked
            ' A user click moves focus to pnlEditIf.
            AddHandler mctrlValue(i).OnUserClick, AddressOf Me.mctrlValue_OnUserClick
        Next
        'コンボボックスアイテムの設定
        Call SetComboItem()
        'アクティブMDIフォームの格納
        mfrmMdiMain = gfrmMdiMain
    End Sub

    '-----------------------------------------------------------------------
    '機能：コンボボックスのアイテムの設定を行う（その他の項目の設定も行う）
    '引数：なし
    '戻値：なし
    '備考 -
    '-----------------------------------------------------------------------
    Private Sub SetComboItem()
        ' Builds the combo lists once, at construction. The TIM lists are rebuilt later by
        ' mclsLimitParam_OnValH_MChanged.
        Dim clsSystem As New cSystemDef
        Dim i As Integer
        Dim strCombos() As String

        'RP1
        If gintOsLanguage = OS_LANGUAGE.JPN Then
            ' For the fixed lists, each item's text starts with the device value followed by a
            ' colon. ParamReceivedComplete and GetValue pass the numeric value through
            ' IsComboValue, not the list position.
            strCombos = New String() {"0:タイマ使用しない", _
                                      "1:制御", _
                                      "2:イベント出力１"}
        Else
            strCombos = New String() {"0: Not Use", _
                                      "1: Control", _
                                      "2: Output1"}
        End If

        ' ConvNarrow is applied to the whole list before it is assigned, in the same way as the
        ' titles.
        mctrlValue(IDX_TMO).ComboValue = clsSystem.ConvNarrow(strCombos)

        'RP2
        If gintOsLanguage = OS_LANGUAGE.JPN Then
            ' The seven TMF choices start at 1 and not 0, unlike the TMO list.
            strCombos = New String() {"1:オートスタート　　(ONディレー)", _
                                      "2:マニュアルスタート(ONディレー)", _
                                      "3:イベントスタート　(ONディレー)", _
                                      "4:オートスタート　　(OFFディレー)", _
                                      "5:マニュアルスタート(OFFディレー)", _
                                      "6:イベントスタート　(OFFディレー)", _
                                      "7:SVスタート　　　　(OFFディレー)"}
        Else
            strCombos = New String() {"1: Auto start     (ON Delay)", _
                                      "2: Manual start   (ON Delay)", _
                                      "3: Event start    (ON Delay)", _
                                      "4: Auto start     (OFF Delay)", _
                                      "5: Manual start   (OFF Delay)", _
                                      "6: Event start    (OFF Delay)", _
                                      "7: SV start       (OFF Delay)"}
        End If

        mctrlValue(IDX_TMF).ComboValue = clsSystem.ConvNarrow(strCombos)

        'RP3
        If gintOsLanguage = OS_LANGUAGE.JPN Then
            ' Value 1 gives hours and minutes and value 2 gives minutes and seconds;
            ' mclsLimitParam_OnValH_MChanged uses the same 1 and 2 to choose the unit suffixes.
            strCombos = New String() {"1:時分", _
                                      "2:分秒"}
        Else
            strCombos = New String() {"1: Hours / minutes", _
                                      "2: minutes / seconds"}
        End If

        mctrlValue(IDX_H_M).ComboValue = clsSystem.ConvNarrow(strCombos)

        'RP5
        ReDim strCombos(99)
        ' ReDim strCombos(99) gives 100 entries, so this list offers hours 0 to 99.
        For i = 0 To strCombos.Length - 1
            If gintOsLanguage = OS_LANGUAGE.JPN Then
                strCombos(i) = i.ToString & ":時間"
            Else
                strCombos(i) = i.ToString & ":H"
            End If
        Next
        ' The TIM control holds two lists, and the default indexer chooses list 0 or list 1.
        mctrlValue(IDX_TIM)(0) = clsSystem.ConvNarrow(strCombos)
        ' The array is cleared and reused for the second list, which also gets 100 entries (0 to
        ' 99) until a unit change rebuilds it with 60.
        Array.Clear(strCombos, 0, strCombos.Length)

        ' The second TIM list is labelled as minutes here, whatever the H/M setting;
        ' mclsLimitParam_OnValH_MChanged relabels it when the unit changes.
        For i = 0 To strCombos.Length - 1
            If gintOsLanguage = OS_LANGUAGE.JPN Then
                strCombos(i) = i.ToString & ":分"
            Else
                strCombos(i) = i.ToString & ":M"
            End If
        Next
        mctrlValue(IDX_TIM)(1) = clsSystem.ConvNarrow(strCombos)
    End Sub

    '-----------------------------------------------------------------------
    '機能：ユーザコントロール初期化（表示時呼出）
    '引数：なし
    '戻値：なし
    '備考 - 2007.09.21
    '       ・クリアロジックを変更、setプロパティをメソッド化
    '-----------------------------------------------------------------------
    Public Sub InitDisplay()
        ' Resets every row to its default each time the page is shown. Limit messages are switched
        ' off while the defaults are written, so that zeroing a value does not raise a range
        ' warning, and switched back on at the end.
        Dim clsSystem As New cSystemDef
        Dim structLimit As LIMIT_PARAM

        '判定処理一時オフ
        clsSystem.SetLimitMessageState(mctrlValue, 0)

        'コントロール初期化（コンボボックス０インデックス選択）
        mctrlValue(IDX_TMO).IsComboSelectedIndex = 0
        ' Each combo row goes to its first item. Because TMF's list starts at "1:", index 0 means
        ' value 1 and not 0.
        mctrlValue(IDX_TMF).IsComboSelectedIndex = 0
        mctrlValue(IDX_H_M).IsComboSelectedIndex = 0

        'コントロール初期化（NumUpDown -> uEdit）
        structLimit = mclsLimitParam.GetLimitParam(mstrCommand(IDX_TSV))
        ' The TSV limits are fetched by command name and applied before the value is set to 0, so
        ' the 0 is checked against the current limits.
        mctrlValue(IDX_TSV).LimitParam = structLimit
        mctrlValue(IDX_TSV).IsNumericValue = 0
        ' Both TIM lists, the first and second time part, go to index 0.
        mctrlValue(IDX_TIM).IsComboSelectedIndex(0) = 0
        mctrlValue(IDX_TIM).IsComboSelectedIndex(1) = 0

        ' TIA receives its limits, a numeric 0 and the label "00:00", so the display matches the
        ' numeric value.
        structLimit = mclsLimitParam.GetLimitParam(mstrCommand(IDX_TIA))
        mctrlValue(IDX_TIA).LimitParam = structLimit
        mctrlValue(IDX_TIA).IsNumericValue = 0
        mctrlValue(IDX_TIA).IsLabelValue = "00:00"

        'すべて選択、すべてブラインド初期化
        ctrlFunction.btnAllBlindChange = True
        ctrlFunction.btnAllSelectChange = True
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

        '判定処理オン
        clsSystem.SetLimitMessageState(mctrlValue, 1)
    End Sub
#End Region
#Region "プロパティ(Public)"
    ''' <summary>
    ''' Must be set before ParamReceivedComplete runs, because that method reads command positions
    ''' from this object. Assigning it also connects the parameter-error handlers.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As uMainControl
        Set(ByVal value As uMainControl)
            mctrlMain = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before InitDisplay, GetValue for TSV, or any limit event, because all of these
    ''' read limits or ValDP from this object.
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam04SP
        Set(ByVal value As cLimitParam04SP)
            mclsLimitParam = value
        End Set
    End Property

    '-----------------------------------------------------------------------
    '機能：送信コマンド列を返す
    '引数：なし
    '戻値：String()    - コマンド列
    '備考 - 2007.09.13
    '-----------------------------------------------------------------------
    Public ReadOnly Property CommandString() As String()
        Get
            ' Returns the field array itself and not a copy, so a caller that changed it would
            ' change the lookup used by every command-based member here.
            Return mstrCommand
        End Get
    End Property

    '-----------------------------------------------------------------------
    '機能：キャプション列を返す
    '引数：なし
    '戻値：String()    - キャプション列
    '備考 - 2007.09.13
    '-----------------------------------------------------------------------
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    '-----------------------------------------------------------------------
    '機能：プロパティ・初期化(Enabled)
    '引数：なし
    '戻値：なし
    '備考 - 2007.09.21
    '-----------------------------------------------------------------------
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' grpBase is disabled while the rows change and is always re-enabled at the end,
            ' whatever value is; value controls only the blind and function controls.
            Dim i As Integer

            'メインフォームを無効
            grpBase.Enabled = False

            ' Rows are reset to IDLE only when the page is disabled; enabling the page leaves each
            ' row's send status as it was.
            For i = 0 To mctrlValue.Length - 1
                If Not value Then
                    mctrlValue(i).SendStatus = cSystemDef.SEND_STATUS.IDLE
                End If
            Next
            'すべてブラインド
            ctrlBlind.Enabled = value
            'すべて選択
            ctrlFunction.Enabled = value

            'メインフォームを有効
            grpBase.Enabled = True
        End Set
    End Property

    '-----------------------------------------------------------------------
    '機能：全て選択を行う
    '引数：なし
    '戻値：Integer - なし
    '備考 - 2007.09.21
    '       ・Setプロパティをメソッド化
    '-----------------------------------------------------------------------
    Public Function SetSelectAll() As Integer
        ' Checks the select box of every row, visible or not. No value is assigned to the
        ' function's return.
        Dim intCnt As Integer
        For intCnt = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).IsSelectChecked = True
        Next
    End Function
#End Region
#Region "プロパティ(Private)"

#End Region
#Region "フォームイベント"
    '-----------------------------------------------------------------------
    '機能：フォームが再表示された時、発生
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '戻値：なし
    '備考 -
    '-----------------------------------------------------------------------
    Private Sub fWnd04SpSEt07_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Every change to the form's Enabled state goes through ControlEnabled, so the blind and
        ' function controls follow the form.
        Me.ControlEnabled = Me.Enabled

    End Sub

    '-----------------------------------------------------------------------
    '機能：フォームが閉じられた後発生
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '戻値：なし
    '備考 - 
    '-----------------------------------------------------------------------
    Private Sub fWnd04SpSEt07_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    '-----------------------------------------------------------------------
    '機能：フォームが閉じられる時発生
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '戻値：なし
    '備考 - 
    '-----------------------------------------------------------------------
    Private Sub fWnd04SpSEt07_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    '-----------------------------------------------------------------------
    '機能：フォームが表示される前に発生
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '戻値：なし
    '備考 - 2007.09.20
    '-----------------------------------------------------------------------
    Private Sub fWnd04SpSEt07_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'タイトルの格納
        Me.Text = grpBase.Text
        'すべてブラインド
        ctrlBlind.SetNo = 7
    End Sub

    ''' <summary>
    ''' The Resize handler is empty; SizeChanged below is the one that acts on size changes.
    ''' </summary>
    Private Sub fWnd04SpSEt07_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    '-----------------------------------------------------------------------
    '機能：フォームのサイズが変更された時発生
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '戻値：なし
    '備考 - 2007.09.20
    '-----------------------------------------------------------------------
    Private Sub fWnd04SpSEt07_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Any size change makes the form maximized again, so this child form cannot stay at a
        ' smaller size.
        Me.WindowState = FormWindowState.Maximized
    End Sub
#End Region
#Region "コントロールイベント"
    ''' <summary>
    ''' Only rows that are currently visible follow the all-blind button, so rows hidden through the
    ''' menu keep their own blind state. The shared ctrlBlind always follows the button.
    ''' </summary>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        Dim i As Integer
        For i = 0 To mctrlValue.Length - 1
            If mctrlValue(i).ControlVisible Then mctrlValue(i).IsBlindChecked = blnChecked
        Next
        ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    ''' <summary>
    ''' The Nothing check covers events raised before InitControl has filled mctrlValue.
    ''' </summary>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        If mctrlValue Is Nothing Then Exit Sub

        Dim i As Integer
        For i = 0 To mctrlValue.Length - 1
            ' A visible row that cannot be selected is forced unchecked even when the button
            ' selects all. Hidden rows are left untouched.
            If mctrlValue(i).ControlVisible Then
                If mctrlValue(i).SelectEnabled = True Then
                    mctrlValue(i).IsSelectChecked = blnChecked
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' An error for a command that is not on this page gives index -1 and is ignored; otherwise the
    ''' matching row shows GET_NG.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIndex As Integer
        intIndex = Array.IndexOf(mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = cSystemDef.SEND_STATUS.GET_NG
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as the get error; a matching row is marked SET_NG.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIndex As Integer
        intIndex = Array.IndexOf(mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = cSystemDef.SEND_STATUS.SET_NG
        End If
    End Sub
#End Region
#Region "表示データ及びパラメータ処理(Public)"
    '-----------------------------------------------------------------------
    '機能：プロパティ・表示データセット
    '引数：strData()   - 表示データ列
    '     :intBlind()  - ブラインド属性
    '     :intExec()   - 実行中属性
    '戻値：なし
    '備考 - 2007.09.27
    '       2007.12.14
    '       ・NumUpDown -> uEditIFへ修正（IsValue -> IsNumericValue）
    '-----------------------------------------------------------------------
    Public Sub ParamReceivedComplete(ByVal strData() As String, _
                                     ByVal intBlind() As Integer, _
                                     ByVal intExec() As Integer)
        ' Each row is updated only while its select box is checked. The row's position in the
        ' received arrays comes from mctrlMain.IsSendCommandIndex, not from IDX_. After the update
        ' the row stays checked only if intExec reports that the command did not execute, so
        ' unchecked rows keep their values. Any failure, such as a non-numeric string, a missing
        ' index or a short string, stops the remaining rows and shows a warning instead.
        Dim clsSystem As New cSystemDef
        Dim intIndex As Integer
        Dim strData1 As String
        Dim structLimit As LIMIT_PARAM
#Const pm_main = True
        Try
            'TMO
            If CBool(mctrlValue(IDX_TMO).IsSelectChecked) Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TMO))
                ' The device value is written as a combo value and not as a list index, so "2"
                ' selects the item labelled 2.
                mctrlValue(IDX_TMO).IsComboValue(0) = CInt(strData(intIndex))
                mctrlValue(IDX_TMO).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_TMO).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIndex))
            End If
            'TMF
            If CBool(mctrlValue(IDX_TMF).IsSelectChecked) Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TMF))
                mctrlValue(IDX_TMF).IsComboValue(0) = CInt(strData(intIndex))
                mctrlValue(IDX_TMF).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_TMF).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIndex))
            End If
            'H．M
            If CBool(mctrlValue(IDX_H_M).IsSelectChecked) Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_H_M))
                mctrlValue(IDX_H_M).IsComboValue(0) = CInt(strData(intIndex))
                mctrlValue(IDX_H_M).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_H_M).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIndex))
            End If
            'TSV
            If CBool(mctrlValue(IDX_TSV).IsSelectChecked) Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TSV))
                structLimit = mclsLimitParam.GetLimitParam(mstrCommand(IDX_TSV))
                mctrlValue(IDX_TSV).LimitParam = structLimit
                ' The raw integer is scaled down by ValDP decimal places; for example "1234" with
                ' ValDP 1 gives 1234 × 10^-1 = 123.4. Limits are applied first so that the value
                ' is checked against the current range.
                mctrlValue(IDX_TSV).IsNumericValue = CInt(strData(intIndex)) * 10 ^ -mclsLimitParam.ValDP
                mctrlValue(IDX_TSV).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_TSV).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIndex))
            End If
            'TIM
            If CBool(mctrlValue(IDX_TIM).IsSelectChecked) Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TIM))
                ' The value is padded to four digits and split into two 2-digit parts; for example
                ' "530" becomes "0530", which gives 5 for the first list and 30 for the second.
                strData1 = Format(CInt(strData(intIndex)), "0000")
                mctrlValue(IDX_TIM).IsComboValue(0) = CInt(strData1.Substring(0, 2))
                mctrlValue(IDX_TIM).IsComboValue(1) = CInt(strData1.Substring(2, 2))
                mctrlValue(IDX_TIM).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_TIM).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIndex))
            End If
            'TIA
            If CBool(mctrlValue(IDX_TIA).IsSelectChecked) Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TIA))
                structLimit = mclsLimitParam.GetLimitParam(mstrCommand(IDX_TIA))
                mctrlValue(IDX_TIA).LimitParam = structLimit
                ' The numeric value is the integer divided by 100, for example "01230" gives 12.3.
                mctrlValue(IDX_TIA).IsNumericValue = CInt(strData(intIndex)) * 0.01
                ' The label takes characters 1–2 and 3–4, so "01230" shows "12:30". The string
                ' needs at least five characters, or Substring throws and the catch block reports
                ' it.
                mctrlValue(IDX_TIA).IsLabelValue = strData(intIndex).Substring(1, 2) & ":" & strData(intIndex).Substring(3, 2)
                mctrlValue(IDX_TIA).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_TIA).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIndex))
            End If
            'ブラインド(共通)
            intIndex = mctrlMain.IsSendCommandIndex("007")
            ctrlBlind.IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIndex))
#If pm_main = True Then
        Catch ex As Exception
            ' The message ends with the form name, which tells the user which page failed to
            ' update.
            Dim strMsg As String
            Dim strTitle As String
            If gintOsLanguage = OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf & _
                         "表示の更新ができません。" & vbCrLf & _
                         ex.Message & vbCrLf & _
                         Me.Name
                strTitle = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & _
                         "Unable to update display." & vbCrLf & _
                         ex.Message & vbCrLf & _
                         Me.Name
                strTitle = "Display update error"
            End If
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
#End If
        End Try
    End Sub

    '-----------------------------------------------------------------------
    '機能：プロパティ・表示データ取得
    '引数：strCmd      - コマンド名称
    '戻値：なし
    '備考 - 2007.09.27
    '       2007.12.14
    '       ・NumUpDown -> uEditIFへ修正（IsValue -> IsNumericValue）
    '-----------------------------------------------------------------------
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            ' Formats a row's value into the string that is sent back. For TMO, TMF and H/M, the
            ' combo value is padded to five digits, so 2 gives "00002". An unknown command returns
            ' an empty string.
            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)
            Dim strRet As String
            Select Case intIndex
                Case IDX_TMO, IDX_TMF, IDX_H_M
                    strRet = Format(mctrlValue(intIndex).IsComboValue, "00000")
                Case IDX_TSV
                    ' TSV is scaled back up by ValDP, the reverse of ParamReceivedComplete: 123.4
                    ' with ValDP 1 gives 1234 and then "01234".
                    strRet = Format(CDbl(mctrlValue(intIndex).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX_TIM
                    ' TIM puts a leading "0" in front of the two 2-digit parts: 5 and 30 give
                    ' "00530", which ParamReceivedComplete reads back as 5 and 30.
                    strRet = "0" & Format(mctrlValue(intIndex).IsComboValue(0), "00") _
                               & Format(mctrlValue(intIndex).IsComboValue(1), "00")
                Case IDX_TIA
                    ' TIA is formatted from its numeric value with no scaling.
                    strRet = Format(mctrlValue(intIndex).IsNumericValue, "00000")
                Case Else
                    strRet = String.Empty
            End Select
            Return strRet
        End Get
    End Property

    '-----------------------------------------------------------------------
    '機能：プロパティ・選択状態拡張
    '引数：strCmd      - コマンド名称
    '戻値：なし
    '備考 - 20070921
    '-----------------------------------------------------------------------
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            ' strCmd must be one of mstrCommand; any other string gives index -1, and the array
            ' access then throws.
            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)
            '選択チェックON
            If mctrlValue(intIndex).IsSelectChecked = True Then
                Return cSystemDef.SELECT_STATE.STATE_SELECT_ON
            Else
                Return cSystemDef.SELECT_STATE.STATE_SELECT_OFF
            End If
        End Get
    End Property

    '-----------------------------------------------------------------------
    '機能：プロパティ・ブラインド状態拡張
    '引数：strCmd      - コマンド名称
    '戻値：なし
    '備考 - 20070921
    '-----------------------------------------------------------------------
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            ' Maps a checked blind box to STATE_BLIND_OFF and an unchecked one to STATE_BLIND_ON.
            ' An unknown command throws, as in SelectState.
            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)
            'ブラインドチェックON
            If mctrlValue(intIndex).IsBlindChecked = True Then
                Return cSystemDef.BLIND_STATE.STATE_BLIND_OFF
            Else
                Return cSystemDef.BLIND_STATE.STATE_BLIND_ON
            End If
        End Get
    End Property

#End Region
#Region "各種パラメータイベント"

    Private Sub mclsLimitparam_OnValCFChanged(ByVal intValCF As Integer) Handles mclsLimitParam.OnValCFChanged
        ' intValCF indexes gstrUnitCF directly, so it must fall within that array's range.
        mctrlValue(IDX_TSV).IsUnit = gstrUnitCF(intValCF)
    End Sub

    Private Sub mclsLimitParam_OnValDPChanged(ByVal intDigitType As Integer) Handles mclsLimitParam.OnValDPChanged
        ' Limit messages are paused while the TSV decimal places change, so the temporary mismatch
        ' between value and limits raises no warning.
        Dim clsSystem As New cSystemDef
        Dim structLimit As LIMIT_PARAM

        clsSystem.SetLimitMessageState(mctrlValue, 0)

        structLimit = mclsLimitParam.GetLimitParam(mstrCommand(IDX_TSV))

        '小数点位置が変わる場合
        If intDigitType = 0 Then
            ' When there are no decimals, the current value is first reduced to a whole number
            ' through MathFix, so it fits the new step.
            mctrlValue(IDX_TSV).IsNumericValue = clsSystem.MathFix(mctrlValue(IDX_TSV).IsNumericValue)
        End If

        ' The step becomes one unit in the last decimal place, for example 2 decimal places give
        ' 10^-2 = 0.01.
        structLimit.decIncriment = 10 ^ -intDigitType
        structLimit.intDecimalPlaces = intDigitType
        mctrlValue(IDX_TSV).LimitParam = structLimit

        clsSystem.SetLimitMessageState(mctrlValue, 1)
    End Sub

    ''' <summary>
    ''' Rebuilds both TIM lists when the time unit changes, keeping each part's numeric value.
    ''' </summary>
    Private Sub mclsLimitParam_OnValH_MChanged(ByVal intValH_M As Integer) Handles mclsLimitParam.OnValH_MChanged
        Dim i As Integer
        Dim j As Integer
        Dim strCombos() As String
        Dim strUnits(1) As String
        ' The first list runs from 0 to 99 and the second from 0 to 59, whatever the unit.
        Dim intMaxValue() As Integer = New Integer() {99, 59}
        Dim intComboValue() As Integer

        ' 1 labels the lists hours and minutes, 2 labels them minutes and seconds. Any other value
        ' leaves both suffixes as Nothing, which concatenates as empty, so items show bare
        ' numbers.
        Select Case intValH_M
            Case 1
                If gintOsLanguage = OS_LANGUAGE.JPN Then
                    strUnits = New String() {":時間", ":分"}
                Else
                    strUnits = New String() {":H", ":M"}
                End If

            Case 2
                If gintOsLanguage = OS_LANGUAGE.JPN Then
                    strUnits = New String() {":分", ":秒"}
                Else
                    strUnits = New String() {":M", ":S"}
                End If

        End Select

        ReDim intComboValue(1)

        For j = 0 To strUnits.Length - 1

            ' The current value is read before the list is replaced. A negative value, which means
            ' nothing is selected, is stored as 0.
            intComboValue(j) = mctrlValue(IDX_TIM).IsComboValue(j)
            If intComboValue(j) < 0 Then intComboValue(j) = 0
            ReDim strCombos(intMaxValue(j))
            For i = 0 To strCombos.Length - 1
                strCombos(i) = i.ToString & strUnits(j)
            Next
            mctrlValue(IDX_TIM)(j) = strCombos
            ' The saved value is restored into the new list; if no item matches it, the selection
            ' falls back to index 0, so for example a minute value of 75 cannot survive a switch
            ' to the 60-entry second list.
            mctrlValue(IDX_TIM).IsComboValue(j) = intComboValue(j)
            If mctrlValue(IDX_TIM).IsComboSelectedIndex(j) < 0 Then
                mctrlValue(IDX_TIM).IsComboSelectedIndex(j) = 0
            End If
        Next
    End Sub
#End Region
#Region "その他イベント"
    '-----------------------------------------------------------------------
    '機能：ComboSelectedIndexChanged発生時
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '戻値：なし
    '備考 - 2007.10.22
    '-----------------------------------------------------------------------
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        ' The sender's control name is mapped to a number by IsContorlNo, and only number 2 acts.
        Dim clsSystem As New cSystemDef
        Dim strCont As String
        Dim intState As Integer

        strCont = CType(sender, uEditIfControl).Name
        intState = clsSystem.IsContorlNo(strCont)

        Select Case intState
            Case 0
            Case 1
                'H/M単位設定
            Case 2
                '単位切替
                mclsLimitParam.ValH_M = intSelectedIndex + 1
            Case 3
            Case 4
            Case 5
        End Select
    End Sub

    '-----------------------------------------------------------------------
    '機能：NumericValueChanged発生時
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '      decValue- 変更後値
    '戻値：なし
    '備考 - 2007.10.22
    '-----------------------------------------------------------------------
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)

    End Sub

    '-----------------------------------------------------------------------
    '機能：HelpButtonClicked発生時
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '解説：クリックしたコントロールによって色々する
    '戻値：なし
    '備考 - 2007.10.22
    '-----------------------------------------------------------------------
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The help page is the control name's last two digits plus intBase; for example
        ' ctrlValue03 gives 3 + 59 = 62.
        Dim objPdfReader As cPdfReader
        Dim strCharCode As String
        Dim intCharCode As Integer
        Dim intBase As Integer = 59

        'クリックオブジェクトの名前を取得
        strCharCode = CType(sender, uEditIfControl).Name

        ' The control name must end in two digits, or CInt throws.
        intCharCode = CInt(strCharCode.Substring(strCharCode.Length - 2, 2))
        intCharCode = intCharCode + intBase

        ' A new reader object is created for every click and opens gstrHelpFile at the computed
        ' page.
        objPdfReader = New cPdfReader
        objPdfReader.FileName = gstrHelpFile
        objPdfReader.PageNo = intCharCode
        objPdfReader.ShowPdfReader()

        objPdfReader = Nothing
    End Sub

    '-----------------------------------------------------------------------
    '機能：MouseDownClick発生時
    '引数：sender  - 起動オブジェクト
    '      e       - イベントソース
    '戻値：なし
    '備考 - 2007.12.14
    '-----------------------------------------------------------------------
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Moving focus to the panel takes it away from the clicked control.
        pnlEditIf.Focus()
    End Sub
#End Region
#Region "他のフォームからのイベント"
    '-----------------------------------------------------------------------
    '機能：KeyLOCスイッチ状態が変更された時
    '引数：なし
    '解説：全てのコントロールの内容を変更する
    '戻値：なし
    '備考 - 2007.09.20
    '       2007.12.14 ・NumUpDown -> uEditIFへ修正
    '-----------------------------------------------------------------------
    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        ' When intKeyLoc is 1, every row and the function control have KeyLockEnabled or KeyLoc
        ' set to False; for any other value they are set to True.
        Dim i As Integer
        Dim blnKeyLoc As Boolean
        For i = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next
        blnKeyLoc = IIf(intKeyLoc = 1, False, True)
        ctrlFunction.KeyLoc = blnKeyLoc
        ' ctrlBlind receives the raw integer, while the other controls receive the Boolean derived
        ' from it.
        ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    '-----------------------------------------------------------------------
    '機能：メニュー（チェック追加/ブラインド）を操作された時発生
    '引数：strCaption  - メニューキャプション
    '      blnChecked  - メニュー状態
    '解説：
    '戻値：なし
    '備考 - 2007.09.6
    '-----------------------------------------------------------------------
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, _
                                                       ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        ' The menu item is matched by caption against mstrCaption. Captions that belong to other
        ' pages give -1 and are ignored.
        Dim intIndex As Integer
        intIndex = Array.IndexOf(mstrCaption, strCaption)
        If intIndex >= 0 Then
            ' After the visibility change, the whole row array is passed to EditIfVisebled so the
            ' visible rows are laid out again.
            mctrlValue(intIndex).ControlVisible = blnChecked
            'ユーザコントロールを再配置
            EditIfVisebled(mctrlValue)
        End If
    End Sub

    '-----------------------------------------------------------------------
    '機能：メニュー（すべて選択(DLC0-xx)）を操作された時発生
    '引数：intKey    - 状態
    '戻値：なし
    '備考 - 2007.09.06
    '       2007.10.02 ・ブラインド制御を追加
    '-----------------------------------------------------------------------
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, _
                                                         ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' Menu events carry the set number as a caption string, and only the one equal to this
        ' page's ctrlBlind.SetNo, set to 7 in Load, changes the all-select button.
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If
    End Sub
#End Region
End Class
