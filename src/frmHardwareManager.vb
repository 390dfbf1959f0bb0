Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports

''' <summary>
''' Lists, adds, edits and removes the connection profiles of iHardwareFile, one line each:
''' name, then per device its name, show window, connect and port fields (Innovate: port;
''' Belrivo and RS-232: port, baud, data bits, parity, stop bits, parity and stop bits as numbers),
''' as Hardware › Select Connection reads them. Closing saves and rebuilds that menu.
''' </summary>
Public Class frmHardwareManager
    ''' <summary>
    ''' Path of the profile file. It is read each time the form is shown and rewritten in full when
    ''' the form closes.
    ''' </summary>
    Public iHardwareFile As String = frmMain.userFolder & "\User Files\Hardware.hcm"

    ''' <summary>
    ''' The list is rebuilt from the file on every show, so edits that were never saved do not come
    ''' back.
    ''' </summary>
    Private Sub frmHardwareManager_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ListBox1.Items.Clear()
        PropertyGrid1.SelectedObject = Nothing
        Try
            ' If the file is missing or cannot be read, the empty Catch leaves the list empty with
            ' no message. Profiles read before the failure stay listed.
            For Each iLine As String In File.ReadAllLines(iHardwareFile)
                ' Blank lines and lines with an empty first field are skipped. They do not survive
                ' the next save.
                If Split(iLine, ";")(0) <> "" Then ListBox1.Items.Add(New HardwareProfile(iLine))
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes one line per listed profile in list order, replacing the whole file.
    ''' </summary>
    Private Sub frmHardwareManager_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' With no profiles, this builds an empty array, so the file is written empty.
        Dim iLines(ListBox1.Items.Count - 1) As String
        For i As Integer = 0 To ListBox1.Items.Count - 1
            iLines(i) = CType(ListBox1.Items(i), HardwareProfile).ToLine()
        Next
        Try
            File.WriteAllLines(iHardwareFile, iLines)
        Catch ex As Exception
            MsgBox("Error saving Hardware Preferences: " & ex.Message)
        End Try
        ' The Select Connection menu is rebuilt even when the write failed, so the menu then
        ' reflects whatever the file still holds.
        frmMain.loadHardware()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' The grid edits the listed HardwareProfile object itself, so changes live in the list
        ' until closing writes them out.
        PropertyGrid1.SelectedObject = ListBox1.SelectedItem
    End Sub

    ''' <summary>
    ''' ToString returns Name, so a rename only shows in the list once the item is set again.
    ''' </summary>
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        ' Re-setting the item redraws its (possibly renamed) entry.
        If ListBox1.SelectedIndex <> -1 Then ListBox1.Items(ListBox1.SelectedIndex) = ListBox1.SelectedItem
    End Sub

    Private Sub bAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAdd.Click
        ' Items.Add returns the new index, and selecting it also loads the profile into the grid.
        ' Names come from the count: with three profiles, the new one is "Connection 4". After a
        ' removal, that number can repeat an existing name.
        ListBox1.SelectedIndex = ListBox1.Items.Add(New HardwareProfile("Connection " & (ListBox1.Items.Count + 1)))
    End Sub

    Private Sub bRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRemove.Click
        ' After RemoveAt, the grid shows whatever the list now reports as selected, possibly
        ' nothing.
        If ListBox1.SelectedIndex <> -1 Then ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        PropertyGrid1.SelectedObject = ListBox1.SelectedItem
    End Sub
End Class

