' Lets the user edit the serial communication settings held by a shared main control, send manual
' test and version commands through it, and mirror blind, select-all and key-lock states to the
' MDI child forms. The constructor fills the combo lists and numeric limits and hooks the change
' handlers. Load copies the main control's ComSettings into the controls, and any later edit
' enables Apply. ComSettingsApply then writes the values back to the main control and, for the two
' known work types, to one child form. Replies and errors arrive as mctrlMain events that update
' lamps and labels; mintSndManu records which manual command is pending, and mblnApply remembers
' whether Apply should be enabled when grpBase is enabled again. CtrlMain must be assigned before
' the form loads or InitDisplay runs, since both read mctrlMain, and ClsTypeParam must be assigned
' before a version reply arrives or ParamReceivedComplete runs for a non-04SP type.
Partial Public Class fWndComSettings

#Region "定数宣言"

    ''' <summary>ＲＰＶ1</summary>
    Private Const IDX_PV1 As Integer = 0

    ''' <summary>ＲＴＢ1</summary>
    Private Const IDX_TB1 As Integer = 1

    ''' <summary>ＲTB2</summary>
    Private Const IDX_TB2 As Integer = 2

    ''' <summary>TB3</summary>
    Private Const IDX_TB3 As Integer = 3

    ''' <summary>STS</summary>
    Private Const IDX_STS As Integer = 4

    ''' <summary>STM</summary>
    Private Const IDX_STM As Integer = 5

    ''' <summary>PRM</summary>
    Private Const IDX_PRM As Integer = 6

    ''' <summary>COMポートの設定数を決め付ける数(COM1～COM20まで)</summary>
    Private Const PORT_MAX As Integer = 20

#End Region

#Region "変数宣言"

    ''' <summary>手動送信かを示す(True:yes/False:No)</summary>
    Private mintSndManu As M_SND_CMD

    ''' <summary>ＣＯＭの基本設定用捜査のコレクション</summary>
    Private mcboValue As SystemDef.NotWheelComboBox()

    ''' <summary>ＣＯＭの基本設定用捜査のコレクション</summary>
    Private mnudValue As SystemDef.NotWheelNumericUpDown()

    ''' <summary>処理に利用される主な手順</summary>
    Private mstrCommand As String() = {"PV1", "TB1", "TB2", "TB3", "STS", "STM", "PRM"}

    ''' <summary>選択のコレクション</summary>
    Private mctrlValue As uEditIfControl()

    ''' <summary>適用ボタン制御用</summary>
    Private mblnApply As Boolean

    ''' <summary>本クラスは手動送信専用(True:yes/False:No)</summary>
    Private WithEvents mctrlMain As MainControl.uMainControl

    ''' <summary>VerでのBlindの設定を行う為にコールが必要</summary>
    Private WithEvents mclsTypeParam As cTypeParam200

#End Region

