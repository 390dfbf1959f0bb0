Imports System.IO
Imports MSScriptControl
Imports System.Runtime.InteropServices
Imports WeifenLuo.WinFormsUI.Docking


Partial Public Class frmDatalogger
    Inherits DockContent

    ''++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '' Filter menu: the saved filters of the filter file

    Sub LoadFilterMenu()
        Dim iCount As Integer ' Counts different channels as programator reads definitions
        Dim iLines() As String ' Array that stores definition lines from file
        Dim i As Integer
        Dim filterItem As ToolStripMenuItem

        'Check if the filter file exists and, if it doesn't, create it
        If IO.File.Exists(My.Forms.frmDataloggerSearch.filterFile) Then
            'continue -- frmDataloggerSearch will create file if it doesn't exist and a previous version exists
        Else
            'If file doesn't exist then create an empty file
            Try
                File.Create(My.Forms.frmDataloggerSearch.filterFile).Close()
                ' A newly created file is empty, so there is nothing to load and the existing menu
                ' items are left as they are.
                Exit Sub
            Catch ex As Exception

            End Try

        End If

        'Then, start reading file
        Try
            'Clear out existing menu items
            'Remove them with for loop
            'SearchToolStripMenuItem
            iCount = SearchToolStripMenuItem.DropDownItems.Count
            ' The count is taken before the loop and index 0 is removed each time, because
            ' removing an item shifts the rest down; removing at an index that counts up would
            ' skip every other item.
            For i = 0 To iCount - 1
                SearchToolStripMenuItem.DropDownItems.RemoveAt(0)
            Next i
            'Read in the filter file
            iLines = System.IO.File.ReadAllLines(My.Forms.frmDataloggerSearch.filterFile)
            'Initialize count
            iCount = 0
            'Iterate through each line in the file

            For Each current_line As String In iLines
                'split the line into its parts
                Dim part() As String = Split(current_line, ";")
                'CREATE A MENU ITEM IN MENU SEARCH BAR

                filterItem = New ToolStripMenuItem()
                ' Split always returns at least one element, even for an empty line, so part(0)
                ' exists for every line.
                filterItem.Text = part(0)
                ' The tag is the line's position in the file, counted even for lines that add no
                ' item, so tags keep matching file lines when blank entries are skipped.
                filterItem.Tag = iCount
                iCount = iCount + 1
                If part(0) <> "" Then
                    SearchToolStripMenuItem.DropDownItems.Add(filterItem)
                End If

            Next

        Catch ex As Exception
            ' Any read failure shows this message, including a file that could not be created
            ' above.
            MsgBox("Error loading Hardware Preferences: " & Err.Description)
        End Try

    End Sub

    Private Function FillOverlayDetailTable(Optional ByVal col As Integer = -1, Optional ByVal row As Integer = -1) As DataTable
        Dim temptable As DataTable
        Dim tempstring As String
        Dim temprow As DataRow
        Dim i As Integer
        Try
            temptable = New DataTable
            temptable.Columns.Add(0)
            'CREATE EACH ROW INDIVIDUALLY
            i = 0

            ' Twelve rows in one column: even rows are labels and the odd row after each holds its
            ' value.
            Do While i < 12
                temprow = temptable.NewRow()
                tempstring = "---"
                Try
                    Select Case i
                        Case 0
                            tempstring = "Avg"
                        Case 1
                            If Not IsDBNull(avgArray(col, row)) Then
                                tempstring = avgArray(col, row)
                            End If
                        Case 2
                            tempstring = "Count"
                        Case 3
                            If Not IsDBNull(countArray(col, row)) Then
                                tempstring = countArray(col, row)
                            End If
                        Case 4
                            tempstring = "Max"
                        Case 5
                            If Not IsDBNull(maxArray(col, row)) Then
                                tempstring = maxArray(col, row)
                            End If
                        Case 6
                            tempstring = "Min"
                        Case 7
                            If Not IsDBNull(minArray(col, row)) Then
                                tempstring = minArray(col, row)
                            End If
                        Case 8
                            tempstring = "Std Dev"
                        Case 9
                            If Not IsDBNull(stdevArray(col, row)) Then
                                tempstring = stdevArray(col, row)
                            End If
                        Case 10 'Target
                            tempstring = "Target"
                        Case 11
                            ' Targets are checked for Nothing and an empty string, while the other
                            ' values are checked for DBNull.
                            If Not IsNothing(targetArray(col, row)) Then
                                If targetArray(col, row) <> "" Then
                                    tempstring = targetArray(col, row)
                                End If
                            End If
                    End Select
                Catch ex As Exception
                    ' A failure reading one value shows "---" for that row only; the other rows
                    ' still fill.
                    tempstring = "---"
                End Try

                temprow(0) = tempstring
                temptable.Rows.Add(temprow)
                i = i + 1
            Loop
            overlayDetailTable = temptable
            Return overlayDetailTable
        Catch exc As Exception
            ' On error callers still get a table, just an empty one, and overlayDetailTable holds the same
            ' table.
            overlayDetailTable = New DataTable
            MsgBox("Error creating database: " & exc.ToString)
            Return overlayDetailTable
        End Try
    End Function

    Private Sub frmDatalogger_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Check for Save before closing Datalogger
        If CStr(SaveDefToolStripMenuItem.Tag) = "edited" Then
            'Prompt to save Datalogger Definition
            If MessageBox.Show("Trending definition has been modified, " &
                "would you like to save the file?", "Save Edits", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                ) = Windows.Forms.DialogResult.Yes Then
                ' Each Yes runs that save handler before the next prompt, in the order:
                ' definition, data file, overlay.
                SaveDefToolStripMenuItem.PerformClick()
            End If
        End If
        If CStr(SaveToolStripButton.Tag) = "edited" Then
            'Prompt to save Datalogger File
            If MessageBox.Show("Data File has been modified, " &
                               "would you like to save the file?", "Save Edits", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                ) = Windows.Forms.DialogResult.Yes Then
                PerformToolClick(SaveToolStripButton)
            End If
        End If
        If CStr(SaveOverlayToolStripMenuItem.Tag) = "edited" Then
            If MessageBox.Show("Table Overlay File has been modified, " &
                               "would you like to save the file?", "Save Edits", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                ) = Windows.Forms.DialogResult.Yes Then
                SaveOverlayToolStripMenuItem.PerformClick()
            End If

        End If
        ' Closing always goes ahead, whatever the answers are and whether a save succeeded.
        e.Cancel = False

        'Pause datalogger live data thread
        addGridDataPaused = True

        'Save MDI settings for to restore at open
        My.Settings.DataloggerSplitContainer1 = SplitContainer1.SplitterDistance
        My.Settings.DataloggerSplitContainer3 = SplitContainer3.SplitterDistance

        'Save Settings
        My.Settings.Save()
    End Sub

    Private Sub DataGridViewLiveData_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewLiveData.MouseClick
        Dim mouse_row As Integer
        Try
            ' A click outside any row gives RowIndex -1, so setting CurrentCell throws and is
            ' swallowed, and no context menu opens.
            mouse_row = DataGridViewLiveData.HitTest(e.Location.X, e.Location.Y).RowIndex
            ' The clicked row is made current before the menu opens, so CurrentCellChanged sets
            ' currentRow to the clicked row first.
            DataGridViewLiveData.CurrentCell = DataGridViewLiveData(1, mouse_row)

            If e.Button = Windows.Forms.MouseButtons.Right Then
                Me.LiveData_ContextMenuStrip.Show(DataGridViewLiveData, e.Location)
            End If
        Catch ex As Exception
            'Do nothing
        End Try

    End Sub

    Private Sub DataGridViewLiveData_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewLiveData.CellContentDoubleClick
        'Alert View Channel Properties
        Me.ViewChannelPropertiesToolStripMenuItem.PerformClick()

    End Sub

    Private Sub DataGridViewLiveData_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewLiveData.CurrentCellChanged
        'Update ViewChannelPropertiesToolStripMenuItem.Text to name of channel selected
        Try
            ' The last grid row is excluded, so it never becomes currentRow and cannot open
            ' properties.
            If DataGridViewLiveData.CurrentCell.RowIndex <= DataGridViewLiveData.RowCount - 2 Then
                currentRow = DataGridViewLiveData.CurrentCell.RowIndex
                Me.ViewChannelPropertiesToolStripMenuItem.Text = channelName(DataGridViewLiveData.CurrentCell.RowIndex) & " Properties..."
                Me.ViewChannelPropertiesToolStripMenuItem.Enabled = True
            Else
                Me.ViewChannelPropertiesToolStripMenuItem.Text = "Channel Properties..."
                Me.ViewChannelPropertiesToolStripMenuItem.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

