''' <summary>
''' Shows a short coloured message over a window (or over the active window when owner is
''' Nothing) and closes it after the given number of milliseconds.
''' </summary>
Public Class NotificationManager
    Public Shared Sub Show(ByVal owner As Control, ByVal iText As String, ByVal iColor As Color, ByVal iTime As Integer)
        Dim note As New Form
        Dim lbl As New Label
        Dim tmr As New Timer
        If owner Is Nothing Then owner = Form.ActiveForm

        lbl.Text = iText
        lbl.AutoSize = True
        lbl.ForeColor = Color.White
        lbl.Font = New Font(lbl.Font, FontStyle.Bold)
        lbl.Padding = New Padding(12)
        note.Controls.Add(lbl)
        note.FormBorderStyle = FormBorderStyle.None
        note.ShowInTaskbar = False
        note.StartPosition = FormStartPosition.Manual
        note.TopMost = True
        note.BackColor = iColor
        note.ClientSize = lbl.PreferredSize

        ' Centred over the owner's visible area, or over the screen when there is none.
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        If owner IsNot Nothing Then area = owner.RectangleToScreen(owner.ClientRectangle)
        note.Location = New Point(area.Left + (area.Width - note.Width) \ 2, area.Top + (area.Height - note.Height) \ 2)

        tmr.Interval = Math.Max(1, iTime)
        tmr.Tag = note
        AddHandler tmr.Tick, AddressOf tmr_Tick
        note.Show()
        tmr.Start()
    End Sub

    ''' <summary>Ends a notice: the timer whose Tag is the notice's form goes, and the form closes.</summary>
    Private Shared Sub tmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmr As Timer = sender
        tmr.Dispose()
        CType(tmr.Tag, Form).Close()
    End Sub
End Class
