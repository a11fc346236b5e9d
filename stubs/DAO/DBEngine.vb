' Stand-in for Microsoft DAO 3.6 (DBEngine, Database) over SQLite; the program's database file
' keeps its .mdb name but is a SQLite file, opened with Mono.Data.Sqlite.
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.DAO

    ''' <summary>CreateObject("DAO.DBEngine.36") makes one of these.</summary>
    <ComVisible(True), ProgId("DAO.DBEngine.36")>
    Public Class DBEngine

        Private ReadOnly _databases As New List(Of Database)

        Public Function OpenDatabase(name As String) As Database
            Dim db As New Database(AccessSql.Open(name))
            _databases.Add(db)
            Return db
        End Function

        ''' <summary>A transaction covers every open database of this engine, as in DAO's default workspace.</summary>
        Public Sub BeginTrans()
            RunOnOpenDatabases("BEGIN")
        End Sub

        Public Sub CommitTrans()
            RunOnOpenDatabases("COMMIT")
        End Sub

        Public Sub Rollback()
            RunOnOpenDatabases("ROLLBACK")
        End Sub

        Private Sub RunOnOpenDatabases(sql As String)
            For Each db In _databases.Where(Function(d) d.Conn.State = ConnectionState.Open)
                Using cmd As New SqliteCommand(sql, db.Conn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub

    End Class

    Public Class Database

        Friend ReadOnly Conn As SqliteConnection
        Private _tableDefs As TableDefs

        Friend Sub New(conn As SqliteConnection)
            Me.Conn = conn
        End Sub

        ''' <summary>Runs an action query (Access SQL).</summary>
        Public Sub Execute(query As String)
            Using cmd As New SqliteCommand(AccessSql.ToSqlite(query), Conn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' name is a table name or a SELECT statement (Access SQL). Snapshots and dynasets alike hold
        ''' all their rows in memory; rows of a table or of SELECT * FROM a table can be written.
        ''' </summary>
        Public Function OpenRecordset(name As String, Optional type As RecordsetTypeEnum = RecordsetTypeEnum.dbOpenDynaset) As Recordset
            Return New Recordset(Me, name)
        End Function

        Public ReadOnly Property TableDefs As TableDefs
            Get
                If _tableDefs Is Nothing Then _tableDefs = New TableDefs(Me)
                Return _tableDefs
            End Get
        End Property

        Public Sub Close()
            Conn.Close()
        End Sub

    End Class

End Namespace
