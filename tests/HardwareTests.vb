Imports System.IO
Imports System.Threading

''' <summary>
''' The Hardware menu: connection profiles, the Innovate panel on the MTS stand-in, and the serial
''' panels (RS-232, Belrivo, Loopback Test), which run here up to the port and report its failure.
''' </summary>
<Collection("App")>
Public Class HardwareTests

    ''' <summary>
    ''' Reads the application's Error.log from the user folder. It returns an empty string when the
    ''' file does not exist yet, so tests can assert on logged entries with Contains without first
    ''' checking for the file.
    ''' </summary>
    Private Shared Function ErrorLog() As String
        Dim log = UI(Function() Main.userFolder) & "\Error.log"
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    ''' <summary>
    ''' Opens a settings dialog through the given action and captures the object in the app options
    ''' property grid before closing the dialog. Callers can then check its type and set its
    ''' properties after the dialog is gone. The result stays Nothing if the dialog callback never
    ''' runs.
    ''' </summary>
    Private Shared Function SettingsPage(opener As Action) As Object
        Dim shown As Object = Nothing
        AppHost.Modal(opener, Sub(d)
                                  shown = Frm.frmAppOptions.PropertyGrid1.SelectedObject
                                  d.Close()
                              End Sub)
        Return shown
    End Function

    <Fact>
    Public Sub HardwareManager_InnovateProfile_SelectConnectionConnects_DisconnectAllDisconnects()
        ' The profile's fields are set on the object selected in the Connection Manager grid after
        ' Add. The saved file is checked only once the dialog has closed.
        AppHost.Modal(Sub() Main.ConnectionManagerToolStripMenuItem.PerformClick(),
                      Sub(d)
                          Press(d, "Add")
                          Dim profile = CType(Frm.frmHardwareManager.PropertyGrid1.SelectedObject, HardwareProfile)
                          profile.Name = "Wideband"
                          profile.InnovateShow = True
                          profile.InnovateConnect = True
                          profile.InnovatePort = "MTS Stand-in"
                          d.Close()
                      End Sub)
        ' The saved line joins the name, device, show flag, connect flag and port with semicolons,
        ' in that order. These match the four properties set above plus the device name.
        Assert.Contains("Wideband;Innovate Motorsports;True;True;MTS Stand-in", File.ReadAllLines(UI(Function() Frm.frmHardwareManager.iHardwareFile)))
        ' Choosing the profile from Select Connection must both show the Innovate panel and check
        ' its Connect button, because InnovateShow and InnovateConnect were both set to True.
        UI(Sub() Main.SelectConnectionToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Wideband").PerformClick())
        Assert.True(UI(Function() Frm.frmInnovate.Visible AndAlso Frm.frmInnovate.ConnectToolStripButton.Checked))
        ' Values arrive after the connection is made, so the test polls until the first unit reads
        ' "Lambda" rather than asserting right away.
        WaitFor(Function() Main.Innovate_Unit(0) = "Lambda", "no Innovate unit")

        UI(Sub() Main.DisconnectAllDevicesToolStripMenuItem.PerformClick())
        Assert.False(UI(Function() Frm.frmInnovate.ConnectToolStripButton.Checked))
        Assert.Equal("Not Connected", UI(Function() Frm.frmInnovate.PortLabel.Text))

        AppHost.Modal(Sub() Main.ConnectionManagerToolStripMenuItem.PerformClick(),
                      Sub(d)
                          ' Selects the last list entry and relies on the new "Wideband" profile
                          ' being last. The assertion after closing confirms the menu no longer
                          ' lists it.
                          Frm.frmHardwareManager.ListBox1.SelectedIndex = Frm.frmHardwareManager.ListBox1.Items.Count - 1
                          Press(d, "Remove")
                          d.Close()
                      End Sub)
        Assert.DoesNotContain("Wideband", UI(Function() Main.SelectConnectionToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList()))
    End Sub

    <Fact>
    Public Sub SelectConnection_ReadsEachDevicesOwnPortFields_WhenBelrivoIsNotFirst()
        ' The hardware file is overwritten directly here and emptied at the end, with loadHardware
        ' called after each write so the menu follows the file. Without the cleanup, the "Both"
        ' profile would remain for later tests in the App collection.
        Dim hcm = UI(Function() Frm.frmHardwareManager.iHardwareFile)
        ' The RS-232 fields come first and the Belrivo fields follow. A reader that took the port
        ' from a fixed position would hand /dev/ttyRS to the Belrivo panel, whereas the assertion
        ' below expects its own /dev/ttyBELRIVO.
        File.WriteAllLines(hcm, {"Both;RS-232 Data;False;False;/dev/ttyRS;9600;8;0;1;Belrivo Products;False;True;/dev/ttyBELRIVO;;;;"})
        UI(Sub() Main.loadHardware())
        ' Answer wraps clicks that may show a message. The panel failure tests below show it
        ' returning that message's text.
        Answer(Sub() Main.SelectConnectionToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Both").PerformClick())
        Assert.Equal("/dev/ttyBELRIVO", UI(Function() Frm.frmBelrivo.SerialPort1.PortName))
        ' The Connect button toggles, so it is pressed only when checked. Pressing it
        ' unconditionally could turn a connection on instead of off.
        Answer(Sub() If Frm.frmBelrivo.ConnectToolStripButton.Checked Then Frm.frmBelrivo.ConnectToolStripButton.PerformClick())
        File.WriteAllText(hcm, "")
        UI(Sub() Main.loadHardware())
    End Sub

    <Fact>
    Public Sub InnovatePanel_ConnectShowsScaledLiveValues_DisconnectStops()
        UI(Sub()
               ' The port setting is written before the menu click so the panel opens on this
               ' port. A connection left by an earlier test is dropped first, so the Connect click
               ' below starts fresh.
               Global.Tuner_Express.My.Settings.InnovatePortName = "MTS Stand-in"
               Main.InnovateMotorsportsToolStripMenuItem.PerformClick()
               If Frm.frmInnovate.ConnectToolStripButton.Checked Then Frm.frmInnovate.ConnectToolStripButton.PerformClick()
           End Sub)
        ' The panel's port list holds exactly one name, this port.
        Assert.Equal({"MTS Stand-in"}, UI(Function() Frm.frmInnovate.PortList.Items.Cast(Of String).ToArray()))
        UI(Sub() Frm.frmInnovate.ConnectToolStripButton.PerformClick())
        ' Row 1's unit column reading "Volts" means both rows are filled. Only then are two rows
        ' by three columns (name, value, unit) copied out.
        WaitFor(Function() Frm.frmInnovate.DataGridView1.Item(2, 1).Value = "Volts", "no Innovate values")
        Dim grid = UI(Function() Enumerable.Range(0, 2).Select(Function(r) Enumerable.Range(0, 3).Select(Function(c) CStr(Frm.frmInnovate.DataGridView1.Item(c, r).Value)).ToArray()).ToArray())
        Assert.Equal("LM-2 Lambda", grid(0)(0))
        Assert.Equal("Lambda", grid(0)(2))
        Assert.Equal("LM-2 Aux 1", grid(1)(0))
        ' Lambda input (type 0, function 0): sample / 1000 + 0.5, three decimals; the stand-in's
        ' samples give 0.7..1.3. Aux input (type 2, function 9): 0..5 V, one decimal.
        Assert.Matches("^[01]\.\d{3}$", grid(0)(1))
        Assert.InRange(CDbl(grid(0)(1)), 0.7, 1.3)
        Assert.Matches("^\d\.\d$", grid(1)(1))
        ' The panel's lambda text is the same string stored in Main.Innovate_Data(0), the array
        ' the math channel test below reads from.
        Assert.Equal(grid(0)(1), UI(Function() Main.Innovate_Data(0)))
        Assert.Equal("Connected", UI(Function() Frm.frmInnovate.PortLabel.Text))

        ' A second click on the toggle disconnects.
        UI(Sub() Frm.frmInnovate.ConnectToolStripButton.PerformClick())
        Assert.Equal("Not Connected", UI(Function() Frm.frmInnovate.StatusLabel.Text))
        ' Innovate_Data(0) is sampled, then compared again after half a second. Any change would
        ' mean data still arrived after the disconnect.
        Dim last = UI(Function() Main.Innovate_Data(0))
        Thread.Sleep(500)
        Assert.Equal(last, UI(Function() Main.Innovate_Data(0)))
    End Sub

    <Fact>
    Public Sub MathChannel_GetsAnInnovateValueByItsNumber()
        UI(Sub()
               Global.Tuner_Express.My.Settings.InnovatePortName = "MTS Stand-in"
               Main.InnovateMotorsportsToolStripMenuItem.PerformClick()
               ' Unlike the panel test, this connects only when not yet connected, so the
               ' connection is live when the math file is loaded.
               If Not Frm.frmInnovate.ConnectToolStripButton.Checked Then Frm.frmInnovate.ConnectToolStripButton.PerformClick()
           End Sub)
        ' Waits for a first Innovate value so the math channel has something to read.
        WaitFor(Function() Main.Innovate_Data(0) <> "", "no Innovate values")
        ' A random file name in the temp folder keeps runs from sharing one math file.
        Dim vmc = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".vmc")
        ' The two-line script adds a channel named Lambda, then sets channel 0 to the Innovate
        ' value numbered "0".
        File.WriteAllText(vmc, "Call File.addMathChannel(""Lambda"")" & vbLf & "Call File.setMathValue(File.getInnovateValue(""0""), 0)")
        UI(Sub()
               Frm.frmDatalogger.mathFileLocation = vmc
               Frm.frmDatalogger.LoadMathFile()
               ' The Connect click here toggles the connection off after loading, so no live
               ' connection is left for later tests.
               Frm.frmInnovate.ConnectToolStripButton.PerformClick()
           End Sub)
        ' The 0.7 to 1.3 range is the same one the panel test checks for the scaled lambda value.
        Assert.InRange(CDbl(UI(Function() Frm.frmDatalogger.mathDataArray(0, 1))), 0.7, 1.3)
    End Sub

    <Fact>
    Public Sub HardwareManager_RS232Profile_SelectConnectionConnects_DisconnectAllDisconnects()
        Dim hcm = UI(Function() Frm.frmHardwareManager.iHardwareFile)
        ' The profile has show and connect both True on /dev/ttyS0, and its trailing fields are
        ' left empty.
        File.WriteAllLines(hcm, {"Serial;RS-232 Data;True;True;/dev/ttyS0;;;;"})
        UI(Sub()
               Main.loadHardware()
               ' A channel row is added when the grid is empty, because the panel refuses to
               ' connect without channels, as the RS-232 failure test below shows.
               If Frm.frmRS232.DataGridView1.RowCount = 0 Then Frm.frmRS232.DataGridView1.Rows.Add()
           End Sub)
        Answer(Sub() Main.SelectConnectionToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Serial").PerformClick())
        Assert.True(UI(Function() Frm.frmRS232.RS232Port1.IsOpen AndAlso Frm.frmRS232.ConnectToolStripButton.Checked))
        Assert.Equal("Connected", UI(Function() Frm.frmRS232.PortLabel.Text))
        UI(Sub() Main.DisconnectAllDevicesToolStripMenuItem.PerformClick())
        ' OrElse makes either an open port or a still-checked button fail the check.
        Assert.False(UI(Function() Frm.frmRS232.RS232Port1.IsOpen OrElse Frm.frmRS232.ConnectToolStripButton.Checked))
        Assert.Equal("Not Connected", UI(Function() Frm.frmRS232.PortLabel.Text))
        File.WriteAllText(hcm, "")
        UI(Sub() Main.loadHardware())
    End Sub

    <Fact>
    Public Sub RS232Link_CloseFileDisconnectsThePort()
        ' A handler that links one channel to the RS-232 panel; RS232_Tx has nothing to send.
        Dim bin = TempCopy("Example.bin")
        ' The .vdh handler sits next to the copied .bin and is edited in place. An addRS232Channel
        ' call is inserted just before Identify_File = 1, and an RS232_Tx function returning
        ' "False" is appended.
        Dim vdh = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        File.WriteAllText(vdh, File.ReadAllText(vdh).Replace("    Identify_File = 1", "    Call File.addRS232Channel(""Lambda"")" & vbLf & "    Identify_File = 1") &
                          vbLf & "Function RS232_Tx()" & vbLf & "    RS232_Tx = ""False""" & vbLf & "End Function" & vbLf)
        AppHost.OpenExample(bin)
        UI(Sub()
               ' The port name is set before the panel opens so Connect uses /dev/ttyS0.
               Global.Tuner_Express.My.Settings.RS232PortName = "/dev/ttyS0"
               Main.ECUDataToolStripMenuItem.PerformClick()
               Click(Frm.frmRS232.ConnectToolStripButton)
           End Sub)
        Assert.True(UI(Function() Frm.frmRS232.RS232Port1.IsOpen AndAlso Frm.frmRS232.ConnectToolStripButton.Checked))
        ' File › Close File asks "Quit Logging?": Yes.
        AppHost.Modal(Sub() Click(Main.CloseFileToolStripMenuItem), Sub(d) Press(d, "Yes"))
        ' LastMessage holds the prompt text, which names the RS-232 logging under way.
        Assert.StartsWith("Currently logging RS-232 data", AppHost.LastMessage)
        ' Closing the file must stop all three: the port, the panel timer and the checked state of
        ' the Connect button.
        Assert.False(UI(Function() Frm.frmRS232.RS232Port1.IsOpen OrElse Frm.frmRS232.Timer1.Enabled OrElse Frm.frmRS232.ConnectToolStripButton.Checked))
        Assert.Equal("Not Connected", UI(Function() Frm.frmRS232.StatusLabel.Text))
    End Sub

    <Fact>
    Public Sub InnovateSettings_ShowsThePanelsPortSettingsAlone()
        UI(Sub() Main.InnovateMotorsportsToolStripMenuItem.PerformClick())
        ' The object in the options grid must be a pInnovate page. The collapsed Panel1 shows that
        ' the page list beside it is hidden.
        Assert.IsType(Of pInnovate)(SettingsPage(Sub() Frm.frmInnovate.SettingsToolStripButton.PerformClick()))
        Assert.True(UI(Function() Frm.frmAppOptions.SplitContainer1.Panel1Collapsed))
        Assert.Equal("Innovate Settings", UI(Function() Frm.frmAppOptions.Text))
    End Sub

    <Fact>
    Public Sub RS232Panel_OpensWithItsSettings_AndConnectReportsThePortFailure()
        UI(Sub() Main.ECUDataToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() Frm.frmRS232.Visible))
        Dim page = Assert.IsType(Of pRS232)(SettingsPage(Sub() Frm.frmRS232.SettingsToolStripButton.PerformClick()))
        ' Setting PortName on the page writes through to My.Settings.RS232PortName, as the next
        ' assertion checks.
        UI(Sub() page.PortName = "/dev/ttyNOPORT")
        Assert.Equal("/dev/ttyNOPORT", UI(Function() Global.Tuner_Express.My.Settings.RS232PortName))

        ' A click on the toolbar's Connect button (ToolStrip.ItemClicked).
        Dim connect = Sub() Raise(Frm.frmRS232.ToolStrip1, "OnItemClicked", New ToolStripItemClickedEventArgs(Frm.frmRS232.ConnectToolStripButton))
        ' With no rows the click stops at the channel check. After one row is added, it reaches
        ' port opening, which fails on /dev/ttyNOPORT.
        UI(Sub() Frm.frmRS232.DataGridView1.Rows.Clear())
        Assert.Equal("No Channels have been defined!", Answer(connect))
        UI(Sub() Frm.frmRS232.DataGridView1.Rows.Add())
        Assert.StartsWith("Error Opening Port:", Answer(connect))
        ' The failure is reported in four places: the returned message, the port label, the log
        ' text box and Error.log.
        Assert.Equal("Not Connected", UI(Function() Frm.frmRS232.PortLabel.Text))
        Assert.Contains("Error connecting to Port: /dev/ttyNOPORT", UI(Function() Frm.frmRS232.RichTextBox1.Text))
        Assert.Contains("frmRS232-Error Opening Port", ErrorLog())
        ' Clears the added row so the grid is empty again for other tests.
        UI(Sub() Frm.frmRS232.DataGridView1.Rows.Clear())
    End Sub

    <Fact>
    Public Sub BelrivoPanel_OpensWithItsSettings_AndConnectReportsThePortFailure()
        UI(Sub() Main.BelrivoProductsToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() Frm.frmBelrivo.Visible))
        Dim page = Assert.IsType(Of pBelrivo)(SettingsPage(Sub() Frm.frmBelrivo.SettingsToolStripButton.PerformClick()))
        UI(Sub() page.BelrivoPortName = "/dev/ttyNOBELRIVO")
        ' The assertion on SerialPort1.PortName shows Connect took the port from the page's
        ' setting before the open failed.
        Answer(Sub() Frm.frmBelrivo.ConnectToolStripButton.PerformClick())
        Assert.Equal("/dev/ttyNOBELRIVO", UI(Function() Frm.frmBelrivo.SerialPort1.PortName))
        Assert.False(UI(Function() Frm.frmBelrivo.SerialPort1.IsOpen))
        Assert.Contains("frmBelrivo-Error Connect to Port", ErrorLog())
        ' A second click resets the toggle, leaving the button labelled "Connect".
        Answer(Sub() Frm.frmBelrivo.ConnectToolStripButton.PerformClick())
        Assert.Equal("Connect", UI(Function() Frm.frmBelrivo.ConnectToolStripButton.Text))
    End Sub

    <Fact>
    Public Sub BelrivoTrace_PacketCountOver255_ReleasesTheTraceFile()
        UI(Sub() Main.BelrivoProductsToolStripMenuItem.PerformClick())
        Dim csv = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".csv")
        ' The packet count is set to 300, above 255, before tracing is enabled; the file dialog is
        ' answered with the temp csv path. The count goes back to 10 afterwards so later tests use
        ' a small trace.
        UI(Sub() Global.Tuner_Express.My.Settings.BelrivoTracePackets = 300)
        AppHost.Modal(Sub() Frm.frmBelrivo.Emulation("Enable ROM Tracing To File"), Sub(d) AnswerFile(d, csv))
        UI(Sub() Global.Tuner_Express.My.Settings.BelrivoTracePackets = 10)
        ' File.ReadAllText must be able to open the trace file and find the settings header
        ' written to it.
        Assert.Contains("Trace Settings,", File.ReadAllText(csv))
    End Sub

    <Fact>
    Public Sub BelrivoSettings_HexOffsetWithE_IsKeptAsHex()
        UI(Sub() Main.BelrivoProductsToolStripMenuItem.PerformClick())
        Dim page = Assert.IsType(Of pBelrivo)(SettingsPage(Sub() Frm.frmBelrivo.SettingsToolStripButton.PerformClick()))
        ' "8E00" read as a decimal number with an exponent would be 8. The test checks that the
        ' text stays "8E00" and that Write Value uses &H8E00, that is 36352.
        UI(Sub() page.BelrivoWriteOffset = "8E00")
        Assert.Equal("8E00", UI(Function() page.BelrivoWriteOffset))
        Answer(Sub() Frm.frmBelrivo.Emulation("Write Value", 0, 0))
        Assert.Equal(&H8E00, UI(Function() Frm.frmBelrivo.Belrivo_Offset))
        ' Puts the write offset back to 0x8000 for later tests.
        UI(Sub() page.BelrivoWriteOffset = "0x8000")
    End Sub

    <Fact>
    Public Sub BelrivoReadFromOffset0_AsksForAll256Blocks()
        UI(Sub() Main.BelrivoProductsToolStripMenuItem.PerformClick())
        UI(Sub() Global.Tuner_Express.My.Settings.BelrivoReadOffset = "0")
        Answer(Sub() Frm.frmBelrivo.Emulation("Open File from Memory"))
        ' Restores the read offset right after the call, before asserting, so a failed assertion
        ' cannot leave offset 0 behind.
        UI(Sub() Global.Tuner_Express.My.Settings.BelrivoReadOffset = "0x8000")
        ' 256 blocks are sent as 0, and the whole 64 KB is awaited.
        Assert.Equal(0, UI(Function() CInt(Frm.frmBelrivo.Send_Buffer(2))))
        ' 256 blocks of 256 bytes give 65536.
        Assert.Equal(65536L, UI(Function() Frm.frmBelrivo.Belrivo_Response_Length))
    End Sub

    <Fact>
    Public Sub LoopbackTest_ShowsItsPortSettings_AndTestReportsThePortFailure()
        Dim page As Object = Nothing
        ' LastMessage is cleared first, so the NotEqual check below proves this test produced a
        ' message.
        AppHost.LastMessage = ""
        AppHost.Modal(Sub() Main.LoopbackTestToolStripMenuItem.PerformClick(),
                      Sub(d)
                          ' The modal callback may receive other dialogs as well. Only the loop
                          ' test form is worked; any other dialog is closed.
                          If TypeOf d Is frmLoopTest Then
                              page = Frm.frmLoopTest.PropertyGrid1.SelectedObject
                              Frm.frmLoopTest.SerialPort1.PortName = "/dev/ttyNOLOOP"
                              Frm.frmLoopTest.TextBox1.Text = "AB"
                              ' BeginInvoke queues the Test click and the close on the dialog's
                              ' thread, to run after this callback has set the port name and text.
                              d.BeginInvoke(New Action(Sub()
                                                           Frm.frmLoopTest.Button1.PerformClick()
                                                           d.Close()
                                                       End Sub))
                          Else
                              d.Close()
                          End If
                      End Sub)
        Assert.IsType(Of pTestLoop)(page)
        Assert.NotEqual("", AppHost.LastMessage)
        ' After the failed test, the port must be left closed.
        Assert.False(UI(Function() Frm.frmLoopTest.SerialPort1.IsOpen))
    End Sub
End Class
