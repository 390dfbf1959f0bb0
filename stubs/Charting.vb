' Plain stand-in for System.Windows.Forms.DataVisualization.Charting (Mono's assembly throws
' NotImplementedException for most of it). Only the members Tuner Express uses are here.
' The chart keeps what the code puts in and gives it back. It paints its areas, axes, series,
' strip lines and cursors plainly (no 3D, gradients or label layout), and raises the view,
' selection and tool tip events from the mouse the way the program expects.

Option Strict Off

Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Linq
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

#Region "Enumerations"

    Public Enum AntiAliasingStyles
        None = 0
        All = 3
    End Enum

    <Flags>
    Public Enum AreaAlignmentOrientations
        None = 0
        Vertical = 1
        Horizontal = 2
        All = 3
    End Enum

    Public Enum ChartDashStyle
        Dash
        DashDot
        Dot
        Solid
    End Enum

    Public Enum ChartElementType
        [Nothing]
        DataPoint
    End Enum

    Public Enum ChartValueType
        Auto
        [Double]
        DateTime
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
        Diamond
    End Enum

    <Flags>
    Public Enum ScrollBarButtonStyles
        None = 0
        ResetZoom = 1
        SmallScroll = 2
        All = 3
    End Enum

    Public Enum ScrollBarButtonType
        ThumbTracker
        SmallDecrement
        SmallIncrement
        LargeDecrement
        LargeIncrement
        ZoomReset
    End Enum

    Public Enum SeriesChartType
        Point
        FastPoint
        Line
        Spline
        FastLine
        Column
        Area
        Range
        RangeColumn
        Radar
        ErrorBar
    End Enum

    ''' <summary>All the names, as the settings store them; no gradients are painted.</summary>
    Public Enum GradientStyle
        None
        LeftRight
        TopBottom
        Center
        DiagonalLeft
        DiagonalRight
        HorizontalCenter
        VerticalCenter
    End Enum

    ''' <summary>All the names, as the settings store them; the stand-in has one palette.</summary>
    Public Enum ChartColorPalette
        None
        Bright
        Grayscale
        Excel
        Light
        Pastel
        EarthTones
        SemiTransparent
        Berry
        Chocolate
        Fire
        SeaGreen
        BrightPastel
    End Enum

#End Region

#Region "Event arguments and hit testing"

    ''' <summary>
    ''' In this stub the class carries no data, unlike the library's ViewEventArgs, which reports
    ''' the axis, the chart area and the new view position and size.
    ''' </summary>
    Public Class ViewEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' In this stub the class is empty, whereas the library's CursorEventArgs carries the axis, the
    ''' chart area, and the new position or the new selection start and end.
    ''' </summary>
    Public Class CursorEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' In this stub only Text is held, while the library's ToolTipEventArgs also gives the mouse X
    ''' and Y and a HitTestResult.
    ''' </summary>
    Public Class ToolTipEventArgs
        Inherits EventArgs

        Friend Sub New(text As String)
            Me.Text = text
        End Sub

        ''' <summary>The text to show; handlers replace it.</summary>
        Public Property Text As String
    End Class

    Public Class ScrollBarEventArgs
        Inherits EventArgs

        Friend Sub New(buttonType As ScrollBarButtonType)
            Me.ButtonType = buttonType
        End Sub

        Public ReadOnly Property ButtonType As ScrollBarButtonType
    End Class

    ''' <summary>What Chart.HitTest found under a pixel.</summary>
    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property [Object] As Object
        Public Property PointIndex As Integer = -1
        Public Property Series As Series
    End Class

#End Region

