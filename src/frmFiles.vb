Imports System.IO

''' <summary>
''' Files panel: lists the files under userFolder. Double-clicking one opens it as dropping it on
''' the main window does.
''' </summary>
Public Class frmFiles
    Private Sub frmFiles_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ListBox1.Items.Clear()
        Try
            For Each iFile As String In Directory.GetFiles(frmMain.userFolder, "*", SearchOption.AllDirectories)
                ListBox1.Items.Add(New FileInfo(iFile))
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim iDrop As New DataObject(DataFormats.FileDrop, New String() {CType(ListBox1.SelectedItem, FileInfo).FullName})
        frmMain.frmMain_DragDrop(Me, New DragEventArgs(iDrop, 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
    End Sub
End Class
