' Routes clicks from the main window's File, Tools, Help and View menus, and from its Window menu,
' to the matching action, choosing by the clicked item's caption text. Most actions open a dialog
' or dock a panel, while open and save work with shared state kept elsewhere in the class:
' ROM_Open, ROM_Modified, FileLocation, FileTitle, ROMData and the saved recent-files list.
' Several cases call PerformClick on other menu items, such as the save and close items, which
' raises the click handler again with that item's caption. Order matters there: the save prompt
' runs before the open dialog, and the current file is closed before a new one is opened.
Imports System.IO
Imports System.IO.Ports
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatch matches the exact caption, including any "&amp;" mnemonic, so renaming a menu item
    ''' in the designer silently stops its case from running. Drop-downs are closed first so that
    ''' modal dialogs do not open over an open menu.
    ''' </summary>
    Private Sub MenuStrip_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles FileToolStripMenuItem.DropDownItemClicked, ToolsToolStripMenuItem.DropDownItemClicked, HelpToolStripMenuItem.DropDownItemClicked, ViewToolStripMenuItem.DropDownItemClicked
        ' These items open submenus, so hiding the File drop-down for them would close the submenu
        ' as soon as it opened; "Select Dashboard" is kept open on the View menu for the same
        ' reason.
        If e.ClickedItem.Text <> "Recent Files" And e.ClickedItem.Text <> "Recent Handlers" Then
            FileToolStripMenuItem.HideDropDown()
        End If
        If e.ClickedItem.Text <> "Select Dashboard" Then
            ViewToolStripMenuItem.HideDropDown()
        End If
        ToolsToolStripMenuItem.HideDropDown()
        HelpToolStripMenuItem.HideDropDown()



        Select Case e.ClickedItem.Text
            Case "Auto Load Rules..."
                frmAutoLoadRules.ShowDialog()

            Case "Export Data..."
                ' The same export form serves both directions, and the caption set here on its
                ' button and title is what tells it which direction to run.
                frmExport.Button1.Text = "Export"
                frmExport.Text = "Export"
                frmExport.ShowDialog()

            Case "Import Data..."
                frmExport.Button1.Text = "Import"
                frmExport.Text = "Import"
                ' The starting folder is set only while it is empty, so a folder assigned earlier
                ' is kept on later imports.
                If frmExport.OpenFileDialog1.InitialDirectory = "" Then
                    frmExport.OpenFileDialog1.InitialDirectory = userFolder
                End If
                ' The import form opens only after a file is picked; cancelling the file dialog
                ' ends the command.
                If (frmExport.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    frmExport.ShowDialog()
                End If

            Case "Properties..."
                Try
                    ' The options form is shared with "&Options...", which expands this panel
                    ' again, so each case must set it. Here only the property grid shows, bound to
                    ' a new fileProperties object.
                    frmAppOptions.SplitContainer1.Panel1Collapsed = True
                    frmAppOptions.PropertyGrid1.SelectedObject = New fileProperties
                    frmAppOptions.Text = "File Properies (Read-Only)"
                    frmAppOptions.ShowDialog()
                Catch ex As Exception
                End Try

            Case "&About..."
                frmAboutBox.ShowDialog()

            Case "Script Editor..."
                frmSCREditor.ShowDialog()

            Case "Go To Tuner Express Files..."
                Try
                    ' This opens the user folder in Windows Explorer; a failure to start it is
                    ' ignored.
                    System.Diagnostics.Process.Start("explorer.exe", userFolder)
                Catch ex As Exception
                End Try

            Case "Comparison..."
                frmComparison.ShowDialog()


            Case "Loopback Test..."
                frmLoopTest.ShowDialog()

            Case "Debug..."
                ' The debug window is modeless and is kept on top so it stays visible while the
                ' main window is in use.
                frmDebug.Show()
                frmDebug.TopMost = True

            Case "Hex Editor..."
                Try
                    ToolsToolStripMenuItem.HideDropDown()
                    Dim table As New DataTable
                    ' The column names come from Hex(i), so the sixteen columns are "0" through
                    ' "9" and then "A" through "F".
                    For i As Integer = 0 To &HF
                        table.Columns.Add(Hex(i))
                    Next
                    ' Each row holds 16 bytes as two-digit hex text, with the byte at offset
                    ' i*16+j; offset &H25 lands in row 2, column "5". A last row of fewer than 16
                    ' bytes leaves its other cells empty. Any exception, for example with no data
                    ' loaded, is swallowed and the editor still opens.
                    For i As Integer = 0 To ((ROMData.Length + 15) \ 16) - 1
                        Dim newrow As DataRow = table.NewRow
                        For j As Integer = 0 To &HF
                            If j + i * 16 < ROMData.Length Then
                                newrow(j) = ROMData(j + i * 16).ToString("X2")
                            End If
                        Next
                        table.Rows.Add(newrow)
                    Next
                    ' The table is kept in ROMDataTable, not only bound to the grid, so other code
                    ' can reach the cells the editor shows.
                    ROMDataTable = table
                    frmHexEditor.DataGridView1.DataSource = ROMDataTable
                Catch ex As Exception
                End Try
                frmHexEditor.ShowDialog()

            Case "Battery Status..."
                Dim BatteryPowerStatus As Windows.Forms.PowerStatus = Windows.Forms.SystemInformation.PowerStatus
                ' BatteryLifePercent is a fraction from 0 to 1, so a value of 0.75 is reported as
                ' 75%.
                Dim batteryLife As Single = BatteryPowerStatus.BatteryLifePercent
                Dim BRT As Single = BatteryPowerStatus.BatteryFullLifetime

                Dim batteryReport As String = ""

                batteryReport += vbCrLf & "Total battery power remaining: " & batteryLife * 100 & "%"
                batteryReport += vbCrLf

                ' When the power line status is Unknown, the report shows no charge-status line.
                If BatteryPowerStatus.PowerLineStatus = Windows.Forms.PowerLineStatus.Online Then
                    batteryReport += vbCrLf & "Battery charge status: Charging"
                ElseIf BatteryPowerStatus.PowerLineStatus = Windows.Forms.PowerLineStatus.Offline Then
                    batteryReport += vbCrLf & "Battery charge status: Not charging"
                End If

                MessageBox.Show(batteryReport, "Battery Status", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case "Test Button!!!"
                MsgBox("Test Button!!!")
                ' This reads the selection color of the datalogger chart's first chart area cursor
                ' and shows it in a message box.
                Dim x As System.Drawing.Color = frmDatalogger.Chart1.ChartAreas(0).CursorX.SelectionColor

                MsgBox(x.ToString)

            Case "&Open Data", "Open &Data File"
                'Do File Saving
                If ROM_Open = True Then
                    If ROM_Modified = True Then
                        ' Yes saves by re-entering this handler through the "&Save" case; Cancel
                        ' leaves before any dialog opens. Yes leaves if the data is still
                        ' modified after the save; otherwise both fall through and clear the
                        ' modified flag.
                        Select Case MessageBox.Show("Data File has been modified, would you like to Save before closing?", "Save before closing?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            Case DialogResult.Yes
                                SaveToolStripMenuItem.PerformClick()
                                If ROM_Modified = True Then Exit Sub
                            Case DialogResult.No
                            Case DialogResult.Cancel
                                Exit Sub
                        End Select

                        ROM_Modified = False
                        ModifiedToolStripStatusLabel.Text = ""
                    End If
                End If

                ' The open dialog always starts in the user folder, regardless of where the last
                ' file came from.
                OpenFileDialog.InitialDirectory = userFolder
                If (OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                    'close currently open file
                    If ROM_Open = True Then CloseFileToolStripMenuItem.PerformClick()
                    ' If the current file is still open after the close attempt, the command stops
                    ' and the new file is not opened.
                    If ROM_Open = True Then Exit Sub
                    ' The third argument is the result of checkAutoLoad for the chosen path,
                    ' worked out before the open begins.
                    File_Operations("Open File", OpenFileDialog.FileName, checkAutoLoad(OpenFileDialog.FileName))
                End If

            Case "Open Data &Handler", "Open &Handler"
                FileToolStripMenuItem.HideDropDown()
                OpenHandlerDialog.InitialDirectory = userFolder

                If (OpenHandlerDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    ' The script language is set to VBScript before the handler file loads.
                    ScriptControl1.Language = "VBScript"
                    LoadHandler(OpenHandlerDialog.FileName, True)
                    ' An already open file is reloaded so the newly loaded handler processes it.
                    If ROM_Open = True Then File_Operations("Reload File", "", "")
                End If

            Case "&Save"
                Try
                    If isRegistered Then
                        ' GetInputState returns nonzero when input messages are waiting; pumping
                        ' them first lets the UI catch up before the save.
                        If GetInputState() <> 0 Then
                            System.Windows.Forms.Application.DoEvents()
                        End If
                        ' A return of -1 from romSaveFile counts as a failure, and the modified
                        ' flag stays set. Any other value counts as success and clears it, which
                        ' is what the open command checks after it triggers a save.
                        If cls.romSaveFile(0) = -1 Then
                            ' Any exception in the save path is caught with no message shown.
                            NotificationManager.Show(Me.ActiveMdiChild, "Error Saving Data!!!", Color.Red, 800)
                        Else
                            NotificationManager.Show(Me.ActiveMdiChild, "Data Saved Successfully", Color.Blue, 800)
                            ROM_Modified = False
                            ModifiedToolStripStatusLabel.Text = ""
                        End If
                    Else
                        MessageBox.Show("Please Register software to enable saving of data.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                Catch ex As Exception

                End Try


            Case "Save &As"
                Try
                    If isRegistered Then
                        ' The dialog is pre-filled with the current path; a file that has never
                        ' been saved starts in the user folder.
                        SaveFileDialog.FileName = FileLocation
                        If FileLocation = "" Then
                            SaveFileDialog.InitialDirectory = userFolder
                        End If
                        If (SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                            FileLocation = SaveFileDialog.FileName
                            ' Mid is 1-based and LastIndexOf is 0-based, so adding 2 starts the
                            ' title just after the last backslash. For "C:\d\x.bin" the index is
                            ' 4, and Mid from 6 gives "x.bin". With no backslash the index is -1,
                            ' and the title becomes the whole path.
                            FileTitle = Mid(FileLocation, SaveFileDialog.FileName.LastIndexOf("\") + 2)

                            If GetInputState() <> 0 Then
                                System.Windows.Forms.Application.DoEvents()
                            End If
                            If cls.romSaveFile(1) = -1 Then
                                NotificationManager.Show(Me.ActiveMdiChild, "Error Saving Data!!!", Color.Red, 800)
                            Else
                                ROM_Modified = False
                                ModifiedToolStripStatusLabel.Text = ""
                                ' The navigation tree and, when the setting allows, the window
                                ' caption are renamed to match the new file title.
                                frmNavigation.TreeView1.Nodes.Item("NodeFiles").Nodes.Item("NodeDataFile").Text = "Data File: " + FileTitle

                                If My.Settings.MainDisplayName = True Then
                                    Me.Text = "Tuner Express <" & FileTitle & ">"
                                End If

                                NotificationManager.Show(Me.ActiveMdiChild, "Data Saved Successfully", Color.Blue, 800)
                            End If
                        End If


                        ' The recent-files update below sits outside the dialog check, so it runs
                        ' with the current FileLocation even when the dialog is cancelled or the
                        ' save fails.
                        Dim RecentFilesToBeSaved As String = ""
                        Dim RecentFilesIndexNumber As Integer = 0

                        ' The stored list is one path per line, and the menu items are assumed to
                        ' follow the same order, because a match removes the menu item at the same
                        ' position.
                        For Each line As String In Split(My.Settings.RecentFiles, vbCrLf)
                            ' If the path is already listed, it is moved to the top. The saved
                            ' text is then rebuilt from the menu items themselves, with no
                            ' trailing line break, and the loop is left.
                            If line = FileLocation Then
                                'remove 
                                RecentToolStripMenuItem.DropDownItems.RemoveAt(RecentFilesIndexNumber)

                                'add line to top
                                RecentToolStripMenuItem.DropDownItems.Insert(0, New System.Windows.Forms.ToolStripMenuItem(FileLocation))
                                RecentFilesToBeSaved = ""
                                For Each item1 As ToolStripDropDownItem In RecentToolStripMenuItem.DropDownItems
                                    If RecentFilesToBeSaved = "" Then
                                        RecentFilesToBeSaved = item1.Text
                                    Else
                                        RecentFilesToBeSaved &= vbCrLf & item1.Text
                                    End If
                                Next
                                GoTo SaveRecentFiles
                            End If

                            RecentFilesIndexNumber += 1
                            ' The first six entries are copied into the new list, each with a line
                            ' break. For each non-empty entry beyond six, the last menu item is
                            ' removed so the menu shrinks by one for that entry.
                            If RecentFilesIndexNumber <= 6 And line <> vbCrLf Then
                                RecentFilesToBeSaved &= line & vbCrLf
                            ElseIf RecentFilesIndexNumber > 6 And line <> vbCrLf And line <> "" Then
                                RecentToolStripMenuItem.DropDownItems.RemoveAt(RecentToolStripMenuItem.DropDownItems.Count - 1)
                            End If
                        Next
                        ' The new path goes on top. For a stored list of "A" and "B" and a new
                        ' path "C", the result is "C", "A", "B" plus a trailing line break.
                        RecentFilesToBeSaved = FileLocation & vbCrLf & RecentFilesToBeSaved
                        RecentToolStripMenuItem.DropDownItems.Insert(0, New System.Windows.Forms.ToolStripMenuItem(FileLocation))
SaveRecentFiles:
                        My.Settings.RecentFiles = RecentFilesToBeSaved
                    Else
                        MessageBox.Show("Please Register software to enable saving of data.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Catch ex As Exception
                End Try

            Case "Close File"
                ' The other open commands reach this case through the close menu item's
                ' PerformClick.
                File_Operations("Close File", "", "")

            Case "E&xit"
                Application.Exit()

            Case "Files"
                frmFiles.Show(DockPanel1)

            Case "Navigation Panel"
                frmNavigation.Show(DockPanel1)

            Case "Table Module"
                frmTables.Show(DockPanel1)

            Case "Parameter Module"
                frmOptions.Show(DockPanel1)

            Case "Data Module"
                frmDatalogger.Show(DockPanel1)

            Case "Data Gauges"
                frmDataGauges.Show(DockPanel1)

            Case "Table Module-old"
                ' Checked and Tag are kept in step. Tag is what "View &All..." reads, so it must
                ' change whenever Checked does.
                If TableWindowToolStripMenuItem.Checked = False Then
                    TableWindowToolStripMenuItem.Checked = True
                    TableWindowToolStripMenuItem.Tag = "Checked"
                    ' changingTables is set before the table form becomes visible, so it is
                    ' already in place when the form is shown.
                    frmTables.changingTables = True
                    frmTables.Visible = True
                Else
                    TableWindowToolStripMenuItem.Checked = False
                    TableWindowToolStripMenuItem.Tag = "Not Checked"
                    frmTables.Visible = False
                End If

            Case "Parameter Module-old"
                If OptionWindowToolStripMenuItem.Checked = False Then
                    OptionWindowToolStripMenuItem.Checked = True
                    OptionWindowToolStripMenuItem.Tag = "Checked"
                    frmOptions.Visible = True
                Else
                    OptionWindowToolStripMenuItem.Checked = False
                    OptionWindowToolStripMenuItem.Tag = "Not Checked"
                    frmOptions.Visible = False
                End If

            Case "Data Module-old"
                If DataloggingWindowToolStripMenuItem.Checked = False Then
                    DataloggingWindowToolStripMenuItem.Checked = True
                    DataloggingWindowToolStripMenuItem.Tag = "Checked"
                    frmDatalogger.Visible = True
                Else
                    DataloggingWindowToolStripMenuItem.Checked = False
                    DataloggingWindowToolStripMenuItem.Tag = "Not Checked"
                    frmDatalogger.Visible = False
                End If

            Case "View &All..."
                ' Each view item tagged "Not Checked" is clicked, so its own case runs and
                ' switches it on. The dashboard items are excluded because clicking them would
                ' open other UI.
                For Each Item As ToolStripItem In ViewToolStripMenuItem.DropDownItems
                    If Item.Text <> "View &All..." And Item.Tag Is "Not Checked" And Item.Text <> "Select Dashboard" And Item.Text <> "Dashboard Manager..." Then
                        Item.PerformClick()
                    End If
                Next

            Case "Dashboard Manager..."
                frmDashboardManager.ShowDialog()

            Case "Save Current Dashboard"
                'Do nothing

            Case "&Options..."
                ' The settings panel hidden by "Properties..." is shown again, because both
                ' commands use the same form.
                frmAppOptions.SplitContainer1.Panel1Collapsed = False
                frmAppOptions.Text = "Application Settings"
                frmAppOptions.ShowDialog()

            Case "Licensing"
                ' "Licensing" and "&Registration..." both open the same form.
                frmRegistration.ShowDialog()

            Case "&Registration..."
                frmRegistration.ShowDialog()

            Case "Tuner Express Manual..."
                Try
                    ' The manual is opened with the system's default handler for PDF files; any
                    ' failure, such as a missing file, is shown as an error message.
                    System.Diagnostics.Process.Start(deploymentFolder + "\User Guides\Tuner Express Manual.pdf")
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select

    End Sub

    Private Sub WindowToolStripMenuItem_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles WindowToolStripMenuItem.DropDownItemClicked
        'Windows menu 
        Select Case e.ClickedItem.Text
            Case "Cascade"
                ' These four captions map directly to the MDI layout modes of the main window; any
                ' other caption does nothing.
                Me.LayoutMdi(MdiLayout.Cascade)

            Case "Tile Horizontally"
                Me.LayoutMdi(MdiLayout.TileHorizontal)

            Case "Tile Vertically"
                Me.LayoutMdi(MdiLayout.TileVertical)

            Case "Arrange"
                Me.LayoutMdi(MdiLayout.ArrangeIcons)

        End Select

    End Sub



End Class
