' Holds a dockable form's controls together with the state for commands over a serial port:
' command parts, send and read counters, byte buffers, trace and CSV output handles, and a script
' control. The state lives in fields that the whole partial class shares, rather than in
' parameters. Its own logic is disposal, the constructor, and a helper that turns offset or window
' setting text into a decimal string through Hex2Dec.
Imports System.IO.Ports
Imports System.IO
Imports Microsoft.Win32
Imports MSScriptControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBelrivo
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the component container
        ' throws.
        Try
            ' The container is only released when disposing is true, so nothing is done here on a
            ' finalizer pass where disposing is false.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets handler methods attach through Handles clauses, and
    ''' assigning a new instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VerifyFileWithEEPROMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EEPROMBlankCheckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents SLToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataStreamToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenDataLoggingStructureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnableDataStreamToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDataPacketStructureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnableOnboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisableOnboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalPacketModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompressedPacketModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EraseOnboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveOnboardToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetrieveOnboardStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


    Dim Belrivo_Test As Boolean = False

    Public Belrivo_COM_Override As Boolean = False
    ''' <summary>
    ''' An upper bound of 4 gives five slots, indices 0 to 4.
    ''' </summary>
    Public Belrivo_COM_Array(4) As String
    Public Data_Recieved_Count As Integer
    Public Belrivo_Device As String = "Version"


    Public Command_Type As String
    Public Command_MMSB As Byte
    Public Command_MSB As Byte
    Public Command_LSB As Byte
    Public Command_n As Byte
    ''' <summary>
    ''' Unlike the Byte parts above, this is an Integer, so it can hold values past 255.
    ''' </summary>
    Public Command_CS As Integer

    Public Belrivo_Offset As Integer

    Public Belrivo_Write_Pass As Integer 'Write pass
    Public Belrivo_Response_Length As Long
    Dim Emulation_Bytes_Written As String = ""
    Dim Write_Address As String
    Dim Recieve_String As String = ""


    ''' <summary>
    ''' Three slots, indices 0 to 2, all starting at zero.
    ''' </summary>
    Dim Belrivo_Banks(2) As Integer

    ''' <summary>
    ''' Created together with the form, so it exists before any method runs.
    ''' </summary>
    Dim BelrivoScriptControl As New ScriptControl()

    ''' <summary>
    ''' Stays Nothing until some code sizes or assigns it.
    ''' </summary>
    Public Belrivo_Trace_Command() As Byte
    Dim Belrivo_Trace_Remainder As String = ""
    Dim Belrivo_CSV_File As String
    ''' <summary>
    ''' Neither the stream nor the writer is opened here, so both are Nothing until a file is set
    ''' up.
    ''' </summary>
    Dim csvOutputStream As FileStream
    Dim csvOutputWriter As StreamWriter

    Dim FileDialog_Name As String

    Private Property cvAddr As String

    ''' <summary>
    ''' Shared helper instance whose Hex2Dec does the conversion in SettingValue.
    ''' </summary>
    Dim cls As New clsScript

    Dim BelrivoCommand As String = ""

    Public Send_Packet As Integer = 0
    Public Send_Location As Integer = 0
    Public Read_Packet As Integer = 0
    Public Read_Location As Integer = 0
    ''' <summary>
    ''' Both buffers start as Nothing, so they must be sized before any indexing.
    ''' </summary>
    Public Read_Data() As Byte
    Public Send_Buffer() As Byte

    ''' <summary>
    ''' InitializeComponent has to run first so the WithEvents control fields exist before any
    ''' handler touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The number an offset or window setting holds, as text. A setting made only of digits, such
    ''' as "8000", is taken as decimal 8000 rather than hex. Anything else, such as "C000" or "8E00"
    ''' (which IsNumeric reads as 8), goes through Hex2Dec.
    ''' </summary>
    Private Function SettingValue(ByVal setting As String) As String
        ' CompareMethod.Text makes a lowercase "e" count too, so "8e00" also goes to Hex2Dec;
        ' "8000" has no E and comes back unchanged.
        If Not IsNumeric(setting) OrElse InStr(setting, "E", CompareMethod.Text) > 0 Then Return cls.Hex2Dec(setting)
        Return setting
    End Function
End Class
