' Handles the main MDI form's Write, auto-tuning and Help buttons, and reacts to events from
' mclsTypeParam, ctrlMain, mfrmTrend and the limit checker. All child screens are reached through
' the shared gfrmMdiChild array, cast by Id index. gintWorkType decides between the TTM200 and
' TTM04SP paths. A write runs in order: confirmation, building parallel data, exec and blind
' lists, clearing the AT and MV1 entries that cExceptCancelCheck rejects, then ctrlMain.SetParam.
' mintVerType keeps the last accepted spec version. When that version is lowered, a refusal is
' undone through a posted call to DelegateInitWorkVer rather than inline.
Option Strict Off
Option Explicit On

Imports SystemDef.SystemDefWrap
Imports SystemDef.MemoryData
Imports ButtonControl.cButtonConst
Imports Trend.cTrendConst
Imports MainControl.Memory
Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form
    'Offset値を定義する定数
    'ファンクションボタンコントロール群
    '上下限チェック
    'キーロック状態変更イベント
    Public Delegate Sub OnKeyLocStatusChangedEventHandler(ByVal intKeyLoc As Integer)
    'gfrmMdiChild の画面番号
    Public Enum WndIndex
        WND_C_PARAMSET = 0
    End Enum
    'メニュー選択状態変更イベント(パラメータチェックボックス・ファンクションチェックボックス)
    Public Delegate Sub OnMenuCheckedStatusChangedEventHandler(ByVal strCaption As String, ByVal blnChecked As Boolean)
    'メニュー選択状態変更イベント(パラメータ)
    Public Delegate Sub OnMenuSelectAllStatusChangedEventHandler(ByVal strCaption As String, ByVal blnChecked As Boolean)
    'デバイスタイプ記憶用（CheckVersionCommand用）
    'Ver確認中内部で使用されるプロパティを定義


