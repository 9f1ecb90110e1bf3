Imports Microsoft.Win32
Imports System.Environment
Imports System.IO

Public Class Select_Markers_Folder


    Private Sub Select_Markers_Folder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Font = New Font("calibri", 10)
        Me.Text = "GEMapsInfo - Markers Folder Selection."
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ' OK stays disabled until a folder is picked with the browse button.
        btn_OK.Enabled = False
    End Sub

    Private Sub btn_Marker_Folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Marker_Folder.Click
        With FolderBrowserDialog1
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = TxtBox_Folder_Name.Text
            .Description = "Select the destination directory"
            .ShowNewFolderButton = True
            If .ShowDialog = DialogResult.OK Then
                ' A trailing separator is appended so btn_OK_Click can concatenate "default.png"
                ' directly.
                Me.TxtBox_Folder_Name.Text = .SelectedPath & IO.Path.DirectorySeparatorChar
                btn_OK.Enabled = True
            End If
        End With

    End Sub

    Private Sub Label_Signature_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label_Signature.LinkClicked
        Call_Web_Browser("http://www.belnetix.example/#Markers_Folder")
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Dim RegKey As Microsoft.Win32.RegistryKey

        markersfolderpath = Me.TxtBox_Folder_Name.Text
        ' A folder is accepted only if it contains default.png.
        If markersfolderpath <> "" And My.Computer.FileSystem.FileExists(markersfolderpath & "default.png") Then
            ' Creates the subkey path if absent, then reopens it writable to store the chosen
            ' folder, trailing separator included.
            RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
            RegKey.CreateSubKey("GEMapsInfo\RegMarkersFolderPath").Close()
            RegKey.Close()
            RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\GEMapsInfo\RegMarkersFolderPath", True)
            RegKey.SetValue("RegMarkersFolderPath", markersfolderpath)
            RegKey.Close()
            ' Trims the trailing separator, then cuts after the last remaining one, leaving the
            ' parent folder with its separator. For example, "C:\Maps\Markers\" becomes
            ' "C:\Maps\". The global keeps this parent path while the registry keeps the full one.
            markersfolderpath = markersfolderpath.Substring(0, markersfolderpath.Length - 1)
            markersfolderpath = markersfolderpath.Substring(0, markersfolderpath.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
            Me.Close()
        Else
            MsgBox("Please make sure that the Markers folder path is correct.")
        End If
    End Sub
End Class
