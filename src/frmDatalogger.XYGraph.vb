' Builds the XY chart in Chart3 from rows of dTable. The X channel comes from a combo box and the
' Y channels from checked menu items, and the chart type follows the selected text. For each Y
' channel, the selected row range is copied into parallel x, y and unit arrays. Y is scaled to
' 0-100 percent of the channel's min/max range, and rows whose point in Chart1 series "S0" is
' empty are marked "Null". The arrays can then be compacted and sorted by x, and points are added
' one per sample or averaged over runs of equal x, while the Histogram type passes the X values to
' CreateHistogram.
Imports System.Runtime.InteropServices

Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Reads the form's shared state (dTable, selectionStart/selectionEnd, channelName,
    ''' channelMin/channelMax, channelGraph, channelGraphColor). For Histogram it sets
    ''' ShowPercentOnSecondaryYAxis, SegmentIntervalNumber and histogram_name. Its output is
    ''' Chart3's series and axis title, and any exception is shown in a message box, not rethrown.
    ''' </summary>
    Public Sub CreateXYGraph()
        Try

            'Delete old series
            Chart3.SuspendLayout()
            ' Layout and series updates stay suspended until the end, so every exit path below
            ' must call both Resume methods and Invalidate.
            Chart3.Series.SuspendUpdates()
            ' The upper bound Count is read once, so the loop makes Count+1 passes. The guard
            ' keeps the extra pass from removing from an empty collection, and always removing
            ' index 0 avoids shifting indices.
            For c = 0 To Chart3.Series.Count
                If Chart3.Series.Count <> 0 Then
                    Chart3.Series.RemoveAt(0)
                End If
            Next

            'Get selected 'X' from datalogger combo box
            Dim X As Integer = 0
            ' With nothing selected SelectedIndex is -1, so X becomes 0 and the method stops.
            ' Otherwise X is a dTable column one past the combo index, the same offset the Y
            ' columns get for the Time channel.
            X = X_ToolStripComboBox.SelectedIndex + 1
            ' Exits before the splash is shown, so only the chart has to be restored here.
            If X <= 0 Then
                Chart3.ResumeLayout()
                Chart3.Series.ResumeUpdates()
                Chart3.Invalidate()
                Exit Sub
            End If

            'Label the 'X' axis
            Chart3.ChartAreas(0).AxisX.Title = X_ToolStripComboBox.SelectedItem.ToString

            'Get the 'Y' (from the new drop down with checkboxes) selection string
            Dim currentYAxises As String = ""
            ' Each checked item's Tag holds a channel index, and they are joined with a trailing
            ' ";". For example, channels 2 and 5 give "2;5;".
            For Each e In YAxisDataToolStripMenuItem.DropDownItems
                If CType(e, ToolStripMenuItem).Checked Then
                    currentYAxises = currentYAxises & CType(e, ToolStripMenuItem).Tag & ";"
                End If
            Next

            ' Histogram ignores the Y selection and uses channel 0, so the per-channel loops run
            ' exactly once.
            If XYToolStripComboBox.Text = "Histogram" Then
                currentYAxises = "0;"
            End If

            ' Reached only when no Y item is checked and the type is not Histogram, leaving
            ' nothing to plot.
            If currentYAxises = "" Then
                Chart3.ResumeLayout()
                Chart3.Series.ResumeUpdates()
                Chart3.Invalidate()
                Exit Sub
            End If

            'Array the 'Y' axis split string
            Dim y() As String = Split(currentYAxises, ";")

            'Add the number of channels selected in the 'Y' drop downs
            Dim channelCount As Integer = y.Length - 1

            ' channelCount drops the empty element after the trailing ";". For example, "2;5;"
            ' splits into "2", "5", "" and gives 2.
            frmUpdatingSplash.RichTextBox1.Text = "Preparing Chart..."
            frmUpdatingSplash.Show()
            ' DoEvents lets the splash paint before the long work below blocks the UI thread.
            Application.DoEvents()


            'Add series to the graph
            Dim histColor As Color = Color.Aqua
            Dim histTitle As String = ""
            ' Histogram uses one series named after the X channel, coloured by the X channel's
            ' colour, and switches on the percent secondary axis with 10 segments.
            If XYToolStripComboBox.Text = "Histogram" Then
                ShowPercentOnSecondaryYAxis = True
                SegmentIntervalNumber = 10
                channelCount = 1
                histogram_name = X_ToolStripComboBox.Text
                histColor = GetColorFromHex(channelGraphColor(X_ToolStripComboBox.SelectedIndex))
            End If

            Dim i As Integer

            ' Series are added in order, so series index i matches y(i) in every later loop.
            For i = 0 To channelCount - 1
                If XYToolStripComboBox.Text = "Histogram" Then
                    Chart3.Series.Add(histogram_name)
                Else
                    Chart3.Series.Add(channelName(CInt(y(i))))
                End If
                Chart3.Series(i).Points.Clear()

                'Set the graph type
                Select Case XYToolStripComboBox.Text
                    Case "Error Chart (Averaged)"
                        ' An ErrorBar series takes three y-values per point (centre, lower,
                        ' upper), which the plotting loop supplies.
                        Chart3.Series(i).ChartType = DataVisualization.Charting.SeriesChartType.ErrorBar
                        Chart3.Series(i)("ErrorBarCenterMarkerStyle") = "Circle"
                    Case "Histogram-do not use"
                        Dim newRandom As New Random
                        Chart3.Series.Add("Default")
                        For t As Integer = 1 To 99 'Simulated distribution
                            Chart3.Series("Default").Points.AddY(newRandom.Next(1, 1000))
                        Next
                        ShowPercentOnSecondaryYAxis = True
                        SegmentIntervalNumber = 10
                    Case "Line Chart"
                        Chart3.Series(i).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    Case "Point Chart"
                        Chart3.Series(i).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                        Chart3.Series(i).MarkerSize = My.Settings.TableChartMarkerSize
                    Case "Column Chart (Statistical)"
                        Chart3.Series(i).ChartType = DataVisualization.Charting.SeriesChartType.Column
                    Case "Range"
                        ' Range and RangeColumn points take two y-values (low, high).
                        Chart3.Series(i).ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart3.Series(i)("LineTension") = "0.5"
                    Case "Range Column"
                        Chart3.Series(i).ChartType = DataVisualization.Charting.SeriesChartType.RangeColumn
                        Chart3.Series(i)("DrawSideBySide") = "True"
                        Chart3.Series(i)("DrawingStyle") = "Cylinder"
                End Select

                ' A channelGraph flag of "False" draws a dashed border, and any other value draws
                ' a solid one. Colour and width are the same in both cases.
                If channelGraph(CInt(y(i))) = "False" Then
                    Chart3.Series(i).Color = GetColorFromHex(channelGraphColor(CInt(y(i))))
                    Chart3.Series(i).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                    Chart3.Series(i).BorderWidth = My.Settings.GChartBorderWidth
                Else
                    Chart3.Series(i).Color = GetColorFromHex(channelGraphColor(CInt(y(i))))
                    Chart3.Series(i).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                    Chart3.Series(i).BorderWidth = My.Settings.GChartBorderWidth
                End If


            Next


            'Get the range of points selected
            Dim selectionStartPosition As Integer
            Dim selectionEndPosition As Integer

            ' If the Tag is neither value, both positions stay 0 and only row 0 is used.
            Select Case OverlaySelectToolStripButton.Tag
                Case "Selected"
                    selectionStartPosition = selectionStart
                    selectionEndPosition = selectionEnd

                    ' Swaps the ends when the selection was made backwards, so the loops below
                    ' always count upward.
                    If selectionEndPosition < selectionStartPosition Then
                        selectionStartPosition = selectionEnd
                        selectionEndPosition = selectionStart
                    End If

                    ' A one-row selection is widened by one unless it sits on the last row. For
                    ' example, start = end = 7 in a 20-row table gives rows 7..8.
                    If selectionEndPosition = selectionStartPosition And selectionEndPosition < dTable.Rows.Count - 1 Then
                        selectionEndPosition = selectionStartPosition + 1
                    End If
                Case "All"
                    selectionStartPosition = 0
                    selectionEndPosition = dTable.Rows.Count - 1
            End Select

            'Warn user if number of points to graph is very large
            If ((selectionEndPosition - selectionStartPosition) * channelCount) > 500 Then
                ' The test uses span times channel count. For example, rows 0..299 with two
                ' channels give 299 * 2 = 598, which is over 500 and asks first. Answering No
                ' restores the chart and exits.
                If MessageBox.Show((selectionEndPosition - selectionStartPosition) * channelCount & " points may take awhile to plot, are you sure you want to do this?", "XY Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    If frmDebug.Visible Then frmDebug.debug("CreateXYGraph - Continue", "Data", "Overwrite")

                Else
                    If frmDebug.Visible Then frmDebug.debug("CreateXYGraph - End", "Data", "Overwrite")

                    frmUpdatingSplash.Hide()
                    Chart3.ResumeLayout()
                    Chart3.Series.ResumeUpdates()
                    Chart3.Invalidate()
                    Exit Sub
                End If
            End If


            ' The sample count is inclusive, so rows 7..8 report 2 samples.
            Chart3.ChartAreas(0).AxisX.Title = X_ToolStripComboBox.Text & " (" & selectionEndPosition - selectionStartPosition + 1 & " samples)                {Type: " & XYToolStripComboBox.Text & "}"

            'Get the number of visible data points
            Dim visiblePoints As Integer = 0
            ' Row t of dTable is read against point t of Chart1 series "S0". The number of
            ' non-empty points sizes the compacted arrays in ordered mode.
            For t As Integer = selectionStartPosition To selectionEndPosition
                If Chart1.Series("S0").Points.Item(t).IsEmpty Then
                Else
                    visiblePoints = visiblePoints + 1
                End If
            Next

            'Create arrays to store x and y values
            Dim xArray(selectionEndPosition - selectionStartPosition) As Double 'Finds the number of samples over the selection range (from the 0th time channel)
            ' VB array bounds are upper indices, so each array has one slot per selected row, both
            ' ends included.
            Dim yArray(selectionEndPosition - selectionStartPosition) As Double
            Dim unitArray(selectionEndPosition - selectionStartPosition) As String
            For i = 0 To channelCount - 1

                ' Shown once per Y channel, because each channel re-reads the rows.
                frmUpdatingSplash.RichTextBox1.Text = "Loading Data..."
                frmUpdatingSplash.Show()
                Application.DoEvents()

                'Fill in the 'x' array with data from the datalogger
                ReDim xArray(selectionEndPosition - selectionStartPosition), yArray(selectionEndPosition - selectionStartPosition), unitArray(selectionEndPosition - selectionStartPosition)
                For t = selectionStartPosition To selectionEndPosition
                    If Chart1.Series("S0").Points.Item(t).IsEmpty Then
                        ' Only unitArray is marked. The x and y slots stay 0, so later steps must
                        ' check for "Null" before using them.
                        unitArray(t - selectionStartPosition) = "Null"
                    Else
                        Dim currentRowIndex As Integer = t
                        ' Each cell is a string "value$unit". After splitting on "$", element 0 is
                        ' the value and element 1 is the unit.
                        Dim allArray = dTable.Rows(currentRowIndex).ItemArray 'Retrieves the current row
                        Dim arrayX() As String = Split(allArray(X), "$")
                        Dim arrayY() As String = Split(allArray(CInt(y(i)) + 1), "$") 'Plus one to account for the Time channel
                        ' The text value is converted implicitly to Double. A non-numeric X raises
                        ' an exception that ends in the Catch block.
                        xArray(t - selectionStartPosition) = arrayX(0)
                        ' Stores "$xValue$xUnit$yValue$yUnit", keeping the raw Y before scaling.
                        unitArray(t - selectionStartPosition) = "$" & arrayX(0) & "$" & arrayX(1) & "$" & arrayY(0) & "$" & arrayY(1)
                        If IsNumeric(arrayY(0)) Then
                            ' Scales Y to a percentage of the channel's range. With min 0 and max
                            ' 200, a value of 50 gives 25, and 250 gives 125, which is clamped to
                            ' 100 below.
                            arrayY(0) = ((CDbl(arrayY(0)) - channelMin(CInt(y(i)))) / (channelMax(CInt(y(i))) - channelMin(CInt(y(i)))) * 100)
                        Else
                            ' A non-numeric Y is plotted at 0 percent.
                            arrayY(0) = 0
                        End If
                        ' Clamps the scaled value into 0..100, so out-of-range readings sit on the
                        ' chart edges.
                        If CDbl(arrayY(0)) > 100 Then arrayY(0) = "100"
                        If CDbl(arrayY(0)) < 0 Then arrayY(0) = "0"
                        yArray(t - selectionStartPosition) = arrayY(0)
                    End If

                Next

                '*** Sort data low to high ***
                If XYOrderedDataToolStripMenuItem.Checked And XYToolStripComboBox.Text <> "Histogram" Then
                    ' Ordered mode first drops the "Null" slots and then sorts the remaining
                    ' triplets by x.
                    Dim sorted As Boolean
                    Dim temp As Double
                    Dim tempStr As String
                    Dim counter As Integer = 0

                    frmUpdatingSplash.RichTextBox1.Text = "Sorting Data..."
                    frmUpdatingSplash.Show()
                    Application.DoEvents()

                    'Remove all the nulls from the x and y arrays
                    Dim xArrayClean(visiblePoints - 1) As Double
                    Dim yArrayClean(visiblePoints - 1) As Double
                    Dim unitArrayClean(visiblePoints - 1) As String
                    ' With visiblePoints = 0, the clean arrays have upper bound -1 (zero length),
                    ' and copying is skipped.
                    If visiblePoints <> 0 Then 'Don't remove the nulls if there are no Data points
                        ' counter advances only on non-null slots, the same points counted into
                        ' visiblePoints, so the clean arrays fill exactly.
                        For iNull = 0 To UBound(xArray)
                            If unitArray(iNull) = "Null" Then
                                Continue For
                            End If
                            xArrayClean(counter) = xArray(iNull)
                            yArrayClean(counter) = yArray(iNull)
                            unitArrayClean(counter) = unitArray(iNull)
                            counter = counter + 1
                        Next
                    End If
                    ' After this, array index t no longer maps to row selectionStartPosition + t,
                    ' only to sorted position.
                    xArray = xArrayClean
                    yArray = yArrayClean
                    unitArray = unitArrayClean

                    ' Bubble sort on x that swaps y and unit in step, so each triplet stays
                    ' together, and repeats until a pass makes no swap. For example, x 3,1,2
                    ' becomes 1,2,3 in the first pass and is confirmed by a second pass.
                    Do
                        sorted = False
                        For s = 0 To UBound(xArray) - 1

                            If unitArray(s) = "Null" Or unitArray(s + 1) = "Null" Then
                                Continue For
                            End If

                            ' Because the test is strict, equal x values keep their relative order
                            ' and end up adjacent, which the averaging step relies on.
                            If xArray(s + 1) < xArray(s) Then
                                temp = xArray(s + 1)
                                xArray(s + 1) = xArray(s)
                                xArray(s) = temp
                                tempStr = yArray(s + 1)
                                yArray(s + 1) = yArray(s)
                                yArray(s) = tempStr

                                tempStr = unitArray(s + 1)
                                unitArray(s + 1) = unitArray(s)
                                unitArray(s) = tempStr

                                sorted = True
                            End If

                        Next
                    Loop While sorted
                End If


                Dim averageCount As Integer = 0
                Dim average As Double = 0
                Dim averageTotal As Double = 0
                ' Sentinels that any scaled y in 0..100 replaces on the first comparison.
                Dim averageMinimum As Double = 9999999999
                Dim averageMaximum As Double = -9999999999


                ' These are the loop bounds for t. Arrays are always indexed by t - firstYValue,
                ' so the first array slot is index 0 in both modes.
                Dim firstYValue As Integer
                Dim lastYValue As Integer


                ' In ordered mode the loop covers the compacted arrays, so t - firstYValue is
                ' simply t.
                If XYOrderedDataToolStripMenuItem.Checked And XYToolStripComboBox.Text <> "Histogram" Then

                    firstYValue = 0
                    lastYValue = visiblePoints - 1

                Else
                    ' Without ordering the loop runs through selectionEndPosition, so the last
                    ' selected row is plotted.
                    firstYValue = selectionStartPosition
                    lastYValue = selectionEndPosition
                End If

                ' Widened so first and last differ when the arrays hold a second slot. The
                ' first-point and last-point branches below assume distinct ends, so a single
                ' sample is plotted without averaging.
                If firstYValue = lastYValue And UBound(xArray) > 0 Then
                    lastYValue = firstYValue + 1
                End If

                ' The plotting stage adds points to series i, reading the arrays built above.
                frmUpdatingSplash.RichTextBox1.Text = "Plotting Data..."
                frmUpdatingSplash.Show()
                Application.DoEvents()

                'Add data points
                For t = firstYValue To lastYValue
                    ' Only unordered mode still holds "Null" slots, and those rows are skipped.
                    If unitArray(t - firstYValue) = "Null" Then Continue For

                    'Average Points
                    If XYAveragedDataToolStripMenuItem.Checked And XYToolStripComboBox.Text <> "Histogram" And firstYValue <> lastYValue Then
                        'First data point
                        If t = firstYValue Then

                            ' Averaging merges each run of adjacent equal x into one point. The
                            ' first point opens a run when the next x matches and is otherwise
                            ' plotted alone. For example, x 1,2,2,2,3 with y 10,20,30,40,50 gives
                            ' (1,10), then (2,30) with min 20 and max 40, then (3,50).
                            If xArray(t - firstYValue) = xArray(t - firstYValue + 1) Then
                                averageCount = averageCount + 1
                                averageTotal = averageTotal + yArray(t - firstYValue)
                                If CDbl(yArray(t - firstYValue)) > averageMaximum Then averageMaximum = CDbl(yArray(t - firstYValue))
                                If CDbl(yArray(t - firstYValue)) < averageMinimum Then averageMinimum = CDbl(yArray(t - firstYValue))
                            Else
                                'Single point
                                average = yArray(t - firstYValue)

                                Select Case XYToolStripComboBox.Text
                                    Case "Error Chart (Averaged)"
                                        ' A lone point on the error chart gets fixed lower and
                                        ' upper y-values of 0 and 1.
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, 0, 1)
                                        ' The Tag is "x$unit$y$unit" followed by unitArray's own
                                        ' leading "$", giving
                                        ' "x$unit$y$unit$xValue$xUnit$yValue$yUnit".
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                    Case "Line Chart", "Point Chart", "Column Chart (Statistical)"
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                    Case "Range", "Range Column"
                                        ' A lone point in a range chart gets low = high = average,
                                        ' a zero-height range.
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, average)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                End Select
                                average = 0
                            End If

                        End If

                        'Last data point
                        If t = lastYValue Then

                            ' The last point closes a run when the previous x matches. The average
                            ' then includes this point, for example (20+30+40)/3 = 30.
                            If xArray(t - firstYValue) = xArray(t - firstYValue - 1) Then
                                averageCount = averageCount + 1
                                averageTotal = averageTotal + yArray(t - firstYValue)
                                If CDbl(yArray(t - firstYValue)) > averageMaximum Then averageMaximum = CDbl(yArray(t - firstYValue))
                                If CDbl(yArray(t - firstYValue)) < averageMinimum Then averageMinimum = CDbl(yArray(t - firstYValue))
                                average = averageTotal / averageCount

                                Select Case XYToolStripComboBox.Text
                                    Case "Error Chart (Averaged)"
                                        ' The error bar shows the run's average with its minimum
                                        ' and maximum as the bar ends.
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, averageMinimum, averageMaximum)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & average & "$unit" & unitArray(t - firstYValue))
                                    Case "Line Chart", "Point Chart", "Column Chart (Statistical)"
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & average & "$unit" & unitArray(t - firstYValue))
                                    Case "Range", "Range Column"
                                        ' Range charts plot the run's spread (minimum to maximum)
                                        ' rather than the average, which is kept only in the Tag.
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), averageMinimum, averageMaximum)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & average & "$unit" & unitArray(t - firstYValue))
                                End Select


                                ' Clears the accumulators after the run is emitted.
                                averageCount = 0
                                average = 0
                                averageTotal = 0
                                averageMinimum = 9999999999
                                averageMaximum = -9999999999
                            Else
                                'Single point
                                average = yArray(t - firstYValue)

                                Select Case XYToolStripComboBox.Text
                                    Case "Error Chart (Averaged)"
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, 0, 1)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                    Case "Line Chart", "Point Chart", "Column Chart (Statistical)"
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                    Case "Range", "Range Column"
                                        Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, average)
                                        Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                End Select
                                average = 0
                            End If

                        End If

                        'All other data points
                        If t <> firstYValue And t <> lastYValue Then

                            'Double data point
                            If xArray(t - firstYValue) = xArray(t - firstYValue + 1) Then
                                ' A middle point whose next x matches extends the current run
                                ' without plotting anything.
                                averageCount = averageCount + 1
                                averageTotal = averageTotal + yArray(t - firstYValue)
                                If CDbl(yArray(t - firstYValue)) > averageMaximum Then averageMaximum = CDbl(yArray(t - firstYValue))
                                If CDbl(yArray(t - firstYValue)) < averageMinimum Then averageMinimum = CDbl(yArray(t - firstYValue))
                            Else

                                'Multiple data points
                                If xArray(t - firstYValue) = xArray(t - firstYValue - 1) Then
                                    ' The previous x matches but the next does not, so this point
                                    ' ends the run and the average of the whole run is emitted.
                                    averageCount = averageCount + 1
                                    averageTotal = averageTotal + yArray(t - firstYValue)

                                    average = averageTotal / averageCount

                                    ' Logs the running total, count and average to the debug
                                    ' window while it is open.
                                    If frmDebug.Visible Then frmDebug.debug("Averaging: " & averageTotal & "-" & averageCount & "-" & average, "Data", "Append")

                                    If CDbl(yArray(t - firstYValue)) > averageMaximum Then averageMaximum = CDbl(yArray(t - firstYValue))
                                    If CDbl(yArray(t - firstYValue)) < averageMinimum Then averageMinimum = CDbl(yArray(t - firstYValue))

                                    Select Case XYToolStripComboBox.Text
                                        Case "Error Chart (Averaged)"
                                            Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, averageMinimum, averageMaximum) 'Add the data point
                                            Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & average & "$unit" & unitArray(t - firstYValue))
                                        Case "Line Chart", "Point Chart", "Column Chart (Statistical)"
                                            Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average)
                                            Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & average & "$unit" & unitArray(t - firstYValue))
                                        Case "Range", "Range Column"
                                            Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), averageMinimum, averageMaximum)
                                            Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & average & "$unit" & unitArray(t - firstYValue))
                                    End Select


                                    averageCount = 0
                                    average = 0
                                    averageTotal = 0
                                    averageMinimum = 9999999999
                                    averageMaximum = -9999999999
                                Else 'Single Data Point
                                    ' Neither neighbour shares this x, so the point is plotted as
                                    ' is and the accumulators are cleared.
                                    averageCount = averageCount + 1
                                    averageTotal = averageTotal + yArray(t - firstYValue)
                                    average = yArray(t - firstYValue)

                                    Select Case XYToolStripComboBox.Text
                                        Case "Error Chart (Averaged)"
                                            Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, 0, 1)
                                            Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                        Case "Line Chart", "Point Chart", "Column Chart (Statistical)"
                                            Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average)
                                            Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                        Case "Range", "Range Column"
                                            Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, average)
                                            Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                                    End Select

                                    averageCount = 0
                                    average = 0
                                    averageTotal = 0
                                    averageMinimum = 9999999999
                                    averageMaximum = -9999999999
                                End If

                            End If
                        End If

                    Else

                        'no averaging
                        averageCount = averageCount + 1
                        ' Without averaging, each point is plotted with its own y, and the
                        ' accumulators are cleared after every point so nothing carries over.
                        averageTotal = averageTotal + yArray(t - firstYValue)
                        average = yArray(t - firstYValue)

                        Select Case XYToolStripComboBox.Text
                            Case "Error Chart (Averaged)"
                                Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, 0, 1)
                                Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                            Case "Line Chart", "Point Chart", "Column Chart (Statistical)"
                                Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average)
                                Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                            Case "Range", "Range Column"
                                Chart3.Series(i).Points.AddXY(xArray(t - firstYValue), average, average)
                                Chart3.Series(i).Points(Chart3.Series(i).Points.Count - 1).Tag = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                            Case "Histogram"
                                ' Histogram plots the X values as plain y-values. histTitle is
                                ' overwritten on each point, so the tag of the last non-null point
                                ' is what remains.
                                Chart3.Series(i).Points.AddY(CDbl(xArray(t - firstYValue)))
                                histTitle = (xArray(t - firstYValue) & "$unit$" & yArray(t - firstYValue) & "$unit" & unitArray(t - firstYValue))
                        End Select

                        averageCount = 0
                        average = 0
                        averageTotal = 0
                        averageMinimum = 9999999999
                        averageMaximum = -9999999999
                    End If
                Next
            Next

            ' Called once after all channels, passing the series name, the same name prefixed with
            ' "*", the X channel's colour and the last tag text.
            If XYToolStripComboBox.Text = "Histogram" Then CreateHistogram(Chart3, histogram_name, "*" & histogram_name, histColor, histTitle)

            ' Normal exit: hides the splash and releases the suspended layout and updates.
            frmUpdatingSplash.Hide()
            Chart3.ResumeLayout()
            Chart3.Series.ResumeUpdates()
            Chart3.Invalidate()

        Catch ex As Exception
            ' Repeats the normal cleanup so a failure part-way through does not leave the splash
            ' showing or the chart suspended, then reports ex.Message.
            frmUpdatingSplash.Hide()
            Chart3.ResumeLayout()
            Chart3.Series.ResumeUpdates()
            Chart3.Invalidate()
            MessageBox.Show("Error creating XY Data Chart." & vbLf &
                            ex.Message, "XY Data", MessageBoxButtons.OK)
        End Try

    End Sub

End Class
