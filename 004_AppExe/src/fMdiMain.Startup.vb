' Builds and starts the main MDI window for two work types, TTM200 and TTM04SP, chosen by
' mMemo.gintWorkType. The constructor lays out a column of button-style radio buttons whose
' captions come from the two caption tables. Load then creates one hidden, maximized MDI child per
' caption at the same index, loads the XML settings, wires the children to ctrlMain and clicks the
' first button. Index i therefore links caption column i, radio button mrdoFunc(i) and child form
' gfrmMdiChild(i). On exit the user confirms, settings are written back to XML and ctrlMain is
' disabled.
Imports System.Xml

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption table for TTM04SP. The row is picked by the numeric value of mMemo.gintOsLanguage,
    ''' and each of the 8 columns is one function button, in the same order as the child forms built
    ''' in GetMdiChild.
    ''' </summary>
    Private mstrFunc04Sp(,) As String = { _
        {"通信", "SEt0(優先画面)", "SEt1(初期)", "SEt2(制御)", "SEt3(イベント出力１)", "SEt4(イベント出力２)", "SEt6(通信)", "SEt7(タイマ)"}, _
        {"Set Com", "SEt00", "SEt01", "SEt02", "SEt03", "SEt04", "SEt06", "SEt07"}}
    ''' <summary>
    ''' Caption table for TTM200 with 26 columns: column 0 is the communication page, column 1 the
    ''' model page and column 22 the bank page. Each column index equals the index of its radio
    ''' button and child form.
    ''' </summary>
    Private mstrFunc200(,) As String = { _
        {"通信", "型", "SEt01(入力1)", "SEt02(ﾘﾓｰﾄSV)", "SEt03(ｷｰ機能)", "SEt04(制御)", "SEt05(out1)", "SEt06(out2)", "SEt07(out3)", "SEt08(out4)", "SEt09(out5)", "SEt10(out6)", "SEt11(out7)", "SEt12(CT)", "SEt13(DI)", "SEt14(ﾀｲﾏ1)", "SEt15(ﾀｲﾏ2)", "SEt16(ﾀｲﾏ3)", "SEt17(通信)", "SEt18(初期)", "SEt19(優先)", "SEt20(ﾊﾞﾝｸ)", "バンク値", "SEt21(PGF)", "SEt22(ProG)", "SEt23(ZbNK)"}, _
        {"Set Com", "Model", "SEt01(INP1)", "SEt02(INP2)", "SEt03(KEY)", "SEt04(CNT)", "SEt05(OUT1)", "SEt06(OUT2)", "SEt07(OUT3)", "SEt08(OUT4)", "SEt09(OUT5)", "SEt10(OUT6)", "SEt11(OUT7)", "SEt12(CT)", "SEt13(DI)", "SEt14(TIME1)", "SEt15(TIME2)", "SEt16(TIME3)", "SEt17(COM)", "SEt18(INIT)", "SEt19(PRI)", "SEt20(BNK)", "BankParameter", "SEt21(PGF)", "SEt22(ProG)", "SEt23(ZbNK)"}}
    Private mclsFile As New cFile
    Private mintVerType As SystemDef.SystemDefWrap.cSystemDef.WORK_VER = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver2_06Under
    Private mblnOut1ToSSR As Boolean = False

    '---------------------------------------------------------------------------
    'コンストラクタ
    '---------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
        '------------------
        ' Form initial   
        '------------------
        InitializeComponent()

        ' Stored before InitControl runs, so the main form is already reachable through
        ' mMemo.gfrmMdiMain during control setup.
        mMemo.gfrmMdiMain = Me

        InitControl()
    End Sub
    '----------------------------------------------
    ' * Name : InitControl
    ' * Desc : Init control
    '----------------------------------------------
    Private Sub InitControl()
        Dim strFunc() As String
        Dim i As Integer
        Dim p As Point
        Dim sz As Size
        Dim menuItem As ToolStripMenuItem
        Dim rdoDummy As RadioButton
        Dim shaFont As Font

        ' Must run first: besides returning the captions, GetButtonCaption resizes mrdoFunc to one
        ' slot per caption column, and the layout below divides by mrdoFunc.Length.
        strFunc = GetButtonCaption()

        'ユーザーによる入力制限のクラスをWork Type別にインスタンス
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            ' TTM200 uses cLimitParam200, which reports limit overruns, combo changes and bank
            ' refreshes back to this form through four events. TTM04SP gets cLimitParam04SP with
            ' no handlers and no type parameter object.
            mclsLimitParam = New cLimitParam200
            AddHandler DirectCast(mclsLimitParam, cLimitParam200).OnUpperLimitOver, AddressOf mclsLimitParam_OnUpperLimitOver
            AddHandler DirectCast(mclsLimitParam, cLimitParam200).OnLowerLimitOver, AddressOf mclsLimitParam_OnLowerLimitOver
            AddHandler DirectCast(mclsLimitParam, cLimitParam200).OnComboIndexChanged, AddressOf mclsLimitParam_OnComboIndexChanged
            AddHandler DirectCast(mclsLimitParam, cLimitParam200).OnRefleshBank, AddressOf mclsLimitParam_OnRefleshBank
            mclsTypeParam = New cTypeParam200
        End If
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            mclsLimitParam = New cLimitParam04SP
        End If

        '座標初期化
        p.X = 0
        p.Y = 0

        sz.Width = 115      '表示幅
        sz.Height = 25      '表示途中で計算しなおし

        ' Radio buttons are 115 wide, and the function panel is made 8 pixels wider (123) to leave
        ' a margin.
        pnlFunction.Width = sz.Width + 8

        pnlRadio.Location = p
        ' The radio panel fills the function panel minus the heights of the menu strip and the
        ' tool strip.
        pnlRadio.Height = pnlFunction.Height - mnuBase.Height - tspMain.Height
        pnlRadio.Width = sz.Width

        ' Each button gets an equal share of the radio panel height, capped at 25. For example, a
        ' 500-pixel panel with 26 TTM200 buttons gives CInt(19.23) = 19, while 8 TTM04SP buttons
        ' would get 62 and be cut to 25.
        sz.Height = CInt(pnlRadio.Height / mrdoFunc.Length)
        If sz.Height > 25 Then
            sz.Height = 25
        End If

        ' A throwaway RadioButton supplies the default font family and size, and non-Japanese
        ' captions use a font one point smaller.
        rdoDummy = New System.Windows.Forms.RadioButton
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then    '--- 日本語ならそのままのフォントサイズ
            shaFont = New Font(rdoDummy.Font.FontFamily, rdoDummy.Font.Size)
        Else
            shaFont = New Font(rdoDummy.Font.FontFamily, rdoDummy.Font.Size - 1)
        End If

        rdoDummy = Nothing

        ' strFunc is Nothing when the work type is neither TTM200 nor TTM04SP, and then no buttons
        ' are created.
        If Not strFunc Is Nothing Then
            For i = 0 To mrdoFunc.Length - 1
                ' Each button is named after its index as text (e.g. "3"), drawn as a push-style
                ' toggle and stacked at Y = height × i. With 19-pixel buttons, the fourth button
                ' (i = 3) sits at Y = 57.
                mrdoFunc(i) = New System.Windows.Forms.RadioButton
                pnlRadio.Controls.Add(mrdoFunc(i))

                'Set radio which contorol param407.
                mrdoFunc(i).Name = i.ToString()
                mrdoFunc(i).Font = shaFont
                mrdoFunc(i).Text = strFunc(i)
                mrdoFunc(i).TextAlign = ContentAlignment.MiddleLeft
                mrdoFunc(i).UseVisualStyleBackColor = True
                mrdoFunc(i).Appearance = Appearance.Button
                mrdoFunc(i).FlatStyle = FlatStyle.Standard
                mrdoFunc(i).Size = sz

                p.Y = sz.Height * i
                mrdoFunc(i).Location = p
                ' TTM200 reacts to CheckedChanged, which fires both for the button being checked
                ' and for the one being cleared. TTM04SP reacts to Click instead.
                If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
                    AddHandler mrdoFunc(i).CheckedChanged, AddressOf mrdoFunc200_CheckedChanged
                End If
                If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
                    AddHandler mrdoFunc(i).Click, AddressOf mrdoFunc04SP_CheckedChanged
                End If
            Next
        End If

        'Set Cancel buttion control param407
        mbtnCancel = New System.Windows.Forms.Button
        pnlFunction.Controls.Add(mbtnCancel)
        mbtnCancel.Name = "mbtnCancel"
        mbtnCancel.Text = "Cancel"

        mbtnCancel.UseVisualStyleBackColor = True

        ' The Cancel button reuses the final button size; for non-Japanese text its font is two
        ' points smaller and its text is centered.
        mbtnCancel.Size = sz
        If mMemo.gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then 'Japanese was not.
            mbtnCancel.Font = New Font(mbtnCancel.Font.FontFamily, mbtnCancel.Font.Size - 2)
            mbtnCancel.TextAlign = ContentAlignment.MiddleCenter
        End If

        ' Placed at X = 0 and at a Y equal to the function panel's current height.
        p.Y = pnlFunction.Height
        mbtnCancel.Location = p
        AddHandler mbtnCancel.Click, AddressOf mbtnCancel_Click

        sz = mbtnCancel.Size
        ' The radio panel is then shortened so it ends above the Cancel button and the status bar
        ' height. The button heights already computed are not recalculated.
        pnlRadio.Height = pnlFunction.Height - sz.Height - stbMain.Height

        'functionの設定
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            ' TTM200 menus list SEt01 to SEt23 with two-digit numbers, 23 entries in each menu.
            For i = 1 To 23
                mnuFunction.DropDownItems.Add("SEt" & Format(i, "00"), Nothing, AddressOf mnuFuncSEtxx_Click)
                mnuAllFunction.DropDownItems.Add("SEt" & Format(i, "00"), Nothing, AddressOf mnuAllFuncSEtxx_Click)
            Next
        End If
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            ' TTM04SP menus list SEt0 to SEt7 without SEt5, seven entries, matching the function
            ' numbers 0 to 6 that InitDisplay04SP passes to SetFunctionMenu.
            For i = 0 To 7
                If i <> 5 Then
                    mnuFunction.DropDownItems.Add("SEt" & i.ToString, Nothing, AddressOf mnuFuncSEtxx_Click)
                    mnuAllFunction.DropDownItems.Add("SEt" & i.ToString, Nothing, AddressOf mnuAllFuncSEtxx_Click)
                End If
            Next
        End If

        'Setup menu "all function".
        For i = 0 To mnuAllFunction.DropDownItems.Count - 1
            ' Every entry of the All Function menu starts checked. The cast relies on
            ' DropDownItems.Add(text, image, handler) creating ToolStripMenuItem entries.
            menuItem = DirectCast(mnuAllFunction.DropDownItems(i), ToolStripMenuItem)
            menuItem.Checked = True
        Next
    End Sub
    '----------------------------------------------------------------------------
    ' * Name : InitRdoFuncBackColor()
    ' * Des  : Button Family
    ' * Date : 2010.04.28
    '----------------------------------------------------------------------------
    Private Sub InitRdoFuncBackColor()
        Dim intCount As Integer

        For intCount = 0 To mrdoFunc.Length - 1
            ' Assigning BackColor turns UseVisualStyleBackColor off, so it is set back to True
            ' right after; each button returns to its themed default background.
            mrdoFunc(intCount).BackColor = SystemColors.ControlLight
            mrdoFunc(intCount).UseVisualStyleBackColor = True
        Next
    End Sub
    '----------------------------------------------
    ' * Name  : GetButtonCaption()
    ' * Param : 
    ' * Desc  : Read from xml file.
    '           Initialize button explanation.
    ' * Date  : 2010.03.11
    '----------------------------------------------
    Private Function GetButtonCaption() As String()
        Dim intSetCaption() As String = Nothing
        Dim i As Integer, intWork As Integer
        Dim cls As New SystemDef.SystemDefWrap.cSystemDef
        Dim Caption() As String = Nothing

        ' The caption row is the numeric value of gintOsLanguage, so that value must fall within
        ' the table's two rows. The column count sizes mrdoFunc here and the child array in
        ' GetMdiChild, which keeps both in step.
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            'カスタマイズされたXMLを集計
            intWork = mstrFunc200.GetLength(1)

            ReDim mrdoFunc(intWork - 1)
            ReDim intSetCaption(intWork - 1)

            'ファンクションの名前で呼ぶ
            For i = 0 To intSetCaption.Length - 1
                intSetCaption(i) = mstrFunc200(mMemo.gintOsLanguage, i)
            Next

            ' The collected row passes through cSystemDef.ConvNarrow, and that result is what
            ' becomes the button captions.
            Caption = cls.ConvNarrow(intSetCaption)

        ElseIf mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            'カスタマイズされたXMLを集計
            intWork = mstrFunc04Sp.GetLength(1)

            ReDim mrdoFunc(intWork - 1)
            ReDim intSetCaption(intWork - 1)

            'ファンクションの名前で呼ぶ
            For i = 0 To intSetCaption.Length - 1
                intSetCaption(i) = mstrFunc04Sp(mMemo.gintOsLanguage, i)
            Next

            Caption = cls.ConvNarrow(intSetCaption)
        Else
            ' For any other work type, mrdoFunc is left as it was and Nothing is returned.
            Return Nothing
        End If

        Return Caption
    End Function
    '---------------------------------------------------------------------------
    'MDI子を生成するメソッド
    '---------------------------------------------------------------------------
    Private Function GetMdiChild() As Form()
        Dim frmMdiChild() As Form
        Dim intForm As Integer

        '生成するMDI子数
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            'カスタマイズされたXMLを集計
            intForm = mstrFunc200.GetLength(1)

            ' Child i must match caption column i. Several columns share one form class but each
            ' gets its own instance: fWnd200SEt05 serves columns 6–7, fWnd200SEt07 columns 8–12
            ' and fWnd200SEt14 columns 15–17.
            ReDim frmMdiChild(intForm - 1)

            'ファンクションの名前で呼ぶ
            '通信設定
            frmMdiChild(0) = New fWndComSettings
            frmMdiChild(1) = New fWnd200SEt00
            frmMdiChild(2) = New fWnd200SEt01
            frmMdiChild(3) = New fWnd200SEt02
            frmMdiChild(4) = New fWnd200SEt03
            frmMdiChild(5) = New fWnd200SEt04
            frmMdiChild(6) = New fWnd200SEt05
            frmMdiChild(7) = New fWnd200SEt05
            frmMdiChild(8) = New fWnd200SEt07
            frmMdiChild(9) = New fWnd200SEt07
            frmMdiChild(10) = New fWnd200SEt07
            frmMdiChild(11) = New fWnd200SEt07
            frmMdiChild(12) = New fWnd200SEt07
            frmMdiChild(13) = New fWnd200SEt12
            frmMdiChild(14) = New fWnd200SEt13
            frmMdiChild(15) = New fWnd200SEt14
            frmMdiChild(16) = New fWnd200SEt14
            frmMdiChild(17) = New fWnd200SEt14
            frmMdiChild(18) = New fWnd200SEt17
            frmMdiChild(19) = New fWnd200SEt18
            frmMdiChild(20) = New fWnd200SEt19
            frmMdiChild(21) = New fWnd200SEt20
            frmMdiChild(22) = New fWnd200Bank
            frmMdiChild(23) = New fWnd200SEt21
            frmMdiChild(24) = New fWnd200SEt22
            frmMdiChild(25) = New fWnd200SEt23
        ElseIf mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            'カスタマイズされたXMLを集計
            intForm = mstrFunc04Sp.GetLength(1)

            ReDim frmMdiChild(intForm - 1)

            'ファンクションの名前で呼ぶ
            '通信設定
            frmMdiChild(0) = New fWndComSettings
            frmMdiChild(1) = New fWnd04SpSEt00
            frmMdiChild(2) = New fWnd04SpSEt01
            frmMdiChild(3) = New fWnd04SpSEt02
            ' fWnd04SpSEt03 is created twice (columns 4 and 5), and InitDisplay04SP tells the two
            ' apart by OutputNumber 1 and 2.
            frmMdiChild(4) = New fWnd04SpSEt03
            frmMdiChild(5) = New fWnd04SpSEt03
            frmMdiChild(6) = New fWnd04SpSEt06
            frmMdiChild(7) = New fWnd04SpSEt07
        Else
            ' Any other work type gets no children, and fMdiMain_Load then skips the MDI setup
            ' loop.
            Return Nothing
        End If

        '必ず返す
        Return frmMdiChild
    End Function
    '----------------------------------------------------------------------------
    ' * Name : fMdiMain_FormClosed
    ' * Desc : Form Closed
    ' * Date : 2010.03.18
    '----------------------------------------------------------------------------
    Private Sub fMdiMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim intRet As SystemDef.SystemDefWrap.cSystemDef.RETCODE

        ' Runs only after fMdiMain_FormClosing has let the close proceed. Settings are written
        ' back through SetXmlFile; a result other than SUCCESS only shows a localized error box,
        ' and the window still closes.
        intRet = SetXmlFile()
        If intRet <> SystemDef.SystemDefWrap.cSystemDef.RETCODE.SUCCESS Then
            Dim strWk As String
            Dim strTitle As String
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strWk = "XMLファイルの保存に失敗しました。"
                strTitle = "終了エラー"
            Else
                strWk = "Failed to save XML file."
                strTitle = "File error"
            End If
            MessageBox.Show(strWk, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        'Dispose all thread. 
        ctrlMain.CtrlEnabled = False

        ' After ctrlMain is disabled, the help dialog is disposed only if it exists, since
        ' fMdiMain_Load creates it just for TTM200.
        If Not mMemo.gdlgHelp Is Nothing Then
            mMemo.gdlgHelp.Dispose()
        End If

    End Sub
    '----------------------------------------------------------------------------
    ' * Name : fMdiMain_FormClosing
    ' * Desc : Form Close Event
    '----------------------------------------------------------------------------
    Private Sub fMdiMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim strMessage As String = "終了します。" & vbCrLf & "よろしいですか？"
        Dim strTitle As String = "終了"

        If mMemo.gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strMessage = "Ok to exit?"
            strTitle = "Exit"
        End If

        ' Answering No sets e.Cancel, so the form stays open and FormClosed, with its XML save,
        ' does not run.
        If MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
    '----------------------------------------------------------------------------
    ' * Name : fMdiMain_Load
    ' * Desc : Parent Form Load Event
    '----------------------------------------------------------------------------
    Private Sub fMdiMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim prgBar As ToolStripProgressBar
        Dim lblLabel As ToolStripLabel
        Dim i As Integer

        'Confirm send command or not.
        ctrlMain.SendCommand = IsSendCommand(mMemo.gintWorkType)

        'Init program bar style
        prgBar = DirectCast(stbMain.Items("prgStatus"), ToolStripProgressBar)
        ' The status bar items are looked up by name. A progress range of 0–0 and empty labels
        ' give a blank initial status.
        lblLabel = DirectCast(stbMain.Items("lblStatus"), ToolStripLabel)
        prgBar.Minimum = 0
        prgBar.Maximum = 0
        prgBar.Value = 0
        lblLabel.Text = String.Empty

        lblLabel = DirectCast(stbMain.Items("lblFileName"), ToolStripLabel)
        lblLabel.Text = String.Empty


        'ファンクションが無数にできる可能性が微小にあるので
        'スクロールバーを作成しておく
        pnlRadio.AutoScroll = True

        '子フォームを生成
        mMemo.gfrmMdiChild = GetMdiChild()

        'MDI子のプロパティを設定する
        If Not mMemo.gfrmMdiChild Is Nothing Then
            ' Each child is attached to this MDI parent, stripped of its control, maximize and
            ' minimize buttons, maximized and hidden.
            For i = 0 To mMemo.gfrmMdiChild.Length - 1
                mMemo.gfrmMdiChild(i).MdiParent = Me
                mMemo.gfrmMdiChild(i).ControlBox = False
                mMemo.gfrmMdiChild(i).MaximizeBox = False
                mMemo.gfrmMdiChild(i).MinimizeBox = False
                mMemo.gfrmMdiChild(i).WindowState = FormWindowState.Maximized
                mMemo.gfrmMdiChild(i).Hide()
            Next
        End If

        ' GetXmlFile is called only after gfrmMdiChild has been filled and configured.
        GetXmlFile()

        'workタイプによってタイトルを変える
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            ' The window title is the same in every branch, and only the help file differs:
            ' gstrHelpFileTif for the TTM200 sub type, gstrHelpFileTif210 for other sub types, and
            ' gstrHelpFilePdf for TTM04SP.
            If mMemo.gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM200 Then
                Me.Text = My.Application.Info.Title & mMemo.gstrVersion
                mMemo.gstrHelpFile = mMemo.gstrHelpFileTif
            Else
                Me.Text = My.Application.Info.Title & mMemo.gstrVersion
                mMemo.gstrHelpFile = mMemo.gstrHelpFileTif210
            End If
            InitDisplay200()
            ' Only TTM200 subscribes to OnStepDataReadComplete and creates the help dialog that
            ' FormClosed later disposes.
            AddHandler ctrlMain.OnStepDataReadComplete, AddressOf ctrlMain_OnStepDataReadComplete
            mMemo.gdlgHelp = New fDlgHelp(mMemo.gstrHelpFile)
        ElseIf mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            Me.Text = My.Application.Info.Title & mMemo.gstrVersion
            mMemo.gstrHelpFile = mMemo.gstrHelpFilePdf
            InitDisplay04SP()
        Else
            Me.Text = My.Application.Info.Title & mMemo.gstrVersion
        End If

        ctrlMain.WorkType = mMemo.gintWorkType
        ctrlMain.SubWorkType = mMemo.gintSubWorkType
        ctrlMain.OsLanguage = mMemo.gintOsLanguage
        ' The first button (column 0, the communication page) is clicked only after ctrlMain knows
        ' the work type, sub type and language, so the work-type click handler runs with those
        ' set.
        mrdoFunc(0).PerformClick()

        'コマンドを送信するか否か
        ctrlMain.SendCaption = IsSendCaption()
    End Sub
    '----------------------------------------------------------------------------
    ' * Name : InitDisplay04SP
    ' * Desc : Init form open or caption click
    '----------------------------------------------------------------------------
    Private Sub InitDisplay04SP()
        Dim strCaption() As String
        ' Function numbers start at 1 because number 0 is kept for SEt00, which is registered
        ' last.
        Dim intFuncNo As Integer = 1

        Dim frmWork05 As fWnd04SpSEt01
        Dim frmWork06 As fWnd04SpSEt02
        Dim frmWork10 As fWnd04SpSEt03
        Dim frmWork11 As fWnd04SpSEt03
        Dim frmWork16 As fWnd04SpSEt06
        Dim frmWork17 As fWnd04SpSEt07

        'SEt01
        frmWork05 = DirectCast(mMemo.gfrmMdiChild(2), fWnd04SpSEt01)
        ' Each page form gets ctrlMain and the shared cLimitParam04SP before InitDisplay, and its
        ' CaptionString is read only after InitDisplay has run.
        frmWork05.CtrlMain = ctrlMain
        frmWork05.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        frmWork05.InitDisplay()
        strCaption = frmWork05.CaptionString
        SetFunctionMenu(intFuncNo, strCaption)
        intFuncNo += 1        'functionの順番

        'SEt02
        frmWork06 = DirectCast(mMemo.gfrmMdiChild(3), fWnd04SpSEt02)
        frmWork06.CtrlMain = ctrlMain
        frmWork06.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        frmWork06.InitDisplay()
        strCaption = frmWork06.CaptionString
        SetFunctionMenu(intFuncNo, strCaption)
        intFuncNo += 1        'functionの順番

        'SEt03
        frmWork10 = DirectCast(mMemo.gfrmMdiChild(4), fWnd04SpSEt03)
        ' The SEt03 and SEt04 pages are both fWnd04SpSEt03, told apart by OutputNumber. Both are
        ' initialized before either caption is read, and the captions take function numbers 3 and
        ' 4.
        frmWork10.OutputNumber = 1
        frmWork10.CtrlMain = ctrlMain
        frmWork10.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        frmWork10.InitDisplay()
        'SEt04
        frmWork11 = DirectCast(mMemo.gfrmMdiChild(5), fWnd04SpSEt03)
        frmWork11.OutputNumber = 2
        frmWork11.CtrlMain = ctrlMain
        frmWork11.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        frmWork11.InitDisplay()
        strCaption = frmWork10.CaptionString
        SetFunctionMenu(intFuncNo, strCaption)
        intFuncNo += 1        'functionの順番
        strCaption = frmWork11.CaptionString
        SetFunctionMenu(intFuncNo, strCaption)
        intFuncNo += 1        'functionの順番

        'SEt06
        frmWork16 = DirectCast(mMemo.gfrmMdiChild(6), fWnd04SpSEt06)
        ' The SEt06 page gets only ctrlMain, with no limit object and no InitDisplay call, and its
        ' caption takes number 5.
        frmWork16.CtrlMain = ctrlMain
        strCaption = frmWork16.CaptionString
        SetFunctionMenu(intFuncNo, strCaption)
        intFuncNo += 1        'functionの順番

        'SEt07
        frmWork17 = DirectCast(mMemo.gfrmMdiChild(7), fWnd04SpSEt07)
        ' SEt07 takes number 6. The increment after it leaves 7, which is replaced by 0 below.
        frmWork17.CtrlMain = ctrlMain
        frmWork17.ClsLimitParam = DirectCast(mclsLimitParam, cLimitParam04SP)
        frmWork17.InitDisplay()
        strCaption = frmWork17.CaptionString
        SetFunctionMenu(intFuncNo, strCaption)
        intFuncNo += 1        'functionの順番


        'pre code.
        Dim frmWork12 As fWndComSettings
        Dim frmWork13 As fWnd04SpSEt00
        ' The communication page (child 0) only receives ctrlMain and gets no function number.
        frmWork12 = CType(mMemo.gfrmMdiChild(0), fWndComSettings)
        frmWork12.CtrlMain = ctrlMain

        frmWork13 = CType(mMemo.gfrmMdiChild(1), fWnd04SpSEt00)
        ' SEt00 fills its combo items before it receives ctrlMain. Its caption is registered as
        ' number 0 after all the others, so position 0 is the last one filled.
        frmWork13.SetComboItem()
        frmWork13.CtrlMain = ctrlMain
        strCaption = frmWork13.CaptionString
        intFuncNo = 0
        SetFunctionMenu(intFuncNo, strCaption)
    End Sub
End Class
