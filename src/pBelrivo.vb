' Exposes the Belrivo emulator's settings as properties for a property grid, each reading and
' writing a My.Settings value directly so that edits persist through the application settings
' rather than in fields of the class. The attributes group the properties by category and give
' display names and help text. Four StringConverter subclasses at the end supply the dropdown
' lists for baud rate, trace streaming mode, EEPROM type and emulation bank. Hexadecimal address
' properties are checked with clsScript.Hex2Dec before being stored. Several trace properties
' share one 8-character flag string, BelrivoTraceOptions, and each rewrites only its own character
' positions and keeps the rest.
Imports System.ComponentModel

''' <summary>
''' pBelrivo keeps no values of its own apart from cls, so every property read goes back to
''' My.Settings and a change made elsewhere in the settings shows up the next time the grid asks for
''' the value.
''' </summary>
Public Class pBelrivo

    ''' <summary>
    ''' Used only for its Hex2Dec function, which the hex address setters call to test whether typed
    ''' text converts to a number.
    ''' </summary>
    Dim cls As New clsScript

#Region " Monitor "

    <Category("Monitor Settings"), DisplayName("Detailed Display"), _
    Description("Do we want to display all send/receive data hits?")> _
    Public Property BelrivoMonitorDetail() As Boolean
        Get
            Return My.Settings.BelrivoDetail
        End Get
        Set(ByVal value As Boolean)
            My.Settings.BelrivoDetail = value
        End Set
    End Property

#End Region 'Done

#Region " Communications "

    ''' <summary>
    ''' The setter stores whatever string it receives without checking it against the names offered
    ''' by the RS232COMPort converter.
    ''' </summary>
    <Category("Communications Port"), DisplayName("Port Name"), _
     TypeConverter(GetType(RS232COMPort)), _
     Description("Set this to the port the Belrivo hardware is connected " & _
     "to.  Select from available Port Names, or overwrite with any " & _
     "specific name.")> _
    Public Property BelrivoPortName() As String
        Get
            Return My.Settings.BelrivoPortName
        End Get
        Set(ByVal value As String)
            My.Settings.BelrivoPortName = value
        End Set
    End Property

    ''' <summary>
    ''' The baud rate is kept as text, so the "Automatic" choice from BelrivoBaudConvertor is stored
    ''' as that word rather than as a number.
    ''' </summary>
    <Category("Communications Port"), DisplayName("Baud Rate"), _
     TypeConverter(GetType(BelrivoBaudConvertor)), _
     Description("Select the correct baud rate for your device or select " & _
     "Automatic to try either.")> _
    Public Property BaudRate() As String
        Get
            Return My.Settings.BelrivoBaudRate
        End Get
        Set(ByVal value As String)
            My.Settings.BelrivoBaudRate = value
        End Set
    End Property

    ''' <summary>
    ''' The timeout in milliseconds is stored as given, with no lower or upper bound applied here.
    ''' </summary>
    <Category("Communications Port"), DisplayName("Read Timeout"), _
     Description("Set read timeout length in MS.")> _
    Public Property BelrivoReadTimeout() As Integer
        Get
            Return My.Settings.BelrivoReadTimeout
        End Get
        Set(ByVal value As Integer)
            My.Settings.BelrivoReadTimeout = value
        End Set
    End Property

#End Region 'Done

