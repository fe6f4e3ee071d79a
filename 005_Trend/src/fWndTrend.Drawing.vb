' Draws and frames two linked trend charts from the buffers in gTrendInfo and the settings in
' gTrendSetting: ChartAI, whose 16 value series each sit on a left or right Y axis, and ChartDO,
' whose seven series are offset into stacked bands. mRealTimeDrawGraph passes each new span of
' buffer indexes to mDrawMultiData. That method appends points to a shared time series and to
' every selected value series, drops the oldest points past 60000, and then calls SetTimeAxis to
' move the X window. mChangeGraph zooms, scrolls or resets the view and sets mblnGraphRateFlag,
' which makes SetTimeAxis stop following new data until a later request clears the flag. Both
' charts are always given the same X range, and mAdjustChart pads their margins so the two plot
' areas line up.
Partial Public Class fWndTrend
    Inherits System.Windows.Forms.Form


    Private Sub mAdjustChart()
        ' Width below which an axis with an empty title is given a single-space title.
        Dim i As Integer = 24
        Dim intUnit As Integer
        Dim intSLeft As Integer
        Dim intSRight As Integer
        Dim intMax As Integer
        Dim intPt As Integer
        Dim intIdx As Integer

        ' The font height is added to an axis's label width whenever that axis has a title, to
        ' account for the title's own strip.
        intPt = Me.Font.Height
        intUnit = CInt(Me.Font.Unit)

        ' Finds the widest left-axis value label on ChartAI so that both charts' left edges can be
        ' matched to the wider of the two.
        intSLeft = 0
        With ChartAI.ChartArea.AxisY
            For intIdx = 0 To .ValueLabels.Count - 1
                If .ValueLabels(intIdx).Rectangle.Width > intSLeft Then
                    intSLeft = .ValueLabels(intIdx).Rectangle.Width
                End If
            Next
            ' Turns a title made only of whitespace into an empty one, so the next two checks
            ' treat it as absent.
            If .Text.Trim = "" Then .Text = ""
            ' Narrow labels get a one-space title, so the font height is still added below and the
            ' axis keeps a minimum width.
            If .Text = "" And intSLeft < i Then .Text = " "
            If .Text <> "" Then
                intSLeft = intSLeft + intPt
            End If
        End With

        intSRight = 0
        With ChartDO.ChartArea.AxisY
            For intIdx = 0 To .ValueLabels.Count - 1
                If .ValueLabels(intIdx).Rectangle.Width > intSRight Then
                    intSRight = .ValueLabels(intIdx).Rectangle.Width
                End If
            Next

            ' Only ChartAI's left width includes the title allowance; ChartDO's width is its label
            ' width alone.
            intMax = intSRight
            If intSLeft > intMax Then
                intMax = intSLeft
            End If

            ' The narrower side is padded by the difference and the wider side gets no margin. For
            ' example, ChartAI 30 plus a 12-high font gives 42, and ChartDO 50 gives a ChartAI
            ' margin of 8 and a ChartDO margin of 0.
            If intMax > intSLeft Then
                ChartAI.ChartArea.Margins.Left = intMax - intSLeft
            Else
                ChartAI.ChartArea.Margins.Left = 0
            End If
            If intMax > intSRight Then
                ChartDO.ChartArea.Margins.Left = intMax - intSRight
            Else
                ChartDO.ChartArea.Margins.Left = 0
            End If

            ' Repeats the same measurement for the right-hand axes and sets the right margins
            ' instead. The inner With blocks each name their own axis, so the nesting does not
            ' change which axis is read.
            intSLeft = 0
            With ChartAI.ChartArea.AxisY2
                For intIdx = 0 To .ValueLabels.Count - 1
                    If .ValueLabels(intIdx).Rectangle.Width > intSLeft Then
                        intSLeft = .ValueLabels(intIdx).Rectangle.Width
                    End If
                Next
                If .Text.Trim = "" Then .Text = ""
                If .Text = "" And intSLeft < i Then .Text = " "
                If .Text <> "" Then
                    intSLeft = intSLeft + intPt
                End If

                intSRight = 0
                With ChartDO.ChartArea.AxisY2
                    For intIdx = 0 To .ValueLabels.Count - 1
                        If .ValueLabels(intIdx).Rectangle.Width > intSRight Then
                            intSRight = .ValueLabels(intIdx).Rectangle.Width
                        End If
                    Next

                    intMax = intSRight
                    If intSLeft > intMax Then
                        intMax = intSLeft
                    End If

                    ' Same rule as on the left: the narrower right side is padded up to the wider
                    ' one.
                    If intMax > intSLeft Then
                        ChartAI.ChartArea.Margins.Right = intMax - intSLeft
                    Else
                        ChartAI.ChartArea.Margins.Right = 0
                    End If
                    If intMax > intSRight Then
                        ChartDO.ChartArea.Margins.Right = intMax - intSRight
                    Else
                        ChartDO.ChartArea.Margins.Right = 0
                    End If
                End With
            End With
        End With
    End Sub

    ''' <summary>
    ''' 時間軸タイトルを設定する
    ''' </summary>
    Private Sub SetTimeAxisTitle()
        ' This local is not used by the method body.
        Dim axisChart As C1.Win.C1Chart.Axis = ChartAI.ChartArea.AxisX

        Try
            ' The initial message is rebuilt on every call, even when no file name is set.
            mstrInitMsg = GetInitXAxisMessage()

            'ファイル名がない場合
            If gTrendInfo.StrFileName = String.Empty Then Exit Sub

            If gTransToTrend.intOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                mstrSaveMsg = vbCrLf & "ファイル名 : " & gTrendInfo.StrFileName
            Else
                mstrSaveMsg = vbCrLf & "File name : " & gTrendInfo.StrFileName
            End If

            ' Exceptions raised while building the text are discarded, so the title strings may be
            ' left partly updated.
            SetElapsedTime()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 時間軸タイトルに設定する初期化メッセージを作成する
    ''' </summary>
    '''
    ''' <returns>構築されたメッセージ(String)</returns>
    Private Function GetInitXAxisMessage() As String
        Dim intTemp As Integer
        Dim sbMessageBuilder As New System.Text.StringBuilder

        If gTransToTrend.intOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            ' Builds the start time, the sampling period intCircle in seconds, and the label for
            ' the total time, in Japanese or English depending on the OS language.
            sbMessageBuilder.Append("開始時刻 : " & Format(gTrendInfo.dteTrendStart, "yyyy/MM/dd HH:mm:ss") & " , 周期 : " & gTrendSetting.intCircle & "s , 総時間 : ")
        Else
            sbMessageBuilder.Append("START : " & Format(gTrendInfo.dteTrendStart, "yyyy/MM/dd HH:mm:ss") & " , PERIOD : " & gTrendSetting.intCircle & " S , Total time : ")
        End If

        ' Before the buffer overruns, the total is the period times 59999 slots. After n overruns,
        ' it is the period times n full passes plus the current index. With a 1 s period and no
        ' overrun, 59999 s formats as 16h : 39m : 59s.
        If gTrendInfo.intDataOverCount > 0 Then
            intTemp = gTrendSetting.intCircle * gTrendInfo.intDataOverCount * 59999
            intTemp = intTemp + gTrendSetting.intCircle * gTrendInfo.intDataIndex
        Else
            intTemp = gTrendSetting.intCircle * 59999
        End If
        ' Each part is formatted with at least two digits; hours above 99 simply print with more
        ' digits.
        sbMessageBuilder.Append(Format((intTemp \ 3600), "00") & "h : ")
        intTemp = intTemp Mod 3600

        sbMessageBuilder.Append(Format((intTemp \ 60), "00") & "m : ")
        intTemp = intTemp Mod 60

        sbMessageBuilder.Append(Format(intTemp, "00") & "s")

        If gTransToTrend.intOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            sbMessageBuilder.Append(" , 残時間 : ")
        Else
            sbMessageBuilder.Append(" , Elapsed Time : ")
        End If

        ' The second duration counts the slots after the current index, times the period.
        intTemp = gTrendSetting.intCircle * (59999 - gTrendInfo.intDataIndex)
        sbMessageBuilder.Append(Format((intTemp \ 3600), "00") & "h : ")
        intTemp = intTemp Mod 3600

        sbMessageBuilder.Append(Format((intTemp \ 60), "00") & "m : ")
        intTemp = intTemp Mod 60

        sbMessageBuilder.Append(Format(intTemp, "00") & "s")

        If gTransToTrend.intOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            sbMessageBuilder.Append(" , リング回数 : ")
        Else
            sbMessageBuilder.Append(" , Ring Times : ")
        End If
        ' Ends with the number of times the buffer has overrun.
        sbMessageBuilder.Append(gTrendInfo.intDataOverCount.ToString)

        Return sbMessageBuilder.ToString()
    End Function

    ''' <summary>
    ''' 時間軸の間隔を取得する
    ''' </summary>
    '''
    ''' <returns>時間軸間隔(Double)</returns>
    Private Function GetTimeAxisInterval() As Double
        Dim dblInterval As Double

        ' Returns a window width in minutes, which SetTimeAxis passes to AddMinutes. An index
        ' outside 0 to 7 leaves the result at 0.
        Select Case gTrendSetting.intXRangeIdx
            Case 0
                dblInterval = 1
            Case 1
                dblInterval = 2
            Case 2
                dblInterval = 10
            Case 3
                dblInterval = 60
            Case 4
                dblInterval = 120
            Case 5
                dblInterval = 720
            Case 6
                dblInterval = 1440
            Case 7
                Dim decMinutes As Decimal

                ' Index 7 measures the minutes recorded so far. It uses the first time value on
                ' ChartDO (OLE dates are days, so ×1440 gives minutes), or the trend start when
                ' that series is empty.
                If ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.Length > 0 Then
                    decMinutes = CDec((gTrendInfo.dteXData(gTrendInfo.intDataIndex).ToOADate - ChartDO.ChartGroups(1).ChartData.SeriesList(0).X(0)) * 1440)
                Else
                    decMinutes = CDec(gTrendInfo.dteXData(gTrendInfo.intDataIndex).Subtract(gTrendInfo.dteTrendStart).TotalMinutes)
                End If
                ' Picks a window from the elapsed minutes, for example 45 elapsed minutes gives
                ' 20.
                If decMinutes < 15 Then
                    dblInterval = 1
                ElseIf decMinutes < 30 Then
                    dblInterval = 5
                ElseIf decMinutes < 60 Then
                    dblInterval = 20
                ElseIf decMinutes < 300 Then
                    dblInterval = 30
                Else
                    dblInterval = 60
                End If
                ' When blnTrend is False, the window is the whole elapsed span rather than the
                ' stepped value.
                If Not gTrendInfo.blnTrend Then
                    dblInterval = CDbl(decMinutes)
                End If
        End Select

        Return dblInterval
    End Function

    ''' <summary>
    ''' 時間軸を設定する
    ''' </summary>
    Private Sub SetTimeAxis()
        Dim dblInterval As Double
        Dim dblMax As Double
        Dim dblMin As Double
        Dim eExcep As Exception

        ' While a zoom or scroll set by mChangeGraph is active, the window is not moved to follow
        ' new data.
        If mblnGraphRateFlag Then Return

        ' A negative index means no sample has been stored yet, so there is nothing to position.
        If gTrendInfo.intDataIndex < 0 Then Return

        Try
            dblInterval = GetTimeAxisInterval()

            ' mChangeGraph resets the start time with Nothing, which for a DateTime is MinValue.
            ' In that state the window ends at the latest sample and reaches back one interval.
            If mdteGraphStartTime = DateTime.MinValue Then
                dblMax = gTrendInfo.dteXData(gTrendInfo.intDataIndex).ToOADate
                dblMin = gTrendInfo.dteXData(gTrendInfo.intDataIndex).AddMinutes(dblInterval * -1).ToOADate
            Else

                ' With a chosen start time, the window begins there and runs one interval forward.
                dblMin = mdteGraphStartTime.ToOADate
                ' For index 7 the window ends at the latest sample, but it falls back to start
                ' plus the interval when that sample is not after the start.
                If gTrendSetting.intXRangeIdx = 7 Then
                    dblMax = gTrendInfo.dteXData(gTrendInfo.intDataIndex).ToOADate
                    If dblMin >= dblMax Then dblMax = mdteGraphStartTime.AddMinutes(dblInterval).ToOADate
                Else
                    dblMax = mdteGraphStartTime.AddMinutes(dblInterval).ToOADate
                End If
            End If
            ' Both charts are given identical limits so that their time axes stay aligned.
            ChartAI.ChartArea.AxisX.SetMinMax(dblMin, dblMax)
            ChartDO.ChartArea.AxisX.SetMinMax(dblMin, dblMax)
        Catch eExcep

        End Try
    End Sub

    ''' <summary>
    ''' グラフのレンジ変更を行う
    ''' </summary>
    Private Sub mChangeGraph(ByVal intGraphType As Integer)
        Dim dblTempMin As Double
        Dim dblTempMax As Double
        Dim dblInterval As Double

        ' Set first so that any SetTimeAxis call made while the view is being changed returns
        ' without moving it. Branches that end in a follow-the-data state clear it again.
        mblnGraphRateFlag = True

        'グラフ部分の表示範囲を再設定
        Select Case intGraphType
            Case 0
                ' Resetting the hour and minute selectors and the date control happens before the
                ' flag is cleared.
                DirectCast(cboHour, ComboBox).SelectedIndex = 0
                DirectCast(cboMin, ComboBox).SelectedIndex = 0
                dteDate.Value = gTrendInfo.dteTrendStart
                mblnGraphRateFlag = False

                mdteGraphStartTime = Nothing
                SetTimeAxis()

                ' Restores both Y ranges from the saved settings and then recomputes their tick
                ' spacing and the margins.
                dblTempMin = CDbl(gTrendSetting.dblYLeftMin)
                dblTempMax = CDbl(gTrendSetting.dblYLeftMax)
                ChartAI.ChartArea.AxisY.SetMinMax(dblTempMin, dblTempMax)
                SetAIYAxisUnitMajor(YAXIS.AXISLEFT)

                dblTempMin = CDbl(gTrendSetting.dblYRightMin)
                dblTempMax = CDbl(gTrendSetting.dblYRightMax)
                ChartAI.ChartArea.AxisY2.SetMinMax(dblTempMin, dblTempMax)
                SetAIYAxisUnitMajor(YAXIS.AXISRIGHT)

                mAdjustChart()

            Case 1, 2
                ' Scales the current left Y limits by mGraphRate and clamps them to -19999 to
                ' 29999. For example, 0 to 100 at a rate of 0.5 becomes 0 to 50.
                dblTempMin = ChartAI.ChartArea.AxisY.Min * mGraphRate(intGraphType)
                dblTempMax = ChartAI.ChartArea.AxisY.Max * mGraphRate(intGraphType)
                If dblTempMin < -19999 Then
                    dblTempMin = -19999
                End If
                If dblTempMin > 29999 Then
                    dblTempMin = 29999
                End If
                If dblTempMax < -19999 Then
                    dblTempMax = -19999
                End If
                If dblTempMax > 29999 Then
                    dblTempMax = 29999
                End If
                ' The new range is applied only if it is not inverted and spans at least 0.001;
                ' otherwise the axis keeps its old range.
                If dblTempMax > dblTempMin And (dblTempMax - dblTempMin) / 10.0# >= 0.0001 Then
                    ChartAI.ChartArea.AxisY.SetMinMax(dblTempMin, dblTempMax)
                    SetAIYAxisUnitMajor(YAXIS.AXISLEFT)
                End If

                dblTempMin = ChartAI.ChartArea.AxisY2.Min * mGraphRate(intGraphType)
                dblTempMax = ChartAI.ChartArea.AxisY2.Max * mGraphRate(intGraphType)
                If dblTempMin < -19999 Then
                    dblTempMin = -19999
                End If
                If dblTempMin > 29999 Then
                    dblTempMin = 29999
                End If
                If dblTempMax < -19999 Then
                    dblTempMax = -19999
                End If
                If dblTempMax > 29999 Then
                    dblTempMax = 29999
                End If
                If dblTempMax > dblTempMin And (dblTempMax - dblTempMin) / 10.0# >= 0.0001 Then
                    ChartAI.ChartArea.AxisY2.SetMinMax(dblTempMin, dblTempMax)
                    SetAIYAxisUnitMajor(YAXIS.AXISRIGHT)
                End If

                mAdjustChart()
        End Select

        '時間軸設定
        If gTrendInfo.intDataIndex < 0 Then Exit Sub

        Select Case intGraphType
            Case 5
                '横軸の現在を選択
                DirectCast(cboHour, ComboBox).SelectedIndex = 0
                DirectCast(cboMin, ComboBox).SelectedIndex = 0
                dteDate.Value = gTrendInfo.dteTrendStart
                mblnGraphRateFlag = False

                mdteGraphStartTime = Nothing
                SetTimeAxis()


            Case 9, 10
                ' Returns to following the data, while keeping any start time chosen earlier.
                mblnGraphRateFlag = False

                SetTimeAxis()


            Case 1, 2
                'グラフ部分の表示範囲を再設定

                dblTempMin = ChartAI.ChartArea.AxisX.Max - (ChartAI.ChartArea.AxisX.Max - ChartAI.ChartArea.AxisX.Min) * mGraphRate(intGraphType)
                ' A negative minimum or one at or past the maximum leaves the axis unchanged.
                If dblTempMin < 0 Then GoTo Label_End
                If dblTempMin >= ChartAI.ChartArea.AxisX.Max Then GoTo Label_End

                ChartAI.ChartArea.AxisX.Min = dblTempMin
                ChartDO.ChartArea.AxisX.Min = dblTempMin


            Case 3, 4, 6, 7
                'グラフ部分の表示範囲を再設定

                dblTempMin = ChartAI.ChartArea.AxisX.Min + (ChartAI.ChartArea.AxisX.Max - ChartAI.ChartArea.AxisX.Min) * mGraphRate(intGraphType)
                dblTempMax = dblTempMin + (ChartAI.ChartArea.AxisX.Max - ChartAI.ChartArea.AxisX.Min)

                If ChartAI.ChartArea.AxisX.Min < 0 Then GoTo Label_End

                ChartAI.ChartArea.AxisX.SetMinMax(dblTempMin, dblTempMax)
                ChartDO.ChartArea.AxisX.SetMinMax(dblTempMin, dblTempMax)


            Case 8
                ' Shows one interval starting from the first recorded time value. The flag is set
                ' back to True only when there are recorded points, so with an empty series the
                ' view stays in follow mode.
                dblInterval = GetTimeAxisInterval()

                'グラフ部分の表示範囲を再設定
                mblnGraphRateFlag = False
                If ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.Length > 0 Then
                    dblTempMin = CDbl(ChartDO.ChartGroups(1).ChartData.SeriesList(0).X(0))

                    dblTempMax = dblTempMin + (dblInterval / 1440)
                    ChartAI.ChartArea.AxisX.SetMinMax(dblTempMin, dblTempMax)
                    ChartDO.ChartArea.AxisX.SetMinMax(dblTempMin, dblTempMax)
                    mblnGraphRateFlag = True
                End If
        End Select

' The guard jumps above land here and skip the remaining axis changes.
Label_End:
    End Sub

    ''' <summary>
    ''' グラフデータをクリア
    ''' </summary>
    Private Sub mClearChartGraph()
        Dim intYI As Integer

        ' Clears the 16 value series in both of ChartAI's groups, because a series may have been
        ' drawn on either Y axis.
        For intYI = 0 To 15
            ChartAI.ChartGroups(0).ChartData.SeriesList(intYI).X.Clear()
            ChartAI.ChartGroups(0).ChartData.SeriesList(intYI).Y.Clear()

            ChartAI.ChartGroups(1).ChartData.SeriesList(intYI).X.Clear()
            ChartAI.ChartGroups(1).ChartData.SeriesList(intYI).Y.Clear()
        Next
        ' Series 16 of group 1 holds the time values that mDrawMultiData writes alongside each
        ' draw.
        ChartAI.ChartGroups(1).ChartData.SeriesList(16).X.Clear()
        ChartAI.ChartGroups(1).ChartData.SeriesList(16).Y.Clear()

        For intYI = 0 To 6
            ChartDO.ChartGroups(0).ChartData.SeriesList(intYI).X.Clear()
            ChartDO.ChartGroups(0).ChartData.SeriesList(intYI).Y.Clear()
        Next
        ' ChartDO group 1 series 0 holds the time values that other methods read as the first
        ' recorded X.
        ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.Clear()
        ChartDO.ChartGroups(1).ChartData.SeriesList(0).Y.Clear()

        ChartAI.ChartArea.AxisX.Text = ""
    End Sub

    ''' <summary>
    ''' 収集中のグラフ描画.
    ''' </summary>
    Public Sub mRealTimeDrawGraph()
        Dim intIdx As Integer

        'グラフの再描画処理を停止
        ChartAI.Repaint = False
        ChartDO.Repaint = False

        intIdx = gTrendInfo.intDataIndex

        ' A draw index more than one past the current index means the buffer has wrapped. The tail
        ' up to slot 59999 is drawn first, then drawing restarts at 0. For example, a draw index
        ' of 59990 and a current index of 5 draw 59990 to 59999 and then 0 to 5, leaving the draw
        ' index at 6.
        If gTrendInfo.intRealTimeDrawIndex > intIdx + 1 Then
            'リングか１周以上しているか？
            If gTrendInfo.blnDataOverMax Then
                mDrawMultiData(gTrendInfo.intRealTimeDrawIndex, 59999)
                gTrendInfo.intRealTimeDrawIndex = 0
            End If
        End If

        ' If the buffer wrapped without blnDataOverMax, this call has its end below its start and
        ' returns without drawing. The draw index still advances.
        mDrawMultiData(gTrendInfo.intRealTimeDrawIndex, intIdx)

        gTrendInfo.intRealTimeDrawIndex = intIdx + 1

        'グラフの再描画再開
        ChartAI.Repaint = True
        ChartDO.Repaint = True
    End Sub

    ''' <summary>
    ''' 指定データ区間の収集データによるグラフの再描画（データがある場合）.
    ''' </summary>
    ''' <param name="intSIdx"></param>
    Private Sub mDrawMultiData(ByVal intSIdx As Integer, ByVal intEIdx As Integer)
        Dim dblX(0) As Double
        Dim dblTempY As Double
        Dim srsColorIndex As Integer
        Dim intDecDataIdx, intSNum, intENum As Integer
        Dim intTempX() As Double
        Dim intTempY() As Double
        Dim intBClNum, intBClIdx As Integer

        Dim intOldSerieMax As Integer = 0
        Dim dblOldX(0) As Double

        ' All series are switched to Double so that CopyDataOut returns Double arrays that can be
        ' extended here.
        Dim dteValueType As Type = Type.GetType("System.Double")
        Dim eExcep As Exception

        'グラフデータ登録
        If intEIdx < intSIdx Then Exit Sub

        Try
            'X軸
            ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.DataType = dteValueType
            ' Reads the existing time values, extends them, and writes them back to both time
            ' series.
            intTempX = ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.CopyDataOut

            If intTempX Is Nothing Then
                intBClNum = 0
            Else
                intBClNum = intTempX.Length
            End If

            ' Holds the new point count minus one, because the arrays are later resized to this
            ' value plus one.
            intSNum = intBClNum + intEIdx - intSIdx

            '古い時間を削除
            If intSNum > 59999 Then
                intOldSerieMax = intSNum - 59999
                ReDim dblOldX(intOldSerieMax - 1)
                For intENum = 0 To intOldSerieMax - 1
                    dblOldX(intENum) = intTempX(intENum)
                Next
                ' Shifts the kept points to the front; the new points are written after them.
                Array.Copy(intTempX, intOldSerieMax, intTempX, 0, intBClNum - intOldSerieMax)
                intBClNum = intBClNum - intOldSerieMax
                intSNum = intSNum - intOldSerieMax
            End If

            Array.Resize(intTempX, intSNum + 1)

            ReDim dblX(intEIdx - intSIdx)
            For intENum = intSIdx To intEIdx
                ' Buffer times are converted to OLE-date Doubles, and dblX keeps them for the
                ' value series below.
                dblX(intENum - intSIdx) = gTrendInfo.dteXData(intENum).ToOADate
                dblTempY = dblX(intENum - intSIdx)
                intTempX(intBClNum + intENum - intSIdx) = dblTempY
            Next
            '収集データセットをチャートグラフに設定
            ChartAI.ChartGroups(1).ChartData.SeriesList(16).X.CopyDataIn(intTempX)
            ChartDO.ChartGroups(1).ChartData.SeriesList(0).X.CopyDataIn(intTempX)

            'Y軸
            For srsColorIndex = 0 To 15
                ' Only series whose intSelIdx is above 0 are drawn. intYAxis picks the group,
                ' where 0 is the left axis and 1 is the right, matching convGdata.
                If gTrendSetting.AISet(srsColorIndex).intSelIdx > 0 Then
                    intDecDataIdx = gTrendSetting.AISet(srsColorIndex).intYAxis

                    ChartAI.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).X.DataType = dteValueType
                    ChartAI.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).Y.DataType = dteValueType

                    intTempX = ChartAI.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).X.CopyDataOut
                    intTempY = ChartAI.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).Y.CopyDataOut
                    If intTempX Is Nothing Then
                        intBClNum = 0
                    Else
                        intBClNum = intTempX.Length
                    End If

                    '古い時間を削除
                    If intBClNum > 0 Then
                        intBClIdx = 0
                        For intENum = 0 To intOldSerieMax - 1
                            If Array.IndexOf(intTempX, dblOldX(intENum)) >= 0 Then
                                intBClIdx = intBClIdx + 1
                            End If
                        Next
                        If intBClIdx > 0 Then
                            Array.Copy(intTempX, intBClIdx, intTempX, 0, intBClNum - intBClIdx)
                            Array.Copy(intTempY, intBClIdx, intTempY, 0, intBClNum - intBClIdx)
                            intBClNum = intBClNum - intBClIdx
                        End If
                    End If
                    ' Sized for the case where every index adds a point; the array is cut back to
                    ' the real count after the loop.
                    intSNum = intBClNum + intEIdx - intSIdx
                    Array.Resize(intTempX, intSNum + 1)
                    Array.Resize(intTempY, intSNum + 1)

                    intBClIdx = 0
                    For intENum = intSIdx To intEIdx
                        'データ隙間はマージする仕様
                        If (gTrendInfo.AIData(srsColorIndex).decData(intENum) = 1000002) _
                            Or (gTrendInfo.AIData(srsColorIndex).decData(intENum) = 1000000) _
                            Or (gTrendInfo.AIData(srsColorIndex).decData(intENum) = 1000001) _
                            Or (gTrendInfo.AIData(srsColorIndex).decData(intENum) = 1000003) Then
                            ' Any of four special codes produces a -100000 point. A code that
                            ' follows another such point, already in the series or just added, is
                            ' skipped, so a run of them adds one point.
                            If intBClNum + intBClIdx <> 0 Then
                                If intTempY(intBClNum + intBClIdx - 1) = -100000 Then
                                    Continue For
                                End If
                            End If
                            'データ隙間はマージ
                            dblTempY = -100000
                        Else
                            dblTempY = CDbl(gTrendInfo.AIData(srsColorIndex).decData(intENum))
                            ' Values of type 2 are first mapped through convGdata onto the range
                            ' of their own axis.
                            If gTrendSetting.AISet(srsColorIndex).intType = 2 Then
                                dblTempY = convGdata(dblTempY, intDecDataIdx)
                            End If

                            ' Ordinary values are clamped to -19999 to 29999, the same bounds that
                            ' mChangeGraph enforces on the Y axes.
                            If dblTempY < -19999 Then
                                dblTempY = -19999
                            End If
                            If dblTempY > 29999 Then
                                dblTempY = 29999
                            End If
                        End If
                        intTempX(intBClNum + intBClIdx) = dblX(intENum - intSIdx)
                        intTempY(intBClNum + intBClIdx) = dblTempY
                        intBClIdx = intBClIdx + 1
                    Next

                    ' Cuts the arrays to the points actually written, since skipped codes leave
                    ' unused slots.
                    If intBClIdx > 0 Then
                        Array.Resize(intTempX, intBClNum + intBClIdx)
                        Array.Resize(intTempY, intBClNum + intBClIdx)
                    Else
                        Array.Resize(intTempX, intBClNum)
                        Array.Resize(intTempY, intBClNum)
                    End If

                    ChartAI.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).X.CopyDataIn(intTempX)
                    ChartAI.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).Y.CopyDataIn(intTempY)
                End If
            Next

            ' ChartDO value series always go to group 0; group 1 holds only the time series.
            intDecDataIdx = 0
            For srsColorIndex = 0 To 6
                If gTrendSetting.DOSet(srsColorIndex).intSelIdx > 0 Then
                    ChartDO.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).X.DataType = dteValueType
                    ChartDO.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).Y.DataType = dteValueType

                    intTempX = ChartDO.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).X.CopyDataOut
                    intTempY = ChartDO.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).Y.CopyDataOut
                    If intTempX Is Nothing Then
                        intBClNum = 0
                    Else
                        intBClNum = intTempX.Length
                    End If

                    '古い時間を削除
                    If intBClNum > 0 Then
                        intBClIdx = 0
                        For intENum = 0 To intOldSerieMax - 1
                            If Array.IndexOf(intTempX, dblOldX(intENum)) >= 0 Then
                                intBClIdx = intBClIdx + 1
                            End If
                        Next
                        If intBClIdx > 0 Then
                            Array.Copy(intTempX, intBClIdx, intTempX, 0, intBClNum - intBClIdx)
                            Array.Copy(intTempY, intBClIdx, intTempY, 0, intBClNum - intBClIdx)
                            intBClNum = intBClNum - intBClIdx
                        End If
                    End If
                    intSNum = intBClNum + intEIdx - intSIdx
                    Array.Resize(intTempX, intSNum + 1)
                    Array.Resize(intTempY, intSNum + 1)

                    intBClIdx = 0
                    For intENum = intSIdx To intEIdx
                        'データ隙間はマージする仕様
                        If (gTrendInfo.DOData(srsColorIndex).decData(intENum) = 1000002) _
                            Or (gTrendInfo.DOData(srsColorIndex).decData(intENum) = 1000000) _
                            Or (gTrendInfo.DOData(srsColorIndex).decData(intENum) = 1000001) Then
                            If intBClNum + intBClIdx <> 0 Then
                                If intTempY(intBClNum + intBClIdx - 1) = -100000 Then
                                    Continue For
                                End If
                            End If
                            'データ隙間はマージ
                            dblTempY = -100000
                        Else
                            ' Each series is raised by (6 - index) × 2 + 1, so series 0 sits
                            ' highest and series 6 lowest. For example, a value of 1 on series 6
                            ' is drawn at 2, and on series 0 at 14.
                            dblTempY = CDbl(gTrendInfo.DOData(srsColorIndex).decData(intENum) + ((6 - srsColorIndex) * 2) + 1)
                        End If
                        intTempX(intBClNum + intBClIdx) = dblX(intENum - intSIdx)
                        intTempY(intBClNum + intBClIdx) = dblTempY
                        intBClIdx = intBClIdx + 1
                    Next

                    If intBClIdx > 0 Then
                        Array.Resize(intTempX, intBClNum + intBClIdx)
                        Array.Resize(intTempY, intBClNum + intBClIdx)
                    Else
                        Array.Resize(intTempX, intBClNum)
                        Array.Resize(intTempY, intBClNum)
                    End If

                    ChartDO.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).X.CopyDataIn(intTempX)
                    ChartDO.ChartGroups(intDecDataIdx).ChartData.SeriesList(srsColorIndex).Y.CopyDataIn(intTempY)
                End If
            Next
        Catch eExcep

        End Try

        SetTimeAxis()

    End Sub

#Region "コンバージョン"

    ''' <summary>
    ''' Treats the last two digits as units and the digits above them as counts of 60. For example,
    ''' 1230 gives 12 × 60 + 30 = 750; because Fix and Mod keep the sign, -130 gives -90.
    ''' </summary>
    Private Function convTimeData(ByVal intData As Integer) As Integer

        convTimeData = CInt(Fix(intData / 100) * 60 + (intData Mod 100))
    End Function

    Private Function convGdata(ByVal dblTIA As Double, ByVal intYAxisIdx As Integer) As Double
        Dim dblTGA As Double
        Dim intMaxVal As Integer
        Dim intMinVal As Integer
        Dim dblRate As Double
        Dim intMinT As Integer
        Dim intMaxT As Integer

        ' Axis index 0 uses the left range settings; any other value uses the right.
        If intYAxisIdx = 0 Then
            intMinVal = CInt(gTrendSetting.dblYLeftMin)
            intMaxVal = CInt(gTrendSetting.dblYLeftMax)
        Else
            intMinVal = CInt(gTrendSetting.dblYRightMin)
            intMaxVal = CInt(gTrendSetting.dblYRightMax)
        End If

        intMinT = convTimeData(intMinVal)
        intMaxT = convTimeData(intMaxVal)
        ' Maps linearly from the converted scale back onto the axis's setting range, so both ends
        ' map to themselves. For example, with a range of 0 to 200, which converts to 0 and 120,
        ' an input of 130 converts to 90 and maps to 90 × 200 / 120 = 150.
        dblRate = CDbl(intMaxVal - intMinVal) / CDbl(intMaxT - intMinT)
        dblTIA = convTimeData(CInt(dblTIA))

        dblTGA = intMinVal + (dblTIA - intMinT) * dblRate

        Return dblTGA
    End Function

#End Region

End Class
