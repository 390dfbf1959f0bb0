' Builds the overlay grids for the current chart and colours them by value.
' createBlankOverlayChart reads the chart template, pulls the table's axis labels and cell values
' through the frmMain script control into colValues, rowValues, existingArray and targetArray. It
' then turns the per-cell statistic arrays into six DataTables, stores them in form fields, and
' binds the one picked in OverlayToolStripComboBox to AvgDataGridView. colorAvgDataGridView works
' on whatever that grid shows, mapping each cell onto a low-to-high colour ramp from the settings
' and recording the chosen colour in the cell's Tag. Both methods log exceptions through
' frmMain.WriteErrorLog and return without rethrowing.
Imports WeifenLuo.WinFormsUI.Docking
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmDatalogger
    Inherits DockContent

    Private Sub createBlankOverlayChart()
        Try

            ' With no template for the current chart there is nothing to build, and the form keeps
            ' its previous tables and grid source.
            If chartTemplate(currentChart, 0) = "" Or chartTemplate(currentChart, 0) = Nothing Then Exit Sub
            ' The statistic arrays are cleared before the tables are built, so the six tables
            ' below hold cleared values rather than figures left from an earlier chart.
            Array.Clear(countArray, 0, countArray.Length)
            Array.Clear(avgArray, 0, countArray.Length)
            Array.Clear(minArray, 0, countArray.Length)
            Array.Clear(maxArray, 0, countArray.Length)
            Array.Clear(squareArray, 0, countArray.Length)
            Array.Clear(stdevArray, 0, countArray.Length)
            Array.Clear(calcArray, 0, countArray.Length)
            Array.Clear(targetArray, 0, countArray.Length)
            Array.Clear(existingArray, 0, countArray.Length)
            Array.Clear(overlayArray, 0, countArray.Length)

            Dim ChartArray() As String
            ' Template fields are split on ";". Field 1 holds the table name, field 2 the table
            ' number, and an optional field 4 the target table.
            ChartArray = Split(chartTemplate(currentChart, 0), ";")

            'THESE zero-based ROWs COLs
            Dim overlayTableNumber As Integer
            ' A missing or non-numeric table number field throws here, and the Catch ends the
            ' method before any form field changes.
            overlayTableNumber = CInt(ChartArray(2))

            Dim overlayRow, overlayCol As Integer
            ' TableColumn and TableRow give counts, so subtracting one gives the last zero-based
            ' index, used as the inclusive upper bound of every loop below; a table with 16
            ' columns gives overlayCol 15.
            overlayCol = frmMain.TableColumn(overlayTableNumber) - 1
            overlayRow = frmMain.TableRow(overlayTableNumber) - 1

            Dim overlayTableName As String
            overlayTableName = ChartArray(1)

            ' "{none}" is the marker tested in the cell loop; while it holds, the target table is
            ' never read and targetArray keeps its cleared values.
            TargetTable = "{none}"
            If ChartArray.Length > 4 Then
                TargetTable = ChartArray(4)
            End If

            For i As Integer = 0 To overlayCol
                ' With -1 as the row, each call fills one colValues entry. Only the first
                ' ';'-separated field is kept, and these become the DataTable column names.
                ChartArray = Split(frmMain.ScriptControl1.Run("DisplayData", overlayTableName, -1, i), ";")
                colValues(i) = ChartArray(0)
            Next

            For i As Integer = 0 To overlayRow
                ' Likewise, -1 as the column fills rowValues, one entry per row.
                ChartArray = Split(frmMain.ScriptControl1.Run("DisplayData", overlayTableName, i, -1), ";")
                rowValues(i) = ChartArray(0)
            Next

            For Cidx As Integer = 0 To overlayCol
                For Ridx As Integer = 0 To overlayRow
                    ' Cells are stored as (column, row), the same layout the statistic arrays use
                    ' when the tables are filled.
                    ChartArray = Split(frmMain.ScriptControl1.Run("DisplayData", overlayTableName, Ridx, Cidx), ";")
                    existingArray(Cidx, Ridx) = ChartArray(0)
                    If TargetTable <> "{none}" Then
                        Dim tempArray() As String
                        ' The target table is read with the overlay table's row and column
                        ' indexes, so its cells line up one-to-one with existingArray.
                        tempArray = Split(frmMain.ScriptControl1.Run("DisplayData", TargetTable, Ridx, Cidx), ";")
                        targetArray(Cidx, Ridx) = tempArray(0)
                    End If
                Next
            Next


            'Now, create and fill table
            Dim newAvgTable As New DataTable
            Dim newCountTable As New DataTable
            Dim newMinTable As New DataTable
            Dim newMaxTable As New DataTable
            Dim newStdevTable As New DataTable
            Dim newCalcTable As New DataTable


            For Cidx As Integer = 0 To overlayCol
                ' The column labels become DataTable column names. A repeated label makes
                ' Columns.Add throw, and the Catch then logs it and ends the method.
                newAvgTable.Columns.Add(colValues(Cidx))
                newCountTable.Columns.Add(colValues(Cidx))
                newMinTable.Columns.Add(colValues(Cidx))
                newMaxTable.Columns.Add(colValues(Cidx))
                newStdevTable.Columns.Add(colValues(Cidx))
                newCalcTable.Columns.Add(colValues(Cidx))
            Next
            Dim avgRow As DataRow
            Dim countRow As DataRow
            Dim minRow As DataRow
            Dim maxRow As DataRow
            Dim stdvRow As DataRow
            Dim calcRow As DataRow


            ' Item(Cidx) sets by position, so each value lands under the column added for
            ' colValues(Cidx).
            For Ridx As Integer = 0 To overlayRow
                avgRow = newAvgTable.NewRow()
                countRow = newCountTable.NewRow()
                minRow = newMinTable.NewRow()
                maxRow = newMaxTable.NewRow()
                stdvRow = newStdevTable.NewRow()
                calcRow = newCalcTable.NewRow()

                For Cidx As Integer = 0 To overlayCol
                    avgRow.Item(Cidx) = avgArray(Cidx, Ridx)
                    countRow.Item(Cidx) = countArray(Cidx, Ridx)
                    minRow.Item(Cidx) = minArray(Cidx, Ridx)
                    maxRow.Item(Cidx) = maxArray(Cidx, Ridx)
                    stdvRow.Item(Cidx) = stdevArray(Cidx, Ridx)
                    calcRow.Item(Cidx) = calcArray(Cidx, Ridx)
                Next

                newAvgTable.Rows.Add(avgRow)
                newCountTable.Rows.Add(countRow)
                newMinTable.Rows.Add(minRow)
                newMaxTable.Rows.Add(maxRow)
                newStdevTable.Rows.Add(stdvRow)
                newCalcTable.Rows.Add(calcRow)
            Next

            ' The form fields are replaced only after all six tables are built, so an exception
            ' earlier leaves the previous tables in place.
            avgTable = newAvgTable
            countTable = newCountTable
            minTable = newMinTable
            maxTable = newMaxTable
            stdevTable = newStdevTable
            calcTable = newCalcTable

            ' The grid is bound by the combo's exact text; any other text leaves AvgDataGridView
            ' on its previous data source.
            Select Case OverlayToolStripComboBox.Text
                Case "Average"
                    AvgDataGridView.DataSource = avgTable
                Case "Point Count"
                    AvgDataGridView.DataSource = countTable
                Case "Maximum"
                    AvgDataGridView.DataSource = maxTable
                Case "Minimum"
                    AvgDataGridView.DataSource = minTable
                Case "Standard Deviation"
                    AvgDataGridView.DataSource = stdevTable
                Case "Calculated Values"
                    AvgDataGridView.DataSource = calcTable
                Case Else
            End Select

        Catch ex As Exception
            frmMain.WriteErrorLog("frmDatalogger-Error createBlankOverlayChart", ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' With the -10 defaults the whole grid is coloured. Otherwise only the inclusive row and
    ''' column range is coloured, while min and max still come from the entire grid, so partial
    ''' updates share one colour scale.
    ''' </summary>
    Public Sub colorAvgDataGridView(Optional ByVal firstRow As Integer = -10, Optional ByVal lastRow As Integer = -10, Optional ByVal firstCol As Integer = -10, Optional ByVal lastCol As Integer = -10)
        'color the datagrid by low/high color profile
        Try
            Dim redStep As Double
            Dim greenStep As Double
            Dim blueStep As Double

            Dim colorsR(0 To 255) As Integer
            Dim colorsG(0 To 255) As Integer
            Dim colorsB(0 To 255) As Integer
            Dim rampIndex As Integer

            Dim fullCheck As Boolean = True
            ' These starting bounds are replaced by the first numeric cell that falls within plus
            ' or minus 999999.
            Dim minValue As Double = 999999
            Dim maxValue As Double = -999999
            ' Only firstRow is tested against the -10 default, so a caller giving a range must pass all
            ' four bounds.
            If Not firstRow = -10 Then fullCheck = False

            ' Every cell must be numeric. One blank or text cell ends the method before any
            ' colouring, leaving existing colours. An empty grid skips these loops, and with the
            ' default bounds nothing is coloured.
            For Ridx As Integer = 0 To AvgDataGridView.RowCount - 1
                For Cidx As Integer = 0 To AvgDataGridView.ColumnCount - 1
                    If IsNumeric(AvgDataGridView(Cidx, Ridx).Value) Then
                        If CDbl(AvgDataGridView(Cidx, Ridx).Value) < minValue Then minValue = CDbl(AvgDataGridView(Cidx, Ridx).Value)
                        If CDbl(AvgDataGridView(Cidx, Ridx).Value) > maxValue Then maxValue = CDbl(AvgDataGridView(Cidx, Ridx).Value)
                    Else
                        Exit Sub
                    End If
                Next
            Next
            If fullCheck Then
                firstRow = 0
                lastRow = AvgDataGridView.RowCount - 1
                firstCol = 0
                lastCol = AvgDataGridView.ColumnCount - 1
            End If

            colorsR(0) = My.Settings.TableGridLowColor.R
            colorsG(0) = My.Settings.TableGridLowColor.G
            colorsB(0) = My.Settings.TableGridLowColor.B

            colorsR(255) = My.Settings.TableGridHighColor.R
            colorsG(255) = My.Settings.TableGridHighColor.G
            colorsB(255) = My.Settings.TableGridHighColor.B

            ' These are the per-index steps of a linear ramp. For a low red of 200 and a high red
            ' of 100, the step is -100/255, about -0.392. Index 128 then gives 200 - 50.2 = 149.8,
            ' which CInt rounds to 150.
            redStep = (colorsR(255) - colorsR(0)) / 255
            greenStep = (colorsG(255) - colorsG(0)) / 255
            blueStep = (colorsB(255) - colorsB(0)) / 255

            For rampIndex = 1 To 254
                colorsR(rampIndex) = CInt(colorsR(0) + redStep * rampIndex)
                colorsG(rampIndex) = CInt(colorsG(0) + greenStep * rampIndex)
                colorsB(rampIndex) = CInt(colorsB(0) + blueStep * rampIndex)

                ' The clamps keep each channel within 0 to 255, the range FromArgb accepts.
                If colorsR(rampIndex) < 0 Then colorsR(rampIndex) = 0
                If colorsG(rampIndex) < 0 Then colorsG(rampIndex) = 0
                If colorsB(rampIndex) < 0 Then colorsB(rampIndex) = 0
                If colorsR(rampIndex) > 255 Then colorsR(rampIndex) = 255
                If colorsG(rampIndex) > 255 Then colorsG(rampIndex) = 255
                If colorsB(rampIndex) > 255 Then colorsB(rampIndex) = 255
            Next
            For Ridx As Integer = firstRow To lastRow
                For Cidx As Integer = firstCol To lastCol
                    ' Maps the value onto an index from 0 to 255 across the grid's range. For
                    ' example, with min 10 and max 20, a value of 15 gives 127.5, which CInt
                    ' rounds to 128. If every cell is equal, the range is zero and the low colour
                    ' is used.
                    If maxValue = minValue Then
                        rampIndex = 0
                    Else
                        rampIndex = CInt(((CDbl(AvgDataGridView(Cidx, Ridx).Value) - minValue) / (maxValue - minValue)) * 255)
                    End If
                    ' A cell already in the target colour is skipped, which avoids a redundant
                    ' style write and leaves its Tag unchanged.
                    If AvgDataGridView(Cidx, Ridx).Style.BackColor = System.Drawing.Color.FromArgb(colorsR(rampIndex), colorsG(rampIndex), colorsB(rampIndex)) Then Continue For
                    AvgDataGridView(Cidx, Ridx).Style.BackColor = System.Drawing.Color.FromArgb(colorsR(rampIndex), colorsG(rampIndex), colorsB(rampIndex))
                    ' The Tag keeps the applied colour as "R;G;B" text on the cell.
                    AvgDataGridView(Cidx, Ridx).Tag = colorsR(rampIndex) & ";" & colorsG(rampIndex) & ";" & colorsB(rampIndex)
                Next
            Next
        Catch ex As Exception
            frmMain.WriteErrorLog("frmDatalogger-Error colorAvgdatagridview", ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
