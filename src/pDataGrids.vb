' Holds the user's data-grid appearance options and copies each change onto the grids of the
' table, parameter and datalogger forms. Every property reads straight from My.Settings, and every
' setter first stores the new value there; most setters then copy it onto the matching style
' members of each grid, so the settings store is the shared state and the grids mirror it. The
' component-model attributes give each property a group, display name and description for a
' property browser. After a color change on the table grid, the setters call
' frmTables.ColorDataGridViewCells with four -10 arguments so that masked cells pick up the
' change. The font and trace setters only store their values.
Imports System.ComponentModel

''' <summary>
''' The class has no fields, so two instances read and write the same settings, and a change made
''' through one is seen through the other.
''' </summary>
Public Class pDataGrids
    <CategoryAttribute("Data Grid Properties"), _
    DisplayName("Visual Styles"), _
    DescriptionAttribute("Enable or disable header visual styles; this includes Tables, Parameters and Data Modules.")> _
   Public Property DataGridVisulStyles() As Boolean
        Get
            Return My.Settings.GDataGridStyle
        End Get
        Set(ByVal value As Boolean)
            ' The setting is stored before any grid is touched, so if a grid access throws, the
            ' stored value and any grids already updated keep the new state while the rest stay
            ' unchanged.
            Try
                Dim oFontColor As Color
                My.Settings.GDataGridStyle = value

                'Apply to table grid.
                frmTables.DataGridView1.EnableHeadersVisualStyles = value
                'Apply to parameter grid.
                frmOptions.DataGridView1.EnableHeadersVisualStyles = value
                'Apply to datalogger grids.
                frmDatalogger.AvgDataGridView.EnableHeadersVisualStyles = value
                frmDatalogger.DataGridView2.EnableHeadersVisualStyles = value
                frmDatalogger.DataGridViewLiveData.EnableHeadersVisualStyles = value

                ' With visual styles off, header text uses the user's data font color; with them
                ' on, it is forced to black. Example: value False with GDataGridFontColor set to
                ' white gives white header text, while value True gives black text whatever the
                ' font color is.
                If value = False Then
                    oFontColor = My.Settings.GDataGridFontColor
                Else
                    oFontColor = Color.Black 'must be black as FrmTables uses Black to tell the difference between a reg cell and a masked cell (ghosted).
                End If
                ' The table and datalogger grids get both column and row header colors here, while
                ' frmOptions gets only its column header color.
                frmTables.DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = oFontColor
                frmTables.DataGridView1.RowHeadersDefaultCellStyle.ForeColor = oFontColor

                'Apply to parameter grid.
                frmOptions.DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = oFontColor

                'Apply to datalogger grids.
                frmDatalogger.AvgDataGridView.ColumnHeadersDefaultCellStyle.ForeColor = oFontColor
                frmDatalogger.AvgDataGridView.RowHeadersDefaultCellStyle.ForeColor = oFontColor
                frmDatalogger.DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = oFontColor
                frmDatalogger.DataGridView2.RowHeadersDefaultCellStyle.ForeColor = oFontColor
                frmDatalogger.DataGridViewLiveData.ColumnHeadersDefaultCellStyle.ForeColor = oFontColor
                frmDatalogger.DataGridViewLiveData.RowHeadersDefaultCellStyle.ForeColor = oFontColor

            Catch ex As Exception
                ' Errors are shown in a message box and not rethrown, so the code that set the
                ' property sees no exception.
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Only GridColor on the five grids changes here, so unlike the background and font setters it
    ''' does not call the table form's cell coloring routine.
    ''' </summary>
    <CategoryAttribute("Data Grid Properties"), _
   DisplayName("Grid Color"), _
   DescriptionAttribute("Grid/border color of all data grid cells; this includes Tables, Parameters and Data Modules.")> _
   Public Property DataGridColor() As Color
        Get
            Return My.Settings.GDataGridColor
        End Get
        Set(ByVal value As Color)
            Try
                My.Settings.GDataGridColor = value

                'Apply to table grid.
                frmTables.DataGridView1.GridColor = value
                'Apply to parameter grid.
                frmOptions.DataGridView1.GridColor = value
                'Apply to datalogger grids.
                frmDatalogger.AvgDataGridView.GridColor = value
                frmDatalogger.DataGridView2.GridColor = value
                frmDatalogger.DataGridViewLiveData.GridColor = value

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property


    ''' <summary>
    ''' This setter has no Try block, so an exception from any form access goes back to the caller
    ''' after the setting has already been stored.
    ''' </summary>
    <CategoryAttribute("Data Grid Properties"), _
