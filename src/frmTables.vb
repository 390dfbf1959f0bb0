' Declares the designer half of a dockable window, hosted by the WeifenLuo docking library, that
' pairs a data grid with a chart, a rich text box, a status strip and menus and toolbar items for
' rotation, inclination, perspective, zoom, undo and CSV import. Besides the controls, it holds
' per-form state for the selected chart point, chart headers, cell edits and table mode. It also
' declares user32 calls that read and change native window menus, and disposes the designer's
' component container.
#Region " Imports "

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel
Imports WeifenLuo.WinFormsUI.Docking

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTables : Inherits DockContent

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these controls attach automatically, and
    ''' assigning a new control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents RotationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotateToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InclinationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InclinationToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PerspectiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerspectiveToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents UndoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SwitchToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LocationToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ResetZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncreaseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecreaseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GoToParametersModuleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToDataModuleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportCSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenCSVFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents YAxisLabel2 As System.Windows.Forms.Label
    Friend WithEvents XAxisLabel2 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZAxisLabel2 As System.Windows.Forms.Label

#Region " Variables Declaration "

    'selection variables
    Private selectedDataPoint As DataPoint

    'graph variables
    Private ChartHeaderData As String()

    'Table Data variables
    Private CurrentVal As String
    Private Cell_Data As String
    ''' <summary>
    ''' These trace indices are Public, so other code may read or overwrite them between uses here.
    ''' </summary>
    Public tempTraceRow As Integer
    Public tempTraceCol As Integer

    'table view variables
    Private GraphView As Boolean
    Private AsDataTable As Boolean
    Private tableThread As System.Threading.Thread
    ''' <summary>
    ''' The array is Nothing until assigned, so indexing it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Public TableGrid As DataGridView()

    'Event axis variables

    'DataTable
    Private dTableToolText As String()

#End Region

    ''' <summary>
    ''' Integer-handle overload of RemoveMenu; the IntPtr overload below binds the same entry point,
    ''' and Visual Basic picks between them by the handle argument's type. SetLastError lets
    ''' Marshal.GetLastWin32Error report why a call returned zero.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function RemoveMenu(ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    End Function

    ''' <summary>
    ''' Unlike RemoveMenu, DeleteMenu also destroys any submenu attached to the item.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function DeleteMenu(ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function RemoveMenu(ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' With bRevert False this returns a handle to a modifiable copy of the window menu. With True
    ''' the menu is reset to its default and the return value is zero.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    End Function

    ''' <summary>
    ''' Returns -1 for an invalid handle, so a loop bound taken from it must be checked before use.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function GetMenuItemCount(ByVal hMenu As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Menu changes made through these calls are not shown until the menu bar is redrawn with this.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function DrawMenuBar(ByVal hwnd As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' These values go in wFlags. MF_BYPOSITION makes nPosition a zero-based item index rather than
    ''' a command id, so for a menu with 7 items the last one is position 6.
    ''' </summary>
    Private Const MF_BYPOSITION As Integer = 1024
    Private Const MF_REMOVE As Integer = 4096
    Private Const MF_DISABLED As Integer = &H2&

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form and docking cleanup still run even if disposing the
        ' component container throws.
        Try
            ' Components are disposed only when disposing is True, meaning an explicit Dispose
            ' call rather than finalization, since other managed objects must not be touched from
            ' a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
