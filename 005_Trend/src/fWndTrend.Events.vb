' Event handlers for the trend monitor form: they start and stop recording through mctrlMain, keep
' the charts live with a polling timer, load and save trend files through mTrendMemo, plot loaded
' data, print or copy the chart image, and keep the X ranges of ChartAI and ChartDO aligned. A
' start request goes out through GetTrend and waits for the controller. OnGetTrendInfo then sets
' up the data, the measuring and auto-save threads and tmrDraw, while OnGetTrendInfoError only
' unlocks the form. Stopping, whether asked for or forced by a lost link, waits briefly for both
' threads, aborts them and sets mblnTimerStop. Setting mblnTimerStop keeps the timer from
' restarting. State lives in gTrendInfo, gTrendSetting and the form fields such as mintErrCount,
' mblnTimerStop and bitmapImage.
Option Strict Off
Option Explicit On
Imports C1.Win.C1Chart
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Partial Public Class fWndTrend
	Inherits System.Windows.Forms.Form

#Region "Private Method"

	''' <summary>
	''' タイマーイベント
	''' </summary>
	Private Sub tmrDraw_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDraw.Tick
        ' The tick handler stops the timer first so that a slow redraw or a modal message box
        ' cannot overlap the next tick. The Finally block starts it again unless mblnTimerStop was
        ' set, either during this tick or by a stop.
        Try
            tmrDraw.Stop()

            '生存確認
            Dim CtrlAliveCount As UShort = mctrlMain.gushtTrendAliveCount
            If CtrlAliveCount = mushtCtrlMainProc Then
                '値の更新がなければ
                mintErrCount += 1
                If mintErrCount >= 5 Then
                    '一定サイクル生存がなければ、通信異常としてメッセージを表示
                    Dim strMessage As String = String.Empty
                    Dim strTitle As String = String.Empty

                    If gTransToTrend.intOsLanguage = 0 Then
                        strMessage = "本体との通信が不良です。ケーブルおよび設定を、確認して下さい。" + vbNewLine + _
                                            "トレンドモニターを停止します。"
                        strTitle = "確認"
                    Else
                        strMessage = "Please check the wiring or the power supply." + vbNewLine + _
                                      "Trend monitor will stop."
                        strTitle = "Confirmation"
                    End If

                    ' Yes calls ForcedEndTrend, which sets mblnTimerStop so the Finally block does
                    ' not restart the timer. No resets the counter, so five more silent ticks pass
                    ' before the question comes back.
                    If MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ForcedEndTrend()
                    Else
                        mintErrCount = 0
                    End If
                End If
            Else
                '値の更新が確認できたらカウンタクリア
                mintErrCount = 0
            End If
            ' This value becomes the baseline for the next tick's comparison, whether or not the
            ' counter moved.
            mushtCtrlMainProc = CtrlAliveCount

            ' OnGetTrendInfo starts the timer at 500 ms, so the first tick switches it to the
            ' configured cycle of intCircle seconds. Later ticks raise an interval below 5000 ms
            ' to 5000 once more than 30000 samples exist or the data has passed its maximum.
            ' Example: with intCircle = 1 the interval goes 500, then 1000, then 5000; with
            ' intCircle of 5 or more it is never changed here.
            If (tmrDraw.Interval < 1000) Then
                tmrDraw.Interval = gTrendSetting.intCircle * 1000
            Else
                If (tmrDraw.Interval < 5000) Then
                    If (gTrendInfo.intDataIndex > 30000 Or gTrendInfo.blnDataOverMax) Then
                        '小数点以下の表示精度を保つ為、Xレンジの最大を上回った場合は
                        '更新サイクルを最大5000[ms]にする
                        tmrDraw.Interval = 5000
                    End If
                End If
            End If

            ' Draws the newest samples first, then refreshes the X-axis text that SetElapsedTime
            ' builds from the same state.
            mRealTimeDrawGraph()

            SetElapsedTime()

        Catch oExcept As Exception

        Finally

            If mblnTimerStop = False Then
                tmrDraw.Start()
            End If

        End Try
    End Sub

    '終了メニュー処理
    Private Sub mnuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnd.Click
        Me.Close()
    End Sub

    '　データファイル呼び出し処理
    Private Sub mnuMonitorOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonitorOpen.Click, btnRead.Click
        ' The open dialog starts in the Documents folder, in a subfolder named after the product.
        dlgOpen.InitialDirectory = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal) _
                                                    , My.Application.Info.ProductName)

        '　データファイル指定のフィルタ設定
        dlgOpen.Filter = "All files (*.*)|*.*|Text Documents (*.CSV)|*.CSV"
        ' FilterIndex is 1-based, so 2 preselects the CSV filter rather than all files.
        dlgOpen.FilterIndex = 2
        dlgOpen.FileName = ""
        dlgOpen.RestoreDirectory = True

        Dim intRet As DialogResult = dlgOpen.ShowDialog()

        If intRet = Windows.Forms.DialogResult.OK Then
            ' The toolbar and menu stay locked for the whole load and are unlocked again whether
            ' or not the load succeeds.
            pnlToolBar.Enabled = False
            mnuBase.Enabled = False
            ' Only a return value of 1 counts as success. The stored name is the text after the
            ' last backslash, so it holds no directory.
            If mTrendMemo.TrendData_LoadFile(dlgOpen.FileName) = 1 Then
                gTrendInfo.StrFileName = dlgOpen.FileName.Substring(dlgOpen.FileName.LastIndexOf("\") + 1)

                ' The order matters: decimal-point values are applied, the chart is cleared, the
                ' display parameters and view (code 0) are reset, and the real-time index is
                ' placed one past the last loaded sample. Only then are the file's samples
                ' plotted.
                mTrendMemo.SetParamDPValue()
                Call mClearChartGraph()
                SetDisplayParameter()

                Call mChangeGraph(0)
                gTrendInfo.intRealTimeDrawIndex = gTrendInfo.intDataIndex + 1
                mDrawGraphUseFileData()
            End If

            pnlToolBar.Enabled = True
            mnuBase.Enabled = True
        End If

    End Sub
#End Region

#Region "ファイル関連処理"

	'　データファイル保存処理
    Private Sub mnuMonitorSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonitorSave.Click, btnWrite.Click
        mDataFileSaveProcess()
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms the dialog and TrendData_SaveFile returns 1. The
    ''' Start handler calls this to offer saving old data, but ignores the result.
    ''' </summary>
    Private Function mDataFileSaveProcess() As Boolean

        'ファイルの保存の初期位置をマイドキュメントにする
        dlgSave.InitialDirectory = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal) _
                                                    , My.Application.Info.ProductName)


        dlgSave.Filter = "All files (*.*)|*.*|Text Documents (*.CSV)|*.CSV"
        dlgSave.FilterIndex = 2

        dlgSave.RestoreDirectory = True
        Dim intRet As DialogResult = dlgSave.ShowDialog()
        If intRet = DialogResult.OK Then
            ' While recording, the end time is stamped with the moment of saving, so a file saved
            ' mid-run records when it was cut.
            If gTrendInfo.blnTrend = True Then
                gTrendInfo.dteTrendEnd = Format(Now, "yyyy/MM/dd HH:mm:ss")
            End If


            If mTrendMemo.TrendData_SaveFile(dlgSave.FileName) = 1 Then
                gTrendInfo.StrFileName = dlgSave.FileName.Substring(dlgSave.FileName.LastIndexOf("\") + 1)
                SetTimeAxisTitle()
                ' Only a save made while not recording marks the data as saved. OnGetTrendInfo
                ' clears blnSaveFile again for each new run, so the Start handler's unsaved-data
                ' prompt depends on this flag.
                If gTrendInfo.blnTrend = False Then
                    blnSaveFile = True
                End If
                Return True
            Else
                Return False
            End If


        Else
            Return False
        End If


    End Function

#End Region

#Region "設定処理"

	'詳細設定処理
    Private Sub mnuOptSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptSet.Click, btnSet.Click
        ' The cycle is remembered so that a change made in the dialog can be detected afterwards.
        Dim CircleTmp As Integer
        CircleTmp = gTrendSetting.intCircle
        '設定画面がキャンセルされた時のクリア処理動作用
        gTrendInfo.blnClearGraph = False

        Dim objSetting As New fDlgSet

        Dim intRet As DialogResult = objSetting.ShowDialog()

        ' Cancel leaves the display, the timer and the chart untouched.
        If intRet = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' [Bug #509] "サイクル"が変更された際の処理変更。
        If CircleTmp <> gTrendSetting.intCircle Then
            ' While recording, a new cycle takes effect at once as the timer interval. When idle,
            ' only the axis title is redone, and only if samples exist.
            If gTrendInfo.blnTrend Then
                '現在トレンド中
                SetTimeAxisTitle()
                tmrDraw.Interval = gTrendSetting.intCircle * 1000
            Else
                'トレンドデータがある場合 
                If gTrendInfo.intDataIndex > 0 Then
                    SetTimeAxisTitle()
                End If
            End If
        End If

        SetDisplayParameter()

        ' Clearing needs both the request and at least one sample; intDataIndex holds the last
        ' sample index and is below zero when there is no data.
        If gTrendInfo.blnClearGraph And gTrendInfo.intDataIndex >= 0 Then
            Call mClearChartGraph()
        End If
    End Sub

    'アナログ項目選択の設定
    Private Sub mchkAI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sender is matched by Name against the 16 analog check boxes to find its series
        ' index. Both chart groups are updated because a series may sit on either Y axis;
        ' mDrawGraphUseFileData picks the group from intYAxis.
        Dim chkSender As CheckBox = DirectCast(sender, CheckBox)
        Dim intIndex As Integer
        Dim intRet As Integer

        For intIndex = 0 To 15
            If chkSender.Name = mchkAI(intIndex).Name Then
                intRet = intIndex
                Exit For
            End If
        Next

        gTrendSetting.AISet(intRet).blnCheck = chkSender.Checked

        If chkSender.Checked Then
            Me.ChartAI.ChartGroups(0).ChartData.SeriesList(intRet).Display = SeriesDisplayEnum.Show
            Me.ChartAI.ChartGroups(1).ChartData.SeriesList(intRet).Display = SeriesDisplayEnum.Show

        Else
            Me.ChartAI.ChartGroups(0).ChartData.SeriesList(intRet).Display = SeriesDisplayEnum.Hide
            Me.ChartAI.ChartGroups(1).ChartData.SeriesList(intRet).Display = SeriesDisplayEnum.Hide

        End If

        ' While recording, the trend command is rebuilt from the new selection and sent to the
        ' controller, so polling follows the check boxes.
        If gTrendInfo.blnTrend Then
            Dim strCmd(0) As String
            If mGetTrendSendCmd(strCmd) Then
                mctrlMain.SetTrendCommand(strCmd)
            End If
        End If

    End Sub

    'デジタル項目選択の設定
    Private Sub mchkDO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same as the analog handler, for the 7 digital check boxes. Digital series only live in
        ' group 0 of ChartDO.
        Dim chkSender As CheckBox = DirectCast(sender, CheckBox)
        Dim intIndex As Integer
        Dim intRet As Integer

        For intIndex = 0 To 6
            If chkSender.Name = mchkDO(intIndex).Name Then
                intRet = intIndex
                Exit For
            End If
        Next

        gTrendSetting.DOSet(intRet).blnCheck = chkSender.Checked

        If chkSender.Checked Then
            Me.ChartDO.ChartGroups(0).ChartData.SeriesList(intRet).Display = SeriesDisplayEnum.Show
        Else
            Me.ChartDO.ChartGroups(0).ChartData.SeriesList(intRet).Display = SeriesDisplayEnum.Hide
        End If

        If gTrendInfo.blnTrend Then
            Dim strCmd(0) As String
            If mGetTrendSendCmd(strCmd) Then
                mctrlMain.SetTrendCommand(strCmd)
            End If
        End If

    End Sub

    Private Sub cboXInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboXInterval.SelectedIndexChanged
        ' Stores the chosen X range and redraws with the AI_YAXIS_MAJORNUM code.
        gTrendSetting.intXRangeIdx = cboXInterval.SelectedIndex()
        Call mChangeGraph(AI_YAXIS_MAJORNUM)
    End Sub


    Private Sub dteDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDate.ValueChanged
        ' StartTimeChanged reads the controls directly, so it can run before the setting is
        ' stored.
        StartTimeChanged()
        gTrendSetting.dteXStartDate = dteDate.Value

    End Sub

    Private Sub cboHour_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHour.SelectedIndexChanged
        StartTimeChanged()
        gTrendSetting.intXStartHourIdx = cboHour.SelectedIndex
    End Sub

    Private Sub cboMin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMin.SelectedIndexChanged
        StartTimeChanged()
        gTrendSetting.intXStartMinIdx = cboMin.SelectedIndex
    End Sub

    ''' <summary>
    ''' A start time exists only when both hour and minute have a selection index above 0. It is
    ''' parsed from the date formatted as yyyy/MM/dd, a space, the hour text, a colon and the minute
    ''' text, and the view is then redrawn with code 9.
    ''' </summary>
    Private Sub StartTimeChanged()
        Dim strTmp As String

        If (cboHour.SelectedIndex > 0) And (cboMin.SelectedIndex > 0) Then
            strTmp = Format(dteDate.Value, "yyyy/MM/dd")
            strTmp = strTmp & " " & cboHour.Text & ":" & cboMin.Text
            mdteGraphStartTime = DateTime.Parse(strTmp)
            Call mChangeGraph(9)
        Else
            ' Clearing redraws only if a start time was set, so repeated index-0 selections cause
            ' no extra redraws.
            If mdteGraphStartTime <> Nothing Then
                mdteGraphStartTime = Nothing
                Call mChangeGraph(AI_YAXIS_MAJORNUM)
            End If

        End If

    End Sub


