' Stand-in for System.Data.OleDb.OleDbCommand, its Parameters and OleDbDataAdapter (the Jet database
' through OLE DB, which Mono does not implement), written from this project's callers and backed by
' Mono.Data.Sqlite. "?" markers are bound by position; a reader holds all its rows when it is returned.
Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Private ReadOnly mSql As String
        Private mConnection As OleDbConnection
        Private ReadOnly mParameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            mSql = cmdText
            mConnection = connection
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Using command As Global.Mono.Data.Sqlite.SqliteCommand = Prepare()
                Using rows As Global.Mono.Data.Sqlite.SqliteDataReader = command.ExecuteReader()
                    Return New OleDbDataReader(mConnection, rows)
                End Using
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As Global.Mono.Data.Sqlite.SqliteCommand = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ' As with OLE DB, a disposed command has no connection any more (each Execute frees its own
        ' SQLite command, so nothing else is held).
        Public Sub Dispose()
            mConnection = Nothing
        End Sub

        Private Function Prepare() As Global.Mono.Data.Sqlite.SqliteCommand
            If mConnection Is Nothing Then Throw New InvalidOperationException("The Connection property has not been initialized.")
            Dim command As New Global.Mono.Data.Sqlite.SqliteCommand(Translate(mSql), mConnection.Db())
            For Each value As Object In mParameters.Values
                Dim parameter As New Global.Mono.Data.Sqlite.SqliteParameter()
                parameter.Value = If(value Is Nothing, DBNull.Value, value)
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        ' The Jet-only SQL this project sends, rewritten for SQLite (text inside '...' is left alone):
        '  1. SELECT TOP n ...  ->  SELECT ... LIMIT n    (cmd.vb and AddQueued: "SELECT TOP 1 * FROM XTransaction ...")
        '  2. left(x, n)        ->  substr(x, 1, n)      (DelDataTransaction: SQLite has no LEFT function)
        ' The literals True/False (SaveUser, the relationship flags) and [name] brackets need no change.
        Friend Shared Function Translate(ByVal sql As String) As String
            Dim parts() As String = Global.System.Text.RegularExpressions.Regex.Split(sql, "('(?:[^']|'')*')")
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = Global.System.Text.RegularExpressions.Regex.Replace(parts(i), "\bleft\s*\(\s*([^,()]+?)\s*,", "substr($1, 1,",
                    Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Next
            sql = String.Concat(parts)
            Dim top As Global.System.Text.RegularExpressions.Match =
                Global.System.Text.RegularExpressions.Regex.Match(sql, "^\s*SELECT\s+TOP\s+(\d+)\s+", Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If top.Success Then sql = "SELECT " & sql.Substring(top.Length).TrimEnd(" "c, ";"c) & " LIMIT " & top.Groups(1).Value
            Return sql
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New Global.System.Collections.Generic.List(Of Object)

        ' OLE DB fills the "?" markers in the order the values are added: the name is not used.
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    ' Only declared by the callers (mdlLorbeto.objDataAdapter), never used.
    Public Class OleDbDataAdapter
    End Class

End Namespace
