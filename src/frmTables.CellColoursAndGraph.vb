' Colours the numeric cells of the table grid along a two-colour ramp and draws the same grid as a
' line chart whose data points link back to grid cells. ColorDataGridViewCells scales each cell
' against the form's tableMin/tableMax range, which only ever widens, so colours stay comparable
' between calls. CreateGraph rebuilds every series from DataGridView1, naming each one "Series"
' plus a grid row or column index. Chart1_MouseDown parses that suffix back out to select the
' matching cell. The axis handlers choose label decimals from the width of the zoomed view.
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Does color coding on the TableList gridviews
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ColorDataGridViewCells(Optional ByVal firstRow As Integer = -10, Optional ByVal lastRow As Integer = -10, Optional ByVal firstCol As Integer = -10, Optional ByVal lastCol As Integer = -10)
        ' A 256-entry colour ramp, one array per channel; index 0 holds the low colour and index
        ' 255 the high colour.
        Dim rampRed(255) As Integer
        Dim rampGreen(255) As Integer
        Dim rampBlue(255) As Integer

        Dim redStep As Double
        Dim greenStep As Double
        Dim blueStep As Double
        Dim i As Integer
        ' When True, every cell is repainted rather than only the rectangle the caller passed.
        Dim recolorAll As Boolean
        Try
            Dim lowValue As Double
            ' Start the range inverted so the first numeric cell sets both bounds.
            lowValue = 999999
            Dim highValue As Double = -999999
            recolorAll = True
            If My.Settings.TableGridColorStyle = "None" Then Exit Sub
            ' A firstRow of -10 (the default) means no rectangle was given, so the whole grid is
            ' recoloured.
            If firstRow <> -10 Then recolorAll = False
            'Find the range of values in this table
            For iRow As Integer = 0 To DataGridView1.RowCount - 1
                For iCol As Integer = 0 To DataGridView1.ColumnCount - 1
                    ' One non-numeric cell anywhere aborts the whole recolour, leaving existing
                    ' colours untouched.
                    If IsNumeric(DataGridView1.Item(iCol, iRow).Value) Then
                        If CDbl(DataGridView1.Item(iCol, iRow).Value) < lowValue Then
                            lowValue = DataGridView1.Item(iCol, iRow).Value
                        End If
                        If CDbl(DataGridView1.Item(iCol, iRow).Value) > highValue Then
                            highValue = DataGridView1.Item(iCol, iRow).Value
                        End If
                    Else
                        Exit Sub
                    End If
                Next
            Next
            ' A flat table, e.g. every cell 5, would give a zero divisor below; widening to 5..6
            ' maps every cell to index 0, the low colour.
            If lowValue = highValue Then highValue = lowValue + 1
            ' tableMin and tableMax persist between calls and only grow, so an edited value that
            ' stays inside the old range keeps the old scale. One that falls outside stretches the
            ' scale, and then every cell must be repainted to match.
            If lowValue < tableMin Then
                tableMin = lowValue
                recolorAll = True
            Else
                lowValue = tableMin
            End If
            If highValue > tableMax Then
                tableMax = highValue
                recolorAll = True
            Else
                highValue = tableMax
            End If
            If recolorAll = True Then
                firstRow = 0
                lastRow = DataGridView1.RowCount - 1
                firstCol = 0
                lastCol = DataGridView1.ColumnCount - 1
            End If
            'Establish the top and bottom colors;  Cell with lowest value will get low color, highest value will get high color
            'and values in between will be calculated with  linear plot
            rampRed(0) = My.Settings.TableGridLowColor.R
            rampGreen(0) = My.Settings.TableGridLowColor.G
            rampBlue(0) = My.Settings.TableGridLowColor.B
            rampRed(255) = My.Settings.TableGridHighColor.R
            rampGreen(255) = My.Settings.TableGridHighColor.G
            rampBlue(255) = My.Settings.TableGridHighColor.B
            'Find multipliers to calculate the color band
            redStep = (rampRed(255) - rampRed(0)) / 255
            greenStep = (rampGreen(255) - rampGreen(0)) / 255
            blueStep = (rampBlue(255) - rampBlue(0)) / 255

            'Start filling the array with values, start calculating at 1 because 0 has already been set
            For I = 1 To 254
                'Calculate
                rampRed(I) = rampRed(0) + (I * redStep)
                rampGreen(I) = rampGreen(0) + (I * greenStep)
                rampBlue(I) = rampBlue(0) + (I * blueStep)
                'Make sure values aren't out of byte range
                If rampRed(I) < 0 Then rampRed(I) = 0
                If rampGreen(I) < 0 Then rampGreen(I) = 0
                If rampBlue(I) < 0 Then rampBlue(I) = 0
                If rampRed(I) > 255 Then rampRed(I) = 255
                If rampGreen(I) > 255 Then rampGreen(I) = 255
                If rampBlue(I) > 255 Then rampBlue(I) = 255
            Next
            'Set an intermediate cell value
            Dim rampIndex As Integer
            'Start setting texxt colors
            For iRow As Integer = firstRow To lastRow
                For iCol As Integer = firstCol To lastCol
                    'Now calculate where the value falls in the table (0-255) This is the index we'll use to get the color from the arrays
                    rampIndex = ((CDbl(DataGridView1.Item(iCol, iRow).Value) - lowValue) / (highValue - lowValue)) * 255
                    ' "Cell Font" mode keeps the normal alternating row background, even rows
                    ' using the alternating colour, and puts the ramp colour on the text.
                    If My.Settings.TableGridColorStyle = "Cell Font" Then
                        If iRow Mod 2 = 0 Then
                            DataGridView1.Item(iCol, iRow).Style.BackColor = My.Settings.GDataGridBackColorAlternating
                        Else
                            DataGridView1.Item(iCol, iRow).Style.BackColor = My.Settings.GDataGridBackColor
                        End If
                        ' The colour and Tag are only rewritten when the colour actually changes,
                        ' which avoids redundant style updates on large grids.
                        If DataGridView1.Item(iCol, iRow).Style.ForeColor = Color.FromArgb(rampRed(rampIndex), rampGreen(rampIndex), rampBlue(rampIndex)) Then

                        Else
                            DataGridView1.Item(iCol, iRow).Style.ForeColor = Color.FromArgb(rampRed(rampIndex), rampGreen(rampIndex), rampBlue(rampIndex))
                            ' The Tag keeps the applied colour as "r;g;b" text.
                            DataGridView1.Item(iCol, iRow).Tag = rampRed(rampIndex).ToString + ";" + rampGreen(rampIndex).ToString + ";" + rampBlue(rampIndex).ToString
                        End If
                    End If
                    ' "Cell Background" mode puts the ramp colour on the cell background and
                    ' leaves the text colour alone.
                    If My.Settings.TableGridColorStyle = "Cell Background" Then
                        If DataGridView1.Item(iCol, iRow).Style.BackColor = Color.FromArgb(rampRed(rampIndex), rampGreen(rampIndex), rampBlue(rampIndex)) Then

                        Else
                            DataGridView1.Item(iCol, iRow).Style.BackColor = Color.FromArgb(rampRed(rampIndex), rampGreen(rampIndex), rampBlue(rampIndex))
                            DataGridView1.Item(iCol, iRow).Tag = rampRed(rampIndex).ToString + ";" + rampGreen(rampIndex).ToString + ";" + rampBlue(rampIndex).ToString
                        End If
                    End If
                Next
            Next
            ' A caller sets changingTables to True to suppress the click sound once. The flag is
            ' cleared afterwards, so the next recolour clicks again unless the sound is muted.
            If changingTables = False And My.Settings.SoundMute = False Then
                My.Computer.Audio.Play(My.Resources.click1, AudioPlayMode.Background)
            End If
            changingTables = False
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Colordatagridviewcells", ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Backgroundworker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

    End Sub
    ''' <summary>
    ''' Picks the number of decimals for axis labels as round(|log10(view width) - 0.5|) + 1, capped
    ''' at maxLabelDecimals. For example, a width of 10 gives 0.5, which Convert.ToInt32 rounds to
    ''' even as 0, so labels use "F1". A width of 100 gives 1.5, rounded to 2, then 3, capped to
    ''' "F2". Exceptions are silently ignored.
    ''' </summary>
    Private Sub Chart1_AxisViewChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ViewEventArgs) Handles Chart1.AxisViewChanged
        Dim maxLabelDecimals As Double

        Dim zoomedRange As Double
        Try
            maxLabelDecimals = 2
            If Chart1.ChartAreas(0).AxisX.ScaleView.IsZoomed = True Then
                zoomedRange = Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum - Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum
                zoomedRange = Convert.ToInt32(Abs(Log10(zoomedRange) - 0.5)) + 1
                If zoomedRange > maxLabelDecimals Then zoomedRange = maxLabelDecimals
                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "F" + CStr(zoomedRange)
            Else
                ' An empty format returns the axis to the chart's default labels once zooming is
                ' undone.
                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = ""
            End If
            'Now do the y axis
            If Chart1.ChartAreas(0).AxisY.ScaleView.IsZoomed = True Then
                zoomedRange = Chart1.ChartAreas(0).AxisY.ScaleView.ViewMaximum - Chart1.ChartAreas(0).AxisY.ScaleView.ViewMinimum
                zoomedRange = Convert.ToInt32(Abs(Log10(zoomedRange) - 0.5)) + 1
                If zoomedRange > maxLabelDecimals Then zoomedRange = maxLabelDecimals
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "F" + CStr(zoomedRange)
            Else
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = ""
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Applies the same label-decimals rule as Chart1_AxisViewChanged, but is skipped while
    ''' changingTables or changingValues is set.
    ''' </summary>
    Private Sub Chart1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim zoomedRange As Double
        Dim maxLabelDecimals As Double
        Try
            If changingTables = True Or changingValues = True Then Exit Sub
            maxLabelDecimals = 2
            If Chart1.ChartAreas(0).AxisX.ScaleView.IsZoomed = True Then
                zoomedRange = Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum - Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum
                zoomedRange = Convert.ToInt32(Abs(Log10(zoomedRange) - 0.5)) + 1
                If zoomedRange > maxLabelDecimals Then zoomedRange = maxLabelDecimals
                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "F" + CStr(zoomedRange)
            Else
                Chart1.ChartAreas(0).AxisX.LabelStyle.Format = ""
            End If
            'Now do the y axis
            If Chart1.ChartAreas(0).AxisY.ScaleView.IsZoomed = True Then
                zoomedRange = Chart1.ChartAreas(0).AxisY.ScaleView.ViewMaximum - Chart1.ChartAreas(0).AxisY.ScaleView.ViewMinimum
                zoomedRange = Convert.ToInt32(Abs(Log10(zoomedRange) - 0.5)) + 1
                If zoomedRange > maxLabelDecimals Then zoomedRange = maxLabelDecimals
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "F" + CStr(zoomedRange)
            Else
                Chart1.ChartAreas(0).AxisY.LabelStyle.Format = ""
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the chart from DataGridView1. In "Column" mode each grid row becomes a series
    ''' plotted across the columns. Otherwise each grid column becomes a series plotted down the
    ''' rows. Updates are suspended while series are rebuilt so the chart redraws once at the end.
    ''' </summary>
    Public Sub CreateGraph()
        Dim j As Integer
        Dim increment As Integer
        Dim z As Integer
        Dim x As Integer
        Dim y As Integer
        Dim vXbyvals() As Double
        Dim vZvals() As Double
        Dim sXbyType As String
        Dim sYbyType As String
        Try

            Chart1.Series.SuspendUpdates()
            ' Old series are removed by the name "Series" plus their position, which relies on
            ' every series having been created with that naming below.
            If Chart1.Series.Count <> 0 Then
                For j = 0 To Chart1.Series.Count - 1
                    Chart1.Series.Remove(Chart1.Series("Series" + j.ToString))
                Next
            End If
            'Add all data in table to the list,
            ReDim vXbyvals(255)
            ReDim vZvals(255)
            x = DataGridView1.ColumnCount - 1
            y = DataGridView1.RowCount - 1
            ' The GraphBy entry for this TableID picks the plotting direction, and the same test
            ' later decides the axis titles and how Chart1_MouseDown maps a point back to a cell.
            If frmMain.GraphBy(TableID) = "Column" Then
                ReDim vXbyvals(x)
                ReDim vZvals(x)
                For increment = 0 To y
                    ' The numeric suffix is the grid row index; Chart1_MouseDown reads it back to
                    ' select the row.
                    Chart1.Series.Add("Series" + increment.ToString)
                    Chart1.Series("Series" + increment.ToString).BorderWidth = My.Settings.GChartBorderWidth
                    Chart1.Series("Series" + increment.ToString).MarkerStyle = MarkerStyle.Square
                    Chart1.Series("Series" + increment.ToString).MarkerSize = My.Settings.TableChartMarkerSize

                    sXbyType = "Numeric"
                    ' X values come from the column headers only when every dtable column name is
                    ' numeric; otherwise the points are spaced 0, 1, 2 and so on.
                    For z = 0 To dtable.Columns.Count - 1
                        If Not IsNumeric(dtable.Columns(z).ColumnName) Then sXbyType = "Increment"
                    Next
                    For j = 0 To x
                        Select Case sXbyType
                            Case "Increment"
                                vXbyvals(j) = j
                            Case "Numeric"
                                vXbyvals(j) = DataGridView1.Columns(j).HeaderCell.Value
                            Case Else
                        End Select
                        vZvals(j) = DataGridView1.Item(j, increment).Value
                        ' Data point X and Y values
                        Chart1.Series("Series" + increment.ToString).Points.AddXY(vXbyvals(j), vZvals(j))
                    Next
                    ' Marks the first point of the first series with a double-size circle.
                    Chart1.Series("Series0").Points(0).MarkerStyle = MarkerStyle.Circle
                    Chart1.Series("Series0").Points(0).MarkerSize = My.Settings.TableChartMarkerSize * 2
                Next
            Else
                ReDim vXbyvals(y)
                ReDim vZvals(y)
                For increment = 0 To x
                    ' Here the suffix is the grid column index.
                    Chart1.Series.Add("Series" + increment.ToString)
                    Chart1.Series("Series" + increment.ToString).BorderWidth = My.Settings.GChartBorderWidth
                    Chart1.Series("Series" + increment.ToString).MarkerStyle = MarkerStyle.Square
                    Chart1.Series("Series" + increment.ToString).MarkerSize = My.Settings.TableChartMarkerSize

                    sYbyType = "Numeric"
                    For z = 0 To dtable.Columns.Count - 1
                        If Not IsNumeric(dtable.Columns(z).ColumnName) Then sYbyType = "Increment"
                    Next
                    ' Row-direction X values need both numeric column names and numeric rowValues
                    ' entries; failing either falls back to 0-based indexes.
                    For z = 0 To dtable.Rows.Count - 1
                        If Not IsNumeric(rowValues(z)) Then sYbyType = "Increment"
                    Next
                    For j = 0 To y
                        Select Case sYbyType
                            Case "Increment"
                                vXbyvals(j) = j
                            Case "Numeric"
                                vXbyvals(j) = rowValues(j)
                            Case Else
                        End Select
                        vZvals(j) = DataGridView1.Item(increment, j).Value
                        ' Data point X and Y values
                        Chart1.Series("Series" + increment.ToString).Points.AddXY(vXbyvals(j), vZvals(j))
                        ' Points whose grid cell is selected get a double-size circle, so the grid
                        ' selection shows on the chart.
                        If DataGridView1.Item(increment, j).Selected Then
                            Chart1.Series("Series" + increment.ToString).Points(j).MarkerStyle = MarkerStyle.Circle
                            Chart1.Series("Series" + increment.ToString).Points(j).MarkerSize = My.Settings.TableChartMarkerSize * 2
                        Else
                        End If
                    Next
                Next
            End If


            SetChartType()
            If frmMain.GraphBy(TableID) = "Column" Then
                Chart1.ChartAreas(0).AxisY.Title = ZAxisLabel.Text
                Chart1.ChartAreas(0).AxisX.Title = YAxisLabel.Text
            Else
                Chart1.ChartAreas(0).AxisY.Title = ZAxisLabel.Text
                Chart1.ChartAreas(0).AxisX.Title = XAxisLabel.Text
            End If
            ' Resuming and invalidating makes the chart draw all the rebuilt series in one pass.
            Chart1.Series.ResumeUpdates()
            Chart1.Series.Invalidate()
        Catch ex As Exception
            ' Updates are resumed here too so a failure does not leave the chart frozen.
            Chart1.Series.ResumeUpdates()
            MsgBox(ex.ToString)
            frmMain.WriteErrorLog("frmTables-Error CreateGraph2", ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Every chart element shows the same text, the current value of chartHover.
    ''' </summary>
    Private Sub Chart1_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles Chart1.GetToolTipText
        ' Check selected chart element and set tooltip text
        e.Text = chartHover
    End Sub

    Private Sub Chart1_SelectionRangeChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart1.SelectionRangeChanged

    End Sub
    ''' <summary>
    ''' A left click on a data point selects the matching grid cell and labels that point; a click
    ''' elsewhere re-enables range selection. It does nothing while the zoom tool button is checked.
    ''' </summary>
    Private Sub Chart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseDown
        Try
            If ZoomToolStripButton.Checked = True Then
                Exit Sub
            End If
            If Not e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
            Dim result As HitTestResult = Chart1.HitTest(e.X, e.Y)

            ' Reset data point attributes
            selectedDataPoint = Nothing
            If result.ChartElementType = ChartElementType.DataPoint Then
                ' Set selection attribute
                Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = False 'makes cursor work2
                Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = False  'makes cursor work2
                selectedDataPoint = result.Object
                If frmMain.GraphBy(TableID) = "Column" Then
                    CurrentCol = result.PointIndex
                    ' Mid from character 7 skips the six characters of "Series". For example,
                    ' "Series12" yields "12", the grid row in "Column" mode.
                    CurrentRow = Mid(result.Series.Name, 7, Len(result.Series.Name) - 6)
                Else
                    CurrentRow = result.PointIndex
                    CurrentCol = Mid(result.Series.Name, 7, Len(result.Series.Name) - 6)
                End If
                ' Scrolls the grid so the cell is visible before making it current.
                DataGridView1.FirstDisplayedScrollingColumnIndex = CurrentCol
                DataGridView1.FirstDisplayedScrollingRowIndex = CurrentRow
                DataGridView1.CurrentCell = DataGridView1.Rows(CurrentRow).Cells(CurrentCol)

                selectedDataPoint.IsValueShownAsLabel = True
                selectedDataPoint.LabelForeColor = Color.FromArgb(192, 192, 0)
                Chart1.Cursor = Windows.Forms.Cursors.SizeNS
            Else
                ' Clicking off a point restores range selection on both cursors.
                Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True 'makes cursor work2
                Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True  'makes cursor work2
            End If
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Chart1 MouseDown", ex.Message, ex.StackTrace)
        End Try

    End Sub
End Class
