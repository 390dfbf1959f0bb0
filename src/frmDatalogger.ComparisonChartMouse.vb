' Mouse handlers for two charts that either pan the X axis or move a vertical cursor and fill a
' grid with the values read at the cursor's time. A mouse-down on Chart2 stores the axis value
' under the pointer in comparison_PanStartPoint, and both move handlers use it as the pan anchor.
' When not panning, each move handler turns the cursor's X value into a time and writes it to the
' last grid row. It then finds the two table rows around that time and linearly interpolates every
' other grid row's value between them. Chart2 reads cTable into DataGridViewOverlayData, and
' Chart1 reads dTable into DataGridViewLiveData with the same steps; exceptions in either path are
' caught and ignored.
Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Pans Chart2 while the pan tool is on and the left button is dragged; otherwise it moves the
    ''' cursor and refreshes the overlay grid's column 2.
    ''' </summary>
    Private Sub Chart2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart2.MouseMove
        ' A drag within twice the scrollbar size of the chart's bottom edge is not treated as a
        ' pan and falls through to the cursor path.
        If PanToolStripButton.Checked And e.Button = Windows.Forms.MouseButtons.Left And e.Y < Chart2.Height - (Chart2.ChartAreas(0).AxisX.ScrollBar.Size * 2) Then
            Dim new_xdrag1, d, delta As Double
            new_xdrag1 = 0
            Try
                new_xdrag1 = Chart2.ChartAreas(0).AxisX.PixelPositionToValue(e.Location.X)
                ' The offset is anchor minus the current value, so with the anchor at 5 and the
                ' pointer now at 7, d is -2 and the view position drops by 2.
                d = -new_xdrag1 + comparison_PanStartPoint
                delta = Chart2.ChartAreas(0).AxisX.ScaleView.Position + d
                Chart2.ChartAreas(0).AxisX.ScaleView.Scroll(delta)
                ' Keeps the view from starting before zero after scrolling left.
                If Chart2.ChartAreas(0).AxisX.ScaleView.Position < 0 Then
                    Chart2.ChartAreas(0).AxisX.ScaleView.Position = 0
                End If
            Catch ex As Exception
            End Try

        Else
            Try
                ' The axis value is taken as days, and the same value divided by Maximum places
                ' the pointer along the axis, with below 0 or above 1 meaning outside the axis
                ' range.
                Dim myTimeSpan As TimeSpan = TimeSpan.FromDays(Chart2.ChartAreas(0).AxisX.PixelPositionToValue(e.X))
                Dim xFraction As Double = Chart2.ChartAreas(0).AxisX.PixelPositionToValue(e.X) / Chart2.ChartAreas(0).AxisX.Maximum
                Chart2.ChartAreas(0).CursorX.SetCursorPixelPosition(New Point(e.X, e.Y), True)

                ' Positions outside the range clamp the time to the axis Maximum or Minimum before
                ' display.
                If xFraction > 1 Then
                    myTimeSpan = TimeSpan.FromDays(Chart2.ChartAreas(0).AxisX.Maximum)
                End If
                If xFraction < 0 Then
                    myTimeSpan = TimeSpan.FromDays(Chart2.ChartAreas(0).AxisX.Minimum)
                End If

                ' TimeSpan.ToString ends in seven fractional digits when there are any, so
                ' dropping four keeps milliseconds: "00:01:02.5000000" becomes "00:01:02.500".
                ' Whole-second spans get ".000" appended instead.
                If InStr(myTimeSpan.ToString, ".") Then
                    DataGridViewOverlayData.Item(2, DataGridViewOverlayData.RowCount - 1).Value = Mid(myTimeSpan.ToString, 1, Len((myTimeSpan.ToString)) - 4) & " sec"
                Else
                    DataGridViewOverlayData.Item(2, DataGridViewOverlayData.RowCount - 1).Value = myTimeSpan.ToString & ".000 sec"
                End If

                ' The starting row guess is the axis fraction times the row count, scaled by 0.8,
                ' so 0.5 of 100 rows gives 40. left and right are Strings holding numbers and rely
                ' on implicit conversion below.
                xFraction = xFraction * (cTable.Rows.Count) * 0.8
                Dim xFractionStr As String = xFraction
                Dim left As String = Math.Floor(CDbl(xFractionStr))
                Dim fraction As String = xFractionStr - left
                Dim right As String = Math.Ceiling(CDbl(xFractionStr))
                ' A negative guess leaves the grid values as they were.
                If xFractionStr < 0 Then Exit Sub

                If left < cTable.Rows.Count Then
                    Dim rowItems() As Object = cTable.Rows.Item(left).ItemArray
                    Dim rowTime As Date = rowItems(0)
                    Dim cursorTime As New Date(myTimeSpan.Ticks)

                    ' Walks forward to the first row whose time column is not earlier than the
                    ' cursor time. The scan never moves backward, which is why the starting guess
                    ' is scaled down; running past the last row throws and the catch ends the
                    ' update.
                    While rowTime < cursorTime
                        left = left + 1
                        rowItems = cTable.Rows.Item(left).ItemArray
                        rowTime = rowItems(0)
                    End While

                    ' After the step back, left is the row before the one the scan stopped on and
                    ' right is that row, unless left was 0, in which case rows 0 and 1 are used.
                    If left > 0 Then
                        left = left - 1
                    End If

                    right = left + 1
                    Dim leftArray() As Object = cTable.Rows.Item(left).ItemArray
                    Dim rightArray() As Object = cTable.Rows.Item(right).ItemArray
                    Dim time As Date = leftArray(0)
                    ' From here left, right and xFractionStr hold the tick counts of the two row
                    ' times and of the cursor, so the interpolation works in ticks.
                    left = time.Ticks.ToString
                    time = rightArray(0)
                    right = time.Ticks.ToString
                    xFractionStr = myTimeSpan.Ticks.ToString

                    ' Grid row i reads table column i+1 because column 0 is the time; the last
                    ' grid row keeps the time readout written above.
                    For i = 0 To DataGridViewOverlayData.RowCount - 2
                        ' Cells hold "value$unit" or just "value": field 0 is the value and field
                        ' 1, when present, is the unit.
                        Dim leftFields() As Object = Split(leftArray(i + 1), "$")
                        Dim rightFields() As Object = Split(rightArray(i + 1), "$")
                        ' If either neighbour is not numeric, the earlier row's raw cell text is
                        ' shown without interpolation.
                        If Not IsNumeric(leftFields(0)) Or Not IsNumeric(rightFields(0)) Then
                            Dim myString As String = leftArray(i + 1)
                            DataGridViewOverlayData.Item(2, i).Value = myString
                        Else
                            Dim decimals As Integer
                            ' The shown precision copies the earlier value's decimals: InStr is
                            ' 1-based, so "12.345" gives 6 - 3 = 3 places.
                            If InStr(leftFields(0), ".") = 0 Then
                                decimals = 0
                            Else
                                decimals = Len(leftFields(0)) - InStr(leftFields(0), ".")
                            End If
                            ' Equal timestamps would divide by zero, so the earlier value is shown
                            ' as is.
                            If right - left = 0 Then
                                Dim newString As String = leftFields(0)
                                DataGridViewOverlayData.Item(2, i).Value = FormatNumber(newString, decimals)
                            Else
                                ' Linear interpolation by time: with row ticks 1000 and 2000, the
                                ' cursor at 1500 and values 10.0 and 20.0, the result is 10 + 500
                                ' * (10 / 1000) = 15, shown as 15.0.
                                Dim newString As String = CDbl(leftFields(0)) + ((xFractionStr - left) * ((CDbl(rightFields(0)) - CDbl(leftFields(0))) / (right - left)))
                                ' The unit is appended after a space only when the cell carried
                                ' one.
                                If UBound(leftFields) = 0 Then
                                    DataGridViewOverlayData.Item(2, i).Value = FormatNumber(newString, decimals)
                                Else
                                    DataGridViewOverlayData.Item(2, i).Value = FormatNumber(newString, decimals) & " " & leftFields(1)
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Chart2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Chart2.MouseDown
        Try
            ' Records the X axis value under the pointer as the anchor that the move handlers pan
            ' from; positions the axis cannot convert are ignored.
            comparison_PanStartPoint = Chart2.ChartAreas(0).AxisX.PixelPositionToValue(e.Location.X)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same pan-or-cursor logic as Chart2_MouseMove, applied to Chart1, dTable and
    ''' DataGridViewLiveData, and it pans from the same comparison_PanStartPoint anchor.
    ''' </summary>
    Private Sub Chart1_MouseMove_Speed(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If PanToolStripButton.Checked And e.Button = Windows.Forms.MouseButtons.Left And e.Y < Chart1.Height - (Chart1.ChartAreas(0).AxisX.ScrollBar.Size * 2) Then
            Dim new_xdrag1, d, delta As Double
            new_xdrag1 = 0
            Try
                new_xdrag1 = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.Location.X)
                d = -new_xdrag1 + comparison_PanStartPoint
                delta = Chart1.ChartAreas(0).AxisX.ScaleView.Position + d
                Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(delta)
                If Chart1.ChartAreas(0).AxisX.ScaleView.Position < 0 Then
                    Chart1.ChartAreas(0).AxisX.ScaleView.Position = 0
                End If
            Catch ex As Exception
            End Try
        Else
            Try
                Dim myTimeSpan As TimeSpan
                myTimeSpan = TimeSpan.FromDays(Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X))
                Dim xFraction As Double = 0
                xFraction = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X) / Chart1.ChartAreas(0).AxisX.Maximum
                Chart1.ChartAreas(0).CursorX.SetCursorPixelPosition(New Point(e.X, e.Y), True)

                If xFraction > 1 Then
                    myTimeSpan = TimeSpan.FromDays(Chart1.ChartAreas(0).AxisX.Maximum)
                End If
                If xFraction < 0 Then
                    myTimeSpan = TimeSpan.FromDays(Chart1.ChartAreas(0).AxisX.Minimum)
                End If

                If InStr(myTimeSpan.ToString, ".") Then
                    DataGridViewLiveData.Item(2, DataGridViewLiveData.RowCount - 1).Value = Mid(myTimeSpan.ToString, 1, Len((myTimeSpan.ToString)) - 4) & " sec"
                Else
                    DataGridViewLiveData.Item(2, DataGridViewLiveData.RowCount - 1).Value = myTimeSpan.ToString & ".000 sec"
                End If

                ' Same scaled starting guess as the overlay path, over dTable's rows.
                xFraction = xFraction * (dTable.Rows.Count) * 0.8

                Dim xFractionStr As String = xFraction
                Dim left As String = Math.Floor(CDbl(xFractionStr))
                Dim fraction As String = xFractionStr - left
                Dim right As String = Math.Ceiling(CDbl(xFractionStr))

                If xFractionStr < 0 Then Exit Sub

                If left < dTable.Rows.Count Then
                    Dim rowItems() As Object = dTable.Rows.Item(left).ItemArray
                    Dim rowTime As Date = rowItems(0)
                    Dim cursorTime As New Date(myTimeSpan.Ticks)

                    ' Forward scan to the first dTable row not earlier than the cursor; after the
                    ' step back, the row before it and that row bracket the cursor time.
                    While rowTime < cursorTime
                        left = left + 1
                        rowItems = dTable.Rows.Item(left).ItemArray
                        rowTime = rowItems(0)
                    End While

                    If left > 0 Then
                        left = left - 1
                    End If

                    right = left + 1
                    Dim leftArray() As Object = dTable.Rows.Item(left).ItemArray
                    Dim rightArray() As Object = dTable.Rows.Item(right).ItemArray
                    Dim time As Date = leftArray(0)
                    left = time.Ticks.ToString
                    time = rightArray(0)
                    right = time.Ticks.ToString
                    xFractionStr = myTimeSpan.Ticks.ToString
                    ' Grid row i reads dTable column i+1; the last grid row is left for the time
                    ' readout.
                    For i = 0 To DataGridViewLiveData.RowCount - 2
                        Dim leftFields() As Object = Split(leftArray(i + 1), "$")
                        Dim rightFields() As Object = Split(rightArray(i + 1), "$")
                        If Not IsNumeric(leftFields(0)) Or Not IsNumeric(rightFields(0)) Then
                            Dim myString As String = leftArray(i + 1)
                            DataGridViewLiveData.Item(2, i).Value = myString
                        Else
                            Dim decimals As Integer
                            If InStr(leftFields(0), ".") = 0 Then
                                decimals = 0
                            Else
                                decimals = Len(leftFields(0)) - InStr(leftFields(0), ".")
                            End If
                            If right - left = 0 Then
                                Dim newString As String = leftFields(0)
                                DataGridViewLiveData.Item(2, i).Value = FormatNumber(newString, decimals)
                            Else
                                ' Same tick-based interpolation between the two bracketing rows,
                                ' formatted to the earlier value's decimal count.
                                Dim newString As String = CDbl(leftFields(0)) + ((xFractionStr - left) * ((CDbl(rightFields(0)) - CDbl(leftFields(0))) / (right - left)))

                                If UBound(leftFields) = 0 Then
                                    DataGridViewLiveData.Item(2, i).Value = FormatNumber(newString, decimals)
                                Else
                                    DataGridViewLiveData.Item(2, i).Value = FormatNumber(newString, decimals) & " " & leftFields(1)
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
