' Edits the input-1 settings group: thirteen parameter rows, from input type through scaling
' limits, PV correction, filter, decimal point and °C/°F, each shown by a uEditIfControl stored at
' the same index as its command in mstrCommand. Values move through a shared cLimitParam200.
' RefleshValue copies its hashtable of ITEM_INFO into the controls, and the combo and numeric
' change handlers write edits back to it and refresh again, with mblnRefleshFlg blocking the
' recursion. GetValue turns control values into zero-padded device strings scaled by the decimal
' position, and ParamReceivedComplete reverses that scaling for replies reported through
' uMainControl. CtrlMain and ClsLimitParam must be assigned before the form is shown or data
' arrives.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports ComControl.ComControl.FORM_BUTTON_INFO
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef
Imports SystemDef.SystemDefWrap.cSystemDef.LIMIT_NUMERIC_PARAM
Public Class fWnd200SEt01


#Region "インデックス"
    ''' <summary>
    ''' Each IDX_ constant is a position shared by mstrCommand, mstrCaption, the columns of
    ''' mstrTitle and mstrUnit, and mctrlValue, so reordering one array means reordering all of
    ''' them.
    ''' </summary>
    Private Const IDX_INP As Integer = 0
    Private Const IDX_FSH As Integer = 1
    Private Const IDX_FSL As Integer = 2
    Private Const IDX_PVF As Integer = 3
    Private Const IDX_PVG As Integer = 4
    Private Const IDX_PVS As Integer = 5
    Private Const IDX_PX1 As Integer = 6
    Private Const IDX_PX2 As Integer = 7
    Private Const IDX_PY1 As Integer = 8
    Private Const IDX_PY2 As Integer = 9
    Private Const IDX_PDF As Integer = 10
    Private Const IDX__DP As Integer = 11
    Private Const IDX__CF As Integer = 12
#End Region

#Region "クラス変数定義"
    ''' <summary>
    ''' Command codes, index-aligned with mctrlValue; lookups by command go through Array.IndexOf,
    ''' so a code absent from this array yields -1.
    ''' </summary>
    Private mstrCommand() As String
    Private mstrCaption() As String
    ''' <summary>
    ''' Two rows selected by gintOsLanguage (first Japanese, second English), so that value must be
    ''' 0 or 1 whenever titles or units are read.
    ''' </summary>
    Private mstrTitle(,) As String
    Private mstrUnit(,) As String
    ''' <summary>
    ''' Filled by InitControl in IDX order; every handler and property below indexes it directly and
    ''' assumes all thirteen slots are set.
    ''' </summary>
    Private mctrlValue() As uEditIfControl
    Private mintValDP As Integer
    Private mintFocus As Integer
#End Region

#Region "ctrlMainイベント定義"

    ''' <summary>
    ''' Supplies the command-to-reply index map used by ParamReceivedComplete and raises the error
    ''' and bank-complete events handled below.
    ''' </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl
#End Region

#Region "cLimitParamクラス"
    ''' <summary>
    ''' Shared model holding the current parameter values and limits; RefleshValue reads from it and
    ''' the change handlers write to it, and neither checks it for Nothing before use in
    ''' RefleshValue.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam200
#End Region

#Region "cTypeParamクラス"
    ''' <summary>
    ''' True only while RefleshValue is pushing values into the controls; the combo and numeric
    ''' change handlers return at once while it is set, so programmatic updates do not recurse into
    ''' another refresh.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    Private WithEvents mclsTypeParam As cTypeParam200
#End Region

#Region "fMdiMainイベント定義"

    ''' <summary>
    ''' Assigned at the end of InitControl; only from then on do the key-lock and menu handlers
    ''' below receive events.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain
#End Region

