' Part of the main form that writes error records to a log file and handles three drop-down menus:
' Hardware, Global Shortcuts and Data. Each menu handler switches on the clicked item's visible
' text. It then drives other forms directly, setting their controls, flags and toolbar buttons.
' The Data menu's close branch resets the datalogger's file state, view and charts, then reloads
' the trending definition and math file from their stored paths. Hardware menu failures are passed
' to WriteErrorLog, which appends them to Error.log in userFolder.
Imports System.IO
Imports System.Data.Common
Imports WeifenLuo.WinFormsUI.Docking


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Error Handling & File Logging"

    ''' <summary>
    ''' Appends one record to userFolder\Error.log: the title, message, stack trace and local time,
    ''' then a separator line. The existence check picks Append for an existing log and Create for a
    ''' new one, so earlier records are kept.
    ''' </summary>
    Public Sub WriteErrorLog(ByVal strComments As String, ByVal iMess As String, ByVal iStack As String)
        Dim fs As FileStream
        Dim sw As StreamWriter
        Dim fileName As String = userFolder & "\Error.log"

        If File.Exists(fileName) Then
            fs = New FileStream(fileName, FileMode.Append, FileAccess.Write)
        Else
            fs = New FileStream(fileName, FileMode.Create, FileAccess.Write)
        End If
        sw = New StreamWriter(fs)

        sw.WriteLine("Title: " & strComments)
        sw.WriteLine("Message: " & iMess)
        sw.WriteLine("StackTrace: " & iStack)
        sw.WriteLine("Date/Time: " & DateTime.Now.ToString())
        sw.WriteLine("=================================================================================")
        ' The writer is closed before the stream so its buffered text is flushed into the file
        ' first.
        sw.Close()
        fs.Close()
    End Sub

#End Region

#Region "Hardware Menu"

    ''' <summary>
    ''' Items are matched by their exact displayed text, so renaming a menu item silently
    ''' disconnects it from its case. Any exception is logged and then shown to the user.
    ''' </summary>
    Private Sub HardwareMenu_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles HardwareToolStripMenuItem.DropDownItemClicked
        Try

            Select Case e.ClickedItem.Text
                Case "Belrivo Products"
                    ' Showing the form with DockPanel1 docks it inside the main window's dock
                    ' panel rather than opening it as a free window.
                    frmBelrivo.Show(Me.DockPanel1)

                Case "Innovate Motorsports"
                    frmInnovate.Show(Me.DockPanel1)

                Case "RS-232 Data (Link to File)"
                    frmRS232.Show(Me.DockPanel1)

                ' The check mark, the Tag string and the form's visibility are flipped together,
                ' so Tag always reads "Checked" or "Not Checked" in step with Checked.
                Case "Belrivo Products-old"
                    If Not BelrivoProductsToolStripMenuItem.Checked Then
                        BelrivoProductsToolStripMenuItem.Checked = True
                        BelrivoProductsToolStripMenuItem.Tag = "Checked"
                        frmBelrivo.Visible = True
                    Else
                        BelrivoProductsToolStripMenuItem.Checked = False
                        BelrivoProductsToolStripMenuItem.Tag = "Not Checked"
                        frmBelrivo.Visible = False
                    End If

                Case "Innovate Motorsports"
                    If Not InnovateMotorsportsToolStripMenuItem.Checked Then
                        InnovateMotorsportsToolStripMenuItem.Checked = True
                        InnovateMotorsportsToolStripMenuItem.Tag = "Checked"
                        frmInnovate.Visible = True
                    Else
                        InnovateMotorsportsToolStripMenuItem.Checked = False
                        InnovateMotorsportsToolStripMenuItem.Tag = "Not Checked"
                        frmInnovate.Visible = False
                    End If

                Case "RS-232 Data (Link to File)"
                    If Not ECUDataToolStripMenuItem.Checked Then
                        ECUDataToolStripMenuItem.Checked = True
                        ECUDataToolStripMenuItem.Tag = "Checked"
                        frmRS232.Visible = True
                    Else
                        ECUDataToolStripMenuItem.Checked = False
                        ECUDataToolStripMenuItem.Tag = "Not Checked"
                        frmRS232.Visible = False
                    End If

                Case "Disconnect All Devices..."
                    ' A connect button is clicked only while it shows Checked, so a device that is
                    ' not connected receives no click. The RS-232 form is driven through its own
                    ' PerformToolClick rather than PerformClick.
                    If frmBelrivo.ConnectToolStripButton.Checked = True Then frmBelrivo.ConnectToolStripButton.PerformClick()
                    If frmInnovate.ConnectToolStripButton.Checked = True Then frmInnovate.ConnectToolStripButton.PerformClick()
                    If frmRS232.ConnectToolStripButton.Checked = True Then frmRS232.PerformToolClick(frmRS232.ConnectToolStripButton)

                Case "Hardware Manager..."
                    ' Opens modally, so this handler waits until the manager is closed.
                    frmHardwareManager.ShowDialog()

            End Select

        Catch ex As Exception
            WriteErrorLog("Hardware Menu", ex.Message, ex.StackTrace)
            MessageBox.Show(ex.Message, "Hardware Menu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Global Shortcuts"

    ''' <summary>
    ''' Item texts name a datalogger action, and each is routed through the datalogger's
    ''' PerformToolClick. Unmatched texts do nothing. There is no Try here, so exceptions go to the
    ''' caller.
    ''' </summary>
    Private Sub shortcut_click(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles GlobalShortcutsToolStripMenuItem.DropDownItemClicked

        Select Case e.ClickedItem.Text
            Case "frmDatalogger.Scan"
                frmDatalogger.PerformToolClick(frmDatalogger.ConnectToolStripButton)
            Case "frmDatalogger.Record"
                frmDatalogger.PerformToolClick(frmDatalogger.RecordToolStripButton)
            Case Else

        End Select

    End Sub

#End Region

#Region "Data Analysis"

    Private Sub DataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles DataToolStripMenuItem.DropDownItemClicked
        Dim answer As String

        ' The drop-down is closed before any dialog opens, so it does not stay open over the
        ' dialog.
        Me.DataToolStripMenuItem.HideDropDown()

        Select Case e.ClickedItem.Text
            Case "&Open Trending Data"
                '------------------------------
                'Open Trending File
                '------------------------------
                frmDatalogger.OpenFileDialog1.InitialDirectory = userFolder
                ' The dialog starts in userFolder with the current log name filled in.
                frmDatalogger.OpenFileDialog1.FileName = frmDatalogger.LogFileName
                If frmDatalogger.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If File.Exists(frmDatalogger.OpenFileDialog1.FileName) Then
                        ' A chosen file that exists is loaded. Otherwise the datalogger is set
                        ' back to stand-by with DataLoaded False and Connect enabled.
                        frmDatalogger.openTSVfile(frmDatalogger.OpenFileDialog1.FileName)
                    Else
                        frmDatalogger.ConnectToolStripButton.Enabled = True
                        frmDatalogger.CloseToolStripButton.Enabled = False
                        DataCloseToolStripMenuItem.Enabled = True
                        frmDatalogger.StatusLabel.Text = "Stand-By..."
                        frmDatalogger.StatusLabel.BackColor = Color.Yellow
                        frmDatalogger.Text = "Data & Analysis"
                        frmDatalogger.DataLoaded = False
                    End If
                End If

            Case "Close Trending File"
                '----------------------
                'Close Data File
                '----------------------
                If CStr(frmDatalogger.SaveToolStripButton.Tag) = "edited" Then
                    answer = MessageBox.Show("Trending Data has been modified, would you like to save the file?", "Save Edits", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If answer = Windows.Forms.DialogResult.Yes Then
                        frmDatalogger.PerformToolClick(frmDatalogger.SaveToolStripButton)
                    Else
                        frmDatalogger.SaveToolStripButton.Tag = ""
                    End If
                End If

                ' LogFileName "None" and an empty datalog_File together mark that no trending file
                ' is open.
                frmDatalogger.DataLoaded = False
                frmDatalogger.AvgDataGridView.DataSource = Nothing
                frmDatalogger.DataLabel.Text = "None"
                frmDatalogger.ConnectToolStripButton.Enabled = True
                frmDatalogger.CloseToolStripButton.Enabled = False
                frmDatalogger.Text = "Data & Analysis"
                frmDatalogger.LogFileName = "None"
                datalog_File = ""
                'navigation menu
                frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataAnalysis").Text = "Data Analysis: {none}"
                frmDatalogger.StatusLabel.Text = "Stand-By"
                frmDatalogger.StatusLabel.BackColor = Color.Yellow

                '---------------------------------------
                'Cleanup
                '---------------------------------------
                frmDatalogger.OpenDefinition("Clear", "")      ' clear table of definitions
                ' The definition table is cleared before the view and chart reset, so no stale
                ' definitions remain when a new one is loaded below.
                frmDatalogger.frmDatalogger_ViewStyle("Startup")
                frmDatalogger.InitializeChartDisplay("Chart1")
                ' Both charts are scrolled back to the start of the X axis.
                frmDatalogger.Chart1.ChartAreas(0).AxisX.ScaleView.Position = 0
                frmDatalogger.Chart2.ChartAreas(0).AxisX.ScaleView.Position = 0

                '--------------------------------------------------
                'Open Trending Definition, if it exists
                '--------------------------------------------------
                If frmDatalogger.defFileLocation = "" Then
                    ' An existing definition path is kept, and the saved setting is used only when
                    ' the path is empty.
                    frmDatalogger.defFileLocation = My.Settings.DataloggerDefinition
                End If

                If File.Exists(frmDatalogger.defFileLocation) Then
                    frmDatalogger.OpenDefinition("Definition File", "")      ' open definition file
                    frmDatalogger.frmDatalogger_ViewStyle("Definition Open")
                    'format
                    frmDatalogger.DataGridViewLiveData.Columns(2).DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                    ' This writes the zero time into column 2 of the last row. The grid must have
                    ' at least one row here, because with none the index is -1 and the assignment
                    ' throws.
                    frmDatalogger.DataGridViewLiveData.Item(2, frmDatalogger.DataGridViewLiveData.RowCount - 1).Value = "00:00:00.000 sec"
                    frmDatalogger.DataGridViewLiveData.AutoResizeColumns()
                    frmDatalogger.DataGridViewLiveData.AutoResizeRows()
                Else
                    ' With no definition file, the navigation node and its Tag are set to show
                    ' that no template is loaded.
                    frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Text = "Trending Template: {none}"
                    frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Tag = ""
                End If

                '-------------------------------------
                'Open Math File (Formulas), if it exists
                '-------------------------------------
                frmDatalogger.mathFileLocation = My.Settings.DataloggerMathFile
                ' Unlike the definition path, the math path is always reset from settings, and the
                ' file is loaded only if it exists.
                If File.Exists(frmDatalogger.mathFileLocation) Then
                    frmDatalogger.LoadMathFile("")
                End If

            ' Other Data menu items are ignored here.
            Case Else
        End Select

    End Sub


#End Region

End Class
