' Stand-in for the third-party chart control C1.Win.C1Chart (a commercial renderer that no
' package registry serves). It has only the members the trend window (005_Trend) uses, holds
' what the code sets, and draws each shown series as plain lines inside its plot area.
Option Strict Off
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Keeps the values that callers set on axes, series and the plot area, and paints them itself in
''' OnPaint. Setting an axis Min or Max raises Changed, which the constructor wires to Invalidate
''' only while Repaint is True, so a caller can set Repaint to False, change many values, then set
''' it to True for a single redraw. Each paint sizes the plot rectangle from the control size, the
''' margins and the number of lines in the X axis text, then draws the AxisY value labels on the
''' left and the AxisY2 labels on the right. Chart group 0 is plotted against AxisY and group 1
''' against AxisY2. Before each shown series is drawn, DrawDataSeries is raised with a pen built
''' from its line style, and that pen is then used for the series, so a handler can change or
''' replace it.
''' </summary>
Public Enum SymbolShapeEnum
    None
End Enum
Public Enum PlotFilterMethodEnum
    None
End Enum
Public Enum LinePatternEnum
    Solid
    Empty
End Enum
Public Enum AxisFlagEnum
    AxisX
    All
End Enum
Public Enum TickLabelsEnum
    NextToAxis
End Enum
Public Enum FormatEnum
    NumericGeneral
    DateGeneral
End Enum
Public Enum AnnotationMethodEnum
    ValueLabels
End Enum
Public Enum TickMarksEnum
    None
End Enum
Public Enum CompassEnum
    South
End Enum
Public Enum SeriesDisplayEnum
    Show
    Hide
End Enum

''' <summary>The X or Y values of one series.</summary>
Public Class ChartDataArray
    Private mdblData() As Double = New Double() {}
    Public Property DataType As Type = GetType(Double)

    Public Sub CopyDataIn(ByVal objData As Array)
        Dim dblData(If(objData Is Nothing, 0, objData.Length) - 1) As Double
        For i As Integer = 0 To dblData.Length - 1
            dblData(i) = CDbl(objData.GetValue(i))
        Next
        mdblData = dblData
    End Sub

    ''' <summary>A copy of the values, or Nothing when there are none.</summary>
    Public Function CopyDataOut() As Double()
        If mdblData.Length = 0 Then Return Nothing
        Return CType(mdblData.Clone(), Double())
    End Function

    Public Sub Clear()
        mdblData = New Double() {}
    End Sub

    Public ReadOnly Property Length As Integer
        Get
            Return mdblData.Length
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal intIdx As Integer) As Double
        Get
            Return mdblData(intIdx)
        End Get
    End Property
End Class

Public Class LineStyle
    Public Property Pattern As LinePatternEnum = LinePatternEnum.Solid
    Public Property Color As Color = Color.Black
    Public Property Thickness As Integer = 1
End Class

Public Class SymbolStyle
    Public Property Shape As SymbolShapeEnum
    Public Property Size As Integer
    Public Property Color As Color
    Public Property OutlineColor As Color
End Class

Public Class ChartDataSeries
    Public ReadOnly Property LineStyle As New LineStyle
    Public ReadOnly Property SymbolStyle As New SymbolStyle
    Public Property PlotFilterMethod As PlotFilterMethodEnum
    Public Property Display As SeriesDisplayEnum = SeriesDisplayEnum.Show
    Public ReadOnly Property X As New ChartDataArray
    Public ReadOnly Property Y As New ChartDataArray
End Class

Public Class ChartData
    Public ReadOnly Property SeriesList As New System.Collections.ObjectModel.Collection(Of ChartDataSeries)
    ''' <summary>Y values equal to Hole break the line.</summary>
    Public Property Hole As Double
End Class

Public Class ChartGroup
    Public ReadOnly Property ChartData As New ChartData
End Class

Public Class ValueLabel
    Public Property NumericValue As Double
    Public Property Text As String

    Public ReadOnly Property Rectangle As Rectangle
        Get
            Return New Rectangle(Point.Empty, TextRenderer.MeasureText(Text, Control.DefaultFont))
        End Get
    End Property
End Class

Public Class ValueLabelsCollection
    Inherits System.Collections.ObjectModel.Collection(Of ValueLabel)

    Public Overloads Sub Add(ByVal dblValue As Double, ByVal strText As String)
        Add(New ValueLabel With {.NumericValue = dblValue, .Text = strText})
    End Sub
