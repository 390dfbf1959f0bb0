' Saves window geometry and the docking layout to settings, and restores recent-file lists and
' plugin scripts at load. It also builds the hardware connection menu from a semicolon-separated
' profile file and applies a chosen profile by clicking menu items and connect buttons on the
' device forms. Each hardware menu item keeps in its Tag the zero-based line index of its profile
' line. The click handler re-reads the same file by that index and checks that the name still
' matches before acting. fileProperties exposes file timestamps, sizes and folders of the open
' data file and the current script, with attributes that a PropertyGrid uses to label and group
' them.
Option Explicit On

Imports Tuner_Express.frmMain
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports System.Reflection
Imports System.ComponentModel
Imports WeifenLuo.WinFormsUI.Docking


Partial Public Class frmMain
    Inherits Form

    'Public Declarations and Events
    Public ROM_Open As Boolean
    ''' <summary>
    ''' When not empty, a dashboard switch reopens this TSV path in the datalogger after the new
    ''' layout has been loaded.
    ''' </summary>
    Public datalog_File As String
    ''' <summary>
    ''' Set to each entry of the saved plugin list while settings load, including missing or empty
    ''' entries, so afterwards it holds the last entry read.
    ''' </summary>
    Public addPluginFilePath As String

    'Loading of the Hardware.hcm file into hardware selection menu items
    Public Sub loadHardware()

        ' A missing profile file is created empty and the menu is left untouched. If creation
        ' throws, the error is swallowed and Exit Sub is skipped, so the read below fails and
        ' shows the error message instead.
        If Not File.Exists(frmHardwareManager.iHardwareFile) Then
            Try
                'here, we create a new hardware.hcm file, possibly installation was corrupt
                File.Create(frmHardwareManager.iHardwareFile).Close()
                Exit Sub

            Catch ex As Exception

            End Try
        End If

        Try
            Dim LineArray As String()
            Dim i As Integer
            Dim iCount As Integer
            Dim SHMenuItem As ToolStripMenuItem
            Dim LineArray2() As String
            Dim Line As String

            ' The count is taken before the loop because RemoveAt(0) shrinks the collection;
            ' removing index 0 that many times empties it.
            iCount = SelectConnectionToolStripMenuItem.DropDownItems.Count

            For n As Integer = 0 To iCount - 1
                SelectConnectionToolStripMenuItem.DropDownItems.RemoveAt(0)
            Next

            LineArray = IO.File.ReadAllLines(frmHardwareManager.iHardwareFile)

            i = 0

            'Open each line of the hardware file
            For Each Line In LineArray

                ' Field 0 is the profile name shown in the menu; the remaining fields are device
                ' groups read by SelectConnectionToolStripMenuItem_DropDownItemClicked.
                LineArray2 = Split(Line, ";")

                SHMenuItem = New ToolStripMenuItem

                SHMenuItem.Text = LineArray2(0)
                ' The counter advances for every line, including unnamed lines that are never
                ' added, so the Tag always equals the file line index. For lines "A;..", "" and
                ' "B;..", A gets Tag 0 and B gets Tag 2.
                SHMenuItem.Tag = i 'this marks the location in the array file

                i += 1

                ' Splitting an empty line yields one empty field, so index 0 always exists and
                ' blank lines are simply not added.
                If Not LineArray2(0) = "" Then
                    SelectConnectionToolStripMenuItem.DropDownItems.Add(SHMenuItem)
                End If

                LineArray2 = Nothing

            Next

            i = 0

            LineArray = Nothing

            iCount = 0

        Catch ex As Exception
            MsgBox("Error loading Hardware Preferences: " & Err.Description)

        End Try

    End Sub
    ''' <summary>
    ''' While maximized, only the flag is stored, so ParentSize keeps the last normal size for
    ''' restoring. The layout is written to the fixed name "Last Saved.config", overwriting it on
    ''' every save. The folder value is joined without a separator, so it must end with one.
    ''' </summary>
    Private Sub Save_Settings()

        'save the current parent size
        If Me.WindowState = FormWindowState.Maximized Then
            My.Settings.ParentMaximized = True
        Else
            My.Settings.ParentMaximized = False
            My.Settings.ParentSize = Me.Size
        End If

        My.Settings.ParentLocation = Me.Location

        'actually commits the settings to disk
        My.Settings.Save()

        'save the current dashboard to the supplied filename (current)
        'when we call a dashboard and save it is always the same name

        Dim iDashBoardFileSave As String = frmDashboardManager.iDashBoardFolder & "Last Saved.config"

        DockPanel1.SaveAsXml(iDashBoardFileSave)
    End Sub
    ''' <summary>
    ''' ParentMaximized is not read here. Recent items are appended without clearing the menus
    ''' first, so a second call would duplicate them.
    ''' </summary>
    Private Sub Load_Settings()

        'load the last known size and state and location
        Me.Size = My.Settings.ParentSize

        'if and only if the location is > 0, then load the location 
        If My.Settings.ParentLocation.X > 0 And My.Settings.ParentLocation.Y > 0 Then
            ' Only applied when both coordinates are positive; a saved X or Y of 0, or a negative
            ' position on a screen left of or above the primary one, keeps the default placement.
            Me.Location = My.Settings.ParentLocation
        Else
            'use the default setup (generic code gets screen res and sets to location on screen
        End If

        'load recent files from settings
        Try
            Dim sLine As String
            Dim LineArray As String()
            Dim RSMenuItem As ToolStripMenuItem

            ' Recent files are stored as one string joined with vbNewLine; empty pieces, such as
            ' the one after a trailing newline, are skipped.
            LineArray = Split(My.Settings.RecentFiles, vbNewLine)

            For Each sLine In LineArray

                RSMenuItem = New ToolStripMenuItem

                RSMenuItem.Text = sLine

                If Not sLine = "" Then

                    Me.RecentToolStripMenuItem.DropDownItems.Add(RSMenuItem)

                End If

            Next

        Catch ex As Exception
            MsgBox("Error loading recent files: " & Err.Description)

        End Try

        Try
            Dim sLine As String
            Dim LineArray As String()
            Dim RSMenuItem As ToolStripMenuItem

            ' Same format and skipping rule as the recent files, feeding the handlers menu.
            LineArray = Split(My.Settings.RecentHandlers, vbNewLine)

            For Each sLine In LineArray

                RSMenuItem = New ToolStripMenuItem

                RSMenuItem.Text = sLine

                If Not sLine = "" Then

                    Me.Recent2ToolStripMenuItem.DropDownItems.Add(RSMenuItem)

                End If

            Next

        Catch ex As Exception
            MsgBox("Error loading recent handlers: " & Err.Description)

        End Try

        Dim LineArray3 As String()

        Try
            Dim iPluginString As String = ""

            'load the last plugin file path from settings
            LineArray3 = Split(My.Settings.PluginLocation, vbNewLine)
            ' Existing paths are rebuilt into iPluginString and loaded in order; missing non-empty
            ' paths are reported and dropped. If loadPluginScript throws, the Catch skips the
            ' reassignment, so the stored list stays unchanged. The new value reaches disk only
            ' when My.Settings.Save runs, as in Save_Settings.
            For Each sLine3 In LineArray3

                addPluginFilePath = sLine3

                If File.Exists(sLine3) Then

                    iPluginString = iPluginString & sLine3 & vbNewLine

                    'load the recently loaded plugins, if file does not exist, remove from the list
                    loadPluginScript(addPluginFilePath)


                Else

                    If Not sLine3 = "" Then

                        MsgBox(sLine3 & " does not exist and has been removed from the loaded plugin list!")

                    End If

                End If

            Next

            'finally, resave the My.settings.pluginlocation in case a file was removed
            My.Settings.PluginLocation = iPluginString

        Catch ex As Exception
            MsgBox("Error loading script file: " & Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Routing is by the clicked item's Text, so renaming a menu item's caption silently stops its
    ''' case from matching.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            ContextMenuStrip1.Visible = False

            Select Case e.ClickedItem.Text
                Case "GoTo Tables Module..."
                    frmTables.Focus()

                Case "GoTo Parameters Module..."
                    frmOptions.Focus()

                Case "GoTo Data Module..."
                    frmDatalogger.Focus()

                Case "Options..."
                    OptionsToolStripMenuItem.PerformClick()

            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each GoTo item is enabled only while its target form is visible, so the click handler only
    ''' focuses forms that are shown.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            If frmTables.Visible = True Then
                GoToTablesModuleToolStripMenuItem.Enabled = True
            Else
                GoToTablesModuleToolStripMenuItem.Enabled = False
            End If

            If frmOptions.Visible = True Then
                GoToParametersModuleToolStripMenuItem.Enabled = True
            Else
                GoToParametersModuleToolStripMenuItem.Enabled = False
            End If

            If frmDatalogger.Visible = True Then
                GoToDataModuleToolStripMenuItem.Enabled = True
            Else
                GoToDataModuleToolStripMenuItem.Enabled = False
            End If

        Catch ex As Exception

        End Try


    End Sub
    Private Sub SelectDashboardToolStripMenuItem_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles SelectDashboardToolStripMenuItem.DropDownItemClicked
        Try

            ' The layout file name is the clicked item's caption plus ".config" in the dashboard
            ' folder, the same naming Save_Settings uses for "Last Saved".
            Dim iDashBoardFile As String = frmDashboardManager.iDashBoardFolder & e.ClickedItem.Text & ".config"

            DockPanel1.SuspendLayout(True)  ' This is recommended, and also speeds up the process

            If File.Exists(iDashBoardFile) Then
                'First we will loop through all the dockcontents and close all of them, this is required by the next method!
                While DockPanel1.Contents.Count > 0
                    CType(DockPanel1.Contents(0), DockContent).Close()
                End While

                ' DockPanel calls ReloadContent with each persisted content string to get the form
                ' to dock for it.
                DockPanel1.LoadFromXml(iDashBoardFile, New DeserializeDockContent(AddressOf Me.ReloadContent))

                ' Reloading the open ROM and the datalog runs only after LoadFromXml has docked
                ' the forms again, and only when the layout file existed.
                If ROM_Open = True Then
                    File_Operations("Reload File", "", "")

                End If

                'load TSV file if selected
                If Not datalog_File = "" Then
                    frmDatalogger.openTSVfile(datalog_File)
                End If

            End If

            DockPanel1.ResumeLayout(True, True)

        Catch ex As Exception
            MsgBox("Error loading Dashboards: " & Err.Description)

        End Try
    End Sub
    Private Sub SelectConnectionToolStripMenuItem_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles SelectConnectionToolStripMenuItem.DropDownItemClicked

        Dim SelectedItemText As String
        SelectedItemText = e.ClickedItem.Text

        If Not File.Exists(frmHardwareManager.iHardwareFile) Then
            MessageBox.Show("Hardware.hcm cannot be found!", "Hardware Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try

            Dim profileLines As String() = IO.File.ReadAllLines(frmHardwareManager.iHardwareFile)
            ' The file is read again at click time and indexed by the Tag set in loadHardware. If
            ' the file lost lines since the menu was built, the index falls outside the array and
            ' the Catch reports it.
            Dim profileFields As String() = Split(profileLines(e.ClickedItem.Tag), ";")

            ' Guards against the file having changed since the menu was built, so the index now
            ' points at a different profile.
            If Not profileFields(0) = e.ClickedItem.Text Then
                MessageBox.Show("Hardware.hcm file does not match!" & vbCrLf & vbCrLf & profileFields(0) & " <> " & e.ClickedItem.Text, "Hardware Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Layout is suspended while several menu items and connect buttons are clicked in a
            ' row, and resumed after the loop.
            Me.SuspendLayout()

            Dim i As Integer
            Dim c As Integer
            Dim sItem As String

            'Go through each hardware entry of the selected line
            For i = 1 To UBound(profileFields) - 1 Step 4

                ' Groups start at field 1 and advance by 4: device name, show flag, connect flag,
                ' then ports from i+3. For "Bench;RS-232 Data;True;True;COM3;;;;" the upper bound
                ' is 8, so i takes 1 and 5. At i=1, fields 4 to 8 fill the ports; at i=5, the
                ' empty field 5 falls to Case Else.
                sItem = profileFields(i)

                Select Case sItem

                    Case "Belrivo Products"

                        ' Flags must be the literal "True". A menu item is clicked only while
                        ' unchecked, and a connect only while its button is unchecked, so applying
                        ' a profile never toggles an active device off.
                        If profileFields(i + 1) = "True" And BelrivoProductsToolStripMenuItem.Checked = False Then
                            BelrivoProductsToolStripMenuItem.PerformClick()
                        End If

                        'first setup the correct COM port, then click connect button

                        If profileFields(i + 2) = "True" And frmBelrivo.ConnectToolStripButton.Checked = False Then

                            ' Five port slots are filled, and empty fields clear their slot. The
                            ' override flag is only ever set to True here, never reset.
                            For c = 0 To 4

                                If Not profileFields(i + c + 3) = "" Then
                                    frmBelrivo.Belrivo_COM_Array(c) = profileFields(i + c + 3)
                                    frmBelrivo.Belrivo_COM_Override = True
                                Else
                                    frmBelrivo.Belrivo_COM_Array(c) = ""
                                End If
                            Next

                            frmBelrivo.ConnectToolStripButton.PerformClick()

                        End If
                    Case "Innovate Motorsports"

                        If profileFields(i + 1) = "True" And InnovateMotorsportsToolStripMenuItem.Checked = False Then
                            InnovateMotorsportsToolStripMenuItem.PerformClick()
                        End If

                        'first setup the correct COM port, then click connect button

                        If profileFields(i + 2) = "True" And frmInnovate.ConnectToolStripButton.Checked = False Then
                            ' Innovate uses a single port field at i+3 and sets the override even
                            ' when that field is empty.
                            frmInnovate.Innovate_COM_Override = True
                            frmInnovate.Innovate_COM = profileFields(i + 3)
                            frmInnovate.ConnectToolStripButton.PerformClick()

                        End If

                    Case "RS-232 Data"

                        If profileFields(i + 1) = "True" And ECUDataToolStripMenuItem.Checked = False Then
                            ECUDataToolStripMenuItem.PerformClick()
                        End If

                        'first setup the correct COM port, then click connect button

                        If profileFields(i + 2) = "True" And frmRS232.ConnectToolStripButton.Checked = False Then

                            For c = 0 To 4

                                If Not profileFields(i + c + 3) = "" Then
                                    frmRS232.RS232_COM_Array(c) = profileFields(i + c + 3)
                                    frmRS232.RS232_COM_Override = True
                                Else
                                    frmRS232.RS232_COM_Array(c) = ""
                                End If
                            Next

                            ' Ports are copied into all five slots before connecting, so the
                            ' connect action sees the profile's ports.
                            frmRS232.PerformToolClick(frmRS232.ConnectToolStripButton)

                        End If

                    Case Else

                End Select

            Next

            Me.ResumeLayout()

        Catch ex As Exception
            MsgBox("Error loading Hardware: " & Err.Description)
        End Try

    End Sub

    Public Delegate Sub ECUPortPointer()
    Public Delegate Function MyDelegate(text As String) As String
    Public Delegate Sub ecutest()

End Class

''' <summary>
''' Each instance captures the two paths when it is constructed, so later changes to
''' frmMain.FileLocation or currentScript need a new instance to show.
''' </summary>
Public Class fileProperties


    Dim info As New System.IO.FileInfo(frmMain.FileLocation)
    Dim infoHandler As New System.IO.FileInfo(frmMain.currentScript)

    ''' <summary>
    ''' DisplayName and Category set how a PropertyGrid labels and groups these; both categories
    ''' reuse the same five display names.
    ''' </summary>
    <DisplayName("Creation Time"), Description(""), Category("Data File")>
    Public ReadOnly Property iCreation() As String
        Get
            Return info.CreationTime.ToString
        End Get
    End Property

    <DisplayName("File Length"), Description(""), Category("Data File")>
    Public ReadOnly Property iLength() As String
        Get
            ' FileInfo.Length is the size in bytes; a 32768-byte file shows "32768 bytes". Reading
            ' Length throws if the file does not exist.
            Return info.Length.ToString & " bytes"
        End Get
    End Property

    <DisplayName("Access Time"), Description(""), Category("Data File")>
    Public ReadOnly Property iAccess() As String
        Get
            Return info.LastAccessTime.ToString
        End Get
    End Property

    <DisplayName("Write Time"), Description(""), Category("Data File")>
    Public ReadOnly Property iWrite() As String
        Get
            Return info.LastWriteTime.ToString
        End Get
    End Property

    <DisplayName("Directory"), Description(""), Category("Data File")>
    Public ReadOnly Property iDirectory() As String
        Get
            ' Shows the full path of the folder that holds the data file.
            Return info.Directory.ToString
        End Get
    End Property

    ''' <summary>
    ''' Same five values as the Data File group, read from the current script path.
    ''' </summary>
    <DisplayName("Creation Time"), Description(""), Category("Handler File")>
    Public ReadOnly Property hCreation() As String
        Get
            Return infoHandler.CreationTime.ToString
        End Get
    End Property

    <DisplayName("File Length"), Description(""), Category("Handler File")>
    Public ReadOnly Property hLength() As String
        Get
            Return infoHandler.Length.ToString & " bytes"
        End Get
    End Property

    <DisplayName("Access Time"), Description(""), Category("Handler File")>
    Public ReadOnly Property hAccess() As String
        Get
            Return infoHandler.LastAccessTime.ToString
        End Get
    End Property

    <DisplayName("Write Time"), Description(""), Category("Handler File")>
    Public ReadOnly Property hWrite() As String
        Get
            Return infoHandler.LastWriteTime.ToString
        End Get
    End Property

    <DisplayName("Directory"), Description(""), Category("Handler File")>
    Public ReadOnly Property hDirectory() As String
        Get
            Return infoHandler.Directory.ToString
        End Get
    End Property

End Class
