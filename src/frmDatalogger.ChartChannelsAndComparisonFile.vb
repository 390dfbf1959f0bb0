' Builds the chart series for the live and comparison charts, and loads a tab-separated comparison
' log into Chart2 and the cTable data table. CreateChartChannels gives each channel a pair of
' series: a solid one named "S" plus its index and a dashed one named "O" plus its index.
' openTSVComparisonfile reads the file into logfile and takes file details, channel count, saved
' view and channel names from its header lines. It then calls OpenDefinition,
' CreateChartChannels(Chart2) and CreateDataTable in that order, fills cTable and the scaled "S"
' series one line at a time, and restores the saved zoom. Chart updates stay suspended from series
' creation until the end, on both the success and the error path.
#Region "Imports"

Imports System.Data
Imports WeifenLuo.WinFormsUI.Docking
Imports System.Math
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Windows
#End Region

Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Variable Declarations"

#End Region

#Region "Chart functions"

    ''' <summary>
    ''' The grid is chosen by the chart's name, and its row count sets how many series pairs are
    ''' built; any chart not named "Chart1" uses the overlay grid.
    ''' </summary>
    Private Sub CreateChartChannels(ByVal iChart As System.Windows.Forms.DataVisualization.Charting.Chart)
        Dim channelGrid As DataGridView
        If iChart.Name = "Chart1" Then
            channelGrid = DataGridViewLiveData
        Else
            channelGrid = DataGridViewOverlayData
        End If
        InitializeChartDisplay(iChart.Name)


        ' Resets the scroll position so the new series start in view at the beginning of the axis.
        iChart.ChartAreas(0).AxisX.ScaleView.Position = 0

        ' The loop stops one row short of RowCount, so the grid's last row never gets a series.
        For i As Integer = 0 To channelGrid.RowCount - 2

            'Add folled line for each channel
            Dim sampleSeries As New System.Windows.Forms.DataVisualization.Charting.Series("S" & i)
            sampleSeries.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            sampleSeries.BorderWidth = My.Settings.GChartBorderWidth
            sampleSeries.XValueType = DataVisualization.Charting.ChartValueType.DateTime
            Select Case iChart.Name
                Case "Chart1"
                    ' The tag holds the channel's graph flag; openTSVComparisonfile later enables
                    ' only series whose tag equals "True". For a chart with any other name the tag
                    ' stays Nothing.
                    sampleSeries.Tag = channelGraph(i)
                Case "Chart2"
                    sampleSeries.Tag = comparisonFileGraph(i)

            End Select

            ' In VB, comparing a string with Nothing also matches an empty string, so both an
            ' empty value and "False" keep the chart's default colour.
            If channelGraphColor(i) <> "False" And channelGraphColor(i) <> Nothing Then
                sampleSeries.Color = GetColorFromHex(channelGraphColor(i))
            End If

            iChart.Series.Add(sampleSeries)

            'add override line for each channel
            Dim overlaySeries As New System.Windows.Forms.DataVisualization.Charting.Series("O" & i)
            overlaySeries.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            ' One pixel wider and dashed, so the overlay stays visible when drawn over its solid
            ' partner of the same colour.
            overlaySeries.BorderWidth = My.Settings.GChartBorderWidth + 1
            overlaySeries.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            overlaySeries.XValueType = DataVisualization.Charting.ChartValueType.DateTime
            ' Sharing the tag means the overlay is enabled or hidden together with its solid
            ' series.
            overlaySeries.Tag = sampleSeries.Tag

            If channelGraphColor(i) <> "False" And channelGraphColor(i) <> Nothing Then
                overlaySeries.Color = GetColorFromHex(channelGraphColor(i))
            End If

            iChart.Series.Add(overlaySeries)

        Next

    End Sub

    ''' <summary>
    ''' Returns an empty result on success, or the exception message on failure, so the caller can
    ''' tell whether the load worked.
    ''' </summary>
    Function openTSVComparisonfile(ByVal iFileName As String) As String
        Dim mResults As String

        Try
            Dim tmpTime As DateTime

            Dim tmpSplit() As String

            'opens file from user selection and reads into an array
            Dim fileChannelCount As Integer = 0
            Dim channelNames As String = ""

            logfile = File.ReadAllLines(iFileName)

            ' The second line of the file holds the channel count, which is converted implicitly
            ' to an integer.
            fileChannelCount = logfile(1)

            tmpSplit = Split(logfile(0), ";")
            ' A first line with no ";" keeps only its text in fileData(0) and blanks the next
            ' three entries. Otherwise the split array replaces fileData.
            If UBound(tmpSplit) = 0 Then
                fileData(0) = tmpSplit(0)
                fileData(1) = ""
                fileData(2) = ""
                fileData(3) = ""
            Else
                fileData = tmpSplit
            End If

            frmUpdatingSplash.RichTextBox1.Text = "Importing Comparison File..."
            frmUpdatingSplash.Show()
            Application.DoEvents()

            For i As Integer = 0 To fileChannelCount - 2
                channelNames &= logfile(i + 3)
                If i <> fileChannelCount - 1 Then
                    channelNames &= "$"
                End If

            Next

            'Open channel definitions
            OpenDefinition("Comparison File", channelNames)

            CreateChartChannels(Chart2)

            ' Suspending redraws keeps adding thousands of points from repainting the chart; both
            ' exit paths resume it.
            Chart2.Series.SuspendUpdates()

            CreateDataTable("cTable")

            ' Marks Series0 so the loop below always enables it, alongside the channels flagged
            ' "True".
            Chart2.Series("Series0").Tag = "True"

            For Each series As DataVisualization.Charting.Series In Chart2.Series
                If series.Tag = "True" Then
                    series.Enabled = True
                Else
                    series.Enabled = False
                End If
            Next



            ' The last line is taken as the last sample, and its time sets the axis
            ' maximum.
            comparisonFileData = Split(logfile(UBound(logfile)), vbTab)
            ' The first tab field of the last line is converted implicitly to a Date and then to
            ' an OLE Automation date, the unit used by the X axis.
            Dim maxTime As Date = comparisonFileData(0)

            Chart2.ChartAreas(0).AxisX.Maximum = maxTime.ToOADate()

            'add data from highest position to lowest position (the trailing line break does not add an empty line to the array)
            For j = 4 + fileChannelCount To UBound(logfile)
                Dim newRow As DataRow = cTable.NewRow()

                comparisonFileData = Split(logfile(j), vbTab)
                Dim tmpValue As Double
                tmpTime = comparisonFileData(0)


                newRow(0) = comparisonFileData(0)

                Dim ch As Integer = 0

                For Each series As DataVisualization.Charting.Series In Chart2.Series
                    ' Only solid "S" series are scaled here. The digits after the first letter
                    ' give the channel index, and that channel's value sits in column ch + 1
                    ' because column 0 holds the time.
                    If series.Name <> "Series0" And Mid(series.Name, 1, 1) <> "O" Then
                        ch = Mid(series.Name, 2, Len(series.Name) - 1)

                        newRow(ch + 1) = comparisonFileData(ch + 1)

                        'Condition value of point to be between 0 and 100 for easy viewing
                        Dim tmpSplitDataC() As String

                        ' A field may carry extra parts after a "$"; only the part before it is
                        ' scaled.
                        tmpSplitDataC = Split(comparisonFileData(ch + 1), "$")

                        If IsNumeric(tmpSplitDataC(0)) Then
                            ' Maps the value onto 0–100 using the channel's min and max. With min
                            ' 10 and max 30, a value of 25 becomes 75, and 40 becomes 150, which
                            ' is then clamped to 100.
                            tmpValue = ((tmpSplitDataC(0) - channelMin(ch)) / (channelMax(ch) - channelMin(ch))) * 100
                        Else
                            tmpValue = 0
                        End If

                        If tmpValue > 100 Then
                            tmpValue = 100
                        End If
                        If tmpValue < 0 Then
                            tmpValue = 0
                        End If

                        Chart2.Series("S" & ch).Points.AddXY(tmpTime.ToOADate, tmpValue)


                        'Insert '-3' Data point to clip conduction.
                    ElseIf series.Name = "Series0" Then
                        ' Series0 marks each sample at -3 when the column at fileChannelCount has
                        ' text, and at -10 when it is missing or empty. Both values lie below the
                        ' 0–100 channel range, so the marker never overlaps the traces.
                        If comparisonFileData.Length > fileChannelCount Then

                            If comparisonFileData(fileChannelCount) <> "" Then
                                Chart2.Series("Series0").Points.AddXY(tmpTime.ToOADate(), -3)
                                newRow(fileChannelCount) = comparisonFileData(fileChannelCount)
                            Else
                                newRow(fileChannelCount - 1) = Nothing
                                Chart2.Series("Series0").Points.AddXY(tmpTime.ToOADate(), -10)

                            End If
                        Else
                            newRow(fileChannelCount - 1) = Nothing
                            Chart2.Series("Series0").Points.AddXY(tmpTime.ToOADate(), -10)
                        End If
                    End If
                Next

                cTable.Rows.Add(newRow)

                frmUpdatingSplash.TopMost = True
                Dim tmpText As String = "Importing Comparison File..." & Fix(j / 1000) & "K of " & Fix(UBound(logfile) / 1000) & "K Samples)"
                ' The text changes only when the thousands count changes, so the splash and
                ' DoEvents run about once per 1000 lines. For example, j=2500 of 10000 shows "2K
                ' of 10K Samples)".
                If tmpText <> frmUpdatingSplash.RichTextBox1.Text Then
                    frmUpdatingSplash.RichTextBox1.Text = tmpText
                    frmUpdatingSplash.Show()
                    If frmDebug.Visible Then
                        frmDebug.debug(tmpText, "Data", "Append")
                    End If
                    Application.DoEvents()
                End If
            Next

            Chart2.ChartAreas(0).AxisX.Title = "Time (mm:ss)"

            frmUpdatingSplash.Hide()

            ' The third header line holds the saved view. One field restores nothing, four fields
            ' give zoom start, zoom end and scroll position, and nine fields also carry a cursor
            ' selection. Any other count is ignored.
            Dim tmpViewSettings() As String = logfile(2).Split(";"c)
            Select Case UBound(tmpViewSettings)
                Case 0
                Case 3
                    Chart2.ChartAreas(0).AxisX.ScaleView.Zoom(tmpViewSettings(1), tmpViewSettings(2))
                    Chart2.ChartAreas(0).AxisX.ScaleView.Scroll(CDbl(tmpViewSettings(3)))
                Case 8
                    Chart2.ChartAreas(0).AxisX.ScaleView.Scroll(Double.NaN)
                    ' The view is kept at least 1/1440 of a day, which is one minute in OADate
                    ' units.
                    If Chart2.ChartAreas(0).AxisX.ScaleView.Size <= 1 / 1440 Then
                        Chart2.ChartAreas(0).AxisX.ScaleView.Size = 1 / 1440
                    End If
                    Chart2.ChartAreas(0).AxisX.ScaleView.Zoom(tmpViewSettings(1), tmpViewSettings(2))


                    Chart2.ChartAreas(0).CursorX.SelectionStart = tmpViewSettings(4)
                    Chart2.ChartAreas(0).CursorX.SelectionEnd = tmpViewSettings(5)

                    ' The table positions are looked up from Chart1's cursor selection, not
                    ' Chart2's.
                    selectionStart = findTableLocation(Chart1.ChartAreas(0).CursorX.SelectionStart)
                    selectionEnd = findTableLocation(Chart1.ChartAreas(0).CursorX.SelectionEnd)
                    Application.DoEvents()

                    Chart2.ChartAreas(0).AxisX.ScaleView.Scroll(CDbl(tmpViewSettings(3)))
            End Select

            Chart2.Series.ResumeUpdates()
            Chart2.Series.Invalidate()

            mResults = ""


        Catch ex As Exception
            ' A failure is shown and its message returned.
            MsgBox("Error loading comparison file..." & vbCrLf & ex.Message)
            frmUpdatingSplash.Hide()
            Chart2.Series.ResumeUpdates()
            Chart2.Series.Invalidate()
            ' Updates are resumed here as well, so Chart2 does not stay suspended after a failed
            ' load.
            mResults = ex.Message
        End Try
        Return mResults

    End Function


#End Region

End Class
