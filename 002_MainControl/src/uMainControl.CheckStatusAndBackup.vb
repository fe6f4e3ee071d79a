' Runs the serial request-and-reply sequences of the control: a pre-check before device parameters
' are read or written, a two-command backup, an initialise command and a run/stop command, along
' with cancel handling and file-load paths that only raise events. DoCheckStatus and DoBackup are
' step machines driven by mintLoopCount, where each call without the retry flag moves one step
' forward. A send step leaves a request waiting for its reply, and a step that needs no reply
' queues DoKicker with BeginInvoke so the sequence moves on. Each sequence first stores its own
' entry point in mdelRetry, which lets the shared result block resend the same step with True
' while mintRetryCount stays within ComSettings.intMaxRetry, and raise OnCommunicationError once
' the count goes past it. The public entry points start only from Idle in mintMainStatus, and the
' check and backup runs set it back to Idle or to mintNextStatus when they finish or the user
' declines.
Imports System.Text

Partial Public Class uMainControl
    Inherits System.Windows.Forms.UserControl

#Region "プライベートメソッド"
    ''' <summary>
    ''' チェックステータスを実行
    ''' </summary>
    ''' <param name="strCmd">コマンド名</param>
    ''' <param name="strData">応答データ</param>
    ''' <param name="blnRetry">リトライ時TRUE</param>
    ''' <remarks></remarks>
    Private Sub DoCheckStatus(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "", Optional ByVal blnRetry As Boolean = False)

        'デリゲートの初期化
        mdelRetry = New RetryDelegate(AddressOf DoCheckStatus)

        'リトライボタン押下時、カウントアップしない
        If blnRetry = False Then
            ' A retry re-runs the current step instead of the next one. For example, a failed send
            ' at step 5 runs again as step 5, not as step 6.
            mintLoopCount += 1
        End If

        ' intResult stays IDLE on paths that only jump to another step or end the run, so the
        ' result block at the end neither retries nor resets mintRetryCount for them.
        Dim intResult As COM_RESULT = COM_RESULT.IDLE
        Dim IntCount As Integer

        'デリゲートの初期化
        Dim delDoKicker As New DoKickerDelegate(AddressOf DoKicker)

        'メッセージを作成
        Dim cMesage As StringBuilder = New StringBuilder

        Dim strSendCmd As String
        Dim strTitle As String

        ' This caption is used by the version error dialog and by the dIF warning dialog in this
        ' method.
        strTitle = IIf(mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN, "読取り/書込み", "Read/Write").ToString

        ' Odd steps send a request. Even steps handle the reply passed in through strCmd and
        ' strData. Steps 3 to 6 and 9 to 16 act only for TTM200, and steps 7 and 8 only for TTM04SP.
        Select Case mintLoopCount
            ' Step 1 asks for " MD" on TTM04SP and for " AT" on every other work type, and strCmd
            ' in step 2 names the command being answered.
            Case 1
                'ウェイト解除状態を確認する場合
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
                    strSendCmd = " MD"
                Else
                    'ウェイト解除状態を無視する場合
                    strSendCmd = " AT"
                End If
                If ctrlRs232c.SendReadRequest(ADDR, strSendCmd) = 1 Then
                    intResult = COM_RESULT.SEND_OK
                Else
                    intResult = COM_RESULT.SEND_ERROR
                End If

            Case 2
                'ARが1になるでコンストラクタ制御中に運転した場合
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
                    ' A " MD" value of 3 ends the whole check: the auto-tune event is raised, the
                    ' status returns to Idle and no step is queued. strData is read with CInt, so
                    ' "00003" counts as 3. Any other reply moves on by queueing DoKicker.
                    If strCmd.Equals(" MD") AndAlso CInt(strData) = 3 Then
                        '自動チューニング終了待機中ならば
                        RaiseEvent OnAutoTuneExecute()
                        mintMainStatus = MAIN_STATE.Idle
                    Else
                        intResult = COM_RESULT.RECIEVED_OK
                        Me.BeginInvoke(delDoKicker)
                    End If
                Else
                    ' The non-TTM04SP path behaves the same way, except that an " AT" value of 1
                    ' is what stops the check.
                    If strCmd.Equals(" AT") AndAlso CInt(strData) = 1 Then
                        '実行中の場合
                        RaiseEvent OnAutoTuneExecute()
                        mintMainStatus = MAIN_STATE.Idle

                    Else
                        intResult = COM_RESULT.RECIEVED_OK
                        ' The SEt20 read buffer gets 16 slots, indices 0 to 15, matching the 16
                        ' reads of steps 9 and 10, and its index restarts at 0 on each run.
                        ReDim mstrSEt20CheckReadBuff(15)
                        mintSEt20CheckCount = 0
                        Me.BeginInvoke(delDoKicker)
                    End If
                End If
            Case 3
                'TTM確認
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    If ctrlRs232c.SendReadRequest(ADDR, "TTM") = 1 Then
                        intResult = COM_RESULT.SEND_OK
                    Else
                        intResult = COM_RESULT.SEND_ERROR
                    End If
                Else
                    '設定スキップの場合
                    mintLoopCount = 6
                    ' Work types other than TTM200 skip steps 3 to 6. Setting the counter to 6
                    ' means the next advancing call runs step 7, which is the TMO request.
                    Me.BeginInvoke(delDoKicker)
                End If

            Case 4
                ' TTMの応答からワークサイズを設定
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    Dim strTemp As String = String.Empty
                    Try
                        ' The size digit comes from the second character of strCmd, or from the
                        ' third when the second is "1". For example, a strCmd whose second and
                        ' third characters are "1" and "9" gives "9" and Size209, and one whose
                        ' second character is "7" gives Size207.
                        strTemp = strCmd.Substring(1, 1)
                        If strTemp = "1" Then
                            strTemp = strCmd.Substring(2, 1)
                        End If

                        Select Case strTemp
                            Case "4"
                                mWorkSize = WORK_SIZE.Size204
                            Case "5"
                                mWorkSize = WORK_SIZE.Size205
                            Case "7"
                                mWorkSize = WORK_SIZE.Size207
                            Case "9"
                                mWorkSize = WORK_SIZE.Size209

                            Case Else
                                ' An unknown digit, or a strCmd too short for Substring, lands in
                                ' the Catch below. There the reply becomes RECIEVED_ERROR, so the
                                ' counter steps back to 3 and TTM is requested again.
                                Throw New ApplicationException("DoCheckStatus:SizeError")
                        End Select

                        '機種にDi機能があるかを判断
                        If strData.IndexOf("U") >= 0 OrElse strData.IndexOf("V") >= 0 OrElse strData.IndexOf("W") >= 0 Then
                            ' The DI flag is set when U, V or W appears anywhere in the reply
                            ' data. The match is case-sensitive.
                            mblnDIFlg = True
                        Else
                            mblnDIFlg = False
                        End If
                        mstrTTMType = strData

                        intResult = COM_RESULT.RECIEVED_OK
                        Me.BeginInvoke(delDoKicker)
                    Catch ex As Exception
                        intResult = COM_RESULT.RECIEVED_ERROR
                    End Try
                End If
            Case 5
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    ' The old version text is cleared before every VER request, including a
                    ' resend.
                    mstrVerVal = String.Empty

                    If ctrlRs232c.SendReadRequest(ADDR, "VER") = 1 Then
                        intResult = COM_RESULT.SEND_OK
                    Else
                        intResult = COM_RESULT.SEND_ERROR
                    End If
                End If
            Case 6
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    intResult = COM_RESULT.RECIEVED_OK
                    mstrVerVal = strData.Trim
                    'バージョン情報が数値でなければ、エラー通知
                    If Not IsNumeric(mstrVerVal) Then
                        ' A non-numeric version ends the check with an error event and a dialog.
                        ' Exit Sub skips the result block, so no retry is queued, mintRetryCount
                        ' is not reset and mintMainStatus keeps its value.
                        If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                            cMesage.AppendLine("バージョン情報の読取りに失敗しました。")
                        Else
                            cMesage.AppendLine("The reading of the version information failed.")
                        End If  'End If mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                        RaiseEvent OnCommunicationError()
                        MessageBox.Show(cMesage.ToString, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    ' The trimmed version text is parsed and then mapped by CreateVerFlg to a
                    ' WORK_VER level. Later decisions compare that level, not the text.
                    Dim decVerVal As Decimal

                    '受信文字列を数値型へ変換
                    decVerVal = Decimal.Parse(mstrVerVal)
                    '読取り関数を決定
                    mintVerType = SystemDef.SystemDefWrap.cSystemDef.CreateVerFlg(decVerVal)


                    ' Loader mode needs both mblnUseLDW and a version of at least Ver3_10Upper. In
                    ' every other case the normal functions are used, along with the confirmation
                    ' dialogs below.
                    If mblnUseLDW AndAlso mintVerType >= SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_10Upper Then
                        'ローダー関数の使用
                        mRWmode = READ_WRITE_MODE.LOADER
                    Else
                        'ノーマル関数の使用
                        mRWmode = READ_WRITE_MODE.NORMAL
                    End If


                    ' Only NORMAL mode asks the user. The bank-DIF question is shown only when
                    ' CreateBankDIFErrorMsg returns text, and it must be answered Yes before the
                    ' general read/write warning appears. Both questions must be answered Yes for
                    ' the run to go on.
                    If mRWmode <> READ_WRITE_MODE.LOADER Then
                        Dim blnReadWriteOk As Boolean = False
                        Dim strBankDiRtn As String = String.Empty
                        Dim strBankDiCap As String = String.Empty
                        Call CreateBankDIFErrorMsg(strBankDiRtn, strBankDiCap, mintNextStatus)
                        If strBankDiRtn = String.Empty OrElse _
                            (MessageBox.Show(strBankDiRtn, strBankDiCap, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes) Then
                            Dim strMsg As String = String.Empty
                            Dim strCap As String = String.Empty
                            Call CreateReadWriteMessage(strMsg, strCap, mintVerType, mintNextStatus)
                            If (MessageBox.Show(strMsg, strCap, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes) Then
                                blnReadWriteOk = True
                            End If
                        End If
                        '処理しない場合
                        If blnReadWriteOk = False Then
                            'キャンセル通知
                            RaiseEvent OnCancelCommunication()

                            ' When the user declines, the cancel event is raised first and the
                            ' status then returns to Idle. mintLoopCount stays at 6.
                            mintMainStatus = MAIN_STATE.Idle
                            Exit Sub
                        End If
                    End If

                    ' Jumping to 8 makes the next advancing call run step 9, which passes over the
                    ' TTM04SP-only steps 7 and 8.
                    mintLoopCount = 8
                    Me.BeginInvoke(delDoKicker)

                End If
            Case 7
                'ウェイト解除状態
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
                    ' TTM04SP reaches this step through the jump in step 3, and step 8 reads the
                    ' reply to TMO.
                    strSendCmd = "TMO"
                    If ctrlRs232c.SendReadRequest(ADDR, strSendCmd) = 1 Then
                        intResult = COM_RESULT.SEND_OK
                    Else
                        intResult = COM_RESULT.SEND_ERROR
                    End If
                End If
            Case 8
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
                    ' mintSetMdSkip is 1 only when the reply is to TMO and its value is 1. Any
                    ' other value gives 0.
                    If strCmd.Equals("TMO") AndAlso CInt(strData) = 1 Then
                        mintSetMdSkip = 1
                    Else
                        mintSetMdSkip = 0
                    End If

                    intResult = COM_RESULT.RECIEVED_OK
                    ' The TTM04SP sequence ends here. The requested state takes over, and the counter
                    ' goes back to 0 for the next run.
                    mintMainStatus = mintNextStatus
                    '通信完了
                    mintLoopCount = 0
                    Me.BeginInvoke(delDoKicker)
                End If

            Case 9
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    'TTM値確認
                    If mintSEt20CheckCount >= 16 Then
                        ' After all 16 SEt20 entries have been read, setting 10 makes the next
                        ' call run step 11.
                        mintLoopCount = 10
                        Me.BeginInvoke(delDoKicker)
                    Else
                        ' Steps 9 and 10 loop over SET20CMD_LIST using mintSEt20CheckCount as the
                        ' index. Index 0 sends the first command, and its reply fills buffer slot
                        ' 0.
                        strSendCmd = SET20CMD_LIST(mintSEt20CheckCount)
                        If ctrlRs232c.SendReadRequest(ADDR, strSendCmd) = 1 Then
                            intResult = COM_RESULT.SEND_OK
                        Else
                            intResult = COM_RESULT.SEND_ERROR
                        End If
                    End If
                End If
            Case 10
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    ' The reply counts only when its command matches the command just sent for the
                    ' current index. Otherwise RECIEVED_ERROR steps the counter back to 9, and the
                    ' same command is read again.
                    If strCmd.Equals(SET20CMD_LIST(mintSEt20CheckCount)) Then
                        intResult = COM_RESULT.RECIEVED_OK
                        mstrSEt20CheckReadBuff(mintSEt20CheckCount) = strData
                        ' Setting 8 and moving the index forward sends the next SEt20 read as step
                        ' 9.
                        mintLoopCount = 8
                        mintSEt20CheckCount += 1
                        Me.BeginInvoke(delDoKicker)
                    Else
                        intResult = COM_RESULT.RECIEVED_ERROR
                    End If
                End If
            Case 11
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    ' A copy is edited here, so the buffer keeps the values as read while strCheck
                    ' marks the entries to be switched off.
                    Dim strCheck() As String = DirectCast(mstrSEt20CheckReadBuff.Clone, String())
                    ' Only a write run builds the switch-off list. Every SET20 command must appear
                    ' in mstrSndCmd, and a missing one throws an exception that this method does
                    ' not catch.
                    If mintNextStatus = MAIN_STATE.SetParam Then
                        '取得したSEt20の内容を、パラメータ設定リクエストの内容と比較してDI設定のものを
                        'OFFにしておかないと、設定することができない。
                        For IntCount = 0 To strCheck.Length - 1
                            Dim strSc20CmdVal As String = SET20CMD_LIST(IntCount)
                            Dim intSndCmdIndex As Integer = Array.IndexOf(mstrSndCmd, strSc20CmdVal)
                            If intSndCmdIndex >= 0 Then
                                ' An entry is switched off only when it is marked for execution
                                ' (state 1) and its read value differs from the value about to be
                                ' written. Entries whose values are equal are left as they are.
                                If mintExecState(intSndCmdIndex) = 1 Then
                                    If Not strCheck(IntCount).Equals(mstrSetData(intSndCmdIndex)) Then
                                        strCheck(IntCount) = STR_OFF_DATA
                                        ' mstrSEt20ModOFFCmdList collects the commands that step
                                        ' 14 later writes OFF.
                                        mstrSEt20ModOFFCmdList.Add(strSc20CmdVal)
                                    End If
                                End If
                            Else
                                Dim strErrMsg As String = String.Empty
                                If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                                    strErrMsg = "SEt20[B**]コマンドが見つかりません。"
                                Else
                                    strErrMsg = "A SEt20[B**] command is not found."
                                End If
                                Throw New ApplicationException(strErrMsg)
                            End If  'End If intSndCmdIndex >= 0 Then
                        Next    'Next IntCount As Integer = 0 To strCheck.Length - 1
                    End If  'End If mintNextStatus = MAIN_STATE.SetParam Then


                    '機能設定
                    If mRWmode <> READ_WRITE_MODE.LOADER AndAlso Array.IndexOf(strCheck, "  dIF") >= 0 Then
                        '製品のバンクに機能設定が存在する
                        '警告メッセージを出してあげる
                        If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                            cMesage.AppendLine("製品のバンクに機能設定(dIF)が設定されています。")
                            cMesage.AppendLine("正しくバンクの情報を読取り/書込みができない可能性があります。")
                            cMesage.AppendLine("処理を続行しますか？")
                        Else
                            cMesage.AppendLine("Function setting (dIF) is set to the bank of the product.")
                            cMesage.AppendLine("There is a possibility that information of the bank cannot be read/write correctly.")
                            cMesage.AppendLine("Continue?")
                        End If
                        ' The dIF check runs on strCheck after the replacements above, and it
                        ' looks for an element exactly equal to "  dIF", two leading spaces
                        ' included. Loader mode skips this check. Any answer other than OK cancels
                        ' the run and sets the status to Idle.
                        If MessageBox.Show(cMesage.ToString, strTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then
                            '処理をしない場合メインステータスをIDLEに変更、キャンセルを通知

                            mintMainStatus = MAIN_STATE.Idle
                            RaiseEvent OnCancelCommunication()
                            Exit Sub
                        End If
                    End If


                    ' A read run ends here, once the SEt20 reads are done: the counter resets, the
                    ' status goes to Idle, and either the loader command or the stop process takes
                    ' over. A write run continues to step 12.
                    If mintNextStatus = MAIN_STATE.GetParam Then
                        mintLoopCount = 0
                        mintMainStatus = MAIN_STATE.Idle
                        If mRWmode = READ_WRITE_MODE.LOADER Then
                            SetLoaderCommand(1)
                        Else
                            StopWorkProcess()
                        End If
                    Else
                        Me.BeginInvoke(delDoKicker)
                    End If

                End If
            Case 12
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    Dim intSndCmdIndex As Integer
' Steps 12 and 13 walk SET19CMD_LIST from mintSEt19CheckCount, which this method only ever
' increases. Unmarked entries are skipped in place through ChkLoop, so only marked entries cost a
' write. For example, if entries 0 and 1 are unmarked and entry 2 is marked, one call skips to
' index 2 and sends its OFF write.
ChkLoop:
                    If mintSEt19CheckCount > SET19CMD_LIST.Length - 1 Then
                        '設定項目の最後まで来れば次の処理へ
                        mintLoopCount = 13
                        ' Once past the last entry, setting 13 makes the next call run step 14.
                        Me.BeginInvoke(delDoKicker)
                    Else
                        intSndCmdIndex = Array.IndexOf(mstrSndCmd, SET19CMD_LIST(mintSEt19CheckCount))
                        If intSndCmdIndex >= 0 Then
                            If mintExecState(intSndCmdIndex) = 1 Then
                                If ctrlRs232c.SendWriteRequest(ADDR, SET19CMD_LIST(mintSEt19CheckCount), STR_OFF_DATA) = 1 Then
                                    intResult = COM_RESULT.SEND_OK
                                Else
                                    intResult = COM_RESULT.SEND_ERROR
                                End If
                            Else
                                mintSEt19CheckCount += 1
                                GoTo ChkLoop
                            End If
                        Else
                            Dim strErrMsg As String = String.Empty
                            If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                                strErrMsg = "SEt19[PR*]コマンドが見つかりません。"
                            Else
                                strErrMsg = "A SEt19[PR*] command is not found."
                            End If
                            ' A SET19 command missing from mstrSndCmd throws an exception, as in
                            ' step 11.
                            Throw New ApplicationException(strErrMsg)
                        End If
                    End If

                End If

            Case 13
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    intResult = COM_RESULT.RECIEVED_OK
                    ' After the write is answered, the index moves past that entry and the counter
                    ' jumps to CHECK_STATUS_GOTO_WRITE_PRxOFF. The next advancing call then runs
                    ' the step one above that value.
                    mintSEt19CheckCount += 1
                    mintLoopCount = CHECK_STATUS_GOTO_WRITE_PRxOFF
                    Me.BeginInvoke(delDoKicker)
                End If
            Case 14
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    ' Steps 14 and 15 write STR_OFF_DATA to each command gathered in step 11, in
                    ' list order. An empty list, or the end of the list, jumps to
                    ' CHECK_STATUS_GOTO_NEXT_METHOD.
                    If mintSEt20ModCount > mstrSEt20ModOFFCmdList.Count - 1 Then
                        mintLoopCount = CHECK_STATUS_GOTO_NEXT_METHOD
                        Me.BeginInvoke(delDoKicker)
                    Else
                        If ctrlRs232c.SendWriteRequest(ADDR, mstrSEt20ModOFFCmdList(mintSEt20ModCount), STR_OFF_DATA) = 1 Then
                            intResult = COM_RESULT.SEND_OK
                        Else
                            intResult = COM_RESULT.SEND_ERROR
                        End If
                    End If
                End If
            Case 15
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    intResult = COM_RESULT.RECIEVED_OK
                    mintSEt20ModCount += 1
                    ' Setting 13 sends the next switch-off write as step 14.
                    mintLoopCount = 13
                    Me.BeginInvoke(delDoKicker)
                End If
            Case 16
                If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    ' Step 16 ends a write run the same way that step 11 ends a read run.
                    mintMainStatus = MAIN_STATE.Idle
                    mintLoopCount = 0
                    If mRWmode = READ_WRITE_MODE.LOADER Then
                        SetLoaderCommand(1)
                    Else
                        StopWorkProcess()
                    End If
                End If
        End Select

        ' SEND_OK changes nothing and waits for the reply. A SEND_ERROR re-runs the same step
        ' through mdelRetry with True. A RECIEVED_ERROR first steps mintLoopCount back by one, so
        ' the request step is sent again. With intMaxRetry = 3, failures 1 to 3 are retried and
        ' the 4th raises OnCommunicationError, leaving the status and the step unchanged.
        Select Case intResult
            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(Me.mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
            Case COM_RESULT.RECIEVED_OK
                ' A good reply clears the failure count, so the limit counts only the failures
                ' since the last good reply.
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    mintLoopCount -= 1
                    Me.BeginInvoke(Me.mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' カウントアップのみ
    ''' </summary>
    ''' <param name="blnRetry">リトライボタン押下時true</param>
    ''' <remarks></remarks>
    Private Sub DoCheckStatus(ByVal blnRetry As Boolean)
        ' Retries always land on a step that sends and ignores strCmd and strData: that is steps
        ' 1, 3, 5, 7, 9, 12 and 14. The empty command and data are therefore never read.
        DoCheckStatus("", "", blnRetry)
    End Sub

    ''' <summary>
    ''' 読取り中F表示関連のメッセージの作成
    ''' </summary>
    ''' <param name="strMsg">本文</param>
    ''' <param name="strCap">タイトル</param>
    ''' <param name="WorkVer">バージョン</param>
    ''' <remarks></remarks>
    Private Sub CreateReadWriteMessage(ByRef strMsg As String, _
                                     ByRef strCap As String, _
                                     ByVal WorkVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER, _
                                     ByVal RorWStatus As MAIN_STATE)
        '本文の作成
        Dim cMesage As New StringBuilder
        ' Both ByRef outputs are filled here. strMsg always gets the warning about temporary
        ' setting changes in the OS language. strCap names the run: read for GetParam, write for
        ' SetParam, and read/write for any other state.
        If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            cMesage.AppendLine("通信中は、コントローラ設定を一時的に変更する為、")
            cMesage.AppendLine("意図しない動きをすることがあります。")
            cMesage.AppendLine("制御対象への配慮をお願いします。")
        Else
            cMesage.AppendLine("During the communication, the controller may make an unintensional movement")
            cMesage.AppendLine("due to changes made temporarily with the controller setting. ")
            cMesage.AppendLine("In such case, please make necessary precaution to the controlled system.")
        End If

        Select Case RorWStatus
            Case MAIN_STATE.GetParam
                If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                    strCap = "読取"
                Else
                    strCap = "Read"
                End If
            Case MAIN_STATE.SetParam
                If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                    strCap = "書込"
                Else
                    strCap = "Write"
                End If
            Case Else
                If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                    strCap = "読取/書込"
                Else
                    strCap = "Read/Write"
                End If
        End Select
        strMsg = cMesage.ToString
    End Sub

    ''' <summary>
    ''' strMsg stays empty unless a write run is requested and mstrBankInfo holds an element exactly
    ''' equal to "DIF", and DoCheckStatus skips its dialog when the text is empty. strCap is
    ''' assigned only when there is text, and otherwise keeps the caller's value.
    ''' </summary>
    Private Sub CreateBankDIFErrorMsg(ByRef strMsg As String, ByRef strCap As String, ByVal RorWStatus As MAIN_STATE)
        '本文の作成
        Dim cMesage As New StringBuilder

        '1.バンクにDIFの設定がされている
        If RorWStatus = MAIN_STATE.SetParam AndAlso Not mstrBankInfo Is Nothing _
            AndAlso Array.IndexOf(mstrBankInfo, "DIF") >= 0 Then
            If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                cMesage.AppendLine("バンク設定モード(SEt20)に機能設定(dIF)を設定しています。")
                cMesage.AppendLine("正しくバンクに値を設定できない可能性があります。")
            Else
                cMesage.AppendLine("Function settings (dIF) are set to bank setting mode (SEt20). ")
                cMesage.AppendLine("The value may not be set to the bank correctly.")
            End If
        End If
        ' Only SetParam can reach this point with text, so no other state needs a caption.
        If cMesage.Length > 0 Then
            Select Case RorWStatus
                Case MAIN_STATE.SetParam
                    If mintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                        strCap = "書込"
                        cMesage.AppendLine("設定値の書込みを行ってもよろしいですか？")
                    Else
                        strCap = "Write"
                        cMesage.AppendLine("OK to write setting?")
                    End If
            End Select

        End If
        strMsg = cMesage.ToString
    End Sub
