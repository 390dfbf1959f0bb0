' Declares the main window as a partial Windows Forms class and gathers the public fields that
' other code reads and writes: the loaded file bytes and table, file and handler paths, modified
' and loading flags, two script control instances, plugin slots, live data buffers and option and
' table arrays. The constructor only runs InitializeComponent, and Dispose releases the component
' container before the base form.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), and it stays
            ' Nothing if no component was ever added.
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
    ''' The Win32 GetInputState returns nonzero when mouse or keyboard input is waiting in the
    ''' calling thread's queue.
    ''' </summary>
    Private Declare Function GetInputState Lib "user32" () As Integer

    'Global Variables
    Public lastTable As Integer = 0
    Public lastParameter As Integer = 0

    'Tuner Express Variables
    Public myVersion As String = "1.0.8c"
    Public deploymentFolder As String
    Public userFolder As String

    ' Registration variable
    Public isRegistered As Boolean = False

    'Open ROM variables
    Public ROMData As Byte()
    Public ROMDataTable As DataTable

    Public activeView As String

    Public FileLocation As String
    Public FileTitle As String
    Public HandlerLocation As String
    Public HandlerTitle As String
    Public ROMLength As Long
    Public ROMAuthor As String
    Public Cell_Data As String ' The defined data for a each data cell
    Public Cell_Changed As Boolean

    Public ROM_Modified As Boolean = False
    Public Finished_Loading As Boolean = False
    Public Top_Form As String = "None"

    'Access the CLS file to get function information
    Public cls As New clsScript

    Public ScriptControl1 As New MSScriptControl.ScriptControl
    Public currentScript As String = ""

    Dim fs As FileStream

    Public PluginScript As New MSScriptControl.ScriptControl
    ''' <summary>
    ''' Each plugin array has 256 slots, indices 0 to 255, and PluginsLoaded starts at 0.
    ''' </summary>
    Public PluginName(255) As String
    Public PluginFunction(255) As String
    Public PluginLocation(255) As String
    Public PluginLanguage(255) As String
    Public PluginCode(255) As String
    Public PluginsLoaded As Integer = 0
    Public PluginRun As Boolean = False

    ''' <summary>
    ''' These have 256 slots, indices 0 to 255, like the Innovate and Belrivo arrays below.
    ''' </summary>
    Public ECU_Data(255) As String
    Public ECU_Unit(255) As String
    Public ECU_Data_Raw(255) As String
    ''' <summary>
    ''' ECU_Channel has no size, unlike the arrays around it, so it is Nothing until an array is
    ''' assigned to it.
    ''' </summary>
    Public ECU_Channel() As String
    Public ECUPort_Tx As String

    Public Innovate_Data(255) As String
    Public Innovate_Unit(255) As String

    Public Belrivo_Data(255) As String
    Public Belrivo_Unit(255) As String

    Public Display_Message As String

    'Options Window Variables
    Public TableName(50) As String
    ''' <summary>
    ''' A VB bound of 50 gives 51 slots, indices 0 to 50, in each of these option arrays.
    ''' </summary>
    Public GraphBy(50) As String
    Public TablePath(50) As String
    Public OptionID As Integer
    Public TableID As Integer
    Public TableRow(50) As Integer
    Public TableColumn(50) As Integer
    Public TableType As String
    Public OptionName(50) As String
    Public OptionRow(50) As Integer
    Public OptionColumn(50) As Integer
    Public OptionData(50) As String
    Public OptionDataNum(50) As Integer
    Public OptionDataName(50) As String
    Public CheckBoxData(50) As Boolean
    Public OptionTextData(50) As String
    Public RowHeaderData(50) As String
    Public ColumnHeaderData(50) As String

    Public CurrentVal As String
    Public CurrentTable As String
    Public CurrentParameter As String

    ''' <summary>
    ''' Field initializers above run before InitializeComponent, so the arrays and script controls
    ''' already exist when the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