#Region " Emulation "

    ''' <summary>
    ''' The bank is kept as text, for example "3", and is not converted to a number before saving.
    ''' </summary>
    <Category("Emulator Settings"), DisplayName("Emulation Bank"), _
     TypeConverter(GetType(BelrivoBankConvertor)), _
     Description("Select the emulation bank from which to read, write and " & _
     "emulate to.")> _
    Public Property BelrivoEmulationBank() As String
        Get
            Return My.Settings.BelrivoEmulationBank
        End Get
        Set(ByVal value As String)
            My.Settings.BelrivoEmulationBank = value
        End Set
    End Property

    ''' <summary>
    ''' The write offset, the read offset and the two trace window addresses all follow the same
    ''' setter rules.
    ''' </summary>
    <Category("Emulator Settings"), DisplayName("Write Offset (Hex)"), _
     Description("Set offset based on file size, offset is a Hexidecimal " & _
     "value.  If you're uploading a 16k or 32k file, please keep in mind " & _
     "that it needs to go to the 'end' of the 64k emulation space. For " & _
     "instance, if you upload a 32k file, upload it from 8000-FFFF")> _
    Public Property BelrivoWriteOffset() As String
        Get
            Return My.Settings.BelrivoWriteOffset
        End Get
        Set(ByVal value As String)
            ' Text that is not numeric, such as "FFFF", or that holds an E, such as "8E00" (which
            ' IsNumeric reads as 8), is stored exactly as typed, but only if Hex2Dec can turn it
            ' into a number. Otherwise the value is dropped and the previous offset stays.
            If IsNumeric(value) = False OrElse InStr(value, "E", CompareMethod.Text) > 0 Then
                If IsNumeric(cls.Hex2Dec(value)) = True Then
                    My.Settings.BelrivoWriteOffset = value
                End If
            Else
                ' Plain decimal digits such as "8000" pass IsNumeric and hold no E, so they go
                ' through CInt and are saved as that number; leading zeros are lost, so "0800" is
                ' kept as 800.
                My.Settings.BelrivoWriteOffset = CInt(value)
            End If
        End Set
    End Property

    <Category("Emulator Settings"), DisplayName("Read Offset (Hex)"), _
     Description("Set offset based on file size being pulled from " & _
       "device, offset is a Hexidecimal value.  If you're downloading a " & _
       "16k or 32k file, please keep in mind that it will be at the " & _
       "'end' of the 64k emulation space. For instance, if you download " & _
       "a 32k file, download it from 8000-FFFF")> _
    Public Property BelrivoReadOffset() As String
        Get
            Return My.Settings.BelrivoReadOffset
        End Get
        Set(ByVal value As String)
            ' These are the same rules as for BelrivoWriteOffset: hex-looking text is kept as
            ' typed when Hex2Dec yields a number, text Hex2Dec cannot convert leaves the old read
            ' offset in place, and plain digits go through CInt.
            If IsNumeric(value) = False OrElse InStr(value, "E", CompareMethod.Text) > 0 Then
                If IsNumeric(cls.Hex2Dec(value)) = True Then
                    My.Settings.BelrivoReadOffset = value
                End If
            Else
                My.Settings.BelrivoReadOffset = CInt(value)
            End If
        End Set
    End Property

    <Category("Emulator Settings"), DisplayName("Live Update"), _
     Description("Turn on to have all file changes sent directly to the " & _
     "emulation device (if connected), or turn off to make changes " & _
     "without emulating.")> _
    Public Property BelrivoLiveUpdate() As Boolean
        Get
            Return My.Settings.BelrivoLiveUpdate
        End Get
        Set(ByVal value As Boolean)
            My.Settings.BelrivoLiveUpdate = value
            ' The toolbar button on frmBelrivo is updated here too, so the grid and the button show
            ' the same live-update state.
            frmBelrivo.LiveUpdateToolStripButton.Checked = value
        End Set
    End Property

#End Region 'Done

#Region " Trace "

    ''' <summary>
    ''' Only character 8 of BelrivoTraceOptions is read or changed here, and the other seven
    ''' characters are copied back unchanged.
    ''' </summary>
    <Category("ROM Trace Settings"), DisplayName("Streaming Option"), _
     TypeConverter(GetType(BelrivoTraceConvertor)), _
     Description("Streaming data will be saved to a .csv format file, " & _
     "live updates will be disabled while streaming is in progress." & vbCrLf & _
     "Non-streaming data can be shown as a channel within the " & _
     "Data Module.")> _
    Public Property BelrivoTraceStream() As String
        Get
            ' BelrivoTraceOptions is an 8-character flag string. Character 8 is the stream flag:
            ' "0" means Streaming and any other character means Non-Streaming.
            Dim temp As String = Mid(My.Settings.BelrivoTraceOptions, 8, 1)
            ' temp is compared with the number 0, so the text "0" matches; the getter relies on
            ' BelrivoTraceOptions having at least 8 characters so that temp holds a digit.
            Select Case temp
                Case 0
                    Return "Streaming"
                Case Else
                    Return "Non-Streaming"
            End Select
        End Get
        Set(ByVal value As String)
            ' Any value other than "Streaming" writes "1". For example, "10000001" set to
            ' Streaming becomes "10000000".
            Select Case value
                Case Is = "Streaming"
                    My.Settings.BelrivoTraceOptions = _
                    Mid(My.Settings.BelrivoTraceOptions, 1, 7) & "0"
                Case Else
                    My.Settings.BelrivoTraceOptions = _
                    Mid(My.Settings.BelrivoTraceOptions, 1, 7) & "1"
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Characters 1 and 2 of BelrivoTraceOptions encode the address size: "00" means 3 bytes and
    ''' "10" means 2 bytes. The getter returns the Integer 3 or 2, which becomes the string "3" or
    ''' "2" through the String return type. Any other pair, such as "01", shows "?".
    ''' </summary>
    <Category("ROM Trace Settings"), DisplayName("Return Byte Size"), _
     Description("Returns address in 2 or 3 byte sizes (MMSB:MSB:LSB " & _
     "or MSB:LSB).")> _
    Public Property BelrivoTraceAddressReport() As String
        Get
            Select Case Mid(My.Settings.BelrivoTraceOptions, 1, 2)
                Case Is = "00"
                    Return 3
                Case Is = "10"
                    Return 2
                Case Else
                    Return "?"
            End Select
        End Get
        Set(ByVal value As String)
            ' The incoming text is compared with the numbers 3 and 2, so "3" writes "00" and "2"
            ' writes "10". Any other accepted value also writes "10", which makes 2 bytes the
            ' fallback. Mid(…, 3, 6) keeps characters 3 to 8, so "10000101" set to 3 becomes
            ' "00000101".
            Select Case value
                Case Is = 3
                    My.Settings.BelrivoTraceOptions = "00" & _
                    Mid(My.Settings.BelrivoTraceOptions, 3, 6)
                Case Is = 2
                    My.Settings.BelrivoTraceOptions = "10" & _
                    Mid(My.Settings.BelrivoTraceOptions, 3, 6)
                Case Else
                    My.Settings.BelrivoTraceOptions = "10" & _
                     Mid(My.Settings.BelrivoTraceOptions, 3, 6)
            End Select
        End Set
    End Property

    <Category("ROM Trace Settings"), DisplayName("Report Windowed Hits"), _
     Description("Setting to True tells the Emulator to report only " & _
     "Windowed Hits, False reports all Hits." & vbCrLf & _
     "Be sure to set your Window option correctly.")> _
    Public Property BelrivoTraceWindowOpt() As Boolean
        Get
            ' Character 7 holds the windowed-hits flag: "0" reads as False and any other character
            ' reads as True.
            Dim temp As String = Mid(My.Settings.BelrivoTraceOptions, 7, 1)
            Select Case temp
                Case 0
                    Return False
                Case Else : Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            ' The new flag replaces character 7 only, with characters 1 to 6 before it and
            ' character 8 after it. For example, "00000001" set to True becomes "00000011".
            Select Case value
                Case False
                    My.Settings.BelrivoTraceOptions = _
                    Mid(My.Settings.BelrivoTraceOptions, 1, 6) & "0" & _
                    Mid(My.Settings.BelrivoTraceOptions, 8, 1)
                Case True 'Windowed Hits Option
                    My.Settings.BelrivoTraceOptions = _
                    Mid(My.Settings.BelrivoTraceOptions, 1, 6) & "1" & _
                    Mid(My.Settings.BelrivoTraceOptions, 8, 1)
            End Select
        End Set
    End Property

    <Category("ROM Trace Settings"), DisplayName("Report Non-Redundant Hits Only"), _
     Description("Setting to True tells the Emulator to report only Non-Redundant " & _
     "Hits, False reports all Hits.")> _
    Public Property BelrivoTraceRedundant() As Boolean
        Get
            ' Character 6 holds the non-redundant flag and is read the same way as the window
            ' flag: "0" is False and anything else is True.
            Dim temp As String = Mid(My.Settings.BelrivoTraceOptions, 6, 1)
            Select Case temp
                Case 0
                    Return False
                Case Else : Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            ' Characters 1 to 5 and 7 to 8 are kept around the new character 6. For example,
            ' "00000011" set to True becomes "00000111".
            Select Case value
                Case False
                    My.Settings.BelrivoTraceOptions = _
                    Mid(My.Settings.BelrivoTraceOptions, 1, 5) & "0" & _
                    Mid(My.Settings.BelrivoTraceOptions, 7, 2)
                Case True 'Non-Redundant Hits Option
                    My.Settings.BelrivoTraceOptions = _
                    Mid(My.Settings.BelrivoTraceOptions, 1, 5) & "1" & _
                    Mid(My.Settings.BelrivoTraceOptions, 7, 2)
            End Select
        End Set
    End Property

    <Category("ROM Trace Settings"), DisplayName("Packets to Report"), _
 Description("Number of packets to gather before Hardware sends " & _
                 "data to Software." & vbCrLf & vbCrLf & _
     "This is for Non-Streaming data only as the Software polls for new " & _
     "data every time the Hardware sends a string.")> _
    Public Property BelrivoTracePackets() As Integer
        Get
            Return My.Settings.BelrivoTracePackets
        End Get
        Set(ByVal value As Integer)
            ' Counts below 1 are raised to 1 before saving, so entering 0 or -5 stores 1; no upper
            ' limit is applied.
            If value < 1 Then : value = 1 : End If
            My.Settings.BelrivoTracePackets = value
        End Set
    End Property

    ''' <summary>
    ''' The start and end window addresses are stored in separate settings, and each is checked on
    ''' its own with no comparison between the two.
    ''' </summary>
    <Category("ROM Trace Settings"), DisplayName("Window Address 1"), _
     Description("Starting Address for Windowed Hits Option." & vbCrLf & vbCrLf & _
                 "This address does not include the Offset, ie 0x0000 to 0x7FFF " & _
     "will utilize 0x8000 to 0xFFFF for a 32k ROM.")> _
    Public Property BelrivoTraceWindowS() As String
        Get
            Return My.Settings.BelrivoTraceStartWindow
        End Get
        Set(ByVal value As String)
            ' Hex text such as "7FFF" is kept only when Hex2Dec gives a number; otherwise the
            ' previous start address stays.
            If IsNumeric(value) = False OrElse InStr(value, "E", CompareMethod.Text) > 0 Then
                If IsNumeric(cls.Hex2Dec(value)) = True Then
                    My.Settings.BelrivoTraceStartWindow = value
                End If
            Else
                My.Settings.BelrivoTraceStartWindow = CInt(value)
            End If
        End Set
    End Property

    <Category("ROM Trace Settings"), DisplayName("Window Address 2"), _
     Description("Ending Address for Windowed Hits Option." & vbCrLf & vbCrLf & _
                 "This address does not include the Offset, ie 0x0000 to 0x7FFF will utilize " & _
     "0x8000 to 0xFFFF for a 32k ROM.")> _
    Public Property BelrivoTraceWindowE() As String
        Get
            Return My.Settings.BelrivoTraceEndWindow
        End Get
        Set(ByVal value As String)
            ' This uses the same check as the start address, and a rejected value leaves the old
            ' end address in place.
            If IsNumeric(value) = False OrElse InStr(value, "E", CompareMethod.Text) > 0 Then
                If IsNumeric(cls.Hex2Dec(value)) = True Then
                    My.Settings.BelrivoTraceEndWindow = value
                End If
            Else
                My.Settings.BelrivoTraceEndWindow = CInt(value)
            End If
        End Set
    End Property

