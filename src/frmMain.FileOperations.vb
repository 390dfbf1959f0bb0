Imports MSScriptControl
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Code to Support The File Menu."
    ''' <summary>
    ''' Picks a handler script for a data file from the auto-load rules file, where each line is
    ''' "operator;pattern;handler path". Rules are tried in file order, and the first match with a
    ''' non-empty handler path wins. Returns "" when nothing matches, when the chosen handler file
    ''' does not exist, or on any error. A recognised operator on a line that lacks the fields it
    ''' reads counts as an error.
    ''' </summary>
    Private Function checkAutoLoad(ByVal iDataFileLocation As String)
        Try

            'loads the data file name
            Dim sDataFileName As String = System.IO.Path.GetFileName(iDataFileLocation)
            Dim iHandlerFileLocation As String = ""

            'this loop is to read the lines from the ini file.
            Dim ruleLines As String() = System.IO.File.ReadAllLines(frmAutoLoadRules.iAutoLoadFile)

            ' Split always gives at least one element, so blank lines and unknown operators fall
            ' through the Select without matching.
            For iCount = 0 To ruleLines.Length - 1
                Dim ruleFields() As String = Split(ruleLines(iCount), ";")

                Select Case ruleFields(0)
                    ' The location rules compare the full path; the rules below compare only the
                    ' file name.
                    Case "location equals"
                        If iDataFileLocation = ruleFields(1) Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    Case "location does not equal"
                        If Not (iDataFileLocation = ruleFields(1)) Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    Case "equals"
                        If sDataFileName = ruleFields(1) Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    Case "does not equal"
                        If Not (sDataFileName = ruleFields(1)) Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    ' InStr returns 1 for an empty pattern, so an empty "contains" pattern matches
                    ' every name.
                    Case "contains"
                        If InStr(sDataFileName, ruleFields(1)) > 0 Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    Case "does not contain"
                        ' False converts to 0 here, so this matches when InStr finds no
                        ' occurrence.
                        If InStr(sDataFileName, ruleFields(1)) = False Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    Case "begins with"
                        Dim iLength As Integer = Len(ruleFields(1))
                        ' Mid returns the whole name when the pattern is longer, so that case
                        ' simply does not match.
                        If Mid(sDataFileName, 1, iLength) = ruleFields(1) Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    Case "does not begin with"
                        Dim iLength As Integer = Len(ruleFields(1))
                        If Not (Mid(sDataFileName, 1, iLength) = ruleFields(1)) Then
                            iHandlerFileLocation = ruleFields(2)
                        End If
                    Case "ends with"
                        Try
                            Dim iStart As Integer
                            Dim iLength As Integer = Len(ruleFields(1))
                            ' Example: the name "engine.bin" (10 chars) with ".bin" (4) gives
                            ' start 7, and Mid reads ".bin". A pattern longer than the name makes
                            ' start zero or negative. Mid then throws and the catch skips the
                            ' rule.
                            iStart = Len(sDataFileName) - iLength + 1
                            If Mid(sDataFileName, iStart, iLength) = ruleFields(1) Then
                                iHandlerFileLocation = ruleFields(2)
                            End If
                        Catch ex As Exception
                        End Try
                    Case "does not end with"
                        Try
                            Dim iStart As Integer
                            Dim iLength As Integer = Len(ruleFields(1))
                            ' As above, a pattern longer than the name throws, and the rule is
                            ' skipped rather than counted as a match.
                            iStart = Len(sDataFileName) - iLength + 1
                            If Not (Mid(sDataFileName, iStart, iLength) = ruleFields(1)) Then
                                iHandlerFileLocation = ruleFields(2)
                            End If
                        Catch ex As Exception
                        End Try
                End Select

                ' A rule with an empty handler field sets nothing, so the search goes on past it.
                If iHandlerFileLocation <> "" Then
                    Exit For
                End If

            Next

            ' A matched handler path that does not exist is discarded; later rules are not tried.
            If Not System.IO.File.Exists(iHandlerFileLocation) Then
                iHandlerFileLocation = ""
            End If

            Return iHandlerFileLocation

        Catch ex As Exception

            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Runs one File menu action named by iOperation: "Close File", "Reload File", "Open File" or
    ''' "Open From Hardware". Any other text does nothing. iHandler is used only by Open File.
    ''' </summary>
    Public Sub File_Operations(ByVal iOperation As String, Optional ByVal iLocation As String = "", Optional ByVal iHandler As String = "")

        'this subroutine preforms the basic neccesary opperations for the File menu


        Dim iResponse As Integer

        ' Anything thrown and not caught below is reported here with a message, and state is
        ' left as far as the failing step got.
        Try

            Select Case iOperation

                Case "Close File"

                    'identify if a file is open prior to waisting time, if no file is open then nothing special to only close current windows
                    If ROM_Open = True Then

                        'Identify if a File is Linked to the RS-232, if it is ask if disconect is appropriate
                        If frmRS232.ConnectToolStripButton.Checked Then
                            iResponse = MessageBox.Show("Currently logging RS-232 data through Linked Channels, closing File will Disconnect logging." + vbNewLine + vbNewLine + "Continue???", "Quit Logging?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            ' Yes falls through and the close carries on.
                            Select Case iResponse
                                Case DialogResult.Yes
                                Case DialogResult.No
                                    Exit Sub
                            End Select
                        End If

                        'Find out if data file has been modified.
                        If ROM_Modified = True Then
                            iResponse = MessageBox.Show("Data File has been modified, would you like to Save before closing?", "Save before closing?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                            ' Yes saves and then closes (a failed or refused save aborts), Cancel
                            ' aborts, and No closes without saving.
                            Select Case iResponse
                                Case DialogResult.Yes
                                    SaveToolStripMenuItem.PerformClick()
                                    If ROM_Modified = True Then Exit Sub
                                Case DialogResult.Cancel
                                    Exit Sub
                                Case DialogResult.No
                                Case Else
                            End Select
                        End If

                        'clear forms and variables.
                        frmTables.clearUndoRedo()
                        frmOptions.clearUndoRedo()
                        cls.Identified = False

                        '   clear the parents nodes and child nodes arrays.
                        Array.Clear(cls.ParentNode, 0, 60)
                        ' Array.Clear throws if a range runs past the end of its array. That would
                        ' end the close in the outer catch with ROM_Open still True.
                        Array.Clear(cls.ChildNode, 0, 60)
                        Array.Clear(cls.ChildNode, 1, 60)


                        Array.Clear(ROMData, 0, ROMData.Length)

                        'sets the app main caption text (if mdi setting allows).
                        frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataFile").Text = "Data File: {none}"
                        If My.Settings.MainDisplayName = True Then Text = "Tuner Express"

                        cls.ParentNum = 0
                        cls.ChildNum = 0

                        FileLocation = ""
                        FileTitle = ""

                        'Get rid of tables and options window
                        If TableWindowToolStripMenuItem.Checked Then TableWindowToolStripMenuItem.PerformClick()
                        If OptionWindowToolStripMenuItem.Checked Then OptionWindowToolStripMenuItem.PerformClick()

                        'Clear Forms
                        frmTables.frmTables_ClearForm()
                        frmOptions.frmOptions_ClearForm()
                        frmRS232.frmRS232_ClearForm()
                        frmNavigation.frmNavigation_ClearForm()

                        ' Cleared only after the forms, so a failure above leaves the file marked
                        ' open.
                        ROM_Open = False
                        ROM_Modified = False

                        ModifiedToolStripStatusLabel.Text = ""
                        SaveToolStripMenuItem.Enabled = False
                        SaveAsToolStripMenuItem.Enabled = False
                        CloseFileToolStripMenuItem.Enabled = False
                    End If


                'nicely shortcuts to a close and open of file when reload.
                Case "Reload File"

                    'Identify if a File is Linked to the RS-232, if it is ask if disconect is appropriate
                    If frmRS232.ConnectToolStripButton.Checked Then
                        iResponse = MsgBox("Currently logging RS-232 data through Linked Channels, reloading File will Disconnect logging." + vbNewLine + vbNewLine + "Continue???", vbYesNo, "Quit Logging?")
                        Select Case iResponse
                            Case MsgBoxResult.Yes
                            Case MsgBoxResult.No
                                Exit Sub
                        End Select
                    End If

                    'clear forms and variables
                    frmTables.clearUndoRedo()
                    frmOptions.clearUndoRedo()
                    frmTables.frmTables_ClearForm()
                    frmOptions.frmOptions_ClearForm()
                    frmRS232.frmRS232_ClearForm()
                    frmNavigation.frmNavigation_ClearForm()

                    ' Reload does not read the file again. The handler reruns Identify_File over
                    ' the bytes already in ROMData, and there is no prompt about unsaved edits.
                    LoadHandler(currentScript, False)

                    ' GetInputState reports pending mouse or keyboard input, and messages are
                    ' pumped only then. This also lets menu clicks run before the action finishes.
                    If GetInputState() <> False Then Application.DoEvents()

                    ScriptControl1.Run("Identify_File")

                    frmTables.frmTables_ViewStyle("Reload")
                    frmOptions.frmOptions_ViewStyle("Reload")
                    SaveToolStripMenuItem.Enabled = True
                    SaveAsToolStripMenuItem.Enabled = True
                    CloseFileToolStripMenuItem.Enabled = True

                Case "Open File"

                    Try

                        Dim iPreviousLocation As String = FileLocation
                        Dim iPreviousTitle As String = FileTitle
                        Dim iPreviousData As Byte() = ROMData
                        FileLocation = iLocation
                        FileTitle = System.IO.Path.GetFileName(iLocation)

                        If GetInputState() <> False Then Application.DoEvents()

                        If System.IO.File.Exists(FileLocation) Then

                            'void all heaving and lifting capacity if a user tries to open massive files since we can not control that, current debug guess would be less than 2 MB
                            Try
                                ROMData = System.IO.File.ReadAllBytes(FileLocation)
                                Dim dt As New DataTable
                                Dim dr As DataRow
                                For column As Integer = 0 To 15
                                    dt.Columns.Add(Hex(column))
                                Next
                                ' One row per 16 bytes, so 32768 bytes give 2048 rows. A last
                                ' row of fewer than 16 bytes leaves its other cells empty.
                                For row As Integer = 0 To ((ROMData.Length + 15) \ 16) - 1
                                    dr = dt.NewRow
                                    For column As Integer = 0 To 15
                                        If column + (row * 16) < ROMData.Length Then
                                            dr(column) = ROMData(column + (row * 16)).ToString("X2")
                                        End If
                                    Next
                                    dt.Rows.Add(dr)
                                Next

                                ROMDataTable = dt

                                frmHexEditor.DataGridView1.DataSource = ROMDataTable

                                frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataFile").Text = "Data File: " + FileTitle

                                If My.Settings.MainDisplayName = True Then Text = "Tuner Express <" + FileTitle + ">"

                            Catch ex As Exception
                                ' Any read or table failure is reported. A failed read keeps the
                                ' previous file's location and stops here; a table failure continues
                                ' below with the bytes that were read.
                                frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataFile").Text = "Data File: " + FileTitle + " (read-only)"
                                MsgBox(ex.Message)
                                If ROMData Is iPreviousData Then
                                    FileLocation = iPreviousLocation
                                    FileTitle = iPreviousTitle
                                    frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataFile").Text = If(ROM_Open, "Data File: " + FileTitle, "Data File: {none}")
                                    Exit Sub
                                End If
                            End Try

                            ' UBound is the last index, so a 32768-byte file gives ROMLength
                            ' 32767. That value is the progress bar maximum.
                            ROMLength = UBound(ROMData)

                            ToolStripProgressBar.Maximum = CInt(ROMLength)
                            ToolStripProgressBar.Visible = True
                            ProgressLabel.Visible = True

                            Dim iLabelText As String = ""

                            ' This loop reads nothing; it only drives the progress display. The
                            ' label text changes once per 1000 bytes, so the bar update and
                            ' DoEvents run about Length/1000 times. For example, 32768 bytes give
                            ' 33 updates (0KB through 32KB).
                            For i = 0 To UBound(ROMData)
                                iLabelText = "Reading Data...(" + CStr(Fix(i / 1000)) + "KB of " + CStr(Fix(UBound(ROMData) / 1000)) + "KB)"

                                If Not (iLabelText = ProgressLabel.Text) Then
                                    ProgressLabel.Text = iLabelText
                                    ToolStripProgressBar.Value = i
                                    Application.DoEvents()
                                End If
                            Next

                            ToolStripProgressBar.Visible = False
                            ProgressLabel.Visible = False

                        Else

                            ToolStripProgressBar.Visible = False

                            frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataFile").Text = "Data File: {none}"
                            If My.Settings.MainDisplayName = True Then Text = "Tuner Express"

                            MessageBox.Show("Data File was not found!" + vbNewLine + vbNewLine + FileLocation, "Error Opening File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Exit Sub

                        End If

                        'clear undo and redo arrays from frmTables and frmOptions
                        frmTables.clearUndoRedo()
                        frmOptions.clearUndoRedo()

                        Dim iNewRecentFiles As String = ""

                        'On the other hand its time to check and update the Recent Files Vector
                        Dim iCount As Integer = 0

                        ' RecentFiles holds paths separated by newlines, in the same order as the
                        ' Recent menu items. The index counted here is used to remove the matching
                        ' menu item.
                        For Each iInlineRecentFile In Split(My.Settings.RecentFiles, vbNewLine)
                            If iInlineRecentFile = FileLocation Then
                                'file was recent but not at the top of the list to all we need to do is move it
                                RecentToolStripMenuItem.DropDownItems.RemoveAt(iCount)
                                RecentToolStripMenuItem.DropDownItems.Insert(0, New System.Windows.Forms.ToolStripMenuItem(FileLocation))

                                iNewRecentFiles = ""
                                For Each MenuItm As ToolStripDropDownItem In RecentToolStripMenuItem.DropDownItems
                                    If iNewRecentFiles = "" Then
                                        iNewRecentFiles = MenuItm.Text
                                    Else
                                        iNewRecentFiles = iNewRecentFiles + vbNewLine + MenuItm.Text
                                    End If
                                Next

                                'exit for loop
                                GoTo Save_Recent_Files
                            End If
                            iCount += 1
                            ' Keeps the first six entries. The new file is then prepended, so the
                            ' list holds at most seven, and menu items past the sixth are dropped
                            ' to match.
                            If iCount <= 6 And iInlineRecentFile <> vbNewLine Then iNewRecentFiles = iNewRecentFiles + iInlineRecentFile + vbNewLine
                            If iCount > 6 And iInlineRecentFile <> vbNewLine And iInlineRecentFile <> "" Then RecentToolStripMenuItem.DropDownItems.RemoveAt(RecentToolStripMenuItem.DropDownItems.Count - 1)
                        Next

                        'file was not recent and must be added to the top file vector
                        iNewRecentFiles = FileLocation + vbNewLine + iNewRecentFiles
                        RecentToolStripMenuItem.DropDownItems.Insert(0, New System.Windows.Forms.ToolStripMenuItem(FileLocation))

Save_Recent_Files:
                        'Fetch and apply the recent files data to the menu in the form of My.Settings, this will autosave upon close
                        My.Settings.RecentFiles = iNewRecentFiles

                        ' A file that is already open stops here. By this point the bytes, hex
                        ' view and recent list have been replaced, but no handler has run. Callers
                        ' close first to get a full open.
                        If ROM_Open = True Then Exit Sub

                        'clear the tables window of old data inthis case it is anal but still
                        frmTables.TablesComboBox.Tag = ""

                        ' An empty iHandler falls back to currentScript. This includes the "" that
                        ' checkAutoLoad returns when no rule matches.
                        If iHandler = "" Then
                            LoadHandler(currentScript, True)
                        Else
                            LoadHandler(iHandler, True)
                        End If

                        ' Identification runs only once the handler has set a script language.
                        If ScriptControl1.Language <> "" Then
                            'Identify the tables and other junk
                            ScriptControl1.Run("Identify_File")
                        End If

                        'check the species and display frmTables if the opperation was succesfully completed ie identified
                        ROM_Open = True
                        'Load the Tuner Handler if it was found may be moot point now

                        If System.IO.File.Exists(My.Settings.StartupHandler) And System.IO.File.Exists(My.Settings.StartupFile) Then
                            ' Both blocks may run; "Startup" is applied after "Reload" when a
                            ' handler was found.
                            frmTables.frmTables_ViewStyle("Reload")
                            frmOptions.frmOptions_ViewStyle("Reload")
                        End If

                        'check to see if a handler was found the the Tables and options menu item has been checked yet.
                        If HandlerLocation <> "" Then
                            frmTables.frmTables_ViewStyle("Startup")
                            frmOptions.frmOptions_ViewStyle("Startup")
                        End If

                        SaveToolStripMenuItem.Enabled = True
                        SaveAsToolStripMenuItem.Enabled = True
                        CloseFileToolStripMenuItem.Enabled = True

                        ' A Tag of Nothing compares equal to "" here, so no sound plays for it.
                        If frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeHandlerFile").Tag <> "" And My.Settings.SoundMute = False Then My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)

                    Catch ex As Exception

                        ' A failure disables the save and close items but leaves ROM_Open and
                        ' FileLocation as they were.
                        SaveToolStripMenuItem.Enabled = False
                        SaveAsToolStripMenuItem.Enabled = False
                        CloseFileToolStripMenuItem.Enabled = False

                        If My.Settings.SoundMute = False Then My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)

                        MessageBox.Show(ex.Message, "Data File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try


                ' Expects ROMData and FileTitle to have been filled by the caller. It reads no
                ' file, builds no hex table and leaves the recent list alone.
                Case "Open From Hardware"
                    Try

                        'clear undo and redo arrays from frmTables and frmOptions
                        frmTables.clearUndoRedo()
                        frmOptions.clearUndoRedo()
                        frmTables.frmTables_ClearForm()
                        frmOptions.frmOptions_ClearForm()
                        frmRS232.frmRS232_ClearForm()
                        frmNavigation.frmNavigation_ClearForm()

                        If GetInputState() <> False Then Application.DoEvents()

                        ROMLength = UBound(ROMData)

                        ToolStripProgressBar.Maximum = CInt(ROMLength)
                        frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataFile").Text = "Data File: " + FileTitle
                        If My.Settings.MainDisplayName = True Then Text = "Tuner Express <" + FileTitle + ">"

                        'clear the tables window of old data inthis case it is anal but still
                        frmTables.TablesComboBox.Tag = ""

                        LoadHandler(currentScript, False)

                        If ScriptControl1.Language <> "" Then
                            ScriptControl1.Run("Identify_File")
                        End If

                        ROM_Open = True

                        frmTables.frmTables_ViewStyle("Startup")
                        frmOptions.frmOptions_ViewStyle("Startup")
                        SaveToolStripMenuItem.Enabled = True
                        SaveAsToolStripMenuItem.Enabled = True
                        CloseFileToolStripMenuItem.Enabled = True

                        If My.Settings.SoundMute = False Then My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)

                    Catch ex As Exception

                        SaveToolStripMenuItem.Enabled = False
                        SaveAsToolStripMenuItem.Enabled = False
                        CloseFileToolStripMenuItem.Enabled = False

                        If My.Settings.SoundMute = False Then My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)

                        MsgBox(Err.Description)
                    End Try


                Case Else

            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region

#Region " Code to support Window Menu."


    Private Sub WindowToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowToolStripMenuItem.DropDownOpening
        RefreshWindowList()
    End Sub

    ''' <summary>
    ''' Rebuilds the Window menu each time it opens. The cascade and tile items and the separator
    ''' stay, and one item is appended per visible MDI child, checked for the active one.
    ''' </summary>
    Public Sub RefreshWindowList()

        'clean up the old data, anad leave the static main window list
        Dim iWindowCount As Integer = MdiChildren.Count

        'cleanup old windows
        Dim CurrentListCount As Integer = WindowToolStripMenuItem.DropDownItems.Count
        ' Walks backwards so RemoveAt does not shift items not yet visited.
        For J As Integer = CurrentListCount - 1 To 0 Step -1
            Dim menuItem As ToolStripItem = WindowToolStripMenuItem.DropDownItems(J)
            If menuItem Is CascadeToolStripMenuItem Or menuItem Is TileHorizontallyToolStripMenuItem Or menuItem Is TileVerticallyToolStripMenuItem Or menuItem Is WindowToolStripSeparator Then
            Else
                WindowToolStripMenuItem.DropDownItems.RemoveAt(J)
            End If

        Next

        If iWindowCount > 0 Then
            For Each frm As Form In MdiChildren
                If frm.Visible Then
                    Dim menuItem As New ToolStripMenuItem
                    menuItem.Text = frm.Text
                    ' The form reference in Tag is what the click handler activates.
                    menuItem.Tag = frm

                    If frm Is ActiveMdiChild Then menuItem.Checked = True

                    AddHandler menuItem.Click, AddressOf WindowMenuItemClicked

                    WindowToolStripMenuItem.DropDownItems.Insert(WindowToolStripMenuItem.DropDownItems.Count, menuItem)

                End If
            Next
        End If

    End Sub

    Private Sub WindowMenuItemClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim menuItem As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim frm As Form = TryCast(menuItem.Tag, Form)
        If frm IsNot Nothing Then frm.Activate()

    End Sub

#End Region

#Region " Recent File List Code, also includes the calltree for Plugins "


    ''' <summary>
    ''' Closes first so that ROM_Open is False and Open File goes on to run the handler. The
    ''' auto-load rules may pick a handler; otherwise currentScript is used.
    ''' </summary>
    Public Sub RecentFiles_Click(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles RecentToolStripMenuItem.DropDownItemClicked

        'reset all views to make menuing work way more abetter
        CloseFileToolStripMenuItem.PerformClick()
        If ROM_Open = True Then Exit Sub

        'appends the new file to the top and corrects does not add duplicates

        File_Operations("Open File", e.ClickedItem.Text, checkAutoLoad(e.ClickedItem.Text))

    End Sub

    Public Sub RecentHandler_Click(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Recent2ToolStripMenuItem.DropDownItemClicked

        ' With a file open, the chosen handler becomes currentScript and is rerun over the loaded
        ' data; otherwise it is only loaded.
        If ROM_Open = True Then
            currentScript = e.ClickedItem.Text
            File_Operations("Reload File")
        Else
            LoadHandler(e.ClickedItem.Text, True)
        End If

    End Sub

    Public Sub PluginMenu_Click(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ScriptsToolStripMenuItem.DropDownItemClicked
        Select Case e.ClickedItem.Text
            Case "Plugin Manager"
                frmPluginManager.ShowDialog()
            Case Else

                For I = 0 To PluginsLoaded - 1

                    If e.ClickedItem.Text = PluginName(I) Then

                        ' Reset drops the previous plugin's code and objects before this one is
                        ' loaded.
                        PluginScript.Reset()
                        PluginScript.Language = PluginLanguage(I)


                        ' With AddMembers True, the plugin can call the members of cls by name
                        ' without the "File." prefix.
                        PluginScript.AddObject("File", cls, True)

                        'load each plugin script into the scriptcontrol1 object
                        If System.IO.File.Exists(PluginLocation(I)) Then
                            PluginScript.AddCode(System.IO.File.ReadAllText(PluginLocation(I)))
                        Else
                            MsgBox("Plugin cannot be found!" + vbNewLine + vbNewLine + PluginLocation(I))
                            Exit Sub
                        End If

                        ' Passes the plugin's folder with its trailing backslash, e.g.
                        ' "Plugins\Gauge\run.vbs" gives "Plugins\Gauge\". A path with no backslash
                        ' gives "". Errors raised by the plugin are not caught here.
                        PluginScript.Run("Run_Plugin", Mid(PluginLocation(I), 1, PluginLocation(I).LastIndexOf(System.IO.Path.DirectorySeparatorChar) + 1))
                        ' Ends the loop after the first plugin whose name matches.
                        I = PluginsLoaded

                    End If

                Next
        End Select
    End Sub

#End Region

End Class
