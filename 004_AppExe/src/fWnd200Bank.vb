' Shows up to 16 command slots and edits each slot's command value for 8 banks, then supplies the
' command names and values for bank sends and applies values read back from the banks. Each slot
' stores an index into the combined command list of the SEt01 to SEt17 child forms, and
' GetBankParam copies that command's caption, limits, value and combo items from its form into the
' slot's per-bank entries. Checking a slot's toggle button makes DisplayBankParam show a numeric
' editor or up to four combos per bank, and their handlers write edits back into the selected
' slot. BankCmd and BankData encode the slots, or pending SEt20 selections, into padded
' 5-character fields, and mctrlMain_OnGetBankComplete decodes read values with the same layout.
' SetComboBox, SetNUDLimit and the SLH, SLL, DP and INP1 events keep dependent lists, limits and
' value scales in step, and the bank error handlers colour the slot buttons.
Imports SystemDef
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef

''' <summary>
''' Slot state lives in mBankParam (16 entries, each with 8 per-bank COMBO_INFO columns) and
''' failed-read records live in mBankError. Display and edit handlers act on the slot in
''' mintSelectIndex, while GetBankParam loads the bank column chosen by mintBankNumber from the
''' source forms.
''' </summary>
Public Class fWnd200Bank

#Region "定数"
    ''' <summary>
    ''' Slot indexes 0 to 15. IDX_PRM16 is the inclusive upper bound of every ReDim and slot loop,
    ''' so each per-slot array holds 16 entries. InitControl also uses IDX_PRM11 (10) as the left X
    ''' coordinate of the slot buttons.
    ''' </summary>
    Const IDX_PRM01 As Integer = 0
    Const IDX_PRM02 As Integer = 1
    Const IDX_PRM03 As Integer = 2
    Const IDX_PRM04 As Integer = 3
    Const IDX_PRM05 As Integer = 4
    Const IDX_PRM06 As Integer = 5
    Const IDX_PRM07 As Integer = 6
    Const IDX_PRM08 As Integer = 7
    Const IDX_PRM09 As Integer = 8
    Const IDX_PRM10 As Integer = 9
    Const IDX_PRM11 As Integer = 10
    Const IDX_PRM12 As Integer = 11
    Const IDX_PRM13 As Integer = 12
    Const IDX_PRM14 As Integer = 13
    Const IDX_PRM15 As Integer = 14
    Const IDX_PRM16 As Integer = 15

    ''' <summary>
    ''' Bank row indexes 0 to 7. IDX_BNK08 sizes the 8 per-bank title, editor and position arrays,
    ''' matching the literal 0 To 7 loops used for per-bank data elsewhere.
    ''' </summary>
    Const IDX_BNK01 As Integer = 0
    Const IDX_BNK02 As Integer = 1
    Const IDX_BNK03 As Integer = 2
    Const IDX_BNK04 As Integer = 3
    Const IDX_BNK05 As Integer = 4
    Const IDX_BNK06 As Integer = 5
    Const IDX_BNK07 As Integer = 6
    Const IDX_BNK08 As Integer = 7

    ''' <summary>
    ''' Caption and command of a slot with no command. GetOneLimitParams returns fixed limits
    ''' (±99999, step 1, no decimals) for it instead of searching the forms.
    ''' </summary>
    Const STR_OFF As String = "oFF"

    ''' <summary>
    ''' Start of each source form's entries in the combined command list. GetBankParam picks the
    ''' highest offset not above a slot's index and reads entry index − offset from that form. For
    ''' example, index 90 lies in SEt05 (84 to 96), so entry 6 of gfrmMdiChild(6) is used. SEt17 has
    ''' no upper bound.
    ''' </summary>
    Public Enum FORM_OFFSET
        SEt01 = 1
        SEt02 = 14
        SEt03 = 21
        SEt04 = 27
        SEt05 = 84
        SEt06 = 97
        SEt07 = 110
        SEt08 = 120
        SEt09 = 130
        SEt10 = 140
        SEt11 = 150
        SEt12 = 160
        SEt13 = 164
        SEt14 = 166
        SEt15 = 172
        SEt16 = 178
        SEt17 = 184
    End Enum
#End Region

#Region "パブリック変数"
    ''' <summary>
    ''' Each event carries one value per bank (8 entries). BankParam raises an event with Nothing
    ''' when no slot holds the matching command, so handlers must accept Nothing.
    ''' </summary>
    Public Event OnValSLHChanged(ByVal decValSLH() As Decimal)
    Public Event OnValSLLChanged(ByVal decValSLL() As Decimal)
    Public Event OnValDPChanged(ByVal intValDP() As Integer)
    Public Event OnValINP1Changed(ByVal intValINP1() As Integer)
#End Region

#Region "非公開メンバ変数"
    ''' <summary>
    ''' Set by InitDisplay. While True, GetBankParam presets the CNT selection of the copied banks
    ''' (index 2 for bank 1, index 1 for the rest) instead of copying the loaded bank's selection.
    ''' </summary>
    Private blnIntializeFlag As Boolean

    ''' <summary>
    ''' One command slot. intIDX is its index in the combined command list, and 0 or below means
    ''' Off. cboInfo, intDecimalPlaces and SendStatus hold one entry per bank. strCmd is non-empty
    ''' once an error has been recorded for the slot.
    ''' </summary>
    Private Structure BankParamType
        Dim intIDX As Integer
        Dim cboInfo() As COMBO_INFO
        Dim intDecimalPlaces() As Integer
        Dim strCmd As String
        Dim SendStatus() As SEND_STATUS
    End Structure
    ''' <summary>
    ''' A failed read for one command: strCmd identifies the command and SendStatus marks which of
    ''' the 8 banks failed. Entries with an empty strCmd are free.
    ''' </summary>
    Private Structure BankErrorType
        Dim strCmd As String
        Dim SendStatus() As SEND_STATUS
    End Structure
    ''' <summary>
    ''' Filled by mctrlMain_OnGetBankError in first-free order and copied onto matching slots by
    ''' AnalysizeGetBankError. ControlEnabled clears it when the form is disabled.
    ''' </summary>
    Dim mBankError() As BankErrorType
    ''' <summary>
    ''' Bank row titles indexed by (gintOsLanguage, bank). The first row holds the Japanese titles
    ''' and the second the English ones.
    ''' </summary>
    Dim mstrTitle(,) As String
    ''' <summary>
    ''' One toggle-style button per slot. Its TabIndex equals the slot index, which
    ''' mrdoSelect_CheckedChanged uses to find the slot.
    ''' </summary>
    Dim mrdoSelect() As RadioButton
    ''' <summary>
    ''' Current settings of the 16 slots. InitControl resets each one to Off, and GetBankParam fills
    ''' it from the source forms.
    ''' </summary>
    Dim mBankParam() As BankParamType
    ''' <summary>
    ''' Slot currently shown in the editors. It stays −1 until a button is first checked, and the
    ''' value and combo handlers ignore changes while it is −1.
    ''' </summary>
    Dim mintSelectIndex As Integer
    ''' <summary>
    ''' Bank column whose values GetBankParam loads from the source forms. DisplayBankParam disables
    ''' that bank's editors, and InitDisplay resets it to 0.
    ''' </summary>
    Dim mintBankNumber As Integer
    ''' <summary>
    ''' Designer labels lblTitle01 to lblTitle08, one per bank row.
    ''' </summary>
    Dim mlblTitle() As Label
    ''' <summary>
    ''' Per-bank numeric editors. TabIndex equals the bank index, which mnudValue_ValueChanged uses
    ''' to pick the cboInfo entry to update.
    ''' </summary>
    Dim mnudValue() As NotWheelNumericUpDown
    ''' <summary>
    ''' Per-bank first to fourth combos. As with the numeric editors, each TabIndex equals the bank
    ''' index and selects which cboInfo entry the handler updates.
    ''' </summary>
    Dim mcboValue1() As NotWheelComboBox
    Dim mcboValue2() As NotWheelComboBox
    Dim mcboValue3() As NotWheelComboBox
    Dim mcboValue4() As NotWheelComboBox
    ''' <summary>
    ''' Home location of each bank row, recorded in InitControl. DisplayBankParam moves every editor
    ''' back here before laying out the selected slot.
    ''' </summary>
    Dim mInitPoint() As Point
    Dim mInitSize As Size
    ''' <summary>
    ''' Source of the bank read/write completion and error events. The handlers below only run after
    ''' CtrlMain has assigned it.
    ''' </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl
    ''' <summary>
    ''' Current limit and control state. SetNUDLimit does nothing while it is Nothing, but
    ''' SetComboBox, SLHChanged, SLLChanged and mctrlMain_OnGetBankComplete read it without a check.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' True means editing is allowed and False means locked. It starts True, as the key lock
    ''' starts off, and follows each key-lock event.
    ''' </summary>
    Private mblnKeyLock As Boolean = True
#End Region

#Region "コントロール配置メソッド"
    ''' <summary>
    ''' Allocates the 16 slot and 8 bank arrays and the row titles, then builds the controls.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ReDim mBankParam(IDX_PRM16)
        ' mBankError is sized like mBankParam, so up to 16 distinct failed commands can be
        ' recorded.
        ReDim mBankError(IDX_PRM16)
        ReDim mrdoSelect(IDX_PRM16)
        ' Per-bank arrays use IDX_BNK08 (7) as their upper bound, giving one element per bank row.
        ReDim mlblTitle(IDX_BNK08)
        ReDim mnudValue(IDX_BNK08)
        ReDim mcboValue1(IDX_BNK08)
        ReDim mcboValue2(IDX_BNK08)
        ReDim mcboValue3(IDX_BNK08)
        ReDim mcboValue4(IDX_BNK08)
        ReDim mInitPoint(IDX_BNK08)
        ' タイトル（日本語、英語）
        mstrTitle = New String(,) {{"ﾊﾞﾝｸ0", "ﾊﾞﾝｸ1", "ﾊﾞﾝｸ2", "ﾊﾞﾝｸ3", "ﾊﾞﾝｸ4", "ﾊﾞﾝｸ5", "ﾊﾞﾝｸ6", "ﾊﾞﾝｸ7"}, _
                                   {"Bank 0", "Bank 1", "Bank 2", "Bank 3", "Bank 4", "Bank 5", "Bank 6", "Bank 7"}}
        ' Size of every value editor. Rows sit 1.5 heights apart, so 24 keeps the 36-pixel pitch of
        ' the designer's titles.
        mInitSize = New Size(200, 24)
        ' InitControl must run after the arrays above are sized, because it fills them and resets
        ' every slot to Off.
        InitControl()
    End Sub

    ''' <summary>
    ''' Resets one slot to Off. The index becomes 0 and the error command becomes empty. Each of the
    ''' 8 banks gets an oFF caption and command, value 0, all four combo selections 0 and IDLE send
    ''' status. Used for the 16 slots at start-up and for working structures before GetBankParam
    ''' fills them.
    ''' </summary>
    Private Sub InitBankParam(ByRef BankParamData As BankParamType)

        Dim i As Integer        ' for文制御用

        BankParamData.intIDX = 0
        ReDim BankParamData.cboInfo(7)
        ReDim BankParamData.intDecimalPlaces(7)
        ReDim BankParamData.SendStatus(7)
        BankParamData.strCmd = String.Empty
        For i = 0 To 7
            BankParamData.cboInfo(i) = New COMBO_INFO
            BankParamData.cboInfo(i).intSelectedIndex = New Integer() {0, 0, 0, 0}
            BankParamData.cboInfo(i).strCaption = STR_OFF
            BankParamData.cboInfo(i).strCommand = STR_OFF
            BankParamData.cboInfo(i).decNUDValue = 0
            BankParamData.cboInfo(i).intSelectedIndex(0) = 0
            BankParamData.cboInfo(i).intSelectedIndex(1) = 0
            BankParamData.cboInfo(i).intSelectedIndex(2) = 0
            BankParamData.cboInfo(i).intSelectedIndex(3) = 0
            BankParamData.SendStatus(i) = SEND_STATUS.IDLE
        Next i

    End Sub

    ''' <summary>
    ''' Builds the 16 slot buttons in grpRdo and, for each of the 8 bank rows, one numeric editor
    ''' and four combos in pnlControl. All editors stay hidden until DisplayBankParam shows the ones
    ''' the selected slot needs. Also resets every slot and error record and subscribes to the main
    ''' window's key-lock event.
    ''' </summary>
    Private Sub InitControl()

        Dim cDef As New cSystemDef      ' システム定数アクセス用
        Dim frmMain As fMdiMain         ' メイン画面
        Dim i, z As Integer             ' for文制御用（上位、下位）
        Dim point As Point              ' コントロール配置用
        Dim radioSize As New Size(60, 24) ' デフォルトサイズ

        ' 数値初期化　↓
        point = New Point(IDX_PRM11, -10)
        ' With no slot selected, the edit handlers do nothing until a slot button is checked.
        mintSelectIndex = -1
        ' 数値初期化　↑

        For i = 0 To IDX_PRM16
            '-----------------------------------------------------
            '        ラジオボタン生成
            '-----------------------------------------------------
            ' ラジオボタン　コントロール配置
            point.Y = point.Y + radioSize.Height
            mrdoSelect(i) = New RadioButton
            grpRdo.Controls.Add(mrdoSelect(i))
            mrdoSelect(i).Size = radioSize
            mrdoSelect(i).Location = point
            ' Button appearance turns each radio into a toggle button. Sharing grpRdo keeps only
            ' one slot checked at a time.
            mrdoSelect(i).Appearance = Appearance.Button
            mrdoSelect(i).TextAlign = ContentAlignment.MiddleCenter
            mrdoSelect(i).Name = "rdoSelect" & Format(i, "00")
            mrdoSelect(i).Text = STR_OFF
            ' mrdoSelect_CheckedChanged relies on TabIndex being the slot index.
            mrdoSelect(i).TabIndex = i
            AddHandler mrdoSelect(i).CheckedChanged, AddressOf mrdoSelect_CheckedChanged
            ' Every slot starts Off and with no recorded error.
            InitBankParam(mBankParam(i))
            mBankError(i).strCmd = String.Empty
            ReDim mBankError(i).SendStatus(7)
            For z = 0 To 7
                mBankError(i).SendStatus(z) = SEND_STATUS.IDLE
            Next
        Next

        lblErrMsg.Text = String.Empty

        mlblTitle(0) = lblTitle01
        mlblTitle(1) = lblTitle02
        mlblTitle(2) = lblTitle03
        mlblTitle(3) = lblTitle04
        mlblTitle(4) = lblTitle05
        mlblTitle(5) = lblTitle06
        mlblTitle(6) = lblTitle07
        mlblTitle(7) = lblTitle08

        For i = 0 To 7
            ' Titles stay hidden until a non-Off slot is displayed.
            mlblTitle(i).Text = mstrTitle(gintOsLanguage, i)
            mlblTitle(i).Visible = False
        Next

        '-----------------------------------------------------
        'Value(数値、コンボボックス)コントロール生成
        '-----------------------------------------------------
        point = mlblTitle(0).Location       '最初のタイトル座標取得
        point = New Point(point.X, mlblTitle(0).Location.Y)
        ' Editors start 1.5 title widths to the right of the first title's left edge. The Double
        ' result is converted back to Integer.
        point.X = point.X + mlblTitle(0).Width * 1.5

        ' Value数値入力コントロール生成・配置
        For i = 0 To 7
            mnudValue(i) = New NotWheelNumericUpDown       '  NUDValue生成
            pnlControl.Controls.Add(mnudValue(i))           '  コントロール追加
            mnudValue(i).Size = mInitSize                  '  サイズ変更
            mnudValue(i).Location = point               '  コントロール座標移動
            mnudValue(i).Name = "nudValue" + Format(i, "00")
            mnudValue(i).Visible = False
            ' TabIndex equals the bank index, which mnudValue_ValueChanged uses to choose
            ' cboInfo(bank).
            mnudValue(i).TabIndex = i

            AddHandler mnudValue(i).ValueChanged, AddressOf mnudValue_ValueChanged

            ' Value数値第一コンボコントロール生成・配置
            mcboValue1(i) = New NotWheelComboBox       '  cboValue1生成
            pnlControl.Controls.Add(mcboValue1(i))           '  コントロール追加
            mcboValue1(i).Size = mInitSize               '  サイズ変更
            mcboValue1(i).Location = point               '  コントロール座標移動
            ' z still holds 8 from the earlier loop, so the name is cboValue followed by the bank
            ' number and 8.
            mcboValue1(i).Name = "cboValue" + i.ToString + z.ToString
            mcboValue1(i).Visible = False
            mcboValue1(i).TabIndex = i
            mcboValue1(i).DropDownStyle = ComboBoxStyle.DropDownList

            AddHandler mcboValue1(i).SelectedValueChanged, AddressOf mcboValue1_SelectedValueChanged
            ' 配置Point
            mlblTitle(i).Top = mcboValue1(i).Top
            ' The row's home position. DisplayBankParam restores every editor of this row to it.
            mInitPoint(i) = point
            point.Y = point.Y + mInitSize.Height * 1.5
        Next

        ' The second to fourth combos are created at the point reached after eight rows, below the
        ' last row. They are hidden, and DisplayBankParam moves them to mInitPoint before showing
        ' any of them.
        For i = 0 To 7
            ' Value数値第二コンボコントロール生成・配置
            mcboValue2(i) = New NotWheelComboBox       '  cboValue2生成
            pnlControl.Controls.Add(mcboValue2(i))           '  コントロール追加
            mcboValue2(i).Size = mInitSize               '  サイズ変更
            mcboValue2(i).Location = point               '  コントロール座標移動
            mcboValue2(i).Name = "cboValue" + i.ToString + z.ToString
            mcboValue2(i).Visible = False
            mcboValue2(i).TabIndex = i
            mcboValue2(i).DropDownStyle = ComboBoxStyle.DropDownList

            AddHandler mcboValue2(i).SelectedValueChanged, AddressOf mcboValue2_SelectedValueChanged

            ' Value数値第三コンボコントロール生成・配置
            mcboValue3(i) = New NotWheelComboBox       '  cboValue3生成
            pnlControl.Controls.Add(mcboValue3(i))           '  コントロール追加
            mcboValue3(i).Size = mInitSize               '  サイズ変更
            mcboValue3(i).Location = point               '  コントロール座標移動
            mcboValue3(i).Name = "cboValue" + i.ToString + z.ToString
            mcboValue3(i).Visible = False
            mcboValue3(i).TabIndex = i
            mcboValue3(i).DropDownStyle = ComboBoxStyle.DropDownList

            AddHandler mcboValue3(i).SelectedValueChanged, AddressOf mcboValue3_SelectedValueChanged

            ' Value数値第四コンボコントロール生成・配置
            mcboValue4(i) = New NotWheelComboBox       '  cboValue4生成
            pnlControl.Controls.Add(mcboValue4(i))           '  コントロール追加
            mcboValue4(i).Size = mInitSize               '  サイズ変更
            mcboValue4(i).Location = point               '  コントロール座標移動
            mcboValue4(i).Name = "cboValue" + i.ToString + z.ToString
            mcboValue4(i).Visible = False
            mcboValue4(i).TabIndex = i
            mcboValue4(i).DropDownStyle = ComboBoxStyle.DropDownList

            AddHandler mcboValue4(i).SelectedValueChanged, AddressOf mcboValue4_SelectedValueChanged

        Next

        'キーロック処理部
        frmMain = TryCast(gfrmMdiMain, fMdiMain)
        ' Only a main window of type fMdiMain provides key-lock notices. Otherwise mblnKeyLock
        ' keeps its initial True and the panel stays editable.
        If frmMain IsNot Nothing Then AddHandler frmMain.OnKeyLocStatusChanged, AddressOf fMdiMain_OnKeyLocStatusChanged

    End Sub