#Region "Math Channels"
    Public Sub LoadMathFile(Optional ByVal iloc As String = "")
        Dim mcExt As String

        Try
            'clean up the mathDataArray
            Array.Clear(mathDataArray, 0, 256)
            mathChannelsLoaded = 0
            My.Forms.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeMath").Text = "Math Channel File: " & Path.GetFileName(mathFileLocation)
            My.Forms.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeMath").Tag = mathFileLocation

            ' The last three characters of the path, compared case-sensitively, for example
            ' "a.jmc" gives "jmc". "A.JMC" matches nothing, and an unknown extension keeps the
            ' previous language.
            mcExt = Mid(mathFileLocation, Len(mathFileLocation) - 2, 3)
            If mcExt = "mcd" OrElse mcExt = "vmc" OrElse mcExt = "vbs" Then
                MathChannelScriptControl.Language = "VBScript"
            ElseIf mcExt = "jmc" Then
                MathChannelScriptControl.Language = "JavaScript"
            Else

            End If

            ' Reset discards earlier code and objects, so reloading does not add "File" a second
            ' time or keep old functions.
            MathChannelScriptControl.Reset()
            MathChannelScriptControl.AddObject("File", cls, True)
            MathChannelScriptControl.AddCode(File.ReadAllText(mathFileLocation))
        Catch ex As Exception
            With MathChannelScriptControl.Error
                'here you know that your custom script has an error
                MsgBox("Scripting Error!" & vbNewLine & _
                       "Number: " & .Number & vbNewLine & _
                       "Source: " & .Source & vbNewLine & _
                       "Desc: " & .Description & vbNewLine & _
                       "Line: " & .Line & "  " & _
                       "Column: " & .Column & vbNewLine & _
                       "Text: " & .Text)
            End With
        End Try

    End Sub
