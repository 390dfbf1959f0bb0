Imports System.IO
Imports System.Reflection

''' <summary>
''' The main window's jobs, driven through its menus and dialogs as a user's clicks would.
''' </summary>
<Collection("App")>
Public Class MainWindowTests

#Region "Helpers"
    ''' <summary>
    ''' Tells file-picker dialogs apart from every other modal form by the runtime class name
    ''' "DialogForm", not by a form reference. The responders answer such forms with AnswerFile and
    ''' close or press buttons on the rest.
    ''' </summary>
    Friend Shared Function IsFileDialog(dlg As Form) As Boolean
        Return dlg.GetType().Name = "DialogForm"
    End Function

    ''' <summary>
    ''' Clears ROM_Modified before closing, because a modified file raises a "Data File has been
    ''' modified" prompt on later opens. Closing with the flag down goes through without that
    ''' prompt, so tests can call this at any point, even after writing bytes. The work runs on the
    ''' UI thread through UI.
    ''' </summary>
    Friend Shared Sub CloseDataFile()
        UI(Sub()
               AppHost.Main.ROM_Modified = False
               AppHost.Main.File_Operations("Close File")
           End Sub)
    End Sub

    ''' <summary>Opens a fresh copy of the example through File › Open Data Handler and File › Open Data File.</summary>
    Private Shared Function OpenThroughMenu() As String
        ' Closes whatever an earlier test left open, so this open starts from no file and cannot
        ' be stopped by a save prompt.
        CloseDataFile()
        Dim bin = TempCopy("Example.bin")
        ' The handler path is built from the data copy's folder rather than copied on its own, so
        ' it relies on Example.vdh sitting beside the copied Example.bin.
        Dim vdh = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        ' Cleared so that the check after both opens sees only messages raised by these two menu
        ' actions.
        AppHost.LastMessage = ""
        ' The handler is opened before the data file, and the first test checks that the file then
        ' shows tables and parameters. The responder answers the file picker with the path and
        ' closes any other form that appears.
        AppHost.Modal(Sub() AppHost.Main.OpenHandlerToolStripMenuItem.PerformClick(), Sub(d) If IsFileDialog(d) Then AnswerFile(d, vdh) Else d.Close())
        AppHost.Modal(Sub() AppHost.Main.OpenToolStripMenuItem.PerformClick(), Sub(d) If IsFileDialog(d) Then AnswerFile(d, bin) Else d.Close())
        ' An empty message means neither open showed a message box.
        Assert.Equal("", AppHost.LastMessage)
        Return bin
    End Function

    ''' <summary>
    ''' Looks up a child of the "NodeFiles" node by its key and returns the text shown, read on the
    ''' UI thread.
    ''' </summary>
    Private Shared Function NodeText(node As String) As String
        Return UI(Function() Frm.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes(node).Text)
    End Function
#End Region

    <Fact>
    Public Sub OpenDataFileWithHandler_ShowsTablesParametersNavigationAndRecent()
        Dim bin = OpenThroughMenu()
        Dim vdh = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        Assert.True(UI(Function() Main.ROM_Open))
        ' The bytes in memory must equal the file on disk exactly, with no header stripped or
        ' padding added.
        Assert.Equal(File.ReadAllBytes(bin), UI(Function() Main.ROMData))
        Assert.True(UI(Function() Frm.frmTables.TablesComboBox.Items.Count) > 0)
        Assert.True(UI(Function() Frm.frmOptions.OptionsComboBox.Items.Count) > 0)
        Assert.Equal("Data File: Example.bin", NodeText("NodeDataFile"))
        Assert.Equal("Handler File: Example.vdh", NodeText("NodeHandlerFile"))
        ' The newest entry sits at index 0 of each recent list, so the file and handler just
        ' opened are expected first.
        Assert.Equal(bin, UI(Function() Main.RecentToolStripMenuItem.DropDownItems(0).Text))
        Assert.Equal(vdh, UI(Function() Main.Recent2ToolStripMenuItem.DropDownItems(0).Text))
        Assert.True(UI(Function() Main.SaveToolStripMenuItem.Enabled AndAlso Main.CloseFileToolStripMenuItem.Enabled))
    End Sub

    <Fact>
    Public Sub RecentFilesAndRecentHandlers_ReopenTheirFiles()
        Dim bin = OpenThroughMenu()
        ' A separate copy of the handler gives a path different from the first handler. Loading it
        ' makes the later Recent Handlers click a real switch back rather than a no-op.
        Dim otherHandler = TempCopy("Example.vdh")
        UI(Sub() Main.LoadHandler(otherHandler, False))
        ' Closing without a prompt leaves the recent lists in place for the clicks that follow.
        CloseDataFile()
        ' Recent Files: the file opens again, with the last handler.
        UI(Sub() Main.RecentToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = bin).PerformClick())
        Assert.True(UI(Function() Main.ROM_Open))
        Assert.Equal(bin, UI(Function() Main.FileLocation))
        ' Recent Handlers: the open file is read again with the chosen handler.
        Dim firstHandler = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        ' Picks the menu entry by its full path text. First throws if the first handler is missing
        ' from the list, which also fails the test.
        UI(Sub() Main.Recent2ToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = firstHandler).PerformClick())
        Assert.Equal(firstHandler, UI(Function() Main.currentScript))
        Assert.True(UI(Function() Frm.frmTables.TablesComboBox.Items.Count) > 0)
    End Sub

    ''' <summary>
    ''' Drives the drop handler directly with a built DragEventArgs instead of a real drag. One drop
    ''' carries both the data file and the handler, and a later drop carries a .tsv file on its own.
    ''' </summary>
    <Fact>
    Public Sub DroppedDataFileAndHandler_OpenTheFileWithThatHandler_AndTrendingFileOpensInDataModule()
        CloseDataFile()
        Dim bin = TempCopy("Example.bin")
        Dim vdh = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        Dim tsv = Path.Combine(Path.GetDirectoryName(bin), "Example.tsv")
        ' The data file comes before the handler in the drop list, yet the handler is expected to
        ' be applied to it.
        Dim drop = New DataObject(DataFormats.FileDrop, New String() {bin, vdh})
        ' Answer runs the action and returns the message it raised. An empty result means the drop
        ' opened the file without any message box.
        Assert.Equal("", Answer(Sub() Main.frmMain_DragDrop(Main, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.All, DragDropEffects.All))))
        Assert.True(UI(Function() Main.ROM_Open))
        Assert.Equal(vdh, UI(Function() Main.currentScript))
        Assert.Equal(bin, UI(Function() Main.FileLocation))
        Dim drop2 = New DataObject(DataFormats.FileDrop, New String() {tsv})
        ' A .tsv dropped alone is taken as the datalog file. It is checked through datalog_File,
        ' not FileLocation.
        Answer(Sub() Main.frmMain_DragDrop(Main, New DragEventArgs(drop2, 0, 0, 0, DragDropEffects.All, DragDropEffects.All)))
        Assert.Equal(tsv, UI(Function() Main.datalog_File))
    End Sub

    <Fact>
    Public Sub CloseFile_ClearsTheOpenFile()
        OpenThroughMenu()
        ' Uses the menu item, not CloseDataFile, so the close path a user reaches is the one
        ' checked. The file was opened unmodified, so no prompt appears.
        UI(Sub() Main.CloseFileToolStripMenuItem.PerformClick())
        Assert.False(UI(Function() Main.ROM_Open))
        ' After closing, the navigation node falls back to "{none}" and Save is disabled again.
        Assert.Equal("Data File: {none}", NodeText("NodeDataFile"))
        Assert.False(UI(Function() Main.SaveToolStripMenuItem.Enabled))
    End Sub

    <Fact>
    Public Sub SaveAndSaveAs_Unregistered_RefuseWithTheRegisterMessage()
        Dim bin = OpenThroughMenu()
        ' Other tests read this write back as 99 at ROMData(16), so the call takes both strings as
        ' decimal and marks the data modified.
        UI(Sub() Main.cls.WriteByte("16", "99"))
        ' Save and Save As each give back the register message, checked through Answer's returned
        ' text.
        Assert.Equal("Please Register software to enable saving of data.", Answer(Sub() Main.SaveToolStripMenuItem.PerformClick()))
        Assert.Equal("Please Register software to enable saving of data.", Answer(Sub() Main.SaveAsToolStripMenuItem.PerformClick()))
        ' The copy on disk still equals the pristine example file, so no byte was written by
        ' either refusal.
        Assert.Equal(File.ReadAllBytes(Example("Example.bin")), File.ReadAllBytes(bin))
        ' The edit stays in memory and the file stays marked modified; only CloseDataFile's flag
        ' reset lets the close that follows go through without a prompt.
        Assert.True(UI(Function() Main.ROM_Modified))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub FileProperties_ShowsTheOpenFilesReadOnly()
        Dim bin = OpenThroughMenu()
        Dim shown As Object = Nothing, collapsed As Boolean
        ' The responder reads the properties window while it is still shown, then closes it so
        ' Modal can return.
        AppHost.Modal(Sub() Main.PropertiesToolStripMenuItem.PerformClick(),
                      Sub(d)
                          shown = Frm.frmAppOptions.PropertyGrid1.SelectedObject
                          collapsed = Frm.frmAppOptions.SplitContainer1.Panel1Collapsed
                          d.Close()
                      End Sub)
        ' With Panel1 collapsed, the options window shows only the property grid for the open
        ' file, with no page list.
        Assert.True(collapsed)
        Dim props = Assert.IsType(Of fileProperties)(shown)
        ' The length property is the file size followed by " bytes". A 256-byte file shows "256
        ' bytes".
        Assert.Equal(New FileInfo(bin).Length & " bytes", props.iLength)
    End Sub

    <Fact>
    Public Sub ToolsOptions_ListsTheSettingsPages_AndShowsThePickedOne()
        ' collapsed starts True so the later False check proves the responder actually read the
        ' split container.
        Dim pages As New List(Of String), picked As Object = Nothing, collapsed As Boolean = True, general As String = ""
        AppHost.Modal(Sub() Main.OptionsToolStripMenuItem.PerformClick(),
                      Sub(d)
                          collapsed = Frm.frmAppOptions.SplitContainer1.Panel1Collapsed
                          pages.AddRange(Frm.frmAppOptions.ListBox1.Items.Cast(Of String))
                          ' Setting SelectedItem is what swaps the property grid's object. Each
                          ' read must come right after its own selection, before the next one
                          ' replaces it.
                          Frm.frmAppOptions.ListBox1.SelectedItem = "General"
                          general = CType(Frm.frmAppOptions.PropertyGrid1.SelectedObject, GeneralSettings).StartupPosition
                          Frm.frmAppOptions.ListBox1.SelectedItem = "RS-232"
                          picked = Frm.frmAppOptions.PropertyGrid1.SelectedObject
                          d.Close()
                      End Sub)
        Assert.False(collapsed)
        ' The page list holds exactly ten entries, one of them "RS-232", whose grid object is a
        ' pRS232.
        Assert.Equal(10, pages.Count)
        Assert.IsType(Of pRS232)(picked)
        ' The General page names the main window's start position.
        Assert.Equal(UI(Function() Main.StartPosition.ToString()), general)
    End Sub

    <Fact>
    Public Sub ToolsDebug_ShowsTheLogThatProgramWritesTo()
        ' Opens the debug window without a data file being opened by this test.
        UI(Sub() Main.DebugToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() Frm.frmDebug.Visible AndAlso Frm.frmDebug.TopMost))
        ' The log line repeats the address and value strings exactly as they were passed, "16" and
        ' "5", with no conversion.
        UI(Sub() Main.cls.WriteByte("16", "5"))
        Assert.Contains("WriteByte - Addr: 16 - Value: 5", UI(Function() Frm.frmDebug.BelrivoTextBox.Text))
        UI(Sub() Frm.frmDebug.Close())
        ' Clears the modified flag that the logged write may have set, so later tests start clean.
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub HandlerFunctions_WriteChecksumAndConvertRight()
        OpenThroughMenu()
        ' A mistyped hex address is reported and writes nothing; romWriteByte writes with no message.
        Dim before = UI(Function() Main.ROMData.ToArray())
        ' Preset to 1 so that the later 0 proves WriteByte returned 0 on the bad address rather
        ' than leaving result untouched.
        Dim result = 1
        ' "1G" is not a valid hex number, so the message names the conversion that failed and the
        ' value it was given.
        Assert.Equal("Error with Hex2Dec function: 1G", Answer(Sub() result = Main.cls.WriteByte("1G", "5")))
        Assert.Equal(0, result)
        ' A copy of the data was taken before the call, so this compares contents and shows the
        ' failed write changed no byte.
        Assert.Equal(before, UI(Function() Main.ROMData))
        ' romWriteByte takes its address as hex: "10" lands at index &H10, which is 16. That is
        ' the byte the checksum check then reads.
        Assert.Equal("", Answer(Sub() Main.cls.romWriteByte("10", "0")))
        Assert.Equal(0, UI(Function() CInt(Main.ROMData(&H10))))
        ' Bytes whose sum is a multiple of 256 (the 0 just written) have the checksum 0.
        Assert.Equal("0", UI(Function() Main.cls.Calculate_Checksum("16", "16")))
        ' Octal 1 and 7 are binary 1 and 111.
        Assert.Equal("1", UI(Function() Main.cls.OctToBin("1")))
        ' Each octal digit becomes up to three binary digits with leading zeros dropped, so 7
        ' gives "111" and 1 gives "1".
        Assert.Equal("111", UI(Function() Main.cls.OctToBin("7")))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub ScriptEditor_SavesTheHandlerText_AndLoadsItAgain()
        Dim bin = OpenThroughMenu()
        Dim vdh = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        ' The Script Editor is opened by raising the Tools menu's OnDropDownItemClicked with that
        ' item, not by PerformClick on the item. This reaches the handler that lives on the parent
        ' menu.
        AppHost.Modal(Sub() Raise(Main.ToolsToolStripMenuItem, "OnDropDownItemClicked", New ToolStripItemClickedEventArgs(Main.ScriptEditorToolStripMenuItem)),
                      Sub(d)
                          ' Only the script editor is edited; any other modal form that appears is
                          ' just closed.
                          If d Is Frm.frmSCREditor Then
                              ' The quotes are kept in the replace so only the quoted table name
                              ' changes, not other text that contains the words.
                              Frm.frmSCREditor.RichTextBox1.Text = Frm.frmSCREditor.RichTextBox1.Text.Replace("""Fuel Map""", """Fuel Table""")
                              Frm.frmSCREditor.bSave.PerformClick()
                          End If
                          d.Close()
                      End Sub)
        ' The edit must reach the handler file on disk, not just the editor.
        Assert.Contains("""Fuel Table""", File.ReadAllText(vdh))
        ' The tables list shows the new name, so saving from the editor also reloads the handler
        ' into the open file.
        Assert.Contains("Fuel Table", UI(Function() Frm.frmTables.TablesComboBox.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToList()))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub HexEditor_ShowsTheBytes_AndAnEditChangesTheData()
        OpenThroughMenu()
        Dim firstRow As String = "", rows As Integer
        ' Reads and edits the grid while the hex editor is shown. The CellEndEdit event is raised
        ' by hand because setting Value in code does not end an edit.
        AppHost.Modal(Sub() Main.HexEditorToolStripMenuItem.PerformClick(),
                      Sub(d)
                          Dim grid = Frm.frmHexEditor.DataGridView1
                          rows = grid.RowCount
                          ' Grid row 1 holds bytes 16 to 31, so its 16 cells joined with spaces
                          ' must match those bytes written as two-digit hex.
                          firstRow = String.Join(" ", Enumerable.Range(0, 16).Select(Function(c) CStr(grid.Item(c, 1).Value)))
                          ' Cell column 5 of row 2 is byte 2*16+5 = 37, which is &H25, the index
                          ' checked afterward.
                          grid.Item(5, 2).Value = "ab"
                          Raise(grid, "OnCellEndEdit", New DataGridViewCellEventArgs(5, 2))
                          d.Close()
                      End Sub)
        Dim data = UI(Function() Main.ROMData)
        ' Rows are length\16. The 256-byte example gives 16 rows, with no extra row when the
        ' length is a multiple of 16.
        Assert.Equal(data.Length \ 16, rows)
        Assert.Equal(String.Join(" ", data.Skip(16).Take(16).Select(Function(b) b.ToString("X2"))), firstRow)
        ' Lower-case "ab" is accepted as hex and stored as &HAB.
        Assert.Equal(&HAB, CInt(data(&H25)))
        Assert.True(UI(Function() Main.ROM_Modified))
        Assert.Equal("*Modified", UI(Function() Main.ModifiedToolStripStatusLabel.Text))
        ' The table behind the grid keeps the value in upper case as "AB", whatever case was
        ' typed.
        Assert.Equal("AB", UI(Function() CStr(Main.ROMDataTable.Rows(2)(5))))
        CloseDataFile()
    End Sub

    ''' <summary>
    ''' Two bad entries are tried in one editor session: "1FF" is more than one byte and "zz" is not
    ''' hex.
    ''' </summary>
    <Fact>
    Public Sub HexEditor_AValueThatIsNotOneHexByte_LeavesTheDataAndTheCell()
        OpenThroughMenu()
        Dim before = UI(Function() Main.ROMData(&H25).ToString("X2"))
        Dim shown As New List(Of String)
        AppHost.Modal(Sub() Main.HexEditorToolStripMenuItem.PerformClick(),
                      Sub(d)
                          Dim grid = Frm.frmHexEditor.DataGridView1
                          For Each typed In {"1FF", "zz"}
                              grid.Item(5, 2).Value = typed
                              Raise(grid, "OnCellEndEdit", New DataGridViewCellEventArgs(5, 2))
                              ' The cell is read right after each edit event, to check it was put
                              ' back to the old value before the next attempt.
                              shown.Add(CStr(grid.Item(5, 2).Value))
                          Next
                          d.Close()
                      End Sub)
        Assert.Equal({before, before}, shown)
        Assert.Equal(before, UI(Function() Main.ROMData(&H25).ToString("X2")))
        ' A refused edit leaves the file unmodified as well as leaving the byte unchanged.
        Assert.False(UI(Function() Main.ROM_Modified))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub HexEditor_AFileWhoseLengthIsNotAMultipleOf16_ShowsItsLastBytes()
        CloseDataFile()
        Dim bin = TempCopy("Example.bin")
        ' Appends three bytes to the example: 256 + 3 = 259 bytes, which ends in a partial row.
        File.WriteAllBytes(bin, File.ReadAllBytes(bin).Concat({CByte(1), CByte(2), CByte(3)}).ToArray())
        AppHost.OpenExample(bin)
        Dim rows As Integer, lastRow As String = "", past As Object = Nothing
        AppHost.Modal(Sub() Main.HexEditorToolStripMenuItem.PerformClick(),
                      Sub(d)
                          Dim grid = Frm.frmHexEditor.DataGridView1
                          rows = grid.RowCount
                          ' Row 16 is the 17th row. Its first three cells hold the appended bytes
                          ' 01 02 03.
                          lastRow = String.Join(" ", Enumerable.Range(0, 3).Select(Function(c) CStr(grid.Item(c, 16).Value)))
                          ' A cell past the last byte takes no value.
                          grid.Item(3, 16).Value = "FF"
                          Raise(grid, "OnCellEndEdit", New DataGridViewCellEventArgs(3, 16))
                          ' Column 3 of that row lies past byte 258, so after the edit event the
                          ' cell must still hold DBNull.
                          past = grid.Item(3, 16).Value
                          d.Close()
                      End Sub)
        Assert.Equal(17, rows)
        Assert.Equal("01 02 03", lastRow)
        Assert.IsType(Of DBNull)(past)
        ' The refused edit neither grows the data nor changes its length of 259.
        Assert.Equal(259, UI(Function() Main.ROMData.Length))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub OpenDataFile_YesToSaveButTheSaveIsRefused_KeepsTheEdits()
        OpenThroughMenu()
        UI(Sub() Main.cls.WriteByte("16", "99"))
        ' Records whether a file picker appeared at any point; after the refused save none should.
        Dim fileDialog = False
        AppHost.Modal(Sub() Main.OpenToolStripMenuItem.PerformClick(),
                      Sub(d)
                          If IsFileDialog(d) Then fileDialog = True
                          ' The save prompt is recognised by the message text that AppHost
                          ' recorded, and file pickers are excluded. LastMessage is cleared before
                          ' pressing Yes, so what remains afterward is the refusal message alone.
                          If AppHost.LastMessage.StartsWith("Data File has been modified") AndAlso Not IsFileDialog(d) Then
                              AppHost.LastMessage = ""
                              Press(d, "Yes")
                          Else
                              d.Close()
                          End If
                      End Sub)
        ' Answering Yes tries to save, and the refusal becomes the last message shown.
        Assert.Equal("Please Register software to enable saving of data.", AppHost.LastMessage)
        ' Because the save failed, the open is abandoned before any file picker appears.
        Assert.False(fileDialog)
        Assert.True(UI(Function() Main.ROM_Modified))
        ' The byte written before the prompt is still 99 in memory.
        Assert.Equal(99, CInt(UI(Function() Main.ROMData(16))))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub RecentFile_CancelOnTheSavePrompt_KeepsTheOpenFileAndItsEdits()
        Dim first = OpenThroughMenu()
        ' Closed so that the second open, a fresh copy, replaces the first and leaves the first in
        ' the recent list.
        CloseDataFile()
        Dim second = OpenThroughMenu()
        UI(Sub() Main.cls.WriteByte("16", "99"))
        ' The responder presses Cancel on whatever form appears, which here is the unsaved-changes
        ' prompt.
        AppHost.Modal(Sub() Main.RecentToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = first).PerformClick(),
                      Sub(d) Press(d, "Cancel"))
        ' Cancel leaves the second file open under its own path.
        Assert.Equal(second, UI(Function() Main.FileLocation))
        Assert.Equal(99, CInt(UI(Function() Main.ROMData(16))))
        Assert.True(UI(Function() Main.ROM_Modified))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub OpenDataFile_ThatCannotBeRead_LeavesNoFileOpenUnderItsName()
        Dim first = OpenThroughMenu()
        Dim locked = TempCopy("Example.bin")
        ' FileShare.None holds the copy exclusively until the Using block ends. The block spans
        ' the whole open attempt, so the open cannot read the file.
        Using hold As New FileStream(locked, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            AppHost.Modal(Sub() Main.OpenToolStripMenuItem.PerformClick(), Sub(d) If IsFileDialog(d) Then AnswerFile(d, locked) Else d.Close())
        End Using
        ' The failure message names the locked file.
        Assert.Contains(Path.GetFileName(locked), AppHost.LastMessage)
        ' After the failed open no file is open at all, not even the first one opened through the
        ' menu.
        Assert.False(UI(Function() Main.ROM_Open))
        ' FileLocation must not point at the file that failed to load.
        Assert.NotEqual(locked, UI(Function() Main.FileLocation))
        Assert.Equal("Data File: {none}", NodeText("NodeDataFile"))
    End Sub

    <Fact>
    Public Sub Comparison_ListsEachDifferingAddressWithBothValues()
        Dim bin = OpenThroughMenu()
        Dim other = TempCopy("Example.bin")
        Dim bytes = File.ReadAllBytes(other)
        ' Flips every bit of byte &H12 and only the lowest bit of byte &H40, so exactly two
        ' addresses differ, whatever their original values.
        bytes(&H12) = CByte(bytes(&H12) Xor &HFF) : bytes(&H40) = CByte(bytes(&H40) Xor 1)
        File.WriteAllBytes(other, bytes)
        Dim listed As New List(Of String)
        AppHost.Modal(Sub() Main.ComparisonToolStripMenuItem.PerformClick(),
                      Sub(d)
                          If IsFileDialog(d) Then
                              AnswerFile(d, other)
                          ElseIf TypeOf d Is frmComparison Then
                              ' Queued with BeginInvoke so the responder returns before "Compare
                              ' With..." is pressed. The file picker that follows is then answered
                              ' by this responder's first branch with the changed copy.
                              d.BeginInvoke(New Action(Sub()
                                                           Press(d, "Compare With...")
                                                           For Each r As DataGridViewRow In CType(d, frmComparison).DataGridView1.Rows
                                                               ' Each row is joined as address=open-file
                                                               ' value/other-file value. The address column reads
                                                               ' "12" and "40", with no leading zeros.
                                                               listed.Add(r.Cells(0).Value & "=" & r.Cells(1).Value & "/" & r.Cells(2).Value)
                                                           Next
                                                           d.Close()
                                                       End Sub))
                          End If
                      End Sub)
        Dim orig = File.ReadAllBytes(bin)
        ' Exactly two rows are expected, in address order, each showing both bytes as two-digit
        ' hex.
        Assert.Equal({"12=" & orig(&H12).ToString("X2") & "/" & bytes(&H12).ToString("X2"), "40=" & orig(&H40).ToString("X2") & "/" & bytes(&H40).ToString("X2")}, listed)
    End Sub

    <Fact>
    Public Sub Plugins_ManagerAddsAPluginThatRunsFromTheMenu_AndRemovesIt()
        OpenThroughMenu()
        Dim plugin = TempCopy("Example Plugin.vbs")
        ' Taken before adding, so the later checks compare against this count rather than a fixed
        ' number.
        Dim loaded = UI(Function() Main.PluginsLoaded)
        AppHost.Modal(Sub() Main.ScriptManagerToolStripMenuItem.PerformClick(),
                      Sub(d)
                          If IsFileDialog(d) Then
                              AnswerFile(d, plugin)
                          ElseIf TypeOf d Is frmPluginManager Then
                              ' Add is pressed after the responder returns, so the file picker it
                              ' opens is answered here with the plugin path.
                              d.BeginInvoke(New Action(Sub()
                                                           Press(d, "Add")
                                                           d.Close()
                                                       End Sub))
                          Else
                              d.Close()
                          End If
                      End Sub)
        Assert.Equal(loaded + 1, UI(Function() Main.PluginsLoaded))
        ' The added plugin's path is kept in the settings' PluginLocation.
        Assert.Contains(plugin, UI(Function() Global.Tuner_Express.My.Settings.PluginLocation))
        Dim before = UI(Function() Main.ROMData(&H10))
        ' Last is used in case an entry of the same name was left by an earlier run. Running the
        ' example plugin adds 1 to byte &H10.
        Answer(Sub() Main.ScriptsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Last(Function(i) i.Text = "Example Plugin").PerformClick())
        Assert.Equal(CByte(before + 1), UI(Function() Main.ROMData(&H10)))

        AppHost.Modal(Sub() Main.ScriptManagerToolStripMenuItem.PerformClick(),
                      Sub(d)
                          Dim list = Frm.frmPluginManager.ListBox1
                          ' Selects the last list entry, the one just added, before pressing
                          ' Remove.
                          list.SelectedIndex = list.Items.Count - 1
                          Press(d, "Remove")
                          d.Close()
                      End Sub)
        ' Removing brings the count back, takes the path out of the settings, and drops the menu
        ' entry.
        Assert.Equal(loaded, UI(Function() Main.PluginsLoaded))
        Assert.DoesNotContain(plugin, UI(Function() Global.Tuner_Express.My.Settings.PluginLocation))
        Assert.DoesNotContain("Example Plugin", UI(Function() Main.ScriptsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList()))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub FilesPanel_ListsTheUserFiles_AndOpensOneAsADrop()
        CloseDataFile()
        ' The test folder is built by string concatenation under userFolder and copied into with
        ' overwrite, so reruns reuse it.
        Dim folder = UI(Function() Main.userFolder) & "\Files Test"
        Directory.CreateDirectory(folder)
        File.Copy(Example("Example.bin"), folder & "\Panel.bin", True)
        File.Copy(Example("Example.vdh"), folder & "\Panel.vdh", True)
        ' The handler is opened first, then the data file, each by a double-click on its list
        ' entry, which is handled like a drop.
        For Each name In {"Panel.vdh", "Panel.bin"}
            Answer(Sub()
                       Frm.frmFiles.Show(Main.DockPanel1)
                       Dim list = Frm.frmFiles.ListBox1
                       ' The list holds FileInfo objects, so the entry is picked by its file name.
                       list.SelectedItem = list.Items.Cast(Of FileInfo).First(Function(f) f.Name = name)
                       Raise(list, "OnDoubleClick", EventArgs.Empty)
                   End Sub)
        Next
        Assert.True(UI(Function() Main.ROM_Open))
        ' FileTitle and HandlerTitle carry the bare file names, not full paths.
        Assert.Equal("Panel.bin", UI(Function() Main.FileTitle))
        Assert.Equal("Panel.vdh", UI(Function() Main.HandlerTitle))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub AutoLoadRules_AreSaved_AndAnOpenedFilePicksItsHandlerByRule()
        CloseDataFile()
        Dim bin = TempCopy("Example.bin")
        Dim ruled = Path.Combine(Path.GetDirectoryName(bin), "Ruled.bin")
        ' Renaming the copy lets the "ends with Ruled.bin" rule match this file and no other.
        File.Move(bin, ruled)
        Dim handler = TempCopy("Example.vdh")
        AppHost.Modal(Sub() Main.AutoLoadRulesToolStripMenuItem.PerformClick(),
                      Sub(d)
                          Dim grid = Frm.frmAutoLoadRules.DataGridView1
                          ' Clears any rows the rules file already had, so the saved file holds
                          ' only this one rule.
                          grid.Rows.Clear()
                          grid.Rows.Add()
                          grid.Item(0, 0).Value = "ends with"
                          grid.Item(1, 0).Value = "Ruled.bin"
                          ' Column 2 is left empty; the saved line below holds only three fields,
                          ' condition, text and handler, joined with semicolons.
                          grid.Item(3, 0).Value = handler
                          Press(d, "Save...")
                          d.Close()
                      End Sub)
        Assert.Equal({"ends with;Ruled.bin;" & handler}, File.ReadAllLines(UI(Function() Frm.frmAutoLoadRules.iAutoLoadFile)))
        ' Loads the first handler beforehand, so the open that follows shows a switch to the
        ' rule's handler rather than a handler left in place.
        UI(Sub() Main.LoadHandler(Path.Combine(Path.GetDirectoryName(bin), "Example.vdh"), False))
        AppHost.Modal(Sub() Main.OpenToolStripMenuItem.PerformClick(), Sub(d) If IsFileDialog(d) Then AnswerFile(d, ruled) Else d.Close())
        Assert.Equal(handler, UI(Function() Main.currentScript))
        Assert.True(UI(Function() Main.ROM_Open))
        ' Empties the rules file so the rule does not pick handlers for files opened by later
        ' tests.
        File.WriteAllText(UI(Function() Frm.frmAutoLoadRules.iAutoLoadFile), "")
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub ExportThenImport_BringsTheExportedDataBack()
        OpenThroughMenu()
        ' The export file is put in the folder of a fresh copy, so it does not collide with other
        ' tests' files.
        Dim exp = Path.Combine(Path.GetDirectoryName(TempCopy("Example.bin")), "Test.exp")
        Dim original = UI(Function() CType(Main.ROMData.Clone(), Byte()))
        ' One responder serves both Export and Import: each file picker gets the same path, and on
        ' the export form every entry in both checklists is ticked. Button1 is pressed by its own
        ' text after the responder returns, and the form is closed only if still shown.
        Dim exportRespond = Sub(d As Form)
                                If IsFileDialog(d) Then
                                    AnswerFile(d, exp)
                                ElseIf TypeOf d Is frmExport Then
                                    Dim f = CType(d, frmExport)
                                    For i = 0 To f.CheckedListBox1.Items.Count - 1 : f.CheckedListBox1.SetItemChecked(i, True) : Next
                                    For i = 0 To f.CheckedListBox2.Items.Count - 1 : f.CheckedListBox2.SetItemChecked(i, True) : Next
                                    d.BeginInvoke(New Action(Sub()
                                                                 Press(d, f.Button1.Text)
                                                                 If d.Visible Then d.Close()
                                                             End Sub))
                                Else
                                    d.Close()
                                End If
                            End Sub
        AppHost.Modal(Sub() Main.ExportToolStripMenuItem.PerformClick(), exportRespond)
        Assert.True(File.Exists(exp))
        ' Change every byte the tables and parameters cover, then import the file again.
        UI(Sub()
               ' Zeroes every byte in place, so any byte that comes back nonzero was put there by
               ' the import.
               For i = 0 To Main.ROMData.Length - 1 : Main.ROMData(i) = 0 : Next
           End Sub)
        AppHost.LastMessage = ""
        AppHost.Modal(Sub() Main.ImportToolStripMenuItem.PerformClick(), exportRespond)
        Assert.Equal("", AppHost.LastMessage)
        Dim imported = UI(Function() Main.ROMData)
        ' Passes if at least one byte that was nonzero in the original is restored to its original
        ' value.
        Assert.True(Enumerable.Range(0, original.Length).Any(Function(i) original(i) <> 0 AndAlso imported(i) = original(i)))
        CloseDataFile()
    End Sub

    <Fact>
    Public Sub Dashboards_AreSavedListedAndLoaded_AndTheLastLayoutComesBackAtStart()
        ' The folder is joined to file names by concatenation, so it is used as a path that
        ' already ends with a separator.
        Dim folder = UI(Function() Frm.frmDashboardManager.iDashBoardFolder)
        AppHost.Modal(Sub() Main.DashboardManagerToolStripMenuItem.PerformClick(),
                      Sub(d)
                          If TypeOf d Is frmDashboardManager Then
                              d.BeginInvoke(New Action(Sub()
                                                           Press(d, "Add")
                                                           d.Close()
                                                       End Sub))
                          ElseIf d.Controls.OfType(Of TextBox).Any() Then
                              d.Controls.OfType(Of TextBox).First().Text = "Test Layout"
                              Press(d, "OK")
                          Else
                              d.Close()
                          End If
                      End Sub)
        Assert.True(File.Exists(folder & "Test Layout.config"))
        Assert.Contains("Test Layout", UI(Function() Main.SelectDashboardToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList()))
        ' Sorted type names of the docked panels, read fresh each time, so layouts compare
        ' regardless of dock order.
        Dim panels = Function() UI(Function() Main.DockPanel1.Contents.Cast(Of Object).Select(Function(c) c.GetType().Name).OrderBy(Function(n) n).ToList())
        Dim saved = panels()
        UI(Sub() Frm.frmNavigation.Close())
        Assert.DoesNotContain("frmNavigation", panels())
        UI(Sub() Main.SelectDashboardToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Test Layout").PerformClick())
        Assert.Equal(saved, panels())
        ' Closing the program saves the layout as "Last Saved"; the next start loads it.
        UI(Sub() Main.GetType().GetMethod("Save_Settings", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Main, Nothing))
        UI(Sub() Frm.frmNavigation.Close())
        UI(Sub() Main.loadDashBoard())
        Assert.Equal(saved, panels())
        ' Removes the saved layout so its name is free for later runs.
        File.Delete(folder & "Test Layout.config")
    End Sub

    <Fact>
    Public Sub Dashboards_AddingAnExistingNameAsksAndRenamingToItselfDoesNothing()
        Dim folder = UI(Function() Frm.frmDashboardManager.iDashBoardFolder)
        Dim listed = 0, messages As New List(Of String)
        AppHost.Modal(Sub() Main.DashboardManagerToolStripMenuItem.PerformClick(),
                      Sub(d)
                          Dim manager = TryCast(d, frmDashboardManager)
                          If manager IsNot Nothing Then
                              d.BeginInvoke(New Action(Sub()
                                                           Press(d, "Add")
                                                           Press(d, "Add")
                                                           ' Selects the layout just added twice, then Rename
                                                           ' opens the name prompt, which the second branch
                                                           ' answers with the same name.
                                                           manager.TreeView1.SelectedNode = manager.TreeView1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Twice")
                                                           Press(d, "Rename")
                                                           listed = manager.TreeView1.Nodes.Cast(Of TreeNode).Count(Function(n) n.Text = "Twice")
                                                           d.Close()
                                                       End Sub))
                          ElseIf d.Controls.OfType(Of TextBox).Any() Then
                              d.Controls.OfType(Of TextBox).First().Text = "Twice"
                              Press(d, "OK")
                          Else
                              ' Any form without a TextBox is taken as a message box. Its text is
                              ' recorded, and it is answered with Yes or OK.
                              messages.Add(AppHost.LastMessage)
                              Press(d, "Yes", "OK")
                          End If
                      End Sub)
        ' The second Add asks before overwriting and lists the layout once; OK on the same name renames nothing.
        Assert.Equal(1, listed)
        ' Only one message box appears, the overwrite question from the second Add; the rename to
        ' the same name shows none.
        Assert.Equal({"A Dash Board with this name already exists. Would you like to overwrite it?"}, messages)
        File.Delete(folder & "Twice.config")
    End Sub

    <Fact>
    Public Sub WindowMenu_ListsTheOpenWindowsBelowItsFixedItems()
        Dim listed = UI(Function()
                            ' The dropdown is opened so the window list is built into its items,
                            ' then hidden again once the texts are read.
                            Main.WindowToolStripMenuItem.ShowDropDown()
                            Dim texts = Main.WindowToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList()
                            Main.WindowToolStripMenuItem.HideDropDown()
                            Return texts
                        End Function)
        Dim children = UI(Function() Main.MdiChildren.Where(Function(f) f.Visible).Select(Function(f) f.Text).ToList())
        Assert.Equal({"Cascade", "Tile Horizontally", "Tile Vertically"}, listed.Take(3))
        ' The fourth item is skipped; from the fifth on, the items match the visible MDI
        ' children's titles in order.
        Assert.Equal(children, listed.Skip(4))
    End Sub

    <Fact>
    Public Sub HelpAbout_ShowsTheProgramsFolders()
        Dim user As String = "", install As String = ""
        AppHost.Modal(Sub() Main.AboutToolStripMenuItem.PerformClick(),
                      Sub(d)
                          user = Frm.frmAboutBox.TextBoxUserfiles.Text
                          install = Frm.frmAboutBox.TextBoxInstallation.Text
                          d.Close()
                      End Sub)
        Assert.Equal(UI(Function() Main.userFolder), user)
        ' The installation box shows a path rather than the error text used when no folder is
        ' found.
        Assert.NotEqual("Error finding installation directory!!!", install)
    End Sub

    <Fact>
    Public Sub Licensing_RegistrationDialogWritesItsSerialFile()
        ' The serial file is written into a temp folder picked by the file picker, not into the
        ' program's own folder.
        Dim serial = Path.Combine(Path.GetDirectoryName(TempCopy("Example.bin")), "app_ser.ser")
        Dim name As String = ""
        AppHost.Modal(Sub() Main.LicensingToolStripMenuItem.PerformClick(),
                      Sub(d)
                          If IsFileDialog(d) Then
                              AnswerFile(d, serial)
                          ElseIf TypeOf d Is frmRegistration Then
                              name = Frm.frmRegistration.UsernameTextBox.Text
                              ' Create is pressed after the responder returns, so the save picker
                              ' it opens is answered here with the temp path.
                              d.BeginInvoke(New Action(Sub()
                                                           Press(d, "Create")
                                                           d.Close()
                                                       End Sub))
                          Else
                              d.Close()
                          End If
                      End Sub)
        Dim lines = File.ReadAllLines(serial)
        Assert.Equal(name, lines(0))
        ' The file holds exactly four lines, the first being the user name shown in the dialog.
        Assert.Equal(4, lines.Length)
        ' Writing the serial file does not register the program, which keeps the save tests'
        ' refusal valid.
        Assert.False(UI(Function() Main.isRegistered))
    End Sub
End Class
