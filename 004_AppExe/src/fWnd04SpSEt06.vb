''' <summary>
''' Edits six communication settings (protocol, line parameters, speed, address, response delay and
''' mode), each shown in one uEditIfControl held in mctrlValue. The IDX_* constants index that array
''' and also the parallel command, caption, title and unit arrays, so all of them must keep the same
''' order. The constructor wires the controls, fills the combo lists and shows defaults, and the MDI
''' main form is then watched for key-lock, visibility and select-all events. Once CtrlMain is set,
''' the main control's events report per-command errors and send completion, and the host pushes
''' received data in through ParamReceivedComplete. Values are read back per command code through
''' the default GetValue property, SelectState and BlindState.
''' </summary>
Public Class fWnd04SpSEt06
    ''****************************************************************************************************
    ''関数名：相対位置定数
    ''機能説明：相対位置を指す定数を定義します。
    ''引数　：定数名                説明                                           入力 出力 変更
    ''　　　：項目名                置き場所を示す項目名称
    ''　　　：配置順                置き場所の相対位置
    ''****************************************************************************************************
    Const IDX_PRT = 0
    Const IDX_COM = 1
    Const IDX_BPS = 2
    Const IDX_ADR = 3
    Const IDX_AWT = 4
    Const IDX_MOD = 5
    ''' <summary>
    ''' Command codes in IDX order. Array.IndexOf turns a code from the main control back into a
    ''' control index and returns -1 for an unknown code, which the error handlers ignore.
    ''' </summary>
    Private mstrCommand() As String = {"PRT", "COM", "BPS", "ADR", "AWT", "MOD"}
    ''' <summary>
    ''' Captions in IDX order, matched case-sensitively by Array.IndexOf in the menu-visibility
    ''' handler. They differ in letter case from the command codes, so the two arrays cannot be
    ''' swapped.
    ''' </summary>
    Private mstrCaption() As String = {"Prt", "CoM", "bPS", "Adr", "AWt", "Mod"}
    ''' <summary>
    ''' Row 0 holds the Japanese titles and row 1 the English ones, and the row is picked by
    ''' gintOsLanguage. That value must therefore be 0 or 1 whenever InitControl runs.
    ''' </summary>
    Private mstrTitle(,) As String = {{"通信プロトコル設定", "通信パラメータ設定", "通信速度設定", "通信アドレス設定", "応答遅延時間設定", _
                                       "通信モード切り替え設定"}, _
                                       {"Communication protocol", "Communication parameter", "Communication speed", "Communication address", "Response delay time", _
                                       "Communication switchover"}}

    ''' <summary>
    ''' Same row and column layout as mstrTitle. An empty string means the item shows no unit, so
    ''' only the address item (Japanese row) and the delay item carry one.
    ''' </summary>
    Private mstrUnit(,) As String = {{"", "", "", "局", "ms", ""}, _
                                       {"", "", "", "", "ms", ""}}

    ''' <summary>
    ''' Stays Nothing until InitControl fills it. The select-all handler checks for that before
    ''' using it.
    ''' </summary>
    Private mctrlValue() As uEditIfControl
    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below attach only once CtrlMain assigns it. The
    ''' SetCommSettings getter and ParamReceivedComplete both dereference it.
    ''' </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl
    ''' <summary>
    ''' Assigned at the end of InitControl, which hooks the key-lock and menu handlers to the global
    ''' MDI form.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

    ''' <summary>
    ''' InitializeComponent must run before InitControl, because InitControl reads the
    ''' designer-created ctrlValue01 to ctrlValue06.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()

    End Sub

    Private Sub InitControl()
        Dim objCmmn As New SystemDef.SystemDefWrap.cSystemDef
        ' Gives six slots, 0 to 5, one per IDX constant.
        ReDim mctrlValue(5)
        '共通設定
        mctrlValue(IDX_PRT) = Me.ctrlValue01
        mctrlValue(IDX_PRT).SetValueEnabled = False
        mctrlValue(IDX_COM) = Me.ctrlValue02
        mctrlValue(IDX_COM).SetValueEnabled = False
        mctrlValue(IDX_BPS) = Me.ctrlValue03
        mctrlValue(IDX_BPS).SetValueEnabled = False
        mctrlValue(IDX_ADR) = Me.ctrlValue04
        mctrlValue(IDX_ADR).SetValueEnabled = False
        mctrlValue(IDX_AWT) = Me.ctrlValue05
        mctrlValue(IDX_AWT).SetValueEnabled = True
        mctrlValue(IDX_MOD) = Me.ctrlValue06
        mctrlValue(IDX_MOD).SetValueEnabled = False
        ' Applies each item's caption, localized title and unit by index. Handlers are added here
        ' with AddHandler because array elements cannot use Handles clauses.
        For intIndex As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(intIndex).CaptionButton = mstrCaption(intIndex)
            mctrlValue(intIndex).CaptionTitle = objCmmn.ConvNarrow(mstrTitle(gintOsLanguage, intIndex))
            mctrlValue(intIndex).IsUnit = mstrUnit(gintOsLanguage, intIndex)
            AddHandler mctrlValue(intIndex).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(intIndex).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next intIndex

        'コンボ設定
        SetComboItem()

        '初期表示
        InitDisplay()

        ' MDI本体の監視イベントを登録する。
        mfrmMdiMain = gfrmMdiMain

    End Sub

    ''' <summary>
    ''' Fills every item list, choosing Japanese or English text by gintOsLanguage. Each entry is
    ''' written as a code, a colon and a label, and the code part is what the value properties later
    ''' read and write.
    ''' </summary>
    Private Sub SetComboItem()
        Dim objCmmn As New SystemDef.SystemDefWrap.cSystemDef
        Dim strText() As String
        '通信プロトコル設定
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strText = New String() {"0:専用プロトコル", _
                                      "1:MODBUS(RTU)", _
                                      "2:MODBUS(ASCII)"}
        Else
            strText = New String() {"0: ALRELIA protocol", _
                                      "1: MODBUS(RTU)", _
                                      "2: MODBUS(ASCII)"}
        End If
        mctrlValue(IDX_PRT).ComboValue = objCmmn.ConvNarrow(strText)
        '通信パラメータ設定
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strText = New String() {"N:無し", _
                                      "b:有り"}
        Else
            strText = New String() {"N: None", _
                                      "b: Exists"}
        End If
        ' The parameter item holds four sub-combos reached by index: 0 is the BCC flag, 1 the data
        ' length, 2 the parity and 3 the stop bits. This is the mapping SetCommSettings,
        ' ParamReceivedComplete and GetValue rely on.
        mctrlValue(IDX_COM)(0) = objCmmn.ConvNarrow(strText)
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strText = New String() {"7:7ビット", _
                                      "8:8ビット"}
        Else
            strText = New String() {"7: 7bit", _
                                      "8: 8bit"}
        End If
        mctrlValue(IDX_COM)(1) = objCmmn.ConvNarrow(strText)
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            ' Parity codes are N, lowercase o and E. The lowercase o is why the SetCommSettings
            ' setter and ParamReceivedComplete retry when a first lookup finds no match.
            strText = New String() {"N:なし", _
                                      "o:奇数", _
                                      "E:偶数"}
        Else
            strText = New String() {"N: Nome", _
                                      "o: Odd", _
                                      "E: Even"}
        End If
        mctrlValue(IDX_COM)(2) = objCmmn.ConvNarrow(strText)
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strText = New String() {"1:1ビット", _
                                      "2:2ビット"}
        Else
            strText = New String() {"1: 1bit", _
                                      "2: 2bit"}
        End If
        mctrlValue(IDX_COM)(3) = objCmmn.ConvNarrow(strText)
        '通信速度設定
        strText = New String() {" 12: 1200bps", _
                                  " 24: 2400bps", _
                                  " 48: 4800bps", _
                                  " 96: 9600bps", _
                                  "192:19200bps"}
        ' Speed codes are the rate divided by 100 and padded to three characters. For example, "
        ' 96" becomes 9600 in the SetCommSettings getter, and 19200 is cut back to "192" by its
        ' setter.
        mctrlValue(IDX_BPS).ComboValue = objCmmn.ConvNarrow(strText)
        '通信モード切り替え設定
        strText = New String() {"0:RO", _
                                  "1:RW"}
        ' The mode list is the same for both languages.
        mctrlValue(IDX_MOD).ComboValue = objCmmn.ConvNarrow(strText)

    End Sub

    ''****************************************************************************************************
    ''関数名：初期表示
    ''機能説明：表示内容を初期化します。
    ''引数　：なし
    ''****************************************************************************************************
    Public Sub InitDisplay()
        'プロトコル
        mctrlValue(IDX_PRT).IsComboSelectedIndex = 0
        '通信パラメータ
        mctrlValue(IDX_COM).IsComboSelectedIndex(0) = 1
        ' Defaults by list position: sub-combo 0 index 1 is "b", sub-combo 1 index 1 is 8 bits,
        ' sub-combo 2 index 0 is parity N, and sub-combo 3 index 1 is 2 stop bits. Speed index 3
        ' gives the 96 entry (9600 bps), and mode index 1 gives RW.
        mctrlValue(IDX_COM).IsComboSelectedIndex(1) = 1
        mctrlValue(IDX_COM).IsComboSelectedIndex(2) = 0
        mctrlValue(IDX_COM).IsComboSelectedIndex(3) = 1
        '通信速度
        mctrlValue(IDX_BPS).IsComboSelectedIndex = 3
        '通信アドレス
        Dim objLmt As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
        ' The address range is 1 to 99 in whole steps. LimitParam is set before IsNumericValue so
        ' that the start value of 1 is checked against these bounds.
        With objLmt
            .decMax = 99
            .decMin = 1
            .decIncriment = 1
            .intDecimalPlaces = 0
        End With
        mctrlValue(IDX_ADR).LimitParam = objLmt
        mctrlValue(IDX_ADR).IsNumericValue = 1

        ' The same structure is reused for the delay item with every field overwritten: 0 to 250
        ' in whole steps, starting at 0.
        With objLmt
            .decMax = 250
            .decMin = 0
            .decIncriment = 1
            .intDecimalPlaces = 0
        End With
        mctrlValue(IDX_AWT).LimitParam = objLmt
        mctrlValue(IDX_AWT).IsNumericValue = 0
        '通信モード切り替え
        mctrlValue(IDX_MOD).IsComboSelectedIndex = 1
        'Function部
        '全選択チェックステータス：OFF
        Me.ctrlFunction.btnAllBlindChange = True
        Me.ctrlFunction.btnAllSelectChange = True
        Me.ctrlFunction.btnAllBlindChange = False
        Me.ctrlFunction.btnAllSelectChange = False
        'Functionコントロールのステータスは取得後に見る
    End Sub

    ''****************************************************************************************************
    ''プロパティ名：メインコントロール（Write）
    ''機能説明：親フォームで作成されたメインコントロール作成をセットします。
    ''　　　　　親フォームからセットされた場合イベントを登録します。
    ''戻り値　：なし
    ''****************************************************************************************************
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            ' Assigning the WithEvents field detaches the handlers from any previous main control
            ' and attaches them to the new one.
            Me.mctrlMain = Value
        End Set
    End Property

    ''****************************************************************************************************
    ''設定項目のコマンドコードを持つ配列を返します。（Read Only）
    ''****************************************************************************************************
    Public ReadOnly Property CommandString() As String()
        Get
            ' Returns the field's array itself, so a caller that changes an element also changes
            ' the lookups in this form.
            Return mstrCommand
        End Get
    End Property

    ''****************************************************************************************************
    ''設定項目のタイトルを持つ配列を返します。（Read Only）
    ''****************************************************************************************************
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''****************************************************************************************************
    ''プロパティ名：ControlEnabled (Write)
    ''機能説明：設定画面全体のコントロールの有効無効を設定します。
    ''戻り値　：なし
    '''****************************************************************************************************
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal Value As Boolean)
            Dim intIdx As Integer
            ' The whole group is disabled while the update runs and is always re-enabled at the
            ' end, whatever Value is. Only ctrlBlind and ctrlFunction actually follow Value.
            Me.grpBase.Enabled = False
            For intIdx = 0 To Me.mctrlValue.Length - 1
                ' Disabling resets every item's send status to IDLE, which clears any GET_NG or
                ' SET_NG left by the error handlers.
                If Value = False Then
                    Me.mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If
            Next
            Me.ctrlBlind.Enabled = Value
            Me.ctrlFunction.Enabled = Value
            Me.grpBase.Enabled = True

        End Set
    End Property

    ''****************************************************************************************************
    ''プロパティ名：SetCommSettings　（Read/Write）
    ''機能説明：通信設定を設定／取得します。
    ''戻り値　：なし
    ''****************************************************************************************************
    Public Property SetCommSettings() As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS
        Get
            Dim objRtn As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS
            ' Starts from the main control's current settings, so fields this form does not edit
            ' pass through unchanged. Only the BCC flag, data length, parity, stop bits, baud rate
            ' and address are overwritten.
            objRtn = Me.mctrlMain.ComSettings
            Dim strTmp As String
            strTmp = mctrlValue(IDX_COM).IsComboValueString(0)
            ' "b" or "B" gives 1. "N", "n" and any other text give 0.
            If (strTmp = "B") OrElse (strTmp = "b") Then
                objRtn.intBcc = 1
            ElseIf (strTmp = "N") OrElse (strTmp = "n") Then
                objRtn.intBcc = 0
            Else
                objRtn.intBcc = 0
            End If
            objRtn.intDataLen = mctrlValue(IDX_COM).IsComboValue(1)
            objRtn.strParity = mctrlValue(IDX_COM).IsComboValueString(2)
            objRtn.intStopBit = mctrlValue(IDX_COM).IsComboValue(3)
            ' The speed code is multiplied by 100. For example, 96 becomes 9600 and 192 becomes
            ' 19200.
            objRtn.intBaudrate = Me.mctrlValue(IDX_BPS).IsComboValue * 100.0
            objRtn.intAddr = Me.mctrlValue(IDX_ADR).IsNumericValue
            Return objRtn
        End Get
        Set(ByVal Value As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS)
            ' Only 1 selects "b"; any other BCC value selects "N".
            If Value.intBcc = 1 Then
                mctrlValue(IDX_COM).IsComboValueString(0) = "b"
            Else
                mctrlValue(IDX_COM).IsComboValueString(0) = "N"
            End If
            mctrlValue(IDX_COM).IsComboValue(1) = Value.intDataLen
            mctrlValue(IDX_COM).IsComboValueString(2) = Value.strParity
            ' If the parity as given matches no entry (for example "O" from upper-case data), the
            ' lowercased text is tried so that it finds "o".
            If mctrlValue(IDX_COM).IsComboSelectedIndex(2) = -1 Then
                mctrlValue(IDX_COM).IsComboValueString(2) = Value.strParity.ToLower
            End If
            mctrlValue(IDX_COM).IsComboValue(3) = Value.intStopBit
            Dim intIdx As Integer
            ' The rate is cut just before its first zero digit to recover the speed code. For
            ' example, 9600 gives index 2 and the code "96", and 19200 gives index 3 and "192".
            intIdx = CStr(Value.intBaudrate).IndexOf("0")
            mctrlValue(IDX_BPS).IsComboValue = CStr(Value.intBaudrate).Substring(0, intIdx)
            mctrlValue(IDX_ADR).IsNumericValue = Value.intAddr
        End Set
    End Property


    ''****************************************************************************************************
    ''関数名：SetSelectAll
    ''機能説明　：全選択を設定します。
    ''入力 :なし
    ''戻り値：0:正常
    ''****************************************************************************************************
    Public Function SetSelectAll() As Integer
        'コントロールの選択チェックステータス設定
        For intIndex As Integer = 0 To mctrlValue.Length - 1
            ' Marks every item selected. The function has no Return, so it yields the Integer
            ' default 0, which the header documents as normal.
            mctrlValue(intIndex).IsSelectChecked = True
        Next
    End Function

    ''****************************************************************************************************
    ''関数名：Wnd04SpSEt Form Functions
    ''機能説明：Wnd04SpSEt Form Functions
    ''引数　：SENDER:イベントを発生させたオブジェクト
    ''　　　：EVENT：イベントデータを格納しているオブジェクト
    ''****************************************************************************************************

    ''****************************************************************************************************
    ''イベント名：Wnd04SpSEt　Form_EnabledChanged
    ''機能説明：Wnd04SpSEt　Enabledの変更を行った場合にコントロールに変更を適応します。
    ''引数　：SENDER:イベントを発生させたオブジェクト
    ''　　　：EVENT：イベントデータを格納しているオブジェクト
    ''****************************************************************************************************
    Private Sub fWnd04SpSEt06_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        ' Pushes the form's Enabled state through ControlEnabled, so disabling the form also
        ' resets every send status.
        Me.ControlEnabled = Me.Enabled
    End Sub

    ''****************************************************************************************************
    ''イベント名：Wnd04SpSEt　Form_FormClosed
    ''****************************************************************************************************
    Private Sub fWnd04SpSEt06_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''****************************************************************************************************
    ''イベント名：Wnd04SpSEt　Form_FormClossing
    ''****************************************************************************************************
    Private Sub fWnd04SpSEt06_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''****************************************************************************************************
    ''イベント名：Wnd04SpSEt　Form_Load
    ''機能説明：Wnd04SpSEt　Load時に表示タイトルとセット番号を設定します。
    ''引数　：SENDER:イベントを発生させたオブジェクト
    ''　　　：EVENT：イベントデータを格納しているオブジェクト
    ''****************************************************************************************************
    Private Sub fWnd04SpSEt06_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window title copies the group box caption.
        Me.Text = Me.grpBase.Text
        ' This set number is also what the select-all menu handler compares the incoming caption
        ' against.
        Me.ctrlBlind.SetNo = 6
    End Sub

    ''****************************************************************************************************
    ''イベント名：Wnd04SpSEt　Form_Resize
    ''機能説明：ユーザーが自分でフォームのサイズを変えると発生します。
    '''****************************************************************************************************
    Private Sub fWnd04SpSEt06_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''****************************************************************************************************
    ''イベント名：定型リサイズ
    ''機能説明：フォームのサイズを最大化スタイルに保ちます。
    '''****************************************************************************************************
    Private Sub fWnd04SpSEt06_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Every size change forces the form back to Maximized.
        Me.WindowState = FormWindowState.Maximized
    End Sub


    ''****************************************************************************************************
    ''関数名：All Click
    ''機能説明：
    ''　　　全コントロールのシークレット／選択チェックを一括設定します。
    ''****************************************************************************************************

    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        Dim intIndex As Integer
        For intIndex = 0 To Me.mctrlValue.Length - 1
            ' Hidden items keep their current blind state. The set-level ctrlBlind follows
            ' blnChecked regardless of visibility.
            If mctrlValue(intIndex).ControlVisible = True Then
                mctrlValue(intIndex).IsBlindChecked = blnChecked
            End If
        Next
        Me.ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        Dim intIndex As Integer

        ' Guards against the event arriving before InitControl has filled the array.
        If mctrlValue Is Nothing Then
            Exit Sub
        End If
        For intIndex = 0 To mctrlValue.Length - 1
            If mctrlValue(intIndex).ControlVisible = True Then
                ' Visible items that cannot be selected are forced unchecked even when checking
                ' all. Hidden items are left as they are.
                If mctrlValue(intIndex).SelectEnabled = True Then
                    mctrlValue(intIndex).IsSelectChecked = blnChecked
                Else
                    mctrlValue(intIndex).IsSelectChecked = False
                End If
            End If
        Next

    End Sub

    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIndex As Integer
        ' Maps the failing command code to its item and marks it GET_NG. Unknown codes are
        ' ignored.
        intIndex = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG
        End If
    End Sub

    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIndex As Integer
        intIndex = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG
        End If
    End Sub

    Private Sub mctrlMain_OnParamSendComplete() Handles mctrlMain.OnParamSendComplete
        ' Only the parameter, speed and address items change the link settings. When any of them
        ' was selected, the combined result of SetCommSettings is copied into the fWndComSettings
        ' form held at gfrmMdiChild(0).
        If (mctrlValue(IDX_COM).IsSelectChecked = True) OrElse _
            (mctrlValue(IDX_BPS).IsSelectChecked = True) OrElse _
            (mctrlValue(IDX_ADR).IsSelectChecked = True) Then
            Dim frmBase As fWndComSettings
            frmBase = gfrmMdiChild(0)
            frmBase.SetCommSettings = Me.SetCommSettings
        End If
    End Sub

    ''****************************************************************************************************
    ''関数名：ParamReceivedComplete(Public Function)
    ''機能説明：
    ''引数　：strData()          　　値                                     入力 出力 変更
    ''　　　：intBlind()            0:シークレット、1:非シークレット     ○
    ''　　　：intExec()             0:未送信、1:送信済                    ○
    ''****************************************************************************************************
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        Dim intIndex As Integer
        Dim objCmmn As New SystemDef.SystemDefWrap.cSystemDef
        Try


            ' Only items whose select box is checked are refreshed. For each one,
            ' IsSendCommandIndex gives the position used in strData, intBlind and intExec. After
            ' the refresh, the select box becomes the negation of the converted exec flag.
            If mctrlValue(IDX_PRT).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PRT))
                '通信プロトコル設定
                mctrlValue(IDX_PRT).IsComboValue(0) = strData(intIndex)
                mctrlValue(IDX_PRT).IsBlindChecked = objCmmn.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_PRT).IsSelectChecked = Not objCmmn.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_COM).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_COM))
                '通信パラメータ設定
                Dim strTmp As String
                ' The data is trimmed and read as four single characters: BCC, data length,
                ' parity, stop bits. For example, " B8N2" as built by GetValue trims to "B8N2",
                ' which gives B, 8, N and 2.
                strTmp = strData(intIndex).Trim
                mctrlValue(IDX_COM).IsComboValueString(0) = SystemDef.SystemDefWrap.cSystemDef.ConvertALRELIACharacter(strTmp.Substring(0, 1))
                mctrlValue(IDX_COM).IsComboValue(1) = CInt(strTmp.Substring(1, 1))
                mctrlValue(IDX_COM).IsComboValueString(2) = SystemDef.SystemDefWrap.cSystemDef.ConvertALRELIACharacter(strTmp.Substring(2, 1))
                ' If the converted parity character matches no entry, the raw character is tried
                ' instead.
                If mctrlValue(IDX_COM).IsComboSelectedIndex(2) < 0 Then
                    mctrlValue(IDX_COM).IsComboValueString(2) = strTmp.Substring(2, 1)
                End If
                mctrlValue(IDX_COM).IsComboValue(3) = CInt(strTmp.Substring(3, 1))
                mctrlValue(IDX_COM).IsBlindChecked = objCmmn.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_COM).IsSelectChecked = Not objCmmn.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_BPS).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BPS))
                '通信速度設定
                Dim strTmp As String
                strTmp = strData(intIndex).Trim
                ' The speed arrives as a padded number. For example, "00096" becomes 96, which is
                ' the code of the 9600 bps entry.
                mctrlValue(IDX_BPS).IsComboValue = CInt(strTmp)
                mctrlValue(IDX_BPS).IsBlindChecked = objCmmn.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_BPS).IsSelectChecked = Not objCmmn.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_ADR).IsSelectChecked = True Then
                ' The limits are reapplied before the value, so the incoming address is checked
                ' against the 1 to 99 range.
                Dim objLmt As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ADR))
                '通信アドレス設定
                With objLmt
                    .decMax = 99
                    .decMin = 1
                    .decIncriment = 1
                    .intDecimalPlaces = 0
                End With
                mctrlValue(IDX_ADR).LimitParam = objLmt
                mctrlValue(IDX_ADR).IsNumericValue = CInt(strData(intIndex))
                mctrlValue(IDX_ADR).IsBlindChecked = objCmmn.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_ADR).IsSelectChecked = Not objCmmn.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_AWT).IsSelectChecked = True Then
                ' As with the address, the limits (0 to 250) are set before the received delay
                ' value.
                Dim objLmt As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_AWT))
                '応答遅延時間設定
                With objLmt
                    .decMax = 250
                    .decMin = 0
                    .decIncriment = 1
                    .intDecimalPlaces = 0
                End With
                mctrlValue(IDX_AWT).LimitParam = objLmt
                mctrlValue(IDX_AWT).IsNumericValue = CInt(strData(intIndex))
                mctrlValue(IDX_AWT).IsBlindChecked = objCmmn.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_AWT).IsSelectChecked = Not objCmmn.ConvBoolean(intExec(intIndex))
            End If

            If mctrlValue(IDX_MOD).IsSelectChecked = True Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MOD))
                '通信モード切り替え設定
                mctrlValue(IDX_MOD).IsComboValue(0) = strData(intIndex)
                mctrlValue(IDX_MOD).IsBlindChecked = objCmmn.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_MOD).IsSelectChecked = Not objCmmn.ConvBoolean(intExec(intIndex))
            End If
            ' The set-level blind box is taken from the entry IsSendCommandIndex returns for
            ' "006". This is read even when no item was selected.
            intIndex = mctrlMain.IsSendCommandIndex("006")
            Me.ctrlBlind.IsBlindChecked = objCmmn.ConvBoolean(intBlind(intIndex))
        Catch ex As Exception
            Dim message As String, caption As String
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                message = "設定データが不正です。" & ControlChars.CrLf & _
                        "表示の更新ができません。" & ControlChars.CrLf & _
                        ex.Message & ControlChars.CrLf & Me.Name
                caption = "表示更新エラー"
            Else
                message = "Configured data is incorrect. " & ControlChars.CrLf & _
                        "Unable to update display." & ControlChars.CrLf & _
                        ex.Message & ControlChars.CrLf & Me.Name
                caption = "Display update error"
            End If

            MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub

    ''****************************************************************************************************
    ''プロパティ名：GetValue(Read Only)
    ''機能説明　：
    '' 設定値をコマンドコード指定で取得します。
    '' 書き込み時に送信ステータス（二重送信防止）フラグも設定します。
    '' 未送信の場合であればOKです。
    '' 書込値、送信ステータスフラグはコントロール内で設定します。
    ''****************************************************************************************************
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intIndex As Integer
            ' An unknown code gives index -1 and falls to Case Else, which returns an empty
            ' string.
            intIndex = Array.IndexOf(Me.mstrCommand, strCmd)
            Select Case intIndex
                Case IDX_PRT
                    '通信プロトコル設定
                    Return Format(mctrlValue(intIndex).IsComboValue, "00000")
                Case IDX_COM
                    '通信パラメータ設定
                    Return Space(1) & _
                        mctrlValue(intIndex).IsComboValueString(0).ToUpper & _
                        mctrlValue(intIndex).IsComboValue(1) & _
                        mctrlValue(intIndex).IsComboValueString(2).ToUpper & _
                        mctrlValue(intIndex).IsComboValue(3)
                Case IDX_BPS
                    '通信速度設定
                    Return Format(mctrlValue(intIndex).IsComboValue, "00000")
                Case IDX_ADR
                    '通信アドレス設定
                    Return Format(mctrlValue(intIndex).IsNumericValue, "00000")
                Case IDX_AWT
                    '応答遅延時間設定
                    Return Format(mctrlValue(intIndex).IsNumericValue, "00000")
                Case IDX_MOD
                    '通信モード切り替え設定
                    Return Format(mctrlValue(intIndex).IsComboValue, "00000")
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property

    ''****************************************************************************************************
    ''プロパティ名：SelectState(Read Only)
    ''機能説明　：
    ''選択状態をコマンドコード指定で取得します。
    ''****************************************************************************************************
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIndex As Integer
            ' strCmd is expected to be one of the six codes in mstrCommand. The result is 1 when
            ' the item is selected and 0 when it is not.
            intIndex = Array.IndexOf(Me.mstrCommand, strCmd)
            If mctrlValue(intIndex).IsSelectChecked = True Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ''****************************************************************************************************
    ''関数名：BlindState(Read Only)
    ''機能説明　：
    ''シークレット状態をコマンドコード指定で取得します。
    ''****************************************************************************************************
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIndex As Integer
            intIndex = Array.IndexOf(Me.mstrCommand, strCmd)
            ' Inverted on purpose to match the intBlind convention: 0 when the blind box is
            ' checked and 1 when it is not.
            If mctrlValue(intIndex).IsBlindChecked = True Then
                Return 0
            Else
                Return 1
            End If
        End Get
    End Property

    ''****************************************************************************************************
    ''イベント名：mctrlValue　ＯｎHelpButtonClicked
    ''機能説明：ユーザーがＨｅｌｐボタンをクリックした時に発生します
    ''　　　　　コントロール番号と設定番号に従ってＰＤＦファイルを表示します
    ''****************************************************************************************************
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, _
                                               ByVal e As System.EventArgs)

        Dim intNo As Integer
        Dim intPageNo As Integer
        Dim strName As String
        Dim objPdf As cPdfReader

        strName = CType(sender, uEditIfControl).Name
        ' The page comes from the last two characters of the control's name, so the name must end
        ' in two digits. For example, ctrlValue05 gives 5 and page 5 + 52 = 57.
        intNo = CInt(strName.Substring(strName.Length - 2, 2))
        intPageNo = 52
        objPdf = New cPdfReader
        objPdf.FileName = gstrHelpFile
        objPdf.PageNo = intNo + intPageNo
        objPdf.ShowPdfReader()
        objPdf = Nothing

    End Sub

    ''****************************************************************************************************
    ''イベント名：mctrlValue_OnUserClick
    ''機能説明　：ユーザーがクリックした際にフォーカスを取得します。
    ''　　　　　ブランクエリアのクリックでスクロールする為必要。
    ''****************************************************************************************************
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.pnlEditIf.Focus()

    End Sub

    ''****************************************************************************************************
    ''関数名：mfrmMdiMain_OnKeyLocStatusChanged
    ''機能説明　：通信モード切り替えのキーロックステータスを変更します。
    ''****************************************************************************************************
    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim intIdx As Integer

        'キーロックステータス設定
        For intIdx = 0 To Me.mctrlValue.Length - 1
            ' A key-lock value of exactly 1 sets KeyLockEnabled to False on every item and the
            ' function bar's KeyLoc to False. Any other value sets both to True, while ctrlBlind
            ' receives the raw integer.
            If intKeyLoc = 1 Then
                Me.mctrlValue(intIdx).KeyLockEnabled = False
            Else
                Me.mctrlValue(intIdx).KeyLockEnabled = True
            End If
        Next

        Me.ctrlFunction.KeyLoc = IIf(intKeyLoc = 1, False, True)
        Me.ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    ''****************************************************************************************************
    ''イベント名：mfrmMdiMain_OnMenuCheckedStatusChanged
    ''機能説明　：
    ''表示切り替えメニューがクリックされた事をフォームに知らせるイベントです
    ''対象が自分なら自分自身の表示を切り替えます
    ''****************************************************************************************************
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, _
                                                       ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intIndex As Integer
        ' The caption lookup is case-sensitive. An unmatched caption changes nothing; a match sets
        ' that item's visibility and then passes the whole array to EditIfVisebled.
        intIndex = Array.IndexOf(Me.mstrCaption, strCaption)
        If intIndex >= 0 Then
            mctrlValue(intIndex).ControlVisible = blnChecked
            EditIfVisebled(Me.mctrlValue)
        End If
    End Sub

    ''****************************************************************************************************
    ''イベント名：mfrmMdiMain_OnMenuSelectAllStatusChanged
    ''機能説明　：
    ''全選択メニューがクリックされた事をフォームに知らせるイベントです。
    ''対象が自分なら自分自身の全選択チェックステートを切り替えます。
    ''****************************************************************************************************
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' The string caption is compared with the numeric set number 6, so only a caption equal to
        ' that number drives the function bar's select-all button.
        If strCaption = Me.ctrlBlind.SetNo Then
            'FunctionのSelection設定
            Me.ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

End Class