#End Region

#Region "外部呼出し用パブリックメソッド"

    ''' <summary>
    ''' キャンセル
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ExecCancel()
        ' A cancelled backup gets back the communication settings that were saved before its
        ' timeout was set to 2000. Setting Idle right after this makes any later DoBackup call
        ' return at its status guard.
        If mintMainStatus = MAIN_STATE.Backup Then ctrlRs232c.ComSettings = mudtComSet
        mintMainStatus = MAIN_STATE.Idle


        '受信キャンセル
        ctrlRs232c.RetryCancel()
        ' Clearing the delegate and the failure count means the next sequence starts with its own
        ' retry target and a count of zero.
        mdelRetry = Nothing
        'ボタンとステータスのコントロール
        mintRetryCount = 0
        ' The device-side undo runs only while mintCancelExec is 0, and it sets mintCancelExec to
        ' 1, which nothing in this file clears. First the message loop is pumped with DoEvents
        ' until the port stops sending, so the undo does not overlap a transmission. Loader mode
        ' sends loader command 0. Normal mode calls ReflexiveStopProc when the stop process is in
        ' use. Both paths set mintNextStatus to CancelExp.
        If mRWmode = READ_WRITE_MODE.LOADER AndAlso _
            mblnNowUseLDW AndAlso _
            mintCancelExec = 0 Then
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop While ctrlRs232c.IsSending
            mintCancelExec = 1
            mintNextStatus = MAIN_STATE.CancelExp
            SetLoaderCommand(0)
        End If
        If mRWmode = READ_WRITE_MODE.NORMAL AndAlso _
            mblnNowUseStopProc AndAlso _
            mintCancelExec = 0 Then
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop While ctrlRs232c.IsSending
            mintCancelExec = 1
            mintNextStatus = MAIN_STATE.CancelExp
            ReflexiveStopProc()
        End If
    End Sub
