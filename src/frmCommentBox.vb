''' <summary>
''' Edits one comment and hands it to the form that opened the box, chosen by commentSender, which
''' callers set before showing it. Load fills the text from the options grid's current row via the
''' main script control, or from commentText. OK sends the edited text on, and both buttons restore
''' commentSender to "frmOptions" afterwards.
''' </summary>
Public Class frmCommentBox

    Public commentSender As String = "frmOptions"
    Public commentText As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Line feeds become form feeds before any receiver gets the text; the box itself also shows
        ' the replaced text.
        RichTextBox1.Text = Replace(RichTextBox1.Text, vbLf, vbFormFeed)

        ' Any other sender value sends nothing, yet OK still closes with DialogResult.OK.
        Select Case commentSender
            Case "frmOptions"
                frmOptions.WriteCurrentCell(RichTextBox1.Text)

            ' The two datalogger cases differ only in the second argument: "Add" versus an empty
            ' string.
            Case "frmDatalogger-Add"
                frmDatalogger.changeComment(RichTextBox1.Text, "Add")

            Case "frmDatalogger-Change"
                frmDatalogger.changeComment(RichTextBox1.Text, "")
            Case Else
        End Select
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        'Replace the variable with the default value
        commentSender = "frmOptions"
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        'Replace the variable with the default value
        commentSender = "frmOptions"
        Me.Close()
    End Sub

    Private Sub frmCommentBox_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Select Case commentSender
            Case "frmOptions"
                Me.Text = frmOptions.DataGridView1.Item(0, frmOptions.CurrentRow).Value
                RichTextBox1.Text = frmMain.ScriptControl1.Run("DisplayData", frmOptions.CurrentTable, frmOptions.CurrentRow, 1)
            Case "frmDatalogger-Add", "frmDatalogger-Change"
                Me.Text = "Data Comment"
                RichTextBox1.Text = commentText
            Case Else
        End Select
        ' Loading the text above fires TextChanged and enables OK, so disabling it here leaves
        ' only later user edits to enable it.
        OK_Button.Enabled = False
        RichTextBox1.Select()
        RichTextBox1.SelectionStart = RichTextBox1.TextLength
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As System.EventArgs) Handles RichTextBox1.TextChanged
        OK_Button.Enabled = True
    End Sub
End Class
