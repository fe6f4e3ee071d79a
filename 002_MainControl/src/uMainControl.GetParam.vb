' Reads device parameters over the serial link as a step machine, and starts the matching
' parameter write. DoGetParam is entered once per step, either through a BeginInvoke of the kicker
' or through the retry delegate. mintLoopCount picks the step: send the read, take the reply, send
' the LBD request, take the LBD reply, send the password, settle the lock, then handle banks or
' finish. mintCmdIdx walks mstrSndCmd, and results collect in mstrReadData and mintBlindState.
' They are then reported through OnParamReceivedComplete or passed on to bank, step, loader or
' stop processing. SetParam resets this shared state and starts the set run, and SetBankTurn
' orders the bank commands for it.
Imports SystemDef.SystemDefWrap
Imports Rs232cControl

Partial Public Class uMainControl
    Inherits System.Windows.Forms.UserControl

#Region " 内部処理 "
    ' ----------------------------------------------------------------------
    ' [処理]　パラメータ取得処理
    ' ----------------------------------------------------------------------
    Private Sub DoGetParam(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "",
                           Optional ByVal blnRetry As Boolean = False)
        ' intComRet records what this step did and drives the retry block at the end. It stays
        ' IDLE for steps that neither send nor check a reply, such as skips, completion and a
        ' non-numeric LBD reply.
        Dim intComRet As COM_RESULT = COM_RESULT.IDLE
        Dim strRecieveID() As String = New String(0) {}
        Dim intCnt As Integer
        Dim intStart As Integer
        Dim intEnd As Integer
        Dim intCount As Integer
        Dim i As Integer

        ' Ignores late replies or kicks once the main state has left GetParam, for example after
        ' completion has set it to IDLE.
        If mintMainStatus <> MAIN_STATE.GetParam Then
            Exit Sub
        End If

        ' Keeps a delegate to this method so the retry block can re-enter it with blnRetry True,
        ' which leaves mintLoopCount unchanged and so repeats the current step.
        mdelRetry = AddressOf DoGetParam
        ' Only a fresh call advances the step; a retry runs the same case again.
        If Not blnRetry Then
            mintLoopCount = mintLoopCount + 1
        End If

        Dim delDoKicker As DoKickerDelegate = AddressOf DoKicker
        Select Case mintLoopCount
            '送信ｰｰｰｰｰｰｰｰｰ
            Case 1
                '全てのｺﾏﾝﾄﾞを処理対象としない
                If mstrSndCmd(mintCmdIdx).Equals("000") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("001") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("002") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("003") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("004") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("005") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("006") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("007") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("008") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("009") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("010") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("011") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("012") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("013") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("014") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("015") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("016") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("017") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("018") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("019") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("020") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("021") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("022") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("023") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("BKU") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("PAS") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("TB1") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("TB2") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("TB3") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("STS") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("STM") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("PRM") Then
                    ' These commands are not read here. Setting 2 makes the next kicked call
                    ' increment to 3, the LBD step, so their blind state is still handled there.
                    mintLoopCount = 2
                    Me.BeginInvoke(delDoKicker)
                    Exit Sub
                End If

                'Pass状態がOpen, ADDITION BITSでない場合は送信しない
                If mstrSndCmd(mintCmdIdx).Equals("NDS") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("ADL") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("ADM") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("ADH") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("PVC") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("E1D") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("E2D") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("E3D") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("E4D") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("BLD") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("RES") Then
                    ' A protected command with the lock not open jumps to 4, so the next call runs
                    ' case 5 and sends the password before the command is read.
                    If mintPassEnabled <> PASS.LOCK_OPEN Then
                        mintLoopCount = 4
                        Me.BeginInvoke(delDoKicker)
                        Exit Sub
                    End If
                End If

                If mstrSndCmd(mintCmdIdx).Equals("B01") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B02") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B03") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B04") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B05") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B06") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B07") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B08") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B09") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B10") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B11") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B12") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B13") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B14") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B15") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("B16") Then
                    ' Bank slot commands B01 to B16 are read whatever execution state the caller
                    ' gave, because case 7 needs their values.
                    mintExecState(mintCmdIdx) = 1
                End If

                'BANK処理以外のｽﾃｯﾌﾟ処理判定
                If mstrSndCmd(mintCmdIdx).Equals("SS1") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("SS2") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("SS3") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("SS4") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("SS5") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("SS6") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("SS7") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("SS8") Then
                    ' A step command that is due is not read here. The flag makes case 7 call
                    ' GetStepData later, and the jump to 2 continues with the LBD check.
                    If mintExecState(mintCmdIdx) = 1 Then
                        If (Not mblnStepPrcFlg) Then
                            mblnStepPrcFlg = True
                        End If
                        mintLoopCount = 2
                        Me.BeginInvoke(delDoKicker)
                        Exit Sub
                    End If
                End If

                '停止時ﾃﾞｰﾀのｺﾏﾝﾄﾞならlist読込
                If mintWorkType = cSystemDef.WORK_TYPE.TTM200 AndAlso _
                    mRWmode = READ_WRITE_MODE.NORMAL AndAlso _
                    (Not mclsStopProcManager Is Nothing) AndAlso _
                    mclsStopProcManager.Contains(mstrSndCmd(mintCmdIdx)) AndAlso _
                    mintExecState(mintCmdIdx) = 1 Then
                    ' For TTM200 in normal mode, a command held by the stop-process manager takes
                    ' its stored value instead of a serial read, then goes on to the LBD check.
                    mstrReadData(mintCmdIdx) = mclsStopProcManager.GetTempData(mstrSndCmd(mintCmdIdx))
                    mintLoopCount = 2
                    Me.BeginInvoke(delDoKicker)
                    Exit Sub
                End If

                If mintExecState(mintCmdIdx) = 1 Then   '実行対象の場合
                    '1ｺﾏﾝﾄﾞ送信
                    If ctrlRs232c.SendReadRequest(ADDR, mstrSndCmd(mintCmdIdx)) = COM_RESULT.SEND_OK Then
                        intComRet = COM_RESULT.SEND_OK
                        'ﾊﾟｽが開いている時は次ｺﾏﾝﾄﾞ送信時にﾛｯｸｸﾛｰｽﾞ状態に遷移
                        If mintPassEnabled = PASS.LOCK_OPEN Then
                            ' An open lock covers one read only. After this send it drops back to
                            ' LOCK, so the next protected command sends the password again.
                            mintPassEnabled = PASS.LOCK
                        End If
                    Else
                        intComRet = COM_RESULT.SEND_ERROR
                    End If
                Else    '未実行の場合
                    '進捗表示値更新
                    RaiseEvent OnProgresStatusChanged(mintCmdIdx, mstrSndCmd.Length - 1)
                    '実行しない場合はLBD(203)で初期化
                    mintBlindState(mintCmdIdx) = 1
                    ' A command not marked for execution sends nothing and gets blind state 1.
                    ' Loop count 0 makes the next call start case 1 for the next index.
                    mintCmdIdx = mintCmdIdx + 1
                    mintLoopCount = 0
                    Me.BeginInvoke(delDoKicker)
                End If
                '受信処理ーーーー
            Case 2
                'データ有の場合
                If strCmd = mstrSndCmd(mintCmdIdx) Then
                    ' A reply is accepted only when its command matches the one sent. Otherwise
                    ' the error path lowers the loop count to 1, so the retry sends the read
                    ' again.
                    mstrReadData(mintCmdIdx) = strData
                    If strCmd.Equals("BNK") Then
                        ' A BNK reply also records the bank number the device currently holds.
                        mstrCurrentBankNo = strData
                    End If
                    intComRet = COM_RESULT.RECIEVED_OK
                    Me.BeginInvoke(delDoKicker)
                Else
                    intComRet = COM_RESULT.RECIEVED_ERROR
                End If
                'LBD確認処理
            Case 3
                'SV1(サウンド確認の場合は無視し次コマンドへ
                If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP AndAlso mstrSndCmd(mintCmdIdx) = "SV1" Then
                    ' No LBD request is sent for SV1. The kick lands on case 4, whose TTM04SP SV1
                    ' branch advances the index.
                    Me.BeginInvoke(delDoKicker)
                    Exit Sub
                End If
                ' For version types 0 and 1, the commands 021 to 023, STS, STM and PRM get no LBD
                ' request and the index advances. When the new index reaches mstrSndCmd.Length -
                ' 1, loop count 6 makes the next call run case 7; otherwise case 1 runs for the
                ' new index.
                If mintVerType < 2 Then
                    If mstrSndCmd(mintCmdIdx).Equals("021") OrElse _
                       mstrSndCmd(mintCmdIdx).Equals("022") OrElse _
                       mstrSndCmd(mintCmdIdx).Equals("023") OrElse _
                       mstrSndCmd(mintCmdIdx).Equals("STS") OrElse _
                       mstrSndCmd(mintCmdIdx).Equals("STM") OrElse _
                       mstrSndCmd(mintCmdIdx).Equals("PRM") Then
                        mintCmdIdx = mintCmdIdx + 1
                        If mintCmdIdx >= mstrSndCmd.Length - 1 Then
                            mintLoopCount = 6
                        Else
                            mintLoopCount = 0
                        End If
                        Me.BeginInvoke(delDoKicker)
                        Exit Sub
                    End If
                End If

                ' Requests the blind (LBD) state of the same command; its reply is handled in case
                ' 4.
                If ctrlRs232c.SendReadBlindRequest(ADDR, mstrSndCmd(mintCmdIdx)) = COM_RESULT.SEND_OK Then
                    intComRet = COM_RESULT.SEND_OK
                Else
                    intComRet = COM_RESULT.SEND_ERROR
                End If

            Case 4
                If strCmd = mstrSndCmd(mintCmdIdx) Then
                    ' A numeric reply becomes the blind state of this index; for example, "2"
                    ' stores 2.
                    If IsNumeric(strData) Then
                        mintBlindState(mintCmdIdx) = CInt(strData)
                        intComRet = COM_RESULT.RECIEVED_OK
                        '進捗表示値更新
                        RaiseEvent OnProgresStatusChanged(mintCmdIdx, mstrSndCmd.Length - 1)
                        ' Index Length - 1 is the last entry. On completion TTM04SP goes to IDLE
                        ' and raises the result event, while TTM200 goes on to bank handling in
                        ' case 7.
                        If mintCmdIdx >= mstrSndCmd.Length - 1 Then
                            '全取得終了
                            If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                                mintMainStatus = MAIN_STATE.IDLE
                                'Partｸﾗｽへ処理結果を返す
                                RaiseEvent OnParamReceivedComplete(mstrReadData, mintBlindState, mintExecState)
                            End If
                            'ADJの場合はBank処理へ
                            If mintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                                mintLoopCount = 6
                                Me.BeginInvoke(delDoKicker)
                            End If
                        Else
                            'TTM04SP LBDコマンド終了後ASC確認まで終了
                            mintCmdIdx = mintCmdIdx + 1
                            mintLoopCount = 0
                            Me.BeginInvoke(delDoKicker)
                        End If
                    ElseIf mstrSndCmd.Length - 1 > mintCmdIdx Then   '未応答,ASC11以降
                        ' A non-numeric LBD reply before the last entry is stored as -1 and
                        ' skipped without a retry.
                        mintBlindState(mintCmdIdx) = -1
                        mintCmdIdx = mintCmdIdx + 1
                        mintLoopCount = 0
                        Me.BeginInvoke(delDoKicker)
                    Else    'ASC11の未応答は終了
                        If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                            mintMainStatus = MAIN_STATE.IDLE
                            'Partｸﾗｽへ処理結果を返す
                            RaiseEvent OnParamReceivedComplete(mstrReadData, mintBlindState, mintExecState)
                        End If
                        'ADJの場合はBank処理へ
                        If mintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                            mintLoopCount = 6
                            Me.BeginInvoke(delDoKicker)
                        End If
                    End If
                    'LBD 	203,210コマンドの場合(SV1, PV1共に処理は同じ)
                ElseIf mintWorkType = cSystemDef.WORK_TYPE.TTM04SP AndAlso mstrSndCmd(mintCmdIdx) = "SV1" Then
                    '進捗表示値更新
                    RaiseEvent OnProgresStatusChanged(mintCmdIdx, mstrSndCmd.Length - 1)
                    If mintCmdIdx >= mstrSndCmd.Length - 1 Then
                        '全取得終了
                        If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                            mintMainStatus = MAIN_STATE.IDLE
                            'Partｸﾗｽへ処理結果を返す
                            RaiseEvent OnParamReceivedComplete(mstrReadData, mintBlindState, mintExecState)
                        End If
                    Else
                        'TTM04SP LBDコマンド終了後ASC確認まで終了
                        mintCmdIdx = mintCmdIdx + 1
                        mintLoopCount = 0
                        Me.BeginInvoke(delDoKicker)
                    End If
                Else
                    ' On a mismatched LBD reply the retry lowers the loop count to 3, so the LBD
                    ' request is sent again.
                    intComRet = COM_RESULT.RECIEVED_ERROR
                End If
                'PassWord送信
            Case 5
                If mintExecState(mintCmdIdx) = 1 Then
                    ' The password goes out as a PAS write with "0" in front of it. The lock stays
                    ' LOCK_OPENING until case 6 runs after the reply.
                    If ctrlRs232c.SendWriteRequest(ADDR, "PAS", "0" & mstrPassword) = COM_RESULT.SEND_OK Then
                        mintPassEnabled = PASS.LOCK_OPENING
                        intComRet = COM_RESULT.SEND_OK
                    Else
                        intComRet = COM_RESULT.SEND_ERROR
                    End If
                Else
                    RaiseEvent OnProgresStatusChanged(mintCmdIdx, mstrSndCmd.Length - 1)
                    mintCmdIdx = mintCmdIdx + 1
                    mintLoopCount = 0
                    Me.BeginInvoke(delDoKicker)
                End If
            Case 6
                ' Runs after the password reply. An opening lock becomes LOCK_OPEN and loop count
                ' 0 runs case 1 again for the same index, so the protected command is now sent;
                ' otherwise the lock is set to LOCK and the index moves on.
                intComRet = COM_RESULT.IDLE
                mintLoopCount = 0
                If mintPassEnabled = PASS.LOCK_OPENING Then
                    mintPassEnabled = PASS.LOCK_OPEN
                Else
                    mintPassEnabled = PASS.LOCK
                    mintCmdIdx = mintCmdIdx + 1
                End If
                Me.BeginInvoke(delDoKicker)
            Case 7
                'ﾊﾞﾝｸ処理
                '領域確定
                intStart = IsSendCommandIndex("B01")
                ' B01 and B16 bound the bank slot range in the command list. For example, with B01
                ' at 40 and B16 at 55, both arrays get 16 slots, numbered 0 to 15.
                intEnd = IsSendCommandIndex("B16")
                ReDim strRecieveID(intEnd - intStart)
                '着脱するBNK設定値のｺﾏﾝﾄﾞを持ってくる
                ReDim mstrBankParam(intEnd - intStart)
                intCount = 0
                For intCnt = intStart To intEnd
                    'ﾃﾞｰﾀをstrReadData→strBankParamに移動し
                    '同時にﾊﾞﾝｸ着脱の必要があるｺﾏﾝﾄﾞをstrRecieveIDに抜き出す
                    If Not mstrReadData(intCnt) Is Nothing Then
                        mstrBankParam(intCnt - intStart) = mstrReadData(intCnt).Trim
                        ' Each bank slot holds a caption. When the caption maps to a command, that
                        ' command's name is collected as one to read per bank.
                        i = IsSndCaptionIndex(mstrReadData(intCnt).Trim)
                        If i >= 0 Then
                            strRecieveID(intCount) = mstrSndCmd(i)
                            intCount = intCount + 1
                        End If
                    End If
                Next
                ' Follow-up order: bank reads when any were collected and bank read/write is on,
                ' then step data, then the LDW check in loader mode or the stop process otherwise.
                ' Each branch sets IDLE first so the next operation can start.
                If intCount > 0 AndAlso mblnBankRW Then
                    ' Shrinks the list to its filled part; for example, 3 matches out of 16 slots
                    ' leave 3 names.
                    ReDim Preserve strRecieveID(intCount - 1)
                    mintMainStatus = MAIN_STATE.IDLE    '再度実行するためにidle状態
                    GetBank(strRecieveID)
                ElseIf mblnStepPrcFlg Then
                    mintMainStatus = MAIN_STATE.IDLE    '再度実行するためにidle状態
                    GetStepData()
                Else
                    '完了判定
                    If mRWmode = READ_WRITE_MODE.LOADER Then
                        'ﾛｰﾀﾞｰの場合はＬＤW状態のチェック
                        mintMainStatus = MAIN_STATE.IDLE    '再度実行するためにidle状態
                        ' GetComplete is stored as the state to reach after the follow-up check.
                        mintNextStatus = MAIN_STATE.GetComplete
                        CheckLDWState()
                    Else
                        mintMainStatus = MAIN_STATE.IDLE    '再度実行するためにidle状態
                        mintNextStatus = MAIN_STATE.GetComplete
                        ReflexiveStopProc()
                    End If
                End If
        End Select

        '送信後の処理
        Select Case intComRet
            Case COM_RESULT.IDLE

            Case COM_RESULT.SEND_OK

            Case COM_RESULT.SEND_ERROR
                ' A send failure runs the same step again until the retry count passes
                ' intMaxRetry. After that, the communication error is raised for the caller to
                ' classify.
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    'リトライ処理
                    Me.BeginInvoke(mdelRetry, True)
                Else    '最大規定回数に達した
                    RaiseEvent OnCommunicationError()   '上位にてエラー群へ振り分け
                End If
            Case COM_RESULT.RECIEVED_OK
                ' A good reply resets the retry count, so the limit counts consecutive failures.
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount = mintRetryCount + 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    '同じｺﾏﾝﾄﾞをもう一度送信
                    mintLoopCount = mintLoopCount - 1
                    Me.BeginInvoke(mdelRetry, True)
                Else    '最大規定回数に達した
                    RaiseEvent OnCommunicationError()   '上位にてエラー群へ振り分け
                End If
        End Select
    End Sub

