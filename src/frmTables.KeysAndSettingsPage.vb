Imports System.ComponentModel

Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Also handles Chart1.KeyDown, so arrow keys pressed while the chart has focus still move the
    ''' grid's selected cell.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown, Chart1.KeyDown

        Try
            ' Reset on every key so keys outside the four arrows, and the early exit below, keep
            ' the grid's default handling.
            e.SuppressKeyPress = False 'Default key press action.

            'If in Datagridview view allow regular CellEntering behavior.
            If tableView = "Datagridview" Then Exit Sub
            ' Only the four arrow keys are remapped; any other key passes through unchanged.
            Select Case e.KeyValue
                 
                Case Keys.Down 'Down arrow key.

                    ' Graphed by column, Up/Down step rows and Left/Right step columns; otherwise
                    ' the axes swap. Example by row: cell (column 3, row 5) with Down goes to
                    ' (column 2, row 5).
                    If frmMain.GraphBy(TableID) = "Column" Then
                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex - 1)
                    Else
                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex - 1, DataGridView1.CurrentCell.RowIndex)
                    End If
                    ' Setting SuppressKeyPress also marks the key handled, so the grid does not
                    ' make a second move of its own.
                    e.SuppressKeyPress = True

                Case Keys.Up 'Up arrow key.


                    If frmMain.GraphBy(TableID) = "Column" Then
                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex + 1)

                    Else

                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex + 1, DataGridView1.CurrentCell.RowIndex)
                    End If

                    e.SuppressKeyPress = True


                Case Keys.Left 'Arrow key left.
                    'Disable the default action of the arrow key.
                    'This keeps the cell from staying selected when you move away from it.
                    'This fixes the slow cellEnter problem on large tables.
                    If frmMain.GraphBy(TableID) = "Column" Then
                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex - 1, DataGridView1.CurrentCell.RowIndex)
                    Else

                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex - 1)
                    End If

                    e.SuppressKeyPress = True

                Case Keys.Right 'Arrow key right.
                    If frmMain.GraphBy(TableID) = "Column" Then
                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex + 1, DataGridView1.CurrentCell.RowIndex)
                    Else
                        'Disable the default action of the arrow key.
                        'This keeps the cell from staying selected when you move away from it.
                        'This fixes the slow cellEnter problem on large tables.
                        DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex + 1)
                    End If

                    e.SuppressKeyPress = True

            End Select

        Catch tException As Exception
            ' At a grid edge the computed index is -1 or past the last cell, so the indexer
            ' throws. It is logged here and the current cell stays where it was.
            frmMain.WriteErrorLog("frmTables-Error Datagridview Key Down", tException.Message, tException.StackTrace)
        End Try
    End Sub
    Private Sub ToolStripButton_Click(sender As Object, e As EventArgs) Handles ToolStripButton.Click
        Try
            ' Each click flips the toolbar and stores the new state in My.Settings.TableToolStrip.
            If TableToolStrip.Visible = True Then
                TableToolStrip.Visible = False
                My.Settings.TableToolStrip = False
            Else
                TableToolStrip.Visible = True
                My.Settings.TableToolStrip = True
            End If

        Catch tEx As Exception
        End Try
    End Sub

    Private Delegate Sub UiCallback()
    Public Delegate Function MyDelegate(ByVal [type] As String) As String
    Public Delegate Sub TaskDelegate()

End Class

''' <summary>
''' Supplies the drop-down list for the Math Type property in a property grid.
''' </summary>
Public Class TablesMathTypeDropDown
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(New String() {"Offset (+/-)", _
                                                          "Percentage (+/-)", _
                                                          "Replace", _
                                                          "Multiply", _
                                                          "Divide", _
                                                          "Smooth by Row", _
                                                          "Smooth by Column"})
    End Function
    ''' <summary>
    ''' False lets the user type a value that is not in the list.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
        Return False
    End Function