#End Region

#Region "非公開メソッド"

    ''' <summary>画面全体の表示状態を初期化します。</summary>
    Public Sub InitDisplay(ByVal blnInitFlag As Boolean)
        ' GetBankParam reads this flag when copying CNT. Unchecking uchkBankRW also turns off bank
        ' read/write on mctrlMain through its CheckedChanged handler, and the loaded bank column
        ' returns to 0.
        blnIntializeFlag = blnInitFlag
        uchkBankRW.Checked = False
        mintBankNumber = 0
    End Sub

    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            ' Assigning the WithEvents field connects the bank completion and error handlers of
            ' this form to the new control.
            mctrlMain = value
        End Set
    End Property

    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            ' Must be set before SetComboBox, SLHChanged, SLLChanged or a bank read run, because
            ' they use it without a check.
            mclsLimitParam = value
        End Set
    End Property

    '**************************************************************************************************
    '    説明： EditIfControlが使用されるCommandの値を変更した時に、実行する関数
    '    戻り値: なし
    '**************************************************************************************************
    Public Overloads Sub SetEditIfNumericValue(ByVal ctrlEditIf As uEditIfControl)

        ' Reloads the slot whose caption matches the control's caption from its source form, and
        ' redraws it when it is shown. No change events are raised.
        EditIfNumericValueChanged(ctrlEditIf)

    End Sub

    '**************************************************************************************************
    '    説明： EditIfControlのリミットを変更した時に、実行する関数
    '    戻り値: なし
    '**************************************************************************************************
    Public Overloads Sub SetEditIfNumericLimit(ByVal ctrlEditIf As uEditIfControl)

        ' Reloads the matching slot, raises its change event, then reapplies numeric limits and
        ' redraws the shown slot.
        EditIfNumericValueLimitChanged(ctrlEditIf)

    End Sub

    '**************************************************************************************************
    '    説明： EditIf_Comboの選択状態を変更した時に、実行する関数
    '    戻り値: なし
    '**************************************************************************************************
    Public Overloads Sub SetEditIfComboIndex(ByVal ctrlEditIf As uEditIfControl, ByVal intComboNo As Integer, ByVal intSelectedIndex As Integer)

        ' intComboNo and intSelectedIndex are not used. The matching slot is reloaded from its
        ' source form instead.
        EditIfComboSelectedIndexChanged(ctrlEditIf)

    End Sub

    ''' <summary>コントロールのロックをセットするプロパティーです。</summary>
    ''' <value>ロックフラグ</value>
    ''' <remarks>プロパティ名は「ControlEnabled」を使用してください。</remarks>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' Disabling the form disables both the value panel and the slot group. When enabling,
            ' the key lock below may disable the panel again.
            pnlControl.Enabled = value
            grpBase.Enabled = value
            If Not value Then

                Dim BnkNo As Integer

                ' Disabling discards every recorded error: the message, the error commands and the
                ' per-bank send states of all 16 slots and error records.
                lblErrMsg.Text = String.Empty

                For BnkNo = 0 To IDX_PRM16
                    Dim j As Integer
                    mBankParam(BnkNo).strCmd = String.Empty
                    mBankError(BnkNo).strCmd = String.Empty
                    For j = 0 To 7
                        mBankParam(BnkNo).SendStatus(j) = SEND_STATUS.IDLE
                        mBankError(BnkNo).SendStatus(j) = SEND_STATUS.IDLE
                    Next j

                    ' 選択されたバンクは背景色を変更する。
                    If mrdoSelect(BnkNo).Checked Then
                        ' The checked slot keeps the light-blue selection colour. The others
                        ' return to the default look, which also removes red or lime error
                        ' colours.
                        mrdoSelect(BnkNo).BackColor = Color.FromArgb(192, 192, 255)
                    Else
                        mrdoSelect(BnkNo).BackColor = SystemColors.Control
                        mrdoSelect(BnkNo).UseVisualStyleBackColor = True
                    End If
                Next BnkNo
            End If

            'フォーム全体がロックされた後に、キーロックがロックされていたらロックする
            If (pnlControl.Enabled = True) Then
                If (pnlControl.Enabled <> mblnKeyLock) Then
                    pnlControl.Enabled = mblnKeyLock
                End If
            End If

        End Set
    End Property

    ''' <summary>バンク（アンプ）番号</summary>
    ''' <value>バンク（アンプ）番号</value>
    ''' <remarks>バンク（アンプ）番号</remarks>
    Public Property BankNumber() As Integer
        Get
            ' Bank column loaded from the source forms by GetBankParam and locked in
            ' DisplayBankParam. Changing it affects only later loads and redraws.
            BankNumber = mintBankNumber
        End Get
        Set(ByVal value As Integer)
            mintBankNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Takes the combined-list index chosen for each slot and ignores entries beyond 16. Slots
    ''' whose index changed are reloaded and raise their change event. Afterwards, each of INP1,
    ''' SLH, SLL and DP1 that no slot holds is announced with Nothing. Finally the combo lists,
    ''' numeric limits and display are refreshed.
    ''' </summary>
    Public WriteOnly Property BankParam() As Integer()
        Set(ByVal value As Integer())
            Dim i As Integer
            Dim strCommand As String
            Dim blnINP1 As Boolean
            Dim blnCNT As Boolean
            Dim blnTUN As Boolean
            Dim blnDP1 As Boolean
            blnDP1 = False
            blnINP1 = False
            blnCNT = False
            blnTUN = False

            For i = 0 To value.Length - 1
                If i <= IDX_PRM16 Then
                    ' An unchanged index keeps the slot's values and edits. The branch only
                    ' records whether the slot holds one of the four watched commands.
                    If mBankParam(i).intIDX = value(i) Then ' 前回のIndexと変更があった時以外は何もしない。
                        strCommand = mBankParam(i).cboInfo(0).strCaption.Trim
                        strCommand = StrConv(strCommand, VbStrConv.Lowercase)
                        If strCommand = "inp1" Then
                            blnINP1 = True
                        End If
                        If strCommand = "slh" Then
                            blnCNT = True
                        End If
                        If strCommand = "sll" Then
                            blnTUN = True
                        End If
                        If strCommand = "dp1" Then
                            blnDP1 = True
                        End If
                    Else
                        mBankParam(i).intIDX = value(i)
                        ' With its default flag, GetBankParam copies the loaded bank's values to
                        ' all 8 banks when the source form provides data, so edits made in the
                        ' other banks of this slot are replaced.
                        GetBankParam(mBankParam(i))
                        ' The button shows the command caption, or oFF when the slot is Off.
                        mrdoSelect(i).Text = mBankParam(i).cboInfo(0).strCaption
                        '選択Bankの再表示
                        If mrdoSelect(i).Checked Then
                            ' Refreshes the editors and the error message when the reloaded slot
                            ' is the one shown.
                            mrdoSelect_CheckedChangedProcess(i)
                        End If
                        strCommand = mBankParam(i).cboInfo(0).strCaption.Trim
                        strCommand = StrConv(strCommand, VbStrConv.Lowercase)
                        If strCommand = "inp1" Then
                            blnINP1 = True
                            INP1Changed(i)
                        End If
                        If strCommand = "slh" Then
                            blnCNT = True
                            SLHChanged(i)
                        End If
                        If strCommand = "sll" Then
                            blnTUN = True
                            SLLChanged(i)
                        End If
                        If strCommand = "dp1" Then
                            blnDP1 = True
                            DPChanged(i)
                        End If
                    End If
                End If
            Next

            'コントロール数が足りない場合の処理。
            If blnINP1 = False Then
                RaiseEvent OnValINP1Changed(Nothing)
            End If

            'コントロール数が足りない場合の処理。
            If blnCNT = False Then
                RaiseEvent OnValSLHChanged(Nothing)
            End If

            'コントロール数が足りない場合の処理。
            If blnTUN = False Then
                RaiseEvent OnValSLLChanged(Nothing)
            End If

            'コントロール数が足りない場合の処理。
            If blnDP1 = False Then
                RaiseEvent OnValDPChanged(Nothing)
            End If

            ' The order matters. SetComboBox first narrows the DP1, TUN and TYP lists. SetNUDLimit
            ' then reads the DP1 and INP1 selections to set limits and rescale values. Only after
            ' that are the editors redrawn.
            SetComboBox()
            SetNUDLimit()
            DisplayBankParam()
        End Set
    End Property

    ''' <summary> バンク（アンプ）に指令するコマンド配列を取得します。</summary>
    ''' <value>現在のバンク設定パラメータ</value>
    ''' <remarks>バンク設定で振り分ける全てのコマンドを返します。</remarks>
    ''' <history>0.99b</history>
    Public ReadOnly Property BankCmd() As String()
        Get
            ' Returns one 5-character command name per slot for the bank send. A checked SEt20
            ' entry whose combo index differs from the slot's counts as pending, and its caption
            ' is used instead of the stored one. If SEt20 has no controls, 16 empty entries are
            ' returned.
            Dim i As Integer                                        ' FOR文制御用
            Dim strTemp(IDX_PRM16) As String                        ' 戻り値
            Dim tmpBankParam As New BankParamType()                 ' バンク選択時のバンクパラメータ戻り値格納用
            Dim inpCtrl3() As uEditIfControl                        ' EditIf系コントロール適用時値格納用
            ' gfrmMdiChild(21) is cast to fWnd200SEt20. GetmctrlValue gives its per-slot controls.
            Dim fWnd200SEt20 As fWnd200SEt20 = gfrmMdiChild(21)

            ' 変更前制御値（インデックス）・非表示コンボボックス情報の収集
            inpCtrl3 = fWnd200SEt20.GetmctrlValue

            If inpCtrl3 Is Nothing Then
                Return strTemp
            Else
                Try

                    ' One working structure is reused for every pending slot, and GetBankParam
                    ' overwrites it each time. Because it is not an element of mBankParam, no
                    ' change event fires for it.
                    InitBankParam(tmpBankParam)
                    For i = 0 To IDX_PRM16

                        strTemp(i) = mBankParam(i).cboInfo(0).strCaption.Trim

                        ' IsComboSelectedIndex is compared with intIDX, so the SEt20 combo uses
                        ' the same combined index as the slots.
                        If inpCtrl3(i).IsSelectChecked And Not inpCtrl3(i).IsComboSelectedIndex = mBankParam(i).intIDX Then
                            tmpBankParam.intIDX = inpCtrl3(i).IsComboSelectedIndex
                            GetBankParam(tmpBankParam)
                            strTemp(i) = tmpBankParam.cboInfo(0).strCaption.Trim
                        End If

                    Next

                    ' 出力データは下5桁で出力する。
                    For i = 0 To IDX_PRM16
                        ' Left-pads with spaces and keeps the last 5 characters. SV1 becomes two
                        ' spaces followed by SV1, and a name longer than 5 characters keeps only
                        ' its last 5.
                        strTemp(i) = Space(5) & strTemp(i)
                        strTemp(i) = strTemp(i).Substring(strTemp(i).Length - 5, 5)
                    Next

                Catch ex As Exception

                End Try
                ' Also returned after an exception, with the slots from the failing one onward
                ' left unconverted.
                Return strTemp
            End If
        End Get
    End Property

    ''' <summary>SetBankParamコマンドで指令すべき引数の配列を取得します。</summary>
    ''' <value>現在のバンク設定パラメータ</value>
    ''' <remarks>SetBankParamコマンドの引数配列を返します。</remarks>
    ''' <history>0.99j</history>
    Public ReadOnly Property BankData() As String(,)
        Get


            ' Builds the values to send for each non-Off slot. Rows are packed in slot order with
            ' Off slots left out (c counts them), and each row holds one value per bank. Values
            ' come from a pending SEt20 selection when one exists, otherwise from the stored slot.
            ' The empty starting array is returned when SEt20 has no controls.
            Dim i, z, c As Integer                      ' FOR文制御用
            Dim strData(IDX_PRM16, 7) As String         ' 戻り値
            Dim strDw(IDX_PRM16, 7) As String           ' 下５ケタデータ配列
            Dim strDataMap(IDX_PRM16, 7) As String      ' パラメータマップデータ配列
            Dim bankTmpCtrlValue As BankParamType       ' バンク一時データ格納用
            Dim strCommand As String        ' SetBankParamのCommand用
            Dim strConverted As String      ' データ変換用。
            Dim fWnd200SEt20 As fWnd200SEt20 = gfrmMdiChild(21)  ' SEt20のアクセス用
            Dim inpCtrl() As uEditIfControl                                     ' コントロール情報取得用

            'SEt20情報の収集
            inpCtrl = fWnd200SEt20.GetmctrlValue
            If inpCtrl Is Nothing Then Return strData

            ' データ初期化
            InitBankParam(bankTmpCtrlValue)

            Try

                ' c is the next output row. It advances only for slots that produce data, which
                ' matches the row order mctrlMain_OnGetBankComplete reads back.
                c = 0
                ' 選択状態から、バンクを引き抜く
                For i = 0 To IDX_PRM16

                    ' Slots beyond the number of SEt20 controls are skipped entirely.
                    If i < inpCtrl.Length Then      ' EditIf_Comboとの接続点以上はスキップする
                        ' A pending change is a checked SEt20 entry whose combo index differs from
                        ' the stored slot. Its command is loaded into the working structure.
                        If inpCtrl(i).IsSelectChecked And Not inpCtrl(i).IsComboSelectedIndex = mBankParam(i).intIDX Then
                            bankTmpCtrlValue.intIDX = inpCtrl(i).IsComboSelectedIndex
                            GetBankParam(bankTmpCtrlValue)

                            ' A pending change to Off produces no row, and the stored slot's
                            ' values are not used either.
                            If bankTmpCtrlValue.intIDX > 0 Then ' Offの時は情報を収集しない
                                'デフォルト収集
                                If bankTmpCtrlValue.cboInfo(0).intComboCount = 0 Then
                                    For z = 0 To 7

                                        ' Non-negative values use five digits, so 125 gives 00125.
                                        ' Negative values use four digits after the sign, so −12
                                        ' gives −0012. Both come out as 5 characters.
                                        If bankTmpCtrlValue.cboInfo(z).decNUDValue >= 0 Then
                                            strData(c, z) = Format(bankTmpCtrlValue.cboInfo(z).decNUDValue, "00000")
                                        Else
                                            strData(c, z) = Format(bankTmpCtrlValue.cboInfo(z).decNUDValue, "0000")
                                        End If

                                    Next z
                                    'コンボデータ収集
                                Else
                                    For z = 0 To 7
                                        ' The first combo contributes its item code. Further
                                        ' combos append their codes in order.
                                        strData(c, z) = GetComboSendData(bankTmpCtrlValue.cboInfo(z).intSelectedIndex(0), bankTmpCtrlValue.cboInfo(z).strItems1, bankTmpCtrlValue.cboInfo(z).strCommand)
                                        If bankTmpCtrlValue.cboInfo(0).intComboCount >= 2 Then
                                            ' ONT（測定周期とオンディレイ）やOFT（測定周期とオフディレイ）の場合、2桁に揃える
                                            strCommand = GetComboSendData(bankTmpCtrlValue.cboInfo(z).intSelectedIndex(1), bankTmpCtrlValue.cboInfo(z).strItems2, bankTmpCtrlValue.cboInfo(z).strCommand)
                                            strConverted = StrConv(bankTmpCtrlValue.cboInfo(0).strCaption.Trim, VbStrConv.Lowercase)
                                            ' Only the second combo is padded to two digits, and
                                            ' the first combo is sent as is. For example, 3 and 5
                                            ' are sent as "305", which pads to "00305". The
                                            ' condition tests the pending selection's caption.
                                            If strConverted.IndexOf("ont") >= 0 Or strConverted.IndexOf("oft") >= 0 Or strConverted.IndexOf("sft") >= 0 Then
                                                ' 2桁に整形し、末尾から2文字を確定する
                                                strCommand = "00" & strCommand
                                                strCommand = strCommand.Substring(strCommand.Length - 2, 2)
                                            End If
                                            strData(c, z) &= strCommand
                                        End If
                                        ' The third and fourth combos append their codes without
                                        ' padding.
                                        If bankTmpCtrlValue.cboInfo(0).intComboCount >= 3 Then
                                            strData(c, z) &= GetComboSendData(bankTmpCtrlValue.cboInfo(z).intSelectedIndex(2), bankTmpCtrlValue.cboInfo(z).strItems3, bankTmpCtrlValue.cboInfo(z).strCommand)
                                        End If
                                        If bankTmpCtrlValue.cboInfo(0).intComboCount >= 4 Then
                                            strData(c, z) &= GetComboSendData(bankTmpCtrlValue.cboInfo(z).intSelectedIndex(3), bankTmpCtrlValue.cboInfo(z).strItems4, bankTmpCtrlValue.cboInfo(z).strCommand)
                                            strConverted = StrConv(bankTmpCtrlValue.cboInfo(0).strCaption.Trim, VbStrConv.Lowercase)
                                            ' +++ 2010/12/13追加　↓ +++
                                            If (strConverted.IndexOf("dif") >= 0 Or strConverted.IndexOf("dip") >= 0) And strData(c, z).Length >= 4 Then
                                                strConverted = strData(c, z)
                                                ' 先頭4文字を逆順に変換
                                                strData(c, z) = strConverted.Substring(3, 1) & strConverted.Substring(2, 1) & _
                                                                strConverted.Substring(1, 1) & strConverted.Substring(0, 1)
                                            End If
                                            ' +++ 2010/12/13追加　↑ +++
                                        End If
                                    Next z
                                End If
                                ' Only slots that produced data advance the output row.
                                c += 1
                            End If
                            ' (Off以外のバンクからバンク配信状態にしようとしている場合)現在のデータを取得する
                        ElseIf mBankParam(i).intIDX > 0 Then

                            ' デフォルト収集
                            If mBankParam(i).cboInfo(0).intComboCount = 0 Then
                                For z = 0 To 7

                                    If mBankParam(i).cboInfo(z).decNUDValue >= 0 Then
                                        strData(c, z) = Format(mBankParam(i).cboInfo(z).decNUDValue, "00000")
                                    Else
                                        strData(c, z) = Format(mBankParam(i).cboInfo(z).decNUDValue, "0000")
                                    End If

                                Next z
                                ' コンボデータ収集
                            Else
                                For z = 0 To 7
                                    ' Same combo encoding as the pending branch, but reading the
                                    ' stored slot's items and selections and testing its own
                                    ' caption.
                                    strData(c, z) = GetComboSendData(mBankParam(i).cboInfo(z).intSelectedIndex(0), mBankParam(i).cboInfo(z).strItems1, mBankParam(i).cboInfo(z).strCommand)
                                    If mBankParam(i).cboInfo(0).intComboCount >= 2 Then
                                        ' ONT（測定周期とオンディレイ）やOFT（測定周期とオフディレイ）の場合、2桁に揃える
                                        strCommand = GetComboSendData(mBankParam(i).cboInfo(z).intSelectedIndex(1), mBankParam(i).cboInfo(z).strItems2, mBankParam(i).cboInfo(z).strCommand)
                                        strConverted = StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase)
                                        If strConverted.IndexOf("ont") >= 0 Or strConverted.IndexOf("oft") >= 0 Or strConverted.IndexOf("sft") >= 0 Then
                                            ' 2桁に整形し、末尾から2文字を確定する
                                            strCommand = "00" & strCommand
                                            strCommand = strCommand.Substring(strCommand.Length - 2, 2)
                                        End If
                                        strData(c, z) &= strCommand
                                    End If
                                    If mBankParam(i).cboInfo(0).intComboCount >= 3 Then
                                        strData(c, z) &= GetComboSendData(mBankParam(i).cboInfo(z).intSelectedIndex(2), mBankParam(i).cboInfo(z).strItems3, mBankParam(i).cboInfo(z).strCommand)
                                    End If
                                    If mBankParam(i).cboInfo(0).intComboCount >= 4 Then
                                        strData(c, z) &= GetComboSendData(mBankParam(i).cboInfo(z).intSelectedIndex(3), mBankParam(i).cboInfo(z).strItems4, mBankParam(i).cboInfo(z).strCommand)
                                        ' +++ 2010/12/13追加　↓ +++
                                        strConverted = StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase)
                                        If (strConverted.IndexOf("dif") >= 0 Or strConverted.IndexOf("dip") >= 0) And strData(c, z).Length >= 4 Then
                                            strConverted = strData(c, z)
                                            ' 先頭4文字を逆順に変換
                                            strData(c, z) = strConverted.Substring(3, 1) & strConverted.Substring(2, 1) & _
                                                            strConverted.Substring(1, 1) & strConverted.Substring(0, 1)
                                        End If
                                        ' +++ 2010/12/13追加　↑ +++
                                    End If
                                Next z
                            End If
                            c += 1
                        End If
                    End If
                Next i

                ' Resized to the c collected rows, so the result holds only the non-Off slots.
                ReDim strDw(c - 1, 7)    ' 配列のサイズを収集したバンク数に変更
                ' 下5ケタのみに加工
                For i = 0 To c - 1
                    For z = 0 To 7
                        ' Shorter values are zero-padded on the left to 5 characters, so 4321
                        ' becomes 04321. Longer values are passed through unchanged.
                        If strData(i, z).Length < 5 Then
                            strData(i, z) = "00000" & strData(i, z)
                            strDw(i, z) = strData(i, z).Substring(strData(i, z).Length - 5, 5)
                        Else
                            strDw(i, z) = strData(i, z)
                        End If
                    Next z
                Next i

            Catch ex As Exception

            End Try
            ' After an exception, the array holds only the rows already copied, or the initial
            ' empty 16 × 8 array if the failure came before the resize.
            Return strDw
        End Get
    End Property

    ''' <summary>
    ''' Returns the code before the colon of the selected item, where items have the form
    ''' code:label. Returns 0 when there is no list, the index is out of range or the code is not
    ''' numeric. Used where the result is taken as a number, such as DP1 and INP1 codes.
    ''' </summary>
    Private Function GetComboSendData(ByVal intIndex As Integer, ByVal strCombo() As String) As String

        If strCombo Is Nothing Then Return "0"
        If intIndex < 0 Or intIndex >= strCombo.Length Then Return "0"
        Dim strTemp As String = strCombo(intIndex).Substring(0, strCombo(intIndex).IndexOf(":"))
        If Not IsNumeric(strTemp) Then Return "0"
        Return strTemp

    End Function

    ''' <summary>
    ''' Same as the two-argument version, except that for the listed commands a non-numeric code is
    ''' returned uppercased instead of being replaced by 0, so letter codes can be sent.
    ''' </summary>
    Private Function GetComboSendData(ByVal intIndex As Integer, ByVal strCombo() As String, ByVal strCommand As String) As String

        Dim strSendDataList As List(Of String)      ' 直接アルファベットを使用するコマンドをStringのリストとして保持

        If strCombo Is Nothing Then Return "0"
        If intIndex < 0 Or intIndex >= strCombo.Length Then Return "0"
        Dim strTemp As String = strCombo(intIndex).Substring(0, strCombo(intIndex).IndexOf(":"))

        '直接アルファベットを使用するコマンドの追加
        strSendDataList = New List(Of String)
        ' Commands are compared exactly as stored, including the leading space of " FU".
        strSendDataList.Add(" FU")
        strSendDataList.Add("FU2")
        strSendDataList.Add("FU3")
        strSendDataList.Add("FU4")
        strSendDataList.Add("FU5")
        strSendDataList.Add("DIF")
        If strSendDataList.IndexOf(strCommand) >= 0 Then Return strTemp.ToUpper()
        If Not IsNumeric(strTemp) Then Return "0"
        Return strTemp

    End Function

    'SEt20の取得結果を受けて、バンクパラメータの設定を行う。
    Private Sub mctrlMain_OnGetBankComplete(ByVal strData(,) As String, ByVal strParam() As String) Handles mctrlMain.OnGetBankComplete

        ' バンクパラメータの読込設定がされていない場合はすぐに終了する。
        If mctrlMain.BankReadWrite = False Then Exit Sub

        ' Runs after a bank read and acts only while bank read/write is on and SEt20 provides
        ' controls. strParam names each slot's command, and strData holds one row of 8 read values
        ' per non-Off slot, in slot order. It asks before overriding a differing SEt20 setting. It
        ' then rebuilds every slot, decodes the read values, and re-derives decimal places, lists
        ' and limits. Finally it applies read errors and raises the change events.
        Dim i, z, c As Integer        ' FOR文制御用

        Dim inpCtrl() As uEditIfControl         ' EditIf系コントロール格納先
        Dim intMax As Integer                   ' コントロール数用
        Dim strItems() As String                ' コマンド選択リスト
        Dim strDataINP As String                ' 読取値
        Dim intIDXDP1 As Integer
        Dim intDP As Integer
        Dim lp As Integer

        Dim fWnd200SEt20 As fWnd200SEt20 = gfrmMdiChild(21)
        inpCtrl = fWnd200SEt20.GetmctrlValue
        If inpCtrl Is Nothing Then Exit Sub
        ' The first SEt20 control's combo list is the combined command list. A command's position
        ' in it is the slot index that GetBankParam uses.
        strItems = inpCtrl(0).ComboValue        ' +++ 2010.02.24 移動 +++
        If strItems Is Nothing Then Exit Sub
        If strData Is Nothing Then Exit Sub
        If strParam Is Nothing Then Exit Sub

        ' Lowercased in place so the items match strParam, which is lowercased the same way below.
        intMax = strItems.Length - 1
        For i = 0 To intMax
            strItems(i) = StrConv(strItems(i).Trim, VbStrConv.Lowercase)
        Next

        intMax = strParam.Length - 1
        For i = 0 To intMax
            If strParam(i) IsNot Nothing Then
                strParam(i) = StrConv(strParam(i).Trim, VbStrConv.Lowercase)
            End If
        Next

        '現在の読出制御との差違をチェックする
        Dim cmpCompareParam(15) As String
        For i = 0 To cmpCompareParam.Length - 1
            ' ToLower is used so the comparison matches the lowercased strParam.
            cmpCompareParam(i) = mclsLimitParam.ValBxx(i).ToLower
        Next

        Dim msgConfirm As New System.Text.StringBuilder
        Dim msgTitle As String = String.Empty
        If cSystemDef.ArrayEquals(strParam, cmpCompareParam) = False Then
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                msgConfirm.AppendLine("SEt20の設定値と、バンク読取値が異なりますが、")
                msgConfirm.AppendLine("読取値を有効にしますか？")
                msgTitle = "確認"
            Else
                msgConfirm.AppendLine("The set value of SEt20 is different from the bank reading value, but OK to")
                msgConfirm.AppendLine("valid the reading value?")
                msgTitle = "Confirmation"
            End If
            ' Answering No leaves every slot as it was.
            If Windows.Forms.MessageBox.Show(msgConfirm.ToString(), msgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' Exceptions anywhere below are caught and ignored, so a malformed read can leave the
        ' slots partly updated.
        Try

            ' c is the strData row of the next non-Off slot, mirroring the packing in BankData.
            c = 0

            '----Bankパラメータ配列への値格納処理----
            For i = 0 To strParam.Length - 1

                If i <= IDX_PRM16 Then
                    ' A command missing from the list gives −1, which GetBankParam treats as Off.
                    mBankParam(i).intIDX = Array.IndexOf(strItems, strParam(i))
                    ' Reloads the slot and copies the loaded bank to all 8 banks before the read
                    ' values overwrite them.
                    GetBankParam(mBankParam(i))

                    mrdoSelect(i).Text = mBankParam(i).cboInfo(0).strCaption

                    ' Off slots have no row in strData, so c does not advance for them.
                    If mBankParam(i).intIDX > 0 Then        ' バンク非選択時は行わない。（選択されているときのみ実施）

                        For z = 0 To 7
                            ' A bank with no read value keeps the value copied from the loaded
                            ' bank.
                            If strData(c, z) = Nothing Then
                                Continue For
                            End If
                            ' Numeric slots store the read text converted to Decimal. It is
                            ' already scaled like decNUDValue, so 00125 gives 125.
                            If mBankParam(i).cboInfo(0).intComboCount = 0 Then
                                'デフォルトの場合はそのまま設定
                                mBankParam(i).cboInfo(z).decNUDValue = strData(c, z)
                            Else
                                ' Combo values are decoded by character position in the
                                ' 5-character read value, counting from 0. ONT, OFT and SFT take
                                ' two-digit pairs at 1–2 and 3–4, and other two-combo commands
                                ' take positions 3 and 4. Three combos use positions 2 to 4, and
                                ' four combos use 1 to 4. DIF and DIP take 1 to 4 in reverse
                                ' order, undoing the reversal in BankData. All selections start at
                                ' 0 first.
                                strDataINP = strData(c, z)

                                'コンボボックス項目初期化
                                mBankParam(i).cboInfo(z).intSelectedIndex(0) = 0
                                mBankParam(i).cboInfo(z).intSelectedIndex(1) = 0
                                mBankParam(i).cboInfo(z).intSelectedIndex(2) = 0
                                mBankParam(i).cboInfo(z).intSelectedIndex(3) = 0

                                '１コンボ項目の場合
                                If mBankParam(i).cboInfo(0).intComboCount = 1 Then
                                    ' With one combo, the whole read value is matched against the
                                    ' item codes, so 00003 finds the item whose code is 3.
                                    ' Commands containing dp, tun or typ are matched against the
                                    ' global lists instead. TUN uses the row for the current
                                    ' language.
                                    mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP, mBankParam(i).cboInfo(z).strItems1)
                                    If strParam(i).IndexOf("dp") >= 0 Then
                                        mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP, gstrCboParamDP1)
                                    End If
                                    If strParam(i).IndexOf("tun") >= 0 Then
                                        Dim tmp(gstrCboParamTUN.GetUpperBound(1)) As String
                                        For lp = 0 To gstrCboParamTUN.GetUpperBound(1)
                                            tmp(lp) = gstrCboParamTUN(gintOsLanguage, lp)
                                        Next
                                        mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP, tmp)
                                    End If
                                    If strParam(i).IndexOf("typ") >= 0 Then
                                        mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP, gstrCboParamTYP)
                                    End If
                                    '２コンボ項目の場合
                                ElseIf mBankParam(i).cboInfo(0).intComboCount = 2 Then
                                    'オンディレイ、オフディレイの場合は2桁ずつ処理
                                    If strParam(i).IndexOf("ont") >= 0 Or strParam(i).IndexOf("oft") >= 0 Or strParam(i).IndexOf("sft") >= 0 Then
                                        '1コンボ目：numerical order : [digit1][digit2]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP.Substring(1, 2), mBankParam(i).cboInfo(z).strItems1)
                                        '2コンボ目：numerical order : [digit3][digit4]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(1) = GetComboIndex(strDataINP.Substring(3, 2), mBankParam(i).cboInfo(z).strItems2)
                                    Else
                                        '1コンボ目：numerical order : [digit3]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP.Substring(3, 1), mBankParam(i).cboInfo(z).strItems1)
                                        '2コンボ目：numerical order : [digit4]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(1) = GetComboIndex(strDataINP.Substring(4, 1), mBankParam(i).cboInfo(z).strItems2)
                                    End If
                                    '3コンボ項目の場合
                                ElseIf mBankParam(i).cboInfo(0).intComboCount = 3 Then
                                    '1コンボ目 : numerical order : [digit2]
                                    mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP.Substring(2, 1), mBankParam(i).cboInfo(z).strItems1)
                                    '2コンボ目 : numerical order : [digit3]
                                    mBankParam(i).cboInfo(z).intSelectedIndex(1) = GetComboIndex(strDataINP.Substring(3, 1), mBankParam(i).cboInfo(z).strItems2)
                                    '3コンボ目 : numerical order : [digit4]
                                    mBankParam(i).cboInfo(z).intSelectedIndex(2) = GetComboIndex(strDataINP.Substring(4, 1), mBankParam(i).cboInfo(z).strItems3)
                                    '4コンボ項目の場合
                                ElseIf mBankParam(i).cboInfo(0).intComboCount = 4 Then
                                    '1コンボ目 : numerical order : [digit1]
                                    mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP.Substring(1, 1), mBankParam(i).cboInfo(z).strItems1)
                                    '2コンボ目 : numerical order : [digit2]
                                    mBankParam(i).cboInfo(z).intSelectedIndex(1) = GetComboIndex(strDataINP.Substring(2, 1), mBankParam(i).cboInfo(z).strItems2)
                                    '3コンボ目 : numerical order : [digit3]
                                    mBankParam(i).cboInfo(z).intSelectedIndex(2) = GetComboIndex(strDataINP.Substring(3, 1), mBankParam(i).cboInfo(z).strItems3)
                                    '4コンボ目 : numerical order : [digit4]
                                    mBankParam(i).cboInfo(z).intSelectedIndex(3) = GetComboIndex(strDataINP.Substring(4, 1), mBankParam(i).cboInfo(z).strItems4)
                                    ' +++ 2010/12/13追加　↓ +++
                                    ' 逆順に設定しなければならない項目の判定
                                    If strParam(i).IndexOf("dif") >= 0 Or strParam(i).IndexOf("dip") >= 0 Then
                                        '4コンボ目 : numerical order : [digit1]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(3) = GetComboIndex(strDataINP.Substring(1, 1), mBankParam(i).cboInfo(z).strItems4)
                                        '3コンボ目：numerical order : [digit2]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(2) = GetComboIndex(strDataINP.Substring(2, 1), mBankParam(i).cboInfo(z).strItems3)
                                        '2コンボ目：numerical order : [digit3]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(1) = GetComboIndex(strDataINP.Substring(3, 1), mBankParam(i).cboInfo(z).strItems2)
                                        '1コンボ目 : numerical order : [digit4]
                                        mBankParam(i).cboInfo(z).intSelectedIndex(0) = GetComboIndex(strDataINP.Substring(4, 1), mBankParam(i).cboInfo(z).strItems1)
                                    End If
                                    ' +++ 2010/12/13追加　↑ +++
                                End If

                            End If
                        Next

                        ' 次バンク読込位置へ移動
                        c += 1

                    End If

                End If

            Next

            ' DP1の現在選択されているコマンドを取得する。
            intIDXDP1 = -1
            ' Finds the first slot holding DP1. Without one, every bank uses the DP from
            ' mclsLimitParam.
            For i = 0 To IDX_PRM16
                If StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase) = "dp1" Then
                    intIDXDP1 = i
                    Exit For
                End If
            Next i

            ' バンクのDP1を設定する。
            For z = 0 To 7
                ' Each bank's decimal places come from the code of its selected DP1 item,
                ' converted to Integer, and are written into every slot's intDecimalPlaces.
                ' SetNUDLimit later compares these with each command's own decimal places to
                ' rescale values.
                If intIDXDP1 >= 0 Then
                    intDP = GetComboSendData(mBankParam(intIDXDP1).cboInfo(z).intSelectedIndex(0), mBankParam(intIDXDP1).cboInfo(z).strItems1)
                Else
                    intDP = mclsLimitParam.ValDP
                End If

                For i = 0 To IDX_PRM16
                    mBankParam(i).intDecimalPlaces(z) = intDP
                Next
            Next

            ' コンボボックスの初期化(DP1があるかもしれない)
            SetComboBox()

            ' NumericUpDownの範囲設定(DP)
            SetNUDLimit()

            'エラー情報を解析する。
            AnalysizeGetBankError()

            'エラー状態をRadioButtonに表示する。
            DisplayBankError()

            '選択Bankの再表示
            For i = 0 To IDX_PRM16
                ' Redraws the shown slot with the read values and any error message.
                If mrdoSelect(i).Checked Then
                    mrdoSelect_CheckedChangedProcess(i)
                End If
            Next

            ' Set when any slot holds INP1, DP1, SLH or SLL, so SEt20 is asked to refresh only in
            ' that case.
            Dim blnExecFlag As Boolean = False

            ' Every slot holding one of these commands raises its event again with the read
            ' values.
            For i = 0 To mBankParam.Length - 1
                '格納されたコマンドの更新イベントを送信する
                Select Case mBankParam(i).cboInfo(0).strCaption.Trim.ToLower
                    Case "inp1"         'INP1に変化があった場合
                        INP1Changed(i)
                        blnExecFlag = True

                    Case "dp1"          'DP1に変化があった場合
                        DPChanged(i)
                        blnExecFlag = True

                    Case "slh"          'SLHに変化があった場合
                        SLHChanged(i)
                        blnExecFlag = True

                    Case "sll"          'SLLに変化があった場合
                        SLLChanged(i)
                        blnExecFlag = True

                End Select
            Next

            Dim frmSet20 As fWnd200SEt20
            If blnExecFlag Then
                frmSet20 = gfrmMdiChild(21)
                ' RefleshValue lets SEt20 pick up the values announced above.
                frmSet20.RefleshValue()
            End If
        Catch ex As Exception

        End Try

    End Sub

    '**************************************************************************************************
    '    説明：バンク設定コマンド送信完了時に実行する関数
    '    戻り値: なし
    '    作成: 0.99c 
    '**************************************************************************************************
    Private Sub mctrlMain_OnSetBankComplete() Handles mctrlMain.OnSetBankComplete
        ' After a bank send, recolours the slots with recorded errors and redraws the shown slot
        ' so its error message appears.
        Dim i As Integer
        DisplayBankError()
        For i = 0 To IDX_PRM16
            '選択Bankの再表示
            If mrdoSelect(i).Checked Then
                mrdoSelect_CheckedChangedProcess(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records a failed read of strCommand for bank intBankNo. An existing record for the same
    ''' command gets the bank marked; otherwise the first free record is claimed. When all 16
    ''' records already belong to other commands, the failure is not recorded. AnalysizeGetBankError
    ''' applies these records to slots later.
    ''' </summary>
    Private Sub mctrlMain_OnGetBankError(ByVal strCommand As String, ByVal intBankNo As Integer) Handles mctrlMain.OnGetBankError
        '既に同じコマンドがいればすぐに終わる
        Dim i As Integer
        ' Records are matched by the exact command text.
        For i = 0 To IDX_PRM16
            If mBankError(i).strCmd = strCommand Then
                mBankError(i).SendStatus(intBankNo) = SEND_STATUS.GET_NG
                Exit Sub
            End If
        Next

        For i = 0 To IDX_PRM16
            If mBankError(i).strCmd = String.Empty Then
                mBankError(i).strCmd = strCommand
                mBankError(i).SendStatus(intBankNo) = SEND_STATUS.GET_NG
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Marks a failed send on the first slot whose command matches. Stored slots are searched by
    ''' strCommand first, then pending SEt20 selections, each loaded into a working structure. The
    ''' mark becomes visible when DisplayBankError runs.
    ''' </summary>
    Private Sub mctrlMain_OnSetBankError(ByVal strCommand As String, ByVal intBankNo As Integer) Handles mctrlMain.OnSetBankError
        Dim i As Integer
        For i = 0 To IDX_PRM16
            If strCommand = mBankParam(i).cboInfo(0).strCommand Then
                mBankParam(i).strCmd = strCommand
                mBankParam(i).SendStatus(intBankNo) = SEND_STATUS.SET_NG
                Exit Sub
            End If
        Next

        'バンクの中身から探す
        Dim inpCtrl() As uEditIfControl                                     ' コントロール情報取得用
        Dim fWnd200SEt20 As fWnd200SEt20 = gfrmMdiChild(21)
        inpCtrl = fWnd200SEt20.GetmctrlValue
        Dim tmpBankParam As New BankParamType()                 ' バンク選択時のバンクパラメータ戻り値格納用
        InitBankParam(tmpBankParam)
        For i = 0 To IDX_PRM16
            If inpCtrl(i).IsSelectChecked And Not inpCtrl(i).IsComboSelectedIndex = mBankParam(i).intIDX Then
                tmpBankParam.intIDX = inpCtrl(i).IsComboSelectedIndex
                GetBankParam(tmpBankParam)
                If strCommand = tmpBankParam.cboInfo(0).strCommand Then
                    mBankParam(i).strCmd = strCommand
                    mBankParam(i).SendStatus(intBankNo) = SEND_STATUS.SET_NG
                    Exit Sub
                End If
            End If
        Next
    End Sub


    'エラー情報を解析し格納する。
    Private Sub AnalysizeGetBankError()
        ' Copies each read-error record onto the first slot whose trimmed caption equals the
        ' recorded command exactly, including case. All 8 send states are copied, so banks that
        ' are not marked in the record become IDLE on that slot.
        Dim i As Integer                ' エラー情報解析用
        Dim j As Integer
        Dim intdp1 As Integer = -1

        For i = 0 To IDX_PRM16
            If mBankError(i).strCmd = String.Empty Then
                Continue For
            End If

            '設定バンクに一致するコマンドが無いか、
            For j = 0 To IDX_PRM16
                'あればエラー情報を設定する。
                If mBankError(i).strCmd = mBankParam(j).cboInfo(0).strCaption.Trim Then
                    mBankParam(j).strCmd = mBankError(i).strCmd
                    Dim z As Integer
                    For z = 0 To 7
                        mBankParam(j).SendStatus(z) = mBankError(i).SendStatus(z)
                    Next
                    Exit For
                End If
            Next

        Next
    End Sub


    'エラー表示処理を行う
    Private Sub DisplayBankError()
        ' Colours each slot that has a recorded error according to its lowest-numbered failing
        ' bank: lime for a read failure, red for a send failure.
        Dim i, z As Integer
        For i = 0 To IDX_PRM16
            ' Slots without an error command keep their current colour.
            If mBankParam(i).strCmd = String.Empty Then
                Continue For
            End If

            For z = 0 To 7
                If mBankParam(i).SendStatus(z) = SEND_STATUS.GET_NG Then
                    mrdoSelect(i).BackColor = Color.Lime
                    Exit For

                ElseIf mBankParam(i).SendStatus(z) = SEND_STATUS.SET_NG Then
                    mrdoSelect(i).BackColor = Color.Red
                    Exit For
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Handles a limit change on a source-form control. The first slot with the same caption,
    ''' compared trimmed and lowercased, reloads only its loaded bank (the False flag leaves the
    ''' other banks alone) and raises its change event. If a slot matched, limits are reapplied and
    ''' the shown slot is redrawn.
    ''' </summary>
    Private Sub EditIfNumericValueLimitChanged(ByVal ctrlEditIfControl As uEditIfControl)
        Try
            If ctrlEditIfControl Is Nothing Then Exit Sub
            Dim i, idx As Integer
            Dim strCap As String
            strCap = StrConv(ctrlEditIfControl.CaptionButton.Trim, VbStrConv.Lowercase)
            '  それぞれのコントロールを検索する
            idx = -1
            For i = 0 To IDX_PRM16
                If strCap = StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase) Then

                    GetBankParam(mBankParam(i), False)
                    '選択Bankの再表示
                    If mrdoSelect(i).Checked Then
                        DisplayBankParam()
                    End If

                    idx = i
                    'inp1を選択していたらチェックする。
                    If strCap = "inp1" Then
                        INP1Changed(i)

                    ElseIf strCap = "slh" Then
                        SLHChanged(i)

                    ElseIf strCap = "sll" Then
                        SLLChanged(i)

                    ElseIf strCap = "dp" Then
                        DPChanged(i)

                    End If

                    Exit For
                End If
            Next

            If idx = -1 Then
                Exit Sub
            End If

            SetNUDLimit()
            DisplayBankParam()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles a value change on a source-form control by reloading only the loaded bank of the
    ''' first matching slot and redrawing it when it is shown. Setting i to IDX_PRM16 ends the loop
    ''' after the match, because Next then moves past the bound.
    ''' </summary>
    Private Sub EditIfNumericValueChanged(ByVal ctrlEditIfControl As uEditIfControl)
        Dim i As Integer
        Dim strCap As String
        If ctrlEditIfControl Is Nothing Then Exit Sub
        strCap = StrConv(ctrlEditIfControl.CaptionButton.Trim, VbStrConv.Lowercase)
        '  それぞれのコントロールを検索する
        For i = 0 To IDX_PRM16
            If strCap = StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase) Then

                GetBankParam(mBankParam(i), False)
                '選択Bankの再表示
                If mrdoSelect(i).Checked Then
                    DisplayBankParam()
                End If

                i = IDX_PRM16

            End If
        Next

    End Sub

    ''' <summary>
    ''' Handles a combo change on a source-form control. It reloads the loaded bank of the first
    ''' matching slot and redraws it if shown, then rebuilds dependent combo lists for the commands
    ''' that have them. DP1 and INP1 also reapply numeric limits, so INP1 runs SetComboBox twice.
    ''' </summary>
    Private Sub EditIfComboSelectedIndexChanged(ByVal ctrlEditIfControl As uEditIfControl)
        Try
            If ctrlEditIfControl Is Nothing Then Exit Sub
            Dim i As Integer
            Dim strCap As String
            strCap = StrConv(ctrlEditIfControl.CaptionButton.Trim, VbStrConv.Lowercase)
            '  それぞれのコントロールを検索する
            For i = 0 To IDX_PRM16
                If strCap = StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase) Then

                    GetBankParam(mBankParam(i), False)
                    '選択Bankの再表示
                    If mrdoSelect(i).Checked = False Then Exit For
                    DisplayBankParam()
                    Exit For
                End If
            Next



            ' For these captions, SetComboBox refreshes the lists copied from the source forms,
            ' and for INP1, CNT and TUN also the lists that depend on them.
            Select Case strCap
                Case "inp1", "c/p", "fu1", "fu2", "fu3", "fu4", "fu5", "loc", "cnt", "tun", "typ", _
                     "o1f", "o2f", "o3f", "o4f", "o5f", "o6f", "o7f", "ci1", "ci2", "dif", "tmf1", "tmf2", "tmf3"

                    '項目が２つになっている項目を更新する
                    SetComboBox(strCap)
                    DisplayBankParam()
            End Select

            If strCap = "dp1" Or strCap = "inp1" Then
                SetComboBox(strCap)
                SetNUDLimit()
                DisplayBankParam()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Finds the item whose code (the text before the colon) matches strData. Non-numeric data is
    ''' compared exactly with the uppercased code, so it must itself be uppercase. Numeric data is
    ''' compared as integers, so 00003 matches code 3. Returns −1 for no list, no match, or a
    ''' non-numeric code met before a numeric match.
    ''' </summary>
    Private Function GetComboIndex(ByVal strData As String, ByVal strCombo() As String) As Integer
        Dim strTemp As String = String.Empty
        If strCombo Is Nothing Then Return -1
        Dim i As Integer
        If IsNumeric(strData) = False Then
            For i = 0 To strCombo.Length - 1
                strTemp = strCombo(i).Substring(0, strCombo(i).IndexOf(":")).ToUpper
                If strData.Equals(strTemp) Then
                    Return i
                End If
            Next
            Return -1
        End If
        For i = 0 To strCombo.Length - 1
            strTemp = strCombo(i).Substring(0, strCombo(i).IndexOf(":"))
            If Not IsNumeric(strTemp) Then Return -1
            If CType(strData, Integer) = CType(strTemp, Integer) Then
                Return i
            End If
        Next
        Return -1

    End Function

    ''' <summary>
    ''' Fires both for the button being unchecked and for the one being checked. The process routine
    ''' acts only for the checked one.
    ''' </summary>
    Private Sub mrdoSelect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim radio As RadioButton = CType(sender, RadioButton)
        mrdoSelect_CheckedChangedProcess(radio.TabIndex)
    End Sub

    '選択Bank変化による表示内容の差し替え
    Private Sub mrdoSelect_CheckedChangedProcess(ByVal intSelectIndex As Integer)
        ' Resets the colour of every slot without an error. For the checked slot, it records the
        ' slot as selected, shows the selection colour or builds an error message, and redraws the
        ' editors. Example message: [Command : SV1], Bank0, Bank3 Error.
        Dim i As Integer
        Dim str As String = String.Empty
        ' ラジオボタン表示設定
        For i = 0 To IDX_PRM16
            ' 未選択時ラジオボタンの色設定
            If mBankParam(i).strCmd = String.Empty Then
                mrdoSelect(i).BackColor = SystemColors.Control
                mrdoSelect(i).UseVisualStyleBackColor = True
            End If
        Next

        ' mintSelectIndex changes only when a button becomes checked.
        If mrdoSelect(intSelectIndex).Checked Then
            mintSelectIndex = intSelectIndex
            ' 選択時ラジオボタンの色設定
            If mBankParam(intSelectIndex).strCmd = String.Empty Then
                mrdoSelect(intSelectIndex).BackColor = Color.FromArgb(192, 192, 255)
            Else
                'エラーメッセージの作成
                If gintOsLanguage = OS_LANGUAGE.JPN Then
                    str = "[" & "通信コマンド：" & mBankParam(intSelectIndex).strCmd & "]"
                Else
                    str = "[" & "Command : " & mBankParam(intSelectIndex).strCmd & "]"
                End If

                For i = 0 To 7
                    ' Lists every bank whose send state is not IDLE, counting read and send
                    ' failures alike.
                    If mBankParam(intSelectIndex).SendStatus(i) <> SEND_STATUS.IDLE Then
                        str &= ", " & "Bank" & i & ""
                    End If
                Next

                If gintOsLanguage = OS_LANGUAGE.JPN Then
                    str &= " エラーが発生しました。"
                Else
                    str &= " " & "Error."
                End If

            End If

            ' An empty string clears the message for slots without errors.
            lblErrMsg.Text = str

            DisplayBankParam()

        End If
    End Sub

    ''' <summary>
    ''' Stores the edited value scaled to an integer by the command's decimal places, so 12.5 with
    ''' one decimal becomes 125, and re-announces SLH or SLL. DisplayBankParam's own assignments to
    ''' Value can also reach this handler, writing back the value it shows.
    ''' </summary>
    Private Sub mnudValue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim numeric As NotWheelNumericUpDown = CType(sender, NotWheelNumericUpDown)
        Dim cDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim strCap As String

        If mintSelectIndex < 0 Then
            Exit Sub
        End If

        ' TabIndex gives the bank. The scale uses the decimal places set by SetNUDLimit, the same
        ' ones DisplayBankParam divided by.
        mBankParam(mintSelectIndex).cboInfo(numeric.TabIndex).decNUDValue = (numeric.Value * (10 ^ mBankParam(mintSelectIndex).cboInfo(numeric.TabIndex).nudLimit.intDecimalPlaces))

        strCap = StrConv(mBankParam(mintSelectIndex).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase)

        If strCap = "slh" Then
            SLHChanged(mintSelectIndex)
        End If

        If strCap = "sll" Then
            SLLChanged(mintSelectIndex)
        End If

    End Sub

    Private Sub mcboValue1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim combo As NotWheelComboBox = CType(sender, NotWheelComboBox)

        If mintSelectIndex < 0 Then
            Exit Sub
        End If

        ' Stores the first combo's selection for the bank given by TabIndex. INP1, CNT and TUN
        ' narrow the lists of DP1, TUN and TYP. DP1 and INP1 change numeric limits, and both are
        ' announced to listeners. The narrowed lists appear on the next redraw.
        mBankParam(mintSelectIndex).cboInfo(combo.TabIndex).intSelectedIndex(0) = combo.SelectedIndex

        Dim tmp As String = StrConv(mBankParam(mintSelectIndex).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase)

        If tmp = "inp1" Or tmp = "cnt" Or tmp = "tun" Then
            SetComboBox(tmp)
        End If

        If tmp = "dp1" Or tmp = "inp1" Then
            SetNUDLimit()
        End If

        If tmp = "inp1" Then
            INP1Changed(mintSelectIndex)
        End If

        If tmp = "dp1" Then
            DPChanged(mintSelectIndex)
        End If

    End Sub

    Private Sub mcboValue2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim combo As NotWheelComboBox = CType(sender, NotWheelComboBox)

        If mintSelectIndex < 0 Then
            Exit Sub
        End If

        ' The second, third and fourth combos only store their selection, which BankData encodes
        ' into the send value.
        mBankParam(mintSelectIndex).cboInfo(combo.TabIndex).intSelectedIndex(1) = combo.SelectedIndex
    End Sub

    Private Sub mcboValue3_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim combo As NotWheelComboBox = CType(sender, NotWheelComboBox)

        If mintSelectIndex < 0 Then
            Exit Sub
        End If

        ' Stores the third combo's selection for the bank given by TabIndex.
        mBankParam(mintSelectIndex).cboInfo(combo.TabIndex).intSelectedIndex(2) = combo.SelectedIndex

    End Sub

    Private Sub mcboValue4_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim combo As NotWheelComboBox = CType(sender, NotWheelComboBox)

        If mintSelectIndex < 0 Then
            Exit Sub
        End If

        ' Stores the fourth combo's selection for the bank given by TabIndex.
        mBankParam(mintSelectIndex).cboInfo(combo.TabIndex).intSelectedIndex(3) = combo.SelectedIndex
    End Sub

    ''' <summary>
    ''' Loads the command chosen by intIDX from its source form into bank mintBankNumber of the
    ''' slot. This covers caption, command, combo count, limits, decimal places, value (1.5 with one
    ''' decimal is stored as 15), selections and item lists. With InitFlag set, it copies that bank
    ''' to the other 7. Off clears only captions and commands. Exceptions are swallowed.
    ''' </summary>
    Private Sub GetBankParam(ByRef BankParamData As BankParamType, Optional ByVal InitFlag As Boolean = True)

        Dim ArrCnt As Integer           ' 配列数取得用
        Dim i, z As Integer             ' for文制御用（上位、下位）
        Dim intBaseIndex As Integer = Nothing      ' BaseIndex用
        Dim cboInfo() As COMBO_INFO = Nothing  ' SEt20配信用コンボボックス情報
        Dim intName As Integer          ' Form配置名取得用
        ' *** 10/12/06 Added Start ***
        Dim fWnd200SEt01 As fWnd200SEt01
        Dim fWnd200SEt02 As fWnd200SEt02
        Dim fWnd200SEt03 As fWnd200SEt03
        Dim fWnd200SEt04 As fWnd200SEt04
        Dim fWnd200SEt05 As fWnd200SEt05, fWnd200SEt06 As fWnd200SEt05
        Dim fWnd200SEt07 As fWnd200SEt07, fWnd200SEt08 As fWnd200SEt07, fWnd200SEt09 As fWnd200SEt07
        Dim fWnd200SEt10 As fWnd200SEt07, fWnd200SEt11 As fWnd200SEt07
        Dim fWnd200SEt12 As fWnd200SEt12
        Dim fWnd200SEt13 As fWnd200SEt13
        Dim fWnd200SEt14 As fWnd200SEt14, fWnd200SEt15 As fWnd200SEt14, fWnd200SEt16 As fWnd200SEt14
        Dim fWnd200SEt17 As fWnd200SEt17
        ' *** 10/12/06 Added End ***

        Try
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            '             Offの時は情報を初期化しておく。
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            If BankParamData.intIDX <= 0 Then
                ' Off (0 or below, including −1 for an unknown command) only renames all banks.
                ' Their values and lists stay as they were.
                For i = 0 To 7
                    BankParamData.cboInfo(i).strCaption = STR_OFF
                    BankParamData.cboInfo(i).strCommand = STR_OFF
                Next
                Exit Sub
            End If

            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            '     SEt01から情報を収集すべき場合は、SEt01にアクセスする。
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            If BankParamData.intIDX >= FORM_OFFSET.SEt01 And BankParamData.intIDX < FORM_OFFSET.SEt02 Then
                ' Each range maps to a fixed child form whose gfrmMdiChild index is the SEt number
                ' plus 1.
                fWnd200SEt01 = gfrmMdiChild(2)
                cboInfo = fWnd200SEt01.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt01

                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                '     SEt02から情報を収集すべき場合は、SEt02にアクセスする。
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt02 And BankParamData.intIDX < FORM_OFFSET.SEt03 Then
                fWnd200SEt02 = gfrmMdiChild(3)
                cboInfo = fWnd200SEt02.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt02

                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                '     SEt03から情報を収集すべき場合は、SEt03にアクセスする。
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt03 And BankParamData.intIDX < FORM_OFFSET.SEt04 Then
                fWnd200SEt03 = gfrmMdiChild(4)
                cboInfo = fWnd200SEt03.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt03

                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                '     SEt04から情報を収集すべき場合は、SEt04にアクセスする。
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt04 And BankParamData.intIDX < FORM_OFFSET.SEt05 Then
                fWnd200SEt04 = gfrmMdiChild(5)
                cboInfo = fWnd200SEt04.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt04

                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                '     SEt05-17から情報を収集すべき場合は、SEt05-17にアクセスする。
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt05 And BankParamData.intIDX < FORM_OFFSET.SEt06 Then
                ' SEt05 and SEt06 share the fWnd200SEt05 type, SEt07 to SEt11 share fWnd200SEt07,
                ' and SEt14 to SEt16 share fWnd200SEt14. Each range still reads its own child
                ' form.
                fWnd200SEt05 = gfrmMdiChild(6)
                cboInfo = fWnd200SEt05.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt05

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt06 And BankParamData.intIDX < FORM_OFFSET.SEt07 Then
                fWnd200SEt06 = gfrmMdiChild(7)
                cboInfo = fWnd200SEt06.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt06

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt07 And BankParamData.intIDX < FORM_OFFSET.SEt08 Then
                fWnd200SEt07 = gfrmMdiChild(8)
                cboInfo = fWnd200SEt07.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt07

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt08 And BankParamData.intIDX < FORM_OFFSET.SEt09 Then
                fWnd200SEt08 = gfrmMdiChild(9)
                cboInfo = fWnd200SEt08.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt08

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt09 And BankParamData.intIDX < FORM_OFFSET.SEt10 Then
                fWnd200SEt09 = gfrmMdiChild(10)
                cboInfo = fWnd200SEt09.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt09

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt10 And BankParamData.intIDX < FORM_OFFSET.SEt11 Then
                fWnd200SEt10 = gfrmMdiChild(11)
                cboInfo = fWnd200SEt10.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt10

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt11 And BankParamData.intIDX < FORM_OFFSET.SEt12 Then
                fWnd200SEt11 = gfrmMdiChild(12)
                cboInfo = fWnd200SEt11.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt11

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt12 And BankParamData.intIDX < FORM_OFFSET.SEt13 Then
                fWnd200SEt12 = gfrmMdiChild(13)
                cboInfo = fWnd200SEt12.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt12

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt13 And BankParamData.intIDX < FORM_OFFSET.SEt14 Then
                fWnd200SEt13 = gfrmMdiChild(14)
                cboInfo = fWnd200SEt13.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt13

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt14 And BankParamData.intIDX < FORM_OFFSET.SEt15 Then
                fWnd200SEt14 = gfrmMdiChild(15)
                cboInfo = fWnd200SEt14.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt14

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt15 And BankParamData.intIDX < FORM_OFFSET.SEt16 Then
                fWnd200SEt15 = gfrmMdiChild(16)
                cboInfo = fWnd200SEt15.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt15

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt16 And BankParamData.intIDX < FORM_OFFSET.SEt17 Then
                fWnd200SEt16 = gfrmMdiChild(17)
                cboInfo = fWnd200SEt16.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt16

            ElseIf BankParamData.intIDX >= FORM_OFFSET.SEt17 Then
                fWnd200SEt17 = gfrmMdiChild(18)
                cboInfo = fWnd200SEt17.ComboInfo
                intBaseIndex = FORM_OFFSET.SEt17

            End If

            ' A form without combo information leaves the slot unchanged.
            If cboInfo Is Nothing Then Exit Sub
            ' BankParamDataにData情報を追加
            BankParamData.cboInfo(mintBankNumber).strCaption = cboInfo(BankParamData.intIDX - intBaseIndex).strCaption
            BankParamData.cboInfo(mintBankNumber).strCommand = cboInfo(BankParamData.intIDX - intBaseIndex).strCommand

            BankParamData.cboInfo(mintBankNumber).intComboCount = cboInfo(BankParamData.intIDX - intBaseIndex).intComboCount

            BankParamData.cboInfo(mintBankNumber).nudLimit.decIncriment = cboInfo(BankParamData.intIDX - intBaseIndex).nudLimit.decIncriment
            BankParamData.cboInfo(mintBankNumber).nudLimit.decMax = cboInfo(BankParamData.intIDX - intBaseIndex).nudLimit.decMax
            BankParamData.cboInfo(mintBankNumber).nudLimit.decMin = cboInfo(BankParamData.intIDX - intBaseIndex).nudLimit.decMin
            BankParamData.cboInfo(mintBankNumber).nudLimit.intDecimalPlaces = cboInfo(BankParamData.intIDX - intBaseIndex).nudLimit.intDecimalPlaces
            ' intDecimalPlaces records the scale used for decNUDValue. SetNUDLimit compares it
            ' with newly set decimal places to decide on rescaling.
            BankParamData.intDecimalPlaces(mintBankNumber) = BankParamData.cboInfo(mintBankNumber).nudLimit.intDecimalPlaces
            ' The form's value is multiplied by 10 to the power of the decimal places, so the
            ' value is kept as an integer count of the smallest step.
            BankParamData.cboInfo(mintBankNumber).decNUDValue = ((cboInfo(BankParamData.intIDX - intBaseIndex).decNUDValue) * (10 ^ BankParamData.cboInfo(mintBankNumber).nudLimit.intDecimalPlaces))

            ' Selections are copied only when the form provides them. Otherwise the slot keeps its
            ' previous selections.
            If Not cboInfo(BankParamData.intIDX - intBaseIndex).intSelectedIndex Is Nothing Then
                BankParamData.cboInfo(mintBankNumber).intSelectedIndex(0) = cboInfo(BankParamData.intIDX - intBaseIndex).intSelectedIndex(0)
                BankParamData.cboInfo(mintBankNumber).intSelectedIndex(1) = cboInfo(BankParamData.intIDX - intBaseIndex).intSelectedIndex(1)
                BankParamData.cboInfo(mintBankNumber).intSelectedIndex(2) = cboInfo(BankParamData.intIDX - intBaseIndex).intSelectedIndex(2)
                BankParamData.cboInfo(mintBankNumber).intSelectedIndex(3) = cboInfo(BankParamData.intIDX - intBaseIndex).intSelectedIndex(3)
            End If

            ' コンボ内容Itemのコピー
            ArrCnt = cboInfo(BankParamData.intIDX - intBaseIndex).strItems1.Length - 1
            BankParamData.cboInfo(mintBankNumber).strItems1 = New String(ArrCnt) {}
            For i = 0 To ArrCnt
                BankParamData.cboInfo(mintBankNumber).strItems1(i) = cboInfo(BankParamData.intIDX - intBaseIndex).strItems1(i)
            Next

            ArrCnt = cboInfo(BankParamData.intIDX - intBaseIndex).strItems2.Length - 1
            BankParamData.cboInfo(mintBankNumber).strItems2 = New String(ArrCnt) {}
            For i = 0 To ArrCnt
                BankParamData.cboInfo(mintBankNumber).strItems2(i) = cboInfo(BankParamData.intIDX - intBaseIndex).strItems2(i)
            Next

            ArrCnt = cboInfo(BankParamData.intIDX - intBaseIndex).strItems3.Length - 1
            BankParamData.cboInfo(mintBankNumber).strItems3 = New String(ArrCnt) {}
            For i = 0 To ArrCnt
                BankParamData.cboInfo(mintBankNumber).strItems3(i) = cboInfo(BankParamData.intIDX - intBaseIndex).strItems3(i)
            Next

            ArrCnt = cboInfo(BankParamData.intIDX - intBaseIndex).strItems4.Length - 1
            BankParamData.cboInfo(mintBankNumber).strItems4 = New String(ArrCnt) {}
            For i = 0 To ArrCnt
                BankParamData.cboInfo(mintBankNumber).strItems4(i) = cboInfo(BankParamData.intIDX - intBaseIndex).strItems4(i)
            Next

            ' Bank1～Bank8までの全Bankに選択されたBankと同じコマンドの情報を追加する
            If InitFlag Then
                ' With InitFlag set, every other bank becomes a copy of the loaded bank, replacing
                ' per-bank edits. Callers reacting to a single form change pass False to keep
                ' those edits.
                For i = 0 To 7
                    If i <> mintBankNumber Then

                        BankParamData.cboInfo(i).strCaption = BankParamData.cboInfo(mintBankNumber).strCaption
                        BankParamData.cboInfo(i).strCommand = BankParamData.cboInfo(mintBankNumber).strCommand
                        BankParamData.cboInfo(i).intComboCount = BankParamData.cboInfo(mintBankNumber).intComboCount

                        BankParamData.cboInfo(i).nudLimit.decIncriment = BankParamData.cboInfo(mintBankNumber).nudLimit.decIncriment
                        BankParamData.cboInfo(i).nudLimit.intDecimalPlaces = BankParamData.cboInfo(mintBankNumber).nudLimit.intDecimalPlaces
                        BankParamData.cboInfo(i).nudLimit.decMin = BankParamData.cboInfo(mintBankNumber).nudLimit.decMin
                        BankParamData.cboInfo(i).nudLimit.decMax = BankParamData.cboInfo(mintBankNumber).nudLimit.decMax
                        BankParamData.intDecimalPlaces(i) = BankParamData.cboInfo(mintBankNumber).nudLimit.intDecimalPlaces
                        ' The copied value is already scaled, so it is taken over unchanged.
                        BankParamData.cboInfo(i).decNUDValue = BankParamData.cboInfo(mintBankNumber).decNUDValue
                        BankParamData.cboInfo(i).intSelectedIndex(0) = BankParamData.cboInfo(mintBankNumber).intSelectedIndex(0)
                        BankParamData.cboInfo(i).intSelectedIndex(1) = BankParamData.cboInfo(mintBankNumber).intSelectedIndex(1)
                        BankParamData.cboInfo(i).intSelectedIndex(2) = BankParamData.cboInfo(mintBankNumber).intSelectedIndex(2)
                        BankParamData.cboInfo(i).intSelectedIndex(3) = BankParamData.cboInfo(mintBankNumber).intSelectedIndex(3)
                        'CNTの場合Aを選択する。
                        If blnIntializeFlag And StrConv(BankParamData.cboInfo(i).strCaption, VbStrConv.Lowercase) = "cnt" Then
                            ' During initialisation, CNT gets index 2 in bank 1 and index 1 in
                            ' every other copied bank.
                            If i = 1 Then
                                BankParamData.cboInfo(i).intSelectedIndex(0) = 2
                            Else
                                BankParamData.cboInfo(i).intSelectedIndex(0) = 1
                            End If

                        End If

                        ArrCnt = BankParamData.cboInfo(mintBankNumber).strItems1.Length - 1
                        BankParamData.cboInfo(i).strItems1 = New String(ArrCnt) {}
                        For z = 0 To ArrCnt
                            BankParamData.cboInfo(i).strItems1(z) = BankParamData.cboInfo(mintBankNumber).strItems1(z)
                        Next

                        ArrCnt = BankParamData.cboInfo(mintBankNumber).strItems2.Length - 1
                        BankParamData.cboInfo(i).strItems2 = New String(ArrCnt) {}
                        For z = 0 To ArrCnt
                            BankParamData.cboInfo(i).strItems2(z) = BankParamData.cboInfo(mintBankNumber).strItems2(z)
                        Next

                        ArrCnt = BankParamData.cboInfo(mintBankNumber).strItems3.Length - 1
                        BankParamData.cboInfo(i).strItems3 = New String(ArrCnt) {}
                        For z = 0 To ArrCnt
                            BankParamData.cboInfo(i).strItems3(z) = BankParamData.cboInfo(mintBankNumber).strItems3(z)
                        Next

                        ArrCnt = BankParamData.cboInfo(mintBankNumber).strItems4.Length - 1
                        BankParamData.cboInfo(i).strItems4 = New String(ArrCnt) {}
                        For z = 0 To ArrCnt
                            BankParamData.cboInfo(i).strItems4(z) = BankParamData.cboInfo(mintBankNumber).strItems4(z)
                        Next
                    End If
                Next

            End If

            '連動するコマンドの変更を通知する
            intName = Array.IndexOf(mBankParam, BankParamData)
            ' Array.IndexOf compares structures by value, with array fields compared by reference,
            ' so only a real element of mBankParam is found. Working structures give −1 and raise
            ' no event.
            If intName >= 0 Then
                Select Case BankParamData.cboInfo(mintBankNumber).strCaption.ToLower
                    Case "slh"
                        SLHChanged(intName)

                    Case "sll"
                        SLLChanged(intName)

                    Case "dp1"
                        DPChanged(intName)

                    Case "inp1"
                        INP1Changed(intName)

                End Select
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>数値入力コントロール（NumericUpDown）の各種範囲設定を行います。</summary>
    ''' <param name="intIndex">処理対象バンク番号</param>
    ''' <remarks>出力値範囲のnudLimit設定が行われていることが前提です。</remarks>
    ''' <history>0.99f</history>
    Private Sub SetNUDLimit(Optional ByVal intIndex As Integer = -1)
        ' Sets each numeric slot's per-bank limits from the command's limit table, evaluated with
        ' that bank's INP1 and DP1 codes. Some commands are widened to ±99999. Values are rescaled
        ' when the decimal places of a flagged command move between 0 and 1, then clamped into
        ' range, and the new decimal places are recorded. intIndex limits which slots are handled;
        ' −1 means all of them.
        Dim blnActTempValue As Boolean   ' コマンド非対応機種でも変換
        Dim blnLimitValue As Boolean     ' 通常：True、仮想電流：False
        Dim intDP1Index As Integer = -1                      ' DP1インデックス情報
        Dim intCurrentDecimal, intTargetDecimal As Integer   ' レンジ別小数点位置情報
        Dim blnIsTempValue As Boolean    ' 毎回値の書き換えが必要な場合True
        Dim intINP1PortNo As Integer = -1                    ' ＩＮＰ１のインデックス
        Dim intINP1Value As Integer = -1                     ' ＩＮＰ１の選択値
        Dim intDp1IdxDecimalPlaces As Integer = -1           ' DP1コマンドの小数点位置
        Dim cDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim i, z As Integer
        Dim bgn, ed As Integer
        Dim limitCur As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM

        If mclsLimitParam Is Nothing Then Exit Sub

        If intIndex = -1 Then
            bgn = 0
            ed = IDX_PRM16
        Else
            bgn = intIndex
            ed = intIndex
        End If

        ' Without Exit For, the last slot holding DP1 or INP1 is the one used.
        For i = 0 To IDX_PRM16
            If StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase) = "dp1" Then
                intDP1Index = i
            End If
            If StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase) = "inp1" Then
                intINP1PortNo = i
            End If
        Next

        For z = 0 To 7
            '----設定レンジ内制限値算出

            If intDP1Index >= 0 Then
                ' The selected item's code, converted to Integer, gives the bank's decimal places.
                ' It stays −1 when no slot holds DP1.
                intDp1IdxDecimalPlaces = GetComboSendData(mBankParam(intDP1Index).cboInfo(z).intSelectedIndex(0), mBankParam(intDP1Index).cboInfo(z).strItems1)
            End If

            If intINP1PortNo >= 0 Then
                intINP1Value = GetComboSendData(mBankParam(intINP1PortNo).cboInfo(z).intSelectedIndex(0), mBankParam(intINP1PortNo).cboInfo(z).strItems1)
            End If

            For i = bgn To ed

                ' Combo commands have no numeric limits and are skipped.
                If mBankParam(i).cboInfo(0).intComboCount > 0 Then
                    Continue For
                End If

                ' The function returns Object, so the result is checked by type name before the
                ' cast. Nothing means the command was not found in any limit table.
                Dim objLimitCur As Object = Me.GetOneLimitParams(mBankParam(i).cboInfo(z).strCommand, intINP1Value, intDp1IdxDecimalPlaces)    ' 限界値コピー
                If objLimitCur Is Nothing Then Continue For
                If Not objLimitCur.GetType.Name = "LIMIT_PARAM" Then Continue For

                limitCur = CType(objLimitCur, cSystemDef.LIMIT_PARAM)

                ' The table's limits replace the copied ones for this bank.
                mBankParam(i).cboInfo(z).nudLimit.decIncriment = limitCur.decIncriment
                mBankParam(i).cboInfo(z).nudLimit.intDecimalPlaces = limitCur.intDecimalPlaces
                mBankParam(i).cboInfo(z).nudLimit.decMin = limitCur.decMin
                mBankParam(i).cboInfo(z).nudLimit.decMax = limitCur.decMax

                ' ### 桁揃え処理の判定 ###
                blnIsTempValue = IsTempNUDValue(mBankParam(i).cboInfo(z).strCommand, intINP1Value, _
                                                                    blnLimitValue, blnActTempValue)
                ' 仮想電流モードの場合、範囲を広げ、必要に応じて小数点位置をDPに合わせる
                If blnLimitValue = False Then
                    ' *** 10/08/24 Changed Start ***
                    If blnActTempValue And intINP1Value <> -1 And intDp1IdxDecimalPlaces <> -1 Then
                        ' *** 10/08/24 Changed End ***
                        ' 選択されているDP桁数に増分と小数点位置を合わせる
                        mBankParam(i).cboInfo(z).nudLimit.decIncriment = 10 ^ (-intDp1IdxDecimalPlaces)
                        ' With a known INP1 and DP1 and a command that follows DP, the step
                        ' becomes one unit of the last DP digit; for example, DP 2 gives 0.01.
                        mBankParam(i).cboInfo(z).nudLimit.intDecimalPlaces = intDp1IdxDecimalPlaces
                    End If
                    ' Widened commands accept ±99999, so the editor does not clamp their value
                    ' against the normal range.
                    mBankParam(i).cboInfo(z).nudLimit.decMin = -99999 ' Me.Value = Me.Minimumとなるため
                    mBankParam(i).cboInfo(z).nudLimit.decMax = 99999 ' Me.Value = Me.Maximumとなるため
                End If

                ' intCurrentDecimal is the newly set number of decimal places. intTargetDecimal is
                ' the number the stored value has been scaled with until now.
                intCurrentDecimal = mBankParam(i).cboInfo(z).nudLimit.intDecimalPlaces
                intTargetDecimal = mBankParam(i).intDecimalPlaces(z)
                ' （ケース２）小数点第一位のみ無理やり送らせるケース
                If blnIsTempValue Then
                    ' Example: 255 stored with one decimal (25.5) that now has zero decimals
                    ' becomes MathFix(25.5). The reverse case multiplies by 10, so 25 becomes 250.
                    ' Only commands flagged by IsTempNUDValue are rescaled.
                    If intTargetDecimal = 1 And intCurrentDecimal = 0 Then
                        ' 0.1倍によりキャスト対応不能のため、MathFixにより対応。
                        mBankParam(i).cboInfo(z).decNUDValue = cDef.MathFix(mBankParam(i).cboInfo(z).decNUDValue * 0.1)
                    End If

                    ' （ケース３）小数点第零位のみ無理やり送らせるケース
                    If intTargetDecimal = 0 And intCurrentDecimal = 1 Then
                        mBankParam(i).cboInfo(z).decNUDValue *= 10
                    End If

                End If

                ' Limits are in display units, so they are scaled by the decimal places before
                ' being compared with the stored integer. With a minimum of −99999 and one
                ' decimal, the floor is −999990.
                If mBankParam(i).cboInfo(z).decNUDValue < (mBankParam(i).cboInfo(z).nudLimit.decMin * 10 ^ (intCurrentDecimal)) Then
                    mBankParam(i).cboInfo(z).decNUDValue = (mBankParam(i).cboInfo(z).nudLimit.decMin * 10 ^ (intCurrentDecimal))
                End If

                If mBankParam(i).cboInfo(z).decNUDValue > (mBankParam(i).cboInfo(z).nudLimit.decMax * 10 ^ (intCurrentDecimal)) Then
                    mBankParam(i).cboInfo(z).decNUDValue = (mBankParam(i).cboInfo(z).nudLimit.decMax * 10 ^ (intCurrentDecimal))
                End If

                ' Recorded so the next call knows which scale the value now uses.
                mBankParam(i).intDecimalPlaces(z) = mBankParam(i).cboInfo(z).nudLimit.intDecimalPlaces

            Next
        Next

    End Sub

    ''' <summary>
    ''' Refreshes the item lists of the slot holding strCap from the current lists of its source
    ''' form, for combos 1 to 4 where the form has them. Each bank's selection stays on the item
    ''' with the same code, or falls back to the first item. c/p changes nothing, unknown captions
    ''' return at once, and Nothing does nothing.
    ''' </summary>
    Private Sub SetComboBoxSub(Optional ByVal strCap As String = Nothing)

        Dim i As Integer
        Dim intIdx As Integer = -1
        Dim intSelectedIndex As Integer
        Dim str1 As String() = Nothing
        Dim str2 As String() = Nothing
        Dim str3 As String() = Nothing
        Dim str4 As String() = Nothing

        If Not strCap Is Nothing Then

            Select Case strCap
                Case "c/p"
                Case "fu1"
                    ' Array.LastIndexOf on the form's captions finds the control, and the lists
                    ' CtrlValue returns are cloned before use.
                    str1 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU1"))(0).Clone, String())
                    str2 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU1"))(1).Clone, String())
                Case "fu2"
                    str1 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU2"))(0).Clone, String())
                    str2 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU2"))(1).Clone, String())

                Case "fu3"
                    str1 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU3"))(0).Clone, String())
                    str2 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU3"))(1).Clone, String())
                Case "fu4"
                    str1 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU4"))(0).Clone, String())
                    str2 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU4"))(1).Clone, String())
                Case "fu5"
                    str1 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU5"))(0).Clone, String())
                    str2 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "FU5"))(1).Clone, String())
                Case "loc"
                    str1 = DirectCast(CType(gfrmMdiChild(4), fWnd200SEt03).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(4), fWnd200SEt03).CaptionString, "LoC")).ComboValue.Clone, String())
                Case "cnt"
                    str1 = DirectCast(CType(gfrmMdiChild(5), fWnd200SEt04).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(5), fWnd200SEt04).CaptionString, "CNt")).ComboValue.Clone, String())
                Case "tun"
                    str1 = DirectCast(CType(gfrmMdiChild(5), fWnd200SEt04).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(5), fWnd200SEt04).CaptionString, "tUN")).ComboValue.Clone, String())
                Case "typ"
                    str1 = DirectCast(CType(gfrmMdiChild(5), fWnd200SEt04).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(5), fWnd200SEt04).CaptionString, "tYP")).ComboValue.Clone, String())
                Case "o1f"
                    str1 = DirectCast(CType(gfrmMdiChild(6), fWnd200SEt05).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(6), fWnd200SEt05).CaptionString, "o1F")).ComboValue.Clone, String())
                Case "o2f"
                    str1 = DirectCast(CType(gfrmMdiChild(7), fWnd200SEt05).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(7), fWnd200SEt05).CaptionString, "o2F")).ComboValue.Clone, String())
                Case "o3f"
                    str1 = DirectCast(CType(gfrmMdiChild(8), fWnd200SEt07).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(8), fWnd200SEt07).CaptionString, "o3F")).ComboValue.Clone, String())
                Case "o4f"
                    str1 = DirectCast(CType(gfrmMdiChild(9), fWnd200SEt07).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(9), fWnd200SEt07).CaptionString, "o4F")).ComboValue.Clone, String())
                Case "o5f"
                    str1 = DirectCast(CType(gfrmMdiChild(10), fWnd200SEt07).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(10), fWnd200SEt07).CaptionString, "o5F")).ComboValue.Clone, String())
                Case "o6f"
                    str1 = DirectCast(CType(gfrmMdiChild(11), fWnd200SEt07).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(11), fWnd200SEt07).CaptionString, "o6F")).ComboValue.Clone, String())
                Case "o7f"
                    str1 = DirectCast(CType(gfrmMdiChild(12), fWnd200SEt07).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(12), fWnd200SEt07).CaptionString, "o7F")).ComboValue.Clone, String())
                Case "ci1"
                    str1 = DirectCast(CType(gfrmMdiChild(13), fWnd200SEt12).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(13), fWnd200SEt12).CaptionString, "CI1")).ComboValue.Clone, String())
                Case "ci2"
                    str1 = DirectCast(CType(gfrmMdiChild(13), fWnd200SEt12).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(13), fWnd200SEt12).CaptionString, "CI2")).ComboValue.Clone, String())
                Case "dif"
                    str1 = DirectCast(CType(gfrmMdiChild(14), fWnd200SEt13).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(14), fWnd200SEt13).CaptionString, "dIF"))(0).Clone, String())
                    str2 = DirectCast(CType(gfrmMdiChild(14), fWnd200SEt13).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(14), fWnd200SEt13).CaptionString, "dIF"))(1).Clone, String())
                    str3 = DirectCast(CType(gfrmMdiChild(14), fWnd200SEt13).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(14), fWnd200SEt13).CaptionString, "dIF"))(2).Clone, String())
                    str4 = DirectCast(CType(gfrmMdiChild(14), fWnd200SEt13).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(14), fWnd200SEt13).CaptionString, "dIF"))(3).Clone, String())
                Case "tmf1"
                    str1 = DirectCast(CType(gfrmMdiChild(15), fWnd200SEt14).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(15), fWnd200SEt14).CaptionString, "tMF1")).ComboValue.Clone, String())
                Case "tmf2"
                    str1 = DirectCast(CType(gfrmMdiChild(16), fWnd200SEt14).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(16), fWnd200SEt14).CaptionString, "tMF2")).ComboValue.Clone, String())
                Case "tmf3"
                    str1 = DirectCast(CType(gfrmMdiChild(17), fWnd200SEt14).CtrlValue(Array.LastIndexOf(CType(gfrmMdiChild(17), fWnd200SEt14).CaptionString, "tMF3")).ComboValue.Clone, String())
                Case Else
                    Exit Sub
            End Select

            For i = 0 To IDX_PRM16

                ' Only the first slot with this caption is updated.
                If StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase) = strCap Then

                    intIdx = i

                    Exit For

                End If

            Next

            If intIdx >= 0 Then

                For i = 0 To 7

                    ' The current selection is looked up before the list is replaced, so the match
                    ' uses the old item's code.
                    If str1 IsNot Nothing AndAlso mBankParam(intIdx).cboInfo(i).intSelectedIndex(0) >= 0 Then

                        intSelectedIndex = GetSelectedIndex(str1, mBankParam(intIdx).cboInfo(i).strItems1(mBankParam(intIdx).cboInfo(i).intSelectedIndex(0)))
                        mBankParam(intIdx).cboInfo(i).strItems1 = CType(str1.Clone, String())
                        If intSelectedIndex < 0 Then
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(0) = 0
                        Else
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(0) = intSelectedIndex
                        End If
                    End If

                    If str2 IsNot Nothing AndAlso mBankParam(intIdx).cboInfo(i).intSelectedIndex(1) >= 0 Then

                        intSelectedIndex = GetSelectedIndex(str2, mBankParam(intIdx).cboInfo(i).strItems2(mBankParam(intIdx).cboInfo(i).intSelectedIndex(1)))
                        mBankParam(intIdx).cboInfo(i).strItems2 = CType(str2.Clone, String())
                        If intSelectedIndex < 0 Then
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(1) = 0
                        Else
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(1) = intSelectedIndex
                        End If
                    End If

                    If str3 IsNot Nothing AndAlso mBankParam(intIdx).cboInfo(i).intSelectedIndex(2) >= 0 Then

                        intSelectedIndex = GetSelectedIndex(str3, mBankParam(intIdx).cboInfo(i).strItems3(mBankParam(intIdx).cboInfo(i).intSelectedIndex(2)))
                        mBankParam(intIdx).cboInfo(i).strItems3 = CType(str3.Clone, String())
                        If intSelectedIndex < 0 Then
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(2) = 0
                        Else
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(2) = intSelectedIndex
                        End If
                    End If

                    If str4 IsNot Nothing AndAlso mBankParam(intIdx).cboInfo(i).intSelectedIndex(3) >= 0 Then

                        intSelectedIndex = GetSelectedIndex(str4, mBankParam(intIdx).cboInfo(i).strItems4(mBankParam(intIdx).cboInfo(i).intSelectedIndex(3)))
                        mBankParam(intIdx).cboInfo(i).strItems4 = CType(str4.Clone, String())
                        If intSelectedIndex < 0 Then
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(3) = 0
                        Else
                            mBankParam(intIdx).cboInfo(i).intSelectedIndex(3) = intSelectedIndex
                        End If
                    End If


                Next

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the index of the first item in strList whose leading characters equal the code of
    ''' strData (its text before the colon), comparing as many characters as that code has. Returns
    ''' −1 when nothing matches or the code is empty. The result is typed Object, and callers
    ''' convert it.
    ''' </summary>
    Private Function GetSelectedIndex(ByVal strList() As String, ByVal strData As String)

        Dim strtmp As String = strData.Substring(0, strData.IndexOf(":"))
        Dim intIndex1 As Integer = 0
        Dim intindex2 As Integer = -1

        If Not strtmp.Equals(String.Empty) Then
            For Each tmp As String In strList
                If strtmp.Equals(tmp.Substring(0, strData.IndexOf(":"))) Then
                    intindex2 = intIndex1
                    Exit For
                End If
                intIndex1 += 1
            Next
        End If
        Return intindex2

    End Function

    ''' <summary>
    ''' Narrows dependent combo lists in every bank: INP1's input kind limits DP1, the CNT selection
    ''' limits TUN, and the TUN selection limits TYP. A strCap of inp1, cnt or tun runs only that
    ''' step, while Nothing or any other caption runs all three. SetComboBoxSub then refreshes the
    ''' lists copied from the source forms.
    ''' </summary>
    Private Sub SetComboBox(Optional ByVal strCap As String = Nothing)

        Dim intInpIndex As Integer = -1
        Dim intCntIndex As Integer = -1
        Dim intDp1Index As Integer = -1
        Dim intTunIndex As Integer = -1
        Dim intTypIndex As Integer = -1
        Dim intDeclaration1 As Integer = 0
        Dim intDeclaration2 As Integer = 2
        Dim z, i As Integer
        Dim strTemp As String
        Dim Item() As String
        Dim intSelectedIndex As Integer
        Dim intSelectedIndexInp As Integer = -1

        If strCap IsNot Nothing Then

            Select Case strCap
                Case "inp1"
                    intDeclaration1 = 0
                    intDeclaration2 = 0
                Case "cnt"
                    intDeclaration1 = 1
                    intDeclaration2 = 1
                Case "tun"
                    intDeclaration1 = 2
                    intDeclaration2 = 2
            End Select

        End If


        ' Without Exit For, the last slot holding each command is the one used.
        For i = 0 To IDX_PRM16

            strTemp = StrConv(mBankParam(i).cboInfo(0).strCaption.Trim, VbStrConv.Lowercase)
            If strTemp = "inp1" Then
                intInpIndex = i
            End If
            If strTemp = "cnt" Then
                intCntIndex = i
            End If
            If strTemp = "dp1" Then
                intDp1Index = i
            End If
            If strTemp = "tun" Then
                intTunIndex = i
            End If
            If strTemp = "typ" Then
                intTypIndex = i
            End If
        Next

        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
        '             連動している項目を更新する
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
        For intDeclaration1 = intDeclaration1 To intDeclaration2
            Select Case intDeclaration1

                Case 0  'インプットの場合

                    For i = 0 To 7
                        If Not intDp1Index < 0 Then
                            If Not intInpIndex < 0 Then
                                ' intSelectedIndexInp is the INP1 item code. It stays −1 when no
                                ' slot holds INP1, and IsInpEvt then receives −1.
                                intSelectedIndexInp = GetComboSendData(mBankParam(intInpIndex).cboInfo(i).intSelectedIndex(0), mBankParam(intInpIndex).cboInfo(i).strItems1)
                            End If
                            ' An IsInpEvt result of 0 allows the first two DP1 entries, 1 allows
                            ' only the first, and 2 allows all of them. Other results leave the
                            ' list unchanged.
                            Select Case mclsLimitParam.IsInpEvt(intSelectedIndexInp)
                                Case 0
                                    'T/C入力の場合、0.1℃単位でのみ、入力可能と判断
                                    ReDim Item(1)
                                    For z = 0 To 1
                                        If z = gstrCboParamDP1.Length Then Exit For
                                        Item(z) = gstrCboParamDP1(z)
                                    Next
                                    mBankParam(intDp1Index).cboInfo(i).strItems1 = Item
                                Case 1
                                    'イベントの場合、0（単位なし）のみ、入力可能と判断
                                    ReDim Item(0)
                                    For z = 0 To 0
                                        If z = gstrCboParamDP1.Length Then Exit For
                                        Item(z) = gstrCboParamDP1(z)
                                    Next
                                    mBankParam(intDp1Index).cboInfo(i).strItems1 = Item
                                Case 2
                                    'アナログ入力の場合、全種類が入力可能と判断
                                    ReDim Item(gstrCboParamDP1.Length - 1)
                                    For z = 0 To gstrCboParamDP1.Length - 1
                                        Item(z) = gstrCboParamDP1(z)
                                    Next
                                    mBankParam(intDp1Index).cboInfo(i).strItems1 = Item
                            End Select
                            'コンボ範囲が変わった時に、範囲を超えている場合、配列の最後を示す。
                            If mBankParam(intDp1Index).cboInfo(i).intSelectedIndex(0) >= mBankParam(intDp1Index).cboInfo(i).strItems1.Length Then
                                mBankParam(intDp1Index).cboInfo(i).intSelectedIndex(0) = mBankParam(intDp1Index).cboInfo(i).strItems1.Length - 1
                            End If
                        End If
                    Next


                Case 1  'cntの場合

                    For i = 0 To 7
                        If Not intTunIndex < 0 Then
                            If Not intCntIndex < 0 Then
                                ' Uses the CNT selection index. Without a CNT slot, the current
                                ' IdxCNT text is parsed instead.
                                intSelectedIndex = mBankParam(intCntIndex).cboInfo(i).intSelectedIndex(0)
                            Else
                                intSelectedIndex = Integer.Parse(mclsLimitParam.IdxCNT)
                            End If
                            ' Only CNT index 3 allows every TUN entry; any other index gives the
                            ' first two, in the current language. The TUN selection is not clamped
                            ' here.
                            If intSelectedIndex <> 3 Then
                                'CNTの場合、A,Bしか選択できないようにする
                                ReDim Item(1)
                                For z = 0 To 1
                                    If z = gstrCboParamTUN.Length Then Exit For
                                    Item(z) = gstrCboParamTUN(gintOsLanguage, z)
                                Next
                                mBankParam(intTunIndex).cboInfo(i).strItems1 = Item
                            Else
                                ReDim Item(gstrCboParamTUN.GetUpperBound(1))
                                For z = 0 To gstrCboParamTUN.GetUpperBound(1)
                                    Item(z) = gstrCboParamTUN(gintOsLanguage, z)
                                Next
                                mBankParam(intTunIndex).cboInfo(i).strItems1 = Item
                            End If
                        End If
                    Next
                Case 2          'tunの場合

                    ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
                    '                typはtunの選択によってitemsが変化する
                    ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
                    For i = 0 To 7
                        If Not intTypIndex < 0 Then

                            If Not intTunIndex < 0 Then
                                ' TUN's index plus 1 is compared, so a TUN index of 1 or 3 (or an
                                ' IdxTUN of 2 or 4) limits TYP to its first two entries.
                                intSelectedIndex = mBankParam(intTunIndex).cboInfo(i).intSelectedIndex(0) + 1
                            Else
                                intSelectedIndex = Integer.Parse(mclsLimitParam.IdxTUN)
                            End If

                            If intSelectedIndex = 2 Or intSelectedIndex = 4 Then
                                ReDim Item(1)
                                For z = 0 To 1
                                    If z = gstrCboParamTYP.Length Then Exit For
                                    Item(z) = gstrCboParamTYP(z)
                                Next
                                mBankParam(intTypIndex).cboInfo(i).strItems1 = Item
                            Else
                                ReDim Item(gstrCboParamTYP.Length - 1)
                                For z = 0 To gstrCboParamTYP.Length - 1
                                    Item(z) = gstrCboParamTYP(z)
                                Next
                                mBankParam(intTypIndex).cboInfo(i).strItems1 = Item
                            End If
                            'コンボ範囲が変わった時に、範囲を超えている場合、配列の最後を示す。
                            If mBankParam(intTypIndex).cboInfo(i).intSelectedIndex(0) >= mBankParam(intTypIndex).cboInfo(i).strItems1.Length Then
                                mBankParam(intTypIndex).cboInfo(i).intSelectedIndex(0) = mBankParam(intTypIndex).cboInfo(i).strItems1.Length - 1
                            End If

                        End If

                    Next

            End Select
        Next

        ' The lists copied from the source forms are refreshed last, and only for strCap.
        SetComboBoxSub(strCap)

    End Sub

    ''' <summary>
    ''' Hides and resets every editor. For a non-Off slot, it then shows the bank titles and either
    ''' one numeric editor or one to four stacked combos per bank, filled from the slot. The loaded
    ''' bank's row is disabled. An intIndex outside 0 to 15 means the selected slot, and nothing
    ''' happens while no slot is selected.
    ''' </summary>
    Private Sub DisplayBankParam(Optional ByVal intIndex As Integer = -1)

        Dim i, z As Integer             ' for文制御用
        Dim intItemsCount As Integer    ' 選択されたコンボの要素数を格納
        Dim pntBase As Point            ' ポイント情報の取得用
        Dim arrCboValue As List(Of NotWheelComboBox())
        Dim arr0 As NotWheelComboBox()
        Dim dbCboNUD As NotWheelComboBox

        If mintSelectIndex < 0 Then
            Exit Sub
        End If
        If intIndex < 0 Or intIndex > IDX_PRM16 Then
            intIndex = mintSelectIndex
        End If

        Try
            For i = 0 To 7

                mcboValue1(i).Location = mInitPoint(i)
                mcboValue2(i).Location = mInitPoint(i)
                mcboValue3(i).Location = mInitPoint(i)
                mcboValue4(i).Location = mInitPoint(i)
                mnudValue(i).Location = mInitPoint(i)

                mlblTitle(i).Top = mInitPoint(i).Y
                mlblTitle(i).Visible = False
                mnudValue(i).Visible = False
                mcboValue1(i).Visible = False
                mcboValue2(i).Visible = False
                mcboValue3(i).Visible = False
                mcboValue4(i).Visible = False
                mnudValue(i).Enabled = True
                mcboValue1(i).Enabled = True
                mcboValue2(i).Enabled = True
                mcboValue3(i).Enabled = True
                mcboValue4(i).Enabled = True
            Next


            ' Off slots leave all titles and editors hidden.
            If mBankParam(intIndex).intIDX <= 0 Then
                'Offの時の処理
                Exit Sub
            End If

            For i = 0 To 7
                mlblTitle(i).Visible = True
            Next
            ' The row of mintBankNumber is read-only, because GetBankParam reloads it from the
            ' source form.
            mnudValue(mintBankNumber).Enabled = False
            mcboValue1(mintBankNumber).Enabled = False
            mcboValue2(mintBankNumber).Enabled = False
            mcboValue3(mintBankNumber).Enabled = False
            mcboValue4(mintBankNumber).Enabled = False
            '-----------------------------------------------------
            '            配置済Controlに値を追加
            '-----------------------------------------------------

            If mBankParam(intIndex).cboInfo(0).intComboCount = 0 Then
                'NumericUpDown常時表示
                For i = 0 To 7

                    mnudValue(i).Visible = True

                    'NUDのMaxMinIncrimentセット(順番に指定しないと、それぞれのMaxMin関係でリセットされてしまう）
                    mnudValue(i).Maximum = 99999
                    mnudValue(i).Minimum = -99999
                    ' decNUDValue is converted back to display units, so 125 with one decimal
                    ' gives 12.5.
                    mnudValue(i).Value = (mBankParam(intIndex).cboInfo(i).decNUDValue * (10 ^ (-mBankParam(intIndex).cboInfo(i).nudLimit.intDecimalPlaces)))

                    ' Minimum is −99999 at this point, so for any maximum above it the maximum is
                    ' set first; otherwise the minimum goes first. Narrowing the range may move
                    ' Value into it, which also updates the stored value through
                    ' mnudValue_ValueChanged.
                    If mnudValue(i).Minimum < mBankParam(intIndex).cboInfo(i).nudLimit.decMax Then
                        mnudValue(i).Maximum = mBankParam(intIndex).cboInfo(i).nudLimit.decMax
                        mnudValue(i).Minimum = mBankParam(intIndex).cboInfo(i).nudLimit.decMin
                    Else
                        mnudValue(i).Minimum = mBankParam(intIndex).cboInfo(i).nudLimit.decMin
                        mnudValue(i).Maximum = mBankParam(intIndex).cboInfo(i).nudLimit.decMax
                    End If

                    mnudValue(i).Increment = mBankParam(intIndex).cboInfo(i).nudLimit.decIncriment
                    mnudValue(i).DecimalPlaces = mBankParam(intIndex).cboInfo(i).nudLimit.intDecimalPlaces

                    mnudValue(i).Location = mInitPoint(i)
                    mlblTitle(i).Top = mnudValue(i).Top

                Next

                Exit Sub

            Else
                ' Combos are stacked: each extra combo sits 1.1 heights lower (26 pixels after
                ' rounding 26.4), and the next bank starts 1.5 heights (36 pixels) below the last
                ' combo. Rows are laid out afresh from the first home point.
                pntBase = mInitPoint(0)
                'Combobox常時表示
                For i = 0 To 7

                    mcboValue1(i).Items.Clear()

                    For z = 0 To mBankParam(intIndex).cboInfo(i).strItems1.Length - 1
                        mcboValue1(i).Items.Add(mBankParam(intIndex).cboInfo(i).strItems1(z))
                    Next

                    intItemsCount = mBankParam(intIndex).cboInfo(i).intSelectedIndex(0)

                    ' A stored selection outside the list shows the first item.
                    If intItemsCount < 0 Or intItemsCount >= mcboValue1(i).Items.Count Then
                        mcboValue1(i).SelectedIndex = 0
                    Else
                        mcboValue1(i).SelectedIndex = intItemsCount
                    End If

                    mcboValue1(i).Visible = True
                    mcboValue1(i).Location = pntBase
                    ' Each bank title follows its first combo.
                    mlblTitle(i).Top = mcboValue1(i).Top

                    If mBankParam(intIndex).cboInfo(0).intComboCount >= 2 Then

                        pntBase.Y = pntBase.Y + mInitSize.Height * 1.1

                        mcboValue2(i).Items.Clear()

                        For z = 0 To mBankParam(intIndex).cboInfo(i).strItems2.Length - 1
                            mcboValue2(i).Items.Add(mBankParam(intIndex).cboInfo(i).strItems2(z))
                        Next

                        intItemsCount = mBankParam(intIndex).cboInfo(i).intSelectedIndex(1)

                        If intItemsCount < 0 Or intItemsCount >= mcboValue2(i).Items.Count Then
                            mcboValue2(i).SelectedIndex = 0
                        Else
                            mcboValue2(i).SelectedIndex = intItemsCount
                        End If

                        mcboValue2(i).Visible = True
                        mcboValue2(i).Location = pntBase
                    End If

                    If mBankParam(intIndex).cboInfo(0).intComboCount >= 3 Then

                        pntBase.Y = pntBase.Y + mInitSize.Height * 1.1

                        mcboValue3(i).Items.Clear()

                        For z = 0 To mBankParam(intIndex).cboInfo(i).strItems3.Length - 1
                            mcboValue3(i).Items.Add(mBankParam(intIndex).cboInfo(i).strItems3(z))
                        Next

                        intItemsCount = mBankParam(intIndex).cboInfo(i).intSelectedIndex(2)

                        If intItemsCount < 0 Or intItemsCount >= mcboValue3(i).Items.Count Then
                            mcboValue3(i).SelectedIndex = 0
                        Else
                            mcboValue3(i).SelectedIndex = intItemsCount
                        End If

                        mcboValue3(i).Visible = True
                        mcboValue3(i).Location = pntBase
                    End If

                    If mBankParam(intIndex).cboInfo(0).intComboCount >= 4 Then

                        pntBase.Y = pntBase.Y + mInitSize.Height * 1.1

                        mcboValue4(i).Items.Clear()

                        For z = 0 To mBankParam(intIndex).cboInfo(i).strItems4.Length - 1
                            mcboValue4(i).Items.Add(mBankParam(intIndex).cboInfo(i).strItems4(z))
                        Next

                        intItemsCount = mBankParam(intIndex).cboInfo(i).intSelectedIndex(3)

                        If intItemsCount < 0 Or intItemsCount >= mcboValue4(i).Items.Count Then
                            mcboValue4(i).SelectedIndex = 0
                        Else
                            mcboValue4(i).SelectedIndex = intItemsCount
                        End If

                        mcboValue4(i).Visible = True
                        mcboValue4(i).Location = pntBase
                    End If

                    pntBase.Y = pntBase.Y + mInitSize.Height * 1.5
                Next
            End If

            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            '                CBOの幅調整（ドロップダウンリストの幅も同時に調整）
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 

            '配列に追加
            arrCboValue = New List(Of NotWheelComboBox())

            arrCboValue.Add(mcboValue1)

            arrCboValue.Add(mcboValue2)

            arrCboValue.Add(mcboValue3)

            arrCboValue.Add(mcboValue4)

            ' Dropdown widths are adjusted for all 32 combos, hidden ones included.
            For Each arr0 In arrCboValue
                For Each dbCboNUD In arr0

                    ' ドロップダウンリストサイズ調整処理
                    SystemDef.SystemDefWrap.cSystemDef.ComboBoxAutoDropDownWidth(dbCboNUD)

                Next dbCboNUD
            Next arr0

        Catch ex As Exception

        End Try

    End Sub

    '*************************************************************************************
    ' 　機能 : 毎回、値書き換えが必要とされるデータの判定
    ' 　引数 : strCmd = コマンド
    ' 　　　   intValINP = INP1の選択値
    '          blnLimit (True:通常,False:仮想電流)
    '          blnDp (True:小数点位置をDPに合わせる,False:通常)
    ' 　戻り値  : 毎回、値書き換えが必要な場合：True
    '　　　　　　　毎回、値書き換えが必要とされない場合：False
    ' 作成：20100729
    '******************************************(ここから)********************************************
    Private Function IsTempNUDValue(ByVal strCmd As String, ByVal intValINP As Integer, _
                                                    ByRef blnLimit As Boolean, ByRef blnDp As Boolean) As Boolean
        ' Classifies a command for SetNUDLimit. blnLimit False widens its range, and blnDp True
        ' lets its step and decimals follow DP1. The result is True, meaning stored values need
        ' rescaling, only for listed commands when IsInpType of the INP1 code is 0. Empty Case
        ' arms keep the defaults, because Visual Basic does not fall through to the next arm.
        ' Commands are compared with their padding, as in " C1".
        IsTempNUDValue = False      ' 戻り値の初期化
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        '            毎回書き込みが必要とされている場合は「true」
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        blnLimit = True             ' 仮想電流利用判定フラグの初期化
        blnDp = False               ' 初期化

        Select Case strCmd
            Case "FSH", "FSL"   '                                   (1) FSH,FSL
                blnLimit = False
                blnDp = True
            Case "PX1", "PX2", "PY1", "PY2"
                '                                                   (2) PX1,PX2,PY1,PY2
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True
            Case "PVG", "PG2"
            Case "PVS", "PS2"
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True
            Case "PDF", "PF2"
            Case "FH2", "FL2"
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True
            Case "SV1", "SLH", "SLL"
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True
            Case "MV1", "MH1", "ML1"
                '                                                   (6) MV1,MH1,ML1
                blnLimit = False

            Case "M1G"
                '                                                   (7) M1G
            Case "ATG"                                              '(8) ATG

            Case "ATC", "1TS", "1PS", " C1", "2TS", "2PS", " C2"
                '                                                   (9) ATC,1TS,1PS,C1,2TS,2PS,C2

                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True

            Case "CP1", "CP2", " DB"
                '                                                   (10) CP1,CP2,DB

                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True

            Case " P1", " I1", " D1", " T1", "ARW", "OU1", "OD1", "OU2", "OD2"
                ' 毎回書き込みが必要とされていない場合
            Case "SFM", "1MS", "FA1", "FA2"
                blnLimit = False
            Case "LP1", "LP2", "FD1", "FD2", "ND1", "ND2"
            Case "MV2", "2MS"
                blnLimit = False
            Case "M2G", " P2", " T2"
            Case "MH2", "ML2", "PBB"
                blnLimit = False
            Case "RMP", "VLT", "VDB", "ASP", " MD", "RP1"
            Case "E1H", "E1L", "E2H", "E2L", "E3H", "E3L", "E4H", "E4L", "E5H", "E5L", "E6H", "E6L", "E7H", "E7L"
                '                                                          (11) E1H,E1L,E2H,E2L,E3H,E3L,E4H,E4L,E5H,E5L,E6H,E6L,E7H,E7L
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True

            Case "E1C", "E2C", "E3C", "E4C", "E5C", "E6C", "E7C"
                '                                                          (12) E1C,E2C,E3C,E4C,E5C,E6C,E7C
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True
            Case "E1T", "E2T", "E3T", "E4T", "E5T", "E6T", "E7T"
            Case "TH1", "TL1", "TH2", "TL2", "TSV", "TS2", "TS3"
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True
            Case " TC", "TC2", "TC3", "CT1", "CT2"
            Case "PVC"
                If mclsLimitParam.IsInpType(intValINP) = 0 Then IsTempNUDValue = True
                blnLimit = False
                blnDp = True
        End Select


    End Function
    '###################################(ここまで)##################################################

#End Region

#Region "その他のイベント"

    ''' <summary>
    ''' Restores a scroll position stored as a Point in the panel's Tag once, on the panel's next
    ''' move, then clears the Tag.
    ''' </summary>
    Private Sub pnlControl_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlControl.LocationChanged
        Dim pnl As Control = CType(sender, Control)
        Dim pntCtrlLocation, pntScroll As System.Drawing.Point
        If pnl.Tag IsNot Nothing Then
            pntCtrlLocation = CType(pnl.Tag, Point)
            pnl.Tag = Nothing
            pnlControl.AutoScrollPosition = pntCtrlLocation
        End If
    End Sub

    Private Sub pnlControl_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlControl.MouseHover
        ' Focusing the panel on hover sends mouse-wheel input to it for scrolling.
        pnlControl.Focus()
    End Sub

#End Region

#Region "初期化イベント"

    ''' <summary>フォームのEnabledプロパティが変更された際に実行されます。</summary>
    ''' <history>0.99m</history>
    Private Sub fWnd200SEt21_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        ' Every enable change of the form goes through ControlEnabled, which also applies the key
        ' lock.
        Me.ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt21_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub fWnd200SEt21_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub fWnd200SEt21_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The window caption copies the group box title.
        Me.Text = Me.grpBase.Text                    ' フォームタイトルグループ枠と一致

    End Sub

    Private Sub fWnd200SEt21_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    Private Sub fWnd200SEt21_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region

#Region "画面制御イベント"

    ''' <summary>
    ''' Announces SLH values per bank in display units: the stored value times 10 to the power of
    ''' minus DP. DP is that bank's DP1 selection index, or ValDP when there is no DP1 slot. For
    ''' example, 1234 with DP index 1 gives 123.4. The DP1 slot is found by the exact, untrimmed
    ''' caption dP1.
    ''' </summary>
    Private Sub SLHChanged(ByVal intIdx As Integer)

        Dim i As Integer
        Dim intDpIndex As Integer = -1
        Dim decimals() As Decimal = New Decimal(7) {}

        For i = 0 To mBankParam.Length - 1
            If mBankParam(i).cboInfo(0).strCaption = "dP1" Then
                intDpIndex = i
                Exit For
            End If
        Next

        For i = 0 To 7
            If intDpIndex < 0 Then
                decimals(i) = mBankParam(intIdx).cboInfo(i).decNUDValue * (10 ^ -mclsLimitParam.ValDP)
            Else
                decimals(i) = mBankParam(intIdx).cboInfo(i).decNUDValue * (10 ^ -mBankParam(intDpIndex).cboInfo(i).intSelectedIndex(0))
            End If
        Next

        RaiseEvent OnValSLHChanged(decimals)
    End Sub

    ''' <summary>
    ''' Same conversion as SLHChanged, applied to the SLL slot.
    ''' </summary>
    Private Sub SLLChanged(ByVal intIdx As Integer)
        Dim i As Integer
        Dim intDPCurrentIndex As Integer = -1
        Dim decimals() As Decimal = New Decimal(7) {}

        For i = 0 To mBankParam.Length - 1
            If mBankParam(i).cboInfo(0).strCaption = "dP1" Then
                intDPCurrentIndex = i
                Exit For
            End If
        Next


        For i = 0 To 7
            If intDPCurrentIndex < 0 Then
                decimals(i) = mBankParam(intIdx).cboInfo(i).decNUDValue * (10 ^ -mclsLimitParam.ValDP)
            Else
                decimals(i) = mBankParam(intIdx).cboInfo(i).decNUDValue * (10 ^ -(mBankParam(intDPCurrentIndex).cboInfo(i).intSelectedIndex(0)))
            End If
        Next


        RaiseEvent OnValSLLChanged(decimals)

    End Sub

    ''' <summary>
    ''' Announces DP1's selection index for each bank, not its item code.
    ''' </summary>
    Private Sub DPChanged(ByVal intIdx As Integer)
        Dim i As Integer
        Dim intDecimalPlaces(7) As Integer

        For i = 0 To 7
            intDecimalPlaces(i) = mBankParam(intIdx).cboInfo(i).intSelectedIndex(0)
        Next

        RaiseEvent OnValDPChanged(intDecimalPlaces)
    End Sub

    ''' <summary>
    ''' Announces INP1's selection index for each bank, not its item code.
    ''' </summary>
    Private Sub INP1Changed(ByVal intIdx As Integer)
        Dim i As Integer
        Dim inp1(7) As Integer

        For i = 0 To 7
            inp1(i) = mBankParam(intIdx).cboInfo(i).intSelectedIndex(0)
        Next

        RaiseEvent OnValINP1Changed(inp1)
    End Sub

    ' 内容 : 指定引数に基づき、コマンドの限界値パラメータを取得する
    ' 　引数 : strCommand(実行コマンド),  intValInp　(コマンドINP1),  intDP　(コマンドDP)
    '         返値：LIMIT_PARAM（見つからない場合はNothing）
    '           decIncriment As Decimal:数値増分
    '           intDecimalPlaces As Integer：小数点位置
    '           decMin As Decimal：入力数値MIN
    '           decMax As Decimal：入力数値MAX
    '******************************************(ここから)********************************************
    Private Function GetOneLimitParams(ByVal strCommand As String, ByVal intValInp As Integer, ByVal intDP As Integer)
        ' Looks up a command's limits on a deep copy of the limit state, with IdxINP and IdxDP set
        ' to the given bank's values (−1 keeps the current ones), so the shared state is not
        ' changed. Child forms 2 to 21 are searched in order, and the first table holding the
        ' command wins. Returns Nothing when none does, otherwise an Object holding a LIMIT_PARAM.
        Dim cls As cLimitParam200
        Dim i As Integer
        cls = mclsLimitParam.DeepCopy
        '===============================================
        '            現在の制御状態を複製
        '===============================================
        If intValInp <> -1 Then
            cls.IdxINP = intValInp.ToString
        End If

        If intDP <> -1 Then
            cls.IdxDP = intDP.ToString
        End If

        Dim objOneParams As System.Collections.Hashtable = Nothing
        Dim oneLimit As Object = Nothing

        If strCommand = STR_OFF Then
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            '         数値入力不可の場合、以下の値で入力を制限する
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            oneLimit = New cSystemDef.LIMIT_PARAM With {
                .decMax = 99999,
                .decMin = -99999,
                .decIncriment = 1,
                .intDecimalPlaces = 0
            }
            Return oneLimit
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            '                  ("oFF"でなければ)コマンド抽出
            ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
        Else
            ' The loop is bounded by gfrmMdiChild.Length, so with fewer child forms fewer tables
            ' are searched.
            For i = 0 To (gfrmMdiChild.Length - 1)
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                '    それぞれの画面に対応する制限仕様を取得する
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                Select Case i
                    Case 0, 1 : Continue For
                    Case 2 : objOneParams = cls.GetSEt01Param()
                    Case 3 : objOneParams = cls.GetSEt02Param()
                    Case 4 : objOneParams = cls.GetSEt03Param()
                    Case 5 : objOneParams = cls.GetSEt04Param()
                    Case 6 : objOneParams = cls.GetSEt0xOutxParam(0)
                    Case 7 : objOneParams = cls.GetSEt0xOutxParam(1)
                    Case 8 : objOneParams = cls.GetSEt0xOutxParam(2)
                    Case 9 : objOneParams = cls.GetSEt0xOutxParam(3)
                    Case 10 : objOneParams = cls.GetSEt0xOutxParam(4)
                    Case 11 : objOneParams = cls.GetSEt0xOutxParam(5)
                    Case 12 : objOneParams = cls.GetSEt0xOutxParam(6)
                    Case 13 : objOneParams = cls.GetSEt12Param
                    Case 14 : objOneParams = cls.GetSEt13Param
                    Case 15 : objOneParams = cls.GetSEt1xTImerxParam(0)
                    Case 16 : objOneParams = cls.GetSEt1xTImerxParam(1)
                    Case 17 : objOneParams = cls.GetSEt1xTImerxParam(2)
                    Case 18 : objOneParams = cls.GetSEt17Param
                    Case 19 : objOneParams = cls.GetSEt18Param
                    Case 20 : objOneParams = cls.GetSEt19Param
                    Case 21 : objOneParams = cls.GetSEt20Param

                    Case Else : Continue For

                End Select
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                '                 制限仕様が空であるフォームはスキップ ###
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                If objOneParams Is Nothing Then Continue For

                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
                '      コマンドが見つかった場合、その制限値を返す
                ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
                If Not objOneParams.Contains(strCommand) Then Continue For
                oneLimit = CType(objOneParams.Item(strCommand), cSystemDef.ITEM_INFO).LimitParam
                '    ### フォーム収集ルーチン終了 ###
                Exit For
            Next
        End If
        cls = Nothing
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        '                制限仕様が見当たらない場合、空のデータを返す
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -

        Return oneLimit

    End Function
    '###################################(ここまで)##################################################