#Region "プロパティ"

    ''' <summary>Mainと同じモジュールを利用し振る舞いを統一する為に利用</summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            ' The field is declared WithEvents, so assigning it detaches this form's Handles
            ' methods from any previous control and attaches them to the new one. Test replies,
            ' errors and settings changes from the new instance then reach this form.
            Me.mctrlMain = value
        End Set
    End Property

    ''' <summary>手動制御イネーブル</summary>
    Public WriteOnly Property CtrlEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' Changing grpBase.Enabled raises grpBase_EnabledChanged. When the group is enabled
            ' again, that handler restores btnApply from mblnApply, so toggling this property does
            ' not lose an edit that has not been applied yet.
            Me.btnSndCmd.Enabled = value
            Me.btnVer.Enabled = value
            Me.grpBase.Enabled = value
        End Set
    End Property

    ''' <summary>設定データにアクセスする為に必要</summary>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            ' The WithEvents assignment wires OnReadTypeComplete and OnValChanged_Ver of the new
            ' instance to this form. OnTestComplete later writes the version it reads into this
            ' object's ValVer.
            Me.mclsTypeParam = value
        End Set
    End Property

#Region "M_SND_CMD"

    ''' <summary>
    ''' 手動送信コマンド用列挙体
    ''' </summary>
    Private Enum M_SND_CMD As Integer

        ''' <summary>なにもない状態</summary>
        IDLE

        ''' <summary>VERコマンド手動送信</summary>
        CMD_VER

        ''' <summary>メニューコマンド手動送信</summary>
        CMD_MNU

    End Enum

#End Region

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()

        'フォーム デザイナーで必要です。
        Me.InitializeComponent()

        '初期設定
        Me.InitControl()

    End Sub

#End Region

#Region "メソッド"

#Region "InitControl"

    ''' <summary>
    ''' コントロールのデフォルト値設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        '作業用
        Dim cls As New SystemDef.SystemDefWrap.cSystemDef

#Region "既定値設定"

        ' Shared loop counter for the two handler-registration loops further down.
        Dim i As Integer

        '---- cboPort リスト ----
        '文字列としてCOM名を取得する
        Dim ports As List(Of String) = New List(Of String)
        ' The names come back in whatever order the system reports them, which is why they are
        ' sorted again numerically below instead of being added directly.
        ports.AddRange(My.Computer.Ports.SerialPortNames)

        '--検出したCOMポートの一覧をソート実行--
        'ComPortNameをintに置き換えて再ソート→元の文字列に戻し追加を行う----
        'New で確保
        Dim ints As List(Of Integer) = New List(Of Integer)
        ' Each name loses its "COM" prefix and must then parse as an integer; a name that does not
        ' parse is dropped from the list entirely. A name with leading zeros such as "COM03" comes
        ' back below as "COM3".
        For Each p As String In ports
            Dim pp As String = p.Replace("COM", "")
            Dim pi As Integer
            If Integer.TryParse(pp, pi) Then
                ints.Add(pi)
            End If
        Next
        ' The same list instance is reused to hold the rebuilt, sorted names.
        ports.Clear()   'New宣言で確保済み
        '再ソート実行(数値として)
        '↓↓↓ソートロジック：小さい順↓↓↓
        ints.Sort()
        ' Sorting as integers keeps multi-digit ports in numeric order. Detected
        ' {"COM10","COM2","COM1"} becomes 10, 2, 1, sorts to 1, 2, 10 and is added as COM1, COM2,
        ' COM10, whereas a plain string sort would put COM10 before COM2.
        For Each pi As Integer In ints
            ports.Add("COM" + pi.ToString)
        Next
        'Combボックスに設定データを記入(数値昇順、文字列永続)------
        Me.cboPort.Items.AddRange(ports.ToArray)

        'ボーレート 04SPは1200bpsをリストに追加
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then
            ' Added before the common rates so that the 04SP list still runs in ascending order;
            ' other work types do not offer 1200.
            Me.cboBaudrate.Items.Add("1200")
        End If

        ' Items are strings. Load and the sync handlers select them by assigning Text, and Apply
        ' parses the selected text with CInt. A stored rate that is not in this list therefore
        ' leaves no selection, and Apply rejects the settings.
        Me.cboBaudrate.Items.Add("2400")
        Me.cboBaudrate.Items.Add("4800")
        Me.cboBaudrate.Items.Add("9600")
        Me.cboBaudrate.Items.Add("19200")

        'ボーレート 200SP、200Hは38400bpsをリストに追加
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200) Then
            ' Only the TTM200 work type offers 38400, appended last to keep the list ascending.
            Me.cboBaudrate.Items.Add("38400")
        End If

        'データビット
        Me.cboDataLen.Items.Add("7")
        ' Data length choices; Apply stores the chosen text converted with CInt.
        Me.cboDataLen.Items.Add("8")

        'パリティ(値はシステム側で正しい物を採用【操作ミス防止】)
        Me.cboParity.Items.Add("N")
        ' Apply copies the chosen parity text into strParity unchanged, so these item strings are
        ' exactly what the main control receives.
        Me.cboParity.Items.Add("o")
        Me.cboParity.Items.Add("E")

        'ストップビット
        Me.cboStopBit.Items.Add("1")
        ' Stop-bit choices, converted with CInt on Apply.
        Me.cboStopBit.Items.Add("2")

        '----パリティチェック設定値----
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            ' Only the position of the choice is stored (cboBcc.SelectedIndex goes to intBcc), so
            ' indexes 0 and 1 carry the same meaning in both language variants.
            Me.cboBcc.Items.Add("なし")
            Me.cboBcc.Items.Add("あり")
        Else
            ' Same two positions as the Japanese list, so a stored intBcc selects the matching
            ' entry whichever language is active.
            Me.cboBcc.Items.Add("None")
            Me.cboBcc.Items.Add("Exists")
        End If

#End Region

#Region "イベント制御"

        '--手動更新(ファンクションキーを押すまで設定を反映しない仕組みの為)
        '未反映用の状態を制御するイベントをコントロールに登録する
        ReDim Me.mcboValue(5)
        ' The six combos are gathered so Apply can require a selection in each of them before
        ' anything is sent to the main control.
        Me.mcboValue(0) = Me.cboPort
        Me.mcboValue(1) = Me.cboBaudrate
        Me.mcboValue(2) = Me.cboDataLen
        Me.mcboValue(3) = Me.cboParity
        Me.mcboValue(4) = Me.cboStopBit
        Me.mcboValue(5) = Me.cboBcc
        For i = 0 To Me.mcboValue.Length - 1
            ' A selection change in any of these combos marks the settings as pending by enabling
            ' Apply.
            AddHandler Me.mcboValue(i).SelectedIndexChanged, AddressOf Me.mcboValue_SelectedIndexChanged
        Next

        'nudコントロールに数値制限を設定(Timeout、モニター時間、リトライ回数)
        Me.nudTimeOut.Minimum = 400
        ' Timeout is limited to 400 through 65000. When Load reads a value outside this range,
        ' SetNumricUpDownValue replaces it with the minimum.
        Me.nudTimeOut.Maximum = 65000
        Me.nudTimeOut.Increment = 1

        Me.nudSmplTime.Minimum = 250
        ' Monitoring interval is limited to 250 through 60000; Apply writes it to the main
        ' control's PoolingInterval.
        Me.nudSmplTime.Maximum = 60000
        Me.nudSmplTime.Increment = 1

        Me.nudRetryCount.Minimum = 0
        ' Retry count is limited to 0 through 10.
        Me.nudRetryCount.Maximum = 10
        Me.nudRetryCount.Increment = 1

        '未反映制御の為のイベント設定
        ReDim Me.mnudValue(2)
        ' nudAddress is not in this array. Its own ValueChanged handler enables Apply, and it has
        ' no Validating handler.
        Me.mnudValue(0) = Me.nudTimeOut
        Me.mnudValue(1) = Me.nudSmplTime
        Me.mnudValue(2) = Me.nudRetryCount
        For i = 0 To Me.mnudValue.Length - 1
            ' Validating puts back the last accepted Value when the typed text is not numeric, and
            ' ValueChanged enables Apply.
            AddHandler Me.mnudValue(i).Validating, AddressOf Me.mnudValue_Validating
            AddHandler Me.mnudValue(i).ValueChanged, AddressOf Me.mnudValue_ValueChanged
        Next

        '---Blindプロパティの作成------
        '種類設定、Ver設定
        Me.ctrlBlindSelecter.WorkTypeSetting = gintWorkType
        ' Starts the blind selector at the newest version setting; mclsTypeParam_OnValChanged_Ver
        ' replaces it when the type parameters report a version.
        Me.ctrlBlindSelecter.WorkVerSetting = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper
        'チェックBox初期状態は「OFF」とする
        Me.ctrlBlindSelecter.chkBlindSV_Checked = False
        ' Both PV1 blind boxes start cleared, which BlindState reads as 0 for TTM04SP and as 2 for
        ' TTM200.
        Me.ctrlBlindSelecter.chkBlindPV_Checked = False

        '送信コマンド状態の初期化(Cancelまで待機等)
        Me.mintSndManu = M_SND_CMD.IDLE

        'KeyLocチェックBoxの初期設定
        'OFFの文字列も設定
        Me.chkKeyLoc.Checked = False
        ' The caption is set explicitly because assigning False to a box that is already unchecked
        ' raises no CheckedChanged. The handler uses the opposite wording: "ON" while unchecked
        ' and "OFF" while checked.
        Me.chkKeyLoc.Text = "ON"

        'Main側との連携の為にMainの設定
        mfrmMdiMain = gfrmMdiMain

#End Region

    End Sub

#End Region

#Region "InitDisplay"

    ''' <summary>
    ''' フォームの表示設定値を初期状態にする
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitDisplay()

        '前準備の為、固定値となっている

        '通信設定の値を捜査するコレクション配列に格納
        Me.cboBaudrate.Text = "9600"
        ' Option Strict Off lets the integers 8 and 2 be assigned as combo text, and they select
        ' the matching items added in InitControl.
        Me.cboDataLen.Text = 8
        Me.cboParity.Text = "N"
        Me.cboStopBit.Text = 2
        ' Index 1 is the second Bcc entry, "あり" or "Exists".
        Me.cboBcc.SelectedIndex = 1

        'アドレス
        Me.nudAddress.Value = 1

        'リトライ回数
        Me.nudRetryCount.Value = CDec(Me.mctrlMain.ComSettings.intMaxRetry)

        'TimeOut
        Me.nudTimeOut.Value = CDec(Me.mctrlMain.ComSettings.intTimeOut)

        'モニター時間
        Me.nudSmplTime.Value = CDec(Me.mctrlMain.PoolingInterval())

        'Blindセレクターをクリア
        Me.ctrlBlindSelecter.Clear()

        'KeyLocチェックBoxの設定
        Me.chkKeyLoc.Checked = False

    End Sub

#End Region

#End Region

#Region "イベントプロシージャ"

#Region "fWndComSettings_FormClosed"

    ''' <summary>
    ''' フォームクロース時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWndComSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'なし

    End Sub

#End Region

#Region "fWndComSettings_FormClosing"

    ''' <summary>
    ''' フォームクロース時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWndComSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'なし

    End Sub

#End Region

#Region "fWndComSettings_Load"

    ''' <summary>
    ''' フォームのロード完了時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWndComSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load copies the main control's settings into the controls. The assignments below can
        ' raise the change handlers and enable Apply, which is why Apply is disabled again at the
        ' end of the method.
        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            Me.Text = "通信設定"
        Else
            Me.Text = "Communication setting"
        End If
        '初期設定時は通信設定は変更されない(Mainコントロールとの間で設定は整合性がある)
        Me.btnApply.Enabled = False

        'Mainからの通信設定を取得
        Dim cs As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS = Me.mctrlMain.ComSettings

        'ポートは数値一致の奴を検索
        Me.cboPort.Text = "COM" + cs.intPortNo.ToString
        'ボーレート
        Me.cboBaudrate.Text = cs.intBaudrate
        'データ長
        Me.cboDataLen.Text = cs.intDataLen
        'パリティ
        Me.cboParity.Text = cs.strParity
        'ストップビット
        Me.cboStopBit.Text = cs.intStopBit
        'Bcc
        Me.cboBcc.SelectedIndex = cs.intBcc

        'リトライ回数
        Me.nudRetryCount.Value = SetNumricUpDownValue(Me.nudRetryCount, cs.intMaxRetry)

        'TimeOut
        Me.nudTimeOut.Value = SetNumricUpDownValue(Me.nudTimeOut, cs.intTimeOut)

        'アドレス
        Me.nudAddress.Value = SetNumricUpDownValue(Me.nudAddress, CInt(cs.intAddr))

        'モニター時間
        Me.nudSmplTime.Value = SetNumricUpDownValue(Me.nudSmplTime, Me.mctrlMain.PoolingInterval)

        'テキストボックスの値
        Me.txtSndCmd.Text = Format(cs.intAddr, "00") + "RPV1"

        'Ver取得エリアはLoad時クリア
        Me.lblVer.Text = String.Empty

        'LDW設定の表示
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200) Then
            ' The LDW group is shown only for TTM200 and starts from the main control's UseLDW.
            ' Setting Checked here can raise chkUseLDW_CheckedChanged, which writes the same value
            ' back.
            Me.grpUseLDW.Visible = True
            Me.chkUseLDW.Checked = Me.mctrlMain.UseLDW
        Else
            ' The group is hidden for every other work type, so chkUseLDW keeps its designer state
            ' there.
            Me.grpUseLDW.Visible = False
        End If


        ' If the stored port is not among the detected ones, the Text assignment above leaves no
        ' selection. The first detected port is then chosen and written back to the main control.
        ' Example: stored COM7, detected COM1 and COM3, so COM1 is selected and intPortNo becomes
        ' 1.
        If Me.cboPort.Items.Count > 0 Then
            If Me.cboPort.SelectedIndex < 0 Then
                Me.cboPort.SelectedIndex = 0
                ' Remove(0, 3) strips the "COM" prefix: "COM3" gives "3", and CInt gives 3.
                cs.intPortNo = CInt(Me.cboPort.Text.Remove(0, 3))
                ' The whole settings record goes back through the property setter, which is how
                ' the main control receives the changed port.
                Me.mctrlMain.ComSettings = cs
            End If

        Else
            ' Finding no port is fatal for this window: a warning is shown in the OS language and
            ' the End statement below terminates the application.
            Dim stMsg As String = "使用可能なCOMポートが見つかりません。"
            Dim stTitle As String = "初期化"
            If (gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
                stMsg = "Usable COM port not found."
                stTitle = "Initialize"
            End If

            ' The message box is modal, so the application ends only after the user acknowledges
            ' it.
            MessageBox.Show(stMsg, stTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End

        End If

        'Applyボタンは通信設定の適用ボタンのイネーブル状態を保存する
        Me.btnApply.Enabled = False
        '未適用というフラグを落とす
        Me.mblnApply = False

    End Sub

#End Region

#Region "SetNumricUpDownValue"

    ''' <summary>
    ''' 数値フレームに値の設定を行う(数値フレームコントロール依存)
    ''' </summary>
    ''' <param name="nudObject"></param>
    ''' <param name="intData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetNumricUpDownValue( _
            ByVal nudObject As NumericUpDown, _
            ByVal intData As Integer) As Decimal

        ' Both language variants are prepared first, so the message box below shows the one
        ' matching gintOsLanguage.
        Dim stMsg As String = "範囲外の設定値が読込まれました。" + vbCrLf + _
                              "最小値で設定します。" + vbCrLf + _
                              "通信設定を確認して下さい。"
        Dim stTitle As String = "設定エラー"
        If (gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            stMsg = "Out-of-Range preset value was read-in." + vbCrLf + _
                    "Set at minimum value." + vbCrLf + _
                    "Check communication setting."
            stTitle = "Setting error"
        End If

        ' Inclusive range check against the control's own limits; the Integer argument is compared
        ' with the Decimal bounds.
        If (intData >= nudObject.Minimum) AndAlso (intData <= nudObject.Maximum) Then
            ' An in-range value is returned unchanged as a Decimal for the caller to assign to
            ' Value.
            Return CDec(intData)
        Else
            ' Out-of-range data is reported to the user, but loading continues rather than
            ' stopping.
            MessageBox.Show(stMsg, stTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Falls back to the minimum, not the nearest bound: on nudTimeOut, a timeout of 300
            ' and one of 70000 both become 400.
            Return nudObject.Minimum
        End If

    End Function

#End Region

#Region "fWndComSettings_Resize"

    ''' <summary>
    ''' リサイズ時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWndComSettings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        'なし

    End Sub

#End Region

#Region "fWndComSettings_SizeChanged"

    ''' <summary>
    ''' サイズ変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWndComSettings_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        ' Any size change, including a restore, puts the window back to maximized. The size change
        ' this causes finds the window already maximized, so the cycle stops there.
        Me.WindowState = FormWindowState.Maximized

    End Sub

#End Region

#Region "mcboValue_SelectedIndexChanged"

    ''' <summary>
    ''' ComboBoxの選択項目が変更された場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mcboValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        '"セットボタンを押して下さい"メッセージを表示(応答手動でモニタした時は再設定)
        If (Not Me.btnApply.Enabled) Then

            'Applyボタンをアクティブにする
            Me.btnApply.Enabled = True
            ' Only the first change after an apply does anything. mblnApply copies the new state
            ' so grpBase_EnabledChanged can restore it later.
            Me.mblnApply = Me.btnApply.Enabled

        End If

    End Sub

#End Region

#Region "mnudValue_Validating"

    ''' <summary>
    ''' NumericUpDownコントロールが検証される場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnudValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        '検証対象
        Dim nud As System.Windows.Forms.NumericUpDown = CType(sender, System.Windows.Forms.NumericUpDown)

        '数値でない場合無効にする
        If Not IsNumeric(nud.Text) Then
            '値を未検証のものに変更する場乗
            nud.Text = CStr(nud.Value)
        End If

    End Sub

#End Region

#Region "mnudValue_ValueChanged"

    ''' <summary>
    ''' NumericUpDownの値が変更されたとき
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnudValue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        '"セットボタンを押して下さい"メッセージを表示(応答手動でモニタした時は再設定)
        If (Not Me.btnApply.Enabled) Then

            'Applyボタンをアクティブにする
            Me.btnApply.Enabled = True

            ' Same pending-flag handling as the combo handler, for the timeout, monitoring and
            ' retry inputs.
            Me.mblnApply = Me.btnApply.Enabled

        End If

    End Sub

#End Region

#Region "nudAddress_ValueChanged"

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudAddress_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAddress.ValueChanged

        '"セットボタンを押して下さい"メッセージを表示(応答手動でモニタした時は再設定)
        If (Not Me.btnApply.Enabled) Then

            'Applyボタンをアクティブにする
            Me.btnApply.Enabled = True
            'フラグを操作
            Me.mblnApply = Me.btnApply.Enabled

        End If

    End Sub

#End Region

#Region "Apply"

    ''' <summary>
    ''' 設定を適用する
    ''' </summary>
    ''' <remarks>
    ''' <para>戻り値</para>
    ''' <para>0 エラー</para>
    ''' <para>1 正常処理</para>
    ''' </remarks>
    Private Function Apply() As Integer

        '作業用カウンタ
        Dim i As Integer

        ' Error text for Apply's validation, chosen by OS language.
        Dim stMsg As String = "不正な基本設定です。"
        Dim stTitle As String = "基本設定エラー"
        If (gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            stMsg = "Incorrect basic setting."
            stTitle = "Basic setting error"
        End If

        '値が未定の場合エラーとする
        For i = 0 To Me.mcboValue.Length - 1
            ' An empty selection in any of the six combos stops Apply before the main control is
            ' touched and returns 0. ComSettingsApply then keeps btnApply enabled.
            If (Me.mcboValue(i).SelectedIndex < 0) Then
                MessageBox.Show(stMsg, stTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return 0
            End If
        Next

        'Mainには通信設定を反映させない
        Me.mctrlMain.CtrlEnabled = False

        'Mainへの通信設定
        Dim cs As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS = Me.mctrlMain.ComSettings
        ' The main control was disabled just above, so the new values land while it is inactive;
        ' enabling it again at the end is what puts them into use. Port text "COM10" gives
        ' Substring(3, 2) = "10", so the port is 10.
        cs.intPortNo = CInt(Me.cboPort.Text.Substring(3, (Me.cboPort.Text.Length - 3)))
        ' Baud rate, data length and stop bits are parsed from the text of the selected items.
        cs.intBaudrate = CInt(Me.cboBaudrate.Text)
        cs.intDataLen = CInt(Me.cboDataLen.Text)
        cs.strParity = Me.cboParity.Text
        cs.intStopBit = CInt(Me.cboStopBit.Text)
        ' The position of the Bcc choice is stored, not its text.
        cs.intBcc = CInt(Me.cboBcc.SelectedIndex)
        ' CInt rounds the Decimal values of the numeric controls to integers.
        cs.intMaxRetry = CInt(Me.nudRetryCount.Value)
        cs.intTimeOut = CInt(Me.nudTimeOut.Value)
        cs.intAddr = CInt(Me.nudAddress.Value)
        ' The whole record is written back through the ComSettings setter in one assignment.
        Me.mctrlMain.ComSettings = cs
        ' The sampling interval is a separate property of the main control and not part of
        ' ComSettings.
        Me.mctrlMain.PoolingInterval = CInt(Me.nudSmplTime.Value)

        '各ウィンドウの通信設定を同期(04SP専用)
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then

            ' For TTM04SP, child slot 6 also receives the new settings so its own communication
            ' values stay in step. The implicit conversion expects that slot to hold an
            ' fWnd04SpSEt06.
            Dim ff As fWnd04SpSEt06 = mMemo.gfrmMdiChild(6)
            ff.SetCommSettings = cs

        End If

        '各ウィンドウの通信設定を同期(200専用)
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200) Then

            ' For TTM200 the same is done with child slot 18, which is expected to hold an
            ' fWnd200SEt17.
            Dim ff As fWnd200SEt17 = mMemo.gfrmMdiChild(18)
            ff.SetCommSettings = cs

        End If

        '送信コマンドのアドレス部設定
        Dim strDefCmd As String = Me.txtSndCmd.Text
        ' Only the two-digit address prefix of the manual command is replaced, and only when the
        ' text has at least six characters. "05RPV1" with address 12 becomes "12" + "RPV1" =
        ' "12RPV1"; a shorter text is left untouched.
        If strDefCmd.Length >= 6 Then
            Me.txtSndCmd.Text = Format(cs.intAddr, "00") + strDefCmd.Substring(2, strDefCmd.Length - 2)
        End If

        '通信ポートグループが無効になっている場合有効とする
        Me.mctrlMain.CtrlEnabled = True
        ' Reading CtrlEnabled back after setting it True tells whether the main control actually
        ' came up. The send handlers report False here as a port initialization failure, and Apply
        ' returns 0 for it.
        If (Me.mctrlMain.CtrlEnabled = True) Then
            Return 1
        Else
            Return 0
        End If

    End Function

#End Region

#Region "btnApply"

    ''' <summary>
    ''' btnApplyクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click

        ' The button only delegates, so the main side can run the same apply logic through the
        ' public method.
        Me.ComSettingsApply()

    End Sub

    '以外にも通信設定が本フォームだけから変更される訳では無いので、Mainからも利用出来るかたちに設計置換
    Public Sub ComSettingsApply()

        ' When Apply is disabled, meaning no edit is pending, the settings are left alone and only
        ' mblnApply is brought back in line.
        If (Me.btnApply.Enabled) Then
            '設定確定処理成功時にはボタンを無効化
            If (Me.Apply = 1) Then
                ' A successful apply clears the pending state.
                Me.btnApply.Enabled = False
            Else
                ' After a failure the button stays enabled so the user can correct the values and
                ' retry.
                Me.btnApply.Enabled = True
            End If
        End If

        'フラグを制御
        Me.mblnApply = Me.btnApply.Enabled
    End Sub

#End Region

#Region "btnSndCmd_Click"

    ''' <summary>
    ''' 通信テスト実行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSndCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSndCmd.Click

        ' These messages are for the port initialization failure case below.
        Dim stMsg As String
        Dim stTitle As String
        '送信コマンド
        Dim stCmd As String = Me.txtSndCmd.Text

        stMsg = "通信ポートの初期化に失敗しました。"
        stTitle = "送信エラー"
        ' The MDI main form, whose controls are re-enabled on both failure paths.
        Dim ff As fMdiMain = mMemo.gfrmMdiMain

        If (gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            stMsg = "Communication port initialization failed."
            stTitle = "Transmission error"
        End If
        '操作不能設定
        Me.Enabled = False
        ' The form itself was just disabled; it becomes usable again in mctrlMain_OnTestComplete
        ' once the reply arrives.
        Me.lblRcvData.Text = String.Empty
        ' Both lamps are reset before sending, so the lamp state reflects only this test.
        Me.ctrlSndStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.IDEL
        Me.ctrlErrStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.IDEL

        '反映する為に一度操作して適用閉じる
        If (Me.mctrlMain.CtrlEnabled = False) Then
            ' If the main control is disabled, for example after SetCommSettings, enabling it puts
            ' the current settings into effect. Reading False back is reported as a port
            ' initialization failure.
            Me.mctrlMain.CtrlEnabled = True
            ' In this case the command is not sent.
            If (Me.mctrlMain.CtrlEnabled = False) Then

                '何らかの原因で通信ポートの初期化に失敗した
                MessageBox.Show(stMsg, stTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Restores the main form's controls and the base group before leaving.
                ff.ControlEnabled = True
                Me.grpBase.Enabled = True
                Exit Sub

            End If
        End If

        '送信成否に応じて操作振る舞いを制御
        '■送信処理成功の場合
        If Me.mctrlMain.CheckCommunication(stCmd) = 1 Then
            '無事に送信がなされた場合(操作不能は受信時に回復)
            Me.mintSndManu = M_SND_CMD.CMD_MNU

        Else
            '●送信失敗時
            ff.ControlEnabled = True
            ' After a failed send no reply is expected, so the controls are restored here and the
            ' send lamp shows NG; mintSndManu is not changed.
            Me.grpBase.Enabled = True

            '送信失敗エラー文よカクロロイ鳴らす
            Me.ctrlSndStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.NG

        End If

    End Sub

#End Region

#Region "btnHelp_Click"

    ''' <summary>
    ''' ヘルプ参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ' TTM200 hides the help dialog, moves it to page 84 with scroll 0 and shows it again.
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200) Then
            '200シリーズの場合はVB6側ルーチン使用
            gdlgHelp.Hide()
            gdlgHelp.PageNo = 84
            gdlgHelp.ScrollPoint = 0
            gdlgHelp.Show()

        End If

        ' TTM04SP opens the help file gstrHelpFile at page 54 through cPdfReader; other work types
        ' get no help.
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then

            'cPdfReaderクラス呼び出し
            Dim clsjob As New cPdfReader()

            'パラメータ設定
            clsjob.FileName = gstrHelpFile
            clsjob.PageNo = 54

            'ヘルプ表示処理実行
            clsjob.ShowPdfReader()

            ' Drops the local reference once the reader has been shown.
            clsjob = Nothing

        End If

    End Sub

#End Region

#Region "btnVerr_Click"

    ''' <summary>
    ''' btnVerr_Click(Verコマンド実行)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnVer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVer.Click

        Dim stMsg As String
        Dim stTitle As String
        '送信コマンド
        Dim stCmd As String = Format(Me.mctrlMain.ComSettings.intAddr, "00") + "RVER"

        ' The version command is the main control's two-digit address followed by "RVER", so
        ' address 3 gives "03RVER".
        stMsg = "通信ポートの初期化に失敗しました。"
        stTitle = "送信エラー"
        Dim ff As fMdiMain = mMemo.gfrmMdiMain

        If (gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
            stMsg = "Communication port initialization failed."
            stTitle = "Transmission error"
        End If
        '操作不能設定
        Me.Enabled = False
        Me.ctrlSndStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.IDEL
        Me.ctrlErrStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.IDEL

        '反映する為に一度操作して適用閉じる
        If (Me.mctrlMain.CtrlEnabled = False) Then
            ' Same enable-and-check step as in btnSndCmd_Click, done before sending.
            Me.mctrlMain.CtrlEnabled = True
            If (Me.mctrlMain.CtrlEnabled = False) Then

                '何らかの原因で通信ポートの初期化に失敗した
                MessageBox.Show(stMsg, stTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Port initialization failed: the controls are restored and nothing is sent.
                ff.ControlEnabled = True
                Me.grpBase.Enabled = True
                Exit Sub

            End If
        End If

        '送信成否に応じて操作振る舞いを制御
        '■送信処理成功の場合
        If Me.mctrlMain.CheckCommunication(stCmd) = 1 Then
            '無事に送信がなされた場合(操作不能は受信時に回復)
            Me.mintSndManu = M_SND_CMD.CMD_VER

        Else
            '●送信失敗時
            ff.ControlEnabled = True
            ' On a send failure the controls are restored. Unlike the manual send, the send lamp
            ' is left at the IDEL state set above.
            Me.grpBase.Enabled = True

        End If

    End Sub

#End Region

#Region "BlindAll04SP"

    ''' <summary>
    ''' Blindを全て選択する
    ''' </summary>
    ''' <param name="blnFlg"></param>
    ''' <remarks></remarks>
    Private Sub BlindAll04SP(ByVal blnFlg As Boolean)

        'Blind用のフォームNo1～7
        Dim f1 As fWnd04SpSEt00 = CType(mMemo.gfrmMdiChild(1), fWnd04SpSEt00)
        ' Slots 1 to 7 of gfrmMdiChild must hold exactly these form types, with slots 4 and 5 both
        ' fWnd04SpSEt03; a different type makes CType throw.
        Dim f2 As fWnd04SpSEt01 = CType(mMemo.gfrmMdiChild(2), fWnd04SpSEt01)
        Dim f3 As fWnd04SpSEt02 = CType(mMemo.gfrmMdiChild(3), fWnd04SpSEt02)
        Dim f4 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(4), fWnd04SpSEt03)
        Dim f5 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(5), fWnd04SpSEt03)
        Dim f6 As fWnd04SpSEt06 = CType(mMemo.gfrmMdiChild(6), fWnd04SpSEt06)
        Dim f7 As fWnd04SpSEt07 = CType(mMemo.gfrmMdiChild(7), fWnd04SpSEt07)

        '各フォームのBlind切替をOR条件で
        f1.ctrlFunction.btnAllBlindChange = blnFlg
        ' Each 04SP child gets the same flag, whatever it held before.
        f2.ctrlFunction.btnAllBlindChange = blnFlg
        f3.ctrlFunction.btnAllBlindChange = blnFlg
        f4.ctrlFunction.btnAllBlindChange = blnFlg
        f5.ctrlFunction.btnAllBlindChange = blnFlg
        f6.ctrlFunction.btnAllBlindChange = blnFlg
        f7.ctrlFunction.btnAllBlindChange = blnFlg

    End Sub

#End Region

#Region "BlindAll200"

    ''' <summary>
    ''' Blindを全て選択する
    ''' </summary>
    ''' <param name="blnFlg">Blind_Trueか否か</param>
    ''' <remarks></remarks>
    Private Sub BlindAll200(ByVal blnFlg As Boolean)

        'Blind用のフォームNo1～25
        Dim f2 As fWnd200SEt01 = CType(mMemo.gfrmMdiChild(2), fWnd200SEt01)
        ' Slots 2 to 21 and 23 to 25 are used; slot 22 is left out here and slot 1 is not touched.
        ' The local names f22 to f24 refer to slots 23 to 25.
        Dim f3 As fWnd200SEt02 = CType(mMemo.gfrmMdiChild(3), fWnd200SEt02)
        Dim f4 As fWnd200SEt03 = CType(mMemo.gfrmMdiChild(4), fWnd200SEt03)
        Dim f5 As fWnd200SEt04 = CType(mMemo.gfrmMdiChild(5), fWnd200SEt04)
        Dim f6 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(6), fWnd200SEt05)
        Dim f7 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(7), fWnd200SEt05)
        Dim f8 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(8), fWnd200SEt07)
        Dim f9 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(9), fWnd200SEt07)
        Dim f10 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(10), fWnd200SEt07)
        Dim f11 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(11), fWnd200SEt07)
        Dim f12 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(12), fWnd200SEt07)
        Dim f13 As fWnd200SEt12 = CType(mMemo.gfrmMdiChild(13), fWnd200SEt12)
        Dim f14 As fWnd200SEt13 = CType(mMemo.gfrmMdiChild(14), fWnd200SEt13)
        Dim f15 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(15), fWnd200SEt14)
        Dim f16 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(16), fWnd200SEt14)
        Dim f17 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(17), fWnd200SEt14)
        Dim f18 As fWnd200SEt17 = CType(mMemo.gfrmMdiChild(18), fWnd200SEt17)
        Dim f19 As fWnd200SEt18 = CType(mMemo.gfrmMdiChild(19), fWnd200SEt18)
        Dim f20 As fWnd200SEt19 = CType(mMemo.gfrmMdiChild(20), fWnd200SEt19)
        Dim f21 As fWnd200SEt20 = CType(mMemo.gfrmMdiChild(21), fWnd200SEt20)
        Dim f22 As fWnd200SEt21 = CType(mMemo.gfrmMdiChild(23), fWnd200SEt21)
        Dim f23 As fWnd200SEt22 = CType(mMemo.gfrmMdiChild(24), fWnd200SEt22)
        Dim f24 As fWnd200SEt23 = CType(mMemo.gfrmMdiChild(25), fWnd200SEt23)

        '各フォームのBlind切替をOR条件で
        f2.ctrlFunction.btnAllBlindChange = blnFlg
        ' Each listed 200 child receives the same blind flag with no permission check, unlike
        ' SelectAll200.
        f3.ctrlFunction.btnAllBlindChange = blnFlg
        f4.ctrlFunction.btnAllBlindChange = blnFlg
        f5.ctrlFunction.btnAllBlindChange = blnFlg
        f6.ctrlFunction.btnAllBlindChange = blnFlg
        f7.ctrlFunction.btnAllBlindChange = blnFlg
        f8.ctrlFunction.btnAllBlindChange = blnFlg
        f9.ctrlFunction.btnAllBlindChange = blnFlg
        f10.ctrlFunction.btnAllBlindChange = blnFlg
        f11.ctrlFunction.btnAllBlindChange = blnFlg
        f12.ctrlFunction.btnAllBlindChange = blnFlg
        f13.ctrlFunction.btnAllBlindChange = blnFlg
        f14.ctrlFunction.btnAllBlindChange = blnFlg
        f15.ctrlFunction.btnAllBlindChange = blnFlg
        f16.ctrlFunction.btnAllBlindChange = blnFlg
        f17.ctrlFunction.btnAllBlindChange = blnFlg
        f18.ctrlFunction.btnAllBlindChange = blnFlg
        f19.ctrlFunction.btnAllBlindChange = blnFlg
        f20.ctrlFunction.btnAllBlindChange = blnFlg
        f21.ctrlFunction.btnAllBlindChange = blnFlg
        f22.ctrlFunction.btnAllBlindChange = blnFlg
        f23.ctrlFunction.btnAllBlindChange = blnFlg
        f24.ctrlFunction.btnAllBlindChange = blnFlg

    End Sub

