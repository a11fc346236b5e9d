Imports System.Data

''' <summary>
''' SQL フォームと旧 XML データの取り込み（データベースの置き換え部分を通して）
''' </summary>
Public Class DatabaseToolTests

    <Fact>
    Public Sub SqlForm_ShowsSelectResult_RunsConfirmedUpdate_AndRefusesEmptyStatement()
        Dim dbPath = NewDatabase()
        ' The database path goes into the dbFileFullPath field before Show.
        Using form As New AstroNote2.SQLForm With {.dbFileFullPath = dbPath}
            form.Show()

            form.txtSQL.Text = "SELECT ID, Title FROM ImageData"
            form.btnExecute.PerformClick()
            ' A SELECT binds a DataTable to the grid. The fresh database has one row, titled
            ' Sample.
            Dim table = DirectCast(form.dgvResult.DataSource, DataTable)
            Assert.Equal(1, table.Rows.Count)
            Assert.Equal("Sample", table.Rows(0)("Title"))

            form.txtSQL.Text = "UPDATE ImageData SET Title = 'M42' WHERE ID = 1"
            Using answers As New MessageBoxAnswerer(DialogResult.Yes)
                ' An UPDATE asks for confirmation and then reports. The second message must
                ' contain 1, matching the single row the statement touches.
                form.btnExecute.PerformClick()
                Assert.Equal(2, answers.Messages.Count)
                Assert.Contains("1", answers.Messages(1))
            End Using
            Assert.Equal("M42", DatabaseFile.Scalar(dbPath, "SELECT Title FROM ImageData WHERE ID = 1"))

            ' 確認で「いいえ」なら変更しない
            form.txtSQL.Text = "DELETE FROM ImageData"
            ' Answering No to the confirmation leaves the table untouched, so the row count stays
            ' 1.
            Using answers As New MessageBoxAnswerer(DialogResult.No)
                form.btnExecute.PerformClick()
            End Using
            Assert.Equal(1L, DatabaseFile.Scalar(dbPath, "SELECT COUNT(*) FROM ImageData"))

            ' Whitespace-only SQL counts as empty and gets only the prompt to enter SQL.
            form.txtSQL.Text = "   "
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                form.btnExecute.PerformClick()
                Assert.Equal({"SQL文を入力してください。"}, answers.Messages)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ImportForm_ShowsItsError_ThenReadsOldXmlDatabase()
        Dim dbPath = NewDatabase()
        Dim folder = Path.GetDirectoryName(dbPath)
        ' 撮影データ テーブルの無い組
        Dim wrong As New DataSet("AstroNoteDB")
        ' The schema and data files are written beside the database. This pair holds no 撮影データ
        ' table, so the import stops at the table check.
        wrong.Tables.Add("Other").Columns.Add("ID", GetType(Integer))
        wrong.WriteXmlSchema(Path.Combine(folder, "AstroNoteDBSchema.xml"))
        wrong.WriteXml(Path.Combine(folder, "AstroNoteDB.xml"))
        Dim form As New AstroNote2.ImportForm()
        form.MDBFileFullPath = dbPath
        form.Show()
        form.btnStart.PerformClick()
        ' The error is shown in lblInformation, and the start button is enabled again so the
        ' import can be retried.
        Assert.Equal("インポートエラー 撮影データテーブルが見つかりません", form.lblInformation.Text)
        Assert.True(form.btnStart.Enabled)

        ' 旧形式（撮影データ テーブル）の XML とスキーマを作る
        Dim ds As New DataSet("AstroNoteDB")
        Dim t = ds.Tables.Add("撮影データ")
        t.Columns.Add("ID", GetType(Integer))
        For Each name In {"年月日", "撮影地", "対象天体", "メモ", "光学系", "カメラ", "ガイドと架台", "撮影開始時刻", "冷却温度", "フィルター", "元画像", "お気に入り",
                          "フィルター1", "露出時間1", "コマ数1", "ビニング1"}
            t.Columns.Add(name, GetType(String))
        Next
        ' The target text holds the constellation and the object separated by a space. It is split
        ' into Constellation オリオン座 and Title M42, as asserted at the end. The count 12 goes to
        ' FrameCount1.
        t.Rows.Add(3, "2020/10/05", "自宅", "オリオン座 M42", "", "FSQ106", "ASI294", "EM200", "", "-10", "", "C:\raw\m42.fit", "4", "L", "300", "12", "1")
        ' 同じ ID の 2 行目で失敗すると、テーブルは元のまま
        t.Rows.Add(3, "2021/01/15", "高原", "アンドロメダ座 M31", "", "", "", "", "", "", "", "", "", "", "", "", "")
        ds.WriteXmlSchema(Path.Combine(folder, "AstroNoteDBSchema.xml"))
        ds.WriteXml(Path.Combine(folder, "AstroNoteDB.xml"))
        ' The duplicate ID 3 makes the second row fail. The table still holds only the Sample row,
        ' so the import replaces the table only when every row succeeds.
        form.btnStart.PerformClick()
        Assert.StartsWith("インポートエラー ", form.lblInformation.Text)
        Assert.Equal("Sample", DatabaseFile.Scalar(dbPath, "SELECT Title FROM ImageData WHERE ID = 1"))
        Assert.Equal(1L, DatabaseFile.Scalar(dbPath, "SELECT COUNT(*) FROM ImageData"))

        ' Giving the second row ID 4 removes the clash. Only the data file is rewritten, because
        ' the schema is unchanged.
        t.Rows(1)("ID") = 4
        ds.WriteXml(Path.Combine(folder, "AstroNoteDB.xml"))

        Using form
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                form.btnStart.PerformClick()
                Assert.Equal({"インポートが完了しました"}, answers.Messages)
            End Using
        End Using

        ' The import replaces the old contents: Sample is gone and exactly the two imported rows,
        ' IDs 3 and 4, remain.
        Assert.Equal(2L, DatabaseFile.Scalar(dbPath, "SELECT COUNT(*) FROM ImageData"))
        Assert.Equal("M42", DatabaseFile.Scalar(dbPath, "SELECT Title FROM ImageData WHERE ID = 3"))
        Assert.Equal("オリオン座", DatabaseFile.Scalar(dbPath, "SELECT Constellation FROM ImageData WHERE ID = 3"))
        ' A date written with slashes is stored as a date value.
        Assert.Equal(#2021-01-15#, DatabaseFile.Scalar(dbPath, "SELECT CaptureDate FROM ImageData WHERE ID = 4"))
        Assert.Equal(12L, DatabaseFile.Scalar(dbPath, "SELECT FrameCount1 FROM ImageData WHERE ID = 3"))
    End Sub

    <Fact>
    Public Sub OldTsvImport_SkipsAnXmlWithoutItsTable_AndKeepsTheTableWhenARowFails()
        Dim dbPath = NewDatabase()
        ' This legacy table has filter columns for slots 1 to 6 only.
        Dim columns = {"年月日 DATETIME", "撮影地", "対象天体", "メモ", "光学系", "カメラ", "ガイド", "マウント", "撮影開始時刻", "冷却温度", "処理他",
                       "画像A", "元画像A", "選択画像インデックス", "お気に入り"}.
            Concat(Enumerable.Range(1, 6).SelectMany(Function(i) {$"フィルター{i}", $"露出秒数{i}", $"コマ数{i}", $"ビニング{i}"}))
        DatabaseSetup.Execute(dbPath, $"CREATE TABLE 撮影データ (ID INT PRIMARY KEY, {String.Join(", ", columns)})")
        ' The existing row, ID 9 with target M8, shows whether the table was replaced.
        DatabaseSetup.Execute(dbPath, "INSERT INTO 撮影データ (ID, 対象天体) VALUES (9, 'M8')")
        ' ImportFromXML takes only the XML path, so the target database is given through the saved
        ' setting.
        AstroNote2.My.MySettings.Default.DBFileFullPath = dbPath
        Dim xmlPath = Path.Combine(Path.GetDirectoryName(dbPath), "Old.xml")

        ' 撮影データ の無い XML では何もしない
        Dim other As New DataSet("AstroNoteDB")
        other.Tables.Add("Other").Columns.Add("ID")
        other.WriteXml(xmlPath)
        ' An XML without 撮影データ must not throw and must leave the table alone, which the M8
        ' assertion further down checks.
        AstroNote2.AstroNoteXmlConv.ImportFromXML(xmlPath)

        ' 日付の読めない行で止まると、テーブルは元のまま
        Dim ds As New DataSet("AstroNoteDB")
        Dim t = ds.Tables.Add("撮影データ")
        For Each name In {"ID", "年月日", "撮影地", "対象天体", "メモ", "光学系", "カメラ", "ガイドと架台", "撮影開始時刻", "冷却温度", "フィルター", "元画像", "お気に入り"}.
            Concat(Enumerable.Range(1, 6).SelectMany(Function(i) {$"フィルター{i}", $"露出時間{i}", $"コマ数{i}", $"ビニング{i}"}))
            t.Columns.Add(name)
        Next
        ' 空の値も書かれるよう、全列を埋める
        t.Rows.Add({"3", "2020/10/05", "自宅", "M42"}.Concat(Enumerable.Repeat("", t.Columns.Count - 4)).ToArray())
        t.Rows.Add({"4", "", "自宅", "M31"}.Concat(Enumerable.Repeat("", t.Columns.Count - 4)).ToArray())
        ds.WriteXml(xmlPath)
        ' The empty date raises a FormatException or a subclass of it. The table still holds only
        ' M8, so a failing import leaves it as it was.
        Assert.ThrowsAny(Of FormatException)(Sub() AstroNote2.AstroNoteXmlConv.ImportFromXML(xmlPath))
        Assert.Equal("M8", DatabaseFile.Scalar(dbPath, "SELECT group_concat(対象天体) FROM 撮影データ"))

        ' With a readable date both rows import and replace the old row, giving targets M42 then
        ' M31.
        t.Rows(1)("年月日") = "2021/01/15"
        ds.WriteXml(xmlPath)
        AstroNote2.AstroNoteXmlConv.ImportFromXML(xmlPath)
        Assert.Equal("M42,M31", DatabaseFile.Scalar(dbPath, "SELECT group_concat(対象天体) FROM 撮影データ"))

        ' 位置を合わせたレコードの更新と、Null の数値
        Dim db = New DAO.DBEngine().OpenDatabase(dbPath)
        Using record As New AstroNote2.DaoRecord(db.OpenRecordset("撮影データ"))
            record.FirstOrDefault(Function(r) CInt(r("ID")) = 4)
            Assert.Equal(0, record.GetInteger("冷却温度"))
            record.Update(New Dictionary(Of String, Object) From {{"メモ", "雲"}})
        End Using
        ' The DAO database is closed before the value is read back through the other helper.
        db.Close()
        Assert.Equal("雲", DatabaseFile.Scalar(dbPath, "SELECT メモ FROM 撮影データ WHERE ID = 4"))
    End Sub

End Class
