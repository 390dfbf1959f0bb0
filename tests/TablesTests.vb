Imports System.Reflection

''' <summary>
''' The Table module driven as a user drives it: Example.vdh's tables picked, edited, calculated
''' on, copied, viewed and charted.
''' </summary>
<Collection("App")>
Public Class TablesTests
    ''' <summary>
    ''' Fuel Map's first byte in Example.bin; cells follow 8 to a row, so row r, column c sits at
    ''' FuelMap + r * 8 + c, e.g. row 2, column 2 at 0x10 + 18 = 0x22, the address the tooltip test
    ''' expects.
    ''' </summary>
    Private Const FuelMap As Integer = &H10

    ''' <summary>The default instance on the UI thread; use inside UI(...).</summary>
    Private Shared ReadOnly Property T As frmTables
        Get
            ' The default instance is the Table module Main docks; a New frmTables, as the view
            ' test makes, is a separate form with its own state.
            Return Forms.frmTables
        End Get
    End Property

    ''' <summary>Opens the example (which shows its first table) and picks a table in the combo box.</summary>
    Private Shared Sub Pick(name As String)
        AppHost.OpenExample()
        WaitForTable("Fuel Map")
        ' Opening shows Fuel Map first, so it is waited for before any other pick, and for Fuel
        ' Map nothing more is needed.
        If name = "Fuel Map" Then Return
        UI(Sub()
               ' Clearing Text removes the old caption, which reads Tables: name once a table
               ' loads, and SelectedIndex -1 first makes setting the item a real change even when
               ' name is already selected.
               T.Text = ""
               T.TablesComboBox.SelectedIndex = -1
               T.TablesComboBox.SelectedItem = name
           End Sub)
        WaitForTable(name)
    End Sub

    Private Shared Sub SelectBlock(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
        UI(Sub()
               Dim g = T.DataGridView1
               g.ClearSelection()
               ' CurrentCell is set before the loop because setting it reselects that cell; the
               ' loop then marks the inclusive block, e.g. (1,2) to (3,4) selects 9 cells.
               g.CurrentCell = g(col1, row1)
               For r = row1 To row2
                   For c = col1 To col2
                       g(c, r).Selected = True
                   Next
               Next
           End Sub)
    End Sub

    Private Shared Function Cell(row As Integer, col As Integer) As String
        Return UI(Function() CStr(T.DataGridView1(col, row).Value))
    End Function

    Private Shared Function Data(address As Integer) As Integer
        ' Reads the file's byte as an Integer, so expectations worked out in a test compare with
        ' the data rather than the grid text.
        Return UI(Function() CInt(Main.ROMData(address)))
    End Function

    ''' <summary>What the grid raises when an edit of the current cell is committed.</summary>
    Private Shared Sub TypeValue(row As Integer, col As Integer, text As String)
        UI(Sub()
               Dim g = T.DataGridView1
               g.ClearSelection()
               g.CurrentCell = g(col, row)
               ' Raises OnCellParsing with the typed text as a String, the event a committed edit
               ' raises, without putting the grid into edit mode; ClearSelection first keeps an
               ' earlier block from staying selected around the edited cell.
               GetType(DataGridView).GetMethod("OnCellParsing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, New Object() {New DataGridViewCellParsingEventArgs(row, col, text, GetType(String), g.DefaultCellStyle)})
           End Sub)
    End Sub

    ''' <summary>The tooltip the grid asks for when the mouse rests on a cell (row = col here).</summary>
    Private Shared Function ToolTipOf(rowCol As Integer) As String
        Return UI(Function()
                      ' These event args have no public constructor, so they are built by
                      ' reflection with empty text and rowCol for both column and row.
                      Dim e = CType(Activator.CreateInstance(GetType(DataGridViewCellToolTipTextNeededEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Object() {"", rowCol, rowCol}, Nothing), DataGridViewCellToolTipTextNeededEventArgs)
                      ' The grid's handlers write ToolTipText into the same args object, which is
                      ' what the function returns.
                      GetType(DataGridView).GetMethod("OnCellToolTipTextNeeded", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(T.DataGridView1, New Object() {e})
                      Return e.ToolTipText
                  End Function)
    End Function

    <Fact>
    Public Sub PickingATableFillsTheGridAndChartFromTheHandler()
        Pick("Fuel Map")
        ' Colours as a fresh Table module gives them, before other tables widen the range.
        UI(Sub()
               ' tableMin starts above and tableMax below any byte, so the colouring pass takes
               ' both limits from this table's own cells.
               T.tableMin = 999999
               T.tableMax = -999999
               T.ColorDataGridViewCells(-10, -10, -10, -10)
           End Sub)
        ' Expected cells come straight from Example.bin on disk, so the grid is checked against
        ' the file and not against what the module already read.
        Dim bin = File.ReadAllBytes(AppHost.Example("Example.bin"))
        UI(Sub()
               Dim g = T.DataGridView1
               Assert.Equal(8, g.RowCount)
               Assert.Equal(8, g.ColumnCount)
               For r = 0 To 7
                   ' Row headers run from 20 upward in steps of 10, so row 2 is 40, the 40 in the
                   ' undo label Table Edit @ 40/2000.
                   Assert.Equal(CStr(20 + 10 * r), T.rowValues(r))
                   For c = 0 To 7
                       ' Each cell shows its byte unscaled, read at FuelMap + r * 8 + c.
                       Assert.Equal(CStr(bin(FuelMap + r * 8 + c)), CStr(g(c, r).Value))
                   Next
               Next
               Assert.Equal("500", g.Columns(0).HeaderText)
               Assert.Equal("4000", g.Columns(7).HeaderText)
               Assert.Equal("Load (kPa)", T.XAxisLabel.Text)
               ' Lowest cell in the low colour, highest in the high colour (Cell Font style).
               Assert.Equal(Global.Tuner_Express.My.Settings.TableGridLowColor.ToArgb(), g(0, 0).Style.ForeColor.ToArgb())
               Assert.Equal(Global.Tuner_Express.My.Settings.TableGridHighColor.ToArgb(), g(7, 7).Style.ForeColor.ToArgb())
               Assert.Equal(8, T.Chart1.Series.Count)
               ' Series are named by column index with one point per row, so Series3's point 5
               ' holds cell (row 5, column 3).
               Assert.Equal(CDbl(g(3, 5).Value), T.Chart1.Series("Series3").Points(5).YValues(0))
           End Sub)
        ' Cell (2,2) lies at 0x10 + 2 * 8 + 2 = 0x22, and the tooltip names that address with the
        ' byte there.
        Assert.Equal("Address 0x0022 = " & bin(FuelMap + 2 * 8 + 2), ToolTipOf(2))
    End Sub

    <Fact>
    Public Sub PickingATableInTheNavigationTreeLoadsIt()
        AppHost.OpenExample()
        WaitForTable("Fuel Map")
        UI(Sub()
               Dim tree = Forms.frmNavigation.TreeView1
               T.Text = ""
               ' Tables sit one level below parent nodes under NodeTables, so SelectMany flattens
               ' the parents before the name is matched.
               tree.SelectedNode = tree.Nodes("NodeTables").Nodes.Cast(Of TreeNode).SelectMany(Function(p) p.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = "Lambda Target")
           End Sub)
        WaitForTable("Lambda Target")
        Assert.Equal(1, UI(Function() T.DataGridView1.RowCount))
        ' Lambda Target shows the byte at 0x50 + column divided by 100, e.g. column 3 shows the
        ' byte at 0x53 / 100.
        Assert.Equal(CStr(Data(&H50 + 3) / 100), Cell(0, 3))
        Assert.Equal("2.0", UI(Function() T.DataGridView1.Columns(3).HeaderText))
    End Sub

    <Fact>
    Public Sub ParentsSharedByTablesAndParametersEachHoldTheirItems()
        ' A CSV table and a parameter under a table's parent; a table under the parent of a table
        ' added by addTables2 (which adds no node), after that table.
        Dim bin = TempCopy("Example.bin")
        Dim vdh = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        ' Each Replace works only on exact handler text, so if Example.vdh's calls differ, the
        ' file is left as it was and the node assertions below fail.
        File.WriteAllText(vdh, File.ReadAllText(vdh).Replace("addCSVTables(""CSV Tables""", "addCSVTables(""Fuel""").Replace("addParameters(""Settings"", ""Limits""", "addParameters(""Fuel"", ""Limits""").Replace(
            "Call File.addTables(""Fuel"", ""Lambda Target""", "Call File.addTables2(""Extra"", ""Spare"", """", """", """", 1, 1, ""Row"")" & vbLf & "Call File.addTables(""Extra"", ""Lambda Target"""))
        AppHost.OpenExample(bin)
        WaitForTable("Fuel Map")
        ' Lists the child texts of every parent with that text under the given root, so two
        ' parents sharing a name would have their items merged.
        Dim children = Function(root As String, parent As String) UI(Function() Forms.frmNavigation.TreeView1.Nodes(root).Nodes.Cast(Of TreeNode).Where(Function(p) p.Text = parent).SelectMany(Function(p) p.Nodes.Cast(Of TreeNode)).Select(Function(n) n.Text).ToList())
        Assert.Equal({"Fuel Map", "Example Table"}, children("NodeTables", "Fuel"))
        Assert.Equal({"Lambda Target"}, children("NodeTables", "Extra"))
        Assert.Equal({"Limits"}, children("NodeParameters", "Fuel"))
        ' Each opens from the tree as its own table.
        For Each name In {"Example Table", "Lambda Target"}
            UI(Sub()
                   Dim tree = Forms.frmNavigation.TreeView1
                   T.Text = ""
                   tree.SelectedNode = tree.Nodes("NodeTables").Nodes.Cast(Of TreeNode).SelectMany(Function(p) p.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = name)
               End Sub)
            WaitForTable(name)
        Next
        ' The loop opens Lambda Target last, so these counts are its shape, one row by eight
        ' columns.
        Assert.Equal(1, UI(Function() T.DataGridView1.RowCount))
        Assert.Equal(8, UI(Function() T.DataGridView1.ColumnCount))
    End Sub

    <Fact>
    Public Sub TypingAValueWritesItThroughChangeDataAndMarksTheFileModified()
        Pick("Fuel Map")
        ' Row 2, column 3 is at 0x10 + 16 + 3 = 0x23.
        TypeValue(2, 3, "77")
        Assert.Equal("77", Cell(2, 3))
        Assert.Equal(77, Data(FuelMap + 2 * 8 + 3))
        Assert.True(UI(Function() Main.ROM_Modified))
        Assert.Equal("*Modified", UI(Function() Main.ModifiedToolStripStatusLabel.Text))
        ' The undo label joins the row header and the column header of the edited cell: row 2 is
        ' 40 and column 3 is 2000.
        Assert.Equal("Table Edit @ 40/2000", UI(Function() T.UndoToolStripMenuItem.DropDownItems(0).Text))
        ' The handler's new tooltip lands on the edited cell.
        TypeValue(2, 2, "99")
        ' ToolTipOf takes one index because the cell checked has equal row and column, here (2,2)
        ' after 99 is typed there.
        Assert.Equal("Address 0x0022 = 99", ToolTipOf(2))
    End Sub

    <Fact>
    Public Sub UndoAndRedoPutValuesBackAndAgain()
        Pick("Fuel Map")
        ' Offset 9 is row 1, column 1 (1 * 8 + 1), the cell typed below.
        Dim before = Data(FuelMap + 9)
        TypeValue(1, 1, "200")
        ' The items clicked are the second Undo and Redo items; the first ones, whose Enabled is
        ' checked, carry the drop-down entries other tests read.
        UI(Sub() Click(T.UndoToolStripMenuItem2))
        Assert.Equal(before, Data(FuelMap + 9))
        Assert.Equal(CStr(before), Cell(1, 1))
        Assert.False(UI(Function() T.UndoToolStripMenuItem.Enabled))
        UI(Sub() Click(T.RedoToolStripMenuItem2))
        Assert.Equal(200, Data(FuelMap + 9))
        Assert.Equal("200", Cell(1, 1))
        Assert.False(UI(Function() T.RedoToolStripMenuItem.Enabled))
    End Sub

    <Theory>
    <InlineData("Offset (+/-)", "5")>
    <InlineData("Percentage (+/-)", "10")>
    <InlineData("Multiply", "2")>
    <InlineData("Divide", "2")>
    <InlineData("Replace", "33")>
    <InlineData("Smooth by Row", "0")>
    <InlineData("Smooth by Column", "0")>
    Public Sub MathToolbarAppliesToTheSelection(kind As String, value As String)
        Pick("Fuel Map")
        ' v is indexed (row, column) and keeps the data from before the tool runs, so each
        ' expectation comes from the old value.
        Dim v(7, 7) As Double
        For r = 0 To 7
            For c = 0 To 7
                v(r, c) = Data(FuelMap + r * 8 + c)
            Next
        Next
        ' Rows 1 to 3 by columns 2 to 4 make 9 cells, the count the undo label reports.
        SelectBlock(1, 2, 3, 4)
        UI(Sub()
               ' The operation is picked by the combo box's Text, and the text box holds its
               ' operand.
               T.MathToolStripComboBox1.Text = kind
               T.MathToolStripTextBox1.Text = value
           End Sub)
        UI(Sub() Click(T.ToolStripButton1))
        For r = 1 To 3
            For c = 2 To 4
                Dim expected As Double
                Select Case kind
                    Case "Offset (+/-)" : expected = v(r, c) + 5
                    ' Plus 10 percent multiplies by 1.1, e.g. 50 becomes 55.
                    Case "Percentage (+/-)" : expected = v(r, c) * 1.1
                    Case "Multiply" : expected = v(r, c) * 2
                    Case "Divide" : expected = v(r, c) / 2
                    Case "Replace" : expected = 33
                    Case "Smooth by Row" ' the middle row moves toward its neighbours' mean over four passes
                        expected = v(r, c)
                        ' With neighbours 40 and 60 and a middle of 80 the mean is 50, and 50 + 30
                        ' / 16 = 51.875 is expected as 52 after CLng.
                        If r = 2 Then expected = (v(1, c) + v(3, c)) / 2 + (v(2, c) - (v(1, c) + v(3, c)) / 2) / 16
                    Case "Smooth by Column"
                        expected = v(r, c)
                        If c = 3 Then expected = (v(r, 2) + v(r, 4)) / 2 + (v(r, 3) - (v(r, 2) + v(r, 4)) / 2) / 16
                End Select
                ' CLng rounds to the nearest whole number with halves going to even, e.g. Divide
                ' on 45 gives 22.5 and expects 22.
                Assert.Equal(CLng(expected), Data(FuelMap + r * 8 + c))
            Next
        Next
        ' Row 0, column 2 lies just above the block and must keep its value, so the tool stays
        ' inside the selection.
        Assert.Equal(v(0, 2), Data(FuelMap + 2))
        Assert.Equal(kind & " @ 9 cell(s)", UI(Function() T.UndoToolStripMenuItem.DropDownItems(0).Text))
    End Sub

    <Fact>
    Public Sub MathToolbar_AResultTheHandlerRefusesLeavesEachCellShowingItsData()
        Pick("Fuel Map")
        TypeValue(0, 0, "7")
        SelectBlock(1, 2, 2, 3)
        UI(Sub()
               T.MathToolStripComboBox1.Text = "Multiply"
               ' Multiplying these cells by 10 is expected to be refused by the handler, so each
               ' cell must still hold and show its Example.bin byte.
               T.MathToolStripTextBox1.Text = "10"
           End Sub)
        UI(Sub() Click(T.ToolStripButton1))
        Dim bin = File.ReadAllBytes(AppHost.Example("Example.bin"))
        For r = 1 To 2
            For c = 2 To 3
                Assert.Equal(CInt(bin(FuelMap + r * 8 + c)), Data(FuelMap + r * 8 + c))
                Assert.Equal(CStr(bin(FuelMap + r * 8 + c)), Cell(r, c))
            Next
        Next
    End Sub

    <Fact>
    Public Sub IncreaseAndDecreaseStepTheSelectionByTheQuickChangePercent()
        Pick("Fuel Map")
        ' Offset 20 is row 2, column 4, the single cell selected.
        Dim before = Data(FuelMap + 20)
        SelectBlock(2, 4, 2, 4)
        UI(Sub() Click(T.IncreaseToolStripMenuItem))
        Dim increased = Data(FuelMap + 20)
        ' Only the direction is checked, since the step size comes from TableShortCutValue, which
        ' the menu text shows.
        Assert.True(increased > before)
        SelectBlock(2, 4, 2, 4)
        UI(Sub() Click(T.DecreaseToolStripMenuItem))
        Assert.True(Data(FuelMap + 20) < increased)
        Assert.Equal("Increase " & Global.Tuner_Express.My.Settings.TableShortCutValue & "%", UI(Function() T.IncreaseToolStripMenuItem.Text))
    End Sub

    <Fact>
    Public Sub CopyAndPasteABlock()
        Pick("Fuel Map")
        ' A 2 by 2 block from (0,0) pasted at (5,5) lands on rows 5 and 6, columns 5 and 6, and
        ' the undo entry counts 4 cells.
        SelectBlock(0, 0, 1, 1)
        UI(Sub() Click(T.CopyToolStripMenuItem))
        SelectBlock(5, 5, 5, 5)
        UI(Sub() Click(T.PasteToolStripMenuItem))
        For r = 0 To 1
            For c = 0 To 1
                Assert.Equal(Data(FuelMap + r * 8 + c), Data(FuelMap + (r + 5) * 8 + c + 5))
                Assert.Equal(Cell(r, c), Cell(r + 5, c + 5))
            Next
        Next
        Assert.Equal("Paste @ 4 cells", UI(Function() T.UndoToolStripMenuItem.DropDownItems(0).Text))
        ' On the last row the block keeps to the rows that are left, with its undo entry.
        SelectBlock(0, 0, 1, 1)
        UI(Sub() Click(T.CopyToolStripMenuItem))
        SelectBlock(7, 5, 7, 5)
        UI(Sub() Click(T.PasteToolStripMenuItem))
        ' Pasting at row 7 leaves room for the block's top row only, so (0,1)'s byte at offset 1
        ' must now be at row 7, column 6, 7 * 8 + 6, and 2 cells are counted.
        Assert.Equal(Data(FuelMap + 1), Data(FuelMap + 7 * 8 + 6))
        Assert.Equal("Paste @ 2 cells", UI(Function() T.UndoToolStripMenuItem.DropDownItems(0).Text))
    End Sub

    ''' <summary>Opens the example with its handler changed by edit; Fuel Map shows.</summary>
    Private Shared Sub OpenWithHandler(edit As Func(Of String, String), Optional loadMessage As Boolean = False)
        Dim bin = TempCopy("Example.bin")
        Dim vdh = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        ' edit gets the whole handler text and returns what is written back, so a test changes
        ' only the handler in its own temp copy.
        File.WriteAllText(vdh, edit(File.ReadAllText(vdh)))
        If loadMessage Then
            UI(Sub()
                   If Main.ROM_Open Then
                       Main.ROM_Modified = False
                       Main.File_Operations("Close File")
                   End If
                   ' LoadHandler runs before Open File so the file is opened with the changed
                   ' handler, and the message shown during the table load can then be waited for
                   ' and closed.
                   Main.LoadHandler(vdh, False)
                   Main.File_Operations("Open File", bin, vdh)
               End Sub)
            CloseLoadMessage()
        Else
            AppHost.OpenExample(bin)
        End If
        WaitForTable("Fuel Map")
    End Sub

    ''' <summary>Waits for the message box that a table load shows, closes it and returns its text.</summary>
    Private Shared Function CloseLoadMessage() As String
        ' Waits for any visible modal form, then closes the dialogs on the UI thread and returns
        ' their text for callers to check, e.g. Error loading table.
        WaitFor(Function() System.Windows.Forms.Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso f.Modal), "no message shown")
        Return UI(Function() CloseDialogs())
    End Function

    ''' <summary>
    ''' Picks a table on the module already open, without reopening the example, so a handler
    ''' changed by OpenWithHandler stays loaded.
    ''' </summary>
    Private Shared Sub Pick2(name As String)
        UI(Sub()
               T.Text = ""
               T.TablesComboBox.SelectedIndex = -1
               T.TablesComboBox.SelectedItem = name
           End Sub)
        WaitForTable(name)
    End Sub

    <Fact>
    Public Sub PercentageOnNegativeCellsMovesEachTheSameWay()
        ' The same last argument changes in both CellText and WriteCell, so reading and writing
        ' Fuel Map stay matched.
        OpenWithHandler(Function(h) h.Replace("CellText(FUEL_MAP + row * 8 + col, 1)", "CellText(FUEL_MAP + row * 8 + col, -1)").Replace("WriteCell(FUEL_MAP + row * 8 + col, value, 1)", "WriteCell(FUEL_MAP + row * 8 + col, value, -1)"))
        ' Row 5, columns 1 and 2; their bytes are expected at nine tenths after the shown values
        ' move up by 10 percent.
        Dim before = {Data(FuelMap + 5 * 8 + 1), Data(FuelMap + 5 * 8 + 2)}
        SelectBlock(5, 1, 5, 2)
        UI(Sub()
               T.MathToolStripComboBox1.Text = "Percentage (+/-)"
               T.MathToolStripTextBox1.Text = "10"
           End Sub)
        UI(Sub() Click(T.ToolStripButton1))
        ' -109 and -118 at +10% give -98 and -106 (see the comment at the Percentage case).
        Assert.Equal(CLng(before(0) * 0.9), Data(FuelMap + 5 * 8 + 1))
        Assert.Equal(CLng(before(1) * 0.9), Data(FuelMap + 5 * 8 + 2))
    End Sub

    <Fact>
    Public Sub SmoothingOverANonNumericCellChangesNothing()
        ' Row 2, column 3 is made to show n/a, inside the block smoothed below; True waits for and
        ' closes the message this handler's load shows.
        OpenWithHandler(Function(h) h.Replace("DisplayData = CellText(FUEL_MAP + row * 8 + col, 1)", "DisplayData = CellText(FUEL_MAP + row * 8 + col, 1)" & vbCrLf & "                If row = 2 And col = 3 Then DisplayData = ""n/a"""), True)
        Dim before = Data(FuelMap + 2 * 8 + 4)
        SelectBlock(1, 2, 3, 4)
        UI(Sub()
               T.MathToolStripComboBox1.Text = "Smooth by Row"
               T.MathToolStripTextBox1.Text = "0"
           End Sub)
        ' Answer wraps the click because a message is expected when the smoothing meets the n/a
        ' cell; its text is not checked here.
        AppHost.Answer(Sub() Click(T.ToolStripButton1))
        ' Row 2, column 4 shares a row with the n/a cell inside the block and must keep its byte.
        Assert.Equal(before, Data(FuelMap + 2 * 8 + 4))
    End Sub

    <Fact>
    Public Sub ATableWhoseScriptFailsLeavesTheModuleUsable()
        ' CInt of none throws when the script runs, just before Lambda Target's SetTableAxis call.
        OpenWithHandler(Function(h) h.Replace("Call File.SetTableAxis(""Aux 1 (V)""", "x = CInt(""none"")" & vbCrLf & "            Call File.SetTableAxis(""Aux 1 (V)"""))
        UI(Sub() T.TablesComboBox.SelectedItem = "Lambda Target")
        Assert.Contains("Error loading table", CloseLoadMessage())
        ' The wait passes only once changingTables is False again, so the failed load must not
        ' leave the module marked as loading.
        WaitFor(Function() Not T.changingTables, "the Table module stays in its loading state")
    End Sub

    <Fact>
    Public Sub EqualColumnHeadersLoadWithIncrementNumbering()
        ' The setting is restored in Finally so its change does not carry into other tests in the
        ' App collection.
        Dim saved = Global.Tuner_Express.My.Settings.TableIncrementColumn
        Try
            Global.Tuner_Express.My.Settings.TableIncrementColumn = True
            ' Column 2's header becomes 1.0, the same as column 1's.
            OpenWithHandler(Function(h) h.Replace("""0.5;1.0;1.5;2.0;2.5;3.0;4.0;5.0""", """0.5;1.0;1.0;2.0;2.5;3.0;4.0;5.0"""))
            Pick2("Lambda Target")
            Assert.Equal(8, UI(Function() T.DataGridView1.ColumnCount))
            ' With TableIncrementColumn on, the repeated 1.0 gets a (2) suffix and the header
            ' starts with a line break.
            Assert.Equal(vbCrLf & "1.0(2)", UI(Function() T.DataGridView1.Columns(2).HeaderText))
        Finally
            Global.Tuner_Express.My.Settings.TableIncrementColumn = saved
        End Try
    End Sub

    <Fact>
    Public Sub ChartRedrawsAfterATableItCouldNotDraw()
        Dim bin = TempCopy("Example.bin")
        Dim csv = Path.Combine(Path.GetDirectoryName(bin), "Example Table.csv")
        ' The 18 after 40,15, is removed, leaving that CSV row with an empty field.
        File.WriteAllText(csv, File.ReadAllText(csv).Replace("40,15,18", "40,15,"))
        AppHost.OpenExample(bin)
        WaitForTable("Fuel Map")
        UI(Sub() T.TablesComboBox.SelectedItem = "Example Table")
        CloseLoadMessage()
        Pick2("Fuel Map")
        ' The chart's private _suspendCount is read by reflection; it is expected at 0 once Fuel
        ' Map loads after the failed Example Table.
        Assert.Equal(0, UI(Function() CInt(T.Chart1.GetType().GetField("_suspendCount", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(T.Chart1))))
    End Sub

    <Fact>
    Public Sub ViewsShowTheTableTheGraphOrBothAndTheLastComesBack()
        Pick("Fuel Map")
        ' TableGraphView is restored in Finally because closing a Table module writes it.
        Dim saved = Global.Tuner_Express.My.Settings.TableGraphView
        Try
            UI(Sub() Click(T.ViewTableToolStripMenuItem1))
            ' The table view collapses the chart panel and turns Zoom off, since zooming applies
            ' only to the chart.
            Assert.True(UI(Function() T.SplitContainer2.Panel2Collapsed))
            Assert.False(UI(Function() T.ZoomToolStripButton.Enabled))
            UI(Sub() Click(T.ViewGraphToolStripMenuItem1))
            Assert.True(UI(Function() T.SplitContainer2.Panel1Collapsed))
            Assert.True(UI(Function() T.ZoomToolStripButton.Enabled))
            UI(Sub() Click(T.ViewAllToolStripMenuItem))
            Assert.False(UI(Function() T.SplitContainer2.Panel1Collapsed OrElse T.SplitContainer2.Panel2Collapsed))
            ' A Table module closed on the graph view opens on it again.
            Dim closing = UI(Function()
                                 Dim f As New frmTables
                                 f.Show()
                                 Return f
                             End Function)
            UI(Sub() Click(closing.ViewGraphToolStripMenuItem1))
            UI(Sub() CType(closing, Form).Close())
            ' Closing the second form on the graph view stores View Graph, which the next new
            ' frmTables reads back and opens on.
            Assert.Equal("View Graph", Global.Tuner_Express.My.Settings.TableGraphView)
            UI(Sub()
                   Dim opening As New frmTables
                   opening.Show()
                   Assert.True(opening.ViewGraphToolStripMenuItem1.Checked)
                   Assert.True(opening.SplitContainer2.Panel1Collapsed)
                   ' Disposed here because it is separate from the default instance the other
                   ' tests use.
                   opening.Dispose()
               End Sub)
        Finally
            Global.Tuner_Express.My.Settings.TableGraphView = saved
        End Try
    End Sub

    <Fact>
    Public Sub ChartTypeAndSplitOrientationFollowTheirLists()
        Pick("Fuel Map")
        UI(Sub()
               ' Setting Text alone drives the change: 3D Spline gives Spline series on a 3D area,
               ' 2D Column gives Column series on a flat one.
               T.GraphToolStripComboBox.Text = "3D Spline"
               Assert.All(T.Chart1.Series.Cast(Of DataVisualization.Charting.Series), Sub(s) Assert.Equal(DataVisualization.Charting.SeriesChartType.Spline, s.ChartType))
               Assert.True(T.Chart1.ChartAreas(0).Area3DStyle.Enable3D)
               T.GraphToolStripComboBox.Text = "2D Column"
               Assert.Equal(DataVisualization.Charting.SeriesChartType.Column, T.Chart1.Series(0).ChartType)
               Assert.False(T.Chart1.ChartAreas(0).Area3DStyle.Enable3D)
               T.SplitToolStripComboBox.Text = "Split Vertically"
               Assert.Equal(Orientation.Vertical, T.SplitContainer2.Orientation)
               T.SplitToolStripComboBox.Text = "Split Horizontally"
               Assert.Equal(Orientation.Horizontal, T.SplitContainer2.Orientation)
               ' The split choice is written to settings as it is made, before any form closes.
               Assert.Equal("Split Horizontally", Global.Tuner_Express.My.Settings.TableSplitComboBox)
           End Sub)
    End Sub

    <Fact>
    Public Sub ZoomThenResetZoomThenSelect()
        Pick("Fuel Map")
        UI(Sub() Click(T.ZoomToolStripButton))
        UI(Sub()
               Assert.True(T.ZoomToolStripButton.Checked)
               Assert.False(T.SelectToolStripButton.Checked)
               Assert.True(T.Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable)
               ' Zooms the X axis to a range so IsZoomed has a zoom that Reset Zoom can clear.
               T.Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(30, 50)
               Assert.True(T.Chart1.ChartAreas(0).AxisX.ScaleView.IsZoomed)
           End Sub)
        UI(Sub() Click(T.ResetZoomToolStripMenuItem))
        Assert.False(UI(Function() T.Chart1.ChartAreas(0).AxisX.ScaleView.IsZoomed))
        ' Select unchecks Zoom and turns X zooming off, so the two buttons are not checked
        ' together.
        UI(Sub() Click(T.SelectToolStripButton))
        UI(Sub()
               Assert.True(T.SelectToolStripButton.Checked)
               Assert.False(T.ZoomToolStripButton.Checked)
               Assert.False(T.Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable)
           End Sub)
    End Sub

    <Fact>
    Public Sub HotKeysStepAndJumpBetweenTables()
        Pick("Fuel Map")
        ' Table3 goes to Example Table; Up from there reaches Lambda Target and Down returns, so
        ' the two hot keys step in opposite directions, while Table12 leaves Lambda Target
        ' current.
        UI(Sub() T.Table3ToolStripMenuItem.PerformClick())
        WaitForTable("Example Table")
        UI(Sub() T.TableUpToolStripMenuItem.PerformClick())
        WaitForTable("Lambda Target")
        UI(Sub() T.Table12ToolStripMenuItem.PerformClick())
        Assert.Equal("Lambda Target", UI(Function() T.CurrentTable))
        UI(Sub() T.TableDnToolStripMenuItem.PerformClick())
        WaitForTable("Example Table")
    End Sub

    <Fact>
    Public Sub GoToMovesToTheParameterAndDataModules()
        Pick("Fuel Map")
        UI(Sub()
               ' Both modules are docked first so each GoTo has a shown window to make active.
               Forms.frmOptions.Show(Main.DockPanel1)
               Forms.frmDatalogger.Show(Main.DockPanel1)
           End Sub)
        UI(Sub() Click(T.GoToParametersModuleToolStripMenuItem))
        Assert.Equal("frmOptions", UI(Function() Main.DockPanel1.ActiveContent.GetType().Name))
        UI(Sub() Click(T.GoToDataModuleToolStripMenuItem))
        Assert.Equal("frmDatalogger", UI(Function() Main.DockPanel1.ActiveContent.GetType().Name))
    End Sub

    <Fact>
    Public Sub SettingsShowTheTableSettingsAndApplyThem()
        AppHost.Start()
        Dim saved = Global.Tuner_Express.My.Settings.TableShortCutValue
        Try
            AppHost.Modal(Sub() T.SettingsToolStripButton.PerformClick(),
                          Sub(dlg)
                              Dim options = CType(dlg, frmAppOptions)
                              Assert.Equal("Table Window Settings", options.Text)
                              ' The dialog's PropertyGrid edits a pTables object; setting
                              ' ShortCutIncrement to 4 and closing is expected to update
                              ' TableShortCutValue and the Increase text.
                              CType(options.PropertyGrid1.SelectedObject, pTables).ShortCutIncrement = 4
                              dlg.Close()
                          End Sub)
            Assert.Equal("Increase 4%", UI(Function() T.IncreaseToolStripMenuItem.Text))
            Assert.Equal(4, Global.Tuner_Express.My.Settings.TableShortCutValue)
        Finally
            Global.Tuner_Express.My.Settings.TableShortCutValue = saved
        End Try
    End Sub

    <Fact>
    Public Sub NotesPanelShowsTheHandlersNotesAndHides()
        Pick("Lambda Target")
        ' vbCr is removed so the check holds whichever line-ending form the text box keeps.
        Assert.Equal("Lambda Target" & vbLf & vbLf & "Target lambda by auxiliary input voltage (0.00-2.55).", UI(Function() T.RichTextBox1.Text.Replace(vbCr, "")))
        UI(Sub() T.NavigationToolStripButton.PerformClick())
        Assert.True(UI(Function() T.SplitContainer1.Panel2Collapsed))
        UI(Sub() T.NavigationToolStripButton.PerformClick())
        Assert.False(UI(Function() T.SplitContainer1.Panel2Collapsed))
    End Sub

    <Fact>
    Public Sub CsvTableFillsFromItsFile()
        Pick("Example Table")
        Dim lines = File.ReadAllLines(AppHost.Example("Example Table.csv"))
        UI(Sub()
               ' The CSV's first line is the header and its first field is not a column, so rows
               ' and columns are each one fewer than the file's lines and first-line fields.
               Assert.Equal(lines.Length - 1, T.DataGridView1.RowCount)
               Assert.Equal(Split(lines(0), ",").Length - 1, T.DataGridView1.ColumnCount)
               Assert.Equal("2500", T.DataGridView1.Columns(4).HeaderText)
               Assert.Equal("80", T.rowValues(3))
               Assert.Equal("44", CStr(T.DataGridView1(4, 3).Value))
               Assert.Equal("Load", T.XAxisLabel.Text)
               Assert.Equal(5, T.Chart1.Series.Count)
               ' Series4's point 3 is cell (row 3, column 4), the 44 checked above.
               Assert.Equal(44.0, T.Chart1.Series("Series4").Points(3).YValues(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub ReloadKeepsTheLastTable()
        Pick("Example Table")
        ' Reload goes through File_Operations as the menu does and must bring back Example Table,
        ' not the first table.
        UI(Sub() Main.File_Operations("Reload File"))
        WaitForTable("Example Table")
    End Sub

    <Fact>
    Public Sub ColumnIncrementWithNoFileOpenShowsNoMessage()
        Pick("Fuel Map")
        UI(Sub()
               Main.ROM_Modified = False
               Main.File_Operations("Close File")
           End Sub)
        ' With no file open, setting IncrementColumnHeader on a new pTables is expected to raise
        ' no message; Answer returns the text shown, empty when nothing appeared.
        Dim shown = AppHost.Answer(Sub()
                                        Dim p As New pTables()
                                        p.IncrementColumnHeader = Global.Tuner_Express.My.Settings.TableIncrementColumn
                                    End Sub)
        Assert.Equal("", shown)
    End Sub

    <Fact>
    Public Sub ACsvTableWithAShortRowLeavesTheModuleUsable()
        Dim bin = TempCopy("Example.bin")
        Dim csv = Path.Combine(Path.GetDirectoryName(bin), "Example Table.csv")
        ' Cutting three values off this row leaves it shorter than the header line.
        File.WriteAllText(csv, File.ReadAllText(csv).Replace("40,15,18,21,24,27", "40,15,18"))
        AppHost.OpenExample(bin)
        WaitForTable("Fuel Map")
        UI(Sub() T.TablesComboBox.SelectedItem = "Example Table")
        ' The wait needs both the Example Table caption and changingTables False, so the load has
        ' to finish despite the short row.
        WaitFor(Function() T.Text = "Tables: Example Table" AndAlso Not T.changingTables, "the Table module stays in its loading state")
    End Sub
End Class
