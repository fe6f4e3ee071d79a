' Edits the settings of one output channel (output 1 or 2): what the output is connected to, four
' event functions with their limits, sensitivity, delay timer and polarity, and the transmission
' output selection with its scaling limits. Thirteen uEditIfControl rows are held in mctrlValue in
' the same order as mstrCommand and mstrCaption, and the IDX_ constants index all three, so a
' lookup by command or caption always lands on the matching row. OutputNumber builds the command,
' caption and title strings and has to be set after construction and before the form loads.
' RefleshValue copies values from the shared cLimitParam200 into the rows, and the row event
' handlers write user edits back into that object. GetValue formats a row into a command payload
' string, and ParamReceivedComplete parses received payloads back into the shared object.
Option Strict On
Option Explicit On
Imports System.Windows.Forms.Control
Imports System.ComponentModel
Imports MainControl
Imports System.Windows.Forms

Public Class fWnd200SEt05

#Region "定数 "

    '制御パラメータのインデックス
    Private Const IDX_OxF As Integer = 0 'OxF:出力設定
    ''' <summary>
    ''' The IDX_ values are positions in mctrlValue, mstrCommand, mstrCaption, mstrTitle and
    ''' mstrUnit all at once, so renumbering one means reordering every one of those tables and the
    ''' control wiring in InitControl.
    ''' </summary>
    Private Const IDX_Ex1 As Integer = 1 'Ex1:イベント出力設定
    Private Const IDX_ExH As Integer = 2 'ExH:イベント上限設定値
    Private Const IDX_ExL As Integer = 3 'ExL:イベント下限設定値
    Private Const IDX_ExC As Integer = 4 'ExC:イベント感度設定値
    Private Const IDX_ExT As Integer = 5 'ExT:イベントタイマ設定値(秒)
    Private Const IDX_Ex2 As Integer = 6 'Ex2:イベント出力設定
    Private Const IDX_Ex3 As Integer = 7 'Ex3:イベント出力設定
    Private Const IDX_Ex4 As Integer = 8 'Ex4:イベント出力設定
    Private Const IDX_ExP As Integer = 9 'ExP:イベント極性設定
    Private Const IDX_TRx As Integer = 10 'TRx:伝送出力選択
    Private Const IDX_THx As Integer = 11 'THx:伝送出力スケーリング上限設定値
    Private Const IDX_TLx As Integer = 12 'TLx:伝送出力スケーリング下限設定値

    Private strParam_oxFCombox As String()
    Private strParam_TRxCombox As String()

    ''' <summary>
    ''' Thirteen editing rows, slot n being the designer control ctrlValue with the two-digit suffix
    ''' n; every handler and property reaches a row through an IDX_ constant or a position found in
    ''' mstrCommand or mstrCaption.
    ''' </summary>
    Private mctrlValue() As uEditIfControl '設定値
    Private mintValDP As Integer
    Private mudtLimit() As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
    Private mintChkInpFlg As Integer

    ''' <summary>
    ''' Command code for each row, rebuilt by the OutputNumber setter; for output 1 they run O1F,
    ''' E11, E1H, E1L, E1C, E1T, E12, E13, E14, E1P, TR1, TH1, TL1, and Array.IndexOf on this array
    ''' turns a command back into a row index.
    ''' </summary>
    Private mstrCommand() As String 'コマンド(SEND_OK含む)
    ''' <summary>
    ''' Caption shown on each row's button, also rebuilt by OutputNumber; the main window's menu
    ''' events and SetSelectAll match rows by these exact strings.
    ''' </summary>
    Private mstrCaption() As String 'パラメータ表示名称
    ''' <summary>
    ''' Row titles in two language rows, picked by CInt(gintOsLanguage); filled by the OutputNumber
    ''' setter, so it stays Nothing until an output number is set.
    ''' </summary>
    Private mstrTitle(,) As String 'コントロールタイトル
    ''' <summary>
    ''' Unit text per row in two language rows chosen by CInt(gintOsLanguage): row 0 holds the
    ''' Japanese texts and row 1 the English ones, differing only in the timer unit; the temperature
    ''' units set here are replaced by SetFunctionSettings on every refresh.
    ''' </summary>
    Private mstrUnit(,) As String = New String(,) {{String.Empty, String.Empty, "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[秒]", _
                                                    String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, _
                                                    "[°C,°F,dig]", "[°C,°F,dig]"}, _
                                                   {String.Empty, String.Empty, "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[sec]", _
                                                    String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, _
                                                    "[°C,°F,dig]", "[°C,°F,dig]"}} 'コントロール単位

#End Region

