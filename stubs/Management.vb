' Stand-in for WMI (System.Management), which Mono lacks. The instances of a disk class are the
' machine's disks that Linux shows a serial number for (/sys/block/*/serial or
' /sys/block/*/device/serial), each with its SerialNumber; where it shows none, there are none.
Namespace Global.System.Management

    Public Class ManagementClass
        Public Sub New(ByVal path As String)
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim disks As New ManagementObjectCollection
            For Each disk As String In IO.Directory.GetDirectories("/sys/block")
                For Each file As String In {disk & "/serial", disk & "/device/serial"}
                    Dim serial As String = If(IO.File.Exists(file), IO.File.ReadAllText(file).Trim(), "")
                    If serial <> "" Then
                        disks.Add(New ManagementObject From {{"SerialNumber", serial}})
                        Exit For
                    End If
                Next
            Next
            Return disks
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits Collections.Generic.List(Of ManagementObject)
    End Class

    ''' <summary>An instance's properties by name; an unknown name throws.</summary>
    Public Class ManagementObject
        Inherits Collections.Generic.Dictionary(Of String, Object)
    End Class

End Namespace
