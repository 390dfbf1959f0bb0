' Connects this form to Belrivo hardware over SerialPort1, identifies which device is attached,
' sends commands with a checksum byte and routes incoming data. Opening sets up the port, sends a
' version request and then a serial-number request through Belrivo_SendData, and reads each reply
' directly. Only after both replies is BelrivoPort_DataReceived attached, so later replies arrive
' as events. The device letter in the version reply is stored in Belrivo_Device. That value
' decides which toolbar menu is shown and which handler incoming data is forwarded to on the UI
' thread. Closing disables the menus, resets Belrivo_Device and detaches the handler.
Imports System.IO
Imports System.IO.Ports

Imports System.Threading
Imports WeifenLuo.WinFormsUI.Docking
Partial Public Class frmBelrivo
    Inherits DockContent

    ''' <summary>
    ''' Opens or closes SerialPort1 according to itype, which is compared exactly with "Open" and
    ''' "Close"; any other value does nothing. Each branch acts only when the port is in the
    ''' opposite state, so "Open" on an open port is a no-op. An iBaud of zero takes the rate from
    ''' settings. A nonzero iBaud forces that rate, which is how the automatic retry reaches 920000.
    ''' </summary>
    Public Sub BelrivoPort_Connect(itype As String, Optional iBaud As Integer = 0)
        Try
            Select Case itype
                Case "Open"
                    If SerialPort1.IsOpen = False Then
                        Try
                            Belrivo_Response_Length = 0
                            ' "Automatic" starts at 115200. If that read times out with nothing
                            ' received, the TimeoutException handler at the end of this branch
                            ' retries at 920000. Any other setting must parse as an integer, or
                            ' CInt throws and the outer handler only logs it.
                            If iBaud = 0 Then
                                If My.Settings.BelrivoBaudRate = "Automatic" Then
                                    SerialPort1.BaudRate = 115200
                                Else
                                    SerialPort1.BaudRate = CInt(My.Settings.BelrivoBaudRate)
                                End If
                            Else
                                SerialPort1.BaudRate = iBaud
                            End If

                            SerialPort1.ReadTimeout = My.Settings.BelrivoReadTimeout
                            ' A threshold of one byte raises DataReceived as soon as any byte
                            ' arrives, once the handler is attached further down.
                            SerialPort1.ReceivedBytesThreshold = 1
                            SerialPort1.ReadBufferSize = 70000
                            SerialPort1.WriteBufferSize = 70000
                            Try
                                ' A failed open is reported and ends the call, so the status
                                ' labels and menus keep their previous state.
                                SerialPort1.Open()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message & vbNewLine & vbNewLine & ex.ToString, "serialport1.Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Post_Message("Serial Port Open Error! " & ex.Message, "Red")
                                Exit Sub
                            End Try

                            ToolStripStatusLabel1.BackColor = Color.Yellow

                            ' Two elements are needed: the command letter, and a last slot that
                            ' Belrivo_SendData fills with the checksum. For "V" (0x56) the sum is
                            ' 0x56, so the bytes 56 56 are sent.
                            ReDim Send_Buffer(1)
                            Send_Buffer(0) = Asc("V")

                            Belrivo_SendData()
                            ' Short pause before reading. Read itself still blocks for up to
                            ' ReadTimeout for each call.
                            Thread.Sleep(30)
                            Dim iResponse(2) As Byte
                            ' Read may return fewer than three bytes, so reading continues until
                            ' all three arrive. A reply cut short keeps only the bytes received,
                            ' which leads to the length error below.
                            Dim iRead As Integer = 0
                            ' The filter catches a timeout only after some bytes have arrived. A
                            ' timeout with no bytes at all reaches the outer TimeoutException
                            ' handler, so the ReDim below always keeps at least one byte.
                            Try
                                Do While iRead < 3
                                    iRead = iRead + SerialPort1.Read(iResponse, iRead, 3 - iRead)
                                Loop
                            Catch ex As TimeoutException When iRead > 0
                            End Try
                            ReDim Preserve iResponse(iRead - 1)

                            Dim sResponse As String = ""
                            For Each iByte As Byte In iResponse
                                sResponse = sResponse & Chr(iByte)
                            Next
                            ' Test mode replaces the reply with "TTT". Its third character "T"
                            ' falls in the Ostrich case, and the version reads "84.84.T".
                            If Belrivo_Test = True Then
                                sResponse = "TTT"
                            End If
                            If frmDebug.Visible = True Then
                                frmDebug.debug("BelrivoPort_Connect - " & sResponse & " - " & sResponse.Length, "Belrivo", "Append")
                            End If
                            If Len(sResponse) = 3 Then
                                Dim sDevice As String = ""
                                ' Only the third character of the reply picks the device, and
                                ' upper- and lower-case letters lead to the same case. For
                                ' example, a reply ending in "b" selects Burn.
                                Select Case Mid(sResponse, 3, 1)
                                    Case "O", "o", "T"
                                        Belrivo_Device = "Ostrich"
                                        ' The reply does not tell Ostrich II apart. Instead, the
                                        ' rate that answered decides it, so an Ostrich found at
                                        ' 920000 is labeled Ostrich II. Belrivo_Device stays
                                        ' "Ostrich", so the receive routing is unchanged.
                                        If SerialPort1.BaudRate = 920000 Then
                                            sDevice = "Ostrich II"
                                        Else
                                            sDevice = "Ostrich"
                                        End If
                                        For Each oItem As ToolStripItem In OstrichToolStripDropDownButton.DropDownItems
                                            oItem.Enabled = True
                                        Next
                                        BurnToolStripDropDownButton.Visible = False
                                        DemonToolStripDropDownButton.Visible = False
                                        OstrichToolStripDropDownButton.Visible = True
                                        SLToolStripDropDownButton.Visible = False
                                        frmMain.EmulatorToolStripStatusLabel.BackColor = Color.Green
                                    Case "B", "b", "F", "f"
                                        Belrivo_Device = "Burn"
                                        sDevice = "Burn"
                                        For Each oItem As ToolStripItem In BurnToolStripDropDownButton.DropDownItems
                                            oItem.Enabled = True
                                        Next
                                        BurnToolStripDropDownButton.Visible = True
                                        DemonToolStripDropDownButton.Visible = False
                                        OstrichToolStripDropDownButton.Visible = False
                                        SLToolStripDropDownButton.Visible = False
                                    Case "D", "d"
                                        Belrivo_Device = "Demon"
                                        sDevice = "Demon"
                                        BurnToolStripDropDownButton.Visible = False
                                        DemonToolStripDropDownButton.Visible = True
                                        OstrichToolStripDropDownButton.Visible = False
                                        SLToolStripDropDownButton.Visible = False
                                        frmMain.EmulatorToolStripStatusLabel.BackColor = Color.Green
                                    Case "SupperLogger"
                                        BurnToolStripDropDownButton.Visible = False
                                        DemonToolStripDropDownButton.Visible = False
                                        OstrichToolStripDropDownButton.Visible = False
                                        SLToolStripDropDownButton.Visible = True
                                    Case "TTT"
                                        Belrivo_Device = "Burn"
                                        sDevice = "Burn"
                                        For Each oItem As ToolStripItem In BurnToolStripDropDownButton.DropDownItems
                                            oItem.Enabled = True
                                        Next
                                    ' Belrivo_Device holds the raw reply, so no receive case
                                    ' matches it, and the toolbar buttons keep their previous
                                    ' visibility.
                                    Case Else
                                        Belrivo_Device = "Unknown Device (" & sResponse & ")"
                                        sDevice = "Unknown Device"
                                End Select
                                Dim sVersion As String
                                ' The first two bytes show as numbers and the third as its
                                ' character. For example, bytes 01 04 "B" give "1.4.B".
                                sVersion = Asc(Mid(sResponse, 1, 1)) & "." & Asc(Mid(sResponse, 2, 1)) & "." &
                                    Mid(sResponse, 3, 1)
                                ToolStripStatusLabel2.Text = "Connected to " & sDevice & " v" & sVersion
                                Post_Message("Belrivo " & sDevice & " v" & sVersion & " Found!", "Green")
                                If My.Settings.BelrivoBaudRate = "Automatic" Then
                                    Post_Message("Automatically Connected at " & SerialPort1.BaudRate & " BaudRate.", "Green")
                                End If
                                ' Tag keeps the status text before the serial number is appended.
                                ToolStripStatusLabel2.Tag = ToolStripStatusLabel2.Text
                                ToolStripStatusLabel1.BackColor = Color.Green

                                '' Read Serial Number from Hardware
                                ReDim Send_Buffer(2)
                                ' The serial-number request is "N", "S" and a checksum of 0x4E +
                                ' 0x53 = 0xA1.
                                Send_Buffer(0) = Asc("N")
                                Send_Buffer(1) = Asc("S")
                                Belrivo_SendData()
                                Thread.Sleep(30)
                                Dim iResponse2(7) As Byte
                                Dim iRead2 As Integer = 0
                                Try
                                    ' Reads up to eight bytes, handled like the version reply. A
                                    ' timeout with no bytes goes to the outer TimeoutException
                                    ' handler, which either retries or reports that no device was
                                    ' found, even though the version reply already succeeded.
                                    Do While iRead2 < 8
                                        iRead2 = iRead2 + SerialPort1.Read(iResponse2, iRead2, 8 - iRead2)
                                    Loop
                                Catch ex As TimeoutException When iRead2 > 0
                                End Try
                                ReDim Preserve iResponse2(iRead2 - 1)

                                ' Length is the count actually received after trimming, which may
                                ' be fewer than eight.
                                If My.Settings.BelrivoDetail Then Post_Message(iResponse2.Length & " bytes received through " & SerialPort1.PortName, "Blue")

                                Dim iCount As Integer = 0
                                Dim sResponse2 As String = ""
                                For Each iByte As Byte In iResponse2
                                    ' Each byte adds two hex digits, so 0x05 adds "05". An "x" follows
                                    ' the first byte only: bytes 01 23 start as "01x23".
                                    sResponse2 = sResponse2 & Hex(iByte).PadLeft(2, "0"c)
                                    If iCount = 0 Then sResponse2 = sResponse2 & "x"
                                    iCount = iCount + 1
                                Next
                                If frmDebug.Visible = True Then
                                    frmDebug.debug("BelrivoPort_SerialNumber - " & sResponse2 & " - " & sResponse2.Length, "Belrivo", "Append")
                                End If

                                If Belrivo_Test = True Then
                                    sResponse2 = "01234567836"
                                End If

                                Post_Message("Serial Number: " & sResponse2, "None")
                                ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Text & " SN: " & sResponse2

                                ' Attached only after both replies have been read directly, so
                                ' those bytes were not also raised as events. Close removes the
                                ' handler, so a reconnect does not attach it twice.
                                AddHandler SerialPort1.DataReceived, AddressOf BelrivoPort_DataReceived

                                ' InStr returns a position, and Or on two integers is nonzero when
                                ' either name is found, so "Ostrich II" also matches. The bank
                                ' query is "B", "R", "R" with checksum 0x42 + 0x52 + 0x52 = 0xE6.
                                ' Its reply is not read here; it arrives through DataReceived, and
                                ' Command_Type is set first so the send and receive logs name it.
                                If InStr(sDevice, "Ostrich") Or InStr(sDevice, "Demon") Then
                                    Try
                                        Command_Type = "Get Read/Write Bank"
                                        ReDim Send_Buffer(3)
                                        Send_Buffer(0) = Asc("B")
                                        Send_Buffer(1) = Asc("R")
                                        Send_Buffer(2) = Asc("R")
                                        Belrivo_SendData()
                                    Catch ex As TimeoutException
                                        Post_Message("Connect Timeout! " & ex.Message, "Red")
                                    End Try
                                Else
                                End If
                            Else
                                ' A reply that is not three bytes long triggers the connect
                                ' button's click handler and plays the error sound. The port is
                                ' not closed in this method.
                                Post_Message("Hardware Version Request Error!", "Red")
                                ConnectToolStripButton.PerformClick()
                                My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                            End If
                        Catch ex As TimeoutException
                            If My.Settings.BelrivoBaudRate = "Automatic" Then
                                ' Only one retry happens. The nested call runs at 920000, and its
                                ' own timeout takes the failure branch, so automatic search tries
                                ' just two rates.
                                If SerialPort1.BaudRate = 115200 Then
                                    If SerialPort1.IsOpen Then SerialPort1.Close()
                                    BelrivoPort_Connect("Open", 920000)
                                Else
                                    Post_Message("Serial Port Read Timeout (" & SerialPort1.ReadTimeout.ToString & "ms), Unable to Find Device!", "Red")
                                    If SerialPort1.IsOpen Then SerialPort1.Close()
                                    ToolStripStatusLabel1.BackColor = Color.Red
                                    ToolStripStatusLabel2.Text = "Disconnected from Hardware"
                                    frmMain.EmulatorToolStripStatusLabel.BackColor = Color.Red
                                    ConnectToolStripButton.Text = "Connect"
                                    ConnectToolStripButton.Checked = False
                                End If
                            Else
                                Post_Message("Serial Port Read Timeout (" & SerialPort1.ReadTimeout.ToString & "ms), Unable to Find Device!", "Red")
                                If SerialPort1.IsOpen Then SerialPort1.Close()
                                ToolStripStatusLabel1.BackColor = Color.Red
                                ToolStripStatusLabel2.Text = "Disconnected from Hardware"
                                frmMain.EmulatorToolStripStatusLabel.BackColor = Color.Red
                                ConnectToolStripButton.Text = "Connect"
                                ConnectToolStripButton.Checked = False
                            End If
                        End Try
                    End If

                Case "Close"
                    If SerialPort1.IsOpen Then
                        Try
                            ' ROM tracing to file is switched off by clicking its checked menu
                            ' item while the port is still open.
                            If ROMTracingToFileToolStripMenuItem.Checked = True Then ROMTracingToFileToolStripMenuItem.PerformClick()
                            ToolStripStatusLabel1.BackColor = Color.Red
                            ToolStripStatusLabel2.Text = "Disconnected from Hardware"
                            frmMain.EmulatorToolStripStatusLabel.BackColor = Color.Red
                            ' Only the Ostrich and Burn menus have items to disable; the Demon and
                            ' SL buttons keep their visibility.
                            Select Case Belrivo_Device
                                Case "Ostrich"
                                    For Each oItem As ToolStripItem In OstrichToolStripDropDownButton.DropDownItems
                                        oItem.Enabled = False
                                    Next
                                Case "Burn"
                                    For Each oItem As ToolStripItem In BurnToolStripDropDownButton.DropDownItems
                                        oItem.Enabled = False
                                    Next
                            End Select
                            ' "Version" matches no case in BelrivoPort_DataReceived, so events
                            ' that arrive late are not forwarded.
                            Belrivo_Device = "Version"

                            SerialPort1.Close()
                            Post_Message(SerialPort1.PortName & " has been closed.", "None")
                            RemoveHandler SerialPort1.DataReceived, AddressOf BelrivoPort_DataReceived
                        Catch ex As Exception
                            ' If closing throws, this still makes sure the port is shut and the
                            ' status shows disconnected.
                            If SerialPort1.IsOpen Then SerialPort1.Close()
                            ToolStripStatusLabel1.BackColor = Color.Red
                            ToolStripStatusLabel2.Text = "Disconnected from Hardware"
                            frmMain.EmulatorToolStripStatusLabel.BackColor = Color.Red
                        End Try
                    End If
            End Select
        Catch ex As Exception
            frmMain.WriteErrorLog("frmBelrivo-Error Connect to Port", ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sends Send_Buffer, or iBuffer, which replaces it. Pending data in both directions is
    ''' discarded first, so a reply read afterwards belongs to this command. The last element is
    ''' always reserved. With a checksum it receives the low byte of the sum of the other elements
    ''' and the whole array is written. With noChecksum that last element is not sent.
    ''' </summary>
    Public Sub Belrivo_SendData(Optional iBuffer() As Byte = Nothing, Optional noChecksum As Boolean = False)
        Try
            SerialPort1.DiscardInBuffer()
            SerialPort1.DiscardOutBuffer()

            If iBuffer Is Nothing Then

            Else
                Send_Buffer = iBuffer
            End If

            ' Check for Valid Checksum
            If noChecksum = False Then
                ' Calculate Send_Buffer Checksum
                Command_CS = 0
                ' Sums every element except the last. For example, 0x80 0x90 0xA0 sum to 0x1B0.
                ' Hex gives "1B0", and Mid from the next-to-last position keeps "B0", so the
                ' checksum byte is 0xB0.
                For i = 0 To UBound(Send_Buffer) - 1
                    Command_CS = Command_CS + Send_Buffer(i)
                Next
                Dim tCheckSum As String = Mid(Hex(Command_CS), Len(Hex(Command_CS)) - 1, 2)
                Send_Buffer(UBound(Send_Buffer)) = Val("&H" & tCheckSum & "&")
                SerialPort1.Write(Send_Buffer, 0, UBound(Send_Buffer) + 1)
            Else
                ' Writes UBound elements, so the reserved last element stays unsent; for a
                ' one-element array nothing is written.
                SerialPort1.Write(Send_Buffer, 0, UBound(Send_Buffer))
            End If
            ' The logged count is the full array length, including the unsent last element when
            ' noChecksum is set.
            If My.Settings.BelrivoDetail Then Post_Message(Send_Buffer.Length & " bytes set through " & SerialPort1.PortName, "Blue")

            If frmDebug.Visible = True Then
                frmDebug.debug("BelrivoPort_SendData - Buffer Length " & Send_Buffer.Length & " - Device: " & Belrivo_Device &
                               " - Command: " & Command_Type, "Belrivo", "Append")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            frmMain.WriteErrorLog("frmBelrivo-Error Send Data", ex.Message, ex.StackTrace)
            Post_Message("Send Data Error! " & ex.Message, "Red")
        End Try
    End Sub


    ''' <summary>
    ''' SerialPort raises DataReceived on a secondary thread. The device handlers are therefore
    ''' queued to the form's thread with BeginInvoke, which returns without waiting for them. Only
    ''' SerialData.Chars events are forwarded; Eof events are ignored.
    ''' </summary>
    Private Sub BelrivoPort_DataReceived(sender As Object, e As SerialDataReceivedEventArgs)
        Try
            If frmDebug.Visible = True Then
                frmDebug.debug("BelrivoPort_DataReceived - " & Belrivo_Device & " - " & Command_Type & ": bytes" &
                               SerialPort1.BytesToRead, "Belrivo", "Append")
            End If
            If e.EventType = SerialData.Chars Then
                ' Dispatch depends on Belrivo_Device. Demon and the reset value "Version" have no
                ' case, so their data is not passed on.
                Select Case Belrivo_Device
                    Case "Ostrich"
                        BeginInvoke(New BelrivoPortPointer(AddressOf OstrichDataRecieved))
                    Case "Burn"
                        BeginInvoke(New BelrivoPortPointer(AddressOf BurnDataRecieved))
                    ' "Test" uses the Ostrich handler, the same as "Ostrich".
                    Case "Test"
                        BeginInvoke(New BelrivoPortPointer(AddressOf OstrichDataRecieved))
                End Select
            End If
        Catch ex As Exception
            frmMain.WriteErrorLog("frmBelrivo-Error DataReceived", ex.Message, ex.StackTrace)
            Post_Message("Data Received Error! " & ex.Message, "Red")
        End Try
    End Sub

    ''' <summary>
    ''' The clicked item's text is the command name passed to Emulation, together with two zero
    ''' arguments. The dropdown is hidden first, and nothing is sent while the port is closed.
    ''' </summary>
    Private Sub Ostrich_MenuItem_Click(sender As Object, e As ToolStripItemClickedEventArgs) _
        Handles OstrichToolStripDropDownButton.DropDownItemClicked
        Try
            OstrichToolStripDropDownButton.HideDropDown()

            If SerialPort1.IsOpen = False Then
                Exit Sub
            End If
            Select Case e.ClickedItem.Text
                ' The two write commands also need a file open in the main form; every other item
                ' goes straight to Emulation.
                Case "Write File to Memory Legacy", "Write File to Memory"
                    If frmMain.ROM_Open = False Then
                        MsgBox("Please Open Data File before sending data to Device!")
                        Exit Sub
                    End If
                Case Else

            End Select
            Emulation(e.ClickedItem.Text, 0, 0)

        Catch ex As Exception
            Post_Message("Ostrich Error! " & ex.Message, "Red")
        End Try
    End Sub

    Private Sub Trace_Output()
        Try

        Catch ex As Exception
        End Try
    End Sub

End Class
