' Builds one device command at a time in the shared Send_Buffer and hands it to Belrivo_SendData,
' choosing the command from the action string passed to Emulation. Before each send it sets shared
' form fields such as Command_Type, Belrivo_Offset, Belrivo_Response_Length and the packet
' counters. Enabling ROM tracing opens a CSV writer in csvOutputWriter and writes its header rows.
' Disabling tracing closes that writer. DoTrace moves itself onto the UI thread before it touches
' the grid.
Imports WeifenLuo.WinFormsUI.Docking
Partial Public Class frmBelrivo
    Inherits DockContent

#Region "General declarations"

#Region "Write Value Declarations"
#End Region

#Region "ROM Trace"

#End Region

#End Region

    ''' <summary>
    ''' Each case builds Send_Buffer for one device command and hands it to Belrivo_SendData. Errors
    ''' are logged and posted rather than raised.
    ''' </summary>
    Public Sub Emulation(ByVal itype As String, Optional ByVal Write_Addr As Integer = 0, Optional ByVal Write_Val As Integer = 0)
        ' Output starts as the current status text, so the progress loops below only touch the
        ' label when the built text actually differs.
        Dim Output As String = ToolStripStatusLabel2.Text
        Try
            Dim tmp_window_start As String
            Dim tmp_window_end As String
            Dim window_start As Integer
            ' Reset to 0 for every command; only Write Value and the read cases set an expected
            ' reply length afterwards.
            Belrivo_Response_Length = 0

            Select Case itype
                Case "Disable ROM Tracing"
                    ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag

                    ' The eighth character of BelrivoTraceOptions decides whether the "t" command
                    ' is sent: only "0" sends it. For "1" or any other value nothing is sent, but
                    ' the trace file is still closed and the UI reset below.
                    Select Case Mid(My.Settings.BelrivoTraceOptions, 8, 1)
                        Case 0

                            ' ReDim (1) gives two elements; only the first is filled here.
                            ReDim Send_Buffer(1)
                            Send_Buffer(0) = &H74   'disable rom tracing command ("t")

                            Belrivo_SendData(Nothing, False)

                            Exit Select

                        Case 1
                    End Select
                    If csvOutputWriter IsNot Nothing Then
                        csvOutputWriter.Flush()
                        csvOutputWriter.Close()
                    End If

                    ToolStripStatusLabel1.BackColor = Color.Green
                    ROMTracingToFileToolStripMenuItem.Text = "Enable ROM Tracing To File"
                    ROMTracingToFileToolStripMenuItem.Checked = False

                    If LiveUpdateToolStripButton.Checked Then
                        NotificationManager.Show(Me, "Live Update is Re-Enabled.", Color.Blue, 800)
                    End If

                Case "Enable ROM Tracing To File"

                    ' Command_Type is set before anything is sent, so it is already "Trace Data"
                    ' when the dialog below is shown.
                    Command_Type = "Trace Data"

                    ToolStripProgressBar.Visible = False
                    ROMTracingToFileToolStripMenuItem.Checked = True
                    ToolStripStatusLabel2.Text = "Tracing..."
                    ToolStripStatusLabel1.BackColor = Color.Aqua
                    ' Clears any text left in this field from an earlier trace before a new stream
                    ' starts.
                    Belrivo_Trace_Remainder = ""
                    ' ReDim (12) gives 13 bytes; indexes 0 to 11 are filled below and the last
                    ' stays 0.
                    ReDim Send_Buffer(12)
                    Send_Buffer(0) = &H54               'set rom tracing command ("T")
                    ' Bin2Dec turns the option bit string into a single byte value.
                    Send_Buffer(1) = cls.Bin2Dec(My.Settings.BelrivoTraceOptions)                 'Set option and Baud Rate bytes (normal is 1000=89)
                    Send_Buffer(2) = 0              'Offset High byte (0x00)
                    Send_Buffer(3) = 0              'Offset Low Byte (0x00)

                    Dim Trace_Destination = frmMain.userFolder & "\User Files\1 - Data Analysis\0 - Log Files\Belrivo Ostrich2 Trace Stream - " & DateTime.Now.ToString("yyyy-MM-dd") & "." 'Default Filename Header

                    ' Takes the first counter from 0001 to 0100 with no existing file. If all 100
                    ' exist, the name still ends in "." and that is what the dialog proposes.
                    For j As Integer = 1 To 100
                        If System.IO.File.Exists(Trace_Destination & j.ToString("D4") & ".csv") = False Then
                            Trace_Destination = Trace_Destination & j.ToString("D4") & ".csv"
                            Exit For
                        End If
                    Next
                    SaveCSVDialog.FileName = Trace_Destination
                    ' Cancelling undoes the status text, colour and menu tick set above, then
                    ' leaves before any file is opened or any command is sent.
                    If SaveCSVDialog.ShowDialog = DialogResult.OK Then 'Open "Save As..." Window
                        Belrivo_CSV_File = SaveCSVDialog.FileName
                    Else
                        ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                        ToolStripStatusLabel1.BackColor = Color.Green
                        ROMTracingToFileToolStripMenuItem.Checked = False
                        Exit Sub
                    End If

                    If LiveUpdateToolStripButton.Checked Then
                        NotificationManager.Show(Me, "Live Update Disabled during ROM Trace.", Color.Red, 800)
                    End If

                    csvOutputWriter = New System.IO.StreamWriter(Belrivo_CSV_File)
                    ' Header rows hold the status tag, the emulation bank in hex, the raw window
                    ' settings and the option string.
                    csvOutputWriter.WriteLine(ToolStripStatusLabel2.Tag)
                    csvOutputWriter.WriteLine("Emulation Bank," & cls.Dec2Hex(My.Settings.BelrivoWriteOffset, 0))
                    csvOutputWriter.WriteLine("Start Addr," & My.Settings.BelrivoTraceStartWindow)
                    csvOutputWriter.WriteLine("End Addr," & My.Settings.BelrivoTraceEndWindow)
                    csvOutputWriter.WriteLine("Trace Settings," & My.Settings.BelrivoTraceOptions)

                    ' The first two option characters choose the column header: "00" includes an
                    ' MMSB column and "10" leaves it out. Any other pair writes no column header.
                    Select Case Mid(My.Settings.BelrivoTraceOptions, 1, 2)
                        Case "00"
                            csvOutputWriter.WriteLine("Recieved Time,MMSB(dec),MSB,LSB,Offset Addr(hex)")
                        Case "10"
                            csvOutputWriter.WriteLine("Recieved Time,MSB(dec),LSB,Offset Addr(hex)")
                    End Select


                    Send_Buffer(4) = &H1 '(0x10=1)*0xFF(255)*Num_Packets(Halt at 4.080)
                    ' CByte throws for a packet count above 255; the catch below then closes the
                    ' writer that was just opened.
                    Send_Buffer(5) = CByte(My.Settings.BelrivoTracePackets)

                    Belrivo_Offset = SettingValue(My.Settings.BelrivoWriteOffset)

                    tmp_window_start = SettingValue(My.Settings.BelrivoTraceStartWindow)

                    tmp_window_end = SettingValue(My.Settings.BelrivoTraceEndWindow)
                    ' The window settings are bank-relative, so the write offset is added first.
                    ' Address_To_Bytes then splits the absolute address into the MMSB, MSB and LSB
                    ' bytes.
                    window_start = tmp_window_start + Belrivo_Offset

                    Send_Buffer(6) = Address_To_Bytes(window_start, "MMSB")
                    Send_Buffer(7) = Address_To_Bytes(window_start, "MSB")
                    Send_Buffer(8) = Address_To_Bytes(window_start, "LSB")

                    ' window_start is reused here to hold the absolute end address.
                    window_start = tmp_window_end + Belrivo_Offset

                    Send_Buffer(9) = Address_To_Bytes(window_start, "MMSB")
                    Send_Buffer(10) = Address_To_Bytes(window_start, "MSB")
                    Send_Buffer(11) = Address_To_Bytes(window_start, "LSB")

                    ' Array assignment stores a reference to this same array. A later ReDim of
                    ' Send_Buffer creates a new array, so the stored trace command keeps these
                    ' bytes.
                    Belrivo_Trace_Command = Send_Buffer

                    Belrivo_SendData(Nothing, False)

                    ROMTracingToFileToolStripMenuItem.Text = "Disable ROM Tracing"

                Case "Write Value"
                    ToolStripStatusLabel2.Text = "Uploading..."
                    ' One reply byte is expected for a single-byte write.
                    Belrivo_Response_Length = 1

                    Write_Address = Write_Addr
                    Command_Type = itype

                    Belrivo_Offset = SettingValue(My.Settings.BelrivoWriteOffset)

                    ' Six bytes: command, count, two address bytes and the value; the last slot
                    ' stays 0.
                    ReDim Send_Buffer(5)

                    ' Only the MSB and LSB of this absolute address are placed in the command.
                    window_start = Write_Addr + Belrivo_Offset

                    Command_n = 1

                    Send_Buffer(0) = &H57   'write rom data command

                    Send_Buffer(1) = Command_n
                    Send_Buffer(2) = Address_To_Bytes(window_start, "MSB")      'offset high byte (0x00)
                    Send_Buffer(3) = Address_To_Bytes(window_start, "LSB")      'offset low byte (0xBD)
                    ' Values outside 0 to 255 make CByte throw, which ends in the catch block.
                    Send_Buffer(4) = CByte(Write_Val)

                    Belrivo_SendData(Nothing, False)

                Case "Write File to Memory Legacy"

                    Command_Type = itype

                    Send_Packet = 0
                    Send_Location = 0

                    Belrivo_Offset = SettingValue(My.Settings.BelrivoWriteOffset)

                    ' The progress range covers the bytes from the offset up to 64 KB.
                    Prepare_Transfer("Sending Packets...", 0, 65536 - Belrivo_Offset)

                    Post_Message("Command: W+n+MSB+LSB+B1+..+Bn+CS", "Blue")

                    Dim packet_length As Long
                    ' A count byte of 0 stands for a full 256-byte packet. With 256 or more bytes
                    ' left, the packet is full and n is 0. Otherwise n is the remaining length;
                    ' for example, a 100-byte ROMData gives a length of 100 and n = 100.
                    If UBound(frmMain.ROMData) + 1 - Send_Location >= 256 Then
                        packet_length = 256
                        Command_n = 0
                    Else
                        packet_length = UBound(frmMain.ROMData) + 1 - Send_Location
                        Command_n = CByte(packet_length)
                    End If

                    ' Four header bytes, then packet_length data bytes, then one extra trailing
                    ' slot.
                    ReDim Send_Buffer(4 + packet_length)

                    Send_Buffer(0) = &H57                                   'write rom data command
                    Send_Buffer(1) = Command_n
                    Send_Buffer(2) = Address_To_Bytes(Belrivo_Offset, "MSB")      'offset high byte (0x00)
                    Send_Buffer(3) = Address_To_Bytes(Belrivo_Offset, "LSB")      'offset low byte (0xBD)

                    ' Data is copied from ROMData(0) on. Send_Location only counts how many bytes
                    ' were copied.
                    For j As Integer = 0 To packet_length - 1
                        Send_Buffer(j + 4) = frmMain.ROMData(j)
                        Send_Location += 1
                        ' The text changes only once per 1000 bytes, so the label update and
                        ' DoEvents run about once per KB rather than once per byte.
                        Output = "Sending Packets...(" & Fix(j / 1000) & "KB of " & Fix(UBound(frmMain.ROMData) / 1000) & "KB)"
                        If Output <> ToolStripStatusLabel2.Text Then
                            ToolStripStatusLabel2.Text = Output
                            ToolStripProgressBar.Value = j
                            Application.DoEvents()
                        End If
                    Next

                    Belrivo_SendData(Nothing, False)

                Case "Save Memory to File Legacy"

                    ' This dialog belongs to frmMain; the chosen name is kept in FileDialog_Name.
                    frmMain.SaveFileDialog.InitialDirectory = frmMain.userFolder

                    If frmMain.SaveFileDialog.ShowDialog = DialogResult.OK Then 'Open "Save As..." Window
                        FileDialog_Name = frmMain.SaveFileDialog.FileName     'Get filename
                    Else
                        Exit Sub
                    End If

                    Command_Type = itype

                    Read_Packet = 0
                    Read_Location = 0

                    ' Reads use BelrivoReadOffset, while the write cases use BelrivoWriteOffset.
                    Belrivo_Offset = SettingValue(My.Settings.BelrivoReadOffset)

                    Prepare_Transfer("Downloading...", 0, 65536 - Belrivo_Offset)

                    'Retrieve ROM Pollcmds
                    ReDim Send_Buffer(4)

                    ' Read_Location is 0 here, so this compares the full span from the offset to
                    ' 64 KB. Offset 0 gives 65536 bytes, so n = 0 and 256 bytes are expected.
                    ' Offset &HFF80 gives 128 for both n and the reply length.
                    If 65536 - Belrivo_Offset - Read_Location >= 256 Then
                        Command_n = 0
                        Belrivo_Response_Length = 256
                    Else
                        Command_n = CByte(65536 - Belrivo_Offset - Read_Location)
                        Belrivo_Response_Length = Command_n
                    End If

                    Send_Buffer(0) = &H52   'read rom data command
                    Send_Buffer(1) = Command_n      'data length
                    Send_Buffer(2) = Address_To_Bytes(Belrivo_Offset, "MSB")      'offset high byte (0x00)
                    Send_Buffer(3) = Address_To_Bytes(Belrivo_Offset, "LSB")      'offset low byte (0xBD)

                    ' Read_Data is sized for the whole span from the offset to 64 KB, not just for
                    ' the first packet.
                    ReDim Read_Data(65536 - Belrivo_Offset - 1)

                    Belrivo_SendData(Nothing, False)

                Case "Write File to Memory"

                    Command_Type = itype

                    Belrivo_Offset = SettingValue(My.Settings.BelrivoWriteOffset)

                    Prepare_Transfer("Packaging...", 0, 65536 - Belrivo_Offset)

                    ' Number of 256-byte blocks from the offset to the 64 KB top, for example
                    ' offset &H8000 gives 32768 / 256 = 128. Offset 0 gives 256, which is sent
                    ' as 0, as a full 256-byte packet is. An offset that is not a multiple of
                    ' 256 gives a fractional quotient that CInt rounds.
                    Command_n = CByte(CInt((65536 - Belrivo_Offset) / 256) Mod 256)

                    ' Block count times 256. For example, offset &H8000 gives n = 128 and 32768
                    ' bytes, and offset 0 gives n = 0, read as 256 blocks, which is 65536 bytes.
                    Dim packet_length As Long = If(Command_n = 0, 256, Command_n) * 256

                    ' ReDim (5 + length) gives five header bytes, the data bytes and one trailing
                    ' slot.
                    ReDim Send_Buffer(5 + packet_length)

                    Send_Buffer(0) = &H5A               'Send Legacy Commands... Custom CMDs will be more efficient but becase
                    Send_Buffer(1) = &H57               'Custom Commands are not yet final, we will use the exsiting ones to
                    Send_Buffer(2) = Command_n          'For future reference, the "Write Data" command is designed to write up
                    Send_Buffer(3) = &H0                'to 256 bytes per packet (1:64).
                    ' Only the MSB of the offset goes into this command; its LSB is not sent.
                    Send_Buffer(4) = Address_To_Bytes(Belrivo_Offset, "MSB")

                    Post_Message("Command: Z+W+n+MMSB+MSB+B1+..+B(n*256)+CS", "Blue")

                    For j As Integer = 0 To packet_length - 1
                        ' Data is copied from ROMData(0) on. If ROMData is shorter than
                        ' packet_length, the index error is caught below and posted.
                        Send_Buffer(j + 5) = frmMain.ROMData(j)
                        Output = "Packaging...(" & Fix(j / 1000) & "KB of " & Fix(packet_length / 1000) & "KB)"
                        If Output <> ToolStripStatusLabel2.Text Then
                            ToolStripStatusLabel2.Text = Output
                            ToolStripProgressBar.Value = j
                            Application.DoEvents()
                        End If
                    Next

                    ToolStripStatusLabel2.Text = "Sending..."

                    Belrivo_SendData(Nothing, False)

                Case "Open File from Memory", "Save Memory to File", "Verify File with Memory"

                    ' Verifying compares against a file that must already be open in frmMain;
                    ' without one, the user is told and nothing is sent.
                    If itype = "Verify File with Memory" Then

                        If frmMain.ROM_Open = False Then
                            MsgBox("Please Open a Data File for Comparison!")
                            Exit Sub
                        End If

                    End If

                    ' Only the save variant asks for a file name; the open and verify variants go
                    ' straight to the request.
                    If itype = "Save Memory to File" Then

                        frmMain.SaveFileDialog.InitialDirectory = frmMain.userFolder

                        If frmMain.SaveFileDialog.ShowDialog = DialogResult.OK Then 'Open "Save As..." Window
                            FileDialog_Name = frmMain.SaveFileDialog.FileName     'Get filename
                        Else
                            Exit Sub
                        End If

                    End If

                    Command_Type = itype

                    Belrivo_Offset = SettingValue(My.Settings.BelrivoReadOffset)

                    Prepare_Transfer("Downloading...", 0, 65536 - Belrivo_Offset)

                    'Retrieve ROM Pollcmds
                    ReDim Send_Buffer(5)

                    ' Uses the same block count as the write case, with 0 standing for 256 blocks.
                    Command_n = CByte(CInt((65536 - Belrivo_Offset) / 256) Mod 256)

                    Send_Buffer(0) = &H5A               'Request Legacy Commands... Custom CMDs will be more efficient but becase
                    Send_Buffer(1) = &H52               'Custom Commands are not yet final, we will use the exsiting ones to
                    Send_Buffer(2) = Command_n          'For future reference, the "Read Data" command is designed to read up
                    Send_Buffer(3) = &H0                'to 256 bytes per packet (1:64).
                    Send_Buffer(4) = Address_To_Bytes(Belrivo_Offset, "MSB")

                    ' Expected reply size is blocks times 256. For example, offset &HC000 gives 64
                    ' blocks, which is 16384 bytes.
                    Belrivo_Response_Length = If(Command_n = 0, 256, Command_n) * 256
                    Post_Message("Command: Z+R+n+MMSB+MSB+CS", "Blue")
                    Belrivo_SendData(Nothing, False)

            End Select

        Catch ex As Exception
            ' Only the trace case opens a writer in this method, so only that case closes it and
            ' clears the field. A failed setup therefore leaves no open file behind.
            If itype = "Enable ROM Tracing To File" AndAlso csvOutputWriter IsNot Nothing Then
                csvOutputWriter.Close()
                csvOutputWriter = Nothing
            End If
            ' Errors are logged through frmMain and then shown in red in the message area.
            Call frmMain.WriteErrorLog("frmBelrivo-Error Emulation", ex.Message, ex.StackTrace)
            Post_Message("Emulation Error! " & ex.Message, "Red")
        End Try
    End Sub
    ''' <summary>
    ''' Has the same signature as DoTrace, so Invoke can call DoTrace back through it.
    ''' </summary>
    Private Delegate Sub DoTraceDelegate()
    ''' <summary>
    ''' Called from a non-UI thread, this re-enters itself on the UI thread via Invoke and waits for
    ''' it. It shows the first byte of frmMain.Belrivo_Data in cell (0,0), and any error there is
    ''' ignored.
    ''' </summary>
    Private Sub DoTrace()
        If Me.InvokeRequired Then
            ' Invoke blocks the calling thread until the UI thread has run DoTrace.
            Invoke(New DoTraceDelegate(AddressOf DoTrace))
        Else
            Try
                ' The same first byte is written to the debug output before it is shown in the
                ' grid.
                Debug.WriteLine(frmMain.Belrivo_Data(0))
                DataGridView2.Item(0, 0).Value = frmMain.Belrivo_Data(0)
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
