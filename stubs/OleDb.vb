' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono lacks. It hands on to SQLite
' (Mono.Data.Sqlite): it opens the file named by the connection string's Data Source and runs the
' given SQL on it unchanged.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim settings As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim file As String = CStr(settings("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            ' Jet opens only a database that is there; SQLite would make an empty one.
            Sqlite = New SqliteConnection("Data Source=" & file & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly command As SqliteCommand

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            command = New SqliteCommand(cmdText, connection.Sqlite)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(command.ExecuteReader())
        End Function

        Public Sub Dispose()
            command.Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(ByVal sqliteReader As SqliteDataReader)
            reader = sqliteReader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Public Sub Close()
            reader.Close()
        End Sub

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return reader(ordinal)
            End Get
        End Property
    End Class

End Namespace
