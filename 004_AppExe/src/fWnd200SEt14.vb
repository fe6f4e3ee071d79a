''' <summary>
''' Edits the settings of one numbered timer (start function, time unit, start SV range, ON and OFF
''' delay, repeat count) and shows its remaining time, using seven uEditIfControl items kept in a
''' fixed index order. The TimerNumber setter builds the command, caption and title arrays and
''' labels the controls, so it must run before RefleshValue, GetValue or any lookup by command.
''' RefleshValue copies the values for this timer from the cLimitParam200 object into the controls,
''' with mblnRefleshFlg raised so that the change handlers do not write those values back. User
''' edits go the other way: the handlers store the edited value in mclsLimitParam and then refresh.
''' ParamReceivedComplete stores values received from the device, and GetValue formats control
''' values as five-character strings for sending.
''' </summary>
Public Class fWnd200SEt14

#Region "メンバ関数"
    ''' <summary>
    ''' Positions of the seven items in mctrlValue, mstrCommand and mstrCaption, and in the second
    ''' dimension of mstrTitle and mstrUnit. Every parallel array uses the same index, so reordering
    ''' one means reordering all of them.
    ''' </summary>
    Private Const IDX_TMF As Integer = 0
    Private Const IDX__HM As Integer = 1
    Private Const IDX_TVS As Integer = 2
    Private Const IDX_ONT As Integer = 3
    Private Const IDX_OFT As Integer = 4
    Private Const IDX__TC As Integer = 5
    Private Const IDX_TAI As Integer = 6

    ''' <summary>
    ''' Numbers in a wider item numbering that is also returned by IsContorlNo. Here only IDX_STEPSV
    ''' appears in the handlers' Select Case. IDX_EVT7 (13) is the offset that turns the timer
    ''' number into the SEt number, e.g. timer 1 gives 14.
    ''' </summary>
    Private Const IDX_AUT As Integer = 0
    Private Const IDX_MAN As Integer = 1
    Private Const IDX_SV As Integer = 2
    Private Const IDX_DI1 As Integer = 3
    Private Const IDX_DI2 As Integer = 4
    Private Const IDX_DI3 As Integer = 5
    Private Const IDX_DI4 As Integer = 6
    Private Const IDX_EVT1 As Integer = 7
    Private Const IDX_EVT2 As Integer = 8
    Private Const IDX_EVT3 As Integer = 9
    Private Const IDX_EVT4 As Integer = 10
    Private Const IDX_EVT5 As Integer = 11
    Private Const IDX_EVT6 As Integer = 12
    Private Const IDX_EVT7 As Integer = 13
    Private Const IDX_STEP As Integer = 14
    Private Const IDX_STEPSV As Integer = 15

    Private strParam_TMFCombox() As String

    ''' <summary>
    ''' Device command names in item order, rebuilt by the TimerNumber setter. GetValue,
    ''' SelectState, BlindState and the error handlers find an item by the position of its command
    ''' here.
    ''' </summary>
    Private mstrCommand() As String
    ''' <summary>
    ''' Short captions in item order, shown on each control's button and matched against menu
    ''' captions in mfrmMdiMain_OnMenuCheckedStatusChanged and against strNotUse in SetSelectAll.
    ''' </summary>
    Private mstrCaption() As String

    ''' <summary>
    ''' Titles indexed by language row (0 Japanese, 1 English, picked by gintOsLanguage) and by item
    ''' index; filled in the TimerNumber setter.
    ''' </summary>
    Private mstrTitle(,) As String
    ''' <summary>
    ''' Unit labels per language row and item. Only the TSV and repeat-count columns are non-empty,
    ''' and RefleshValue replaces the TSV unit with a temperature unit chosen through intCF.
    ''' </summary>
    Private mstrUnit(,) As String = _
                                    {{"", "", "[°C,°F,dig]", "", "", "[回]", ""}, _
                                     {"", "", "[°C,°F,dig]", "", "", "[times]", ""}}
    Private mintValDP As Integer
    ''' <summary>
    ''' The seven edit controls in item order, filled by InitControl. Every index used in this form
    ''' assumes exactly these seven entries.
    ''' </summary>
    Private mctrlValue() As uEditIfControl
    ''' <summary>
    ''' One-based timer number; idxTMx = mintTimerNo - 1 is the zero-based slot used for every
    ''' per-timer array in mclsLimitParam.
    ''' </summary>
    Private mintTimerNo As Integer
#End Region

#Region "構造体,列挙定数"
    ''' <summary>
    ''' Builds the start-trigger texts for the TMF combo and includes the option-dependent entries
    ''' only when the matching DI or output flag is set. Each text array has a Japanese row 0 and an
    ''' English row 1.
    ''' </summary>
    Private Class ComboItemSelecter
        Private mstrTMFNormal(,) As String = _
                            {{"1:オートスタート", "2:マニュアルスタート", "3:SVスタート"}, _
                             {"1:Auto start", "2:Manual start", "3:SV start"}}

        Private mstrTMFDI(,) As String = _
                            {{"4:DI1スタート(オプション有りの場合設定可)", "5:DI2スタート(オプション有りの場合設定可)", "6:DI3スタート(オプション有りの場合設定可)", "7:DI4スタート(オプション有りの場合設定可)"}, _
                             {"4:DI1 start(settable when an option existent)", "5:DI2 start(settable when an option existent)", "6:DI3 start(settable when an option existent)", "7:DI4 start(settable when an option existent)"}}

        Private mstrTMFOut1(,) As String = _
                            {{"8:イベント1スタート"}, _
                             {"8:Event 1 Start"}}

        Private mstrTMFOut2(,) As String = _
                            {{"9:イベント2スタート"}, _
                             {"9:Event 2 Start"}}

        Private mstrTMFOut3to4(,) As String = _
                            {{"10:イベント3スタート(オプション有りの場合設定可)", "11:イベント4スタート(オプション有りの場合設定可)"}, _
                             {"10:Event 3 Start(settable when an option existent)", "11:Event 4 Start(settable when an option existent)"}}

        Private mstrTMFOut5(,) As String = _
                            {{"12:イベント5スタート(オプション有りの場合設定可)"}, _
                             {"12:Event 5 Start(settable when an option existent)"}}

        Private mstrTMFOut6(,) As String = _
                            {{"13:イベント6スタート(オプション有りの場合設定可)"}, _
                             {"13:Event 6 Start(settable when an option existent)"}}

        Private mstrTMFOut7(,) As String = _
                            {{"14:イベント7スタート(オプション有りの場合設定可)"}, _
                             {"14:Event 7 Start(settable when an option existent)"}}

        Private mstrTMFProcon(,) As String = _
                            {{"15:ステップスタート(ﾌﾟﾛｸﾞﾗﾑﾓｰﾄﾞ時)", "16:ソークスタート(ﾌﾟﾛｸﾞﾗﾑﾓｰﾄﾞ時)"}, _
                             {"15:Step Start(during program mode)", "16:Soak Start(during program mode)"}}

        ''' <summary>
        ''' Any nonzero intOsLanguage picks the English row. Items are appended in a fixed order:
        ''' the three normal modes, one item per enabled DI, the event items for each enabled
        ''' output, then the two program-mode items for Ver3_xxUpper only. Example: with DI {True,
        ''' False, False, False}, outputs {True, True, False, False, False} and an older version,
        ''' the result is six items numbered 1, 2, 3, 4, 8 and 9. A text's position in the list is
        ''' therefore not the number written in it.
        ''' </summary>
        Public Function GetTMFItemText(ByVal intOsLanguage As SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE, _
                                       ByVal blnDI() As Boolean, ByVal blnOUT() As Boolean, _
                                       ByVal WorkVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER, ByVal TypeCP As cLimitParam200.CP_TYPE) As String()
            Dim idxLayer As Integer : idxLayer = 0
            If intOsLanguage Then idxLayer = 1
            Dim strItems As New List(Of String)

            For idx As Integer = 0 To mstrTMFNormal.GetLength(1) - 1
                strItems.Add(mstrTMFNormal(idxLayer, idx))
            Next

            ' blnDI indexes straight into mstrTMFDI, which has four columns, so the DI flag array
            ' is expected to have at most four entries.
            For idx As Integer = 0 To blnDI.Length - 1
                If blnDI(idx) Then
                    strItems.Add(mstrTMFDI(idxLayer, idx))
                End If
            Next

            ' Output index 2 adds two items (events 3 and 4), so outputs do not map one-to-one to
            ' event numbers. Indices above 5 add nothing.
            For idx As Integer = 0 To blnOUT.Length - 1
                If blnOUT(idx) Then
                    Select Case idx
                        Case 0
                            strItems.Add(mstrTMFOut1(idxLayer, 0))
                        Case 1
                            strItems.Add(mstrTMFOut2(idxLayer, 0))
                        Case 2
                            strItems.Add(mstrTMFOut3to4(idxLayer, 0))
                            strItems.Add(mstrTMFOut3to4(idxLayer, 1))
                        Case 3
                            strItems.Add(mstrTMFOut5(idxLayer, 0))
                        Case 4
                            strItems.Add(mstrTMFOut6(idxLayer, 0))
                        Case 5
                            strItems.Add(mstrTMFOut7(idxLayer, 0))
                    End Select
                End If
            Next

            If WorkVer = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper Then
                For idx As Integer = 0 To mstrTMFProcon.GetLength(1) - 1
                    strItems.Add(mstrTMFProcon(idxLayer, idx))
                Next
            End If

            Return strItems.ToArray
        End Function


    End Class

    ''' <summary>
    ''' Time base of the ON and OFF delay combos. The current value is kept in mtimeUnitType so that
    ''' ValH_MChanged rebuilds the lists only when the unit actually changes.
    ''' </summary>
    Private Enum TIME_UNIT_TYPE As Integer
        Hour_Minut
        Minut_Second
    End Enum
#End Region

#Region "変数"
    Private WithEvents mctrlMain As MainControl.uMainControl
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' True while RefleshValue writes into the controls. The change handlers return at once while
    ''' it is set, so values loaded by code are not written back into mclsLimitParam and do not
    ''' start a nested refresh.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    Private WithEvents mclsTypeParam As cTypeParam200
    Private WithEvents mfrmMdiMain As fMdiMain
    ''' <summary>
    ''' Starts as Hour_Minut to match the hour and minute lists that SetComboItem builds at
    ''' construction.
    ''' </summary>
    Private mtimeUnitType As TIME_UNIT_TYPE = TIME_UNIT_TYPE.Hour_Minut

    ''' <summary>
    ''' Option flags that filter the TMF combo items. They start all false and are replaced by the
    ''' arrays passed to mclsTypeParam_OnValChanged_OutAndOpt.
    ''' </summary>
    Private mblnDI() As Boolean = {False, False, False, False}
    Private mblnOUT() As Boolean = {False, False, False, False, False}
#End Region

#Region "コンストラクタ"
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()

    End Sub

    ''' <summary>
    ''' Gathers the designer controls into mctrlValue and wires one shared handler per event for all
    ''' of them. The handlers tell the sender apart by its control name.
    ''' </summary>
    Private Sub InitControl()

        ReDim mctrlValue(6)
        mctrlValue(0) = ctrlValue00
        mctrlValue(1) = ctrlValue01
        mctrlValue(2) = ctrlValue02
        mctrlValue(3) = ctrlValue03
        mctrlValue(4) = ctrlValue04
        mctrlValue(5) = ctrlValue05
        mctrlValue(6) = ctrlValue06

        For idx As Integer = 0 To mctrlValue.Length - 1
            AddHandler mctrlValue(idx).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(idx).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(idx).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(idx).OnUserClick, AddressOf mctrlValue_OnUserClick

        Next

        'DI,OUTのコンボアイテム
        Call SetComboItem()

        '上位の画面
        mfrmMdiMain = gfrmMdiMain

    End Sub

    ''' <summary>
    ''' Fills the initial combo lists. The TMF list is built with all option flags false and the
    ''' older work version, so it holds only the three normal start modes until ChangeComboBoxItem
    ''' rebuilds it during a refresh. The ON and OFF delay controls each get two lists: 0..99 hours
    ''' in combo 0 and 0..59 minutes in combo 1.
    ''' </summary>
    Private Sub SetComboItem()

        Dim cls As New SystemDef.SystemDefWrap.cSystemDef
        Dim idx1 As Integer
        'TMFコンボアイテム
        Dim lstTMFItem As New List(Of String)
        Dim clsTmfSelecter As New ComboItemSelecter
        lstTMFItem.AddRange(clsTmfSelecter.GetTMFItemText(gintOsLanguage, mblnDI, mblnOUT, SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver2_06Under, cLimitParam200.CP_TYPE.Normal_Mode))
        mctrlValue(IDX_TMF).ComboValue = lstTMFItem.ToArray
        'H/Mコンボアイテム
        Dim strHM() As String
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strHM = New String() {"1:時/分", "2:分/秒"}
        Else
            strHM = New String() {"1:Hour / minute", "2:Minute / second"}
        End If
        ' The H/M texts pass through ConvNarrow before they reach the control. The TMF list from
        ' ComboItemSelecter is assigned without it.
        mctrlValue(IDX__HM).ComboValue = cls.ConvNarrow(strHM)
        'ONTコンボアイテム
        ReDim strHM(99)
        For idx1 = 0 To strHM.Length - 1
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strHM(idx1) = idx1.ToString & ":時間"

            Else
                strHM(idx1) = idx1.ToString & IIf(idx1 = 0 Or idx1 = 1, ":Hour", ":Hours")
            End If
        Next
        ' The default indexer of uEditIfControl selects which of the control's combo boxes gets
        ' the list. The same hour list goes to both the ON delay and the OFF delay.
        mctrlValue(IDX_ONT)(0) = cls.ConvNarrow(strHM)
        mctrlValue(IDX_OFT)(0) = cls.ConvNarrow(strHM)
        ' 60 entries, indices 0..59, for the minute combo of both delays.
        ReDim strHM(59)
        Array.Clear(strHM, 0, strHM.Length)
        For idx1 = 0 To strHM.Length - 1
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strHM(idx1) = idx1.ToString & ":分"
            Else
                strHM(idx1) = idx1.ToString & IIf(idx1 = 0 Or idx1 = 1, ":minute", ":minutes")
            End If
        Next
        mctrlValue(IDX_ONT)(1) = cls.ConvNarrow(strHM)
        mctrlValue(IDX_OFT)(1) = cls.ConvNarrow(strHM)

    End Sub

    ''' <summary>
    ''' Refreshes all controls from the parameter objects and resets the all-blind and all-select
    ''' buttons to unchecked, so ClsLimitParam and TimerNumber must be assigned first.
    ''' </summary>
    Public Sub InitDisplay()

        Call RefleshValue()    ' 表示更新

        'アイテムの全選択変更
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

    End Sub

#End Region


#Region "public関数"


    ''' <summary>
    ''' 全てにチェックをいれる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetSelectAll() As Integer

        ' Checks every item regardless of visibility or SelectEnabled, unlike the all-select
        ' handler, which skips hidden items and unchecks items that cannot be selected.
        For idx As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(idx).IsSelectChecked = True
        Next

    End Function

    ''' <summary>
    ''' 全てにチェックをいれる（一部を除いて）
    ''' </summary>
    ''' <param name="strNotUse"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer

        ' Items whose button caption is in strNotUse are unchecked and all others are checked; a
        ' Nothing list checks every item. Matching uses captions such as "tMF1", not command
        ' names.
        For idx As Integer = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(idx).IsSelectChecked = True
            ElseIf strNotUse.IndexOf(mctrlValue(idx).CaptionButton) < 0 Then
                mctrlValue(idx).IsSelectChecked = True
            Else
                mctrlValue(idx).IsSelectChecked = False
            End If
        Next

    End Function

    ''' <summary>
    ''' Setting the number rebuilds every per-timer string and relabels all seven controls and the
    ''' group box.
    ''' </summary>
    Public Property TimerNumber() As Integer
        Get
            Return mintTimerNo
        End Get
        Set(ByVal intValue As Integer)
            mintTimerNo = intValue

            ' Timer 1 has its own command set, in which " HM" and " TC" carry a leading space.
            ' Other timers append their number, e.g. timer 2 gives "TM2", "HM2", "TS2", "ON2",
            ' "OF2", "TC2", "TA2". For single-digit timers every command is three characters.
            If mintTimerNo = 1 Then
                mstrCommand = New String() {"TMF", " HM", "TSV", "ONT", "OFT", " TC", "TIA"}
            Else
                mstrCommand = New String() {"TM" & mintTimerNo.ToString, "HM" & mintTimerNo.ToString, "TS" & mintTimerNo.ToString, "ON" & mintTimerNo.ToString, "OF" & mintTimerNo.ToString, "TC" & mintTimerNo.ToString, "TA" & mintTimerNo.ToString}
            End If
            ' Captions always include the number, timer 1 too, e.g. "tMF1" and "RUN1".
            mstrCaption = New String() {"tMF" & mintTimerNo.ToString, "H/M" & mintTimerNo.ToString, "tSV" & mintTimerNo.ToString, "oNt" & mintTimerNo.ToString, "oFt" & mintTimerNo.ToString, "RUN" & mintTimerNo.ToString, "tIA" & mintTimerNo.ToString}

            mstrTitle = {{"タイマ" & mintTimerNo.ToString & " 機能設定", "タイマ" & mintTimerNo.ToString & " 単位設定", "タイマ" & mintTimerNo.ToString & " スタートＳＶ許容幅設定", "タイマ" & mintTimerNo.ToString & " ｏｎディレイタイマ", "タイマ" & mintTimerNo.ToString & " ｏｆｆディレイタイマ", "タイマ" & mintTimerNo.ToString & " 繰り返し回数設定", "タイマ" & mintTimerNo.ToString & " 残時間モニタ"}, _
                            {"Timer" & mintTimerNo.ToString & " function setting", "Timer" & mintTimerNo.ToString & " Unit setting", "Timer" & mintTimerNo.ToString & " Start SV permissible range setting", "Timer" & mintTimerNo.ToString & " ON delay timer", "Timer" & mintTimerNo.ToString & " OFF delay timer", "Timer" & mintTimerNo.ToString & " repeat count setting", "Timer" & mintTimerNo.ToString & " Remaining time monitor"}}

            Dim strTimerNo As String : strTimerNo = mintTimerNo.ToString
            Dim cls As New SystemDef.SystemDefWrap.cSystemDef
            ' gintOsLanguage is used directly as the row index into mstrTitle and mstrUnit, so
            ' these lookups need it to be 0 or 1.
            mctrlValue(0).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, IDX_TMF))
            mctrlValue(0).CaptionButton = mstrCaption(IDX_TMF)
            mctrlValue(0).IsUnit = mstrUnit(gintOsLanguage, IDX_TMF)

            mctrlValue(1).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, IDX__HM))
            mctrlValue(1).CaptionButton = mstrCaption(IDX__HM)
            mctrlValue(1).IsUnit = mstrUnit(gintOsLanguage, IDX__HM)

            mctrlValue(2).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, IDX_TVS))
            mctrlValue(2).CaptionButton = mstrCaption(IDX_TVS)
            mctrlValue(2).IsUnit = mstrUnit(gintOsLanguage, IDX_TVS)

            mctrlValue(3).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, IDX_ONT))
            mctrlValue(3).CaptionButton = mstrCaption(IDX_ONT)
            mctrlValue(3).IsUnit = mstrUnit(gintOsLanguage, IDX_ONT)

            mctrlValue(4).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, IDX_OFT))
            mctrlValue(4).CaptionButton = mstrCaption(IDX_OFT)
            mctrlValue(4).IsUnit = mstrUnit(gintOsLanguage, IDX_OFT)

            mctrlValue(5).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, IDX__TC))
            mctrlValue(5).CaptionButton = mstrCaption(IDX__TC)
            mctrlValue(5).IsUnit = mstrUnit(gintOsLanguage, IDX__TC)

            mctrlValue(6).CaptionTitle = cls.ConvNarrow(mstrTitle(gintOsLanguage, IDX_TAI))
            mctrlValue(6).CaptionButton = mstrCaption(IDX_TAI)
            mctrlValue(6).IsUnit = mstrUnit(gintOsLanguage, IDX_TAI)

            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                ' The SEt number is the timer number plus 13, formatted to two digits: timer 1
                ' gives "SEt14" and timer 3 gives "SEt16". The Load handler gives the same value
                ' to ctrlBlind.SetNo.
                grpBase.Text = cls.ConvNarrow("タイマ" & strTimerNo & "機能設定(SEt" & Format(mintTimerNo + IDX_EVT7, "00") & ")")
            Else
                grpBase.Text = cls.ConvNarrow("Timer" & strTimerNo & " function setting (SEt" & Format(mintTimerNo + IDX_EVT7, "00") & ")")
            End If


        End Set
    End Property
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Receives the main control that reports get and set errors for commands and whose
    ''' IsSendCommandIndex maps a command to its position in received data.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal ValCtrlMain As MainControl.uMainControl)
            mctrlMain = ValCtrlMain
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before the form is refreshed or shown, since RefleshValue, GetValue and
    ''' ParamReceivedComplete use it without a Nothing check.
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal ValClsLimitParam As cLimitParam200)
            mclsLimitParam = ValClsLimitParam
        End Set
    End Property

    ''' <summary>
    ''' Source of the work version that decides whether the program-mode TMF items are offered, and
    ''' of the option-flag change event.
    ''' </summary>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal ValTypeParam As cTypeParam200)
            mclsTypeParam = ValTypeParam
        End Set
    End Property

    ''' <summary>
    ''' Returns the form's own array, so callers share it with GetValue and the other lookups.
    ''' </summary>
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
    ''' Setting False puts every item's send status back to IDLE. In both cases only the blind and
    ''' function controls are enabled or disabled, and the group box is briefly disabled around the
    ''' change.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal blnValue As Boolean)
            grpBase.Enabled = False
            For idx As Integer = 0 To mctrlValue.Length - 1
                If blnValue = False Then
                    mctrlValue(idx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If
            Next
            ctrlBlind.Enabled = blnValue
            ctrlFunction.Enabled = blnValue
            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' Formats an item's current value as the five-character string sent to the device; an unknown
    ''' command gives IndexOf = -1 and an empty string. TSV is scaled to an integer by ValDP, e.g.
    ''' 2.5 with ValDP = 1 gives "00025". The delays pack both combos as 0HHMM, e.g. 1 and 30 give
    ''' "00130". The remaining-time item always sends "00000".
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim idx As Integer
            Dim strRet As String = String.Empty

            idx = Array.IndexOf(Of String)(mstrCommand, strCmd)
            Select Case idx
                Case IDX_TMF, IDX__HM
                    strRet = Format(mctrlValue(idx).IsComboValue, "00000")

                Case IDX_TVS
                    strRet = Format(CDbl(mctrlValue(idx).IsNumericValue) * Math.Pow(10, mclsLimitParam.ValDP), "00000")

                Case IDX_ONT, IDX_OFT
                    strRet = "0" & Format(mctrlValue(idx).IsComboValue(0), "00") & Format(mctrlValue(idx).IsComboValue(1), "00")

                Case IDX__TC
                    strRet = Format(mctrlValue(idx).IsNumericValue, "00000")

                Case IDX_TAI
                    strRet = "00000"
                Case Else
                    strRet = String.Empty
            End Select

            Return strRet
        End Get
    End Property

    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim idx As Integer

            ' An unknown command gives -1 here, and the mctrlValue lookup then throws, so callers
            ' must pass a command from CommandString. BlindState has the same precondition.
            idx = Array.IndexOf(Of String)(mstrCommand, strCmd)
            If mctrlValue(idx).IsSelectChecked Then
                ' A checked select box maps to STATE_SELECT_ON (1). In BlindState, a checked blind box maps to
                ' STATE_BLIND_OFF (0), so the two checkbox meanings are mapped in opposite ways.
                Return SystemDef.SystemDefWrap.cSystemDef.SELECT_STATE.STATE_SELECT_ON
            Else
                Return SystemDef.SystemDefWrap.cSystemDef.SELECT_STATE.STATE_SELECT_OFF
            End If
        End Get
    End Property

    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim idx As Integer

            idx = Array.IndexOf(Of String)(mstrCommand, strCmd)
            If mctrlValue(idx).IsBlindChecked Then
                Return SystemDef.SystemDefWrap.cSystemDef.BLIND_STATE.STATE_BLIND_OFF
            Else
                Return SystemDef.SystemDefWrap.cSystemDef.BLIND_STATE.STATE_BLIND_ON
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds one COMBO_INFO for each item except index 6, the remaining-time monitor, and copies
    ''' each item's four combo lists, selected indices, numeric value and limits straight from its
    ''' control. idxR counts the filled entries separately from the item index.
    ''' </summary>
    Public ReadOnly Property ComboInfo() As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO()
        Get
            Dim idxC As Integer
            Dim idxR As Integer
            Dim info() As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO

            ReDim info(mstrCommand.Length - 1)
            idxR = 0
            For idx As Integer = 0 To info.Length - 1
                If idx <> 6 Then
                    info(idxR).strCommand = mstrCommand(idx)
                    info(idxR).strCaption = mstrCaption(idx)
                    info(idxR).intComboCount = mctrlValue(idx).ComboCount
                    info(idxR).strItems1 = mctrlValue(idx)(0)
                    info(idxR).strItems2 = mctrlValue(idx)(1)
                    info(idxR).strItems3 = mctrlValue(idx)(2)
                    info(idxR).strItems4 = mctrlValue(idx)(3)
                    ReDim info(idxR).intSelectedIndex(3)
                    For idxC = 0 To 3
                        info(idxR).intSelectedIndex(idxC) = mctrlValue(idx).IsComboSelectedIndex(idxC)
                    Next
                    info(idxR).decNUDValue = mctrlValue(idx).IsNumericValue
                    info(idxR).nudLimit = mctrlValue(idx).LimitParam
                    idxR += 1
                End If
            Next
            ' With seven commands and one skipped, idxR is 6 here, so the array shrinks from seven
            ' slots to six.
            ReDim Preserve info(idxR - 1)

            Return info
        End Get
    End Property

    Public ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            Return mctrlValue
        End Get
    End Property
#End Region

#Region "イベント"

    ''' <summary>
    ''' Keeps the item send states and the blind and function controls in step with the form's own
    ''' Enabled state.
    ''' </summary>
    Private Sub fWnd200SEt14_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ControlEnabled = Enabled
    End Sub

    Private Sub fWnd200SEt14_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fWnd200SEt14_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Uses the group box text from the TimerNumber setter, so the timer number must be set before
    ''' the form loads.
    ''' </summary>
    Private Sub fWnd200SEt14_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = grpBase.Text

        ctrlBlind.SetNo = Format(mintTimerNo + IDX_EVT7, "00")
    End Sub

    Private Sub fWnd200SEt14_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Any size change puts the form back into the maximized state.
    ''' </summary>
    Private Sub fWnd200SEt14_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Each time the form becomes visible, its controls are reloaded from mclsLimitParam.
    ''' </summary>
    Private Sub fWnd200SEt14_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If CType(sender, fWnd200SEt14).Visible = True Then
            RefleshValue()
        End If
    End Sub

    ''' <summary>
    '''  Blindスイッチが変化した場合
    ''' </summary>
    ''' <param name="blnChecked"></param>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click

        ' Only items that are visible and have an enabled select box follow the all-blind switch;
        ' the others keep their blind state. The set-level blind box follows in every case.
        For Intidx As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(Intidx).ControlVisible AndAlso mctrlValue(Intidx).SelectEnabled Then
                mctrlValue(Intidx).IsBlindChecked = blnChecked
            End If
        Next
        ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    ''' <summary>
    ''' Allスイッチでの変更
    ''' </summary>
    ''' <param name="blnChecked"></param>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click

        If mctrlValue Is Nothing Then
            '何もしない
        Else
            ' Visible items follow the switch when they can be selected and are forced unchecked
            ' otherwise; hidden items are left as they are.
            For Intidx As Integer = 0 To mctrlValue.Length - 1
                If mctrlValue(Intidx).ControlVisible Then
                    If mctrlValue(Intidx).SelectEnabled Then
                        mctrlValue(Intidx).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(Intidx).IsSelectChecked = False
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' MainControlで送信したコマンドがエラーになった場合
    ''' </summary>
    ''' <param name="strCommand"></param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError

        Dim intIndex As Integer

        ' Commands that belong to other screens give -1 and are ignored.
        intIndex = Array.IndexOf(Of String)(mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG

        End If

    End Sub

    ''' <summary>
    ''' MainControlで送信完了した場合
    ''' </summary>
    ''' <param name="strCommand"></param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError

        Dim intIndex As Integer

        intIndex = Array.IndexOf(Of String)(mstrCommand, strCommand)
        If intIndex >= 0 Then
            ' This marks the item as failed to set. Commands not on this screen are ignored.
            mctrlValue(intIndex).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG

        End If

    End Sub

    ''' <summary>
    ''' データを受信した
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <param name="intBlind"></param>
    ''' <param name="intExec"></param>
    ''' <remarks></remarks>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        ' Reads back only the items whose select box is checked. IsSendCommandIndex gives each
        ' command's position in the parallel arrays strData, intBlind and intExec. The value goes
        ' into mclsLimitParam, the blind box follows intBlind, and the select box becomes the
        ' inverse of ConvBoolean(intExec). Any parse or index failure skips the remaining items
        ' and shows one message box.
        Dim cls As New SystemDef.SystemDefWrap.cSystemDef
        Dim idx As Integer
        ' Zero-based slot of this timer in the per-timer arrays of mclsLimitParam.
        Dim idxTMx As Integer = mintTimerNo - 1
        Dim strTestData As String
        Dim strMsg As String
        Dim strCaption As String
        Dim ex As Exception

        Try
            If mctrlValue(IDX_TMF).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TMF))
                ' Parsing and converting back to text drops leading zeros, e.g. "00003" is stored
                ' as "3".
                mclsLimitParam.IdxTMx(idxTMx) = Integer.Parse(strData(idx)).ToString
                mctrlValue(IDX_TMF).IsBlindChecked = cls.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_TMF).IsSelectChecked = Not cls.ConvBoolean(intExec(idx))
            End If

            If mctrlValue(IDX__HM).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__HM))
                mclsLimitParam.IdxHMx(idxTMx) = Integer.Parse(strData(idx)).ToString
                mctrlValue(IDX__HM).IsBlindChecked = cls.ConvBoolean(intBlind(idx))
                mctrlValue(IDX__HM).IsSelectChecked = Not cls.ConvBoolean(intExec(idx))
            End If

            If mctrlValue(IDX_TVS).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TVS))
                ' The reverse of GetValue's scaling: "00025" with ValDP = 1 is stored as 2.5.
                mclsLimitParam.ValTSx(idxTMx) = Decimal.Parse(strData(idx)) * Math.Pow(10, -mclsLimitParam.ValDP)
                mctrlValue(IDX_TVS).IsBlindChecked = cls.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_TVS).IsSelectChecked = Not cls.ConvBoolean(intExec(idx))
            End If

            If mctrlValue(IDX_ONT).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ONT))
                ' The raw value is re-padded to four digits and split into two two-digit fields.
                ' For example, "00130" becomes "0130", giving 1 and 30: hours and minutes or
                ' minutes and seconds, depending on H/M.
                strTestData = Format(CInt(strData(idx)), "0000")
                mclsLimitParam.IdxONx(idxTMx, 0) = Integer.Parse(strTestData.Substring(0, 2)).ToString
                mclsLimitParam.IdxONx(idxTMx, 1) = Integer.Parse(strTestData.Substring(2, 2)).ToString
                mctrlValue(IDX_ONT).IsBlindChecked = cls.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_ONT).IsSelectChecked = Not cls.ConvBoolean(intExec(idx))
            End If

            If mctrlValue(IDX_OFT).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_OFT))
                strTestData = Format(CInt(strData(idx)), "0000")
                mclsLimitParam.IdxOFx(idxTMx, 0) = Integer.Parse(strTestData.Substring(0, 2)).ToString
                mclsLimitParam.IdxOFx(idxTMx, 1) = Integer.Parse(strTestData.Substring(2, 2)).ToString
                mctrlValue(IDX_OFT).IsBlindChecked = cls.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_OFT).IsSelectChecked = Not cls.ConvBoolean(intExec(idx))
            End If

            If mctrlValue(IDX__TC).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__TC))
                mclsLimitParam.ValTCx(idxTMx) = Decimal.Parse(strData(idx))
                mctrlValue(IDX__TC).IsBlindChecked = cls.ConvBoolean(intBlind(idx))
                mctrlValue(IDX__TC).IsSelectChecked = Not cls.ConvBoolean(intExec(idx))
            End If

            If mctrlValue(IDX_TAI).IsSelectChecked Then
                idx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TAI))
                ' The remaining time is built from characters 1-2 and 3-4 of the raw string joined
                ' by a colon, e.g. "01230" becomes "12:30". The string needs at least five
                ' characters.
                mclsLimitParam.ValTAx(idxTMx) = strData(idx).Substring(1, 2) & ":" & strData(idx).Substring(3, 2)
                mctrlValue(IDX_TAI).IsBlindChecked = cls.ConvBoolean(intBlind(idx))
                mctrlValue(IDX_TAI).IsSelectChecked = Not cls.ConvBoolean(intExec(idx))
            End If

            ' The set-level blind state comes under a three-digit command equal to the timer
            ' number plus 13, e.g. "014" for timer 1.
            idx = mctrlMain.IsSendCommandIndex(Format(mintTimerNo + IDX_EVT7, "000"))
            ctrlBlind.IsBlindChecked = cls.ConvBoolean(intBlind(idx))
        Catch ex
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf & "表示の更新ができません。" & vbCrLf & ex.Message & vbCrLf & Me.Name
                strCaption = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & "Unable to update display." & vbCrLf & ex.Message & vbCrLf & Me.Name
                strCaption = "Display update error"
            End If
            MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the ON and OFF delay combo lists when this timer's H/M unit changes and keeps each
    ''' selected value where it still exists. Value 1 gives hours 0..99 and minutes 0..59; value 2
    ''' gives minutes 0..99 and seconds 0..59. A call for another timer, or with the unit already
    ''' current, makes no change.
    ''' </summary>
    Private Sub ValH_MChanged(ByVal intTimerNo As Integer, ByVal intValH_M As Integer)

        Dim old_MaxVal() As Integer
        Dim old_TimeUnit() As Integer
        Dim strTimeUnit() As String
        Dim strItem() As String
        Dim timeUnitType As TIME_UNIT_TYPE

        If mintTimerNo = intTimerNo Then
            Select Case intValH_M
                Case 1
                    timeUnitType = TIME_UNIT_TYPE.Hour_Minut
                Case 2
                    timeUnitType = TIME_UNIT_TYPE.Minut_Second
            End Select

            If mtimeUnitType = timeUnitType Then Exit Sub

            mtimeUnitType = timeUnitType

            ReDim strTimeUnit(1)
            ' Upper bound per combo: combo 0 runs to 99 and combo 1 to 59 for either unit.
            old_MaxVal = {99, 59}
            Select Case intValH_M
                Case 1
                    ' Any nonzero language value picks the English suffixes, as in GetTMFItemText.
                    ' For English they are replaced below, item by item, with singular or plural
                    ' forms.
                    strTimeUnit = IIf(gintOsLanguage, New String() {":Hour", ":Minute"}, New String() {":時間", ":分"})
                Case 2
                    strTimeUnit = IIf(gintOsLanguage, New String() {":Minute", ":Second"}, New String() {":分", ":秒"})
            End Select


            ReDim old_TimeUnit(1)   '現在のONディレイタイマの単位
            For idx As Integer = 0 To strTimeUnit.Length - 1

                ' The old value is saved before the list is replaced, and a negative value
                ' (nothing selected) is treated as 0.
                old_TimeUnit(idx) = mctrlValue(IDX_ONT).IsComboValue(idx)       '値
                If old_TimeUnit(idx) < 0 Then old_TimeUnit(idx) = 0
                ReDim strItem(old_MaxVal(idx))
                For idxU As Integer = 0 To strItem.Length - 1
                    If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                        strItem(idxU) = idxU.ToString & strTimeUnit(idx)
                    Else
                        Select Case intValH_M
                            Case 1
                                strTimeUnit(0) = IIf(idxU = 0 Or idxU = 1, ":Hour", ":Hours")           '時間
                                strTimeUnit(1) = IIf(idxU = 0 Or idxU = 1, ":Minute", ":Minutes")
                            Case 2
                                strTimeUnit(0) = IIf(idxU = 0 Or idxU = 1, ":Minute", ":Minutes")       '分
                                strTimeUnit(1) = IIf(idxU = 0 Or idxU = 1, ":Second", ":Seconds")
                        End Select
                        strItem(idxU) = idxU.ToString & strTimeUnit(idx)
                    End If
                Next
                mctrlValue(IDX_ONT)(idx) = strItem
                ' Puts the saved value back into the new list; if no item is selected afterwards,
                ' the first item is selected.
                mctrlValue(IDX_ONT).IsComboValue(idx) = old_TimeUnit(idx)
                If mctrlValue(IDX_ONT).IsComboSelectedIndex(idx) < 0 Then mctrlValue(IDX_ONT).IsComboSelectedIndex(idx) = 0

                ' The OFF delay combo goes through the same save, rebuild and restore steps, with
                ' the same suffixes.
                old_TimeUnit(idx) = mctrlValue(IDX_OFT).IsComboValue(idx)       '値
                If old_TimeUnit(idx) < 0 Then old_TimeUnit(idx) = 0
                ReDim strItem(old_MaxVal(idx))
                For idxU As Integer = 0 To strItem.Length - 1
                    If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                        strItem(idxU) = idxU.ToString & strTimeUnit(idx)
                    Else
                        Select Case intValH_M
                            Case 1
                                strTimeUnit(0) = IIf(idxU = 0 Or idxU = 1, ":Hour", ":Hours")           '時間
                                strTimeUnit(1) = IIf(idxU = 0 Or idxU = 1, ":Minute", ":Minutes")
                            Case 2
                                strTimeUnit(0) = IIf(idxU = 0 Or idxU = 1, ":Minute", ":Minutes")       '分
                                strTimeUnit(1) = IIf(idxU = 0 Or idxU = 1, ":Second", ":Seconds")
                        End Select
                        strItem(idxU) = idxU.ToString & strTimeUnit(idx)
                    End If
                Next
                mctrlValue(IDX_OFT)(idx) = strItem
                mctrlValue(IDX_OFT).IsComboValue(idx) = old_TimeUnit(idx)
                If mctrlValue(IDX_OFT).IsComboSelectedIndex(idx) < 0 Then mctrlValue(IDX_OFT).IsComboSelectedIndex(idx) = 0

            Next

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the TMF items from the current option flags and work version. The combo is
    ''' reassigned only when the list of texts differs from the one it already holds.
    ''' </summary>
    Private Sub ChangeComboBoxItem(ByVal intCpType As cLimitParam200.CP_TYPE)
        Dim lstItems As New List(Of String)
        Dim clsTmfSelecter As New ComboItemSelecter
        lstItems.AddRange(clsTmfSelecter.GetTMFItemText(gintOsLanguage, mblnDI, mblnOUT, mclsTypeParam.WorkVerType, mclsLimitParam.ValTypeCP))

        If SystemDef.SystemDefWrap.cSystemDef.ArrayEquals(Of String)(mctrlValue(IDX_TMF).ComboValue, lstItems.ToArray) = False Then
            mctrlValue(IDX_TMF).ComboValue = lstItems.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Stores the edited combo value of the sender in mclsLimitParam for this timer, then refreshes
    ''' all controls. IsContorlNo turns the sender's name into an item index. Items with no combo,
    ''' such as TSV and the repeat count, only trigger the refresh, and nothing is stored when no
    ''' limit-parameter object is assigned.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        If mblnRefleshFlg Then Exit Sub

        Dim consFunc As New SystemDef.SystemDefWrap.cSystemDef
        Dim strName As String
        Dim intIdxTMx As Integer
        Dim intIndex As Integer

        strName = CType(sender, uEditIfControl).Name
        intIdxTMx = mintTimerNo - 1
        If mclsLimitParam Is Nothing = False Then
            intIndex = consFunc.IsContorlNo(strName)
            Select Case intIndex
                Case IDX_STEPSV
                Case IDX_TMF
                    mclsLimitParam.IdxTMx(intIdxTMx) = mctrlValue(IDX_TMF).IsComboValueString
                Case IDX__HM
                    mclsLimitParam.IdxHMx(intIdxTMx) = mctrlValue(IDX__HM).IsComboValueString
                Case IDX_TVS
                Case IDX_ONT
                    mclsLimitParam.IdxONx(intIdxTMx, 0) = mctrlValue(IDX_ONT).IsComboValueString(0)
                    mclsLimitParam.IdxONx(intIdxTMx, 1) = mctrlValue(IDX_ONT).IsComboValueString(1)
                Case IDX_OFT
                    mclsLimitParam.IdxOFx(intIdxTMx, 0) = mctrlValue(IDX_OFT).IsComboValueString(0)
                    mclsLimitParam.IdxOFx(intIdxTMx, 1) = mctrlValue(IDX_OFT).IsComboValueString(1)
                Case IDX__TC
            End Select
        End If
        RefleshValue()
    End Sub

    ''' <summary>
    ''' Same pattern for numeric edits: only TSV and the repeat count are stored, as decimals in
    ''' display units, before the refresh.
    ''' </summary>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)

        If mblnRefleshFlg Then Exit Sub

        Dim cls As New SystemDef.SystemDefWrap.cSystemDef
        Dim strName As String
        Dim intIdxTMx As Integer
        Dim intIndex As Integer

        strName = CType(sender, uEditIfControl).Name
        intIdxTMx = mintTimerNo - 1
        If mclsLimitParam Is Nothing = False Then
            intIndex = cls.IsContorlNo(strName)
            Select Case intIndex
                Case IDX_STEPSV
                Case IDX_TMF
                Case IDX__HM
                Case IDX_TVS
                    mclsLimitParam.ValTSx(intIdxTMx) = mctrlValue(IDX_TVS).IsNumericValue
                Case IDX_ONT, IDX_OFT

                Case IDX__TC
                    mclsLimitParam.ValTCx(intIdxTMx) = mctrlValue(IDX__TC).IsNumericValue
            End Select
        End If

        RefleshValue()

    End Sub

    ''' <summary>
    ''' Opens help at a page and scroll position derived from the last two characters of the control
    ''' name, e.g. ctrlValue03 gives 3. Controls 0 and 1 use page 61, controls 2 to 5 use page 62
    ''' and control 6 uses page 63. Controls 1, 3, 4 and 5 scroll to 500 and the others to 0. The
    ''' dialog is hidden before these are set and shown again after.
    ''' </summary>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strCtrlName As String
        Dim intCtrlNo As Integer
        Dim intPage As Integer
        Dim intScrbarPoint As Integer

        strCtrlName = CType(sender, uEditIfControl).Name
        intCtrlNo = CInt(strCtrlName.Substring(strCtrlName.Length - 2, 2))
        intPage = 61
        intScrbarPoint = 0
        If intCtrlNo = 1 Then intScrbarPoint = 500
        If intCtrlNo = 3 Then intScrbarPoint = 500
        If intCtrlNo = 4 Then intScrbarPoint = 500
        If intCtrlNo = 5 Then intScrbarPoint = 500

        If intCtrlNo >= 2 And intCtrlNo <= 5 Then intPage += 1

        If intCtrlNo = 6 Then intPage += 2

        gdlgHelp.Hide()
        gdlgHelp.PageNo = intPage
        gdlgHelp.ScrollPoint = intScrbarPoint
        gdlgHelp.Show()


    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' A click on any item moves the focus to the panel that holds the items.
        pnlEditIf.Focus()

    End Sub

    ''' <summary>
    ''' Keeps the flag arrays passed in, not copies. The refresh then rebuilds the TMF list from
    ''' them through ChangeComboBoxItem.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_OutAndOpt(ByRef blnOut() As Boolean, ByRef blnCT() As Boolean, ByRef blnDI() As Boolean) Handles mclsTypeParam.OnValChanged_OutAndOpt

        Dim cls As New SystemDef.SystemDefWrap.cSystemDef

        'DI,OUTのコンボアイテム
        mblnDI = blnDI
        mblnOUT = blnOut
        Call RefleshValue()

    End Sub

    ''' <summary>
    ''' キーロックの状態が変更された
    ''' </summary>
    ''' <param name="intKeyLoc"></param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged

        ' With KEY_ON, every item's KeyLockEnabled becomes False; any other state sets it True.
        ' The function control gets the same Boolean, while the blind control gets the raw lock
        ' value.
        For idxValue As Integer = 0 To mctrlValue.Length - 1
            Select Case intKeyLoc
                Case SystemDef.SystemDefWrap.cSystemDef.KEYLOCK.KEY_ON
                    mctrlValue(idxValue).KeyLockEnabled = False
                Case Else
                    mctrlValue(idxValue).KeyLockEnabled = True
            End Select
        Next
        Dim blnValue As Boolean
        blnValue = IIf(intKeyLoc = SystemDef.SystemDefWrap.cSystemDef.KEYLOCK.KEY_ON, False, True)
        ctrlFunction.KeyLoc = blnValue

        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    ''' <summary>
    ''' MenuItemのCheckedの状態が変わった場合
    ''' </summary>
    ''' <param name="strCaption"></param>
    ''' <param name="blnChecked"></param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged

        Dim Index As Integer

        ' Menu entries are matched by caption, e.g. "oNt1". After the item is shown or hidden,
        ' mMain.EditIfVisebled gets the whole control array.
        Index = Array.IndexOf(Of String)(mstrCaption, strCaption)
        If Index >= 0 Then
            mctrlValue(Index).ControlVisible = blnChecked
            Call mMain.EditIfVisebled(mctrlValue)

        End If
    End Sub
    ''' <summary>
    ''' 上位のメニュー選択状態が変更された
    ''' </summary>
    ''' <param name="strCaption"></param>
    ''' <param name="blnChecked"></param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        ' Only the all-select notice for this set number, e.g. "14" for timer 1, updates the
        ' all-select button.
        If strCaption = CStr(ctrlBlind.SetNo) Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

    ''' <summary>
    ''' 各設定値の更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefleshValue()

        ' Copies this timer's values from mclsLimitParam into the seven controls. The flag is
        ' raised first so that the handlers ignore the change events fired by these assignments.
        mblnRefleshFlg = True
        ' 再描画中は書き換えチェックをおこなわないフラグをＯＮ

        Dim cls As New SystemDef.SystemDefWrap.cSystemDef
        Dim idxTMx As Integer = mintTimerNo - 1
        Dim dicParam As Hashtable
        Dim intCF As Integer
        Dim idx As Integer
        Dim item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO

        ' Limit message state is cleared for every control here and set again once all values are
        ' loaded.
        cls.SetLimitMessageState(CType(mctrlValue, Object()), SystemDef.SystemDefWrap.cSystemDef.LIMIT_MODE.LIMIT_CLEAR)

        ' Table keyed by command string; items whose command is not in it keep what they already
        ' show.
        dicParam = mclsLimitParam.GetSEt1xTImerxParam(idxTMx)

        ' intCF picks the TSV unit label: the CF value for a TC input type, otherwise CF_WIDE.
        intCF = IIf(mclsLimitParam.IsInpType(SystemDef.SystemDefWrap.cSystemDef.SPAN_STEP.All_Range) = SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, mclsLimitParam.ValCF, SystemDef.SystemDefWrap.cSystemDef.CF_WIDE)

        '型式による選択コンボアイテムの変更
        Call ChangeComboBoxItem(mclsLimitParam.ValTypeCP)

        For idx = 0 To mstrCommand.Length - 1
            If dicParam.Contains(mstrCommand(idx)) Then
                item = CType(dicParam.Item(mstrCommand(idx)), SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO)
                Select Case idx
                    Case IDX_TMF
                        ' propertyにはCPUの値以外表示を許さない
                        mctrlValue(IDX_TMF).IsComboValueString(0) = item.EditValue.strIdx(0)
                        ' mclsLimitParam takes whatever the combo reports after the assignment, so
                        ' the two stay in step.
                        mclsLimitParam.IdxTMx(idxTMx) = mctrlValue(IDX_TMF).IsComboValueString(0)
                    Case IDX__HM
                        ' The unit change runs before the H/M value is shown, so the delay lists
                        ' are rebuilt first. The ON and OFF items come later in this loop (indices
                        ' 3 and 4) and are set against the new lists.
                        Call ValH_MChanged(mintTimerNo, CInt(item.EditValue.strIdx(0)))
                        mctrlValue(IDX__HM).IsComboValueString(0) = item.EditValue.strIdx(0)
                    Case IDX_TVS
                        ' LimitParam is assigned before IsNumericValue, here and for the repeat
                        ' count.
                        mctrlValue(IDX_TVS).LimitParam = item.LimitParam

                        mctrlValue(IDX_TVS).IsNumericValue = item.EditValue.decParam

                        mctrlValue(IDX_TVS).IsUnit = mMemo.gstrUnitCFD(intCF)       ' 摂氏、華氏
                    Case IDX_ONT
                        mctrlValue(IDX_ONT).IsComboValueString(0) = item.EditValue.strIdx(0)
                        mctrlValue(IDX_ONT).IsComboValueString(1) = item.EditValue.strIdx(1)

                    Case IDX_OFT
                        mctrlValue(IDX_OFT).IsComboValueString(0) = item.EditValue.strIdx(0)
                        mctrlValue(IDX_OFT).IsComboValueString(1) = item.EditValue.strIdx(1)
                    Case IDX__TC
                        mctrlValue(IDX__TC).LimitParam = item.LimitParam

                        mctrlValue(IDX__TC).IsNumericValue = item.EditValue.decParam

                        mctrlValue(IDX__TC).IsUnit = mstrUnit(gintOsLanguage, IDX__TC)

                    Case IDX_TAI
                        ' The remaining-time monitor is display-only and shows the parameter
                        ' string as it is.
                        mctrlValue(IDX_TAI).IsLabelValue = item.EditValue.strParam

                End Select
            End If
        Next

        mblnRefleshFlg = False
        ' 再描画中は書き換えチェックをおこなわないフラグをＯFF

        cls.SetLimitMessageState(CType(mctrlValue, Object()), SystemDef.SystemDefWrap.cSystemDef.LIMIT_MODE.LIMIT_SET)


    End Sub

    ''' <summary>
    ''' チェック状態を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSelected() As Boolean()

        ' One select state per control in item order, matching the order of CommandString.
        Dim lst As New List(Of Boolean)

        For idx As Integer = 0 To mctrlValue.Length - 1
            lst.Add(mctrlValue(idx).IsSelectChecked)
        Next

        Return lst.ToArray

    End Function

#End Region

End Class
