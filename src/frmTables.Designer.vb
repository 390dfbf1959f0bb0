Partial Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.TableToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TablesComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.MathToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.MathToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ApplyToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.IncreaseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecreaseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SwitchToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ViewAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewTableToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewGraphToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.GraphToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateToolStripTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.InclinationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InclinationToolStripTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.PerspectiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerspectiveToolStripTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.IncreaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecreaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.MathToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.MathToolStripTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.ApplyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.HotKeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableDnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Table1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table9ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table10ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table11ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Table12ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.GoToParametersModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToDataModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.NavigationToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SettingsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LocationToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.XAxisLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.YAxisLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ZAxisLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ZAxisLabel2 = New System.Windows.Forms.Label()
        Me.YAxisLabel2 = New System.Windows.Forms.Label()
        Me.XAxisLabel2 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenCSVFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.TableToolStrip.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableToolStrip
        '
        Me.TableToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TablesComboBox, Me.ToolStripSeparator1, Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.MathToolStripComboBox1, Me.ToolStripLabel2, Me.MathToolStripTextBox1, Me.ToolStripButton1, Me.ApplyToolStripButton1, Me.ToolStripSeparator21, Me.IncreaseToolStripMenuItem1, Me.DecreaseToolStripMenuItem1, Me.ToolStripSeparator22, Me.SelectToolStripButton, Me.ZoomToolStripButton, Me.SwitchToolStripButton, Me.ToolStripMenuItem1})
        Me.TableToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.TableToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.TableToolStrip.Name = "TableToolStrip"
        Me.TableToolStrip.Size = New System.Drawing.Size(640, 25)
        Me.TableToolStrip.TabIndex = 0
        Me.TableToolStrip.Text = "TableToolStrip"
        '
        'TablesComboBox
        '
        Me.TablesComboBox.Name = "TablesComboBox"
        Me.TablesComboBox.Size = New System.Drawing.Size(180, 25)
        Me.TablesComboBox.ToolTipText = "Select Table"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UndoToolStripMenuItem.Enabled = False
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(46, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        Me.UndoToolStripMenuItem.ToolTipText = "Undo, Ctrl+Z"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RedoToolStripMenuItem.Enabled = False
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(45, 22)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        Me.RedoToolStripMenuItem.ToolTipText = "Redo, Ctrl+Y"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(34, 22)
        Me.ToolStripLabel1.Text = "Math:"
        '
        'MathToolStripComboBox1
        '
        Me.MathToolStripComboBox1.Items.AddRange(New Object() {"Offset (+/-)", "Percentage (+/-)", "Replace", "Multiply", "Divide", "Smooth by Row", "Smooth by Column"})
        Me.MathToolStripComboBox1.Name = "MathToolStripComboBox1"
        Me.MathToolStripComboBox1.Size = New System.Drawing.Size(120, 25)
        Me.MathToolStripComboBox1.ToolTipText = "Math Function"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(38, 22)
        Me.ToolStripLabel2.Text = "Value:"
        '
        'MathToolStripTextBox1
        '
        Me.MathToolStripTextBox1.AutoSize = False
        Me.MathToolStripTextBox1.Name = "MathToolStripTextBox1"
        Me.MathToolStripTextBox1.Size = New System.Drawing.Size(50, 25)
        Me.MathToolStripTextBox1.ToolTipText = "Math Value"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButton1.Text = "Apply..."
        Me.ToolStripButton1.ToolTipText = "Apply the Math Function to the selected cells"
        '
        'ApplyToolStripButton1
        '
        Me.ApplyToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ApplyToolStripButton1.Name = "ApplyToolStripButton1"
        Me.ApplyToolStripButton1.Size = New System.Drawing.Size(51, 22)
        Me.ApplyToolStripButton1.Text = "Apply..."
        Me.ApplyToolStripButton1.Visible = False
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 25)
        '
        'IncreaseToolStripMenuItem1
        '
        Me.IncreaseToolStripMenuItem1.Name = "IncreaseToolStripMenuItem1"
        Me.IncreaseToolStripMenuItem1.Size = New System.Drawing.Size(62, 25)
        Me.IncreaseToolStripMenuItem1.Text = "Increase"
        Me.IncreaseToolStripMenuItem1.ToolTipText = "Increase, Ctrl+Up"
        '
        'DecreaseToolStripMenuItem1
        '
        Me.DecreaseToolStripMenuItem1.Name = "DecreaseToolStripMenuItem1"
        Me.DecreaseToolStripMenuItem1.Size = New System.Drawing.Size(65, 25)
        Me.DecreaseToolStripMenuItem1.Text = "Decrease"
        Me.DecreaseToolStripMenuItem1.ToolTipText = "Decrease, Ctrl+Down"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 25)
        '
        'SelectToolStripButton
        '
        Me.SelectToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SelectToolStripButton.Name = "SelectToolStripButton"
        Me.SelectToolStripButton.Size = New System.Drawing.Size(42, 22)
        Me.SelectToolStripButton.Text = "Select"
        Me.SelectToolStripButton.ToolTipText = "Select Graph Points"
        '
        'ZoomToolStripButton
        '
        Me.ZoomToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ZoomToolStripButton.Name = "ZoomToolStripButton"
        Me.ZoomToolStripButton.Size = New System.Drawing.Size(39, 22)
        Me.ZoomToolStripButton.Text = "Zoom"
        Me.ZoomToolStripButton.ToolTipText = "Zoom Graph"
        '
        'SwitchToolStripButton
        '
        Me.SwitchToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SwitchToolStripButton.Name = "SwitchToolStripButton"
        Me.SwitchToolStripButton.Size = New System.Drawing.Size(44, 22)
        Me.SwitchToolStripButton.Text = "Switch"
        Me.SwitchToolStripButton.ToolTipText = "Graph by Row or by Column"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(12, 25)
        Me.ToolStripMenuItem1.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewAllToolStripMenuItem, Me.ViewTableToolStripMenuItem1, Me.ViewGraphToolStripMenuItem1, Me.ToolStripSeparator3, Me.SplitToolStripComboBox, Me.GraphToolStripComboBox, Me.ToolStripSeparator6, Me.ResetZoomToolStripMenuItem, Me.RotationToolStripMenuItem, Me.InclinationToolStripMenuItem, Me.PerspectiveToolStripMenuItem, Me.ToolStripSeparator19, Me.UndoToolStripMenuItem2, Me.RedoToolStripMenuItem2, Me.ToolStripSeparator8, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator4, Me.IncreaseToolStripMenuItem, Me.DecreaseToolStripMenuItem, Me.ToolStripSeparator20, Me.MathToolStripComboBox, Me.MathToolStripTextBox, Me.ApplyToolStripMenuItem, Me.ToolStripSeparator9, Me.HotKeysToolStripMenuItem, Me.ToolStripSeparator7, Me.GoToParametersModuleToolStripMenuItem, Me.GoToDataModuleToolStripMenuItem, Me.ToolStripSeparator10, Me.ImportCSVToolStripMenuItem, Me.PropertiesToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(262, 600)
        '
        'ViewAllToolStripMenuItem
        '
        Me.ViewAllToolStripMenuItem.Name = "ViewAllToolStripMenuItem"
        Me.ViewAllToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ViewAllToolStripMenuItem.Text = "View All"
        '
        'ViewTableToolStripMenuItem1
        '
        Me.ViewTableToolStripMenuItem1.Name = "ViewTableToolStripMenuItem1"
        Me.ViewTableToolStripMenuItem1.Size = New System.Drawing.Size(261, 22)
        Me.ViewTableToolStripMenuItem1.Text = "View Table"
        '
        'ViewGraphToolStripMenuItem1
        '
        Me.ViewGraphToolStripMenuItem1.Name = "ViewGraphToolStripMenuItem1"
        Me.ViewGraphToolStripMenuItem1.Size = New System.Drawing.Size(261, 22)
        Me.ViewGraphToolStripMenuItem1.Text = "View Graph"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(258, 6)
        '
        'SplitToolStripComboBox
        '
        Me.SplitToolStripComboBox.Items.AddRange(New Object() {"Split Vertically", "Split Horizontally"})
        Me.SplitToolStripComboBox.Name = "SplitToolStripComboBox"
        Me.SplitToolStripComboBox.Size = New System.Drawing.Size(121, 23)
        Me.SplitToolStripComboBox.Text = My.MySettings.Default.TableSplitComboBox
        '
        'GraphToolStripComboBox
        '
        Me.GraphToolStripComboBox.Items.AddRange(New Object() {"2D Line", "2D Spline", "2D Point", "2D Area", "2D Column", "2D Radar", "3D Line", "3D Spline", "3D Point", "3D Area", "3D Column", "3D Radar"})
        Me.GraphToolStripComboBox.Name = "GraphToolStripComboBox"
        Me.GraphToolStripComboBox.Size = New System.Drawing.Size(121, 23)
        Me.GraphToolStripComboBox.Text = My.MySettings.Default.GraphTypeComboBox
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(258, 6)
        '
        'ResetZoomToolStripMenuItem
        '
        Me.ResetZoomToolStripMenuItem.Name = "ResetZoomToolStripMenuItem"
        Me.ResetZoomToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ResetZoomToolStripMenuItem.Text = "&Reset Zoom"
        '
        'RotationToolStripMenuItem
        '
        Me.RotationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RotateToolStripTextBox})
        Me.RotationToolStripMenuItem.Name = "RotationToolStripMenuItem"
        Me.RotationToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.RotationToolStripMenuItem.Text = "Rotate"
        Me.RotationToolStripMenuItem.ToolTipText = "Rotation"
        '
        'RotateToolStripTextBox
        '
        Me.RotateToolStripTextBox.Name = "RotateToolStripTextBox"
        Me.RotateToolStripTextBox.Size = New System.Drawing.Size(100, 23)
        '
        'InclinationToolStripMenuItem
        '
        Me.InclinationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InclinationToolStripTextBox})
        Me.InclinationToolStripMenuItem.Name = "InclinationToolStripMenuItem"
        Me.InclinationToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.InclinationToolStripMenuItem.Text = "Rotate2"
        Me.InclinationToolStripMenuItem.ToolTipText = "Inclination"
        '
        'InclinationToolStripTextBox
        '
        Me.InclinationToolStripTextBox.Name = "InclinationToolStripTextBox"
        Me.InclinationToolStripTextBox.Size = New System.Drawing.Size(100, 23)
        '
        'PerspectiveToolStripMenuItem
        '
        Me.PerspectiveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PerspectiveToolStripTextBox})
        Me.PerspectiveToolStripMenuItem.Name = "PerspectiveToolStripMenuItem"
        Me.PerspectiveToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.PerspectiveToolStripMenuItem.Text = "Rotate3"
        Me.PerspectiveToolStripMenuItem.ToolTipText = "Perspective"
        '
        'PerspectiveToolStripTextBox
        '
        Me.PerspectiveToolStripTextBox.Name = "PerspectiveToolStripTextBox"
        Me.PerspectiveToolStripTextBox.Size = New System.Drawing.Size(100, 23)
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(258, 6)
        '
        'UndoToolStripMenuItem2
        '
        Me.UndoToolStripMenuItem2.Name = "UndoToolStripMenuItem2"
        Me.UndoToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem2.Size = New System.Drawing.Size(261, 22)
        Me.UndoToolStripMenuItem2.Text = "&Undo"
        '
        'RedoToolStripMenuItem2
        '
        Me.RedoToolStripMenuItem2.Name = "RedoToolStripMenuItem2"
        Me.RedoToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem2.Size = New System.Drawing.Size(261, 22)
        Me.RedoToolStripMenuItem2.Text = "&Redo"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(258, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(258, 6)
        '
        'IncreaseToolStripMenuItem
        '
        Me.IncreaseToolStripMenuItem.Name = "IncreaseToolStripMenuItem"
        Me.IncreaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.IncreaseToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.IncreaseToolStripMenuItem.Text = "Increase"
        '
        'DecreaseToolStripMenuItem
        '
        Me.DecreaseToolStripMenuItem.Name = "DecreaseToolStripMenuItem"
        Me.DecreaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.DecreaseToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.DecreaseToolStripMenuItem.Text = "Decrease"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(258, 6)
        '
        'MathToolStripComboBox
        '
        Me.MathToolStripComboBox.Name = "MathToolStripComboBox"
        Me.MathToolStripComboBox.Size = New System.Drawing.Size(121, 23)
        '
        'MathToolStripTextBox
        '
        Me.MathToolStripTextBox.Name = "MathToolStripTextBox"
        Me.MathToolStripTextBox.Size = New System.Drawing.Size(100, 23)
        '
        'ApplyToolStripMenuItem
        '
        Me.ApplyToolStripMenuItem.Name = "ApplyToolStripMenuItem"
        Me.ApplyToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ApplyToolStripMenuItem.Text = "Apply..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(258, 6)
        '
        'HotKeysToolStripMenuItem
        '
        Me.HotKeysToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TableUpToolStripMenuItem, Me.TableDnToolStripMenuItem, Me.ToolStripSeparator5, Me.Table1ToolStripMenuItem, Me.Table2ToolStripMenuItem, Me.Table3ToolStripMenuItem, Me.Table4ToolStripMenuItem, Me.Table5ToolStripMenuItem, Me.Table6ToolStripMenuItem, Me.Table7ToolStripMenuItem, Me.Table8ToolStripMenuItem, Me.Table9ToolStripMenuItem, Me.Table10ToolStripMenuItem, Me.Table11ToolStripMenuItem, Me.Table12ToolStripMenuItem})
        Me.HotKeysToolStripMenuItem.Name = "HotKeysToolStripMenuItem"
        Me.HotKeysToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.HotKeysToolStripMenuItem.Text = "Hot Keys"
        '
        'TableUpToolStripMenuItem
        '
        Me.TableUpToolStripMenuItem.Name = "TableUpToolStripMenuItem"
        Me.TableUpToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TableUpToolStripMenuItem.Text = "Table Up"
        '
        'TableDnToolStripMenuItem
        '
        Me.TableDnToolStripMenuItem.Name = "TableDnToolStripMenuItem"
        Me.TableDnToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TableDnToolStripMenuItem.Text = "Table Dn"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(149, 6)
        '
        'Table1ToolStripMenuItem
        '
        Me.Table1ToolStripMenuItem.Name = "Table1ToolStripMenuItem"
        Me.Table1ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table1ToolStripMenuItem.Text = "Table 1"
        '
        'Table2ToolStripMenuItem
        '
        Me.Table2ToolStripMenuItem.Name = "Table2ToolStripMenuItem"
        Me.Table2ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table2ToolStripMenuItem.Text = "Table 2"
        '
        'Table3ToolStripMenuItem
        '
        Me.Table3ToolStripMenuItem.Name = "Table3ToolStripMenuItem"
        Me.Table3ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table3ToolStripMenuItem.Text = "Table 3"
        '
        'Table4ToolStripMenuItem
        '
        Me.Table4ToolStripMenuItem.Name = "Table4ToolStripMenuItem"
        Me.Table4ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table4ToolStripMenuItem.Text = "Table 4"
        '
        'Table5ToolStripMenuItem
        '
        Me.Table5ToolStripMenuItem.Name = "Table5ToolStripMenuItem"
        Me.Table5ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table5ToolStripMenuItem.Text = "Table 5"
        '
        'Table6ToolStripMenuItem
        '
        Me.Table6ToolStripMenuItem.Name = "Table6ToolStripMenuItem"
        Me.Table6ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table6ToolStripMenuItem.Text = "Table 6"
        '
        'Table7ToolStripMenuItem
        '
        Me.Table7ToolStripMenuItem.Name = "Table7ToolStripMenuItem"
        Me.Table7ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table7ToolStripMenuItem.Text = "Table 7"
        '
        'Table8ToolStripMenuItem
        '
        Me.Table8ToolStripMenuItem.Name = "Table8ToolStripMenuItem"
        Me.Table8ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table8ToolStripMenuItem.Text = "Table 8"
        '
        'Table9ToolStripMenuItem
        '
        Me.Table9ToolStripMenuItem.Name = "Table9ToolStripMenuItem"
        Me.Table9ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table9ToolStripMenuItem.Text = "Table 9"
        '
        'Table10ToolStripMenuItem
        '
        Me.Table10ToolStripMenuItem.Name = "Table10ToolStripMenuItem"
        Me.Table10ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table10ToolStripMenuItem.Text = "Table 10"
        '
        'Table11ToolStripMenuItem
        '
        Me.Table11ToolStripMenuItem.Name = "Table11ToolStripMenuItem"
        Me.Table11ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table11ToolStripMenuItem.Text = "Table 11"
        '
        'Table12ToolStripMenuItem
        '
        Me.Table12ToolStripMenuItem.Name = "Table12ToolStripMenuItem"
        Me.Table12ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Table12ToolStripMenuItem.Text = "Table 12"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(258, 6)
        '
        'GoToParametersModuleToolStripMenuItem
        '
        Me.GoToParametersModuleToolStripMenuItem.Name = "GoToParametersModuleToolStripMenuItem"
        Me.GoToParametersModuleToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.GoToParametersModuleToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.GoToParametersModuleToolStripMenuItem.Text = "GoTo Parameters Module..."
        '
        'GoToDataModuleToolStripMenuItem
        '
        Me.GoToDataModuleToolStripMenuItem.Name = "GoToDataModuleToolStripMenuItem"
        Me.GoToDataModuleToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.GoToDataModuleToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.GoToDataModuleToolStripMenuItem.Text = "GoTo Data Module..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(258, 6)
        '
        'ImportCSVToolStripMenuItem
        '
        Me.ImportCSVToolStripMenuItem.Name = "ImportCSVToolStripMenuItem"
        Me.ImportCSVToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ImportCSVToolStripMenuItem.Text = "Import CSV Table..."
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties..."
        Me.PropertiesToolStripMenuItem.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NavigationToolStripButton, Me.SettingsToolStripButton, Me.ToolStripButton, Me.ToolStripStatusLabel1, Me.LocationToolStripStatusLabel, Me.ToolStripStatusLabel2, Me.XAxisLabel, Me.ToolStripStatusLabel3, Me.YAxisLabel, Me.ToolStripStatusLabel4, Me.ZAxisLabel, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 458)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(640, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'NavigationToolStripButton
        '
        Me.NavigationToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NavigationToolStripButton.Name = "NavigationToolStripButton"
        Me.NavigationToolStripButton.Size = New System.Drawing.Size(42, 20)
        Me.NavigationToolStripButton.Text = "Notes"
        Me.NavigationToolStripButton.ToolTipText = "View/Hide Notes Pane"
        '
        'SettingsToolStripButton
        '
        Me.SettingsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SettingsToolStripButton.Name = "SettingsToolStripButton"
        Me.SettingsToolStripButton.Size = New System.Drawing.Size(53, 20)
        Me.SettingsToolStripButton.Text = "Settings"
        Me.SettingsToolStripButton.ToolTipText = "Settings..."
        '
        'ToolStripButton
        '
        Me.ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton.Name = "ToolStripButton"
        Me.ToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton.Text = "..."
        Me.ToolStripButton.ToolTipText = "Toggle Toolbar..."
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(57, 17)
        Me.ToolStripStatusLabel1.Text = "Location:"
        '
        'LocationToolStripStatusLabel
        '
        Me.LocationToolStripStatusLabel.Name = "LocationToolStripStatusLabel"
        Me.LocationToolStripStatusLabel.Size = New System.Drawing.Size(55, 17)
        Me.LocationToolStripStatusLabel.Text = "R: 0 C: 0"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel2.Text = "X:"
        '
        'XAxisLabel
        '
        Me.XAxisLabel.Name = "XAxisLabel"
        Me.XAxisLabel.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel3.Text = "Y:"
        '
        'YAxisLabel
        '
        Me.YAxisLabel.Name = "YAxisLabel"
        Me.YAxisLabel.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(18, 17)
        Me.ToolStripStatusLabel4.Text = "Z:"
        '
        'ZAxisLabel
        '
        Me.ZAxisLabel.Name = "ZAxisLabel"
        Me.ZAxisLabel.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(640, 433)
        Me.SplitContainer1.SplitterDistance = 360
        Me.SplitContainer1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = My.MySettings.Default.TableSplitter2Orientation
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Chart1)
        Me.SplitContainer2.Size = New System.Drawing.Size(640, 360)
        Me.SplitContainer2.SplitterDistance = 150
        Me.SplitContainer2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ZAxisLabel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.YAxisLabel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.XAxisLabel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(640, 150)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ZAxisLabel2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.ZAxisLabel2, 2)
        Me.ZAxisLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZAxisLabel2.Location = New System.Drawing.Point(3, 0)
        Me.ZAxisLabel2.Name = "ZAxisLabel2"
        Me.ZAxisLabel2.Size = New System.Drawing.Size(634, 18)
        Me.ZAxisLabel2.TabIndex = 0
        Me.ZAxisLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'YAxisLabel2
        '
        Me.YAxisLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.YAxisLabel2.Location = New System.Drawing.Point(23, 18)
        Me.YAxisLabel2.Name = "YAxisLabel2"
        Me.YAxisLabel2.Size = New System.Drawing.Size(614, 18)
        Me.YAxisLabel2.TabIndex = 1
        Me.YAxisLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XAxisLabel2
        '
        Me.XAxisLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XAxisLabel2.Location = New System.Drawing.Point(3, 36)
        Me.XAxisLabel2.Name = "XAxisLabel2"
        Me.XAxisLabel2.Size = New System.Drawing.Size(14, 114)
        Me.XAxisLabel2.TabIndex = 2
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.Location = New System.Drawing.Point(23, 39)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(614, 108)
        Me.DataGridView1.TabIndex = 3
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(640, 206)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(640, 69)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'OpenCSVFileDialog
        '
        Me.OpenCSVFileDialog.Filter = "CSV Files (*.csv)|*.csv|All Files|*.*"
        Me.OpenCSVFileDialog.Title = "Import CSV Table"
        '
        'frmTables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableToolStrip)
        Me.Controls.Add(Me.StatusStrip1)
        Me.HideOnClose = True
        Me.Name = "frmTables"
        Me.Text = "Tables"
        Me.TableToolStrip.ResumeLayout(False)
        Me.TableToolStrip.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents TableToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MathToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MathToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ApplyToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TablesComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ViewTableToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewGraphToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MathToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents MathToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ApplyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents XAxisLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents YAxisLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ViewAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SettingsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NavigationToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ZAxisLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ZoomToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelectToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IncreaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecreaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HotKeysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableDnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table9ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table10ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table11ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table12ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
