' Stand-in for System.Data.OleDb (Mono's throws NotImplementedException): OleDbConnection,
' OleDbCommand, OleDbDataAdapter and OleDbCommandBuilder hand the work to Mono.Data.Sqlite, because
' the program's database file keeps its .mdb name but is a SQLite file. Access SQL is turned into
' SQLite's by DAO.AccessSql, `?` parameters are bound by position and dates are stored as
' 'yyyy-MM-dd HH:mm:ss' text.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly _path As String
        Friend Sqlite As SqliteConnection

        ''' <summary>connectionString: "Provider=...;Data Source=path;"; the provider is ignored.</summary>
        Public Sub New(connectionString As String)
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
            _path = CStr(b("Data Source"))
        End Sub

        Public Sub Open()
            Sqlite = Global.DAO.AccessSql.Open(_path)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
        End Sub

    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteCommand

        ''' <summary>commandText is Access SQL; the connection must be open.</summary>
        Public Sub New(commandText As String, connection As OleDbConnection)
            Sqlite = New SqliteCommand(Global.DAO.AccessSql.ToSqlite(commandText), connection.Sqlite)
            Parameters = New OleDbParameterCollection(Sqlite)
        End Sub

        Friend Sub New(command As SqliteCommand)
            Sqlite = command
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub

    End Class

    Public Class OleDbParameterCollection

        Private ReadOnly _cmd As SqliteCommand

        Friend Sub New(cmd As SqliteCommand)
            _cmd = cmd
        End Sub

        ''' <summary>OLE DB parameters are positional: the name is ignored and the value fills the next `?`.</summary>
        Public Sub AddWithValue(parameterName As String, value As Object)
            _cmd.Parameters.Add(New SqliteParameter With {.Value = Global.DAO.AccessSql.DbValue(value)})
        End Sub

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteDataAdapter
        Private _updateCommand As OleDbCommand

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            Sqlite = New SqliteDataAdapter(selectCommand.Sqlite)
        End Sub

        Public Property UpdateCommand As OleDbCommand
            Get
                Return _updateCommand
            End Get
            Set(value As OleDbCommand)
                _updateCommand = value
                Sqlite.UpdateCommand = value.Sqlite
            End Set
        End Property

        Public Function Fill(dataTable As DataTable) As Integer
            Return Sqlite.Fill(dataTable)
        End Function

        ''' <summary>Writes the table's changed rows; each row is found by its original key.</summary>
        Public Function Update(dataTable As DataTable) As Integer
            ' Added after the command builder's own handler, so dates it puts in are the ones stored as text.
            AddHandler Sqlite.RowUpdating, AddressOf DatesAsText
            Try
                Return Sqlite.Update(dataTable)
            Finally
                RemoveHandler Sqlite.RowUpdating, AddressOf DatesAsText
            End Try
        End Function

        Private Sub DatesAsText(sender As Object, e As RowUpdatingEventArgs)
            For Each p As SqliteParameter In e.Command.Parameters
                If TypeOf p.Value Is Date Then
                    p.DbType = DbType.String
                    p.Value = Global.DAO.AccessSql.DbValue(p.Value)
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub

    End Class

    Public Class OleDbCommandBuilder

        Private ReadOnly _builder As SqliteCommandBuilder

        ''' <summary>The statements it makes find a row by its primary key's original value alone.</summary>
        Public Sub New(adapter As OleDbDataAdapter)
            _builder = New SqliteCommandBuilder(adapter.Sqlite) With {.ConflictOption = ConflictOption.OverwriteChanges}
        End Sub

        Public Function GetUpdateCommand() As OleDbCommand
            Return New OleDbCommand(_builder.GetUpdateCommand())
        End Function

    End Class

End Namespace
