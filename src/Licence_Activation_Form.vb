Imports Microsoft.Win32
''' <summary>
''' Collects licence activation data. In one mode it builds a "Blue Code" from the Windows user name
''' and machine serial, and the user can email it to support. In the other mode it takes a licence
''' key, decodes it, and stores a re-encoded record under HKCU\SOFTWARE, adding today's date. It
''' then calls LicenceCheckIsOK and shows Continue if the check passes. Continue closes the form and
''' re-runs the main form's Initialisation.
''' </summary>
Public Class Licence_Activation_Form

    Private Sub Licence_Activation_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .Font = New System.Drawing.Font("Calibri", 10)
            .Text = "GEMapsInfo v1.0 - Pro Licence Request."
            .AutoScaleMode = Windows.Forms.AutoScaleMode.None
            .ShowIcon = True
            .ShowInTaskbar = True
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            ' Offsets the form by a sixth of the main form's size, e.g. a main form at (100,50)
            ' sized 600x300 puts this one at (200,100).
            .Location = New Point(mainform.Location.X + (mainform.Width / 6), mainform.Location.Y + (mainform.Height / 6))
        End With
        Label3.Select()
        Txt_blue_code.Text = ""
        Txt_Licence_key.Text = ""

        LinkLabel1.Text = Supportemail

        Label6.Text = ""

    End Sub

    Private Sub Radio_Dont_have_Licence_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio_Dont_have_Licence.CheckedChanged
        If Radio_Dont_have_Licence.Checked Then
            'I don't have a Licence Key
            Radiohave_Licence.Checked = False
            Txt_blue_code.Show()
            Label3.Show()
            Label4.Show()
            LinkLabel1.Show()

            Label5.Hide()
            Txt_Licence_key.Hide()
            Btn_Activate_Licence.Hide()
            Label6.Hide()
            Btn_Continue.Hide()
            ' Upper-cases "user@serial" and passes it through Coding with its own key string, so
            ' the same user on the same machine gives the same Blue Code.
            Txt_blue_code.Text = Coding((SystemInformation.UserName + "@" + FilteredSystemSerialNumber()).ToUpper, "££££££££££@ PLQAZOKMWSXIJNCVBHUDEGYFRT7893021456")
        End If
    End Sub

    Private Sub Radiohave_Licence_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radiohave_Licence.CheckedChanged
        If Radiohave_Licence.Checked Then
            'I Have a Licence Key
            Radio_Dont_have_Licence.Checked = False
            Txt_blue_code.Hide()
            Label3.Hide()
            Label4.Hide()
            LinkLabel1.Hide()

            Label5.Show()
            Txt_Licence_key.Show()
            Btn_Activate_Licence.Show()
            Label6.Show()
            Label6.Text = "(It can take up to 45 seconds to activate your licence.)"
            Btn_Continue.Hide()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked


        Dim mailProcess As New Process()

        Try
            ' Builds a mailto URI with the Blue Code as the body; Start hands it to the shell's
            ' default mail handler, which throws if none is registered.
            mailProcess.StartInfo.FileName = "mailto:" + Supportemail + "?subject=GEMapsInfo - My Blue Code&body=" + Txt_blue_code.Text
            mailProcess.Start()
        Catch ex As Exception
            MsgBox("It seems there is no email client installed on your machine." + vbNewLine + "Please send the Blue Code manually to " + Supportemail)
        End Try

    End Sub

    Private Sub Btn_Activate_Licence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Activate_Licence.Click
        Dim key As Microsoft.Win32.RegistryKey

        ' Opens SOFTWARE writable under the current user; CreateSubKey then builds any missing
        ' part of the nested path and leaves existing keys alone.
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
        'Verify that the registry entries are opened and create them
        'The structure will be as follow:
        'SOFTWARE
        '  |-GEMapsInfo
        '     |-Licence --> LAST ACTIVATION DATE and EXPIRY DATE
        key.CreateSubKey("GEMapsInfo\Licence")
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\GEMapsInfo\Licence", True)
        Dim ooo As String
        Dim tab() As String
        Try
            ' The decoded key must hold at least four "@"-separated fields; fewer makes the index
            ' reads below throw into the Catch.
            tab = DeCoding(Txt_Licence_key.Text.Trim, "££££££££££@ QWASPLOKJIUHEDYGRFTZXMNCVB9517032648").Split("@")
            key.SetValue("Userid", tab(0))
            ' Rebuilds the record as field0@field1@field2@today(ddMMyyyy)@field3, then encodes it
            ' with the same key string used to decode.
            ooo = tab(0) + "@" + tab(1) + "@" + tab(2) + "@" + Date.Today.ToString("ddMMyyyy") + "@" + tab(3)
            key.SetValue("Licence", Coding(ooo, "££££££££££@ QWASPLOKJIUHEDYGRFTZXMNCVB9517032648"))
            key.Close()
        Catch ex As Exception
            Label6.Text = "Licence can't be verified"
        End Try

        Label6.Text = "Please wait .. It might take few seconds"
        ' The check runs whatever happened in the Try, so its result alone decides the final
        ' message.
        If LicenceCheckIsOK() Then
            Label6.Text = "Licence activated."
            Btn_Continue.Show()
        Else
            Label6.Text = "Licence can't be verified"
        End If
    End Sub

    Private Sub Btn_Continue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Continue.Click
        Me.Close()
        ' Initialisation runs only after this form is closed.
        mainform.Initialisation()

    End Sub
End Class
