' Resets, restores and saves the view state of the docked tables form. ClearForm empties the grid,
' chart, text, table list and undo/redo menus. ViewStyle then picks a table by mode and copies
' that choice into frmMain.CurrentTable. On closing, the splitter position and the checked view
' option go to My.Settings, and gaining focus records this form as frmMain.Top_Form. Routines with
' a Try block send errors to frmMain.WriteErrorLog.
Partial Public Class frmTables
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Sub frmTables_ClearForm()
        Try
            ' Layout is suspended around the batch of resets so the controls are laid out once at
            ' ResumeLayout rather than after each change.
            Me.SuspendLayout()
            DataGridView1.DataSource = Nothing
            Chart1.Series.Clear()
            RichTextBox1.Text = ""
            TablesComboBox.Items.Clear()
            TablesComboBox.Text = ""
            UndoToolStripMenuItem.DropDownItems.Clear()
            UndoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.DropDownItems.Clear()
            RedoToolStripMenuItem.Enabled = False
            ToolStripButton1.Enabled = False
            Me.Text = "Tables"
            Me.ResumeLayout()

        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error ClearForm", ex.Message, ex.StackTrace)
        End Try

    End Sub

    Sub frmTables_ViewStyle(ByVal iType As String)
        Try
            Me.SuspendLayout()

            ' Any iType other than "Startup" or "Reload" changes no selection.
            Select Case iType
                Case "Startup"
                    ' With an empty table list, index 0 is out of range; the exception is caught
                    ' and logged.
                    TablesComboBox.SelectedIndex = 0
                    CurrentTable = CStr(TablesComboBox.SelectedItem)
                    frmMain.CurrentTable = CurrentTable
                Case "Reload"
                    ' The saved table from frmMain.lastTable is restored only while that index is
                    ' still in the list; otherwise the first table is selected.
                    If frmMain.lastTable < TablesComboBox.Items.Count Then
                        TablesComboBox.SelectedIndex = frmMain.lastTable
                    Else
                        TablesComboBox.SelectedIndex = 0
                    End If
                    ' For example, a lastTable of 5 with only 3 tables selects index 0 here.
                    CurrentTable = CStr(TablesComboBox.SelectedItem)
                    frmMain.CurrentTable = CurrentTable
            End Select

            Me.ResumeLayout()
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error ViewStyle", ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub frmTables_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmTables_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        frmMain.Top_Form = "Tables"
    End Sub

    Private Sub frmTables_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.TableSplitter2Location = SplitContainer2.SplitterDistance
        ' If no view item is checked, the stored setting is kept; if several are checked, the
        ' later lines win.
        If ViewAllToolStripMenuItem.Checked = True Then My.Settings.TableGraphView = "View All"
        If ViewTableToolStripMenuItem1.Checked = True Then My.Settings.TableGraphView = "View Table"
        If ViewGraphToolStripMenuItem1.Checked = True Then My.Settings.TableGraphView = "View Graph"
    End Sub


    Private Sub frmTables_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Try
            ' And does not short-circuit, so RowCount is read even while the form is hidden.
            If Me.Visible = True And DataGridView1.RowCount > 0 Then
                ColorDataGridViewCells(-10, -10, -10, -10)
            End If
        Catch ex As Exception
            frmMain.WriteErrorLog("frmTables-Error VisibleChanged", ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
