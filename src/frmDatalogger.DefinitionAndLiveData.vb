Imports System.IO
Imports System.Threading
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Fills the channel grids. "Definition File" reads defFileLocation (or iData joined by "$"),
    ''' "Log File" the definitions of a log, "Comparison File" the comparison grid only, "Clear"
    ''' empties them. Every grid ends with the Time row that the channel loops stop before.
    ''' </summary>
    Public Sub OpenDefinition(ByVal iType As String, ByVal iData As String)
        Dim iLines() As String
        Dim i As Integer = 0
        Try
            Select Case iType
                Case "Definition File", "Log File"
                    If iType = "Log File" Then
                        iLines = Split(iData, "$")
                    ElseIf iData = "" Then
                        iLines = File.ReadAllLines(defFileLocation)
                    Else
                        iLines = Split(iData, "$")
                    End If
                    lcls.clearChannels()
                    DataGridViewTabStats.Rows.Clear()
                    ' i counts the channels added, so a line that cannot be read leaves no gap.
                    For Each iLine As String In iLines
                        If iType = "Log File" Then
                            If lcls.addLogFileRows(iLine, i) Then i += 1
                        Else
                            If lcls.addDefinedRows(iLine, i) Then i += 1
                        End If
                    Next
                    channelCount = i
                    DataGridViewLiveData.Rows.Add(" ", "Time", "00:00:00.000 sec")
                    If iType = "Definition File" Then
                        frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Text = "Trending Template: " & Path.GetFileName(defFileLocation)
                        frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Tag = defFileLocation
                    End If

                Case "Comparison File"
                    ' Only the comparison grid is filled; the channel arrays keep the open data.
                    DataGridViewOverlayData.Rows.Clear()
                    For Each iLine As String In Split(iData, "$")
                        If lcls.addComparisonFileRows(iLine, i) Then i += 1
                    Next
                    DataGridViewOverlayData.Rows.Add(" ", "Time", "00:00:00.000 sec")
                    Exit Sub

                Case "Clear"
                    lcls.clearChannels()
                    DataGridViewTabStats.Rows.Clear()
                    DataGridViewOverlayData.Rows.Clear()
                    Array.Clear(channelDefinition, 0, channelDefinition.Length)
                    Array.Clear(hardwareName, 0, hardwareName.Length)
                    Array.Clear(channelName, 0, channelName.Length)
                    Array.Clear(channelNumb, 0, channelNumb.Length)
                    Array.Clear(channelMin, 0, channelMin.Length)
                    Array.Clear(channelMax, 0, channelMax.Length)
                    Array.Clear(channelGraph, 0, channelGraph.Length)
                    Array.Clear(channelGraphColor, 0, channelGraphColor.Length)
                    Array.Clear(channelUnits, 0, channelUnits.Length)
                    Array.Clear(channelGaugeColor, 0, channelGaugeColor.Length)
                    Array.Clear(channelGaugeWarnLow, 0, channelGaugeWarnLow.Length)
                    Array.Clear(channelGaugeWarnHigh, 0, channelGaugeWarnHigh.Length)
                    channelCount = 0
            End Select

            LoadXY_Data()
            frmDataGauges.initialize_Gauges()
        Catch ex As Exception
            If iType = "Definition File" Then MsgBox("Error loading definition file: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A table of text columns: time, one per channel row of the grid, and the comment last.
    ''' </summary>
    Private Sub CreateDataTable(ByVal iName As String)
        Dim newTable As New DataTable(iName)
        Dim grid As DataGridView = DataGridViewLiveData
        If iName = "cTable" Then grid = DataGridViewOverlayData
        For i As Integer = 0 To grid.RowCount
            newTable.Columns.Add()
        Next
        If iName = "cTable" Then cTable = newTable Else dTable = newTable
    End Sub

    ''' <summary>
    ''' Leaves one series, "Series0" (the comment track), and a one minute time axis. The strip
    ''' line and the legends stay as they are.
    ''' </summary>
    Public Sub InitializeChartDisplay(ByVal chartName As String)
        Dim iChart As Chart = Chart1
        If chartName = "Chart2" Then iChart = Chart2

        iChart.Series.Clear()
        Dim iSeries As New Series("Series0")
        iSeries.ChartArea = "ChartArea1"
        iSeries.ChartType = SeriesChartType.FastPoint
        iSeries.Legend = "Legend1"
        iSeries.MarkerBorderColor = System.Drawing.Color.LightGray
        iSeries.MarkerColor = System.Drawing.Color.Gold
        iSeries.MarkerSize = 12
        iSeries.MarkerStyle = MarkerStyle.Diamond
        iSeries.XValueType = ChartValueType.DateTime
        iChart.Series.Add(iSeries)

        iChart.ChartAreas(0).AxisX.Minimum = 0
        iChart.ChartAreas(0).AxisX.Maximum = 0.0006944444444444445
        iChart.ChartAreas(0).AxisX.Title = "Time (mm:ss)"
        iChart.ChartAreas(0).AxisX.LabelStyle.Format = "mm:ss"
        iChart.ChartAreas(0).CursorX.SelectionStart = Double.NaN
        iChart.ChartAreas(0).CursorX.SelectionEnd = Double.NaN
    End Sub

    ''' <summary>
    ''' Clicks a ToolStrip1 button as a user's click does: ItemClicked runs with Checked as it was,
    ''' then CheckOnClick toggles it. Under Mono, PerformClick raises only the button's own Click.
    ''' </summary>
    Friend Sub PerformToolClick(ByVal iButton As ToolStripButton)
        If Not (iButton.Enabled And iButton.Available) Then Exit Sub
        ToolStrip1_ItemClicked(ToolStrip1, New ToolStripItemClickedEventArgs(iButton))
        If iButton.CheckOnClick Then iButton.Checked = Not iButton.Checked
    End Sub