#End Region

    '●04SP:パターンのAllSelect制御(select系)
#Region "SelectAll04SP"

    ''' <summary>
    ''' パターンのAllSelect制御
    ''' </summary>
    ''' <param name="blnFlg"></param>
    ''' <remarks></remarks>
    Private Sub SelectAll04SP(ByVal blnFlg As Boolean)

        'パターン系用のフォームNo1～7
        Dim f1 As fWnd04SpSEt00 = CType(mMemo.gfrmMdiChild(1), fWnd04SpSEt00)
        ' Same slots and form types as BlindAll04SP.
        Dim f2 As fWnd04SpSEt01 = CType(mMemo.gfrmMdiChild(2), fWnd04SpSEt01)
        Dim f3 As fWnd04SpSEt02 = CType(mMemo.gfrmMdiChild(3), fWnd04SpSEt02)
        Dim f4 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(4), fWnd04SpSEt03)
        Dim f5 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(5), fWnd04SpSEt03)
        Dim f6 As fWnd04SpSEt06 = CType(mMemo.gfrmMdiChild(6), fWnd04SpSEt06)
        Dim f7 As fWnd04SpSEt07 = CType(mMemo.gfrmMdiChild(7), fWnd04SpSEt07)

        '各フォームのAllSelect切替をOR条件で
        f1.ctrlFunction.btnAllSelectChange = blnFlg
        ' Each 04SP child gets the same select flag; no permission check applies for 04SP.
        f2.ctrlFunction.btnAllSelectChange = blnFlg
        f3.ctrlFunction.btnAllSelectChange = blnFlg
        f4.ctrlFunction.btnAllSelectChange = blnFlg
        f5.ctrlFunction.btnAllSelectChange = blnFlg
        f6.ctrlFunction.btnAllSelectChange = blnFlg
        f7.ctrlFunction.btnAllSelectChange = blnFlg

    End Sub

#End Region

    ' ●200シリーズ: パターンのAllSelect制御(select系)
#Region "SelectAll200"

    ''' <summary>
    ''' パターンのAllSelect制御(select系)
    ''' </summary>
    ''' <param name="blnFlg"></param>
    ''' <remarks></remarks>
    Friend Sub SelectAll200(ByVal blnFlg As Boolean)

        '作業用(SetAllSelect処理がfWnd200Bank以外の場合に個別制御を行うため必要)
        Dim f23 As fWnd200Bank

        'パターン系用のフォームNo1～24
        Dim f2 As fWnd200SEt01 = CType(mMemo.gfrmMdiChild(2), fWnd200SEt01)
        ' Same slot layout as BlindAll200, plus slot 22, which holds the fWnd200Bank form.
        Dim f3 As fWnd200SEt02 = CType(mMemo.gfrmMdiChild(3), fWnd200SEt02)
        Dim f4 As fWnd200SEt03 = CType(mMemo.gfrmMdiChild(4), fWnd200SEt03)
        Dim f5 As fWnd200SEt04 = CType(mMemo.gfrmMdiChild(5), fWnd200SEt04)
        Dim f6 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(6), fWnd200SEt05)
        Dim f7 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(7), fWnd200SEt05)
        Dim f8 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(8), fWnd200SEt07)
        Dim f9 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(9), fWnd200SEt07)
        Dim f10 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(10), fWnd200SEt07)
        Dim f11 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(11), fWnd200SEt07)
        Dim f12 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(12), fWnd200SEt07)
        Dim f13 As fWnd200SEt12 = CType(mMemo.gfrmMdiChild(13), fWnd200SEt12)
        Dim f14 As fWnd200SEt13 = CType(mMemo.gfrmMdiChild(14), fWnd200SEt13)
        Dim f15 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(15), fWnd200SEt14)
        Dim f16 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(16), fWnd200SEt14)
        Dim f17 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(17), fWnd200SEt14)
        Dim f18 As fWnd200SEt17 = CType(mMemo.gfrmMdiChild(18), fWnd200SEt17)
        Dim f19 As fWnd200SEt18 = CType(mMemo.gfrmMdiChild(19), fWnd200SEt18)
        Dim f20 As fWnd200SEt19 = CType(mMemo.gfrmMdiChild(20), fWnd200SEt19)
        Dim f21 As fWnd200SEt20 = CType(mMemo.gfrmMdiChild(21), fWnd200SEt20)
        ' The bank form in slot 22 is handled separately below.
        f23 = CType(mMemo.gfrmMdiChild(22), fWnd200Bank)

        Dim f24 As fWnd200SEt21 = CType(mMemo.gfrmMdiChild(23), fWnd200SEt21)
        Dim f25 As fWnd200SEt22 = CType(mMemo.gfrmMdiChild(24), fWnd200SEt22)
        Dim f26 As fWnd200SEt23 = CType(mMemo.gfrmMdiChild(25), fWnd200SEt23)

        ' FunctionButton is read as an array indexed by child slot number and must reach index 25.
        Dim ff As fMdiMain = mMemo.gfrmMdiMain
        'セレクトの操作を行わない権限を取得(Bank無効に依存)
        Dim chkFlg() As Boolean = ff.FunctionButton

        '各フォームのAllSelect切替をOR条件で

        If (chkFlg(2)) Then
            ' A child takes blnFlg only when its slot's FunctionButton entry is True; otherwise it
            ' is forced to False. Example: blnFlg True with chkFlg(5) False leaves f5 deselected.
            f2.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            ' A disabled slot is cleared even when blnFlg is True.
            f2.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(3)) Then
            f3.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f3.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(4)) Then
            f4.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f4.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(5)) Then
            f5.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f5.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(6)) Then
            f6.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f6.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(7)) Then
            f7.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f7.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(8)) Then
            f8.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f8.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(9)) Then
            f9.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f9.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(10)) Then
            f10.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f10.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(11)) Then
            f11.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f11.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(12)) Then
            f12.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f12.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(13)) Then
            f13.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f13.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(14)) Then
            f14.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f14.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(15)) Then
            f15.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f15.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(16)) Then
            f16.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f16.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(17)) Then
            f17.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f17.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(18)) Then
            f18.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f18.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(19)) Then
            f19.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f19.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(20)) Then
            f20.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f20.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(21)) Then
            f21.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f21.ctrlFunction.btnAllSelectChange = False
        End If
        'BANKは例外
        f23.ctrlFunction.btnAllSelectChange = blnFlg
        ' chkFlg(22) is not consulted: the bank form just above takes blnFlg directly, and the
        ' checks resume with slot 23.
        If (chkFlg(23)) Then
            f24.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f24.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(24)) Then
            f25.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f25.ctrlFunction.btnAllSelectChange = False
        End If
        If (chkFlg(25)) Then
            f26.ctrlFunction.btnAllSelectChange = blnFlg
        Else
            f26.ctrlFunction.btnAllSelectChange = False
        End If

    End Sub

