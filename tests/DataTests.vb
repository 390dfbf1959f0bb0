Imports System.IO
Imports System.Reflection
Imports Tuner_Express

''' <summary>
''' The Data module's jobs (frmDatalogger and its dialogs), driven as a user's clicks would.
''' </summary>
<Collection("App")>
Public Class DataTests

#Region "Helpers"
    Private Shared ReadOnly Property Frm As Global.Tuner_Express.My.MyProject.MyForms
        Get
            Return Global.Tuner_Express.My.MyProject.Forms
        End Get
    End Property

    Private Shared ReadOnly Property DL As frmDatalogger
        Get
            Return Global.Tuner_Express.My.MyProject.Forms.frmDatalogger
        End Get
    End Property

    ''' <summary>
    ''' Clicks a tool strip item as a mouse click does: the strip's ItemClicked, then the item's own
    ''' click (CheckOnClick, Click; a drop-down menu item raises its menu's DropDownItemClicked).
    ''' </summary>
    Private Shared Sub Click(item As ToolStripItem)
        If item.OwnerItem Is Nothing Then
            GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item.Owner, New Object() {New ToolStripItemClickedEventArgs(item)})
        End If
        item.PerformClick()
    End Sub

    ''' <summary>Clicks a drop-down menu item by its text, as the user picks it from the menu.</summary>
    Private Shared Sub Pick(menu As ToolStripDropDownItem, text As String)
        Click(menu.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = text))
    End Sub

    Private Shared Function Field(Of T)(name As String) As T
        Return CType(GetType(frmDatalogger).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(DL), T)
    End Function

    Private Shared Sub CallPrivate(name As String, ParamArray args() As Object)
        GetType(frmDatalogger).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(DL, args)
    End Sub

    ''' <summary>Opens the Data module from View › Data Module with no file loaded.</summary>
    Private Shared Sub OpenModule()
        AppHost.Start()
        UI(Sub()
               AppHost.Main.DataloggingWindowToolStripMenuItem.PerformClick()
               If DL.CloseToolStripButton.Enabled Then
                   DL.SaveToolStripButton.Tag = ""
                   Click(DL.CloseToolStripButton)
               End If
           End Sub)
    End Sub

    Private Shared Sub WaitFor(condition As Func(Of Boolean), what As String)
        Dim limit = Date.Now.AddSeconds(20)
        While Not UI(condition)
            If Date.Now > limit Then Throw New TimeoutException(what)
            Threading.Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>Connects the Innovate panel to the MTS stand-in (port named in its settings).</summary>
    Private Shared Sub ConnectInnovate()
        UI(Sub()
               Frm.frmInnovate.Show(AppHost.Main.DockPanel1)
               If Not Frm.frmInnovate.ConnectToolStripButton.Checked Then
                   Global.Tuner_Express.My.MySettings.Default.InnovatePortName = "MTS Stand-in"
                   Click(Frm.frmInnovate.ConnectToolStripButton)
               End If
           End Sub)
        WaitFor(Function() Frm.frmMain.Innovate_Data(0) <> "", "no Innovate data")
    End Sub

    Private Shared Sub OpenLog(Optional name As String = "Example.tsv")
        OpenModule()
        Dim tsv = TempCopy(name)
        UI(Sub() DL.openTSVfile(tsv))
    End Sub
#End Region

    <Fact>
    Public Sub DataModuleOpensFromTheViewMenu()
        OpenModule()
        Assert.True(UI(Function() DL.Visible))
        Assert.Equal("Data & Analysis", UI(Function() DL.Text))
        Assert.Equal("Startup", UI(Function() DL.frmDataloggerViewType))
    End Sub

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

    <Fact>
    Public Sub OpenLogFillsGridsChartStatsAndXY()
        OpenLog()
        Assert.Equal("Log File", UI(Function() DL.frmDataloggerViewType))
        ' Every sample line but the file's last is read (the loader stops one line early).
        Dim rows = UI(Function() Field(Of DataTable)("dTable").Rows.Count)
        Assert.Equal(File.ReadAllLines(Example("Example.tsv")).Length - 8, rows)
        Assert.Equal(rows, UI(Function() DL.Chart1.Series("S0").Points.Count))
        Assert.Equal(rows, UI(Function() DL.Chart1.Series("Series0").Points.Count))
        ' Stats tab: the lambda channel's minimum and maximum over all samples.
        UI(Sub() Click(DL.TabStats))
        Assert.Contains("Samples", UI(Function() DL.LabelStats.Text))
        Assert.NotEqual("", UI(Function() CStr(DL.DataGridViewTabStats(2, 0).Value)))
        ' X-Y tab: Aux on X, lambda on Y.
        UI(Sub()
               Click(DL.TabXY)
               DL.X_ToolStripComboBox.SelectedIndex = 1
               CType(DL.YAxisDataToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked = True
           End Sub)
        Assert.True(UI(Function() DL.Chart3.Series(0).Points.Count) > 0)
    End Sub

    <Fact>
    Public Sub ScanAndRecordFromInnovateThenStop()
        OpenModule()
        ConnectInnovate()
        Dim tdt = TempCopy("Example.tdt")
        UI(Sub()
               DL.openTDTFile(tdt)
               Click(DL.ConnectToolStripButton)
           End Sub)
        Assert.Equal("Live-Data...", UI(Function() DL.StatusLabel.Text))
        WaitFor(Function() CStr(DL.DataGridViewLiveData("Value", 0).Value) = Frm.frmMain.Innovate_Data(0) & " " & Frm.frmMain.Innovate_Unit(0), "live value not shown")
        ' The gauges panel (View › Data Gauges) shows the same reading while it is in view.
        UI(Sub() Frm.frmDataGauges.Show(AppHost.Main.DockPanel1))
        WaitFor(Function() Frm.frmDataGauges.RichTextBox1.Text.Contains(Frm.frmMain.Innovate_Data(0)), "gauge not fed")
        UI(Sub() DL.Show(AppHost.Main.DockPanel1))

        UI(Sub() Click(DL.RecordToolStripButton))
        Assert.Equal("Recording...", UI(Function() DL.StatusLabel.Text))
        WaitFor(Function() Field(Of DataTable)("dTable").Rows.Count >= 3, "no rows recorded")
        Dim rows = UI(Function() Field(Of DataTable)("dTable").Rows.Count)
        Threading.Thread.Sleep(500)
        Assert.True(UI(Function() Field(Of DataTable)("dTable").Rows.Count) > rows)
        Dim first = UI(Function() Field(Of DataTable)("dTable").Rows(0).ItemArray)
        Assert.Contains("$", CStr(first(1)))
        Assert.True(UI(Function() CDate(first(0)).TimeOfDay.TotalSeconds < 5))

        UI(Sub() Click(DL.StopToolStripButton))
        Assert.Equal("Live-Data...", UI(Function() DL.StatusLabel.Text))
        Assert.False(UI(Function() DL.RecordToolStripButton.Checked))
        rows = UI(Function() Field(Of DataTable)("dTable").Rows.Count)
        ' Every recorded row is on the chart.
        Assert.Equal(rows, UI(Function() DL.Chart1.Series("S0").Points.Count))
        Threading.Thread.Sleep(500)
        Assert.Equal(rows, UI(Function() Field(Of DataTable)("dTable").Rows.Count))

        UI(Sub() Click(DL.ConnectToolStripButton))
        Assert.Equal("Stand-By...", UI(Function() DL.StatusLabel.Text))
    End Sub
End Class
