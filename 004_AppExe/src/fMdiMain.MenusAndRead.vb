' Handles the main form's menu, toolbar and timer events for two work types, TTM200 and TTM04SP,
' and each handler branches on gintWorkType. Function-menu clicks toggle check marks and raise
' OnMenuSelectAllStatusChanged or OnMenuCheckedStatusChanged, or pass the click on to a matching
' mrdoFunc radio button. A loader reset asks the user to confirm, clears the radio colours and
' hands one shared limit-parameter object to each settings form in gfrmMdiChild, addressed by a
' fixed index. Each of those forms is then redrawn, and the communication settings are applied
' last. A read can first force a select-all on TTM200, then calls ctrlMain.GetParam with the
' indices returned by IsExecState(0).
Imports SystemDef.SystemDefWrap
Imports Trend

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

#Region " 内部変数 "

    '200専用

    '04SP専用



#End Region

#Region " BE18Aコントロールとのインターフェース用 "

    ''' <summary>
    ''' Toggles the clicked group item and copies its new state to every child item of the matching
    ''' mnuFunction group. The group is found from the clicked item's text, not from the sender
    ''' object, so that text must hold the group code at a fixed position.
    ''' </summary>
    Private Sub mnuAllFuncSEtxx_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim inti As Integer
        Dim intj As Integer
        Dim inthCnt As Integer
        Dim mnuSelect As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        If mnuSelect.Checked = True Then
            mnuSelect.Checked = False
        Else
            mnuSelect.Checked = True
        End If
        ' Captured once, after the toggle: every child set in the loops below gets this value,
        ' even though mnuSelect is reassigned many times.
        Dim blnAllSelect As Boolean = mnuSelect.Checked

        ' For TTM200, the two characters at offsets 3 and 4 of the item text are a one-based group
        ' number; for example "05" there gives inthCnt 4, the fifth mnuFunction entry. CInt throws
        ' if those characters are not numeric, and Substring throws if the text has fewer than
        ' five characters.
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then

            'サブ番号のインデックス取得
            inthCnt = CInt(mnuSelect.ToString.Substring(3, 2)) - 1

            mnuSelect = DirectCast(mnuFunction.DropDownItems(inthCnt), ToolStripMenuItem)
            ' The event carries the two-character code and the Checked state of the mnuFunction
            ' item at inthCnt, which equals blnAllSelect only when that item is the one that was
            ' clicked.
            RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 2), mnuSelect.Checked)

            inti = mnuSelect.DropDownItems.Count - 1

            For intj = 0 To inti
                ' The parent is fetched again on every pass because the previous pass left
                ' mnuSelect pointing at a child. The upper bound inti was read once before the
                ' loop, so the child count stays fixed at its starting value.
                mnuSelect = DirectCast(mnuFunction.DropDownItems(inthCnt), ToolStripMenuItem)
                mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                mnuSelect.Checked = blnAllSelect
            Next
        End If

        ' For TTM04SP a single digit at offset 3 is read and used as is, without subtracting one.
        ' Digits 0 to 4 pick mnuFunction entries 0 to 4, 6 picks entry 5 and 7 picks entry 6.
        ' Digits 5, 8 and 9 match no Case, so only the clicked item's own check is toggled.
        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            'サブ番号のインデックス取得
            inthCnt = CInt(mnuSelect.ToString.Substring(3, 1))

            Select Case inthCnt
                Case 0

                    mnuSelect = DirectCast(mnuFunction.DropDownItems(0), ToolStripMenuItem)
                    ' Here the event code is the single digit, not the two-character code used in
                    ' the TTM200 branch.
                    RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 1), mnuSelect.Checked)

                    inti = mnuSelect.DropDownItems.Count - 1

                    For intj = 0 To inti
                        mnuSelect = DirectCast(mnuFunction.DropDownItems(0), ToolStripMenuItem)
                        mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                        mnuSelect.Checked = blnAllSelect
                    Next

                Case 1
                    mnuSelect = DirectCast(mnuFunction.DropDownItems(1), ToolStripMenuItem)
                    RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 1), mnuSelect.Checked)

                    inti = mnuSelect.DropDownItems.Count - 1

                    For intj = 0 To inti
                        mnuSelect = DirectCast(mnuFunction.DropDownItems(1), ToolStripMenuItem)
                        mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                        mnuSelect.Checked = blnAllSelect
                    Next

                Case 2
                    mnuSelect = DirectCast(mnuFunction.DropDownItems(2), ToolStripMenuItem)
                    RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 1), mnuSelect.Checked)

                    inti = mnuSelect.DropDownItems.Count - 1

                    For intj = 0 To inti
                        mnuSelect = DirectCast(mnuFunction.DropDownItems(2), ToolStripMenuItem)
                        mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                        mnuSelect.Checked = blnAllSelect
                    Next

                Case 3
                    mnuSelect = DirectCast(mnuFunction.DropDownItems(3), ToolStripMenuItem)
                    RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 1), mnuSelect.Checked)

                    inti = mnuSelect.DropDownItems.Count - 1

                    For intj = 0 To inti
                        mnuSelect = DirectCast(mnuFunction.DropDownItems(3), ToolStripMenuItem)
                        mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                        mnuSelect.Checked = blnAllSelect
                    Next

                Case 4
                    mnuSelect = DirectCast(mnuFunction.DropDownItems(4), ToolStripMenuItem)
                    RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 1), mnuSelect.Checked)

                    inti = mnuSelect.DropDownItems.Count - 1

                    For intj = 0 To inti
                        mnuSelect = DirectCast(mnuFunction.DropDownItems(4), ToolStripMenuItem)
                        mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                        mnuSelect.Checked = blnAllSelect
                    Next

                ' From this Case on, the digit and the menu position differ by one.
                ' mnuFuncSEtxx_Click uses the same gap around digit 5.
                Case 6
                    mnuSelect = DirectCast(mnuFunction.DropDownItems(5), ToolStripMenuItem)
                    RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 1), mnuSelect.Checked)

                    inti = mnuSelect.DropDownItems.Count - 1

                    For intj = 0 To inti
                        mnuSelect = DirectCast(mnuFunction.DropDownItems(5), ToolStripMenuItem)
                        mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                        mnuSelect.Checked = blnAllSelect
                    Next

                Case 7
                    mnuSelect = DirectCast(mnuFunction.DropDownItems(6), ToolStripMenuItem)
                    RaiseEvent OnMenuSelectAllStatusChanged(mnuSelect.ToString.Substring(3, 1), mnuSelect.Checked)

                    inti = mnuSelect.DropDownItems.Count - 1

                    For intj = 0 To inti
                        mnuSelect = DirectCast(mnuFunction.DropDownItems(6), ToolStripMenuItem)
                        mnuSelect = DirectCast(mnuSelect.DropDownItems(intj), ToolStripMenuItem)
                        mnuSelect.Checked = blnAllSelect
                    Next

            End Select
        End If

    End Sub


    ''' <summary>
    ''' ファンクションメニュークリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub mnuFuncSEtxx_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim inti As Integer
        ' Passes a function-menu click on to a radio button in mrdoFunc, so choosing a function
        ' from the menu runs whatever that button's click runs.
        Dim mnuSelect As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then

            ' IsFunctionIndex returns 0 when no row-0 entry of mstrFunc200 starts with the menu
            ' text, so an unmatched item clicks mrdoFunc(0).
            inti = Me.IsFunctionIndex(mnuSelect.ToString)

            mrdoFunc(inti).PerformClick()

        End If

        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then

            ' The digit at offset 3 maps to mrdoFunc by adding one for 0 to 4 (digit 2 clicks
            ' mrdoFunc(3)), while 6 and 7 map to the same number; a 5, or any digit above 7,
            ' clicks nothing.
            Select Case CInt(mnuSelect.ToString.Substring(3, 1))

                Case 0
                    mrdoFunc(1).PerformClick()
                Case 1
                    mrdoFunc(2).PerformClick()
                Case 2
                    mrdoFunc(3).PerformClick()
                Case 3
                    mrdoFunc(4).PerformClick()
                Case 4
                    mrdoFunc(5).PerformClick()
                Case 6
                    mrdoFunc(6).PerformClick()
                Case 7
                    mrdoFunc(7).PerformClick()
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Scans the columns of row 0 of the two-dimensional mstrFunc200 and returns the first column
    ''' index whose string begins with strData. An entry shorter than strData is skipped before
    ''' Substring is called, so that call cannot throw; for example, a six-character strData is
    ''' compared only with entries of at least six characters. With no match the function runs off
    ''' its end and returns Integer's default of 0, which cannot be told apart from a match in
    ''' column 0.
    ''' </summary>
    Private Function IsFunctionIndex(ByVal strData As String) As Integer

        Dim inti As Integer

        For inti = 0 To Me.mstrFunc200.GetLength(1) - 1
            If strData.Length <= Me.mstrFunc200(0, inti).Length Then
                If strData = Me.mstrFunc200(0, inti).Substring(0, strData.Length) Then
                    Return inti
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' ファンクションメニュー選択状態イベント発生
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub mnuFuncSEtxxItems_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        'チェック状態が変わったメニューのMenuStrip型にキャスト
        Dim mnuCheck As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

        ' Passes on any check change, whether it comes from a click, from the select-all loops
        ' above or from code, and uses the item's display text as the key.
        RaiseEvent OnMenuCheckedStatusChanged(mnuCheck.Text, mnuCheck.Checked)

    End Sub

    ''' <summary>
    ''' ファンクションメニュークリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub mnuFuncSEtxxItems_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim mnuSelect As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        If mnuSelect.Checked = True Then
            mnuSelect.Checked = False
        Else
            mnuSelect.Checked = True
        End If
        ' The item is toggled by hand and the event is raised here directly. Setting Checked also
        ' fires CheckStateChanged, so if mnuFuncSEtxxItems_CheckStateChanged is attached to the
        ' same item, listeners receive the event twice.
        RaiseEvent OnMenuCheckedStatusChanged(mnuSelect.Text, mnuSelect.Checked)

    End Sub

#End Region

    ''' <summary>
    ''' 自動動作メニュークリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub mnuSelectAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAuto.Click

        Dim fDlg As fDlgAuto = Nothing

        ' The main form stays hidden while the modal automatic-operation dialog is open and is
        ' shown again only after ShowDialog returns.
        Me.Visible = False


        fDlg = New fDlgAuto
        'フォームを表示するために使われたコントロールクラスを引数として渡す
        fDlg.CtrlMain = Me.ctrlMain
        ' ShowDialog blocks here until the dialog closes. The dialog is then disposed explicitly,
        ' because a form shown modally is not disposed when it closes.
        fDlg.ShowDialog()
        '参照をクローズ
        fDlg.Dispose()
        fDlg = Nothing

        'コントロールを再表示
        Me.Visible = True

    End Sub
    ''' <summary>
    ''' 波形表示メニュークリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub mnuSelectTrend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectTrend.Click

        Dim info As cSystemDef.TransToTrendInfo = Nothing

        ' The transfer object is filled from the current values of the language, work type, sub
        ' work type, version and trend auto-save settings at the moment of the click.
        info = New cSystemDef.TransToTrendInfo
        '言語フラグ
        info.intOsLanguage = gintOsLanguage
        '作業種別
        info.intWorkType = gintWorkType
        'サブ作業種別
        info.intSubWorkType = gintSubWorkType
        'バージョン
        info.strVersion = gstrVersion

        info.blnTrendAutoSave = gblnTrendAutoSave
        info.intTrendAutoSaveInterval = gintTrendAutoSaveInterval

        ' A new trend window is created on every click and mfrmTrend is pointed at it. Any earlier
        ' trend window stays open but is no longer held by this field.
        mfrmTrend = New fWndTrend(info)

        '本フォームコントロールを引き渡す。
        mfrmTrend.CtrlMain = Me.ctrlMain

        ' Show is modeless, so unlike the automatic-operation dialog, the main form stays visible
        ' and usable alongside the trend window.
        mfrmTrend.Show()

    End Sub

    ''' <summary>
    ''' 起動タイミングタイマータイムアップ時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub tmrLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoad.Tick
        ' The timer is stopped first and restarted only while CtrlEnabled(0) is still False. The
        ' handler therefore sets flag 1 on every tick and polls at the timer interval until flag 0
        ' becomes True, then enables the screen once.
        tmrLoad.Stop()
        Me.ctrlMain.ctrlRs232c.CtrlEnabled(1) = True

        '画面の有効状態制御
        If Me.ctrlMain.ctrlRs232c.CtrlEnabled(0) = True Then
            ControlEnabled = True
        Else
            tmrLoad.Start()
        End If


    End Sub


    ''' <summary>
    ''' ローダー初期値メニュークリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub mnuInitLoader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInitLoader.Click
        Dim strMsg As String = "ローダーを初期値に設定します。" & ControlChars.NewLine & "よろしいですか？"
        Dim strTitle As String = "初期値設定"

        ' Japanese text is the default; any language other than JPN gets the English message and
        ' title.
        If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
            strMsg = "Loader will be set to initial value, OK?"
            strTitle = "Initial value setting"
        End If

        ' InitLoader runs only on OK; Cancel, or closing the box, leaves every setting untouched.
        If MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            InitLoader()
        End If
    End Sub
    ''' <summary>
    ''' ローダーの初期化
    ''' </summary>
    Private Sub InitLoader()

        ''ラジオボタンのBackColor初期化
        Me.InitRdoFuncBackColor()

        'ローダー初期化
        If gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            ' For a work type other than TTM200 or TTM04SP, only the radio-button colours are
            ' reset.
            InitLoader200()
        ElseIf gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            InitLoader04SP()
        End If
    End Sub

    ''' <summary>
    ''' ローダーの初期化(200を再現)
    ''' </summary>
    Private Sub InitLoader200()

        'バンク(ローカル)
        Dim frmBankSetting As fWnd200SEt20 = Nothing
        ' Index 21 is cast to fWnd200SEt20 here and again further down as frmSEt18, so both
        ' variables refer to the same form. Its bank settings are cleared before anything else is
        ' reset.
        frmBankSetting = DirectCast(gfrmMdiChild(21), fWnd200SEt20)
        frmBankSetting.ClearBankSetting()

        'バンク(ローカル)の初期化処理
        Dim frmBank As fWnd200Bank = DirectCast(gfrmMdiChild(22), fWnd200Bank)
        'BE05-aコントロールを用いた画面の再描画停止処理
        frmBank.InitDisplay(True)

        ' The frmBank.InitDisplay(True) call above and InitDisplay(False) at the end enclose the
        ' whole reset; any step added in between that can exit early must still reach the closing
        ' call.
        Dim clsLimParam As cLimitParam200 = Nothing

        ' mclsLimitParam must already hold a cLimitParam200 here, or DirectCast throws
        ' InvalidCastException. After InitializeValue, this same instance is handed to the bank
        ' form and to every settings form below, so they all work on one set of values.
        clsLimParam = DirectCast(mclsLimitParam, cLimitParam200)
        clsLimParam.InitializeValue()
        'ローカル変数の値をクラスメンバー格納用オブジェクトへ設定
        Me.mclsLimitParam = clsLimParam

        frmBank.ClsLimitParam = clsLimParam

        '通信 応答時間設定
        Dim frmCom As fWndComSettings = Nothing

        ' Index 0 is the communication settings form. Its display is reset here, but
        ' ComSettingsApply is called only at the end, after every other form has been set up
        ' again.
        frmCom = DirectCast(gfrmMdiChild(0), fWndComSettings)
        frmCom.InitDisplay()

        'SEt01
        Dim frmSEt01 As fWnd200SEt01 = Nothing
        frmSEt01 = DirectCast(gfrmMdiChild(2), fWnd200SEt01)
        frmSEt01.ClsLimitParam = clsLimParam
        frmSEt01.InitDisplay()

        'SEt02
        Dim frmSEt02 As fWnd200SEt02 = Nothing
        frmSEt02 = DirectCast(gfrmMdiChild(3), fWnd200SEt02)
        frmSEt02.ClsLimitParam = clsLimParam
        frmSEt02.InitDisplay()

        'SEt03
        Dim frmSEt03 As fWnd200SEt03 = Nothing
        frmSEt03 = DirectCast(gfrmMdiChild(4), fWnd200SEt03)
        frmSEt03.ClsLimitParam = clsLimParam
        frmSEt03.InitDisplay()

        '200の時に初期値の設定が必要
        If mblnOut1ToSSR = True Then
            ' ValT1 is set after frmSEt03 is redrawn and before frmSEt04 and the later forms are.
            ' Forms drawn before this point see the value only when they are redrawn in the final
            ' pass.
            clsLimParam.ValT1 = 1
        End If

        'SEt04
        Dim frmSEt04 As fWnd200SEt04 = Nothing
        frmSEt04 = DirectCast(gfrmMdiChild(5), fWnd200SEt04)
        frmSEt04.ClsLimitParam = clsLimParam
        frmSEt04.InitDisplay()

        'SEt05
        Dim frmSEt05 As fWnd200SEt05 = Nothing
        frmSEt05 = DirectCast(gfrmMdiChild(6), fWnd200SEt05)
        frmSEt05.ClsLimitParam = clsLimParam
        frmSEt05.InitDisplay()

        ' Several indices share one form class: 6 and 7 use fWnd200SEt05, and 8 to 12 use
        ' fWnd200SEt07.
        Dim frmSEt06 As fWnd200SEt05 = Nothing
        frmSEt06 = DirectCast(gfrmMdiChild(7), fWnd200SEt05)
        frmSEt06.ClsLimitParam = clsLimParam
        frmSEt06.InitDisplay()

        'SEt07-0
        Dim frmSEt07 As fWnd200SEt07 = Nothing
        frmSEt07 = DirectCast(gfrmMdiChild(8), fWnd200SEt07)
        frmSEt07.ClsLimitParam = clsLimParam
        frmSEt07.InitDisplay()

        Dim frmSEt071 As fWnd200SEt07 = Nothing
        frmSEt071 = DirectCast(gfrmMdiChild(9), fWnd200SEt07)
        frmSEt071.ClsLimitParam = clsLimParam
        frmSEt071.InitDisplay()

        Dim frmSEt07N As fWnd200SEt07 = Nothing
        frmSEt07N = DirectCast(gfrmMdiChild(10), fWnd200SEt07)
        frmSEt07N.ClsLimitParam = clsLimParam
        frmSEt07N.InitDisplay()

        Dim frmSEt08 As fWnd200SEt07 = Nothing
        frmSEt08 = DirectCast(gfrmMdiChild(11), fWnd200SEt07)
        frmSEt08.ClsLimitParam = clsLimParam
        frmSEt08.InitDisplay()

        Dim frmSEt09 As fWnd200SEt07 = Nothing
        frmSEt09 = DirectCast(gfrmMdiChild(12), fWnd200SEt07)
        frmSEt09.ClsLimitParam = clsLimParam
        frmSEt09.InitDisplay()

        ' From here the variable names and the class numbers drift apart (frmSEt10 is an
        ' fWnd200SEt12 at index 13), so use the index and the type when changing a step.
        Dim frmSEt10 As fWnd200SEt12 = Nothing
        frmSEt10 = DirectCast(gfrmMdiChild(13), fWnd200SEt12)
        frmSEt10.ClsLimitParam = clsLimParam
        frmSEt10.InitDisplay()

        Dim frmSEt11 As fWnd200SEt13 = Nothing
        frmSEt11 = DirectCast(gfrmMdiChild(14), fWnd200SEt13)
        frmSEt11.ClsLimitParam = clsLimParam
        frmSEt11.InitDisplay()

        Dim frmSEt12 As fWnd200SEt14 = Nothing
        frmSEt12 = DirectCast(gfrmMdiChild(15), fWnd200SEt14)
        frmSEt12.ClsLimitParam = clsLimParam
        frmSEt12.InitDisplay()

        Dim frmSEt13 As fWnd200SEt14 = Nothing
        frmSEt13 = DirectCast(gfrmMdiChild(16), fWnd200SEt14)
        frmSEt13.ClsLimitParam = clsLimParam
        frmSEt13.InitDisplay()

        Dim frmSEt14 As fWnd200SEt14 = Nothing
        frmSEt14 = DirectCast(gfrmMdiChild(17), fWnd200SEt14)
        frmSEt14.ClsLimitParam = clsLimParam
        frmSEt14.InitDisplay()

        Dim frmSEt15 As fWnd200SEt17 = Nothing
        frmSEt15 = DirectCast(gfrmMdiChild(18), fWnd200SEt17)
        frmSEt15.ClsLimitParam = clsLimParam
        frmSEt15.InitDisplay()

        Dim frmSEt16 As fWnd200SEt18 = Nothing
        frmSEt16 = DirectCast(gfrmMdiChild(19), fWnd200SEt18)
        frmSEt16.ClsLimitParam = clsLimParam
        frmSEt16.InitDisplay()

        Dim frmSEt17 As fWnd200SEt19 = Nothing
        frmSEt17 = DirectCast(gfrmMdiChild(20), fWnd200SEt19)
        frmSEt17.ClsLimitParam = clsLimParam
        frmSEt17.InitDisplay()

        Dim frmSEt18 As fWnd200SEt20 = Nothing
        frmSEt18 = DirectCast(gfrmMdiChild(21), fWnd200SEt20)
        frmSEt18.ClsLimitParam = clsLimParam
        frmSEt18.InitDisplay()

        Dim frmSEt19 As fWnd200SEt21 = Nothing
        ' The sequence jumps from index 21 to 23 because index 22 is the bank form, set up at the
        ' start.
        frmSEt19 = DirectCast(gfrmMdiChild(23), fWnd200SEt21)
        frmSEt19.ClsLimitParam = clsLimParam
        frmSEt19.InitDisplay()

        Dim frmSEt20 As fWnd200SEt22 = Nothing
        frmSEt20 = DirectCast(gfrmMdiChild(24), fWnd200SEt22)
        frmSEt20.ClsLimitParam = clsLimParam
        frmSEt20.InitDisplay()

        Dim frmSEt21 As fWnd200SEt23 = Nothing
        frmSEt21 = DirectCast(gfrmMdiChild(25), fWnd200SEt23)
        frmSEt21.ClsLimitParam = clsLimParam
        frmSEt21.InitDisplay()

        ' SEt04, SEt02 and SEt01 are set up a second time, after all the other forms and in that
        ' order, with ValT1 already applied. Without this pass they would keep what they drew
        ' earlier in the sequence.
        frmSEt04.ClsLimitParam = clsLimParam
        frmSEt04.InitDisplay()

        frmSEt02.ClsLimitParam = clsLimParam
        frmSEt02.InitDisplay()

        frmSEt01.ClsLimitParam = clsLimParam
        frmSEt01.InitDisplay()


        '通信設定適用
        frmCom.ComSettingsApply()
        'BE05-aコントロールを用いた画面の再描画停止処理
        frmBank.InitDisplay(False)

    End Sub

    ''' <summary>
    ''' ローダーの初期化(04SP)
    ''' </summary>
    Private Sub InitLoader04SP()

        '通信 応答時間設定
        Dim frmCom As fWndComSettings = Nothing

        ' The 04SP reset touches only indices 0 to 7 and, as in the TTM200 reset, applies the
        ' communication settings last.
        frmCom = DirectCast(gfrmMdiChild(0), fWndComSettings)
        frmCom.InitDisplay()

        '運転画面
        Dim Set00 As fWnd04SpSEt00
        Set00 = DirectCast(gfrmMdiChild(1), fWnd04SpSEt00)
        Set00.InitDisplay()

        Dim Set01 As fWnd04SpSEt01
        Dim Set02 As fWnd04SpSEt02


        '周波数
        Dim Set04 As fWnd04SpSEt03
        Set04 = DirectCast(gfrmMdiChild(4), fWnd04SpSEt03)
        ' mclsLimitParam must be a cLimitParam04SP here. This path does not call InitializeValue
        ' as the TTM200 path does, so the forms are redrawn from its current values.
        Set04.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        Set04.InitDisplay()

        '消費電流
        Dim Set05 As fWnd04SpSEt03
        ' Indices 4 and 5 share the class fWnd04SpSEt03, and each receives the same parameter
        ' object.
        Set05 = DirectCast(gfrmMdiChild(5), fWnd04SpSEt03)
        Set05.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        Set05.InitDisplay()

        '圧力
        Dim Set06 As fWnd04SpSEt06
        Set06 = DirectCast(gfrmMdiChild(6), fWnd04SpSEt06)
        ' The pressure form at index 6 is redrawn without being given the limit parameters.
        Set06.InitDisplay()

        'アナログ出力
        Dim Set07 As fWnd04SpSEt07
        Set07 = DirectCast(gfrmMdiChild(7), fWnd04SpSEt07)
        Set07.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        Set07.InitDisplay()

        '工程動作
        Set02 = DirectCast(gfrmMdiChild(3), fWnd04SpSEt02)
        ' Index 3 is set up before index 2 and redrawn again right after it, so its final display
        ' comes after the timer form has been set up.
        Set02.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        Set02.InitDisplay()

        'タイマ設定
        Set01 = DirectCast(gfrmMdiChild(2), fWnd04SpSEt01)
        Set01.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        Set01.InitDisplay()

        Set02.InitDisplay()

        '通信設定適用
        frmCom.ComSettingsApply()

    End Sub

    ''' <summary>
    ''' 製品初期メニュークリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub mnuInitWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInitWork.Click
        Dim strMsg As String = "製品を初期値に設定します。" & ControlChars.NewLine & "よろしいですか？"
        Dim strTitle As String = "初期値設定"
        If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
            strMsg = "Product will be set to initial value, OK?"
            strTitle = "Initial value setting"
        End If

        ' An ExecInitWork result of 1 means success: the controls are disabled here, and this
        ' method does not turn them back on. Any other result shows an error and leaves the
        ' enabled state unchanged.
        If MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            '画面の有効状態制御
            If Me.ctrlMain.ExecInitWork() = 1 Then
                ControlEnabled = False
            Else
                'メッセージの表示
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strMsg = "製品の初期化に失敗しました。"
                Else
                    strMsg = "Product initialization failed."
                End If
                MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    ''' <summary>
    ''' 終了メニュークリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub mnuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnd.Click

        'アプリケーション終了
        Me.Close()

    End Sub

    ''' <summary>
    ''' 開くボタンクリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileOpen.Click

        'コントロールを無効にする。
        Me.ControlEnabled = False

        'ファイルオープン処理
        If Me.LoadData() = 1 Then
            'ラジオボタンのBackColor初期化
            Me.InitRdoFuncBackColor()
            ' Only when LoadData returns 1 are the radio colours reset and the status-bar label
            ' keyed "lblFileName" set to mclsFile.FilePath. If that key is missing from
            ' stbMain.Items, the cast yields Nothing and the Text assignment throws.
            DirectCast(Me.stbMain.Items("lblFileName"), ToolStripLabel).Text = Me.mclsFile.FilePath
        End If

        ' The controls are enabled again whatever LoadData returned, so a cancelled or failed load
        ' still restores the screen.
        Me.ControlEnabled = True

    End Sub

    ''' <summary>
    ''' 保存ボタンクリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSave.Click

        'ファイル保存処理
        If SaveFile() = 1 Then
            'なにもしない　保存処理はメソッド内で実行している。
        End If

    End Sub

    ''' <summary>
    ''' 全選択の場合のチェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IsSelectedCheck() As Boolean

        ' For TTM04SP this check always reports False.
        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            Return False
        End If

        Dim isAllCheck As Boolean = False
        Dim blnStateList As List(Of Boolean) = New List(Of Boolean)

        ' Walks every child form by index and collects the list of flags returned by each settings
        ' form's IsSelected. Indices 0, 1, 20 and 21 are skipped explicitly, and index 22 or any
        ' index above 25 matches no Case, so they add nothing.
        For i As Integer = 0 To gfrmMdiChild.Length - 1
            Select Case i

                Case 0              ' 通信設定・応答時間設定到達時間
                    Continue For
                Case 1              ' バンクデータ
                    Continue For
                Case 2
                    Dim frm As fWnd200SEt01 = DirectCast(gfrmMdiChild(i), fWnd200SEt01)
                    blnStateList.AddRange(frm.IsSelected())
                Case 3
                    Dim frm As fWnd200SEt02 = DirectCast(gfrmMdiChild(i), fWnd200SEt02)
                    blnStateList.AddRange(frm.IsSelected())
                Case 4
                    Dim frm As fWnd200SEt03 = DirectCast(gfrmMdiChild(i), fWnd200SEt03)
                    blnStateList.AddRange(frm.IsSelected())
                Case 5
                    Dim frm As fWnd200SEt04 = DirectCast(gfrmMdiChild(i), fWnd200SEt04)
                    blnStateList.AddRange(frm.IsSelected())
                Case 6
                    Dim frm As fWnd200SEt05 = DirectCast(gfrmMdiChild(i), fWnd200SEt05)
                    blnStateList.AddRange(frm.IsSelected())
                Case 7
                    Dim frm As fWnd200SEt05 = DirectCast(gfrmMdiChild(i), fWnd200SEt05)
                    blnStateList.AddRange(frm.IsSelected())
                Case 8
                    Dim frm As fWnd200SEt07 = DirectCast(gfrmMdiChild(i), fWnd200SEt07)
                    blnStateList.AddRange(frm.IsSelected())
                Case 9
                    Dim frm As fWnd200SEt07 = DirectCast(gfrmMdiChild(i), fWnd200SEt07)
                    blnStateList.AddRange(frm.IsSelected())
                Case 10
                    Dim frm As fWnd200SEt07 = DirectCast(gfrmMdiChild(i), fWnd200SEt07)
                    blnStateList.AddRange(frm.IsSelected())
                Case 11
                    Dim frm As fWnd200SEt07 = DirectCast(gfrmMdiChild(i), fWnd200SEt07)
                    blnStateList.AddRange(frm.IsSelected())
                Case 12
                    Dim frm As fWnd200SEt07 = DirectCast(gfrmMdiChild(i), fWnd200SEt07)
                    blnStateList.AddRange(frm.IsSelected())
                Case 13
                    Dim frm As fWnd200SEt12 = DirectCast(gfrmMdiChild(i), fWnd200SEt12)
                    blnStateList.AddRange(frm.IsSelected())
                Case 14
                    Dim frm As fWnd200SEt13 = DirectCast(gfrmMdiChild(i), fWnd200SEt13)
                    blnStateList.AddRange(frm.IsSelected())
                Case 15
                    Dim frm As fWnd200SEt14 = DirectCast(gfrmMdiChild(i), fWnd200SEt14)
                    blnStateList.AddRange(frm.IsSelected())
                Case 16
                    Dim frm As fWnd200SEt14 = DirectCast(gfrmMdiChild(i), fWnd200SEt14)
                    blnStateList.AddRange(frm.IsSelected())
                Case 17
                    Dim frm As fWnd200SEt14 = DirectCast(gfrmMdiChild(i), fWnd200SEt14)
                    blnStateList.AddRange(frm.IsSelected())
                Case 18
                    Dim frm As fWnd200SEt17 = DirectCast(gfrmMdiChild(i), fWnd200SEt17)
                    blnStateList.AddRange(frm.IsSelected())
                Case 19
                    Dim frm As fWnd200SEt18 = DirectCast(gfrmMdiChild(i), fWnd200SEt18)
                    blnStateList.AddRange(frm.IsSelected())
                Case 20
                    Continue For
                Case 21
                    Continue For
                Case 23
                    Dim frm As fWnd200SEt21 = DirectCast(gfrmMdiChild(i), fWnd200SEt21)
                    blnStateList.AddRange(frm.IsSelected())
                Case 24
                    Dim frm As fWnd200SEt22 = DirectCast(gfrmMdiChild(i), fWnd200SEt22)
                    blnStateList.AddRange(frm.IsSelected())
                Case 25
                    Dim frm As fWnd200SEt23 = DirectCast(gfrmMdiChild(i), fWnd200SEt23)
                    blnStateList.AddRange(frm.IsSelected())

            End Select
            ' The check runs after each form, so the loop stops at the first form with a selected
            ' item. If no flag is True, or the list stays empty, isAllCheck stays False.
            If blnStateList.IndexOf(True) >= 0 Then
                isAllCheck = True
                Exit For
            End If
        Next

        Return isAllCheck
    End Function

    ''' <summary>
    ''' 読取りボタンクリック時
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        ' The check runs only for TTM200 with ctrlMain.BankReadWrite set. If no settings form has
        ' anything selected, the user is offered a select-all before reading.
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 _
            AndAlso Me.ctrlMain.BankReadWrite = True Then
            If Me.IsSelectedCheck = False Then
                Dim msg As New System.Text.StringBuilder
                Dim title As String = String.Empty

                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    msg.AppendLine("バンクデータの更新のみ選択されています。")
                    msg.AppendLine("正しく更新できない可能性がありますので")
                    msg.AppendLine("全設定の再読込を行う必要があります。")
                    msg.AppendLine("全設定の読込を行ってもよろしいですか？")
                    title = "確認"
                Else
                    msg.AppendLine("Only the update of the bank data is selected.")
                    msg.AppendLine("It is necessary to reload all settings ")
                    msg.AppendLine("due to a possibility that correct update may not take place.")
                    msg.AppendLine("OK to read all setting?")
                    title = "Confirmation"
                End If

                ' Choosing No keeps the current selection and still goes on to the read
                ' confirmation below. SelectAll200(True) on the communication form at index 0 is
                ' the only step here that changes the selection.
                If MessageBox.Show(msg.ToString(), title, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.Yes Then
                    Dim frm As fWndComSettings = DirectCast(gfrmMdiChild(0), fWndComSettings)
                    ' 全選択を行う
                    frm.SelectAll200(True)
                End If
            End If
        End If

        ' 読取確認メッセージを表示する
        Dim strMsg As String
        Dim strTitle As String
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strMsg = "製品の設定値を読取ります。" & ControlChars.NewLine & "よろしいですか？"
            strTitle = "読取り"
        Else
            strMsg = "A Set-Value of the product will be read-out, OK?"
            strTitle = "Read"
        End If

        ' The read runs only on OK, whether or not the select-all above was accepted.
        If MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            ' 読取処理実行
            ExecRead()
        End If

    End Sub


    ''' <summary>
    ''' 読取処理実行メソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ExecRead()

        ' errRslt starts at 0, so a work type that is neither TTM200 nor TTM04SP ends in the
        ' failure message. ExecRead is Public and disables the controls itself, so callers do not
        ' need to.
        Dim errRslt As Integer

        'コントロールを無効にする。
        Me.ControlEnabled = False

        '実行可能判断
        Dim inti() As Integer = IsExecState(0)

        'コマンド処理
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            Dim Set13 As fWnd200SEt18 = Nothing
            ' For TTM200, the password is read through the default indexer of the form at index
            ' 19, using the key "PAS". It is then passed to GetParam together with the index array
            ' from IsExecState(0).
            Set13 = DirectCast(gfrmMdiChild(19), fWnd200SEt18)

            Dim strPass As String = Set13("PAS")
            errRslt = Me.ctrlMain.GetParam(inti, strPass)

        End If

        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            ' TTM04SP passes a fixed literal instead of a password read from a form.
            errRslt = Me.ctrlMain.GetParam(inti, "0000")
        End If

        '正常終了
        If errRslt = 1 Then
            ' On success the radio colours are reset and the controls stay disabled; only the
            ' failure branch below turns ControlEnabled back on.
            Me.InitRdoFuncBackColor()

        Else

            Dim strMsg As String
            Dim strTitle As String

            '読取り要求に失敗
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "読取り要求に失敗しました。"
                strTitle = "通信エラー"
            Else
                strMsg = "Read request failed."
                strTitle = "Communication error"
            End If
            ' The error box appears before the controls are enabled again, so the screen stays
            ' disabled until the user dismisses it.
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            '画面の有効状態制御
            ControlEnabled = True

        End If

    End Sub

End Class
