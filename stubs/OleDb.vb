' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which is Windows-only and can't be
' had under Mono. It holds only the OleDb members Form1 calls, and hands the work to SQLite through
' Mono.Data.Sqlite, on the file that Data Source names: here orbit.mdb is a SQLite file (stubs/orbit.sql).
Namespace OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim Settings As New System.Data.Common.DbConnectionStringBuilder()
            Settings.ConnectionString = connectionString
            ' Jet takes backslashes as separators, as Windows does.
            Dim Database As New Mono.Data.Sqlite.SqliteConnectionStringBuilder()
            Database.DataSource = CStr(Settings("Data Source")).Replace("\"c, System.IO.Path.DirectorySeparatorChar)
            ' Jet opens only a database that is there.
            Database.FailIfMissing = True
            Connection = New Mono.Data.Sqlite.SqliteConnection(Database.ConnectionString)
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Command As Mono.Data.Sqlite.SqliteCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Command = New Mono.Data.Sqlite.SqliteCommand(sql, connection.Connection)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Command.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Adapter As Mono.Data.Sqlite.SqliteDataAdapter

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Adapter = New Mono.Data.Sqlite.SqliteDataAdapter(selectCommand.Command)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Adapter.Fill(dataSet, srcTable)
        End Function
    End Class

End Namespace
