' Wraps a DAO Recordset so callers can read fields by name, move the cursor, insert, edit and
' delete, and query rows as name-to-value dictionaries. ToList, FirstOrDefault, Where, Find, Count
' and ExportToCsv all rewind to the first record and then walk the cursor. They leave it at the
' end of the set or, for FirstOrDefault and Find, on the match, and Update with values depends on
' that position. Close and Dispose release the recordset and clear the field, after which members
' that read _rs throw.
Imports DAO
Imports System.IO

Public Class DaoRecord
	Implements IDisposable
	Private _rs As Recordset

	Public Sub New(rs As Recordset)
		_rs = rs
	End Sub

	' フィールド値取得・設定
	Default Public Property Field(fieldName As String) As Object
		Get
			Return _rs.Fields(fieldName).Value
		End Get
		Set(value As Object)
			_rs.Fields(fieldName).Value = value
		End Set
	End Property

	Public Function GetString(fieldName As String) As String
		' A DBNull value is not Nothing, so it falls through, and its ToString also gives an empty
		' string.
		If _rs.Fields(fieldName).Value Is Nothing Then
			Return ""

		End If

		Return _rs.Fields(fieldName).Value.ToString()

	End Function

	Public Function GetInteger(fieldName As String) As Integer
		' A Nothing or Null value converts to 0.
		Dim value As Object = _rs.Fields(fieldName).Value
		Return If(IsDBNull(value), 0, Convert.ToInt32(value))

	End Function

	Public Function GetBoolean(fieldName As String) As Boolean
		Return Convert.ToBoolean(_rs.Fields(fieldName).Value)
	End Function

	Public Function GetDate(fieldName As String) As Date
		Return Convert.ToDateTime(_rs.Fields(fieldName).Value)
	End Function

	Public Sub MoveNext()
		_rs.MoveNext()
	End Sub

	Public Sub MoveFirst()
		_rs.MoveFirst()
	End Sub

	Public Function EOF() As Boolean
		Return _rs.EOF
	End Function

	'Insert操作
	Public Sub AddNew()
		' Leaves the recordset in add mode; the new row is written only when Update() is called.
		_rs.AddNew()

	End Sub

	Public Sub AddNew(values As Dictionary(Of String, Object))
		_rs.AddNew()
		For Each kvp In values
			_rs.Fields(kvp.Key).Value = kvp.Value
		Next
		' Each key must name an existing field, and the row is saved at once.
		_rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

	End Sub

	'Update操作
	Public Sub Update()
		_rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

	End Sub

	''' <summary>
	''' Edits and writes whichever record is current, so position the cursor first, e.g. with
	''' FirstOrDefault.
	''' </summary>
	Public Sub Update(values As Dictionary(Of String, Object))
		_rs.Edit()
		For Each kvp In values
			_rs.Fields(kvp.Key).Value = kvp.Value
		Next
		_rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

	End Sub

	'Delete操作
	Public Sub Delete()
		_rs.Delete()

	End Sub

	'リストに変換
	Public Function ToList() As List(Of Dictionary(Of String, Object))
		Dim result As New List(Of Dictionary(Of String, Object))()
		MoveFirst()
		While Not EOF()
			result.Add(CurrentRecord())
			MoveNext()

		End While

		Return result

	End Function

	'先頭または条件に合うレコードを取得
	Public Function FirstOrDefault(predicate As Func(Of Dictionary(Of String, Object), Boolean)) As Dictionary(Of String, Object)
		MoveFirst()
		While Not EOF()
			Dim record = CurrentRecord()
			If predicate(record) Then
				Return record
			End If
			MoveNext()
		End While
		Return Nothing
	End Function

	'条件に一致するレコードの一覧取得
	Public Function Where(predicate As Func(Of Dictionary(Of String, Object), Boolean)) As List(Of Dictionary(Of String, Object))
		Dim result As New List(Of Dictionary(Of String, Object))()
		MoveFirst()
		While Not EOF()
			Dim record = CurrentRecord()
			If predicate(record) Then
				result.Add(record)
			End If
			MoveNext()
		End While
		Return result
	End Function

	'該当レコードが存在するか
	Public Function Find(predicate As Func(Of Dictionary(Of String, Object), Boolean)) As Boolean
		MoveFirst()
		While Not EOF()
			Dim record = CurrentRecord()
			If predicate(record) Then
				Return True
			End If
			MoveNext()
		End While
		Return False
	End Function

	'該当レコードの数
	Public Function Count() As Integer
		' Counts by building a dictionary for every row, which also moves the cursor to the end.
		Return ToList().Count

	End Function

	'RecordsetからCSV出力
	Public Sub ExportToCsv(filePath As String)

		Dim result As List(Of Dictionary(Of String, Object)) = ToList()
		' An empty recordset writes no file at all, not even a header.
		If result.Count = 0 Then Exit Sub

		Using writer As New StreamWriter(filePath, False, System.Text.Encoding.UTF8)

			' ヘッダー（エスケープ済み）
			Dim headers As String = String.Join(",", result(0).Keys.Select(Function(k) QuoteCsv(k)))
			writer.WriteLine(headers)

			' データ行（エスケープ済み）
			For Each row In result
				Dim values As String = String.Join(",", row.Values.Select(Function(v) QuoteCsv(If(v IsNot Nothing, v.ToString(), Nothing))))
				writer.WriteLine(values)
			Next
		End Using
	End Sub

	Private Function QuoteCsv(text As String) As String
		' Nothing becomes an empty quoted field; text with a comma, quote or line break is wrapped
		' in quotes with inner quotes doubled, so a"b,c becomes "a""b,c".
		If text Is Nothing Then Return """"""
		If text.Contains(",") OrElse text.Contains("""") OrElse text.Contains(vbCr) OrElse text.Contains(vbLf) Then
			Return $"""{text.Replace("""", """""")}"""
		End If
		Return text
	End Function

	'カレントレコードの全フィールドをハッシュ化
	Public Function CurrentRecord() As Dictionary(Of String, Object)
		Dim result As New Dictionary(Of String, Object)()
		For i As Integer = 0 To _rs.Fields.Count - 1
			Dim field As DAO.Field = _rs.Fields(i)
			' A repeated field name overwrites the earlier entry.
			result(field.Name) = field.Value

		Next
		Return result

	End Function

	'Recordsetを閉じる
	Public Sub Close()
		If _rs IsNot Nothing Then
			_rs.Close()
			_rs = Nothing
		End If

	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Close()
	End Sub


End Class
