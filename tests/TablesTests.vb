<Collection("App")>
Public Class TablesTests
    <Fact>
    Public Sub Explore()
        AppHost.OpenExample()
        Dim s = UI(Function()
                       Dim f = Forms.frmTables
                       Return f.TablesComboBox.Items.Count & "|" & f.TablesComboBox.Tag & "|" & f.Text & "|" & f.Visible & "|" & Main.TablePath(2)
                   End Function)
        Console.WriteLine("STATE " & s)
        UI(Sub() Forms.frmTables.TablesComboBox.SelectedItem = "Fuel Map")
        Threading.Thread.Sleep(3000)
        s = UI(Function()
                   Dim f = Forms.frmTables
                   Dim r = f.Text & "|" & f.DataGridView1.RowCount & "x" & f.DataGridView1.ColumnCount & "|" & f.Chart1.Series.Count & "|" & f.RichTextBox1.Text & "|" & f.changingTables
                   If f.DataGridView1.RowCount > 0 Then r &= "|" & f.DataGridView1(0, 0).Value & "|" & f.DataGridView1.Columns(0).HeaderText & "|" & f.rowValues(0) & "|" & f.DataGridView1(0, 0).Style.ForeColor.ToString & "|" & f.DataGridView1(0, 0).ToolTipText
                   Return r
               End Function)
        Console.WriteLine("STATE " & s)
        UI(Sub() Forms.frmTables.TablesComboBox.SelectedItem = "Example Table")
        Threading.Thread.Sleep(3000)
        s = UI(Function()
                   Dim f = Forms.frmTables
                   Dim r = f.Text & "|" & f.DataGridView1.RowCount & "x" & f.DataGridView1.ColumnCount & "|" & f.Chart1.Series.Count & "|" & f.RichTextBox1.Text & "|" & f.changingTables
                   Return r
               End Function)
        Console.WriteLine("STATE " & s)
        Console.WriteLine("LOG " & UI(Function() Main.GetType().Name))
    End Sub
End Class
