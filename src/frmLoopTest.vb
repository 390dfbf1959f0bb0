''' <summary>
''' Sends the text typed in TextBox1 out of SerialPort1 and shows whatever comes back in TextBox2 as
''' ASCII, hex and decimal, with the time since sending. Button1 opens the port if needed, records
''' basetime and writes one byte per character. The port's DataReceived handler then runs on a
''' non-UI thread, reads the waiting bytes and formats them into the shared Data_Recieved field. It
''' hands display to the UI thread with BeginInvoke and closes the port, so each click gives one
''' send-and-reply round. Port settings are edited through a PropertyGrid bound to pTestLoop.
''' </summary>
Public Class frmLoopTest
    Public Data_Sent() As Char
    Public Data_Recieved As String
    Public Send_Byte() As Byte
    Public Recieve_Byte() As Byte
    Private portActivity As String
    Public Delegate Sub PortDelegate()

    Private Sub frmLoopTest_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        PropertyGrid1.SelectedObject = New pTestLoop()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            If Not SerialPort1.IsOpen Then SerialPort1.Open()
            basetime = DateTime.Now
            TextBox2.Text = ""
            Dim textToSend As String
            textToSend = TextBox1.Text
            ' One byte per character, so Send_Byte has exactly as many slots as the loop below
            ' fills; empty text gives a zero-length array and a zero-byte write.
            ReDim Send_Byte(Len(textToSend) - 1)

            Dim unicodeBytesvar As Byte() = System.Text.Encoding.Unicode.GetBytes(textToSend)

            'convert unicode to ascii
            Dim intcounter As Integer = 0
            ' Unicode here is UTF-16 little-endian, two bytes per character with the low byte
            ' first, so even indices keep only the low byte: "A" gives 41 00 and sends 0x41, while
            ' a character above U+00FF loses its high byte.
            For i As Integer = 0 To unicodeBytesvar.Length - 1 Step 2
                Send_Byte(intcounter) = unicodeBytesvar(i)
                intcounter += 1
            Next
            SerialPort1.Write(Send_Byte, 0, UBound(Send_Byte) + 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Set by Button1 just before sending and read by the receive handler to time the reply.
    ''' </summary>
    Dim basetime As DateTime

    ''' <summary>
    ''' SerialPort raises this on a secondary thread, which is why the result goes through a field
    ''' and BeginInvoke instead of touching TextBox2 directly.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Try
            Dim hexText As String = ""
            Dim asciiText As String = ""
            Dim decimalText As String = ""
            Dim cnt As Integer
            cnt = SerialPort1.BytesToRead

            ' The event can fire with nothing left to read, and a count of zero would make the
            ' array bounds -1.
            If cnt = 0 Then Exit Sub
            Dim receivedBytes(cnt - 1) As Byte

            SerialPort1.Read(receivedBytes, 0, cnt)
            For Each _byte As Byte In receivedBytes
                asciiText = asciiText & ChrW(_byte)
                ' Each byte is padded to two hex digits, e.g. 10 becomes "0A"; the decimal text
                ' has no separator, so bytes 1 and 23 read as "123".
                hexText = hexText & (Conversion.Hex(_byte).PadLeft(2, "0"c))
                decimalText = decimalText & _byte.ToString
            Next
            ' Drops anything that arrived after Read, so only the first batch is shown.
            SerialPort1.DiscardInBuffer()
            ' Ticks are 100-nanosecond units.
            Dim elapsed = DateTime.Now - basetime
            Data_Recieved = "Ascii: " & asciiText & vbCrLf & "Hex: " & hexText & vbCrLf & "Decimal: " & decimalText _
            & vbCrLf & elapsed.Ticks & " ticks" & " (" & CLng(elapsed.TotalMilliseconds) & " ms)"
            Dim P1 As PortDelegate = AddressOf Write_Data
            ' BeginInvoke queues Write_Data and returns at once; the UI thread reads Data_Recieved
            ' later.
            Me.BeginInvoke(P1)
            ' Closing here is why Button1 checks IsOpen and reopens the port on each click.
            SerialPort1.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Public Sub Write_Data()
        TextBox2.Text = Data_Recieved
    End Sub

    Private Delegate Sub PortActivityDelegate()
    Private Sub ShowPortActivity()
        ' Re-enters itself on the UI thread, where portActivity picks the lamps: "TX" lights
        ' OvalShape1 green, "RX" lights OvalShape2 green, "Text" sets both red and copies the
        ' received text.
        If Me.InvokeRequired Then
            Me.Invoke(New PortActivityDelegate(AddressOf ShowPortActivity))
        Else
            Select Case portActivity
                Case "Text"
                    TextBox2.Text = Data_Recieved


                    OvalShape1.FillColor = Color.Red
                    OvalShape2.FillColor = Color.Red
                Case "TX"

                    OvalShape1.FillColor = Color.Green
                    OvalShape2.FillColor = Color.Red
                Case "RX"

                    OvalShape2.FillColor = Color.Green
                    OvalShape1.FillColor = Color.Red
            End Select 'the thread returns to where he invoked the delegate (or me.invoke in this case)
        End If


    End Sub
End Class
