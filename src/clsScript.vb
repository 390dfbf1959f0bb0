' Gives COM callers access to the application's forms. Its members register tables and parameters
' in the navigation tree and combo boxes, read and write ROM bytes in frmMain.ROMData, read and
' write grid cells, hold channel values for the datalogger, RS232, Belrivo and Innovate views,
' record plugins, and convert numbers between bases. The table and parameter registrars share
' ParentNode, ParentNum and ChildNum, so every registration claims the next ChildNum slot in the
' frmMain table arrays. Functions that take a non-numeric address send it through Hex2Dec first.
' Most failures come back as a return value such as 0, -1, "?" or an error description rather than
' as an exception.
Imports System.IO
<Runtime.InteropServices.ComVisible(True)> _
Public Class clsScript
    ''' <summary>
    ''' Parent group names, indexed by slot. New parents are stored from slot 1 upward, because
    ''' ParentNum is incremented before it is used. A slot's index becomes the "Parent" &amp; index
    ''' key of that group's node in the navigation tree.
    ''' </summary>
    Public ParentNode(60) As String
    Public ChildNode(60, 60) As String
    ''' <summary>
    ''' Highest ParentNode slot in use. Starting at 0 means the lookup loops scan slots 0 to
    ''' ParentNum, and a miss leaves the loop variable at ParentNum + 1.
    ''' </summary>
    Public ParentNum As Integer = 0
    ''' <summary>
    ''' Next free index into frmMain.TableName, TableRow and the related arrays. Tables and
    ''' parameters share this one counter, so a table and a parameter never get the same index.
    ''' </summary>
    Public ChildNum As Integer = 0
    Public CurrentOption As String
    Public Identified As Boolean
    ''' <summary>
    ''' Returned unchanged by getCurrentHandlerPath and starts as an empty string.
    ''' </summary>
    Public CurrentHandlerPath As String = ""

    ''' <summary>
    ''' Shows st in a message box and always returns 0.
    ''' </summary>
    Public Function test(ByVal st As String) As Integer
        MsgBox(st)
        Return 0
    End Function
    ''' <summary>
    ''' Has no declared return type, so the string comes back as Object.
    ''' </summary>
    Public Function getCurrentHandlerPath()
        Return CurrentHandlerPath
    End Function

    Public Function getDeploymentFolder()
        Return frmMain.deploymentFolder
    End Function

    Public Function getUserFolder()
        Return frmMain.userFolder
    End Function

    ''' <summary>
    ''' Forwards the undo record to frmTables.addUndo. Any exception is turned into "?", so the
    ''' caller only ever sees "OK" or "?".
    ''' </summary>
    Public Function addTableUndo(ByVal iName As String, ByVal iCells As Integer, ByVal iString As String, ByVal iDisplay As String)
        Try
            frmTables.addUndo(iName, iCells, iString, iDisplay)
            Return "OK"
        Catch ex As Exception
            Return "?"
        End Try
    End Function
    ''' <summary>
    ''' Shows a notification on the form named by iForm, in the colour named by iColor, for iLength,
    ''' which is passed straight to NotificationManager.Show.
    ''' </summary>
    Public Function displayNotification(ByVal iMess As String, ByVal iLength As Integer, ByVal iColor As String, Optional ByVal iForm As String = "")
        Dim nColor As System.Drawing.Color
        ' Only the exact strings "Red", "Blue", "Green" and "Else" pick a colour. Any other string
        ' leaves nColor at the default value of System.Drawing.Color.
        Select Case iColor
            Case "Red"
                nColor = Color.Red
            Case "Blue"
                nColor = Color.Blue
            Case "Green"
                nColor = Color.Green
            Case "Else"
                nColor = Color.White
        End Select
        Dim frm As Form
        ' An empty or unrecognised iForm, including the default "", sends the notification to
        ' frmMain.
        Select Case iForm
            Case "Tables"
                frm = frmTables
            Case "Parameters"
                frm = frmOptions
            Case "Datalogger"
                frm = frmDatalogger
            Case Else
                frm = frmMain
        End Select
        NotificationManager.Show(frm, iMess, nColor, iLength)
        Return 0
    End Function
    ''' <summary>
    ''' iRelative 0 uses iVal as a full path. iRelative 1 resolves iVal against the folder of
    ''' frmMain.HandlerLocation. Any other value leaves NewPath empty, so the file check fails and
    ''' the message is shown.
    ''' </summary>
    Public Function addScriptLink(ByVal iVal As String, ByVal iRelative As Integer)

        Try
            Dim NewPath As String = ""
            If iRelative = 0 Then NewPath = iVal
            If iRelative = 1 Then
                ' LastIndexOf is zero-based and Mid is one-based, so the length argument cuts just
                ' before the last backslash. For example, "C:\h\x.txt" has its last "\" at index
                ' 4, Mid gives "C:\h", and "lib.vbs" resolves to "C:\h\lib.vbs". A location with
                ' no backslash gives a length of -1, Mid throws, and the Catch reports it.
                NewPath = Mid(frmMain.HandlerLocation, 1, (frmMain.HandlerLocation.LastIndexOf("\"))) & "\" & iVal
            End If
            If File.Exists(NewPath) Then
                Dim tmp As String = File.ReadAllText(NewPath)
                ' The whole file is appended to frmMain.ScriptControl1 in one AddCode call. Its
                ' functions become available to later script code only after this returns 1.
                frmMain.ScriptControl1.AddCode(tmp)
            Else
                MsgBox("addsScriptLink path does not exist!" & vbNewLine & vbNewLine & _
                       "Additional Code not added.")
                Return 0
            End If
            Return 1
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Appends a math channel at row mathChannelsLoaded with value "0" and an empty unit. That row
    ''' number, taken before the increment, is the iAdd that setMathValue and setMathUnit expect for
    ''' this channel.
    ''' </summary>
    Public Function addMathChannel(ByVal iName As String, Optional ByVal iMath As String = "") As Integer
        Try
            frmDatalogger.mathDataArray(frmDatalogger.mathChannelsLoaded, 0) = iName
            frmDatalogger.mathDataArray(frmDatalogger.mathChannelsLoaded, 1) = "0"
            frmDatalogger.mathDataArray(frmDatalogger.mathChannelsLoaded, 2) = ""
            frmDatalogger.mathChannelsLoaded += 1
            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function


    ''' <summary>
    ''' The declared return type is String, so a success returns "1". A failure, such as an iAdd
    ''' outside mathDataArray, returns the exception text from Err.Description instead.
    ''' </summary>
    Public Function setMathValue(ByVal iVal As String, ByVal iAdd As Integer) As String
        Try
            frmDatalogger.mathDataArray(iAdd, 1) = iVal
            Return 1
        Catch ex As Exception
            Return Err.Description
        End Try

    End Function
    ''' <summary>
    ''' Same rule as setMathValue, but writes the unit column (index 2) of the row.
    ''' </summary>
    Public Function setMathUnit(ByVal iVal As String, ByVal iAdd As Integer) As String
        Try
            frmDatalogger.mathDataArray(iAdd, 2) = iVal
            Return 1
        Catch ex As Exception
            Return Err.Description
        End Try

    End Function

    ''' <summary>
    ''' Builds a three-cell row (name, value "0", empty unit) and appends it to
    ''' frmRS232.DataGridView1. The row's position in the grid is the index that getRS232Value uses
    ''' into frmMain.ECU_Data when it looks the channel up by name.
    ''' </summary>
    Public Function addRS232Channel(ByVal iName As String, Optional ByVal iMath As String = "") As Integer
        Try
            Dim newrow As New DataGridViewRow
            Dim cellName As New DataGridViewTextBoxCell
            Dim cellVal As New DataGridViewTextBoxCell
            Dim cellUnit As New DataGridViewTextBoxCell
            cellName.Value = iName
            newrow.Cells.Add(cellName)
            cellVal.Value = "0"
            cellUnit.Value = ""
            newrow.Cells.Add(cellVal)
            newrow.Cells.Add(cellUnit)
            frmRS232.DataGridView1.Rows.Add(newrow)
            frmRS232.Post_Message(iName & " added successfully!")
            Return 1
        Catch ex As Exception
            ' The exception message is appended directly after the channel name with no separator,
            ' and 0 is returned.
            frmRS232.Post_Message("Error adding Channel " & iName & ex.Message)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same row layout as addRS232Channel, added to frmBelrivo's grid. Its messages are posted with
    ''' the "None" argument that frmBelrivo.Post_Message takes.
    ''' </summary>
    Public Function addBelrivoChannel(ByVal iName As String, Optional ByVal iMath As String = "") As Integer
        Try
            Dim newrow As New DataGridViewRow
            Dim cellName As New DataGridViewTextBoxCell
            Dim cellVal As New DataGridViewTextBoxCell
            Dim cellUnit As New DataGridViewTextBoxCell
            cellName.Value = iName
            newrow.Cells.Add(cellName)
            cellVal.Value = "0"
            cellUnit.Value = ""
            newrow.Cells.Add(cellVal)
            newrow.Cells.Add(cellUnit)
            frmBelrivo.DataGridView1.Rows.Add(newrow)
            frmBelrivo.Post_Message(iName & " added successfully!", "None")
            Return 1
        Catch ex As Exception
            frmBelrivo.Post_Message("Error adding Channel " & iName & ex.Message, "None")
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Stores iVal at slot iAdd of frmMain.Belrivo_Data. It returns "1" on success or the error
    ''' description, for example when iAdd is outside the array.
    ''' </summary>
    Public Function setBelrivoValue(ByVal iVal As String, ByVal iAdd As Integer) As String
        Try
            frmMain.Belrivo_Data(iAdd) = iVal
            Return 1
        Catch ex As Exception
            Return Err.Description
        End Try

    End Function
    ''' <summary>
    ''' Same as setBelrivoValue, but writes frmMain.Belrivo_Unit.
    ''' </summary>
    Public Function setBelrivoUnit(ByVal iVal As String, ByVal iAdd As Integer) As String
        Try
            frmMain.Belrivo_Unit(iAdd) = iVal
            Return 1
        Catch ex As Exception
            Return Err.Description
        End Try

    End Function


    ''' <summary>
    ''' Registers a table read from a CSV file under the group Parent. The table's display name is
    ''' iPath with its last four characters removed, so "maps\fuel.csv" shows as "maps\fuel". The
    ''' file path is stored in frmMain.TablePath so the table can be loaded from it later. There is
    ''' no Try here, so an empty file (Text(0) fails) or an iPath shorter than four characters (Mid
    ''' gets a negative length) throws to the caller.
    ''' </summary>
    Public Function addCSVTables(ByVal Parent As String, ByVal iPath As String, ByVal iRelative As Integer) As String
        Dim Path As String = ""
        If iRelative = 0 Then Path = iPath
        If iRelative = 1 Then
            Path = Mid(frmMain.HandlerLocation, 1, (frmMain.HandlerLocation.LastIndexOf(System.IO.Path.DirectorySeparatorChar))) & "\" & iPath
        End If
        If File.Exists(Path) Then
            Dim st As String = Mid(iPath, 1, Len(iPath) - 4)
            Dim LineNo As Integer
            Dim RowCnt As Integer
            Dim ColumnCnt As Integer
            Dim GraphIt As String = "Row"
            Dim Text() As String = File.ReadAllLines(Path)
            ' The row count is the number of lines minus two. A 17-line file has UBound 16, which
            ' gives RowCnt 15.
            RowCnt = UBound(Text) - 1
            Dim values() As String = Split(Text(0), ",")
            ' The column count is the number of fields on the first line minus two. "a,b,c,d"
            ' splits to UBound 3, which gives ColumnCnt 2.
            ColumnCnt = UBound(values) - 1
            ' When no name matches, the loop ends with LineNo = ParentNum + 1. That is the slot
            ' and node key the new parent receives below. A parent that is known but has no node
            ' under Tables yet gets one there.
            For LineNo = 0 To ParentNum
                If Parent = ParentNode(LineNo) Then Exit For
            Next
            If Not frmNavigation.TreeView1.Nodes("NodeTables").Nodes.ContainsKey("Parent" & LineNo) Then frmNavigation.TreeView1.Nodes("NodeTables").Nodes.Add("Parent" & LineNo, Parent)
            If LineNo = ParentNum + 1 Then
                ' Add New Parent
                ParentNum = ParentNum + 1
                ParentNode(ParentNum) = Parent
            End If

            ' Add New Table and set configuration
            If ChildNum = 0 Then
                frmOptions.OptionsComboBox.Tag = ""
                frmTables.TablesComboBox.Tag = ""
            End If
            ' The parent is found by its "Parent" key, the one every add function uses.
            frmNavigation.TreeView1.Nodes("NodeTables").Nodes("Parent" & LineNo).Nodes.Add("^&Table^&" & ChildNum, st)
            frmTables.TablesComboBox.Items.Add(st)
            ' The Tag collects the global ChildNum of each item in combo order. For example,
            ' tables registered at 0 and 2, with a parameter at 1, leave the tables Tag as "0;2;".
            ' An item's position in the combo box thus maps back to its slot in the frmMain
            ' arrays.
            frmTables.TablesComboBox.Tag = frmTables.TablesComboBox.Tag & ChildNum & ";"
            ' Every table from a CSV file is stored with GraphBy "Row". Its row and column counts
            ' come from the file as computed above.
            frmMain.TableName(ChildNum) = st
            frmMain.TableRow(ChildNum) = RowCnt
            frmMain.TableColumn(ChildNum) = ColumnCnt
            frmMain.GraphBy(ChildNum) = GraphIt
            frmMain.TablePath(ChildNum) = Path
            ChildNum = ChildNum + 1
            Return "OK"
        Else
            MsgBox("addCSVTables path does not exist!" & vbNewLine & vbNewLine & _
                   "Additional Table not added.")
            Return "?"
        End If
    End Function
    ''' <summary>
    ''' Registers a table whose size and graph mode come from the caller rather than from a file. It
    ''' follows the same parent lookup, tree node, combo and Tag steps as addCSVTables.
    ''' </summary>
    Public Function addTables(ByVal Parent As String, ByVal Child As String, ByVal setrow As Integer, ByVal setcol As Integer, ByVal graph As String, Optional ByVal Row_index As String = "", Optional ByVal Col_index As String = "") As Integer
        Dim LineNo As Integer

        ' Same lookup rule and node keys as addCSVTables.
        For LineNo = 0 To ParentNum
            If Parent = ParentNode(LineNo) Then Exit For
        Next
        If Not frmNavigation.TreeView1.Nodes("NodeTables").Nodes.ContainsKey("Parent" & LineNo) Then frmNavigation.TreeView1.Nodes("NodeTables").Nodes.Add("Parent" & LineNo, Parent)
        If LineNo = ParentNum + 1 Then
            ' Add New Parent
            ParentNum = ParentNum + 1
            ParentNode(ParentNum) = Parent
        End If

        ' Add New Table and set configuration
        If ChildNum = 0 Then
            frmOptions.OptionsComboBox.Tag = ""
            frmTables.TablesComboBox.Tag = ""
        End If
        frmNavigation.TreeView1.Nodes("NodeTables").Nodes("Parent" & LineNo).Nodes.Add("^&Table^&" & ChildNum, Child)
        frmTables.TablesComboBox.Items.Add(Child)

        frmTables.TablesComboBox.Tag = frmTables.TablesComboBox.Tag & ChildNum & ";"
        frmMain.TableName(ChildNum) = Child
        frmMain.TableRow(ChildNum) = setrow
        frmMain.TableColumn(ChildNum) = setcol
        frmMain.GraphBy(ChildNum) = graph

        ' Stores the literal "Script" where addCSVTables stores a file path.
        frmMain.TablePath(ChildNum) = "Script"
        ChildNum = ChildNum + 1
        Return 0
    End Function

    ''' <summary>
    ''' Passes straight through to addParameters and returns its result.
    ''' </summary>
    Public Function addOptions(ByVal Parent As String, ByVal Child As String, ByVal setrow As Integer) As Integer
        addOptions = addParameters(Parent, Child, setrow)
    End Function

    ''' <summary>
    ''' Registers a parameter under the group Parent in the NodeParameters subtree. ParentNode is
    ''' shared with tables, so a group name used for both gets the same "Parent" &amp; slot key in
    ''' each subtree.
    ''' </summary>
    Public Function addParameters(ByVal Parent As String, ByVal Child As String, ByVal setrow As Integer) As Integer
        Dim LineNo As Integer
        For LineNo = 0 To ParentNum
            If Parent = ParentNode(LineNo) Then Exit For
        Next
        ' A parent that is known but has no node under Parameters yet gets one there.
        If Not frmNavigation.TreeView1.Nodes("NodeParameters").Nodes.ContainsKey("Parent" & LineNo) Then frmNavigation.TreeView1.Nodes("NodeParameters").Nodes.Add("Parent" & LineNo, Parent)
        If LineNo = ParentNum + 1 Then
            ' Add New Parent
            ParentNum = ParentNum + 1
            ParentNode(ParentNum) = Parent
        End If

        ' Add New Parameter and set configuration
        If ChildNum = 0 Then
            frmOptions.OptionsComboBox.Tag = ""
            frmTables.TablesComboBox.Tag = ""
        End If
        ' Parameter nodes use the "^&Parameter^&" key prefix, which separates them from table
        ' nodes. Both prefixes are followed by the same shared ChildNum.
        frmNavigation.TreeView1.Nodes("NodeParameters").Nodes("Parent" & LineNo).Nodes.Add("^&Parameter^&" & ChildNum, Child)
        frmOptions.OptionsComboBox.Items.Add(Child)
        frmOptions.OptionsComboBox.Tag = frmOptions.OptionsComboBox.Tag & ChildNum & ";"
        ' The parameter's name and row count go into the same frmMain.TableName and TableRow
        ' arrays as tables, in its own ChildNum slot. TableColumn and GraphBy are not written for
        ' this slot.
        frmMain.TableName(ChildNum) = Child
        frmMain.TableRow(ChildNum) = setrow
        frmMain.TablePath(ChildNum) = "Script"

        ChildNum = ChildNum + 1
        Return 0
    End Function

    ''' <summary>
    ''' Updates the parent list, the tables combo box, its Tag and the frmMain table arrays. Unlike
    ''' addTables, it adds no navigation tree node, does not clear the Tags when ChildNum is 0, and
    ''' sets no TablePath.
    ''' </summary>
    Public Function addTables2(ByVal Parent As String, ByVal Child As String, ByVal loadscript As String, ByVal getval As String, ByVal setval As String, ByVal setrow As Integer, ByVal setcol As Integer, ByVal graph As String) As Integer
        Dim LineNo As Integer

        For LineNo = 0 To ParentNum
            If Parent = ParentNode(LineNo) Then Exit For
        Next
        If LineNo = ParentNum + 1 Then
            ' Add New Parent
            ParentNum = ParentNum + 1
            ParentNode(ParentNum) = Parent
        End If

        ' Add New Table and set configuration
        frmTables.TablesComboBox.Items.Add(Child)
        frmTables.TablesComboBox.Tag = frmTables.TablesComboBox.Tag & ChildNum & ";"
        frmMain.TableName(ChildNum) = Child
        frmMain.TableRow(ChildNum) = setrow
        frmMain.TableColumn(ChildNum) = setcol
        frmMain.GraphBy(ChildNum) = graph
        ChildNum = ChildNum + 1
        Return 0
    End Function

    ''' <summary>
    ''' Each call opens a new, separate frmBrowser window at the given location and size, kept above
    ''' other windows. Any failure shows a message and returns 0.
    ''' </summary>
    Public Function showBrowser(ByVal iLocation As String, ByVal iHeight As Integer, ByVal iWidth As Integer) As Integer
        Try
            Dim tmp As New frmBrowser
            tmp.WebBrowser1.Navigate(iLocation)
            tmp.Height = iHeight
            tmp.Width = iWidth
            tmp.TopMost = True
            tmp.Show()
            Return 1
        Catch ex As Exception
            MsgBox("Error calling showBrowser function: " & Err.Description)
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Called by a plugin's Identify_Plugin while loadPluginScript loads it: records the plugin at
    ''' index PluginsLoaded (loadPluginScript has set its language and code there) and adds its
    ''' item to the Plugins menu.
    ''' </summary>
    Public Function addPlugin(ByVal pName As String, ByVal pCatagory As String) As Integer
        frmMain.PluginName(frmMain.PluginsLoaded) = pName
        frmMain.PluginLocation(frmMain.PluginsLoaded) = frmMain.addPluginFilePath
        frmMain.ScriptsToolStripMenuItem.DropDownItems.Add(pName)
        frmMain.PluginsLoaded += 1
        Return 1
    End Function
    ''' <summary>
    ''' Undoes addPlugin: the plugin's menu item goes and the later plugins move down one index.
    ''' Returns 0 when no plugin has that name.
    ''' </summary>
    Public Function removePlugin(ByVal pName As String, ByVal pCatagory As String) As Integer
        For i As Integer = 0 To frmMain.PluginsLoaded - 1
            If frmMain.PluginName(i) = pName Then
                ' Scans the menu from the bottom and removes only the first match. If two items
                ' share the name, the lower one is removed.
                For j As Integer = frmMain.ScriptsToolStripMenuItem.DropDownItems.Count - 1 To 0 Step -1
                    If frmMain.ScriptsToolStripMenuItem.DropDownItems(j).Text = pName Then frmMain.ScriptsToolStripMenuItem.DropDownItems.RemoveAt(j) : Exit For
                Next
                ' Shifts every later plugin record down one slot. For example, with three plugins,
                ' removing index 0 moves 1 to 0 and 2 to 1, and PluginsLoaded drops to 2. The old
                ' last slot keeps its values but now lies beyond PluginsLoaded.
                For j As Integer = i To frmMain.PluginsLoaded - 2
                    frmMain.PluginName(j) = frmMain.PluginName(j + 1)
                    frmMain.PluginLocation(j) = frmMain.PluginLocation(j + 1)
                    frmMain.PluginLanguage(j) = frmMain.PluginLanguage(j + 1)
                    frmMain.PluginCode(j) = frmMain.PluginCode(j + 1)
                Next
                frmMain.PluginsLoaded -= 1
                Return 1
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' A numeric Address is used directly as the index into frmMain.Innovate_Data. A non-numeric
    ''' Address is looked up as a channel name in column 0 of frmInnovate's grid, and the matching
    ''' row number is used as the index. An unknown name or an empty value returns "0", so the
    ''' caller cannot tell a missing channel from a reading of "0".
    ''' </summary>
    Public Function getInnovateValue(ByVal Address As String) As String
        Dim s As Boolean = True
        Dim n As String = ""
        Dim x As Integer
        Try
            If IsNumeric(Address) = False Then
                For x = 0 To frmInnovate.DataGridView1.RowCount - 1
                    If frmInnovate.DataGridView1.Item(0, x).Value = Address Then
                        n = frmMain.Innovate_Data(x)
                        Exit For
                    End If
                Next
                If n = "" Or n = Nothing Then
                    Return "0"
                Else
                    Return n
                End If
            Else
                ' This branch is reached only when Address is numeric, so this test always passes.
                ' The string Address is converted implicitly to an array index.
                If IsNumeric(Address) = s Then
                    Return frmMain.Innovate_Data(Address)
                End If
            End If
        Catch ex As Exception
            ' An index outside the array ends up here, and the error text is returned in place of
            ' a value.
            Return Err.Description
        End Try
    End Function
    ''' <summary>
    ''' Same lookup rule as getInnovateValue, but reads frmMain.Innovate_Unit. An unknown name
    ''' likewise gives "0".
    ''' </summary>
    Public Function getInnovateUnit(ByVal Address As String) As String
        Dim s As Boolean = True
        Dim n As String = ""
        Dim x As Integer
        Try
            If IsNumeric(Address) = False Then
                For x = 0 To frmInnovate.DataGridView1.RowCount - 1
                    If frmInnovate.DataGridView1.Item(0, x).Value = Address Then
                        n = frmMain.Innovate_Unit(x)
                        Exit For
                    End If
                Next
                If n = "" Or n = Nothing Then
                    Return "0"
                Else
                    Return n
                End If
            Else
                If IsNumeric(Address) = s Then
                    Return frmMain.Innovate_Unit(Address)
                End If
            End If
        Catch ex As Exception
            Return Err.Description
        End Try
    End Function
    ''' <summary>
    ''' Same lookup rule as getInnovateValue, against frmRS232's grid and frmMain.ECU_Data. The
    ''' name-to-index match relies on rows being added in order by addRS232Channel.
    ''' </summary>
    Public Function getRS232Value(ByVal Address As String) As String
        Dim s As Boolean = True
        Dim n As String = ""
        Dim x As Integer
        Try
            If IsNumeric(Address) = False Then
                For x = 0 To frmRS232.DataGridView1.RowCount - 1
                    If frmRS232.DataGridView1.Item(0, x).Value = Address Then
                        n = frmMain.ECU_Data(x)
                        Exit For
                    End If
                Next
                If n = "" Or n = Nothing Then
                    Return "0"
                Else
                    Return n
                End If
            Else
                If IsNumeric(Address) = s Then
                    Return frmMain.ECU_Data(Address)
                End If
            End If

        Catch ex As Exception
            Return Err.Description
        End Try
    End Function
    ''' <summary>
    ''' Writes frmMain.ECU_Data at iAdd. Together with setRS232Raw and setRS232Unit, it returns "1"
    ''' or the error description.
    ''' </summary>
    Public Function setRS232Value(ByVal iVal As String, ByVal iAdd As Integer) As String
        Try
            frmMain.ECU_Data(iAdd) = iVal
            Return 1
        Catch ex As Exception
            Return Err.Description
        End Try

    End Function
    Public Function setRS232Raw(ByVal iVal As String, ByVal iAdd As Integer) As String
        Try
            frmMain.ECU_Data_Raw(iAdd) = iVal
            Return 1
        Catch ex As Exception
            Return Err.Description
        End Try

    End Function
    Public Function setRS232Unit(ByVal iVal As String, ByVal iAdd As Integer) As String
        Try
            frmMain.ECU_Unit(iAdd) = iVal
            Return 1
        Catch ex As Exception
            Return Err.Description
        End Try

    End Function

    ''' <summary>
    ''' Returns False when frmTables is hidden or tableVal is not the current table. The border
    ''' style is set through the cell's owning grid, so it applies to the grid as a whole rather
    ''' than to cell (lowRow, lowCol). True is returned only when iName also names the current
    ''' table.
    ''' </summary>
    Function highlightCell(ByVal iName As String, ByVal lowRow As Integer, ByVal lowCol As Integer, ByVal tableVal As String) As Boolean
        If frmTables.Visible = False Then Return (False)
        If frmTables.CurrentTable <> tableVal Then Return (False)
        frmTables.DataGridView1.Rows(lowRow).Cells(lowCol).DataGridView.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.OutsetDouble
        If frmTables.Visible = False Or iName <> frmTables.CurrentTable Then
            Return (False)
        Else
            Dim r2 As Integer
            Dim c2 As Integer
            Dim n As Integer
            ' Takes character codes from the first three characters of the Tag of cell (1, 1). A
            ' Tag shorter than three characters makes Asc receive an empty string and throw, and
            ' nothing in this function catches that.
            r2 = Asc((Mid(frmTables.DataGridView1.Item(1, 1).Tag.ToString, 1, 1)))
            c2 = Asc((Mid(frmTables.DataGridView1.Item(1, 1).Tag.ToString, 2, 1)))
            n = Asc((Mid(frmTables.DataGridView1.Item(1, 1).Tag.ToString, 3, 1)))
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Sums the ROM bytes from start to end inclusive, skipping the checksum address when one is
    ''' given. The result is 256 minus the sum mod 256. For example, a sum of 4660 gives 4660 mod
    ''' 256 = 52, so "204" is returned. A sum that is a multiple of 256 gives "0".
    ''' </summary>
    Public Function Calculate_Checksum(ByVal iStartAddr As String, ByVal iEndAddr As String, Optional ByVal iCheckSumAddr As String = "None") As String
        Dim chksum As Integer
        Dim c As Integer
        Try
            chksum = 0
            ' Hex addresses are converted to decimal text. If Hex2Dec rejects one, it returns "?",
            ' the numeric comparison below throws, and the Catch ends the function with no value.
            If Not IsNumeric(iStartAddr) Then iStartAddr = Hex2Dec(iStartAddr)
            If Not IsNumeric(iEndAddr) Then iEndAddr = Hex2Dec(iEndAddr)
            If Not IsNumeric(iCheckSumAddr) And iCheckSumAddr <> "None" Then iCheckSumAddr = Hex2Dec(iCheckSumAddr)
            ' An end address past the last ROM byte is clamped to UBound(ROMData), so a range that
            ' runs over still sums only the bytes that exist.
            If iEndAddr > UBound(frmMain.ROMData) Then iEndAddr = UBound(frmMain.ROMData)
            For c = CInt(iStartAddr) To CInt(iEndAddr)
                If iCheckSumAddr = "None" Then
                    chksum = frmMain.ROMData(c) + chksum
                Else
                    If CInt(iCheckSumAddr) <> c Then chksum = frmMain.ROMData(c) + chksum
                End If
            Next
            chksum = chksum Mod 256
            Return ((256 - chksum) Mod 256)
        Catch ex As Exception
            ' Leaving here returns Nothing, which callers can tell apart from every numeric string
            ' the success path returns.
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' With no name it reloads frmTables.CurrentTable. Any exception from Load_Table becomes "?".
    ''' </summary>
    Public Function Reload_Table(Optional ByVal iName As String = "") As String
        Try
            If iName = "" Then
                frmTables.Load_Table(frmTables.CurrentTable)
            Else
                frmTables.Load_Table(iName)
            End If
            Return "OK"
        Catch ex As Exception
            Return "?"
        End Try
    End Function
    Public Function Reload_Option(Optional ByVal iName As String = "") As String
        Try
            If iName = "" Then
                frmOptions.Load_Option(frmOptions.CurrentTable)
            Else
                frmOptions.Load_Option(iName)
            End If
            Return "OK"
        Catch ex As Exception
            Return "?"
        End Try
    End Function

    ''' <summary>
    ''' Address is always treated as hex, even when it looks numeric. "10" reads byte 16, unlike
    ''' ReadByte, where "10" reads byte 10. Invalid hex shows Hex2Dec's message and then returns -1.
    ''' </summary>
    Function romReadByte(ByVal Address) As Integer
        On Error GoTo L0
        romReadByte = frmMain.ROMData(CInt(Hex2Dec(CStr(Address))))
        Exit Function
L0:
        Return -1
    End Function

    ''' <summary>
    ''' With UpdateFile False, Valu is "value;tooltip". With UpdateFile True, Valu is passed to
    ''' WriteCurrentCell for the given cell.
    ''' </summary>
    Public Function WriteOption(ByVal Valu As String, ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal UpdateFile As Boolean = False, Optional ByVal SetCurrent As Boolean = False) As Integer
        ' Note Use UpdateFile Calls data from last page after loading in memory
        Dim lr As Boolean = True
        Try
            Select Case UpdateFile
                Case False
                    Dim tmp() As String
                    ' Splitting "5;Max 10" gives value "5" and tooltip "Max 10". A Valu with no
                    ' ";" sets only the value and leaves the tooltip alone.
                    tmp = Split(Valu, ";")

                    Debug.WriteLine(frmOptions.DataGridView1(iCol, iRow).Value & " " & UBound(tmp))
                    frmOptions.DataGridView1(iCol, iRow).Value = tmp(0)
                    If (UBound(tmp) > 0) Then frmOptions.DataGridView1(iCol, iRow).ToolTipText = tmp(1)
                    Debug.WriteLine(frmOptions.DataGridView1(iCol, iRow).Value)
                ' CurrentCol and CurrentRow must be set before WriteCurrentCell, which reads them.
                Case lr
                    frmOptions.CurrentCol = iCol
                    frmOptions.CurrentRow = iRow
                    frmOptions.WriteCurrentCell(Valu)
            End Select
            ' Also makes the written cell the grid's current cell and moves the selection there,
            ' whichever UpdateFile branch ran.
            If SetCurrent = True Then
                frmOptions.CurrentCol = iCol
                frmOptions.CurrentRow = iRow
                frmOptions.DataGridView1.ClearSelection()
                frmOptions.DataGridView1.CurrentCell = frmOptions.DataGridView1.Rows(iRow).Cells(iCol)

            End If
            WriteOption = 1
        Catch ex As Exception
            WriteOption = 0
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' With UpdateFile False it puts Valu straight into the grid cell, with no further processing.
    ''' With UpdateFile True the value goes through frmTables.WriteCurrentCell, then, unless
    ''' ColorGraph is False, the grid is recoloured and the graph rebuilt. A script writing many
    ''' cells can pass False and redraw once at the end.
    ''' </summary>
    Function WriteTable(ByVal Valu As String, ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal UpdateFile As Boolean = False, Optional ByVal SetCurrent As Boolean = False, Optional ByVal ColorGraph As Boolean = True) As Integer

        ' Note Use UpdateFile Calls data from last page after loading in memory
        Dim lr As Boolean = True
        Try
            Select Case UpdateFile
                Case False
                    frmTables.DataGridView1(iCol, iRow).Value = Valu
                Case lr ' Passed cell reference (probably current cells not saved ones)
                    ' If the cell already holds Valu, nothing is written and no recolour or redraw
                    ' happens.
                    If frmTables.DataGridView1(iCol, iRow).Value <> Valu Then
                        frmTables.CurrentCol = iCol
                        frmTables.CurrentRow = iRow
                        'Parse Commands will use Currentrow/col and Passed parameter(s) (Val)
                        frmTables.WriteCurrentCell(Valu, "")
                        If ColorGraph = True Then
                            frmTables.ColorDataGridViewCells(-10, -10, -10, -10)
                            frmTables.CreateGraph()
                        End If
                    End If
            End Select
            If SetCurrent = True Then
                frmTables.CurrentCol = iCol
                frmTables.CurrentRow = iRow
                frmTables.DataGridView1.ClearSelection()
                frmTables.DataGridView1.CurrentCell = frmTables.DataGridView1.Rows(iRow).Cells(iCol)
            End If

            Return (1)
        Catch ex As Exception
            Return (0)
        End Try

    End Function
    ''' <summary>
    ''' iValu is a ";" list of decimal bytes written to consecutive addresses. For example, address
    ''' "1F0" (496) with "18;52" sets ROMData(496) = 18 and ROMData(497) = 52, and each byte is also
    ''' sent to frmBelrivo.Live_Update. A value over 255 makes CByte throw and 0 is returned, but
    ''' the bytes before it stay written.
    ''' </summary>
    Function WriteWord(ByVal iAddress As String, ByVal iValu As String) As Integer
        Dim arry() As String
        Dim cnt As Integer
        Try
            ' Unlike romReadByte, an address that is already numeric is taken as decimal here.
            If Not IsNumeric(iAddress) Then iAddress = Hex2Dec(CStr(iAddress))
            arry = Split(iValu, ";")
            For cnt = 0 To UBound(arry)
                frmMain.ROMData(CInt(iAddress) + cnt) = CByte(CInt(arry(cnt)))
                frmBelrivo.Live_Update(CInt(iAddress) + cnt, CInt(arry(cnt)))
            Next
            frmMain.ROM_Modified = True
            frmMain.ModifiedToolStripStatusLabel.Text = "*Modified"
            WriteWord = 1
        Catch ex As Exception
            WriteWord = 0
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Both address and value may be hex text; numeric text is read as decimal. iOffset is added
    ''' after conversion: "1A0" with offset 2 writes address 418. Values are clamped to 0..255, so
    ''' "1FF" (511) is stored as 255.
    ''' </summary>
    Function WriteByte(ByVal iAddress As String, ByVal iValu As String, Optional ByVal iOffset As Integer = 0) As Integer
        Try
            If Not IsNumeric(iAddress) Then iAddress = Hex2Dec(CStr(iAddress))
            If Not IsNumeric(iValu) Then iValu = Hex2Dec(CStr(iValu))
            iAddress = CStr(CDbl(iAddress) + iOffset)
            If CDbl(iValu) > 255 Then iValu = CStr(255)
            If CDbl(iValu) < 0 Then iValu = CStr(0)
            iValu = CStr(CByte(iValu))
            frmMain.ROMData(CInt(iAddress)) = CByte(iValu)
            ' The status label is set only on the first change after ROM_Modified was False. Later
            ' writes just keep the flag set.
            If frmMain.ROM_Modified = False Then frmMain.ModifiedToolStripStatusLabel.Text = "*Modified"
            frmMain.ROM_Modified = True
            ' The debug line is written only while frmDebug is visible.
            If frmDebug.Visible = True Then frmDebug.debug("WriteByte - Addr: " & iAddress & " - Value: " & iValu, "Belrivo", "Append")
            frmBelrivo.Live_Update(CInt(iAddress), CInt(iValu))
            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Returns its argument unchanged.
    ''' </summary>
    Function TT(ByVal ival As Integer)
        Return (ival)
    End Function
    ''' <summary>
    ''' Uses the same address and offset rules as WriteByte. Failure returns 0, which looks the same
    ''' as a stored zero byte. romReadByte returns -1 instead.
    ''' </summary>
    Function ReadByte(ByVal iAddress As String, Optional ByVal iOffset As Integer = 0) As Integer
        Try
            If Not IsNumeric(iAddress) Then iAddress = Hex2Dec(CStr(iAddress))
            iAddress = CStr(CDbl(iAddress) + iOffset)
            ReadByte = frmMain.ROMData(CInt(iAddress))
        Catch ex As Exception
            ReadByte = 0
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' A negative iRow returns the header text of column iCol, and a negative iCol returns
    ''' frmTables.rowValues(iRow). For example, ReadTable(-1, 3) gives the header of column 3. If
    ''' both are negative, the row test runs first, Columns(iCol) throws, and the result is "?".
    ''' SetCurrent takes effect before the read, even if the read then fails.
    ''' </summary>
    Function ReadTable(ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal SetCurrent As Boolean = False) As String
        'iRowrequired for setting currentrow etc..
        Try
            If SetCurrent = True Then
                frmTables.CurrentCol = iCol
                frmTables.CurrentRow = iRow
            End If
            If iRow < 0 Then
                Return frmTables.DataGridView1.Columns(iCol).HeaderText
            End If
            If iCol < 0 Then
                Return frmTables.rowValues(iRow)
            End If
            Return CStr(frmTables.DataGridView1(iCol, iRow).Value)
        Catch ex As Exception
            Return ("?")
        End Try

    End Function
    ''' <summary>
    ''' Reads the raw value of a parameter grid cell. A bad row or column gives "?".
    ''' </summary>
    Function ReadParameter(ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal SetCurrent As Boolean = False) As String
        'iRowrequired for setting currentrow etc..
        Try
            Return CStr(frmOptions.DataGridView1(iCol, iRow).Value)
        Catch ex As Exception
            Return ("?")
        End Try

    End Function
    ''' <summary>
    ''' Puts iType into the overlay combo box's SelectedText before reading
    ''' frmDatalogger.AvgDataGridView. A negative iRow returns the column header, and a negative
    ''' iCol returns an empty string.
    ''' </summary>
    Function ReadOverlay(ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal iType As String = "Average") As String
        Try
            Select Case iType
                Case "Average"

                Case "Minimum"
                Case "Maximum"
                Case "Point Count"
                Case "Standard Deviation"
            End Select
            frmDatalogger.OverlayToolStripComboBox.SelectedText = iType
            If iRow < 0 Then
                Return frmDatalogger.AvgDataGridView.Columns(iCol).HeaderText
            End If
            If iCol < 0 Then
                Return ""
            End If
            Return CStr(frmDatalogger.AvgDataGridView(iCol, iRow).Value)
        Catch ex As Exception
            Return ("?")
        End Try
    End Function
    ''' <summary>
    ''' Same read as ReadParameter, against the same frmOptions grid.
    ''' </summary>
    Function ReadOption(ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal SetCurrent As Boolean = False) As String
        'iRowrequired for setting currentrow etc..
        Try
            Return CStr(frmOptions.DataGridView1(iCol, iRow).Value)
        Catch ex As Exception
            Return ("?")
        End Try

    End Function

    ''' <summary>
    ''' Address is always hex ("1F" writes byte 31) and Valu is decimal. A value outside 0..255
    ''' fails when it is narrowed to a Byte, so -1 is returned.
    ''' </summary>
    Function romWriteByte(ByVal Address As String, ByVal Valu As String) As Integer
        On Error GoTo L0
        frmMain.ROMData(CInt(Hex2Dec(Address))) = CInt(Valu)
        frmMain.ROM_Modified = True
        frmMain.ModifiedToolStripStatusLabel.Text = "*Modified"

        ' The byte is also sent to the device only when the serial port is open, Live Update is
        ' checked and ROM tracing to file is off. The 30 ms sleep after each such write blocks the
        ' calling thread.
        If frmBelrivo.SerialPort1.IsOpen = True And frmBelrivo.LiveUpdateToolStripButton.Checked = True And frmBelrivo.ROMTracingToFileToolStripMenuItem.Checked = False Then
            frmBelrivo.Live_Update(CInt(Hex2Dec(Address)), CInt(Valu))
            frmBelrivo.Post_Message("romwritebyte-" & Address & "-" & Valu, "None")
            Threading.Thread.Sleep(30)
        End If
        Return 1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Writes the raw value into the parameter grid without going through WriteCurrentCell, unlike
    ''' WriteOption with UpdateFile True.
    ''' </summary>
    Public Function romWriteOption(ByVal Valu As String, ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal SetCurrent As Boolean = False) As Integer
        On Error GoTo L0
        frmOptions.DataGridView1(iCol, iRow).Value = Valu
        Return 1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Returns the cell's text, or "-1" when the cell cannot be read.
    ''' </summary>
    Public Function romReadOption(ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal SetCurrent As Boolean = False) As String
        On Error GoTo L0
        Return CStr(frmOptions.DataGridView1(iCol, iRow).Value)
L0:
        Return CStr(-1)
    End Function

    ''' <summary>
    ''' Always shows a message and returns -1, whatever the arguments.
    ''' </summary>
    Public Function romWriteTable(ByVal Valu As String, ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal SetCurrent As Boolean = False) As Integer
        MsgBox("romWriteTable is not supported")
        Return (-1)
    End Function
    ''' <summary>
    ''' Always shows a message and returns "-1".
    ''' </summary>
    Public Function romReadTable(ByVal iRow As Integer, ByVal iCol As Integer, Optional ByVal SetCurrent As Boolean = False) As String
        MsgBox("romReadTable is no longer supported!")
        Return CStr(-1)
    End Function

    ''' <summary>
    ''' Fills the notes box with the current table's name, a blank line and then iString, and bolds
    ''' only the name. With the table "Fuel", the first four characters are bold.
    ''' </summary>
    Function SetTableNotes(ByVal iString As String) As String
        Try
            Dim st As String
            st = frmTables.CurrentTable
            frmTables.RichTextBox1.Text = st & vbNewLine & vbNewLine & iString
            frmTables.RichTextBox1.SelectionStart = 0
            frmTables.RichTextBox1.SelectionLength = Len(st)
            frmTables.RichTextBox1.SelectionFont = New Font(frmTables.RichTextBox1.SelectionFont, FontStyle.Bold)
            Return "OK"
        Catch ex As Exception
            Return "?"
        End Try
    End Function
    ''' <summary>
    ''' GetVariable returns these three values as "tablerowaxis", "tablecolumnaxis" and "tabledata".
    ''' </summary>
    Function SetTableAxis(ByVal xaxis As String, ByVal yaxis As String, ByVal zaxis As String) As String
        Try
            frmTables.tblXAxis = xaxis
            frmTables.tblYAxis = yaxis
            frmTables.tblZAxis = zaxis
            Return "OK"
        Catch ex As Exception
            Return "?"
        End Try
    End Function
    ''' <summary>
    ''' Only the "Tables" view sets a tooltip. "Options" and any other view change nothing but still
    ''' return 1.
    ''' </summary>
    Function SetToolTipText(ByVal iView As String, ByVal iRow As Integer, ByVal iCol As Integer, ByVal iVal As String) As Integer
        Try
            Select Case iView
                Case "Tables"
                    frmTables.DataGridView1.Rows(iRow).Cells(iCol).ToolTipText = iVal
                Case "Options"

            End Select
            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' For "Tables", iType "Row" sets a row header and "Column" sets a column header.
    ''' Application.DoEvents processes pending window messages, so the grid repaints the new header
    ''' before the script continues.
    ''' </summary>
    Function SetHeaderText(ByVal iView As String, ByVal iType As String, ByVal iLocation As Integer, ByVal iVal As String) As Integer
        Try
            Select Case iView
                Case "Tables"
                    If iType = "Row" Then frmTables.DataGridView1.Rows(iLocation).HeaderCell.Value = iVal
                    If iType = "Column" Then frmTables.DataGridView1.Columns(iLocation).HeaderText = iVal
                Case "Options"

            End Select
            Application.DoEvents()
            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Stores the text in frmMain.ColumnHeaderData rather than in the grid. The untyped parameters
    ''' accept any value that CInt and CStr can convert.
    ''' </summary>
    Function TableColumnHeader(ByVal col, ByVal Valu) As Integer
        On Error GoTo L0
        frmMain.ColumnHeaderData(CInt(col)) = CStr(Valu)
        Return 1
L0:
        MsgBox(Err.Description & " DataGridColumnHeader")
        Return 0
    End Function
    ''' <summary>
    ''' Same as TableColumnHeader, but stores into frmMain.RowHeaderData.
    ''' </summary>
    Function TableRowHeader(ByVal row, ByVal Valu) As Integer
        On Error GoTo L0
        frmMain.RowHeaderData(CInt(row)) = CStr(Valu)
        Return 1
L0:
        MsgBox(Err.Description & " DataGridRowHeader")
        Return 0
    End Function
    ''' <summary>
    ''' Stores the parameter's name and optional value at iPosition in frmMain's option arrays. It
    ''' returns 1, or "?" after a message box.
    ''' </summary>
    Function ParameterRowData(ByVal iPosition As Integer, ByVal iName As String, Optional ByVal iValue As String = "")
        Try
            frmMain.OptionData(iPosition) = iValue
            frmMain.OptionDataName(iPosition) = iName
            Return 1
        Catch ex As Exception
            MsgBox("OptionRowData Error: " & Err.Description)
            Return "?"
        End Try

    End Function
    ''' <summary>
    ''' Marks the position as text-box data by storing the fixed label "View/Edit..." next to the
    ''' name.
    ''' </summary>
    Function ParameterTextBoxData(ByVal iPosition As Integer, ByVal iName As String) As Integer
        Try
            frmMain.OptionDataName(iPosition) = iName
            frmMain.OptionTextData(iPosition) = "View/Edit..."
            Return 1
        Catch ex As Exception
            MsgBox("OptionTextBoxData Error: " & Err.Description)
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Flags the position in frmMain.CheckBoxData. There is no error handling, so an out-of-range
    ''' iPosition throws to the caller.
    ''' </summary>
    Function AddCheckBox(ByVal iPosition As Integer) As Integer
        frmMain.CheckBoxData(iPosition) = True
        Return 1
    End Function

    ''' <summary>
    ''' Always returns -1; IDString is not read.
    ''' </summary>
    Function ROMIdentity(ByVal IDString As String) As Integer
        Return (-1)
    End Function

    Public Sub showVbHelloWorld()
        MsgBox("Hello world")
    End Sub

    Public Sub VBshowVbHelloWorld()
        MsgBox("Hello world")
    End Sub
    ''' <summary>
    ''' Closes the default frmBrowser instance. Windows opened by showBrowser are separate New
    ''' instances.
    ''' </summary>
    Public Sub ClosePlugin()
        frmBrowser.Close()
    End Sub


    ''' <summary>
    ''' The key is matched case-insensitively through LCase. An unknown key returns "?", and an
    ''' exception returns Nothing.
    ''' </summary>
    Function GetVariable(ByVal iType As String, Optional ByVal iVal As String = "") As String
        Try
            Select Case LCase(iType)
                Case "currenttable"
                    Return frmTables.CurrentTable
                Case "tablerowaxis"
                    Return frmTables.tblXAxis
                Case "tablecolumnaxis"
                    Return frmTables.tblYAxis
                Case "tabledata"
                    Return frmTables.tblZAxis
                Case "tableselectedrows"
                    ' Finds the lowest and highest row among the selected cells and returns
                    ' "low;high". For example, selected rows 2, 5 and 3 give "2;5". With nothing
                    ' selected, the start values survive and the result is "999;-1".
                    Dim lowRow As Integer
                    Dim highRow As Integer
                    highRow = -1
                    lowRow = 999
                    For x = 0 To frmTables.DataGridView1.SelectedCells.Count - 1
                        If frmTables.DataGridView1.SelectedCells(x).RowIndex > highRow Then highRow = frmTables.DataGridView1.SelectedCells(x).RowIndex
                        If frmTables.DataGridView1.SelectedCells(x).RowIndex < lowRow Then lowRow = frmTables.DataGridView1.SelectedCells(x).RowIndex
                    Next
                    Return (lowRow) & ";" & (highRow)
                Case "tableselectedcolumns"
                    Dim lowCol As Integer
                    Dim highCol As Integer
                    highCol = -1
                    lowCol = 999
                    For x = 0 To frmTables.DataGridView1.SelectedCells.Count - 1
                        If frmTables.DataGridView1.SelectedCells(x).ColumnIndex > highCol Then highCol = frmTables.DataGridView1.SelectedCells(x).ColumnIndex
                        If frmTables.DataGridView1.SelectedCells(x).ColumnIndex < lowCol Then lowCol = frmTables.DataGridView1.SelectedCells(x).ColumnIndex
                    Next
                    Return lowCol & ";" & highCol
                ' The counts are Integers turned into text by the String return type.
                Case "tablerows"
                    Return frmTables.DataGridView1.Rows.Count
                Case "tablecolumns"
                    Return frmTables.DataGridView1.Columns.Count
                Case "currentoption", "currentparameter"
                    Return frmOptions.CurrentTable
                Case "tablecount"
                    Return frmTables.TablesComboBox.Items.Count
                ' iVal is a ChildNum slot, as set by the add functions, not a position in the
                ' combo box. A non-numeric iVal makes CInt throw and returns Nothing.
                Case "tablename"
                    Return frmMain.TableName(CInt(iVal))
                Case "parametercount"
                    Return frmOptions.OptionsComboBox.Items.Count
                Case "parametername"
                    Return frmMain.OptionName(CInt(iVal))
                ' Same low/high scan as "tableselectedrows", but over
                ' frmDatalogger.AvgDataGridView.
                Case "overlayselectedrows"
                    Dim lowRow As Integer
                    Dim highRow As Integer
                    highRow = -1
                    lowRow = 999
                    For x = 0 To frmDatalogger.AvgDataGridView.SelectedCells.Count - 1
                        If frmDatalogger.AvgDataGridView.SelectedCells(x).RowIndex > highRow Then highRow = frmDatalogger.AvgDataGridView.SelectedCells(x).RowIndex
                        If frmDatalogger.AvgDataGridView.SelectedCells(x).RowIndex < lowRow Then lowRow = frmDatalogger.AvgDataGridView.SelectedCells(x).RowIndex
                    Next
                    Return (lowRow) & ";" & (highRow)
                Case "overlayselectedcolumns"
                    Dim lowCol As Integer
                    Dim highCol As Integer
                    highCol = -1
                    lowCol = 999
                    For x = 0 To frmDatalogger.AvgDataGridView.SelectedCells.Count - 1
                        If frmDatalogger.AvgDataGridView.SelectedCells(x).ColumnIndex > highCol Then highCol = frmDatalogger.AvgDataGridView.SelectedCells(x).ColumnIndex
                        If frmDatalogger.AvgDataGridView.SelectedCells(x).ColumnIndex < lowCol Then lowCol = frmDatalogger.AvgDataGridView.SelectedCells(x).ColumnIndex
                    Next
                    Return lowCol & ";" & highCol
                Case Else
                    Return "?"
            End Select

        Catch ex As Exception
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Steps the progress bar from 0 to ROMLength and hides it, then writes the whole
    ''' frmMain.ROMData array to frmMain.FileLocation, replacing the file. Any error, including a
    ''' ROMLength the bar cannot take, returns -1.
    ''' </summary>
    Function romSaveFile(ByVal iSave As Integer) As Integer
        On Error GoTo L2
        Select Case iSave
            Case 0
            Case 1

        End Select
        frmMain.ToolStripProgressBar.Maximum = frmMain.ROMLength
        frmMain.ToolStripProgressBar.Visible = True
        For x As Integer = 0 To frmMain.ROMLength
            frmMain.ToolStripProgressBar.Value = x
        Next
        frmMain.ToolStripProgressBar.Visible = False
        File.WriteAllBytes(frmMain.FileLocation, frmMain.ROMData)
        Return 1
L2:
        Return -1

    End Function

    ''' <summary>
    ''' Loads the whole file into frmMain.ROMData and sets ROMLength to its last index, one less
    ''' than the byte count: a 32768-byte file gives 32767. If the file does not exist, ROMData is
    ''' left as it was and 1 is still returned.
    ''' </summary>
    Function romLoadFile() As Integer
        On Error GoTo L0
        If File.Exists(frmMain.FileLocation) = True Then
            frmMain.ROMData = File.ReadAllBytes(frmMain.FileLocation)
            frmMain.ROMLength = UBound(frmMain.ROMData)
            frmMain.ToolStripProgressBar.Maximum = frmMain.ROMLength
            frmMain.ToolStripProgressBar.Visible = True

            frmMain.ToolStripProgressBar.Visible = False
        End If
        Return 1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Reads the bits from right to left and adds 2 to the power of each 1 bit's distance from the
    ''' right end. For example, "1010" gives 8 + 2 = 10 and returns "A". An empty string returns
    ''' "0". A character other than "0" or "1" raises an error that jumps to L0, which returns the
    ''' function's own never-assigned result.
    ''' </summary>
    Public Function Bin2Hex(ByVal BinNum As String) As String
        On Error GoTo L0
        Dim ReturnValue
        Dim ndx, NdxVal, lenBin As Integer
        ReturnValue = 0     'Initialize ReturnValue
        lenBin = Len(BinNum)    'Get the length of the input
        For ndx = lenBin To 1 Step -1                        'to add up the digits
            If (Asc(Mid(BinNum, ndx, 1)) < &H30 Or Asc(Mid(BinNum, ndx, 1)) > &H31) Then   'check for valid Input
                ReturnValue = "" 'set ReturnValue to null string to indicate error
                Err.Raise(1002, "BinToHex", "Invalid Input")
            Else
                NdxVal = CType(Mid(BinNum, ndx, 1), Long) And 1
            End If
            If NdxVal Then 'adds 1's  if any
                ReturnValue = ReturnValue + 2 ^ Math.Abs(ndx - lenBin)
            End If
        Next
        Return Hex(ReturnValue)  'gets hex value
L0:
        Return Bin2Hex
    End Function

    ''' <summary>
    ''' Converts decimal text to hex, left-pads it with zeros to digits characters and adds the "0x"
    ''' prefix. For example, "26" with digits 4 gives "0x001A", which Hex2Dec accepts back. With
    ''' digits 0 there is no padding.
    ''' </summary>
    Public Function Dec2Hex(ByVal DecNum As String, Optional ByVal digits As Integer = 0) As String
        'decimal to hexadecimal
        On Error GoTo L0
        Dim ReturnValue
        Dim x As Integer
        ReturnValue = 0
        ReturnValue = Hex(CType(DecNum, String))
        If Len(ReturnValue) < digits Then
            For x = Len(ReturnValue) To digits - 1
                ReturnValue = "0" & ReturnValue    'Pad the value
            Next
        End If
        Return "0x" & ReturnValue         'Return hex value
L0:
        Return Dec2Hex
    End Function

    ''' <summary>
    ''' Same bit summing and error path as Bin2Hex, but formats in octal: "1010" gives 10 and
    ''' returns "12".
    ''' </summary>
    Public Function BinToOct(ByVal BinNum As String) As String 'Binary to Octal

        On Error GoTo L0
        Dim ReturnValue
        Dim ndx, NdxVal, lenBin As Integer
        ReturnValue = 0
        lenBin = Len(BinNum)
        For ndx = lenBin To 1 Step -1
            If (Asc(Mid(BinNum, ndx, 1)) < &H30 Or Asc(Mid(BinNum, ndx, 1)) > &H31) Then
                ReturnValue = ""
                Err.Raise(1002, "BinToOct", "Invalid Input")
            Else
                NdxVal = CType(Mid(BinNum, ndx, 1), Long) And 1
            End If
            If NdxVal Then
                ReturnValue = ReturnValue + 2 ^ Math.Abs(ndx - lenBin)
            End If
        Next
        Return Oct(ReturnValue)
L0:
        Return BinToOct
    End Function

    ''' <summary>
    ''' "1010" returns "10". Text that is not binary, or more than 32 digits, returns "?".
    ''' </summary>
    Public Function Bin2Dec(ByVal BinNum As String) As String
        Try
            Return System.Convert.ToInt32(BinNum, 2)
        Catch ex As Exception
            Return "?"
        End Try
    End Function

    ''' <summary>
    ''' Checks that every character is between "0" and "7", then parses the text as octal with
    ''' Val("&amp;O..."). It then adds bits from the lowest upward, putting each new bit in front,
    ''' until 2 to the power of ndx exceeds the value. For example, "12" gives 10, which becomes
    ''' "1010". The loop body runs at least once, so "0" returns "0".
    ''' </summary>
    Public Function OctToBin(ByVal OctNum As String) As String    'Octal to Binary
        On Error GoTo L0
        Dim i As Integer
        Dim ReturnValue = ""
        Dim ndx, ChkVal As Long
        For i = 1 To Len(OctNum)   'loop through octal values
            If Asc(Mid(OctNum, i, 1)) < &H30 Or Asc(Mid(OctNum, i, 1)) > &H37 Then
                ReturnValue = ""    'check for validity of input
                Err.Raise(1008, "OctToBin", "Invalid Input")  'raise this error if the input is invalid
            End If
        Next
        ndx = 0
        ChkVal = Val("&O" & OctNum)
        Do
            If ChkVal And 2 ^ ndx Then
                ReturnValue = "1" & ReturnValue
            Else
                ReturnValue = "0" & ReturnValue
            End If
            ndx = ndx + 1
        Loop While Not 2 ^ ndx > (ChkVal)
        Return ReturnValue
L0:
        Return OctToBin
    End Function

    ''' <summary>
    ''' Pads to at least 8 digits: "5" gives "00000101". Larger values are not cut, so "300" gives
    ''' "100101100". Text that CInt cannot convert returns "?".
    ''' </summary>
    Public Function Dec2Bin(ByVal DecNum As String) As String
        Try
            Return System.Convert.ToString(CInt(DecNum), 2).PadLeft(8, "0"c)
        Catch ex As Exception
            Return "?"
        End Try
    End Function
    ''' <summary>
    ''' Accepts only hex values from 0 to 255 and returns exactly 8 binary digits: "A" gives
    ''' "00001010". Invalid hex first shows Hex2Dec's message box, then the CInt on "?" fails and
    ''' "?" is returned.
    ''' </summary>
    Public Function Hex2Bin(ByVal HexNum As String) As String
        Try
            Dim tmpDec As String
            Dim tmp As String
            Dim cnt1 As Integer
            Dim cnt As Integer
            If CInt(Hex2Dec(HexNum)) > 256 Then Return ("?")
            tmpDec = Convert.ToInt32(HexNum, 16)
            If CInt(tmpDec) > 255 Then
                Return ("?")
            End If
            tmp = System.Convert.ToString(CInt(tmpDec), 2)
            cnt1 = Len(tmp)
            If cnt1 = 8 Then
                Return tmp
            End If
            For cnt = 1 To (8 - cnt1)
                tmp = "0" & tmp
            Next
            Return tmp


        Catch ex As Exception
            Return ("?")
        End Try
    End Function
  ''' <summary>
  ''' Callers throughout this class pass non-numeric address text here. For example, "1A" gives
  ''' "26", and an optional "0x" prefix is accepted. "FFFFFFFF" gives "-1". Invalid text shows a
  ''' message and returns "?", which callers cannot use as a number.
  ''' </summary>
  Public Function Hex2Dec(ByVal HexNum As String) As String
    Try
      Return (Convert.ToInt32(HexNum, 16).ToString())
    Catch ex As Exception
      MsgBox("Error with Hex2Dec function: " & HexNum)
      Return ("?")
    End Try

  End Function
  ''' <summary>
  ''' Ignores address and returns the same constant on every call.
  ''' </summary>
  Public Function BigEndian(ByVal address As String) As Integer

    Return (CInt(&H102))

  End Function
  ''' <summary>
  ''' Ignores address and returns the same constant on every call, as BigEndian does, with the two
  ''' bytes in the opposite order.
  ''' </summary>
  Public Function LittleEndian(ByVal address As String) As Integer

    Return (CInt(&H201))


  End Function
End Class
