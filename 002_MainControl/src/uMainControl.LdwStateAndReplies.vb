' Runs the device's serial exchanges as steps of the uMainControl state machine: the reflexive
' stop-condition write loop, the LDW state query, the completion and cancel resets, and the
' handlers for events raised by ctrlRs232c. Each step method checks mintMainStatus and advances
' mintLoopCount on a normal entry. It then either sends a request and waits for a reply, or posts
' DoKicker with BeginInvoke to keep going. Replies arrive through ctrlRs232c_OnReadResponse, which
' routes them to the step method that matches mintMainStatus. NAKs arrive through
' ctrlRs232c_OnErrorResponse, which replays mdelRetry until mintRetryCount passes
' ComSettings.intMaxRetry, then asks the user what to do or raises OnCommunicationError.
' mintLoopCount, mintRetryCount, mdelRetry and mintNextStatus are shared across the step methods,
' so a step sets mdelRetry to itself before it sends.
Option Strict Off
Option Explicit On

Imports System.Diagnostics.Debug
Imports System.Globalization.CultureInfo
Imports System.Text
Imports Rs232cControl.cRS232C
Imports SystemDef.SystemDefWrap


Partial Public Class uMainControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' 逆特性停止処理
    ''' </summary>
    Private Sub DoReflexiveStopProc(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "", Optional ByVal blnRetry As Boolean = False)

        ' The step runs only in the reflexive-stop state, so a DoKicker or retry posted earlier
        ' that arrives after the state has moved on does nothing.
        If mintMainStatus <> MAIN_STATE.ReflexiveStopProcess Then
            Exit Sub
        End If

        Dim enmResult As COM_RESULT             '戻り値

        ' DoKicker is posted with BeginInvoke rather than called, so the next item is handled
        ' after this call returns and the call stack does not grow with each stop item.
        Dim del As New DoKickerDelegate(AddressOf DoKicker)

        ' Makes this step the target of later retries; the error paths call mdelRetry with True,
        ' which reaches the single-Boolean overload below.
        mdelRetry = New RetryDelegate(AddressOf DoReflexiveStopProc)

        '再試行でない場合は増分する
        If blnRetry = False Then
            ' A retry keeps mintLoopCount so the same step repeats; a normal entry advances it, so
            ' 0 becomes 1 for the first stop item.
            mintLoopCount = mintLoopCount + 1
        End If

        ' IDLE means the step either sent successfully or posted its own continuation, so the
        ' result handling below does nothing.
        enmResult = COM_RESULT.IDLE

        Select Case mintLoopCount

            Case 1  '逆特性を含む停止条件
                ' Setting 2 here means the next normal entry increments it to 3 and takes the
                ' finishing branch instead of the counter step.
                If mclsStopProcManager.IsEndOfData = True Then
                    mintLoopCount = 2
                    Me.BeginInvoke(del) '繰り返し処理。スタックオーバーフローを防ぐために非同期で実行
                Else
                    If mclsStopProcManager.IsDataWithReflexive = True Then
                        ' Only a failed send sets a result; on success enmResult stays IDLE and
                        ' nothing more is done in this call.
                        If ctrlRs232c.SendWriteRequest(ADDR, mclsStopProcManager.Command, mclsStopProcManager.TempData) <> COM_RESULT.SEND_OK Then
                            enmResult = COM_RESULT.SEND_ERROR
                        End If
                    Else
                        ' Items without a reflexive part are not sent; posting DoKicker moves on
                        ' without a device exchange.
                        Me.BeginInvoke(del)
                    End If
                End If

            Case 2  'カウンタを増やす
                ' Counts as a successful exchange, so mintRetryCount is cleared in the result
                ' handling below.
                enmResult = COM_RESULT.RECIEVED_OK
                mclsStopProcManager.AddCounter(1)
                ' Resetting to 0 makes the next normal entry land on 1 again, so the cycle 1, 2,
                ' 1, 2 walks the stop items until IsEndOfData is true.
                mintLoopCount = 0
                Me.BeginInvoke(del) '繰り返し処理。スタックオーバーフローを防ぐために非同期で実行

            Case 3
                'データが残っているなら逆特性を含む停止条件は有効
                If mclsStopProcManager.Length > 0 Then
                    ' When stop items remain, mblnNowUseStopProc is cleared; with an empty list it
                    ' keeps whatever value it had.
                    mblnNowUseStopProc = False
                End If
                mintLoopCount = 0
                ' Hands over to the state queued in mintNextStatus, with the loop counter reset so
                ' that state starts from its first step.
                mintMainStatus = mintNextStatus
                Me.BeginInvoke(del)
        End Select


        'シーケンス終了時イベント処理
        Select Case enmResult

            Case COM_RESULT.IDLE

            Case COM_RESULT.SEND_OK                 '送信OK

            Case COM_RESULT.SEND_ERROR              '送信エラー
                ' With intMaxRetry at 3, failures 1 to 3 are retried and the fourth raises
                ' OnCommunicationError; mintRetryCount is not cleared on that path.
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    '再試行
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError() '通信エラー発生イベント
                End If

            Case COM_RESULT.RECIEVED_OK             '受信OK

                mintRetryCount = 0                  '受信OKならリトライ回数はクリア

            Case COM_RESULT.RECIEVED_ERROR          'ACK以外を受信

                mintRetryCount = mintRetryCount + 1

                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    mintLoopCount = mintLoopCount - 1
                    '再試行
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    '通信エラー発生
                    RaiseEvent OnCommunicationError()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' 逆特性停止処理(再試行)
    ''' </summary>
    Private Sub DoReflexiveStopProc(ByVal blnRetry As Boolean)

        ' Gives RetryDelegate a single-Boolean target; command and data are empty because a retry
        ' resends the current step rather than handling a reply.
        DoReflexiveStopProc("", "", blnRetry)

    End Sub

    ''' <summary>
    ''' LDW状態問い合わせ
    ''' </summary>
    Private Sub CheckLDWState()

        ' The state is set before the call because DoCheckLDWState exits unless the state is
        ' CheckLDWState; a loop count of 0 makes the first entry step 1.
        mintMainStatus = MAIN_STATE.CheckLDWState       'LDW問い合わせに遷移
        mintLoopCount = 0

        DoCheckLDWState("", "", False)

    End Sub

    ''' <summary>
    ''' LDW状態問い合わせ処理
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <param name="strData"></param>
    ''' <param name="blnRetry"></param>
    ''' <remarks></remarks>
    Private Sub DoCheckLDWState(Optional ByVal strCmd As String = "", _
                                Optional ByVal strData As String = "", _
                                Optional ByVal blnRetry As Boolean = False)


        ' Stray replies, kickers or retries arriving after the query has finished, when the state
        ' has left CheckLDWState, are ignored.
        If mintMainStatus <> MAIN_STATE.CheckLDWState Then
            Exit Sub
        End If

        Dim del As New DoKickerDelegate(AddressOf DoKicker)

        ' Retries from the result handling below or from the NAK handler re-enter this query.
        mdelRetry = New RetryDelegate(AddressOf DoCheckLDWState)

        '再試行でない場合は増分する
        If blnRetry = False Then
            mintLoopCount = mintLoopCount + 1
        End If

        Dim enmResult As COM_RESULT             '戻り値

        enmResult = COM_RESULT.IDLE

        Select Case mintLoopCount

            Case 1      'LDW問い合わせ
                ' SendReadRequest signals success with 1; any other value counts as a send
                ' failure. After a good send the reply comes back through
                ' ctrlRs232c_OnReadResponse as step 2.
                If ctrlRs232c.SendReadRequest(ADDR, "LDW") = 1 Then
                    enmResult = COM_RESULT.SEND_OK
                Else
                    enmResult = COM_RESULT.SEND_ERROR
                End If

            Case 2      '問い合わせ結果取得
                ' Any reply other than LDW is treated as a wrong reply and leads to the query
                ' being sent again.
                If strCmd.Equals("LDW") Then
                    enmResult = COM_RESULT.RECIEVED_OK
                    ' Idle is set first, so later calls are stopped by the guard above; the
                    ' forced-release branch then replaces it with mintNextStatus.
                    mintMainStatus = MAIN_STATE.Idle
                    ' Only the value 00001 takes the loader-command path; every other LDW value is
                    ' handled as the loader mode having been dropped.
                    If strData = "00001" Then
                        'TTM-200のローダーモードが解除されなかったのでもう一度送信
                        Call SetLoaderCommand(0)
                    Else
                        'TTM-200のローダーモードが通信中に強制解除された
                        Dim strMSG As String = String.Empty
                        Dim strCAP As String = String.Empty
                        ' The message language follows mintOsLanguage; anything other than JPN
                        ' gets the English text.
                        If mintOsLanguage = OS_LANGUAGE.JPN Then
                            strMSG = "ローダーモードが通信中に強制解除され、" & vbCrLf & _
                                     "正しく設定を読取りできませんでした。" & vbCrLf & _
                                     "やり直しを行って下さい。"
                            strCAP = "読取りエラー"
                        Else
                            strMSG = "A loader mode was shut down while communicating," & vbCrLf & _
                                     "and correct setting could not be read-out." & vbCrLf & _
                                     "Re-try."
                            strCAP = "read error"
                        End If

                        'MessageBoxの表示
                        MessageBox.Show(strMSG, strCAP, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        'ローダーモード
                        mblnNowUseLDW = False
                        ' The LDW flag and read/write mode are cleared and the loop counter is
                        ' reset before the queued state resumes through DoKicker.
                        mRWmode = READ_WRITE_MODE.NORMAL
                        mintLoopCount = 0
                        mintMainStatus = mintNextStatus
                        Me.BeginInvoke(del)
                    End If
                Else
                    ' Leads to the step-back retry below instead of being accepted.
                    enmResult = COM_RESULT.RECIEVED_ERROR
                End If

        End Select


        'シーケンス終了時イベント処理
        Select Case enmResult

            Case COM_RESULT.IDLE

            Case COM_RESULT.SEND_OK                 '送信OK

            Case COM_RESULT.SEND_ERROR              '送信エラー
                ' Counts as one attempt against the same intMaxRetry limit used for wrong replies.
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    '再試行
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError() '通信エラー発生イベント
                End If

            Case COM_RESULT.RECIEVED_OK             '受信OK

                mintRetryCount = 0                  '受信OKならリトライ回数はクリア

            Case COM_RESULT.RECIEVED_ERROR          'ACK以外を受信

                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    ' Stepping back one and retrying with True, which skips the increment, repeats
                    ' the previous step: a wrong reply at step 2 becomes step 1, and the LDW query
                    ' is sent again.
                    mintLoopCount = mintLoopCount - 1
                    '再試行
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    '通信エラー発生
                    RaiseEvent OnCommunicationError()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' LDW状態問い合わせ(再試行)
    ''' </summary>
    Private Sub DoCheckLDWState(ByVal blnRetry As Boolean)

        ' Single-Boolean entry point so that mdelRetry can point at this query.
        DoCheckLDWState("", "", blnRetry)

    End Sub

    ''' <summary>
    ''' 全てのパラメータ取得完了処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetCompleteTTM200() '特殊

        ' Idle is set before the events are raised, so handlers run with the control already free
        ' to start another sequence.
        mintMainStatus = MAIN_STATE.Idle


        ' The three completion events are raised in this order from the same shared buffers, so
        ' every subscriber gets the same read data, blind state and exec state.
        RaiseEvent OnParamReceivedComplete(mstrReadData, mintBlindState, mintExecState)
        RaiseEvent OnGetBankComplete(mstrBankRes, mstrBankParam)
        RaiseEvent OnStepDataReadComplete(mstrReadData, mintBlindState, mintExecState)
    End Sub

    ''' <summary>
    ''' キャンセルコマンド発行完了処理
    ''' </summary>
    Private Sub CancelCompleteTTM200()

        'Idleに戻す。
        mintMainStatus = MAIN_STATE.Idle
        ' Both the current and the queued state are cleared along with both sequence flags, so the
        ' guarded step methods ignore any call posted before the cancel.
        mintNextStatus = MAIN_STATE.Idle
        mblnNowUseLDW = False
        mblnNowUseStopProc = False
        mintCancelExec = 0

    End Sub


    ''' <summary>
    ''' Builds a two-language NAK message from the error code and command ID, then reacts according
    ''' to which sequence was running when the NAK arrived.
    ''' </summary>
    Private Sub ctrlRs232c_OnErrorResponse(ByVal intErrCode As Integer, ByVal strErrCmd As String) Handles ctrlRs232c.OnErrorResponse

        Dim strMsg, strCaption As String

        ' The Japanese text is built first and replaced when the OS language is not JPN.
        strMsg = "NAKを受信しました。" & vbCrLf & _
                 "エラーコード = " & intErrCode.ToString()
        strCaption = "通信エラー"
        If mintOsLanguage <> OS_LANGUAGE.JPN Then
            strMsg = "Received NAK." & vbCrLf & _
                     "Error Code = " & intErrCode.ToString()
            strCaption = "Communication error"
        End If

        ' The command ID line is added only when the NAK names a command.
        If Not strErrCmd.Equals(String.Empty) Then
            If mintOsLanguage = OS_LANGUAGE.JPN Then
                strMsg &= vbCrLf & "識別子 = " & strErrCmd
            Else
                strMsg &= vbCrLf & "ID = " & strErrCmd
            End If

        End If

        '****************************************************
        'NAKエラーコードから表示する文字列を引き出す
        'ただし、エラーコードには負の値もあり
        'TTM-200プロトコル仕様書 p.26 表 25 エラーコード一覧
        '更に集合エラーコードも-(マイナス)でセットされる仕様なので
        '集合コードがセットされている場合にはそのコードに対する
        '文字列が登録されてなくNAK_ERR_MSGの範囲外となり
        'ハンドルされずにVB6側で内部エラーが発生するので注意
        '****************************************************
        If intErrCode >= 0 AndAlso intErrCode <= NAK_ERR_MSG.GetLength(1) - 1 Then
            ' NAK_ERR_MSG is indexed by language, then code; only codes within its second
            ' dimension are looked up, so a negative code such as -3 falls to the generic text.
            strMsg &= vbCrLf & NAK_ERR_MSG(mintOsLanguage, intErrCode) & vbCrLf
        Else
            Select Case mintOsLanguage
                Case OS_LANGUAGE.JPN
                    strMsg &= vbCrLf & "予期せぬエラー" & vbCrLf
                Case Else
                    strMsg &= vbCrLf & "unexpected error" & vbCrLf
            End Select
        End If

        ' Most branches retry through mdelRetry, which still points at whichever step method last
        ' set it.
        Select Case mintMainStatus
            Case MAIN_STATE.GetParam
                ' Any NAK during a parameter read forces mintPassEnabled to LOCK.
                If mintPassEnabled <> PASS.LOCK Then
                    mintPassEnabled = PASS.LOCK
                End If
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    '再試行
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnGetParamError(strErrCmd) '読込みエラー
                    If mintOsLanguage = OS_LANGUAGE.JPN Then
                        strMsg &= vbCrLf & "処理を継続しますか？"
                    Else
                        strMsg &= vbCrLf & "Continue processing?"
                    End If

                    ' The prompt appears only after the retries are used up.
                    If MessageBox.Show(strMsg, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                        If mstrSndCmd(mintCmdIdx) = strErrCmd Then
                        End If
                        mintRetryCount = 0
                        ' Yes resends the current command mstrSndCmd(mintCmdIdx) as a normal step
                        ' with the retry count cleared; No drops to Idle.
                        DoGetParam(mstrSndCmd(mintCmdIdx), "", False)
                    Else
                        '通信エラー発生
                        mintMainStatus = MAIN_STATE.Idle
                        RaiseEvent OnCommunicationError()
                    End If
                End If

            Case MAIN_STATE.SetParam
                ' Any NAK during a parameter write also forces the lock state.
                If mintPassEnabled <> PASS.LOCK Then
                    mintPassEnabled = PASS.LOCK         '未ロックならロックする
                End If
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    '再試行
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    ' After retries are used up, these commands get one extra write attempt before
                    ' the user is asked; other commands go straight to the prompt.
                    If strErrCmd.Equals("SLH") OrElse strErrCmd.Equals("SLL") OrElse _
                                                    strErrCmd.Equals("PX1") OrElse _
                                                    strErrCmd.Equals("PX2") OrElse _
                                                    strErrCmd.Equals("PY1") OrElse _
                                                    strErrCmd.Equals("PY2") OrElse _
                                                    strErrCmd.Equals("SV1") OrElse _
                                                    strErrCmd.Equals("MH1") OrElse _
                                                    strErrCmd.Equals("ML1") OrElse _
                                                    strErrCmd.Equals("MH2") OrElse _
                                                    strErrCmd.Equals("ML2") OrElse _
                                                    strErrCmd.Equals("FSH") OrElse _
                                                    strErrCmd.Equals("FSL") OrElse _
                                                    strErrCmd.Equals("FH2") OrElse _
                                                    strErrCmd.Equals("FL2") OrElse _
                                                    strErrCmd.Equals("LOC") OrElse _
                                                    strErrCmd.Equals("1MS") OrElse _
                                                    strErrCmd.Equals("2MS") OrElse _
                                                    strErrCmd.Equals("SFM") OrElse _
                                                    strErrCmd.Equals("MV1") OrElse _
                                                    strErrCmd.Equals("MV2") OrElse _
                                                    strErrCmd.Equals("TH1") OrElse _
                                                    strErrCmd.Equals("TH2") OrElse _
                                                    strErrCmd.Equals("TL1") OrElse _
                                                    strErrCmd.Equals("TL2") Then
                        '-----NAKを受信した試行回数を確認する-----
                        '1回目なら同コマンドで一度再試行する
                        '再試行でも通信失敗なら従来どおりのシーケンス
                        If mintNakState(mintCmdIdx) < 1 AndAlso mintSecondWriteRetry <= 0 Then
                            ' Marks the command so the extra attempt happens once. mintRetryCount
                            ' stays above the limit, so a second NAK for the same command skips
                            ' retries and goes directly to the prompt.
                            mintNakState(mintCmdIdx) = 1
                            DoSetParam(False)            '再トライ
                        Else
                            RaiseEvent OnSetParamError(strErrCmd) '書込みエラー
                            If mintOsLanguage = OS_LANGUAGE.JPN Then
                                strMsg &= vbCrLf & "処理を継続しますか？"
                            Else
                                strMsg &= vbCrLf & "Continue processing?"
                            End If

                            If MessageBox.Show(strMsg, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                                ' Continuing clears the retry count and resumes the write from the
                                ' current command.
                                mintRetryCount = 0
                                DoSetParam(False)
                            Else
                                '通信エラー発生
                                mintMainStatus = MAIN_STATE.Idle
                                RaiseEvent OnCommunicationError()
                            End If
                        End If
                    Else
                        RaiseEvent OnSetParamError(strErrCmd) '書込みエラー
                        If mintOsLanguage = OS_LANGUAGE.JPN Then
                            strMsg &= vbCrLf & "処理を継続しますか？"
                        Else
                            strMsg &= vbCrLf & "Continue processing?"
                        End If

                        If MessageBox.Show(strMsg, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                            ' Same continue-or-stop choice as the one for the listed commands.
                            mintRetryCount = 0
                            DoSetParam(False)
                        Else
                            '通信エラー発生
                            mintMainStatus = MAIN_STATE.Idle
                            RaiseEvent OnCommunicationError()
                        End If
                    End If
                End If

            Case MAIN_STATE.Pooling         'Pooling中にエラー(TTM-200からNAKが戻された場合)
                ' A NAK while polling is reported but does not stop polling: the state stays
                ' Pooling, mintDoPooling restarts at 0 and polling resumes directly, with no retry
                ' counting.
                RaiseEvent OnCommunicationError()
                mintMainStatus = MAIN_STATE.Pooling
                mintDoPooling = 0
                'プーリングに復帰
                DoPooling(False)

            Case MAIN_STATE.ReadType
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    '再試行
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    ' After retries are used up there is only an OK prompt; the read sequence is
                    ' always abandoned.
                    MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    '通信エラー発生
                    mintMainStatus = MAIN_STATE.Idle
                    RaiseEvent OnCommunicationError()
                End If

            Case MAIN_STATE.GetTrend
                ' From loop step 7 onward the NAK is passed to DoGetTrend as a CL_NAK reply, so
                ' that history is discarded; at earlier steps the trend information fetch is
                ' abandoned instead.
                If mintLoopCount >= 7 Then
                    DoGetTrend(strErrCmd, CL_NAK.ToString()) '履歴廃棄
                    RaiseEvent OnTrendError(strMsg)
                Else
                    RaiseEvent OnGetTrendInfoError(strMsg) '情報取得中止
                    'メインステータスがTRENDのままだとトレンド情報なしの場合
                    'MainLib.MainLib.vbのDoGetTrend()にて要求されたトレンドデータの
                    '合計が取得された全トレンド情報の合計と合わない場合に永続コマンドになる
                    'その場合の処理によっては永久ループになるので
                    'TTM-200からNAKが返される場合も意図的にIdle状態にする
                    mintMainStatus = MAIN_STATE.Idle
                End If

            Case MAIN_STATE.GetBank
                '再試行
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)

                Else
                    '第3引数まで対応した場合はメソッドのシグニチャが異なるので分ける必要あり
                    If strErrCmd.Equals("TTM") OrElse strErrCmd.Equals("BNK") Then
                        '事前の通信接続確認の場合は特に何もしない
                    Else
                        ' TTM and BNK NAKs raise no bank error. For other commands, only a NAK
                        ' naming the entry at mintBankInfoCount raises OnGetBankError, and the
                        ' length check keeps a past-end count from indexing the array.
                        If mstrBankInfo IsNot Nothing AndAlso mstrBankInfo.Length > mintBankInfoCount Then
                            '通信接続確認ではない場合は該当バンクNo.の取得を取りやめる旨をイベント通知する
                            If mstrBankInfo(mintBankInfoCount) = strErrCmd Then
                                RaiseEvent OnGetBankError(mstrBankInfo(mintBankInfoCount), mintBankNoCount)
                            End If
                        End If
                    End If

                    If mintOsLanguage = OS_LANGUAGE.JPN Then
                        strMsg &= vbCrLf & "処理を継続しますか？"
                    Else
                        strMsg &= vbCrLf & "Continue processing?"
                    End If

                    If MessageBox.Show(strMsg, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        mintRetryCount = 0
                        ' Yes passes strErrCmd with data 00000 to DoGetBank as a normal step
                        ' entry; No resets bank handling through InitBank.
                        DoGetBank(strErrCmd, "00000", False)
                    Else
                        InitBank()
                    End If
                End If

            Case MAIN_STATE.SetBank
                '再試行
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    '第3引数まで対応した場合はメソッドのシグニチャが異なるので分ける必要あり
                    If strErrCmd.Equals("BNK") Then
                        '事前の通信接続確認の場合は特に何もしない
                    Else
                        If mstrBankInfo IsNot Nothing AndAlso mstrBankInfo.Length > mintBankInfoCount Then
                            '通信接続確認ではない場合は該当バンクNo.の書込みを取りやめる旨をイベント通知する
                            If mstrBankInfo(mintBankTurn(mintBankInfoCount)) = strErrCmd Then
                                ' mintBankTurn translates the position mintBankInfoCount into an
                                ' index into mstrBankInfo before the names are compared and the
                                ' error is raised.
                                RaiseEvent OnSetBankError(mstrBankInfo(mintBankTurn(mintBankInfoCount)), mintBankNoCount)
                            End If
                        End If
                    End If
                    If mintOsLanguage = OS_LANGUAGE.JPN Then
                        strMsg &= vbCrLf & "処理を継続しますか？"
                    Else
                        strMsg &= vbCrLf & "Continue processing?"
                    End If

                    If MessageBox.Show(strMsg, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        mintRetryCount = 0
                        ' Same continue-or-reset choice as for the bank read, driving DoSetBank
                        ' instead.
                        DoSetBank(strErrCmd, "00000", False)
                    Else
                        InitBank()
                    End If
                End If

                'LDWの時は特殊な場合なのでリトライしたらまずいことに対応
            Case MAIN_STATE.LDW
                ' Resends through mdelRetry without touching mintRetryCount, so the intMaxRetry
                ' limit does not apply in this state.
                If mdelRetry IsNot Nothing Then
                    Me.BeginInvoke(mdelRetry, True)
                End If

            Case Else       'TRENDとGETPARAMとSETPARAMとPOOLING以外
                ' Without a recorded retry step the NAK goes straight to the error message below.
                If mdelRetry IsNot Nothing Then
                    '再試行
                    mintRetryCount = mintRetryCount + 1
                    If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                        ' Exit Sub keeps a pending retry from also showing the error message and
                        ' dropping to Idle.
                        Me.BeginInvoke(mdelRetry, True)
                        Exit Sub
                    End If
                End If

                ' In normal mode with the stop process in use, the message lists every stop
                ' command so the user can check those settings.
                If mRWmode = READ_WRITE_MODE.NORMAL Then
                    If mblnNowUseStopProc = True Then
                        Dim sbdMsg As New StringBuilder
                        Dim strStopArray() As String = mclsStopProcManager.StopCommands
                        Dim sbdCmd As New StringBuilder
                        Dim i As Integer

                        ' Joins the stop commands with " , ", so three entries A, B and C give "A
                        ' , B , C"; an empty array adds a blank line.
                        For i = 0 To strStopArray.Length - 1
                            sbdCmd.Append(strStopArray(i))
                            If i <> strStopArray.Length - 1 Then
                                sbdCmd.Append(" , ")
                            End If
                        Next

                        If mintOsLanguage = OS_LANGUAGE.JPN Then
                            sbdMsg.AppendLine("設定が変更されている可能性があります。")
                            sbdMsg.AppendLine("設定値を確認してください。")
                            sbdMsg.AppendLine(sbdCmd.ToString)
                        Else
                            sbdMsg.AppendLine("Setting may be changed.")
                            sbdMsg.AppendLine("Please confirm a set point.")
                            sbdMsg.AppendLine(sbdCmd.ToString)
                        End If
                        strMsg = strMsg & vbCrLf & sbdMsg.ToString
                        mblnNowUseStopProc = False  '設定がかわっているかもしれないから
                    End If
                End If

                'TTM-160イニシャライズ中にNAK発生した場合、通信条件が他条件である可能性がある
                'のですぐに停止するようにしてみる。
                If (mintMainStatus = MAIN_STATE.Initialize AndAlso mintLoopCount >= 6) Then
                    ' ComSettings is put back to mudtComSet for a NAK from step 6 on during
                    ' Initialize, or from step 2 on during Backup; earlier steps keep the current
                    ' settings.
                    ctrlRs232c.ComSettings = mudtComSet
                End If

                'TTM-160バックアップ中にNAK発生した場合、通信条件が他条件である可能性がある
                'のですぐに停止するようにしてみる。
                If (mintMainStatus = MAIN_STATE.Backup AndAlso mintLoopCount >= 2) Then
                    ctrlRs232c.ComSettings = mudtComSet
                End If

                'メッセージを表示
                MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)

                '通信エラー発生
                mintMainStatus = MAIN_STATE.Idle

                RaiseEvent OnCommunicationError()
                ' The retry count is cleared after the error is reported, so the next sequence
                ' starts counting from zero.
                mintRetryCount = 0
        End Select

    End Sub

    ''' <summary>
    ''' A port initialisation failure is shown with the text supplied by ctrlRs232c and reported as
    ''' a communication error.
    ''' </summary>
    Private Sub ctrlRs232c_OnInitErr(ByVal strErrMsg As String) Handles ctrlRs232c.OnInitErr

        MessageBox.Show(strErrMsg, "ComPortError", MessageBoxButtons.OK, MessageBoxIcon.Error)
        RaiseEvent OnCommunicationError()

    End Sub

    ''' <summary>
    ''' 読込み完了時イベント
    ''' </summary>
    ''' <param name="strCommand"></param>
    ''' <param name="strData"></param>
    ''' <remarks></remarks>
    Private Sub ctrlRs232c_OnReadResponse(ByVal strCommand As String, ByVal strData As String) Handles ctrlRs232c.OnReadResponse

        ' 数値データに含まれるピリオドをカンマに置き換える
        '------------------------------------------------------
        ' デザインレビュー (2012.3.23)
        ' 問題点
        'TTM-200側の通信パラメータ「Read/Write Data Character」をカンマにしてもフレームデータ中はコンマにならず
        '必ずピリオドが使用されてしまう場合、大きな値部分にはカンマは付かないがピリオドが付き
        '小数点以下の値はどちらで設定されているかによってWindows設定によらずカンマとピリオドの設定に依存してしまう
        '少なくともWindows設定をカンマとした場合に、TTM-200側をピリオドにして通信したものを受信する場合に
        '対処させるためにピリオドをカンマに置換する処理が入っていると思われる
        'しかし、Windows設定をピリオドとした場合に、TTM-200側をカンマにして通信したものを受信する場合には
        'カンマがピリオドに置換されてしまい問題が発生するため
        'カンマで設定してある場合のみピリオドをカンマに置換する処理を追加する
        ' 動作確認
        'Windows設定をカンマとして、TTM-160を使ってTTM-200とカンマ設定/ピリオド設定ともに疎通確認済み
        ' 仕様精査
        'TTM-200プロトコル仕様書 Rev.74 (2012.1.11付)
        ' 7.6 パラメータ値数値フォーマットの表現
        'P28(実は参照先間違いで、TTM-200プロトコル仕様書 Rev.53 (2011.1.27付) P17 7.1も同様の記載)
        ' ・数値データはValue1とValue2の間にデータ値を表す'.' (ピリオド)あるいは,(カンマ)がある。
        '   この小数点区切り記号の設定はRead/Write Data Characterコマンドにより設定する。
        ' ・小数点を示すための記号をピリオド'.'にする場合には、数値データのテキスト表現では小数点に
        '   ピリオドを使う。数値データの項目区切り記号はカンマを使う。
        ' ・小数点を示すための記号をカンマ','にする場合には、数値データのテキスト表現では小数点に
        '   カンマを使う。数値データの項目区切り記号は半角スペースを使う。
        'ということで、ピリオド設定の場合もカンマ設定とするが、データ受信時にピリオドを
        'カンマに変換するとピリオド設定の場合のバグの元となるためカンマのみ変換しないように処理を追加する
        '-----------------------------------------------------
        If CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            ' Under a culture whose decimal separator is a comma, a value of 12.5 becomes 12,5.
            ' Under a period culture the data is left exactly as received.
            If strData.IndexOf(".") >= 0 Then
                strData = strData.Replace("."c, ","c)
            End If
        End If

        ' A reply the step rejects keeps its retry count; any other read reply clears it after
        ' it is dispatched, so earlier failures do not count against the next step.
        Dim intRetryCount As Integer = mintRetryCount

        '********************************
        '各状態遷移イベントのトリガー
        '********************************
        Select Case mintMainStatus

            ' While polling, each known status reply is forwarded as its own event.
            Case MAIN_STATE.Pooling         'ポーリングの時はイベント発生

                Select Case strCommand
                    ' Some command names carry a leading space and must match exactly as written.
                    Case " DP"
                        RaiseEvent OnDPStatusChanged(strData)
                    Case "CNT"
                        RaiseEvent OnCNTStatusChanged(strData)
                    Case " CF"
                        RaiseEvent OnCFStatusChanged(strData)
                    Case "PV1"
                        RaiseEvent OnPV1StatusChanged(strData)
                    Case "CSV"
                        ' A CSV reply is reported through OnSV1StatusChanged.
                        RaiseEvent OnSV1StatusChanged(strData)
                    Case "MV1"
                        RaiseEvent OnMV1StatusChanged(strData)
                    Case "MV2"
                        RaiseEvent OnMV2StatusChanged(strData)
                    Case "OM1"
                        RaiseEvent OnOM1StatusChanged(strData)
                    Case "OM2"
                        RaiseEvent OnOM2StatusChanged(strData)
                    Case "EM1"
                        RaiseEvent OnEM1StatusChanged(strData)
                End Select
                ' Every polling reply, known or not, continues the polling cycle.
                DoPooling(False)

            Case MAIN_STATE.GetParam       'パラメータ読込み中
                DoGetParam(strCommand, strData, False)

            Case MAIN_STATE.ReadType
                DoReadType(strCommand, strData, False)

            Case MAIN_STATE.GetBank
                DoGetBank(strCommand, strData, False)

            Case MAIN_STATE.SetBank
                DoSetBank(strCommand, strData, False)

            Case MAIN_STATE.GetTrend
                DoGetTrend(strCommand, strData)

            Case MAIN_STATE.ChkState    '動作状態の問い合わせ中
                DoCheckStatus(strCommand, strData, False)

            Case MAIN_STATE.ReadbANKH
                ' Integer.TryParse only checks the value here, and it is parsed again on the next
                ' line. A valid BKH reply moves to ChkState and starts DoCheckStatus with empty
                ' command and data.
                If strCommand.Equals("BKH") AndAlso Integer.TryParse(strData, Nothing) Then
                    mintRetryCount = 0
                    mintbANKHVal = Integer.Parse(strData)
                    mintMainStatus = MAIN_STATE.ChkState
                    DoCheckStatus("", "", False)
                Else
                    ' Increasing mintRetryCount here also stops the reset at the end of this
                    ' handler from clearing it.
                    mintRetryCount = mintRetryCount + 1
                    If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                        '再試行
                        Me.BeginInvoke(mdelRetry, True)
                        ' Exit Select skips only the remaining branch; the check after End Select
                        ' still runs.
                        Exit Select
                    Else
                        '通信エラー発生 
                        RaiseEvent OnCommunicationError()
                    End If
                End If

            Case MAIN_STATE.SetStepData
                DoSetStepData(strCommand, strData, False)

            Case MAIN_STATE.GetStepData
                DoGetStepData(strCommand, strData, False)

            Case MAIN_STATE.StopProcess
                DoCheckStopProc(strCommand, strData, False)

            Case MAIN_STATE.CheckLDWState
                DoCheckLDWState(strCommand, strData, False)

        End Select
        ' For example, with 2 on entry, a step that accepts the reply and leaves the count at 2
        ' ends with 0, while a step that raises it to 3 keeps 3.
        If mintRetryCount = intRetryCount Then mintRetryCount = 0

    End Sub

    Private Sub ctrlRs232c_OnSendComplete(ByVal strData As String) Handles ctrlRs232c.OnSendComplete

        ' The text from each completed send is forwarded as a status message.
        RaiseEvent OnStatusChangedMessage(strData)

    End Sub

    Private Sub ctrlRs232c_OnReceivedComplete(ByVal strData As String) Handles ctrlRs232c.OnReceivedComplete

        ' Received frames are reported through the same status event as sends, so one subscriber
        ' sees both directions.
        RaiseEvent OnStatusChangedMessage(strData)

    End Sub


End Class
