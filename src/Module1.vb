Imports System.Diagnostics
Imports Microsoft.Win32


Module Module1

    ''' <summary>
    ''' In-memory DataSet shared across the program; nothing in this module reads or fills it.
    ''' </summary>
    Public ImportedFilesDatabase As New DataSet
    Public markersfolderpath As String
    Public TheSelectedNode As TreeNode
    ''' <summary>
    ''' One KML folder entry. The fields are plain strings plus a child count, and the module itself
    ''' never fills them.
    ''' </summary>
    Public Structure KMLFolder
        Dim Name As String
        Dim MarkerRelativePath As String
        Dim Content As String
        Dim Camera As String
        Dim NumberOfChildren As Integer
    End Structure
    Public KMLsFoldersList As New List(Of KMLFolder)


    ''' <summary>
    ''' Returns a value from MinNumber up to MaxNumber - 1, since Random.Next excludes the upper
    ''' bound. The generator is re-seeded from the current millisecond on every call, so calls made
    ''' within the same millisecond return the same number.
    ''' </summary>
    Public Function RandomNumber(ByVal MinNumber As Integer, ByVal MaxNumber As Integer) As Integer
        Dim rn As New System.Random(DateTime.Now.Millisecond)
        Return rn.Next(MinNumber, MaxNumber)
    End Function

    ''' <summary>
    ''' Drops every run of characters from a c1 through the next c2, both ends included. For
    ''' example, "ab(cd)e" with '(' and ')' gives "abe". An unclosed c1 drops the rest of the
    ''' string.
    ''' </summary>
    Public Function FiltreStringBetween2Chars(ByVal Str As String, ByVal c1 As Char, ByVal c2 As Char) As String
        FiltreStringBetween2Chars = ""
        Dim c As Char
        Dim f As Boolean = True
        For Each c In Str
            If c = c1 Then
                f = False
            End If
            If f = True Then
                FiltreStringBetween2Chars = FiltreStringBetween2Chars & c
            End If
            ' The test comes after the append, so the closing c2 itself is also skipped.
            If c = c2 And f = False Then
                f = True
            End If
        Next
    End Function

    Public Sub Call_Web_Browser(ByVal arglink As String)
        Try
            Process.Start(arglink)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The decoded licence holds "@"-separated fields: 1 is the filtered board serial, 2 is a
    ''' counter, 3 is the earliest allowed date and 4 is the expiry date, both as ddMMyyyy.
    ''' </summary>
    Public Function LicenceCheckIsOK() As Boolean

        Dim LicekeIsSet As Boolean = False
        Dim CheckFileExists As Boolean = False
        Dim StreakerIsAccepted As Boolean = True
        ' licreg stays on this read-only key when the subkeys are missing. The later SetValue then
        ' raises, and the empty Catch absorbs it.
        Dim licreg As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE")
        If licreg.GetSubKeyNames.Contains("GEMapsInfo", StringComparer.OrdinalIgnoreCase) Then
            licreg = Registry.CurrentUser.OpenSubKey("Software\GEMapsInfo", True)
            If licreg.GetSubKeyNames.Contains("Licence", StringComparer.OrdinalIgnoreCase) Then
                licreg = Registry.CurrentUser.OpenSubKey("Software\GEMapsInfo\Licence", True)
                Try
                    Dim RawLicenceStr As String = DeCoding(licreg.GetValue("Licence"), ModuleG.RKey)
                    Dim buffAr() As String = RawLicenceStr.Split("@")
                    Dim NonFilteredUserID As String
                    Dim Buffstreaker As Integer
                    Dim expdate1 As DateTime
                    Dim buffnewstr As String
                    Dim BuffExpiryDate As String
                    ModuleG.LicencedUserName = licreg.GetValue("Userid")
                    NonFilteredUserID = buffAr(1)
                    Buffstreaker = Integer.Parse(buffAr(2))
                    BuffExpiryDate = buffAr(3)
                    buffnewstr = buffAr(4)
                    ' Re-inserts slashes into the eight digits (dd, MM, yyyy) so ParseExact can
                    ' read them culture-independently.
                    expdate1 = DateTime.ParseExact(BuffExpiryDate.Substring(0, 2) & "/" & BuffExpiryDate.Substring(2, 2) & "/" & BuffExpiryDate.Substring(4, 4), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
                    ModuleG.ExpiryDate = DateTime.ParseExact(buffnewstr.Substring(0, 2) & "/" & buffnewstr.Substring(2, 2) & "/" & buffnewstr.Substring(4, 4), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)

                    ' Accepts only when the stored user matches the Windows user
                    ' (case-insensitive), the serial matches this machine, and today falls between
                    ' the two dates inclusive.
                    If ModuleG.LicencedUserName.ToUpper = SystemInformation.UserName.ToUpper And NonFilteredUserID = FilteredSystemSerialNumber() And DateTime.Today >= expdate1 And DateTime.Today <= ModuleG.ExpiryDate Then
                        LicekeIsSet = True
                        ' A zero counter requires a file named after the serial on the remote
                        ' folder. Finding it accepts the licence, bumps the counter and deletes
                        ' the file, so each such file unlocks one activation. Any connection error
                        ' leaves StreakerIsAccepted False.
                        If Buffstreaker = 0 Then
                            StreakerIsAccepted = False
                            Dim kFtpCleint As New Starksoft.Net.Ftp.FtpClient(ftpserver)
                            Try
                                kFtpCleint.Open(ftpuserid, ftppassword)
                                kFtpCleint.ChangeDirectory("\0.Licences_Folder\Tools\GEMapsInfo")
                                If kFtpCleint.Exists(NonFilteredUserID & ".txt") Then
                                    StreakerIsAccepted = True
                                    Buffstreaker = Buffstreaker + 1
                                    kFtpCleint.DeleteFile(NonFilteredUserID & ".txt")
                                End If

                                kFtpCleint.Dispose()
                            Catch ex As Exception
                            End Try

                        End If
                        ' Field 3 is rewritten with today, so a later check fails if the system
                        ' date is set back before the last successful check.
                        buffnewstr = buffAr(0) & "@" & buffAr(1) & "@" & Buffstreaker.ToString & "@" & Date.Today.ToString("ddMMyyyy") & "@" & buffAr(4)
                        licreg.SetValue("Licence", Coding(buffnewstr, ModuleG.RKey))
                    End If

                Catch ex As Exception
                End Try


            End If
        End If
        ' Comparisons bind tighter than And, so this reads (LicekeIsSet = True) And
        ' (StreakerIsAccepted = True).
        LicenceCheckIsOK = LicekeIsSet = True And StreakerIsAccepted = True
        Try

            ' On any failure the stored licence is blanked, so later checks also fail until a new
            ' licence is written.
            If LicenceCheckIsOK = False Then
                licreg.SetValue("Licence", "")
            End If

        Catch ex As Exception
        End Try
        licreg.Close()


    End Function

    ''' <summary>
    ''' Picks one offset in [11, KeyString.Length - 2]. Each character becomes its key index plus
    ''' that offset, followed by two filler digits from 11 to 98. The offset is appended at the end.
    ''' For example, index 5 with offset 20 yields "25" plus filler, and DeCoding reads it back only
    ''' while every index+offset stays two digits.
    ''' </summary>
    Public Function Coding(ByVal argstr As String, ByVal KeyString As String) As String
        Dim cpt As Integer = 0
        Dim randomnbr As Integer = 0
        Coding = ""
        randomnbr = RandomNumber(11, KeyString.Length - 1)
        For cpt = 0 To argstr.Length - 1
            Coding = Coding & (KeyString.IndexOf(argstr.Substring(cpt, 1)) + randomnbr).ToString & RandomNumber(11, 99).ToString
        Next
        Coding = Coding & randomnbr.ToString
    End Function


    ''' <summary>
    ''' Reads the last two digits as the offset, then takes two digits every four positions,
    ''' skipping the filler. The Do loop runs at least once. On any parse or range error it returns
    ''' whatever was decoded before the failure.
    ''' </summary>
    Public Function DeCoding(ByVal codedstr As String, ByVal KeyString As String) As String
        Dim cpt As Integer = 0
        Dim randomnbr As Integer = 0
        DeCoding = ""
        Try
            randomnbr = Integer.Parse(codedstr.Substring(codedstr.Length - 2))
            cpt = 0
            Do
                DeCoding = DeCoding & KeyString.Substring(Integer.Parse(codedstr.Substring(cpt, 2)) - randomnbr, 1)
                cpt = cpt + 4
            Loop Until cpt >= codedstr.Length - 2

        Catch ex As Exception

        End Try

    End Function

    Public Function FilteredSystemSerialNumber() As String
        ''System Serial
        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object
        Dim systembaseserial As String
        Dim BaseBoardId As String
        Dim Cpt As Integer
        objWMIService = GetObject("WinMgmts:")
        BaseBoardId = ""
        ' Queries WMI for all baseboards. With several boards, their serials are joined with
        ' commas.
        objItems = objWMIService.InstancesOf("Win32_BaseBoard")

        For Each objItem In objItems
            BaseBoardId = BaseBoardId & "," & objItem.SerialNumber
        Next
        If BaseBoardId.Length > 0 Then BaseBoardId = BaseBoardId.Substring(1)
        systembaseserial = ""
        Cpt = 0
        For Cpt = 0 To BaseBoardId.Length - 1
            ' Keeps only characters that occur in ModuleG.BKey, so the commas and any other
            ' characters absent from it are dropped. The result is what field 1 of the licence
            ' must equal.
            If ModuleG.BKey.Contains(BaseBoardId.Substring(Cpt, 1)) Then
                systembaseserial = systembaseserial & BaseBoardId.Substring(Cpt, 1)

            End If
        Next
        FilteredSystemSerialNumber = systembaseserial
    End Function

End Module
