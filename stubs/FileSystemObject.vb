' Stand-in for the Scripting.FileSystemObject COM class, which Mono can't create; CreateObject
' finds it by its full name. A path's drive is the root of its file system, and a drive's serial
' number is the low 32 bits of the file system's ID (statvfs, through Mono.Posix).
Imports Mono.Unix.Native

Namespace Global.Scripting

    Public Class FileSystemObject
        Public Function GetDriveName(ByVal path As String) As String
            Return IO.Path.GetPathRoot(path)
        End Function

        Public Function GetDrive(ByVal driveSpec As String) As Drive
            Return New Drive(driveSpec)
        End Function
    End Class

    Public Class Drive
        Private ReadOnly stat As Statvfs
        Public ReadOnly Property IsReady As Boolean

        Friend Sub New(ByVal driveSpec As String)
            IsReady = Syscall.statvfs(driveSpec, stat) = 0
        End Sub

        Public ReadOnly Property SerialNumber As Integer
            Get
                Return BitConverter.ToInt32(BitConverter.GetBytes(stat.f_fsid), 0)
            End Get
        End Property
    End Class

End Namespace