DisplayName("Background Alternating Color"), _
DescriptionAttribute("Alternating background row color of all data grids; this includes Tables, Parameters and Data Modules.")> _
    Public Property TableAlternatingColor() As Color
        Get
            Return My.Settings.GDataGridBackColorAlternating
        End Get
        Set(ByVal value As Color)
            My.Settings.GDataGridBackColorAlternating = value

            frmOptions.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = value
            frmTables.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = value
            ' The call comes after the table grid's alternating color has been set and before the
            ' datalogger grids are updated, which do not take part in it.
            frmTables.ColorDataGridViewCells(-10, -10, -10, -10) 'restore any masked cells.

            'Apply to datalogger grids.
            frmDatalogger.DataGridViewLiveData.AlternatingRowsDefaultCellStyle.BackColor = value
            frmDatalogger.DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = value
            ' DataGridViewOverlayData is changed only by this setter; none of the other grid
            ' setters touch it.
            frmDatalogger.DataGridViewOverlayData.AlternatingRowsDefaultCellStyle.BackColor = value
            frmDatalogger.AvgDataGridView.AlternatingRowsDefaultCellStyle.BackColor = value

        End Set
    End Property

    ''' <summary>
    ''' Besides the cell and header backgrounds, this setter also colors the table form's
    ''' TableLayoutPanel1, so the area around the table grid matches the grid.
    ''' </summary>
    <CategoryAttribute("Data Grid Properties"), _
  DisplayName("Background Color"), _
  DescriptionAttribute("Background color of all data grids; this includes Tables, Parameters and Data Modules.")> _
    Public Property DataGridBackColor() As Color
        Get
            Return My.Settings.GDataGridBackColor
        End Get
        Set(ByVal value As Color)
            Try
                My.Settings.GDataGridBackColor = value

                'Apply to table grid.
                frmTables.DataGridView1.DefaultCellStyle.BackColor = value
                frmTables.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = value
                frmTables.DataGridView1.RowHeadersDefaultCellStyle.BackColor = value
                frmTables.TableLayoutPanel1.BackColor = value
                'the following line restores all cells to the original color, otherwise Masked cells will not be affected.
                frmTables.ColorDataGridViewCells(-10, -10, -10, -10) : 'Make sure this line is between the above two lines.

                'Apply to parameter grid.
                frmOptions.DataGridView1.DefaultCellStyle.BackColor = value
                frmOptions.DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = value
                frmOptions.DataGridView1.RowHeadersDefaultCellStyle.BackColor = value

                'Apply to datalogger grids.
                frmDatalogger.AvgDataGridView.DefaultCellStyle.BackColor = value
                frmDatalogger.AvgDataGridView.ColumnHeadersDefaultCellStyle.BackColor = value
                frmDatalogger.AvgDataGridView.RowHeadersDefaultCellStyle.BackColor = value
                frmDatalogger.DataGridView2.DefaultCellStyle.BackColor = value
                frmDatalogger.DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = value
                frmDatalogger.DataGridView2.RowHeadersDefaultCellStyle.BackColor = value
                frmDatalogger.DataGridViewLiveData.DefaultCellStyle.BackColor = value
                frmDatalogger.DataGridViewLiveData.ColumnHeadersDefaultCellStyle.BackColor = value
                frmDatalogger.DataGridViewLiveData.RowHeadersDefaultCellStyle.BackColor = value

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The value becomes the text color of the cell and header styles on every grid this class
    ''' manages, except DataGridViewOverlayData and the row headers of frmOptions.
    ''' </summary>
    <CategoryAttribute("Data Grid Properties"), _
DisplayName("Data Font Color"), _
DescriptionAttribute("This is the font color of all *un-colorized* data grid cells; this includes Tables, Parameters and Data Modules.")> _
    Public Property DataGridForeColor() As Color
        Get
            Return My.Settings.GDataGridFontColor
        End Get
        Set(ByVal value As Color)
            My.Settings.GDataGridFontColor = value

            'Apply to table grid.
            frmTables.DataGridView1.DefaultCellStyle.ForeColor = value
            ' Header text color is set here whatever DataGridVisulStyles says, so the last of
            ' these two setters to run decides it. For example, with visual styles on (black
            ' headers), setting a red font color afterwards makes the table headers red.
            frmTables.DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = value
            frmTables.DataGridView1.RowHeadersDefaultCellStyle.ForeColor = value
            ' As in the background and alternating setters, the masked-cell call follows the table
            ' grid's style change and comes before the other forms are updated.
            frmTables.ColorDataGridViewCells(-10, -10, -10, -10) : 'Make sure this line is here.

            'Apply to parameter grid.
            frmOptions.DataGridView1.DefaultCellStyle.ForeColor = value
            frmOptions.DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = value

            'Apply to datalogger grids.
            frmDatalogger.AvgDataGridView.DefaultCellStyle.ForeColor = value
            frmDatalogger.AvgDataGridView.ColumnHeadersDefaultCellStyle.ForeColor = value
            frmDatalogger.AvgDataGridView.RowHeadersDefaultCellStyle.ForeColor = value
            frmDatalogger.DataGridView2.DefaultCellStyle.ForeColor = value
            frmDatalogger.DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = value
            frmDatalogger.DataGridView2.RowHeadersDefaultCellStyle.ForeColor = value
            frmDatalogger.DataGridViewLiveData.DefaultCellStyle.ForeColor = value
            frmDatalogger.DataGridViewLiveData.ColumnHeadersDefaultCellStyle.ForeColor = value
            frmDatalogger.DataGridViewLiveData.RowHeadersDefaultCellStyle.ForeColor = value

        End Set
    End Property

    ''' <summary>
    ''' The font is only stored and no grid is changed here, so a grid shows it only where other
    ''' code reads GDataGridFontStyle.
    ''' </summary>
    <CategoryAttribute("Data Grid Properties"), _
