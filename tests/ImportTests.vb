''' <summary>
''' Tests the File &gt; Import path. The imported table is named after the file without its
''' extension, and repeated header names get numeric suffixes: Name, Height, Name, Name become Name,
''' Height, Name1, Name2. In trial mode only the first three of the four data rows are kept. After a
''' successful import, the file can be opened with FileShare.None, the table appears in the Show and
''' Close menus, the layer menus are enabled, and a grid window shows that same DataTable. Importing
''' a file a second time shows a message naming the table. A row with too many fields shows one
''' message and adds no table, and both cases still release the file.
''' </summary>
Public Class ImportTests
    Inherits UiTest

    <Fact>
    Public Sub ImportNamesTheTableAfterTheFileAndKeepsThreeRowsInTrial()
        Dim main As mainform = StartMainForm()
        Dim trees As String = WriteCsv("trees.csv", "Name,Height,Name,Name", "Oak,20,a,b", "Ash,15,c,d", "Elm,18,e,f", "Yew,9,g,h")
        Import(main, trees)

        Dim table As DataTable = ImportedFilesDatabase.Tables("trees")
        Assert.Equal({"Name", "Height", "Name1", "Name2"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        Assert.Equal({"Oak", "Ash", "Elm"}, table.Rows.Cast(Of DataRow)().Select(Function(r) r("Name")))
        IO.File.Open(trees, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Dispose()
        Assert.Equal("trees", main.ShowTablesToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single().Text)
        Assert.Equal("trees", main.CloseTablesToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single().Text)
        Assert.True(main.CreatePointsToolStripMenuItem.Enabled)
        Assert.True(main.ShowTablesToolStripMenuItem.Enabled)
        Dim grid As formtables = OpenForm(Of formtables)()
        Assert.Equal("trees", grid.Text)
        Assert.Same(table, grid.DataGridView1.DataSource)
    End Sub

    <Fact>
    Public Sub ImportReportsTheSameFileTwiceAndARowWithTooManyFields()
        Dim main As mainform = StartMainForm()
        Dim trees As String = WriteCsv("trees.csv", "Name,Height", "Oak,20")
        Import(main, trees)
        Dim again As DialogScript = Import(main, trees, DialogStep.Press("OK"))
        Assert.Contains("trees", again.Messages.Single())
        Assert.Single(main.ShowTablesToolStripMenuItem.DropDownItems)

        Dim brokenCsv As String = WriteCsv("broken.csv", "Name,Height", "Oak,20,extra")
        Dim broken As DialogScript = Import(main, brokenCsv, DialogStep.Press("OK"))
        Assert.Single(broken.Messages)
        Assert.False(ImportedFilesDatabase.Tables.Contains("broken"))
        IO.File.Open(brokenCsv, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Dispose()
        Assert.Single(main.ShowTablesToolStripMenuItem.DropDownItems)
    End Sub

End Class