#Region "Private Sub"
    '****************************************************
    '書き込みボタンクリック時の処理
    'ｷｰ操作ﾛｯｸ解除のみの場合はパスワード入力、初期化、選択状態を行う
    '****************************************************
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' Left at its default of 0 when gintWorkType is neither TTM200 nor TTM04SP, so that case
        ' falls through to the write-failure message below.
        Dim intSendCmdResult As Integer             'コマンド送信結果
        Dim strMsg As String                        '待機メッセージ
        Dim strMsgCaption As String                 '待機メッセージキャプション
        Dim strMsgBoxStr As String                     'メッセージボックスに設定する文字
        Dim strMsgBoxCaption As String              'メッセージボックスのキャプション
        Dim strDataList() As String                 'データリスト
        Dim intExecList() As Integer                '実行コマンドリスト
        Dim intBlindList() As Integer               'ﾌﾞﾘｰﾄﾞｺﾏﾝﾄﾞリスト

        '通信状態が一括書込みの場合
        If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
            'バンク設定チェック（選択されているものには全書込コマンドが必要）
            If (ctrlMain.BankReadWrite AndAlso (Not IsSelectedCheck())) Then
                Dim strBuf As System.Text.StringBuilder = New System.Text.StringBuilder
                Dim strMsgCap As String = String.Empty
                If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                    strBuf.AppendLine("バンクデータの更新のみ選択されています。")
                    strBuf.AppendLine("正しく更新できない可能性がありますので")
                    strBuf.AppendLine("全設定の書込みを行う必要があります。")
                    strBuf.AppendLine("全設定の書込みを行ってもよろしいですか？")
                    strMsgCap = "確認"
                Else
                    strBuf.AppendLine("Only the update of the bank data is selected.")
                    strBuf.AppendLine("It is necessary to rewrite all settings ")
                    strBuf.AppendLine("due to a possibility that correct update may not take place.")
                    strBuf.AppendLine("OK to write all setting?")
                    strMsgCap = "Confirmation"
                End If
                If (MessageBox.Show(strBuf.ToString, strMsgCap, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes) Then
                    '一度設定項目を全チェックにする
                    Dim frm200CS0 As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
                    ' Checks every item on the child at index 0, so the write that follows carries
                    ' the full command set together with the bank data.
                    frm200CS0.SelectAll200(True)
                End If
            End If
        End If

        ' Resets the message texts before they are reused for the confirmation and the failure
        ' dialogs.
        strMsg = String.Empty
        strMsgCaption = String.Empty
        strMsgBoxStr = String.Empty
        strMsgBoxCaption = String.Empty
        '書込み開始メッセージ設定
        If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
            strMsgBoxStr = "設定値を製品に書込みます。" & vbNewLine & "よろしいですか？"
            strMsgBoxCaption = "書込み"
        Else
            strMsgBoxStr = "Preset value will be written to the product, OK?"
            strMsgBoxCaption = "Write"
        End If
        ' Cancel ends the handler with nothing sent and with controls still enabled.
        If MessageBox.Show(strMsgBoxStr, strMsgBoxCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            'ボタンコントロール操作不可
            Me.ControlEnabled = False
            'コマンド取得
            strDataList = IsSetData()
            ' The three lists are position-aligned with ctrlMain.SendCommand. That is why an index
            ' from IsSendCommandIndex can be used directly to switch an entry off in intExecList.
            intExecList = IsExecState(0)
            intBlindList = IsBlindState()

            '通信状態が一括書込みの場合
            If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
                ' When IsWriteAt rejects AT, its exec flag is set to 0 so SetParam skips it. For
                ' example, if " AT" sits at position 5, intExecList(5) becomes 0 and the rest of
                ' the list is unchanged.
                If (Not MainControl.cExceptCancelCheck.IsWriteAt(ctrlMain.SendCommand, intExecList, strDataList)) Then
                    Dim intAt As Integer = ctrlMain.IsSendCommandIndex(" AT")
                    intExecList(intAt) = 0
                End If
                Dim strWarning As String = Nothing
                ' IsWriteMV1 can also return warning text through strWarning. The MV1 entry is
                ' disabled whenever the check fails, whether or not any text came back.
                If (Not MainControl.cExceptCancelCheck.IsWriteMV1(ctrlMain.SendCommand, intExecList, strDataList, strWarning)) Then
                    Dim intMV1 As Integer = ctrlMain.IsSendCommandIndex("MV1")
                    intExecList(intMV1) = 0
                    ' The warning dialog appears only for non-empty text. An empty result disables
                    ' MV1 silently.
                    If (Not strWarning Is Nothing AndAlso strWarning.Length > 0) Then
                        Dim strCaption As String = IIf(gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN, "注意", "Attention").ToString
                        MessageBox.Show(strWarning, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If

                'フォームのインスタンス取得
                Dim frmSEt18 As fWnd200SEt18 = CType(gfrmMdiChild(Id.PAR_18), fWnd200SEt18)
                ' The PAR_18 child's default indexer supplies the value passed as the last
                ' argument of SetParam.
                Dim frmBank As fWnd200Bank = CType(gfrmMdiChild(Id.BANK_SET), fWnd200Bank)

                'Bankデータのセット
                ctrlMain.BankData = frmBank.BankData
                'コマンド送信
                intSendCmdResult = ctrlMain.SetParam(strDataList, intExecList, intBlindList, frmSEt18("PAS"))
            End If
            '起動時メニューの場合
            If (gintWorkType = cSystemDef.WORK_TYPE.TTM04SP) Then
                'コマンド送信
                intSendCmdResult = ctrlMain.SetParam(strDataList, intExecList, intBlindList, "0000")
            End If

            '書込み要求に成功した場合
            If (intSendCmdResult = 1) Then
                'ボタン背景色をデフォルトの状態に戻す
                Call Me.InitRdoFuncBackColor()
            Else
                ' Any result other than 1 is reported as a communication error, and the controls
                ' are released at once because no completion event will follow.
                If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                    strMsg = "書込み要求に失敗しました。"
                    strMsgBoxCaption = "通信エラー"
                Else
                    strMsg = "Write request failed."
                    strMsgBoxCaption = "Communication error"
                End If
                MessageBox.Show(strMsg, strMsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                'ボタンコントロール操作可能
                Me.ControlEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Japanese texts are the defaults and are replaced only for other OS languages.
    ''' ExecAtCommand(1) asks the product to start auto-tuning, and a return of 1 means the request
    ''' was accepted, so the controls are locked.
    ''' </summary>
    Private Sub btnAtStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtStart.Click
        Dim strMsgBoxStr As String = "AT起動します。" & vbNewLine & "よろしいですか？"
        Dim strMsgBoxCaption As String = "オートチューニング"
        If (gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN) Then
            strMsgBoxStr = "Start AT,  OK?"
            strMsgBoxCaption = "Auto-Tuning"
        End If
        If MessageBox.Show(strMsgBoxStr, strMsgBoxCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            'ATコマンド送信(起動)
            If (ctrlMain.ExecAtCommand(1) = 1) Then
                'ボタンコントロール操作不可
                Me.ControlEnabled = False
            Else
                If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                    strMsgBoxStr = "AT起動に失敗しました。"
                Else
                    strMsgBoxStr = "AT-Start failed."
                End If
                ' On failure the controls are left as they were, since they were never disabled.
                MessageBox.Show(strMsgBoxStr, strMsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnAtStart_Click, but ExecAtCommand(0) requests the stop.
    ''' </summary>
    Private Sub btnAtStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtStop.Click
        Dim strMsgBoxStr As String = "AT停止します。" & vbNewLine & "よろしいですか？"
        Dim strMsgBoxCaption As String = "オートチューニング"
        If (gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN) Then
            strMsgBoxStr = "AT will stop, OK?"
            strMsgBoxCaption = "Auto-Tuning"
        End If
        If MessageBox.Show(strMsgBoxStr, strMsgBoxCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            'ATコマンド送信(停止)
            If (ctrlMain.ExecAtCommand(0) = 1) Then
                'ボタンコントロール操作不可
                Me.ControlEnabled = False
            Else
                If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                    strMsgBoxStr = "AT停止に失敗しました。"
                Else
                    strMsgBoxStr = "AT-Stop failed."
                End If
                MessageBox.Show(strMsgBoxStr, strMsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the manual named by gstrManualFile at page 1, then drops the reader reference.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        'PDF取扱説明書呼出
        Dim clsPdfReader As cPdfReader = New cPdfReader
        clsPdfReader.FileName = gstrManualFile
        clsPdfReader.PageNo = 1
        clsPdfReader.ShowPdfReader()
        clsPdfReader = Nothing

    End Sub
#End Region

#Region "Public Sub"
    ''' <summary>
    ''' Changes only the PAR_22 function button. The matching menu item is not touched here, unlike
    ''' in mclsTypeParam_OnValChanged_RelateToButton.
    ''' </summary>
    Public Sub SetProgEnabled(ByVal blnval As Boolean)
        'ボタンコントロールのセット
        mrdoFunc(Id.PAR_22).Enabled = blnval 'SEt22(ProG)
    End Sub

#End Region

#Region "TypeParam Handles"
    '****************************************************
    'タグイベント処理(Out1がSSR駆動なら変数に設定)
    '****************************************************
    Private Sub mclsTypeParam_OnValChanged_Out1_SSR(ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_Out1_SSR
        ' Only records the flag. Nothing in this file reads it back.
        mblnOut1ToSSR = blnVal
    End Sub

    '****************************************************
    'タグイベント処理（Verﾀｸﾞ）
    '****************************************************
    Private Sub mclsTypeParam_OnValChanged_Ver(ByVal intWorkVer As cSystemDef.WORK_VER) Handles mclsTypeParam.OnValChanged_Ver
        '【020】 機能が項目追加による仕様変更に対応
        If (gintWorkType = cSystemDef.WORK_TYPE.TTM04SP) Then Exit Sub
        ' TTM04SP has already returned. The three newer function buttons (PAR_21 to PAR_23) stay
        ' enabled only for Ver3_xxUpper, so a change to Ver2_xx or Ver2_06Under disables all
        ' three.
        Dim blnEnable As Boolean = True

        If (intWorkVer <> cSystemDef.WORK_VER.Ver3_xxUpper) Then
            blnEnable = False
        End If
        mrdoFunc(Id.PAR_23).Enabled = blnEnable 'SEt23(ZbNK)
        mrdoFunc(Id.PAR_22).Enabled = blnEnable 'SEt22(ProG)
        mrdoFunc(Id.PAR_21).Enabled = blnEnable 'SEt21(PGF)
        ' 古い仕様Verで新仕様の機能をONしていた場合、ロック
        If (mintVerType = cSystemDef.WORK_VER.Ver3_xxUpper) Then
            ' Asks for confirmation only when stepping down from Ver3_xxUpper to one of the two
            ' older versions. Any other change is applied without asking. The dialog caption is
            ' left empty.
            If (intWorkVer = cSystemDef.WORK_VER.Ver2_06Under OrElse intWorkVer = cSystemDef.WORK_VER.Ver2_xx) Then
                Dim strMsgBoxCaption As String = String.Empty
                Dim strBuf As System.Text.StringBuilder = New System.Text.StringBuilder
                strMsgBoxCaption = String.Empty
                ' これから設定しようとしている仕様Verに対して毎チェック
                strBuf = New System.Text.StringBuilder
                ' メッセージの作成
                If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                    strBuf.AppendLine("古いバージョンでは使用できない機能をロックします。")
                    strBuf.AppendLine("よろしいですか？")
                Else
                    strBuf.AppendLine("Functions that are unusable with old version shall be locked.")
                    strBuf.AppendLine("OK?")
                End If
                ' メッセージ表示
                If (MessageBox.Show(strBuf.ToString, strMsgBoxCaption, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No) Then
                    ' キャンセルの場合、仕様Verを戻す(非同期の理由は非同期処理のメソッドのコメント参照)
                    Dim objInitWorkVer As InitWorkVerDelegate = _
                        New InitWorkVerDelegate(AddressOf DelegateInitWorkVer)
                    ' BeginInvoke posts the restore, with the previous mintVerType, to the form's
                    ' message queue, so it runs after this event handler has finished. Exit Sub
                    ' then leaves mintVerType and ctrlMain.VerType at their old values.
                    BeginInvoke(objInitWorkVer, New Object() {mintVerType})
                    Exit Sub
                End If
            End If
        End If

        ' 仕様Verを入れ替える
        mintVerType = intWorkVer
        ' mintVerType and ctrlMain.VerType are always set together here, so later version
        ' comparisons and the communication layer agree. The full redraw then reflects the new
        ' version's rules.
        ctrlMain.VerType = intWorkVer

        ' すべての項目の描画更新(Type2000の制御内容によって変わるため)
        Call RefleshValueAllWithTTM200()
    End Sub

    ''' <summary>
    ''' The five output flags are not used. Any change simply triggers a redraw of every parameter
    ''' screen.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_AnalogOut12345671(ByVal blnVal1 As Boolean, ByVal blnVal2 As Boolean, ByVal blnVal34 As Boolean, ByVal blnVal56 As Boolean, ByVal blnVal7 As Boolean) Handles mclsTypeParam.OnValChanged_AnalogOut1234567
        'すべてのテキストボックス再表示
        Call RefleshValueAllWithTTM200()
    End Sub

    ''' <summary>
    ''' すべてのテキストボックスを描画(Type1000の値によって変わるだろう)
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub RefleshValueAllWithTTM200()
        ' Several Ids share one screen type (PAR_05/06 use fWnd200SEt05, PAR_07 to PAR_11 use
        ' fWnd200SEt07, PAR_14 to PAR_16 use fWnd200SEt14). The cast must match the child actually
        ' stored at each index.
        Dim frm200SEt01 As fWnd200SEt01 = CType(gfrmMdiChild(Id.PAR_01), fWnd200SEt01)
        Dim frm200SEt02 As fWnd200SEt02 = CType(gfrmMdiChild(Id.PAR_02), fWnd200SEt02)
        Dim frm200SEt03 As fWnd200SEt03 = CType(gfrmMdiChild(Id.PAR_03), fWnd200SEt03)
        Dim frm200SEt04 As fWnd200SEt04 = CType(gfrmMdiChild(Id.PAR_04), fWnd200SEt04)
        Dim frm200SEt05 As fWnd200SEt05 = CType(gfrmMdiChild(Id.PAR_05), fWnd200SEt05)
        Dim frm200SEt06 As fWnd200SEt05 = CType(gfrmMdiChild(Id.PAR_06), fWnd200SEt05)
        Dim frm200SEt07 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_07), fWnd200SEt07)
        Dim frm200SEt08 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_08), fWnd200SEt07)
        Dim frm200SEt09 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_09), fWnd200SEt07)
        Dim frm200SEt10 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_10), fWnd200SEt07)
        Dim frm200SEt11 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_11), fWnd200SEt07)
        Dim frm200SEt12 As fWnd200SEt12 = CType(gfrmMdiChild(Id.PAR_12), fWnd200SEt12)
        Dim frm200SEt13 As fWnd200SEt13 = CType(gfrmMdiChild(Id.PAR_13), fWnd200SEt13)
        Dim frm200SEt14 As fWnd200SEt14 = CType(gfrmMdiChild(Id.PAR_14), fWnd200SEt14)
        Dim frm200SEt15 As fWnd200SEt14 = CType(gfrmMdiChild(Id.PAR_15), fWnd200SEt14)
        Dim frm200SEt16 As fWnd200SEt14 = CType(gfrmMdiChild(Id.PAR_16), fWnd200SEt14)
        Dim frm200SEt17 As fWnd200SEt17 = CType(gfrmMdiChild(Id.PAR_17), fWnd200SEt17)
        Dim frm200SEt18 As fWnd200SEt18 = CType(gfrmMdiChild(Id.PAR_18), fWnd200SEt18)
        Dim frm200SEt19 As fWnd200SEt19 = CType(gfrmMdiChild(Id.PAR_19), fWnd200SEt19)
        Dim frm200SEt20 As fWnd200SEt20 = CType(gfrmMdiChild(Id.PAR_20), fWnd200SEt20)
        Dim frm200SEt21 As fWnd200SEt21 = CType(gfrmMdiChild(Id.PAR_21), fWnd200SEt21)
        Dim frm200SEt22 As fWnd200SEt22 = CType(gfrmMdiChild(Id.PAR_22), fWnd200SEt22)
        Dim frm200SEt23 As fWnd200SEt23 = CType(gfrmMdiChild(Id.PAR_23), fWnd200SEt23)

        ' Screens are redrawn in order from PAR_01 to PAR_23. Some RefleshValue overloads take 0
        ' and others take no argument, depending on the screen type.
        Call frm200SEt01.RefleshValue(0)
        Call frm200SEt02.RefleshValue(0)
        Call frm200SEt03.RefleshValue()
        Call frm200SEt04.RefleshValue(0)
        Call frm200SEt05.RefleshValue(0)
        Call frm200SEt06.RefleshValue(0)
        Call frm200SEt07.RefleshValue(0)
        Call frm200SEt08.RefleshValue(0)
        Call frm200SEt09.RefleshValue(0)
        Call frm200SEt10.RefleshValue(0)
        Call frm200SEt11.RefleshValue(0)
        Call frm200SEt12.RefleshValue()
        Call frm200SEt13.RefleshValue()
        Call frm200SEt14.RefleshValue()
        Call frm200SEt15.RefleshValue()
        Call frm200SEt16.RefleshValue()
        Call frm200SEt17.RefleshValue()
        Call frm200SEt18.RefleshValue()
        Call frm200SEt19.RefleshValue()
        Call frm200SEt20.RefleshValue()
        Call frm200SEt21.RefleshValue(0)
        Call frm200SEt22.RefleshValue(0)
        Call frm200SEt23.RefleshValue(0)

    End Sub

    ''' <summary>
    ''' 仕様Verのメニューを更新するデリゲート宣言
    ''' </summary>    
    ''' <remarks></remarks>
    Private Delegate Sub InitWorkVerDelegate(ByVal VerType As cSystemDef.WORK_VER)

    ''' <summary>
    ''' 仕様Verのメニューを更新するデリゲ-ト
    ''' </summary>
    ''' <param name="VerType"></param>    
    ''' <remarks>
    ''' 非同期処理をさせているのは、「古い仕様Verへの書込み操作が無視されないように」(treev11ML-09 読込実施状況より)である。
    ''' プロパティのデータ化をすべてReceivedで行っているために同期処理にしてしまうと、Delegate部分まで戻されてしまう。
    ''' その対策として、無視される可能性のある処理を別スレッドにしてプロパティのデータ化後に操作をさせている。
    ''' また、上記の理由から共通化は出来なかった。
    ''' </remarks>
    Private Sub DelegateInitWorkVer(ByVal VerType As cSystemDef.WORK_VER)
        ' Verを初期化する
        mclsTypeParam.ValVer = String.Empty
        ' アプリ用のVer変数を入れ替える
        ctrlMain.VerType = VerType

        ' 全てのパラメータチェックを外す
        Dim frmCS200 As fWndComSettings = CType(gfrmMdiChild(Id.COM_SET), fWndComSettings)
        ' Clears every parameter check on the COM_SET screen after the version has been reset, so
        ' that no item tied to the refused version stays selected. mintVerType is not changed
        ' here.
        Call frmCS200.SelectAll200(False)
    End Sub


    ''' <summary>
    ''' An index outside mrdoFunc is ignored. Otherwise the button at intIndex is enabled or
    ''' disabled, and the menu item two positions lower is shown or hidden, so index 5 drives menu
    ''' entry 4.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_RelateToButton(ByVal intIndex As Integer, ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_RelateToButton
        Dim menuItem As ToolStripMenuItem = Nothing
        If intIndex < 0 Or intIndex >= mrdoFunc.Length Then Exit Sub
        mrdoFunc(intIndex).Enabled = blnVal
        menuItem = CType(mnuFunction.DropDownItems(intIndex - 2), ToolStripMenuItem)
        menuItem.Visible = blnVal
    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' ファンクションボタンの状態を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FunctionButton() As Boolean()
        Get
            ' Returns a new array holding each button's Enabled value. Changing the returned array
            ' does not affect the buttons.
            Dim blnState(mrdoFunc.Length - 1) As Boolean
            For i As Integer = 0 To blnState.Length - 1 Step 1
                blnState(i) = mrdoFunc(i).Enabled
            Next
            Return blnState
        End Get
    End Property

    ''' <summary>
    ''' For TTM200 it returns two entries: [0] the bank screen's read/write selection state and [1]
    ''' the COM_SET key-lock state. For TTM04SP it returns one entry, the key-lock state. For any
    ''' other work type it returns Nothing.
    ''' </summary>
    Private Function GetApplicationInfo() As Integer()
        Dim retIntAppInfo() As Integer = Nothing
        Dim i As Integer
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            ReDim retIntAppInfo(1)
            For i = 0 To retIntAppInfo.Length - 1 Step 1
                Select Case i
                    Case 0
                        Dim frm200Bank As fWnd200Bank = CType(gfrmMdiChild(Id.BANK_SET), fWnd200Bank)
                        retIntAppInfo(i) = frm200Bank.SelectStateBankReadWrite
                    Case 1
                        Dim cs200 As fWndComSettings = CType(gfrmMdiChild(Id.COM_SET), fWndComSettings)
                        retIntAppInfo(i) = cs200.KeyLocState
                End Select
            Next
        ElseIf gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            ReDim retIntAppInfo(0)
            For i = 0 To retIntAppInfo.Length - 1 Step 1
                Select Case i
                    Case 0
                        Dim cs200 As fWndComSettings = CType(gfrmMdiChild(Id.COM_SET), fWndComSettings)
                        retIntAppInfo(i) = cs200.KeyLocState
                End Select
            Next
        End If
        Return retIntAppInfo
    End Function

    ''' <summary>
    ''' Mirrors GetApplicationInfo, so the array must come from the same work type: under TTM04SP
    ''' element 0 is the key lock, but under TTM200 it is the bank state. Nothing is accepted and
    ''' changes nothing. Elements past the ones handled are ignored, and 1 is returned on every
    ''' path.
    ''' </summary>
    Private Function SetApplicationInfo(ByVal intAppInfo() As Integer) As Integer
        If intAppInfo Is Nothing Then Return 1
        Dim i As Integer
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            For i = 0 To intAppInfo.Length - 1 Step 1
                Select Case i
                    Case 0
                        Dim frm200Bank As fWnd200Bank = CType(gfrmMdiChild(Id.BANK_SET), fWnd200Bank)
                        ' Any non-zero value turns the bank screen's select-all on, so 0 gives
                        ' False and 1 or 2 give True.
                        frm200Bank.ctrlFunction.btnAllSelectChange = IIf(intAppInfo(i) = 0, False, True)
                    Case 1
                        Dim cs200 As fWndComSettings = CType(gfrmMdiChild(Id.COM_SET), fWndComSettings)
                        cs200.KeyLocState = intAppInfo(i)
                End Select
            Next
        ElseIf gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            For i = 0 To intAppInfo.Length - 1 Step 1
                Select Case i
                    Case 0
                        Dim cs200 As fWndComSettings = CType(gfrmMdiChild(Id.COM_SET), fWndComSettings)
                        cs200.KeyLocState = intAppInfo(i)
                End Select
            Next
        End If
        Return 1
    End Function

    '****************************************
    'キーロックステータス更新イベント
    '****************************************
    Public WriteOnly Property KeyLoc() As Integer
        Set(ByVal Value As Integer)
            ' Keeps no value. Each assignment only raises OnKeyLocStatusChanged for subscribers,
            ' so the property cannot be read.
            RaiseEvent OnKeyLocStatusChanged(Value)
        End Set
    End Property
#End Region

#Region "Control Class"

    ''' <summary>
    ''' The main form is hidden while the trend window is open. Closing the trend window shows the
    ''' main form again and disposes the trend window.
    ''' </summary>
    Private Sub mfrmTrend_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles mfrmTrend.FormClosed
        Me.Show()
        mfrmTrend.Dispose()
    End Sub

    Private Sub mfrmTrend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles mfrmTrend.Load
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Messages appear only while pnlRadio is enabled and the event comes from mclsLimitParam.
    ''' strCmd is looked up in the TTM200 command list, and the matching position in IsSendCaption
    ''' gives the item title. For example, a command at position 3 is reported as caption 3.
    ''' </summary>
    Private Sub mclsLimitparam_OnUpperLimitOver(ByVal sender As Object, ByVal strCmd As String, ByVal decLimit As Decimal)
        If pnlRadio.Enabled Then
            If Not sender.Equals(mclsLimitParam) Then Exit Sub
            Dim intIndex As Integer = Array.IndexOf(Of String)(IsSendCommand(cSystemDef.WORK_TYPE.TTM200), strCmd)
            ' A command that is not found (-1), or one past the end of the caption list, produces
            ' no message.
            If intIndex > IsSendCaption.Length - 1 Then Exit Sub
            If intIndex = -1 Then Exit Sub
            Dim strTitle As String = IsSendCaption()(intIndex)
            Dim strMsgBoxCaption As String = String.Empty
            Dim strBuf As String = String.Empty
            strMsgBoxCaption = String.Empty
            If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                ' decLimit is formatted with Decimal.ToString under the current culture.
                strBuf = strTitle & "の範囲が上限" & decLimit.ToString & "を超えました。"
                strMsgBoxCaption = "編集"
            Else
                strBuf = "The range of the " & strTitle & " had exceeded the upper " & decLimit.ToString & " limit."
                strMsgBoxCaption = "Edit"
            End If
            MessageBox.Show(strBuf, strMsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Same lookup and guards as the upper-limit handler. Only the message wording differs.
    ''' </summary>
    Private Sub mclsLimitparam_OnLowerLimitOver(ByVal sender As Object, ByVal strCmd As String, ByVal decLimit As Decimal)
        If pnlRadio.Enabled Then
            If Not sender.Equals(mclsLimitParam) Then Exit Sub
            Dim intIndex As Integer = Array.IndexOf(Of String)(IsSendCommand(cSystemDef.WORK_TYPE.TTM200), strCmd)
            If intIndex > IsSendCaption.Length - 1 Then Exit Sub
            If intIndex = -1 Then Exit Sub
            Dim strTitle As String = IsSendCaption()(intIndex)
            Dim strMsgBoxCaption As String = String.Empty
            Dim strBuf As String = String.Empty
            strMsgBoxCaption = String.Empty
            If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                strBuf = strTitle & "の範囲が下限" & decLimit.ToString & "を超えました。"
                strMsgBoxCaption = "編集"
            Else
                strBuf = "The range of the " & strTitle & " had exceeded the lower " & decLimit.ToString & " limit."
                strMsgBoxCaption = "Edit"
            End If
            MessageBox.Show(strBuf, strMsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Same guards and caption lookup as the limit handlers. It tells the user that a selection on
    ''' that item was changed.
    ''' </summary>
    Private Sub mclsLimitparam_OnComboIndexChanged(ByVal sender As Object, ByVal strCmd As String)
        If pnlRadio.Enabled Then
            If Not sender.Equals(mclsLimitParam) Then Exit Sub
            Dim intIndex As Integer = Array.IndexOf(Of String)(IsSendCommand(cSystemDef.WORK_TYPE.TTM200), strCmd)
            If intIndex > IsSendCaption.Length - 1 Then Exit Sub
            If intIndex = -1 Then Exit Sub
            Dim strTitle As String = IsSendCaption()(intIndex)
            Dim strMsgBoxCaption As String = String.Empty
            Dim strBuf As String = String.Empty
            strMsgBoxCaption = String.Empty
            If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                strBuf = strTitle & "の選択が変更されました。"
                strMsgBoxCaption = "編集"
            Else
                strBuf = "The selection of " & strTitle & " was changed."
                strMsgBoxCaption = "Edit"
            End If
            MessageBox.Show(strBuf, strMsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Redraws only the PAR_20 screen, and only while pnlRadio is enabled.
    ''' </summary>
    Private Sub mclsLimitParam_OnRefleshBank()
        If pnlRadio.Enabled Then
            Dim frm200Par20 As fWnd200SEt20 = CType(gfrmMdiChild(Id.PAR_20), fWnd200SEt20)
            frm200Par20.RefleshValue()
        End If
    End Sub
#End Region

#Region "Others"
    ''' <summary>
    ''' Shown when communication is aborted. It also releases the controls that the write or
    ''' auto-tuning handlers had locked.
    ''' </summary>
    Private Sub ctrlMain_OnCancelCommunication() Handles ctrlMain.OnCancelCommunication
        Dim strMsgBoxStr As String = String.Empty
        Dim strMsgBoxCaption As String = String.Empty
        strMsgBoxStr = String.Empty
        strMsgBoxCaption = String.Empty
        If (gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
            strMsgBoxStr = "通信を中断しました。"
            strMsgBoxCaption = "通信"
        Else
            strMsgBoxStr = "The communication was stopped."
            strMsgBoxCaption = "communication"
        End If
        MessageBox.Show(strMsgBoxStr, strMsgBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        'コントロール解除
        Me.ControlEnabled = True
    End Sub

    ''' <summary>
    ''' Step読込み1演算変更時のイベント処理
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <param name="intBlind"></param>
    ''' <param name="intExec"></param>
    ''' <remarks></remarks>
    Private Sub ctrlMain_OnStepDataReadComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        ' Acts only under TTM200. The received arrays go to the PAR_22 screen and it is redrawn.
        ' Any exception there is swallowed, so the status bar is still reset and the controls are
        ' still released.
        If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
            '200Type用SE端末入力のStepParamSelectとReceivedを呼び出す
            Dim frm200SEt22 As fWnd200SEt22 = CType(gfrmMdiChild(Id.PAR_22), fWnd200SEt22)
            Try
                Call frm200SEt22.ParamReceivedComplete(strData, intBlind, intExec)
                Call frm200SEt22.RefleshValue(0)
            Catch ex As Exception
                'エラーは無視
            End Try
            'ステータスバーの値をクリア
            Dim prgStatus As ToolStripProgressBar = CType(Me.stbMain.Items("prgStatus"), ToolStripProgressBar)
            ' Setting Minimum, Maximum and Value all to 0 empties the progress bar. The bar and
            ' the label are looked up by their item key names in stbMain.
            prgStatus.Minimum = 0
            prgStatus.Maximum = 0
            prgStatus.Value = 0
            Dim lblStatus As ToolStripLabel = CType(Me.stbMain.Items("lblStatus"), ToolStripLabel)
            lblStatus.Text = String.Empty
            '処理完了メッセージ
            Dim strMsgBoxStr As String = "読取り処理が完了しました。"
            Dim strMsgBoxCaption As String = "読取り"
            If (gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN) Then
                strMsgBoxStr = "Reading process completed."
                strMsgBoxCaption = "Read"
            End If
            MessageBox.Show(strMsgBoxStr, strMsgBoxCaption, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            'コントロール解除
            Me.ControlEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' The received list is passed to every parameter screen's SetSelectAll. PAR_17 and the bank
    ''' screen use the overload without the list.
    ''' </summary>
    Private Sub ctrlMain_OnTypeReflesh(ByVal strNotUse As System.Collections.Generic.List(Of String)) Handles ctrlMain.OnTypeReflesh
        '200Type用CS端末のコントロール再取得
        Dim frm200CS0 As fWndComSettings = CType(gfrmMdiChild(Id.COM_SET), fWndComSettings)
        '200Type用SE端末のコントロール再取得
        Dim frm200SE1 As fWnd200SEt01 = CType(gfrmMdiChild(Id.PAR_01), fWnd200SEt01)
        Dim frm200SE2 As fWnd200SEt02 = CType(gfrmMdiChild(Id.PAR_02), fWnd200SEt02)
        Dim frm200SE3 As fWnd200SEt03 = CType(gfrmMdiChild(Id.PAR_03), fWnd200SEt03)
        Dim frm200SE4 As fWnd200SEt04 = CType(gfrmMdiChild(Id.PAR_04), fWnd200SEt04)
        Dim frm200SE5 As fWnd200SEt05 = CType(gfrmMdiChild(Id.PAR_05), fWnd200SEt05)
        Dim frm200SE6 As fWnd200SEt05 = CType(gfrmMdiChild(Id.PAR_06), fWnd200SEt05)
        Dim frm200SE7 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_07), fWnd200SEt07)
        Dim frm200SE8 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_08), fWnd200SEt07)
        Dim frm200SE9 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_09), fWnd200SEt07)
        Dim frm200SEt10 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_10), fWnd200SEt07)
        Dim frm200SEt11 As fWnd200SEt07 = CType(gfrmMdiChild(Id.PAR_11), fWnd200SEt07)
        Dim frm200SEt12 As fWnd200SEt12 = CType(gfrmMdiChild(Id.PAR_12), fWnd200SEt12)
        Dim frm200SEt13 As fWnd200SEt13 = CType(gfrmMdiChild(Id.PAR_13), fWnd200SEt13)
        Dim frm200SEt14 As fWnd200SEt14 = CType(gfrmMdiChild(Id.PAR_14), fWnd200SEt14)
        Dim frm200SEt15 As fWnd200SEt14 = CType(gfrmMdiChild(Id.PAR_15), fWnd200SEt14)
        Dim frm200SEt16 As fWnd200SEt14 = CType(gfrmMdiChild(Id.PAR_16), fWnd200SEt14)
        Dim frm200SEt17 As fWnd200SEt17 = CType(gfrmMdiChild(Id.PAR_17), fWnd200SEt17)
        Dim frm200SEt18 As fWnd200SEt18 = CType(gfrmMdiChild(Id.PAR_18), fWnd200SEt18)
        Dim frm200SEt19 As fWnd200SEt19 = CType(gfrmMdiChild(Id.PAR_19), fWnd200SEt19)
        Dim frm200SEt20 As fWnd200SEt20 = CType(gfrmMdiChild(Id.PAR_20), fWnd200SEt20)
        Dim frm200SEt21 As fWnd200SEt21 = CType(gfrmMdiChild(Id.PAR_21), fWnd200SEt21)
        Dim frm200SEt22 As fWnd200SEt22 = CType(gfrmMdiChild(Id.PAR_22), fWnd200SEt22)
        Dim frm200SEt23 As fWnd200SEt23 = CType(gfrmMdiChild(Id.PAR_23), fWnd200SEt23)
        '200Type用バンク設定のコントロール再取得
        Dim frm200bank As fWnd200Bank = CType(gfrmMdiChild(Id.BANK_SET), fWnd200Bank)

        ' The PAR_22 grid row count is reset before any selection is applied, so that SetSelectAll
        ' works on the freshly initialised grid.
        Call frm200SEt22.InitGridRowCount()
        '' 仕様Verの情報はすべてのコマンドの送受信後新仕様にするようにしているため、
        '' それ以前に他の機能の送受信が行われていた場合とバグが発生する可能性が高いため、
        '' ここでは値を初期化するようにした。

        'コマンドセットを取得されるものは、ここでPV～TIまでをONにする。
        Call frm200SE1.SetSelectAll(strNotUse)
        ' Selection is applied screen by screen from PAR_01 to PAR_23, then to the bank screen
        ' last.
        Call frm200SE2.SetSelectAll(strNotUse)
        Call frm200SE3.SetSelectAll(strNotUse)
        Call frm200SE4.SetSelectAll(strNotUse)
        Call frm200SE5.SetSelectAll(strNotUse)
        Call frm200SE6.SetSelectAll(strNotUse)
        Call frm200SE7.SetSelectAll(strNotUse)
        Call frm200SE8.SetSelectAll(strNotUse)
        Call frm200SE9.SetSelectAll(strNotUse)
        Call frm200SEt10.SetSelectAll(strNotUse)
        Call frm200SEt11.SetSelectAll(strNotUse)
        Call frm200SEt12.SetSelectAll(strNotUse)
        Call frm200SEt13.SetSelectAll(strNotUse)
        Call frm200SEt14.SetSelectAll(strNotUse)
        Call frm200SEt15.SetSelectAll(strNotUse)
        Call frm200SEt16.SetSelectAll(strNotUse)
        Call frm200SEt17.SetSelectAll()
        Call frm200SEt18.SetSelectAll(strNotUse)
        Call frm200SEt19.SetSelectAll(strNotUse)
        Call frm200SEt20.SetSelectAll(strNotUse)
        Call frm200SEt21.SetSelectAll(strNotUse)
        Call frm200SEt22.SetSelectAll(strNotUse)
        Call frm200SEt23.SetSelectAll(strNotUse)
        '200Type用バンク設定
        Call frm200bank.SetSelectAll()
    End Sub


#End Region
End Class
