' Sends a list of parameter writes to a device over RS-232C as a step-by-step state machine, one
' step per call of DoSetParam. mintLoopCount picks the step and mintCmdIdx picks the command. Each
' step queues the next one through BeginInvoke, so steps run later on the control's message loop
' instead of recursing. Per command, it can write a value, do a blind write, unlock a password, or
' skip. After the list is done it handles resends for NAKed commands, then finishes by sending
' STR, raising completion, or handing off to bank, step-data or stop-process handling. Send
' failures go through a shared retry counter and end in OnCommunicationError.
Option Strict Off
Option Explicit On

Imports SystemDef.SystemDefWrap
Imports Rs232cControl


Partial Public Class uMainControl
    Inherits System.Windows.Forms.UserControl

#Region " Declarations "
    'データ書き込みを行うコマンド
    '"  oFF"に対応するデータ

    'NAK時再送

    'メソッド呼び出し用デリゲート

    '通信エラー
    'Com設定変更
    'コマンド送信終了
    'プロセスステータス変更
#End Region

#Region " Methods "
    '------------------------------------------------------------
    ' Purpose   :  パラメータ設定
    '------------------------------------------------------------
    Private Sub DoSetParam(Optional ByVal blnRetry As Boolean = False)
        ' Only IDLE, SEND_OK, SEND_ERROR and RECIEVED_OK are assigned below; the final Select
        ' reads this value to decide on a retry.
        Dim enumResult As COM_RESULT
        Dim stComSettings As cSystemDef.COM_SETTINGS

        '2012.5.23 
        Dim delKicker As DoKickerDelegate

        ' Once a later step sets the main state to Idle, any queued kick or retry that still
        ' arrives returns here without doing anything.
        If mintMainStatus <> MAIN_STATE.SetParam Then
            Exit Sub
        End If

        'メソッド呼び出し用デリゲート
        mdelRetry = AddressOf DoSetParam
        ' A retry leaves the step number as it is, so the same step runs again. A normal entry
        ' moves one step ahead, so a value stored before a kick is one less than the case that
        ' runs next. For example, storing 6 leads to Case 7, and storing 0 leads to Case 1.
        If blnRetry = False Then
            mintLoopCount += 1
        End If

        enumResult = COM_RESULT.IDLE

        '2012.5.23
        delKicker = AddressOf DoKicker

        ' Steps: 1 decides how to handle command mintCmdIdx; 2 follows a write; 3 does a blind
        ' write; 4 closes a command or a pass; 5 and 6 finish for TTM04SP; 7 ends parameter
        ' setting; 8 and 9 handle the password unlock.
        Select Case mintLoopCount
            Case 1
                'コマンドインデックスがコマンド数と同じ又は小さい場合に処理を行う
                If mintCmdIdx >= mstrSetData.Length Then
                    '全てのコマンドを送信した
                    If mintWorkType = 0 Then
                        ' Stored as 6, the next normal entry runs Case 7 and ends the sequence.
                        mintLoopCount = 6
                        BeginInvoke(delKicker)
                    End If
                    If mintWorkType = 1 Then
                        ' Stored as 4, the next normal entry runs Case 5, which sends STR for
                        ' TTM04SP.
                        mintLoopCount = 4
                        BeginInvoke(delKicker)
                    End If
                    ' For a work type other than 0 or 1, nothing more is queued and the sequence
                    ' stops here.
                    Exit Sub
                End If

                '速度パラメータ№として設定する値か判定を行う
                If Not mstrSndCmd(mintCmdIdx).Equals("000") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("001") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("002") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("003") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("004") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("005") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("006") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("007") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("008") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("009") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("010") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("011") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("012") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("013") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("014") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("015") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("016") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("017") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("018") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("019") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("020") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("021") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("022") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("023") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("CM1") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("CM2") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("PV1") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("TIA") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("TA2") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("TA3") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("TB1") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("TB2") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("TB3") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("STS") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("STM") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("PRM") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("PAS") AndAlso _
                   Not mstrSndCmd(mintCmdIdx).Equals("BKU") AndAlso _
                   Not (mintSetMdSkip = 1 AndAlso mstrSndCmd(mintCmdIdx).Equals(" MD")) Then
                Else
                    ' This branch is taken when the command is a speed-parameter number, one of
                    ' the listed codes, or " MD" while mintSetMdSkip is 1. The normal write is
                    ' skipped and the next entry runs Case 3, the blind write.
                    mintLoopCount = 2
                    BeginInvoke(delKicker)
                    Exit Sub
                End If

                ' These commands need the password lock open first. Stored as 7, the next entry
                ' runs Case 8, which sends PAS. Case 9 then returns to Case 1 with the same index.
                If Not mstrSndCmd(mintCmdIdx).Equals("NDS") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("ADL") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("ADM") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("ADH") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("PVC") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("E1D") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("E2D") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("E3D") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("E4D") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("BLD") AndAlso Not mstrSndCmd(mintCmdIdx).Equals("RES") Then
                ElseIf mintPassEnabled <> PASS.LOCK_OPEN Then
                    mintLoopCount = 7
                    BeginInvoke(delKicker)
                    Exit Sub
                End If

                ' A command from SET19CMD_LIST, or an enabled one from SET20CMD_LIST, whose value
                ' equals STR_OFF_DATA skips the normal write and goes on to the blind write.
                If Array.IndexOf(SET19CMD_LIST, mstrSndCmd(mintCmdIdx)) >= 0 OrElse _
                   (Array.IndexOf(SET20CMD_LIST, mstrSndCmd(mintCmdIdx)) >= 0 AndAlso _
                      mintExecState(mintCmdIdx) = 1) Then
                    If mstrSetData(mintCmdIdx).Equals(STR_OFF_DATA) Then
                        mintLoopCount = 2
                        BeginInvoke(delKicker)
                        Exit Sub
                    End If
                End If

                'ステップデータ（工程）
                If Not mstrSndCmd(mintCmdIdx).Equals("SS1") AndAlso _
                    Not mstrSndCmd(mintCmdIdx).Equals("SS2") AndAlso _
                    Not mstrSndCmd(mintCmdIdx).Equals("SS3") AndAlso _
                    Not mstrSndCmd(mintCmdIdx).Equals("SS4") AndAlso _
                    Not mstrSndCmd(mintCmdIdx).Equals("SS5") AndAlso _
                    Not mstrSndCmd(mintCmdIdx).Equals("SS6") AndAlso _
                    Not mstrSndCmd(mintCmdIdx).Equals("SS7") AndAlso _
                    Not mstrSndCmd(mintCmdIdx).Equals("SS8") Then
                Else
                    ' The flag remembers that step data was present, so Case 7 calls SetStepData
                    ' later. The SS commands themselves skip the normal write.
                    If mintExecState(mintCmdIdx) = 1 Then
                        If mblnStepPrcFlg = False Then mblnStepPrcFlg = True
                        mintLoopCount = 2
                        BeginInvoke(delKicker)
                        Exit Sub
                    End If
                End If

                '処理中止コマンド最後の1回だけコマンド送信して以降はキャッシュへ
                If mintWorkType = cSystemDef.WORK_TYPE.TTM200 AndAlso _
                   mRWmode = READ_WRITE_MODE.NORMAL AndAlso _
                   mclsStopProcManager.Contains(mstrSndCmd(mintCmdIdx)) AndAlso _
                   mintExecState(mintCmdIdx) = 1 Then
                    ' The value is handed to mclsStopProcManager instead of being sent. Case 7
                    ' calls ReflexiveStopProc in the non-loader path.
                    mclsStopProcManager.SetTempData(mstrSndCmd(mintCmdIdx), mstrSetData(mintCmdIdx))
                    mintLoopCount = 2
                    BeginInvoke(delKicker)
                    Exit Sub
                End If

                ' Only commands whose execution flag is 1 are written. Case 1 waits after SEND_OK,
                ' and a send error is retried by the final Select.
                If mintExecState(mintCmdIdx) = 1 Then
                    Dim strSetData As String

                    strSetData = mstrSetData(mintCmdIdx)

                    If ctrlRs232c.SendWriteRequest(ADDR, mstrSndCmd(mintCmdIdx), strSetData) = 1 Then
                        enumResult = COM_RESULT.SEND_OK
                        ' An opened lock is good for only one write: after a successful send it
                        ' goes back to LOCK, so the next protected command unlocks again.
                        If mintPassEnabled = PASS.LOCK_OPEN Then
                            mintPassEnabled = PASS.LOCK
                        End If
                    Else
                        enumResult = COM_RESULT.SEND_ERROR
                    End If
                Else
                    ' A disabled command is reported as progress and skipped. The index moves on,
                    ' and storing 0 makes the next entry run Case 1 for the following command.
                    RaiseEvent OnProgresStatusChanged(mintCmdIdx, mstrSndCmd.Length() - 1)
                    mintCmdIdx += 1
                    mintLoopCount = 0        'ループカウントをクリア
                    BeginInvoke(delKicker)
                End If
            Case 2
                ' Reaching this step clears the shared retry counter in the final Select.
                enumResult = COM_RESULT.RECIEVED_OK

                If mstrSndCmd(mintCmdIdx).Equals("COM") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("BPS") OrElse _
                   mstrSndCmd(mintCmdIdx).Equals("ADR") Then

                    ' When COM, BPS or ADR was just written, the local serial settings are updated
                    ' to match and the port is reopened. Each value is read by looking up the
                    ' command's first position in mstrSndCmd. For BPS, a value of "96" becomes 96
                    ' × 100 = 9600 baud.
                    stComSettings = ctrlRs232c.ComSettings
                    With stComSettings
                        'デフォルト値を実測値に置き換える
                        If mstrSndCmd(mintCmdIdx).Equals("COM") Then
                            'パリティー
                            If mstrSetData(Array.IndexOf(mstrSndCmd, "COM")).Substring(1, 1).ToUpper().Equals("N") Then
                                ' Characters are read by position: for "0N8N1", the N at position
                                ' 1 gives intBcc 0, then data length 8, parity "N" and stop bit 1.
                                ' Option Strict Off lets the one-character strings be assigned to
                                ' the integer fields.
                                .intBcc = 0
                            Else
                                .intBcc = 1
                            End If

                            'データ長
                            .intDataLen = mstrSetData(Array.IndexOf(mstrSndCmd, "COM")).Substring(2, 1)
                            'パリティー
                            .strParity = mstrSetData(Array.IndexOf(mstrSndCmd, "COM")).Substring(3, 1).ToUpper()
                            '停止ビット長
                            .intStopBit = mstrSetData(Array.IndexOf(mstrSndCmd, "COM")).Substring(4, 1)

                        ElseIf mstrSndCmd(mintCmdIdx).Equals("BPS") Then
                            'ボーレート
                            .intBaudrate = CInt((Integer.Parse(mstrSetData(Array.IndexOf(mstrSndCmd, "BPS"))) * 100.0))

                        ElseIf mstrSndCmd(mintCmdIdx).Equals("ADR") Then
                            'アドレス
                            .intAddr = mstrSetData(Array.IndexOf(mstrSndCmd, "ADR"))
                        End If

                        'デフォルト値をRs232cControlに設定
                        ctrlRs232c.ComSettings = stComSettings

                        '通信を再開
                        ctrlRs232c.CtrlEnabled(0) = False
                        ' Turning the control off and then on again applies the new settings
                        ' before the next command is sent.
                        ctrlRs232c.CtrlEnabled(0) = True

                        RaiseEvent OnComSettingsChanged()
                    End With

                ElseIf mstrSndCmd(mintCmdIdx).Equals("BKH") Then
                    ' Integer.Parse throws if the BKH value is not a whole number.
                    mintbANKHVal = Integer.Parse(mstrSetData(mintCmdIdx))
                End If

                ' The next normal entry runs Case 3.
                BeginInvoke(delKicker)
            Case 3
                If mintExecState(mintCmdIdx) = 1 Then
                    ' For TTM04SP, SV1 gets no blind write.
                    If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP AndAlso _
                       mstrSndCmd(mintCmdIdx).Equals("SV1") Then

                        ' SV1 on TTM04SP goes straight to the next command with no blind write and
                        ' no progress event.
                        mintCmdIdx += 1
                        mintLoopCount = 0        'ループカウントをクリア
                        BeginInvoke(delKicker)
                        Exit Sub
                    End If
                    ' The blind write sends this command's mintBlindState entry. After SEND_OK
                    ' this method queues nothing itself.
                    If ctrlRs232c.SendWriteBlindRequest(ADDR, mstrSndCmd(mintCmdIdx), mintBlindState(mintCmdIdx)) = 1 Then
                        enumResult = COM_RESULT.SEND_OK
                    Else
                        enumResult = COM_RESULT.SEND_ERROR
                    End If
                Else
                    ' A disabled command has no blind write, so the next entry runs Case 4.
                    BeginInvoke(delKicker)
                End If
            Case 4
                RaiseEvent OnProgresStatusChanged(mintCmdIdx, mstrSndCmd.Length() - 1)

                ' This point is the end of a pass through the list: the index is at or past the
                ' last entry.
                If mintCmdIdx >= (mstrSetData.Length - 1) Then
                    'NAK再送時trueになる
                    Static mblnSecondWriteMod As Boolean
                    ' These static locals keep their values between calls, so the execution flags
                    ' saved when a resend starts are still there on the next pass.
                    Static mintSaveExecState() As Integer

                    ' mintSecondWriteRetry is read before this pass adds to it. On the first NAK
                    ' resend it is still 0, so the flags are not restored on that same call.
                    If mintSecondWriteRetry <= 0 Then
                        mintSaveExecState = Nothing
                        mblnSecondWriteMod = False
                    Else
                        mblnSecondWriteMod = True
                    End If

                    'NAK処理
                    If Array.IndexOf(mintNakState, 1) >= 0 Then
                        ' A copy of the execution flags is kept. The NAK flags then become the
                        ' execution flags, so the next pass writes only the commands that were
                        ' NAKed, starting from the first one.
                        mintSaveExecState = mintExecState.Clone()
                        Array.Copy(mintNakState, mintExecState, mintExecState.Length)

                        '同時通信不具合対応
                        mintCmdIdx = Array.IndexOf(mintNakState, 1)

                        ' The NAK flags are cleared so the resend pass can record new NAKs.
                        ' Storing 0 makes the next entry run Case 1 at the first NAKed index.
                        Array.Clear(mintNakState, 0, mintNakState.Length)
                        mintLoopCount = 0
                        mintSecondWriteRetry += 1
                    ElseIf (mintWorkType = 0) Then
                        ' For work type 0 the sequence completes here. Storing 6 leads to Case 7;
                        ' other work types keep 4 and go on to Case 5.
                        RaiseEvent OnParamSendComplete()
                        mintLoopCount = 6
                    End If
                    'NAK再送時は実行フラグを退避しているフラグに戻してBKH実行
                    If (mblnSecondWriteMod AndAlso Not (mintSaveExecState Is Nothing)) Then
                        ' On a later pass, the saved execution flags replace the current ones
                        ' before the queued step runs.
                        mintExecState = mintSaveExecState

                    End If
                    BeginInvoke(delKicker)
                    Exit Sub
                End If

                ' The pass is not finished yet, so the next entry runs Case 1 for the following
                ' command.
                mintCmdIdx += 1
                mintLoopCount = 0        'ループカウントをクリア
                BeginInvoke(delKicker)

            Case 5
                ' Only TTM04SP sends STR. For other work types, nothing is queued and the sequence
                ' stays at this step.
                If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                    If ctrlRs232c.SendCmdRequest(ADDR, "STR") = 1 Then
                        enumResult = COM_RESULT.SEND_OK
                    Else
                        enumResult = COM_RESULT.SEND_ERROR
                    End If
                End If
            Case 6
                ' The main state is set to Idle here, which makes any later entry leave through
                ' the first guard.
                If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                    mintMainStatus = MAIN_STATE.Idle
                    RaiseEvent OnParamSendComplete()
                End If
            Case 7
                ' Setting Idle first stops queued entries from re-running steps while bank, step
                ' or stop-process handling takes over.
                mintMainStatus = MAIN_STATE.Idle

                If mblnBankRW Then
                    '端末バンク設定
                    SetBank()
                ElseIf mblnStepPrcFlg = True Then
                    'ステップデータ設定
                    SetStepData()
                Else
                    'ステップデータ設定無し
                    mintNextStatus = MAIN_STATE.STR

                    ' Without bank or step data, the next state is STR. Loader mode checks LDW
                    ' state; other modes run the stop-process handling.
                    If mRWmode = READ_WRITE_MODE.LOADER Then
                        CheckLDWState()
                    Else
                        ReflexiveStopProc()
                    End If
                End If
            Case 8
                If mintExecState(mintCmdIdx) = 1 Then
                    'パスワードロック解除コマンド送信
                    If ctrlRs232c.SendWriteRequest(ADDR, "PAS", "0" & mstrPassword) = 1 Then
                        mintPassEnabled = PASS.LOCK_OPENING
                        enumResult = COM_RESULT.SEND_OK
                    Else
                        enumResult = COM_RESULT.SEND_ERROR
                    End If
                Else
                    RaiseEvent OnProgresStatusChanged(mintCmdIdx, mstrSndCmd.Length() - 1)
                    mintCmdIdx += 1
                    mintLoopCount = 0        'ループカウントをクリア
                    BeginInvoke(delKicker)
                End If
            Case 9
                enumResult = COM_RESULT.IDLE
                mintLoopCount = 0        'ループカウントをクリア

                'パスワードロック
                If mintPassEnabled = PASS.LOCK_OPENING Then
                    ' After an unlock reply, the step is reset to 0 with the same index, so Case 1
                    ' tries the protected write again.
                    mintPassEnabled = PASS.LOCK_OPEN
                Else
                    mintPassEnabled = PASS.LOCK
                    ' In any other case, the lock state goes back to LOCK and the sequence moves
                    ' to the next command.
                    mintCmdIdx += 1
                End If
                BeginInvoke(delKicker)
        End Select

        ' SEND_OK queues nothing here, so the next step has to come from elsewhere once the reply
        ' is handled.
        Select Case enumResult
            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                ' The counter is shared by all steps. With intMaxRetry = 3, the first three send
                ' errors re-run the same step, and the fourth raises OnCommunicationError and
                ' queues nothing more.
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
            Case COM_RESULT.RECIEVED_OK
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    mintLoopCount -= 1
                    BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
        End Select
    End Sub
#End Region

End Class
