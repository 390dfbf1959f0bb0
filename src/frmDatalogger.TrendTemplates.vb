' Links the datalogger window to the tables form and handles its chart and template commands. A
' cell selection in the averaged grid is copied onto frmTables.DataGridView1, fills the detail
' grid and asks frmTables to trace. This only happens when selectTableGrid is set and tablearray
' names the table frmTables is showing. Templates are loaded through openTDTFile, which stores the
' path in defFileLocation. Saves write one channelDefinition line per channel and record the path
' on the navigation tree's trending node.
Imports System.IO
Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Private Sub AvgDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AvgDataGridView.SelectionChanged
        Dim maxX As Integer
        Dim maxY As Integer
        Try
            If AvgDataGridView.SelectedCells.Count = 0 Then Exit Sub
            If selectTableGrid = False Then Exit Sub
            Dim NowChannelId As Integer
            If tablearray Is Nothing Then Exit Sub
            NowChannelId = tablearray(2)
            Dim overlayTableName As String

            overlayTableName = tablearray(1)
            ' Element 1 of tablearray holds the overlay table's name; selections only propagate
            ' while that table is the one open in frmTables.
            If overlayTableName = frmTables.CurrentTable Then
                Dim selectcount As Integer
                selectcount = AvgDataGridView.SelectedCells.Count
                If selectcount = 0 Then
                    Exit Sub
                End If
                ' In this branch maxX and maxY keep their default of 0, so the later Table_Trace
                ' call receives row 0 and column 0.
                If AvgDataGridView.AreAllCellsSelected(True) Then
                    If frmTables.selectLogCells = False Then frmTables.DataGridView1.SelectAll()
                Else
                    If frmTables.selectLogCells = False Then frmTables.DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect

                    ' The first selected cell replaces both starting bounds. For example, cells at
                    ' column 2 row 5 and column 4 row 3 give X from 2 to 4 and Y from 3 to 5.
                    maxX = -1
                    Dim minX As Integer = 999
                    maxY = -1
                    Dim minY As Integer = 999


                    For z = 0 To selectcount - 1

                        If AvgDataGridView.SelectedCells(z).ColumnIndex > maxX Then maxX = AvgDataGridView.SelectedCells(z).ColumnIndex
                        If AvgDataGridView.SelectedCells(z).ColumnIndex < minX Then minX = AvgDataGridView.SelectedCells(z).ColumnIndex
                        If AvgDataGridView.SelectedCells(z).RowIndex > maxY Then maxY = AvgDataGridView.SelectedCells(z).RowIndex
                        If AvgDataGridView.SelectedCells(z).RowIndex < minY Then minY = AvgDataGridView.SelectedCells(z).RowIndex

                    Next
                    'Added 29 September 2010.  Want to map all the cells on the trace tab that are selected on the average tab.
                    If frmTables.selectLogCells = False Then
                        ' Only cells inside the bounding box that are actually selected are
                        ' copied, so an L-shaped selection keeps its shape. Both grids must share
                        ' the same row and column indices.
                        frmTables.DataGridView1.ClearSelection()
                        For yy = minY To maxY
                            For xx = minX To maxX
                                If AvgDataGridView.Item(xx, yy).Selected Then
                                    frmTables.DataGridView1.Item(xx, yy).Selected = True
                                End If
                            Next
                        Next
                    End If

                    ' A single cell asks for that cell's detail rows; any larger selection passes
                    ' -1, -1 instead.
                    If (minY = maxY And minX = maxX) Then
                        DataGridView2.DataSource = FillOverlayDetailTable(minX, minY)
                    Else
                        DataGridView2.DataSource = FillOverlayDetailTable(-1, -1)
                    End If
                End If

                ' This call is reached from both branches and receives the bottom-right corner of
                ' the selection.
                frmTables.Table_Trace(maxY, maxX, "Selection Only")
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Opens the shared options dialog modally, with the left panel hidden and a new pDatalogger
    ''' object in the property grid.
    ''' </summary>
    Private Sub SettingsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripButton.Click

        frmAppOptions.SplitContainer1.Panel1Collapsed = True
        frmAppOptions.PropertyGrid1.SelectedObject = New pDatalogger
        frmAppOptions.Text = "Datalogger Settings"
        frmAppOptions.ShowDialog()

    End Sub

    ''' <summary>
    ''' FastLine draws straight segments between samples and Spline draws smoothed curves; any other
    ''' text leaves every series unchanged.
    ''' </summary>
    Private Sub ToolStripComboBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.TextChanged
        Select Case ToolStripComboBox2.Text
            Case "Exact Data"
                For Each s As System.Windows.Forms.DataVisualization.Charting.Series In Chart1.Series
                    s.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                Next
            Case "Smoothed Data"
                For Each s As System.Windows.Forms.DataVisualization.Charting.Series In Chart1.Series
                    s.ChartType = DataVisualization.Charting.SeriesChartType.Spline
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Returns "OK" on success, or "?" when the file is missing or anything throws. OpenDefinition
    ''' is not given the path, so the new location is stored in defFileLocation before it runs.
    ''' </summary>
    Function openTDTFile(ByVal iFileName As String) As String
        Try
            If System.IO.File.Exists(iFileName) = False Then
                Return "?"

            Else
                defFileLocation = iFileName
                OpenDefinition("Definition File", "")
                frmDatalogger_ViewStyle("Definition Open")
                Return "OK"
            End If
        Catch ex As Exception
            Return "?"
        End Try

    End Function

    Private Sub DataToolStripDropDownButton_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles DataToolStripDropDownButton.DropDownItemClicked

        DataToolStripDropDownButton.HideDropDown()

        ' Branches are chosen by the clicked item's display text, so renaming a menu item changes
        ' which case runs. Any unmatched item falls to the channel settings case.
        Select Case e.ClickedItem.Text
            Case "This is for Trending Templates"
            Case "Load Template"
                Try
                    OpenTrendDefinitionDialog.InitialDirectory = frmMain.userFolder
                    If OpenTrendDefinitionDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        If openTDTFile(OpenTrendDefinitionDialog.FileName) = "?" Then MsgBox("Error loading definition file: " & OpenTrendDefinitionDialog.FileName)
                    End If
                Catch ex As Exception
                End Try
            Case "Edit Template"
                frmDataConfig.ShowDialog()
            Case "Save Template"
                Try
                    ' Builds the template text as one line per channel, for indices 0 to
                    ' channelCount - 1. With zero channels an empty file is written.
                    Dim chanDef As String = ""
                    For iChan As Integer = 0 To channelCount - 1
                        chanDef = chanDef & channelDefinition(iChan) & vbNewLine
                    Next
                    Try
                        ' Dialog defaults come from the previous location inside their own Try, so
                        ' a missing or malformed path does not block the save. For
                        ' "C:\data\run.tdt", LastIndexOf gives 7 and Mid(…, 1, 7) yields
                        ' "C:\data".
                        SaveTemplateDialog.Filter = "Trending Definition Template (.tdt)|*.tdt|All Files|*.*"
                        SaveTemplateDialog.FileName = Path.GetFileName(defFileLocation)
                        SaveTemplateDialog.InitialDirectory = Mid(defFileLocation, 1, defFileLocation.LastIndexOf("\"))
                    Catch ex As Exception
                    End Try
                    If SaveTemplateDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        defFileLocation = SaveTemplateDialog.FileName
                        File.WriteAllText(defFileLocation, chanDef)
                        SaveDefToolStripMenuItem.Tag = ""
                        frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Tag = defFileLocation
                        ' Mid is 1-based, so starting at LastIndexOf + 2 skips the backslash. For
                        ' "C:\data\run.tdt" that is position 9, giving "run.tdt".
                        frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Text = Mid(defFileLocation, defFileLocation.LastIndexOf("\") + 2)
                        SaveDefToolStripMenuItem.Enabled = False
                        NotificationManager.Show(Me, "Trending Template Saved Successfully", System.Drawing.Color.Blue, 800)
                    End If
                Catch ex As Exception
                    MsgBox("Error saving to definition file: " & ex.ToString)
                End Try
            Case "Load Math Channels"
                Try
                    OpenMathDialog.InitialDirectory = frmMain.userFolder
                    If OpenMathDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        mathFileLocation = OpenMathDialog.FileName
                        LoadMathFile("")
                        ' The definition is reopened only if a file exists at defFileLocation;
                        ' otherwise only the math file is loaded.
                        If System.IO.File.Exists(defFileLocation) Then OpenDefinition("Definition File", "") ' To reload the file
                    End If
                Catch ex As Exception
                End Try
            Case Else
                frmAppOptions.SplitContainer1.Panel1Collapsed = True
                frmAppOptions.PropertyGrid1.SelectedObject = New pChannel
                frmAppOptions.Text = "Channel Settings"
                frmAppOptions.ShowDialog()
        End Select
    End Sub

End Class
