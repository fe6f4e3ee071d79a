' Drives a serial instrument through ctrlRs232c by using mintMainStatus as a state machine. The
' public entry points (CheckCommunication, GetParam and the PoolingEnabled setter) only act when
' the state is Idle. Each one sets a busy state, sends one request and returns 1 once that request
' has gone out. DoKicker dispatches on mintMainStatus to the step routine for the current state.
' Each step stores its own retry overload in mdelRetry so a failed send can be queued again with
' BeginInvoke, until mintRetryCount passes ComSettings.intMaxRetry. Polling walks a fixed list of
' read commands, counted by mintDoPooling.
Imports SystemDef.SystemDefWrap.CommConst
Imports SystemDef.SystemDefWrap.FunctionCommand
Imports SystemDef.SystemDefWrap.LogData
Imports System.ComponentModel
Partial Public Class uMainControl
    Inherits UserControl

#Region "定数"
    Public Event OnStatusChangedMessage As OnStatusChangedMessageEventHandler
    Public Event OnProgresStatusChanged As OnProgresStatusChangedEventHandler
    Public Event OnSetParamError As OnSetParamErrorEventHandler
    Public Event OnGetParamError As OnGetParamErrorEventHandler
    Public Event OnSetBankError As OnSetBankErrorEventHandler
    Public Event OnGetBankError As OnGetBankErrorEventHandler
    Public Event OnGetBankComplete As OnGetBankCompleteEventHandler
    Public Event OnSetBankComplete As OnSetBankCompleteEventHandler
    Public Event OnStepDataReadComplete As OnStepDataReadCompleteEventHandler
    Public Event OnSendErrorMessage As OnSendErrorMessageEventHandler
    Public Event OnTrendError As OnTrendErrorEventHandler
    Public Event OnGetTrendInfo As OnGetTrendInfoEventHandler
    Public Event OnGetTrendInfoError As OnGetTrendInfoErrorEventHandler
    Public Event OnInitWorkComplete As OnInitWorkCompleteEventHandler
    Public Event OnBackupComplete As OnBackupCompleteEventHandler
    Public Event OnInitializeComplete As OnInitializeCompleteEventHandler
    Public Event OnAtCommandComplete As OnAtCommandCompleteEventHandler
    Public Event OnAutoTuneExecute As OnAutoTuneExecuteEventHandler

    ''' <summary>
    ''' Eight bank-select strings, one per bank 0 to 7, so an index picks the bank. This matches the
    ''' 0 to 7 second dimension of mstrBankRes.
    ''' </summary>
    Private BANK_SELECT_CMD_LIST() As String = {"00000", "00001", "00002", "00003", "00004", "00005", "00006", "00007"}
    ''' <summary>
    ''' Sixteen entries, the same count as the first dimension of mstrBankRes and as mstrBankParam
    ''' (indices 0 to 15). SET20CMD_LIST below has sixteen entries as well.
    ''' </summary>
    Private SET19CMD_LIST() As String = {"PR1", "PR2", "PR3", "PR4", "PR5", "PR6", "PR7", "PR8", "PR9", "PRA", "PRB", "PRC", "PRD", "PRE", "PRF", "PRG"}
    Private SET20CMD_LIST() As String = {"B01", "B02", "B03", "B04", "B05", "B06", "B07", "B08", "B09", "B10", "B11", "B12", "B13", "B14", "B15", "B16"}
    Private STEP_SBx_LIST() As String = {"SB1", "SB2", "SB3", "SB4", "SB5", "SB6", "SB7", "SB8"}
    Private STEP_SSX_LIST() As String = {"SS1", "SS2", "SS3", "SS4", "SS5", "SS6", "SS7", "SS8"}
    ''' <summary>
    ''' Row 0 holds the Japanese texts and row 1 the English texts of the same ten NAK errors in the
    ''' same order, so one column gives one error in either language.
    ''' </summary>
    Public NAK_ERR_MSG(,) As String = {{"「ﾒﾓﾘまたはA/Dが異常」", "「数値ﾃﾞｰﾀが異常」", "「変更禁止の異常」", "「文字入力の異常」", "「ﾌｫｰﾏｯﾄの異常」", "「BCCの異常」", "「ｵｰﾊﾞｰﾗﾝの異常」", _
                      "「ﾌﾚｰﾐﾝｸﾞの異常」", "「ﾊﾟﾘﾃｨの異常」", "「AT中のPV異常、またはAT3時間経過異常」"}, _
                      {"[memory error or A/D conversion error.]", "[Numerical data error.]", "[The change of requested items is disabled or there are no items to be read.]", "[Numerical data have an abnormal code.]", "[Format error.]", "[BCC error.]", "[Overrun error.]", _
                      "[Framing error.]", "[Parity error.]", "[A PV error occurred during AT. Or AT will not end 3 hours later.]"}}

