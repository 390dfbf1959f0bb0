Imports System.IO
Imports WeifenLuo.WinFormsUI.Docking
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmDatalogger
    Inherits DockContent

    Private Sub MenuItem_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles DGVContextMenuStrip.ItemClicked, ComparisionContextMenuStrip.ItemClicked
        ' "Select Filter" leaves both menus open; every other item closes them before its action
        ' runs.
        If Not (e.ClickedItem.Text = "Select Filter") Then
            DGVContextMenuStrip.Hide()
            ComparisionContextMenuStrip.Hide()
        End If

        ' Items are matched on their displayed text, so renaming an item, or adding or dropping
        ' its "&", changes what it does. "&Reset Zoom" and "Reset Zoom" differ only by the
        ' ampersand and act on different charts, as do the two Copy items.
        Select Case e.ClickedItem.Text
            Case "Filter Manager..."
                frmDataloggerSearch.ShowDialog()
            Case "Remove Filter..."
                '======remove X values less than most recent xvalue

                For i = 0 To dTable.Rows.Count - 1

                    ' Check if graph should display this point
                    If Chart1.Series("S0").Points(i).IsEmpty Then
                        ' If point i of S0 is empty, the row counts as hidden, and point i is
                        ' shown again in every series "S0" to "S{RowCount-2}". Row i of dTable is
                        ' point i of each series.
                        For j = 0 To DataGridViewLiveData.RowCount - 2
                            Chart1.Series("S" & j).Points(i).IsEmpty = False
                        Next j
                    End If
                Next i
                Chart1.ChartAreas(0).AxisX.Title = "Time (mm:ss)"

                ' These items stay disabled after this point; only the filter is off.
                RemoveFilterToolStripMenuItem.Enabled = False
                GoToNextToolStripMenuItem.Enabled = False
                GoToPreviousToolStripMenuItem.Enabled = False

                ' The points are shown again first, then the chart data, XY graph and stats are
                ' rebuilt from them.
                createChartData("")

                CreateXYGraph()
                CreateStats()

            Case "Go to Next..."
                '================Search forward based on most recent stats
                DGVContextMenuStrip.Hide()

                ' Any exception ends the search without a message. This covers a filterSelection
                ' past the end of the file, a missing field, or a value CDbl cannot read.
                Try
                    If Not File.Exists(frmDataloggerSearch.filterFile) Then
                        MessageBox.Show("Search.dsm cannot be found!", "Search Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    'find equation in Search.dsm (use global var to find what line to search
                    Dim filterFields(), filterLines(), channelIndexText, channelList() As String
                    Dim i, ii As Integer

                    filterLines = File.ReadAllLines(frmDataloggerSearch.filterFile)
                    ' The filter line is read fresh from the file on every search, at index
                    ' filterSelection. Its ";" fields come in groups of four starting at index 1:
                    ' combiner, channel name, operator, value. Condition 0 uses fields 1-4 and
                    ' condition 1 uses fields 5-8.
                    filterFields = Split(filterLines(filterSelection), ";")  ' make sure this is breaking up benchmark and filter equations correctly.

                    channelIndexText = ""
                    ' Each condition's channel name is looked up in grid column 1. The grid's last
                    ' row is never searched.
                    For i = 1 To UBound(filterFields) - 1 Step 4
                        For ii = 0 To DataGridViewLiveData.RowCount - 2    ' find channel name in gridview
                            If DataGridViewLiveData(1, ii).Value = filterFields(i + 1) Then
                                ' The position in channelIndexText matters: channelList(ii) is read
                                ' together with fields ii*4+1 to ii*4+4 of filterFields.
                                channelIndexText = channelIndexText & ii & ";"
                                Exit For
                            End If
                        Next ii
                        ' A channel that this log lacks keeps its condition's place with an empty
                        ' entry, and that condition never holds.
                        If ii > DataGridViewLiveData.RowCount - 2 Then channelIndexText = channelIndexText & ";"
                    Next i

                    ' channelIndexText always ends in ";", so Split leaves an empty last element. For
                    ' example, "3;7;" gives {"3","7",""}, and the loop below stops at UBound - 1.
                    ' If the line has no condition, none runs and checkAll stays True.
                    channelList = Split(channelIndexText, ";")     ' array now contains the values we want to look at each line for

                    Dim cursorTableLocation As Integer
                    Dim checkAll As Boolean

                    cursorTableLocation = Chart1.ChartAreas(0).CursorX.Position / Chart1.ChartAreas(0).AxisX.Maximum * dTable.Rows.Count
                    ' This result replaces the one above. The row it returns is searched too, so
                    ' the search includes the cursor row.
                    cursorTableLocation = findTableLocation(Chart1.ChartAreas(0).CursorX.Position)

                    checkAll = True

                    For i = cursorTableLocation To dTable.Rows.Count - 1
                        Dim r() As Object                          ' breaking a line apart to evaluate
                        Dim sampleFields() As Object
                        Dim timeValue As Date
                        Dim checkOK As Boolean

                        ' checkAll carries over from the previous row and the previous condition.
                        r = dTable.Rows(i).ItemArray   ' use the row at the cursor as template

                        For ii = 0 To UBound(channelList) - 1
                            ' Column 0 holds the row time, so channel ii is read from column
                            ' channelList(ii)+1. Only the text before the first "$" is compared.
                            sampleFields = Split(If(channelList(ii) = "", "", r(channelList(ii) + 1)), "$")  ' search portion of r
                            checkOK = True      'reset
                            '======if search equation matches break out of for and exit....

                            Select Case If(channelList(ii) = "", "", filterFields(ii * 4 + 3))   ' conditional inside each added condition
                                ' checkOK is cleared when "row value OP saved value" does not hold.
                                ' With ">" and 50, a row value of 50 clears it and 60 leaves it True.
                                Case "equals =", "="
                                    ' "8" (equal to eight)
                                    If CDbl(filterFields(ii * 4 + 4)) <> CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "does not equal <>", "<>"
                                    If CDbl(filterFields(ii * 4 + 4)) = CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is greater than >", ">"
                                    If CDbl(filterFields(ii * 4 + 4)) >= CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is greater than or equal to >=", ">="
                                    If CDbl(filterFields(ii * 4 + 4)) > CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is less than <", "<"
                                    If CDbl(filterFields(ii * 4 + 4)) <= CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is less than or equal to <=", "<="
                                    If CDbl(filterFields(ii * 4 + 4)) < CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                ' An operator text not listed here always clears checkOK.
                                Case Else : checkOK = False ' unknown operator
                            End Select

                            ' The combiner folds checkOK into checkAll. "and" keeps checkAll only
                            ' if both are True. "???" leaves it unchanged. Any other text, such as
                            ' the first condition's empty field, sets checkAll to checkOK.
                            Select Case filterFields(ii * 4 + 1)   ' this is either "and" ,"or", or "", "???" for the first "and","or"
                                Case "and"
                                    If Not (checkAll And checkOK) Then checkAll = False
                                    ' and logic
                                Case "or"
                                    If checkAll Or checkOK Then checkAll = True Else checkAll = False
                                    ' or logic
                                Case "???"
                                    ' do nothing
                                Case Else
                                    If Not checkOK Then checkAll = False Else checkAll = True
                            End Select

                            If checkAll Then     ' grab time value and scroll chart to that location
                                timeValue = CDate(r(0))
                            End If
                        Next ii

                        If checkAll Then
                            ' X positions are OLE Automation dates, so the row time is converted
                            ' with ToOADate for both the cursor and the scroll.
                            Chart1.ChartAreas(0).CursorX.SetCursorPosition(timeValue.ToOADate)
                            Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(timeValue.ToOADate)
                            Exit For
                        End If

                    Next i

                    ' checkAll is False here only when no row from the cursor to the last row
                    ' matched.
                    If Not checkAll Then

                        NotificationManager.Show(Me, "End of File reached...", Color.Red, 800)

                    End If

                Catch ex As Exception

                End Try

            Case "Go to Previous..."
                '================Search backward based on most recent stats
                DGVContextMenuStrip.Hide()

                Try
                    If Not File.Exists(frmDataloggerSearch.filterFile) Then
                        MessageBox.Show("Search.dsm cannot be found!", "Search Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    'find equation in Search.dsm (use global var to find what line to search
                    Dim filterFields(), filterLines(), channelIndexText, channelList() As String
                    Dim i, ii As Integer

                    filterLines = File.ReadAllLines(frmDataloggerSearch.filterFile)
                    filterFields = Split(filterLines(filterSelection), ";")  ' make sure this is breaking up benchmark and filter equations correctly.

                    channelIndexText = ""
                    For i = 1 To UBound(filterFields) - 1 Step 4
                        For ii = 0 To DataGridViewLiveData.RowCount - 2    ' find channel name in gridview
                            If DataGridViewLiveData(1, ii).Value = filterFields(i + 1) Then
                                channelIndexText = channelIndexText & ii & ";"
                                Exit For
                            End If
                        Next ii
                        ' A channel that this log lacks keeps its condition's place with an empty
                        ' entry, and that condition never holds.
                        If ii > DataGridViewLiveData.RowCount - 2 Then channelIndexText = channelIndexText & ";"
                    Next i

                    channelList = Split(channelIndexText, ";")     ' array now contains the values we want to look at each line for

                    Dim cursorTableLocation As Integer
                    Dim checkAll As Boolean

                    cursorTableLocation = Chart1.ChartAreas(0).CursorX.Position / Chart1.ChartAreas(0).AxisX.Maximum * dTable.Rows.Count
                    cursorTableLocation = findTableLocation(Chart1.ChartAreas(0).CursorX.Position)

                    checkAll = True

                    ' This uses the same field layout and rules as Go to Next, but walks from the
                    ' cursor row down to row 0 inclusive.
                    For i = cursorTableLocation To 0 Step -1
                        Dim r() As Object                          ' breaking a line apart to evaluate
                        Dim sampleFields() As Object
                        Dim timeValue As Date
                        Dim checkOK As Boolean

                        r = dTable.Rows(i).ItemArray   ' use the row at the cursor as template

                        For ii = 0 To UBound(channelList) - 1
                            sampleFields = Split(If(channelList(ii) = "", "", r(channelList(ii) + 1)), "$")  ' search portion of r
                            checkOK = True      'reset
                            '======if search equation matches break out of for and exit....

                            Select Case If(channelList(ii) = "", "", filterFields(ii * 4 + 3))   ' conditional inside each added condition
                                Case "equals =", "="
                                    ' "8" (equal to eight)
                                    If CDbl(filterFields(ii * 4 + 4)) <> CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "does not equal <>", "<>"
                                    If CDbl(filterFields(ii * 4 + 4)) = CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is greater than >", ">"
                                    If CDbl(filterFields(ii * 4 + 4)) >= CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is greater than or equal to >=", ">="
                                    If CDbl(filterFields(ii * 4 + 4)) > CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is less than <", "<"
                                    If CDbl(filterFields(ii * 4 + 4)) <= CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case "is less than or equal to <=", "<="
                                    If CDbl(filterFields(ii * 4 + 4)) < CDbl(sampleFields(0)) Then
                                        checkOK = False
                                    End If
                                Case Else : checkOK = False ' unknown operator
                            End Select

                            Select Case filterFields(ii * 4 + 1)   ' this is either "and" ,"or", or "", "???" for the first "and","or"
                                Case "and"
                                    If Not (checkAll And checkOK) Then checkAll = False
                                    ' and logic
                                Case "or"
                                    If checkAll Or checkOK Then checkAll = True Else checkAll = False
                                    ' or logic
                                Case "???"
                                    ' do nothing
                                Case Else
                                    If Not checkOK Then checkAll = False Else checkAll = True
                            End Select

                            If checkAll Then     ' grab time value and scroll chart to that location
                                timeValue = CDate(r(0))
                                ' The cursor lands 5 seconds before the matched row's time, not on
                                ' the row itself, or at the start of the log for a row in its first
                                ' 5 seconds.
                                If timeValue < Date.MinValue.AddSeconds(5) Then
                                    timeValue = CDate(dTable.Rows(0)(0))
                                Else
                                    timeValue = timeValue.AddSeconds(-5)
                                End If
                            End If
                        Next ii

                        If checkAll Then
                            Chart1.ChartAreas(0).CursorX.SetCursorPosition(timeValue.ToOADate)
                            Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(timeValue.ToOADate)
                            Exit For
                        End If
                    Next i

                    ' checkAll is False here only when no row from the cursor back to row 0
                    ' matched.
                    If Not checkAll Then
                        NotificationManager.Show(Me, "Beginning of File reached...", Color.Red, 800)
                    End If

                Catch ex As Exception

                End Try

            Case "Remove Stripline..."
                ' StripLines(0) must keep existing, because Add and Move reuse it by index.
                Chart1.ChartAreas(0).AxisY.StripLines(0).IntervalOffset = 0   ' hide stripline instead of removing it
                Chart1.ChartAreas(0).AxisY.StripLines(0).BorderWidth = 0
                ' This text is also the dispatch key, so the next click runs Add or Move.
                AddStriplineToolStripMenuItem.Text = "Add Stripline..."
            Case "Add Stripline...", "Move Stripline..."
                ' For example, a GChartBorderWidth of 2 draws the stripline 3 wide, at the
                ' right-clicked Y value.
                Chart1.ChartAreas(0).AxisY.StripLines(0).BorderWidth = My.Settings.GChartBorderWidth + 1
                Chart1.ChartAreas(0).AxisY.StripLines(0).IntervalOffset = rightClick_Yvalue
                AddStriplineToolStripMenuItem.Text = "Move Stripline..."

            Case "&Reset Zoom"
                Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset()
            Case "Reset Zoom"
                Chart2.ChartAreas(0).AxisX.ScaleView.ZoomReset()

            Case "Add Comment..."
                ' commentSender tells frmCommentBox which caller and action to use. The text
                ' starts empty.
                frmCommentBox.commentSender = "frmDatalogger-Add"
                frmCommentBox.commentText = "" ' this is for the filemanager thing
                frmCommentBox.ShowDialog()

            Case "Remove Comment"
                changeComment("", "Remove")
                ' Invalidate redraws the chart so the removed comment disappears.
                Chart1.Invalidate()

            Case "Add/Remove Channels..."
                '========remove/add channel options
                frmDataConfig.ShowDialog()

            Case "View Channel Properties..."
                '=====chart properties for particular selected Channel
                frmAppOptions.SplitContainer1.Panel1Collapsed = True
                ' The property grid gets a new pChannel each time it opens.
                frmAppOptions.PropertyGrid1.SelectedObject = New pChannel
                frmAppOptions.Text = "Channel Settings"
                frmAppOptions.ShowDialog()

            Case "&Export Selection..."
                comparisonDataSub("Export", Chart1.ChartAreas(0).CursorX.SelectionStart, Chart1.ChartAreas(0).CursorX.SelectionEnd, 0, "Chart1")  ' This will display a dialogbox allowing you to save the comparison.tsv file.

            Case "&Copy Selection"
                comparisonDataSub("Copy", Chart1.ChartAreas(0).CursorX.SelectionStart, Chart1.ChartAreas(0).CursorX.SelectionEnd, 0, "Chart1")  ' This will read selection data and write it to My.settings.Comparisondata
                ' The Tag records the source chart, and Paste passes it on.
                CopyToolStripMenuItem.Tag = "Chart1" ' tagging this one...
            Case "Copy Selection"
                comparisonDataSub("Copy", Chart2.ChartAreas(0).CursorX.SelectionStart, Chart2.ChartAreas(0).CursorX.SelectionEnd, 0, "Chart2")  ' This will read selection data and write it to My.settings.Comparisondata
                CopyToolStripMenuItem.Tag = "Chart2" ' tagging this one...
            Case "&Paste Comparison"
                ' No selection range is passed; the paste is placed at Chart1's cursor X.
                comparisonDataSub("Paste", Nothing, Nothing, Chart1.ChartAreas(0).CursorX.Position, CopyToolStripMenuItem.Tag)  ' This will read/write My.settings.Comparisondata to XYGraph table...Clipboard contains comparisonData(0)

            Case "&Remove Comparison"
                '=====This will remove a comparison
                For Each rcs As Series In Chart1.Series
                    ' Overlay series are the ones whose names start with "O". Their points are
                    ' cleared, but the series stay.
                    If Mid(rcs.Name, 1, 1) = "O" Then
                        Chart1.Series(rcs.Name).Points.Clear()
                    End If
                Next
                ' The comparison state goes back to "None" with three "0" entries.
                comparisonType = "None"
                comparisonData(0) = "0"
                comparisonData(1) = "0"
                comparisonData(2) = "0"
                MoveToolStripButton.Enabled = False
                ' Move is disabled above, so the chart is switched to pan.
                PerformToolClick(PanToolStripButton)
                RemoveOverlayToolStripMenuItem.Enabled = False
            Case "Open Comparison File..."
                ' This will open a dialog box instructing you to find the data file (should be csv or textfile) that you wish to compare your results to.
                ' Once the file has been found, this module will verify data type, then use aFile(0) to populate My.settings.ComparisonTable.  
                ' Only one filetype is acceptable, the file should contain the time relative to the start of the file by no more than 
                ' 5 columns of data consisting of: y axis, x axis, y axis1, y axis2, y axis3, y axis-n.  If the file matches these criteria
                ' the file's name will display in the legend along with the associated color, axes scale on left and axis name will display next to legend box.  

                OpenFileDialog1.InitialDirectory = frmMain.userFolder

                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If File.Exists(OpenFileDialog1.FileName) Then
                        openTSVComparisonfile(OpenFileDialog1.FileName)
                        DataGridViewOverlayData.AutoResizeColumns()
                        ' Height / 2 is a Double rounded to Integer by banker's rounding, so 601
                        ' gives 300.
                        SplitContainerMain.SplitterDistance = SplitContainerMain.Size.Height / 2
                        SplitContainerMain.Panel2Collapsed = False
                        HideComparisonToolStripMenuItem.Enabled = True
                        HideComparisonToolStripMenuItem2.Enabled = True
                    Else
                        ' If the chosen file no longer exists, the comparison pane is collapsed.
                        SplitContainerMain.Panel2Collapsed = True
                    End If
                End If

            Case "Hide Comparison Data"
                SplitContainerMain.Panel2Collapsed = True
                HideComparisonToolStripMenuItem.Text = "Unhide Comparison Data"
                ' Both hide items share one text, because that text decides the next action.
                HideComparisonToolStripMenuItem2.Text = HideComparisonToolStripMenuItem.Text
            Case "Unhide Comparison Data"
                SplitContainerMain.Panel2Collapsed = False
                HideComparisonToolStripMenuItem.Text = "Hide Comparison Data"
                HideComparisonToolStripMenuItem2.Text = HideComparisonToolStripMenuItem.Text
        End Select

    End Sub

End Class