#End Region

#Region "グラフ領域表示処理"

    'ファイルデータによるグラフ描画
    Private Sub mDrawGraphUseFileData()
        ' intDataIndex is the last valid sample index; a negative value means nothing was loaded,
        ' so nothing is drawn.
        If gTrendInfo.intDataIndex < 0 Then
            Exit Sub
        End If

        ' Repainting is held off during the bulk copies and turned back on at the end.
        ChartAI.Repaint = False
        ChartDO.Repaint = False

        Dim dblValue As Double
        ' dblTime holds intDataIndex + 1 timestamps, taken from the default indexed property of
        ' gTrendInfo and converted to OLE Automation dates; every series shares these X values.
        Dim dblTime(gTrendInfo.intDataIndex) As Double
        Dim dblX() As Double
        Dim dblY() As Double
        Dim intItem As Integer
        Dim intCount As Integer
        Dim intIndex As Integer

        For intItem = 0 To gTrendInfo.intDataIndex
            dblTime(intItem) = gTrendInfo(intItem).ToOADate()
        Next
        ' The full time array goes into series 16 of ChartAI group 1. This gives the X axis its
        ' span even when no analog item is selected, and ChartAI_MouseUp checks its length.
        ChartAI.ChartGroups(1).ChartData.SeriesList(16).X.CopyDataIn(dblTime)

        'アナログ項目
        For intItem = 0 To 15
            ' Only items with a selection index above 0 are plotted. The arrays are sized for
            ' every sample and trimmed to intCount afterwards.
            If gTrendSetting.AISet(intItem).intSelIdx > 0 Then
                ReDim dblX(gTrendInfo.intDataIndex)
                ReDim dblY(gTrendInfo.intDataIndex)
                intCount = 0

                For intIndex = 0 To gTrendInfo.intDataIndex
                    ' A reading equal to one of these four codes is not plotted as a value. Codes
                    ' before the first point are dropped, and a run of codes turns into a single
                    ' -100000 point. Example: 5, code, code, 7 gives the points 5, -100000, 7.
                    If gTrendInfo.AIData(intItem).decData(intIndex) = 1000002D Or _
                       gTrendInfo.AIData(intItem).decData(intIndex) = 1000000D Or _
                       gTrendInfo.AIData(intItem).decData(intIndex) = 1000001D Or _
                       gTrendInfo.AIData(intItem).decData(intIndex) = 1000003D Then
                        If intCount = 0 Then
                            Continue For
                        End If
                        If dblY(intCount - 1) = -100000 Then
                            Continue For
                        End If
                        dblValue = -100000
                    Else
                        dblValue = CDbl(gTrendInfo.AIData(intItem).decData(intIndex))
                        ' Items of type 2 go through convGdata with their Y-axis number before
                        ' clamping.
                        If gTrendSetting.AISet(intItem).intType = 2 Then
                            dblValue = convGdata(dblValue, gTrendSetting.AISet(intItem).intYAxis)
                        End If
                        ' Real readings are clamped to -19999 through 29999, so 31000 becomes
                        ' 29999. The -100000 break value stays below every clamped reading.
                        If dblValue < -19999 Then
                            dblValue = -19999
                        End If
                        If dblValue > 29999 Then
                            dblValue = 29999
                        End If
                    End If
                    dblX(intCount) = dblTime(intIndex)
                    dblY(intCount) = dblValue
                    intCount += 1
                Next

                If intCount > 0 Then
                    Array.Resize(dblX, intCount)
                    Array.Resize(dblY, intCount)
                    ' The series goes into the chart group named by intYAxis, at the same index as
                    ' the item.
                    ChartAI.ChartGroups(gTrendSetting.AISet(intItem).intYAxis).ChartData.SeriesList(intItem).X.CopyDataIn(dblX)
                    ChartAI.ChartGroups(gTrendSetting.AISet(intItem).intYAxis).ChartData.SeriesList(intItem).Y.CopyDataIn(dblY)
                    ' Lets the UI process pending messages between series while repainting is held
                    ' off.
                    Application.DoEvents()
                End If
            End If
        Next

        ' ChartDO gets the same time array in group 1, series 0; ChartDO_MouseUp tests its length.
        ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.CopyDataIn(dblTime)

        'デジタル項目
        For intItem = 0 To 6
            If gTrendSetting.DOSet(intItem).intSelIdx > 0 Then
                ReDim dblX(gTrendInfo.intDataIndex)
                ReDim dblY(gTrendInfo.intDataIndex)
                intCount = 0

                For intIndex = 0 To gTrendInfo.intDataIndex
                    ' Digital data uses three codes rather than the four used for analog data,
                    ' with the same gap handling.
                    If gTrendInfo.DOData(intItem).decData(intIndex) = 1000002D Or _
                       gTrendInfo.DOData(intItem).decData(intIndex) = 1000000D Or _
                       gTrendInfo.DOData(intItem).decData(intIndex) = 1000001D Then
                        If intCount = 0 Then
                            Continue For
                        End If
                        If dblY(intCount - 1) = -100000 Then
                            Continue For
                        End If
                        dblValue = -100000
                    Else
                        ' Each digital item is lifted by (6 - index) * 2 + 1, so the channels
                        ' stack in their own bands. Item 6 is offset by 1 and item 0 by 13; a
                        ' value of 1 for item 5 is drawn at 4.
                        dblValue = CDbl(gTrendInfo.DOData(intItem).decData(intIndex) + (6 - intItem) * 2 + 1)
                    End If
                    dblX(intCount) = dblTime(intIndex)
                    dblY(intCount) = dblValue
                    intCount += 1
                Next

                If intCount > 0 Then
                    Array.Resize(dblX, intCount)
                    Array.Resize(dblY, intCount)
                    ChartDO.ChartGroups(0).ChartData.SeriesList(intItem).X.CopyDataIn(dblX)
                    ChartDO.ChartGroups(0).ChartData.SeriesList(intItem).Y.CopyDataIn(dblY)
                    Application.DoEvents()
                End If
            End If
        Next

        ' The axis title and time axis are set only after all series hold their data.
        SetTimeAxisTitle()
        SetTimeAxis()

        ChartAI.Repaint = True
        ChartDO.Repaint = True
    End Sub

    ''' <summary>
    ''' Does nothing while mstrInitMsg is empty. Both branches of the Start/Stop handler empty it,
    ''' so the axis text stays as it is until mstrInitMsg is set again.
    ''' </summary>
    Private Sub SetElapsedTime()
        Dim axisX As C1.Win.C1Chart.Axis = Me.ChartAI.ChartArea.AxisX
        Dim msg As New System.Text.StringBuilder
        If Not mstrInitMsg.Equals(String.Empty) Then

            mstrInitMsg = GetInitXAxisMessage()

            msg.Append(mstrInitMsg)

            ' The X-axis text turns red when intSaveCount is below intDataOverCount and either
            ' intSaveIndex trails intDataIndex or equals 59999. Both stop paths set it back to
            ' black.
            If gTrendInfo.intSaveCount < gTrendInfo.intDataOverCount Then
                If gTrendInfo.intSaveIndex < gTrendInfo.intDataIndex Or gTrendInfo.intSaveIndex = 59999 Then
                    axisX.ForeColor = Color.Red
                End If
            End If

            msg.Append(mstrSaveMsg)

            axisX.Text = msg.ToString()
        End If
    End Sub
