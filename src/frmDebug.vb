''' <summary>
''' Modeless log window (Tools › Debug...). Each source ("Belrivo", "Data", "Table") has its own
''' page; "Append" adds a line and "Overwrite" replaces the page's text.
''' </summary>
Public Class frmDebug
    Public Sub debug(ByVal iText As String, ByVal iSource As String, ByVal iMode As String)
        Dim box As TextBox = DataTextBox
        If iSource = "Belrivo" Then box = BelrivoTextBox
        If iSource = "Table" Then box = TableTextBox
        If iMode = "Overwrite" Then
            box.Text = iText
        Else
            box.AppendText(iText & vbCrLf)
        End If
    End Sub
End Class
