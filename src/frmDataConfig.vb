''' <summary>
''' Picks the channels of the trending template from the loaded hardware and math channels. On
''' OK the datalogger's channels are rebuilt from the list and the template is marked edited.
''' </summary>
Public Class frmDataConfig
    ''' <summary>
    ''' One template definition per ListBox1 item, in the same order.
    ''' </summary>
    Private definitions(-1) As String
    Private traceColors() As String = {"FF0000", "0000FF", "008000", "FF8C00", "800080", "00CED1", "A52A2A", "FF00FF"}

    Private Sub frmDataConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            TreeView1.Nodes.Clear()
            addSourceChannels("RS-232", frmRS232.DataGridView1)
            addSourceChannels("Innovate", frmInnovate.DataGridView1)
            addSourceChannels("Belrivo", frmBelrivo.DataGridView1)
            Dim mathNode As TreeNode = TreeView1.Nodes.Add("Math File")
            For i = 0 To frmDatalogger.mathChannelsLoaded - 1
                mathNode.Nodes.Add(frmDatalogger.mathDataArray(i, 0)).Tag = "Math File;" & frmDatalogger.mathDataArray(i, 0) & ";" & i
            Next
            TreeView1.ExpandAll()

            ' The current template's channels keep their own definitions.
            ReDim definitions(frmDatalogger.channelCount - 1)
            ListBox1.Items.Clear()
            For i = 0 To frmDatalogger.channelCount - 1
                definitions(i) = frmDatalogger.channelDefinition(i)
                ListBox1.Items.Add(frmDatalogger.channelName(i) & " {" & frmDatalogger.hardwareName(i) & "}")
            Next
        Catch ex As Exception
            MessageBox.Show("Error loading channels: " & ex.Message, "Trending Template", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A node per channel of the grid; its Tag is "hardware;name;number", the number being the
    ''' grid row the datalogger reads.
    ''' </summary>
    Private Sub addSourceChannels(ByVal iHardware As String, ByVal iGrid As DataGridView)
        Dim hwNode As TreeNode = TreeView1.Nodes.Add(iHardware)
        For i = 0 To iGrid.RowCount - 1
            hwNode.Nodes.Add(CStr(iGrid.Item(0, i).Value)).Tag = iHardware & ";" & iGrid.Item(0, i).Value & ";" & i
        Next
    End Sub

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Tag Is Nothing Then Exit Sub
        Dim vals() As String = Split(TreeView1.SelectedNode.Tag, ";")
        ' A new channel is graphed over 0 to 100 in the next trace colour.
        ReDim Preserve definitions(definitions.Length)
        definitions(UBound(definitions)) = TreeView1.SelectedNode.Tag & ";0;100;True;" & traceColors(UBound(definitions) Mod traceColors.Length)
        ListBox1.Items.Add(vals(1) & " {" & vals(0) & "}")
    End Sub

    Private Sub bRemove_Click(sender As Object, e As EventArgs) Handles bRemove.Click
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        For i = ListBox1.SelectedIndex To UBound(definitions) - 1
            definitions(i) = definitions(i + 1)
        Next
        ReDim Preserve definitions(UBound(definitions) - 1)
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If definitions.Length = 0 Then
            frmDatalogger.OpenDefinition("Clear", "")
        Else
            frmDatalogger.OpenDefinition("Definition File", String.Join("$", definitions))
            frmDatalogger.frmDatalogger_ViewStyle("Definition Open")
        End If
        frmDatalogger.SaveDefToolStripMenuItem.Enabled = True
        frmDatalogger.SaveDefToolStripMenuItem.Tag = "edited"
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
