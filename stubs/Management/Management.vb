' Stand-in for System.Management's WMI query of Win32_BaseBoard, which Mono's own System.Management
' does not carry out. The board's SerialNumber is read from /sys/class/dmi/id/board_serial; where
' that can't be read, it is this machine's identity from /etc/machine-id; empty where neither can.
Namespace System.Management

    Public Class ManagementObject
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend Sub New(serial As String)
            values("SerialNumber") = serial
        End Sub
        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return values(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly queryString As String
        Public Sub New(queryString As String)
            Me.queryString = queryString
        End Sub
        Public Function [Get]() As ManagementObjectCollection
            If Not queryString.ToUpperInvariant().Contains("WIN32_BASEBOARD") Then Throw New NotSupportedException(queryString)
            Dim serial As String = ""
            For Each idFile As String In {"/sys/class/dmi/id/board_serial", "/etc/machine-id"}
                Try
                    serial = IO.File.ReadAllText(idFile).Trim()
                Catch ex As Exception
                End Try
                If serial <> "" Then Exit For
            Next
            Return New ManagementObjectCollection From {New ManagementObject(serial)}
        End Function
    End Class
End Namespace
