' Bins logged samples into the cells of a table grid and keeps per-cell count, running mean,
' minimum, maximum and standard deviation, plus an optional target-corrected table, then shows the
' results as DataTables in the avgTable, countTable, minTable, maxTable, stdevTable and calcTable
' fields. createChartData reads the current chart template, fetches the axis values and the
' existing and target tables through the script's DisplayData call, and walks the chosen range of
' logged points. It leaves the axis values in colValues and rowValues.
' AvgDataGridView_CellPainting later reads rowValues and avgTable to draw row headers, so
' createChartData must run before the grid paints. The right-click handler offers the overlay
' context menu only in the calculated-values view.
Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Rebuilds every statistic from scratch for the points picked by itype and the OverlaySelect
    ''' tag. "Clear Values" yields empty tables, and any other value, including the empty default,
    ''' reads the current selection or all points. It returns early without touching the tables when
    ''' no chart is current, its template is blank, or a configured channel cannot be found.
    ''' </summary>
    Private Sub createChartData(Optional ByVal itype As String = "")
        Dim iRowNum As Integer
        Dim iColNum As Integer
        Dim iRowIdx As Integer
        Dim iColIdx As Integer
        Dim iIndex As Integer
        Dim sData As String
        Dim i As Integer
        Dim iDig As Integer
        Dim runningAverage As Double
        ' The running mean of each cell at full precision; avgArray holds it rounded for display.
        Dim meanArray(,) As Double
        Dim sVal() As String
        Dim valueFields() As Object
        Dim rowFields() As Object
        Dim colFields() As Object
        Dim overlayTableNumber As Integer

        Dim templateFields() As String
        Dim dataArray() As Object

        Dim pointStart As Integer
        Dim pointEnd As Integer

        Dim sample As Double

        Dim ySquare As Double
        Dim yStdev As Double

        Dim pointCount As Integer

        'Init Trace name
        Dim traceName As String

        ' currentChart = -1 falls through and does nothing. A blank first template column only
        ' writes a debug line when the debug form is visible.
        If currentChart = -1 Then
            'No current chart exists!
        ElseIf chartTemplate(currentChart, 0) = "" Or chartTemplate(currentChart, 0) = Nothing Then
            If frmDebug.Visible Then frmDebug.debug("createChartData - Exit", "Data", "Overwrite")
        Else

            'Split template to get data to find points in Table Manager
            templateFields = Split(chartTemplate(currentChart, 0), ";")

            ' In the first template column, field 1 is the trace name, field 2 is the table number
            ' and an optional field 4 is the target table. This step runs outside any Try, so a
            ' template with fewer than three fields or a non-numeric table number raises to the
            ' caller.
            overlayTableNumber = templateFields(2)

            'Find trace name for table command
            traceName = templateFields(1)

            'Purpose: Setups up column header and row header for data mining process

            TargetTable = "{none}"

            ' TableColumn and TableRow give counts, so subtracting one turns them into upper
            ' bounds. For example, 16 columns give iColNum = 15, and every array below gets
            ' indices 0 to 15.
            iColNum = frmMain.TableColumn(overlayTableNumber) - 1
            iRowNum = frmMain.TableRow(overlayTableNumber) - 1

            'Get Target Table for Evaluation if Configured
            If templateFields.Length > 4 Then TargetTable = templateFields(4)

            ' ReDim without Preserve discards earlier contents, so counts, means and extremes
            ' never carry over from a previous call.
            ReDim countArray(iColNum, iRowNum)
            ReDim avgArray(iColNum, iRowNum)
            ReDim meanArray(iColNum, iRowNum)
            ReDim minArray(iColNum, iRowNum)
            ReDim maxArray(iColNum, iRowNum)
            ReDim squareArray(iColNum, iRowNum)
            ReDim stdevArray(iColNum, iRowNum)
            ReDim calcArray(iColNum, iRowNum)
            ReDim targetArray(iColNum, iRowNum)
            ReDim existingArray(iColNum, iRowNum)
            ReDim overlayArray(iColNum, iRowNum)

            Try
                For i = 0 To iColNum
                    ' A row argument of -1 reads the column axis values. Only the first ";" field
                    ' of each reply is kept.
                    sData = frmMain.ScriptControl1.Run("DisplayData", traceName, -1, i)
                    sVal = Split(sData, ";")
                    colValues(i) = sVal(0)
                Next

                For i = 0 To iRowNum
                    ' A column argument of -1 reads the row axis values in the same way.
                    sData = frmMain.ScriptControl1.Run("DisplayData", traceName, i, -1)
                    sVal = Split(sData, ";")
                    rowValues(i) = sVal(0)
                Next

                For i = 0 To iColNum
                    For j = 0 To iRowNum
                        'Obtain Existing Table
                        sData = frmMain.ScriptControl1.Run("DisplayData", traceName, j, i)
                        sVal = Split(sData, ";")
                        existingArray(i, j) = sVal(0)

                        'Obtain Target Table
                        If Not TargetTable = "{none}" Then
                            sData = frmMain.ScriptControl1.Run("DisplayData", TargetTable, j, i)
                            valueFields = Split(sData, ";")
                            targetArray(i, j) = valueFields(0)
                        End If
                    Next
                Next
            Catch ex As Exception
                ' A failure here is only logged. Arrays filled so far stay partly empty, and
                ' processing continues with them.
                If frmDebug.Visible Then frmDebug.debug("createChartData Error1" & vbCr & ex.ToString, "Data", "Overwrite")
            End Try

            Try
                ' The four template columns describe table, row channel, column channel and value
                ' channel. For each channel, field 0 is the hardware name and field 1 is the
                ' channel name. Fields 3 of rowarray and colarray select "Increment" indexing.
                tablearray = Split(chartTemplate(currentChart, 0), ";")
                rowarray = Split(chartTemplate(currentChart, 1), ";")
                colarray = Split(chartTemplate(currentChart, 2), ";")
                valuearray = Split(chartTemplate(currentChart, 3), ";")

                ' Only a five-field value entry carries filter bounds. Otherwise both bounds
                ' become the text "Value", which fails IsNumeric and turns the filter off below.
                If valuearray.Length = 5 Then
                    minOverlay = valuearray(3)
                    maxOverlay = valuearray(4)
                Else
                    minOverlay = "Value"
                    maxOverlay = "Value"
                End If


                'Make sure you are not trying to read a value of a trace not defined\configured for this datalogger
                rowLocation = "Undefined!"
                colLocation = "Undefined!"
                dataLocation = "Undefined!"

                ' Each live-data grid row index doubles as an index into channelName and
                ' hardwareName. If several rows match, the last one wins.
                For i = 0 To DataGridViewLiveData.Rows.Count - 1

                    If channelName(i) = rowarray(1) And hardwareName(i) = rowarray(0) Then rowLocation = i
                    If channelName(i) = colarray(1) And hardwareName(i) = colarray(0) Then colLocation = i
                    If channelName(i) = valuearray(1) And hardwareName(i) = valuearray(0) Then dataLocation = i

                Next i

                ' Each location is set to "Undefined!" before the loop, so a channel that is not
                ' found keeps that text and is caught here. Exiting here leaves
                ' the grids' previous tables in place.
                If rowLocation = "Undefined!" Then
                    MsgBox("Row Data Undefined, please review Overlay and Trace definitions!")
                    Exit Sub
                End If
                If colLocation = "Undefined!" Then
                    MsgBox("Column Data Undefined, please review Overlay and Trace definitions!")
                    Exit Sub
                End If
                If dataLocation = "Undefined!" Then
                    MsgBox("Overlay Data Undefined, please review Overlay and Trace definitions!")
                    Exit Sub
                End If

                If IsNumeric(minOverlay) And IsNumeric(maxOverlay) Then
                    DataLabel.Text = valuearray(1) & "  {" & valuearray(0) & "}" & "       Filtered: " & minOverlay & "-" & maxOverlay
                Else
                    DataLabel.Text = valuearray(1) & "  {" & valuearray(0) & "}"
                End If

                'If selection changes corresponding indices need to be found for data selection
                Select Case itype
                    ' Both selection events share the exact logic of Case Else below.
                    Case "Selection Type Changed", "Selection Range Changed"
                        Select Case OverlaySelectToolStripButton.Tag
                            Case "Selected"
                                pointStart = selectionStart
                                pointEnd = selectionEnd
                                ' A zero-width selection is widened so that at least two logged
                                ' points are read when a later point exists.
                                If pointStart = pointEnd AndAlso pointEnd < dTable.Rows.Count - 1 Then
                                    pointEnd = pointStart + 1
                                End If
                            Case "All"
                                pointStart = 0
                                pointEnd = dTable.Rows.Count - 1
                        End Select
                    ' The arrays are cleared and accumulation is skipped, so the grids receive
                    ' tables of empty cells under the current headers.
                    Case "Clear Values"
                        Array.Clear(countArray, 0, countArray.Length)
                        Array.Clear(avgArray, 0, countArray.Length)
                        Array.Clear(minArray, 0, countArray.Length)
                        Array.Clear(maxArray, 0, countArray.Length)
                        Array.Clear(squareArray, 0, countArray.Length)
                        Array.Clear(stdevArray, 0, countArray.Length)
                        Array.Clear(calcArray, 0, countArray.Length)
                        GoTo skipmath
                    Case Else
                        ' If the tag is neither "Selected" nor "All", both bounds stay 0 and only
                        ' point 0 is read.
                        Select Case OverlaySelectToolStripButton.Tag
                            Case "Selected"
                                pointStart = selectionStart
                                pointEnd = selectionEnd
                                If pointStart = pointEnd AndAlso pointEnd < dTable.Rows.Count - 1 Then
                                    pointEnd = pointStart + 1
                                End If
                            Case "All"
                                pointStart = 0
                                pointEnd = dTable.Rows.Count - 1
                        End Select
                End Select

                ' Points whose S0 chart point is empty are skipped, so the statistics follow what
                ' the chart shows.
                For iIndex = pointStart To pointEnd
                    If Chart1.Series("S0").Points(iIndex).IsEmpty Then
                        GoTo skipmath1
                    End If
                    ' The dTable columns sit one place to the right of the channel index, hence
                    ' the + 1 on every location. Each stored value may carry extra "$"-separated
                    ' fields, and only field 0 is used.
                    dataArray = dTable.Rows(iIndex).ItemArray
                    colFields = Split(dataArray(colLocation + 1), "$")
                    rowFields = Split(dataArray(rowLocation + 1), "$")
                    ' A null reading becomes "". It is dropped whether or not the filter is on.
                    If IsDBNull(dataArray(dataLocation + 1)) Then
                        Dim defaultValue(1) As Object
                        defaultValue(0) = ""
                        defaultValue(1) = ""
                        valueFields = defaultValue
                    Else
                        valueFields = Split(dataArray(dataLocation + 1), "$")
                    End If
                    'Add Quantity to existing cell
                    'Determine Average grid location
                    Try
                        ' Any non-numeric reading, including the "" from a null value, is dropped
                        ' before it reaches any cell.
                        If Not IsNumeric(valueFields(0)) Then GoTo skipmath1
                        'Filter Logic
                        If IsNumeric(minOverlay) And IsNumeric(maxOverlay) Then
                            ' The bounds are inclusive. With a filter of 10-20, both 10 and 20 are
                            ' kept and 20.1 is dropped.
                            If CDbl(valueFields(0)) > CDbl(maxOverlay) OrElse CDbl(valueFields(0)) < CDbl(minOverlay) Then GoTo skipmath1
                        End If

                        ' In "Increment" mode, the logged value is itself the column index. A
                        ' negative value makes the array access below throw, and the Catch logs it
                        ' and skips the point.
                        If colarray(3) = "Increment" Then
                            iColIdx = CInt(colFields(0))
                        Else
                            iColIdx = 0
                            ' Otherwise the index is the first axis value that is at least the
                            ' sample. With axis 0, 10, 20, 30 and sample 15, the scan stops at 20,
                            ' giving index 2. A sample of 35 passes every entry, reaches 4 and is
                            ' clamped to 3 below.
                            For iDig = 0 To iColNum
                                'Note - Original code here was ">" changed to ">="
                                If colValues(iDig) >= CDbl(colFields(0)) Then Exit For
                                iColIdx = iColIdx + 1
                            Next
                        End If

                        If rowarray(3) = "Increment" Then
                            iRowIdx = CInt(rowFields(0))
                        Else
                            iRowIdx = 0
                            For iDig = 0 To iRowNum
                                'Note - Original code here was ">" changed to ">="
                                If rowValues(iDig) >= CDbl(rowFields(0)) Then Exit For
                                iRowIdx = iRowIdx + 1
                            Next
                        End If

                        ' An index that overruns is forced to the last row or column on its own,
                        ' so the other index keeps its position.
                        If iRowIdx > frmMain.TableRow(overlayTableNumber) - 1 Then iRowIdx = frmMain.TableRow(overlayTableNumber) - 1
                        If iColIdx > frmMain.TableColumn(overlayTableNumber) - 1 Then iColIdx = frmMain.TableColumn(overlayTableNumber) - 1

                        ' Counts are kept as text, and an unset cell converts to 0 before the
                        ' increment.
                        countArray(iColIdx, iRowIdx) = CStr(CInt(countArray(iColIdx, iRowIdx)) + 1)
                        'Update Average Table
                        If InStr(valueFields(0), ".") = 0 Then
                            iDig = 0
                        Else
                            iDig = Len(valueFields(0)) - InStr(valueFields(0), ".")
                        End If
                        'Get From Existing Data Types
                        runningAverage = meanArray(iColIdx, iRowIdx)
                        ' pointCount already includes this point, so it is at least 1 and the
                        ' divisions below never divide by zero.
                        pointCount = countArray(iColIdx, iRowIdx)
                        sample = valueFields(0)
                        ' The running mean is (old * (n - 1) + x) / n. With old 14.0, n = 3 and x
                        ' = 15.5, this gives (28 + 15.5) / 3 = 14.5. ySquare adds this point's
                        ' squared deviation from the previous mean, weighted by (n - 1) / n.
                        ySquare = squareArray(iColIdx, iRowIdx) + ((sample - runningAverage) ^ 2) * (pointCount - 1) / pointCount
                        'Find average
                        runningAverage = ((runningAverage * (pointCount - 1) + sample) / pointCount)
                        meanArray(iColIdx, iRowIdx) = runningAverage
                        'Update Table and find StDev
                        avgArray(iColIdx, iRowIdx) = FormatNumber(runningAverage, iDig)
                        ' The accumulated squared deviation includes this point, and the
                        ' standard deviation below uses that sum.
                        squareArray(iColIdx, iRowIdx) = ySquare
                        ' A single point gives sqrt(0 / 1) = 0. With samples 10 then 12, the
                        ' second step adds (12 - 10)^2 * 1/2 = 2 to the sum, the mean becomes 11,
                        ' and sqrt(2 / 1) is about 1.414.
                        If pointCount < 2 Then
                            yStdev = Math.Sqrt(ySquare / pointCount)
                        Else
                            yStdev = Math.Sqrt((ySquare) / (pointCount - 1))
                        End If
                        stdevArray(iColIdx, iRowIdx) = FormatNumber(yStdev, iDig)

                        'Update Max & Min Tables
                        If maxArray(iColIdx, iRowIdx) = Nothing Then
                            maxArray(iColIdx, iRowIdx) = valueFields(0)
                        ElseIf CDbl(valueFields(0)) > CDbl(maxArray(iColIdx, iRowIdx)) Then
                            maxArray(iColIdx, iRowIdx) = valueFields(0)
                        End If

                        If minArray(iColIdx, iRowIdx) = Nothing Then
                            minArray(iColIdx, iRowIdx) = valueFields(0)
                        ElseIf CDbl(valueFields(0)) < CDbl(minArray(iColIdx, iRowIdx)) Then
                            minArray(iColIdx, iRowIdx) = valueFields(0)
                        End If

                        ' The ratio uses the rounded avgArray text, not meanArray. With average
                        ' 14.5 and target 14.0, the ratio is about 1.0357, so an existing value of
                        ' 20 becomes about 20.71, rounded to iDig places.
                        If Not TargetTable = "{none}" Then
                            Dim targetRatio As Double
                            targetRatio = avgArray(iColIdx, iRowIdx) / targetArray(iColIdx, iRowIdx)
                            'Apply Ratio to Existing Target Table
                            calcArray(iColIdx, iRowIdx) = FormatNumber((existingArray(iColIdx, iRowIdx) * targetRatio), iDig)
                        End If
                    Catch ex As Exception
                        If frmDebug.Visible Then frmDebug.debug("createChartData Error2" & vbCr & ex.ToString, "Data", "Overwrite")
                    End Try

