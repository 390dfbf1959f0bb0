' Applies a chosen math operation to the selected cells of the table grid, records each touched
' cell's old value as an undo entry, and keeps a highlighted trace cell in step with a matching
' averages grid on the datalogger form. MathFunctions finds the selection's bounding box and
' pre-computes smoothed values when asked. It then writes each selected cell through
' WriteCurrentCell before redrawing and calling addUndo. Undo and redo entries are stored as
' disabled drop-down items whose Name packs table, cell count and cell data. Table_Trace keeps the
' trace position in the shared TraceRow and TraceCol, which the mouse handler also moves, and
' Table_Trace_Thread lets a background thread request a trace through tempTraceRow and
' tempTraceCol.
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class frmTables
    Inherits DockContent

    ''' <summary>
    ''' iType names the operation and iVal is its operand as text. A non-numeric iVal makes every
    ''' case skip its write, though the graph is still redrawn and an undo entry is still added.
    ''' Errors outside the smoothing block are logged rather than shown.
    ''' </summary>
    Public Sub MathFunctions(iType As String, iVal As String)
        Try
            ' This size is only a default; the smoothing branch re-dimensions the array to the
            ' selection box before using it.
            Dim tempArray(256, 256) As Double
            Dim selectedCount As Integer = DataGridView1.SelectedCells.Count
            Dim undoTxt As String = ""
            Dim leftCol As Integer
            Dim rightCol As Integer
            Dim upRow As Integer
            Dim downRow As Integer

            ' With everything selected the box is the whole grid. Otherwise it is the smallest
            ' rectangle covering the selected cells, found by widening from the 999 and -1
            ' starting bounds. Cells inside the box that are not selected are skipped later by the
            ' Selected check.
            If DataGridView1.AreAllCellsSelected(True) = True Then
                leftCol = 0
                upRow = 0
                rightCol = DataGridView1.ColumnCount - 1
                downRow = DataGridView1.RowCount - 1
            Else 'get the left, right, up and down border
                rightCol = -1
                leftCol = 999
                downRow = -1
                upRow = 999
                For i = 0 To selectedCount - 1
                    If DataGridView1.SelectedCells(i).ColumnIndex > rightCol Then rightCol = DataGridView1.SelectedCells(i).ColumnIndex
                    If DataGridView1.SelectedCells(i).ColumnIndex < leftCol Then leftCol = DataGridView1.SelectedCells(i).ColumnIndex
                    If DataGridView1.SelectedCells(i).RowIndex > downRow Then downRow = DataGridView1.SelectedCells(i).RowIndex
                    If DataGridView1.SelectedCells(i).RowIndex < upRow Then upRow = DataGridView1.SelectedCells(i).RowIndex
                Next
            End If
            Select Case iType
                Case "Smooth by Row", "Smooth by Column"
                    Try
                        ' For Smooth by Row the array is laid out as [row, column], and for Smooth
                        ' by Column as [column, row], so the smoothing loop below always works
                        ' along the first dimension. A cell value that cannot convert to Double
                        ' throws here, and the catch below shows it and returns before any write.
                        If iType = "Smooth by Row" Then
                            ReDim tempArray(downRow - upRow, rightCol - leftCol)
                            For r = 0 To downRow - upRow
                                For c = 0 To rightCol - leftCol
                                    tempArray(r, c) = DataGridView1.Item(c + leftCol, r + upRow).Value
                                Next
                            Next
                        Else
                            ReDim tempArray(rightCol - leftCol, downRow - upRow)
                            For c = 0 To rightCol - leftCol
                                For r = 0 To downRow - upRow
                                    tempArray(c, r) = DataGridView1.Item(c + leftCol, r + upRow).Value
                                Next
                            Next
                        End If
                        ' now calculate each cell of the two dimensional array
                        Dim row As Long
                        Dim lastrow As Long
                        Dim column As Long
                        Dim lastColumn As Long
                        Dim prevVal As Double
                        Dim curVal As Double
                        row = LBound(tempArray, 1)
                        lastrow = UBound(tempArray, 1)
                        column = LBound(tempArray, 2)
                        lastColumn = UBound(tempArray, 2)
                        ' Four passes are made. In each pass, every interior element along the
                        ' first dimension becomes a quarter of its previous neighbour, plus half
                        ' of itself, plus a quarter of its next neighbour; the first and last
                        ' elements never change. prevVal carries the neighbour's value from before
                        ' it was overwritten in this pass. Example: 10, 20, 40 gives a middle of
                        ' ((10 + 40) / 2 + 20) / 2 = 22.5 after one pass.
                        For z = 0 To 3
                            For c = column To lastColumn
                                prevVal = tempArray(row, c)
                                For r = row + 1 To lastrow - 1
                                    curVal = tempArray(r, c)
                                    tempArray(r, c) = (((prevVal + tempArray(r + 1, c)) / 2 + curVal) / 2)
                                    prevVal = curVal
                                Next
                            Next
                        Next

                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        Return
                    End Try
                Case Else
            End Select
            ' Walks the bounding box row by row, so undoTxt lists cells in row-major order, each
            ' as row;col;old value. The text is captured before the write, so it holds the value
            ' to restore.
            For row = upRow To downRow
                For col = leftCol To rightCol
                    If DataGridView1(col, row).Selected = True Then
                        ' CurrentRow, CurrentCol and Cell_Data are shared form state; they are set
                        ' here before any write for this cell.
                        CurrentRow = row
                        CurrentCol = col
                        ' A result the handler refuses puts back Cell_Data, so it holds this cell's value.
                        Cell_Data = DataGridView1.Item(CurrentCol, CurrentRow).Value
                        undoTxt = undoTxt & CurrentRow & ";" & CurrentCol & ";" & DataGridView1.Item(CurrentCol, CurrentRow).Value & ";"
                        If IsNumeric(iVal) Then
                            Select Case iType
                                Case "Offset (+/-)"
                                    ' A zero operand leaves the sub at the first selected cell
                                    ' before any write, so nothing is redrawn and no undo entry is
                                    ' added. Divide uses the same guard against dividing by zero.
                                    If CDbl(iVal) = 0 Then Return
                                    CurrentVal = CDbl(DataGridView1.Item(col, row).Value) + CDbl(iVal)
                                    WriteCurrentCell(CurrentVal, "")
                                Case "Percentage (+/-)"
                                    If CDbl(iVal) = 0 Then Return
                                    ' The old value is kept so the loop below can tell whether the
                                    ' write changed the cell.
                                    Dim saveval As String = DataGridView1.Item(col, row).Value
                                    ' Up to six attempts are made, stopping at the first one that
                                    ' changes the cell. Each step adds x * 0.5 to the already
                                    ' enlarged operand, so a request of 10 is tried as 10, 10.5,
                                    ' 11.5, 13, 15 and 17.5.
                                    For x As Integer = 0 To 5
                                        'iVal grows in magnitude by x * 0.5 on each iteration
                                        If iVal < 0 Then iVal = iVal - (x * 0.5) Else iVal = iVal + (x * 0.5)
                                        ' if cell value is below 7% then add the value
                                        ' if cell value is negative and needs to be increased by, for example 20%, then
                                        ' the cell value needs to increase by 20% (more negative) otherwise it would
                                        ' actually become even MORE LEAN with a positive percentage adjustment
                                        If CDbl(DataGridView1.Item(col, row).Value) < 7 And CDbl(DataGridView1.Item(col, row).Value) > -7 Then
                                            ' Cells between -7 and 7 get an additive step scaled
                                            ' to the table's range instead of a percentage.
                                            ' Example: tableMax 100, tableMin 0 and iVal 10 add 25
                                            ' * 10 / 150 = 1.67.
                                            CurrentVal = CDbl(DataGridView1.Item(col, row).Value) + (tableMax - tableMin) / 4 * (iVal / 150)
                                        Else
                                            Dim pVal As Double = CDbl(iVal)
                                            ' For a negative cell the percentage sign is flipped
                                            ' before multiplying, so a cell of -20 at +10 becomes
                                            ' -20 * (1 - 10 / 100) = -18.
                                            If CDbl(DataGridView1.Item(col, row).Value) < 0 Then pVal = pVal * -1
                                            CurrentVal = CDbl(DataGridView1.Item(col, row).Value) * (1 + pVal / 100)
                                        End If

                                        WriteCurrentCell(CurrentVal, "")
                                        'exit when cell value changed
                                        If saveval <> DataGridView1.Item(col, row).Value Then Exit For
                                    Next
                                Case "Replace"
                                    ' Replace and Paste both write iVal itself into every selected
                                    ' cell.
                                    CurrentVal = iVal
                                    WriteCurrentCell(CurrentVal, "")
                                Case "Paste"
                                    CurrentVal = iVal
                                    WriteCurrentCell(CurrentVal, "")
                                Case "Multiply"
                                    CurrentVal = CDbl(DataGridView1.Item(col, row).Value) * CDbl(iVal)
                                    WriteCurrentCell(CurrentVal, "")
                                Case "Divide"
                                    If CDbl(iVal) = 0 Then Return
                                    CurrentVal = CDbl(DataGridView1.Item(col, row).Value) / CDbl(iVal)
                                    WriteCurrentCell(CurrentVal, "")
                                Case "Smooth by Row"
                                    ' Maps the grid cell back into the smoothed array, using the
                                    ' same offsets and layout it was filled with.
                                    CurrentVal = tempArray(row - upRow, col - leftCol)
                                    WriteCurrentCell(CurrentVal, "")
                                Case "Smooth by Column"
                                    CurrentVal = tempArray(col - leftCol, row - upRow)
                                    WriteCurrentCell(CurrentVal, "")
                                Case "Taper"
                                    Return
                                Case "Overlay from Datalogger"
                                    ' The datalogger overlay is read at the grid's own column and
                                    ' row, not relative to the selection box.
                                    CurrentVal = frmDatalogger.overlayArray(col, row)
                                    WriteCurrentCell(CurrentVal, "")
                                Case Else
                                    Return
                            End Select
                        End If
                    End If
                Next
            Next
            ColorDataGridViewCells(-10, -10, -10, -10)
            CreateGraph() 'update graph
            ' The undo label counts every selected cell, even when a case skipped its write.
            Dim undoDisplay As String = iType & " @ " & selectedCount & " cell(s)"
            ' The entry is tagged with the table currently chosen in TablesComboBox.
            addUndo(TablesComboBox.SelectedItem, selectedCount, undoTxt, undoDisplay)
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Math Functions", ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes an undo entry: the newest goes to the top of the drop-down and its label becomes the
    ''' tooltip. The item is disabled and acts as a record. Its Name holds
    ''' tableName;cellCount;cellData, and the cell data is a run of row;col;value triples.
    ''' </summary>
    Public Sub addUndo(ByVal tableName As String, ByVal cellCount As Integer, ByVal cellData As String, ByVal displayText As String)
        UndoToolStripMenuItem.Enabled = True
        Dim undoItem As New ToolStripMenuItem
        undoItem.Name = tableName & ";" & cellCount & ";" & cellData
        undoItem.Text = displayText
        undoItem.Enabled = False
        UndoToolStripMenuItem.DropDownItems.Insert(0, undoItem)
        UndoToolStripMenuItem.ToolTipText = displayText
    End Sub

    ''' <summary>
    ''' Same layout and ordering as addUndo, but on the redo menu.
    ''' </summary>
    Public Sub addRedo(ByVal tableName As String, ByVal cellCount As Integer, ByVal cellData As String, ByVal displayText As String)
        RedoToolStripMenuItem.Enabled = True
        Dim redoItem As New ToolStripMenuItem
        redoItem.Name = tableName & ";" & cellCount & ";" & cellData
        redoItem.Text = displayText
        redoItem.Enabled = False
        RedoToolStripMenuItem.DropDownItems.Insert(0, redoItem)
        RedoToolStripMenuItem.ToolTipText = displayText
    End Sub

    ''' <summary>
    ''' Empties both histories and returns both menus to their disabled state with their default
    ''' tooltips.
    ''' </summary>
    Public Sub clearUndoRedo()
        RedoToolStripMenuItem.DropDownItems.Clear()
        RedoToolStripMenuItem.ToolTipText = "Redo, Ctrl+Y"
        RedoToolStripMenuItem.Enabled = False
        UndoToolStripMenuItem.DropDownItems.Clear()
        UndoToolStripMenuItem.ToolTipText = "Undo, Ctrl+Z"
        UndoToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Text that is not numeric comes back unchanged. Numbers are formatted with two decimals and
    ''' the current culture's group separator, so 1234.567 gives 1,234.57 under an English culture.
    ''' </summary>
    Public Function Round_Value(ByVal val As String) As String
        If Not IsNumeric(val) Then Return val
        Return String.Format("{0:N2}", CDbl(val))
    End Function

    ''' <summary>
    ''' Reuses the shared options dialog: it hides the dialog's left panel and shows a fresh pTables
    ''' object in the property grid. Any error is ignored.
    ''' </summary>
    Private Sub SettingsToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SettingsToolStripButton.Click
        Try
            frmAppOptions.SplitContainer1.Panel1Collapsed = True
            frmAppOptions.PropertyGrid1.SelectedObject = New pTables
            frmAppOptions.Text = "Table Window Settings"
            frmAppOptions.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the second panel of the split container between shown and hidden.
    ''' </summary>
    Private Sub NavigationToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NavigationToolStripButton.Click
        If SplitContainer1.Panel2Collapsed = True Then
            SplitContainer1.Panel2Collapsed = False
        Else
            SplitContainer1.Panel2Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' When called from a background thread, this re-invokes itself on the UI thread, where it
    ''' traces the cell held in tempTraceRow and tempTraceCol; those must be set before the call.
    ''' Invoke blocks until the UI thread has run it, and errors are swallowed.
    ''' </summary>
    Public Sub Table_Trace_Thread() 'used by thread
        If Me.InvokeRequired Then
            Me.Invoke(New TaskDelegate(AddressOf Table_Trace_Thread))
        Else
            Try
                Table_Trace(tempTraceRow, tempTraceCol)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns ?? for a -1 index without touching anything and OK after the work and scrolling. It
    ''' returns ? when an exception occurred, in which case the trace position resets to 0, 0. Every
    ''' type except Clear updates TraceRow and TraceCol, and the scrolling below runs for every
    ''' type.
    ''' </summary>
    Public Function Table_Trace(ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal iType As String = "Trace") As String
        Try
            If iRow = -1 Or iCol = -1 Then Return "??"
            Select Case iType
                Case "Clear"
                    ' Each cell's Tag holds its normal text colour as r;g;b, and the back colour
                    ' is restored from the row's parity. The averages grid uses the opposite
                    ' parity rule, is touched only when it has rows, and is indexed at the same
                    ' row and column as this grid.
                    Dim rgbParts() As String = Split(DataGridView1.Item(TraceCol, TraceRow).Tag, ";")
                    DataGridView1.Item(TraceCol, TraceRow).Style.ForeColor = Color.FromArgb(rgbParts(0), rgbParts(1), rgbParts(2))
                    If TraceRow Mod 2 = 0 Then
                        DataGridView1.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColorAlternating
                    Else
                        DataGridView1.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColor
                    End If
                    If frmDatalogger.AvgDataGridView.RowCount > 0 Then
                        If TraceRow Mod 2 = 0 Then
                            frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColor
                        Else
                            frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColorAlternating
                        End If
                        frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.ForeColor = My.Settings.GChartFontColor
                    End If
                Case "Trace"
                    ' Nothing happens when the trace has not moved. An old position of -1 means
                    ' there is no highlight to undo.
                    If iRow <> TraceRow Or iCol <> TraceCol Then
                        If TraceRow <> -1 And TraceCol <> -1 Then
                            Dim rgbParts() As String = Split(DataGridView1.Item(TraceCol, TraceRow).Tag, ";")
                            DataGridView1.Item(TraceCol, TraceRow).Style.ForeColor = Color.FromArgb(rgbParts(0), rgbParts(1), rgbParts(2))
                            If TraceRow Mod 2 = 0 Then
                                DataGridView1.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColorAlternating
                            Else
                                DataGridView1.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColor
                            End If
                            If frmDatalogger.AvgDataGridView.RowCount > 0 Then
                                If TraceRow Mod 2 = 0 Then
                                    frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColor
                                Else
                                    frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.GDataGridBackColorAlternating
                                End If
                                frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.ForeColor = My.Settings.GChartFontColor
                            End If
                        End If
                        TraceRow = iRow
                        TraceCol = iCol
                        TraceType = "Trace"
                        DataGridView1.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.TableTraceBackColor
                        DataGridView1.Item(TraceCol, TraceRow).Style.ForeColor = My.Settings.TableTraceForeColor
                        If frmDatalogger.AvgDataGridView.RowCount > 0 Then
                            frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.TableTraceBackColor
                            frmDatalogger.AvgDataGridView.Item(TraceCol, TraceRow).Style.ForeColor = My.Settings.TableTraceForeColor
                        End If
                    End If
                ' Selects the cell in both grids without changing colours; TraceType records that
                ' the position came from a selection.
                Case "Select Overlay"
                    TraceRow = iRow
                    TraceCol = iCol
                    TraceType = "Selection"
                    DataGridView1.Item(iCol, iRow).Selected = True
                    frmDatalogger.AvgDataGridView.Item(iCol, iRow).Selected = True
                Case Else
                    TraceRow = iRow
                    TraceCol = iCol
                    TraceType = "Selection"

            End Select
            ' Scrolls only when the target lies outside the fully visible rows: a target past the
            ' last visible row becomes the last, and one above the first becomes the first.
            ' Example: first row 10 with 8 visible rows shows up to row 17, so iRow 20 sets the
            ' first row to 13.
            If DataGridView1.FirstDisplayedScrollingRowIndex + DataGridView1.DisplayedRowCount(False) - 1 < iRow Then
                DataGridView1.FirstDisplayedScrollingRowIndex = iRow - DataGridView1.DisplayedRowCount(False) + 1
            End If
            If DataGridView1.FirstDisplayedScrollingRowIndex > iRow Then
                DataGridView1.FirstDisplayedScrollingRowIndex = iRow
            End If
            ' Columns follow the same rule as rows.
            If DataGridView1.FirstDisplayedScrollingColumnIndex + DataGridView1.DisplayedColumnCount(False) - 1 < iCol Then
                DataGridView1.FirstDisplayedScrollingColumnIndex = iCol - DataGridView1.DisplayedColumnCount(False) + 1
            End If
            If DataGridView1.FirstDisplayedScrollingColumnIndex > iCol Then
                DataGridView1.FirstDisplayedScrollingColumnIndex = iCol
            End If

            ' The averages grid is scrolled the same way, so both grids show the target cell.
            If frmDatalogger.AvgDataGridView.RowCount > 0 Then
                If frmDatalogger.AvgDataGridView.FirstDisplayedScrollingRowIndex + frmDatalogger.AvgDataGridView.DisplayedRowCount(False) - 1 < iRow Then
                    frmDatalogger.AvgDataGridView.FirstDisplayedScrollingRowIndex = iRow - frmDatalogger.AvgDataGridView.DisplayedRowCount(False) + 1
                End If
                If frmDatalogger.AvgDataGridView.FirstDisplayedScrollingRowIndex > iRow Then
                    frmDatalogger.AvgDataGridView.FirstDisplayedScrollingRowIndex = iRow
                End If
                If frmDatalogger.AvgDataGridView.FirstDisplayedScrollingColumnIndex + frmDatalogger.AvgDataGridView.DisplayedColumnCount(False) - 1 < iCol Then
                    frmDatalogger.AvgDataGridView.FirstDisplayedScrollingColumnIndex = iCol - frmDatalogger.AvgDataGridView.DisplayedColumnCount(False) + 1
                End If
                If frmDatalogger.AvgDataGridView.FirstDisplayedScrollingColumnIndex > iCol Then
                    frmDatalogger.AvgDataGridView.FirstDisplayedScrollingColumnIndex = iCol
                End If
            End If
            Return "OK"
        Catch ex As Exception
            TraceRow = 0
            TraceCol = 0
        End Try
        Return "?"
    End Function

    Private Sub DataGridView1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Hit-tests the cursor position; headers and empty areas give -1 and are ignored.
            Dim p As Point = DataGridView1.PointToClient(Control.MousePosition)
            Dim info As DataGridView.HitTestInfo = DataGridView1.HitTest(p.X, p.Y)
            If info.RowIndex <> -1 And info.ColumnIndex <> -1 Then
                If info.RowIndex <> TraceRow Or info.ColumnIndex <> TraceCol Then
                    ' Only the old cell's back colour is reset, taken from the r;g;b in its Tag,
                    ' while the new cell gets both trace colours.
                    Dim rgbParts() As String = Split(DataGridView1.Item(TraceCol, TraceRow).Tag, ";")
                    DataGridView1.Item(TraceCol, TraceRow).Style.BackColor = Color.FromArgb(rgbParts(0), rgbParts(1), rgbParts(2))
                    TraceRow = info.RowIndex
                    TraceCol = info.ColumnIndex
                    DataGridView1.Item(TraceCol, TraceRow).Style.BackColor = My.Settings.TableTraceBackColor
                    DataGridView1.Item(TraceCol, TraceRow).Style.ForeColor = My.Settings.TableTraceForeColor
                End If
            End If
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Datagridview MouseMove", ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As System.EventArgs) Handles DataGridView1.Click
        ' Records in tableView that the grid was the last view clicked.
        tableView = "Datagridview"
    End Sub

    Private Sub Chart1_Click(sender As System.Object, e As System.EventArgs) Handles Chart1.Click
        ' Records in tableView that the chart was the last view clicked.
        tableView = "Chart"
    End Sub


End Class
