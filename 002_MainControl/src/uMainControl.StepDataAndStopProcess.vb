' Drives three serial-line state machines on the control: writing per-step bank data to the
' device, reading it back into mstrReadData, and running stop processing through a
' StopProcDataManager. Each machine keeps its position in mintLoopCount. It advances one step at a
' time, either through BeginInvoke of the DoKicker delegate or through a later call that carries
' the received command and data. Each entry first checks that mintMainStatus still names its own
' state. The read and write runs share one shape: save the TUN and BNK values, walk
' mintStepIdxCount across mintSSxIdxList and mintSBxIdxList, then write the saved bank back and,
' if TUN changed, the saved TUN value too. Both end at Idle with a next status in mintNextStatus
' and hand off to CheckLDWState or ReflexiveStopProc; failed sends and unexpected replies are
' retried through mdelRetry until ctrlRs232c.ComSettings.intMaxRetry is passed, then
' OnCommunicationError is raised.
Imports MainControl.Common
Imports SystemDef
Imports SystemDef.SystemDefWrap

Partial Public Class uMainControl
    Inherits System.Windows.Forms.UserControl

#Region "定数"
#End Region

#Region "変数定義"
    '***********************************************************************************

    'リトライ回数

    '停止処理使用フラグ

#End Region

#Region "プロパティ"

#End Region

