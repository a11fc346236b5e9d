' Stand-in helper shared by the DAO and System.Data.OleDb stand-ins: the program's database file
' keeps its .mdb name but is a SQLite file (Mono.Data.Sqlite). This opens it, turns the Access SQL
' the program uses into SQLite's, and stores dates as 'yyyy-MM-dd HH:mm:ss' text.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.DAO

    Friend NotInheritable Class AccessSql

        Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>Opens the database file; a missing file is an error (SQLite would create it).</summary>
        Public Shared Function Open(path As String) As SqliteConnection
            If Not File.Exists(path) Then Throw New FileNotFoundException($"Could not find file '{path}'.", path)
            Dim conn As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = path}.ToString())
            conn.Open()
            Return conn
        End Function

        ''' <summary>A value as it is bound: a Date becomes 'yyyy-MM-dd HH:mm:ss', Nothing becomes Null.</summary>
        Public Shared Function DbValue(value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is Date Then Return CDate(value).ToString(DateFormat, CultureInfo.InvariantCulture)
            Return value
        End Function

        ''' <summary>Quotes a table or field name.</summary>
        Public Shared Function Q(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        ''' <summary>
        ''' Access SQL to SQLite SQL: DELETE * FROM, SELECT TOP n, IsNull(x), UCASE, + next to a text
        ''' literal, #date# literals. IIf, INSTR, True and False work in SQLite as they are.
        ''' </summary>
        Public Shared Function ToSqlite(sql As String) As String
            sql = sql.Trim().TrimEnd(";"c)
            sql = Regex.Replace(sql, "^DELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            Dim top = Regex.Match(sql, "^SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If top.Success Then sql = "SELECT " & sql.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
            ' Text literals are matched whole, so nothing inside them is changed.
            Return Regex.Replace(sql, "'(?:[^']|'')*'|\bIsNull\s*\(([^()]*)\)|\bUCASE\s*\(|#([^#']+)#|\+",
                Function(m)
                    Dim s = m.Value
                    If s.StartsWith("'") Then Return s
                    If m.Groups(1).Success Then Return $"(({m.Groups(1).Value}) IS NULL)"
                    If s.StartsWith("#") Then
                        Dim d As Date
                        If Date.TryParse(m.Groups(2).Value, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return "'" & d.ToString(DateFormat, CultureInfo.InvariantCulture) & "'"
                        Return s
                    End If
                    If s <> "+" Then Return "UPPER("
                    ' + joins text when a text literal stands on either side of it.
                    Dim before = sql.Substring(0, m.Index).TrimEnd()
                    Dim after = sql.Substring(m.Index + 1).TrimStart()
                    If before.EndsWith("'") OrElse after.StartsWith("'") Then Return "||"
                    Return s
                End Function, RegexOptions.IgnoreCase)
        End Function

    End Class

End Namespace
