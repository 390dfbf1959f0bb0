' Part of a docked form that connects to a device over a serial port and shows a live message
' monitor. Post_Message appends timestamped, colored lines to the monitor, which the menu handlers
' can clear or save as RTF. Prepare_Transfer sets up the status label and progress bar before a
' transfer, and Address_To_Bytes splits an address into three bytes. The connect button takes its
' port name from a one-time override or from saved settings, then opens or closes the port through
' BelrivoPort_Connect. On disconnect it first stops ROM tracing and then disables every item in
' the four device drop-downs.
Partial Public Class frmBelrivo
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Private Sub frmBelrivo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmBelrivo_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

    End Sub

    Private Sub frmBelrivo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LiveUpdateToolStripButton.Checked = My.Settings.BelrivoLiveUpdate
            DataGridView2.Rows.Add()
        Catch ex As Exception
            MsgBox("Error setting Belrivo Port Name, verify settings.")
        End Try
    End Sub

    Public Function Address_To_Bytes(ByVal iAddr As Integer, ByVal iLoc As String) As Byte
        'Returns the upper, msb, mmsb portions of a byte based on address

        Dim MMSB, MSB, LSB As Byte

        ' The length of the hex text decides how it is cut into two-digit pieces from the right.
        ' For example, &H12345 gives "12345" (5 digits), so MMSB = &H1 = 1, MSB = &H23 = 35 and
        ' LSB = &H45 = 69. Above &HFFFFFF, or for a negative value (Hex gives 8 digits), Case Else
        ' leaves all three at 0.
        Select Case Len(Hex(iAddr))
            Case 0, 1, 2
                MMSB = 0
                MSB = 0
                ' Each piece has at most two hex digits, so its value is at most &HFF and fits in
                ' a Byte.
                LSB = Val("&H" & Hex(iAddr) & "&")
            Case 3
                MMSB = 0
                MSB = Val("&H" & UCase(Mid((Hex(iAddr)), 1, 1)) & "&")
                LSB = Val("&H" & UCase(Mid((Hex(iAddr)), 2, 2)) & "&")
            Case 4
                MMSB = 0
                MSB = Val("&H" & UCase(Mid((Hex(iAddr)), 1, 2)) & "&")
                LSB = Val("&H" & UCase(Mid((Hex(iAddr)), 3, 2)) & "&")
            Case 5
                MMSB = Val("&H" & UCase(Mid((Hex(iAddr)), 1, 1)) & "&")
                MSB = Val("&H" & UCase(Mid((Hex(iAddr)), 2, 2)) & "&")
                LSB = Val("&H" & UCase(Mid((Hex(iAddr)), 4, 2)) & "&")
            Case 6
                MMSB = Val("&H" & UCase(Mid((Hex(iAddr)), 1, 2)) & "&")
                MSB = Val("&H" & UCase(Mid((Hex(iAddr)), 3, 2)) & "&")
                LSB = Val("&H" & UCase(Mid((Hex(iAddr)), 5, 2)) & "&")
            Case Else

        End Select

        ' The match is exact and case-sensitive, so any other text, including "LSB", returns the
        ' low byte.
        Select Case iLoc
            Case "MMSB"
                Return MMSB
            Case "MSB"
                Return MSB
            Case Else
                Return LSB
        End Select
        
    End Function

    Public Sub Prepare_Transfer(ByVal iVal As String, ByVal iMin As Integer, ByVal iMax As Integer)
        ' If any assignment throws, the error is swallowed and the remaining steps are skipped.
        Try
            ToolStripStatusLabel2.Text = iVal
            ' The value is reset to the new minimum so the bar starts empty.
            ToolStripProgressBar.Minimum = iMin
            ToolStripProgressBar.Value = iMin
            ToolStripProgressBar.Visible = True
            ToolStripProgressBar.Maximum = iMax
        Catch ex As Exception

        End Try
        
    End Sub

    Public Sub Post_Message(ByVal message As String, Optional ByVal iType As String = "None")
        'Writes to the RichTextBox for Message monitoring

        Dim lColor As Color = Color.Black
        Try
            ' Unknown color names fall back to black.
            Select Case iType
                Case "None"
                    lColor = Color.Black
                Case "Red"
                    lColor = Color.Red
                Case "Blue"
                    lColor = Color.Blue
                Case "Green"
                    lColor = Color.Green
                Case Else
                    lColor = Color.Black
            End Select
            Dim location As Integer
            RichTextBox1.AppendText(vbNewLine & "<" & Format(Now, "HH:mm:ss.fff") & "> " & message)
            ' The timestamp is rebuilt with a fresh Now, but HH:mm:ss.fff always has a fixed width
            ' of 12 characters, so the length matches the text just appended. The start therefore
            ' lands just after the leading newline.
            location = RichTextBox1.Text.Length - Len("<" & Format(Now, "HH:mm:ss.fff") & "> " & message)
            RichTextBox1.SelectionStart = location
            ' Selecting only the new line means the color applies to it and not to earlier monitor
            ' text.
            RichTextBox1.SelectionLength = Len("<" & Format(Now, "HH:mm:ss.fff") & "> " & message)
            RichTextBox1.SelectionColor = lColor
            RichTextBox1.SelectionLength = 1
            ' Scrolls the box so the newest message is visible.
            RichTextBox1.ScrollToCaret()
        Catch ex As Exception

        End Try
        
    End Sub

    Private Sub ClearMonitorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearMonitorToolStripMenuItem.Click
        'Clears and resets the message monitor window

        RichTextBox1.Clear()
        ' Restores the header line the monitor starts with.
        RichTextBox1.AppendText("Device Messages:")
        
    End Sub

    Private Sub ExportMonitorToFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportMonitorToFileToolStripMenuItem.Click
        'Export monitor to RTF file

        Try
            Dim dlg As New SaveFileDialog()
            dlg.DefaultExt = ".rtf"
            dlg.Filter = "RTF Files|*.rtf"
            ' Nothing is saved or posted if the dialog is cancelled.
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK And dlg.FileName.Length > 0 Then
                RichTextBox1.SaveFile(dlg.FileName, Windows.Forms.RichTextBoxStreamType.RichText)
                Post_Message("Monitor Saved Successfully!", "None")
            End If
        Catch ex As Exception
            ' Any failure while saving is reported in red in the monitor itself.
            Post_Message("Error: Monitor Not Saved!", "Red")
        End Try
    End Sub

    Private Sub ConnectToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripButton.Click
        'Open / Close connection to the device
        Try
            ' A checked button means a connect request and an unchecked button means a disconnect.
            If ConnectToolStripButton.Checked = True Then
                If Not Belrivo_COM_Override Then
                    SerialPort1.PortName = My.Settings.BelrivoPortName
                Else
                    ' The override is used for one connect only: it is cleared here, so the next
                    ' connect goes back to the saved port name.
                    Belrivo_COM_Override = False
                    ' An empty first entry in the override array falls back to the saved setting.
                    If Not Belrivo_COM_Array(0) = "" Then
                        Try
                            SerialPort1.PortName = Belrivo_COM_Array(0)
                        Catch ex As Exception
                            ' If the override name is rejected, the user is notified and the saved
                            ' port name is used instead.
                            NotificationManager.Show(Me, "Error Setting Belrivo Port Name", Color.Red, 800)
                            SerialPort1.PortName = My.Settings.BelrivoPortName
                        End Try
                    Else
                        SerialPort1.PortName = My.Settings.BelrivoPortName
                    End If
                End If

                ConnectToolStripButton.Text = "Disconnect"

                BelrivoPort_Connect("Open", 0)
                ' The main form's menu entry is colored green while connected and red after a
                ' disconnect.
                frmMain.BelrivoProductsToolStripMenuItem.ForeColor = Color.Lime
            Else
                If ROMTracingToFileToolStripMenuItem.Checked = True Then
                    ' Clicking the item runs its own handler, so tracing is shut down before the
                    ' port closes.
                    ROMTracingToFileToolStripMenuItem.PerformClick()
                End If
                ' Lets pending UI messages finish before the port is closed.
                My.Application.DoEvents()

                ConnectToolStripButton.Text = "Connect"
                BelrivoPort_Connect("Close", 0)
                frmMain.BelrivoProductsToolStripMenuItem.ForeColor = Color.Red

                Dim it2 As ToolStripItem

                ' The drop-downs stay visible, but their items are disabled until a later handler
                ' enables them.
                SLToolStripDropDownButton.Visible = True
                For Each it2 In SLToolStripDropDownButton.DropDownItems
                    it2.Enabled = False
                Next


                Dim it As ToolStripItem
                BurnToolStripDropDownButton.Visible = True
                For Each it In BurnToolStripDropDownButton.DropDownItems
                    it.Enabled = False
                Next

                Dim it6 As ToolStripItem
                DemonToolStripDropDownButton.Visible = True
                For Each it6 In DemonToolStripDropDownButton.DropDownItems
                    it6.Enabled = False
                Next

                Dim it8 As ToolStripItem
                OstrichToolStripDropDownButton.Visible = True
                For Each it8 In OstrichToolStripDropDownButton.DropDownItems
                    it8.Enabled = False
                Next
            End If
        Catch ex As Exception
            ' The error is shown to the user and also written to the main form's error log.
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & ex.ToString, "Connect_Click Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            frmMain.WriteErrorLog("frmBelrivo-Error Connect Click", ex.Message, ex.StackTrace)
        End Try

    End Sub
End Class
