'******************************************************************************
'クラス：fWnd04SpSet02
'機能：特殊機能設定ウインドウ
'******************************************************************************

Imports MainControl.uMainControl
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef
''' <summary>
''' Settings window for one group of controller parameters, shown as 29 rows of uEditIfControl. Each
''' row is tied by a shared index to a three-character command, a button caption, a title and a
''' unit. Values arrive through ParamReceivedComplete and are sent back as text through the default
''' GetValue property. The limit object in mclsLimitParam raises change events, and the handlers
''' here use them to keep the ranges of related rows consistent.
''' </summary>
Public Class fWnd04SpSEt02

    '*************************
    'コンストラクタ
    '******************************************************************
    Public Sub New()

        '********************************************************
        'Command定義
        '********************************************************
        mstrCommand = New String() _
            {"SV1", "SLH", "SLL", " MD", "CNT", "DIR", "MV1", "TUN", "ATG", "ATC", _
             " P1", " I1", " D1", " T1", "ARW", "MH1", "ML1", " C1", "CP1", "MV2", _
             " P2", " T2", "MH2", "ML2", "PBB", " C2", "CP2", " DB", "RP1"}

        ' mstrCaption matches the command list above index for index, and both match the IDX_
        ' constants. mfrmMdiMain_OnMenuCheckedStatusChanged finds the row to show or hide by
        ' looking a menu caption up in this array, so the two lists must keep the same order and
        ' length: 29 entries, indexes 0 to 28.
        mstrCaption = New String() _
            {" Sv", "SLH", "SLL", " Md", "Cnt", "dIr", "Mv1", "tUn", "AtG", "AtC", _
             " P1", "  I", "  d", " t1", "ArW", "MH1", "ML1", " C1", "CP1", "Mv2", _
             " P2", " t2", "MH2", "ML2", "Pbb", " C2", "CP2", " db", "rP1"}

        ' Row 0 of mstrTitle holds the Japanese titles and row 1 the English ones. InitControl
        ' picks the row with gintOsLanguage and the column with the row index, so each row needs
        ' 29 entries in IDX_ order.
        mstrTitle = New String(,) _
        {{"SV制御設定", "SVリミッタ上限設定", "SVリミッタ下限設定", "制御モード", "制御種類設定", "正動作逆動作切替設定", _
          "出力１操作量", "チューニング種類設定", "AT係数", "AT感度", "出力１比例帯設定", "積分時間設定", _
          "微分時間設定", "出力１比例周期設定", "アンチリセットワインドアップ", "出力１操作量リミッタ上限設定", _
          "出力１操作量リミッタ下限設定", "出力１制御感度設定", "出力１OFF点位置設定", "出力２操作量", _
          "出力２比例帯設定", "出力２比例周期設定", "出力２操作量リミッタ上限設定", "出力２操作量リミッタ下限設定", _
          "マニュアルリセット", "出力２制御感度設定", "出力２OFF点位置設定", "デッドバンド設定", "SVランプ時間設定"}, _
         {"Control setting", "SV limiter upper limit", "SV limiter lower limit", "Control mode", "Control type", _
          "Forward /reverse operation", "Output1 control operating amount", "Tuning type", _
          "AT gain", "AT sensitivity", "Output1 control proportional band", "Integral time", _
          "Derivative time", "Output1 control proportional cycle", "Anti-reset windup", _
          "Output1 control operating amount limiter upper limit", "Output1 control operating amount limiter lower limit", _
          "Output1 control sensitivity", "Output1 control off-point position", "Output2 control operating amount", _
          "Output2 control proportional band", "Output2 control proportional cycle", _
          "Output2 control operating amount limiter upper limit", "Output2 control operating amount limiter lower limit", _
          "Manual reset", "Output2 control sensitivity", "Output2 control off-point position", "Dead band", "SV Ramp time"}}
        ' Units use the same two-row, 29-column layout as the titles. The temperature units set
        ' here are only the starting text: mclsLimitParam_OnValCFChanged later replaces the unit
        ' of SV1, SLH, SLL, ATC, C1, CP1, C2, CP2, DB and RP1 with text built from gstrUnitCF.
        mstrUnit = New String(,) _
        {{"℃", "℃", "℃", "", "", "", "％", "", "倍", "℃", "％", "秒", "秒", "秒", _
                "％", "％", "％", "℃", "℃", "％", "倍", "秒", "％", "％", "％", _
                "℃", "℃", "℃", "0.1℃/分"}, _
         {"°C", "°C", "°C", "", "", "", "%", "", "times", "°C", "%", "sec", "sec", "sec", _
                "%", "%", "%", "°C", "°C", "%", "times", "sec", "%", "%", "%", _
                "°C", "°C", "°C", "0.1°C/min"}}

        'デザイナで作成したコントロールの初期化
        InitializeComponent()

        'ウインドの初期化
        Call InitControl()

    End Sub

    '********************************************************************************
    'メンバ変数宣言
    '********************************************************************************
    Private mstrCommand As String()                 'コマンド
    ''' <summary>
    ''' Button caption for each row. It is also the key that the menu show/hide handler uses to find
    ''' a row, so each caption must be unique.
    ''' </summary>
    Private mstrCaption As String()                 'キャプション
    ''' <summary>
    ''' Titles indexed (language row, IDX_ column).
    ''' </summary>
    Private mstrTitle As String(,)                  'タイトル
    ''' <summary>
    ''' Units indexed (language row, IDX_ column).
    ''' </summary>
    Private mstrUnit As String(,)                   '単位
    ''' <summary>
    ''' Set at the end of mclsLimitParam_OnValCNTChanged to the CNT code that handler has just
    ''' applied.
    ''' </summary>
    Private mintBefValCnt As Integer                'CNT変更前の値

    ''' <summary>
    ''' Each IDX_ constant is a row index shared by mstrCommand, mstrCaption, the title and unit
    ''' columns and mctrlValue. The designer control ctrlValueNN sits at index NN. A double
    ''' underscore marks a command whose text begins with a space, such as " MD" at index 3.
    ''' </summary>
    Private Const IDX_SV1 As Integer = 0
    Private Const IDX_SLH As Integer = 1
    Private Const IDX_SLL As Integer = 2
    Private Const IDX__MD As Integer = 3
    Private Const IDX_CNT As Integer = 4
    Private Const IDX_DIR As Integer = 5
    Private Const IDX_MV1 As Integer = 6
    Private Const IDX_TUN As Integer = 7
    Private Const IDX_ATG As Integer = 8
    Private Const IDX_ATC As Integer = 9
    Private Const IDX__P1 As Integer = 10
    Private Const IDX__I1 As Integer = 11
    Private Const IDX__D1 As Integer = 12
    Private Const IDX__T1 As Integer = 13
    Private Const IDX_ARW As Integer = 14
    Private Const IDX_MH1 As Integer = 15
    Private Const IDX_ML1 As Integer = 16
    Private Const IDX__C1 As Integer = 17
    Private Const IDX_CP1 As Integer = 18
    Private Const IDX_MV2 As Integer = 19
    Private Const IDX__P2 As Integer = 20
    Private Const IDX__T2 As Integer = 21
    Private Const IDX_MH2 As Integer = 22
    Private Const IDX_ML2 As Integer = 23
    Private Const IDX_PBB As Integer = 24
    Private Const IDX__C2 As Integer = 25
    Private Const IDX_CP2 As Integer = 26
    Private Const IDX__DB As Integer = 27
    ''' <summary>
    ''' IDX_RP1 = 28 is the highest index, which is why InitControl allocates New
    ''' uEditIfControl(28).
    ''' </summary>
    Private Const IDX_RP1 As Integer = 28

    ''' <summary>
    ''' The 29 row controls in IDX_ order. Almost every method reaches a row through this array, so
    ''' InitControl must fill it before any handler runs.
    ''' </summary>
    Private mctrlValue As uEditIfControl()
    ''' <summary>
    ''' Set through CtrlMain. Its OnGetParamError and OnSetParamError events mark a row's send
    ''' status, and ParamReceivedComplete asks it where each command sits in the received arrays.
    ''' </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl
    ''' <summary>
    ''' Set through ClsLimitParam. It supplies the LIMIT_PARAM ranges and the ValDP, ValCNT and
    ''' ValMD values, and its change events drive the re-ranging handlers below. InitDisplay,
    ''' ParamReceivedComplete and GetValue all read it, so it must be assigned before any of them is
    ''' called.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam04SP
    ''' <summary>
    ''' Taken from gfrmMdiMain at the end of InitControl, so that WithEvents delivers the main
    ''' window's key-lock and menu events to the handlers at the end of this class.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

    '********************************************************************************
    '機能：コントロールの初期化
    '********************************************************************************
    Private Sub InitControl()
        Dim cls As cSystemDef
        Dim i As Integer

        ' cls is used here only for ConvNarrow on the titles.
        cls = New cSystemDef

        ' Bound 28 gives 29 slots, 0 to 28, one per IDX_ constant. Each slot gets the designer
        ' control whose two-digit suffix equals the index; mctrlValue_OnHelpButtonClicked relies
        ' on this when it reads the suffix back from the control name.
        mctrlValue = New uEditIfControl(28) {}
        mctrlValue(IDX_SV1) = ctrlValue00
        mctrlValue(IDX_SLH) = ctrlValue01
        mctrlValue(IDX_SLL) = ctrlValue02
        mctrlValue(IDX__MD) = ctrlValue03
        mctrlValue(IDX_CNT) = ctrlValue04
        mctrlValue(IDX_DIR) = ctrlValue05
        mctrlValue(IDX_MV1) = ctrlValue06
        mctrlValue(IDX_TUN) = ctrlValue07
        mctrlValue(IDX_ATG) = ctrlValue08
        mctrlValue(IDX_ATC) = ctrlValue09
        mctrlValue(IDX__P1) = ctrlValue10
        mctrlValue(IDX__I1) = ctrlValue11
        mctrlValue(IDX__D1) = ctrlValue12
        mctrlValue(IDX__T1) = ctrlValue13
        mctrlValue(IDX_ARW) = ctrlValue14
        mctrlValue(IDX_MH1) = ctrlValue15
        mctrlValue(IDX_ML1) = ctrlValue16
        mctrlValue(IDX__C1) = ctrlValue17
        mctrlValue(IDX_CP1) = ctrlValue18
        mctrlValue(IDX_MV2) = ctrlValue19
        mctrlValue(IDX__P2) = ctrlValue20
        mctrlValue(IDX__T2) = ctrlValue21
        mctrlValue(IDX_MH2) = ctrlValue22
        mctrlValue(IDX_ML2) = ctrlValue23
        mctrlValue(IDX_PBB) = ctrlValue24
        mctrlValue(IDX__C2) = ctrlValue25
        mctrlValue(IDX_CP2) = ctrlValue26
        mctrlValue(IDX__DB) = ctrlValue27
        mctrlValue(IDX_RP1) = ctrlValue28

        'キャプション・タイトル・単位の設定とイベントの登録
        For i = 0 To mctrlValue.Length - 1
            ' Caption, title and unit all come from the same index i. gintOsLanguage picks the
            ' language row of the title and unit tables, and titles pass through cls.ConvNarrow
            ' before they are shown.
            mctrlValue(i).CaptionButton = mstrCaption(i)
            mctrlValue(i).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, i))
            mctrlValue(i).IsUnit = mstrUnit(gintOsLanguage, i)
            ' The five handlers are attached with AddHandler because the controls are reached
            ' through the array rather than declared WithEvents. Each handler works out which row
            ' raised the event from its sender.
            AddHandler mctrlValue(i).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(i).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(i).OnUserMouseHover, AddressOf mctrlValue_OnUserMouseHover
            AddHandler mctrlValue(i).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next i

        ' SetComboItem writes to mctrlValue slots directly, so it must run after the array is
        ' filled.
        Call SetComboItem()

        ' DirectCast throws if gfrmMdiMain is not an fMdiMain. Assigning the WithEvents field here
        ' connects the key-lock handler and the two menu handlers.
        mfrmMdiMain = DirectCast(gfrmMdiMain, fMdiMain)
    End Sub

    '********************************************************************************
    '機能：コンボボックスの項目設定
    '********************************************************************************
    Private Sub SetComboItem()
        Dim cls As cSystemDef
        Dim vasG As String()

        ' cls is used only to run ConvNarrow on each list before it is handed to a combo box.
        cls = New cSystemDef

        '制御モード
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' Control mode list with values 0 to 2; InitDisplay selects index 0, the first entry.
            vasG = New String(2) {"0:制御実行", _
                                 "1:マニュアル制御", _
                                 "2:制御停止"}
        Else
            vasG = New String(2) {"0:RUN", _
                                 "1:MAN", _
                                 "2:Rdy"}
        End If
        mctrlValue(IDX__MD).ComboValue = cls.ConvNarrow(vasG)

        '制御種類
        vasG = New String(1) {"0:TYPE A", _
                             "1:TYPE B"}
        ' The CNT row carries three combo boxes, addressed as (0), (1) and (2). Box 0 gets TYPE
        ' A/TYPE B, box 1 a two-entry method list and box 2 a four-entry list that also offers
        ' None and Event Output2. Their values become the hundreds, tens and units digits of the
        ' CNT code; for example 0, 1 and 3 give 013.
        mctrlValue(IDX_CNT)(0) = cls.ConvNarrow(vasG)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' Box 1 values start at 1, not 0. ParamReceivedComplete therefore maps any tens digit
            ' other than 1 or 2 to -1.
            vasG = New String(1) {"1:PID制御", _
                                 "2:ON/OFF制御"}
        Else
            vasG = New String(1) {"1: PID", _
                                 "2: ON/OFF"}
        End If
        mctrlValue(IDX_CNT)(1) = cls.ConvNarrow(vasG)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' This full four-entry list for box 2 is also restored by the combo handler when box 1
            ' is on value 1. When box 1 is on value 2, a three-entry list without the PID entry is
            ' used instead.
            vasG = New String(3) {"0:無し", _
                                 "1:PID制御", _
                                 "2:ON/OFF制御", _
                                 "3:イベント出力２"}
        Else
            vasG = New String(3) {"0: None", _
                                 "1: PID", _
                                 "2: ON/OFF", _
                                 "3: Event Output2"}
        End If
        mctrlValue(IDX_CNT)(2) = cls.ConvNarrow(vasG)

        '正逆動作
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' Value 0 is reverse and value 1 normal; GetValue sends the chosen value zero-padded
            ' to five digits.
            vasG = New String(1) {"0:逆動作", _
                                 "1:正動作"}
        Else
            vasG = New String(1) {"0: Reverse motion", _
                                 "1: Normal motion"}
        End If
        mctrlValue(IDX_DIR).ComboValue = cls.ConvNarrow(vasG)

        'チューニング種類
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' The tuning list starts at 1. mclsLimitParam_OnValCNTChanged cuts it to the first two
            ' entries unless the CNT code is 11 or 111.
            vasG = New String(4) {"1:オートチューニング 出力１", _
                                 "2:セルフチューニング 出力１", _
                                 "3:オートチューニング 出力２", _
                                 "4:セルフチューニング 出力２", _
                                 "5:オートチューニング 出力１/出力２"}
        Else
            vasG = New String(4) {"1: Output1 auto-tuning", _
                                 "2: Output1 self-tuning", _
                                 "3: Output2 auto-tuning", _
                                 "4: Output2 self-tuning", _
                                 "5: Output1/Output2 auto-tuning"}
        End If
        mctrlValue(IDX_TUN).ComboValue = cls.ConvNarrow(vasG)
    End Sub

    '********************************************************************************
    '機能：表示の初期化
    '********************************************************************************
    Public Sub InitDisplay()
        Dim cls As cSystemDef
        Dim LimitParam As LIMIT_PARAM

        cls = New cSystemDef
        ' SetLimitMessageState is called with 0 before the defaults are written and with 1 at the
        ' end, so all the range and value changes below happen between those two calls.
        cls.SetLimitMessageState(mctrlValue, 0)

        'SV上限
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLH))
        ' The SLH minimum is forced to 50 and the SLL maximum to 1150, whatever the table range.
        ' 50 is the starting SLL of 0 plus 50, and 1150 is the starting SLH of 1200 less 50, which
        ' matches the gap of 50 × 10^-ValDP that the change handlers keep when ValDP is 0.
        LimitParam.decMin = 50
        mctrlValue(IDX_SLH).LimitParam = LimitParam
        mctrlValue(IDX_SLH).IsNumericValue = 1200

        'SV下限
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLL))
        LimitParam.decMax = 1150
        mctrlValue(IDX_SLL).LimitParam = LimitParam
        mctrlValue(IDX_SLL).IsNumericValue = 0

        'SV
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SV1))
        ' SV1 keeps the table range unchanged and starts at 0.
        mctrlValue(IDX_SV1).LimitParam = LimitParam
        mctrlValue(IDX_SV1).IsNumericValue = 0

        '制御種類
        mctrlValue(IDX_CNT).IsComboSelectedIndex(1) = 0
        mctrlValue(IDX_CNT).IsComboSelectedIndex(0) = 1
        mctrlValue(IDX_CNT).IsComboSelectedIndex(2) = 3

        'チューニング種類
        mctrlValue(IDX_TUN).IsComboSelectedIndex = 0

        'マニュアルリセット
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PBB))
        ' Manual reset starts at 0 within its table range.
        mctrlValue(IDX_PBB).LimitParam = LimitParam
        mctrlValue(IDX_PBB).IsNumericValue = 0

        '制御モード
        mctrlValue(IDX__MD).IsComboSelectedIndex = 0

        ' MH1 and MH2 start at 100 while ML1, ML2, MV1 and MV2 start at 0, so each output begins
        ' with an operating range of 0 to 100.
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MH1))
        mctrlValue(IDX_MH1).LimitParam = LimitParam
        mctrlValue(IDX_MH1).IsNumericValue = 100

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ML1))
        mctrlValue(IDX_ML1).LimitParam = LimitParam
        mctrlValue(IDX_ML1).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV1))
        mctrlValue(IDX_MV1).LimitParam = LimitParam
        mctrlValue(IDX_MV1).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MH2))
        mctrlValue(IDX_MH2).LimitParam = LimitParam
        mctrlValue(IDX_MH2).IsNumericValue = 100

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ML2))
        mctrlValue(IDX_ML2).LimitParam = LimitParam
        mctrlValue(IDX_ML2).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV2))
        mctrlValue(IDX_MV2).LimitParam = LimitParam
        mctrlValue(IDX_MV2).IsNumericValue = 0

        '正逆動作
        mctrlValue(IDX_DIR).IsComboSelectedIndex = 0

        ' Defaults are display values, and GetValue scales them on the way out: ATG 1 is sent as
        ' 00010 and P1 3 as 00030.
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ATG))
        mctrlValue(IDX_ATG).LimitParam = LimitParam
        mctrlValue(IDX_ATG).IsNumericValue = 1

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ATC))
        mctrlValue(IDX_ATC).LimitParam = LimitParam
        mctrlValue(IDX_ATC).IsNumericValue = 2

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__P1))
        mctrlValue(IDX__P1).LimitParam = LimitParam
        mctrlValue(IDX__P1).IsNumericValue = 3

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__I1))
        mctrlValue(IDX__I1).LimitParam = LimitParam
        mctrlValue(IDX__I1).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__D1))
        mctrlValue(IDX__D1).LimitParam = LimitParam
        mctrlValue(IDX__D1).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__T1))
        mctrlValue(IDX__T1).LimitParam = LimitParam
        ' T1 and T2 start at 20 and are sent without scaling, as 00020.
        mctrlValue(IDX__T1).IsNumericValue = 20

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ARW))
        mctrlValue(IDX_ARW).LimitParam = LimitParam
        mctrlValue(IDX_ARW).IsNumericValue = 100

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__C1))
        mctrlValue(IDX__C1).LimitParam = LimitParam
        mctrlValue(IDX__C1).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_CP1))
        mctrlValue(IDX_CP1).LimitParam = LimitParam
        mctrlValue(IDX_CP1).IsNumericValue = 0

        ' P2 starts at 1, which GetValue multiplies by 100 to send 00100.
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__P2))
        mctrlValue(IDX__P2).LimitParam = LimitParam
        mctrlValue(IDX__P2).IsNumericValue = 1

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__T2))
        mctrlValue(IDX__T2).LimitParam = LimitParam
        mctrlValue(IDX__T2).IsNumericValue = 20

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__C2))
        mctrlValue(IDX__C2).LimitParam = LimitParam
        mctrlValue(IDX__C2).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_CP2))
        mctrlValue(IDX_CP2).LimitParam = LimitParam
        mctrlValue(IDX_CP2).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__DB))
        mctrlValue(IDX__DB).LimitParam = LimitParam
        mctrlValue(IDX__DB).IsNumericValue = 0

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_RP1))
        mctrlValue(IDX_RP1).LimitParam = LimitParam
        mctrlValue(IDX_RP1).IsNumericValue = 0

        '一括ボタンの初期化
        Me.ctrlFunction.btnAllBlindChange = True
        Me.ctrlFunction.btnAllSelectChange = True
        Me.ctrlFunction.btnAllBlindChange = False
        Me.ctrlFunction.btnAllSelectChange = False

        cls.SetLimitMessageState(mctrlValue, 1)
    End Sub

    '******************************************************************************
    'プロパティ
    '******************************************************************************

    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            ' Assigning a WithEvents field detaches the error handlers from any previous control
            ' and attaches them to the new one.
            mctrlMain = Value
        End Set
    End Property

    Public WriteOnly Property ClsLimitParam() As cLimitParam04SP
        Set(ByVal Value As cLimitParam04SP)
            ' Must be set before InitDisplay, which calls GetLimitParam on this object for almost
            ' every row. Assigning it also connects all the OnVal...Changed handlers below.
            mclsLimitParam = Value
        End Set
    End Property

    Public ReadOnly Property CommandString() As String()
        Get
            ' Returns the field itself. A caller that changes an element also changes every
            ' Array.IndexOf lookup this class makes.
            Return mstrCommand
        End Get
    End Property

    Public ReadOnly Property CaptionString() As String()
        Get
            ' Returns the field itself, which the menu show/hide handler also searches.
            Return mstrCaption
        End Get
    End Property

    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal Value As Boolean)
            Dim i As Integer

            ' grpBase is disabled while the rows are updated and enabled again at the end. Each
            ' change of grpBase.Enabled raises grpBase_EnabledChanged, which may restore a scroll
            ' point left in the group's Tag.
            Me.grpBase.Enabled = False
            For i = 0 To mctrlValue.Length - 1
                ' Disabling resets every row's send status to IDLE; enabling leaves the statuses
                ' as they are.
                If Value = False Then
                    mctrlValue(i).SendStatus = SEND_STATUS.IDLE
                Else
                End If
            Next i
            ' The blind and function bars follow the requested state, while grpBase itself always
            ' ends enabled.
            Me.ctrlBlind.Enabled = Value
            Me.ctrlFunction.Enabled = Value
            Me.grpBase.Enabled = True
        End Set
    End Property

    '******************************************************************************
    'メソッド
    '******************************************************************************

    Public Function SetSelectAll() As Integer
        Dim i As Integer

        ' Ticks the select box of every row, hidden rows and rows with select disabled included.
        ' ctrlFunction_OnSelectCheckedChanged, by contrast, skips hidden rows and respects
        ' SelectEnabled.
        For i = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next i
    End Function

    '********************************************************************************
    '機能：画面の有効状態が変わった時の処理
    '********************************************************************************
    Private Sub fWnd04SpSEt02_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Runs whenever the form's own Enabled changes, so disabling the form passes through
        ' ControlEnabled and resets each row's send status to IDLE.
        Me.ControlEnabled = Me.Enabled
    End Sub

    '********************************************************************************
    '機能：画面を閉じる直前に呼び出される処理
    '********************************************************************************
    Private Sub fWnd04SpSEt02_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    '********************************************************************************
    '機能：画面が閉じられる時に呼び出される処理
    '********************************************************************************
    Private Sub fWnd04SpSEt02_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    '********************************************************************************
    '機能：画面を開くときの処理
    '********************************************************************************
    Private Sub fWnd04SpSEt02_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The window title copies grpBase's caption. SetNo 2 is the value that
        ' mfrmMdiMain_OnMenuSelectAllStatusChanged compares incoming captions against.
        Me.Text = Me.grpBase.Text
        ctrlBlind.SetNo = 2
    End Sub

    '********************************************************************************
    '機能：画面のサイズが変わった時の処理
    '********************************************************************************
    Private Sub fWnd04SpSEt02_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    '********************************************************************************
    '機能：画面のサイズが変わった時の処理
    '********************************************************************************
    Private Sub fWnd04SpSEt02_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Any size change, including a restore, sets WindowState back to Maximized, so the form
        ' stays maximized inside its parent.
        Me.WindowState = FormWindowState.Maximized 'ウィンドウを最大化にする
    End Sub

    '********************************************************************************
    '機能：ブラインドの設定
    '引数：blnChecked = TRUE / FALSE
    '********************************************************************************
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        Dim i As Integer

        'Blind有効になるアイテムを設定
        For i = 0 To mctrlValue.Length - 1
            ' Only visible rows take the new blind state; rows hidden through the menu keep
            ' theirs. The overall blind box follows the new state in any case.
            If mctrlValue(i).ControlVisible = True Then
                mctrlValue(i).IsBlindChecked = blnChecked
            Else
                '処理なし(無表示はスルー)
            End If
        Next i

        'Blind全て設定ボタン制御
        Me.ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    '********************************************************************************
    '機能：ラジオボタンの設定
    '引数：blnChecked = True / False
    '********************************************************************************
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        Dim i As Integer
        Dim intCnt As Integer

        ' Guards against the event arriving before InitControl has filled the array.
        If (mctrlValue Is Nothing) Then
            Exit Sub
        End If

        '全てチェックされるアイテムを設定
        For i = 0 To mctrlValue.Length - 1
            ' Hidden rows keep their selection. A visible row whose select box is disabled is
            ' forced unticked, so select-all never marks a row that cannot be selected.
            If mctrlValue(i).ControlVisible Then
                If mctrlValue(i).SelectEnabled Then
                    mctrlValue(i).IsSelectChecked = blnChecked
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If
        Next i

        'PIDの場合OUT2選択に対する処理
        intCnt = mclsLimitParam.ValCNT()
        ' The units digit of the zero-padded CNT code decides whether MV2 can be selected. For 110
        ' the digit is 0 and for 113 it is 3, so MV2 is unticked and locked. For 112 the digit is
        ' 2 and MV2 is unlocked, but its tick stays as the loop above left it, which is unticked
        ' if it was locked before.
        If Format(intCnt, "000").Substring(2, 1).Equals("0") OrElse Format(intCnt, "000").Substring(2, 1).Equals("3") Then
            mctrlValue(IDX_MV2).IsSelectChecked = False
            mctrlValue(IDX_MV2).SelectEnabled = False
        Else
            mctrlValue(IDX_MV2).SelectEnabled = True
        End If

    End Sub

    '********************************************************************************
    '機能：通信エラーの場合の処理
    '引数：strCommand = コマンド
    '********************************************************************************
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIndex As Integer

        ' The command must match an entry exactly, including the leading space of codes such as "
        ' MD". A command that is not in this window gives -1 and is ignored.
        intIndex = Array.IndexOf(mstrCommand, strCommand)

        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SEND_STATUS.GET_NG
        Else
            '処理なし
        End If
    End Sub

    '********************************************************************************
    '機能：表示の更新ができない場合の処理
    '引数：strCommand = コマンド
    '********************************************************************************
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIndex As Integer

        ' Same lookup as the get-error handler, but a match marks the row SET_NG instead of
        ' GET_NG.
        intIndex = Array.IndexOf(mstrCommand, strCommand)

        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SEND_STATUS.SET_NG
        Else
        End If
    End Sub

    '********************************************************************************
    '機能：受信完了時の処理
    '引数：strData = 受信したデータ
    '	   intExec = On-line/ Off-line
    '********************************************************************************
    Public Sub ParamReceivedComplete(ByVal strData As String(), ByVal intBlind As Integer(), ByVal intExec As Integer())
        ' The three arrays are parallel and indexed by the position mctrlMain.IsSendCommandIndex
        ' returns for a command, not by IDX_. strData holds raw integer text and intBlind and
        ' intExec hold flags for ConvBoolean. Only rows whose select box is ticked are refreshed;
        ' unticked rows keep their current display.
        Dim intIdx As Integer
        Dim strVal As String
        Dim strCaption As String
        Dim strMessage As String
        Dim LimitParam As LIMIT_PARAM
        Dim cls As cSystemDef = New cSystemDef

        ' All rows are read inside one Try. A non-numeric string in CInt, an index outside the
        ' arrays or an exception from a control ends the whole refresh at that row. Rows already
        ' processed keep their new values and later rows are left untouched.
        Try
            '*************************************
            ' セル群の更新
            '*************************************
            If mctrlValue(IDX_SLH).IsSelectChecked = True Then      'Sv上限値
                ' Raw values carry ValDP implied decimals: with ValDP 1 the text 12345 becomes
                ' 12345 × 10^-1 = 1234.5. The range is written before the value in this block and
                ' in every block below.
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SLH))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLH)) '下限値設定
                mctrlValue(IDX_SLH).LimitParam = LimitParam                     '下限値設定
                mctrlValue(IDX_SLH).IsNumericValue = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                ' The scaled SLH is written back to mclsLimitParam, as the SLL block does with
                ' ValSLL, so the shared limit object holds the device value.
                mclsLimitParam.ValSLH() = mctrlValue(IDX_SLH).IsNumericValue
                mctrlValue(IDX_SLH).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                ' The exec flag decides the tick: true unticks the row and false leaves it ticked.
                ' Every block below ends with the same rule.
                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_SLH).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_SLH).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_SLL).IsSelectChecked = True Then      'Sv下限値
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SLL))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLL)) '下限値設定
                mctrlValue(IDX_SLL).LimitParam = LimitParam                     '下限値設定
                mctrlValue(IDX_SLL).IsNumericValue = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mclsLimitParam.ValSLL() = mctrlValue(IDX_SLL).IsNumericValue
                mctrlValue(IDX_SLL).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_SLL).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_SLL).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_SV1).IsSelectChecked = True Then      '設定値1 Sv
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SV1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SV1)) '下限値設定
                mctrlValue(IDX_SV1).LimitParam = LimitParam                     '下限値設定
                ' SV1 uses the same ValDP scaling as the SL limits but is not written back to
                ' mclsLimitParam.
                mctrlValue(IDX_SV1).IsNumericValue = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mctrlValue(IDX_SV1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_SV1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_SV1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_CNT).IsSelectChecked = True Then      '制御種類
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CNT))
                ' Worked example: raw "12" formats as "012" and ValCNT becomes 12. The hundreds
                ' digit 0 gives box 0 value 0 (TYPE A), the tens digit 1 gives box 1 value 1, and
                ' the units digit 2 gives box 2 value 2.
                strVal = Format(CInt(strData(intIdx)), "000")
                ' ValCNT is stored before the boxes are written. Any handler of a CNT change, such
                ' as mclsLimitParam_OnValCNTChanged, therefore runs while the boxes still show the
                ' old code.
                mclsLimitParam.ValCNT() = CInt(strVal)

                ' Box 1 only holds 1 and 2; any other tens digit sets -1.
                If strVal.Substring(1, 1) = "1" Then
                    mctrlValue(IDX_CNT).IsComboValue(1) = 1
                Else
                    If strVal.Substring(1, 1) = "2" Then
                        mctrlValue(IDX_CNT).IsComboValue(1) = 2
                    Else
                        mctrlValue(IDX_CNT).IsComboValue(1) = -1
                    End If
                End If

                ' Box 0 becomes 1 only for a hundreds digit of 1; any other digit gives 0.
                If strVal.Substring(0, 1) = "1" Then
                    mctrlValue(IDX_CNT).IsComboValue(0) = 1
                Else
                    mctrlValue(IDX_CNT).IsComboValue(0) = 0
                End If

                ' Units digits 0 to 3 map one to one onto box 2; anything else gives -1.
                Select Case strVal.Substring(2, 1)
                    Case "0"
                        mctrlValue(IDX_CNT).IsComboValue(2) = 0
                    Case "1"
                        mctrlValue(IDX_CNT).IsComboValue(2) = 1
                    Case "2"
                        mctrlValue(IDX_CNT).IsComboValue(2) = 2
                    Case "3"
                        mctrlValue(IDX_CNT).IsComboValue(2) = 3
                    Case Else
                        mctrlValue(IDX_CNT).IsComboValue(2) = -1
                End Select

                mctrlValue(IDX_CNT).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_CNT).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_CNT).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_TUN).IsSelectChecked = True Then     'チューニング種類設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TUN))
                ' The tuning value is used unscaled as the combo value.
                mctrlValue(IDX_TUN).IsComboValue(0) = CInt(strData(intIdx))
                mctrlValue(IDX_TUN).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_TUN).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_TUN).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_PBB).IsSelectChecked = True Then     'マニュアルリセットPBB
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PBB))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PBB)) '下限値設定
                mctrlValue(IDX_PBB).LimitParam = LimitParam                     '下限値設定
                ' PBB has one fixed decimal whatever ValDP is: raw 25 becomes 2.5.
                mctrlValue(IDX_PBB).IsNumericValue = CInt(strData(intIdx)) * 0.1
                mctrlValue(IDX_PBB).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_PBB).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_PBB).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__MD).IsSelectChecked = True Then      '制御モード
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__MD))
                ' The mode is stored in mclsLimitParam first. The combo itself is only set when
                ' the mode is not 3.
                mclsLimitParam.ValMD = CInt(strData(intIdx))
                mctrlValue(IDX__MD).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__MD).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__MD).IsSelectChecked() = True
                End If

                'オートチューニング中のタイトル表示
                If mclsLimitParam.ValMD = 3 Then
                    If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                        strMessage = "ｵｰﾄﾁｭｰﾆﾝｸﾞ中です。"
                        strCaption = "制御ﾓｰﾄﾞ"
                    Else
                        strMessage = "Auto-Tuning in progress. "
                        strCaption = "Control mode"
                    End If

                    MessageBox.Show(strMessage, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    mctrlValue(IDX__MD).IsComboValue() = CInt(strData(intIdx))
                End If
            End If

            If mctrlValue(IDX_MH1).IsSelectChecked = True Then     '操作量上限値設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MH1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MH1)) ' 下限値設定
                mctrlValue(IDX_MH1).LimitParam = LimitParam     '下限値設定
                ' Operating limits and MV values have one fixed decimal: raw 1000 becomes 100.0.
                mctrlValue(IDX_MH1).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                ' MH1 and ML1, and below MH2 and ML2, are written back to mclsLimitParam in the
                ' same way as SLH and SLL.
                mclsLimitParam.ValMH1() = mctrlValue(IDX_MH1).IsNumericValue
                mctrlValue(IDX_MH1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_MH1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_MH1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_ML1).IsSelectChecked = True Then     '操作量下限値設定  
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ML1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ML1)) ' 下限値設定
                mctrlValue(IDX_ML1).LimitParam = LimitParam ' 下限値設定
                mctrlValue(IDX_ML1).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mclsLimitParam.ValML1() = mctrlValue(IDX_ML1).IsNumericValue
                mctrlValue(IDX_ML1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_ML1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_ML1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_MV1).IsSelectChecked = True Then          'MV1 操作量
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MV1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV1)) ' 下限値設定
                mctrlValue(IDX_MV1).LimitParam = LimitParam ' 下限値設定
                ' MV1 uses the same one-decimal scaling as its limits but is not written back.
                mctrlValue(IDX_MV1).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mctrlValue(IDX_MV1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_MV1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_MV1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_MH2).IsSelectChecked = True Then      '操作量上限値設定OUT2
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MH2))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MH2)) ' 下限値設定
                mctrlValue(IDX_MH2).LimitParam = LimitParam     ' 下限値設定
                mctrlValue(IDX_MH2).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mclsLimitParam.ValMH2() = mctrlValue(IDX_MH2).IsNumericValue
                mctrlValue(IDX_MH2).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_MH2).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_MH2).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_ML2).IsSelectChecked = True Then      '操作量下限値設定OUT2
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ML2))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ML2)) ' 下限値設定
                mctrlValue(IDX_ML2).LimitParam = LimitParam                     ' 下限値設定
                mctrlValue(IDX_ML2).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mclsLimitParam.ValML2() = mctrlValue(IDX_ML2).IsNumericValue
                mctrlValue(IDX_ML2).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_ML2).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_ML2).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_MV2).IsSelectChecked = True Then          'MV2 操作量
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MV2))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV2)) ' 下限値設定
                mctrlValue(IDX_MV2).LimitParam = LimitParam ' 下限値設定
                ' MV2 is refreshed only while its box is ticked, so when the units digit of CNT is
                ' 0 or 3 this block is skipped, because the select handlers have unticked it.
                mctrlValue(IDX_MV2).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mctrlValue(IDX_MV2).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_MV2).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_MV2).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_DIR).IsSelectChecked = True Then      '正逆動作設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_DIR))
                ' The direction value is stored directly in box 0 without scaling.
                mctrlValue(IDX_DIR).IsComboValue(0) = CInt(strData(intIdx))

                mctrlValue(IDX_DIR).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_DIR).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_DIR).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_ATG).IsSelectChecked = True Then      'AT Gain
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ATG))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ATG)) ' 下限値設定
                mctrlValue(IDX_ATG).LimitParam = LimitParam ' 下限値設定
                ' AT gain has one fixed decimal: raw 15 becomes 1.5.
                mctrlValue(IDX_ATG).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mctrlValue(IDX_ATG).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_ATG).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_ATG).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_ATC).IsSelectChecked = True Then      'AT感度
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ATC))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ATC)) ' 下限値設定
                mctrlValue(IDX_ATC).LimitParam = LimitParam ' 下限値設定
                ' AT sensitivity, like C1, CP1, C2, CP2 and DB, follows ValDP. With ValDP 0 the
                ' raw integer is used as is.
                mctrlValue(IDX_ATC).IsNumericValue() = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mctrlValue(IDX_ATC).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_ATC).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_ATC).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__P1).IsSelectChecked = True Then     '出力１比例帯設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__P1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__P1)) ' 下限値設定
                mctrlValue(IDX__P1).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX__P1).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mctrlValue(IDX__P1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__P1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__P1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__I1).IsSelectChecked = True Then     '出力１積分時間
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__I1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__I1)) ' 下限値設定
                mctrlValue(IDX__I1).LimitParam = LimitParam     '下限値設定
                ' Integral time, derivative time and both proportional cycles are whole numbers
                ' and are taken without scaling.
                mctrlValue(IDX__I1).IsNumericValue() = CInt(strData(intIdx))
                mctrlValue(IDX__I1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__I1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__I1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__D1).IsSelectChecked = True Then     '出力１微分時間
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__D1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__D1)) ' 下限値設定
                mctrlValue(IDX__D1).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX__D1).IsNumericValue() = CInt(strData(intIdx))
                mctrlValue(IDX__D1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__D1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__D1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__T1).IsSelectChecked = True Then     '出力１比例周期
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__T1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__T1)) ' 下限値設定
                mctrlValue(IDX__T1).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX__T1).IsNumericValue() = CInt(strData(intIdx))
                mctrlValue(IDX__T1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__T1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__T1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_ARW).IsSelectChecked = True Then      'アンチリセットワインドアップ
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ARW))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ARW)) ' 下限値設定
                mctrlValue(IDX_ARW).LimitParam = LimitParam ' 下限値設定
                ' Anti-reset windup has one fixed decimal.
                mctrlValue(IDX_ARW).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mctrlValue(IDX_ARW).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_ARW).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_ARW).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__C1).IsSelectChecked = True Then     '出力１制御感度設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__C1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__C1)) ' 下限値設定
                mctrlValue(IDX__C1).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX__C1).IsNumericValue() = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mctrlValue(IDX__C1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__C1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__C1).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_CP1).IsSelectChecked = True Then      '出力１OFF点位置設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CP1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_CP1)) ' 下限値設定
                mctrlValue(IDX_CP1).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX_CP1).IsNumericValue() = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mctrlValue(IDX_CP1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_CP1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_CP1).IsSelectChecked() = True
                End If
            End If

            '*************************
            'OUT2
            '*************************
            If mctrlValue(IDX__P2).IsSelectChecked = True Then     '出力2比例帯設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__P2))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__P2)) ' 下限値設定
                mctrlValue(IDX__P2).LimitParam = LimitParam     '下限値設定
                ' P2 has two fixed decimals: raw 150 becomes 1.50. GetValue multiplies by 100 on
                ' the way back.
                mctrlValue(IDX__P2).IsNumericValue() = CInt(strData(intIdx)) * 0.01
                mctrlValue(IDX__P2).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__P2).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__P2).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__T2).IsSelectChecked = True Then     '出力2比例周期
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__T2))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__T2)) ' 下限値設定
                mctrlValue(IDX__T2).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX__T2).IsNumericValue() = CInt(strData(intIdx))
                mctrlValue(IDX__T2).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__T2).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__T2).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__C2).IsSelectChecked = True Then     '出力2制御感度設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__C2))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__C2)) ' 下限値設定
                mctrlValue(IDX__C2).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX__C2).IsNumericValue() = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mctrlValue(IDX__C2).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__C2).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__C2).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX_CP2).IsSelectChecked = True Then      '出力2OFF点位置設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CP2))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_CP2)) ' 下限値設定
                mctrlValue(IDX_CP2).LimitParam = LimitParam     '下限値設定
                mctrlValue(IDX_CP2).IsNumericValue() = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mctrlValue(IDX_CP2).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_CP2).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_CP2).IsSelectChecked() = True
                End If
            End If

            If mctrlValue(IDX__DB).IsSelectChecked = True Then     '不感帯
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__DB))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__DB)) ' 下限値設定
                mctrlValue(IDX__DB).LimitParam = LimitParam ' 下限値設定
                mctrlValue(IDX__DB).IsNumericValue() = CInt(strData(intIdx)) * 10 ^ (-mclsLimitParam.ValDP)
                mctrlValue(IDX__DB).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX__DB).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX__DB).IsSelectChecked() = True
                End If
            End If
            If mctrlValue(IDX_RP1).IsSelectChecked = True Then     'SVランプ時間設定
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_RP1))
                LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_RP1)) ' 下限値設定
                mctrlValue(IDX_RP1).LimitParam = LimitParam ' 下限値設定
                ' Ramp time has one fixed decimal: raw 12 becomes 1.2.
                mctrlValue(IDX_RP1).IsNumericValue() = CInt(strData(intIdx)) * 0.1
                mctrlValue(IDX_RP1).IsBlindChecked() = cls.ConvBoolean(intBlind(intIdx))

                If cls.ConvBoolean(intExec(intIdx)) = True Then                 'オンライン時
                    mctrlValue(IDX_RP1).IsSelectChecked() = False
                Else                                                            'オフライン時
                    mctrlValue(IDX_RP1).IsSelectChecked() = True
                End If
            End If

            '*************************
            ' Blind全ての設定更新
            '*************************
            intIdx = mctrlMain.IsSendCommandIndex("002") 'Blind全ての設定
            ' The overall blind box is updated on every call, whichever rows were ticked, from the
            ' blind flag at the position reported for the "002" command.
            Me.ctrlBlind.IsBlindChecked = cls.ConvBoolean(intBlind(intIdx))

        Catch ex As Exception
            ' 該当しないデータの場合,データを表示しないで,処理を中断する
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                ' The message ends with the exception text and the form name. After OK the method
                ' returns with the display partly updated.
                strMessage = "設定データが不正です。" & vbCrLf & _
                                             "表示の更新ができません。" & vbCrLf & ex.Message & vbCrLf & Me.Name
                strCaption = "表示更新エラー"
            Else
                strMessage = "Configured data is incorrect. " & vbCrLf & _
                                             "Unable to update display." & vbCrLf & ex.Message & vbCrLf & Me.Name
                strCaption = "Display update error"
            End If

            MessageBox.Show(strMessage, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub

    '********************************************************************************
    '確認関数
    '********************************************************************************

    '********************************************************************************
    '機能:設定数値取得関数
    '引数:コマンド
    '********************************************************************************
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            ' The reverse of ParamReceivedComplete: it turns a row's display value back into the
            ' integer text sent to the device. As the class's Default property it can be written
            ' frm(strCmd). A command that is not in mstrCommand gives -1, which matches no Case
            ' and returns String.Empty.
            Dim intValue As Integer
            Dim intNo As Integer
            Dim strValue As String

            intNo = Array.IndexOf(mstrCommand, strCmd)
            Select Case intNo
                Case IDX_SV1, IDX_SLH, IDX_SLL 'SV制御設定, SV上限設定, SV下限設定
                    ' Example with ValDP 1: 123.4 × 10 = 1234 gives "01234", and −12.3 gives −123
                    ' and "-0123". Negatives use one fewer zero digit, so both results are five
                    ' characters. The Double is rounded to an Integer when it is assigned to
                    ' intValue.
                    intValue = CDbl(mctrlValue(intNo).IsNumericValue) * 10 ^ mclsLimitParam.ValDP
                    If intValue >= 0 Then
                        strValue = Format(intValue, "00000")
                    Else
                        strValue = Format(intValue, "0000")
                    End If
                Case IDX__MD '制御モード
                    ' MD, DIR and TUN send the combo value padded to five digits: 2 becomes
                    ' "00002".
                    strValue = Format(mctrlValue(intNo).IsComboValue, "00000")
                Case IDX_CNT '制御種類
                    ' CNT is built by joining the three box values after "00": boxes 0, 1 and 2
                    ' give "00012".
                    strValue = "00" & mctrlValue(intNo).IsComboValue(0) & mctrlValue(intNo).IsComboValue(1) & mctrlValue(intNo).IsComboValue(2)
                Case IDX_DIR '正逆動作
                    strValue = Format(mctrlValue(intNo).IsComboValue, "00000")
                Case IDX_MV1, IDX_MV2 '操作量１
                    ' MV1, MV2, ATG, P1, ARW, the MH/ML limits and RP1 all have one fixed decimal:
                    ' 55.5 × 10 = 555 gives "00555".
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 10, "00000")
                Case IDX_TUN 'チューニング種類設定
                    strValue = Format(mctrlValue(intNo).IsComboValue, "00000")
                Case IDX_ATG 'AT Gain
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 10, "00000")
                Case IDX_ATC 'AT感度
                    ' ATC is formatted straight from the Double, without the sign split used for
                    ' SV, C1 and the others.
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX__P1 '　出力１比例帯設定
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 10, "00000")
                Case IDX__I1, IDX__D1, IDX__T1 '　出力１積分時間,出力１微分時間,出力１比例周期
                    ' Whole-number rows are formatted as they are: 20 gives "00020".
                    strValue = Format(mctrlValue(intNo).IsNumericValue, "00000")
                Case IDX_ARW '　アンチリセットワインドアップ
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 10, "00000")
                Case IDX_MH1, IDX_ML1, IDX_MH2, IDX_ML2 '　操作量上限・下限設定（OUT1）,操作量上限・下限設定（OUT2）
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 10, "00000")
                Case IDX__C1, IDX_CP1
                    intValue = CDbl(mctrlValue(intNo).IsNumericValue) * 10 ^ mclsLimitParam.ValDP
                    If intValue >= 0 Then
                        strValue = Format(intValue, "00000")
                    Else
                        strValue = Format(intValue, "0000")
                    End If
                Case IDX__P2 '　出力２比例帯設定
                    ' 1.5 × 100 = 150 gives "00150", matching the 0.01 factor used on receipt.
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 100, "00000")
                Case IDX__T2 '　出力２比例周期設定
                    strValue = Format(mctrlValue(intNo).IsNumericValue, "00000")
                Case IDX_PBB '　マニュアルリセット設定
                    ' Manual reset uses the fixed factor 10 with the sign split: −2.5 gives −25
                    ' and "-0025", and 2.5 gives "00025".
                    intValue = CDbl(mctrlValue(intNo).IsNumericValue) * 10
                    If intValue >= 0 Then
                        strValue = Format(intValue, "00000")
                    Else
                        strValue = Format(intValue, "0000")
                    End If
                Case IDX__C2, IDX_CP2 '　出力２制御感度設定, 　出力２OFF点設定
                    ' Same ValDP scaling and sign split as SV; with ValDP 0, −3 gives "-0003".
                    intValue = CDbl(mctrlValue(intNo).IsNumericValue) * 10 ^ mclsLimitParam.ValDP
                    If intValue >= 0 Then
                        strValue = Format(intValue, "00000")
                    Else
                        strValue = Format(intValue, "0000")
                    End If
                Case IDX__DB
                    ' The dead band follows the same rule as C2 and CP2.
                    intValue = CDbl(mctrlValue(intNo).IsNumericValue) * 10 ^ mclsLimitParam.ValDP
                    If intValue >= 0 Then
                        strValue = Format(intValue, "00000")
                    Else
                        strValue = Format(intValue, "0000")
                    End If
                Case IDX_RP1 '　SVランプ時間設定
                    ' One decimal: 1.2 × 10 = 12 gives "00012".
                    strValue = Format(CDbl(mctrlValue(intNo).IsNumericValue) * 10, "00000")
                Case Else
                    strValue = String.Empty
            End Select

            Return strValue

        End Get

    End Property

    '********************************************************************************
    '機能:選択状態
    '引数:コマンド
    '********************************************************************************
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intNo As Integer

            ' Maps the command to its row and reports the select tick as STATE_SELECT_ON or
            ' STATE_SELECT_OFF.
            intNo = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intNo).IsSelectChecked = True Then
                Return SELECT_STATE.STATE_SELECT_ON
            Else
                Return SELECT_STATE.STATE_SELECT_OFF
            End If

        End Get

    End Property

    '********************************************************************************
    '機能:入力状態
    '引数:コマンド
    '********************************************************************************
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intNo As Integer
            ' A ticked blind box reports STATE_BLIND_OFF and an unticked one STATE_BLIND_ON.
            intNo = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intNo).IsBlindChecked = True Then
                Return BLIND_STATE.STATE_BLIND_OFF
            Else
                Return BLIND_STATE.STATE_BLIND_ON
            End If
        End Get

    End Property

    '********************************************************************************
    '機能:送信状態
    '引数:コマンド
    '********************************************************************************
    Public ReadOnly Property SendState(ByVal strCmd As String) As SEND_STATUS
        Get
            Dim intNo As Integer

            ' Returns the status last written to the row by ControlEnabled or by the two
            ' parameter-error handlers.
            intNo = Array.IndexOf(mstrCommand, strCmd)

            Return mctrlValue(intNo).SendStatus

        End Get

    End Property

    '********************************************************************************
    '機能:制御定数単位変更
    '引数:単位(CF)
    '********************************************************************************
    Private Sub mclsLimitParam_OnValCFChanged(ByVal intValCF As Integer) Handles mclsLimitParam.OnValCFChanged
        Dim LimitParam As LIMIT_PARAM
        
        'SLレンジの再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLH))
        ' On a unit change, each SL range is recomputed from the other limit's current value with
        ' a gap of 50 × 10^-ValDP. With ValDP 1, an SLL of 0 gives an SLH minimum of 5.0, and an
        ' SLH of 1200 gives an SLL maximum of 1195.0.
        LimitParam.decMin = CDbl(mctrlValue(IDX_SLL).IsNumericValue) + _
                            50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLH).LimitParam = LimitParam
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLL))
        LimitParam.decMax = CDbl(mctrlValue(IDX_SLH).IsNumericValue) - _
                            50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLL).LimitParam = LimitParam

        '単位表示の変更
        mctrlValue(IDX_SV1).IsUnit = gstrUnitCF(intValCF)
        ' The temperature-type rows take the unit text gstrUnitCF(intValCF). RP1 wraps it into the
        ' rate text "0.1" & unit & "/分".
        mctrlValue(IDX_SLH).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX_SLL).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX_ATC).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX__C1).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX_CP1).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX__C2).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX_CP2).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX__DB).IsUnit = gstrUnitCF(intValCF)
        mctrlValue(IDX_RP1).IsUnit = "0.1" & gstrUnitCF(intValCF) & "/分"

    End Sub

    '********************************************************************************
    '機能：制御定数制御種類変更
    '引数:制御種類
    '********************************************************************************
    Private Sub mclsLimitParam_OnValCNTChanged(ByVal intValCNT As Integer) Handles mclsLimitParam.OnValCNTChanged
        ' Runs when the CNT code changes. It reloads the PBB, MV1 and MV2 ranges, locks or unlocks
        ' MV2 selection, and trims or restores the tuning list according to the new code.
        Dim LimitParam As LIMIT_PARAM
        Dim cls As cSystemDef
        Dim intIdx As Integer
        Dim vasG As String()

        '********************************************
        'レンジ・単位の見直し
        '********************************************
        'PBB
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_PBB))
        ' The PBB range comes fresh from the table for the new code.
        mctrlValue(IDX_PBB).LimitParam = LimitParam

        'MV1
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV1))
        mctrlValue(IDX_MV1).LimitParam = LimitParam

        ' An increment of 100 leaves MV1 only 0 or 100, so the current value snaps to one end: 30
        ' becomes 0, and 70 or exactly 50 becomes 100.
        If LimitParam.decIncriment = 100 Then
            If mctrlValue(IDX_MV1).IsNumericValue < 50 Then
                mctrlValue(IDX_MV1).IsNumericValue = 0
            Else
                mctrlValue(IDX_MV1).IsNumericValue = 100
            End If
        Else
            '処理なし
        End If

        'MV2
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV2))
        mctrlValue(IDX_MV2).LimitParam = LimitParam

        ' Same snapping for MV2 when its increment is 100.
        If LimitParam.decIncriment = 100 Then
            If mctrlValue(IDX_MV2).IsNumericValue < 50 Then
                mctrlValue(IDX_MV2).IsNumericValue = 0
            Else
                mctrlValue(IDX_MV2).IsNumericValue = 100
            End If
        Else
            '処理なし
        End If

        'PIDの場合OUT2選択に対する処理
        If Format(intValCNT, "000").Substring(2, 1).Equals("0") OrElse Format(intValCNT, "000").Substring(2, 1).Equals("3") Then
            ' Same units-digit rule as the select-all handler: a CNT of 110 or 113 unticks and
            ' locks MV2, while any other units digit unlocks it.
            mctrlValue(IDX_MV2).IsSelectChecked = False
            mctrlValue(IDX_MV2).SelectEnabled = False
        Else
            mctrlValue(IDX_MV2).SelectEnabled = True
        End If
        'チューニング種類の変更
        intIdx = Me.mctrlValue(IDX_TUN).IsComboValue
        cls = New cSystemDef
        ' The current tuning value is saved before the list is replaced; a negative value, meaning
        ' nothing is chosen, becomes 1.
        If (intIdx < 0) Then
            intIdx = 1
        End If

        ' Only the codes 11 and 111 (value 1 in boxes 1 and 2, with TYPE A or TYPE B) keep all
        ' five tuning entries. Every other code leaves just the two output-1 entries.
        If intValCNT = 11 OrElse intValCNT = 111 Then
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                vasG = New String(4) {"1:オートチューニング 出力１", _
                                 "2:セルフチューニング 出力１", _
                                 "3:オートチューニング 出力２", _
                                 "4:セルフチューニング 出力２", _
                                 "5:オートチューニング 出力１/出力２"}
            Else
                vasG = New String(4) {"1: Output1 auto-tuning", _
                                "2: Output1 self-tuning", _
                                "3: Output2 auto-tuning", _
                                "4: Output2 self-tuning", _
                                "5: Output1/Output2 auto-tuning"}
            End If
        Else
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                vasG = New String(1) {"1:オートチューニング 出力１", _
                                "2:セルフチューニング 出力１"}
            Else
                vasG = New String(1) {"1: Output1 auto-tuning", _
                                "2: Output1 self-tuning"}
            End If

        End If

        mctrlValue(IDX_TUN).ComboValue = cls.ConvNarrow(vasG)
        ' The saved value is written back after the list has changed. If reading it back gives a
        ' negative value, for example a saved 4 after the list was cut to two entries, 1 is used
        ' instead.
        mctrlValue(IDX_TUN).IsComboValue = intIdx
        If mctrlValue(IDX_TUN).IsComboValue < 0 Then
            mctrlValue(IDX_TUN).IsComboValue = 1
        End If
        ' Records the code just applied.
        mintBefValCnt = intValCNT 'CNT変更前の値

    End Sub

    '********************************************************************************
    '機能：制御定数小数点位置変更
    '引数：intDigitType 0:強制変換、1:表示変換
    '********************************************************************************
    Private Sub mclsLimitParam_OnValDPChanged(ByVal intDigitType As Integer) Handles mclsLimitParam.OnValDPChanged
        Dim LimitParam As LIMIT_PARAM
        Dim cls As    cSystemDef

        'エラーメッセージ制御
        cls = New cSystemDef
        ' Values and ranges are changed between SetLimitMessageState 0 and 1, as in InitDisplay.
        ' With intDigitType 0, the values of SLH, SLL, SV1, ATC, C1, CP1, C2, CP2 and DB are
        ' passed through cls.MathFix before their new range is applied; with 1 only the ranges are
        ' reloaded.
        cls.SetLimitMessageState(mctrlValue, 0)

        '小数点キャストする(Min,Max,IsNumericValue(Value),Incriment)
        If intDigitType = 0 Then
            mctrlValue(IDX_SLH).IsNumericValue = cls.MathFix(mctrlValue(IDX_SLH).IsNumericValue)
            mctrlValue(IDX_SLL).IsNumericValue = cls.MathFix(mctrlValue(IDX_SLL).IsNumericValue)
        End If

        'SLレンジの再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLH))
        ' The SL ranges are first applied straight from the table and then narrowed against the
        ' other limit with the gap 50 × 10^-ValDP. With ValDP 2 the gap is 0.5, so an SLL of 10.00
        ' gives an SLH minimum of 10.50.
        mctrlValue(IDX_SLH).LimitParam = LimitParam
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLL))
        mctrlValue(IDX_SLL).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLH))
        LimitParam.decMin = CDbl(mctrlValue(IDX_SLL).IsNumericValue) + _
                            50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLH).LimitParam = LimitParam
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLL))
        LimitParam.decMax = CDbl(mctrlValue(IDX_SLH).IsNumericValue) - _
                            50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLL).LimitParam = LimitParam

        'Svレンジの再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SV1))
        ' The SV1 range is fetched before the value is fixed but written to the control after it.
        If intDigitType = 0 Then _
            mctrlValue(IDX_SV1).IsNumericValue = cls.MathFix(mctrlValue(IDX_SV1).IsNumericValue)

        mctrlValue(IDX_SV1).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ATC))
        If intDigitType = 0 Then
            mctrlValue(IDX_ATC).IsNumericValue = cls.MathFix(mctrlValue(IDX_ATC).IsNumericValue)
        End If
        mctrlValue(IDX_ATC).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__C1))
        If intDigitType = 0 Then _
            mctrlValue(IDX__C1).IsNumericValue = cls.MathFix(mctrlValue(IDX__C1).IsNumericValue)
        mctrlValue(IDX__C1).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_CP1))
        If intDigitType = 0 Then
            mctrlValue(IDX_CP1).IsNumericValue = cls.MathFix(mctrlValue(IDX_CP1).IsNumericValue)
        End If
        mctrlValue(IDX_CP1).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__C2))
        If intDigitType = 0 Then
            mctrlValue(IDX__C2).IsNumericValue = cls.MathFix(mctrlValue(IDX__C2).IsNumericValue)
        End If
        mctrlValue(IDX__C2).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_CP2))
        If intDigitType = 0 Then
            mctrlValue(IDX_CP2).IsNumericValue = cls.MathFix(mctrlValue(IDX_CP2).IsNumericValue)
        End If
        mctrlValue(IDX_CP2).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX__DB))
        If intDigitType = 0 Then
            mctrlValue(IDX__DB).IsNumericValue = cls.MathFix(mctrlValue(IDX__DB).IsNumericValue)
        End If
        mctrlValue(IDX__DB).LimitParam = LimitParam

        'エラーメッセージ制御
        cls.SetLimitMessageState(mctrlValue, 1)
    End Sub

    '********************************************************************************
    '機能：入力種類(INP)の変更
    '引数：入力種類(INP)
    '********************************************************************************
    Private Sub mclsLimitParam_OnValINPChanged(ByVal intValINP As Integer) Handles mclsLimitParam.OnValINPChanged
        Dim LimitParam As LIMIT_PARAM
        'SLレンジの再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLH))
        ' Same two-step SL update as the DP handler, except that the second step starts from the
        ' range just written to the control instead of a fresh GetLimitParam.
        mctrlValue(IDX_SLH).LimitParam = LimitParam
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLL))
        mctrlValue(IDX_SLL).LimitParam = LimitParam
        'SLレンジの再設定
        LimitParam = mctrlValue(IDX_SLH).LimitParam
        LimitParam.decMin = CDbl(mctrlValue(IDX_SLL).IsNumericValue) + _
                     50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLH).LimitParam = LimitParam
        LimitParam = mctrlValue(IDX_SLL).LimitParam
        LimitParam.decMax = CDbl(mctrlValue(IDX_SLH).IsNumericValue) - _
                            50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLL).LimitParam = LimitParam

    End Sub

    '********************************************************************************
    '機能: MH1変更:
    '引数：操作量上限値
    '********************************************************************************
    Private Sub mclsLimitParam_OnValMH1Changed(ByVal decValMH1 As Decimal) Handles mclsLimitParam.OnValMH1Changed
        Dim LimitParam As LIMIT_PARAM
        ' MH1 becomes the maximum of both MV1 and ML1, so neither can be set above it. After the
        ' MH1 and ML1 handlers have both run with MH1 80 and ML1 10, MV1 is limited to 10–80.
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV1))
        LimitParam.decMax = decValMH1
        mctrlValue(IDX_MV1).LimitParam = LimitParam

        'ML1の再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ML1))
        LimitParam.decMax = decValMH1
        mctrlValue(IDX_ML1).LimitParam = LimitParam

    End Sub

    '********************************************************************************
    '機能：ML1変更：操作量下限値
    '********************************************************************************
    Private Sub mclsLimitParam_OnValML1Changed(ByVal decValML1 As Decimal) Handles mclsLimitParam.OnValML1Changed
        Dim LimitParam As LIMIT_PARAM
        ' Mirror of the MH1 handler: ML1 becomes the minimum of both MV1 and MH1.
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV1))
        LimitParam.decMin = decValML1
        mctrlValue(IDX_MV1).LimitParam = LimitParam

        'MH1の再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MH1))
        LimitParam.decMin = decValML1
        mctrlValue(IDX_MH1).LimitParam = LimitParam

    End Sub

    '********************************************************************************
    ' MH2変更:
    '引数：操作量上限値
    '********************************************************************************
    Private Sub mclsLimitParam_OnValMH2Changed(ByVal decValMH2 As Decimal) Handles mclsLimitParam.OnValMH2Changed
        Dim LimitParam As LIMIT_PARAM
        ' Same as the MH1 handler for output 2: MH2 caps MV2 and ML2.
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV2))
        LimitParam.decMax = decValMH2
        mctrlValue(IDX_MV2).LimitParam = LimitParam

        'ML2の再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_ML2))
        LimitParam.decMax = decValMH2
        mctrlValue(IDX_ML2).LimitParam = LimitParam


    End Sub

    '********************************************************************************
    ' ML2変更：操作量下限値
    '********************************************************************************
    Private Sub mclsLimitParam_OnValML2Changed(ByVal decValML2 As Decimal) Handles mclsLimitParam.OnValML2Changed
        Dim LimitParam As LIMIT_PARAM
        ' Same as the ML1 handler for output 2: ML2 is the floor of MV2 and MH2.
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MV2))
        LimitParam.decMin = decValML2
        mctrlValue(IDX_MV2).LimitParam = LimitParam

        'MH2の再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_MH2))
        LimitParam.decMin = decValML2
        mctrlValue(IDX_MH2).LimitParam = LimitParam

    End Sub

    '********************************************************************************
    '機能：SLH(上限)の変更
    '引数：制御定数値
    '********************************************************************************
    Private Sub mclsLimitParam_OnValSLHChanged(ByVal decValSLH As Decimal) Handles mclsLimitParam.OnValSLHChanged
        Dim LimitParam As LIMIT_PARAM
        'SLレンジの再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLL))
        ' The SLL maximum becomes SLH − 50 × 10^-ValDP: SLH 1200 with ValDP 0 gives 1150. SV1 then
        ' reloads its range from the table.
        LimitParam.decMax = CDbl(decValSLH) - _
                            50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLL).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SV1))
        mctrlValue(IDX_SV1).LimitParam = LimitParam
    End Sub

    '********************************************************************************
    '機能：SLL(下限)の変更
    '引数：制御定数値
    '********************************************************************************
    Private Sub mclsLimitParam_OnValSLLChanged(ByVal decValSLL As Decimal) Handles mclsLimitParam.OnValSLLChanged
        Dim LimitParam As LIMIT_PARAM
        'SLレンジの再設定
        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SLH))
        ' The SLH minimum becomes SLL + 50 × 10^-ValDP: SLL 0 with ValDP 1 gives 5.0. SV1 then
        ' reloads its range from the table.
        LimitParam.decMin = CDbl(decValSLL) + _
                            50 * 10 ^ -mclsLimitParam.ValDP
        mctrlValue(IDX_SLH).LimitParam = LimitParam

        LimitParam = mclsLimitParam.GetLimitParam(mstrCommand(IDX_SV1))
        mctrlValue(IDX_SV1).LimitParam = LimitParam
    End Sub

    '********************************************************************************
    '********************************************************************************
    '機能：コンボボックスの変更
    '引数：各コンボボックス
    '※追加時には添字に注意する。
    '********************************************************************************
    Private Sub mctrlValue_OnComboSelectedIndexChanged( _
    ByVal sender As Object, _
    ByVal e As EventArgs, _
    ByVal intComboIndex As Integer, _
    ByVal intSelectedIndex As Integer)

        Dim cls As cSystemDef
        Dim intNo As Integer
        Dim strName As String
        Dim ctrlValue As uEditIfControl
        Dim vasG As String()

        cls = New cSystemDef
        ' The row is found from the control name through cls.IsContorlNo. Only the CNT row has
        ' work to do; every other Case is empty.
        strName = DirectCast(sender, uEditIfControl).Name
        intNo = cls.IsContorlNo(strName)
        ctrlValue = DirectCast(sender, uEditIfControl)

        Select Case intNo
            Case IDX_SLH
            Case IDX_SLL
            Case IDX__MD
            Case IDX_CNT
                ' A change in box 1 rebuilds the lists of boxes 0 and 2. Their current values are
                ' saved first, with negatives turned into 0, because both lists are replaced
                ' below.
                If intComboIndex = 1 Then
                    Dim arrInt As Integer() = {ctrlValue.IsComboValue(0), ctrlValue.IsComboValue(2)}
                    If arrInt(0) < 0 Then
                        arrInt(0) = 0
                    End If
                    If arrInt(1) < 0 Then
                        arrInt(1) = 0
                    End If
                    '制御種類の選択による制御種類２の更新
                    If ctrlValue.IsComboValue(1) = 1 Then
                        'OUT1
                        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                            ' With box 1 on value 1, box 2 gets all four entries and box 0 both
                            ' types, and box 0 returns to its saved value.
                            vasG = New String(3) {"0:無し", _
                                             "1:PID制御", _
                                             "2:ON/OFF制御", _
                                             "3:イベント出力２"}
                        Else
                            vasG = New String(3) {"0: None", _
                                            "1: PID", _
                                            "2: ON/OFF", _
                                            "3: Event Output2"}
                        End If

                        ctrlValue(2) = cls.ConvNarrow(vasG)
                        vasG = New String(1) {"0:TYPE A", _
                                         "1:TYPE B"}
                        Me.mctrlValue(IDX_CNT)(0) = vasG

                        ctrlValue.IsComboValue(0) = arrInt(0)
                    ElseIf ctrlValue.IsComboValue(1) = 2 Then
                        'OUT2
                        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                            ' With box 1 on value 2, box 2 loses the PID entry and box 0 offers
                            ' only TYPE A, which is selected.
                            vasG = New String(2) {"0:無し", _
                                             "2:ON/OFF制御", _
                                             "3:イベント出力２"}
                        Else
                            vasG = New String(2) {"0: None", _
                                             "2: ON/OFF", _
                                             "3: Event Output2"}

                        End If

                        ctrlValue(2) = cls.ConvNarrow(vasG)
                        vasG = New String(0) {"0:TYPE A"}
                        Me.mctrlValue(IDX_CNT)(0) = vasG

                        ctrlValue.IsComboSelectedIndex(0) = 0    'TYPE Aを設定
                    End If
                    ' Box 2 takes its saved value back. If reading it back then gives a negative
                    ' value, 0 is used.
                    ctrlValue.IsComboValue(2) = arrInt(1)
                    If ctrlValue.IsComboValue(2) < 0 Then
                        ctrlValue.IsComboValue(2) = 0
                    End If
                End If
                ' Runs for a change in any of the three boxes. The code is box0 × 100 + box1 × 10
                ' + box2, so TYPE B, value 1 and value 3 give 113.
                mclsLimitParam.ValCNT() = ctrlValue.IsComboValue(0) * 100 + _
                                          ctrlValue.IsComboValue(1) * 10 + _
                                          ctrlValue.IsComboValue(2)
            Case IDX_DIR
            Case IDX_MV1
            Case IDX_TUN
            Case IDX_ATG
            Case IDX_ATC
            Case IDX__P1
            Case IDX__I1
            Case IDX__D1
            Case IDX__T1
            Case IDX_ARW
            Case IDX_MH1
            Case IDX_ML1
            Case IDX__C1
            Case IDX_CP1 'OUT1
            Case IDX_MV2
            Case IDX__P2
            Case IDX__T2
            Case IDX_MH2
            Case IDX_ML2
            Case IDX_PBB
            Case IDX__C2
            Case IDX_CP2 'OUT2
            Case IDX__DB
            Case IDX_RP1
        End Select
    End Sub

    '********************************************************************************
    '機能：数値変更
    '引数：sender、e、新しい値
    '********************************************************************************
    Private Sub mctrlValue_OnNumericValueChanged( _
    ByVal sender As Object, _
    ByVal e As EventArgs, _
    ByVal decValue As Decimal)

        Dim cls As cSystemDef
        Dim intNo As Integer
        Dim strName As String

        ' The row is found from the sender's name. Only SLH, SLL and the four MH/ML rows pass
        ' their new value to mclsLimitParam, reading it from the control rather than from
        ' decValue. Nothing happens before ClsLimitParam has been set.
        cls = New cSystemDef
        strName = DirectCast(sender, uEditIfControl).Name
        intNo = cls.IsContorlNo(strName)

        '****************************************************
        'EDITの場合
        '****************************************************
        If Not mclsLimitParam Is Nothing Then
            Select Case intNo
                Case IDX_SLH 'SV上限設定
                    '****************************************************
                    '次の表示域の更新を依頼
                    '****************************************************
                    mclsLimitParam.ValSLH() = mctrlValue(IDX_SLH).IsNumericValue
                Case IDX_SLL 'SV下限設定
                    '****************************************************
                    '次の表示域の更新を依頼
                    '****************************************************
                    mclsLimitParam.ValSLL() = mctrlValue(IDX_SLL).IsNumericValue
                Case IDX__MD
                Case IDX_CNT
                Case IDX_DIR
                Case IDX_MV1
                Case IDX_TUN
                Case IDX_ATG
                Case IDX_ATC
                Case IDX__P1
                Case IDX__I1
                Case IDX__D1
                Case IDX__T1
                Case IDX_ARW
                Case IDX_MH1 'OUT1
                    mclsLimitParam.ValMH1() = mctrlValue(IDX_MH1).IsNumericValue
                Case IDX_ML1 'OUT1
                    mclsLimitParam.ValML1() = mctrlValue(IDX_ML1).IsNumericValue
                Case IDX__C1
                Case IDX_CP1
                Case IDX_MV2 'OUT２ 操作量
                Case IDX__P2
                Case IDX__T2
                Case IDX_MH2 'OUT2
                    mclsLimitParam.ValMH2() = mctrlValue(IDX_MH2).IsNumericValue
                Case IDX_ML2 'OUT2
                    mclsLimitParam.ValML2() = mctrlValue(IDX_ML2).IsNumericValue
                Case IDX_PBB
                Case IDX__C2
                Case IDX_CP2
                Case IDX__DB
                Case IDX_RP1
            End Select
        End If

    End Sub

    '********************************************************************************
    '機能：ヘルプボタンクリック時の処理
    '処理：該当ページのヘルプを表示する
    '********************************************************************************
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim clsPdf As cPdfReader
        Dim intNo As Integer
        Dim intPageOffset As Integer
        Dim strName As String

        strName = DirectCast(sender, uEditIfControl).Name
        ' The help page comes from the last two characters of the control name plus 10:
        ' ctrlValue07 gives 7 + 10 = page 17 of gstrHelpFile.
        intNo = CInt(strName.Substring(strName.Length - 2, 2))
        intPageOffset = 10

        clsPdf = New cPdfReader
        clsPdf.FileName = gstrHelpFile
        clsPdf.PageNo = intNo + intPageOffset
        clsPdf.ShowPdfReader()
        clsPdf = Nothing
    End Sub

    '********************************************************************************
    '機能：マウスがコントロールの上にある時の処理
    '処理：アニタッチされないための処理
    '********************************************************************************
    Private Sub mctrlValue_OnUserMouseHover(ByVal sender As Object, ByVal e As EventArgs)

        Dim i As Integer

        ' If an edit box or any of the four combo boxes of any row has focus, focus is left where
        ' it is; otherwise it moves to pnlEditIf.
        For i = 0 To mctrlValue.Length - 1
            If mctrlValue(i).nudValue.Focused Then
                Exit Sub
            End If
            If mctrlValue(i).txtValue.Focused Then
                Exit Sub
            End If
            If mctrlValue(i).cboValue1.Focused Then
                Exit Sub
            End If
            If mctrlValue(i).cboValue2.Focused Then
                Exit Sub
            End If
            If mctrlValue(i).cboValue3.Focused Then
                Exit Sub
            End If
            If mctrlValue(i).cboValue4.Focused Then
                Exit Sub
            End If
        Next
        Me.pnlEditIf.Focus()
    End Sub

    '********************************************************************************
    '機能：マウスクリックを有効にする
    '********************************************************************************
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As EventArgs)

        ' A click in any row moves focus to the panel unconditionally.
        Me.pnlEditIf.Focus()

    End Sub

    '********************************************************************************
    '機能：位置の変更時の処理
    '********************************************************************************
    Private Sub pnlEditIf_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlEditIf.LocationChanged

        Dim ctrbase As Control
        Dim pt As Point

        ctrbase = DirectCast(sender, Control)
        ' A Point left in the panel's Tag is used once: Tag is cleared and the point becomes the
        ' scroll position.
        If Not ctrbase.Tag Is Nothing Then
            pt = ctrbase.Tag
            ctrbase.Tag = Nothing
            Me.pnlEditIf.AutoScrollPosition = pt
        End If

    End Sub

    '********************************************************************************
    '機能：マウスがパネルの上にある時の処理
    '********************************************************************************
    Private Sub pnlEditIf_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlEditIf.MouseHover

        Dim i As Integer
        ' Checks only the numeric boxes, unlike the row hover handler, which also checks the text
        ' and combo boxes.
        For i = 0 To mctrlValue.Length - 1
            If mctrlValue(i).nudValue.Focused Then
                Exit Sub
            End If
        Next
        Me.pnlEditIf.Focus()

    End Sub

    '********************************************************************************
    '機能：スクロールの場合
    '********************************************************************************
    Private Sub pnlEditIf_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles pnlEditIf.Scroll

        ' Scrolling moves focus to the panel.
        pnlEditIf.Focus()

    End Sub

    '********************************************************************************
    '機能：有効状態の変更時の処理
    '********************************************************************************
    Private Sub grpBase_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpBase.EnabledChanged

        Dim ctrbase As Control
        Dim pt As Point

        ctrbase = DirectCast(sender, Control)
        ' Same one-shot scroll restore as pnlEditIf_LocationChanged, but it reads grpBase's Tag
        ' and applies the point to pnlEditIf.
        If Not ctrbase.Tag Is Nothing Then
            pt = ctrbase.Tag
            ctrbase.Tag = Nothing
            pnlEditIf.AutoScrollPosition = pt
        End If

    End Sub

    '********************************************************************************
    '機能：キーロックの状態の変化をチェックする
    '引数：0:キーロックされていない 1:キーロックされている 
    '********************************************************************************
    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged

        Dim i As Integer
        Dim blnID As Boolean

        '******************************************
        'キーロック
        '******************************************
        For i = 0 To mctrlValue.Length - 1
            ' KEYLOCK.KEY_ON turns editing off on every row; any other value turns it on.
            If intKeyLoc = KEYLOCK.KEY_ON Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next i

        '******************************************
        '一括ボタンのキーロック
        '******************************************
        blnID = IIf(intKeyLoc = KEYLOCK.KEY_ON, False, True)
        ' The function bar gets a Boolean (False while locked), while the blind bar gets the raw
        ' key-lock code.
        Me.ctrlFunction.KeyLoc = blnID
        Me.ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    '********************************************************************************
    '機能：メニューの表示チェック状態変更時の処理
    '********************************************************************************
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intNo As Integer

        ' Menu captions such as "Pbb" or " P1" map to rows through mstrCaption; captions from
        ' other windows give -1 and are ignored.
        intNo = Array.IndexOf(mstrCaption, strCaption)

        'mctrlValue().Visibleに対する処理
        If intNo >= 0 Then
            mctrlValue(intNo).ControlVisible = blnChecked
            ' AutoScroll is switched off while EditIfVisebled lays out the rows and switched back
            ' on afterwards.
            Me.pnlEditIf.AutoScroll = False
            Call EditIfVisebled(Me.mctrlValue)
            Me.pnlEditIf.AutoScroll = True
        End If

    End Sub

    '********************************************************************************
    '機能:全選択メニューの状態変更時の処理
    '********************************************************************************
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' The incoming caption is compared with ctrlBlind.SetNo, set to 2 in Load. Only on a match
        ' is the checked state passed to the function bar's select-all button.
        If strCaption = ctrlBlind.SetNo Then
            Me.ctrlFunction.btnAllSelectChange = blnChecked
        End If
    End Sub
End Class
