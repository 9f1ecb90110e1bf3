' Main window that reads a saved markers folder from the current user's registry, imports CSV
' files into tables of the shared ImportedFilesDatabase and drives the menus that work on them.
' Each import becomes one table named after its file, plus one item in both the Show and Close
' dropdowns with the same text; the click handlers find the table again through that text. The Pro
' flag set in Initialisation caps how many lines an import reads. Menu items that need data are
' enabled on the first import and disabled again when the last table is closed.
Imports Microsoft.Win32

Public Class mainform


    Private Sub mainform_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The path stays empty unless all three levels exist: Software\GEMapsInfo, its subkey
        ' RegMarkersFolderPath, and a value of that same name inside it.
        markersfolderpath = ""
        Dim ReadKey As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE")

        If ReadKey.GetSubKeyNames.Contains("GEMapsInfo", StringComparer.OrdinalIgnoreCase) Then
            ReadKey.Close()
            ReadKey = Registry.CurrentUser.OpenSubKey("Software\GEMapsInfo", True)
            If ReadKey.GetSubKeyNames.Contains("RegMarkersFolderPath", StringComparer.OrdinalIgnoreCase) Then
                ReadKey.Close()
                ReadKey = Registry.CurrentUser.OpenSubKey("Software\GEMapsInfo\RegMarkersFolderPath", True)
                markersfolderpath = CType(ReadKey.GetValue("RegMarkersFolderPath"), String)
                If markersfolderpath <> "" Then
                    ' The stored value has a trailing character that is dropped before cutting
                    ' back to the last path separator, which stays in the path. For example,
                    ' "C:\Maps\Markers\" becomes "C:\Maps\Markers" and then "C:\Maps\".
                    markersfolderpath = markersfolderpath.Substring(0, markersfolderpath.Length - 1)
                    markersfolderpath = markersfolderpath.Substring(0, markersfolderpath.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                End If
            End If
        End If

        ' Closes whichever key was opened last, whether that is the root Software key or one of
        ' the deeper subkeys.
        ReadKey.Close()

        ' The window fills the primary screen's working area from the top-left corner. The data
        ' menus start disabled because no table exists yet.
        With Me
            .ShowIcon = True ' (Default Property Is 'True')
            .ShowInTaskbar = True '(Default Property Is 'True')
            .MaximizeBox = True '(Default Property Is 'True')
            .MinimizeBox = True '(Default Property Is 'True')
            .Width = Screen.PrimaryScreen.WorkingArea.Width
            .Height = Screen.PrimaryScreen.WorkingArea.Height
            .Location = New Point(0, 0)
            MenuStrip1.Font = New Drawing.Font("calibri", 10)
            CreatePointsToolStripMenuItem.Enabled = False
            CreateThematicMap1LevelToolStripMenuItem.Enabled = False
            CreateThematicMap2LevelToolStripMenuItem.Enabled = False
            ShowTablesToolStripMenuItem.Enabled = False
            CloseTablesToolStripMenuItem.Enabled = False
            Call Initialisation()
        End With
    End Sub


    ''' <summary>
    ''' Sets the shared Pro flag from the licence check, which the import loop reads to decide
    ''' whether to cap lines, and shows the trial state in the title bar.
    ''' </summary>
    Sub Initialisation()

        If LicenceCheckIsOK() = True Then
            Pro = True
            Me.Text = "GEMapsInfo v1.0"
        Else
            Pro = False
            Me.Text = "GEMapsInfo v1.0 - Trial (" & MaxLinesImported.ToString & " Lines imported) - For full licence go to [Support and Licence -> Licence ...] (Only 2.49 USD)"
        End If
    End Sub


    Private Sub ImportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportToolStripMenuItem.Click

        Dim OpenFileDialog1 As New OpenFileDialog
        Dim FilePath As String, FileNameStr As String, i As Integer, cpt As Integer
        Dim tblCSV As DataTable, formtable1 As formtables

        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "CSV (Comma delimited) (*.csv)|*.csv"

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                FilePath = OpenFileDialog1.FileName
                ' The table name is the file name minus its last four characters, so
                ' "C:\Data\towns.csv" gives "towns". Importing a second file with the same name
                ' makes Tables.Add throw, and the catch shows the message.
                FileNameStr = FilePath.Substring(FilePath.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                FileNameStr = FileNameStr.Substring(0, FileNameStr.Length - 4)

                tblCSV = ImportedFilesDatabase.Tables.Add(FileNameStr)

                Dim sr As New System.IO.StreamReader(FilePath)
                ' Only the header line is read here; its comma count sets the column count, so
                ' "a,b,c" makes three columns. An empty file leaves Headers as Nothing, so Split
                ' throws and the import is abandoned.
                Dim Headers As String = sr.ReadLine
                sr.Close()
                For i = 0 To Headers.Split(",").Length - 1
                    tblCSV.Columns.Add()
                Next i


                ' The file is reopened so the header line comes back as row 0, which names the
                ' columns below before it is removed. Using closes it, also when a line throws.
                sr = New System.IO.StreamReader(FilePath)

                i = 0
                Using sr
                    ' Without Pro, reading stops once i reaches 4, so at most four lines are read:
                    ' the header and three data rows. Each comma starts a new field with no
                    ' quoting rule, and a line with more fields than the header makes Rows.Add
                    ' throw.
                    While sr.Peek <> -1 And (i <= 3 Or GEMapsInfo.Pro = True)
                        tblCSV.Rows.Add(sr.ReadLine.Split(","))
                        i = i + 1
                    End While
                End Using

                ' Renames the default columns from header row 0. A header already used by an
                ' earlier column gets the running counter cpt appended. For example,
                ' "Name,Name,City,City" gives Name, Name1, City, City2, because cpt counts all
                ' repeats, not repeats per name.
                cpt = 0
                For i = 0 To tblCSV.Columns.Count - 1
                    If tblCSV.Columns.Contains(CType(tblCSV(0)(i), String)) Then
                        cpt = cpt + 1
                        tblCSV.Columns(i).ColumnName = tblCSV(0)(i) + cpt.ToString
                    Else
                        tblCSV.Columns(i).ColumnName = CType(tblCSV(0)(i), String)
                    End If
                Next i

                tblCSV.Rows.RemoveAt(0)
                ' Both menu items carry the table name as text. Their handlers rely on ToString of
                ' a ToolStripItem returning that text to look the table up.
                AddHandler ShowTablesToolStripMenuItem.DropDownItems.Add(FileNameStr).Click, AddressOf ShowTablesItemsMenu_Click
                AddHandler CloseTablesToolStripMenuItem.DropDownItems.Add(FileNameStr).Click, AddressOf CloseTablesItemsMenu_Click

                If ImportedFilesDatabase.Tables.Count > 0 Then
                    CreatePointsToolStripMenuItem.Enabled = True
                    CreateThematicMap1LevelToolStripMenuItem.Enabled = True
                    CreateThematicMap2LevelToolStripMenuItem.Enabled = True
                    ShowTablesToolStripMenuItem.Enabled = True
                    CloseTablesToolStripMenuItem.Enabled = True
                End If


                formtable1 = New formtables()
                formtable1.DataGridView1.RowTemplate.Height = 18
                ' The table just added is the last one in the collection, so it is the one bound
                ' and shown.
                formtable1.DataGridView1.DataSource = ImportedFilesDatabase.Tables(ImportedFilesDatabase.Tables.Count - 1)
                formtable1.Text = ImportedFilesDatabase.Tables(ImportedFilesDatabase.Tables.Count - 1).TableName
                formtable1.Show()
            Catch ex As Exception
                ' A file that fails part way leaves no half-filled table behind.
                If tblCSV IsNot Nothing Then ImportedFilesDatabase.Tables.Remove(tblCSV)
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Exception Message")
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Each click opens a separate grid window bound to the table whose name matches the clicked
    ''' item's text.
    ''' </summary>
    Private Sub ShowTablesItemsMenu_Click(sender As Object, e As Object)

        Dim formtable1 As New formtables()
        formtable1.DataGridView1.RowTemplate.Height = 18
        formtable1.DataGridView1.DataSource = ImportedFilesDatabase.Tables(sender.ToString)
        formtable1.Text = sender.ToString
        formtable1.Show()

    End Sub


    Private Sub CloseTablesItemsMenu_Click(sender As Object, e As Object)

        If MsgBox("Are you sure you want to close " & sender.ToString & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes Then
            ' The Show item is removed at the index the clicked item has in the Close dropdown.
            ' This works because every import appends to both lists in the same order, and it must
            ' run before the Close item is removed, while IndexOf can still find the sender.
            ImportedFilesDatabase.Tables(sender.ToString).Clear()
            ImportedFilesDatabase.Tables.Remove(sender.ToString)
            ShowTablesToolStripMenuItem.DropDownItems.RemoveAt(CloseTablesToolStripMenuItem.DropDownItems.IndexOf(sender))
            CloseTablesToolStripMenuItem.DropDownItems.Remove(sender)
            ' When the last table goes, the data menus return to the disabled state they had at
            ' load.
            If ImportedFilesDatabase.Tables.Count = 0 Then
                CreatePointsToolStripMenuItem.Enabled = False
                CreateThematicMap1LevelToolStripMenuItem.Enabled = False
                CreateThematicMap2LevelToolStripMenuItem.Enabled = False
                ShowTablesToolStripMenuItem.Enabled = False
                CloseTablesToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub

    Private Sub QuitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles QuitToolStripMenuItem.Click

        If MsgBox("Are you sure you want to quit?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmation?") = MsgBoxResult.Yes Then
            ' Clears the tables from the shared database before the main window closes.
            ImportedFilesDatabase.Tables.Clear()
            ImportedFilesDatabase.Clear()
            Me.Close()
        End If
    End Sub

    Private Sub ViewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ViewToolStripMenuItem.Click
        ' Closing the default instance first means ShowDialog is not called on a form that is
        ' already visible. The VB default instance is recreated when it is next accessed after
        ' being disposed.
        mapform.Close()
        mapform.ShowDialog()
    End Sub

    ''' <summary>
    ''' The three create handlers share one configuration form. Points mode hides both thematic
    ''' selectors and their labels, the one-level mode shows only the first pair, and the two-level
    ''' mode shows both; each sets the button caption for its mode.
    ''' </summary>
    Private Sub CreatePointsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CreatePointsToolStripMenuItem.Click
        formcreatepointsconfig.Show()
        formcreatepointsconfig.ComboBox_Thematic_1Level.Hide()
        formcreatepointsconfig.ComboBox_Thematic_2Levels.Hide()
        formcreatepointsconfig.Label_Thematic1.Hide()
        formcreatepointsconfig.Label_Thematic2.Hide()
        formcreatepointsconfig.Btn_CreateKMLs.Text = StrCreatePoints
    End Sub

    Private Sub CreateThematicMap1LevelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CreateThematicMap1LevelToolStripMenuItem.Click
        formcreatepointsconfig.Show()
        formcreatepointsconfig.ComboBox_Thematic_1Level.Show()
        formcreatepointsconfig.ComboBox_Thematic_2Levels.Hide()
        formcreatepointsconfig.Label_Thematic1.Show()
        formcreatepointsconfig.Label_Thematic2.Hide()
        formcreatepointsconfig.Btn_CreateKMLs.Text = StrCreate1LevelThematicMap
    End Sub

    Private Sub CreateThematicMap2LevelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CreateThematicMap2LevelToolStripMenuItem.Click
        formcreatepointsconfig.Show()
        formcreatepointsconfig.ComboBox_Thematic_1Level.Show()
        formcreatepointsconfig.ComboBox_Thematic_2Levels.Show()
        formcreatepointsconfig.Label_Thematic1.Show()
        formcreatepointsconfig.Label_Thematic2.Show()
        formcreatepointsconfig.Btn_CreateKMLs.Text = StrCreate2LevelsThematicMap
    End Sub


    Private Sub ConfigurationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfigurationToolStripMenuItem.Click
        Select_Markers_Folder.ShowDialog()
    End Sub

    ''' <summary>
    ''' A valid licence opens the licence details form without blocking. Otherwise the activation
    ''' form opens modally.
    ''' </summary>
    Private Sub LicenceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LicenceToolStripMenuItem.Click

        If LicenceCheckIsOK() = True Then
            Licence_form.Show()
        Else
            Licence_Activation_Form.ShowDialog()
        End If

    End Sub

End Class
