Imports Microsoft.Win32

Public Class LicenceTests
    Inherits UiTest

    ''' <summary>Support and Licence > Licence ..., which opens the activation form while there is no licence.</summary>
    Private Shared Sub OnLicenceForm(ByVal main As mainform, ByVal act As Action(Of Licence_Activation_Form))
        ' The activation form is modal, so act runs inside it from the script and the form is then
        ' closed, which lets the menu click return.
        Dim script As New DialogScript(DialogStep.OnForm(Of Licence_Activation_Form)(Sub(f)
                                                                                         act(f)
                                                                                         f.Close()
                                                                                     End Sub))
        main.LicenceToolStripMenuItem.PerformClick()
        script.AssertDone()
    End Sub

    <Fact>
    Public Sub LicenceRequestShowsABlueCodeMadeFromTheUserAndTheBoardSerial()
        Dim main As mainform = StartMainForm()
        Dim blueCode As String = Nothing
        OnLicenceForm(main, Sub(f)
                                ' Choosing the no-licence option should show the blue code; if the
                                ' box stays hidden, blueCode stays Nothing and the checks below
                                ' fail.
                                f.Radio_Dont_have_Licence.Checked = True
                                If f.Txt_blue_code.Visible Then blueCode = f.Txt_blue_code.Text
                            End Sub)

        ' Reads the source the board serial comes from here: board_serial when that file exists,
        ' else machine-id.
        Dim source As String = If(IO.File.Exists("/sys/class/dmi/id/board_serial"), "/sys/class/dmi/id/board_serial", "/etc/machine-id")
        ' Keeps only the characters found in BKey, and FilteredSystemSerialNumber must give the
        ' same result.
        Dim serial As String = String.Concat(IO.File.ReadAllText(source).Trim().Where(Function(c) BKey.Contains(c)))
        Assert.Equal(serial, FilteredSystemSerialNumber())
        ' Coding writes four digits for each character of "USER@SERIAL", then two more.
        Assert.Matches("^[0-9]+$", blueCode)
        ' For example, a 3-character user name and a 5-character serial give 9 characters, so the
        ' code is 4 * 9 + 2 = 38 digits long.
        Assert.Equal(4 * (SystemInformation.UserName & "@" & serial).Length + 2, blueCode.Length)
    End Sub

    <Fact>
    Public Sub ActivatingATextThatIsNoLicenceKeyIsRefusedAndTheTrialStays()
        ' Records whether a licence key already existed, so the Finally block removes only a key
        ' that this test may have written.
        Dim hadLicenceKey As Boolean = Registry.CurrentUser.OpenSubKey("Software\GEMapsInfo\Licence") IsNot Nothing
        Try
            Dim main As mainform = StartMainForm()
            Dim answer As String = Nothing
            OnLicenceForm(main, Sub(f)
                                    f.Radiohave_Licence.Checked = True
                                    f.Txt_Licence_key.Text = "1234567890"
                                    f.Btn_Activate_Licence.PerformClick()
                                    answer = f.Label6.Text
                                End Sub)

            Assert.Equal("Licence can't be verified", answer)
            Assert.StartsWith("GEMapsInfo v1.0 - Trial", main.Text)
            ' The refused text leaves the title in trial mode and the licence check failing.
            Assert.False(LicenceCheckIsOK())
        Finally
            ' Passing False makes the delete do nothing when the key is absent.
            If Not hadLicenceKey Then Registry.CurrentUser.DeleteSubKeyTree("Software\GEMapsInfo\Licence", False)
        End Try
    End Sub

End Class
