' Declares the controls and member state of a dockable data-logger form; because it inherits
' DockContent from the WeifenLuo docking library, it can be hosted in a DockPanel. Toolstrip
' buttons, combo boxes and menu items, two charts, three split containers, a statistics grid and
' seven text-box column fields are declared WithEvents. Timing, selection, overlay and threading
' state sit beside them as private or public fields.
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel
Imports System.Math
Imports System.Environment
Imports System.Drawing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Designer-pattern container for components that need to be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new object to one of
    ''' these fields moves its handlers to that new object.
    ''' </summary>
    Friend WithEvents X_ToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents YAxisDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents XYToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents XYOrderedDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XYAveragedDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetXYZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OverlayClearToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabTrend As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabOverlay As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabXY As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainerTrend_Others As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerOverlay_XY As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SelectOverlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XYDataManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectXYTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabStats As System.Windows.Forms.ToolStripButton
    Friend WithEvents OverlayFilteredToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainerOverlayXY_Stats As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridViewTabStats As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelStats As System.Windows.Forms.Label
    Friend WithEvents XYBinCountToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn


#Region "Declarations"
    Private commentLocation As Integer
    ''' <summary>
    ''' Declared without a length, so it stays Nothing until an array is assigned; indexing it
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Private logfile() As String

    'comparison file


    Private xChartLocation As Integer
    Private yChartLocation As Integer
    ''' <summary>
    ''' Integer selection bounds, separate from the Double pair below; neither pair updates the
    ''' other, so the two can differ.
    ''' </summary>
    Private selectionStart As Integer
    Private selectionEnd As Integer


    Private xselectionStart As Double
    Private xselectionEnd As Double


    Private overlayDetailTable As DataTable


    ''' <summary>
    ''' Overlay positions are Dates, while minOverlay and maxOverlay are Strings, so comparing them
    ''' needs a conversion first.
    ''' </summary>
    Private overlayPosition As Date
    Private overlayPosition2 As Date
    Private dt As DateTime


    Public valuestring() As String




    ''' <summary>
    ''' Elapsed time can be taken from the raw tick count or from StartTime; one Date tick is 100
    ''' ns, so 10,000,000 ticks make one second.
    ''' </summary>
    Private startTicks As Long
    Private StartTime As Date
    Private PreviousTime As Date
    Private CurrentTime As Date

    ''' <summary>
    ''' Public, so other classes can read or replace the selected chart point and the current grid
    ''' row directly.
    ''' </summary>
    Public SelectedDataPoint As DataPoint
    Public currentRow As Integer



    Private timeStamp As Date
    Private timeSpanStamp As TimeSpan
    ''' <summary>
    ''' The value range and the display range are held as separate Date pairs, so changing one
    ''' leaves the other as it was.
    ''' </summary>
    Private minvalue As Date
    Private maxvalue As Date
    Private mindisplay As Date
    Private maxdisplay As Date


    'Member of the AddGrid Thread
    Dim addGridDataRunner As Thread
    ' Set while the live data is paused (disconnected or closing); the thread then skips its updates.
    Dim addGridDataPaused As Boolean
    ''' <summary>
    ''' Windows Forms controls may only be changed on the thread that created them, so grid or chart
    ''' updates coming from a worker thread have to be marshalled, for example through
    ''' Control.Invoke with a delegate of this type.
    ''' </summary>
    Public addGridDataDel As AddGridDataDelegate

    'Member of the AddChart Thread
    Dim addChartDataRunner As Thread
    Public addChartDataDel As AddChartDataDelegate
    Private minOverlay As String
    Private maxOverlay As String
    ''' <summary>
    ''' Like logfile, these arrays are Nothing until assigned, so the first indexing must come after
    ''' an assignment.
    ''' </summary>
    Private tablearray() As String
    Private rowarray() As String
    Private colarray() As String
    Private valuearray() As String




    'arbitrary line data
#End Region


End Class
