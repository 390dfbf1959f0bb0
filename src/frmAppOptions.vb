''' <summary>
''' One settings dialog for the whole program. Callers that show a single settings object collapse
''' Panel1; Tools › Options expands it, and the page picked in the list shows in the grid.
''' </summary>
Public Class frmAppOptions

    Private Sub frmAppOptions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible And SplitContainer1.Panel1Collapsed = False Then
            If ListBox1.SelectedIndex = -1 Then ListBox1.SelectedIndex = 0 Else ListBox1_SelectedIndexChanged(ListBox1, e)
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Select Case ListBox1.SelectedItem
            Case "Files"
                PropertyGrid1.SelectedObject = New pFiles
            Case "General"
                PropertyGrid1.SelectedObject = New GeneralSettings
            Case "Data Grids"
                PropertyGrid1.SelectedObject = New pDataGrids
            Case "Charts"
                PropertyGrid1.SelectedObject = New pCharts
            Case "Tables"
                PropertyGrid1.SelectedObject = New pTables
            Case "Data Module"
                PropertyGrid1.SelectedObject = New pDatalogger
            Case "Data Gauges"
                PropertyGrid1.SelectedObject = New pDataGauges
            Case "RS-232"
                PropertyGrid1.SelectedObject = New pRS232
            Case "Belrivo"
                PropertyGrid1.SelectedObject = New pBelrivo
            Case "Innovate"
                PropertyGrid1.SelectedObject = New pInnovate
        End Select
    End Sub
End Class
