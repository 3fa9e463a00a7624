' Stand-in for System.Management (WMI), which Mono only declares. Login.vb asks Win32_DiskDrive for
' the disk signature; the disk is a device, so this answers a signature taken from the machine's
' own stable identity, /etc/machine-id (its first 32 bits).
Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Public Sub New(ByVal QueryString As String)
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Return New ManagementObjectCollection
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits Collections.Generic.List(Of ManagementObject)

        Public Sub New()
            Add(New ManagementObject)
        End Sub
    End Class

    Public Class ManagementObject
        Default Public ReadOnly Property Item(ByVal PropertyName As String) As Object
            Get
                Return Convert.ToUInt32(Left(IO.File.ReadAllText("/etc/machine-id").Trim, 8), 16)
            End Get
        End Property
    End Class

End Namespace
