' Tunes a linked table from logged averages and fills the datalogger's sorted XY chart and
' statistics grid. The context-menu handler compares averaged cells against target values, writes
' clamped corrections into overlayArray and has frmTables apply them. It then reloads
' existingArray and targetArray through the script control. The chart and statistics routines both
' read their row range from OverlaySelectToolStripButton.Tag, and each value from the text before
' the first '$' in a dTable cell.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Only "Adjust Linked Table..." does any work. Every exception inside it is swallowed, so a
    ''' failure leaves overlayArray partly written and the arrays not reloaded.
    ''' </summary>
    Private Sub Overlay_ContextMenuStrip_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Overlay_ContextMenuStrip.ItemClicked
        Select Case e.ClickedItem.Text
            Case "Adjust Linked Table..."
                Try
                    Dim colStart As Integer
                    Dim colEnd As Integer
                    Dim rowStart As Integer
                    Dim rowEnd As Integer
                    Dim selectedCellCount As Integer = AvgDataGridView.SelectedCells.Count
                    ' A full selection spans the whole grid. Otherwise the range is the bounding
                    ' rectangle of the selected cells, so unselected cells lying between them are
                    ' adjusted too.
                    If AvgDataGridView.AreAllCellsSelected(True) = True Then
                        colStart = 0
                        rowStart = 0
                        colEnd = AvgDataGridView.ColumnCount - 1
                        rowEnd = AvgDataGridView.RowCount - 1
                    Else
                        ' These starting values are beaten by the first selected cell. With
                        ' nothing selected, start stays above end and the adjustment loops run
                        ' zero times.
                        colEnd = -1
                        colStart = 999
                        rowEnd = -1
                        rowStart = 999
                        For i = 0 To selectedCellCount - 1 Step 1
                            If AvgDataGridView.SelectedCells(i).ColumnIndex > colEnd Then
                                colEnd = AvgDataGridView.SelectedCells(i).ColumnIndex
                            End If
                            If AvgDataGridView.SelectedCells(i).ColumnIndex < colStart Then
                                colStart = AvgDataGridView.SelectedCells(i).ColumnIndex
                            End If
                            If AvgDataGridView.SelectedCells(i).RowIndex > rowEnd Then
                                rowEnd = AvgDataGridView.SelectedCells(i).RowIndex
                            End If
                            If AvgDataGridView.SelectedCells(i).RowIndex < rowStart Then
                                rowStart = AvgDataGridView.SelectedCells(i).RowIndex
                            End If
                        Next
                    End If

                    Dim targetRatio As String
                    Dim minCount As Integer = My.Settings.DataloggerMinCount
                    ' The setting is a percentage. A value of 10 gives 0.1, which limits each cell
                    ' to a 10% move up or down.
                    Dim maxChange As Double = My.Settings.DataloggerMaxChange / 100
                    Dim hasSamples As Boolean = False
                    For j = rowStart To rowEnd Step 1
                        For i = colStart To colEnd Step 1
                            ' Any logged sample counts here, even one below minCount. This flag
                            ' alone decides whether frmTables is asked to apply the overlay.
                            If countArray(i, j) > 0 Then
                                hasSamples = True
                            End If
                            If countArray(i, j) >= minCount Then
                                ' The ratio is logged average over target. Above 1 the existing
                                ' value is raised, and at or below 1 it is lowered.
                                targetRatio = avgArray(i, j) / targetArray(i, j)
                                ' When raising, calcArray acts as a ceiling. Example: avg 18,
                                ' target 15 gives 1.2, which is clamped to 1.1; existing 50
                                ' becomes 55, and a calc of 53 caps the result at 53.
                                If targetRatio > 1 Then
                                    If targetRatio - 1 > maxChange Then
                                        targetRatio = 1 + maxChange
                                    End If
                                    If existingArray(i, j) * targetRatio > calcArray(i, j) Then
                                        overlayArray(i, j) = calcArray(i, j)
                                    Else
                                        overlayArray(i, j) = existingArray(i, j) * targetRatio
                                    End If
                                Else
                                    ' When lowering, calcArray acts as a floor. Example: avg 14,
                                    ' target 14.7 gives about 0.952, a 4.8% drop within a 10%
                                    ' limit. Existing 50 becomes about 47.6, and a calc of 48
                                    ' lifts it to 48.
                                    If 1 - targetRatio > maxChange Then
                                        targetRatio = 1 - maxChange
                                    End If
                                    If existingArray(i, j) * targetRatio < calcArray(i, j) Then
                                        overlayArray(i, j) = calcArray(i, j)
                                    Else
                                        overlayArray(i, j) = existingArray(i, j) * targetRatio
                                    End If
                                End If
                            Else
                                ' Cells with fewer than minCount samples keep their current value,
                                ' so writing the overlay leaves them unchanged.
                                overlayArray(i, j) = existingArray(i, j)
                            End If
                        Next
                    Next
                    If hasSamples = True Then
                        frmTables.MathFunctions("Overlay from Datalogger", 0)
                    End If

                    ' After the overlay is applied, both arrays are reread for every cell of the
                    ' table grid. Each keeps the first ';'-separated field returned by
                    ' DisplayData. The target is reread only when a target table is set.
                    For xx = 0 To frmTables.DataGridView1.ColumnCount - 1
                        For yy = 0 To frmTables.DataGridView1.RowCount - 1
                            existingArray(xx, yy) = Split(frmMain.ScriptControl1.Run("DisplayData", New Object() {frmTables.CurrentTable, yy, xx}), ";")(0)

                            If TargetTable <> "{none}" Then
                                targetArray(xx, yy) = Split(frmMain.ScriptControl1.Run("DisplayData", New Object() {TargetTable, yy, xx}), ";")(0)
                            End If
                        Next
                    Next

                Catch ex As Exception

                End Try
            ' These menu items do nothing here.
            Case "Block Cells"
                Exit Sub
            Case "Unblock Cells"
                Exit Sub
            Case "Delete"
                Exit Sub
        End Select
    End Sub

    Private Sub SplitContainer5_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer5.SplitterMoved
        Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Plots column 3 against column 1 for the chosen rows on Chart3. The points are sorted by X
    ''' before they are added.
    ''' </summary>
    Public Sub CreateSortedXYLine()
        Try
            ' The Finally block resumes updates and redraws even when a row fails to parse, so the
            ' chart is never left suspended.
            Chart3.Series.SuspendUpdates()
            Chart3.Series(0).Points.Clear()
            Chart3.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            Dim endRow As Integer, startRow As Integer
            ' "Selected" uses the stored selection bounds as they are. "All" takes every row of
            ' dTable.
            Select Case OverlaySelectToolStripButton.Tag
                Case "Selected"
                    startRow = selectionStart
                    endRow = selectionEnd
                Case "All"
                    startRow = 0
                    endRow = dTable.Rows.Count - 1
            End Select

            Dim dataTime(), row(), rowX(), X() As Object
            Dim dataTimeArray(endRow - startRow) As Object
            Dim x3 As Integer = 0

            For j = startRow To endRow Step 1
                row = DTable.Rows(j).ItemArray
                dataTime = Split(row(colLocation + 1), "$")
                rowX = Split(row(rowLocation + 1), "$")
                X = Split(row(dataLocation + 1), "$")
                ' The point's X is the text before the first '$' in column 1, and its Y the same
                ' from column 3. They are joined as "x;y" so they can be sorted together.
                rowX = Split(row(1), "$")
                X = Split(row(3), "$")
                dataTimeArray(x3) = rowX(0) & ";" & X(0)
                x3 += 1
                Try
                Catch ex As Exception
                End Try
            Next

            ' Entries are sorted by the numeric X value. For example, "9;5" comes before "10;5".
            Array.Sort(Of Object)(dataTimeArray, Function(a As Object, b As Object) CDbl(Split(CStr(a), ";")(0)).CompareTo(CDbl(Split(CStr(b), ";")(0))))
            x3 = 0


            ' FastLine joins points in the order they are added. Adding them after the sort makes
            ' the line run from lowest to highest X.
            For j = startRow To endRow Step 1
                row = Split(dataTimeArray(x3), ";")
                x3 += 1
                Chart3.Series(0).Points.AddXY(CDbl(row(0)), CDbl(row(1)))
            Next
        Catch ex As Exception

        Finally
            Chart3.Series.ResumeUpdates()
            Chart3.Invalidate()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the sample-rate label and one statistics row per DataGridViewTabStats row. A point
    ''' that is empty in Chart1's "S0" series marks the dTable row at the same index as missing.
    ''' </summary>
    Public Sub CreateStats()
        Try
            Dim sampleRate As Integer
            Dim endRow As Integer, startRow As Integer
            Dim datatime(), row() As Object

            Dim dataTimePiece() As Object
            Dim startTime, endTime As DateTime
            Dim selectionDuration As TimeSpan
            Dim sampleCount As Integer

            Dim timeArray() As String
            Dim dataArray() As Double
            Dim timeColumn As Integer

            timeColumn = 0
            Dim rowColType As String = ""

            Dim rowColArray() As Object = Split(rowColType, ";")

            Select Case OverlaySelectToolStripButton.Tag
                Case "Selected"
                    startRow = selectionStart
                    endRow = selectionEnd

                    ' A selection dragged backwards is swapped into order. A single-row selection
                    ' is widened by one row unless it is the last row, so the duration below is
                    ' not zero.
                    If endRow < startRow Then
                        startRow = selectionEnd
                        endRow = selectionStart
                    End If
                    If startRow = endRow And endRow < dTable.Rows.Count - 1 Then
                        endRow = startRow + 1
                    End If
                Case "All"
                    startRow = 0
                    endRow = dTable.Rows.Count - 1
            End Select
            sampleCount = 0

            ' Non-empty "S0" points are counted by row index, so the series must have a point for
            ' every dTable row in the range.
            For j = startRow To endRow Step 1
                If Chart1.Series("S0").Points(j).IsEmpty = True Then
                Else
                    sampleCount += 1
                End If
            Next
            If sampleCount = 0 Then Exit Sub

            row = dTable.Rows(startRow).ItemArray

            ' Start and end times come from the first '$' field of column 0 in the first and last
            ' rows of the range.
            datatime = Split(CStr(row(timeColumn)), "$")
            startTime = CDate(datatime(0))

            row = dTable.Rows(endRow).ItemArray
            datatime = Split(CStr(row(timeColumn)), "$")
            endTime = datatime(0)

            Try
                selectionDuration = endTime.Subtract(startTime)
                ' Example: 11 samples over 10 seconds gives 1.1, which CInt rounds to 1 Hz. A zero
                ' duration divides to infinity, and CInt fails on that, so the rate falls to 0.
                sampleRate = CInt(sampleCount / selectionDuration.TotalSeconds)

            Catch ex As Exception
                sampleRate = 0
            End Try
            ' Example: 11 non-empty points are shown as "10 Samples".
            LabelStats.Text = sampleCount - 1 & " Samples @ " & sampleRate & " Hz"

            ReDim dataArray(endRow - startRow)
            ReDim timeArray(endRow - startRow)

            ' Statistics row k takes its data from dTable column k+1, since column 0 holds the
            ' time.
            For k = 0 To DataGridViewTabStats.Rows.Count - 1
                For j = startRow To endRow Step 1
                    If Chart1.Series("S0").Points(j).IsEmpty = True Then
                        timeArray(j - startRow) = "Null"
                        dataArray(j - startRow) = Double.NaN
                    Else
                        row = DTable.Rows(j).ItemArray
                        dataTimePiece = Split(CStr(row(timeColumn)), "$")
                        rowColArray = Split(CStr(row(k + 1)), "$")
                        ' Non-numeric text is counted as 0, so it still enters the min, average,
                        ' count and sum.
                        If IsNumeric(rowColArray(0)) Then
                        Else
                            rowColArray(0) = 0
                        End If
                        dataArray(j - startRow) = rowColArray(0)
                    End If
                Next

                ' Take(Length - 1) leaves out the last row of the range. Rows 10 to 20 fill 11
                ' slots, and the statistics cover the first 10. Empty points are marked NaN and left
                ' out; where none is left, the statistics show 0 and a count of 0.
                Dim shown() As Double = dataArray.Take(dataArray.Length - 1).Where(Function(d) Not Double.IsNaN(d)).ToArray()
                ' Columns 2 to 6 receive min, max, average to two decimals, count and sum.
                ' DefaultIfEmpty supplies 0 so Min, Max and Average do not fail on an empty set.
                DataGridViewTabStats.Item(2, k).Value = shown.DefaultIfEmpty().Min()
                DataGridViewTabStats.Item(3, k).Value = shown.DefaultIfEmpty().Max()
                DataGridViewTabStats.Item(4, k).Value = FormatNumber(shown.DefaultIfEmpty().Average(), 2)
                DataGridViewTabStats.Item(5, k).Value = shown.Length
                DataGridViewTabStats.Item(6, k).Value = shown.Sum()

            Next
            DataGridViewTabStats.AutoResizeColumns()
        Catch ex As Exception
            ' Unlike the other handlers, errors here are shown to the user in full rather than
            ' silently ignored.
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
