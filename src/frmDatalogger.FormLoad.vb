' Prepares the datalogger window when it loads. It applies the saved chart and grid appearance
' settings to three charts and five data grids, and restores the window's toolbar, size, position
' and maximized state. It then builds the filter menu, the axis units and the initial Chart1
' display. After that, the chart strip lines and zoom are adjusted, which must wait until the
' chart display has been initialized. The math script, table definition and overlay files are
' loaded only if their saved paths exist on disk. Last, it constructs the chart and grid worker
' threads and delegates and selects the pan tool, while the errLoc checkpoints record how far
' loading got.
Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region " Form Functions - Functions are not interdependant on other parts "

    'All Datalogger form code is broken up into 4 main portions
    'Form Functions - Functions are not interdependant on other parts
    'Calculation Functions - Specific function or Calculations
    'Data Functions - Functions dealing with Grid, DataTables, & Charts
    'List Window Functions - Functions dealing with Definition, Script, and other Other List Window objects


#Region " All Initialization code... as in load form, intialize data, load settings, etc. "
    ''' <summary>
    ''' Runs from the form's Load event. Each step sits in one Try block, so the first exception
    ''' skips every later step. In that case the form stays open with only the settings applied up
    ''' to that point.
    ''' </summary>
    Private Sub frmDatalogger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Routine used to track location of Exceptions
        Dim errLoc As String = "0"

        ' errLoc is raised at checkpoints through the block, so the error message can show the
        ' last stage that was reached before a failure.
        Try

            ' Layout is held off while dozens of appearance properties change, so the form is laid
            ' out once in the Finally block rather than after each assignment.
            Me.SuspendLayout()

            ' The toolbar's visibility comes from a saved user setting, so it reappears as the
            ' user last left it.
            ToolStrip1.Visible = My.Settings.DataloggerToolStrip

            '1.600 - Populate initial menu settings
            '------------Change the chart area back color ----------------Start
            Dim ChartAreaCount As Integer = 0
            ' The counter starts at 0 and the loop stops once it is above 0, so the body runs
            ' exactly once and styles only chart area 0 of Chart1.
            Do Until ChartAreaCount > 0
                ' Chart1's control back color is set together with its chart area, so the space
                ' outside the plot matches the area's gradient start color.
                Chart1.ChartAreas(ChartAreaCount).BackColor = My.Settings.GChartBackColor
                Chart1.BackColor = My.Settings.GChartBackColor
                Chart1.ChartAreas(ChartAreaCount).BackSecondaryColor = My.Settings.GChartBackColor2
                Chart1.ChartAreas(ChartAreaCount).BackGradientStyle = My.Settings.GChartGradient
                Chart1.ChartAreas(ChartAreaCount).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
                Chart1.ChartAreas(ChartAreaCount).AxisX.TitleFont = My.Settings.GChartFontStyle
                Chart1.ChartAreas(ChartAreaCount).AxisX.LabelStyle.ForeColor = My.Settings.GChartFontColor
                Chart1.ChartAreas(ChartAreaCount).AxisX.TitleForeColor = My.Settings.GChartFontColor
                Chart1.ChartAreas(ChartAreaCount).AxisX.LabelStyle.ForeColor = My.Settings.GChartFontColor
                Chart1.ChartAreas(ChartAreaCount).AxisX.TitleForeColor = My.Settings.GChartFontColor
                ' Chart1 needs at least two legends here. A missing legend throws, and the error
                ' is reported with errLoc still "0".
                Chart1.Legends(0).BackColor = Color.Transparent
                Chart1.Legends(0).ForeColor = My.Settings.GChartFontColor
                ' Legend 0 is hidden, while legend 1 below gets the saved font and color.
                Chart1.Legends(0).Enabled = False
                Chart1.Legends(1).BackColor = Color.Transparent
                Chart1.Legends(1).ForeColor = My.Settings.GChartFontColor
                Chart1.Legends(1).Font = My.Settings.GChartFontStyle

                ' The X axis title is set on area 0 by a fixed index rather than the loop counter.
                Chart1.ChartAreas(0).AxisX.Title = "Time (mm:ss)"

                ' The same saved grid color is used for grid lines, tick marks and axis lines on
                ' both axes, so the chart frame is drawn in one color.
                Chart1.ChartAreas(ChartAreaCount).AxisX.MajorGrid.LineColor = My.Settings.GChartGridColor
                Chart1.ChartAreas(ChartAreaCount).AxisX.MajorTickMark.LineColor = My.Settings.GChartGridColor
                Chart1.ChartAreas(ChartAreaCount).AxisX.MinorGrid.LineColor = My.Settings.GChartGridColor
                Chart1.ChartAreas(ChartAreaCount).AxisX.MinorTickMark.LineColor = My.Settings.GChartGridColor

                Chart1.ChartAreas(ChartAreaCount).AxisY.MajorGrid.LineColor = My.Settings.GChartGridColor
                Chart1.ChartAreas(ChartAreaCount).AxisY.MajorTickMark.LineColor = My.Settings.GChartGridColor
                Chart1.ChartAreas(ChartAreaCount).AxisY.MinorGrid.LineColor = My.Settings.GChartGridColor
                Chart1.ChartAreas(ChartAreaCount).AxisY.MinorTickMark.LineColor = My.Settings.GChartGridColor

                Chart1.ChartAreas(ChartAreaCount).AxisX.LineColor = My.Settings.GChartGridColor
                Chart1.ChartAreas(ChartAreaCount).AxisY.LineColor = My.Settings.GChartGridColor

                ' Raising the counter to 1 ends the loop after this first pass.
                ChartAreaCount = ChartAreaCount + 1
            Loop
            ' Each chart's area 0 gets the saved selection color on both cursors, so a highlighted
            ' range looks the same on all three charts.
            Chart1.ChartAreas(0).CursorX.SelectionColor = My.Settings.GChartSelectionColor
            Chart1.ChartAreas(0).CursorY.SelectionColor = My.Settings.GChartSelectionColor

            Chart2.ChartAreas(0).CursorX.SelectionColor = My.Settings.GChartSelectionColor
            Chart2.ChartAreas(0).CursorY.SelectionColor = My.Settings.GChartSelectionColor

            Chart3.ChartAreas(0).CursorX.SelectionColor = My.Settings.GChartSelectionColor
            Chart3.ChartAreas(0).CursorY.SelectionColor = My.Settings.GChartSelectionColor

            ' Chart2 is styled like Chart1's area, but only its legend 1 is touched, and that
            ' legend is left enabled.
            Chart2.ChartAreas(0).BackColor = My.Settings.GChartBackColor
            Chart2.BackColor = My.Settings.GChartBackColor
            Chart2.ChartAreas(0).BackSecondaryColor = My.Settings.GChartBackColor2
            Chart2.ChartAreas(0).BackGradientStyle = My.Settings.GChartGradient
            Chart2.ChartAreas(0).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
            Chart2.ChartAreas(0).AxisX.TitleFont = My.Settings.GChartFontStyle
            Chart2.ChartAreas(0).AxisX.LabelStyle.ForeColor = My.Settings.GChartFontColor
            Chart2.ChartAreas(0).AxisX.TitleForeColor = My.Settings.GChartFontColor
            Chart2.ChartAreas(0).AxisX.LabelStyle.ForeColor = My.Settings.GChartFontColor
            Chart2.ChartAreas(0).AxisX.TitleForeColor = My.Settings.GChartFontColor
            Chart2.Legends(1).BackColor = Color.Transparent
            Chart2.Legends(1).ForeColor = My.Settings.GChartFontColor
            Chart2.Legends(1).Font = My.Settings.GChartFontStyle

            Chart2.ChartAreas(0).AxisX.MajorGrid.LineColor = My.Settings.GChartGridColor
            Chart2.ChartAreas(0).AxisX.MajorTickMark.LineColor = My.Settings.GChartGridColor
            Chart2.ChartAreas(0).AxisX.MinorGrid.LineColor = My.Settings.GChartGridColor
            Chart2.ChartAreas(0).AxisX.MinorTickMark.LineColor = My.Settings.GChartGridColor

            Chart2.ChartAreas(0).AxisY.MajorGrid.LineColor = My.Settings.GChartGridColor
            Chart2.ChartAreas(0).AxisY.MajorTickMark.LineColor = My.Settings.GChartGridColor
            Chart2.ChartAreas(0).AxisY.MinorGrid.LineColor = My.Settings.GChartGridColor
            Chart2.ChartAreas(0).AxisY.MinorTickMark.LineColor = My.Settings.GChartGridColor

            Chart2.ChartAreas(0).AxisX.LineColor = My.Settings.GChartGridColor
            Chart2.ChartAreas(0).AxisY.LineColor = My.Settings.GChartGridColor

            ' Chart3 follows the same scheme as Chart2, except that legend 0 is styled and no
            ' legend font is set.
            Chart3.ChartAreas(0).BackColor = My.Settings.GChartBackColor
            Chart3.BackColor = My.Settings.GChartBackColor
            Chart3.ChartAreas(0).BackSecondaryColor = My.Settings.GChartBackColor2
            Chart3.ChartAreas(0).BackGradientStyle = My.Settings.GChartGradient
            Chart3.ChartAreas(0).AxisX.LabelStyle.Font = My.Settings.GChartFontStyle
            Chart3.ChartAreas(0).AxisX.TitleFont = My.Settings.GChartFontStyle
            Chart3.ChartAreas(0).AxisX.LabelStyle.ForeColor = My.Settings.GChartFontColor
            Chart3.ChartAreas(0).AxisX.TitleForeColor = My.Settings.GChartFontColor
            Chart3.ChartAreas(0).AxisX.LabelStyle.ForeColor = My.Settings.GChartFontColor
            Chart3.ChartAreas(0).AxisX.TitleForeColor = My.Settings.GChartFontColor
            Chart3.Legends(0).BackColor = Color.Transparent
            Chart3.Legends(0).ForeColor = My.Settings.GChartFontColor

            Chart3.ChartAreas(0).AxisX.MajorGrid.LineColor = My.Settings.GChartGridColor
            Chart3.ChartAreas(0).AxisX.MajorTickMark.LineColor = My.Settings.GChartGridColor
            Chart3.ChartAreas(0).AxisX.MinorGrid.LineColor = My.Settings.GChartGridColor
            Chart3.ChartAreas(0).AxisX.MinorTickMark.LineColor = My.Settings.GChartGridColor

            Chart3.ChartAreas(0).AxisY.MajorGrid.LineColor = My.Settings.GChartGridColor
            Chart3.ChartAreas(0).AxisY.MajorTickMark.LineColor = My.Settings.GChartGridColor
            Chart3.ChartAreas(0).AxisY.MinorGrid.LineColor = My.Settings.GChartGridColor
            Chart3.ChartAreas(0).AxisY.MinorTickMark.LineColor = My.Settings.GChartGridColor

            Chart3.ChartAreas(0).AxisX.LineColor = My.Settings.GChartGridColor
            Chart3.ChartAreas(0).AxisY.LineColor = My.Settings.GChartGridColor

            '------------Change the chart area back color ----------------End

            ' ------------- change the Background color of the Combo box
            OverlayToolStripComboBox.BackColor = My.Settings.DataToolColor
            ' The tree view shares the saved tool color with the overlay combo box above it.
            TreeView1.BackColor = My.Settings.DataToolColor
            ' The window's saved size and position are restored before the maximize check, so the
            ' saved bounds still apply once the window is un-maximized.
            Me.Size = My.Settings.frmDataloggerSize
            Me.Location = My.Settings.frmDataloggerLocation
            ' The window is only maximized when the setting is True, and it is never restored
            ' here.
            If My.Settings.ChildMaximized = True Then Me.WindowState = FormWindowState.Maximized

            ' ------------- turn Double_buffering to prevent data flicker
            Me.Chart1.GetType().InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.SetProperty, Nothing, Me.Chart1, New Object() {True})
            ' Chart2 gets the same reflection call as Chart1.
            Me.Chart2.GetType().InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.SetProperty, Nothing, Me.Chart2, New Object() {True})
            ' Chart3 gets the same reflection call as Chart1.
            Me.Chart3.GetType().InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.SetProperty, Nothing, Me.Chart3, New Object() {True})

            ' The form opens with only the first panel of the main split container showing, since
            ' the second panel is collapsed.
            SplitContainerMain.Panel2Collapsed = True

            ' Every grid gets the same saved font and colors for headers, cells, selection and
            ' alternating rows, so each tab looks alike. DataLabel is colored here as well, to
            ' blend with the average grid's background.
            AvgDataGridView.ColumnHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            AvgDataGridView.RowHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            AvgDataGridView.ColumnHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            AvgDataGridView.RowHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            AvgDataGridView.ColumnHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            AvgDataGridView.RowHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataLabel.BackColor = My.Settings.GDataGridBackColor
            AvgDataGridView.BackgroundColor = My.Settings.GDataGridBackColor
            AvgDataGridView.DefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            AvgDataGridView.DefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            AvgDataGridView.DefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            AvgDataGridView.DefaultCellStyle.SelectionForeColor = My.Settings.GDataGridSelectionFontColor
            AvgDataGridView.AlternatingRowsDefaultCellStyle.BackColor = My.Settings.GDataGridBackColorAlternating

            ' DataGridView2 receives the same appearance block as AvgDataGridView.
            DataGridView2.ColumnHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridView2.RowHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridView2.RowHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridView2.RowHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridView2.BackgroundColor = My.Settings.GDataGridBackColor
            DataGridView2.DefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridView2.DefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridView2.DefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            DataGridView2.DefaultCellStyle.SelectionForeColor = My.Settings.GDataGridSelectionFontColor
            DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = My.Settings.GDataGridBackColorAlternating

            ' ---- Make LiveData font settings same as other tabs.
            DataGridViewLiveData.ColumnHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            ' DataGridViewLiveData receives the same appearance block as AvgDataGridView.
            DataGridViewLiveData.RowHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridViewLiveData.ColumnHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewLiveData.RowHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewLiveData.ColumnHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewLiveData.RowHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewLiveData.BackgroundColor = My.Settings.GDataGridBackColor
            DataGridViewLiveData.DefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewLiveData.DefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewLiveData.DefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            DataGridViewLiveData.DefaultCellStyle.SelectionForeColor = My.Settings.GDataGridSelectionFontColor
            DataGridViewLiveData.AlternatingRowsDefaultCellStyle.BackColor = My.Settings.GDataGridBackColorAlternating

            ' ---- Make OverlayData font settings same as other tabs.
            DataGridViewOverlayData.ColumnHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            ' DataGridViewOverlayData receives the same appearance block as AvgDataGridView.
            DataGridViewOverlayData.RowHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridViewOverlayData.ColumnHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewOverlayData.RowHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewOverlayData.ColumnHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewOverlayData.RowHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewOverlayData.BackgroundColor = My.Settings.GDataGridBackColor
            DataGridViewOverlayData.DefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewOverlayData.DefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewOverlayData.DefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            DataGridViewOverlayData.DefaultCellStyle.SelectionForeColor = My.Settings.GDataGridSelectionFontColor
            DataGridViewOverlayData.AlternatingRowsDefaultCellStyle.BackColor = My.Settings.GDataGridBackColorAlternating

            ' The stats grid receives the same appearance block as the other grids.
            DataGridViewTabStats.ColumnHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridViewTabStats.RowHeadersDefaultCellStyle.Font = My.Settings.GDataGridFontStyle
            DataGridViewTabStats.ColumnHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewTabStats.RowHeadersDefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewTabStats.ColumnHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewTabStats.RowHeadersDefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewTabStats.BackgroundColor = My.Settings.GDataGridBackColor
            DataGridViewTabStats.DefaultCellStyle.BackColor = My.Settings.GDataGridBackColor
            DataGridViewTabStats.DefaultCellStyle.ForeColor = My.Settings.GDataGridFontColor
            DataGridViewTabStats.DefaultCellStyle.SelectionBackColor = My.Settings.GDataGridSelectionBackColor
            DataGridViewTabStats.DefaultCellStyle.SelectionForeColor = My.Settings.GDataGridSelectionFontColor
            DataGridViewTabStats.AlternatingRowsDefaultCellStyle.BackColor = My.Settings.GDataGridBackColorAlternating

            'Setup initial Search Combo Box
            LoadFilterMenu()

            'Setup initial X and Y axis units
            LoadXY_Data()

            ' Checkpoint "1" marks that the filter menu and the axis units were built. An
            ' exception inside InitializeChartDisplay is therefore reported as "1".
            errLoc = "1"
            ' Chart1 is set up by name before the strip line and zoom changes below, which read
            ' Chart1's and Chart2's axes and strip lines.
            InitializeChartDisplay("Chart1")
            ' Checkpoint "2" covers the strip line and zoom steps, so a chart without a strip line
            ' on AxisY is reported with "2".
            errLoc = "2"

            'Change the interval offset to 0 for BoostStripLine on Chart1 and Chart2
            Chart1.ChartAreas(0).AxisY.StripLines(0).IntervalOffset = 0
            ' Setting the border width to 0 removes the strip line's outline, leaving only its
            ' fill.
            Chart1.ChartAreas(0).AxisY.StripLines(0).BorderWidth = 0
            Chart2.ChartAreas(0).AxisY.StripLines(0).IntervalOffset = 0
            Chart2.ChartAreas(0).AxisY.StripLines(0).BorderWidth = 0

            ' Zooming to the axis's own Minimum and Maximum sets the scale view to the full axis
            ' range, so the chart starts unzoomed. Chart2 receives the same treatment.
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(Chart1.ChartAreas(0).AxisX.Minimum, Chart1.ChartAreas(0).AxisX.Maximum)

            Chart2.ChartAreas(0).AxisX.ScaleView.Zoom(Chart2.ChartAreas(0).AxisX.Minimum, Chart2.ChartAreas(0).AxisX.Maximum)

            'Load Math Script file for Advanced functions 
            mathFileLocation = My.Settings.DataloggerMathFile
            ' The math file is loaded only when the saved path points to an existing file. A
            ' missing file is skipped silently, and no message is shown.
            If IO.File.Exists(mathFileLocation) Then
                LoadMathFile("")
                errLoc = "6"
            End If

            'Load Table Definition
            defFileLocation = My.Settings.DataloggerDefinition
            ' Checkpoint "3" is set before the existence check, so an exception while opening the
            ' definition is reported as "3".
            errLoc = "3"
            ' The view style is switched to "Definition Open" only after OpenDefinition has run,
            ' and both steps are skipped when the saved definition file is missing.
            If IO.File.Exists(defFileLocation) Then
                Call OpenDefinition("Definition File", "")
                Call frmDatalogger_ViewStyle("Definition Open")
                ' Checkpoint "4" covers the live data grid edits that follow.
                errLoc = "4"

                'Right align the Time column.
                DataGridViewLiveData.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The zero time text is written into the grid's last row. If the grid has no rows,
                ' RowCount - 1 is -1, the item access throws, and the message shows checkpoint
                ' "4".
                DataGridViewLiveData.Item(2, DataGridViewLiveData.RowCount - 1).Value = "00:00:00.000 sec"

                'Automatically resize the grids once data has been loaded.
                DataGridViewLiveData.AutoResizeColumns()
                DataGridViewLiveData.AutoResizeRows()
                ' Only the columns of the stats grid are resized, and its rows keep their heights.
                DataGridViewTabStats.AutoResizeColumns()
            End If

            'Load Table Overlay
            tableOverlayLocation = My.Settings.DataloggerOverlay
            ' The overlay template is loaded only when the saved path exists. The same path is
            ' passed as the template's location.
            If IO.File.Exists(tableOverlayLocation) Then
                LoadOverlayTemplate(tableOverlayLocation, "")
                errLoc = "5"
            End If

            ' The chart and grid worker threads are constructed here but not started in this
            ' method. Each delegate points at the matching Add method, so data can be added on the
            ' form's own thread.
            addChartDataRunner = New Threading.Thread(AddressOf AddChartDataThreadLoop)
            addChartDataDel = New AddChartDataDelegate(AddressOf AddChartData)
            ' Checkpoint "5" also marks that the chart worker was created, so an exception while
            ' creating the grid worker is reported as "5".
            errLoc = "5"
            addGridDataRunner = New Threading.Thread(AddressOf AddGridDataThreadLoop)
            addGridDataDel = New AddGridDataDelegate(AddressOf AddGridData)
            addChartDataDel = New AddChartDataDelegate(AddressOf AddChartData)

            'Set the default datetime to no value
            minvalue = Date.MinValue

            ' Mono: the 1 px wide grid's scroll bars make its paint throw once it is unbound.
            DataGridView2.ScrollBars = ScrollBars.None
            'Initial call to ensure all thread delegation is setup properly
            DataGridView2.DataSource = FillOverlayDetailTable(-1, -1)
            ' The pan tool is selected by performing its click as the last load step, so it runs
            ' against charts that are already styled, initialized and zoomed.
            PerformToolClick(PanToolStripButton)

        Catch ex As Exception
            ' The message shows the last checkpoint and the full exception text. For example, a
            ' failure inside InitializeChartDisplay shows "(1: " followed by the exception
            ' details.
            MsgBox("Error loading form (" & errLoc & ": " & ex.ToString())
        Finally
            ' The form's layout resumes even when an exception occurs.
            Me.ResumeLayout()
        End Try

    End Sub

#End Region

#Region " New Overlay Code "

#End Region

#Region " View Style "


#End Region         'View Style

#Region " Alarm Setup Window Functions (tbdAlarms) "


#End Region             'Alarm Setup Functions

#End Region         'Form Functions

End Class