#Region "Live Data"
    ''' <summary>
    ''' Background thread started by Scan: every DataloggerInvoke ms the grid update runs on the
    ''' form's thread.
    ''' </summary>
    Private Sub AddGridDataThreadLoop()
        Thread.CurrentThread.IsBackground = True
        Do
            Thread.Sleep(My.Settings.DataloggerInvoke)
            Try
                If Not addGridDataPaused Then Me.Invoke(addGridDataDel)
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Sub AddChartDataThreadLoop()
        Thread.CurrentThread.IsBackground = True
        Do
            Thread.Sleep(My.Settings.DataloggerInvoke)
            Try
                Me.Invoke(addChartDataDel)
            Catch ex As Exception
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Reads each channel from its hardware array into the live grid and the gauges. While
    ''' recording, the values are added to dTable as "value$unit" and charted.
    ''' </summary>
    Private Sub AddGridData()
        Try
            Dim newRow As DataRow = dTable.NewRow
            Dim iValue, iUnit As String
            Dim traceString As String = ""
            Dim logTrigger As Integer = 1

            For i As Integer = 0 To DataGridViewLiveData.RowCount - 2
                iValue = Nothing
                iUnit = ""
                Select Case hardwareName(i)
                    Case "RS-232"
                        iValue = frmMain.ECU_Data(channelNumb(i))
                        iUnit = frmMain.ECU_Unit(channelNumb(i))
                    Case "Innovate"
                        iValue = frmMain.Innovate_Data(channelNumb(i))
                        iUnit = frmMain.Innovate_Unit(channelNumb(i))
                    Case "Belrivo"
                        iValue = frmMain.Belrivo_Data(channelNumb(i))
                        iUnit = frmMain.Belrivo_Unit(channelNumb(i))
                    Case "Math File"
                        iValue = mathDataArray(channelNumb(i), 1)
                        iUnit = mathDataArray(channelNumb(i), 2)
                End Select

                If iValue <> Nothing Then
                    If (iValue & " " & iUnit) <> CStr(DataGridViewLiveData.Item("Value", i).Value) Then
                        DataGridViewLiveData.Item("Value", i).Value = iValue & " " & iUnit
                    End If
                Else
                    DataGridViewLiveData.Item("Value", i).Value = "-"
                End If
                newRow(i + 1) = iValue & "$" & iUnit

                ' Gauge lines read "index;name;value;unit;channel", one per graphed channel.
                If channelGraph(i) = "True" Then
                    traceString = traceString & logTrigger & ";" & channelName(i) & ";" & iValue & ";" & iUnit & ";" & i & vbLf
                    logTrigger += 1
                End If
            Next

            If frmDataGauges.Visible = True Then frmDataGauges.update_Gauges_Quick(traceString.Split(vbLf))

            If RecordToolStripButton.Tag = "Record" Then
                ' The time is kept as "hh:mm:ss.fff" text, which CDate reads back.
                Dim elapsedTime As TimeSpan = Now - minvalue
                Dim timeText As String = elapsedTime.ToString
                If InStr(timeText, ".") <> 0 Then
                    timeText = Mid(timeText, 1, Len(timeText) - 4)
                Else
                    timeText = timeText & ".000"
                End If
                DataGridViewLiveData.Item("Value", DataGridViewLiveData.RowCount - 1).Value = timeText & " sec"
                newRow(0) = timeText
                dTable.Rows.Add(newRow)
                liveChartData()
            End If
            DataGridViewLiveData.AutoResizeColumn(2)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Plots the dTable rows Chart1 does not show yet, scaled as openTSVfile scales them, and
    ''' keeps the newest one in view.
    ''' </summary>
    Private Sub AddChartData()
        If Me.InvokeRequired Then
            Me.Invoke(New AddChartDataDelegate(AddressOf AddChartData))
            Exit Sub
        End If
        Try
            Dim rowData() As Object
            Dim processerData() As String
            Dim chanPerc As Double
            Dim recTime As Date

            For r As Integer = Chart1.Series("Series0").Points.Count To dTable.Rows.Count - 1
                rowData = dTable.Rows(r).ItemArray
                recTime = CDate(rowData(0))
                For channelIterator As Integer = 0 To DataGridViewLiveData.RowCount - 2
                    processerData = Split(rowData(channelIterator + 1).ToString, "$")
                    If IsNumeric(processerData(0)) Then
                        chanPerc = ((processerData(0) - channelMin(channelIterator)) / (channelMax(channelIterator) - channelMin(channelIterator))) * 100
                    Else
                        chanPerc = 0
                    End If
                    If chanPerc > 100 Then chanPerc = 100
                    If chanPerc < 0 Then chanPerc = 0
                    Chart1.Series("S" & channelIterator).Points.AddXY(recTime.ToOADate, chanPerc)
                    Chart1.Series("S" & channelIterator).Points(Chart1.Series("S" & channelIterator).Points.Count - 1).ToolTip = channelName(channelIterator)
                Next
                ' The comment is the last column: -3 marks one, -10 none.
                If rowData(UBound(rowData)).ToString <> "" Then
                    Chart1.Series("Series0").Points.AddXY(recTime.ToOADate, -3)
                Else
                    Chart1.Series("Series0").Points.AddXY(recTime.ToOADate, -10)
                End If

                If recTime.ToOADate > Chart1.ChartAreas(0).AxisX.Maximum Then
                    Chart1.ChartAreas(0).AxisX.Maximum = recTime.ToOADate
                    Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(recTime.ToOADate - Chart1.ChartAreas(0).AxisX.ScaleView.Size)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Charts the newest recorded row and, while an overlay is shown, recounts its statistics
    ''' over the recorded rows with createChartData and shows them.
    ''' </summary>
    Private Sub liveChartData()
        AddChartData()
        If DataLoaded = False Or currentChart < 0 Or dTable.Rows.Count = 0 Then Exit Sub
        createChartData("")
        updateChartData()
    End Sub
