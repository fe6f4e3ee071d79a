' Defines the private state enums and public event signatures of the serial-link user control, and
' handles the Rs232cControl events that report each exchange. Every handler branches on
' mintMainStatus. A format error or time-out while polling restarts polling at once, with no
' retry. During a trend read it reports through the trend error events. In other states it retries
' through mdelRetry until ComSettings.intMaxRetry is passed, then puts back the saved port
' settings, notifies the client, shows a message box and returns to Idle. A good write response
' moves the current operation on to its next step, and a test response finishes the Testing state.
Option Explicit On

Imports Rs232cControl

Partial Public Class uMainControl
    Inherits System.Windows.Forms.UserControl

    '通信コントロール

    'ステータス

    'ポーリング関連

    'OS言語

    'stopProc関連

    'リトライ関連

    '通信設定保存領域(リトライ用)

    'パスステータス
    Private Enum PASS
        ''' <summary>
        ''' Kept in mintPassEnabled: a time-out outside polling and trend reads forces LOCK, and
        ''' while LOCK_OPENING a write response leaves the retry count unreset, so failures add up
        ''' across the whole password sequence.
        ''' </summary>
        LOCK                'ロック
        LOCK_OPEN           'ロック解除
        LOCK_OPENING        'パスワード変更中
    End Enum

    'キャンセル実行

    ' 読込み/書込みモード
    Private Enum READ_WRITE_MODE
        ''' <summary>
        ''' Kept in mRWmode: LOADER together with mblnNowUseLDW adds the loader release text to a
        ''' time-out message, and NORMAL together with mblnNowUseStopProc adds the stop command
        ''' list.
        ''' </summary>
        NORMAL
        LOADER
    End Enum

    ' LDW使用フラグ（自動的にON,NORMALに切り替わる）

    ' stopＰｒｏｃを使用するかどうか

    'トレンドアドレス保持

    'トレンドデータ情報
    Private mudtTrendDataInfo() As SystemDef.SystemDefWrap.cSystemDef.TREND_DATA_INFO

    ' リトライ実行
    Private Delegate Sub RetryDelegate(ByVal blnRetry As Boolean)

    '通信結果
    Private Enum COM_RESULT
        IDLE = 0
        SEND_OK = 1
        SEND_ERROR = 2
        RECIEVED_OK = 3
        RECIEVED_ERROR = 4
    End Enum

    Private Delegate Sub DoKickerDelegate()

    'メインステータス
    Private Enum MAIN_STATE
        ''' <summary>
        ''' Kept in mintMainStatus, which chooses the branch each handler below takes when a
        ''' response, time-out or format error arrives; Pooling is the polling state.
        ''' </summary>
        Idle = 0
        Pooling = 1
        GetParam = 2
        SetParam = 3
        InitWork = 4
        AtStart = 5
        AtStop = 6
        Backup = 7
        Initialize = 8
        ReadType = 9
        GetBank = 10
        SetBank = 11
        GetTrend = 12
        ChkState = 13
        Testing = 14
        ReadbANKH = 15
        STR = 16
        LDW = 17
        GetComplete = 18
        CancelExp = 19
        SetStepData = 20
        GetStepData = 21
        StopProcess = 22
        ReflexiveStopProcess = 23
        CheckLDWState = 24
    End Enum

    'メインステータス(公開用: MainStatus と比較する)
    Public Enum MainControlState
        ''' <summary>
        ''' Exposes only the Idle value, under the name DoNothing, so outside code can test for the
        ''' idle state without the private MAIN_STATE enum.
        ''' </summary>
        DoNothing = MAIN_STATE.Idle
    End Enum

    'ワークサイズ
    Public Enum WORK_SIZE
        Size204 = 0
        Size205 = 1
        Size207 = 2
        Size209 = 3
        Size04SP = 4
    End Enum

