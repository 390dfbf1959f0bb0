' Exposes chart appearance options as editable properties. Each getter reads a value from
' My.Settings, and each setter stores the new value there first, then pushes it onto the live
' charts of the frmTables and frmDatalogger forms. The Category, DisplayName and Description
' attributes from System.ComponentModel are metadata that property editors such as the Windows
' Forms PropertyGrid use to group, label and explain each entry. The forms are reached through
' their Visual Basic default instances, so a setter acts on whichever default instance exists or
' is created by that access.
Imports System.ComponentModel

''' <summary>
''' The class holds no state of its own and every property passes through to My.Settings, so
''' separate instances read and write the same values.
''' </summary>
Public Class pCharts
    'Charts Section
    <System.ComponentModel.Category("Chart Properties"), _
    DisplayName("Line Thickness"), _
    Description("This is the line thickness of each series; this includes the Table and Data Modules.")> _
    Public Property ChartBorderWidth() As Integer
        Get
            Return My.Settings.GChartBorderWidth
        End Get
        Set(ByVal value As Integer)
            ' The setting is written before any chart is touched, so if a later chart access
            ' throws, the stored setting already holds the new value even though some charts were
            ' not updated.
            My.Settings.GChartBorderWidth = value

            ' Only series present in the chart at this moment receive the width; series added
            ' afterwards keep their own BorderWidth unless other code applies the setting. For
            ' example, with two series in Chart1 and a value of 3, both get BorderWidth 3.
            For Each ser In frmTables.Chart1.Series
                ser.BorderWidth = value
            Next

            ' The three datalogger charts are handled the same way, with one loop each.
            For Each ser In frmDatalogger.Chart1.Series
                ser.BorderWidth = value
            Next

            For Each ser In frmDatalogger.Chart2.Series
                ser.BorderWidth = value
            Next

            For Each ser In frmDatalogger.Chart3.Series
                ser.BorderWidth = value
            Next
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other properties, marker size has a setter that writes only to My.Settings and
    ''' changes no chart, so a new size shows up only where other code reads TableChartMarkerSize.
    ''' </summary>
    <DisplayName("Data Marker Size"), _
    Description("This is the marker size of each data point; this includes the Table and Data Modules (except Trend display)."), _
    System.ComponentModel.Category("Chart Properties")> _
    Public Property ChartMarkerSize() As Integer
        Get
            Return My.Settings.TableChartMarkerSize
        End Get
        Set(ByVal value As Integer)
            My.Settings.TableChartMarkerSize = value
        End Set
    End Property
    <System.ComponentModel.Category("Chart Properties"), _
    DisplayName("Primary Background Color"), _
    Description("This is the primary background color of the chart area; this includes the Table and Data Modules.")> _
    Public Property ChartBackColor() As System.Drawing.Color
        Get
            Return My.Settings.GChartBackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Both the chart area and the chart control get the color, so the plot region and the
            ' margin around it match.
            My.Settings.GChartBackColor = value
            ' ChartAreas(0) requires each chart to have at least one chart area; if one has none,
            ' the index throws here and the charts after it keep their old color.
            frmTables.Chart1.ChartAreas(0).BackColor = value
            frmTables.Chart1.BackColor = value

            frmDatalogger.Chart1.ChartAreas(0).BackColor = value
            frmDatalogger.Chart1.BackColor = value

            frmDatalogger.Chart2.ChartAreas(0).BackColor = value
            frmDatalogger.Chart2.BackColor = value

            frmDatalogger.Chart3.ChartAreas(0).BackColor = value
            frmDatalogger.Chart3.BackColor = value
        End Set
    End Property
    <DisplayName("Gradient Secondary Color"), _
    Description("This is the secondary background color of the chart area when using a gradient display; this includes the Table and Data Modules."), _
    System.ComponentModel.Category("Chart Properties")> _
    Public Property ChartSecondaryBackColor() As System.Drawing.Color
        Get
            Return My.Settings.GChartBackColor2
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' The secondary color is only drawn when the chart area's BackGradientStyle is
            ' something other than None, and GraphBackGradient controls that style.
            My.Settings.GChartBackColor2 = value
            frmTables.Chart1.ChartAreas(0).BackSecondaryColor = value

            frmDatalogger.Chart1.ChartAreas(0).BackSecondaryColor = value
            frmDatalogger.Chart2.ChartAreas(0).BackSecondaryColor = value
            frmDatalogger.Chart3.ChartAreas(0).BackSecondaryColor = value
        End Set
    End Property
    <DisplayName("Gradient Style"), _
    Description("Gradient style between primary and secondary background colors; this includes the Table and Data Modules."), _
    System.ComponentModel.Category("Chart Properties")> _
    Public Property GraphBackGradient() As DataVisualization.Charting.GradientStyle
        Get
            Return My.Settings.GChartGradient
        End Get
        Set(ByVal value As DataVisualization.Charting.GradientStyle)
            ' Choosing GradientStyle.None makes the charts ignore the secondary color set by
            ' ChartSecondaryBackColor.
            My.Settings.GChartGradient = value
            frmTables.Chart1.ChartAreas(0).BackGradientStyle = value

            frmDatalogger.Chart1.ChartAreas(0).BackGradientStyle = value
            frmDatalogger.Chart2.ChartAreas(0).BackGradientStyle = value
            frmDatalogger.Chart3.ChartAreas(0).BackGradientStyle = value
        End Set
    End Property
    <DisplayName("Table Module Color Palette"),
    Description("This is the color palette type used for the data display within the chart; this includes the Table Module ONLY."),
    System.ComponentModel.Category("Chart Properties")>
    Public Property GraphColorPalette() As DataVisualization.Charting.ChartColorPalette
        Get
            Return My.Settings.TableChartPalette
        End Get
        Set(ByVal value As DataVisualization.Charting.ChartColorPalette)
            ' Unlike the other color properties, the palette is applied to the table chart only;
            ' the datalogger charts are left untouched.
            My.Settings.TableChartPalette = value

            frmTables.Chart1.Palette = value
        End Set
    End Property

    '********Grid Color Properties
    <System.ComponentModel.Category("Chart Properties"), _
   DisplayName("Grid Color"), _
   Description("This is the color of the major and minor grids displayed on the chart; this includes the Table and Data Modules.")> _
    Public Property GraphGridColor() As System.Drawing.Color
        Get
            Return My.Settings.GChartGridColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' One color drives the major and minor grid lines, the major and minor tick marks and
            ' both axis lines, for X and Y on all four charts.
            My.Settings.GChartGridColor = value

            frmTables.Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = value
            frmTables.Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = value
            frmTables.Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = value
            frmTables.Chart1.ChartAreas(0).AxisX.MinorTickMark.LineColor = value

            frmTables.Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = value
            frmTables.Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = value
            frmTables.Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = value
            frmTables.Chart1.ChartAreas(0).AxisY.MinorTickMark.LineColor = value

            ' The axis lines are included so that the frame drawn along each axis matches the grid
            ' color.
            frmTables.Chart1.ChartAreas(0).AxisX.LineColor = value
            frmTables.Chart1.ChartAreas(0).AxisY.LineColor = value

            'grid lines for datalogger
            frmDatalogger.Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = value
            ' Each datalogger chart repeats the same ten assignments as the table chart, so an
            ' element added to one block must be added to all four to keep the charts consistent.
            frmDatalogger.Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = value
            frmDatalogger.Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = value
            frmDatalogger.Chart1.ChartAreas(0).AxisX.MinorTickMark.LineColor = value

            frmDatalogger.Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = value
            frmDatalogger.Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = value
            frmDatalogger.Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = value
            frmDatalogger.Chart1.ChartAreas(0).AxisY.MinorTickMark.LineColor = value

            frmDatalogger.Chart1.ChartAreas(0).AxisX.LineColor = value
            frmDatalogger.Chart1.ChartAreas(0).AxisY.LineColor = value

            'grid lines for datalogger
            frmDatalogger.Chart2.ChartAreas(0).AxisX.MajorGrid.LineColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisX.MajorTickMark.LineColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisX.MinorGrid.LineColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisX.MinorTickMark.LineColor = value

            frmDatalogger.Chart2.ChartAreas(0).AxisY.MajorGrid.LineColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisY.MajorTickMark.LineColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisY.MinorGrid.LineColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisY.MinorTickMark.LineColor = value

            frmDatalogger.Chart2.ChartAreas(0).AxisX.LineColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisY.LineColor = value

            'grid lines for datalogger
            frmDatalogger.Chart3.ChartAreas(0).AxisX.MajorGrid.LineColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisX.MajorTickMark.LineColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisX.MinorGrid.LineColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisX.MinorTickMark.LineColor = value

            frmDatalogger.Chart3.ChartAreas(0).AxisY.MajorGrid.LineColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisY.MajorTickMark.LineColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisY.MinorGrid.LineColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisY.MinorTickMark.LineColor = value

            frmDatalogger.Chart3.ChartAreas(0).AxisX.LineColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisY.LineColor = value
        End Set
    End Property
    <DisplayName("Selection Color"), _
    Description("This is the color of the selected areas displayed on the chart; this includes the Table and Data Modules."), _
    System.ComponentModel.Category("Chart Properties")> _
    Public Property GraphSelectionColor() As System.Drawing.Color
        Get
            Return My.Settings.GChartSelectionColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' The selection color is set on both CursorX and CursorY, so a highlighted range looks
            ' the same whether it is selected along X or Y.
            My.Settings.GChartSelectionColor = value
            frmTables.Chart1.ChartAreas(0).CursorX.SelectionColor = value
            frmTables.Chart1.ChartAreas(0).CursorY.SelectionColor = value

            frmDatalogger.Chart1.ChartAreas(0).CursorX.SelectionColor = value
            frmDatalogger.Chart1.ChartAreas(0).CursorY.SelectionColor = value

            frmDatalogger.Chart2.ChartAreas(0).CursorX.SelectionColor = value
            frmDatalogger.Chart2.ChartAreas(0).CursorY.SelectionColor = value

            frmDatalogger.Chart3.ChartAreas(0).CursorX.SelectionColor = value
            frmDatalogger.Chart3.ChartAreas(0).CursorY.SelectionColor = value
        End Set
    End Property
    <System.ComponentModel.Category("Chart Properties"), _
    DisplayName("Font Style"), _
    Description("This is the label font style on all charts; this includes the Table and Data Modules.")> _
    Public Property GraphFontStyle() As System.Drawing.Font
        Get
            Return My.Settings.GChartFontStyle
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' The table chart gets the font on both axes' labels and titles. The datalogger charts
            ' get it on their X axis only, so their Y axes keep whatever font they already have.
            My.Settings.GChartFontStyle = value
            frmTables.Chart1.ChartAreas(0).AxisX.LabelStyle.Font = value
            frmTables.Chart1.ChartAreas(0).AxisX.TitleFont = value
            frmTables.Chart1.ChartAreas(0).AxisY.LabelStyle.Font = value
            frmTables.Chart1.ChartAreas(0).AxisY.TitleFont = value

            frmDatalogger.Chart1.ChartAreas(0).AxisX.LabelStyle.Font = value
            frmDatalogger.Chart1.ChartAreas(0).AxisX.TitleFont = value

            frmDatalogger.Chart2.ChartAreas(0).AxisX.LabelStyle.Font = value
            frmDatalogger.Chart2.ChartAreas(0).AxisX.TitleFont = value

            frmDatalogger.Chart3.ChartAreas(0).AxisX.LabelStyle.Font = value
            frmDatalogger.Chart3.ChartAreas(0).AxisX.TitleFont = value

            ' Chart3 is the only chart whose legend font is changed here, and Legends(0) requires
            ' it to have at least one legend.
            frmDatalogger.Chart3.Legends(0).Font = value
        End Set
    End Property
    <DisplayName("Font Color"), _
    System.ComponentModel.Category("Chart Properties"), _
    Description("This is the label font color on all charts; this includes the Table and Data Modules.")> _
    Public Property GraphFontColor() As System.Drawing.Color
        Get
            Return My.Settings.GChartFontColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Font color follows the same coverage as GraphFontStyle: both axes on the table
            ' chart, the X axis on each datalogger chart, and the legend of Chart3 only. A chart
            ' element added to one of these two setters should be added to the other so labels
            ' stay consistent.
            My.Settings.GChartFontColor = value
            frmTables.Chart1.ChartAreas(0).AxisX.LabelStyle.ForeColor = value
            frmTables.Chart1.ChartAreas(0).AxisX.TitleForeColor = value
            frmTables.Chart1.ChartAreas(0).AxisY.LabelStyle.ForeColor = value
            frmTables.Chart1.ChartAreas(0).AxisY.TitleForeColor = value

            frmDatalogger.Chart1.ChartAreas(0).AxisX.LabelStyle.ForeColor = value
            frmDatalogger.Chart1.ChartAreas(0).AxisX.TitleForeColor = value

            frmDatalogger.Chart2.ChartAreas(0).AxisX.LabelStyle.ForeColor = value
            frmDatalogger.Chart2.ChartAreas(0).AxisX.TitleForeColor = value

            frmDatalogger.Chart3.ChartAreas(0).AxisX.LabelStyle.ForeColor = value
            frmDatalogger.Chart3.ChartAreas(0).AxisX.TitleForeColor = value

            ' As with the font, Chart3 must contain at least one legend or this index throws after
            ' the axis colors above have already been applied.
            frmDatalogger.Chart3.Legends(0).ForeColor = value
        End Set
    End Property

End Class
