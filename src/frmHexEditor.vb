''' <summary>
''' Shows frmMain.ROMDataTable, 16 bytes a row as two-digit hex. An edited cell is read as hex and
''' written back through clsScript.WriteByte, which stores the byte and sets the modified mark.
''' </summary>
Public Class frmHexEditor
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim iAddress As Integer = e.RowIndex * 16 + e.ColumnIndex
        ' The last row of a file whose length is not a multiple of 16 has cells past the end; they
        ' stay empty.
        If iAddress >= frmMain.ROMData.Length Then
            DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value = DBNull.Value
            Exit Sub
        End If
        Dim iText As String = CStr(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value)
        ' A value that is not one hex byte (one or two hex digits) leaves the data as it was.
        If iText Like "[0-9A-Fa-f]" Or iText Like "[0-9A-Fa-f][0-9A-Fa-f]" Then
            Dim iValue As String = frmMain.cls.Hex2Dec(iText)
            ' Leaving a cell unchanged writes nothing, so the data is not marked modified.
            If CInt(iValue) <> frmMain.ROMData(iAddress) Then frmMain.cls.WriteByte(CStr(iAddress), iValue)
        End If
        DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value = frmMain.ROMData(iAddress).ToString("X2")
    End Sub
End Class