#Region "Elements and collections"

    ''' <summary>Base of the chart objects that carry a Tag.</summary>
    Public MustInherit Class ChartElement
        Public Property Tag As Object
    End Class

    ''' <summary>A list of chart elements; changing it repaints the owning chart.</summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly _owner As Func(Of Chart)

        Friend Sub New(owner As Func(Of Chart))
            _owner = owner
        End Sub

        Friend ReadOnly Property Chart As Chart
            Get
                Return _owner?.Invoke()
            End Get
        End Property

        ''' <summary>Holds back repaints until the matching ResumeUpdates.</summary>
        Public Sub SuspendUpdates()
            Chart?.SuspendRepaint()
        End Sub

        Public Sub ResumeUpdates()
            Chart?.ResumeRepaint()
        End Sub

        Public Sub Invalidate()
            Chart?.RequestRepaint()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, element As T)
            If element Is Nothing Then Throw New ArgumentNullException(NameOf(element))
            MyBase.InsertItem(index, element)
            Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Invalidate()
        End Sub
    End Class

    ''' <summary>A chart element list also looked up by name. Names are unique, an unnamed
    ''' element gets the next free prefix + number, and looking up a missing name throws.</summary>
    Public Class ChartNamedElementCollection(Of T)
        Inherits ChartElementCollection(Of T)

        Private ReadOnly _prefix As String
        Private ReadOnly _getName As Func(Of T, String)
        Private ReadOnly _setName As Action(Of T, String)

        Friend Sub New(chart As Chart, prefix As String, getName As Func(Of T, String), setName As Action(Of T, String))
            MyBase.New(Function() chart)
            _prefix = prefix
            _getName = getName
            _setName = setName
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Dim index = IndexOf(name)
                If index < 0 Then Throw New ArgumentException(String.Format("There is no chart element named '{0}' in the {1}.", name, [GetType]().Name))
                Return Items(index)
            End Get
        End Property

        ''' <summary>Index of the element with this name, or -1.</summary>
        Public Overloads Function IndexOf(name As String) As Integer
            For i = 0 To Items.Count - 1
                If String.Equals(_getName(Items(i)), name, StringComparison.Ordinal) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub InsertItem(index As Integer, element As T)
            Dim name = _getName(element)
            If IndexOf(name) >= 0 Then Throw New ArgumentException(String.Format("A chart element named '{0}' is already in the {1}.", name, [GetType]().Name))
            Dim number = 1
            While String.IsNullOrEmpty(name) OrElse IndexOf(name) >= 0
                name = _prefix & number
                number += 1
            End While
            _setName(element, name)
            MyBase.InsertItem(index, element)
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, "ChartArea", Function(area) area.Name, Sub(area, name) area.Name = name)
        End Sub

        Public Overloads Function Add(name As String) As ChartArea
            Dim area As New ChartArea With {.Name = name}
            Add(area)
            Return area
        End Function

        Protected Overrides Sub InsertItem(index As Integer, element As ChartArea)
            element.Chart = Chart
            MyBase.InsertItem(index, element)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, "Series", Function(series) series.Name, Sub(series, name) series.Name = name)
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim series As New Series(name)
            Add(series)
            Return series
        End Function

        ''' <summary>A series without an area goes to the first one, as on the real chart.</summary>
        Protected Overrides Sub InsertItem(index As Integer, element As Series)
            element.Chart = Chart
            If String.IsNullOrEmpty(element.ChartArea) AndAlso Chart.ChartAreas.Count > 0 Then element.ChartArea = Chart.ChartAreas(0).Name
            MyBase.InsertItem(index, element)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, "Legend", Function(legend) legend.Name, Sub(legend, name) legend.Name = name)
        End Sub
    End Class

    Public Class LegendItemsCollection
        Inherits ChartElementCollection(Of LegendItem)

        Friend Sub New()
            MyBase.New(Nothing)
        End Sub
    End Class

    Public Class LegendCellCollection
        Inherits ChartElementCollection(Of LegendCell)

        Friend Sub New()
            MyBase.New(Nothing)
        End Sub
    End Class

    Public Class CustomLabelsCollection
        Inherits ChartElementCollection(Of CustomLabel)

        Friend Sub New()
            MyBase.New(Nothing)
        End Sub
    End Class

    Public Class StripLinesCollection
        Inherits ChartElementCollection(Of StripLine)

        Friend Sub New()
            MyBase.New(Nothing)
        End Sub
    End Class

    ''' <summary>The points of one series. DateTime values are stored as OLE Automation dates.</summary>
    Public Class DataPointCollection
        Inherits ChartElementCollection(Of DataPoint)

        Friend Sub New(owner As Series)
            MyBase.New(Function() owner.Chart)
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, point As DataPoint)
            MyBase.InsertItem(index, point)
            point.Points = Me
        End Sub

        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function

        Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
            Add(New DataPoint With {.XValue = ToDouble(xValue), .YValues = ToDoubles(yValue)})
            Return Count - 1
        End Function

        ''' <summary>Adds a point without X; such a series is plotted at 1, 2, 3 and so on.</summary>
        Public Function AddY(yValue As Double) As Integer
            Add(New DataPoint With {.YValues = {yValue}, .Indexed = True})
            Return Count - 1
        End Function

        Friend Shared Function ToDouble(value As Object) As Double
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return 0
            If TypeOf value Is DateTime Then Return DirectCast(value, DateTime).ToOADate()
            Return CDbl(value)
        End Function

        Friend Shared Function ToDoubles(values As Object()) As Double()
            If values Is Nothing OrElse values.Length = 0 Then Return {0.0}
            Return Array.ConvertAll(values, AddressOf ToDouble)
        End Function
    End Class

#End Region

#Region "Series and points"

    ''' <summary>Appearance shared by series and points. On a point the defaults mean "as the
    ''' series" (Empty colours, size 0, style None, no tool tip). Item(name) is the custom
    ''' property bag, e.g. "PointWidth" for columns.</summary>
    Public Class DataPointCustomProperties
        Inherits ChartElement

        Private _custom As Dictionary(Of String, String)

        Default Public Property Item(name As String) As String
            Get
                Dim value As String = Nothing
                Return If(_custom IsNot Nothing AndAlso _custom.TryGetValue(name, value), value, "")
            End Get
            Set(value As String)
                If _custom Is Nothing Then _custom = New Dictionary(Of String, String)
                _custom(name) = value
            End Set
        End Property

        Public Property BorderColor As Color
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property BorderWidth As Integer
        Public Property Color As Color
        Public Property IsValueShownAsLabel As Boolean
        Public Property LabelForeColor As Color
        Public Property MarkerBorderColor As Color
        Public Property MarkerColor As Color
        Public Property MarkerSize As Integer
        Public Property MarkerStyle As MarkerStyle
        Public Property ToolTip As String = ""
    End Class

    Public Class DataPoint
        Inherits DataPointCustomProperties

        ''' <summary>Added with AddY: plotted at its index rather than at XValue.</summary>
        Friend Indexed As Boolean

        ''' <summary>The collection it was added to, whose chart a change of IsEmpty repaints.</summary>
        Friend Points As DataPointCollection
        Private _isEmpty As Boolean

        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        Public Property IsEmpty As Boolean
            Get
                Return _isEmpty
            End Get
            Set(value As Boolean)
                If value = _isEmpty Then Return
                _isEmpty = value
                Points?.Invalidate()
            End Set
        End Property

        ''' <summary>"X", "Y" (the first Y), or "Y1", "Y2" ... for the Y values in turn.</summary>
        Public Function GetValueByName(valueName As String) As Double
            Dim key = valueName.Trim().ToUpperInvariant()
            If key = "X" Then Return XValue
            If key = "Y" Then Return YValues(0)
            If key.StartsWith("Y") Then Return YValues(CInt(key.Substring(1)) - 1)
            Throw New ArgumentException("Unknown data point value name '" & valueName & "'.", NameOf(valueName))
        End Function

        Public Sub SetValueY(ParamArray yValue As Object())
            YValues = DataPointCollection.ToDoubles(yValue)
        End Sub
    End Class

    Public Class Series
        Inherits DataPointCustomProperties

        Friend Chart As Chart

        Public Sub New()
            Points = New DataPointCollection(Me)
            BorderWidth = 1
            MarkerSize = 5
            LabelForeColor = Drawing.Color.Black
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property Name As String = ""
        ''' <summary>Name of the chart area it is drawn in; set to the first area when added.</summary>
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Enabled As Boolean = True
        Public Property Legend As String = ""
        Public Property XValueType As ChartValueType = ChartValueType.Auto
        Public ReadOnly Property Points As DataPointCollection

        ''' <summary>The X a point is plotted at: its index + 1 for AddY series, else XValue.</summary>
        Friend Function PlotX(index As Integer) As Double
            Return If(Points(0).Indexed, index + 1, Points(index).XValue)
        End Function
    End Class

#End Region

#Region "Areas, axes and cursors"

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
        Public Property Inclination As Integer = 30
        Public Property IsRightAngleAxes As Boolean = True
        Public Property Perspective As Integer
        Public Property Rotation As Integer = 30
        Public Property WallWidth As Integer = 7
    End Class

    Public Class ChartArea
        Friend Chart As Chart

        Public Sub New()
            AxisX = New Axis(Me, True)
            AxisY = New Axis(Me, False)
            CursorX = New Cursor(AxisX)
            CursorY = New Cursor(AxisY)
        End Sub

        Public Property Name As String = ""
        Public Property AlignmentOrientation As AreaAlignmentOrientations = AreaAlignmentOrientations.Vertical
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle()
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        Public ReadOnly Property CursorX As Cursor
        Public ReadOnly Property CursorY As Cursor
        Public Property BackColor As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackSecondaryColor As Color
        Public Property Visible As Boolean = True

        ''' <summary>Axis ranges are worked out from the data when needed, so this only repaints.</summary>
        Public Sub RecalculateAxesScale()
            Chart?.RequestRepaint()
        End Sub
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Font As Font = Chart.PlainFont
        Public Property ForeColor As Color = Color.Black
        ''' <summary>A .NET format string; empty gives plain numbers (times on DateTime axes).</summary>
        Public Property Format As String = ""
        Public Property IsEndLabelVisible As Boolean = True
    End Class

    Public Class Grid
        Public Sub New()
            Me.New(True)
        End Sub

        Friend Sub New(enabled As Boolean)
            Me.Enabled = enabled
        End Sub

        Public Property Enabled As Boolean
        ''' <summary>NaN or 0 uses the axis interval.</summary>
        Public Property Interval As Double = Double.NaN
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class TickMark
        Inherits Grid

        Public Sub New()
            MyBase.New(True)
        End Sub

        Friend Sub New(enabled As Boolean)
            MyBase.New(enabled)
        End Sub

        Public Property Size As Single = 1.0!
    End Class

    ''' <summary>Settings only: no scroll bars are drawn.</summary>
    Public Class AxisScrollBar
        Public Property BackColor As Color
        Public Property ButtonColor As Color
        Public Property ButtonStyle As ScrollBarButtonStyles = ScrollBarButtonStyles.All
        Public Property IsPositionedInside As Boolean = True
        Public Property LineColor As Color
        Public Property Size As Double = 14
    End Class

    ''' <summary>The visible part of an axis: Position is its start and Size its width. Not
    ''' zoomed while Size is NaN (the default). Zoom, ZoomReset and Scroll raise AxisViewChanged.</summary>
    Public Class AxisScaleView
        Private ReadOnly _axis As Axis

        Friend Sub New(axis As Axis)
            _axis = axis
        End Sub

        Public Property Position As Double = Double.NaN
        Public Property Size As Double = Double.NaN
        Public Property SmallScrollMinSize As Double = 1
        Public Property SmallScrollSize As Double = Double.NaN
        Public Property Zoomable As Boolean = True

        Public ReadOnly Property IsZoomed As Boolean
            Get
                Return Size > 0
            End Get
        End Property

        Public ReadOnly Property ViewMinimum As Double
            Get
                Return _axis.ViewRange().Low
            End Get
        End Property

        Public ReadOnly Property ViewMaximum As Double
            Get
                Return _axis.ViewRange().High
            End Get
        End Property

        Public Sub Zoom(viewStart As Double, viewEnd As Double)
            Position = Math.Min(viewStart, viewEnd)
            Size = Math.Abs(viewEnd - viewStart)
            _axis.Area.Chart?.OnViewChanged()
        End Sub

        Public Sub ZoomReset()
            Position = Double.NaN
            Size = Double.NaN
            _axis.Area.Chart?.OnViewChanged()
        End Sub

        ''' <summary>Moves the view start, kept inside the axis range while zoomed.</summary>
        Public Sub Scroll(newPosition As Double)
            Dim range = _axis.FullRange()
            If IsZoomed AndAlso range.High - Size >= range.Low Then newPosition = Math.Max(range.Low, Math.Min(newPosition, range.High - Size))
            Position = newPosition
            _axis.Area.Chart?.OnViewChanged()
        End Sub
    End Class

    Public Class Axis
        Friend ReadOnly Area As ChartArea
        Friend ReadOnly IsX As Boolean
        Private _minimum As Double = Double.NaN
        Private _maximum As Double = Double.NaN

        Friend Sub New(area As ChartArea, isX As Boolean)
            Me.Area = area
            Me.IsX = isX
            ScaleView = New AxisScaleView(Me)
        End Sub

        Public ReadOnly Property CustomLabels As New CustomLabelsCollection()
        Public ReadOnly Property StripLines As New StripLinesCollection()
        Public ReadOnly Property ScaleView As AxisScaleView
        Public ReadOnly Property ScrollBar As New AxisScrollBar()
        ''' <summary>Spacing of the grid lines; 0 picks one from the range.</summary>
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IsLabelAutoFit As Boolean = True
        Public Property IsStartedFromZero As Boolean = True
        Public Property LabelStyle As New LabelStyle()
        Public Property LineColor As Color = Color.Black
        Public Property MajorGrid As New Grid(True)
        Public Property MajorTickMark As New TickMark(True)
        Public Property MinorGrid As New Grid(False)
        Public Property MinorTickMark As New TickMark(False)
        Public Property Title As String = ""
        Public Property TitleFont As Font = Chart.PlainFont
        Public Property TitleForeColor As Color = Color.Black

        ''' <summary>Low end of the axis. NaN makes it automatic again; an automatic one reads
        ''' as the value worked out from the data.</summary>
        Public Property Minimum As Double
            Get
                Return FullRange().Low
            End Get
            Set(value As Double)
                _minimum = value
                Area.Chart?.RequestRepaint()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return FullRange().High
            End Get
            Set(value As Double)
                _maximum = value
                Area.Chart?.RequestRepaint()
            End Set
        End Property

        ''' <summary>Axis value at a pixel of the chart, from the area's plot rectangle and the
        ''' visible range of the axis.</summary>
        Public Function PixelPositionToValue(position As Double) As Double
            If Area.Chart Is Nothing Then Return Double.NaN
            Dim plot = Area.Chart.PlotRectangle(Area)
            Dim view = ViewRange()
            If IsX Then Return view.Low + (position - plot.Left) * (view.High - view.Low) / plot.Width
            Return view.Low + (plot.Bottom - position) * (view.High - view.Low) / plot.Height
        End Function

        Friend Function ValueToPixel(value As Double, plot As Rectangle, range As (Low As Double, High As Double)) As Single
            Dim fraction = (value - range.Low) / (range.High - range.Low)
            Dim pixel = If(IsX, plot.Left + fraction * plot.Width, plot.Bottom - fraction * plot.Height)
            Return CSng(Math.Max(-100000.0, Math.Min(100000.0, pixel)))
        End Function

        ''' <summary>The whole range: the set ends, else the data's (rounded out, and from zero
        ''' if IsStartedFromZero, for Y).</summary>
        Friend Function FullRange() As (Low As Double, High As Double)
            Dim low = Double.PositiveInfinity, high = Double.NegativeInfinity
            If Double.IsNaN(_minimum) OrElse Double.IsNaN(_maximum) Then ScanData(low, high)
            If low > high Then
                low = 0
                high = 1
            ElseIf high - low < 1.0E-300 Then
                low -= 1
                high += 1
            End If
            If Not IsX Then
                If IsStartedFromZero Then
                    low = Math.Min(0, low)
                    high = Math.Max(0, high)
                End If
                Dim unit = Chart.NiceStep(high - low)
                low = Math.Floor(low / unit) * unit
                high = Math.Ceiling(high / unit) * unit
            End If
            If Not Double.IsNaN(_minimum) Then low = _minimum
            If Not Double.IsNaN(_maximum) Then high = _maximum
            Return (low, If(high > low, high, low + 1))
        End Function

        ''' <summary>The visible range: the zoomed view, else the whole range.</summary>
        Friend Function ViewRange() As (Low As Double, High As Double)
            Dim range = FullRange()
            If Not ScaleView.IsZoomed Then Return range
            Dim low = If(Double.IsNaN(ScaleView.Position), range.Low, ScaleView.Position)
            Return (low, low + ScaleView.Size)
        End Function

        Private Sub ScanData(ByRef low As Double, ByRef high As Double)
            If Area.Chart Is Nothing Then Return
            For Each series In Area.Chart.SeriesIn(Area)
                Dim points = series.Points
                For i = 0 To points.Count - 1
                    If points(i).IsEmpty Then Continue For
                    If IsX Then
                        low = Math.Min(low, series.PlotX(i))
                        high = Math.Max(high, series.PlotX(i))
                        Continue For
                    End If
                    For Each value In points(i).YValues
                        If value < low Then low = value
                        If value > high Then high = value
                    Next
                Next
            Next
        End Sub
    End Class

    ''' <summary>An area's cursor along one axis: a position line and a selected range.</summary>
    Public Class Cursor
        Friend ReadOnly Axis As Axis

        Friend Sub New(axis As Axis)
            Me.Axis = axis
        End Sub

        Public Property AutoScroll As Boolean = True
        ''' <summary>Positions snap to multiples of this; 0 turns snapping off.</summary>
        Public Property Interval As Double = 1
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property Position As Double = Double.NaN
        Public Property SelectionColor As Color = Color.LightGray
        Public Property SelectionStart As Double = Double.NaN
        Public Property SelectionEnd As Double = Double.NaN

        Public Sub SetCursorPosition(newPosition As Double)
            Position = If(Interval > 0, Math.Round(newPosition / Interval) * Interval, newPosition)
            Axis.Area.Chart?.RequestRepaint()
        End Sub

        ''' <summary>Puts the cursor at a pixel; roundToBoundary keeps it inside the view.</summary>
        Public Sub SetCursorPixelPosition(point As PointF, roundToBoundary As Boolean)
            SetCursorPosition(ValueAt(point, roundToBoundary))
        End Sub

        ''' <summary>Value of the axis at a pixel, snapped to the interval.</summary>
        Friend Function ValueAt(point As PointF, keepInView As Boolean) As Double
            Dim value = Axis.PixelPositionToValue(If(Axis.IsX, point.X, point.Y))
            If keepInView AndAlso Not Double.IsNaN(value) Then value = Math.Max(Axis.ViewRange().Low, Math.Min(Axis.ViewRange().High, value))
            Return If(Interval > 0, Math.Round(value / Interval) * Interval, value)
        End Function
    End Class

    ''' <summary>A single line across the plot at IntervalOffset.</summary>
    Public Class StripLine
        Public Property BorderColor As Color
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property BorderWidth As Integer = 1
        Public Property IntervalOffset As Double
    End Class

    ''' <summary>Kept only; not painted.</summary>
    Public Class CustomLabel
        Public Property RowIndex As Integer
        Public Property Text As String = ""
        Public Property ToPosition As Double
    End Class

