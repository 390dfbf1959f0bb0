' Responds to mouse movement over the trend chart in one of three modes, and does nothing beyond
' recording the pointer position unless the form title contains "Analysis:". With the pan tool and
' the left button held above the scroll bar band, it scrolls the X axis relative to
' m_PanStartPoint. With the move tool and a left drag, it rebuilds the "O" overlay series from
' oTable shifted in time. Otherwise it moves the cursor and interpolates each channel's value from
' the dTable rows on either side of it. Those values go to the grid, the gauges and, when the
' overlay tab is checked, a trace cell in frmTables.
Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Mouse Move Event"
    Private Sub Chart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseMove
        ' The pointer position is stored before any mode check, so it stays current even when the
        ' title test below skips all chart work.
        xChartLocation = e.X
        yChartLocation = e.Y
        If InStr(Me.Text, "Analysis:") = 0 Then
        ElseIf PanToolStripButton.Checked And e.Button = Windows.Forms.MouseButtons.Left And e.Y < Chart1.Height - (Chart1.ChartAreas(0).AxisX.ScrollBar.Size * 2) Then
            Dim oldMinX As Double
            Dim newVal As Double = (oldMinX = 0)
            Try
                ' X values are in days, so the pan works in axis units: if the pan started at 10
                ' and the pointer is now over 12, delta is -2 and a view at position 5 scrolls to
                ' 3, keeping the grabbed point under the mouse.
                newVal = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.Location.X)
                Dim delta As Double = -newVal + m_PanStartPoint
                Dim newPostion As Double = Chart1.ChartAreas(0).AxisX.ScaleView.Position + delta
                Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(newPostion)
                ' Scrolling may leave a negative start, so it is pinned to 0.
                If Chart1.ChartAreas(0).AxisX.ScaleView.Position < 0 Then Chart1.ChartAreas(0).AxisX.ScaleView.Position = 0
                SaveToolStripButton.Enabled = True
            Catch ex As Exception

            End Try
        ElseIf MoveToolStripButton.Checked And e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                For Each Series In Chart1.Series
                    ' Only series whose names start with "O" are overlay traces; they are emptied
                    ' so each drag step redraws them rather than appending.
                    If Mid(Series.Name, 1, 1) = "O" Then Chart1.Series(Series.Name).Points.Clear()
                Next
                Dim cursorXposition As Double = Chart1.ChartAreas(0).CursorX.Position
                cursorXposition = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.Location.X)

                Dim cursorDate As TimeSpan = TimeSpan.FromDays(cursorXposition)
                Dim originalDate As TimeSpan = TimeSpan.FromDays(comparisonXval)
                Dim overlaydate As Date = oTable.Rows(0).Item(0)
                Dim datediff As Double
                Dim newTimeSpan As TimeSpan
                ' Both branches give the same result, overlayPosition plus (cursor minus
                ' comparisonXval) in ticks; e.g. comparisonXval 0.5 days and cursor 0.6 days move
                ' the overlay start 2.4 hours later.
                If cursorDate.Ticks < originalDate.Ticks Then
                    newTimeSpan = New TimeSpan(overlayPosition.Ticks - (originalDate.Ticks - cursorDate.Ticks))
                Else
                    newTimeSpan = New TimeSpan(overlayPosition.Ticks + (cursorDate.Ticks - originalDate.Ticks))
                End If
                Debug.WriteLine(newTimeSpan.ToString)
                For i = 0 To oTable.Rows.Count - 1
                    Dim odata() As Object = oTable.Rows(i).ItemArray
                    Dim odatetime As Date = odata(0)
                    Dim myDateTime As Date
                    ' Both branches add (newTimeSpan minus the first overlay row's date) to the
                    ' row's date, so the first row lands exactly at newTimeSpan's ticks and later
                    ' rows keep their spacing.
                    If overlaydate.Ticks > newTimeSpan.Ticks Then
                        datediff = overlaydate.Ticks - newTimeSpan.Ticks
                        myDateTime = odatetime.Subtract(New TimeSpan(datediff))
                    Else
                        datediff = newTimeSpan.Ticks - overlaydate.Ticks
                        myDateTime = odatetime.Add(New TimeSpan(datediff))
                    End If
                    ' The last grid row holds the cursor time, so channels are rows 0 to
                    ' RowCount-2; column o+1 of the table is used because column 0 holds the date.
                    For o = 0 To DataGridViewLiveData.RowCount - 2
                        Dim avgData() As String = Split(odata(o + 1), "$")
                        Dim myPercent As Double
                        If IsNumeric(avgData(0)) Then
                            ' Cells are "value$unit$..." strings; the value is scaled to percent
                            ' of the channel range, e.g. 75 with min 50 and max 150 gives 25, then
                            ' clamped to 0..100. Non-numeric values plot at 0.
                            myPercent = ((CDbl(avgData(0)) - CDbl(channelMin(o))) / (CDbl(channelMax(o)) - CDbl(channelMin(o)))) * 100
                        Else
                            myPercent = 0
                        End If
                        If myPercent > 100 Then myPercent = 100
                        If myPercent < 0 Then myPercent = 0
                        ' The new time of the first row's first channel is kept as the overlay's
                        ' current start for later drags and comparisons.
                        If o = 0 And i = 0 Then
                            overlayPosition2 = myDateTime
                            comparisonData(2) = myDateTime.ToOADate
                            Debug.Write(myDateTime.ToOADate)
                        End If

                        Chart1.Series("O" & o).Points.AddXY(myDateTime.ToOADate, myPercent)
                        Chart1.Series("O" & o).Points(Chart1.Series("O" & o).Points.Count - 1).ToolTip = channelName(o) & " {overlay}"
                    Next
                Next
                SaveToolStripButton.Enabled = True
                SaveToolStripButton.Tag = "edited"
                PerformToolClick(PanToolStripButton)
            Catch ex As Exception
            End Try
        Else
            Try
                Dim dTime As TimeSpan
                dTime = TimeSpan.FromDays(Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X))
                Chart1.ChartAreas(0).CursorX.SetCursorPixelPosition(New Point(e.X, e.Y), True)
                ' Cursor X is divided by the X value of series 1's last point; a ratio above 1
                ' puts the shown time at the axis maximum, below 0 at the axis minimum.
                Dim cursorPositionPercent As Double = Chart1.ChartAreas(0).CursorX.Position / Chart1.Series(1).Points(Chart1.Series(1).Points.Count - 1).XValue
                If cursorPositionPercent > 1 Then dTime = TimeSpan.FromDays(Chart1.ChartAreas(0).AxisX.Maximum)
                If cursorPositionPercent < 0 Then dTime = TimeSpan.FromDays(Chart1.ChartAreas(0).AxisX.Minimum)
                ' A TimeSpan with a fraction prints seven fractional digits, so cutting four keeps
                ' milliseconds, e.g. "00:01:23.4560000" becomes "00:01:23.456 sec"; without a
                ' fraction ".000" is appended.
                If InStr(dTime.ToString, ".") <> 0 Then
                    DataGridViewLiveData.Item(2, (DataGridViewLiveData.RowCount - 1)).Value = Mid(dTime.ToString, 1, Len(dTime.ToString) - 4) & " sec"
                Else
                    DataGridViewLiveData.Item(2, (DataGridViewLiveData.RowCount - 1)).Value = dTime.ToString & ".000 sec"
                End If

                ' The estimate from findTableLocation is backed off by two rows and clamped at 0
                ' so the forward scan below starts at or before the cursor.
                Dim cursorPosition As Double = findTableLocation(Chart1.ChartAreas(0).CursorX.Position) - 2
                If cursorPosition < 0 Then cursorPosition = 0
                Dim charPosition As String = cursorPosition
                Dim flPosition As String = Math.Floor(CDbl(charPosition))
                Dim clPosition As String = Math.Ceiling(CDbl(charPosition))
                If charPosition < 0 Then Exit Sub

                Dim intPosition As Integer = flPosition
                If flPosition < dTable.Rows.Count Then
                    Dim data() As Object = dTable.Rows(flPosition).ItemArray
                    Dim dataDate As Date = data(0)
                    Dim cursorDate As DateTime = New DateTime(dTime.Ticks)
                    ' Walks forward until a row's date is not earlier than a DateTime built from
                    ' the cursor's elapsed ticks, leaving flPosition on the first row at or after
                    ' the cursor.
                    Do While dataDate < cursorDate
                        flPosition += 1
                        data = dTable.Rows(flPosition).ItemArray
                        dataDate = data(0)
                    Loop
                    intPosition = flPosition

                    If frmDebug.Visible = True Then frmDebug.debug(DataGridViewLiveData.Item(2, DataGridViewLiveData.RowCount - 1).Value & vbCr & cursorPosition & " - " & intPosition & vbCr & data(0) & vbCr & Chart1.Series("S0").Points(intPosition).IsEmpty.ToString, "Data", "Overwrite")

                    Dim logTrigger As Integer = 1
                    Dim traceString As String = ""
                    ' When series S0 has no point here, every channel shows "-" and graphed
                    ' channels get trace entries with "-" as value.
                    If Chart1.Series("S0").Points(intPosition).IsEmpty = True Then
                        For i = 0 To DataGridViewLiveData.RowCount - 2
                            DataGridViewLiveData.Item(2, i).Value = "-"
                            If channelGraph(i) = True Then
                                ' Trace entries are "n;name;value;unit;index" plus an optional
                                ' tag, one per line, with n counting graphed channels only from 1.
                                traceString = traceString & logTrigger & ";" & channelName(i) & ";-;;" & i & vbLf
                                logTrigger += 1
                            End If
                        Next
                    Else
                        ' Steps back one so flPosition is the row before the cursor and clPosition
                        ' the row after; at row 0 the pair becomes rows 0 and 1.
                        If flPosition > 0 Then flPosition = flPosition - 1
                        clPosition = flPosition + 1
                        data = dTable.Rows(flPosition).ItemArray
                        Dim data2() As Object = dTable.Rows(clPosition).ItemArray
                        dataDate = data(0)
                        ' From here flPosition, clPosition and charPosition hold tick counts of
                        ' the lower row, upper row and cursor, used as the time axis of the
                        ' interpolation.
                        Dim flT As String = dataDate.Ticks
                        flPosition = flT.ToString

                        dataDate = data2(0)
                        Dim clT As String = dataDate.Ticks
                        clPosition = clT.ToString

                        Dim myT As String = dTime.Ticks
                        charPosition = myT.ToString

                        Dim lowerFields() As String
                        Dim upperFields() As String
                        Dim cellValue As String
                        Dim tValue As String
                        For t = 0 To DataGridViewLiveData.RowCount - 2
                            ' An empty lower cell is read as value 0 and an empty upper cell as
                            ' value 1, both with unit "-".
                            If data(t + 1).ToString = "" Then
                                data(t + 1) = "0$-"
                            Else

                            End If
                            lowerFields = Split(data(t + 1), "$")
                            If data2(t + 1).ToString = "" Then
                                data2(t + 1) = "1$-"
                            Else
                            End If
                            upperFields = Split(data2(t + 1), "$")

                            Dim myDigits As Integer
                            ' If either side is not numeric, nothing can be interpolated and the
                            ' lower cell's raw text is shown.
                            If Not IsNumeric(lowerFields(0)) Or Not IsNumeric(upperFields(0)) Then
                                cellValue = data(t + 1)
                                DataGridViewLiveData.Item(2, t).Value = cellValue
                                tValue = ""
                                If channelGraph(t) = True Then
                                    traceString = traceString & logTrigger & ";" & channelName(t) & ";" & cellValue & ";;" & t & tValue & vbLf
                                    logTrigger += 1
                                End If
                            Else
                                If InStr(lowerFields(0), ".") = 0 Then
                                    myDigits = 0
                                Else
                                    ' Decimal places follow the lower value's text, e.g. "12.345"
                                    ' has length 6 and "." at 3, giving 3 digits.
                                    myDigits = (Len(lowerFields(0))) - InStr(lowerFields(0), ".")
                                End If
                                ' Equal timestamps would divide by zero, so the lower value is
                                ' shown as is.
                                If (CDbl(clPosition) - CDbl(flPosition)) = 0 Then
                                    cellValue = lowerFields(0)
                                    DataGridViewLiveData.Item(2, t).Value = FormatNumber(cellValue, myDigits)
                                    If lowerFields.Length > 2 Then
                                        tValue = lowerFields(2)
                                    Else
                                        tValue = ""
                                    End If
                                    If channelGraph(t) = True Then
                                        traceString = traceString & logTrigger & ";" & channelName(t) & ";" & FormatNumber(cellValue, myDigits) & ";;" & t & tValue & vbLf
                                        logTrigger += 1
                                    End If
                                Else
                                    ' Linear interpolation in ticks: lower 10 at tick 100, upper
                                    ' 20 at tick 200, cursor at 150 gives 10 + 50 × (10 / 100) =
                                    ' 15.
                                    cellValue = CDbl(lowerFields(0)) + ((CDbl(charPosition) - CDbl(flPosition)) * ((CDbl(upperFields(0)) - CDbl(lowerFields(0))) / (CDbl(clPosition) - CDbl(flPosition))))
                                    ' A single field means the cell has no unit, so only the
                                    ' number is shown; otherwise the unit from the second field is
                                    ' appended in the grid and in the trace.
                                    If UBound(lowerFields) = 0 Then
                                        DataGridViewLiveData.Item(2, t).Value = FormatNumber(cellValue, myDigits)
                                        If lowerFields.Length > 2 Then
                                            tValue = lowerFields(2)
                                        Else
                                            tValue = ""
                                        End If
                                        If channelGraph(t) = True Then
                                            traceString = traceString & logTrigger & ";" & channelName(t) & ";" & FormatNumber(cellValue, myDigits) & ";;" & t & tValue & vbLf
                                            logTrigger += 1
                                        End If
                                    Else
                                        DataGridViewLiveData.Item(2, t).Value = FormatNumber(cellValue, myDigits) & " " & lowerFields(1)
                                        If lowerFields.Length > 2 Then
                                            tValue = lowerFields(2)
                                        Else
                                            tValue = ""
                                        End If
                                        If channelGraph(t) = True Then
                                            traceString = traceString & logTrigger & ";" & channelName(t) & ";" & FormatNumber(cellValue, myDigits) & ";" & lowerFields(1) & ";" & t & tValue & vbLf
                                            logTrigger += 1
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If

                    If frmDataGauges.Visible = True Then
                        ' The trailing line feed leaves an empty last element in traceData.
                        Dim traceData() As String = traceString.Split(vbLf)
                        frmDataGauges.update_Gauges_Quick(traceData)
                    End If


                    ' Table tracing needs the overlay tab checked, a non-empty S0 point and a
                    ' DataLabel other than "None"; an empty point also clears any existing trace.
                    If TabOverlay.Checked = False Then
                        Exit Sub
                    ElseIf Chart1.Series("S" & 0).Points(intPosition).IsEmpty = True Then
                        frmTables.Table_Trace(0, 0, "Clear")
                        Exit Sub
                    ElseIf DataLabel.Text = "None" Then
                        Exit Sub
                    End If

                    If frmTables.Visible = True And TabOverlay.Checked = True Then
                        If tablearray Is Nothing Then Exit Sub
                        Dim tableNO As Integer = tablearray(2)
                        Dim tableID As String = tablearray(1)
                        If tableID = frmTables.CurrentTable Then
                            ' colLocation and rowLocation pick the channels whose values choose
                            ' the table cell; +1 skips the date column.
                            Dim columnValue() As String = Split(data(colLocation + 1), "$")
                            Dim rowValue() As String = Split(data(rowLocation + 1), "$")
                            Dim thisCol As Integer
                            Dim thisRow As Integer
                            ' With "Increment" the channel value is the index itself; otherwise
                            ' the breakpoints are scanned for the first one at or above the value,
                            ' and the index counts those below it. E.g. breakpoints 0, 10, 20 with
                            ' value 15 give index 1.
                            If colarray(3) = "Increment" Then
                                thisCol = (CInt(columnValue(0)))
                            Else
                                thisCol = -1
                                For i = 0 To avgTable.Columns.Count - 1
                                    If CDbl(colValues(i)) >= CDbl(columnValue(0)) Then
                                        Exit For
                                    End If
                                    thisCol += 1
                                Next
                                ' A value at or below the first breakpoint exits at -1, which is
                                ' mapped to index 0.
                                If thisCol = -1 Then thisCol = 0
                            End If

                            If rowarray(3) = "Increment" Then
                                thisRow = (CInt(rowValue(0)))
                            Else
                                ' Same breakpoint search as the columns, over rowValues and the
                                ' avgTable row count.
                                thisRow = -1
                                For i = 0 To avgTable.Rows.Count - 1
                                    If CDbl(rowValues(i)) >= CDbl(rowValue(0)) Then
                                        Exit For
                                    End If
                                    thisRow += 1
                                Next
                                If thisRow = -1 Then thisRow = 0
                            End If

                            ' An index that exceeds the table size moves to the last row or
                            ' column on its own axis.
                            If thisRow > frmMain.TableRow(tableNO) - 1 Then thisRow = frmMain.TableRow(tableNO) - 1
                            If thisCol > frmMain.TableColumn(tableNO) - 1 Then thisCol = frmMain.TableColumn(tableNO) - 1
                            frmTables.Table_Trace(thisRow, thisCol, "Trace")
                        End If
                    Else
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Has no Handles clause, so it runs only where attached with AddHandler.
    ''' </summary>
    Private Sub Chart1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        If Not paintChart Then

        End If
    End Sub
End Class
