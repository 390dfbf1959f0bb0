''' <summary>
''' Keeps a file of XY-Data templates, one per line, with semicolon-separated fields: name, X
''' channel, comma-joined Y channels, ComboBox2 text, and two check states. On load, the X and Y
''' pickers are filled from column 1 of the datalogger's live grid, and each file line becomes a
''' tree node, so node index and line index match. Selecting a node stores its index in
''' currentTreeView and copies that line's fields into the controls. Add, remove, rename and save
''' change iFileArray, rewrite the whole file, then read it back. Closing the form makes the
''' datalogger reload its XY data from the file.
''' </summary>
Public Class frmXYManager
    ''' <summary>
    ''' Number of template lines; add and remove size their new arrays from it, so it must equal the
    ''' line count and the tree's node count.
    ''' </summary>
    Private NumLoaded As Integer = 0
    ''' <summary>
    ''' Index of the last selected node, used as the line index into iFileArray by remove, rename
    ''' and save.
    ''' </summary>
    Private currentTreeView As Integer = 0
    Private iFileArray() As String
    ''' <summary>
    ''' Built from frmMain.userFolder when this form instance is created.
    ''' </summary>
    Public iXYFile As String = frmMain.userFolder & "\User Files\XYData.xym"
    Private Sub frmXYManager_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Reloads the datalogger's XY data so edits made here take effect there.
        frmDatalogger.LoadXY_Data()
    End Sub

    Private Sub frmXYManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            XComboBox1.Items.Clear()
            ' Both pickers list the column-1 value of every live-data row, in row order.
            For i = 0 To frmDatalogger.DataGridViewLiveData.RowCount - 1
                XComboBox1.Items.Add(frmDatalogger.DataGridViewLiveData(1, i).Value)
            Next
            YCheckedListBox1.Items.Clear()
            For i = 0 To frmDatalogger.DataGridViewLiveData.RowCount - 1
                YCheckedListBox1.Items.Add(frmDatalogger.DataGridViewLiveData(1, i).Value)
            Next
            NumLoaded = 0
            ' A missing or unreadable file jumps to the catch below before any node is added.
            iFileArray = IO.File.ReadAllLines(iXYFile)
            TreeView1.Nodes.Clear()
            For Each element In iFileArray
                ' Only field 0, the template name, is shown in the tree.
                Dim templateFields() As String = element.Split(";")
                TreeView1.Nodes.Add(templateFields(0))
                NumLoaded = NumLoaded + 1
            Next
        Catch ex As Exception
            MessageBox.Show("Error loading form: " & ex.Message, "XY Manager", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click
        Try

            ' The default name is "XY" plus the current count, e.g. "XY3" when three templates are
            ' loaded.
            Dim templateName As String = InputBox("Please Name the new XY-Data Template to add to a Template.", "XY-Data", "XY" & NumLoaded)

            ' Cancelling the InputBox returns an empty string, so cancel adds nothing.
            If templateName = "" Then
                Exit Sub
            Else
                TreeView1.Nodes.Add(templateName)
                ' Builds the same record layout as bSave, e.g. "XY3;A;B,C,;<ComboBox2 text>;1;0;".
                ' CheckState values are concatenated as their numbers, and the Y list keeps a
                ' trailing comma.
                Dim iString As String = templateName & ";"
                iString = iString & XComboBox1.Text & ";"
                Dim iChanText As String = ""
                For Each chan In YCheckedListBox1.CheckedItems
                    iChanText = iChanText & chan.ToString & ","
                Next
                iString = iString & iChanText & ";"
                iString = iString & ComboBox2.Text & ";"
                iString = iString & CheckBox1.CheckState & ";"
                iString = iString & CheckBox2.CheckState & ";"

                NumLoaded = NumLoaded + 1
                ' The new array is one line longer; old lines are copied in order and the new
                ' record goes last, matching the node just appended to the tree.
                Dim NewStrArray(NumLoaded - 1) As String

                For i = 0 To NumLoaded - 2
                    If iFileArray.Length > 0 Then NewStrArray(i) = iFileArray(i)
                Next
                NewStrArray(NumLoaded - 1) = iString
                System.IO.File.WriteAllLines(iXYFile, NewStrArray)
                ' Reading back keeps the in-memory lines identical to what was written.
                iFileArray = IO.File.ReadAllLines(iXYFile)
                NotificationManager.Show(Me, "Addition Saved Successfully", Color.Blue, 800)
            End If
        Catch ex As Exception
            MessageBox.Show("Error adding XY-Data preferences: " & vbCrLf & ex.Message, "XY-Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bRemove_Click(sender As Object, e As EventArgs) Handles bRemove.Click
        Try
            If TreeView1.SelectedNode Is Nothing Then Exit Sub
            Dim iResult As DialogResult = MessageBox.Show("Are you sure you would like to permanently delete the current XY-Data Template?", "XY-Data", MessageBoxButtons.YesNo, MessageBoxIcon.Error)

            If iResult = DialogResult.No Then
                Exit Sub
            Else
                Dim NewStrArray(NumLoaded - 2) As String
                Dim iCount As Integer = 0
                For i = 0 To NumLoaded - 1
                    If Not i = currentTreeView Then
                        If iFileArray.Length > 0 Then NewStrArray(iCount) = iFileArray(i)
                        iCount += 1
                    End If
                Next
                NumLoaded = NumLoaded - 1
                System.IO.File.WriteAllLines(iXYFile, NewStrArray)
                iFileArray = System.IO.File.ReadAllLines(iXYFile)
                TreeView1.SelectedNode.Remove()
                ' With no templates left, rename and save are disabled because they index
                ' iFileArray by currentTreeView.
                If NumLoaded <= 0 Then
                    bRemove.Enabled = False
                    bRename.Enabled = False
                    bSave.Enabled = False
                End If
                NotificationManager.Show(Me, "Removed Successfully", Color.Blue, 800)
            End If
        Catch ex As Exception
            MessageBox.Show("Error removing XY-Data preferences: " & vbCrLf & ex.Message, "XY-Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub bRename_Click(sender As Object, e As EventArgs) Handles bRename.Click
        Try
            ' The line to rename comes from currentTreeView, set when the node was selected.
            Dim iArray() As String = Split(iFileArray(currentTreeView), ";")
            Dim oldName As String = iArray(0)
            Dim iResult As String
            Dim newName As String = InputBox("Please enter a new Template Name.", "XY-Data", oldName)
            ' An unchanged name or a cancelled prompt does nothing.
            If newName = oldName OrElse newName = "" Then Exit Sub
            iResult = MessageBox.Show("Are you sure you would like to permanently rename the current XY-Data Template to " & newName & "?", "Hardware", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If iResult = DialogResult.No Then
                Exit Sub
            Else
                ' Keeps the record from its first semicolon onward. Mid is 1-based, so for
                ' "XY1;A;..." the index is 3, Mid starts at 4 and returns ";A;...", which is then
                ' prefixed with the new name.
                Dim index As Integer = iFileArray(currentTreeView).IndexOf(";")
                Dim length As Integer = Len(iFileArray(currentTreeView)) - index
                Dim outputstring As String = Mid(iFileArray(currentTreeView), index + 1, length)
                outputstring = newName & outputstring
                iFileArray(currentTreeView) = outputstring
                TreeView1.SelectedNode.Text = newName
                System.IO.File.WriteAllLines(iXYFile, iFileArray)
                iFileArray = System.IO.File.ReadAllLines(iXYFile)
                NotificationManager.Show(Me, "Rename Saved Successfully", Color.Blue, 800)
            End If
        Catch ex As Exception
            MessageBox.Show("Error renaming XY-Data preferences: " & vbCrLf & ex.Message, "XY-Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Try
            ' Saving keeps the stored name and rebuilds every other field from the current control
            ' values.
            Dim iArray() As String = Split(iFileArray(currentTreeView), ";")
            Dim templateName As String = iArray(0)
            Dim iResult As String = MessageBox.Show("Are you sure you would like to change " & templateName & " settings.", "XY-Data", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If iResult = DialogResult.No Then
                Exit Sub
            Else
                Dim iString As String = templateName & ";"
                iString = iString & XComboBox1.Text & ";"
                Dim iChanText As String = ""
                For Each chan In YCheckedListBox1.CheckedItems
                    iChanText = iChanText & chan.ToString & ","
                Next
                iString = iString & iChanText & ";"
                iString = iString & ComboBox2.Text & ";"
                iString = iString & CheckBox1.CheckState & ";"
                iString = iString & CheckBox2.CheckState & ";"

                iFileArray(currentTreeView) = iString
                ' The node text is reset to the unchanged name, so the tree still matches field 0.
                TreeView1.SelectedNode.Text = templateName
                IO.File.WriteAllLines(iXYFile, iFileArray)
                iFileArray = System.IO.File.ReadAllLines(iXYFile)
                NotificationManager.Show(Me, "Updates Saved Successfully", Color.Blue, 800)
            End If
        Catch ex As Exception
            MessageBox.Show("Error updating XY-Data preferences: " & vbCrLf & ex.Message, "XY-Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            bRemove.Enabled = True
            Me.currentTreeView = e.Node.Index
            bRename.Enabled = True
            bSave.Enabled = True
            currentTreeView = e.Node.Index
            ' Field order is 0 name, 1 X, 2 Y list, 3 ComboBox2 text, 4 and 5 check states.
            Dim iArray() As String = Split(iFileArray(currentTreeView), ";")
            XComboBox1.Text = iArray(1)
            ' RemoveEmptyEntries drops the empty piece left by the trailing comma.
            Dim iYAXISArray() As String = iArray(2).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            ' Each item is first unchecked, then checked if its text equals any saved Y channel,
            ' so checks from an earlier selection are cleared.
            For [iN] = 0 To YCheckedListBox1.Items.Count - 1
                YCheckedListBox1.SetItemChecked([iN], False)
                For i = 0 To iYAXISArray.Count - 1
                    If YCheckedListBox1.Items.Item([iN]).ToString = iYAXISArray(i) Then
                        YCheckedListBox1.SetItemChecked([iN], True)
                    End If
                Next
            Next
            ' The counts differ when a saved channel is not among the current list items, e.g.
            ' three saved names but only two present in the live grid.
            If Not YCheckedListBox1.CheckedItems.Count = iYAXISArray.Count Then
                NotificationManager.Show(Me, "Some Y-Axis Channels are unavailable, please verify requirements.", Color.Red, 2000)
            End If
            ComboBox2.Text = iArray(3)
            ' The stored numeric text is converted back to a CheckState. Lines written by add or
            ' save contain these numbers.
            CheckBox1.CheckState = iArray(4)
            CheckBox2.CheckState = iArray(5)
        Catch ex As Exception
            MessageBox.Show("Error uploading XY-Data preferences: " & vbCrLf & ex.Message, "XY-Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Lets pending UI messages run before the controls are enabled or disabled.
        Application.DoEvents()
        ' For "Histogram", both check boxes and the Y list are disabled and every Y item is
        ' unchecked, so saving then writes an empty Y list. Any other choice re-enables them, but
        ' the Y checks stay cleared.
        If ComboBox2.SelectedItem IsNot Nothing AndAlso ComboBox2.SelectedItem.ToString = "Histogram" Then
            CheckBox1.Enabled = False
            CheckBox2.Enabled = False
            For N = 0 To YCheckedListBox1.Items.Count - 1
                YCheckedListBox1.SetItemChecked(N, False)
            Next
            YCheckedListBox1.Enabled = False
        Else
            CheckBox1.Enabled = True
            CheckBox2.Enabled = True
            YCheckedListBox1.Enabled = True
        End If
    End Sub
End Class