#End Region

#Region "グラフ操作処理"

    '　各種操作ボタン処理

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        ' Each view button passes its own code, 0 to 8, to mChangeGraph; codes 9 and
        ' AI_YAXIS_MAJORNUM come from the start-time and range controls.
        Call mChangeGraph(0)
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        Call mChangeGraph(1)
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        Call mChangeGraph(2)
    End Sub

    Private Sub btnRight1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight1.Click
        Call mChangeGraph(3)
    End Sub

    Private Sub btnRight2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight2.Click
        Call mChangeGraph(4)
    End Sub

    Private Sub btnright3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnright3.Click
        Call mChangeGraph(5)
    End Sub

    Private Sub btnLeft1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft1.Click
        Call mChangeGraph(6)
    End Sub

    Private Sub btnLeft2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft2.Click
        Call mChangeGraph(7)
    End Sub

    Private Sub btnLeft3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft3.Click
        Call mChangeGraph(8)
    End Sub
#End Region

#Region "印刷関連処理"

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click, mnuPrint.Click
        ' Landscape is set before the image is captured and before the printer dialog opens.
        dlgPrint.PrinterSettings.DefaultPageSettings.Landscape = True

        ' mGetPrintImage fills bitmapImage; when it stays Nothing there is nothing to print and no
        ' dialog is shown.
        mGetPrintImage()

        '印刷対象がない場
        If bitmapImage Is Nothing Then
            Exit Sub
        End If

        If dlgPrint.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        ' A new PrintDocument takes the settings chosen in the dialog. Its PrintPage handler draws
        ' bitmapImage while Print runs, before the bitmap is released below.
        Dim PrintDocument As New PrintDocument
        PrintDocument.PrinterSettings = dlgPrint.PrinterSettings
        AddHandler PrintDocument.PrintPage, AddressOf PrintDocument_PrintPage
        PrintDocument.Print()

        ' The bitmap is released after printing, so each print needs a new mGetPrintImage call.
        bitmapImage.Dispose()
    End Sub

    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        ' Centers the image: topLeft is the x offset and topRight the y offset, each half of the
        ' leftover page size, using integer division. A 1100-wide page and a 900-wide bitmap give
        ' x = 100.
        Dim topLeft = (ev.PageBounds.Width - bitmapImage.Width) \ 2
        Dim topRight = (ev.PageBounds.Height - bitmapImage.Height) \ 2
        ev.Graphics.DrawImage(bitmapImage, topLeft, topRight)
        ' Everything fits on one page.
        ev.HasMorePages = False
    End Sub
    '印刷イベント
    Private Sub mnuClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClip.Click, mnuClip.Click
        '印刷イメージ取得
        mGetPrintImage()

        '印刷対象がない場合は終了
        If bitmapImage Is Nothing Then
            ' Nothing is captured, so the clipboard is left as it was.
            Exit Sub
        End If

        'クリップボードにクリア
        System.Windows.Forms.Clipboard.Clear()

        'クリップボードに貼り付け 
        System.Windows.Forms.Clipboard.SetImage(bitmapImage)

        '後始末
        bitmapImage.Dispose()
    End Sub