#Region "フォームでのイベント処理"

    ''' <summary>
    ''' The string tables must be built before InitControl runs, because InitControl reads mstrTitle
    ''' and mstrCaption while wiring up the controls.
    ''' </summary>
    Sub New()

        '取得データ文字列
        mstrCommand = New String(IDX__CF) {"INP", "FSH", "FSL", "PVF", "PVG", "PVS", "PX1", "PX2", "PY1", "PY2", "PDF", " DP", " CF"}

        'キャプション文字列
        mstrCaption = New String(IDX__CF) {"INP1", "FSH1", "FSL1", "PVF1", "PVG1", "PVS1", "PX1", "PX2", "PY1", "PY2", "PdF1", "dP1", "C/F1"}

        '表示タイトル文字列
        mstrTitle = New String(1, IDX__CF) _
             {{"入力１入力種類設定", _
             "入力１スケーリング上限設定", _
             "入力１スケーリング下限設定", _
             "入力１PV補正機能設定", _
             "入力１PV補正ゲイン設定", _
             "入力１PV補正ゼロ設定", _
             "入力１PV補正前下限設定", _
             "入力１PV補正前上限設定", _
             "入力１PV補正後下限設定", _
             "入力１PV補正後上限設定", _
             "入力１PVフィルタ設定", _
             "小数点位置設定", _
             "℃°Ｆ切り替え"}, _
             {"Input 1 type setting", _
             "Display scaling upper limit setting", _
             "Display scaling lower limit setting", _
             "PV CORRECTION FUNCTION SETTING", _
             "PVCorrection Gain Setting", _
             "PV Correction Zero Setting", _
             "PV Before Correction Lower Limit Value Setting", _
             "PV Before Correction Upper Limit Value Setting", _
             "PV After Correction Lower Limit Value Setting", _
             "PV After Correction Upper Limit Value Setting", _
             "PV filter setting", _
             "Decimal point position setting", _
             "°C/°F switchover"}}

        '単位文字列
        mstrUnit = New String(1, IDX__CF) _
             {{"", "[dig]", "[dig]", "", "[倍]", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[秒]", "", ""}, _
             {"", "[dig]", "[dig]", "", "[times]", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[sec]", "", ""}}

        InitializeComponent()

        '渡されたフォーム構築処理
        Call InitControl()

    End Sub

    ''' <summary>
    ''' Binds the designer controls ctrlValue00 to ctrlValue12 to the array in IDX order; the help
    ''' handler depends on each control's name ending in the same two digits as its index.
    ''' </summary>
    Private Sub InitControl()


        ' Used here only to narrow the caption titles through ConvNarrow.
        Dim cSys As New SystemDef.SystemDefWrap.cSystemDef

        'コントロール配列化
        ReDim mctrlValue(IDX__CF)
        mintValDP = 0
        mctrlValue(IDX_INP) = ctrlValue00
        mctrlValue(IDX_INP).CaptionTitle = mstrTitle(gintOsLanguage, IDX_INP)
        mctrlValue(IDX_FSH) = ctrlValue01
        mctrlValue(IDX_FSH).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_FSH))
        mctrlValue(IDX_FSL) = ctrlValue02
        mctrlValue(IDX_FSL).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_FSL))
        mctrlValue(IDX_PVF) = ctrlValue03
        mctrlValue(IDX_PVF).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PVF))
        mctrlValue(IDX_PVG) = ctrlValue04
        mctrlValue(IDX_PVG).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PVG))
        mctrlValue(IDX_PVS) = ctrlValue05
        mctrlValue(IDX_PVS).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PVS))
        mctrlValue(IDX_PX1) = ctrlValue06
        mctrlValue(IDX_PX1).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PX1))
        mctrlValue(IDX_PX2) = ctrlValue07
        mctrlValue(IDX_PX2).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PX2))
        mctrlValue(IDX_PY1) = ctrlValue08
        mctrlValue(IDX_PY1).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PY1))
        mctrlValue(IDX_PY2) = ctrlValue09
        mctrlValue(IDX_PY2).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PY2))
        mctrlValue(IDX_PDF) = ctrlValue10
        mctrlValue(IDX_PDF).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PDF))
        mctrlValue(IDX__DP) = ctrlValue11
        mctrlValue(IDX__DP).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX__DP))
        mctrlValue(IDX__CF) = ctrlValue12
        mctrlValue(IDX__CF).CaptionTitle = cSys.ConvNarrow(mstrTitle(gintOsLanguage, IDX__CF))

        ' Every control gets its short caption, a fixed height of 40 and the same four shared
        ' handlers, which tell controls apart by sender name.
        For ii As Integer = 0 To mctrlValue.Length - 1
            ' XXXXの部分をキャプション文字列へ変換
            mctrlValue(ii).CaptionButton = mstrCaption(ii)

            mctrlValue(ii).Height = 40
            AddHandler mctrlValue(ii).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(ii).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(ii).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(ii).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next ii

        '言語切り替え毎にコンボボックスの内容を変更
        SetComboItem()

        'メインフォームのオブジェクト参照
        mfrmMdiMain = gfrmMdiMain

    End Sub

    ''' <summary>
    ''' Fills the fixed combo lists for input type, PV correction function, decimal point and °C/°F
    ''' in the current language; the lists keep the same numeric prefixes in both languages, so a
    ''' selected index means the same thing either way.
    ''' </summary>
    Private Sub SetComboItem()
        Dim cSys As New SystemDef.SystemDefWrap.cSystemDef
        Dim strWork() As String
        '入力種類
        If gintOsLanguage = cSys.OS_LANGUAGE.JPN Then
            ' Twenty-one entries, indices 0 to 20; index 4, 5, 6, 10 and 11 (R, S, B, WRe5-26 and
            ' PR40-20) are the ones that RefleshValue and the combo handler single out when
            ' limiting decimal-point choices.
            strWork = New String(20) _
                {"0:K熱電対", _
                "1:J熱電対", _
                "2:T熱電対", _
                "3:E熱電対", _
                "4:R熱電対", _
                "5:S熱電対", _
                "6:B熱電対", _
                "7:N熱電対", _
                "8:U熱電対", _
                "9:L熱電対", _
                 "10:WRe5-26熱電対", _
                 "11:PR40-20熱電対", _
                  "12:PLⅡ熱電対", _
                   "13:Pt100", _
                    "14:JPt100", _
                     "15:DC0-10mV", _
                     "16:DC0-1V", _
                     "17:DC0-5V", _
                     "18:DC1-5V", _
                     "19:DC0-10V", _
                     "20:DC4-20mA"}

        Else
            strWork = New String(20) _
                {"0:K thermocouple", _
                "1:J thermocouple", _
                "2:T thermocouple", _
                "3:E thermocouple", _
                "4:R thermocouple", _
                "5:S thermocouple", _
                "6:B thermocouple", _
                "7:N thermocouple", _
                "8:U thermocouple", _
                "9:L thermocouple", _
                 "10:WRe5-26 thermocouple", _
                 "11:PR40-20 thermocouple", _
                  "12:PLII thermocouple", _
                  "13:Pt100", _
                    "14:JPt100", _
                    "15:0-10mVDC", _
                    "16:0-1VDC", _
                    "17:0-5VDC", _
                    "18:1-5VDC", _
                    "19:0-10VDC", _
                    "20:4-20mADC"}
        End If
        mctrlValue(IDX_INP).ComboValue = strWork

        'PV補正機能設定
        If gintOsLanguage = cSys.OS_LANGUAGE.JPN Then
            strWork = New String(1) _
                {"0:PVゲイン・ゼロ点補正", _
                 "1:PV X・Y 2点補正"}

        Else
            strWork = New String(1) _
                {"0:PV Gain/Zero Point Correction", _
                 "1:PV X,Y 2-Point Correction"}
        End If
        ' PVF and C/F fill their list through Item(0), while INP and DP use ComboValue.
        mctrlValue(IDX_PVF).Item(0) = strWork

        '小数点位置選択
        mctrlValue(IDX__DP).ComboValue = mMemo.gstrCboParamDP1

        'C/F切り替え
        If gintOsLanguage = cSys.OS_LANGUAGE.JPN Then
            ' The Japanese labels come from mMemo.gstrUnitCF; the English ones are literal.
            strWork = New String(1) _
                {"0:" & mMemo.gstrUnitCF(0), _
                 "1:" & mMemo.gstrUnitCF(1)}
        Else
            strWork = New String(1) _
                {"0:Celsius", _
                 "1:Fahrenheit"}
        End If
        mctrlValue(IDX__CF).Item(0) = strWork
    End Sub

    'パラメタ変更
    Public Sub InitDisplay()
        Dim ii As Integer

        '小数点位置選択
        Dim strDpItems(1) As String
        For ii = 0 To 1
            strDpItems(ii) = gstrCboParamDP1(ii)
        Next ii
        mctrlValue(IDX__DP).ComboValue = strDpItems

        'タイトル・単位
        mctrlValue(IDX_INP).IsUnit = mstrUnit(gintOsLanguage, IDX_INP)
        mctrlValue(IDX__DP).IsUnit = mstrUnit(gintOsLanguage, IDX__DP)
        mctrlValue(IDX_FSL).IsUnit = mstrUnit(gintOsLanguage, IDX_FSL)
        mctrlValue(IDX_FSH).IsUnit = mstrUnit(gintOsLanguage, IDX_FSH)
        mctrlValue(IDX_FSL).IsUnit = mstrUnit(gintOsLanguage, IDX_FSL)
        mctrlValue(IDX_PVF).IsUnit = mstrUnit(gintOsLanguage, IDX_PVF)
        mctrlValue(IDX_PVG).IsUnit = mstrUnit(gintOsLanguage, IDX_PVG)
        mctrlValue(IDX_PVS).IsUnit = mstrUnit(gintOsLanguage, IDX_PVS)
        mctrlValue(IDX_PDF).IsUnit = mstrUnit(gintOsLanguage, IDX_PDF)
        mctrlValue(IDX__CF).IsUnit = mstrUnit(gintOsLanguage, IDX__CF)

        'リクエスト変更確認のため再表示
        RefleshValue()

        'メニューから設定データ表示要求呼び出し時選択済み内容を初期化する
        ctrlFunction.btnAllBlindChange = False
        '表示内容が変更されたらメニューを全選択の状態を初期化する
        ctrlFunction.btnAllSelectChange = False
    End Sub

    ''' <summary>
    ''' Checks the select box of every row, visible or not, and always returns 0.
    ''' </summary>
    Public Function SetSelectAll() As Integer
        For ii As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(ii).IsSelectChecked = True
        Next ii
        Return 0
    End Function

    ''' <summary>
    ''' Checks every row except those whose button caption appears in strNotUse; for example, a list
    ''' holding "PX1" leaves control 6 unchecked and all others checked, and Nothing checks them
    ''' all.
    ''' </summary>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        For ii As Integer = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(ii).IsSelectChecked = True
            Else
                ' List.IndexOf compares the strings exactly, so captions must match mstrCaption
                ' entries letter for letter, including case.
                If strNotUse.IndexOf(mctrlValue(ii).CaptionButton) < 0 Then
                    mctrlValue(ii).IsSelectChecked = True
                Else
                    mctrlValue(ii).IsSelectChecked = False
                End If
            End If
        Next ii

        Return 0
    End Function
#End Region

#Region "プロパティ定義"
    ''' <summary>メインコントロール</summary>
    ''' <remarks></remarks>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            mctrlMain = Value

        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form becomes visible or InitDisplay runs, since RefleshValue
    ''' dereferences mclsLimitParam without a check.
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
    ''' Returns the live array rather than a copy, so callers that modify it also change the lookups
    ''' used throughout this form.
    ''' </summary>
    ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property

    ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>設定画面の入力の有効化</summary>
    ''' <remarks></remarks>
    WriteOnly Property ControlEnabled() As Boolean

        Set(ByVal Value As Boolean)
            ' grpBase is disabled while the rows are updated and enabled again at the end, so only
            ' ctrlBlind and ctrlFunction keep the new state.
            Dim ii As Integer

            'すべてのグループを無効化
            grpBase.Enabled = False

            For ii = 0 To mctrlValue.Length - 1
                If Value = False Then
                    'Trueの場合は各コントロールのSendStatusの状態に応じて有効化されるので
                    'Falseの場合のみ強制的に設定ステータスをクリア（要求中の可能性あり）
                    mctrlValue(ii).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If
            Next ii

            ctrlBlind.Enabled = Value
            ctrlFunction.Enabled = Value

            'すべてのグループを有効化
            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>値取得プロパティ</summary>
    ''' <value>コマンド</value>
    ''' <returns>設定値文字列</returns>
    ''' <remarks></remarks>
    Default ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intNoX As Integer
            Dim intIdx As Integer
            ' The index doubles as the case selector, so the cases below rely on mstrCommand order
            ' matching the IDX_ constants.
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            Select Case intIdx
                Case IDX_INP, IDX_PVF, IDX__DP, IDX__CF
                    ' Combo rows send their selected index, zero-padded to five digits.
                    Return Format(mctrlValue(intIdx).IsComboValue, "00000")
                Case IDX_FSH, IDX_FSL
                    Return Format(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX_PVG
                    Return Format(CDbl(mctrlValue(intIdx).IsNumericValue) * 1000, "00000")
                Case IDX_PVS
                    ' Assigning the Double to an Integer rounds it to a whole number before
                    ' formatting.
                    intNoX = CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP
                    ' A negative result is padded to four digits so the minus sign still fits in
                    ' five characters: -5.0 with ValDP 1 becomes -50, then "-0050", while +50
                    ' gives "00050".
                    If intNoX >= 0 Then
                        Return Format(intNoX, "00000")
                    Else
                        Return Format(intNoX, "0000")
                    End If
                Case IDX_PX1, IDX_PX2, IDX_PY1, IDX_PY2
                    ' Same scaling and sign handling as PVS, so all four two-point limits follow
                    ' the current decimal position.
                    intNoX = CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP
                    If intNoX >= 0 Then
                        Return Format(intNoX, "00000")
                    Else
                        Return Format(intNoX, "0000")
                    End If
                Case IDX_PDF
                    Return Format(CDbl(mctrlValue(intIdx).IsNumericValue) * 10, "00000")
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns 1 only for a visible row whose select box is checked, and 0 otherwise; strCmd must
    ''' be one of mstrCommand, or the -1 index makes the array access throw.
    ''' </summary>
    ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIdx).ControlVisible = False Then
                Return 0
            Else

                If mctrlValue(intIdx).IsSelectChecked = True Then
                    Return 1
                Else
                    Return 0
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' The value is inverted: a checked blind box gives 0 and an unchecked one gives 1; strCmd must
    ''' be a known command, as with SelectState.
    ''' </summary>
    ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIdx).IsBlindChecked = True Then
                Return 0
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>コンボボックスの内容、選択項目</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property ComboInfo() As COMBO_INFO()
        Get
            Dim intIdx As Integer
            Dim intList As Integer
            Dim intCtrlIdx As Integer
            Dim infoCombo As COMBO_INFO()
            ReDim infoCombo(mstrCommand.Length - 1)
            intList = 0
            For intCtrlIdx = 0 To infoCombo.Length - 1
                infoCombo(intList).strCommand = mstrCommand(intCtrlIdx)
                infoCombo(intList).strCaption = mstrCaption(intCtrlIdx)
                infoCombo(intList).intComboCount = mctrlValue(intCtrlIdx).ComboCount
                infoCombo(intList).strItems1 = mctrlValue(intCtrlIdx).Item(0)
                infoCombo(intList).strItems2 = mctrlValue(intCtrlIdx).Item(1)
                infoCombo(intList).strItems3 = mctrlValue(intCtrlIdx).Item(2)
                infoCombo(intList).strItems4 = mctrlValue(intCtrlIdx).Item(3)
                ' Four selected-index slots are always allocated, matching the four item lists
                ' read above, whether the control uses them or not.
                ReDim infoCombo(intList).intSelectedIndex(3)
                For intIdx = 0 To 3
                    infoCombo(intList).intSelectedIndex(intIdx) = CType(mctrlValue(intCtrlIdx), uEditIfControl).IsComboSelectedIndex(intIdx)
                Next
                infoCombo(intList).decNUDValue = mctrlValue(intCtrlIdx).IsNumericValue
                infoCombo(intList).nudLimit = mctrlValue(intCtrlIdx).LimitParam
                intList += 1

            Next
            ' intList advances once per row, so this keeps all thirteen entries.
            ReDim Preserve infoCombo(intList - 1)
            Return infoCombo
        End Get
    End Property

    ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            Return mctrlValue
        End Get
    End Property

#End Region

#Region "ctrlMainイベント処理"

    ''' <summary>設定要求完了時振り分け処理</summary>
    ''' <param name="strData"></param>
    ''' <remarks></remarks>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        Dim cSys As New SystemDef.SystemDefWrap.cSystemDef

        Dim intCnt As Integer

        '固有処理
        Try

            '入力１入力種類設定
            If mctrlValue(IDX_INP).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_INP))
                mclsLimitParam.IdxINP = Format(CType(strData(intCnt), Integer), "#0")
                mctrlValue(IDX_INP).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                ' After a reply the select box stays checked only when the exec flag converts to
                ' False.
                mctrlValue(IDX_INP).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            ' Decimal point is handled before any value that is scaled by ValDP, so those
            ' conversions below run after IdxDP has been updated from this same reply.
            If mctrlValue(IDX__DP).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__DP))
                mclsLimitParam.IdxDP = Format(Integer.Parse(strData(intCnt)), "0")
                mctrlValue(IDX__DP).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX__DP).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If
            '入力１スケーリング上限設定
            If mctrlValue(IDX_FSH).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FSH))
                ' CInt rejects a non-numeric reply, which jumps to the Catch below; values stored
                ' before the failing row remain in mclsLimitParam.
                mclsLimitParam.ValFSH = CType(CInt(strData(intCnt)) * 10 ^ (-1 * mclsLimitParam.ValDP), Decimal)
                mctrlValue(IDX_FSH).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_FSH).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１スケーリング下限設定
            If mctrlValue(IDX_FSL).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FSL))
                mclsLimitParam.ValFSL = CType(CInt(strData(intCnt)) * 10 ^ (-1 * mclsLimitParam.ValDP), Decimal)
                mctrlValue(IDX_FSL).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_FSL).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１PV補正機能設定
            If mctrlValue(IDX_PVF).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PVF))
                mclsLimitParam.IdxPVF = Integer.Parse(strData(intCnt)).ToString
                mctrlValue(IDX_PVF).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PVF).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If


            '入力１PV補正ゲイン設定
            If mctrlValue(IDX_PVG).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PVG))
                mclsLimitParam.ValPVG = CDec(Decimal.Parse(strData(intCnt)) * 0.001)
                mctrlValue(IDX_PVG).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PVG).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１PV補正ゼロ設定
            If mctrlValue(IDX_PVS).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PVS))
                mclsLimitParam.ValPVS = CDec(Decimal.Parse(strData(intCnt)) * 10 ^ (-1 * mclsLimitParam.ValDP))
                mctrlValue(IDX_PVS).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PVS).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１PV補正前上限設定
            If mctrlValue(IDX_PX2).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PX2))
                mclsLimitParam.ValPX2 = CType(CInt(strData(intCnt)) * 10 ^ (-1 * mclsLimitParam.ValDP), Decimal)
                mctrlValue(IDX_PX2).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PX2).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１PV補正前下限設定
            If mctrlValue(IDX_PX1).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PX1))
                mclsLimitParam.ValPX1 = CType(CInt(strData(intCnt)) * 10 ^ (-1 * mclsLimitParam.ValDP), Decimal)
                mctrlValue(IDX_PX1).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PX1).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１PV補正後上限設定
            If mctrlValue(IDX_PY2).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PY2))
                ' Limits on PY2 are cleared before its new value is stored, so the received value
                ' is not held back by limits left over from earlier.
                mctrlValue(IDX_PY2).ClearNumericLimit()
                mclsLimitParam.ValPY2 = CType(CInt(strData(intCnt)) * 10 ^ (-1 * mclsLimitParam.ValDP), Decimal)
                mctrlValue(IDX_PY2).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PY2).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１PV補正後下限設定
            If mctrlValue(IDX_PY1).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PY1))
                mclsLimitParam.ValPY1 = CType(CInt(strData(intCnt)) * 10 ^ (-1 * mclsLimitParam.ValDP), Decimal)
                mctrlValue(IDX_PY1).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PY1).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '入力１PVフィルタ設定
            If mctrlValue(IDX_PDF).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PDF))
                mclsLimitParam.ValPDF = CDec(Decimal.Parse(strData(intCnt)) * 0.1)
                mctrlValue(IDX_PDF).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX_PDF).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            '℃°F表示設定
            If mctrlValue(IDX__CF).IsSelectChecked = True Then
                intCnt = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__CF))
                mclsLimitParam.IdxCF = Integer.Parse(strData(intCnt)).ToString
                mctrlValue(IDX__CF).IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))
                mctrlValue(IDX__CF).IsSelectChecked = Not cSys.ConvBoolean(intExec(intCnt))
            End If

            ' "001" is looked up like a parameter command to fetch the unit-wide blind flag for
            ' ctrlBlind.
            intCnt = mctrlMain.IsSendCommandIndex("001")
            ctrlBlind.IsBlindChecked = cSys.ConvBoolean(intBlind(intCnt))

        Catch ex As Exception
            Dim strMsg As String
            Dim strTitle As String
            If gintOsLanguage = cSys.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf & "表示の更新ができません。" & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & "Unable to update display." & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "Display update error"
            End If
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>設定データ設定要求失敗通知</summary>
    ''' <param name="strCommand">設定失敗コマンド<list>
    ''' 1:INP 
    ''' 2:FSH
    ''' 3:FSL 
    ''' 4:PVF 
    ''' 5:PVG 
    ''' 6:PVS 
    ''' 7:PX1 
    ''' 8:PX2 
    ''' 9:PY1 
    ''' 10:PY2 
    ''' 11:PDF 
    ''' 12: DP(入力共通)
    ''' 13: CF(入力共通)
    ''' </list></param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        ' Marks only the row whose command matches; commands that belong to other groups give -1
        ' and are ignored.
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = cSystemDef.SEND_STATUS.SET_NG
        End If
    End Sub

    ''' <summary>設定データ取得要求失敗通知</summary>
    ''' <param name="strCommand">取得失敗コマンド<list>
    ''' 1:INP 
    ''' 2:FSH
    ''' 3:FSL 
    ''' 4:PVF 
    ''' 5:PVG 
    ''' 6:PVS 
    ''' 7:PX1 
    ''' 8:PX2 
    ''' 9:PY1 
    ''' 10:PY2 
    ''' 11:PDF 
    ''' 12: DP(入力共通)
    ''' 13: CF(入力共通)
    ''' </list></param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        ' Same lookup as the set-error handler, but it marks the row with GET_NG instead.
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = cSystemDef.SEND_STATUS.GET_NG
        End If
    End Sub


    ''' <summary>変更通知クリア</summary>
    ''' <remarks>グループ単位の設定値を一括してコントロールに設定された場合</remarks>
    Private Sub mctrlMain_OnSetBankComplete() Handles mctrlMain.OnSetBankComplete
        ' Only the three combo rows that the combo handler flags with ChangeMessage = 1 are
        ' cleared once a whole bank has been written.
        mctrlValue(IDX_INP).ChangeMessage = 0
        mctrlValue(IDX__DP).ChangeMessage = 0
        mctrlValue(IDX__CF).ChangeMessage = 0
    End Sub

    ''' <summary>
    ''' The bank data and parameters are not read here; a completed bank read only clears the same
    ''' three change flags.
    ''' </summary>
    Private Sub mctrlMain_OnGetBankComplete(ByVal strData(,) As String, ByVal strParam() As String) Handles mctrlMain.OnGetBankComplete
        mctrlValue(IDX_INP).ChangeMessage = 0
        mctrlValue(IDX__DP).ChangeMessage = 0
        mctrlValue(IDX__CF).ChangeMessage = 0
    End Sub
#End Region

#Region "内部処理"

    ''' <summary>全ユニットBlind</summary>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        ' Applies the blind state to rows that are both visible and selectable, then mirrors it on
        ' the unit-level ctrlBlind.
        Dim ii As Integer
        'ユニットBLINDボタン制御


        'コントロールBLIND
        For ii = 0 To mctrlValue.Length - 1
            If mctrlValue(ii).ControlVisible = True AndAlso _
               mctrlValue(ii).SelectEnabled = True Then
                mctrlValue(ii).IsBlindChecked = blnChecked
            End If
        Next ii
        ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    ''' <summary>全ユニットSELECT</summary>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        ' Visible rows take blnChecked when selectable and are forced unchecked when not; hidden
        ' rows keep their current state.
        Dim ii As Integer


        If mctrlValue Is Nothing = False Then
            For ii = 0 To mctrlValue.Length - 1
                If mctrlValue(ii).ControlVisible = True Then
                    'コントロールSELECTBOX
                    If mctrlValue(ii).SelectEnabled = True Then
                        mctrlValue(ii).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(ii).IsSelectChecked = False
                    End If
                End If
            Next
        End If
    End Sub

#End Region

#Region "フォーム単位の操作"

    ''' <summary>
    ''' Forwards the form's enabled state so that disabling the form also resets every row's send
    ''' status.
    ''' </summary>
    Private Sub fWnd200SEt01_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt01_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fWnd200SEt01_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' ctrlBlind.SetNo "01" is the key compared by mfrmMdiMain_OnMenuSelectAllStatusChanged, so
    ''' menu select-all events addressed to "01" reach this form.
    ''' </summary>
    Private Sub fWnd200SEt01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = grpBase.Text

        ctrlBlind.SetNo = "01"
    End Sub

    Private Sub fWnd200SEt01_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


    End Sub

    Private Sub fWnd200SEt01_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

#End Region

#Region "メニューイベント属性定義"


#End Region

#Region "メニュー切替イベント(fMdiMainから)"
    ''' <summary>キーロック通知受信</summary>
    ''' <param name="intKeyLoc">0：解除　1：ロック中</param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim ii As Integer
        Dim blnFlg As Boolean

        For ii = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(ii).KeyLockEnabled = False
            Else
                mctrlValue(ii).KeyLockEnabled = True

            End If
        Next ii
        ' IIf evaluates both branches, which is harmless here because both are constants.
        blnFlg = IIf(intKeyLoc = 1, False, True)

        ctrlFunction.KeyLoc = blnFlg

        ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    ''' <summary>
    ''' Menu items are matched by button caption, so a caption missing from mstrCaption is ignored;
    ''' after a row's visibility changes, the whole array is handed to EditIfVisebled.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intPos As Integer
        intPos = Array.IndexOf(mstrCaption, strCaption)
        If intPos >= 0 Then
            mctrlValue(intPos).ControlVisible = blnChecked
            EditIfVisebled(mctrlValue)
        End If

    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked

        End If

    End Sub

