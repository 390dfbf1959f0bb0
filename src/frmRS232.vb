' A serial-port window that trades data with a device through script functions and shows channel
' values in a grid. Connecting takes port settings from saved settings or from a one-shot override
' array, opens the port and calls Send_Data. Send_Data gets text from the script's "RS232_Tx",
' keeps the low byte of each character and writes it. Each reply is read in DataReceived, passed
' as text to "RS232_Rx", and then the next Send_Data starts on a pool thread, so sends and replies
' alternate. While the window is visible, Timer1 copies frmMain's channel arrays into the grid,
' and the fourth send or receive timeout in a row disconnects.
Imports System.IO
Imports System.Net.Sockets
Imports System
Imports System.Threading
Imports System.IO.Ports
Imports System.Timers

Public Class frmRS232
    ''' <summary>
    ''' When True, the next connect takes settings from RS232_COM_Array instead of My.Settings. That
    ''' connect resets it to False, so the override applies to a single connect.
    ''' </summary>
    Public RS232_COM_Override As Boolean = False
    ''' <summary>
    ''' Five override entries in this order: port name, baud rate, data bits, parity, stop bits. An
    ''' empty entry keeps the saved setting for that field.
    ''' </summary>
    Public RS232_COM_Array(4) As String
    ''' <summary>
    ''' Timeout counters for sending and receiving. Each is reset to 0 after a success, and the
    ''' fourth timeout in a row closes the port.
    ''' </summary>
    Dim Tx_Count, Rx_Count As Integer
    Private gridThread As System.Threading.Thread
    ''' <summary>
    ''' Untyped, so the script calls on it are late bound. Run("RS232_Tx") supplies outgoing text
    ''' and Run("RS232_Rx", text) receives incoming text.
    ''' </summary>
    Dim handlerScript = frmMain.ScriptControl1
    ''' <summary>
    ''' Hex form of the last received block, two digits per byte. Both strings are fields and are
    ''' cleared at the start of every DataReceived.
    ''' </summary>
    Dim returnStr As String = ""
    Dim ascStr As String = ""
    Public cls As New clsScript
    Private startTicks As Long
    Private StartTime As DateTime
    Private csvFile As String
    Private outFile As StreamWriter
    Public Data_Sent() As Char
    Public Data_Recieved As String
    ''' <summary>
    ''' Rebuilt on every send, with one byte per character of the script's text.
    ''' </summary>
    Public Send_Byte() As Byte
    Public Recieve_Byte() As Byte
    Private WithEvents timer2 As New System.Timers.Timer
    Private timer3 As New Windows.Forms.Timer
    Private timer4 As System.Threading.Timer
    Private randomTest As Boolean = False
    Private justStarted As Boolean = True  'for smooth transition from engine to test drive

    ''' <summary>
    ''' Height saved when the grid is collapsed, so the next expand can restore it.
    ''' </summary>
    Private frmHeight As Integer

    Public Sub frmRS232_ClearForm()
        ' PerformToolClick runs the same disconnect path as the toolbar button before the grid and
        ' log are reset.
        If ConnectToolStripButton.Checked Then PerformToolClick(ConnectToolStripButton)

        DataGridView1.Rows.Clear()
        RichTextBox1.Text = "Device Messages:"
    End Sub

    Private Sub frmRS232_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            randomTest = False
            SplitContainer1.SplitterDistance = SplitContainer1.Height * 0.6 '60% to Data Grid
        Catch ex As Exception
        End Try
    End Sub

    Sub Post_Message(ByVal message As String)
        Try
            ' Each message starts on a new line with a time stamp, in the form "<HH:mm:ss> text".
            Me.RichTextBox1.AppendText(vbCrLf & "<" & Format(Now, "HH:mm:ss") & "> " & message)
            Me.RichTextBox1.ScrollToCaret()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Only the "C" item is handled here, and other toolbar buttons use their own Click
        ' handlers. Checked is read before CheckOnClick toggles it, so unchecked means the port is
        ' currently disconnected.
        Select Case e.ClickedItem.Text
            Case "C" 'Connect/Disconnect
                ' Grid rows define the channels, and RefreshChannelGrid indexes the frmMain arrays by row, so
                ' at least one row must exist before connecting.
                If DataGridView1.RowCount = 0 Then 'no channels are defined
                    MessageBox.Show("No Channels have been defined!", "RS-232 Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If Not ConnectToolStripButton.Checked Then 'disconnected, check to connect
                    Try
                        If Not RS232_COM_Override Then
                            Me.RS232Port1.BaudRate = My.Settings.RS232PortBaud
                            Me.RS232Port1.PortName = My.Settings.RS232PortName
                            Me.RS232Port1.DataBits = My.Settings.RS232PortDataBits
                            Me.RS232Port1.StopBits = My.Settings.RS232PortStopBits
                            Me.RS232Port1.Parity = My.Settings.RS232PortParity
                        Else 'RS232 COM_Override
                            ' Cleared before the values are used, so a failure below still leaves
                            ' later connects on the saved settings.
                            RS232_COM_Override = False
                            ' Each field is tried on its own, and the strings are converted to the
                            ' port's types implicitly. If one value is rejected, for example a
                            ' baud rate of "abc", only that field falls back to its saved setting,
                            ' and the error is shown and logged.
                            If Not RS232_COM_Array(0) = "" Then
                                Try
                                    Me.RS232Port1.PortName = RS232_COM_Array(0)
                                Catch ex As Exception
                                    NotificationManager.Show(Me, "Error Setting RS232 Port Name", Color.Red, 800)
                                    Me.RS232Port1.PortName = My.Settings.RS232PortName
                                    frmMain.WriteErrorLog("frmRS232-Error setting Port Name", ex.Message, ex.StackTrace)
                                End Try
                            Else
                                Me.RS232Port1.PortName = My.Settings.RS232PortName
                            End If
                            If Not RS232_COM_Array(1) = "" Then
                                Try
                                    Me.RS232Port1.BaudRate = RS232_COM_Array(1)
                                Catch ex As Exception
                                    NotificationManager.Show(Me, "Error Setting RS232 Baud Rate", Color.Red, 800)
                                    Me.RS232Port1.BaudRate = My.Settings.RS232PortBaud
                                    frmMain.WriteErrorLog("frmRS232-Error setting Baud Rate", ex.Message, ex.StackTrace)
                                End Try
                            Else
                                Me.RS232Port1.BaudRate = My.Settings.RS232PortBaud
                            End If
                            If Not RS232_COM_Array(2) = "" Then
                                Try
                                    Me.RS232Port1.DataBits = RS232_COM_Array(2)
                                Catch ex As Exception
                                    NotificationManager.Show(Me, "Error Setting RS232 Data Bits", Color.Red, 800)
                                    Me.RS232Port1.DataBits = My.Settings.RS232PortDataBits
                                    frmMain.WriteErrorLog("frmRS232-Error setting Data Bits", ex.Message, ex.StackTrace)
                                End Try
                            Else
                                Me.RS232Port1.DataBits = My.Settings.RS232PortDataBits
                            End If
                            If Not RS232_COM_Array(3) = "" Then
                                Try
                                    Me.RS232Port1.Parity = RS232_COM_Array(3)
                                Catch ex As Exception
                                    NotificationManager.Show(Me, "Error Setting RS232 Parity", Color.Red, 800)
                                    Me.RS232Port1.Parity = My.Settings.RS232PortParity
                                    frmMain.WriteErrorLog("frmRS232-Error setting Parity", ex.Message, ex.StackTrace)
                                End Try
                            Else
                                Me.RS232Port1.Parity = My.Settings.RS232PortParity
                            End If
                            If Not RS232_COM_Array(4) = "" Then
                                Try
                                    Me.RS232Port1.StopBits = RS232_COM_Array(4)
                                Catch ex As Exception
                                    NotificationManager.Show(Me, "Error Setting RS232 Stop Bits", Color.Red, 800)
                                    Me.RS232Port1.StopBits = My.Settings.RS232PortStopBits
                                    frmMain.WriteErrorLog("frmRS232-Error setting Stop Bits", ex.Message, ex.StackTrace)
                                End Try
                            Else
                                Me.RS232Port1.StopBits = My.Settings.RS232PortStopBits
                            End If
                        End If
                        ' Logged before Open, so a failed open still leaves the attempted settings
                        ' in the message box.
                        Post_Message("Connecting to " & Me.RS232Port1.PortName & " @" & Me.RS232Port1.BaudRate & "/" & Me.RS232Port1.DataBits & "/" & Me.RS232Port1.StopBits & "/" & Me.RS232Port1.Parity)
                        Me.RS232Port1.Open()
                        If RS232Port1.IsOpen Then
                            frmMain.ECUDataToolStripMenuItem.ForeColor = Color.Lime
                            Me.PortLabel.Text = "Connected"
                            Me.StatusLabel.Text = "Streaming"
                            justStarted = True  'setup for transition from engine to test drive
                            ' This first send starts the exchange, and every later send is
                            ' triggered by a reply or by Send_Data re-queuing itself. The grid
                            ' refresh starts only after the port is open.
                            Send_Data()
                            Me.Timer1.Enabled = True
                        End If
                    Catch ex As Exception
                        ' Any failure while opening puts the labels, timer and port back to the
                        ' disconnected state.
                        Me.Timer1.Enabled = False
                        Me.StatusLabel.Text = "Not Connected"
                        Me.PortLabel.Text = "Not Connected"
                        Me.RS232Port1.Close()
                        Post_Message("Error connecting to Port: " & Me.RS232Port1.PortName)
                        MessageBox.Show("Error Opening Port:" & vbCrLf & ex.Message, "COM Port Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                        frmMain.ECUDataToolStripMenuItem.ForeColor = Color.Red
                        frmMain.WriteErrorLog("frmRS232-Error Opening Port", ex.Message, ex.StackTrace)
                    End Try
                Else 'connected, disconnect
                    Try
                        Post_Message("Disconnecting from " & Me.RS232Port1.PortName)
                        ' Grid refresh stops before the port closes. Send_Data and DataReceived
                        ' then find the port closed and stop the loop.
                        Me.Timer1.Enabled = False
                        Me.StatusLabel.Text = "Not Connected"
                        If Me.RS232Port1.IsOpen Then Me.RS232Port1.Close()
                        If Not Me.RS232Port1.IsOpen Then Me.PortLabel.Text = "Not Connected"
                        frmMain.ECUDataToolStripMenuItem.ForeColor = Color.Red
                    Catch ex As Exception
                        Me.Timer1.Enabled = False
                        Me.StatusLabel.Text = "Not Connected"
                        Me.PortLabel.Text = "Not Connected"
                        Me.RS232Port1.Close()
                        Post_Message("Error disconnecting from Port: " & Me.RS232Port1.PortName)
                        MessageBox.Show("Error Closing Port:" & vbCrLf & ex.Message, "COM Port Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                        frmMain.ECUDataToolStripMenuItem.ForeColor = Color.Red
                        frmMain.WriteErrorLog("frmRS232-Error Closing Port", ex.Message, ex.StackTrace)
                    End Try
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clicks a ToolStrip1 button as a user's click does: ItemClicked runs with Checked as it was,
    ''' then CheckOnClick toggles it. Under Mono, PerformClick raises only the button's own Click.
    ''' </summary>
    Public Sub PerformToolClick(ByVal iButton As ToolStripButton)
        ' A disabled or hidden button does nothing: the handler does not run and Checked is not
        ' toggled.
        If Not (iButton.Enabled And iButton.Available) Then Exit Sub
        ' The handler runs before the toggle, so it sees Checked as it was before the click,
        ' matching the event order of a real click.
        ToolStrip1_ItemClicked(ToolStrip1, New ToolStripItemClickedEventArgs(iButton))
        If iButton.CheckOnClick Then iButton.Checked = Not iButton.Checked
    End Sub

    Private Sub SettingsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripButton.Click
        frmAppOptions.SplitContainer1.Panel1Collapsed = True
        ' A fresh pRS232 object is shown in the shared options dialog each time, with the left
        ' panel collapsed.
        frmAppOptions.PropertyGrid1.SelectedObject = New pRS232
        frmAppOptions.Text = "RS-232 Settings"
        frmAppOptions.ShowDialog()
    End Sub

    Private Delegate Sub RefreshChannelGridDelegate()
    Private Sub RefreshChannelGrid()
        ' This sub is executed in the main thread
        If Me.InvokeRequired Then
            Dim d As New RefreshChannelGridDelegate(AddressOf RefreshChannelGrid)
            Me.Invoke(d)
        Else
            ' Row n reads index n of each frmMain array, so those arrays need at least RowCount
            ' entries. Column 0 is never written here.
            For n As Integer = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(1, n).Value = frmMain.ECU_Data(n)     'scaled value
                DataGridView1.Item(2, n).Value = frmMain.ECU_Unit(n)     'unit
                DataGridView1.Item(3, n).Value = frmMain.ECU_Data_Raw(n) 'raw value
            Next
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Me.Visible Then
            ' The tick runs on the UI thread. RefreshChannelGrid is started on a pool thread and marshals
            ' itself back through Invoke. An interval of 83 ms gives about 12 refreshes per
            ' second.
            Dim t As New TaskDelegate(AddressOf RefreshChannelGrid)
            t.BeginInvoke(Nothing, Nothing)
        End If
    End Sub

    Public Sub Send_Data()
        Dim data As String
        Try
            ' Returning here once the port is closed ends the self-requeueing loop below.
            If Not (Me.RS232Port1.IsOpen) Then Exit Sub
            data = handlerScript.Run("RS232_Tx")
            ' When the script has nothing to send, Send_Data queues itself again on a pool thread.
            ' It keeps polling the script until text arrives or the port closes.
            If data Is Nothing Or data = "False" Then 'nothing to transmit
                Dim t As New PortDelegate(AddressOf Send_Data)
                t.BeginInvoke(Nothing, Nothing)
                Exit Sub
            End If
            ' Sized by character count, because exactly one byte is kept per character.
            ReDim Send_Byte(0 To Len(data) - 1)

            ' UTF-16LE puts each character's low byte at the even index, so only those bytes are
            ' copied. For example, "A" gives 41 00 and sends 0x41, while U+20AC gives AC 20 and
            ' sends only 0xAC.
            Dim Unicode_Bytes() As Byte = System.Text.Encoding.Unicode.GetBytes(data)
            Dim Buff_Index As Integer = 0
            For Byte_Index As Integer = 0 To Unicode_Bytes.Length - 1 Step 2
                Send_Byte(Buff_Index) = Unicode_Bytes(Byte_Index)
                Buff_Index += 1
            Next
            justStarted = False 'set so transition from engine to test drive does not keep resending beginning of transmit file
            If RS232Port1.IsOpen Then
                ' UBound + 1 is the array length, so the whole buffer is written.
                Me.RS232Port1.Write(Send_Byte, 0, UBound(Send_Byte) + 1)
            End If
            Tx_Count = 0
        Catch tx As TimeoutException
            ' Up to three timeouts in a row retry the send recursively. On the fourth, the counter
            ' is reset, a message is shown and PerformToolClick runs the normal disconnect path.
            Tx_Count += 1
            If Tx_Count < 4 Then
                Send_Data()
            Else
                Tx_Count = 0
                MsgBox("Fourth Timeout trying to send data, closing Port!" & vbCrLf & tx.ToString())
                PerformToolClick(Me.ConnectToolStripButton)
                frmMain.WriteErrorLog("frmRS232-Send Data Timeout", tx.Message, tx.StackTrace)
            End If
            Exit Sub
        Catch ex As Exception
            ' Errors that occur after the port has closed are ignored silently, such as a queued
            ' send that runs after a disconnect.
            If Not (Me.RS232Port1.IsOpen) Then Exit Sub
            MsgBox("Send Data Error: " & ex.Message)
            frmMain.WriteErrorLog("frmRS232-Send Data Error", ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub RS232Port1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles RS232Port1.DataReceived
        Dim i As Integer
        Try
            returnStr = ""
            ascStr = ""
            ' Only the bytes available at this moment are read. The event can fire with none
            ' available, and then the handler returns.
            i = Me.RS232Port1.BytesToRead
            If i = 0 Then Exit Sub
            Dim comBuffer(i - 1) As Byte
            RS232Port1.Read(comBuffer, 0, i)
            Dim c As Byte
            For Each c In comBuffer
                ' ChrW maps each byte to the character with the same code, so ascStr keeps the raw
                ' byte values. For example, byte 10 adds a line feed to ascStr, and Hex gives "A",
                ' padded to "0A" in returnStr.
                ascStr = ascStr & ChrW(c)
                returnStr = returnStr & Hex(c).PadLeft(2, "0")
            Next
            ' Bytes that arrive between the Read and this call are dropped, so the script sees at
            ' most one block per event.
            RS232Port1.DiscardInBuffer()

            'Call the ScriptControl.Run method to execute the function defined
            'in the script, passing the received data
            handlerScript.Run("RS232_Rx", ascStr)
            Rx_Count = 0 'reset data timeout counter
            ' The next send runs on a pool thread, so this handler does not wait on the script's
            ' "RS232_Tx".
            Dim t As New PortDelegate(AddressOf Send_Data)
            t.BeginInvoke(Nothing, Nothing)
        Catch tx As TimeoutException
            ' A receive timeout triggers another send. The counter closes the port on the fourth
            ' timeout in a row, the same as for sending.
            Rx_Count += 1
            If Rx_Count < 4 Then
                Send_Data()
            Else
                Rx_Count = 0
                MsgBox("Fourth Timeout trying to recieve data, closing Port!" & vbCrLf & tx.ToString())
                PerformToolClick(Me.ConnectToolStripButton)
                frmMain.WriteErrorLog("frmRS232-Data Recieve Timeout", tx.Message, tx.StackTrace)
            End If
            Exit Sub
        Catch ex As Exception
            If Not (Me.RS232Port1.IsOpen) Then Exit Sub
            MsgBox("Recieve Data Error: " & ex.Message)
            frmMain.WriteErrorLog("frmRS232-Recieve Data Error", ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CollapseToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollapseToolStripButton.Click
        ' Collapsing saves the current height and shrinks the form to the toolbar and status strip
        ' plus 35 pixels. Expanding shows the grid and restores the saved height.
        Select Case DataGridView1.Visible
            Case False
                DataGridView1.Visible = True
                Me.Height = frmHeight
            Case True
                frmHeight = Me.Height
                DataGridView1.Visible = False
                Me.Height = ToolStrip1.Height + StatusStrip1.Height + 35
        End Select
    End Sub

    ''' <summary>
    ''' BeginInvoke on these delegates runs RefreshChannelGrid and Send_Data on pool threads, not on
    ''' the caller's thread.
    ''' </summary>
    Public Delegate Sub TaskDelegate()
    Public Delegate Sub PortDelegate()

End Class
