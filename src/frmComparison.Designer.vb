<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComparison
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bCompare = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bCompare
        '
        Me.bCompare.Dock = System.Windows.Forms.DockStyle.Top
        Me.bCompare.Name = "bCompare"
        Me.bCompare.Size = New System.Drawing.Size(400, 28)
        Me.bCompare.Text = "Compare With..."
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnCount = 3
        Me.DataGridView1.Columns(0).HeaderText = "Address"
        Me.DataGridView1.Columns(1).HeaderText = "Data File"
        Me.DataGridView1.Columns(2).HeaderText = "Compared File"
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Data Files (*.bin)|*.bin|All Files (*.*)|*.*"
        '
        'frmComparison
        '
        Me.ClientSize = New System.Drawing.Size(400, 450)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.bCompare)
        Me.Name = "frmComparison"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Comparison"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bCompare As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
