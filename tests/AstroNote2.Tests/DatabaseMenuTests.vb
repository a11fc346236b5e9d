''' <summary>
''' ファイル・ツールメニューのデータベース操作: 新規作成、旧形式の変換、日付順のID振り直し
''' （どれも最後にアプリケーションを再起動する）
''' </summary>
Public Class DatabaseMenuTests

    <Fact>
    Public Sub CreateNewDatabase_WritesTheTemplateBesideTheCurrentOne_AndSwitchesToIt()
        ' The new database is written into the current database's folder.
        Dim dbPath = DatabaseWithThreePages()
        OnOwnThread(Sub()
                        Using form = OpenMainForm(dbPath)
                            ' フォルダー選択は今のデータベースのフォルダーのまま OK
                            Using New ModalHandler("DialogForm", Sub(f) f.DialogResult = DialogResult.OK)
                                Using answers As New MessageBoxAnswerer(DialogResult.OK)
                                    form.CreateNewDatabaseToolStripMenuItem.PerformClick()
                                    ' Exactly one message is expected: the notice that the
                                    ' database was created, together with the restart.
                                    Assert.Equal({$"新しいデータベースが作成されました。{vbCrLf}アプリケーションを再起動します。"}, answers.Messages)
                                End Using
                            End Using
                        End Using
                    End Sub)
        ' The new file carries the ~2 suffix, and the setting must point at it afterwards.
        Dim newPath = Path.Combine(Path.GetDirectoryName(dbPath), "AstroNote2~2.mdb")
        Assert.Equal(newPath, AstroNote2.My.MySettings.Default.DBFileFullPath)
        ' The template holds exactly one ImageData row, ID 1, with an empty Title.
        Assert.Equal(1L, DatabaseFile.Scalar(newPath, "SELECT COUNT(*) FROM ImageData"))
        Assert.Equal("", DatabaseFile.Scalar(newPath, "SELECT Title FROM ImageData WHERE ID = 1"))
    End Sub

    <Fact>
    Public Sub OpenDatabase_ConvertsTheOldJapaneseTable_AndTheWindowShowsIt()
        Dim dbPath = Path.Combine(Path.GetDirectoryName(NewDatabase()), "Old.mdb")
        ' The legacy table has 13 descriptive columns, then 40 filter, exposure, count and binning
        ' columns for slots 1 to 10, then 20 image, award and other columns. Only the date column
        ' gets a DATETIME type.
        Dim japanese = {"年月日", "撮影地", "対象天体", "星座", "天体種別", "メモ", "光学系", "カメラ", "ガイド", "マウント", "撮影開始時刻", "冷却温度", "処理他"}.
            Concat(Enumerable.Range(1, 10).SelectMany(Function(i) {$"フィルター{i}", $"露出秒数{i}", $"コマ数{i}", $"ビニング{i}"})).
            Concat({"画像A", "画像B", "画像C", "画像D", "画像メモA", "画像メモB", "画像メモC", "画像メモD", "天文ガイド投稿", "天文ガイド入選", "星ナビ投稿", "星ナビ入選",
                    "お気に入り", "タグ", "選択画像インデックス", "元画像A", "元画像B", "元画像C", "元画像D", "合計日数"})
        DatabaseSetup.Execute(dbPath, $"CREATE TABLE 撮影データ (ID INT PRIMARY KEY, {String.Join(", ", japanese.Select(Function(c) If(c = "年月日", c & " DATETIME", c)))})")
        ' The single row, ID 5 with target M8, is what the converted table must keep and show.
        DatabaseSetup.Execute(dbPath, "INSERT INTO 撮影データ (ID, 年月日, 対象天体, お気に入り, 選択画像インデックス) VALUES (5, '2019-08-10 00:00:00', 'M8', 0, 0)")

        ' 列の足りない旧形式は、変換の途中で失敗したことを伝えて開かない
        Dim brokenPath = Path.Combine(Path.GetDirectoryName(dbPath), "Broken.mdb")
        ' This table has only ID and the first five legacy columns, which is too few for the
        ' conversion to finish.
        DatabaseSetup.Execute(brokenPath, $"CREATE TABLE 撮影データ (ID INT PRIMARY KEY, {String.Join(", ", japanese.Take(5))})")

        ' ファイル > データベースを開く で選んだファイルに行う変換
        Using form = OpenMainForm(DatabaseWithThreePages())
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                ' Invoke calls the conversion method directly. On the broken file it returns False
                ' and shows one message that starts with the checking-error text.
                Assert.False(CBool(Invoke(form, "UpdateDatabaseJapaneseToEnglish", brokenPath)))
                Assert.StartsWith("データベースの確認中にエラーが発生しました。", answers.Messages.Single())
            End Using
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                ' The conversion and the System B field check run in this order on the good file.
                ' Only the fields-added message is expected, so the conversion itself raises no
                ' message.
                Invoke(form, "UpdateDatabaseJapaneseToEnglish", dbPath)
                Invoke(form, "CheckAndAddSystemBFields", dbPath)
                Assert.Equal({"デュアル望遠鏡システムに対応するため、システムB用フィールドを追加しました。"}, answers.Messages)
            End Using
        End Using
        ' The conversion leaves a copy named with _backup in the same folder.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(dbPath), "Old_backup.mdb")))

        ' Reopening the converted file shows the old row. Edits are written on close into English
        ' columns, including the System B ones added above.
        Using form = OpenMainForm(dbPath)
            Assert.Equal("M8", form.txtTarget.Text)
            form.txtMosaicX.Text = "2"
            form.cboTelescopeB.Text = "R200SS"
            form.Close()
        End Using
        ' The text 2 typed into the mosaic box comes back from the database as the number 2.
        Assert.Equal(2L, DatabaseFile.Scalar(dbPath, "SELECT MosaicX FROM ImageData WHERE ID = 5"))
        Assert.Equal("R200SS", DatabaseFile.Scalar(dbPath, "SELECT TelescopeB FROM ImageData WHERE ID = 5"))
    End Sub

    <Fact>
    Public Sub OpenDatabase_RefusesAFileThatIsNotAnAstroNoteDatabase_AndKeepsTheCurrentOne()
        Dim dbPath = DatabaseWithThreePages()
        Dim folder = Path.GetDirectoryName(dbPath)
        Dim textFile = Path.Combine(folder, "Text.mdb")
        File.WriteAllText(textFile, "not a database")
        Dim otherDb = Path.Combine(folder, "Other.mdb")
        DatabaseSetup.Execute(otherDb, "CREATE TABLE Other (ID INT)")
        OnOwnThread(Sub()
                        Using form = OpenMainForm(dbPath)
                            ' There are two rejected cases. A text file with an .mdb name fails
                            ' the check with the error text. A real database without ImageData
                            ' gets the missing-table message.
                            For Each chosen In {(textFile, "データベースの確認中にエラーが発生しました。"),
                                                (otherDb, "このファイルには「ImageData」テーブルが見つかりません。")}
                                ' ファイル選択でファイル名を打ち込んで「開く」
                                Using New ModalHandler("DialogForm", Sub(f)
                                                                         ' The handler receives the dialog's host form, and
                                                                         ' its private owner field yields the FileDialog.
                                                                         ' That dialog's private name box and open button are
                                                                         ' then driven by reflection, as typing a name and
                                                                         ' clicking Open would.
                                                                         Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                                                         Dim dialog = f.GetType().GetField("owner", Hidden).GetValue(f)
                                                                         DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = chosen.Item1
                                                                         DirectCast(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                                                                     End Sub)
                                    Using answers As New MessageBoxAnswerer(DialogResult.OK)
                                        form.OpenDataBaseToolStripMenuItem.PerformClick()
                                        Assert.StartsWith(chosen.Item2, Assert.Single(answers.Messages))
                                    End Using
                                End Using
                                ' After each refusal the setting still points at the original
                                ' database, and the main window stays visible.
                                Assert.Equal(dbPath, AstroNote2.My.MySettings.Default.DBFileFullPath)
                                Assert.True(form.Visible)
                            Next
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub RenumberIDs_FollowsCaptureDates_AndRenamesImages()
        Dim dbPath = DatabaseWithThreePages()
        Dim imgFolder = Path.Combine(Path.GetDirectoryName(dbPath), "img")
        Directory.CreateDirectory(Path.Combine(imgFolder, "Thumb"))
        Using bmp As New Bitmap(10, 10)
            ' Only slot B of page 2 has an image, both in img and img\Thumb, named by the
            ' five-digit ID plus B.
            bmp.Save(Path.Combine(imgFolder, "00002B.jpg"), Imaging.ImageFormat.Jpeg)
            bmp.Save(Path.Combine(imgFolder, "Thumb", "00002B.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        DatabaseSetup.Execute(dbPath, "UPDATE ImageData SET ImageB = '00002B.jpg' WHERE ID = 2")

        OnOwnThread(Sub()
                        Using form = OpenMainForm(dbPath)
                            Using answers As New MessageBoxAnswerer(DialogResult.Yes)
                                ' Yes answers every prompt, and two messages are expected in
                                ' total.
                                form.RenumberIDToolStripMenuItem.PerformClick()
                                Assert.Equal(2, answers.Messages.Count)
                            End Using
                        End Using
                    End Sub)
        ' The page shown at start is ID 2, titled Newest M31. Renumbering by capture date moves it
        ' to ID 3 and Middle M42 to ID 2. So its B image is renamed from 00002B to 00003B in the
        ' record, in img and in Thumb.
        Assert.Equal("Middle M42", DatabaseFile.Scalar(dbPath, "SELECT Title FROM ImageData WHERE ID = 2"))
        Assert.Equal("Newest M31", DatabaseFile.Scalar(dbPath, "SELECT Title FROM ImageData WHERE ID = 3"))
        Assert.Equal("00003B.jpg", DatabaseFile.Scalar(dbPath, "SELECT ImageB FROM ImageData WHERE ID = 3"))
        Assert.True(File.Exists(Path.Combine(imgFolder, "00003B.jpg")))
        Assert.True(File.Exists(Path.Combine(imgFolder, "Thumb", "00003B.jpg")))
        Assert.False(File.Exists(Path.Combine(imgFolder, "00002B.jpg")))
        ' The old file is kept under Backup\img beside the database.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(dbPath), "Backup", "img", "00002B.jpg")))
    End Sub

End Class
