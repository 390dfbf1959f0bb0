Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DockPanelSkin1 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin()
        Dim AutoHideStripSkin1 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin()
        Dim DockPanelGradient1 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient1 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripSkin1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin()
        Dim DockPaneStripGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient()
        Dim TabGradient2 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient2 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient3 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripToolWindowGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient()
        Dim TabGradient4 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient5 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient3 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient6 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient7 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Me.OpenHandlerDialog = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.AquisitionToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.EmulatorToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.VersionToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ModifiedToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenCalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenHandlerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Recent2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoLoadRulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditDefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDefToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadMathChannelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NavigationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataloggingWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGaugesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.DashboardManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectDashboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastSavedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.HardwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BelrivoProductsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InnovateMotorsportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ECUDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RS232DataScriptableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisconnectAllDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectionManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComparisonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToTunerExpressFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateCalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.TestButtonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScriptEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HexEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoopbackTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.BatteryStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScriptsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScriptManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontallyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticallyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TunerExpressManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LicensingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GlobalShortcutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrmDataloggerScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrmDataloggerRecordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.MiscBackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GoToTablesModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToParametersModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToDataModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DockPanel1 = New WeifenLuo.WinFormsUI.Docking.DockPanel()
        Me.StatusStrip.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenHandlerDialog
        '
        Me.OpenHandlerDialog.Filter = "Data File Handler (.vdh, .jdh)|*.vdh;*.jdh|All Files|*.*"
        Me.OpenHandlerDialog.Title = "Open Data Handler"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "Data File (.bin)|*.bin|All Files|*.*"
        Me.OpenFileDialog.Title = "Open Data File"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AquisitionToolStripStatusLabel, Me.EmulatorToolStripStatusLabel, Me.VersionToolStripStatusLabel, Me.ModifiedToolStripStatusLabel, Me.ProgressLabel, Me.ToolStripProgressBar})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 347)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(694, 22)
        Me.StatusStrip.TabIndex = 25
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'AquisitionToolStripStatusLabel
        '
        Me.AquisitionToolStripStatusLabel.BackColor = System.Drawing.Color.Red
        Me.AquisitionToolStripStatusLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AquisitionToolStripStatusLabel.Name = "AquisitionToolStripStatusLabel"
        Me.AquisitionToolStripStatusLabel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.AquisitionToolStripStatusLabel.Size = New System.Drawing.Size(73, 17)
        Me.AquisitionToolStripStatusLabel.Text = "Aquisition"
        '
        'EmulatorToolStripStatusLabel
        '
        Me.EmulatorToolStripStatusLabel.BackColor = System.Drawing.Color.Red
        Me.EmulatorToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.EmulatorToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.EmulatorToolStripStatusLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmulatorToolStripStatusLabel.Name = "EmulatorToolStripStatusLabel"
        Me.EmulatorToolStripStatusLabel.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.EmulatorToolStripStatusLabel.Size = New System.Drawing.Size(76, 17)
        Me.EmulatorToolStripStatusLabel.Text = "Emulator"
        '
        'VersionToolStripStatusLabel
        '
        Me.VersionToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.VersionToolStripStatusLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionToolStripStatusLabel.Name = "VersionToolStripStatusLabel"
        Me.VersionToolStripStatusLabel.Size = New System.Drawing.Size(52, 17)
        Me.VersionToolStripStatusLabel.Text = "Version:"
        '
        'ModifiedToolStripStatusLabel
        '
        Me.ModifiedToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ModifiedToolStripStatusLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModifiedToolStripStatusLabel.ForeColor = System.Drawing.Color.Red
        Me.ModifiedToolStripStatusLabel.Name = "ModifiedToolStripStatusLabel"
        Me.ModifiedToolStripStatusLabel.Size = New System.Drawing.Size(478, 17)
        Me.ModifiedToolStripStatusLabel.Spring = True
        Me.ModifiedToolStripStatusLabel.Text = "*Modified"
        Me.ModifiedToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressLabel
        '
        Me.ProgressLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ProgressLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressLabel.Name = "ProgressLabel"
        Me.ProgressLabel.Size = New System.Drawing.Size(90, 17)
        Me.ProgressLabel.Text = "Progress Label"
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
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DataToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HardwareToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.EditToolStripMenuItem, Me.ScriptsToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem, Me.GlobalShortcutsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.MdiWindowListItem = Me.WindowToolStripMenuItem
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(694, 24)
        Me.MenuStrip1.TabIndex = 27
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenCalToolStripMenuItem, Me.ToolStripSeparator7, Me.OpenToolStripMenuItem, Me.RecentToolStripMenuItem, Me.CloseFileToolStripMenuItem, Me.toolStripSeparator, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.toolStripSeparator1, Me.OpenHandlerToolStripMenuItem, Me.Recent2ToolStripMenuItem, Me.AutoLoadRulesToolStripMenuItem, Me.toolStripSeparator2, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.ToolStripSeparator12, Me.PropertiesToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Enabled = False
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        Me.NewToolStripMenuItem.Visible = False
        '
        'OpenCalToolStripMenuItem
        '
        Me.OpenCalToolStripMenuItem.Enabled = False
        Me.OpenCalToolStripMenuItem.Image = CType(resources.GetObject("OpenCalToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenCalToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenCalToolStripMenuItem.Name = "OpenCalToolStripMenuItem"
        Me.OpenCalToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenCalToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.OpenCalToolStripMenuItem.Text = "&Open Calibration"
        Me.OpenCalToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(202, 6)
        Me.ToolStripSeparator7.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.OpenToolStripMenuItem.Text = "Open &Data File"
        '
        'RecentToolStripMenuItem
        '
        Me.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem"
        Me.RecentToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.RecentToolStripMenuItem.Text = "Recent Files"
        '
        'CloseFileToolStripMenuItem
        '
        Me.CloseFileToolStripMenuItem.Enabled = False
        Me.CloseFileToolStripMenuItem.Image = CType(resources.GetObject("CloseFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CloseFileToolStripMenuItem.Name = "CloseFileToolStripMenuItem"
        Me.CloseFileToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.CloseFileToolStripMenuItem.Text = "Close File"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(202, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Enabled = False
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(202, 6)
        '
        'OpenHandlerToolStripMenuItem
        '
        Me.OpenHandlerToolStripMenuItem.Image = CType(resources.GetObject("OpenHandlerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenHandlerToolStripMenuItem.Name = "OpenHandlerToolStripMenuItem"
        Me.OpenHandlerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.OpenHandlerToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.OpenHandlerToolStripMenuItem.Text = "Open Data &Handler"
        '
        'Recent2ToolStripMenuItem
        '
        Me.Recent2ToolStripMenuItem.Name = "Recent2ToolStripMenuItem"
        Me.Recent2ToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.Recent2ToolStripMenuItem.Text = "Recent Handlers"
        '
        'AutoLoadRulesToolStripMenuItem
        '
        Me.AutoLoadRulesToolStripMenuItem.Image = My.Resources.Resources.edit
        Me.AutoLoadRulesToolStripMenuItem.Name = "AutoLoadRulesToolStripMenuItem"
        Me.AutoLoadRulesToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AutoLoadRulesToolStripMenuItem.Text = "Auto Load Rules..."
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(202, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Image = My.Resources.Resources.Send
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ExportToolStripMenuItem.Text = "Export Data..."
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Image = My.Resources.Resources.Recieve
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ImportToolStripMenuItem.Text = "Import Data..."
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(202, 6)
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Image = CType(resources.GetObject("PropertiesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'DataToolStripMenuItem
        '
        Me.DataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataOpenToolStripMenuItem, Me.ToolStripMenuItem2, Me.DataSaveToolStripMenuItem, Me.ToolStripMenuItem5, Me.DataCloseToolStripMenuItem, Me.ToolStripSeparator17, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.EditDefToolStripMenuItem, Me.SaveDefToolStripMenuItem, Me.LoadMathChannelsToolStripMenuItem, Me.ToolStripSeparator18, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11})
        Me.DataToolStripMenuItem.Name = "DataToolStripMenuItem"
        Me.DataToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
        Me.DataToolStripMenuItem.Text = "&Data"
        '
        'DataOpenToolStripMenuItem
        '
        Me.DataOpenToolStripMenuItem.Image = CType(resources.GetObject("DataOpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DataOpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DataOpenToolStripMenuItem.Name = "DataOpenToolStripMenuItem"
        Me.DataOpenToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.DataOpenToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.DataOpenToolStripMenuItem.Text = "&Open Trending Data"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem2.Text = "Recent Files"
        '
        'DataSaveToolStripMenuItem
        '
        Me.DataSaveToolStripMenuItem.Enabled = False
        Me.DataSaveToolStripMenuItem.Image = CType(resources.GetObject("DataSaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DataSaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DataSaveToolStripMenuItem.Name = "DataSaveToolStripMenuItem"
        Me.DataSaveToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.DataSaveToolStripMenuItem.Text = "&Save Trending File"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Enabled = False
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem5.Text = "Save &As"
        '
        'DataCloseToolStripMenuItem
        '
        Me.DataCloseToolStripMenuItem.Enabled = False
        Me.DataCloseToolStripMenuItem.Image = CType(resources.GetObject("DataCloseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DataCloseToolStripMenuItem.Name = "DataCloseToolStripMenuItem"
        Me.DataCloseToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.DataCloseToolStripMenuItem.Text = "Close Trending File"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(189, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Enabled = False
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem6.Text = "Open Trending Template"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Enabled = False
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem7.Text = "Recent Templates"
        '
        'EditDefToolStripMenuItem
        '
        Me.EditDefToolStripMenuItem.Enabled = False
        Me.EditDefToolStripMenuItem.Image = CType(resources.GetObject("EditDefToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditDefToolStripMenuItem.Name = "EditDefToolStripMenuItem"
        Me.EditDefToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.EditDefToolStripMenuItem.Text = "Edit Trend Template"
        '
        'SaveDefToolStripMenuItem
        '
        Me.SaveDefToolStripMenuItem.Enabled = False
        Me.SaveDefToolStripMenuItem.Image = CType(resources.GetObject("SaveDefToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveDefToolStripMenuItem.Name = "SaveDefToolStripMenuItem"
        Me.SaveDefToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SaveDefToolStripMenuItem.Text = "Save Trend Template"
        '
        'LoadMathChannelsToolStripMenuItem
        '
        Me.LoadMathChannelsToolStripMenuItem.Enabled = False
        Me.LoadMathChannelsToolStripMenuItem.Name = "LoadMathChannelsToolStripMenuItem"
        Me.LoadMathChannelsToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.LoadMathChannelsToolStripMenuItem.Text = "Load Math Channels"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(189, 6)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Enabled = False
        Me.ToolStripMenuItem8.Image = CType(resources.GetObject("ToolStripMenuItem8.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem8.Text = "Open Overlay Template"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Enabled = False
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem9.Text = "Recent Templates"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Enabled = False
        Me.ToolStripMenuItem10.Image = CType(resources.GetObject("ToolStripMenuItem10.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem10.Text = "Edit Overlay Template"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Enabled = False
        Me.ToolStripMenuItem11.Image = CType(resources.GetObject("ToolStripMenuItem11.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem11.Text = "Save Overlay Template"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NavigationToolStripMenuItem, Me.TableWindowToolStripMenuItem, Me.OptionWindowToolStripMenuItem, Me.DataloggingWindowToolStripMenuItem, Me.DataGaugesToolStripMenuItem, Me.ToolStripSeparator6, Me.ViewAllToolStripMenuItem, Me.ToolStripSeparator14, Me.DashboardManagerToolStripMenuItem, Me.SelectDashboardToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ViewToolStripMenuItem.Text = "Views"
        '
        'NavigationToolStripMenuItem
        '
        Me.NavigationToolStripMenuItem.Image = My.Resources.Resources.google_navigation_icon_11465
        Me.NavigationToolStripMenuItem.Name = "NavigationToolStripMenuItem"
        Me.NavigationToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.NavigationToolStripMenuItem.Text = "Navigation Panel"
        '
        'TableWindowToolStripMenuItem
        '
        Me.TableWindowToolStripMenuItem.Image = CType(resources.GetObject("TableWindowToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TableWindowToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.TableWindowToolStripMenuItem.Name = "TableWindowToolStripMenuItem"
        Me.TableWindowToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TableWindowToolStripMenuItem.Tag = "Not Checked"
        Me.TableWindowToolStripMenuItem.Text = "Table Module"
        '
        'OptionWindowToolStripMenuItem
        '
        Me.OptionWindowToolStripMenuItem.Image = My.Resources.Resources._500px_Notepad_icon_svg_
        Me.OptionWindowToolStripMenuItem.Name = "OptionWindowToolStripMenuItem"
        Me.OptionWindowToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.OptionWindowToolStripMenuItem.Tag = "Not Checked"
        Me.OptionWindowToolStripMenuItem.Text = "Parameter Module"
        '
        'DataloggingWindowToolStripMenuItem
        '
        Me.DataloggingWindowToolStripMenuItem.Image = CType(resources.GetObject("DataloggingWindowToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DataloggingWindowToolStripMenuItem.Name = "DataloggingWindowToolStripMenuItem"
        Me.DataloggingWindowToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DataloggingWindowToolStripMenuItem.Tag = "Not Checked"
        Me.DataloggingWindowToolStripMenuItem.Text = "Data Module"
        '
        'DataGaugesToolStripMenuItem
        '
        Me.DataGaugesToolStripMenuItem.Image = My.Resources.Resources.gauge_icon
        Me.DataGaugesToolStripMenuItem.Name = "DataGaugesToolStripMenuItem"
        Me.DataGaugesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DataGaugesToolStripMenuItem.Text = "Data Gauges"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(180, 6)
        '
        'ViewAllToolStripMenuItem
        '
        Me.ViewAllToolStripMenuItem.Image = CType(resources.GetObject("ViewAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewAllToolStripMenuItem.Name = "ViewAllToolStripMenuItem"
        Me.ViewAllToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ViewAllToolStripMenuItem.Text = "View &All..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(180, 6)
        '
        'DashboardManagerToolStripMenuItem
        '
        Me.DashboardManagerToolStripMenuItem.Image = CType(resources.GetObject("DashboardManagerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DashboardManagerToolStripMenuItem.Name = "DashboardManagerToolStripMenuItem"
        Me.DashboardManagerToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DashboardManagerToolStripMenuItem.Text = "Dashboard Manager..."
        '
        'SelectDashboardToolStripMenuItem
        '
        Me.SelectDashboardToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LastSavedToolStripMenuItem, Me.ToolStripSeparator15})
        Me.SelectDashboardToolStripMenuItem.Name = "SelectDashboardToolStripMenuItem"
        Me.SelectDashboardToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.SelectDashboardToolStripMenuItem.Text = "Select Dashboard"
        '
        'LastSavedToolStripMenuItem
        '
        Me.LastSavedToolStripMenuItem.Image = CType(resources.GetObject("LastSavedToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LastSavedToolStripMenuItem.Name = "LastSavedToolStripMenuItem"
        Me.LastSavedToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.LastSavedToolStripMenuItem.Text = "Last Saved"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(124, 6)
        '
        'HardwareToolStripMenuItem
        '
        Me.HardwareToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BelrivoProductsToolStripMenuItem, Me.InnovateMotorsportsToolStripMenuItem, Me.ECUDataToolStripMenuItem, Me.RS232DataScriptableToolStripMenuItem, Me.ToolStripSeparator16, Me.DisconnectAllDevicesToolStripMenuItem, Me.ConnectionManagerToolStripMenuItem, Me.SelectConnectionToolStripMenuItem})
        Me.HardwareToolStripMenuItem.Name = "HardwareToolStripMenuItem"
        Me.HardwareToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.HardwareToolStripMenuItem.Text = "Hardware"
        '
        'BelrivoProductsToolStripMenuItem
        '
        Me.BelrivoProductsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BelrivoProductsToolStripMenuItem.Image = My.Resources.Resources.belrivo_icon
        Me.BelrivoProductsToolStripMenuItem.Name = "BelrivoProductsToolStripMenuItem"
        Me.BelrivoProductsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.BelrivoProductsToolStripMenuItem.Text = "Belrivo Products"
        '
        'InnovateMotorsportsToolStripMenuItem
        '
        Me.InnovateMotorsportsToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.InnovateMotorsportsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.InnovateMotorsportsToolStripMenuItem.Image = My.Resources.Resources.LMConfig2
        Me.InnovateMotorsportsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.InnovateMotorsportsToolStripMenuItem.Name = "InnovateMotorsportsToolStripMenuItem"
        Me.InnovateMotorsportsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.InnovateMotorsportsToolStripMenuItem.Text = "Innovate Motorsports"
        '
        'ECUDataToolStripMenuItem
        '
        Me.ECUDataToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ECUDataToolStripMenuItem.Name = "ECUDataToolStripMenuItem"
        Me.ECUDataToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ECUDataToolStripMenuItem.Text = "RS-232 Data (Link to File)"
        '
        'RS232DataScriptableToolStripMenuItem
        '
        Me.RS232DataScriptableToolStripMenuItem.Enabled = False
        Me.RS232DataScriptableToolStripMenuItem.Name = "RS232DataScriptableToolStripMenuItem"
        Me.RS232DataScriptableToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.RS232DataScriptableToolStripMenuItem.Text = "RS-232 Data (Scriptable)"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(193, 6)
        '
        'DisconnectAllDevicesToolStripMenuItem
        '
        Me.DisconnectAllDevicesToolStripMenuItem.Image = CType(resources.GetObject("DisconnectAllDevicesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DisconnectAllDevicesToolStripMenuItem.Name = "DisconnectAllDevicesToolStripMenuItem"
        Me.DisconnectAllDevicesToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DisconnectAllDevicesToolStripMenuItem.Text = "Disconnect All Devices..."
        '
        'ConnectionManagerToolStripMenuItem
        '
        Me.ConnectionManagerToolStripMenuItem.Image = CType(resources.GetObject("ConnectionManagerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConnectionManagerToolStripMenuItem.Name = "ConnectionManagerToolStripMenuItem"
        Me.ConnectionManagerToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ConnectionManagerToolStripMenuItem.Text = "Hardware Manager..."
        '
        'SelectConnectionToolStripMenuItem
        '
        Me.SelectConnectionToolStripMenuItem.Name = "SelectConnectionToolStripMenuItem"
        Me.SelectConnectionToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.SelectConnectionToolStripMenuItem.Text = "Select Connection"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomizeToolStripMenuItem, Me.RegistrationToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ImpOptionsToolStripMenuItem, Me.ExpOptionsToolStripMenuItem, Me.ComparisonToolStripMenuItem, Me.FileInfoToolStripMenuItem, Me.GoToTunerExpressFilesToolStripMenuItem, Me.ToolStripSeparator9, Me.CreateCalibrationToolStripMenuItem, Me.ToolStripSeparator10, Me.TestButtonToolStripMenuItem, Me.DebugToolStripMenuItem, Me.ScriptEditorToolStripMenuItem, Me.HexEditorToolStripMenuItem, Me.LoopbackTestToolStripMenuItem, Me.ToolStripSeparator11, Me.BatteryStatusToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        Me.CustomizeToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.CustomizeToolStripMenuItem.Text = "&Customize"
        Me.CustomizeToolStripMenuItem.Visible = False
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.RegistrationToolStripMenuItem.Text = "&Registration..."
        Me.RegistrationToolStripMenuItem.Visible = False
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Image = CType(resources.GetObject("OptionsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options..."
        '
        'ImpOptionsToolStripMenuItem
        '
        Me.ImpOptionsToolStripMenuItem.Enabled = False
        Me.ImpOptionsToolStripMenuItem.Image = My.Resources.Resources.Recieve
        Me.ImpOptionsToolStripMenuItem.Name = "ImpOptionsToolStripMenuItem"
        Me.ImpOptionsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ImpOptionsToolStripMenuItem.Text = "Import My Settings..."
        Me.ImpOptionsToolStripMenuItem.Visible = False
        '
        'ExpOptionsToolStripMenuItem
        '
        Me.ExpOptionsToolStripMenuItem.Enabled = False
        Me.ExpOptionsToolStripMenuItem.Image = My.Resources.Resources.Send
        Me.ExpOptionsToolStripMenuItem.Name = "ExpOptionsToolStripMenuItem"
        Me.ExpOptionsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ExpOptionsToolStripMenuItem.Text = "Export My Settings..."
        Me.ExpOptionsToolStripMenuItem.Visible = False
        '
        'ComparisonToolStripMenuItem
        '
        Me.ComparisonToolStripMenuItem.Image = CType(resources.GetObject("ComparisonToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ComparisonToolStripMenuItem.Name = "ComparisonToolStripMenuItem"
        Me.ComparisonToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ComparisonToolStripMenuItem.Text = "Comparison..."
        '
        'FileInfoToolStripMenuItem
        '
        Me.FileInfoToolStripMenuItem.Name = "FileInfoToolStripMenuItem"
        Me.FileInfoToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.FileInfoToolStripMenuItem.Text = "File Info..."
        Me.FileInfoToolStripMenuItem.Visible = False
        '
        'GoToTunerExpressFilesToolStripMenuItem
        '
        Me.GoToTunerExpressFilesToolStripMenuItem.Image = My.Resources.Resources.load
        Me.GoToTunerExpressFilesToolStripMenuItem.Name = "GoToTunerExpressFilesToolStripMenuItem"
        Me.GoToTunerExpressFilesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.GoToTunerExpressFilesToolStripMenuItem.Text = "Go To Tuner Express Files..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(207, 6)
        '
        'CreateCalibrationToolStripMenuItem
        '
        Me.CreateCalibrationToolStripMenuItem.Enabled = False
        Me.CreateCalibrationToolStripMenuItem.Name = "CreateCalibrationToolStripMenuItem"
        Me.CreateCalibrationToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.CreateCalibrationToolStripMenuItem.Text = "Create Calibration"
        Me.CreateCalibrationToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(207, 6)
        Me.ToolStripSeparator10.Visible = False
        '
        'TestButtonToolStripMenuItem
        '
        Me.TestButtonToolStripMenuItem.Name = "TestButtonToolStripMenuItem"
        Me.TestButtonToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.TestButtonToolStripMenuItem.Text = "Test Button!!!"
        Me.TestButtonToolStripMenuItem.Visible = False
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.DebugToolStripMenuItem.Text = "Debug..."
        '
        'ScriptEditorToolStripMenuItem
        '
        Me.ScriptEditorToolStripMenuItem.Enabled = False
        Me.ScriptEditorToolStripMenuItem.Name = "ScriptEditorToolStripMenuItem"
        Me.ScriptEditorToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ScriptEditorToolStripMenuItem.Text = "Script Editor..."
        Me.ScriptEditorToolStripMenuItem.Visible = False
        '
        'HexEditorToolStripMenuItem
        '
        Me.HexEditorToolStripMenuItem.Image = My.Resources.Resources.hex_icon1
        Me.HexEditorToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.HexEditorToolStripMenuItem.Name = "HexEditorToolStripMenuItem"
        Me.HexEditorToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.HexEditorToolStripMenuItem.Text = "Hex Editor..."
        '
        'LoopbackTestToolStripMenuItem
        '
        Me.LoopbackTestToolStripMenuItem.Name = "LoopbackTestToolStripMenuItem"
        Me.LoopbackTestToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.LoopbackTestToolStripMenuItem.Text = "Loopback Test..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(207, 6)
        '
        'BatteryStatusToolStripMenuItem
        '
        Me.BatteryStatusToolStripMenuItem.Image = My.Resources.Resources.Battery_icon
        Me.BatteryStatusToolStripMenuItem.Name = "BatteryStatusToolStripMenuItem"
        Me.BatteryStatusToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.BatteryStatusToolStripMenuItem.Text = "Battery Status..."
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.toolStripSeparator3, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.toolStripSeparator4, Me.SelectAllToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        Me.EditToolStripMenuItem.Visible = False
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(136, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(136, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'ScriptsToolStripMenuItem
        '
        Me.ScriptsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScriptManagerToolStripMenuItem, Me.ToolStripSeparator8})
        Me.ScriptsToolStripMenuItem.Name = "ScriptsToolStripMenuItem"
        Me.ScriptsToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.ScriptsToolStripMenuItem.Text = "Plugins"
        '
        'ScriptManagerToolStripMenuItem
        '
        Me.ScriptManagerToolStripMenuItem.Image = My.Resources.Resources.plusminus_420
        Me.ScriptManagerToolStripMenuItem.Name = "ScriptManagerToolStripMenuItem"
        Me.ScriptManagerToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ScriptManagerToolStripMenuItem.Text = "Plugin Manager"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(144, 6)
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileHorizontallyToolStripMenuItem, Me.TileVerticallyToolStripMenuItem, Me.WindowToolStripSeparator})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.WindowToolStripMenuItem.Text = "Window"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CascadeToolStripMenuItem.Text = "Cascade"
        Me.CascadeToolStripMenuItem.Visible = False
        '
        'TileHorizontallyToolStripMenuItem
        '
        Me.TileHorizontallyToolStripMenuItem.Name = "TileHorizontallyToolStripMenuItem"
        Me.TileHorizontallyToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.TileHorizontallyToolStripMenuItem.Text = "Tile Horizontally"
        Me.TileHorizontallyToolStripMenuItem.Visible = False
        '
        'TileVerticallyToolStripMenuItem
        '
        Me.TileVerticallyToolStripMenuItem.Name = "TileVerticallyToolStripMenuItem"
        Me.TileVerticallyToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.TileVerticallyToolStripMenuItem.Text = "Tile Vertically"
        Me.TileVerticallyToolStripMenuItem.Visible = False
        '
        'WindowToolStripSeparator
        '
        Me.WindowToolStripSeparator.Name = "WindowToolStripSeparator"
        Me.WindowToolStripSeparator.Size = New System.Drawing.Size(146, 6)
        Me.WindowToolStripSeparator.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TunerExpressManualToolStripMenuItem, Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.toolStripSeparator5, Me.LicensingToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'TunerExpressManualToolStripMenuItem
        '
        Me.TunerExpressManualToolStripMenuItem.Image = My.Resources.Resources.Adobe_PDF_Logo
        Me.TunerExpressManualToolStripMenuItem.Name = "TunerExpressManualToolStripMenuItem"
        Me.TunerExpressManualToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.TunerExpressManualToolStripMenuItem.Text = "Tuner Express Manual..."
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Enabled = False
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        Me.ContentsToolStripMenuItem.Visible = False
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Enabled = False
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        Me.IndexToolStripMenuItem.Visible = False
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Enabled = False
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SearchToolStripMenuItem.Text = "&Search"
        Me.SearchToolStripMenuItem.Visible = False
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(189, 6)
        '
        'LicensingToolStripMenuItem
        '
        Me.LicensingToolStripMenuItem.Image = My.Resources.Resources.export_key_icon
        Me.LicensingToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.LicensingToolStripMenuItem.Name = "LicensingToolStripMenuItem"
        Me.LicensingToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.LicensingToolStripMenuItem.Text = "Licensing"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'GlobalShortcutsToolStripMenuItem
        '
        Me.GlobalShortcutsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FrmDataloggerScanToolStripMenuItem, Me.FrmDataloggerRecordToolStripMenuItem})
        Me.GlobalShortcutsToolStripMenuItem.Name = "GlobalShortcutsToolStripMenuItem"
        Me.GlobalShortcutsToolStripMenuItem.Size = New System.Drawing.Size(97, 20)
        Me.GlobalShortcutsToolStripMenuItem.Text = "Global Shortcuts"
        Me.GlobalShortcutsToolStripMenuItem.Visible = False
        '
        'FrmDataloggerScanToolStripMenuItem
        '
        Me.FrmDataloggerScanToolStripMenuItem.Name = "FrmDataloggerScanToolStripMenuItem"
        Me.FrmDataloggerScanToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.FrmDataloggerScanToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.FrmDataloggerScanToolStripMenuItem.Text = "frmDatalogger.Scan"
        '
        'FrmDataloggerRecordToolStripMenuItem
        '
        Me.FrmDataloggerRecordToolStripMenuItem.Name = "FrmDataloggerRecordToolStripMenuItem"
        Me.FrmDataloggerRecordToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.FrmDataloggerRecordToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.FrmDataloggerRecordToolStripMenuItem.Text = "frmDatalogger.Record"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "Data File (.bin)|*.bin|All Files|*.*"
        Me.SaveFileDialog.Title = "Save Data File"
        '
        'MiscBackgroundWorker
        '
        Me.MiscBackgroundWorker.WorkerReportsProgress = True
        Me.MiscBackgroundWorker.WorkerSupportsCancellation = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GoToTablesModuleToolStripMenuItem, Me.GoToParametersModuleToolStripMenuItem, Me.GoToDataModuleToolStripMenuItem, Me.ToolStripSeparator13, Me.OptionsToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(275, 98)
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
        'GoToDataModuleToolStripMenuItem
        '
        Me.GoToDataModuleToolStripMenuItem.Name = "GoToDataModuleToolStripMenuItem"
        Me.GoToDataModuleToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.GoToDataModuleToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.GoToDataModuleToolStripMenuItem.Text = "GoTo Data Module..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(271, 6)
        '
        'OptionsToolStripMenuItem1
        '
        Me.OptionsToolStripMenuItem1.Image = CType(resources.GetObject("OptionsToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.OptionsToolStripMenuItem1.Name = "OptionsToolStripMenuItem1"
        Me.OptionsToolStripMenuItem1.Size = New System.Drawing.Size(274, 22)
        Me.OptionsToolStripMenuItem1.Text = "Options..."
        '
        'DockPanel1
        '
        Me.DockPanel1.AllowDrop = True
        Me.DockPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPanel1.Location = New System.Drawing.Point(0, 24)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Size = New System.Drawing.Size(694, 323)
        DockPanelGradient1.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient1.StartColor = System.Drawing.SystemColors.ControlLight
        AutoHideStripSkin1.DockStripGradient = DockPanelGradient1
        TabGradient1.EndColor = System.Drawing.SystemColors.Control
        TabGradient1.StartColor = System.Drawing.SystemColors.Control
        TabGradient1.TextColor = System.Drawing.SystemColors.ControlDarkDark
        AutoHideStripSkin1.TabGradient = TabGradient1
        AutoHideStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        DockPanelSkin1.AutoHideStripSkin = AutoHideStripSkin1
        TabGradient2.EndColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.StartColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.ActiveTabGradient = TabGradient2
        DockPanelGradient2.EndColor = System.Drawing.SystemColors.Control
        DockPanelGradient2.StartColor = System.Drawing.SystemColors.Control
        DockPaneStripGradient1.DockStripGradient = DockPanelGradient2
        TabGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.InactiveTabGradient = TabGradient3
        DockPaneStripSkin1.DocumentGradient = DockPaneStripGradient1
        DockPaneStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        TabGradient4.EndColor = System.Drawing.SystemColors.ActiveCaption
        TabGradient4.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient4.StartColor = System.Drawing.SystemColors.GradientActiveCaption
        TabGradient4.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        DockPaneStripToolWindowGradient1.ActiveCaptionGradient = TabGradient4
        TabGradient5.EndColor = System.Drawing.SystemColors.Control
        TabGradient5.StartColor = System.Drawing.SystemColors.Control
        TabGradient5.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient1.ActiveTabGradient = TabGradient5
        DockPanelGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        DockPaneStripToolWindowGradient1.DockStripGradient = DockPanelGradient3
        TabGradient6.EndColor = System.Drawing.SystemColors.InactiveCaption
        TabGradient6.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient6.StartColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient6.TextColor = System.Drawing.SystemColors.InactiveCaptionText
        DockPaneStripToolWindowGradient1.InactiveCaptionGradient = TabGradient6
        TabGradient7.EndColor = System.Drawing.Color.Transparent
        TabGradient7.StartColor = System.Drawing.Color.Transparent
        TabGradient7.TextColor = System.Drawing.SystemColors.ControlDarkDark
        DockPaneStripToolWindowGradient1.InactiveTabGradient = TabGradient7
        DockPaneStripSkin1.ToolWindowGradient = DockPaneStripToolWindowGradient1
        DockPanelSkin1.DockPaneStripSkin = DockPaneStripSkin1
        Me.DockPanel1.Skin = DockPanelSkin1
        Me.DockPanel1.TabIndex = 28
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(694, 369)
        Me.Controls.Add(Me.DockPanel1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(500, 200)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tuner Express"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
