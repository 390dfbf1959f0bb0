Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class frmDatalogger
    Inherits DockContent

    '------------------------------------------------------------------------------
    'Declare Global Variables
    '------------------------------------------------------------------------------

    '------------------------------------------------------------------------------
    'Opens a file and displays it
    '------------------------------------------------------------------------------
    Public Function openTSVfile(ByVal iFileName As String) As String
        ' Any failure outside the inner parsing block lands in the outer Catch, which hides the
        ' splash, resumes layout and returns "?" instead of "OK".
        Try

            ' Both grids are detached before the new file replaces the data behind them.
            AvgDataGridView.DataSource = Nothing
            DataGridView2.DataSource = Nothing

            ' The Save button's Tag is the unsaved-edits flag; clicking Save through
            ' PerformToolClick runs its normal handler before the current data is overwritten.
            If CStr(SaveToolStripButton.Tag) = "edited" Then
                If MsgBox("Data Trending File has been modified, would you like to save the file?", MsgBoxStyle.YesNo, "Save Edits") = MsgBoxResult.Yes Then
                    PerformToolClick(SaveToolStripButton)
                Else
                End If
            End If

            ' Layout stays suspended for the whole import and is resumed on every return path,
            ' successful or not.
            Me.SuspendLayout()
            Me.Chart1.SuspendLayout()

            If frmDebug.Visible Then frmDebug.debug("Importing Data", "Data", "Overwrite")

            frmUpdatingSplash.RichTextBox1.Text = "Importing File..."
            frmUpdatingSplash.Show()
            ' Lets the splash form paint before the blocking file read.
            Application.DoEvents()

            ' The file name is kept both here and on frmMain.
            LogFileName = iFileName
            frmMain.datalog_File = LogFileName
            'Enable the close button and disable the open button.

            CloseToolStripButton.Enabled = True
            ConnectToolStripButton.Enabled = False
            StatusLabel.Text = "Analysis..."
            StatusLabel.BackColor = System.Drawing.Color.Red
            frmNavigation.TreeView1.Nodes.Item("NodeFiles").Nodes.Item("NodeDataAnalysis").Text = "Data Analysis: " & Path.GetFileName(LogFileName)

            'Datalog Variables
            If frmDebug.Visible Then frmDebug.debug("Reading File", "Data", "Append")
            ' The whole file is held in memory because the rest of the import addresses lines by
            ' position.
            logfile = File.ReadAllLines(LogFileName)

            Application.DoEvents()

            ' LastIndexOf is zero-based and Mid is one-based, so adding 2 starts at the first
            ' character after the last dot, e.g. "run.TSV" gives index 3, Mid from 5, "TSV",
            ' lowercased to "tsv". Any other extension skips the whole Select and still returns
            ' "OK".
            AnalysisType = LCase(Mid(LogFileName, LogFileName.LastIndexOf(".") + 2, 3))
            Dim fileChannelCount As Integer = 0
            Dim channelIterator As Integer = 0

            Dim datalogString As String
            datalogString = ""

            defFileLocation = "Imported from Log File..."

            Select Case AnalysisType
                Case "tsv"
                    Try
                        fileChannelCount = logfile(1)
                        Dim fileDataRead As String()
                        fileDataRead = Split(logfile(0), ";")
                        ' A header with no ';' keeps only its single field and blanks fields 1 to
                        ' 3, so the name checks near the end still have values to compare.
                        If UBound(fileDataRead) = 0 Then
                            fileData(0) = fileDataRead(0)
                            fileData(1) = ""
                            fileData(2) = ""
                            fileData(3) = ""
                        Else
                            fileData = fileDataRead
                        End If

                        Dim statusLength As String
                        statusLength = ""
                        For channelIterator = 0 To fileChannelCount - 2
                            datalogString += logfile(channelIterator + 3)
                            If channelIterator <> fileChannelCount - 1 Then
                                datalogString += "$"
                            End If

                        Next channelIterator

                        OpenDefinition("Log File", datalogString)

                        frmDatalogger_ViewStyle("Log File Open")

                        CreateChartChannels(Chart1)
                        ' Points are added in bulk with updates suspended; they are resumed after
                        ' the loop or in the inner Catch.
                        Chart1.Series.SuspendUpdates()
                        frmUpdatingSplash.RichTextBox1.Text = "CreateDataTable File..."
                        frmUpdatingSplash.Show()
                        Application.DoEvents()

                        CreateDataTable("dTable")
                        ' Only series whose Tag is "True" stay visible; Series0 is always forced
                        ' on so the status track shows.
                        Chart1.Series.Item("Series0").Tag = "True"
                        For Each series In Chart1.Series
                            If series.Tag = "True" Then series.Enabled = True Else series.Enabled = False
                        Next

                        ' The last line is the last sample, so the axis ends at its timestamp. X
                        ' values are OADates, so elapsed time is a fraction of a day.
                        recordedData = Split(logfile(UBound(logfile)), vbTab)

                        Dim DTime As DateTime = recordedData(0)
                        Chart1.ChartAreas(0).AxisX.Maximum = DTime.ToOADate

                        ' Start time for the import rate reported in the final notification.
                        Dim DTime1 As DateTime = Now
                        Dim statusInfoFirst As String

                        ' Sample lines begin right after the header and definition lines, at index
                        ' 4 plus the channel count.
                        For lineCount = 4 + fileChannelCount To UBound(logfile)
                            Dim newRow As Data.DataRow = dTable.NewRow()
                            recordedData = Split(logfile(lineCount), vbTab)
                            Dim recTime As DateTime = CDate(recordedData(0))
                            newRow(0) = recordedData(0)
                            channelIterator = 0
                            For Each series In Chart1.Series
                                If series.Name <> "Series0" And Mid(series.Name, 1, 1) <> "O" Then
                                    ' The channel index is read from the series name after its
                                    ' first letter, e.g. "S12" gives 12, whose value sits in
                                    ' column 13 because column 0 is the timestamp.
                                    channelIterator = CInt(Mid(series.Name, 2, Len(series.Name) - 1))
                                    newRow(channelIterator + 1) = recordedData(channelIterator + 1)

                                    ' A cell can hold several "$"-separated values; the table
                                    ' keeps the full text while only the first value is plotted.
                                    Dim processerData As String() = Split(recordedData(channelIterator + 1), "$")

                                    Dim chanPerc As Double
                                    If IsNumeric(processerData(0)) Then
                                        ' Scales the value to a percentage of the channel's
                                        ' min..max range, e.g. min 0, max 200 and value 50 give
                                        ' 25; non-numeric values plot as 0.
                                        chanPerc = ((processerData(0) - channelMin(channelIterator)) / (channelMax(channelIterator) - channelMin(channelIterator))) * 100
                                    Else
                                        chanPerc = 0
                                    End If

                                    ' Clamping keeps every channel inside the 0..100 band, clear
                                    ' of the negative status marks.
                                    If chanPerc > 100 Then chanPerc = 100
                                    If chanPerc < 0 Then chanPerc = 0

                                    Chart1.Series.Item("S" & channelIterator).Points.AddXY(recTime.ToOADate, chanPerc)
                                    ' The newest point gets the channel name as its tooltip.
                                    Chart1.Series.Item("S" & channelIterator).Points.Item(Chart1.Series.Item("S" & channelIterator).Points.Count - 1).ToolTip = channelName(channelIterator)


                                ElseIf series.Name = "Series0" Then
                                    ' The status text sits in column fileChannelCount and may be
                                    ' absent. Rows with text plot at -3, rows without plot at -10,
                                    ' which keeps both below the 0..100 channel band.
                                    If recordedData.Length > fileChannelCount Then
                                        If recordedData(fileChannelCount) <> "" Then
                                            Chart1.Series.Item("Series0").Points.AddXY(recTime.ToOADate, -3)
                                            Dim statusString As String
                                            statusString = ""
                                            ' The tooltip shows at most the first 10 characters of
                                            ' the status, stopping at the first line break;
                                            ' "Engine start" followed by a line feed becomes
                                            ' "Engine sta...".
                                            For iii As Int32 = 1 To 10
                                                Select Case Mid(recordedData(fileChannelCount), iii, 1)
                                                    Case Is = vbLf
                                                        Exit For
                                                    Case Is = vbCrLf
                                                        Exit For
                                                    Case Is = vbCr
                                                        Exit For
                                                    Case Is = vbFormFeed
                                                        Exit For
                                                    Case Else
                                                        statusString += Mid(recordedData(fileChannelCount), iii, 1)
                                                End Select
                                            Next
                                            If statusString <> "" Then
                                                statusString += "..."
                                            End If
                                            Chart1.Series.Item("Series0").Points.Item(Chart1.Series.Item("Series0").Points.Count - 1).ToolTip = statusString
                                            newRow(fileChannelCount) = recordedData(fileChannelCount)
                                        Else
                                            newRow(fileChannelCount - 1) = Nothing
                                            Chart1.Series.Item("Series0").Points.AddXY(recTime.ToOADate, -10)
                                            ' Here the tooltip is set on the whole series rather
                                            ' than on the point just added.
                                            Chart1.Series.Item("Series0").ToolTip = "Nothing"
                                        End If
                                    Else
                                        newRow(fileChannelCount - 1) = Nothing
                                        Chart1.Series.Item("Series0").Points.AddXY(recTime.ToOADate, -10)
                                        Chart1.Series.Item("Series0").ToolTip = "Nothing2"
                                    End If

                                End If
                            Next
                            ' The row is added only after every series has written its column for
                            ' this sample.
                            dTable.Rows.Add(newRow)
                            frmUpdatingSplash.TopMost = True
                            statusInfoFirst = "Importing File...(" & CStr(Fix(lineCount / 1000)) & "K of " & CStr(Fix((UBound(logfile) / 1000))) & "K Samples)"
                            If statusInfoFirst <> frmUpdatingSplash.RichTextBox1.Text Then
                                frmUpdatingSplash.RichTextBox1.Text = statusInfoFirst
                                frmUpdatingSplash.Show()
                                If frmDebug.Visible Then frmDebug.debug(statusInfoFirst, "Data", "Append")
                                Application.DoEvents()
                            End If
                        Next

                        Chart1.ChartAreas(0).AxisX.Title = "Time (mm:ss)"

                        Select Case Split(logfile(2), ";").GetUpperBound(0)
                            Case 0
                            Case 3
                                Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(Split(logfile(2), ";")(1), Split(logfile(2), ";")(2))
                                Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(CDbl(Split(logfile(2), ";")(3)))
                            Case 8
                                comparisonData(0) = Split(logfile(2), ";")(6)
                                comparisonData(1) = Split(logfile(2), ";")(7)
                                comparisonData(2) = Split(logfile(2), ";")(8)
                                ' The comparison is copied and pasted only when its two source
                                ' fields differ.
                                If comparisonData(0) <> comparisonData(1) Then
                                    comparisonDataSub("Copy", comparisonData(0), comparisonData(1), comparisonData(2), "Chart1")
                                    comparisonDataSub("Paste", comparisonData(0), comparisonData(1), comparisonData(2), "Chart1")
                                End If
                                Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(Double.NaN)
                                ' X values are in days, so 0.000694... is 1/1440 of a day, keeping
                                ' the view at least one minute wide.
                                If Chart1.ChartAreas(0).AxisX.ScaleView.Size <= 0.0006944444444444445 Then
                                    Chart1.ChartAreas(0).AxisX.ScaleView.Size = 0.0006944444444444445
                                End If
                                Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(Split(logfile(2), ";")(1), Split(logfile(2), ";")(2))
                                Chart1.ChartAreas(0).CursorX.SelectionStart = Split(logfile(2), ";")(4)
                                Chart1.ChartAreas(0).CursorX.SelectionEnd = Split(logfile(2), ";")(5)
                                ' The restored selection is also turned into table rows for use
                                ' elsewhere in the form.
                                selectionStart = findTableLocation(Chart1.ChartAreas(0).CursorX.SelectionStart)
                                selectionEnd = findTableLocation(Chart1.ChartAreas(0).CursorX.SelectionEnd)
                                Application.DoEvents()
                                Chart1.ChartAreas(0).AxisX.ScaleView.Scroll(CDbl(Split(logfile(2), ";")(3)))
                        End Select

                        Chart1.Series.ResumeUpdates()
                        Chart1.Series.Invalidate()

                        Dim rxbps As Int32
                        Dim DTime2 As DateTime = Now
                        Dim timeBetween As TimeSpan
                        timeBetween = DTime2 - DTime1
                        ' The rate is lines read divided by elapsed seconds, e.g. 6000 lines in 2
                        ' s gives 3000; zero elapsed time gives 0 instead of dividing by zero.
                        rxbps = If(timeBetween.TotalSeconds > 0, CInt(UBound(logfile) / timeBetween.TotalSeconds), 0)

                        Dim checkName As String
                        ' Takes the text after the last backslash of the current script path; with
                        ' no backslash LastIndexOf returns -1 and the whole string is kept.
                        checkName = Mid(frmMain.currentScript, (frmMain.currentScript.LastIndexOf("\") + 2), Len(frmMain.currentScript) - (frmMain.currentScript.LastIndexOf("\")) - 1)

                        ' The first branch needs a non-empty logged name. The third branch is
                        ' reached by any remaining handler mismatch, including a matching name
                        ' or an empty field 1.
                        If fileData(1) <> frmMain.FileTitle And fileData(2) <> checkName And fileData(1) <> "" Then
                            NotificationManager.Show(Me, "Binary Data & Handler do not match Logged Data..." & vbCrLf & vbCrLf & "Data Trending File Opened Successfully (@" & rxbps & " bps)", System.Drawing.Color.Red, 1800)
                        ElseIf fileData(1) <> frmMain.FileTitle And fileData(2) = checkName Then
                            NotificationManager.Show(Me, "Binary Data does not match Logged Data..." & vbCrLf & vbCrLf & "Data Trending File Opened Successfully (@" & rxbps & " bps)", System.Drawing.Color.Red, 1800)
                        ElseIf fileData(2) <> checkName Then
                            NotificationManager.Show(Me, "Binary Data Handler does not match Logged Data..." & vbCrLf & vbCrLf & "Data Trending File Opened Successfully (@" & rxbps & " bps)", System.Drawing.Color.Red, 1800)
                        Else
                            ' Reached only when field 1 equals frmMain.FileTitle and field 2
                            ' equals the script name; the match is shown in blue for a shorter
                            ' time than the red warnings.
                            NotificationManager.Show(Me, "Data Trending File Opened Successfully (@" & rxbps & " bps)", System.Drawing.Color.Blue, 800)
                        End If

                        ' The title uses only the file name, found the same way as the script name
                        ' above.
                        Me.Text = "Analysis: " & Mid(LogFileName, LogFileName.LastIndexOf("\") + 2)

                        Me.ResumeLayout()

                    Catch ex1 As Exception
                        ' Any parsing or conversion error here returns "?" without setting
                        ' DataLoaded, after undoing the suspended updates and layout.
                        MsgBox("Error loading chart data..." & vbCrLf & ex1.Message)
                        Me.Text = "Data & Analysis"
                        Me.Enabled = True
                        Chart1.Series.ResumeUpdates()
                        frmUpdatingSplash.Hide()
                        Me.ResumeLayout()
                        Return "?"
                    End Try
            End Select
            Start_Overlay()

            Chart1.Series.ResumeUpdates()
            Chart1.Series.Invalidate()
            ' A fresh load counts as unmodified, so the edited flag is cleared and Save is
            ' disabled.
            DataLoaded = True
            SaveToolStripButton.Tag = ""
            SaveToolStripButton.Enabled = False

            frmUpdatingSplash.Hide()
            Me.ResumeLayout()

            Return "OK"

        Catch msgError As Exception
            ' Hides the splash and resumes layout before showing the error, so the form is not
            ' left frozen.
            frmUpdatingSplash.Hide()
            Me.ResumeLayout()
            MessageBox.Show(msgError.Message, "Error Opening Log File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return "?"
        End Try
    End Function

    '------------------------------------------------------------------------------
    'Find the location within the table that contains the data of interest.
    '------------------------------------------------------------------------------
    Private Function findTableLocation(ByVal xLoc As Double) As Integer
        ' Any exception, including walking past the last table row below, returns row 0.
        Try
            Dim dataLocation As Double
            Dim chartRange As Int32
            ' The second-to-last point index of "S0" is used as the span over which a time is
            ' turned into a row estimate.
            chartRange = Chart1.Series.Item("S0").Points.Count - 2

            Dim DTime1 As Date = "00:00:00.000"
            Dim DTime2 As Date
            Dim posPercent As Double
            DTime2 = TimeSpan.FromDays(CDbl(Chart1.Series.Item(1).Points(chartRange).GetValueByName("X").ToString())).ToString

            Dim targetTime As TimeSpan

            ' -99 stands for the end of the data: the target becomes the last point's X value and
            ' the estimate covers the full span.
            If xLoc = -99 Then
                posPercent = 1
                Debug.WriteLine(Chart1.Series.Item(1).Points.Item(Chart1.Series.Item(1).Points.Count - 1).XValue)
                targetTime = TimeSpan.FromDays(Chart1.Series.Item(1).Points.Item(Chart1.Series.Item(1).Points.Count - 1).XValue)
            Else
                targetTime = TimeSpan.FromDays(xLoc)
                ' The target's share of the time at the span's end, shrunk to 80%; the search
                ' below only walks forward, so an estimate past the target would never be
                ' corrected.
                posPercent = ((targetTime.Ticks - DTime1.Ticks) / (DTime2.Ticks - DTime1.Ticks))
                posPercent = posPercent * 0.8
            End If

            dataLocation = chartRange * posPercent

            Dim dataLocationString As String = CStr(dataLocation)
            Dim locationBefore As String = dataLocationString
            ' The estimate is cut down to a whole row, e.g. 41.6 becomes row 41.
            Dim rowBefore As String = Math.Floor(CDbl(locationBefore))
            Dim locationAfter As String = locationBefore - CDbl(rowBefore)

            ' Negative estimates and estimates beyond the table both fall back to row 0.
            If CDbl(dataLocationString) < 0 Then
                Return 0
            ElseIf CDbl(rowBefore) < dTable.Rows.Count Then
                Dim rowItems As Object()

                rowItems = dTable.Rows(CInt(rowBefore)).ItemArray

                Dim testDate As Date = CDate(rowItems(0))
                ' The TimeSpan's ticks are made into a Date so it can be compared with row
                ' timestamps.
                Dim newDate As New Date(targetTime.Ticks)

                ' Walks forward until a row is at or after the target, then steps back one so the
                ' result is the last row before it; with rows at 10, 11 and 12 s and a target of
                ' 11.5 s, starting at row 0 the walk stops at row 2 and returns row 1.
                While testDate < newDate
                    rowBefore = CDbl(rowBefore) + 1
                    rowItems = dTable.Rows(CInt(rowBefore)).ItemArray
                    testDate = CDate(rowItems(0))
                End While

                If rowBefore > 0 Then
                    rowBefore = rowBefore - 1
                End If

                Return CInt(rowBefore)
            Else
                Return 0
            End If

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Turns a mouse pixel X into an axis time, then returns, in slots 0 and 1, the item arrays of
    ''' the two rows around that time, or "?" in both slots when no pair can be found.
    ''' </summary>
    Private Function findData(ByVal xLoc As Int32) As Object()
        Dim valueX As Double = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(xLoc)
        Dim targetTime As TimeSpan = TimeSpan.FromDays(valueX)
        Dim dataLocation As Double
        Dim dataLocationString As String

        Dim bracketRows As Object()
        ReDim bracketRows(2)

        Dim chartRange As Int32
        chartRange = Chart1.Series.Item("S0").Points.Count - 2
        Dim DTime1 As Date = "00:00:00.000"
        Dim DTime2 As Date
        DTime2 = TimeSpan.FromDays(CDbl(Chart1.Series.Item(1).Points(chartRange).GetValueByName("X").ToString())).ToString

        ' Same 80% estimate as in findTableLocation, so the forward walk starts at or before the
        ' target.
        Dim posPercent As Double = ((targetTime.Ticks - DTime1.Ticks) / (DTime2.Ticks - DTime1.Ticks))
        posPercent = posPercent * 0.8
        Dim locationBefore As String
        dataLocation = chartRange * posPercent
        dataLocationString = CStr(dataLocation)
        locationBefore = dataLocationString
        Dim rowBefore As String = Math.Floor(CDbl(locationBefore))
        Dim locationAfter As String = locationBefore - CDbl(rowBefore)
        Dim rowAfter As String = Math.Ceiling(CDbl(locationBefore))

        ' A negative estimate falls through to the "?" result at the end.
        If CDbl(dataLocationString) < 0 Then
        ElseIf CDbl(rowBefore) < dTable.Rows.Count Then
            Dim rowItems As Object()

            rowItems = dTable.Rows(CInt(rowBefore)).ItemArray

            Dim testDate As Date = CDate(rowItems(0))
            Dim newDate As New Date(targetTime.Ticks)

            While testDate < newDate
                rowBefore = CDbl(rowBefore) + 1
                ' Unlike findTableLocation, this walk checks the table end itself and returns "?"
                ' markers instead of relying on an exception.
                If CInt(rowBefore) >= dTable.Rows.Count Then
                    bracketRows(0) = "?"
                    bracketRows(1) = "?"
                    Return bracketRows
                End If
                rowItems = dTable.Rows(CInt(rowBefore)).ItemArray
                testDate = CDate(rowItems(0))
            End While

            If CDbl(rowBefore) > 0 Then
                rowBefore = CDbl(rowBefore) - 1
            End If
            ' The pair is the last row before the target and the row after it, which the caller
            ' can use to bracket the pointer position.
            rowAfter = rowBefore + 1

            Dim valueX0 As Object()
            Dim valueX1 As Object()

            valueX0 = dTable.Rows(CInt(rowBefore)).ItemArray
            valueX1 = dTable.Rows(CInt(rowAfter)).ItemArray

            bracketRows(0) = valueX0
            bracketRows(1) = valueX1

            Return bracketRows
        End If

        ' Reached when the estimate is negative or lies beyond the table.
        bracketRows(0) = "?"
        bracketRows(1) = "?"

        Return bracketRows
    End Function

End Class
