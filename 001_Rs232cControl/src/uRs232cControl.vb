' Drives a request/reply exchange over a serial port. Each public Send method builds a frame of
' STX, a two-digit address, a command letter, a three-character command, optional data and ETX.
' SendData then appends an XOR block check when enabled and writes the frame. A successful send
' loads mintTimeOut, starts the bgwRecieved worker and records the request kind in mintComStatus.
' The worker assembles the reply byte by byte with a state machine and leaves the frame or a
' timeout in mRecResult and mbytRecData, which the completion handler passes to ReceivedComplete
' or ResponseTimeOut. ComSettings must be set and CtrlEnabled set to True to open the port before
' any send can succeed.
Imports System.IO.Ports
Imports SystemDef.SystemDefWrap

Public Class uRs232cControl

    ''' <summary>送信コマンド完了通知イベント</summary>
    ''' <param name="strData">16進数変換したアスキーコード</param>
    Public Event OnSendComplete(ByVal strData As String)
    ''' <summary>応答コマンド受信通知イベント</summary>
    ''' <param name="strData">16進数変換したアスキーコード</param>
    Public Event OnReceivedComplete(ByVal strData As String)
    ''' <summary>応答コマンドタイムアウト通知イベント</summary>
    Public Event OnResponseTimeOut(ByVal strMessage As String)
    ''' <summary>読込応答受信通知イベント</summary>
    Public Event OnReadResponse(ByVal strCommand As String, ByVal strData As String)
    ''' <summary>
    ''' Raised when a write, blind write or command request gets an ACK reply; no reply data is
    ''' passed on.
    ''' </summary>
    Public Event OnWriteResponse()
    ''' <summary>
    ''' Raised for a test request: the flag is True for an ACK reply and False for a NAK reply, and
    ''' strData is the ConvByteToString display text of the whole received frame.
    ''' </summary>
    Public Event OnTestResponce(ByVal strData As String, ByVal blnFlg As Boolean)
    ''' <summary>異常コマンド応答受信発生イベント</summary>
    ''' <param name="intErrCode">異常応答コード</param>
    Public Event OnErrorResponse(ByVal intErrCode As Integer, ByVal strErrCmd As String)
    ''' <summary>フォーマットエラー</summary>
    Public Event OnReceivedFormatError()
    ''' <summary>
    ''' Raised when opening the port fails, unless CtrlEnabled's intNoErr is nonzero, and when a
    ''' send finds the port closed; the text is Japanese or English according to OsLanguage.
    ''' </summary>
    Public Event OnInitErr(ByVal strErrMsg As String)


#Region "CONSTANTS STRUCTURES AND ENUMS"
    'Control Code
    'STXからETXまではテキスト
    Private Const STX As Byte = 2
    ''' <summary>
    ''' ETX ends the text; when BCC is on, one check byte follows it.
    ''' </summary>
    Private Const ETX As Byte = 3
    ''' <summary>
    ''' In a reply, ACK or NAK sits at index 3, right after STX and the two address characters; NAK
    ''' is &amp;H15.
    ''' </summary>
    Private Const ACK As Byte = 6
    Private Const NAK As Byte = 21

    'タイムアウト時間で起動する
    Private Const STR_TIMEOUT As Integer = 6000

    ''' <summary> 通信状態定義 </summary>
    Private Enum COM_STATUS As Integer
        ''' <summary> 通信不能／初期状態 </summary>
        ''' <remarks>初期化を実施すれば送信可能になる</remarks>
        Idle
        ''' <summary> 読込中 </summary>
        ReadRequest
        ''' <summary> 書込中 </summary>
        WriteRequest
        ''' <summary> 通信確認中 </summary>
        TestRequest
    End Enum

    ''' <summary>
    ''' Outcome the worker leaves for the completion handler, which chooses ReceivedComplete or
    ''' ResponseTimeOut from it.
    ''' </summary>
    Private Enum RECEIVED_RESULT
        IDLE
        TIME_OUT
        RECEIVED_COMPLETE
    End Enum

     
    ''' <summary>
    ''' States of the reply parser in bgwRecieved_DoWork: STX, two address characters, then ACK plus
    ''' data or NAK plus one error character, then ETX, then a BCC byte if enabled.
    ''' </summary>
    Private Enum RECEIVE_STATUS As Integer
        Wait_STX
        Wait_Addr
        Wait_Result
        Wait_Data
        Wait_ErrCode
        Wait_ETX
        Wait_BCC
        Complete
    End Enum

