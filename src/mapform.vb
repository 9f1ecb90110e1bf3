' Runs a map window that hosts a web page in a WebBrowser and drives it by calling named script
' functions, while a checkbox TreeView mirrors the flat, pre-ordered KMLsFoldersList. Checking a
' leaf node builds a complete KML document from the matching list entry and sends it to the page.
' Unchecking or deleting tells the page to drop a layer by list index, so a node's tree position
' and its list index must stay in step; NodeIndexInKMLsFolderList derives one from the other using
' sibling and descendant counts. Right-clicking a node stores it in TheSelectedNode and offers
' export to a .kml file, export to a standalone .html page, or deletion. Menu items switch map
' layers and on-screen controls through further script calls.
Imports System.Runtime.InteropServices

''' <summary>
''' COM visibility is required because Load assigns this form to WebBrowser1.ObjectForScripting, and
''' the WebBrowser control rejects objects that are not COM-visible.
''' </summary>
<ComVisible(True)> _
Public Class mapform
    ''' <summary>
    ''' DoubleClick sets this just before re-checking a node. AfterCheck reads it to add that
    ''' entry's Camera to the KML, then clears it, so only the first leaf checked afterwards gets
    ''' the camera move.
    ''' </summary>
    Private boolDoubleClicked As Boolean = False


    ''' <summary>
    ''' Builds the tree from KMLsFoldersList and gives each entry an image at the same index, then
    ''' loads the map page.
    ''' </summary>
    Public Sub mapform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '============================================
        Me.TopLevel = True
        Me.Text = "GEMapsInfo - Google Earth"
        Me.Font = New Font("calibri", 11)
        Me.BackColor = Color.WhiteSmoke
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        ' The Double product is converted to Integer by VB rounding, so a 1000-pixel-wide mainform
        ' gives an 800-pixel-wide map form.
        Me.Width = mainform.Width * 0.8
        Me.Height = mainform.Height * 0.8
        Dim myTreeViewImageList As ImageList
        ' The horizontal offset is mainform's width divided by whatever Module1.RandomNumber(18,
        ' 20) returns. The top edge is always at 80.
        Me.Location = New Point(mainform.Width / Module1.RandomNumber(18, 20), 80)
        WebBrowser1.Select()
        With SplitContainer1
            ' The left pane is sized to fit the location text box plus 4 pixels. Resize reapplies
            ' this value.
            .SplitterDistance = TextBox_Location.Width + 4
            .Panel1MinSize = 30
            .BorderStyle = BorderStyle.FixedSingle
        End With

        With ProgressBar1
            .Width = TextBox_Location.Width
            .Location = New Point(1, TextBox_Location.Height + 5)
        End With

        With TextBox_Location
            .Text = "Type Location and Hit"
            .ForeColor = Color.Gray
        End With

        With SplitContainer2
            ' The fixed top panel holds exactly the location box stacked above the progress bar.
            .SplitterDistance = TextBox_Location.Height + ProgressBar1.Height + 1
            .BorderStyle = BorderStyle.None
            .IsSplitterFixed = True
        End With

        With myTreeView
            .Dock = DockStyle.Fill
            .Font = New Font("calibri", 10)
            .BackColor = Color.WhiteSmoke
            .BorderStyle = BorderStyle.FixedSingle
            .CheckBoxes = True
            .ShowLines = True
            .LineColor = Color.LightGray
        End With

        With WebBrowser1
            .Dock = DockStyle.Fill
            .AllowWebBrowserDrop = False
            .IsWebBrowserContextMenuEnabled = False
            .WebBrowserShortcutsEnabled = False
            ' Page script can call this form's public members through window.external.
            .ObjectForScripting = Me
            .ScriptErrorsSuppressed = False
        End With

        With MenuStrip1
            .Font = New Font("calibri", 9)
        End With

        'Clear whatever is in the Treeview.
        myTreeView.Nodes.Clear()

        'Prepare icons for the treeview nodes
        myTreeViewImageList = New ImageList()
        ' One image is added per list entry, in list order, so an entry's image index equals its
        ' list index. The tree-building loop below relies on this.
        myTreeViewImageList.ImageSize = New Size(20, 20)
        Dim mykmlfolder As KMLFolder
        For Each mykmlfolder In KMLsFoldersList
            ' Leaf entries get their own marker image. Any entry with children gets the shared
            ' folder icon, whose backslashes are turned into the platform's path separator.
            If mykmlfolder.NumberOfChildren = 0 Then
                'No Children
                myTreeViewImageList.Images.Add(Image.FromFile(markersfolderpath & mykmlfolder.MarkerRelativePath))
            Else
                'Has children add accordingly
                myTreeViewImageList.Images.Add(Image.FromFile(markersfolderpath & ("Markers\folder.png").Replace("\", IO.Path.DirectorySeparatorChar)))
            End If
        Next mykmlfolder
        myTreeView.ImageList = myTreeViewImageList
        Dim myFirstFolder As TreeNode
        Dim i As Integer
        i = 0 ' my index

        ' This guard is needed because Do...Loop While runs its body once before testing, and
        ' Item(0) would fail on an empty list.
        If KMLsFoldersList.Count > 0 Then
            Do
                'first level
                myFirstFolder = myTreeView.Nodes.Add(KMLsFoldersList.Item(i).Name)
                myFirstFolder.ImageIndex = i
                myFirstFolder.SelectedImageIndex = i

                If KMLsFoldersList.Item(i).NumberOfChildren > 0 Then
                    Dim j As Integer
                    For j = 0 To KMLsFoldersList.Item(i).NumberOfChildren - 1 Step 1
                        ' Every child takes the next list entry. The running index i is shared by
                        ' all three nesting levels.
                        i = i + 1
                        myFirstFolder.Nodes.Add(KMLsFoldersList.Item(i).Name)
                        myFirstFolder.LastNode.ImageIndex = i
                        myFirstFolder.LastNode.SelectedImageIndex = i

                        If KMLsFoldersList.Item(i).NumberOfChildren > 0 Then

                            Dim ii As Integer
                            ' Grandchildren are the deepest level this loop nests, and each one is
                            ' added under the child node that was just created.
                            For ii = 0 To KMLsFoldersList.Item(i).NumberOfChildren - 1 Step 1
                                i = i + 1
                                myFirstFolder.LastNode.Nodes.Add(KMLsFoldersList.Item(i).Name)
                                myFirstFolder.LastNode.LastNode.ImageIndex = i
                                myFirstFolder.LastNode.LastNode.SelectedImageIndex = i
                            Next
                        End If
                    Next
                End If

                ' Steps past the last entry consumed in this pass, so i lands on the next
                ' top-level entry.
                i = i + 1

            Loop While i < KMLsFoldersList.Count
        End If
        'Expand all nodes
        myTreeView.ExpandAll()
        'Navigate to html page
        WebBrowser1.Navigate("www.belnetix.example/html/mainhtml.htm")
        ' The rich text box is kept hidden because Exporthtml uses it only to split generated KML
        ' into lines.
        Hidden_RichTextBox1.Hide()
        ProgressBar1.Value = 0
    End Sub
    Private Sub mapform_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Splitter distances are reapplied on every resize so the panes keep fitting the location
        ' box and progress bar.
        SplitContainer2.SplitterDistance = TextBox_Location.Height + ProgressBar1.Height + 3
        SplitContainer1.SplitterDistance = TextBox_Location.Width + 4
    End Sub
    ''' <summary>
    ''' Removes the node in TheSelectedNode, its list entry, all its descendants' entries and their
    ''' map layers, and decrements the parent's NumberOfChildren.
    ''' </summary>
    Public Sub Delete(ByVal sender As Object, ByVal e As EventArgs)
        If MsgBox("Are you sure you want to delete this layer?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation?") = MsgBoxResult.Yes Then
            Dim ix As Integer
            Dim nix As Integer
            ' The index must be computed before anything is removed, because it is derived from
            ' the current tree shape.
            ix = NodeIndexInKMLsFolderList(TheSelectedNode)
            If TheSelectedNode.GetNodeCount(True) > 0 Then

                'Remove all children
                Dim n As Integer
                ' In pre-order, all descendants occupy ix+1 through ix+count. Each RemoveAt(ix+1)
                ' shifts the next descendant into ix+1, so the same index is removed and sent to
                ' the page count times. Deleting A (ix 0) in the Load example removes position 1
                ' three times.
                For n = 1 To TheSelectedNode.GetNodeCount(True)
                    'Update the KMLsFolderList & delete from any previous existing ballons (important to edit the ix in the Kmlbuilder function)
                    'Remove node from List & update Map content in Google Earth
                    KMLsFoldersList.RemoveAt(ix + 1)
                    'Update Content on the map that already existing in the Google Earth site
                    WebBrowser1.Document.InvokeScript("RemoveKML", New Object() {ix + 1})
                    WebBrowser1.Document.InvokeScript("DeleteKML", New Object() {ix + 1})
                Next n
            End If
            'Dealling with parent
            If Not TheSelectedNode.Parent Is Nothing Then ' if parent
                ' A node's sibling-family number is its 1-based offset inside its parent's block,
                ' so subtracting it gives the parent's index. For example, A2 has ix 3 and number
                ' 1+(1+1)=3, which gives parent index 0 (A).
                nix = ix - MyNumberInMySiblingFamily(TheSelectedNode)
                Dim updateParent As KMLFolder = KMLsFoldersList.Item(nix)
                updateParent.NumberOfChildren = KMLsFoldersList.Item(nix).NumberOfChildren - 1
                'Update Number Of Children for Parent
                KMLsFoldersList.Insert(nix, updateParent)
                KMLsFoldersList.RemoveAt(nix + 1)
            End If
            'Remove node from List & update Map content in Google Earth
            KMLsFoldersList.RemoveAt(ix)
            ' The tree node is removed only after its list position has been used for every index
            ' calculation.
            myTreeView.Nodes.Remove(TheSelectedNode)
            'Update Content on the map that already existing in the Google Earth site
            WebBrowser1.Document.InvokeScript("RemoveKML", New Object() {ix})
            WebBrowser1.Document.InvokeScript("DeleteKML", New Object() {ix})
        End If
    End Sub

    ''' <summary>
    ''' Saves the KML for TheSelectedNode, which is set by MouseDown, to a user-chosen .kml file.
    ''' </summary>
    Public Sub Export(ByVal sender As Object, ByVal e As EventArgs)
        Dim sfd As SaveFileDialog
        Dim res As DialogResult
        Dim sw As System.IO.StreamWriter = Nothing
        sfd = New SaveFileDialog()
        sfd.AddExtension = True
        sfd.Filter = "Google Earth File (*.kml)| *.kml"
        ' The default name is the node text followed by a two-digit year, month, day, hour, minute
        ' and second.
        sfd.FileName = TheSelectedNode.Text & DateTime.Now.ToString("yy.MM.dd.HHmmss") & ".kml"
        res = sfd.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            Try
                sw = New System.IO.StreamWriter(sfd.FileName)
                Me.Cursor = Cursors.WaitCursor
                ' The document wraps the recursively built folders in the shared header, one outer
                ' Folder and the balloon style.
                sw.Write(kmlstrHeader & vbNewLine & "<Folder>" & vbNewLine & BalloonStyle & vbNewLine & KMLBuilder(TheSelectedNode) & "</Folder>" & vbNewLine & "</kml>")
                sw.Close()
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Exception Message")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes a standalone HTML page that loads the Earth plugin API and passes the selected node's
    ''' KML, as a quoted script string, to ge.parseKml.
    ''' </summary>
    Public Sub Exporthtml(ByVal sender As Object, ByVal e As EventArgs)
        Dim sfd As SaveFileDialog
        Dim res As DialogResult
        Dim sw As System.IO.StreamWriter = Nothing
        sfd = New SaveFileDialog()
        sfd.AddExtension = True
        sfd.Filter = "html File (*.html)| *.html"
        sfd.FileName = TheSelectedNode.Text & DateTime.Now.ToString("yy.MM.dd.HHmmss") & ".html"
        res = sfd.ShowDialog()
        Dim KMLScript As String
        Dim KMLLines As String()
        If res = Windows.Forms.DialogResult.OK Then
            Try
                sw = New System.IO.StreamWriter(sfd.FileName)
                'Creating the KML structure
                KMLScript = ""
                ' The entry's Camera goes in front of the folders so the parsed KML carries an
                ' abstract view, which the generated page applies on load.
                Hidden_RichTextBox1.Text = kmlstrHeader & vbNewLine & "<Folder>" & vbNewLine & BalloonStyle & vbNewLine & KMLsFoldersList(NodeIndexInKMLsFolderList(TheSelectedNode)).Camera & KMLBuilder(TheSelectedNode) & "</Folder>" & vbNewLine & "</kml>"
                'Spliting the lines on the temp rich textbox
                KMLLines = Hidden_RichTextBox1.Lines
                Hidden_RichTextBox1.Text = ""
                Me.Cursor = Cursors.WaitCursor
                Dim i As Integer

                ProgressBar1.Minimum = 0
                ' The maximum is the last line index, so the final loop pass fills the bar
                ' completely.
                ProgressBar1.Maximum = KMLLines.GetUpperBound(0)

                For i = 0 To KMLLines.GetUpperBound(0)
                    ' Each line becomes 'line' + so that the pieces form one string expression
                    ' passed to ge.parseKml. Backslashes and quotes are escaped for the script.
                    KMLScript = KMLScript & "'" & KMLLines(i).Replace("\", "\\").Replace("'", "\'") & "' + " & vbNewLine
                    ProgressBar1.Value = i
                Next
                ' Cuts everything from the last "+" onward, leaving no dangling operator. For
                ' example, lines <kml> and </kml> become '<kml>' + and '</kml>' with nothing after
                ' the second.
                KMLScript = KMLScript.Substring(0, KMLScript.LastIndexOf("+"))
                Me.Cursor = Cursors.Default

                'Writing the html file with the kml embeded in it
                sw.Write("<!-- You are free to copy and use this sample in accordance with the terms of the Apache license (http://www.apache.org/licenses/LICENSE-2.0.html)-->" & vbNewLine)
                sw.Write("<!DOCTYPE html PUBLIC " & Chr(34) & "-//W3C//DTD XHTML 1.0 Strict//EN" & Chr(34) & " " & Chr(34) & "http://www.w3.org/TR/xhtml1/DTD/xhtml1-strict.dtd" & Chr(34) & ">" & vbNewLine)
                sw.Write("<html xmlns=" & Chr(34) & "http://www.w3.org/1999/xhtml" & Chr(34) & ">" & vbNewLine)
                sw.Write("<head>" & vbNewLine)
                sw.Write("<meta http-equiv=" & Chr(34) & "content-type" & Chr(34) & " content=" & Chr(34) & "text/html; charset=utf-8" & Chr(34) & "/>" & vbNewLine)
                sw.Write("<title>GEMapsinfo</title>" & vbNewLine)
                sw.Write("<script src=" & Chr(34) & "http://www.google.com/jsapi?key=YOUR_GOOGLE_API_KEY" & Chr(34) & " type=" & Chr(34) & "text/javascript" & Chr(34) & "></script>" & vbNewLine)
                sw.Write("<script type=" & Chr(34) & "text/javascript" & Chr(34) & ">" & vbNewLine)
                sw.Write("var ge;" & vbNewLine)
                sw.Write("" & vbNewLine)
                sw.Write("google.load(" & Chr(34) & "earth" & Chr(34) & ", " & Chr(34) & "1" & Chr(34) & ");" & vbNewLine)
                sw.Write("function init() {" & vbNewLine)
                sw.Write("google.earth.createInstance('map3d', initCallback, failureCallback);" & vbNewLine)
                sw.Write("}" & vbNewLine)
                sw.Write("" & vbNewLine)
                sw.Write("function initCallback(instance) {" & vbNewLine)
                sw.Write("ge = instance;ge.getWindow().setVisibility(true);" & vbNewLine)
                sw.Write("" & vbNewLine)
                sw.Write("// add a navigation control" & vbNewLine)
                sw.Write("ge.getNavigationControl().setVisibility(ge.VISIBILITY_AUTO);" & vbNewLine)
                sw.Write("" & vbNewLine)
                sw.Write("// add some layers" & vbNewLine)
                sw.Write("ge.getLayerRoot().enableLayerById(ge.LAYER_BORDERS, true);" & vbNewLine)
                sw.Write("ge.getLayerRoot().enableLayerById(ge.LAYER_ROADS, true);" & vbNewLine)
                sw.Write("" & vbNewLine)
                sw.Write("// Add KML " & vbNewLine)
                ' The concatenated string expression is written as the single argument of
                ' ge.parseKml.
                sw.Write(" var myKML = ge.parseKml(" & vbNewLine)
                sw.Write(KMLScript)
                sw.Write(");" & vbNewLine)
                sw.Write("ge.getFeatures().appendChild(myKML);" & vbNewLine)
                ' The view is only moved when the parsed KML has an abstract view, which here
                ' comes from the Camera added earlier.
                sw.Write("if (myKML.getAbstractView())" & vbNewLine)
                sw.Write("ge.getView().setAbstractView(myKML.getAbstractView());" & vbNewLine)
                sw.Write("" & vbNewLine)
                sw.Write("}" & vbNewLine)
                sw.Write("function failureCallback(errorCode) {}" & vbNewLine)
                sw.Write("</script>" & vbNewLine)
                sw.Write("</head>" & vbNewLine)
                sw.Write("<body onload=" & Chr(34) & "init()" & Chr(34) & ">" & vbNewLine)
                sw.Write("<div id=" & Chr(34) & "map3d" & Chr(34) & " style=" & Chr(34) & "width: 600px; height: 600px;" & Chr(34) & "></div>" & vbNewLine)
                sw.Write("</body>" & vbNewLine)
                sw.Write("</html>" & vbNewLine)
                sw.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Exception Message")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Recursively turns a node into KML: a leaf gives its name and stored Content, and a parent
    ''' gives one Folder per child. A parent's own name is not emitted, so callers supply the outer
    ''' Folder.
    ''' </summary>
    Private Function KMLBuilder(ByVal tn As TreeNode) As String
        Dim KMLContent As String
        Dim intListIndex As Integer
        KMLContent = ""
        intListIndex = NodeIndexInKMLsFolderList(tn)
        If tn.GetNodeCount(True) = 0 Then ' can't use checked
            ' SecurityElement.Escape replaces the XML special characters, so a node named "A & B"
            ' is written as "A &amp; B".
            KMLContent = "<name>" & System.Security.SecurityElement.Escape(tn.Text) & "</name>" & KMLsFoldersList.Item(intListIndex).Content
        Else
            For Each N As TreeNode In tn.Nodes
                ' Each child is wrapped in its own Folder carrying its escaped name, and its
                ' contents come from the recursive call.
                KMLContent += "<Folder><name>" & System.Security.SecurityElement.Escape(N.Text) & "</name>" & KMLBuilder(N) & "</Folder>" & vbNewLine
            Next
        End If
        Return KMLContent
    End Function

    ''' <summary>
    ''' Keeps the map in step with checkboxes. Leaves are sent to or removed from the page by list
    ''' index, and a parent pushes its own state down to its children.
    ''' </summary>
    Private Sub myTreeView_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles myTreeView.AfterCheck

        Dim KMLSubContent As String
        Dim KMLContent As String 'Combined both flavors of contents as described above.
        Dim intListIndex As Integer
        KMLSubContent = ""
        KMLContent = ""
        intListIndex = NodeIndexInKMLsFolderList(e.Node)

        'The checking operation starts by checking if this is a child(No children)
        If e.Node.GetNodeCount(True) = 0 Then
            'We check if it has been double clicked to initiate a camera move for that particular element
            If e.Node.Checked Then
                ' The camera is added only on a check that follows a double-click, so ordinary
                ' checks leave the view where it is.
                If boolDoubleClicked = True Then
                    KMLSubContent = KMLsFoldersList.Item(intListIndex).Camera
                    boolDoubleClicked = False
                End If
                'Prepare content
                KMLContent = kmlstrHeader & vbNewLine & "<Folder>" & vbNewLine & BalloonStyle & vbNewLine & KMLSubContent & KMLsFoldersList(intListIndex).Content & "</Folder>" & vbNewLine & "</kml>"
                'Update Content on the map that already existing in the Google Earth site
                WebBrowser1.Document.InvokeScript("ParseKML", New Object() {KMLContent, intListIndex})
            Else ' uncheck
                ' Unchecking removes the layer by the same index that ParseKML received.
                WebBrowser1.Document.InvokeScript("RemoveKML", New Object() {intListIndex})
            End If
        Else ' Node is a parent so we check its children
            'Check All Child Nodes
            CheckAllChildNodes(e.Node, e.Node.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Re-checks the selected node so that AfterCheck runs with the double-click flag set. If the
    ''' node is already checked, unchecking it first fires AfterCheck, which removes the layer
    ''' before it is re-added.
    ''' </summary>
    Private Sub myTreeView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTreeView.DoubleClick
        'Uncheck by toggle before the check operation to initiate the camera move operation
        If myTreeView.SelectedNode.Checked = True Then
            myTreeView.SelectedNode.Checked = False
        End If
        'Start processing the nodes
        If myTreeView.SelectedNode.Checked = False Then
            ' The flag has to be set before Checked changes, because setting Checked raises
            ' AfterCheck immediately.
            boolDoubleClicked = True
            myTreeView.SelectedNode.Checked = True
        End If
    End Sub

    Private Sub myTreeView_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles myTreeView.MouseDown
        ' Runs for every mouse button, so TheSelectedNode also follows left clicks. Export,
        ' Exporthtml and Delete read it later, when a menu item is clicked.
        TheSelectedNode = myTreeView.GetNodeAt(e.X, e.Y)
        'Creat Context menu for right click 
        Dim myContextMenuStrip As ContextMenuStrip = New ContextMenuStrip
        If TheSelectedNode IsNot Nothing Then
            ProgressBar1.Value = 0
            'Check the kind of mouse click
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim myMenuItem As ToolStripItem
                Dim myMenuItem2 As ToolStripItem
                myMenuItem = myContextMenuStrip.Items.Add("Export " & TheSelectedNode.Text & " ... (Google Earth File)")
                ' The handlers receive no node argument and act on whatever TheSelectedNode holds
                ' when they run.
                AddHandler myMenuItem.Click, AddressOf Export
                myMenuItem2 = myContextMenuStrip.Items.Add("Export " & TheSelectedNode.Text & " ... (html File)")
                AddHandler myMenuItem2.Click, AddressOf Exporthtml
                myMenuItem = myContextMenuStrip.Items.Add("Delete " & TheSelectedNode.Text & " ...")
                AddHandler myMenuItem.Click, AddressOf Delete
            End If
            ' The menu is shown for any button press on a node, but it only has items after a
            ' right-click.
            myContextMenuStrip.Show(myTreeView, e.Location)
        End If
    End Sub


    '....Control Events...
    Private Sub BordersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BordersToolStripMenuItem.Click
        ' The layer menu handlers pass TriState.True (-1) or TriState.False (0) to the matching
        ' page function, according to the item's Checked state.
        If BordersToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("BorderLayer", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("BorderLayer", New Object() {TriState.False})
        End If
    End Sub
    Private Sub BuildingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuildingToolStripMenuItem.Click
        If BuildingToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("BuildingLayer", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("BuildingLayer", New Object() {TriState.False})
        End If
    End Sub

    Private Sub RoadsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RoadsToolStripMenuItem.Click
        If RoadsToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("RoadsLayer", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("RoadsLayer", New Object() {TriState.False})
        End If
    End Sub

    Private Sub TerrainToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TerrainToolStripMenuItem.Click
        If TerrainToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("TerrainLayer", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("TerrainLayer", New Object() {TriState.False})
        End If
    End Sub
    Private Sub TreesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreesToolStripMenuItem.Click
        If TreesToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("TreesLayer", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("TreesLayer", New Object() {TriState.False})
        End If
    End Sub
    Private Sub ImperialUnitsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImperialUnitsToolStripMenuItem.Click
        If ImperialUnitsToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("ImperialUnits", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("ImperialUnits", New Object() {TriState.False})
        End If
    End Sub

    Private Sub ControlsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ControlsToolStripMenuItem.Click
        If ControlsToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("HideControls", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("HideControls", New Object() {TriState.False})
        End If
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        If StatusBarToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("StatusBar", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("StatusBar", New Object() {TriState.False})
        End If
    End Sub

    Private Sub GridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridToolStripMenuItem.Click
        If GridToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("Grid", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("Grid", New Object() {TriState.False})
        End If
    End Sub

    Private Sub OverviewMapToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OverviewMapToolStripMenuItem.Click
        If OverviewMapToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("OverviewMap", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("OverviewMap", New Object() {TriState.False})
        End If
    End Sub

    Private Sub ScaleLegendToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleLegendToolStripMenuItem.Click
        If ScaleLegendToolStripMenuItem.Checked = True Then
            WebBrowser1.Document.InvokeScript("ScaleLegend", New Object() {TriState.True})
        Else
            WebBrowser1.Document.InvokeScript("ScaleLegend", New Object() {TriState.False})
        End If
    End Sub

    ''' <summary>
    ''' Clears the box on every focus, including any text the user typed before.
    ''' </summary>
    Private Sub TextBox_Location_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Location.Enter
        TextBox_Location.Text = ""
        TextBox_Location.ForeColor = Color.Black
    End Sub

    Private Sub TextBox_Location_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Location.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops Enter from reaching the text box.
            e.SuppressKeyPress = True
            WebBrowser1.Document.InvokeScript("GoToLocation", New Object() {TextBox_Location.Text})
            ' Moving focus to the browser raises Leave, which restores the grey prompt if the box
            ' was left empty.
            WebBrowser1.Select()
        End If
    End Sub

    ''' <summary>
    ''' Puts the grey prompt back only when the box is empty.
    ''' </summary>
    Private Sub TextBox_Location_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Location.Leave
        If TextBox_Location.Text = "" Then
            TextBox_Location.Text = "Type Location and Hit"
            TextBox_Location.ForeColor = Color.Gray
        End If
    End Sub

    '-------Auxiliary functions--------

    Private Function NodeIndexInKMLsFolderList(ByVal tn As TreeNode) As Integer 'Calculates the index of any Node in the KMLs parallel list
        ' Adds the sibling-family numbers of the node and each of its ancestors. In the Load
        ' example, B gets 4, and A1a gets 1 (itself) + 1 (A1) + 1 (A) = 3.
        Dim Result As Integer
        Result = 0
        Result += MyNumberInMySiblingFamily(tn)
        While Not tn.Parent Is Nothing
            tn = tn.Parent
            Result += MyNumberInMySiblingFamily(tn)
        End While
        ' The sum is a 1-based position, so subtracting 1 gives the 0-based list index: B becomes
        ' 3 and A1a becomes 2.
        Result -= 1
        Return Result
    End Function

    ''' <summary>
    ''' Returns 1 plus, for each earlier sibling, that sibling's descendant count plus one. This is
    ''' the node's 1-based position in its parent's pre-order block.
    ''' </summary>
    Private Function MyNumberInMySiblingFamily(ByVal tnode As TreeNode) As Integer 'Calculates the parallel number of each node in my sibling family for each parent/child couple
        Dim mytreenode As TreeNode
        Dim thenumber As Integer
        thenumber = 1
        mytreenode = tnode
        Do Until mytreenode.PrevNode Is Nothing
            mytreenode = mytreenode.PrevNode
            ' Each earlier sibling covers itself and all its descendants in the flat list. A1 with
            ' one child adds 2.
            thenumber += (mytreenode.GetNodeCount(True) + 1)
        Loop
        Return thenumber
    End Function

    ''' <summary>
    ''' Sets every descendant to the given state. Each Checked change raises AfterCheck, which is
    ''' how the leaves reach the page.
    ''' </summary>
    Private Sub CheckAllChildNodes(ByVal treeNode As TreeNode, ByVal nodeChecked As Boolean)

        Dim childNode As TreeNode
        For Each childNode In treeNode.Nodes
            ' When checking, only unchecked children are changed, so leaves that are already
            ' checked do not trigger another AfterCheck.
            If (nodeChecked = True And childNode.Checked = False) Then
                childNode.Checked = True
            ElseIf (nodeChecked = False) Then
                childNode.Checked = False
            End If
            If childNode.Nodes.Count > 0 Then
                ' If the current node has child nodes, call the CheckAllChildNodes method recursively.
                Me.CheckAllChildNodes(childNode, nodeChecked)
            End If
        Next
    End Sub

End Class
