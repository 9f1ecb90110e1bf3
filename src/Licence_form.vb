''' <summary>
''' Shows who the tool is licensed to and when it expires, using the shared LicencedUserName and
''' ExpiryDate values, and opens a web link from the signature label.
''' </summary>
Public Class Licence_form

    Private Sub Licence_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .Font = New System.Drawing.Font("calibri", 10)
            .Text = "GEMapsInfo v1.0"
            .BackColor = Color.WhiteSmoke
            .ShowIcon = True
            .ShowInTaskbar = True
            .MaximizeBox = False
            .MinimizeBox = False
            .BackColor = Color.WhiteSmoke
            ' Uses only the main form's size, not its screen position, so the form sits a third of
            ' that size from the screen origin.
            .Location = New Drawing.Point(mainform.Width / 3, mainform.Height / 3)
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        End With

        Label1.Text = "This tool is licensed for:  " + LicencedUserName
        ' CStr formats ExpiryDate with the current culture's date format.
        Label1.Text = "This tool is licensed for: " + vbNewLine + LicencedUserName + vbNewLine + "Expiry Date: " + CStr(ExpiryDate)
    End Sub

    Private Sub Label_Signature_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label_Signature.LinkClicked
        Call_Web_Browser("http://www.belnetix.com")
    End Sub
End Class
