Imports System.IO
Imports System.Text

''' <summary>
''' Replaces the contents of the database's 撮影データ table with the rows of an XML export. The XML is
''' first flattened to a tab-separated file beside it, with the same name and a .tsv extension, and
''' that file is then read back and its columns mapped onto the table's fields. ConvertTSV must run
''' before ImportFromTSV, which finds the TSV only by deriving its path from the same XML path.
''' </summary>
Module AstroNoteXmlConv
    Public Sub ImportFromXML(xmlPath As String)
        If Not File.Exists(xmlPath) Then
            MsgBox($"{xmlPath}がみつかりません", MsgBoxStyle.Critical)
            Return
        End If

        If Not ConvertTSV(xmlPath) Then Return
        ImportFromTSV(xmlPath)
        ' Reached only when ImportFromTSV returns normally, so an exception leaves the TSV file in
        ' place.
        File.Delete(Path.ChangeExtension(xmlPath, ".tsv"))
    End Sub

    Function ConvertTSV(xmlPath As String) As Boolean
        Dim tsvPath As String = Path.ChangeExtension(xmlPath, ".tsv")
        Dim ds As New DataSet()
        ds.ReadXml(xmlPath)

        ' テーブル「撮影データ」を取得
        If Not ds.Tables.Contains("撮影データ") Then
            Console.WriteLine("撮影データテーブルが見つかりません。")
            Return False
        End If

        Dim dt As DataTable = ds.Tables("撮影データ")

        Using writer As New StreamWriter(tsvPath, False, System.Text.Encoding.UTF8)
            ' 列名の出力
            writer.WriteLine(String.Join(vbTab, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))

            ' 各行の出力（改行・タブをサニタイズ）
            For Each row As DataRow In dt.Rows
                ' DBNull values become empty strings through ToString and a null reference becomes
                ' one in SanitizeTab, so every row has one field per column.
                Dim fields = dt.Columns.Cast(Of DataColumn).Select(Function(c) SanitizeTab(row(c)?.ToString()))
                writer.WriteLine(String.Join(vbTab, fields))
            Next
        End Using

        Console.WriteLine("TSV出力完了: " & tsvPath)
        Return True
    End Function
    Private Function SanitizeTab(value As String) As String
        If value Is Nothing Then Return ""
        ' CRLF is replaced before lone LF and CR so a Windows line break becomes one space: "a",
        ' CRLF, "b" becomes "a b", not "a  b".
        Return value.Replace(vbTab, " ").Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
    End Function

    Sub ImportFromTSV(xmlPath)
        Dim tsvPath As String = Path.ChangeExtension(xmlPath, ".tsv")
        Dim lines As String()
        Using fs As New FileStream(tsvPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using sr As New StreamReader(fs, System.Text.Encoding.UTF8)
                Dim lines2 As New List(Of String)
                Do Until sr.EndOfStream
                    lines2.Add(sr.ReadLine())
                Loop
                lines = lines2.ToArray()
            End Using
        End Using

        Dim dbEngine As New DAO.DBEngine()
        Dim db As DAO.Database = dbEngine.OpenDatabase(My.Settings.DBFileFullPath)
        ' The delete and the rows are one transaction: a row that fails leaves the table as it was.
        dbEngine.BeginTrans()
        Try
            db.Execute("DELETE * FROM 撮影データ")
            Dim rs As New DaoRecord(db.OpenRecordset("撮影データ"))

            ' The first line gives the column names and each later line is matched to them by
            ' position; when a line has fewer fields than headers, the missing names are absent
            ' from the dictionary, so reading them throws and the whole import rolls back.
            Dim headers As String() = lines(0).Split(vbTab)
            For i As Integer = 1 To lines.Length - 1
                Dim fields As String() = lines(i).Split(vbTab)
                Dim record As New Dictionary(Of String, String)
                For j = 0 To Math.Min(headers.Length - 1, fields.Length - 1)
                    record(headers(j)) = fields(j)
                Next

                Dim val As Integer
                Dim dateVal = Nothing
                rs.AddNew()
                rs("ID") = record("ID")
                ' DateTime.Parse throws on an unparsable date, which aborts the import; the start
                ' time and numeric fields below use TryParse and leave the field unset when
                ' parsing fails.
                rs("年月日") = DateTime.Parse(record("年月日"))
                rs("撮影地") = record("撮影地")
                rs("対象天体") = record("対象天体")
                rs("メモ") = record("メモ")
                rs("光学系") = record("光学系")
                rs("カメラ") = record("カメラ")
                ' The single ガイドと架台 column is written into both the ガイド and マウント fields.
                rs("ガイド") = record("ガイドと架台")
                rs("マウント") = record("ガイドと架台")
                Try
                    If DateTime.TryParse(record("撮影開始時刻"), dateVal) Then
                        rs("撮影開始時刻") = dateVal
                    End If
                Catch ex As Exception
                End Try
                If Integer.TryParse(record("冷却温度"), val) Then
                    rs("冷却温度") = val
                End If
                ' The TSV's unnumbered フィルター column is stored in 処理他, while フィルター1 to フィルター6 go to
                ' fields of the same name.
                rs("処理他") = record("フィルター")
                ' Each of the six numbered slots maps 露出時間n from the TSV to 露出秒数n in the table.
                For i2 = 1 To 6
                    rs($"フィルター{i2}") = record($"フィルター{i2}")
                    Dim val2 As Single
                    If Single.TryParse(record($"露出時間{i2}"), val2) Then
                        rs($"露出秒数{i2}") = val2
                    End If
                    If Integer.TryParse(record($"コマ数{i2}"), val) Then
                        rs($"コマ数{i2}") = val
                    End If
                    Dim vali As Byte
                    If Byte.TryParse(record($"ビニング{i2}"), vali) Then
                        rs($"ビニング{i2}") = vali
                    End If
                Next
                ' The image name is the ID zero-padded to five digits, so ID 42 becomes 00042.jpg.
                rs($"画像A") = $"{CInt(rs("ID")).ToString("00000")}.jpg"
                rs($"元画像A") = record($"元画像")
                rs("選択画像インデックス") = 0
                Dim valb As Byte
                If Byte.TryParse(record($"お気に入り"), valb) Then
                    rs("お気に入り") = valb
                End If
                rs.Update()
            Next
            rs.Close()
            dbEngine.CommitTrans()
        Catch
            dbEngine.Rollback()
            Throw
        Finally
            ' Runs after either commit or rollback, so the database is closed whether or not a row
            ' failed.
            If db IsNot Nothing Then
                db.Close()
                db = Nothing
            End If
        End Try
    End Sub

End Module
