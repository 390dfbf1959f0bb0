Imports System.ComponentModel
Imports System.IO.Ports

''' <summary>
''' Grid wrapper over the My.Settings that frmRS232 reads when it opens its port.
''' </summary>
Public Class pRS232
    ''' <summary>
    ''' The TypeConverter attribute gives this property the port-name dropdown from RS232COMPort
    ''' below. The getter and setter go straight to My.Settings, so an edit in the grid changes the
    ''' setting at once and this class keeps no copy of it.
    ''' </summary>
    <DisplayName("Port Name"), Category("Port Settings"), TypeConverter(GetType(RS232COMPort)), Description("Set to the correct Port for RS-232 connection.  Select from available Port Names, or overwrite with any specific name.")> _
    Public Property PortName() As String
        Get
            Return My.Settings.RS232PortName
        End Get
        Set(ByVal value As String)
            My.Settings.RS232PortName = value
        End Set
    End Property
    ''' <summary>
    ''' The value is kept as the stored text, so the grid accepts any string here and does no
    ''' numeric check on it.
    ''' </summary>
    <DisplayName("Baud Rate"), Category("Port Settings"), Description("Baud Rate")> _
    Public Property BaudRate() As String
        Get
            Return My.Settings.RS232PortBaud
        End Get
        Set(ByVal value As String)
            My.Settings.RS232PortBaud = value
        End Set
    End Property
    <DisplayName("Data Bits"), Category("Port Settings"), Description("Data Bits")> _
    Public Property DataBits() As Integer
        Get
            Return My.Settings.RS232PortDataBits
        End Get
        Set(ByVal value As Integer)
            My.Settings.RS232PortDataBits = value
        End Set
    End Property
    ''' <summary>
    ''' Parity and StopBits are System.IO.Ports enums, so the grid lists their member names to
    ''' choose from.
    ''' </summary>
    <DisplayName("Parity"), Category("Port Settings"), Description("Parity")> _
    Public Property Parity() As Parity
        Get
            Return My.Settings.RS232PortParity
        End Get
        Set(ByVal value As Parity)
            My.Settings.RS232PortParity = value
        End Set
    End Property
    <DisplayName("Stop Bits"), Category("Port Settings"), Description("Stop Bits")> _
    Public Property StopBits() As StopBits
        Get
            Return My.Settings.RS232PortStopBits
        End Get
        Set(ByVal value As StopBits)
            My.Settings.RS232PortStopBits = value
        End Set
    End Property
End Class

''' <summary>
''' Offers the current serial port names in a dropdown and still accepts any typed name.
''' </summary>
Public Class RS232COMPort
    Inherits StringConverter
    ''' <summary>
    ''' Returning True makes the grid show a dropdown for this property.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' Port names are read afresh each time the list is asked for, so ports added or removed
        ' since the last look show up. With no ports present, the list is empty.
        Return New StandardValuesCollection(SerialPort.GetPortNames())
    End Function
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        ' Returning False keeps the field editable, so a name that is not in the list can still be
        ' typed.
        Return False
    End Function
End Class
