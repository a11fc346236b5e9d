' Stand-in for the Microsoft DAO 3.6 Fields collection and Field over SQLite: a recordset's fields
' read and set values of the current row; a table's fields rename, add and drop SQLite columns.

Namespace Global.DAO

    Public Class Fields
        Implements IEnumerable

        Private ReadOnly _list As New List(Of Field)
        Private ReadOnly _table As TableDef         ' Nothing for a recordset's fields

        Friend Sub New(Optional table As TableDef = Nothing)
            _table = table
        End Sub

        Friend Sub Add(fld As Field)
            _list.Add(fld)
        End Sub

        ''' <summary>index is the field's position or its name (case does not matter).</summary>
        Default Public ReadOnly Property Item(index As Object) As Field
            Get
                If TypeOf index Is String Then
                    Dim fld = _list.Find(Function(f) String.Equals(f.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If fld Is Nothing Then Throw New ArgumentException($"Item not found in this collection: {index}")
                    Return fld
                End If
                Return _list(CInt(index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>Adds a field made by TableDef.CreateField to the table.</summary>
        Public Sub Append(obj As Field)
            _table.Execute($"ALTER TABLE {AccessSql.Q(_table.Name)} ADD COLUMN {AccessSql.Q(obj.Name)} {obj.SqlType}")
            obj.Table = _table
            _list.Add(obj)
        End Sub

        Public Sub Delete(name As String)
            Dim fld = Item(name)
            _table.Execute($"ALTER TABLE {AccessSql.Q(_table.Name)} DROP COLUMN {AccessSql.Q(fld.Name)}")
            _list.Remove(fld)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function

    End Class

    Public Class Field

        Private _name As String
        Private ReadOnly _rs As Recordset
        Private ReadOnly _index As Integer
        Friend Table As TableDef                    ' set once the field belongs to a table
        Friend ReadOnly SqlType As String

        Friend Sub New(name As String, rs As Recordset, index As Integer)
            _name = name
            _rs = rs
            _index = index
        End Sub

        Friend Sub New(name As String, sqlType As String, table As TableDef)
            _name = name
            Me.SqlType = sqlType
            Me.Table = table
        End Sub

        ''' <summary>Renaming a table's field renames the SQLite column.</summary>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                If Table IsNot Nothing Then Table.Execute($"ALTER TABLE {AccessSql.Q(Table.Name)} RENAME COLUMN {AccessSql.Q(_name)} TO {AccessSql.Q(value)}")
                _name = value
            End Set
        End Property

        ''' <summary>The current row's value (DBNull.Value for Null); setting needs AddNew or Edit first.</summary>
        Public Property Value As Object
            Get
                Return _rs.GetValue(_index)
            End Get
            Set(value As Object)
                _rs.SetValue(_index, value)
            End Set
        End Property

        ''' <summary>SQLite text columns always take empty strings.</summary>
        Public Property AllowZeroLength As Boolean = True

    End Class

End Namespace
