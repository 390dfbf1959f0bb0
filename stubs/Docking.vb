' Stand-in for the WeifenLuo DockPanel Suite (WeifenLuo.WinFormsUI.Docking, 2.x API).
' Only the members Tuner Express calls are here. A DockPanel is a tab strip over its shown
' DockContents: each is a borderless child form filling the area below the strip, all stay
' Visible, and the selected tab's form is in front (as other panes stay visible in the library).

Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml

Namespace WeifenLuo.WinFormsUI.Docking

    ''' <summary>Anything a DockPanel can host. DockContent is the only implementation.</summary>
    Public Interface IDockContent
    End Interface

    ''' <summary>Maps a saved persist string back to a content to show (Nothing skips it).</summary>
    Public Delegate Function DeserializeDockContent(persistString As String) As IDockContent

    ''' <summary>
    ''' The host control. Shown contents are listed in Contents, in tab order.
    ''' </summary>
    Public Class DockPanel
        Inherits Control

        Private ReadOnly _tabs As New TabControl()
        Private ReadOnly _tabMenu As New ContextMenuStrip()
        Private ReadOnly _contents As New List(Of IDockContent)()
        Private ReadOnly _pages As New Dictionary(Of DockContent, TabPage)()
        Private _skin As New DockPanelSkin()

        Public Sub New()
            _tabs.Dock = DockStyle.Top
            ' The strip plus a sliver of (empty) page: a zero-height page breaks Mono's tab strip.
            _tabs.Height = _tabs.Font.Height + 14
            _tabMenu.Items.Add("Close", Nothing, AddressOf CloseMenu_Click)
            AddHandler _tabs.MouseUp, AddressOf Tabs_MouseUp
            AddHandler _tabs.SelectedIndexChanged, AddressOf BringSelectedToFront
            Controls.Add(_tabs)
        End Sub

        ''' <summary>The shown contents (hidden and closed ones are not listed).</summary>
        Public ReadOnly Property Contents As ReadOnlyCollection(Of IDockContent)
            Get
                Return _contents.AsReadOnly()
            End Get
        End Property

        ''' <summary>The content on the selected tab, or Nothing.</summary>
        Public ReadOnly Property ActiveContent As IDockContent
            Get
                Dim page As TabPage = _tabs.SelectedTab
                If page Is Nothing Then Return Nothing
                Return TryCast(page.Tag, IDockContent)
            End Get
        End Property

        ''' <summary>Colours and fonts of the real library; only the tab font is used.</summary>
        Public Property Skin As DockPanelSkin
            Get
                Return _skin
            End Get
            Set(value As DockPanelSkin)
                _skin = If(value, New DockPanelSkin())
                If _skin.DockPaneStripSkin IsNot Nothing AndAlso _skin.DockPaneStripSkin.TextFont IsNot Nothing Then
                    _tabs.Font = _skin.DockPaneStripSkin.TextFont
                    _tabs.Height = _tabs.Font.Height + 14
                End If
            End Set
        End Property

        Public Overloads Sub SuspendLayout(allWindows As Boolean)
            MyBase.SuspendLayout()
            _tabs.SuspendLayout()
        End Sub

        Public Overloads Sub ResumeLayout(performLayout As Boolean, allWindows As Boolean)
            _tabs.ResumeLayout(performLayout)
            MyBase.ResumeLayout(performLayout)
        End Sub

        ''' <summary>Writes the open contents, in tab order, each by its persist string.</summary>
        Public Sub SaveAsXml(fileName As String)
            Dim settings As New XmlWriterSettings With {.Indent = True}
            Using writer As XmlWriter = XmlWriter.Create(fileName, settings)
                writer.WriteStartElement("DockPanel")
                writer.WriteStartElement("Contents")
                writer.WriteAttributeString("Count", _contents.Count.ToString())
                For Each content As DockContent In _contents
                    writer.WriteStartElement("Content")
                    writer.WriteAttributeString("PersistString", content.PersistString)
                    If content Is ActiveContent Then writer.WriteAttributeString("IsActive", "True")
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
                writer.WriteEndElement()
            End Using
        End Sub

        ''' <summary>
        ''' Shows, in file order, what the deserializer returns for each saved persist string.
        ''' Entries marked IsHidden="True" and Nothing results are skipped.
        ''' </summary>
        Public Sub LoadFromXml(fileName As String, deserializeContent As DeserializeDockContent)
            Dim doc As New XmlDocument()
            doc.Load(fileName)
            Dim active As DockContent = Nothing
            For Each node As XmlElement In doc.GetElementsByTagName("Content")
                Dim persist As String = node.GetAttribute("PersistString")
                If persist = "" OrElse node.GetAttribute("IsHidden") = "True" Then Continue For
                Dim content As DockContent = TryCast(deserializeContent(persist), DockContent)
                If content Is Nothing Then Continue For
                content.Show(Me)
                If node.GetAttribute("IsActive") = "True" Then active = content
            Next
            If active IsNot Nothing Then active.Show(Me)
        End Sub

        ''' <summary>Adds the content's tab (or selects it if already there).</summary>
        Friend Sub AddContent(content As DockContent)
            Dim page As TabPage = Nothing
            If Not _pages.TryGetValue(content, page) Then
                page = New TabPage(content.Text) With {.Tag = content}
                content.TopLevel = False
                content.FormBorderStyle = FormBorderStyle.None
                content.Dock = DockStyle.Fill
                Controls.Add(content)
                _tabs.SendToBack()
                _tabs.TabPages.Add(page)
                _pages.Add(content, page)
                _contents.Add(content)
            End If
            _tabs.SelectedTab = page
            content.BringToFront()
        End Sub

        ''' <summary>Takes the content's tab away; the form itself is left alone.</summary>
        Friend Sub RemoveContent(content As DockContent)
            Dim page As TabPage = Nothing
            If Not _pages.TryGetValue(content, page) Then Return
            _pages.Remove(content)
            _contents.Remove(content)
            Controls.Remove(content)
            _tabs.TabPages.Remove(page)
            page.Dispose()
            BringSelectedToFront(Nothing, EventArgs.Empty)
        End Sub

        ''' <summary>The form of the selected tab is the one in front, and it has the focus.</summary>
        Private Sub BringSelectedToFront(sender As Object, e As EventArgs)
            Dim content As DockContent = TryCast(ActiveContent, DockContent)
            If content IsNot Nothing Then
                content.BringToFront()
                content.Focus()
            End If
        End Sub

        Friend Sub SetTabText(content As DockContent, text As String)
            Dim page As TabPage = Nothing
            If _pages.TryGetValue(content, page) Then page.Text = text
        End Sub

        ''' <summary>A right click on a tab offers to close that content.</summary>
        Private Sub Tabs_MouseUp(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Return
            For i As Integer = 0 To _tabs.TabCount - 1
                If _tabs.GetTabRect(i).Contains(e.Location) Then
                    _tabMenu.Tag = _tabs.TabPages(i).Tag
                    _tabMenu.Show(_tabs, e.Location)
                    Return
                End If
            Next
        End Sub

        Private Sub CloseMenu_Click(sender As Object, e As EventArgs)
            Dim content As DockContent = TryCast(_tabMenu.Tag, DockContent)
            _tabMenu.Tag = Nothing
            If content IsNot Nothing Then content.Close()
        End Sub
    End Class

    ''' <summary>
    ''' A form that shows inside a DockPanel. Its persist string is its full type name.
    ''' </summary>
    Public Class DockContent
        Inherits Form
        Implements IDockContent

        Private _panel As Global.WeifenLuo.WinFormsUI.Docking.DockPanel
        Private _loadRaised As Boolean
        Private _shownRaised As Boolean

        ''' <summary>When True, Close hides the content instead of closing the form.</summary>
        Public Property HideOnClose As Boolean

        ''' <summary>The panel the content is shown in, or Nothing while hidden/closed.</summary>
        Public ReadOnly Property DockPanel As Global.WeifenLuo.WinFormsUI.Docking.DockPanel
            Get
                Return _panel
            End Get
        End Property

        Friend ReadOnly Property PersistString As String
            Get
                Return GetPersistString()
            End Get
        End Property

        Protected Overridable Function GetPersistString() As String
            Return [GetType]().ToString()
        End Function

        ''' <summary>Shows the content as a tab of the panel and selects it.</summary>
        Public Overloads Sub Show(dockPanel As Global.WeifenLuo.WinFormsUI.Docking.DockPanel)
            If dockPanel Is Nothing Then Throw New ArgumentNullException(NameOf(dockPanel))
            If IsDisposed Then Throw New ObjectDisposedException([GetType]().Name)
            If _panel IsNot Nothing AndAlso _panel IsNot dockPanel Then _panel.RemoveContent(Me)
            _panel = dockPanel
            dockPanel.AddContent(Me)
            MyBase.Show()
            If _loadRaised AndAlso Not _shownRaised Then OnShown(EventArgs.Empty)
            Focus()
        End Sub

        ''' <summary>
        ''' Hides the content (HideOnClose) or closes the form; either way its tab goes away.
        ''' A closed form loses its tab in OnFormClosed, so a cancelled FormClosing keeps both.
        ''' </summary>
        Public Shadows Sub Close()
            If HideOnClose Then
                Hide()
                Detach()
            Else
                MyBase.Close()
            End If
        End Sub

        ''' <summary>
        ''' Load and Shown are raised once per form, as for a top-level form: moving the form
        ''' out of and back into the panel recreates its window, which would otherwise raise them again.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            If _loadRaised Then Return
            _loadRaised = True
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnShown(e As EventArgs)
            If _shownRaised Then Return
            _shownRaised = True
            MyBase.OnShown(e)
        End Sub

        ''' <summary>A content that gets focus is activated: its tab is selected and it comes to front.</summary>
        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If _panel IsNot Nothing Then _panel.AddContent(Me)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If _panel IsNot Nothing Then _panel.AddContent(Me)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If _panel IsNot Nothing Then _panel.SetTabText(Me, Text)
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            Detach()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Detach()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub Detach()
            If _panel Is Nothing Then Return
            Dim panel As Global.WeifenLuo.WinFormsUI.Docking.DockPanel = _panel
            _panel = Nothing
            panel.RemoveContent(Me)
        End Sub
    End Class

#Region "Skin (plain property bags; the stand-in draws ordinary tabs)"

    Public Class DockPanelSkin
        Public Property AutoHideStripSkin As New AutoHideStripSkin()
        Public Property DockPaneStripSkin As New DockPaneStripSkin()
    End Class

    Public Class AutoHideStripSkin
        Public Property DockStripGradient As New DockPanelGradient()
        Public Property TabGradient As New TabGradient()
        Public Property TextFont As Font = SystemFonts.MenuFont
    End Class

    Public Class DockPaneStripSkin
        Public Property DocumentGradient As New DockPaneStripGradient()
        Public Property ToolWindowGradient As New DockPaneStripToolWindowGradient()
        Public Property TextFont As Font = SystemFonts.MenuFont
    End Class

    Public Class DockPaneStripGradient
        Public Property DockStripGradient As New DockPanelGradient()
        Public Property ActiveTabGradient As New TabGradient()
        Public Property InactiveTabGradient As New TabGradient()
    End Class

    Public Class DockPaneStripToolWindowGradient
        Inherits DockPaneStripGradient
        Public Property ActiveCaptionGradient As New TabGradient()
        Public Property InactiveCaptionGradient As New TabGradient()
    End Class

    Public Class DockPanelGradient
        Public Property StartColor As Color = SystemColors.Control
        Public Property EndColor As Color = SystemColors.Control
        Public Property LinearGradientMode As LinearGradientMode = LinearGradientMode.Horizontal
    End Class

    Public Class TabGradient
        Inherits DockPanelGradient
        Public Property TextColor As Color = SystemColors.ControlText
    End Class

#End Region

End Namespace
