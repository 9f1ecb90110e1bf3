''' <summary>
''' Tests the table menus. Import opens a grid window itself, which is closed first so that OpenForm
''' finds only the one that Show opens; that grid is bound to the same DataTable. Closing a table
''' asks for confirmation: No keeps both tables, while Yes removes the first entry from the database
''' and from both menus. Removing the last table disables the layer and table menus again. Quit
''' asks, then clears every table and hides the main form.
''' </summary>
Public Class TablesTests
    Inherits UiTest

    <Fact>
    Public Sub ShowTablesOpensAGridWindowWithTheTable()
        Dim main As mainform = StartMainForm()
        Import(main, WriteCsv("trees.csv", "Name,Height", "Oak,20"))
        OpenForm(Of formtables)().Close()

        main.ShowTablesToolStripMenuItem.DropDownItems(0).PerformClick()
        Dim grid As formtables = OpenForm(Of formtables)()
        Assert.Equal("trees", grid.Text)
        Assert.Same(ImportedFilesDatabase.Tables("trees"), grid.DataGridView1.DataSource)
        Assert.Equal("Oak", grid.DataGridView1.Rows(0).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub CloseTablesAsksThenRemovesTheTableAndItsEntries()
        Dim main As mainform = StartMainForm()
        Import(main, WriteCsv("trees.csv", "Name,Height", "Oak,20"))
        Import(main, WriteCsv("birds.csv", "Name,Wings", "Owl,2"))

        Dim keep As New DialogScript(DialogStep.Press("No"))
        main.CloseTablesToolStripMenuItem.DropDownItems(0).PerformClick()
        keep.AssertDone()
        Assert.Equal(2, ImportedFilesDatabase.Tables.Count)

        Dim close As New DialogScript(DialogStep.Press("Yes"))
        main.CloseTablesToolStripMenuItem.DropDownItems(0).PerformClick()
        close.AssertDone()
        Assert.Equal({"Are you sure you want to close trees ?"}, close.Messages)
        Assert.Equal("birds", ImportedFilesDatabase.Tables.Cast(Of DataTable)().Single().TableName)
        Assert.Equal("birds", main.ShowTablesToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single().Text)
        Assert.Equal("birds", main.CloseTablesToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single().Text)
        Assert.True(main.CreatePointsToolStripMenuItem.Enabled)

        Dim last As New DialogScript(DialogStep.Press("Yes"))
        main.CloseTablesToolStripMenuItem.DropDownItems(0).PerformClick()
        last.AssertDone()
        Assert.Equal(0, ImportedFilesDatabase.Tables.Count)
        Assert.False(main.CreatePointsToolStripMenuItem.Enabled)
        Assert.False(main.CreateThematicMap2LevelToolStripMenuItem.Enabled)
        Assert.False(main.ShowTablesToolStripMenuItem.Enabled)
        Assert.False(main.CloseTablesToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub QuitAsksThenClearsTheTablesAndCloses()
        Dim main As mainform = StartMainForm()
        Import(main, WriteCsv("trees.csv", "Name,Height", "Oak,20"))

        Dim script As New DialogScript(DialogStep.Press("Yes"))
        main.QuitToolStripMenuItem.PerformClick()
        script.AssertDone()
        Assert.Equal({"Are you sure you want to quit?"}, script.Messages)
        Assert.Equal(0, ImportedFilesDatabase.Tables.Count)
        Assert.False(main.Visible)
    End Sub

End Class
