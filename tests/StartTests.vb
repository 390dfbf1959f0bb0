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
End Class