#End Region

#Region "ファイルロード用関数(Modbusのみ)"
    ''' <summary>
    ''' ファイルロード用関数
    ''' </summary>
    ''' <param name="strData">データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadFile(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer) As Integer


        ' The arrays are passed straight to OnParamReceivedComplete, and the result is always 1.
        RaiseEvent OnParamReceivedComplete(strData, intBlind, intExec)
        Return 1
    End Function

    Public Function LoadFile(ByVal strData() As String, _
                                       ByVal intBlind() As Integer, _
                                       ByVal intExec() As Integer, _
                                       ByVal strBankData(,) As String, _
                                       ByVal strWorkVer As String, _
                                       ByVal strWorktype As String, _
                                       ByVal strNotUse As System.Collections.Generic.List(Of String)) As Integer
        Dim intCount As Integer
        Dim intStrCount1 As Integer
        Dim intStartNum As Integer
        Dim intEndNum As Integer
        Dim strInfo() As String
        Dim intTxCount As Integer

        ' The type, the TTM200-only type refresh, the parameters, the bank values and the step
        ' data are announced in that order, and the function always returns 1.
        RaiseEvent OnReadTypeCompleteToFile(strWorkVer, strWorktype)

        If mintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            RaiseEvent OnTypeReflesh(strNotUse)
        End If


        RaiseEvent OnParamReceivedCompleteToFile(strData, intBlind, intExec, strNotUse)

        '-------------------------------------------------------------------------
        '　バンク分を表示
        '-------------------------------------------------------------------------
        intStartNum = Me.IsSendCommandIndex("B01")
        ' B01 to B16 are treated as one contiguous run in the command list. If B01 is at index 40
        ' and B16 at 55, both arrays get 16 slots and mstrBankParam(0) takes strData(40), trimmed.
        intEndNum = Me.IsSendCommandIndex("B16")
        ReDim strInfo(intEndNum - intStartNum), mstrBankParam(intEndNum - intStartNum)
        intTxCount = 0
        For intCount = intStartNum To intEndNum
            mstrBankParam(intCount - intStartNum) = strData(intCount).Trim
            intStrCount1 = Me.IsSndCaptionIndex(strData(intCount).Trim)
            If intStrCount1 >= 0 Then
                strInfo(intTxCount) = mstrSndCmd(intStrCount1)
                intTxCount += 1
            End If
        Next

        RaiseEvent OnGetBankComplete(strBankData, mstrBankParam)

        RaiseEvent OnStepDataReadComplete(strData, intBlind, intExec)
        Return 1
    End Function
