' Exposes user preferences to a property-grid editor. pFiles wraps My.Settings values, and each
' setter both stores the value and applies it at once to the open forms (frmMain, frmNavigation,
' frmTables, frmOptions). FilteredFileNameEditor is attached to the startup file properties and
' picks a file or folder dialog by matching the property's display name, so the DisplayName
' attributes in pFiles must match the strings it tests. GeneralSettings reads and writes the main
' form's size directly; its remaining setters discard what they are given.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.Drawing

''' <summary>
''' Each property's getter reads straight from My.Settings, so the grid always shows the stored
''' value rather than a cached copy.
''' </summary>
Public Class pFiles

 <Category("Startup Files"), _
 Editor(GetType(FilteredFileNameEditor), GetType(UITypeEditor)), _
 Description("Select Data file to open on startup, clear to remove."), _
 DisplayNameAttribute("Data File")> _
 Public Property Startup_File() As String
  Get
   Return My.Settings.StartupFile
  End Get
  Set(ByVal value As String)
   ' The setting is stored before the existence check, so a cleared or missing path is still
   ' saved. The load prompt only appears when the path names an existing file; Yes opens it
   ' through File_Operations with the "Open File" command.
   My.Settings.StartupFile = value
   If System.IO.File.Exists(value) Then
    If System.Windows.Forms.MessageBox.Show("Do you want to load this Data File now?", "Auto Load", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then frmMain.File_Operations("Open File", value, "")
   End If
  End Set
 End Property

 <Category("Startup Files"), _
 Editor(GetType(FilteredFileNameEditor), GetType(UITypeEditor)), _
 Description("Select Handler file to open on startup, clear to remove."), _
 DisplayNameAttribute("Handler File")> _
 Public Property Startup_Handler() As String
  Get
   Return My.Settings.StartupHandler
  End Get
  Set(ByVal value As String)
   My.Settings.StartupHandler = value
   If System.IO.File.Exists(value) Then
    If System.Windows.Forms.MessageBox.Show("Do you want to load this Definition File now?", "Auto Load", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
     ' The handler is loaded first, and only then is an already open data file reloaded, so the
     ' reload is processed with the new handler. With no file open, nothing is reloaded.
     frmMain.LoadHandler(value, True)
     If frmMain.ROM_Open Then frmMain.File_Operations("Reload File", "", "")
    End If
   End If
  End Set
 End Property

 <CategoryAttribute("Display"), _
     DescriptionAttribute("Current file name can be displayed in top control box, helpful when opening multiple instances of the application."), _
     DisplayNameAttribute("File Name Display")> _
 Public Property FileNameDisplay() As Boolean
  Get
   Return My.Settings.MainDisplayName
  End Get
  Set(ByVal value As Boolean)
   My.Settings.MainDisplayName = value
   ' The title uses frmMain.FileTitle as it is at the moment of the change. For example, enabling
   ' the option with FileTitle "a.bin" gives "Tuner-Express <a.bin>".
   If Not value Then frmMain.Text = "Tuner-Express" Else frmMain.Text = "Tuner-Express <" & frmMain.FileTitle & ">"
  End Set
 End Property

 <CategoryAttribute("Sound"), _
     DescriptionAttribute("Should the General sound effects be muted or allowed to play at the system volume?" & vbCrLf & vbCrLf & _
     "Note that this does not affect the Table and Parameter sound effects."), _
     DisplayNameAttribute("Mute Sound")> _
 Public Property SoundMute() As Boolean
  Get
   Return My.Settings.SoundMute
  End Get
  Set(ByVal value As Boolean)
   ' This setting is only stored; no form is updated from this setter.
   My.Settings.SoundMute = value
  End Set
 End Property

 <CategoryAttribute("Navigator Properties"), _
 DescriptionAttribute("This is the navigator background display color."), _
         DisplayNameAttribute("Menu Back Color")> _
     Public Property TreeViewBackColor() As Color
  Get
   Return My.Settings.NavigatorTreeViewBackColor
  End Get
  Set(ByVal value As Color)
   ' The navigator tree is updated before saving, so the change is visible without reopening the
   ' form. The two other navigator setters follow the same pattern.
   frmNavigation.TreeView1.BackColor = value
   My.Settings.NavigatorTreeViewBackColor = value
  End Set
 End Property

 <CategoryAttribute("Navigator Properties"), _
 DescriptionAttribute("This is the menu font color displayed by the navigator."), _
     DisplayNameAttribute("Menu Font Color")> _
 Public Property TreeViewForeColor() As Color
  Get
   Return My.Settings.NavigatorTreeViewForeColor
  End Get
  Set(ByVal value As Color)
   frmNavigation.TreeView1.ForeColor = value
   My.Settings.NavigatorTreeViewForeColor = value
  End Set
 End Property

 <CategoryAttribute("Navigator Properties"), _
 DescriptionAttribute("This is the menu font style displayed by the navigator."), _
 DisplayNameAttribute("Menu Font Style")> _
 Public Property TreeFontStyle() As Font
  Get
   Return My.Settings.NavigatorTreeFontStyle
  End Get
  Set(ByVal value As Font)
   frmNavigation.TreeView1.Font = value
   My.Settings.NavigatorTreeFontStyle = value
  End Set
 End Property

 <CategoryAttribute("Toolbars"), _
 DescriptionAttribute("Back color of the Toolbar menus; this includes the Table and Parameter Modules."), _
  DisplayName("Back Color")> _
 Public Property ToolsBackcolor() As Color
  Get
   Return My.Settings.GToolBackColor
  End Get
  Set(ByVal value As Color)
   ' The same four combo boxes are updated in the back color, font color and font style setters. A
   ' new toolbar combo box must be added to all three to stay consistent.
   My.Settings.GToolBackColor = value
   frmOptions.OptionsComboBox.BackColor = value
   frmTables.TablesComboBox.BackColor = value
   frmTables.MathToolStripComboBox.BackColor = value
   frmTables.MathToolStripComboBox1.BackColor = value
  End Set
 End Property

 <CategoryAttribute("Toolbars"), _
 DescriptionAttribute("Font color for the Toolbar menus; this includes the Table and Parameter Modules."), _
  DisplayName("Font Color")> _
 Public Property ToolsFontColor() As Color
  Get
   Return My.Settings.GToolFontColor
  End Get
  Set(ByVal value As Color)
   My.Settings.GToolFontColor = value
   frmOptions.OptionsComboBox.ForeColor = value
   frmTables.TablesComboBox.ForeColor = value
   frmTables.MathToolStripComboBox.ForeColor = value
   frmTables.MathToolStripComboBox1.ForeColor = value
  End Set
 End Property

 <CategoryAttribute("Toolbars"), _
 DescriptionAttribute("Font style used for the Toolbar menus; this includes Tables and Parameter Modules."), _
  DisplayName("Font Style")> _
 Public Property DataGridFontStyle() As Font
  Get
   Return My.Settings.GToolFontStyle
  End Get
  Set(ByVal value As Font)
   ' Despite its name, this property backs the toolbar font setting (GToolFontStyle) and sets the
   ' combo box fonts.
   My.Settings.GToolFontStyle = value
   frmOptions.OptionsComboBox.Font = value
   frmTables.TablesComboBox.Font = value
   frmTables.MathToolStripComboBox.Font = value
   frmTables.MathToolStripComboBox1.Font = value
  End Set
 End Property

End Class

''' <summary>
''' Modal editor that chooses what kind of dialog to show from the display name of the property
''' being edited, rather than from the property type.
''' </summary>
Public Class FilteredFileNameEditor
 Inherits UITypeEditor

 ''' <summary>
 ''' Both dialogs are created once per editor instance and reused across edits. The file branches
 ''' reset the filter, directory and file name each time, but nothing resets the folder dialog, so
 ''' it keeps its last selection.
 ''' </summary>
 Private ofd As New OpenFileDialog
 Private fbd As New FolderBrowserDialog

 ''' <summary>
 ''' Modal makes the grid show an ellipsis button that calls EditValue.
 ''' </summary>
 Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
  Return UITypeEditorEditStyle.Modal
 End Function

 Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
  ' Display names checked here include ones not declared in pFiles, such as "Trending Template"
  ' and "Math Channels". Those borrow filters from frmDatalogger's dialogs, while "Handler File"
  ' and "Data File" reuse frmMain's open dialogs' filters.
  Dim displayName As String = context.PropertyDescriptor.DisplayName.ToString()
  If displayName = "Non-Streaming Data Handler" Then
   ofd.Filter = "Belrivo Trace Handler (.vmh, .jmh)|*.vmh;*.jmh|All Files|*.*"
   ofd.InitialDirectory = frmMain.userFolder
   ' The current value pre-fills the file name box, so the dialog opens on the file already
   ' chosen.
   ofd.FileName = value.ToString()
   If ofd.ShowDialog() = DialogResult.OK Then Return ofd.FileName
  ElseIf displayName = "Handler File" Then
   ofd.Filter = frmMain.OpenHandlerDialog.Filter
   ofd.InitialDirectory = frmMain.userFolder
   ofd.FileName = value.ToString()
   If ofd.ShowDialog() = DialogResult.OK Then Return ofd.FileName
  ElseIf displayName = "Data File" Then
   ofd.Filter = frmMain.OpenFileDialog.Filter
   ofd.InitialDirectory = frmMain.userFolder
   ofd.FileName = value.ToString()
   If ofd.ShowDialog() = DialogResult.OK Then Return ofd.FileName
  ElseIf displayName = "Trending Template" Then
   ofd.Filter = frmDatalogger.OpenTrendDefinitionDialog.Filter
   ofd.InitialDirectory = frmMain.userFolder
   ofd.FileName = value.ToString()
   If ofd.ShowDialog() = DialogResult.OK Then Return ofd.FileName
  ElseIf displayName = "Datalogging Folder" Then
   ' The only folder branch. It returns the selected path without setting a starting folder.
   If fbd.ShowDialog() = DialogResult.OK Then Return fbd.SelectedPath
  ElseIf displayName = "Overlay Template" Then
   ofd.Filter = frmDatalogger.OpenChartTemplateDialog.Filter
   ofd.InitialDirectory = frmMain.userFolder
   ofd.FileName = value.ToString()
   If ofd.ShowDialog() = DialogResult.OK Then Return ofd.FileName
  ElseIf displayName = "Math Channels" Then
   ofd.Filter = frmDatalogger.OpenMathDialog.Filter
   ofd.InitialDirectory = frmMain.userFolder
   ofd.FileName = value.ToString()
   If ofd.ShowDialog() = DialogResult.OK Then Return ofd.FileName
  Else
   ' An unmatched display name is shown in a message box, and then the value falls through
   ' unchanged.
   MsgBox(context.PropertyDescriptor.DisplayName.ToString(), MsgBoxStyle.OkOnly)
  End If
  ' Reached when the dialog is cancelled or no branch matched. The base UITypeEditor returns the
  ' incoming value, so cancelling keeps the old setting.
  Return MyBase.EditValue(context, provider, value)
 End Function

End Class

''' <summary>
''' Grid-facing view of general application settings. Unlike pFiles, it does not store anything in
''' My.Settings.
''' </summary>
Public Class GeneralSettings

 Private _ApplicationSize As Size
 Private _ApplicationLocation As Point
 Private _ApplicationFont As Font
 Private _FontColor As Color
 Private _ApplicationIcon As Icon
 Private _ApplicationCursor As Cursor
 Private _ApplicationLangugae As Globalization.CultureInfo

 <CategoryAttribute("Appearance"), _
 DescriptionAttribute("Background color of main MDI Parent form.")> _
 Public Property BackColor() As String
  Get
   ' Always reports "Green"; the empty setter means edits in the grid have no effect.
   Return "Green"
  End Get
  Set(ByVal value As String)
  End Set
 End Property

 <CategoryAttribute("Appearance"), _
 DescriptionAttribute("Background image shown on the main MDI Parent form.")> _
 Public Property BackgroundImage() As String
  Get
   Return "None"
  End Get
  Set(ByVal value As String)
  End Set
 End Property

 <CategoryAttribute("Layout"), _
 DescriptionAttribute("Main Form Width.")> _
    Public Property FormWidth() As Integer
  Get
   ' Width and height read and write frmMain live. A change resizes the form at once but is not
   ' saved anywhere by this class.
   Return frmMain.Width
  End Get
  Set(ByVal value As Integer)
   frmMain.Width = value
  End Set
 End Property

 <CategoryAttribute("Layout"), _
 DescriptionAttribute("Main Form Height.")> _
 Public Property FormHeight() As Integer
  Get
   Return frmMain.Height
  End Get
  Set(ByVal value As Integer)
   frmMain.Height = value
  End Set
 End Property

 <CategoryAttribute("Layout"), _
 DescriptionAttribute("Shows the date this ROM was last saved.")> _
 Public Property StartupPosition() As String
  Get
   ' Shows the name of frmMain's FormStartPosition value. The empty setter leaves the position
   ' mode unchanged.
   Return frmMain.StartPosition.ToString()
  End Get
  Set(ByVal value As String)
  End Set
 End Property

End Class
