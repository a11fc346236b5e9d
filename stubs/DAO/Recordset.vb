' Stand-in for the Microsoft DAO 3.6 Recordset over SQLite. Every row is read into memory with its
' rowid when the recordset opens; when the source is a table or SELECT * FROM one table, AddNew/Edit/
' Update and Delete write to the file at once with parameterised statements.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.DAO

    Public Class Recordset

        Private ReadOnly _db As Database
        Private ReadOnly _table As String           ' Nothing: the rows can't be written back
        Private ReadOnly _names As New List(Of String)
        Private ReadOnly _rows As New List(Of Object())  ' (0) is the rowid; Nothing once deleted
        Private _pos As Integer
        Private _buffer As Object()                 ' the row being edited or added
        Private _adding As Boolean
        Private ReadOnly _changed As New HashSet(Of Integer)
        Private _noMatch As Boolean

        Public ReadOnly Property Fields As New Fields()

        Friend Sub New(db As Database, source As String)
            _db = db
            Dim sql As String
            If Not Regex.IsMatch(source.Trim(), "\s") Then
                _table = source.Trim()
                sql = $"SELECT rowid, * FROM {AccessSql.Q(_table)}"
            Else
                sql = AccessSql.ToSqlite(source)
                Dim m = Regex.Match(sql, "^SELECT\s+\*\s+FROM\s+(\w+)(\s+(WHERE|ORDER)\b.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If m.Success Then
                    _table = m.Groups(1).Value
                    sql = $"SELECT rowid, * FROM {_table}{m.Groups(2).Value}"
                End If
            End If
            Dim first As Integer = If(_table Is Nothing, 0, 1)
            Using cmd As New SqliteCommand(sql, db.Conn), r = cmd.ExecuteReader()
                For i = first To r.FieldCount - 1
                    _names.Add(r.GetName(i))
                    Fields.Add(New Field(r.GetName(i), Me, _names.Count - 1))
                Next
                While r.Read()
                    Dim row(r.FieldCount - first) As Object
                    For i = 0 To r.FieldCount - 1
                        row(i + 1 - first) = r.GetValue(i)
                    Next
                    _rows.Add(row)
                End While
            End Using
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return _pos >= _rows.Count
            End Get
        End Property

        Public ReadOnly Property NoMatch As Boolean
            Get
                Return _noMatch
            End Get
        End Property

        ''' <summary>
        ''' On an empty recordset this just leaves EOF True, unlike DAO, which raises a "No current
        ''' record" error.
        ''' </summary>
        Public Sub MoveFirst()
            _pos = -1
            MoveNext()
        End Sub

        ''' <summary>
        ''' Called at EOF this moves further past the end without error, unlike DAO, which raises
        ''' "No current record".
        ''' </summary>
        Public Sub MoveNext()
            _buffer = Nothing
            Do
                _pos += 1
            Loop While _pos < _rows.Count AndAlso _rows(_pos) Is Nothing
        End Sub

        ''' <summary>criteria is a WHERE condition, e.g. "ID = 5"; SQLite picks the rows.</summary>
        Public Sub FindFirst(criteria As String)
            Dim hits As New HashSet(Of Long)
            Using cmd As New SqliteCommand($"SELECT rowid FROM {AccessSql.Q(_table)} WHERE {AccessSql.ToSqlite(criteria)}", _db.Conn), r = cmd.ExecuteReader()
                While r.Read()
                    hits.Add(r.GetInt64(0))
                End While
            End Using
            Dim i = _rows.FindIndex(Function(row) row IsNot Nothing AndAlso hits.Contains(CLng(row(0))))
            _noMatch = i < 0
            If i >= 0 Then _pos = i : _buffer = Nothing
        End Sub

        Public Sub AddNew()
            _buffer = New Object(_names.Count) {}
            For i = 0 To _names.Count
                _buffer(i) = DBNull.Value
            Next
            _adding = True
            _changed.Clear()
        End Sub

        Public Sub Edit()
            _buffer = CType(CurrentRow().Clone(), Object())
            _adding = False
            _changed.Clear()
        End Sub

        ''' <summary>Writes the row that AddNew or Edit began.</summary>
        Public Sub Update(Optional UpdateType As UpdateTypeEnum = UpdateTypeEnum.dbUpdateRegular, Optional Force As Boolean = False)
            ' UpdateType and Force are ignored here. Each call writes at once, which matches DAO
            ' only for its default dbUpdateRegular.
            If _buffer Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
            Dim cols = _changed.OrderBy(Function(i) i).ToList()
            Using cmd As New SqliteCommand("", _db.Conn)
                For Each i In cols
                    cmd.Parameters.Add(New SqliteParameter($"@p{i}", AccessSql.DbValue(_buffer(i + 1))))
                Next
                Dim names = cols.Select(Function(i) AccessSql.Q(_names(i)))
                If _adding Then
                    cmd.CommandText = If(cols.Count = 0, $"INSERT INTO {AccessSql.Q(_table)} DEFAULT VALUES",
                        $"INSERT INTO {AccessSql.Q(_table)} ({String.Join(", ", names)}) VALUES ({String.Join(", ", cols.Select(Function(i) $"@p{i}"))})")
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    cmd.CommandText = "SELECT last_insert_rowid()"
                    _buffer(0) = cmd.ExecuteScalar()
                    _rows.Add(_buffer)
                ElseIf cols.Count > 0 Then
                    cmd.CommandText = $"UPDATE {AccessSql.Q(_table)} SET {String.Join(", ", cols.Select(Function(i) $"{AccessSql.Q(_names(i))} = @p{i}"))} WHERE rowid = @rowid"
                    cmd.Parameters.Add(New SqliteParameter("@rowid", _buffer(0)))
                    cmd.ExecuteNonQuery()
                    _rows(_pos) = _buffer
                End If
            End Using
            _buffer = Nothing
        End Sub

        Public Sub Delete()
            Using cmd As New SqliteCommand($"DELETE FROM {AccessSql.Q(_table)} WHERE rowid = @rowid", _db.Conn)
                cmd.Parameters.Add(New SqliteParameter("@rowid", CurrentRow()(0)))
                cmd.ExecuteNonQuery()
            End Using
            _rows(_pos) = Nothing
            _buffer = Nothing
        End Sub

        Public Sub Close()
            ' After Close this recordset stays usable and simply reads as EOF, unlike DAO, where
            ' using a closed recordset raises an error.
            _rows.Clear()
            _buffer = Nothing
        End Sub

        Private Function CurrentRow() As Object()
            If EOF OrElse _rows(_pos) Is Nothing Then Throw New InvalidOperationException("No current record.")
            Return _rows(_pos)
        End Function

        Friend Function GetValue(index As Integer) As Object
            Return If(_buffer, CurrentRow())(index + 1)
        End Function

        Friend Sub SetValue(index As Integer, value As Object)
            If _buffer Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
            _buffer(index + 1) = If(value, DBNull.Value)
            _changed.Add(index)
        End Sub

    End Class

End Namespace
