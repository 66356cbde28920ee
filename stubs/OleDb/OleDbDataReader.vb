' Stand-in for System.Data.OleDb.OleDbDataReader (the Jet database through OLE DB, which Mono does not
' implement), written from this project's callers. All rows are read out of SQLite when the command runs,
' so several readers and writes can be open at once on one connection. As with Jet: NULL is DBNull,
' BOOLEAN (Yes/No) columns are Boolean, names match without case, and a value read with no current
' row, or from a closed reader, throws InvalidOperationException.
Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Private ReadOnly mConnection As OleDbConnection
        Private ReadOnly mNames() As String
        Private ReadOnly mRows As New Global.System.Collections.Generic.List(Of Object())
        Private mRow As Integer = -1
        Private mClosed As Boolean

        Friend Sub New(ByVal connection As OleDbConnection, ByVal source As Global.Mono.Data.Sqlite.SqliteDataReader)
            mConnection = connection
            Dim count As Integer = source.FieldCount
            Dim yesNo(count - 1) As Boolean
            ReDim mNames(count - 1)
            For i As Integer = 0 To count - 1
                mNames(i) = source.GetName(i)
                yesNo(i) = (If(source.GetDataTypeName(i), "")).StartsWith("BOOL", StringComparison.OrdinalIgnoreCase)
            Next
            While source.Read()
                Dim values(count - 1) As Object
                For i As Integer = 0 To count - 1
                    values(i) = source.GetValue(i)
                    If yesNo(i) AndAlso Not TypeOf values(i) Is DBNull Then values(i) = Convert.ToInt64(values(i)) <> 0
                Next
                mRows.Add(values)
            End While
            connection.Track(Me)
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                CheckOpen("HasRows")
                Return mRows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                CheckOpen("FieldCount")
                Return mNames.Length
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return mClosed
            End Get
        End Property

        Public Function Read() As Boolean
            CheckOpen("Read")
            If mRow < mRows.Count Then mRow += 1
            Return mRow < mRows.Count
        End Function

        ' Each command holds one statement, so there is never a next result: the current one ends.
        Public Function NextResult() As Boolean
            CheckOpen("NextResult")
            mRows.Clear()
            mRow = -1
            Return False
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                CheckOpen("Item")
                If mRow < 0 OrElse mRow >= mRows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return mRows(mRow)(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                CheckOpen("Item")
                For i As Integer = 0 To mNames.Length - 1
                    If String.Equals(mNames(i), name, StringComparison.OrdinalIgnoreCase) Then Return Item(i)
                Next
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property

        Public Function GetName(ByVal ordinal As Integer) As String
            CheckOpen("GetName")
            Return mNames(ordinal)
        End Function

        Public Sub Close()
            If mClosed Then Return
            mClosed = True
            mRows.Clear()
            mConnection.Forget(Me)
        End Sub

        Private Sub CheckOpen(ByVal member As String)
            If mClosed Then Throw New InvalidOperationException("Invalid attempt to call " & member & " when reader is closed.")
        End Sub
    End Class

End Namespace
