' Stand-in for System.Data.OleDb: the OLE DB provider needs Windows, so the connection and the
' command hand their work on to SQLite. The connection keeps the Data Source of its OLE DB string.
Namespace System.Data.OleDb
    Public Class OleDbConnection
        Inherits Microsoft.Data.Sqlite.SqliteConnection
        Public Sub New(ByVal connectionString As String)
            MyBase.New("Data Source=" & New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}("Data Source"))
        End Sub
    End Class
    Public Class OleDbCommand
        Inherits Microsoft.Data.Sqlite.SqliteCommand
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            MyBase.New(cmdText, connection)
        End Sub
    End Class
End Namespace
