' Runs multi-step serial exchanges with the device through ctrlRs232c: initialization (password,
' reset and communication setup), reading the version and type, reading bank data, and starting a
' bank write. Each public function claims the shared mintMainStatus only while it is Idle, sets
' mintLoopCount to 0 and calls its Do routine. Each Do routine runs the step picked by
' mintLoopCount: odd steps mostly send a request, and even steps handle the reply passed in as
' strCmd and strData. The next step is queued through BeginInvoke on DoKicker, and failures are
' retried through mdelRetry, which each Do routine points back at itself. A sequence ends by
' setting the status back to Idle and raising its completion event, so only one sequence runs at a
' time.
Option Strict On

Imports SystemDef.SystemDefWrap
Imports System.Text

Partial Public Class uMainControl
    Inherits UserControl

    ' Main Status(Main Status Transition)

    ' 変数定義

    '*****************************************
    ' Public Functions
    '*****************************************
    ' Initialize Function (Command:PAS, Stop/Start, Set Baudrate, Set Address, Communication Settings Initialize
    Public Function ExecInitialize(ByVal intMode As Integer, Optional ByVal strPassword As String = "0000") As Integer

        ' If the control is disabled, one attempt is made to enable it; if it stays disabled, 0 is
        ' returned and the status is left untouched.
        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then Return 0
        End If

        ' Any status other than Idle means another sequence is running, so this one is refused
        ' with 0.
        If mintMainStatus = MAIN_STATE.Idle Then

            ' Main Status Initilaly Setting
            mintMainStatus = MAIN_STATE.Initialize
            ' Zero, so the first pass through DoInitialize increments it to step 1.
            mintLoopCount = 0

            mstrPassword = strPassword
            mintInitMode = intMode

            ' Snapshot of the port settings from before any step changes them; step 6 takes it
            ' again.
            mudtComSet = ctrlRs232c.ComSettings
            DoInitialize()

            ' 1 only means the sequence has started; its end is signalled by OnInitializeComplete
            ' or OnCommunicationError.
            Return 1

        End If

        ' Return Error
        Return 0

    End Function
    ''' <summary>(Command:PAS, Stop/Start, Set Baudrate, Set Address, Communication Settings Initialize)</summary>
    ''' <param name="blnRetry"></param>
    ''' <remarks></remarks>
    Private Sub DoInitialize(Optional ByVal blnRetry As Boolean = False)

        Dim eComRet As COM_RESULT
        Dim eComSet As cSystemDef.COM_SETTINGS
        Dim delDoKicker As DoKickerDelegate

        eComSet = ctrlRs232c.ComSettings

        ' Once the status has left Initialize, a kick or retry still in the queue returns here and
        ' does nothing.
        If mintMainStatus <> MAIN_STATE.Initialize Then Exit Sub

        ' A retry comes back into this routine with blnRetry True, which keeps mintLoopCount on
        ' the current step so the same request is sent again.
        mdelRetry = AddressOf Me.DoInitialize
        If blnRetry = False Then
            mintLoopCount += 1
        End If

        ' IDLE leaves the retry count alone; steps 9 and 11 send nothing and keep it.
        eComRet = COM_RESULT.IDLE
        delDoKicker = AddressOf Me.DoKicker

        Select Case mintLoopCount

            ' Each odd step sends a write request, and the even step after it takes the call as
            ' the reply having arrived and queues the next step.
            Case 1
                ' Send: パスワード入力
                If ctrlRs232c.SendWriteRequest(ADDR, "PAS", "0" & mstrPassword) = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If
            Case 2
                ' Recieve: OK
                eComRet = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delDoKicker)

            ' The reset request carries the mode as five digits; for example, mode 1 is sent as
            ' 00001.
            Case 3
                'Send: 動作停止(Reset)
                If ctrlRs232c.SendWriteRequest(ADDR, "RES", Format(mintInitMode, "00000")) = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If
            Case 4
                ' Recieve: OK
                eComRet = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delDoKicker)

            ' The password is sent a second time, after the reset.
            Case 5
                ' Send: パスワード入力
                If ctrlRs232c.SendWriteRequest(ADDR, "PAS", "0" & mstrPassword) = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If

            Case 6
                ' Recieve: OK
                eComRet = COM_RESULT.RECIEVED_OK

                eComSet = ctrlRs232c.ComSettings
                ' The snapshot is taken again before the timeout change, so the restore in step 9
                ' brings back the settings without the 2000 timeout.
                mudtComSet = ctrlRs232c.ComSettings
                eComSet.intTimeOut = 2000
                ctrlRs232c.ComSettings = eComSet

                Me.BeginInvoke(delDoKicker)

            ' Write request with fixed data; the port settings it depends on are switched in step
            ' 9.
            Case 7
                ' Send: COMM設定
                If ctrlRs232c.SendWriteRequest(ADDR, "RES", "17600") = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If

            Case 8
                ' Recieve: OK
                eComRet = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delDoKicker)

            Case 9
                ' In mode 0, the step 6 snapshot is copied and overwritten with BCC 1, 8 data
                ' bits, no parity, 2 stop bits, 9600 baud and address 1; in any other mode, the
                ' snapshot is put back unchanged.
                If mintInitMode = 0 Then
                    ' Comm Settings changed, if init mode = 0
                    eComSet = mudtComSet
                    eComSet.intBcc = 1
                    eComSet.intDataLen = 8
                    eComSet.strParity = "N"
                    eComSet.intStopBit = 2
                    eComSet.intBaudrate = 9600
                    eComSet.intAddr = 1
                    ctrlRs232c.ComSettings = eComSet
                    ctrlRs232c.CtrlEnabled(0) = False
                    ctrlRs232c.CtrlEnabled(0) = True

                    ' Rs232c Settings changed
                    RaiseEvent OnComSettingsChanged()

                Else
                    ' Restore Comm Settings, if init mode <> 0
                    ctrlRs232c.ComSettings = mudtComSet
                End If

                ' No request is sent here, so eComRet stays IDLE and the kick moves straight on to
                ' step 10.
                Me.BeginInvoke(delDoKicker)

            Case 10
                ' Recieve: OK
                eComRet = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delDoKicker)

            ' The status returns to Idle before the event is raised, so a handler can start
            ' another sequence straight away.
            Case 11
                ' Complete
                mintMainStatus = MAIN_STATE.Idle

                RaiseEvent OnInitializeComplete()

        End Select

        ' Retry settings
        Select Case eComRet

            Case COM_RESULT.IDLE

            Case COM_RESULT.SEND_OK

            ' A failed send is retried with the loop counter unchanged until mintRetryCount goes
            ' past intMaxRetry. For example, with intMaxRetry 3, failures 1 to 3 are retried and
            ' the fourth raises OnCommunicationError.
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If

            ' A good reply clears the count, so each step gets the full retry allowance.
            Case COM_RESULT.RECIEVED_OK
                mintRetryCount = 0

            ' A bad reply moves mintLoopCount back by one, so the retry runs the send step before
            ' it again rather than the reply step.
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

    ' Command:VER TTM
    Public Function ExecReadType() As Integer

        ' Same enabling attempt as in ExecInitialize; if it fails, 0 is returned.
        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then Return 0
        End If

        If mintMainStatus = MAIN_STATE.Idle Then

            ' Main Status Initilaly Setting
            mintMainStatus = MAIN_STATE.ReadType
            ' Zero, so the first pass runs step 1 (VER).
            mintLoopCount = 0

            ' Cleared, so an earlier reading never reaches the completion event.
            mstrVersion = String.Empty
            DoReadType()

            Return 1

        End If

        ' Return Error
        Return 0

    End Function
    ''' <summary>(Command:VER TTM)</summary>
    ''' <param name="strCmd"></param>
    ''' <param name="strData"></param>
    ''' <param name="blnRetry"></param>
    ''' <remarks></remarks>
    Private Sub DoReadType(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "", Optional ByVal blnRetry As Boolean = False)

        Dim eComRet As COM_RESULT
        Dim delDoKicker As DoKickerDelegate

        ' Calls that arrive after the sequence has left ReadType are ignored.
        If mintMainStatus <> MAIN_STATE.ReadType Then Exit Sub

        mdelRetry = AddressOf Me.DoReadType
        If blnRetry = False Then
            mintLoopCount += 1
        End If

        eComRet = COM_RESULT.IDLE
        delDoKicker = AddressOf Me.DoKicker

        Select Case mintLoopCount

            Case 1
                ' Send: Version
                If ctrlRs232c.SendReadRequest(ADDR, "VER") = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If
            Case 2
                ' Recieve: CMD OK
                eComRet = COM_RESULT.RECIEVED_OK
                ' The VER reply data is kept until step 4 so both readings can go out together.
                mstrVersion = strData
                Me.BeginInvoke(delDoKicker)

            Case 3
                ' Send: TTM
                If ctrlRs232c.SendReadRequest(ADDR, "TTM") = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If
            Case 4
                ' Recieve: OK
                eComRet = COM_RESULT.RECIEVED_OK

                ' Complete
                mintMainStatus = MAIN_STATE.Idle
                ' The event carries the stored VER data and the TTM reply as its command and data
                ' joined into one string.
                RaiseEvent OnReadTypeComplete(mstrVersion, strCmd & strData)

        End Select

        ' Retry settings
        Select Case eComRet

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
    ''' Single-Boolean overload, so the retry path, which passes only True, can run the step again
    ''' with empty command and data.
    ''' </summary>
    Private Sub DoReadType(ByVal blnRetry As Boolean)

        DoReadType("", "", blnRetry)

    End Sub

    ' READ BANK
    Public Function GetBank(ByVal strBankInfo() As String) As Integer

        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then Return 0
        End If

        ' Refused with 0 while any other sequence holds the status.
        If mintMainStatus = MAIN_STATE.Idle Then

            ' Main Status Initilaly Setting
            mintMainStatus = MAIN_STATE.GetBank
            mintLoopCount = 0

            ' 読込み用入力情報を配列にコピー
            ReDim mstrBankInfo(strBankInfo.Length - 1)
            ' mstrBankInfo receives its own copy of the read commands, so later changes to the
            ' caller's array do not affect this read; strBankInfo must not be Nothing, because its
            ' Length is read.
            Array.Copy(strBankInfo, mstrBankInfo, strBankInfo.Length)
            mintBankNoCount = 0
            mintBankInfoCount = 0
            ' mstrBankRes is indexed by (item, bank); clearing it stops values from an earlier
            ' read appearing in this one.
            Array.Clear(mstrBankRes, 0, mstrBankRes.Length)
            DoGetBank()

            Return 1

        End If

        ' Return Error
        Return 0

    End Function
    ''' <summary>(Command: GetBank)</summary>
    ''' <param name="strCmd"></param>
    ''' <param name="strData"></param>
    ''' <param name="blnRetry"></param>
    ''' <remarks></remarks>
    Private Sub DoGetBank(Optional ByVal strCmd As String = "", Optional ByVal strData As String = "", Optional ByVal blnRetry As Boolean = False)

        Dim eComRet As COM_RESULT
        Dim delDoKicker As DoKickerDelegate
        Dim msb As New StringBuilder
        Dim strTitle As String

        If mintMainStatus <> MAIN_STATE.GetBank Then Exit Sub

        mdelRetry = AddressOf Me.DoGetBank
        If blnRetry = False Then
            mintLoopCount += 1
        End If

        eComRet = COM_RESULT.IDLE
        delDoKicker = AddressOf Me.DoKicker
        ' Dialog title for the bank-switch question in step 12, chosen by OS language.
        strTitle = IIf(mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN, _
                       "読取り/書込み", "Read/Write").ToString

        Select Case mintLoopCount
            Case 1 'READTYPE不要の為無条件でシーケンス飛ばす
                ' Set to 6 rather than 7, because the next non-retry pass increments the counter
                ' first and so lands on step 7.
                mintLoopCount = 6
                Me.BeginInvoke(delDoKicker)

            Case 7

                ' Send: Read Start
                If ctrlRs232c.SendReadRequest(ADDR, "TUN") = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If

            Case 8
                ' The reply must echo TUN. Any other reply counts as a bad reply and sends the
                ' flow back to step 7 to ask again. The value stored here is the one compared and
                ' written back in steps 18 and 19.
                If strCmd.Equals("TUN") Then
                    ' Ｔ＿Ｆ２ﾌｧﾝｸｼｮﾝ設定値取得対応で追加
                    mstrTUNVal = strData
                    ' Recieve: Read Start OK
                    eComRet = COM_RESULT.RECIEVED_OK
                    Me.BeginInvoke(delDoKicker)
                Else
                    eComRet = COM_RESULT.RECIEVED_ERROR
                End If

            ' Banks run from 0 to mintbANKHVal inclusive; for example, mintbANKHVal 2 selects
            ' banks 0, 1 and 2.
            Case 9


                'mintbANKHValにはダイアログで指定されたバンク数がセットされている。
                'mintBankNoCountは読込み処理を行っているバンク番号を、
                '0開始で表示している




                If mintbANKHVal >= mintBankNoCount Then

                    ' Send: Bank
                    If ctrlRs232c.SendWriteRequest(ADDR, "BNK", BANK_SELECT_CMD_LIST(mintBankNoCount)) = 1 Then
                        eComRet = COM_RESULT.SEND_OK

                    Else
                        eComRet = COM_RESULT.SEND_ERROR
                    End If
                Else
                    ' No bank is selected, so no send is made and the kick goes on to step 10.
                    Me.BeginInvoke(delDoKicker)
                End If

            Case 10
                eComRet = COM_RESULT.RECIEVED_OK
                ' Starts the count of matching read-backs for the bank just selected.
                mintChkBnkCnt = 0
                Me.BeginInvoke(delDoKicker)

            Case 11
                ' Send: Bank
                If ctrlRs232c.SendReadRequest(ADDR, "BNK") = 1 Then
                    eComRet = COM_RESULT.SEND_OK

                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If

            Case 12
                ' The read-back must equal the code just written. Outside LOADER mode, each match
                ' returns the flow to step 11 until ten matches are counted: counts 1 to 9 set the
                ' step to 10, and the tenth match falls through to step 13. LOADER mode moves on
                ' after one match.
                If BANK_SELECT_CMD_LIST(mintBankNoCount) = strData Then
                    mintChkBnkCnt += 1
                    If mintChkBnkCnt < 10 AndAlso mRWmode <> READ_WRITE_MODE.LOADER Then
                        mintLoopCount = 10
                    End If
                Else

                    If mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                        msb.AppendLine("バンクの切替に失敗しました。")
                        ' CInt turns the list entry into the shown number, so the entry must be
                        ' numeric text or the conversion throws.
                        msb.AppendLine("バンク番号=" & CInt(BANK_SELECT_CMD_LIST(mintBankNoCount)).ToString)
                    Else
                        msb.AppendLine("Bank swtiching failed.  ")
                        msb.AppendLine("Bank Number=" & CInt(BANK_SELECT_CMD_LIST(mintBankNoCount)).ToString)
                    End If

                    msb.AppendLine(vbCrLf)

                    If mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                        msb.AppendLine("Yes:次のバンクに切替える")
                        msb.AppendLine("No:バンク切替え処理をスキップ")
                    Else
                        msb.AppendLine("Yes : Go to Next Bank.")
                        msb.AppendLine("No  : Skip Bank switching.")

                    End If

                    ' Yes moves to the next bank if one remains: step 8 is set, so the next pass
                    ' selects that bank at step 9. With no bank left, or on No, the flow jumps to
                    ' GET_BANK_GOTO_REFLEXIVE_BANK.
                    If MessageBox.Show(msb.ToString, strTitle, _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                        ' 次のバンクに移動
                        If mintbANKHVal > mintBankNoCount Then
                            mintBankNoCount += 1
                            mintLoopCount = 8
                        Else
                            mintLoopCount = GET_BANK_GOTO_REFLEXIVE_BANK
                        End If
                    Else
                        ' それ以降のバンクの処理を実行しない
                        mintLoopCount = GET_BANK_GOTO_REFLEXIVE_BANK
                        ' After a No, progress is reported as 1 of 1.
                        RaiseEvent OnProgresStatusChanged(1, 1)
                    End If
                End If

                ' eComRet stays IDLE in this step, so mintRetryCount is left as it is.
                Me.BeginInvoke(delDoKicker)

            Case 13
                ' Each entry of mstrBankInfo is sent in turn as a read command for the current
                ' bank.
                If mintbANKHVal >= mintBankNoCount Then

                    ' Send: Read BANKxxx
                    If ctrlRs232c.SendReadRequest(ADDR, mstrBankInfo(mintBankInfoCount)) = 1 Then
                        eComRet = COM_RESULT.SEND_OK

                    Else
                        eComRet = COM_RESULT.SEND_ERROR
                    End If
                Else
                    Me.BeginInvoke(delDoKicker)
                End If

            Case 14
                ' Recieve: Read BANKxxx OK
                eComRet = COM_RESULT.RECIEVED_OK
                ' The reply is stored without checking strCmd; for example, the second item of
                ' bank 0 goes to (1, 0).
                mstrBankRes(mintBankInfoCount, mintBankNoCount) = strData


                ' Trace with items {A, B} and mintbANKHVal 1: bank 0 reads A, then B; then the
                ' bank counter becomes 1 and step 8 is set; bank 1 is selected again at step 9;
                ' after its B, the kick goes to step 15.
                If mintBankInfoCount >= mstrBankInfo.Length - 1 Then

                    ' 終了の場合

                    ' 全てのスキャンが終了している場合
                    If mintBankNoCount >= mintbANKHVal Then

                        Me.BeginInvoke(delDoKicker)

                    Else

                        ' BankNoの更新終了
                        mintBankNoCount += 1

                        ' 最初のシーケンスに戻る
                        mintLoopCount = 8

                        ' The item index starts again at 0 for the next bank.
                        mintBankInfoCount = 0

                        Me.BeginInvoke(delDoKicker)

                    End If

                    ' Raised after each bank's last item; if more banks follow, the bank counter
                    ' has already moved on.
                    RaiseEvent OnProgresStatusChanged(mintBankNoCount, mintbANKHVal)

                Else
                    ' 継続の場合

                    mintBankInfoCount += 1

                    ' Set to 12, so the next pass lands on step 13 and reads the next item without
                    ' selecting the bank again.
                    mintLoopCount = 12

                    Me.BeginInvoke(delDoKicker)
                End If

            Case 15

                '読取り開始時のﾊﾞﾝｸに戻す為、ｷｰを送信
                If ctrlRs232c.SendWriteRequest(ADDR, "BNK", mstrCurrentBankNo) = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If

            Case 16
                '読取り開始時のﾊﾞﾝｸに戻す為、ｷｰを送信
                eComRet = COM_RESULT.RECIEVED_OK

                Me.BeginInvoke(delDoKicker)

            Case 17
                ' Ｔ＿Ｆ２ﾌｧﾝｸｼｮﾝ設定値取得対応で追加
                '初回時(バンク開始位置)のTUNE値を復元する

                ' Send: Read Start
                If ctrlRs232c.SendReadRequest(ADDR, "TUN") = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If

            Case 18
                If strCmd.Equals("TUN") Then
                    ' Recieve: Read TUNEFUNC OK
                    eComRet = COM_RESULT.RECIEVED_OK
                    ' If the TUN value now matches the one saved at step 8, the counter is moved
                    ' to 19, so the next pass lands on step 20 and the write at step 19 is
                    ' skipped. Otherwise the kick leads to step 19, which writes the saved value
                    ' back.
                    If mstrTUNVal = strData Then
                        mintLoopCount += 1
                        Me.BeginInvoke(delDoKicker)
                    Else
                        Me.BeginInvoke(delDoKicker)

                    End If
                Else
                    eComRet = COM_RESULT.RECIEVED_ERROR
                End If

            Case 19
                '初回時TUNE値を復元

                ' Send: Write TUNEFUNC
                If ctrlRs232c.SendWriteRequest(ADDR, "TUN", mstrTUNVal) = 1 Then
                    eComRet = COM_RESULT.SEND_OK
                Else
                    eComRet = COM_RESULT.SEND_ERROR
                End If

            Case 20
                ' Recieve: Write TUNEFUNC OK
                eComRet = COM_RESULT.RECIEVED_OK
                Me.BeginInvoke(delDoKicker)


            Case 21

                ' ステップデータの読込みを行う場合
                eComRet = COM_RESULT.RECIEVED_OK

                ' Complete
                mintLoopCount = 0
                ' The counter and status are reset before the follow-on call, so that call finds
                ' the control Idle.
                mintMainStatus = MAIN_STATE.Idle

                ' If mblnStepPrcFlg is set, step data is read next. Otherwise mintNextStatus is
                ' set to GetComplete: LOADER mode goes on to CheckLDWState and the other modes go
                ' to ReflexiveStopProc.
                If mblnStepPrcFlg Then
                    GetStepData()

                Else
                    If mRWmode = READ_WRITE_MODE.LOADER Then
                        mintNextStatus = MAIN_STATE.GetComplete
                        CheckLDWState()
                    Else
                        mintNextStatus = MAIN_STATE.GetComplete
                        ReflexiveStopProc()
                    End If

                End If

        End Select

        ' Retry settings
        Select Case eComRet

            Case COM_RESULT.IDLE
            Case COM_RESULT.SEND_OK
            ' Same retry rules as in DoInitialize: the same step is sent again until
            ' mintRetryCount goes past intMaxRetry.
            Case COM_RESULT.SEND_ERROR
                mintRetryCount += 1
                If mintRetryCount <= ctrlRs232c.ComSettings.intMaxRetry Then
                    Me.BeginInvoke(mdelRetry, True)
                Else
                    RaiseEvent OnCommunicationError()
                End If

            Case COM_RESULT.RECIEVED_OK
                mintRetryCount = 0

            ' Moving back one step sends a bad reply at steps 8 or 18 back to the TUN read at
            ' steps 7 or 17.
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
    ''' Single-Boolean overload so the retry delegate, which passes only True, can call back in with
    ''' empty command and data.
    ''' </summary>
    Private Sub DoGetBank(ByVal blnRetry As Boolean)

        DoGetBank("", "", blnRetry)

    End Sub

    ' WRITE BANK
    Public Function SetBank() As Integer

        ' Same enabling attempt as the other entry points; if it fails, 0 is returned.
        If CtrlEnabled = False Then
            CtrlEnabled = True
            If CtrlEnabled = False Then Return 0
        End If

        ' Refused with 0 while another sequence holds the status.
        If mintMainStatus = MAIN_STATE.Idle Then

            ' Main Status Initilaly Setting
            mintMainStatus = MAIN_STATE.SetBank
            mintLoopCount = 0

            mintBankNoCount = 0
            mintBankInfoCount = 0
            ' Cleared, so a TUN value from an earlier GetBank is not carried into the write.
            mstrTUNVal = String.Empty
            DoSetBank("", "", False)

            Return 1

        End If

        ' Return Error
        Return 0

    End Function


End Class