' Every GoTo skipmath1 lands here and moves on to the next point, leaving that point out of all
' statistics.
skipmath1:
                Next ' Cycle through overlays to create table here

' Both the normal path and "Clear Values" build the display tables from whatever the arrays now
' hold.
skipmath:
                'Create Data Tables for Grid Based on Data Array
                Dim newAvgTable As New DataTable
                Dim newCountTable As New DataTable
                Dim newMinTable As New DataTable
                Dim newMaxTable As New DataTable
                Dim newStdevTable As New DataTable
                Dim newCalcTable As New DataTable
                Dim avgRow As DataRow
                Dim countRow As DataRow
                Dim maxRow As DataRow
                Dim stdevRow As DataRow
                Dim calcRow As DataRow
                Dim minRow As DataRow
                ' Column names come from the column axis values. A repeated axis value makes
                ' Columns.Add throw a duplicate-name error, which lands in the Error3 handler.
                For i = 0 To iColNum
                    newAvgTable.Columns.Add(colValues(i))
                    newCountTable.Columns.Add(colValues(i))
                    newMinTable.Columns.Add(colValues(i))
                    newMaxTable.Columns.Add(colValues(i))
                    newStdevTable.Columns.Add(colValues(i))
                    newCalcTable.Columns.Add(colValues(i))
                Next
                For j = 0 To iRowNum
                    avgRow = newAvgTable.NewRow
                    countRow = newCountTable.NewRow
                    minRow = newMinTable.NewRow
                    maxRow = newMaxTable.NewRow
                    stdevRow = newStdevTable.NewRow
                    calcRow = newCalcTable.NewRow
                    For i = 0 To iColNum
                        ' Each array is transposed here: array index (i, j) becomes table row j,
                        ' column i.
                        avgRow(i) = avgArray(i, j)
                        countRow(i) = countArray(i, j)
                        minRow(i) = minArray(i, j)
                        maxRow(i) = maxArray(i, j)
                        stdevRow(i) = stdevArray(i, j)
                        calcRow(i) = calcArray(i, j)
                    Next
                    newAvgTable.Rows.Add(avgRow)
                    newCountTable.Rows.Add(countRow)
                    newMinTable.Rows.Add(minRow)
                    newMaxTable.Rows.Add(maxRow)
                    newStdevTable.Rows.Add(stdevRow)
                    newCalcTable.Rows.Add(calcRow)
                Next

                ' The fields are replaced only after all six tables are complete, so an exception
                ' above leaves the previous tables in place.
                Me.avgTable = newAvgTable
                Me.countTable = newCountTable
                Me.minTable = newMinTable
                Me.maxTable = newMaxTable
                Me.stdevTable = newStdevTable
                Me.calcTable = newCalcTable
            Catch ex As Exception
                If frmDebug.Visible Then frmDebug.debug("createChartData Error3" & vbCr & ex.ToString, "Data", "Overwrite")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Draws the row-header cells with the row axis values left in rowValues by createChartData,
    ''' using the configured grid font and colour, centred in each cell. Any exception is swallowed,
    ''' so a failed paint just shows the default header.
    ''' </summary>
    Private Sub AvgDataGridView_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles AvgDataGridView.CellPainting
        Try
            Dim brush As SolidBrush
            Dim format As New StringFormat
            format.Alignment = StringAlignment.Center
            brush = New SolidBrush(My.Settings.GDataGridFontColor)

            ' Only header cells for real data rows are custom-drawn. Rows beyond avgTable's count,
            ' and the top-left corner cell, keep default painting.
            If e.ColumnIndex < 0 AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < avgTable.Rows.Count() Then
                e.PaintBackground(e.ClipBounds, True)
                e.Graphics.DrawString(rowValues(e.RowIndex), My.Settings.GDataGridFontStyle, brush, e.CellBounds, format)
                e.Handled = True
            End If
            brush.Dispose()
            format.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A right-click opens the overlay context menu at the pointer only while the view selector
    ''' reads "Calculated Values". Other buttons or views do nothing.
    ''' </summary>
    Private Sub AvgDataGridView_MouseClick(sender As Object, e As MouseEventArgs) Handles AvgDataGridView.MouseClick

        Try
            If e.Button = Windows.Forms.MouseButtons.Right And OverlayToolStripComboBox.Text = "Calculated Values" Then

                Overlay_ContextMenuStrip.Show(AvgDataGridView, e.Location)

                ' Adjust is enabled only when LinkedTable equals the table currently chosen in
                ' frmTables.
                If Not (LinkedTable = frmTables.CurrentTable) Then
                    AdjustToolStripMenuItem.Enabled = False
                Else
                    AdjustToolStripMenuItem.Enabled = True
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
