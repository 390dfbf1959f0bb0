''' <summary>
''' Edits the current handler's text (LoadHandler fills RichTextBox1). Save writes it back to the
''' handler file and loads the handler again, as File › Open Data Handler does.
''' </summary>
Public Class frmSCREditor
    Private Sub bSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSave.Click
        Try
            System.IO.File.WriteAllText(frmMain.currentScript, RichTextBox1.Text)
            frmMain.LoadHandler(frmMain.currentScript, True)
            If frmMain.ROM_Open = True Then frmMain.File_Operations("Reload File", "", "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Data Handler Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
