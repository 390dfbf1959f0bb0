''' <summary>
''' Starts the application host and checks the main window: its version label, that it is visible,
''' and that the navigation, table and parameter forms are docked in its DockPanel. The second test
''' saves settings through Main's private Save_Settings by reflection, reloads them from storage,
''' and expects two values not changed during the session to read back unchanged.
''' </summary>
<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub StartShowsMainWindowWithItsPanels()
        AppHost.Start()
        Assert.Equal("Version: 1.0.8c <Un-Registered>", UI(Function() Main.VersionToolStripStatusLabel.Text))
        Assert.True(UI(Function() Main.Visible))
        Dim shown = UI(Function() Main.DockPanel1.Contents.Cast(Of Object).Select(Function(c) c.GetType().Name).ToList())
        Assert.Contains("frmNavigation", shown)
        Assert.Contains("frmTables", shown)
        Assert.Contains("frmOptions", shown)
    End Sub

    <Fact>
    Public Sub SettingsSavedAtExit_KeepTheValuesNotChangedInTheSession()
        AppHost.Start()
        Dim settings = Global.Tuner_Express.My.Settings
        Dim color = settings.OptionTreeViewBackColor, baud = settings.RS232PortBaud
        UI(Sub() Main.GetType().GetMethod("Save_Settings", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Main, Nothing))
        settings.Reload()
        Assert.Equal(color, settings.OptionTreeViewBackColor)
        Assert.Equal(baud, settings.RS232PortBaud)
    End Sub
End Class