DisplayName("Data Font Style"), _
DescriptionAttribute("Font style used to display information in data grids; this includes Tables, Parameters and Data Modules.")> _
    Public Property DataGridFontStyle() As Font
        Get
            Return My.Settings.GDataGridFontStyle
        End Get
        Set(ByVal value As Font)
            My.Settings.GDataGridFontStyle = value
        End Set
    End Property

    ''' <summary>
    ''' The selection setters change only DefaultCellStyle on the five grids and leave the header
    ''' styles alone. They also do not call ColorDataGridViewCells.
    ''' </summary>
    <CategoryAttribute("Data Grid Properties"), _
    DisplayName("Selection Background Color"), _
    DescriptionAttribute("This is the cell background color of the currently selected data grid cells; this includes Tables, Parameters and Data Modules.")> _
    Public Property DataGridSelectionBackColor() As Color
        Get
            Return My.Settings.GDataGridSelectionBackColor
        End Get
        Set(ByVal value As Color)
            My.Settings.GDataGridSelectionBackColor = value

            frmTables.DataGridView1.DefaultCellStyle.SelectionBackColor = value
            frmOptions.DataGridView1.DefaultCellStyle.SelectionBackColor = value
            frmDatalogger.AvgDataGridView.DefaultCellStyle.SelectionBackColor = value
            frmDatalogger.DataGridView2.DefaultCellStyle.SelectionBackColor = value
            frmDatalogger.DataGridViewLiveData.DefaultCellStyle.SelectionBackColor = value

        End Set
    End Property

    ''' <summary>
    ''' The value is stored, then applied as selection text color to the same five grids that the
    ''' selection background setter updates.
    ''' </summary>
    <CategoryAttribute("Data Grid Properties"), _
DisplayName("Selection Font Color"), _
DescriptionAttribute("This is the font color of the currently selected data grid cells; this includes Tables, Parameters and Data Modules.")> _
    Public Property DataGridSelectionForeColor() As Color
        Get
            Return My.Settings.GDataGridSelectionFontColor
        End Get
        Set(ByVal value As Color)
            My.Settings.GDataGridSelectionFontColor = value

            frmTables.DataGridView1.DefaultCellStyle.SelectionForeColor = value
            frmOptions.DataGridView1.DefaultCellStyle.SelectionForeColor = value
            frmDatalogger.AvgDataGridView.DefaultCellStyle.SelectionForeColor = value
            frmDatalogger.DataGridView2.DefaultCellStyle.SelectionForeColor = value
            frmDatalogger.DataGridViewLiveData.DefaultCellStyle.SelectionForeColor = value

        End Set
    End Property

    ''' <summary>
    ''' The trace colors are only written to TableTraceBackColor and TableTraceForeColor. No grid is
    ''' recolored here, so a new value shows only where other code reads these settings.
    ''' </summary>
    <CategoryAttribute("Table Trace Properties"), _
    DisplayName("Trace Cell Color"), _
    DescriptionAttribute("As defined by the Overlay Template, this is the cell color of the currently traced cells; this includes the Table and Data Modules.")> _
    Public Property TraceBackColor() As Color
        Get
            Return My.Settings.TableTraceBackColor
        End Get
        Set(ByVal value As Color)
            My.Settings.TableTraceBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Like the trace cell color, this only stores the value in TableTraceForeColor and changes no
    ''' grid directly.
    ''' </summary>
    <CategoryAttribute("Table Trace Properties"), _
DisplayName("Trace Font Color"), _
DescriptionAttribute("As defined by the Overlay Template, this is the font color of the currently traced cells; this includes the Table and Data Modules.")> _
    Public Property TraceForeColor() As Color
        Get
            Return My.Settings.TableTraceForeColor
        End Get
        Set(ByVal value As Color)
            My.Settings.TableTraceForeColor = value
        End Set
    End Property

End Class
