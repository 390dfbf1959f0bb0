' Handles replies from the serial device. One routine, OstrichDataRecieved, reads each reply once
' enough bytes have arrived and chooses its handling by the Command_Type string set when the
' request was sent. The bulk reads, writes and verifies take the reply in one piece. The legacy
' transfers and the bank checks send their next request from inside the handler, which sets
' Command_Type, Send_Buffer and related counters, so each reply moves the exchange on by one step.
' Trace packets are turned into CSV rows on csvOutputWriter. Status text and the progress bar show
' how far each transfer has got.
Imports System.IO
Imports System.IO.Ports
Imports System.Text

Partial Public Class frmBelrivo
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Handles one device reply and dispatches it on Command_Type. It returns early until at least
    ''' Belrivo_Response_Length bytes are buffered, so a reply is read in one piece. Several cases
    ''' send the next request from here, so multi-packet transfers and the bank checks advance one
    ''' reply at a time.
    ''' </summary>
    Sub OstrichDataRecieved()
        ' The outer Catch writes any error to the error log and posts it, so an exception in one
        ' reply does not stop later replies from being handled.
        Try
            Dim rxstring As String = ""
            ' The byte count is read once, and the rest of the routine uses this value. The full
            ' read and the size of the receive array both depend on it.
            Dim vrx As Long = SerialPort1.BytesToRead
            If frmDebug.Visible Then
                frmDebug.debug("BelrivoPort_OstrichDataRecieved - Command: " & Command_Type & " - " & vrx & " bytes to read of" & Belrivo_Response_Length & " required", "Belrivo", "Append")
            End If
            ' Starts from the current label text, so the comparison below changes the label only
            ' when the KB figure actually changes.
            Dim tslstring As String
            tslstring = ToolStripStatusLabel2.Text

            ' A reply shorter than Belrivo_Response_Length is left in the port buffer, and a later
            ' call picks it up once more bytes have arrived. When the required length is zero or
            ' less, the vrx = 0 branch still leaves an empty buffer unread.
            If vrx < Belrivo_Response_Length Then
                Select Case Command_Type
                    Case "Open File from Memory", "Save Memory to File", "Verify File with Memory"
                        ' Fix cuts off the fraction. For example, 12500 of 65537 bytes shows as
                        ' "Downloading...(12KB of 65KB)".
                        tslstring = "Downloading...(" & Fix(vrx / 1000) & "KB of " & Fix(Belrivo_Response_Length / 1000) & "KB)"
                        If tslstring <> ToolStripStatusLabel2.Text Then
                            ToolStripStatusLabel2.Text = tslstring
                            ToolStripProgressBar.Value = vrx
                            Application.DoEvents()
                        End If
                End Select
                Exit Sub
            ElseIf vrx = 0 Then
                Exit Sub
            End If

            If My.Settings.BelrivoDetail And vrx > 0 Then
                Post_Message(vrx & " bytes received through " & SerialPort1.PortName, "Blue")
            End If
            ' The array is sized to the whole buffered count. Indices 0 to vrx - 1 hold every byte
            ' of the reply.
            Dim rx_data_byte(vrx - 1) As Byte
            ' Short replies such as the bank commands, trace packets and legacy packets leave the
            ' progress bar alone. All other replies reset it, with a maximum just above the byte
            ' count.
            Select Case Command_Type
                Case "Get Read/Write Bank", "Get Emulation Bank", "Save Memory to File Legacy", "Write File to Memory Legacy", "Trace Data", "Set Read/Write Bank", "Set Emulation Bank"
                Case Else
                    ToolStripProgressBar.Visible = True
                    ToolStripProgressBar.Value = 0
                    ToolStripProgressBar.Maximum = vrx + 1
            End Select

            ' Reads every counted byte and then clears the input buffer. Bytes that arrive after
            ' the count was taken are dropped, so they cannot join the start of the next reply.
            SerialPort1.Read(rx_data_byte, 0, vrx)
            SerialPort1.DiscardInBuffer()
            Dim TSLstring1 As String
            TSLstring1 = ToolStripStatusLabel2.Text

            ' Encoding.ASCII turns any byte above 127 into "?". The string form is what the
            ' single-character status checks below compare against, such as "O" and "?".
            rxstring = System.Text.Encoding.ASCII.GetString(rx_data_byte)
            If frmDebug.Visible Then
                frmDebug.debug("BelrivoPort_OstrichDataRecieved2 - Command: " & Command_Type & " - Recieved: " & rxstring, "Belrivo", "Append")
            End If
            Dim ostrichtracetmp As String
            ' Working copy of the trace text. The hex branch trims it and puts the previous
            ' packet's leftover bytes in front of it.
            ostrichtracetmp = rxstring
            Select Case Command_Type
                Case "Trace Data"
                    If rxstring = "?" Then
                        Post_Message("Error Recieving Trace Data!", "Red")
                    Else
                        Try
                            ' A reply of fewer than four bytes is treated as carrying no trace
                            ' records, so the first data and unit slots are cleared instead.
                            If UBound(rx_data_byte) < 3 Then
                                frmMain.Belrivo_Data(0) = ""
                                frmMain.Belrivo_Unit(0) = ""
                            Else
                                Dim cnt As Integer
                                Dim skpcnt As Integer
                                ' The eighth character of BelrivoTraceOptions is the stream flag
                                ' (pBelrivo): 0 is Streaming, until "t" stops it; 1 is Non-Streaming,
                                ' polled below after each packet.
                                Select Case Mid(My.Settings.BelrivoTraceOptions, 8, 1)
                                    Case 0      'Display in Hex
                                        Try
                                            ' Drops the leading byte 79, the same value the
                                            ' decimal branch checks for, so that record parsing
                                            ' starts with the first data byte.
                                            If rx_data_byte(0) = 79 Then        'strip out beginning "O"
                                                ostrichtracetmp = Mid(ostrichtracetmp, 2, Len(ostrichtracetmp) - 1)
                                            End If
                                            ' Bytes left over from the previous packet go first,
                                            ' so a record split across two packets is put back
                                            ' together here.
                                            ostrichtracetmp = Belrivo_Trace_Remainder & ostrichtracetmp
                                            skpcnt = Len(ostrichtracetmp)
                                            Dim traceskipconfig As Integer
                                            traceskipconfig = 3
                                            ' The first two characters of the trace options choose
                                            ' the record width. "00" gives three-byte records and
                                            ' "10" gives two-byte records. Any other value keeps
                                            ' the default of three.
                                            Select Case Mid(My.Settings.BelrivoTraceOptions, 1, 2)
                                                Case "00"
                                                    traceskipconfig = 3
                                                Case "10"
                                                    traceskipconfig = 2
                                            End Select
                                            ' Splits the text into whole records and a leftover
                                            ' part. For example, 10 characters with 3-byte records
                                            ' give dblcnt 3.333, cnt 3, and a remainder of 1 after
                                            ' rounding into the Integer.
                                            Dim dblcnt As Double = skpcnt / traceskipconfig
                                            cnt = Fix(dblcnt)
                                            Dim remainder As Integer = (dblcnt - cnt) * traceskipconfig
                                            ' Keeps the last remainder characters for the next
                                            ' packet. With skpcnt 10 and remainder 1, Mid starts
                                            ' at 10 and takes the last character. With a remainder
                                            ' of 0, the leftover becomes empty.
                                            Belrivo_Trace_Remainder = Mid(ostrichtracetmp, skpcnt + 1 - remainder, remainder)
                                            Dim traceoutptstr As String = ""
                                            ' Walks the records one stride at a time. Each one
                                            ' becomes a CSV line made of the raw byte values, the
                                            ' hex address, and the hex address less
                                            ' Belrivo_Offset.
                                            For i = 1 To Len(ostrichtracetmp) - 1 Step traceskipconfig
                                                If traceskipconfig = 3 Then
                                                    ' Three bytes form one address, b0 * 65536 + b1 *
                                                    ' 256 + b2. For example, 1, 2, 3 gives 0x010203. The
                                                    ' second column is that address minus Belrivo_Offset.
                                                    Dim transaction As String = cls.Dec2Hex(Asc(Mid(ostrichtracetmp, i, 1)) * 65536 + Asc(Mid(ostrichtracetmp, i + 1, 1)) * 256 + Asc(Mid(ostrichtracetmp, i + 2, 1)), 6) & "," & cls.Dec2Hex(Asc(Mid(ostrichtracetmp, i, 1)) * 65536 + Asc(Mid(ostrichtracetmp, i + 1, 1)) * 256 + Asc(Mid(ostrichtracetmp, i + 2, 1)) - Belrivo_Offset, 6)
                                                    If i = 1 Then
                                                        ' Only the first record of a packet gets a
                                                        ' timestamp. Later records start with a comma, so
                                                        ' the timestamp column stays empty and the other
                                                        ' columns still line up.
                                                        traceoutptstr = DateTime.Now.ToString & "," & Asc(Mid(ostrichtracetmp, i, 1)) & "," & Asc(Mid(ostrichtracetmp, i + 1, 1)) & "," & Asc(Mid(ostrichtracetmp, i + 2, 1)) & "," & transaction
                                                    Else
                                                        traceoutptstr = "," & Asc(Mid(ostrichtracetmp, i, 1)) & "," & Asc(Mid(ostrichtracetmp, i + 1, 1)) & "," & Asc(Mid(ostrichtracetmp, i + 2, 1)) & "," & transaction
                                                    End If
                                                Else
                                                    ' A two-byte record is b0 * 256 + b1. For example,
                                                    ' 0x12, 0x34 gives 0x1234, written six hex digits
                                                    ' wide like the three-byte form.
                                                    Dim transaction2 As String = cls.Dec2Hex(Asc(Mid(ostrichtracetmp, i, 1)) * 256 + Asc(Mid(ostrichtracetmp, i + 1, 1)), 6) & "," & cls.Dec2Hex(Asc(Mid(ostrichtracetmp, i, 1)) * 256 + Asc(Mid(ostrichtracetmp, i + 1, 1)) - Belrivo_Offset, 6)
                                                    If i = 1 Then
                                                        traceoutptstr = DateTime.Now.ToString & "," & Asc(Mid(ostrichtracetmp, i, 1)) & "," & Asc(Mid(ostrichtracetmp, i + 1, 1)) & "," & transaction2
                                                    Else
                                                        traceoutptstr = "," & Asc(Mid(ostrichtracetmp, i, 1)) & "," & Asc(Mid(ostrichtracetmp, i + 1, 1)) & "," & transaction2
                                                    End If
                                                End If
                                                If traceoutptstr <> "" Then
                                                    csvOutputWriter.WriteLine(traceoutptstr)
                                                End If
                                                ' Cleared for each record, so a line is never
                                                ' written twice.
                                                traceoutptstr = ""
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    ' This branch reads bytes straight from the array instead of
                                    ' the ASCII string. It only parses a packet that starts with
                                    ' 79, and it carries no leftover bytes between packets.
                                    Case 1      'Display in Decimal
                                        Dim traceskipconfig2 As Integer
                                        traceskipconfig2 = 3
                                        Dim blankline As String = ""
                                        If rx_data_byte(0) = 79 Then
                                            Select Case Mid(My.Settings.BelrivoTraceOptions, 1, 2)
                                                Case "00"
                                                    traceskipconfig2 = 3
                                                Case "10"
                                                    traceskipconfig2 = 2
                                            End Select
                                            ' Records start at index 1, after the leading 79. The
                                            ' loop stops at Len - 2, so a three-byte record at i
                                            ' can still reach i + 2.
                                            For i As Integer = 1 To Len(rxstring) - 2 Step traceskipconfig2
                                                If traceskipconfig2 = 3 Then
                                                    Dim transaction As String = cls.Dec2Hex(rx_data_byte(i) * 65536 + rx_data_byte(i + 1) * 256 + rx_data_byte(i + 2), 6) & "," & cls.Dec2Hex(rx_data_byte(i) * 65536 + rx_data_byte(i + 1) * 256 + rx_data_byte(i + 2) - Belrivo_Offset, 6)
                                                    If i = 1 Then
                                                        blankline = DateTime.Now.ToString & "," & rx_data_byte(i) & "," & rx_data_byte(i + 1) & "," & rx_data_byte(i + 2) & "," & transaction
                                                    Else
                                                        blankline = "," & rx_data_byte(i) & "," & rx_data_byte(i + 1) & "," & rx_data_byte(i + 2) & "," & transaction
                                                    End If
                                                Else
                                                    ' The two-byte form here is written four hex digits
                                                    ' wide. For example, 0x12, 0x34 gives "1234" and
                                                    ' 0x1234 minus Belrivo_Offset.
                                                    Dim transaction2 As String = cls.Dec2Hex(rx_data_byte(i) * 256 + rx_data_byte(i + 1), 4) & "," & cls.Dec2Hex(rx_data_byte(i) * 256 + rx_data_byte(i + 1) - Belrivo_Offset, 4)
                                                    If i = 1 Then
                                                        blankline = DateTime.Now.ToString & "," & rx_data_byte(i) & "," & rx_data_byte(i + 1) & "," & transaction2
                                                    Else
                                                        blankline = "," & rx_data_byte(i) & "," & rx_data_byte(i + 1) & "," & transaction2
                                                    End If
                                                End If
                                                csvOutputWriter.WriteLine(blankline)
                                                blankline = ""
                                            Next
                                        End If
                                        ' While ROM tracing to file stays checked, each handled
                                        ' packet sends the trace command again. Clearing the menu
                                        ' item stops the polling after the current packet.
                                        If ROMTracingToFileToolStripMenuItem.Checked Then
                                            ReDim Send_Buffer(12)
                                            Send_Buffer = Belrivo_Trace_Command
                                            Belrivo_SendData(Nothing, False)
                                        End If
                                End Select
                                ' Both trace branches end by clearing the first unit slot.
                                frmMain.Belrivo_Unit(0) = ""
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                Case "Write File to Memory Legacy"
                    ' The device acknowledges each legacy packet with a single "O". Any other
                    ' reply ends the transfer and reports the packet number that failed.
                    If rxstring <> "O" Then
                        Post_Message("Error Writing File to Device at Packet " & Send_Packet & "!", "Red")
                        My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                    Else
                        ' Send_Location is the index of the next ROM byte to send. Once it is past
                        ' the end, the last packet has been acknowledged and the status is reset.
                        If Send_Location > UBound(frmMain.ROMData) Then
                            ToolStripProgressBar.Visible = 0
                            ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                            Post_Message("File Data Written Sucessfully!", "Green")
                            My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)
                        Else
                            Dim cmdLength As Int64
                            ' A full packet is 256 bytes and is sent with a count byte of 0, since
                            ' 256 does not fit in a byte. A shorter last packet sends its real
                            ' length.
                            If UBound(frmMain.ROMData) + 1 - Send_Location >= 256 Then
                                cmdLength = 256
                                Command_n = 0
                                ' Belrivo_Offset is advanced by 256, the length of the previous
                                ' (always full) packet, before the address bytes are built from it.
                                Belrivo_Offset = Belrivo_Offset + 256
                            Else
                                ' For example, with 1000 ROM bytes and Send_Location 768, the last
                                ' packet carries 232 bytes and Command_n is 232.
                                cmdLength = UBound(frmMain.ROMData) + 1 - Send_Location
                                Command_n = CByte(cmdLength)
                                Belrivo_Offset = Belrivo_Offset + 256
                            End If

                            ' Splits Belrivo_Offset into two address bytes using the length of its
                            ' hex text. For example, &H1A00 gives "1A00", so MSB is &H1A and LSB
                            ' is 0. An offset of five or more hex digits matches no branch, and
                            ' MSB and LSB keep their earlier values.
                            Dim adrstringwriteinc As Integer
                            adrstringwriteinc = Len(Hex(Belrivo_Offset))
                            If adrstringwriteinc <= 2 Then
                                Command_MSB = 0
                                Command_LSB = Val("&H" & Belrivo_Offset & "&")
                            ElseIf adrstringwriteinc = 3 Then
                                ' With three hex digits, the first digit is the high byte. For
                                ' example, &H300 gives MSB 3 and LSB 0.
                                Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 1)) & "&")
                                Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 2, 2)) & "&")
                            ElseIf adrstringwriteinc = 4 Then
                                Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 2)) & "&")
                                Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 3, 2)) & "&")
                            End If
                            ' The packet is a four-byte header (command, count, MSB, LSB) followed
                            ' by the data at index 4 onward. The array has one element beyond the
                            ' last data byte.
                            ReDim Send_Buffer(4 + cmdLength)
                            Send_Buffer(0) = &H57
                            Send_Buffer(1) = Command_n
                            Send_Buffer(2) = Command_MSB
                            Send_Buffer(3) = Command_LSB
                            Dim TSLstring2 As String
                            ' Copies the next slice of ROMData into the packet. The status label
                            ' and DoEvents run only when the KB figure changes, so the copy loop
                            ' does not repaint on every byte.
                            For i As Long = Send_Location To Send_Location + cmdLength - 1
                                Send_Buffer(i - Send_Location + 4) = frmMain.ROMData(i)
                                TSLstring2 = "Sending Packets...(" & Fix(i / 1000) & "KB of " & Fix(UBound(frmMain.ROMData) / 1000) & "KB)"
                                If TSLstring2 <> ToolStripStatusLabel2.Text Then
                                    ToolStripStatusLabel2.Text = TSLstring2
                                    ToolStripProgressBar.Value = i
                                    Application.DoEvents()
                                End If
                            Next
                            ' Moves past the bytes just sent before the packet goes out. The
                            ' device's "O" for this packet re-enters this case and builds the next
                            ' one.
                            Send_Location = Send_Location + cmdLength
                            Belrivo_SendData(Nothing, False)
                        End If
                    End If

                Case "Save Memory to File Legacy"
                    Try
                        ' Only a reply that decodes to a single "?" counts as a read error here.
                        ' Any other reply is stored as data.
                        If rxstring = "?" Then
                            Post_Message("Error Reading From Device!", "Red")
                            My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                        Else
                            ' The check runs before any bytes are stored. The reply that arrives
                            ' after the last data has been stored finds Read_Location past the end
                            ' and saves the whole Read_Data array to FileDialog_Name.
                            If Read_Location > UBound(Read_Data) Then
                                ToolStripProgressBar.visible = 0
                                ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                File.WriteAllBytes(FileDialog_Name, Read_Data)
                                Post_Message("Device Data Read & Saved Sucessfully;(" & UBound(Read_Data) + 1 & " bytes)", "Green")
                                My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)
                            Else
                                ' Stores every byte of the reply except the last, starting at
                                ' Read_Location. Read_Location then moves forward by that same
                                ' count, vrx - 1.
                                For i As Integer = Read_Location To Read_Location + UBound(rx_data_byte) - 1
                                    Read_Data(i) = rx_data_byte(i - Read_Location)
                                Next
                                Dim TSLstring2 As String
                                TSLstring2 = "Recieving Packets...(" & Fix(Read_Location / 1000) & "KB of " & Fix(UBound(Read_Data) / 1000) & "KB)"
                                If TSLstring2 <> ToolStripStatusLabel2.Text Then
                                    ToolStripStatusLabel2.Text = TSLstring2
                                    ToolStripProgressBar.Value = Read_Location
                                    Application.DoEvents()
                                End If
                                Read_Location = Read_Location + UBound(rx_data_byte)

                                Dim cmdLength As Int64
                                ' When exactly all the data has been read, one more full request
                                ' is still sent. For example, with 1000 bytes, once Read_Location
                                ' reaches 1000 this request goes out, and its reply takes the save
                                ' branch above.
                                If UBound(Read_Data) + 1 - Read_Location >= 256 Or Read_Location = UBound(Read_Data) + 1 Then
                                    cmdLength = 256
                                    Command_n = 0
                                    Belrivo_Offset = Belrivo_Offset + 256
                                    ' The next reply must reach this length before the handler
                                    ' reads it. A full packet uses 256 and the last partial packet
                                    ' uses its real size.
                                    Belrivo_Response_Length = 256
                                Else
                                    cmdLength = UBound(Read_Data) + 1 - Read_Location
                                    Command_n = CByte(cmdLength)
                                    Belrivo_Offset = Belrivo_Offset + 256
                                    Belrivo_Response_Length = cmdLength
                                End If
                                ' A read request is just the four-byte header, with no data
                                ' following it.
                                ReDim Send_Buffer(4)
                                Dim adrstringread As Integer
                                adrstringread = Len(Hex(Belrivo_Offset))
                                If adrstringread <= 2 Then
                                    Command_MSB = 0
                                    Command_LSB = Val("&H" & Belrivo_Offset & "&")
                                ElseIf adrstringread = 3 Then
                                    Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 1)) & "&")
                                    Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 2, 2)) & "&")
                                ElseIf adrstringread = 4 Then
                                    Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 2)) & "&")
                                    Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 3, 2)) & "&")
                                End If
                                Send_Buffer(0) = &H52
                                Send_Buffer(1) = Command_n
                                Send_Buffer(2) = Command_MSB
                                Send_Buffer(3) = Command_LSB
                                Belrivo_SendData(Nothing, False)
                            End If
                        End If
                    Catch ex As Exception
                        Post_Message("Error Saving Device Data to File: " & ex.Message, "Red")
                    End Try

                Case "Write File to Memory"
                    Try
                        ' Finishes a single-reply write. "O" means success, and any other reply is
                        ' reported as failure. Both outcomes restore the status text from the
                        ' label's Tag.
                        ToolStripProgressBar.Value = vrx
                        ToolStripProgressBar.Visible = False
                        If rxstring <> "O" Then
                            Post_Message("Error Writing File to Device!", "Red")
                            My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                        Else
                            Post_Message("File Data Written Sucessfully!", "Green")
                            My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)
                        End If
                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                    Catch ex As Exception
                        MsgBox("Error Writing File to Memory {Recieve}!" & vbNewLine & ex.ToString())
                    End Try

                Case "Open File from Memory"
                    Try
                        ' Closes the open file first, so the device data replaces it.
                        ' File_Operations then opens the new data under the fixed name and title
                        ' set here.
                        frmMain.CloseFileToolStripMenuItem.PerformClick()
                        frmMain.FileLocation = "Belrivo Hardware Device.bin"
                        frmMain.FileTitle = "Belrivo File"
                        TSLstring1 = ToolStripStatusLabel2.Text
                        ToolStripProgressBar.Value = 0
                        ToolStripProgressBar.Visible = True
                        ' ROMData gets every reply byte except the last, which is vrx - 1 bytes.
                        ' The success message reports the same count.
                        ReDim frmMain.ROMData(UBound(rx_data_byte) - 1)
                        For i As Integer = 0 To UBound(rx_data_byte) - 1
                            frmMain.ROMData(i) = rx_data_byte(i)
                            TSLstring1 = "Unpacking...(" & Fix(i / 1000) & "KB of " & Fix(UBound(rx_data_byte) / 1000) & "KB)"
                            If TSLstring1 <> ToolStripStatusLabel2.Text Then
                                ToolStripStatusLabel2.Text = TSLstring1
                                ToolStripProgressBar.Value = i
                                Application.DoEvents()
                            End If
                        Next
                        ToolStripProgressBar.Visible = False
                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                        SerialPort1.DiscardInBuffer()
                        Post_Message("Device Data Read Successfully;(" & vrx - 1 & " bytes)", "Green")
                        frmMain.File_Operations("Open From Hardware", "", "")
                    Catch ex As Exception
                        MsgBox("Error Opening File from Memory {Recieve}!" & vbNewLine & ex.ToString())
                    End Try

                Case "Save Memory to File"
                    Try
                        ToolStripProgressBar.Visible = False
                        If rxstring = "?" Then
                            Post_Message("Error Reading From Device!", "Red")
                            My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                        Else
                            ' Removes the last reply byte before writing the file, the same way
                            ' the other reads drop it.
                            ReDim Preserve rx_data_byte(0 To rx_data_byte.GetUpperBound(0) - 1)
                            File.WriteAllBytes(FileDialog_Name, rx_data_byte)
                            Post_Message("Device Data Read & Saved Sucessfully;(" & vrx - 1 & " bytes)", "Green")
                            My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)
                        End If
                        SerialPort1.DiscardInBuffer()
                        ToolStripProgressBar.Visible = 0
                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                    Catch ex As Exception
                        MsgBox("Error Saving Memory to File {Recieve}!" & vbNewLine & ex.ToString())
                    End Try

                Case "Verify File with Memory"
                    Try
                        ToolStripProgressBar.Visible = True
                        ' The log starts with just a CSV header. A row is added only for an offset
                        ' where the device byte and the file byte differ, so any growth beyond
                        ' loglength means a mismatch.
                        Dim log As String = "Byte (Hex),Device Data (Dec),File Data (Dec)" & vbNewLine
                        Dim loglength As Integer = log.Length
                        Post_Message("Device Data Read Successfully;(" & vrx - 1 & " bytes)", "Green")
                        TSLstring1 = ToolStripStatusLabel2.Text
                        ' Compares the first vrx - 1 bytes. ROMData must hold at least that many
                        ' bytes, otherwise the Catch ends the check with an error
                        ' message.
                        For j As Long = 0 To vrx - 2
                            Dim TSLstring2 As String
                            TSLstring2 = "Analyzing...(" & Fix(j / 1000) & "KB of " & Fix(vrx / 1000) & "KB)"
                            If TSLstring2 <> ToolStripStatusLabel2.Text Then
                                ToolStripStatusLabel2.Text = TSLstring2
                                ToolStripProgressBar.Value = j
                                Application.DoEvents()
                            End If
                            If rx_data_byte(j) <> frmMain.ROMData(j) Then
                                ' Each row holds the offset in hex, then the device byte and the
                                ' file byte in decimal.
                                log = log & cls.Dec2Hex(j, 0) & "," & rx_data_byte(j) & "," & frmMain.ROMData(j) & vbCrLf
                            End If
                        Next
                        If log.Length > loglength Then
                            Post_Message("File Data DOES NOT MATCH Device Data!", "Red")
                            SaveCSVDialog.InitialDirectory = frmMain.userFolder
                            SaveCSVDialog.FileName = "Belrivo_Verification_Log"
                            ' The log is written only if the user confirms a file name. Cancelling
                            ' keeps the mismatch message but saves nothing.
                            If SaveCSVDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                                File.WriteAllText(SaveCSVDialog.FileName, log)
                            End If
                        Else
                            Post_Message("File Data MATCHES Device Data!", "Green")
                        End If
                        ToolStripProgressBar.Visible = 0
                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                        SerialPort1.DiscardInBuffer()
                    Catch ex As Exception
                        Post_Message("Error Verifying File with Memory! " & ex.Message, "Red")
                        ToolStripProgressBar.Visible = 0
                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                    End Try

                ' The bank commands form a chain. Reading the read/write bank leads to reading the
                ' emulation bank. A mismatch can lead to setting both banks. After the emulation
                ' bank is set, the read/write bank is read again, which checks the new settings.
                Case "Get Read/Write Bank"
                    If rxstring = "?" Then
                        Post_Message("Error Getting Read/Write Bank!", "Red")
                    Else
                        ' Belrivo_Banks(0) holds the read/write bank and Belrivo_Banks(1) the
                        ' emulation bank.
                        Belrivo_Banks(0) = rx_data_byte(0)
                        Post_Message("Read/Write Bank at " & rx_data_byte(0) & " of 7.", "None")
                        Try
                            ' Command_Type is changed before sending, so the next reply is handled
                            ' as the emulation-bank answer.
                            Command_Type = "Get Emulation Bank"
                            ReDim Send_Buffer(3)
                            Send_Buffer(0) = &H42
                            Send_Buffer(1) = &H45
                            Send_Buffer(2) = &H53
                            Belrivo_SendData(Nothing, False)
                        Catch ex As TimeoutException
                            Post_Message(ex.Message, "Red")
                        End Try
                    End If

                Case "Set Read/Write Bank"
                    If rxstring <> "O" Then
                        Post_Message("Error Setting Read/Write Bank!", "Red")
                    Else
                        Try
                            ' After the read/write bank is set, the emulation bank is set to the
                            ' same setting value.
                            Command_Type = "Set Emulation Bank"
                            ReDim Send_Buffer(3)
                            Send_Buffer(0) = &H42
                            Send_Buffer(1) = &H53
                            Send_Buffer(2) = My.Settings.BelrivoEmulationBank
                            Belrivo_SendData(Nothing, False)
                        Catch ex As TimeoutException
                            Post_Message(ex.Message, "Red")
                        End Try
                    End If

                Case "Get Emulation Bank"
                    If rxstring = "?" Then
                        Post_Message("Error Getting Emulation Bank!", "Red")
                    Else
                        Post_Message("Emulation Bank at " & rx_data_byte(0) & " of 7.", "None")
                        Belrivo_Banks(1) = rx_data_byte(0)
                        ' The prompt appears when the two banks differ from each other or from the
                        ' BelrivoEmulationBank setting.
                        If Belrivo_Banks(0) <> Belrivo_Banks(1) Or Belrivo_Banks(0) <> My.Settings.BelrivoEmulationBank Then
                            Dim Belrivo_Override As DialogResult = MessageBox.Show("Device Banks do not match!    " & "(R/W = " & Belrivo_Banks(0) & " Em = " & Belrivo_Banks(1) & ")" & vbNewLine & vbNewLine & "Do you want to set both to " & My.Settings.BelrivoEmulationBank & "?", "Belrivo Bank Override", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                            If Belrivo_Override = DialogResult.Yes Then
                                Command_Type = "Set Read/Write Bank"
                                ReDim Send_Buffer(3)
                                Send_Buffer(0) = &H42
                                Send_Buffer(1) = &H52
                                Send_Buffer(2) = My.Settings.BelrivoEmulationBank
                                Belrivo_SendData(Nothing, False)
                            End If
                        End If
                    End If

                Case "Set Emulation Bank"
                    If rxstring <> "O" Then
                        Post_Message("Error Setting Emulation Bank!", "None")
                    Else
                        ' Once the emulation bank is set, the chain starts again at the read/write
                        ' bank. This time the check should find matching banks and show no prompt.
                        Command_Type = "Get Read/Write Bank"
                        ReDim Send_Buffer(3)
                        Send_Buffer(0) = &H42
                        Send_Buffer(1) = &H52
                        Send_Buffer(2) = &H52
                        Belrivo_SendData(Nothing, False)
                    End If

                Case "Write Value"
                    ' Here a "?" anywhere in the reply counts as a failure, not only a reply that
                    ' is exactly "?".
                    If InStr(rxstring, "?") > 0 Then
                        Post_Message("Error Writing Byte {" & rxstring & "}", "Red")
                        If Belrivo_Test = True Then MsgBox(Emulation_Bytes_Written)
                    Else
                        Post_Message("Byte Written Succesfully {" & Emulation_Bytes_Written & "}", "Green")
                    End If
                    ' The record of written bytes is cleared after the result is reported, whether
                    ' it succeeded or failed, so the next write starts with an empty record.
                    Emulation_Bytes_Written = ""
                    ToolStripProgressBar.Visible = 0
                    ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag

                ' Any other command type only reads and discards the reply.
                Case Else
            End Select
        Catch ex As Exception
            frmMain.WriteErrorLog("frmBelrivo-Error OstrichDataRecieved", ex.Message, ex.StackTrace)
            Post_Message("Ostrich Receive Error! " & ex.Message, "Red")
        End Try
    End Sub

End Class