#End Region

#Region "リフレッシュ処理"

    ''' <summary>
    ''' Rebuilds every row from mclsLimitParam.GetSEt01Param(). The flag set here mutes the change
    ''' handlers until the end, and commands missing from the hashtable leave their rows untouched.
    ''' intShowMsg is passed to SetLimitMessageState before the update, and 1 is passed afterwards.
    ''' </summary>
    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = 0)
        Dim cSys As New SystemDef.SystemDefWrap.cSystemDef
        Dim intCnt As Integer
        Dim itemNow As ITEM_INFO
        Dim hshNow As Hashtable
        Dim intDecno As Integer
        Dim intCbono As Integer
        Dim strItems() As String
        mblnRefleshFlg = True

        '最初にファンクションボタン状態设定
        SetFunctionSettings()

        cSys.SetLimitMessageState(mctrlValue, intShowMsg)


        For intCnt = 0 To mstrCommand.Length - 1
            ' The hashtable is fetched again on each pass, so it reflects any mclsLimitParam
            ' change made by an earlier case such as FSH.
            hshNow = mclsLimitParam.GetSEt01Param()

            If hshNow.Contains(mstrCommand(intCnt)) = True Then
                itemNow = CType(hshNow.Item(mstrCommand(intCnt)), ITEM_INFO)

                Select Case intCnt
                    Case IDX_INP 'mclsLimitParam.ValINPTableを使用するためmctrlValue(0).LimitParam使用不可
                        ' The INP row is filled from its stored index only; its limits come from
                        ' mclsLimitParam rather than from the ITEM_INFO limit.
                        mctrlValue(IDX_INP).IsComboValueString = itemNow.EditValue.strIdx(0)

                        '小数点位置を変更
                        intCbono = CInt(itemNow.EditValue.strIdx(0))
                        ' Limits the decimal-point list to fit the input type. When IsInpType is
                        ' False, types 4, 5, 6, 10 and 11 allow only the first option and other
                        ' types allow two; when it is True, all five options are offered. For
                        ' example, type 4 leaves a one-entry list.
                        If mclsLimitParam.IsInpType(intCbono) = False Then
                            If intCbono = 4 OrElse intCbono = 5 OrElse intCbono = 6 OrElse intCbono = 10 OrElse intCbono = 11 Then
                                ReDim strItems(0)
                            Else
                                ReDim strItems(1)
                            End If
                        Else
                            ReDim strItems(4)
                        End If
                        For intDecno = 0 To strItems.Length - 1
                            strItems(intDecno) = gstrCboParamDP1(intDecno)
                        Next intDecno
                        mctrlValue(IDX__DP).ComboValue = strItems
                        '入力１スケーリング上限設定
                    Case IDX_FSH
                        mctrlValue(IDX_FSH).LimitParam = itemNow.LimitParam
                        ' The value returned by SetNumericValue is written back to the model, so
                        ' the FSH and FSL scaling limits always hold what the control accepted
                        ' under the new limits.
                        mclsLimitParam.ValFSH = CDec(mctrlValue(IDX_FSH).SetNumericValue(itemNow.EditValue.decParam, itemNow.LimitParam))

                        '入力１スケーリング下限設定
                    Case IDX_FSL
                        mctrlValue(IDX_FSL).LimitParam = itemNow.LimitParam
                        mclsLimitParam.ValFSL = CDec(mctrlValue(IDX_FSL).SetNumericValue(itemNow.EditValue.decParam, itemNow.LimitParam))

                        '入力１PV補正機能設定
                    Case IDX_PVF
                        mctrlValue(IDX_PVF).IsComboValueString = itemNow.EditValue.strIdx(0)

                        '入力１PV補正ゲイン設定
                    Case IDX_PVG
                        mctrlValue(IDX_PVG).LimitParam = itemNow.LimitParam
                        ' Limits are assigned before the value so that the value is checked
                        ' against the current range rather than the previous one.
                        mctrlValue(IDX_PVG).IsNumericValue = itemNow.EditValue.decParam

                        '入力１PV補正ゼロ設定
                    Case IDX_PVS
                        mctrlValue(IDX_PVS).LimitParam = itemNow.LimitParam
                        mctrlValue(IDX_PVS).IsNumericValue = itemNow.EditValue.decParam

                        '入力１PV補正前下限設定
                    Case IDX_PX1
                        mctrlValue(IDX_PX1).LimitParam = itemNow.LimitParam
                        mctrlValue(IDX_PX1).IsNumericValue = itemNow.EditValue.decParam

                        '入力１PV補正前上限設定
                    Case IDX_PX2
                        mctrlValue(IDX_PX2).LimitParam = itemNow.LimitParam
                        mctrlValue(IDX_PX2).IsNumericValue = itemNow.EditValue.decParam

                        '入力１PV補正後下限設定
                    Case IDX_PY1
                        mctrlValue(IDX_PY1).LimitParam = itemNow.LimitParam
                        mctrlValue(IDX_PY1).IsNumericValue = itemNow.EditValue.decParam


                        '入力１PV補正後上限設定
                    Case IDX_PY2
                        mctrlValue(IDX_PY2).LimitParam = itemNow.LimitParam
                        mctrlValue(IDX_PY2).IsNumericValue = itemNow.EditValue.decParam

                        '入力１PVフィルタ設定
                    Case IDX_PDF
                        mctrlValue(IDX_PDF).LimitParam = itemNow.LimitParam
                        mctrlValue(IDX_PDF).IsNumericValue = itemNow.EditValue.decParam

                        '小数点位置選択
                    Case IDX__DP
                        mctrlValue(IDX__DP).IsComboValueString = itemNow.EditValue.strIdx(0)

                        'C/F
                    Case IDX__CF
                        mctrlValue(IDX__CF).IsComboValueString = itemNow.EditValue.strIdx(0)

                End Select
            End If
        Next
        ' Passing 1 here re-enables the limit messages after the bulk update, whatever intShowMsg
        ' was on entry.
        cSys.SetLimitMessageState(mctrlValue, 1)
        mblnRefleshFlg = False
    End Sub

    ''' <summary>
    ''' Picks the unit label for the five temperature-like rows: ValCF when IsInpType(-1) is False,
    ''' otherwise index 2 of gstrUnitCFD. For example, ValCF 1 gives gstrUnitCFD(1).
    ''' </summary>
    Private Sub SetFunctionSettings()
        Dim intLimitCf As Integer
        intLimitCf = IIf(mclsLimitParam.IsInpType(-1) = False, mclsLimitParam.ValCF, 2)

        mctrlValue(IDX_PVS).IsUnit = mMemo.gstrUnitCFD(intLimitCf)
        mctrlValue(IDX_PX1).IsUnit = mMemo.gstrUnitCFD(intLimitCf)
        mctrlValue(IDX_PX2).IsUnit = mMemo.gstrUnitCFD(intLimitCf)
        mctrlValue(IDX_PY1).IsUnit = mMemo.gstrUnitCFD(intLimitCf)
        mctrlValue(IDX_PY2).IsUnit = mMemo.gstrUnitCFD(intLimitCf)


    End Sub

    ''' <summary>
    ''' Every time the form is shown it pulls fresh values from mclsLimitParam, which therefore must
    ''' already be assigned.
    ''' </summary>
    Private Sub fWnd200SEt01_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        If CType(sender, fWnd200SEt01).Visible = True Then
            RefleshValue()

        End If

    End Sub

    ''' <summary>
    ''' One flag per row in IDX order, whether or not the row is visible.
    ''' </summary>
    Public Function IsSelected() As Boolean()
        Dim intCnt As Integer
        Dim blnRet As New List(Of Boolean)

        For intCnt = 0 To mctrlValue.Length - 1

            blnRet.Add(mctrlValue(intCnt).IsSelectChecked)

        Next
        Return blnRet.ToArray
    End Function

    ''' <summary>
    ''' Chooses the help page from the last two digits of the control name. "ctrlValue00" gives page
    ''' 1 at scroll 0, 01 and 02 give page 2 at scroll 350, 03 to 09 give page 3, 10 gives page 6,
    ''' and 11 and 12 give page 6 at scroll 500.
    ''' </summary>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrlNo As Integer, intPageNo As Integer, intScrPos As Integer
        Dim strName As String
        strName = CType(sender, uEditIfControl).Name

        ctrlNo = CInt(strName.Substring(strName.Length - 2, 2))

        intPageNo = 1
        intScrPos = 0
        If ctrlNo >= 1 And ctrlNo <= 2 Then
            intPageNo += 1
            intScrPos = 350
        End If

        If ctrlNo = 3 Then
            intPageNo += 2
        End If
        If ctrlNo >= 4 And ctrlNo <= 5 Then
            intPageNo += 2
        End If
        If ctrlNo >= 6 And ctrlNo <= 9 Then
            intPageNo += 2
        End If
        If ctrlNo = 10 Then
            intPageNo += 5

        End If

        If ctrlNo = 11 Then
            intPageNo += 5
            intScrPos = 500
        End If
        If ctrlNo = 12 Then
            intPageNo += 5
            intScrPos = 500
        End If

        ' The dialog is hidden before the page and scroll position are changed, then shown again.
        mMemo.gdlgHelp.Hide()
        mMemo.gdlgHelp.PageNo = intPageNo
        mMemo.gdlgHelp.ScrollPoint = intScrPos
        mMemo.gdlgHelp.Show()
    End Sub

#End Region

    ''' <summary>
    ''' Pushes combo edits into mclsLimitParam and then refreshes all rows. Changing INP, DP or C/F
    ''' also checks that row's select box and sets ChangeMessage to 1, which the bank-complete
    ''' handlers later clear.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        Dim strName As String
        Dim intContorlno As Integer
        Dim strDecnoIndex As Integer
        Dim intInputType As Integer
        Dim intDecno As Integer
        Dim strItems() As String
        Dim cSys As New cSystemDef


        ' Ignores changes made by RefleshValue itself; without this check each refresh would call
        ' itself again.
        If mblnRefleshFlg = True Then
            Exit Sub
        End If

        strName = CType(sender, uEditIfControl).Name

        If mclsLimitParam Is Nothing Then
            Exit Sub
        End If

        ' The case values below assume the number returned here equals the row's IDX_ index.
        intContorlno = cSys.IsContorlNo(strName)
        '各コントロールの状態に応じた処理

        Select Case intContorlno

            Case 0 'mclsLimitParam.ValINPTableを使用するためmctrlValue(0).LimitParam使用不可
                '小数点位置を変更
                strDecnoIndex = mctrlValue(IDX__DP).IsComboValue
                intInputType = mctrlValue(IDX_INP).IsComboValue
                ' Nothing is rebuilt when the decimal-point combo reports a negative selection.
                If strDecnoIndex >= 0 Then

                    ' Same list-size rule as in RefleshValue: 1, 2 or 5 decimal-point options
                    ' depending on IsInpType and the input type.
                    If mclsLimitParam.IsInpType(intInputType) = False Then
                        If intInputType = 4 OrElse intInputType = 5 OrElse intInputType = 6 OrElse intInputType = 10 OrElse intInputType = 11 Then
                            ReDim strItems(0)
                            strDecnoIndex = 0
                        Else
                            ReDim strItems(1)
                            If strDecnoIndex > 2 Then
                                strDecnoIndex = 1
                            End If
                        End If

                    Else
                        ReDim strItems(4)
                    End If

                    For intDecno = 0 To strItems.Length - 1
                        strItems(intDecno) = gstrCboParamDP1(intDecno)
                    Next intDecno
                    mctrlValue(IDX__DP).ComboValue = strItems
                    ' Stores the type as a plain number string, for example 13 becomes "13".
                    mclsLimitParam.IdxINP = Format(intInputType, "#0")
                    If mctrlValue(IDX_INP).IsSelectChecked = False Then
                        mctrlValue(IDX_INP).IsSelectChecked = True
                        mctrlValue(IDX_INP).ChangeMessage = 1
                    End If
                End If
            Case 1
            Case 2
            Case 3
                mclsLimitParam.IdxPVF = mctrlValue(IDX_PVF).IsComboValueString
            Case 4
            Case 5
            Case 10

            Case 11
                mclsLimitParam.IdxDP = mctrlValue(IDX__DP).IsComboValueString
                If mctrlValue(IDX__DP).IsSelectChecked = False Then
                    mctrlValue(IDX__DP).IsSelectChecked = True
                    mctrlValue(IDX__DP).ChangeMessage = 1
                End If
            Case 12
                mclsLimitParam.IdxCF = mctrlValue(IDX__CF).IsComboValueString
                If mctrlValue(IDX__CF).IsSelectChecked = False Then
                    mctrlValue(IDX__CF).IsSelectChecked = True
                    mctrlValue(IDX__CF).ChangeMessage = 1
                End If
        End Select
        '設定値の変更に応じたリフレッシュ処理
        RefleshValue()

    End Sub

    ''' <summary>
    ''' Copies the edited numeric value into the matching mclsLimitParam field and then refreshes,
    ''' so limits that depend on it (for example, the scaling range) are applied to the other rows.
    ''' </summary>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        Dim strName As String
        Dim intContorlno As Integer

        Dim cSys As New cSystemDef

        ' Same re-entry guard as the combo handler, since RefleshValue assigns IsNumericValue on
        ' most rows.
        If mblnRefleshFlg = True Then
            Exit Sub
        End If

        strName = CType(sender, uEditIfControl).Name

        intContorlno = cSys.IsContorlNo(strName)


        If mclsLimitParam Is Nothing Then
            Exit Sub
        End If

        '各コントロールの状態に応じた処理
        Select Case cSys.IsContorlNo(strName)
            Case 0 'mclsLimitParam.ValINPTableを使用するためmctrlValue(0).LimitParam使用不可

            Case IDX_FSH
                mclsLimitParam.ValFSH = mctrlValue(IDX_FSH).IsNumericValue


            Case IDX_FSL
                mclsLimitParam.ValFSL = mctrlValue(IDX_FSL).IsNumericValue

            Case IDX_PVG
                mclsLimitParam.ValPVG = mctrlValue(IDX_PVG).IsNumericValue

            Case IDX_PVS
                mclsLimitParam.ValPVS = mctrlValue(IDX_PVS).IsNumericValue


            Case IDX_PX1
                mclsLimitParam.ValPX1 = mctrlValue(IDX_PX1).IsNumericValue

            Case IDX_PX2
                mclsLimitParam.ValPX2 = mctrlValue(IDX_PX2).IsNumericValue

            Case IDX_PY1
                mclsLimitParam.ValPY1 = mctrlValue(IDX_PY1).IsNumericValue

            Case IDX_PY2
                mclsLimitParam.ValPY2 = mctrlValue(IDX_PY2).IsNumericValue

            Case IDX_PDF
                mclsLimitParam.ValPDF = mctrlValue(IDX_PDF).IsNumericValue

            Case 11
            Case 12
        End Select
        '設定値の変更に応じたリフレッシュ処理
        RefleshValue()
    End Sub


    ''' <summary>
    ''' Moves focus to the panel whenever any row is clicked.
    ''' </summary>
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlEditIf.Focus()
    End Sub


    ''' <summary>
    ''' Only the Enabled state of the PV correction rows changes here; their values and select boxes
    ''' are left as they are.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_Ver(ByVal intWorkVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER) Handles mclsTypeParam.OnValChanged_Ver
        Dim intVerType As Integer
        Dim blnPVInhibit As Boolean

        blnPVInhibit = True
        intVerType = intWorkVer

        ' The PV correction items are enabled only for WORK_VER.Ver3_xxUpper; every other version disables
        ' them. PVG and PVS are not affected.
        If intVerType <> WORK_VER.Ver3_xxUpper Then
            blnPVInhibit = False
        End If
        '入力１PV補正機能設定
        mctrlValue(IDX_PVF).Enabled = blnPVInhibit
        '入力１PV補正前下限設定
        mctrlValue(IDX_PX1).Enabled = blnPVInhibit
        '入力１PV補正前上限設定
        mctrlValue(IDX_PX2).Enabled = blnPVInhibit
        '入力１PV補正後下限設定
        mctrlValue(IDX_PY1).Enabled = blnPVInhibit
        '入力１PV補正後上限設定
        mctrlValue(IDX_PY2).Enabled = blnPVInhibit


    End Sub

End Class