#Region "イベント"

    ''' <summary>
    ''' Signatures for the control's public events; the handlers below raise only the communication,
    ''' trend, test, init-work and AT-command ones.
    ''' </summary>
    Public Delegate Sub OnAtCommandCompleteEventHandler(ByVal intSw As Integer)
    Public Delegate Sub OnAutoTuneExecuteEventHandler()
    Public Delegate Sub OnBackupCompleteEventHandler()
    Public Delegate Sub OnCFStatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnCNTStatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnCancelCommunicationEventHandler()
    Public Delegate Sub OnComSettingsChangedEventHandler()
    Public Delegate Sub OnCommunicationErrorEventHandler()
    Public Delegate Sub OnDPStatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnEM1StatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnGetBankCompleteEventHandler(ByVal strData(,) As String, ByVal strParam() As String)
    Public Delegate Sub OnGetBankErrorEventHandler(ByVal strCommand As String, ByVal intBankNo As Integer)
    Public Delegate Sub OnGetParamErrorEventHandler(ByVal strCommand As String)
    Public Delegate Sub OnGetTrendInfoErrorEventHandler(ByVal strErrMsg As String)
    Public Delegate Sub OnGetTrendInfoEventHandler(ByVal udtTrendInfo() As SystemDef.SystemDefWrap.cSystemDef.TrendInfo)
    Public Delegate Sub OnInitWorkCompleteEventHandler()
    Public Delegate Sub OnInitializeCompleteEventHandler()
    Public Delegate Sub OnMV1StatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnMV2StatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnOM1StatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnOM2StatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnPV1StatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnParamReceivedCompleteEventHandler(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
    Public Delegate Sub OnParamReceivedCompleteToFileEventHandler(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer, ByVal strNotUse As List(Of String))
    Public Delegate Sub OnParamSendCompleteEventHandler()
    Public Delegate Sub OnProgresStatusChangedEventHandler(ByVal intCurrent As Integer, ByVal intTotal As Integer)
    Public Delegate Sub OnReadTypeCompleteEventHandler(ByVal strVersion As String, ByVal strType As String)
    Public Delegate Sub OnReadTypeCompleteToFileEventHandler(ByVal strVersion As String, ByVal strType As String)
    Public Delegate Sub OnSV1StatusChangedEventHandler(ByVal strData As String)
    Public Delegate Sub OnSendErrorMessageEventHandler()
    Public Delegate Sub OnSetBankCompleteEventHandler()
    Public Delegate Sub OnSetBankErrorEventHandler(ByVal strCommand As String, ByVal intBankNo As Integer)
    Public Delegate Sub OnSetParamErrorEventHandler(ByVal strCommand As String)
    Public Delegate Sub OnStatusChangedMessageEventHandler(ByVal strMessage As String)
    Public Delegate Sub OnStepDataReadCompleteEventHandler(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
    Public Delegate Sub OnTestCompleteEventHandler(ByVal strData As String, ByVal blnFlg As Boolean)
    Public Delegate Sub OnTestSendErrorEventHandler()
    Public Delegate Sub OnTestTimeOutEventHandler()
    Public Delegate Sub OnTrendErrorEventHandler(ByVal strErrMsg As String)
    Public Delegate Sub OnTypeRefleshEventHandler(ByVal strNotUse As List(Of String))

#End Region

#Region "Rs232cControl"

    ''' <summary>
    ''' Builds the message in Japanese when mintOsLanguage is 0, otherwise in English, then picks
    ''' polling, trend or retry handling from the current state.
    ''' </summary>
    Private Sub ctrlRs232c_OnReceivedFormatError() Handles ctrlRs232c.OnReceivedFormatError

        'ステータスメッセージ作成
        Dim strMessage As String = "受信データのフォーマットが異常です。"
        Dim strTitle As String = "通信エラー"
        If Me.mintOsLanguage <> 0 Then  '英語
            strMessage = "Incoming data format is abnormal."
            strTitle = "Communication error"
        End If

        'ステータスによる分岐
        If Me.mintMainStatus = MAIN_STATE.GetTrend Then
            ' Below 5 the trend read is reported as a plain error and the control goes Idle; from
            ' 5 on, DoGetTrend is called first with an empty command and the CL_UNCONNECT marker,
            ' and OnTrendError is raised afterwards.
            If Me.mintLoopCount < 5 Then
                '共通のエラー処理
                RaiseEvent OnGetTrendInfoError(strMessage)
                Me.mintMainStatus = MAIN_STATE.Idle 'ステータスをIdleに変更

            Else
                Me.DoGetTrend(String.Empty, CL_UNCONNECT.ToString())
                'DoGetTrendInfoの中から起動した場合の処理
                RaiseEvent OnTrendError(strMessage)
            End If
            ' Trend failures leave here, so they never touch the retry counter or the message box.
            Exit Sub
        End If


        'ステータスによる分岐
        If Me.mintMainStatus = MAIN_STATE.Pooling Then

            '共通のエラー処理
            RaiseEvent OnCommunicationError()
            ' The state stays Pooling, and mintDoPooling is reset before DoPooling(False) restarts
            ' the cycle, so a polling failure neither counts as a retry nor ends polling.
            Me.mintMainStatus = MAIN_STATE.Pooling

            'ポーリングの場合はリトライ無し/エンディングチェックも無し
            Me.mintDoPooling = 0
            Me.DoPooling(False)

        Else

            ' Counts consecutive failures; a write response or a test response sets it back to 0.
            ' With intMaxRetry = 3, failures 1 to 3 retry and the fourth gives up.
            Me.mintRetryCount += 1

            'リトライ範囲内であればリトライ処理
            If Me.mintRetryCount <= Me.ctrlRs232c.ComSettings.intMaxRetry Then
                ' BeginInvoke queues the retry, with True, on the control's UI thread, so this
                ' handler returns before the command is sent again.
                Me.BeginInvoke(Me.mdelRetry, True)
                Exit Sub
            End If

            'リトライ上限を超えた場合の処理
            If Me.mintMainStatus = MAIN_STATE.Initialize AndAlso Me.mintLoopCount >= 6 Then
                'ボーレート変更後
                'DEFAULT SETTINGに設定を戻す
                Me.ctrlRs232c.ComSettings = Me.mudtComSet
            End If
            ' At these loop steps the port settings have been switched, so the copy saved in
            ' mudtComSet is restored before the failure is reported; otherwise the port would stay
            ' on the new settings.
            If Me.mintMainStatus = MAIN_STATE.Backup AndAlso Me.mintLoopCount >= 2 Then
                'ボーレート変更後
                'USER SETTINGに設定を戻す
                Me.ctrlRs232c.ComSettings = Me.mudtComSet
            End If
            ' クライアントへイベント通知
            RaiseEvent OnCommunicationError()

            'メッセージボックスを表示
            MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)


            'ステータスをIdleに変更
            Me.mintMainStatus = MAIN_STATE.Idle

        End If
    End Sub


    ''' <summary>
    ''' strSndCmd is the command that got no answer, and only the trend branch uses it; the message
    ''' is built in a StringBuilder so that extra lines can be added.
    ''' </summary>
    Private Sub ctrlRs232c_OnResponseTimeOut(ByVal strSndCmd As String) Handles ctrlRs232c.OnResponseTimeOut

        'ステータスメッセージ作成
        Dim stb As New System.Text.StringBuilder
        Dim strTitle As String = String.Empty
        If Me.mintOsLanguage = 0 Then
            stb.AppendLine("タイムアウトエラーが発生しました。")
            strTitle = "通信エラー"
        Else
            stb.AppendLine("Time-out error occurred.")
            strTitle = "Communication error"
        End If

        ' ローダモード中の場合、メッセージを追加
        If Me.mRWmode = READ_WRITE_MODE.LOADER AndAlso Me.mblnNowUseLDW = True Then
            If Me.mintOsLanguage = 0 Then
                stb.AppendLine("ローダモードを解除するには、MODEキーを5秒以上長押しするか、")
                stb.AppendLine("製品の電源をOFFして下さい。")
            Else
                stb.AppendLine("To release the loader mode, press MODE key for more than 5 seconds,")
                stb.AppendLine("or turn off the power of the product.")
            End If
        End If


        'stopProc(異常動作時に実行するコマンド)を実行する条件に合致すれば、
        'エラーメッセージに追記する
        If Me.mRWmode = READ_WRITE_MODE.NORMAL AndAlso Me.mblnNowUseStopProc = True Then
            ' Joins the stop commands with " , ", for example {"A","B"} gives "A , B"; an empty
            ' array adds only a blank line to the message.
            Dim stopCmd() As String = Me.mclsStopProcManager.StopCommands
            Dim stb_stopCmd As New System.Text.StringBuilder

            For i As Integer = 0 To stopCmd.Length - 1
                stb_stopCmd.Append(stopCmd(i))
                If i <> stopCmd.Length - 1 Then
                    stb_stopCmd.Append(" , ")
                End If
            Next
            If Me.mintOsLanguage = 0 Then
                stb.AppendLine("設定が変更されている可能性があります。")
                stb.AppendLine("設定値を確認してください。")
                stb.AppendLine(stb_stopCmd.ToString)

            Else
                stb.AppendLine("Setting may be changed.")
                stb.AppendLine("Please confirm a set point.")
                stb.AppendLine(stb_stopCmd.ToString)

            End If

        End If

        'ステータスによる分岐
        If Me.mintMainStatus = MAIN_STATE.Pooling Then

            '通信エラーの時にプーリングを止めるようにする。
            '共通のエラー処理
            RaiseEvent OnCommunicationError()
            Me.mintMainStatus = MAIN_STATE.Pooling

            'プーリングの場合はリトライ無し/エンディングチェックも無し
            Me.mintDoPooling = 0
            Me.DoPooling(False)


        ElseIf Me.mintMainStatus = MAIN_STATE.GetTrend Then

            ' トレンドデータ処理
            If Me.mintLoopCount < 7 Then
                '共通のエラー処理
                RaiseEvent OnGetTrendInfoError(stb.ToString)
                Me.mintMainStatus = MAIN_STATE.Idle 'ステータスをIdleに変更

            Else
                ' Adds the failed command and the trend address at mintCmdIdx, then removes every
                ' CRLF that AppendLine put in, so the trend error is a single line.
                stb.Append(" CMD = " & strSndCmd & " : " & "ADR = " & Me.mintTrendAdr(mintCmdIdx))
                stb = stb.Replace(vbCrLf, "")

                'DoGetTrendInfoの中から起動した場合の処理
                RaiseEvent OnTrendError(stb.ToString)

                ' Unlike the format error path, OnTrendError is raised before DoGetTrend; this
                ' call passes the failed command instead of an empty one.
                Me.DoGetTrend(strSndCmd, CL_UNCONNECT.ToString())

            End If

        Else

            ' Any time-out outside polling and trend reads drops the password state back to LOCK
            ' before a retry is tried.
            If Me.mintPassEnabled <> PASS.LOCK Then
                Me.mintPassEnabled = PASS.LOCK
            End If

            Me.mintRetryCount += 1

            'リトライ範囲内であればリトライ処理
            If Me.mintRetryCount <= Me.ctrlRs232c.ComSettings.intMaxRetry Then
                Me.BeginInvoke(Me.mdelRetry, True)
                Exit Sub
            End If


            'リトライ回数を上回る場合(失敗時)は、エラーメッセージを発生させる
            'リトライ上限を超えた場合の処理
            If Me.mintMainStatus = MAIN_STATE.Testing Then
                'テスト中の場合(CHG_p04SP.Start/Stop)のエラーイベントを起動する
                RaiseEvent OnTestTimeOut()
            End If

            If Me.mintMainStatus = MAIN_STATE.Initialize AndAlso Me.mintLoopCount >= 6 Then
                'ボーレート変更後
                'DEFAULT SETTINGに設定を戻す
                Me.ctrlRs232c.ComSettings = Me.mudtComSet
            End If
            If Me.mintMainStatus = MAIN_STATE.Backup AndAlso Me.mintLoopCount >= 2 Then
                'ボーレート変更後
                'USER SETTINGに設定を戻す
                Me.ctrlRs232c.ComSettings = Me.mudtComSet
            End If

            ' Set only once retries are used up, after the test time-out event and the settings
            ' restore.
            Me.mintCancelExec = 1

            ' クライアントへイベント通知
            RaiseEvent OnCommunicationError()

            'メッセージボックスを表示
            MessageBox.Show(stb.ToString(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            'ステータスをIdleに変更
            Me.mintMainStatus = MAIN_STATE.Idle

            ' ローダのフラグをクリアする
            Me.mblnNowUseLDW = False
            ' Both flags are cleared only on final failure, so retries still run in loader or
            ' stopProc mode and keep adding the matching message lines.
            Me.mblnNowUseStopProc = False
        End If

    End Sub


    ''' <summary>
    ''' Handles a successful write by moving the current operation on to its next step; the retry
    ''' count is kept during LOCK_OPENING, so password steps share one retry budget.
    ''' </summary>
    Private Sub ctrlRs232c_OnWriteResponse() Handles ctrlRs232c.OnWriteResponse
        'カウンターをリセットする
        If Me.mintPassEnabled <> PASS.LOCK_OPENING Then
            Me.mintRetryCount = 0
        End If

        'ステータスによる分岐
        Select Case Me.mintMainStatus

            ' Multi-step states call their step routine with False, the same value the polling
            ' restart passes, while retries pass True through mdelRetry; each routine then sends
            ' its next command or ends the sequence.
            Case MAIN_STATE.GetParam
                Me.DoGetParam("", "", False)

            Case MAIN_STATE.SetParam
                Me.DoSetParam(False)

            ' Single-command states end here: the completion event is raised and the state goes
            ' back to Idle; AtStart reports 1 and AtStop reports 0.
            Case MAIN_STATE.InitWork
                RaiseEvent OnInitWorkComplete()
                Me.mintMainStatus = MAIN_STATE.Idle

            Case MAIN_STATE.AtStart
                RaiseEvent OnAtCommandComplete(1)
                Me.mintMainStatus = MAIN_STATE.Idle

            Case MAIN_STATE.AtStop
                RaiseEvent OnAtCommandComplete(0)
                Me.mintMainStatus = MAIN_STATE.Idle

            Case MAIN_STATE.Backup
                Me.DoBackup(False)

            Case MAIN_STATE.Initialize
                Me.DoInitialize(False)

            Case MAIN_STATE.GetBank
                Me.DoGetBank("", "", False)

            Case MAIN_STATE.SetBank
                Me.DoSetBank("", "", False)

            Case MAIN_STATE.ChkState
                Me.DoCheckStatus("", "", False)

            ' STR and LDW finish through their own response routines instead of a step method.
            Case MAIN_STATE.STR
                Me.FinalizeResponse()

            Case MAIN_STATE.LDW
                Me.SetLoaderCommandResponse()

            Case MAIN_STATE.SetStepData
                Me.DoSetStepData("", "", False)

            Case MAIN_STATE.GetStepData
                Me.DoGetStepData("", "", False)

            Case MAIN_STATE.StopProcess
                Me.DoCheckStopProc("", "", False)

            Case MAIN_STATE.ReflexiveStopProcess
                Me.DoReflexiveStopProc("", "", False)

            ' States not listed here, such as Idle, Pooling, GetTrend and Testing, ignore write
            ' responses.
            Case MAIN_STATE.CheckLDWState
                'ローダモードを終了するためのコマンドを用意する
                Me.DoCheckLDWState("", "", False)

        End Select

    End Sub

    ''' <summary>
    ''' Test replies are accepted only in the Testing state and are dropped otherwise.
    ''' </summary>
    Private Sub ctrlRs232c_OnTestResponce(ByVal strData As String, ByVal blnFlg As Boolean) Handles ctrlRs232c.OnTestResponce

        '現在のシステムのコンマロケール
        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," AndAlso strData.IndexOf(".") >= 0 Then
            ' When the current culture uses a comma as the decimal mark, dots are turned into
            ' commas, so "12.5" becomes "12,5" before the client gets it.
            strData = strData.Replace("."c, ","c)
        End If

        '全てコマンドに対する改行コードの委譲はイベントを実装したクライアント関数が行う
        If Me.mintMainStatus = MAIN_STATE.Testing Then
            ' Clears the retry count and the retry delegate and goes Idle before raising the
            ' event, so a handler that starts a new command finds the control free.
            Me.mintRetryCount = 0
            Me.mintMainStatus = MAIN_STATE.Idle
            Me.mdelRetry = Nothing
            RaiseEvent OnTestComplete(strData, blnFlg)
        End If
    End Sub
#End Region

End Class
