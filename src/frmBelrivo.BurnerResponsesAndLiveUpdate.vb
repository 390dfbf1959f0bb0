' Handles replies from a serially attached EEPROM programmer during writing, reading, verifying,
' blank checking and erasing, and also covers a tools menu, live single-byte updates and a
' settings dialog. BurnDataRecieved reads what SerialPort1 holds and branches on Command_Type. It
' then either finishes the operation (status messages, a saved file, a comparison) or builds the
' next request in Send_Buffer and calls Belrivo_SendData. Between calls the paging state lives in
' Send_Location, Read_Location, Belrivo_Offset, Belrivo_Response_Length and Command_n/MSB/LSB,
' with data in frmMain.ROMData (outgoing) and Read_Data (incoming). Live_Update records each
' written address in Emulation_Bytes_Written before forwarding the value to Emulation.
Imports System.Threading
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class frmBelrivo
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Burn Events/Functions"
    'Handle the data that was received while in burn mode. Depending on what is being received, we can begin to fill the buffers and redraw.

    Public Sub BurnDataRecieved()
        ' Runs once per reply and sends the next request itself, so Command_Type, Send_Location,
        ' Read_Location and Belrivo_Offset carry the state between calls. Errors are logged and
        ' posted.
        Try
            ' lLen is the byte count buffered at this moment and also sizes rx_buff, so the whole
            ' pending reply is taken in one read.
            Dim lLen As Long
            Dim rsp As String = ""
            Dim statusText As String = ""

            ' Read the data from the input buffer (I guess...)
            lLen = SerialPort1.BytesToRead
            ' Returns until at least Belrivo_Response_Length bytes are buffered; the bytes stay in
            ' the port and are read whole by a later call. Test mode skips this wait.
            If lLen < Belrivo_Response_Length And Belrivo_Test = False Then Exit Sub
            ' Test mode skips the length wait above, so this check is what stops an empty port
            ' from being handled as a reply.
            If lLen = 0 Then Exit Sub

            ' create a new buffer to hold the info
            Dim rx_buff(lLen - 1) As Byte
            Dim lActual As Long

            ' Read the data from the port and store it in the byte array
            lActual = SerialPort1.Read(rx_buff, 0, lLen)

            ' Each byte becomes one character through Chr, so a one-byte reply of the letter O
            ' compares equal to "O". A 256-byte data reply becomes a 256-character string that
            ' matches neither "O" nor "?".
            For Each b As Byte In rx_buff
                'Lets create the response string. This is just for readability in our code. Instead of a byte where we need to check if value is a special char like "O" we can do if rsp = "O"
                rsp = rsp & Chr(b)
            Next

            ' Following states that we can be handling with the Belrivo device. Only one should be active at a time.

            Select Case Command_Type

                    '*********************************
                    ' Write File to EEPROM
                    '*********************************
                Case "Write File to EEPROM"
                    ' In the write case, a reply of "O" acknowledges the previous packet, and
                    ' Send_Location is the count of ROMData bytes already sent.
                    Try
                        ' Test mode forces an acknowledgement so the paging can run with no device
                        ' answering.
                        If Belrivo_Test = True Then rsp = "O"
                        If rsp <> "O" Then
                            Post_Message("Error Writing File to Device at Packet " & Send_Packet & "!", "None")
                            My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                            Exit Sub
                        End If

                        ' Once Send_Location passes the last index, every byte has gone out. For a
                        ' 32768-byte image (UBound 32767), this happens after 128 full packets,
                        ' when Send_Location is 32768.
                        If Send_Location > UBound(frmMain.ROMData) Then
                            'This get's trigggered when we have sucessfully wrote all the packets
                            ToolStripProgressBar.Visible = False
                            ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                            Post_Message("File Data Written Sucessfully!", "Green")
                            My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)
                            Exit Sub
                        End If

                        Dim packet_size As Long
                        ' A full 256-byte packet is sent with a count byte of 0, because 256 does
                        ' not fit in a byte. A shorter tail carries its real length: with 100
                        ' bytes left, packet_size and Command_n are both 100.
                        If (UBound(frmMain.ROMData) + 1) - Send_Location >= 256 Then
                            packet_size = 256
                            Command_n = 0
                            ' The offset is advanced before it is encoded, so the address sent is
                            ' the value after this addition, one page past the previous request.
                            Belrivo_Offset = Belrivo_Offset + 256
                        Else
                            packet_size = (UBound(frmMain.ROMData) + 1) - Send_Location
                            Command_n = CByte(packet_size)
                            Belrivo_Offset = Belrivo_Offset + 256
                        End If


                        ' Convert our address to hex. If we have 3 nibbles, do 1st 2 nibbles and last 2nibbles.
                        Dim c As Integer = Len(Hex(Belrivo_Offset))
                        ' Take the offset and convert it into hex, note that the hex contains the VB literal specifier &H
                        If c <= 2 Then
                            ' Two or fewer hex digits means the offset is below &H100, so the high
                            ' byte is 0. With three or four digits the string is split: &H300
                            ' gives "300", MSB &H3 and LSB &H00; &H1A00 gives "1A00", MSB &H1A and
                            ' LSB &H00. Offsets of five or more hex digits match no branch, so the
                            ' previous MSB and LSB are kept.
                            Command_MSB = 0
                            Command_LSB = CByte(Val("&H" & Hex(Belrivo_Offset) & "&")) ' The type has to be cast to a proper type
                        ElseIf c = 3 Then
                            Command_MSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 1)) & "&"))
                            Command_LSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 2, 2)) & "&"))
                        ElseIf c = 4 Then
                            Command_MSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 2)) & "&"))
                            Command_LSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 3, 2)) & "&"))
                        End If
                        ' Elements 0 to 4 hold the header, and packet data starts at element 5.
                        ReDim Send_Buffer(5 + packet_size) ' Now create the buffer to fit our packet size
                        ' The first header byte depends on the chip chosen in settings. The 2732A
                        ' ends the write here without advancing Send_Location or sending anything.
                        Select Case My.Settings.BelrivoEEPROM
                            Case "AT29C256"
                                Send_Buffer(0) = &H32
                            Case "SST27SF512"
                                Send_Buffer(0) = &H35
                            Case "AM29F040"
                                Send_Buffer(0) = &H34
                            Case "2732A"
                                MsgBox("Writing operations not supported for the 2732A chip.")
                                ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                ToolStripProgressBar.Visible = False
                                Exit Sub
                        End Select
                        ' This is the part that sends it to the belrivo port
                        Send_Buffer(1) = &H57
                        ' The header order is chip byte, write command, count, address high byte
                        ' and address low byte.
                        Send_Buffer(2) = Command_n
                        Send_Buffer(3) = Command_MSB
                        Send_Buffer(4) = Command_LSB
                        ' The status text only changes when i crosses a 1000-byte boundary (for
                        ' example, i going from 999 to 1000 turns "0KB" into "1KB"). The label,
                        ' progress bar and DoEvents therefore run about once per KB rather than
                        ' once per byte.
                        For i As Long = Send_Location To Send_Location + packet_size - 1
                            Send_Buffer(i - Send_Location + 5) = CByte(frmMain.ROMData(i))
                            statusText = "Sending Packets...(" & Fix(i / 1000) & "KB of " & Fix(UBound(frmMain.ROMData) / 1000) & "KB)"
                            If statusText <> ToolStripStatusLabel2.Text Then
                                ToolStripStatusLabel2.Text = statusText
                                ToolStripProgressBar.Value = i
                                Application.DoEvents()
                            End If
                        Next
                        ' Send_Location advances only after the copy, so the next acknowledgement
                        ' works out the remaining length from the bytes actually packed.
                        Send_Location = Send_Location + packet_size
                        ' Send_Buffer is fully built at this point; the next reply comes back into
                        ' this method and the write case runs again.
                        Belrivo_SendData(Nothing, False)
                    Catch ex As Exception
                        MsgBox("Error Writing File to EEPROM {Recieve}!" & vbNewLine & ex.ToString)
                    End Try

                    '*********************************
                    ' Save EEPROM to Device
                    ' Verify File with EEPROM
                Case "Save EEPROM to File", "Verify File with EEPROM", "EEPROM Blank Check"
                    ' Saving, verifying and blank checking all read the whole chip into Read_Data
                    ' page by page, and only differ once the last page has arrived.
                    Try
                        ' Test mode replaces the reply with 257 characters of &H7F plus one &H00.
                        ' It also resizes rx_buff to 257 zero bytes, so 256 bytes are stored per
                        ' simulated page.
                        If Belrivo_Test = True Then
                            rsp = ""
                            ' This is for debugging purposes
                            For i As Integer = 0 To 256
                                rsp = rsp & Chr(&H7F) '0 0x7F
                            Next
                            rsp = rsp & Chr(&H0) '0x00
                            ReDim rx_buff(256)
                        End If

                        ' A single "?" is the device's failure reply; the read stops with the
                        ' state left where it was.
                        If rsp = "?" Then
                            Post_Message("Error Reading From Device!", "Red")
                            My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                            Exit Sub
                        End If

                        ' Read_Location past the last index means Read_Data is complete, so the
                        ' command-specific final step runs and no further request is sent.
                        If Read_Location > UBound(Read_Data) Then
                            ToolStripProgressBar.Visible = False
                            ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                            Select Case Command_Type
                                Case "Save EEPROM to File"
                                    Try
                                        ' The whole Read_Data array is written to the path held in
                                        ' FileDialog_Name, and any I/O error is posted instead of
                                        ' being thrown.
                                        System.IO.File.WriteAllBytes(FileDialog_Name, Read_Data) ' This should write out the file.
                                        Post_Message("EEPROM Data Read & Saved Sucessfully;(" & UBound(Read_Data) + 1 & " bytes)", "Green")
                                        My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)
                                    Catch ex As Exception
                                        Post_Message("Error Saving EEPROM Data to File: " & ex.Message, "Red")
                                    End Try
                                Case "EEPROM Blank Check"
                                    Try
                                        ToolStripProgressBar.Visible = True
                                        Dim rsp3 As String
                                        ' The chip counts as blank only if every byte is &HFF. The
                                        ' loop stops at the first other value and reports its
                                        ' index.
                                        Dim isBlank As Boolean = True
                                        Post_Message("EEPROM Data Read Successfully;(" & UBound(Read_Data) + 1 & " bytes)", "Green")
                                        rsp3 = ToolStripStatusLabel2.Text
                                        For x As Integer = 0 To UBound(Read_Data)
                                            rsp3 = "Analyzing...(" & Fix(x / 1000) & "KB of " & Fix(UBound(Read_Data) / 1000) & "KB)"
                                            If rsp3 <> ToolStripStatusLabel2.Text Then
                                                ToolStripStatusLabel2.Text = rsp3
                                                ToolStripProgressBar.Value = x
                                                Application.DoEvents()
                                            End If
                                            If Read_Data(x) <> &HFF Then
                                                Post_Message("EEPROM is not Blank! {" & x & "}", "Red")
                                                isBlank = False
                                                Exit For
                                            End If
                                        Next
                                        If isBlank Then Post_Message("EEPROM has been Verified to be Blank! {0xFF}", "None")
                                        ToolStripProgressBar.Visible = False
                                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                        ' Anything still in the port input is thrown away so it
                                        ' cannot be read as a reply to a later command.
                                        SerialPort1.DiscardInBuffer()
                                    Catch ex As Exception
                                        Post_Message("EEPROM Blank Test Failure: " & ex.Message, "Red")
                                        ToolStripProgressBar.Visible = False
                                    End Try
                                Case "Verify File with EEPROM"
                                    Try
                                        ToolStripProgressBar.Visible = True
                                        Dim rsp3 As String
                                        ' tempLen records the header length, so a longer string
                                        ' afterwards shows that at least one mismatch row was
                                        ' added.
                                        Dim temp_string As String = "Byte (Hex),Device Data (Dec),File Data (Dec)" & vbNewLine
                                        Dim tempLen As Integer = temp_string.Length
                                        Post_Message("EEPROM Data Read Successfully;(" & UBound(Read_Data) + 1 & " bytes)", "Green")
                                        rsp3 = ToolStripStatusLabel2.Text
                                        For x As Integer = 0 To UBound(Read_Data)
                                            rsp3 = "Analyzing...(" & Fix(x / 1000) & "KB of " & Fix(UBound(Read_Data) / 1000) & "KB)"
                                            If rsp3 <> ToolStripStatusLabel2.Text Then
                                                ToolStripStatusLabel2.Text = rsp3
                                                ToolStripProgressBar.Value = x
                                                Application.DoEvents()
                                            End If
                                            ' Compares by index against the loaded image, so
                                            ' ROMData must hold at least UBound(Read_Data) + 1 bytes.
                                            ' An out-of-range index is caught and reported by the
                                            ' Catch below.
                                            If Read_Data(x) <> frmMain.ROMData(x) Then
                                                ' Each mismatch row gives the index in hex, followed
                                                ' by the device byte and the file byte in decimal.
                                                temp_string = temp_string & cls.Dec2Hex(x, 0) & "," & Read_Data(x) & "," & frmMain.ROMData(x) & vbNewLine
                                            End If
                                        Next
                                        ' At least one mismatch exists. The CSV is written only if
                                        ' the user confirms the save dialog; cancelling discards
                                        ' the log.
                                        If temp_string.Length > tempLen Then
                                            Post_Message("File Data DOES NOT MATCH Device Data!", "Red")
                                            SaveCSVDialog.InitialDirectory = frmMain.userFolder
                                            SaveCSVDialog.FileName = "Belrivo_Verification_Log"
                                            If SaveCSVDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                                                System.IO.File.WriteAllText(SaveCSVDialog.FileName, temp_string)
                                            Else

                                            End If
                                        Else
                                            Post_Message("File Data MATCHES Device Data!", "Red")
                                        End If
                                        ToolStripProgressBar.Visible = False
                                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                        SerialPort1.DiscardInBuffer()
                                    Catch ex As Exception
                                        Post_Message("EEPROM Verification Failure: " & ex.Message, "Red")
                                        ToolStripProgressBar.Visible = False
                                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                    End Try
                            End Select
                            Exit Sub
                        End If

                        ' Only the first UBound(rx_buff) bytes are copied, so the last byte of
                        ' each reply is not stored. A 257-byte reply puts 256 data bytes at
                        ' Read_Location through Read_Location + 255.
                        For x As Integer = Read_Location To Read_Location + UBound(rx_buff) - 1
                            Read_Data(x) = CByte(rx_buff(x - Read_Location))
                        Next


                        statusText = "Recieving Packets...(" & Fix(Read_Location / 1000) & "KB of " & Fix(UBound(Read_Data) / 1000) & "KB)"
                        If statusText <> ToolStripStatusLabel2.Text Then
                            ToolStripStatusLabel2.Text = statusText
                            ToolStripProgressBar.Value = Read_Location
                            Application.DoEvents()
                        End If

                        ' Read_Location advances by the same count that was copied, keeping it
                        ' equal to the number of stored bytes.
                        Read_Location = Read_Location + UBound(rx_buff)

                        ' A full page is also requested when exactly all bytes are stored. For a
                        ' 32768-byte read, after 128 pages Read_Location is 32768, one more
                        ' request goes out, and the reply to it reaches the completion branch
                        ' above.
                        If (UBound(Read_Data) + 1) - Read_Location >= 256 Or Read_Location = UBound(Read_Data) + 1 Then
                            Dim packet_size As Long
                            packet_size = 256
                            Command_n = 0
                            ' Belrivo_Response_Length tells the length check at the top of this
                            ' method how many bytes to wait for before handling the next reply.
                            Belrivo_Response_Length = 256
                            Belrivo_Offset = Belrivo_Offset + 256
                        Else
                            Dim packet_size As Long
                            packet_size = (UBound(Read_Data) + 1) - Read_Location
                            Command_n = CByte(packet_size)
                            Belrivo_Response_Length = packet_size
                            Belrivo_Offset = Belrivo_Offset + 256
                        End If
                        ' Convert our address to hex. If we have 3 nibbles, do 1st 2 nibbles and last 2nibbles.
                        Dim c As Integer = Len(Hex(Belrivo_Offset))
                        ' Take the offset and convert it into hex, note that the hex contains the VB literal specifier &H
                        If c <= 2 Then
                            Command_MSB = 0
                            Command_LSB = CByte(Val("&H" & Hex(Belrivo_Offset) & "&")) ' The type has to be cast to a proper type
                        ElseIf c = 3 Then
                            Command_MSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 1)) & "&"))
                            Command_LSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 2, 2)) & "&"))
                        ElseIf c = 4 Then
                            Command_MSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 2)) & "&"))
                            Command_LSB = CByte(Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 3, 2)) & "&"))
                        End If


                        ' A read request is just the five header bytes. Unlike the write case, the
                        ' 2732A has its own chip byte here, so reading is allowed for it.
                        ReDim Send_Buffer(4)
                        Select Case My.Settings.BelrivoEEPROM
                            Case "AT29C256"
                                Send_Buffer(0) = &H32
                            Case "SST27SF512"
                                Send_Buffer(0) = &H35
                            Case "AM29F040"
                                Send_Buffer(0) = &H34
                            Case "2732A"
                                Send_Buffer(0) = &H33
                        End Select
                        Send_Buffer(1) = &H52
                        Send_Buffer(2) = CByte(Command_n)
                        Send_Buffer(3) = CByte(Command_MSB)
                        Send_Buffer(4) = CByte(Command_LSB)
                        ' The next page request goes out, and its reply comes back into this
                        ' method under the same Command_Type.
                        Belrivo_SendData(Nothing, False)
                    Catch ex As Exception
                        MsgBox("Error Saving EEPROM to File {Recieve}!" & vbNewLine & ex.ToString)
                    End Try

                    '*********************************
                    ' Erasing EEPROM
                Case "Erase EEPROM"
                    ' Erasing is a single exchange: "?" means failure and any other reply is taken
                    ' as success.
                    If rsp = "?" Then
                        Post_Message("Error Erasing EEPROM!", "Red")
                        My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
                        Exit Sub
                    End If

                    'Burn operation completed
                    Post_Message("EEPROM Successfully Erased!", "Green")
                    My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)

                ' Replies under any other Command_Type are ignored, though their bytes have
                ' already been taken out of the port.
                Case Else

            End Select

        Catch ex As Exception
            ' Errors not caught by an inner handler are written to the error log and posted, and
            ' the method ends without sending another request.
            frmMain.WriteErrorLog("frmBelrivo-Error BurnDataReceived", ex.Message, ex.StackTrace)
            Post_Message("Burn Receive Error! " & ex.Message, "Red")
        End Try
    End Sub


