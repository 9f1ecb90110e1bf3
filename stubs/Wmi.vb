' Stand-in for WMI (Windows Management Instrumentation), which the Windows host serves through
' COM; there is neither here. This module's GetObject is found before Microsoft.VisualBasic's, so
' GetObject("WinMgmts:") reaches it unchanged. It answers the one query the program makes: this
' machine's base board, with a serial number read from the machine (/sys/class/dmi/id/board_serial
' where readable, else /etc/machine-id).
Module WmiStandIn

    Public Function GetObject(ByVal PathName As String) As Object
        If Not PathName.StartsWith("WinMgmts:", StringComparison.OrdinalIgnoreCase) Then
            Throw New ArgumentException("Only WinMgmts: is served here.", "PathName")
        End If
        Return New WmiService()
    End Function

End Module

Public Class WmiService

    Public Function InstancesOf(ByVal className As String) As IEnumerable
        If Not className.Equals("Win32_BaseBoard", StringComparison.OrdinalIgnoreCase) Then
            Throw New ArgumentException("Only Win32_BaseBoard is served here.", "className")
        End If
        Return {New BaseBoard()}
    End Function

End Class

Public Class BaseBoard

    Public ReadOnly Property SerialNumber As String
        Get
            For Each source As String In {"/sys/class/dmi/id/board_serial", "/etc/machine-id"}
                If IO.File.Exists(source) Then
                    Try
                        Dim serial As String = IO.File.ReadAllText(source).Trim()
                        If serial <> "" Then Return serial
                    Catch ex As UnauthorizedAccessException
                    End Try
                End If
            Next
            Return ""
        End Get
    End Property

End Class
