' Handles each click on the data logger's main toolbar by routing on the clicked item's caption
' text. Its branches switch between the trend, overlay, X-Y and stats views, set chart interaction
' modes, connect and record live data, and save, open, close and export logged data. The caption
' is the only routing key, so each Case string must match the toolbar exactly, including the
' ampersand in "&Save" and "&Open". Several branches act on another button through
' PerformToolClick: Stop on Record, disconnect on Stop, autosave on Save, Close on Save and a
' second Zoom click on Pan. State is shared through form fields such as dTable, LogFileName,
' autoSave, fileData and frmDataloggerViewType, and through button Tags, notably
' SaveToolStripButton.Tag, which Record sets to "edited", a successful save clears and Close
' checks.
Imports WeifenLuo.WinFormsUI.Docking
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Threading
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports System.Globalization.CultureInfo
Imports System.Drawing.Imaging
Imports System.Text

Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Runs on the UI thread for every toolbar click, so the chart, grid and file work below runs
    ''' synchronously and blocks the form until it finishes.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Dim ItemName As String = e.ClickedItem.Text
        ' A caption that matches no case falls through the Select and nothing happens; chart1,
        ' chart2 and chart3 call straight into the chart routines.
        Select Case ItemName
            Case "chart1"
                Start_Overlay()
            Case "chart2"
                createChartData("")
            Case "chart3"
                updateChartData()
            ' The four view tabs act as a radio group: each branch checks its own tab, unchecks
            ' the other three and shows its panes by collapsing split-container panels. Panel1 of
            ' SplitContainerTrend_Others is collapsed only for Trend.
            Case "Trend", "Overlay", "X-Y", "Stats"
                Select Case e.ClickedItem.Text
                    Case "Trend"
                        TabTrend.Checked = True
                        TabOverlay.Checked = False
                        TabXY.Checked = False
                        TabStats.Checked = False
                        SplitContainerTrend_Others.Panel1Collapsed = True
                        PanToolStripButton.Visible = True
                        SelectToolStripButton.Visible = True
                        ZoomToolStripButton.Visible = True
                        MoveToolStripButton.Visible = True

                        ' Trend shows the data drop-down and hides every overlay-specific tool;
                        ' the other tab branches do not touch the pan, select, zoom and move
                        ' buttons, so those keep their current visibility.
                        DataToolStripDropDownButton.Visible = True
                        ToolStripSeparator17.Visible = False
                        OverlayToolStripComboBox.Visible = False
                        OverlaySelectToolStripButton.Visible = False
                        OverlayClearToolStripButton.Visible = False
                        ChartToolStripDropDownButton.Visible = False

                    Case "Overlay"
                        TabTrend.Checked = False
                        TabOverlay.Checked = True
                        TabXY.Checked = False
                        TabStats.Checked = False
                        ' Overlay opens the first pane of both nested splits, so the overlay view
                        ' shows while the X-Y and stats panes stay collapsed.
                        SplitContainerTrend_Others.Panel1Collapsed = False
                        SplitContainerOverlay_XY.Panel1Collapsed = False
                        SplitContainerOverlay_XY.Panel2Collapsed = True
                        SplitContainerOverlayXY_Stats.Panel1Collapsed = False
                        SplitContainerOverlayXY_Stats.Panel2Collapsed = True

                        ToolStripSeparator17.Visible = True
                        OverlayToolStripComboBox.Visible = True
                        OverlaySelectToolStripButton.Visible = True
                        OverlayClearToolStripButton.Visible = True
                        ChartToolStripDropDownButton.Visible = True

                        ' Overlay data is rebuilt on entry only when the overlay select button is
                        ' checked; otherwise entering the tab triggers no rebuild.
                        If OverlaySelectToolStripButton.Checked And TabOverlay.Checked Then
                            createChartData("Selection Range Changed")
                            updateChartData()
                        End If

                    Case "X-Y"
                        TabTrend.Checked = False
                        TabOverlay.Checked = False
                        TabXY.Checked = True
                        TabStats.Checked = False
                        ' X-Y uses the second pane of SplitContainerOverlay_XY, and of the overlay
                        ' tools it keeps only the select button visible.
                        SplitContainerTrend_Others.Panel1Collapsed = False
                        SplitContainerOverlay_XY.Panel1Collapsed = True
                        SplitContainerOverlay_XY.Panel2Collapsed = False
                        SplitContainerOverlayXY_Stats.Panel1Collapsed = False
                        SplitContainerOverlayXY_Stats.Panel2Collapsed = True
                        ToolStripSeparator17.Visible = True
                        OverlayToolStripComboBox.Visible = False
                        OverlaySelectToolStripButton.Visible = True
                        OverlayClearToolStripButton.Visible = False
                        ChartToolStripDropDownButton.Visible = False
                        If TabXY.Checked Then
                            ' The X-Y graph is rebuilt each time the tab is entered.
                            CreateXYGraph()
                        End If

                    Case "Stats"
                        TabTrend.Checked = False
                        TabOverlay.Checked = False
                        TabXY.Checked = False
                        TabStats.Checked = True
                        ' Stats collapses Panel1 of SplitContainerOverlayXY_Stats, which hides the
                        ' overlay and X-Y panes together. Apart from the select button, it leaves
                        ' overlay tool visibility as the previous tab set it.
                        SplitContainerTrend_Others.Panel1Collapsed = False
                        OverlaySelectToolStripButton.Visible = True
                        SplitContainerOverlayXY_Stats.Panel1Collapsed = True
                        SplitContainerOverlayXY_Stats.Panel2Collapsed = False
                        If TabStats.Checked Then
                            CreateStats()

                        End If


                End Select

            ' Selected and Filtered both rebuild the overlay tables, overlay chart, X-Y graph and
            ' statistics whatever tab is showing, then return at once.
            Case "Selected", "Filtered"

                ' Only Selected changes the mode. The Tag follows the select button's Checked
                ' state as read here: checked gives "All", unchecked gives "Selected". Filtered
                ' rebuilds with the Tag unchanged.
                If e.ClickedItem.Text = "Selected" Then
                    If OverlaySelectToolStripButton.Checked Then
                        OverlaySelectToolStripButton.Tag = "All"
                    Else
                        OverlaySelectToolStripButton.Tag = "Selected"
                    End If
                End If

                createChartData("Selection Type Changed")
                ' Resetting each DisplayIndex to the column's Index undoes any drag reordering in
                ' the averages grid, so columns show in table order again.
                For i As Integer = 0 To AvgDataGridView.Columns.Count - 1
                    AvgDataGridView.Columns(i).DisplayIndex = AvgDataGridView.Columns(i).Index
                Next
                ' The overlay chart is refreshed only after createChartData has rebuilt the tables
                ' it draws from.
                updateChartData()
                CreateXYGraph()
                CreateStats()
                Return


            Case "Clear"    'clears data from charts and avgtable

                ' The overlay tables are cleared first, then the grid is rebound to the table
                ' named in the combo box; any other combo text keeps the current DataSource.
                createChartData("Clear Values")

                Select Case OverlayToolStripComboBox.Text
                    Case "Average"
                        AvgDataGridView.DataSource = avgTable
                    Case "Point Count"
                        AvgDataGridView.DataSource = countTable
                    Case "Maximum"
                        AvgDataGridView.DataSource = maxTable
                    Case "Minimum"
                        AvgDataGridView.DataSource = minTable
                    Case "Standard Deviation"
                        AvgDataGridView.DataSource = stdevTable
                    Case "Calculated Values"
                        AvgDataGridView.DataSource = calcTable
                    Case Else

                End Select

                ' Sorting is switched off after rebinding, because rebinding can supply new
                ' columns; with sorting off, a header click cannot reorder the rows of the bound
                ' table.
                For Each column As System.Windows.Forms.DataGridViewColumn In AvgDataGridView.Columns
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next


                AvgDataGridView.AutoResizeColumns()
                AvgDataGridView.AutoResizeRows()


            ' Scroll, Zoom, Select and Move form an exclusive mode set. Each first unchecks the
            ' other three mode buttons, then applies its settings only if its own button was
            ' unchecked, so clicking an active mode changes nothing, Zoom aside. Scroll drives
            ' PanToolStripButton.
            Case "Scroll"
                If ZoomToolStripButton.Checked = True Then ZoomToolStripButton.Checked = False
                If SelectToolStripButton.Checked = True Then SelectToolStripButton.Checked = False
                If MoveToolStripButton.Checked = True Then MoveToolStripButton.Checked = False
                ' Scroll turns off zooming and cursor selection on all three charts and keeps only
                ' small scroll buttons, so the axes can only be scrolled. The overlay selection
                ' menu item is disabled because no range can be picked.
                If PanToolStripButton.Checked = False Then
                    SelectOverlayToolStripMenuItem.Enabled = False
                    Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                    Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                    Chart1.Cursor = System.Windows.Forms.Cursors.Cross
                    Chart1.ChartAreas(0).CursorX.IsUserEnabled = False
                    Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = False

                    PanToolStripButton.Checked = True
                    Chart2.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                    Chart2.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                    Chart2.Cursor = System.Windows.Forms.Cursors.Cross
                    Chart2.ChartAreas(0).CursorX.IsUserEnabled = False
                    Chart2.ChartAreas(0).CursorX.IsUserSelectionEnabled = False

                    Chart3.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                    Chart3.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                    Chart3.Cursor = System.Windows.Forms.Cursors.Cross
                    Chart3.ChartAreas(0).CursorX.IsUserEnabled = False
                    Chart3.ChartAreas(0).CursorX.IsUserSelectionEnabled = False

                End If

            Case "Zoom"
                If SelectToolStripButton.Checked = True Then SelectToolStripButton.Checked = False
                If PanToolStripButton.Checked = True Then PanToolStripButton.Checked = False
                If MoveToolStripButton.Checked = True Then MoveToolStripButton.Checked = False
                ' Zoom enables zooming and cursor selection on all three charts, so dragging a
                ' range zooms into it. The full scrollbar button set it shows includes the
                ' reset-zoom button.
                If ZoomToolStripButton.Checked = False Then
                    SelectOverlayToolStripMenuItem.Enabled = False
                    Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                    Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.All
                    Chart1.Cursor = System.Windows.Forms.Cursors.NoMove2D
                    Chart1.ChartAreas(0).CursorX.IsUserEnabled = True
                    Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True

                    ZoomToolStripButton.Checked = True
                    Chart2.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                    Chart2.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.All
                    Chart2.Cursor = System.Windows.Forms.Cursors.NoMove2D
                    Chart2.ChartAreas(0).CursorX.IsUserEnabled = True
                    Chart2.ChartAreas(0).CursorX.IsUserSelectionEnabled = True


                    Chart3.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                    Chart3.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.All
                    Chart3.Cursor = System.Windows.Forms.Cursors.NoMove2D
                    Chart3.ChartAreas(0).CursorX.IsUserEnabled = True
                    Chart3.ChartAreas(0).CursorX.IsUserSelectionEnabled = True

                Else
                    Debug.WriteLine("xxxx")
                    ' Clicking Zoom while it is already checked, with the X-Y tab active, switches
                    ' to pan mode through the pan button instead.
                    If TabXY.Checked Then
                        ' The pan button is visible only for the duration of the click. Layout is
                        ' suspended so the toolbar is not laid out for that brief visible state.
                        ToolStrip1.SuspendLayout()
                        PanToolStripButton.Visible = True
                        PerformToolClick(PanToolStripButton)
                        PanToolStripButton.Visible = False
                        ToolStrip1.ResumeLayout()
                    End If
                End If

            Case "Select"
                If ZoomToolStripButton.Checked = True Then ZoomToolStripButton.Checked = False
                If PanToolStripButton.Checked = True Then PanToolStripButton.Checked = False
                If MoveToolStripButton.Checked = True Then MoveToolStripButton.Checked = False

                ' Select enables cursor selection without zoom on Chart1 and Chart2, so a dragged
                ' range becomes a selection. Chart3 gets the no-selection setup, and the overlay
                ' selection menu item is enabled.
                If SelectToolStripButton.Checked = False Then
                    SelectOverlayToolStripMenuItem.Enabled = True
                    Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                    Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                    Chart1.Cursor = System.Windows.Forms.Cursors.Default
                    Chart1.ChartAreas(0).CursorX.IsUserEnabled = True
                    Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True

                    SelectToolStripButton.Checked = True
                    Chart2.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                    Chart2.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                    Chart2.Cursor = System.Windows.Forms.Cursors.Default
                    Chart2.ChartAreas(0).CursorX.IsUserEnabled = True
                    Chart2.ChartAreas(0).CursorX.IsUserSelectionEnabled = True

                    Chart3.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                    Chart3.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                    Chart3.Cursor = System.Windows.Forms.Cursors.Cross
                    Chart3.ChartAreas(0).CursorX.IsUserEnabled = False
                    Chart3.ChartAreas(0).CursorX.IsUserSelectionEnabled = False

                End If

            Case "Move"
                If ZoomToolStripButton.Checked = True Then ZoomToolStripButton.Checked = False
                If SelectToolStripButton.Checked = True Then SelectToolStripButton.Checked = False
                If PanToolStripButton.Checked = True Then PanToolStripButton.Checked = False
                ' Move configures only Chart1, with the same settings as Scroll; Chart2 and Chart3
                ' keep whatever mode was set before.
                If MoveToolStripButton.Checked = False Then
                    SelectOverlayToolStripMenuItem.Enabled = False
                    Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                    Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                    Chart1.Cursor = System.Windows.Forms.Cursors.Cross
                    Chart1.ChartAreas(0).CursorX.IsUserEnabled = False
                    Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = False

                    MoveToolStripButton.Checked = True
                End If

            Case "Record"
                ' Record starts recording only when connected and not already recording; in any
                ' other state it runs the stop path below.
                If ConnectToolStripButton.Checked = True And RecordToolStripButton.Checked = False Then
                    StopToolStripButton.Enabled = True
                    SaveToolStripButton.Enabled = True
                    ' Marking the save button "edited" makes Close ask whether to save; a
                    ' successful save clears the Tag again.
                    SaveToolStripButton.Tag = "edited"
                    CloseToolStripButton.Enabled = False
                    ' Chart channels are rebuilt and the recording start time is stored in
                    ' minvalue before the overlay is started.
                    CreateChartChannels(Chart1)

                    Chart1.ChartAreas(0).AxisX.LabelStyle.IsEndLabelVisible = False

                    minvalue = DateTime.Now
                    StatusLabel.Text = "Recording..."
                    StatusLabel.BackColor = System.Drawing.Color.Green
                    RecordToolStripButton.Tag = "Record"

                    Start_Overlay()
                Else
                    ' The stop path runs for Stop, for a second Record click and for a disconnect
                    ' while recording. With the DataloggerAutoSave setting on, it sets autoSave so
                    ' the Save branch builds the file name itself instead of showing a dialog.
                    RecordToolStripButton.Tag = "Stop"
                    StopToolStripButton.Enabled = False
                    StatusLabel.Text = "Live-Data..."
                    StatusLabel.BackColor = System.Drawing.Color.Cyan
                    CloseToolStripButton.Enabled = True

                    If My.Settings.DataloggerAutoSave = True Then
                        autoSave = True
                        PerformToolClick(SaveToolStripButton)
                    End If

                    If LogFileName = "None" Then
                        Me.Text = "Data & Analysis"
                        If frmMain.isRegistered = False Then
                            Me.Text = "Current Session (Disconnect for Analysis)"
                        End If
                    Else
                        ' Mid with LastIndexOf("\") + 2 turns the 0-based index of the last
                        ' backslash into the 1-based start of the file name. For C:\logs\run.tsv
                        ' the index is 7, so Mid starts at 9 and yields run.tsv; with no backslash
                        ' it starts at 1 and keeps the whole string.
                        Me.Text = "Analysis: " & Mid(LogFileName, LogFileName.LastIndexOf("\") + 2)
                        AddCommentToolStripMenuItem.Enabled = True
                    End If

                End If

            Case "Stop"
                ' Stop has no logic of its own; the Record branch handles it entirely.
                PerformToolClick(RecordToolStripButton)


            Case "Connect", "Scan"

                Try
                    ' An unchecked Connect button means this click connects; a checked one means
                    ' it disconnects.
                    If ConnectToolStripButton.Checked = False Then
                        OpenToolStripButton.Enabled = False
                        OverlaySelectToolStripButton.Enabled = False
                        OverlayClearToolStripButton.Enabled = True
                        ' An enabled save-template item is read as unsaved template changes, which
                        ' are offered for saving before the template is reloaded from disk below.
                        If SaveDefToolStripMenuItem.Enabled Then
                            If MessageBox.Show("Trending Template has changed, would you like to save changes before beginning?", "Trending Template", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                SaveDefToolStripMenuItem.PerformClick()
                                Thread.Sleep(500)
                            End If
                        End If


                        ' Without a template location nothing connects and only a notification
                        ' shows. With one, the template is parsed and dTable is built before
                        ' recording is enabled.
                        If defFileLocation <> "" Then
                            openTDTFile(defFileLocation)
                            CreateDataTable("dTable")
                            RecordToolStripButton.Enabled = True
                            StatusLabel.Text = "Live-Data..."
                            StatusLabel.BackColor = System.Drawing.Color.Cyan
                            Me.Text = "Real-Time Data"

                            addGridDataPaused = False
                            ' addGridDataPaused is cleared before the IsAlive check, so a thread
                            ' left running by an earlier disconnect resumes adding rows, and a
                            ' thread that is not alive is started.
                            If Not addGridDataRunner.IsAlive Then addGridDataRunner.Start()

                            ' A missing hardware stream only raises a warning; the form still
                            ' enters the live-data state.
                            If frmRS232.ConnectToolStripButton.Checked Or frmInnovate.ConnectToolStripButton.Checked Or frmBelrivo.ConnectToolStripButton.Checked Then

                            Else
                                NotificationManager.Show(Me, "No Hardware Detected, please verify data stream is running...", Color.Red, 3000)
                            End If
                        Else
                            NotificationManager.Show(Me, "Please load a Trending Definition Template first!", Color.Red, 4000)

                        End If

                    Else
                        ' The data thread is paused before Stop is clicked, so any autosave that
                        ' Stop triggers writes dTable while that thread adds no rows. The thread
                        ' is kept alive so the next connect can resume it.
                        addGridDataPaused = True
                        ' When recording, Stop is clicked first, so the stop path and any autosave
                        ' run before the buttons are reset.
                        If RecordToolStripButton.Checked = True Then PerformToolClick(StopToolStripButton)

                        RecordToolStripButton.Enabled = False
                        StopToolStripButton.Enabled = False
                        OpenToolStripButton.Enabled = True
                        OverlaySelectToolStripButton.Enabled = True
                        OverlayClearToolStripButton.Enabled = False
                        StatusLabel.Text = "Stand-By..."
                        StatusLabel.BackColor = System.Drawing.Color.Yellow
                        ' LogFileName holds "None" after Close, so the title names the current
                        ' session instead of a file.
                        If LogFileName = "None" Then
                            Me.Text = "Analysis: Current Session"
                        Else
                            Me.Text = "Analysis: " & Mid(LogFileName, LogFileName.LastIndexOf("\") + 2)
                            AddCommentToolStripMenuItem.Enabled = True
                        End If
                        CloseToolStripButton.Enabled = True

                    End If


                Catch ex As Exception
                    ' Any failure while connecting or disconnecting is shown in full, and the
                    ' Connect button is unchecked.
                    MsgBox(ex.ToString)
                    ConnectToolStripButton.Checked = False
                End Try

            Case "&Save"

                ' Saving requires frmMain.isRegistered; without it a message shows and nothing is
                ' written.
                If frmMain.isRegistered = False Then
                    MsgBox("Please Register software to enable saving of data.")
                    Exit Sub
                End If

                Try
                    Dim autoSaveFile As String
                    Dim fileWriter As StreamWriter
                    Dim sampleInterval As String

                    Dim viewSettingsLine As String
                    Dim i As Integer
                    Dim currentDataRow As DataRow

                    ' An empty dTable returns before any dialog appears, so no empty log is
                    ' written.
                    If dTable.Rows.Count = 0 Then
                        NotificationManager.Show(Me, "No Recorded Data available to Save!", Color.Yellow, 800)
                        Exit Sub
                    End If

                    sampleInterval = ""
                    ' frmDataloggerViewType picks the target: "Connect Enabled" saves the live
                    ' session and "Log File" re-saves an opened file. For any other value no
                    ' dialog shows, sampleInterval stays empty and the file is written to the
                    ' current LogFileName.
                    Select Case frmDataloggerViewType

                        Case "Connect Enabled"
                            ' A manual save asks for a file starting in the user folder;
                            ' cancelling returns before anything is written.
                            If autoSave = False Then
                                SaveFileDialog2.InitialDirectory = frmMain.userFolder
                                If SaveFileDialog2.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            Else
                                ' The autosave name is the program file title minus its last four
                                ' characters, then " - yyyy-MM-dd.", then the first unused number
                                ' from 0001 to 0100 with ".tsv". For example, tune.bin becomes
                                ' "tune - yyyy-MM-dd.0001.tsv". If all 100 names exist, autoSaveFile
                                ' keeps the name ending in the dot.
                                autoSaveFile = frmMain.userFolder & "\User Files\1 - Data Analysis\0 - Log Files\" & Mid(frmMain.FileTitle, 1, Len(frmMain.FileTitle) - 4) & " - " & Date.Now.ToString("yyyy-MM-dd") & "."
                                For i = 1 To 100
                                    If File.Exists(autoSaveFile & i.ToString("D4") & ".tsv") = False Then
                                        autoSaveFile = autoSaveFile & i.ToString("D4") & ".tsv"
                                        Exit For
                                    End If
                                Next
                                ' The autosave name goes into the dialog's FileName without the
                                ' dialog being shown, so the LogFileName assignment below reads it
                                ' the same way as a chosen file.
                                SaveFileDialog2.FileName = autoSaveFile
                            End If

                            ' fileData holds the fields written on the first line: the program
                            ' file title, the script name after its last backslash, and the save
                            ' time.
                            fileData(1) = frmMain.FileTitle
                            ' The script name is cut after its last backslash. For C:\a\s.txt,
                            ' length 10 and index 4, Mid starts at 6 and takes 10 - 4 - 1 = 5
                            ' characters, giving s.txt.
                            fileData(2) = Mid(frmMain.currentScript, frmMain.currentScript.LastIndexOf("\") + 2, Len(frmMain.currentScript) - frmMain.currentScript.LastIndexOf("\") - 1)
                            fileData(3) = Date.Now

                            LogFileName = SaveFileDialog2.FileName
                            frmMain.datalog_File = LogFileName
                            ' For a live session, the sample interval is the timer interval.
                            sampleInterval = Timer1.Interval

                        Case "Log File"
                            SaveFileDialog2.FileName = LogFileName
                            If SaveFileDialog2.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

                            ' An opened log takes its interval from the first semicolon field of
                            ' logfile(2); the third line this save writes likewise starts with the
                            ' interval.
                            viewSettingsLine = logfile(2)
                            Dim viewFields() As String = viewSettingsLine.Split(";")
                            sampleInterval = viewFields(0)
                            viewFields = Nothing
                            LogFileName = SaveFileDialog2.FileName
                            frmMain.datalog_File = LogFileName

                            Me.Text = "Analysis: " & Mid(LogFileName, LogFileName.LastIndexOf("\") + 2)

                    End Select


                    ' StreamWriter replaces any existing file. The layout is: the version and
                    ' fileData joined by semicolons; the column count less one, so 5 columns write
                    ' 4; the sample interval, Chart1 view minimum, maximum and position, cursor
                    ' selection start and end, and three comparisonData values; the header string;
                    ' the literal "Session Data"; then one line per dTable row.
                    fileWriter = New StreamWriter(LogFileName)
                    fileWriter.WriteLine(frmMain.myVersion & ";" & fileData(1) & ";" & fileData(2) & ";" & fileData(3))
                    Debug.WriteLine(frmMain.myVersion)
                    fileWriter.WriteLine(dTable.Columns.Count - 1)
                    Debug.WriteLine(dTable.Columns.Count)
                    Debug.WriteLine(Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum & ";" & Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum & ";" & Chart1.ChartAreas(0).AxisX.ScaleView.Position & ";" & comparisonData(0) & ";" & comparisonData(1) & ";" & comparisonData(2))
                    fileWriter.WriteLine(sampleInterval & ";" & Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum & ";" & Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum & ";" & Chart1.ChartAreas(0).AxisX.ScaleView.Position & ";" & Chart1.ChartAreas(0).CursorX.SelectionStart & ";" & Chart1.ChartAreas(0).CursorX.SelectionEnd & ";" & comparisonData(0) & ";" & comparisonData(1) & ";" & comparisonData(2))
                    Debug.WriteLine(Timer1.Interval)

                    fileWriter.WriteLine(CreateHeaderDataString)
                    Debug.WriteLine(CreateHeaderDataString)

                    fileWriter.WriteLine("Session Data")
                    For i = 0 To dTable.Rows.Count - 1
                        currentDataRow = dTable.Rows(i)
                        Dim rowText As New StringBuilder
                        ' Cells are joined with tabs, with no tab after the last cell.
                        For j As Integer = 0 To dTable.Columns.Count - 1
                            rowText.Append(currentDataRow(j).ToString)
                            If j < dTable.Columns.Count - 1 Then
                                rowText.Append(vbTab)
                            End If
                        Next

                        fileWriter.WriteLine(rowText.ToString)
                    Next i
                    fileWriter.Close()
                    fileWriter = Nothing
                    currentDataRow = Nothing
                    ' Clearing the Tag tells Close that the data no longer needs saving.
                    SaveToolStripButton.Tag = ""

                    Select Case frmDataloggerViewType
                        Case "Connect Enabled"
                            NotificationManager.Show(Me, LogFileName & " saved successfully!", Color.Blue, 800)
                            ' autoSave is reset so the next manual Save shows the dialog again.
                            autoSave = False
                        Case Else
                            NotificationManager.Show(Me, LogFileName & " saved successfully!", Color.Blue, 800)

                    End Select

                Catch ex As Exception
                    MsgBox("Error saving to data file: " & ex.ToString)
                End Try

            Case "Close"
                ''close data & clear tables
                Dim answer As String
                ' Close offers a save only when the Tag says "edited"; answering No clears the
                ' Tag, so a later Close does not ask again.
                If SaveToolStripButton.Tag = "edited" Then
                    answer = MessageBox.Show("Trending Data has been modified, would you like to save the file?", "Save Edits", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If answer = Windows.Forms.DialogResult.Yes Then
                        PerformToolClick(SaveToolStripButton)
                    Else
                        SaveToolStripButton.Tag = ""
                    End If
                End If
                ' Close returns the form to stand-by: the grid is unbound, LogFileName goes back
                ' to "None", the navigation tree label is reset, and the definition is cleared
                ' before the startup view style is applied.
                DataLoaded = False

                AvgDataGridView.DataSource = Nothing
                DataLabel.Text = "None"
                ConnectToolStripButton.Enabled = True
                CloseToolStripButton.Enabled = False
                Me.Text = "Data & Analysis"

                LogFileName = "None"
                frmMain.datalog_File = ""
                frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataAnalysis").Text = "Data Analysis: {none}"
                StatusLabel.Text = "Stand-By"
                StatusLabel.BackColor = System.Drawing.Color.Yellow
                OpenDefinition("Clear", "")
                frmDatalogger_ViewStyle("Startup")


                ' Chart1 is reinitialised, and the X scroll position of Chart1 and Chart2 moves
                ' back to the start.
                InitializeChartDisplay("Chart1")
                Chart1.ChartAreas(0).AxisX.ScaleView.Position = 0
                Chart2.ChartAreas(0).AxisX.ScaleView.Position = 0

                ' With no template loaded, the DataloggerDefinition setting supplies one. If that
                ' file exists it is reopened so the form is ready to connect; if not, the
                ' navigation tree shows no template.
                If defFileLocation = "" Then
                    defFileLocation = My.Settings.DataloggerDefinition
                End If


                If System.IO.File.Exists(defFileLocation) Then
                    OpenDefinition("Definition File", "")
                    frmDatalogger_ViewStyle("Definition Open")

                    ' Column 2 of the live grid is right-aligned, and its last row shows a zero
                    ' elapsed time.
                    DataGridViewLiveData.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    DataGridViewLiveData.Item(2, DataGridViewLiveData.RowCount - 1).Value = "00:00:00.000 sec"
                    DataGridViewLiveData.AutoResizeColumns()
                    DataGridViewLiveData.AutoResizeRows()
                    DataGridViewTabStats.AutoResizeColumns()

                Else
                    frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Text = "Trending Template: {none}"
                    frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Tag = ""
                End If

                ' Close resets the math file location to the DataloggerMathFile setting and loads
                ' it only if that file exists.
                mathFileLocation = My.Settings.DataloggerMathFile
                If System.IO.File.Exists(mathFileLocation) Then
                    LoadMathFile("")

                End If

            Case "&Open"
                OpenFileDialog1.InitialDirectory = frmMain.userFolder
                ' The dialog opens in the user folder and preselects LogFileName, which is "None"
                ' after Close.
                OpenFileDialog1.FileName = LogFileName
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If System.IO.File.Exists(OpenFileDialog1.FileName) Then
                        openTSVfile(OpenFileDialog1.FileName)
                    Else
                        ConnectToolStripButton.Enabled = True
                        CloseToolStripButton.Enabled = False
                        StatusLabel.Text = "Stand-By..."
                        StatusLabel.BackColor = System.Drawing.Color.Yellow
                        Me.Text = "Data & Analysis"
                        DataLoaded = False
                    End If

                End If

            Case "Play"
                ''play back in real time (for log files only)

            Case "Export"
                ''export to delimited file format
                Dim exportFile As String = "None"

                ' Export writes dTable to the file chosen in the CSV dialog; cancelling leaves
                ' exportFile as "None" and returns.
                Dim exportExtension As String  ''file extension
                If SaveCSVFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    exportFile = SaveCSVFileDialog1.FileName
                End If
                If exportFile = "None" Then Exit Sub

                ' The last four characters pick the format: for data.csv, Len is 8 and
                ' Mid(exportFile, 5, 4) gives ".csv". The match is case-sensitive, and because the
                ' writer is created before the Select, a name ending in anything but .dif or .csv
                ' produces an empty file.
                exportExtension = Mid(exportFile, Len(exportFile) - 3, 4)
                Dim fileWriter As StreamWriter
                fileWriter = New StreamWriter(exportFile)
                Try
                    Select Case exportExtension
                        Case ".dif"
                            Dim i, j, k As Integer
                            Dim DT_index As String
                            Dim DT_size As Integer
                            Dim metaData(11) As String
                            Dim currentDataRow As DataRow

                            DT_index = "1"
                            ' The .dif branch writes Data Interchange Format: header items TABLE,
                            ' VECTORS and TUPLES, then DATA. In the data, BOT begins each row,
                            ' "1,0" with a quoted string is a text cell, "0,value" with V is a
                            ' numeric cell, "-1,0" precedes the next BOT, and EOD ends the data.
                            fileWriter.WriteLine("TABLE" & vbNewLine & "0,1" & vbNewLine & """EXCEL""" & vbNewLine & "VECTORS")

                            ''add length vector line
                            fileWriter.WriteLine("0,  " & dTable.Rows.Count + 11)
                            fileWriter.WriteLine("""LMTR""" & vbNewLine & "TUPLES")

                            fileWriter.WriteLine("0," & dTable.Columns.Count)

                            ' DT_index is "1" followed by one "2" for each further column, then
                            ' padded with "0" up to 97 characters. Four columns give "1222" and 93
                            ' zeros; at 97 or more columns no padding is added.
                            For i = 1 To dTable.Columns.Count - 1
                                DT_index = DT_index & "2"
                            Next
                            DT_size = Len(DT_index)
                            For i = DT_size + 1 To 97
                                DT_index = DT_index & "0"
                            Next
                            fileWriter.WriteLine("""" & DT_index & """")
                            fileWriter.WriteLine("DATA" & vbNewLine & "0,0" & vbNewLine & """""" & vbNewLine & "-1,0")

                            ' Twelve metadata rows follow, each starting with a text label cell.
                            ' The loop adds one cell per channel, counting the dTable columns less
                            ' one, so 5 columns give 4 cells per row.
                            metaData(0) = "BOT" & vbNewLine & "1,0" & vbNewLine & """Input Description""" & vbNewLine
                            metaData(1) = "BOT" & vbNewLine & "1,0" & vbNewLine & """Stochiometric:""" & vbNewLine & "0,1.400000" & vbNewLine & "V" & vbNewLine
                            metaData(2) = "BOT" & vbNewLine & "1,0" & vbNewLine & """From device:""" & vbNewLine
                            metaData(3) = "BOT" & vbNewLine & "1,0" & vbNewLine & """Name:""" & vbNewLine
                            metaData(4) = "BOT" & vbNewLine & "1,0" & vbNewLine & """Unit:""" & vbNewLine
                            metaData(5) = "BOT" & vbNewLine & "1,0" & vbNewLine & """Range:""" & vbNewLine
                            metaData(6) = "BOT" & vbNewLine & "1,0" & vbNewLine & """equiv(Sample):""" & vbNewLine
                            metaData(7) = "BOT" & vbNewLine & "1,0" & vbNewLine & """to:""" & vbNewLine
                            metaData(8) = "BOT" & vbNewLine & "1,0" & vbNewLine & """equiv(Sample):""" & vbNewLine
                            metaData(9) = "BOT" & vbNewLine & "1,0" & vbNewLine & """Color:""" & vbNewLine
                            metaData(10) = "BOT" & vbNewLine & "1,0" & vbNewLine & """-End-""" & vbNewLine
                            metaData(11) = "BOT" & vbNewLine & "1,0" & vbNewLine & """Session 1""" & vbNewLine
                            For i = 0 To dTable.Columns.Count - 2
                                metaData(0) = metaData(0) & "1,0" & vbNewLine & """""" & vbNewLine
                                ' The Stochiometric row already holds a numeric cell for the first
                                ' channel, so it gets empty text cells only from the second
                                ' channel on.
                                If i >= 1 Then
                                    metaData(1) = metaData(1) & "1,0" & vbNewLine & """""" & vbNewLine
                                End If
                                metaData(2) = metaData(2) & "1,0" & vbNewLine & """""" & vbNewLine
                                ' Channel names and units come from columns 0 and 2 of
                                ' DataGridViewLiveData at row i, so the live grid needs at least
                                ' as many rows as there are channels.
                                metaData(3) = metaData(3) & "1,0" & vbNewLine & """" & DataGridViewLiveData(0, i).Value.ToString & """" & vbNewLine
                                metaData(4) = metaData(4) & "1,0" & vbNewLine & """" & DataGridViewLiveData(2, i).Value.ToString & """" & vbNewLine
                                ' The range rows hold channelMin and channelMax per channel as
                                ' numbers. The equiv rows hold the fixed values 0 and 1024, and
                                ' the color row holds channelGraphColor converted through
                                ' cls.Hex2Dec.
                                metaData(5) = metaData(5) & "0," & channelMin(i) & vbNewLine & "V" & vbNewLine
                                metaData(6) = metaData(6) & "0,0" & vbNewLine & "V" & vbNewLine
                                metaData(7) = metaData(7) & "0," & channelMax(i) & vbNewLine & "V" & vbNewLine
                                metaData(8) = metaData(8) & "0,1024" & vbNewLine & "V" & vbNewLine
                                metaData(9) = metaData(9) & "0," & cls.Hex2Dec(channelGraphColor(i)) & vbNewLine & "V" & vbNewLine
                                metaData(10) = metaData(10) & "1,0" & vbNewLine & """""" & vbNewLine
                                metaData(11) = metaData(11) & "1,0" & vbNewLine & """""" & vbNewLine

                            Next

                            ' Each metadata row is closed with "-1,0" before it is written;
                            ' together with the "BOT" that opens the next row, this separates the
                            ' rows.
                            For i = 0 To UBound(metaData)
                                metaData(i) = metaData(i) & "-1,0"
                                fileWriter.WriteLine(metaData(i))
                            Next

                            fileWriter.WriteLine("BOT")

                            ' dTable.Rows(0) is written as text cells and every later row as
                            ' numeric cells; with no rows, Rows(0) throws and the Catch reports
                            ' the error.
                            currentDataRow = dTable.Rows(0)
                            For j = 0 To dTable.Columns.Count - 1
                                fileWriter.WriteLine("1,0")
                                fileWriter.WriteLine("""" & currentDataRow(j).ToString & """")
                            Next

                            fileWriter.WriteLine("-1,0")

                            For k = 1 To dTable.Rows.Count - 1
                                currentDataRow = dTable.Rows(k)
                                fileWriter.WriteLine("BOT")
                                For j = 0 To dTable.Columns.Count - 1
                                    fileWriter.WriteLine("0," & currentDataRow(j).ToString)
                                    fileWriter.WriteLine("V")
                                Next
                                fileWriter.WriteLine("-1,0")

                            Next k
                            fileWriter.WriteLine("EOD")

                        ' CSV writes each dTable row as comma-joined ToString values, with no
                        ' header line and no quoting.
                        Case ".csv"
                            Dim currentDataRow As DataRow
                            For Each currentDataRow In dTable.Rows
                                Dim rowText As New StringBuilder
                                For i As Integer = 0 To dTable.Columns.Count - 1
                                    rowText.Append(currentDataRow(i).ToString)
                                    If i < dTable.Columns.Count - 1 Then
                                        rowText.Append(",")
                                    End If
                                Next
                                fileWriter.WriteLine(rowText.ToString)
                            Next

                    End Select
                Catch ex As Exception
                    MsgBox("Error exporting data file: " & ex.ToString)
                Finally
                    ' The writer is closed in Finally, so the file handle is released even when
                    ' writing fails.
                    fileWriter.Close()
                End Try


        End Select

    End Sub


End Class
