' Drives the data logger's live sampling, log file loading and search filtering, all of which
' share dTable, recordedData and the chart series named "S" plus a channel index. On each timer
' tick, Timer1_Tick reads the current RS-232 and Innovate values into the live grid and, while
' recording, appends a row to dTable. BackgroundWorker1_DoWork loads a tab-separated log into
' dTable and Chart1, with ProgressChanged reporting lines read and RunWorkerCompleted announcing
' the end. The search menu reads a saved filter line and blanks the chart points of every dTable
' row that fails it; reapplying first restores points blanked by an earlier filter.
Imports System.ComponentModel
Imports System.IO
Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Builds one sample per tick. Column 0 holds the elapsed time since StartTime, and column i +
    ''' 1 holds grid row i's value stored as "value$unit". The grid's last row is excluded from
    ''' sampling because it shows the elapsed recording time.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        'This is a realtime plot
        Try
            Dim currentTime As DateTime = DateTime.Now
            Dim elapsedTime As TimeSpan = currentTime.Subtract(StartTime)
            Dim newRow As DataRow = dTable.NewRow
            Dim i As Integer
            Dim hardware As String

            'Check whether the charts X value type is a datetime type.
            If Chart1.Series(0).XValueType = DataVisualization.Charting.ChartValueType.DateTime Then
                ' A DateTime axis keeps raw ticks; otherwise the time is stored as seconds with
                ' three decimals, e.g. 65.1234 s becomes "65.123".
                newRow(0) = elapsedTime.Ticks
                recordedData(0) = newRow(0)
            Else
                newRow(0) = FormatNumber(elapsedTime.TotalSeconds, 3)
                recordedData(0) = newRow(0)
            End If

            ' Only the RS-232 and Innovate cases write anything. Rows for the other hardware names
            ' keep the empty cells of a fresh row in both the grid and newRow.
            For i = 0 To DataGridViewLiveData.RowCount - 2
                hardware = hardwareName(i)
                Select Case hardware
                    Case "RS-232"
                        If frmMain.ECU_Data(channelNumb(i)) <> Nothing Then

                            ' The cell is written only when its text would change, so unchanged
                            ' values are not reassigned on every tick.
                            If (frmMain.ECU_Data(channelNumb(i)) & " " & frmMain.ECU_Unit(channelNumb(i))) <> DataGridViewLiveData.Item("Value", i).Value.ToString Then
                                DataGridViewLiveData.Item("Value", i).Value = (frmMain.ECU_Data(channelNumb(i)) & " " & frmMain.ECU_Unit(channelNumb(i)))
                            End If
                        Else
                            DataGridViewLiveData.Item("Value", i).Value = "-"
                        End If
                        recordedData(i + 1) = frmMain.ECU_Data(channelNumb(i))
                        newRow(i + 1) = (frmMain.ECU_Data(channelNumb(i)) & "$" & frmMain.ECU_Unit(channelNumb(i)))

                    Case "Innovate"
                        If frmMain.Innovate_Data(channelNumb(i)) <> Nothing Then
                            If (frmMain.Innovate_Data(channelNumb(i)) & " " & frmMain.Innovate_Unit(channelNumb(i))) <> DataGridViewLiveData.Item("Value", i).Value.ToString Then
                                DataGridViewLiveData.Item("Value", i).Value = (frmMain.Innovate_Data(channelNumb(i)) & " " & frmMain.Innovate_Unit(channelNumb(i)))
                            End If
                        Else
                            DataGridViewLiveData.Item("Value", i).Value = "-"
                        End If
                        recordedData(i + 1) = frmMain.Innovate_Data(channelNumb(i))
                        newRow(i + 1) = (frmMain.Innovate_Data(channelNumb(i)) & "$" & frmMain.Innovate_Unit(channelNumb(i)))

                    Case "Belrivo"

                    Case "AEM"

                    Case "PLX"

                End Select
            Next

            'Configure the elapsed time for the live gauge data view
            If RecordToolStripButton.Tag = "Record" Then
                'Check whether the charts X value type is a datetime type.
                If Chart1.Series(0).XValueType = DataVisualization.Charting.ChartValueType.DateTime Then
                    ' Rebuilds a TimeSpan from column 0 in whichever unit was chosen above, so the
                    ' display matches what was stored.
                    elapsedTime = TimeSpan.FromTicks(newRow(0).ToString)
                Else
                    elapsedTime = TimeSpan.FromSeconds(FormatNumber(newRow(0).ToString, 3))
                End If
                ' TimeSpan text has seven fractional digits when the fraction is non-zero, so
                ' cutting the last four leaves milliseconds, e.g. "00:01:05.1234567" shows
                ' "00:01:05.123 sec". A whole-second span has no dot and gets ".000" appended.
                If InStr(elapsedTime.ToString, ".") <> 0 Then
                    DataGridViewLiveData.Item("Value", DataGridViewLiveData.RowCount - 1).Value = Mid(elapsedTime.ToString, 1, Len(elapsedTime.ToString) - 4) & " sec"
                Else
                    DataGridViewLiveData.Item("Value", DataGridViewLiveData.RowCount - 1).Value = elapsedTime.ToString & ".000" & " sec"
                End If

            End If

            'define the x-axis based on the value type
            If RecordToolStripButton.Tag = "Record" Then
                ' Rows enter dTable only while recording, and liveChartData runs after the row is
                ' added.
                dTable.Rows.Add(newRow)
                liveChartData()
            End If
            ' Any exception in the tick is swallowed, so a bad reading drops that sample and the
            ' next tick tries again.
            DataGridViewLiveData.AutoResizeColumn(2)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Joins channelDefinition for every grid row, the last row included, with newlines between
    ''' entries and none at the end; three rows give "a", newline, "b", newline, "c".
    ''' </summary>
    Private Function CreateHeaderDataString() As String
        Dim txt As String = ""
        For i = 0 To DataGridViewLiveData.RowCount - 1
            txt = txt & channelDefinition(i)
            If i <> DataGridViewLiveData.RowCount - 1 Then
                txt = txt & vbNewLine
            End If
        Next
        Return txt
    End Function

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked


    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening

        Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads a log file into dTable and the chart. Only the "tsv" type is parsed; any other
    ''' extension falls through without loading rows, yet DataLoaded is still set. Started on the
    ''' worker's thread, it re-enters itself on the UI thread, which owns every control it fills.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        If Me.InvokeRequired Then
            ' Invoke waits until the UI-thread pass returns, so this worker call, and with it
            ' RunWorkerCompleted, finishes only after loading is done.
            Me.Invoke(New System.ComponentModel.DoWorkEventHandler(AddressOf BackgroundWorker1_DoWork), sender, e)
            Exit Sub
        End If

        Try
            LogFileName = OpenFileDialog1.FileName
            frmMain.datalog_File = LogFileName 'save to pass to DTA later
            CloseToolStripButton.Enabled = True
            ConnectToolStripButton.Enabled = False

            StatusLabel.Text = "Analysis..."
            StatusLabel.BackColor = System.Drawing.Color.Red
            'Read text file into a string buffer  (Note: not implemented readings above 2GB)
            logfile = IO.File.ReadAllLines(LogFileName)
            Application.DoEvents()

            'Determine the type of log file being read, tsv, csv, json, etc.
            AnalysisType = LCase(Mid(LogFileName, LogFileName.LastIndexOf(".") + 2, 3))

            Dim fileChannelCount As Integer
            Dim i As Integer
            fileChannelCount = 0
            i = 0
            Dim channelList As String = ""
            defFileLocation = "Imported from Log File..."
            Select Case AnalysisType
                Case "tsv"
                    Try
                        Dim datStartTime As Date = Now

                        fileChannelCount = logfile(1)

                        ToolStripProgressBar.Maximum = UBound(logfile)
                        ToolStripProgressBar.Visible = True
                        ProgressLabel.Visible = True

                        ' Collects count - 1 names. Since i never reaches fileChannelCount - 1 in
                        ' this loop, each name is followed by "$"; a count of 3 gives "A$B$".
                        For i = 0 To fileChannelCount - 2
                            'Capture the channel names from the log file
                            channelList &= logfile(i + 3)

                            If i <> (fileChannelCount - 1) Then channelList &= "$"

                        Next


                        OpenDefinition("Log File", channelList)

                        frmDatalogger_ViewStyle("Log File Open")

                        CreateChartChannels(Chart1)

                        CreateDataTable("dTable")

                        For Each stn As DataVisualization.Charting.Series In Chart1.Series() 'add the channels to the chart from the live view data
                            If stn.Tag = "True" Then
                                stn.Enabled = True
                            Else
                                stn.Enabled = False
                            End If
                        Next

                        'Obtain the range of recorded datalog times to dimension the x-axis
                        recordedData = Split(logfile(UBound(logfile)), vbTab, , CompareMethod.Binary)
                        ' The first field of the last data line must parse as a Date; it sets the
                        ' right end of the X axis as an OLE Automation date.
                        Dim startTimeBB As Date = recordedData(0)
                        Chart1.ChartAreas(0).AxisX.Maximum = startTimeBB.ToOADate

                        For i = (4 + fileChannelCount) To UBound(logfile)

                            Dim newRow As DataRow
                            newRow = dTable.NewRow
                            recordedData = Split(logfile(i), vbTab, , CompareMethod.Binary)
                            Dim td As Date = CDate(recordedData(0))

                            'create a new row for the datatable with the datalog time in seconds
                            newRow(0) = recordedData(0)

                            Dim indx As Integer = 0
                            For Each stn As DataVisualization.Charting.Series In Chart1.Series
                                ' Channel series are named "S" plus the channel index, so
                                ' stripping the first character gives the index, and the data
                                ' column is index + 1 because column 0 holds the time.
                                If stn.Name <> "Series0" And Mid(stn.Name, 1, 1) <> "O" Then
                                    indx = Mid(stn.Name, 2, Len(stn.Name) - 1)
                                    newRow(indx + 1) = recordedData(indx + 1)
                                    Dim m() As String = Split(recordedData(indx + 1), "$", , CompareMethod.Binary)
                                    Dim perc As Double
                                    If IsNumeric(m(0)) Then
                                        ' Plots the reading as a percentage of the channel's
                                        ' range; with min 0 and max 200, a value of 50 gives 25,
                                        ' and 250 gives 125, which is clamped to 100 below.
                                        ' Non-numeric readings plot as 0.
                                        perc = ((m(0) - channelMin(indx)) / (channelMax(indx) - channelMin(indx))) * 100
                                    Else
                                        perc = 0
                                    End If
                                    If perc > 100 Then perc = 100
                                    If perc < 0 Then perc = 0
                                    Chart1.Series("S" & indx).Points.AddXY(td.ToOADate, perc)
                                ElseIf stn.Name = "Series0" Then
                                    ' Series0 gets a zero point at every timestamp, so it has one
                                    ' point per data row.
                                    Chart1.Series("Series0").Points.AddXY(td.ToOADate, 0)
                                End If
                            Next
                            dTable.Rows.Add(newRow)
                            ' Reports the line index rather than a percentage; ProgressChanged
                            ' uses it both as the bar value and as a size figure.
                            BackgroundWorker1.ReportProgress(i)
                        Next


                        ToolStripProgressBar.Visible = False
                        ProgressLabel.Visible = False

                        Dim datEndTime As Date = Now
                        Dim datDifference As TimeSpan = (datEndTime - datStartTime)
                        ' Lines per second, guarded so a load that took no measurable time yields
                        ' 0 instead of dividing by zero.
                        Dim datRate As Integer = If(datDifference.TotalSeconds > 0, CInt(UBound(logfile) / datDifference.TotalSeconds), 0)

                    Catch ex As Exception
                        ' After an inner failure the method still goes on to resume the chart and
                        ' mark the data as loaded.
                        MsgBox("Error loading chart data...")
                        Me.Text = "Data & Analysis"
                        Me.Enabled = True
                    End Try

                Case "csv"

            End Select
            'after the chart series have been drawn, de-refresh to redraw
            Chart1.Series.ResumeUpdates()
            Chart1.Series.Invalidate()

            DataLoaded = True

            SaveToolStripButton.Tag = ""
            SaveToolStripButton.Enabled = False
            Me.Enabled = True
            Me.ResumeLayout()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Opening Log File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim strTemp As String = "Plotting Data...(" & Fix(e.ProgressPercentage / 1000) & "KB of " & Fix(UBound(logfile) / 1000) & "KB)"
        If strTemp <> ProgressLabel.Text Then
            ProgressLabel.Text = strTemp
            ToolStripProgressBar.Value = e.ProgressPercentage
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Runs whenever DoWork returns, including after a failed load, because both catch blocks
        ' in DoWork handle the error themselves.
        NotificationManager.Show(Me, "Data Trending File Opened Successfully (@" & 9999 & " bps)", System.Drawing.Color.Blue, 800)
    End Sub

    Private Sub SearchToolStripMenuItem_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles SearchToolStripMenuItem.DropDownItemClicked
        DGVContextMenuStrip.Hide()

        'read a list of defined filters from the saved search file. This file is created
        'from the search properties dialog.
        Dim operatorText, conjunction As String
        'make sure that the search file actually exists before attempting to read it
        If IO.File.Exists(frmDataloggerSearch.filterFile) Then
        Else
            ' With no search file, the selection resets to 0 and nothing is filtered.
            filterSelection = 0
            MessageBox.Show("Search.dsm cannot be found!", "Search Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            filterSelection = e.ClickedItem.Tag

            ' Clears any earlier filter first. A filter blanks all channels at the same index
            ' together, so an empty S0 point marks a hidden row, and every channel's point at that
            ' index is shown again.
            For timeIndex = 0 To dTable.Rows.Count - 1
                If Chart1.Series("S0").Points().Item(timeIndex).IsEmpty = True Then
                    For dv = 0 To (DataGridViewLiveData.RowCount - 2)
                        Chart1.Series("S" & dv).Points.Item(timeIndex).IsEmpty = False
                    Next
                End If
            Next

            Dim listOfDefinedSearches() As String = File.ReadAllLines(frmDataloggerSearch.filterFile)


            ' The menu item's Tag is the line number in the search file. A line is the filter name
            ' followed by groups of four ";"-separated fields: conjunction, channel name,
            ' operator, value. For example, "Hot;and;X;>;100" is one condition.
            Dim logicfilter() As String = Split(listOfDefinedSearches(e.ClickedItem.Tag), ";")
            ' The name check stops a filter from running when the file's line order no longer
            ' matches the menu.
            If logicfilter(0) <> e.ClickedItem.Text Then
                MessageBox.Show("Search.dsm file does not match!" & vbNewLine & vbNewLine & logicfilter(0) & " <> " & e.ClickedItem.Text, "Search Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            Me.SuspendLayout()

            'step through the search logic and perform a filter process.
            'Loop through logic until the end is reached
            '  perform a search of each row for entries that match the logic

            Dim channelNumb, filterNumb As Integer
            Dim channelIndex As String = ""
            For filterNumb = 1 To UBound(logicfilter) - 1 Step 4
                For channelNumb = 0 To DataGridViewLiveData.RowCount - 2
                    ' Channels are matched by the name in grid column 1. A name with no match adds
                    ' an empty entry, and its condition never holds.
                    If DataGridViewLiveData.Item(1, channelNumb).Value = logicfilter(filterNumb + 1) Then
                        channelIndex = channelIndex & channelNumb & ";"
                        Exit For
                    End If
                Next
                ' When no grid row matches, the loop leaves channelNumb one past RowCount - 2, so
                ' an empty entry is added.
                If channelNumb > DataGridViewLiveData.RowCount - 2 Then channelIndex = channelIndex & ";"

            Next
            Dim channelList() As String
            ' channelIndex always ends with ";", so Split yields a trailing empty element, which
            ' is why the loop below stops at UBound - 1; "2;;" gives two conditions.
            channelList = Split(channelIndex, ";")

            Dim timeSpans As Integer
            For timeSpans = 0 To dTable.Rows.Count - 1
                Dim Filter = True
                Dim Result = True
                Dim ItemList() As Object = dTable.Rows(timeSpans).ItemArray  'Get all of the data for 1 complete row
                Dim logicFilter1() = logicfilter
                For channels = 0 To UBound(channelList) - 1
                    Dim m() As Object
                    ' The data column is the grid index + 1, and only the part before "$" is
                    ' compared. An unmatched channel gets an empty operator and therefore fails.
                    m = Split(If(channelList(channels) = "", "", ItemList(channelList(channels) + 1)), "$")
                    operatorText = If(channelList(channels) = "", "", logicFilter1((channels * 4) + 3))
                    Result = True
                    Select Case operatorText
                        ' Result is cleared when "sample op saved value" does not hold; e.g. ">"
                        ' with 100 saved and a sample of 100 clears it. Unknown operators always
                        ' clear it.
                        Case "equals =", "="
                            If CDbl(logicFilter1((channels * 4) + 4)) <> CDbl(m(0)) Then
                                Result = False
                            End If
                        Case "does not equal <>", "<>"
                            If CDbl(logicFilter1((channels * 4) + 4)) = CDbl(m(0)) Then
                                Result = False
                            End If
                        Case "is greater than >", ">"
                            If CDbl(logicFilter1((channels * 4) + 4)) >= CDbl(m(0)) Then
                                Result = False
                            End If
                        Case "is greater than or equal to >=", ">="
                            If CDbl(logicFilter1((channels * 4) + 4)) > CDbl(m(0)) Then
                                Result = False
                            End If
                        Case "is less than <", "<"
                            If CDbl(logicFilter1((channels * 4) + 4)) <= CDbl(m(0)) Then
                                Result = False
                            End If
                        Case "is less than or equal to <=", "<="
                            If CDbl(logicFilter1((channels * 4) + 4)) < CDbl(m(0)) Then
                                Result = False
                            End If
                        Case Else
                            Result = False
                    End Select
                    ' Conditions combine strictly left to right with no precedence. "and" keeps
                    ' Filter only when Result holds, "or" sets it when either holds, and any other
                    ' word lets a failed condition clear it. With A false, "and" B true, "or" C
                    ' true, the row ends up true.
                    conjunction = logicFilter1((channels * 4) + 1)
                    If conjunction = "and" Then
                        If Filter And Result = True Then
                        Else
                            Filter = False
                        End If
                    ElseIf conjunction = "or" Then
                        If Filter Or Result = True Then
                            Filter = True
                        Else
                            Filter = False
                        End If
                    Else
                        If Result = False Then
                            Filter = False
                        End If
                    End If
                Next channels

                ' A failing row is hidden by marking its point empty in every channel series. This
                ' relies on chart point indices matching dTable row indices.
                If Filter = False Then
                    For dv = 0 To (DataGridViewLiveData.RowCount - 2)
                        Chart1.Series("S" & dv).Points.Item(timeSpans).IsEmpty = True
                    Next
                End If
            Next timeSpans

            Chart1.ChartAreas(0).AxisX.Title = "Time (mm:ss)                {Filtered: " & e.ClickedItem.Text & "}"

            createChartData("")
            CreateXYGraph()

            ' These items act on the filtered view, so they become available only after a filter
            ' has been applied.
            RemoveFilterToolStripMenuItem.Enabled = True
            GoToNextToolStripMenuItem.Enabled = True
            GoToPreviousToolStripMenuItem.Enabled = True
            Me.ResumeLayout()
            Exit Sub
        Catch ex As Exception
            MsgBox("Error loading Filter Items: " & Err.Description)
            Exit Sub
        End Try
    End Sub
    Private Sub LiveData_ContextMenuStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles LiveData_ContextMenuStrip.ItemClicked
        Select Case e.ClickedItem.Text
            Case "Edit Channel Properties..."
                ' Forwards to the menu item so that both entry points run the same handler; other
                ' items do nothing.
                ViewChannelPropertiesToolStripMenuItem.PerformClick()
            Case Else
        End Select

    End Sub

    Private Sub frmDatalogger_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' SplitterDistance throws for a value the container cannot take, so a bad stored
            ' setting is ignored and later splitters keep their current distance. SplitContainer5
            ' follows SplitContainer1 rather than a setting of its own.
            SplitContainer1.SplitterDistance = My.Settings.DataloggerSplitContainer1
            SplitContainer3.SplitterDistance = My.Settings.DataloggerSplitContainer3
            SplitContainer5.SplitterDistance = SplitContainer1.SplitterDistance
        Catch ex As Exception

        End Try
    End Sub
End Class
