' Loads script-based data handlers and plugins into the MSScriptControl hosts, opens files dropped
' onto the main form, confirms closing, and runs startup. At startup the form loads settings, then
' the startup handler through LoadHandler, then the dock layout through loadDashBoard and the
' hardware, and opens the startup data file last. LoadHandler resets ScriptControl1 and exposes
' the table, option and RS232 grids and cls to the script. It then adds the handler text, records
' the path in currentScript for ResetCurrentHandler, and updates the recent-handler menu and
' setting. The drop handler reorders the dropped files so a handler loads before a data file.
Option Strict Off
Option Explicit On

Imports System.IO
Imports MSScriptControl
Imports WeifenLuo.WinFormsUI.Docking
Imports System.Security.Principal

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the semicolon-separated field at the 1-based iPosition. For "a;b;c" and position 2,
    ''' "a" is discarded at the first ";", and at the second ";" the count matches, so "b" is
    ''' returned. The last field has no closing ";", so any position past the last semicolon,
    ''' including 0 or a negative number, returns the last field ("c"). An empty string returns "".
    ''' </summary>
    Private Function GetOptionData(iValue As String, iPosition As Integer) As String
        Dim c, i As Integer
        Dim strOut, strT, myChar As String

        c = 0 : strOut = "" : strT = ""
        For i = 1 To Len(iValue)
            myChar = Mid(iValue, i, 1)
            If myChar = ";" Then
                c = c + 1
                If c = iPosition Then
                    ' Setting i to the length makes Next step past the end, so the loop stops with
                    ' strT holding the matched field.
                    i = Len(iValue) 'exit loop
                Else
                    strT = ""
                End If
            Else
                strT = strT + myChar
            End If
        Next i
        GetOptionData = strT
    End Function
    ''' <summary>
    ''' MSScriptControl's Reset discards the code and objects added to the control. This re-adds
    ''' only the text of currentScript, the path that LoadHandler last stored. Any failure, such as
    ''' a missing file or a script syntax error, is shown in a message box.
    ''' </summary>
    Public Sub ResetCurrentHandler()
        'Used by PlugIn "restore" function
        Try
            ScriptControl1.Reset()
            ScriptControl1.AddCode(System.IO.File.ReadAllText(currentScript))
        Catch err As Exception
            MsgBox(err.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the per-handler state in cls and moves this path to the top of the recent list. It
    ''' then rebuilds ScriptControl1 with the form objects and the handler script and shows the file
    ''' in the editor and the project tree. An empty name only shows a notice, and a missing file
    ''' also clears the script language.
    ''' </summary>
    Public Sub LoadHandler(ByVal HandlerFileName As String, Optional ByVal playSound As Boolean = True)
        'Reset control to prepare for new handler code
        Dim i As Integer
        Dim recentHandlers, recentHandler As String

        Try
            If HandlerFileName = "" Then
                NotificationManager.Show(ActiveMdiChild, "Please Open a Data Handler file to view Tables & Parameters.", Color.Red, 1200)
                Exit Sub
            End If
            If File.Exists(HandlerFileName) = False Then
                MsgBox("File Handler does not exist!")
                ScriptControl1.Language = Nothing
                Exit Sub
            End If
            HandlerLocation = HandlerFileName
            ' Mid is 1-based and LastIndexOf is 0-based, hence +2. For "C:\h\x.vdh" the last
            ' separator is at index 4, so Mid starts at position 6 and gives "x.vdh".
            HandlerTitle = Mid$(HandlerLocation, HandlerLocation.LastIndexOf(Path.DirectorySeparatorChar) + 2)

            ' Parent and child node arrays and counters are cleared before the new script runs, so
            ' values from the previous handler are not carried over.
            cls.Identified = False
            Array.Clear(cls.ParentNode, 0, 60)
            Array.Clear(cls.ChildNode, 0, 60)
            cls.ParentNum = 0
            cls.ChildNum = 0
            ' Keeps everything before the last separator. For "C:\h\x.vdh" this is Mid(s, 1, 4) =
            ' "C:\h", with no trailing separator.
            cls.CurrentHandlerPath = Mid$(HandlerFileName, 1, HandlerFileName.LastIndexOf(Path.DirectorySeparatorChar))
            currentScript = HandlerFileName

            'Now adjust the list of recent handlers in the settings file
            recentHandlers = "" : i = 0
            ' The saved list is one path per line, and i counts entries before a match. This
            ' relies on the menu items being in the same order as the saved lines.
            Dim strArr() As String = Split(My.Settings.RecentHandlers, vbNewLine)
            For Each recentHandler In strArr
                ' A path already in the list moves its menu item to the top. The saved text is
                ' rebuilt from all menu captions, and the jump skips the insert below so no
                ' duplicate is added.
                If recentHandler = HandlerFileName Then
                    Recent2ToolStripMenuItem.DropDownItems.RemoveAt(i)
                    Recent2ToolStripMenuItem.DropDownItems.Insert(0, New ToolStripMenuItem(HandlerFileName))
                    recentHandlers = ""
                    For Each item As ToolStripDropDownItem In Recent2ToolStripMenuItem.DropDownItems
                        If recentHandlers = "" Then
                            recentHandlers = item.Text
                        Else
                            recentHandlers = recentHandlers & vbNewLine & item.Text
                        End If
                    Next
                    GoTo SaveRecent
                Else
                    i = i + 1
                    ' The first six entries are kept in the saved text. Each later non-empty entry
                    ' removes the bottom menu item. With seven stored entries, entries 1 to 6 are
                    ' kept, the seventh drops the last menu item, and the new path is inserted on
                    ' top.
                    If i <= 6 And recentHandler <> vbNewLine Then
                        recentHandlers = recentHandlers & recentHandler & vbNewLine
                    End If
                    If i > 6 And recentHandler <> vbNewLine And recentHandler <> "" Then
                        Recent2ToolStripMenuItem.DropDownItems.RemoveAt(Recent2ToolStripMenuItem.DropDownItems.Count - 1)
                    End If
                End If
            Next
            ' The new handler goes first. recentHandlers already ends with vbNewLine, so the saved text
            ' ends with a line break.
            recentHandlers = HandlerFileName & vbNewLine & recentHandlers
            Recent2ToolStripMenuItem.DropDownItems.Insert(0, New ToolStripMenuItem(HandlerFileName))
SaveRecent:
            My.Settings.RecentHandlers = recentHandlers

            ScriptControl1.Language = Nothing
            ScriptControl1.Language = "VBScript" 'Reset to library object model
            ScriptControl1.Reset()
            ScriptControl1.Language = ScriptControl1.Language
            ScriptControl1.AllowUI = True

            'Add Tables objects to code library
            ScriptControl1.AddObject("TableNotes", frmTables.RichTextBox1, True)
            ScriptControl1.AddObject("TableGrid", frmTables.DataGridView1, True)
            ScriptControl1.AddObject("OptionGrid", frmOptions.DataGridView1, True)
            ScriptControl1.AddObject("RS232Grid", frmRS232.DataGridView1, True)
            ScriptControl1.AddObject("File", cls, True)

            'Now add the Handler script
            ScriptControl1.AddCode(System.IO.File.ReadAllText(HandlerFileName))
            frmSCREditor.RichTextBox1.Text = System.IO.File.ReadAllText(HandlerFileName)  'load to editor

            'Now Show new filename in project panel
            frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeHandlerFile").Text = "Handler File: " & Mid(HandlerFileName, HandlerFileName.LastIndexOf(Path.DirectorySeparatorChar) + 2)
            frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeHandlerFile").Tag = HandlerFileName
            ' The notify sound plays only when a data file is open, sound is not muted, and the
            ' caller did not pass playSound = False.
            If ROM_Open = True And My.Settings.SoundMute = False And playSound = True Then My.Computer.Audio.Play(My.Resources.notify, AudioPlayMode.Background)
        Catch err As Exception
            ' Retrieve the Error object.
            Dim er As MSScriptControl.Error = ScriptControl1.Error
            MsgBox("Scripting Error!" & vbNewLine & "Number: " & er.Number & vbNewLine & "Source: " & er.Source & vbNewLine & "Desc: " & er.Description & vbNewLine & "Line: " & er.Line & "  Column: " & er.Column & vbNewLine & "Text: " & er.Text)
            er = Nothing
            frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeHandlerFile").Text = "Handler File: {none}"
            frmNavigation.TreeView1.Nodes("NodeFiles").Nodes("NodeHandlerFile").Tag = ""
            If My.Settings.SoundMute = False Then My.Computer.Audio.Play(My.Resources._error, AudioPlayMode.Background)
            MessageBox.Show(err.Message, "Data Handler Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub UpdateTableName(ByVal iNum As Integer)
        frmTables.CurrentTable = TableName(iNum)
    End Sub
    Public Sub UpdateOptionName(ByVal iNum As Integer)
        cls.CurrentOption = TableName(iNum)
    End Sub
    ''' <summary>
    ''' Chooses VBScript or JavaScript from the extension, resets PluginScript, and exposes cls as
    ''' "File". It stores the code in slot PluginsLoaded of PluginCode and PluginLanguage, then runs
    ''' the plugin's Identify_Plugin procedure with no arguments. It returns 1 whether or not an
    ''' error was reported, and does not change PluginsLoaded itself.
    ''' </summary>
    Public Function loadPluginScript(PluginFileName As String) As Integer
        Dim strFileType As String
        Dim objects(-1) As Object

        Try
            'Clear PluginScript & add basic Data Handler script
            strFileType = Mid(PluginFileName, Len(PluginFileName) - 2, 3)
            If strFileType = "vpf" Or strFileType = "vbs" Then
                PluginScript.Language = "VBScript"
                PluginLanguage(PluginsLoaded) = "VBScript"
            ElseIf strFileType = "jpf" Then
                PluginScript.Language = "JavaScript"
                PluginLanguage(PluginsLoaded) = "JavaScript"
            End If

            PluginScript.Reset()
            PluginScript.AddObject("File", cls, True)
            PluginCode(PluginsLoaded) = File.ReadAllText(PluginFileName)
            PluginScript.AddCode(PluginCode(PluginsLoaded))

            PluginScript.Run("Identify_Plugin", objects)
        Catch err As Exception
            With PluginScript.Error
                MsgBox("Scripting Error!" & vbNewLine & "Number: " & .Number & vbNewLine & "Source: " & .Source & vbNewLine & _
                    "Desc: " & .Description & vbNewLine & "Line: " & .Line & "  Column: " & .Column & vbNewLine & "Text: " & .Text)
            End With
        End Try
        Return 1
    End Function
    ''' <summary>
    ''' Works in two passes: the first finds the last .bin and last .vdh file, and the second opens
    ''' every file in turn. Each file has its own Try, so one failed file is reported and the rest
    ''' still open. Errors outside that loop end the whole drop.
    ''' </summary>
    Public Sub frmMain_DragDrop(ByVal sender As Object, ByVal e As _
                             System.Windows.Forms.DragEventArgs) _
                             Handles Me.DragDrop
        'If a file is dropped onto the form this event (and draGenter) will handle to 
        ' again check the file and if they are a bin, VDH, VPF, TSV, TDT, or ODT, the file will load as appropriate
        Dim i, bin, vdh As Integer
        Dim theFiles As String()
        Dim extension, swap As String
        Dim handlerPath As String

        Try
            If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
                theFiles = CType(e.Data.GetData(DataFormats.FileDrop), String())

                ' Any files that are .bin are Opened, any .vdh are loaded as the Data Handler 
                '      & datalog files are opened in the Datalogger.
                vdh = -1
                bin = -1

                For i = 0 To UBound(theFiles)
                        extension = System.IO.Path.GetExtension(theFiles(i)).ToLower
                        If extension = ".bin" Then
                            bin = i
                        ElseIf extension = ".vdh" Then
                            vdh = i
                        End If
                    Next
                    ' When a handler comes after a data file, the two swap places so the handler
                    ' loads first. For {a.bin, b.vdh}, bin = 0 and vdh = 1, giving {b.vdh, a.bin}.
                    If vdh > bin And bin <> -1 Then
                        swap = theFiles(bin)
                        theFiles(bin) = theFiles(vdh)
                        theFiles(vdh) = swap
                    End If


                    ' This time, open all the files dropped on the form
                    For i = 0 To UBound(theFiles)
                        Try
                        extension = System.IO.Path.GetExtension(theFiles(i)).ToLower
                        Select Case extension
                            Case ".bin"
                                ' An open data file is closed through the menu command. If it is
                                ' still open afterwards, for example because the user cancelled
                                ' the save prompt, this file is skipped, along with its
                                ' notification.
                                If ROM_Open = True Then
                                    CloseFileToolStripMenuItem.PerformClick()
                                    If ROM_Open = True Then Continue For
                                End If
                                ' checkAutoLoad supplies the handler path that is passed with the
                                ' file to File_Operations.
                                handlerPath = checkAutoLoad(theFiles(i))
                                File_Operations("Open File", theFiles(i), handlerPath)
                            Case ".vdh"
                                'add new master map file
                                ScriptControl1.Language = "VBScript"
                                LoadHandler(theFiles(i))
                                ' An open data file is reloaded so it is read again under the
                                ' newly loaded handler.
                                If ROM_Open = True Then
                                    File_Operations("Reload File", "", "")
                                End If
                            Case ".vpf"
                                'loaded after new bin file opens
                            Case ".tsv"
                                ' The datalogging window is opened through its menu item only when
                                ' not already checked, before the log file is passed to the
                                ' datalogger.
                                If DataloggingWindowToolStripMenuItem.Checked = False Then DataloggingWindowToolStripMenuItem.PerformClick()
                                frmDatalogger.openTSVfile(theFiles(i))
                            Case ".tdt"
                                If DataloggingWindowToolStripMenuItem.Checked = False Then DataloggingWindowToolStripMenuItem.PerformClick()
                                frmDatalogger.openTDTFile(theFiles(i))
                            Case ".odt"
                                If DataloggingWindowToolStripMenuItem.Checked = False Then DataloggingWindowToolStripMenuItem.PerformClick()
                                frmDatalogger.openODTFile(theFiles(i))
                            Case Else
                        End Select

                        ' Shown for every file that reaches this point, including .vpf and
                        ' unrecognised extensions, which themselves do nothing.
                        NotificationManager.Show(Me, Path.GetFileName(theFiles(i)) & " opened!", Color.Blue, 800)
                    Catch fileError As Exception
                        MessageBox.Show("Could not open " & Path.GetFileName(theFiles(i)) & vbNewLine & vbNewLine & fileError.Message, "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                Next i
            End If
        Catch oError As Exception

            ' Errors outside opening a single file are reported and end the drop.
            MessageBox.Show(oError.Message, "Drop Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Only file drops get a drop effect. Other data keeps the default effect, so it cannot be
    ''' dropped.
    ''' </summary>
    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As _
                             System.Windows.Forms.DragEventArgs) _
                             Handles Me.DragEnter
        'Did we drop files?
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'OK, they are files so let them be dropped.
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub frmMain_MdiChildActivate(sender As Object, e As System.EventArgs) Handles Me.MdiChildActivate
        If ActiveMdiChild Is Nothing Then Exit Sub
    End Sub

    ''' <summary>
    ''' Asks whether to save a modified data file and refuses to close while either hardware serial
    ''' port is open. Settings are saved only when closing goes ahead. Any exception is ignored,
    ''' leaving e.Cancel as it was.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'If ROM loaded & Modified, then ask to save ROM before exiting
            Dim Close_Confirm As Integer
            If ROM_Open = True And ROM_Modified = True Then
                Close_Confirm = MessageBox.Show("Data File has been modified, would you like to Save before closing?", "Save before closing?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Select Case Close_Confirm
                    Case DialogResult.Cancel  'User hit cancel
                        e.Cancel = True  'stop window from closing
                        Exit Sub
                    Case DialogResult.Yes 'User hit Yes
                        ' After saving, closing continues unless the save failed or a hardware port
                        ' is still open.
                        SaveToolStripMenuItem.PerformClick()
                        ' Saving goes through the menu command, and ROM_Modified still being True
                        ' means the save did not complete, so closing is stopped.
                        If ROM_Modified = True Then
                            e.Cancel = True  'the save failed or was refused
                            Exit Sub
                        End If
                    Case DialogResult.No 'User hit No
                End Select
            End If
            ' This check runs whether or not the data file was modified.
            If frmRS232.RS232Port1.IsOpen = True Or frmBelrivo.SerialPort1.IsOpen = True Then
                MessageBox.Show("Hardware device Port is Open, please Disable before closing application?", "Hardware Port Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True  'stop window from closing
                Exit Sub
            End If

            Save_Settings()
            e.Cancel = False

            GC.Collect()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the form hidden until startup finishes. It finds the deployment and user folders,
    ''' checks registration, loads settings, and then loads the startup handler, dashboard, hardware
    ''' and startup data file in that order. Visibility is restored on both the normal and the
    ''' exception path.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim WindowsUserName As WindowsIdentity
        ' Sets a three-byte placeholder in ROMData before any data file is opened.
        ROMData = New Byte() {&H0, &H0, &H0}
        Me.Visible = False
        WindowsUserName = WindowsIdentity.GetCurrent()

        ModifiedToolStripStatusLabel.Text = ""

        'Find deployment folder
        Try
            deploymentFolder = Application.StartupPath
            ' Takes the parent of the startup folder. If this step fails, both folders become ""
            ' and the registration file is not read.
            deploymentFolder = Mid(deploymentFolder, 1, deploymentFolder.LastIndexOf(Path.DirectorySeparatorChar))
            userFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Tuner Express Files"
        Catch err As Exception
            deploymentFolder = ""
            userFolder = ""
        End Try
        Dim myLines As String() = Nothing
        Dim tierText As String = " <Un-Registered>"
        If deploymentFolder <> "" Then
            If System.IO.File.Exists(deploymentFolder & "\Licensing\app_reg.txt") Then myLines = System.IO.File.ReadAllLines(deploymentFolder & "\Licensing\app_reg.txt")
        End If
        isRegistered = False
        If myLines Is Nothing Then
        Else
            ' Each line of app_reg.txt is tested against the current Windows user name passed
            ' through Encrypt and then Decrypt. The first matching line marks the copy registered
            ' and stops the search. If no line matches, the label notes that app_reg.txt was
            ' found.
            For i = 0 To myLines.Length - 1
                'Access keys in Array: myLines(i)
                If frmRegistration.authKey(myLines(i), frmRegistration.Decrypt(frmRegistration.Encrypt(WindowsUserName.Name))) = True Then
                    tierText = " <Registered>"
                    isRegistered = True
                    Exit For
                Else
                    tierText = " <Un-Registered (app_reg.txt)>"
                    isRegistered = False
                End If
            Next
        End If
        VersionToolStripStatusLabel.Text = "Version: " & myVersion & tierText

        'Load previous settings
        Load_Settings()
        MenuStrip1.MdiWindowListItem = Nothing

        'Load previous data & handler files if they exist
        Try
            ' The handler is loaded before the data file so that the file opens under the
            ' handler's script. A missing file with a non-empty setting is reported, while an
            ' empty setting is silently skipped.
            If File.Exists(My.Settings.StartupHandler) = True Then
                LoadHandler(My.Settings.StartupHandler)
            ElseIf My.Settings.StartupHandler <> "" Then
                MessageBox.Show("Startup File Handler not found!" & vbNewLine & vbNewLine & "Replace File or adjust Options.", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            loadDashBoard()
            loadHardware()

            If File.Exists(My.Settings.StartupFile) = True Then
                File_Operations("Open File", My.Settings.StartupFile, checkAutoLoad(My.Settings.StartupFile))
            ElseIf My.Settings.StartupFile <> "" Then
                MessageBox.Show("Startup Data File not found!" & vbNewLine & vbNewLine & "Replace File or adjust Options.", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If My.Settings.ParentMaximized = True Then Me.WindowState = FormWindowState.Maximized

            Me.Visible = True
        Catch ex As Exception
            Me.Visible = True
        End Try
    End Sub
    ''' <summary>
    ''' Callback for DockPanel.LoadFromXml. It maps each saved persist string, with or without the
    ''' "Tuner_Express." prefix, to the existing form instance, so the layout reuses those forms.
    ''' Any other string returns Nothing.
    ''' </summary>
    Private Function ReloadContent(ByVal persistString As String) As IDockContent
        Select Case persistString
            Case "Tuner_Express.frmTables", "frmTables"
                Return frmTables
            Case "Tuner_Express.frmOptions", "frmOptions"
                Return frmOptions
            Case "Tuner_Express.frmDatalogger", "frmDatalogger"
                Return frmDatalogger
            Case "Tuner_Express.frmInnovate", "frmInnovate"
                Return frmInnovate
            Case "Tuner_Express.frmBelrivo", "frmBelrivo"
                Return frmBelrivo
            Case "Tuner_Express.frmRS232", "frmRS232"
                Return frmRS232
            Case "Tuner_Express.frmNavigation", "frmNavigation"
                Return frmNavigation
            Case "Tuner_Express.frmFiles", "frmFiles"
                Return frmFiles
            Case "Tuner_Express.frmDataGauges", "frmDataGauges"
                Return frmDataGauges
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' When iType is empty, restores the dock layout from "Last Saved.config", or shows the
    ''' navigation, tables and options windows when no such file exists. In every case it rebuilds
    ''' the dashboard menu from the files in the dashboard folder.
    ''' </summary>
    Public Sub loadDashBoard(Optional ByVal iType As String = "")
        Dim FileList() As String
        Dim i, ii As Integer
        Dim strSelectFile As String
        Dim secondDock As DockContent
        'Load last stored dashboard
        Try
            If iType = "" Then
                strSelectFile = frmDashboardManager.iDashBoardFolder & "Last Saved.config"
                DockPanel1.SuspendLayout(True)
                If File.Exists(strSelectFile) = True Then
                    ' All docked contents are closed first so LoadFromXml starts from an empty
                    ' panel.
                    While DockPanel1.Contents.Count > 0
                        secondDock = DockPanel1.Contents(0)
                        secondDock.Close()
                    End While
                    DockPanel1.LoadFromXml(strSelectFile, New DeserializeDockContent(AddressOf ReloadContent))
                Else
                    frmNavigation.Show(DockPanel1)
                    frmTables.Show(DockPanel1)
                    frmOptions.Show(DockPanel1)
                End If
                DockPanel1.ResumeLayout(True, True)
            End If

            ' The upper bound is evaluated once, and each pass removes the item at index 2, so
            ' everything after the first two items goes. With Count = 5, i runs from 2 to 4 and
            ' removes three items.
            For i = 2 To SelectDashboardToolStripMenuItem.DropDownItems.Count - 1
                SelectDashboardToolStripMenuItem.DropDownItems.RemoveAt(2)
            Next

            'Load list of Dashboard files
            FileList = Directory.GetFiles(frmDashboardManager.iDashBoardFolder)
            ii = 0
            For i = 0 To FileList.Length - 1
                FileList(i) = Path.GetFileNameWithoutExtension(FileList(i))
                Dim NewToolStripItem As New ToolStripMenuItem
                NewToolStripItem.Text = FileList(i)
                ' ii counts only the items actually added, so the tags run 0, 1, 2 in file order.
                ' Empty names and "Last Saved" are skipped and take no number.
                NewToolStripItem.Tag = ii
                If FileList(i) <> "" And FileList(i) <> "Last Saved" Then
                    ii = ii + 1
                    SelectDashboardToolStripMenuItem.DropDownItems.Add(NewToolStripItem)
                End If
            Next

            FileList = Nothing
        Catch ex As Exception
            MsgBox("Error loading Dashboards: " & Err.Description)
        End Try
    End Sub
End Class