#End Region

    ''' <summary>
    ''' Kind of request awaiting a reply; Idle means none, and SendData writes only in Idle.
    ''' </summary>
    Private mintComStatus As COM_STATUS
    ''' <summary>
    ''' Serial port opened and configured by the CtrlEnabled setter and read from the worker thread.
    ''' </summary>
    Private mobjPort As USBSerialPort

    '送信コマンドを保持
    Private mstrSndCmd As String

    ''' <summary>
    ''' Requested enabled state; a failed open clears it again.
    ''' </summary>
    Private mblnCtrlEnabled As Boolean

    ''' <summary>
    ''' Port, BCC and timing settings; port parameters are applied only when CtrlEnabled is set to
    ''' True, while the BCC and timeout values are read on every send and receive.
    ''' </summary>
    Private mudtComSettings As cSystemDef.COM_SETTINGS


    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Visible = False

        'ポートの異なるインスタンスを作成する
        mobjPort = New USBSerialPort
        ' Starting in Idle lets the first SendData pass its status check.
        mintComStatus = COM_STATUS.Idle
        mstrSndCmd = String.Empty

    End Sub

#Region "PROPERTY&FUNTIONS"

    ''' <summary>通信可否</summary>
    ''' <param name="intNoErr">True:初期化ダイアログ表示(デフォルト)
    ''' 　 False:初期化ダイアログなし</param>
    ''' <value>通信可否</value>
    ''' <returns>結果</returns>
    ''' <remarks>ComSettingsより値を呼び出し、通信ポートの設定を行う。</remarks>
    Public Property CtrlEnabled(Optional ByVal intNoErr As Integer = 0) As Boolean
        Get
            ' An open port alone is not enough; the enabled flag must be set as well.
            If mblnCtrlEnabled AndAlso mobjPort.IsOpen Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal blnEnabled As Boolean)
            Dim ex As Exception
            Try
                ' Setting True always closes and reopens the port, so it also reapplies changed
                ' ComSettings; either way any pending request status drops to Idle.
                mblnCtrlEnabled = blnEnabled
                If mblnCtrlEnabled Then
                    mobjPort.Close()
                    mintComStatus = COM_STATUS.Idle

                    mobjPort.PortName = "COM" & mudtComSettings.intPortNo.ToString
                    mobjPort.BaudRate = mudtComSettings.intBaudrate
                    mobjPort.DataBits = mudtComSettings.intDataLen
                    mobjPort.Parity = IsParity(mudtComSettings.strParity)
                    ' The integer is cast straight to the StopBits enum, so 1 gives One and 2
                    ' gives Two.
                    mobjPort.StopBits = CType(mudtComSettings.intStopBit, StopBits)
                    ' The default reply timeout is copied here too; each send reloads it before
                    ' starting the worker.
                    mintTimeOut = mudtComSettings.intTimeOut

                    mobjPort.Open()
                    ' DTR and RTS are raised only after Open succeeds.
                    mobjPort.DtrEnable = True
                    mobjPort.RtsEnable = True

                    ' Discards anything received before the port was ready so it is not read as a
                    ' reply.
                    ClearSerialBuffer()

                Else
                    mobjPort.Close()
                    mintComStatus = COM_STATUS.Idle
                End If
            Catch ex
                Dim strEventMsg As String
                ' A failure in close, setup or open leaves the control disabled; an intNoErr other
                ' than 0 suppresses the OnInitErr report.
                mblnCtrlEnabled = False
                If intNoErr = 0 Then
                    Dim strErrMsg As String
                    If mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                        strErrMsg = "シリアルポートを確認してください。"
                    Else
                        strErrMsg = "Please check The RS232C Port."
                    End If
                    strEventMsg = ex.Message & vbCrLf & strErrMsg
                    RaiseEvent OnInitErr(strEventMsg)
                End If
            End Try
        End Set
    End Property

    Private Sub ClearSerialBuffer()
        mobjPort.DiscardInBuffer()
        mobjPort.DiscardOutBuffer()
    End Sub

    ''' <summary>
    ''' True while the receive worker runs, which covers both the wait for a reply and the extra
    ''' wait after a timeout; each Send method refuses to send while this is True.
    ''' </summary>
    Public ReadOnly Property IsSending() As Boolean
        Get
            Return bgwRecieved.IsBusy
        End Get
    End Property

    ''' <summary>
    ''' Maps the one-letter parity code regardless of case; any other value, empty included, gives
    ''' None.
    ''' </summary>
    Private Function IsParity(ByVal strData As String) As Parity
        Select Case strData
            Case "N", "n"
                Return Parity.None
            Case "E", "e"
                Return Parity.Even
            Case "O", "o"
                Return Parity.Odd
            Case "S", "s"
                Return Parity.Space
            Case "M", "m"
                Return Parity.Mark
            Case Else
                Return Parity.None
        End Select
    End Function

    ''' <summary>
    ''' Hidden from designer serialization and the property grid, so it is assigned in code before
    ''' CtrlEnabled is set to True.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Property ComSettings() As cSystemDef.COM_SETTINGS
        Get
            ComSettings = mudtComSettings
        End Get
        Set(ByVal value As cSystemDef.COM_SETTINGS)
            mudtComSettings = value
        End Set
    End Property


    ''' <summary>
    ''' Selects Japanese or English text for the port error messages.
    ''' </summary>
    Private mintOsLanguage As cSystemDef.OS_LANGUAGE
    Public Property OsLanguage() As cSystemDef.OS_LANGUAGE
        Get
            Return mintOsLanguage
        End Get
        Set(ByVal value As cSystemDef.OS_LANGUAGE)
            mintOsLanguage = value
        End Set
    End Property

#End Region


#Region "SEND / RECEIVED"

    ''' <summary>
    ''' Returns 1 after writing the frame, and 0 if the array is empty, a request is still pending
    ''' or the port is closed; only the closed-port case raises OnInitErr.
    ''' </summary>
    Private Function SendData(ByVal bytData() As Byte) As Integer

        If bytData.Length > 0 And mintComStatus = COM_STATUS.Idle Then
            Dim bytBcc As Byte
            Dim strLog As String
            Dim intLen As Int16
            intLen = bytData.Length

            ' The check byte is the XOR of every frame byte, STX and ETX included; ReDim Preserve
            ' makes a new array one element longer, so a 6-byte frame becomes 7 bytes and intLen
            ' becomes 7.
            If mudtComSettings.intBcc = 1 Then          'BCCチェックを行ないチェックサムを追加する
                bytBcc = IsBcc(bytData)
                ReDim Preserve bytData(intLen)
                bytData(intLen) = bytBcc
                intLen += 1
            End If

            If mobjPort.IsOpen Then
                ' Clearing both buffers just before writing keeps leftover bytes from an earlier
                ' exchange out of the coming reply.
                ClearSerialBuffer()
                mobjPort.Write(bytData, 0, intLen)
                strLog = ConvByteToString(bytData)
                ' The logged text includes the BCC byte, shown in hex.
                RaiseEvent OnSendComplete(strLog)

                Return 1
            Else
                Dim strErrMsg As String
                If mintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strErrMsg = "シリアルポートを確認してください。"
                Else
                    strErrMsg = "Please check The RS232C Port."
                End If
                RaiseEvent OnInitErr(strErrMsg)
                Return 0
            End If
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Builds a readable log line: STX, ACK, ETX and NAK become bracketed names and other bytes are
    ''' decoded one at a time as Shift_JIS; when BCC is on, the last byte is shown as two hex digits
    ''' in parentheses, so 02 30 31 06 03 with check byte &amp;H06 gives [STX]01[ACK][ETX](06).
    ''' </summary>
    Private Function ConvByteToString(ByVal bytData() As Byte) As String

        Dim strData As String = String.Empty
        Dim strOneChar As String = String.Empty
        Dim intCnt As Integer
        Dim intBccNum As Integer

        If mudtComSettings.intBcc = 1 Then  'BCCの有無確認 
            intBccNum = 1
        Else
            intBccNum = 0
        End If


        For intCnt = 0 To bytData.Length - 1
            If intCnt >= bytData.Length - intBccNum Then
                ' Prefixing 0 and keeping the last two characters pads single-digit hex: &H6 gives
                ' 06, and &H4E gives 04E, which is cut to 4E.
                strOneChar = "0" & Hex(bytData(intCnt))
                strData = strData & "(" & strOneChar.Substring(strOneChar.Length - 2, 2) & ")"
                Continue For
            End If

            Select Case bytData(intCnt)
                Case &H2
                    strData = strData & "[STX]"
                Case &H6
                    strData = strData & "[ACK]"
                Case &H3
                    strData = strData & "[ETX]"
                Case &H15
                    strData = strData & "[NAK]"
                Case Else
                    strData = strData & System.Text.Encoding.GetEncoding("Shift_JIS").GetString(bytData, intCnt, 1)
            End Select

        Next


        Return strData
    End Function


    ''' <summary>
    ''' BCC(ブロック検査文字)を演算する
    ''' </summary>
    Private Function IsBcc(ByVal bytData() As Byte) As Byte
        ' XOR of all bytes, so an empty array gives 0; for 02 30 31 06 03 the running value goes
        ' 02, 32, 03, 05, 06.
        Dim intCnt As Integer
        Dim bytBcc As Byte

        For intCnt = 0 To bytData.Length - 1
            bytBcc = bytBcc Xor bytData(intCnt)
        Next

        Return bytBcc
    End Function

    Private Function IsASCIIText(ByVal bytData As Byte) As Boolean

        ' Bytes the receive parser accepts as address, data or error-code characters; any other
        ' byte in those states is dropped.
        Select Case bytData
            Case &H30 To &H39     ' 0 - 9
                Return True
            Case &H41 To &H5A     ' A - Z
                Return True
            Case &H61 To &H7A     ' a - z
                Return True
            Case &H20, &H2D, &H2E, &H2F  ' 20:スペース 2D:-  2E:. 2F:/
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>応答受信時の動作を制御する</summary>
    ''' <remarks>受信データから応答データを取り出し、コマンド種別によって処理を分岐する。</remarks>
    Private Sub ReceivedComplete(bytData() As Byte)

        '全てのコマンドに対する応答 
        'ex) 020341031 30315A503830 06 033B
        '    02 03410331 30 3153535234 06 031A
        '    02 03410331 30 31504A3044 06 033E
        Dim strLog As String
        Dim strCmd As String
        Dim strData As String
        Dim bytBCC As Byte
        Dim intCd As Integer

        ' Every completed frame is reported and logged first, even when no request is pending.
        strData = ConvByteToString(bytData)
        RaiseEvent OnReceivedComplete(strData)
        ' Code page 932 is Shift_JIS; this text is decoded before the BCC byte is trimmed, so with
        ' BCC on it still ends with that byte.
        strLog = System.Text.Encoding.GetEncoding(932).GetString(bytData)

        'ステータスを遅らせるとすぐに処理が通らないので、ここで変更しておく
        Select Case mintComStatus
            ' A frame that arrives after RetryCancel or a timeout finds Idle and stops here,
            ' having raised only the log event.
            Case COM_STATUS.ReadRequest, COM_STATUS.WriteRequest, COM_STATUS.TestRequest
            Case Else
                Exit Sub
        End Select

        ' 送信不能状態が解除できない不具合を修正
        If mudtComSettings.intBcc = 1 Then
            '戻り値のBcc
            bytBCC = bytData(bytData.Length - 1)

            '戻り値 部分を抜き出す
            ReDim Preserve bytData(bytData.Length - 2)

            '抜き出したBcc計算
            intCd = IsBcc(bytData)

            '戻り値のBccと自己計算のBcc照合
            If bytBCC <> intCd Then
                ' Returning to Idle before the event lets a handler send again at once.
                mintComStatus = COM_STATUS.Idle

                RaiseEvent OnReceivedFormatError()

                Exit Sub
            End If
        End If

        ' The receive parser stores only ACK or NAK at index 3, after STX and the two address
        ' characters.
        If bytData(3).Equals(ACK) Then    ' ACK
            Select Case mintComStatus
                Case COM_STATUS.ReadRequest
                    'bytData(1-2)がアドレス 3 - 5 がコマンド 
                    If strLog.Length > 7 Then
                        ' Text layout: index 0 is STX, 1 to 2 the address, 3 ACK, 4 to 6 three
                        ' command characters, and the data runs from 7 up to the first ETX; STX 01
                        ' ACK ABC 12 ETX gives command ABC and data 12.
                        strCmd = strLog.Substring(4, 3)                '3文字
                        intCd = strLog.IndexOf(Chr(ETX))
                        strData = strLog.Substring(7, intCd - 7)       'ACK-ETX間
                        mintComStatus = COM_STATUS.Idle

                        RaiseEvent OnReadResponse(strCmd, strData)
                    Else
                        ' A short ACK reply such as STX 01 ACK ETX, 5 characters, lands here.
                        mintComStatus = COM_STATUS.Idle

                        RaiseEvent OnReceivedFormatError()
                    End If

                Case COM_STATUS.WriteRequest
                    mintComStatus = COM_STATUS.Idle

                    RaiseEvent OnWriteResponse()

                Case COM_STATUS.TestRequest
                    mintComStatus = COM_STATUS.Idle

                    ' strData still holds the display text of the whole frame, not just its data
                    ' part.
                    RaiseEvent OnTestResponce(strData, True)

            End Select

        ElseIf bytData(3).Equals(NAK) Then   'NAK

            If mintComStatus = COM_STATUS.TestRequest Then
                'NAKを受信
                mintComStatus = COM_STATUS.Idle

                RaiseEvent OnTestResponce(strData, False)
            Else
                ' Index 4 holds the single error character the parser stores after NAK.
                strData = Chr(bytData(4))
                mintComStatus = COM_STATUS.Idle

                ' A digit such as 5 is converted to the Integer 5 when passed with the last
                ' command sent; any other character gives -1 and an empty command.
                If IsNumeric(strData) Then
                    '異常応答あり(異常応答コード)
                    RaiseEvent OnErrorResponse(strData, mstrSndCmd)
                Else
                    RaiseEvent OnErrorResponse(-1, String.Empty)
                End If

            End If
        Else
            RaiseEvent OnReceivedFormatError()

        End If


    End Sub

