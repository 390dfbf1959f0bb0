' Turns a selection from the burner drop-down into one command packet for an EEPROM programmer on
' the serial port. The click handler checks that the port is open and, for file-based actions,
' that ROM data is loaded. It then passes the item text to Burner, which chooses write,
' read-to-file, verify or blank check, or erase. Each branch resets shared form state
' (Command_Type, the packet and location counters, the offset bytes, Command_n,
' Belrivo_Response_Length, Send_Buffer, Read_Data) before calling Belrivo_SendData. The first byte
' of every packet identifies the chip family named in the BelrivoEEPROM setting.
#Region "Imports"

Imports System
Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports System.Threading
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports WeifenLuo.WinFormsUI.Docking

#End Region ' Imports

Partial Public Class frmBelrivo
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Class Variables"

#End Region ' Class Variables

#Region "Form Events"

    Private Sub Burn_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles BurnToolStripDropDownButton.DropDownItemClicked
        Try

            ' The drop-down is closed first so it does not stay open over message boxes or long
            ' transfers.
            BurnToolStripDropDownButton.HideDropDown()
            Dim menu_title As String
            ' With the port closed, every menu action returns silently before any state is
            ' touched.
            If Not SerialPort1.IsOpen Then
                Exit Sub
            End If
            menu_title = e.ClickedItem.Text
            Select Case menu_title
                Case "Write File to EEPROM", "Verify File with EEPROM"
                    ' Only the write and verify items need a loaded data file; save, blank check
                    ' and erase fall through to Case Else and go straight on.
                    If frmMain.ROM_Open = False Then
                        MsgBox("Please Open Data File before sending data to Device!")
                        Exit Sub
                    End If
                Case Else

            End Select
            ' The item text is passed unchanged, so it must match a Case label in Burner character
            ' for character or no branch runs.
            Burner(e.ClickedItem.Text) 'Pass in type of read to be performed
        Catch ex As Exception

        End Try
    End Sub

#End Region ' Form Events