#Region "変数定義(継承データ)"
    ''' <summary>
    ''' Bank value for the current step in DoGetStepData: taken from the mstrReadData cache or the
    ''' device reply in steps 5 and 6, then written with BNK in step 7 and compared with the BNK
    ''' read-back in step 10.
    ''' </summary>
    Private mstrReadData04 As String
#End Region

#Region "バンク設定書込み処理"


    '-------------------------------------------------------------------------------
    '	処理名	:	DoSetStepData
    '	機能	:	ステップデータセット
    '	戻り値	:	なし
    '	備考	:	なし
    '	履歴	:	2011.11.07	Loader Write機能実装
    '-------------------------------------------------------------------------------
    Private Overloads Sub DoSetStepData(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "", Optional ByVal blnRetry As Boolean = False)

        ' Steps of the write run are numbered by mintLoopCount; a call made while mintMainStatus
        ' is another state does nothing, so stray replies or kicks arriving after the run has
        ' moved on are ignored.
        If mintMainStatus <> MAIN_STATE.SetStepData Then
            Exit Sub
        End If

        ' Stored so the shared retry block below, and any retry scheduled with BeginInvoke,
        ' re-enters this same machine rather than the read or stop one.
        mdelRetry = AddressOf DoSetStepData

        ' A retry passes True so the counter stays put and the same step runs again; every other
        ' entry advances one step. Example: a failed send in step 3 retries with mintLoopCount
        ' still 3.
        If Not blnRetry Then
            mintLoopCount = mintLoopCount + 1
        End If

        Dim intResult As COM_RESULT = COM_RESULT.IDLE
        Dim delKicker As DoKickerDelegate = AddressOf DoKicker

        Dim sMsg As String
        Dim msgAppend As New System.Text.StringBuilder
        ' Title for the bank-failure dialog in step 8, chosen by OS language; IIf returns Object,
        ' hence the ToString.
        sMsg = IIf(mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN, "書込み", "Write").ToString

        ' Sending steps return with SEND_OK and leave the next step to the call that carries the
        ' reply in strCmd and strData; steps that need no reply move themselves forward with
        ' BeginInvoke(delKicker).
        Select Case mintLoopCount
            Case 1
                ' Steps 1 to 4 read and keep the device's TUN and BNK values so the closing steps
                ' can put them back.
                If Not (ctrlRs232c.SendReadRequest(ADDR, "TUN") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 2
                ' The reply must echo the requested command; otherwise the error path below steps
                ' back to 1 and the request is sent again.
                If Not strCmd.Equals("TUN") Then
                    intResult = COM_RESULT.RECIEVED_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.RECIEVED_OK
                mstrTUNVal = strData
                Me.BeginInvoke(delKicker)
            Case 3
                If Not (ctrlRs232c.SendReadRequest(ADDR, "BNK") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 4
                If strCmd <> "BNK" Then
                    intResult = COM_RESULT.RECIEVED_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.RECIEVED_OK
                mstrCurrentBankNo = strData
                Me.BeginInvoke(delKicker)
            Case 5
                ' When the current step's mintExecState entry (by SSx index) is 1, its bank value
                ' from mstrSetData (by SBx index) is written with BNK; any other value skips the
                ' step with no device traffic.
                If mintExecState(mintSSxIdxList(mintStepIdxCount)) = 1 Then
                    If Not (ctrlRs232c.SendWriteRequest(ADDR, "BNK", mstrSetData(mintSBxIdxList(mintStepIdxCount))) = COM_RESULT.SEND_OK) Then
                        intResult = COM_RESULT.SEND_ERROR
                        Exit Select
                    End If
                    intResult = COM_RESULT.SEND_OK
                Else
                    RaiseEvent OnProgresStatusChanged(mintStepIdxCount, mintSSxIdxList.Count - 1)
                    ' Skipping the last step sets 10 so the next kick lands on 11 and restores the
                    ' bank; otherwise the index moves on and 4 makes the kick land on 5 again.
                    ' Example: with 3 steps, skipping index 2 sets mintLoopCount to 10.
                    If mintStepIdxCount >= (mintSSxIdxList.Count - 1) Then
                        mintLoopCount = 10
                    Else
                        mintStepIdxCount += 1
                        mintLoopCount = 4
                    End If
                    Me.BeginInvoke(delKicker)
                    ' Leaves before the result block, so a skip neither counts toward retries nor
                    ' resets mintRetryCount.
                    Exit Sub
                End If
            Case 6
                intResult = COM_RESULT.RECIEVED_OK
                ' After the BNK write, NORMAL mode clears the match counter and verifies in steps
                ' 7 and 8; any other mode sets 8 so the kick lands on 9 and the step command is
                ' written without read-back.
                If mRWmode = READ_WRITE_MODE.NORMAL Then
                    mintChkBnkCnt = 0
                Else
                    mintLoopCount = 8
                End If
                Me.BeginInvoke(delKicker)
            Case 7
                If Not (ctrlRs232c.SendReadRequest(ADDR, "BNK") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 8
                intResult = COM_RESULT.RECIEVED_OK
                ' Verification needs matches in a row: each matching read-back adds one to
                ' mintChkBnkCnt and, outside LOADER mode, sets 6 so the next kick reads BNK again
                ' in step 7. Only at a count of 10 does the flow fall through to step 9. Example:
                ' the tenth matching read makes the count 10 and the kick runs step 9.
                If mstrSetData(mintSBxIdxList(mintStepIdxCount)) = strData Then
                    mintChkBnkCnt += 1
                    If mintChkBnkCnt >= 10 Then
                        '何もしない
                    Else
                        If mRWmode = READ_WRITE_MODE.LOADER Then

                            '何もしない

                        Else
                            mintLoopCount = 6
                        End If

                    End If
                Else
                    ' On a mismatch the user decides how to go on; the dialog shows the requested
                    ' bank value converted with CInt.
                    If mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                        msgAppend.AppendLine("バンクの切替に失敗しました。")
                        msgAppend.AppendLine("バンク番号=" & CInt(mstrSetData(mintSBxIdxList(mintStepIdxCount))))
                        msgAppend.AppendLine(vbCrLf)
                        msgAppend.AppendLine("Yes:次のバンクに切替える")
                        msgAppend.AppendLine("No:バンク切替え処理をスキップ")
                    Else
                        msgAppend.AppendLine("Bank swtiching failed. ")
                        msgAppend.AppendLine("Bank Number=" & CInt(mstrSetData(mintSBxIdxList(mintStepIdxCount))))
                        msgAppend.AppendLine(vbCrLf)
                        msgAppend.AppendLine("Yes : Go to Next Bank.")
                        msgAppend.AppendLine("No  : Skip Bank switching.")
                    End If
                    ' Yes moves to the next step while mintStepIdxCount is below mintbANKHVal, and
                    ' otherwise goes to step 11 to restore the bank. No goes to step 13, so steps 11
                    ' and 12 are not run, and reports progress as complete.
                    If MessageBox.Show(msgAppend.ToString, sMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        If Not (mintbANKHVal <= mintStepIdxCount) Then
                            mintStepIdxCount += 1
                            mintLoopCount = 4
                        Else
                            mintLoopCount = 10
                        End If
                    Else
                        mintLoopCount = 12
                        RaiseEvent OnProgresStatusChanged(1, 1)
                    End If
                End If
                Me.BeginInvoke(delKicker)
            Case 9
                ' Step 9 writes the step's own command with its data, both looked up by the SSx
                ' index.
                If Not (ctrlRs232c.SendWriteRequest(ADDR, mstrSndCmd(mintSSxIdxList(mintStepIdxCount)), mstrSetData(mintSSxIdxList(mintStepIdxCount))) = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                Else
                    intResult = COM_RESULT.SEND_OK
                End If
            Case 10
                intResult = COM_RESULT.RECIEVED_OK
                ' Step 10 follows that write's reply and reports progress. The last step only
                ' kicks, landing on 11; otherwise the index advances and 4 makes the kick land on
                ' 5 for the next step.
                If mintStepIdxCount >= mintSSxIdxList.Count - 1 Then
                    Me.BeginInvoke(delKicker)
                    RaiseEvent OnProgresStatusChanged(mintStepIdxCount, mintSSxIdxList.Count - 1)
                Else
                    RaiseEvent OnProgresStatusChanged(mintStepIdxCount, mintSSxIdxList.Count - 1)
                    mintStepIdxCount += 1
                    mintLoopCount = 4
                    Me.BeginInvoke(delKicker)
                End If
            Case 11
                ' Steps 11 and 12 put back the bank number saved in step 4.
                If Not (ctrlRs232c.SendWriteRequest(ADDR, "BNK", mstrCurrentBankNo) = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 12
                intResult = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delKicker)
            Case 13
                If Not (ctrlRs232c.SendReadRequest(ADDR, "TUN") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 14
                If Not strCmd.Equals("TUN") Then
                    intResult = COM_RESULT.RECIEVED_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.RECIEVED_OK
                ' If TUN still equals the value saved in step 2, raising the counter to 15 makes
                ' the kick land on 16 and skips the write-back; if it differs, the kick runs 15,
                ' which writes the saved value back.
                If mstrTUNVal = strData Then
                    mintLoopCount += 1
                End If
                Me.BeginInvoke(delKicker)
            Case 15
                If Not (ctrlRs232c.SendWriteRequest(ADDR, "TUN", mstrTUNVal) = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                Else
                    intResult = COM_RESULT.SEND_OK
                End If
            Case 16
                ' Step 16 is reached either after the TUN write's reply or straight from step 14,
                ' and only kicks on to the final step.
                Me.BeginInvoke(delKicker)
            Case 17
                ' Final step: the run returns to Idle with STR as the next status before the
                ' handoff, so late replies are dropped by the status guard; ReflexiveStopProc then
                ' moves mintMainStatus to ReflexiveStopProcess.
                mintMainStatus = MAIN_STATE.Idle
                mintLoopCount = 0
                mintNextStatus = MAIN_STATE.STR
                If mRWmode = READ_WRITE_MODE.LOADER Then
                    '******************************************************************
                    'LD/W用の処理
                    '******************************************************************
                    CheckLDWState()
                Else

                    ReflexiveStopProc()

                End If
        End Select

        ' SEND_OK waits for the reply and RECIEVED_OK clears mintRetryCount. Both errors add one
        ' to it and retry through mdelRetry with blnRetry True while it is at most intMaxRetry;
        ' past that, OnCommunicationError is raised and nothing more is scheduled here. A receive
        ' error also steps mintLoopCount back one so the retry resends the request. Example: a
        ' wrong reply in step 4 sets 3, and the retry sends the BNK read again.
        Select Case intResult
            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
            Case COM_RESULT.RECIEVED_OK
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    mintLoopCount -= 1
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Boolean-only overload for the retry path: BeginInvoke(mdelRetry, True) passes a single
    ''' argument, and this forwards it with empty command and data.
    ''' </summary>
    Private Overloads Sub DoSetStepData(ByVal blnRetry As Boolean)
        DoSetStepData("", "", blnRetry)
    End Sub

#End Region

#Region "バンク設定読込み処理"


    '-------------------------------------------------------------------------------
    '	処理名	:	GetStepData
    '	機能	:	データ読込み開始用
    '	戻り値	:	なし
    '	備考	:	Loader/Write機能用の処理を追加
    '	履歴	:	2011.11.10	Loader/Writeモード用の処理を追加
    '-------------------------------------------------------------------------------
    Private Sub GetStepData()
        ' A read run may start only from Idle; the step, TUN and bank fields are cleared so no
        ' values from an earlier run carry over.
        If mintMainStatus <> MAIN_STATE.Idle Then
            Exit Sub
        End If
        mintLoopCount = 0
        mstrCurrentBankNo = String.Empty
        mstrTUNVal = String.Empty
        mintStepIdxCount = 0

        mintSBxIdxList = New List(Of Integer)
        mintSSxIdxList = New List(Of Integer)

        Dim i As Integer
        ' Maps each entry of STEP_SBx_LIST to its position in mstrSndCmd; later steps index
        ' mstrSndCmd, mstrSetData, mstrReadData and mintExecState through these positions.
        For i = 0 To STEP_SBx_LIST.Length - 1
            mintSBxIdxList.Add(Array.IndexOf(mstrSndCmd, STEP_SBx_LIST(i)))
        Next
        ' Array.IndexOf gives -1 for a name not found, so any -1 in the list means a listed
        ' command is absent; the run is refused with OnCommunicationError and mintMainStatus stays
        ' Idle.
        If Not mintSBxIdxList.IndexOf(-1) = -1 Then
            RaiseEvent OnCommunicationError()
            Exit Sub
        End If

        For i = 0 To STEP_SSX_LIST.Length - 1
            mintSSxIdxList.Add(Array.IndexOf(mstrSndCmd, STEP_SSX_LIST(i)))
        Next

        ' Same check for the SSx list; both lists are read later with the same mintStepIdxCount,
        ' one entry per step.
        If Not mintSSxIdxList.IndexOf(-1) = -1 Then
            RaiseEvent OnCommunicationError()
            Exit Sub
        End If
        ' The state is set before the first call because DoGetStepData ignores calls made in any
        ' other state.
        mintMainStatus = MAIN_STATE.GetStepData

        DoGetStepData()

    End Sub

    '-------------------------------------------------------------------------------
    '	処理名	:	DoGetStepData
    '	機能	:	ステップデータ読込み
    '	戻り値	:	なし
    '	備考	:	なし
    '-------------------------------------------------------------------------------
    Private Overloads Sub DoGetStepData(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "", Optional ByVal blnRetry As Boolean = False)
        ' Read-run counterpart of DoSetStepData, with the same status guard, retry delegate and
        ' step counter; steps 1 to 4 save TUN and BNK exactly as there.
        If mintMainStatus <> MAIN_STATE.GetStepData Then
            Exit Sub
        End If

        mdelRetry = AddressOf DoGetStepData

        If Not blnRetry Then
            mintLoopCount = mintLoopCount + 1
        End If

        Dim intResult As COM_RESULT = COM_RESULT.IDLE
        Dim delKicker As DoKickerDelegate = AddressOf DoKicker
        Dim sMsg As String

        Dim msgAppend As New System.Text.StringBuilder

        sMsg = IIf(mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN, "読取り", "Read").ToString


        Select Case mintLoopCount
            Case 1
                If Not (ctrlRs232c.SendReadRequest(ADDR, "TUN") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 2
                If Not strCmd.Equals("TUN") Then
                    intResult = COM_RESULT.RECIEVED_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.RECIEVED_OK
                mstrTUNVal = strData
                Me.BeginInvoke(delKicker)
            Case 3
                If Not (ctrlRs232c.SendReadRequest(ADDR, "BNK") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 4
                If strCmd <> "BNK" Then
                    intResult = COM_RESULT.RECIEVED_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.RECIEVED_OK
                mstrCurrentBankNo = strData
                Me.BeginInvoke(delKicker)
            Case 5
                ' For a step whose mintExecState entry is 1, a bank value already in mstrReadData
                ' is reused, and raising mintLoopCount makes the kick skip the device read in step
                ' 6 and land on 7; an empty entry is fetched with the SBx command.
                If mintExecState(mintSSxIdxList(mintStepIdxCount)) = 1 Then

                    If mstrReadData(mintSBxIdxList(mintStepIdxCount)) = String.Empty Then
                        If Not (ctrlRs232c.SendReadRequest(ADDR, mstrSndCmd(mintSBxIdxList(mintStepIdxCount))) = COM_RESULT.SEND_OK) Then
                            intResult = COM_RESULT.SEND_ERROR
                            Exit Select
                        Else
                            intResult = COM_RESULT.SEND_OK
                        End If
                    Else
                        mstrReadData04 = mstrReadData(mintSBxIdxList(mintStepIdxCount))
                        mintLoopCount += 1
                        Me.BeginInvoke(delKicker)
                    End If
                Else
                    ' Steps not to be executed only report progress: the last one sets 12 so the
                    ' kick lands on 13 and restores the bank, others advance the index and return
                    ' to 5.
                    RaiseEvent OnProgresStatusChanged(mintStepIdxCount, mintSSxIdxList.Count - 1)
                    If mintStepIdxCount >= mintSSxIdxList.Count - 1 Then
                        mintLoopCount = 12
                    Else
                        mintStepIdxCount += 1
                        mintLoopCount = 4
                    End If
                    Me.BeginInvoke(delKicker)
                    Exit Sub
                End If
            Case 6
                ' The reply must echo the SBx command; its data becomes the bank value for this
                ' step.
                If strCmd.Equals(mstrSndCmd(mintSBxIdxList(mintStepIdxCount))) Then
                    intResult = COM_RESULT.RECIEVED_OK
                    mstrReadData04 = strData
                    Me.BeginInvoke(delKicker)
                Else
                    intResult = COM_RESULT.RECIEVED_ERROR
                End If
            Case 7
                ' The bank is written only while mintbANKHVal is at least mintBankNoCount;
                ' otherwise the kick moves to step 8 with no write.
                If mintbANKHVal >= mintBankNoCount Then
                    If Not (ctrlRs232c.SendWriteRequest(ADDR, "BNK", mstrReadData04) = COM_RESULT.SEND_OK) Then
                        intResult = COM_RESULT.SEND_ERROR
                        Exit Select
                    Else
                        intResult = COM_RESULT.SEND_OK
                    End If
                Else
                    Me.BeginInvoke(delKicker)
                End If
            Case 8
                intResult = COM_RESULT.RECIEVED_OK
                ' LOADER mode sets 10 so the kick lands on 11 and skips the read-back; other modes
                ' clear the match counter and verify in steps 9 and 10.
                If mRWmode = READ_WRITE_MODE.LOADER Then
                    mintLoopCount = 10
                Else
                    mintChkBnkCnt = 0
                End If
                Me.BeginInvoke(delKicker)
            Case 9
                If Not (ctrlRs232c.SendReadRequest(ADDR, "BNK") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 10
                ' As in the write run, outside LOADER mode a matching read-back is needed 10 times
                ' in a row, looping through step 9 via mintLoopCount 8.
                If mstrReadData04 = strData Then
                    mintChkBnkCnt += 1

                    If mintChkBnkCnt >= 10 Then
                        '何もしない
                    Else
                        If mRWmode = READ_WRITE_MODE.LOADER Then
                            '何もしない
                        Else
                            mintLoopCount = 8
                        End If

                    End If

                Else
                    If mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                        msgAppend.AppendLine("バンクの切替に失敗しました。")
                        msgAppend.AppendLine("バンク番号=" & CInt(BANK_SELECT_CMD_LIST(mintBankNoCount)).ToString)
                        msgAppend.AppendLine(vbCrLf)
                        msgAppend.AppendLine("Yes:次のバンクに切替える")
                        msgAppend.AppendLine("No:バンク切替え処理をスキップ")
                    Else
                        msgAppend.AppendLine("Bank swtiching failed.")
                        msgAppend.AppendLine("Bank Number=" & CInt(BANK_SELECT_CMD_LIST(mintBankNoCount)).ToString)
                        msgAppend.AppendLine(vbCrLf)
                        msgAppend.AppendLine("Yes : Go to the Next Bank")
                        msgAppend.AppendLine("No  : Skip Bank switching.")
                    End If
                    ' Yes with mintbANKHVal above mintBankNoCount moves mintBankNoCount on and
                    ' returns to 5 with the same step index; otherwise, and on No, 12 makes the
                    ' kick land on 13 to restore the bank, and No also reports progress as
                    ' complete.
                    If MessageBox.Show(msgAppend.ToString, sMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        If mintbANKHVal > mintBankNoCount Then
                            mintBankNoCount += 1
                            mintLoopCount = 4
                        Else
                            mintLoopCount = 12
                        End If
                    Else
                        mintLoopCount = 12
                        RaiseEvent OnProgresStatusChanged(1, 1)
                    End If
                End If
                Me.BeginInvoke(delKicker)
            Case 11
                ' Step 11 reads the step's own SSx command, and step 12 stores the reply in
                ' mstrReadData at that index.
                If Not (ctrlRs232c.SendReadRequest(ADDR, mstrSndCmd(mintSSxIdxList(mintStepIdxCount))) = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 12
                If strCmd.Equals(mstrSndCmd(mintSSxIdxList(mintStepIdxCount))) Then
                    mstrReadData(mintSSxIdxList(mintStepIdxCount)) = strData
                    intResult = COM_RESULT.RECIEVED_OK

                    ' After the last step the kick lands on 13; otherwise the index advances and 4
                    ' brings the next kick to 5. Progress is raised after this choice, so it shows
                    ' the already advanced index.
                    If mintStepIdxCount >= mintSSxIdxList.Count - 1 Then
                        Me.BeginInvoke(delKicker)
                    Else
                        mintStepIdxCount += 1
                        mintLoopCount = 4
                        Me.BeginInvoke(delKicker)
                    End If
                Else
                    intResult = COM_RESULT.RECIEVED_ERROR
                End If
                RaiseEvent OnProgresStatusChanged(mintStepIdxCount, mintSSxIdxList.Count - 1)
            Case 13
                ' Steps 13 and 14 restore the bank number saved in step 4.
                If Not (ctrlRs232c.SendWriteRequest(ADDR, "BNK", mstrCurrentBankNo) = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 14
                intResult = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delKicker)
            Case 15
                If Not (ctrlRs232c.SendReadRequest(ADDR, "TUN") = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 16
                If Not strCmd.Equals("TUN") Then
                    intResult = COM_RESULT.RECIEVED_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.RECIEVED_OK
                ' Steps 15 to 18 read TUN and, when it differs from the value saved in step 2,
                ' write that value back in step 17; an equal value raises the counter so the kick
                ' lands on 18.
                If mstrTUNVal = strData Then
                    mintLoopCount += 1
                End If
                Me.BeginInvoke(delKicker)
            Case 17
                If Not (ctrlRs232c.SendWriteRequest(ADDR, "TUN", mstrTUNVal) = COM_RESULT.SEND_OK) Then
                    intResult = COM_RESULT.SEND_ERROR
                    Exit Select
                End If
                intResult = COM_RESULT.SEND_OK
            Case 18
                intResult = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delKicker)
            Case 19
                ' Final step: back to Idle with GetComplete as the next status in both modes, then
                ' the handoff to CheckLDWState or ReflexiveStopProc.
                mintLoopCount = 0
                mintMainStatus = MAIN_STATE.Idle
                If mRWmode = READ_WRITE_MODE.LOADER Then
                    '*******************************************************************
                    '   LD/W専用処理
                    'STRに戻る処理をGetCompleteに変更→後処理でSTRに遷移する
                    '*******************************************************************
                    mintNextStatus = MAIN_STATE.GetComplete
                    CheckLDWState()
                Else
                    mintNextStatus = MAIN_STATE.GetComplete
                    ReflexiveStopProc()
                End If
        End Select

        ' Same retry rules as the write run: a receive error steps back one so the request in the
        ' previous step is sent again.
        Select Case intResult
            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
            Case COM_RESULT.RECIEVED_OK
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    mintLoopCount -= 1
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Boolean-only overload for the retry delegate, forwarding with empty command and data.
    ''' </summary>
    Private Overloads Sub DoGetStepData(ByVal blnRetry As Boolean)
        DoGetStepData("", "", blnRetry)
    End Sub