#End Region

#Region "COM LIB"

    ''' <summary>
    ''' Reply window in milliseconds for the current request, set by each send before the worker
    ''' starts; an STR command uses STR_TIMEOUT instead.
    ''' </summary>
    Private mintTimeOut As Integer = 0


    Private Sub ResponseTimeOut()
        Dim strMessage As String

        ' Only the three request states, values 1 to 3, report a timeout; after RetryCancel the
        ' status is Idle and the timeout passes silently.
        If mintComStatus < COM_STATUS.ReadRequest Or COM_STATUS.TestRequest < mintComStatus Then
            Exit Sub
        End If

        mintComStatus = COM_STATUS.Idle

        ' mstrSndCmd is the last command of a send call made while no reply was awaited;
        ' SendTestRequest does not set it.
        RaiseEvent OnResponseTimeOut(mstrSndCmd)

    End Sub

#Region "SEND"

    '--------------------------------------------------------------------------

    ''' <summary>
    ''' 読込み要求電文を送信する
    ''' </summary>
    ''' <param name="intAddr">(入力)開始アドレス</param>
    ''' <param name="strCommand">(入力)送信コマンド</param>
    ''' <returns>(戻り値)  0:失敗 1:成功</returns>
    Public Function SendReadRequest(ByVal intAddr As Integer, ByVal strCommand As String) As Integer
        '戻り値のコマンドを保持
        If Not IsSending() Then mstrSndCmd = strCommand

        ' For address 1 and command AB the frame is STX, 01, R, space-padded " AB", ETX; PadLeft
        ' fills to three characters on the left and does not cut longer commands.
        Dim bytSndBuf As Byte()
        Dim strSndBuf As String
        '送信コマンド作成
        strSndBuf = Chr(STX) & Format(intAddr, "00") & "R" & strCommand.PadLeft(3) & Chr(ETX)
        'アスキー
        bytSndBuf = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strSndBuf)

        '送信コマンドを送信する
        '送信中なら送信しない
        If Not IsSending() Then
            If SendData(bytSndBuf) = 1 Then
                ' The timeout is loaded before RunWorkerAsync because the worker's receive loop
                ' reads mintTimeOut.
                mintTimeOut = mudtComSettings.intTimeOut
                'バックグラウンド開始
                Me.bgwRecieved.RunWorkerAsync()
                '実行されたコマンドタイプをセット
                mintComStatus = COM_STATUS.ReadRequest

                Return 1
            End If
        End If

        ' A call refused while a reply is awaited leaves that request's status and command alone,
        ' so its reply or timeout still comes.
        If Not IsSending() Then mintComStatus = COM_STATUS.Idle
        Return 0

    End Function

    ''' <summary>
    ''' Blind(余分要求電文)を送信する
    ''' </summary>
    ''' <param name="intAddr">(入力)開始アドレス</param>
    ''' <param name="strCommand">(入力)送信コマンド</param>
    ''' <returns>(戻り値)  0:失敗 1:成功</returns>
    ''' <remarks>
    ''' 電文を送信すると一定周期で送信を続ける
    ''' 停止させる場合は、RetryCancel()を実行する必要がある
    ''' </remarks>
    Public Function SendReadBlindRequest(ByVal intAddr As Integer, ByVal strCommand As String) As Integer
        '戻り値のコマンドを保持
        If Not IsSending() Then mstrSndCmd = strCommand

        ' Same as SendReadRequest but with command letter L; the reply is handled as a read.
        Dim bytSndBuf As Byte()
        Dim strSndBuf As String
        '送信コマンド作成
        strSndBuf = Chr(STX) & Format(intAddr, "00") & "L" & strCommand.PadLeft(3) & Chr(ETX)
        'アスキー
        bytSndBuf = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strSndBuf)

        '送信コマンドを送信する
        '送信中なら送信しない
        If Not IsSending() Then
            If SendData(bytSndBuf) = 1 Then
                mintTimeOut = mudtComSettings.intTimeOut
                'バックグラウンド開始
                Me.bgwRecieved.RunWorkerAsync()
                '実行されたコマンドタイプをセット
                mintComStatus = COM_STATUS.ReadRequest

                Return 1
            End If
        End If

        If Not IsSending() Then mintComStatus = COM_STATUS.Idle
        Return 0

    End Function

    ''' <summary>
    ''' 書込み要求電文を送信する
    ''' </summary>
    ''' <param name="intAddr">(入力)開始アドレス</param>
    ''' <param name="strCommand">(入力)送信コマンド</param>
    ''' <param name="strData">(入力)送信データ</param>
    ''' <returns>(戻り値)  0:失敗 1:成功</returns>
    ''' <remarks>nn[STX]nWccssssssss[ETX]</remarks>
    Public Function SendWriteRequest(ByVal intAddr As Integer, ByVal strCommand As String _
                                  , Optional ByVal strData As String = "00000") As Integer
        '戻り値のコマンドを保持
        If Not IsSending() Then mstrSndCmd = strCommand

        ' Unlike the blind write, strData is appended as given, neither padded nor checked; the
        ' default sends 00000.
        Dim bytSndBuf As Byte()
        Dim strSndBuf As String
        '送信コマンド作成
        strSndBuf = Chr(STX) & Format(intAddr, "00") & "W" & strCommand.PadLeft(3) & strData & Chr(ETX)
        'アスキー
        bytSndBuf = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strSndBuf)

        '送信コマンドを送信する
        '送信中なら送信しない
        If Not IsSending() Then
            If SendData(bytSndBuf) = 1 Then
                mintTimeOut = mudtComSettings.intTimeOut
                'バックグラウンド開始
                Me.bgwRecieved.RunWorkerAsync()
                '実行されたコマンドタイプをセット
                mintComStatus = COM_STATUS.WriteRequest

                Return 1
            End If
        End If

        If Not IsSending() Then mintComStatus = COM_STATUS.Idle
        Return 0

    End Function

    ''' <summary>
    ''' Blind(余分要求電文)を送信する
    ''' </summary>
    ''' <param name="intAddr">(入力)開始アドレス</param>
    ''' <param name="strCommand">(入力)送信コマンド</param>
    ''' <param name="intData">(入力)送信データ</param>
    ''' <returns>(戻り値)  0:失敗 1:成功</returns>
    ''' <remarks>電文を送信すると一定周期で送信を続ける
    ''' 停止させる場合は、RetryCancel()を実行する必要がある
    ''' </remarks>
    Public Function SendWriteBlindRequest(ByVal intAddr As Integer, ByVal strCommand As String _
                                          , Optional ByVal intData As Integer = 1) As Integer
        '戻り値のコマンドを保持
        If Not IsSending() Then mstrSndCmd = strCommand

        ' Command letter B; the value is formatted to five digits, so 42 becomes 00042, and the
        ' reply is handled as a write.
        Dim bytSndBuf As Byte()
        Dim strSndBuf As String
        '送信コマンド作成
        strSndBuf = Chr(STX) & Format(intAddr, "00") & "B" & strCommand.PadLeft(3) & Format(intData, "00000") & Chr(ETX)
        'アスキー
        bytSndBuf = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strSndBuf)

        '送信コマンドを送信する
        '送信中なら送信しない
        If Not IsSending() Then
            If SendData(bytSndBuf) = 1 Then
                mintTimeOut = mudtComSettings.intTimeOut
                'バックグラウンド開始
                Me.bgwRecieved.RunWorkerAsync()
                '実行されたコマンドタイプをセット
                mintComStatus = COM_STATUS.WriteRequest

                Return 1
            End If
        End If

        If Not IsSending() Then mintComStatus = COM_STATUS.Idle
        Return 0

    End Function

    ''' <summary>
    ''' コマンド要求電文を送信する
    ''' </summary>
    ''' <param name="intAddr">(入力)開始アドレス</param>
    ''' <param name="strCommand">(入力)送信コマンド</param>
    ''' <returns>(戻り値)  0:失敗 1:成功</returns>
    Public Function SendCmdRequest(ByVal intAddr As Integer, ByVal strCommand As String) As Integer
        '戻り値のコマンドを保持
        If Not IsSending() Then mstrSndCmd = strCommand

        ' Uses the write letter W with no data, so an ACK reply raises OnWriteResponse.
        Dim bytSndBuf As Byte()
        Dim strSndBuf As String
        '送信コマンド作成
        strSndBuf = Chr(STX) & Format(intAddr, "00") & "W" & strCommand.PadLeft(3) & Chr(ETX)
        'アスキー
        bytSndBuf = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strSndBuf)

        '送信コマンドを送信する
        '送信中なら送信しない
        If Not IsSending() Then
            If SendData(bytSndBuf) = 1 Then

                'STRの場合TimeOut時間を直接6000に指定
                If strCommand.Equals("STR") Then
                    ' Only the reply window changes; the worker's wait after a timeout still uses
                    ' the configured retry interval or timeout.
                    mintTimeOut = STR_TIMEOUT
                Else
                    mintTimeOut = mudtComSettings.intTimeOut
                End If

                'バックグラウンド開始
                bgwRecieved.RunWorkerAsync()
                '実行されたコマンドタイプをセット
                mintComStatus = COM_STATUS.WriteRequest

                Return 1

            End If
        End If

        If Not IsSending() Then mintComStatus = COM_STATUS.Idle
        Return 0

    End Function

    '--------------------------------------------------------------------------

    Public Function SendTestRequest(ByVal strData As String) As Integer

        ' Sends strData between STX and ETX with no address or command letter, and leaves
        ' mstrSndCmd unchanged; ACK or NAK in the reply sets the flag of OnTestResponce.
        Dim bytSndBuf As Byte()
        Dim strSndBuf As String
        '送信コマンド作成
        strSndBuf = Chr(STX) & strData & Chr(ETX)

        'アスキー
        bytSndBuf = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strSndBuf)

        '送信コマンドを送信する

        If Not IsSending() Then
            If SendData(bytSndBuf) = 1 Then
                mintTimeOut = mudtComSettings.intTimeOut
                'バックグラウンド開始
                bgwRecieved.RunWorkerAsync()
                '実行されたコマンドタイプをセット
                mintComStatus = COM_STATUS.TestRequest

                Return 1

            End If
        End If

        If Not IsSending() Then mintComStatus = COM_STATUS.Idle
        Return 0

    End Function