#End Region 'Done

#Region " Burn "

    ''' <summary>
    ''' The EEPROM type is stored as plain text; the names offered come from BelrivoEEPROM, but the
    ''' setter saves any string it receives.
    ''' </summary>
    <Category("Burner Settings"), DisplayName("EEPROM Selection"), _
     TypeConverter(GetType(BelrivoEEPROM)), _
     Description("Select the type of EEPROM used.")> _
    Public Property BelrivoEEPROMSettings() As String 'Control nested combobox
        Get
            Return My.Settings.BelrivoEEPROM
        End Get
        Set(ByVal value As String)
            My.Settings.BelrivoEEPROM = value
        End Set
    End Property

#End Region 'Done

End Class

''' <summary>
''' Offers the three baud choices as a dropdown. Because GetStandardValuesExclusive returns False,
''' the grid also accepts a rate typed by hand, which BaudRate stores as text.
''' </summary>
Public Class BelrivoBaudConvertor : Inherits StringConverter
    Public Overrides Function GetStandardValuesSupported _
(ByVal context As ITypeDescriptorContext) As Boolean
        Return True 'True means show a combobox
    End Function
    Public Overrides Function GetStandardValues _
(ByVal context As ITypeDescriptorContext) _
As System.ComponentModel.TypeConverter.StandardValuesCollection
        'Create an array of string values to put in combobox
        Dim strArray() As String = {"Automatic", "920000", "115200"}
        'Pass the array to constructor for the drop down list
        Dim cb As New StandardValuesCollection(strArray)
        Return cb
    End Function
    Public Overrides Function GetStandardValuesExclusive _
