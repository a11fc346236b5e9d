Imports System.Data

''' <summary>
''' SQL フォームと旧 XML データの取り込み（データベースの置き換え部分を通して）
''' </summary>
Public Class DatabaseToolTests

    <Fact>
    Public Sub SqlForm_ShowsSelectResult_RunsConfirmedUpdate_AndRefusesEmptyStatement()
        Dim dbPath = NewDatabase()
        Using form As New AstroNote2.SQLForm With {.dbFileFullPath = dbPath}
            form.Show()

            form.txtSQL.Text = "SELECT ID, Title FROM ImageData"
            form.btnExecute.PerformClick()
            Dim table = DirectCast(form.dgvResult.DataSource, DataTable)
            Assert.Equal(1, table.Rows.Count)
            Assert.Equal("Sample", table.Rows(0)("Title"))

            form.txtSQL.Text = "UPDATE ImageData SET Title = 'M42' WHERE ID = 1"
            Using answers As New MessageBoxAnswerer(DialogResult.Yes)
                form.btnExecute.PerformClick()
                Assert.Equal(2, answers.Messages.Count)
                Assert.Contains("1", answers.Messages(1))
            End Using
            Assert.Equal("M42", DatabaseFile.Scalar(dbPath, "SELECT Title FROM ImageData WHERE ID = 1"))

            ' 確認で「いいえ」なら変更しない
            form.txtSQL.Text = "DELETE FROM ImageData"
            Using answers As New MessageBoxAnswerer(DialogResult.No)
                form.btnExecute.PerformClick()
            End Using
            Assert.Equal(1L, DatabaseFile.Scalar(dbPath, "SELECT COUNT(*) FROM ImageData"))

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
        wrong.Tables.Add("Other").Columns.Add("ID", GetType(Integer))
        wrong.WriteXmlSchema(Path.Combine(folder, "AstroNoteDBSchema.xml"))
        wrong.WriteXml(Path.Combine(folder, "AstroNoteDB.xml"))
        Dim form As New AstroNote2.ImportForm()
        form.MDBFileFullPath = dbPath
        form.Show()
        form.btnStart.PerformClick()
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
        t.Rows.Add(3, "2020/10/05", "自宅", "オリオン座 M42", "", "FSQ106", "ASI294", "EM200", "", "-10", "", "C:\raw\m42.fit", "4", "L", "300", "12", "1")
        t.Rows.Add(4, "2021/01/15", "高原", "アンドロメダ座 M31", "", "", "", "", "", "", "", "", "", "", "", "", "")
        ds.WriteXmlSchema(Path.Combine(folder, "AstroNoteDBSchema.xml"))
        ds.WriteXml(Path.Combine(folder, "AstroNoteDB.xml"))

        Using form
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                form.btnStart.PerformClick()
                Assert.Equal({"インポートが完了しました"}, answers.Messages)
            End Using
        End Using

        Assert.Equal(2L, DatabaseFile.Scalar(dbPath, "SELECT COUNT(*) FROM ImageData"))
        Assert.Equal("M42", DatabaseFile.Scalar(dbPath, "SELECT Title FROM ImageData WHERE ID = 3"))
        Assert.Equal("オリオン座", DatabaseFile.Scalar(dbPath, "SELECT Constellation FROM ImageData WHERE ID = 3"))
        Assert.Equal(#2021-01-15#, DatabaseFile.Scalar(dbPath, "SELECT CaptureDate FROM ImageData WHERE ID = 4"))
        Assert.Equal(12L, DatabaseFile.Scalar(dbPath, "SELECT FrameCount1 FROM ImageData WHERE ID = 3"))
    End Sub

End Class
