<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebug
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.BelrivoTextBox = New System.Windows.Forms.TextBox()
        Me.DataTextBox = New System.Windows.Forms.TextBox()
        Me.TableTextBox = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.BelrivoTextBox)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Belrivo"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DataTextBox)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Data"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableTextBox)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Table"
        '
        'BelrivoTextBox
        '
        Me.BelrivoTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BelrivoTextBox.Multiline = True
        Me.BelrivoTextBox.Name = "BelrivoTextBox"
        Me.BelrivoTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'DataTextBox
        '
        Me.DataTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataTextBox.Multiline = True
        Me.DataTextBox.Name = "DataTextBox"
        Me.DataTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'TableTextBox
        '
        Me.TableTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableTextBox.Multiline = True
        Me.TableTextBox.Name = "TableTextBox"
        Me.TableTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'frmDebug
        '
        Me.ClientSize = New System.Drawing.Size(500, 350)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmDebug"
        Me.ShowInTaskbar = False
        Me.Text = "Debug"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents BelrivoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TableTextBox As System.Windows.Forms.TextBox
End Class
