' Exposes datalogger settings and per-channel attributes as objects for a property grid. The
' Description, Category, DisplayName, ReadOnly and Editor attributes control how each property is
' labelled and edited there. pDatalogger stores its values in My.Settings, and each file-path
' setter can offer to load the chosen file into frmDatalogger straight away. pChannel keeps no
' channel data of its own. Each of its properties reads or writes the string arrays on
' frmDatalogger at index currentRow, so currentRow must point at the intended row before the grid
' reads or writes a value. Setters convert the value back to a string, call UpdateDefinition with
' a tag, and refresh the graph or gauges where needed.
Imports System.ComponentModel

Public Class pDatalogger
    <Description("Select Math Channel File to open on startup, clear to remove setting."), Category("File Locations"), DisplayName("Math Channels")>
    <Editor(GetType(FilteredFileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property Math_File() As String
        Get
            Return My.Settings.DataloggerMathFile
        End Get
        Set(ByVal value As String)
            ' The setting is saved before the existence check, so a cleared or invalid path still
            ' replaces the stored value. The load prompt appears only for a file that exists.
            My.Settings.DataloggerMathFile = value
            If System.IO.File.Exists(value) Then
                If MessageBox.Show("Do you want to load this Math Channel File now?", "Auto Load", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The form field is assigned before LoadMathFile runs, because the call itself
                    ' passes only an empty string and no path.
                    frmDatalogger.mathFileLocation = value
                    frmDatalogger.LoadMathFile("")
                    'show this calculated channel in the datagridview for tables
                    If System.IO.File.Exists(frmDatalogger.defFileLocation) Then
                        frmDatalogger.OpenDefinition("Definition File", "")
                    End If
                End If
            End If
        End Set
    End Property

    <Description("Select Trending Template File to open on startup, clear to remove setting."), Category("File Locations"), DisplayName("Trending Template")>
    <Editor(GetType(FilteredFileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property Definition_File() As String
        Get
            Return My.Settings.DataloggerDefinition

        End Get
        Set(ByVal value As String)
            My.Settings.DataloggerDefinition = value
            If System.IO.File.Exists(value) Then
                If MessageBox.Show("Do you want to load this Trending Template File now?", "Auto Load", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Unlike the math file, the template path is passed directly to the loader.
                    frmDatalogger.openTDTFile(value)
                End If
            End If
        End Set
    End Property

    <Description("Select Table Overlay Template File to open on startup, clear to remove setting."), Category("File Locations"), DisplayName("Overlay Template")>
    <Editor(GetType(FilteredFileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property Overlay_File() As String
        Get
            Return My.Settings.DataloggerOverlay
        End Get
        Set(ByVal value As String)
            My.Settings.DataloggerOverlay = value
            If System.IO.File.Exists(value) Then
                If MessageBox.Show("Do you want to load this Overlay Template now?", "Auto Load", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    frmDatalogger.openODTFile(value)
                End If
            End If
        End Set
    End Property
    <Description("How often do we want to poll the channel arrays (default = 84 MS?  This can speed up or slow down the datalogger recording speed.  Time in milliseconds."), DisplayName("Invoke Time (ms)"), Category("General")>
    Public Property InvokeVal() As Integer
        Get
            Return My.Settings.DataloggerInvoke
        End Get
        Set(ByVal value As Integer)
            ' Any integer is stored as given, with no range check. A zero or negative poll time is
            ' not rejected here.
            My.Settings.DataloggerInvoke = value
        End Set
    End Property
    <Description("Data Trending file (.tsv) will be automatically saved when recording is stopped. The Data File (.bin) name will be used as a prefix with the date and time as a suffix.  Data is saved to the Tuner Express Files\User Files\1 - Data Analysis\0 - Log Files directory."), DisplayName("Auto Save"), Category("General")>
    Public Property AutoSave() As Boolean
        Get
            Return My.Settings.DataloggerAutoSave
        End Get
        Set(ByVal value As Boolean)
            My.Settings.DataloggerAutoSave = value
        End Set
    End Property

    <DisplayName("Table Min Pts (#)"), Description("This is the minimum point count utilized when ajusting linked tables based on Overlay calculations."), Category("Tools")>
    Public Property MinCount() As Integer
        Get
            Return My.Settings.DataloggerMinCount
        End Get
        Set(ByVal value As Integer)
            ' No lower bound is enforced, so zero or negative counts are stored unchanged.
            My.Settings.DataloggerMinCount = value
        End Set
    End Property

    <DisplayName("Table Max Change (%)"), Category("Tools"), Description("This is the maximum change (in percentage) that will occur when ajusting linked tables based on Overlay calculations.")>
    Public Property MaxChange() As Double
        Get
            Return My.Settings.DataloggerMaxChange
        End Get
        Set(ByVal value As Double)
            ' The percentage is stored unvalidated. For example, 10 means ten percent, and no cap
            ' or sign check is applied here.
            My.Settings.DataloggerMaxChange = value
        End Set
    End Property

End Class
''' <summary>
''' The same pChannel instance shows whichever row frmDatalogger.currentRow selects. Changing
''' currentRow changes what every property below returns.
''' </summary>
Public Class pChannel
    ''' <summary>
    ''' This script helper is used only to turn colour components into hex text for storage.
    ''' </summary>
    Public cls As New clsScript
    ''' <summary>
    ''' The grid shows this as read-only, and the empty setter discards any value assigned in code.
    ''' </summary>
    <Description("What Hardware are we polling from?"), Category("Channel Attributes"), DisplayName("Host Name"), [ReadOnly](True)> Public Property SourceHardware() As String
        Get
            Return frmDatalogger.hardwareName(frmDatalogger.currentRow)
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    <DisplayName("Network Address"), Description("Channel number is the saved dependent.  The logged channel will be disabled if the channel number does not match the channel name."), Category("Channel Attributes"), [ReadOnly](True)> Public Property SourceNumber() As Integer
        Get
            Return frmDatalogger.channelNumb(frmDatalogger.currentRow)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    <DisplayName("Network ID"), Description("The name of the channel that we would like to log, this should match the channel number of the Hardware being polled."), Category("Channel Attributes"), [ReadOnly](True)> Public Property SourceChannel() As String
        Get
            Return frmDatalogger.channelName(frmDatalogger.currentRow)
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    <DisplayName("Value: Minimum"), Description("Minimum logged value."), Category("Channel Attributes")> Public Property MinVal() As Double
        Get
            ' Channel values are stored as strings. CDbl converts "12.5" to 12.5, but throws on
            ' non-numeric text such as an empty entry.
            Return CDbl(frmDatalogger.channelMin(frmDatalogger.currentRow))
        End Get
        Set(ByVal value As Double)
            ' The value is written back as text, then the definition is updated with the "Min/Max"
            ' tag before the XY graph is rebuilt.
            frmDatalogger.channelMin(frmDatalogger.currentRow) = CStr(value)
            frmDatalogger.UpdateDefinition("Min/Max")
            frmDatalogger.CreateXYGraph()
        End Set
    End Property

    <DisplayName("Value: Maximum"), Description("Maximum logged value."), Category("Channel Attributes")> Public Property MaxVal() As Double
        Get
            Return CDbl(frmDatalogger.channelMax(frmDatalogger.currentRow))
        End Get
        Set(ByVal value As Double)
            frmDatalogger.channelMax(frmDatalogger.currentRow) = CStr(value)
            frmDatalogger.UpdateDefinition("Min/Max")
            frmDatalogger.CreateXYGraph()
        End Set
    End Property

    <DisplayName("Graph Channel"), Description("Do you want to graph this channel?"), Category("Graphing Attributes")> Public Property GraphChan() As Boolean
        Get
            ' value.ToString in the setter stores "True" or "False", which CBool reads back here.
            Return CBool(frmDatalogger.channelGraph(frmDatalogger.currentRow))
        End Get
        Set(ByVal value As Boolean)
            frmDatalogger.channelGraph(frmDatalogger.currentRow) = value.ToString
            frmDatalogger.UpdateDefinition("Plot")
            ' Toggling graphing reinitialises the gauges instead of rebuilding the XY graph.
            frmDataGauges.initialize_Gauges()
        End Set
    End Property

    <DisplayName("Trace Color"), Description("What color do you want the trace to be?"), Category("Graphing Attributes")> Public Property GraphColor() As Color
        Get
            Try
                ' This getter has side effects: every read recolours the "Color" cell of the
                ' current row in DataGridViewLiveData.
                Dim col As Color = frmDatalogger.GetColorFromHex(frmDatalogger.channelGraphColor(frmDatalogger.currentRow))
                With frmDatalogger
                    If CBool(.channelGraph(.currentRow)) Then
                        .DataGridViewLiveData.Item("Color", .currentRow).Style.BackColor = col
                        .DataGridViewLiveData.Item("Color", .currentRow).Style.SelectionBackColor = col
                    Else
                        ' For an ungraphed channel, the cell copies the style of column 1, row 0,
                        ' so it no longer shows the trace colour.
                        .DataGridViewLiveData.Item("Color", .currentRow).Style.BackColor = .DataGridViewLiveData.Item(1, 0).Style.BackColor
                        .DataGridViewLiveData.Item("Color", .currentRow).Style.SelectionBackColor = .DataGridViewLiveData.Item(1, 0).Style.SelectionBackColor
                    End If
                End With
                ' Assigning to the property name sets the Get's return value. If an exception is
                ' caught, a message box appears and the default Color structure is returned.
                GraphColor = col
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End Get
        Set(ByVal value As Color)
            ' Only R, G and B are encoded, so alpha is lost. With width 2, components such as 255,
            ' 128 and 0 concatenate into a six-character hex string like FF8000.
            frmDatalogger.channelGraphColor(frmDatalogger.currentRow) = cls.Dec2Hex(value.R.ToString, 2) + cls.Dec2Hex(value.G.ToString, 2) + cls.Dec2Hex(value.B.ToString, 2)
            frmDatalogger.UpdateDefinition("Color")
            ' Colour changes update the definition under the "Color" tag and then rebuild the XY
            ' graph so the trace uses the new colour.
            frmDatalogger.CreateXYGraph()
        End Set
    End Property
    <Category("Gauge Settings"), DisplayName("Warning: Minimum"), Description("Warning light is enabled below this channel value.")> Public Property GaugeWarnLow() As Double
        Get
            ' Like the min/max values, the warning limit is a string converted with CDbl, so
            ' non-numeric stored text throws.
            Return CDbl(frmDatalogger.channelGaugeWarnLow(frmDatalogger.currentRow))
        End Get
        Set(ByVal value As Double)
            ' No check keeps the low limit below the high one, and either can be set
            ' independently.
            frmDatalogger.channelGaugeWarnLow(frmDatalogger.currentRow) = CStr(value)
            ' Gauge limits only update the definition, with no graph or gauge refresh here.
            frmDatalogger.UpdateDefinition("Gauge Min/Max")
        End Set
    End Property

    <Description("Warning light is enabled above this channel value."), DisplayName("Warning: Maximum"), Category("Gauge Settings")> Public Property GaugeWarnHigh() As Double
        Get
            Return CDbl(frmDatalogger.channelGaugeWarnHigh(frmDatalogger.currentRow))
        End Get
        Set(ByVal value As Double)
            ' This shares the "Gauge Min/Max" tag with the low limit, so both edits go through the
            ' same definition update.
            frmDatalogger.channelGaugeWarnHigh(frmDatalogger.currentRow) = CStr(value)
            frmDatalogger.UpdateDefinition("Gauge Min/Max")
        End Set
    End Property

    <Category("Gauge Settings"), Description("What color do you want the gauge warning color to be?"), DisplayName("Warning: Color")> Public Property GaugeWarnColor() As Color
        Get
            Try
                Debug.WriteLine(frmDatalogger.currentRow)
                ' The stored hex string is turned back into a Color. On failure the exception text
                ' is shown and the default Color is returned.
                Return frmDatalogger.GetColorFromHex(frmDatalogger.channelGaugeColor(frmDatalogger.currentRow))
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End Get
        Set(ByVal value As Color)
            ' The same RGB-only hex encoding as the trace colour is used, stored in the gauge
            ' colour array.
            frmDatalogger.channelGaugeColor(frmDatalogger.currentRow) = cls.Dec2Hex(value.R.ToString, 2) + cls.Dec2Hex(value.G.ToString, 2) + cls.Dec2Hex(value.B.ToString, 2)
            frmDatalogger.UpdateDefinition("Gauge Color")
        End Set
    End Property
End Class
