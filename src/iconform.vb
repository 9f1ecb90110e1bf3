' Lets the user pick a PNG marker icon from a folder tree and passes its path to
' formcreatepointsconfig.IconBox1. Load builds a TreeView of the subfolders under
' Module1.markersfolderpath + "Markers", and each node's label carries a count of the PNGs in that
' folder and everything below it. Selecting a node gathers those PNGs, sorts them by file name
' with FileInfoNameComparer and lays them out as clickable tiles. Clicking a tile records its path
' and enables Button_Select, which hands the path over and closes the form. GetAllIconsFiles and
' its callers share the IconsFileList field, which is cleared before each new gathering.
Imports System.IO

Public Class iconform
    ''' <summary>
    ''' Holds the tiles currently shown, in display order. DisplaymyIcons indexes it by PicIndex to
    ''' attach handlers and disposes its images before rebuilding.
    ''' </summary>
    Dim mypicslist As New List(Of PictureBox)
    Dim StrSelectedIconLocation As String = ""
    Dim MouseOverIcon As New PictureBox
    ''' <summary>
    ''' This box is never given an image. Its Image marks an empty tile in the mouse handlers and
    ''' serves as every tile's ErrorImage.
    ''' </summary>
    Dim EmptyPicBox As New PictureBox
    Dim IconImageDim As Integer = 90
    Dim NOfIconsPerLine As Integer = 10
    Dim NOfIconsPerColumn As Integer = 6
    ''' <summary>
    ''' GetAllIconsFiles fills this accumulator across its recursion and returns this same list, so
    ''' callers clear it before each new count or listing.
    ''' </summary>
    Dim IconsFileList As New List(Of System.IO.FileInfo)

    Private Sub iconform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim rootNode As String


        With Me.SplitContainer1
            .BorderStyle = BorderStyle.FixedSingle
            .IsSplitterFixed = True
            .SplitterDistance = 200
        End With


        With Me
            .MdiParent = mainform
            .Font = New Font("calibri", 10)
            .Text = "GEMapsInfo - Markers Manager"
            .BackColor = Color.WhiteSmoke
            .ShowIcon = False
            .ShowInTaskbar = False
            .MaximizeBox = False
            .MinimizeBox = False
            ' Leaves room for one tile more than a full row, plus the tree pane: 90 * (10 + 1) +
            ' 200 = 1190 px.
            .Width = (IconImageDim * (NOfIconsPerLine + 1) + Me.SplitContainer1.SplitterDistance)
            .BackColor = Color.WhiteSmoke
            .Location = New Point(Module1.RandomNumber(20, 30), Module1.RandomNumber(20, 30))
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            .Button_Select.Enabled = False
        End With


        With Me.SplitContainer2
            .BorderStyle = BorderStyle.FixedSingle
            .Panel1.BackColor = Color.White
            .IsSplitterFixed = True

        End With

        With Me.Button_Select
            .Location = New Point(Me.SplitContainer2.Width - Me.Button_Select.Width - 10, 2)
        End With


        With Me.Button_Cancel
            .Location = New Point(Me.SplitContainer2.Width - Me.Button_Select.Width - Me.Button_Cancel.Width - 10 - 10, 2)
        End With
        

        With Me.TreeView1
            .Dock = System.Windows.Forms.DockStyle.Fill
            .BorderStyle = BorderStyle.FixedSingle
            .Font = New Font("calibri", 10)
        End With

        ' The root label is the last path segment plus its recursive PNG count, such as
        ' "Markers(42)". IconsFileList is still empty here, so the count covers only this tree.
        rootNode = Module1.markersfolderpath + "Markers"
        '=========================================================================
        TreeView1.Nodes.Add(rootNode.Substring(rootNode.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) & "(" & GetAllIconsFiles(rootNode).Count.ToString & ")")
        ' PopulateTreeView has to run after the root node exists, because it hangs every subfolder
        ' node under Nodes(0).
        PopulateTreeView(rootNode, TreeView1.Nodes(0))
        '=========================================================================
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)

        Me.TreeView1.Select()

        TreeView1.Nodes(0).Expand()
    End Sub

    ''' <summary>
    ''' Adds one node per subfolder of dir, depth first, each labelled "name(count)". The count
    ''' covers the folder and all its subfolders, so a folder with 3 PNGs and a subfolder holding 2
    ''' shows "(5)".
    ''' </summary>
    Private Sub PopulateTreeView(ByVal dir As String, ByVal parentNode As TreeNode)
        Dim folder As String = String.Empty
        Try
            'Note: If you want the Files list, simply change the 
            'GetDirectories method call To GetFiles. 
            Dim folders As String() = IO.Directory.GetDirectories(dir)
            If folders.Length() <> 0 Then
                Dim childNode As TreeNode = Nothing
                For Each folder In folders
                    ' GetAllIconsFiles appends to the shared list, so without this clear each
                    ' count would include the folders listed before it.
                    IconsFileList.Clear()
                    childNode = New TreeNode(folder.Substring(folder.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) & "(" & GetAllIconsFiles(folder).Count.ToString & ")")
                    parentNode.Nodes.Add(childNode)
                    PopulateTreeView(folder, childNode)
                Next folder
            End If
        Catch ex As UnauthorizedAccessException
            ' folder holds the last name assigned in the loop, or is empty if listing dir itself
            ' was denied. The exception can also come from GetAllIconsFiles on a nested folder,
            ' which ends the loop for the remaining siblings.
            parentNode.Nodes.Add(folder & ": Access Denied")
        End Try
    End Sub

    ''' <summary>
    ''' Clicks count only while Button_Select is disabled, so after one pick further clicks do
    ''' nothing until another tree node resets it. The chosen tile turns gray with a border, and its
    ''' ImageLocation becomes the pending result.
    ''' </summary>
    Private Sub MyPic_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myPicBox As PictureBox = sender
        If Me.Button_Select.Enabled = False And Not Object.Equals(myPicBox.Image, EmptyPicBox.Image) Then 'If You are already hovering and selecting and empty tile: do nothing
            myPicBox.BorderStyle = BorderStyle.FixedSingle
            myPicBox.BackColor = Color.Gray
            StrSelectedIconLocation = myPicBox.ImageLocation
            Me.Button_Select.Enabled = True
        End If
    End Sub

    Private Sub MyPic_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myPicBox As PictureBox = sender
        If Me.Button_Select.Enabled = False And Not Object.Equals(myPicBox.Image, EmptyPicBox.Image) Then 'If You are already hovering and selecting and empty tile: do nothing
            ' A border change recreates the tile's window; Mono then raises Leave and Enter again
            ' while the mouse stays on it, which must not flip the border back.
            If MouseOverIcon IsNot myPicBox Then MouseOverIcon.BorderStyle = BorderStyle.None
            MouseOverIcon = myPicBox
            myPicBox.BorderStyle = BorderStyle.FixedSingle
        End If
    End Sub

    Private Sub MyPic_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myPicBox As PictureBox = sender
        ' The hover border is cleared only if the cursor has really left the tile, so the repeated
        ' Leave described in MyPic_MouseEnter does not remove it.
        If Me.Button_Select.Enabled = False And Not Object.Equals(myPicBox.Image, EmptyPicBox.Image) And Not myPicBox.ClientRectangle.Contains(myPicBox.PointToClient(Cursor.Position)) Then
            myPicBox.BorderStyle = BorderStyle.None
        End If
    End Sub

    Private Sub Button_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Select.Click
        formcreatepointsconfig.IconBox1.ImageLocation = StrSelectedIconLocation
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Any pick from the previous folder is dropped here. StrSelectedIconLocation keeps its old
        ' value, but it cannot be used until a new tile is clicked.
        Me.Button_Select.Enabled = False

        Dim selectednode As TreeNode = e.Node

        If Not selectednode Is Nothing Then
            'group picboxes per categories and filesnames
            Me.IconsFileList.Clear()
            ' FullPath joins node texts that still carry their "(count)" suffixes and passes
            ' through Module1.FiltreStringBetween2Chars with '(' and ')'. Because the listing is
            ' recursive, a parent node shows the icons of all its subfolders as well.
            Dim ArrayfileList As ArrayList = New ArrayList(GetAllIconsFiles(Module1.FiltreStringBetween2Chars(Module1.markersfolderpath + selectednode.FullPath, "("c, ")"c)))
            ' Sorting uses the file name only, so icons from different subfolders interleave
            ' alphabetically.
            ArrayfileList.Sort(New FileInfoNameComparer)
            DisplaymyIcons(ArrayfileList)
        End If
    End Sub

    ''' <summary>
    ''' Appends every *.png in path and in all its subfolders to IconsFileList without clearing it
    ''' first. If a folder cannot be read, GetFiles or GetDirectories throws, and the exception
    ''' reaches the caller.
    ''' </summary>
    Public Function GetAllIconsFiles(ByVal path As String) As List(Of System.IO.FileInfo)
        Dim dirs As String()
        Dim d As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(path)
        Dim fi As FileInfo
        Dim sd As String

        Dim fis As FileInfo() = d.GetFiles("*.png")
        For Each fi In fis
            IconsFileList.Add(fi)
        Next

        dirs = System.IO.Directory.GetDirectories(path)
        For Each sd In dirs
            GetAllIconsFiles(sd) 'listing subdirectories for their fiiles too.
        Next sd
        Return IconsFileList
    End Function

    Private Sub DisplaymyIcons(ByVal Arrayfilelist As ArrayList)
        Dim fi As FileInfo

        '-displaying 300 pics in the panel
        Dim PicIndex As Integer = 0

        ' The old tiles and labels are disposed, with the icons and fonts they loaded, before they
        ' are cleared.
        For Each oldpicbox As PictureBox In mypicslist
            ' InitialImage, the placeholder shown while a tile loads, is skipped; every other
            ' loaded icon is disposed before its tile goes.
            If oldpicbox.Image IsNot Nothing AndAlso oldpicbox.Image IsNot oldpicbox.InitialImage Then oldpicbox.Image.Dispose()
        Next
        ' The loop runs over a copy because disposing a control removes it from Panel1.Controls.
        ' Each label's Font was created for that label alone.
        For Each oldcontrol As Control In Me.SplitContainer2.Panel1.Controls.Cast(Of Control)().ToList()
            If TypeOf oldcontrol Is Label Then oldcontrol.Font.Dispose()
            oldcontrol.Dispose()
        Next
        Me.SplitContainer2.Panel1.Controls.Clear()
        mypicslist.Clear()


        For Each fi In Arrayfilelist
            ' Only the first 300 files, 30 rows of 10, get tiles. Later files are skipped but
            ' still counted by PicIndex.
            If PicIndex <= 300 - 1 Then

                Dim mypicbox As New PictureBox
                Dim mylabel As New Label

                'build Pic
                With mypicbox
                    .Name = fi.Name
                    .ImageLocation = fi.FullName
                    ' The column is PicIndex Mod 10 and the row is PicIndex div 10. For PicIndex
                    ' 23, X = 90 * 3 = 270 and Y = 90 * 20 / 10 = 180, the fourth tile of the
                    ' third row.
                    .Location = New Point(IconImageDim * (PicIndex Mod NOfIconsPerLine), _
                                          (IconImageDim * (PicIndex - (PicIndex Mod NOfIconsPerLine)) / NOfIconsPerLine))
                    .Size = New Size(IconImageDim, IconImageDim)
                    .SizeMode = PictureBoxSizeMode.CenterImage
                    .ErrorImage = EmptyPicBox.Image
                End With

                'build label
                With mylabel
                    ' The caption is the file name up to its first underscore, so "flag_red.png"
                    ' reads "flag". A name with no underscore leaves the caption empty.
                    If mypicbox.Name.Contains("_") Then
                        .Text = mypicbox.Name.Substring(0, mypicbox.Name.IndexOf("_"))
                    End If

                    .Font = New Font("calibri", 8)
                    .ForeColor = Color.DarkGray
                    .AutoSize = False
                    .BringToFront()
                    .Width = Me.IconImageDim - 2
                    .Height = 13
                    .TextAlign = ContentAlignment.MiddleCenter
                    ' Puts the caption inside the tile's bottom edge: for the tile at (270, 180),
                    ' the label sits at X 271 and Y 180 + 90 - 13 - 1 = 256.
                    .Location = New Point(mypicbox.Location.X + 1, mypicbox.Location.Y + Me.IconImageDim - .Height - 1)
                End With

                'add both label and pic to panel + add picboxes to list
                Me.SplitContainer2.Panel1.Controls.Add(mylabel)
                ' The label is added before its tile, and later-added controls sit lower in
                ' z-order, so the caption stays in front of the image.
                Me.SplitContainer2.Panel1.Controls.Add(mypicbox)
                Me.mypicslist.Add(mypicbox)

                ' The list grows by one for each index below 300, so Item(PicIndex) is always the
                ' tile just added.
                AddHandler Me.mypicslist.Item(PicIndex).MouseEnter, AddressOf MyPic_MouseEnter
                AddHandler Me.mypicslist.Item(PicIndex).MouseLeave, AddressOf MyPic_MouseLeave
                AddHandler Me.mypicslist.Item(PicIndex).Click, AddressOf MyPic_Clicked
            End If

            'increment PicIndex
            PicIndex += 1
        Next
    End Sub
End Class


''' <summary>
''' Orders FileInfo objects by Name using the culture-sensitive String.CompareTo. Any element of
''' another type makes DirectCast throw InvalidCastException.
''' </summary>
Friend Class FileInfoNameComparer : Implements IComparer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim fix As FileInfo = DirectCast(x, FileInfo)
        Dim fiy As FileInfo = DirectCast(y, FileInfo)

        Return fix.Name.CompareTo(fiy.Name)
    End Function


End Class
