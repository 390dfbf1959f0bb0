Imports System.Reflection
Imports Tuner_Express

''' <summary>
''' The Parameter module's jobs on Example.vdh and Example.bin: pick a parameter, change its values
''' with each editor, Undo/Redo, switch parameters, Reload.
''' </summary>
<Collection("App")>
Public Class OptionsTests

    ''' <summary>The program's Parameter module (use on the UI thread only).</summary>
    Private Shared ReadOnly Property Options As frmOptions
        Get
            ' Returns the project's default instance, so the helpers and tests here act on the
            ' same form that the navigation tree and Main load parameters into.
            Return Global.Tuner_Express.My.MyProject.Forms.frmOptions
        End Get
    End Property

    ''' <summary>Opens the example; its handler's first parameter, "Parameters", is shown.</summary>
    Private Shared Sub OpenParameters()
        AppHost.OpenExample()
        ' OpenExample runs first so that a file and its handler are loaded before Load_Option
        ' looks up the parameter by name.
        UI(Sub() Options.Load_Option("Parameters"))
    End Sub

    ''' <summary>Types text into a value cell as a user does: edit the cell, type, leave it.</summary>
    Private Shared Sub TypeValue(row As Integer, text As String)
        UI(Sub()
               Dim g = Options.DataGridView1
               g.CurrentCell = g(1, row)
               ' BeginEdit(True) selects the cell's existing text, so the editing control's new
               ' Text replaces it rather than adding to it; EndEdit then commits the edit the way
               ' leaving the cell does.
               g.BeginEdit(True)
               g.EditingControl.Text = text
               g.EndEdit()
           End Sub)
    End Sub

    ''' <summary>A click on a value cell's check box or button: the grid's CellContentClick.</summary>
    Private Shared Sub ClickContent(row As Integer)
        ' OnCellContentClick is protected, so reflection raises it directly for column 1 of the
        ' row, with no mouse position needed; callers wrap this in UI(...) or a dialog action
        ' because it touches the grid.
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Options.DataGridView1, {New DataGridViewCellEventArgs(1, row)})
    End Sub

    Private Shared Function Cell(row As Integer) As Object
        ' Column 1 holds the value; column 0 holds the row's name, as the first test's name list
        ' shows.
        Return UI(Function() Options.DataGridView1(1, row).Value)
    End Function

    Private Shared Function DataByte(address As Integer) As Byte
        ' Reads the loaded file's byte itself, so a test can tell whether an edit reached the data
        ' and not only the grid.
        Return UI(Function() Main.ROMData(address))
    End Function

    <Fact>
    Public Sub PickParameterInNavigationTree_ShowsItsRowsNamesValuesAndEditors()
        AppHost.OpenExample()
        UI(Sub()
               ' Emptying the grid and setting the combo box to -1 first means the rows checked
               ' below can only come from the tree selection, not from a Load_Option left over
               ' from an earlier test.
               Options.DataGridView1.Rows.Clear()
               Options.OptionsComboBox.SelectedIndex = -1
               Dim tree = Global.Tuner_Express.My.MyProject.Forms.frmNavigation.TreeView1
               ' Goes from the NodeParameters root to its first child and then to the node whose
               ' text is Parameters; setting SelectedNode raises the tree's selection event as a
               ' click would.
               tree.SelectedNode = tree.Nodes("NodeParameters").Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Parameters")
           End Sub)
        Assert.Equal("Parameters", UI(Function() Options.CurrentTable))
        Assert.Equal("Parameters", UI(Function() Main.CurrentParameter))
        ' OptionID indexes TableName, so this checks that the id Main keeps leads back to the same
        ' parameter name.
        Assert.Equal("Parameters", UI(Function() Main.TableName(Main.OptionID)))
        ' The first parameter of the handler is 0; the Limits test below expects 1.
        Assert.Equal(0, UI(Function() Main.lastParameter))
        Assert.Equal({"Mode", "Enabled", "Idle Speed (rpm)", "Notes"}, UI(Function() Options.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()))
        ' The values mix types: the check box holds the Boolean True, the choice and the number
        ' are strings, and the button cell shows its caption instead of data.
        Assert.Equal({"Normal", True, "800", "View/Edit..."}, {Cell(0), Cell(1), Cell(2), Cell(3)})
        Assert.Equal({GetType(DataGridViewComboBoxCell), GetType(DataGridViewCheckBoxCell), GetType(DataGridViewTextBoxCell), GetType(DataGridViewButtonCell)},
                     UI(Function() Options.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).GetType()).ToArray()))
        ' Items keep this order; the drop-down test expects choosing Sport to write 3, its index
        ' in this list.
        Assert.Equal({"Off", "Economy", "Normal", "Sport"}, UI(Function() CType(Options.DataGridView1(1, 0), DataGridViewComboBoxCell).Items.Cast(Of String).ToArray()))
        Assert.Equal("Idle Speed (rpm) at 0x0062", UI(Function() Options.DataGridView1(1, 2).ToolTipText))
    End Sub

    <Fact>
    Public Sub TypedValue_ReachesTheDataThroughChangeData_AndMarksItModified()
        OpenParameters()
        TypeValue(2, "1200")
        ' Typing 1200 stores 120 at 0x62, so the byte holds a tenth of the shown rpm, matching the
        ' 800 shown for a byte of 80.
        Assert.Equal(120, DataByte(&H62))
        Assert.Equal("1200", Cell(2))
        Assert.True(UI(Function() Main.ROM_Modified))
        ' The status label is expected to change together with ROM_Modified.
        Assert.Equal("*Modified", UI(Function() Main.ModifiedToolStripStatusLabel.Text))
    End Sub

    <Fact>
    Public Sub ValueTheHandlerRefuses_PutsTheOldValueBack()
        OpenParameters()
        TypeValue(2, "9999")
        ' The refused value leaves the byte at 80 and puts 800 back in the cell, and the file is
        ' not marked modified, so nothing is written.
        Assert.Equal(80, DataByte(&H62))
        Assert.Equal("800", Cell(2))
        Assert.False(UI(Function() Main.ROM_Modified))
    End Sub

    <Fact>
    Public Sub DropDownChoice_ReachesTheData()
        OpenParameters()
        UI(Sub()
               Dim g = Options.DataGridView1
               g.CurrentCell = g(1, 0)
               ' For a combo cell the editing control is a ComboBox; setting its SelectedItem
               ' stands in for the user's choice before EndEdit commits it.
               g.BeginEdit(False)
               CType(g.EditingControl, ComboBox).SelectedItem = "Sport"
               g.EndEdit()
           End Sub)
        Assert.Equal(3, DataByte(&H60))
        Assert.Equal("Sport", Cell(0))
    End Sub

    <Fact>
    Public Sub CheckBoxClick_ReachesTheData()
        OpenParameters()
        UI(Sub() ClickContent(1))
        ' Row 1 starts True with byte 1 at 0x61, as the undo test below shows, so one content
        ' click toggles it and writes 0.
        Assert.Equal(0, DataByte(&H61))
        Assert.Equal(False, Cell(1))
        Assert.True(UI(Function() Main.ROM_Modified))
    End Sub

    <Fact>
    Public Sub ViewEditTextBox_ShowsTheText_AndItsOkReachesTheData()
        OpenParameters()
        Dim shown As String = Nothing
        ' The first action opens the text dialog from the button cell; the second is given the
        ' shown dialog, reads its text, replaces it and presses OK.
        AppHost.Modal(Sub() ClickContent(3),
                      Sub(dlg)
                          Dim box = CType(dlg, frmCommentBox)
                          shown = box.RichTextBox1.Text
                          box.RichTextBox1.Text = "Tuned by test"
                          box.OK_Button.PerformClick()
                      End Sub)
        Assert.Equal("Example tune", shown)
        ' The text is read back as 13 ASCII bytes from 0x80, the length of Tuned by test, and the
        ' byte after it is expected to be 0, ending the stored string.
        Assert.Equal("Tuned by test", System.Text.Encoding.ASCII.GetString(UI(Function() Main.ROMData), &H80, 13))
        Assert.Equal(0, DataByte(&H80 + 13))
        Assert.Equal("View/Edit...", Cell(3))
        ' Undo being enabled shows that the dialog's change was recorded as an undoable edit.
        Assert.True(UI(Function() Options.UndoToolStripMenuItem.Enabled))
    End Sub

    <Fact>
    Public Sub UndoAndRedo_PutBackAndReapplyAnEdit()
        OpenParameters()
        TypeValue(2, "1200")
        UI(Sub() Click(Options.UndoToolStripMenuItem))
        Assert.Equal(80, DataByte(&H62))
        Assert.Equal("800", Cell(2))
        ' After the single edit is undone, Undo turns off, so the list held just that edit; Redo
        ' then reapplies 120 and empties its own list.
        Assert.False(UI(Function() Options.UndoToolStripMenuItem.Enabled))
        UI(Sub() Click(Options.RedoToolStripMenuItem))
        Assert.Equal(120, DataByte(&H62))
        Assert.Equal("1200", Cell(2))
        Assert.True(UI(Function() Options.UndoToolStripMenuItem.Enabled))
        Assert.False(UI(Function() Options.RedoToolStripMenuItem.Enabled))
    End Sub

    <Fact>
    Public Sub UndoOfAnEditOnAnotherParameter_SelectsThatParameterFirst()
        OpenParameters()
        ' The edit is made on Parameters and then Limits is shown, so Undo has to switch back to
        ' Parameters before restoring the byte to 1 and the check box to True.
        UI(Sub() ClickContent(1))
        UI(Sub() Options.OptionsComboBox.SelectedItem = "Limits")
        UI(Sub() Click(Options.UndoToolStripMenuItem))
        Assert.Equal("Parameters", UI(Function() Options.CurrentTable))
        Assert.Equal(1, DataByte(&H61))
        Assert.Equal(True, Cell(1))
    End Sub

    <Fact>
    Public Sub SwitchingParameter_ShowsTheOtherRowsWithTheirOwnEditors()
        OpenParameters()
        UI(Sub() Options.OptionsComboBox.SelectedItem = "Limits")
        Assert.Equal("Limits", UI(Function() Main.CurrentParameter))
        Assert.Equal(1, UI(Function() Main.lastParameter))
        Assert.Equal(1, UI(Function() Options.DataGridView1.RowCount))
        Assert.Equal("Rev Limit (rpm)", UI(Function() Options.DataGridView1(0, 0).Value))
        Assert.Equal("9000", Cell(0))
        ' Row 0 of "Parameters" was a drop-down; what its SetDisplay left must not carry over.
        Assert.IsType(Of DataGridViewTextBoxCell)(UI(Function() Options.DataGridView1(1, 0)))
        ' 8500 stores 85 at 0x63, the same tenth scaling as idle speed, and it goes through a row
        ' that was a drop-down on the other parameter.
        TypeValue(0, "8500")
        Assert.Equal(85, DataByte(&H63))
    End Sub

    <Fact>
    Public Sub Reload_KeepsTheLastParameter()
        OpenParameters()
        UI(Sub() Options.OptionsComboBox.SelectedItem = "Limits")
        ' Reload goes through the same File_Operations entry as the menu; the combo selection,
        ' CurrentTable and the 9000 cell all show Limits came back instead of the first parameter.
        UI(Sub() Main.File_Operations("Reload File"))
        Assert.Equal("Limits", UI(Function() Options.OptionsComboBox.SelectedItem))
        Assert.Equal("Limits", UI(Function() Options.CurrentTable))
        Assert.Equal("9000", Cell(0))
    End Sub
End Class