#End Region

#Region "外部からのアクセス"

    ' ----------------------------------------------------------------------
    ' [機能]　メニュー項目(PM/PF設定・読込み)のパラメータを設定する
    ' ----------------------------------------------------------------------
    Public Function SetParam(ByVal strData() As String, ByVal intExecState() As Integer, _
                             ByVal intBlindState() As Integer, Optional ByVal strPassword As String = "0000") As Integer

        ' Tries to enable the control first and returns 0 if it stays disabled.
        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then
                Return 0
            End If
        End If

        ' Starts only from IDLE; while another operation is running it returns 0.
        If mintMainStatus = MAIN_STATE.IDLE Then
            ReDim mintNakState(mstrSndCmd.Length - 1)
            Array.Clear(mintNakState, 0, mintNakState.Length)
            mintCmdIdx = 0                      'ｺﾏﾝﾄﾞｲﾝﾃﾞｯｸｽ
            mintLoopCount = 0
            ' The caller's arrays are kept by reference, not copied, so the caller and this
            ' control share later changes to them.
            mstrSetData = strData               '設定ﾃﾞｰﾀ保持
            mintExecState = intExecState        '実行状態保持
            mintBlindState = intBlindState      '電子ボリューム状態保持
            mstrPassword = strPassword          'ｿﾌﾄｳｪｱｷｰ保持
            ' The lock is taken as closed at the start of every set run.
            mintPassEnabled = PASS.LOCK 'ﾊﾟｽﾜｰﾄﾞはｾｯﾄ時にLOCKしているのが確定
            mintSetMdSkip = 0
            mintCancelExec = 0
            mblnStepPrcFlg = False
            mintSecondWriteRetry = 0            'SET 01の2回目書込みﾘﾄﾗｲｶｳﾝﾄ
            mintSEt19CheckCount = 0
            mintSEt20ModCount = 0
            mstrSEt20ModOFFCmdList.Clear()

            If mintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                Dim intCnt As Integer
                Dim intStart As Integer
                Dim intEnd As Integer
                Dim strRecieveID() As String
                Dim intRecieveLoop As Integer
                Dim i As Integer

                '領域確定
                intStart = IsSendCommandIndex("B01")
                intEnd = IsSendCommandIndex("B16")
                ReDim strRecieveID(intEnd - intStart)
                '対象のｂｎｋﾃﾞｰﾀ受信ID一覧を作成する
                intRecieveLoop = 0
                For intCnt = intStart To intEnd
                    ' Builds the list of bank-dependent commands from the values to set in the B01
                    ' to B16 slots, using the same caption mapping that case 7 applies to read
                    ' data.
                    i = IsSndCaptionIndex(mstrSetData(intCnt).Trim)
                    If i >= 0 Then
                        strRecieveID(intRecieveLoop) = mstrSndCmd(i)
                        intRecieveLoop = intRecieveLoop + 1
                    End If
                Next

                ' Cleared first so that a run with no bank commands keeps no list from an earlier
                ' run.
                mstrBankInfo = Nothing
                If intRecieveLoop > 0 Then
                    ReDim Preserve strRecieveID(intRecieveLoop - 1)
                    ReDim mstrBankInfo(strRecieveID.Length - 1)
                    Array.Copy(strRecieveID, mstrBankInfo, strRecieveID.Length)

                    '最後にbankﾙｰﾌﾟのため八ンドリング順を設定
                    SetBankTurn()
                End If
            End If

            mintNextStatus = MAIN_STATE.SetParam

            ' Version types 0 and 1 and every TTM04SP work start with the status check and bANKH = 7.
            ' Later TTM200 versions read bANKH first, starting from 0.
            If mintVerType <= 1 OrElse mintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                ' Version types 0 and 1 and TTM04SP start at bANKH 7 and go straight into the
                ' status check.
                mintbANKHVal = 7
                'ｽﾃｰﾀｽ確認のためADL:014からとる
                mintMainStatus = MAIN_STATE.ChkState
                DoCheckStatus()
            Else
                mintbANKHVal = 0
                ' If ReadBANKH returns 0, SetParam returns 0 as well.
                If ReadBANKH() = 0 Then
                    Return 0
                End If
            End If
            Return 1
        Else
            '処理中は実行不可
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Fills mintBankTurn with indices into mstrBankInfo: "INP" first, then " DP", then every other
    ''' entry in its order. For {"ABC", " DP", "INP"} the result is {2, 1, 0}. Only the first
    ''' occurrence of INP or " DP" is used, because the second loop skips both names.
    ''' </summary>
    Private Sub SetBankTurn()
        Dim strTemp As String
        Dim i, j As Integer
        ' " DP" includes its leading space and must match exactly.
        Dim strOrg() As String = {"INP", " DP"}
        mintBankTurn.Clear()
        For Each strTemp In strOrg
            '存在すればﾘｽﾄ追加
            j = Array.IndexOf(mstrBankInfo, strTemp)
            If j >= 0 Then
                mintBankTurn.Add(j)
            End If
        Next
        For i = 0 To mstrBankInfo.Length - 1
            '定義外のものがあればそのｺﾏﾝﾄﾞ
            j = Array.IndexOf(strOrg, mstrBankInfo(i))
            If j < 0 Then
                mintBankTurn.Add(i)
            End If
        Next
    End Sub

#End Region

#Region "Property"

    ''' <summary>BANKデータのProperty</summary>
    Public Property BankData() As String(,)
        Get
            ' Returns the stored array itself, not a copy.
            Return mstrSetBankData
        End Get
        Set(ByVal Value As String(,))
            mstrSetBankData = Value
        End Set
    End Property

#End Region

End Class