#End Region

#Region "停止処理"

    ''' <summary>
    ''' Each stop run builds a fresh StopProcDataManager from mWorkSize, mintVerType and mblnDIFlg,
    ''' and the state is set first because DoCheckStopProc ignores calls made in other states.
    ''' </summary>
    Private Sub StopWorkProcess()
        mintLoopCount = 0
        mintMainStatus = MAIN_STATE.StopProcess
        '書込み処理を実行する前か判断後にコマンドを設定する
        '書込み後処理
        mclsStopProcManager = New StopProcDataManager(mWorkSize, mintVerType, mblnDIFlg)

        '処理に入る
        DoCheckStopProc()

    End Sub

    ''' <summary>
    ''' Makes two passes over the manager's items with its counter as the cursor. Steps 1 and 2 read
    ''' each item's current value into the manager, and step 3 notes whether any items exist. Steps
    ''' 4 and 5 write InitializeData to each item that IsDataWithInitial reports as not holding it,
    ''' and step 6 hands control to mintNextStatus.
    ''' </summary>
    Private Overloads Sub DoCheckStopProc(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "", Optional ByVal blnRetry As Boolean = False)
        If mintMainStatus <> MAIN_STATE.StopProcess Then
            Exit Sub
        End If

        Dim delKicker As DoKickerDelegate = AddressOf DoKicker

        mdelRetry = AddressOf DoCheckStopProc
        If Not blnRetry Then
            mintLoopCount = mintLoopCount + 1
        End If

        Dim intResult As COM_RESULT = COM_RESULT.IDLE
        Select Case mintLoopCount
            Case 1
                ' First pass: while items remain, the item's command is read; at the end the
                ' counter is rewound and 2 makes the kick land on step 3.
                If Not mclsStopProcManager.IsEndOfData() Then
                    If Not (ctrlRs232c.SendReadRequest(ADDR, mclsStopProcManager.GetValue()) = COM_RESULT.SEND_OK) Then
                        intResult = COM_RESULT.SEND_ERROR
                        Exit Select
                    End If
                    intResult = COM_RESULT.SEND_OK
                Else
                    mintLoopCount = 2
                    mclsStopProcManager.InitCounter()
                    Me.BeginInvoke(delKicker)
                    Exit Sub

                End If
            Case 2
                ' A matching reply stores the data, advances the counter and sets 0, so the kick
                ' re-runs step 1 for the next item. Example: with three items the pair of steps 1
                ' and 2 runs three times before step 3.
                If strCmd = mclsStopProcManager.GetValue() Then
                    mclsStopProcManager.SetTempData(strData)
                    mclsStopProcManager.AddCounter()
                    mintLoopCount = 0
                    Me.BeginInvoke(delKicker)
                    Exit Sub
                End If
                intResult = COM_RESULT.RECIEVED_ERROR
            Case 3
                ' mblnNowUseStopProc becomes True when the manager holds at least one item; this
                ' step never sets it to False.
                If mclsStopProcManager.Length > 0 Then
                    mblnNowUseStopProc = True
                End If
                Me.BeginInvoke(delKicker)
            Case 4
                ' Second pass: an item not at its initial value gets InitializeData written, and
                ' its reply runs step 5; an item already at it kicks straight to 5. At the end, 5
                ' makes the kick land on 6.
                If Not mclsStopProcManager.IsEndOfData() Then
                    If Not mclsStopProcManager.IsDataWithInitial() Then
                        If Not (ctrlRs232c.SendWriteRequest(ADDR, mclsStopProcManager.GetValue(), mclsStopProcManager.InitializeData) = COM_RESULT.SEND_OK) Then
                            intResult = COM_RESULT.SEND_ERROR
                            Exit Select
                        End If
                        intResult = COM_RESULT.SEND_OK
                    Else
                        Me.BeginInvoke(delKicker)
                    End If
                Else
                    mintLoopCount = 5
                    Me.BeginInvoke(delKicker)
                End If
            Case 5
                ' Advances the item counter and sets 3 so the next kick returns to step 4 for the
                ' next item.
                intResult = COM_RESULT.RECIEVED_OK
                mintLoopCount = 3
                mclsStopProcManager.AddCounter()
                Me.BeginInvoke(delKicker)
            Case 6
                ' Rewinds the counter and switches mintMainStatus to the status saved in
                ' mintNextStatus, then kicks so processing continues in that state.
                mintLoopCount = 0
                mclsStopProcManager.InitCounter()
                mintMainStatus = mintNextStatus
                Me.BeginInvoke(delKicker)
        End Select

        Select Case intResult
            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
            Case COM_RESULT.RECIEVED_OK
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    mintLoopCount -= 1
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Boolean-only overload for the retry delegate, forwarding with empty command and data.
    ''' </summary>
    Private Overloads Sub DoCheckStopProc(ByVal blnRetry As Boolean)
        DoCheckStopProc("", "", blnRetry)
    End Sub

    ''' <summary>
    ''' Hands off to DoReflexiveStopProc under its own state with the item counter rewound;
    ''' InitCounter is called on mclsStopProcManager, so StopWorkProcess must have created it before
    ''' this runs.
    ''' </summary>
    Private Sub ReflexiveStopProc()

        mintMainStatus = MAIN_STATE.ReflexiveStopProcess
        mintLoopCount = 0
        mclsStopProcManager.InitCounter()
        DoReflexiveStopProc("", "", False)

    End Sub


#End Region

End Class