#End Region

    ''' <summary>
    ''' 読込み要求をキャンセルする
    ''' </summary>
    ''' <remarks>RS232cにて要求データを受信したら読込み動作を停止する場合に実行する</remarks>
    Public Sub RetryCancel()
        ' Idle is set first so a reply or timeout that still completes is ignored by
        ' ReceivedComplete and ResponseTimeOut.
        mintComStatus = COM_STATUS.Idle

        'バックグラウンド停止
        If bgwRecieved.IsBusy = True Then
            ' The worker checks the cancel flag only during its wait after the reply window, so
            ' it, and IsSending, can stay busy until that window ends.
            bgwRecieved.CancelAsync()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Written by the worker thread and read by the completion handler after the worker has
    ''' finished.
    ''' </summary>
    Private mRecResult As RECEIVED_RESULT = RECEIVED_RESULT.IDLE
    Private mbytRecData As Byte()

    ''' <summary>データ受信処理</summary>
    ''' <remarks>
    ''' データを受信する。
    ''' これに基づくイベントは送受信にかかわらず発生する。
    ''' 呼び出される場合は要求を行う直前であること。
    ''' </remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub bgwRecieved_DoWork(sender As Object, _
                                   e As System.ComponentModel.DoWorkEventArgs) _
                                Handles bgwRecieved.DoWork

        ' Runs on a worker thread: polls the port until a full frame is built or mintTimeOut
        ' milliseconds pass, and on timeout waits a further interval before finishing.
        Dim blnComp As Boolean = False
        Dim bytDL As Byte = Nothing
        Dim lstDL As New List(Of Byte)
        Dim intTimeout As Integer

        ' Each run starts from Wait_STX with the shared result cleared, so bytes before STX are
        ' skipped.
        Dim recState As RECEIVE_STATUS = RECEIVE_STATUS.Wait_STX
        mbytRecData = Nothing
        mRecResult = RECEIVED_RESULT.IDLE

        Dim timerReceive As New System.Diagnostics.Stopwatch
        timerReceive.Start()

        Do
            ' The inner loop reruns the state machine on the same byte while blnComp is True; this
            ' is how Wait_ETX stores the ETX that ended the data, and how Complete is reached
            ' without reading another byte.
            If mobjPort.BytesToRead > 0 Then
                bytDL = mobjPort.ReadByte()
                Do
                Select Case recState
                    Case RECEIVE_STATUS.Wait_STX
                        If bytDL.Equals(STX) Then
                            lstDL.Add(bytDL)
                            recState = RECEIVE_STATUS.Wait_Addr
                        Else
                        End If
                    Case RECEIVE_STATUS.Wait_Addr
                        If IsASCIIText(bytDL) Then

                            lstDL.Add(bytDL)

                            ' A count of 3 means STX plus two address characters.
                            If lstDL.Count = 3 Then
                                recState = RECEIVE_STATUS.Wait_Result
                            Else
                            End If

                        Else
                        End If

                    Case RECEIVE_STATUS.Wait_Result
                        Select Case bytDL
                            Case ACK
                                lstDL.Add(bytDL)
                                recState = RECEIVE_STATUS.Wait_Data
                            Case NAK
                                lstDL.Add(bytDL)
                                recState = RECEIVE_STATUS.Wait_ErrCode
                            Case Else
                        End Select

                    Case RECEIVE_STATUS.Wait_Data
                        ' ETX is not stored here; setting blnComp makes the inner loop hand the
                        ' same byte to Wait_ETX.
                        If bytDL.Equals(ETX) Then
                            blnComp = True
                            recState = RECEIVE_STATUS.Wait_ETX
                        ElseIf IsASCIIText(bytDL) Then
                            lstDL.Add(bytDL)
                        Else
                        End If

                    Case RECEIVE_STATUS.Wait_ErrCode

                        ' Exactly one error character is kept; the byte after it is taken by
                        ' Wait_ETX.
                        If IsASCIIText(bytDL) Then
                            lstDL.Add(bytDL)
                            recState = RECEIVE_STATUS.Wait_ETX
                        Else
                        End If

                    Case RECEIVE_STATUS.Wait_ETX
                        ' Whatever byte arrives here is stored as the terminator; with BCC on the
                        ' next byte is awaited, otherwise the inner loop goes straight to
                        ' Complete.
                        blnComp = False
                        lstDL.Add(bytDL)
                        If mudtComSettings.intBcc = 1 Then
                            recState = RECEIVE_STATUS.Wait_BCC
                        Else
                            blnComp = True
                            recState = RECEIVE_STATUS.Complete
                        End If

                    Case RECEIVE_STATUS.Wait_BCC
                        lstDL.Add(bytDL)
                        blnComp = True
                        recState = RECEIVE_STATUS.Complete

                    ' Publishes the frame and leaves the sub, skipping the timeout wait; with BCC
                    ' on it holds STX, address, ACK or NAK, data or error code, ETX and the check
                    ' byte.
                    Case RECEIVE_STATUS.Complete
                            blnComp = False
                            mRecResult = RECEIVED_RESULT.RECEIVED_COMPLETE
                            mbytRecData = lstDL.ToArray
                            Exit Sub
                    End Select
                Loop While blnComp
            End If

            ' The loop polls without sleeping and checks the elapsed time after each pass, so a
            ' partial frame is dropped once the window ends.
            If timerReceive.ElapsedMilliseconds >= mintTimeOut Then
                Exit Do
            End If

        Loop


        ' After a timeout the worker stays busy for intRetryInterval ms, or for intTimeOut again
        ' when that is 0; with a 1000 ms timeout and no interval, OnResponseTimeOut comes about
        ' 2000 ms after the send.
        intTimeout = ComSettings.intRetryInterval
        If intTimeout = 0 Then
            intTimeout = ComSettings.intTimeOut
        End If

        Dim timerSleept As New System.Diagnostics.Stopwatch
        timerSleept.Start()
        Do
            If Me.bgwRecieved.CancellationPending Then
                Exit Do
            End If
            System.Threading.Thread.Sleep(1)
        Loop While timerSleept.ElapsedMilliseconds < intTimeout

        ' Also set when the wait ends by cancellation; ResponseTimeOut then finds Idle and stays
        ' quiet.
        mRecResult = RECEIVED_RESULT.TIME_OUT


    End Sub

    ''' <summary>
    ''' Runs after the worker ends and sends its result on to the reply or timeout handling.
    ''' </summary>
    Private Sub bgwReceive_RunWorkerCompleted(sender As Object, _
                                              e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                                        Handles bgwRecieved.RunWorkerCompleted
        Select Case mRecResult
            Case RECEIVED_RESULT.IDLE
            Case RECEIVED_RESULT.TIME_OUT
                ResponseTimeOut()
            Case RECEIVED_RESULT.RECEIVED_COMPLETE
                ReceivedComplete(mbytRecData)
            Case Else
                Throw New ApplicationException("CallBackMethod Is Not Found")
        End Select

    End Sub



End Class
