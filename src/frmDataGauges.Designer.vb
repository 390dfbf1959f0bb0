<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataGauges
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataGauges))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddChannelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AvailableChannelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox6 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox7 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox8 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox9 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox10 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox11 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox12 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox13 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox14 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox15 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox16 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox17 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox18 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox19 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox20 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox21 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox22 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox23 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox24 = New System.Windows.Forms.RichTextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.SettingsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.Black
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.Color.White
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ShortcutsEnabled = False
        Me.RichTextBox1.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox1.Controls.Add(Me.RichTextBox1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "1"
        Me.GroupBox1.Text = "GroupBox1"
        Me.GroupBox1.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddChannelToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(179, 26)
        '
        'AddChannelToolStripMenuItem
        '
        Me.AddChannelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AvailableChannelsToolStripMenuItem, Me.ToolStripSeparator1})
        Me.AddChannelToolStripMenuItem.Name = "AddChannelToolStripMenuItem"
        Me.AddChannelToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.AddChannelToolStripMenuItem.Text = "Add/Remove Channel"
        '
        'AvailableChannelsToolStripMenuItem
        '
        Me.AvailableChannelsToolStripMenuItem.Enabled = False
        Me.AvailableChannelsToolStripMenuItem.Name = "AvailableChannelsToolStripMenuItem"
        Me.AvailableChannelsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AvailableChannelsToolStripMenuItem.Text = "Available Channels"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox2)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox3)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox4)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox5)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox6)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox7)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox8)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox9)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox10)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox11)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox12)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox13)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox14)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox15)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox16)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox17)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox18)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox19)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox20)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox21)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox22)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox23)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox24)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(800, 402)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox2.Controls.Add(Me.RichTextBox2)
        Me.GroupBox2.Location = New System.Drawing.Point(141, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "2"
        Me.GroupBox2.Text = "GroupBox2"
        Me.GroupBox2.Visible = False
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.Black
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.DetectUrls = False
        Me.RichTextBox2.ForeColor = System.Drawing.Color.White
        Me.RichTextBox2.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ShortcutsEnabled = False
        Me.RichTextBox2.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox2.TabIndex = 0
        Me.RichTextBox2.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox3.Controls.Add(Me.RichTextBox3)
        Me.GroupBox3.Location = New System.Drawing.Point(279, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "3"
        Me.GroupBox3.Text = "GroupBox3"
        Me.GroupBox3.Visible = False
        '
        'RichTextBox3
        '
        Me.RichTextBox3.BackColor = System.Drawing.Color.Black
        Me.RichTextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox3.DetectUrls = False
        Me.RichTextBox3.ForeColor = System.Drawing.Color.White
        Me.RichTextBox3.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.ShortcutsEnabled = False
        Me.RichTextBox3.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox3.TabIndex = 0
        Me.RichTextBox3.Text = ""
        '
        'GroupBox4
        '
        Me.GroupBox4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox4.Controls.Add(Me.RichTextBox4)
        Me.GroupBox4.Location = New System.Drawing.Point(417, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Tag = "4"
        Me.GroupBox4.Text = "GroupBox4"
        Me.GroupBox4.Visible = False
        '
        'RichTextBox4
        '
        Me.RichTextBox4.BackColor = System.Drawing.Color.Black
        Me.RichTextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox4.DetectUrls = False
        Me.RichTextBox4.ForeColor = System.Drawing.Color.White
        Me.RichTextBox4.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.ShortcutsEnabled = False
        Me.RichTextBox4.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox4.TabIndex = 0
        Me.RichTextBox4.Text = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox5.Controls.Add(Me.RichTextBox5)
        Me.GroupBox5.Location = New System.Drawing.Point(555, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Tag = "5"
        Me.GroupBox5.Text = "GroupBox5"
        Me.GroupBox5.Visible = False
        '
        'RichTextBox5
        '
        Me.RichTextBox5.BackColor = System.Drawing.Color.Black
        Me.RichTextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox5.DetectUrls = False
        Me.RichTextBox5.ForeColor = System.Drawing.Color.White
        Me.RichTextBox5.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.ShortcutsEnabled = False
        Me.RichTextBox5.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox5.TabIndex = 0
        Me.RichTextBox5.Text = ""
        '
        'GroupBox6
        '
        Me.GroupBox6.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox6.Controls.Add(Me.RichTextBox6)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 87)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = "6"
        Me.GroupBox6.Text = "GroupBox6"
        Me.GroupBox6.Visible = False
        '
        'RichTextBox6
        '
        Me.RichTextBox6.BackColor = System.Drawing.Color.Black
        Me.RichTextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox6.DetectUrls = False
        Me.RichTextBox6.ForeColor = System.Drawing.Color.White
        Me.RichTextBox6.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox6.Name = "RichTextBox6"
        Me.RichTextBox6.ShortcutsEnabled = False
        Me.RichTextBox6.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox6.TabIndex = 0
        Me.RichTextBox6.Text = ""
        '
        'GroupBox7
        '
        Me.GroupBox7.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox7.Controls.Add(Me.RichTextBox7)
        Me.GroupBox7.Location = New System.Drawing.Point(141, 87)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Tag = "7"
        Me.GroupBox7.Text = "GroupBox7"
        Me.GroupBox7.Visible = False
        '
        'RichTextBox7
        '
        Me.RichTextBox7.BackColor = System.Drawing.Color.Black
        Me.RichTextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox7.DetectUrls = False
        Me.RichTextBox7.ForeColor = System.Drawing.Color.White
        Me.RichTextBox7.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox7.Name = "RichTextBox7"
        Me.RichTextBox7.ShortcutsEnabled = False
        Me.RichTextBox7.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox7.TabIndex = 0
        Me.RichTextBox7.Text = ""
        '
        'GroupBox8
        '
        Me.GroupBox8.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox8.Controls.Add(Me.RichTextBox8)
        Me.GroupBox8.Location = New System.Drawing.Point(279, 87)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox8.TabIndex = 8
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Tag = "8"
        Me.GroupBox8.Text = "GroupBox8"
        Me.GroupBox8.Visible = False
        '
        'RichTextBox8
        '
        Me.RichTextBox8.BackColor = System.Drawing.Color.Black
        Me.RichTextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox8.DetectUrls = False
        Me.RichTextBox8.ForeColor = System.Drawing.Color.White
        Me.RichTextBox8.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox8.Name = "RichTextBox8"
        Me.RichTextBox8.ShortcutsEnabled = False
        Me.RichTextBox8.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox8.TabIndex = 0
        Me.RichTextBox8.Text = ""
        '
        'GroupBox9
        '
        Me.GroupBox9.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox9.Controls.Add(Me.RichTextBox9)
        Me.GroupBox9.Location = New System.Drawing.Point(417, 87)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox9.TabIndex = 9
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Tag = "9"
        Me.GroupBox9.Text = "GroupBox9"
        Me.GroupBox9.Visible = False
        '
        'RichTextBox9
        '
        Me.RichTextBox9.BackColor = System.Drawing.Color.Black
        Me.RichTextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox9.DetectUrls = False
        Me.RichTextBox9.ForeColor = System.Drawing.Color.White
        Me.RichTextBox9.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox9.Name = "RichTextBox9"
        Me.RichTextBox9.ShortcutsEnabled = False
        Me.RichTextBox9.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox9.TabIndex = 0
        Me.RichTextBox9.Text = ""
        '
        'GroupBox10
        '
        Me.GroupBox10.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox10.Controls.Add(Me.RichTextBox10)
        Me.GroupBox10.Location = New System.Drawing.Point(555, 87)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Tag = "10"
        Me.GroupBox10.Text = "GroupBox10"
        Me.GroupBox10.Visible = False
        '
        'RichTextBox10
        '
        Me.RichTextBox10.BackColor = System.Drawing.Color.Black
        Me.RichTextBox10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox10.DetectUrls = False
        Me.RichTextBox10.ForeColor = System.Drawing.Color.White
        Me.RichTextBox10.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox10.Name = "RichTextBox10"
        Me.RichTextBox10.ShortcutsEnabled = False
        Me.RichTextBox10.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox10.TabIndex = 0
        Me.RichTextBox10.Text = ""
        '
        'GroupBox11
        '
        Me.GroupBox11.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox11.Controls.Add(Me.RichTextBox11)
        Me.GroupBox11.Location = New System.Drawing.Point(3, 171)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox11.TabIndex = 11
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Tag = "11"
        Me.GroupBox11.Text = "GroupBox11"
        Me.GroupBox11.Visible = False
        '
        'RichTextBox11
        '
        Me.RichTextBox11.BackColor = System.Drawing.Color.Black
        Me.RichTextBox11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox11.DetectUrls = False
        Me.RichTextBox11.ForeColor = System.Drawing.Color.White
        Me.RichTextBox11.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox11.Name = "RichTextBox11"
        Me.RichTextBox11.ShortcutsEnabled = False
        Me.RichTextBox11.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox11.TabIndex = 0
        Me.RichTextBox11.Text = ""
        '
        'GroupBox12
        '
        Me.GroupBox12.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox12.Controls.Add(Me.RichTextBox12)
        Me.GroupBox12.Location = New System.Drawing.Point(141, 171)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox12.TabIndex = 12
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Tag = "12"
        Me.GroupBox12.Text = "GroupBox12"
        Me.GroupBox12.Visible = False
        '
        'RichTextBox12
        '
        Me.RichTextBox12.BackColor = System.Drawing.Color.Black
        Me.RichTextBox12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox12.DetectUrls = False
        Me.RichTextBox12.ForeColor = System.Drawing.Color.White
        Me.RichTextBox12.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox12.Name = "RichTextBox12"
        Me.RichTextBox12.ShortcutsEnabled = False
        Me.RichTextBox12.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox12.TabIndex = 0
        Me.RichTextBox12.Text = ""
        '
        'GroupBox13
        '
        Me.GroupBox13.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox13.Controls.Add(Me.RichTextBox13)
        Me.GroupBox13.Location = New System.Drawing.Point(279, 171)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox13.TabIndex = 13
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Tag = "13"
        Me.GroupBox13.Text = "GroupBox13"
        Me.GroupBox13.Visible = False
        '
        'RichTextBox13
        '
        Me.RichTextBox13.BackColor = System.Drawing.Color.Black
        Me.RichTextBox13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox13.DetectUrls = False
        Me.RichTextBox13.ForeColor = System.Drawing.Color.White
        Me.RichTextBox13.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox13.Name = "RichTextBox13"
        Me.RichTextBox13.ShortcutsEnabled = False
        Me.RichTextBox13.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox13.TabIndex = 0
        Me.RichTextBox13.Text = ""
        '
        'GroupBox14
        '
        Me.GroupBox14.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox14.Controls.Add(Me.RichTextBox14)
        Me.GroupBox14.Location = New System.Drawing.Point(417, 171)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox14.TabIndex = 14
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Tag = "14"
        Me.GroupBox14.Text = "GroupBox14"
        Me.GroupBox14.Visible = False
        '
        'RichTextBox14
        '
        Me.RichTextBox14.BackColor = System.Drawing.Color.Black
        Me.RichTextBox14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox14.DetectUrls = False
        Me.RichTextBox14.ForeColor = System.Drawing.Color.White
        Me.RichTextBox14.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox14.Name = "RichTextBox14"
        Me.RichTextBox14.ShortcutsEnabled = False
        Me.RichTextBox14.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox14.TabIndex = 0
        Me.RichTextBox14.Text = ""
        '
        'GroupBox15
        '
        Me.GroupBox15.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox15.Controls.Add(Me.RichTextBox15)
        Me.GroupBox15.Location = New System.Drawing.Point(555, 171)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox15.TabIndex = 15
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Tag = "15"
        Me.GroupBox15.Text = "GroupBox15"
        Me.GroupBox15.Visible = False
        '
        'RichTextBox15
        '
        Me.RichTextBox15.BackColor = System.Drawing.Color.Black
        Me.RichTextBox15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox15.DetectUrls = False
        Me.RichTextBox15.ForeColor = System.Drawing.Color.White
        Me.RichTextBox15.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox15.Name = "RichTextBox15"
        Me.RichTextBox15.ShortcutsEnabled = False
        Me.RichTextBox15.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox15.TabIndex = 0
        Me.RichTextBox15.Text = ""
        '
        'GroupBox16
        '
        Me.GroupBox16.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox16.Controls.Add(Me.RichTextBox16)
        Me.GroupBox16.Location = New System.Drawing.Point(3, 255)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox16.TabIndex = 16
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Tag = "16"
        Me.GroupBox16.Text = "GroupBox16"
        Me.GroupBox16.Visible = False
        '
        'RichTextBox16
        '
        Me.RichTextBox16.BackColor = System.Drawing.Color.Black
        Me.RichTextBox16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox16.DetectUrls = False
        Me.RichTextBox16.ForeColor = System.Drawing.Color.White
        Me.RichTextBox16.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox16.Name = "RichTextBox16"
        Me.RichTextBox16.ShortcutsEnabled = False
        Me.RichTextBox16.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox16.TabIndex = 0
        Me.RichTextBox16.Text = ""
        '
        'GroupBox17
        '
        Me.GroupBox17.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox17.Controls.Add(Me.RichTextBox17)
        Me.GroupBox17.Location = New System.Drawing.Point(141, 255)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox17.TabIndex = 17
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Tag = "17"
        Me.GroupBox17.Text = "GroupBox17"
        Me.GroupBox17.Visible = False
        '
        'RichTextBox17
        '
        Me.RichTextBox17.BackColor = System.Drawing.Color.Black
        Me.RichTextBox17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox17.DetectUrls = False
        Me.RichTextBox17.ForeColor = System.Drawing.Color.White
        Me.RichTextBox17.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox17.Name = "RichTextBox17"
        Me.RichTextBox17.ShortcutsEnabled = False
        Me.RichTextBox17.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox17.TabIndex = 0
        Me.RichTextBox17.Text = ""
        '
        'GroupBox18
        '
        Me.GroupBox18.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox18.Controls.Add(Me.RichTextBox18)
        Me.GroupBox18.Location = New System.Drawing.Point(279, 255)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox18.TabIndex = 18
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Tag = "18"
        Me.GroupBox18.Text = "GroupBox18"
        Me.GroupBox18.Visible = False
        '
        'RichTextBox18
        '
        Me.RichTextBox18.BackColor = System.Drawing.Color.Black
        Me.RichTextBox18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox18.DetectUrls = False
        Me.RichTextBox18.ForeColor = System.Drawing.Color.White
        Me.RichTextBox18.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox18.Name = "RichTextBox18"
        Me.RichTextBox18.ShortcutsEnabled = False
        Me.RichTextBox18.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox18.TabIndex = 0
        Me.RichTextBox18.Text = ""
        '
        'GroupBox19
        '
        Me.GroupBox19.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox19.Controls.Add(Me.RichTextBox19)
        Me.GroupBox19.Location = New System.Drawing.Point(417, 255)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox19.TabIndex = 19
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Tag = "19"
        Me.GroupBox19.Text = "GroupBox19"
        Me.GroupBox19.Visible = False
        '
        'RichTextBox19
        '
        Me.RichTextBox19.BackColor = System.Drawing.Color.Black
        Me.RichTextBox19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox19.DetectUrls = False
        Me.RichTextBox19.ForeColor = System.Drawing.Color.White
        Me.RichTextBox19.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox19.Name = "RichTextBox19"
        Me.RichTextBox19.ShortcutsEnabled = False
        Me.RichTextBox19.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox19.TabIndex = 0
        Me.RichTextBox19.Text = ""
        '
        'GroupBox20
        '
        Me.GroupBox20.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox20.Controls.Add(Me.RichTextBox20)
        Me.GroupBox20.Location = New System.Drawing.Point(555, 255)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox20.TabIndex = 20
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Tag = "20"
        Me.GroupBox20.Text = "GroupBox20"
        Me.GroupBox20.Visible = False
        '
        'RichTextBox20
        '
        Me.RichTextBox20.BackColor = System.Drawing.Color.Black
        Me.RichTextBox20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox20.DetectUrls = False
        Me.RichTextBox20.ForeColor = System.Drawing.Color.White
        Me.RichTextBox20.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox20.Name = "RichTextBox20"
        Me.RichTextBox20.ShortcutsEnabled = False
        Me.RichTextBox20.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox20.TabIndex = 0
        Me.RichTextBox20.Text = ""
        '
        'GroupBox21
        '
        Me.GroupBox21.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox21.Controls.Add(Me.RichTextBox21)
        Me.GroupBox21.Location = New System.Drawing.Point(3, 339)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox21.TabIndex = 21
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Tag = "21"
        Me.GroupBox21.Text = "GroupBox21"
        Me.GroupBox21.Visible = False
        '
        'RichTextBox21
        '
        Me.RichTextBox21.BackColor = System.Drawing.Color.Black
        Me.RichTextBox21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox21.DetectUrls = False
        Me.RichTextBox21.ForeColor = System.Drawing.Color.White
        Me.RichTextBox21.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox21.Name = "RichTextBox21"
        Me.RichTextBox21.ShortcutsEnabled = False
        Me.RichTextBox21.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox21.TabIndex = 0
        Me.RichTextBox21.Text = ""
        '
        'GroupBox22
        '
        Me.GroupBox22.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox22.Controls.Add(Me.RichTextBox22)
        Me.GroupBox22.Location = New System.Drawing.Point(141, 339)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox22.TabIndex = 22
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Tag = "22"
        Me.GroupBox22.Text = "GroupBox22"
        Me.GroupBox22.Visible = False
        '
        'RichTextBox22
        '
        Me.RichTextBox22.BackColor = System.Drawing.Color.Black
        Me.RichTextBox22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox22.DetectUrls = False
        Me.RichTextBox22.ForeColor = System.Drawing.Color.White
        Me.RichTextBox22.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox22.Name = "RichTextBox22"
        Me.RichTextBox22.ShortcutsEnabled = False
        Me.RichTextBox22.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox22.TabIndex = 0
        Me.RichTextBox22.Text = ""
        '
        'GroupBox23
        '
        Me.GroupBox23.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox23.Controls.Add(Me.RichTextBox23)
        Me.GroupBox23.Location = New System.Drawing.Point(279, 339)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox23.TabIndex = 23
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Tag = "23"
        Me.GroupBox23.Text = "GroupBox23"
        Me.GroupBox23.Visible = False
        '
        'RichTextBox23
        '
        Me.RichTextBox23.BackColor = System.Drawing.Color.Black
        Me.RichTextBox23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox23.DetectUrls = False
        Me.RichTextBox23.ForeColor = System.Drawing.Color.White
        Me.RichTextBox23.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox23.Name = "RichTextBox23"
        Me.RichTextBox23.ShortcutsEnabled = False
        Me.RichTextBox23.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox23.TabIndex = 0
        Me.RichTextBox23.Text = ""
        '
        'GroupBox24
        '
        Me.GroupBox24.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox24.Controls.Add(Me.RichTextBox24)
        Me.GroupBox24.Location = New System.Drawing.Point(417, 339)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(132, 78)
        Me.GroupBox24.TabIndex = 24
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Tag = "24"
        Me.GroupBox24.Text = "GroupBox24"
        Me.GroupBox24.Visible = False
        '
        'RichTextBox24
        '
        Me.RichTextBox24.BackColor = System.Drawing.Color.Black
        Me.RichTextBox24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox24.DetectUrls = False
        Me.RichTextBox24.ForeColor = System.Drawing.Color.White
        Me.RichTextBox24.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBox24.Name = "RichTextBox24"
        Me.RichTextBox24.ShortcutsEnabled = False
        Me.RichTextBox24.Size = New System.Drawing.Size(126, 59)
        Me.RichTextBox24.TabIndex = 0
        Me.RichTextBox24.Text = ""
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripButton})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 380)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(800, 22)
        Me.StatusStrip1.TabIndex = 6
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
        'frmDataGauges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 402)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmDataGauges"
        Me.Text = "Data Gauges"
        Me.GroupBox1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox4 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox5 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox6 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox7 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox8 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox9 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox10 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox11 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox12 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox13 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox14 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox15 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox16 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox17 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox18 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox19 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox20 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox21 As System.Windows.Forms.RichTextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SettingsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox22 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox23 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox24 As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AddChannelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AvailableChannelsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator

End Class
