''' <summary>
''' Shows live channel values as a grid of group boxes, each holding one rich text box, and keeps a
''' drop-down menu for choosing which channels appear. On load, display settings are applied to
''' every box, then initialize_Gauges reads the channel arrays on frmDatalogger: each channel whose
''' channelGraph entry is "True" fills the next group box, matched by its numeric Tag.
''' update_Gauges_Quick then writes value, unit and top text into the boxes and sets a warning
''' colour when a value is outside its limits. Clicking a menu item changes channelGraph and
''' rebuilds the whole display.
''' </summary>
Public Class frmDataGauges
    ''' <summary>
    ''' Six elements, indices 0 to 5.
    ''' </summary>
    Public updateGauge_Information(5) As String

    ''' <summary>
    ''' The typed For Each loops need every child of FlowLayoutPanel1 to be a GroupBox and every
    ''' child of those to be a RichTextBox. Otherwise the cast throws, and there is no Try here to
    ''' catch it.
    ''' </summary>
    Private Sub frmDataGauges_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim gb As GroupBox
        Dim rtb As RichTextBox

        For Each gb In FlowLayoutPanel1.Controls
            gb.Enabled = True
            For Each rtb In gb.Controls
                rtb.Font = My.Settings.DataGaugeFont
                rtb.ForeColor = My.Settings.DataGaugeFontColor
                rtb.BackColor = My.Settings.DataGaugeBackColor
                rtb.Enabled = True
            Next rtb
        Next gb
        initialize_Gauges()
    End Sub

    ''' <summary>
    ''' Group box Tags act as 1-based slots. For example, if channels A, B, C and D have graph flags
    ''' only on B and D, counter is 2 and the names are "B;D;". The box with Tag 1 then shows B and
    ''' the box with Tag 2 shows D.
    ''' </summary>
    Public Sub initialize_Gauges()
        Try
            Dim counter As Integer = 0
            Dim gaugechannels As String = ""
            Dim channelnames() As String
            Dim gs As Size
            Dim cc As Integer
            Dim gaugeBox As RichTextBox

            For Each gb2 As GroupBox In FlowLayoutPanel1.Controls
                gb2.Visible = False
            Next

            'Clear Menu
            cc = AddChannelToolStripMenuItem.DropDownItems.Count
            ' Always removing index 2 keeps the first two drop-down entries and deletes the cc - 2
            ' entries after them. With two or fewer items, nothing is removed.
            For x = 2 To cc - 1
                AddChannelToolStripMenuItem.DropDownItems.RemoveAt(2)
            Next

            ' Every channel gets a checkable item whose Tag is its channel index. Only graphed
            ' channels are counted and named.
            For x = 0 To frmDatalogger.channelCount - 1
                Dim myMenuItem As New ToolStripMenuItem
                If frmDatalogger.channelGraph(x) = "True" Then
                    counter += 1
                    gaugechannels &= frmDatalogger.channelName(x) & ";"
                    myMenuItem.Text = frmDatalogger.channelName(x)
                    myMenuItem.Checked = True
                    myMenuItem.Tag = x
                    myMenuItem.CheckOnClick = True
                    AddHandler myMenuItem.Click, AddressOf WindowMenuItemClicked
                    AddChannelToolStripMenuItem.DropDownItems.Add(myMenuItem)
                Else
                    myMenuItem.Text = frmDatalogger.channelName(x)
                    myMenuItem.Checked = False
                    myMenuItem.Tag = x
                    myMenuItem.CheckOnClick = True
                    AddHandler myMenuItem.Click, AddressOf WindowMenuItemClicked
                    AddChannelToolStripMenuItem.DropDownItems.Add(myMenuItem)
                End If
            Next
            ' Each group box is made 6 px wider and 19 px taller than its inner box. For example,
            ' 100×50 becomes 106×69.
            gs = My.Settings.DataGaugeSize
            gs.Height += 19
            gs.Width += 6

            ' The trailing ";" leaves an empty last element. Only indices below counter are read.
            channelnames = Split(gaugechannels, ";")

            For Each gb2 As GroupBox In FlowLayoutPanel1.Controls
                ' Tag is an Object, so this comparison and the index below are resolved at run
                ' time.
                If gb2.Tag <= counter Then
                    gb2.Size = gs
                    gb2.Text = channelnames(gb2.Tag - 1)
                    gb2.Font = My.Settings.DataGaugeLabelFont
                    gb2.Visible = True
                    For Each gaugeBox In gb2.Controls
                        gaugeBox.Size = My.Settings.DataGaugeSize
                        gaugeBox.Visible = True
                        gaugeBox.BackColor = My.Settings.DataGaugeBackColor
                        ' A blank first line plus "-" marks a box that has no value yet. The "-"
                        ' Tag is what get_Gauge_Data returns for it.
                        gaugeBox.Text = vbLf & "-"
                        gaugeBox.Tag = "-"
                        ' Selecting all centres both lines. Setting the length to 0 then clears
                        ' the highlight.
                        gaugeBox.SelectAll()
                        gaugeBox.SelectionAlignment = HorizontalAlignment.Center
                        gaugeBox.SelectionLength = 0
                    Next gaugeBox
                End If
            Next
            GroupBox1.Focus()
        Catch err_msg As Exception
            MsgBox("Error loading Gauges!" & vbNewLine & err_msg.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the group box whose Tag equals iLocation and returns the Tag of its rich text box. It
    ''' returns "" when no box matches or an error occurs.
    ''' </summary>
    Public Function get_Gauge_Data(ByVal iLocation As Integer) As String
        Try
            Dim strData As String = ""

            For Each gb As GroupBox In FlowLayoutPanel1.Controls
                If CInt(gb.Tag) = iLocation Then
                    For Each rtb As RichTextBox In gb.Controls
                        strData = rtb.Tag
                    Next
                    Exit For
                End If
            Next
            Return strData
        Catch err_msg As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Each entry is "num;name;value;unit;channel[;top text]" and drives gauge x + 1, found by
    ''' name. The last array element is skipped. Any error silently ends the update for the
    ''' remaining entries.
    ''' </summary>
    Public Sub update_Gauges_Quick(ByVal gaugeinfo() As String)
        Try
            Dim gaugeFields() As String
            Dim num As Integer
            Dim channel As Integer
            Dim valueText As String
            Dim unitText As String
            Dim topText As String
            Dim gaugeBox As RichTextBox
            Dim iTotalLength, iFirstPart, iSecondPart As Integer
            Dim x As Integer

            For x = 0 To gaugeinfo.Length - 2
                gaugeFields = Split(gaugeinfo(x), ";")
                num = CInt(gaugeFields(0))
                valueText = gaugeFields(2)
                unitText = gaugeFields(3)
                channel = CInt(gaugeFields(4))
                ' When no sixth field is given, a single space stands in as the top text, and the
                ' later `<> " "` checks test for it.
                If gaugeFields.Length = 6 Then
                    topText = gaugeFields(5)
                Else
                    topText = " "
                End If
                ' The True argument searches nested controls, so entry x maps to "RichTextBox" &
                ' (x + 1). For example, entry 0 maps to RichTextBox1.
                gaugeBox = Controls.Find("RichTextBox" & x + 1, True)(0)
                gaugeBox.SuspendLayout()
                ' Mono's RichTextBox throws on SelectionFont after its Text is replaced unless the
                ' caret is at the start first.
                gaugeBox.Select(0, 0)

                ' Each inner branch produces topText & vbLf & value. That makes iSecondPart + 1
                ' the start of the value. For example, "RPM", "1234" and "rpm" give "RPM\n1234
                ' rpm": Select(0, 4) right-aligns the top line in Font2, and Select(4, 4) sets the
                ' value in DataGaugeFont.
                If unitText <> "" Then
                    If topText <> " " Then
                        gaugeBox.Text = topText & vbLf & valueText & " " & unitText
                    Else
                        gaugeBox.Text = " " & vbLf & valueText & " " & unitText
                    End If
                    iFirstPart = valueText.Length
                    iTotalLength = gaugeBox.TextLength
                    iSecondPart = topText.Length
                    gaugeBox.Select(0, iSecondPart + 1)
                    gaugeBox.SelectionAlignment = HorizontalAlignment.Right
                    gaugeBox.SelectionFont = My.Settings.DataGaugeFont2
                    gaugeBox.Select(iSecondPart + 1, valueText.Length)
                    gaugeBox.SelectionFont = My.Settings.DataGaugeFont
                    gaugeBox.Select(iFirstPart + iSecondPart + 1, iTotalLength - iFirstPart)
                    gaugeBox.SelectionFont = My.Settings.DataGaugeFont2
                    ' The range from the value to the end of the text is centred, while the top
                    ' line stays right-aligned.
                    gaugeBox.Select(iSecondPart + 1, iTotalLength - iSecondPart)
                    gaugeBox.SelectionAlignment = HorizontalAlignment.Center
                Else
                    If topText <> " " Then
                        gaugeBox.Text = topText & vbLf & valueText
                    Else
                        gaugeBox.Text = " " & vbLf & valueText
                    End If
                    iFirstPart = valueText.Length
                    iTotalLength = gaugeBox.TextLength
                    iSecondPart = topText.Length
                    gaugeBox.Select(0, iSecondPart + 1)
                    gaugeBox.SelectionAlignment = HorizontalAlignment.Right
                    gaugeBox.SelectionFont = My.Settings.DataGaugeFont2
                    gaugeBox.Select(iSecondPart + 1, valueText.Length)
                    gaugeBox.SelectionFont = My.Settings.DataGaugeFont
                    gaugeBox.Select(iFirstPart + iSecondPart + 1, iTotalLength - iFirstPart)
                    gaugeBox.SelectionFont = My.Settings.DataGaugeFont2
                    gaugeBox.Select(iSecondPart + 1, iTotalLength - iSecondPart)
                    gaugeBox.SelectionAlignment = HorizontalAlignment.Center
                End If

                ' Non-numeric text such as "-" gets the default back colour. A numeric value
                ' strictly above WarnHigh or below WarnLow gets the channel's colour. For example,
                ' with limits 10 and 90, the value 95 warns and 90 does not.
                If IsNumeric(valueText) = False Then
                    gaugeBox.BackColor = My.Settings.DataGaugeBackColor
                Else
                    ' Debug methods are conditional on DEBUG, so this trace is dropped from
                    ' release builds.
                    Debug.WriteLine(valueText & " " & frmDatalogger.channelGaugeWarnHigh(channel) & " " & frmDatalogger.channelGaugeWarnLow(channel) & " " & frmDatalogger.GetColorFromHex(frmDatalogger.channelGaugeColor(channel)).ToString)
                    If CDbl(valueText) > CDbl(frmDatalogger.channelGaugeWarnHigh(channel)) Or CDbl(valueText) < CDbl(frmDatalogger.channelGaugeWarnLow(channel)) Then
                        ' The back colour is assigned only when it differs from the current one.
                        If gaugeBox.BackColor <> frmDatalogger.GetColorFromHex(frmDatalogger.channelGaugeColor(channel)) Then
                            gaugeBox.BackColor = frmDatalogger.GetColorFromHex(frmDatalogger.channelGaugeColor(channel))
                        End If
                    Else
                        If gaugeBox.BackColor <> My.Settings.DataGaugeBackColor Then
                            gaugeBox.BackColor = My.Settings.DataGaugeBackColor
                        End If
                    End If
                End If
                gaugeBox.ResumeLayout()
            Next
        Catch err_msg As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the options dialog modally with its left panel collapsed and its property grid bound
    ''' to a new pDataGauges.
    ''' </summary>
    Private Sub SettingsToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SettingsToolStripButton.Click
        frmAppOptions.SplitContainer1.Panel1Collapsed = True
        frmAppOptions.PropertyGrid1.SelectedObject = New Tuner_Express.pDataGauges
        frmAppOptions.Text = "Data Gauge Settings"
        frmAppOptions.ShowDialog()
    End Sub
    ''' <summary>
    ''' With CheckOnClick set, Checked already shows the new state when Click fires. The item's Tag
    ''' is the channel index.
    ''' </summary>
    Private Sub WindowMenuItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem
        item = TryCast(sender, ToolStripMenuItem)
        ' sender.tag is read late-bound, so it gives the same index as item.Tag.
        frmDatalogger.currentRow = sender.tag
        If item.Checked = True Then
            frmDatalogger.channelGraph(item.Tag) = "True"
            frmDatalogger.UpdateDefinition("Plot")
        Else
            frmDatalogger.channelGraph(item.Tag) = "False"
            frmDatalogger.UpdateDefinition("Plot")
        End If
        ' Rebuilding removes this menu item and creates fresh ones. It also re-lays out the gauges
        ' from the updated channelGraph.
        initialize_Gauges()
        frmAppOptions.PropertyGrid1.SelectedObject = New Tuner_Express.pChannel
    End Sub

End Class
