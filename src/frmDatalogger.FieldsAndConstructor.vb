Imports WeifenLuo.WinFormsUI.Docking
Imports MSScriptControl
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Globalization 'for number format and other cultuer info
Imports System.Threading.Thread

Partial Public Class frmDatalogger
    Inherits DockContent

    'Temp storage variables (used when data is added to and removed from grids
    Private fileData(3) As String
    Private comparisonData(2) As String 'used for min max comparison selection routines
    Private filterSelection As Integer = 0

    Public OverlayLoaded As Boolean = False
    Public TrendLoaded As Boolean = False
    Public DataLoaded As Boolean = False
    Private comparisonXval As Double = 0.0
    Private comparisonType As String = "None"
    Private chartMaxTime As Integer = 60
    Private m_PanStartPoint As Double = 0.0
    Private comparison_PanStartPoint As Double = 0.0
    Private rightClick_Yvalue As Double = 0.0
    Dim RandomClass As New Random
    Public MathChannelScriptControl As New ScriptControl
    Public lcls As New LoggerClass
    Public cls As New clsScript

    'Background and connection to devices
    Private isConnected As Boolean = False

    Public selectTableGrid As Boolean = True

    Private recordedData(255) As String
    Private comparisonFileData(255) As String
    Dim StartLoggingTime As Boolean = False
    Public LogFileName As String = "None"

    Private TargetTable As String = "{none}"
    Private LinkedTable As String = "{none}"
    ''' <summary>
    ''' The thread is built here but not started. A .NET Thread can be started only once, so a
    ''' second run needs a new Thread object.
    ''' </summary>
    Private chartThread As New Thread(AddressOf AddChartData)
    Private paintChart As Boolean = False
    Private histogram_name As String = ""

    ''' <summary>
    ''' Bounds are inclusive in Visual Basic, so this is 257 rows of 4 columns, one row more than
    ''' the 256-entry channel arrays.
    ''' </summary>
    Public chartTemplate(256, 3) As String
    Private currentChart As Integer = 0
    Public chartTemplateLoaded As Integer = 0
    Private rowValues(255) As String
    Private colValues(255) As String

    Public tableOverlayLocation As String = ""
    Private avgTable As New DataTable
    Private countTable As New DataTable
    Private minTable As New DataTable
    Private maxTable As New DataTable
    Private stdevTable As New DataTable
    Private calcTable As New DataTable

    ''' <summary>
    ''' Each grid is 256 by 256 with indices 0 to 255, so one table can hold at most 256 rows and
    ''' 256 columns.
    ''' </summary>
    Dim countArray(255, 255) As String
    Dim avgArray(255, 255) As String
    Dim minArray(255, 255) As String
    Dim maxArray(255, 255) As String
    Dim squareArray(255, 255) As String
    Dim stdevArray(255, 255) As String
    Dim calcArray(255, 255) As String
    Public overlayArray(255, 255) As String
    Dim targetArray(255, 255) As String
    Dim existingArray(255, 255) As String
    ''' <summary>
    ''' Ten overlay layers of 256 by 256 cells, which is 655,360 string slots held for the life of
    ''' the form.
    ''' </summary>
    Dim liveOverlay(9, 255, 255) As String


    Dim rowLocation As String = "Undefined!"
    Dim colLocation As String = "Undefined!"
    Dim dataLocation As String = "Undefined!"
    Public mathFileLocation As String = ""

    ''' <summary>
    ''' Same 257 by 4 shape as chartTemplate.
    ''' </summary>
    Public mathDataArray(256, 3) As String
    Public mathChannelsLoaded As Integer = 0

    Dim holdXY As Boolean = False


    Private dTable As New DataTable
    Private oTable As New DataTable
    Private cTable As New DataTable

    Public defFileLocation As String = ""
    Public channelDefinition(255) As String

    ''' <summary>
    ''' These arrays are parallel. Index i describes the same channel in every one, for indices 0 to
    ''' 255.
    ''' </summary>
    Public hardwareName(255) As String
    Public channelName(255) As String
    Public channelNumb(255) As Integer
    ''' <summary>
    ''' Limits and colours are held as text and must be parsed before use. Only channelNumb is
    ''' numeric.
    ''' </summary>
    Public channelMin(255) As String
    Public channelMax(255) As String
    Public channelGraph(255) As String
    Public channelGraphColor(255) As String
    Public channelUnits(255) As String

    Public comparisonFileGraph(255) As String

    Public channelGaugeColor(255) As String
    Public channelGaugeWarnLow(255) As String
    Public channelGaugeWarnHigh(255) As String

    'public variables
    Public frmDataloggerViewType As String = "Startup"
    Public channelCount As Integer = 0 'variable used to indicte when defFileLocation is selected that it has not yet been read
    Dim AnalysisType As String = "None"
    Dim autoSave As Boolean = False

    Public SegmentIntervalNumber As Integer = 20
    ''' <summary>
    ''' NaN compares unequal to everything, itself included, so test it with Double.IsNaN rather
    ''' than with =.
    ''' </summary>
    Public SegmentIntervalWidth As Double = Double.NaN
    Public ShowPercentOnSecondaryYAxis As Boolean = True

    ''' <summary>
    ''' Everything after InitializeComponent sits in one Try, so an exception on any chart, such as
    ''' a chart with no chart area 0, skips all the remaining settings, including those for Chart3
    ''' and Chart2.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Try
            ' Runs once, for chart area 0 only. The two font lines inside use index 0 rather than
            ' k, so widening this loop would not change fonts on other areas.
            For k As Integer = 0 To 0
                Me.Chart1.ChartAreas(k).AxisX.ScaleView.Zoomable = False
                'Chart Plot - this re-enables the Chart plot scroolbar to allow
                'navigating along the axis.   Note:Cursorx Scrolls the zoomed area
                'while the CursorY scrolls the entire area to the new zoom point
                Me.Chart1.ChartAreas(k).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Me.Chart1.Cursor = Cursors.Cross
                ' With the user cursor and selection off, and zooming off above, dragging on the
                ' chart does not select or zoom a range.
                Me.Chart1.ChartAreas(k).CursorX.IsUserEnabled = False
                Me.Chart1.ChartAreas(k).CursorX.IsUserSelectionEnabled = False
                Me.Chart1.ChartAreas(k).AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray
                Me.Chart1.ChartAreas(k).AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Gray
                Me.Chart1.ChartAreas(k).AxisX.ScrollBar.LineColor = System.Drawing.Color.Black
                Me.Chart1.ChartAreas(k).AxisX.ScrollBar.IsPositionedInside = False
                Me.Chart1.ChartAreas(k).AxisX.ScaleView.SmallScrollSize = 0
                Me.Chart1.ChartAreas(k).AxisX.ScaleView.SmallScrollMinSize = 0
                ' A zero interval lets the cursor stop at any value instead of snapping to whole
                ' steps.
                Me.Chart1.ChartAreas(k).CursorX.Interval = 0
                Me.Chart1.ChartAreas(k).CursorY.Interval = 0
                Me.Chart1.ChartAreas(k).CursorX.AutoScroll = True
                Me.Chart1.ChartAreas(k).CursorY.AutoScroll = True
                ' The font is read from settings once, when the form is built. Changing the
                ' setting later does not restyle an open window.
                Me.Chart1.ChartAreas(0).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
                Me.Chart1.ChartAreas(0).AxisX.TitleFont = My.Settings.GChartFontStyle
            Next
            'Common settings for the trend/chart areas
            Me.Chart3.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            'Chart Plot - this re-enables the Chart plot scroolbar to allow
            'navigating along the axis.   Note:Cursorx Scrolls the zoomed area
            'while the CursorY scrolls the entire area to the new zoom point
            Me.Chart3.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Me.Chart3.Cursor = Cursors.Cross
            Me.Chart3.ChartAreas(0).CursorX.IsUserEnabled = False
            Me.Chart3.ChartAreas(0).CursorX.IsUserSelectionEnabled = False
            Me.Chart3.ChartAreas(0).AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray
            Me.Chart3.ChartAreas(0).AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Gray
            Me.Chart3.ChartAreas(0).AxisX.ScrollBar.LineColor = System.Drawing.Color.Black
            Me.Chart3.ChartAreas(0).AxisX.ScrollBar.IsPositionedInside = False
            Me.Chart3.ChartAreas(0).AxisX.ScaleView.SmallScrollSize = 0
            Me.Chart3.ChartAreas(0).AxisX.ScaleView.SmallScrollMinSize = 0
            Me.Chart3.ChartAreas(0).CursorX.Interval = 0
            Me.Chart3.ChartAreas(0).CursorY.Interval = 0
            Me.Chart3.ChartAreas(0).CursorX.AutoScroll = True
            Me.Chart3.ChartAreas(0).CursorY.AutoScroll = True
            Me.Chart3.ChartAreas(0).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
            Me.Chart3.ChartAreas(0).AxisX.TitleFont = My.Settings.GChartFontStyle

            'Remove antialias as all text over smallest allowed font size of 10 will antialias this at bestsize other wise
            Me.Chart1.AntiAliasing = DataVisualization.Charting.AntiAliasingStyles.None

            'Common Chart 2 - histogram Settings
            'Common settings for the trend chart areas
            Me.Chart2.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            'Chart Plot - this re-enables the Chart plot scroolbar to allow
            'navigating along the axis.   Note:Cursorx Scrolls the zoomed area
            'while the CursorY scrolls the entire area to the new zoom point
            Me.Chart2.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Me.Chart2.Cursor = Cursors.Cross
            Me.Chart2.ChartAreas(0).CursorX.IsUserEnabled = False
            Me.Chart2.ChartAreas(0).CursorX.IsUserSelectionEnabled = False
            Me.Chart2.ChartAreas(0).AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray
            Me.Chart2.ChartAreas(0).AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Gray
            Me.Chart2.ChartAreas(0).AxisX.ScrollBar.LineColor = System.Drawing.Color.Black
            Me.Chart2.ChartAreas(0).AxisX.ScrollBar.IsPositionedInside = False
            Me.Chart2.ChartAreas(0).AxisX.ScaleView.SmallScrollSize = 0
            Me.Chart2.ChartAreas(0).AxisX.ScaleView.SmallScrollMinSize = 0
            Me.Chart2.ChartAreas(0).CursorX.Interval = 0
            Me.Chart2.ChartAreas(0).CursorY.Interval = 0
            Me.Chart2.ChartAreas(0).CursorX.AutoScroll = True
            Me.Chart2.ChartAreas(0).CursorY.AutoScroll = True
            Me.Chart2.ChartAreas(0).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
            Me.Chart2.ChartAreas(0).AxisX.TitleFont = My.Settings.GChartFontStyle
        Catch ex As Exception

        End Try

    End Sub

End Class
