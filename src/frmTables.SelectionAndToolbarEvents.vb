' Mirrors the grid's cell selection onto the chart and the status bar, and handles the toolbar,
' hotkey and context-menu events of a docked table form. Two form-level flags set outside these
' handlers gate the work: changingTables suppresses status, chart, hotkey and settings updates
' while a table switch is under way, and tableSelection skips chart highlighting.
' frmMain.GraphBy(TableID) decides how a grid cell maps to a chart series and point. Several
' handlers silently swallow exceptions, such as bad numeric text, while the selection and hotkey
' handlers log theirs through frmMain.WriteErrorLog.
Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' With nothing selected there is no cell to report or highlight, and SelectedCells(0)
        ' below would fail.
        If DataGridView1.SelectedCells.Count = 0 Then Exit Sub

        Try
            If Not changingTables Then
                LocationToolStripStatusLabel.Text = "R: " & DataGridView1.SelectedCells(0).RowIndex & " C: " & DataGridView1.SelectedCells(0).ColumnIndex
            Else
                ' During a table switch the status shows a fixed origin instead of reading the
                ' grid.
                LocationToolStripStatusLabel.Text = "R: 0 C: 0"
            End If
        Catch ex As Exception
        End Try

        ' When tableSelection is set, only the status label is updated and the chart markers are
        ' left as they are.
        If tableSelection Then Exit Sub

        Dim i As Integer
        Dim numSelected As Integer
        Dim left As Integer
        Dim right As Integer
        Dim top As Integer
        Dim bottom As Integer
        Try
            ' Gives the loop below its upper bound over SelectedCells.
            numSelected = DataGridView1.GetCellCount(DataGridViewElementStates.Selected)

            'Find bounds of selected cells
            If DataGridView1.AreAllCellsSelected(True) Then
                left = 0 : top = 0 : right = DataGridView1.ColumnCount - 1 : bottom = DataGridView1.RowCount - 1
            Else
                ' The starting values act as sentinels, so the first selected cell replaces all
                ' four bounds; for example, a single cell at column 2, row 5 gives left = right =
                ' 2 and top = bottom = 5.
                right = -1
                left = 999
                bottom = -1
                top = 999

                For i = 0 To numSelected - 1
                    If DataGridView1.SelectedCells.Item(i).ColumnIndex > right Then right = DataGridView1.SelectedCells.Item(i).ColumnIndex
                    If DataGridView1.SelectedCells.Item(i).ColumnIndex < left Then left = DataGridView1.SelectedCells.Item(i).ColumnIndex
                    If DataGridView1.SelectedCells.Item(i).RowIndex > bottom Then bottom = DataGridView1.SelectedCells.Item(i).RowIndex
                    If DataGridView1.SelectedCells.Item(i).RowIndex < top Then top = DataGridView1.SelectedCells.Item(i).RowIndex
                Next i
            End If

            'Check to see if a cell was selected
            If numSelected > 0 Then
                'Check to see if all cells are highlighted
                If Not DataGridView1.AreAllCellsSelected(True) Then
                    ' Reached only when at least one cell is selected but not every cell, so
                    ' selecting the whole grid leaves the markers unchanged. The loop then visits
                    ' every cell, resetting unselected ones as well as marking selected ones.
                    If changingTables = False Then
                        For i = 0 To DataGridView1.Rows.Count - 1
                            For z = 0 To DataGridView1.Columns.Count - 1
                                ' In "Column" mode each grid row is a series and each column a
                                ' point within it, so cell (z = 2, i = 1) is Series1, point 2. In
                                ' any other mode the roles swap and the same cell is Series2,
                                ' point 1.
                                If frmMain.GraphBy(Me.TableID) = "Column" Then
                                    If DataGridView1(z, i).Selected Then
                                        Chart1.Series("Series" & i).Points(z).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                                        ' A selected point becomes a circle at twice the
                                        ' configured marker size, and an unselected one reverts to
                                        ' a square at the normal size.
                                        Chart1.Series("Series" & i).Points(z).MarkerSize = My.Settings.TableChartMarkerSize * 2
                                    Else
                                        Chart1.Series("Series" & i).Points(z).MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                                        Chart1.Series("Series" & i).Points(z).MarkerSize = My.Settings.TableChartMarkerSize
                                    End If
                                Else
                                    If DataGridView1(z, i).Selected Then
                                        Chart1.Series("Series" & z).Points(i).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                                        Chart1.Series("Series" & z).Points(i).MarkerSize = My.Settings.TableChartMarkerSize * 2
                                    Else
                                        Chart1.Series("Series" & z).Points(i).MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                                        Chart1.Series("Series" & z).Points(i).MarkerSize = My.Settings.TableChartMarkerSize
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If
            End If

            numSelected = 0
            top = 0
            left = 0
            bottom = 0
            right = 0
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error Datagridview SelectionChanged (B)", ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub HotKeysToolStripMenuItem_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles HotKeysToolStripMenuItem.DropDownItemClicked
        Try
            ' Hotkeys are ignored while a table switch is in progress.
            If changingTables = True Then Exit Sub
            Dim s As String = e.ClickedItem.Text
            Select Case s
                Case "Table Up"
                    ' Moving the combo index is what switches tables; at the first or last entry
                    ' the Up or Dn item does nothing.
                    If Not TablesComboBox.SelectedIndex = 0 Then TablesComboBox.SelectedIndex -= 1
                Case "Table Dn"
                    If Not TablesComboBox.SelectedIndex = TablesComboBox.Items.Count - 1 Then TablesComboBox.SelectedIndex += 1
                Case Else
                    ' Other items are read as a word followed by a one-based table number, so
                    ' "Table 3" selects index 2. Numbers larger than the item count are ignored.
                    Dim s2() As String = Split(e.ClickedItem.Text, " ")
                    If CInt(s2(1)) <= TablesComboBox.Items.Count Then TablesComboBox.SelectedIndex = CInt(s2(1)) - 1
            End Select
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error HotKey DropDown", ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub RotateToolStripTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RotateToolStripTextBox.TextChanged
        Try
            ' CInt rounds numeric text, so "30.6" gives 31. Empty or non-numeric text throws, the
            ' exception is swallowed, and the chart keeps its previous rotation while the user is
            ' still typing.
            Chart1.ChartAreas(0).Area3DStyle.Rotation = CInt(RotateToolStripTextBox.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InclinationToolStripTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InclinationToolStripTextBox.TextChanged
        Try
            ' Same parsing as rotation: text that fails to convert leaves the current inclination
            ' in place.
            Chart1.ChartAreas(0).Area3DStyle.Inclination = CInt(InclinationToolStripTextBox.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PerspectiveToolStripTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PerspectiveToolStripTextBox.TextChanged
        Try
            ' Same parsing again: invalid text leaves the existing perspective unchanged.
            Chart1.ChartAreas(0).Area3DStyle.Perspective = CInt(PerspectiveToolStripTextBox.Text)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' This handler serves both the text box click and the combo box gaining focus, and in both
    ''' cases it selects all the text box content so the next value typed replaces it.
    ''' </summary>
    Private Sub MathToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathToolStripTextBox1.Click, MathToolStripComboBox1.GotFocus
        Try
            MathToolStripTextBox1.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MathToolStripTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MathToolStripTextBox1.KeyPress
        ' Pressing Enter in the value box runs the same action as clicking ToolStripButton1.
        If e.KeyChar = vbCr Then
            ToolStripButton1.PerformClick()
        End If
    End Sub

    Private Sub MathToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MathToolStripComboBox1.SelectedIndexChanged
        Try
            Select Case MathToolStripComboBox1.Text
                ' The two smoothing choices hide the value box and its label, and every other
                ' choice shows them again.
                Case "Smooth by Column", "Smooth by Row"
                    MathToolStripTextBox1.Visible = False
                    ToolStripLabel2.Visible = False
                Case Else
                    MathToolStripTextBox1.Visible = True
                    ToolStripLabel2.Visible = True
            End Select

            ' While a table switch is in progress, the choice updates the toolbar but is not
            ' written to My.Settings.
            If Not changingTables Then My.Settings.TableMathAdjustment = MathToolStripComboBox1.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            ' Reset Zoom is enabled when either axis is zoomed and disabled only when neither one
            ' is.
            If Not Chart1.ChartAreas(0).AxisX.ScaleView.IsZoomed And Not Chart1.ChartAreas(0).AxisY.ScaleView.IsZoomed Then ResetZoomToolStripMenuItem.Enabled = False Else ResetZoomToolStripMenuItem.Enabled = True
            ' Each navigation item is enabled only while its target form is visible.
            If frmOptions.Visible Then GoToParametersModuleToolStripMenuItem.Enabled = True Else GoToParametersModuleToolStripMenuItem.Enabled = False
            If frmDatalogger.Visible Then GoToDataModuleToolStripMenuItem.Enabled = True Else GoToDataModuleToolStripMenuItem.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

End Class