#Region "変数 "

    ''' <summary>
    ''' Output number, 1 or 2 in the branches below; the zero-based slot used in the cLimitParam200
    ''' arrays is mintOutpNo - 1, and the page label shown is mintOutpNo + 4, so output 1 is SEt05
    ''' and output 2 is SEt06.
    ''' </summary>
    Private mintOutpNo As Integer 'OUT_1 or OUT_2

    ''' <summary>
    ''' Supplies IsSendCommandIndex for ParamReceivedComplete and raises the get and set error
    ''' events; assigned through CtrlMain, and being WithEvents, each assignment moves the handlers
    ''' to the new object.
    ''' </summary>
    Private WithEvents mctrlMain As uMainControl
    ''' <summary>
    ''' Shared parameter store that both receives user edits and feeds RefleshValue; the row
    ''' handlers check it for Nothing, but RefleshValue and the scaled cases of GetValue read it
    ''' directly, so it must be assigned before they run.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' True while RefleshValue writes into the rows; both row change handlers return at once when
    ''' it is set, so loading values neither echoes back into mclsLimitParam nor starts a nested
    ''' refresh from the numeric handler.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False '画面更新中フラグ
    ''' <summary>
    ''' Raises the events that enable or disable rows depending on the analog output setting and the
    ''' EE6 or EE7 parameter.
    ''' </summary>
    Private WithEvents mclsTypeParam As cTypeParam200 'DI/DO機能切り替え

    ''' <summary>
    ''' Global main window, cast in InitControl; its key lock and menu events drive row locking and
    ''' row visibility.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region

#Region "初期処理 "
    ''' <summary>
    ''' InitControl needs the designer controls, so it must follow InitializeComponent; OutputNumber
    ''' in turn needs mctrlValue and cannot be set before this constructor finishes.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で、初期化を追加します。
        InitControl()

    End Sub

    '機能：各コントロールの初期化
    '引数：なし
    '戻値：なし
    '備考：
    Private Sub InitControl()

        '制御パラメータテーブルの配列数
        Const UB_CONTROL_VALUE As Integer = 12

        Dim I As Integer

        ' ReDim with an upper bound of 12 gives 13 slots, 0 to 12, one per IDX_ constant.
        ReDim mctrlValue(UB_CONTROL_VALUE)
        ReDim mudtLimit(UB_CONTROL_VALUE)

        ' Controls go into the array in index order, and each name ends with the same two digits
        ' as its slot, which mctrlValue_OnHelpButtonClicked reads back as the row index.
        mctrlValue(0) = ctrlValue00
        mctrlValue(1) = ctrlValue01
        mctrlValue(2) = ctrlValue02
        mctrlValue(3) = ctrlValue03
        mctrlValue(4) = ctrlValue04
        mctrlValue(5) = ctrlValue05
        mctrlValue(6) = ctrlValue06
        mctrlValue(7) = ctrlValue07
        mctrlValue(8) = ctrlValue08
        mctrlValue(9) = ctrlValue09
        mctrlValue(10) = ctrlValue10
        mctrlValue(11) = ctrlValue11
        mctrlValue(12) = ctrlValue12

        For I = 0 To mctrlValue.Length - 1
            ' Rows shorter than 40 are raised to 40; taller rows keep their designer height.
            If mctrlValue(I).Height < 40 Then
                mctrlValue(I).Height = 40
            End If
            ' Every row shares the same five handlers, which tell rows apart only by the sender,
            ' either through its name or by scanning all rows.
            AddHandler mctrlValue(I).OnComboSelectedIndexChanged, _
                               New uEditIfControl.OnComboSelectedIndexChangedEventHandler(AddressOf mctrlValue_OnComboSelectedIndexChanged)
            AddHandler mctrlValue(I).OnNumericValueChanged, _
                               New uEditIfControl.OnNumericValueChangedEventHandler(AddressOf mctrlValue_OnNumericValueChanged)
            AddHandler mctrlValue(I).OnHelpButtonClicked, _
                    New uEditIfControl.OnHelpButtonClickedEventHandler(AddressOf mctrlValue_OnHelpButtonClicked)

            AddHandler mctrlValue(I).OnUserMouseHover, _
                    New uEditIfControl.OnUserMouseHoverEventHandler(AddressOf mctrlValue_OnUserMouseHover)
            AddHandler mctrlValue(I).OnUserClick, _
                    New uEditIfControl.OnUserClickEventHandler(AddressOf mctrlValue_OnUserClick)
        Next
        ' SetComboItem writes into the rows through mctrlValue, so it has to come after the array
        ' has been filled.
        Call SetComboItem()

        ' DirectCast throws if the global main window is not an fMdiMain; the WithEvents
        ' assignment is what hooks the key lock and menu handlers.
        mfrmMdiMain = DirectCast(gfrmMdiMain, fMdiMain)

    End Sub
    'コンボボックスの設定()
    Private Sub SetComboItem()
        ' Loads the starting item lists of every combo-based row in the current language. The
        ' output assignment list is built for a fixed version with no output type, giving items 0
        ' to 16 plus item 18; RefleshValue later replaces it, through ChangeComboBoxItem, with the
        ' list that fits the real output type and version.
        Dim MyCs2000 As New SystemDef.SystemDefWrap.cSystemDef
        Dim ComboItem As ComboItemSelecter
        Dim lColletion As New List(Of String)

        ComboItem = New ComboItemSelecter()

        lColletion.AddRange(ComboItem.GetOxFItemText(gintOsLanguage, SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper, _
                                                         cTypeParam200.OUT_TYPE.None, cLimitParam200.CP_TYPE.Normal_Mode))


        ' ComboValue sets the list of a row's single combo; rows with several combos are filled
        ' through the default indexer mctrlValue(n)(k), where k is the combo position 0 to 3
        ' within the row.
        mctrlValue(0).ComboValue = MyCs2000.ConvNarrow(lColletion.ToArray())
        ' The list is cleared here so that, when it is reused for the transmission source at the
        ' end, it holds only those items.
        lColletion.Clear()

        Dim strX As String()

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:全モード", _
                                     "1:RUN/MANモードのみ", _
                                     "2:RUNモードのみ"}
        Else
            strX = New String() {"0:All modes", _
                                     "1:RUN/MAN mode only", _
                                     "2:RUN mode only"}
        End If

        ' Event function 1 has three combos: operating mode at k = 0, hold, standby and delay
        ' option at k = 1, event type at k = 2; GetValue packs their selections as characters 2, 3
        ' and 4 of its payload.
        mctrlValue(1)(0) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                                "1:保持", _
                                "2:待機", _
                                "3:ディレイ", _
                                "4:保持+待機", _
                                "5:保持＋ディレイ", _
                                "6:待機＋ディレイ", _
                                "7:保持+待機＋ディレイ"}
        Else
            strX = New String() {"0:None", _
                            "1:Hold", _
                            "2:Standby", _
                            "3:Delay", _
                            "4:Hold + standby", _
                            "5:Hold + delay", _
                            "6:Standby + delay", _
                            "7:Hold + standby + delay"}
        End If

        ' Eight choices, numbered 0 to 7, combining hold, standby and delay for event function 1.
        mctrlValue(1)(1) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                            "1:偏差上下限", _
                            "2:偏差上限", _
                            "3:偏差下限", _
                            "4:偏差範囲", _
                            "5:絶対値上下限", _
                            "6:絶対値上限", _
                            "7:絶対値下限", _
                            "8:絶対値範囲"}
        Else
            strX = New String() {"0:None", _
                                "1:Deviation upper and lower limits", _
                                "2:Deviation upper limit", _
                                "3:Deviation lower limit", _
                                "4:Deviation range", _
                                "5:Absolute value upper and lower limits", _
                                "6:Absolute value upper limit", _
                                "7:Absolute value lower limit", _
                                "8:Absolute value range"}
        End If

        ' Event types 1 to 4 work on deviation, 5 to 8 on absolute value, 0 turns the event off.
        mctrlValue(1)(2) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:全モード", _
                            "1:RUN/MANモードのみ", _
                            "2:RUNモードのみ"}
        Else
            strX = New String() {"0:All modes", _
                                "1:RUN/MAN mode only", _
                                "2:RUN mode only"}
        End If

        ' Event function 2 uses the same three-combo layout as function 1, with a shorter hold and
        ' delay list and a two-state third combo.
        mctrlValue(6)(0) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                                "1:保持", _
                                "2:ディレイ", _
                                "3:保持＋ディレイ"}
        Else
            strX = New String() {"0:None", _
                                    "1:Hold", _
                                    "2:Delay", _
                                    "3:Hold + delay"}
        End If

        mctrlValue(6)(1) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                                "1:有り"}
        Else
            strX = New String() {"0:Nonexistent", _
                                "1:Existent"}
        End If

        mctrlValue(6)(2) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:全モード", _
                                "1:RUN/MANモードのみ", _
                                "2:RUNモードのみ"}
        Else
            strX = New String() {"0:All modes", _
                                "1:RUN/MAN mode only", _
                                "2:RUN mode only"}
        End If
        ' Event function 3 has mode, hold and delay, and a third combo choosing which CT
        ' abnormality triggers it.
        mctrlValue(7)(0) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                                "1:保持", _
                                "2:ディレイ", _
                                "3:保持＋ディレイ"}
        Else
            strX = New String() {"0:None", _
                                "1:Hold", _
                                "2:Delay", _
                                "3:Hold + delay"}
        End If
        mctrlValue(7)(1) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                                "1:CT1異常", _
                                "2:CT2異常", _
                                "3:CT1異常+CT2異常"}
        Else
            strX = New String() {"0:None", _
                                "1:CT 1 abnormality", _
                                "2:CT 2 abnormality", _
                                "3:CT 1 abnormality + CT 2 abnormality"}
        End If
        mctrlValue(7)(2) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                                "1:保持"}
        Else
            strX = New String() {"0:None", _
                            "1:Hold"}
        End If
        ' Event function 4 has only two combos, which GetValue and ParamReceivedComplete place at
        ' characters 3 and 4 of the payload.
        mctrlValue(8)(0) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:無し", _
                                "1:有り"}
        Else
            strX = New String() {"0:Nonexistent", _
                                "1:Existent"}
        End If
        mctrlValue(8)(1) = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:ノーマルオープン", _
                                "1:ノーマルクローズ"}
        Else
            strX = New String() {"0:Normal open", _
                    "1:Normal close"}
        End If
        ' Polarity is a single combo, so it uses ComboValue like the output assignment row.
        mctrlValue(9).ComboValue = MyCs2000.ConvNarrow(strX)

        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            strX = New String() {"0:正動作", _
                    "1:逆動作"}
        Else
            strX = New String() {"0:Forward operation", _
                    "1:Reverse operation"}
        End If
        ' The transmission row has two combos: operating direction first, then the transmission
        ' source list.
        mctrlValue(IDX_TRx)(0) = MyCs2000.ConvNarrow(strX)

        ' With Ver3_xxUpper this list holds items 1 to 4 plus item 5.
        lColletion.AddRange(ComboItem.GetTRxItemText(gintOsLanguage, SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper))
        mctrlValue(IDX_TRx)(1) = MyCs2000.ConvNarrow(lColletion.ToArray)

    End Sub

#End Region

#Region "プロパティ "

    ''' <summary>
    ''' Holds fixed item texts for the output assignment and transmission source combos, each table
    ''' in two rows (0 Japanese, 1 every other language), and assembles the list for a given
    ''' language, version and output type; each caller creates its own instance, so no list is
    ''' shared between calls.
    ''' </summary>
    Private Class ComboItemSelecter
        Private mstrOxFNormal(,) As String
        Private mstrOxFAnalogOut(,) As String
        Private mstrOxFProcon(,) As String
        Private mstrTRxNormal(,) As String
        Private mstrTRxProcon(,) As String

        Public Sub New()

            ' Items 0 to 16 are offered for every output; the number at the front of each text is
            ' the value the selection stands for.
            mstrOxFNormal = New String(,) {{"0:主出力", _
                                       "1:副出力", _
                                       "2:イベント出力", _
                                       "3:RUN出力", _
                                       "4:RDY出力", _
                                       "5:タイマ１出力", _
                                       "6:タイマ１ onディレイ中出力", _
                                       "7:タイマ１ offディレイ中出力", _
                                       "8:タイマ１ on+offディレイ中出力", _
                                       "9:タイマ２出力", _
                                       "10:タイマ２ onディレイ中出力", _
                                       "11:タイマ２ offディレイ中出力", _
                                       "12:タイマ２ on+offディレイ中出力", _
                                       "13:タイマ３出力", _
                                       "14:タイマ３ onディレイ中出力", _
                                       "15:タイマ３ offディレイ中出力", _
                                       "16:タイマ３ on+offディレイ中出力"}, _
                                      {"0: Primary output", _
                                       "1:Secondary output", _
                                       "2:Event output", _
                                       "3:RUN output", _
                                       "4:RDY output", _
                                       "5:Timer 1 output", _
                                       "6:Timer 1 during-on-delay output", _
                                       "7:Timer 1 during-off-delay output", _
                                       "8:Timer 1 during-[on + off]-delay output", _
                                       "9:Timer 2 output", _
                                       "10:Timer 2 during-on-delay output", _
                                       "11:Timer 2 during-off-delay output", _
                                       "12:Timer 2 during-[on + off]-delay output", _
                                       "13:Timer 3 output", _
                                       "14:Timer 3 during-on-delay output", _
                                       "15:Timer 3 during-off-delay output", _
                                       "16:Timer 3 during-[on + off]-delay output"}}

            ' Item 17 is added only for an analog output, so the list can end in 16 or carry on
            ' with 17.
            mstrOxFAnalogOut = New String(,) {{"17:伝送出力(アナログ出力時)"}, _
                                       {"17: Transmission output(for analog output)"}}

            ' Item 18 is added for newer versions, which can leave a gap at 17 in the numbering.
            mstrOxFProcon = New String(,) {{"18:エンド出力(プログラムモード時)"}, _
                                   {"18:End Output(during program mode)"}}

            ' Transmission sources are numbered from 1, with no item 0.
            mstrTRxNormal = New String(,) {{"1:PV(測定値)出力", _
                                            "2:SV(設定値)出力", _
                                            "3:MV1(主制御操作量)出力", _
                                            "4:MV2(副制御操作量)出力"}, _
                                            {"1:PV (measurement value) output", _
                                             "2:SV (setting value) output", _
                                             "3:MV1 (primary control operating amount) output", _
                                             "4:MV2 (secondary control operating amount) output"}}

            mstrTRxProcon = New String(,) {{"5:制御SV(設定値)出力"}, _
                                   {"5:Control SV(Setting Value) output"}}
        End Sub

