Option Strict On
Option Explicit On


Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RecentFiles() As String
            Get
                Return CType(Me("RecentFiles"),String)
            End Get
            Set
                Me("RecentFiles") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255, 128, 128")>  _
        Public Property TableGridHighColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableGridHighColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableGridHighColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("128, 128, 255")>  _
        Public Property TableGridLowColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableGridLowColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableGridLowColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("40, 40, 40")>  _
        Public Property GDataGridBackColorAlternating() As Global.System.Drawing.Color
            Get
                Return CType(Me("GDataGridBackColorAlternating"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GDataGridBackColorAlternating") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property StartupHandler() As String
            Get
                Return CType(Me("StartupHandler"),String)
            End Get
            Set
                Me("StartupHandler") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property StartupFile() As String
            Get
                Return CType(Me("StartupFile"),String)
            End Get
            Set
                Me("StartupFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PluginLocation() As String
            Get
                Return CType(Me("PluginLocation"),String)
            End Get
            Set
                Me("PluginLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property GChartBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GChartBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GChartBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("VerticalCenter")>  _
        Public Property GChartGradient() As Global.System.Windows.Forms.DataVisualization.Charting.GradientStyle
            Get
                Return CType(Me("GChartGradient"),Global.System.Windows.Forms.DataVisualization.Charting.GradientStyle)
            End Get
            Set
                Me("GChartGradient") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Bright")>  _
        Public Property TableChartPalette() As Global.System.Windows.Forms.DataVisualization.Charting.ChartColorPalette
            Get
                Return CType(Me("TableChartPalette"),Global.System.Windows.Forms.DataVisualization.Charting.ChartColorPalette)
            End Get
            Set
                Me("TableChartPalette") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AppWorkspace")>  _
        Public Property TableGridBackgroundColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableGridBackgroundColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableGridBackgroundColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property TableGridFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("TableGridFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("TableGridFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property ParentLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("ParentLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("ParentLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("900, 600")>  _
        Public Property ParentSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("ParentSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("ParentSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ParentMaximized() As Boolean
            Get
                Return CType(Me("ParentMaximized"),Boolean)
            End Get
            Set
                Me("ParentMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")>  _
        Public Property BelrivoPortName() As String
            Get
                Return CType(Me("BelrivoPortName"),String)
            End Get
            Set
                Me("BelrivoPortName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Automatic")>  _
        Public Property BelrivoBaudRate() As String
            Get
                Return CType(Me("BelrivoBaudRate"),String)
            End Get
            Set
                Me("BelrivoBaudRate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")>  _
        Public Property RS232PortName() As String
            Get
                Return CType(Me("RS232PortName"),String)
            End Get
            Set
                Me("RS232PortName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("38400")>  _
        Public Property RS232PortBaud() As String
            Get
                Return CType(Me("RS232PortBaud"),String)
            End Get
            Set
                Me("RS232PortBaud") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property RS232PortDataBits() As Integer
            Get
                Return CType(Me("RS232PortDataBits"),Integer)
            End Get
            Set
                Me("RS232PortDataBits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("One")>  _
        Public Property RS232PortStopBits() As Global.System.IO.Ports.StopBits
            Get
                Return CType(Me("RS232PortStopBits"),Global.System.IO.Ports.StopBits)
            End Get
            Set
                Me("RS232PortStopBits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("None")>  _
        Public Property RS232PortParity() As Global.System.IO.Ports.Parity
            Get
                Return CType(Me("RS232PortParity"),Global.System.IO.Ports.Parity)
            End Get
            Set
                Me("RS232PortParity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property RS232PortTimer() As Integer
            Get
                Return CType(Me("RS232PortTimer"),Integer)
            End Get
            Set
                Me("RS232PortTimer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("245, 246, 205")>  _
        Public Property NavigatorTreeViewBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("NavigatorTreeViewBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("NavigatorTreeViewBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property NavigatorTreeViewForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("NavigatorTreeViewForeColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("NavigatorTreeViewForeColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("147")>  _
        Public Property TableSplitter1Location() As Integer
            Get
                Return CType(Me("TableSplitter1Location"),Integer)
            End Get
            Set
                Me("TableSplitter1Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("164")>  _
        Public Property OptionSplitterLocation() As Integer
            Get
                Return CType(Me("OptionSplitterLocation"),Integer)
            End Get
            Set
                Me("OptionSplitterLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmTableLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmTableLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmTableLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmOptionLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmOptionLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmOptionLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmRS232Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmRS232Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmRS232Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BelrivoLiveUpdate() As Boolean
            Get
                Return CType(Me("BelrivoLiveUpdate"),Boolean)
            End Get
            Set
                Me("BelrivoLiveUpdate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Split Horizontally")>  _
        Public Property TableSplitComboBox() As String
            Get
                Return CType(Me("TableSplitComboBox"),String)
            End Get
            Set
                Me("TableSplitComboBox") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2D Line")>  _
        Public Property GraphTypeComboBox() As String
            Get
                Return CType(Me("GraphTypeComboBox"),String)
            End Get
            Set
                Me("GraphTypeComboBox") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("150")>  _
        Public Property TableSplitter2Location() As Integer
            Get
                Return CType(Me("TableSplitter2Location"),Integer)
            End Get
            Set
                Me("TableSplitter2Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property BelrivoEmulationBank() As String
            Get
                Return CType(Me("BelrivoEmulationBank"),String)
            End Get
            Set
                Me("BelrivoEmulationBank") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0x8000")>  _
        Public Property BelrivoWriteOffset() As String
            Get
                Return CType(Me("BelrivoWriteOffset"),String)
            End Get
            Set
                Me("BelrivoWriteOffset") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0x8000")>  _
        Public Property BelrivoReadOffset() As String
            Get
                Return CType(Me("BelrivoReadOffset"),String)
            End Get
            Set
                Me("BelrivoReadOffset") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0, 64")>  _
        Public Property GChartBackColor2() As Global.System.Drawing.Color
            Get
                Return CType(Me("GChartBackColor2"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GChartBackColor2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableSplitter1Collapsed() As Boolean
            Get
                Return CType(Me("TableSplitter1Collapsed"),Boolean)
            End Get
            Set
                Me("TableSplitter1Collapsed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property NavigatorTreeFontStyle() As Global.System.Drawing.Font
            Get
                Return CType(Me("NavigatorTreeFontStyle"),Global.System.Drawing.Font)
            End Get
            Set
                Me("NavigatorTreeFontStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("SST27SF512")>  _
        Public Property BelrivoEEPROM() As String
            Get
                Return CType(Me("BelrivoEEPROM"),String)
            End Get
            Set
                Me("BelrivoEEPROM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")>  _
        Public Property InnovatePortName() As String
            Get
                Return CType(Me("InnovatePortName"),String)
            End Get
            Set
                Me("InnovatePortName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Horizontal")>  _
        Public Property TableSplitter2Orientation() As Global.System.Windows.Forms.Orientation
            Get
                Return CType(Me("TableSplitter2Orientation"),Global.System.Windows.Forms.Orientation)
            End Get
            Set
                Me("TableSplitter2Orientation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Offset (+/-)")>  _
        Public Property TableMathAdjustment() As String
            Get
                Return CType(Me("TableMathAdjustment"),String)
            End Get
            Set
                Me("TableMathAdjustment") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableMathValue() As Double
            Get
                Return CType(Me("TableMathValue"),Double)
            End Get
            Set
                Me("TableMathValue") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DataloggerDefinition() As String
            Get
                Return CType(Me("DataloggerDefinition"),String)
            End Get
            Set
                Me("DataloggerDefinition") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property OptionTreeViewBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("OptionTreeViewBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("OptionTreeViewBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property OptionTreeViewForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("OptionTreeViewForeColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("OptionTreeViewForeColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property OptionTreeFontStyle() As Global.System.Drawing.Font
            Get
                Return CType(Me("OptionTreeFontStyle"),Global.System.Drawing.Font)
            End Get
            Set
                Me("OptionTreeFontStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("84")>  _
        Public Property DataloggerInvoke() As Integer
            Get
                Return CType(Me("DataloggerInvoke"),Integer)
            End Get
            Set
                Me("DataloggerInvoke") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AppWorkspace")>  _
        Public Property GChartGridColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GChartGridColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GChartGridColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property GChartFontStyle() As Global.System.Drawing.Font
            Get
                Return CType(Me("GChartFontStyle"),Global.System.Drawing.Font)
            End Get
            Set
                Me("GChartFontStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192, 192, 0")>  _
        Public Property GChartFontColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GChartFontColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GChartFontColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property TableGridFontColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableGridFontColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableGridFontColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RecentHandlers() As String
            Get
                Return CType(Me("RecentHandlers"),String)
            End Get
            Set
                Me("RecentHandlers") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmDataloggerLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmDataloggerLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmDataloggerLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("700, 400")>  _
        Public Property frmDataloggerSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmDataloggerSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmDataloggerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("700, 400")>  _
        Public Property frmTablesSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmTablesSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmTablesSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500, 300")>  _
        Public Property frmOptionsSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmOptionsSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmOptionsSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property TableShortCutValue() As Integer
            Get
                Return CType(Me("TableShortCutValue"),Integer)
            End Get
            Set
                Me("TableShortCutValue") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("View Table")>  _
        Public Property TableGraphView() As String
            Get
                Return CType(Me("TableGraphView"),String)
            End Get
            Set
                Me("TableGraphView") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property OptionSplitter1Collapsed() As Boolean
            Get
                Return CType(Me("OptionSplitter1Collapsed"),Boolean)
            End Get
            Set
                Me("OptionSplitter1Collapsed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("6")>  _
        Public Property TableChartMarkerSize() As Integer
            Get
                Return CType(Me("TableChartMarkerSize"),Integer)
            End Get
            Set
                Me("TableChartMarkerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property GChartBorderWidth() As Integer
            Get
                Return CType(Me("GChartBorderWidth"),Integer)
            End Get
            Set
                Me("GChartBorderWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Highlight")>  _
        Public Property TableSelectionBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableSelectionBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableSelectionBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property TableSelectionForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableSelectionForeColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableSelectionForeColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DeepPink")>  _
        Public Property TableTraceBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableTraceBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableTraceBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property TableTraceForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableTraceForeColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableTraceForeColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MainDisplayName() As Boolean
            Get
                Return CType(Me("MainDisplayName"),Boolean)
            End Get
            Set
                Me("MainDisplayName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DataloggerOverlay() As String
            Get
                Return CType(Me("DataloggerOverlay"),String)
            End Get
            Set
                Me("DataloggerOverlay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ChildMaximized() As Boolean
            Get
                Return CType(Me("ChildMaximized"),Boolean)
            End Get
            Set
                Me("ChildMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DataloggerAutoSave() As Boolean
            Get
                Return CType(Me("DataloggerAutoSave"),Boolean)
            End Get
            Set
                Me("DataloggerAutoSave") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableIncrementColumn() As Boolean
            Get
                Return CType(Me("TableIncrementColumn"),Boolean)
            End Get
            Set
                Me("TableIncrementColumn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property DataGridFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("DataGridFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("DataGridFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableSoundMute() As Boolean
            Get
                Return CType(Me("TableSoundMute"),Boolean)
            End Get
            Set
                Me("TableSoundMute") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property OptionSoundMute() As Boolean
            Get
                Return CType(Me("OptionSoundMute"),Boolean)
            End Get
            Set
                Me("OptionSoundMute") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoundMute() As Boolean
            Get
                Return CType(Me("SoundMute"),Boolean)
            End Get
            Set
                Me("SoundMute") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10000001")>  _
        Public Property BelrivoTraceOptions() As String
            Get
                Return CType(Me("BelrivoTraceOptions"),String)
            End Get
            Set
                Me("BelrivoTraceOptions") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0x8000")>  _
        Public Property BelrivoTraceStartWindow() As String
            Get
                Return CType(Me("BelrivoTraceStartWindow"),String)
            End Get
            Set
                Me("BelrivoTraceStartWindow") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0xFFFF")>  _
        Public Property BelrivoTraceEndWindow() As String
            Get
                Return CType(Me("BelrivoTraceEndWindow"),String)
            End Get
            Set
                Me("BelrivoTraceEndWindow") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BelrivoTraceHandler() As String
            Get
                Return CType(Me("BelrivoTraceHandler"),String)
            End Get
            Set
                Me("BelrivoTraceHandler") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property BelrivoTracePackets() As Integer
            Get
                Return CType(Me("BelrivoTracePackets"),Integer)
            End Get
            Set
                Me("BelrivoTracePackets") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DataloggerMathFile() As String
            Get
                Return CType(Me("DataloggerMathFile"),String)
            End Get
            Set
                Me("DataloggerMathFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500")>  _
        Public Property DataloggerSplitContainer1() As Integer
            Get
                Return CType(Me("DataloggerSplitContainer1"),Integer)
            End Get
            Set
                Me("DataloggerSplitContainer1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property DataloggerSplitContainer2() As Integer
            Get
                Return CType(Me("DataloggerSplitContainer2"),Integer)
            End Get
            Set
                Me("DataloggerSplitContainer2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property DataloggerSplitContainer3() As Integer
            Get
                Return CType(Me("DataloggerSplitContainer3"),Integer)
            End Get
            Set
                Me("DataloggerSplitContainer3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("245, 246, 206")>  _
        Public Property TableToolColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TableToolColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TableToolColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("245, 246, 206")>  _
        Public Property GToolBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GToolBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GToolBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("245, 246, 206")>  _
        Public Property DataToolColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("DataToolColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("DataToolColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property DataloggerMinCount() As Integer
            Get
                Return CType(Me("DataloggerMinCount"),Integer)
            End Get
            Set
                Me("DataloggerMinCount") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property DataloggerMaxChange() As Double
            Get
                Return CType(Me("DataloggerMaxChange"),Double)
            End Get
            Set
                Me("DataloggerMaxChange") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 10pt")>  _
        Public Property DataGaugeFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("DataGaugeFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("DataGaugeFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property DataGaugeFontColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("DataGaugeFontColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("DataGaugeFontColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property DataGaugeBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("DataGaugeBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("DataGaugeBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8pt")>  _
        Public Property DataGaugeFont2() As Global.System.Drawing.Font
            Get
                Return CType(Me("DataGaugeFont2"),Global.System.Drawing.Font)
            End Get
            Set
                Me("DataGaugeFont2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property InnovateDoubleConnect() As Boolean
            Get
                Return CType(Me("InnovateDoubleConnect"),Boolean)
            End Get
            Set
                Me("InnovateDoubleConnect") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TableToolStrip() As Boolean
            Get
                Return CType(Me("TableToolStrip"),Boolean)
            End Get
            Set
                Me("TableToolStrip") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ParameterToolStrip() As Boolean
            Get
                Return CType(Me("ParameterToolStrip"),Boolean)
            End Get
            Set
                Me("ParameterToolStrip") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DataloggerToolStrip() As Boolean
            Get
                Return CType(Me("DataloggerToolStrip"),Boolean)
            End Get
            Set
                Me("DataloggerToolStrip") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Maroon")>  _
        Public Property GDataGridBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GDataGridBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GDataGridBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property GDataGridFontStyle() As Global.System.Drawing.Font
            Get
                Return CType(Me("GDataGridFontStyle"),Global.System.Drawing.Font)
            End Get
            Set
                Me("GDataGridFontStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255, 255, 128")>  _
        Public Property GDataGridSelectionBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GDataGridSelectionBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GDataGridSelectionBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property GDataGridSelectionFontColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GDataGridSelectionFontColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GDataGridSelectionFontColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192, 192, 0")>  _
        Public Property GDataGridFontColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GDataGridFontColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GDataGridFontColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property GToolFontColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GToolFontColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GToolFontColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property GToolFontStyle() As Global.System.Drawing.Font
            Get
                Return CType(Me("GToolFontStyle"),Global.System.Drawing.Font)
            End Get
            Set
                Me("GToolFontStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ControlDark")>  _
        Public Property GDataGridColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GDataGridColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GDataGridColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 6pt")>  _
        Public Property DataGaugeLabelFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("DataGaugeLabelFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("DataGaugeLabelFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("126, 59")>  _
        Public Property DataGaugeSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("DataGaugeSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("DataGaugeSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property GDataGridStyle() As Boolean
            Get
                Return CType(Me("GDataGridStyle"),Boolean)
            End Get
            Set
                Me("GDataGridStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Cell Font")>  _
        Public Property TableGridColorStyle() As String
            Get
                Return CType(Me("TableGridColorStyle"),String)
            End Get
            Set
                Me("TableGridColorStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("250")>  _
        Public Property BelrivoReadTimeout() As Integer
            Get
                Return CType(Me("BelrivoReadTimeout"),Integer)
            End Get
            Set
                Me("BelrivoReadTimeout") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BelrivoDetail() As Boolean
            Get
                Return CType(Me("BelrivoDetail"),Boolean)
            End Get
            Set
                Me("BelrivoDetail") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LightGray")>  _
        Public Property GChartSelectionColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GChartSelectionColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("GChartSelectionColor") = value
            End Set
        End Property
    End Class
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Tuner_Express.My.MySettings
            Get
                Return Global.Tuner_Express.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
