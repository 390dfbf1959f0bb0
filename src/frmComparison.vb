''' <summary>
''' Compares the open data (frmMain.ROMData) with a data file the user picks and lists every
''' address whose byte differs, with both values in hex. Bytes past the end of the shorter file
''' show as empty.
''' </summary>
Public Class frmComparison
    Private Sub bCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCompare.Click
        OpenFileDialog1.InitialDirectory = frmMain.userFolder
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            Dim iOther As Byte() = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
            Dim iData As Byte() = frmMain.ROMData
            DataGridView1.Rows.Clear()
            Me.Text = "Comparison: " & frmMain.FileTitle & " - " & System.IO.Path.GetFileName(OpenFileDialog1.FileName)
            For i As Integer = 0 To Math.Max(iData.Length, iOther.Length) - 1
                If i >= iData.Length OrElse i >= iOther.Length OrElse iData(i) <> iOther(i) Then
                    Dim iHex As String = ""
                    Dim iOtherHex As String = ""
                    If i < iData.Length Then iHex = iData(i).ToString("X2")
                    If i < iOther.Length Then iOtherHex = iOther(i).ToString("X2")
                    DataGridView1.Rows.Add(Hex(i), iHex, iOtherHex)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Comparison Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
