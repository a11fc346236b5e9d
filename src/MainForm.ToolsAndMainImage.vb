' Holds the main form's tool-menu handlers and the handling of its main picture box.
' RenumberIDsAndSyncImages backs up the database and img folder, then rewrites the ImageData IDs
' and image file names in two passes before restarting the application: first to a temporary
' range, then to sequential numbers. LoadImageFromFile resizes a picked or dropped image into the
' current record's free or selected slot and writes a thumbnail. It saves the slot through DAO,
' then refreshes the ID list, the display and any open ThumbForm. Dragging out of picMain exports
' the selected image as a file drop, and the isSelfDrag and selfDragFilePath fields make dropping
' that same file back onto picMain do nothing.
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in a fixed order: backup, then a first DB pass that adds 900000 to every ID and
    ''' prefixes "9" to every image name, then a disk pass that prefixes "9" to every jpg. A second
    ''' DB pass then assigns IDs 1..n by CaptureDate and ID and renames the files. Leftover "9"
    ''' files go to Unmanaged. The temporary "9" stage keeps every new ID and name apart from the
    ''' ones still in use while rows and files are rewritten.
    ''' </summary>
    Private Sub RenumberIDsAndSyncImages()
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim dbPath As String = My.Settings.DBFileFullPath
            Dim rootDir As String = Path.GetDirectoryName(dbPath)
            Dim imgDir As String = Path.Combine(rootDir, "img")
            Dim thumbDir As String = Path.Combine(imgDir, "Thumb")
            Dim unmanagedDir As String = Path.Combine(imgDir, "Unmanaged")
            Dim thumbUnmanagedDir As String = Path.Combine(thumbDir, "Unmanaged")

            ' --- バックアップ処理 ---
            Dim backupDir As String = Path.Combine(rootDir, "Backup")
            Dim imgBackupDir As String = Path.Combine(backupDir, "img")

            ' 既存のバックアップフォルダがあれば削除
            If Directory.Exists(backupDir) Then
                ' Only one backup is kept: any previous Backup folder and everything in it is
                ' removed before the new copy is taken.
                Directory.Delete(backupDir, True)
            End If

            ' バックアップフォルダを作成
            Directory.CreateDirectory(backupDir)

            ' 1.データベースファイルをコピー
            Dim dbBackupPath As String = Path.Combine(backupDir, Path.GetFileName(dbPath))
            File.Copy(dbPath, dbBackupPath, True) ' 上書きでコピー

            ' 2.imgフォルダ（サブフォルダ含む）をコピー
            If Directory.Exists(imgDir) Then
                ' CopyDirectory recurses, so the backup also holds Thumb and the Unmanaged
                ' folders.
                CopyDirectory(imgDir, imgBackupDir)
            End If
            ' --- バックアップ処理ここまで ---

            ' フォルダがなければ作る
            Directory.CreateDirectory(unmanagedDir)
            ' CreateDirectory does nothing when the folder already exists, so these lines only
            ' make sure the move targets at the end are present.
            Directory.CreateDirectory(thumbUnmanagedDir)

            ' --- Access操作の前にID振り直しリストを準備 ---
            Dim sortedRecords As New List(Of Tuple(Of Integer, DateTime, DataRow))

            Using cn = New OleDb.OleDbConnection($"Provider=Microsoft.Jet.OLEDB.4.0;Data Source={dbPath}")
                cn.Open()

                ' --- 全レコード取得 ---
                Dim da = New OleDb.OleDbDataAdapter("SELECT * FROM ImageData", cn)
                Dim dt As New DataTable
                da.Fill(dt)

                ' 日付・ID・データ行をセットでリスト化
                For Each row As DataRow In dt.Rows
                    ' A DBNull ID or CaptureDate makes CType throw. The outer Catch then reports
                    ' it after the backup exists but before any row or file has changed.
                    sortedRecords.Add(Tuple.Create(CType(row("ID"), Integer), CType(row("CaptureDate"), DateTime), row))
                Next

                ' 日付→IDで昇順ソート
                sortedRecords.Sort(Function(a, b)
                                       ' Equal capture dates fall back to the old ID, the same tie
                                       ' rule as the ORDER BY of the second pass.
                                       Dim dateCompare = a.Item2.CompareTo(b.Item2)
                                       If dateCompare = 0 Then
                                           Return a.Item1.CompareTo(b.Item1)
                                       Else
                                           Return dateCompare
                                       End If
                                   End Function)

                ' まず90万台の仮IDを付与
                For Each temp In sortedRecords
                    ' Each row's temporary ID depends only on its own old ID, e.g. 123 becomes
                    ' 900123 and 5 becomes 900005.
                    Dim newID As Integer = temp.Item1 + 900000 ' 123 → 900123
                    Dim row = temp.Item3
                    row("ID") = newID

                    ' ImageA〜Dもファイル名変更（必要な場合のみ）
                    For Each imgField In New String() {"ImageA", "ImageB", "ImageC", "ImageD"}
                        Dim oldFileName As String = TryCast(row(imgField), String)
                        If Not String.IsNullOrEmpty(oldFileName) Then
                            ' Mirrors the disk rename below, e.g. "00123B.jpg" becomes
                            ' "900123B.jpg", so DB names and file names stay in step after both
                            ' steps.
                            Dim newFileName As String = $"9{oldFileName}"
                            row(imgField) = newFileName
                        End If
                    Next
                Next

                ' Access DBを更新
                Dim cb = New OleDb.OleDbCommandBuilder(da)
                ' The builder derives the UPDATE from SELECT *. Its WHERE uses each row's original
                ' values, so changing ID here still targets the row as it was read.
                da.UpdateCommand = cb.GetUpdateCommand
                da.Update(dt)
            End Using

            ' ImgとThumb両方に対して仮名前変更処理
            For Each folderPath In New String() {imgDir, thumbDir}
                ' Top-level jpgs only, so the Unmanaged subfolders are untouched. Every jpg is
                ' prefixed, referenced or not, which is what lets unreferenced ones be swept out
                ' at the end.
                For Each oldPath In Directory.GetFiles(folderPath, "*.jpg")
                    Dim fileName = Path.GetFileName(oldPath)
                    Dim newFileName = "9" & fileName
                    Dim newFilePath = Path.Combine(folderPath, newFileName)

                    ' File.Move does not overwrite, so a file already holding the prefixed name is
                    ' deleted first.
                    If File.Exists(newFilePath) Then File.Delete(newFilePath)
                    File.Move(oldPath, newFilePath)
                Next
            Next

            Using cn = New OleDb.OleDbConnection($"Provider=Microsoft.Jet.OLEDB.4.0;Data Source={dbPath}")
                cn.Open()

                ' IDs are now old ID + 900000, so ordering by ID here gives the same tie order as
                ' the sort in the first pass.
                Dim da = New OleDb.OleDbDataAdapter("SELECT * FROM ImageData ORDER BY CaptureDate, ID", cn)
                Dim dt As New DataTable
                da.Fill(dt)

                ' Counts up by one per row in date order, so the earliest capture gets ID 1 and
                ' there are no gaps.
                Dim newID As Integer = 1

                For Each row As DataRow In dt.Rows
                    Dim oldID As Integer = CType(row("ID"), Integer)

                    For Each imgField In New String() {"ImageA", "ImageB", "ImageC", "ImageD"}
                        Dim fileName As String = TryCast(row(imgField), String)
                        ' Only names given the "9" prefix in the first pass are rewritten; any
                        ' other non-empty name is left as it is.
                        If Not String.IsNullOrEmpty(fileName) AndAlso fileName.StartsWith("9") Then
                            ' Index 6 is the slot letter after "9" plus five digits: "900123B.jpg"
                            ' gives "B". "900123.jpg" gives "." which TrimEnd reduces to "". A
                            ' name shorter than seven characters makes Substring throw.
                            Dim oldCode As String = fileName.Substring(6, 1).TrimEnd(New Char() {"."c})

                            ' 00090X.jpg形式（5桁ID＋1文字コード＋.jpg）
                            Dim newFileName As String = $"{newID:00000}{oldCode}.jpg"
                            row(imgField) = newFileName

                            ' img
                            Dim oldImgPath = Path.Combine(imgDir, fileName)
                            Dim newImgPath = Path.Combine(imgDir, newFileName)
                            ' The row takes the new name even when the file is missing from either
                            ' folder; only existing files are moved.
                            If File.Exists(oldImgPath) Then File.Move(oldImgPath, newImgPath)

                            ' thumb
                            Dim oldThumbPath = Path.Combine(thumbDir, fileName)
                            Dim newThumbPath = Path.Combine(thumbDir, newFileName)
                            If File.Exists(oldThumbPath) Then File.Move(oldThumbPath, newThumbPath)
                        End If
                    Next

                    ' Set after the file loop because the file names above are built from newID,
                    ' not from the row.
                    row("ID") = newID
                    newID += 1
                Next

                Dim cb = New OleDb.OleDbCommandBuilder(da)
                da.UpdateCommand = cb.GetUpdateCommand
                da.Update(dt)
            End Using

            ' --- 旧ファイル（9XXXX〜, 9-A.jpgなど）をUnmanagedフォルダへ移す ---
            For Each oldFile In Directory.GetFiles(imgDir, "9*.jpg")
                Dim fileName = Path.GetFileName(oldFile).Substring(1)
                Dim dest = Path.Combine(unmanagedDir, fileName)
                If File.Exists(dest) Then File.Delete(dest)
                File.Move(oldFile, dest)
            Next
            For Each oldFile In Directory.GetFiles(thumbDir, "9*.jpg")
                Dim fileName = Path.GetFileName(oldFile).Substring(1)
                Dim dest = Path.Combine(thumbUnmanagedDir, fileName)
                If File.Exists(dest) Then File.Delete(dest)
                File.Move(oldFile, dest)
            Next

            MessageBox.Show(TranslationHelper.IfEn("ID reassignment and file organization have been completed. The application will now restart.", "IDの再割り当てとファイル整理が完了しました。アプリケーションを再起動します。"),
                            TranslationHelper.IfEn("Info", "情報"),
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information
                            )

            ' リスタート
            Process.Start(Application.ExecutablePath)
            Application.Exit()

        Catch ex As Exception
            ' Any failure after the backup step leaves the DB and folders part-way through. The
            ' Backup folder then still holds the copy taken at the start of this run.
            MessageBox.Show(TranslationHelper.IfEn("An error has occurred:", "エラーが発生しました: ") & ex.Message,
                TranslationHelper.IfEn("Error", "エラー"),
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 指定ディレクトリをコピー（サブフォルダ含む）
    ''' </summary>
    Private Sub CopyDirectory(ByVal sourceDir As String, ByVal destDir As String)
        ' Files are copied with overwrite, then each subfolder is copied by a recursive call into
        ' a same-named subfolder of destDir.
        Directory.CreateDirectory(destDir)
        ' ファイルをコピー
        For Each srcFile In Directory.GetFiles(sourceDir)
            Dim dest As String = Path.Combine(destDir, Path.GetFileName(srcFile))
            File.Copy(srcFile, dest, True)
        Next
        ' サブディレクトリを再帰的にコピー
        For Each subDir In Directory.GetDirectories(sourceDir)
            Dim dest As String = Path.Combine(destDir, Path.GetFileName(subDir))
            CopyDirectory(subDir, dest)
        Next
    End Sub

    Private Sub SQLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SQLToolStripMenuItem.Click
        ' The SQL window works on the same database file as this form.
        Dim frm = New SQLForm With {.dbFileFullPath = Me.dbFileFullPath}
        frm.Show()
    End Sub

    Private Sub HelpTextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpTextToolStripMenuItem.Click
        Dim helpForm As New HelpForm()
        helpForm.Show()
    End Sub

    ''' <summary>
    ''' Version情報の表示
    ''' </summary>
    Private Sub ShowVersionInfo(sender As Object, e As EventArgs) Handles VersionToolStripMenuItem.Click
        ' These three values come from the assembly's product, version and company attributes.
        Dim version As String = Application.ProductVersion
        Dim appName As String = Application.ProductName
        Dim company As String = Application.CompanyName

        MessageBox.Show(
            TranslationHelper.IfEn($"{appName}{vbCrLf}Version: {version}{vbCrLf}Author: {company}",
                                    $"{appName}{vbCrLf}バージョン: {version}{vbCrLf}製作者: {company}"),
            TranslationHelper.IfEn("About", "バージョン情報"), ' タイトル
            MessageBoxButtons.OK,          ' ボタン
            MessageBoxIcon.Information     ' アイコン
        )
    End Sub

    Private Sub TogBinning_CheckedChanged(sender As Object, e As EventArgs)
        If CurrentID <> 0 Then
            Dim toggleLabel = TryCast(sender, ToggleLabel)
            If toggleLabel IsNot Nothing Then
                ' "togBinning12" gives "12" and "togBinningB3" gives "3"; any other name leaves a
                ' non-numeric string and is ignored.
                Dim index As String = toggleLabel.Name.Replace("togBinning", "").TrimStart("B"c)
                ' Toggles named "togBinning" or "togBinningB" followed by a number mark the record
                ' dirty, only while a record is loaded.
                If IsNumeric(index) Then IsDirty = True
            End If
        End If
    End Sub

    Private Sub HIstoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HIstoryToolStripMenuItem.Click
        Dim frm As New frmHistory
        frm.Show()
    End Sub

    ''' <summary>
    ''' 画像をimg内で1024px長辺以内に統一
    ''' </summary>
    Private Sub ResizeAllImagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResizeAllImagesToolStripMenuItem.Click
        ResizeAllImagesInImgFolder()
    End Sub

    ''' <summary>
    ''' imgフォルダ内の全.jpeg画像を1024px以内にリサイズして上書き保存（上書き時はロック回避のため一旦一時ファイルに出力し、その後移動）
    ''' </summary>
    Private Sub ResizeAllImagesInImgFolder()
        ' Built from dbFileFullPath, so img must sit next to the database file.
        Dim imgDir As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
        If Not Directory.Exists(imgDir) Then
            MessageBox.Show(TranslationHelper.IfEn("The img folder does not exist.", "imgフォルダが存在しません。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Top level only, so Thumb and Unmanaged images are never resized.
        Dim files = Directory.GetFiles(imgDir, "*.jpg", SearchOption.TopDirectoryOnly)
        Dim processed As Integer = 0

        For Each filePath As String In files
            Try
                Using original = Image.FromFile(filePath)
                    ' Images already within 1024 px on both sides are neither rewritten nor
                    ' counted.
                    If original.Width > 1024 OrElse original.Height > 1024 Then
                        Using resized = ImageHelper.ResizeIfNeeded(original, 1024)
                            ' 一時ファイルに保存してから移動
                            Dim tmpPath = filePath & ".tmp"
                            resized.Save(tmpPath, System.Drawing.Imaging.ImageFormat.Jpeg)
                            ' Image.FromFile keeps the file locked until the image is disposed, so
                            ' File.Delete below would fail without this. The later Dispose from
                            ' Using is then a repeat call.
                            original.Dispose() ' <- 必須：Original 側のファイルロックを解除

                            File.Delete(filePath)      ' 元ファイルを削除
                            File.Move(tmpPath, filePath) ' 一時ファイルを元の場所に移動
                            processed += 1
                        End Using
                    End If
                End Using
            Catch ex As Exception
            End Try
        Next
        MessageBox.Show(TranslationHelper.IfEn($"Resize complete: {processed} images have been reduced to within 1024px.", $"リサイズ完了: {processed}枚の画像を1024px以内に縮小しました。"), TranslationHelper.IfEn("Complete.", "完了"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' 指定された画像ファイルをリサイズしてimgとThumbに保存し、DB更新もまとめて行う
    ''' </summary>
    ''' <param name="filePath">元画像のパス</param>
    Private Sub LoadImageFromFile(filePath As String, Optional originalFilePath As String = "")
        If Not File.Exists(filePath) Then
            MessageBox.Show(TranslationHelper.IfEn("Image file not found.", "画像ファイルが見つかりません。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim DAODBEngine As DAO.DBEngine = New DAO.DBEngine()
        Dim DAODB As DAO.Database = Nothing
        Dim DAOrs As DAO.Recordset = Nothing

        Try
            DAODB = DAODBEngine.OpenDatabase(dbFileFullPath)
            ' Only the record shown now (CurrentID) is changed.
            DAOrs = DAODB.OpenRecordset($"SELECT * FROM ImageData WHERE ID = {CurrentID}", DAO.RecordsetTypeEnum.dbOpenDynaset)

            If DAOrs.EOF Then
                MessageBox.Show(TranslationHelper.IfEn("Current record not found.", "現在のレコードが見つかりません。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' 画像スロットの状態
            Dim imageSlots As New List(Of Boolean) From {
                Not String.IsNullOrWhiteSpace(Utility.SafeStr(DAOrs.Fields("ImageA"))),
                Not String.IsNullOrWhiteSpace(Utility.SafeStr(DAOrs.Fields("ImageB"))),
                Not String.IsNullOrWhiteSpace(Utility.SafeStr(DAOrs.Fields("ImageC"))),
                Not String.IsNullOrWhiteSpace(Utility.SafeStr(DAOrs.Fields("ImageD")))
            }

            Dim index As Integer = Utility.SafeInt(DAOrs.Fields("SelectedImageIndex"))

            ' With all four slots used and the answer Yes, index keeps SelectedImageIndex, so the
            ' selected image is overwritten. Otherwise the first empty slot is used, e.g. A and B
            ' filled gives index 2 (slot C).
            If imageSlots.All(Function(x) x) Then
                ' すべての画像スロットが使用中なら → 上書き or キャンセル
                Dim result = MessageBox.Show(TranslationHelper.IfEn("All image slots are in use. Do you want to overwrite the current image?", "すべての画像スロットが使用済みです。現在の画像を上書きしますか？"),
                                         TranslationHelper.IfEn("Overwrite Confirm", "上書き確認"), MessageBoxButtons.YesNoCancel)
                If result = DialogResult.Cancel OrElse result = DialogResult.No Then
                    Exit Sub
                End If
            Else
                ' 空きスロットを検索
                index = imageSlots.FindIndex(Function(x) Not x)
                DAOrs.Edit()
                DAOrs.Fields("SelectedImageIndex").Value = index
            End If

            ' ファイル名作成
            Dim letter As String = If(index = 0, "", Chr(65 + index).ToString)
            Dim imgFileName As String = $"{CurrentID:00000}{letter}.jpg"

            ' --- 画像ファイルパスを生成 ---
            Dim fileDir As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
            Dim savePath As String = Path.Combine(fileDir, imgFileName)

            ' --- 画像保存（リサイズして保存） ---
            Using original = Image.FromFile(filePath)
                Using resized = ImageHelper.ResizeIfNeeded(original, 1024)
                    ' Saving to the slot's fixed name replaces the file of any image that held
                    ' that slot before.
                    resized.Save(savePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            End Using

            ' --- サムネイル保存 ---
            Dim thumbSavePath As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img", "Thumb", imgFileName)
            ' The thumbnail is made from the source file, not from the resized copy.
            ImageHelper.SaveThumbnailImage(filePath, thumbSavePath, 120)

            ' --- DB更新 ---
            DAOrs.Edit()
            DAOrs.Fields($"Image{Chr(65 + index)}").Value = imgFileName
            ' Records where the image came from: the caller's originalFilePath when given, else
            ' the file actually loaded.
            DAOrs.Fields($"OriginalImage{Chr(65 + index)}").Value = If(originalFilePath <> "", originalFilePath, filePath)
            DAOrs.Fields("SelectedImageIndex").Value = index
            ' Commits the slot name, source path and selected index together in one record update.
            DAOrs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

            ' The list is reloaded before the record is shown again so the display reads the
            ' updated row.
            LoadIDListOrdered()
            DisplayRecordByID(CurrentID)

            ' Thumbnailフォームのデータも再読み込み
            If ThumbForm IsNot Nothing AndAlso Not ThumbForm.IsDisposed Then
                ThumbForm.LoadRecordDataEarly() ' データを確実に再読み込み
            End If

            ' Thumbnailフォームのデータも更新
            If ThumbForm IsNot Nothing Then
                ' Patches the matching entry in the thumbnail form with the new file name and slot
                ' so it shows the new image.
                Dim updatedRecord As RecordInfo = ThumbForm.GetAllRecords().FirstOrDefault(Function(r) r.ID = CurrentID)
                If updatedRecord IsNot Nothing Then
                    updatedRecord.FileName = imgFileName
                    updatedRecord.SelectedImageIndex = index
                    ThumbForm.UpdateRecord(updatedRecord)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(TranslationHelper.IfEn("An error occurred while loading the image:", "画像の読み込み中にエラーが発生しました: ") & ex.Message)
        Finally
            ' Recordset is closed before its database; both run on success, early Return and
            ' error.
            If DAOrs IsNot Nothing Then DAOrs.Close()
            If DAODB IsNot Nothing Then DAODB.Close()
        End Try
    End Sub

    Private Sub picMain_MouseDown(sender As Object, e As MouseEventArgs) Handles picMain.MouseDown
        If e.Button = MouseButtons.Left Then
            isDragging = True
            ' Only records where the press happened; the drag itself starts in MouseMove.
            dragStartPoint = e.Location
        End If
    End Sub

    Private Sub picMain_MouseMove(sender As Object, e As MouseEventArgs) Handles picMain.MouseMove
        If isDragging AndAlso e.Button = MouseButtons.Left Then
            ' A drag starts only once the pointer has moved past the system drag threshold in
            ' either direction, so a plain click never exports a file.
            If Math.Abs(e.X - dragStartPoint.X) > SystemInformation.DragSize.Width OrElse
               Math.Abs(e.Y - dragStartPoint.Y) > SystemInformation.DragSize.Height Then

                ' Cleared first so one press starts at most one drag.
                isDragging = False

                If CurrentID <= 0 Then Exit Sub

                Dim DAODBEngine As DAO.DBEngine = New DAO.DBEngine()
                Dim DAODB As DAO.Database = Nothing
                Dim DAOrs As DAO.Recordset = Nothing
                Try
                    DAODB = DAODBEngine.OpenDatabase(dbFileFullPath)
                    ' A snapshot is enough here because the row is only read.
                    DAOrs = DAODB.OpenRecordset($"SELECT SelectedImageIndex, ImageA, ImageB, ImageC, ImageD FROM ImageData WHERE ID = {CurrentID}", DAO.RecordsetTypeEnum.dbOpenSnapshot)
                    If DAOrs.EOF Then Exit Sub

                    Dim index As Integer = Utility.SafeInt(DAOrs.Fields("SelectedImageIndex"))
                    ' The selected slot picks the column, e.g. index 1 reads ImageB.
                    Dim imageFileName As String = Utility.SafeStr(DAOrs.Fields($"Image{Chr(65 + index)}"))
                    If String.IsNullOrWhiteSpace(imageFileName) Then Exit Sub

                    Dim filePath As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img", imageFileName)
                    If File.Exists(filePath) Then
                        Dim data As New DataObject(DataFormats.FileDrop, New String() {filePath})
                        ' Set before DoDragDrop, which blocks until the drop ends. A drop back
                        ' onto picMain can then recognise this file and ignore it.
                        isSelfDrag = True
                        selfDragFilePath = filePath
                        picMain.DoDragDrop(data, DragDropEffects.Copy)
                    End If
                Catch ex As Exception
                    ' エラー無視
                Finally
                    If DAOrs IsNot Nothing Then DAOrs.Close()
                    If DAODB IsNot Nothing Then DAODB.Close()
                    ' Runs whether or not a drag happened, after the drop has finished.
                    DefaultFocus()
                End Try
            End If
        End If

    End Sub

    Private Sub picMain_MouseUp(sender As Object, e As MouseEventArgs) Handles picMain.MouseUp
        ' Ending the press cancels a drag that never passed the threshold.
        isDragging = False
    End Sub

    ''' <summary>
    ''' ドラッグドロップで画像読み込み
    ''' </summary>
    Private Sub picMain_DragDrop(sender As Object, e As DragEventArgs) Handles picMain.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If files.Length > 0 Then
                ' Only the first dropped file is loaded; any others are ignored.
                Dim filePath As String = files(0)
                ' === 自己ドラッグ（同じ画像同士）なら何もしない ===
                If isSelfDrag AndAlso String.Equals(filePath, selfDragFilePath, StringComparison.OrdinalIgnoreCase) Then
                    isSelfDrag = False
                    selfDragFilePath = ""
                    Exit Sub
                End If
                ' Flags are cleared for any other drop too, so a stale self-drag cannot suppress a
                ' later drop.
                isSelfDrag = False
                selfDragFilePath = ""
                Try
                    LoadImageFromFile(filePath)
                Catch ex As Exception
                    MessageBox.Show(TranslationHelper.IfEn("Failed to load the image:", "画像の読み込みに失敗しました: ") & ex.Message, "Err", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub AdminToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdminToolStripMenuItem.Click
        Dim frm As New frmAdmin
        frm.Show()
    End Sub


    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.PageUp Then
            ' 現在のIDを1つ前に変更
            PreviousToolStripMenuItem.PerformClick()
            ' イベントを消費
            e.Handled = True
        ElseIf e.KeyCode = Keys.PageDown Then
            ' 現在のIDを1つ後に変更
            NextToolStripMenuItem.PerformClick()
            ' イベントを消費
            e.Handled = True
        End If
    End Sub

    Private Sub btnNewPage_Click(sender As Object, e As EventArgs) Handles btnNewPage.Click
        ' The button and the menu item share one handler by raising the menu item's click.
        NewPageToolStripMenuItem.PerformClick()
    End Sub
End Class
