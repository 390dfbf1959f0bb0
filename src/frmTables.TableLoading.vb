' Loads the selected table into the grid and chart, either from a CSV file or from script calls,
' and custom-paints the grid headers. A choice in TablesComboBox (made directly, through
' Load_Table or through a tree node) resolves TableID from the combo's Tag. It then starts
' CreateCSVTable or CreateDataTable through an asynchronous delegate, and each of those marshals
' back to the UI thread with Invoke. Both fill the shared fields dtable, rowValues, colValues,
' dTableToolText and the axis names, then call ColorDataGridViewCells and CreateGraph. The paint
' and tooltip handlers read those same fields, and changingTables stays True while a table is
' being rebuilt.
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Applies the combo's chart type to every series. The 2D and 3D names map to the same
    ''' SeriesChartType, and only the Enable3D switch below tells them apart. Text matching no case
    ''' leaves the series types unchanged but is still passed to the 3D test and saved, and any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub SetChartType()
        Try
            Select Case GraphToolStripComboBox.Text
                Case "2D Line", "3D Line"
                    For Each chartSeries As Series In Chart1.Series
                        chartSeries.ChartType = DataVisualization.Charting.SeriesChartType.Line
                    Next
                Case "2D Spline", "3D Spline"
                    For Each chartSeries As Series In Chart1.Series
                        chartSeries.ChartType = DataVisualization.Charting.SeriesChartType.Spline
                    Next
                Case "2D Point", "3D Point"
                    For Each chartSeries As Series In Chart1.Series
                        chartSeries.ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Next
                Case "2D Area", "3D Area"
                    For Each chartSeries As Series In Chart1.Series
                        chartSeries.ChartType = DataVisualization.Charting.SeriesChartType.Area
                    Next
                Case "2D Column", "3D Column"
                    For Each chartSeries As Series In Chart1.Series
                        chartSeries.ChartType = DataVisualization.Charting.SeriesChartType.Column
                    Next
                Case "2D Radar", "3D Radar"
                    For Each chartSeries As Series In Chart1.Series
                        chartSeries.ChartType = DataVisualization.Charting.SeriesChartType.Radar
                    Next
            End Select

            ' InStr is 1-based and returns 0 when the text is absent, so "3D Line" gives 1 (True)
            ' and "2D Line" gives 0 (False). Only the first chart area is changed, so at least one
            ' area must exist.
            If InStr(GraphToolStripComboBox.Text, "3D") Then    'turn 3D on
                Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
                Chart1.ChartAreas(0).Area3DStyle.IsRightAngleAxes = True
                Chart1.ChartAreas(0).Area3DStyle.WallWidth = 15
            Else                                                 'turn 3D off
                Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            End If

            My.Settings.GraphTypeComboBox = GraphToolStripComboBox.Text
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Halves the splitter along the chosen orientation. The division yields a Double that is
    ''' rounded when stored as Integer, so a width of 801 gives 400.5, which rounds to 400. Any
    ''' other text keeps the current orientation, but it is still written to settings.
    ''' </summary>
    Private Sub SetChartLocation()
        Select Case SplitToolStripComboBox.Text
            Case "Split Vertically"
                Me.SplitContainer2.Orientation = Orientation.Vertical
                Me.SplitContainer2.SplitterDistance = Me.SplitContainer2.Width / 2
            Case "Split Horizontally"
                Me.SplitContainer2.Orientation = Orientation.Horizontal
                Me.SplitContainer2.SplitterDistance = Me.SplitContainer2.Height / 2
        End Select
        My.Settings.TableSplitComboBox = SplitToolStripComboBox.Text
        My.Settings.TableSplitter2Orientation = SplitContainer2.Orientation
    End Sub


    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' Only nodes whose Name begins with "C" pick a table. Setting SelectedItem raises
        ' SelectedIndexChanged, which does the actual load.
        If Mid(e.Node.Name, 1, 1) = "C" Then
            TablesComboBox.SelectedItem = e.Node.Text
            TablesComboBox.Text = e.Node.Text
        End If
    End Sub

    Private Sub TablesComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles TablesComboBox.DropDown

    End Sub

    ''' <summary>
    ''' Entry point for every table load. An empty sender text exits at once, which is what happens
    ''' during the -1 step in Load_Table.
    ''' </summary>
    Private Sub TablesComboBox_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TablesComboBox.SelectedIndexChanged
        Try
            If sender.text = "" Then Exit Sub

            frmUpdatingSplash.RichTextBox1.Text = "Updating Tables..."
            frmUpdatingSplash.Show()
            Application.DoEvents()

            CurrentTable = sender.text
            frmMain.CurrentTable = CurrentTable                                 'update table name on main
            ' The combo's Tag is read as a semicolon list that parallels the items. With Tag
            ' "4;7;9" and index 1, TableID becomes "7".
            TableID = SplitField(TablesComboBox.Tag, TablesComboBox.SelectedIndex)  'get table id
            frmMain.lastTable = TablesComboBox.SelectedIndex                    'get the last opened table name

            ToolStripButton1.Enabled = True
            DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect

            ' A path of "Script" means the table is built by script calls. Any other value is
            ' treated as a CSV file path, and a missing file shows that path in the error box.
            If frmMain.TablePath(TableID) = "Script" Then
                Dim tasker As New TaskDelegate(AddressOf CreateDataTable)
                ' BeginInvoke runs the loader on a pool thread, which immediately Invokes back.
                ' The table is therefore built on the UI thread once it handles the marshalled
                ' call, not inside this handler.
                tasker.BeginInvoke(Nothing, Nothing)

            Else
                If IO.File.Exists(frmMain.TablePath(TableID)) Then 'check if the path exists
                    Dim tasker As New TaskDelegate(AddressOf CreateCSVTable)
                    tasker.BeginInvoke(Nothing, Nothing)
                Else
                    MessageBox.Show(frmMain.TablePath(TableID), "CSV Load Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            frmUpdatingSplash.Hide()

        Catch ex As Exception
            ' Re-enables the form so a failed load does not leave it locked.
            Me.Enabled = True
            frmMain.WriteErrorLog("frmTables-Error TablesComboBox SelectedItemChanged", ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Selects a table by its display name. A name not in the list shows a message only when the
    ''' list has items, so an empty list stays silent.
    ''' </summary>
    Public Sub Load_Table(ByVal iName As String)
        Try
            Dim tableIndex As Integer = TablesComboBox.Items.IndexOf(iName)
            If tableIndex = -1 Then
                If TablesComboBox.Items.Count > 0 Then MsgBox("Table not found!!!")
                Exit Sub
            End If
            ' Going through -1 forces SelectedIndexChanged even when the same table is chosen
            ' again. The -1 pass itself exits early because the text is empty.
            TablesComboBox.SelectedIndex = -1 'need to reselect the index
            TablesComboBox.SelectedIndex = tableIndex
        Catch ex As Exception
            MsgBox("Table not found!!!")
            frmMain.WriteErrorLog("frmTables-Error Load Table", ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Splits a "value;text" string and returns the part at index. For example, "12.5;Idle"
    ''' gives "12.5" at 0 and "Idle" at 1, and "12.5" gives "" at 1. A position past the last part
    ''' yields "?".
    ''' </summary>
    Private Function SplitField(ByVal fields As String, ByVal index As Integer) As String
        Try
            ' Without a separator, index 0 returns the whole string and any positive index returns
            ' "". A negative index falls through to the array lookup, throws, and yields "?".
            If InStr(fields, ";") = 0 And index > 0 Then
                SplitField = ""
                Exit Function
            End If
            Dim tmp() As String = Split(fields, ";")
            SplitField = tmp(index)
        Catch ex As Exception
            SplitField = "?"
        End Try
    End Function

    Public Sub Clear_Table()
        RichTextBox1.Clear()
        DataGridView1.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' When the increment-column setting is on, draws each column's ordinal (0, 1, 2, …) in the
    ''' upper half of its header. CellPainting moves the normal header text into the lower half so
    ''' the two do not overlap.
    ''' </summary>
    Private Sub DataGridView1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DataGridView1.Paint
        Try
            If Not My.Settings.TableIncrementColumn Then Exit Sub
            Dim myBrush As System.Drawing.SolidBrush
            If Not My.Settings.GDataGridStyle Then
                myBrush = New System.Drawing.SolidBrush(My.Settings.GDataGridFontColor)
            Else
                myBrush = New System.Drawing.SolidBrush(My.Settings.GDataGridFontColor)
            End If
            Dim i As Integer
            For i = 0 To DataGridView1.ColumnCount - 1
                Dim rect As Rectangle = DataGridView1.GetCellDisplayRectangle(i, -1, True)
                rect.Width = rect.Width - 2
                ' For a 40-pixel header, this gives an 18-pixel band for the number.
                rect.Height = rect.Height / 2 - 2
                Dim sf As New System.Drawing.StringFormat()
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(i, My.Settings.GDataGridFontStyle, myBrush, rect, sf)
                sf.Dispose()
            Next
            myBrush.Dispose()
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Datagridview1 Paint", ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Row headers show labels from rowValues instead of the default glyphs. The bounds check
    ''' against dtable.Rows.Count skips rows that have no label, such as the grid's new-row line.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        Try
            Dim sf As New System.Drawing.StringFormat
            sf.Alignment = StringAlignment.Center

            Dim myBrush As System.Drawing.SolidBrush
            If Not My.Settings.GDataGridStyle Then
                myBrush = New System.Drawing.SolidBrush(My.Settings.GDataGridFontColor)
            Else
                myBrush = New System.Drawing.SolidBrush(My.Settings.GDataGridFontColor)
            End If
            If e.ColumnIndex < 0 AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < dtable.Rows.Count Then
                'paint the backcolor for the complete the header and the border of the cell
                e.PaintBackground(e.ClipBounds, True)
                'draw the header text and align it
                e.Graphics.DrawString(rowValues(e.RowIndex), My.Settings.GDataGridFontStyle, myBrush, e.CellBounds, sf)
                e.Handled = True 'tell windows not to paint-we handled it.
            End If
            sf.Dispose()
            myBrush.Dispose()

            ' The rest only applies when column numbers are drawn. It repaints each column
            ' header's content into its lower half.
            If Not My.Settings.TableIncrementColumn Then Exit Sub

            If e.RowIndex = -1 And e.ColumnIndex <> -1 Then
                e.PaintBackground(e.CellBounds, False)
                Dim Rect As Rectangle = e.CellBounds
                ' A header at Y=0 with height 40 has its content drawn at Y=20 with height 20,
                ' leaving the top half for the numbers from DataGridView1_Paint.
                Rect.Y += e.CellBounds.Height / 2
                Rect.Height = e.CellBounds.Height / 2
                e.PaintContent(Rect)
                e.Handled = True
            End If
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Datagridview1 CellPainting", ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Scrolling moves the columns, so the top half of the header band is invalidated and the
    ''' numbers are redrawn over the new positions.
    ''' </summary>
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        Dim Rect As Rectangle = DataGridView1.DisplayRectangle
        Rect.Height = DataGridView1.ColumnHeadersHeight / 2
        DataGridView1.Invalidate(Rect)
    End Sub

    Private Sub DataGridView1_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            ' Tooltips are stored row-major. With 5 columns, row 2 column 3 reads entry 2*5+3 =
            ' 13, which matches the index filldataTable writes.
            e.ToolTipText = dTableToolText(e.RowIndex * frmMain.TableColumn(TableID) + e.ColumnIndex)
        End If
    End Sub

    ''' <summary>
    ''' Draws the X-axis caption vertically and rotated 180 degrees about (width+3, height). Text is
    ''' cleared so the label's own painting shows nothing, and the caption comes from XAxisLabel
    ''' instead.
    ''' </summary>
    Private Sub XAxisLabel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles XAxisLabel2.Paint
        Try
            XAxisLabel2.SuspendLayout()
            XAxisLabel2.Text = ""
            Dim t As Point = New Point(XAxisLabel2.Width + 3, XAxisLabel2.Height)
            Dim rotateMatrix As System.Drawing.Drawing2D.Matrix
            rotateMatrix = e.Graphics.Transform
            rotateMatrix.RotateAt(180, t)
            e.Graphics.Transform = rotateMatrix
            Dim labelBrush As New SolidBrush(My.Settings.GDataGridFontColor)
            Dim labelFormat As New StringFormat(StringFormatFlags.DirectionVertical)
            e.Graphics.DrawString("  " & XAxisLabel.Text, XAxisLabel2.Font, labelBrush, t, labelFormat)
            labelFormat.Dispose()
            labelBrush.Dispose()
            XAxisLabel2.ResumeLayout()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CreateCSVTable()
        If Me.InvokeRequired Then
            Me.Invoke(New UiCallback(AddressOf CreateCSVTable))
        Else
            Try
                DataGridView1.DataSource = Nothing
                Chart1.Series.Clear()
                changingTables = True
                RichTextBox1.Clear()
                Me.Text = "Tables: " & TablesComboBox.Text

                ' The file holds a header line of column labels, then one line per row with its
                ' label first; the header's first field names the row axis.
                Dim csvLines() As String = IO.File.ReadAllLines(frmMain.TablePath(TableID))
                ' For the header "RPM,1000,2000", the columns become "1000" and "2000" and the row
                ' axis is "RPM". For the row "10,1.2,1.4", the row label is "10". A row with fewer
                ' fields than the header throws and is logged.
                Dim csvValues() As String = Split(csvLines(0), ",")
                Dim dr As DataRow
                dtable = New DataTable
                For col As Integer = 1 To UBound(csvValues)
                    dtable.Columns.Add(csvValues(col))
                    ' colValues and rowValues are not resized here, so they must already hold
                    ' every column and row of the file.
                    colValues(col - 1) = csvValues(col)
                Next
                tblXAxis = csvValues(0)
                tblYAxis = ""
                tblZAxis = ""
                For row As Integer = 1 To UBound(csvLines)
                    csvValues = Split(csvLines(row), ",")
                    rowValues(row - 1) = csvValues(0)
                    dr = dtable.NewRow()
                    For col As Integer = 1 To dtable.Columns.Count
                        dr(col - 1) = csvValues(col)
                    Next
                    dtable.Rows.Add(dr)
                Next
                ' ReDim(n) creates n+1 entries. For CSV tables they are left empty, so the cells
                ' show no tooltip text.
                ReDim dTableToolText(dtable.Rows.Count * dtable.Columns.Count)
                DataGridView1.DataSource = dtable

                For Each col As DataGridViewColumn In DataGridView1.Columns
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                XAxisLabel.Text = tblXAxis
                XAxisLabel2.Text = tblXAxis
                YAxisLabel.Text = tblYAxis
                YAxisLabel2.Text = tblYAxis
                ZAxisLabel.Text = tblZAxis
                ZAxisLabel2.Text = "x  " & tblZAxis

                ColorDataGridViewCells(-10, -10, -10, -10)
                CreateGraph()
                DataGridView1.AutoResizeColumns()
                changingTables = False
            Catch ex As Exception
                ' Clears the flag on failure as well, so later events are not left treating the
                ' table as still rebuilding.
                changingTables = False
                frmMain.WriteErrorLog("frmTables-Error Create CSVTable", ex.Message, ex.StackTrace)
            End Try

        End If

    End Sub

    Private Sub CreateDataTable()
        If Me.InvokeRequired Then
            Me.Invoke(New UiCallback(AddressOf CreateDataTable))
        Else
            Try
                Me.SuspendLayout()
                changingTables = True

                RichTextBox1.Clear()
                Me.Text = "Tables: " & TablesComboBox.Text

                ' Defaults the script language to VBScript when none is set. SetDisplay is then
                ' run with the table name before any DisplayData calls read the cells.
                If frmMain.ScriptControl1.Language = Nothing Then frmMain.ScriptControl1.Language = "VBScript"
                Debug.WriteLine(frmMain.ScriptControl1.Language)

                frmMain.ScriptControl1.Run("SetDisplay", CurrentTable)

                Cell_Changed = False
                DataGridView1.DataSource = filldataTable()      'CreateDataTable

                For i As Integer = 0 To DataGridView1.Columns.Count - 1
                    ' Resets the column order to the order of the bound DataTable.
                    DataGridView1.Columns(i).DisplayIndex = DataGridView1.Columns(i).Index
                Next

                For Each col As DataGridViewColumn In DataGridView1.Columns
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                XAxisLabel.Text = tblXAxis
                XAxisLabel2.Text = tblXAxis
                YAxisLabel.Text = tblYAxis
                YAxisLabel2.Text = tblYAxis
                ZAxisLabel.Text = tblZAxis
                ZAxisLabel2.Text = "x  " & tblZAxis

                ColorDataGridViewCells(-10, -10, -10, -10)
                CreateGraph()
                DataGridView1.AutoResizeColumns()
                DataGridView1.AutoResizeRows()

                ' Sizes the row header to the widest row label plus 30 pixels, with a minimum of
                ' 40. A label measuring 52.4 pixels gives 82.4, which is stored as 82.
                Dim max_width As Integer = 40
                Dim w As Integer = 0
                Dim g As Graphics

                For row As Integer = 0 To DataGridView1.RowCount - 1
                    g = Me.CreateGraphics()
                    Dim textSize As SizeF = g.MeasureString(rowValues(row), DataGridView1.Font)
                    w = textSize.Width + 30
                    If w > max_width Then
                        max_width = w
                    End If
                    g.Dispose()
                Next
                DataGridView1.RowHeadersWidth = max_width

                'restore the tracing point
                TraceRow = -1
                TraceCol = -1

                changingTables = False
                Me.ResumeLayout()
                max_width = 0
                w = 0
            Catch ex As Exception
                ' Restores layout and re-enables the controls, then clears the grid so a
                ' half-built table is not shown.
                changingTables = False
                Me.ResumeLayout()
                Me.Enabled = True
                TablesComboBox.Enabled = True
                DataGridView1.DataSource = Nothing
                MsgBox("Error loading table: " & ex.ToString)
                frmMain.WriteErrorLog("frmTables-Error Create Datatable", ex.Message, ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the table by calling the script's DisplayData(table, row, col). Row -1 returns a
    ''' column header, and col -1 returns a row label. Each cell returns "value;tooltip", and
    ''' SplitField separates the two.
    ''' </summary>
    Public Function filldataTable() As DataTable
        Try
            Dim DT As New DataTable
            Dim colValue As String
            Dim col, row, cols, rows, TmpColIndex As Integer
            Dim cVal As String
            Dim dr As DataRow


            'FillDGView
            cols = frmMain.TableColumn(TableID) - 1
            rows = frmMain.TableRow(TableID) - 1
            ' (rows*cols)+rows+cols equals (rows+1)*(cols+1)-1, so ReDim gives exactly one entry
            ' per cell. For a 3×4 table, rows=2 and cols=3 give 11, which means 12 entries.
            ReDim Me.dTableToolText((rows * cols) + rows + cols)


            For col = 0 To cols
                colValue = frmMain.ScriptControl1.Run("DisplayData", CurrentTable, -1, col)

                TmpColIndex = 0
                For i As Integer = 0 To DT.Columns.Count - 1
                    ' DataTable column names must be unique. If an earlier column already has this
                    ' name, the current index is appended, so headers "A","B","A" become
                    ' "A","B","A(2)". When column numbers are drawn, names start with CrLf so
                    ' their text lands in the header's lower half.
                    If DT.Columns(i).ColumnName = If(My.Settings.TableIncrementColumn, vbCrLf & colValue, colValue) Then
                        TmpColIndex = col
                    End If
                Next

                If TmpColIndex Then colValue &= "(" & CStr(TmpColIndex) & ")"

                If Not My.Settings.TableIncrementColumn Then
                    DT.Columns.Add(colValue)
                Else
                    DT.Columns.Add(vbCrLf & colValue)
                End If
                Me.colValues(col) = colValue
                colValue = Nothing
                TmpColIndex = Nothing
            Next

            'FillRows
            For row = 0 To rows
                dr = DT.NewRow()
                For col = 0 To cols
                    cVal = frmMain.ScriptControl1.Run("DisplayData", CurrentTable, row, col)
                    ' cols+1 equals TableColumn(TableID), so this is the same row-major index the
                    ' tooltip handler reads.
                    Me.dTableToolText((row * (cols + 1)) + col) = SplitField(cVal, 1)
                    dr(col) = SplitField(cVal, 0)
                    ' DoEvents keeps the UI responsive during long fills unless the datalogger's
                    ' connect button is checked.
                    If Not frmDatalogger.ConnectToolStripButton.Checked Then Application.DoEvents()
                Next
                DT.Rows.Add(dr)
                ' The row label is fetched after the row's cells, using column -1.
                cVal = frmMain.ScriptControl1.Run("DisplayData", CurrentTable, row, -1)
                rowValues(row) = SplitField(cVal, 0)
            Next
            ' dtable is the table the grid binds to, and CellPainting checks row indexes against
            ' it.
            dtable = DT
            DT.Dispose()
            row = Nothing
            col = Nothing
            rows = Nothing
            cols = Nothing
            cVal = Nothing
            Return dtable
        Catch ex As Exception
            ' On failure an empty table is returned, so the caller binds an empty grid rather than
            ' stale data.
            dtable = New DataTable
            MsgBox("Error creating database: " & ex.ToString)
            frmMain.WriteErrorLog("frmTables-Error Fill Datatable", ex.Message, ex.StackTrace)
            Return dtable
        End Try
    End Function

End Class
