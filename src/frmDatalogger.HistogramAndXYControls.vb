' Builds percentage histograms and drives the XY graph controls of the datalogger form.
' LoadXY_Data fills the X combo box and the Y-axis menu from column 1 of the live-data grid. It
' also fills the template menu from the file named by frmXYManager.iXYFile, one line per template.
' Every option handler redraws through CreateXYGraph unless the shared holdXY flag is set, which
' lets template loading change many controls and draw only once. CreateHistogram uses
' RoundInterval to pick a bin width and writes the bin width and count to shared fields. The
' Chart3 mouse handlers write cursor readouts back into column 2 of the same grid.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO

Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Public Delegate Sub TaskDelegate()
    Public Delegate Sub AddChartDataDelegate()
    Public Delegate Sub AddGridDataDelegate()


    ''' <summary>
    ''' Bins the non-empty points of dataSeriesName into columns whose height is the percentage of
    ''' points in each bin; for example, 6 of 40 points in a bin gives 15. The source series is
    ''' hidden, and an existing histogram series is cleared and reused, keeping its style, so
    ''' channelcolor only applies on creation. Every column gets histogramtag as its Tag. Any
    ''' exception, including the argument checks, is shown in a message box instead of propagating.
    ''' </summary>
    Public Sub CreateHistogram(ByVal chartControl As Chart, ByVal dataSeriesName As String, ByVal histogramSeriesName As String, ByVal channelcolor As System.Drawing.Color, ByVal histogramtag As String)
        'Histogram Options
        Const numPoints As Integer = 10
        Dim minVal As Double
        Dim maxVal As Double
        Dim pntCnt As Integer
        Dim histogramSeries As Series
        Try
            ' Check arguments.
            If (chartControl Is Nothing) Then
                Throw (New ArgumentNullException("chartControl"))
            End If

            If (chartControl.Series.IndexOf(dataSeriesName) < 0) Then
                Throw (New ArgumentException("Series with name'" + dataSeriesName + "' was not found.", "dataSeriesName"))
            End If


            ' SegmentIntervalNumber and SegmentIntervalWidth are form fields, so the bin count and
            ' final width stay readable after this call returns.
            SegmentIntervalNumber = 10
            chartControl.Series(dataSeriesName).Enabled = False

            'set the histogram series
            histogramSeries = Nothing
            If (chartControl.Series.IndexOf(histogramSeriesName) < 0) Then
                histogramSeries = chartControl.Series.Add(histogramSeriesName)

                histogramSeries.ChartType = SeriesChartType.Column
                histogramSeries.BorderColor = Drawing.Color.Black
                histogramSeries.BorderWidth = 1
                histogramSeries.BorderDashStyle = ChartDashStyle.Solid
                histogramSeries.Color = channelcolor
            Else
                histogramSeries = chartControl.Series(histogramSeriesName)
                histogramSeries.Points.Clear()
            End If

            '  Find the minimum and maximum values of the data series.
            minVal = Double.MaxValue
            maxVal = Double.MinValue
            '  Data point counter, used below.
            pntCnt = 0
            ' The first pass finds the range and counts non-empty points, and pntCnt becomes the
            ' divisor for every percentage.
            For Each pnt As DataPoint In chartControl.Series(dataSeriesName).Points
                If (Not pnt.IsEmpty) Then

                    If (pnt.YValues(0) > maxVal) Then
                        maxVal = pnt.YValues(0)
                    End If

                    If (pnt.YValues(0) < minVal) Then
                        minVal = pnt.YValues(0)
                    End If

                    '  Count the point.
                    pntCnt += 1
                End If
            Next pnt

            ' Example: values from 12.3 to 87.9 give 7.56, which rounds to 10. The range becomes
            ' 10 to 90. Columns start at 10, 20, ... 80 and are centered at 15 ... 85.
            SegmentIntervalWidth = (maxVal - minVal) / SegmentIntervalNumber
            SegmentIntervalWidth = RoundInterval(SegmentIntervalWidth)

            '  Adjust the minimum and maximum values of interval so that they are
            '  multiples of SegmentIntervalWidth.
            minVal = Math.Floor(minVal / SegmentIntervalWidth) * SegmentIntervalWidth
            ' Floor and Ceiling widen the range outward to whole multiples of the width, so every
            ' value lies inside some bin.
            maxVal = Math.Ceiling(maxVal / SegmentIntervalWidth) * SegmentIntervalWidth

            '  Add points to the histogram.
            Dim intervalMinVal As Double = minVal

            ' Add the points of the histogram, counting the points
            ' in each interval.
            While (intervalMinVal < maxVal)
                '  Count the number of points in the interval.
                Dim pntCntInInterval As Integer = 0
                ' Each bin rescans the whole series, so the work grows with the number of bins
                ' times the number of points.
                For Each pnt As DataPoint In chartControl.Series(dataSeriesName).Points

                    If (Not pnt.IsEmpty) Then
                        Dim intervalMaxVal As Double = (intervalMinVal + SegmentIntervalWidth)

                        If ((pnt.YValues(0) >= intervalMinVal) AndAlso _
                            (pnt.YValues(0) < intervalMaxVal)) Then

                            ' Point is in the interval [intervalMinVal, intervalMaxVal),
                            ' so count it.
                            pntCntInInterval += 1
                        ElseIf ((intervalMaxVal >= maxVal) AndAlso _
                                (pnt.YValues(0) >= intervalMinVal) AndAlso _
                                (pnt.YValues(0) <= intervalMaxVal)) Then

                            ' Point is in the last interval, which is
                            ' [intervalMinVal, intervalMaxVal], because
                            ' intervalMaxVal >= maxVal.  Count this point, but
                            ' count the points on the right-most side of the
                            ' last interval only, so that they won't be
                            ' counted twice.
                            pntCntInInterval += 1
                        End If
                    End If

                Next pnt

                '  Add the point.
                histogramSeries.Points.AddXY(intervalMinVal + (SegmentIntervalWidth / 2.0), (pntCntInInterval / pntCnt) * 100)
                ' Each column is plotted at the centre of its bin, which keeps it between the bin
                ' edges set on the X axis below.
                histogramSeries.Points(histogramSeries.Points.Count - 1).Tag = histogramtag

                intervalMinVal += SegmentIntervalWidth
            End While

            ' A PointWidth of 1 makes each column fill its whole X interval, so neighbouring bins
            ' touch.
            histogramSeries.Item("PointWidth") = "1"

            'Configure the area of the chart containing the histogram.
            Dim chartArea As ChartArea = chartControl.ChartAreas(histogramSeries.ChartArea)
            chartArea.AxisY.Title = "Frequency"
            ' The axis range and interval are written to the first chart area of Chart3, while the
            ' Y title goes to the chart area of the histogram series.
            Chart3.ChartAreas(0).AxisX.Minimum = minVal
            Chart3.ChartAreas(0).AxisX.Maximum = maxVal

            ' Set axis X interval so that fewer interval strings
            ' appear along the X axis.
            Dim autoInterval As Double = SegmentIntervalWidth
            ' The label interval doubles until at most numPoints labels fit. For example, width 2
            ' over 0 to 40 gives 20 steps, then 4 gives 10, which stops.
            While ((maxVal - minVal) / autoInterval > numPoints)
                autoInterval *= 2.0
            End While

            Chart3.ChartAreas(0).AxisX.Interval = autoInterval


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rounds a positive width to 2, 5 or 10 times a power of ten. Exceptions are shown in a
    ''' message box, and then the function ends without a Return statement.
    ''' </summary>
    Friend Function RoundInterval(ByVal interval As Double) As Double
        Try
            ' A zero width arises when every histogram value is equal, because max minus min is
            ' then zero.
            If interval = 0 Then
                Throw New ArgumentOutOfRangeException("interval", "Interval can not be zero.")
            End If

            Dim i As Double = -1 ' exponent of factor 
            Dim ti As Double = interval

            ' For values above 1 this loop leaves i one less than the digit count. For 7.56, i
            ' becomes 0, and for 25, i becomes 1.
            While ti > 1
                i += 1
                ti = ti / 10

                If (i > 1000) Then
                    Throw New InvalidOperationException("Auto interval error due to invalid point " & "values or axis minimum/maximum.")
                End If
            End While

            ti = interval
            ' Below 1, counting restarts at 0 and goes down one for each multiplication by ten.
            ' For 0.034, i ends at -2 with ti at 3.4. A negative interval never reaches 1, so it
            ' ends in the -1000 guard exception.
            If (ti < 1) Then
                i = 0
            End If

            While ti < 1
                i -= 1
                ti = ti * 10

                If (i < -1000) Then
                    Throw New InvalidOperationException("Auto interval error due to invalid point " & "values or axis minimum/maximum.")
                End If
            End While

            ' f is the leading mantissa in the range 1 to under 10. For 7.56 it is 7.56, which
            ' maps to 10. For 25 it is 2.5, giving 2 times 10, which is 20. For 0.034 it is 3.4,
            ' giving 5 times 0.01, which is 0.05.
            Dim f As Double = interval / (Math.Pow(10, i)) ' calculate rounding factor

            If (f < 3) Then
                f = 2
            ElseIf (f < 7) Then
                f = 5
            Else
                f = 10
            End If
            Return (f * (Math.Pow(10, i)))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds the X choices, the Y choices and the template menu, then redraws.
    ''' </summary>
    Sub LoadXY_Data()
        X_ToolStripComboBox.Items.Clear()
        YAxisDataToolStripMenuItem.DropDownItems.Clear()

        ' The last grid row is excluded, and it is the row that Chart3_MouseMove resets to "-".
        ' Each Y item's Tag is its grid row index, later used to address grid rows and channelMin
        ' and channelMax.
        For x As Integer = 0 To DataGridViewLiveData.RowCount - 2
            X_ToolStripComboBox.Items.Add(DataGridViewLiveData(1, x).Value)
            Dim menuitem As New ToolStripMenuItem()
            menuitem.Text = DataGridViewLiveData(1, x).Value
            menuitem.Tag = x
            menuitem.CheckOnClick = True
            ' CheckOnClick toggles the check on every click, and each change redraws through
            ' Y_Changed unless holdXY is set.
            AddHandler menuitem.CheckStateChanged, AddressOf Y_Changed
            YAxisDataToolStripMenuItem.DropDownItems.Add(menuitem)
        Next

        CreateXYGraph()

        ' When the XY template file is missing it is created and the method returns, leaving the
        ' template menu as it was.
        If System.IO.File.Exists(frmXYManager.iXYFile) Then
        Else
            Try

                ' If creating the file fails, Exit Try falls through to reading it, and that error
                ' is reported by the message box below.
                System.IO.File.Create(frmXYManager.iXYFile).Close()
                Exit Sub
            Catch ex As Exception
                Exit Try
            End Try
        End If

        Try

            Dim itemCount As Integer = SelectXYTemplateToolStripMenuItem.DropDownItems.Count
            ' Removing index 0 as many times as there were items empties the menu.
            For x As Integer = 0 To itemCount - 1
                SelectXYTemplateToolStripMenuItem.DropDownItems.RemoveAt(0)
            Next


            Dim XYFileLines() As String = System.IO.File.ReadAllLines(frmXYManager.iXYFile)
            Dim icount As Integer = 0
            For Each XYLine As String In XYFileLines
                ' Each template line holds semicolon-separated fields: name, X item,
                ' comma-separated Y names, graph type, and the two check states. These are read
                ' back by SelectXYTemplateToolStripMenuItem_DropDownItemClicked.
                Dim rowFields() As String = Split(XYLine, ";")
                Dim menuitem As New ToolStripMenuItem()
                menuitem.Text = rowFields(0)
                ' The Tag counts every line, including blank ones that are not added, so it stays
                ' equal to the line's index in ReadAllLines.
                menuitem.Tag = icount
                icount += 1
                If rowFields(0) <> "" Then
                    SelectXYTemplateToolStripMenuItem.DropDownItems.Add(menuitem)
                End If

            Next
        Catch ex As Exception
            MsgBox("Error loading XY Templates: " & Err.Description)
        End Try
    End Sub
    Private Sub Y_Changed()
        If holdXY = False Then
            CreateXYGraph()
        End If
    End Sub

    Private Sub X_ToolStripComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X_ToolStripComboBox.SelectedIndexChanged
        If holdXY = False Then
            CreateXYGraph()
        End If
    End Sub

    Private Sub XYToolStripComboBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYToolStripComboBox.Click
    End Sub

    Private Sub XYBinCountToolStripComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYBinCountToolStripComboBox.SelectedIndexChanged
        If holdXY = False Then
            CreateXYGraph()
        End If
    End Sub

    ''' <summary>
    ''' Histogram mode ignores the Y selection and the ordered and averaged options but uses the bin
    ''' count, so the enabled controls are swapped before the redraw.
    ''' </summary>
    Private Sub XYToolStripComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYToolStripComboBox.SelectedIndexChanged
        Select Case XYToolStripComboBox.Text
            Case "Histogram"
                YAxisDataToolStripMenuItem.Enabled = False
                XYOrderedDataToolStripMenuItem.Enabled = False
                XYAveragedDataToolStripMenuItem.Enabled = False
                XYBinCountToolStripComboBox.Enabled = True
            Case Else
                YAxisDataToolStripMenuItem.Enabled = True
                XYOrderedDataToolStripMenuItem.Enabled = True
                XYAveragedDataToolStripMenuItem.Enabled = True
                XYBinCountToolStripComboBox.Enabled = False
        End Select
        If holdXY = False Then
            CreateXYGraph()
        End If
    End Sub

    Private Sub XYOrderedDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYOrderedDataToolStripMenuItem.Click
        ' Averaging depends on ordering, so unchecking Ordered also unchecks Averaged. Setting
        ' Checked in code raises no Click, so only this handler redraws.
        If XYOrderedDataToolStripMenuItem.Checked = False Then
            If XYAveragedDataToolStripMenuItem.Checked = True Then
                XYAveragedDataToolStripMenuItem.Checked = False
            End If
        End If
        If holdXY = False Then
            CreateXYGraph()
        End If
    End Sub

    Private Sub XYAveragedDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYAveragedDataToolStripMenuItem.Click
        If XYAveragedDataToolStripMenuItem.Checked = True Then
            If XYOrderedDataToolStripMenuItem.Checked = False Then
                ' PerformClick runs the Ordered handler, which checks the item and redraws itself,
                ' so this branch does not draw a second time.
                XYOrderedDataToolStripMenuItem.PerformClick()
            Else
                If holdXY = False Then
                    CreateXYGraph()
                End If
            End If
        Else
            If holdXY = False Then
                CreateXYGraph()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses label decimals from the zoomed span as round(|log10(span) - 0.5|) + 1, capped at 2.
    ''' A span of 3 gives F1, and a span of 0.05 gives 3, which is capped to F2. Since 1 is always
    ''' added, zoomed labels show 1 or 2 decimals.
    ''' </summary>
    Private Sub Chart3_AxisViewChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ViewEventArgs) Handles Chart3.AxisViewChanged
        Try
            Dim decimals As Integer = 2
            If Chart3.ChartAreas(0).AxisX.ScaleView.IsZoomed = True Then
                Dim decimals2 = Chart3.ChartAreas(0).AxisX.ScaleView.ViewMaximum - Chart3.ChartAreas(0).AxisX.ScaleView.ViewMinimum
                decimals2 = Convert.ToInt32(Math.Abs(Math.Log10(decimals2) - 0.5)) + 1
                If decimals2 > decimals Then
                    decimals2 = decimals
                End If
                Chart3.ChartAreas(0).AxisX.LabelStyle.Format = "F" & decimals2
            Else
                ' An empty format returns the labels to the chart's default formatting when not
                ' zoomed.
                Chart3.ChartAreas(0).AxisX.LabelStyle.Format = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chart3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart3.MouseMove
        Try
            ' Both crosshair cursors follow the mouse before any readout work, so they move even
            ' when no series exists.
            Chart3.ChartAreas(0).CursorX.SetCursorPosition(Chart3.ChartAreas(0).AxisX.PixelPositionToValue(e.X))
            Chart3.ChartAreas(0).CursorY.SetCursorPosition(Chart3.ChartAreas(0).AxisY.PixelPositionToValue(e.Y))

            If Chart3.Series.Count = 0 Then
                Exit Sub
            End If
            Try
                DataGridViewLiveData(2, DataGridViewLiveData.RowCount - 1).Value = "-"

                Dim lonelyseriesNumber = 0

                ' Every Y item either gets an interpolated value or "-" in grid column 2, so stale
                ' readouts from earlier moves are cleared.
                For Each menuitem As ToolStripMenuItem In YAxisDataToolStripMenuItem.DropDownItems

                    If XYToolStripComboBox.Text = "Histogram" Then
                        If menuitem.Tag = "-1" Then

                            Dim split2() As String = Split(Chart3.Series("*" & histogram_name).Points(2).Tag, "$")
                            If lonelyseriesNumber = 0 Then
                                Dim decimalLen As Integer
                                ' The decimal count for a readout is the number of characters
                                ' after the first "." in the tag field, so "0.001" gives 5 - 2 = 3
                                ' and a field with no dot gives 0.
                                If InStr(split2(4), ".") = 0 Then
                                    decimalLen = 0
                                Else
                                    decimalLen = Len(split2(4)) - InStr(split2(4), ".")
                                End If
                                DataGridViewLiveData(2, X_ToolStripComboBox.SelectedIndex).Value = FormatNumber(Chart3.ChartAreas(0).AxisX.PixelPositionToValue(e.X), decimalLen) & " " & split2(5)
                                DataGridViewLiveData(2, X_ToolStripComboBox.SelectedIndex).Value = Chart3.Series("*" & histogram_name).Points(e.X).YValues

                            End If
                        Else
                            DataGridViewLiveData(2, menuitem.Tag).Value = "-"
                        End If
                    Else
                        ' Interpolation runs only on ordered data. Without that option every Y
                        ' readout shows "-".
                        If XYOrderedDataToolStripMenuItem.Checked = True Then
                            If menuitem.Tag <> X_ToolStripComboBox.SelectedIndex Then
                                If menuitem.Checked = True Then
                                    ' Scans for the first point whose X lies right of the mouse
                                    ' and uses it together with the point before it as the
                                    ' interpolation pair.
                                    For xCounter = 0 To Chart3.Series(0).Points.Count - 1
                                        If Chart3.Series(0).Points(xCounter).XValue > Chart3.ChartAreas(0).AxisX.PixelPositionToValue(e.X) Then
                                            ' lonelyseriesNumber counts the checked Y items
                                            ' already handled, so the nth checked item reads its
                                            ' tags from series n, and only the first one writes
                                            ' the X readout.
                                            Dim splitBefore() As String = Split(Chart3.Series(lonelyseriesNumber).Points(xCounter - 1).Tag, "$")
                                            Dim splitAfter() As String
                                            If xCounter + 1 > Chart3.Series(0).Points.Count Then
                                                splitAfter = splitBefore
                                            Else
                                                splitAfter = Split(Chart3.Series(lonelyseriesNumber).Points(xCounter).Tag, "$")
                                            End If

                                            Dim x1time As String = splitBefore(0)
                                            Dim x2time As String = splitAfter(0)

                                            Dim x1Value As String = splitBefore(2)
                                            Dim x2Value As String = splitAfter(2)

                                            Dim XAxisExactValue As String = Chart3.ChartAreas(0).AxisX.PixelPositionToValue(e.X)

                                            ' Linear interpolation on tag fields 0 (x) and 2 (y),
                                            ' relying on implicit string-to-number conversion.
                                            ' With x1=10, y1=20, x2=12, y2=30 and the mouse at 11,
                                            ' the result is 25.
                                            Dim YAxisExactValue As String = x1Value + (x2Value - x1Value) * ((XAxisExactValue - x1time) / (x2time - x1time))


                                            If lonelyseriesNumber = 0 Then
                                                Dim decimalLen As Integer
                                                If InStr(splitBefore(4), ".") = 0 Then
                                                    decimalLen = 0
                                                Else
                                                    decimalLen = Len(splitBefore(4)) - InStr(splitBefore(4), ".")
                                                End If
                                                DataGridViewLiveData(2, X_ToolStripComboBox.SelectedIndex).Value = FormatNumber(XAxisExactValue, decimalLen) & " " & splitBefore(5)
                                            End If

                                            Dim decimalLen2 As Integer
                                            If InStr(splitBefore(6), ".") = 0 Then
                                                decimalLen2 = 0
                                            Else
                                                decimalLen2 = Len(splitBefore(6)) - InStr(splitBefore(6), ".")
                                            End If
                                            ' The plotted Y is a percentage of the channel's
                                            ' range. For example, 25 with a minimum of 0 and a
                                            ' maximum of 200 becomes 50, shown with the decimals
                                            ' and tag field 7 taken from the earlier point.
                                            YAxisExactValue = (YAxisExactValue / 100) * (channelMax(menuitem.Tag) - channelMin(menuitem.Tag))
                                            YAxisExactValue = YAxisExactValue + CDbl(channelMin(menuitem.Tag))

                                            DataGridViewLiveData(2, menuitem.Tag).Value = FormatNumber(YAxisExactValue, decimalLen2) & " " & splitBefore(7)

                                            lonelyseriesNumber = lonelyseriesNumber + 1
                                            Exit For

                                        End If
                                    Next
                                Else
                                    DataGridViewLiveData(2, menuitem.Tag).Value = "-"

                                End If
                            End If
                        Else
                            'No point to interpolate
                            DataGridViewLiveData(2, menuitem.Tag).Value = "-"
                        End If

                    End If

                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the X axis view is reset, and any Y zoom is left in place.
    ''' </summary>
    Private Sub ResetXYZoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetXYZoomToolStripMenuItem.Click
        Chart3.ChartAreas(0).AxisX.ScaleView.ZoomReset()

    End Sub

    Private Sub Chart1_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs)
        Try
            e.Text = "test?!"
        Catch ex As Exception
            e.Text = "error"
        End Try
    End Sub

    ''' <summary>
    ''' The saved setting always mirrors the new visibility, so the toolbar state can be restored
    ''' from My.Settings.
    ''' </summary>
    Private Sub ToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton.Click
        Try
            If ToolStrip1.Visible = True Then
                ToolStrip1.Visible = False
                My.Settings.DataloggerToolStrip = False
            Else
                ToolStrip1.Visible = True
                My.Settings.DataloggerToolStrip = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub XYDataManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYDataManagerToolStripMenuItem.Click
        frmXYManager.ShowDialog()
    End Sub


    Private Sub SelectXYTemplateToolStripMenuItem_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles SelectXYTemplateToolStripMenuItem.DropDownItemClicked
        ' The context menu is hidden first so it does not stay open over any message box or the
        ' redraw.
        XY_ContextMenuStrip.Hide()
        If System.IO.File.Exists(frmXYManager.iXYFile) Then
        Else
            MessageBox.Show("XYData.xym cannot be found!", "XY Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try

            Dim XYFileLines() As String = System.IO.File.ReadAllLines(frmXYManager.iXYFile)
            ' The item's Tag is its line index in the file. The name check catches a file edited
            ' after the menu was built, where that index would now point at another template.
            Dim rowFields() As String = Split(XYFileLines(e.ClickedItem.Tag), ";")
            If rowFields(0) <> e.ClickedItem.Text Then
                MessageBox.Show("XYData.xym file does not match!" & vbCrLf & vbCrLf & rowFields(0) & " <> " & e.ClickedItem.Text, "Search Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Exit Sub
            End If

            Me.SuspendLayout()
            ' While holdXY is True the change handlers fired by the steps below skip
            ' CreateXYGraph, so the graph is drawn only once, at the end.
            holdXY = True
            X_ToolStripComboBox.Text = rowFields(1)

            Dim rowFields2() As String = Split(rowFields(2), ",")

            ' Matching Y items are only ever checked here and never unchecked, so Y series
            ' selected before the template stay selected.
            For Each item As ToolStripMenuItem In YAxisDataToolStripMenuItem.DropDownItems
                For Y = 0 To rowFields2.Count - 1
                    If item.Text = rowFields2(Y) Then
                        item.Checked = True
                    End If
                Next
            Next


            XYToolStripComboBox.Text = rowFields(3)
            ' The stored fields are CheckState numbers, where 0 is Unchecked, 1 is Checked and 2
            ' is Indeterminate, and they are converted implicitly from the text.
            XYOrderedDataToolStripMenuItem.CheckState = rowFields(4)
            XYAveragedDataToolStripMenuItem.CheckState = rowFields(5)

            holdXY = False
            CreateXYGraph()
            Me.ResumeLayout()

        Catch ex As Exception
            ' Clears the flag and resumes layout on failure so later option changes can redraw
            ' again.
            If holdXY Then holdXY = False : Me.ResumeLayout()
            MsgBox("Error loading XY Data Items: " & Err.Description)
        End Try
    End Sub
End Class