#End Region

#Region "mctrlMain_OnCommunicationError"

    ''' <summary>
    ''' 通信エラー
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnCommunicationError() Handles mctrlMain.OnCommunicationError

        '手動送信でない場合は何もしない
        If (Me.mintSndManu = M_SND_CMD.IDLE) Then Exit Sub

        'メインコントロールが無効化されている場合制御を有効に戻す
        Dim ff As fMdiMain = mMemo.gfrmMdiMain
        ' Reached only when a manual command is pending; the main form and the base group are made
        ' usable again.
        ff.ControlEnabled = True
        Me.grpBase.Enabled = True

    End Sub

#End Region

#Region "mctrlMain_OnTimeOutEvent"

    ''' <summary>
    ''' TimeOut
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnTimeOutEvent() Handles mctrlMain.OnTestTimeOut

        'エラー通知ランプ表示(内部的に点滅)
        Me.ctrlErrStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.NG

    End Sub

#End Region

#Region "mctrlMain_OnSendError"

    ''' <summary>
    ''' 送信エラー
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnSendError() Handles mctrlMain.OnTestSendError

        '送信失敗エラー文よカクロロイ鳴らす
        Me.ctrlSndStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.NG

    End Sub

#End Region

#Region "mctrlMain_OnTestComplete"

    ''' <summary>
    ''' テスト終了
    ''' </summary>
    ''' <param name="strData">レスポンスデータ</param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnTestComplete(ByVal strData As String, ByVal blnFlg As Boolean) Handles mctrlMain.OnTestComplete

        'Convert操作の作業用
        Dim cls As New SystemDef.SystemDefWrap.cSystemDef
        ' Holds the converted version string that is passed to mclsTypeParam for non-04SP types.
        Dim strConVer As String

        '操作可能にする(奏功時エラー時にかかわらずイネーブルとする)
        Me.Enabled = True
        '応答完了なので色を初期化
        Me.ctrlSndStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.OK

        '選択されたIDに応じて操作名を取得
        Select Case Me.mintSndManu
            ' A manual command's reply is shown as received.
            Case M_SND_CMD.CMD_MNU
                'メニュー
                Me.lblRcvData.Text = strData
            ' When blnFlg is False, a read error is shown and the pending state is reset at once.
            ' Otherwise the text between the first "R" and the last "[" is extracted. For
            ' "xxR0B.05[V]", IndexOf("R") is 2 and LastIndexOf("[") is 8, so Substring(3, 5) gives
            ' "0B.05". Both characters must be present, otherwise Substring throws.
            Case M_SND_CMD.CMD_VER
                'Ver
                If Not blnFlg Then
                    '応答NG
                    Select Case (gintOsLanguage)
                        ' The error text follows the OS language.
                        Case SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN
                            Me.lblVer.Text = "Ver.読取失敗"
                        Case Else
                            Me.lblVer.Text = "Ver.Read Error"
                    End Select
                    ' The reset is done here because Exit Sub skips the reset at the end of the
                    ' method.
                    Me.mintSndManu = M_SND_CMD.IDLE
                    Exit Sub

                End If
                '応答OK


                'Ver例          Rヘッダ部 & [ver]値の取得
                '----------------------------------------
                'WA00A.04[VER2.35] -> WA020000A.04[VER2.35]
                'WS00A.03[VER2.35] -> WS020000A.03[VER2.35]
                'WR00A.03[VER2.35] -> WR020000A.03[VER2.35]
                '240.123[VER1.00] -> 0240.123[VER1.00]
                '----------------------------------------

                'Verの戻りMaxでWA020000A.04[VER2.35]
                '['までの部分を間引いて配置する
                Dim cmdverNewData As String = String.Empty
                '04SPと200若干違うので、隔でカットする
                If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then
                    '04SP('までの部分を間引いて配置する)

                    Me.lblVer.Text = strData.Substring(strData.IndexOf("R") + 1, strData.LastIndexOf("[") - strData.IndexOf("R") - 1)

                Else
                    '200('までの部分を間引いて配置する)
                    cmdverNewData = strData.Substring(strData.IndexOf("R") + 1, strData.LastIndexOf("[") - strData.IndexOf("R") - 1)


                    '200の場合、CPUの機種がわかるように表示する

                    Dim strDecimalSeparator As Char
                    ' For non-04SP types the label keeps only the part up to and including the
                    ' decimal separator, followed by "xx".
                    Dim iDecimalSeparator As Integer

                    ' The separator looked for follows the current culture: "," in cultures whose
                    ' decimal separator is a comma, "." otherwise.
                    strDecimalSeparator = "."
                    If (System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = ",") Then
                        strDecimalSeparator = ","
                    End If
                    ' Example with "0B.05" in a "." culture: the index is 2, so Substring(0, 3)
                    ' gives "0B." and the label reads "0B.xx". If the separator is absent, IndexOf
                    ' gives -1, Substring(0, 0) is empty and the label reads just "xx".
                    iDecimalSeparator = cmdverNewData.IndexOf(strDecimalSeparator)

                    'Lblに表示するVersionは小数点の第2位以降
                    '0A.03->0A.xx : A機種なら0A以降を取り出し後半01xxで固定する
                    '0B.05->0B.xx : B機種なら0B以降を取り出し後半01xxで固定する
                    Me.lblVer.Text = cmdverNewData.Substring(0, iDecimalSeparator + 1) + "xx"


                End If
                '補足：A03(04SPの始まり)のVersion: 1.01よりの【世紀機能】追加に伴い、A03にかぎりタイマー認証を変更しなければならないのでソースコードにハードコーディングで指針をいれる
                If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then

                    ' Exact match on the 04SP label text; only this value triggers the warning.
                    If Me.lblVer.Text.Equals("0A.03") Then

                        Dim msg As String
                        Dim title As String
                        If (gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
                            msg = "本バージョンでは、非表示画面を優先画面に設定出来ません"
                            title = "Version情報"
                        Else
                            msg = "A non-displayed screen cannot be set to priority screen under this version."
                            title = "Version information"
                        End If
                        ' The warning is informational only; for 04SP the version is not stored in
                        ' mclsTypeParam.
                        MessageBox.Show(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If

                Else
                    'キャストにより値を変換
                    strConVer = cls.ConvNarrow(cmdverNewData)
                    'VerをTypeParamクラスに設定
                    Me.mclsTypeParam.ValVer = strConVer
                End If

        End Select

        '各送受信状態は初期化する必要が有る。
        Me.mintSndManu = M_SND_CMD.IDLE

    End Sub

#End Region

#Region "ParamReceivedComplete"

    ''' <summary>
    ''' すべてのパラメータ取得完了
    ''' </summary>
    ''' <param name="strData">取得データの配列</param>
    ''' <param name="intBlind">Blind状態の配列</param>
    ''' <param name="intExec">実行可能状態の配列</param>
    ''' <remarks></remarks>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        'Convert操作の作業用
        Dim cls As New SystemDef.SystemDefWrap.cSystemDef
        '作業用カウンタ
        Dim intCnt As Integer

        ' Any exception inside, such as a -1 index from IsSendCommandIndex reaching intBlind, ends
        ' the update silently. The remaining checkboxes then keep their earlier state.
        Try

            '--blindに対応するチェックBoxはリクエストデータ対応でわけるTRUEとFALSEが逆の関係にあり
            '●PV1
            '指定のコマンドを送信した場合のインデックスを特定する
            intCnt = Me.mctrlMain.IsSendCommandIndex("PV1")
            ' Only PV1 checks for a missing index; the later commands index intBlind directly.
            If (intCnt >= 0) Then
                Select Case (gintWorkType)
                    Case SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP
                        ' 04SP coding: 0 checks neither box, 1 the SV blind, 2 the PV blind, and
                        ' any other value clears both. BlindState converts the boxes back with the
                        ' same table.
                        Select Case intBlind(intCnt)
                            Case 0
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = False
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = False
                                Exit Select
                            Case 1
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = True
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = False
                                Exit Select
                            Case 2
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = False
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = True
                                Exit Select
                            Case Else
                                'エラー
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = False
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = False
                                Exit Select
                        End Select

                    Case SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200
                        ' TTM200 uses a different coding: 0 SV, 1 PV, 2 neither. BlindState's
                        ' TTM200 branch is its inverse, so a 0 received here comes back as 0 from
                        ' BlindState.
                        Select Case intBlind(intCnt)
                            Case 0
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = True
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = False
                                Exit Select
                            Case 1
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = False
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = True
                                Exit Select
                            Case 2
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = False
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = False
                                Exit Select
                            Case Else
                                'エラー
                                Me.ctrlBlindSelecter.chkBlindSV_Checked = False
                                Me.ctrlBlindSelecter.chkBlindPV_Checked = False
                                Exit Select
                        End Select

                    ' Other work types clear both boxes.
                    Case Else
                        Me.ctrlBlindSelecter.chkBlindSV_Checked = False
                        Me.ctrlBlindSelecter.chkBlindPV_Checked = False
                        Exit Select

                End Select
            End If

            ' 04SP has only the PV1 blind setting, so processing ends here.
            If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then
                Exit Sub
            End If

            '●TB1
            'データセット
            intCnt = Me.mctrlMain.IsSendCommandIndex("TB1")
            ' Timer checkboxes are the inverse of the received value: 1 clears the box, and any
            ' other value, 0 included, checks it. BlindState turns a checked box back into 0.
            If (intBlind(intCnt) = 1) Then
                '1の時は、chkboxは0
                Me.ctrlBlindSelecter.chkBlindTimer1_Checked = False
            Else
                Me.ctrlBlindSelecter.chkBlindTimer1_Checked = True
            End If

            '●TB2
            'データセット
            intCnt = Me.mctrlMain.IsSendCommandIndex("TB2")
            If (intBlind(intCnt) = 1) Then
                '1の時は、chkboxは0
                Me.ctrlBlindSelecter.chkBlindTimer2_Checked = False
            Else
                Me.ctrlBlindSelecter.chkBlindTimer2_Checked = True
            End If

            '●TB3
            'データセット
            intCnt = Me.mctrlMain.IsSendCommandIndex("TB3")
            If (intBlind(intCnt) = 1) Then
                '1の時は、chkboxは0
                Me.ctrlBlindSelecter.chkBlindTimer3_Checked = False
            Else
                Me.ctrlBlindSelecter.chkBlindTimer3_Checked = True
            End If

            'Verチェック
            If Me.mclsTypeParam.WorkVerType = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper Then


                'データセット
                intCnt = Me.mctrlMain.IsSendCommandIndex("STS")
                ' STS, STM and PRM are read only when the type parameters report Ver3_xxUpper; for
                ' other versions these boxes keep their earlier state.
                If (intBlind(intCnt) = 1) Then
                    '1の時は、chkboxは0
                    Me.ctrlBlindSelecter.chkBlindStepSV_Checked = False
                Else
                    Me.ctrlBlindSelecter.chkBlindStepSV_Checked = True
                End If

                '●STM
                'データセット
                intCnt = Me.mctrlMain.IsSendCommandIndex("STM")
                If (intBlind(intCnt) = 1) Then
                    '1の時は、chkboxは0
                    Me.ctrlBlindSelecter.chkBlindStepTimeMonitor_Checked = False
                Else
                    Me.ctrlBlindSelecter.chkBlindStepTimeMonitor_Checked = True
                End If

                '●PRM
                'データセット
                intCnt = Me.mctrlMain.IsSendCommandIndex("PRM")
                If (intBlind(intCnt) = 1) Then
                    '1の時は、chkboxは0
                    Me.ctrlBlindSelecter.chkBlindPrgStartStop_Checked = False
                Else
                    Me.ctrlBlindSelecter.chkBlindPrgStartStop_Checked = True
                End If

            End If

        Catch ex As Exception


        End Try


    End Sub

#End Region

#Region "mclsTypeParam_OnReadTypeComplete"

    ''' <summary>
    ''' 全データ読込完了
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mclsTypeParam_OnReadTypeComplete() Handles mclsTypeParam.OnReadTypeComplete

        '機種が200の場合
        If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200) Then

            '200シリーズのセレクトオール制御
            SelectAll200(True)

        ElseIf (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then
            '04SP
            SelectAll04SP(True)

        End If

    End Sub

#End Region

#Region "SelectState"

    ''' <summary>
    ''' SelectAllPatのステータス(Default)
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value>0 Deselect</value>
    ''' <returns>Selectの場合1</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get

            'コマンドに対応するインデックスを検索
            Dim i As Integer = Array.IndexOf(Me.mstrCommand, strCmd)

            ' strCmd must be one of mstrCommand's entries; an unknown command gives index -1 and
            ' the array access throws. The result is 1 for a checked selection and 0 otherwise.
            If (Me.mctrlValue(i).IsSelectChecked) Then
                '選択
                Return 1
            Else
                '非選択
                Return 0
            End If
        End Get
    End Property

#End Region

#Region "BlindState"

    ''' <summary>
    ''' Blindのステータス
    ''' </summary>
    ''' <param name="strCmd">コマンドの種類</param>
    ''' <value></value>
    ''' <returns>0</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get

            'コマンドに対応するインデックスを検索
            Dim i As Integer = Array.IndexOf(Me.mstrCommand, strCmd)
            ' -1 is returned for any combination not handled below, for example TB1 on TTM04SP or
            ' a command not in mstrCommand.
            Dim intRet As Integer = -1

            Select Case (gintWorkType)
                Case SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP

                    'PV1に対して実行
                    If i = IDX_PV1 Then
                        ' Inverse of the 04SP table in ParamReceivedComplete; both boxes checked
                        ' is treated like none and gives 0.
                        If (Me.ctrlBlindSelecter.chkBlindSV_Checked = False) AndAlso (Me.ctrlBlindSelecter.chkBlindPV_Checked = False) Then
                            intRet = 0
                        ElseIf (Me.ctrlBlindSelecter.chkBlindSV_Checked = True) AndAlso (Me.ctrlBlindSelecter.chkBlindPV_Checked = False) Then
                            intRet = 1
                        ElseIf (Me.ctrlBlindSelecter.chkBlindSV_Checked = False) AndAlso (Me.ctrlBlindSelecter.chkBlindPV_Checked = True) Then
                            intRet = 2
                        Else
                            intRet = 0
                        End If
                    End If

                Case SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200

                    'SV、PVはIndex0でしか非表示ONOFF切替、それ以降はTag単位でしかONOFF切替が無いため
                    '場合わけを行う
                    Select Case i

                        Case IDX_PV1
                            ' TTM200 coding: none gives 2, SV only 0, PV only 1, both 2. It
                            ' reverses the table in ParamReceivedComplete.
                            If (Me.ctrlBlindSelecter.chkBlindSV_Checked = False) AndAlso (Me.ctrlBlindSelecter.chkBlindPV_Checked = False) Then
                                intRet = 2
                            ElseIf (Me.ctrlBlindSelecter.chkBlindSV_Checked = True) AndAlso (Me.ctrlBlindSelecter.chkBlindPV_Checked = False) Then
                                intRet = 0
                            ElseIf (Me.ctrlBlindSelecter.chkBlindSV_Checked = False) AndAlso (Me.ctrlBlindSelecter.chkBlindPV_Checked = True) Then
                                intRet = 1
                            Else
                                intRet = 2
                            End If
                            Exit Select
                        Case IDX_TB1
                            ' Timer, step and program blinds report 0 when checked and 1 when
                            ' cleared, matching ParamReceivedComplete, where 1 clears the box.
                            If Me.ctrlBlindSelecter.chkBlindTimer1_Checked Then
                                intRet = 0
                            Else
                                intRet = 1
                            End If
                            Exit Select

                        Case IDX_TB2
                            If Me.ctrlBlindSelecter.chkBlindTimer2_Checked Then
                                intRet = 0
                            Else
                                intRet = 1
                            End If
                            Exit Select

                        Case IDX_TB3
                            If Me.ctrlBlindSelecter.chkBlindTimer3_Checked Then
                                intRet = 0
                            Else
                                intRet = 1
                            End If
                            Exit Select

                        Case IDX_STS
                            If Me.ctrlBlindSelecter.chkBlindStepSV_Checked Then
                                intRet = 0
                            Else
                                intRet = 1
                            End If
                            Exit Select

                        Case IDX_STM
                            If Me.ctrlBlindSelecter.chkBlindStepTimeMonitor_Checked Then
                                intRet = 0
                            Else
                                intRet = 1
                            End If
                            Exit Select

                        Case IDX_PRM
                            If Me.ctrlBlindSelecter.chkBlindPrgStartStop_Checked Then
                                intRet = 0
                            Else
                                intRet = 1
                            End If
                            Exit Select

                    End Select

            End Select
            ' Returned as-is, including -1 for unhandled cases.
            Return intRet

        End Get
    End Property

#End Region


#Region "KeyLoc状態制御"

#Region "KeyLocState"

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property KeyLocState() As Integer
        Get
            Dim intRet As Integer
            ' Checked maps to 1, unchecked to 0.
            If (chkKeyLoc.Checked) Then
                intRet = 1
            Else
                intRet = 0
            End If
            Return intRet
        End Get
        Set(ByVal value As Integer)

            ' Only 1 checks the box; 0, 2 or any other value clears it. Changing Checked raises
            ' chkKeyLoc_CheckedChanged, which passes the state on to the main form.
            If (value = 1) Then
                Me.chkKeyLoc.Checked = True
            Else
                Me.chkKeyLoc.Checked = False
            End If

        End Set
    End Property

    ''' <summary>Mainの値を参照</summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region

#Region "grpBase_EnabledChanged"

    ''' <summary>
    ''' grpBase Enableプロパティが変化した場合発生(他の制御でfalseにされている)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grpBase_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpBase.EnabledChanged

        '参照に戻す
        Dim grpSender As GroupBox
        ' The sender is the group itself.
        grpSender = CType(sender, GroupBox)

        ' When the group is enabled again, Apply is restored from mblnApply, so an edit made
        ' before the group was disabled can still be applied. Disabling changes nothing here.
        If (grpSender.Enabled) Then
            'Enable=Trueの場合
            Me.btnApply.Enabled = Me.mblnApply
        Else
            'このタイミング以外で輪郭処理が走っている場合Enable変更を抑制
        End If

    End Sub

#End Region

#Region "ExecCancel"

    ''' <summary>
    ''' Cancel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ExecCancel()

        ' Only a pending manual or version command is cancelled.
        Select Case Me.mintSndManu
            Case M_SND_CMD.CMD_MNU, M_SND_CMD.CMD_VER

                '呼び出しが入った場合、手動送信中ならチャンセル

                Me.mctrlMain.ExecCancel()

                'mainコントロールが無効化されている場合制御を有効に戻す
                Dim ff As fMdiMain = mMemo.gfrmMdiMain
                ' The main form's controls and the base group are restored after the main control
                ' cancels.
                ff.ControlEnabled = True
                Me.grpBase.Enabled = True

            ' There is nothing to cancel when idle.
            Case Else
                '手動送信でないならば何もしない

        End Select

    End Sub

#End Region

#End Region

#Region "SetCommSettings"

    ''' <summary>
    ''' 通信設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetCommSettings() As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS
        Set(ByVal Value As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS)

            ' Port, retry count and timeout stay as the main control holds them; only the line
            ' parameters and the address are taken from Value.
            Dim rs As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS

            '値をセット(Mainの設定と衝突しない物のみ)
            Me.mctrlMain.CtrlEnabled = False
            rs = Me.mctrlMain.ComSettings
            rs.intBaudrate = Value.intBaudrate
            rs.intDataLen = Value.intDataLen
            rs.strParity = Value.strParity
            rs.intStopBit = Value.intStopBit
            rs.intBcc = Value.intBcc
            rs.intAddr = Value.intAddr

            ' These assignments can raise the change handlers and enable Apply, and nothing resets
            ' Apply here.
            Me.cboBaudrate.Text = rs.intBaudrate
            Me.cboDataLen.Text = rs.intDataLen
            Me.cboParity.Text = rs.strParity
            Me.cboStopBit.Text = rs.intStopBit
            Me.cboBcc.SelectedIndex = rs.intBcc
            ' An out-of-range address shows the range message and falls back to
            ' nudAddress.Minimum.
            Me.nudAddress.Value = SetNumricUpDownValue(Me.nudAddress, CInt(rs.intAddr))

            '適用処理を実行
            Me.mctrlMain.ComSettings = rs

        End Set
    End Property

#End Region


#Region "グループ設定"

#Region "All_Select、Cancelの制御変更"

#Region "chkKeyLoc_CheckedChanged"

    ''' <summary>
    ''' KeyLockStatus状態変更時に発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkKeyLoc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKeyLoc.CheckedChanged

        '作業用変数(Blind選択制御用)
        Dim blnBlindKeyLockEnabled As Boolean

        ' The caption names the opposite state: "OFF" while checked, "ON" while cleared.
        Dim chk As CheckBox = CType(sender, CheckBox)

        'チェックボックスの値に応じてBlind制御を変更
        If (chk.Checked = True) Then

            'キーロック有効時の動作
            chk.Text = "OFF"
            'Blind選択制御を無効化
            blnBlindKeyLockEnabled = False

            '全選択、全解除ボタンを無効化
            btnAllSelect.Enabled = False
            ' While key lock is on, the select-all and cancel-all buttons are unusable and the
            ' main form's KeyLoc is 1.
            btnAllCancel.Enabled = False

            'Main制御にキーロック有効通知
            Me.mfrmMdiMain.KeyLoc = 1

        Else
            'キーロック無効時の動作　キーロックONのラベル設定
            chk.Text = "ON"
            'Blind選択制御を有効化
            blnBlindKeyLockEnabled = True
            '全選択、全解除ボタンを有効化
            btnAllSelect.Enabled = True
            ' Releasing key lock restores both buttons and sets KeyLoc to 0.
            btnAllCancel.Enabled = True

            'Main制御にキーロック解除を通知
            Me.mfrmMdiMain.KeyLoc = 0
        End If

        'Blindfキーロック状態変更のイベントを呼び出し
        Me.ctrlBlindSelecter.KeyLockEnabled = blnBlindKeyLockEnabled

    End Sub

#End Region

#Region "全選択、全解除 : チェックBoxの値を全選択、全解除制御"

#Region "ctrlBlindSelecter_OnAllBlind_Click"

    ''' <summary>
    ''' 全Blind選択時発声
    ''' </summary>
    ''' <param name="blnClickFlg"></param>
    ''' <remarks></remarks>
    Private Sub ctrlBlindSelecter_OnAllBlind_Click(ByVal blnClickFlg As Boolean) Handles ctrlBlindSelecter.OnAllBlind_Click
        '全選択、全解除制御

        If gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            '200シリーズを全Blind表示状態に制御
            BlindAll200(blnClickFlg)

        ElseIf gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            '04SPを全Blind表示状態に制御
            BlindAll04SP(blnClickFlg)

        End If

    End Sub

#End Region

#Region "btnAllSelectOrCancel_Click"

    ''' <summary>
    ''' 全選択/全解除ボタン制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAllSelectOrCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllSelect.Click, btnAllCancel.Click
        '作業用:この振る舞いによってボタン振る舞いは逆転
        Dim blnClickFlg As Boolean
        ' The default of False means an unrecognized sender acts as cancel.
        blnClickFlg = False

        'ボタンの名称からSELECT/CANCELを判断
        Dim btn As Button = CType(sender, Button)
        '全選択
        Select Case btn.Name
            ' Both buttons share this handler and are told apart by Name: select-all passes True
            ' and cancel-all passes False to the routine for the current work type.
            Case btnAllSelect.Name
                blnClickFlg = True
            Case btnAllCancel.Name
                blnClickFlg = False
            ' For any other sender, blnClickFlg stays False.
            Case Else
                'デフォルトはfalse
        End Select

        '全選択時、全選択対象フォームの全てのグループに対して全選択状態とする
        If gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            '200シリーズを全選択状態に制御
            SelectAll200(blnClickFlg)

        ElseIf gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            '04SPを全選択状態に制御
            SelectAll04SP(blnClickFlg)

        End If


    End Sub

#End Region

#End Region

#Region "mclsTypeParam_OnValChanged_Ver"

    ''' <summary>
    ''' Verの変更をBlind制御に判断させなければならないかActionすることに出来る仕組みが無い
    ''' </summary>
    ''' <param name="intVer"></param>
    ''' <remarks></remarks>
    Private Sub mclsTypeParam_OnValChanged_Ver(ByVal intVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER) Handles mclsTypeParam.OnValChanged_Ver

        ' The blind selector's version setting follows the type parameters, replacing the
        ' Ver3_xxUpper default set in InitControl.
        Me.ctrlBlindSelecter.WorkVerSetting = intVer

    End Sub

#End Region

#Region "chkUseLDW_CheckedChanged"

    ''' <summary>
    ''' The LDW choice goes to the main control immediately, without waiting for Apply.
    ''' </summary>
    Private Sub chkUseLDW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseLDW.CheckedChanged
        Me.mctrlMain.UseLDW = Me.chkUseLDW.Checked
    End Sub

#End Region

#Region "mctrlMain_OnComSettingsChanged"

    ''' <summary>
    ''' 通信設定が変更された時発生するイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnComSettingsChanged() Handles mctrlMain.OnComSettingsChanged

        'Mainからの通信設定を取得
        Dim cs As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS = Me.mctrlMain.ComSettings

        'Port以外を同期
        'ボーレート
        Me.cboBaudrate.Text = cs.intBaudrate
        'データ長
        Me.cboDataLen.Text = cs.intDataLen
        'パリティ
        Me.cboParity.Text = cs.strParity
        'ストップビット
        Me.cboStopBit.Text = cs.intStopBit
        'Bcc
        Me.cboBcc.SelectedIndex = cs.intBcc

        'アドレス
        Me.nudAddress.Value = SetNumricUpDownValue(Me.nudAddress, CInt(cs.intAddr))

        ' Port, retry count, timeout and monitoring interval are not synchronized here. The
        ' control updates above can raise the change handlers and enable Apply, but the values
        ' already come from the main control, so nothing is pending and Apply is disabled.
        If (Me.btnApply.Enabled) Then
            Me.btnApply.Enabled = False
        End If
        ' mblnApply is cleared even when Apply was already disabled, so enabling grpBase later
        ' keeps Apply disabled.
        Me.mblnApply = False

    End Sub

#End Region

#End Region

#End Region

#End Region

End Class