End Class

Public Class Axis
    ''' <summary>Raised when Min or Max changes, so the chart draws again as the vendor's does.</summary>
    Friend Event Changed()
    Private mdblMin As Double
    Private mdblMax As Double
    Public Property Min As Double
        Get
            Return mdblMin
        End Get
        Set(ByVal value As Double)
            mdblMin = value
            RaiseEvent Changed()
        End Set
    End Property
    Public Property Max As Double
        Get
            Return mdblMax
        End Get
        Set(ByVal value As Double)
            mdblMax = value
            RaiseEvent Changed()
        End Set
    End Property
    Public Property Origin As Double
    Public Property Text As String = ""
    Public Property ForeColor As Color = Color.Black
    Public Property TickLabels As TickLabelsEnum
    Public Property AnnoFormat As FormatEnum
    Public Property AnnoFormatString As String = ""
    Public Property AnnoMethod As AnnotationMethodEnum
    Public Property TickMajor As TickMarksEnum
    Public Property TickMinor As TickMarksEnum
    Public Property AutoMax As Boolean
    Public Property AutoMin As Boolean
    Public Property AutoMajor As Boolean
    Public Property AutoMinor As Boolean
    Public Property UnitMajor As Double
    Public Property Thickness As Integer
    Public Property Compass As CompassEnum
    Public Property Alignment As StringAlignment
    Public ReadOnly Property ValueLabels As New ValueLabelsCollection

    Public Sub SetMinMax(ByVal dblMin As Double, ByVal dblMax As Double)
        Min = dblMin
        Max = dblMax
    End Sub

    ''' <summary>The label text for a value, as a time for date axes.</summary>
    Friend Function Format(ByVal dblValue As Double) As String
        If AnnoFormat = FormatEnum.DateGeneral Then
            Return Date.FromOADate(dblValue).ToString(AnnoFormatString)
        End If
        Return dblValue.ToString()
    End Function
End Class

Public Class PlotArea
    Public Property Boxed As Boolean
    Public Property BackColor As Color = Color.White
End Class

Public Class Margins
    Public Property Left As Integer
    Public Property Right As Integer
End Class

Public Class Area
    Public ReadOnly Property AxisX As New Axis
    Public ReadOnly Property AxisY As New Axis
    Public ReadOnly Property AxisY2 As New Axis
    Public ReadOnly Property PlotArea As New PlotArea
    Public ReadOnly Property Margins As New Margins
    Public Property Location As Point
    Public Property Size As Size
End Class

Public Class InteractionAction
    Public Property Axis As AxisFlagEnum
    Public Property Modifier As Keys
    Public Property MouseButton As MouseButtons
End Class

Public Class Interaction
    Public Property Enabled As Boolean
    Public ReadOnly Property Actions As New Dictionary(Of String, InteractionAction) From {
        {"Scale", New InteractionAction}, {"Translate", New InteractionAction}}
End Class

Public Class DrawDataSeriesEventArgs
    Inherits EventArgs
    Public Property SeriesIndex As Integer
    Public Property Pen As Pen
End Class

