' Stand-in for the Microsoft DAO 3.6 TableDefs collection and TableDef over SQLite: the tables of
' the file, renamed with ALTER TABLE; CreateField maps DAO field types to SQLite declared types.
Imports Mono.Data.Sqlite

Namespace Global.DAO

    Public Class TableDefs
        Implements IEnumerable

        Private ReadOnly _db As Database
        Private ReadOnly _list As New List(Of TableDef)

        Friend Sub New(db As Database)
            _db = db
            Refresh()
        End Sub

        Public Sub Refresh()
            _list.Clear()
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\'", _db.Conn), r = cmd.ExecuteReader()
                While r.Read()
                    _list.Add(New TableDef(_db, r.GetString(0)))
                End While
            End Using
        End Sub

        ''' <summary>
        ''' Lookup is by name alone, while DAO's TableDefs also accept a position. A number given
        ''' here is compared as a name and throws unless a table has that name.
        ''' </summary>
        Default Public ReadOnly Property Item(name As String) As TableDef
            Get
                Dim t = _list.Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If t Is Nothing Then Throw New ArgumentException($"Item not found in this collection: {name}")
                Return t
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function

    End Class

    Public Class TableDef

        Private ReadOnly _db As Database
        Private _name As String
        Private _fields As Fields

        Friend Sub New(db As Database, name As String)
            _db = db
            _name = name
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                Execute($"ALTER TABLE {AccessSql.Q(_name)} RENAME TO {AccessSql.Q(value)}")
                _name = value
            End Set
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                If _fields Is Nothing Then
                    _fields = New Fields(Me)
                    Using cmd As New SqliteCommand($"PRAGMA table_info({AccessSql.Q(_name)})", _db.Conn), r = cmd.ExecuteReader()
                        While r.Read()
                            _fields.Add(New Field(r.GetString(1), r.GetString(2), Me))
                        End While
                    End Using
                End If
                Return _fields
            End Get
        End Property

        ''' <summary>A new field for Fields.Append; size is ignored (SQLite text has no length).</summary>
        Public Function CreateField(name As String, type As DataTypeEnum, Optional size As Integer = 0) As Field
            Dim sqlType As String
            Select Case type
                Case DataTypeEnum.dbByte : sqlType = "TINYINT"
                Case DataTypeEnum.dbInteger : sqlType = "SMALLINT"
                Case DataTypeEnum.dbSingle : sqlType = "REAL"
                Case Else : sqlType = "TEXT"
            End Select
            Return New Field(name, sqlType, Nothing)
        End Function

        Friend Sub Execute(sql As String)
            Using cmd As New SqliteCommand(sql, _db.Conn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
