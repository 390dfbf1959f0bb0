<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataloggerSearch
    Inherits System.Windows.Forms.Form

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
        Me.bSave = New System.Windows.Forms.Button()
        Me.bRename = New System.Windows.Forms.Button()
        Me.bAdd = New System.Windows.Forms.Button()
        Me.bRemove = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.LogicColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ChannelColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.OperatorColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bSave
        '
        Me.bSave.Enabled = False
        Me.bSave.Location = New System.Drawing.Point(313, 137)
        Me.bSave.Name = "bSave"
        Me.bSave.Size = New System.Drawing.Size(75, 30)
        Me.bSave.TabIndex = 26
        Me.bSave.Text = "Update"
        Me.bSave.UseVisualStyleBackColor = True
        '
        'bRename
        '
        Me.bRename.Enabled = False
        Me.bRename.Location = New System.Drawing.Point(232, 137)
        Me.bRename.Name = "bRename"
        Me.bRename.Size = New System.Drawing.Size(75, 30)
        Me.bRename.TabIndex = 24
        Me.bRename.Text = "Rename"
        Me.bRename.UseVisualStyleBackColor = True
        '
        'bAdd
        '
        Me.bAdd.Location = New System.Drawing.Point(70, 137)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(75, 30)
        Me.bAdd.TabIndex = 25
        Me.bAdd.Text = "Add"
        Me.bAdd.UseVisualStyleBackColor = True
        '
        'bRemove
        '
        Me.bRemove.Enabled = False
        Me.bRemove.Location = New System.Drawing.Point(151, 137)
        Me.bRemove.Name = "bRemove"
        Me.bRemove.Size = New System.Drawing.Size(75, 30)
        Me.bRemove.TabIndex = 15
        Me.bRemove.Text = "Remove"
        Me.bRemove.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TreeView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TreeView1.ForeColor = System.Drawing.Color.Black
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowLines = False
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(494, 131)
        Me.TreeView1.TabIndex = 25
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DataGridView1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 173)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 192)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter Conditions"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LogicColumn, Me.ChannelColumn, Me.OperatorColumn, Me.ValueColumn})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 16)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.Size = New System.Drawing.Size(464, 173)
        Me.DataGridView1.TabIndex = 0
        '
        'LogicColumn
        '
        Me.LogicColumn.HeaderText = "Logic"
        Me.LogicColumn.Items.AddRange(New Object() {"", "and", "or"})
        Me.LogicColumn.Name = "LogicColumn"
        Me.LogicColumn.Width = 50
        '
        'ChannelColumn
        '
        Me.ChannelColumn.HeaderText = "Channel"
        Me.ChannelColumn.Name = "ChannelColumn"
        Me.ChannelColumn.Width = 140
        '
        'OperatorColumn
        '
        Me.OperatorColumn.HeaderText = "Condition"
        Me.OperatorColumn.Items.AddRange(New Object() {"equals =", "does not equal <>", "is greater than >", "is greater than or equal to >=", "is less than <", "is less than or equal to <="})
        Me.OperatorColumn.Name = "OperatorColumn"
        Me.OperatorColumn.Width = 170
        '
        'ValueColumn
        '
        Me.ValueColumn.HeaderText = "Value"
        Me.ValueColumn.Name = "ValueColumn"
        Me.ValueColumn.Width = 60
        '
        'frmDataloggerSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 377)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.bSave)
        Me.Controls.Add(Me.bRename)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bRemove)
        Me.Name = "frmDataloggerSearch"
        Me.Text = "Filter Manager"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bSave As System.Windows.Forms.Button
    Friend WithEvents bRename As System.Windows.Forms.Button
    Friend WithEvents bAdd As System.Windows.Forms.Button
    Friend WithEvents bRemove As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents LogicColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ChannelColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents OperatorColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