#End Region

#Region "メンバ変数"
    Private mstrCAT As String
    ''' <summary>
    ''' Same default as GetParam's optional password, which overwrites this value on every GetParam
    ''' call.
    ''' </summary>
    Private mstrPassword As String = "0000"

    ''' <summary>
    ''' Write-only; InitControl defaults it to Ver3_xxUpper. GetParam compares it with Ver3_xxUpper
    ''' to choose between a BKH read and a fixed bank value with a status check.
    ''' </summary>
    Public WriteOnly Property VerType() As SystemDef.SystemDefWrap.cSystemDef.WORK_VER
        Set(ByVal value As SystemDef.SystemDefWrap.cSystemDef.WORK_VER)
            mintVerType = value
        End Set
    End Property
#End Region

    Public Sub New()
        InitializeComponent()
        InitControl()
    End Sub

    ''' <summary>
    ''' Puts the control in Idle with all step counters at zero, so the first public call passes the
    ''' Idle checks and starts each sequence from its first step.
    ''' </summary>
    Private Sub InitControl()
        mintMainStatus = MAIN_STATE.Idle
        mintDoPooling = 0
        mintLoopCount = 0
        mintRetryCount = 0
        mintCmdIdx = 0
        mstrVersion = String.Empty
        mstrCurrentBankNo = String.Empty
        mintTrendInit = 0
        mintSetMdSkip = 0
        mintVerType = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper
    End Sub

