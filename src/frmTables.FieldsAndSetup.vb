' Shows a table in a docked form as an editable DataGridView grid, a chart, or both side by side.
' The constructor sets up chart area 0 once the designer controls exist. The Load handler applies
' the saved fonts, colours, chart cursors and scroll bars, then replays the saved view choice and
' sets the split layout. The public fields are shared state for the rest of the partial class:
' guard flags against event re-entry, the active table's identity, selection and trace position,
' axis names, and row/column label arrays. CellClick turns a click on a header or body cell into
' the matching grid selection mode.
Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    '***** Global Variables *****
    Public changingTables As Boolean = True 'flag used to avoid updates when graphview is changing
    ''' <summary>
    ''' Set while code writes cell values, so grid events raised by those writes can tell they are
    ''' not user edits.
    ''' </summary>
    Public changingValues As Boolean = False 'flag used to avoid datagridview events to process while changing data
    Public selectLogCells As Boolean = False 'if cells selected were copied from log 
    ''' <summary>
    ''' Start inverted, with the minimum at 999999 and the maximum at -999999, so the range is empty
    ''' (min greater than max) until values are scanned.
    ''' </summary>
    Public tableMin As Double = 999999, tableMax As Double = -999999 'max and min values in table
    Public tableSelection As Boolean = False 'flag used to identify if the datagridview.selectioneble is true

    '***** Public Declarations *****
    Public Cell_Changed As Boolean = False 'forcing global cell changed flag from Main Form
    ''' <summary>
    ''' All four start at 0, meaning the top-left cell with nothing counted as selected.
    ''' </summary>
    Public CurrentRow As Integer = 0, CurrentCol As Integer = 0, SelectedRows As Integer = 0, SelectedCols As Integer = 0
    ''' <summary>
    ''' -1 lies outside every valid grid index, so both start as no trace position; TraceType starts
    ''' as "Selection".
    ''' </summary>
    Public TraceRow As Integer = -1, TraceCol As Integer = -1, TraceType As String = "Selection" 'current active trace location
    Public TableID As Integer = 0 'cssm table active
    Public CurrentTable As String = "" 'Name of current active table
    ''' <summary>
    ''' VB array bounds are inclusive, so each array holds 256 labels, indexed 0 to 255.
    ''' </summary>
    Public rowValues(255), colValues(255) As String 'labels of row and col values
    Private chartHover As String = "" 'current chart list selected
    ''' <summary>
    ''' Load sets this to "Chart" for the saved "View Graph" setting and to "Datagridview" for "View
    ''' Table", and leaves it unchanged for "View All".
    ''' </summary>
    Public tableView As String = "Datagridview" 'selected plot type -Datagridview,Chart  or All 
    Public tblXAxis As String = "", tblYAxis As String = "", tblZAxis As String = "" 'names of axis
    ''' <summary>
    ''' Starts as an empty DataTable with no columns or rows.
    ''' </summary>
    Public dtable As New DataTable 'base empty table

    '******** Start Main Form Events *******************************************************************
    Private cls As New clsScript  'Table Scripting Functions
#Region "Main Form Events"
    ''' <summary>
    ''' InitializeComponent must run first because it creates Chart1 and the other controls used
    ''' below. Any exception is logged and the form is still built, possibly only partly set up.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()

            ' Every later line indexes ChartAreas(0), so an area is added when the designer
            ' supplied none.
            If Chart1.ChartAreas.Count = 0 Then Chart1.ChartAreas.Add(0)
            Chart1.ChartAreas(0).CursorX.AutoScroll = True
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart1.ChartAreas(0).AxisX.ScrollBar.IsPositionedInside = False

            Chart1.ChartAreas(0).CursorY.AutoScroll = True
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True
            Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart1.ChartAreas(0).AxisY.ScrollBar.IsPositionedInside = False

            ' Lets the user place cursors and drag a selection on both axes of the chart.
            Chart1.ChartAreas(0).CursorX.IsUserEnabled = True
            Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas(0).CursorY.IsUserEnabled = True
            Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
            Chart1.ChartAreas(0).AxisX.ScrollBar.BackColor = Color.LightGray
            Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonColor = Color.Gray
            Chart1.ChartAreas(0).AxisX.ScrollBar.LineColor = Color.Black
            Chart1.ChartAreas(0).AxisY.ScrollBar.BackColor = Color.LightGray
            Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonColor = Color.Gray
            Chart1.ChartAreas(0).AxisY.ScrollBar.LineColor = Color.Black
            ' These overwrite the earlier Zoomable = True and ButtonStyle = All settings, so both
            ' axes end up non-zoomable with small-scroll buttons only.
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Chart1.Cursor = Cursors.Default
            ' Axis labels and titles share one font from the user settings.
            Chart1.ChartAreas(0).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
            Chart1.ChartAreas(0).AxisX.TitleFont = My.Settings.GChartFontStyle
            Chart1.ChartAreas(0).AxisY.LabelStyle.Font = My.Settings.GChartFontStyle
            Chart1.ChartAreas(0).AxisY.TitleFont = My.Settings.GChartFontStyle
            Chart1.AntiAliasing = DataVisualization.Charting.AntiAliasingStyles.None

        Catch ex As Exception
            ' Errors are written to the main form's log under a tag naming this step, and are not
            ' rethrown.
            frmMain.WriteErrorLog("frmTables-Error New", ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the user settings to the toolstrip, the grid, the chart and the tool combo boxes,
    ''' then restores the saved view and splitter position. A failure at any step is logged, and the
    ''' steps after it are skipped.
    ''' </summary>
    Private Sub frmTables_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            TableToolStrip.Visible = My.Settings.TableToolStrip
            ' Repeats the constructor's guard so the ChartAreas(0) indexing below cannot fail.
            If Chart1.ChartAreas.Count = 0 Then Chart1.ChartAreas.Add(0)

            DataGridView1.ColumnHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridView1.RowHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridView1.RowHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridView1.RowHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridView1.BackgroundColor = My.Settings.GDataGridBackColor
            DataGridView1.DefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            ' Alternate rows get their own back colour so adjacent rows can be told apart.
            DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = My.Settings.GDataGridBackColorAlternating
            DataGridView1.DefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            DataGridView1.DefaultCellStyle.SelectionForeColor = My.Settings.GDataGridSelectionFontColor
            DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = My.Settings.GDataGridFontColor
            DataGridView1.ColumnHeadersDefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            DataGridView1.ColumnHeadersDefaultCellStyle.SelectionForeColor = My.Settings.GDataGridFontColor
            DataGridView1.Font = My.Settings.GDataGridFontStyle

            TableLayoutPanel1.BackColor = My.Settings.GDataGridBackColor

            Chart1.Palette = My.Settings.TableChartPalette
            Chart1.ChartAreas(0).CursorX.SelectionColor = My.Settings.GChartSelectionColor
            Chart1.ChartAreas(0).CursorY.SelectionColor = My.Settings.GChartSelectionColor

            ' Repeats the constructor's cursor and scroll-bar sequence, ending in the same state:
            ' axes not zoomable, small-scroll buttons.
            Chart1.ChartAreas(0).CursorX.AutoScroll = True
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart1.ChartAreas(0).AxisX.ScrollBar.IsPositionedInside = False
            Chart1.ChartAreas(0).CursorY.AutoScroll = True
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True
            Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart1.ChartAreas(0).AxisY.ScrollBar.IsPositionedInside = False
            Chart1.ChartAreas(0).CursorX.IsUserEnabled = True
            Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas(0).CursorY.IsUserEnabled = True
            Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True

            Chart1.ChartAreas(0).AxisX.ScrollBar.BackColor = Color.LightGray
            Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonColor = Color.Gray
            Chart1.ChartAreas(0).AxisX.ScrollBar.LineColor = Color.Black
            Chart1.ChartAreas(0).AxisY.ScrollBar.BackColor = Color.LightGray
            Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonColor = Color.Gray
            Chart1.ChartAreas(0).AxisY.ScrollBar.LineColor = Color.Black

            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Chart1.Cursor = Cursors.Default
            Chart1.ChartAreas(0).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
            Chart1.ChartAreas(0).AxisX.TitleFont = My.Settings.GChartFontStyle
            Chart1.ChartAreas(0).AxisY.LabelStyle.Font = My.Settings.GChartFontStyle
            Chart1.ChartAreas(0).AxisY.TitleFont = My.Settings.GChartFontStyle
            Chart1.AntiAliasing = DataVisualization.Charting.AntiAliasingStyles.None

            ' The chart area's back colour is blended into a second colour using the saved
            ' gradient style.
            Chart1.ChartAreas(0).BackColor = My.Settings.GChartBackColor
            Chart1.BackColor = My.Settings.GChartBackColor
            Chart1.ChartAreas(0).BackSecondaryColor = My.Settings.GChartBackColor2
            Chart1.ChartAreas(0).BackGradientStyle = My.Settings.GChartGradient

            ' A single setting colours every grid line, tick mark and axis line on both axes.
            Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisX.MinorTickMark.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisY.MinorTickMark.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisX.LineColor = My.Settings.GChartGridColor
            Chart1.ChartAreas(0).AxisY.LineColor = My.Settings.GChartGridColor

            Chart1.ChartAreas(0).AxisX.LabelStyle.ForeColor = My.Settings.GChartFontColor
            Chart1.ChartAreas(0).AxisX.TitleForeColor = My.Settings.GChartFontColor
            Chart1.ChartAreas(0).AxisY.LabelStyle.ForeColor = My.Settings.GChartFontColor
            Chart1.ChartAreas(0).AxisY.TitleForeColor = My.Settings.GChartFontColor
            ' Replays the saved view through the menu items' own click handlers while
            ' changingTables is still True. If the saved value matches none of the three cases,
            ' nothing is clicked.
            Select Case My.Settings.TableGraphView
                Case "View All"
                    ViewAllToolStripMenuItem.PerformClick()
                Case "View Graph"
                    ViewGraphToolStripMenuItem1.PerformClick()
                Case "View Table"
                    ViewTableToolStripMenuItem1.PerformClick()
            End Select
            ' Cleared only after the replayed clicks, so those clicks run while the flag still
            ' reports that the view is changing.
            changingTables = False 'flag used to avoid updates when graphview is changing

            ' Layout is suspended until the ResumeLayout call at the end; if a step in between
            ' throws, the Catch skips that call.
            Me.SuspendLayout()
            ' Set here and again after the panels are collapsed below, since collapsing a panel
            ' can change the split.
            SplitContainer2.SplitterDistance = My.Settings.TableSplitter2Location


            'this is for the doublebuffer of the datagridview and the chart
            Dim dgType As Type = Me.DataGridView1.GetType()
            ' DoubleBuffered is a protected property, so it is set through reflection with
            ' NonPublic and Instance flags. Buffering both controls reduces flicker when they
            ' repaint.
            dgType.InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.SetProperty Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, DataGridView1, New Object() {True})
            Dim [cType] As Type = Me.Chart1.GetType()
            [cType].InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.SetProperty Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, Chart1, New Object() {True})

            ' Copying cells to the clipboard takes only the values, never the header text.
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView1.AutoResizeColumns()
            DataGridView1.AllowUserToOrderColumns = False

            'Math textbox on toolstrip
            MathToolStripComboBox1.Text = My.Settings.TableMathAdjustment
            ' The math operation and operand start from the values saved in the settings.
            MathToolStripTextBox1.Text = My.Settings.TableMathValue
            TablesComboBox.BackColor = My.Settings.GToolBackColor
            TablesComboBox.ForeColor = My.Settings.GToolFontColor
            TablesComboBox.Font = My.Settings.GToolFontStyle
            MathToolStripComboBox.BackColor = My.Settings.GToolBackColor
            MathToolStripComboBox.ForeColor = My.Settings.GToolFontColor
            MathToolStripComboBox.Font = My.Settings.GToolFontStyle
            MathToolStripComboBox1.BackColor = My.Settings.GToolBackColor
            MathToolStripComboBox1.ForeColor = My.Settings.GToolFontColor
            MathToolStripComboBox1.Font = My.Settings.GToolFontStyle
            ' The menu captions carry the saved percentage; for example, a setting of 5 gives
            ' "Increase 5%" and "Decrease 5%".
            IncreaseToolStripMenuItem.Text = "Increase " & My.Settings.TableShortCutValue & "%"
            DecreaseToolStripMenuItem.Text = "Decrease " & My.Settings.TableShortCutValue & "%"

            SelectToolStripButton.Checked = True
            ' Sets the check marks, panel visibility and chart tool buttons directly for the saved
            ' view. Panel1 holds the grid and Panel2 the chart, since "View Table" collapses
            ' Panel2.
            Select Case My.Settings.TableGraphView
                Case "View All"
                    ViewGraphToolStripMenuItem1.Checked = False
                    ViewTableToolStripMenuItem1.Checked = False
                    ViewAllToolStripMenuItem.Checked = True
                    SplitContainer2.Panel1Collapsed = False
                    SplitContainer2.Panel2Collapsed = False
                    SelectToolStripButton.Enabled = True
                    ZoomToolStripButton.Enabled = True
                    SwitchToolStripButton.Enabled = True
                Case "View Table"
                    tableView = "Datagridview"
                    ViewGraphToolStripMenuItem1.Checked = False
                    ViewTableToolStripMenuItem1.Checked = True
                    ViewAllToolStripMenuItem.Checked = False
                    SplitContainer2.Panel1Collapsed = False
                    SplitContainer2.Panel2Collapsed = True
                    ' The Select, Zoom and Switch buttons are disabled only in the table-only
                    ' view, where the chart panel is hidden.
                    SelectToolStripButton.Enabled = False
                    ZoomToolStripButton.Enabled = False
                    SwitchToolStripButton.Enabled = False
                Case "View Graph"
                    tableView = "Chart"
                    ViewGraphToolStripMenuItem1.Checked = True
                    ViewTableToolStripMenuItem1.Checked = False
                    ViewAllToolStripMenuItem.Checked = False
                    SplitContainer2.Panel1Collapsed = True
                    SplitContainer2.Panel2Collapsed = False
                    SelectToolStripButton.Enabled = True
                    ZoomToolStripButton.Enabled = True
                    SwitchToolStripButton.Enabled = True
            End Select
            ' Reapplied after the collapse changes above so the saved split position takes effect
            ' last.
            SplitContainer2.SplitterDistance = My.Settings.TableSplitter2Location
            Me.ResumeLayout()
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Load", ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' The Try block is empty, so resizing does no work here.
    ''' </summary>
    Private Sub frmTables_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The handler is empty, so cells keep the grid's default formatting.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
    End Sub

    ''' <summary>
    ''' Sorts a click into one of four cases and sets the selection mode, the selection and the
    ''' current cell to match. Example without AsDataTable: a click on column 3's header gives
    ''' RowIndex -1 and ColumnIndex 3, so the case is "Column Header"; column 3 is selected and the
    ''' current cell becomes row 0, column 3.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' The grid's built-in header cells report index -1, which is the default header index
            ' used here.
            Dim offset As Integer = -1
            Dim cellType As String = "Cell Edit"
            ' When AsDataTable is true, row 0 and column 0 of the grid act as the headers, so the
            ' first data cell is at (1,1) instead of (0,0).
            If AsDataTable Then offset = 0
            If e.RowIndex = offset And e.ColumnIndex = offset Then cellType = "Both Headers"
            If e.RowIndex = offset And Not e.ColumnIndex = offset Then cellType = "Column Header"
            If Not e.RowIndex = offset And e.ColumnIndex = offset Then cellType = "Row Header"

            Select Case cellType
                Case "Both Headers"
                    ' offset + 1 is the first data row or column: 0 normally and 1 when
                    ' AsDataTable. A corner click makes that cell current and selects every cell.
                    DataGridView1.CurrentCell = DataGridView1.Rows(offset + 1).Cells(offset + 1)
                    DataGridView1.SelectAll()
                Case "Row Header"
                    ' Setting SelectionMode clears the existing selection, so the mode is set
                    ' before the row is selected.
                    DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    DataGridView1.Rows(e.RowIndex).Selected = True
                    DataGridView1.CurrentCell = DataGridView1.Rows(e.RowIndex).Cells(offset + 1)
                Case "Column Header"
                    DataGridView1.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    DataGridView1.Columns(e.ColumnIndex).Selected = True
                    DataGridView1.CurrentCell = DataGridView1.Rows(offset + 1).Cells(e.ColumnIndex)
                Case "Cell Edit"
                    DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
                    ' Item takes the column index first and the row index second.
                    DataGridView1.Item(e.ColumnIndex, e.RowIndex).Selected = True
                    DataGridView1.CurrentCell = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex)
            End Select
            offset = 0
            cellType = Nothing
        Catch ex As Exception
            ' A failure, such as an index outside the grid, is logged rather than shown to the
            ' user.
            frmMain.WriteErrorLog("frmTables-Error Datagridview CellClick", ex.Message, ex.StackTrace)
        End Try
    End Sub


End Class
