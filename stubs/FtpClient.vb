' Stand-in for Starksoft.Net.Ftp.FtpClient, which no package registry serves. The only server
' this program reaches with it is the licence server, so this stand-in always refuses: Open
' fails, and nothing can be read from or changed on the server.
Namespace Global.Starksoft.Net.Ftp

    Public Class FtpClient
        Implements IDisposable

        Private ReadOnly Host As String

        Public Sub New(ByVal host As String)
            Me.Host = host
        End Sub

        Public Sub Open(ByVal user As String, ByVal password As String)
            Throw New System.Net.WebException("Connection to " & Host & " refused.")
        End Sub

        Public Sub ChangeDirectory(ByVal path As String)
            Throw New InvalidOperationException("Not connected to " & Host & ".")
        End Sub

        Public Function Exists(ByVal path As String) As Boolean
            Throw New InvalidOperationException("Not connected to " & Host & ".")
        End Function

        Public Sub DeleteFile(ByVal path As String)
            Throw New InvalidOperationException("Not connected to " & Host & ".")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