''' <summary>
''' One connection profile as shown in the Hardware Manager's grid. A device is written to the
''' profile line when its window is shown or it is connected.
''' </summary>
Public Class HardwareProfile
    ''' <summary>
    ''' The backing fields hold no checks. Any value the grid accepts is written out as it stands.
    ''' </summary>
    Private _Name As String
    Private _BelrivoShow As Boolean
    Private _BelrivoConnect As Boolean
    Private _BelrivoPort As String = ""
    Private _InnovateShow As Boolean
    Private _InnovateConnect As Boolean
    Private _InnovatePort As String = ""
    Private _RS232Show As Boolean
    Private _RS232Connect As Boolean
    ''' <summary>
    ''' RS-232 fields start from the saved serial settings, so a new profile carries them. Belrivo
    ''' and Innovate ports start empty.
    ''' </summary>
    Private _RS232Port As String = My.Settings.RS232PortName
    Private _RS232Baud As String = My.Settings.RS232PortBaud
    Private _RS232DataBits As Integer = My.Settings.RS232PortDataBits
    Private _RS232Parity As Parity = My.Settings.RS232PortParity
    Private _RS232StopBits As StopBits = My.Settings.RS232PortStopBits

    <Category("Profile"), DisplayName("Name")> Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    <Category("Belrivo Products"), DisplayName("Show Window")> Public Property BelrivoShow() As Boolean
        Get
            Return _BelrivoShow
        End Get
        Set(ByVal value As Boolean)
            _BelrivoShow = value
        End Set
    End Property

    <Category("Belrivo Products"), DisplayName("Connect")> Public Property BelrivoConnect() As Boolean
        Get
            Return _BelrivoConnect
        End Get
        Set(ByVal value As Boolean)
            _BelrivoConnect = value
        End Set
    End Property

    <Category("Belrivo Products"), DisplayName("Port Name"), TypeConverter(GetType(RS232COMPort))> Public Property BelrivoPort() As String
        Get
            Return _BelrivoPort
        End Get
        Set(ByVal value As String)
            _BelrivoPort = value
        End Set
    End Property

    <Category("Innovate Motorsports"), DisplayName("Show Window")> Public Property InnovateShow() As Boolean
        Get
            Return _InnovateShow
        End Get
        Set(ByVal value As Boolean)
            _InnovateShow = value
        End Set
    End Property

    <Category("Innovate Motorsports"), DisplayName("Connect")> Public Property InnovateConnect() As Boolean
        Get
            Return _InnovateConnect
        End Get
        Set(ByVal value As Boolean)
            _InnovateConnect = value
        End Set
    End Property

    <Category("Innovate Motorsports"), DisplayName("Port Name"), Description("The MTS port name, as listed in the Innovate panel.")> Public Property InnovatePort() As String
        Get
            Return _InnovatePort
        End Get
        Set(ByVal value As String)
            _InnovatePort = value
        End Set
    End Property

    <Category("RS-232 Data"), DisplayName("Show Window")> Public Property RS232Show() As Boolean
        Get
            Return _RS232Show
        End Get
        Set(ByVal value As Boolean)
            _RS232Show = value
        End Set
    End Property

    <Category("RS-232 Data"), DisplayName("Connect")> Public Property RS232Connect() As Boolean
        Get
            Return _RS232Connect
        End Get
        Set(ByVal value As Boolean)
            _RS232Connect = value
        End Set
    End Property

    <Category("RS-232 Data"), DisplayName("Port Name"), TypeConverter(GetType(RS232COMPort))> Public Property RS232Port() As String
        Get
            Return _RS232Port
        End Get
        Set(ByVal value As String)
            _RS232Port = value
        End Set
    End Property

    <Category("RS-232 Data"), DisplayName("Baud Rate")> Public Property RS232Baud() As String
        Get
            Return _RS232Baud
        End Get
        Set(ByVal value As String)
            _RS232Baud = value
        End Set
    End Property

    <Category("RS-232 Data"), DisplayName("Data Bits")> Public Property RS232DataBits() As Integer
        Get
            Return _RS232DataBits
        End Get
        Set(ByVal value As Integer)
            _RS232DataBits = value
        End Set
    End Property

    <Category("RS-232 Data"), DisplayName("Parity")> Public Property RS232Parity() As Parity
        Get
            Return _RS232Parity
        End Get
        Set(ByVal value As Parity)
            _RS232Parity = value
        End Set
    End Property

    <Category("RS-232 Data"), DisplayName("Stop Bits")> Public Property RS232StopBits() As StopBits
        Get
            Return _RS232StopBits
        End Get
        Set(ByVal value As StopBits)
            _RS232StopBits = value
        End Set
    End Property

    ''' <summary>
    ''' Reads a profile line the way Select Connection does: device groups start every fourth field.
    ''' </summary>
    Public Sub New(ByVal iLine As String)
        ' Eight padding separators make sure that reading f(i + 7) for a group near the end cannot
        ' run past the array. For "Car;Innovate Motorsports;True;False;MTS1", there are 13 fields
        ' and UBound is 12, so the loop runs once with i = 1.
        Dim f As String() = Split(iLine & ";;;;;;;;", ";")
        Name = f(0)
        ' Groups are read every fourth field, which works because ToLine writes Belrivo and RS-232
        ' groups as eight fields and Innovate as four. A group of any other length would shift
        ' every device after it.
        For i As Integer = 1 To UBound(f) - 8 Step 4
            ' Any other text at a group position, such as an RS-232 baud field, matches no case
            ' and is skipped.
            Select Case f(i)
                Case "Belrivo Products"
                    ' Flags are true only for the exact text "True", which is how ToLine writes a
                    ' Boolean. Anything else, including an empty field, reads as False.
                    BelrivoShow = (f(i + 1) = "True") : BelrivoConnect = (f(i + 2) = "True") : BelrivoPort = f(i + 3)
                Case "Innovate Motorsports"
                    InnovateShow = (f(i + 1) = "True") : InnovateConnect = (f(i + 2) = "True") : InnovatePort = f(i + 3)
                Case "RS-232 Data"
                    RS232Show = (f(i + 1) = "True") : RS232Connect = (f(i + 2) = "True") : RS232Port = f(i + 3)
                    ' Val turns an empty or non-numeric field into 0. That 0 is stored as data
                    ' bits and converted to the Parity and StopBits values numbered 0.
                    RS232Baud = f(i + 4) : RS232DataBits = Val(f(i + 5)) : RS232Parity = Val(f(i + 6)) : RS232StopBits = Val(f(i + 7))
            End Select
        Next
    End Sub

    Public Function ToLine() As String
        Dim iLine As String = Name
        ' A device is written only when Show or Connect is set. Otherwise its port settings are
        ' dropped, and on reload RS-232 falls back to the saved serial settings. The four
        ' separators pad the Belrivo group to eight fields, so the next group lands on a multiple
        ' of four.
        If BelrivoShow Or BelrivoConnect Then iLine &= ";Belrivo Products;" & BelrivoShow & ";" & BelrivoConnect & ";" & BelrivoPort & ";;;;"
        If InnovateShow Or InnovateConnect Then iLine &= ";Innovate Motorsports;" & InnovateShow & ";" & InnovateConnect & ";" & InnovatePort
        ' Parity and stop bits are written as their numbers so that the Val reads in the
        ' constructor can restore them.
        If RS232Show Or RS232Connect Then iLine &= ";RS-232 Data;" & RS232Show & ";" & RS232Connect & ";" & RS232Port & ";" & RS232Baud & ";" & RS232DataBits & ";" & CInt(RS232Parity) & ";" & CInt(RS232StopBits)
        Return iLine
    End Function

    ''' <summary>
    ''' The list box shows each profile by this name, so an empty name shows as a blank entry.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