#End Region

    Private Sub uchkBankRW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uchkBankRW.CheckedChanged

        ' mctrlMain.BankReadWrite gates mctrlMain_OnGetBankComplete, so bank reads are applied
        ' only while this box is checked.
        mctrlMain.BankReadWrite = uchkBankRW.Checked

    End Sub

    Public ReadOnly Property SelectStateBankReadWrite As Integer
        Get
            ' Returns 1 when the box is checked and 0 otherwise.
            Return IIf(uchkBankRW.Checked, 1, 0)
        End Get
    End Property

    Public Sub SetSelectAll()

        ' Checking the box turns bank read/write on through its CheckedChanged handler.
        uchkBankRW.Checked = True

    End Sub

    Private Sub ctrlFunction_OnAllSelectFunction_Click(ByVal blnClickFlg As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click

        ' Only a differing value is assigned, so the CheckedChanged handler runs only on real
        ' changes.
        If uchkBankRW.Checked <> blnClickFlg Then
            uchkBankRW.Checked = blnClickFlg
        End If

    End Sub

    ''' <summary>
    ''' An intKeyLoc of 1 locks editing (mblnKeyLock False) and disables the bank read/write box,
    ''' and any other value unlocks both. The panel then follows mblnKeyLock.
    ''' </summary>
    Private Sub fMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer)
        If intKeyLoc = 1 Then
            mblnKeyLock = False

            '全ロック
            grpBankRW.Enabled = False
        Else
            mblnKeyLock = True

            'BankRWのロックを解除する
            grpBankRW.Enabled = True

        End If

        'フォーム全体がロックされた後に、キーロックがロックされていたらロックする
        pnlControl.Enabled = mblnKeyLock

    End Sub

    Private Sub fWnd200Bank_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Reapplies the key lock to the panel each time the form becomes visible.
        If Me.Visible Then
            'キーロックがロックされていたらロックする
            pnlControl.Enabled = mblnKeyLock
        End If
    End Sub

End Class
