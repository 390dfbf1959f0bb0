' Routes every click from the table's context menu and toolstrip through one handler that chooses
' an action from the clicked item's display text. The actions are math adjustments on selected
' cells, clipboard copy and paste, undo and redo, switching between table, chart or both panes,
' and chart zoom, select and 3D rotation. Paste, undo and redo record each cell's old value before
' WriteCurrentCell overwrites it, so each applied change pushes its inverse onto the other stack
' through addUndo or addRedo. After every such bulk edit the grid is recolored and CreateGraph
' rebuilds the chart. Two combo-box handlers reapply the chart type and chart layout once frmMain
' is visible.
Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Both menus share this handler, so an item is identified only by its text, including the
    ''' "&amp;" accelerator marker; renaming an item's text stops its Case from matching.
    ''' </summary>
    Private Sub MenuItem_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked, TableToolStrip.ItemClicked

        Try
            ' Clicks are ignored while changingTables is set, which the view cases below raise
            ' around recoloring the grid.
            If changingTables Then Exit Sub
            Dim sItem As String
            Dim title As String

            ' The menu is hidden before any work starts, so it is not left open behind message
            ' boxes or a long paste.
            ContextMenuStrip1.Hide()
            sItem = e.ClickedItem.Text 'Identify the clicked item


            'Hack for increase and decrease table to avoid renaming them everwhere
            If InStr(sItem, "Increase") Then sItem = "Increase"
            ' InStr returns the match position, and any nonzero position counts as True, so every
            ' item whose text contains these words falls into the two shortcut cases.
            If InStr(sItem, "Decrease") Then sItem = "Decrease"

            Select Case sItem


                'TOOLSTRIP Selections

                Case "Apply..."
                    ' With no selected cells nothing runs and no completion notice is shown.
                    If DataGridView1.SelectedCells.Count = 0 Then
                        Exit Sub
                    End If
                    ' Only a sender whose text contains "ToolStrip" applies and saves the
                    ' toolstrip's operation and value; for other senders only the notification
                    ' below is shown.
                    If sender.ToString.Contains("ToolStrip") Then
                        MathFunctions(MathToolStripComboBox1.Text, MathToolStripTextBox1.Text)
                        My.Settings.TableMathAdjustment = MathToolStripComboBox1.Text
                        ' CDbl throws on non-numeric text, for example "abc", after MathFunctions
                        ' has already run and the operation name is saved; the outer Catch then
                        ' logs the error and the notification is skipped.
                        My.Settings.TableMathValue = CDbl(MathToolStripTextBox1.Text)

                    Else
                    End If
                    NotificationManager.Show(Me, "Algorithm Completed Successfully", Color.Blue, 800)


                Case "Increase"
                    ' Increase and Decrease reuse the percentage operation with the saved shortcut
                    ' value; with TableShortCutValue = 5, Increase passes "5" and Decrease passes
                    ' "-5".
                    MathFunctions("Percentage (+/-)", CStr(My.Settings.TableShortCutValue))

                Case "Decrease"
                    MathFunctions("Percentage (+/-)", CStr(My.Settings.TableShortCutValue * -1))

                Case "&Copy"
                    ' Copying with nothing selected does nothing.
                    If DataGridView1.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
                        Try
                            Debug.WriteLine(DataGridView1.GetCellCount(DataGridViewElementStates.Selected))
                            ' GetClipboardContent formats the selected cells, and setting the
                            ' clipboard throws ExternalException when another process holds it
                            ' open.
                            Clipboard.SetDataObject(DataGridView1.GetClipboardContent())
                        Catch ex As System.Runtime.InteropServices.ExternalException
                            MsgBox("The Clipboard could not be accessed. Please try again.")
                        End Try
                    End If

                ' This paste writes straight into grid cells, records no undo entry and swallows
                ' every error.
                Case "&Paste1"
                    Try
                        Dim lines As String() 'array to hold columns
                        Dim rowsInClipboard As String()
                        Dim clipboardText As String
                        Dim beginRow As Integer 'starting row for datagridview
                        Dim beginColumn As Integer 'Starting column for datagridview
                        Dim rowCounter As Integer
                        Dim columnCounter As Integer
                        Dim counter As Integer

                        ' Trim drops the trailing line break copied text usually ends with, which
                        ' would otherwise produce an extra empty row.
                        clipboardText = Clipboard.GetText.Trim

                        'splits the clipboard text into rows
                        rowsInClipboard = clipboardText.Split(New [Char]() {Environment.NewLine})

                        ' Pasting starts at the current cell, not at the top-left of the
                        ' selection.
                        beginRow = DataGridView1.CurrentCellAddress.Y 'assigns the start row to the selected cell
                        beginColumn = DataGridView1.CurrentCellAddress.X
                        ' The grid grows to fit the clipboard; for example, with 10 rows, a start
                        ' row of 7 and 5 clipboard rows, 3 rows remain, so 2 are added.
                        If rowsInClipboard.Length > DataGridView1.Rows.Count - beginRow Then 'checks to see if the number of rows in clipboard is greater than the numberf rows in datagridview starting at the selected cell
                            'adds additional rows to the table as necessary
                            DataGridView1.Rows.Add(rowsInClipboard.Length - (DataGridView1.Rows.Count - beginRow))
                        End If

                        ' Rows are split on one character of the newline sequence, so a row after
                        ' the first can keep a leading line feed; the TrimStart on each value
                        ' removes it.
                        For rowCounter = 0 To rowsInClipboard.Length - 1 'beginning at the first row in clipboard, perform the looping operation until all rows have been covered

                            ' Empty clipboard rows are skipped without advancing beginRow, so
                            ' blank lines leave no gap in the grid.
                            If rowsInClipboard(rowCounter) <> "" Then 'if the rows are not empty
                                'separate all the columns in each clipboard row into an array 
                                lines = rowsInClipboard(rowCounter).Split(vbTab)

                                columnCounter = beginColumn 'perform the operations for all the columns in the line(row) array
                                For counter = 0 To lines.Length - 1
                                    ' Clipboard columns past the grid's last column are dropped
                                    ' for that row only; the following rows are still pasted.
                                    If columnCounter > DataGridView1.ColumnCount - 1 Then 'if the column selected is greater than the last column in the datagridview, stop the operation because an error will occur
                                        Exit For
                                    ElseIf beginRow > DataGridView1.Rows.Count - 1 Then 'if the begin row selected is greater than the last row in the data grid view stop the operation
                                        Exit Sub
                                    Else
                                        ' TrimStart with an empty array trims leading whitespace
                                        ' from the value.
                                        DataGridView1(columnCounter, beginRow).Value = lines(counter).TrimStart({})
                                    End If
                                    columnCounter = columnCounter + 1 'move to the next column
                                Next

                                beginRow = beginRow + 1 'begin row variable move to the next row to be copied 
                            End If

                        Next

                    Catch Ex As Exception
                    End Try

                ' This paste writes through WriteCurrentCell and records an undo entry holding
                ' each overwritten cell's previous value.
                Case "&Paste"
                    Dim pasteCount As Integer = 0
                    Dim newString As String = ""
                    Try
                        Dim lines As String()
                        Dim rowsInClipboard As String()
                        Dim pasteType As String
                        Dim beginColumn As Integer
                        Dim tmpBeginColumn As Integer
                        Dim numLines As Integer, numRows As Integer
                        Dim beginRow As Integer, lastRow As Integer
                        Dim counter As Integer, counter2 As Integer

                        Debug.WriteLine(Clipboard.GetText) 'get the text from the button
                        ' Rows come from the trimmed text, but the single-cell test below counts
                        ' pieces of the untrimmed text.
                        rowsInClipboard = Clipboard.GetText.Trim.Split(System.Environment.NewLine) 'get the rows in the text
                        ' numLines counts newline-separated pieces of the raw text and numRows
                        ' counts its tab-separated pieces, so a single cell means no newline and
                        ' no tab at all; "12.5" is Single Cell, while "12.5" followed by a line
                        ' break gives numLines = 2 and takes the multiple-cell path.
                        numLines = Clipboard.GetText.Split(Environment.NewLine).Length
                        numRows = Clipboard.GetText.Split(ControlChars.Tab).Length
                        pasteType = "Multiple Cells"
                        If numLines = 1 And numRows = 1 Then pasteType = "Single Cell"

                        Select Case pasteType

                            Case "Single Cell"


                                'Checks to see if the paste is making sense. If not, stops.
                                If IsNumeric(rowsInClipboard(0)) = False Then
                                    ' A single non-numeric value is silently ignored.
                                    Exit Sub
                                End If

                                'Send the paste a single number because our mathfunctions handles the replication internally for us. 
                                MathFunctions("Paste", rowsInClipboard(0))


                            Case Else 'Multiple Cells
                                ' The block is placed with its top-left corner at the current
                                ' cell.
                                beginRow = DataGridView1.CurrentCellAddress.Y
                                beginColumn = DataGridView1.CurrentCellAddress.X
                                pasteCount = 0
                                newString = ""

                                'Initialize the LastRow
                                lastRow = rowsInClipboard.Length
                                ' lastRow is capped at the grid rows left from the start row, so
                                ' clipboard rows past that are not read.
                                If lastRow > DataGridView1.Rows.Count - beginRow Then lastRow = DataGridView1.Rows.Count - beginRow


                                'Loops through every row.
                                For counter = 0 To lastRow - 1
                                    'Split the columns of the rows into the LINES Array
                                    lines = rowsInClipboard(counter).Split(ControlChars.Tab) 'line represents pasted columns to test
                                    ' Each clipboard row restarts at the starting column.
                                    tmpBeginColumn = beginColumn

                                    'Loops through every column in each row
                                    For counter2 = 0 To lines.Length - 1
                                        ' CurrentRow and CurrentCol are form-level fields;
                                        ' WriteCurrentCell takes only the value, so both must hold
                                        ' the target cell before the call.
                                        CurrentRow = beginRow
                                        CurrentCol = tmpBeginColumn
                                        'Store this row
                                        newString = newString & CurrentRow & ";" & CurrentCol & ";" & DataGridView1.Item(CurrentCol, CurrentRow).Value & ";"
                                        ' newString gains one "row;col;oldValue;" triple per cell,
                                        ' and pasteCount tells addUndo how many triples it holds;
                                        ' for example, a 2x2 paste at row 3, column 1 records
                                        ' cells (3,1), (3,2), (4,1) and (4,2).
                                        pasteCount = pasteCount + 1
                                        ' A clipboard column past the grid's last column makes the
                                        ' cell lookup throw, and the Catch below ends the paste at
                                        ' that point.
                                        WriteCurrentCell(lines(counter2).TrimStart({}), "")
                                        'Highlight these cells.
                                        DataGridView1.Item(tmpBeginColumn, beginRow).Selected = True

                                        ' tmpBeginColumn tracks the column across the row while
                                        ' beginRow stays fixed until the row ends.
                                        tmpBeginColumn += 1

                                    Next counter2
                                    beginRow += 1

                                Next counter

                                ' The title is the text the undo entry shows.
                                title = "Paste @ " & pasteCount & " cells"
                                addUndo(TablesComboBox.SelectedItem, pasteCount, newString, title)
                                ' Recoloring and redrawing the graph follow every bulk edit in
                                ' this handler, with the same arguments each time.
                                ColorDataGridViewCells(-10, -10, -10, -10)
                                CreateGraph()

                        End Select

                    Catch
                        ' After a failed paste, cells already written still get an undo entry so
                        ' the partial paste can be reverted.
                        If pasteCount > 0 Then
                            title = "Paste @ " & pasteCount & " cells"
                            addUndo(TablesComboBox.SelectedItem, pasteCount, newString, title)
                            ColorDataGridViewCells(-10, -10, -10, -10)
                            CreateGraph()
                        End If
                        MsgBox("The paste could not be completed.")
                    End Try


                Case "View All"
                    ViewGraphToolStripMenuItem1.Checked = False
                    ViewTableToolStripMenuItem1.Checked = False
                    ViewAllToolStripMenuItem.Checked = True

                    ' Both panes are shown, and SetChartLocation lays out the split.
                    SplitContainer2.Panel1Collapsed = False
                    SplitContainer2.Panel2Collapsed = False
                    SetChartLocation()

                    SelectToolStripButton.Enabled = True
                    ZoomToolStripButton.Enabled = True
                    SwitchToolStripButton.Enabled = True
                    If Not DataGridView1.DataSource Is Nothing Then
                        ' The flag is raised while recoloring so that menu clicks arriving during
                        ' it are ignored by the guard at the top.
                        changingTables = True
                        ColorDataGridViewCells(-10, -10, -10, -10)
                        changingTables = False

                        ' Columns and rows are resized to fit their content after recoloring, and
                        ' only when the grid is bound to data.
                        DataGridView1.AutoResizeColumns()
                        DataGridView1.AutoResizeRows()

                    End If

                    DataGridView1.Focus()

                Case "View Table"
                    tableView = "Datagridview"
                    ViewGraphToolStripMenuItem1.Checked = False
                    ViewTableToolStripMenuItem1.Checked = True
                    ViewAllToolStripMenuItem.Checked = False

                    SplitContainer2.Panel1Collapsed = False
                    SplitContainer2.Panel2Collapsed = True

                    ' The chart buttons are disabled while the chart pane is collapsed.
                    SelectToolStripButton.Enabled = False
                    ZoomToolStripButton.Enabled = False
                    SwitchToolStripButton.Enabled = False
                    If Not DataGridView1.DataSource Is Nothing Then
                        changingTables = True
                        ColorDataGridViewCells(-10, -10, -10, -10)
                        changingTables = False

                        DataGridView1.AutoResizeColumns()
                        DataGridView1.AutoResizeRows()

                    End If

                    DataGridView1.Focus()

                Case "View Graph"
                    tableView = "Chart"
                    ViewGraphToolStripMenuItem1.Checked = True
                    ViewTableToolStripMenuItem1.Checked = False
                    ViewAllToolStripMenuItem.Checked = False

                    ' Graph-only view collapses the grid pane, and no recoloring or resizing is
                    ' done.
                    SplitContainer2.Panel1Collapsed = True
                    SplitContainer2.Panel2Collapsed = False

                    SelectToolStripButton.Enabled = True
                    ZoomToolStripButton.Enabled = True
                    SwitchToolStripButton.Enabled = True
                    DataGridView1.Focus()


                Case "&Undo"
                    Dim undoSplit(255) As String
                    Dim coordsString As String
                    Dim index As Integer

                    ' The check on Enabled matters when Undo is reached through its shortcut with
                    ' no entries left.
                    If Not UndoToolStripMenuItem.Enabled Then Exit Sub
                    ' The newest entry is at drop-down index 0, and its Name holds the fields
                    ' "table;count;row;col;value;row;col;value;..." split on ";".
                    undoSplit = Split(UndoToolStripMenuItem.DropDownItems(0).Name, ";")

                    ' Table changes are recorded per table, so the recorded table is selected and
                    ' reloaded before any coordinates are applied.
                    If undoSplit(0) <> CurrentTable Then
                        TablesComboBox.Text = undoSplit(0)
                        CreateDataTable()
                    End If

                    ' The current cell moves to the first recorded cell, fields 2 and 3.
                    DataGridView1.CurrentCell = DataGridView1.Rows.Item(CInt(undoSplit(2))).Cells(CInt(undoSplit(3)))

                    coordsString = ""
                    Dim endIndex As Integer
                    Dim fieldIndex As Integer
                    endIndex = CInt(undoSplit(1))
                    For index = 1 To endIndex
                        ' fieldIndex is 3 * index - 1, so each triple starts after the table and
                        ' count fields; index 1 reads fields 2, 3 and 4, and index 2 reads fields
                        ' 5, 6 and 7.
                        fieldIndex = index * 2 + index - 1

                        CurrentRow = CInt(undoSplit(fieldIndex))
                        CurrentCol = CInt(undoSplit(fieldIndex + 1))
                        'Store the current value of this cell
                        coordsString = coordsString & CurrentRow & ";" & CurrentCol & ";" & DataGridView1.Item(CurrentCol, CurrentRow).Value & ";"

                        'Highlight these cells.
                        DataGridView1.Item(CurrentCol, CurrentRow).Selected = True
                        ' WriteCurrentCell gets only the value, with CurrentRow and CurrentCol
                        ' assigned just above; keep them set before the call.
                        WriteCurrentCell(undoSplit(fieldIndex + 2), "")
                    Next index
                    title = UndoToolStripMenuItem.DropDownItems(0).Text

                    ' The redo entry keeps the same cell count and title, so undo and redo can
                    ' alternate without limit.
                    addRedo(TablesComboBox.SelectedItem, CInt(undoSplit(1)), coordsString, title)
                    ColorDataGridViewCells(-10, -10, -10, -10)
                    CreateGraph()

                    ' The entry is removed only after it has been applied, and the next entry then
                    ' drives the tooltip.
                    UndoToolStripMenuItem.DropDownItems.RemoveAt(0)
                    If Not UndoToolStripMenuItem.HasDropDownItems Then
                        UndoToolStripMenuItem.Enabled = False
                        UndoToolStripMenuItem.ToolTipText = "Undo, Ctrl+Z"
                    Else
                        UndoToolStripMenuItem.ToolTipText = UndoToolStripMenuItem.DropDownItems(0).Text
                    End If
                    UndoToolStripMenuItem.HideDropDown()

                    Me.Focus()

                ' Redo mirrors undo field for field, reading its entry from the redo drop-down.
                Case "&Redo"
                    Dim redoSplit(255) As String
                    Dim coordsString As String
                    Dim index As Integer

                    If Not RedoToolStripMenuItem.Enabled Then Exit Sub
                    redoSplit = Split(RedoToolStripMenuItem.DropDownItems(0).Name, ";")

                    If redoSplit(0) <> CurrentTable Then
                        TablesComboBox.Text = redoSplit(0)
                        CreateDataTable()
                    End If

                    ' The current cell moves to the first recorded cell, fields 2 and 3.
                    DataGridView1.CurrentCell = DataGridView1.Rows.Item(CInt(redoSplit(2))).Cells(CInt(redoSplit(3)))

                    coordsString = ""
                    Dim endIndex As Integer
                    Dim fieldIndex As Integer

                    endIndex = CInt(redoSplit(1))
                    For index = 1 To endIndex
                        ' fieldIndex follows the same formula as in undo: row, column and value of
                        ' each triple.
                        fieldIndex = index * 2 + index - 1

                        CurrentRow = CInt(redoSplit(fieldIndex))
                        CurrentCol = CInt(redoSplit(fieldIndex + 1))
                        'Store the current value of this cell
                        coordsString = coordsString & CurrentRow & ";" & CurrentCol & ";" & DataGridView1.Item(CurrentCol, CurrentRow).Value & ";"

                        'Highlight these cells.
                        DataGridView1.Item(CurrentCol, CurrentRow).Selected = True
                        WriteCurrentCell(redoSplit(fieldIndex + 2), "")
                    Next index
                    title = RedoToolStripMenuItem.DropDownItems(0).Text

                    ' The captured values go back onto the undo list, so the change can be undone
                    ' again.
                    addUndo(TablesComboBox.SelectedItem, CInt(redoSplit(1)), coordsString, title)
                    ColorDataGridViewCells(-10, -10, -10, -10)

                    CreateGraph()

                    ' The entry is removed only after it has been applied.
                    RedoToolStripMenuItem.DropDownItems.RemoveAt(0)

                    If Not RedoToolStripMenuItem.HasDropDownItems Then
                        RedoToolStripMenuItem.Enabled = False
                        RedoToolStripMenuItem.ToolTipText = "Redo, Ctrl+Y"
                    Else
                        RedoToolStripMenuItem.ToolTipText = RedoToolStripMenuItem.DropDownItems(0).Text
                    End If
                    RedoToolStripMenuItem.HideDropDown()

                    Me.Focus()



                ' Zoom and Select are mutually exclusive; clicking Zoom while it is already
                ' checked changes nothing.
                Case "Zoom"
                    If SelectToolStripButton.Checked Then
                        SelectToolStripButton.Checked = False
                    End If

                    If Not ZoomToolStripButton.Checked Then
                        ZoomToolStripButton.Checked = True

                        Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                        Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
                        Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True
                        Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

                        Chart1.Cursor = Cursors.NoMove2D

                        ' User selection on both cursors lets a mouse drag mark the range to zoom
                        ' to.
                        Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
                        Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True

                    Else

                    End If

                Case "&Reset Zoom"
                    ' Resetting zoom restores the full view on both axes.
                    Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset()
                    Chart1.ChartAreas(0).AxisY.ScaleView.ZoomReset()

                Case "Select"
                    If ZoomToolStripButton.Checked Then
                        ZoomToolStripButton.Checked = False
                    End If

                    If Not SelectToolStripButton.Checked Then
                        SelectToolStripButton.Checked = True

                        ' Select mode turns off zooming and full scroll buttons on both axes and
                        ' restores the default cursor.
                        Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
                        Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll

                        Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False
                        Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll


                        Chart1.Cursor = Cursors.Default

                    Else

                    End If

                Case "Switch"
                    ' The row or column orientation is stored per table in frmMain.GraphBy; any
                    ' value other than "Column" switches to "Column".
                    If frmMain.GraphBy(TableID) = "Column" Then
                        frmMain.GraphBy(TableID) = "Row"
                    Else
                        frmMain.GraphBy(TableID) = "Column"
                    End If
                    CreateGraph()

                Case "Rotate"
                    ' Each click rotates by 2 degrees; at 178 the next click gives 180, and the
                    ' click after that wraps to -180.
                    If Chart1.ChartAreas(0).Area3DStyle.Rotation > 178 Then
                        Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                    Else
                        Chart1.ChartAreas(0).Area3DStyle.Rotation = Chart1.ChartAreas(0).Area3DStyle.Rotation + 2
                    End If

                Case "Rotate2"
                    ' Inclination steps by 2 and wraps from 90 back to -90 on the following click.
                    If Chart1.ChartAreas(0).Area3DStyle.Inclination > 88 Then
                        Chart1.ChartAreas(0).Area3DStyle.Inclination = -90
                    Else
                        Chart1.ChartAreas(0).Area3DStyle.Inclination = Chart1.ChartAreas(0).Area3DStyle.Inclination + 2
                    End If

                Case "Rotate3"
                    ' Perspective steps by 2 up to 100, then resets to 0.
                    If Chart1.ChartAreas(0).Area3DStyle.Perspective > 98 Then
                        Chart1.ChartAreas(0).Area3DStyle.Perspective = 0
                    Else
                        Chart1.ChartAreas(0).Area3DStyle.Perspective = Chart1.ChartAreas(0).Area3DStyle.Perspective + 2
                    End If

                Case "GoTo Parameters Module..."
                    ' The menu is hidden before focus moves to the other form.
                    ContextMenuStrip1.Visible = False
                    frmOptions.Focus()

                Case "GoTo Data Module..."
                    ContextMenuStrip1.Visible = False
                    frmDatalogger.Focus()
                Case "Import CSV Table..."
            End Select

        Catch ex As Exception
            ' Errors from any menu action are written to the error log rather than shown to the
            ' user.
            frmMain.WriteErrorLog("frmTables-Error MenuItem Click", ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Every text change, including typing in the box, reapplies the chart type.
    ''' </summary>
    Private Sub GraphToolStripComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphToolStripComboBox.TextChanged
        If Not frmMain.Visible Then Exit Sub 'don't allow this to run on first start up.
        SetChartType()
    End Sub

    ''' <summary>
    ''' Every text change reapplies the chart layout through SetChartLocation, the same call View
    ''' All makes.
    ''' </summary>
    Private Sub SplitToolStripComboBox_TextChanged(sender As Object, e As EventArgs) Handles SplitToolStripComboBox.TextChanged
        If Not frmMain.Visible Then Exit Sub 'don't allow this to run on first start up.
        SetChartLocation()

    End Sub
End Class
