''' <summary>
''' Lists the saved dashboard layouts from the user's display folder in TreeView1 and lets the user
''' add, delete or rename them. Adding stores the main window's current DockPanel1 layout as XML in
''' a ".config" file. Removing and renaming act on the file named by the selected node. NumLoaded
''' tracks how many nodes are listed: it supplies the default name for a new dashboard and disables
''' the remove and rename buttons when it reaches zero, and selecting a node enables them again. On
''' close, the main form reloads its dashboard dropdown so that changes made here appear there.
''' </summary>
Public Class frmDashboardManager
    ''' <summary>
    ''' This counts the listed dashboards and is the suffix of the default name, so three listed
    ''' gives "DB3".
    ''' </summary>
    Dim NumLoaded As Integer = 0
    Dim currentTreeView As Integer = 0
    Public iDashBoardFolder As String = frmMain.userFolder & "\User Files\10 - Display\"

    Private Sub frmDashboardManager_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        frmMain.loadDashBoard("Dropdown")
    End Sub

    Private Sub frmDashboardManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If reading the folder fails, the error is ignored and the tree keeps any nodes added
        ' before the failure.
        Try
            NumLoaded = 0
            TreeView1.Nodes.Clear()
            Dim dbList() As String = IO.Directory.GetFiles(iDashBoardFolder)
            For i As Integer = 0 To dbList.Length - 1
                ' Each file becomes a node by its name without extension, so "Work.config" shows
                ' as "Work". "Last Saved" is kept out of both the tree and the count.
                dbList(i) = IO.Path.GetFileNameWithoutExtension(dbList(i))
                If dbList(i) <> "Last Saved" Then
                    TreeView1.Nodes.Add(dbList(i))
                    NumLoaded += 1
                End If
            Next
            dbList = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAdd.Click
        Try
            Dim input As String = InputBox("Please Name the new Dash Board to add to a Template.", "Dash Board", "DB" & NumLoaded)
            ' InputBox returns an empty string on Cancel, so an empty name is treated as a cancel.
            If input = "" Then ' cancel
            Else
                Dim newFile As String = iDashBoardFolder & input & ".config"
                Dim alreadyExists As Boolean = IO.File.Exists(newFile)
                If alreadyExists AndAlso MessageBox.Show("A Dash Board with this name already exists. Would you like to overwrite it?", "Dash Board", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
                frmMain.DockPanel1.SaveAsXml(newFile) 'This will save our Dash Board
                ' When an existing file is overwritten, its node is already listed, so the tree
                ' and the count stay as they are.
                If Not alreadyExists Then
                    TreeView1.Nodes.Add(input)
                    NumLoaded += 1
                End If
                NotificationManager.Show(Me, "Addition Saved Successfully", Color.Blue, 800)
            End If
            input = Nothing
        Catch ex As Exception
            MessageBox.Show("Error adding DashBoard: " & vbCrLf & ex.Message, "DashBoard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRemove.Click
        Try
            Dim sure As DialogResult = MessageBox.Show("Are you sure you would like to permanently delete the current Dash Board?", "Dash Board", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If sure = DialogResult.No Then ' cancel
            Else 'Delete the file
                ' Node text has no extension, so ".config" is added back to find the file on disk.
                IO.File.Delete(iDashBoardFolder & TreeView1.SelectedNode.Text & ".config")
                NumLoaded -= 1
                TreeView1.SelectedNode.Remove()
                ' With nothing left to act on, both buttons are disabled until a node is selected
                ' again.
                If NumLoaded <= 0 Then
                    bRemove.Enabled = False
                    bRename.Enabled = False
                End If
                NotificationManager.Show(Me, "Removed Successfully", Color.Blue, 800)
            End If
            sure = Nothing
        Catch ex As Exception
            MessageBox.Show("Error removing DashBoard: " & vbCrLf & ex.Message, "DashBoard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRename.Click
        Try
            Dim fileName As String = TreeView1.SelectedNode.Text
            Dim input As String = InputBox("Please provide a new name for the DashBoard.", "DashBoard", fileName)
            ' An empty or unchanged name skips the rename.
            If input = "" OrElse input = fileName Then 'Stop here
            Else
                Rename(iDashBoardFolder & fileName & ".config", iDashBoardFolder & input & ".config")
                ' The node is renamed only after the file rename succeeds, because a failure jumps
                ' to the error message first.
                TreeView1.SelectedNode.Text = input
                NotificationManager.Show(Me, "Rename Saved Successfully", Color.Blue, 800)
            End If
            fileName = Nothing
            input = Nothing
        Catch ex As Exception
            MessageBox.Show("Error renaming DashBoard: " & vbCrLf & ex.Message, "DashBoard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            ' These buttons act on SelectedNode, so they are enabled only once a node is selected.
            bRemove.Enabled = True
            currentTreeView = e.Node.Index
            bRename.Enabled = True
        Catch ex As Exception
        End Try
    End Sub
End Class
