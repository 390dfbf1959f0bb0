' Exposes two Innovate connection settings for editing in a PropertyGrid, storing them in
' My.Settings instead of in fields. The InnovateCOMPort converter gives the port name a dropdown
' of the ports present when it opens, and it still accepts typed names.
Imports System.ComponentModel
Imports System.IO.Ports

Public Class pInnovate
    <TypeConverter(GetType(InnovateCOMPort))> _
    <Description("Set to the correct Port for Innovate MTS connection.  Select from available Port Names, or overwrite with any specific name.")> _
    <Category("Port Settings")> _
    <DisplayName("Port Name")> _
    Public Property PortName() As String
        Get
            ' Reads straight from My.Settings, so the grid always shows the stored value.
            Return My.Settings.InnovatePortName
        End Get
        Set(ByVal value As String)
            My.Settings.InnovatePortName = value
        End Set
    End Property

    <Description("Double connect is used if units between LM Programmer and the Serial Stream are not correct.")> _
    <Category("Port Settings")> _
    <DisplayName("Double Connect")> _
    Public Property DoubleConnect() As Boolean
        Get
            Return My.Settings.InnovateDoubleConnect
        End Get
        Set(ByVal value As Boolean)
            My.Settings.InnovateDoubleConnect = value
        End Set
    End Property

End Class


Public Class InnovateCOMPort
    Inherits StringConverter
    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' Queried each time the dropdown opens, so newly attached ports appear.
        Dim ports As Array = SerialPort.GetPortNames()
        Return New StandardValuesCollection(ports)
    End Function

    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        ' False lets the grid accept a typed name not in the list.
        Return False
    End Function
End Class
