' Wires the main MDI window to its child setting pages, function menu, cancel button and parameter
' file save and load. InitDisplay200 gives each page in the gfrmMdiChild array the shared control
' object and the limit and type parameters, then turns each page's captions into function
' submenus. The radio handlers then show one page at a time, using a FORM_NO value as its index.
' Saving gathers data, blind, exec, menu and command state from the pages and ctrlMain into
' mclsFile before writing it. Loading runs the reverse path: it reads into mclsFile and pushes the
' contents back through ctrlMain and the pages. The casts here rely on fixed page positions in
' gfrmMdiChild.
Imports SystemDef.SystemDefWrap
Imports MainControl.uMainControl
Imports System.IO

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

#Region "Const"

#End Region

    ''' <summary>
    ''' 200用の画面表示を実施する
    ''' </summary>
    Private Sub InitDisplay200()

        ' Prepares every TTM200 page in a fixed order. Each page gets the shared ctrlMain, the
        ' same cLimitParam200 object and the type parameters before its InitDisplay runs, and its
        ' captions then fill the next function submenu slot. The slot counter advances only for
        ' pages that supply captions. Child index 2 fills slot 0 and child 21 fills slot 19. The
        ' bank page at 22 is skipped, so child 23 fills slot 20. Inserting or removing a page
        ' shifts every later slot.
        Dim clsLimitParam200 As cLimitParam200
        Dim ts As TimeSpan
        Dim startDt As DateTime

        Dim intMenuIdx As Integer
        Dim strCaption() As String

        ' startDt and ts only time this method for the debug line at its end.
        startDt = Now
        intMenuIdx = 0

        '参照渡しの為強引に
        clsLimitParam200 = CType(Me.mclsLimitParam, cLimitParam200)

        '包括定数とTyp選択クラスを渡す
        Dim frmComSettings As fWndComSettings = CType(mMemo.gfrmMdiChild(0), fWndComSettings)
        ' The communication settings page at index 0 gets the controller and type parameters here,
        ' but no limit parameters, no InitDisplay call and no menu entry.
        frmComSettings.CtrlMain = Me.ctrlMain
        frmComSettings.ClsTypeParam = Me.mclsTypeParam

        '包括定数とTyp選択クラスを渡す
        Dim frmS0 As fWnd200SEt00 = CType(mMemo.gfrmMdiChild(1), fWnd200SEt00)
        ' Page 1 only receives its references at this point; its InitDisplay is held back until
        ' every other page has been prepared.
        frmS0.CtrlMain = Me.ctrlMain
        frmS0.ClsLimitParam = clsLimitParam200
        frmS0.ClsTypeParam = Me.mclsTypeParam

        Dim frmS1 As fWnd200SEt01 = CType(mMemo.gfrmMdiChild(2), fWnd200SEt01)
        frmS1.CtrlMain = Me.ctrlMain
        frmS1.ClsLimitParam = clsLimitParam200
        frmS1.ClsTypeParam = Me.mclsTypeParam
        ' The shared objects are assigned before InitDisplay so the page can use them while
        ' building its display, and CaptionString is read only after InitDisplay has run.
        frmS1.InitDisplay()
        strCaption = frmS1.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS2 As fWnd200SEt02 = CType(mMemo.gfrmMdiChild(3), fWnd200SEt02)
        frmS2.CtrlMain = Me.ctrlMain
        frmS2.ClsLimitParam = clsLimitParam200
        frmS2.ClsTypeParam = Me.mclsTypeParam
        frmS2.InitDisplay()
        strCaption = frmS2.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS3 As fWnd200SEt03 = CType(mMemo.gfrmMdiChild(4), fWnd200SEt03)
        frmS3.CtrlMain = Me.ctrlMain
        frmS3.ClsLimitParam = clsLimitParam200
        frmS3.ClsTypeParam = Me.mclsTypeParam
        frmS3.InitDisplay()
        strCaption = frmS3.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS4 As fWnd200SEt04 = CType(mMemo.gfrmMdiChild(5), fWnd200SEt04)
        frmS4.CtrlMain = Me.ctrlMain
        frmS4.ClsLimitParam = clsLimitParam200
        frmS4.ClsTypeParam = Me.mclsTypeParam
        frmS4.InitDisplay()
        strCaption = frmS4.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS5_1 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(6), fWnd200SEt05)
        frmS5_1.CtrlMain = Me.ctrlMain
        frmS5_1.ClsLimitParam = clsLimitParam200
        frmS5_1.ClsTypeParam = Me.mclsTypeParam
        ' The two fWnd200SEt05 instances are one form type told apart only by OutputNumber 1 and
        ' 2.
        frmS5_1.OutputNumber = 1
        frmS5_1.InitDisplay()
        strCaption = frmS5_1.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS5_2 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(7), fWnd200SEt05)
        frmS5_2.CtrlMain = Me.ctrlMain
        frmS5_2.ClsLimitParam = clsLimitParam200
        frmS5_2.ClsTypeParam = Me.mclsTypeParam
        frmS5_2.OutputNumber = 2
        frmS5_2.InitDisplay()
        strCaption = frmS5_2.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS7_1 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(8), fWnd200SEt07)
        frmS7_1.CtrlMain = Me.ctrlMain
        frmS7_1.ClsLimitParam = clsLimitParam200
        frmS7_1.ClsTypeParam = Me.mclsTypeParam
        ' Output numbers continue from the fWnd200SEt05 pages, so these five fWnd200SEt07
        ' instances take 3 through 7 and the seven output pages together cover 1 to 7.
        frmS7_1.OutputNumber = 3
        frmS7_1.InitDisplay()
        strCaption = frmS7_1.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS7_2 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(9), fWnd200SEt07)
        frmS7_2.CtrlMain = Me.ctrlMain
        frmS7_2.ClsLimitParam = clsLimitParam200
        frmS7_2.ClsTypeParam = Me.mclsTypeParam
        frmS7_2.OutputNumber = 4
        frmS7_2.InitDisplay()
        strCaption = frmS7_2.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS7_3 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(10), fWnd200SEt07)
        frmS7_3.CtrlMain = Me.ctrlMain
        frmS7_3.ClsLimitParam = clsLimitParam200
        frmS7_3.ClsTypeParam = Me.mclsTypeParam
        frmS7_3.OutputNumber = 5
        frmS7_3.InitDisplay()
        strCaption = frmS7_3.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS7_4 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(11), fWnd200SEt07)
        frmS7_4.CtrlMain = Me.ctrlMain
        frmS7_4.ClsLimitParam = clsLimitParam200
        frmS7_4.ClsTypeParam = Me.mclsTypeParam
        frmS7_4.OutputNumber = 6
        frmS7_4.InitDisplay()
        strCaption = frmS7_4.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS7_5 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(12), fWnd200SEt07)
        frmS7_5.CtrlMain = Me.ctrlMain
        frmS7_5.ClsLimitParam = clsLimitParam200
        frmS7_5.ClsTypeParam = Me.mclsTypeParam
        frmS7_5.OutputNumber = 7
        frmS7_5.InitDisplay()
        strCaption = frmS7_5.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS12 As fWnd200SEt12 = CType(mMemo.gfrmMdiChild(13), fWnd200SEt12)
        frmS12.CtrlMain = Me.ctrlMain
        frmS12.ClsLimitParam = clsLimitParam200
        frmS12.ClsTypeParam = Me.mclsTypeParam
        frmS12.InitDisplay()
        strCaption = frmS12.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS13 As fWnd200SEt13 = CType(mMemo.gfrmMdiChild(14), fWnd200SEt13)
        frmS13.CtrlMain = Me.ctrlMain
        frmS13.ClsLimitParam = clsLimitParam200
        frmS13.ClsTypeParam = Me.mclsTypeParam
        frmS13.InitDisplay()
        strCaption = frmS13.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmT0 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(15), fWnd200SEt14)
        frmT0.CtrlMain = Me.ctrlMain
        frmT0.ClsLimitParam = clsLimitParam200
        frmT0.ClsTypeParam = Me.mclsTypeParam
        ' The three fWnd200SEt14 instances differ only in TimerNumber, which is 1, 2 and 3.
        frmT0.TimerNumber = 1
        frmT0.InitDisplay()
        strCaption = frmT0.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmT1 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(16), fWnd200SEt14)
        frmT1.CtrlMain = Me.ctrlMain
        frmT1.ClsLimitParam = clsLimitParam200
        frmT1.ClsTypeParam = Me.mclsTypeParam
        frmT1.TimerNumber = 2
        frmT1.InitDisplay()
        strCaption = frmT1.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmT2 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(17), fWnd200SEt14)
        frmT2.CtrlMain = Me.ctrlMain
        frmT2.ClsLimitParam = clsLimitParam200
        frmT2.ClsTypeParam = Me.mclsTypeParam
        frmT2.TimerNumber = 3
        frmT2.InitDisplay()
        strCaption = frmT2.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS17 As fWnd200SEt17 = CType(mMemo.gfrmMdiChild(18), fWnd200SEt17)
        frmS17.CtrlMain = Me.ctrlMain
        frmS17.ClsLimitParam = clsLimitParam200
        frmS17.ClsTypeParam = Me.mclsTypeParam
        frmS17.InitDisplay()
        strCaption = frmS17.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS18 As fWnd200SEt18 = CType(mMemo.gfrmMdiChild(19), fWnd200SEt18)
        frmS18.CtrlMain = Me.ctrlMain
        frmS18.ClsLimitParam = clsLimitParam200
        frmS18.ClsTypeParam = Me.mclsTypeParam
        frmS18.InitDisplay()
        strCaption = frmS18.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS19 As fWnd200SEt19
        frmS19 = CType(mMemo.gfrmMdiChild(20), fWnd200SEt19)
        ' SetComboItem runs before the references are assigned and before InitDisplay, so the
        ' combo lists are filled by the time the display is built; the same order is used for page
        ' 21.
        frmS19.SetComboItem()
        frmS19.CtrlMain = Me.ctrlMain
        frmS19.ClsLimitParam = clsLimitParam200
        frmS19.ClsTypeParam = Me.mclsTypeParam
        frmS19.InitDisplay()
        strCaption = frmS19.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS20 As fWnd200SEt20
        frmS20 = CType(mMemo.gfrmMdiChild(21), fWnd200SEt20)
        frmS20.SetComboItem()
        frmS20.CtrlMain = Me.ctrlMain
        frmS20.ClsLimitParam = clsLimitParam200
        frmS20.ClsTypeParam = Me.mclsTypeParam
        frmS20.InitDisplay()
        strCaption = frmS20.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmB0 As fWnd200Bank
        frmB0 = CType(mMemo.gfrmMdiChild(22), fWnd200Bank)
        frmB0.CtrlMain = Me.ctrlMain
        frmB0.ClsLimitParam = clsLimitParam200
        ' The bank page is initialized with False and gets no type parameters. It adds no function
        ' menu entry, so intMenuIdx is not advanced for it.
        frmB0.InitDisplay(False)

        Dim frmS21 As fWnd200SEt21 = CType(mMemo.gfrmMdiChild(23), fWnd200SEt21)
        frmS21.CtrlMain = Me.ctrlMain
        frmS21.ClsLimitParam = clsLimitParam200
        frmS21.ClsTypeParam = Me.mclsTypeParam
        frmS21.InitDisplay()
        strCaption = frmS21.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS22 As fWnd200SEt22 = CType(mMemo.gfrmMdiChild(24), fWnd200SEt22)
        frmS22.CtrlMain = Me.ctrlMain
        frmS22.ClsLimitParam = clsLimitParam200
        frmS22.ClsTypeParam = Me.mclsTypeParam
        frmS22.InitDisplay()
        strCaption = frmS22.CaptionString
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        Dim frmS23 As fWnd200SEt23 = CType(mMemo.gfrmMdiChild(25), fWnd200SEt23)
        frmS23.CtrlMain = Me.ctrlMain
        frmS23.ClsLimitParam = clsLimitParam200
        frmS23.ClsTypeParam = Me.mclsTypeParam
        frmS23.InitDisplay()
        ' This page supplies its menu captions through CaptionStringFunctionMenu instead of
        ' CaptionString.
        strCaption = frmS23.CaptionStringFunctionMenu
        Me.SetFunctionMenu(intMenuIdx, strCaption)
        intMenuIdx += 1

        'ファンクション[S000-XX]には通信設定パラメータ情報を表示
        frmS0.InitDisplay()

        '通信設定パラメータの入力項目をチェック
        '通信速度が高速時、SPI_CFが自動判定で設定される際、
        'Selt00のtxtReadVal_CFは値が入ったままなので、
        '編集制御で「9,40」に設定する値を取得する
        'この最中、ABS_CFが「ON_ABS」ならEXECされたときに「15,0」としてBcc無しで通信を行う
        With CType(Me.mclsLimitParam, cLimitParam200)
            ' Assigning the property to itself reads ValCF and passes the same value back through
            ' the setter. Whatever the setter does with a value therefore runs once more, after
            ' every page has been initialized.
            .ValCF = .ValCF
        End With

        'PARAMメニューを非表示にする
        Me.mnuInitWork.Visible = False

        ' Milliseconds is only the sub-second part of the span. A run of 1.25 s prints the full
        ' TimeSpan followed by 250ms.
        ts = Now - startDt
        Debug.Print("InitDisplay200:" & ts.ToString & "," & ts.Milliseconds & "ms")
    End Sub

    ''' <summary>
    ''' 上流で選択されたメニュー名称配列をセットする
    ''' </summary>
    ''' <param name="intIdx">メニューアイテムの格納位置</param>
    ''' <param name="strCaption">メニュー名称配列</param>
    Private Sub SetFunctionMenu(ByVal intIdx As Integer, ByVal strCaption() As String)
        ' Adds one submenu entry per caption under the function item at intIdx and wires each
        ' entry to the click handler. Each entry is then checked and subscribed to CheckedChanged.
        ' Reading DropDownItems(i) finds the entry just added only if the parent had no children
        ' before this call. For intIdx 2 and two captions, the entries land at positions 0 and 1
        ' under the third function item. An empty caption array adds nothing, and a Nothing array
        ' fails on Length.
        Dim i As Integer
        Dim mnuFunctionItem As ToolStripMenuItem

        For i = 0 To strCaption.Length - 1
            mnuFunctionItem = CType(mnuFunction.DropDownItems(intIdx), ToolStripMenuItem)
            mnuFunctionItem.DropDownItems.Add(strCaption(i), Nothing, AddressOf mnuFuncSEtxxItems_Click)

            '追加した直下のメニューアイテムをトレース
            '直下に生成されるメニューアイテムはMenuItemCollection.Item(Int32)のみ
            mnuFunctionItem = CType(mnuFunctionItem.DropDownItems(i), ToolStripMenuItem)
            ' Checked is set before the handler is attached, so this initial check does not raise
            ' mnuFuncSEtxxItems_CheckStateChanged.
            mnuFunctionItem.Checked = True
            '追加したメニューアイテムをCheckedChanged.Eventに登録
            AddHandler mnuFunctionItem.CheckedChanged, AddressOf mnuFuncSEtxxItems_CheckStateChanged
        Next

    End Sub

    ''' <summary>
    ''' Keeps the radio panel as tall as the function panel minus the cancel button and the status
    ''' bar. A 600 pixel panel with a 30 pixel button and a 22 pixel status bar gives a radio panel
    ''' of 548 pixels. The resize is ignored until mbtnCancel exists.
    ''' </summary>
    Private Sub fMdiMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim clsButtonSize As Size

        'Ctrl_CommandのmbtnCancel制御
        If Not Me.mbtnCancel Is Nothing Then
            clsButtonSize = Me.mbtnCancel.Size
            Me.pnlRadio.Height = Me.pnlFunction.Height - clsButtonSize.Height - Me.stbMain.Height
        End If

    End Sub

    ''' <summary>
    ''' Shows the TTM04SP page picked by a radio button whose Name holds a number from "0" to "7",
    ''' mapped to a FORM_NO value; any other name leaves the display unchanged. Only the button that
    ''' became checked acts, because CheckedChanged also fires on the button being unchecked.
    ''' </summary>
    Private Sub mrdoFunc04SP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strName As String
        Dim intNewFormNo As FORM_NO
        Dim rdoFunc As RadioButton
        Dim i As Integer

        rdoFunc = CType(sender, RadioButton)

        'radioボタンが押された後の処理か
        If rdoFunc.Checked Then
            'formの名称を保持
            strName = rdoFunc.Name

            Select Case strName
                Case "0"
                    intNewFormNo = FORM_NO.TTM04SP_COM
                Case "1"
                    intNewFormNo = FORM_NO.TTM04SP_SEt00
                Case "2"
                    intNewFormNo = FORM_NO.TTM04SP_SEt01
                Case "3"
                    intNewFormNo = FORM_NO.TTM04SP_SEt02
                Case "4"
                    intNewFormNo = FORM_NO.TTM04SP_SEt03
                Case "5"
                    intNewFormNo = FORM_NO.TTM04SP_SEt04
                Case "6"
                    intNewFormNo = FORM_NO.TTM04SP_SEt06
                Case "7"
                    intNewFormNo = FORM_NO.TTM04SP_SEt07
                Case Else
                    Exit Sub
            End Select

            '現在表示中のFormをHide　
            For i = 0 To gfrmMdiChild.Length - 1
                ' Every child form is hidden, not only the one on screen, so only the chosen page
                ' is visible after Show.
                gfrmMdiChild(i).Hide()
            Next

            ' The chosen page is maximized before Show so it appears already filling the MDI
            ' client area.
            gfrmMdiChild(intNewFormNo).WindowState = FormWindowState.Maximized

            gfrmMdiChild(intNewFormNo).Show()

        End If

    End Sub

    ''' <summary>
    ''' Works like the TTM04SP handler, but for TTM200 buttons named "0" to "25". Names "0" to "7"
    ''' reuse the TTM04SP_ FORM_NO members, and their values then index the TTM200 child array
    ''' directly.
    ''' </summary>
    Private Sub mrdoFunc200_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strName As String
        Dim intNewFormNo As FORM_NO
        Dim rdoFunc As RadioButton
        Dim i As Integer

        rdoFunc = CType(sender, RadioButton)

        'radioボタンが押された後の処理か
        If rdoFunc.Checked Then
            'formの名称を保持
            strName = rdoFunc.Name

            Select Case strName
                Case "0"
                    intNewFormNo = FORM_NO.TTM04SP_COM
                Case "1"
                    intNewFormNo = FORM_NO.TTM04SP_SEt00
                Case "2"
                    intNewFormNo = FORM_NO.TTM04SP_SEt01
                Case "3"
                    intNewFormNo = FORM_NO.TTM04SP_SEt02
                Case "4"
                    intNewFormNo = FORM_NO.TTM04SP_SEt03
                Case "5"
                    intNewFormNo = FORM_NO.TTM04SP_SEt04
                Case "6"
                    intNewFormNo = FORM_NO.TTM04SP_SEt06
                Case "7"
                    intNewFormNo = FORM_NO.TTM04SP_SEt07
                Case "8"
                    intNewFormNo = FORM_NO.TTM200_SEt07
                Case "9"
                    intNewFormNo = FORM_NO.TTM200_SEt08
                Case "10"
                    intNewFormNo = FORM_NO.TTM200_SEt09
                Case "11"
                    intNewFormNo = FORM_NO.TTM200_SEt10
                Case "12"
                    intNewFormNo = FORM_NO.TTM200_SEt11
                Case "13"
                    intNewFormNo = FORM_NO.TTM200_SEt12
                Case "14"
                    intNewFormNo = FORM_NO.TTM200_SEt13
                Case "15"
                    intNewFormNo = FORM_NO.TTM200_SEt14
                Case "16"
                    intNewFormNo = FORM_NO.TTM200_SEt15
                Case "17"
                    intNewFormNo = FORM_NO.TTM200_SEt16
                Case "18"
                    intNewFormNo = FORM_NO.TTM200_SEt17
                Case "19"
                    intNewFormNo = FORM_NO.TTM200_SEt18
                Case "20"
                    intNewFormNo = FORM_NO.TTM200_SEt19
                Case "21"
                    intNewFormNo = FORM_NO.TTM200_SEt20
                Case "22"
                    '参照元との制御
                    Dim frmB0 As fWnd200SEt03

                    ' For name "22", the page at child index 4 refreshes its values before the
                    ' bank page is shown.
                    frmB0 = CType(gfrmMdiChild(4), fWnd200SEt03)
                    frmB0.RefleshValue()

                    intNewFormNo = FORM_NO.TTM200_SEtBank
                Case "23"
                    intNewFormNo = FORM_NO.TTM200_SEt21
                Case "24"
                    intNewFormNo = FORM_NO.TTM200_SEt22
                Case "25"
                    intNewFormNo = FORM_NO.TTM200_SEt23
                Case Else
                    Exit Sub
            End Select

            '現在表示中のFormをHide　
            For i = 0 To gfrmMdiChild.Length - 1
                gfrmMdiChild(i).Hide()
            Next

            gfrmMdiChild(intNewFormNo).WindowState = FormWindowState.Maximized

            gfrmMdiChild(intNewFormNo).Show()

        End If

    End Sub

    Private Sub mbtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim strMsg As String
        Dim prgProgressBar As ToolStripProgressBar
        Dim frmComSettings As fWndComSettings
        Dim strCaption As String

        '実行中か
        If Me.ctrlMain.MainStatus <> MainControl.uMainControl.MainControlState.DoNothing Then
            ' When ctrlMain is busy, the running operation is cancelled, the progress bar is
            ' emptied, a notice is shown and the controls are re-enabled. When it is idle, the
            ' cancel goes to the communication settings page instead.
            Me.ctrlMain.ExecCancel()

            'プログレスバーを初期化
            prgProgressBar = CType(stbMain.Items("prgStatus"), ToolStripProgressBar)
            ' Setting Minimum, Maximum and Value all to 0 leaves an empty bar with Value inside
            ' its range.
            prgProgressBar.Minimum = 0
            prgProgressBar.Maximum = 0
            prgProgressBar.Value = 0

            '処理を終了
            strMsg = "読取り、又は、書込み処理を中断しました。"
            strCaption = "処理中断"

            ' Any language other than Japanese gets the English message and caption.
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "Read or write process was interrupted."
                strCaption = "Process interrupted"
            End If

            MessageBox.Show(strMsg, strCaption, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Controls are re-enabled only in this busy branch; the idle branch does not touch
            ' ControlEnabled.
            Me.ControlEnabled = True

            '未実行ならコマンドをキャンセル
        Else
            ' With nothing running, the cancel is forwarded to the communication settings page at
            ' child index 0.
            frmComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            frmComSettings.ExecCancel()
        End If

    End Sub

    ''' <summary>
    ''' ファイルを保存する
    ''' </summary>
    Private Function SaveFile() As Integer
        ' Saves to the current file path, or falls back to the Save As dialog when no path is set
        ' yet and returns that result unchanged. Returns 1 after a successful write and 0
        ' otherwise. Controls are disabled for the write and re-enabled on both outcomes.
        Dim intResult As Integer
        Dim strCaption As String
        Dim strFilePath As String

        strFilePath = Me.mclsFile.FilePath
        ' Equals is called on the path string, so a Nothing FilePath throws here rather than
        ' reaching SaveAsFile.
        If (strFilePath.Equals(String.Empty)) Then
            Return Me.SaveAsFile()
        End If

        Me.ControlEnabled = False

        '保存処理実行
        If (Me.SaveData(strFilePath) = 1) Then

            'RBのBACKCOLOを初期化
            Me.InitRdoFuncBackColor()

            Dim strMsg As String
            ' A gintOsLanguage of 0 selects the Japanese text; any other value selects English.
            If (gintOsLanguage = 0) Then
                strMsg = "ファイル保存が完了しました。"
                strCaption = "ファイル保存"
            Else
                strMsg = "File saved."
                strCaption = "Save file"
            End If
            MessageBox.Show(strMsg, strCaption, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim ts As ToolStripLabel = CType(stbMain.Items("lblFileName"), ToolStripLabel)
            ' The label shows mclsFile.FilePath read after the save, so it reflects the path the
            ' file object holds at that point.
            ts.Text = Me.mclsFile.FilePath

            intResult = 1

        Else
            intResult = 0
        End If

        Me.ControlEnabled = True

        Return intResult

    End Function

    ''' <summary>
    ''' ファイル名を付けて保存する
    ''' </summary>
    ''' <returns>1:保存成功 0:保存なし</returns>
    Private Function SaveAsFile() As Integer
        ' Asks for a target path and saves to it. Cancelling the dialog returns 0 at once, without
        ' touching the controls or the file object. After a successful write the status bar shows
        ' the new path and 1 is returned.
        Dim dlgSaveFile As SaveFileDialog
        Dim intResult As Integer
        Dim strTitle As String, strInitFileName As String, strFileFilter As String, strDialogTitle As String, strFilePath As String, strComInfo As String

        If (gintOsLanguage = 0) Then
            strInitFileName = "新規ファイル.txt"
            strFileFilter = "TXTファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
            strDialogTitle = "ファイル名を付けて保存"
            strComInfo = "ファイル保存が完了しました。"
            strTitle = "ファイル保存"
        Else
            strInitFileName = "NewFile.txt"
            strFileFilter = "TXT File (*.txt)|*.txt|All files (*.*)|*.*"
            strDialogTitle = "Save As"
            strComInfo = "File saved"
            strTitle = "Save"
        End If

        dlgSaveFile = New SaveFileDialog()

        'ファイル名
        If (System.IO.File.Exists(Me.mclsFile.FilePath)) Then
            ' An existing file path is offered as the default name; otherwise a fixed new-file
            ' name in the current language is offered.
            dlgSaveFile.FileName = Me.mclsFile.FilePath
        Else
            dlgSaveFile.FileName = strInitFileName
        End If

        '初期表示するディレクトリ
        dlgSaveFile.InitialDirectory = Me.mclsFile.FilePath

        'ファイルの保存形式
        dlgSaveFile.Filter = strFileFilter

        ' FilterIndex is 1-based, so 1 selects the TXT filter.
        dlgSaveFile.FilterIndex = 1

        'ダイアログのタイトル
        dlgSaveFile.Title = strDialogTitle

        'ダイアログを閉じる前に現在のディレクトリを復元する
        dlgSaveFile.RestoreDirectory = True

        '指定パスが無ければ警告
        dlgSaveFile.CheckPathExists = True

        '存在するファイル名を指定すると警告メッセージを表示する
        dlgSaveFile.OverwritePrompt = True

        ' Only an OK result continues; any other dialog result returns 0.
        If (dlgSaveFile.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            strFilePath = dlgSaveFile.FileName
        Else
            Return 0
        End If

        ' Controls stay enabled while the dialog is open and are disabled only for the write.
        Me.ControlEnabled = False

        '保存処理実行
        If (Me.SaveData(strFilePath) = 1) Then

            'RBのBACKCOLOを初期化
            Me.InitRdoFuncBackColor()

            MessageBox.Show(strComInfo, strTitle, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim ts As ToolStripLabel = CType(stbMain.Items("lblFileName"), ToolStripLabel)
            ts.Text = Me.mclsFile.FilePath

            intResult = 1

        Else
            intResult = 0
        End If

        Me.ControlEnabled = True

        Return intResult

    End Function

    ''' <summary>
    ''' Gathers everything a saved file holds into mclsFile, writes it to strFileName and returns
    ''' the result of mclsFile.SaveFile. Application info, page data, blind state, exec state
    ''' (requested with argument 1), menu state and the controller's command are stored for every
    ''' work type. TTM200 also adds bank data from child index 22 and the type and version from the
    ''' type parameters.
    ''' </summary>
    Private Function SaveData(ByVal strFileName As String) As Integer
        Dim intAppInfo() As Integer
        Dim strData() As String
        Dim intBlind() As Integer
        Dim intExec() As Integer
        Dim enummnuStatus() As cSystemDef.MenuState
        Dim frmB0 As fWnd200Bank

        '保存するファイルの各種情報格納
        intAppInfo = Me.GetApplicationInfo()
        Me.mclsFile.ApplicationInfo = intAppInfo

        'ファイルに書き込むデータの取得
        strData = Me.IsSetData()

        'ファイルに書き込むBLINDデータの取得
        intBlind = Me.IsBlindState()

        'ファイルに書き込むEXECデータの取得
        intExec = Me.IsExecState(1)

        'ファイルに書き込むメニュー情報を収集
        enummnuStatus = Me.GetMenuState()

        'ctrlMainよりコマンドの情報を取得
        Me.mclsFile.Command = Me.ctrlMain.SendCommand()

        '各種情報のセット
        Me.mclsFile.Data = strData
        Me.mclsFile.Blind = intBlind
        Me.mclsFile.Exec = intExec
        Me.mclsFile.MenuData = enummnuStatus

        'TTM200の時の追加処理
        If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
            'バンクデータを保持
            frmB0 = CType(gfrmMdiChild(22), fWnd200Bank)
            ' The bank page is read at child index 22, the same position InitDisplay200 prepares.
            Me.mclsFile.BankData = frmB0.BankData

            'ファイル情報を更新
            Me.mclsFile.WorkVersion = Me.mclsTypeParam.ValVer
            Me.mclsFile.WorkType = Me.mclsTypeParam.ValType

        End If

        '保存処理実行
        Return Me.mclsFile.SaveFile(strFileName)

    End Function

    ''' <summary>
    ''' ファイルを読み込む
    ''' </summary>
    Private Function LoadData() As Integer
        ' Lets the user pick a file and loads it into mclsFile, then applies it to the controller,
        ' pages and menus. Returns 0 when the dialog or the type confirmation is cancelled, or
        ' when the file read fails. Otherwise it returns the result of the final
        ' SetApplicationInfo call, because intResult is overwritten at each step.
        Dim dlgOpenFile As OpenFileDialog
        Dim intSaveCount As Integer
        Dim strFileFilter As String, strMsg As String
        Dim lstBankData As List(Of String)
        Dim intResult As Integer

        dlgOpenFile = New OpenFileDialog()

        ' The same list instance goes to LoadFileTo200 and later to ctrlMain.LoadFile on TTM200.
        lstBankData = New List(Of String)
        intSaveCount = 0

        If (gintOsLanguage = 0) Then
            strFileFilter = "TXTファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
            strMsg = "読み取り先のファイルを選択して下さい。"
        Else
            strFileFilter = "Text Documents(*.txt)|*.txt|All Files(*.*)|*.*"
            strMsg = "Open"
        End If

        ' An existing stored path is preselected; otherwise the name box starts empty.
        If (System.IO.File.Exists(Me.mclsFile.FilePath)) Then
            dlgOpenFile.FileName = Me.mclsFile.FilePath
        Else
            dlgOpenFile.FileName = ""
        End If

        dlgOpenFile.InitialDirectory = Me.mclsFile.FilePath

        dlgOpenFile.Filter = strFileFilter

        dlgOpenFile.FilterIndex = 1

        dlgOpenFile.Title = strMsg

        dlgOpenFile.RestoreDirectory = True

        dlgOpenFile.CheckPathExists = True


        If (dlgOpenFile.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            intResult = 0

            ' TTM200 files are read with extra arguments: the page initial data from
            ' IsInitData200, the send captions from IsSendCaption and the bank list. Every other
            ' work type uses the plain LoadFile.
            If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
                '読込む前に、paramファイルか否かでMenuの表示を切り替え
                intResult = Me.mclsFile.LoadFileTo200(dlgOpenFile.FileName, Me.ctrlMain.SendCommand, _
                                                      Me.IsInitData200(), Me.IsSendCaption(), lstBankData)
            Else
                intResult = Me.mclsFile.LoadFile(dlgOpenFile.FileName, Me.ctrlMain.SendCommand())
            End If

            If (intResult = 1) Then

                ' For TTM04SP, InitLoader resets the pages and each of the seven setting pages has
                ' SetSelectAll called before ctrlMain applies the loaded data, blind and exec
                ' arrays.
                If (gintWorkType = cSystemDef.WORK_TYPE.TTM04SP) Then
                    Me.InitLoader()
                    Dim clsCom As fWndComSettings
                    Dim clsS0 As fWnd04SpSEt00
                    Dim clsS1 As fWnd04SpSEt01
                    Dim clsS2 As fWnd04SpSEt02
                    Dim clsS3_1 As fWnd04SpSEt03
                    Dim clsS3_2 As fWnd04SpSEt03
                    Dim clsS6 As fWnd04SpSEt06
                    Dim clsS7 As fWnd04SpSEt07
                    Dim com As cSystemDef.COM_SETTINGS
                    clsCom = CType(gfrmMdiChild(0), fWndComSettings)
                    clsS0 = CType(gfrmMdiChild(1), fWnd04SpSEt00)
                    clsS1 = CType(gfrmMdiChild(2), fWnd04SpSEt01)
                    clsS2 = CType(gfrmMdiChild(3), fWnd04SpSEt02)
                    clsS3_1 = CType(gfrmMdiChild(4), fWnd04SpSEt03)
                    clsS3_2 = CType(gfrmMdiChild(5), fWnd04SpSEt03)
                    clsS6 = CType(gfrmMdiChild(6), fWnd04SpSEt06)
                    clsS7 = CType(gfrmMdiChild(7), fWnd04SpSEt07)

                    clsS0.SetSelectAll()
                    clsS1.SetSelectAll()
                    clsS2.SetSelectAll()
                    clsS3_1.SetSelectAll()
                    clsS3_2.SetSelectAll()
                    clsS6.SetSelectAll()
                    clsS7.SetSelectAll()
                    intResult = Me.ctrlMain.LoadFile(Me.mclsFile.Data, Me.mclsFile.Blind, Me.mclsFile.Exec)
                    ' The communication settings held by page 6 after the load are copied to the
                    ' settings page at index 0.
                    com = clsS6.SetCommSettings
                    clsCom.SetCommSettings = com
                    ' Application info is applied here and again after the menu state update
                    ' below.
                    intResult = Me.SetApplicationInfo(Me.mclsFile.ApplicationInfo)
                End If

                If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
                    Dim strCaption As String
                    Dim stbComment As System.Text.StringBuilder
                    Dim strType As String = Me.mclsTypeParam.ValType
                    Dim strVer As String = Me.mclsTypeParam.ValVer
                    stbComment = New System.Text.StringBuilder()

                    '確認のためのダイアログのキャプションを設定
                    strCaption = "ファイル読取り"
                    If (gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN) Then
                        strCaption = "read file"
                    End If

                    Dim com As cSystemDef.COM_SETTINGS
                    Dim clsB0 As fWnd200Bank
                    Dim clsCom As fWndComSettings
                    Dim clsS17 As fWnd200SEt17

                    ' The expected type string depends on the sub work type: "2--------" for
                    ' TTM200, otherwise "21-------".
                    Dim strSubType As String = String.Empty
                    If (gintSubWorkType = cSystemDef.SUBWORK_TYPE.TTM200) Then
                        strSubType = "2--------"
                    Else
                        strSubType = "21-------"

                    End If
                    'Typeの判定を行う
                    If Not (strType.Equals(strSubType) OrElse strType.Equals(Me.mclsFile.WorkType)) Then
                        If (gintOsLanguage = 0) Then
                            stbComment.AppendLine("ファイルの型式と異なります。")
                            stbComment.AppendLine("ファイルの型式を読込みますか？")
                        Else
                            stbComment.AppendLine("It Is Different Rom The File Type")
                            stbComment.AppendLine("Read File Type?")
                        End If
                    End If

                    'Verの判定を行う
                    If (strVer.Equals(Me.mclsFile.WorkVersion) = False) Then
                        ' A version mismatch does not prompt; it only sets intSaveCount so the
                        ' version label is cleared after loading.
                        intSaveCount = 1
                    End If

                    'リスト内の文字列チェック
                    '一致していない場合、メッセージを表示
                    If (stbComment.Length > 0) Then
                        ' Choosing anything but OK returns 0 before InitLoader and the controller
                        ' load, so the pages keep what they showed before.
                        If (MessageBox.Show(stbComment.ToString, strCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK) Then
                            Return 0
                        End If
                    End If

                    '初期化
                    Me.InitLoader()

                    '確認した結果、[OK]が選択された
                    clsCom = CType(gfrmMdiChild(0), fWndComSettings)
                    ' Positions 18 and 22 are where InitDisplay200 placed fWnd200SEt17 and the
                    ' bank page.
                    clsS17 = CType(gfrmMdiChild(18), fWnd200SEt17)
                    clsB0 = CType(gfrmMdiChild(22), fWnd200Bank)

                    ' Besides data, blind and exec, the TTM200 load passes the file's bank data,
                    ' version and type, together with the bank list, to the controller.
                    intResult = Me.ctrlMain.LoadFile(Me.mclsFile.Data, Me.mclsFile.Blind, _
                                                 Me.mclsFile.Exec, Me.mclsFile.BankData, _
                                                 Me.mclsFile.WorkVersion, Me.mclsFile.WorkType, lstBankData)

                    'Commの変更を反映
                    com = clsS17.SetCommSettings
                    ' The same settings copy as for TTM04SP, but taken from page 18.
                    clsCom.SetCommSettings = com

                    'Verが一致しない場合、入力されていたVerをクリアする
                    If (intSaveCount = 1) Then
                        ' Clearing lblVer after the load leaves the version blank when the file's
                        ' version did not match the current one.
                        clsCom.lblVer.Text = String.Empty
                    End If
                End If

                'ファイル読込みで変更のあったメニュー情報を更新
                intResult = Me.SetMenuState(Me.mclsFile.MenuData())

                '読込みファイルの各種情報の格納
                intResult = Me.SetApplicationInfo(Me.mclsFile.ApplicationInfo)
            Else
                ' A failed file read returns 0 here with no message shown by this method.
                intResult = 0
            End If

            Return intResult
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' 作業種別に応じたBLIND状態を取得する
    ''' </summary>
    ''' <returns>BLIND状態配列</returns>
    Private Function IsBlindState() As Integer()
        ' Dispatches on gintWorkType. Any work type other than TTM200 or TTM04SP returns Nothing,
        ' which SaveData then stores in mclsFile.Blind.
        If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
            Return Me.IsBlindState200()
        ElseIf (gintWorkType = cSystemDef.WORK_TYPE.TTM04SP) Then
            Return Me.IsBlindState04SP()
        End If

        Return Nothing
    End Function

End Class