(ByVal context As ITypeDescriptorContext) As Boolean
        Return False 'True means not editable, only items in dropdown
    End Function
End Class

''' <summary>
''' The two entries here must match the strings BelrivoTraceStream checks for. Any other text is
''' treated as Non-Streaming.
''' </summary>
Public Class BelrivoTraceConvertor : Inherits StringConverter
    Public Overrides Function GetStandardValuesSupported _
(ByVal context As ITypeDescriptorContext) As Boolean
        Return True 'True means show a combobox
    End Function
    Public Overrides Function GetStandardValues _
(ByVal context As ITypeDescriptorContext) _
As System.ComponentModel.TypeConverter.StandardValuesCollection
        'Create an array of string values to put in combobox
        Dim strArray() As String = {"Streaming", "Non-Streaming"}
        'Pass the array to constructor for the drop down list
        Dim cb As New StandardValuesCollection(strArray)
        Return cb
    End Function
    Public Overrides Function GetStandardValuesExclusive _
(ByVal context As ITypeDescriptorContext) As Boolean
        Return False 'True means not editable, only items in dropdown
    End Function
End Class

''' <summary>
''' Supplies four EEPROM part names for the dropdown, and returning False from
''' GetStandardValuesExclusive lets other names be typed in.
''' </summary>
Public Class BelrivoEEPROM : Inherits StringConverter
    Public Overrides Function GetStandardValuesSupported _
    (ByVal context As ITypeDescriptorContext) As Boolean
        Return True 'True means show a combobox
    End Function
    Public Overrides Function GetStandardValues _
    (ByVal context As ITypeDescriptorContext) _
    As System.ComponentModel.TypeConverter.StandardValuesCollection
        'Create an array of string values to put in combobox
        Dim strArray() As String = {"AT29C256", "SST27SF512", _
                                    "AM29F040", "2732A"}
        'Pass the array to constructor for the drop down list
        Dim cb As New StandardValuesCollection(strArray)
        Return cb
    End Function
    Public Overrides Function GetStandardValuesExclusive _
    (ByVal context As ITypeDescriptorContext) As Boolean
        Return False 'True means not editable, only items in dropdown
    End Function
End Class

''' <summary>
''' Lists the nine emulation banks "0" to "8" as text. The list is not exclusive, so other text can
''' also be entered, and BelrivoEmulationBank stores it unchanged.
''' </summary>
Public Class BelrivoBankConvertor : Inherits StringConverter
    Public Overrides Function GetStandardValuesSupported _
        (ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetStandardValues _
        (ByVal context As ITypeDescriptorContext) _
        As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim strarray() As String = {"0", "1", "2", "3", "4", "5", _
                                    "6", "7", "8"}
        Dim cb As New StandardValuesCollection(strarray)
        Return cb
    End Function
    Public Overrides Function GetStandardValuesExclusive _
        (ByVal context As ITypeDescriptorContext) As Boolean
        Return False
    End Function
End Class
