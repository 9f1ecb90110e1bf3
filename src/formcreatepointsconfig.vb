''' <summary>
''' Turns the rows of one imported table into KML placemark text and stores it as KMLFolder entries
''' in the shared KMLsFoldersList, using columns, a marker icon, a tint colour and an icon scale
''' that the user picks. Load fills the table list, choosing a table fills the column lists, and the
''' text of Btn_CreateKMLs decides whether the click builds one folder, one folder per value of a
''' column, or two levels of folders. Every folder is built by BuildKMLFolder, which calls
''' CreatedKMLFolderString (one PlacemarkMaker call per row) and Camera. In the thematic modes,
''' parent folders are added first as placeholders and then swapped for copies that hold the final
''' child count.
''' </summary>
Public Class formcreatepointsconfig
    Private Sub formcreatepointsconfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Or evaluates both sides. The form closes itself as soon as Load is over when the markers
        ' folder is missing (Mono cannot close an MDI child during its Load).
        If markersfolderpath = "" Or System.IO.Directory.Exists(markersfolderpath & "\Markers") = False Then
            MsgBox("The Markers folder has not been found. Please go to Support -> configuration to set it up.")
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If

        Font = New Font("calibri", 10)
        Text = "Maps - Create Points Configuration"
        ' The form is shown inside mainform, which also supplies the size used to place it below.
        MdiParent = mainform
        Me.BackColor = Color.WhiteSmoke
        ShowIcon = False
        ShowInTaskbar = False
        MaximizeBox = False
        MinimizeBox = False
        ' The position is the main form's size divided by a RandomNumber result; for example, a
        ' 1200-pixel-wide main form and a divisor of 10 put the left edge at 120.
        Me.Location = New Point(mainform.Width / RandomNumber(5, 15), mainform.Height / RandomNumber(5, 15))
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Combobox_tablesnames.DropDownStyle = ComboBoxStyle.DropDownList
        Combobox_Latitude.DropDownStyle = ComboBoxStyle.DropDownList
        Combobox_Longitude.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox_Thematic_1Level.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox_Thematic_2Levels.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox_PointsNames.DropDownStyle = ComboBoxStyle.DropDownList
        Combobox_tablesnames.BackColor = Color.White
        Combobox_Latitude.BackColor = Color.White
        Combobox_Longitude.BackColor = Color.White
        ComboBox_Thematic_1Level.BackColor = Color.White
        ComboBox_Thematic_2Levels.BackColor = Color.White

        ' This value becomes the <scale> of every icon: from 0 to 10 in steps of 0.1, starting at
        ' 1.
        With NumericUpDown1
            .Minimum = 0
            .Maximum = 10
            .DecimalPlaces = 1
            .Increment = 0.1D
            .Value = 1
        End With

        For a = 0 To ImportedFilesDatabase.Tables.Count - 1
            Combobox_tablesnames.Items.Add(ImportedFilesDatabase.Tables(a).TableName)
        Next

        ' Assigning an item's text to a DropDownList box selects that item, which raises
        ' SelectedIndexChanged and fills the column lists, so the next lines find an Items(0). At
        ' least one imported table is needed here, or Items(0) throws.
        Combobox_tablesnames.Text = Combobox_tablesnames.Items(0)
        Combobox_Latitude.Text = Combobox_Latitude.Items(0)
        Combobox_Longitude.Text = Combobox_Longitude.Items(0)
        ComboBox_Thematic_1Level.Text = ComboBox_Thematic_1Level.Items(0)
        ComboBox_Thematic_2Levels.Text = ComboBox_Thematic_2Levels.Items(0)
        ComboBox_PointsNames.Text = ComboBox_PointsNames.Items(0)
        ' ImageLocation holds the full marker path. The create handler later strips
        ' markersfolderpath from its front and takes its folder part.
        Me.IconBox1.ImageLocation = markersfolderpath & ("\Markers\default.png").Replace("\", IO.Path.DirectorySeparatorChar)
    End Sub

    ''' <summary>
    ''' All five column lists get the selected table's columns in table order. This keeps each
    ''' list's SelectedIndex equal to a column index, which the rest of the form uses directly as
    ''' Rows(i)(SelectedIndex).
    ''' </summary>
    Private Sub Combobox_tablesnames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combobox_tablesnames.SelectedIndexChanged
        Combobox_Latitude.Items.Clear()
        Combobox_Longitude.Items.Clear()
        ComboBox_Thematic_1Level.Items.Clear()
        ComboBox_Thematic_2Levels.Items.Clear()
        ComboBox_PointsNames.Items.Clear()

        For a = 0 To ImportedFilesDatabase.Tables.Item(Combobox_tablesnames.SelectedIndex).Columns.Count - 1
            Combobox_Latitude.Items.Add(ImportedFilesDatabase.Tables(Combobox_tablesnames.SelectedIndex).Columns(a).ColumnName)
            Combobox_Longitude.Items.Add(ImportedFilesDatabase.Tables(Combobox_tablesnames.SelectedIndex).Columns(a).ColumnName)
            ComboBox_Thematic_1Level.Items.Add(ImportedFilesDatabase.Tables(Combobox_tablesnames.SelectedIndex).Columns(a).ColumnName)
            ComboBox_Thematic_2Levels.Items.Add(ImportedFilesDatabase.Tables(Combobox_tablesnames.SelectedIndex).Columns(a).ColumnName)
            ComboBox_PointsNames.Items.Add(ImportedFilesDatabase.Tables(Combobox_tablesnames.SelectedIndex).Columns(a).ColumnName)
        Next

        ' The first column is preselected in every list, so the table needs at least one column.
        Combobox_Latitude.Text = Combobox_Latitude.Items(0)
        Combobox_Longitude.Text = Combobox_Longitude.Items(0)
        ComboBox_Thematic_1Level.Text = ComboBox_Thematic_1Level.Items(0)
        ComboBox_Thematic_2Levels.Text = ComboBox_Thematic_2Levels.Items(0)
        ComboBox_PointsNames.Text = ComboBox_PointsNames.Items(0)
        ' The name column list is shown only while CheckBox1 is checked.
        ComboBox_PointsNames.Visible = CheckBox1.Checked
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            ComboBox_PointsNames.Show()
        Else
            ComboBox_PointsNames.Hide()
        End If
    End Sub

    Private Sub Btn_CreateKMLs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CreateKMLs.Click
        ' The mode is chosen by comparing the button's current text with the three mode strings,
        ' so the button text must match one of them exactly.
        If Btn_CreateKMLs.Text = StrCreatePoints Then
            ' Points mode puts the whole table into one folder named after the table. The icon
            ' path is made relative by cutting markersfolderpath's length from the front; with
            ' markersfolderpath "C:\m", "C:\m\Markers\default.png" becomes "\Markers\default.png".
            Dim pointskmlfolder As KMLFolder = BuildKMLFolder(ImportedFilesDatabase.Tables(Combobox_tablesnames.Text), IconBox1.ImageLocation.Substring(markersfolderpath.Length))
            pointskmlfolder.NumberOfChildren = 0
            KMLsFoldersList.Add(pointskmlfolder)
            System.Threading.Thread.Sleep(1000)
            Close()
        ElseIf Btn_CreateKMLs.Text = StrCreate1LevelThematicMap Then
            ' The icon palette is every .png in the folder of the chosen marker, found by cutting
            ' ImageLocation at its last separator.
            Dim markersinfolder As New System.IO.DirectoryInfo(IconBox1.ImageLocation.Substring(0, IconBox1.ImageLocation.LastIndexOf(IO.Path.DirectorySeparatorChar)))
            Dim foldericons As System.IO.FileInfo() = markersinfolder.GetFiles("*.png")
            Dim iconspath As String = markersinfolder.ToString.Replace("\", "/")
            ' Sorting a copy's view leaves the imported table's row order unchanged.
            Dim argdataview As DataView = ImportedFilesDatabase.Tables(Combobox_tablesnames.Text).Copy.DefaultView
            ' KMLFolder is used without New and its fields are set directly, so it is a value
            ' type. The list therefore holds copies, which is why the finished parent is put back
            ' into the list at the end.
            Dim mainkmlfolder As KMLFolder
            Dim listindex1 As Integer
            Dim mainlevel As String
            argdataview.Sort = ComboBox_Thematic_1Level.Text & " ASC"
            Dim sourcedatatable As DataTable = argdataview.ToTable
            ' This second table has the same columns as the sorted one. It is emptied here and
            ' then refilled with one group's rows at a time.
            Dim resultdatatable As DataTable = argdataview.ToTable
            resultdatatable.Rows.Clear()
            mainkmlfolder.Name = Combobox_tablesnames.Text
            mainkmlfolder.Content = ""
            mainkmlfolder.NumberOfChildren = 0
            KMLsFoldersList.Add(mainkmlfolder)
            listindex1 = KMLsFoldersList.IndexOf(mainkmlfolder)
            ' The first sorted row starts the first group, so the table must have at least one
            ' row.
            mainlevel = sourcedatatable.Rows(0)(ComboBox_Thematic_1Level.SelectedIndex)
            Dim imageindex As Integer = 0
            Dim processedrows As Integer = 0

            Do
                ' Values are compared upper-cased and trimmed, so "Paris " and "paris" count as
                ' one group. With sorted values A, A, B, the first pass takes two rows and the
                ' next group starts at B.
                While mainlevel.ToUpper.Trim = sourcedatatable.Rows(processedrows)(ComboBox_Thematic_1Level.SelectedIndex).ToString.ToUpper.Trim
                    Dim tempresultrow As String = ""
                    For a = 0 To sourcedatatable.Columns.Count - 1
                        ' Each cell is turned into text, joined with semicolons and split back
                        ' into an array for Rows.Add. The fields stay aligned with the columns as
                        ' long as no value contains a semicolon.
                        tempresultrow = tempresultrow + sourcedatatable.Rows(processedrows)(a) + ";"
                    Next
                    resultdatatable.Rows.Add(tempresultrow.Substring(0, tempresultrow.Length - 1).Split(";"))
                    processedrows = processedrows + 1
                    ' Leaving the loop here stops the While test from reading a row past the end.
                    If processedrows > sourcedatatable.Rows.Count - 1 Then
                        Exit While
                    End If
                End While
                ' The child folder is named after the column and the group value, for example
                ' "City Paris".
                resultdatatable.TableName = sourcedatatable.Columns(ComboBox_Thematic_1Level.SelectedIndex).ColumnName & " " & mainlevel
                ' Icons rotate through the palette. With 3 .png files, the fifth group (imageindex
                ' 4) gets foldericons(1). The relative path is cut from the folder path by
                ' markersfolderpath's length.
                Dim createdkmlfolder As KMLFolder = BuildKMLFolder(resultdatatable, iconspath.Substring(markersfolderpath.Length) & "/" & foldericons(imageindex Mod foldericons.Length).Name)
                createdkmlfolder.NumberOfChildren = 0
                KMLsFoldersList.Add(createdkmlfolder)
                ' Only the local copy is counted here; the list still holds the placeholder with
                ' 0.
                mainkmlfolder.NumberOfChildren = mainkmlfolder.NumberOfChildren + 1
                If processedrows <= sourcedatatable.Rows.Count - 1 Then
                    ' The next group starts at the first unprocessed row; after the last row there
                    ' is none to read.
                    mainlevel = sourcedatatable.Rows(processedrows)(ComboBox_Thematic_1Level.SelectedIndex).ToString
                End If
                ' Clearing is safe here because BuildKMLFolder has already turned the rows into
                ' text.
                resultdatatable.Rows.Clear()
                imageindex = imageindex + 1
            Loop While processedrows <= sourcedatatable.Rows.Count - 1
            ' Inserting at the placeholder's index pushes the placeholder to listindex1 + 1, where
            ' it is removed. For example, a placeholder at 4 moves to 5 and is deleted, leaving
            ' the counted copy at 4.
            KMLsFoldersList.Insert(listindex1, mainkmlfolder)
            KMLsFoldersList.RemoveAt(listindex1 + 1)
            System.Threading.Thread.Sleep(1000)
            Close()
        ElseIf Btn_CreateKMLs.Text = StrCreate2LevelsThematicMap Then
            Dim markersinfolder As New System.IO.DirectoryInfo(IconBox1.ImageLocation.Substring(0, IconBox1.ImageLocation.LastIndexOf(IO.Path.DirectorySeparatorChar)))
            Dim foldericons As System.IO.FileInfo() = markersinfolder.GetFiles("*.png")
            Dim iconspath As String = markersinfolder.ToString.Replace("\", "/")
            Dim argdataview As DataView = ImportedFilesDatabase.Tables(Combobox_tablesnames.Text).Copy.DefaultView
            Dim mainkmlfolder As KMLFolder
            Dim levelkmlfolder As KMLFolder
            Dim listindex1 As Integer
            Dim listindex2 As Integer
            Dim mainlevel As String
            ' Rows are sorted by the first column, then by the second, so each first-level group
            ' holds contiguous runs of second-level values.
            argdataview.Sort = ComboBox_Thematic_1Level.Text & "," & ComboBox_Thematic_2Levels.Text & " ASC"
            Dim sourcedatatable As DataTable = argdataview.ToTable
            Dim resultdatatable As DataTable = argdataview.ToTable
            resultdatatable.Rows.Clear()
            ' NumberOfChildren is not set and keeps the structure's default of zero before
            ' counting.
            mainkmlfolder.Name = Combobox_tablesnames.Text
            mainkmlfolder.Content = ""
            KMLsFoldersList.Add(mainkmlfolder)
            listindex1 = KMLsFoldersList.IndexOf(mainkmlfolder)
            listindex2 = 0
            mainlevel = sourcedatatable.Rows(0)(ComboBox_Thematic_1Level.SelectedIndex)
            Dim level2 As String = ""
            Dim imageindex As Integer = 0
            Dim processedrows2 As Integer = 0
            Do
                ' Each first-level value gets its own placeholder folder, which is swapped for a
                ' counted copy once its runs are done.
                levelkmlfolder.Name = ComboBox_Thematic_1Level.Text & " " & mainlevel
                levelkmlfolder.Content = ""
                levelkmlfolder.NumberOfChildren = 0
                KMLsFoldersList.Add(levelkmlfolder)
                listindex2 = KMLsFoldersList.IndexOf(levelkmlfolder)
                While mainlevel.ToUpper.Trim = sourcedatatable.Rows(processedrows2)(ComboBox_Thematic_1Level.SelectedIndex).ToString.ToUpper.Trim
                    level2 = sourcedatatable.Rows(processedrows2)(ComboBox_Thematic_2Levels.SelectedIndex)
                    ' And evaluates both sides, and a run ends when either column's value changes.
                    ' For rows (A,x),(A,x),(A,y),(B,y), the runs are two rows of x and one row of
                    ' y under A, then y under B.
                    While level2.ToUpper.Trim = sourcedatatable.Rows(processedrows2)(ComboBox_Thematic_2Levels.SelectedIndex).ToString.ToUpper.Trim And mainlevel.ToUpper.Trim = sourcedatatable.Rows(processedrows2)(ComboBox_Thematic_1Level.SelectedIndex).ToString.ToUpper.Trim
                        Dim tempresultrow As String = ""
                        For a = 0 To sourcedatatable.Columns.Count - 1
                            tempresultrow = tempresultrow + sourcedatatable.Rows(processedrows2)(a) + ";"
                        Next
                        resultdatatable.Rows.Add(tempresultrow.Substring(0, tempresultrow.Length - 1).Split(";"))
                        processedrows2 = processedrows2 + 1
                        If processedrows2 > sourcedatatable.Rows.Count - 1 Then
                            Exit While
                        End If
                    End While
                    ' Child folders in this mode are named after the second column, for example
                    ' "Type y".
                    resultdatatable.TableName = ComboBox_Thematic_2Levels.Text & " " & level2
                    Dim createdkmlfolder As KMLFolder = BuildKMLFolder(resultdatatable, iconspath.Substring(markersfolderpath.Length) & "/" & foldericons(imageindex Mod foldericons.Length).Name)
                    createdkmlfolder.NumberOfChildren = 0
                    KMLsFoldersList.Add(createdkmlfolder)
                    levelkmlfolder.NumberOfChildren = levelkmlfolder.NumberOfChildren + 1

                    resultdatatable.Rows.Clear()
                    imageindex = imageindex + 1
                    ' Once every row is used, the first-level loop is left as well, so no row past
                    ' the end is read.
                    If processedrows2 > sourcedatatable.Rows.Count - 1 Then
                        Exit While
                    End If
                End While
                ' The same insert-then-remove swap as for the parent replaces this level's
                ' placeholder with its counted copy.
                KMLsFoldersList.Insert(listindex2, levelkmlfolder)
                KMLsFoldersList.RemoveAt(listindex2 + 1)

                mainkmlfolder.NumberOfChildren = mainkmlfolder.NumberOfChildren + 1
                If processedrows2 <= sourcedatatable.Rows.Count - 1 Then
                    mainlevel = sourcedatatable.Rows(processedrows2)(ComboBox_Thematic_1Level.SelectedIndex).ToString
                End If
            Loop While processedrows2 <= sourcedatatable.Rows.Count - 1
            KMLsFoldersList.Insert(listindex1, mainkmlfolder)
            KMLsFoldersList.RemoveAt(listindex1 + 1)
            System.Threading.Thread.Sleep(1000)
            Close()
        End If
    End Sub

    ''' <summary>
    ''' The folder takes its name from the table's TableName, so callers set that name before
    ''' calling. The camera is placed over the first row's coordinates, so the table must have at
    ''' least one row.
    ''' </summary>
    Private Function BuildKMLFolder(ByVal SourceTable As DataTable, ByVal IconRelativePath As String) As KMLFolder
        Dim tempkmlfolder As KMLFolder
        tempkmlfolder.Name = SourceTable.TableName
        tempkmlfolder.MarkerRelativePath = IconRelativePath
        tempkmlfolder.Content = CreatedKMLFolderString(SourceTable, IconRelativePath)
        ' Altitude grows with the point count, for example 20 rows give 6000.
        tempkmlfolder.Camera = Camera(SourceTable.Rows(0)(Combobox_Longitude.SelectedIndex), SourceTable.Rows(0)(Combobox_Latitude.SelectedIndex), 300 * SourceTable.Rows.Count, 0, 0)
        Return tempkmlfolder
    End Function

    ''' <summary>
    ''' Concatenates one Placemark per row and advances the progress bar once per row; the bar's
    ''' maximum is the row count, so it ends full.
    ''' </summary>
    Private Function CreatedKMLFolderString(ByVal dtable As DataTable, ByVal MarkerRelativePath As String) As String
        Dim returnstring As String = ""
        ' The icon is referenced by a web address formed from a fixed base and this relative path,
        ' so backslashes are turned into forward slashes.
        Dim relativeurl As String = MarkerRelativePath.Replace("\", "/")
        Dim iconurl As String = "http://www.markers-host.example/NonSignedMarkers/" & relativeurl
        Dim counter As Integer = 0
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = dtable.Rows.Count
        ProgressBar1.Value = 0

        For Each row As DataRow In dtable.Rows
            ' The picked colour is written as 8 hex digits in KML's alpha, blue, green, red order.
            ' Pure red gives "ff0000ff", and Color.White gives "ffffffff".
            returnstring = returnstring + PlacemarkMaker(dtable, counter, iconurl, NumericUpDown1.Value, Color.FromArgb(Color_Label.BackColor.A, Color_Label.BackColor.B, Color_Label.BackColor.G, Color_Label.BackColor.R).ToArgb.ToString("x8"))
            counter = counter + 1
            ProgressBar1.Value = ProgressBar1.Value + 1
        Next
        Return returnstring
    End Function

    ''' <summary>
    ''' Builds one Placemark from row rindex: a balloon table of every column, a name, an icon
    ''' style, and a point at that row's longitude and latitude read from the columns chosen in the
    ''' combo boxes.
    ''' </summary>
    Private Function PlacemarkMaker(ByVal argdatatable As DataTable, ByVal rindex As Integer, ByVal iconpath As String, ByVal scale As Decimal, ByVal BlendingColor As String) As String
        ' The coordinates tag writes the longitude first, in the KML longitude,latitude order.
        Dim Longitude As String = argdatatable.Rows(rindex)(Combobox_Longitude.SelectedIndex)
        Dim Latitude As String = argdatatable.Rows(rindex)(Combobox_Latitude.SelectedIndex)
        Dim tooltip As String = "Point Index: " & rindex.ToString
        Dim description As String = ""
        Dim titlerow As String = ""
        Dim tablerow As String = ""
        ' And does not short-circuit, so the name column's value is read even when CheckBox1 is
        ' unchecked. When the box is unchecked or the value is empty, the point keeps its "Point
        ' Index: n" name. The name is escaped, because it is written as XML text.
        If argdatatable.Rows(rindex)(ComboBox_PointsNames.SelectedIndex) <> "" And CheckBox1.Checked = True Then tooltip = System.Security.SecurityElement.Escape(argdatatable.Columns(ComboBox_PointsNames.SelectedIndex).ColumnName + ": " + argdatatable.Rows(rindex)(ComboBox_PointsNames.SelectedIndex))
        ' The header row lists the column names and the second row that row's values, in the same
        ' column order.
        For b = 0 To argdatatable.Columns.Count - 1
            titlerow = titlerow + "<td>" & argdatatable.Columns(b).ColumnName & "</td>"
        Next
        For a = 0 To argdatatable.Columns.Count - 1
            tablerow = tablerow + "<td>" & argdatatable.Rows(rindex)(a).ToString & "</td>"
        Next
        ' The HTML table is wrapped in CDATA so its tags are kept as balloon text and not read as
        ' KML elements.
        description = "<![CDATA[" & "<table border=" & """1""" & " cellspacing=" & """0""" & " cellpadding=" & """1""" & " style=" & """color:#000000; font-family:calibri;""" & " >" & "<tr bgcolor=" & """#FFFFBB""" & " valign=" & """Center""" & " align=" & """Center""" & ">" & titlerow & "</tr><tr valign=" & """Center""" & " align=" & """Center""" & ">" & tablerow & "</tr>" & "</table>]]>"
        ' The label scale of 0 hides the name on the map. The icon scale is written with the
        ' invariant culture, so 1.5 is written as "1.5" and never as "1,5".
        Return "<Placemark>" & vbNewLine &
            "<Snippet></Snippet>" & vbNewLine &
            "<description>" & description & "</description>" & vbNewLine &
            "<styleUrl>#myBalloonStyle</styleUrl>" & vbNewLine &
            "<name>" & tooltip & "</name>" & vbNewLine &
            "<Style>" &
            "<LabelStyle>" &
            "<scale>0</scale>" &
            "</LabelStyle>" &
            vbNewLine &
            "<IconStyle>" & vbNewLine &
            "<color>" & BlendingColor & "</color>" & vbNewLine &
            "<scale>" & scale.ToString(Globalization.CultureInfo.InvariantCulture) & "</scale>" & vbNewLine &
            "<Icon><href>" & iconpath & "</href>" & vbNewLine & "</Icon>" & vbNewLine &
            "</IconStyle>" & vbNewLine &
        "</Style>" & vbNewLine &
            "<Point>" & vbNewLine &
            "<altitudeMode>relativeToGround</altitudeMode>" & vbNewLine &
            "<coordinates>" & Longitude & "," & Latitude & ",0</coordinates>" & vbNewLine &
            "</Point>" & vbNewLine & "</Placemark>"
    End Function

    ''' <summary>
    ''' The parameters are untyped and joined as text in the order longitude, latitude, altitude,
    ''' heading, tilt; the caller passes 0 for heading and tilt.
    ''' </summary>
    Private Function Camera(ByVal Longitude, ByVal Latitude, ByVal Altitude, ByVal Heading, ByVal Tilt) As String
        Return "<Camera>" & vbNewLine & "<longitude>" & Longitude & "</longitude>" & vbNewLine & "<latitude>" & Latitude & "</latitude>" & vbNewLine & "<altitude>" & Altitude & "</altitude>" & vbNewLine & "<heading>" & Heading & "</heading>" & vbNewLine & "<tilt>" & Tilt & "</tilt>" & vbNewLine & "</Camera>"
    End Function

    Private Sub IconBox1_Click(sender As Object, e As EventArgs) Handles IconBox1.Click
        iconform.Show()
    End Sub

    ''' <summary>
    ''' The label's BackColor is what CreatedKMLFolderString reads as the tint. The image is removed
    ''' so the chosen colour shows, and cancelling the dialog leaves the colour unchanged.
    ''' </summary>
    Private Sub Color_Label_Click(sender As Object, e As EventArgs) Handles Color_Label.Click
        Dim ColorDialog As New ColorDialog
        ColorDialog.AllowFullOpen = True
        ColorDialog.FullOpen = True
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Color_Label.Image = Nothing
            Me.Color_Label.BackColor = ColorDialog.Color
        End If
    End Sub

End Class
