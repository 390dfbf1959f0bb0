Partial Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim ChartArea10 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CustomLabel1 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel2 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel3 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel4 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim StripLine1 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim LegendItem2 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendCell1 As System.Windows.Forms.DataVisualization.Charting.LegendCell = New System.Windows.Forms.DataVisualization.Charting.LegendCell()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim StripLine3 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim ChartArea7 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim LegendItem3 As System.Windows.Forms.DataVisualization.Charting.LegendItem = New System.Windows.Forms.DataVisualization.Charting.LegendItem()
        Dim LegendCell3 As System.Windows.Forms.DataVisualization.Charting.LegendCell = New System.Windows.Forms.DataVisualization.Charting.LegendCell()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatalogger))
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("{Disabled}")
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GoToTablesModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToParametersModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CloseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecordToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PlayToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StopToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabTrend = New System.Windows.Forms.ToolStripButton()
        Me.TabOverlay = New System.Windows.Forms.ToolStripButton()
        Me.TabXY = New System.Windows.Forms.ToolStripButton()
        Me.TabStats = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LoadDefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditDefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewChannelPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadMathChannelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SelectToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.MoveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChartToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LoadOverlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditOverlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveOverlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverlaySelectToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OverlayFilteredToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OverlayClearToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OverlayToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.NavigationToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SettingsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SelectionToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SelectionToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.DGVContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectOverlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddStriplineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveStriplineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveOverlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenComparisonFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideComparisonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddCommentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveCommentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConfigureChannelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaveCSVFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenTrendDefinitionDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveTemplateDialog = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataLabel = New System.Windows.Forms.Label()
        Me.AvgDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.XY_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.XYDataManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectXYTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.XAxisDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X_ToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.XYToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.YAxisDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.XYOrderedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XYAveragedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XYBinCountToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetXYZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenChartTemplateDialog = New System.Windows.Forms.OpenFileDialog()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerTrend_Others = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerOverlayXY_Stats = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerOverlay_XY = New System.Windows.Forms.SplitContainer()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelStats = New System.Windows.Forms.Label()
        Me.DataGridViewTabStats = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DataGridViewLiveData = New System.Windows.Forms.DataGridView()
        Me.ColorColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Channel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpenMathDialog = New System.Windows.Forms.OpenFileDialog()
        Me.LiveData_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditChannelPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Overlay_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AdjustToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ComparisionContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideComparisonToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewOverlayData = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.DGVContextMenuStrip.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.AvgDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XY_ContextMenuStrip.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainerTrend_Others, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerTrend_Others.Panel1.SuspendLayout()
        Me.SplitContainerTrend_Others.Panel2.SuspendLayout()
        Me.SplitContainerTrend_Others.SuspendLayout()
        CType(Me.SplitContainerOverlayXY_Stats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerOverlayXY_Stats.Panel1.SuspendLayout()
        Me.SplitContainerOverlayXY_Stats.Panel2.SuspendLayout()
        Me.SplitContainerOverlayXY_Stats.SuspendLayout()
        CType(Me.SplitContainerOverlay_XY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerOverlay_XY.Panel1.SuspendLayout()
        Me.SplitContainerOverlay_XY.Panel2.SuspendLayout()
        Me.SplitContainerOverlay_XY.SuspendLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridViewTabStats, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewLiveData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LiveData_ContextMenuStrip.SuspendLayout()
        Me.Overlay_ContextMenuStrip.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ComparisionContextMenuStrip.SuspendLayout()
        CType(Me.DataGridViewOverlayData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.CloseToolStripButton, Me.ToolStripSeparator2, Me.RecordToolStripButton, Me.PlayToolStripButton, Me.StopToolStripButton, Me.PrintToolStripButton, Me.ToolStripSeparator16, Me.TabTrend, Me.TabOverlay, Me.TabXY, Me.TabStats, Me.ToolStripSeparator1, Me.DataToolStripDropDownButton, Me.PanToolStripButton, Me.SelectToolStripButton, Me.ZoomToolStripButton, Me.MoveToolStripButton, Me.ToolStripSeparator17, Me.ChartToolStripDropDownButton, Me.OverlaySelectToolStripButton, Me.OverlayFilteredToolStripButton, Me.OverlayClearToolStripButton, Me.OverlayToolStripComboBox, Me.ToolStripSeparator4, Me.HelpToolStripButton})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(807, 36)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GoToTablesModuleToolStripMenuItem, Me.GoToParametersModuleToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(275, 48)
        '
        'GoToTablesModuleToolStripMenuItem
        '
        Me.GoToTablesModuleToolStripMenuItem.Name = "GoToTablesModuleToolStripMenuItem"
        Me.GoToTablesModuleToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.GoToTablesModuleToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.GoToTablesModuleToolStripMenuItem.Text = "GoTo Tables Module..."
        '
        'GoToParametersModuleToolStripMenuItem
        '
        Me.GoToParametersModuleToolStripMenuItem.Name = "GoToParametersModuleToolStripMenuItem"
        Me.GoToParametersModuleToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.GoToParametersModuleToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.GoToParametersModuleToolStripMenuItem.Text = "GoTo Parameters Module..."
        '
        'ConnectToolStripButton
        '
        Me.ConnectToolStripButton.CheckOnClick = True
        Me.ConnectToolStripButton.Image = CType(resources.GetObject("ConnectToolStripButton.Image"), System.Drawing.Image)
        Me.ConnectToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConnectToolStripButton.Name = "ConnectToolStripButton"
        Me.ConnectToolStripButton.Size = New System.Drawing.Size(34, 33)
        Me.ConnectToolStripButton.Text = "Scan"
        Me.ConnectToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConnectToolStripButton.ToolTipText = "Scan Connected Channels... (F1)"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(37, 33)
        Me.OpenToolStripButton.Text = "&Open"
        Me.OpenToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OpenToolStripButton.ToolTipText = "Open Data from File...."
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.Enabled = False
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(35, 33)
        Me.SaveToolStripButton.Tag = ""
        Me.SaveToolStripButton.Text = "&Save"
        Me.SaveToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SaveToolStripButton.ToolTipText = "Save Data to File..."
        '
        'CloseToolStripButton
        '
        Me.CloseToolStripButton.Enabled = False
        Me.CloseToolStripButton.Image = CType(resources.GetObject("CloseToolStripButton.Image"), System.Drawing.Image)
        Me.CloseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseToolStripButton.Name = "CloseToolStripButton"
        Me.CloseToolStripButton.Size = New System.Drawing.Size(37, 33)
        Me.CloseToolStripButton.Text = "Close"
        Me.CloseToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CloseToolStripButton.ToolTipText = "Close Data File..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'RecordToolStripButton
        '
        Me.RecordToolStripButton.CheckOnClick = True
        Me.RecordToolStripButton.Enabled = False
        Me.RecordToolStripButton.Image = CType(resources.GetObject("RecordToolStripButton.Image"), System.Drawing.Image)
        Me.RecordToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.RecordToolStripButton.Name = "RecordToolStripButton"
        Me.RecordToolStripButton.Size = New System.Drawing.Size(45, 33)
        Me.RecordToolStripButton.Tag = "Stop"
        Me.RecordToolStripButton.Text = "Record"
        Me.RecordToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RecordToolStripButton.ToolTipText = "Record RealTime Data..."
        '
        'PlayToolStripButton
        '
        Me.PlayToolStripButton.CheckOnClick = True
        Me.PlayToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PlayToolStripButton.Enabled = False
        Me.PlayToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.PlayToolStripButton.Name = "PlayToolStripButton"
        Me.PlayToolStripButton.Size = New System.Drawing.Size(23, 17)
        Me.PlayToolStripButton.Text = "P"
        Me.PlayToolStripButton.ToolTipText = "Play..."
        Me.PlayToolStripButton.Visible = False
        '
        'StopToolStripButton
        '
        Me.StopToolStripButton.Enabled = False
        Me.StopToolStripButton.Image = CType(resources.GetObject("StopToolStripButton.Image"), System.Drawing.Image)
        Me.StopToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.StopToolStripButton.Name = "StopToolStripButton"
        Me.StopToolStripButton.Size = New System.Drawing.Size(33, 33)
        Me.StopToolStripButton.Text = "Stop"
        Me.StopToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.StopToolStripButton.ToolTipText = "Stop Recording Data"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Enabled = False
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.PrintToolStripButton.Text = "&Print"
        Me.PrintToolStripButton.Visible = False
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 23)
        '
        'TabTrend
        '
        Me.TabTrend.Checked = True
        Me.TabTrend.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TabTrend.Image = My.Resources.Resources.dataTrend
        Me.TabTrend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TabTrend.Name = "TabTrend"
        Me.TabTrend.Size = New System.Drawing.Size(39, 33)
        Me.TabTrend.Text = "Trend"
        Me.TabTrend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TabOverlay
        '
        Me.TabOverlay.Image = My.Resources.Resources.dataOverlay
        Me.TabOverlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TabOverlay.Name = "TabOverlay"
        Me.TabOverlay.Size = New System.Drawing.Size(49, 33)
        Me.TabOverlay.Text = "Overlay"
        Me.TabOverlay.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TabXY
        '
        Me.TabXY.Image = My.Resources.Resources.dataXY
        Me.TabXY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TabXY.Name = "TabXY"
        Me.TabXY.Size = New System.Drawing.Size(27, 33)
        Me.TabXY.Text = "X-Y"
        Me.TabXY.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TabStats
        '
        Me.TabStats.Image = My.Resources.Resources.dataStats
        Me.TabStats.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TabStats.Name = "TabStats"
        Me.TabStats.Size = New System.Drawing.Size(36, 33)
        Me.TabStats.Text = "Stats"
        Me.TabStats.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'DataToolStripDropDownButton
        '
        Me.DataToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DataToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadDefToolStripMenuItem, Me.EditDefToolStripMenuItem, Me.SaveDefToolStripMenuItem, Me.ViewChannelPropertiesToolStripMenuItem, Me.ToolStripSeparator8, Me.LoadMathChannelsToolStripMenuItem})
        Me.DataToolStripDropDownButton.Image = CType(resources.GetObject("DataToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.DataToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DataToolStripDropDownButton.Name = "DataToolStripDropDownButton"
        Me.DataToolStripDropDownButton.Size = New System.Drawing.Size(62, 17)
        Me.DataToolStripDropDownButton.Text = "Trending"
        Me.DataToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DataToolStripDropDownButton.ToolTipText = "Trace Template Properties..."
        '
        'LoadDefToolStripMenuItem
        '
        Me.LoadDefToolStripMenuItem.Image = CType(resources.GetObject("LoadDefToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoadDefToolStripMenuItem.Name = "LoadDefToolStripMenuItem"
        Me.LoadDefToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.LoadDefToolStripMenuItem.Text = "Load Template"
        '
        'EditDefToolStripMenuItem
        '
        Me.EditDefToolStripMenuItem.Image = CType(resources.GetObject("EditDefToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditDefToolStripMenuItem.Name = "EditDefToolStripMenuItem"
        Me.EditDefToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.EditDefToolStripMenuItem.Text = "Edit Template"
        '
        'SaveDefToolStripMenuItem
        '
        Me.SaveDefToolStripMenuItem.Enabled = False
        Me.SaveDefToolStripMenuItem.Image = CType(resources.GetObject("SaveDefToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveDefToolStripMenuItem.Name = "SaveDefToolStripMenuItem"
        Me.SaveDefToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.SaveDefToolStripMenuItem.Text = "Save Template"
        '
        'ViewChannelPropertiesToolStripMenuItem
        '
        Me.ViewChannelPropertiesToolStripMenuItem.Enabled = False
        Me.ViewChannelPropertiesToolStripMenuItem.Name = "ViewChannelPropertiesToolStripMenuItem"
        Me.ViewChannelPropertiesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.ViewChannelPropertiesToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ViewChannelPropertiesToolStripMenuItem.Text = "Channel Properties..."
        Me.ViewChannelPropertiesToolStripMenuItem.ToolTipText = "View Channel Properties..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(212, 6)
        '
        'LoadMathChannelsToolStripMenuItem
        '
        Me.LoadMathChannelsToolStripMenuItem.Name = "LoadMathChannelsToolStripMenuItem"
        Me.LoadMathChannelsToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.LoadMathChannelsToolStripMenuItem.Text = "Load Math Channels"
        '
        'PanToolStripButton
        '
        Me.PanToolStripButton.Image = CType(resources.GetObject("PanToolStripButton.Image"), System.Drawing.Image)
        Me.PanToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PanToolStripButton.Name = "PanToolStripButton"
        Me.PanToolStripButton.Size = New System.Drawing.Size(36, 33)
        Me.PanToolStripButton.Text = "Scroll"
        Me.PanToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PanToolStripButton.ToolTipText = "Scroll Trending Chart"
        '
        'SelectToolStripButton
        '
        Me.SelectToolStripButton.Image = CType(resources.GetObject("SelectToolStripButton.Image"), System.Drawing.Image)
        Me.SelectToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelectToolStripButton.Name = "SelectToolStripButton"
        Me.SelectToolStripButton.Size = New System.Drawing.Size(40, 33)
        Me.SelectToolStripButton.Text = "Select"
        Me.SelectToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelectToolStripButton.ToolTipText = "Select Trending Chart Data"
        '
        'ZoomToolStripButton
        '
        Me.ZoomToolStripButton.Image = CType(resources.GetObject("ZoomToolStripButton.Image"), System.Drawing.Image)
        Me.ZoomToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.ZoomToolStripButton.Name = "ZoomToolStripButton"
        Me.ZoomToolStripButton.Size = New System.Drawing.Size(37, 33)
        Me.ZoomToolStripButton.Text = "Zoom"
        Me.ZoomToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ZoomToolStripButton.ToolTipText = "Zoom Trending Chart"
        '
        'MoveToolStripButton
        '
        Me.MoveToolStripButton.Enabled = False
        Me.MoveToolStripButton.Image = CType(resources.GetObject("MoveToolStripButton.Image"), System.Drawing.Image)
        Me.MoveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MoveToolStripButton.Name = "MoveToolStripButton"
        Me.MoveToolStripButton.Size = New System.Drawing.Size(37, 33)
        Me.MoveToolStripButton.Text = "Move"
        Me.MoveToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MoveToolStripButton.ToolTipText = "Move Comparison Data"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 23)
        '
        'ChartToolStripDropDownButton
        '
        Me.ChartToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChartToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadOverlayToolStripMenuItem, Me.EditOverlayToolStripMenuItem, Me.SaveOverlayToolStripMenuItem})
        Me.ChartToolStripDropDownButton.Image = CType(resources.GetObject("ChartToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.ChartToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ChartToolStripDropDownButton.Name = "ChartToolStripDropDownButton"
        Me.ChartToolStripDropDownButton.Size = New System.Drawing.Size(63, 17)
        Me.ChartToolStripDropDownButton.Text = "Overlays"
        Me.ChartToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ChartToolStripDropDownButton.ToolTipText = "Chart Template Properties..."
        Me.ChartToolStripDropDownButton.Visible = False
        '
        'LoadOverlayToolStripMenuItem
        '
        Me.LoadOverlayToolStripMenuItem.Image = CType(resources.GetObject("LoadOverlayToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoadOverlayToolStripMenuItem.Name = "LoadOverlayToolStripMenuItem"
        Me.LoadOverlayToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.LoadOverlayToolStripMenuItem.Text = "Load Template"
        '
        'EditOverlayToolStripMenuItem
        '
        Me.EditOverlayToolStripMenuItem.Image = CType(resources.GetObject("EditOverlayToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditOverlayToolStripMenuItem.Name = "EditOverlayToolStripMenuItem"
        Me.EditOverlayToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.EditOverlayToolStripMenuItem.Text = "Edit Template"
        '
        'SaveOverlayToolStripMenuItem
        '
        Me.SaveOverlayToolStripMenuItem.Enabled = False
        Me.SaveOverlayToolStripMenuItem.Image = CType(resources.GetObject("SaveOverlayToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveOverlayToolStripMenuItem.Name = "SaveOverlayToolStripMenuItem"
        Me.SaveOverlayToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.SaveOverlayToolStripMenuItem.Text = "Save Template"
        '
        'OverlaySelectToolStripButton
        '
        Me.OverlaySelectToolStripButton.CheckOnClick = True
        Me.OverlaySelectToolStripButton.Image = CType(resources.GetObject("OverlaySelectToolStripButton.Image"), System.Drawing.Image)
        Me.OverlaySelectToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OverlaySelectToolStripButton.Name = "OverlaySelectToolStripButton"
        Me.OverlaySelectToolStripButton.Size = New System.Drawing.Size(52, 33)
        Me.OverlaySelectToolStripButton.Tag = "All"
        Me.OverlaySelectToolStripButton.Text = "Selected"
        Me.OverlaySelectToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OverlaySelectToolStripButton.ToolTipText = "View selected data only..."
        Me.OverlaySelectToolStripButton.Visible = False
        '
        'OverlayFilteredToolStripButton
        '
        Me.OverlayFilteredToolStripButton.CheckOnClick = True
        Me.OverlayFilteredToolStripButton.Image = My.Resources.Resources._500px_Notepad_icon_svg_
        Me.OverlayFilteredToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OverlayFilteredToolStripButton.Name = "OverlayFilteredToolStripButton"
        Me.OverlayFilteredToolStripButton.Size = New System.Drawing.Size(47, 33)
        Me.OverlayFilteredToolStripButton.Tag = "All"
        Me.OverlayFilteredToolStripButton.Text = "Filtered"
        Me.OverlayFilteredToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OverlayFilteredToolStripButton.ToolTipText = "View filtered data only..."
        Me.OverlayFilteredToolStripButton.Visible = False
        '
        'OverlayClearToolStripButton
        '
        Me.OverlayClearToolStripButton.Enabled = False
        Me.OverlayClearToolStripButton.Image = My.Resources.Resources.right_arrow
        Me.OverlayClearToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OverlayClearToolStripButton.Name = "OverlayClearToolStripButton"
        Me.OverlayClearToolStripButton.Size = New System.Drawing.Size(36, 33)
        Me.OverlayClearToolStripButton.Text = "Clear"
        Me.OverlayClearToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OverlayClearToolStripButton.ToolTipText = "Clear Overlay table, values shall be based on current Time."
        Me.OverlayClearToolStripButton.Visible = False
        '
        'OverlayToolStripComboBox
        '
        Me.OverlayToolStripComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.OverlayToolStripComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.OverlayToolStripComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.OverlayToolStripComboBox.Items.AddRange(New Object() {"Average", "Point Count", "Maximum", "Minimum", "Standard Deviation", "Calculated Values"})
        Me.OverlayToolStripComboBox.Name = "OverlayToolStripComboBox"
        Me.OverlayToolStripComboBox.Size = New System.Drawing.Size(121, 21)
        Me.OverlayToolStripComboBox.Text = "Average"
        Me.OverlayToolStripComboBox.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        Me.ToolStripSeparator4.Visible = False
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.HelpToolStripButton.Text = "He&lp"
        Me.HelpToolStripButton.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NavigationToolStripButton, Me.SettingsToolStripButton, Me.ToolStripButton, Me.ToolStripStatusLabel1, Me.StatusLabel, Me.SelectionToolStripStatusLabel1, Me.SelectionToolStripStatusLabel2, Me.ProgressLabel, Me.ToolStripProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 408)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(807, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'NavigationToolStripButton
        '
        Me.NavigationToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NavigationToolStripButton.Image = CType(resources.GetObject("NavigationToolStripButton.Image"), System.Drawing.Image)
        Me.NavigationToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NavigationToolStripButton.Name = "NavigationToolStripButton"
        Me.NavigationToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.NavigationToolStripButton.Text = "Toggle"
        Me.NavigationToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NavigationToolStripButton.ToolTipText = "View/Hide Navigation Pane"
        Me.NavigationToolStripButton.Visible = False
        '
        'SettingsToolStripButton
        '
        Me.SettingsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SettingsToolStripButton.Image = CType(resources.GetObject("SettingsToolStripButton.Image"), System.Drawing.Image)
        Me.SettingsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SettingsToolStripButton.Name = "SettingsToolStripButton"
        Me.SettingsToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.SettingsToolStripButton.Text = "Settings"
        Me.SettingsToolStripButton.ToolTipText = "Settings..."
        '
        'ToolStripButton
        '
        Me.ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton.Image = CType(resources.GetObject("ToolStripButton.Image"), System.Drawing.Image)
        Me.ToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton.Name = "ToolStripButton"
        Me.ToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton.Text = "..."
        Me.ToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton.ToolTipText = "Toggle Toolbar..."
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(46, 17)
        Me.ToolStripStatusLabel1.Text = "Status:"
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.Yellow
        Me.StatusLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(68, 17)
        Me.StatusLabel.Text = "Stand-By..."
        '
        'SelectionToolStripStatusLabel1
        '
        Me.SelectionToolStripStatusLabel1.Name = "SelectionToolStripStatusLabel1"
        Me.SelectionToolStripStatusLabel1.Size = New System.Drawing.Size(90, 17)
        Me.SelectionToolStripStatusLabel1.Text = "Selection Length:"
        '
        'SelectionToolStripStatusLabel2
        '
        Me.SelectionToolStripStatusLabel2.Name = "SelectionToolStripStatusLabel2"
        Me.SelectionToolStripStatusLabel2.Size = New System.Drawing.Size(73, 17)
        Me.SelectionToolStripStatusLabel2.Text = "00:00:00.000"
        '
        'ProgressLabel
        '
        Me.ProgressLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ProgressLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressLabel.Name = "ProgressLabel"
        Me.ProgressLabel.Size = New System.Drawing.Size(367, 17)
        Me.ProgressLabel.Spring = True
        Me.ProgressLabel.Text = "Progress Label"
        Me.ProgressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ProgressLabel.Visible = False
        '
        'ToolStripProgressBar
        '
        Me.ToolStripProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar.MarqueeAnimationSpeed = 10
        Me.ToolStripProgressBar.Name = "ToolStripProgressBar"
        Me.ToolStripProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar.Value = 50
        Me.ToolStripProgressBar.Visible = False
        '
        'DGVContextMenuStrip
        '
        Me.DGVContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectOverlayToolStripMenuItem, Me.ToolStripSeparator19, Me.SearchManagerToolStripMenuItem, Me.SearchToolStripMenuItem, Me.GoToNextToolStripMenuItem, Me.GoToPreviousToolStripMenuItem, Me.RemoveFilterToolStripMenuItem, Me.ToolStripSeparator11, Me.AddStriplineToolStripMenuItem, Me.RemoveStriplineToolStripMenuItem, Me.ToolStripSeparator5, Me.ExportToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.RemoveOverlayToolStripMenuItem, Me.ToolStripSeparator6, Me.OpenComparisonFileToolStripMenuItem, Me.HideComparisonToolStripMenuItem, Me.ToolStripSeparator12, Me.AddCommentToolStripMenuItem, Me.RemoveCommentToolStripMenuItem, Me.ToolStripSeparator7, Me.ConfigureChannelsToolStripMenuItem, Me.ChannelPropertiesToolStripMenuItem, Me.ToolStripSeparator3, Me.ResetZoomToolStripMenuItem, Me.ToolStripComboBox2})
        Me.DGVContextMenuStrip.Name = "ContextMenuStrip1"
        Me.DGVContextMenuStrip.Size = New System.Drawing.Size(208, 489)
        '
        'SelectOverlayToolStripMenuItem
        '
        Me.SelectOverlayToolStripMenuItem.Enabled = False
        Me.SelectOverlayToolStripMenuItem.Name = "SelectOverlayToolStripMenuItem"
        Me.SelectOverlayToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.SelectOverlayToolStripMenuItem.Text = "Select Overlay"
        Me.SelectOverlayToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(204, 6)
        Me.ToolStripSeparator19.Visible = False
        '
        'SearchManagerToolStripMenuItem
        '
        Me.SearchManagerToolStripMenuItem.Name = "SearchManagerToolStripMenuItem"
        Me.SearchManagerToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.SearchManagerToolStripMenuItem.Text = "Filter Manager..."
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Image = CType(resources.GetObject("SearchToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.SearchToolStripMenuItem.Text = "Select Filter"
        '
        'GoToNextToolStripMenuItem
        '
        Me.GoToNextToolStripMenuItem.Enabled = False
        Me.GoToNextToolStripMenuItem.Image = My.Resources.Resources.right_arrow
        Me.GoToNextToolStripMenuItem.Name = "GoToNextToolStripMenuItem"
        Me.GoToNextToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.GoToNextToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.GoToNextToolStripMenuItem.Text = "Go to Next..."
        '
        'GoToPreviousToolStripMenuItem
        '
        Me.GoToPreviousToolStripMenuItem.Enabled = False
        Me.GoToPreviousToolStripMenuItem.Image = My.Resources.Resources.left_arrow
        Me.GoToPreviousToolStripMenuItem.Name = "GoToPreviousToolStripMenuItem"
        Me.GoToPreviousToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.GoToPreviousToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.GoToPreviousToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.GoToPreviousToolStripMenuItem.Text = "Go to Previous..."
        '
        'RemoveFilterToolStripMenuItem
        '
        Me.RemoveFilterToolStripMenuItem.Enabled = False
        Me.RemoveFilterToolStripMenuItem.Image = My.Resources.Resources.red_round_error_warning
        Me.RemoveFilterToolStripMenuItem.Name = "RemoveFilterToolStripMenuItem"
        Me.RemoveFilterToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.RemoveFilterToolStripMenuItem.Text = "Remove Filter..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(204, 6)
        '
        'AddStriplineToolStripMenuItem
        '
        Me.AddStriplineToolStripMenuItem.Name = "AddStriplineToolStripMenuItem"
        Me.AddStriplineToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.AddStriplineToolStripMenuItem.Text = "Add Stripline..."
        '
        'RemoveStriplineToolStripMenuItem
        '
        Me.RemoveStriplineToolStripMenuItem.Name = "RemoveStriplineToolStripMenuItem"
        Me.RemoveStriplineToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.RemoveStriplineToolStripMenuItem.Text = "Remove Stripline..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(204, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Enabled = False
        Me.ExportToolStripMenuItem.Image = My.Resources.Resources._3floppy
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ExportToolStripMenuItem.Text = "&Export Selection..."
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Enabled = False
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy Selection"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Enabled = False
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste Comparison"
        '
        'RemoveOverlayToolStripMenuItem
        '
        Me.RemoveOverlayToolStripMenuItem.Enabled = False
        Me.RemoveOverlayToolStripMenuItem.Name = "RemoveOverlayToolStripMenuItem"
        Me.RemoveOverlayToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.RemoveOverlayToolStripMenuItem.Text = "&Remove Comparison"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(204, 6)
        '
        'OpenComparisonFileToolStripMenuItem
        '
        Me.OpenComparisonFileToolStripMenuItem.Image = CType(resources.GetObject("OpenComparisonFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenComparisonFileToolStripMenuItem.Name = "OpenComparisonFileToolStripMenuItem"
        Me.OpenComparisonFileToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.OpenComparisonFileToolStripMenuItem.Text = "Open Comparison File..."
        '
        'HideComparisonToolStripMenuItem
        '
        Me.HideComparisonToolStripMenuItem.Enabled = False
        Me.HideComparisonToolStripMenuItem.Name = "HideComparisonToolStripMenuItem"
        Me.HideComparisonToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.HideComparisonToolStripMenuItem.Text = "Hide Comparison Data"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(204, 6)
        '
        'AddCommentToolStripMenuItem
        '
        Me.AddCommentToolStripMenuItem.Enabled = False
        Me.AddCommentToolStripMenuItem.Name = "AddCommentToolStripMenuItem"
        Me.AddCommentToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.AddCommentToolStripMenuItem.Text = "Add Comment..."
        '
        'RemoveCommentToolStripMenuItem
        '
        Me.RemoveCommentToolStripMenuItem.Enabled = False
        Me.RemoveCommentToolStripMenuItem.Name = "RemoveCommentToolStripMenuItem"
        Me.RemoveCommentToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.RemoveCommentToolStripMenuItem.Text = "Remove Comment"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(204, 6)
        '
        'ConfigureChannelsToolStripMenuItem
        '
        Me.ConfigureChannelsToolStripMenuItem.Enabled = False
        Me.ConfigureChannelsToolStripMenuItem.Name = "ConfigureChannelsToolStripMenuItem"
        Me.ConfigureChannelsToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ConfigureChannelsToolStripMenuItem.Text = "Add/Remove Channels..."
        '
        'ChannelPropertiesToolStripMenuItem
        '
        Me.ChannelPropertiesToolStripMenuItem.Enabled = False
        Me.ChannelPropertiesToolStripMenuItem.Name = "ChannelPropertiesToolStripMenuItem"
        Me.ChannelPropertiesToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ChannelPropertiesToolStripMenuItem.Text = "View Channel Properties..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(204, 6)
        '
        'ResetZoomToolStripMenuItem
        '
        Me.ResetZoomToolStripMenuItem.Name = "ResetZoomToolStripMenuItem"
        Me.ResetZoomToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ResetZoomToolStripMenuItem.Text = "&Reset Zoom"
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"Exact Data", "Smoothed Data"})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ToolStripComboBox2.Text = "Exact Data"
        '
        'Timer1
        '
        Me.Timer1.Interval = 83
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Log Files (.tsv)|*.tsv|All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.Title = "Datalogger Files"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.HeaderText = "Unit"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'SaveCSVFileDialog1
        '
        Me.SaveCSVFileDialog1.Filter = "Comma Separated Values (.csv)|*.csv|LogWorks Data File (.dif)|*.dif"
        '
        'Timer2
        '
        Me.Timer2.Interval = 84
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.Filter = "Log File (.tsv)|*.tsv"
        Me.SaveFileDialog2.Title = "Datalogger Files"
        '
        'OpenTrendDefinitionDialog
        '
        Me.OpenTrendDefinitionDialog.Filter = "Trending Definition Template (.tdt)|*.tdt|All Files|*.*"
        Me.OpenTrendDefinitionDialog.Title = "Trending Template"
        '
        'SaveTemplateDialog
        '
        Me.SaveTemplateDialog.Filter = "Trending Definition Template (.tdt)|*.tdt|All Files|*.*"
        Me.SaveTemplateDialog.Title = "Save Template File"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer3.Panel1MinSize = 0
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer3.Panel2MinSize = 0
        Me.SplitContainer3.Size = New System.Drawing.Size(41, 210)
        Me.SplitContainer3.SplitterDistance = 25
        Me.SplitContainer3.TabIndex = 0
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = My.MySettings.Default.OptionTreeViewBackColor
        Me.TreeView1.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "OptionTreeViewBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TreeView1.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", My.MySettings.Default, "OptionTreeViewForeColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TreeView1.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "OptionTreeFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = My.MySettings.Default.OptionTreeFontStyle
        Me.TreeView1.ForeColor = My.MySettings.Default.OptionTreeViewForeColor
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        TreeNode11.Name = "C0"
        TreeNode11.Text = "{Disabled}"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode11})
        Me.TreeView1.ShowLines = False
        Me.TreeView1.ShowPlusMinus = False
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(25, 210)
        Me.TreeView1.TabIndex = 12
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer2.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer2.Panel1MinSize = 0
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView2)
        Me.SplitContainer2.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer2.Panel2MinSize = 0
        Me.SplitContainer2.Size = New System.Drawing.Size(25, 210)
        Me.SplitContainer2.SplitterDistance = 25
        Me.SplitContainer2.TabIndex = 7
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = My.MySettings.Default.GDataGridBackColor
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DataLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AvgDataGridView, 0, 1)
        Me.TableLayoutPanel1.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(25, 210)
        Me.TableLayoutPanel1.TabIndex = 38
        '
        'DataLabel
        '
        Me.DataLabel.AutoSize = True
        Me.DataLabel.BackColor = My.MySettings.Default.GDataGridBackColor
        Me.DataLabel.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataLabel.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "GDataGridFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataLabel.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", My.MySettings.Default, "GDataGridFontColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataLabel.Font = My.MySettings.Default.GDataGridFontStyle
        Me.DataLabel.ForeColor = My.MySettings.Default.GDataGridFontColor
        Me.DataLabel.Location = New System.Drawing.Point(3, 0)
        Me.DataLabel.Name = "DataLabel"
        Me.DataLabel.Size = New System.Drawing.Size(19, 18)
        Me.DataLabel.TabIndex = 38
        Me.DataLabel.Text = "None"
        Me.DataLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AvgDataGridView
        '
        Me.AvgDataGridView.AllowUserToAddRows = False
        Me.AvgDataGridView.AllowUserToDeleteRows = False
        Me.AvgDataGridView.AllowUserToResizeColumns = False
        Me.AvgDataGridView.AllowUserToResizeRows = False
        Me.AvgDataGridView.BackgroundColor = My.MySettings.Default.GDataGridBackColor
        Me.AvgDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.AvgDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AvgDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.AvgDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AvgDataGridView.DataBindings.Add(New System.Windows.Forms.Binding("BackgroundColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AvgDataGridView.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "GDataGridFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AvgDataGridView.DataBindings.Add(New System.Windows.Forms.Binding("GridColor", My.MySettings.Default, "GDataGridColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AvgDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AvgDataGridView.EnableHeadersVisualStyles = False
        Me.AvgDataGridView.Font = My.MySettings.Default.GDataGridFontStyle
        Me.AvgDataGridView.GridColor = My.MySettings.Default.GDataGridColor
        Me.AvgDataGridView.Location = New System.Drawing.Point(1, 19)
        Me.AvgDataGridView.Margin = New System.Windows.Forms.Padding(1)
        Me.AvgDataGridView.Name = "AvgDataGridView"
        Me.AvgDataGridView.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.AvgDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.AvgDataGridView.Size = New System.Drawing.Size(23, 190)
        Me.AvgDataGridView.TabIndex = 36
        Me.AvgDataGridView.VirtualMode = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView2.BackgroundColor = My.MySettings.Default.GDataGridBackColor
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.ColumnHeadersVisible = False
        Me.DataGridView2.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "GDataGridFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridView2.DataBindings.Add(New System.Windows.Forms.Binding("BackgroundColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridView2.DataBindings.Add(New System.Windows.Forms.Binding("GridColor", My.MySettings.Default, "GDataGridColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridView2.DataBindings.Add(New System.Windows.Forms.Binding("EnableHeadersVisualStyles", My.MySettings.Default, "GDataGridStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.EnableHeadersVisualStyles = My.MySettings.Default.GDataGridStyle
        Me.DataGridView2.Font = My.MySettings.Default.GDataGridFontStyle
        Me.DataGridView2.GridColor = My.MySettings.Default.GDataGridColor
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Size = New System.Drawing.Size(25, 210)
        Me.DataGridView2.TabIndex = 0
        '
        'XY_ContextMenuStrip
        '
        Me.XY_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XYDataManagerToolStripMenuItem, Me.SelectXYTemplateToolStripMenuItem, Me.ToolStripSeparator20, Me.XAxisDataToolStripMenuItem, Me.XYToolStripComboBox, Me.YAxisDataToolStripMenuItem, Me.ToolStripSeparator13, Me.XYOrderedDataToolStripMenuItem, Me.XYAveragedDataToolStripMenuItem, Me.XYBinCountToolStripComboBox, Me.ToolStripSeparator14, Me.ResetXYZoomToolStripMenuItem})
        Me.XY_ContextMenuStrip.Name = "XY_ContextMenuStrip"
        Me.XY_ContextMenuStrip.Size = New System.Drawing.Size(182, 226)
        '
        'XYDataManagerToolStripMenuItem
        '
        Me.XYDataManagerToolStripMenuItem.Name = "XYDataManagerToolStripMenuItem"
        Me.XYDataManagerToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.XYDataManagerToolStripMenuItem.Text = "X-Y Data Manager..."
        '
        'SelectXYTemplateToolStripMenuItem
        '
        Me.SelectXYTemplateToolStripMenuItem.Name = "SelectXYTemplateToolStripMenuItem"
        Me.SelectXYTemplateToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SelectXYTemplateToolStripMenuItem.Text = "Select X-Y Template"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(178, 6)
        '
        'XAxisDataToolStripMenuItem
        '
        Me.XAxisDataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.X_ToolStripComboBox})
        Me.XAxisDataToolStripMenuItem.Name = "XAxisDataToolStripMenuItem"
        Me.XAxisDataToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.XAxisDataToolStripMenuItem.Text = "X-Axis Data"
        '
        'X_ToolStripComboBox
        '
        Me.X_ToolStripComboBox.Name = "X_ToolStripComboBox"
        Me.X_ToolStripComboBox.Size = New System.Drawing.Size(121, 21)
        '
        'XYToolStripComboBox
        '
        Me.XYToolStripComboBox.Items.AddRange(New Object() {"Line Chart", "Point Chart", "Column Chart (Statistical)", "Error Chart (Averaged)", "Range Column", "Range", "Histogram"})
        Me.XYToolStripComboBox.Name = "XYToolStripComboBox"
        Me.XYToolStripComboBox.Size = New System.Drawing.Size(121, 21)
        Me.XYToolStripComboBox.Text = "Point Chart"
        Me.XYToolStripComboBox.ToolTipText = "Histogram utilizes X-Axis Data channel only."
        '
        'YAxisDataToolStripMenuItem
        '
        Me.YAxisDataToolStripMenuItem.Name = "YAxisDataToolStripMenuItem"
        Me.YAxisDataToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.YAxisDataToolStripMenuItem.Text = "Y-Axis Data"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(178, 6)
        '
        'XYOrderedDataToolStripMenuItem
        '
        Me.XYOrderedDataToolStripMenuItem.Checked = True
        Me.XYOrderedDataToolStripMenuItem.CheckOnClick = True
        Me.XYOrderedDataToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XYOrderedDataToolStripMenuItem.Name = "XYOrderedDataToolStripMenuItem"
        Me.XYOrderedDataToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.XYOrderedDataToolStripMenuItem.Text = "Ordered Data"
        Me.XYOrderedDataToolStripMenuItem.ToolTipText = "Order data by X-Axis value or place points by Time?"
        '
        'XYAveragedDataToolStripMenuItem
        '
        Me.XYAveragedDataToolStripMenuItem.Checked = True
        Me.XYAveragedDataToolStripMenuItem.CheckOnClick = True
        Me.XYAveragedDataToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XYAveragedDataToolStripMenuItem.Name = "XYAveragedDataToolStripMenuItem"
        Me.XYAveragedDataToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.XYAveragedDataToolStripMenuItem.Text = "Averaged Data"
        Me.XYAveragedDataToolStripMenuItem.ToolTipText = "Show averaged Y-Axis values or actual points?"
        '
        'XYBinCountToolStripComboBox
        '
        Me.XYBinCountToolStripComboBox.DropDownWidth = 15
        Me.XYBinCountToolStripComboBox.Enabled = False
        Me.XYBinCountToolStripComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "12", "14", "16", "18", "20", "25", "30", "35", "40"})
        Me.XYBinCountToolStripComboBox.Name = "XYBinCountToolStripComboBox"
        Me.XYBinCountToolStripComboBox.Size = New System.Drawing.Size(121, 21)
        Me.XYBinCountToolStripComboBox.Text = "10"
        Me.XYBinCountToolStripComboBox.ToolTipText = "Histogram Bin Count"
        Me.XYBinCountToolStripComboBox.Visible = False
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(178, 6)
        '
        'ResetXYZoomToolStripMenuItem
        '
        Me.ResetXYZoomToolStripMenuItem.Name = "ResetXYZoomToolStripMenuItem"
        Me.ResetXYZoomToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ResetXYZoomToolStripMenuItem.Text = "Reset XY Zoom"
        '
        'OpenChartTemplateDialog
        '
        Me.OpenChartTemplateDialog.Filter = "Overlay Definition Template (.odt)|*.odt|All Files|*.*"
        Me.OpenChartTemplateDialog.Title = "Table Overlay Template"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainerTrend_Others)
        Me.SplitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Panel1MinSize = 0
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridViewLiveData)
        Me.SplitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(807, 372)
        Me.SplitContainer1.SplitterDistance = 670
        Me.SplitContainer1.TabIndex = 7
        '
        'SplitContainerTrend_Others
        '
        Me.SplitContainerTrend_Others.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerTrend_Others.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerTrend_Others.Name = "SplitContainerTrend_Others"
        Me.SplitContainerTrend_Others.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerTrend_Others.Panel1
        '
        Me.SplitContainerTrend_Others.Panel1.Controls.Add(Me.SplitContainerOverlayXY_Stats)
        Me.SplitContainerTrend_Others.Panel1Collapsed = True
        Me.SplitContainerTrend_Others.Panel1MinSize = 0
        '
        'SplitContainerTrend_Others.Panel2
        '
        Me.SplitContainerTrend_Others.Panel2.Controls.Add(Me.Chart1)
        Me.SplitContainerTrend_Others.Panel2MinSize = 0
        Me.SplitContainerTrend_Others.Size = New System.Drawing.Size(670, 372)
        Me.SplitContainerTrend_Others.SplitterDistance = 210
        Me.SplitContainerTrend_Others.TabIndex = 1
        '
        'SplitContainerOverlayXY_Stats
        '
        Me.SplitContainerOverlayXY_Stats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerOverlayXY_Stats.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerOverlayXY_Stats.Name = "SplitContainerOverlayXY_Stats"
        '
        'SplitContainerOverlayXY_Stats.Panel1
        '
        Me.SplitContainerOverlayXY_Stats.Panel1.Controls.Add(Me.SplitContainerOverlay_XY)
        Me.SplitContainerOverlayXY_Stats.Panel1MinSize = 0
        '
        'SplitContainerOverlayXY_Stats.Panel2
        '
        Me.SplitContainerOverlayXY_Stats.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainerOverlayXY_Stats.Panel2MinSize = 0
        Me.SplitContainerOverlayXY_Stats.Size = New System.Drawing.Size(150, 210)
        Me.SplitContainerOverlayXY_Stats.SplitterDistance = 70
        Me.SplitContainerOverlayXY_Stats.TabIndex = 3
        '
        'SplitContainerOverlay_XY
        '
        Me.SplitContainerOverlay_XY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerOverlay_XY.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerOverlay_XY.Name = "SplitContainerOverlay_XY"
        '
        'SplitContainerOverlay_XY.Panel1
        '
        Me.SplitContainerOverlay_XY.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainerOverlay_XY.Panel1MinSize = 0
        '
        'SplitContainerOverlay_XY.Panel2
        '
        Me.SplitContainerOverlay_XY.Panel2.Controls.Add(Me.Chart3)
        Me.SplitContainerOverlay_XY.Panel2MinSize = 0
        Me.SplitContainerOverlay_XY.Size = New System.Drawing.Size(70, 210)
        Me.SplitContainerOverlay_XY.SplitterDistance = 41
        Me.SplitContainerOverlay_XY.TabIndex = 0
        '
        'Chart3
        '
        Me.Chart3.BackColor = System.Drawing.Color.Empty
        ChartArea1.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea1.AxisX.IsStartedFromZero = False
        ChartArea1.AxisX.MajorTickMark.Size = 2.0!
        ChartArea1.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisX.MinorTickMark.Enabled = True
        ChartArea1.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.AxisX.MinorTickMark.Size = 2.0!
        ChartArea1.AxisY.LabelStyle.Enabled = False
        ChartArea1.AxisY.MajorTickMark.Size = 2.0!
        ChartArea1.AxisY.Maximum = 100.0R
        ChartArea1.AxisY.Minimum = 0.0R
        ChartArea1.AxisY.MinorTickMark.Enabled = True
        ChartArea1.AxisY.MinorTickMark.Interval = 5.0R
        ChartArea1.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.Name = "ChartArea1"
        ChartArea2.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.Horizontal
        ChartArea2.AxisX.Minimum = 0.0R
        ChartArea2.AxisX.MinorTickMark.Enabled = True
        ChartArea2.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.AxisX.MinorTickMark.Size = 2.0!
        ChartArea2.AxisY.Interval = 20.0R
        ChartArea2.AxisY.IntervalOffset = 5.0R
        ChartArea2.AxisY.Maximum = 100.0R
        ChartArea2.AxisY.Minimum = -5.0R
        ChartArea2.AxisY.MinorTickMark.Enabled = True
        ChartArea2.AxisY.MinorTickMark.Interval = 5.0R
        ChartArea2.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.Name = "ChartArea2"
        ChartArea2.Visible = False
        Me.Chart3.ChartAreas.Add(ChartArea1)
        Me.Chart3.ChartAreas.Add(ChartArea2)
        Me.Chart3.ContextMenuStrip = Me.XY_ContextMenuStrip
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.DockedToChartArea = "ChartArea1"
        Legend1.Name = "Legend1"
        Me.Chart3.Legends.Add(Legend1)
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Me.Chart3.Size = New System.Drawing.Size(25, 210)
        Me.Chart3.TabIndex = 2
        Me.Chart3.Text = "Chart3"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = My.MySettings.Default.GDataGridBackColor
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LabelStats, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridViewTabStats, 0, 1)
        Me.TableLayoutPanel2.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(76, 210)
        Me.TableLayoutPanel2.TabIndex = 39
        '
        'LabelStats
        '
        Me.LabelStats.AutoSize = True
        Me.LabelStats.BackColor = My.MySettings.Default.GDataGridBackColor
        Me.LabelStats.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.LabelStats.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "GDataGridFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.LabelStats.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", My.MySettings.Default, "GDataGridFontColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.LabelStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelStats.Font = My.MySettings.Default.GDataGridFontStyle
        Me.LabelStats.ForeColor = My.MySettings.Default.GDataGridFontColor
        Me.LabelStats.Location = New System.Drawing.Point(3, 0)
        Me.LabelStats.Name = "LabelStats"
        Me.LabelStats.Size = New System.Drawing.Size(70, 18)
        Me.LabelStats.TabIndex = 38
        Me.LabelStats.Text = "### Samples @ ### Hz"
        Me.LabelStats.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridViewTabStats
        '
        Me.DataGridViewTabStats.AllowDrop = True
        Me.DataGridViewTabStats.AllowUserToAddRows = False
        Me.DataGridViewTabStats.AllowUserToDeleteRows = False
        Me.DataGridViewTabStats.AllowUserToResizeColumns = False
        Me.DataGridViewTabStats.AllowUserToResizeRows = False
        Me.DataGridViewTabStats.BackgroundColor = My.MySettings.Default.GDataGridBackColor
        Me.DataGridViewTabStats.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewTabStats.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DataGridViewTabStats.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewTabStats.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.DataGridViewTabStats.DataBindings.Add(New System.Windows.Forms.Binding("GridColor", My.MySettings.Default, "GDataGridColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewTabStats.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "GDataGridFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewTabStats.DataBindings.Add(New System.Windows.Forms.Binding("BackgroundColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewTabStats.DataBindings.Add(New System.Windows.Forms.Binding("EnableHeadersVisualStyles", My.MySettings.Default, "GDataGridStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewTabStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewTabStats.EnableHeadersVisualStyles = My.MySettings.Default.GDataGridStyle
        Me.DataGridViewTabStats.Font = My.MySettings.Default.GDataGridFontStyle
        Me.DataGridViewTabStats.GridColor = My.MySettings.Default.GDataGridColor
        Me.DataGridViewTabStats.Location = New System.Drawing.Point(3, 21)
        Me.DataGridViewTabStats.MultiSelect = False
        Me.DataGridViewTabStats.Name = "DataGridViewTabStats"
        Me.DataGridViewTabStats.RowHeadersVisible = False
        Me.DataGridViewTabStats.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewTabStats.Size = New System.Drawing.Size(70, 186)
        Me.DataGridViewTabStats.TabIndex = 3
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = ""
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 20
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn7.Width = 20
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Channel"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Minimum"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn9.Width = 50
        '
        'Column1
        '
        Me.Column1.HeaderText = "Maximum"
        Me.Column1.MinimumWidth = 50
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column1.Width = 50
        '
        'Column2
        '
        Me.Column2.HeaderText = "Average"
        Me.Column2.MinimumWidth = 50
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column2.Width = 50
        '
        'Column3
        '
        Me.Column3.HeaderText = "Count"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column3.Visible = False
        '
        'Column4
        '
        Me.Column4.HeaderText = "Sum"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column4.Visible = False
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.Empty
        ChartArea3.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea3.AxisX.MajorTickMark.Size = 2.0!
        ChartArea3.AxisX.Minimum = 0.0R
        ChartArea3.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea3.AxisX.MinorTickMark.Enabled = True
        ChartArea3.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea3.AxisX.MinorTickMark.Size = 2.0!
        CustomLabel1.Text = "150"
        CustomLabel1.ToPosition = 150.0R
        CustomLabel2.Text = "50"
        CustomLabel2.ToPosition = 50.0R
        CustomLabel3.RowIndex = 1
        CustomLabel3.Text = "51"
        CustomLabel3.ToPosition = 51.0R
        CustomLabel4.RowIndex = 3
        CustomLabel4.Text = "52"
        CustomLabel4.ToPosition = 52.0R
        ChartArea3.AxisY.CustomLabels.Add(CustomLabel1)
        ChartArea3.AxisY.CustomLabels.Add(CustomLabel2)
        ChartArea3.AxisY.CustomLabels.Add(CustomLabel3)
        ChartArea3.AxisY.CustomLabels.Add(CustomLabel4)
        ChartArea3.AxisY.Interval = 20.0R
        ChartArea3.AxisY.IntervalOffset = 5.0R
        ChartArea3.AxisY.IsLabelAutoFit = False
        ChartArea3.AxisY.LabelStyle.Enabled = False
        ChartArea3.AxisY.MajorTickMark.Size = 2.0!
        ChartArea3.AxisY.Maximum = 100.0R
        ChartArea3.AxisY.Minimum = -5.0R
        ChartArea3.AxisY.MinorTickMark.Enabled = True
        ChartArea3.AxisY.MinorTickMark.Interval = 5.0R
        ChartArea3.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        StripLine1.BorderColor = System.Drawing.Color.Red
        StripLine1.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
        StripLine1.BorderWidth = 2
        StripLine1.IntervalOffset = 50.0R
        ChartArea3.AxisY.StripLines.Add(StripLine1)
        ChartArea3.Name = "ChartArea1"
        ChartArea10.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea10.AxisX.Minimum = 0.0R
        ChartArea10.AxisX.MinorTickMark.Enabled = True
        ChartArea10.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea10.AxisX.MinorTickMark.Size = 2.0!
        ChartArea10.AxisY.Interval = 20.0R
        ChartArea10.AxisY.IntervalOffset = 5.0R
        ChartArea10.AxisY.Maximum = 100.0R
        ChartArea10.AxisY.Minimum = -5.0R
        ChartArea10.AxisY.MinorTickMark.Enabled = True
        ChartArea10.AxisY.MinorTickMark.Interval = 5.0R
        ChartArea10.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea10.Name = "ChartArea2"
        ChartArea10.Visible = False
        Me.Chart1.ChartAreas.Add(ChartArea3)
        Me.Chart1.ChartAreas.Add(ChartArea10)
        Me.Chart1.ContextMenuStrip = Me.DGVContextMenuStrip
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend3.DockedToChartArea = "ChartArea1"
        Legend3.Name = "Legend1"
        LegendCell1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        LegendCell1.Name = "Cell1"
        LegendCell1.Text = "Selection: 00:00:00.000"
        LegendItem2.Cells.Add(LegendCell1)
        Legend2.CustomItems.Add(LegendItem2)
        Legend2.DockedToChartArea = "ChartArea1"
        Legend2.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend2.Name = "Legend2"
        Me.Chart1.Legends.Add(Legend3)
        Me.Chart1.Legends.Add(Legend2)
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series1.Legend = "Legend1"
        Series1.MarkerBorderColor = System.Drawing.Color.LightGray
        Series1.MarkerColor = System.Drawing.Color.Gold
        Series1.MarkerSize = 12
        Series1.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Diamond
        Series1.Name = "Series1"
        Series2.ChartArea = "ChartArea2"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series2.Legend = "Legend1"
        Series2.MarkerBorderColor = System.Drawing.Color.LightGray
        Series2.MarkerColor = System.Drawing.Color.Gold
        Series2.MarkerSize = 12
        Series2.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Diamond
        Series2.Name = "Series2"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(670, 372)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'DataGridViewLiveData
        '
        Me.DataGridViewLiveData.AllowDrop = True
        Me.DataGridViewLiveData.AllowUserToAddRows = False
        Me.DataGridViewLiveData.AllowUserToDeleteRows = False
        Me.DataGridViewLiveData.AllowUserToResizeColumns = False
        Me.DataGridViewLiveData.AllowUserToResizeRows = False
        Me.DataGridViewLiveData.BackgroundColor = My.MySettings.Default.GDataGridBackColor
        Me.DataGridViewLiveData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewLiveData.ColumnHeadersVisible = False
        Me.DataGridViewLiveData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColorColumn, Me.Channel, Me.Value})
        Me.DataGridViewLiveData.DataBindings.Add(New System.Windows.Forms.Binding("GridColor", My.MySettings.Default, "GDataGridColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewLiveData.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "GDataGridFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewLiveData.DataBindings.Add(New System.Windows.Forms.Binding("BackgroundColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewLiveData.DataBindings.Add(New System.Windows.Forms.Binding("EnableHeadersVisualStyles", My.MySettings.Default, "GDataGridStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewLiveData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewLiveData.EnableHeadersVisualStyles = My.MySettings.Default.GDataGridStyle
        Me.DataGridViewLiveData.Font = My.MySettings.Default.GDataGridFontStyle
        Me.DataGridViewLiveData.GridColor = My.MySettings.Default.GDataGridColor
        Me.DataGridViewLiveData.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewLiveData.MultiSelect = False
        Me.DataGridViewLiveData.Name = "DataGridViewLiveData"
        Me.DataGridViewLiveData.RowHeadersVisible = False
        Me.DataGridViewLiveData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewLiveData.Size = New System.Drawing.Size(133, 372)
        Me.DataGridViewLiveData.TabIndex = 2
        '
        'Color
        '
        Me.ColorColumn.HeaderText = ""
        Me.ColorColumn.MinimumWidth = 20
        Me.ColorColumn.Name = "Color"
        Me.ColorColumn.ReadOnly = True
        Me.ColorColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.ColorColumn.Width = 20
        '
        'Channel
        '
        Me.Channel.HeaderText = "Channel"
        Me.Channel.MinimumWidth = 50
        Me.Channel.Name = "Channel"
        Me.Channel.ReadOnly = True
        Me.Channel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Channel.Width = 50
        '
        'Value
        '
        Me.Value.HeaderText = "Value"
        Me.Value.MinimumWidth = 100
        Me.Value.Name = "Value"
        Me.Value.ReadOnly = True
        Me.Value.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'OpenMathDialog
        '
        Me.OpenMathDialog.Filter = "Math Channel Definition (.vmc, .jmc)|*.vmc;*.jmc|All Files|*.*"
        Me.OpenMathDialog.Title = "Math Definition File"
        '
        'LiveData_ContextMenuStrip
        '
        Me.LiveData_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditChannelPropertiesToolStripMenuItem})
        Me.LiveData_ContextMenuStrip.Name = "LiveData_ContextMenuStrip"
        Me.LiveData_ContextMenuStrip.Size = New System.Drawing.Size(199, 26)
        '
        'EditChannelPropertiesToolStripMenuItem
        '
        Me.EditChannelPropertiesToolStripMenuItem.Name = "EditChannelPropertiesToolStripMenuItem"
        Me.EditChannelPropertiesToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.EditChannelPropertiesToolStripMenuItem.Text = "Edit Channel Properties..."
        '
        'Overlay_ContextMenuStrip
        '
        Me.Overlay_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdjustToolStripMenuItem, Me.ToolStripComboBox1, Me.ToolStripSeparator9, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripSeparator10, Me.ToolStripMenuItem4})
        Me.Overlay_ContextMenuStrip.Name = "Overlay_ContextMenuStrip"
        Me.Overlay_ContextMenuStrip.Size = New System.Drawing.Size(182, 129)
        '
        'AdjustToolStripMenuItem
        '
        Me.AdjustToolStripMenuItem.Name = "AdjustToolStripMenuItem"
        Me.AdjustToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AdjustToolStripMenuItem.Text = "Adjust Linked Table..."
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Enabled = False
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Manual", "Automatic"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ToolStripComboBox1.Text = "Manual"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(178, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem2.Text = "Block Cells"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Enabled = False
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem3.Text = "Unblock Cells"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(178, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Enabled = False
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem4.Text = "Delete Values"
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.IsSplitterFixed = True
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 36)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        Me.SplitContainerMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerMain.Panel1MinSize = 0
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainerMain.Panel2Collapsed = True
        Me.SplitContainerMain.Panel2MinSize = 0
        Me.SplitContainerMain.Size = New System.Drawing.Size(807, 372)
        Me.SplitContainerMain.SplitterDistance = 161
        Me.SplitContainerMain.SplitterWidth = 8
        Me.SplitContainerMain.TabIndex = 8
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.Chart2)
        Me.SplitContainer5.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer5.Panel1MinSize = 0
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.DataGridViewOverlayData)
        Me.SplitContainer5.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer5.Panel2MinSize = 0
        Me.SplitContainer5.Size = New System.Drawing.Size(150, 46)
        Me.SplitContainer5.SplitterDistance = 25
        Me.SplitContainer5.SplitterWidth = 7
        Me.SplitContainer5.TabIndex = 8
        '
        'Chart2
        '
        Me.Chart2.BackColor = System.Drawing.Color.Empty
        ChartArea6.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea6.AxisX.MajorTickMark.Size = 2.0!
        ChartArea6.AxisX.Minimum = 0.0R
        ChartArea6.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea6.AxisX.MinorTickMark.Enabled = True
        ChartArea6.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea6.AxisX.MinorTickMark.Size = 2.0!
        ChartArea6.AxisY.Interval = 20.0R
        ChartArea6.AxisY.IntervalOffset = 5.0R
        ChartArea6.AxisY.LabelStyle.Enabled = False
        ChartArea6.AxisY.MajorTickMark.Size = 2.0!
        ChartArea6.AxisY.Maximum = 100.0R
        ChartArea6.AxisY.Minimum = -5.0R
        ChartArea6.AxisY.MinorTickMark.Enabled = True
        ChartArea6.AxisY.MinorTickMark.Interval = 5.0R
        ChartArea6.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        StripLine3.BorderColor = System.Drawing.Color.Red
        StripLine3.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
        StripLine3.BorderWidth = 2
        StripLine3.IntervalOffset = 50.0R
        ChartArea6.AxisY.StripLines.Add(StripLine3)
        ChartArea6.Name = "ChartArea1"
        ChartArea7.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea7.AxisX.Minimum = 0.0R
        ChartArea7.AxisX.MinorTickMark.Enabled = True
        ChartArea7.AxisX.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea7.AxisX.MinorTickMark.Size = 2.0!
        ChartArea7.AxisY.Interval = 20.0R
        ChartArea7.AxisY.IntervalOffset = 5.0R
        ChartArea7.AxisY.Maximum = 100.0R
        ChartArea7.AxisY.Minimum = -5.0R
        ChartArea7.AxisY.MinorTickMark.Enabled = True
        ChartArea7.AxisY.MinorTickMark.Interval = 5.0R
        ChartArea7.AxisY.MinorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea7.Name = "ChartArea2"
        ChartArea7.Visible = False
        Me.Chart2.ChartAreas.Add(ChartArea6)
        Me.Chart2.ChartAreas.Add(ChartArea7)
        Me.Chart2.ContextMenuStrip = Me.ComparisionContextMenuStrip
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.DockedToChartArea = "ChartArea1"
        Legend4.Enabled = False
        Legend4.Name = "Legend1"
        LegendCell3.Name = "Cell1"
        LegendCell3.Text = "Selection: 00:00:00.000"
        LegendItem3.Cells.Add(LegendCell3)
        Legend6.CustomItems.Add(LegendItem3)
        Legend6.DockedToChartArea = "ChartArea1"
        Legend6.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend6.Name = "Legend2"
        Me.Chart2.Legends.Add(Legend4)
        Me.Chart2.Legends.Add(Legend6)
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series5.Legend = "Legend1"
        Series5.MarkerBorderColor = System.Drawing.Color.LightGray
        Series5.MarkerColor = System.Drawing.Color.Gold
        Series5.MarkerSize = 12
        Series5.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Diamond
        Series5.Name = "Series1"
        Series6.ChartArea = "ChartArea2"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series6.Legend = "Legend1"
        Series6.MarkerBorderColor = System.Drawing.Color.LightGray
        Series6.MarkerColor = System.Drawing.Color.Gold
        Series6.MarkerSize = 12
        Series6.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Diamond
        Series6.Name = "Series2"
        Me.Chart2.Series.Add(Series5)
        Me.Chart2.Series.Add(Series6)
        Me.Chart2.Size = New System.Drawing.Size(25, 46)
        Me.Chart2.TabIndex = 0
        Me.Chart2.Text = "Chart2"
        '
        'ComparisionContextMenuStrip
        '
        Me.ComparisionContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem2, Me.ToolStripSeparator15, Me.ToolStripMenuItem14, Me.HideComparisonToolStripMenuItem2, Me.ToolStripSeparator18, Me.ResetToolStripMenuItem2})
        Me.ComparisionContextMenuStrip.Name = "ContextMenuStrip1"
        Me.ComparisionContextMenuStrip.Size = New System.Drawing.Size(191, 104)
        '
        'CopyToolStripMenuItem2
        '
        Me.CopyToolStripMenuItem2.Enabled = False
        Me.CopyToolStripMenuItem2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem2.Name = "CopyToolStripMenuItem2"
        Me.CopyToolStripMenuItem2.Size = New System.Drawing.Size(190, 22)
        Me.CopyToolStripMenuItem2.Text = "Copy Selection"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(187, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem14.Text = "Open Comparison File..."
        '
        'HideComparisonToolStripMenuItem2
        '
        Me.HideComparisonToolStripMenuItem2.Enabled = False
        Me.HideComparisonToolStripMenuItem2.Name = "HideComparisonToolStripMenuItem2"
        Me.HideComparisonToolStripMenuItem2.Size = New System.Drawing.Size(190, 22)
        Me.HideComparisonToolStripMenuItem2.Text = "Hide Comparison Data"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(187, 6)
        '
        'ResetToolStripMenuItem2
        '
        Me.ResetToolStripMenuItem2.Name = "ResetToolStripMenuItem2"
        Me.ResetToolStripMenuItem2.Size = New System.Drawing.Size(190, 22)
        Me.ResetToolStripMenuItem2.Text = "Reset Zoom"
        '
        'DataGridViewOverlayData
        '
        Me.DataGridViewOverlayData.AllowDrop = True
        Me.DataGridViewOverlayData.AllowUserToAddRows = False
        Me.DataGridViewOverlayData.AllowUserToDeleteRows = False
        Me.DataGridViewOverlayData.AllowUserToResizeColumns = False
        Me.DataGridViewOverlayData.AllowUserToResizeRows = False
        Me.DataGridViewOverlayData.BackgroundColor = My.MySettings.Default.GDataGridBackColor
        Me.DataGridViewOverlayData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewOverlayData.ColumnHeadersVisible = False
        Me.DataGridViewOverlayData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.DataGridViewOverlayData.ContextMenuStrip = Me.ComparisionContextMenuStrip
        Me.DataGridViewOverlayData.DataBindings.Add(New System.Windows.Forms.Binding("BackgroundColor", My.MySettings.Default, "GDataGridBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewOverlayData.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "GDataGridFontStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewOverlayData.DataBindings.Add(New System.Windows.Forms.Binding("GridColor", My.MySettings.Default, "GDataGridColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewOverlayData.DataBindings.Add(New System.Windows.Forms.Binding("EnableHeadersVisualStyles", My.MySettings.Default, "GDataGridStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataGridViewOverlayData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewOverlayData.EnableHeadersVisualStyles = My.MySettings.Default.GDataGridStyle
        Me.DataGridViewOverlayData.Font = My.MySettings.Default.GDataGridFontStyle
        Me.DataGridViewOverlayData.GridColor = My.MySettings.Default.GDataGridColor
        Me.DataGridViewOverlayData.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewOverlayData.MultiSelect = False
        Me.DataGridViewOverlayData.Name = "DataGridViewOverlayData"
        Me.DataGridViewOverlayData.RowHeadersVisible = False
        Me.DataGridViewOverlayData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewOverlayData.Size = New System.Drawing.Size(118, 46)
        Me.DataGridViewOverlayData.TabIndex = 2
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 20
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn4.Width = 20
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Channel"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn5.Width = 50
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'frmDatalogger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(807, 430)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmDatalogger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Data & Analysis"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.DGVContextMenuStrip.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.AvgDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XY_ContextMenuStrip.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainerTrend_Others.Panel1.ResumeLayout(False)
        Me.SplitContainerTrend_Others.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerTrend_Others, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerTrend_Others.ResumeLayout(False)
        Me.SplitContainerOverlayXY_Stats.Panel1.ResumeLayout(False)
        Me.SplitContainerOverlayXY_Stats.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerOverlayXY_Stats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerOverlayXY_Stats.ResumeLayout(False)
        Me.SplitContainerOverlay_XY.Panel1.ResumeLayout(False)
        Me.SplitContainerOverlay_XY.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerOverlay_XY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerOverlay_XY.ResumeLayout(False)
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.DataGridViewTabStats, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewLiveData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LiveData_ContextMenuStrip.ResumeLayout(False)
        Me.Overlay_ContextMenuStrip.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ComparisionContextMenuStrip.ResumeLayout(False)
        CType(Me.DataGridViewOverlayData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