#End Region
#Region "Toolsmenu code"
    ''' <summary>
    ''' Only acts while the port is open. The four listed items jump to skip and do nothing; any
    ''' other item's text is passed to Burner as the command, with both numeric arguments set to 0.
    ''' </summary>
    Private Sub Demon_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles DemonToolStripDropDownButton.DropDownItemClicked

        If SerialPort1.IsOpen = False Then Exit Sub

        Select Case e.ClickedItem.Text

            Case "Write File to Memory" : GoTo skip
            Case "Open File from Memory" : GoTo skip
            Case "Save File to Memory" : GoTo skip
            Case "Verify File with Memory" : GoTo skip
            Case Else

        End Select
        Burner(e.ClickedItem.Text, 0, 0)
        Exit Sub
skip:

    End Sub
#End Region
    ''' <summary>
    ''' Forwards one byte write to the device only when live update is on, tracing to file is off,
    ''' and the device is "Ostrich" or "Demon"; otherwise the call does nothing.
    ''' </summary>
    Public Sub Live_Update(ByVal iAddr As Integer, ByVal iVal As Integer)
        If LiveUpdateToolStripButton.Checked And Not ROMTracingToFileToolStripMenuItem.Checked Then
            If Belrivo_Device = "Ostrich" Or Belrivo_Device = "Demon" Then 'Not used with emulator
                ' The calling thread pauses for 30 ms before every forwarded write, which also
                ' slows down bursts of updates.
                Thread.Sleep(30) ' to get things moving. hopefully... avoiding race conditions...
                If frmDebug.Visible Then frmDebug.debug("Live Update - adddress: " & iAddr & " - value: " & iVal, "Belrivo", "Append")
                ' Emulation_Bytes_Written builds up a comma-separated list of hex addresses: the
                ' first address alone, then ", " plus each later one.
                If Emulation_Bytes_Written = "" Then
                    Emulation_Bytes_Written = cls.Dec2Hex(iAddr, 0)

                Else
                    Emulation_Bytes_Written = Emulation_Bytes_Written & ", " & cls.Dec2Hex(iAddr, 0)
                End If

                ' The address and value are passed on unchanged as a "Write Value" emulation
                ' command.
                Emulation("Write Value", iAddr, iVal)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stores the button's checked state in user settings, so the live update choice is kept across
    ''' sessions.
    ''' </summary>
    Private Sub LiveUpdateToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LiveUpdateToolStripButton.Click
        My.Settings.BelrivoLiveUpdate = LiveUpdateToolStripButton.Checked
    End Sub

    ''' <summary>
    ''' Reuses the shared options form: it hides the left panel, shows a new pBelrivo object in the
    ''' property grid and opens the form modally.
    ''' </summary>
    Private Sub SettingsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripButton.Click
        frmAppOptions.SplitContainer1.Panel1Collapsed = True
        frmAppOptions.PropertyGrid1.SelectedObject = New pBelrivo
        frmAppOptions.Text = "Belrivo Device Settings"
        frmAppOptions.ShowDialog()
    End Sub

    Public Delegate Sub BelrivoPortPointer()
    Public Delegate Sub TaskDelegate()

End Class
