' Runs the control's controller sequences as step machines over the RS-232C link: writing bank
' settings, polling trend data, sending the STR and LDW commands, and starting step-data setup.
' Each sequence claims mintMainStatus while it runs and moves through steps with the shared
' counter mintLoopCount. A send step ends and waits, and the next call is expected to carry the
' reply's command and data. Steps that need no reply queue the next step with BeginInvoke of the
' DoKicker delegate. Failed sends and bad replies are retried through mdelRetry with the shared
' mintRetryCount until ComSettings.intMaxRetry is passed. DoSetBank and DoGetTrend exit on entry
' when the status is not theirs, so changing mintMainStatus stops them.
Imports SystemDef.SystemDefWrap.cSystemDef
Imports System.Text

Partial Public Class uMainControl
    Inherits UserControl

#Region "Members"

#End Region ' Members

#Region "Delegate"

#End Region ' Delegate

#Region "Events"

#End Region ' Events

    ''' <summary>
    ''' Bank-write sequence. It saves TUN, reads B01 to B16 and checks them against mstrSetData, and
    ''' saves the current BNK. Then, for each bank from mintBankNoCount up to mintbANKHVal, it
    ''' selects the bank, confirms the switch and writes every mstrBankInfo item in mintBankTurn
    ''' order. At the end it restores BNK and TUN. A call with blnRetry True runs the current step
    ''' again; any other call first moves mintLoopCount on by one.
    ''' </summary>
    Private Sub DoSetBank(Optional ByVal strCmd As String = "", _
                      Optional ByVal strData As String = "", _
                      Optional ByVal blnRetry As Boolean = False)
        If mintMainStatus <> MAIN_STATE.SetBank Then Exit Sub

        ' Without both bank commands and bank data, a fresh sequence (counter 0) jumps to the end
        ' marker; because the counter is raised below, the step that runs is the one after
        ' SET_BANK_GOTO_END.
        If Not mstrBankInfo Is Nothing And mstrSetBankData.Length > 0 Then
        ElseIf mintLoopCount = 0 Then
            mintLoopCount = SET_BANK_GOTO_END
        End If

        ' Retries come back here with blnRetry True, which keeps the counter so the same request
        ' is sent again.
        mdelRetry = New RetryDelegate(AddressOf DoSetBank)
        If blnRetry = False Then
            mintLoopCount = mintLoopCount + 1
        End If

        Dim resCom As COM_RESULT = COM_RESULT.IDLE
        Dim kickDel As New DoKickerDelegate(AddressOf DoKicker)
        Dim sbErrMsg As New StringBuilder
        ' Caption for the bank-switch question asked in step 11.
        Dim strCapMsg As String = IIf(mintOsLanguage = OS_LANGUAGE.JPN, "読取り/書込み", "Read/Write").ToString

        Select Case mintLoopCount
            ' Steps 1 and 2 save the current TUN value so that steps 16 to 18 can put it back
            ' after the banks are written.
            Case 1 'TUNコマンドの読込

                If ctrlRs232c.SendReadRequest(ADDR, "TUN") = 1 Then
                    resCom = COM_RESULT.SEND_OK
                Else
                    resCom = COM_RESULT.SEND_ERROR
                End If
            Case 2
                If strCmd.Equals("TUN") = True Then
                    resCom = COM_RESULT.RECIEVED_OK
                    mstrTUNVal = strData
                    Me.BeginInvoke(kickDel)
                Else
                    resCom = COM_RESULT.RECIEVED_ERROR
                End If
            Case 3
                ' Steps 3 to 5 loop over B01..B16. Step 5 sets the counter back to 3, so the next
                ' advance runs step 4 again with the next number; for example, after B07 is
                ' stored, count 8 makes step 4 ask for B08.
                mintSet20ReadCount = 1
                mstrSet20CmdList = New List(Of String)
                Me.BeginInvoke(kickDel)
            Case 4 'B01～B16全ての読込

                If ctrlRs232c.SendReadRequest(ADDR, "B" & Format(mintSet20ReadCount, "00")) = 1 Then
                    resCom = COM_RESULT.SEND_OK
                Else
                    resCom = COM_RESULT.SEND_ERROR
                End If
            Case 5
                If strCmd.Equals("B" & Format(mintSet20ReadCount, "00")) = True Then
                    resCom = COM_RESULT.RECIEVED_OK
                    mstrSet20CmdList.Add(strData)

                    If mintSet20ReadCount < 16 Then
                        mintLoopCount = 3
                        mintSet20ReadCount = mintSet20ReadCount + 1
                        Me.BeginInvoke(kickDel)
                    Else
                        ' After B16, the span B01..B16 of mstrSetData must match the 16 read
                        ' values in order; both ends are included, hence the +1 in the copy
                        ' length. Only a match lets the sequence go on to step 6.
                        Dim intStartIdx As Integer = IsSendCommandIndex("B01")
                        Dim intEndIdx As Integer = IsSendCommandIndex("B16")
                        Dim sel20Cmd(intEndIdx - intStartIdx) As String
                        Array.ConstrainedCopy(mstrSetData, intStartIdx, sel20Cmd, 0, intEndIdx - intStartIdx + 1)

                        If ArrayEquals(sel20Cmd, mstrSet20CmdList.ToArray) = True Then
                            Me.BeginInvoke(kickDel)
                        Else
                            Dim sbMsg As New StringBuilder
                            Dim strCaption As String = String.Empty
                            If mintOsLanguage = OS_LANGUAGE.JPN Then
                                sbMsg.AppendLine("コントローラーのバンク設定とアプリケーションのバンク設定が")
                                sbMsg.AppendLine("異なっている為、バンクの書き込みは行えません。")
                                strCaption = "書込みエラー"
                            Else
                                sbMsg.AppendLine("Because the bank setting of the application is different")
                                sbMsg.AppendLine("from the bank setting of the controller,")
                                sbMsg.AppendLine("bank writing cannot be done.")
                                strCaption = "write error"
                            End If
                            MessageBox.Show(sbMsg.ToString, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' On a mismatch nothing is written; the counter jumps to the end
                            ' marker, so the closing step still restores Idle and hands on.
                            mintLoopCount = SET_BANK_GOTO_END
                            Me.BeginInvoke(kickDel)
                        End If

                    End If
                Else
                    resCom = COM_RESULT.RECIEVED_ERROR
                End If
            ' Steps 6 and 7 remember the active bank so that step 14 can select it again at the
            ' end.
            Case 6
                If ctrlRs232c.SendReadRequest(ADDR, "BNK") = 1 Then
                    resCom = COM_RESULT.SEND_OK
                Else
                    resCom = COM_RESULT.SEND_ERROR
                End If
            Case 7
                If strCmd = "BNK" Then
                    resCom = COM_RESULT.RECIEVED_OK
                    mstrCurrentBankNo = strData
                    Me.BeginInvoke(kickDel)
                Else
                    resCom = COM_RESULT.RECIEVED_ERROR
                End If
            Case 8
                ' Step 8 selects bank mintBankNoCount by its entry in BANK_SELECT_CMD_LIST; past
                ' mintbANKHVal it sends nothing and moves straight on.
                If mintbANKHVal >= mintBankNoCount Then
                    If ctrlRs232c.SendWriteRequest(ADDR, "BNK", _
                                                 BANK_SELECT_CMD_LIST(mintBankNoCount)) = 1 Then
                        resCom = COM_RESULT.SEND_OK
                    Else
                        resCom = COM_RESULT.SEND_ERROR
                    End If
                Else
                    Me.BeginInvoke(kickDel)
                End If
            ' Step 9 clears the confirmation count before the bank is read back in steps 10 and
            ' 11.
            Case 9
                resCom = COM_RESULT.RECIEVED_OK

                ' Add Version 5.3.3.1.
                mintChkBnkCnt = 0
                ' ここまで 

                Me.BeginInvoke(kickDel)
            Case 10
                If ctrlRs232c.SendReadRequest(ADDR, "BNK") = 1 Then
                    resCom = COM_RESULT.SEND_OK
                Else
                    resCom = COM_RESULT.SEND_ERROR
                End If
            Case 11
                Dim sbMsg As New StringBuilder
                resCom = COM_RESULT.RECIEVED_OK
                ' A matching read-back is only accepted once mintChkBnkCnt reaches 10. Below that,
                ' outside loader mode, counter 9 makes step 10 read BNK again. In loader mode one
                ' match is enough. Once accepted, step 12 follows.
                If BANK_SELECT_CMD_LIST(mintBankNoCount) = strData Then

                    ' Mod Version 5.3.3.1.
                    mintChkBnkCnt = mintChkBnkCnt + 1
                    If mintChkBnkCnt < 10 Then
                        If mRWmode <> READ_WRITE_MODE.LOADER Then
                            mintLoopCount = 9
                        End If
                    End If
                    ' ここまで 

                Else
                    If mintOsLanguage = OS_LANGUAGE.JPN Then
                        sbMsg.AppendLine("バンクの切替に失敗しました。")
                        sbMsg.AppendLine("バンク番号=" & CInt(BANK_SELECT_CMD_LIST(mintBankNoCount)).ToString)
                        sbMsg.AppendLine(vbCrLf)
                        sbMsg.AppendLine("Yes:次のバンクに切替える")
                        sbMsg.AppendLine("No:バンク切替え処理をスキップ")
                    Else
                        sbMsg.AppendLine("Bank swtiching failed.")
                        sbMsg.AppendLine("Bank Number=" & CInt(BANK_SELECT_CMD_LIST(mintBankNoCount)).ToString)
                        sbMsg.AppendLine(vbCrLf)
                        sbMsg.AppendLine("Yes : Go to the Next Bank.")
                        sbMsg.AppendLine("No  : Skip Bank switching.")
                    End If
                    ' Yes moves to the next bank if there is one (counter 7 makes step 8 select
                    ' it); otherwise it goes to the restore steps through 13. No skips to the
                    ' restore steps and reports progress as complete.
                    If MessageBox.Show(sbMsg.ToString, strCapMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If mintbANKHVal > mintBankNoCount Then
                            mintBankNoCount += 1
                            mintLoopCount = 7
                        Else
                            mintLoopCount = 13
                        End If
                    Else
                        mintLoopCount = 13

                        RaiseEvent OnProgresStatusChanged(1, 1)
                    End If
                End If
                ' Step 11 always queues the next step itself, whichever branch was taken.
                Me.BeginInvoke(kickDel)
            Case 12
                ' Step 12 writes one item of the current bank: the command name from mstrBankInfo
                ' and its value from mstrSetBankData, both picked through
                ' mintBankTurn(mintBankInfoCount). A Nothing on either side skips the item.
                If Not mstrBankInfo(mintBankTurn(mintBankInfoCount)) Is Nothing And _
                    Not mstrSetBankData(mintBankTurn(mintBankInfoCount), mintBankNoCount) Is Nothing Then
                    If ctrlRs232c.SendWriteRequest(ADDR, mstrBankInfo(mintBankTurn(mintBankInfoCount)), _
                                                   mstrSetBankData(mintBankTurn(mintBankInfoCount), mintBankNoCount)) = 1 Then
                        resCom = COM_RESULT.SEND_OK
                    Else
                        resCom = COM_RESULT.SEND_ERROR
                    End If
                Else
                    Me.BeginInvoke(kickDel)
                End If
            Case 13
                resCom = COM_RESULT.RECIEVED_OK
                ' Step 13 decides what follows a write. If items are left, the index rises and the
                ' counter drops by 2 to 11, so the next advance writes the next item in step 12.
                ' After the last item of a bank below mintbANKHVal, the bank number rises, the
                ' index resets and counter 7 makes step 8 select that bank. After the last item of
                ' the last bank, step 14 follows.
                If mintBankInfoCount >= mstrBankInfo.Length - 1 Then
                    If mintBankNoCount >= mintbANKHVal Then
                        Me.BeginInvoke(kickDel)
                    Else
                        mintBankNoCount = mintBankNoCount + 1
                        mintLoopCount = 7
                        mintBankInfoCount = 0
                        Me.BeginInvoke(kickDel)
                    End If
                    ' Progress is reported as the current bank number against the highest bank,
                    ' once per finished bank.
                    RaiseEvent OnProgresStatusChanged(mintBankNoCount, mintbANKHVal)
                Else
                    mintBankInfoCount = mintBankInfoCount + 1
                    mintLoopCount = mintLoopCount - 2
                    Me.BeginInvoke(kickDel)
                End If
            Case 14
                ' Step 14 selects again the bank saved in step 7.
                If ctrlRs232c.SendWriteRequest(ADDR, "BNK", mstrCurrentBankNo) = 1 Then
                    resCom = COM_RESULT.SEND_OK
                Else
                    resCom = COM_RESULT.SEND_ERROR
                End If
            Case 15
                resCom = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(kickDel)
            Case 16
                If ctrlRs232c.SendReadRequest(ADDR, "TUN") = 1 Then
                    resCom = COM_RESULT.SEND_OK
                Else
                    resCom = COM_RESULT.SEND_ERROR
                End If
            Case 17
                If strCmd.Equals("TUN") = True Then
                    resCom = COM_RESULT.RECIEVED_OK
                    ' Steps 16 to 18 compare TUN with the value saved in step 2. If it changed,
                    ' step 18 writes the saved value back; if it is equal, the counter is raised
                    ' once more so step 18 is skipped.
                    If mstrTUNVal <> strData Then
                        Me.BeginInvoke(kickDel)
                    Else
                        mintLoopCount = mintLoopCount + 1
                        Me.BeginInvoke(kickDel)
                    End If
                Else
                    resCom = COM_RESULT.RECIEVED_ERROR
                End If
            Case 18
                If ctrlRs232c.SendWriteRequest(ADDR, "TUN", mstrTUNVal) = 1 Then
                    resCom = COM_RESULT.SEND_OK
                Else
                    resCom = COM_RESULT.SEND_ERROR

                End If
            ' The end marker only queues the next advance.
            Case SET_BANK_GOTO_END
                Me.BeginInvoke(kickDel)
            Case 20
                resCom = COM_RESULT.RECIEVED_OK
                ' Step 20 returns to Idle before handing on, because SetStepData only starts from
                ' Idle. Otherwise mintNextStatus is set to STR, and the sequence continues through
                ' CheckLDWState in loader mode or through ReflexiveStopProc in any other mode.
                mintMainStatus = MAIN_STATE.Idle
                If mblnStepPrcFlg = True Then
                    SetStepData()
                Else
                    If READ_WRITE_MODE.LOADER = mRWmode Then
                        mintNextStatus = MAIN_STATE.STR
                        CheckLDWState()
                    Else
                        mintNextStatus = MAIN_STATE.STR
                        ReflexiveStopProc()
                    End If
                End If
        End Select

        Select Case resCom
            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            Case COM_RESULT.SEND_ERROR
                ' A failed send re-runs the same step through mdelRetry until the retry limit is
                ' passed.
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
            Case COM_RESULT.RECIEVED_OK
                ' A good reply clears the retry count, so the limit counts failures since the last
                ' good reply.
                mintRetryCount = 0
            Case COM_RESULT.RECIEVED_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    ' The counter is lowered by one so the retry, which does not advance, resends
                    ' the request of the previous step; for example, a wrong reply in step 2
                    ' resends the TUN read of step 1.
                    mintLoopCount -= 1
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Retry entry matching RetryDelegate; empty command and data are enough because retries only
    ''' re-run send steps.
    ''' </summary>
    Private Sub DoSetBank(ByVal blnRetry As Boolean)
        DoSetBank("", "", blnRetry)
    End Sub

    ''' <summary>
    ''' Starts trend polling and returns 1 when started. It returns 0 when the control cannot be
    ''' enabled, when another sequence is running, or when the address and command arrays differ in
    ''' length. Slot i reads command strCommand(i) from address intAddr(i), and an empty command
    ''' leaves the slot unused. The first step runs at once on the caller's thread.
    ''' </summary>
    Public Function GetTrend(ByVal intInterval As Integer, ByVal intAddr() As Integer, _
                             ByVal strCommand() As String) As Integer

        If Me.CtrlEnabled = False Then
            Me.CtrlEnabled = True
            ' Enabling may fail, so the property is read again to find out.
            If Me.CtrlEnabled = False Then Return 0
        End If

        If mintMainStatus = MAIN_STATE.Idle Then
            mintMainStatus = MAIN_STATE.GetTrend
            mintLoopCount = 0

            If intAddr.Length = strCommand.Length Then
                mintTrendAdr = intAddr
                mstrTrendCmd = strCommand
                mintCmdIdx = 0

                ' TransferTrendData is given the last slot index; for example, 4 commands give 3.
                mTransferTrend = New TransferTrendData(strCommand.Length - 1)

                ReDim mudtTrendInfo(intAddr.Length - 1)

                ' Marks the first full pass so that OnGetTrendInfo is raised only once.
                mintTrendInit = 1
                DoGetTrend("", "")

                Return 1
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Only switches back to Idle; DoGetTrend exits on its next entry, so a reply already pending
    ''' is dropped. Returns 0 when no trend is running.
    ''' </summary>
    Public Function StopTrend() As Integer
        If mintMainStatus = MAIN_STATE.GetTrend Then
            mintMainStatus = MAIN_STATE.Idle
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Replaces the slot commands while polling; mintCmdIdx and the slot info read earlier are
    ''' kept, so the new array is used from the current slot on.
    ''' </summary>
    Public Function SetTrendCommand(ByVal strCommand() As String) As Integer
        If mintMainStatus = MAIN_STATE.GetTrend Then
            mstrTrendCmd = strCommand
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Looks for any slot whose stored address equals the address of slot intIdx. If one is found,
    ''' its decimal places, type and version are copied into slot intIdx and the function returns 0;
    ''' if none matches it returns 1. DoGetTrend calls it before setting the slot's own address, so
    ''' an address repeated in several slots is queried only once.
    ''' </summary>
    Private Function CheckTrendAddr(ByVal intIdx As Integer) As Integer
        Dim i As Integer

        For i = 0 To mudtTrendInfo.Length - 1
            If mudtTrendInfo(i).intAddr = mintTrendAdr(intIdx) Then
                mudtTrendInfo(intIdx).intAddr = mintTrendAdr(i)
                mudtTrendInfo(intIdx).intValDP = mudtTrendInfo(i).intValDP
                mudtTrendInfo(intIdx).strType = mudtTrendInfo(i).strType
                mudtTrendInfo(intIdx).workVer = mudtTrendInfo(i).workVer

                Return 0
            End If
        Next

        Return 1
    End Function

    ''' <summary>
    ''' Same lookup; on a match it also copies intValDP into CopyArray for each index i whose stored
    ''' address equals mintTrendAdr(i). Indexes beyond CopyArray are skipped, and nothing is copied
    ''' when CopyArray is Nothing.
    ''' </summary>
    Private Function CheckTrendAddr(ByVal intIdx As Integer, ByRef CopyArray() As SystemDef.SystemDefWrap.cSystemDef.TREND_DATA_INFO) As Integer


        Dim reInt As Integer = CheckTrendAddr(intIdx)

        If reInt = 0 Then
            Dim i As Integer
            For i = 0 To mudtTrendInfo.Length - 1
                If mudtTrendInfo(i).intAddr = mintTrendAdr(i) Then
                    If CopyArray IsNot Nothing AndAlso (CopyArray.Length - 1) >= i Then
                        CopyArray(i).intValDP = mudtTrendInfo(i).intValDP
                    End If
                End If
            Next
        End If

        Return reInt

    End Function

    ''' <summary>
    ''' Retry entry matching RetryDelegate; blnRetry is not passed on, and the call with empty
    ''' command and data advances mintLoopCount like any other entry.
    ''' </summary>
    Private Sub DoGetTrend(ByVal blnRetry As Boolean)
        DoGetTrend("", "")
    End Sub

    ''' <summary>
    ''' トレンド取得。1～7: 各スロットのアドレスの型式(TTM)・バージョン(VER)・小数点(DP)を読む
    ''' (読済みのアドレスは CheckTrendAddr で写す)。8～10: 各スロットのコマンドを読んで
    ''' mTransferTrend に格納し、1巡毎に gushtTrendAliveCount を進め、最初の1巡で OnGetTrendInfo。
    ''' strData が CL_NAK / CL_UNCONNECT の時、情報取得中は OnGetTrendInfoError、読取り中はその値を格納。
    ''' </summary>
    Private Sub DoGetTrend(ByVal strCmd As String, ByVal strData As String)
        ' StopTrend and TrendInfoError end the loop here by moving the status away from GetTrend.
        If mintMainStatus <> MAIN_STATE.GetTrend Then Exit Sub

        Dim delKicker As New DoKickerDelegate(AddressOf DoKicker)
        ' Starts as SEND_OK so that steps which send nothing don't trigger the fallback at the
        ' end.
        Dim intRet As Integer = COM_RESULT.SEND_OK
        Dim decVer As Decimal
        Dim blnErrCode As Boolean = (strData = CL_NAK.ToString() OrElse strData = CL_UNCONNECT.ToString())

        ' Every entry advances one step. The GOTO constants below are set one short of the wanted
        ' step, so the next entry runs the step after them.
        mintLoopCount += 1
        Select Case mintLoopCount
            Case 1  '型式読込み(未使用スロット・読済みアドレスは省略)
                If String.IsNullOrEmpty(mstrTrendCmd(mintCmdIdx)) OrElse CheckTrendAddr(mintCmdIdx) = 0 Then
                    mintLoopCount = GET_TREND_GOTO_INFO_CHECK
                    Me.BeginInvoke(delKicker)
                    Exit Sub
                End If
                mudtTrendInfo(mintCmdIdx).intAddr = mintTrendAdr(mintCmdIdx)
                mudtTrendInfo(mintCmdIdx).strType = String.Empty
                If mintWorkType = WORK_TYPE.TTM200 Then
                    intRet = ctrlRs232c.SendReadRequest(mintTrendAdr(mintCmdIdx), "TTM")
                Else
                    ' Only TTM200 work types read a type; others leave strType empty, and counter
                    ' 2 makes the next entry read the version.
                    mintLoopCount = 2
                    Me.BeginInvoke(delKicker)
                End If
            Case 2  '型式(TTMは応答の先頭3文字がコマンド位置に入る)
                If blnErrCode Then
                    TrendInfoError()
                    Exit Sub
                End If
                mudtTrendInfo(mintCmdIdx).strType = strCmd & strData
                Me.BeginInvoke(delKicker)
            Case 3  'バージョン読込み
                intRet = ctrlRs232c.SendReadRequest(mintTrendAdr(mintCmdIdx), "VER")
            Case 4
                If blnErrCode OrElse strCmd <> "VER" Then
                    TrendInfoError()
                    Exit Sub
                End If
                ' If the version can't be parsed, workVer keeps its previous value.
                If Decimal.TryParse(strData.Trim, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, decVer) Then
                    mudtTrendInfo(mintCmdIdx).workVer = CreateVerFlg(decVer)
                End If
                Me.BeginInvoke(delKicker)
            Case 5  '小数点読込み
                intRet = ctrlRs232c.SendReadRequest(mintTrendAdr(mintCmdIdx), " DP")
            Case 6
                ' A wrong echo, an error code or a decimal-places value that is not an integer
                ' ends the whole trend start with an error.
                If blnErrCode OrElse strCmd <> " DP" OrElse Not Integer.TryParse(strData, mudtTrendInfo(mintCmdIdx).intValDP) Then
                    TrendInfoError()
                    Exit Sub
                End If
                Me.BeginInvoke(delKicker)
            Case 7  '次スロットの情報へ、全スロット終了で読取りへ
                mintCmdIdx += 1
                ' Moves to the next slot's info, or after the last slot starts polling at slot 0
                ' in step 8.
                If mintCmdIdx <= mstrTrendCmd.Length - 1 Then
                    mintLoopCount = GET_TREND_GOTO_READ_TYPE
                Else
                    mintCmdIdx = 0
                End If
                Me.BeginInvoke(delKicker)
            Case 8  'トレンドデータ読込み
                If String.IsNullOrEmpty(mstrTrendCmd(mintCmdIdx)) Then
                    ' An unused slot still stores an empty value, so every index is filled on each
                    ' pass.
                    mTransferTrend.SetTrendData(mintCmdIdx, String.Empty, mudtTrendInfo(mintCmdIdx).intValDP)
                    mintLoopCount = GET_TREND_GOTO_DP_CHECK
                    Me.BeginInvoke(delKicker)
                    Exit Sub
                End If
                intRet = ctrlRs232c.SendReadRequest(mintTrendAdr(mintCmdIdx), mstrTrendCmd(mintCmdIdx))
            Case 9  '読取り値(エラーコードもそのまま)を小数点と共に格納
                ' A reply for another command counts as unconnected, while an error code is stored
                ' as it is.
                If Not blnErrCode AndAlso strCmd <> mstrTrendCmd(mintCmdIdx) Then
                    strData = CL_UNCONNECT.ToString()
                End If
                mTransferTrend.SetTrendData(mintCmdIdx, strData, mudtTrendInfo(mintCmdIdx).intValDP)
                Me.BeginInvoke(delKicker)
            Case 10 '次コマンドへ、1巡したら生存カウントを進める
                mintCmdIdx += 1
                If mintCmdIdx > mstrTrendCmd.Length - 1 Then
                    mintCmdIdx = 0
                    ' Wraps the alive counter from 65535 back to 0 instead of overflowing; the sum
                    ' is computed as Integer before the Mod.
                    gushtTrendAliveCount = CUShort((gushtTrendAliveCount + 1) Mod (UShort.MaxValue + 1))
                    ' The first complete pass hands the collected slot info to OnGetTrendInfo
                    ' once.
                    If mintTrendInit = 1 Then
                        mintTrendInit = 0
                        RaiseEvent OnGetTrendInfo(mudtTrendInfo)
                    End If
                End If
                ' Loops back so the next entry reads the current slot's command.
                mintLoopCount = GET_TREND_GOTO_READ_PARAM
                Me.BeginInvoke(delKicker)
        End Select

        '送信失敗は未接続の応答として扱う
        If intRet <> COM_RESULT.SEND_OK Then
            ' Re-enters with CL_UNCONNECT so the reply step handles the failure. While slot info
            ' is being read, this ends in TrendInfoError. While polling, slot i gets CL_UNCONNECT
            ' stored and the loop goes on; for example, a failed send in step 8 makes step 9 store
            ' CL_UNCONNECT.
            DoGetTrend(String.Empty, CL_UNCONNECT.ToString())
        End If
    End Sub

    ''' <summary>
    ''' トレンド情報取得エラー。Idleに戻して OnGetTrendInfoError を発生する。
    ''' </summary>
    Private Sub TrendInfoError()
        Dim strMsg As String
        If mintOsLanguage = OS_LANGUAGE.JPN Then
            strMsg = "トレンド情報の取得に失敗しました。"
        Else
            strMsg = "Failed to get the trend information."
        End If
        mintMainStatus = MAIN_STATE.Idle
        ' The message names the address of the slot being read when the failure happened.
        RaiseEvent OnGetTrendInfoError(strMsg & " ADR = " & mintTrendAdr(mintCmdIdx))
    End Sub

    ''' <summary>
    ''' Sends the STR command. It is allowed from Idle, or from STR as on a retry. It returns 1 when
    ''' the send was accepted and 0 otherwise; after a failed send the status stays STR.
    ''' </summary>
    Private Function FinalizeSetting() As Integer
        ' The retry delegate binds to the Boolean overload below, so failed sends are retried
        ' through it.
        mdelRetry = New RetryDelegate(AddressOf FinalizeSetting)

        If mintMainStatus <> MAIN_STATE.STR Then
            If mintMainStatus <> MAIN_STATE.Idle Then
                Return 0
            End If
        End If

        mintMainStatus = MAIN_STATE.STR

        If ctrlRs232c.SendCmdRequest(ADDR, "STR") <> 1 Then Return 0

        Return 1
    End Function

    Private Sub FinalizeSetting(ByVal blnRetry As Boolean)
        ' Each retry raises the shared mintRetryCount first, while a first call always tries. Past
        ' intMaxRetry both error events are raised and no further retry is queued.
        If blnRetry = True Then mintRetryCount += 1
        If blnRetry = False OrElse _
           mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
            If FinalizeSetting() <> 1 Then
                Me.BeginInvoke(mdelRetry, True)
            End If
        Else
            RaiseEvent OnCommunicationError()
            RaiseEvent OnSendErrorMessage()
        End If
    End Sub

    ''' <summary>
    ''' Ends the bank setting by returning to Idle and raising OnSetBankComplete.
    ''' </summary>
    Private Sub FinalizeResponse()
        mintMainStatus = MAIN_STATE.Idle

        RaiseEvent OnSetBankComplete()
    End Sub

    ''' <summary>
    ''' Writes LDW with intSW as five digits; for example, 1 becomes 00001. intSW is kept in
    ''' mintLdwRetrySW for retries and for SetLoaderCommandResponse. It is only allowed from Idle or
    ''' LDW and returns 1 when the send was accepted.
    ''' </summary>
    Private Function SetLoaderCommand(ByVal intSW As Integer) As Integer
        mdelRetry = New RetryDelegate(AddressOf SetLoaderCommand)
        mintLdwRetrySW = intSW
        If mintMainStatus <> MAIN_STATE.LDW Then
            If mintMainStatus <> MAIN_STATE.Idle Then
                Return 0
            End If
        End If

        mintMainStatus = MAIN_STATE.LDW
        If ctrlRs232c.SendWriteRequest(ADDR, "LDW", Format(intSW, "00000")) <> 1 Then Return 0
        Return 1
    End Function

    ''' <summary>
    ''' Once the retries are spent, OnSendErrorMessage is raised. Only when loader mode is on does
    ''' it also tell the user how to release it, clear the flag, return to Idle and raise
    ''' OnCommunicationError; otherwise the status stays LDW.
    ''' </summary>
    Private Sub SetLoaderCommand(ByVal blnRetry As Boolean)
        Dim sbMsg As New StringBuilder
        Dim strCaption As String = ""
        If blnRetry = True Then mintRetryCount += 1
        If blnRetry = False OrElse _
           mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
            If SetLoaderCommand(mintLdwRetrySW) <> 1 Then
                Me.BeginInvoke(mdelRetry, True)
            End If
        Else
            RaiseEvent OnSendErrorMessage()
            If mblnNowUseLDW = True Then
                If mintOsLanguage = OS_LANGUAGE.JPN Then
                    sbMsg.AppendLine("ローダモードを解除するには、MODEキーを5秒以上長押しするか、")
                    sbMsg.AppendLine("製品の電源をOFFして下さい。")
                    strCaption = "通信エラー"
                Else
                    sbMsg.AppendLine("To release the loader mode, press MODE key for more than 5 seconds,")
                    sbMsg.AppendLine("or turn off the power of the product.")
                    strCaption = "Communication error"
                End If

                MessageBox.Show(sbMsg.ToString, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

                mblnNowUseLDW = False
                mintMainStatus = MAIN_STATE.Idle
                RaiseEvent OnCommunicationError()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the LDW reply: switch value 1 turns loader mode on and any other value turns it off.
    ''' The state chosen earlier in mintNextStatus then takes over, and its next step is queued.
    ''' </summary>
    Private Sub SetLoaderCommandResponse()
        Dim kickDel As New DoKickerDelegate(AddressOf DoKicker)
        If mintLdwRetrySW = 1 Then
            mblnNowUseLDW = True
        Else
            mblnNowUseLDW = False
        End If
        mintMainStatus = mintNextStatus
        Me.BeginInvoke(kickDel)
    End Sub

    ''' <summary>
    ''' Prepares step-data writing, only from Idle. It clears the saved bank and TUN values and
    ''' finds in mstrSndCmd the index of each STEP_SBx_LIST and STEP_SSX_LIST entry. When all are
    ''' found, the state becomes SetStepData and DoSetStepData runs its first step at once.
    ''' </summary>
    Private Sub SetStepData()
        If mintMainStatus <> MAIN_STATE.Idle Then Exit Sub

        mintLoopCount = 0
        mstrCurrentBankNo = String.Empty
        mstrTUNVal = String.Empty

        mintStepIdxCount = 0
        mintSBxIdxList = New List(Of Integer)
        mintSSxIdxList = New List(Of Integer)

        For i As Integer = 0 To STEP_SBx_LIST.Length - 1
            mintSBxIdxList.Add(Array.IndexOf(mstrSndCmd, STEP_SBx_LIST(i)))
        Next
        ' IndexOf(-1) finds any command missing from mstrSndCmd; that raises OnCommunicationError
        ' and leaves the state Idle.
        If mintSBxIdxList.IndexOf(-1) <> -1 Then
            RaiseEvent OnCommunicationError()
            Exit Sub
        End If

        For i As Integer = 0 To STEP_SSX_LIST.Length - 1
            mintSSxIdxList.Add(Array.IndexOf(mstrSndCmd, STEP_SSX_LIST(i)))
        Next
        If mintSSxIdxList.IndexOf(-1) <> -1 Then
            RaiseEvent OnCommunicationError()
            Exit Sub
        End If

        mintMainStatus = MAIN_STATE.SetStepData

        DoSetStepData("", "", False)
    End Sub

End Class
