''' <summary>
''' Edits the table overlays kept in the data logger's chart template, where each overlay is four
''' ";"-separated records: table, row channel, column channel and data channel. On load it fills the
''' table grid and target list from the tables form, copies the logger's overlay tree and takes over
''' the logger's template array. Selecting a tree node runs ShowSelectedOverlay, which parses the
''' stored records back into the grids and boxes. Add, update and remove write or shift rows of that
''' array; chartTemplateLoaded counts the used rows and currentTreeView holds the row last shown. On
''' closing, the used rows are joined with "$" and handed back to the logger, and errors in the
''' handlers are caught and discarded.
''' </summary>
Public Class frmOverlayConfig

    ''' <summary>
    ''' One row per overlay; columns 0 to 3 hold the table, row, column and data records, and column
    ''' 4 is never read or written here.
    ''' </summary>
    Private chartTemplate(256, 5) As String 'Template containing chart information
    ''' <summary>
    ''' Count of used rows in chartTemplate, which is also the index bAdd writes the next overlay
    ''' to; rows at or past this count are ignored when saving.
    ''' </summary>
    Private chartTemplateLoaded As Integer = 0
    ''' <summary>
    ''' Row index of the overlay last parsed by ShowSelectedOverlay; bRemove deletes from this row
    ''' and shifts later rows up over it.
    ''' </summary>
    Private currentTreeView As Integer = 0 'maintains the current treeview intormation


    ''' <summary>
    ''' Hands the edited overlays back to the logger on every close, so the logger's save menu item
    ''' is enabled and tagged as edited even if nothing changed.
    ''' </summary>
    Private Sub frmOverlayConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Add to TreeView On parent Form
            frmDatalogger.SaveOverlayToolStripMenuItem.Enabled = True
            frmDatalogger.SaveOverlayToolStripMenuItem.Tag = "edited"
            Dim tempLocation As String = ""
            ' With no overlay file path on the logger, the placeholder location "Un-Saved" is
            ' passed instead.
            If frmDatalogger.tableOverlayLocation = "" Then
                tempLocation = "Un-Saved"
            Else
                tempLocation = frmDatalogger.tableOverlayLocation
            End If

            Dim dataTemplate As String = ""
            Dim j As Integer
            ' Every used row gives four fields, each followed by "$"; for two overlays with
            ' records a to h the result is "a$b$c$d$e$f$g$h$", and with none it stays empty.
            For i = 0 To chartTemplateLoaded - 1
                For j = 0 To 3
                    dataTemplate = dataTemplate & chartTemplate(i, j)
                    dataTemplate = dataTemplate & "$"
                Next
            Next
            frmDatalogger.LoadOverlayTemplate(tempLocation, dataTemplate)
            tempLocation = Nothing
            dataTemplate = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The steps run in order: fill the table grid and target list, copy the tree and count
    ''' overlays, take over the template, fill the channel grids, then show the first overlay so its
    ''' lookups have rows to match.
    ''' </summary>
    Private Sub frmOverlayConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dgvTable.Rows.Clear()
            chartTemplateLoaded = 0
            bUpdate.Enabled = False
            bRename.Enabled = False
            ' The Tag holds the table IDs in the same order as the combo items; a Tag of "3;7"
            ' with items "Fuel" and "Timing" gives rows (3, Fuel) and (7, Timing).
            Dim dataTemp As String() = Split(frmTables.TablesComboBox.Tag, ";") 'ID info
            cbTarget.Items.Clear()
            cbTarget.Items.Add("{none}")
            cbTarget.Text = "{none}"
            For i = 0 To frmTables.TablesComboBox.Items.Count - 1 'Fill dgvTable
                Dim newRow As New DataGridViewRow
                Dim c1 As New DataGridViewTextBoxCell
                Dim c2 As New DataGridViewTextBoxCell
                c1.Value = dataTemp(i)
                newRow.Cells.Add(c1)
                c2.Value = frmTables.TablesComboBox.Items(i).ToString
                newRow.Cells.Add(c2)
                dgvTable.Rows.Add(newRow)
                cbTarget.Items.Add(c2.Value)
            Next
            TreeView1.Nodes.Clear()
            ' Starts at 1, so the logger's first node is not copied; each copied node counts as
            ' one overlay, making tree node i here match template row i.
            For i = 1 To frmDatalogger.TreeView1.Nodes.Count - 1
                TreeView1.Nodes.Add(frmDatalogger.TreeView1.Nodes(i).Name, frmDatalogger.TreeView1.Nodes(i).Text, 0, 0)
                chartTemplateLoaded += 1
            Next
            ' Array assignment shares the logger's array rather than copying it, so every add,
            ' update and remove here writes straight into the logger's template.
            chartTemplate = frmDatalogger.chartTemplate

            cbRow.Text = "RS-232"
            cbColumn.Text = "RS-232"
            cbData.Text = "RS-232"
            ' Fewer than two rows in the live data grid is treated as no channels loaded, and the
            ' three channel grids are left empty.
            If frmDatalogger.DataGridViewLiveData.RowCount < 2 Then
                NotificationManager.Show(Me, "Please load channels into the Trending Template prior to seting up an Overlay.", Color.Red, 800)
            Else
                Me.ShowSensors(dgvData, "Trending Template") 'populate Data datagridview
                Me.ShowSensors(dgvColumn, "Trending Template") 'populate column datagridview 
                Me.ShowSensors(dgvRow, "Trending Template") 'populate row datagridview 
            End If

            ' Only with at least one overlay is the first node selected and parsed; otherwise
            ' ShowSelectedOverlay would index an empty tree.
            If chartTemplateLoaded > 0 Then
                TreeView1.SelectedNode = TreeView1.Nodes(0)
                ShowSelectedOverlay()
            End If
            If frmDatalogger.defFileLocation = "" Then
                NotificationManager.Show(Me, "Please load a Trending Definition Template first!", Color.Red, 4000)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refills one channel grid from the source named by hostName; every caller here passes
    ''' "Trending Template", the only case giving three cells per row, which the selection check
    ''' needs.
    ''' </summary>
    Private Sub ShowSensors(ByVal grid As DataGridView, ByVal hostName As String)
        Try
            grid.Rows.Clear()
            Select Case hostName
                Case "Trending Template"
                    ' Exits with the grid already cleared, so a missing channel list leaves an
                    ' empty grid rather than old rows.
                    If frmDatalogger.DataGridViewLiveData.RowCount < 2 Then Exit Sub 'if no data in live data chart nothing to show
                    For i = 0 To frmDatalogger.channelCount - 1
                        Dim newRow As New DataGridViewRow 'Create a new row for Datagridview
                        Dim c0 As New DataGridViewTextBoxCell
                        Dim c1 As New DataGridViewTextBoxCell
                        Dim c2 As New DataGridViewTextBoxCell
                        c0.Value = frmDatalogger.hardwareName(i)
                        c1.Value = frmDatalogger.channelName(i)
                        c2.Value = frmDatalogger.channelNumb(i)
                        ' Cell order is channel name, hardware name, channel number.
                        ' ShowSelectedOverlay matches column 0 against the stored channel.
                        newRow.Cells.Add(c1)
                        newRow.Cells.Add(c0)
                        newRow.Cells.Add(c2)
                        grid.Rows.Add(newRow)
                    Next

                ' RS-232 and Innovate rows hold two cells: the source row index and that row's
                ' first column.
                Case "RS-232"
                    If frmRS232.DataGridView1.RowCount = 0 Then Exit Sub
                    For i = 0 To frmRS232.DataGridView1.RowCount - 1
                        Dim newRow As New DataGridViewRow 'Create a new row for Datagridview  
                        Dim c1 As New DataGridViewTextBoxCell
                        Dim c2 As New DataGridViewTextBoxCell
                        c1.Value = i
                        newRow.Cells.Add(c1)
                        c2.Value = frmRS232.DataGridView1.Item(0, i).Value
                        newRow.Cells.Add(c2)
                        grid.Rows.Add(newRow)
                        newRow.Dispose()
                        c1.Dispose()
                        c2.Dispose()
                    Next
                ' No rows are added for this source, so the grid stays cleared.
                Case "Belrivo"

                Case "Innovate"
                    If frmInnovate.DataGridView1.RowCount = 0 Then Exit Sub
                    For i = 0 To frmInnovate.DataGridView1.RowCount - 1
                        Dim newRow As New DataGridViewRow 'Create a new row for Datagridview  
                        Dim c1 As New DataGridViewTextBoxCell
                        Dim c2 As New DataGridViewTextBoxCell
                        c1.Value = i
                        newRow.Cells.Add(c1)
                        c2.Value = frmInnovate.DataGridView1.Item(0, i).Value

                        newRow.Cells.Add(c2)
                        newRow.HeaderCell.Value = i
                        grid.Rows.Add(newRow)
                        newRow.Dispose()
                        c1.Dispose()
                        c2.Dispose()
                    Next
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores a new overlay in the next free row and adds a matching tree node, keeping row index
    ''' and node index equal.
    ''' </summary>
    Private Sub bAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAdd.Click
        Try

            Dim dataTemp As String = ""
            ' The default name uses the current count, e.g. "Overlay3" when three are loaded;
            ' Cancel returns an empty string, which exits without adding.
            dataTemp = InputBox("Please Name the new Table Overlay to add to a Template.", "Table Overlay", "Overlay" & chartTemplateLoaded)
            If dataTemp = "" Then
                Exit Sub
            End If

            If Not SelectionComplete("adding") Then Exit Sub

            ' The fields are joined with ";" and read back by position, so a name or value
            ' containing ";" would shift the fields that ShowSelectedOverlay reads.
            chartTemplate(chartTemplateLoaded, 0) = dataTemp & ";" & dgvTable.SelectedCells(1).Value & ";" & dgvTable.SelectedCells(0).Value & ";" & ComboBox3.Text & ";" & cbTarget.Text
            chartTemplate(chartTemplateLoaded, 1) = dgvRow.SelectedCells(1).Value & ";" & dgvRow.SelectedCells(0).Value & ";" & dgvRow.SelectedCells(2).Value & ";" & ComboBox1.Text
            chartTemplate(chartTemplateLoaded, 2) = dgvColumn.SelectedCells(1).Value & ";" & dgvColumn.SelectedCells(0).Value & ";" & dgvColumn.SelectedCells(2).Value & ";" & ComboBox2.Text
            ' The data record adds min and max as fields 3 and 4, which ShowSelectedOverlay reads
            ' only when more than three fields are present.
            chartTemplate(chartTemplateLoaded, 3) = dgvData.SelectedCells(1).Value & ";" & dgvData.SelectedCells(0).Value & ";" & dgvData.SelectedCells(2).Value & ";" & dataMin.Text & ";" & dataMax.Text

            ' Node keys are "C" plus the row index at the time of adding; lookups here go by node
            ' index, not by key.
            TreeView1.Nodes.Add("C" & chartTemplateLoaded, dataTemp)
            chartTemplateLoaded += 1

            NotificationManager.Show(Me, "Addition Saved Successfully", Color.Blue, 800)
            dataTemp = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the overlay at currentTreeView by shifting later rows up one place, so the used rows
    ''' stay packed from 0.
    ''' </summary>
    Private Sub bRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRemove.Click
        Try

            Dim result As DialogResult = MessageBox.Show("Are you sure you would like to permanently delete the current Table Overlay?", "Table Overlay", MessageBoxButtons.YesNo, MessageBoxIcon.Stop)
            If result = DialogResult.No Then
                Exit Sub
            End If

            ' With three overlays and row 0 removed, rows 1 and 2 move to 0 and 1; the old row 2
            ' is left in place but falls outside the count and is not saved.
            For i = currentTreeView To chartTemplateLoaded - 2
                For j = 0 To 3
                    chartTemplate(i, j) = chartTemplate(i + 1, j)
                Next
            Next
            chartTemplateLoaded -= 1
            ' Removing the selected node after the shift keeps tree indices lined up with the
            ' packed template rows.
            TreeView1.SelectedNode.Remove()


            ' With no overlays left, remove and update are disabled until another node is
            ' selected.
            If chartTemplateLoaded <= 0 Then
                bRemove.Enabled = False

                bUpdate.Enabled = False
            End If
            NotificationManager.Show(Me, "Deleted Successfully", Color.Blue, 800)
            result = Windows.Forms.DialogResult.None
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Parses the four records of the selected row into the controls, selecting and scrolling to
    ''' each matching grid row, and gathers every missed lookup into one message.
    ''' </summary>
    Private Sub ShowSelectedOverlay()
        Try

            bRemove.Enabled = True
            bUpdate.Enabled = True
            ' Remembered so bRemove later deletes the row that was last shown.
            currentTreeView = TreeView1.SelectedNode.Index
            Dim success As Boolean = False
            Dim errorCounter As Boolean = False
            Dim errorString As String = ""


            ' Field 1 is the table name and field 3 the ComboBox3 value; field 1 is matched
            ' against the name column of dgvTable.
            Dim dataTemp As String() = chartTemplate(currentTreeView, 0).Split(";") 'Getting the Table information
            ComboBox3.Text = dataTemp(3)
            success = False
            For Each row As DataGridViewRow In dgvTable.Rows 'Set the selected table
                If row.Cells(1).Value = dataTemp(1) Then
                    success = True
                    dgvTable.CurrentCell = row.Cells(0)
                    dgvTable.FirstDisplayedScrollingRowIndex = row.Index
                    Exit For
                End If
            Next
            If success = False Then errorString = "Linked Table was not found, verify correct Data Handler & Trending Template is loaded."
            'second set of cell containing target table information
            success = False 'load information into dropdown box
            'load target table
            dataTemp = chartTemplate(currentTreeView, 0).Split(";") 'Getting the Table information

            ' Records written with only four fields have no target table, so the target falls back
            ' to "{none}".
            If dataTemp.Length > 4 Then
                For i = 0 To cbTarget.Items.Count - 1
                    If cbTarget.Items(i).ToString = dataTemp(4) Then
                        success = True
                        cbTarget.SelectedIndex = i
                        Exit For
                    End If
                Next
                If success = False Then
                    errorString = errorString & vbNewLine & "Target Table was not found, verify correct Data Handler is loaded."
                    cbTarget.SelectedIndex = 0 'default back to none
                End If
            Else
                cbTarget.Text = "{none}"
            End If

            success = False
            ' Field 0 goes to the source box and field 1 is matched against column 0, the channel
            ' name written first by ShowSensors.
            dataTemp = chartTemplate(currentTreeView, 1).Split(";") 'Getting the row information
            cbRow.Text = dataTemp(0)
            ComboBox1.Text = dataTemp(3)
            For Each row As DataGridViewRow In dgvRow.Rows
                If row.Cells(0).Value = dataTemp(1) Then
                    success = True
                    dgvRow.CurrentCell = row.Cells(0)
                    dgvRow.FirstDisplayedScrollingRowIndex = row.Index
                    Exit For
                End If
            Next
            If success = False Then errorString = errorString & vbNewLine & "Row Channel was not found, verify correct Hardware is loaded."


            success = False
            dataTemp = chartTemplate(currentTreeView, 2).Split(";") 'Getting the column information
            cbColumn.Text = dataTemp(0)
            ComboBox2.Text = dataTemp(3)
            For Each row As DataGridViewRow In dgvColumn.Rows
                If row.Cells(0).Value = dataTemp(1) Then
                    success = True
                    dgvColumn.CurrentCell = row.Cells(0)
                    dgvColumn.FirstDisplayedScrollingRowIndex = row.Index
                    Exit For
                End If
            Next
            If success = False Then errorString = errorString & vbNewLine & "Column Channel was not found, verify correct Hardware is loaded."


            success = False
            dataTemp = chartTemplate(currentTreeView, 3).Split(";") 'Getting the data information
            cbData.Text = dataTemp(0)
            ' Data records without min and max fields clear both boxes instead of keeping the
            ' previous overlay's values.
            If dataTemp.Length > 3 Then
                dataMin.Text = dataTemp(3)
                dataMax.Text = dataTemp(4)
            Else
                dataMin.Text = ""
                dataMax.Text = ""
            End If
            ' An empty data grid leaves success false, so a missing data channel is reported along
            ' with the other misses.
            If dgvData.Rows.Count > 0 Then
                For Each row As DataGridViewRow In dgvData.Rows
                    If row.Cells(0).Value = dataTemp(1) Then
                        success = True
                        dgvData.CurrentCell = row.Cells(0)
                        dgvData.FirstDisplayedScrollingRowIndex = row.Index
                        Exit For
                    End If
                Next

            End If

            If success = False Then errorString = errorString & vbNewLine & "Data Channel was not found, verify correct Hardware is loaded."
            ' All misses are joined by new lines into one red notice, shown only when at least one
            ' lookup failed.
            If errorString <> "" Then
                NotificationManager.Show(Me, errorString, Color.Red, 2000)
            End If
            dataTemp = Nothing
            success = False
            errorCounter = False
            errorString = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every selection change, including the one set by the load handler, reparses the chosen
    ''' overlay.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ShowSelectedOverlay()

    End Sub

    ''' <summary>
    ''' True when a table, row, column and data channel are selected (all their cells, as the
    ''' records read them); otherwise says so before the overlay is added or updated.
    ''' </summary>
    Private Function SelectionComplete(ByVal action As String) As Boolean
        ' bAdd and bUpdate read SelectedCells up to index 1 for the table and index 2 for each
        ' channel grid, so these minimum counts keep those reads within range.
        If dgvTable.SelectedCells.Count < 2 OrElse dgvRow.SelectedCells.Count < 3 OrElse dgvColumn.SelectedCells.Count < 3 OrElse dgvData.SelectedCells.Count < 3 Then
            NotificationManager.Show(Me, "Please select a table, row, column and data channel before " & action & " an Overlay.", Color.Red, 2000)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Overwrites the selected overlay's four records in place from the current selections, keeping
    ''' the node's text as the overlay name.
    ''' </summary>
    Private Sub bUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bUpdate.Click
        Try
            If TreeView1.SelectedNode Is Nothing Then Exit Sub
            If Not SelectionComplete("updating") Then Exit Sub
            Dim selectedNode As Integer = TreeView1.SelectedNode.Index
            ' Line breaks are removed from the target text before it is stored; the table, row,
            ' column and data records keep the same field order as in bAdd.
            chartTemplate(selectedNode, 0) = TreeView1.SelectedNode.Text & ";" & dgvTable.SelectedCells(1).Value & ";" & dgvTable.SelectedCells(0).Value & ";" & ComboBox3.Text & ";" & cbTarget.Text.Replace(vbCr, "").Replace(vbLf, "")
            chartTemplate(selectedNode, 1) = dgvRow.SelectedCells(1).Value & ";" & dgvRow.SelectedCells(0).Value & ";" & dgvRow.SelectedCells(2).Value & ";" & ComboBox1.Text
            chartTemplate(selectedNode, 2) = dgvColumn.SelectedCells(1).Value & ";" & dgvColumn.SelectedCells(0).Value & ";" & dgvColumn.SelectedCells(2).Value & ";" & ComboBox2.Text

            chartTemplate(selectedNode, 3) = dgvData.SelectedCells(1).Value & ";" & dgvData.SelectedCells(0).Value & ";" & dgvData.SelectedCells(2).Value & ";" & dataMin.Text & ";" & dataMax.Text

            NotificationManager.Show(Me, "Update Saved Successfully", Color.Blue, 800)
            selectedNode = Nothing
        Catch ex As Exception
        End Try
    End Sub

End Class
