Partial Class frmBelrivo
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBelrivo))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ConnectToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DataStreamToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LiveUpdateToolStripButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuerySerialNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeSerialNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeVendorIDByteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMonitorToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BurnToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.WriteToChipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFromEEPROMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadFromChipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EraseEEPROMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.VerifyFileWithEEPROMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EEPROMBlankCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemonToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OstrichToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BulkWriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.VerifyFileWithMemoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ROMTracingToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.WriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMemoryToFile2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SLToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OpenDataLoggingStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableDataStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenDataPacketStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetrieveOnboardStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableOnboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableOnboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.NormalPacketModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompressedPacketModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EraseOnboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveOnboardToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripSplitButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.PortNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortName = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.BaudRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaudRateCustom = New System.Windows.Forms.ToolStripTextBox()
        Me.BaudRate = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmulationBankToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmulationBank = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.WriteOffsetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WriteOffset = New System.Windows.Forms.ToolStripTextBox()
        Me.ReadOffsetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadOffset = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.SettingsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SaveCSVDialog = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripButton, Me.DataStreamToolStripButton, Me.ToolStripDropDownButton, Me.BurnToolStripDropDownButton, Me.DemonToolStripDropDownButton, Me.OstrichToolStripDropDownButton, Me.SLToolStripDropDownButton, Me.SettingsToolStripSplitButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(594, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ConnectToolStripButton
        '
        Me.ConnectToolStripButton.CheckOnClick = True
        Me.ConnectToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ConnectToolStripButton.Image = CType(resources.GetObject("ConnectToolStripButton.Image"), System.Drawing.Image)
        Me.ConnectToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConnectToolStripButton.Name = "ConnectToolStripButton"
        Me.ConnectToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ConnectToolStripButton.Text = "Connect"
        Me.ConnectToolStripButton.ToolTipText = "Connect to Device:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Command = V+V (Request " & _
            "Version)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B+R+R+CS (Get Emulation Bank) for emulation devices." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B+E+S+CS (Get" & _
            " Read/Write Bank) for emulation devices."
        '
        'DataStreamToolStripButton
        '
        Me.DataStreamToolStripButton.CheckOnClick = True
        Me.DataStreamToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DataStreamToolStripButton.Enabled = False
        Me.DataStreamToolStripButton.Image = My.Resources.Resources.icon_compare_64x64
        Me.DataStreamToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DataStreamToolStripButton.Name = "DataStreamToolStripButton"
        Me.DataStreamToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DataStreamToolStripButton.Text = "ToolStripButton1"
        '
        'ToolStripDropDownButton
        '
        Me.ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LiveUpdateToolStripButton, Me.ToolStripSeparator11, Me.QuerySerialNumberToolStripMenuItem, Me.ChangeSerialNumberToolStripMenuItem, Me.ChangeVendorIDByteToolStripMenuItem, Me.ToolStripSeparator9, Me.ClearMonitorToolStripMenuItem, Me.ExportMonitorToFileToolStripMenuItem})
        Me.ToolStripDropDownButton.Image = CType(resources.GetObject("ToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton.Name = "ToolStripDropDownButton"
        Me.ToolStripDropDownButton.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripDropDownButton.Text = "Tools"
        '
        'LiveUpdateToolStripButton
        '
        Me.LiveUpdateToolStripButton.CheckOnClick = True
        Me.LiveUpdateToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LiveUpdateToolStripButton.Image = CType(resources.GetObject("LiveUpdateToolStripButton.Image"), System.Drawing.Image)
        Me.LiveUpdateToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LiveUpdateToolStripButton.Name = "LiveUpdateToolStripButton"
        Me.LiveUpdateToolStripButton.Size = New System.Drawing.Size(187, 22)
        Me.LiveUpdateToolStripButton.Text = "Live Update"
        Me.LiveUpdateToolStripButton.ToolTipText = "Live Update" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This will update the connected Emula" & _
            "tion device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Data as changes are made the the loaded File Data."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(184, 6)
        '
        'QuerySerialNumberToolStripMenuItem
        '
        Me.QuerySerialNumberToolStripMenuItem.Enabled = False
        Me.QuerySerialNumberToolStripMenuItem.Name = "QuerySerialNumberToolStripMenuItem"
        Me.QuerySerialNumberToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.QuerySerialNumberToolStripMenuItem.Text = "Query Serial Number"
        '
        'ChangeSerialNumberToolStripMenuItem
        '
        Me.ChangeSerialNumberToolStripMenuItem.Enabled = False
        Me.ChangeSerialNumberToolStripMenuItem.Name = "ChangeSerialNumberToolStripMenuItem"
        Me.ChangeSerialNumberToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ChangeSerialNumberToolStripMenuItem.Text = "Change Serial Number"
        '
        'ChangeVendorIDByteToolStripMenuItem
        '
        Me.ChangeVendorIDByteToolStripMenuItem.Enabled = False
        Me.ChangeVendorIDByteToolStripMenuItem.Name = "ChangeVendorIDByteToolStripMenuItem"
        Me.ChangeVendorIDByteToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ChangeVendorIDByteToolStripMenuItem.Text = "Change Vendor ID Byte"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(184, 6)
        '
        'ClearMonitorToolStripMenuItem
        '
        Me.ClearMonitorToolStripMenuItem.Image = My.Resources.Resources.red_round_error_warning
        Me.ClearMonitorToolStripMenuItem.Name = "ClearMonitorToolStripMenuItem"
        Me.ClearMonitorToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ClearMonitorToolStripMenuItem.Text = "Clear Monitor"
        '
        'ExportMonitorToFileToolStripMenuItem
        '
        Me.ExportMonitorToFileToolStripMenuItem.Image = My.Resources.Resources._3floppy
        Me.ExportMonitorToFileToolStripMenuItem.Name = "ExportMonitorToFileToolStripMenuItem"
        Me.ExportMonitorToFileToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ExportMonitorToFileToolStripMenuItem.Text = "Export Monitor to File"
        '
        'BurnToolStripDropDownButton
        '
        Me.BurnToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BurnToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WriteToChipToolStripMenuItem, Me.SaveFromEEPROMToolStripMenuItem, Me.ReadFromChipToolStripMenuItem, Me.EraseEEPROMToolStripMenuItem, Me.ToolStripSeparator12, Me.VerifyFileWithEEPROMToolStripMenuItem, Me.EEPROMBlankCheckToolStripMenuItem})
        Me.BurnToolStripDropDownButton.Image = CType(resources.GetObject("BurnToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.BurnToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BurnToolStripDropDownButton.Name = "BurnToolStripDropDownButton"
        Me.BurnToolStripDropDownButton.Size = New System.Drawing.Size(42, 22)
        Me.BurnToolStripDropDownButton.Text = "Burn"
        Me.BurnToolStripDropDownButton.ToolTipText = "Burn 1 & 2"
        '
        'WriteToChipToolStripMenuItem
        '
        Me.WriteToChipToolStripMenuItem.Enabled = False
        Me.WriteToChipToolStripMenuItem.Image = My.Resources.Resources.Send
        Me.WriteToChipToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.WriteToChipToolStripMenuItem.Name = "WriteToChipToolStripMenuItem"
        Me.WriteToChipToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.WriteToChipToolStripMenuItem.Text = "Write File to EEPROM"
        '
        'SaveFromEEPROMToolStripMenuItem
        '
        Me.SaveFromEEPROMToolStripMenuItem.Enabled = False
        Me.SaveFromEEPROMToolStripMenuItem.Image = CType(resources.GetObject("SaveFromEEPROMToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveFromEEPROMToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveFromEEPROMToolStripMenuItem.Name = "SaveFromEEPROMToolStripMenuItem"
        Me.SaveFromEEPROMToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SaveFromEEPROMToolStripMenuItem.Text = "Save EEPROM to File"
        Me.SaveFromEEPROMToolStripMenuItem.ToolTipText = "Bulk Read from Memory & Save File:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Command = Z+W+n+MMSB+MSB+B1+..+B" & _
            "(n*256)+CS"
        '
        'ReadFromChipToolStripMenuItem
        '
        Me.ReadFromChipToolStripMenuItem.Enabled = False
        Me.ReadFromChipToolStripMenuItem.Image = My.Resources.Resources.Recieve
        Me.ReadFromChipToolStripMenuItem.Name = "ReadFromChipToolStripMenuItem"
        Me.ReadFromChipToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ReadFromChipToolStripMenuItem.Text = "Save EEPROM to File"
        Me.ReadFromChipToolStripMenuItem.Visible = False
        '
        'EraseEEPROMToolStripMenuItem
        '
        Me.EraseEEPROMToolStripMenuItem.Enabled = False
        Me.EraseEEPROMToolStripMenuItem.Image = CType(resources.GetObject("EraseEEPROMToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EraseEEPROMToolStripMenuItem.Name = "EraseEEPROMToolStripMenuItem"
        Me.EraseEEPROMToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.EraseEEPROMToolStripMenuItem.Text = "Erase EEPROM"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(185, 6)
        '
        'VerifyFileWithEEPROMToolStripMenuItem
        '
        Me.VerifyFileWithEEPROMToolStripMenuItem.Enabled = False
        Me.VerifyFileWithEEPROMToolStripMenuItem.Image = My.Resources.Resources.zoom
        Me.VerifyFileWithEEPROMToolStripMenuItem.Name = "VerifyFileWithEEPROMToolStripMenuItem"
        Me.VerifyFileWithEEPROMToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.VerifyFileWithEEPROMToolStripMenuItem.Text = "Verify File with EEPROM"
        '
        'EEPROMBlankCheckToolStripMenuItem
        '
        Me.EEPROMBlankCheckToolStripMenuItem.Enabled = False
        Me.EEPROMBlankCheckToolStripMenuItem.Name = "EEPROMBlankCheckToolStripMenuItem"
        Me.EEPROMBlankCheckToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.EEPROMBlankCheckToolStripMenuItem.Text = "EEPROM Blank Check"
        '
        'DemonToolStripDropDownButton
        '
        Me.DemonToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DemonToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripSeparator1})
        Me.DemonToolStripDropDownButton.Image = CType(resources.GetObject("DemonToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.DemonToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DemonToolStripDropDownButton.Name = "DemonToolStripDropDownButton"
        Me.DemonToolStripDropDownButton.Size = New System.Drawing.Size(53, 22)
        Me.DemonToolStripDropDownButton.Text = "Demon"
        Me.DemonToolStripDropDownButton.ToolTipText = "Demon"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Image = My.Resources.Resources.Send
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem2.Text = "Write File to Memory"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Enabled = False
        Me.ToolStripMenuItem3.Image = My.Resources.Resources.Recieve
        Me.ToolStripMenuItem3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem3.Text = "Open File from Memory"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Enabled = False
        Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem4.Text = "Save Memory to File"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Enabled = False
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem5.Text = "Verify File with Memory"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(182, 6)
        '
        'OstrichToolStripDropDownButton
        '
        Me.OstrichToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.OstrichToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BulkWriteToolStripMenuItem, Me.ToolStripSeparator2, Me.OpenToolStripMenuItem, Me.SaveFileToolStripMenuItem, Me.ToolStripSeparator4, Me.VerifyFileWithMemoryToolStripMenuItem, Me.ToolStripSeparator10, Me.ROMTracingToFileToolStripMenuItem, Me.ToolStripSeparator3, Me.WriteToolStripMenuItem, Me.SaveMemoryToFile2ToolStripMenuItem})
        Me.OstrichToolStripDropDownButton.Image = CType(resources.GetObject("OstrichToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.OstrichToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OstrichToolStripDropDownButton.Name = "OstrichToolStripDropDownButton"
        Me.OstrichToolStripDropDownButton.Size = New System.Drawing.Size(54, 22)
        Me.OstrichToolStripDropDownButton.Text = "Ostrich"
        Me.OstrichToolStripDropDownButton.ToolTipText = "Ostrich 1 & 2"
        '
        'BulkWriteToolStripMenuItem
        '
        Me.BulkWriteToolStripMenuItem.Enabled = False
        Me.BulkWriteToolStripMenuItem.Image = My.Resources.Resources.Send
        Me.BulkWriteToolStripMenuItem.Name = "BulkWriteToolStripMenuItem"
        Me.BulkWriteToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.BulkWriteToolStripMenuItem.Tag = "iCount - currentPacket * 256 + 4"
        Me.BulkWriteToolStripMenuItem.Text = "Write File to Memory"
        Me.BulkWriteToolStripMenuItem.ToolTipText = "Bulk Write to Memory:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Command = Z+R" & _
            "+n+MMSB+MSB+CS"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(207, 6)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Enabled = False
        Me.OpenToolStripMenuItem.Image = My.Resources.Resources.Recieve
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.OpenToolStripMenuItem.Text = "Open File from Memory"
        Me.OpenToolStripMenuItem.ToolTipText = "Bulk Read from Memory & Open File:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Command = Z" & _
            "+W+n+MMSB+MSB+B1+..+B(n*256)+CS"
        '
        'SaveFileToolStripMenuItem
        '
        Me.SaveFileToolStripMenuItem.Enabled = False
        Me.SaveFileToolStripMenuItem.Image = CType(resources.GetObject("SaveFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveFileToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveFileToolStripMenuItem.Name = "SaveFileToolStripMenuItem"
        Me.SaveFileToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.SaveFileToolStripMenuItem.Text = "Save Memory to File"
        Me.SaveFileToolStripMenuItem.ToolTipText = "Bulk Read from Memory & Save File:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Command = Z" & _
            "+W+n+MMSB+MSB+B1+..+B(n*256)+CS"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(207, 6)
        '
        'VerifyFileWithMemoryToolStripMenuItem
        '
        Me.VerifyFileWithMemoryToolStripMenuItem.Enabled = False
        Me.VerifyFileWithMemoryToolStripMenuItem.Image = CType(resources.GetObject("VerifyFileWithMemoryToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VerifyFileWithMemoryToolStripMenuItem.Name = "VerifyFileWithMemoryToolStripMenuItem"
        Me.VerifyFileWithMemoryToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.VerifyFileWithMemoryToolStripMenuItem.Text = "Verify File with Memory"
        Me.VerifyFileWithMemoryToolStripMenuItem.ToolTipText = "Bulk Read from Memory & Verify with Open File:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Command = Z+W+n+MMSB+MSB+B1" & _
            "+..+B(n*256)+CS"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(207, 6)
        '
        'ROMTracingToFileToolStripMenuItem
        '
        Me.ROMTracingToFileToolStripMenuItem.Enabled = False
        Me.ROMTracingToFileToolStripMenuItem.Image = My.Resources.Resources.switch
        Me.ROMTracingToFileToolStripMenuItem.Name = "ROMTracingToFileToolStripMenuItem"
        Me.ROMTracingToFileToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ROMTracingToFileToolStripMenuItem.Text = "Enable ROM Tracing To File"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(207, 6)
        '
        'WriteToolStripMenuItem
        '
        Me.WriteToolStripMenuItem.Enabled = False
        Me.WriteToolStripMenuItem.Name = "WriteToolStripMenuItem"
        Me.WriteToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.WriteToolStripMenuItem.Tag = ""
        Me.WriteToolStripMenuItem.Text = "Write File to Memory Legacy"
        Me.WriteToolStripMenuItem.ToolTipText = "If you have trouble with the Bulk Write from above, this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is the old version fro" & _
            "m TE that writes in separate blocks" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of 256 bytes (Same as the operations for Burn 1/2)."
        '
        'SaveMemoryToFile2ToolStripMenuItem
        '
        Me.SaveMemoryToFile2ToolStripMenuItem.Enabled = False
        Me.SaveMemoryToFile2ToolStripMenuItem.Name = "SaveMemoryToFile2ToolStripMenuItem"
        Me.SaveMemoryToFile2ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.SaveMemoryToFile2ToolStripMenuItem.Text = "Save Memory to File Legacy"
        Me.SaveMemoryToFile2ToolStripMenuItem.ToolTipText = "If you have trouble with the Bulk Save from above, this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is the old version f" & _
            "rom TE that only reads blocks" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of 256 bytes (Same as the operations for Burn 1/2)."
        '
        'SLToolStripDropDownButton
        '
        Me.SLToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SLToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenDataLoggingStructureToolStripMenuItem, Me.EnableDataStreamToolStripMenuItem, Me.ToolStripSeparator17, Me.OpenDataPacketStructureToolStripMenuItem, Me.RetrieveOnboardStatusToolStripMenuItem, Me.EnableOnboardToolStripMenuItem, Me.DisableOnboardToolStripMenuItem, Me.ToolStripSeparator16, Me.NormalPacketModeToolStripMenuItem, Me.CompressedPacketModeToolStripMenuItem, Me.EraseOnboardToolStripMenuItem, Me.SaveOnboardToFileToolStripMenuItem})
        Me.SLToolStripDropDownButton.Image = CType(resources.GetObject("SLToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.SLToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SLToolStripDropDownButton.Name = "SLToolStripDropDownButton"
        Me.SLToolStripDropDownButton.Size = New System.Drawing.Size(81, 22)
        Me.SLToolStripDropDownButton.Text = "SuperLogger"
        Me.SLToolStripDropDownButton.ToolTipText = "SuperLogger"
        '
        'OpenDataLoggingStructureToolStripMenuItem
        '
        Me.OpenDataLoggingStructureToolStripMenuItem.Enabled = False
        Me.OpenDataLoggingStructureToolStripMenuItem.Image = CType(resources.GetObject("OpenDataLoggingStructureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenDataLoggingStructureToolStripMenuItem.Name = "OpenDataLoggingStructureToolStripMenuItem"
        Me.OpenDataLoggingStructureToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.OpenDataLoggingStructureToolStripMenuItem.Text = "Open Data Logging Structure"
        '
        'EnableDataStreamToolStripMenuItem
        '
        Me.EnableDataStreamToolStripMenuItem.Enabled = False
        Me.EnableDataStreamToolStripMenuItem.Name = "EnableDataStreamToolStripMenuItem"
        Me.EnableDataStreamToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EnableDataStreamToolStripMenuItem.Text = "Enable Data Stream"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(211, 6)
        '
        'OpenDataPacketStructureToolStripMenuItem
        '
        Me.OpenDataPacketStructureToolStripMenuItem.Enabled = False
        Me.OpenDataPacketStructureToolStripMenuItem.Image = CType(resources.GetObject("OpenDataPacketStructureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenDataPacketStructureToolStripMenuItem.Name = "OpenDataPacketStructureToolStripMenuItem"
        Me.OpenDataPacketStructureToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.OpenDataPacketStructureToolStripMenuItem.Text = "Open Data Packet Structure"
        '
        'RetrieveOnboardStatusToolStripMenuItem
        '
        Me.RetrieveOnboardStatusToolStripMenuItem.Enabled = False
        Me.RetrieveOnboardStatusToolStripMenuItem.Image = My.Resources.Resources.edit
        Me.RetrieveOnboardStatusToolStripMenuItem.Name = "RetrieveOnboardStatusToolStripMenuItem"
        Me.RetrieveOnboardStatusToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.RetrieveOnboardStatusToolStripMenuItem.Text = "Retrieve Onboard Status"
        '
        'EnableOnboardToolStripMenuItem
        '
        Me.EnableOnboardToolStripMenuItem.Enabled = False
        Me.EnableOnboardToolStripMenuItem.Name = "EnableOnboardToolStripMenuItem"
        Me.EnableOnboardToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EnableOnboardToolStripMenuItem.Text = "Enable Onboard"
        '
        'DisableOnboardToolStripMenuItem
        '
        Me.DisableOnboardToolStripMenuItem.Enabled = False
        Me.DisableOnboardToolStripMenuItem.Name = "DisableOnboardToolStripMenuItem"
        Me.DisableOnboardToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.DisableOnboardToolStripMenuItem.Text = "Disable Onboard"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(211, 6)
        '
        'NormalPacketModeToolStripMenuItem
        '
        Me.NormalPacketModeToolStripMenuItem.Enabled = False
        Me.NormalPacketModeToolStripMenuItem.Name = "NormalPacketModeToolStripMenuItem"
        Me.NormalPacketModeToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.NormalPacketModeToolStripMenuItem.Text = "Normal Packet Mode"
        '
        'CompressedPacketModeToolStripMenuItem
        '
        Me.CompressedPacketModeToolStripMenuItem.Enabled = False
        Me.CompressedPacketModeToolStripMenuItem.Name = "CompressedPacketModeToolStripMenuItem"
        Me.CompressedPacketModeToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.CompressedPacketModeToolStripMenuItem.Text = "Compressed Packet Mode"
        '
        'EraseOnboardToolStripMenuItem
        '
        Me.EraseOnboardToolStripMenuItem.Enabled = False
        Me.EraseOnboardToolStripMenuItem.Image = My.Resources.Resources.red_round_error_warning
        Me.EraseOnboardToolStripMenuItem.Name = "EraseOnboardToolStripMenuItem"
        Me.EraseOnboardToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EraseOnboardToolStripMenuItem.Text = "Erase Onboard"
        '
        'SaveOnboardToFileToolStripMenuItem
        '
        Me.SaveOnboardToFileToolStripMenuItem.Enabled = False
        Me.SaveOnboardToFileToolStripMenuItem.Image = My.Resources.Resources._3floppy
        Me.SaveOnboardToFileToolStripMenuItem.Name = "SaveOnboardToFileToolStripMenuItem"
        Me.SaveOnboardToFileToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.SaveOnboardToFileToolStripMenuItem.Text = "Save Onboard to File"
        '
        'SettingsToolStripSplitButton
        '
        Me.SettingsToolStripSplitButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SettingsToolStripSplitButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PortNameToolStripMenuItem, Me.PortName, Me.ToolStripSeparator6, Me.BaudRateToolStripMenuItem, Me.BaudRateCustom, Me.BaudRate, Me.ToolStripSeparator7, Me.EmulationBankToolStripMenuItem, Me.EmulationBank, Me.ToolStripSeparator5, Me.WriteOffsetToolStripMenuItem, Me.WriteOffset, Me.ReadOffsetToolStripMenuItem, Me.ReadOffset, Me.ToolStripSeparator8, Me.SaveToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.SettingsToolStripSplitButton.Image = CType(resources.GetObject("SettingsToolStripSplitButton.Image"), System.Drawing.Image)
        Me.SettingsToolStripSplitButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SettingsToolStripSplitButton.Name = "SettingsToolStripSplitButton"
        Me.SettingsToolStripSplitButton.Size = New System.Drawing.Size(59, 22)
        Me.SettingsToolStripSplitButton.Text = "Settings"
        Me.SettingsToolStripSplitButton.Visible = False
        '
        'PortNameToolStripMenuItem
        '
        Me.PortNameToolStripMenuItem.Enabled = False
        Me.PortNameToolStripMenuItem.Name = "PortNameToolStripMenuItem"
        Me.PortNameToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.PortNameToolStripMenuItem.Text = "Port Name"
        '
        'PortName
        '
        Me.PortName.Name = "PortName"
        Me.PortName.Size = New System.Drawing.Size(100, 21)
        Me.PortName.Text = "COM1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(178, 6)
        '
        'BaudRateToolStripMenuItem
        '
        Me.BaudRateToolStripMenuItem.Enabled = False
        Me.BaudRateToolStripMenuItem.Name = "BaudRateToolStripMenuItem"
        Me.BaudRateToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.BaudRateToolStripMenuItem.Text = "Baud Rate"
        '
        'BaudRateCustom
        '
        Me.BaudRateCustom.Name = "BaudRateCustom"
        Me.BaudRateCustom.Size = New System.Drawing.Size(100, 21)
        Me.BaudRateCustom.Text = "920000"
        Me.BaudRateCustom.Visible = False
        '
        'BaudRate
        '
        Me.BaudRate.Items.AddRange(New Object() {"Automatic", "920000", "115200", "Custom"})
        Me.BaudRate.Name = "BaudRate"
        Me.BaudRate.Size = New System.Drawing.Size(121, 21)
        Me.BaudRate.Text = "Auto"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(178, 6)
        '
        'EmulationBankToolStripMenuItem
        '
        Me.EmulationBankToolStripMenuItem.Enabled = False
        Me.EmulationBankToolStripMenuItem.Name = "EmulationBankToolStripMenuItem"
        Me.EmulationBankToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.EmulationBankToolStripMenuItem.Text = "Emulation Bank"
        '
        'EmulationBank
        '
        Me.EmulationBank.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.EmulationBank.Name = "EmulationBank"
        Me.EmulationBank.Size = New System.Drawing.Size(75, 21)
        Me.EmulationBank.Text = "0"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(178, 6)
        '
        'WriteOffsetToolStripMenuItem
        '
        Me.WriteOffsetToolStripMenuItem.Enabled = False
        Me.WriteOffsetToolStripMenuItem.Name = "WriteOffsetToolStripMenuItem"
        Me.WriteOffsetToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.WriteOffsetToolStripMenuItem.Text = "Write Offset (Hex)"
        '
        'WriteOffset
        '
        Me.WriteOffset.Name = "WriteOffset"
        Me.WriteOffset.Size = New System.Drawing.Size(100, 21)
        Me.WriteOffset.Text = "8000"
        '
        'ReadOffsetToolStripMenuItem
        '
        Me.ReadOffsetToolStripMenuItem.Enabled = False
        Me.ReadOffsetToolStripMenuItem.Name = "ReadOffsetToolStripMenuItem"
        Me.ReadOffsetToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ReadOffsetToolStripMenuItem.Text = "Read Offset (Hex)"
        '
        'ReadOffset
        '
        Me.ReadOffset.Name = "ReadOffset"
        Me.ReadOffset.Size = New System.Drawing.Size(100, 21)
        Me.ReadOffset.Text = "8000"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(178, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem1.Text = "Cancel"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripButton, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 251)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(594, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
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
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Red
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(16, 17)
        Me.ToolStripStatusLabel1.Text = "   "
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(540, 17)
        Me.ToolStripStatusLabel2.Spring = True
        Me.ToolStripStatusLabel2.Text = "Disconnected from Hardware"
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBar
        '
        Me.ToolStripProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar.MarqueeAnimationSpeed = 10
        Me.ToolStripProgressBar.Name = "ToolStripProgressBar"
        Me.ToolStripProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar.Value = 50
        Me.ToolStripProgressBar.Visible = False
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.FileName = "Belrivo_Device"
        Me.SaveFileDialog.Filter = "Data File (.bin)|*.bin|All Files|*.*"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(586, 139)
        Me.RichTextBox1.TabIndex = 6
        Me.RichTextBox1.Text = "Device Messages:"
        Me.RichTextBox1.WordWrap = False
        '
        'SaveCSVDialog
        '
        Me.SaveCSVDialog.FileName = "Belrivo_Verification_Log"
        Me.SaveCSVDialog.Filter = "CSV File (.csv)|*.csv|All Files|*.*"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(594, 226)
        Me.SplitContainer1.SplitterDistance = 60
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 8
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(594, 60)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(594, 165)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.RichTextBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(586, 139)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Monitor"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DataGridView3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(586, 139)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Acquisition"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.Column4})
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.Size = New System.Drawing.Size(586, 139)
        Me.DataGridView3.TabIndex = 5
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Channel"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn2.Width = 71
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn3.Width = 59
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Units"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn4.Width = 56
        '
        'Column4
        '
        Me.Column4.HeaderText = "Raw"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column4.Width = 56
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(586, 139)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ROM Trace"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView2)
        Me.SplitContainer2.Size = New System.Drawing.Size(586, 139)
        Me.SplitContainer2.SplitterDistance = 343
        Me.SplitContainer2.TabIndex = 9
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(343, 139)
        Me.DataGridView1.TabIndex = 8
        '
        'Column1
        '
        Me.Column1.HeaderText = "Channel"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column1.Width = 71
        '
        'Column2
        '
        Me.Column2.HeaderText = "Value"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column2.Width = 59
        '
        'Column3
        '
        Me.Column3.HeaderText = "Units"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column3.Width = 56
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(239, 139)
        Me.DataGridView2.TabIndex = 9
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Address"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn1.Width = 71
        '
        'frmBelrivo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 273)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HideOnClose = True
        Me.Name = "frmBelrivo"
        Me.Text = "Belrivo Device"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