#End Region

#Region "Comparison"
    ''' <summary>
    ''' "Copy" keeps the dTable (Chart1) or cTable (Chart2) rows between iStart and iEnd (chart X
    ''' values) in oTable; "Paste" draws oTable on Chart1's "O" series from iPosition; "Export"
    ''' saves the rows between iStart and iEnd as a log file; "Select" selects the overlay cells
    ''' visited by dTable rows iStart to iEnd.
    ''' </summary>
    Private Sub comparisonDataSub(ByVal iAction As String, ByVal iStart As Object, ByVal iEnd As Object, ByVal iPosition As Object, ByVal iSource As String)
        Try
            Select Case iAction
                Case "Copy", "Export"
                    Dim sourceTable As DataTable = dTable
                    If iSource = "Chart2" Then sourceTable = cTable
                    Dim xStart As Double = Math.Min(CDbl(iStart), CDbl(iEnd))
                    Dim xEnd As Double = Math.Max(CDbl(iStart), CDbl(iEnd))
                    Dim selTable As DataTable = sourceTable.Clone
                    For Each row As DataRow In sourceTable.Rows
                        Dim xValue As Double = CDate(row(0)).ToOADate
                        If xValue >= xStart And xValue <= xEnd Then selTable.ImportRow(row)
                    Next

                    If iAction = "Copy" Then
                        oTable = selTable
                        comparisonData(0) = CStr(iStart)
                        comparisonData(1) = CStr(iEnd)
                        PasteToolStripMenuItem.Enabled = True
                        Exit Sub
                    End If

                    ' An exported selection is a saved log file, so it needs registration too.
                    If frmMain.isRegistered = False Then
                        MsgBox("Please Register software to enable saving of data.")
                        Exit Sub
                    End If
                    SaveFileDialog2.InitialDirectory = frmMain.userFolder
                    If SaveFileDialog2.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    Dim fileWriter As New StreamWriter(SaveFileDialog2.FileName)
                    fileWriter.WriteLine(frmMain.myVersion & ";" & fileData(1) & ";" & fileData(2) & ";" & fileData(3))
                    fileWriter.WriteLine(selTable.Columns.Count - 1)
                    fileWriter.WriteLine(Timer1.Interval)
                    fileWriter.WriteLine(CreateHeaderDataString)
                    fileWriter.WriteLine("Session Data")
                    For Each row As DataRow In selTable.Rows
                        fileWriter.WriteLine(String.Join(vbTab, row.ItemArray))
                    Next
                    fileWriter.Close()
                    NotificationManager.Show(Me, SaveFileDialog2.FileName & " saved successfully!", Color.Blue, 800)

                Case "Paste"
                    If oTable.Rows.Count = 0 Then Exit Sub
                    For Each rcs As Series In Chart1.Series
                        If Mid(rcs.Name, 1, 1) = "O" Then rcs.Points.Clear()
                    Next
                    ' Chart X values are days; the first copied row is drawn at iPosition and the
                    ' others keep their distance from it.
                    overlayPosition = New Date(TimeSpan.FromDays(CDbl(iPosition)).Ticks)
                    overlayPosition2 = overlayPosition
                    Dim firstTime As Date = CDate(oTable.Rows(0)(0))
                    For Each row As DataRow In oTable.Rows
                        Dim myDateTime As Date = overlayPosition.Add(CDate(row(0)) - firstTime)
                        For o As Integer = 0 To DataGridViewLiveData.RowCount - 2
                            Dim avgData() As String = Split(row(o + 1).ToString, "$")
                            Dim myPercent As Double = 0
                            If IsNumeric(avgData(0)) Then
                                myPercent = ((CDbl(avgData(0)) - CDbl(channelMin(o))) / (CDbl(channelMax(o)) - CDbl(channelMin(o)))) * 100
                            End If
                            If myPercent > 100 Then myPercent = 100
                            If myPercent < 0 Then myPercent = 0
                            Chart1.Series("O" & o).Points.AddXY(myDateTime.ToOADate, myPercent)
                            Chart1.Series("O" & o).Points(Chart1.Series("O" & o).Points.Count - 1).ToolTip = channelName(o) & " {overlay}"
                        Next
                    Next
                    comparisonType = iSource
                    comparisonData(2) = CStr(overlayPosition.ToOADate)
                    MoveToolStripButton.Enabled = True
                    RemoveOverlayToolStripMenuItem.Enabled = True
                    Chart1.Invalidate()

                Case "Select"
                    Dim iRowIdx, iColIdx As Integer
                    Dim rowStart As Integer = Math.Min(CInt(iStart), CInt(iEnd))
                    Dim rowEnd As Integer = Math.Max(CInt(iStart), CInt(iEnd))
                    For r As Integer = rowStart To rowEnd
                        Dim dataArray() As Object = dTable.Rows(r).ItemArray
                        Dim cVal() As String = Split(dataArray(colLocation + 1).ToString, "$")
                        Dim rVal() As String = Split(dataArray(rowLocation + 1).ToString, "$")
                        If colarray(3) = "Increment" Then
                            iColIdx = CInt(cVal(0))
                        Else
                            iColIdx = 0
                            For iDig As Integer = 0 To AvgDataGridView.ColumnCount - 1
                                If colValues(iDig) >= CDbl(cVal(0)) Then Exit For
                                iColIdx = iColIdx + 1
                            Next
                        End If
                        If rowarray(3) = "Increment" Then
                            iRowIdx = CInt(rVal(0))
                        Else
                            iRowIdx = 0
                            For iDig As Integer = 0 To AvgDataGridView.RowCount - 1
                                If rowValues(iDig) >= CDbl(rVal(0)) Then Exit For
                                iRowIdx = iRowIdx + 1
                            Next
                        End If
                        If iColIdx > AvgDataGridView.ColumnCount - 1 Then iColIdx = AvgDataGridView.ColumnCount - 1
                        If iRowIdx > AvgDataGridView.RowCount - 1 Then iRowIdx = AvgDataGridView.RowCount - 1
                        AvgDataGridView(iColIdx, iRowIdx).Selected = True
                        If tablearray(1) = frmTables.CurrentTable Then frmTables.DataGridView1(iColIdx, iRowIdx).Selected = True
                    Next
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
