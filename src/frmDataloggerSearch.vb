''' <summary>
''' Filter Manager. Filters are kept one per line in filterFile as "name;" followed by one
''' "logic;channel;condition;value;" group per condition, the form LoadFilterMenu and the Go to
''' Next/Previous searches read.
''' </summary>
Public Class frmDataloggerSearch
    ''' <summary>
    ''' Number of filters loaded, equal to the tree's node count and the lines in iFileArray.
    ''' </summary>
    Private NumLoaded As Integer = 0
    ''' <summary>
    ''' Index of the selected node, which is also its line in iFileArray.
    ''' </summary>
    Private currentTreeView As Integer = 0
    Private iFileArray() As String
    Public filterFile As String = frmMain.userFolder & "\User Files\Search.dsm"

    Private Sub frmDataloggerSearch_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Rebuilds the datalogger's filter menu from the file as saved here.
        frmDatalogger.LoadFilterMenu()
    End Sub

    Private Sub frmDataloggerSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Conditions can name only the channels of the live data grid; its last row is Time.
            ChannelColumn.Items.Clear()
            For i = 0 To frmDatalogger.DataGridViewLiveData.RowCount - 2
                ChannelColumn.Items.Add(frmDatalogger.DataGridViewLiveData(1, i).Value)
            Next
            DataGridView1.Rows.Clear()
            NumLoaded = 0
            iFileArray = IO.File.ReadAllLines(filterFile)
            TreeView1.Nodes.Clear()
            For Each element In iFileArray
                TreeView1.Nodes.Add(Split(element, ";")(0))
                NumLoaded = NumLoaded + 1
            Next
        Catch ex As Exception
            MessageBox.Show("Error loading form: " & ex.Message, "Filter Manager", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The filter line for iName from the conditions in the grid.
    ''' </summary>
    Private Function filterLine(ByVal iName As String) As String
        Dim iString As String = iName & ";"
        For Each row As DataGridViewRow In DataGridView1.Rows
            If Not row.IsNewRow Then
                iString = iString & row.Cells(0).Value & ";" & row.Cells(1).Value & ";" & row.Cells(2).Value & ";" & row.Cells(3).Value & ";"
            End If
        Next
        Return iString
    End Function

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click
        Try
            Dim filterName As String = InputBox("Please Name the new Filter.", "Filter Manager", "Filter" & NumLoaded)
            ' Cancel and an empty name both return "", so nothing is added.
            If filterName = "" Then Exit Sub
            TreeView1.Nodes.Add(filterName)
            ReDim Preserve iFileArray(NumLoaded)
            iFileArray(NumLoaded) = filterLine(filterName)
            NumLoaded = NumLoaded + 1
            IO.File.WriteAllLines(filterFile, iFileArray)
            iFileArray = IO.File.ReadAllLines(filterFile)
            NotificationManager.Show(Me, "Addition Saved Successfully", Color.Blue, 800)
        Catch ex As Exception
            MessageBox.Show("Error adding Filter: " & vbCrLf & ex.Message, "Filter Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bRemove_Click(sender As Object, e As EventArgs) Handles bRemove.Click
        Try
            If TreeView1.SelectedNode Is Nothing Then Exit Sub
            If MessageBox.Show("Are you sure you would like to permanently delete the current Filter?", "Filter Manager", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.No Then Exit Sub
            Dim NewStrArray(NumLoaded - 2) As String
            Dim iCount As Integer = 0
            For i = 0 To NumLoaded - 1
                If Not i = currentTreeView Then
                    NewStrArray(iCount) = iFileArray(i)
                    iCount += 1
                End If
            Next
            NumLoaded = NumLoaded - 1
            TreeView1.SelectedNode.Remove()
            If NumLoaded <= 0 Then
                bRemove.Enabled = False
                bRename.Enabled = False
                bSave.Enabled = False
            End If
            IO.File.WriteAllLines(filterFile, NewStrArray)
            iFileArray = IO.File.ReadAllLines(filterFile)
            NotificationManager.Show(Me, "Removed Successfully", Color.Blue, 800)
        Catch ex As Exception
            MessageBox.Show("Error removing Filter: " & vbCrLf & ex.Message, "Filter Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bRename_Click(sender As Object, e As EventArgs) Handles bRename.Click
        Try
            Dim oldName As String = Split(iFileArray(currentTreeView), ";")(0)
            Dim newName As String = InputBox("Please enter a new Filter Name.", "Filter Manager", oldName)
            If newName = oldName Or newName = "" Then Exit Sub
            ' Only the name before the first ";" changes.
            iFileArray(currentTreeView) = newName & Mid(iFileArray(currentTreeView), Len(oldName) + 1)
            TreeView1.SelectedNode.Text = newName
            IO.File.WriteAllLines(filterFile, iFileArray)
            iFileArray = IO.File.ReadAllLines(filterFile)
            NotificationManager.Show(Me, "Rename Saved Successfully", Color.Blue, 800)
        Catch ex As Exception
            MessageBox.Show("Error renaming Filter: " & vbCrLf & ex.Message, "Filter Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Try
            ' The name is kept; the conditions are rebuilt from the grid.
            iFileArray(currentTreeView) = filterLine(Split(iFileArray(currentTreeView), ";")(0))
            IO.File.WriteAllLines(filterFile, iFileArray)
            iFileArray = IO.File.ReadAllLines(filterFile)
            NotificationManager.Show(Me, "Updates Saved Successfully", Color.Blue, 800)
        Catch ex As Exception
            MessageBox.Show("Error updating Filter: " & vbCrLf & ex.Message, "Filter Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            currentTreeView = e.Node.Index
            bRemove.Enabled = True
            bRename.Enabled = True
            bSave.Enabled = True
            Dim iArray() As String = Split(iFileArray(currentTreeView), ";")
            DataGridView1.Rows.Clear()
            ' Fields after the name come in groups of four; the trailing ";" leaves one empty field.
            For i = 1 To UBound(iArray) - 4 Step 4
                If Not ChannelColumn.Items.Contains(iArray(i + 1)) Then ChannelColumn.Items.Add(iArray(i + 1))
                DataGridView1.Rows.Add(iArray(i), iArray(i + 1), iArray(i + 2), iArray(i + 3))
            Next
        Catch ex As Exception
            MessageBox.Show("Error reading Filter: " & vbCrLf & ex.Message, "Filter Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
