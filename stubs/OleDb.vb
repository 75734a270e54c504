' Stand-in for System.Data.OleDb, which Mono does not implement. It holds only what LoginForm1
' and conn call, and hands the same SQL and parameters on to SQLite (Mono.Data.Sqlite), on the
' file that the connection string's Data Source names. On Windows the real OleDb is used instead.
Namespace OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim builder As New System.Data.Common.DbConnectionStringBuilder
            builder.ConnectionString = connectionString
            builder.Remove("Provider")
            Sqlite = New Mono.Data.Sqlite.SqliteConnection(builder.ConnectionString)
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly adapter As Mono.Data.Sqlite.SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            adapter = New Mono.Data.Sqlite.SqliteDataAdapter(selectCommandText, selectConnection.Sqlite)
        End Sub

        Public ReadOnly Property SelectCommand() As Mono.Data.Sqlite.SqliteCommand
            Get
                Return adapter.SelectCommand
            End Get
        End Property

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return adapter.Fill(dataSet, srcTable)
        End Function
    End Class
End Namespace
