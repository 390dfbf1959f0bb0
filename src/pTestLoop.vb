' Adapts the loop-test form's SerialPort1 for a PropertyGrid. Each property reads and writes the
' port of the default frmLoopTest instance directly, with no stored copy, so an edit changes the
' port itself. The TESTCOMPort converter offers the ports present when the dropdown opens and also
' accepts typed names.
Imports System.ComponentModel
Imports System.IO.Ports

Public Class pTestLoop
    <DisplayName("Port Name"), Category("Port Settings"), TypeConverter(GetType(TESTCOMPort)), Description("Set to the correct Port for connection.  Select from available Port Names, or overwrite with any specific name.")> _
    Public Property ECUPortName() As String
        Get
            Return frmLoopTest.SerialPort1.PortName
        End Get
        Set(ByVal value As String)
            ' SerialPort refuses a new PortName while open; the form closes the port after each
            ' reply, so edits take effect between rounds.
            frmLoopTest.SerialPort1.PortName = value
        End Set
    End Property
    <DisplayName("Baud Rate"), Category("Port Settings"), Description("Baud Rate")> _
    Public Property DataloggingBaudRate() As String
        Get
            ' BaudRate is an Integer shown as text, so the value is converted implicitly;
            ' non-numeric or non-positive input throws, and the grid reports the error.
            Return frmLoopTest.SerialPort1.BaudRate
        End Get
        Set(ByVal value As String)
            frmLoopTest.SerialPort1.BaudRate = value
        End Set
    End Property
    <DisplayName("Parity"), Category("Port Settings"), Description("Parity")> _
    Public Property Parity() As Parity
        Get
            ' An enum type makes the grid offer every Parity value as a dropdown.
            Return frmLoopTest.SerialPort1.Parity
        End Get
        Set(ByVal value As Parity)
            frmLoopTest.SerialPort1.Parity = value
        End Set
    End Property
    <DisplayName("Data Bits"), Category("Port Settings"), Description("Data Bits")> _
    Public Property DataBits() As Integer
        Get
            Return frmLoopTest.SerialPort1.DataBits
        End Get
        Set(ByVal value As Integer)
            ' SerialPort accepts only 5 to 8 data bits and throws for other values.
            frmLoopTest.SerialPort1.DataBits = value
        End Set
    End Property
    <DisplayName("Stop Bits"), Category("Port Settings"), Description("Stop Bits")> _
    Public Property StopBits() As StopBits
        Get
            Return frmLoopTest.SerialPort1.StopBits
        End Get
        Set(ByVal value As StopBits)
            ' SerialPort throws for StopBits.None, although the grid lists it.
            frmLoopTest.SerialPort1.StopBits = value
        End Set
    End Property
End Class

Public Class TESTCOMPort
    Inherits StringConverter
    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim ports As Array = SerialPort.GetPortNames()
        Return New StandardValuesCollection(ports)
    End Function

    ''' <summary>
    ''' False keeps typed port names that are not in the list.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return False
    End Function
End Class
