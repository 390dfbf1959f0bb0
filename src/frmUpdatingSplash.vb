Public NotInheritable Class frmUpdatingSplash

    ''' <summary>
    ''' A RichTextBox aligns text through its selection, so all text is selected, centered, then
    ''' deselected.
    ''' </summary>
    Private Sub frmUpdatingSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.RichTextBox1.SelectAll() 'Select all text in the text box
        Me.RichTextBox1.SelectionAlignment = HorizontalAlignment.Center 'center the selected text
        Me.RichTextBox1.SelectionLength = 0 'remove highlight

    End Sub

    ''' <summary>
    ''' Repeats the centering each time the text changes, so later text is centered too.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

        Me.RichTextBox1.SelectAll() 'Select all text in the text box
        Me.RichTextBox1.SelectionAlignment = HorizontalAlignment.Center 'center the selected text
        Me.RichTextBox1.SelectionLength = 0 'remove highlight
    End Sub
End Class
