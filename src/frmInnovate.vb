' Lists the Innovate MTS ports in PortList, connects to one chosen by name, and turns the streamed
' input samples into readable values. ConnectMts finds and opens the port. The MTS1
' ConnectionEvent then writes the input names into DataGridView1 and starts streaming, and each
' NewData event converts raw samples according to input type and function. Values and units go
' both to grid columns 1 and 2 and to frmMain's Innovate_Data and Innovate_Unit arrays at the same
' index. The fields icount and n are scratch counters that several methods share and overwrite,
' and the grid must already hold its eight rows when data arrives.
Imports MTSSDKLib

Public Class frmInnovate

    ''' <summary>
    ''' When True, ConnectMts searches for the port named in Innovate_COM instead of the saved port
    ''' name.
    ''' </summary>
    Public Innovate_COM_Override As Boolean = False
    Public Innovate_COM As String = ""
    ''' <summary>
    ''' Counts NewData events since the last display update. It is reset to zero when streaming
    ''' starts and after each update.
    ''' </summary>
    Private SampleCount As Long
    ''' <summary>
    ''' The SDK object works like a cursor: CurrentPort or CurrentInput is set first, and then
    ''' properties such as PortName or InputSample read that item.
    ''' </summary>
    Private WithEvents MTS1 As New MTSSDKLib.MTS
    Private icount, n As Integer
    Private sample As Integer
    ''' <summary>
    ''' Writes each input's name into column 0 of its grid row, capped at eight inputs to match the
    ''' grid's rows. icount ends as the last index, or as -1 when the device reports no inputs.
    ''' </summary>
    Private Sub BuildInputCharts()
        Try
            icount = MTS1.InputCount
            If icount <> 0 Then
                If icount > 8 Then icount = 8 'Ensure count limited to 8 inputs
                icount = icount - 1
                For intIndex As Integer = 0 To icount
                    MTS1.CurrentInput = intIndex
                    DataGridView1.Item(0, intIndex).Value = MTS1.InputName

                    If MTS1.InputType = 1 Then
                    ElseIf MTS1.InputType = 2 Then
                    End If
                Next
            Else
                icount = -1
            End If
        Catch ex As Exception
            frmMain.WriteErrorLog("frmInnovate-Error BuildInputCharts", ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Fills PortList with every port name and selects the first one. With no ports it shows a
    ''' notice on frmMain's dock panel and disables connecting, which lets VisibleChanged try again
    ''' later.
    ''' </summary>
    Private Sub setup_Port_List()
        n = MTS1.PortCount
        Dim i As Integer

        If n = 0 Then
            NotificationManager.Show(frmMain.DockPanel1, "No MTS Ports found!", System.Drawing.Color.Red, 800)
            ConnectToolStripButton.Enabled = False
            PortList.Enabled = False
            Exit Sub
        End If

        PortList.Items.Clear()

        n = n - 1
        For i = 0 To n
            MTS1.CurrentPort = i
            PortList.Items.Add(MTS1.PortName)
        Next

        ConnectToolStripButton.Enabled = True
        PortList.Enabled = True

        PortList.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Adds the eight empty rows that BuildInputCharts and MTS1_NewData index into, before the port
    ''' list is built.
    ''' </summary>
    Private Sub frmInnovate_Load() Handles Me.Load

        Dim myNewRow As DataGridViewRow
        Dim cell As DataGridViewTextBoxCell

        For i As Integer = 0 To 7
            myNewRow = New DataGridViewRow
            cell = New DataGridViewTextBoxCell
            cell.Value = ""
            myNewRow.Cells.Add(cell)
            DataGridView1.Rows.Add(myNewRow)
        Next

        setup_Port_List()
    End Sub
    Private Sub frmInnovate_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Runs only when the form is shown while connecting is disabled, the state left after
            ' no ports were found. It rebuilds the eight grid rows and re-reads the port list.
            If ConnectToolStripButton.Enabled = False Then

                n = MTS1.PortCount
                ' Both controls are enabled before the port check, and the zero-port branch below
                ' turns them off again.
                ConnectToolStripButton.Enabled = True
                PortList.Enabled = True

                Dim myNewRow As DataGridViewRow
                Dim cell As DataGridViewTextBoxCell

                DataGridView1.Rows.Clear()
                For i As Integer = 0 To 7
                    myNewRow = New DataGridViewRow
                    cell = New DataGridViewTextBoxCell
                    cell.Value = ""
                    myNewRow.Cells.Add(cell)
                    DataGridView1.Rows.Add(myNewRow)
                Next

                If n = 0 Then
                    NotificationManager.Show(Me, "No MTS Ports found!", System.Drawing.Color.Red, 800)
                    ConnectToolStripButton.Enabled = False
                    PortList.Enabled = False
                    Exit Sub
                End If

                PortList.Items.Clear()

                n = n - 1
                For j As Integer = 0 To n
                    MTS1.CurrentPort = j
                    PortList.Items.Add(MTS1.PortName)
                Next

                PortList.SelectedIndex = 0

            End If

        End If

    End Sub
    ''' <summary>
    ''' Scans the ports for one whose name matches the target and opens it; the selection in
    ''' PortList is not used. If no name matches, nothing is opened and the labels stay as they
    ''' were.
    ''' </summary>
    Private Sub ConnectMts()
        Dim SearchingName As String = ""
        Dim blFound As Boolean = False
        Try
            n = MTS1.PortCount()

            If n = 0 Then
                NotificationManager.Show(Me, "No MTS Ports found!", System.Drawing.Color.Red, 1800)
                Exit Sub
            End If

            n = n - 1
            For intIndex As Integer = 0 To n
                MTS1.CurrentPort = intIndex

                If Innovate_COM_Override = False Then
                    SearchingName = My.Settings.InnovatePortName
                Else
                    ' The override is one-shot. It is cleared once the search ends, so later
                    ' connects go back to My.Settings.InnovatePortName. An empty Innovate_COM
                    ' returns before connecting or changing the labels.
                    If Innovate_COM = "" Then
                        Innovate_COM_Override = False
                        Exit Sub
                    Else
                        SearchingName = Innovate_COM
                    End If
                End If

                If SearchingName = MTS1.PortName Then
                    blFound = True
                    Exit For
                End If

            Next intIndex
            Innovate_COM_Override = False

            If blFound Then

                MTS1.Connect()
                ' With InnovateDoubleConnect set, the port is closed and reopened straight after
                ' the first connect.
                If My.Settings.InnovateDoubleConnect = True Then
                    MTS1.Disconnect()
                    MTS1.Connect()
                End If

                ' The labels change here, before ConnectionEvent reports the result; a failing
                ' result later resets them through DisconnectMts.
                PortLabel.Text = "Connected"
                StatusLabel.Text = "Streaming"
            End If

        Catch ex As Exception
            ' Any exception from the SDK is shown to the user in full rather than written to the
            ' error log.
            MsgBox(ex.ToString)
        End Try

    End Sub
    Private Sub DisconnectMts()

        MTS1.Disconnect()
        PortLabel.Text = "Not Connected"
        StatusLabel.Text = "Not Connected"
    End Sub
    ''' <summary>
    ''' A timeout reported by the SDK closes the port and resets both labels.
    ''' </summary>
    Private Sub MTS1_ConnectionError() Handles MTS1.ConnectionError
        MsgBox("Connection Timeout")
        DisconnectMts()
    End Sub
    ''' <summary>
    ''' A Result of 0 means success: the input names are loaded, the throttle counter is reset and
    ''' streaming starts. A Result of -1 or any other code is reported, and the port is closed.
    ''' </summary>
    Private Sub MTS1_ConnectionEvent(ByVal Result As Long) Handles MTS1.ConnectionEvent
        Try
            If Result = 0 Then
                BuildInputCharts()
                SampleCount = 0
                MTS1.StartData()

            ElseIf Result = -1 Then

                MsgBox("No MTS Data detected")
                DisconnectMts()
            Else
                MsgBox("Connect Error: " & Format(Result))
                DisconnectMts()
            End If

        Catch ex As Exception
            frmMain.WriteErrorLog("frmInnovate-Error MTS1_ConnectionEvent", ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Only every third event updates the display. SampleCount goes 1, 2, 3 and is then reset to 0
    ''' after the update, so the first two events of each group end without reading any samples.
    ''' </summary>
    Private Sub MTS1_NewData() Handles MTS1.NewData

        Dim d As Double
        Try
            icount = MTS1.InputCount
            If icount > 0 Then

                SampleCount = SampleCount + 1

                If SampleCount >= 3 Then

                    ' The grid has exactly eight rows, added in frmInnovate_Load, so an input index above
                    ' 7 would fall outside DataGridView1.
                    If icount > 8 Then icount = 8 'Ensure count limited to 8 inputs

                    icount = icount - 1
                    For intIndex As Integer = 0 To icount

                        MTS1.CurrentInput = intIndex
                        sample = MTS1.InputSample
                        DataGridView1.Item(2, intIndex).Value = MTS1.InputUnit
                        frmMain.Innovate_Unit(intIndex) = MTS1.InputUnit
                        If MTS1.InputType = 2 Then
                            If MTS1.InputFunction = 9 Then
                                ' Scales a 10-bit sample linearly over the input's range. With min
                                ' 0, max 100 and sample 512, d = 100 * 512 / 1024 + 0 = 50.0.
                                d = MTS1.InputMaxValue - MTS1.InputMinValue
                                d = d * sample / 1024
                                d = d + MTS1.InputMinValue
                                DataGridView1.Item(1, intIndex).Value = Format(d, "0.0")
                                frmMain.Innovate_Data(intIndex) = Format(d, "0.0")
                            Else
                                d = MTS1.InputMaxValue - MTS1.InputMinValue
                                d = d * sample / 1024
                                d = d + MTS1.InputMinValue
                                DataGridView1.Item(1, intIndex).Value = Format(d, "0.0")
                                frmMain.Innovate_Data(intIndex) = Format(d, "0.0")

                            End If

                        ElseIf MTS1.InputType = 1 Then
                            If MTS1.InputFunction = 0 Then
                                ' The sample is read in thousandths, offset by 0.5, scaled by the
                                ' AFR multiplier and clamped to the range 7.35 to 22.39. Sample
                                ' 1500 with multiplier 10 gives (1.5 + 0.5) * 10 = 20.00.
                                d = sample
                                d = d / 1000
                                d = d + 0.5
                                d = d * MTS1.InputAFRMultiplier
                                If d > 22.39 Then d = 22.39
                                If d < 7.35 Then d = 7.35
                                DataGridView1.Item(1, intIndex).Value = Format(d, "0.00")
                                frmMain.Innovate_Data(intIndex) = Format(d, "0.00")
                            ElseIf MTS1.InputFunction = 1 Then
                                ' Applies the same conversion as function 0 but without the clamp.
                                d = sample
                                d = d / 1000
                                d = d + 0.5
                                d = d * MTS1.InputAFRMultiplier
                                DataGridView1.Item(1, intIndex).Value = Format(d, "0.00")
                                frmMain.Innovate_Data(intIndex) = Format(d, "0.00")
                            Else
                                ' Unknown functions get no value. The unit column shows the
                                ' function number instead, and column 1 keeps its earlier value.
                                DataGridView1.Item(2, intIndex).Value = "Func: " & Format(MTS1.InputFunction)
                                frmMain.Innovate_Unit(intIndex) = "Func: " & Format(MTS1.InputFunction)
                            End If
                        ElseIf MTS1.InputType = 0 Then
                            If MTS1.InputFunction = 0 Then
                                ' Shown as a plain value to three decimals: sample 500 gives 500 /
                                ' 1000 + 0.5 = 1.000.
                                d = sample
                                d = d / 1000
                                d = d + 0.5
                                DataGridView1.Item(1, intIndex).Value = Format(d, "0.000")
                                frmMain.Innovate_Data(intIndex) = Format(d, "0.000")
                            ElseIf MTS1.InputFunction = 1 Then
                                d = sample
                                d = d / 1000
                                d = d + 0.5
                                d = d * MTS1.InputAFRMultiplier
                                DataGridView1.Item(1, intIndex).Value = Format(d, "0.00")
                                frmMain.Innovate_Data(intIndex) = Format(d, "0.00")
                            Else
                                DataGridView1.Item(2, intIndex).Value = "Func: " & Format(MTS1.InputFunction)
                                frmMain.Innovate_Unit(intIndex) = "Func: " & Format(MTS1.InputFunction)
                            End If
                        End If
                    Next
                    SampleCount = 0
                End If
            End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' The checked state decides the action. Unchecked disconnects and colours frmMain's menu item
    ''' red; checked runs ConnectMts and colours the item lime.
    ''' </summary>
    Private Sub ConnectToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripButton.Click
        If ConnectToolStripButton.Checked = False Then
            DisconnectMts()
            frmMain.InnovateMotorsportsToolStripMenuItem.ForeColor = Color.Red
        ElseIf ConnectToolStripButton.Checked = True Then
            ConnectMts()
            frmMain.InnovateMotorsportsToolStripMenuItem.ForeColor = Color.Lime
        End If

    End Sub
    ''' <summary>
    ''' Opens the shared options dialog modally, with a new pInnovate object in its property grid
    ''' and the left panel hidden.
    ''' </summary>
    Private Sub SettingsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripButton.Click
        frmAppOptions.SplitContainer1.Panel1Collapsed = True
        frmAppOptions.PropertyGrid1.SelectedObject = New pInnovate
        frmAppOptions.Text = "Innovate Settings"
        frmAppOptions.ShowDialog()
    End Sub
End Class