Public Class C1Chart
    Inherits Control
    Implements ISupportInitialize

    Public Event DrawDataSeries(ByVal sender As Object, ByVal e As DrawDataSeriesEventArgs)

    Private mblnRepaint As Boolean = True

    Public ReadOnly Property ChartGroups As ChartGroup() = {New ChartGroup, New ChartGroup}
    Public ReadOnly Property ChartArea As New Area
    Public ReadOnly Property Interaction As New Interaction
    ''' <summary>The vendor's layout data; kept only.</summary>
    Public Property PropBag As String

    Public Sub New()
        DoubleBuffered = True
        BackColor = Color.White
        For Each ax As Axis In {ChartArea.AxisX, ChartArea.AxisY, ChartArea.AxisY2}
            AddHandler ax.Changed, Sub() If mblnRepaint Then Invalidate()
        Next
    End Sub

    ''' <summary>False holds drawing back; True draws again.</summary>
    Public Property Repaint As Boolean
        Get
            Return mblnRepaint
        End Get
        Set(ByVal value As Boolean)
            mblnRepaint = value
            If value Then Invalidate()
        End Set
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Not mblnRepaint Then Return
        Dim g As Graphics = e.Graphics
        Dim intTextLines As Integer = ChartArea.AxisX.Text.Split(CChar(vbLf)).Length
        Dim rcPlot As New Rectangle(50 + ChartArea.Margins.Left, 8,
                                    Width - 100 - ChartArea.Margins.Left - ChartArea.Margins.Right,
                                    Height - 28 - Font.Height * intTextLines)
        If rcPlot.Width < 2 OrElse rcPlot.Height < 2 Then Return

        Using br As New SolidBrush(ChartArea.PlotArea.BackColor)
            g.FillRectangle(br, rcPlot)
        End Using
        If ChartArea.PlotArea.Boxed Then g.DrawRectangle(Pens.Black, rcPlot)

        DrawValueLabels(g, ChartArea.AxisY, rcPlot, rcPlot.Left - 4, StringAlignment.Far)
        DrawValueLabels(g, ChartArea.AxisY2, rcPlot, rcPlot.Right + 4, StringAlignment.Near)
        Dim axX As Axis = ChartArea.AxisX
        Using br As New SolidBrush(axX.ForeColor)
            g.DrawString(axX.Format(axX.Min), Font, br, rcPlot.Left, rcPlot.Bottom + 2)
            Dim strMax As String = axX.Format(axX.Max)
            g.DrawString(strMax, Font, br, rcPlot.Right - g.MeasureString(strMax, Font).Width, rcPlot.Bottom + 2)
            g.DrawString(axX.Text, Font, br, rcPlot.Left, rcPlot.Bottom + 4 + Font.Height)
        End Using

        g.SetClip(rcPlot)
        For intGroup As Integer = 0 To ChartGroups.Length - 1
            Dim axY As Axis = If(intGroup = 0, ChartArea.AxisY, ChartArea.AxisY2)
            Dim objData As ChartData = ChartGroups(intGroup).ChartData
            For intSeries As Integer = 0 To objData.SeriesList.Count - 1
                Dim si As ChartDataSeries = objData.SeriesList(intSeries)
                If si.Display = SeriesDisplayEnum.Hide OrElse si.LineStyle.Pattern = LinePatternEnum.Empty Then Continue For
                Dim args As New DrawDataSeriesEventArgs With {.SeriesIndex = intSeries,
                    .Pen = New Pen(si.LineStyle.Color, si.LineStyle.Thickness)}
                RaiseEvent DrawDataSeries(Me, args)
                Dim ptPrev As PointF? = Nothing
                For i As Integer = 0 To Math.Min(si.X.Length, si.Y.Length) - 1
                    If si.Y(i) = objData.Hole Then
                        ptPrev = Nothing
                        Continue For
                    End If
                    Dim pt As New PointF(ToPixel(si.X(i), axX.Min, axX.Max, rcPlot.Left, rcPlot.Right),
                                         ToPixel(si.Y(i), axY.Min, axY.Max, rcPlot.Bottom, rcPlot.Top))
                    If ptPrev.HasValue Then g.DrawLine(args.Pen, ptPrev.Value, pt)
                    ptPrev = pt
                Next
            Next
        Next
        g.ResetClip()
    End Sub

    Private Sub DrawValueLabels(ByVal g As Graphics, ByVal ax As Axis, ByVal rcPlot As Rectangle,
                                ByVal intX As Integer, ByVal align As StringAlignment)
        Using br As New SolidBrush(ax.ForeColor), sf As New StringFormat With {.Alignment = align, .LineAlignment = StringAlignment.Center}
            For Each lbl As ValueLabel In ax.ValueLabels
                If lbl.NumericValue < Math.Min(ax.Min, ax.Max) OrElse lbl.NumericValue > Math.Max(ax.Min, ax.Max) Then Continue For
                g.DrawString(lbl.Text, Font, br, intX, ToPixel(lbl.NumericValue, ax.Min, ax.Max, rcPlot.Bottom, rcPlot.Top), sf)
            Next
        End Using
    End Sub

    Private Shared Function ToPixel(ByVal dblValue As Double, ByVal dblMin As Double, ByVal dblMax As Double,
                                    ByVal sngFrom As Single, ByVal sngTo As Single) As Single
        If dblMax = dblMin Then Return sngFrom
        Return CSng(Math.Max(-100000, Math.Min(100000, sngFrom + (dblValue - dblMin) / (dblMax - dblMin) * (sngTo - sngFrom))))
    End Function
End Class