#End Region

#Region "初期化コマンド実行"
    ''' <summary>
    ''' 初期化コマンド実行
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExecInitWork() As Integer
        ' The function first tries to enable the control and returns 0 if it stays disabled. INI
        ' is sent only from Idle, and a successful send moves the status to InitWork. A busy
        ' status or a failed send returns 0.
        If Not CtrlEnabled Then
            Me.CtrlEnabled = True
            If Not CtrlEnabled Then
                Return 0
            End If
        End If

        'デリゲートの初期化
        mdelRetry = New RetryDelegate(AddressOf ExecInitWork)

        If mintMainStatus = MAIN_STATE.Idle Then

            If ctrlRs232c.SendWriteRequest(ADDR, "INI", "17600") = 1 Then
                mintMainStatus = MAIN_STATE.InitWork
                Return 1
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' 初期化コマンド実行
    ''' </summary>
    ''' <param name="blnRetry"></param>
    ''' <remarks></remarks>
    Private Sub ExecInitWork(ByVal blnRetry As Boolean)
        ' The status is forced to Idle so that the public function will send again, and the count
        ' rises only when this is a retry. Each failed send queues this method again with True
        ' until the count exceeds intMaxRetry.
        mintMainStatus = MAIN_STATE.Idle

        If blnRetry = True Then
            mintRetryCount += 1
        End If

        If ExecInitWork() = 0 Then
            If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                Me.BeginInvoke(Me.mdelRetry, True)
            Else
                RaiseEvent OnCommunicationError()

            End If

        End If
    End Sub

#End Region

#Region "運転・停止コマンド実行"
    ''' <summary>
    ''' 運転・停止コマンド実行関数
    ''' </summary>
    ''' <param name="intSw">実行内容選択用パラメータ</param>
    ''' <returns>実行成功:1 実行失敗:0</returns>
    ''' <remarks></remarks>
    Public Function ExecAtCommand(ByVal intSw As Integer) As Integer

        ' This uses the same enable check and Idle gate as ExecInitWork. intSw is kept in
        ' mintRetryAtSw for the retry overload and is sent as five digits: 1 becomes "00001" and
        ' moves the status to AtStart, while any other value, for example 0 sent as "00000", moves
        ' it to AtStop.
        If Not CtrlEnabled Then
            Me.CtrlEnabled = True
            If Not CtrlEnabled Then
                Return 0
            End If
        End If

        'マンステータスがアイドル状態であるかを確認
        If mintMainStatus = MAIN_STATE.Idle Then

            'デリゲートの初期化
            mdelRetry = New RetryDelegate(AddressOf ExecAtCommand)
            'マウントボタンの入力
            mintRetryAtSw = intSw

            'コマンド送信が成功すればメインステータスを送信完了状態にし、１を返す
            '失敗した場合０を返す
            If ctrlRs232c.SendWriteRequest(ADDR, " AT", Format(intSw, "00000")) = 1 Then

                '運転コマンドならば
                If intSw = 1 Then
                    'メインステータスを運転コマンド運転状態へ移行
                    mintMainStatus = MAIN_STATE.AtStart
                Else
                    'メインステータスを運転コマンド停止状態へ移行
                    mintMainStatus = MAIN_STATE.AtStop
                End If

                Return 1
            End If
        End If

        '上記処理を行っていない場合０を返す
        Return 0

    End Function


    ''' <summary>
    ''' 運転・停止コマンド実行用関数
    ''' </summary>
    ''' <param name="blnRetry">リトライボタン押下判断用パラメータ</param>
    ''' <remarks></remarks>
    Private Sub ExecAtCommand(ByVal blnRetry As Boolean)

        'マンステータスをアイドル状態へ
        mintMainStatus = MAIN_STATE.Idle

        'リトライボタン押下フラグがTrueならば
        If blnRetry = True Then
            '運転・停止コマンドの再送回数(リトライボタン押下回数)をカウントアップ
            mintRetryCount += 1
        End If

        '再送確認
        If ExecAtCommand(mintRetryAtSw) = 0 Then
            '最大再送回数未満の場合最終引数をTrueとし再実行
            If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                ' As with the init retry, a failed resend is queued again until mintRetryCount
                ' exceeds intMaxRetry.
                Me.BeginInvoke(Me.mdelRetry, True)
            Else
                '最大再送回数を超えている場合通信エラーイベントを発生させる
                RaiseEvent OnCommunicationError()
            End If

        End If
    End Sub