#Region "プロパティ"

    '通信処理可否
    Public Property CtrlEnabled As Boolean
        Set(value As Boolean)
            ' The flag is written, pushed to the port control and then read back. If the port
            ' control refuses to enable, mblnCtrlEnabled ends up False and not the requested True.
            mblnCtrlEnabled = value
            ctrlRs232c.CtrlEnabled = mblnCtrlEnabled
            mblnCtrlEnabled = ctrlRs232c.CtrlEnabled
        End Set
        Get
            ' True only when both this flag and the port control report enabled. Callers such as
            ' GetParam can therefore set True and read it back to learn whether the port really
            ' opened.
            If mblnCtrlEnabled = True Then
                If ctrlRs232c.CtrlEnabled = True Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property
    '通信設定
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ComSettings As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS
        Get
            ' Passes straight through to ctrlRs232c. It is hidden from the property grid and from
            ' designer serialization, so settings must be assigned in code at run time.
            Dim result As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS
            result = ctrlRs232c.ComSettings
            Return result
        End Get
        Set(value As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS)
            ctrlRs232c.ComSettings = value
        End Set
    End Property

    '機種
    Public Property WorkType As SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE
        Get
            Return mintWorkType
        End Get
        Set(value As SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE)
            mintWorkType = value
        End Set
    End Property

    '機種3タイプ
    Public Property SubWorkType As SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE
        Get
            Return mintSubWorkType
        End Get
        Set(value As SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE)
            mintSubWorkType = value
        End Set
    End Property

    'PV1_E1 ADDRESS取得
    Public ReadOnly Property ADDR As Integer
        Get
            ' The instrument address from the current ComSettings. Every request sent from this
            ' file uses it.
            Return ctrlRs232c.ComSettings.intAddr
        End Get
    End Property

    Private mblnBankRW As Boolean = False
    'バンク　read/write
    Public Property BankReadWrite As Boolean
        Get
            Return mblnBankRW
        End Get
        Set(value As Boolean)
            mblnBankRW = value
        End Set
    End Property

    Private mblnUseLDW As Boolean = True
    '国番毎の参照要求項目選択
    Public Property UseLDW As Boolean
        Get
            Return mblnUseLDW
        End Get
        Set(value As Boolean)
            mblnUseLDW = value
        End Set
    End Property

    Private mintSet20ReadCount As Integer = 0
    Private mstrSEt20ModOFFCmdList As New List(Of String)
    ''' <summary>
    ''' Bank results indexed by the sixteen bank items (0 to 15) and the eight banks (0 to 7).
    ''' </summary>
    Private mstrBankRes(15, 7) As String
    Private mstrBankParam(15) As String
    Private mintbANKHVal As Integer = 0

    '送信項目リスト取得、設定
    Public Property SendCommand As String()
        Get
            Return mstrSndCmd
        End Get
        Set(ByVal value As String())
            ' A Nothing value is ignored and the previous list is kept. Otherwise the items are
            ' copied into a new array, so later edits to the caller's array do not change the
            ' list. This list must be set before GetParam, which sizes its result arrays from
            ' mstrSndCmd.Length.
            If value IsNot Nothing Then
                ReDim mstrSndCmd(value.Length - 1)
                Array.Copy(value, mstrSndCmd, value.Length)
            End If
        End Set
    End Property
    '送信項目名取得、設定
    Public Property SendCaption As String()
        Get
            ' Returns the internal array itself, not a copy.
            Return mstrSndCaption
        End Get
        Set(ByVal value As String())
            If value IsNot Nothing Then
                ReDim mstrSndCaption(value.Length - 1)
                Array.Copy(value, mstrSndCaption, value.Length)
            End If
        End Set
    End Property

    'OS言語取得、設定
    Public Property OsLanguage As SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE
        Get
            Return mintOsLanguage
        End Get
        Set(ByVal value As SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE)
            mintOsLanguage = value
            ctrlRs232c.OsLanguage = value
        End Set
    End Property
    '送信コマンドリスト検索
    Public Function IsSendCommandIndex(ByVal strCommand As String) As Integer
        ' Returns the zero-based position of the command in the send list, or -1 when it is not
        ' found.
        Return Array.IndexOf(mstrSndCmd, strCommand)
    End Function
    '送信項目名リスト検索
    Public Function IsSndCaptionIndex(ByVal strData As String) As Integer
        ' Returns the position of the caption in the caption list, or -1 when it is absent.
        Return Array.IndexOf(mstrSndCaption, strData)
    End Function

    '状態取得ポーリングタイマー
    Public Property PoolingInterval As Integer
        Get
            ' Interval of the Windows Forms timer, in milliseconds, used between polling passes.
            Return tmrPooling.Interval
        End Get
        Set(value As Integer)
            tmrPooling.Interval = value
        End Set
    End Property
    '状態取得ポーリング
    Public Property PoolingEnabled As Boolean
        Get
            ' Reports True only in the Pooling state. While another operation such as GetParam is
            ' running it reads False.
            If mintMainStatus = MAIN_STATE.Pooling Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Enabling takes effect only from Idle and is silently ignored in any busy state. It
            ' restarts the cycle at count 0, and the immediate DoPooling call sends " DP" as step
            ' 1.
            If value = True Then
                '有効
                If mintMainStatus = MAIN_STATE.Idle Then
                    mintMainStatus = MAIN_STATE.Pooling
                    mintDoPooling = 0
                    DoPooling()
                End If
            Else
                '無効
                tmrPooling.Stop()
                ' Disabling stops the timer and forces Idle whatever the current state is.
                mintMainStatus = MAIN_STATE.Idle
            End If
        End Set
    End Property
    Public ReadOnly Property MainStatus As Integer
        Get
            Return mintMainStatus
        End Get
    End Property
#End Region

#Region "通信チェック"
    '通信チェック
    Public Function CheckCommunication(ByVal strCmd As String) As Integer
        ' Tries to open the port on demand and returns 0 when it cannot be enabled.
        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then
                Return 0
            End If
        End If
        ' Only an idle control starts a test. The command is kept in mstrTestCmd so the retry
        ' overload can resend it, and a failed send returns the state to Idle and yields 0. A busy
        ' control also yields 0.
        If mintMainStatus = MAIN_STATE.Idle Then
            mstrTestCmd = strCmd
            mintMainStatus = MAIN_STATE.Testing
            mdelRetry = New RetryDelegate(AddressOf CheckCommunication)
            Dim intRet As Integer = ctrlRs232c.SendTestRequest(strCmd)
            If intRet = 1 Then
                Return 1
            Else
                mintMainStatus = MAIN_STATE.Idle
            End If
        End If
        Return 0
    End Function
    '通信チェック
    Private Sub CheckCommunication(ByVal blnRetry As Boolean)
        mdelRetry = New RetryDelegate(AddressOf CheckCommunication)
        mintMainStatus = MAIN_STATE.Idle
        If CheckCommunication(mstrTestCmd) = 0 Then
            mintRetryCount = mintRetryCount + 1
            If mintRetryCount > ctrlRs232c.ComSettings.intMaxRetry Then
                RaiseEvent OnCommunicationError()
                RaiseEvent OnTestSendError()
            Else
                Me.BeginInvoke(mdelRetry, True)
            End If
        End If
    End Sub
#End Region

#Region "状態取得ポーリング"
    Private Sub tmrPooling_Tick(sender As Object, e As EventArgs) Handles tmrPooling.Tick
        ' Stopped first so the timer fires once per pass; DoPooling starts it again only when it
        ' falls through to Case Else.
        tmrPooling.Stop()
        DoPooling()
    End Sub

    ''' <summary>
    ''' Re-enables the port if needed and exits without changing state when it stays closed.
    ''' </summary>
    Private Sub DoKicker()
        If ctrlRs232c.CtrlEnabled = False Then
            ctrlRs232c.CtrlEnabled = True
            If ctrlRs232c.CtrlEnabled = False Then
                Exit Sub
            End If
        End If
        ' Each busy state maps to its step routine, called with empty arguments and False. States
        ' with no case here, such as Idle, Testing and ReadbANKH, make the kick do nothing.
        Select Case mintMainStatus
            Case MAIN_STATE.Pooling
                DoPooling(False)
            Case MAIN_STATE.GetParam
                DoGetParam("", "", False)
            Case MAIN_STATE.SetParam
                DoSetParam(False)
            Case MAIN_STATE.Backup
                DoBackup(False)
            Case MAIN_STATE.Initialize
                DoInitialize(False)
            Case MAIN_STATE.ReadType
                DoReadType("", "", False)
            Case MAIN_STATE.GetBank
                DoGetBank("", "", False)
            Case MAIN_STATE.SetBank
                DoSetBank("", "", False)
            Case MAIN_STATE.GetTrend
                DoGetTrend("", "")
            Case MAIN_STATE.ChkState
                DoCheckStatus("", "", False)
            Case MAIN_STATE.SetStepData
                DoSetStepData("", "", False)
            Case MAIN_STATE.GetStepData
                DoGetStepData("", "", False)
            Case MAIN_STATE.StopProcess
                DoCheckStopProc("", "", False)
            Case MAIN_STATE.ReflexiveStopProcess
                DoReflexiveStopProc("", "", False)
            Case MAIN_STATE.CheckLDWState
                DoCheckLDWState("", "", False)
            Case MAIN_STATE.STR
                FinalizeSetting()
            Case MAIN_STATE.GetComplete
                GetCompleteTTM200()
            Case MAIN_STATE.CancelExp
                CancelCompleteTTM200()
        End Select
    End Sub

    ''' <summary>
    ''' When a bank number has been recorded, it is written back with "BNK" before the control gives
    ''' up. GetParam clears mstrCurrentBankNo, so right after it nothing is written. The state
    ''' always ends Idle and a communication error is raised.
    ''' </summary>
    Private Sub InitBank()
        'バンクパラメータを初期化
        If mstrCurrentBankNo.Equals(String.Empty) = False Then
            ctrlRs232c.SendWriteRequest(ADDR, "BNK", mstrCurrentBankNo)
        End If
        mintMainStatus = MAIN_STATE.Idle
        RaiseEvent OnCommunicationError()       '通信エラーイベント発生
    End Sub

    Public Function GetTrendData() As SystemDef.SystemDefWrap.cSystemDef.TREND_DATA_INFO()
        ' Returns Nothing while no trend transfer object exists.
        If mTransferTrend IsNot Nothing Then
            Return mTransferTrend.GetTransferTrend
        End If
        Return Nothing
    End Function

    Private mintBankTurn As New List(Of Integer)
    Private mintStepIdxCount As Integer = 0
    ''' <summary>
    ''' Starts locked, and GetParam locks it again at the start of each run.
    ''' </summary>
    Private mintPassEnabled As PASS = PASS.LOCK
    Private mblnStepPrcFlg As Boolean = False
    Private mblnNowUseLDW As Boolean = False
    Private mblnNowUseStopProc As Boolean = False
    Private mintTrendDpBuff As New List(Of Integer)
    Private mswTrend As New Stopwatch()
    '状態取得ポーリング
    Private Sub DoPooling(Optional ByVal blnRetry As Boolean = False)
        '状態←ポーリング中
        If mintMainStatus <> MAIN_STATE.Pooling Then
            Exit Sub
        End If
        ' Each call advances the count by one. Odd counts send one read request; even counts queue
        ' DoKicker, which calls DoPooling again while the state is still Pooling and so reaches
        ' the next odd count. Example: count 6 queues a kick, and that kick makes the count 7,
        ' which sends "PV1".
        mintDoPooling = mintDoPooling + 1
        mdelRetry = New RetryDelegate(AddressOf DoPooling)
        Dim flg As Boolean = False
        Dim delKick As DoKickerDelegate
        delKick = New DoKickerDelegate(AddressOf DoKicker)
        Select Case mintDoPooling
            Case 1
                'ﾓﾆﾀ状態要求
                '状態モニタ応答待ち
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, " DP")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 2
                Me.BeginInvoke(delKick)
            Case 3
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, " CF")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 4
                Me.BeginInvoke(delKick)
            Case 5
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "CNT")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 6
                Me.BeginInvoke(delKick)
            Case 7
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "PV1")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 8
                Me.BeginInvoke(delKick)
            Case 9
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "CSV")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 10
                Me.BeginInvoke(delKick)
            Case 11
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "MV1")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 12
                Me.BeginInvoke(delKick)
            Case 13
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "MV2")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 14
                Me.BeginInvoke(delKick)
            Case 15
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "OM1")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 16
                ' For TTM04SP the cycle ends after OM1: the count goes back to 0, so the kick
                ' restarts at " DP" and OM2 and EM1 are never read. Other work types go on to step
                ' 20.
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
                    mintDoPooling = 0
                End If
                Me.BeginInvoke(delKick)
            Case 17
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "OM2")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 18
                Me.BeginInvoke(delKick)
            Case 19
                Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "EM1")
                If intRet <> 1 Then
                    flg = True
                End If
            Case 20
                ' The count is reset before the kick is queued. DoKicker runs later, so it raises
                ' the count to 1 and the cycle restarts with " DP".
                mintDoPooling = 0
                Me.BeginInvoke(delKick)
                mintDoPooling = 0
            Case Else
                ' Reached only for counts past 20. The timer then resumes polling after
                ' PoolingInterval.
                tmrPooling.Start()
        End Select
        ' Any failed send raises a communication error and queues the stored retry. Because the
        ' count is 0, the retry restarts the cycle at " DP" and not at the command that failed.
        If flg = True Then
            RaiseEvent OnCommunicationError()
            '状態←ポーリング
            mintMainStatus = MAIN_STATE.Pooling
            mintDoPooling = 0
            '-- idleにするとsetparamから状態取得が始まり、パラメータ取得２重発信になる
            Me.BeginInvoke(mdelRetry, True)
        End If
    End Sub

