Imports System.IO
Imports System.Reflection
Imports Tuner_Express

''' <summary>
''' The Data module's jobs (frmDatalogger and its dialogs), driven as a user's clicks would.
''' </summary>
<Collection("App")>
Public Class DataTests

#Region "Helpers"
    ''' <summary>
    ''' The default frmDatalogger instance of the program's My.Forms, read anew on each use. A form
    ''' that was closed and disposed is therefore replaced by a fresh default instance rather than
    ''' kept as a stale reference. Read it on the UI thread only, like Frm.
    ''' </summary>
    Private Shared ReadOnly Property DL As frmDatalogger
        Get
            Return Global.Tuner_Express.My.MyProject.Forms.frmDatalogger
        End Get
    End Property

    ''' <summary>Clicks a drop-down menu item by its text, as the user picks it from the menu.</summary>
    Private Shared Sub Pick(menu As ToolStripDropDownItem, text As String)
        ' First throws when no drop-down item has exactly this text. A misspelled or renamed menu
        ' entry fails the test at once instead of clicking nothing. Click raises the parent menu's
        ' item events as a user's pick would.
        Click(menu.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = text))
    End Sub

    ''' <summary>
    ''' Reads a field of the Data module by name through reflection, so the tests can see private
    ''' state such as dTable, countTable or LinkedTable. GetField returns Nothing for an unknown
    ''' name, and the GetValue call then throws NullReferenceException. CType fails when the field
    ''' is not of type T.
    ''' </summary>
    Private Shared Function Field(Of T)(name As String) As T
        Return CType(GetType(frmDatalogger).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(DL), T)
    End Function

    ''' <summary>Opens the Data module from View › Data Module with no file loaded.</summary>
    Private Shared Sub OpenModule()
        ' Start first, so the module's menu item exists on Main before the UI call below uses it.
        AppHost.Start()
        UI(Sub()
               ' PerformClick on the View item shows the module. DoEvents lets the show and its
               ' layout run before the Close button's state is read.
               AppHost.Main.DataloggingWindowToolStripMenuItem.PerformClick()
               System.Windows.Forms.Application.DoEvents()
               ' Close is enabled only while something is loaded. The test clears the Tag that it
               ' reads as the edited mark, then closes, so each test begins at Startup with
               ' nothing open.
               If DL.CloseToolStripButton.Enabled Then
                   DL.SaveToolStripButton.Tag = ""
                   Click(DL.CloseToolStripButton)
               End If
           End Sub)
    End Sub

    ''' <summary>Connects the Innovate panel to the MTS stand-in (port named in its settings).</summary>
    Private Shared Sub ConnectInnovate()
        ' Connecting happens only once per run. The shared program keeps the panel connected
        ' across tests, so a checked Connect button is left alone.
        UI(Sub()
               Frm.frmInnovate.Show(AppHost.Main.DockPanel1)
               If Not Frm.frmInnovate.ConnectToolStripButton.Checked Then
                   ' The port name is written to settings before the click, so the connect that
                   ' Click starts opens that port.
                   Global.Tuner_Express.My.MySettings.Default.InnovatePortName = "MTS Stand-in"
                   Click(Frm.frmInnovate.ConnectToolStripButton)
               End If
           End Sub)
        ' Innovate_Data(0) stays empty until the first reading arrives. Waiting here keeps later
        ' live-value checks from racing the connection.
        WaitFor(Function() Frm.frmMain.Innovate_Data(0) <> "", "no Innovate data")
    End Sub

    ''' <summary>
    ''' Opens the module empty, then loads a temp copy of the log. The test may then change the file
    ''' freely and the examples folder is left as it was.
    ''' </summary>
    Private Shared Sub OpenLog(Optional name As String = "Example.tsv")
        OpenModule()
        Dim tsv = TempCopy(name)
        UI(Sub()
               DL.openTSVfile(tsv)
               ' DoEvents lets the work that the load posts to the message loop finish before the
               ' caller's asserts run.
               System.Windows.Forms.Application.DoEvents()
           End Sub)
    End Sub
    ''' <summary>Runs opener; file dialogs are answered with fileName, other dialogs closed.</summary>
    Private Shared Function WithFile(opener As Action, fileName As String) As String
        ' Clears LastMessage so the return value shows only the message boxes that this opener
        ' raised. An empty string means none showed.
        AppHost.LastMessage = ""
        ' File dialogs are told apart by their type name DialogForm and get the path typed in.
        ' Every other modal form, such as a message box, is closed unanswered.
        AppHost.Modal(opener, Sub(d) If d.GetType().Name = "DialogForm" Then AnswerFile(d, fileName) Else d.Close())
        Return AppHost.LastMessage
    End Function

    ''' <summary>The pixel of Chart1 (area 0) at an axis value, from the chart's own mapping.</summary>
    Private Shared Function Pixel(axis As DataVisualization.Charting.Axis, value As Double) As Integer
        ' Samples the axis at pixels 100 and 200 and inverts its linear mapping. For example, if
        ' v0 = 0 and v1 = 10, the value 5 gives 100 + 5 × 100 / 10 = 150. The chart must already
        ' be laid out, or both samples carry no meaning.
        Dim v0 = axis.PixelPositionToValue(100), v1 = axis.PixelPositionToValue(200)
        Return CInt(100 + (value - v0) * 100 / (v1 - v0))
    End Function

    Private Shared Function RowTime(row As Integer) As Double
        ' Column 0 of dTable holds the sample time. ToOADate turns it into days, the unit of the
        ' chart's X values, so one second is 1/86400.
        Return CDate(Field(Of DataTable)("dTable").Rows(row)(0)).ToOADate
    End Function

    Private Shared Function EmptyPoints() As Integer
        ' Counts the points of the main trace S0 that are marked empty, which is how a filter
        ' hides samples in the tests below.
        Return DL.Chart1.Series("S0").Points.Cast(Of DataVisualization.Charting.DataPoint).Count(Function(p) p.IsEmpty)
    End Function
    ''' <summary>Raises a control's mouse event as the control does (its protected On... method).</summary>
    Private Shared Sub Mouse(target As Control, onMethod As String, button As MouseButtons, x As Integer, y As Integer)
        ' The method is looked up on Control, but Invoke dispatches virtually, so the target's own
        ' override runs with the given button and position.
        Dim m = GetType(Control).GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {GetType(MouseEventArgs)}, Nothing)
        m.Invoke(target, New Object() {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    ''' <summary>A key press on the main window as the message loop hands it over (WM_KEYDOWN; on the UI thread).</summary>
    Private Shared Sub Key(key As Keys)
        ' &H100 is WM_KEYDOWN, and the key code goes in WParam. PreProcessMessage lets the main
        ' window's key handling see it as a key arriving from the message loop would.
        AppHost.Main.PreProcessMessage(Message.Create(AppHost.Main.Handle, &H100, New IntPtr(key), IntPtr.Zero))
    End Sub

    ''' <summary>A left double-click as Mono delivers it (Control.HandleClick with two clicks).</summary>
    Private Shared Sub DoubleClickAt(target As Control, x As Integer, y As Integer)
        ' Control.HandleClick is a non-public method that takes a click count and the mouse
        ' arguments. A count of 2 makes it raise the double-click path rather than a single click.
        Dim m = GetType(Control).GetMethod("HandleClick", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {GetType(Integer), GetType(MouseEventArgs)}, Nothing)
        m.Invoke(target, New Object() {2, New MouseEventArgs(MouseButtons.Left, 2, x, y, 0)})
    End Sub

    ''' <summary>Answers the InputBox that names a new template or filter.</summary>
    Private Shared Sub AnswerName(d As Form, name As String)
        ' Every TextBox on the InputBox gets the name. Then any top-level button reading OK,
        ' ignoring its mnemonic ampersand, is clicked.
        For Each c As Control In d.Controls
            If TypeOf c Is TextBox Then c.Text = name
        Next
        For Each c As Control In d.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = "OK" Then CType(c, Button).PerformClick()
        Next
    End Sub

    ''' <summary>A copy of Example.tsv whose samples start 10 s later.</summary>
    Private Shared Function LaterLog() As String
        Dim tsv = TempCopy("Example.tsv")
        Dim lines = File.ReadAllLines(tsv)
        ' The first seven lines of the log are its header, which the row-count assert in
        ' OpenLogFillsGridsChartStatsAndXY also assumes. Each sample's first field, its time, is
        ' shifted. For example, 00:00:01.500 becomes 00:00:11.500.
        For i = 7 To lines.Length - 1
            Dim fields = lines(i).Split(ControlChars.Tab)
            ' The format string keeps the log's own h:m:s.fff layout, so the program reads the
            ' shifted times as it reads the originals.
            fields(0) = (TimeSpan.Parse(fields(0)) + TimeSpan.FromSeconds(10)).ToString("hh\:mm\:ss\.fff")
            lines(i) = String.Join(ControlChars.Tab, fields)
        Next
        File.WriteAllLines(tsv, lines)
        Return tsv
    End Function
#End Region

    ''' <summary>
    ''' With nothing loaded, the module shows its base title and the Startup view type.
    ''' </summary>
    <Fact>
    Public Sub DataModuleOpensFromTheViewMenu()
        OpenModule()
        Assert.True(UI(Function() DL.Visible))
        Assert.Equal("Data & Analysis", UI(Function() DL.Text))
        Assert.Equal("Startup", UI(Function() DL.frmDataloggerViewType))
    End Sub

    ''' <summary>
    ''' Loading a trending template alone, with no log, sets up two channels. It fills the live and
    ''' statistics grids, names the template in the navigation tree and offers both channels for the
    ''' X-Y chart's X axis.
    ''' </summary>
    <Fact>
    Public Sub LoadTemplateFillsTheChannelGridsAndNavigation()
        OpenModule()
        Dim tdt = TempCopy("Example.tdt")
        UI(Sub() DL.openTDTFile(tdt))
        Assert.Equal(2, UI(Function() DL.channelCount))
        Assert.Equal(3, UI(Function() DL.DataGridViewLiveData.RowCount))
        Assert.Equal(2, UI(Function() DL.DataGridViewTabStats.RowCount))
        Assert.Equal("LM-2 Aux 1", UI(Function() DL.channelName(1)))
        Assert.Equal("Trending Template: Example.tdt", UI(Function() Frm.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Text))
        Assert.Equal(2, UI(Function() DL.X_ToolStripComboBox.Items.Count))
    End Sub

    ''' <summary>
    ''' One log load feeds every tab. The asserts check that the data table, both chart series and
    ''' the X-Y chart agree on the sample count.
    ''' </summary>
    <Fact>
    Public Sub OpenLogFillsGridsChartStatsAndXY()
        OpenLog()
        Assert.Equal("Log File", UI(Function() DL.frmDataloggerViewType))
        ' Every sample line is read, the file's last too.
        Dim rows = UI(Function() Field(Of DataTable)("dTable").Rows.Count)
        ' The sample count equals the file's lines minus its seven header lines. A last line
        ' dropped by the reader would make this one less.
        Assert.Equal(File.ReadAllLines(Example("Example.tsv")).Length - 7, rows)
        Assert.Equal(rows, UI(Function() DL.Chart1.Series("S0").Points.Count))
        Assert.Equal(rows, UI(Function() DL.Chart1.Series("Series0").Points.Count))
        ' Stats tab: the lambda channel's minimum and maximum over all samples.
        UI(Sub() Click(DL.TabStats))
        Assert.Contains("Samples", UI(Function() DL.LabelStats.Text))
        Assert.NotEqual("", UI(Function() CStr(DL.DataGridViewTabStats(2, 0).Value)))
        ' X-Y tab: Aux on X, lambda on Y.
        UI(Sub()
               Click(DL.TabXY)
               ' Index 1 puts the second channel, Aux 1, on X. Checking the first Y-axis menu item
               ' plots lambda against it.
               DL.X_ToolStripComboBox.SelectedIndex = 1
               CType(DL.YAxisDataToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked = True
           End Sub)
        Assert.True(UI(Function() DL.Chart3.Series(0).Points.Count) > 0)
        ' Without ordering every sample is plotted, the last one too.
        UI(Sub() Click(DL.XYOrderedDataToolStripMenuItem))
        Assert.Equal(rows, UI(Function() DL.Chart3.Series(0).Points.Count))
        UI(Sub() Click(DL.XYAveragedDataToolStripMenuItem))
        ' Histogram of Aux 1 whose largest sample, 5.0 V, ends the last column: each sample is
        ' counted once, so the columns add up to 100 %.
        Dim tsv = TempCopy("Example.tsv")
        ' Only the 4.9 V reading is raised, making 5.0 V the largest Aux 1 value. The histogram's
        ' top edge then falls exactly on a sample, which is the case under test.
        File.WriteAllText(tsv, File.ReadAllText(tsv).Replace(vbTab & "4.9$Volts", vbTab & "5.0$Volts"))
        UI(Sub()
               DL.openTSVfile(tsv)
               Click(DL.TabXY)
               DL.X_ToolStripComboBox.SelectedIndex = 1
               CType(DL.YAxisDataToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked = True
               DL.XYToolStripComboBox.Text = "Histogram"
           End Sub)
        ' The last series is the histogram. Its percentages must add to 100 within six decimals,
        ' so a sample counted twice or dropped at the edge would fail here.
        Assert.Equal(100, UI(Function() DL.Chart3.Series.Last().Points.Sum(Function(p) p.YValues(0))), 6)
    End Sub

    ''' <summary>
    ''' lines(12) is the sixth sample, after the seven header lines. Its time "xx:yy" cannot be
    ''' parsed, so the load is expected to fail.
    ''' </summary>
    <Fact>
    Public Sub OpenLogWithABadLineIsNotLoaded()
        OpenModule()
        Dim tsv = TempCopy("Example.tsv")
        Dim lines = File.ReadAllLines(tsv)
        lines(12) = "xx:yy" & vbTab & "1.0$Lambda" & vbTab & "0.1$Volts" & vbTab
        File.WriteAllLines(tsv, lines)
        Dim result = ""
        ' openTSVfile runs inside Modal because the failure shows a message box. That box is
        ' closed, and its return value "?" marks the failed load.
        AppHost.Modal(Sub() result = DL.openTSVfile(tsv), Sub(d) d.Close())
        Assert.Equal("?", result)
        Assert.False(UI(Function() DL.DataLoaded))
    End Sub

    ''' <summary>
    ''' Drives a live session end to end: scan, gauges, record, stop, then disconnect. Each step's
    ''' outcome is checked through the status label and the data table.
    ''' </summary>
    <Fact>
    Public Sub ScanAndRecordFromInnovateThenStop()
        OpenModule()
        ConnectInnovate()
        Dim tdt = TempCopy("Example.tdt")
        UI(Sub()
               DL.openTDTFile(tdt)
               ' With a template loaded, the first Connect click starts the live scan and the
               ' second, at the end, returns to Stand-By.
               Click(DL.ConnectToolStripButton)
           End Sub)
        Assert.Equal("Live-Data...", UI(Function() DL.StatusLabel.Text))
        ' The live grid shows the reading and its unit joined by a space. The wait lasts until the
        ' panel's current values appear there.
        WaitFor(Function() CStr(DL.DataGridViewLiveData("Value", 0).Value) = Frm.frmMain.Innovate_Data(0) & " " & Frm.frmMain.Innovate_Unit(0), "live value not shown")
        ' The gauges panel (View › Data Gauges) shows the same reading while it is in view.
        UI(Sub() Frm.frmDataGauges.Show(AppHost.Main.DockPanel1))
        WaitFor(Function() Frm.frmDataGauges.RichTextBox1.Text.Contains(Frm.frmMain.Innovate_Data(0)), "gauge not fed")
        ' Showing the module again brings it back in front of the gauges panel, so the record
        ' button and chart belong to the visible window again.
        UI(Sub() DL.Show(AppHost.Main.DockPanel1))

        UI(Sub() Click(DL.RecordToolStripButton))
        Assert.Equal("Recording...", UI(Function() DL.StatusLabel.Text))
        WaitFor(Function() Field(Of DataTable)("dTable").Rows.Count >= 3, "no rows recorded")
        Dim rows = UI(Function() Field(Of DataTable)("dTable").Rows.Count)
        ' After half a second the row count must have grown, which shows that recording goes on
        ' rather than stopping after a few rows.
        Threading.Thread.Sleep(500)
        Assert.True(UI(Function() Field(Of DataTable)("dTable").Rows.Count) > rows)
        Dim first = UI(Function() Field(Of DataTable)("dTable").Rows(0).ItemArray)
        ' Recorded cells hold the reading in the value$unit form that the log files use. Sample
        ' times start near zero, so the first row is under 5 s.
        Assert.Contains("$", CStr(first(1)))
        Assert.True(UI(Function() CDate(first(0)).TimeOfDay.TotalSeconds < 5))

        ' Stop saves the session (Auto Save is on), which an unregistered copy refuses.
        AppHost.LastMessage = ""
        ' Stop raises a message box through Auto Save. Modal closes the box and records its text
        ' in LastMessage.
        AppHost.Modal(Sub() Click(DL.StopToolStripButton), Sub(d) d.Close())
        Assert.Equal("Please Register software to enable saving of data.", AppHost.LastMessage)
        Assert.Equal("Live-Data...", UI(Function() DL.StatusLabel.Text))
        Assert.False(UI(Function() DL.RecordToolStripButton.Checked))
        rows = UI(Function() Field(Of DataTable)("dTable").Rows.Count)
        ' Every recorded row is on the chart.
        Assert.Equal(rows, UI(Function() DL.Chart1.Series("S0").Points.Count))
        ' A count that stays the same after half a second shows that Stop really ended recording,
        ' while the scan itself goes on.
        Threading.Thread.Sleep(500)
        Assert.Equal(rows, UI(Function() Field(Of DataTable)("dTable").Rows.Count))

        UI(Sub() Click(DL.ConnectToolStripButton))
        Assert.Equal("Stand-By...", UI(Function() DL.StatusLabel.Text))
    End Sub

    ''' <summary>
    ''' The same session as above, driven only by function keys sent to the main window.
    ''' </summary>
    <Fact>
    Public Sub ShortcutsF2ScanAndF1Record()
        OpenModule()
        ConnectInnovate()
        UI(Sub() DL.openTDTFile(TempCopy("Example.tdt")))
        UI(Sub() Key(Keys.F2))
        Assert.Equal("Live-Data...", UI(Function() DL.StatusLabel.Text))
        UI(Sub() Key(Keys.F1))
        Assert.Equal("Recording...", UI(Function() DL.StatusLabel.Text))
        WaitFor(Function() Field(Of DataTable)("dTable").Rows.Count >= 3, "no rows recorded")
        ' F2 again stops the recording (its Auto Save is refused unregistered) and the scan.
        Assert.Equal("Please Register software to enable saving of data.", Answer(Sub() Key(Keys.F2)))
        Assert.Equal("Stand-By...", UI(Function() DL.StatusLabel.Text))
    End Sub

    ''' <summary>
    ''' The channel dialog removes the first channel and adds a third Innovate channel. Any other
    ''' dialog it raises is closed.
    ''' </summary>
    <Fact>
    Public Sub EditTemplatePicksChannelsAndMarksTheTemplateEdited()
        OpenModule()
        ConnectInnovate()
        Dim tdt = TempCopy("Example.tdt")
        UI(Sub() DL.openTDTFile(tdt))
        AppHost.Modal(Sub() Pick(DL.DataToolStripDropDownButton, "Edit Template"),
                      Sub(d)
                          Dim cfg = TryCast(d, frmDataConfig)
                          If cfg Is Nothing Then
                              d.Close()
                              Exit Sub
                          End If
                          ' Selecting index 0 before bRemove removes the lambda channel.
                          ' Nodes(1).Nodes(2) is the Innovate panel's third channel, whose name
                          ' must match row 2 of that panel's grid.
                          cfg.ListBox1.SelectedIndex = 0
                          cfg.bRemove.PerformClick()
                          cfg.TreeView1.SelectedNode = cfg.TreeView1.Nodes(1).Nodes(2)
                          cfg.bAdd.PerformClick()
                          cfg.OK_Button.PerformClick()
                      End Sub)
        ' Still two channels, now shifted: Aux 1 first, and the added channel second with hardware
        ' Innovate and number 2.
        Assert.Equal(2, UI(Function() DL.channelCount))
        Assert.Equal("LM-2 Aux 1", UI(Function() DL.channelName(0)))
        Assert.Equal(UI(Function() CStr(Frm.frmInnovate.DataGridView1(0, 2).Value)), UI(Function() DL.channelName(1)))
        Assert.Equal("Innovate", UI(Function() DL.hardwareName(1)))
        Assert.Equal(2, UI(Function() DL.channelNumb(1)))
        Assert.Equal(3, UI(Function() DL.DataGridViewLiveData.RowCount))
        ' The edit enables Save Template and marks it with the Tag "edited", which the save test
        ' below clears.
        Assert.True(UI(Function() DL.SaveDefToolStripMenuItem.Enabled))
        Assert.Equal("edited", UI(Function() CStr(DL.SaveDefToolStripMenuItem.Tag)))
    End Sub

    ''' <summary>
    ''' Checks the file format of a saved trending template and that it loads back. A cancelled save
    ''' is tried first to show that cancelling keeps the edited mark.
    ''' </summary>
    <Fact>
    Public Sub SaveTemplateWritesTheChannelDefinitions()
        OpenModule()
        Dim tdt = TempCopy("Example.tdt")
        Dim saved = Path.Combine(Path.GetDirectoryName(tdt), "Saved.tdt")
        ' A channel property change (Aux 1 maximum 6) marks the template edited.
        UI(Sub()
               DL.openTDTFile(tdt)
               ' The test relies on a new pChannel acting on the row chosen by currentRow. The
               ' assert after this block expects the change to Aux 1's maximum to enable Save
               ' Template.
               DL.currentRow = 1
               Dim channel As New pChannel()
               channel.MaxVal = 6
           End Sub)
        Assert.True(UI(Function() DL.SaveDefToolStripMenuItem.Enabled))
        ' A cancelled save dialog leaves the template marked edited.
        AppHost.Modal(Sub() Pick(DL.DataToolStripDropDownButton, "Save Template"), Sub(d) d.Close())
        Assert.Equal("edited", UI(Function() CStr(DL.SaveDefToolStripMenuItem.Tag)))
        ' WithFile returns an empty string here because no message box showed. After the save the
        ' edited mark is gone.
        Assert.Equal("", WithFile(Sub() Pick(DL.DataToolStripDropDownButton, "Save Template"), saved))
        Assert.Equal("", UI(Function() CStr(DL.SaveDefToolStripMenuItem.Tag)))
        Dim lines = File.ReadAllLines(saved)
        Assert.Equal(2, lines.Length)
        ' The fields run hardware, channel name, channel number, minimum, maximum, a flag and a
        ' colour. StartsWith allows any further fields after them.
        Assert.StartsWith("Innovate;LM-2 Lambda;0;0.5;1.5;True;FF0000", lines(0))
        Assert.StartsWith("Innovate;LM-2 Aux 1;1;0;6;True;0000FF", lines(1))
        Assert.False(UI(Function() DL.SaveDefToolStripMenuItem.Enabled))
        ' The saved template loads back with the new maximum.
        UI(Sub() DL.openTDTFile(saved))
        Assert.Equal("6", UI(Function() DL.channelMax(1)))
        ' The navigation tree's Trending node keeps the full path of the template that was last
        ' loaded.
        Assert.Equal(saved, UI(Function() CStr(Frm.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeTrending").Tag)))
    End Sub

    ''' <summary>
    ''' A channel change on an open log enables Save, but the save is refused. The Tag keeps
    ''' "edited" because nothing was written.
    ''' </summary>
    <Fact>
    Public Sub SaveOfAnOpenLogIsRefusedWhenUnregistered()
        OpenLog()
        UI(Sub()
               DL.currentRow = 0
               Dim channel As New pChannel()
               channel.MinVal = 0.6
           End Sub)
        Assert.True(UI(Function() DL.SaveToolStripButton.Enabled))
        AppHost.LastMessage = ""
        AppHost.Modal(Sub() Click(DL.SaveToolStripButton), Sub(d) d.Close())
        Assert.Equal("Please Register software to enable saving of data.", AppHost.LastMessage)
        Assert.Equal("edited", UI(Function() CStr(DL.SaveToolStripButton.Tag)))
    End Sub

    ''' <summary>
    ''' Close returns the module to Startup. Its grid and channel list are emptied, one chart series
    ''' is left, and Connect is enabled again.
    ''' </summary>
    <Fact>
    Public Sub CloseClearsTheLog()
        OpenLog()
        UI(Sub() Click(DL.CloseToolStripButton))
        Assert.Equal("Data & Analysis", UI(Function() DL.Text))
        Assert.Equal("Startup", UI(Function() DL.frmDataloggerViewType))
        Assert.Equal(0, UI(Function() DL.DataGridViewLiveData.RowCount))
        Assert.Equal(0, UI(Function() DL.channelCount))
        Assert.Equal(1, UI(Function() DL.Chart1.Series.Count))
        Assert.True(UI(Function() DL.ConnectToolStripButton.Enabled))
        Assert.Equal("Data Analysis: {none}", UI(Function() Frm.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataAnalysis").Text))
    End Sub

    ''' <summary>
    ''' The main window's Data menu closes the trending file. First it asks about the unsaved
    ''' change, and Yes goes through the refused save.
    ''' </summary>
    <Fact>
    Public Sub MainDataMenuCloseTrendingFileOffersToSaveThenCloses()
        OpenLog()
        ' A channel edit; the item is enabled (the program does it only when Open Trending Data is given a missing file).
        UI(Sub()
               DL.currentRow = 0
               Dim channel As New pChannel()
               channel.MinVal = 0.6
               ' The item is enabled by hand so it can be clicked at all, as the comment above
               ' explains.
               AppHost.Main.DataCloseToolStripMenuItem.Enabled = True
           End Sub)
        ' Yes saves through the Data module's Save, which an unregistered copy refuses.
        AppHost.LastMessage = ""
        ' Only the modified-data question is answered Yes. Its text is in LastMessage because
        ' Modal stores it before respond runs. Every other box, including the refusal, is closed.
        AppHost.Modal(Sub() Pick(AppHost.Main.DataToolStripMenuItem, "Close Trending File"), Sub(d) If AppHost.LastMessage.StartsWith("Trending Data has been modified") Then Press(d, "Yes") Else d.Close())
        Assert.Equal("Please Register software to enable saving of data.", AppHost.LastMessage)
        Assert.Equal("Startup", UI(Function() DL.frmDataloggerViewType))
        Assert.Equal("Data Analysis: {none}", UI(Function() Frm.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeDataAnalysis").Text))
        ' The refused save leaves the closed module marked edited (as its own Close does); not for the next test.
        UI(Sub() DL.SaveToolStripButton.Tag = "")
    End Sub

    ''' <summary>
    ''' The VBScript and JavaScript math files are each loaded in turn. Each must give the same
    ''' single channel, named Air Fuel Ratio, with unit AFR.
    ''' </summary>
    <Fact>
    Public Sub LoadMathChannelsFromVBScriptAndJavaScript()
        OpenModule()
        For Each name In {"Example.vmc", "Example.jmc"}
            Dim mathFile = TempCopy(name)
            Assert.Equal("", WithFile(Sub() Pick(DL.DataToolStripDropDownButton, "Load Math Channels"), mathFile))
            Assert.Equal(1, UI(Function() DL.mathChannelsLoaded))
            Assert.Equal("Air Fuel Ratio", UI(Function() DL.mathDataArray(0, 0)))
            Assert.Equal("AFR", UI(Function() DL.mathDataArray(0, 2)))
            Assert.Equal("Math Channel File: " & name, UI(Function() Frm.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeMath").Text))
        Next
    End Sub

    <Fact>
    Public Sub ChannelPropertiesRescaleAndHideTheTrace()
        OpenLog()
        ' Reads the first plotted Y before the change, since the expected value is derived from
        ' it.
        Dim before = UI(Function() DL.Chart1.Series("S0").Points(0).YValues(0))
        UI(Sub()
               DL.currentRow = 0
               Dim channel As New pChannel()
               ' Raising the maximum from 1.5 to 2.5 doubles the range from 1.0 to 2.0, so the
               ' plotted share of 1.037 halves. That share is (1.037 − 0.5) / 1.0 = 53.7 % before
               ' and 0.537 / 2.0 = 26.85 % after.
               channel.MaxVal = 2.5
           End Sub)
        ' The first lambda, 1.037, plots at 53.7 % of 0.5..1.5 and at 26.85 % of 0.5..2.5.
        Assert.Equal(before / 2, UI(Function() DL.Chart1.Series("S0").Points(0).YValues(0)), 1)
        ' The new maximum is also written into the channel's definition string.
        Assert.Contains(";2.5;", UI(Function() DL.channelDefinition(0)))
        UI(Sub()
               Dim channel As New pChannel()
               channel.GraphChan = False
           End Sub)
        Assert.False(UI(Function() DL.Chart1.Series("S0").Enabled))
        Assert.Equal("LM-2 Lambda", UI(Function() (New pChannel()).SourceChannel))
    End Sub

    <Fact>
    Public Sub GaugesShowEachCursorReadingWithFontsAndWarningColour()
        ' Moves the chart's pointer to two sample times and compares each gauge with the live
        ' grid. The warning colour and fonts of the gauges are checked too.
        OpenLog()
        ' Aux 1 (1.2 V at row 5, 4.1 V at row 20) warns above 3 V.
        UI(Sub()
               Frm.frmDataGauges.Show(AppHost.Main.DockPanel1)
               DL.currentRow = 1
               Dim channel As New pChannel()
               ' The warning limit is set only on the second channel, Aux 1, through the row that
               ' currentRow picks.
               channel.GaugeWarnHigh = 3
           End Sub)
        Dim boxes = UI(Function() {Frm.frmDataGauges.RichTextBox1, Frm.frmDataGauges.RichTextBox2})
        For Each row In {5, 20}
            ' A mouse move without buttons at a row's pixel stands for the user's pointer resting
            ' there. The gauges follow that position.
            UI(Sub() Mouse(DL.Chart1, "OnMouseMove", MouseButtons.None, Pixel(DL.Chart1.ChartAreas(0).AxisX, RowTime(row)), 50))
            ' Each gauge's text is a space, a line feed, then the live grid's column 2 value for
            ' its channel, in channel order.
            Assert.Equal(UI(Function() {0, 1}.Select(Function(c) " " & vbLf & CStr(DL.DataGridViewLiveData(2, c).Value)).ToArray()), UI(Function() boxes.Select(Function(b) b.Text).ToArray()))
            ' Aux 1's warning colour is blue (0000FF) in the log.
            Dim back = If(row = 20, Color.Blue, Global.Tuner_Express.My.MySettings.Default.DataGaugeBackColor)
            ' Only row 20 (4.1 V) is above the 3 V limit. Row 5 (1.2 V) keeps the setting's normal
            ' back colour.
            Assert.Equal(back.ToArgb(), UI(Function() boxes(1).BackColor.ToArgb()))
        Next
        ' The value in the gauge font (10 pt), its unit in the second font (8 pt).
        For Each box In boxes
            ' Index 2 is the value's first character, after the leading space and line feed. The
            ' last character belongs to the unit.
            Assert.Equal({10.0F, 8.0F}, UI(Function() {2, box.TextLength - 1}.Select(Function(i)
                                                                                      box.Select(i, 1)
                                                                                      Return box.SelectionFont.Size
                                                                                  End Function).ToArray()))
        Next
    End Sub

    ''' <summary>
    ''' Picking a channel in the gauges panel's menu toggles that channel's trace on Chart1. The
    ''' group box then names the last channel picked.
    ''' </summary>
    <Fact>
    Public Sub GaugeChannelMenuHidesAndShowsThatChannelsTrace()
        OpenLog()
        UI(Sub() Frm.frmDataGauges.Show(AppHost.Main.DockPanel1))
        UI(Sub() Pick(Frm.frmDataGauges.AddChannelToolStripMenuItem, "LM-2 Aux 1"))
        Assert.False(UI(Function() DL.Chart1.Series("S1").Enabled))
        Assert.True(UI(Function() DL.Chart1.Series("S0").Enabled))
        UI(Sub() Pick(Frm.frmDataGauges.AddChannelToolStripMenuItem, "LM-2 Lambda"))
        Assert.False(UI(Function() DL.Chart1.Series("S0").Enabled))
        UI(Sub() Pick(Frm.frmDataGauges.AddChannelToolStripMenuItem, "LM-2 Aux 1"))
        Assert.True(UI(Function() DL.Chart1.Series("S1").Enabled))
        Assert.Equal("LM-2 Aux 1", UI(Function() Frm.frmDataGauges.GroupBox1.Text))
    End Sub

    <Fact>
    Public Sub SettingsOpenTheDataloggerPageAndStoreTheInvokeTime()
        OpenModule()
        Dim shown As Object = Nothing
        ' The Settings button opens the options dialog modally. The respond action reads the
        ' property grid while the dialog is up and sets the invoke time on the object shown.
        AppHost.Modal(Sub() DL.SettingsToolStripButton.PerformClick(),
                      Sub(d)
                          shown = Frm.frmAppOptions.PropertyGrid1.SelectedObject
                          CType(shown, pDatalogger).InvokeVal = 50
                          d.Close()
                      End Sub)
        Assert.IsType(Of pDatalogger)(shown)
        Assert.Equal(50, UI(Function() Global.Tuner_Express.My.MySettings.Default.DataloggerInvoke))
        ' Sets the shared setting to 84 afterwards, so later tests do not run with 50.
        UI(Sub() Global.Tuner_Express.My.MySettings.Default.DataloggerInvoke = 84)
    End Sub

    ''' <summary>
    ''' OpenExample first, so the tables that the overlay template names are loaded. The template is
    ''' loaded, edited in its dialog and saved, and the file is checked.
    ''' </summary>
    <Fact>
    Public Sub OverlayTemplatesLoadEditAndSave()
        AppHost.OpenExample()
        OpenLog()
        Dim odt = TempCopy("Example.odt")
        Dim saved = Path.Combine(Path.GetDirectoryName(odt), "Saved.odt")
        Assert.Equal("", WithFile(Sub() Pick(DL.ChartToolStripDropDownButton, "Load Template"), odt))
        Assert.Equal(1, UI(Function() DL.chartTemplateLoaded))
        Assert.Equal("Lambda Overlay", UI(Function() DL.TreeView1.Nodes(1).Text))
        Assert.Equal("Overlay Template: Example.odt", UI(Function() Frm.frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeOverlay").Text))
        ' Edit Template: the overlay's data filter becomes 0.9..1.5.
        AppHost.Modal(Sub() Pick(DL.ChartToolStripDropDownButton, "Edit Template"),
                      Sub(d)
                          Dim cfg = TryCast(d, frmOverlayConfig)
                          If cfg Is Nothing Then
                              d.Close()
                              Exit Sub
                          End If
                          ' The user picks the overlay in the list, then edits its data filter.
                          cfg.TreeView1.SelectedNode = Nothing
                          cfg.TreeView1.SelectedNode = cfg.TreeView1.Nodes(0)
                          cfg.dataMin.Text = "0.9"
                          cfg.bUpdate.PerformClick()
                          cfg.Close()
                      End Sub)
        ' The fourth line of overlay 0 holds its data filter, and after the edit it ends with
        ' minimum 0.9 and maximum 1.5.
        Assert.EndsWith(";0.9;1.5", UI(Function() DL.chartTemplate(0, 3)))
        Assert.True(UI(Function() DL.SaveOverlayToolStripMenuItem.Enabled))
        AppHost.Modal(Sub() Pick(DL.ChartToolStripDropDownButton, "Save Template"), Sub(d) d.Close())
        Assert.Equal("edited", UI(Function() CStr(DL.SaveOverlayToolStripMenuItem.Tag)))
        Assert.Equal("", WithFile(Sub() Pick(DL.ChartToolStripDropDownButton, "Save Template"), saved))
        Dim lines = File.ReadAllLines(saved)
        Assert.Equal(4, lines.Length)
        ' The overlay's header line gives name, linked table, a number, a flag and {none}. The
        ' filter line gives hardware, channel, number, minimum and maximum.
        Assert.Equal("Lambda Overlay;Lambda Target;1;True;{none}", lines(0))
        Assert.Equal("Innovate;LM-2 Lambda;0;0.9;1.5", lines(3))
    End Sub

    ''' <summary>
    ''' Overlay statistics on the example log. The display picked in the combo box changes what each
    ''' cell of AvgDataGridView shows.
    ''' </summary>
    <Fact>
    Public Sub OverlayStatisticsFillTheOverlayGrid()
        AppHost.OpenExample()
        OpenLog()
        Dim odt = TempCopy("Example.odt")
        ' The template is loaded with the Overlay tab shown, so picking the overlay is its first display.
        UI(Sub()
               Click(DL.TabOverlay)
               DL.openODTFile(odt)
               DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(1)
               ' Index 1 is the Point Count display, as the following check reads it.
               DL.OverlayToolStripComboBox.SelectedIndex = 1
           End Sub)
        Assert.Equal("LM-2 Lambda  {Innovate}       Filtered: 0.5-1.5", UI(Function() DL.DataLabel.Text))
        ' Point Count: every sample (lambda 0.7..1.3) is counted once, in the Aux 1 column (5 up to 0.5 V).
        Assert.Equal("5", UI(Function() CStr(DL.AvgDataGridView(0, 0).Value)))
        ' Val reads an empty cell as 0, so the column sum gives the total count. It must equal the
        ' log's row count, which means each sample is counted exactly once.
        Dim counts = UI(Function() Enumerable.Range(0, DL.AvgDataGridView.ColumnCount).Sum(Function(c) CInt(Val(DL.AvgDataGridView(c, 0).Value))))
        Assert.Equal(UI(Function() Field(Of DataTable)("dTable").Rows.Count), counts)
        Assert.Equal(8, UI(Function() DL.AvgDataGridView.ColumnCount))
        ' Average of the first column (Aux 1 up to 0.5 V): 1.037, 1.074, 0.968, 0.931, 0.895.
        UI(Sub() DL.OverlayToolStripComboBox.SelectedIndex = 0)
        ' The five readings add to 4.905, and 4.905 / 5 = 0.981.
        Assert.Equal(0.981, UI(Function() CDbl(DL.AvgDataGridView(0, 0).Value)), 3)
        ' Their standard deviation (sample form) is 0.074.
        UI(Sub() DL.OverlayToolStripComboBox.SelectedIndex = 4)
        ' Their deviations from 0.981 square to a sum of about 0.02185. Divided by 4 this is
        ' 0.00546, whose root is 0.0739, that is 0.074 to three decimals.
        Assert.Equal(0.074, UI(Function() CDbl(DL.AvgDataGridView(0, 0).Value)), 3)
        ' Loading the template again keeps the picked overlay on.
        UI(Sub() DL.openODTFile(odt))
        ' After the reload, the node named C0 is still selected and the data label still names the
        ' lambda channel.
        Assert.Equal("C0", UI(Function() DL.TreeView1.SelectedNode.Name))
        Assert.StartsWith("LM-2 Lambda", UI(Function() DL.DataLabel.Text))
    End Sub

    <Fact>
    Public Sub OverlayStatisticsShowWhetherTheLogOrTheTemplateComesFirst()
        ' Mono's grid threw while painting the overlay's detail grid once it was unbound, and the
        ' program ended (the after-test check fails on it).
        AppHost.OpenExample()
        Dim odt = TempCopy("Example.odt")
        File.WriteAllText(odt, File.ReadAllText(odt).Replace("{none}", "Lambda Target"))
        ' Invalidate(True) includes the child grids, and DoEvents makes the paint run now. A paint
        ' exception is then recorded in UIException before the next assert reads it.
        Dim repaint = Sub()
                          DL.Invalidate(True)
                          System.Windows.Forms.Application.DoEvents()
                      End Sub
        ' A log, the Overlay view, then Load Template.
        OpenLog()
        UI(Sub() Click(DL.TabOverlay))
        WithFile(Sub() Pick(DL.ChartToolStripDropDownButton, "Load Template"), odt)
        UI(repaint)
        Assert.Null(UI(Function() AppHost.UIException))
        ' The Overlay view, Load Template, the overlay picked, then a log.
        OpenModule()
        UI(Sub() Click(DL.TabOverlay))
        WithFile(Sub() Pick(DL.ChartToolStripDropDownButton, "Load Template"), odt)
        ' Where no log has named the overlay's channels yet, the program says so (box closed).
        Answer(Sub() DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(1))
        UI(Sub()
               repaint()
               ' The log is loaded with repaints on both sides, so painting is checked against the
               ' grid both before and after its data arrives.
               DL.openTSVfile(TempCopy("Example.tsv"))
               repaint()
           End Sub)
        ' The statistics show: the average of the first column (Aux 1 up to 0.5 V).
        Assert.Equal(0.981, UI(Function() CDbl(DL.AvgDataGridView(0, 0).Value)), 3)
    End Sub

    ''' <summary>
    ''' Two recordings separated by a Stop must both feed the overlay's counts. A second recording
    ''' that starts over or counts rows twice breaks the equality at the end.
    ''' </summary>
    <Fact>
    Public Sub RecordingAgainCountsEveryRecordedRowIntoTheOverlay()
        AppHost.OpenExample()
        OpenModule()
        ConnectInnovate()
        UI(Sub()
               DL.openTDTFile(TempCopy("Example.tdt"))
               Click(DL.TabOverlay)
               DL.openODTFile(TempCopy("Example.odt"))
               DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(1)
               Click(DL.ConnectToolStripButton)
               Click(DL.RecordToolStripButton)
           End Sub)
        ' Record, Stop (Auto Save refused unregistered), Record again: the overlay counts the rows of both.
        WaitFor(Function() Field(Of DataTable)("dTable").Rows.Count >= 5, "no rows recorded")
        Answer(Sub() Click(DL.StopToolStripButton))
        UI(Sub() Click(DL.RecordToolStripButton))
        WaitFor(Function() Field(Of DataTable)("dTable").Rows.Count >= 10, "no rows recorded")
        Answer(Sub() Click(DL.StopToolStripButton))
        ' Val reads the number before the $ in a value$unit cell. The count keeps rows whose
        ' lambda is inside the overlay filter, 0.5 to 1.5.
        Dim inFilter = UI(Function() Field(Of DataTable)("dTable").Rows.Cast(Of DataRow).Count(Function(r) Val(r(1)) >= 0.5 AndAlso Val(r(1)) <= 1.5))
        ' Adds every cell of countTable. Val of an empty cell's text is 0.
        Dim counts = UI(Function() Field(Of DataTable)("countTable").Rows.Cast(Of DataRow).Sum(Function(r) r.ItemArray.Sum(Function(v) Val(v.ToString))))
        ' The scan is stopped before the assert, so a failing comparison still leaves Stand-By for
        ' the next test.
        UI(Sub() Click(DL.ConnectToolStripButton))
        Assert.Equal(inFilter, counts)
    End Sub

    ''' <summary>
    ''' Links an overlay to the open Lambda Target table. Adjust must then write the overlay's
    ''' averaged value into the table's first cell.
    ''' </summary>
    <Fact>
    Public Sub AdjustLinkedTableWritesTheOverlayOntoTheOpenTable()
        AppHost.OpenExample()
        Dim odt = TempCopy("Example.odt")
        File.WriteAllText(odt, File.ReadAllText(odt).Replace("{none}", "Lambda Target"))
        ' The table opens in the Table module (loaded in the background).
        WaitForTable("Fuel Map")
        UI(Sub() Frm.frmTables.Load_Table("Lambda Target"))
        WaitForTable("Lambda Target")
        Dim before = UI(Function() CStr(Frm.frmTables.DataGridView1(0, 0).Value))
        OpenModule()
        UI(Sub() DL.openODTFile(odt))
        OpenLog()
        ' The overlay is linked once the log loads, and LinkedTable then holds the table's name.
        ' The wait polls that private field.
        WaitFor(Function() Field(Of String)("LinkedTable") = "Lambda Target", "the overlay was not linked")
        UI(Sub()
               Click(DL.TabOverlay)
               DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(1)
               DL.OverlayToolStripComboBox.SelectedIndex = 5
               DL.AvgDataGridView.ClearSelection()
               ' With a single cell selected, the detail grid DataGridView2 describes that cell,
               ' and its row 9 holds the standard deviation.
               DL.AvgDataGridView(0, 0).Selected = True
           End Sub)
        ' One cell shows its details: the Std Dev row holds its standard deviation (see above).
        Assert.Equal("0.074", UI(Function() CStr(DL.DataGridView2(0, 9).Value)))
        UI(Sub()
               DL.AvgDataGridView.SelectAll()
               ' The right click, with every cell selected, is what enables the Adjust menu item
               ' asserted next.
               Mouse(DL.AvgDataGridView, "OnMouseClick", MouseButtons.Right, 10, 10)
           End Sub)
        Assert.True(UI(Function() DL.AdjustToolStripMenuItem.Enabled))
        UI(Sub() Click(DL.AdjustToolStripMenuItem))
        Dim after = UI(Function() CStr(Frm.frmTables.DataGridView1(0, 0).Value))
        Assert.NotEqual(before, after)
        ' The new table value matches the overlay's first cell to two decimals, and it must differ
        ' from the value before.
        Assert.Equal(CDbl(UI(Function() DL.overlayArray(0, 0))), CDbl(after), 2)
    End Sub

    ''' <summary>
    ''' Exercises the comparison pane and pasted traces. It copies, pastes, moves, hides, removes
    ''' and exports, then loads a bad comparison file.
    ''' </summary>
    <Fact>
    Public Sub ComparisonOpenCopyPasteMoveHideRemoveAndExport()
        OpenLog()
        Dim other = TempCopy("Example.tsv")
        ' A copy of the same log serves as the comparison. Its Chart2 trace therefore has as many
        ' points as the open log has rows.
        Assert.Equal("", WithFile(Sub() Click(DL.OpenComparisonFileToolStripMenuItem), other))
        Assert.False(UI(Function() DL.SplitContainerMain.Panel2Collapsed))
        Assert.Equal(3, UI(Function() DL.DataGridViewOverlayData.RowCount))
        Assert.Equal(UI(Function() Field(Of DataTable)("dTable").Rows.Count), UI(Function() DL.Chart2.Series("S0").Points.Count))
        ' Copy rows 5..15 of the open log and paste them at row 20's time.
        UI(Sub()
               ' The selection runs from row 5's time to row 15's time, both ends included, so the
               ' paste has 11 points.
               DL.Chart1.ChartAreas(0).CursorX.SelectionStart = RowTime(5)
               DL.Chart1.ChartAreas(0).CursorX.SelectionEnd = RowTime(15)
               Click(DL.CopyToolStripMenuItem)
               DL.Chart1.ChartAreas(0).CursorX.Position = RowTime(20)
               Click(DL.PasteToolStripMenuItem)
           End Sub)
        Assert.Equal(11, UI(Function() DL.Chart1.Series("O0").Points.Count))
        Assert.Equal(UI(Function() RowTime(20)), UI(Function() DL.Chart1.Series("O0").Points(0).XValue), 6)
        ' The first pasted point carries row 5's Y value, moved to row 20's time.
        Assert.Equal(UI(Function() DL.Chart1.Series("S0").Points(5).YValues(0)), UI(Function() DL.Chart1.Series("O0").Points(0).YValues(0)), 6)
        Assert.True(UI(Function() DL.MoveToolStripButton.Enabled))
        ' Move: drag the pasted trace from row 20's time to row 30's.
        UI(Sub()
               Click(DL.MoveToolStripButton)
               ' The Y pixel is fixed for the whole drag, so only the time changes. The button
               ' down and move events with the left button held form the drag.
               Dim y = Pixel(DL.Chart1.ChartAreas(0).AxisY, 50)
               Mouse(DL.Chart1, "OnMouseDown", MouseButtons.Left, Pixel(DL.Chart1.ChartAreas(0).AxisX, RowTime(20)), y)
               Mouse(DL.Chart1, "OnMouseMove", MouseButtons.Left, Pixel(DL.Chart1.ChartAreas(0).AxisX, RowTime(30)), y)
           End Sub)
        Assert.Equal(UI(Function() RowTime(30)), UI(Function() DL.Chart1.Series("O0").Points(0).XValue), 5)
        ' The move ends in Pan mode, the Scroll state that Click(PanToolStripButton) gives in
        ' ScrollSelectZoomAndMoveModesAndResetZoom.
        Assert.True(UI(Function() DL.PanToolStripButton.Checked))
        ' Hide and unhide the comparison pane.
        UI(Sub() Click(DL.HideComparisonToolStripMenuItem))
        Assert.True(UI(Function() DL.SplitContainerMain.Panel2Collapsed))
        UI(Sub() Click(DL.HideComparisonToolStripMenuItem))
        Assert.False(UI(Function() DL.SplitContainerMain.Panel2Collapsed))
        ' Remove Comparison clears the pasted trace.
        UI(Sub() Click(DL.RemoveOverlayToolStripMenuItem))
        Assert.Equal(0, UI(Function() DL.Chart1.Series("O0").Points.Count))
        Assert.False(UI(Function() DL.MoveToolStripButton.Enabled))
        ' Export Selection saves a log, which an unregistered copy refuses.
        AppHost.LastMessage = ""
        AppHost.Modal(Sub() Click(DL.ExportToolStripMenuItem), Sub(d) d.Close())
        Assert.Equal("Please Register software to enable saving of data.", AppHost.LastMessage)
        ' A comparison file with a bad sample time: the program says so and the splash goes.
        Dim bad = TempCopy("Example.tsv")
        ' The time 00:00:05.000 is replaced with unparsable text. The load must report the error
        ' and still hide the updating splash.
        File.WriteAllText(bad, File.ReadAllText(bad).Replace("00:00:05.000", "bad time"))
        Assert.StartsWith("Error loading comparison file", WithFile(Sub() Click(DL.OpenComparisonFileToolStripMenuItem), bad))
        Assert.False(UI(Function() Frm.frmUpdatingSplash.Visible))
    End Sub

    ''' <summary>
    ''' The template names RS-232 channel Boost at number 40. The channel actually sits at the
    ''' second newly added grid row, so the program offers to rewrite the number.
    ''' </summary>
    <Fact>
    Public Sub RelocatedRS232ChannelKeepsItsGaugeFieldsInTheTemplate()
        OpenModule()
        Dim before = UI(Function() Frm.frmRS232.DataGridView1.RowCount)
        UI(Sub()
               ' The two channels are added after the grid's existing rows, so Boost's index is
               ' before + 1.
               AppHost.Main.cls.addRS232Channel("RPM")
               AppHost.Main.cls.addRS232Channel("Boost")
           End Sub)
        Dim tdt = TempCopy("Example.tdt")
        File.WriteAllText(tdt, "RS-232;Boost;40;0;30;True;00FF00;5;25;FF0000;" & vbCrLf)
        ' The channel is found at a new position; Yes saves that to the template.
        AppHost.Modal(Sub() DL.openTDTFile(tdt), Sub(d) Press(d, "Yes"))
        Dim moved = "RS-232;Boost;" & (before + 1) & ";0;30;True;00FF00;5;25;FF0000;"
        Assert.Equal(moved, File.ReadAllLines(tdt)(0))
        Assert.Equal(moved, UI(Function() DL.channelDefinition(0)))
        UI(Sub()
               ' Cleanup removes the higher index first, so the other row's index still holds. The
               ' example template is then reloaded.
               Frm.frmRS232.DataGridView1.Rows.RemoveAt(before + 1)
               Frm.frmRS232.DataGridView1.Rows.RemoveAt(before)
               DL.openTDTFile(TempCopy("Example.tdt"))
           End Sub)
    End Sub

    ''' <summary>
    ''' Filters are created in the search manager, applied from the Search menu and followed with Go
    ''' to Next and Go to Previous. They are then removed.
    ''' </summary>
    <Fact>
    Public Sub FiltersAddSelectGoToAndRemove()
        OpenModule()
        ' The log shifted 10 s later gives Go to Previous room to show a hit 5 s before it without
        ' reaching the start.
        Dim tsv = LaterLog()
        UI(Sub() DL.openTSVfile(tsv))
        AppHost.Modal(Sub() Click(DL.SearchManagerToolStripMenuItem),
                      Sub(d)
                          Dim mgr = TryCast(d, frmDataloggerSearch)
                          If mgr IsNot Nothing Then
                              mgr.DataGridView1.Rows.Add("", "LM-2 Lambda", "is greater than >", "1.2")
                              ' bAdd is posted rather than clicked at once because it opens the
                              ' naming InputBox modally. The respond action has to return before
                              ' Modal's loop can find that box and answer it.
                              mgr.BeginInvoke(New Action(Sub()
                                                               mgr.bAdd.PerformClick()
                                                               mgr.Close()
                                                           End Sub))
                          Else
                              AnswerName(d, "Lean")
                          End If
                      End Sub)
        ' The filter file line holds the name, an empty field, then channel, operator and value.
        Assert.Contains("Lean;;LM-2 Lambda;is greater than >;1.2;", File.ReadAllLines(UI(Function() Frm.frmDataloggerSearch.filterFile)))
        ' Select Filter hides every sample with lambda 1.2 or less, and Chart1 repaints.
        Dim repaints = 0
        ' Counts the Invalidated events raised while the filter is picked. The handler is removed
        ' at once so it does not run in later tests.
        Dim repainted As InvalidateEventHandler = Sub(s, e) repaints += 1
        UI(Sub()
               AddHandler DL.Chart1.Invalidated, repainted
               Pick(DL.SearchToolStripMenuItem, "Lean")
               RemoveHandler DL.Chart1.Invalidated, repainted
           End Sub)
        Assert.True(repaints > 0)
        ' Split at $ keeps the numeric part of each lambda cell. The count is of samples that pass
        ' the Lean filter, and every other point must be empty.
        Dim lean = UI(Function() Field(Of DataTable)("dTable").Rows.Cast(Of DataRow).Count(Function(r) CDbl(Split(r(1), "$")(0)) > 1.2))
        Assert.Equal(UI(Function() DL.Chart1.Series("S0").Points.Count) - lean, UI(Function() EmptyPoints()))
        Assert.Contains("{Filtered: Lean}", UI(Function() DL.Chart1.ChartAreas(0).AxisX.Title))
        ' Go to Next from the start finds row 5 (lambda 1.204); Go to Previous from row 30 finds
        ' row 18 (1.208) and shows it 5 s early.
        UI(Sub()
               DL.Chart1.ChartAreas(0).CursorX.Position = 0
               Click(DL.GoToNextToolStripMenuItem)
           End Sub)
        Assert.Equal(UI(Function() RowTime(5)), UI(Function() DL.Chart1.ChartAreas(0).CursorX.Position), 8)
        UI(Sub()
               DL.Chart1.ChartAreas(0).CursorX.Position = RowTime(30)
               Click(DL.GoToPreviousToolStripMenuItem)
           End Sub)
        ' 5 / 86400 is 5 s in the chart's day units, the lead that Go to Previous gives the row it
        ' finds.
        Assert.Equal(UI(Function() RowTime(18)) - 5 / 86400.0, UI(Function() DL.Chart1.ChartAreas(0).CursorX.Position), 8)
        ' Statistics and the ordered X-Y chart leave the hidden samples out: the lambda minimum
        ' is above 1.2, and both Y channels are drawn.
        UI(Sub() Click(DL.TabStats))
        Assert.True(UI(Function() CDbl(DL.DataGridViewTabStats(2, 0).Value)) > 1.2)
        ' An empty Answer result means that building the X-Y chart with two Y channels raised no
        ' message box.
        Assert.Equal("", Answer(Sub()
                                    Click(DL.TabXY)
                                    DL.X_ToolStripComboBox.SelectedIndex = 1
                                    CType(DL.YAxisDataToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked = True
                                    CType(DL.YAxisDataToolStripMenuItem.DropDownItems(1), ToolStripMenuItem).Checked = True
                                End Sub))
        Assert.True(UI(Function() DL.Chart3.Series(1).Points.Count) > 0)
        UI(Sub() Click(DL.RemoveFilterToolStripMenuItem))
        Assert.Equal(0, UI(Function() EmptyPoints()))
        Assert.Equal("Time (mm:ss)", UI(Function() DL.Chart1.ChartAreas(0).AxisX.Title))
        ' In the log as recorded, row 18 is at 1.9 s: Go to Previous goes to the log's start.
        OpenLog()
        UI(Sub()
               Pick(DL.SearchToolStripMenuItem, "Lean")
               DL.Chart1.ChartAreas(0).CursorX.Position = RowTime(30)
               Click(DL.GoToPreviousToolStripMenuItem)
           End Sub)
        Assert.Equal(UI(Function() RowTime(0)), UI(Function() DL.Chart1.ChartAreas(0).CursorX.Position), 8)
        ' A condition on a channel that this log lacks never holds, and the "or" after it still
        ' reads lambda against its own operator and value: the filter acts as Lean does.
        UI(Sub()
               ' The filter file is appended and the menu rebuilt from it, so the Either filter
               ' can be picked like one made in the manager.
               File.AppendAllLines(Frm.frmDataloggerSearch.filterFile, {"Either;;LM-2 Aux 9;is greater than >;0;or;LM-2 Lambda;is greater than >;1.2;"})
               DL.LoadFilterMenu()
               Pick(DL.SearchToolStripMenuItem, "Either")
           End Sub)
        lean = UI(Function() Field(Of DataTable)("dTable").Rows.Cast(Of DataRow).Count(Function(r) CDbl(Split(r(1), "$")(0)) > 1.2))
        Assert.Equal(UI(Function() DL.Chart1.Series("S0").Points.Count) - lean, UI(Function() EmptyPoints()))
        UI(Sub()
               DL.Chart1.ChartAreas(0).CursorX.Position = 0
               Click(DL.GoToNextToolStripMenuItem)
           End Sub)
        Assert.Equal(UI(Function() RowTime(5)), UI(Function() DL.Chart1.ChartAreas(0).CursorX.Position), 8)
    End Sub

    <Fact>
    Public Sub CommentsAddChangeByDoubleClickAndRemove()
        OpenLog()
        ' A wide chart gives the pixel mapping enough resolution to tell rows apart.
        Assert.True(UI(Function() DL.Chart1.Width) > 300)
        Dim x = UI(Function() Pixel(DL.Chart1.ChartAreas(0).AxisX, RowTime(10)))
        ' The pointer's time, set by this move, is where Add Comment places the comment.
        UI(Sub() Mouse(DL.Chart1, "OnMouseMove", MouseButtons.None, x, 50))
        AppHost.Modal(Sub() Click(DL.AddCommentToolStripMenuItem),
                      Sub(d)
                          Dim box = CType(d, frmCommentBox)
                          box.RichTextBox1.Text = "Shift"
                          box.OK_Button.PerformClick()
                      End Sub)
        ' The comment is kept in the last column of dTable. The row found by its text is where the
        ' comment landed.
        Dim row = UI(Function() Field(Of DataTable)("dTable").Rows.Cast(Of DataRow).ToList().FindIndex(Function(r) r(r.ItemArray.Length - 1).ToString = "Shift"))
        ' The comment goes on the first sample at or after the pointer's time.
        Assert.InRange(row, 9, 11)
        ' The Series0 trace marks a row with a comment at −3. The remove check below expects −10
        ' without one.
        Assert.Equal(-3.0, UI(Function() DL.Chart1.Series("Series0").Points(row).YValues(0)))
        Assert.Equal("edited", UI(Function() CStr(DL.SaveToolStripButton.Tag)))
        ' Double-click on the comment mark opens it for a change.
        Dim seen = ""
        ' (just left of the mark: the comment is looked up on the first sample at or after the pointer)
        AppHost.Modal(Sub() DoubleClickAt(DL.Chart1, Pixel(DL.Chart1.ChartAreas(0).AxisX, RowTime(row)) - 2, Pixel(DL.Chart1.ChartAreas(0).AxisY, -3)),
                      Sub(d)
                          Dim box = CType(d, frmCommentBox)
                          seen = box.RichTextBox1.Text
                          box.RichTextBox1.Text = "Upshift"
                          box.OK_Button.PerformClick()
                      End Sub)
        Assert.Equal("Shift", seen)
        Assert.Equal("Upshift", UI(Function() Field(Of DataTable)("dTable").Rows(row).ItemArray.Last().ToString))
        ' A right click on the mark offers Remove Comment.
        UI(Sub()
               ' The pointer is moved first because the right click's menu works from the
               ' pointer's time, as the double-click above does.
               Dim px = Pixel(DL.Chart1.ChartAreas(0).AxisX, RowTime(row)) - 2
               Mouse(DL.Chart1, "OnMouseMove", MouseButtons.None, px, 50)
               Mouse(DL.Chart1, "OnMouseDown", MouseButtons.Right, px, Pixel(DL.Chart1.ChartAreas(0).AxisY, -3))
           End Sub)
        Assert.True(UI(Function() DL.RemoveCommentToolStripMenuItem.Enabled))
        UI(Sub() Click(DL.RemoveCommentToolStripMenuItem))
        Assert.Equal("", UI(Function() Field(Of DataTable)("dTable").Rows(row).ItemArray.Last().ToString))
        Assert.Equal(-10.0, UI(Function() DL.Chart1.Series("Series0").Points(row).YValues(0)))
    End Sub

    ''' <summary>
    ''' A right click at the Y value 40 places the stripline there. Remove keeps the strip line but
    ''' hides it by setting its border width to 0.
    ''' </summary>
    <Fact>
    Public Sub StriplineAddMoveAndRemove()
        OpenLog()
        UI(Sub()
               ' X pixel 200 lies inside the plot, and only the Y position matters for a
               ' horizontal strip line.
               Mouse(DL.Chart1, "OnMouseDown", MouseButtons.Right, 200, Pixel(DL.Chart1.ChartAreas(0).AxisY, 40))
               Click(DL.AddStriplineToolStripMenuItem)
           End Sub)
        Assert.Equal(40, UI(Function() DL.Chart1.ChartAreas(0).AxisY.StripLines(0).IntervalOffset), 0)
        Assert.True(UI(Function() DL.Chart1.ChartAreas(0).AxisY.StripLines(0).BorderWidth) > 0)
        Assert.Equal("Move Stripline...", UI(Function() DL.AddStriplineToolStripMenuItem.Text))
        UI(Sub() Click(DL.RemoveStriplineToolStripMenuItem))
        Assert.Equal(0, UI(Function() DL.Chart1.ChartAreas(0).AxisY.StripLines(0).BorderWidth))
        Assert.Equal("Add Stripline...", UI(Function() DL.AddStriplineToolStripMenuItem.Text))
    End Sub

    ''' <summary>
    ''' Walks the chart through its Select, Zoom, Move and Pan modes, checking that just one mode
    ''' button stays checked. Reset Zoom then undoes a zoom.
    ''' </summary>
    <Fact>
    Public Sub ScrollSelectZoomAndMoveModesAndResetZoom()
        OpenLog()
        Dim area = UI(Function() DL.Chart1.ChartAreas(0))
        UI(Sub() Click(DL.SelectToolStripButton))
        Assert.True(UI(Function() DL.SelectToolStripButton.Checked AndAlso Not DL.PanToolStripButton.Checked))
        Assert.True(UI(Function() area.CursorX.IsUserSelectionEnabled))
        ' Dragging over rows 10..20 selects them; the legend shows the length and Scroll returns.
        UI(Sub()
               Dim y = Pixel(area.AxisY, 50)
               Mouse(DL.Chart1, "OnMouseDown", MouseButtons.Left, Pixel(area.AxisX, RowTime(10)), y)
               Mouse(DL.Chart1, "OnMouseMove", MouseButtons.Left, Pixel(area.AxisX, RowTime(20)), y)
               Mouse(DL.Chart1, "OnMouseUp", MouseButtons.Left, Pixel(area.AxisX, RowTime(20)), y)
           End Sub)
        ' Rows 10 and 20 are 1.0 s apart in this log, as the legend's selection length shows.
        ' After the drag the chart is back in Pan, the Scroll mode.
        Assert.StartsWith("Selection: 00:00:01.0", UI(Function() DL.Chart1.Legends(1).CustomItems(0).Cells(0).Text))
        Assert.True(UI(Function() DL.CopyToolStripMenuItem.Enabled))
        Assert.True(UI(Function() DL.PanToolStripButton.Checked))
        UI(Sub() Click(DL.ZoomToolStripButton))
        Assert.True(UI(Function() area.AxisX.ScaleView.Zoomable AndAlso DL.ZoomToolStripButton.Checked))
        UI(Sub() Click(DL.MoveToolStripButton))
        Assert.True(UI(Function() DL.MoveToolStripButton.Checked AndAlso Not DL.ZoomToolStripButton.Checked))
        UI(Sub() Click(DL.PanToolStripButton))
        Assert.True(UI(Function() DL.PanToolStripButton.Checked AndAlso Not DL.MoveToolStripButton.Checked))
        ' Pan turns off both zooming and the user cursor on the X axis.
        Assert.False(UI(Function() area.AxisX.ScaleView.Zoomable Or area.CursorX.IsUserEnabled))
        UI(Sub()
               area.AxisX.ScaleView.Zoom(RowTime(10), RowTime(20))
               Click(DL.ResetZoomToolStripMenuItem)
           End Sub)
        Assert.False(UI(Function() area.AxisX.ScaleView.IsZoomed))
    End Sub

    ''' <summary>
    ''' The X-Y manager saves a new template, which then appears under Select XY Template. Picking
    ''' it sets the X channel and draws the Y trace.
    ''' </summary>
    <Fact>
    Public Sub XYDataManagerAddsATemplateThatCanBeSelected()
        OpenLog()
        AppHost.Modal(Sub() Click(DL.XYDataManagerToolStripMenuItem),
                      Sub(d)
                          Dim mgr = TryCast(d, frmXYManager)
                          If mgr IsNot Nothing Then
                              mgr.XComboBox1.Text = "LM-2 Aux 1"
                              mgr.YCheckedListBox1.SetItemChecked(0, True)
                              mgr.ComboBox2.Text = "Point Chart"
                              ' bAdd is posted so that the naming InputBox it opens is answered by
                              ' a later pass of Modal's loop, not inside this respond action.
                              mgr.BeginInvoke(New Action(Sub()
                                                               mgr.bAdd.PerformClick()
                                                               mgr.Close()
                                                           End Sub))
                          Else
                              AnswerName(d, "Aux sweep")
                          End If
                      End Sub)
        Assert.Contains("Aux sweep", UI(Function() DL.SelectXYTemplateToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList()))
        UI(Sub()
               Click(DL.TabXY)
               Pick(DL.SelectXYTemplateToolStripMenuItem, "Aux sweep")
           End Sub)
        Assert.Equal("LM-2 Aux 1", UI(Function() DL.X_ToolStripComboBox.Text))
        Assert.Equal("LM-2 Lambda", UI(Function() DL.Chart3.Series(0).Name))
        Dim rows = UI(Function() Field(Of DataTable)("dTable").Rows.Count)
        ' One point fewer than the row count is allowed.
        Assert.InRange(UI(Function() DL.Chart3.Series(0).Points.Count), rows - 1, rows)
        ' A template whose check states are not numbers is reported, and a later X change redraws.
        UI(Sub()
               ' The check-state fields are x, which cannot be read as numbers. Picking the
               ' template must report the error, and a later X change must still draw.
               File.AppendAllLines(Frm.frmXYManager.iXYFile, {"Broken;LM-2 Aux 1;LM-2 Lambda;Point Chart;x;x"})
               DL.LoadXY_Data()
           End Sub)
        Assert.StartsWith("Error loading XY Data Items", Answer(Sub() Pick(DL.SelectXYTemplateToolStripMenuItem, "Broken")))
        UI(Sub()
               DL.Chart3.Series.Clear()
               DL.X_ToolStripComboBox.SelectedIndex = 0
           End Sub)
        Assert.NotEmpty(UI(Function() DL.Chart3.Series))
    End Sub

    <Fact>
    Public Sub XYDataManagerRemoveShowsTheTemplateLeftAndACancelledRenameKeepsTheName()
        OpenLog()
        Dim xym = TempCopy("XYData.xym")
        File.WriteAllLines(xym, {"First;LM-2 Aux 1;LM-2 Lambda,;Point Chart;0;0;", "Second;LM-2 Lambda;LM-2 Aux 1,;Point Chart;0;0;", "Third;LM-2 Aux 1;LM-2 Lambda,;Point Chart;0;0;"})
        Dim saved = UI(Function() Frm.frmXYManager.iXYFile)
        ' The manager's file path is pointed at a three-template file and restored in Finally, so
        ' later tests see the original file even when an assert fails.
        UI(Sub() Frm.frmXYManager.iXYFile = xym)
        Try
            Dim warned As Boolean, xShown As String = ""
            AppHost.Modal(Sub() Click(DL.XYDataManagerToolStripMenuItem),
                          Sub(d)
                              Dim mgr = TryCast(d, frmXYManager)
                              If mgr Is Nothing Then
                                  Press(d, "Yes")
                                  Return
                              End If
                              mgr.TreeView1.SelectedNode = mgr.TreeView1.Nodes(0)
                              ' Looks for a warning label beginning "Some Y-Axis" on any open
                              ' form. Selecting the first template must not show it.
                              warned = System.Windows.Forms.Application.OpenForms.Cast(Of Form).Any(Function(f) f.Controls.OfType(Of Label).Any(Function(l) l.Text.StartsWith("Some Y-Axis")))
                              ' Remove is posted so that its confirmation box, answered Yes above,
                              ' can be handled by Modal. The X box is read after the removal to
                              ' see which template is shown.
                              mgr.BeginInvoke(New Action(Sub()
                                                               mgr.bRemove.PerformClick()
                                                               xShown = mgr.XComboBox1.Text
                                                               mgr.Close()
                                                           End Sub))
                          End Sub)
            Assert.False(warned)
            Assert.Equal(2, File.ReadAllLines(xym).Length)
            Assert.Equal("LM-2 Lambda", xShown)
            AppHost.Modal(Sub() Click(DL.XYDataManagerToolStripMenuItem),
                          Sub(d)
                              Dim mgr = TryCast(d, frmXYManager)
                              If mgr Is Nothing Then
                                  ' The rename InputBox has a TextBox and is cancelled. Any other
                                  ' box is a question and gets Yes.
                                  Press(d, If(d.Controls.OfType(Of TextBox).Any(), "Cancel", "Yes"))
                                  Return
                              End If
                              mgr.TreeView1.SelectedNode = mgr.TreeView1.Nodes(0)
                              mgr.BeginInvoke(New Action(Sub()
                                                               mgr.bRename.PerformClick()
                                                               mgr.Close()
                                                           End Sub))
                          End Sub)
            ' With the rename cancelled, the first template keeps the name Second.
            Assert.StartsWith("Second;", File.ReadAllLines(xym)(0))
        Finally
            UI(Sub() Frm.frmXYManager.iXYFile = saved)
        End Try
    End Sub

    ''' <summary>
    ''' Each sample is placed by its own row and column values. Out-of-range and missing readings
    ''' are tested through a two-overlay template written on the spot.
    ''' </summary>
    <Fact>
    Public Sub OverlayCellsTakeEachPointsOwnRowAndColumn()
        AppHost.OpenExample()
        OpenModule()
        ' The first sample reads 5000 on Aux 1, past the last column of both tables; the second
        ' has no lambda.
        Dim tsv = TempCopy("Example.tsv")
        Dim lines = File.ReadAllLines(tsv)
        ' lines(7) is the first sample and lines(8) the second, after the seven header lines.
        lines(7) = lines(7).Replace(vbTab & "0.2$Volts", vbTab & "5000$Volts")
        lines(8) = lines(8).Replace("1.074$Lambda", "")
        File.WriteAllLines(tsv, lines)
        ' Fuel Map by lambda (rows) and Aux 1 (columns); Lambda Target by Aux 1 with no data filter.
        Dim odt = Path.Combine(Path.GetDirectoryName(tsv), "Two.odt")
        File.WriteAllLines(odt, {"Fuel Overlay;Fuel Map;0;False;{none}", "Innovate;LM-2 Lambda;0;Value", "Innovate;LM-2 Aux 1;1;Value", "Innovate;LM-2 Lambda;0;0.5;1.5",
                                 "Lambda Overlay;Lambda Target;1;False;{none}", "Innovate;LM-2 Aux 1;1;Value", "Innovate;LM-2 Aux 1;1;Value", "Innovate;LM-2 Lambda;0"})
        UI(Sub()
               DL.openTSVfile(tsv)
               Click(DL.TabOverlay)
               DL.openODTFile(odt)
               DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(1)
               DL.OverlayToolStripComboBox.SelectedIndex = 1
           End Sub)
        ' Its lambda (1.037, under the first row's 20) keeps the 5000 V sample in row 0.
        Assert.Equal("1", UI(Function() DL.AvgDataGridView(7, 0).Value.ToString))
        Assert.Equal("", UI(Function() DL.AvgDataGridView(7, 7).Value.ToString))
        ' Up to 0.5 V: rows 26..28 (0.968, 0.931, 0.895); row 1, with no lambda, is not counted.
        UI(Sub() DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(2))
        Assert.Equal("3", UI(Function() DL.AvgDataGridView(0, 0).Value.ToString))
        UI(Sub() DL.OverlayToolStripComboBox.SelectedIndex = 0)
        ' (0.968 + 0.931 + 0.895) / 3 = 2.794 / 3 = 0.931, which is 0.93 to two decimals.
        Assert.Equal(0.93, UI(Function() CDbl(DL.AvgDataGridView(0, 0).Value)), 2)
        ' Readings of one decimal there (1.0, 1.1, 1.0) average to 1.0, not to the 1.1 that
        ' rounding the mean at each step gives.
        lines(32) = lines(32).Replace("0.968$", "1.0$")
        lines(33) = lines(33).Replace("0.931$", "1.1$")
        lines(34) = lines(34).Replace("0.895$", "1.0$")
        File.WriteAllLines(tsv, lines)
        UI(Sub()
               DL.openTSVfile(tsv)
               DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(2)
               DL.OverlayToolStripComboBox.SelectedIndex = 0
           End Sub)
        ' The readings average 3.1 / 3 = 1.033, shown with one decimal as 1.0.
        Assert.Equal("1.0", UI(Function() DL.AvgDataGridView(0, 0).Value.ToString))
    End Sub

    <Fact>
    Public Sub OverlayOnALogWithoutItsChannelSaysSo()
        AppHost.OpenExample()
        OpenLog()
        UI(Sub()
               Click(DL.TabOverlay)
               DL.openODTFile(TempCopy("Example.odt"))
               DL.TreeView1.SelectedNode = DL.TreeView1.Nodes(1)
           End Sub)
        Dim tsv = TempCopy("Example.tsv")
        ' Renaming Aux 1 in the new log leaves the overlay's channel absent, so loading the log
        ' must raise the undefined-row message.
        File.WriteAllText(tsv, File.ReadAllText(tsv).Replace("LM-2 Aux 1", "LM-2 Aux 2"))
        Assert.Equal("Row Data Undefined, please review Overlay and Trace definitions!", Answer(Sub() DL.openTSVfile(tsv)))
    End Sub

    <Fact>
    Public Sub TemplatesSavedWithoutAnExtensionGetTheirOwn()
        AppHost.OpenExample()
        OpenLog()
        Dim odt = TempCopy("Example.odt")
        Dim folder = Path.GetDirectoryName(odt)
        UI(Sub()
               DL.openODTFile(odt)
               ' Save Template is enabled by hand because loading a template leaves it disabled
               ' until something is edited.
               DL.SaveOverlayToolStripMenuItem.Enabled = True
           End Sub)
        ' The path has no extension, and the saved file must get .odt. The trending save below
        ' must get .tdt the same way.
        WithFile(Sub() Pick(DL.ChartToolStripDropDownButton, "Save Template"), Path.Combine(folder, "Overlay"))
        Assert.True(File.Exists(Path.Combine(folder, "Overlay.odt")))
        UI(Sub() DL.SaveDefToolStripMenuItem.Enabled = True)
        WithFile(Sub() Pick(DL.DataToolStripDropDownButton, "Save Template"), Path.Combine(folder, "Trending"))
        Assert.True(File.Exists(Path.Combine(folder, "Trending.tdt")))
    End Sub
End Class
