''' <summary>
''' Lists the loaded plugins, adds one (kept in My.Settings.PluginLocation, which Load_Settings
''' reads at start) and removes one.
''' </summary>
Public Class frmPluginManager
    Private Sub frmPluginManager_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ListBox1.Items.Clear()
        For i As Integer = 0 To frmMain.PluginsLoaded - 1
            ListBox1.Items.Add(frmMain.PluginName(i))
        Next
    End Sub

    Private Sub bAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAdd.Click
        OpenFileDialog1.InitialDirectory = frmMain.userFolder
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim iLoaded As Integer = frmMain.PluginsLoaded
        frmMain.addPluginFilePath = OpenFileDialog1.FileName
        frmMain.loadPluginScript(OpenFileDialog1.FileName)
        ' Only a plugin that registered itself is kept for the next start.
        If frmMain.PluginsLoaded > iLoaded Then
            My.Settings.PluginLocation = My.Settings.PluginLocation & OpenFileDialog1.FileName & vbNewLine
            ListBox1.Items.Add(frmMain.PluginName(iLoaded))
        End If
    End Sub

    Private Sub bRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRemove.Click
        Dim i As Integer = ListBox1.SelectedIndex
        If i = -1 Then Exit Sub
        Dim iLocation As String = frmMain.PluginLocation(i)
        frmMain.cls.removePlugin(frmMain.PluginName(i), "")
        My.Settings.PluginLocation = Replace(My.Settings.PluginLocation, iLocation & vbNewLine, "", , 1)
        ListBox1.Items.RemoveAt(i)
    End Sub
End Class
