' Builds and refreshes the two trend charts: ChartAI shows 16 analog channels against a left or
' right Y axis, and ChartDO shows digital channels as stacked rows. InitilizeChart creates the
' series once. SetDisplayParameter must run after it, because it indexes those series by channel
' number while applying the shared gTrendSetting, and it ends by calling SetAIYAxisUnitMajor and
' mAdjustChart. mGetTrendSendCmd and mGetTrendSendParameter turn the same settings into 23-slot
' arrays for the current work type, with AI channels in slots 0–15 and DO channels in 16–22.
' mGetPrintImage copies the whole window, frame included, into the bitmapImage field.
Imports SystemDef.SystemDefWrap

Partial Public Class fWndTrend
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '   Class Name : fWndTrend
    '  Parent Class: System.Windows.Forms.Form
    ' Associate with: Trend Control Monitoring
    '
    '   Function
    '       1.Display the datas of Sensor/AO output /Temerature control by graph
    '
    '   Parameter
    '
    ' History: 
    '   4-Jan-2005
    '
    '--------------------------------------------------------------------------------
#Region "Windows Form Designer generated code "

#End Region

    '--------------------------------------------------------------------------------
    '   Constant name: AI_YAXIS_MAJORNUM
    '   Content: Majer Tick number
    '
    ' Create
    ' Histroy: 26 Jan 05
    '
    '--------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------
    '   Name: InitilizeChart
    '   Parameter:
    '
    ' Create
    ' Histroy: 3-Jan-2005
    '--------------------------------------------------------------------------------
    Private Sub InitilizeChart()

        ' Rebuilds both charts from scratch: clears their series, creates one series per channel
        ' in the fixed slot order that later code indexes by channel number, and fixes axis
        ' styles, ranges and mouse actions. The X axes start with zero width at the current time.
        Dim i As Integer
        Dim siEMPTY As C1.Win.C1Chart.ChartDataSeries
        Dim siEMPTY2 As C1.Win.C1Chart.ChartDataSeries
        Dim ptLocation As Point
        Dim szSize As Size
        Dim axisX As C1.Win.C1Chart.Axis
        Dim axisX2 As C1.Win.C1Chart.Axis
        Dim axisY1 As C1.Win.C1Chart.Axis
        Dim axisY2 As C1.Win.C1Chart.Axis
        Dim axisDOY1 As C1.Win.C1Chart.Axis
        Dim axisDOY2 As C1.Win.C1Chart.Axis

        ' Draws a box around both plot areas; the remaining chart setup follows below.
        ChartAI.ChartArea.PlotArea.Boxed = True
        ChartDO.ChartArea.PlotArea.Boxed = True

        ' delete all chartdata
        ChartAI.ChartGroups(0).ChartData.SeriesList.Clear()
        ChartAI.ChartGroups(1).ChartData.SeriesList.Clear()

        ChartDO.ChartGroups(0).ChartData.SeriesList.Clear()

        ' Sets -100000 as the hole value of every data group, so data points carrying that value
        ' are treated by the chart as gaps rather than plotted.
        ChartAI.ChartGroups(0).ChartData.Hole = -100000
        ChartAI.ChartGroups(1).ChartData.Hole = -100000
        ChartDO.ChartGroups(0).ChartData.Hole = -100000

        ' setting series which is displayed in ChartAI
        For i = 0 To 15
            ' Each AI channel i gets two identical series, index i in group 0 (plotted on AxisY)
            ' and index i in group 1 (plotted on AxisY2). Which of the two holds data depends on
            ' the channel's intYAxis, and SetDisplayParameter moves the data between them.
            Dim si1 As New C1.Win.C1Chart.ChartDataSeries
            si1.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            si1.LineStyle.Thickness = 2
            si1.LineStyle.Color = gTrendSetting.AISet(i).objColor
            si1.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            si1.SymbolStyle.Size = 3
            si1.SymbolStyle.Color = gTrendSetting.AISet(i).objColor
            si1.SymbolStyle.OutlineColor = gTrendSetting.AISet(i).objColor
            si1.PlotFilterMethod = C1.Win.C1Chart.PlotFilterMethodEnum.None
            ChartAI.ChartGroups(0).ChartData.SeriesList.Add(si1)

            Dim si2 As New C1.Win.C1Chart.ChartDataSeries
            si2.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            si2.LineStyle.Thickness = 2
            si2.LineStyle.Color = gTrendSetting.AISet(i).objColor
            si2.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            si2.SymbolStyle.Size = 3
            si2.SymbolStyle.Color = gTrendSetting.AISet(i).objColor
            si2.SymbolStyle.OutlineColor = gTrendSetting.AISet(i).objColor
            si2.PlotFilterMethod = C1.Win.C1Chart.PlotFilterMethodEnum.None
            ChartAI.ChartGroups(1).ChartData.SeriesList.Add(si2)
        Next

        ' setting series which is displayed in ChartDO
        For i = 0 To 6
            Dim si As New C1.Win.C1Chart.ChartDataSeries
            si.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            si.LineStyle.Thickness = 2
            si.LineStyle.Color = gTrendSetting.DOSet(i).objColor
            si.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            si.SymbolStyle.Size = 3
            si.SymbolStyle.Color = gTrendSetting.DOSet(i).objColor
            si.SymbolStyle.OutlineColor = gTrendSetting.DOSet(i).objColor
            si.PlotFilterMethod = C1.Win.C1Chart.PlotFilterMethodEnum.None
            ChartDO.ChartGroups(0).ChartData.SeriesList.Add(si)
        Next

        '  setting hidden line 
        siEMPTY = New C1.Win.C1Chart.ChartDataSeries
        ' Appended after the 16 channel series, so indices 0–15 of group 1 still match channel
        ' numbers. With an Empty line pattern and no symbol, this series draws nothing visible.
        siEMPTY.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Empty
        siEMPTY.LineStyle.Color = ChartAI.BackColor
        siEMPTY.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
        ChartAI.ChartGroups(1).ChartData.SeriesList.Add(siEMPTY)

        ' ChartDO group 1 receives only this invisible series; all DO data lives in group 0.
        siEMPTY2 = New C1.Win.C1Chart.ChartDataSeries
        siEMPTY2.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Empty
        siEMPTY2.LineStyle.Color = ChartAI.BackColor
        siEMPTY2.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
        ChartDO.ChartGroups(1).ChartData.SeriesList.Add(siEMPTY2)

        ' Fixed left and right margins for the DO chart. The size and location set at the end of
        ' this method keep its plot area in step with ChartAI.
        ChartDO.ChartArea.Margins.Left = 12
        ChartDO.ChartArea.Margins.Right = 12

        '  setting ChartAI interaction
        ChartAI.Interaction.Enabled = True
        ' Alt plus left-drag rescales and Shift plus left-drag pans. On ChartAI both act on all
        ' axes.
        ChartAI.Interaction.Actions("Scale").Axis = C1.Win.C1Chart.AxisFlagEnum.All
        ChartAI.Interaction.Actions("Scale").Modifier = Keys.Alt
        ChartAI.Interaction.Actions("Scale").MouseButton = MouseButtons.Left
        ChartAI.Interaction.Actions("Translate").Axis = C1.Win.C1Chart.AxisFlagEnum.All
        ChartAI.Interaction.Actions("Translate").Modifier = Keys.Shift
        ChartAI.Interaction.Actions("Translate").MouseButton = MouseButtons.Left

        '  setting ChartDO interaction
        ChartDO.Interaction.Enabled = True
        ' On ChartDO zoom and pan act only on X. Its Y range must stay fixed so each channel row
        ' stays next to its value label.
        ChartDO.Interaction.Actions("Scale").Axis = C1.Win.C1Chart.AxisFlagEnum.AxisX
        ChartDO.Interaction.Actions("Scale").Modifier = Keys.Alt
        ChartDO.Interaction.Actions("Scale").MouseButton = MouseButtons.Left
        ChartDO.Interaction.Actions("Translate").Axis = C1.Win.C1Chart.AxisFlagEnum.AxisX
        ChartDO.Interaction.Actions("Translate").Modifier = Keys.Shift
        ChartDO.Interaction.Actions("Translate").MouseButton = MouseButtons.Left

        '  setting ChartAI scale
        axisY1 = ChartAI.ChartArea.AxisY
        ' These fixed ranges (0–1000 left, 0–100 right) are only the starting values;
        ' SetDisplayParameter overwrites them from the settings. Labels come from ValueLabels
        ' rather than automatic numbering.
        With axisY1
            .TickLabels = C1.Win.C1Chart.TickLabelsEnum.NextToAxis
            .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
            .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
            .Text = ""
            .ForeColor = Color.Black
            .TickMajor = C1.Win.C1Chart.TickMarksEnum.None
            .TickMinor = C1.Win.C1Chart.TickMarksEnum.None
            .AutoMax = False
            .AutoMin = False
            .AutoMajor = False
            .AutoMinor = False
            .Thickness = 1
            .Max = 1000
            .Min = 0
        End With

        axisY2 = ChartAI.ChartArea.AxisY2
        With axisY2
            .TickLabels = C1.Win.C1Chart.TickLabelsEnum.NextToAxis
            .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
            .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
            .Text = ""
            .ForeColor = Color.Black
            .TickMajor = C1.Win.C1Chart.TickMarksEnum.None
            .TickMinor = C1.Win.C1Chart.TickMarksEnum.None
            .AutoMax = False
            .AutoMin = False
            .AutoMajor = False
            .AutoMinor = False
            .Thickness = 1
            .Max = 100
            .Min = 0
        End With

        '  setting ChartDO scale
        axisDOY1 = ChartDO.ChartArea.AxisY
        ' The range 0–14.2 fits the DO row positions computed in SetDisplayParameter as (count -
        ' i) * 2 - 1. With 7 channels these are 13, 11, … 1, so the top label at 13 still has room
        ' below 14.2.
        With axisDOY1
            .TickLabels = C1.Win.C1Chart.TickLabelsEnum.NextToAxis
            .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
            .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
            .Text = ""
            .ForeColor = Color.Black
            .TickMajor = C1.Win.C1Chart.TickMarksEnum.None
            .TickMinor = C1.Win.C1Chart.TickMarksEnum.None
            .AutoMax = False
            .AutoMin = False
            .AutoMajor = True
            .AutoMinor = False
            .UnitMajor = 2
            .Thickness = 1
            .Max = 14.2
            .Min = 0
        End With

        axisDOY2 = ChartDO.ChartArea.AxisY2
        With axisDOY2
            .TickLabels = C1.Win.C1Chart.TickLabelsEnum.NextToAxis
            .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
            .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
            .Text = ""
            .ForeColor = Color.Black
            .TickMajor = C1.Win.C1Chart.TickMarksEnum.None
            .TickMinor = C1.Win.C1Chart.TickMarksEnum.None
            .AutoMax = False
            .AutoMin = False
            .AutoMajor = False
            .AutoMinor = False
            .UnitMajor = 2
            .Thickness = 1
            .Max = 14.2
            .Min = 0
        End With

        '  setting ChartAI,ChartDO X Axis
        axisX = ChartAI.ChartArea.AxisX
        ' Both X axes use the same date format and fixed limits, so the two charts can show the
        ' same time window. Labels read as hours, minutes and seconds.
        axisX2 = ChartDO.ChartArea.AxisX
        With axisX
            .AnnoFormat = C1.Win.C1Chart.FormatEnum.DateGeneral
            .AnnoFormatString = "H:mm:ss"
            .TickLabels = C1.Win.C1Chart.TickLabelsEnum.NextToAxis
            .Compass = C1.Win.C1Chart.CompassEnum.South
            .Text = ""
            .Alignment = StringAlignment.Near
            .ForeColor = Color.Black
            .TickMajor = C1.Win.C1Chart.TickMarksEnum.None
            .TickMinor = C1.Win.C1Chart.TickMarksEnum.None
            .AutoMax = False
            .AutoMin = False
            .AutoMajor = True
            .AutoMinor = False
            .Thickness = 1
            ' Max and Min both become the current time as an OLE Automation date, measured in
            ' days. The range stays empty until later code widens it.
            .Max = Now.ToOADate
            .Min = .Max
            .Origin = .Min
        End With
        With axisX2
            .AnnoFormat = C1.Win.C1Chart.FormatEnum.DateGeneral
            .AnnoFormatString = "H:mm:ss"
            .TickLabels = C1.Win.C1Chart.TickLabelsEnum.NextToAxis
            .Compass = C1.Win.C1Chart.CompassEnum.South
            .Text = ""
            .ForeColor = Color.Black
            .TickMajor = C1.Win.C1Chart.TickMarksEnum.None
            .TickMinor = C1.Win.C1Chart.TickMarksEnum.None
            .AutoMax = False
            .AutoMin = False
            .AutoMajor = True
            .AutoMinor = False
            .Thickness = 1
            .Max = Now.ToOADate
            .Min = .Max
            .Origin = .Min
        End With

        '  setting ChartDO Location and Size
        szSize = New Size(ChartAI.ChartArea.Size.Width, 168)
        ' Gives ChartDO's plot area the same width as ChartAI's and a fixed height of 168 pixels.
        ChartDO.ChartArea.Size = szSize

        ' Derives the X position from ChartAI's chart area and control offsets, while keeping
        ' ChartDO's own Y position.
        ptLocation = New Point(ChartAI.ChartArea.Location.X - ChartAI.Location.X, ChartDO.ChartArea.Location.Y)
        ChartDO.ChartArea.Location = ptLocation

    End Sub
    '--------------------------------------------------------------------------------
    '   Name: SetDisplayParameter
    '   Parameter:
    '
    ' Create
    ' History: 3-Jan-2005
    '--------------------------------------------------------------------------------
    Private Sub SetDisplayParameter()
        ' Copies gTrendSetting into the controls and charts. It needs the series from
        ' InitilizeChart, since it indexes them by channel. The period box shows intCircle times
        ' 1000, so a value of 2 displays "2000".
        Dim i As Integer
        Dim axisALY As C1.Win.C1Chart.Axis
        Dim axisARY As C1.Win.C1Chart.Axis
        Dim axisDOLY As C1.Win.C1Chart.Axis
        Dim axisDORY As C1.Win.C1Chart.Axis

        '  expressing logging cycle
        txtPeriod.Text = CStr(gTrendSetting.intCircle * 1000)

        '   display AI/DO equipment's setting
        For i = 0 To 15
            mpicBoxAI(i).BackColor = gTrendSetting.AISet(i).objColor
            mchkAI(i).Text = gTrendSetting.AISet(i).strTitle
            ' A channel with intSelIdx 0 has nothing assigned, so its checkbox is forced off and
            ' disabled. Otherwise the box shows the saved check state and a suffix naming its
            ' axis: intYAxis 0 adds "( L )", anything else adds "( R )".
            If gTrendSetting.AISet(i).intSelIdx = 0 Then
                mchkAI(i).Checked = False
                mchkAI(i).Enabled = False
            Else
                mchkAI(i).Enabled = True
                mchkAI(i).Checked = gTrendSetting.AISet(i).blnCheck
                If gTrendSetting.AISet(i).intYAxis = 0 Then
                    mchkAI(i).Text = mchkAI(i).Text & " ( L )"
                Else
                    mchkAI(i).Text = mchkAI(i).Text & " ( R )"
                End If
            End If
        Next
        ' Unlike the fixed 16 AI slots, the DO loop runs only over intDOSetNum entries.
        For i = 0 To gTrendSetting.intDOSetNum - 1
            mpicBoxDO(i).BackColor = gTrendSetting.DOSet(i).objColor
            mchkDO(i).Text = gTrendSetting.DOSet(i).strTitle
            If gTrendSetting.DOSet(i).intSelIdx = 0 Then
                mchkDO(i).Checked = False
                mchkDO(i).Enabled = False
            Else
                mchkDO(i).Enabled = True
                mchkDO(i).Checked = gTrendSetting.DOSet(i).blnCheck
            End If
        Next

        '  expressing background color of ChartAI,ChartDO
        ChartAI.ChartArea.PlotArea.BackColor = gTrendSetting.objAIBackColor
        ChartDO.ChartArea.PlotArea.BackColor = gTrendSetting.objDOBackColor

        '  expressing equipment name as AI datas in Chart 
        For i = 0 To 15
            If gTrendSetting.AISet(i).intSelIdx > 0 Then
                ' When a channel's axis setting has changed since data was collected, its points
                ' are copied into the series of the other group and the old series is emptied. As
                ' a result, data for channel i lives only in group 0 when intYAxis is 0 and only
                ' in group 1 when it is 1.
                If ChartAI.ChartGroups(0).ChartData.SeriesList(i).Y.Length > 0 _
                     And gTrendSetting.AISet(i).intYAxis = 1 Then
                    ' For example, channel 3 switched to the right axis with 50 points in group 0:
                    ' both the X and Y arrays are copied into group 1's series 3, then group 0's
                    ' series 3 is cleared, so the next pass finds nothing left to move.
                    ChartAI.ChartGroups(1).ChartData.SeriesList(i).X.CopyDataIn(ChartAI.ChartGroups(0).ChartData.SeriesList(i).X.CopyDataOut)
                    ChartAI.ChartGroups(1).ChartData.SeriesList(i).Y.CopyDataIn(ChartAI.ChartGroups(0).ChartData.SeriesList(i).Y.CopyDataOut)
                    ChartAI.ChartGroups(0).ChartData.SeriesList(i).X.Clear()
                    ChartAI.ChartGroups(0).ChartData.SeriesList(i).Y.Clear()
                End If
                If ChartAI.ChartGroups(1).ChartData.SeriesList(i).Y.Length > 0 _
                    And gTrendSetting.AISet(i).intYAxis = 0 Then
                    ChartAI.ChartGroups(0).ChartData.SeriesList(i).X.CopyDataIn(ChartAI.ChartGroups(1).ChartData.SeriesList(i).X.CopyDataOut)
                    ChartAI.ChartGroups(0).ChartData.SeriesList(i).Y.CopyDataIn(ChartAI.ChartGroups(1).ChartData.SeriesList(i).Y.CopyDataOut)
                    ChartAI.ChartGroups(1).ChartData.SeriesList(i).X.Clear()
                    ChartAI.ChartGroups(1).ChartData.SeriesList(i).Y.Clear()
                End If
                ' Compares only group 0's line color, but on a mismatch it updates the line and
                ' symbol colors of both groups, keeping the pair identical.
                If ChartAI.ChartGroups(0).ChartData.SeriesList(i).LineStyle.Color <> gTrendSetting.AISet(i).objColor Then
                    ChartAI.ChartGroups(0).ChartData.SeriesList(i).LineStyle.Color = gTrendSetting.AISet(i).objColor
                    ChartAI.ChartGroups(1).ChartData.SeriesList(i).LineStyle.Color = gTrendSetting.AISet(i).objColor
                    ChartAI.ChartGroups(0).ChartData.SeriesList(i).SymbolStyle.Color = gTrendSetting.AISet(i).objColor
                    ChartAI.ChartGroups(0).ChartData.SeriesList(i).SymbolStyle.OutlineColor = gTrendSetting.AISet(i).objColor
                    ChartAI.ChartGroups(1).ChartData.SeriesList(i).SymbolStyle.Color = gTrendSetting.AISet(i).objColor
                    ChartAI.ChartGroups(1).ChartData.SeriesList(i).SymbolStyle.OutlineColor = gTrendSetting.AISet(i).objColor
                End If
            End If
        Next

        For i = 0 To gTrendSetting.intDOSetNum - 1
            If gTrendSetting.DOSet(i).intSelIdx > 0 Then
                If ChartDO.ChartGroups(0).ChartData.SeriesList(i).LineStyle.Color <> gTrendSetting.DOSet(i).objColor Then
                    ChartDO.ChartGroups(0).ChartData.SeriesList(i).LineStyle.Color = gTrendSetting.DOSet(i).objColor
                    ChartDO.ChartGroups(0).ChartData.SeriesList(i).SymbolStyle.Color = gTrendSetting.DOSet(i).objColor
                    ChartDO.ChartGroups(0).ChartData.SeriesList(i).SymbolStyle.OutlineColor = gTrendSetting.DOSet(i).objColor
                End If
            End If
        Next

        axisALY = ChartAI.ChartArea.AxisY
        With axisALY
            .Text = gTrendSetting.strYLeftTitle
            ' Equal Max and Min in the settings means auto-scaling; any other pair fixes the
            ' range. SetAIYAxisUnitMajor then clamps that range and rebuilds the labels.
            If gTrendSetting.dblYLeftMax = gTrendSetting.dblYLeftMin Then
                .AutoMax = True
                .AutoMin = True
            Else
                .AutoMax = False
                .AutoMin = False
                .Max = CDbl(gTrendSetting.dblYLeftMax)
                .Min = CDbl(gTrendSetting.dblYLeftMin)
            End If
        End With
        ' Called after the range is set, because the labels are spaced from the axis's current Min
        ' and Max.
        Call SetAIYAxisUnitMajor(mTrendMemo.YAXIS.AXISLEFT)

        axisARY = ChartAI.ChartArea.AxisY2
        With axisARY
            .Text = gTrendSetting.strYRightTitle
            If gTrendSetting.dblYRightMax = gTrendSetting.dblYRightMin Then
                .AutoMax = True
                .AutoMin = True
            Else
                .AutoMax = False
                .AutoMin = False
                .Max = CDbl(gTrendSetting.dblYRightMax)
                .Min = CDbl(gTrendSetting.dblYRightMin)
            End If
        End With
        Call SetAIYAxisUnitMajor(mTrendMemo.YAXIS.AXISRIGHT)

        ' Puts the saved X-range and start date/time selections back into the selectors. These are
        ' assumed to be valid indices for their lists.
        cboXInterval.SelectedIndex = gTrendSetting.intXRangeIdx
        dteDate.Value = gTrendSetting.dteXStartDate
        cboHour.SelectedIndex = gTrendSetting.intXStartHourIdx
        cboMin.SelectedIndex = gTrendSetting.intXStartMinIdx

        '  Adjust Tick Label of ChartDO
        axisDOLY = ChartDO.ChartArea.AxisY
        axisDORY = ChartDO.ChartArea.AxisY2
        ' Rebuilds the DO row labels so that only assigned channels are named. Each label sits at
        ' (intDOSetNum - i) * 2 - 1, which puts channel 0 on top.
        axisDOLY.ValueLabels.Clear()
        axisDORY.ValueLabels.Clear()
        For i = 0 To gTrendSetting.intDOSetNum - 1
            If gTrendSetting.DOSet(i).intSelIdx <> 0 Then
                ' With intDOSetNum 7, channel 0 is labeled at 13 and channel 6 at 1. Rows are two
                ' units apart, matching UnitMajor 2.
                axisDOLY.ValueLabels.Add((gTrendSetting.intDOSetNum - i) * 2 - 1, mchkDO(i).Text)
                axisDORY.ValueLabels.Add((gTrendSetting.intDOSetNum - i) * 2 - 1, mchkDO(i).Text)
            End If
        Next i
        ' if no DO is selected, express one tick with top DO name
        If axisDOLY.ValueLabels.Count = 0 Then
            ' With no channel assigned, the axis still gets one label: channel 0's text at the top
            ' row position.
            axisDOLY.ValueLabels.Add(gTrendSetting.intDOSetNum * 2 - 1, mchkDO(0).Text)
            axisDORY.ValueLabels.Add(gTrendSetting.intDOSetNum * 2 - 1, mchkDO(0).Text)
        End If
        ' Redraws ChartDO with its new labels, then mAdjustChart brings ChartAI into line with it.
        ChartDO.Refresh()

        '  Adjust ChartAI Size to ChartDO
        Call mAdjustChart()
    End Sub

    '--------------------------------------------------------------------------------
    '   Name: mGetTrendSendCmd()
    '   Parameter:
    '       strCmd                      The command to be sent to MasterTerm
    '
    ' Create
    ' Histroy: 8-May-04
    '--------------------------------------------------------------------------------
    Private Function mGetTrendSendCmd(ByRef strCmd() As String) As Boolean
        ' Builds the command list for polling only the channels that are both assigned and
        ' checked. Each command is looked up by intSelIdx in the AI or DO table for the current
        ' work type. It returns False with a one-element array when nothing qualifies.
        Dim i As Integer
        Dim intAICount As Integer
        Dim intDOCount As Integer

        ' 23 slots: 0–15 hold AI channels and 16–22 hold the seven DO channels, so the slot index
        ' encodes the channel. An empty string marks a skipped channel.
        ReDim strCmd(15 + 1 + 6)
        intAICount = 0
        If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            For i = 0 To 15
                ' Needs both a nonzero intSelIdx and blnCheck. An unchecked channel gets an empty
                ' command even when it is assigned.
                If gTrendSetting.AISet(i).intSelIdx > 0 And gTrendSetting.AISet(i).blnCheck = True Then
                    strCmd(i) = gstrAICmdTTM200(gTrendSetting.AISet(i).intSelIdx)
                    intAICount = intAICount + 1
                Else
                    strCmd(i) = ""
                End If
            Next
        ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            For i = 0 To 15
                If gTrendSetting.AISet(i).intSelIdx > 0 And gTrendSetting.AISet(i).blnCheck = True Then
                    strCmd(i) = gstrAICmdTTM4SP(gTrendSetting.AISet(i).intSelIdx)
                    intAICount = intAICount + 1
                Else
                    strCmd(i) = ""
                End If
            Next
        End If

        intDOCount = 0
        For i = 0 To 6
            ' The DO table is chosen by work type inside the loop. The channel is counted when it
            ' is selected and checked, whichever table supplied the command.
            If gTrendSetting.DOSet(i).intSelIdx > 0 And gTrendSetting.DOSet(i).blnCheck = True Then
                If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                    strCmd(15 + 1 + i) = gstrDOCmdTTM4SP(gTrendSetting.DOSet(i).intSelIdx)
                ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                    strCmd(15 + 1 + i) = gstrDOCmdTTM200(gTrendSetting.DOSet(i).intSelIdx)
                End If
                intDOCount = intDOCount + 1
            Else
                strCmd(15 + 1 + i) = ""
            End If
        Next

        ' Example: every channel unchecked gives 0 + 0 < 1, so the array shrinks to a single
        ' element and the caller receives False.
        If intAICount + intDOCount < 1 Then
            ReDim strCmd(0)
            Return False
        End If

        Return True
    End Function

    '--------------------------------------------------------------------------------
    '   Name: mGetTrendSendParameter
    '   Parameter:
    '       
    '
    ' Create
    ' Histroy: 2-Nov-12 WJ-0304
    '--------------------------------------------------------------------------------
    Private Function mGetTrendSendParameter(ByRef intAdr() As Integer, ByRef strCmd() As String) As Boolean
        ' Same slot layout and tables as mGetTrendSendCmd, but it also fills a parallel address
        ' array from each channel's intAdr. Unused slots get address 0.
        Dim i As Integer
        Dim intAICount As Integer
        Dim intDOCount As Integer

        ReDim intAdr(15 + 1 + 6)
        ReDim strCmd(15 + 1 + 6)
        intAICount = 0
        If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            For i = 0 To 15
                ' Here only intSelIdx decides, not blnCheck, so every assigned channel gets a
                ' command and address whether or not its box is ticked.
                If gTrendSetting.AISet(i).intSelIdx > 0 Then
                    strCmd(i) = gstrAICmdTTM200(gTrendSetting.AISet(i).intSelIdx)
                    intAdr(i) = gTrendSetting.AISet(i).intAdr
                    intAICount = intAICount + 1
                Else
                    strCmd(i) = ""
                    intAdr(i) = 0
                End If
            Next
        ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            For i = 0 To 15
                If gTrendSetting.AISet(i).intSelIdx > 0 Then
                    strCmd(i) = gstrAICmdTTM4SP(gTrendSetting.AISet(i).intSelIdx)
                    intAdr(i) = gTrendSetting.AISet(i).intAdr
                    intAICount = intAICount + 1
                Else
                    strCmd(i) = ""
                    intAdr(i) = 0
                End If
            Next
        End If

        intDOCount = 0
        For i = 0 To 6
            If gTrendSetting.DOSet(i).intSelIdx > 0 Then
                If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                    strCmd(15 + 1 + i) = gstrDOCmdTTM4SP(gTrendSetting.DOSet(i).intSelIdx)
                ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                    strCmd(15 + 1 + i) = gstrDOCmdTTM200(gTrendSetting.DOSet(i).intSelIdx)
                End If
                ' DO addresses go in the same slot as their command, 16 + i, so intAdr(k) and
                ' strCmd(k) always describe the same channel.
                intAdr(15 + 1 + i) = gTrendSetting.DOSet(i).intAdr
                intDOCount = intDOCount + 1
            Else
                strCmd(15 + 1 + i) = ""
                intAdr(15 + 1 + i) = 0
            End If
        Next

        ' When nothing is assigned, both arrays are cut to one element together, so they keep
        ' matching lengths, and the result is False.
        If intAICount + intDOCount < 1 Then
            ReDim intAdr(0)
            ReDim strCmd(0)
            Return False
        End If

        Return True
    End Function

    '--------------------------------------------------------------------------------
    '   Name: mGetPrintImage
    '   Parameter:
    ' 
    ' Create
    ' Histroy: 06-Dec-04
    '--------------------------------------------------------------------------------
    Private Const SRCCOPY As Integer = &HCC0020
    ''' <summary>
    ''' GDI BitBlt, used by mGetPrintImage with SRCCOPY to copy the window's pixels unchanged into
    ''' the bitmap.
    ''' </summary>
    Private Declare Auto Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, _
                                                     ByVal nXDest As Integer, _
                                                     ByVal nYDest As Integer, _
                                                     ByVal nWidth As Integer, _
                                                     ByVal nHeight As Integer, _
                                                     ByVal hdcSrc As IntPtr, _
                                                     ByVal nXSrc As Integer, _
                                                     ByVal nYSrc As Integer, _
                                                     ByVal dwRop As Integer _
                                                    ) As Boolean

    Private Sub mGetPrintImage()
        ' Captures the whole window, frame and title bar included, into the bitmapImage field. On
        ' any failure bitmapImage is left as Nothing. The form's position is restored afterwards.
        Dim intFormHeight As Integer
        Dim intFormWidth As Integer
        Dim ptOriginPoint As Point

        Dim objImage As Graphics
        Dim objForm As Graphics
        Dim intFormDc, intImageDc As IntPtr

        ptOriginPoint = Me.Location

        ' Moves the form to the screen origin and lets pending messages run, so it is repainted
        ' there before its pixels are read.
        Me.Location = New Point(0, 0)
        System.Windows.Forms.Application.DoEvents()

        Try
            objForm = Me.CreateGraphics
            ' The bitmap is the full outer size of the form. It is created from the form's
            ' Graphics so both share its resolution settings.
            bitmapImage = New Bitmap(Me.Width, Me.Height, objForm)

            objImage = Graphics.FromImage(bitmapImage)

            intFormDc = objForm.GetHdc
            intImageDc = objImage.GetHdc

            ' The border width is half the width difference, and the title height is the height
            ' difference minus one border. Example: Width 808 with client 800 gives 4; Height 600
            ' with client 566 gives 600 - 566 - 4 = 30.
            intFormWidth = (Me.Width - Me.ClientRectangle.Width) / 2
            intFormHeight = Me.Height - Me.ClientRectangle.Height - intFormWidth

            ' The form's Graphics starts at the client area. A source origin of (-border, -title)
            ' therefore reaches back to the outer corner, so the frame is included in the copy.
            BitBlt(intImageDc, 0, 0, Me.Width, Me.Height, _
                   intFormDc, -intFormWidth, -intFormHeight, SRCCOPY)

            ' Each handle is released as soon as the copy is done and then zeroed, so the Finally
            ' block skips it and never releases it twice.
            objForm.ReleaseHdc(intFormDc)
            intFormDc = IntPtr.Zero
            objImage.ReleaseHdc(intImageDc)
            intImageDc = IntPtr.Zero

        Catch exc As Exception
            ' Clearing the field tells callers that no image was captured.
            bitmapImage = Nothing
        Finally
            ' Releases any handle still held when an exception came between GetHdc and the normal
            ' release, then disposes both Graphics objects if they were created.
            If intFormDc <> IntPtr.Zero Then objForm.ReleaseHdc(intFormDc)
            If intImageDc <> IntPtr.Zero Then objImage.ReleaseHdc(intImageDc)
            If objImage IsNot Nothing Then objImage.Dispose()
            If objForm IsNot Nothing Then objForm.Dispose()
        End Try

        ' Runs after the Try, so the form returns to its original position whether or not the
        ' capture succeeded.
        Me.Location = ptOriginPoint
    End Sub

    '--------------------------------------------------------------------------------
    '   Name: SetFormControlEnableParam
    '   Parameter:
    ' 
    ' Create
    ' Histroy: 
    '--------------------------------------------------------------------------------
    Private Sub SetFormControlEnableParam(ByRef blnEnable As Boolean)

        ' Turns the monitor-open menu, the Read button and the End menu on or off together with
        ' one flag.
        mnuMonitorOpen.Enabled = blnEnable
        btnRead.Enabled = blnEnable
        mnuEnd.Enabled = blnEnable

    End Sub

    '--------------------------------------------------------------------------------
    '   Name: SetAIYAxisUnitMajor
    '   Content: set value label with AI Y-asix and set unit major
    '
    '   Parameter
    '       [intYAxisIdx]   0: Left 1:Right
    ' Create
    ' Histroy: 27 Jan 05
    '
    '--------------------------------------------------------------------------------
    Private Sub SetAIYAxisUnitMajor(ByVal intYAxisIdx)
        ' Clamps the chosen ChartAI Y axis to -19999 through 29999, then replaces its labels with
        ' AI_YAXIS_MAJORNUM + 1 evenly spaced values from Min to Max.
        Dim blnAuto As Boolean
        Dim dblValue As Double
        Dim dblUnitMajor As Double
        Dim dblLabelValue As Double
        Dim i As Integer
        Dim axisFocus As C1.Win.C1Chart.Axis

        '   Make an inspection that is designated Axis
        If intYAxisIdx = mTrendMemo.YAXIS.AXISLEFT Then
            ' Any value other than AXISLEFT selects the right axis.
            axisFocus = ChartAI.ChartArea.AxisY
        Else
            axisFocus = ChartAI.ChartArea.AxisY2
        End If

        '   Revise Max value and Min value
        dblLabelValue = axisFocus.Min
        dblValue = axisFocus.Max
        ' Min and Max are clamped separately. The bounds also keep the value times 10000 inside
        ' Integer range for the label conversion below: 29999 * 10000 = 299,990,000.
        If dblLabelValue < -19999 Then dblLabelValue = -19999
        If dblLabelValue > 29999 Then dblLabelValue = 29999
        If dblValue < -19999 Then dblValue = -19999
        If dblValue > 29999 Then dblValue = 29999
        ' The clamped pair is written back, so the labels below follow the clamped range.
        axisFocus.SetMinMax(dblLabelValue, dblValue)

        '   Label setting
        axisFocus.ValueLabels.Clear()
        ' The label step is the range divided by the division count. For example, with Min 0, Max
        ' 1000 and 5 divisions the step is 200, giving labels 0, 200, … 1000, with both ends
        ' included.
        dblUnitMajor = (axisFocus.Max - axisFocus.Min) / AI_YAXIS_MAJORNUM
        For i = 0 To AI_YAXIS_MAJORNUM
            dblLabelValue = axisFocus.Min + (dblUnitMajor * i)
            ' The label text is rounded to four decimals via CInt, which rounds half to even. For
            ' example, 33.333333 becomes 333333 and then 33.3333.
            axisFocus.ValueLabels.Add(dblLabelValue, (CInt(dblLabelValue * 10000) * 0.0001).ToString)
        Next

        ' Redraws ChartAI so the new range and labels appear.
        ChartAI.Refresh()
    End Sub

End Class
