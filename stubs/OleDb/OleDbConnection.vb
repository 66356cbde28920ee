' Stand-in for System.Data.OleDb.OleDbConnection (the Jet database through OLE DB, which Mono does not
' implement), written from this project's callers and backed by Mono.Data.Sqlite.
' The Jet connection string's Data Source is the SQLite file (a "\" in it is read as "/"); Provider and
' "Jet OLEDB:Database Password" are ignored. Close also closes every reader the connection handed out.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Private mState As ConnectionState = ConnectionState.Closed
        Private mDb As Global.Mono.Data.Sqlite.SqliteConnection
        Private ReadOnly mReaders As New Global.System.Collections.Generic.List(Of OleDbDataReader)

        Public Property ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return mState
            End Get
        End Property

        ' Like Jet, a missing database file is an error (SQLite would create an empty one).
        Public Sub Open()
            If mState = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim path As String = DataSource()
            If Not Global.System.IO.File.Exists(path) Then Throw New Global.System.IO.FileNotFoundException("Could not find file '" & path & "'.", path)
            Dim builder As New Global.Mono.Data.Sqlite.SqliteConnectionStringBuilder()
            builder.DataSource = path
            mDb = New Global.Mono.Data.Sqlite.SqliteConnection(builder.ConnectionString)
            mDb.Open()
            mState = ConnectionState.Open
        End Sub

        Public Sub Close()
            For Each reader As OleDbDataReader In mReaders.ToArray()
                reader.Close()
            Next
            If mDb IsNot Nothing Then mDb.Dispose()
            mDb = Nothing
            mState = ConnectionState.Closed
        End Sub

        Public Sub Dispose()
            Close()
        End Sub

        ' The value of "Data Source=" in the Jet string, with Windows separators turned round.
        Private Function DataSource() As String
            For Each part As String In ConnectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return part.Substring(eq + 1).Trim().Replace("\"c, "/"c)
                End If
            Next
            Throw New InvalidOperationException("The ConnectionString has no Data Source.")
        End Function

        ' Commands run only on an open connection, as with OLE DB.
        Friend Function Db() As Global.Mono.Data.Sqlite.SqliteConnection
            If mState <> ConnectionState.Open Then Throw New InvalidOperationException("The command requires an open and available Connection. The connection's current state is closed.")
            Return mDb
        End Function

        Friend Sub Track(ByVal reader As OleDbDataReader)
            mReaders.Add(reader)
        End Sub

        Friend Sub Forget(ByVal reader As OleDbDataReader)
            mReaders.Remove(reader)
        End Sub
    End Class

End Namespace