#Region "関数 "

        ''' <summary>
        ''' Builds the list as the 17 normal items, then item 17 only when the output type is
        ''' Analog, then item 18 when the version is Ver3_xxUpper or later. Example: an analog
        ''' output on Ver3_xxUpper gives 19 entries numbered 0 to 18; a non-analog output on an
        ''' earlier version gives 17 entries numbered 0 to 16.
        ''' </summary>
        Public Function GetOxFItemText(ByVal intOsLanguage As SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE, _
                                       ByVal WorkVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER, _
                                       ByVal Out1or2Type As cTypeParam200.OUT_TYPE, _
                                       ByVal TypeCP As cLimitParam200.CP_TYPE) As String()
            Dim intLang As Integer = 0

            Dim lColletion As New List(Of String)

            ' Any language other than Japanese uses the second row of the tables.
            If intOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then intLang = 1
            For i As Integer = 0 To mstrOxFNormal.GetLength(1) - 1
                lColletion.Add(mstrOxFNormal(intLang, i))
            Next

            If (Out1or2Type = cTypeParam200.OUT_TYPE.Analog) Then
                lColletion.Add(mstrOxFAnalogOut(intLang, 0))
            End If

            If (WorkVer >= SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper) Then
                lColletion.Add(mstrOxFProcon(intLang, 0))
            End If

            Return lColletion.ToArray()
        End Function

        ''' <summary>
        ''' Returns items 1 to 4, and item 5 only when the version equals Ver3_xxUpper exactly.
        ''' </summary>
        Public Function GetTRxItemText(ByVal intOsLanguage As SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE, _
                                       ByVal WorkVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER) As String()
            Dim intLang As Integer = 0

            Dim lColletion As New List(Of String)

            If intOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then intLang = 1
            For i As Integer = 0 To mstrTRxNormal.GetLength(1) - 1
                lColletion.Add(mstrTRxNormal(intLang, i))
            Next

            If (WorkVer = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper) Then
                lColletion.Add(mstrTRxProcon(intLang, 0))
            End If

            Return lColletion.ToArray()
        End Function

#End Region

    End Class

#Region "出力チャンネル"
    ''' <summary>
    ''' Reloads every row from mclsLimitParam, then resets ctrlFunction's two toggle buttons, all
    ''' blind and all select, to off.
    ''' </summary>
    Public Sub InitDisplay()
        RefleshValue()

        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

    End Sub

    ''' <summary>
    ''' Checks the select box of every row, hidden or visible.
    ''' </summary>
    Public Function SetSelectAll() As Integer
        Dim I As Integer

        For I = 0 To mctrlValue.Length - 1
            mctrlValue(I).IsSelectChecked = True
        Next

    End Function
    ''' <summary>
    ''' Checks every row's select box except those whose button caption appears in strNotUse, which
    ''' are explicitly unchecked; passing Nothing checks every row.
    ''' </summary>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        Dim I As Integer

        For I = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(I).IsSelectChecked = True
            Else
                If strNotUse.IndexOf(mctrlValue(I).CaptionButton) < 0 Then
                    mctrlValue(I).IsSelectChecked = True
                Else
                    mctrlValue(I).IsSelectChecked = False
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Setting the number rebuilds commands, captions and titles, then applies titles, captions and
    ''' units to all thirteen rows and sets the group label; mctrlValue must already be filled, so
    ''' this can only run after the constructor.
    ''' </summary>
    Public Property OutputNumber() As Integer
        Get
            Return mintOutpNo
        End Get
        Set(ByVal Value As Integer)
            Dim MyCs2000 As SystemDef.SystemDefWrap.cSystemDef
            Dim strIndex As String

            mintOutpNo = Value

            ' Entries must follow the IDX_ order. For Value = 2 this gives O2F, E21, E2H, E2L,
            ' E2C, E2T, E22, E23, E24, E2P, TR2, TH2, TL2.
            mstrCommand = New String() {"O" & mintOutpNo.ToString & "F", _
                                        "E" & mintOutpNo.ToString & "1", _
                                        "E" & mintOutpNo.ToString & "H", _
                                        "E" & mintOutpNo.ToString & "L", _
                                        "E" & mintOutpNo.ToString & "C", _
                                        "E" & mintOutpNo.ToString & "T", _
                                        "E" & mintOutpNo.ToString & "2", _
                                        "E" & mintOutpNo.ToString & "3", _
                                        "E" & mintOutpNo.ToString & "4", _
                                        "E" & mintOutpNo.ToString & "P", _
                                        "TR" & mintOutpNo.ToString, _
                                        "TH" & mintOutpNo.ToString, _
                                        "TL" & mintOutpNo.ToString}

            ' Display captions differ from the commands in places, e.g. for output 2 the first is
            ' o2F and event function 1 is E2F1, while the last three are tRN2, tRH2 and tRL2; menu
            ' handlers and SetSelectAll look rows up by these.
            mstrCaption = New String() {"o" & mintOutpNo.ToString & "F", _
                                        "E" & mintOutpNo.ToString & "F1", _
                                        "E" & mintOutpNo.ToString & "H", _
                                        "E" & mintOutpNo.ToString & "L", _
                                        "E" & mintOutpNo.ToString & "C", _
                                        "E" & mintOutpNo.ToString & "t", _
                                        "E" & mintOutpNo.ToString & "F2", _
                                        "E" & mintOutpNo.ToString & "F3", _
                                        "E" & mintOutpNo.ToString & "F4", _
                                        "E" & mintOutpNo.ToString & "P", _
                                        "tRN" & mintOutpNo.ToString, _
                                        "tRH" & mintOutpNo.ToString, _
                                        "tRL" & mintOutpNo.ToString}

            'タイトルは編集可能(変更可)
            mstrTitle = New String(,) {{"ｏｕｔ" & mintOutpNo.ToString & " 接続先設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント機能１設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント上限設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント下限設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント感度設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベントディレイタイマ設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント機能２設定　(ＰＶ異常)", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント機能３設定　(ＣＴ異常)", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント機能４設定　(ループ異常)", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " イベント極性設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " 伝送出力機能設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " 伝送スケーリング上限設定", _
                                          "ｏｕｔ" & mintOutpNo.ToString & " 伝送スケーリング下限設定"}, _
                                         {"Outputs " & mintOutpNo.ToString & " target connection setting", _
                                         "Outputs " & mintOutpNo.ToString & " Event function 1", _
                                         "Outputs " & mintOutpNo.ToString & " upper limits", _
                                         "Outputs " & mintOutpNo.ToString & " lower limits", _
                                         "Outputs " & mintOutpNo.ToString & " sensitivity", _
                                         "Outputs " & mintOutpNo.ToString & " delay timer settings", _
                                         "Outputs " & mintOutpNo.ToString & " Event function 2 setting (PV abnormality)", _
                                         "Outputs " & mintOutpNo.ToString & " Event function 3 setting (CT abnormality)", _
                                         "Outputs " & mintOutpNo.ToString & " Event function 4 (loop abnormality)", _
                                         "Outputs " & mintOutpNo.ToString & " Event polarity setting", _
                                         "Output " & mintOutpNo.ToString & " transmission output function setting", _
                                         "Output " & mintOutpNo.ToString & " transmission scaling upper limit setting", _
                                         "Output " & mintOutpNo.ToString & " transmission scaling lower limit setting"}}

            ' Kept as text for the group label below.
            strIndex = mintOutpNo.ToString

            MyCs2000 = New SystemDef.SystemDefWrap.cSystemDef
            ' Each row gets its title and unit from the row of the tables selected by
            ' CInt(gintOsLanguage), and its button caption from mstrCaption.
            mctrlValue(0).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 0))
            mctrlValue(0).CaptionButton = mstrCaption(0)
            mctrlValue(0).IsUnit = mstrUnit(CInt(gintOsLanguage), 0)

            mctrlValue(1).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 1))
            mctrlValue(1).CaptionButton = mstrCaption(1)
            mctrlValue(1).IsUnit = mstrUnit(CInt(gintOsLanguage), 1)

            mctrlValue(2).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 2))
            mctrlValue(2).CaptionButton = mstrCaption(2)
            mctrlValue(2).IsUnit = mstrUnit(CInt(gintOsLanguage), 2)

            mctrlValue(3).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 3))
            mctrlValue(3).CaptionButton = mstrCaption(3)
            mctrlValue(3).IsUnit = mstrUnit(CInt(gintOsLanguage), 3)

            mctrlValue(4).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 4))
            mctrlValue(4).CaptionButton = mstrCaption(4)
            mctrlValue(4).IsUnit = mstrUnit(CInt(gintOsLanguage), 4)

            mctrlValue(5).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 5))
            mctrlValue(5).CaptionButton = mstrCaption(5)
            mctrlValue(5).IsUnit = mstrUnit(CInt(gintOsLanguage), 5)

            mctrlValue(6).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 6))
            mctrlValue(6).CaptionButton = mstrCaption(6)
            mctrlValue(6).IsUnit = mstrUnit(CInt(gintOsLanguage), 6)

            mctrlValue(7).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 7))
            mctrlValue(7).CaptionButton = mstrCaption(7)
            mctrlValue(7).IsUnit = mstrUnit(CInt(gintOsLanguage), 7)

            mctrlValue(8).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 8))
            mctrlValue(8).CaptionButton = mstrCaption(8)
            mctrlValue(8).IsUnit = mstrUnit(CInt(gintOsLanguage), 8)

            mctrlValue(9).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), 9))
            mctrlValue(9).CaptionButton = mstrCaption(9)
            mctrlValue(9).IsUnit = mstrUnit(CInt(gintOsLanguage), 9)

            mctrlValue(IDX_TRx).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), IDX_TRx))
            mctrlValue(IDX_TRx).CaptionButton = mstrCaption(IDX_TRx)
            mctrlValue(IDX_TRx).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_TRx)

            mctrlValue(IDX_THx).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), IDX_THx))
            mctrlValue(IDX_THx).CaptionButton = mstrCaption(IDX_THx)
            mctrlValue(IDX_THx).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_THx)

            mctrlValue(IDX_TLx).CaptionTitle = MyCs2000.ConvNarrow(mstrTitle(CInt(gintOsLanguage), IDX_TLx))
            mctrlValue(IDX_TLx).CaptionButton = mstrCaption(IDX_TLx)
            mctrlValue(IDX_TLx).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_TLx)

            ' The page label ends in SEt plus mintOutpNo + 4 written as two digits, (SEt05) for
            ' output 1 and (SEt06) for output 2; the Load handler copies this text to the form
            ' caption.
            If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
                grpBase.Text = MyCs2000.ConvNarrow("出力" & strIndex & "種類設定(SEt" & _
                                                   Format(mintOutpNo + 4, "00") & ")")
            Else
                grpBase.Text = MyCs2000.ConvNarrow("output" & strIndex & " type setting (SEt" & _
                                                   Format(mintOutpNo + 4, "00") & ")")
            End If
        End Set

    End Property

#End Region

    ''' <summary>
    ''' Assigning through the WithEvents field rebinds the get and set error handlers to the new
    ''' control.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As uMainControl
        Set(ByVal Value As uMainControl)
            mctrlMain = Value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the shared parameter store read by RefleshValue, GetValue and
    ''' ParamReceivedComplete, and written by the row handlers.
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal Value As cLimitParam200)
            mclsLimitParam = Value
        End Set
    End Property
    ''' <summary>
    ''' Being WithEvents, the assigned object's change events start reaching the two mclsTypeParam
    ''' handlers below.
    ''' </summary>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal Value As cTypeParam200)
            mclsTypeParam = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the field itself, so its order matches the IDX_ constants and the rows.
    ''' </summary>
    Public ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property

    ''' <summary>
    ''' Returns the field itself, in the same order as CommandString.
    ''' </summary>
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' When Value is False each row's send status goes back to IDLE; ctrlBlind and ctrlFunction
    ''' follow Value, while the rows' own Enabled state is left alone. grpBase is disabled during
    ''' the update and set back to enabled at the end whatever Value is.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal Value As Boolean)
            grpBase.Enabled = False
            Dim I As Integer
            For I = 0 To mctrlValue.Length - 1
                If Not Value Then mctrlValue(I).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
            Next
            ctrlBlind.Enabled = Value
            ctrlFunction.Enabled = Value
            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property that turns the current entry of the row for strCmd into its
    ''' five-character payload. A command not in mstrCommand makes IndexOf return -1, which matches
    ''' no case and yields an empty string.
    ''' </summary>
    Default Public ReadOnly Property [GetValue](ByVal strCmd As String) As String
        Get
            Dim intSetValue As Integer
            Dim str As String = String.Empty
            Dim idx As Integer

            idx = System.Array.IndexOf(mstrCommand, strCmd)

            Select Case idx
                Case IDX_OxF
                    ' Single combo value padded to five digits, e.g. item 18 gives 00018.
                    str = Format(mctrlValue(idx).IsComboValue, "00000")

                Case IDX_Ex1, IDX_Ex2, IDX_Ex3
                    ' Three combo selections after two zeros, e.g. selections 1, 2 and 3 give
                    ' 00123.
                    str = "00" & mctrlValue(idx).IsComboValue(0).ToString & mctrlValue(idx).IsComboValue(1).ToString & mctrlValue(idx).IsComboValue(2).ToString

                Case IDX_Ex4
                    str = "000" & mctrlValue(idx).IsComboValue(0).ToString & mctrlValue(idx).IsComboValue(1).ToString

                ' Example with ValDP = 1: 12.5 becomes 125 and then 00125, while -5.0 becomes -50
                ' and the four-digit pattern gives -0050, so signed values stay five characters.
                ' CInt rounds halves to the nearest even number.
                Case IDX_ExH, IDX_ExL
                    '設定値を10^mintValDP倍する
                    intSetValue = CInt(CDbl(mctrlValue(idx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP)
                    If intSetValue >= 0 Then
                        str = Format(intSetValue, "00000")
                    Else
                        str = Format(intSetValue, "0000")
                    End If

                ' Sensitivity is scaled the same way but formatted straight from the Double, e.g.
                ' 2.5 with ValDP = 1 gives 00025.
                Case IDX_ExC
                    '設定値を10^mintValDP倍する
                    str = Format(CDbl(mctrlValue(idx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")

                Case IDX_ExT
                    ' The timer value is sent unscaled, so 30 seconds gives 00030.
                    str = Format(mctrlValue(idx).IsNumericValue, "00000")

                Case IDX_ExP
                    str = Format(mctrlValue(idx).IsComboValue, "00000")

                Case IDX_TRx
                    ' Two combo selections after three zeros, e.g. 1 and 3 give 00013.
                    str = "000" & mctrlValue(idx).IsComboValue(0).ToString & mctrlValue(idx).IsComboValue(1).ToString

                Case IDX_THx, IDX_TLx
                    '設定値を10^mintValDP倍する
                    intSetValue = CInt(CDbl(mctrlValue(idx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP)
                    If intSetValue >= 0 Then
                        str = Format(intSetValue, "00000")
                    Else
                        str = Format(intSetValue, "0000")
                    End If

                Case Else
                    str = String.Empty
            End Select

            Return str

        End Get
    End Property

    ''' <summary>
    ''' Returns 1 when the row's select box is checked and 0 otherwise; strCmd has to be one of the
    ''' entries in mstrCommand.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim idx As Integer

            idx = System.Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(idx).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If

        End Get
    End Property 'SelectState

    '機能：ブランド状態を取得する
    '引数：(In)    strCmd　コマンド(Enum cs2000_command)
    '戻値：ブランド状態(1:operate/0:blind)
    '備考：
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            ' The result runs opposite to the check box: a checked blind box returns 0 and an
            ' unchecked one returns 1. strCmd has to be one of the entries in mstrCommand.
            Dim idx As Integer

            idx = System.Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(idx).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If

        End Get
    End Property 'BlindState

    ''' <summary>
    ''' Builds one record per command with its caption, combo count, the four combo item lists read
    ''' through the row indexer, the four selected indices, the numeric value and its limits; every
    ''' row fills every field, whatever kind of entry it shows.
    ''' </summary>
    Public ReadOnly Property ComboInfo() As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO()
        Get
            Dim intParamNo As Integer
            Dim I As Integer
            Dim udt As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO()

            ReDim udt(mstrCommand.Length - 1)
            For intParamNo = 0 To udt.Length - 1
                udt(intParamNo).strCommand = mstrCommand(intParamNo)
                udt(intParamNo).strCaption = mstrCaption(intParamNo)
                udt(intParamNo).intComboCount = mctrlValue(intParamNo).ComboCount

                udt(intParamNo).strItems1 = mctrlValue(intParamNo)(0)
                udt(intParamNo).strItems2 = mctrlValue(intParamNo)(1)
                udt(intParamNo).strItems3 = mctrlValue(intParamNo)(2)
                udt(intParamNo).strItems4 = mctrlValue(intParamNo)(3)
                ' Four slots, one per combo position 0 to 3 that a row can hold.
                ReDim udt(intParamNo).intSelectedIndex(3)
                For I = 0 To 3
                    udt(intParamNo).intSelectedIndex(I) = mctrlValue(intParamNo).IsComboSelectedIndex(I)
                Next
                udt(intParamNo).decNUDValue = mctrlValue(intParamNo).IsNumericValue
                udt(intParamNo).nudLimit = mctrlValue(intParamNo).LimitParam
            Next

            Return udt

        End Get
    End Property 'ComboInfo

    ''' <summary>
    ''' Returns the row array itself, ordered by the IDX_ constants.
    ''' </summary>
    Public ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            Return mctrlValue
        End Get
    End Property

#End Region

#Region "イベント処理 "

    '機能：
    '引数：(In)  sender コントロールオブジェクト
    '      (In)  e       イベントオブジェクト
    '戻値：なし
    '備考：イベント連鎖しないように
    Private Sub fWnd200SEt05_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        '有効状態で動作を切り替える
        ControlEnabled = Me.Enabled
    End Sub

    '機能：
    '引数：(In)  sender コントロールオブジェクト
    '      (In)  e       イベントオブジェクト
    '戻値：なし
    '備考：
    Private Sub fWnd200SEt05_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    '機能：
    '引数：(In)  sender コントロールオブジェクト
    '      (In)  e       イベントオブジェクト
    '戻値：なし
    '備考：
    Private Sub fWnd200SEt05_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    '機能：
    '引数：(In)  sender コントロールオブジェクト
    '      (In)  e       イベントオブジェクト
    '戻値：なし
    '備考：
    Private Sub fWnd200SEt05_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' grpBase.Text only holds the page label once OutputNumber has been set, so that setter
        ' has to run before the form loads.
        Me.Text = grpBase.Text

        ' Output 1 gives 05 and output 2 gives 06; OnMenuSelectAllStatusChanged compares menu
        ' captions against this value.
        ctrlBlind.SetNo = Format(mintOutpNo + 4, "00")

        'フォーム上のすべてのコントロールの表示を更新する
        With pnlEditIf
            'Panelコントロールの動作状態を記録
            .AutoScroll = False
            'コントロールの更新
            EditIfVisebled(mctrlValue)
            'Panelコントロールの動作状態を復帰
            .AutoScroll = True
        End With

    End Sub

    Private Sub fWnd200SEt05_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    '   機能 : 	フォームサイズ変更時に発生
    '   引数 : 	ByVal sender As Object
    '          	ByVal e As System.EventArgs
    '   戻値 : 	なし
    '   備考 : 
    Private Sub fWnd200SEt05_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.SizeChanged
        'ウィンドウ最大化
        Me.WindowState = FormWindowState.Maximized

    End Sub


#Region "GroupControlイベント "

    ''' <summary>
    ''' Applies the all-blind state only to rows that are visible and selectable; hidden or
    ''' non-selectable rows keep their blind box, while the group blind box always follows.
    ''' </summary>
    Private Sub ctrlFunction_OnBlindCheckedChanged(blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        Dim I As Integer

        For I = 0 To mctrlValue.Length - 1
            If mctrlValue(I).ControlVisible = True Then
                If mctrlValue(I).SelectEnabled Then
                    mctrlValue(I).IsBlindChecked = blnChecked
                End If
            End If
        Next

        ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    ''' <summary>
    ''' Visible rows take the new select state if selectable and are forced unchecked otherwise;
    ''' hidden rows keep their current state.
    ''' </summary>
    Private Sub ctrlFunction_OnSelectCheckedChanged(blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        Dim I As Integer

        ' Returns when the row array does not exist yet.
        If mctrlValue Is Nothing Then
            Exit Sub
        End If

        For I = 0 To mctrlValue.Length - 1
            If mctrlValue(I).ControlVisible = True Then
                If mctrlValue(I).SelectEnabled Then
                    mctrlValue(I).IsSelectChecked = blnChecked
                Else
                    mctrlValue(I).IsSelectChecked = False
                End If
            End If
        Next

    End Sub
#End Region

#Region "uMainControlイベント "

    ''' <summary>
    ''' Marks the row whose command failed to read as GET_NG; commands that belong to other pages
    ''' give -1 from IndexOf and are ignored.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim idx As Integer

        idx = System.Array.IndexOf(mstrCommand, strCommand)
        If idx >= 0 Then
            mctrlValue(idx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG
        End If


    End Sub

    ''' <summary>
    ''' Same lookup as the get error, marking the row as SET_NG.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim idx As Integer

        idx = System.Array.IndexOf(mstrCommand, strCommand)
        If idx >= 0 Then
            mctrlValue(idx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG
        End If
    End Sub

    '機能 : ＳＥＴ値をコントロールの値に設定する
    '   引数 : strData   受信したＳＥＴ値
    '          intBlind  ブラインド状態
    '          intExec   実行状態
    '   備考 : 
    Public Sub ParamReceivedComplete(ByVal strData As String(), _
                                     ByVal intBlind As Integer(), _
                                     ByVal intExec As Integer())
        ' Applies received payloads to mclsLimitParam for rows whose select box is checked,
        ' skipping the rest. IsSendCommandIndex gives each command's position in the parallel
        ' strData, intBlind and intExec arrays; the blind flag sets the row's blind box, and the
        ' select box is cleared when ConvBoolean of the exec flag is True. Any exception stops the
        ' remaining rows and shows an error message in the current language.
        Dim idx As Integer
        Dim MyCs2000 As New SystemDef.SystemDefWrap.cSystemDef
        ' Zero-based slot into the cLimitParam200 arrays, 0 for output 1 and 1 for output 2.
        Dim intOutpNo As Integer = CType((mintOutpNo - 1), Integer)

        Try
            'OxF:出力設定
            If mctrlValue(IDX_OxF).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_OxF))
                ' Parsing and reprinting drops the leading zeros, so 00018 becomes 18, the plain
                ' item number form the combo rows work with.
                mclsLimitParam.IdxOxF(intOutpNo) = Integer.Parse(strData(idx)).ToString
                mctrlValue(IDX_OxF).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_OxF).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'Ex1:イベント出力設定
            If mctrlValue(IDX_Ex1).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_Ex1))
                ' Characters 2, 3 and 4 of a payload such as 00123 give 1, 2 and 3, undoing the
                ' packing done by GetValue.
                mclsLimitParam.IdxEx1(intOutpNo, 0) = strData(idx).Substring(2, 1)
                mclsLimitParam.IdxEx1(intOutpNo, 1) = strData(idx).Substring(3, 1)
                mclsLimitParam.IdxEx1(intOutpNo, 2) = strData(idx).Substring(4, 1)
                mctrlValue(IDX_Ex1).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_Ex1).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'ExH:イベント上限設定値
            If mctrlValue(IDX_ExH).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExH))
                ' Undoes GetValue's scaling: 00125 with ValDP = 1 becomes 12.5, and -0050 becomes
                ' -5.0. The power of ten is a Double, so CDec converts the product back to
                ' Decimal.
                mclsLimitParam.ValExH(intOutpNo) = CDec(Decimal.Parse(strData(idx)) * 10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_ExH).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_ExH).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'ExL:イベント下限設定値
            If mctrlValue(IDX_ExL).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExL))
                mclsLimitParam.ValExL(intOutpNo) = CDec(Decimal.Parse(strData(idx)) * 10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_ExL).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_ExL).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'ExC:イベント感度設定値
            If mctrlValue(IDX_ExC).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExC))
                mclsLimitParam.ValExC(intOutpNo) = CDec(Decimal.Parse(strData(idx)) * 10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_ExC).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_ExC).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'ExT:イベントタイマ設定値(秒)
            If mctrlValue(IDX_ExT).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExT))
                ' The timer payload is taken as-is in seconds, with no decimal point shift.
                mclsLimitParam.ValExT(intOutpNo) = Decimal.Parse(strData(idx))
                mctrlValue(IDX_ExT).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_ExT).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'Ex2:イベント出力設定
            If mctrlValue(IDX_Ex2).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_Ex2))
                mclsLimitParam.IdxEx2(intOutpNo, 0) = strData(idx).Substring(2, 1)
                mclsLimitParam.IdxEx2(intOutpNo, 1) = strData(idx).Substring(3, 1)
                mclsLimitParam.IdxEx2(intOutpNo, 2) = strData(idx).Substring(4, 1)
                mctrlValue(IDX_Ex2).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_Ex2).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'Ex3:イベント出力設定
            If mctrlValue(IDX_Ex3).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_Ex3))
                mclsLimitParam.IdxEx3(intOutpNo, 0) = strData(idx).Substring(2, 1)
                mclsLimitParam.IdxEx3(intOutpNo, 1) = strData(idx).Substring(3, 1)
                mclsLimitParam.IdxEx3(intOutpNo, 2) = strData(idx).Substring(4, 1)
                mctrlValue(IDX_Ex3).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_Ex3).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'Ex4:イベント出力設定
            If mctrlValue(IDX_Ex4).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_Ex4))
                ' Event function 4 packs its two selections at characters 3 and 4, after three
                ' zeros.
                mclsLimitParam.IdxEx4(intOutpNo, 0) = strData(idx).Substring(3, 1)
                mclsLimitParam.IdxEx4(intOutpNo, 1) = strData(idx).Substring(4, 1)
                mctrlValue(IDX_Ex4).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_Ex4).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'ExP:イベント極性設定
            If mctrlValue(IDX_ExP).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ExP))
                mclsLimitParam.IdxExP(intOutpNo) = Integer.Parse(strData(idx)).ToString
                mctrlValue(IDX_ExP).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_ExP).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'TRx:伝送出力選択
            If mctrlValue(IDX_TRx).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TRx))

                ' The transmission row uses the same two-digit layout as event function 4.
                mclsLimitParam.IdxTRx(intOutpNo, 0) = strData(idx).Substring(3, 1)
                mclsLimitParam.IdxTRx(intOutpNo, 1) = strData(idx).Substring(4, 1)

                mctrlValue(IDX_TRx).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_TRx).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'THx:伝送出力スケーリング上限設定値
            If mctrlValue(IDX_THx).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_THx))
                ' The scaling limits use the same decimal point shift as the event limits.
                mclsLimitParam.ValTHx(intOutpNo) = CDec(Decimal.Parse(strData(idx)) * 10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_THx).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_THx).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If

            'TLx:伝送出力スケーリング下限設定値
            If mctrlValue(IDX_TLx).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TLx))
                mclsLimitParam.ValTLx(intOutpNo) = CDec(Decimal.Parse(strData(idx)) * 10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_TLx).IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_TLx).IsSelectChecked = Not MyCs2000.ConvBoolean(intExec(idx))
            End If
            'グループブランド
            idx = mctrlMain.IsSendCommandIndex(Format(mintOutpNo + 4, "000"))
            ' The group blind state is found under the page number written as three digits, 005
            ' for output 1 and 006 for output 2, and is read even when no row was selected.
            ctrlBlind.IsBlindChecked = MyCs2000.ConvBoolean(intBlind(idx))

        Catch ex As Exception
            ' The message names the form so the failing page can be told apart.
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                Call MessageBox.Show("設定データが不正です。" & vbCrLf _
                                        & "表示の更新ができません。" & vbCrLf _
                                        & ex.Message & vbCrLf & Me.Name, "表示更新エラー", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Call MessageBox.Show("Configured data is incorrect. " & vbCrLf _
                                        & "Unable to update display." & vbCrLf _
                                        & ex.Message & vbCrLf & Me.Name, "Display update error", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the output assignment list for the real output type (Out1Type for output 1,
    ''' Out2Type otherwise) and the version from mclsTypeParam. The combo list is replaced only when
    ''' it differs from the current one, so an unchanged list keeps its current selection.
    ''' </summary>
    Private Sub ChangeComboBoxItem(ByVal intCpType As cLimitParam200.CP_TYPE)
        Dim MyCs2000 As New SystemDef.SystemDefWrap.cSystemDef
        Dim ComboItem As ComboItemSelecter
        Dim lColletion As New List(Of String)
        Dim OutputType As cTypeParam200.OUT_TYPE

        ComboItem = New ComboItemSelecter()


        If mintOutpNo = 1 Then
            OutputType = mclsTypeParam.Out1Type
        Else
            OutputType = mclsTypeParam.Out2Type
        End If
        lColletion.AddRange(ComboItem.GetOxFItemText(gintOsLanguage, mclsTypeParam.WorkVerType, OutputType, intCpType))
        'コントロールの値をTypeクラスの値と関連づける
        If SystemDef.SystemDefWrap.cSystemDef.ArrayEquals(mctrlValue(IDX_OxF).ComboValue, MyCs2000.ConvNarrow(lColletion.ToArray)) = False Then
            mctrlValue(IDX_OxF).ComboValue = MyCs2000.ConvNarrow(lColletion.ToArray)
        End If


    End Sub

#Region "uEditIfControlイベント "

    ''' <summary>
    ''' Copies the changed combo selections of a row into the zero-based slot of mclsLimitParam;
    ''' does nothing during a refresh or while no shared object is set. The row comes from
    ''' IsContorlNo on the sender's name, matched against IDX_SETTING members; the purely numeric
    ''' rows have empty cases and store nothing here.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        'リフレッシュ中でなければ
        If mblnRefleshFlg = True Then
            Exit Sub
        End If

        Dim cs2000 As New SystemDef.SystemDefWrap.cSystemDef
        Dim strCtrlName As String
        Dim intCtrlName As Integer

        'どのコントロールから呼ばれた？
        With mctrlValue
            ' The With block has no effect on these lines; the row is found through the sender's
            ' name alone.
            strCtrlName = CType(sender, uEditIfControl).Name
            'ComboBoxの選択値を設定
            If mclsLimitParam Is Nothing = False Then
                intCtrlName = cs2000.IsContorlNo(strCtrlName)
                Select Case intCtrlName
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_OxF
                        ' Single combo rows store one selection string, while multi-combo rows
                        ' below store one string per combo position.
                        mclsLimitParam.IdxOxF(mintOutpNo - 1) = mctrlValue(IDX_OxF).IsComboValueString
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex1
                        mclsLimitParam.IdxEx1(mintOutpNo - 1, 0) = mctrlValue(IDX_Ex1).IsComboValueString(0)
                        mclsLimitParam.IdxEx1(mintOutpNo - 1, 1) = mctrlValue(IDX_Ex1).IsComboValueString(1)
                        mclsLimitParam.IdxEx1(mintOutpNo - 1, 2) = mctrlValue(IDX_Ex1).IsComboValueString(2)
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExH
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExL
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExC
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExT
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex2
                        mclsLimitParam.IdxEx2(mintOutpNo - 1, 0) = mctrlValue(IDX_Ex2).IsComboValueString(0)
                        mclsLimitParam.IdxEx2(mintOutpNo - 1, 1) = mctrlValue(IDX_Ex2).IsComboValueString(1)
                        mclsLimitParam.IdxEx2(mintOutpNo - 1, 2) = mctrlValue(IDX_Ex2).IsComboValueString(2)
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex3
                        mclsLimitParam.IdxEx3(mintOutpNo - 1, 0) = mctrlValue(IDX_Ex3).IsComboValueString(0)
                        mclsLimitParam.IdxEx3(mintOutpNo - 1, 1) = mctrlValue(IDX_Ex3).IsComboValueString(1)
                        mclsLimitParam.IdxEx3(mintOutpNo - 1, 2) = mctrlValue(IDX_Ex3).IsComboValueString(2)
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex4
                        mclsLimitParam.IdxEx4(mintOutpNo - 1, 0) = mctrlValue(IDX_Ex4).IsComboValueString(0)
                        mclsLimitParam.IdxEx4(mintOutpNo - 1, 1) = mctrlValue(IDX_Ex4).IsComboValueString(1)
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExP
                        mclsLimitParam.IdxExP(mintOutpNo - 1) = mctrlValue(IDX_ExP).IsComboValueString
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_TRx
                        mclsLimitParam.IdxTRx(mintOutpNo - 1, 0) = mctrlValue(IDX_TRx).IsComboValueString(0)
                        mclsLimitParam.IdxTRx(mintOutpNo - 1, 1) = mctrlValue(IDX_TRx).IsComboValueString(1)
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_THx
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_TLx
                End Select
            End If


        End With

    End Sub

    ''' <summary>
    ''' Stores the value for the limit, sensitivity, timer and scaling rows, then runs RefleshValue,
    ''' so every numeric change reloads all rows from mclsLimitParam and reapplies their limits.
    ''' Skipped during a refresh, which also stops the refresh from calling itself.
    ''' </summary>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        'リフレッシュ中でなければ
        If mblnRefleshFlg = True Then
            Exit Sub
        End If
        Dim cs2000 As New SystemDef.SystemDefWrap.cSystemDef
        Dim strCtrlName As String
        Dim intCtrlName As Integer

        'どのコントロールから呼ばれた？
        With mctrlValue
            strCtrlName = CType(sender, uEditIfControl).Name
            '数値を設定
            If mclsLimitParam Is Nothing = False Then
                intCtrlName = cs2000.IsContorlNo(strCtrlName)
                Select Case intCtrlName
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_OxF
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex1
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExH
                        mclsLimitParam.ValExH(mintOutpNo - 1) = mctrlValue(IDX_ExH).IsNumericValue
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExL
                        mclsLimitParam.ValExL(mintOutpNo - 1) = mctrlValue(IDX_ExL).IsNumericValue
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExC
                        mclsLimitParam.ValExC(mintOutpNo - 1) = mctrlValue(IDX_ExC).IsNumericValue
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExT
                        mclsLimitParam.ValExT(mintOutpNo - 1) = mctrlValue(IDX_ExT).IsNumericValue
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex2
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex3
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_Ex4
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_ExP
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_TRx
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_THx
                        mclsLimitParam.ValTHx(mintOutpNo - 1) = mctrlValue(IDX_THx).IsNumericValue
                    Case SystemDef.SystemDefWrap.cSystemDef.IDX_SETTING.IDX_TLx
                        mclsLimitParam.ValTLx(mintOutpNo - 1) = mctrlValue(IDX_TLx).IsNumericValue
                End Select
            End If
        End With
        ' Called even when mclsLimitParam is Nothing and nothing was stored.
        Call RefleshValue()

    End Sub

    '機能：ヘルプボタン
    '引数：(In)  sender コントロールオブジェクト
    '      (In)  e       イベントオブジェクト
    '戻値：なし
    '備考：
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens help at a page chosen by row; the row index is the last two characters of the
        ' sender's name, e.g. ctrlValue07 gives 7, so the control names must end in two digits.
        Dim intFunc As Integer
        Dim intPageNo As Integer
        Dim intScroll As Integer
        Dim strName As String

        With mctrlValue
            strName = CType(sender, uEditIfControl).Name
            intFunc = CInt(strName.Substring(strName.Length - 2, 2))

            '各コントロールのヘルプ番号を取得()
            intPageNo = 48
            ' Starting from page 48: row 0 stays on 48, rows 1 to 5 go to 49, row 6 to 51, row 7
            ' to 52, rows 8 and 9 to 53, row 10 to 54, rows 11 and 12 to 55. Rows 3, 4, 5 and 9
            ' also scroll to point 500 within their page.
            intScroll = 0

            If intFunc = IDX_ExL Then
                intScroll = 500 'ExL:イベント下限設定値
            End If
            If intFunc = IDX_ExC Then
                intScroll = 500 'ExC:イベント感度設定値
            End If
            If intFunc = IDX_ExT Then
                intScroll = 500 'ExT:イベントタイマ設定値
            End If
            If intFunc = IDX_ExP Then
                intScroll = 500 'ExP:イベント極性設定
            End If

            ' The range tests do not overlap, so at most one of the page increments below applies
            ' to a row.
            If intFunc >= IDX_Ex1 And intFunc <= IDX_ExT Then
                intPageNo += 1
            End If

            If intFunc = IDX_Ex2 Then
                intPageNo += 3
            End If

            If intFunc = IDX_Ex3 Then
                intPageNo += 4
            End If

            If intFunc >= IDX_Ex4 And intFunc <= IDX_ExP Then
                intPageNo += 5
            End If

            If intFunc = IDX_TRx Then
                intPageNo += 6
            End If

            If intFunc >= IDX_THx And intFunc <= IDX_TLx Then
                intPageNo += 7
            End If

            'ヘルプ表示
            gdlgHelp.Hide()
            ' The dialog is hidden before the page and scroll point change and shown again
            ' afterwards.
            gdlgHelp.PageNo = intPageNo
            gdlgHelp.ScrollPoint = intScroll
            gdlgHelp.Show()
        End With

    End Sub

    ''' <summary>
    ''' Moves focus to the panel on hover unless any editor in any row already has it, so a value
    ''' being typed or a combo being used keeps its focus.
    ''' </summary>
    Private Sub mctrlValue_OnUserMouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim I As Integer

        For I = 0 To mctrlValue.Length - 1
            'NumericUpDownに焦点が当たっている場合
            If mctrlValue(I).nudValue.Focused Then
                Exit Sub
            End If
            'TextBoxに焦点が当たっている場合
            If mctrlValue(I).txtValue.Focused Then
                Exit Sub
            End If
            'ComboBox1に焦点が当たっている場合
            If mctrlValue(I).cboValue1.Focused Then
                Exit Sub
            End If
            'ComboBox2に焦点が当たっている場合
            If mctrlValue(I).cboValue2.Focused Then
                Exit Sub
            End If
            'ComboBox3に焦点が当たっている場合
            If mctrlValue(I).cboValue3.Focused Then
                Exit Sub
            End If
            'ComboBox4に焦点が当たっている場合
            If mctrlValue(I).cboValue4.Focused Then
                Exit Sub
            End If
        Next I

        pnlEditIf.Focus()

    End Sub

    ''' <summary>
    ''' A click anywhere in a row moves focus to the panel, unlike hover, which first checks for a
    ''' focused editor.
    ''' </summary>
    Private Sub mctrlValue_OnUserClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'パネルにフォーカスを移す
        pnlEditIf.Focus()
    End Sub
#End Region


#End Region

#End Region
#Region "mclsTypeParamイベント "
    ''' <summary>
    ''' Only the flag for this form's output matters: blnVal1 for output 1 and blnVal2 otherwise; it
    ''' switches the transmission source and both scaling rows on or off together.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_AnalogOut1234567(ByVal blnVal1 As Boolean, ByVal blnVal2 As Boolean, _
                                                            ByVal blnVal34 As Boolean, ByVal blnVal56 As Boolean, _
                                                            ByVal blnVal7 As Boolean) Handles mclsTypeParam.OnValChanged_AnalogOut1234567
        Dim blnVal As Boolean 'ParamのDI/DO状態()
        If OutputNumber = 1 Then
            blnVal = blnVal1
        Else
            blnVal = blnVal2
        End If

        If blnVal Then
            mctrlValue(IDX_TRx).Enabled = True
            mctrlValue(IDX_THx).Enabled = True
            mctrlValue(IDX_TLx).Enabled = True
        Else
            mctrlValue(IDX_TRx).Enabled = False
            mctrlValue(IDX_THx).Enabled = False
            mctrlValue(IDX_TLx).Enabled = False
        End If
    End Sub

    Private Sub mclsTypeParam_OnValChanged_RelateToButton(ByVal intIndex As Integer, ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_RelateToButton
        Dim ctrl As uEditIfControl
        ' And binds tighter than Or, so this reads as output 1 with CP_Ee6 or output 2 with
        ' CP_Ee7; any other index leaves the rows as they are.
        If OutputNumber = 1 And intIndex = CUSTOM_PARAM.CP_Ee6 Or OutputNumber = 2 And intIndex = CUSTOM_PARAM.CP_Ee7 Then
            'PARAM：EE6(OUT1),EE7(OUT2)と関連づけ
            If blnVal = False Then
                ' Every row, including the transmission rows, follows the flag, which can override
                ' what the analog output handler set.
                For Each ctrl In mctrlValue
                    '使用不可
                    ctrl.Enabled = False
                Next

            Else
                For Each ctrl In mctrlValue
                    '使用可
                    ctrl.Enabled = True
                Next

            End If
        End If
    End Sub

#End Region


#Region "パネルイベント "
    'フォームがスクロールされた時に、
    '前回の位置に戻します。
    Private Sub pnlEditIf_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pnlEditIf.LocationChanged
        ' A Point stored in the panel's Tag is applied as the scroll position once, then the Tag
        ' is cleared so later moves are left alone.
        Dim pControl As Control = CType(sender, Control)
        If (Not pControl.Tag Is Nothing) Then
            Dim pt As Point = CType(pControl.Tag, Point)
            pControl.Tag = Nothing
            Me.pnlEditIf.AutoScrollPosition = pt
        End If
    End Sub

    ''' <summary>
    ''' Unlike the row hover handler, this only checks the numeric editors before taking focus.
    ''' </summary>
    Private Sub pnlEditIf_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlEditIf.MouseHover
        Dim I As Integer

        For I = 0 To mctrlValue.Length - 1
            'NumericUpDownに焦点が当たっている場合
            If mctrlValue(I).nudValue.Focused Then
                Exit Sub
            End If
        Next I

        pnlEditIf.Focus()

    End Sub

    'Panelをスクロールすることで、
    'フォーカスを操作したコントロールに移す。
    Private Sub pnlEditIf_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles pnlEditIf.Scroll
        ' Keeps focus on the panel while it is scrolled.
        pnlEditIf.Focus()
    End Sub
#End Region


#Region "mfrmMdiMainイベント "

    ''' <summary>
    ''' intKeyLoc = 1 locks every row's editing through KeyLockEnabled = False; any other value
    ''' unlocks them.
    ''' </summary>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim I As Integer
        Dim blnEnabled As Boolean

        '全コントロールに対して
        For I = 0 To mctrlValue.Length - 1
            'キーロック状態を設定
            If intKeyLoc = 1 Then
                mctrlValue(I).KeyLockEnabled = False 'LOCK
            Else
                mctrlValue(I).KeyLockEnabled = True 'UNLOCK
            End If
        Next I

        ' ctrlFunction gets False for KEY_ON and True otherwise, while ctrlBlind receives the raw
        ' value.
        blnEnabled = CBool(IIf(intKeyLoc = SystemDef.SystemDefWrap.cSystemDef.KEYLOCK.KEY_ON, False, True))
        ctrlFunction.KeyLoc = blnEnabled
        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged

        Dim idx As Integer

        ' Menu captions are matched against mstrCaption, so only this form's own parameters react.
        idx = System.Array.IndexOf(mstrCaption, strCaption)
        If idx >= 0 Then
            ' After a row's visibility changes the layout is redone with AutoScroll turned off,
            ' and it is turned back on afterwards.
            mctrlValue(idx).ControlVisible = blnChecked
            With pnlEditIf
                'Panelコントロールの動作状態を記録
                .AutoScroll = False
                'コントロールの更新
                EditIfVisebled(mctrlValue)
                'Panelコントロールの動作状態を復帰
                .AutoScroll = True
            End With

        End If

    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        ' Reacts only when the menu caption equals this page's number, 05 or 06.
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

#End Region
#Region "privateメソッド "

    ''' <summary>
    ''' Reloads every row from mclsLimitParam. The flag suppresses the row change handlers while
    ''' values are written; units and the output assignment list are refreshed first so the loaded
    ''' values fit them. The caller's intShowMsg applies to the rows during loading, and 1 is set
    ''' once loading ends.
    ''' </summary>
    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = 0)
        'ＳＥＴ値反映中セット
        mblnRefleshFlg = True

        '機能設定の更新を行う
        SetFunctionSettings()

        ' The list has to be replaced before the selection string is written, or the string might
        ' not match any item.
        ChangeComboBoxItem(mclsLimitParam.ValTypeCP)

        Dim cs2000 As New SystemDef.SystemDefWrap.cSystemDef

        cs2000.SetLimitMessageState(CType(mctrlValue, Object()), intShowMsg)

        Dim item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO
        For i As Integer = 0 To mstrCommand.Length - 1
            ' The table for this output is keyed by command; a command missing from it leaves its
            ' row untouched.
            Dim dic As System.Collections.Hashtable = mclsLimitParam.GetSEt0xOutxParam(CInt(mintOutpNo - 1))
            If dic.Contains(mstrCommand(i)) = True Then
                item = CType(dic(mstrCommand(i)), SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO)
                Select Case i
                    Case IDX_OxF
                        ' If the written selection is not taken by the combo, the value read back
                        ' differs; for output 2 the combo then falls back to index 2, while output
                        ' 1 keeps whatever the combo holds.
                        mctrlValue(IDX_OxF).IsComboValueString = item.EditValue.strIdx(0)
                        If Not mctrlValue(IDX_OxF).IsComboValueString.Equals(item.EditValue.strIdx(0)) Then
                            If mintOutpNo <> 1 Then
                                mctrlValue(IDX_OxF).IsComboSelectedIndex = 2
                            End If
                        End If
                        ' The value actually shown is written back, so the shared store follows
                        ' any fallback made above.
                        mclsLimitParam.IdxOxF(mintOutpNo - 1) = mctrlValue(IDX_OxF).IsComboValueString
                    Case IDX_Ex1
                        mctrlValue(IDX_Ex1).IsComboValueString(0) = item.EditValue.strIdx(0)
                        mctrlValue(IDX_Ex1).IsComboValueString(1) = item.EditValue.strIdx(1)
                        mctrlValue(IDX_Ex1).IsComboValueString(2) = item.EditValue.strIdx(2)
                    Case IDX_ExH
                        mctrlValue(IDX_ExH).LimitParam = item.LimitParam
                        ' Limits are set before the value, so the new value is checked against the
                        ' new range.
                        mctrlValue(IDX_ExH).IsNumericValue = item.EditValue.decParam
                    Case IDX_ExL
                        mctrlValue(IDX_ExL).LimitParam = item.LimitParam
                        mctrlValue(IDX_ExL).IsNumericValue = item.EditValue.decParam
                    Case IDX_ExC
                        mctrlValue(IDX_ExC).LimitParam = item.LimitParam
                        mctrlValue(IDX_ExC).IsNumericValue = item.EditValue.decParam
                    Case IDX_ExT
                        mctrlValue(IDX_ExT).LimitParam = item.LimitParam
                        mctrlValue(IDX_ExT).IsNumericValue = item.EditValue.decParam
                    Case IDX_Ex2
                        mctrlValue(IDX_Ex2).IsComboValueString(0) = item.EditValue.strIdx(0)
                        mctrlValue(IDX_Ex2).IsComboValueString(1) = item.EditValue.strIdx(1)
                        mctrlValue(IDX_Ex2).IsComboValueString(2) = item.EditValue.strIdx(2)
                    Case IDX_Ex3
                        mctrlValue(IDX_Ex3).IsComboValueString(0) = item.EditValue.strIdx(0)
                        mctrlValue(IDX_Ex3).IsComboValueString(1) = item.EditValue.strIdx(1)
                        mctrlValue(IDX_Ex3).IsComboValueString(2) = item.EditValue.strIdx(2)
                    Case IDX_Ex4
                        mctrlValue(IDX_Ex4).IsComboValueString(0) = item.EditValue.strIdx(0)
                        mctrlValue(IDX_Ex4).IsComboValueString(1) = item.EditValue.strIdx(1)
                    Case IDX_ExP
                        mctrlValue(IDX_ExP).IsComboValueString = item.EditValue.strIdx(0)
                    Case IDX_TRx
                        mctrlValue(IDX_TRx).IsComboValueString(0) = item.EditValue.strIdx(0)
                        mctrlValue(IDX_TRx).IsComboValueString(1) = item.EditValue.strIdx(1)
                    Case IDX_THx
                        mctrlValue(IDX_THx).LimitParam() = item.LimitParam
                        ' SetNumericValue's result is stored back, keeping the shared store equal
                        ' to the value the row actually holds.
                        mclsLimitParam.ValTHx(mintOutpNo - 1) = mctrlValue(IDX_THx).SetNumericValue(item.EditValue.decParam, item.LimitParam)
                    Case IDX_TLx
                        mctrlValue(IDX_TLx).LimitParam() = item.LimitParam
                        mclsLimitParam.ValTLx(mintOutpNo - 1) = mctrlValue(IDX_TLx).SetNumericValue(item.EditValue.decParam, item.LimitParam)
                End Select
            End If
        Next
        ' Set after loading so that later edits use state 1 whatever the caller passed.
        cs2000.SetLimitMessageState(CType(mctrlValue, Object()), 1)

        ' Cleared last, so handlers fired by the writes above have already been skipped.
        mblnRefleshFlg = False

    End Sub
    ''' <summary>
    ''' Chooses the temperature unit text for the limit, sensitivity and scaling rows:
    ''' gstrUnitCFD(ValCF) when IsInpType(-1) is 0, otherwise entry 2. IIf reads both ValCF and 2
    ''' whichever branch is used.
    ''' </summary>
    Private Sub SetFunctionSettings()
        Dim intCFDStatus As Integer

        intCFDStatus = CInt(IIf(mclsLimitParam.IsInpType(-1) = 0, mclsLimitParam.ValCF, 2))

        mctrlValue(IDX_ExH).IsUnit = gstrUnitCFD(intCFDStatus)
        mctrlValue(IDX_ExL).IsUnit = gstrUnitCFD(intCFDStatus)
        mctrlValue(IDX_ExC).IsUnit = gstrUnitCFD(intCFDStatus)
        mctrlValue(IDX_THx).IsUnit = gstrUnitCFD(intCFDStatus)
        mctrlValue(IDX_TLx).IsUnit = gstrUnitCFD(intCFDStatus)
    End Sub

    '機能：表示状態が変化した時
    '引数：(In)  sender コントロールオブジェクト
    '      (In)  e       イベントオブジェクト
    '戻値：なし
    '備考：
    Private Sub fWnd200SEt05_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Refreshes only on becoming visible, so the rows show the shared store's current values
        ' every time the form is shown.
        If CType(sender, fWnd200SEt05).Visible = False Then Exit Sub

        RefleshValue()

    End Sub

    ''' <summary>
    ''' Returns the select box state of every row in IDX_ order, hidden rows included.
    ''' </summary>
    Public Function IsSelected() As Boolean()
        Dim i As Integer
        Dim Result As New List(Of Boolean)

        For i = 0 To mctrlValue.Length - 1
            Result.Add(mctrlValue(i).IsSelectChecked)
        Next

        Return Result.ToArray
    End Function

#End Region

End Class
