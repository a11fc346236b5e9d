' Manages the form's database file and the image slots stored in it. A dropped image goes into one
' of four variation slots: a resized JPEG and a thumbnail are written under the database folder's
' img directory, and the matching ImageData row is updated through DAO. Creating a database writes
' an embedded .mdb to a free file name and then offers an XML import and thumbnail generation.
' Opening a database first converts Japanese table names, requires an ImageData table and adds the
' System B schema. Both paths save the path to My.Settings and restart the application instead of
' reloading in place.
Imports System.Data.OleDb
Imports System.IO
Imports DAO


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Optional companion window; when it is set, SaveDroppedImageToSlot also refreshes its record
    ''' after a slot changes.
    ''' </summary>
    Public WithEvents ThumbForm As Thumbnail

    ''' <summary>
    ''' Slot index 0 to 3 stands for variations A to D of the record CurrentID, and files are placed
    ''' next to dbFileFullPath, so both must be valid first. When originalPath is empty, imagePath
    ''' itself is stored as the original.
    ''' </summary>
    Private Sub SaveDroppedImageToSlot(imagePath As String, index As Integer, Optional originalPath As String = "")


        ' The array order must match the slot index. The slot's existing files are handled before
        ' new ones are written under the same name.
        Dim pictureBoxes() As PictureBox = {picVariationA, picVariationB, picVariationC, picVariationD}
        ImageHelper.DeleteImageFilesOnly(index, CurrentID, Path.GetDirectoryName(dbFileFullPath), pictureBoxes)

        ' ファイル名を決定
        Dim fileName As String = String.Format("{0:00000}{1}.jpg", CurrentID, If(index = 0, "", Chr(65 + index).ToString()))
        Dim imgFolder As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
        ' The thumbnail reuses the main file name inside img\Thumb, so the two files pair up by
        ' name alone.
        Dim thumbFolder As String = Path.Combine(imgFolder, "Thumb")
        ' The file name carries the ID padded to five digits plus a slot letter only for slots 1
        ' to 3. For ID 42, slot 0 gives "00042.jpg" and slot 2 gives Chr(67), so "00042C.jpg".
        Dim imageSavePath As String = Path.Combine(imgFolder, fileName)
        Dim thumbSavePath As String = Path.Combine(thumbFolder, fileName)

        ' 画像保存
        Using img As Image = Image.FromFile(imagePath)
            ' The output is always JPEG whatever the source format, with 1024 passed as the size
            ' limit. The Using blocks release the source file before the thumbnail step reads it
            ' again.
            Using resized As Bitmap = ImageHelper.ResizeIfNeeded(img, 1024)
                resized.Save(imageSavePath, Imaging.ImageFormat.Jpeg)
            End Using
        End Using

        ' サムネイル保存
        ImageHelper.SaveThumbnailImage(imagePath, thumbSavePath, 120)

        ' データベース記録更新
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
        ' A dynaset is opened because FindFirst and Edit need an updatable, searchable recordset.
        Dim rs As DAO.Recordset = db.OpenRecordset("ImageData", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' When no row has this ID, NoMatch is set and the row is left alone, but the image files
        ' written above stay on disk.
        rs.FindFirst($"ID = {CurrentID}")

        If Not rs.NoMatch Then
            rs.Edit()

            ' 例：ImageA、ImageB、ImageC、ImageD に保存する（index 0=A, 1=B, ...）
            Dim imageFieldName As String = $"Image{Chr(65 + index)}"
            ' Field letters start at A for index 0, so slot 0 is written to ImageA even though its
            ' file name has no letter.
            Dim originalImageFieldName As String = $"OriginalImage{Chr(65 + index)}"

            ' ファイル名のみを保存
            rs.Fields(imageFieldName).Value = fileName
            ' Stores the full source path, unlike the image field, which holds only the file name.
            rs.Fields(originalImageFieldName).Value = If(originalPath <> "", originalPath, imagePath)

            ' 新しい選択画像インデックスを記録
            rs.Fields("SelectedImageIndex").Value = index

            ' Update commits the Edit; without it the field changes are discarded when the
            ' recordset closes.
            rs.Update()
        End If
        ' Recordset and database are closed before the redisplay below, which reads the updated
        ' row.
        rs.Close()
        db.Close()

        ' 画面の再表示
        DisplayRecordByID(CurrentID)

        ' ThumbForm 側も更新（必要なら）
        If ThumbForm IsNot Nothing Then
            ' Keeps the thumbnail window showing the new slot image and selected index.
            RefreshThumbFormRecord()
        End If
        ' latestFile を更新
        My.Settings.latestFile = imagePath
        ' AddImageToolStripMenuItem later opens its dialog in this file's folder.
        My.Settings.Save()


    End Sub
    ''' <summary>
    ''' ResizeEnd also fires after a plain move, which just saves the unchanged size again.
    ''' </summary>
    Private Sub MainForm_ResizeEnd(sender As Object, e As EventArgs)
        ' ★ 通常表示状態（最大化・最小化でない）この時点でないと正確にサイズがとれない
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.MainFormSize = Me.Size
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Tries AstroNote2.mdb first, then AstroNote2~2.mdb, AstroNote2~3.mdb and so on until a name
    ''' is free. If the first two exist, the result is AstroNote2~3.mdb; a non-empty path is always
    ''' returned.
    ''' </summary>
    Private Function GetUniqueDatabaseName(baseFolder As String) As String
        Dim baseName As String = "AstroNote2.mdb"
        Dim dbPath As String = Path.Combine(baseFolder, baseName)
        Dim i As Integer = 2

        While File.Exists(dbPath)
            dbPath = Path.Combine(baseFolder, $"AstroNote2~{i}.mdb")
            i += 1
        End While

        Return dbPath
    End Function

    ''' <summary>
    ''' Returns Nothing when the dialog is cancelled, which the caller treats as stop. The dialog
    ''' starts in the current database's folder.
    ''' </summary>
    Private Function GetNewDatabaseFolder() As String
        Using dialog As New FolderBrowserDialog()
            dialog.Description = TranslationHelper.IfEn("Please select a folder to save the new database.", "新しいデータベースの保存先フォルダーを選択してください")
            dialog.SelectedPath = Path.GetDirectoryName(dbFileFullPath)
            If dialog.ShowDialog() = DialogResult.OK Then
                Return dialog.SelectedPath
            End If
        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' Must run after dbFileFullPath points at the new file, since every path here is built from
    ''' its folder. The XML import is offered only when both old XML files exist beside it;
    ''' otherwise the template's first record loses its title. Both dialogs are modal, so the
    ''' restart that follows waits for them.
    ''' </summary>
    Private Sub AfterNewDatabaseProcess()
        Dim SchemaXMLFile As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "AstroNoteDBSchema.xml")
        Dim XMLFile As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "AstroNoteDB.xml")
        If File.Exists(SchemaXMLFile) AndAlso File.Exists(XMLFile) Then
            ' 旧xmlデータベースのインポート確認
            If MessageBox.Show(TranslationHelper.IfEn("Do you want to import data from the old AstroNote XML database?", "旧AstroNoteのxmlデータベースからデータをインポートしますか？"), TranslationHelper.IfEn("Confirm", "確認"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' 旧xmlデータベースのインポート処理を呼び出す
                Dim importDlg As New ImportForm()
                importDlg.MDBFileFullPath = dbFileFullPath
                importDlg.ShowDialog()
            End If
        Else
            ' 最初のレコードのタイトルを削除
            Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
            ' Affects only the row with ID 1; if none exists, nothing changes.
            db.Execute("UPDATE ImageData SET Title='' WHERE ID=1")
            db.Close()
        End If
        Dim imgFolder As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
        ' Only .jpg files directly in img count; subfolders such as Thumb are not searched.
        If System.IO.Directory.Exists(imgFolder) AndAlso
            Directory.GetFiles(imgFolder, "*.jpg", SearchOption.TopDirectoryOnly).Length > 0 Then
            ' サムネイル生成の確認
            If MessageBox.Show(TranslationHelper.IfEn("Do you want to generate thumbnail images in the Img folder?", "Imgフォルダのサムネイル画像を作成しますか？"), TranslationHelper.IfEn("Confirm", "確認"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' サムネイル生成処理を呼び出す
                Dim createThumbDlg As New CreateThumbnail()
                createThumbDlg.MDBFileFullPath = dbFileFullPath
                createThumbDlg.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order: choose folder, pick a free name, write the template, switch the path, run the
    ''' follow-up dialogs, then restart. A cancelled folder dialog ends everything before any file
    ''' is written.
    ''' </summary>
    Private Sub CreateNewDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateNewDatabaseToolStripMenuItem.Click
        Dim folder As String = GetNewDatabaseFolder()
        If String.IsNullOrEmpty(folder) Then Return

        Dim newDbPath As String = GetUniqueDatabaseName(folder)
        If String.IsNullOrEmpty(newDbPath) Then
            MessageBox.Show(TranslationHelper.IfEn("Failed to determine the database name.", "データベース名の決定に失敗しました。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            ' The new database is a byte copy of the AstroNote2 resource; a write failure is shown
            ' and leaves the current database and settings unchanged.
            File.WriteAllBytes(newDbPath, My.Resources.AstroNote2)
        Catch ex As Exception
            MessageBox.Show(TranslationHelper.IfEn("An error occurred while creating the database:  ", "データベースの作成中にエラーが発生しました ") & ex.Message, TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The field is set before AfterNewDatabaseProcess because that method reads
        ' dbFileFullPath, and the setting is saved so the restarted process opens the new file.
        dbFileFullPath = newDbPath
        My.Settings.DBFileFullPath = dbFileFullPath
        My.Settings.Save()
        Me.Text = String.Format("AstroNote2   - {0}", dbFileFullPath)
        AfterNewDatabaseProcess()
        MessageBox.Show(TranslationHelper.IfEn($"A new database has been created.{vbCrLf}The application will now restart.", $"新しいデータベースが作成されました。{vbCrLf}アプリケーションを再起動します。"), TranslationHelper.IfEn("Info", "情報"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' A new process is started before this one exits, so the form is rebuilt from the saved
        ' settings.
        Process.Start(Application.ExecutablePath)
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Copies the file into its own folder under the first free backup name. For C:\Data\notes.mdb
    ''' that is notes_backup.mdb, then notes_backup(2).mdb, up to number 100.
    ''' </summary>
    Public Sub BackupDatabase(mdbFileName As String)
        ' mdbファイルのあるフォルダー名とファイル名を取得
        Dim folder As String = Path.GetDirectoryName(mdbFileName)
        Dim baseName As String = Path.GetFileNameWithoutExtension(mdbFileName)
        Dim ext As String = Path.GetExtension(mdbFileName)

        Dim backupMdbFileName As String = ""
        Dim backupNumber As Integer = 1

        ' バックアップファイル名を生成
        While True
            If backupNumber = 1 Then
                ' Number 1 has no parenthesised suffix, so the first backup name stays short.
                backupMdbFileName = $"{folder}\{baseName}_backup{ext}"
            Else
                backupMdbFileName = $"{folder}\{baseName}_backup({backupNumber}){ext}"
            End If

            ' ファイルが存在しなければループを終了
            If Not File.Exists(backupMdbFileName) Then
                Exit While
            End If

            ' 使用中のファイル名が存在する場合、番号をインクリメントして再試行
            backupNumber += 1

            ' 無限ループ防止（適当な上限を設ける）
            If backupNumber > 100 Then
                Exit While
            End If
        End While
        If backupMdbFileName <> "" Then
            ' ファイルをバックアップ
            File.Copy(mdbFileName, backupMdbFileName)
        End If
    End Sub

    ''' <summary>
    ''' Any table named 撮影データ triggers ConvertDBNameJa2En on the file. A missing ImageData table
    ''' or an error is shown, and then False tells the caller that the file can't be used.
    ''' </summary>
    Public Function UpdateDatabaseJapaneseToEnglish(ByVal databaseFileName As Object) As Boolean
        ' Access データベースに接続
        Try
            ' The file path arrives as Object and is turned into a string both for opening and for
            ' the conversion call.
            Dim db As DAO.Database
            db = New DAO.DBEngine().OpenDatabase(CStr(databaseFileName))
            Dim hasRequiredTable As Boolean = False

            ' テーブルリファレンスを変更
            For Each dbTable As DAO.TableDef In db.TableDefs
                If TypeOf dbTable Is DAO.TableDef Then
                    If dbTable.Name = "撮影データ" Then
                        ConvertDBNameJa2En(CStr(databaseFileName))
                        Exit For
                    End If
                End If
            Next
            ' Refresh reloads the table list, so the check below sees tables renamed by the
            ' conversion rather than the cached names.
            db.TableDefs.Refresh()

            ' 必要なテーブル存在チェック
            For Each dbTable As DAO.TableDef In db.TableDefs
                If TypeOf dbTable Is DAO.TableDef Then
                    If dbTable.Name = "ImageData" Then
                        hasRequiredTable = True
                        Exit For
                    End If
                End If
            Next
            db.Close()
            ' The database is already closed when the warning is shown.
            If Not hasRequiredTable Then
                MessageBox.Show(
                    TranslationHelper.IfEn("This file does not contain an ""ImageData"" table. It may not be an AstroNote database.", "このファイルには「ImageData」テーブルが見つかりません。AstroNoteのデータベースではない可能性があります。"),
                    TranslationHelper.IfEn("Invalid database", "不正なデータベース"),
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Warning
                )
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(
                TranslationHelper.IfEn("An error occurred while checking the database.", "データベースの確認中にエラーが発生しました。") & vbCrLf & ex.Message,
                TranslationHelper.IfEn("Error", "エラー"),
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Only TelescopeB is checked as the marker: once it exists, the other System B fields are
    ''' assumed present and nothing is added or removed. Errors from AddSystemBFields are shown
    ''' here, and Finally closes the database on every path.
    ''' </summary>
    Private Sub CheckAndAddSystemBFields(dbFileName As String)
        Dim db As Database = New DAO.DBEngine().OpenDatabase(dbFileName)

        Try
            ' TableDef オブジェクトを取得
            Dim imageDataTable As TableDef = db.TableDefs("ImageData")

            ' TelescopeB フィールドの存在確認
            If Not FieldExists(imageDataTable, "TelescopeB") Then
                ' システムB用フィールドを追加
                AddSystemBFields(imageDataTable)
                MessageBox.Show(TranslationHelper.IfEn("System B fields have been added to support dual telescope setup.", "デュアル望遠鏡システムに対応するため、システムB用フィールドを追加しました。"), TranslationHelper.IfEn("Database Updated", "データベース更新"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(TranslationHelper.IfEn("An error occurred while adding System B fields.", "システムB用フィールドの追加中にエラーが発生しました。") & vbCrLf & ex.Message, TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            db.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Compares each field name in order and returns on the first match. An error while listing
    ''' fields also gives False, which makes callers try to add the field.
    ''' </summary>
    Private Function FieldExists(tblDef As TableDef, fieldName As String) As Boolean
        Try
            For Each fld As Field In tblDef.Fields
                If fld.Name = fieldName Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Return False
        End Try

        Return False
    End Function


    ''' <summary>
    ''' Adds 5 single fields plus 4 fields for each of the 8 filter slots, 37 in all. It then
    ''' removes slots 9 and 10 for both systems, 16 names. addedCount counts only fields actually
    ''' appended.
    ''' </summary>
    Private Sub AddSystemBFields(tblDef As TableDef)
        Try
            Dim addedCount As Integer = 0

            ' 機材関連フィールド
            addedCount += AddFieldIfNotExists(tblDef, "TelescopeB", DAO.DataTypeEnum.dbText, 255)
            addedCount += AddFieldIfNotExists(tblDef, "CameraB", DAO.DataTypeEnum.dbText, 255)
            addedCount += AddFieldIfNotExists(tblDef, "GuidingB", DAO.DataTypeEnum.dbText, 255)
            addedCount += AddFieldIfNotExists(tblDef, "MountB", DAO.DataTypeEnum.dbText, 255)
            ' Numeric types get no size argument, so DAO uses the type's own size.
            addedCount += AddFieldIfNotExists(tblDef, "CoolingTempB", DAO.DataTypeEnum.dbInteger)

            ' Filter1B~8B, ExposureSecB1~8B, FrameCountB1~8B, BinningB1~8B フィールド
            For i As Integer = 1 To 8
                addedCount += AddFieldIfNotExists(tblDef, $"FilterB{i}", DAO.DataTypeEnum.dbText, 255)
                addedCount += AddFieldIfNotExists(tblDef, $"ExposureSecB{i}", DAO.DataTypeEnum.dbSingle)
                addedCount += AddFieldIfNotExists(tblDef, $"FrameCountB{i}", DAO.DataTypeEnum.dbInteger)
                ' Binning is stored as a byte per filter slot, next to text filter names,
                ' single-precision exposure seconds and integer frame counts.
                addedCount += AddFieldIfNotExists(tblDef, $"BinningB{i}", DAO.DataTypeEnum.dbByte)
            Next

            ' Filter9~10, ExposureSec9~10, FrameCount9~10, Binning9~10, FilterB9~10, ExposureSecB9~10, FrameCountB9~10, BinningB9~10 の削除
            For i As Integer = 9 To 10
                ' Deletions skip names that are absent, so running this again on an updated table
                ' changes nothing.
                DelFieldIfExists(tblDef, $"Filter{i}")
                DelFieldIfExists(tblDef, $"ExposureSec{i}")
                DelFieldIfExists(tblDef, $"FrameCount{i}")
                DelFieldIfExists(tblDef, $"Binning{i}")
                DelFieldIfExists(tblDef, $"FilterB{i}")
                DelFieldIfExists(tblDef, $"ExposureSecB{i}")
                DelFieldIfExists(tblDef, $"FrameCountB{i}")
                DelFieldIfExists(tblDef, $"BinningB{i}")
            Next

            ' The count goes only to the console; the user sees the message box from
            ' CheckAndAddSystemBFields.
            Console.WriteLine($"システムB用フィールドを {addedCount} 個追加しました。")

        Catch ex As Exception
            Throw New Exception($"システムB用フィールドの追加中にエラーが発生しました: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Delete failures are only written to the console, so the remaining deletions still run.
    ''' </summary>
    Private Sub DelFieldIfExists(tblDef As TableDef, fieldName As String)
        Try
            If FieldExists(tblDef, fieldName) Then
                tblDef.Fields.Delete(fieldName)
            End If
        Catch ex As Exception
            Console.WriteLine($"フィールド {fieldName} の削除中にエラー: {ex.Message}")
        End Try
    End Sub


    ''' <summary>
    ''' Returns 1 when a field is appended and 0 when it already exists or creation fails, so
    ''' callers can add the results up. A size of 0 means no size argument is passed.
    ''' </summary>
    Private Function AddFieldIfNotExists(tblDef As TableDef, fieldName As String, fieldType As DAO.DataTypeEnum, Optional fieldSize As Integer = 0) As Integer
        Try
            If Not FieldExists(tblDef, fieldName) Then
                Dim newField As Field
                If fieldSize > 0 Then
                    newField = tblDef.CreateField(fieldName, fieldType, fieldSize)
                Else
                    newField = tblDef.CreateField(fieldName, fieldType)
                End If
                ' テキスト型フィールドの場合の処理
                If fieldType = DAO.DataTypeEnum.dbText Then
                    ' Lets text fields hold empty strings as well as Null.
                    newField.AllowZeroLength = True
                End If
                tblDef.Fields.Append(newField)
                Console.WriteLine($"フィールド {fieldName} を追加しました。")
                Return 1
            Else
                Console.WriteLine($"フィールド {fieldName} は既に存在します。")
                Return 0
            End If
        Catch ex As Exception
            Console.WriteLine($"フィールド {fieldName} の追加中にエラー: {ex.Message}")
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Builds the same 37 names that AddSystemBFields adds, in the same order: 5 single names, then
    ''' Filter, ExposureSec, FrameCount and Binning for slots 1 to 8.
    ''' </summary>
    Private Function GetSystemBFieldNames() As List(Of String)
        Dim fieldNames As New List(Of String)

        ' 単一フィールド
        fieldNames.AddRange({"TelescopeB", "CameraB", "GuidingB", "MountB", "CoolingTempB"})

        ' フィルター、露出時間、フレーム数フィールド (1-8)
        For i As Integer = 1 To 8
            fieldNames.Add($"FilterB{i}")
            fieldNames.Add($"ExposureSecB{i}")
            fieldNames.Add($"FrameCountB{i}")
            fieldNames.Add($"BinningB{i}")
        Next

        Return fieldNames
    End Function

    ''' <summary>
    ''' True only when every name in the list exists; it stops at the first missing one.
    ''' </summary>
    Private Function AllSystemBFieldsExist(tblDef As TableDef) As Boolean
        Dim fieldNames = GetSystemBFieldNames()

        For Each fieldName In fieldNames
            If Not FieldExists(tblDef, fieldName) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' A selected file must pass the name conversion and the ImageData check before anything is
    ''' changed. The System B fields are then added, and only after that is the path saved and the
    ''' application restarted. dbFileFullPath is not set here; the restarted process reads it from
    ''' settings.
    ''' </summary>
    Private Sub OpenDataBaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenDataBaseToolStripMenuItem.Click
        ' データベース選択ダイアログを表示
        Using dlg As New OpenFileDialog()
            dlg.Filter = TranslationHelper.IfEn("Microsoft Access Database (*.mdb)|*.mdb", "Access データベース (*.mdb)|*.mdb")
            dlg.Title = TranslationHelper.IfEn("Select an AstroNote database", "AstroNoteのデータベースを選択")
            ' Starts browsing in the folder of the database path saved in settings.
            dlg.InitialDirectory = Path.GetDirectoryName(My.Settings.DBFileFullPath)
            If dlg.ShowDialog() = DialogResult.OK Then
                Dim selectedDbPath As String = dlg.FileName
                If Not UpdateDatabaseJapaneseToEnglish(selectedDbPath) Then Exit Sub
                ' システムB用フィールドの追加
                CheckAndAddSystemBFields(selectedDbPath)
                ' データベースパスを更新
                My.Settings.DBFileFullPath = selectedDbPath
                ' フォームのタイトルを更新
                Me.Text = String.Format("AstroNote2   -{0}", selectedDbPath)
                ' 設定を保存
                My.Settings.Save()
                ' アプリケーションの再起動
                MessageBox.Show(TranslationHelper.IfEn("A new database has been selected. The application will now restart.", "新しいデータベースが選択されました。アプリケーションを再起動します。"), TranslationHelper.IfEn("Info", "情報"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Process.Start(Application.ExecutablePath)
                Application.Exit()
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Uses the folder of the last image if that file still exists, otherwise the user's Pictures
    ''' folder. The chosen file is saved as latestFile before loading.
    ''' </summary>
    Private Sub AddImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddImageToolStripMenuItem.Click
        ' 念のため最後の値を用いるが、普通はファイルの置き場所から
        Dim currentDir As String = ""
        If Not String.IsNullOrEmpty(My.Settings.latestFile) AndAlso File.Exists(My.Settings.latestFile) Then
            currentDir = Path.GetDirectoryName(My.Settings.latestFile)
        Else
            ' それ以外の場合、ピクチャーフォルダのパスを取得
            currentDir = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        End If
        ' ダイアログボックスを設定
        Dim dlg As New OpenFileDialog With {
            .Filter = TranslationHelper.IfEn("Image Files (*.jpg;*.jpeg;*.tif;*.tiff)|*.jpg;*.jpeg;*.tif;*.tiff|All Files (*.*)|*.*", "画像ファイル (*.jpg;*.jpeg;*.tif;*.tiff)|*.jpg;*.jpeg;*.tif;*.tiff|すべてのファイル (*.*)|*.*"),
            .Title = TranslationHelper.IfEn("Please select an image.", "画像を選択してください"),
            .InitialDirectory = currentDir ' 初期フォルダを指定フォルダに設定
        }

        ' ダイアログを表示
        If dlg.ShowDialog() = DialogResult.OK Then
            ' 選択されたファイルのパスを使用
            My.Settings.latestFile = dlg.FileName
            My.Settings.Save()
            LoadImageFromFile(dlg.FileName, "") ' 新しいレコードを追加して表示
        End If
    End Sub

    Private Sub CopyInfoToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyInfoToClipboardToolStripMenuItem.Click
        ' One template window is reused; it is recreated only when missing or disposed, and the
        ' database path is passed only at creation.
        If templateForm Is Nothing OrElse templateForm.IsDisposed Then
            templateForm = New TemplateClipboardForm()
            templateForm.OwnerMainForm = Me
            ' MDBのパスを渡す
            templateForm.dbFileFullPath = dbFileFullPath
        End If

        If Not templateForm.Visible Then
            ' Shown with this form as owner, so it stays above the main window; if it is already
            ' visible it is just brought forward.
            templateForm.Show(Me)
        Else
            templateForm.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Creates the template form if needed but never shows it, only to call GetLastGeneratedText;
    ''' empty or whitespace text counts as failure.
    ''' </summary>
    Private Sub コピー撮影データToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyShootingDataToolStripMenuItem.Click
        ' フォームがなければ新規生成
        If templateForm Is Nothing OrElse templateForm.IsDisposed Then
            templateForm = New TemplateClipboardForm()
            templateForm.OwnerMainForm = Me
            templateForm.dbFileFullPath = dbFileFullPath
        End If

        Dim generatedText As String = templateForm.GetLastGeneratedText()
        If Not String.IsNullOrWhiteSpace(generatedText) Then
            Clipboard.SetText(generatedText)
            Dim toast As New ToastForm(TranslationHelper.IfEn("Capture data has been copied to the clipboard.", "撮影データをクリップボードにコピーしました"))
            toast.Show()
        Else
            MessageBox.Show(TranslationHelper.IfEn("Failed to generate the template.", "テンプレートの生成に失敗しました。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Reads the CurrentID row through the Jet 4.0 OLE DB provider rather than DAO. It returns an
    ''' empty table when no row matches.
    ''' </summary>
    Private Function GetCurrentRecordTable() As DataTable
        Dim table As New DataTable()
        Using conn As New OleDbConnection(String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};", dbFileFullPath))
            conn.Open()
            Using adapter As New OleDbDataAdapter(String.Format("SELECT * FROM ImageData WHERE ID = {0}", CurrentID), conn)
                adapter.Fill(table)
            End Using
        End Using
        Return table
    End Function

    Private Sub コピー画像ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyImageToolStripMenuItem.Click

        ' Copies the image as currently displayed in picMain, not the file on disk.
        If picMain.Image IsNot Nothing Then
            Clipboard.SetImage(picMain.Image)
            Dim toast As New ToastForm(TranslationHelper.IfEn("Image has been copied to the clipboard.", "画像をクリップボードにコピーしました"))
            toast.Show()
        Else
            MessageBox.Show(TranslationHelper.IfEn("No image available.", "画像がありません。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Needs both a loaded image and an original file that still exists; the path is taken from the
    ''' label text, not from the database.
    ''' </summary>
    Private Sub PlateSolveToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If picMain.Image Is Nothing Then
            MessageBox.Show(TranslationHelper.IfEn("No image has been loaded.", "画像が読み込まれていません。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        lblOriginalFileLabel.Text = TranslationHelper.IfEn("Original File", "元画像")
        Dim originalImagePath As String = lblOriginalFilename.Text.Trim()
        If String.IsNullOrWhiteSpace(originalImagePath) OrElse Not System.IO.File.Exists(originalImagePath) Then
            MessageBox.Show(TranslationHelper.IfEn("The path to the original image could not be found.", "元画像のパスが見つかりません。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' Focal length, sensor width and pixel size are fixed values here, the same for every
        ' record.
        Dim focalLength As Double = 1250  ' mm（望遠鏡焦点距離）
        Dim sensorPixelWidth As Integer = 3000
        Dim pixelSizeMicron As Double = 3.8
        Dim resultText As String = AstapSolver.SolveWithAstap(originalImagePath, focalLength, sensorPixelWidth, pixelSizeMicron)
        ' The result is appended to the memo, then the caret is moved to the end so the new text
        ' scrolls into view.
        rtxMemo.AppendText(vbCrLf & "[ASTAP PlateSolve Result]" & vbCrLf & resultText & vbCrLf)
        rtxMemo.SelectionStart = rtxMemo.TextLength
        rtxMemo.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' 360 degrees equal 24 hours, so one degree is 240 seconds of time. For 83.633 degrees:
    ''' 20071.92 s, giving 5 h, 34 min and 31.92 s, formatted "05h34m31.9s".
    ''' </summary>
    Private Shared Function FormatRA(degree As Double) As String
        Dim totalSeconds As Double = degree * 240.0
        Dim h As Integer = CInt(Math.Floor(totalSeconds / 3600.0))
        Dim m As Integer = CInt(Math.Floor((totalSeconds - h * 3600) / 60.0))
        Dim s As Double = totalSeconds - h * 3600 - m * 60

        Return $"{h:00}h{m:00}m{s:00.0}s"
    End Function

    ''' <summary>
    ''' The sign is taken before Math.Abs because the degree part cannot carry it for values between
    ''' -1 and 0. For -5.391 degrees: d = 5, 0.391 × 60 = 23.46 gives m = 23, and s = (0.391 −
    ''' 23/60) × 3600 = 27.6, so the result is "-05°23'27.6"".
    ''' </summary>
    Private Shared Function FormatDec(degree As Double) As String
        Dim sign As String = If(degree >= 0, "+", "-")
        Dim absDeg As Double = Math.Abs(degree)

        Dim d As Integer = CInt(Math.Floor(absDeg))
        Dim m As Integer = CInt(Math.Floor((absDeg - d) * 60))
        Dim s As Double = (absDeg - d - m / 60.0) * 3600

        Return $"{sign}{d:00}°{m:00}'{s:00.0}"""
    End Function


    Private Sub RenumberIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenumberIDToolStripMenuItem.Click
        ' DefaultButton2 makes No the default button, so pressing Enter does not start the
        ' renumbering; only Yes continues.
        Dim ret As MsgBoxResult = MsgBox(TranslationHelper.IfEn("Ds will be reassigned in order of CaptureDate. Do you want to proceed?", "日付順にIDを付け替えます。実行しますか？"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, TranslationHelper.IfEn("Confirm", "確認"))
        If ret <> MsgBoxResult.Yes Then Exit Sub
        RenumberIDsAndSyncImages()
    End Sub

End Class
