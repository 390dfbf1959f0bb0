''' <summary>
''' Shows a tree of navigation nodes and, based on each node's Name, opens the matching form or
''' triggers an existing menu command on the main or datalogger forms. Loading applies colours and
''' font from saved settings. Toolbar buttons expand or collapse the tree and open a modal
''' property-grid dialog. Other code calls frmNavigation_ClearForm to empty the table and parameter
''' groups before they are refilled.
''' </summary>
Public Class frmNavigation

    Private Sub frmNavigation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Get tree view general settings
        TreeView1.BackColor = My.Settings.NavigatorTreeViewBackColor
        TreeView1.ForeColor = My.Settings.NavigatorTreeViewForeColor
        TreeView1.Font = My.Settings.NavigatorTreeFontStyle

        If TreeView1.GetNodeCount(True) <> 0 Then
            For i As Integer = 0 To TreeView1.GetNodeCount(False) - 1
            Next
            TreeView1.Refresh()
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        ' InStr returns 0 when the marker is absent. The parameter marker is tested first, so a
        ' name containing both markers opens the options form.
        If InStr(e.Node.Name, "^&Parameter^&") <> 0 Then 'Parameter selected
            'fill options combo box with handler parameterName
            frmOptions.OptionsComboBox.SelectedItem = e.Node.Text
            frmOptions.OptionsComboBox.Text = e.Node.Text
            frmOptions.Show(frmMain.DockPanel1)
        ElseIf InStr(e.Node.Name, "^&Table^&") <> 0 Then 'Table selected
            frmTables.TablesComboBox.SelectedItem = e.Node.Text
            frmTables.TablesComboBox.Text = e.Node.Text
            frmTables.Show(frmMain.DockPanel1)
        Else 'Node Selected - Handle opening of objects
            ' Names that match no case, such as the group nodes, do nothing when selected.
            Select Case e.Node.Name
                Case "NodeDataFile" 'Data file
                    ' PerformClick runs the menu item's own handler, so opening behaviour stays in
                    ' one place.
                    frmMain.OpenToolStripMenuItem.PerformClick()
                Case "NodeHandlerFile" 'Handlers
                    frmMain.OpenHandlerToolStripMenuItem.PerformClick()
                Case "NodeTrending" 'Trending
                    frmDatalogger.LoadDefToolStripMenuItem.PerformClick()
                Case "NodeOverlay"  'Overlay
                    frmDatalogger.LoadOverlayToolStripMenuItem.PerformClick()
                Case "NodeMath" 'Math
                    frmDatalogger.LoadMathChannelsToolStripMenuItem.PerformClick()
                Case "NodeDataAnalysis" 'DataAnalysis
                    frmDatalogger.OpenToolStripButton.PerformClick()
            End Select
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.SuspendLayout()
        TreeView1.ExpandAll()
        Me.ResumeLayout()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.SuspendLayout()
        TreeView1.CollapseAll()
        Me.ResumeLayout()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        Try
            ' Collapsing Panel1 leaves only the property grid, which edits a new pFiles instance.
            frmAppOptions.SplitContainer1.Panel1Collapsed = True
            frmAppOptions.PropertyGrid1.SelectedObject = New pFiles
            frmAppOptions.Text = "Navigation Settings"

            frmAppOptions.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    Public Sub frmNavigation_ClearForm()
        'Clear Tables and Parameters Nodes
        Try
            Me.SuspendLayout()
            ' If no top-level node has this key, Item returns Nothing and the resulting exception
            ' is logged below. Only children are removed; the group nodes stay.
            TreeView1.Nodes.Item("NodeTables").Nodes.Clear()
            TreeView1.Nodes.Item("NodeParameters").Nodes.Clear()

            Me.ResumeLayout()
        Catch ex As Exception
            frmMain.WriteErrorLog("frmNavigator-Error ClearForm", ex.Message, ex.StackTrace)
        End Try

    End Sub
End Class
