' Edits the auto-load rules kept in the AutoLoad.alm file under the user folder, one rule per line
' with three semicolon-separated fields. Loading splits each line into grid columns 0, 1 and 3,
' and saving joins the same three columns back in the same order, so both methods must agree on
' that layout. Column 2 is never stored and acts as a browse cell that fills column 3 from the
' main form's file dialog. The up and down buttons reorder rows, and that order is the line order
' written on save.
Imports System.IO

Public Class frmAutoLoadRules

    Private iAutoLoadArray() As String
    Public iAutoLoadFile As String = frmMain.userFolder & "\User Files\AutoLoad.alm"

#Region "Menu Item Click Events"

    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        DataGridView1.Rows.Add()
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        ' Does nothing when no row is current, such as on an empty grid.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Index > -1 Then DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
    End Sub

#End Region

    Private Sub frmAutoLoadRules_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any failure is swallowed, so a missing file leaves an empty grid. Each line needs at
        ' least three fields: "a;b" adds a row with a and b, then reading the third field throws
        ' and loading stops with the rows added so far.
        Try
            'Load Auto Load Rules
            iAutoLoadArray = File.ReadAllLines(iAutoLoadFile)

            'Start with clean grid
            DataGridView1.Rows.Clear()

            'Populate rows
            For i As Integer = 0 To iAutoLoadArray.Length - 1
                DataGridView1.Rows.Add() 'Create new row
                Dim iLineVals() As String = Split(iAutoLoadArray(i), ";") 'Split row string at semicolons
                DataGridView1.Item(0, i).Value = iLineVals(0) 'Assign value 0 from string array to grid
                DataGridView1.Item(1, i).Value = iLineVals(1) 'Assign value 1 from string array to grid
                DataGridView1.Item(3, i).Value = iLineVals(2) 'Assign value 2 from string array to grid
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub bSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSave.Click

        ' Every grid row is written. An empty cell joins as an empty field, so a row with only
        ' column 0 set to "x" saves as "x;;".
        Dim iRowCount As Integer = DataGridView1.RowCount 'Get total row count from grid
        Dim iSaveArray(iRowCount - 1) As String 'Set array size to hold total rows
        Dim iLine As String = "" 'Initialize string
        For m As Integer = 1 To iRowCount 'Loop from the 1st grid row through the last grid row
            iLine = DataGridView1.Item(0, m - 1).Value & ";" & DataGridView1.Item(1, m - 1).Value _
                & ";" & DataGridView1.Item(3, m - 1).Value 'Add all row data together
            iSaveArray(m - 1) = iLine 'Assign currect row data to currect array row
        Next

        ' Replaces the whole file with the grid contents. With zero rows the array is empty and
        ' the file ends up empty.
        File.WriteAllLines(iAutoLoadFile, iSaveArray)
        iAutoLoadArray = File.ReadAllLines(iAutoLoadFile)

        'Success
        NotificationManager.Show(Me, "Addition Saved Successfully", Color.Blue, 800)

    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Row -1 is the header. The dialog opens in the folder from column 3's current value, and
        ' only OK overwrites it.
        If e.ColumnIndex = 2 And e.RowIndex <> -1 Then
            frmMain.OpenHandlerDialog.InitialDirectory = DataGridView1.Item(3, e.RowIndex).Value
            If frmMain.OpenHandlerDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                DataGridView1.Item(3, e.RowIndex).Value = frmMain.OpenHandlerDialog.FileName
            End If
        End If
    End Sub

    Private Sub UpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpButton.Click
        Try
            ' Selecting the current cell's row makes SelectedRows(0) that row. If the grid has no
            ' rows, the exception is caught and nothing moves.
            DataGridView1.Rows(DataGridView1.CurrentCellAddress.Y).Selected = True
            Dim row As DataGridViewRow = DataGridView1.SelectedRows(0)
            Dim rowIndex As Integer = row.Index

            If rowIndex = 0 Then
                Return
            End If

            ' The row object is removed and reinserted one place higher, and the current cell
            ' follows it so repeated clicks keep moving the same row.
            DataGridView1.Rows.RemoveAt(rowIndex)
            DataGridView1.Rows.Insert(rowIndex - 1, row)
            DataGridView1.CurrentCell = DataGridView1.Item(0, rowIndex - 1)
            row = Nothing
            rowIndex = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DnButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DnButton.Click
        Try
            DataGridView1.Rows(DataGridView1.CurrentCellAddress.Y).Selected = True
            Dim row As DataGridViewRow = DataGridView1.SelectedRows(0)
            Dim rowIndex As Integer = row.Index

            ' The last row cannot move down. Otherwise the row is reinserted one place lower,
            ' mirroring the up button.
            If rowIndex = DataGridView1.RowCount - 1 Then
                Return
            End If

            DataGridView1.Rows.RemoveAt(rowIndex)
            DataGridView1.Rows.Insert(rowIndex + 1, row)
            DataGridView1.CurrentCell = DataGridView1.Item(0, rowIndex + 1)
            row = Nothing
            rowIndex = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