End Class
''' <summary>
''' Supplies the drop-down list for the Value Color Style property.
''' </summary>
Public Class TablesColorTypeDropDown
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(New String() {"Cell Background", _
                                                          "Cell Font", _
                                                          "None"})
    End Function
    Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
        Return False
    End Function
End Class

''' <summary>
''' Settings object for a property grid. Getters read My.Settings directly; setters also update the
''' default frmTables instance.
''' </summary>
Public Class pTables

    <CategoryAttribute("Tools"), _
     DisplayName("Quick Change %"), _
     Description("This is the percent change calculated by the right-click or shortcut keys (Ctrl+Up or Ctrl+Dn).")> _
    Public Property ShortCutIncrement() As Integer
        Get
            Return My.Settings.TableShortCutValue
        End Get
        Set(ByVal value As Integer)
            ' A value of 5 gives the menu text "Increase 5%" and "Decrease 5%".
            frmTables.IncreaseToolStripMenuItem.Text = "Increase " & value & "%"
            frmTables.DecreaseToolStripMenuItem.Text = "Decrease " & value & "%"
            My.Settings.TableShortCutValue = value
        End Set
    End Property

    <CategoryAttribute("Tools"), _
    DisplayName("Math Value"), _
    Description("This is the current value used by the toolbar math functions.")> _
    Public Property MathValue() As Double
        Get
            Return My.Settings.TableMathValue
        End Get
        Set(ByVal value As Double)

            ' The Double is converted implicitly to text, so 1.5 shows as "1.5".
            frmTables.MathToolStripTextBox1.Text = value
            My.Settings.TableMathValue = value
        End Set
    End Property

    <CategoryAttribute("Tools"), TypeConverter(GetType(TablesMathTypeDropDown)), _
   DisplayName("Math Type"), _
   Description("This is the current type of function performed by the toolbar menu.")> _
    Public Property MathType() As String
        Get
            Return My.Settings.TableMathAdjustment
        End Get
        Set(ByVal value As String)

            ' Keeps the toolbar combo box in step with the value chosen here.
            frmTables.MathToolStripComboBox1.Text = value
            My.Settings.TableMathAdjustment = value
        End Set
    End Property

    <CategoryAttribute("Table Properties"), _
    DisplayName("Column Increment"), _
    DescriptionAttribute("Show Incremental numbering on Column headers.")> _
   Public Property IncrementColumnHeader() As Boolean
        Get
            Return My.Settings.TableIncrementColumn
        End Get
        Set(ByVal value As Boolean)
            My.Settings.TableIncrementColumn = value
            ' The current table is reloaded so the column headers redraw with the new numbering.
            frmTables.Load_Table(frmTables.CurrentTable)
        End Set
    End Property

    <CategoryAttribute("Table Properties"), _
    DisplayName("High Data Value Color"), _
    Description("This is the color of the highest numeric table data value.")> _
    Public Property HighValueColor() As Color
        Get
            Return My.Settings.TableGridHighColor
        End Get
        Set(ByVal value As Color)
            My.Settings.TableGridHighColor = value
            ' Recolors the grid cells right away. All three color setters pass the same arguments.
            frmTables.ColorDataGridViewCells(-10, -10, -10, -10)
        End Set
    End Property


    <CategoryAttribute("Table Properties"), _
    DisplayName("Low Data Value Color"), _
    Description("This is the color of the lowest numeric table data value.")> _
    Public Property LowValueColor() As Color
        Get
            Return My.Settings.TableGridLowColor
        End Get
        Set(ByVal value As Color)
            My.Settings.TableGridLowColor = value
            frmTables.ColorDataGridViewCells(-10, -10, -10, -10)
        End Set
    End Property

    <CategoryAttribute("Table Properties"), TypeConverter(GetType(TablesColorTypeDropDown)), _
    DisplayName("Value Color Style"), _
    Description("This is the type of cell coloring used for Table data cells.")> _
    Public Property ValueColorStyle() As String
        Get
            Return My.Settings.TableGridColorStyle
        End Get
        Set(ByVal value As String)
            My.Settings.TableGridColorStyle = value
            frmTables.ColorDataGridViewCells(-10, -10, -10, -10)
        End Set
    End Property

End Class