#End Region

#Region "バックアップ実行"
    ''' <summary>
    ''' バックアップを作成
    ''' </summary>
    ''' <param name="strPassword">パスワード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExecBackup(Optional ByVal strPassword As String = "0000") As Integer

        ' The backup starts only from Idle and returns 1 once DoBackup has run step 1, whatever
        ' the result of that send. Completion is reported later through OnBackupComplete.
        If Not CtrlEnabled Then
            Me.CtrlEnabled = True
            If Not CtrlEnabled Then
                Return 0
            End If
        End If

        If mintMainStatus = MAIN_STATE.Idle Then

            mintMainStatus = MAIN_STATE.Backup
            mintLoopCount = 0
            mstrPassword = strPassword
            'OKのとき1を返す
            mudtComSet = ctrlRs232c.ComSettings
            ' The settings are saved before any step runs, so ExecCancel can restore them even if
            ' the run stops before step 2.
            DoBackup()
            Return 1
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' バックアップ処理
    ''' </summary>
    ''' <param name="blnRetry"></param>
    ''' <remarks></remarks>
    Private Sub DoBackup(Optional ByVal blnRetry As Boolean = False)
        Dim intResult As COM_RESULT = COM_RESULT.IDLE
        ' When the status is no longer Backup, for example after ExecCancel, a queued retry
        ' returns at once.
        If mintMainStatus <> MAIN_STATE.Backup Then Exit Sub

        'デリゲートの初期化
        mdelRetry = New RetryDelegate(AddressOf DoBackup)

        '-------------------------------------------------------------------------
        ' リトライボタン押下時、カウントアップしない
        '-------------------------------------------------------------------------
        If blnRetry = False Then
            mintLoopCount += 1
        End If

        Dim delDoKicker As New DoKickerDelegate(AddressOf DoKicker)
        Select Case mintLoopCount
            ' Step 1 sends PAS with a "0" in front of the password, so the default "0000" goes out
            ' as "00000". The reply then arrives as step 2.
            Case 1

                'パスワードは"0"+mstrPassword
                'バックアップコマンドの実行
                If ctrlRs232c.SendWriteRequest(ADDR, "PAS", "0" + mstrPassword) = 1 Then
                    intResult = COM_RESULT.SEND_OK
                Else
                    intResult = COM_RESULT.SEND_ERROR
                End If
            Case 2
                intResult = COM_RESULT.RECIEVED_OK
                '通信設定の一時的な退避
                mudtComSet = ctrlRs232c.ComSettings

                ' Step 2 saves the current settings again and sets only the timeout to 2000 for
                ' the BKU request. Step 4 or ExecCancel puts the saved settings back.
                Dim udtComSet As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS = mudtComSet
                udtComSet.intTimeOut = 2000
                ctrlRs232c.ComSettings = udtComSet
                '次の処理へ
                Me.BeginInvoke(delDoKicker)
            Case 3

                'バックアップコマンドの実行
                If ctrlRs232c.SendWriteRequest(ADDR, "BKU", "17600") = 1 Then
                    intResult = COM_RESULT.SEND_OK
                Else
                    intResult = COM_RESULT.SEND_ERROR
                End If
            ' Step 4 restores the saved settings before completion is reported, so later sequences
            ' run with the saved timeout.
            Case 4
                intResult = COM_RESULT.RECIEVED_OK
                '通信設定の戻し
                ctrlRs232c.ComSettings = mudtComSet
                mintMainStatus = MAIN_STATE.Idle


                RaiseEvent OnBackupComplete()
        End Select

        ' Result handling is the same as in DoCheckStatus: a send failure resends the step, a
        ' receive failure steps back first, and intMaxRetry limits both.
        Select Case intResult
            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(Me.mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
            Case COM_RESULT.RECIEVED_OK
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    mintLoopCount -= 1
                    Me.BeginInvoke(Me.mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
        End Select


    End Sub
#End Region
End Class