#End Region

#Region "パラメータ取得"
    'パラメータ取得
    Public Function GetParam(ByVal intExecState() As Integer, Optional ByVal strPassword As String = "0000") As Integer
        ' Returns 0 when the port cannot be enabled, when another operation is running, or when
        ' the first BKH request cannot be sent; otherwise it returns 1.
        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then
                Return 0
            End If
        End If
        If mintMainStatus = MAIN_STATE.Idle Then
            ' Clears every per-run counter, flag and the recorded bank number, so a new read never
            ' continues from the state of an earlier run.
            mintCmdIdx = 0
            mintLoopCount = 0
            mintExecState = intExecState
            mstrPassword = strPassword
            mstrCurrentBankNo = String.Empty
            mintPassEnabled = PASS.LOCK
            mintCancelExec = 0
            mblnStepPrcFlg = False
            mstrTUNVal = String.Empty
            mintSEt19CheckCount = 0
            mintSEt20ModCount = 0
            mstrSEt20ModOFFCmdList.Clear()
            ' One slot per send-list command, so result, blind and NAK state share the command's
            ' index.
            ReDim mstrReadData(mstrSndCmd.Length - 1)
            ReDim mintBlindState(mstrSndCmd.Length - 1)
            ReDim mintNakState(mstrSndCmd.Length - 1)
            ' TTM04SP reads parameters directly. Other types store GetParam as the next state
            ' and first go through a bank H read or a status check.
            If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
                mintMainStatus = MAIN_STATE.GetParam
                DoGetParam("", "", False)
            Else
                mintNextStatus = MAIN_STATE.GetParam
                ' Version Ver3_xxUpper or later reads bank H from the instrument and starts
                ' mintbANKHVal at 0. Older versions use the fixed value 7 and go straight to the
                ' status check.
                If mintVerType >= SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper Then
                    mintbANKHVal = 0
                    ' ReadBANKH runs only from Idle, so the state is dropped back to Idle before
                    ' calling it. If the send fails, GetParam returns 0 with mintNextStatus
                    ' already set to GetParam.
                    mintMainStatus = MAIN_STATE.Idle
                    If ReadBANKH() = 0 Then
                        Return 0
                    End If
                Else
                    mintbANKHVal = 7
                    mintMainStatus = MAIN_STATE.ChkState
                    DoCheckStatus("", "", False)
                End If
            End If
            Return 1
        End If
        Return 0
    End Function

    'バンクH読込
    Private Function ReadBANKH() As Integer
        ' Returns 1 only when the "BKH" request was sent, and then moves to ReadbANKH. A failed
        ' send leaves the state Idle and returns 0.
        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then
                Return 0
            End If
        End If
        If mintMainStatus = MAIN_STATE.Idle Then
            mdelRetry = New RetryDelegate(AddressOf ReadBANKH)
            Dim intRet As Integer = ctrlRs232c.SendReadRequest(ADDR, "BKH")
            If intRet = 1 Then
                mintMainStatus = MAIN_STATE.ReadbANKH
                Return 1
            End If
            Return 0
        End If
        Return 0
    End Function

    'バンクH読込
    Private Sub ReadBANKH(ByVal blnRetry As Boolean)
        ' Retry path: it forces Idle, resends "BKH" and counts each failure. With intMaxRetry = 2,
        ' the first and second failures queue another try, and the third raises
        ' OnCommunicationError.
        mintMainStatus = MAIN_STATE.Idle
        If ReadBANKH() = 0 Then
            mintRetryCount = mintRetryCount + 1
            If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                Me.BeginInvoke(mdelRetry, True)
            Else
                RaiseEvent OnCommunicationError()
            End If
        End If
    End Sub
#End Region

End Class