#End Region

#Region "Legends"

    ''' <summary>Kept only; legends are not painted.</summary>
    Public Class Legend
        Public Property Name As String = ""
        Public Property BackColor As Color
        Public ReadOnly Property CustomItems As New LegendItemsCollection()
        Public Property DockedToChartArea As String = "NotSet"
        Public Property Docking As Docking = Charting.Docking.Right
        Public Property Enabled As Boolean = True
        Public Property Font As Font = Chart.PlainFont
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class LegendItem
        Public ReadOnly Property Cells As New LegendCellCollection()
    End Class

    Public Class LegendCell
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Name As String = ""
        Public Property Text As String = ""
    End Class

#End Region

    ''' <summary>The chart control. Visible areas are stacked top to bottom, each with a plot
    ''' rectangle inside margins for the axis numbers and titles.</summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Friend Shared ReadOnly PlainFont As New Font(FontFamily.GenericSansSerif, 8.0!)

        ''' <summary>
        ''' The Palette property is never read. A series without a colour takes one of these by its
        ''' index in Series, whatever palette is set, unlike the library, whose default colours
        ''' follow Palette.
        ''' </summary>
        Private Shared ReadOnly PaletteColors As Color() = {
            Color.SteelBlue, Color.DarkOrange, Color.ForestGreen, Color.Crimson, Color.MediumPurple, Color.Goldenrod,
            Color.Teal, Color.Sienna, Color.HotPink, Color.OliveDrab, Color.SlateGray, Color.DodgerBlue}

        Private _suspendCount As Integer
        Private _initializing As Boolean
        Private _raisingView As Boolean
        Private ReadOnly _toolTip As New ToolTip()
        Private _toolTipText As String = ""
        Private _selectionArea As ChartArea
        Private _selectionFrom As Point

        Public Event AxisViewChanged As EventHandler(Of ViewEventArgs)
        Public Event SelectionRangeChanged As EventHandler(Of CursorEventArgs)
        Public Event GetToolTipText As EventHandler(Of ToolTipEventArgs)
        ''' <summary>No scroll bars are drawn, so this is never raised.</summary>
        Public Event AxisScrollBarClicked As EventHandler(Of ScrollBarEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            Legends = New LegendCollection(Me)
            BackColor = Color.White
            Size = New Size(300, 300)
        End Sub

        Public Property AntiAliasing As AntiAliasingStyles = AntiAliasingStyles.All
        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Legends As LegendCollection
        Public Property Palette As ChartColorPalette = ChartColorPalette.BrightPastel
        Public ReadOnly Property Series As SeriesCollection

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            RequestRepaint()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _toolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Friend Sub SuspendRepaint()
            _suspendCount += 1
        End Sub

        Friend Sub ResumeRepaint()
            _suspendCount = Math.Max(0, _suspendCount - 1)
            RequestRepaint()
        End Sub

        ''' <summary>Invalidates unless updates are suspended (the program changes charts on the
        ''' UI thread).</summary>
        Friend Sub RequestRepaint()
            If _suspendCount = 0 AndAlso Not _initializing AndAlso IsHandleCreated AndAlso Not InvokeRequired Then Invalidate()
        End Sub

        ''' <summary>A scale view zoomed or scrolled: repaint and raise AxisViewChanged.</summary>
        Friend Sub OnViewChanged()
            RequestRepaint()
            If _raisingView Then Return
            _raisingView = True
            Try
                RaiseEvent AxisViewChanged(Me, New ViewEventArgs())
            Finally
                _raisingView = False
            End Try
        End Sub

        ''' <summary>The enabled series drawn in an area (a missing area name draws nowhere).</summary>
        Friend Function SeriesIn(area As ChartArea) As List(Of Charting.Series)
            Dim result As New List(Of Charting.Series)
            For i = 0 To Series.Count - 1
                Dim candidate = Series(i)
                If Not candidate.Enabled Then Continue For
                Dim index = If(String.IsNullOrEmpty(candidate.ChartArea), 0, ChartAreas.IndexOf(candidate.ChartArea))
                If index >= 0 AndAlso index < ChartAreas.Count AndAlso ChartAreas(index) Is area Then result.Add(candidate)
            Next
            Return result
        End Function

        Private Function VisibleAreas() As List(Of ChartArea)
            Return ChartAreas.Where(Function(area) area.Visible).ToList()
        End Function

        ''' <summary>Plot rectangle of an area. Visible areas share the height equally; a hidden
        ''' area is measured as if it were the first.</summary>
        Friend Function PlotRectangle(area As ChartArea) As Rectangle
            Dim areas = VisibleAreas()
            Dim slot = Math.Max(0, areas.IndexOf(area))
            Dim height = Math.Max(1, ClientSize.Height \ Math.Max(1, areas.Count))
            Dim left = If(area.AxisY.LabelStyle.Enabled, 52, 10) + If(String.IsNullOrEmpty(area.AxisY.Title), 0, 16)
            Dim bottom = If(area.AxisX.LabelStyle.Enabled, 20, 6) + If(String.IsNullOrEmpty(area.AxisX.Title), 0, 16)
            Return New Rectangle(left, slot * height + 8, Math.Max(10, ClientSize.Width - left - 14), Math.Max(10, height - 8 - bottom))
        End Function

        Private Function AreaAt(location As Point) As ChartArea
            Return VisibleAreas().FirstOrDefault(Function(area) PlotRectangle(area).Contains(location))
        End Function

        ''' <summary>A round step (1, 2 or 5 times a power of ten) giving about five intervals.</summary>
        Friend Shared Function NiceStep(span As Double) As Double
            If Not span > 0 OrElse Double.IsInfinity(span) Then Return 1
            Dim magnitude = Math.Pow(10, Math.Floor(Math.Log10(span / 5)))
            Dim ratio = span / 5 / magnitude
            Return magnitude * If(ratio < 1.5, 1, If(ratio < 3, 2, If(ratio < 7, 5, 10)))
        End Function

        ''' <summary>The data point nearest to a pixel, within a few pixels, in the area under it.</summary>
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            ' Only DataPoint or Nothing is ever reported here, unlike the library's HitTest, which
            ' also reports plotting areas, axes, legends and other chart elements under the pixel.
            Dim result As New HitTestResult()
            Dim area = AreaAt(New Point(x, y))
            If area Is Nothing Then Return result
            Dim view As New PlotView(Me, area)
            Dim best = Double.MaxValue
            For Each candidate In SeriesIn(area)
                Dim tolerance = Math.Max(6, candidate.MarkerSize \ 2 + 2)
                For i = 0 To candidate.Points.Count - 1
                    Dim point = candidate.Points(i)
                    Dim dx = view.ToX(candidate.PlotX(i)) - x
                    If point.IsEmpty OrElse Math.Abs(dx) > tolerance Then Continue For
                    For Each value In point.YValues
                        Dim dy = view.ToY(value) - y
                        Dim distance = dx * dx + dy * dy
                        If distance > tolerance * tolerance OrElse distance >= best Then Continue For
                        best = distance
                        result.ChartElementType = ChartElementType.DataPoint
                        result.Series = candidate
                        result.PointIndex = i
                        result.Object = point
                    Next
                Next
            Next
            Return result
        End Function

        ''' <summary>The area's cursors that take part in a mouse selection.</summary>
        Private Shared Function SelectingCursors(area As ChartArea) As List(Of Charting.Cursor)
            Return {area.CursorX, area.CursorY}.Where(Function(c) c.IsUserSelectionEnabled).ToList()
        End Function

        ''' <summary>Left button in a plot: user cursors jump to the mouse, and a selection starts
        ''' where the cursor allows one.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim area = AreaAt(e.Location)
            If e.Button <> MouseButtons.Left OrElse area Is Nothing Then Return
            For Each areaCursor In {area.CursorX, area.CursorY}
                If Not (areaCursor.IsUserEnabled OrElse areaCursor.IsUserSelectionEnabled) Then Continue For
                areaCursor.Position = areaCursor.ValueAt(e.Location, True)
                If Not areaCursor.IsUserSelectionEnabled Then Continue For
                areaCursor.SelectionStart = areaCursor.Position
                areaCursor.SelectionEnd = areaCursor.Position
                _selectionArea = area
                _selectionFrom = e.Location
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _selectionArea Is Nothing OrElse e.Button <> MouseButtons.Left Then
                UpdateToolTip(e.Location)
                Return
            End If
            For Each areaCursor In SelectingCursors(_selectionArea)
                areaCursor.SelectionEnd = areaCursor.ValueAt(e.Location, True)
                areaCursor.Position = areaCursor.SelectionEnd
            Next
            Invalidate()
        End Sub

        ''' <summary>Ends a selection dragged over two pixels or more: the ranges are set, axes
        ''' whose view is zoomable zoom to them (AxisViewChanged), then SelectionRangeChanged is
        ''' raised for each selecting cursor.</summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            Dim area = _selectionArea
            _selectionArea = Nothing
            Dim dragged = Math.Abs(e.X - _selectionFrom.X) >= 2 OrElse Math.Abs(e.Y - _selectionFrom.Y) >= 2
            If e.Button = MouseButtons.Left AndAlso area IsNot Nothing AndAlso dragged Then
                Dim selecting = SelectingCursors(area)
                Dim zoomed = False
                For Each areaCursor In selecting
                    areaCursor.SelectionEnd = areaCursor.ValueAt(e.Location, True)
                    Dim low = Math.Min(areaCursor.SelectionStart, areaCursor.SelectionEnd)
                    Dim high = Math.Max(areaCursor.SelectionStart, areaCursor.SelectionEnd)
                    If Not (areaCursor.Axis.ScaleView.Zoomable AndAlso high > low) Then Continue For
                    areaCursor.Axis.ScaleView.Position = low
                    areaCursor.Axis.ScaleView.Size = high - low
                    areaCursor.SelectionStart = Double.NaN
                    areaCursor.SelectionEnd = Double.NaN
                    zoomed = True
                Next
                If zoomed Then OnViewChanged()
                For i = 1 To selecting.Count
                    RaiseEvent SelectionRangeChanged(Me, New CursorEventArgs())
                Next
                Invalidate()
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            ShowToolTip("", Point.Empty)
        End Sub

        ''' <summary>Raises GetToolTipText (starting from the ToolTip of the point under the
        ''' mouse) and shows the text it settles on.</summary>
        Private Sub UpdateToolTip(location As Point)
            Dim hit = HitTest(location.X, location.Y)
            Dim point = TryCast(hit.Object, DataPoint)
            Dim text = If(point Is Nothing, "", If(point.ToolTip <> "", point.ToolTip, hit.Series.ToolTip))
            Dim args As New ToolTipEventArgs(text)
            RaiseEvent GetToolTipText(Me, args)
            ShowToolTip(If(args.Text, ""), location)
        End Sub

        Private Sub ShowToolTip(text As String, location As Point)
            If text = _toolTipText Then Return
            _toolTipText = text
            If text.Length = 0 Then _toolTip.Hide(Me) Else _toolTip.Show(text, Me, location.X + 12, location.Y + 18)
        End Sub

        ''' <summary>An area's plot rectangle and visible ranges, to turn values into pixels.</summary>
        Private Structure PlotView
            Public ReadOnly Area As ChartArea
            Public ReadOnly Plot As Rectangle
            Public ReadOnly X, Y As (Low As Double, High As Double)

            Public Sub New(chart As Chart, area As ChartArea)
                Me.Area = area
                Plot = chart.PlotRectangle(area)
                X = area.AxisX.ViewRange()
                Y = area.AxisY.ViewRange()
            End Sub

            Public Function ToX(value As Double) As Single
                Return Area.AxisX.ValueToPixel(value, Plot, X)
            End Function

            Public Function ToY(value As Double) As Single
                Return Area.AxisY.ValueToPixel(value, Plot, Y)
            End Function
        End Structure

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(BackColor)
            g.SmoothingMode = If(AntiAliasing = AntiAliasingStyles.None, SmoothingMode.None, SmoothingMode.AntiAlias)
            Try
                For Each area In VisibleAreas()
                    PaintArea(g, New PlotView(Me, area))
                Next
            Catch ex As Exception
                ' Points may change under a paint; the next one catches up.
            End Try
            g.ResetClip()
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintArea(g As Graphics, view As PlotView)
            Dim area = view.Area, plot = view.Plot
            If Not area.BackColor.IsEmpty Then
                Using brush As New SolidBrush(area.BackColor)
                    g.FillRectangle(brush, plot)
                End Using
            End If
            Dim inArea = SeriesIn(area)
            PaintAxis(g, area.AxisX, plot, view.X, inArea.Exists(Function(item) item.XValueType = ChartValueType.DateTime))
            PaintAxis(g, area.AxisY, plot, view.Y, False)
            g.SetClip(plot)
            For Each item In inArea
                PaintSeries(g, item, view)
            Next
            PaintCursor(g, area.CursorX, plot, view.X)
            PaintCursor(g, area.CursorY, plot, view.Y)
            g.ResetClip()
            Using xPen As New Pen(area.AxisX.LineColor), yPen As New Pen(area.AxisY.LineColor)
                g.DrawLine(yPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
                g.DrawLine(xPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            End Using
        End Sub

        ''' <summary>Grid lines at the axis interval (counted from the axis minimum plus
        ''' IntervalOffset when the interval is set), strip lines, the numbers at both ends of
        ''' the view, and the title.</summary>
        Private Shared Sub PaintAxis(g As Graphics, axis As Axis, plot As Rectangle, range As (Low As Double, High As Double), dates As Boolean)
            Dim span = range.High - range.Low
            Dim unit = If(axis.MajorGrid.Interval > 0, axis.MajorGrid.Interval, If(axis.Interval > 0, axis.Interval, NiceStep(span)))
            If span / unit > 200 Then unit = NiceStep(span)
            Dim origin = If(axis.Interval > 0, axis.FullRange().Low, 0) + axis.IntervalOffset
            g.SetClip(plot)
            Using gridPen = MakePen(axis.MajorGrid.LineColor, 1, axis.MajorGrid.LineDashStyle)
                Dim value = origin + Math.Ceiling((range.Low - origin) / unit - 0.000000001) * unit
                While axis.MajorGrid.Enabled AndAlso value <= range.High + unit * 0.000000001
                    DrawAcross(g, gridPen, axis, plot, axis.ValueToPixel(value, plot, range))
                    value += unit
                End While
            End Using
            For Each strip In axis.StripLines.Where(Function(line) Not line.BorderColor.IsEmpty)
                Using pen = MakePen(strip.BorderColor, strip.BorderWidth, strip.BorderDashStyle)
                    DrawAcross(g, pen, axis, plot, axis.ValueToPixel(strip.IntervalOffset, plot, range))
                End Using
            Next
            g.ResetClip()
            Dim style = axis.LabelStyle
            Using brush As New SolidBrush(style.ForeColor), titleBrush As New SolidBrush(axis.TitleForeColor)
                If style.Enabled Then
                    Dim low = FormatLabel(style.Format, range.Low, dates), high = FormatLabel(style.Format, range.High, dates)
                    If axis.IsX Then
                        g.DrawString(low, style.Font, brush, plot.Left, plot.Bottom + 3)
                        g.DrawString(high, style.Font, brush, plot.Right - g.MeasureString(high, style.Font).Width, plot.Bottom + 3)
                    Else
                        g.DrawString(low, style.Font, brush, plot.Left - 3 - g.MeasureString(low, style.Font).Width, plot.Bottom - style.Font.Height)
                        g.DrawString(high, style.Font, brush, plot.Left - 3 - g.MeasureString(high, style.Font).Width, plot.Top)
                    End If
                End If
                Dim size = g.MeasureString(axis.Title, axis.TitleFont)
                If axis.IsX Then
                    g.DrawString(axis.Title, axis.TitleFont, titleBrush, plot.Left + (plot.Width - size.Width) / 2, plot.Bottom + If(style.Enabled, 18, 4))
                Else
                    Using vertical As New StringFormat(StringFormatFlags.DirectionVertical)
                        g.DrawString(axis.Title, axis.TitleFont, titleBrush, 1, plot.Top + (plot.Height - size.Width) / 2, vertical)
                    End Using
                End If
            End Using
        End Sub

        ''' <summary>A line across the plot, perpendicular to the axis, at pixel p along it.</summary>
        Private Shared Sub DrawAcross(g As Graphics, pen As Pen, axis As Axis, plot As Rectangle, p As Single)
            If axis.IsX Then g.DrawLine(pen, p, plot.Top, p, plot.Bottom) Else g.DrawLine(pen, plot.Left, p, plot.Right, p)
        End Sub

        Private Shared Function FormatLabel(format As String, value As Double, dates As Boolean) As String
            Try
                If dates AndAlso value > -657435 AndAlso value < 2958465 Then
                    Return DateTime.FromOADate(value).ToString(If(String.IsNullOrEmpty(format), "HH:mm:ss", format))
                End If
                Return If(String.IsNullOrEmpty(format), Math.Round(value, 10).ToString("G6"), value.ToString(format))
            Catch ex As FormatException
                Return value.ToString("G6")
            End Try
        End Function

        ''' <summary>One series: markers for the point types, bars and spans for the column and
        ''' range types, lines (with markers unless fast) for the rest; then the values of points
        ''' with IsValueShownAsLabel.</summary>
        Private Sub PaintSeries(g As Graphics, item As Charting.Series, view As PlotView)
            Dim points = item.Points
            If points.Count = 0 Then Return
            Dim baseline = view.ToY(Math.Max(view.Y.Low, Math.Min(view.Y.High, 0)))
            Dim seriesColor = If(item.Color.IsEmpty, PaletteColors(Series.IndexOf(item) Mod PaletteColors.Length), item.Color)
            Select Case item.ChartType
                Case SeriesChartType.Point, SeriesChartType.FastPoint
                    PaintMarkers(g, item, seriesColor, view, Charting.MarkerStyle.Circle)
                Case SeriesChartType.Column, SeriesChartType.RangeColumn, SeriesChartType.Range, SeriesChartType.ErrorBar
                    PaintBars(g, item, seriesColor, view, baseline)
                Case Else
                    PaintLines(g, item, seriesColor, view)
                    If item.ChartType <> SeriesChartType.FastLine Then PaintMarkers(g, item, seriesColor, view, Charting.MarkerStyle.None)
            End Select
            For i = 0 To points.Count - 1
                Dim point = points(i)
                If point.IsEmpty OrElse Not (point.IsValueShownAsLabel OrElse item.IsValueShownAsLabel) Then Continue For
                Using brush As New SolidBrush(If(point.LabelForeColor.IsEmpty, item.LabelForeColor, point.LabelForeColor))
                    g.DrawString(FormatLabel("", point.YValues(0), False), PlainFont, brush, view.ToX(item.PlotX(i)) + 3, view.ToY(point.YValues(0)) - PlainFont.Height - 2)
                End Using
            Next
        End Sub

        ''' <summary>Columns stand on the zero line and range columns span the point's Y values;
        ''' Range and ErrorBar draw that span as a line. Bars are the "PointWidth" custom
        ''' property (default 0.8) of the closest X gap wide.</summary>
        Private Shared Sub PaintBars(g As Graphics, item As Charting.Series, seriesColor As Color, view As PlotView, baseline As Single)
            Dim points = item.Points
            Dim gap = Double.MaxValue
            For i = 1 To points.Count - 1
                Dim d = Math.Abs(item.PlotX(i) - item.PlotX(i - 1))
                If d > 0 Then gap = Math.Min(gap, d)
            Next
            Dim factor As Double
            If Not Double.TryParse(item("PointWidth"), NumberStyles.Float, CultureInfo.InvariantCulture, factor) Then factor = 0.8
            Dim width = If(gap = Double.MaxValue, 20.0!, CSng(Math.Max(1, Math.Min(2000, gap * factor * view.Plot.Width / (view.X.High - view.X.Low)))))
            Using brush As New SolidBrush(seriesColor), pen = MakePen(seriesColor, item.BorderWidth, item.BorderDashStyle)
                For i = 0 To points.Count - 1
                    Dim ys = points(i).YValues
                    If points(i).IsEmpty OrElse ys.Length = 0 Then Continue For
                    Dim x = view.ToX(item.PlotX(i))
                    Dim top = view.ToY(ys.Max()), bottom = view.ToY(ys.Min())
                    If item.ChartType = SeriesChartType.Column Then
                        top = Math.Min(view.ToY(ys(0)), baseline)
                        bottom = Math.Max(view.ToY(ys(0)), baseline)
                    End If
                    If item.ChartType = SeriesChartType.Range OrElse item.ChartType = SeriesChartType.ErrorBar Then
                        g.DrawLine(pen, x, top, x, bottom)
                    Else
                        g.FillRectangle(brush, x - width / 2, top, width, Math.Max(1, bottom - top))
                    End If
                Next
            End Using
        End Sub

        ''' <summary>Lines through consecutive points that are not empty. Only what is in view,
        ''' plus the neighbour on either side, is drawn.</summary>
        Private Shared Sub PaintLines(g As Graphics, item As Charting.Series, seriesColor As Color, view As PlotView)
            Dim points = item.Points
            Dim run As New List(Of PointF)
            Dim outside As PointF? = Nothing
            Dim outsideLeft As Boolean
            Using pen = MakePen(seriesColor, item.BorderWidth, item.BorderDashStyle)
                Dim flush = Sub()
                                If run.Count >= 2 Then g.DrawLines(pen, run.ToArray())
                                run.Clear()
                            End Sub
                For i = 0 To points.Count - 1
                    Dim ys = points(i).YValues
                    If points(i).IsEmpty OrElse ys.Length = 0 OrElse Double.IsNaN(ys(0)) Then
                        flush()
                        outside = Nothing
                        Continue For
                    End If
                    Dim x = item.PlotX(i)
                    Dim pixel As New PointF(view.ToX(x), view.ToY(ys(0)))
                    If x >= view.X.Low AndAlso x <= view.X.High Then
                        If run.Count = 0 AndAlso outside.HasValue Then run.Add(outside.Value)
                        run.Add(pixel)
                        outside = Nothing
                        Continue For
                    End If
                    ' Out of view: end a run that leaves, or draw a segment crossing the whole view.
                    If run.Count > 0 OrElse (outside.HasValue AndAlso outsideLeft <> (x < view.X.Low)) Then
                        If run.Count = 0 Then run.Add(outside.Value)
                        run.Add(pixel)
                        flush()
                    End If
                    outside = pixel
                    outsideLeft = x < view.X.Low
                Next
                flush()
            End Using
        End Sub

        ''' <summary>Markers of the points in view, each point's own settings first, then the
        ''' series'; fallback is the style used when neither has one.</summary>
        Private Shared Sub PaintMarkers(g As Graphics, item As Charting.Series, seriesColor As Color, view As PlotView, fallback As MarkerStyle)
            For i = 0 To item.Points.Count - 1
                Dim point = item.Points(i)
                Dim style = {point.MarkerStyle, item.MarkerStyle, fallback}.FirstOrDefault(Function(candidate) candidate <> Charting.MarkerStyle.None)
                Dim size As Single = If(point.MarkerSize > 0, point.MarkerSize, item.MarkerSize)
                Dim x = view.ToX(item.PlotX(i))
                If point.IsEmpty OrElse style = Charting.MarkerStyle.None OrElse x < view.Plot.Left - size OrElse x > view.Plot.Right + size Then Continue For
                Dim y = view.ToY(point.YValues(0))
                Dim box As New RectangleF(x - size / 2, y - size / 2, size, size)
                Dim fill = {point.MarkerColor, point.Color, item.MarkerColor, seriesColor}.First(Function(c) Not c.IsEmpty)
                Dim outline = {point.MarkerBorderColor, item.MarkerBorderColor, fill}.First(Function(c) Not c.IsEmpty)
                Using shape As New GraphicsPath(), brush As New SolidBrush(fill), pen As New Pen(outline)
                    Select Case style
                        Case Charting.MarkerStyle.Square : shape.AddRectangle(box)
                        Case Charting.MarkerStyle.Circle : shape.AddEllipse(box)
                        Case Else : shape.AddPolygon({New PointF(x, box.Top), New PointF(box.Right, y), New PointF(x, box.Bottom), New PointF(box.Left, y)})
                    End Select
                    g.FillPath(brush, shape)
                    g.DrawPath(pen, shape)
                End Using
            Next
        End Sub

        ''' <summary>The selected range as a band, and the position as a red line.</summary>
        Private Shared Sub PaintCursor(g As Graphics, areaCursor As Charting.Cursor, plot As Rectangle, range As (Low As Double, High As Double))
            Dim axis = areaCursor.Axis
            If areaCursor.SelectionStart <> areaCursor.SelectionEnd Then ' False while either is NaN
                Dim a = axis.ValueToPixel(areaCursor.SelectionStart, plot, range)
                Dim b = axis.ValueToPixel(areaCursor.SelectionEnd, plot, range)
                Using brush As New SolidBrush(Color.FromArgb(110, areaCursor.SelectionColor))
                    If axis.IsX Then g.FillRectangle(brush, Math.Min(a, b), plot.Top, Math.Abs(b - a), plot.Height) Else g.FillRectangle(brush, plot.Left, Math.Min(a, b), plot.Width, Math.Abs(b - a))
                End Using
            End If
            If Not Double.IsNaN(areaCursor.Position) Then DrawAcross(g, Pens.Red, axis, plot, axis.ValueToPixel(areaCursor.Position, plot, range))
        End Sub

        Private Shared Function MakePen(lineColor As Color, width As Integer, style As ChartDashStyle) As Pen
            Dim pen As New Pen(If(lineColor.IsEmpty, Color.Black, lineColor), Math.Max(1, width))
            Select Case style
                Case ChartDashStyle.Dash : pen.DashStyle = DashStyle.Dash
                Case ChartDashStyle.DashDot : pen.DashStyle = DashStyle.DashDot
                Case ChartDashStyle.Dot : pen.DashStyle = DashStyle.Dot
            End Select
            Return pen
        End Function

    End Class

End Namespace
