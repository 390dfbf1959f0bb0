<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSCREditor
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
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.bSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.WordWrap = False
        '
        'bSave
        '
        Me.bSave.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bSave.Name = "bSave"
        Me.bSave.Size = New System.Drawing.Size(600, 28)
        Me.bSave.Text = "Save"
        '
        'frmSCREditor
        '
        Me.ClientSize = New System.Drawing.Size(600, 450)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.bSave)
        Me.Name = "frmSCREditor"
        Me.ShowInTaskbar = False
        Me.Text = "Script Editor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents bSave As System.Windows.Forms.Button
End Class