#End Region

    Public Sub UpdateDefinition(Optional ByVal iType As String = "")
        Dim diff As Integer
        Dim temp As String()
        Dim dataPoint As Double
        Dim addY As Boolean
        Dim ijTime As DateTime
        Dim i As Integer
        Dim oTime As DateTime
        Try
            Try
                Select Case frmDataloggerViewType
                    Case "Connect Enabled"
                        SaveDefToolStripMenuItem.Tag = "edited"
                        SaveDefToolStripMenuItem.Enabled = True

                    Case "Log File"
                        'Update chart
                        SaveToolStripButton.Tag = "edited"
                        SaveToolStripButton.Enabled = True

                        ' Chart updates only happen for a log file. With a live connection only the
                        ' definition is flagged as edited.
                        Select Case iType
                            Case "Color"
                                'CHANGE GRAPH LINE COLOR
                                Chart1.Series("S" & currentRow).Color = GetColorFromHex(channelGraphColor(currentRow))
                            Case "Plot"
                                'ENABLE OR DISABLE SERIES
                                If channelGraph(currentRow) = "True" Then
                                    'Turn series on
                                    Chart1.Series("S" & currentRow).Enabled = True
                                    Chart1.Series("O" & currentRow).Enabled = True
                                Else
                                    'Turn series off
                                    Chart1.Series("S" & currentRow).Enabled = False
                                    Chart1.Series("O" & currentRow).Enabled = False
                                End If
                            Case "Min/Max"
                                'REFRESH SERIES
                                diff = logfile(1)

                                For i = 4 + diff To UBound(logfile)
                                    recordedData = Split(logfile(i), vbTab)
                                    oTime = CDate(recordedData(0))
                                    ' Column 0 is the time, so channel n is in column n + 1, and only
                                    ' the part before "$" is plotted.
                                    temp = Split(recordedData(currentRow + 1), "$")

                                    If IsNumeric(temp(0)) Then
                                        ' Scaled to a percent of the channel range and clamped to
                                        ' 0..100. For example, min 0, max 8000 and value 2000 give 25.
                                        ' A value that is not numeric plots as 0.
                                        dataPoint = ((temp(0) - channelMin(currentRow)) / (channelMax(currentRow) - channelMin(currentRow))) * 100
                                    Else
                                        dataPoint = 0
                                    End If
                                    If dataPoint > 100 Then
                                        dataPoint = 100
                                    End If
                                    If dataPoint < 0 Then
                                        dataPoint = 0
                                    End If

                                    addY = True
                                    ' Each pass takes the oldest point from the front and appends the
                                    ' new one at the back, so after the loop the points are back in
                                    ' file order. Empty points are removed but not replaced, so the
                                    ' series gets one point shorter for each of them.
                                    If Chart1.Series("S" & currentRow).Points(0).IsEmpty Then
                                        addY = False
                                    End If

                                    Chart1.Series("S" & currentRow).Points.RemoveAt(0)
                                    If addY = True Then
                                        Chart1.Series("S" & currentRow).Points.AddXY(oTime.ToOADate, dataPoint)
                                    End If
                                Next

                            Case "Slide Overlay"
                                Dim oPoint, overlayPoint As Integer
                                ' SLIDE CHARTS FORWARD
                                For oPoint = 0 To DataGridViewLiveData.RowCount - 2
                                    overlayPoint = CType(Chart1.Series("O" & oPoint).Points(0).YValues(0), Integer)
                                    Chart1.Series("O" & oPoint).Points.RemoveAt(0)
                                    ijTime = CType(oTable.Rows(oPoint)(0), DateTime)
                                    Chart1.Series("O" & oPoint).Points.AddXY(ijTime.ToOADate, overlayPoint)
                                    Chart1.Series("O" & oPoint).Points(Chart1.Series("O" & oPoint).Points.Count - 1).ToolTip = channelName(oPoint) & " {overlay}"
                                Next
                        End Select
                End Select
            Catch ex As Exception
            End Try

            ' This rebuilds the stored definition line from the field arrays: ten fields, each
            ' followed by ";". It runs even if a chart update above threw.
            channelDefinition(currentRow) = hardwareName(currentRow) & ";" & channelName(currentRow) & ";" & channelNumb(currentRow) & ";" & channelMin(currentRow) & ";" & channelMax(currentRow) & ";" & _
                channelGraph(currentRow).ToString & ";" & channelGraphColor(currentRow).ToString & ";" & channelGaugeWarnLow(currentRow) & ";" & channelGaugeWarnHigh(currentRow) & ";" & channelGaugeColor(currentRow).ToString & ";"
        Catch ex As Exception

            'CANNOT CRITICAL ERROR
        End Try
    End Sub

    Public Function openODTFile(ByVal iFileName As String) As String
        Try
            'Load template data
            SaveOverlayToolStripMenuItem.Enabled = False
            tableOverlayLocation = iFileName
            LoadOverlayTemplate(tableOverlayLocation)
            ' LoadOverlayTemplate catches its own errors, so a failed load still returns "OK"
            ' here.
            Return "OK"
        Catch ex As Exception
            Return "?"
        End Try

    End Function

    Private Sub ChartToolStripDropDownButton_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ChartToolStripDropDownButton.DropDownItemClicked
        Dim selectedItem As String
        ' The drop-down is closed before any modal dialog opens, so it does not stay open behind
        ' it.
        ChartToolStripDropDownButton.HideDropDown()
        selectedItem = e.ClickedItem.Text

        ' Dispatch is by item text, so renaming a menu item stops its case from matching.
        Select Case selectedItem

            Case "This is for Overlay Templates"
                'DO NOTHING

            Case "Edit Template"
                'Open up frmOverlayConfig
                'Loaded Template Should be used to open up form
                My.Forms.frmOverlayConfig.ShowDialog()

            Case "Load Template"
                'Load template dialog

                Try
                    OpenChartTemplateDialog.InitialDirectory = My.Forms.frmMain.userFolder
                    If OpenChartTemplateDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        openODTFile(OpenChartTemplateDialog.FileName)
                    End If
                Catch ex As Exception
                    'OK, some users may not be using Windows XP
                End Try

            Case "Save Template"
                'save current template

                Dim q, i As Integer
                Dim filedata As String
                Dim tempstring As String

                Try
                    'Create file data
                    filedata = ""
                    'for each channel create a line and attach the file data
                    If chartTemplateLoaded = 0 Then Exit Sub
                    ' q steps by 4, so q / 4 runs from 0 to count - 1 exactly. For example, three
                    ' entries give q = 0, 4, 8. Each entry writes four lines.
                    For q = 0 To ((chartTemplateLoaded - 1) * 4) Step 4
                        For i = 0 To 3
                            'Insert data in chartTemplate into overlayString
                            filedata = filedata & chartTemplate((q / 4), i) & vbNewLine

                        Next
                    Next
                    ' Failures while preparing the dialog defaults are ignored, and the dialog
                    ' still opens.
                    Try
                        SaveTemplateDialog.Filter = "Overlay Definition Template (.odt)|*.odt|All Files|*.*"
                        tempstring = CType(My.Forms.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeOverlay").Tag, String)
                        SaveTemplateDialog.FileName = Path.GetFileName(tempstring)
                        tempstring = Nothing
                        If tableOverlayLocation = "" Then
                            'This should be used when no overlay template has been opened, a data file has been opened
                            SaveTemplateDialog.InitialDirectory = My.Forms.frmMain.userFolder
                        Else
                            'This should be used in all other cases
                            SaveTemplateDialog.InitialDirectory = Mid(tableOverlayLocation, 1, tableOverlayLocation.LastIndexOf("\"))
                        End If
                    Catch ex As Exception

                    End Try


                    'tell user to save the file
                    If SaveTemplateDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        tableOverlayLocation = SaveTemplateDialog.FileName
                        'save file data as text
                        File.WriteAllText(tableOverlayLocation, filedata)
                        SaveOverlayToolStripMenuItem.Tag = ""
                        'Rename File Name
                        My.Forms.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeOverlay").Text = "Overlay Template: " & Path.GetFileName(tableOverlayLocation)
                        My.Forms.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeOverlay").Tag = tableOverlayLocation
                        SaveOverlayToolStripMenuItem.Enabled = False
                        NotificationManager.Show(Me, "Overlay Template Saved Successfully", Color.Blue, 800)

                    End If

                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error saving to Overlay Template file: " & ex.ToString, _
                                                         "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try

        End Select

    End Sub

    Public Sub LoadOverlayTemplate(ByVal iFile As String, Optional ByVal iData As String = "")
        Dim overlayString As String = ""
        Dim overlayTemplate As String()
        Dim temp As String()
        Dim i As Integer
        Dim j As Integer
        Dim createChartTableTask As TaskDelegate

        Try
            chartTemplateLoaded = 0
            ' The tree and the count are reset together, so each node index matches a loaded
            ' entry.
            TreeView1.Nodes.Clear()

            'Update Treeview
            overlayString = ""
            'And insert NodeOverlay as filename
            overlayString = Path.GetFileName(iFile)
            My.Forms.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeOverlay").Text = "Overlay Template: " & overlayString
            My.Forms.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeOverlay").Tag = iFile

            ' Without iData the file's lines are used. Otherwise the same lines come as one string
            ' joined by "$".
            If iData = "" Then
                'read each line of file
                overlayTemplate = File.ReadAllLines(iFile)
            Else
                'OK now read the data
                overlayTemplate = iData.Split(New Char() {"$"c})
            End If

            temp = Nothing

            ' Node 0 is always "D0" (disabled), and the template entries follow as "C0", "C1" and
            ' so on.
            TreeView1.Nodes.Add("D0", "{Disabled}", 0, 0)

            'Expand ChartTemplate(0 to 128,0 to 3)
            For i = 0 To UBound(overlayTemplate) - 1
                For j = 0 To 3
                    ' Each entry is four consecutive lines. i grows by 3 here plus 1 from Next, so
                    ' i / 4 is an exact entry index. An incomplete last entry throws, which leaves
                    ' the entries loaded so far but skips setting OverlayLoaded.
                    chartTemplate(i / 4, j) = overlayTemplate(j + i)
                Next

                'Overlay Data Array
                temp = Split(overlayTemplate(i), ";")
                ' The node label is the first ";" field of the entry's first line.
                TreeView1.Nodes.Add("C" & chartTemplateLoaded, temp(0), 0, 0)
                chartTemplateLoaded = chartTemplateLoaded + 1

                i = i + 3
            Next

            OverlayLoaded = True
            If (DataLoaded) Then
                If (My.Forms.frmDebug.Visible) Then
                    My.Forms.frmDebug.debug("LoadOverlayTemplate " & CStr(currentChart) & "-" & CStr(chartTemplateLoaded), _
                                            "Data", "Append")
                End If
                'update screen

                If currentChart >= chartTemplateLoaded Then
                    TreeView1.SelectedNode = TreeView1.Nodes(0)
                Else
                    TreeView1.SelectedNode = TreeView1.Nodes(currentChart + 1)

                End If
                TreeView1.Refresh()

                If Not TreeView1.Visible Then
                    'Select the correct row for live data to be displayed in DataGrid1
                    DataGridViewLiveData.SelectionMode = DataGridViewSelectionMode.CellSelect
                    If currentChart > chartTemplateLoaded Then
                        currentChart = -1
                    End If

                    'have the work taken care of by the thread

                    'This needs to be here because the treeview focus needs to be in the datagridview
                    'If user clicks on tree the overlays may get messed up
                    createChartTableTask = New TaskDelegate(AddressOf CreateChartTable)
                    ' CreateChartTable runs on a thread-pool thread. EndInvoke is never called, so
                    ' its exceptions are not seen here.
                    createChartTableTask.BeginInvoke(Nothing, Nothing)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Sub Start_Overlay()
        Dim createChartTableTask As TaskDelegate

        'The data grid, chart data and chart template should be reset whenever a new overlay is selected
        ' - save the aveThread reset for later, as it should impact the appearance of the data grids
        Array.Clear(targetArray, 0, targetArray.Length)
        Me.DataGridView2.DataSource = FillOverlayDetailTable(0, 0)

        createChartTableTask = New TaskDelegate(AddressOf CreateChartTable)
        createChartTableTask.BeginInvoke(Nothing, Nothing)


    End Sub

    'OVERLAY FUNCTIONS

    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        'Very Experimental Code.  Sorry to anyone who tries to figure out what this does.
        'Double or triple check.  This is a goofy way to handle it.
        createChartData("Selection Range Changed")
        updateChartData()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        'Ignore selections that are not efficient or valid.

        'This is a goofy way to do it, without creating a trigger for many variables it is impossible to know
        'what to turn on of off.

        'If index 0 is selected in an constructing overlay function likely will lead to trouble.  Keep track of that.

        'favorite part - this is actually turning off the clean chart all task by turning off the variable.

        If e.Node.Text = "" Or e.Node.Text = Nothing Then
            Exit Sub
        ElseIf e.Node.Name = "D0" Then
            DataLoaded = False
            DataLabel.Text = "None"
            AvgDataGridView.DataSource = Nothing
            DataGridView2.DataSource = Nothing
            currentChart = -1
            Exit Sub
        ElseIf My.Forms.frmMain.ROM_Open = False Then
            NotificationManager.Show(Me, "Please Open a Data File to Overlay against...", Color.Red, 800)
            Exit Sub
        End If

        ' The node name without its first character, for example "C12" gives 12. "D0" has already
        ' been handled above.
        currentChart = CInt(Mid(e.Node.Name, 2, e.Node.Name.Length - 1))
        DataLoaded = True

        DataGridViewLiveData.SelectionMode = Windows.Forms.DataGridViewSelectionMode.CellSelect

        Me.DataGridView2.DataSource = FillOverlayDetailTable(0, 0)

        ' Chart data is built before the chart is updated from it.
        createChartData("")
        updateChartData()

        AvgDataGridView.AutoResizeColumns()


    End Sub

End Class
