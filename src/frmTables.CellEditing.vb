' Lets the user edit table values by typing in DataGridView1 or by dragging points on Chart1, and
' keeps the grid, chart, undo history and tooltips in step. Mouse move builds hover text. While a
' point is held, it also moves that point to the clamped, rounded value under the mouse. Mouse up
' then either commits that value or, when nothing was dragged, selects every cell inside the
' cursor rectangle. Typed values go through CellParsing, and both editing paths end in
' WriteCurrentCell, which passes the value through the script's ChangeData routine before showing
' it. Shared fields such as CurrentRow, CurrentCol, CurrentVal, Cell_Data and changingValues carry
' state between these handlers.
Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent



    ''' <summary>
    ''' Runs on every mouse move: the cursors and hover text are updated first, and the drag part
    ''' below runs only with the left button held and zoom mode off.
    ''' </summary>
    Private Sub Chart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseMove


        'Show X and Y values in cursor text
        Try
            'Add cursor
            Chart1.ChartAreas(0).CursorX.SetCursorPosition(Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X))
            Chart1.ChartAreas(0).CursorY.SetCursorPosition(Chart1.ChartAreas(0).AxisY.PixelPositionToValue(e.Y))

            'Get chart point that is hovered upon
            Dim hit As DataVisualization.Charting.HitTestResult = Chart1.HitTest(e.X, e.Y)

            'Change tooltips text based on variables
            If hit.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then

                ' In Column mode each series is one grid row, as MouseUp's Series & row indexing
                ' shows, so the hover text names the row value and the X axis title. Otherwise
                ' each series is a column, and the text uses that column's header with the Y axis
                ' title.
                If frmMain.GraphBy(TableID) = "Column" Then
                    ' Mid$ from character 7 drops the six-character "Series" prefix, so a series
                    ' named "Series12" yields "12", which CInt then uses as the index.
                    chartHover = Mid$(hit.Series.Name, 7, Len(hit.Series.Name) - 6)
                    chartHover = rowValues(CInt(chartHover)) + vbNewLine + tblXAxis
                Else
                    chartHover = Mid$(hit.Series.Name, 7, Len(hit.Series.Name) - 6)
                    chartHover = DataGridView1.Columns(CInt(chartHover)).HeaderCell.Value & vbNewLine & tblYAxis
                End If
            Else
                ' Clears the hover text when the mouse is not over a data point.
                chartHover = ""
            End If


            'Drag data point
            If ZoomToolStripButton.Checked Then Exit Sub
            ' Nothing is dragged while the zoom button is checked or without the left button.
            If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

            If Not selectedDataPoint Is Nothing Then

                ' Clamps the pixel row to the chart's height first; with a 300-pixel chart, an e.Y
                ' of -20 becomes 0 and 350 becomes 299.
                Dim DragV As Integer = e.Y
                If DragV < 0 Then DragV = 0

                If DragV > Chart1.Size.Height - 1 Then DragV = Chart1.Size.Height - 1

                Dim ydbl As Double = Chart1.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(DragV)
                ' The converted value is then clamped to the Y axis range, so a point can't be
                ' dragged beyond the plotted scale.
                ydbl = Math.Min(ydbl, Chart1.ChartAreas("ChartArea1").AxisY.Maximum)
                ydbl = Math.Max(ydbl, Chart1.ChartAreas("ChartArea1").AxisY.Minimum)


                selectedDataPoint.YValues(0) = Round_Value(ydbl)
                ' CurrentVal keeps the rounded value so MouseUp writes exactly what the point
                ' shows.
                CurrentVal = Round_Value(ydbl)
                Chart1.ChartAreas("ChartArea1").RecalculateAxesScale()
                ' changingValues tells MouseUp that a drag happened and the value must be
                ' committed rather than treated as a range selection.
                changingValues = True
                Chart1.Invalidate()


            Else

                ' With no point held, the pointer becomes a hand over data points to show which
                ' ones can be dragged.
                Dim pointHit As DataVisualization.Charting.HitTestResult = Chart1.HitTest(e.X, e.Y)

                If pointHit.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
                    Chart1.Cursor = Cursors.Hand
                Else
                    Chart1.Cursor = Cursors.Default
                End If

            End If

        Catch ex As Exception
            ' Errors here are logged only, not shown to the user.
            frmMain.WriteErrorLog("frmTables-Error Chart1 MouseMove", ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Chart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseUp
        'Drag data point event
        Try
            ' Right clicks and zoom mode never change the selection or any value.
            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
            If ZoomToolStripButton.Checked Then Exit Sub

            ' With no drag in progress, the release ends a cursor-rectangle selection: every cell
            ' whose X position and value fall inside it is selected in the grid and enlarged on
            ' the chart.
            If changingValues = False Then
                If selectedDataPoint Is Nothing Then
                Else
                    selectedDataPoint.IsValueShownAsLabel = False
                End If
                Chart1.Cursor = Cursors.Default
                DataGridView1.ClearSelection()
                ' Start and end are ordered with Min and Max because the user can drag either way;
                ' a selection from 5 back to 2 becomes 2 to 5.
                Dim SelectionStartX As Double = Math.Min(Chart1.ChartAreas(0).CursorX.SelectionStart, Chart1.ChartAreas(0).CursorX.SelectionEnd)
                Dim SelectionEndX As Double = Math.Max(Chart1.ChartAreas(0).CursorX.SelectionStart, Chart1.ChartAreas(0).CursorX.SelectionEnd)
                Dim SelectionStartY As Double = Math.Min(Chart1.ChartAreas(0).CursorY.SelectionStart, Chart1.ChartAreas(0).CursorY.SelectionEnd)
                Dim SelectionEndY As Double = Math.Max(Chart1.ChartAreas(0).CursorY.SelectionStart, Chart1.ChartAreas(0).CursorY.SelectionEnd)
                ' tableSelection stays True only while this loop selects cells and is reset right
                ' after it.
                tableSelection = True
                For row = 0 To DataGridView1.Rows.Count - 1
                    For col = 0 To DataGridView1.Columns.Count - 1
                        If frmMain.GraphBy(TableID) = "Column" Then
                            ' In Column mode a cell's X position is its column value and its
                            ' series is Series & row; the other branch swaps these, using the row
                            ' value and Series & col.
                            If CDbl(colValues(col)) >= SelectionStartX And CDbl(colValues(col)) <= SelectionEndX Then
                                If DataGridView1.Rows(row).Cells(col).Value >= SelectionStartY And DataGridView1.Rows(row).Cells(col).Value <= SelectionEndY Then
                                    DataGridView1.Rows(row).Cells(col).Selected = True
                                    Chart1.Series("Series" & row).Points(col).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                                    Chart1.Series("Series" + CStr(row)).Points(col).MarkerSize = My.Settings.TableChartMarkerSize * 2
                                    ' Scrolls to each match in turn, so the last selected cell
                                    ' ends up in view.
                                    DataGridView1.FirstDisplayedScrollingColumnIndex = col
                                    DataGridView1.FirstDisplayedScrollingRowIndex = row
                                Else
                                    ' Cells outside the rectangle get the default square marker
                                    ' back, undoing any earlier highlight.
                                    Chart1.Series("Series" & row).Points(col).MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                                    Chart1.Series("Series" + CStr(row)).Points(col).MarkerSize = My.Settings.TableChartMarkerSize
                                End If
                            Else
                                Chart1.Series("Series" & row).Points(col).MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                                Chart1.Series("Series" + CStr(row)).Points(col).MarkerSize = My.Settings.TableChartMarkerSize
                            End If

                        Else
                            If CDbl(rowValues(row)) >= SelectionStartX And CDbl(rowValues(row)) <= SelectionEndX Then
                                If DataGridView1.Rows(row).Cells(col).Value >= SelectionStartY And DataGridView1.Rows(row).Cells(col).Value <= SelectionEndY Then
                                    DataGridView1.Rows(row).Cells(col).Selected = True
                                    Chart1.Series("Series" & col).Points(row).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                                    Chart1.Series("Series" + CStr(col)).Points(row).MarkerSize = My.Settings.TableChartMarkerSize * 2
                                    DataGridView1.FirstDisplayedScrollingColumnIndex = col
                                    DataGridView1.FirstDisplayedScrollingRowIndex = row
                                Else
                                    Chart1.Series("Series" & col).Points(row).MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                                    Chart1.Series("Series" + CStr(col)).Points(row).MarkerSize = My.Settings.TableChartMarkerSize
                                End If
                            Else
                                Chart1.Series("Series" & col).Points(row).MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                                Chart1.Series("Series" + CStr(col)).Points(row).MarkerSize = My.Settings.TableChartMarkerSize
                            End If
                        End If
                    Next
                Next
                tableSelection = False
                DataGridView1.Focus()
                Exit Sub
            End If

            ' After a drag, the held point's value is committed to the table, recorded for undo
            ' and recolored.
            If Not selectedDataPoint Is Nothing Then

                selectedDataPoint.IsValueShownAsLabel = False

                ' The undo entry must be written before WriteCurrentCell, because it reads the
                ' cell's old value.
                addUndo(TablesComboBox.SelectedItem, 1, CurrentRow & ";" & CurrentCol & ";" & DataGridView1.Item(CurrentCol, CurrentRow).Value, "Graph Edit @ " & rowValues(CurrentRow) & "/" & DataGridView1.Columns(CurrentCol).HeaderCell.Value)
                WriteCurrentCell(CurrentVal)

                ColorDataGridViewCells(CurrentRow, CurrentRow, CurrentCol, CurrentCol)
                Chart1.Invalidate()

                changingValues = False
                Chart1.Cursor = Cursors.Default
                DataGridView1.Focus()

                ' Turns range selection back on for both cursors once the drag has finished.
                Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
                Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
            End If
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Chart1 Mouseup", ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Single-cell edits are written through WriteCurrentCell; with several cells selected, the
    ''' typed value goes to MathFunctions("Replace") instead.
    ''' </summary>
    Private Sub DataGridView1_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles DataGridView1.CellParsing
        'Sets a value in a table

        Dim parseError As FormatException

        If Not (e Is Nothing) Then
            Try
                ' Row and column are kept in shared fields because WriteCurrentCell and
                ' CellValueChanged read them rather than taking parameters.
                CurrentRow = DataGridView1.CurrentCell.RowIndex
                CurrentCol = DataGridView1.CurrentCell.ColumnIndex

                If DataGridView1.SelectedCells.Count > 1 Then
                    'Replace Function
                    MathFunctions("Replace", e.Value)
                Else

                    addUndo(TablesComboBox.SelectedItem, 1, CurrentRow & ";" & CurrentCol & ";" & DataGridView1.Item(CurrentCol, CurrentRow).Value, "Table Edit @ " & rowValues(CurrentRow) & "/" & DataGridView1.Columns(CurrentCol).HeaderCell.Value)

                    ' Cell_Data holds the old value; if the script returns a non-numeric result,
                    ' WriteCurrentCell puts this value back in the cell.
                    Cell_Data = DataGridView1.Item(CurrentCol, CurrentRow).Value

                    WriteCurrentCell(e.Value)

                    ColorDataGridViewCells(CurrentRow, CurrentRow, CurrentCol, CurrentCol)

                    ' Rebuilds the chart so it shows the new value.
                    CreateGraph()

                    e.ParsingApplied = True  'set to true to stop windows from performing default parsing of user updated value
                End If

            Catch parseError
                ' Only a FormatException is caught here, since parseError is declared as that
                ' type; with ParsingApplied False the grid does its own parsing of the text.
                e.ParsingApplied = False
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Whenever a grid value changes and Cell_Data is not empty, the current cell is set to
    ''' Cell_Data, so the value chosen by WriteCurrentCell replaces whatever the grid committed.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        'If data is set with an extra table filled into the value then run this code
        Try
            If Not (Cell_Data = vbNullString) Then
                DataGridView1.Item(CurrentCol, CurrentRow).Value = Cell_Data

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Without iTable the value is shown in the grid; with iTable it is sent to that table through
    ''' the script, and only Cell_Data gets the result.
    ''' </summary>
    Public Sub WriteCurrentCell(ByVal iVal As Object, Optional ByVal iTable As String = "")
        Dim fileLine As String

        Try

            ' The script's ChangeData returns a delimited line: field 0 is the value to display,
            ' and field 1, when not empty, becomes the cell's tooltip text.
            fileLine = frmMain.ScriptControl1.Run("ChangeData", CurrentTable, CurrentRow, CurrentCol, iVal, False)
            iVal = SplitField(fileLine, 0)

            If frmDebug.Visible Then frmDebug.debug(CurrentTable & ";" & CurrentRow & ";" & CurrentCol & ";" & iVal, "Table", "Append")

            If IsNumeric(iVal) Then

                ' Make sure this is the main table we are updating...
                If iTable = "" Then
                    Cell_Data = iVal
                    ' The tooltip index is row * TableColumn + col, as filldataTable stores it. For
                    ' example, row 2, col 3 with TableColumn 10 gives 2 * 10 + 3 = 23.
                    If Not SplitField(fileLine, 1) = "" Then dTableToolText((CurrentRow * frmMain.TableColumn(TableID) + CurrentCol)) = SplitField(fileLine, 1)

                    ' Cell_Changed is True only around this grid write, marking it as a change
                    ' made by code.
                    Cell_Changed = True
                    DataGridView1.Item(CurrentCol, CurrentRow).Value = Cell_Data
                    If DataGridView1.Item(CurrentCol, CurrentRow).Value <> Cell_Data Then MsgBox("wtf")

                    Cell_Changed = False
                    ' Resizes the column so the new value's text fits.
                    DataGridView1.AutoResizeColumn(CurrentCol)

                Else
                    Cell_Data = frmMain.ScriptControl1.Run("ChangeData", iTable, CurrentRow, CurrentCol, iVal, False)

                End If
            Else
                ' A non-numeric result is not written; the cell gets Cell_Data back, which after
                ' CellParsing is the value from before the edit.
                Cell_Changed = True
                DataGridView1.Item(CurrentCol, CurrentRow).Value = Cell_Data
                If DataGridView1.Item(CurrentCol, CurrentRow).Value <> Cell_Data Then MsgBox("wtf2")
            End If

        Catch ex As Exception
            MsgBox("Error setting table values!" + vbNewLine + _
                "Function: SetExtraTables" + vbNewLine + _
                "Source: " + ex.Source + vbNewLine + _
                "Message: " + ex.Message)
            ' On any error the cell gets Cell_Data back, and the error is both shown and logged.
            DataGridView1.Item(CurrentCol, CurrentRow).Value = Cell_Data
            frmMain.WriteErrorLog("frmTables-Error Setting Table Value", ex.Message, ex.StackTrace)
        End Try

    End Sub

End Class
