' Exports checked tables and parameters of the current data handler to a semicolon-delimited text
' file and imports them back. The form's Text picks the mode at load, and Button1's Text picks the
' action on click. Load fills two checked list boxes and parallel name, id, row, column and value
' arrays, either from the frmTables and frmOptions combo boxes or by parsing an exported file. The
' file holds two count lines, then a header line and a values line per table, then the same pair
' per parameter, and import parsing relies on that order. Cells are read and written through
' frmMain.ScriptControl1's DisplayData and ChangeData scripts.
Option Explicit On
Public Class frmExport

    ''' <summary>
    ''' Script helper used to read ParameterCount and TableCount and to reload tables and options
    ''' after an import.
    ''' </summary>
    Private cls As New clsScript
    ''' <summary>
    ''' Parallel arrays indexed like the items of CheckedListBox1; tableValuesArray is filled only
    ''' when loading an export file, holding each table's whole semicolon-joined values line.
    ''' </summary>
    Private tableNameArray() As String  'for Checked List Box1
    Private tableIDArray() As String
    Private tableValuesArray() As String
    Private tableRowArray() As Integer
    Private tableColArray() As Integer

    ''' <summary>
    ''' Parallel arrays indexed like the items of CheckedListBox2; parameters carry a row count but
    ''' no column count, since each has a single value column.
    ''' </summary>
    Private parameterNameArray() As String  'for Checked List Box2
    Private parameterIDArray() As String
    Private parameterValuesArray() As String
    Private parameterRowArray() As Integer

    Private importArray() As String
    ''' <summary>
    ''' Set for the whole import loop; Button1 returns at once and FormClosing cancels while it is
    ''' True, because Application.DoEvents lets clicks and close requests run mid-import.
    ''' </summary>
    Private isImporting As Boolean

    ''' <summary>
    ''' Me.Text must be "Export" or "Import"; any other text leaves both lists empty.
    ''' </summary>
    Private Sub frmExport_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        CheckedListBox1.Items.Clear() 'set up arrays and List box for tables
        ' ReDim takes an upper bound, so each array gets one slot more than the combo box has
        ' items.
        ReDim tableNameArray(frmTables.TablesComboBox.Items.Count)
        ReDim tableIDArray(frmTables.TablesComboBox.Items.Count)
        ReDim tableRowArray(frmTables.TablesComboBox.Items.Count)
        ReDim tableColArray(frmTables.TablesComboBox.Items.Count)
        CheckedListBox2.Items.Clear() 'set up arrays and List box for parameters
        ReDim parameterNameArray(frmOptions.OptionsComboBox.Items.Count)
        ReDim parameterIDArray(frmOptions.OptionsComboBox.Items.Count)
        ReDim parameterRowArray(frmTables.TablesComboBox.Items.Count)

        Select Case Me.Text
            Case "Export"
                Try
                    ' Replaces the ReDim'd array, so ids come from the combo box Tag split on ';',
                    ' the x-th id pairing with the x-th item.
                    tableIDArray = Split(frmTables.TablesComboBox.Tag, ";")
                    For x As Integer = 0 To frmTables.TablesComboBox.Items.Count - 1
                        tableNameArray(x) = frmTables.TablesComboBox.Items(x)
                        CheckedListBox1.Items.Add(tableNameArray(x))
                    Next
                    parameterIDArray = Split(frmOptions.OptionsComboBox.Tag, ";")
                    ' UBound equals the options item count, so this visits every option once.
                    For x As Integer = 0 To UBound(parameterNameArray) - 1
                        parameterNameArray(x) = frmOptions.OptionsComboBox.Items(x)
                        CheckedListBox2.Items.Add(parameterNameArray(x))
                    Next

                Catch ex As Exception
                    MessageBox.Show("Error Initializing Export Display!" & vbCrLf & ex.ToString, "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case "Import"
                Try
                    Dim impArray() As String
                    Dim importArray() As String
                    ' Requires OpenFileDialog1.FileName to name the export file before the form
                    ' loads in Import mode; the local importArray declared above is the one filled
                    ' here.
                    importArray = IO.File.ReadAllLines(OpenFileDialog1.FileName)
                    impArray = Split(importArray(0), ";")
                    ' The first line is "Tables;N" and the count string converts to an integer
                    ' bound, so "Tables;2" gives three slots.
                    ReDim tableIDArray(impArray(1))
                    ReDim tableNameArray(impArray(1))
                    ReDim tableValuesArray(impArray(1))
                    ReDim tableRowArray(impArray(1))
                    ReDim tableColArray(impArray(1))

                    Dim tableSize As Integer = impArray(1) * 2 + 1
                    impArray = Split(importArray(1), ";")
                    Dim exportSize As Integer = impArray(1) * 2 + tableSize
                    ReDim parameterIDArray(impArray(1))
                    ReDim parameterNameArray(impArray(1))
                    ReDim parameterValuesArray(impArray(1))
                    ReDim parameterRowArray(impArray(1))
                    Dim intCount As Integer = 0
                    ' y steps over header lines only; each header splits into name, id, rows and
                    ' columns, and the following line is stored unsplit.
                    For y As Integer = 2 To tableSize Step 2
                        impArray = Split(importArray(y), ";")
                        tableNameArray(intCount) = impArray(0)
                        tableIDArray(intCount) = impArray(1)
                        tableRowArray(intCount) = impArray(2)
                        tableColArray(intCount) = impArray(3)
                        tableValuesArray(intCount) = importArray(y + 1)
                        CheckedListBox1.Items.Add(impArray(0))
                        intCount += 1
                    Next

                    intCount = 0
                    For y As Integer = tableSize + 1 To exportSize Step 2
                        impArray = Split(importArray(y), ";")
                        parameterNameArray(intCount) = impArray(0)
                        parameterIDArray(intCount) = impArray(1)
                        parameterRowArray(intCount) = impArray(2)
                        parameterValuesArray(intCount) = importArray(y + 1)
                        CheckedListBox2.Items.Add(parameterNameArray(intCount))
                        intCount += 1
                    Next

                Catch ex As Exception
                    MessageBox.Show("Error Importing Data!" & vbCrLf & ex.ToString, "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

        End Select

    End Sub

    ''' <summary>
    ''' Runs the import or the export depending on Button1's Text; both walk the checked list box
    ''' items and address frmMain data by stored id and name.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim data As String = ""
        Dim problems As String = ""
        Dim proceed As Boolean = True
        Dim itemName As String
        Dim row, col As Integer
        Dim tblId, tblRow, tblColumn As Integer
        Dim dataStr As String
        Select Case Button1.Text

            Case "Import"
                If isImporting Then Exit Sub
                isImporting = True
                Try
                    ' Parameters are imported before tables; each checked item is checked for
                    ' presence and size, and a failure is appended to problems instead of stopping
                    ' the import.
                    For x As Integer = 0 To CheckedListBox2.Items.Count - 1
                        If CheckedListBox2.GetItemCheckState(x) = CheckState.Checked Then
                            ToolStripProgressBar1.Visible = True
                            proceed = True
                            itemName = parameterNameArray(x)

                            ' Reaching the last option without a match records a problem; with an
                            ' empty options list nothing is recorded here.
                            For y As Integer = 0 To frmOptions.OptionsComboBox.Items.Count - 1
                                If frmOptions.OptionsComboBox.Items(y) = itemName Then
                                    Exit For
                                ElseIf y = frmOptions.OptionsComboBox.Items.Count - 1 Then
                                    problems = problems & itemName & " not found in current Data Handler!" & vbCrLf
                                    proceed = False
                                End If
                            Next
                            ' Tries the stored id first; if that slot now holds another name,
                            ' every table and parameter slot is scanned by name. A name the scan
                            ' never finds adds no size problem.
                            If frmMain.TableName(parameterIDArray(x)) = parameterNameArray(x) Then
                                If frmMain.TableRow(parameterIDArray(x)) <> parameterRowArray(x) Then
                                    problems = problems & itemName & " size does not match that found in current Data Handler!" & vbCrLf
                                    proceed = False
                                End If
                            Else
                                For y As Integer = 0 To CInt(cls.GetVariable("ParameterCount", "")) + CInt(cls.GetVariable("TableCount", "")) - 1
                                    If frmMain.TableName(y) = parameterNameArray(x) Then
                                        If frmMain.TableRow(y) <> parameterRowArray(x) Then
                                            problems = problems & itemName & " size does not match that found in current Data Handler!" & vbCrLf
                                            proceed = False
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                            If proceed = True Then 'Import Data
                                Dim counter As Integer
                                tblRow = parameterRowArray(x)
                                ToolStripProgressBar1.Maximum = (tblRow * 1)
                                ToolStripStatusLabel1.Text = "Importing " & itemName & "..."
                                Dim valuesArray() As String
                                counter = 0
                                ' Split yields one value per row plus a trailing empty entry from
                                ' the ';' that export writes after every value.
                                valuesArray = Split(parameterValuesArray(x), ";")
                                For row = 0 To tblRow - 1 'loop through table rows
                                    ' Parameters always write column 1, matching the single column
                                    ' export reads.
                                    For col = 1 To 1
                                        'change the specified value in the DataTable
                                        data = frmMain.ScriptControl1.Run("ChangeData", itemName, row, col, valuesArray(row), True)
                                    Next col
                                    ' Progress advances one per row, reaching the Maximum of
                                    ' tblRow on the last row.
                                    ToolStripProgressBar1.Value = (row * 1) + 1
                                    Application.DoEvents()
                                Next row
                                counter = 0 : valuesArray = Nothing
                            End If

                        End If
                    Next x
                    ToolStripProgressBar1.Visible = False
                    ToolStripStatusLabel1.Text = ""

                    For x As Integer = 0 To CheckedListBox1.Items.Count - 1
                        If CheckedListBox1.GetItemCheckState(x) = CheckState.Checked Then
                            ToolStripProgressBar1.Visible = True
                            proceed = True
                            itemName = tableNameArray(x)
                            For y As Integer = 0 To frmTables.TablesComboBox.Items.Count - 1
                                If frmTables.TablesComboBox.Items(y) = itemName Then
                                    Exit For
                                ElseIf y = frmTables.TablesComboBox.Items.Count - 1 Then
                                    problems = problems & itemName & " not found in current Data Handler!" & vbCrLf
                                    proceed = False
                                End If
                            Next
                            ' Same id-first, then name-scan check as for parameters, comparing row
                            ' counts only; column counts are not compared.
                            If frmMain.TableName(tableIDArray(x)) = tableNameArray(x) Then
                                If frmMain.TableRow(tableIDArray(x)) <> tableRowArray(x) Then
                                    problems = problems & itemName & " size does not match that found in current Data Handler!" & vbCrLf
                                    proceed = False
                                End If
                            Else
                                For y As Integer = 0 To CInt(cls.GetVariable("ParameterCount", "")) + CInt(cls.GetVariable("TableCount", "")) - 1
                                    If frmMain.TableName(y) = tableNameArray(x) Then
                                        If frmMain.TableRow(y) <> tableRowArray(x) Then
                                            problems = problems & itemName & " size does not match that found in current Data Handler!" & vbCrLf
                                            proceed = False
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                            If proceed = True Then 'Import Data
                                Dim counter As Integer
                                tblRow = tableRowArray(x)
                                tblColumn = tableColArray(x)
                                ' Maximum is the table's cell count.
                                ToolStripProgressBar1.Maximum = (tblRow * tblColumn)
                                ToolStripStatusLabel1.Text = "Importing " & itemName & "..."

                                counter = 0
                                Dim valuesArray() As String
                                ' Values are row-major: with 3 columns, row 1 column 2 is entry
                                ' 1*3+2 = 5.
                                valuesArray = Split(tableValuesArray(x), ";")
                                For row = 0 To tblRow - 1 'loop through table rows
                                    For col = 0 To tblColumn - 1
                                        'change the specified value in the DataTable
                                        counter = (row * tblColumn) + col
                                        data = frmMain.ScriptControl1.Run("ChangeData", itemName, row, col, valuesArray(counter), True)
                                    Next col
                                    ' After the inner loop col equals tblColumn, so with 3 columns
                                    ' rows 0 and 1 set 3 and 5.
                                    ToolStripProgressBar1.Value = (row * (tblColumn - 1)) + col
                                    Application.DoEvents()
                                Next row
                                counter = 0 : valuesArray = Nothing
                            End If

                        End If
                    Next x
                    ToolStripProgressBar1.Visible = False
                    ToolStripStatusLabel1.Text = ""

                    'Reload tables and options to avoid data conflicts
                    cls.Reload_Table("") : cls.Reload_Option("")

                    ' Problems from both loops are shown together; checked items without problems
                    ' were still written and the lists reloaded.
                    If problems = "" Then
                        NotificationManager.Show(Me, "Data Imported Successfully", Color.Blue, 800)
                    Else
                        MessageBox.Show("The following Data was not Imported:" & vbCrLf & problems, "Import Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If


                    ' Cleared before Close so FormClosing does not cancel it; on an exception the
                    ' flag is cleared but the form stays open.
                    isImporting = False
                    Me.Close()
                Catch ex As Exception
                    isImporting = False
                    MessageBox.Show("Error Importing Data!" & vbCrLf & ex.ToString, "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case "Export"
                Try
                    ' Header counts come from checked items, and the lines below follow the
                    ' table-then-parameter order that Load's import parsing expects.
                    data = "Tables;" & CheckedListBox1.CheckedItems.Count & vbCrLf
                    data = data & "Parameters;" & CheckedListBox2.CheckedItems.Count & vbCrLf
                    Dim tempArray(1) As String
                    'get data from tables
                    For x As Integer = 0 To CheckedListBox1.Items.Count - 1
                        If CheckedListBox1.GetItemCheckState(x) = CheckState.Checked Then
                            ToolStripProgressBar1.Visible = True
                            tblId = tableIDArray(x)
                            ' Name and dimensions are read fresh from frmMain by id, not taken
                            ' from the list text.
                            itemName = frmMain.TableName(tblId)
                            tblRow = frmMain.TableRow(tblId)
                            tblColumn = frmMain.TableColumn(tblId)
                            ' Writes a "name;id;rows;cols" header, then one values line in which
                            ' every cell ends with ';'.
                            data = data & itemName & ";" & tblId & ";" & tblRow & ";" & tblColumn & vbCrLf
                            ToolStripProgressBar1.Maximum = (tblRow * tblColumn)
                            ToolStripStatusLabel1.Text = "Exporting " & itemName & "..."

                            For row = 0 To tblRow - 1 'loop through table rows
                                For col = 0 To tblColumn - 1
                                    dataStr = frmMain.ScriptControl1.Run("DisplayData", itemName, row, col)
                                    ' DisplayData returns a string whose first ';'-separated part
                                    ' is kept as the cell value.
                                    tempArray = dataStr.Split(";") 'these arrays separate the 0 value from the error value
                                    data = data & tempArray(0) & ";"
                                Next col
                                ' As in import, col equals tblColumn here after the inner loop.
                                ToolStripProgressBar1.Value = (row * (tblColumn - 1)) + col
                                Application.DoEvents()
                            Next row
                            data = data & vbCrLf
                        End If
                    Next
                    ToolStripProgressBar1.Visible = False
                    ToolStripStatusLabel1.Text = ""
                    'get data from parameters
                    For x As Integer = 0 To CheckedListBox2.Items.Count - 1
                        If CheckedListBox2.GetItemCheckState(x) = CheckState.Checked Then
                            ToolStripProgressBar1.Visible = True
                            tblId = parameterIDArray(x)
                            itemName = frmMain.TableName(tblId)
                            tblRow = frmMain.TableRow(tblId)
                            tblColumn = frmMain.TableColumn(tblId)
                            ' Parameters write the same four-field header, though import reads
                            ' only the row count.
                            data = data & itemName & ";" & tblId & ";" & tblRow & ";" & tblColumn & vbCrLf
                            ToolStripProgressBar1.Maximum = (tblRow * 1)
                            ToolStripStatusLabel1.Text = "Exporting " & itemName & "..."

                            For row = 0 To tblRow - 1 'loop through table rows
                                ' Only column 1 is read for a parameter.
                                For col = 1 To 1
                                    dataStr = frmMain.ScriptControl1.Run("DisplayData", itemName, row, col)
                                    tempArray = dataStr.Split(";") 'these arrays separate the 0 value from the error value
                                    data = data & tempArray(0) & ";"
                                Next col
                                ToolStripProgressBar1.Value = (row * 1) + 1
                                Application.DoEvents()
                            Next row
                            data = data & vbCrLf
                        End If
                    Next
                    ToolStripProgressBar1.Visible = False
                    ToolStripStatusLabel1.Text = ""
                    tempArray = Nothing

                    ' Defaults to frmMain.userFolder only when no directory is set; the file is
                    ' written only when the dialog returns OK.
                    If SaveFileDialog1.InitialDirectory = "" Then SaveFileDialog1.InitialDirectory = frmMain.userFolder
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        IO.File.WriteAllText(SaveFileDialog1.FileName, data)
                        NotificationManager.Show(frmMain, "Export File Saved Successfully", Color.Blue, 800)
                    End If

                Catch ex As Exception
                    MessageBox.Show("Error Export Data!" & vbCrLf & ex.ToString, "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select

        data = Nothing : itemName = Nothing : dataStr = Nothing
        tblRow = Nothing : tblColumn = Nothing : tblId = Nothing : row = Nothing : col = Nothing
        problems = Nothing : proceed = False

    End Sub

    Private Sub frmExport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Keeps the form open while the import loop is running.
        If isImporting Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Toggles all items in CheckedListBox1: the new state is the opposite of the selected item's
    ''' state, or of the first item's when nothing is selected. An empty list makes
    ''' GetItemCheckState throw, and the exception is swallowed.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim cs As CheckState
        Dim selIndex As Integer
        Dim count As Integer
        Try
            'Get current selected index and its check state
            selIndex = CheckedListBox1.SelectedIndex
            ' After this, selIndex is never -1, so the later test always passes.
            If selIndex = -1 Then selIndex = 0
            cs = CheckedListBox1.GetItemCheckState(selIndex)

            'Flip the check state for next time
            If cs = CheckState.Checked Then
                cs = CheckState.Unchecked
            Else
                cs = CheckState.Checked
            End If

            'Assign this check state to All items
            If selIndex <> -1 Then
                For count = 0 To CheckedListBox1.Items.Count - 1
                    CheckedListBox1.SetItemCheckState(count, cs)
                Next
            End If
            selIndex = 0
            cs = CheckState.Unchecked
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as Button2_Click, applied to CheckedListBox2.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim cs As CheckState
        Dim selIndex As Integer
        Dim count As Integer
        Try
            'Get current selected index and its check state
            selIndex = CheckedListBox2.SelectedIndex
            If selIndex = -1 Then selIndex = 0
            cs = CheckedListBox2.GetItemCheckState(selIndex)

            'Flip the check state for next time
            If cs = CheckState.Checked Then
                cs = CheckState.Unchecked
            Else
                cs = CheckState.Checked
            End If

            'Assign this check state to All items
            If selIndex <> -1 Then
                For count = 0 To CheckedListBox2.Items.Count - 1
                    CheckedListBox2.SetItemCheckState(count, cs)
                Next
            End If
            selIndex = 0
            cs = CheckState.Unchecked
        Catch ex As Exception
        End Try
    End Sub

End Class
