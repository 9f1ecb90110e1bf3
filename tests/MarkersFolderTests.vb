Imports Microsoft.Win32

Public Class MarkersFolderTests
    Inherits UiTest

    ''' <summary>
    ''' The registry key, under the current user, that holds the stored Markers folder path.
    ''' </summary>
    Private Const StoreKey As String = "Software\GEMapsInfo\RegMarkersFolderPath"
    ''' <summary>
    ''' Read when each test instance is made, before the test changes the store, so tests can
    ''' compare against it or restore it.
    ''' </summary>
    Private ReadOnly SavedFolder As Object = StoredFolder()

    Private Shared Function StoredFolder() As Object
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(StoreKey)
            ' Returns Nothing when the key is missing or has no such value.
            Return If(key Is Nothing, Nothing, key.GetValue("RegMarkersFolderPath"))
        End Using
    End Function

    ''' <summary>Support and Licence > Configuration ..., the folder picked in the folder dialog, then OK.</summary>
    Private Shared Function Configure(ByVal main As mainform, ByVal folder As String, ParamArray afterOK() As DialogStep) As DialogScript
        ' The steps run in order: type the folder into the folder form and press its folder
        ' button, press OK in the window that follows, then press the form's own OK. afterOK
        ' answers whatever that last press opens, and the caller calls AssertDone.
        Dim steps As New List(Of DialogStep) From {
            DialogStep.OnForm(Of Select_Markers_Folder)(Sub(f)
                                                            f.TxtBox_Folder_Name.Text = folder
                                                            f.btn_Marker_Folder.PerformClick()
                                                        End Sub),
            DialogStep.Press("OK"),
            DialogStep.OnForm(Of Select_Markers_Folder)(Sub(f) f.btn_OK.PerformClick())}
        steps.AddRange(afterOK)
        Dim script As New DialogScript(steps.ToArray())
        main.ConfigurationToolStripMenuItem.PerformClick()
        Return script
    End Function

    <Fact>
    Public Sub ConfigurationStoresTheMarkersFolderAndTheNextStartRestoresIt()
        Try
            Dim main As mainform = StartMainForm()
            markersfolderpath = ""
            Configure(main, MarkersFolder).AssertDone()
            ' The folder is stored with a trailing separator, while the program keeps its parent:
            ' storing <root>/Markers/ gives markersfolderpath <root>/.
            Assert.Equal(MarkersFolder & IO.Path.DirectorySeparatorChar, StoredFolder())
            Assert.Equal(RepoRoot, markersfolderpath)

            main.Close()
            ' Cleared so that only a fresh start, reading the registry, can set it again.
            markersfolderpath = ""
            StartMainForm()
            Assert.Equal(RepoRoot, markersfolderpath)
        Finally
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(StoreKey)
                ' Restores the value read before the test, deleting it if there was none;
                ' CreateSubKey either opens the key or makes it.
                If SavedFolder Is Nothing Then key.DeleteValue("RegMarkersFolderPath", False) Else key.SetValue("RegMarkersFolderPath", SavedFolder)
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub ConfigurationRefusesAFolderWithoutDefaultPng()
        Dim main As mainform = StartMainForm()
        ' The work folder has no default png, so pressing the form's OK shows a message, which is
        ' answered with OK, and the form is then closed by hand.
        Dim script As DialogScript = Configure(main, WorkFolder, DialogStep.Press("OK"), DialogStep.OnForm(Of Select_Markers_Folder)(Sub(f) f.Close()))
        script.AssertDone()
        Assert.Equal({"Please make sure that the Markers folder path is correct."}, script.Messages)
        ' A refused folder leaves the store unchanged.
        Assert.Equal(SavedFolder, StoredFolder())
    End Sub

    <Fact>
    Public Sub MarkersManagerListsTheFoldersAndSelectPutsTheIconIntoTheCreateForm()
        Dim main As mainform = StartMainForm()
        markersfolderpath = RepoRoot
        Import(main, WriteCsv("sites.csv", "Name,Latitude,Longitude", "A,1,2"))
        main.CreatePointsToolStripMenuItem.PerformClick()
        Dim createForm As formcreatepointsconfig = OpenForm(Of formcreatepointsconfig)()
        ' IconBox1 has no PerformClick; clicking it opens the markers manager as a modeless form.
        ClickOn(createForm.IconBox1)
        Dim manager As iconform = OpenForm(Of iconform)()

        Dim root As TreeNode = manager.TreeView1.Nodes.Cast(Of TreeNode)().Single()
        Assert.Equal("Markers(7)", root.Text)
        Assert.Equal({"Pins(3)", "Squares(2)"}, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).OrderBy(Function(t) t))

        ' These are the tiles shown for the root, captured before another folder is chosen.
        Dim rootTiles As List(Of Control) = manager.SplitContainer2.Panel1.Controls.Cast(Of Control)().ToList()
        manager.TreeView1.SelectedNode = root.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Pins(3)")
        Assert.Equal(14, rootTiles.Count)
        ' Choosing Pins disposes every earlier tile before showing the new ones.
        Assert.All(rootTiles, Sub(c) Assert.True(c.IsDisposed))
        Dim tiles As List(Of PictureBox) = manager.SplitContainer2.Panel1.Controls.OfType(Of PictureBox)().ToList()
        Dim pins As String = IO.Path.Combine(MarkersFolder, "Pins")
        ' The Pins tiles are listed in file-name order, with full paths.
        Assert.Equal({"blue_pin.png", "green_pin.png", "red_pin.png"}.Select(Function(n) IO.Path.Combine(pins, n)), tiles.Select(Function(t) t.ImageLocation))

        ' The pointer resting on a tile keeps its hover border, though Mono raises Leave and Enter
        ' again each time a border change recreates the tile's window.
        Cursor.Position = tiles(1).PointToScreen(New Point(45, 45))
        ' The first pump lets the hover take effect before the handle is captured; the second
        ' shows whether the window is recreated again.
        Pump(500)
        Dim hovered As IntPtr = tiles(1).Handle
        Pump(500)
        Assert.Equal(BorderStyle.FixedSingle, tiles(1).BorderStyle)
        ' An unchanged handle means the tile's window is no longer being recreated.
        Assert.Equal(hovered, tiles(1).Handle)

        ClickOn(tiles(1))
        ' Select copies the clicked tile's file, here green_pin.png, into the create form.
        manager.Button_Select.PerformClick()
        Assert.Equal(IO.Path.Combine(pins, "green_pin.png"), createForm.IconBox1.ImageLocation)
    End Sub

End Class
