''' <summary>
''' Checks the state right after start: the title shows trial mode with its three-line import limit,
''' Pro is off, and the layer and table menus stay disabled until a table is imported.
''' </summary>
Public Class StartTests
    Inherits UiTest

    <Fact>
    Public Sub MainFormStartsInTrialWithLayerAndTableMenusDisabled()
        Dim main As mainform = StartMainForm()
        Assert.StartsWith("GEMapsInfo v1.0 - Trial (3 Lines imported)", main.Text)
        Assert.False(Pro)
        Assert.False(main.CreatePointsToolStripMenuItem.Enabled)
        Assert.False(main.CreateThematicMap1LevelToolStripMenuItem.Enabled)
        Assert.False(main.CreateThematicMap2LevelToolStripMenuItem.Enabled)
        Assert.False(main.ShowTablesToolStripMenuItem.Enabled)
        Assert.False(main.CloseTablesToolStripMenuItem.Enabled)
    End Sub

End Class