#End Region

#Region";テストモニター開始・停止"

	''' <summary>
	''' トレンドモニター開始・停止処理
    ''' メニュー　＞開始
	''' </summary>
    Private Sub mnuMonitorTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonitorTest.Click, btnTest.Click

        ' intArrSerial and strArrCmd are filled by mGetTrendSendParameter and passed to GetTrend.
        Dim intArrSerial(0) As Integer
        Dim strMsgTitle As String
        Dim strArrCmd(0) As String
        Dim strMessage As String
        Dim dteTime As DateTime

        If gTrendInfo.blnTrend = False Then
            'トレンド開始
            strMsgTitle = "情報"
            strMessage = "トレンド項目が選択されていません。"
            If gTransToTrend.intOsLanguage <> 0 Then
                strMsgTitle = "Information"
                strMessage = "Trend parameter not selected."
            End If

            'トレンド送信項目が選択されていない場合はメッセージを表示して終了
            If mGetTrendSendParameter(intArrSerial, strArrCmd) = False Then
                MessageBox.Show(strMessage, strMsgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                Exit Sub
            End If

            'トレンド開始開始時にダイアログを表示
            strMsgTitle = "確認"
            strMessage = "トレンドモニターを開始します。"
            If gTransToTrend.intOsLanguage <> 0 Then
                strMsgTitle = "Confirmation"
                strMessage = "Trend monitor will start."
            End If
            If MessageBox.Show(strMessage, strMsgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            'エラーメッセージを消す
            If mfrmErrorMsg IsNot Nothing Then
                ' Any error window from an earlier run is closed before a new run starts.
                mfrmErrorMsg.Dispose()
                mfrmErrorMsg = Nothing
            End If

            '開始するときに前回のデータが保存されていなければ確認メッセージ
            strMsgTitle = "情報"
            strMessage = "データが保存されていません。データを保存しますか？"
            If gTransToTrend.intOsLanguage <> 0 Then
                strMsgTitle = "Information"
                strMessage = "Data is not saved.  Save data?"
            End If
            ' The save offer appears only when samples exist and were not saved. Recording starts
            ' whether or not the user saves.
            If gTrendInfo.intDataIndex >= 0 And blnSaveFile = False Then
                If MessageBox.Show(strMessage, strMsgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'ファイル保存処理
                    mDataFileSaveProcess()
                End If
            End If

            ' A return of 1 means the request was accepted. The toolbar, menu and form controls
            ' stay locked until OnGetTrendInfo or OnGetTrendInfoError unlocks them, and blnTrend
            ' is only set in OnGetTrendInfo.
            If mctrlMain.GetTrend(gTrendSetting.intCircle * 1000, intArrSerial, strArrCmd) = 1 Then

                Me.pnlToolBar.Enabled = False
                Me.mnuBase.Enabled = False
                ' Hides the close box until OnGetTrendInfo or OnGetTrendInfoError answers.
                Me.ControlBox = False
                SetFormControlEnableParam(False)
            End If

        Else
            'トレンドモニター停止中
            strMsgTitle = "確認"
            strMessage = "トレンドモニターを停止します。"
            If gTransToTrend.intOsLanguage <> 0 Then
                strMsgTitle = "Confirmation"
                strMessage = "Trend monitor will stop."
            End If
            If MessageBox.Show(strMessage, strMsgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' Teardown runs only when StopTrend returns 1. Otherwise the form keeps recording.
            If mctrlMain.StopTrend() = 1 Then
                'スレッド生存確認
                If Not mTMeasure Is Nothing Then
                    dteTime = Now()

                    ' Polls until the measuring thread reports it can end, for at most 3 seconds,
                    ' then aborts it either way and drops the references.
                    While mTMeasureClass.ThreadCanEnd = 0
                        If Now.Subtract(dteTime).TotalSeconds >= 3 Then
                            Exit While
                        End If
                    End While

                    mTMeasure.Abort()
                    mTMeasure = Nothing
                    mTMeasureClass.CtrlMain = Nothing
                    mTMeasureClass = Nothing
                End If

                'スレッド生存確認
                If gTransToTrend.blnTrendAutoSave And Not mTDataSave Is Nothing Then
                    dteTime = Now()
                    While mTDataSaveClass.ThreadCanEnd = 0
                        If Now.Subtract(dteTime).TotalSeconds >= 8 Then
                            Exit While
                        End If
                    End While

                    mTDataSave.Abort()
                    mTDataSave = Nothing
                    mTDataSaveClass = Nothing
                End If

                ' The button returns to Start in the OS language. With mblnTimerStop set, the next
                ' tick still runs once, but its Finally block does not restart the timer.
                gTrendInfo.blnTrend = False
                mnuMonitorTest.Text = "開始"
                If gTransToTrend.intOsLanguage <> 0 Then
                    mnuMonitorTest.Text = "Start"
                End If
                btnTest.Text = mnuMonitorTest.Text
                gTrendInfo.dteTrendEnd = Format(Now(), "yyyy/MM/dd HH:mm:ss")
                Me.SetFormControlEnableParam(True)

                mblnTimerStop = True
                ChartAI.ChartArea.AxisX.ForeColor = Color.Black

            End If
        End If

        ' Runs after both branches, including when recording was not started or stopped.
        mstrInitMsg = String.Empty
        mstrSaveMsg = String.Empty
    End Sub

    ''' <summary>
    ''' Does the same teardown as the stop branch, without asking and without checking StopTrend's
    ''' return value; the timer tick calls it after the user accepts the link-loss message.
    ''' </summary>
    Private Sub ForcedEndTrend()
        Dim dteTime As DateTime
        mctrlMain.StopTrend()

        'スレッド生存確認
        If Not mTMeasure Is Nothing Then
            dteTime = Now()

            While mTMeasureClass.ThreadCanEnd = 0
                If Now.Subtract(dteTime).TotalSeconds >= 3 Then
                    Exit While
                End If
            End While

            mTMeasure.Abort()
            mTMeasure = Nothing
            mTMeasureClass.CtrlMain = Nothing
            mTMeasureClass = Nothing
        End If

        'スレッド生存確認
        If gTransToTrend.blnTrendAutoSave And Not mTDataSave Is Nothing Then
            dteTime = Now()
            While mTDataSaveClass.ThreadCanEnd = 0
                If Now.Subtract(dteTime).TotalSeconds >= 8 Then
                    Exit While
                End If
            End While

            mTDataSave.Abort()
            mTDataSave = Nothing
            mTDataSaveClass = Nothing
        End If

        gTrendInfo.blnTrend = False
        mnuMonitorTest.Text = "開始"
        If gTransToTrend.intOsLanguage <> 0 Then
            mnuMonitorTest.Text = "Start"
        End If
        btnTest.Text = mnuMonitorTest.Text
        gTrendInfo.dteTrendEnd = Format(Now(), "yyyy/MM/dd HH:mm:ss")
        Me.SetFormControlEnableParam(True)

        mblnTimerStop = True
        ChartAI.ChartArea.AxisX.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' mctrlMain is the field the Handles clauses in this file bind to, so assigning the controller
    ''' here wires up its trend events.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            mctrlMain = value
        End Set
    End Property

#End Region

#Region "イベント処理"

    ''' <summary>
    ''' Answers a failed start: it unlocks what the Start handler locked and shows the controller's
    ''' own text.
    ''' </summary>
    Private Sub mctrlMain_OnGetTrendInfoError(ByVal strErrMsg As String) Handles mctrlMain.OnGetTrendInfoError

        'メッセージを表示して終了
        Dim strTitle As String = "確認"
        Dim strMessage As String = strErrMsg

        If gTransToTrend.intOsLanguage <> 0 Then
            strTitle = "Confirmation"
        End If
        Me.pnlToolBar.Enabled = True
        Me.mnuBase.Enabled = True
        Me.ControlBox = True

        MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        SetFormControlEnableParam(True)

    End Sub

    ''' <summary>
    ''' The controller has given the type and decimal point of every polled slot (the 23-slot
    ''' layout passed to GetTrend), so the recording starts: fresh data, the measuring and
    ''' auto-save threads, the draw timer, and the button turns into Stop.
    ''' </summary>
    Private Sub mctrlMain_OnGetTrendInfo(ByVal udtTrendInfo() As SystemDef.SystemDefWrap.cSystemDef.TrendInfo) Handles mctrlMain.OnGetTrendInfo
        Dim i As Integer

        ' Every run starts from cleared data and a cleared chart, and is marked unsaved.
        mTrendMemo.InitilizeData()
        Call mClearChartGraph()
        blnSaveFile = False
        ' Slots 0 through TREND_MAX_AIIDX fill AIData. Later slots fill DOData from index 0, so
        ' slot TREND_MAX_AIIDX + 1 becomes DOData(0).
        For i = 0 To udtTrendInfo.Length - 1
            If i <= TREND_MAX_AIIDX Then
                gTrendInfo.AIData(i).strType = udtTrendInfo(i).strType
                gTrendInfo.AIData(i).intchValDP = udtTrendInfo(i).intValDP
            Else
                gTrendInfo.DOData(i - TREND_MAX_AIIDX - 1).strType = udtTrendInfo(i).strType
                gTrendInfo.DOData(i - TREND_MAX_AIIDX - 1).intchValDP = udtTrendInfo(i).intValDP
            End If
        Next
        gTrendInfo.blnTrend = True

        '計測スレッド
        mTMeasureClass = New mThreadMeasure
        mTMeasureClass.CtrlMain = mctrlMain
        ' Background threads do not keep the process alive on exit. The measuring object gets the
        ' controller before its thread starts.
        mTMeasure = New System.Threading.Thread(AddressOf mTMeasureClass.tMeasure)
        mTMeasure.IsBackground = True
        mTMeasure.Start()

        '自動保存スレッド
        If gTransToTrend.blnTrendAutoSave Then
            mTDataSaveClass = New mThreadDataSave
            mTDataSave = New System.Threading.Thread(AddressOf mTDataSaveClass.ThreadMethod)
            mTDataSave.IsBackground = True
            mTDataSave.Start()
        End If

        '描画タイマー(初回は 1000ms 未満)
        mintErrCount = 0
        ' The liveness baseline is taken now, so the first tick compares against the value at
        ' start. The 500 ms first interval is swapped for the cycle on that tick.
        mushtCtrlMainProc = mctrlMain.gushtTrendAliveCount
        mblnTimerStop = False
        tmrDraw.Interval = 500
        tmrDraw.Start()

        '「停止」ボタン
        mnuMonitorTest.Text = "停止"
        If gTransToTrend.intOsLanguage <> 0 Then
            mnuMonitorTest.Text = "Stop"
        End If
        btnTest.Text = mnuMonitorTest.Text
        Me.pnlToolBar.Enabled = True
        Me.mnuBase.Enabled = True
        Me.ControlBox = True

        ' Resets the view with code 0 and retitles the time axis for the new run.
        Call mChangeGraph(0)
        SetTimeAxisTitle()
    End Sub

    Private Sub mctrlMain_OnTrendError(ByVal strErrMsg As String) Handles mctrlMain.OnTrendError
        ' One error window is created and reused, and each new message replaces its text. The
        ' Start handler disposes it before the next run.
        If mfrmErrorMsg Is Nothing Then
            mfrmErrorMsg = New fWndErrorMsg()
            mfrmErrorMsg.Show()
        End If
        mfrmErrorMsg.ErrorMessage = strErrMsg
    End Sub

#End Region

#Region "キー制御"


	''' <summary>
	''' チャートグラフマウスダウン処理
	''' </summary>
	Private Sub ChartAI_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartAI.MouseDown
		' Alt or Shift at mouse-down arms the flag. Only the following mouse-up acts on it and
		' then clears it. ChartAI and ChartDO share this flag.
		If My.Computer.Keyboard.AltKeyDown Or My.Computer.Keyboard.ShiftKeyDown() Then
			mblnMouseDownFlag = True
		End If
	End Sub

    Private Sub ChartAI_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartAI.MouseUp
        'ホイールコントロール追加
        'ALT・SHIFTキーが押されているとき、YAXISの更新間隔をあわせる。
        Try
            If mblnMouseDownFlag = True Then
                ' Both Y axes get matching major units and the chart is adjusted.
                ' mblnGraphRateFlag records that the user changed the scale.
                SetAIYAxisUnitMajor(YAXIS.AXISLEFT)
                SetAIYAxisUnitMajor(YAXIS.AXISRIGHT)
                mAdjustChart()
                mblnGraphRateFlag = True
                mblnMouseDownFlag = False
                'AIの中身が少なくてレンジが狭い場合は、DO から持って来る
                If Me.ChartAI.ChartGroups(1).ChartData.SeriesList(16).X.Length <= 0 Then
                    Me.ChartAI.ChartArea.AxisX.SetMinMax(ChartDO.ChartArea.AxisX.Min, ChartDO.ChartArea.AxisX.Max)
                Else
                    'FC対応 AIの時間軸が長くなってしまったら（ケツがそろってないので）
                    If Me.ChartAI.ChartArea.AxisX.Max - Me.ChartAI.ChartArea.AxisX.Min > 20000 Then
                        '通常は見ることない（はず）ので、DOに合わせる
                        Me.ChartAI.ChartArea.AxisX.SetMinMax(ChartDO.ChartArea.AxisX.Min, ChartDO.ChartArea.AxisX.Max)
                    Else
                        Me.ChartDO.ChartArea.AxisX.SetMinMax(Me.ChartAI.ChartArea.AxisX.Min, Me.ChartAI.ChartArea.AxisX.Max)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AI Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
	''' 描画データ系列イベント
	''' </summary>
    Private Sub ChartAI_DrawDataSeries(ByVal sender As System.Object, ByVal e As C1.Win.C1Chart.DrawDataSeriesEventArgs) Handles ChartAI.DrawDataSeries
		Dim cColor As System.Drawing.Color
		Dim Pen As System.Drawing.Pen

		' Only the 16 item series get custom pens; series 16, the time series, keeps its default.
		If e.SeriesIndex > 15 Then
			Return
		End If

		' The pen is 2 wide in the item's configured color, with bevel joins.
		cColor = gTrendSetting.AISet(e.SeriesIndex).objColor
		Pen = New System.Drawing.Pen(cColor, 2)

        '１０００行を超えた場合背景消えるのを修正
        Pen.LineJoin = Drawing2D.LineJoin.Bevel

		e.Pen = Pen

	End Sub


	''' <summary>
	''' 描画データ系列イベント
	''' </summary>
    Private Sub ChartDO_DrawDataSeries(ByVal sender As System.Object, ByVal e As C1.Win.C1Chart.DrawDataSeriesEventArgs) Handles ChartDO.DrawDataSeries
		Dim cColor As System.Drawing.Color
		Dim Pen As System.Drawing.Pen

		' Only the 7 digital series get custom pens, colored from DOSet.
		If e.SeriesIndex > 6 Then
			Return
		End If

		cColor = gTrendSetting.DOSet(e.SeriesIndex).objColor
		Pen = New System.Drawing.Pen(cColor, 2)

        '１０００行を超えた場合背景消えるのを修正
        Pen.LineJoin = Drawing2D.LineJoin.Bevel

		e.Pen = Pen

	End Sub

    'ホイールコントロール追加
    Private Sub ChartDO_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartDO.MouseDown
        If My.Computer.Keyboard.AltKeyDown Or My.Computer.Keyboard.ShiftKeyDown() Then
            mblnMouseDownFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of ChartAI_MouseUp without the Y-axis rescale. ChartDO takes ChartAI's range when its
    ''' time series is empty or its span exceeds 20000; otherwise its range is pushed to ChartAI.
    ''' </summary>
    Private Sub ChartDO_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartDO.MouseUp
        Try
            If mblnMouseDownFlag = True Then
                mblnGraphRateFlag = True
                mblnMouseDownFlag = False
                'DOがなければ、AIの時間に合わせる
                If Me.ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.Length <= 0 Then
                    Me.ChartDO.ChartArea.AxisX.SetMinMax(ChartAI.ChartArea.AxisX.Min, ChartAI.ChartArea.AxisX.Max)
                Else
                    If Me.ChartDO.ChartArea.AxisX.Max - Me.ChartDO.ChartArea.AxisX.Min > 20000 Then
                        Me.ChartDO.ChartArea.AxisX.SetMinMax(ChartAI.ChartArea.AxisX.Min, ChartAI.ChartArea.AxisX.Max)
                    Else
                        Me.ChartAI.ChartArea.AxisX.SetMinMax(Me.ChartDO.ChartArea.AxisX.Min, Me.ChartDO.ChartArea.AxisX.Max)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DO Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