#Region "Functions"

    ''' <summary>
    ''' Dispatches on the menu text. Each branch builds Send_Buffer from the shared fields and hands
    ''' it to Belrivo_SendData. Text that matches no branch only resets Belrivo_Response_Length.
    ''' </summary>
    Public Sub Burner(itype As String, Optional Write_Addr As Integer = 0, Optional Write_Val As Integer = 0) 'all bytes stored on the EEPROM device
        Try
            Dim index As Integer
            Dim strlen As Integer
            Dim length As Long
            Dim statusText As String = ToolStripStatusLabel2.Text
            ' Zero means no read reply is expected; only the save, verify and blank-check branches
            ' set a length.
            Belrivo_Response_Length = 0
            Select Case itype
                Case "Write File to EEPROM"
                    Try
                        Command_Type = itype
                        Send_Packet = 0
                        Send_Location = 0
                        ' The start address comes from the write-offset setting, converted by
                        ' SettingValue.
                        Belrivo_Offset = SettingValue(My.Settings.BelrivoWriteOffset)

                        ' Splits the offset into two bytes by the length of its hex text. For
                        ' example, 0x7F gives "7F", so MSB is 0 and LSB is 0x7F. 0x300 gives
                        ' "300", so MSB is 3 and LSB is 0x00. 0x1A00 gives "1A00", so MSB is 0x1A
                        ' and LSB is 0x00. Text longer than four digits hits no branch, and MSB
                        ' and LSB keep their earlier values. The trailing "&" makes Val read the
                        ' literal as a Long.
                        strlen = Len(Hex(Belrivo_Offset))
                        If strlen <= 2 Then
                            Command_MSB = 0
                            Command_LSB = Val("&H" & Hex(Belrivo_Offset) & "&")
                        ElseIf strlen = 3 Then
                            Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 1)) & "&")
                            Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 2, 2)) & "&")
                        ElseIf strlen = 4 Then
                            Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 2)) & "&")
                            Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 3, 2)) & "&")
                        End If

                        ' The progress range covers the address space above the offset; an offset
                        ' of 0x8000 gives 65536 - 32768 = 32768.
                        Prepare_Transfer("Sending Packets...", 0, 65536 - Belrivo_Offset)

                        ' The first packet carries at most 256 bytes. A full packet is sent with
                        ' Command_n 0, which the device reads as 256. A 100-byte file gives length
                        ' 100 and Command_n 100.
                        If UBound(frmMain.ROMData) + 1 - Send_Location >= 256 Then
                            length = 256
                            Command_n = 0

                        Else
                            length = UBound(frmMain.ROMData) + 1 - Send_Location
                            Command_n = length

                        End If
                        ' Indices run from 0 to 5 + length: five header bytes, then the data, then
                        ' one more slot where the posted format places CS.
                        ReDim Send_Buffer(5 + length)
                        ' The chip setting picks the leading command byte. The 2732A cannot be
                        ' written, so the branch restores the status label from its Tag, hides the
                        ' progress bar and leaves without sending.
                        Select Case My.Settings.BelrivoEEPROM
                            Case "AT29C256"
                                Send_Buffer(0) = Asc("2")
                                Post_Message("Command: 2+W+n+MSB+LSB+B1+..+Bn+CS", "Blue")
                            Case "SST27SF512"
                                Send_Buffer(0) = Asc("5")
                                Post_Message("Command: 2+W+n+MSB+LSB+B1+..+Bn+CS", "Blue")
                            Case "AM29F040"
                                Send_Buffer(0) = Asc("4")
                                Post_Message("Command: 2+W+n+MSB+LSB+B1+..+Bn+CS", "Blue")
                            Case "2732A"
                                MsgBox("Writing operations not supported for the 2732A chip.")
                                ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                ToolStripProgressBar.Visible = False
                                Exit Sub
                        End Select


                        Send_Buffer(1) = Asc("W")
                        Send_Buffer(2) = Command_n
                        Send_Buffer(3) = Command_MSB
                        Send_Buffer(4) = Command_LSB


                        ' Data is copied from the start of ROMData into the slots after the
                        ' header, and Send_Location advances by one per byte.
                        For index = 0 To length - 1
                            Send_Buffer(index + 5) = frmMain.ROMData(index)
                            Send_Location = Send_Location + 1
                            ' The label and progress bar change only when the whole-KB text
                            ' changes, for example once per 1000 bytes. This limits calls to
                            ' DoEvents during the copy.
                            statusText = "Sending Packets...(" & Fix(index / 1000) & "KB of " & Fix(UBound(frmMain.ROMData) / 1000) & "KB)"
                            If statusText <> ToolStripStatusLabel2.Text Then
                                ToolStripStatusLabel2.Text = statusText
                                ToolStripProgressBar.Value = index
                                Application.DoEvents()
                            End If
                        Next
                        ' The packet goes out only after the whole buffer is filled.
                        Belrivo_SendData(Nothing, False)

                    Catch ex As Exception
                        MsgBox("Error Writing to EEPROM {Send}!" & vbCrLf & ex.ToString)
                    End Try

                Case "Save EEPROM to File"
                    Try
                        frmMain.SaveFileDialog.InitialDirectory = frmMain.userFolder
                        ' A cancelled dialog exits before any transfer state is changed.
                        If frmMain.SaveFileDialog.ShowDialog() = DialogResult.OK Then
                            FileDialog_Name = frmMain.SaveFileDialog.FileName
                        Else
                            Exit Sub
                        End If
                        Command_Type = itype
                        Read_Packet = 0
                        Read_Location = 0
                        ' Reads use their own offset setting, separate from the write offset.
                        Belrivo_Offset = SettingValue(My.Settings.BelrivoReadOffset)


                        Prepare_Transfer("Downloading...", 0, 65536 - Belrivo_Offset)
                        strlen = Len(Hex(Belrivo_Offset))
                        If strlen <= 2 Then
                            Command_MSB = 0
                            Command_LSB = Val("&H" & Hex(Belrivo_Offset) & "&")
                        ElseIf strlen = 3 Then
                            Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 1)) & "&")
                            Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 2, 2)) & "&")
                        ElseIf strlen = 4 Then
                            Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 2)) & "&")
                            Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 3, 2)) & "&")
                        End If

                        ' Read_Location is 0 here, so the remainder is 65536 minus the offset. It
                        ' falls below 256 only for offsets above 0xFF00. For example, 0xFF80
                        ' requests 128 bytes.
                        If 65536 - Belrivo_Offset - Read_Location >= 256 Then
                            Command_n = 0 'Read exactly 256 bytes, when Command_n equals 0
                            ' Belrivo_Response_Length tells the receive side how many bytes this
                            ' reply holds.
                            Belrivo_Response_Length = 256
                        Else
                            Command_n = 65536 - Belrivo_Offset - Read_Location 'Return how many bytes
                            Belrivo_Response_Length = Command_n
                        End If
                        ' A read request has no payload: five header bytes plus the CS slot.
                        ReDim Send_Buffer(5)
                        ' A chip name that matches no case leaves byte 0 at zero.
                        Select Case My.Settings.BelrivoEEPROM
                            Case "AT29C256"
                                Send_Buffer(0) = Asc("2")
                                Post_Message("Command: 2+R+n+MSB+LSB+CS", "Blue")
                            Case "SST27SF512"
                                Send_Buffer(0) = Asc("5")
                                Post_Message("Command: 5+R+n+MSB+LSB+CS", "Blue")
                            Case "AM29F040"
                                Send_Buffer(0) = Asc("4")
                                Post_Message("Command: 4+R+n+MSB+LSB+CS", "Blue")
                            Case "2732A"
                                Send_Buffer(0) = Asc("3")
                                Post_Message("Command: 3+R+n+MSB+LSB+CS", "Blue")
                        End Select
                        Send_Buffer(1) = Asc("R")
                        Send_Buffer(2) = Command_n
                        Send_Buffer(3) = Command_MSB
                        Send_Buffer(4) = Command_LSB

                        ' Read_Data is sized for the full range from the offset to 0xFFFF. An
                        ' offset of 0x8000 gives indices 0 to 32767.
                        ReDim Read_Data(65536 - Belrivo_Offset - 1)
                        Belrivo_SendData(Nothing, False)
                    Catch ex As Exception
                        MsgBox("Error Saving EEPROM {Send}!" & vbCrLf & ex.ToString)
                    End Try

                ' Verify and blank check send the same read request. Only Command_Type, set from
                ' the menu text, tells them apart.
                Case "Verify File with EEPROM", "EEPROM Blank Check"
                    Try
                        Command_Type = itype

                        Read_Packet = 0
                        Read_Location = 0
                        ' Both use the read offset, so verify compares against the same range that
                        ' Save reads.
                        Belrivo_Offset = SettingValue(My.Settings.BelrivoReadOffset)
                        Prepare_Transfer("Downloading...", 0, 65536 - Belrivo_Offset)
                        strlen = Len(Hex(Belrivo_Offset))
                        If strlen <= 2 Then
                            Command_MSB = 0
                            Command_LSB = Val("&H" & Hex(Belrivo_Offset) & "&")
                        ElseIf strlen = 3 Then
                            Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 1)) & "&")
                            Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 2, 2)) & "&")
                        ElseIf strlen = 4 Then
                            Command_MSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 1, 2)) & "&")
                            Command_LSB = Val("&H" & UCase(Mid(Hex(Belrivo_Offset), 3, 2)) & "&")
                        End If

                        If 65536 - Belrivo_Offset - Read_Location >= 256 Then
                            Command_n = 0 'Read exactly 256 bytes, when Command_n equals 0
                            Belrivo_Response_Length = 256
                        Else
                            Command_n = 65536 - Belrivo_Offset - Read_Location 'Return how many bytes
                            Belrivo_Response_Length = Command_n
                        End If
                        ' This buffer holds the five header bytes, indices 0 to 4.
                        ReDim Send_Buffer(4)
                        Select Case My.Settings.BelrivoEEPROM
                            Case "AT29C256"
                                Send_Buffer(0) = Asc("2")
                                Post_Message("Command: 2+R+n+MSB+LSB+CS", "Blue")
                            Case "SST27SF512"
                                Send_Buffer(0) = Asc("5")
                                Post_Message("Command: 5+R+n+MSB+LSB+CS", "Blue")
                            Case "AM29F040"
                                Send_Buffer(0) = Asc("4")
                                Post_Message("Command: 4+R+n+MSB+LSB+CS", "Blue")
                            Case "2732A"
                                Send_Buffer(0) = Asc("3")
                                Post_Message("Command: 3+R+n+MSB+LSB+CS", "Blue")
                        End Select

                        Send_Buffer(1) = Asc("R")
                        Send_Buffer(2) = Command_n
                        Send_Buffer(3) = Command_MSB
                        Send_Buffer(4) = Command_LSB
                        ' The whole range buffer is allocated before sending so incoming packets
                        ' have somewhere to land.
                        ReDim Read_Data(65536 - Belrivo_Offset - 1)
                        Belrivo_SendData(Nothing, False)
                    Catch ex As Exception
                        MsgBox("Error Verifying EEPROM {Send}!" & vbCrLf & ex.ToString)
                    End Try
                ' Erase has no address or data. Only the SST27SF512 case builds a packet and sets
                ' Command_Type.
                Case "Erase EEPROM"
                    Try

                        Select Case My.Settings.BelrivoEEPROM
                            Case "AT29C256"
                                ' Unsupported chips restore the label and hide the progress bar,
                                ' as in the write branch.
                                MsgBox("Erasing operations not supported for the AT29C256 chip.")
                                ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                ToolStripProgressBar.Visible = False
                                Exit Sub
                            Case "SST27SF512"
                                ReDim Send_Buffer(2)
                                Send_Buffer(0) = Asc("5")
                                Send_Buffer(1) = Asc("E")
                                Post_Message("Command: 5+E+CS", "Blue")
                                Command_Type = itype
                            Case "AM29F040"
                                MsgBox("Erasing operations not yet supported for the AM29F040 chip, ask for support!.")
                                ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                ToolStripProgressBar.Visible = False
                            Case "2732A"
                                MsgBox("Erasing operations not supported for the 2732A chip.")
                                ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Tag
                                ToolStripProgressBar.Visible = False
                                Exit Sub
                        End Select

                        ' Sends whatever Send_Buffer holds when the chip case finishes.
                        Belrivo_SendData(Nothing, False)
                    Catch ex As Exception
                        MsgBox("Error Erasing EEPROM {Send}!" & vbCrLf & ex.ToString)
                    End Try
            End Select

        Catch ex As TimeoutException
            ' A timeout is logged with its stack trace and also shown in red in the message pane.
            frmMain.WriteErrorLog("frmBelrivo-Error Burner", ex.Message, ex.StackTrace)
            Post_Message("Burner Timeout Error! " & ex.Message, "Red")
        End Try
    End Sub

#End Region ' Functions

End Class
