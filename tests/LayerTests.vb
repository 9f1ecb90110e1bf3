Imports System.Text.RegularExpressions

Public Class LayerTests
    Inherits UiTest

    ''' <summary>
    ''' The shipped Pins subfolder: OpenCreateForm takes red_pin.png from it, and its png files are
    ''' the set the one-level test expects child icons from.
    ''' </summary>
    Private Shared ReadOnly Pins As String = IO.Path.Combine(MarkersFolder, "Pins")

    ''' <summary>The main form with the sites table imported and the shipped Markers folder set.</summary>
    Private Function StartWithSites() As mainform
        Dim main As mainform = StartMainForm()
        ' RepoRoot is the folder that holds Markers, so marker paths come out relative to it, as
        ' in Markers/Pins/red_pin.png.
        markersfolderpath = RepoRoot
        ' The rows exercise escaping (& and an apostrophe) and an empty Name. They also give two
        ' spellings of France, lower-case and with a trailing space, which the thematic tests
        ' expect to fall into one group; Spain's row comes first.
        Import(main, WriteCsv("sites.csv", "Name,Latitude,Longitude,Country,Region",
                              "Alpha & Co,10.5,20.25,Spain,West", "Beta's,11,21,france,East", ",12,22,France ,West"))
        Return main
    End Function

    ''' <summary>Opens the create form from a Create Layers item, with the coordinates and the red pin chosen.</summary>
    Private Shared Function OpenCreateForm(ByVal item As ToolStripMenuItem) As formcreatepointsconfig
        ' The test finds the create form after PerformClick returns, so it is shown modeless; a
        ' modal form would block the click.
        item.PerformClick()
        Dim createForm As formcreatepointsconfig = OpenForm(Of formcreatepointsconfig)()
        createForm.Combobox_Latitude.Text = "Latitude"
        createForm.Combobox_Longitude.Text = "Longitude"
        ' The default icon loads in the background; a user picks another one later.
        While createForm.IconBox1.Image Is createForm.IconBox1.InitialImage
            ' Pump keeps the message loop running while the icon loads in the background; a bare
            ' loop would never see InitialImage replaced.
            Pump(20)
        End While
        createForm.IconBox1.ImageLocation = IO.Path.Combine(Pins, "red_pin.png")
        Return createForm
    End Function

    Private Shared Sub CreateTwoLevelsMap(ByVal main As mainform)
        ' Country is the first level and Region the second; Create leaves the resulting folders in
        ' KMLsFoldersList.
        Dim createForm As formcreatepointsconfig = OpenCreateForm(main.CreateThematicMap2LevelToolStripMenuItem)
        createForm.ComboBox_Thematic_1Level.Text = "Country"
        createForm.ComboBox_Thematic_2Levels.Text = "Region"
        createForm.Btn_CreateKMLs.PerformClick()
    End Sub

    ''' <summary>View Map 3D; act runs in the (modal) map window, which is closed after it.</summary>
    Private Shared Sub OnMapForm(ByVal main As mainform, ByVal act As Action(Of mapform), ParamArray more() As DialogStep)
        ' The map window is modal, so the View click does not return until it closes. This step
        ' runs act inside the window and then closes it, and the extra steps answer windows that
        ' act opens, such as an export's save dialog.
        Dim script As New DialogScript({DialogStep.OnForm(Of mapform)(Sub(f)
                                                                          act(f)
                                                                          f.Close()
                                                                      End Sub)}.Concat(more).ToArray())
        main.ViewToolStripMenuItem.PerformClick()
        script.AssertDone()
    End Sub

    ''' <summary>Selects the map tree's first layer, exports it to this file name and reads the file back.</summary>
    Private Function ExportFirstLayer(ByVal main As mainform, ByVal export As Action(Of mapform), ByVal fileName As String) As String
        ' The file goes in this test's WorkFolder, which Dispose deletes.
        Dim path As String = IO.Path.Combine(WorkFolder, fileName)
        OnMapForm(main, Sub(f)
                            ' The export works from TheSelectedNode, set here to the first root;
                            ' PickFile then answers the save dialog with this path.
                            TheSelectedNode = f.myTreeView.Nodes(0)
                            export(f)
                        End Sub, DialogStep.PickFile(path))
        Return IO.File.ReadAllText(path)
    End Function

    Private Shared Function Count(ByVal text As String, ByVal part As String) As Integer
        ' Escape makes the part match literally, so characters such as the dot in 2.5 are not read
        ' as regex syntax; Matches counts non-overlapping occurrences.
        Return Regex.Matches(text, Regex.Escape(part)).Count
    End Function

    <Fact>
    Public Sub CreatePointsMakesOneLayerWithAPlacemarkPerRowAndACamera()
        Dim createForm As formcreatepointsconfig = OpenCreateForm(StartWithSites().CreatePointsToolStripMenuItem)
        ' Only imported tables are offered, here the one made from sites.csv.
        Assert.Equal({"sites"}, createForm.Combobox_tablesnames.Items.Cast(Of String)())
        createForm.NumericUpDown1.Value = 2.5D
        createForm.CheckBox1.Checked = True
        createForm.ComboBox_PointsNames.Text = "Name"
        ' The colour dialog is modal, so the script that answers it is made before Color_Label is
        ' clicked.
        Dim colour As New DialogScript(DialogStep.PickColor(Color.FromArgb(255, 0, 128, 255)))
        ClickOn(createForm.Color_Label)
        colour.AssertDone()
        createForm.Btn_CreateKMLs.PerformClick()

        Dim layer As KMLFolder = KMLsFoldersList.Single()
        Assert.Equal("sites", layer.Name)
        ' A plain points layer is one folder with no children.
        Assert.Equal(0, layer.NumberOfChildren)
        Assert.Equal("Markers/Pins/red_pin.png", layer.MarkerRelativePath)
        ' There are three placemarks, one per row, including the row whose Name is empty.
        Assert.Equal(3, Count(layer.Content, "<Placemark>"))
        Assert.Contains("<name>Name: Alpha &amp; Co</name>", layer.Content)
        ' Wrapping the content in a single root and parsing it checks that it is well-formed XML,
        ' which needs the & of Alpha & Co escaped as asserted above.
        System.Xml.Linq.XElement.Parse("<Folder>" & layer.Content & "</Folder>")
        ' The third row, index 2, has an empty Name, and its placemark is expected to be named by
        ' its point index instead.
        Assert.Contains("<name>Point Index: 2</name>", layer.Content)
        ' KML puts longitude first: the first row's Longitude 20.25 and Latitude 10.5 give
        ' 20.25,10.5,0.
        Assert.Contains("<coordinates>20.25,10.5,0</coordinates>", layer.Content)
        ' KML colours run alpha, blue, green, red. ARGB 255,0,128,255 becomes ff ff 80 00, that is
        ' ffff8000, and each of the three placemarks carries it with the 2.5 scale set above.
        Assert.Equal(3, Count(layer.Content, "<color>ffff8000</color>" & vbNewLine & "<scale>2.5</scale>"))
        Assert.Contains("<href>http://www.markers-host.example/NonSignedMarkers/Markers/Pins/red_pin.png</href>", layer.Content)
        ' The camera looks at the first row's coordinates.
        Assert.Contains("<longitude>20.25</longitude>" & vbNewLine & "<latitude>10.5</latitude>" & vbNewLine & "<altitude>900</altitude>", layer.Camera)
        ' Create disposes the form once the layer is made.
        Assert.True(createForm.IsDisposed)
    End Sub

    <Fact>
    Public Sub CreateLayersWithoutAMarkersFolderSaysSoAndCloses()
        Dim main As mainform = StartMainForm()
        Import(main, WriteCsv("sites.csv", "Name,Latitude,Longitude", "Alpha,10,20"))
        ' The folder is cleared after the import, so only the create step meets the missing
        ' folder.
        markersfolderpath = ""
        Dim script As New DialogScript(DialogStep.Press("OK"))
        main.CreatePointsToolStripMenuItem.PerformClick()
        script.AssertDone()
        ' Pump gives the create form time to close after the message box is answered.
        Pump(100)
        Assert.StartsWith("The Markers folder has not been found.", script.Messages.Single())
        ' Assert.All also passes on an empty list, so this holds whether the form was disposed or
        ' is no longer listed.
        Assert.All(Application.OpenForms.OfType(Of formcreatepointsconfig)(), Sub(f) Assert.True(f.IsDisposed))
        Assert.Empty(KMLsFoldersList)
    End Sub

    <Fact>
    Public Sub OneLevelThematicMapMakesAChildLayerPerValueWithCyclingIcons()
        Dim createForm As formcreatepointsconfig = OpenCreateForm(StartWithSites().CreateThematicMap1LevelToolStripMenuItem)
        createForm.ComboBox_Thematic_1Level.Text = "Country"
        createForm.Btn_CreateKMLs.PerformClick()

        ' One parent layer plus one child per Country group. The two France spellings merge, so
        ' there are two children, not three.
        Assert.Equal(3, KMLsFoldersList.Count)
        Assert.Equal("sites", KMLsFoldersList(0).Name)
        Assert.Equal(2, KMLsFoldersList(0).NumberOfChildren)
        ' France is listed before Spain, although Spain's row is first.
        Dim france As KMLFolder = KMLsFoldersList(1)
        Dim spain As KMLFolder = KMLsFoldersList(2)
        ' The merged group's name may keep either spelling, so the check ignores case and outer
        ' spaces; the group holds Beta's row and the blank-named row.
        Assert.Equal("COUNTRY FRANCE", france.Name.ToUpper().Trim())
        Assert.Equal(2, Count(france.Content, "<Placemark>"))
        Assert.Equal("Country Spain", spain.Name)
        Assert.Equal(1, Count(spain.Content, "<Placemark>"))
        Dim pinIcons As IEnumerable(Of String) = IO.Directory.GetFiles(Pins, "*.png").Select(Function(p) "Markers/Pins/" & IO.Path.GetFileName(p))
        Assert.Contains(france.MarkerRelativePath, pinIcons)
        Assert.Contains(spain.MarkerRelativePath, pinIcons)
        ' The two children get different pins from the Pins folder.
        Assert.NotEqual(france.MarkerRelativePath, spain.MarkerRelativePath)
    End Sub

    <Fact>
    Public Sub TwoLevelsThematicMapMakesAFolderPerValueWithAChildLayerPerSecondValue()
        CreateTwoLevelsMap(StartWithSites())

        ' The expected order is the parent, then each country followed by its regions: France with
        ' East and West, then Spain with West. Country names are trimmed and France's spelling is
        ' unified before comparing, while region names are compared as they are.
        Assert.Equal({"sites", "COUNTRY FRANCE", "Region East", "Region West", "Country Spain", "Region West"},
                     KMLsFoldersList.Select(Function(f) If(f.Name.StartsWith("Region"), f.Name, f.Name.Trim())).Select(Function(n) If(n.ToUpper() = "COUNTRY FRANCE", "COUNTRY FRANCE", n)))
        ' Only the parent and the country folders have children; each region is a leaf.
        Assert.Equal({2, 2, 0, 0, 1, 0}, KMLsFoldersList.Select(Function(f) f.NumberOfChildren))
        ' Placemarks sit only in the leaves: Beta's row in East, the blank-named row in France's
        ' West, and Alpha in Spain's West. If turns a Nothing Content into an empty string, which
        ' counts as zero.
        Assert.Equal({0, 0, 1, 1, 0, 1}, KMLsFoldersList.Select(Function(f) Count(If(f.Content, ""), "<Placemark>")))
    End Sub

    <Fact>
    Public Sub ViewMapNestsTheLayersAsCreatedWithTheirIcons()
        Dim main As mainform = StartWithSites()
        ' A points layer comes first, then a two-level map, so KMLsFoldersList holds 1 + 6 = 7
        ' folders.
        OpenCreateForm(main.CreatePointsToolStripMenuItem).Btn_CreateKMLs.PerformClick()
        CreateTwoLevelsMap(main)

        ' These are captured inside the modal map window, because it is closed before OnMapForm
        ' returns.
        Dim roots As List(Of TreeNode) = Nothing
        Dim icons As ImageList = Nothing
        OnMapForm(main, Sub(f)
                            roots = f.myTreeView.Nodes.Cast(Of TreeNode)().ToList()
                            icons = f.myTreeView.ImageList
                        End Sub)

        ' Both the points layer and the thematic parent are named after the table.
        Assert.Equal({"sites", "sites"}, roots.Select(Function(n) n.Text))
        Assert.Empty(roots(0).Nodes)
        ' levels(0) is France, whose spelling varies, so only Spain's name is checked by text.
        Dim levels As List(Of TreeNode) = roots(1).Nodes.Cast(Of TreeNode)().ToList()
        Assert.Equal("Country Spain", levels(1).Text)
        Assert.Equal({"Region East", "Region West"}, levels(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Assert.Equal({"Region West"}, levels(1).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        ' Image indexes follow KMLsFoldersList order, depth first, with one image per folder.
        Assert.Equal({0, 1, 2, 3, 4, 5, 6}, {roots(0), roots(1), levels(0), levels(0).Nodes(0), levels(0).Nodes(1), levels(1), levels(1).Nodes(0)}.Select(Function(n) n.ImageIndex))
        Assert.Equal(KMLsFoldersList.Count, icons.Images.Count)
        ' The points layer shows its red pin, the thematic parent folder.png (gold).
        Dim pin As Color = DirectCast(icons.Images(0), Bitmap).GetPixel(10, 10)
        Dim folder As Color = DirectCast(icons.Images(1), Bitmap).GetPixel(10, 10)
        Assert.True(pin.R > 200 AndAlso pin.G < 60 AndAlso pin.B < 60, pin.ToString())
        Assert.True(folder.R > 200 AndAlso folder.G > 150 AndAlso folder.B < 80, folder.ToString())

        ' View Map 3D again opens a new map window with the same tree.
        OnMapForm(main, Sub(f) roots = f.myTreeView.Nodes.Cast(Of TreeNode)().ToList())
        ' There are two roots again, so reopening the map does not add the layers twice.
        Assert.Equal(2, roots.Count)
    End Sub

    <Fact>
    Public Sub ExportKmlWritesTheLayersFoldersAndPlacemarks()
        Dim main As mainform = StartWithSites()
        CreateTwoLevelsMap(main)
        ' Export is called as its event handler would be, with no sender.
        Dim kml As String = ExportFirstLayer(main, Sub(f) f.Export(Nothing, EventArgs.Empty), "sites.kml")
        Assert.StartsWith("<kml xmlns=""http://earth.google.com/kml/2.0"">" & vbNewLine & "<Folder>" & vbNewLine & "<Style id=""myBalloonStyle"">", kml)
        Assert.EndsWith("</Folder>" & vbNewLine & "</kml>", kml)
        ' The first root is the two-level map. Inside the Spain folder, the Region West folder is
        ' expected to be followed directly by that layer's own name and its placemarks.
        Assert.Contains("<Folder><name>Country Spain</name><Folder><name>Region West</name><name>Region West</name><Placemark>", kml)
        ' Each row appears once in the export, giving three placemarks across the six folders.
        Assert.Equal(3, Count(kml, "<Placemark>"))
        ' The last folder's content must appear unchanged in the file; if it is absent, IndexOf
        ' returns -1 and Substring throws.
        Assert.Equal(KMLsFoldersList(5).Content, kml.Substring(kml.IndexOf(KMLsFoldersList(5).Content), KMLsFoldersList(5).Content.Length))
    End Sub

    <Fact>
    Public Sub ExportHtmlEmbedsTheLayersKmlLineByLineWithItsCamera()
        Dim main As mainform = StartWithSites()
        ' Only the points layer exists, so it is the first root that gets exported.
        OpenCreateForm(main.CreatePointsToolStripMenuItem).Btn_CreateKMLs.PerformClick()
        Dim html As String = ExportFirstLayer(main, Sub(f) f.Exporthtml(Nothing, EventArgs.Empty), "sites.html")
        ' The layer's KML is embedded as a JavaScript expression passed to parseKml; the text
        ' after this opening, up to the first );, is that expression.
        Dim opening As String = " var myKML = ge.parseKml(" & vbNewLine
        Dim embedded As String = html.Substring(html.IndexOf(opening) + opening.Length)
        embedded = embedded.Substring(0, embedded.IndexOf(");"))
        ' The expected KML is rebuilt from the layer's Camera, name and Content, with the header,
        ' BalloonStyle and order the export is expected to write, and then split into lines.
        Dim kmlLines As String() = ("<kml xmlns=""http://earth.google.com/kml/2.0"">" & vbNewLine & "<Folder>" & vbNewLine & BalloonStyle & vbNewLine & KMLsFoldersList(0).Camera & "<name>sites</name>" & KMLsFoldersList(0).Content & "</Folder>" & vbNewLine & "</kml>").Split({vbNewLine}, StringSplitOptions.None)
        Dim htmlLines As String() = embedded.Split({vbNewLine}, StringSplitOptions.None)
        Assert.Equal(kmlLines.Length, htmlLines.Length)
        For i As Integer = 0 To kmlLines.Length - 1
            ' Each line becomes a single-quoted string literal, with + joining the lines and a
            ' space after the last one. Backslashes are escaped before quotes, so the backslashes
            ' added for quotes are not doubled; Beta's, for example, becomes 'Beta\'s'.
            Assert.Equal("'" & kmlLines(i).Replace("\", "\\").Replace("'", "\'") & "'" & If(i < kmlLines.Length - 1, " + ", " "), htmlLines(i))
        Next
        Assert.Contains("'<longitude>20.25</longitude>' + ", html)
        Assert.Contains("<td>Beta\'s</td>", html)
        ' The page moves the view to the camera stored in the KML.
        Assert.Contains("ge.getView().setAbstractView(myKML.getAbstractView());", html)
    End Sub

End Class
