''' <summary>
''' Holds program-wide constants and shared state. These are the application name and version, menu
''' caption strings, the KML header and balloon style markup, the two character keys (RKey for
''' Coding/DeCoding of the stored licence, BKey for filtering the board serial), and the remote
''' connection settings. LicencedUserName and ExpiryDate start empty and are filled by
''' LicenceCheckIsOK in Module1.
''' </summary>
Module ModuleG
    Public Pro As Boolean
    Public ExpiryDate As DateTime

    Public Const MyAppName As String = "GEMapsInfo"
    Public Const MyAppVersion As String = "1.0"
    Public Const StrCreatePoints As String = "Create Points"
    Public Const StrCreate2LevelsThematicMap As String = "Create 2 Levels Thematic Map"
    Public Const StrCreate1LevelThematicMap As String = "Create 1 Level Thematic Map"
    Public Const MaxLinesImported As Integer = 3
    Public Const StrMyWebsite As String = "http://www.belnetix.example"
    Public Const kmlstrHeader As String = "<kml xmlns=""http://earth.google.com/kml/2.0"">"
    Public Const Strmarkerpath As String = "/NonSignedMarkers/"
    Public Const BalloonStyle As String = "<Style id=""myBalloonStyle""><BalloonStyle><text><![CDATA[<b><font size=""2"" face=""calibri"" color=""#000000"">$[name]</b>$[description]</font><font face=""Consolas"" color=""#bbbbbb"" size=""2""><p align=right>belnetix.example</font>]]></text></BalloonStyle></Style>"
    Public Const BKey As String = "££££££££££@ PLQAZOKMWSXIJNCVBHUDEGYFRT7893021456"  ''Base Key
    Public Const RKey As String = "££££££££££@ QWASPLOKJIUHEDYGRFTZXMNCVB9517032648"  ''Random bizarre Key
    Public LicencedUserName As String = ""
    Public ftpserver As String = "ftp.belnetix.example"
    Public ftpuserid As String = "ftpuser"
    Public ftppassword As String = "<FTP_PASSWORD>"
    Public Supportemail As String = "GEMapsInfo@belnetix.example"


End Module
